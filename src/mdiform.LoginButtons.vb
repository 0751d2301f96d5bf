Imports System
Imports MySql.Data.MySqlClient
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.Interaction
Imports Microsoft.VisualBasic.Strings
Imports SC = System.Security.Cryptography
Imports System.Threading
Partial Public Class mdiform
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

    ''' <summary>
    ''' Handles a login attempt in two stages. First it asks the online server through GetLogin.
    ''' When that returns "1" or throws, it looks the user up in the local login table instead. The
    ''' state variable carries the outcome ("Success", "Error", "Fail") to the second half, which
    ''' sets Status and the caption from the mode letter and then shows or hides menu items by
    ''' Status. Later code treats a hidden login panel as the sign of success.
    ''' </summary>
    Private Sub BtnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnGo.Click
        Dim USERMODE As String
        Dim userPassword As String
        Dim fullName As String
        Dim USER As String
        Dim state As String = "NoConnection"
        Try
            ' GetLogin returns "" when the server rejects the credentials and "1" when the request
            ' failed. Otherwise it returns a "¦"-separated record of ID, mode letter and full
            ' name.
            Dim LogType As String = GetLogin(UserName.Text, Password.Text)
            If LogType <> "" Then
                If LogType = "1" Then
                    MsgBox("Error Connecting Server, Trying Offline Login", MsgBoxStyle.Information)
                    state = "Error"
                Else
                    ' A reply with fewer than three fields throws IndexOutOfRangeException in the
                    ' lines below. The Catch turns that into the "Error" state, so the local table
                    ' is tried.
                    Dim USERDATA() As String = LogType.Split("¦")
                    TechID = USERDATA(0)
                    USERMODE = USERDATA(1)
                    fullName = USERDATA(2)
                    ' Caches the credentials and mode letter in the local login table, so the
                    ' "Error" path can accept this user when the server is unreachable. TechID is
                    ' passed as the flag value.
                    Save_Password_Offline(UserName.Text, Password.Text, USERMODE, fullName, TechID)
                    state = "Success"
                End If
            Else
                ' Failures are counted in the shared Tries field. Once it has reached 3, the next
                ' rejection exits the application instead of incrementing.
                If Tries < 3 Then
                    Tries = Tries + 1
                Else
                    Application.Exit()
                End If
                MsgBox("User Name or Password incorrect, Please try again")
                state = "Fail"
                ' Event 54 records the failed attempt under the first ten characters of the typed
                ' user name. Mid does not fail when the name is shorter.
                UpdateLog(Mid(UserName.Text, 1, 10), TechID, 54)
                ' After an online rejection, the cached password for this user name is overwritten
                ' with a random 32-digit hex GUID and mode "T". The local fallback therefore stops
                ' accepting whatever password was cached before.
                Save_Password_Offline(UserName.Text, Guid.NewGuid().ToString("N"), "T", fullName, TechID)
                UserName.Text = ""
                Password.Text = ""
                UserName.Focus()
                ' Returning here skips all role handling, so the menus and caption keep their
                ' previous state.
                Return
            End If
        Catch Ex As Exception
            ' Reached for exceptions thrown while handling GetLogin's result, such as a short
            ' record, or from Save_Password_Offline, which only catches MySqlException. The
            ' attempt then falls back to the local table.
            MessageBox.Show("Error Login " & Ex.Message, "Error Login", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
            state = "Error"
        Finally

        End Try

        If state = "Error" Then
            ' Only ClientID is concatenated into the statement, as the schema name. The typed user
            ' name and password are passed as parameters.
            Query = "SELECT * FROM `" & ClientID & "`.`login` WHERE (USER = @user AND PASSWORD = @password )"
            Try
                cn.Open()
                Dim cmd As New MySqlCommand(Query, cn)
                cmd.Parameters.AddWithValue("@user", UserName.Text)
                cmd.Parameters.AddWithValue("@password", Password.Text)
                read = cmd.ExecuteReader
                ' If several rows match, the values from the last row read are the ones kept.
                If read.HasRows Then
                    While read.Read
                        TechID = Trim(read("ID"))
                        USER = Trim(read("USER")).ToUpper
                        userPassword = Trim(read("PASSWORD")).ToUpper
                        USERMODE = Trim(read("MODE"))
                        fullName = Trim(read("USERNAME"))
                    End While
                Else
                    ' Same counting rule as the online rejection. The Return below still runs the
                    ' Finally, so cn is disposed.
                    If Tries < 3 Then
                        Tries = Tries + 1
                    Else
                        Application.Exit()
                    End If
                    MsgBox("User Name or Password incorrect, Please try again")
                    UpdateLog(Mid(UserName.Text, 1, 10), TechID, 54) 'eventid 54 -Failed login attempt
                    UserName.Text = ""
                    Password.Text = ""
                    UserName.Focus()
                    Return
                End If
                cn.Close()
            Catch myerror As MySqlException
                ' After a connection failure USER and userPassword stay unset, so the comparisons
                ' below normally fall through to the incorrect-password message.
                MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
            Finally
                cn.Dispose()
            End Try
            ' Both sides are upper-cased, so user name and password match case-insensitively here.
            ' The mode letter decides Status: A and S give 1, C gives 2, T gives 3 and U gives 4.
            ' On this local path the caption shows the login name rather than the full name.
            If UserName.Text.ToUpper = USER And Password.Text.ToUpper = userPassword And USERMODE = "A" Then
                Status = 1
                Technician = USER
                Text = LabName & " - ( Lab Code : " & LabCode & " )    [ Logged in User :  " & Technician & " ] - * ADMIN *"
                LoginPanel.Hide()
            ElseIf UserName.Text.ToUpper = USER And Password.Text.ToUpper = userPassword And USERMODE = "S" Then
                Status = 1
                Technician = USER
                Text = LabName & " - ( Lab Code : " & LabCode & " )    [ Logged in User :  " & Technician & " ]  - * SUPER ADMIN *"
                LoginPanel.Hide()
            ElseIf UserName.Text.ToUpper = USER And Password.Text.ToUpper = userPassword And USERMODE = "C" Then
                Status = 2
                Technician = USER
                Text = LabName & " - ( Lab Code : " & LabCode & " )    [ Logged in User :  " & Technician & " ]- * LAB INCHARGE *"
                LoginPanel.Hide()
            ElseIf UserName.Text.ToUpper = USER And Password.Text.ToUpper = userPassword And USERMODE = "T" Then
                Status = 3
                Technician = USER
                Text = LabName & " - ( Lab Code : " & LabCode & " )    [ Logged in User :  " & Technician & " ] - * TECHNICIAN *"
                LoginPanel.Hide()
            ElseIf UserName.Text.ToUpper = USER And Password.Text.ToUpper = userPassword And USERMODE = "U" Then
                Status = 4
                Technician = USER
                Text = LabName & " - ( Lab Code : " & LabCode & " )    [ Logged in User :  " & Technician & " ] - * NORMAL USER *"
                LoginPanel.Hide()
            Else
                ' A matched row with an unknown mode letter also ends here. The login panel stays
                ' visible, which the check after UpdateDayStartDate relies on.
                MsgBox("User Name or Password incorrect, Please try again")
                UpdateLog(Mid(UserName.Text, 1, 10), TechID, 54) 'eventid 54 -Failed login attempt
            End If
        ElseIf state = "Success" Then
            ' Online success maps mode letters exactly as the local path does, but the caption
            ' shows the full name returned by the server.
            If USERMODE = "S" Then
                Status = 1
                Technician = fullName
                Text = LabName & " - ( Lab Code : " & LabCode & " )    [ Logged in User :  " & Technician & " ]  - * SUPER ADMIN *"
                LoginPanel.Hide()
            ElseIf USERMODE = "A" Then
                Status = 1
                Technician = fullName
                Text = LabName & " - ( Lab Code : " & LabCode & " )    [ Logged in User :  " & Technician & " ] - * ADMIN *"
                LoginPanel.Hide()
            ElseIf USERMODE = "C" Then
                Status = 2
                Technician = fullName
                Text = LabName & " - ( Lab Code : " & LabCode & " )    [ Logged in User :  " & Technician & " ]- * LAB INCHARGE *"
                LoginPanel.Hide()
            ElseIf USERMODE = "T" Then
                Status = 3
                Technician = fullName
                Text = LabName & " - ( Lab Code : " & LabCode & " )    [ Logged in User :  " & Technician & " ] - * TECHNICIAN *"
                LoginPanel.Hide()
            ElseIf USERMODE = "U" Then
                Status = 4
                Technician = fullName
                Text = LabName & " - ( Lab Code : " & LabCode & " )    [ Logged in User :  " & Technician & " ] - * NORMAL USER *"
                LoginPanel.Hide()
            Else
                MsgBox("User Name or Password incorrect, Please try again")
                UpdateLog(Mid(UserName.Text, 1, 10), TechID, 54) 'eventid 54 -Failed login attempt
            End If
        Else
            ' Any other state leaves without touching the menus or logging.
            Exit Sub
        End If


        ' Runs after both paths, including the branches that only reported an incorrect password,
        ' because those branches do not return.
        UpdateDayStartDate()

        ' A hidden login panel is the only sign that a role branch succeeded. In that case event
        ' 52 is logged and the idle timer restarted; PreFilterMessage then keeps resetting the
        ' timer on input until the screen locks again.
        If LoginPanel.Visible = False Then
            UpdateLog(Mid(Technician, 1, 10), TechID, 52) 'eventid 52 -successful login
            Timer1.Enabled = True
        End If

        ' Status 4 disables items rather than hiding them. Statuses 3 and 2 hide the same set of
        ' items as each other.
        If Status = 4 Then
            ToolS1.Enabled = False
            dtRpt.Enabled = True
            EditLabinfo.Enabled = False
            CreateDataStructureToolStripMenuItem.Visible = False
            TlsOutLabs.Visible = False
            tlsOutSource.Visible = False
            TestEdit.Enabled = False
            tlsLocks.Enabled = False

            TestGroupEditer.Enabled = False
            EditDefaultValuesToolStripMenuItem.Enabled = False
            tlsEnableCollection.Visible = False
            tlsPDFConversion.Visible = False
        ElseIf Status = 3 Then
            ToolS1.Enabled = True
            dtRpt.Enabled = True
            dtRpt.Enabled = True
            UserAdmin.Visible = False
            tlsSigns.Visible = False
            Settings.Visible = False
            EditLabinfo.Visible = False
            CreateDataStructureToolStripMenuItem.Visible = False

            TlsOutLabs.Visible = False
            tlsOutSource.Visible = False
            TestEdit.Visible = False
            tlsLocks.Visible = False

            TestGroupEditer.Visible = False
            EditDefaultValuesToolStripMenuItem.Visible = False
            tlsEnableCollection.Visible = False
            tlsPDFConversion.Visible = False
        ElseIf Status = 2 Then
            ToolS1.Enabled = True
            dtRpt.Enabled = True
            UserAdmin.Visible = False
            tlsSigns.Visible = False
            Settings.Visible = False
            EditLabinfo.Visible = False
            CreateDataStructureToolStripMenuItem.Visible = False

            TlsOutLabs.Visible = False
            tlsOutSource.Visible = False
            TestEdit.Visible = False
            tlsLocks.Visible = False

            TestGroupEditer.Visible = False
            EditDefaultValuesToolStripMenuItem.Visible = False
            tlsEnableCollection.Visible = False
            tlsPDFConversion.Visible = False
        ElseIf Status = 1 Then
            ' The administrator branch re-enables and re-shows every item explicitly. The form
            ' survives lock-screen re-logins, so an earlier lower-role login in the same session
            ' may have hidden or disabled these items.
            ToolS1.Enabled = True
            dtRpt.Enabled = True
            UserAdmin.Enabled = True
            tlsSigns.Enabled = True
            Settings.Enabled = True

            UserAdmin.Visible = True
            tlsSigns.Visible = True
            Settings.Visible = True
            EditLabinfo.Enabled = True
            EditLabinfo.Visible = True
            CreateDataStructureToolStripMenuItem.Visible = True
            CreateDataStructureToolStripMenuItem.Enabled = True

            TlsOutLabs.Enabled = True
            tlsOutSource.Enabled = True
            TestEdit.Enabled = True
            tlsLocks.Enabled = True

            TestGroupEditer.Enabled = True
            EditDefaultValuesToolStripMenuItem.Enabled = True

            TlsOutLabs.Visible = True
            tlsOutSource.Visible = True
            TestEdit.Visible = True
            tlsLocks.Visible = True

            TestGroupEditer.Visible = True
            EditDefaultValuesToolStripMenuItem.Visible = True
            tlsEnableCollection.Visible = True
            tlsPDFConversion.Visible = True
        End If


        ' Clears the password so the field is empty when the idle timer or LockScreen1 shows the
        ' panel again.
        Password.Text = ""

        ' The download item follows the LockDownloads setting on every login, whatever the role.
        If My.Settings.LockDownloads = True Then
            ToolStripMenuItem2.Enabled = False
        Else
            ToolStripMenuItem2.Enabled = True
        End If


        ' If the customer1 form is visible, focus goes to its title field when CusStart is "title"
        ' in any case, and to its name field otherwise.
        Dim custmerChecker = customer1.Visible
        If custmerChecker = True Then
            If CusStart.ToLower = "title" Then
                customer1.CusTitle.Focus()
            Else
                customer1.CusName.Focus()
            End If
        Else

        End If
    End Sub
    ''' <summary>
    ''' Enter in the user name moves to the password. Enter in the password (Password_KeyDown)
    ''' clicks BtnGo, so the whole login can be done from the keyboard.
    ''' </summary>
    Private Sub UserName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles UserName.KeyDown
        If e.KeyCode = Keys.Enter Then
            Password.Focus()
        End If
    End Sub

    Private Sub UserName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles UserName.KeyPress
        ' Setting Handled drops the apostrophe keystroke before it reaches the text box.
        ' Password_KeyPress does the same for the password field.
        If e.KeyChar = "'" Then
            e.Handled = True
        End If
    End Sub

    Private Sub UserName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserName.TextChanged

    End Sub

    Private Sub Password_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Password.KeyDown
        If e.KeyCode = Keys.Enter Then
            BtnGo.PerformClick()
        End If
    End Sub

    Private Sub Password_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Password.KeyPress
        If e.KeyChar = "'" Then
            e.Handled = True
        End If
    End Sub

    Private Sub Password_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Password.TextChanged

    End Sub

    Private Sub About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles About.Click
        DlgAbout.ShowDialog()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Accounts named "labowner" or "user", compared case-insensitively, are refused a password
        ' change. For any other name, the typed user name and password go to verifyInput.
        If Not (UserName.Text.ToLower = "labowner") And Not (UserName.Text.ToLower = "user") Then
            verifyInput(UserName.Text, Password.Text)
        Else
            MsgBox("You Cannot Change The Password. Please Contact Administrator !!!", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub UserAdmin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UserAdmin.Click
        FrmUsers.Show()
    End Sub

    Private Sub Settings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Settings.Click
        FrmSettings.Show()
        FrmSettings.BringToFront()
    End Sub

    ''' <summary>
    ''' Adds to the doctors and Location lookup tables any names first seen today in bill and
    ''' Customer. Each section runs only when its setting is "yes" in any case. Both sections share
    ''' one open connection and the list an.
    ''' </summary>
    Private Sub UpdateDrAndLocation()
        Dim an As ArrayList = New ArrayList
        Try
            cn.Open()
            If AutoSaveDoctors.ToLower = "yes" Then
                ' The NOT IN subquery leaves out names already in the doctors table, so only new
                ' names are inserted. Null and blank names are filtered out in the loop below.
                Query = "SELECT DISTINCT DOCTOR   FROM " & ClientID & ".bill where DATE(Date) = DATE(NOW()) and doctor not in (select distinct `name` from  " & ClientID & ".doctors)"
                Dim cmd As New MySqlCommand(Query, cn)
                read = cmd.ExecuteReader
                If read.HasRows Then
                    While read.Read
                        If Not IsDBNull(read("Doctor")) Then
                            If Not Trim(read("Doctor")) = "" Then
                                an.Add(Trim(read("Doctor")))
                            End If
                        Else

                        End If
                    End While
                End If
                ' The reader must be closed before the inserts, because the MySQL connector allows
                ' only one open reader per connection.
                read.Close()
                For Each i In an
                    Query = "INSERT INTO  `" & ClientID & "`.`doctors`(`Name`)" & "VALUES(@name)"
                    Dim Cmd3 = New MySqlCommand(Query, cn)
                    Cmd3.Parameters.AddWithValue("@name", i)
                    Dim rowCount3 As Integer
                    rowCount3 = Cmd3.ExecuteNonQuery()
                    ' A zero row count only shows a message; the loop continues with the next
                    ' name.
                    If rowCount3 > 0 Then
                    Else
                        MsgBox("Record is not Inserted")
                    End If
                Next
            End If


            If AutoSaveLocations.ToLower = "yes" Then
                Query = "SELECT DISTINCT Location   FROM " & ClientID & ".Customer where DATE(Date) = DATE(NOW()) and Location not in (select distinct `Location` from  " & ClientID & ".Location)"
                ' The list is cleared so that doctor names collected above are not inserted as
                ' locations.
                an.Clear()
                Dim cmd = New MySqlCommand(Query, cn)
                read = cmd.ExecuteReader
                If read.HasRows Then
                    While read.Read
                        If Not IsDBNull(read("Location")) Then
                            If Not Trim(read("Location")) = "" Then
                                an.Add(Trim(read("Location")))
                            End If
                        Else

                        End If
                    End While
                End If
                read.Close()
                For Each i In an
                    Query = "INSERT INTO  `" & ClientID & "`.`Location`(`Location`)" & "VALUES(@location)"
                    Dim Cmd3 = New MySqlCommand(Query, cn)
                    Cmd3.Parameters.AddWithValue("@location", i)
                    Dim rowCount3 As Integer
                    rowCount3 = Cmd3.ExecuteNonQuery()
                    If rowCount3 > 0 Then
                    Else
                        MsgBox("Record is not Inserted")
                    End If
                Next
            End If

            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            ' Only MySqlException is caught, but this Finally still disposes cn when any other
            ' exception escapes.
            cn.Dispose()
        End Try
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Has no Handles clause. FrmDrList is shared with DoctorsList_Click, and only its caption
    ''' distinguishes "Executives" from "Doctors".
    ''' </summary>
    Private Sub tlsExec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        With FrmDrList
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
            .Text = "Executives"
        End With
    End Sub

    Private Sub EditLabinfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditLabinfo.Click
        With FrmLabSettings
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub

    ''' <summary>
    ''' Handles ExtendLicense1.Click, whatever its name suggests.
    ''' </summary>
    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtendLicense1.Click
        ExtendLicense()
    End Sub

End Class
