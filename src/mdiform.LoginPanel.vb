Imports System
Imports System.IO
Imports System.IO.Ports
Imports System.Math
Imports System.Threading
Imports System.Drawing.Printing
Imports System.Text
Imports System.Net
Imports MySql.Data.MySqlClient

Partial Public Class mdiform
    Inherits System.Windows.Forms.Form
    Implements System.Windows.Forms.IMessageFilter

    ''' <summary>
    ''' Kept as a string because it is concatenated into the mysqldump --port argument. The integer
    ''' literal converts to "3306".
    ''' </summary>
    Public MySQLPort As String = 3306

    ''' <summary>
    ''' Declared without a type, so it is an Object holding the path of Settings.ini beside the
    ''' executable.
    ''' </summary>
    Public iniFile = Application.StartupPath & "\Settings.ini"
    ''' <summary>
    ''' Host name passed to mysqldump by Backup_Click.
    ''' </summary>
    Public IPAddress As String = "localhost"
    Public CBCMake As String = "Mindray"
    Private TestUPD As String = "2022-01-01"
    Public Country As String = ""
    Public Greeting As String = ""
    Public Currency As String = ""
    Public UPI As String = ""
    ''' <summary>
    ''' Schema name inserted into every query and backup command in this class. It is read from
    ''' settings once, when the form is constructed.
    ''' </summary>
    Public ClientID As String = My.Settings.Client
    Dim readBuffer As String = String.Empty
    ''' <summary>
    ''' Three elements, indexes 0 to 2.
    ''' </summary>
    Private byteEnd(2) As Char

    Public rptFontname As String = "Arial"
    ''' <summary>
    ''' The string "10" is converted to the integer 10 at initialisation.
    ''' </summary>
    Public rptFontsize As Integer = "10"
    Public PrintEosin As Boolean = False
    Public EmpDetails As New Dictionary(Of String, String)
    Public FilePath As String = Application.StartupPath & "\employees.txt"
    Public folderpath As String = Application.StartupPath
    Private Uploading As Boolean = False
    Public Branches As New Dictionary(Of String, String)
    Public BranchCode As New Dictionary(Of String, String)
    Public BranchShCode As New Dictionary(Of String, String)
    Public BranchEmails As New Dictionary(Of String, String)
    Public BranchPhones As New Dictionary(Of String, String)
    Public AutoDr As New AutoCompleteStringCollection
    Public AutoLoc As New AutoCompleteStringCollection
    Public DayStartDate As String = ""
    Public DayStartTime As String = ""
    Private DisplayMessage As Boolean = False
    ''' <summary>
    ''' Decides whether Backup_Click shows its completion message.
    ''' </summary>
    Private BackupALert As Boolean = True

    Private Sub Save_Password_Offline(ByVal nUsrName As String, ByVal NewPasswd As String, ByVal NewMode As String, ByVal NFullName As String, ByVal UFlag As String)
        If UserExists(nUsrName) Then
            Query = "UPDATE `" & ClientID & "`.`login` SET `PASSWORD` = @Passwd, `MODE` = @Mode, `Flag` = @Flag WHERE `USER` = @User;"
        Else
            Query = "Insert into `" & ClientID & "`.`login` (`user`,`Password`,`Mode`,`UserName`,`Flag`) values (@User,@Passwd,@Mode,@FullName,@Flag)"
        End If

        Try
            cn.Open()
            Dim cm As New MySqlCommand(Query, cn)
            cm.Parameters.AddWithValue("@User", nUsrName)
            cm.Parameters.AddWithValue("@Passwd", NewPasswd)
            cm.Parameters.AddWithValue("@Mode", NewMode)
            cm.Parameters.AddWithValue("@FullName", NFullName)
            cm.Parameters.AddWithValue("@Flag", UFlag)
            Dim res As Integer = cm.ExecuteNonQuery
            ' No rows affected is reported as a caching error, but the caller's login continues.
            If res > 0 Then
            Else
                MsgBox("Error Caching User Details !", MsgBoxStyle.Exclamation)
            End If

            cn.Close()

        Catch myerror As MySql.Data.MySqlClient.MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            ' cn is disposed on every path. Exceptions other than MySqlException propagate to the
            ' caller after this runs.
            cn.Dispose()

        End Try

    End Sub
    ''' <summary>
    ''' Registered as an application-wide filter in New. It restarts Timer1 on every keyboard
    ''' message (0x100 to 0x109) and mouse message (0x200 to 0x20E), so the lock screen appears only
    ''' after a full timer interval without input. The result is never assigned, so the function
    ''' returns False and every message is still delivered.
    ''' </summary>
    Public Function PreFilterMessage(ByRef m As System.Windows.Forms.Message) As Boolean Implements System.Windows.Forms.IMessageFilter.PreFilterMessage


        If (((m.Msg >= &H100) And (m.Msg <= &H109)) Or ((m.Msg >= &H200) And (m.Msg <= &H20E))) Then
            Me.Timer1.Stop()
            Me.Timer1.Start()
        End If

    End Function
    ''' <summary>
    ''' The filter and timer are set up after InitializeComponent, which creates Timer1. Enabling
    ''' the timer here arms the idle lock from launch.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Application.AddMessageFilter(Me)
        Timer1.Enabled = True
    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Stopped first so the panel is shown once per idle period. A successful login in
        ' BtnGo_Click enables the timer again.
        Timer1.Stop()
        LoginPanel.Show()
        UserName.Focus()

    End Sub
    Private Sub LockScreen1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LockScreen1.Click
        ' Centres Login1 on the form before showing the panel. LoginPanel_Resize centres it on the
        ' panel instead.
        Login1.Left = (Me.Width / 2) - (Login1.Width / 2)
        Login1.Top = (Me.Height / 2) - (Login1.Height / 2)
        LoginPanel.Show()
        UserName.Focus()
    End Sub

    ''' <summary>
    ''' Dumps the ClientID schema with mysqldump.exe from the application folder into BackupFolder.
    ''' When BackupFolder2 is set, it also writes a gzip copy there. Nothing happens if BackupFolder
    ''' is empty. A missing folder is created, and failure to create either folder stops the backup.
    ''' </summary>
    Private Sub Backup_Click(sender As Object, e As EventArgs) Handles Backup.Click
        If My.Settings.BackupFolder <> "" Then 'if setting is not set. do not take backup
            If Not System.IO.Directory.Exists(My.Settings.BackupFolder) Then
                Try
                    System.IO.Directory.CreateDirectory(My.Settings.BackupFolder)
                Catch ex As Exception
                    MsgBox("Cannot Create Backup Folder 1 ...", MsgBoxStyle.Critical)
                    Return
                End Try
            End If
            If My.Settings.BackupFolder2 <> "" Then
                If Not System.IO.Directory.Exists(My.Settings.BackupFolder2) Then
                    Try
                        System.IO.Directory.CreateDirectory(My.Settings.BackupFolder2)
                    Catch ex As Exception
                        MsgBox("Cannot Create Backup Folder 2 ...", MsgBoxStyle.Critical)
                        Return
                    End Try
                End If
            End If
            ' The folder is concatenated directly, so the setting must end with a path separator.
            ' The name is the day in dd-MMM-yy form, then "-", ClientID and "-Backup.sql". A file
            ' that already exists for today triggers a confirmation prompt before the dump writes
            ' to that same name.
            Dim filenaME As String = My.Settings.BackupFolder & Format(Now, "dd-MMM-yy") & "-" & ClientID & "-Backup.sql"
            If System.IO.File.Exists(filenaME) Then
                '   File already exists in directory
                If MsgBox("Do You Want To Take Backup Now ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information) = vbYes Then
                    Dim backupProcess As New Process()
                    Try

                        'BACKUP

                        Dim filenameprim As String = My.Settings.BackupFolder & Format(Now, "dd-MMM-yy") & "-" & ClientID & "-Backup.sql"
                        Try
                            backupProcess.StartInfo.FileName = Path.Combine(Application.StartupPath, "mysqldump.exe")
                            backupProcess.StartInfo.WorkingDirectory = Application.StartupPath
                            backupProcess.StartInfo.Arguments = "--host=" & IPAddress & " --port=" & MySQLPort & " --user=laboratory " & ClientID & " -r """ & filenameprim & """"
                            ' The password goes in the dump's environment, not on its command line.
                            backupProcess.StartInfo.UseShellExecute = False
                            backupProcess.StartInfo.CreateNoWindow = True
                            backupProcess.StartInfo.EnvironmentVariables("MYSQL_PWD") = "YOUR_DB_PASSWORD"
                            backupProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                            backupProcess.Start()
                            ' WaitForExit blocks the UI thread until the dump finishes, so the
                            ' compression step below sees the completed file.
                            backupProcess.WaitForExit()
                            If My.Settings.BackupFolder2 <> "" Then
                                ' The compressed name carries no date, so each backup replaces the
                                ' previous copy in BackupFolder2.
                                Dim gzFilename As String = My.Settings.BackupFolder2 & LabCode & "-" & ClientID & "-Backup.sql.gz"
                                Dim filenamepr As String = My.Settings.BackupFolder & Format(Now, "dd-MMM-yy") & "-" & ClientID & "-Backup.sql"
                                If System.IO.File.Exists(filenamepr) Then
                                    CompressGZip(filenamepr, gzFilename, System.Text.Encoding.Unicode)
                                End If
                            End If
                            If BackupALert Then
                                MsgBox("Data Backup Completed ... ", MsgBoxStyle.Information)
                            End If
                        Catch ex As Exception
                            ' Any failure starting the dump or compressing it is shown, using its
                            ' message as both text and title.
                            MsgBox(ex.Message, MsgBoxStyle.Critical, ex.Message)
                        Finally
                            backupProcess.Close()
                        End Try

                    Finally
                        If backupProcess IsNot Nothing Then backupProcess.Dispose()
                    End Try

                End If
            Else
                ' No file exists for today yet, so the same dump and compression run without
                ' asking.
                Try
                    Dim backupProcess As New Process()
                    Try

                        'BACKUP

                        Dim filenameprim As String = My.Settings.BackupFolder & Format(Now, "dd-MMM-yy") & "-" & ClientID & "-Backup.sql"
                        Try
                            backupProcess.StartInfo.FileName = Path.Combine(Application.StartupPath, "mysqldump.exe")
                            backupProcess.StartInfo.WorkingDirectory = Application.StartupPath
                            backupProcess.StartInfo.Arguments = "--host=" & IPAddress & " --port=" & MySQLPort & " --user=laboratory " & ClientID & " -r """ & filenameprim & """"
                            ' The password goes in the dump's environment, not on its command line.
                            backupProcess.StartInfo.UseShellExecute = False
                            backupProcess.StartInfo.CreateNoWindow = True
                            backupProcess.StartInfo.EnvironmentVariables("MYSQL_PWD") = "YOUR_DB_PASSWORD"
                            backupProcess.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
                            backupProcess.Start()
                            backupProcess.WaitForExit()
                            If My.Settings.BackupFolder2 <> "" Then
                                Dim gzFilename As String = My.Settings.BackupFolder2 & LabCode & "-" & ClientID & "-Backup.sql.gz"
                                Dim filenamepr As String = My.Settings.BackupFolder & Format(Now, "dd-MMM-yy") & "-" & ClientID & "-Backup.sql"
                                If System.IO.File.Exists(filenamepr) Then
                                    CompressGZip(filenamepr, gzFilename, System.Text.Encoding.Unicode)
                                End If
                            End If
                            If BackupALert Then
                                MsgBox("Data Backup Completed ... ", MsgBoxStyle.Information)
                            End If
                        Catch ex As Exception
                            MsgBox(ex.Message, MsgBoxStyle.Critical, ex.Message)
                        Finally
                            backupProcess.Close()
                        End Try
                    Finally
                        If backupProcess IsNot Nothing Then backupProcess.Dispose()
                    End Try
                Catch ex As Exception
                    MsgBox("Error During Backup " & ex.Message)
                End Try
            End If
        End If
    End Sub

    Private Sub TestGroupEditer_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TestGroupEditer.Click
        With TestGroup
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub

    Private Sub Calendar1_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles Calendar1.DateChanged

    End Sub

    Private Sub TreeView1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    End Sub

    Private Sub TreeView1_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs)
    End Sub

    ''' <summary>
    ''' A click in the first column opens the bill form with the row's first cell in TxtBill. A
    ''' click in any other column opens the tech form with that same value in TxtSid. Nothing opens
    ''' when the value is empty.
    ''' </summary>
    Private Sub DGW1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellClick
        Dim time As String
        Dim lname As String
        If DGW1.CurrentCell.ColumnIndex = 0 Then
            lname = DGW1.CurrentRow.Cells(0).Value
            time = DGW1.CurrentRow.Cells(1).Value
            If lname <> "" Then
                FrmBill.Show()
                FrmBill.BringToFront()
                FrmBill.TxtBill.Text = lname
            End If
        Else
            lname = DGW1.CurrentRow.Cells(0).Value
            time = DGW1.CurrentRow.Cells(1).Value
            If lname <> "" Then
                tech.Show()
                tech.BringToFront()
                tech.TxtSid.Text = lname
            End If
        End If
    End Sub

    Private Sub TestEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TestEdit.Click
        With FrmTestEdit
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub

    Private Sub DoctorsList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DoctorsList.Click
        With FrmDrList
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
            .Text = "Doctors"
        End With
    End Sub

    Private Sub LoginPanel_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles LoginPanel.Paint

    End Sub

    ''' <summary>
    ''' Keeps Login1 centred on the panel while the login box is visible, then returns focus to the
    ''' user name.
    ''' </summary>
    Private Sub LoginPanel_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles LoginPanel.Resize
        If Login1.Visible Then
            Login1.Left = (LoginPanel.Width / 2) - (Login1.Width / 2)
            Login1.Top = (LoginPanel.Height / 2) - (Login1.Height / 2)

            UserName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Asks the server named by the OnlineServer setting whether the credentials are valid. User
    ''' and password are joined with "¦" and URL-escaped into the query string. The result is ""
    ''' when the server rejects them, "1" for any exception, and otherwise the reply with braces
    ''' removed, which BtnGo_Click splits into ID, mode and full name.
    ''' </summary>
    Private Function GetLogin(ByVal User As String, ByVal Pass As String) As String
        GetLogin = ""
        Dim message2 As String = ""

        Try
            Dim url As String = My.Settings.OnlineServer & "/chk_log?Api_key=YOUR_API_KEY&data=" & Uri.EscapeDataString(User & "¦" & Pass)
            Dim request As WebRequest = WebRequest.Create(url)
            Dim Responsefromserver As String
            Using response As WebResponse = request.GetResponse()
                Using dataStream As Stream = response.GetResponseStream()
                    Using reader As New StreamReader(dataStream)
                        Responsefromserver = reader.ReadToEnd()
                    End Using
                End Using
            End Using
            ' Only an exact "0" counts as rejection here. An empty reply also ends as "" and is
            ' therefore treated as a rejection by the caller.
            If Responsefromserver <> "0" Then
                message2 = Responsefromserver.Replace("{", "").Replace("}", "")
            Else
                message2 = ""
            End If
        Catch ex As System.Exception
            ' Both branches give "1". The ex.Message assigned to GetLogin is replaced by the final
            ' assignment below.
            If ex.Message.Contains("The remote name could not be resolved") Then
                message2 = "1"
            Else
                GetLogin = ex.Message
                message2 = "1"
            End If
        End Try
        GetLogin = message2
    End Function

    ''' <summary>
    ''' Gates a login against OpeningTime, expected as "h.mm AM" or "h.mm PM". It returns True when
    ''' the current time is not past opening time, or when a one-time code is entered correctly.
    ''' Three wrong codes return False.
    ''' </summary>
    Private Function CheckOpeningTime() As Boolean
        Dim hr As Integer
        Dim Mn As Integer
        Dim dif As String


        CheckOpeningTime = False ' By Default Returns False
        ' The last two characters select AM or PM. PM adds 12 to hours below 12, so "2.15 PM"
        ' gives hr 14 and "12.10 PM" stays 12. Minutes come from the text between "." and the
        ' first space, 15 in that example.
        If OpeningTime.Substring(OpeningTime.Length - 2, 2).ToUpper = "PM" Then
            If OpeningTime.Split(".")(0) < 12 Then
                hr = OpeningTime.Split(".")(0) + 12
            Else
                hr = OpeningTime.Split(".")(0)
            End If
        Else
            hr = OpeningTime.Split(".")(0)
        End If

        Mn = OpeningTime.Split(".")(1).Split(" ")(0)

        Dim NH As Integer = Now.Hour
        Dim NM As Integer = Now.Minute
        dif = ""
        ' Example: with opening "2.15 PM" and a current time of 16:40, NH - hr is 2, so the prompt
        ' reports "2 Hour and 30 Minutes" (40 - 15 + 5).
        If NH >= hr Then
            If NH - hr > 0 Then
                dif = NH - hr & " Hour and " & NM - Mn + 5 & " Minutes"
                Dim count As Integer
                Dim OTP As String
                While True
                    ' The expected code is the first six characters of a hash of "05" plus today's
                    ' date. The date is formatted with a pattern that also contains the last four
                    ' characters of BioLineCode, and some characters of the hash are substituted.
                    ' The typed code is upper-cased before the comparison.
                    OTP = Licensing.GenerateHash("05" & Format(Now, "yyyyMMdd" & BioLineCode.Substring(BioLineCode.Length - 4))).Replace("/", "B").Replace("+", "P").Replace("=", "E").Replace("0", "O").Replace("I", "1")
                    If Mid(OTP, 1, 6) <> InputBox("Your Lab Opening Time Is Before : " & OpeningTime & vbNewLine & vbNewLine & "You Are Late by : " & dif & vbNewLine & vbNewLine & "Please Enter One Time Password for Late Login", "ENTER PASSWORD FOR LATE LOGIN").ToUpper Then
                        MsgBox("Password Wrong, Please Try Again.", MsgBoxStyle.Information)
                        ' The third wrong code ends the loop with False.
                        count += 1
                        If count >= 3 Then
                            CheckOpeningTime = False
                            Exit While
                        End If
                    Else
                        CheckOpeningTime = True
                        Exit While
                    End If
                End While


            Else
                ' Within the opening hour, the prompt appears only when the current minute is past
                ' the opening minute. For opening "9.30 AM" at 9:45 it reports "20 Minutes" (45 -
                ' 30 + 5).
                If Mn < NM Then
                    While True
                        dif = NM - Mn + 5 & " Minutes"
                        Dim count As Integer
                        Dim OTP As String
                        OTP = Licensing.GenerateHash("05" & Format(Now, "yyyyMMdd" & BioLineCode.Substring(BioLineCode.Length - 4))).Replace("/", "B").Replace("+", "P").Replace("=", "E").Replace("0", "O").Replace("I", "1")
                        If Mid(OTP, 1, 6) <> InputBox("Your Lab Opening Time Is Before : " & OpeningTime & vbNewLine & vbNewLine & "You Are Late by : " & dif & vbNewLine & vbNewLine & "Please Enter One Time Password for Late Login", "ENTER PASSWORD FOR LATE LOGIN").ToUpper Then
                            MsgBox("Password Wrong, Please Try Again.", MsgBoxStyle.Information)
                            ' count is declared inside the loop without an initialiser, so as a VB
                            ' local it keeps its value between iterations. The third wrong entry
                            ' therefore still ends the loop.
                            count += 1
                            If count >= 3 Then
                                CheckOpeningTime = False
                                Exit While
                            End If
                        Else
                            CheckOpeningTime = True
                            Exit While
                        End If
                    End While
                Else
                    CheckOpeningTime = True
                End If

            End If
        Else
            ' Any hour before the opening hour passes without a code.
            CheckOpeningTime = True
        End If

    End Function
End Class
