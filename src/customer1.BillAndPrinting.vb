Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing

Partial Public Class customer1
    Inherits System.Windows.Forms.Form

#Region "Saving the bill"
    ''' <summary>
    ''' Saves the new bill: its number (the next one, or lblBillNo on an empty table), the bill
    ''' row, one tests row per grid row, the receipt and the coupons; then queues its orders.
    ''' </summary>
    Private Sub SaveBILL(ByVal Mode As String)
        Dim NextBill As String = ""
        Try
            cn.Open()
            ' An empty Bill table gives a null max, so ifnull falls back to lblBillNo. For
            ' example, max 1040 gives 1041, and an empty table with lblBillNo "500" gives 500.
            Dim cmd As New MySqlCommand("SELECT ifnull(max(`BillNo`)+1, @First) FROM `" & mdiform.ClientID & "`.`Bill`", cn)
            cmd.Parameters.AddWithValue("@First", Val(lblBillNo.Text))
            NextBill = cmd.ExecuteScalar().ToString
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
            ' A failure here returns before any row is written.
            Exit Sub
        Finally
            cn.Dispose()
        End Try
        ' ActBillNumber is the number the printing and UpdateWebStatus use.
        ActBillNumber = NextBill
        NewBillNo = NextBill
        TxtBill.Text = NextBill
        ' Commas are stripped first because Val stops at the first one. For example, "1,250.00"
        ' gives 1250, not 1.
        Dim Total As Decimal = Val(TxtTotal.Text.Replace(",", ""))
        Dim Discount As Decimal = Val(TxtDiscount.Text.Replace(",", ""))
        ' The status comes from BillStore.PaidStatus, told whether the balance is zero or less,
        ' and is kept in mdiform.BillStatus as well as written to the bill.
        mdiform.BillStatus = BillStore.PaidStatus("0", Val(TxtBalance.Text.Replace(",", "")) <= 0)
        Query = "INSERT INTO `" & mdiform.ClientID & "`.`Bill` (`BillNo`,`CID`,`Date`,`Doctor`,`Discount`,`Amount`,`Status`,`Notes`,`Agent`,`RepDate`) VALUES (@BillNo,@CID,@Date,@Doctor,@Discount,@Amount,@Status,@Notes,@Agent,@RepDate)"
        Query1 = "INSERT INTO `" & mdiform.ClientID & "`.`billreceipt` (`BillNo`,`CID`,`Date`,`Amount`,`Discount`,`Recieved`,`Balance`) VALUES (@BillNo,@CID,@Date,@Amount,@Discount,@Recieved,@Balance)"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            With cmd.Parameters
                .AddWithValue("@BillNo", NextBill)
                .AddWithValue("@CID", CusID.Text)
                .AddWithValue("@Date", Now)
                .AddWithValue("@Doctor", Trim(cbodr.Text))
                .AddWithValue("@Discount", Discount)
                .AddWithValue("@Amount", Total)
                .AddWithValue("@Status", mdiform.BillStatus)
                .AddWithValue("@Notes", DiscountReason)
                ' Agent holds the collector and txtRSBY joined by "|".
                .AddWithValue("@Agent", cboCollected.Text & "|" & txtRSBY.Text)
                .AddWithValue("@RepDate", Now)
            End With
            cmd.ExecuteNonQuery()
            ' The receipt row reuses the open connection and records the amount, discount, advance
            ' received and balance at billing time.
            cmd = New MySqlCommand(Query1, cn)
            With cmd.Parameters
                .AddWithValue("@BillNo", NextBill)
                .AddWithValue("@CID", CusID.Text)
                .AddWithValue("@Date", Now)
                .AddWithValue("@Amount", Total)
                .AddWithValue("@Discount", Discount)
                .AddWithValue("@Recieved", Val(txtAdv.Text.Replace(",", "")))
                .AddWithValue("@Balance", Val(TxtBalance.Text.Replace(",", "")))
            End With
            cmd.ExecuteNonQuery()
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
            ' A failure here returns before the tests, coupon or order are saved.
            Exit Sub
        Finally
            cn.Dispose()
        End Try
        ' The three lists are rebuilt from the grid for this bill.
        IxberiaTests = "" : Glucoses = "" : AwsTests = ""
        For Each Row As DataGridViewRow In DGW1.Rows
            Dim Id As String = Trim(Row.Cells(0).Value)
            ' The "" & prefix turns an empty price cell into "", which Val reads as 0.
            BillStore.SaveTest(NextBill, Id, Row.Cells(2).Value, Val(("" & Row.Cells(3).Value).Replace(",", "")), TOrder, cn)
            Dim Entry As String = Id & "^" & Trim(Row.Cells(3).Value)
            ' Ids listed in GlucoseTests go to Glucoses, the rest to IxberiaTests, each as
            ' "id^price" joined by "|"; AwsTests gets every id joined by ",". For example, T5
            ' (listed) and T9 give Glucoses "T5^80.00", IxberiaTests "T9^250.00" and AwsTests
            ' "T5,T9".
            If GlucoseTests.Split(","c).Contains(Id) Then
                Glucoses &= If(Glucoses = "", "", "|") & Entry
            Else
                IxberiaTests &= If(IxberiaTests = "", "", "|") & Entry
            End If
            AwsTests &= If(AwsTests = "", "", ",") & Id
        Next
        SaveCoupon(thisCoupon)
        ' AwsString is set to the patient name just before CreateAwsOrder runs.
        AwsString = CusName.Text
        CreateAwsOrder()
    End Sub

    ''' <summary>The name of a "T" test or "G" group code.</summary>
    Private Function GetTestName(ByVal Code As String) As String
        ' Group codes are passed whole and test codes lose their first character. For example,
        ' "G3" stays "G3" and "T12" becomes "12".
        Return Trim(BillStore.TestNameOf(If(Mid(Code, 1, 1) = "G", Code, Mid(Code, 2)), cn1))
    End Function

    ''' <summary>Queues the bill's status for the lab's server, as tech does.</summary>
    Private Sub UpdateWebStatus(ByVal ResultStatus As String)
        ' The fields are separated by "¦": the last four characters of BioLineCode, the bill
        ' number, the status, an empty field and the current time twice. BioLineCode must be at
        ' least four characters long, or Substring fails.
        Dim Data As String = My.Settings.OnlineServer & "/s_stt?Api_key=YOUR_API_KEY&" & "data=" & mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) & "¦" & ActBillNumber & "¦" & ResultStatus & "¦¦" & Format(Now, "yyyy-MM-dd HH:mm:ss") & "¦" & Format(Now, "yyyy-MM-dd HH:mm:ss")
        ' Nothing is sent here; the request text is stored as a row in Commands with its bill
        ' number.
        Query = "INSERT INTO  `" & mdiform.ClientID & "`.`Commands`(`Date`,`Command`,`BillNo`)VALUES(@Date,@Command,@BillNo)"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@Date", Format(Now, "yyyy/MM/dd HH:mm:ss"))
            cmd.Parameters.AddWithValue("@Command", Data)
            cmd.Parameters.AddWithValue("@BillNo", ActBillNumber)
            cmd.ExecuteNonQuery()
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
#End Region

