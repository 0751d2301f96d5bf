Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Drawing.Printing

Partial Public Class FrmBill
    Inherits System.Windows.Forms.Form

    ''' <summary>Payment rows that came from billreceipt; rows below them are new payments.</summary>
    Private LoadedPayments As Integer = 0
    ''' <summary>
    ''' Set while LoadPaymentDetails fills the payment grid and totals, so TxtDiscount_TextChanged
    ''' does not take the text changes that loading causes for a user edit of the discount.
    ''' </summary>
    Private LoadingBill As Boolean = False

#Region "Loading"
    ''' <summary>Empties the bill's fields, grids and lists; TxtBill keeps its number.</summary>
    Private Sub clear()
        LblCid.Text = "" : LblName.Text = "" : LblAge.Text = "" : LblPhone.Text = "" : lblMail.Text = ""
        lblLoc.Text = "" : LblDate.Text = "" : lblPassword.Text = "" : lblDocument.Text = "" : lboDoc.Text = ""
        cbodr.Text = "" : txtNotes.Text = "" : txtIP.Text = ""
        LblOldBalance.Text = "" : LblOldBalance.Visible = False : lblOBalance.Visible = False
        DGW1.Rows.Clear()
        DgPAY.Rows.Clear()
        ' Reset along with the payment grid, so DgPAY_CellEnter and BtnSave_Click treat no row of
        ' the next bill as a kept receipt.
        LoadedPayments = 0
        TxtTotal.Text = "0.00" : TxtDiscount.Text = "0.00" : Gtotal.Text = "0.00" : txtAdv.Text = "0.00" : TxtBalance.Text = "0.00"
        ' The pending removal, order and coupon strings are emptied too, so a save never carries
        ' over tests removed or added on the bill shown before.
        TestsRemoved = "" : RemoveIxberiaTests = "" : IxberiaTests = "" : Glucoses = "" : thisCoupon = ""
        IsFemail = False : IsChild = False : CancelledBill = False
        CusPhoto.Image = My.Resources.NoImageAvailiable
    End Sub

    ''' <summary>The bill's receipts into DgPAY; the advance is their sum.</summary>
    Private Function LoadPaymentDetails(ByVal BillNo As String) As Boolean
        Dim Found As Boolean = False
        Dim Paid As Decimal = 0
        DgPAY.Rows.Clear()
        LoadedPayments = 0
        ' LoadingBill stays set until the totals below have been recomputed, so the discount box's
        ' change handler does not set DiscountChanged during loading.
        LoadingBill = True
        Query = "SELECT `Date`, `Recieved` FROM `" & mdiform.ClientID & "`.`billreceipt` WHERE `BillNo` = @BillNo ORDER BY `Date`"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@BillNo", BillNo)
            read = cmd.ExecuteReader
            ' Each receipt row is counted in LoadedPayments. Those first rows become read-only in
            ' DgPAY_CellEnter and are skipped when BtnSave_Click inserts new receipts.
            While read.Read
                DgPAY.Rows.Add(Format(read("Date"), "dd-MM-yyyy"), FormatNumber(read("Recieved"), 2))
                Paid += read("Recieved")
                LoadedPayments += 1
                Found = True
            End While
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
        ' One empty row dated today follows the kept receipts, even when none were found, so the
        ' user has a place to type a new payment.
        DgPAY.Rows.Add(Format(Now, "dd-MM-yyyy"), "")
        ' Example: receipts of 500 and 250 give an advance of 750.00. updateTotal then recomputes
        ' the grand total and the balance from that advance.
        txtAdv.Text = FormatNumber(Paid, 2)
        updateTotal()
        LoadingBill = False
        ' Found is False both when the bill has no receipts and when the query failed.
        Return Found
    End Function

    ''' <summary>The name of a "T" test or "G" group code.</summary>
    Private Function GetTestName(ByVal Code As String) As String
        ' A code starting with G is passed whole, as TestNameOf expects for groups. Any other code
        ' always loses its first character, so "T12" is looked up as test 12 and "12" would be
        ' looked up as 2.
        Return Trim(BillStore.TestNameOf(If(Mid(Code, 1, 1) = "G", Code, Mid(Code, 2)), cn1))
    End Function

    ''' <summary>
    ''' Gives the same result as GetTestName for every code.
    ''' </summary>
    Private Function GetTRTestName(ByVal Code As String) As String
        Return GetTestName(Code)
    End Function

    ''' <summary>
    ''' Returns the group's raw comma-separated Tests field with nested groups left unexpanded, or
    ''' an empty string when the group is missing or the query fails. BillStore.GroupMembers is the
    ''' expanding form.
    ''' </summary>
    Public Function GetTestsFromGroup(ByVal GroupId As String) As String
        Dim Gtest As String = ""
        Query1 = "SELECT `Tests` FROM `" & mdiform.ClientID & "`.`testgroup` Where `ID`=@ID;"
        Try
            cn1.Open()
            Dim cmd As New MySqlCommand(Query1, cn1)
            cmd.Parameters.AddWithValue("@ID", GroupId)
            read1 = cmd.ExecuteReader
            If read1.Read Then Gtest = Trim(read1("Tests"))
            cn1.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn1.Dispose()
        End Try
        Return Gtest
    End Function

    ''' <summary>The spaces that pad Value to sLen characters.</summary>
    Function vSpace(ByVal Value As String, ByVal sLen As Integer) As String
        ' Example: vSpace("ABC", 8) gives five spaces. A value of 8 or more characters gives none,
        ' because Math.Max keeps the count at zero.
        Return Space(Math.Max(0, sLen - Len(Value)))
    End Function

    ''' <summary>The first order's test code that was tracked for this bill.</summary>
    Private Function GetFirstOrder() As String
        Dim TCode As String = ""
        ' Only ordtrack rows with order code 1 are considered, and limit 1 takes just one of them.
        ' An empty result means there is no such row or the query failed.
        Query1 = "SELECT `TCode` FROM `" & mdiform.ClientID & "`.`ordtrack` where `BillNo`=@BillNo and `OrdCode`='1' limit 1"
        Try
            cn1.Open()
            Dim cmd As New MySqlCommand(Query1, cn1)
            cmd.Parameters.AddWithValue("@BillNo", TxtBill.Text)
            read1 = cmd.ExecuteReader
            If read1.Read Then TCode = Trim(read1("TCode"))
            cn1.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn1.Dispose()
        End Try
        Return TCode
    End Function

    ''' <summary>"Code,Section,Flag|" for each code, as customer1.GetTestCode makes it.</summary>
    Public Function GetTestCode(ByVal Testcode As String) As String
        Dim GetTestCodes As String = ""
        ' Each comma-separated code runs its own query, opening and closing cn once per code, and
        ' appends one entry for each matching row.
        For Each Code As String In Testcode.Split(",")
            If Mid(Code, 1, 1) = "G" Then
                Query = "SELECT `GroupCode` as `Code`, `GroupName` as `Name`, `Section`, `SubSection` FROM `" + mdiform.ClientID + "`.`testgroup` where `ID`=@ID"
            Else
                Query = "SELECT `TestCode` as `Code`, `Name` as `Name`,`Section`, `SubSection` FROM `" + mdiform.ClientID + "`.`TestDetails` where `TestID`=@ID"
            End If
            Try
                cn.Open()
                Dim cmd As New MySqlCommand(Query, cn)
                ' The query was chosen by the G prefix alone, but both G and T are stripped before
                ' binding, so "T12" and "12" look up the same test.
                cmd.Parameters.AddWithValue("@ID", If(Mid(Code, 1, 1) = "G" Or Mid(Code, 1, 1) = "T", Mid(Code, 2), Code) & " ")
                read = cmd.ExecuteReader
                While read.Read
                    ' The flag is the first character of the subsection, or "0" when the
                    ' subsection is blank.
                    Dim Flag As String = If(Trim(read("SubSection")) <> "", Mid(Trim(read("SubSection")), 1, 1), "0")
                    Dim Name As String = read("Name").ToString
                    Dim ThisCode As String = Trim(read("Code"))
                    ' A row without a code is skipped if it is a page break. Any other such row
                    ' uses the first five characters of its name as its code.
                    If ThisCode = "" Then
                        If Name.Contains("PAGE BREAK") Then Continue While
                        ThisCode = Mid(Trim(Name), 1, 5)
                    End If
                    ' Names containing urine go under URINE, and names containing HbA1c or eAG go
                    ' under HAEMATOLOGY, whatever section the row records. Matching ignores case.
                    ' Example: "Urine Sugar" with code US and subsection "A1" gives "US,URINE,A|".
                    If Name.ToLower.Contains("urine") Then
                        GetTestCodes &= ThisCode & ",URINE," & Flag & "|"
                    ElseIf Name.ToLower.Contains("hba1c") Or Name.ToLower.Contains("eag") Then
                        GetTestCodes &= ThisCode & ",HAEMATOLOGY," & Flag & "|"
                    Else
                        GetTestCodes &= ThisCode & "," & Trim(read("Section")) & "," & Flag & "|"
                    End If
                End While
                cn.Close()
            Catch myerror As MySqlException
                MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
            Finally
                cn.Dispose()
            End Try
        Next
        Return GetTestCodes
    End Function
#End Region

#Region "Orders and uploads"
    Private Sub SaveOrderTrack(ByVal TestCode As String, ByVal OrderCode As String)
        ' The pair is recorded under ActBillNumber, not TxtBill, so callers set ActBillNumber
        ' first.
        Query = "INSERT INTO  `" + mdiform.ClientID + "`.`ordtrack`(`BillNo`,`TCode`,`OrdCode`)VALUES(@BillNo,@TCode,@OrdCode)"
        RunCommand(Query, "@BillNo", ActBillNumber, "@TCode", TestCode, "@OrdCode", OrderCode)
    End Sub

    ''' <summary>Runs one statement on cn with its parameters given as name, value pairs.</summary>
    Private Function RunCommand(ByVal Sql As String, ParamArray NamesAndValues() As Object) As Integer
        ' Returns the number of affected rows, or 0 when the statement failed after its error was
        ' shown. Every call in this file discards the value.
        Dim Rows As Integer = 0
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Sql, cn)
            ' Parameters come as name, value pairs. With an odd count, the loop's upper bound
            ' leaves the last name unbound.
            For i As Integer = 0 To NamesAndValues.Length - 2 Step 2
                cmd.Parameters.AddWithValue(NamesAndValues(i), NamesAndValues(i + 1))
            Next
            Rows = cmd.ExecuteNonQuery()
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        Return Rows
    End Function

    ''' <summary>Queues a call to the lab's server for this bill.</summary>
    Private Sub QueueCommand(ByVal Command As String, ByVal BillNo As String)
        ' The command text is only stored as a Commands row stamped with the current time; this
        ' form makes no network call itself.
        RunCommand("INSERT INTO  `" & mdiform.ClientID & "`.`Commands`(`Date`,`Command`,`BillNo`)VALUES(@Date,@Command,@BillNo)",
                   "@Date", Format(Now, "yyyy/MM/dd HH:mm:ss"), "@Command", Command, "@BillNo", BillNo)
    End Sub

    Private Sub CreateIxberiaOrder(ByVal BillNo As String, ByVal Tests As String, ByVal PCode As String, ByVal PTitle As String, ByVal PName As String, ByVal PAge As String, ByVal PSex As String, ByVal Doctor As String, ByVal OrderCode As String)
        Dim SendString As String = My.Settings.OnlineServer + "/Add_tst?Api_key=YOUR_API_KEY&"
        ' The data value starts with the order code, the last four characters of
        ' mdiform.BioLineCode and the bill number run together, then ¦-separated fields. Example:
        ' code "8", BioLineCode "LAB12345" and bill 101 give "82345101¦". BioLineCode needs at
        ' least four characters, or Substring throws.
        SendString &= "data=" & OrderCode & mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) & BillNo & "¦"
        ' Email and phone come from the form's labels, not from parameters, so those labels must
        ' hold the same customer's details.
        SendString &= PTitle & "¦" & PName & "¦" & PAge & "¦" & PCode & "¦" & PSex & "¦" & lblMail.Text & "¦" & LblPhone.Text & "¦"
        ' An & in the doctor's name is replaced with ©, because a bare & would start a new
        ' parameter in the URL. The tests go in as given: "Id^Rate" items joined by |.
        SendString &= Doctor.Replace("&", "©") & "¦" & Tests & "¦" & Format(Now, "yyyy-MM-dd HH:mm:ss")
        QueueCommand(SendString, BillNo)
    End Sub

    ''' <summary>Asks the server to drop the orders that were made for this bill.</summary>
    Private Sub RemoveIxberiaOrder(ByVal BillNo As String)
        ' The withdrawal carries every id collected in RemoveIxberiaTests, each followed by |.
        QueueCommand(My.Settings.OnlineServer & "/RemoveIxberiaOrder?Api_key=YOUR_API_KEY&data=" & mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) & BillNo & "¦" & RemoveIxberiaTests, BillNo)
        ' Emptied after queuing so a later save does not queue the same ids again.
        RemoveIxberiaTests = ""
    End Sub

    ''' <summary>
    ''' Adds the bill's test rows for one grid row to ResultToUpdate ("TestID^Value^Comments^
    ''' Action^Order", as tech sends them): the test itself, or each test of a group.
    ''' </summary>
    Private Sub GetBillTests(ByVal BillNo As String, ByVal TestID As String, ByVal Rate As String, ByVal Order As Integer, ByVal TestName As String)
        ' For a group, only its member ids are looked up. The group's own row would be skipped
        ' below anyway, because its id starts with G.
        Dim Ids As New List(Of String) From {TestID}
        If TestID.StartsWith("G") Then Ids = BillStore.GroupMembers(TestID.Substring(1), cn)
        For Each Row In BillStore.TestRows(BillNo, Ids, cn)
            ' Nested group rows carry no results, so only plain tests are added. Example: test 12
            ' with value "3+", comment "a&b", an empty action and order 4 gives "12^3§^a§b^^4".
            If Not Row("TestID").StartsWith("G") Then
                ResultToUpdate &= If(ResultToUpdate = "", "", "|") & Row("TestID") & "^" & Row("Value").Replace("+", "§") & "^" & Row("Comments").Replace("&", "§") & "^" & Row("Next") & "^" & Order
            End If
        Next
    End Sub

    Private Sub GetBillGroup(ByVal GroupID As String, ByVal Order As Integer)
        ' A group entry has only its id and order, with empty value, comment and action fields,
        ' for example "G7^^^^2".
        ResultToUpdate &= If(ResultToUpdate = "", "", "|") & GroupID & "^^^^" & Order
    End Sub

    ''' <summary>Queues the bill's tests and results for the server, as tech's upload does.</summary>
    Private Sub UploadBillToServer()
        ' Nothing is queued when no rows were gathered, but ResultToUpdate is cleared either way,
        ' so the next upload starts empty. The queued data also carries mdiform.BillStatus and the
        ' month of ThisBillDate.
        If ResultToUpdate <> "" Then
            QueueCommand(My.Settings.OnlineServer & "/cpy_uord_new?Api_key=YOUR_API_KEY&data=" & mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) & "¦" & TxtBill.Text & "¦" & ResultToUpdate & "¦" & mdiform.BillStatus & "¦" & Format(ThisBillDate, "yyyy-MM"), TxtBill.Text)
        End If
        ResultToUpdate = ""
    End Sub

    Private Sub UpdateWebStatus(ByVal ResultStatus As String)
        ' The data carries the bill, the new status, an empty field, then the report and bill
        ' dates to the second. ThisRptDate and ThisBillDate must already hold this bill's dates.
        QueueCommand(My.Settings.OnlineServer & "/s_stt?Api_key=YOUR_API_KEY&data=" & mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) & "¦" & TxtBill.Text & "¦" & ResultStatus & "¦¦" & Format(ThisRptDate, "yyyy-MM-dd HH:mm:ss") & "¦" & Format(ThisBillDate, "yyyy-MM-dd HH:mm:ss"), TxtBill.Text)
    End Sub
#End Region

#Region "Printing"
    ''' <summary>Prints Count labels of the sample id's bar code on the bar code printer.</summary>
    Private Sub PrintThisBarcode(ByVal PrintDate As String, ByVal Name As String, ByVal Age As String, ByVal SampleID As String, ByVal Tests As String, ByVal StripText As String, ByVal Count As Integer)
        Bcc1.Data = SampleID
        ' The image file and the label fields are filled before any Print call, because
        ' PrintBar.Print takes no data of its own.
        Bcc1.SaveToFile(Application.UserAppDataPath & "\SampleID.jpg")
        PrintsDate = PrintDate
        PrintName = Name
        PrintAge = Age
        PrintCode = SampleID
        ' StripText is removed wherever it occurs. Example: "CBC, ESR" with ", " stripped prints
        ' as "CBCESR".
        PrintTests = Tests.Replace(StripText, "")
        PrintBar.PrinterSettings.PrinterName = My.Settings.BarcodePrinter
        PrintBar.DefaultPageSettings.Landscape = False
        ' PaperSize is measured in hundredths of an inch, so each label is 2 by 1 inches.
        PrintBar.DefaultPageSettings.PaperSize = New PaperSize("custom", 200, 100)
        ' At most five labels print, whatever Count asks for; a Count of 0 or less prints none.
        For i As Integer = 1 To Math.Min(Count, 5)
            PrintBar.Print()
        Next
    End Sub

    ''' <summary>The A5 bill on the bill printer, or the roll bill.</summary>
    Private Sub PrintBill()
        ' StartTest is zeroed both before and after printing, so no earlier value carries into
        ' this print or the next.
        StartTest = 0
        If PrnLaser.Checked Then
            PrintDocument1.PrinterSettings.PrinterName = My.Settings.BillPrinter
            ' The A5 size is found by name. If the printer lists no A5, its default paper stays;
            ' if several sizes share the name, the last one listed wins.
            For Each Paper As PaperSize In PrintDocument1.PrinterSettings.PaperSizes
                If Paper.PaperName = "A5" Then PrintDocument1.DefaultPageSettings.PaperSize = Paper
            Next
            PrintDocument1.Print()
        Else
            PrintSmall()
        End If
        StartTest = 0
    End Sub

    ''' <summary>Writes the raw bill or test request text and sends it to the printer as it is.</summary>
    Private Sub WriteRawDataToTxtFile(ByVal TestRequest As Boolean)
        xFileName = Path.Combine(Application.UserAppDataPath, If(TestRequest, "TestRequest.txt", "Bill.txt"))
        ' The file is overwritten each time and closed by Using before it is read back, so the
        ' printer gets exactly what was written.
        Using xFileWriter As New StreamWriter(xFileName, False)
            If TestRequest Then
                WriteTRIntoTextFile(xFileWriter, 0, DGW1.Rows.Count - 1)
            Else
                WriteIntoTextFile(xFileWriter, 0, DGW1.Rows.Count - 1)
            End If
        End Using
        ' The printer comes from the xPrinterName field, and the job name tells a bill from a test
        ' request.
        RawPrinter.SendToPrinter(If(TestRequest, "Test Request", "Bill"), File.ReadAllText(xFileName), xPrinterName)
    End Sub
