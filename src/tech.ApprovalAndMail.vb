' Form handlers for one bill's report. They show earlier results for the selected test, approve
' the results in two parts through bill status codes, page the print preview, print, export or
' email the PDF report, and upload it. The handlers share form-level state: mdiform.BillStatus,
' QRFound, ShowHead, ReptoDr, allSigns, EmailID and the print counters. Each handler sets these
' flags before calling PdfReport, PDFSendMail or PrintDocument1.Print. Uploading sets status 10.
' When QRFound is True, the print, export and email handlers check for a status below 10 first.
' Every query targets the schema named by mdiform.ClientID and is keyed on the bill number in
' TxtSid.
Imports MySql.Data.MySqlClient
Partial Public Class tech
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills LstHistory in two passes over the shared cn and read. The first pass collects up to
    ''' six "BillNo - Date" strings for the customer's other bills. The second pass queries Tests
    ''' once per bill for the test named in column 1 of the current DGW1 row.
    ''' </summary>
    Private Sub ShowHistory()
        ' The current bill is excluded and the newest come first, so the limit of 6 keeps the
        ' latest six earlier bills.
        Query = "SELECT BillNo, date(`Date`) as Date FROM `" & mdiform.ClientID & "`.`bill` WHERE BillNo <> @BillNo and cID=@cID order by `BillNo` desc limit 6;"
        Try
            cn.Open()
            Dim dayview As ArrayList = New ArrayList
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@BillNo", TxtSid.Text)
            cmd.Parameters.AddWithValue("@cID", CustomerId)
            read = cmd.ExecuteReader
            If read.HasRows Then
                Do While read.Read
                    dayview.Add(read("BillNo") & " - " & read("Date"))
                Loop
            Else
                ' Leaving here still runs Finally, so cn is disposed, but LstHistory keeps
                ' whatever items and visibility it had, because it is only cleared further down.
                Exit Sub
            End If
            read.Close()
            Dim user As String = DGW1.CurrentRow.Cells(1).Value
            ' Despite its name, nodata becomes True once at least one history value has been
            ' added, and it decides whether the list is shown.
            Dim nodata As Boolean = False
            LstHistory.Items.Clear()
            For Each temp As Object In dayview
                Query = "SELECT `Value`,`TestID` FROM `" & mdiform.ClientID & "`.`Tests` WHERE BillNo =@BillNo and TestName=@TestName;"
                cmd = New MySqlCommand(Query, cn)
                ' InStr returns the position of the first space, and Mid keeps everything up to
                ' and including it. For "1024 - ..." the space is at 5, so the parameter is "1024
                ' ", with the space.
                cmd.Parameters.AddWithValue("@BillNo", Mid(temp, 1, InStr(temp, " ")))
                cmd.Parameters.AddWithValue("@TestName", DGW1.CurrentRow.Cells(1).Value)
                read = cmd.ExecuteReader
                If read.HasRows Then
                    Do While read.Read
                        ' Rows whose TestID starts with "G" are skipped, so they never count
                        ' toward showing the list.
                        If Mid(read("TestID"), 1, 1) <> "G" Then
                            LstHistory.Items.Add(temp & " - Value = " & read("Value"))
                            nodata = True
                        End If
                    Loop
                End If
                read.Close()
            Next
            If nodata = True Then
                ' The height is set before Show_HistoryBox positions the box against the current
                ' row index and column 1.
                LstHistory.Height = 162
                Show_HistoryBox(DGW1.CurrentRow.Index, 1)
                LstHistory.Visible = True
            Else
                LstHistory.Visible = False
            End If
            cn.Close()
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    Private Sub Button1_Click_2(sender As Object, e As EventArgs) Handles Button1.Click
        ' A Features value of "1" blocks SMS entirely, before any status check.
        If mdiform.Features = "1" Then
            MsgBox("   This Advanced Feature Not Availiable." & vbCrLf & "   Please Upgrade The Software To Get This Feature" & vbCrLf & vbCrLf & "   Contact : 0000 00 00 00, 0000 000 000", MsgBoxStyle.Exclamation, "FEATURE NOT ACTIVATED")
            Exit Sub
        End If
        ' A single result can be sent by SMS only while the bill status is "6".
        If mdiform.BillStatus = "6" Then
            SMSStatus.SMSBillNo = TxtSid.Text
            mdiform.SMSType = "SINGLE"
            If DGW1.CurrentRow.Cells(2).Value <> "" Then
                ' The message joins column 1 (with each "&" turned into a space), columns 2 and 4,
                ' and column 5 in brackets. An empty column 2 is treated as no test selected.
                mdiform.SMSResult = (DGW1.CurrentRow.Cells(1).Value.ToString.Replace("&", " ") + " value is : " + vbCrLf + DGW1.CurrentRow.Cells(2).Value + " " + DGW1.CurrentRow.Cells(4).Value + vbCrLf + " (Normal Range - " + DGW1.CurrentRow.Cells(5).Value + ")")
                SMSStatus.Show()
            Else
                MsgBox("Please Select The Test Name To Send")
            End If

        Else
            MsgBox("The Results Are Not Approved To Send. Please Approve", MsgBoxStyle.Information)
        End If
    End Sub
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' StartPage is zero-based, while PrintPage and the label are one-based. From StartPage 2
        ' this moves to 1, sets PrintPage to 2 and shows "Page 2 of N".
        If PrintPreviewControl1.StartPage > 0 Then
            PrintPreviewControl1.StartPage = PrintPreviewControl1.StartPage - 1
            PrintPage = PrintPreviewControl1.StartPage + 1
            lblPages.Text = "Page " & PrintPreviewControl1.StartPage + 1 & " of " & TotalPages & " Pages"
        End If
    End Sub
    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        ' Moves forward one page and keeps PrintPage and the label one ahead of the zero-based
        ' StartPage, as Button4 does.
        PrintPreviewControl1.StartPage = PrintPreviewControl1.StartPage + 1
        PrintPage = PrintPreviewControl1.StartPage + 1
        lblPages.Text = "Page " & PrintPreviewControl1.StartPage + 1 & " of " & TotalPages & " Pages"
    End Sub
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        ' A bill below status 10 only gets a warning, and export goes ahead only when
        ' mdiform.Status is 1.
        If QRFound = True Then
            If mdiform.BillStatus < 10 Then
                MsgBox("Please Upload The Report Before Sending To Customer!!!", vbInformation)
                If mdiform.Status <> 1 Then
                    Exit Sub
                End If
            End If
        End If
        ' ShowHead and allSigns are set here because PdfReport is called right after. This is the
        ' only call site in this code that passes True as the first argument.
        allSigns = False
        If MsgBox("Do You Want to Export With Letter Head ? ", MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Export With Letter Head") = MsgBoxResult.No Then
            ShowHead = False
        Else
            ShowHead = True
        End If
        PdfReport(True, False)
    End Sub
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Panel1.Visible = False
    End Sub
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' The same upload gate as export: a status below 10 stops printing unless mdiform.Status
        ' is 1.
        If QRFound = True Then
            If mdiform.BillStatus < 10 Then
                MsgBox("You Cannot Print Report Without Uploading...." & vbCrLf & vbCrLf & "Please Upload The Report and Try Again!!!", vbInformation)
                If mdiform.Status <> 1 Then
                    Exit Sub
                End If
            End If
        End If
        ' Status and tree are refreshed before the print state is reset.
        LoadStatus()
        mdiform.PopulateTree()
        ' Unlike Button2, this resets StartTest, PrintPage, both CBC flags and PageSE, so the
        ' whole report prints from the first test and page 1.
        PrintSingle = False
        StartTest = 0
        PrintPage = 1
        PrintSingle = False
        CBCPrinted = False
        HasCBC = False
        PageSE.Clear()
        ' The preview leaves its own controller on the document; the print goes to the printer.
        PrintDocument1.PrintController = New System.Drawing.Printing.StandardPrintController
        ' When chkPrinter is checked, the user picks the printer. Otherwise the saved
        ' ReportPrinter is used, and if that is empty the document keeps its current printer.
        If chkPrinter.Checked = True Then
            PrintDialog1.Document = PrintDocument1

            If PrintDialog1.ShowDialog = DialogResult.OK Then
                PrintDocument1.Print()
            End If
        Else
            If My.Settings.ReportPrinter <> "" Then
                PrintDocument1.PrinterSettings.PrinterName = My.Settings.ReportPrinter
            End If
            PrintDocument1.Print()
        End If
    End Sub
    Private Sub BtnApprove_Click_1(sender As Object, e As EventArgs) Handles BtnApprove.Click
        ' A report date earlier than the billed date is refused before any status change.
        If RepDate.Value < BilledDate.Value Then
            MsgBox("Report Date Must Be Greater Than Sample Date And Time" & vbCrLf & "Please Correct The Date And Continue", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Dim chk As String
        ' The result check runs only when AbnormalAlert is "yes" in any letter case. A False
        ' tResponse afterwards cancels the approval.
        If mdiform.AbnormalAlert.ToLower = "yes" Then
            chk = VerifyResult(True, True)
            If tResponse = False Then
                Exit Sub
            End If
        Else
            chk = True
        End If
        ' chkNormal and the other option each approve one part of the bill. From 0 or 2, one
        ' approval gives 3 or 4 (6 or 7 in the later branch), or 8 straight away when the Cat flag
        ' is False. Approving the other part after 4 or 3 gives 8, and after 7 or 6 gives 9.
        ' Statuses 3, 4 and 8 are left unchanged when approved again from the same side, and 9
        ' and 10 from either side.
        If chkNormal.Checked = True Then
            ' Each UpdateBill is paired with UpdateWebStatus carrying the same code, so the local
            ' bill and the web status move together.
            If mdiform.BillStatus = "0" Or mdiform.BillStatus = "2" Then
                If Cat2 = False Then
                    UpdateBill(TxtSid.Text, "8")
                    UpdateWebStatus(8)
                Else
                    UpdateBill(TxtSid.Text, "3")
                    UpdateWebStatus(3)
                End If
            ElseIf mdiform.BillStatus = "4" Then
                UpdateBill(TxtSid.Text, "8")
                UpdateWebStatus(8)
            ElseIf mdiform.BillStatus <> "3" And mdiform.BillStatus <> "4" And mdiform.BillStatus <> "8" And mdiform.BillStatus <> "9" And mdiform.BillStatus <> "10" Then
                If mdiform.BillStatus = "7" Then
                    UpdateBill(TxtSid.Text, "9")
                    UpdateWebStatus(9)
                Else
                    If Cat2 = False Then
                        UpdateBill(TxtSid.Text, "9")
                        UpdateWebStatus(9)
                    Else
                        UpdateBill(TxtSid.Text, "6")
                        UpdateWebStatus(6)
                    End If
                End If

            End If

        Else
            If mdiform.BillStatus = "0" Or mdiform.BillStatus = "2" Then
                If Cat0 = False Then
                    UpdateBill(TxtSid.Text, "8")
                    UpdateWebStatus(8)
                Else
                    UpdateBill(TxtSid.Text, "4")
                    UpdateWebStatus(4)
                End If
            ElseIf mdiform.BillStatus = "3" Then
                UpdateBill(TxtSid.Text, "8")
                UpdateWebStatus(8)
            ElseIf mdiform.BillStatus <> "3" And mdiform.BillStatus <> "4" And mdiform.BillStatus <> "8" And mdiform.BillStatus <> "9" And mdiform.BillStatus <> "10" Then
                If mdiform.BillStatus = "6" Then
                    UpdateBill(TxtSid.Text, "9")
                    UpdateWebStatus(9)
                Else
                    If Cat0 = False Then
                        UpdateBill(TxtSid.Text, "9")
                        UpdateWebStatus(9)
                    Else
                        UpdateBill(TxtSid.Text, "7")
                        UpdateWebStatus(7)
                    End If
                End If
            End If
        End If
        ' After the status write, the form reloads its status and triggers btnPrint, then
        ' refreshes the tree.
        LoadStatus()
        btnPrint.PerformClick()
        mdiform.PopulateTree()
    End Sub
    Function IsValidEmailFormat(ByVal EmailID As String) As Boolean
        Dim ok As String
        ok = ""
        ' The part before @ allows letters, digits, underscore, hyphen and dot. The domain is
        ' either a bracketed three-number prefix or dot-ended labels, and it ends in two or more
        ' letters or one to three digits.
        Dim RegexObj As New System.Text.RegularExpressions.Regex("([a-zA-Z0-9_\-\.]+)@((\[[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([a-zA-Z0-9\-]+\.)+))([a-zA-Z]{2,}|[0-9]{1,3})", System.Text.RegularExpressions.RegexOptions.IgnoreCase _
            Or System.Text.RegularExpressions.RegexOptions.Compiled Or System.Text.RegularExpressions.RegexOptions.IgnorePatternWhitespace Or System.Text.RegularExpressions.RegexOptions.CultureInvariant)

        If RegexObj.IsMatch(EmailID) Then
            If EmailID.Equals(RegexObj.Match(EmailID).ToString()) Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function
    Private Sub BtnEmail_Click(sender As Object, e As EventArgs) Handles BtnEmail.Click
        ' Unlike print and export, emailing stops here whatever mdiform.Status is.
        If QRFound = True Then
            If mdiform.BillStatus < 10 Then
                MsgBox("You Cannot Email Report Without Uploading...." & vbCrLf & vbCrLf & "Please Upload The Report and Try Again!!!", vbInformation)
                Exit Sub
            End If
        End If
        ' ReptoDr must be False before SetEmailID, or the stored bill address would not be loaded
        ' into EmailID.
        ReptoDr = False
        SetEmailID()
        ' When the bill has a stored address, it is offered as the default and the letter head is
        ' forced on. Without one, the user must type an address and is also asked about the letter
        ' head.
        If EmailID <> "" Then
            Dim Email As String = InputBox("Please Enter Email Address...", "ENTER EMAIL ADDRESS", EmailID)
            ' InputBox returns an empty string on Cancel, so cancelling ends with "No Email ID To
            ' Send".
            If Email <> "" Then
                EmailID = Email
                If IsValidEmailFormat(EmailID) = False Then
                    MsgBox("The Email ID entered Seems Wrong. Please Correct")
                    Exit Sub
                End If
            Else
                MsgBox("No Email ID To Send")
                Exit Sub
            End If
            ' The status panel is shown and repainted before PdfReport and PDFSendMail run on this
            ' thread.
            StatusPanel.Visible = True
            StatusPanel.BringToFront()
            StatusPanel.Refresh()
            ShowHead = True
            ReptoDr = False
            allSigns = False
            PdfReport(False, False)
            PDFSendMail()
        Else
            Dim Email As String = InputBox("Please Enter Email Address...", "ENTER EMAIL ADDRESS", EmailID)
            If Email <> "" Then
                EmailID = Email
                If IsValidEmailFormat(EmailID) = False Then
                    MsgBox("The Email ID entered Seems Wrong. Please Correct")
                    Exit Sub
                End If
                StatusPanel.Visible = True
                StatusPanel.BringToFront()
                StatusPanel.Refresh()
                If MsgBox("Do You Want to Email With Letter Head ? ", MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Email With Letter Head") = MsgBoxResult.No Then
                    ShowHead = False
                Else
                    ShowHead = True
                End If
                ReptoDr = False
                allSigns = False

                PdfReport(False, False)
                PDFSendMail()
            Else
                MsgBox("No Email ID To Send")
                Exit Sub
            End If
        End If

    End Sub
    ''' <summary>
    ''' Uses its own local connection rather than the shared cn. It reads EMAIL and NAME for the
    ''' bill; with several rows, the last row wins.
    ''' </summary>
    Public Function SetEmailID() As String
        Dim cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_DB_PASSWORD;database=Labsoft")
        Try
            cn.Open()
            Dim Query As String = "SELECT EMAIL,NAME FROM `" & mdiform.ClientID & "`.`dayview` WHERE BillNo =@BillNo;"
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@BillNo", TxtSid.Text)
            Dim read As MySqlDataReader = cmd.ExecuteReader
            If read.HasRows Then
                Do While read.Read
                    ' When ReptoDr is True, only CusName is refreshed, so an address already
                    ' chosen for the doctor is not overwritten.
                    If ReptoDr = False Then EmailID = read("EMAIL")
                    CusName = read("NAME")
                Loop
            End If
            cn.Close()
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        ' Returns the EmailID field, which is unchanged if no row matched or the query failed.
        Return EmailID
    End Function

    Private Sub ShowHead_CheckedChanged(sender As Object, e As EventArgs)

    End Sub
    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click
        If QRFound = True Then
            If mdiform.BillStatus < 10 Then
                MsgBox("You Cannot Print Report Without Uploading...." & vbCrLf & vbCrLf & "Please Upload The Report and Try Again!!!", vbInformation)
                If mdiform.Status <> 1 Then
                    Exit Sub
                End If

            End If
        End If
        ' PrintSingle True with no reset of StartTest or PrintPage sends only the preview's
        ' current page to the printer.
        PrintSingle = True
        PrintDocument1.PrintController = New System.Drawing.Printing.StandardPrintController
        If chkPrinter.Checked = True Then
            PrintDialog1.Document = PrintDocument1

            If PrintDialog1.ShowDialog = DialogResult.OK Then
                PrintDocument1.Print()
            End If
        Else
            If My.Settings.ReportPrinter <> "" Then
                PrintDocument1.PrinterSettings.PrinterName = My.Settings.ReportPrinter
            End If
            PrintDocument1.Print()
        End If

        ' The preview is put back on the page recorded in PrintPage. With PrintPage at 3,
        ' StartPage becomes 2.
        PrintPreviewControl1.StartPage = PrintPage - 1
    End Sub
    Private Sub btnDrEmail_Click(sender As Object, e As EventArgs) Handles btnDrEmail.Click
        If QRFound = True Then
            If mdiform.BillStatus < 10 Then
                MsgBox("You Cannot Email Report Without Uploading...." & vbCrLf & vbCrLf & "Please Upload The Report and Try Again!!!", vbInformation)
                If mdiform.Status <> 1 Then
                    Exit Sub
                End If

            End If
        End If
        ' Header choice comes first, so it is fixed before the doctor lookup.
        If MsgBox("Do You Want to Send Email With Header ? ", MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Email With Header") = MsgBoxResult.No Then
            ShowHead = False
        Else
            ShowHead = True
        End If
        ' ReptoDr True is set and EmailID is cleared so that a failed lookup leaves it empty and
        ' falls through to the final "No Email ID To Send" check.
        ReptoDr = True
        EmailID = ""
        Dim cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_DB_PASSWORD;database=Labsoft")
        Try
            cn.Open()
            ' The doctor is matched by name against the bill's Doctor column. If several doctors
            ' share the name, the last non-empty address is used.
            Dim Query As String = "SELECT `Email` FROM `" & mdiform.ClientID & "`.`Doctors` WHERE `name`= (select `Doctor` from `" & mdiform.ClientID & "`.`bill` where `billno`=@BillNo);"
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@BillNo", TxtSid.Text)
            Dim read As MySqlDataReader = cmd.ExecuteReader
            If read.HasRows Then
                Do While read.Read
                    ' Any matching row with an empty Email ends the handler here. Finally still
                    ' disposes the connection.
                    If read("Email") <> "" Then
                        EmailID = read("Email")
                    Else
                        MsgBox("No Email Id Found For Doctor")
                        Exit Sub
                    End If
                Loop
            Else
                ' With no matching doctor, this message is followed by "No Email ID To Send"
                ' below, because EmailID stays empty.
                MsgBox("No Email Id Found For Doctor")
            End If
            cn.Close()
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        If EmailID <> "" Then
            StatusPanel.Visible = True
            StatusPanel.BringToFront()
            stsEmail.Visible = True
            StatusPanel.Refresh()
            allSigns = False
            PdfReport(False, False)
            PDFSendMail()
        Else
            MsgBox("No Email ID To Send")
            Exit Sub
        End If
    End Sub
    Private Sub BtnUpload_Click(sender As Object, e As EventArgs) Handles BtnUpload.Click
        ' Upload proceeds only when CheckPendingUpload returns False. Any other result shows the
        ' connection error.
        If CheckPendingUpload() = False Then
            If MsgBox("Press YES If All The Reports Are Ready And Accurate..." & vbCrLf & vbCrLf & "You Cannot Edit The Results Once Uploaded To Server", MsgBoxStyle.Critical + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                StatusPanel.Visible = True
                stsEmail.Visible = False
                stsPDF.Visible = True
                StatusPanel.BringToFront()
                StatusPanel.Refresh()
                ' The upload report always carries the header and is never addressed to a doctor.
                ' PdfReport is called with True as its second argument only here.
                ShowHead = True
                ReptoDr = False
                PdfReport(False, True)
                ' Status 10 is written only when UpLoadPdf reports success. This status is what
                ' the QRFound checks in the print, export and email handlers wait for.
                If UpLoadPdf() = True Then
                    UpdateBill(TxtSid.Text, "10")
                    UpdateWebStatus(10)
                    LoadStatus()
                    mdiform.PopulateTree()
                End If
            End If
        Else
            MsgBox("Error Uploading Report." & vbCrLf & vbCrLf & "Please Check the Internet Connection and Try Again", vbExclamation)
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Returns the file's bytes as a Base64 string, or Nothing if no file exists at the path. Every
    ''' 3 bytes become 4 characters, so a 3-byte file gives 4 characters.
    ''' </summary>
    Private Function GetFContent(ByVal FileName As String) As String
        Dim FPath As String = FileName
        If System.IO.File.Exists(FPath) = True Then
            Dim FContent() As Byte = System.IO.File.ReadAllBytes(FPath)
            Dim ReadFile As String = Convert.ToBase64String(FContent)
            Return ReadFile
        End If
        Return Nothing
    End Function
End Class
