Imports System.Net.Mail
Partial Public Class FrmStatements

    ''' <summary>The workbook that ExportXL(True) saves the statement of the from-day as.</summary>
    Private Function StatementWorkbook() As String
        Return Application.CommonAppDataPath & "\" & mdiform.LabName & "_" & mdiform.LabCode & "_" & Format(DtpFromDate.Value, "dd-MMM-yyyy") & ".xls"
    End Function

    ''' <summary>
    ''' The day end (EMAIL TO ACC., a detailed one-day DAILY STATEMENT): the statement is saved as
    ''' a workbook and mailed to the accounts address with the day's amounts as its text, the
    ''' accounts SMS goes out when SMS are sent automatically, and the day is closed.
    ''' </summary>
    Private Sub btnEmailAcc_Click(sender As Object, e As EventArgs) Handles btnEmailAcc.Click
        ExportXL(True)
        Dim Workbook As String = StatementWorkbook()
        Try
            Using Mail As New MailMessage(mdiform.FromEmail, mdiform.AccountsEmail)
                Mail.Subject = "Day End " & Format(DtpFromDate.Value, "dd-MMM-yyyy") & " - " & mdiform.LabName & " (" & mdiform.LabCode & ")"
                Mail.Body = SMSAmounts
                If IO.File.Exists(Workbook) Then Mail.Attachments.Add(New Attachment(Workbook))
                mdiform.SendMail(Mail)
            End Using
        Catch ex As Exception
            MsgBox("Error Sending Mail : " & ex.Message, MsgBoxStyle.Information)
            Exit Sub
        End Try
        If mdiform.AutoSendSMS.ToLower = "yes" Then
            mdiform.SMSType = "ACCOUNTS"
            SMSStatus.AccountsData = "mobile=" & Uri.EscapeDataString(My.Settings.AdminPhone) & "&text=" & Uri.EscapeDataString(SMSAmounts)
            SMSStatus.Show()
        End If
        SaveDayEnd()
        mdiform.DayEndDate = Format(DtpFromDate.Value, "yyyy-MM-dd")
        lblDayEnd.Text = mdiform.DayEndDate
        btnEmailAcc.Enabled = False
        MsgBox("Day End Completed for " & Format(DtpFromDate.Value, "dd-MMM-yyyy"), MsgBoxStyle.Information)
    End Sub

End Class