#End Region

#Region "Bill editing"
    Private Sub updateTotal()
        Dim u As Decimal = 0
        For Each Row As DataGridViewRow In DGW1.Rows
            ' Thousands separators are removed first, because Val stops at the first character it
            ' cannot read: "1,250.00" would otherwise count as 1.
            u += Val(Row.Cells(3).Value.ToString.Replace(",", ""))
        Next
        TxtTotal.Text = FormatNumber(u, 2)
        updateBalance()
    End Sub

    Private Sub updateBalance()
        Dim d As Decimal = Val(TxtDiscount.Text.Replace(",", ""))
        Dim a As Decimal = Val(txtAdv.Text.Replace(",", ""))
        Dim t As Decimal = Val(TxtTotal.Text.Replace(",", ""))
        Gtotal.Text = FormatNumber(t - d, 2)
        ' Example: a total of 1,000.00, a discount of 100 and an advance of 500 give a grand total
        ' of 900.00 and a balance of 400.00. A negative balance blocks BtnSave_Click.
        TxtBalance.Text = FormatNumber(t - d - a, 2)
    End Sub

    ''' <summary>The advance: receipts already kept plus the amounts typed in new payment rows.</summary>
    Private Sub updateAdvance()
        Dim a As Decimal = 0
        For Each Row As DataGridViewRow In DgPAY.Rows
            ' Empty cells count as 0 through the "" & concatenation, so the blank new-payment row
            ' adds nothing.
            a += Val(("" & Row.Cells(1).Value).Replace(",", ""))
        Next
        txtAdv.Text = FormatNumber(a, 2)
        updateBalance()
    End Sub

    Private Sub AddTests(ByVal ID As String, ByVal Type As String)
        Query = "SELECT ID, Name, Rate, MRate, Type FROM `" & mdiform.ClientID & "`.`TestsNGroups` WHERE `ID` = @ID and `Type`=@Type;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@ID", ID)
            cmd.Parameters.AddWithValue("@Type", Type)
            read = cmd.ExecuteReader
            If read.Read Then
                ' Groups get a G prefix in the id column, so a group and a test with the same
                ' number stay distinct. The serial number is the row count before adding, plus
                ' one.
                DGW1.Rows.Add(If(Trim(read("Type")) = "Group", "G", "") & Trim(read("ID")), DGW1.Rows.Count + 1, Trim(read("Name")), Trim(read("Rate")), Trim(read("MRate")))
                ' Names longer than 20 characters add one to TBigTests.
                If Len(Trim(read("Name"))) > 20 Then TBigTests = TBigTests + 1
                ' The current cell moves to the new row's rate so it can be edited next.
                DGW1.CurrentCell = DGW1.Rows(DGW1.Rows.Count - 1).Cells(3)
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>True when the test or group, or a test of it, is on the bill already.</summary>
    Private Function FindDuplicateTests(ByVal TestID As String, ByVal TestType As String) As Boolean
        ' Both sides are expanded. A candidate group brings its members, and every group already
        ' on the bill brings its members. So group 7 is refused when one of its tests is billed on
        ' its own, and a test is refused when a billed group holds it.
        Dim Candidate As New List(Of String)
        If TestType = "Group" Then
            Candidate.Add("G" & TestID)
            Candidate.AddRange(BillStore.GroupMembers(TestID, cn))
        Else
            Candidate.Add(TestID)
        End If
        Dim OnBill As New List(Of String)
        For Each Row As DataGridViewRow In DGW1.Rows
            Dim Id As String = Row.Cells(0).Value.ToString
            OnBill.Add(Id)
            If Id.StartsWith("G") Then OnBill.AddRange(BillStore.GroupMembers(Id.Substring(1), cn))
        Next
        Return Candidate.Any(Function(c) OnBill.Contains(c))
    End Function

    Private Sub ReposTestText(ByVal iRowIndex As Integer)
        Dim CellRect As Rectangle = DGW1.GetCellDisplayRectangle(1, iRowIndex, False)
        ' While the row's display Y is up to 260, the box sits 21 pixels below the row's top in
        ' form coordinates; further down it is pinned at Y 489. Example: a row top of 100 in a
        ' grid at top 150 puts the box at 271.
        Dim iYValue As Integer = If(CellRect.Y > 260, 489, CellRect.Y + DGW1.Top + 21)
        ' Scrolls to the grid's last row using RowCount, whatever iRowIndex is.
        DGW1.FirstDisplayedScrollingRowIndex = DGW1.RowCount - 1
        TxtTests.SetBounds(CellRect.X + DGW1.Left, iYValue, TxtTests.Width, TxtTests.Height)
        TxtTests.Focus()
    End Sub

    Private Sub PickTest()
        If DgwTests.CurrentRow Is Nothing Then Exit Sub
        ' Column 0 of the search grid holds the id and column 3 the type, which is Group for
        ' groups, as both AddTests and FindDuplicateTests expect.
        If Not FindDuplicateTests(DgwTests.CurrentRow.Cells(0).Value, DgwTests.CurrentRow.Cells(3).Value) Then
            AddTests(DgwTests.CurrentRow.Cells(0).Value, DgwTests.CurrentRow.Cells(3).Value)
            updateTotal()
            TestChanged = True
        Else
            MsgBox("The Test already added before", vbOKOnly)
        End If
        ' Whether or not the test was added, the search box is cleared and placed under the last
        ' row, ready for the next test.
        TxtTests.Text = ""
        DgwTests.Visible = False
        If DGW1.Rows.Count > 0 Then ReposTestText(DGW1.Rows.Count - 1)
    End Sub

    Private Sub TxtTests_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtTests.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter picks the only match when the list shows exactly one row, and moves on to the
            ' advance when the list is hidden. With several matches shown, Enter does nothing.
            If DgwTests.Visible And DgwTests.RowCount = 1 Then
                DgwTests.CurrentCell = DgwTests.Rows(0).Cells(0)
                PickTest()
            ElseIf Not DgwTests.Visible Then
                txtAdv.Focus()
            End If
        ElseIf e.KeyCode = Keys.Down Then
            If DgwTests.Visible And DgwTests.RowCount > 0 Then DgwTests.Select() : DgwTests.Rows(0).Selected = True
        ElseIf e.KeyCode = Keys.Up Then
            CameFromUP = True
            If DGW1.Rows.Count > 0 Then DgwTests.Visible = False : DGW1.Select()
        ElseIf e.KeyCode = Keys.Escape Then
            DgwTests.Visible = False
        End If
    End Sub

    Private Sub TxtTests_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtTests.KeyPress
        If e.KeyChar = "'" Then e.Handled = True
    End Sub

    Private Sub TxtTests_KeyUp(sender As Object, e As KeyEventArgs) Handles TxtTests.KeyUp
        If e.KeyCode = Keys.Down Then
            ' CameFromUP makes the next Down release in the search box clear the flag instead of
            ' running a search.
            If CameFromUP Then CameFromUP = False Else SearchTestsNGroups(TxtTests.Text)
        ElseIf e.KeyCode <> Keys.Enter And e.KeyCode <> Keys.Escape Then
            ' Any other key release except Enter and Escape reruns the search on the current text;
            ' an empty box hides the list instead.
            If Len(TxtTests.Text) > 0 Then SearchTestsNGroups(TxtTests.Text) Else DgwTests.Visible = False
        End If
    End Sub

    Private Sub DgwTests_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DgwTests.CellDoubleClick
        If e.RowIndex >= 0 Then PickTest()
    End Sub

    Private Sub DgwTests_KeyDown(sender As Object, e As KeyEventArgs) Handles DgwTests.KeyDown
        If e.KeyCode = Keys.Escape Then
            DgwTests.Visible = False
            TxtTests.Text = ""
            TxtTests.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            e.Handled = True
            PickTest()
        End If
    End Sub

    Private Sub DgwTests_KeyUp(sender As Object, e As KeyEventArgs) Handles DgwTests.KeyUp
        If e.KeyCode = Keys.Up And DgwTests.CurrentRow IsNot Nothing AndAlso DgwTests.CurrentRow.Index = 0 Then
            CameFromUP = True
            TxtTests.Focus()
        End If
    End Sub

    Private Sub DgwTests_LostFocus(sender As Object, e As EventArgs) Handles DgwTests.LostFocus
        ' The list stays visible when focus has gone to the search box, so moving between the two
        ' does not hide it.
        If Not TxtTests.Focused Then DgwTests.Visible = False
    End Sub

    Private Sub DGW1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DGW1.CellEndEdit, DGW1.CellLeave
        ' This runs both at the end of an edit and when a cell is left, so a rate cell is
        ' reformatted and marks the tests as changed even when it was only passed through.
        If e.ColumnIndex = 3 And e.RowIndex >= 0 And e.RowIndex < DGW1.RowCount Then
            ' Example: a typed 1250 becomes 1,250.00, and text Val cannot read becomes 0.00.
            DGW1.Rows(e.RowIndex).Cells(3).Value = FormatNumber(Val(("" & DGW1.Rows(e.RowIndex).Cells(3).Value).Replace(",", "")), 2)
            TestChanged = True
        End If
        ' The total is recomputed whichever column was edited or left.
        updateTotal()
    End Sub

    ''' <summary>Delete takes the current test off the bill and remembers it for Save.</summary>
    Private Sub DGW1_KeyDown(sender As Object, e As KeyEventArgs) Handles DGW1.KeyDown
        If e.KeyCode = Keys.Delete And DGW1.CurrentRow IsNot Nothing And Not DGW1.ReadOnly Then
            e.Handled = True
            Dim Id As String = DGW1.CurrentRow.Cells(0).Value
            ' Ids are appended with a trailing |. BtnSave_Click splits TestsRemoved for
            ' BillStore.RemoveTest, while RemoveIxberiaTests is sent as it is for the order
            ' withdrawal.
            TestsRemoved &= Id & "|"
            RemoveIxberiaTests &= Id & "|"
            DGW1.Rows.Remove(DGW1.CurrentRow)
            ' Serial numbers are rewritten from 1 so they stay continuous after the removal.
            For i As Integer = 0 To DGW1.Rows.Count - 1
                DGW1.Rows(i).Cells(1).Value = i + 1
            Next
            TestChanged = True
            updateTotal()
        ElseIf e.KeyCode = Keys.Enter Then
            If DGW1.Rows.Count > 0 Then ReposTestText(DGW1.Rows.Count - 1)
        End If
    End Sub

    Private Sub DgPAY_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DgPAY.CellEnter
        ' Rows loaded from billreceipt become read-only on entry, so a kept receipt cannot be
        ' edited. Rows at LoadedPayments and after stay editable.
        DgPAY.Rows(e.RowIndex).ReadOnly = e.RowIndex < LoadedPayments
    End Sub

    Private Sub DgPAY_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DgPAY.CellEndEdit
        Dim Row = DgPAY.Rows(e.RowIndex)
        ' The row's date is set to today whenever the row is edited. The saved receipt takes its
        ' date from Now, not from this cell.
        Row.Cells(0).Value = Format(Now, "dd-MM-yyyy")
        ' Example: 500 becomes 500.00. Text that is not numeric once commas are removed is
        ' blanked, so it adds nothing to the advance.
        If IsNumeric(("" & Row.Cells(1).Value).Replace(",", "")) Then Row.Cells(1).Value = FormatNumber(Row.Cells(1).Value, 2) Else Row.Cells(1).Value = ""
        PaymentChanged = True
        updateAdvance()
    End Sub

    Private Sub DgPAY_KeyDown(sender As Object, e As KeyEventArgs) Handles DgPAY.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            BtnSave.Focus()
        ElseIf e.KeyCode = Keys.Delete And DgPAY.CurrentRow IsNot Nothing AndAlso DgPAY.CurrentRow.Index >= LoadedPayments Then
            DgPAY.CurrentRow.Cells(1).Value = ""
            updateAdvance()
        End If
    End Sub

    Private Sub TxtDiscount_Enter(sender As Object, e As EventArgs) Handles TxtDiscount.Enter, TxtDiscount.MouseClick
        TxtDiscount.SelectAll()
    End Sub

    Private Sub TxtDiscount_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtDiscount.KeyDown
        If e.KeyCode = Keys.Enter Then DgPAY.Focus()
    End Sub

    Private Sub TxtDiscount_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtDiscount.KeyPress
        If e.KeyChar = "P" Or e.KeyChar = "p" Then
            ' P turns the typed number into a percentage of the total, rounded up to the next 10.
            ' Example: with a total of 1,234.00 and 15 typed, 185.1 becomes 190.
            TxtDiscount.Text = Math.Ceiling(Val(TxtTotal.Text.Replace(",", "")) * Val(TxtDiscount.Text) / 100 / 10) * 10
            DgPAY.Focus()
        End If
        ' Only digits and control keys reach the box, so the P that triggered the percentage is
        ' not typed, and no decimal point can be typed.
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub TxtDiscount_Leave(sender As Object, e As EventArgs) Handles TxtDiscount.Leave
        ' An emptied box goes back to 0.00, and a number is shown with two decimals, so 190
        ' becomes 190.00.
        If Trim(TxtDiscount.Text) = "" Then TxtDiscount.Text = "0.00"
        If IsNumeric(TxtDiscount.Text) Then TxtDiscount.Text = FormatNumber(TxtDiscount.Text, 2)
    End Sub

    ''' <summary>A discount changes only the balance: the advance stays what the receipts say.</summary>
    Private Sub TxtDiscount_TextChanged(sender As Object, e As EventArgs) Handles TxtDiscount.TextChanged
        ' Changes made while a bill loads, or while the box is read-only, do not set
        ' DiscountChanged.
        If Not LoadingBill And Not TxtDiscount.ReadOnly Then DiscountChanged = True
        updateBalance()
    End Sub

    Private Sub TxtTotal_Leave(sender As Object, e As EventArgs) Handles TxtTotal.Leave, TxtBalance.Leave
        ' The total and balance boxes share this handler; sender tells which box to reformat.
        Dim Box = CType(sender, TextBox)
        If IsNumeric(Box.Text) Then Box.Text = FormatNumber(Box.Text, 2)
    End Sub

    Private Sub TxtTotal_TextChanged(sender As Object, e As EventArgs) Handles TxtTotal.TextChanged
        updateBalance()
    End Sub

    Private Sub ChkCbc_CheckedChanged(sender As Object, e As EventArgs) Handles ChkCbc.CheckedChanged
        mdiform.HasCBC = ChkCbc.Checked
    End Sub

    ''' <summary>A customer handed over from customer1 starts a new bill for that customer.</summary>
    Private Sub LblCustId_TextChanged(sender As Object, e As EventArgs) Handles LblCustId.TextChanged
        ' Setting the label back to empty does nothing, so it can be cleared without starting a
        ' new bill.
        If LblCustId.Text = "" Then Exit Sub
        clear()
        ' Unlike clear, this empties TxtBill, so the new bill has no number yet.
        TxtBill.Text = ""
        lblNewBill.Visible = True
        DGW1.Enabled = True : DgPAY.Enabled = True
        TxtTests.ReadOnly = False : TxtDiscount.ReadOnly = False
        ' No receipts were loaded, and LoadedPayments is 0 after clear, so this blank row is
        ' editable for the first payment.
        DgPAY.Rows.Add(Format(Now, "dd-MM-yyyy"), "")
        LblCid.Text = LblCustId.Text
    End Sub
