Imports System
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports System.Security.Cryptography
Imports System.IO
Imports System.Drawing.Printing
Imports System.Text
Imports System.Web

Partial Public Class tech
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Posts the locally written report PDF for the current sample as a URL-encoded form and then
    ''' deletes the local file. It returns True only when GetFContent gave a non-empty string and
    ''' the server's reply was exactly "File Saved". It also sets the form's UploadStatus field
    ''' whenever a reply arrives.
    ''' </summary>
    Private Function UpLoadPdf() As Boolean
        Dim md5 As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
        Dim inputBytes As Byte()
        Dim hashBytes As Byte()
        Dim inputBytes2 As Byte()
        Dim hashBytes2 As Byte()

        'Convert the input string to a byte array and compute the hash.
        inputBytes = System.Text.Encoding.ASCII.GetBytes(Me.TxtSid.Text)
        ' Encoding.ASCII turns every non-ASCII character into "?", so sample IDs that differ only
        ' in such characters hash the same.
        hashBytes = md5.ComputeHash(inputBytes)

        ' Create a new Stringbuilder to collect the bytes
        ' and create a string.
        Dim sb As New System.Text.StringBuilder()
        ' Loop through each byte of the hashed data 
        ' and format each one as a hexadecimal string.
        Dim i As Integer
        For i = 0 To hashBytes.Length - 1
            ' "x2" gives two lowercase hex digits per byte, so the 16-byte MD5 digest becomes a
            ' 32-character string.
            sb.Append(hashBytes(i).ToString("x2"))
        Next

        ' Mid is 1-based, so this keeps the first 10 hex characters (40 bits) of the sample hash;
        ' they are sent as fname. For example, a digest string starting "0a1b2c3d4e5f..." gives
        ' "0a1b2c3d4e".
        Dim Start As String = Mid(sb.ToString(), 1, 10)

        ' The lab code is hashed and cut to 10 characters the same way and sent as lcode.
        ' ComputeHash hashes each input on its own, so reusing md5 does not mix the two digests.
        inputBytes2 = System.Text.Encoding.ASCII.GetBytes(mdiform.LabCode)
        hashBytes2 = md5.ComputeHash(inputBytes2)
        Dim sb2 As New System.Text.StringBuilder()
        Dim ii As Integer
        For ii = 0 To hashBytes2.Length - 1
            sb2.Append(hashBytes2(ii).ToString("x2"))
        Next
        Dim LCode As String = Mid(sb2.ToString(), 1, 10)
        Dim Resultf As String

        Try
            SampleID = TxtSid.Text

            ' The path is StartupPath\<CustomerName>_<sample ID>.pdf, for example
            ' "...\ABC_123.pdf". The same path is rebuilt for the delete, so CustomerName and
            ' TxtSid must not change in between.
            Resultf = GetFContent(Application.StartupPath + "\" + CustomerName + "_" + TxtSid.Text + ".pdf")

            ' If the content is empty, the upload is skipped without any message, but the file is
            ' still deleted and the function returns False.
            If Resultf <> "" Then

                'Collect data to be uploaded
                Dim MidParam As New List(Of String())
                ' Each entry is a {name, value} pair. List order fixes the body order: lid, fname,
                ' lcode, fct.
                Dim LaString As String() =
                {"lid", mdiform.LabCode}
                Dim FName As String() =
                {"fname", Start}
                Dim LCdStrg As String() =
                {"lcode", LCode}
                Dim FString As String() =
                {"fct", Resultf}
                MidParam.Add(LaString)
                MidParam.Add(FName)
                MidParam.Add(LCdStrg)
                MidParam.Add(FString)

                'To be sent to server
                Dim result As String = ""
                For Each field In MidParam
                    ' Only values are URL-encoded and spaces become "+", so the receiver must
                    ' decode "+" as a space. The body keeps a trailing "&"; for example {"lid","A
                    ' B"} adds "lid=A+B&".
                    result += field(0) + "=" + HttpUtility.UrlEncode(field(1)) + "&"
                Next

                Dim uri = New Uri(String.Format("http://reports.labportal.example/upd.php"))
                Dim client = New Net.WebClient()

                ' The header tells the receiver to parse the body as form fields, which matches
                ' how result was built.
                client.Headers("content-type") = "application/x-www-form-urlencoded"
                Dim encoding As System.Text.Encoding = System.Text.Encoding.UTF8
                ' After URL-encoding, the body is plain ASCII, so its UTF-8 bytes are the same
                ' characters.
                Dim CoData = encoding.GetBytes(result)
                Dim bytes() As Byte = System.Text.Encoding.UTF8.GetBytes(result)
                ' UploadData blocks the UI thread until the reply arrives. A network failure or an
                ' HTTP error status throws a WebException, which goes to the Catch below.
                Dim resp = client.UploadData(uri, "POST", CoData)
                Dim ResultS = System.Text.Encoding.Default.GetString(resp)

                ' The comparison is exact and case-sensitive, so any extra text or whitespace in
                ' the reply counts as a failed upload.
                If ResultS = "File Saved" Then
                    UploadStatus = True
                Else
                    UploadStatus = False
                    MsgBox("File Not Uploaded Please Contact Administrator", MsgBoxStyle.Information)
                End If
            End If
            ' The local PDF is deleted whether the upload succeeded or not. File.Delete does not
            ' throw when the file is already gone.
            System.IO.File.Delete(Application.StartupPath + "\" + CustomerName + "_" + TxtSid.Text + ".pdf")
            Me.StatusPanel.Visible = False
            ' When Resultf is empty, UploadStatus still holds an older value, but the Resultf test
            ' alone makes the result False.
            Return Resultf <> "" And UploadStatus
        Catch ex As Exception
            ' Assigning to the function name sets the return value. The full exception text is
            ' shown, and the local file is removed as on the normal path.
            UpLoadPdf = False
            MsgBox(ex.ToString)
            System.IO.File.Delete(Application.StartupPath + "\" + CustomerName + "_" + TxtSid.Text + ".pdf")
            Me.StatusPanel.Visible = False
        End Try

    End Function

    ''' <summary>
    ''' The history list is hidden whenever it loses focus, as it also is when the grid does.
    ''' </summary>
    Private Sub LstHistory_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstHistory.LostFocus
        Me.LstHistory.Visible = False
    End Sub

    ''' <summary>
    ''' Sizes LstHistory to the given cell and shows it either just above or just below that cell,
    ''' whichever fits the grid better.
    ''' </summary>
    Private Sub Show_HistoryBox(ByVal iRowIndex As Integer, ByVal iColumnIndex As Integer)
        Dim iX As Integer = 0
        Dim iY As Integer = 0

        Dim iwidth As Integer = 0
        Dim iHeight As Integer = 0

        iwidth = 0
        iHeight = 0

        'Set height of listbox
        iHeight = (LstHistory.Items.Count + 1) * LstHistory.ItemHeight + 10

        Dim rectCell As System.Drawing.Rectangle = DGW1.GetCellDisplayRectangle(iColumnIndex, iRowIndex, False)
        'Set location of Listbox
        If rectCell.Y - 30 > DGW1.Height / 2 Then
            iY = rectCell.Y + DGW1.Top - iHeight + 8
        Else
            iY = rectCell.Y + DGW1.Top + 30
        End If
        If rectCell.X + LstHistory.Width + rectCell.Width > DGW1.Width Then
            iX = rectCell.X
        Else
            iX = rectCell.X
        End If
        'Set Size of listbox
        iwidth = rectCell.Width

        With LstHistory
            .SetBounds(iX, iY, iwidth, iHeight)
            .Visible = True
        End With
    End Sub

    Private Sub DGW1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGW1.KeyUp
        ' F4 acts like clicking BtnCalc, and Enter reruns CalculateResults.
        If e.KeyCode = Keys.F4 Then
            BtnCalc.PerformClick()

        ElseIf e.KeyCode = Keys.Enter Then


            If DGW1.CurrentRow.Index = DGW1.Rows.Count Then
                BtnSave.Focus()
            Else
                Call CalculateResults()
            End If
        End If
    End Sub

    Private Sub btnHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHistory.Click

        ' Uses the default frmHistory instance, which is shown first; its LblCid is then filled
        ' with the customer ID that GetCustID finds for the sample.
        With frmHistory
            .WindowState = FormWindowState.Normal
            .Show()
            .LblCid.Text = GetCustID(TxtSid.Text)
            .BringToFront()
        End With
    End Sub

    Private Sub btnSmsLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSmsLink.Click
        ' The link SMS is refused while mdiform.BillStatus is under 10, the case the message ties
        ' to a report not yet uploaded.
        If mdiform.BillStatus < 10 Then
            MsgBox("Please Upload The Report Before Sending Link To Customer!!!", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' The type and bill number are set on shared objects before SMSStatus is shown.
        mdiform.SMSType = "LINK"
        SMSStatus.SMSBillNo = TxtSid.Text
        SMSStatus.Show()
    End Sub

    ''' <summary>
    ''' Opens the verification page in Chrome. The key is the first 10 hex characters of the lab
    ''' code's MD5, a "-", then the first 10 of the sample ID's MD5. These are the same values
    ''' UpLoadPdf sends as lcode and fname, so the page key matches the upload. If chrome.exe cannot
    ''' be started, Process.Start throws and nothing here catches it.
    ''' </summary>
    Private Sub BtnOnline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOnline.Click
        Dim md5 As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
        Dim inputBytes As Byte()
        Dim hashBytes As Byte()

        'Convert the input string to a byte array and compute the hash.
        inputBytes = System.Text.Encoding.ASCII.GetBytes(TxtSid.Text)
        hashBytes = md5.ComputeHash(inputBytes)

        Dim sb As New System.Text.StringBuilder()
        Dim i As Integer = 0

        For i = 0 To hashBytes.Length - 1
            sb.Append(hashBytes(i).ToString("x2"))
        Next
        Dim tid As String = sb.ToString


        Dim inputBytes2 As Byte()
        Dim hashBytes2 As Byte()
        Dim sb2 As New System.Text.StringBuilder()
        'Convert the input string to a byte array and compute the hash.
        inputBytes2 = System.Text.Encoding.ASCII.GetBytes(mdiform.LabCode)
        hashBytes2 = md5.ComputeHash(inputBytes2)
        Dim ii As Integer = 0
        For ii = 0 To hashBytes2.Length - 1
            sb2.Append(hashBytes2(ii).ToString("x2"))
        Next
        Dim labno As String = Mid(sb2.ToString(), 1, 10)


        Dim url As String = "http://reports.labportal.example/verify.php?fld=" & labno & "-" & Mid(tid, 1, 10)
        Process.Start("chrome.exe", url)
    End Sub

    Private Sub BtnSms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSms.Click

        ' Unlike the link SMS, the upload check applies only when QRFound is True; without it, the
        ' alert SMS goes ahead whatever BillStatus is.
        If QRFound = True Then
            If mdiform.BillStatus < 10 Then
                MsgBox("You Cannot Send SMS Of Report Without Uploading...." + vbCrLf + vbCrLf + "Please Upload The Report and Try Again!!!", MsgBoxStyle.Information)
                Exit Sub
            End If
        End If

        mdiform.SMSType = "ALERT"
        SMSStatus.SMSBillNo = TxtSid.Text
        SMSStatus.Show()
    End Sub


    Private Sub chkPrinter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrinter.CheckedChanged
        ' Copies the checkbox into mdiform.AskForPrinter, where other code shares it.
        mdiform.AskForPrinter = chkPrinter.Checked
    End Sub

    ''' <summary>
    ''' Returns True at the first letter found. With no letter, or an empty string, the return value
    ''' is never assigned, so VB returns the Boolean default False. Char.IsLetter accepts letters of
    ''' any script, not only A–Z.
    ''' </summary>
    Private Function Check_For_Alphabets(ByVal Value As String) As Boolean
        For Each typeChar As Char In Value
            If Char.IsLetter(typeChar) Then
                Check_For_Alphabets = True
                Exit For
            End If
        Next typeChar
    End Function

    Private Sub DGW1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellEndEdit
        ' Any finished cell edit disables btnPrint. Because PerformClick on a disabled button does
        ' nothing, this also stops chkSample from reprinting.
        btnPrint.Enabled = False
        If DGW1.CurrentRow.Index < DGW1.Rows.Count - 1 Then
            ' Or evaluates both colour tests. If the next row has either colour, Enter is sent on
            ' without recolouring the current row.
            If DGW1.Rows(DGW1.CurrentRow.Index + 1).DefaultCellStyle.BackColor = Color.DarkSeaGreen Or DGW1.Rows(DGW1.CurrentRow.Index + 1).DefaultCellStyle.BackColor = Color.LightSkyBlue Then
                SendKeys.Send("{enter}")
            Else
                ' Only edits in column 2 recolour the row: Set_Result_Back_Color gets column 9's
                ' value and the entered value, and a cleared cell resets the row to White.
                If DGW1.CurrentCell.ColumnIndex = 2 Then
                    If Not IsNothing(DGW1.CurrentRow.Cells(2).Value) Then
                        DGW1.CurrentRow.DefaultCellStyle.BackColor = Set_Result_Back_Color(DGW1.CurrentRow.Cells(9).Value, DGW1.CurrentRow.Cells(2).Value)
                    Else
                        DGW1.CurrentRow.DefaultCellStyle.BackColor = Color.White
                    End If
                End If
            End If
        Else

            ' On the last row, the row is coloured first and then Enter is sent.
            If DGW1.CurrentCell.ColumnIndex = 2 Then
                If Not IsNothing(DGW1.CurrentRow.Cells(2).Value) Then

                    DGW1.CurrentRow.DefaultCellStyle.BackColor = Set_Result_Back_Color(DGW1.CurrentRow.Cells(9).Value, DGW1.CurrentRow.Cells(2).Value)
                Else
                    DGW1.CurrentRow.DefaultCellStyle.BackColor = Color.White
                End If
            End If

            SendKeys.Send("{enter}")
        End If
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Toggles column 2 between 700 and 110 pixels wide, and the button's arrow shows which way
        ' the next click goes.
        If Button8.Text = ">" Then

            Button8.Text = "<"
            DGW1.Columns(2).Width = 700

        Else
            Button8.Text = ">"
            DGW1.Columns(2).Width = 110
        End If
    End Sub

    Private Sub PrnEnvelop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrnEnvelop.Click
        Dim i As Int32
        ' Picks the first paper size whose name contains either spelling of a DL envelope. If none
        ' matches, the printer's default paper stays in use.
        For i = 0 To PrintDocument2.PrinterSettings.PaperSizes.Count - 1
            If PrintDocument2.PrinterSettings.PaperSizes(i).PaperName.Contains("Envelope DL") Or PrintDocument2.PrinterSettings.PaperSizes(i).PaperName.Contains("DL Envelope") Then
                PrintDocument2.DefaultPageSettings.PaperSize = PrintDocument2.PrinterSettings.PaperSizes(i)
                Exit For
            End If
        Next
        PrintDocument2.DefaultPageSettings.Landscape = True
        ' Print raises PrintPage, which draws the address block.
        PrintDocument2.Print()
    End Sub

    Private Sub PrintDocument2_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        ' SetCustomerDetails runs before drawing, because the draws read CustomerName, cAge, cSex
        ' and DoctorName.
        SetCustomerDetails(TxtSid.Text)
        e.Graphics.DrawString(TxtSid.Text, bFont, Brushes.Black, 500, 100)
        e.Graphics.DrawString(CustomerName, bFont, Brushes.Black, 500, 120)
        e.Graphics.DrawString(cAge & " / " & cSex, pFont, Brushes.Black, 500, 140)
        e.Graphics.DrawString(DoctorName, pFont, Brushes.Black, 500, 160)
    End Sub

    Private Sub DGW1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGW1.LostFocus
        Me.LstHistory.Visible = False
    End Sub

    Private Sub chkSample_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSample.CheckedChanged
        ' Toggling this box reprints through btnPrint, which does nothing while CellEndEdit has
        ' the button disabled.
        btnPrint.PerformClick()
    End Sub
End Class
