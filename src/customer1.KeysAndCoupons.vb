' Handles the customer form's input: customer lookup, the bill's test list, coupon redemption,
' password generation and referral SMS text. Search text goes to SearchTestsNGroups, which fills
' the DgwTests picker. Coupon numbers become fixed test rows carrying a short code. AddTests maps
' that code to a rate and type and appends the row to DGW1. Edits and deletions there flow through
' updateTotal into updateBalance. The database methods share the form's Query, cn and read fields,
' so they run one at a time, and thisCoupon collects redeemed coupons until SaveCoupon writes them
' against TxtBill and resets it.
Imports MySql.Data.MySqlClient
Partial Public Class customer1
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Builds the referral SMS text: a credit line chosen by package, then the summed
    ''' Total_Collection from PharmacyCover rows whose Pharmacy equals CustId, then a
    ''' call-for-details suffix.
    ''' </summary>
    Function FormatReferralSMS(ByVal CustId As String, PackageValue As String, TotalReferral As String) As String
        Dim Rate As String
        ' PackageValue is compared numerically, so "1" gives the 50 rupee line and "8" the 30
        ' rupee line; for any other value Rate stays Nothing and adds nothing to the text.
        If PackageValue = 1 Then Rate = "Rs.50 /-" Else If PackageValue = 8 Then Rate = "Rs.30 /-"
        Dim Msg As String = "Thank you Recommending SelfCare Packages. " & Rate & " has been credited to your account. Your Account Balance is: Rs."
        Query = "SELECT Sum(Total_Collection) as TotalCollection FROM `selfcare`.`PharmacyCover` WHERE (Pharmacy =@CustId )"
        Try
            cn.Open()
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@CustId", CustId)
            read = cmd.ExecuteReader
            If read.HasRows Then
                While read.Read
                    ' SUM returns one row, and it is NULL when nothing matches, so in that case
                    ' the message ends at "Rs." with no figure appended.
                    If Not IsDBNull(read("TotalCollection")) Then Msg &= Trim(read("TotalCollection"))
                End While
            End If
            ' The suffix is only added when the query succeeds; on a MySqlException the message
            ' box is shown and the text returns without a balance or suffix.
            Msg &= ". For Details Call 04900000000"
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        Return Msg
    End Function
    Private Sub GrdHistory_CellMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles GrdHistory.CellMouseClick
        ' Reads CurrentCell rather than the event's cell; column 1 opens the tech form and column
        ' 0 opens the bill form, both keyed by the value in column 0 of that row.
        If GrdHistory.CurrentCell.ColumnIndex = 1 Then
            If GrdHistory(0, GrdHistory.CurrentCell.RowIndex).Value <> "" Then
                tech.TxtSid.Text = GrdHistory(0, GrdHistory.CurrentCell.RowIndex).Value : tech.Show()
                tech.BringToFront()
            End If
        ElseIf GrdHistory.CurrentCell.ColumnIndex = 0 Then
            If GrdHistory(0, GrdHistory.CurrentCell.RowIndex).Value <> "" Then
                FrmBill.Show() : FrmBill.BringToFront()
                FrmBill.TxtBill.Text = GrdHistory(0, GrdHistory.CurrentCell.RowIndex).Value : FrmBill.TxtBill.Focus()
            End If
        End If
    End Sub
    Private Sub DataGridView1_CellClick1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' A row index of -1 is the header row, which has no customer id to load.
        If e.RowIndex < 0 Then Exit Sub
        ' Resets the form before loading, so fields from a previously selected customer do not
        ' carry over.
        clear()
        CusID.Text = DataGridView1(0, e.RowIndex).Value
        loadData("CiD", CusID.Text)
        DataGridView1.Visible = False
        LoadHistory()
        ' The caption marks that saving will now update the loaded customer.
        BtnSave.Text = "&Edit Customer"
    End Sub
    Private Sub DataGridView1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DataGridView1.KeyDown
        ' Escape abandons the picker and returns to an empty search box so a new search can start.
        If e.KeyCode = Keys.Escape Then
            DataGridView1.Visible = False
            KeySender.Text = ""
            KeySender.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            clear()
            ' Enter does the same load as a mouse click, but it uses the current row and moves
            ' focus on to the doctor box.
            CusID.Text = DataGridView1(0, DataGridView1.CurrentRow.Index).Value
            If Trim(CusID.Text) <> "" Then
                loadData("CiD", CusID.Text)
                DataGridView1.Visible = False
                LoadHistory()
                cbodr.Focus()
                BtnSave.Text = "&Edit Customer"
            Else
                OldUser = False
            End If

        Else
        End If

    End Sub
    Private Sub BtnBill_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' With VB default form instances, closing the bill form first means the next access
        ' creates a fresh instance, so the labels set below belong to a new, empty bill.
        FrmBill.Close()
        FrmBill.LblCustId.Text = CusID.Text
        ' The custom format gives a sortable timestamp such as 2024/03/05 14:07:09.
        FrmBill.LblDate.Text = Format(Now, "yyyy/MM/dd HH:mm:ss")
        mdiform.BillStatus = "0"
        FrmBill.newBill = True
        FrmBill.Show()
        FrmBill.TxtTests.Focus()
        Me.Close()
    End Sub
    Private Sub CusApp_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            CusEmail.Focus()
        End If
    End Sub
    Private Sub CusApp_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Only digits and control keys such as Backspace get through; setting Handled drops every
        ' other character.
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub
    Private Sub CboDr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            ' Typing a lone "." is a shortcut for SELF, applied on every key, and Enter then moves
            ' on to test entry.
            If cbodr.Text = "." Then cbodr.Text = "SELF"
            TxtTests.Focus()
        Else
            If cbodr.Text = "." Then cbodr.Text = "SELF"
        End If
    End Sub
    Private Sub CusTitle_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CusTitle.KeyDown
        If e.KeyCode = Keys.Enter Then

            CusName.Focus()
            ' Suppressing the key press stops Enter from also reaching the control after focus has
            ' moved.
            e.SuppressKeyPress = True
        End If
    End Sub
    Private Function GeneratePassword() As String
        ' The pool holds 62 character codes: 10 digits, then 26 lowercase letters, then 26
        ' uppercase letters.
        Dim chars As New List(Of Integer)
        'Add Numbers 0-9
        For index As Integer = 48 To 57
            chars.Add(index)
        Next
        'Add Character a-z 
        For index As Integer = 97 To 122
            chars.Add(index)
        Next
        'Add Character A-Z 
        For index As Integer = 65 To 90
            chars.Add(index)
        Next

        Dim random As System.Security.Cryptography.RandomNumberGenerator = System.Security.Cryptography.RandomNumberGenerator.Create()
        ' buffer(3) declares four bytes, which is exactly what ToUInt32 reads.
        Dim buffer(3) As Byte
        Dim builder As New System.Text.StringBuilder
        Dim ch As Integer
        For index As Integer = 1 To 8
            random.GetBytes(buffer)
            ' Four random bytes become an unsigned 32-bit value that is reduced into the pool; for
            ' example, a value of 1000 gives 1000 Mod 62 = 8, and chars(8) is code 56, the digit
            ' "8".
            ch = CInt(BitConverter.ToUInt32(buffer, 0) Mod CUInt(chars.Count))
            'conver to character and add to password string
            builder.Append(Chr(chars(ch)))
        Next
        ' Besides returning the eight-character password, the method writes it into Passwd as a
        ' side effect.
        Passwd.Text = builder.ToString()
        Return builder.ToString()
    End Function
    Private Sub CusMonth_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CusMonth.KeyDown
        If e.KeyCode = Keys.Enter Then
            cboSex.Focus()
        End If
    End Sub
    Private Sub CusMonth_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CusMonth.KeyPress
        ' An apostrophe typed in this box is discarded.
        If e.KeyChar = "'" Then
            e.Handled = True
        End If
    End Sub
    Private Sub CusMonth_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CusMonth.KeyUp
    End Sub
    Private Sub TxtSample_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        If Char.IsDigit(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False Then
            e.Handled = True
        End If
    End Sub
    Private Sub CusADD_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then

            cbodr.Focus()
        End If
    End Sub
    Private Sub CusADD_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Letters are upper-cased as they are typed, so the stored text needs no later conversion.
        If Char.IsLetter(e.KeyChar) Then
            e.KeyChar = Char.ToUpper(e.KeyChar)
        End If
    End Sub
    Private Sub Panel1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel1.Enter
        ' The panel stays highlighted while focus is anywhere inside it, and Leave restores the
        ' form's own colour.
        Panel1.BackColor = Color.LightBlue
    End Sub
    Private Sub Panel1_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Panel1.Leave
        Panel1.BackColor = BackColor
    End Sub
    Private Sub male_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles male.CheckedChanged
        ' Keeps female as the opposite of male, so exactly one of the two is checked after every
        ' change.
        If male.Checked = True Then
            female.Checked = False
        Else
            female.Checked = True
        End If
    End Sub
    Private Sub male_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles male.KeyDown
        If e.KeyCode = Keys.Enter Then
            CusMob.Focus()
        End If
    End Sub
    Private Sub female_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles female.KeyDown
        If e.KeyCode = Keys.Enter Then
            CusMob.Focus()
        End If
    End Sub
    Private Sub Show_Tests(ByVal iRowIndex As Integer, ByVal iColumnIndex As Integer)
        Dim x As Integer = 0, y As Integer = 0, w As Integer = 0, h As Integer = 0
        ' The cell rectangle is relative to the grid; adding the grid's Left and Top converts it
        ' to coordinates in the container, so TxtTests floats exactly over the cell.
        Dim rectCell As Rectangle = DGW1.GetCellDisplayRectangle(iColumnIndex, iRowIndex, False)
        y = rectCell.Y + DGW1.Top
        x = DGW1.Left + rectCell.X
        ' The width is taken from column 2, the test-name column, whichever column was passed in.
        w = DGW1.Columns(2).Width
        h = DGW1.CurrentRow.Height
        With TxtTests
            .SetBounds(x, y, w, h)
            .Visible = True
            .Focus()
        End With
    End Sub
    Private Sub DGW1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellEndEdit
        ' Only the rate column, index 3, is normalised: "45" becomes "45.00", while text that is
        ' not numeric becomes "0.00", so updateTotal can always sum the column.
        If DGW1.CurrentCell.ColumnIndex = 3 And DGW1.CurrentCell.RowIndex < DGW1.RowCount Then
            If IsNumeric(DGW1.CurrentCell.Value) Then
                DGW1.CurrentCell.Value = FormatNumber(CDbl(DGW1.CurrentCell.Value), 2)
            Else
                DGW1.CurrentCell.Value = "0.00"
            End If
        End If
        ' updateTotal already calls updateBalance, so the balance is recomputed twice here.
        updateTotal()
        updateBalance()
    End Sub
    Private Sub DGW1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGW1.KeyDown
        Dim i As Integer
        If e.KeyCode = Keys.Enter Then
            ' Enter or Down on the last row leaves the grid for the test entry box, and CameFromUP
            ' records that focus came from the grid.
            If DGW1.CurrentRow.Index = DGW1.Rows.Count - 1 Then
                TxtTests.Focus()
                CameFromUP = True
            Else
            End If
        ElseIf e.KeyCode = Keys.Delete AndAlso DGW1.CurrentRow IsNot Nothing Then
            DGW1.Rows.Remove(DGW1.CurrentRow)
            ' After a removal the serial column is renumbered from 1 to n so it has no gaps.
            For i = 0 To DGW1.Rows.Count - 1
                DGW1.Rows(i).Cells(1).Value = i + 1
            Next
            If DGW1.Rows.Count = 0 Then
                ' With no rows left, the entry box returns to its fixed starting position;
                ' otherwise ReposTestText places it relative to the last row.
                TxtTests.Left = 8
                TxtTests.Top = 274
            Else
                ReposTestText(DGW1.Rows(DGW1.Rows.Count - 1).Index)
            End If
            updateTotal()
            If mdiform.AutoRecieve.ToLower = "yes" Then
                ' When automatic receipt is on, the advance is reset to total minus discount; for
                ' example, a total of 700.00 with a discount of 50 gives 650.00, and the balance
                ' then comes out as 0.00.
                txtAdv.Text = FormatNumber(CDbl(TxtTotal.Text) - CDbl(If(Trim(TxtDiscount.Text) = "", "0", TxtDiscount.Text)), 2)
                updateBalance()
            End If
        ElseIf e.KeyCode = Keys.Down Then
            If DGW1.CurrentRow.Index = DGW1.Rows.Count - 1 Then
                TxtTests.Focus()
                CameFromUP = True
            End If
        End If
    End Sub
    Private Sub SaveCoupon(Coupon As String)
        Dim counter As New Dictionary(Of String, String)
        ' Coupon is a pipe-separated list such as "150001|250002|160003|"; the empty piece after
        ' the trailing pipe is skipped.
        For Each s As String In Coupon.Split("|")
            If s <> "" Then
                ' The dictionary is keyed on the first digit, so only the first coupon of each
                ' range is stored; in the example, 160003 is skipped because a "1" coupon was
                ' already saved.
                If Not counter.ContainsKey(Mid(s, 1, 1)) Then
                    Query = "INSERT INTO  `" & mdiform.ClientID & "`.`coupons`(`BillNo`,`Coupon`)VALUES("
                    Query &= "@BillNo,@Coupon)"
                    Try
                        cn.Open()
                        Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
                        ' Each coupon row is tied to the bill number currently in TxtBill, so
                        ' TxtBill must be filled before this runs.
                        cmd.Parameters.AddWithValue("@BillNo", TxtBill.Text)
                        cmd.Parameters.AddWithValue("@Coupon", s)
                        Dim uu As Integer = cmd.ExecuteNonQuery
                        cn.Close()
                    Catch myerror As MySqlException
                        MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
                    Finally
                        cn.Dispose()
                    End Try
                    ' The key is recorded even when the insert raised an error, so a failed coupon
                    ' is not retried later in the same list.
                    counter.Add(Mid(s, 1, 1), s)
                End If
            End If
        Next
        ' Clearing thisCoupon ends the redemption batch that SearchTestsNGroups started.
        thisCoupon = ""
    End Sub
    Private Function CouponUsed(Coupon As String) As Boolean
        Dim used As Boolean
        Query = "SELECT `coupon` FROM `" & mdiform.ClientID & "`.`coupons` where `coupon`=@Coupon;"
        Try
            cn.Open()
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@Coupon", Coupon)
            read = cmd.ExecuteReader
            ' Any stored row with this coupon number counts as redeemed.
            If read.HasRows Then
                used = True
            Else
                used = False
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
            ' SearchTestsNGroups treats a True result as a refusal, so a lookup that raises an
            ' error blocks redemption.
            used = True
        Finally
            cn.Dispose()
        End Try
        ' If the query fails, used is set to True and the coupon counts as used.
        Return used
    End Function
    Private Sub SearchTestsNGroups(ByVal Name As String)
        ' Val reads only the leading digits, so "250123" gives 250123, which lies inside the open
        ' range 100000 to 700000 and is handled as a coupon instead of a name search.
        If Val(Name) > 100000 And Val(Name) < 700000 Then
            'its a coupon
            If CouponUsed(Name) Then
                MsgBox("This coupon No: " & Name & " is used.", MsgBoxStyle.Information)
                TxtTests.Text = ""
                Exit Sub
            End If
            DgwTests.Rows.Clear()
            ' Each hundred-thousand band maps to one fixed test; for example, 250123 fails the "<
            ' 200000" test and passes "< 300000", so it yields the TFT row. The fourth field is
            ' the code that AddTests turns into a rate and type.
            If Val(Name) < 200000 Then
                'Vitamin D
                raw = {"332", "VITAMIN D (VITROS)", "500.00", "VIT"}
                DgwTests.Rows.Add(raw)
            ElseIf Val(Name) < 300000 Then
                raw = {"314", "TFT ( NEETHI )", "150.00", "TFT"}
                DgwTests.Rows.Add(raw)
            ElseIf Val(Name) < 400000 Then
                raw = {"608", "CA-125 (Vitros)", "300.00", "CA"}
                DgwTests.Rows.Add(raw)
            ElseIf Val(Name) < 500000 Then
                raw = {"621", "PSA -Prostate-specific antigen (Vitros)", "200.00", "PSA"}
                DgwTests.Rows.Add(raw)
            ElseIf Val(Name) < 600000 Then
                raw = {"315", "HbA1c ( NEETHI )", "200.00", "A1C"}
                DgwTests.Rows.Add(raw)
            ElseIf Val(Name) < 700000 Then
                raw = {"390", "COMPLETE   CALCIUM", "500.00", "CCC"}
                DgwTests.Rows.Add(raw)
            End If
            ' The coupon is queued in thisCoupon for SaveCoupon once the bill is saved.
            thisCoupon &= Name & "|"
            DgwTests.Visible = True
            DgwTests.ClearSelection()
        Else
            Query = "SELECT * FROM `" & mdiform.ClientID & "`.`TestsNGroups` WHERE (`Code` like @Search or `Name` like @Search) "
            Try
                cn.Open()
                Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
                ' Both the code and the name are matched as substrings through the single wrapped
                ' parameter.
                cmd.Parameters.AddWithValue("@Search", "%" & Name & "%")
                read = cmd.ExecuteReader
                If read.HasRows Then
                    ' Once the bill grid holds more than six rows, the picker opens above the
                    ' entry box instead of below it.
                    If DGW1.Rows.Count > 6 Then
                        DgwTests.Top = TxtTests.Top - DgwTests.Height
                        DgwTests.Left = TxtTests.Left
                    Else
                        DgwTests.Top = TxtTests.Bottom
                        DgwTests.Left = TxtTests.Left
                    End If
                    DgwTests.Rows.Clear()
                    While read.Read
                        raw = {CStr(read("ID")), CStr(read("NAME")), CStr(read("Rate")), CStr(read("Type"))}
                        DgwTests.Rows.Add(raw)
                    End While
                    ' Rows are 23 pixels each, plus one row for the header, and the height is
                    ' capped at 138, which is six rows; for example, three results give 69 < 138,
                    ' so the height is 92, while six results give exactly 138.
                    If DgwTests.Rows.Count * 23 < 138 Then
                        DgwTests.Height = (DgwTests.Rows.Count + 1) * 23
                    Else
                        DgwTests.Height = 138
                    End If
                    DgwTests.Visible = True
                    DgwTests.ClearSelection()
                Else
                    DgwTests.Visible = False
                End If
                cn.Close()
            Catch myerror As MySqlException
                MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
            Finally
                cn.Dispose()
            End Try
        End If

    End Sub
    Private Sub AddTests(ByVal ID As String, ByVal Type As String)
        Dim RT, MRT As String
        RT = ""
        ' The coupon codes from SearchTestsNGroups fix the rate and convert the code into the Type
        ' value stored in TestsNGroups; any other Type passes through unchanged with RT empty.
        If Type = "VIT" Then
            RT = "500.00"
            Type = "Group"
        ElseIf Type = "PSA" Then
            RT = "200.00"
            Type = "Test"
        ElseIf Type = "CA" Then
            RT = "300.00"
            Type = "Test"
        ElseIf Type = "TFT" Then
            RT = "150.00"
            Type = "Group"
        ElseIf Type = "A1C" Then
            RT = "200.00"
            Type = "Group"
        ElseIf Type = "CCC" Then
            RT = "500.00"
            Type = "Group"
        End If
        ' The row must match both ID and Type, because a test and a group can share an ID.
        Query = "SELECT ID, Name, Rate,MRate, Type  FROM `" & mdiform.ClientID & "`.`TestsNGroups` WHERE `ID` = @ID and `Type`=@Type;"
        Try
            cn.Open()
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@ID", ID)
            cmd.Parameters.AddWithValue("@Type", Type)
            read = cmd.ExecuteReader
            If read.HasRows Then
                read.Read()
                If Trim(read("Type")) = "Group" Then
                    ' The database rate is used only when no coupon rate was set.
                    If RT = "" Then RT = Trim(read("Rate"))
                    With DGW1
                        ' Group IDs get a "G" prefix in column 0 so they stay distinct from test
                        ' IDs; column 1 is the serial number, and columns 2 to 4 hold the name,
                        ' rate and MRate.
                        .Rows.Add("G" & Trim(read("ID")), DGW1.Rows.Count + 1, Trim(read("Name")), RT, Trim(read("MRate")))
                    End With
                Else
                    If RT = "" Then RT = Trim(read("Rate"))
                    DGW1.Rows.Add(Trim(read("ID")), DGW1.Rows.Count + 1, Trim(read("Name")), RT, Trim(read("MRate")))
                End If
                ' TBigTests counts added tests whose names are longer than 20 characters.
                If Len(Trim(read("Name"))) > 20 Then TBigTests = TBigTests + 1
                ' Focus moves to the new row's rate cell, so an edit there fires CellEndEdit and
                ' refreshes the totals.
                DGW1.CurrentCell = DGW1.Rows(DGW1.Rows.Count - 1).Cells(3)
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
    Private Sub updateTotal()
        Dim i As Integer, u As Decimal
        For i = 0 To DGW1.Rows.Count - 1
            ' The rate cells hold strings such as "1,500.00", which convert implicitly to Decimal
            ' when added.
            u = u + DGW1.Rows(i).Cells(3).Value()
        Next
        ' Str puts a leading space before a positive number, which Trim removes; for example,
        ' 500.00 + 150.00 shows as "650.00".
        TxtTotal.Text = FormatNumber(CDbl(Trim(Str(u))), 2)
        updateBalance()
    End Sub
    Private Sub updateBalance()
        Dim d, a As Decimal
        ' A discount is applied only if its leading number is positive, and the advance only if
        ' the box is not blank.
        If Val(TxtDiscount.Text) > 0 Then d = Convert.ToDecimal(TxtDiscount.Text)
        ' When the total is zero or empty, GTotal and TxtBalance keep their earlier values.
        If Val(TxtTotal.Text) > 0 Then
            If Trim(txtAdv.Text) <> "" Then a = Convert.ToDecimal(txtAdv.Text)
            ' For example, a total of 650, a discount of 50 and an advance of 500 give a grand
            ' total of 600.00 and a balance of 100.00.
            GTotal.Text = FormatNumber(CDbl(Trim(Str(Convert.ToDecimal(TxtTotal.Text) - d))), 2)
            TxtBalance.Text = FormatNumber(CDbl(Trim(Str(Convert.ToDecimal(TxtTotal.Text) - d - a))), 2)
        End If
    End Sub
End Class