#End Region

#Region "Buttons"
    Private Sub BtnBarcode_Click(sender As Object, e As EventArgs) Handles BtnBarcode.Click
        If TxtBill.Text <> "" Then
            ActBillNumber = TxtBill.Text
            IxberiaTests = ""
            For Each Row As DataGridViewRow In DGW1.Rows
                ' Every grid row goes in as an "Id^Rate" item, joined by |, for example
                ' "12^250.00|G7^900.00".
                IxberiaTests &= If(IxberiaTests = "", "", "|") & Row.Cells(0).Value & "^" & Row.Cells(3).Value
            Next
            PrintBarcode(1, False)
        End If
    End Sub

    Private Sub BtnNext_Click(sender As Object, e As EventArgs) Handles BtnNext.Click
        ' Only a positive numeric bill number steps; an empty or non-numeric box gives Val 0, and
        ' nothing happens.
        If Val(TxtBill.Text) > 0 Then TxtBill.Text = Val(TxtBill.Text) + 1
    End Sub

    Private Sub BtnPre_Click(sender As Object, e As EventArgs) Handles BtnPre.Click
        ' Stops at bill 1 and never goes down to 0.
        If Val(TxtBill.Text) > 1 Then TxtBill.Text = Val(TxtBill.Text) - 1
    End Sub

    Private Sub BtnReport_Click(sender As Object, e As EventArgs) Handles BtnReport.Click
        If TxtBill.Text = "" Then Exit Sub
        With tech
            .WindowState = FormWindowState.Normal
            .Show()
            ' The report form tech is shown and given this bill's number as its sample id.
            .TxtSid.Text = TxtBill.Text
            .BringToFront()
        End With
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        If TxtBill.Text = "" Then Exit Sub
        ActBillNumber = TxtBill.Text
        PrintBill()
    End Sub

    Private Sub btnEditCustomer_Click(sender As Object, e As EventArgs) Handles btnEditCustomer.Click
        If LblCid.Text = "" Then Exit Sub
        With customer1
            .Show()
            .BringToFront()
            .openCustomer(LblCid.Text)
        End With
    End Sub

    ''' <summary>Cancel Bill: status -1, its orders withdrawn.</summary>
    Private Sub btnTRemove_Click(sender As Object, e As EventArgs) Handles btnTRemove.Click
        ' Nothing happens when there is no bill number or the bill is already cancelled.
        If TxtBill.Text = "" Or CancelledBill Then Exit Sub
        If MsgBox("Do You Really Want To Cancel The Bill " & TxtBill.Text & " ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) <> MsgBoxResult.Yes Then Exit Sub
        ' Only the bill's status becomes -1; its test rows are left as they are.
        RunCommand("UPDATE `" & mdiform.ClientID & "`.`bill` SET `Status`='-1' WHERE `BillNo`=@BillNo", "@BillNo", TxtBill.Text)
        For Each Row As DataGridViewRow In DGW1.Rows
            ' Every grid row joins the withdrawal list, after any ids removed earlier and not yet
            ' saved.
            RemoveIxberiaTests &= Row.Cells(0).Value & "|"
        Next
        RemoveIxberiaOrder(TxtBill.Text)
        mdiform.BillStatus = "-1"
        UpdateWebStatus("-1")
        mdiform.PopulateTree()
        Dim Bill As String = TxtBill.Text
        ' TxtBill is emptied before its number is restored, so its text changes twice; assigning
        ' the same value alone would raise no change.
        TxtBill.Text = ""
        TxtBill.Text = Bill
    End Sub

    ''' <summary>
    ''' Saves the edited bill: discount, doctor, notes and collector, the tests added and removed,
    ''' new payments and coupons, and orders for the added tests; then reads the bill back.
    ''' </summary>
    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        If TxtBill.Text = "" Or LblCid.Text = "" Then Exit Sub
        ' Nothing is written unless all checks pass: no negative balance, a doctor given without
        ' an apostrophe, a discount no larger than the total, and at least one test.
        If Val(TxtBalance.Text.Replace(",", "")) < 0 Then
            MsgBox("There Is Minus Balance !!! Please Correct It and Try Again", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "MINUS BALANCE IN THE BILL")
            Exit Sub
        End If
        If Trim(cbodr.Text) = "" Or cbodr.Text.Contains(Chr(39)) Then
            MsgBox("Please Select Referred Doctor Name")
            cbodr.Focus()
            Exit Sub
        End If
        If Val(TxtDiscount.Text.Replace(",", "")) > Val(TxtTotal.Text.Replace(",", "")) Then
            MsgBox("Discount Amount must be less than the Total Amount")
            Exit Sub
        End If
        If DGW1.RowCount = 0 Then
            MsgBox("No Tests Selected")
            Exit Sub
        End If
        ActBillNumber = TxtBill.Text
        Dim Notes As String = txtNotes.Text
        ' The status keeps its stage but takes its paid form when the balance is zero or less, so
        ' a saved 2 becomes 5. It takes the unpaid form while money is still owed.
        mdiform.BillStatus = BillStore.PaidStatus(mdiform.BillStatus, Val(TxtBalance.Text.Replace(",", "")) <= 0)
        ' Agent stores the collector and the IP text joined by |.
        RunCommand("UPDATE `" & mdiform.ClientID & "`.`bill` SET `Discount`=@Discount, `Amount`=@Amount, `Doctor`=@Doctor, `Notes`=@Notes, `Agent`=@Agent, `Status`=@Status WHERE `BillNo`=@BillNo",
                   "@Discount", Val(TxtDiscount.Text.Replace(",", "")), "@Amount", Val(TxtTotal.Text.Replace(",", "")), "@Doctor", cbodr.Text,
                   "@Notes", Notes, "@Agent", cboCollected.Text & "|" & txtIP.Text, "@Status", mdiform.BillStatus, "@BillNo", TxtBill.Text)
        ' Removals run before the billed list is read. So a test removed and added back in the
        ' same session is missing from OnBill and is saved again as a new row.
        For Each Removed As String In TestsRemoved.Split("|")
            If Removed <> "" Then BillStore.RemoveTest(TxtBill.Text, Removed, cn)
        Next
        Dim OnBill As List(Of String) = BillStore.BilledTests(TxtBill.Text, cn)
        ' Tests not yet billed are inserted from the next free order number, and a group brings
        ' its members at rate 0. SaveTest advances Order by reference, so later rows follow on;
        ' tests already billed only get their rate updated.
        Dim Order As Integer = BillStore.NextOrder(TxtBill.Text, cn)
        For Each Row As DataGridViewRow In DGW1.Rows
            Dim Id As String = Row.Cells(0).Value.ToString
            If Not OnBill.Contains(Id) Then
                BillStore.SaveTest(TxtBill.Text, Id, Row.Cells(2).Value, Val(("" & Row.Cells(3).Value).Replace(",", "")), Order, cn)
                ' Only newly added tests join IxberiaTests, which feeds the order created after
                ' saving.
                IxberiaTests &= If(IxberiaTests = "", "", "|") & Id & "^" & Row.Cells(3).Value
            Else
                BillStore.SetRate(TxtBill.Text, Id, Val(("" & Row.Cells(3).Value).Replace(",", "")), cn)
            End If
        Next
        ' Only rows from LoadedPayments on are new payments. The grid's placeholder row and rows
        ' with a zero amount are skipped.
        For i As Integer = LoadedPayments To DgPAY.Rows.Count - 1
            If DgPAY.Rows(i).IsNewRow Then Continue For
            Dim Paid As Decimal = Val(("" & DgPAY.Rows(i).Cells(1).Value).Replace(",", ""))
            If Paid <> 0 Then
                ' Every new receipt records the same total and discount, and the final balance,
                ' which already includes all the new payments.
                RunCommand("INSERT INTO `" & mdiform.ClientID & "`.`billreceipt` (`BillNo`,`CID`,`Date`,`Amount`,`Discount`,`Recieved`,`Balance`) VALUES (@BillNo,@CID,@Date,@Amount,@Discount,@Recieved,@Balance)",
                           "@BillNo", TxtBill.Text, "@CID", LblCid.Text, "@Date", Now, "@Amount", Val(TxtTotal.Text.Replace(",", "")),
                           "@Discount", Val(TxtDiscount.Text.Replace(",", "")), "@Recieved", Paid, "@Balance", Val(TxtBalance.Text.Replace(",", "")))
            End If
        Next
        If thisCoupon <> "" Then SaveCoupon(thisCoupon)
        ' Withdrawals are queued before the new order. The patient fields of the new order come
        ' from ThisTitle, ThisName, ThisAge and ThisSex, so those must hold the loaded customer.
        If RemoveIxberiaTests <> "" Then RemoveIxberiaOrder(TxtBill.Text)
        If IxberiaTests <> "" Then CreateIxberiaOrder(TxtBill.Text, IxberiaTests, LblCid.Text, ThisTitle, ThisName, ThisAge, ThisSex, cbodr.Text, "8")
        ' Cleared after the order is queued, so a second save without new tests does not order
        ' them again.
        IxberiaTests = ""
        TestsRemoved = ""
        MsgBox("Bill Saved", MsgBoxStyle.Information)
        mdiform.PopulateTree()
        Dim Bill As String = TxtBill.Text
        ' As after cancelling, TxtBill is cleared and restored so that its text changes and the
        ' saved bill is read back.
        TxtBill.Text = ""
        TxtBill.Text = Bill
    End Sub
#End Region
End Class
