' Keeps a local employee cache file in step with a remote API, writes audit rows to a per-client
' MySQL Logs table, and forwards queued command URLs from a server table to the web. loadEmployees
' parses the file into EmpDetails. If the file is missing or empty and the user answers Yes,
' DownloadEmployees fetches the list through RunAPI, saves it and calls loadEmployees again, so
' the two can cycle while the user keeps answering Yes. UpLoadToWeb reads every row of
' labsoft.commands, requests each command's URL and deletes rows whose reply is "0". The Uploading
' flag stops overlapping runs.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Net
Partial Public Class mdiform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The file holds records that each end in "}". A record's key is the text before its first
    ''' "$", with "{" removed. For example, "{12$Ann}{15$Bob}" splits into "{12$Ann", "{15$Bob" and
    ''' "". That gives keys "12" and "15", each mapped to its whole token. A duplicate key makes Add
    ''' throw, which the Catch reports, leaving the dictionary partly filled.
    ''' </summary>
    Sub loadEmployees()
        ' res stays unset unless a prompt is shown, so a successful parse or a caught exception
        ' never triggers a download.
        Dim res
        If File.Exists(FilePath) Then
            Try
                Dim content As String = File.ReadAllText(FilePath)
                ' Clearing first makes a reload replace the old entries rather than merge with
                ' them.
                EmpDetails.Clear()
                If Not content = "" Then
                    Dim tokens As String() = content.Split("}")
                    ' Add tokens to the dictionary
                    For Each token As String In tokens
                        If Not token = "" Then
                            EmpDetails.Add(token.ToString.Split("$")(0).Replace("{", ""), token.ToString)
                        End If
                    Next token
                Else
                    res = MsgBox("Error Getting Employee List. Press Yes to Download from Server", MsgBoxStyle.YesNo + MsgBoxStyle.Information)
                End If
            Catch ex As Exception
                MessageBox.Show("An error occurred while loading data: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            res = MsgBox("Error Getting Employee List. Press Yes to Download from Server", MsgBoxStyle.YesNo + MsgBoxStyle.Information)
        End If
        If res = vbYes Then
            DownloadEmployees()
        End If ' User chose Yes.
    End Sub
    Sub DownloadEmployees()
        ' The last successful download time is sent as the data parameter, in yyyy-MM-dd HH:mm:ss
        ' form.
        Dim APIcommand As String = ("/Load_empList" & "?apikey=" & "YOUR_API_KEY" & "&data=" & Format(My.Settings.DownloadDate, "yyyy-MM-dd HH:mm:ss"))
        Dim DId As String = RunAPI(APIcommand, "Load Employee")
        ' The replies "True" and "Not Found!" count as no new data. The file is left untouched,
        ' but the reload below still runs.
        If Not DId = "True" And Not DId = "Not Found!" Then
            Dim content As String = DId
            ' Check if there is content to save
            If Not String.IsNullOrEmpty(content) Then
                ' Write the content to the file
                Try
                    File.WriteAllText(FilePath, content)
                    ' The timestamp is saved only after the file write succeeds, so a failed write
                    ' sends the same date on the next attempt.
                    My.Settings.DownloadDate = Format(Now, "yyyy-MM-dd HH:mm:ss")
                    My.Settings.Save()
                Catch ex As Exception
                    MessageBox.Show("An error occurred while saving the data: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    MsgBox("")
                End Try
            Else
                MessageBox.Show("Please enter some data to save.", "No Data", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
        ' Reloads whatever the outcome. If the file is still missing or empty, the user is
        ' prompted again.
        loadEmployees()

    End Sub
    ''' <summary>
    ''' Opens a fresh connection on each call. ClientID is concatenated in as the database name
    ''' because identifiers cannot be passed as parameters.
    ''' </summary>
    Sub UpdateLog(Item As String, TechID As Integer, Trans As Integer)
        LogCn = New MySqlConnection("server=" & IPAddress & ";Port=" & MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=Labsoft")
        LogQuery = "INSERT INTO  `" & ClientID & "`.`Logs`(`Item`,`Date`,`TechId`,`Trans`)" & "" & "VALUES(@Item,@Date,@TechId,@Trans)"
        Try
            LogCn.Open()
            Dim LogCMD As New MySqlCommand(LogQuery, LogCn)
            LogCMD.Parameters.AddWithValue("@Item", Item)
            LogCMD.Parameters.AddWithValue("@Date", Format(Now, "yyyy/MM/dd HH:mm:ss"))
            ' Str puts a leading space before non-negative numbers, so Str(7) gives " 7".
            LogCMD.Parameters.AddWithValue("@TechId", Str(TechID))
            LogCMD.Parameters.AddWithValue("@Trans", Str(Trans))
            Dim reader As Integer = LogCMD.ExecuteNonQuery
            ' ExecuteNonQuery returns the number of rows affected, so zero means no log row was
            ' written.
            If reader <= 0 Then
                MsgBox("LOG Updation Failed Please inform the Software Support")
            End If
            LogCn.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            ' The connection is disposed even when the insert fails. Exceptions other than
            ' MySqlException still reach the caller.
            LogCn.Dispose()
        End Try

    End Sub
    Sub UpLoadToWeb()
        ' A call made while an upload is running returns at once. The outer Finally resets the
        ' flag even if an exception escapes.
        If Not Uploading Then
            Uploading = True
            Try
                Dim Allupdates As String = ""
                Dim Quary As String = "SELECT * FROM labsoft.commands;"
                Try
                    CNServer.Open()
                    Dim CMDList As New MySqlCommand(Quary, CNServer)
                    ReadServer = CMDList.ExecuteReader()
                    If ReadServer.HasRows Then
                        While ReadServer.Read
                            ' Rows are packed as "$Id#Command". Rows (3,a) and (4,b) give
                            ' "$3#a$4#b", and splitting on "$" produces a leading empty entry that
                            ' is skipped below.
                            Allupdates = Allupdates & "$" & ReadServer.Item("Id") & "#" & ReadServer.Item("Command")
                        End While
                    End If
                    CNServer.Close()
                Catch ex As MySqlException
                    MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
                Finally
                    CNServer.Dispose()
                End Try

                'sending dispense update
                Dim returnMsg = ""
                For Each Crecord As String In Allupdates.Split("$")
                    If Not Crecord = "" Then
                        Dim webReceived As String = ""
                        Try
                            ' The text after the first "#" is used as the URL for the request.
                            Dim request As WebRequest = WebRequest.Create(Crecord.Split("#")(1))
                            Using response As WebResponse = request.GetResponse()
                                Dim stream As Stream = response.GetResponseStream()
                                Using reader As New StreamReader(stream)
                                    Dim responseString As String = reader.ReadToEnd()
                                    webReceived = responseString
                                End Using
                            End Using
                        Catch ex As Exception
                            ' Exceptions are matched by their exact message text. A 500 error is
                            ' treated like a "0" reply, so the row is deleted. A 403 error opens
                            ' the OnlineServer setting in Chrome and keeps the row. Any other
                            ' failure also keeps the row for a later run.
                            If ex.Message = "The remote server returned an error: (500) Internal Server Error." Then
                                webReceived = "0"
                            ElseIf ex.Message = "The remote server returned an error: (403) Forbidden." Then
                                Dim errorpg = My.Settings.OnlineServer
                                Process.Start("chrome.exe", errorpg)
                            End If
                        End Try
                        ' Only a "0" result removes the queued command. Every other reply leaves
                        ' it in the table.
                        If webReceived = "0" Then
                            Try
                                CNServer.Open()
                                Quary = "Delete FROM labsoft.commands where ID = @Id;"
                                Dim CMDListrm As New MySqlCommand(Quary, CNServer)
                                ' The row Id is the text before the first "#" of the record.
                                CMDListrm.Parameters.AddWithValue("@Id", Crecord.Split("#")(0))
                                Dim count As Integer
                                count = CMDListrm.ExecuteNonQuery()
                                CNServer.Close()
                            Catch ex As MySqlException
                                MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
                            Finally
                                CNServer.Dispose()
                            End Try
                        End If
                    End If
                Next Crecord
            Finally
                Uploading = False
            End Try
        End If

    End Sub
End Class
