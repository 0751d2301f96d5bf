' Records each business day's opening time in the client's `opening` table, and pulls test and
' group definitions plus default values from the online server into the client's MySQL schema.
' UpdateDayStartDate reads the latest opening stamp and inserts a new one once the calendar day
' has changed. UpdateTestsAndGroups compares the server's last-update stamps with the local
' TestUPD stamp, downloads changed records, skips codes listed in `Locks`, and hands each record
' to UpdateTest or UpdateGroup before calling SaveUpdateDate. The shared fields Query, cn, cn1 and
' read are reused by every step, so each step opens and disposes its connection itself.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Net
Partial Public Class mdiform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets DayStartDate (dd-MM-yyyy) and DayStartTime (h:mm tt) from the newest opening row. If
    ''' that date is not today, a new row is inserted. Status 1 inserts at once; otherwise a set
    ''' OpeningTime inserts only when CheckOpeningTime returns True, and ends the application when
    ''' it returns False; with no OpeningTime it inserts anyway.
    ''' </summary>
    Private Sub UpdateDayStartDate()
        ' Max always returns one row, which is NULL when the table is empty.
        Query = "SELECT Max(`Date`) as `DDate` FROM `" & ClientID & "`.`opening` ;"
        Try
            cn.Open()
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            read = cmd.ExecuteReader
            If read.HasRows Then
                Do While read.Read()
                    If IsDBNull(read("DDate")) Then
                        ' On an empty table the date becomes yesterday, which cannot equal today's
                        ' string, so the check below always leads to an insert.
                        DayStartDate = Format(Now.Date.AddDays(-1), "dd-MM-yyyy")
                        DayStartTime = Format(Now, "h:mm tt")
                    Else
                        DayStartDate = Format(read("DDate"), "dd-MM-yyyy")

                        DayStartTime = Format(read("DDate"), "h:mm tt")
                    End If
                Loop
            End If
            read.Close()
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        ' This is a string comparison, so both sides must use the same dd-MM-yyyy format. After a
        ' database error, DayStartDate keeps whatever value it held before.
        If DayStartDate <> Format(Now, "dd-MM-yyyy") Then
            If Status = 1 Then
                ' The 24-hour yyyy-MM-dd H:mm:ss form is a MySQL datetime literal. The Day values
                ' change only when the insert affects a row.
                Query = "INSERT INTO  `" & ClientID & "`.`opening` (`Date`)VALUES('" & Format(Now, "yyyy-MM-dd H:mm:ss") & "')"
                Try
                    cn.Open()
                    Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
                    Dim i As Integer
                    i = cmd.ExecuteNonQuery
                    If i > 0 Then
                        DayStartDate = Format(Now, "dd-MM-yyyy")
                        DayStartTime = Format(Now, "h:mm tt")
                    End If
                    cn.Close()
                Catch myerror As MySqlException
                    MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
                Finally
                    cn.Dispose()

                End Try
            ElseIf OpeningTime <> "" Then
                ' When the check returns False, the Else branch executes End and closes the whole
                ' application.
                If CheckOpeningTime() = True Then
                    Query = "INSERT INTO  `" & ClientID & "`.`opening` (`Date`)VALUES('" & Format(Now, "yyyy-MM-dd H:mm:ss") & "')"
                    Try
                        cn.Open()
                        Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
                        Dim i As Integer
                        i = cmd.ExecuteNonQuery
                        If i > 0 Then
                            DayStartDate = Format(Now, "dd-MM-yyyy")
                            DayStartTime = Format(Now, "h:mm tt")
                        End If
                        cn.Close()
                    Catch myerror As MySqlException
                        MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
                    Finally
                        cn.Dispose()

                    End Try
                Else
                    End
                End If
            Else
                ' With no opening time configured, the insert is the same as in the Status 1 case.
                Query = "INSERT INTO  `" & ClientID & "`.`opening` (`Date`)VALUES('" & Format(Now, "yyyy-MM-dd H:mm:ss") & "')"
                Try
                    cn.Open()
                    Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
                    Dim i As Integer
                    i = cmd.ExecuteNonQuery
                    If i > 0 Then
                        DayStartDate = Format(Now, "dd-MM-yyyy")
                        DayStartTime = Format(Now, "h:mm tt")
                    End If
                    cn.Close()
                Catch myerror As MySqlException
                    MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
                Finally
                    cn.Dispose()

                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' With AllData True, every test is requested instead of only those changed since TestUPD. The
    ''' group download ignores this flag.
    ''' </summary>
    Private Sub UpdateTestsAndGroups(ByVal AllData As Boolean)
        ' Collects locked codes as a pipe list. Codes T12 and G7 give "T12|G7|". The check below
        ' prefixes "|", so "|T12|" matches exactly and T1 never matches T12.
        Dim TestToUPD As String = ""
        Query = "SELECT  `TestCode`  FROM `" & ClientID & "`.`Locks`;"
        Try
            cn.Open()
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            read = cmd.ExecuteReader
            If read.HasRows Then
                Do While read.Read()
                    ' Entries are matched as "T" or "G" followed by the record ID, so a lock takes
                    ' effect only when stored with that prefix.
                    TestToUPD = TestToUPD & read("TestCode") & "|"
                Loop
            End If
            read.Close()
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        Try
            Dim DWN As WebRequest = WebRequest.Create(My.Settings.OnlineServer & "/last_test?Api_key=YOUR_LAST_UPDATE_API_KEY")
            Dim dwnres As WebResponse = DWN.GetResponse()
            Dim newStream As Stream = dwnres.GetResponseStream()
            Dim reader As New StreamReader(newStream)
            Dim read As String = reader.ReadToEnd()
            Dim LastTestUpdate1 As String = read
            ' Reorders a stamp of the form yyyy-MM-dd HH:mm:ss into dd-MM-yyyy HH:mm:ss: Mid 9,2
            ' is the day, 5,4 is "-MM-", 1,4 is the year, and 11,9 is the space plus the time.
            ' Convert.ToDateTime then parses it by the current culture.
            Dim LastTestUpdate As Date = Convert.ToDateTime(Mid(LastTestUpdate1, 9, 2) & Mid(LastTestUpdate1, 5, 4) & Mid(LastTestUpdate1, 1, 4) & Mid(LastTestUpdate1, 11, 9))
            reader.Close()
            dwnres.Close()
            ' Tests are downloaded only when the local stamp minus five minutes is at or before
            ' the server's last test update. The formatted string is converted back to a Date for
            ' the comparison.
            If Date.Compare(Format(DateAdd(DateInterval.Minute, -5, Convert.ToDateTime(TestUPD)), "yyyy-MM-dd h:mm:ss tt"), (LastTestUpdate)) <= 0 Then

                If AllData = False Then
                    ' Asks only for tests changed since five minutes before the local stamp of
                    ' the last download. The margin covers clock differences between the stamps.
                    DWN = WebRequest.Create(My.Settings.OnlineServer & "/d_test_new?Api_key=YOUR_TEST_DOWNLOAD_API_KEY&Date=" & Format(DateAdd(DateInterval.Minute, -5, Convert.ToDateTime(TestUPD)), "yyyy-MM-dd HH:mm:ss"))
                Else
                    ' Without the Date parameter, the server is asked for the full test list.
                    DWN = WebRequest.Create(My.Settings.OnlineServer & "/d_test_new?Api_key=YOUR_TEST_DOWNLOAD_API_KEY")
                End If
                dwnres = DWN.GetResponse()
                newStream = dwnres.GetResponseStream()
                reader = New StreamReader(newStream)
                read = reader.ReadToEnd()
                If read <> "" Then
                    ' Records arrive as {...}<br>{...}. Each separator becomes "$", braces and
                    ' backslashes are dropped, and "¢" becomes "=". Within a record, fields are
                    ' split by "¦", and field 0 is the ID.
                    Dim TestData As String = read.Replace("}<br>{", "$").Replace("}<br>", "").Replace("{", "").Replace("}", "").Replace("\", "").Replace("¢", "=")
                    Dim TestArray As Object = TestData.Split("$")
                    For Each item In TestArray
                        ' Locked tests are skipped, so local edits to them survive the download.
                        If Not ("|" & TestToUPD).Contains("|T" & item.split("¦")(0) & "|") Then
                            UpdateTest(item)
                        End If
                    Next
                End If
                reader.Close()
                dwnres.Close()
            End If
            DWN = WebRequest.Create(My.Settings.OnlineServer & "/last_grp?Api_key=YOUR_LAST_UPDATE_API_KEY")
            dwnres = DWN.GetResponse()
            newStream = dwnres.GetResponseStream()
            reader = New StreamReader(newStream)
            read = reader.ReadToEnd()
            ' The group stamp arrives wrapped as {UDate=...}. The wrapper is stripped before the
            ' same reordering used for tests.
            LastTestUpdate1 = read.Replace("{UDate=", "").Replace("}", "")
            LastTestUpdate = Convert.ToDateTime(Mid(LastTestUpdate1, 9, 2) & Mid(LastTestUpdate1, 5, 4) & Mid(LastTestUpdate1, 1, 4) & Mid(LastTestUpdate1, 11, 9))
            reader.Close()
            dwnres.Close()
            ' Unlike tests, groups get no five-minute margin.
            If Date.Compare(Convert.ToDateTime(TestUPD), (LastTestUpdate)) <= 0 Then

                ' If the last download was today, only groups changed since the server's last
                ' group date (date part only) are requested. Otherwise the full group list is
                ' requested.
                If Format(Convert.ToDateTime(TestUPD), "dd-MM-yyyy") = Format(Now(), "dd-MM-yyyy") Then
                    DWN = WebRequest.Create(My.Settings.OnlineServer & "/d_grp_new?Api_key=YOUR_GROUP_DOWNLOAD_API_KEY&Date=" & Format(LastTestUpdate, "yyyy-MM-dd"))
                Else
                    DWN = WebRequest.Create(My.Settings.OnlineServer & "/d_grp_new?Api_key=YOUR_GROUP_DOWNLOAD_API_KEY")
                End If

                dwnres = DWN.GetResponse()
                newStream = dwnres.GetResponseStream()
                reader = New StreamReader(newStream)
                read = reader.ReadToEnd()
                If read <> "" Then
                    ' Only separators and braces are removed here. UpdateGroup itself turns "~"
                    ' into "," and "¢" into "=".
                    Dim TestData As String = read.Replace("}<br>{", "$").Replace("}<br>", "").Replace("{", "").Replace("}", "").Replace("}<br>", "")
                    Dim TestArray As Object = TestData.Split("$")
                    For Each item In TestArray
                        If Not ("|" & TestToUPD).Contains("|G" & item.split("¦")(0) & "|") Then
                            UpdateGroup(item)
                        End If
                    Next
                End If
                reader.Close()
                dwnres.Close()
            End If
            ' Reached only when every request above succeeded, because any exception jumps to the
            ' Catch and skips saving the stamp.
            SaveUpdateDate()
            If DisplayMessage = True Then
                MsgBox("Test Downloaded Successfully !!!", MsgBoxStyle.Information)
            End If
        Catch ex As Exception
            ' Matches the exact DNS-failure text so that an offline machine gets a plain message.
            If ex.Message = "The remote name could not be resolved: '" & My.Settings.OnlineServer & "'" Then
                MsgBox("No Internet Connection !!! Please Check", MsgBoxStyle.Information)
            Else
                MsgBox("Error Getting Results : " & ex.Message, MsgBoxStyle.Information)
            End If
        End Try
        ' The prompt appears on every call, even after the download above failed.
        Dim Msg As MsgBoxResult = MsgBox("Do You Want To Download Default Values From SERVER ???", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        If Msg = MsgBoxResult.Yes Then
            Try
                Dim DWN As WebRequest = WebRequest.Create(My.Settings.OnlineServer & "/g_dfval?Api_key=YOUR_DEFAULT_VALUES_API_KEY")
                Dim dwnres As WebResponse = DWN.GetResponse()
                Dim newStream As Stream = dwnres.GetResponseStream()
                Dim reader As New StreamReader(newStream)
                Dim read As String = reader.ReadToEnd()
                If read <> "" Then
                    ' Default-value records are separated by "}{", and "¤" is turned back into
                    ' "+".
                    Dim DefData = read.Replace("}{", "$").Replace("{", "").Replace("}", "").Replace("¤", "+")
                    Dim DefarrayData = DefData.Split("$")
                    For Each item In DefarrayData
                        UpdateDefault(item)
                    Next
                End If
                reader.Close()
                dwnres.Close()
                MsgBox("Downloading Default Values Completed", MsgBoxStyle.Information)
            Catch ex As Exception
                If ex.Message = "The remote name could not be resolved: '" & My.Settings.OnlineServer & "'" Then
                    MsgBox("No Internet Connection !!! Please Check", MsgBoxStyle.Information)
                Else
                    MsgBox("Error Getting Values : " & ex.Message, MsgBoxStyle.Information)
                End If
            End Try

        End If
    End Sub

    ''' <summary>
    ''' GroupData holds "¦"-separated fields: field 0 is the ID and field 14 the country, so at
    ''' least 15 fields are needed. When Country is set and is not "india", only groups whose
    ''' trimmed, lowercased field 14 equals Country are written. Otherwise only groups with a blank
    ''' or "india" country are written.
    ''' </summary>
    Private Sub UpdateGroup(ByVal GroupData As String)
        Dim ID As String = GroupData.Split("¦")(0)
        Dim GroupData1 = GroupData.Replace("~", ",").Replace("¢", "=")
        Dim GroupArray() As String = GroupData1.Split("¦")
        Dim Query2 As String = ""
        If Country <> "" And Country <> "india" Then
            ' Country is compared as stored, so it must already be lowercase to match.
            If Trim(GroupArray.ElementAt(14)).ToLower = Country Then

                ' Fields 1 to 19 map to named columns; field 0 is used only through @ID in the
                ' WHERE clause.
                Query2 = "`GroupName`=@G1,`Tests`=@G2,`Rate`=@G3"
                Query2 = Query2 & ",`GroupCode`=@G4,`Show`=@G5,`Section`=@G6,`Order`=@G7,`MRate`=@G8"
                Query2 = Query2 & ",`Comments`=@G9,`SubSection`=@G10,`Category`=@G11"
                Query2 = Query2 & ",`LRate`=@G12,`Notes`=@G13"
                Query2 = Query2 & ",`Country`=@G14,`Rate1`=@G15,`Rate2`=@G16,`Field1`=@G17,`Field2`=@G18,`Field3`=@G19"
                ' The "G" prefix lets TestExists decide between updating and inserting the group.
                If TestExists("G" & ID) = True Then
                    Query1 = "UPDATE `" & ClientID & "`.`testgroup` SET " & Query2 & ",`UDate`=@UDate where `ID`=@ID;"
                Else
                    ' The insert is positional, so the fields must follow the table's column
                    ' order, with UDate last. A record of 20 fields yields @G0 through @G19, then
                    ' @UDate.
                    Query1 = "INSERT INTO `" & ClientID & "`.`testgroup` Values (@G" & String.Join(",@G", Enumerable.Range(0, GroupArray.Length)) & ",@UDate);"
                End If


                Try
                    cn1.Open()
                    Dim cmd As MySqlCommand = New MySqlCommand(Query1, cn1)
                    ' One parameter set serves both statements, so every field is bound whichever
                    ' query was built.
                    For p As Integer = 0 To GroupArray.Length - 1
                        cmd.Parameters.AddWithValue("@G" & p, GroupArray(p))
                    Next
                    cmd.Parameters.AddWithValue("@ID", ID)
                    ' UDate stores the date only, with no time part.
                    cmd.Parameters.AddWithValue("@UDate", Format(Now(), "yyyy-MM-dd"))
                    Dim i As Integer
                    i = cmd.ExecuteNonQuery()
                    ' Zero affected rows means nothing matched or was inserted, and the message
                    ' reports the ID.
                    If i > 0 Then

                    Else
                        MsgBox("Failed Updating Test " & ID)
                    End If
                    cn1.Close()
                Catch myerror As MySqlException
                    MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
                Finally
                    cn1.Dispose()
                End Try
            End If

        ElseIf Trim(GroupArray.ElementAt(14)) = "" Or Trim(GroupArray.ElementAt(14)).ToLower = "india" Then
            ' This branch covers a blank Country or "india", and writes only groups whose country
            ' field is blank or "india".
            Query2 = "`GroupName`=@G1,`Tests`=@G2,`Rate`=@G3"
            Query2 = Query2 & ",`GroupCode`=@G4,`Show`=@G5,`Section`=@G6,`Order`=@G7,`MRate`=@G8"
            Query2 = Query2 & ",`Comments`=@G9,`SubSection`=@G10,`Category`=@G11"
            Query2 = Query2 & ",`LRate`=@G12,`Notes`=@G13"
            Query2 = Query2 & ",`Country`=@G14,`Rate1`=@G15,`Rate2`=@G16,`Field1`=@G17,`Field2`=@G18,`Field3`=@G19"
            If TestExists("G" & ID) = True Then
                Query1 = "UPDATE `" & ClientID & "`.`testgroup` SET " & Query2 & ",`UDate`=@UDate where `ID`=@ID;"
            Else
                Query1 = "INSERT INTO `" & ClientID & "`.`testgroup` Values (@G" & String.Join(",@G", Enumerable.Range(0, GroupArray.Length)) & ",@UDate);"
            End If


            Try
                cn1.Open()
                Dim cmd As MySqlCommand = New MySqlCommand(Query1, cn1)
                For p As Integer = 0 To GroupArray.Length - 1
                    cmd.Parameters.AddWithValue("@G" & p, GroupArray(p))
                Next
                cmd.Parameters.AddWithValue("@ID", ID)
                cmd.Parameters.AddWithValue("@UDate", Format(Now(), "yyyy-MM-dd"))
                Dim i As Integer
                i = cmd.ExecuteNonQuery()
                If i > 0 Then

                Else
                    MsgBox("Failed Updating Test " & ID)
                End If
                cn1.Close()
            Catch myerror As MySqlException
                MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
            Finally
                cn1.Dispose()
            End Try
        End If
    End Sub

End Class
