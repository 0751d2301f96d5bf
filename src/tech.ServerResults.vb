Imports System.Data.OleDb
Imports System.Runtime.CompilerServices
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System.Net
Imports System.Text
Imports System.Security.Cryptography

Partial Public Class tech
    Inherits System.Windows.Forms.Form

    Private Sub btnGet_Click(sender As Object, e As EventArgs) Handles btnGet.Click
        ' For statuses 9 and 10 the user must confirm a fresh download; on Yes the status is set
        ' back to 7, so the status table below treats the bill like any other bill in status 7.
        If mdiform.BillStatus = 9 Or mdiform.BillStatus = 10 Then
            Dim dres As MsgBoxResult = MsgBox("This Report is already APPROVED." & vbNewLine & "Do you want to Download the Results again?", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
            If dres = MsgBoxResult.No Then Exit Sub
            mdiform.BillStatus = "7"
        End If
        Dim NRlineParts() As String
        Dim HasLine2, OnlyLine2, revlock, hasmicro As Boolean
        Try
            ' The dt value joins three fields with "¦": the sample id, the last four characters of
            ' BioLineCode, and the billed date as yyyy-MM. For example, sample "1234" and code
            ' "AB005678" give "1234¦5678¦" followed by the month. If BioLineCode is shorter than
            ' four characters, Substring throws and the Catch block handles it.
            Dim myWebRequest As WebRequest = WebRequest.Create(My.Settings.OnlineServer & "/get_rst?Api_key=YOUR_API_KEY&dt=" & TxtSid.Text & "¦" & mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) & "¦" & Format(BilledDate.Value, "yyyy-MM"))
            Dim myWebResponse As WebResponse = myWebRequest.GetResponse()
            Dim ReceiveStream As IO.Stream = myWebResponse.GetResponseStream()
            Dim readStream As New IO.StreamReader(ReceiveStream)
            Dim html As String = readStream.ReadToEnd()
            readStream.Close()
            myWebResponse.Close()
            ' An empty reply or "1" means there is nothing to apply. The grid and the bill status
            ' are left unchanged and no message is shown.
            If html <> "" And html <> "1" Then
                ' A lock reply has the form "{Locked|name}". The first "|" field, with "{"
                ' removed, is checked against "Locked". The second field, with "}" removed, is
                ' shown as the name of the lock holder.
                If html.Split("|")(0).Replace("{", "") = "Locked" Then
                    MsgBox("This Result Is Locked By : " & html.Split("|")(1).Replace("}", ""))
                    Exit Sub
                End If
                HasLine2 = False : OnlyLine2 = False
                ' Records arrive as "{a}{b}{c}". Turning "}{" into "$" and then removing the outer
                ' braces gives "a$b$c", which splits into one record per test. Because of this,
                ' field text must not contain "$".
                Dim str() As String = html.Replace("}{", "$").Replace("{", "").Replace("}", "").Split("$")
                ' Keys are test codes (field 0). Each value packs field 1, field 4 and field 5
                ' joined by "¦". Only the first record for a code is stored; later duplicates are
                ' ignored.
                Dim NRlineDic As New Dictionary(Of String, String)
                For Each NRline As String In str
                    If NRline.Split("¦")(0) = "UPD" Then
                        ' An "UPD" record carries the report date in field 1 and the billed date
                        ' in field 2. Each is converted to a date when assigned, and a conversion
                        ' failure goes to the Catch block.
                        Me.RepDate.Value = NRline.Split("¦")(1)
                        Me.BilledDate.Value = NRline.Split("¦")(2)
                    Else
                        NRlineParts = NRline.Split("¦")
                        ' Codes that contain "G" are skipped entirely. They add no grid value and
                        ' set no flag.
                        If Not NRlineParts(0).Contains("G") Then
                            If NRlineParts(0) = "734" Then
                                PPNO = NRlineParts(1)
                            End If
                            ' Field 3 sets the flags. Values 3 or 6 set HasLine2, 4 or 7 set
                            ' OnlyLine2, and 8, 9 or 10 set both; any other value sets neither.
                            ' Every branch stores the same dictionary entry. Each record needs at
                            ' least six fields, otherwise the index error closes the form through
                            ' the Catch block.
                            If NRlineParts(3) = "3" Or NRlineParts(3) = "6" Then
                                If Not NRlineDic.ContainsKey(NRlineParts(0)) Then
                                    NRlineDic.Add(NRlineParts(0), NRlineParts(1) & "¦" & NRlineParts(4) & "¦" & NRlineParts(5))
                                End If
                                HasLine2 = True
                            ElseIf NRlineParts(3) = "4" Or NRlineParts(3) = "7" Then
                                If Not NRlineDic.ContainsKey(NRlineParts(0)) Then
                                    NRlineDic.Add(NRlineParts(0), NRlineParts(1) & "¦" & NRlineParts(4) & "¦" & NRlineParts(5))
                                End If
                                OnlyLine2 = True
                            ElseIf NRlineParts(3) = "8" Or NRlineParts(3) = "9" Or NRlineParts(3) = "10" Then
                                If Not NRlineDic.ContainsKey(NRlineParts(0)) Then
                                    NRlineDic.Add(NRlineParts(0), NRlineParts(1) & "¦" & NRlineParts(4) & "¦" & NRlineParts(5))
                                End If
                                HasLine2 = True : OnlyLine2 = True

                            Else
                                If Not NRlineDic.ContainsKey(NRlineParts(0)) Then
                                    NRlineDic.Add(NRlineParts(0), NRlineParts(1) & "¦" & NRlineParts(4) & "¦" & NRlineParts(5))
                                End If
                            End If

                        End If
                    End If
                Next
                readStream.Close()
                myWebResponse.Close()
                ' Column 9 of each row holds the test code. Across all rows, GetCategory 0 or 1
                ' sets revlock and 2 sets hasmicro, whether or not a result arrived for that row.
                ' Once set, these flags are not cleared.
                For Each dgrow In DGW1.Rows
                    If GetCategory(dgrow.Cells(9).Value) = 0 Then revlock = True
                    If GetCategory(dgrow.Cells(9).Value) = 1 Then revlock = True
                    If GetCategory(dgrow.Cells(9).Value) = 2 Then hasmicro = True
                    If NRlineDic.ContainsKey(dgrow.cells(9).Value) Then
                        ' "§" becomes "+" and "©" becomes "&" again in the result text. Column 2
                        ' gets field 1, column 3 gets field 5, and column 8 gets field 4.
                        dgrow.cells(2).value = NRlineDic(dgrow.cells(9).value).ToString.Split("¦")(0).Replace("§", "+").Replace("©", "&")
                        dgrow.cells(3).value = NRlineDic(dgrow.cells(9).value).ToString.Split("¦")(2)
                        dgrow.cells(8).value = NRlineDic(dgrow.cells(9).value).ToString.Split("¦")(1)
                    End If
                Next

                ' The first branch that matches both the flags and the current status wins. Every
                ' path makes the same calls in the same order: UpdateTests, UpdateBill with the
                ' new code, store it in mdiform.BillStatus, UpdateWebStatus, LoadStatus,
                ' PopulateTree. Example: HasLine2 true, OnlyLine2 false, status 0 and hasmicro
                ' true give status 3. A status not listed in any branch is left unchanged.
                If HasLine2 And (mdiform.BillStatus = 0 Or mdiform.BillStatus = 2) Then
                    If OnlyLine2 Then
                        UpdateTests(TxtSid.Text)
                        UpdateBill(TxtSid.Text, "8")
                        mdiform.BillStatus = "8"
                        UpdateWebStatus(8)
                        LoadStatus()
                        mdiform.PopulateTree()
                    ElseIf Not hasmicro Then
                        UpdateTests(TxtSid.Text)
                        UpdateBill(TxtSid.Text, "8")
                        mdiform.BillStatus = "8"
                        UpdateWebStatus(8)
                        LoadStatus()
                        mdiform.PopulateTree()
                    Else
                        UpdateTests(TxtSid.Text)
                        UpdateBill(TxtSid.Text, "3")
                        mdiform.BillStatus = "3"
                        UpdateWebStatus(3)
                        LoadStatus()
                        mdiform.PopulateTree()
                    End If
                ElseIf HasLine2 And (mdiform.BillStatus = 1) Then
                    If OnlyLine2 Then
                        UpdateTests(TxtSid.Text)
                        UpdateBill(TxtSid.Text, "9")
                        mdiform.BillStatus = "9"
                        UpdateWebStatus(9)
                        LoadStatus()
                        mdiform.PopulateTree()
                    ElseIf Not revlock Then
                        UpdateTests(TxtSid.Text)
                        UpdateBill(TxtSid.Text, "9")
                        mdiform.BillStatus = "9"
                        UpdateWebStatus(9)
                        LoadStatus()
                        mdiform.PopulateTree()
                    Else
                        UpdateTests(TxtSid.Text)
                        UpdateBill(TxtSid.Text, "7")
                        mdiform.BillStatus = "7"
                        UpdateWebStatus(7)
                        LoadStatus()
                        mdiform.PopulateTree()
                    End If
                ElseIf HasLine2 And (mdiform.BillStatus = 5 Or mdiform.BillStatus = 6 Or mdiform.BillStatus = 7) Then
                    If OnlyLine2 Then
                        UpdateTests(TxtSid.Text)
                        UpdateBill(TxtSid.Text, "9")
                        mdiform.BillStatus = "9"
                        UpdateWebStatus(9)
                        LoadStatus()
                        mdiform.PopulateTree()
                    ElseIf Not hasmicro Then
                        UpdateTests(TxtSid.Text)
                        UpdateBill(TxtSid.Text, "9")
                        mdiform.BillStatus = "9"
                        UpdateWebStatus(9)
                        LoadStatus()
                        mdiform.PopulateTree()
                    Else
                        UpdateTests(TxtSid.Text)
                        UpdateBill(TxtSid.Text, "6")
                        mdiform.BillStatus = "6"
                        UpdateWebStatus(6)
                        LoadStatus()
                        mdiform.PopulateTree()
                    End If
                ElseIf OnlyLine2 And (mdiform.BillStatus = 0 Or mdiform.BillStatus = 2) Then
                    If HasLine2 Then
                        UpdateTests(TxtSid.Text)
                        UpdateBill(TxtSid.Text, "8")
                        mdiform.BillStatus = "8"
                        UpdateWebStatus(8)
                        LoadStatus()
                        mdiform.PopulateTree()
                    ElseIf Not revlock Then
                        UpdateTests(TxtSid.Text)
                        UpdateBill(TxtSid.Text, "8")
                        mdiform.BillStatus = "8"
                        UpdateWebStatus(8)
                        LoadStatus()
                        mdiform.PopulateTree()
                    Else
                        UpdateTests(TxtSid.Text)
                        UpdateBill(TxtSid.Text, "4")
                        mdiform.BillStatus = "4"
                        UpdateWebStatus(4)
                        LoadStatus()
                        mdiform.PopulateTree()
                    End If
                ElseIf OnlyLine2 And mdiform.BillStatus = 1 Then
                    If HasLine2 Then
                        UpdateTests(TxtSid.Text)
                        UpdateBill(TxtSid.Text, "9")
                        mdiform.BillStatus = "9"
                        UpdateWebStatus(9)
                        LoadStatus()
                        mdiform.PopulateTree()
                    ElseIf Not hasmicro Then
                        UpdateTests(TxtSid.Text)
                        UpdateBill(TxtSid.Text, "9")
                        mdiform.BillStatus = "9"
                        UpdateWebStatus(9)
                        LoadStatus()
                        mdiform.PopulateTree()
                    Else
                        UpdateTests(TxtSid.Text)
                        UpdateBill(TxtSid.Text, "7")
                        mdiform.BillStatus = "7"
                        UpdateWebStatus(7)
                        LoadStatus()
                        mdiform.PopulateTree()
                    End If
                ElseIf OnlyLine2 And (mdiform.BillStatus = 5 Or mdiform.BillStatus = 6 Or mdiform.BillStatus = 7) Then
                    If HasLine2 Then
                        UpdateTests(TxtSid.Text)
                        UpdateBill(TxtSid.Text, "9")
                        mdiform.BillStatus = "9"
                        UpdateWebStatus(9)
                        LoadStatus()
                        mdiform.PopulateTree()
                    ElseIf Not revlock Then
                        UpdateTests(TxtSid.Text)
                        UpdateBill(TxtSid.Text, "9")
                        mdiform.BillStatus = "9"
                        UpdateWebStatus(9)
                        LoadStatus()
                        mdiform.PopulateTree()
                    Else
                        UpdateTests(TxtSid.Text)
                        UpdateBill(TxtSid.Text, "7")
                        mdiform.BillStatus = "7"
                        UpdateWebStatus(7)
                        LoadStatus()
                        mdiform.PopulateTree()
                    End If
                End If
                ' Printing runs whenever a flagged line arrived, even if no status branch matched.
                If HasLine2 Or OnlyLine2 Then btnPrint.PerformClick()
            End If
        Catch ex As Exception
            ' A name lookup failure is recognised only by comparing the exact exception message
            ' text. Every other error shows its own message. In both cases the form then closes.
            If ex.Message = "The remote name could not be resolved: '" & My.Settings.OnlineServer & "'" Then
                MsgBox("No Internet Connection !!! Please Check", MsgBoxStyle.Information)
            Else
                MsgBox("Error Getting Results : " & ex.Message, MsgBoxStyle.Information)
            End If
            Me.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Checking the option re-runs the print handler; unchecking it does nothing.
    ''' </summary>
    Private Sub chkNormal_CheckedChanged(sender As Object, e As EventArgs) Handles chkNormal.CheckedChanged
        If chkNormal.Checked = True Then btnPrint.PerformClick()
    End Sub

    Private Sub chkSpecial_CheckedChanged(sender As Object, e As EventArgs) Handles chkSpecial.CheckedChanged
        If chkSpecial.Checked = True Then btnPrint.PerformClick()
    End Sub

    Private Sub chkAll_CheckedChanged(sender As Object, e As EventArgs) Handles chkAll.CheckedChanged
        If chkAll.Checked = True Then btnPrint.PerformClick()
    End Sub

    ''' <summary>
    ''' Unlike the other options, this one re-runs printing on both check and uncheck.
    ''' </summary>
    Private Sub chkHidePhoto_CheckedChanged(sender As Object, e As EventArgs) Handles chkHidePhoto.CheckedChanged
        btnPrint.PerformClick()
    End Sub

    Private Sub BilledDate_ValueChanged(sender As Object, e As EventArgs) Handles BilledDate.ValueChanged
        ' The loaded flag keeps the check quiet while the form fills its controls. The check only
        ' warns the user and does not restore the earlier date.
        If Not loaded Then Exit Sub
        If RepDate.Value < BilledDate.Value Then
            MsgBox("Report Date Must Be Greater Than Sample Date And Time", MsgBoxStyle.Critical)
            Exit Sub
        End If
    End Sub
    Private Sub RepDate_ValueChanged(sender As Object, e As EventArgs) Handles RepDate.ValueChanged
        ' This is the same check as for BilledDate, so changing either date shows the warning when
        ' the report date comes earlier.
        If Not loaded Then Exit Sub
        If RepDate.Value < BilledDate.Value Then
            MsgBox("Report Date Must Be Greater Than Sample Date And Time", MsgBoxStyle.Critical)
            Exit Sub
        End If
    End Sub

    Private Sub btnEdit_Click(sender As Object, e As EventArgs) Handles btnEdit.Click
        ' Save stays disabled until Edit is pressed.
        BtnSave.Enabled = True
    End Sub

    Private Sub btnWhatsapp_Click(sender As Object, e As EventArgs) Handles btnWhatsapp.Click
        ' Sending is allowed only from status 10 upward.
        If mdiform.BillStatus < 10 Then MsgBox("Please Upload The Report Before Sending Link To Customer!!!", MsgBoxStyle.Information) : Exit Sub
        Dim ph As String = InputBox("Please Enter Phone Number...", "ENTER PHONE NUMBER", Mobile)
        ' Only the length is checked. Any 10 characters pass, and the +91 prefix is added later.
        If Len(ph) <> 10 Then MsgBox("Phone Number Incorrect") : Exit Sub
        'GENERATING SHARE PDF LINK
        Dim hash1, encid, enclab As String
        Dim sBuilder As StringBuilder
        Dim md5Hasher As MD5
        Dim data() As Byte
        md5Hasher = MD5.Create()
        ' This is the MD5 of the sample id's ASCII bytes, formatted below as 32 lowercase hex
        ' characters, two per byte.
        data = md5Hasher.ComputeHash(Encoding.ASCII.GetBytes(TxtSid.Text))
        sBuilder = New StringBuilder()

        Dim i As Integer
        For i = 0 To data.Length - 1
            sBuilder.Append(data(i).ToString("x2"))
        Next i
        hash1 = sBuilder.ToString()

        data = md5Hasher.ComputeHash(Encoding.ASCII.GetBytes(mdiform.LabCode))
        sBuilder = New StringBuilder()

        Dim n As Integer
        For n = 0 To data.Length - 1
            sBuilder.Append(data(n).ToString("x2"))
        Next n
        ' The link key is the first 10 hex characters of the LabCode hash, then "-", then the
        ' first 10 of the sample id hash. Mid is 1-based, so (…, 1, 10) starts at the first
        ' character.
        encid = Mid(sBuilder.ToString(), 1, 10)
        enclab = Mid(hash1, 1, 10)

        ' The verify link carries only the hash prefixes, not the raw sample id or lab code.
        Dim vrlink As String = "http://reports.labportal.example/verify.php?fld=" & encid & "-" & enclab
        'share on whatsapp
        Try
            Dim waweblink As String
            ' When checked, the app's own URI scheme is used; otherwise the browser link is used.
            ' Both share the same escaped message text.
            If chkWhatsapp.Checked Then
                waweblink = "whatsapp://send?phone=+91" & ph & "&text=" & Uri.EscapeDataString("Dear " & CustomerName & " Your Test Report is Ready. View Report Online: " & vrlink)
            Else
                waweblink = "https://web.whatsapp.com/send?phone=+91" & ph & "&text=" & Uri.EscapeDataString("Dear " & CustomerName & " Your Test Report is Ready. View Report Online: " & vrlink)
            End If
            ' EscapeDataString has already encoded the message, so this Replace only changes
            ' spaces that remain in ph. Process.Start passes the link to the shell's default
            ' handler, and any failure is shown in a message box.
            System.Diagnostics.Process.Start(waweblink.Replace(" ", "%20"))
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub


End Class
