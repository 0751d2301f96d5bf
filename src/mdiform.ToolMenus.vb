Imports Spire.Pdf
Imports System.Drawing.Printing
Imports System.IO
Imports System.Windows.Forms.DataVisualization.Charting
Imports MySql.Data.MySqlClient
Imports System.Text.RegularExpressions
Partial Public Class mdiform
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

    Private Sub UsersToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UsersToolStripMenuItem.Click
        ' Asks for confirmation, then downloads signature records from the configured online
        ' server and writes each one into the client's Sign table, matching rows by ID. Records
        ' are separated by "}", and inside a record the fields are separated by "¦" in this order:
        ' ID, name, three text lines, mode and a base64 image. For example, "{7¦A¦B¦C¦D¦1¦}" gives
        ' RowData(0)="7" and an empty RowData(6), so the Photo value is Nothing.
        If MsgBox("Do You Really Want To Download Signatures From SERVER ???", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            Try
                Dim request As System.Net.WebRequest
                Dim response As System.Net.WebResponse
                Dim dataStream As System.IO.Stream
                Dim reader As System.IO.StreamReader
                ' GetResponse throws on network or HTTP errors. The outer Catch turns that into a
                ' message, and nothing in the database is touched.
                request = System.Net.WebRequest.Create(My.Settings.OnlineServer & "/g_sgn?Api_key=SIGNATURES_API_KEY")
                response = request.GetResponse()
                dataStream = response.GetResponseStream()
                reader = New System.IO.StreamReader(dataStream)
                Dim responseFromServer As String
                responseFromServer = reader.ReadToEnd()
                If responseFromServer <> "" Then
                    ' Splitting on "}" leaves an empty piece after the last record. The empty
                    ' check below skips it.
                    Dim Downloads = responseFromServer.Split("}")
                    For Each sgn In Downloads
                        If sgn <> "" Then
                            ' A chunk with fewer than seven fields makes RowData(6) throw. The
                            ' outer Catch takes that exception, so it also stops all the records
                            ' that come after it.
                            Dim RowData = sgn.Replace("}", "").Replace("{", "").split("¦")
                            ' Only the schema name is joined into the SQL from ClientID. Every
                            ' field value is sent as a parameter, and the row is chosen by its ID.
                            Query = "UPDATE `" & ClientID & "`.`Sign` SET NAME=@NAME, Line1=@Line1, Line2=@Line2,Line3=@Line3, Mode=@Mode, Signature=@Photo"
                            Query = Query & " WHERE `ID` = @ID;"
                            Dim str As String
                            Dim bytes As Byte()
                            Dim ms As System.IO.MemoryStream
                            Dim bmp As System.Drawing.Bitmap
                            ' The image is only decoded when text is present. Text that is not
                            ' valid base64, or that is not a readable image, throws here, outside
                            ' the inner Try, so the whole download stops at that record.
                            If RowData(6) <> "" Then
                                Dim Validate = New Regex("[^a-zA-Z0-9+=/\ ]")
                                bytes = System.Convert.FromBase64String(RowData(6))
                                str = System.Text.Encoding.ASCII.GetString(bytes)
                                ms = New System.IO.MemoryStream(bytes)
                                bmp = New System.Drawing.Bitmap(ms)
                            End If
                            Try
                                ' Each record opens and closes the shared cn connection, and the
                                ' Finally block disposes it. The next record then calls Open on
                                ' that same cn object again.
                                cn.Open()
                                Dim cm As New MySqlCommand(Query, cn)
                                With cm.Parameters
                                    .AddWithValue("@NAME", RowData(1))
                                    .AddWithValue("@Line1", RowData(2))
                                    .AddWithValue("@Line2", RowData(3))
                                    .AddWithValue("@Line3", RowData(4))
                                    .AddWithValue("@Mode", RowData(5))
                                    .AddWithValue("@ID", RowData(0))
                                End With
                                If RowData(6) <> "" Then
                                    ' The bitmap is re-encoded as JPEG. The parameter is added
                                    ' inside the Using blocks, so its byte array is taken before
                                    ' the stream and the bitmap are disposed.
                                    Using img As System.Drawing.Image = bmp
                                        Using imgStream As New IO.MemoryStream
                                            img.Save(imgStream, System.Drawing.Imaging.ImageFormat.Jpeg)
                                            cm.Parameters.AddWithValue("@Photo", imgStream.GetBuffer)
                                        End Using
                                    End Using
                                Else
                                    ' With no image text, the Photo parameter is given Nothing
                                    ' instead of image bytes.
                                    cm.Parameters.AddWithValue("@Photo", Nothing)
                                End If
                                Dim rowAffected As Integer
                                rowAffected = cm.ExecuteNonQuery
                                ' A success shows nothing. A zero count shows a message, and the
                                ' loop goes on to the next record.
                                If rowAffected > 0 Then
                                Else
                                    MsgBox("Failed Updating Signature test")
                                End If
                                cn.Close()
                            Catch ex As MySqlException
                                ' A database error is reported for this record only; the For Each
                                ' continues with the next record.
                                MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
                            Finally
                                cn.Dispose()
                            End Try
                        End If

                    Next
                End If
                ' This message is shown whenever the loop finishes, even if some records failed to
                ' update along the way.
                MsgBox("Downloading Signatures Completed", MsgBoxStyle.Information)
            Catch ex As Exception
                ' "No internet" is detected by comparing the exception text with the
                ' name-resolution message for the configured server. Any other text falls into the
                ' generic error branch.
                If ex.Message = "The remote name could not be resolved: '" & My.Settings.OnlineServer & "'" Then
                    MsgBox("No Internet Connection !!! Please Check", MsgBoxStyle.Information)
                Else
                    MsgBox("Error Getting Signatures : " & ex.Message, MsgBoxStyle.Information)
                End If

            End Try
        End If

    End Sub
    ''' <summary>
    ''' Toggles the collection feature. It flips the check mark, shows or hides tlsCollection, and
    ''' saves the state in My.Settings.Collection so it is kept for the next run.
    ''' </summary>
    Private Sub tlsEnableCollection_Click(sender As Object, e As EventArgs) Handles tlsEnableCollection.Click
        If tlsEnableCollection.Checked = False Then
            tlsEnableCollection.Checked = True
            tlsCollection.Visible = True
            My.Settings.Collection = True
            My.Settings.Save()
        Else
            tlsEnableCollection.Checked = False
            tlsCollection.Visible = False
            My.Settings.Collection = False
            My.Settings.Save()
        End If
    End Sub
    ''' <summary>
    ''' Downloads advertisement images for IDs 1 to 4, one request per ID, and updates the
    ''' advtimages row with the same ID. Each response is a single record whose "¦" fields hold the
    ''' mode at index 1 and the base64 image at index 2.
    ''' </summary>
    Private Sub CollectionPictureToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CollectionPictureToolStripMenuItem.Click
        ' e1 reflects only the most recent update result. For example, if image 2 fails (e1=True)
        ' and image 3 succeeds (e1=False), the completion message still appears. The
        ' database-error Catch does not set e1 at all.
        Dim e1 As Boolean = False
        If MsgBox("Do You Really Want To Download The Images From SERVER ?", MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.Yes Then
            Try
                Dim request As System.Net.WebRequest
                Dim response As System.Net.WebResponse
                Dim dataStream As System.IO.Stream
                Dim reader As System.IO.StreamReader
                For ImgID As Integer = 1 To 4
                    request = System.Net.WebRequest.Create(My.Settings.OnlineServer & "/g_advt?Api_key=IMAGES_API_KEY" & "&id=" & ImgID)
                    response = request.GetResponse()
                    dataStream = response.GetResponseStream()
                    reader = New System.IO.StreamReader(dataStream)
                    Dim responseFromServer As String
                    responseFromServer = reader.ReadToEnd()
                    ' An empty response skips that ID completely, leaving its row and e1 as they
                    ' were.
                    If responseFromServer <> "" Then
                        Dim Downloads = responseFromServer.Replace("}", "").Replace("{", "").split("¦")
                        Query = "UPDATE `" & ClientID & "`.`advtimages` SET Mode=@Mode,  Image=@Photo"
                        ' ImgID comes from the loop counter, so the WHERE clause never contains
                        ' text from the response.
                        Query = Query & " WHERE `ID` = " & ImgID & ";"
                        Dim str As String
                        Dim bytes As Byte()
                        Dim ms As System.IO.MemoryStream
                        Dim bmp As System.Drawing.Bitmap
                        ' As with signatures, bad base64 or a bad image throws outside the inner
                        ' Try. The outer Catch then ends the loop, so the remaining IDs are not
                        ' fetched.
                        If Downloads(2) <> "" Then
                            Dim Validate = New Regex("[^a-zA-Z0-9+=/\ ]")
                            bytes = System.Convert.FromBase64String(Downloads(2))
                            str = System.Text.Encoding.ASCII.GetString(bytes)
                            ms = New System.IO.MemoryStream(bytes)
                            bmp = New System.Drawing.Bitmap(ms)
                        End If
                        Try
                            ' Follows the same open, close and dispose pattern on the shared cn
                            ' for each image.
                            cn.Open()
                            Dim cm As New MySqlCommand(Query, cn)
                            With cm.Parameters
                                .AddWithValue("@Mode", Downloads(1))
                            End With
                            If Downloads(2) <> "" Then
                                Using img As System.Drawing.Image = bmp
                                    Using imgStream As New IO.MemoryStream
                                        img.Save(imgStream, System.Drawing.Imaging.ImageFormat.Jpeg)
                                        cm.Parameters.AddWithValue("@Photo", imgStream.GetBuffer)
                                    End Using
                                End Using
                            Else
                                cm.Parameters.AddWithValue("@Photo", Nothing)
                            End If
                            Dim rowAffected As Integer
                            rowAffected = cm.ExecuteNonQuery
                            If rowAffected > 0 Then
                                e1 = False
                            Else
                                MsgBox("Failed Updating Image " & ImgID)
                                e1 = True
                            End If
                            cn.Close()
                        Catch ex As MySqlException
                            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
                        Finally
                            cn.Dispose()
                        End Try
                    End If
                Next
                ' The message only depends on e1 after the last ID that was processed, as
                ' described where e1 is declared.
                If e1 = False Then
                    MsgBox("Copmpleted Downloading Images!!!", MsgBoxStyle.Information)
                End If
            Catch ex As Exception
                If ex.Message = "The remote name could not be resolved: '" & My.Settings.OnlineServer & "'" Then
                    MsgBox("No Internet Connection !!! Please Check", MsgBoxStyle.Information)
                Else
                    MsgBox("Error Getting Images : " & ex.Message, MsgBoxStyle.Information)
                End If
            End Try
        End If
    End Sub

    Private Sub tlsCancelDayEnd_Click(sender As Object, e As EventArgs) Handles tlsCancelDayEnd.Click
        Dim IsItime As Boolean = False
        Dim Sig As String = Licensing.GenerateHash("05" & Format(Now, "yyyyMMdd" & BioLineCode.Substring(Len(BioLineCode) - 4))).Replace("/", "B").Replace("+", "P").Replace("=", "E").Replace("0", "O").Replace("I", "1")

        ' Only the typed text is uppercased before the comparison. Pressing Cancel returns an
        ' empty string, which is compared like any other entry.
        If Mid(Sig, 1, 6) = InputBox("Please Enter One Time Password To Do Day End", "ENTER PASSWORD FOR DAY END").ToUpper Then

        Else
            MsgBox("Password Wrong, Please Try Again.", MsgBoxStyle.Information)
            Exit Sub
        End If
        ' Setting the stored day-end date back to yesterday treats today as not yet closed. It is
        ' saved before the Closing row is deleted, so it stays rolled back even if the delete
        ' fails or finds nothing.
        DayEndDate = Now.Date.AddDays(-1)
        My.Settings.DayEndDate = CDate(DayEndDate)
        My.Settings.Save()
        CancelDayEnd(Format(Now, "dd-MMM-yyyy"))
        MsgBox("Day End Cancelled, Please Do Day End After the Corrections", MsgBoxStyle.Information)
    End Sub
    ''' <summary>
    ''' Deletes at most one Closing row whose Date, formatted by MySQL as day-abbreviated
    ''' month-year, equals cancelDate. Because the formatted text is compared, the time of day is
    ''' ignored.
    ''' </summary>
    Private Sub CancelDayEnd(cancelDate As String)
        Query = "DELETE From `" & ClientID & "`.`Closing` where date_format(`Date`, _utf8'%d-%b-%Y')=@cancelDate limit 1"
        Try
            cn.Open()
            Dim cm As New MySqlCommand(Query, cn)
            cm.Parameters.AddWithValue("@cancelDate", cancelDate)
            Dim rowAffected As Integer
            rowAffected = cm.ExecuteNonQuery
            If rowAffected > 0 Then

            Else
                ' Zero rows means no closing row matched that day's text. The settings change made
                ' by the caller is not undone.
                MsgBox("Record is not deleted")
            End If
            cn.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Shows the shared default instance of the form, restored to normal size and brought to the
    ''' front.
    ''' </summary>
    Private Sub tlsLocks_Click(sender As Object, e As EventArgs) Handles tlsLocks.Click

        With frmTestLocks
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub

    Private Sub Printer_Settings_Click(sender As Object, e As EventArgs) Handles Printer_Settings.Click
        With FrmPrinterSetting
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub

    Private Sub AttendanceToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AttendanceToolStripMenuItem.Click
        With frmRegister
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub

    Private Sub AdvanceRequestToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AdvanceRequestToolStripMenuItem.Click
        With AdvanceRequest
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub

    ''' <summary>
    ''' Checks the password against three privilege levels in the order 1, 2, 5. Each expected
    ''' password is the first six characters of a hash over "09", the time formatted with
    ''' "yyyyMMddHH" plus the last four characters of BioLineCode, and the level digit, rewritten
    ''' with the same character replacements as the day-end password. A match sets UnlockApproval to
    ''' now plus the level's number of hours.
    ''' </summary>
    Private Sub tlsUnlock_Click(sender As Object, e As EventArgs) Handles tlsUnlock.Click
        Dim Ipassword As String = InputBox("Please Enter Password To Unlock Approval", "ENTER PASSWORD TO UNLOCK APPROVAL")
        ' priviliges only moves from "1" to "2", then to "5", after a mismatch. Together with
        ' isPasswordValid, this makes each later block run only when every earlier level failed.
        Dim priviliges As String = "1"
        Dim Sig As String = ""
        Dim isPasswordValid = False
        If priviliges = "1" Then
            Sig = Licensing.GenerateHash("09" & Format(Now, "yyyyMMddHH" & BioLineCode.Substring(Len(BioLineCode) - 4) & priviliges)).Replace("/", "B").Replace("+", "P").Replace("=", "E").Replace("0", "O").Replace("I", "1")
            If Ipassword.ToUpper = Mid(Sig, 1, 6) Then
                ' The unlock is stored as an expiry time in settings, so it lasts across restarts
                ' until that time passes.
                My.Settings.UnlockApproval = Now.AddHours(1)
                My.Settings.Save()
                MsgBox("The Approval Button Has Been Unlocked for 1 Hour!!!", MsgBoxStyle.Information)
                isPasswordValid = True
            Else
                priviliges = "2"
            End If
        End If
        If priviliges = "2" And isPasswordValid = False Then
            ' This is the same hash as level 1 except for the level digit, so the same typed text
            ' can only match one level within the same hour.
            Sig = Licensing.GenerateHash("09" & Format(Now, "yyyyMMddHH" & BioLineCode.Substring(Len(BioLineCode) - 4) & priviliges)).Replace("/", "B").Replace("+", "P").Replace("=", "E").Replace("0", "O").Replace("I", "1")
            If Ipassword.ToUpper = Mid(Sig, 1, 6) Then
                My.Settings.UnlockApproval = Now.AddHours(2)
                My.Settings.Save()
                MsgBox("The Approval Button Has Been Unlocked for 2 Hours!!!", MsgBoxStyle.Information)
                isPasswordValid = True
            Else
                priviliges = "5"
            End If
        End If

        If priviliges = "5" And isPasswordValid = False Then
            Sig = Licensing.GenerateHash("09" & Format(Now, "yyyyMMddHH" & BioLineCode.Substring(Len(BioLineCode) - 4) & priviliges)).Replace("/", "B").Replace("+", "P").Replace("=", "E").Replace("0", "O").Replace("I", "1")
            If Ipassword.ToUpper = Mid(Sig, 1, 6) Then
                My.Settings.UnlockApproval = Now.AddHours(5)
                My.Settings.Save()
                MsgBox("The Approval Button Has Been Unlocked for 5 Hours!!!", MsgBoxStyle.Information)
                isPasswordValid = True
            End If
        End If
        ' The error is shown only when none of the three levels matched.
        If isPasswordValid = False Then
            MsgBox("The Password is Wrong..." & vbCrLf & "Plaese Contact The Administrator", MsgBoxStyle.Information)
        End If


    End Sub

    Private Sub processPDF_Click(sender As Object, e As EventArgs) Handles processPDF.Click
        With frmPDFProcess
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub
    ''' <summary>
    ''' Toggles PDF processing. It flips the check mark, shows or hides the processPDF menu item,
    ''' and saves the choice in My.Settings.PdfConvert.
    ''' </summary>
    Private Sub tlsPDFConversion_Click(sender As Object, e As EventArgs) Handles tlsPDFConversion.Click
        If Not tlsPDFConversion.Checked Then
            tlsPDFConversion.Checked = True
            processPDF.Visible = True
            My.Settings.PdfConvert = True
            My.Settings.Save()
        Else
            tlsPDFConversion.Checked = False
            processPDF.Visible = False
            My.Settings.PdfConvert = False
            My.Settings.Save()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the other menu handlers here, this form is opened as an MDI child of this window and
    ''' placed at the top-left corner.
    ''' </summary>
    Private Sub tlsOverTime_Click(sender As Object, e As EventArgs) Handles tlsOverTime.Click
        With FrmCOvertime
            .MdiParent = Me
            .Left = 0
            .Top = 0
            .Show()
            .BringToFront()
        End With
    End Sub

    Private Sub ResignationToolStripMenuItem_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub OtherLABToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OtherLABToolStripMenuItem.Click
        With OtherLab
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub

    ''' <summary>
    ''' Downloads the branch list and stores it in My.Settings.Branches in a compact text form.
    ''' Record boundaries "}{" become "$", quotes and any remaining braces are removed, and "¦"
    ''' becomes "|". For example, {"A¦B"}{"C¦D"} is stored as A|B$C|D.
    ''' </summary>
    Private Sub UPDATEBRANCHESToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UPDATEBRANCHESToolStripMenuItem.Click
        Dim Err As Boolean = False
        Try
            Dim request As System.Net.WebRequest
            Dim response As System.Net.WebResponse
            Dim dataStream As System.IO.Stream
            Dim reader As System.IO.StreamReader
            request = System.Net.WebRequest.Create(My.Settings.OnlineServer & "/srbr_cpy?Api_key=BRANCHES_API_KEY")
            response = request.GetResponse()
            dataStream = response.GetResponseStream()
            reader = New System.IO.StreamReader(dataStream)
            Dim responseFromServer As String
            responseFromServer = reader.ReadToEnd()

            ' An empty response or the single text "1" leaves the branch list that was saved
            ' before unchanged.
            If responseFromServer <> "" And responseFromServer <> "1" Then
                My.Settings.Branches = responseFromServer.Replace("}{", "$").Replace("""", "").Replace("{", "").Replace("}", "").Replace("¦", "|")
                My.Settings.Save()
            End If
            ' The reader and response are only closed when no exception happened earlier in the
            ' Try.
            reader.Close()
            response.Close()

        Catch ex As Exception
            If ex.Message = "The remote name could not be resolved: '" & My.Settings.OnlineServer & "'" Then
                MsgBox("No Internet Connection !!! Please Check", MsgBoxStyle.Information)
            Else
                MsgBox("Error Getting Branch List : " & ex.Message, MsgBoxStyle.Information)
            End If
            ' Err stops the completion message. Otherwise the user is asked to restart, and
            ' nothing in this form is refreshed from the new list.
            Err = True
        End Try

        If Err = True Then

        ElseIf Err = False Then
            MsgBox("Completed Downloading Branch List" & vbCrLf & "Please Restart The Software", MsgBoxStyle.Information)
        End If

    End Sub


End Class
