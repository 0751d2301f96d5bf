' Builds a weekly account summary image and handles editing and deleting daily payment entries on
' FrmPayments. The export reads expenses from `payments` and collections from `billreceipt` one
' day at a time. It fills up to ten date/total label pairs on pnlWeely, renders that panel to an
' image and saves it under Desktop\Accounts. Editing and deleting entries on a day other than
' today need a six-character code derived from today's date, BioLineCode and lblExec, unless
' mdiform.Status is 1. The date pickers keep From on or before To and switch the export button on
' or off against mdiform.DayEndDate.
Imports MySql.Data.MySqlClient
Imports System.IO
Partial Public Class FrmPayments
    Inherits System.Windows.Forms.Form

    Private Sub btnExportWeekly_Click(sender As Object, e As EventArgs) Handles btnExportWeekly.Click
        'Verify From date different to To Date
        If dtpFrom.Value = dtpTo.Value Then
            MsgBox("Please Select From Date And To Date", MsgBoxStyle.Information)
            Exit Sub
        ElseIf Val(txtAdj.Text) <> 0 Then
            If txtRemarks.Text = "" Then
                MsgBox("Please Enter Remark For Adjustment", vbInformation)
                Exit Sub
            End If
        End If

        'INPUT PREPARED NAME
        Dim prepName As String
        prepName = InputBox("Enter the Prepared by Name: ", "PREPARED BY")
        ' InputBox returns an empty string on Cancel as well as on empty input, and both end the
        ' export here.
        If prepName = "" Then
            Exit Sub
        Else
            ' The panel is made visible so it can be rendered to a bitmap further down; it is
            ' hidden again once the file is saved.
            pnlWeely.Visible = True
            lblPrepared.Text = prepName.ToUpper
        End If

        lblweekHead.Text = "IXBERIA LAB " & My.Settings.ThisBranchName
        lblBills.Text = lblFirstBill.Text & "   TO     " & lblLastBill.Text
        lblThisCollection.Text = lblCollection.Text

        ' The adjustment amount, its remark and the week total are shown only when an adjustment
        ' is entered; the balance label is shown either way.
        If Val(txtAdj.Text) <> 0 Then
            lblAdjAmount.Visible = True
            lblAdJRemarks.Visible = True
            Label103.Visible = True
            lblWeekTotal.Visible = True
            lblAdJRemarks.Text = txtRemarks.Text
        Else
            lblAdjAmount.Visible = False
            lblAdJRemarks.Visible = False
            Label103.Visible = False
            lblWeekTotal.Visible = False
        End If

        lblAdjAmount.Text = FormatNumber(Val(txtAdj.Text), 2)

        Dim cou = 1
        Dim cou2 = 1

        ' All ten slots are cleared first because the loop below finds the next free slot by
        ' looking for an empty lblDate text.
        lblDate1.Text = ""
        TotalDate1.Text = ""
        lblDate2.Text = ""
        TotalDate2.Text = ""
        lblDate3.Text = ""
        TotalDate3.Text = ""
        lblDate4.Text = ""
        TotalDate4.Text = ""
        lblDate5.Text = ""
        TotalDate5.Text = ""
        lblDate6.Text = ""
        TotalDate6.Text = ""
        lblDate7.Text = ""
        TotalDate7.Text = ""
        lblDate8.Text = ""
        TotalDate8.Text = ""
        lblDate9.Text = ""
        TotalDate9.Text = ""
        lblDate10.Text = ""
        TotalDate10.Text = ""

        'TOTAL CALCULATING
        lblWeekTotal.Text = ""
        Try
            cn.Open()
            Dim MydateWe As Date = dtpFrom.Value.Date
            Dim MyTotalColWeek As Decimal = 0
            Dim MyTotalExpWeek As Decimal = 0
            ' The loop runs one calendar day at a time from From to To, starting at From's midnight
            ' so that To's day is reached whatever the times. Only the date part of each day is
            ' sent to the queries.
            While MydateWe <= dtpTo.Value
                Dim TotalExpense As Decimal = 0
                ' Rows with Type "0" are counted as expenses; rows of any other type are read but
                ' ignored.
                Query = "SELECT * FROM `" & mdiform.ClientID & "`.`payments` where `Date`=@Date ORDER BY `Type`;"
                Dim cmd6 As New MySqlCommand(Query, cn)
                cmd6.Parameters.AddWithValue("@Date", Format(MydateWe, "yyyy-MM-dd"))
                read = cmd6.ExecuteReader
                If read.HasRows Then
                    While read.Read
                        If read.Item("Type") = "0" Then
                            TotalExpense += read.Item("Amount")   'EXPENCE LIST
                            ' The week's expense grows on every day in the range, even on days
                            ' that get no slot because their collection is zero.
                            MyTotalExpWeek += read.Item("Amount")   'TOTAL EXPENCE LIST
                        End If
                    End While
                End If
                read.Close()
                'FINDNG THE COLLECTION
                Query = "SELECT ifnull(Sum(`Recieved`),0) as `Collection`  FROM `" & mdiform.ClientID & "`.`billreceipt` where date(`Date`) = @Date;"
                Dim TotalColleciton As Decimal = 0
                cmd6 = New MySqlCommand(Query, cn)
                cmd6.Parameters.AddWithValue("@Date", Format(MydateWe, "yyyy-MM-dd"))
                read = cmd6.ExecuteReader
                If read.HasRows Then
                    While read.Read
                        TotalColleciton = read.Item("Collection")
                        MyTotalColWeek += read.Item("Collection")   'TOTAL COLLECTION LIST
                    End While
                End If
                read.Close()

                'SHOWING AREA
                If TotalColleciton <> 0 Then
                    If lblDate1.Text = "" Then
                        lblDate1.Text = Format(MydateWe, "dd-MMM-yyyy")
                        TotalDate1.Text = FormatNumber(TotalColleciton - TotalExpense, 2)
                        MydateWe = MydateWe.AddDays(1)
                    ElseIf lblDate2.Text = "" Then
                        lblDate2.Text = Format(MydateWe, "dd-MMM-yyyy")
                        TotalDate2.Text = FormatNumber(TotalColleciton - TotalExpense, 2)
                        MydateWe = MydateWe.AddDays(1)
                    ElseIf lblDate3.Text = "" Then
                        lblDate3.Text = Format(MydateWe, "dd-MMM-yyyy")
                        TotalDate3.Text = FormatNumber(TotalColleciton - TotalExpense, 2)
                        MydateWe = MydateWe.AddDays(1)
                    ElseIf lblDate4.Text = "" Then
                        lblDate4.Text = Format(MydateWe, "dd-MMM-yyyy")
                        TotalDate4.Text = FormatNumber(TotalColleciton - TotalExpense, 2)
                        MydateWe = MydateWe.AddDays(1)
                    ElseIf lblDate5.Text = "" Then
                        lblDate5.Text = Format(MydateWe, "dd-MMM-yyyy")
                        TotalDate5.Text = FormatNumber(TotalColleciton - TotalExpense, 2)
                        MydateWe = MydateWe.AddDays(1)
                    ElseIf lblDate6.Text = "" Then
                        lblDate6.Text = Format(MydateWe, "dd-MMM-yyyy")
                        TotalDate6.Text = FormatNumber(TotalColleciton - TotalExpense, 2)
                        MydateWe = MydateWe.AddDays(1)
                    ElseIf lblDate7.Text = "" Then
                        lblDate7.Text = Format(MydateWe, "dd-MMM-yyyy")
                        TotalDate7.Text = FormatNumber(TotalColleciton - TotalExpense, 2)
                        MydateWe = MydateWe.AddDays(1)
                    ElseIf lblDate8.Text = "" Then
                        lblDate8.Text = Format(MydateWe, "dd-MMM-yyyy")
                        TotalDate8.Text = FormatNumber(TotalColleciton - TotalExpense, 2)
                        MydateWe = MydateWe.AddDays(1)
                    ElseIf lblDate9.Text = "" Then
                        lblDate9.Text = Format(MydateWe, "dd-MMM-yyyy")
                        TotalDate9.Text = FormatNumber(TotalColleciton - TotalExpense, 2)
                        MydateWe = MydateWe.AddDays(1)
                    ElseIf lblDate10.Text = "" Then
                        lblDate10.Text = Format(MydateWe, "dd-MMM-yyyy")
                        TotalDate10.Text = FormatNumber(TotalColleciton - TotalExpense, 2)
                        ' Once the tenth slot is filled the loop stops, so any later days in the
                        ' range are never queried and do not enter the week totals.
                        Exit While
                    End If
                Else
                    MydateWe = MydateWe.AddDays(1)
                End If
            End While
            ' Example: a week collection of 1200, expenses of 200 and an adjustment of 100 give a
            ' week total of 1000.00 and a balance of 900.00. A negative adjustment such as -50
            ' raises the balance instead.
            lblWeekTotal.Text = FormatNumber(MyTotalColWeek - MyTotalExpWeek, 2)
            lblBalanceAmt.Text = FormatNumber(MyTotalColWeek - MyTotalExpWeek - Val(txtAdj.Text), 2)
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " + myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try

        'CREATE ACCOUNTS FOLDER into DESKTOP IF FOLDER IS NOT AVAILABLE
        If Not System.IO.Directory.Exists(My.Computer.FileSystem.SpecialDirectories.Desktop & "\Accounts\" & Format(dtpFrom.Value, "MMM-yyyy")) Then
            Try
                System.IO.Directory.CreateDirectory(My.Computer.FileSystem.SpecialDirectories.Desktop & "\Accounts\" & Format(dtpFrom.Value, "MMM-yyyy"))
            Catch ex As Exception
                MsgBox("Cannot Create Accounts Folder ...", MsgBoxStyle.Critical)
                Exit Sub
            End Try
        End If

        Dim AccRef As Panel = pnlWeely
        Dim bmp5 As New Bitmap(pnlWeely.Width, pnlWeely.Height)
        ' The panel is drawn into a bitmap of its own size, and the bitmap is then passed with the
        ' panel to DrawLabels before saving.
        AccRef.DrawToBitmap(bmp5, New Rectangle(0, 0, pnlWeely.Width, pnlWeely.Height))
        DrawLabels(AccRef, bmp5)
        ' The file name carries the From date, so a second export for the same From date writes to
        ' the same path.
        Dim savePath As String = My.Computer.FileSystem.SpecialDirectories.Desktop & "\Accounts\" & Format(dtpFrom.Value, "MMM-yyyy") & "\Weekly Accounts_" & Format(dtpFrom.Value, "dd_MMM_yyyy") & ".jpg"
        bmp5.Save(savePath.Replace("\", IO.Path.DirectorySeparatorChar))
        pnlWeely.Visible = False
        MsgBox("File Saved to - " & My.Computer.FileSystem.SpecialDirectories.Desktop & "\Accounts\" & Format(dtpFrom.Value, "MMM-yyyy"), MsgBoxStyle.OkOnly)
    End Sub

    Private Sub pnlAccounts_Paint(sender As Object, e As PaintEventArgs) Handles pnlAccounts.Paint

    End Sub

    Private Sub Label44_Click(sender As Object, e As EventArgs) Handles Label44.Click

    End Sub

    Private Sub txtAdj_KeyDown(sender As Object, e As KeyEventArgs) Handles txtAdj.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtRemarks.Focus()
        End If
    End Sub

    Private Sub txtAdj_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtAdj.KeyPress
        ' Digits, control keys such as Backspace, and '-' are let through, so the adjustment can
        ' be negative. A decimal point is blocked, so only whole amounts can be typed.
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) And Not e.KeyChar = "-" Then
            e.Handled = True
        End If
    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        'CHECK THE AUTHENTICATION FOR EDITING
        Dim pwcode, pwMin As String

        ' lblExec.Text is shown in the prompt and also goes into the expected code, so the code
        ' has to be made for that same number.
        pwcode = InputBox("Please Enter Password To Enable Editing VNO : " & lblExec.Text, "ENTER PASSWORD TO ENABLE EDITING")
        ' The expected code is built from today's date, the last four characters of BioLineCode
        ' and the number in lblExec. It only matches on the day it was made. BioLineCode must have
        ' at least four characters for Substring.
        pwMin = Licensing.GenerateHash("04" & Format(Now(), "yyyyMMdd" & mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) & lblExec.Text)).Replace("/", "B").Replace("+", "P").Replace("=", "E").Replace("0", "O").Replace("I", "1")

        ' The typed code is uppercased and compared with the first six characters of the derived
        ' string. A match makes the item and both expense boxes editable.
        If pwcode.ToUpper = Mid(pwMin, 1, 6) Then
            TxtItem.ReadOnly = False
            TxtLabExp.ReadOnly = False
            TxtOtherExp.ReadOnly = False
        Else
            MsgBox("The Password is Wrong..." & vbCrLf & "Please Contact The Administrator", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub TxtItem_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtItem.KeyDown
        If e.KeyCode = Keys.Enter Then
            TxtLabExp.Focus()
        End If
    End Sub

    Private Sub TxtItem_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtItem.KeyPress

    End Sub

    Private Sub TxtItem_TextChanged(sender As Object, e As EventArgs) Handles TxtItem.TextChanged

    End Sub

    Private Sub txtAdj_LostFocus(sender As Object, e As EventArgs) Handles txtAdj.LostFocus
        ' An emptied box is set back to "0" so that later Val reads and the export's adjustment
        ' check see a definite number.
        If txtAdj.Text = "" Then
            txtAdj.Text = "0"
        End If
    End Sub

    Private Sub txtAdj_TextChanged(sender As Object, e As EventArgs) Handles txtAdj.TextChanged
    End Sub

    Private Sub lblAdjAmount_Click(sender As Object, e As EventArgs) Handles lblAdjAmount.Click

    End Sub

    Private Sub btnToday_Click(sender As Object, e As EventArgs) Handles btnToday.Click
        DtpDate.Value = Now.Date
    End Sub
    Private Sub DataGridView1_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridView1.CellMouseClick
        ' RowIndex >= 0 leaves out right-clicks on the column header. The clicked row becomes the
        ' only selection, so save_Click deletes that row.
        If e.Button = MouseButtons.Right And e.RowIndex >= 0 Then
            DataGridView1.ClearSelection()
            DataGridView1.Rows(e.RowIndex).Selected = True
            Dim GridDisplay As Rectangle = Me.DataGridView1.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False)
            ' The saveRef menu opens 100 pixels to the right of the clicked cell's left edge, at
            ' the cell's top.
            saveRef.Show(Me.DataGridView1, GridDisplay.X + 100, GridDisplay.Y)
        End If
    End Sub
    ''' <summary>
    ''' Deletes the payment row whose ID is given, reports whether any row went, and opens and
    ''' disposes cn itself. Callers refresh the view with ShowBalance afterwards.
    ''' </summary>
    Private Sub DeleteEntry(ByVal ID As String)
        'SQL Query String Assignment 
        Dim Query As String
        ' This local Query shadows the Query used by the export handler. Only the ID is sent as a
        ' parameter, while the schema name comes from mdiform.ClientID.
        Query = "DELETE FROM `" & mdiform.ClientID & "`.`Payments` WHERE `ID`=@ID;"
        Try
            'Execute SQL Command
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@ID", ID)
            Dim RowAffected As Integer = cmd.ExecuteNonQuery()
            ' A result of zero means no row with that ID exists, for example one already deleted
            ' from elsewhere.
            If RowAffected > 0 Then
                MsgBox("Entry Deleted!", MsgBoxStyle.Information)
            Else
                MessageBox.Show("No matching record found for deletion.", "No Record Found", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " + myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            'Dispose SQL Connection
            cn.Dispose()
        End Try
    End Sub
    Private Sub save_Click(sender As Object, e As EventArgs) Handles save.Click
        ' Cell 0 of the selected row is taken as the ID and cell 1 as the name shown in the
        ' prompts.
        If DataGridView1.SelectedRows.Count > 0 Then
            ' The full value is compared with midnight today, so only today with no time part
            ' counts as today. Today's entries can be deleted after a Yes/No confirmation alone.
            If DtpDate.Value <> Now.Date Then
                ' For other days, a Status of 1 only needs confirmation; any other status needs
                ' the same date-based code that btnEdit_Click uses.
                If mdiform.Status = 1 Then
                    If MsgBox("Do you Want to Delete " & DataGridView1.SelectedRows(0).Cells(1).Value & " ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        DeleteEntry(DataGridView1.SelectedRows(0).Cells(0).Value) 'SQL DELETE COMMAND
                        ShowBalance()
                        TxtItem.Focus()
                    End If
                Else
                    'CHECK THE AUTHENTICATION FOR DELETE
                    Dim pwcode As String
                    pwcode = InputBox("Please Enter Password To Delete : " & DataGridView1.SelectedRows(0).Cells(1).Value, "ENTER PASSWORD TO DELETE")
                    ' The code is built the same way as in btnEdit_Click, from lblExec rather than
                    ' from the selected row, so one day's code allows every delete and edit for
                    ' that lblExec value.
                    Dim pwMin As String = Licensing.GenerateHash("04" & Format(Now(), "yyyyMMdd" & mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) & lblExec.Text)).Replace("/", "B").Replace("+", "P").Replace("=", "E").Replace("0", "O").Replace("I", "1")

                    If pwcode.ToUpper <> Mid(pwMin, 1, 6) Then
                        MsgBox("The Password is Wrong..." & vbCrLf & "Please Contact The Administrator", MsgBoxStyle.Information)
                        Exit Sub
                    Else
                        DeleteEntry(DataGridView1.SelectedRows(0).Cells(0).Value) 'SQL DELETE COMMAND
                        ShowBalance()
                        TxtItem.Focus()
                    End If
                End If

            Else

                If MsgBox("Do you Want to Delete " & DataGridView1.SelectedRows(0).Cells(1).Value & " ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    DeleteEntry(DataGridView1.SelectedRows(0).Cells(0).Value) 'SQL DELETE COMMAND
                    ShowBalance()
                    TxtItem.Focus()
                End If
            End If
        End If
    End Sub
    Private Sub dtpTo_ValueChanged(sender As Object, e As EventArgs) Handles dtpTo.ValueChanged
        ' Setting dtpTo here raises ValueChanged again, which reruns both checks against today's
        ' date.
        If dtpTo.Value.Date < dtpFrom.Value.Date Then
            MsgBox("To Date Should be Newer than From Date !!!", MsgBoxStyle.Information)
            dtpTo.Value = Now.Date
        End If
        ' Example: DayEndDate is the 10th and To is moved to the 12th. With a Status other than 1
        ' the export is disabled; with Status 1, or with To on or before the 10th, it stays
        ' enabled.
        If CDate(mdiform.DayEndDate) < dtpTo.Value.Date Then
            If mdiform.Status <> 1 Then
                btnExportWeekly.Enabled = False
            Else
                btnExportWeekly.Enabled = True
            End If
        Else
            btnExportWeekly.Enabled = True
        End If

    End Sub
    Private Sub BtnPre_Click(sender As Object, e As EventArgs) Handles BtnPre.Click
        ' AddDays keeps the picker's time part, so stepping back and forth after btnToday still
        ' lands on midnight values.
        DtpDate.Value = DtpDate.Value.AddDays(-1)
    End Sub
    Private Sub BtnNext_Click(sender As Object, e As EventArgs) Handles BtnNext.Click
        DtpDate.Value = DtpDate.Value.AddDays(1)
    End Sub

    Private Sub dtpFrom_ValueChanged(sender As Object, e As EventArgs) Handles dtpFrom.ValueChanged
        ' From is set back to today when it passes To. If To is earlier than today, the reset
        ' value is still later than To. This handler does not re-check DayEndDate or the export
        ' button.
        If dtpFrom.Value.Date > dtpTo.Value.Date Then
            MsgBox("From Date Should be Older than To Date !!!", MsgBoxStyle.Information)
            dtpFrom.Value = Now.Date
        End If
    End Sub
End Class
