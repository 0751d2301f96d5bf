' Loads an existing bill from the MySQL schema named by mdiform.ClientID into the billing form:
' the customer, the bill's tests, the bill header and the payments. A bill number longer than five
' characters in TxtBill starts the chain from TextChanged, and pressing Enter runs it again.
' loadCustomerData runs first because it sets CancelledBill and the returned found-flag, which
' gate LoadBillTests, LoadPaymentDetails and the button states that LoadBillDetails adjusts
' afterwards. Every query shares the form-level cn connection, read reader and Query string; each
' block opens cn and its Finally disposes it. The change flags are reset after loading so only
' later edits count as changes.
Imports MySql.Data.MySqlClient
Imports System.IO
Partial Public Class FrmBill
    Inherits System.Windows.Forms.Form

    Private Sub EditBill_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = 0 : Me.Top = 0
        ' AutoCBC "yes" leaves ChkCbc unchecked, and any other value checks it; only users with
        ' Status 1 may toggle it.
        If mdiform.AutoCBC = "yes" Then
            ChkCbc.Checked = False
        Else
            ChkCbc.Checked = True
        End If

        If mdiform.Status = 1 Then
            ChkCbc.Enabled = True
        Else
            ChkCbc.Enabled = False
        End If
        DgPAY.DefaultCellStyle.Font = New Font(DgPAY.DefaultCellStyle.Font.Size, Font.Size.ToString("9"))
        DgPAY.ColumnHeadersDefaultCellStyle.Font = New Font(DgPAY.ColumnHeadersDefaultCellStyle.Font.Size, Font.Size.ToString("9"))


        DGW1.DefaultCellStyle.Font = New Font(DGW1.DefaultCellStyle.Font.Size, Font.Size.ToString("9"))
        DGW1.ColumnHeadersDefaultCellStyle.Font = New Font(DGW1.ColumnHeadersDefaultCellStyle.Font.Size, Font.Size.ToString("9"))

        DgwTests.DefaultCellStyle.Font = New Font(DgwTests.DefaultCellStyle.Font.Size, Font.Size.ToString("9"))
        DgwTests.ColumnHeadersDefaultCellStyle.Font = New Font(DgwTests.ColumnHeadersDefaultCellStyle.Font.Size, Font.Size.ToString("9"))

        ' Features "1" disables barcode, notes and btnTR, "2" enables only btnTR, and "3" enables
        ' all three; any other value leaves the designer defaults.
        If mdiform.Features = "1" Then
            BtnBarcode.Enabled = False : txtNotes.Enabled = False : btnTR.Enabled = False
        ElseIf mdiform.Features = "2" Then
            BtnBarcode.Enabled = False : txtNotes.Enabled = False : btnTR.Enabled = True
        ElseIf mdiform.Features = "3" Then
            BtnBarcode.Enabled = True : txtNotes.Enabled = True : btnTR.Enabled = True
        End If
        cbodr.AutoCompleteCustomSource = mdiform.AutoDr
        SearchTestsNGroups("")
        DgwTests.Visible = False

        ' The payment grid starts with one row whose first cell holds today's date, for example
        ' 05-03-2024 in dd-MM-yyyy form.
        DgPAY.Rows.Add()
        DgPAY.Rows(0).Cells(0).Value = Format(Now, "dd-MM-yyyy")

        ' Once the day-end date equals today, tests, grid and payments are locked; only Status 1
        ' keeps the discount editable.
        If mdiform.DayEndDate = Now.Date Then
            If mdiform.Status = 1 Then
                TxtDiscount.ReadOnly = False
            Else
                TxtDiscount.ReadOnly = True
            End If
            TxtTests.ReadOnly = True
            DGW1.ReadOnly = True
            DgPAY.Enabled = False
        End If
        cboCollected.Text = My.Settings.Collected
    End Sub

    Private Sub TxtBill_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtBill.KeyPress
        ' Accepts digits and control keys such as Backspace, so bill numbers stay numeric.
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub
    Private Sub TxtBill_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtBill.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Repeats the TextChanged load chain without its permission logic, so the bill can be
            ' reloaded with Enter.
            If Len(TxtBill.Text) > 5 Then
                Dim CusFound, TestsFOund, BillDetailsFound, PayDetailsFound As Boolean
                clear()
                CusFound = loadCustomerData(TxtBill.Text)
                ' Tests and payments are read only when a bill row was found, while bill details
                ' are queried regardless.
                If CusFound Then TestsFOund = LoadBillTests(TxtBill.Text)
                BillDetailsFound = LoadBillDetails(TxtBill.Text)
                ' newBill is cleared only when the header row exists; loadCustomerData checks
                ' newBill before overwriting cbodr with the customer's referrer.
                If BillDetailsFound Then newBill = False
                If CusFound Then PayDetailsFound = LoadPaymentDetails(TxtBill.Text)

                ' These flags are reset after loading, so filling the controls from the database
                ' does not count as a user edit.
                TestChanged = False
                DiscountChanged = False
                PaymentChanged = False
            Else
                MsgBox("Bill Not Found, Please check the Bill Number")
            End If
        Else

        End If
    End Sub
    Private Sub TxtBill_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TxtBill.TextChanged
        ' Everything is locked first, so a bill number of five characters or fewer leaves the form
        ' read-only with zero totals.
        DGW1.Enabled = False
        DgPAY.Enabled = False
        OldGTotal = 0
        DiscTotal = 0
        TxtDiscount.ReadOnly = True

        If Len(TxtBill.Text) > 5 Then
            Dim CusFound, TestsFOund, BillDetailsFound, PayDetailsFound As Boolean
            clear()
            CusFound = loadCustomerData(TxtBill.Text)
            If CusFound Then TestsFOund = LoadBillTests(TxtBill.Text)
            BillDetailsFound = LoadBillDetails(TxtBill.Text)
            If BillDetailsFound Then newBill = False
            If CusFound Then PayDetailsFound = LoadPaymentDetails(TxtBill.Text)

            TestChanged = False

            DiscountChanged = False
            PaymentChanged = False

            ' Status 1 unlocks all editing. Other users are locked once the day is closed or the
            ' bill status is 6, 7, 9 or 10. For an older bill only payments stay open, and a bill
            ' dated today is fully editable.
            If mdiform.Status = 1 Then
                DgPAY.Enabled = True
                TxtDiscount.ReadOnly = False
                TxtTests.ReadOnly = False
                DGW1.Enabled = True
            Else
                If mdiform.DayEndDate = Now.Date Then
                    DgPAY.Enabled = False
                    TxtTests.ReadOnly = True
                Else
                    If mdiform.BillStatus = "6" Or mdiform.BillStatus = "7" Or mdiform.BillStatus = "9" Or mdiform.BillStatus = "10" Then
                        DgPAY.Enabled = False
                        TxtTests.ReadOnly = True
                    Else
                        ' ThisBillDate holds a time of day, so it is below Now.Date only for bills
                        ' from an earlier day.
                        If ThisBillDate < Now.Date Then
                            DgPAY.Enabled = True
                            TxtTests.ReadOnly = True
                        Else
                            DGW1.Enabled = True
                            DgPAY.Enabled = True
                            TxtDiscount.ReadOnly = False
                            TxtTests.ReadOnly = False
                        End If
                    End If
                End If
            End If

            ' Baselines of the loaded grand total and discount, with separators removed so Val can
            ' parse them: "1,250.00" gives 1250.
            If OldGTotal = 0 Then OldGTotal = Val(Gtotal.Text.Replace(",", ""))
            If DiscTotal = 0 Then DiscTotal = Val(TxtDiscount.Text.Replace(",", ""))
        End If

    End Sub

    ''' <summary>
    ''' Returns True when a bill row exists, cancelled or not. It also fills the customer labels,
    ''' the age and sex fields, the photo and the outstanding balance.
    ''' </summary>
    Function loadCustomerData(ByVal BillNumber As String) As Boolean
        Dim CusAge, CusMonth As String
        Dim CusFound As Boolean = False
        Dim CID As String = ""
        ' LIKE with an unwildcarded parameter matches the exact bill number; if several rows
        ' match, the last one read sets CID and the status.
        Query = "SELECT cID, Status FROM `" & mdiform.ClientID & "`.`bill` WHERE (BillNo like @BillNo )"

        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@BillNo", BillNumber)
            read = cmd.ExecuteReader
            If read.HasRows Then
                While read.Read
                    mdiform.BillStatus = Trim(read.Item("Status"))
                    ' Status "-1" marks a cancelled bill: the customer still loads but saving and
                    ' test changes are disabled.
                    If mdiform.BillStatus <> "-1" Then
                        CID = Trim(read.Item("cID"))
                        CancelledBill = False
                        CusFound = True
                        BtnSave.Enabled = True
                        btnTR.Enabled = True
                        btnTRemove.Enabled = True
                    Else
                        CancelledBill = True
                        CID = Trim(read.Item("cID"))
                        CusFound = True
                        BtnSave.Enabled = False
                        btnTR.Enabled = False
                        btnTRemove.Enabled = False
                    End If

                End While
            Else
                ' When nothing matches, the text is restored and BillStatus becomes "0". CID stays
                ' empty, so the customer query below returns no rows.
                MsgBox("Bill Number Incorrect", MsgBoxStyle.OkOnly)
                TxtBill.Text = BillNumber
                mdiform.BillStatus = "0"
                CusFound = False
            End If

            cn.Close()

        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
        ' A second connection cycle reads the customer row and then, on the same open connection,
        ' the receipt balance.
        Query = "SELECT * FROM `" & mdiform.ClientID & "`.`customer` WHERE (CID like @CID )"
        Try
            cn.Open()
            Dim cmd1 As New MySqlCommand(Query, cn)
            cmd1.Parameters.AddWithValue("@CID", CID)
            read = cmd1.ExecuteReader
            If read.HasRows Then
                While read.Read
                    LblCid.Text = Trim(read.Item("cID"))
                    ' Only the first four characters of the stored password are displayed.
                    lblPassword.Text = Mid(Trim(read.Item("Password")), 1, 4)
                    LblPhone.Text = Trim(read.Item("Phone"))
                    lblMail.Text = Trim(read.Item("Email"))
                    LblName.Text = Trim(read.Item("Title")) & Trim(read.Item("NAME"))
                    ThisTitle = Trim(read.Item("Title"))
                    ThisName = Trim(read.Item("NAME"))
                    ' The referrer field is "label|value": "A|B" shows "A :" in lboDoc and "B" in
                    ' lblDocument.
                    If Trim(read.Item("Referrer")) <> "" Then
                        lboDoc.Text = Trim(read.Item("Referrer")).Split("|")(0) & " :"
                        lblDocument.Text = Trim(read.Item("Referrer")).Split("|")(1)
                    End If

                    ' Builds the age text: AGE 35 and Month 6 give "35Y / 6", AGE 0 and Month 8
                    ' give "8", and AGE 35 with no month gives "35Y".
                    If Val(Trim(read.Item("AGE"))) <> 0 Then
                        CusAge = Trim(read.Item("AGE")) & "Y"
                    Else
                        CusAge = ""
                    End If

                    If Trim(read.Item("Month")) <> "" Then
                        If CusAge = "" Then
                            CusMonth = Trim(read.Item("Month"))
                        Else
                            CusMonth = " / " & Trim(read.Item("Month"))
                        End If
                    Else
                        CusMonth = ""
                    End If
                    ThisAge = CusAge & CusMonth
                    ' Val of an empty or zero AGE is 0, so such customers also count as children;
                    ' this method only ever sets IsChild to True.
                    If Val(Trim(read.Item("AGE"))) <= 10 Then
                        IsChild = True
                    End If
                    ' Sex is stored as "True" for male and "False" for female; any other text is
                    ' shown as it is and treated as not female.
                    If Trim(read.Item("Sex")) = "True" Then
                        LblAge.Text = CusAge & CusMonth & "/Male"
                        IsFemail = False
                    ElseIf Trim(read.Item("Sex")) = "False" Then
                        LblAge.Text = CusAge & CusMonth & "/Female"
                        IsFemail = True
                    Else
                        LblAge.Text = CusAge & CusMonth & "/" & Trim(read.Item("Sex"))
                        IsFemail = False
                    End If
                    ThisSex = Trim(read.Item("Sex"))
                    lblLoc.Text = Trim(read.Item("Location"))
                    If newBill Then
                        cbodr.Text = Trim(read.Item("Referrer"))
                    End If

                    ' The bytes are decoded and copied into a new Bitmap, so the picture box keeps
                    ' an image that does not depend on the stream disposed by Using.
                    If IsDBNull(read.Item("Photo")) = False Then
                        Dim imgData As Byte() = read.Item("Photo")
                        If Not imgData Is Nothing Then
                            Using pic As New IO.MemoryStream( _
                               imgData, 0, imgData.Length)
                                pic.Write(imgData, 0, imgData.Length)
                                Using img As Image = Image.FromStream(pic, True)
                                    CusPhoto.Image = New Bitmap(img)
                                End Using
                            End Using
                            CusPhoto.Tag = "ImageSaved"
                        Else
                            CusPhoto.Image = My.Resources.NoImageAvailiable
                            CusPhoto.Tag = "No Image"
                        End If
                    Else
                        CusPhoto.Image = My.Resources.NoImageAvailiable
                        CusPhoto.Tag = "No Image"
                    End If

                End While
            End If
            ' The reader must be closed before cmd2 can run a new reader on the same connection.
            read.Close()

            If mdiform.Features <> "1" Then
                ' Sums the customer's positive receipt balances; ifnull turns an empty set into 0,
                ' so one row always returns, and the label appears only when the sum is above
                ' zero.
                Query = "SELECT ifnull(sum(`Balance`),0) as `Balance` FROM `" & mdiform.ClientID & "`.`billreceipt` WHERE CID=@CID and `Balance` > 0;"
                Dim cmd2 As New MySqlCommand(Query, cn)
                cmd2.Parameters.AddWithValue("@CID", LblCid.Text)
                read = cmd2.ExecuteReader

                If read.HasRows Then
                    While read.Read
                        If Val(read.Item("Balance")) > 0 Then
                            LblOldBalance.Text = read.Item("Balance")
                            LblOldBalance.Visible = True : lblOBalance.Visible = True
                        Else
                            LblOldBalance.Text = ""
                            LblOldBalance.Visible = False : lblOBalance.Visible = False
                        End If
                    End While
                End If
            End If
            cn.Close()

        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
        Return CusFound
    End Function
    ''' <summary>
    ''' Fills DGW1 with the bill's active, charged tests and returns True when any row was read.
    ''' TBigTests counts test names over 20 characters.
    ''' </summary>
    Private Function LoadBillTests(ByVal Bill As String) As Boolean
        TBigTests = 0
        Dim TestsFound As Boolean = False
        Dim TestList As New List(Of String)
        Dim CalTestList As New List(Of String)
        DGW1.Rows.Clear()
        ' Default position of the test entry box when the grid is empty; otherwise ReposTestText
        ' places it from the last row.
        TxtTests.Left = 72
        TxtTests.Top = 276
        ' Rows marked Removed in Next and rows with a zero rate are excluded from the grid.
        Query = "SELECT `TestID`,`TestName`, `Rate` FROM `" & mdiform.ClientID & "`.`tests` WHERE (BillNo = @BillNo and Next <> 'Removed' and Rate <> '0')"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@BillNo", Bill)
            read = cmd.ExecuteReader
            If read.HasRows Then
                While read.Read
                    ' The second column is a running serial taken from the current row count,
                    ' giving 1, 2, 3 in read order.
                    DGW1.Rows.Add(Trim(read.Item("TestID")), DGW1.Rows.Count + 1, Trim(read.Item("TestName")), Trim(read.Item("Rate")), GetMRate(Trim(read.Item("TestID"))))
                    If Len(Trim(read.Item("TestName"))) > 20 Then
                        TBigTests = TBigTests + 1
                    End If
                End While
                TestsFound = True
                If DGW1.Rows.Count = 0 Then
                    TxtTests.Left = 72
                    TxtTests.Top = 276
                Else
                    ReposTestText(DGW1.Rows(DGW1.Rows.Count - 1).Index)
                End If
                ' Focus goes to column 3, the rate, of the last test row.
                DGW1.CurrentCell = DGW1.Rows(DGW1.Rows.Count - 1).Cells(3)

            Else
                TestsFound = False
            End If
            cn.Close()

        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
        Return TestsFound
    End Function
    ''' <summary>
    ''' Reads the bill header into ThisBillDate, ThisRptDate, discount, doctor, notes and collection
    ''' agent, and locks editing for bills on or before the day-end date.
    ''' </summary>
    Private Function LoadBillDetails(ByVal Bill As String) As Boolean
        Dim BilFound As Boolean = False
        Query = "SELECT * FROM `" & mdiform.ClientID & "`.`Bill` WHERE BillNo =@BillNo"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@BillNo", Bill)
            read = cmd.ExecuteReader
            If read.HasRows Then
                While read.Read
                    LblDate.Text = Format(read.Item("DATE"), "dd-MMM-yyyy hh:mm tt")
                    ThisBillDate = read.Item("DATE")
                    ThisRptDate = read.Item("RepDate")
                    ' Comparing dates only means a bill from the closing day itself is also
                    ' locked.
                    If mdiform.DayEndDate >= CDate(read.Item("DATE")).Date Then
                        TxtDiscount.ReadOnly = True
                        TxtTests.ReadOnly = True
                        DGW1.ReadOnly = True
                    End If
                    ' The discount is shown with two decimals, so 50 becomes "50.00".
                    TxtDiscount.Text = FormatNumber(CDbl(Trim(read.Item("Discount"))), 2)
                    cbodr.Text = Trim(read.Item("Doctor"))
                    OldDoctor = Trim(read.Item("Doctor"))
                    mdiform.BillStatus = Trim(read.Item("STATUS"))
                    txtNotes.Text = Trim(read.Item("Notes"))
                    ' Agent holds "collector|IP": "X|Y" sets cboCollected to X and txtIP to Y, and
                    ' a value without a bar goes only to txtIP.
                    Dim Collection = Trim(read.Item("Agent"))
                    Dim words As String() = Collection.Split(New Char() {"|"c})
                    If words.Count > 1 Then
                        cboCollected.Text = words(0)
                        txtIP.Text = words(1)
                    Else
                        txtIP.Text = words(0)
                    End If
                End While
                BilFound = True
            Else
                BilFound = False
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
        ' Status "10" always disables saving and removal; otherwise they are re-enabled only for a
        ' bill that loadCustomerData did not mark as cancelled.
        If mdiform.BillStatus = "10" Then
            BtnSave.Enabled = False
            btnTRemove.Enabled = False
        ElseIf Not CancelledBill Then
            BtnSave.Enabled = True
            btnTRemove.Enabled = True
        End If
        Return BilFound
    End Function

    ''' <summary>
    ''' Returns True when the customer has more than one bill, meaning a repeat visit: a count of 2
    ''' gives True, and 1 or 0 gives False.
    ''' </summary>
    Private Function getCCount(ByVal Cid As String) As Boolean

        Dim CVisit As Boolean = False
        Query = "SELECT count(`cID`) as `CCount` FROM `" & mdiform.ClientID & "`.`Bill` WHERE `Cid` =@Cid"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@Cid", Cid)
            read = cmd.ExecuteReader
            If read.HasRows Then
                While read.Read
                    If read.Item("CCount") > 1 Then
                        CVisit = True
                    End If
                End While

            Else
                CVisit = False

            End If

            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
        Return CVisit
    End Function
End Class