#Region "Printing"
    ''' <summary>The A5 bill when PrnLaser is ticked, else the roll bill with its bar code.</summary>
    Private Sub PrintBill()
        ' StartTest is the first grid row the page handler draws. It is reset before and after, so
        ' each print starts at row 1 even after a failed one.
        StartTest = 0
        Try
            If PrnLaser.Checked Then
                PrintDocument1.PrinterSettings.PrinterName = My.Settings.BillPrinter
                ' The A5 size is chosen by name from the printer's list. Without one the default
                ' paper stays, and with several the last one wins.
                For Each Paper As PaperSize In PrintDocument1.PrinterSettings.PaperSizes
                    If Paper.PaperName = "A5" Then PrintDocument1.DefaultPageSettings.PaperSize = Paper
                Next
                PrintDocument1.Print()
            Else
                PrintDocument2.PrinterSettings.PrinterName = My.Settings.BillPrinter
                Bcc1.Rotate = 0
                Bcc1.ShowText = False
                ' The bill number's bar code, without text, is saved to SampleID.jpg under the
                ' user's app data before the roll bill prints.
                Bcc1.Data = ActBillNumber
                Bcc1.SaveToFile(Application.UserAppDataPath & "\SampleID.jpg")
                PrintDocument2.Print()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
        StartTest = 0
    End Sub

    ''' <summary>The test request: every billed test, groups with their tests, as "name^G|name^T".</summary>
    Private Sub PrintTestRequest()
        TestsToRequest = ""
        For Each Row As DataGridViewRow In DGW1.Rows
            Dim Id As String = Row.Cells(0).Value.ToString
            ' A group row is followed by its members, and plain members get a "T" prefix so
            ' GetTestName strips it back. For example, group "Lipid" with members 7 and G2 gives
            ' "Lipid^G|name of 7^T|name of G2^G".
            If Id.StartsWith("G") Then
                TestsToRequest &= If(TestsToRequest = "", "", "|") & Row.Cells(2).Value & "^G"
                For Each Member In BillStore.GroupMembers(Id.Substring(1), cn)
                    TestsToRequest &= "|" & GetTestName(If(Member.StartsWith("G"), Member, "T" & Member)) & If(Member.StartsWith("G"), "^G", "^T")
                Next
            Else
                TestsToRequest &= If(TestsToRequest = "", "", "|") & Row.Cells(2).Value & "^T"
            End If
        Next
        ' A grid with no rows prints no request.
        If TestsToRequest = "" Then Exit Sub
        ' Both request layouts print to the bill printer; only the document differs.
        Dim Document As PrintDocument = If(PrnLaser.Checked, PrintDocument3, PrintDocument4)
        Try
            Document.PrinterSettings.PrinterName = My.Settings.BillPrinter
            Document.Print()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>Prints the labels held in BarcodeTextToPrint, one page each.</summary>
    Private Sub PrintThisBarcodeNew(ByVal Count As Integer)
        ThisBarcodeIndex = 0
        ' Count is only checked to be at least 1 before printing.
        If Count < 1 Then Exit Sub
        Try
            PrintBar.PrinterSettings.PrinterName = My.Settings.BarcodePrinter
            PrintBar.DefaultPageSettings.Landscape = False
            ' Paper sizes are in hundredths of an inch, so the label is 2 by 1 inches.
            PrintBar.DefaultPageSettings.PaperSize = New PaperSize("custom", 200, 100)
            PrintBar.Print()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
        ThisBarcodeIndex = 0
    End Sub

    ''' <summary>A quotation of the listed tests on the A5 bill, with no bill number; nothing is saved.</summary>
    Private Sub BtnQuote_Click(sender As Object, e As EventArgs) Handles BtnQuote.Click
        If DGW1.RowCount = 0 Then
            MsgBox("No Tests Selected")
            TxtTests.Focus()
            Exit Sub
        End If
        ' An empty ActBillNumber makes the A5 page print "Quotation" in place of the bill number
        ' and skip the PID, advance and balance.
        ActBillNumber = ""
        StartTest = 0
        Try
            PrintDocument1.PrinterSettings.PrinterName = My.Settings.BillPrinter
            PrintDocument1.Print()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
        StartTest = 0
    End Sub

    ''' <summary>The A5 bill, or the quotation when there is no bill number.</summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim g As Graphics = e.Graphics
        ' Centre places text so its middle is at x = 300, and Right ends it at x = 500. For
        ' example, text 60 wide starts at 440.
        Dim Centre = Function(Text As String, Font As Font) Convert.ToSingle(300 - g.MeasureString(Text, Font).Width / 2)
        Dim Right = Function(Text As String) Convert.ToSingle(500 - g.MeasureString(Text, pFont).Width)
        Dim Top As Integer = 20
        g.DrawString(mdiform.LabName, NFont, Brushes.Black, Centre(mdiform.LabName, NFont), Top)
        g.DrawString(mdiform.LabAddress.Replace("|", ", "), pFont, Brushes.Black, Centre(mdiform.LabAddress.Replace("|", ", "), pFont), Top + 25)
        g.DrawString(mdiform.LabTel, pFont, Brushes.Black, Centre(mdiform.LabTel, pFont), Top + 45)
        ' The frame is 170 points shorter than the page.
        g.DrawRectangle(Pens.Black, 40, Top + 70, 480, e.PageBounds.Height - 170)
        g.DrawString("BILL NO", pFont, Brushes.Black, 40, Top + 80)
        g.DrawString(": " & If(ActBillNumber <> "", mdiform.LabCode & ActBillNumber, "Quotation"), bFont, Brushes.Black, 100, Top + 80)
        g.DrawString(Format(Now, "dd-MMM-yyyy hh:mm tt"), pFont, Brushes.Black, 350, Top + 80)
        g.DrawString("Name", pFont, Brushes.Black, 40, Top + 100)
        g.DrawString(": " & CusTitle.Text & CusName.Text, bFont, Brushes.Black, 100, Top + 100)
        g.DrawString("Age/Sex : " & CusAge.Text & "/" & cboSex.Text, pFont, Brushes.Black, 350, Top + 100)
        g.DrawString("Ref.Dr.", pFont, Brushes.Black, 40, Top + 120)
        g.DrawString(": " & cbodr.Text, pFont, Brushes.Black, 100, Top + 120)
        If ActBillNumber <> "" Then g.DrawString("PID NO : " & mdiform.LabCode & CusID.Text, pFont, Brushes.Black, 350, Top + 120)
        g.DrawLine(Pens.Black, 40, Top + 140, 520, Top + 140)
        g.DrawString("SN", bFont, Brushes.Black, 55, Top + 145)
        g.DrawString("TEST NAME", bFont, Brushes.Black, 120, Top + 145)
        g.DrawString("AMOUNT", bFont, Brushes.Black, 440, Top + 145)
        ' The column dividers stop at y = 677, where the totals line is drawn.
        g.DrawLine(Pens.Black, 100, Top + 140, 100, 677)
        g.DrawLine(Pens.Black, 420, Top + 140, 420, 677)
        g.DrawLine(Pens.Black, 40, Top + 170, 520, Top + 170)
        ' Rows start at y = 198 and move down 18 each.
        Dim Y As Integer = Top + 160
        Dim Counter As Integer = 0
        For z As Integer = StartTest To DGW1.RowCount - 1
            Counter += 1
            Y += 18
            g.DrawString(z + 1, pFont, Brushes.Black, 55, Y)
            g.DrawString(DGW1.Rows(z).Cells(2).Value, pFont, Brushes.Black, 120, Y)
            g.DrawString(DGW1.Rows(z).Cells(3).Value, pFont, Brushes.Black, Right(DGW1.Rows(z).Cells(3).Value), Y)
            ' After the 26th row on a page, if rows remain, the next index is kept in StartTest
            ' and another page is requested. For example, 30 rows print rows 1 to 26, then 27 to
            ' 30 with the totals. Exactly 26 rows fit on one page.
            If Counter > 25 And z < DGW1.RowCount - 1 Then
                StartTest = z + 1
                e.HasMorePages = True
                Exit Sub
            End If
        Next
        g.DrawLine(Pens.Black, 40, 677, 520, 677)
        g.DrawString("Total", bFont, Brushes.Black, 320, 680)
        g.DrawString(TxtTotal.Text, bFont, Brushes.Black, Right(TxtTotal.Text), 680)
        g.DrawString("Discount", bFont, Brushes.Black, 320, 700)
        g.DrawString(TxtDiscount.Text, bFont, Brushes.Black, Right(TxtDiscount.Text), 700)
        g.DrawString("G.Total", bFont, Brushes.Black, 320, 720)
        g.DrawString(GTotal.Text, bFont, Brushes.Black, Right(GTotal.Text), 720)
        ' Advance and balance are printed only on a real bill, right-aligned at x = 280.
        If ActBillNumber <> "" Then
            g.DrawString("Advance", bFont, Brushes.Black, 100, 700)
            g.DrawString(txtAdv.Text, bFont, Brushes.Black, Convert.ToSingle(280 - g.MeasureString(txtAdv.Text, pFont).Width), 700)
            g.DrawString("Balance", bFont, Brushes.Black, 100, 720)
            g.DrawString(TxtBalance.Text, bFont, Brushes.Black, Convert.ToSingle(280 - g.MeasureString(TxtBalance.Text, pFont).Width), 720)
        End If
        g.DrawString(mdiform.LabTime, bFont, Brushes.Black, Centre(mdiform.LabTime, bFont), 750)
        ' The reset lets the next print start at the first row.
        StartTest = 0
    End Sub
