Imports System.Net.NetworkInformation
Imports System.Net
Imports MySql.Data.MySqlClient
Imports System.IO
Imports Spire.Barcode
Imports PdfSharp
Imports PdfSharp.Pdf
Imports PdfSharp.Drawing

Partial Public Class mdiform
    Inherits System.Windows.Forms.Form
    Implements System.Windows.Forms.IMessageFilter


    ''' <summary>
    ''' Applies one test record whose fields are separated by "¦", with the test ID first. It is
    ''' written only when its country field, index 25, fits the configured Country. Other records
    ''' are skipped with no message. An existing test is updated field by field, and a new one is
    ''' inserted whole. The record needs at least 31 fields, or indexing Data throws before the
    ''' database is reached.
    ''' </summary>
    Private Sub UpdateTest(TestData As String)
        Dim KK As String = TestData
        Dim Q1 As String = ""

        ' TID is cut from the raw text before any replacement. It is the unescaped ID used for the
        ' existence check and the failure message, while Data(0) is the escaped copy used in the
        ' UPDATE.
        Dim TID As String = KK.Split("¦")(0)


        ' Replacements run in this order: "~" becomes ",", "¢" becomes "=", backslashes are
        ' doubled, then single quotes get a backslash. Doubling backslashes first keeps the
        ' backslash added before a quote from being doubled too; for example a'b\c becomes
        ' a\'b\\c.
        Dim Str As String = (((TestData.Replace("~", ",")).Replace("¢", "=")).Replace("\", "\\")).Replace("'", "\'")
        Dim Data As String() = Str.Split("¦")

        ' Country is compared as stored, while the record's field is trimmed and lower-cased, so a
        ' Country holding capitals matches no record. An empty Country or "india" goes to the Else
        ' branch instead.
        If Country <> "" And Country <> "india" Then
            If Trim(Data(25)).ToLower = Country Then
                ' Q1 assigns fields 1 to 30 to columns in that order. It stops inside the last
                ' value's quotes, and the UPDATE below supplies the closing quote before adding
                ' UDate.
                Q1 = ("`Name`='" & Data(1) & "',`Description`='" & Data(2) & "',`Section`='" & Data(3) & "',`Rate`='" & Data(4))
                Q1 = Q1 & "',`TestCode`='" & Data(5) & "',`SubSection`='" & Data(6) & "',`Units`='" & Data(7) & "',`NormalRanges`='" & Data(8) & "',`NormalF`='" & Data(9)
                Q1 = Q1 & "',`NormalC`='" & Data(10) & "',`Methord`='" & Data(11) & "',`LowValue`='" & Data(12) & "',`VeryLowValue`='" & Data(13)
                Q1 = Q1 & "',`HighValue`='" & Data(14) & "',`VeryHighValue`='" & Data(15) & "',`Comments`='" & Data(16) & "',`Specimen`='" & Data(17)
                Q1 = Q1 & "',`ReagentUnits`='" & Data(18) & "',`Order`='" & Data(19) & "',`MRate`='" & Data(20) & "',`Category`='" & Data(21)
                Q1 = Q1 & "',`LCost`='" & Data(22) & "',`LRate`='" & Data(23) & "',`Notes`='" & Data(24)
                Q1 = Q1 & "',`Country`='" & Data(25) & "',`Rate1`='" & Data(26) & "',`Rate2`='" & Data(27)
                Q1 = Q1 & "',`Field1`='" & Data(28) & "',`Field2`='" & Data(29) & "',`Field3`='" & Data(30)

                ' The existence check uses the raw TID. A TID starting with "G" is looked up among
                ' test groups by TestExists.
                If TestExists(TID) = True Then
                    Query1 = "UPDATE `" & ClientID & "`.`testdetails` SET " & Q1 & "',`UDate`='" & Format(Now, "yyyy-MM-dd") & "' where `TestID`='" & Data(0) & "';"
                Else
                    ' The insert relies on column order. Each "¦" becomes quote-comma-quote, so
                    ' every field becomes one quoted value in sequence, and today's date is
                    ' appended as the last value. The field count plus one must equal the table's
                    ' column count.
                    Query1 = "INSERT INTO `" & ClientID & "`.`testdetails` Values ('" & Str.Replace("¦", "','") & "','" & Format(Now, "yyyy-MM-dd") & "');"
                End If
                Try
                    cn1.Open()
                    Dim scmd As New MySqlCommand(Query1, cn1)
                    Dim Rows As Integer = scmd.ExecuteNonQuery
                    ' Zero affected rows shows a message naming the raw TID. Nothing is thrown, so
                    ' the caller carries on.
                    If Rows > 0 Then

                    Else
                        MsgBox("Failed Updating Test " & TID)
                    End If
                    cn1.Close()
                Catch myerror As MySqlException
                    MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
                Finally
                    cn1.Dispose()
                End Try

            End If
        Else
            ' This branch runs only when Country is empty or "india". It accepts records whose own
            ' country field is blank or "india" in any case, and then writes them exactly as the
            ' branch above does.
            If Trim(Data(25)) = "" Or Trim(Data(25)).ToLower = "india" Then
                Q1 = ("`Name`='" & Data(1) & "',`Description`='" & Data(2) & "',`Section`='" & Data(3) & "',`Rate`='" & Data(4))
                Q1 = Q1 & "',`TestCode`='" & Data(5) & "',`SubSection`='" & Data(6) & "',`Units`='" & Data(7) & "',`NormalRanges`='" & Data(8) & "',`NormalF`='" & Data(9)
                Q1 = Q1 & "',`NormalC`='" & Data(10) & "',`Methord`='" & Data(11) & "',`LowValue`='" & Data(12) & "',`VeryLowValue`='" & Data(13)
                Q1 = Q1 & "',`HighValue`='" & Data(14) & "',`VeryHighValue`='" & Data(15) & "',`Comments`='" & Data(16) & "',`Specimen`='" & Data(17)
                Q1 = Q1 & "',`ReagentUnits`='" & Data(18) & "',`Order`='" & Data(19) & "',`MRate`='" & Data(20) & "',`Category`='" & Data(21)
                Q1 = Q1 & "',`LCost`='" & Data(22) & "',`LRate`='" & Data(23) & "',`Notes`='" & Data(24)
                Q1 = Q1 & "',`Country`='" & Data(25) & "',`Rate1`='" & Data(26) & "',`Rate2`='" & Data(27)
                Q1 = Q1 & "',`Field1`='" & Data(28) & "',`Field2`='" & Data(29) & "',`Field3`='" & Data(30)

                If TestExists(TID) = True Then
                    Query1 = "UPDATE `" & ClientID & "`.`testdetails` SET " & Q1 & "',`UDate`='" & Format(Now, "yyyy-MM-dd") & "' where `TestID`='" & Data(0) & "';"
                Else
                    Query1 = "INSERT INTO `" & ClientID & "`.`testdetails` Values ('" & Str.Replace("¦", "','") & "','" & Format(Now, "yyyy-MM-dd") & "');"
                End If

                Try
                    cn1.Open()
                    Dim scmd As New MySqlCommand(Query1, cn1)
                    Dim Rows As Integer = scmd.ExecuteNonQuery
                    If Rows > 0 Then

                    Else
                        MsgBox("Failed Updating Test " & TID)
                    End If
                    cn1.Close()
                Catch myerror As MySqlException
                    MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
                Finally
                    cn1.Dispose()
                End Try
            End If
        End If


    End Sub

    ''' <summary>
    ''' Stamps the Settings row whose item is TestUPD with the current time as dd-MM-yyyy HH:mm:ss,
    ''' unlike the yyyy-MM-dd dates written elsewhere. When no such row exists, nothing is inserted
    ''' and a message is shown.
    ''' </summary>
    Private Sub SaveUpdateDate()
        Query = "Update `" & ClientID & "`.`Settings` Set `Value`='" & Format(Now, "dd-MM-yyyy HH:mm:ss") & "' where `item` ='TestUPD' limit 1"
        Try
            cn.Open()
            Dim scmd As New MySqlCommand(Query, cn)
            Dim Rows As Integer = scmd.ExecuteNonQuery
            If Rows > 0 Then
            Else
                MsgBox("Updation Date is not Updated")
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Returns False both when no row is found and when the database call fails, so a connection
    ''' error looks like a missing test. An ID starting with "G" loses that letter and is matched
    ''' against group IDs. For example, "G12" looks up "12 " in TestGroup. Any other ID, including
    ''' an empty one, is matched against TestDetails.
    ''' </summary>
    Public Function TestExists(ByVal Testcode As String) As Boolean
        TestExists = False
        If Mid(Testcode, 1, 1) = "G" Then
            Query = "SELECT `GroupName` FROM `" & ClientID & "`.`TestGroup` where `ID`=@ID limit 1"
            Try
                cn.Open()
                Dim scmd As New MySqlCommand(Query, cn)
                scmd.Parameters.AddWithValue("@ID", Mid(Testcode, 2, Len(Testcode)) & " ")
                read = scmd.ExecuteReader
                If read.HasRows Then
                    TestExists = True
                Else
                    TestExists = False
                End If
                cn.Close()
            Catch myerrorReader As MySqlException
                MessageBox.Show("Cannot connect to database: " & myerrorReader.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
            Finally
                cn.Dispose()
            End Try
        Else
            Query = "SELECT `Name` FROM `" & ClientID & "`.`TestDetails` where `TestID`=@TestID limit 1"
            Try
                cn.Open()
                Dim scmd As New MySqlCommand(Query, cn)
                scmd.Parameters.AddWithValue("@TestID", Testcode & " ")
                read = scmd.ExecuteReader
                If read.HasRows Then
                    TestExists = True
                Else
                    TestExists = False
                End If
                cn.Close()
            Catch myerrorReader As MySqlException
                MessageBox.Show("Cannot connect to database: " & myerrorReader.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
            Finally
                cn.Dispose()
            End Try

        End If

    End Function
    ''' <summary>
    ''' Sets DayEndDate to the date of the latest closing, as yyyy-MM-dd. MAX over an empty table
    ''' still returns one row holding NULL, which is taken as yesterday. If the query fails,
    ''' DayEndDate keeps whatever it held before.
    ''' </summary>
    Private Sub LoadDayEndDate()
        Query = "SELECT date(Max(`Date`)) as `DDate` FROM `" & ClientID & "`.`Closing` ;"
        Try
            cn.Open()
            Dim scmd As New MySqlCommand(Query, cn)
            read = scmd.ExecuteReader
            If read.HasRows Then
                While read.Read
                    If IsDBNull(read("DDate")) Then
                        DayEndDate = Format(Now.Date.AddDays(-1), "yyyy-MM-dd")
                    Else
                        DayEndDate = Format(read("DDate"), "yyyy-MM-dd")
                    End If

                End While
            End If
            read.Close()
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Sizes the day grid to the space under the calendar and stretches the login panel to the
    ''' form's full outer size.
    ''' </summary>
    Private Sub mdiform_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        DGW1.Height = Me.Height - Calendar1.Height - 101
        LoginPanel.Left = 0
        LoginPanel.Top = 0
        LoginPanel.Height = Me.Height
        LoginPanel.Width = Me.Width
    End Sub

    ''' <summary>
    ''' PopulateTree reads SelectionRange.Start, so picking a range lists only its first day.
    ''' </summary>
    Private Sub Calendar1_DateSelected(sender As Object, e As DateRangeEventArgs) Handles Calendar1.DateSelected
        PopulateTree()

    End Sub
    ''' <summary>
    ''' The UPDATE has no WHERE clause, so every row in the Client table is marked expired.
    ''' </summary>
    Private Sub SetExpiry()
        Query = "UPDATE `" & ClientID & "`.`Client` SET `Expired` ='1';"
        Try
            cn.Open()
            Dim scmd As New MySqlCommand(Query, cn)
            Dim Rows As Integer = scmd.ExecuteNonQuery
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Both parameters go unused; the login is checked with the text in UserName and Password. A
    ''' non-empty reply from GetLogin is split on "¦" with the user ID first. A valid login leads
    ''' only to the change-password prompts below.
    ''' </summary>
    Private Sub verifyInput(ByVal UsrName As String, ByVal Passwd As String)
        Dim ID As String
        Dim NewPasswrd As String
        Dim Data As String()

        Try
            Dim resultset As String = GetLogin(UserName.Text, Password.Text)
            If resultset <> "" Then
                Data = resultset.Split("¦")

                ID = Data(0)
            Else

                ' Tries rises by one on each failure while below 3. A failure once it has reached
                ' 3 calls Application.Exit, which returns, so the message, log and clearing below
                ' still run before the application closes.
                If Tries < 3 Then
                    Tries = Tries + 1
                Else
                    Application.Exit()
                End If
                MsgBox("User Name or Password incorrect, Please try again")
                ' Only the first ten characters of the typed user name are logged.
                UpdateLog(Mid(UserName.Text, 1, 10), TechID, 54)
                UserName.Text = ""
                Password.Text = ""
                UserName.Focus()
                Exit Sub
            End If

            ' The new password must be non-blank after trimming and typed the same way twice. A
            ' blank entry or a cancelled box ends the change without a message.
            If ID <> "" Then
                NewPasswrd = InputBox("Please Enter New Password?")
                If Trim(NewPasswrd) <> "" Then
                    Dim RPassword As String = InputBox("Please Enter Same Password Once Again?")
                    If NewPasswrd = RPassword Then
                        ' setPassword returns the string "1" on success, and this comparison
                        ' treats it as the number 1; any other reply counts as failure.
                        If setPassword(ID, UserName.Text, Password.Text, NewPasswrd) = 1 Then
                            UserName.Text = ""
                            Password.Text = ""
                            UserName.Focus()
                            MsgBox("Password Successfully Updated, Please login with new Password", vbExclamation)
                            UpdateLog("ChangePass", 1, 12)
                        Else
                            MsgBox("Error Resetting Password. Please Try After Sometime...", vbInformation)
                            UpdateLog("ChgPwdErr", 1, 12)
                        End If
                        UserName.Text = ""
                        Password.Text = ""
                        UserName.Focus()
                    Else
                        MsgBox("The Passwords Doesn't Match!. Please Try Again")
                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Error Login " & ex.Message, "Error Login", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
        End Try

    End Sub
    ''' <summary>
    ''' Checks the login against the local login table instead of the server. The LIKE pattern with
    ''' "%" on both sides only narrows the candidates. The loop keeps a row only when its trimmed
    ''' user and password equal the inputs exactly, and the last such row wins. For example, typing
    ''' "ann" fetches a row for "joanne", but the exact check rejects it.
    ''' </summary>
    Private Sub verifyInput_offline(ByVal UsrName As String, ByVal Passwd As String)
        Dim NewPasswrd As String
        Dim Passwrd As String
        Dim NewPasswrd1 As String
        Dim UserDetail As String

        Query = "SELECT * FROM `" & ClientID & "`.`login` WHERE (USER like CONCAT('%', @UsrName, '%') AND PASSWORD like CONCAT('%', @Passwd, '%') )"
        Try
            cn.Open()
            Dim scmd As New MySqlCommand(Query, cn)
            scmd.Parameters.AddWithValue("@UsrName", UsrName)
            scmd.Parameters.AddWithValue("@Passwd", Passwd)
            read = scmd.ExecuteReader
            If read.HasRows Then
                While read.Read
                    If Trim(read.Item("USER")) = UsrName And Trim(read.Item("PASSWORD")) = Passwd Then
                        UserDetail = Trim(read.Item("USER"))
                        Passwrd = Trim(read.Item("PASSWORD"))
                    End If
                End While
            Else
                ' Failed tries are counted as in verifyInput. Exit Sub here still runs the Finally
                ' block, which disposes the connection.
                If Tries < 3 Then
                    Tries = Tries + 1
                Else
                    Application.Exit()
                End If
                MsgBox("User Name or Password incorrect, Please try again")
                UserName.Text = ""
                Password.Text = ""
                UserName.Focus()
                Exit Sub
            End If

            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try

        ' This runs after the connection has been disposed, so the prompts below do not hold it
        ' open. When rows came back but none matched exactly, this ends with the generic message.
        If UsrName = UserDetail And Passwd = Passwrd Then
            NewPasswrd = InputBox("Please Enter New Password?")
            If Trim(NewPasswrd) <> "" Then
                NewPasswrd1 = InputBox("Please Enter Same Password Once Again?")
                If NewPasswrd = NewPasswrd1 Then
                    setPassword_offline(UsrName, NewPasswrd)
                Else
                    MsgBox("The Passwords Doesn't Match!. Please Try Again")
                End If
            End If
        Else
            MsgBox("Please enter the correct User Name and Password")
        End If


    End Sub

    ''' <summary>
    ''' Sends the user ID, name, old and new password to the server's reset endpoint. Each one is
    ''' URL-escaped and joined by "¦" into the data parameter, and the separators themselves stay
    ''' unescaped. Only a reply of exactly "1" returns "1". Any other reply or any exception returns
    ''' "0", and exceptions are also shown as a message.
    ''' </summary>
    Private Function setPassword(ByVal UserID As String, ByVal UName As String, ByVal OldPasswd As String, ByVal NewPasswd As String) As String
        Dim ResetMessage As String = ""
        Dim ResetInfo As String = "0"

        Try
            Dim st As Stream
            Dim sr As StreamReader


            Dim request1 As WebRequest
            Dim response1 As WebResponse
            Dim Url As String = (My.Settings.OnlineServer & "/reset_pwd?Api_key=YOUR_API_KEY&data=" & Uri.EscapeDataString(UserID) & "¦" & Uri.EscapeDataString(UName) & "¦" & Uri.EscapeDataString(OldPasswd) & "¦" & Uri.EscapeDataString(NewPasswd))
            request1 = WebRequest.Create(Url)
            response1 = request1.GetResponse()
            st = response1.GetResponseStream()
            sr = New StreamReader(st)

            Dim ResetDetails As String = sr.ReadToEnd()
            sr.Close()
            response1.Close()

            If ResetDetails = "1" Then
                ResetInfo = ResetDetails
            Else
                ResetInfo = "0"
            End If

        Catch ex As Exception
            If ex.Message = "The remote name could not be resolved: '" & My.Settings.OnlineServer & "'" Then
                ResetMessage = "No Internet Connection !!! Please Check"
                ResetInfo = "0"
            Else
                ResetMessage = ex.Message
                ResetInfo = "0"
            End If
            MsgBox(ResetMessage, vbInformation)
        End Try
        Return ResetInfo
    End Function

    ''' <summary>
    ''' Sets the new password on every row whose USER equals the name exactly. More than zero
    ''' affected rows counts as success, and both outcomes are logged.
    ''' </summary>
    Private Sub setPassword_offline(ByVal nUsrName As String, ByVal NewPasswd As String)
        Query = "UPDATE `" & ClientID & "`.`login` SET `PASSWORD` =@NewPasswd WHERE `USER` = @nUsrName;"
        Try
            cn.Open()
            Dim scmd As New MySqlCommand(Query, cn)
            scmd.Parameters.AddWithValue("@NewPasswd", NewPasswd)
            scmd.Parameters.AddWithValue("@nUsrName", nUsrName)
            Dim Rows As Integer = scmd.ExecuteNonQuery
            If Rows > 0 Then
                MsgBox("Password Successfully Updated, Please login with new Password")
                UpdateLog("ChangePass", 1, 12)
            Else
                MsgBox("Password is not Updated, Please try again later")
                UpdateLog("ChangePass Error", 1, 12)
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try

    End Sub



    ''' <summary>
    ''' Returns True when at least one row has exactly this User. A database error shows a message
    ''' and returns False, the same as an unknown user.
    ''' </summary>
    Private Function UserExists(ByVal UserName As String) As Boolean
        UserExists = False
        Query = "SELECT `ID` FROM `" & ClientID & "`.`login` where `User`=@User;"
        Try
            cn.Open()
            Dim scmd As New MySqlCommand(Query, cn)
            scmd.Parameters.AddWithValue("@User", UserName)
            read = scmd.ExecuteReader
            If read.HasRows Then
                UserExists = True
            Else
                UserExists = False
            End If
            read.Close()
            cn.Close()
        Catch myerrorReader As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerrorReader.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
    End Function
End Class