#End Region

#Region "Inputs"
    Private Sub txtAdv_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAdv.KeyDown
        If e.KeyCode = Keys.Enter Then btnSaveBill.Focus()
    End Sub

    Private Sub txtAdv_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAdv.KeyPress
        ' A second dot is refused unless the selected text being replaced holds the existing one;
        ' only digits, control keys and the dot are accepted.
        If e.KeyChar = "."c And Not txtAdv.SelectedText.Contains(".") And txtAdv.Text.Contains(".") Then e.Handled = True
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) And e.KeyChar <> "."c Then e.Handled = True
    End Sub

    Private Sub txtAdv_Leave(sender As Object, e As EventArgs) Handles txtAdv.Leave
        ' A blank box becomes "0.00", and a number gets two decimals. For example, 1500 becomes
        ' 1,500.00 where commas group digits.
        If Trim(txtAdv.Text) = "" Then txtAdv.Text = "0.00"
        If IsNumeric(txtAdv.Text) Then txtAdv.Text = FormatNumber(txtAdv.Text, 2)
    End Sub

    Private Sub txtAdv_TextChanged(sender As Object, e As EventArgs) Handles txtAdv.TextChanged
        ' Partial input such as "." is not numeric, so the balance is recalculated only for
        ' complete numbers.
        If IsNumeric(txtAdv.Text) Then updateBalance()
    End Sub

    ''' <summary>Enter finds the patient by IP/OP number.</summary>
    Private Sub txtIP_KeyDown(sender As Object, e As KeyEventArgs) Handles txtIP.KeyDown
        If e.KeyCode = Keys.Enter And Trim(txtIP.Text) <> "" Then
            loadData("iPoP", Trim(txtIP.Text))
            ' History is loaded only when the lookup found an existing patient with an id.
            If OldUser And CusID.Text <> "" Then
                DataGridView1.Visible = False
                LoadHistory()
                cbodr.Focus()
            End If
        End If
    End Sub

    ''' <summary>Enter loads the customer with that number, if there is one.</summary>
    Private Sub CusID_KeyDown(sender As Object, e As KeyEventArgs) Handles CusID.KeyDown
        If e.KeyCode = Keys.Enter And Trim(CusID.Text) <> "" Then
            ' The id is checked first. The "&Edit Customer" caption then also stops phone
            ' suggestions in CusMob_TextChanged.
            If IdExist(Trim(CusID.Text)) Then
                loadData("CiD", Trim(CusID.Text))
                LoadHistory()
                BtnSave.Text = "&Edit Customer"
                cbodr.Focus()
            Else
                MsgBox("Patient ID Incorrect")
            End If
        End If
    End Sub

    ''' <summary>While a new patient's phone is typed, patients with that number are offered.</summary>
    Private Sub CusMob_TextChanged(sender As Object, e As EventArgs) Handles CusMob.TextChanged
        ' Suggestions appear only while the phone box has focus for a new patient, starting at the
        ' fourth character.
        If Not CusMob.Focused Or OldUser Or BtnSave.Text = "&Edit Customer" Then Exit Sub
        If Len(CusMob.Text) > 3 Then
            KeySender = CusMob
            searchname(CusMob)
        Else
            DataGridView1.Visible = False
        End If
    End Sub

    Private Sub DgwTests_KeyUp(sender As Object, e As KeyEventArgs) Handles DgwTests.KeyUp
        ' Up on the first test row returns focus to the search box and sets CameFromUP.
        If e.KeyCode = Keys.Up And DgwTests.CurrentRow IsNot Nothing AndAlso DgwTests.CurrentRow.Index = 0 Then
            CameFromUP = True
            TxtTests.Focus()
        End If
    End Sub

    Private Sub DgwTests_LostFocus(sender As Object, e As EventArgs) Handles DgwTests.LostFocus
        ' The list stays visible while focus moves to the search box.
        If Not TxtTests.Focused Then DgwTests.Visible = False
    End Sub
#End Region
End Class
