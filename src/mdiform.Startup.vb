' Runs the main MDI window's startup and shutdown and fills its day grid. On load it checks the
' stored license key against a hash of machine identifiers, loads settings and branch data, and
' fills the doctor and location lists. It then opens the customer form and centers the login
' panel. PopulateTree lists the calendar day's entries from DayView and colors them by status. On
' closing it updates records, deletes old command rows and starts a backup. The database methods
' share the cn or cn1 connection and the Query and read fields; each call opens the connection,
' then closes and disposes it in Finally, so these calls must not overlap.
Imports MySql.Data.MySqlClient
Imports DirectShowLib
Imports System.Text
Imports System.IO
Imports System.IO.Compression
Imports DGVPrinterHelper
Imports System.Drawing.Printing
Imports System.Net
Imports System.Runtime.InteropServices
Imports System.IO.Ports
Imports System.Security.Cryptography


Partial Public Class mdiform
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

#Region "Dim"

#End Region

    ''' <summary>
    ''' Fills DGW1 with the entries for the date picked in Calendar1 whose name starts with the
    ''' ThisDayName text. When HidePrinted is checked, the query also keeps only rows with Status
    ''' below 7.
    ''' </summary>
    Sub PopulateTree()
        If HidePrinted.Checked = False Then
            Query = "SELECT BillNo, Name,Age,Status, date_format(`Date`, _utf8'%h:%i') as Time FROM `" & ClientID & "`.`DayView` where date_format(`Date`, _utf8'%d-%b-%Y')='" & Calendar1.SelectionRange.Start.Date.ToString("dd-MMM-yyyy") & " ' " & " and NAME like @Name"
        Else
            Query = "SELECT BillNo, Name,Age,Status, date_format(`Date`, _utf8'%h:%i') as Time FROM `" & ClientID & "`.`DayView` where date_format(`Date`, _utf8'%d-%b-%Y')='" & Calendar1.SelectionRange.Start.Date.ToString("dd-MMM-yyyy") & " '" & " and `Status` < '7'" & " and NAME like @Name"
        End If

        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            ' The typed text becomes a prefix match, so "AB" is sent as "AB%".
            cmd.Parameters.AddWithValue("@Name", ThisDayName.Text & "%")
            Dim row(2) As String
            read = cmd.ExecuteReader
            DGW1.Rows.Clear()

            If read.HasRows Then
                While read.Read
                    ' Status is compared as text, and rows with status -1 never reach the grid.
                    Dim ST As String = read.Item("STATUS")
                    If ST <> "-1" Then
                        raw = New String() {read.Item("BillNo"), read.Item("NAME"), read.Item("Age"), read.Item("Time")}
                        DGW1.Rows.Add(raw)

                        ' Colors the bill number: green for statuses 1, 5, 6, 7, 9 and 10, red for
                        ' any other status.
                        If ST = "1" Or ST = "5" Or ST = "6" Or ST = "7" Or ST = "9" Or ST = "10" Then
                            DGW1.Rows(DGW1.Rows.Count - 1).Cells(0).Style.ForeColor = Color.Green
                        Else
                            DGW1.Rows(DGW1.Rows.Count - 1).Cells(0).Style.ForeColor = Color.Red

                        End If
                        ' Colors the name: red for 5 and 2, blue for 3, 4, 6 and 7, green for 8
                        ' and 9, red otherwise. For example, status 6 gives a green bill number, a
                        ' blue name and a white row.
                        If ST = "5" Or ST = "2" Then
                            DGW1.Rows(DGW1.Rows.Count - 1).Cells(1).Style.ForeColor = Color.Red
                        ElseIf ST = "3" Or ST = "4" Or ST = "6" Or ST = "7" Then
                            DGW1.Rows(DGW1.Rows.Count - 1).Cells(1).Style.ForeColor = Color.Blue

                        ElseIf ST = "8" Or ST = "9" Then
                            DGW1.Rows(DGW1.Rows.Count - 1).Cells(1).Style.ForeColor = Color.Green
                        Else
                            DGW1.Rows(DGW1.Rows.Count - 1).Cells(1).Style.ForeColor = Color.Red

                        End If

                        ' Status 10 overrides the colors above: both cells turn green and the
                        ' whole row turns light blue. Every other status resets the row to white.
                        If ST = "10" Then
                            DGW1.Rows(DGW1.Rows.Count - 1).Cells(1).Style.ForeColor = Color.Green

                            DGW1.Rows(DGW1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightBlue
                            DGW1.Rows(DGW1.Rows.Count - 1).Cells(0).Style.ForeColor = Color.Green
                        Else
                            DGW1.Rows(DGW1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.White
                        End If

                    End If
                End While
            End If

            cn.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel,
          MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        ' The status label shows how many rows were added.
        LblStatus.Text = DGW1.Rows.Count
        DGW1.ClearSelection()
    End Sub
    Private Sub CustomerEntryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CustomerEntryToolStripMenuItem.Click
        ' Closes any open customer form before showing it again in the normal state at the front.
        customer1.Close()
        With customer1
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub

    Private Sub PendingResultsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PendingResultsToolStripMenuItem.Click
        ' When the tech child form is open, its own Get button refreshes it; otherwise the day
        ' grid is reloaded.
        If (Me.MdiChildren.Contains(tech)) Then
            tech.btnGet.PerformClick()
        Else
            PopulateTree()
        End If

    End Sub
    Private Sub EditBillToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BillToolStripMenuItem.Click
        With FrmBill
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub
    Private Sub CampDetailsToolStripMenuItem1_Click(sender As Object, e As EventArgs)
        FrmDrList.Show()
    End Sub
    Private Sub CustomerEntryToolStripMenuItem1_Click(sender As Object, e As EventArgs)
    End Sub
    Private Sub ResultsToolStripMenuItem_Click(sender As Object, e As EventArgs)
        FrmTestEdit.Show()
    End Sub
    ''' <summary>
    ''' Releases the CBC serial port if it was opened, dropping unread input first.
    ''' </summary>
    Private Sub mdiform_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If comOpen = True Then
            CbcPort.DiscardInBuffer()
            CbcPort.Close()
        End If
    End Sub
    ''' <summary>
    ''' The GZipStream is created with leaveOpen True and disposed before ToArray. Disposing it
    ''' writes the final compressed block, and leaveOpen keeps the MemoryStream readable afterwards.
    ''' </summary>
    Public Function Compress(ByVal raw As Byte()) As Byte()
        Using memory As New MemoryStream()
            Using gzip As New GZipStream(memory, CompressionMode.Compress, True)
                gzip.Write(raw, 0, raw.Length)
            End Using
            Return memory.ToArray()
        End Using
    End Function
    ''' <summary>
    ''' Reads the whole input file into memory, gzips it and writes the result to OutFile, replacing
    ''' any existing file.
    ''' </summary>
    Sub CompressGZip(InFile As String, OutFile As String, Optional encoding As Encoding = Nothing)
        Dim Input As Byte() = IO.File.ReadAllBytes(InFile)
        Dim Output As Byte() = Compress(Input)
        IO.File.WriteAllBytes(OutFile, Output)

    End Sub
    ''' <summary>
    ''' Order on close: update doctor and location data, prune old commands, then clear BackupALert
    ''' before triggering the Backup button.
    ''' </summary>
    Private Sub mdiform_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        UpdateDrAndLocation()
        ClearCommands()
        BackupALert = False
        Backup.PerformClick()
    End Sub

    Private Sub ClearCommands()
        Try
            cn1.Open()
            ' Deletes command rows dated before one day ago, capped at 1000 rows per run, so a
            ' larger backlog is cleared over several closes.
            Dim cmd As MySqlCommand = New MySqlCommand("Delete FROM obratec.commands where `Date` <'" & Format(Now.AddDays(-1), "yyyy-MM-dd") & "' limit 1000", cn1)
            Dim nRows As Integer
            nRows = cmd.ExecuteNonQuery()
            cn1.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel,
          MessageBoxIcon.Exclamation)
        Finally
            cn1.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up this branch's name on the online server and saves it to settings. Nothing is saved
    ''' when the response is empty, is "1" or has no match.
    ''' </summary>
    Private Sub DownloadBranchName()
        Dim ErrorGenerated = False
        Try
            Dim request As WebRequest = WebRequest.Create(My.Settings.OnlineServer & "/srbr_cpy?Api_key=YOUR_API_KEY")
            Dim response As WebResponse = request.GetResponse()
            Dim dataStream As Stream = response.GetResponseStream()
            Dim reader As New StreamReader(dataStream)
            Dim data As String = reader.ReadToEnd()
            reader.Close()
            response.Close()
            Dim Parts As Object
            If data <> "" And data <> "1" Then
                ' Turns the response into records: "}{" becomes a "$" separator, quotes and braces
                ' are stripped and "¦" becomes "|". So {"A|x|L1"}{"B|y|L2"} yields the records
                ' A|x|L1 and B|y|L2.
                Parts = data.Replace("}{", "$").Replace("""", "").Replace("{", "").Replace("}", "").Replace("¦", "|").Split("$")
                For Each details In Parts
                    Dim Detail = details.split("|")
                    ' The third field is matched against LabCode, and the first field of the first
                    ' match is saved as the branch name.
                    If Detail(2) = LabCode Then
                        My.Settings.ThisBranchName = Detail(0)
                        My.Settings.Save()
                        Exit For
                    End If

                Next
            End If

        Catch Ex As Exception
            ' A DNS failure for the configured server gets a plain no-internet message; any other
            ' error shows its own text.
            If Ex.Message = "The remote name could not be resolved: '" & My.Settings.OnlineServer & "'" Then
                MsgBox("No Internet Connection !!! Please Check", MsgBoxStyle.Information)
            Else
                MsgBox("Error Updating Branch Name : " + Ex.Message, MsgBoxStyle.Information)

            End If
            ErrorGenerated = True
        End Try

    End Sub
    Private Sub mdiform_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim HashCode As String
        Dim ThisCpu As String
        ' Builds a machine code from the first four hex digits of the hash codes of the system
        ' serial and the CPU id, joined by a hyphen. The license hash is generated from that code.
        ThisCpu = Mid(String.Format("{0:X}", Licensing.SystemSerialNumber().GetHashCode), 1, 4) + "-" + Mid(String.Format("{0:X}", Licensing.CpuId().GetHashCode), 1, 4)
        HashCode = Licensing.GenerateHash(ThisCpu)

        If My.Settings.LicenseKey <> "" Then
            ' The key's first character is a digit giving a start position in HashCode. A key
            ' beginning with 3 must equal "3" followed by the six hash characters starting at
            ' position 3.
            If My.Settings.LicenseKey <> Mid(My.Settings.LicenseKey, 1, 1) + Mid(HashCode, CInt(Mid(My.Settings.LicenseKey, 1, 1)), 6) Then

                If My.Settings.LicenseKey <> "8WNZMB6" Then
                    dlgLicense.ShowDialog()
                End If

            End If
        Else
            dlgLicense.ShowDialog()

        End If
        Me.WindowState = FormWindowState.Maximized
        LoadSettings()

        ' The branch name is downloaded only while the saved name is blank.
        If My.Settings.ThisBranchName = "" Then
            DownloadBranchName()
        End If
        LOAD_BRANCHES()
        LoadDoctor()
        LoadDayEndDate()
        DisplayMessage = False
        customer1.Close()
        With customer1
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With

        ' Centers the login panel in the maximized window and gives focus to the user name box.
        Login1.Left = Me.Width / 2 - Login1.Width / 2
        Login1.Top = Me.Height / 2 - Login1.Height / 2
        Login1.Visible = True
        Calendar1.Focus()
        UserName.Focus()
        ' The CBC port opens only when all three settings are "yes". ListenCBC is compared without
        ' regard to case; the other two must match exactly.
        If CBCIntegration = "yes" And AutoCBC = "yes" And ListenCBC.ToLower = "yes" Then
            OpenCBCPort()
        End If

        My.Settings.Save()
        WebTimer.Enabled = True
    End Sub
    ''' <summary>
    ''' Rebuilds the branch lookups from the Branches setting. Records are split on "$" and fields
    ''' on "|" in the order name, code, short code, then optionally email and phone.
    ''' </summary>
    Sub LOAD_BRANCHES()
        ' When nothing is stored, the update menu action runs first; the setting is then checked
        ' again before parsing.
        If My.Settings.Branches = "" Then
            UPDATEBRANCHESToolStripMenuItem.PerformClick()
        End If
        Branches.Clear()
        BranchCode.Clear()
        BranchShCode.Clear()
        BranchEmails.Clear()
        BranchPhones.Clear()
        If My.Settings.Branches <> "" Then
            For Each Br As String In My.Settings.Branches.Split("$")
                ' "MAIN|01|MN" gives Branches("MAIN")="01", BranchCode("01")="MAIN" and
                ' BranchShCode("01")="MN"; names and short codes are stored in upper case.
                Branches.Add(Br.ToString.Split("|")(0).ToUpper, Br.ToString.Split("|")(1))
                BranchCode.Add(Br.ToString.Split("|")(1), Br.ToString.Split("|")(0).ToUpper)
                BranchShCode.Add(Br.ToString.Split("|")(1), Br.ToString.Split("|")(2).ToUpper)
                ' Any record with more than three fields is read for both email (index 3) and
                ' phone (index 4).
                If Br.ToString.Split("|").Count > 3 Then
                    BranchEmails.Add(Br.ToString.Split("|")(1), Br.ToString.Split("|")(3).ToUpper)
                    BranchPhones.Add(Br.ToString.Split("|")(1), Br.ToString.Split("|")(4).ToUpper)
                End If

            Next
        Else
            MsgBox("Error Getting Branch List. Please Update From Server", MsgBoxStyle.Information)
        End If
    End Sub
    ''' <summary>
    ''' Calls a path on the online server and returns the response body. It returns "" when the body
    ''' is empty or the request fails; failures are reported in a message that names Process.
    ''' </summary>
    Public Function RunAPI(Url As String, Process As String) As String
        RunAPI = ""
        Try
            Dim request As WebRequest = WebRequest.Create(My.Settings.OnlineServer & Url)
            Dim response As WebResponse = request.GetResponse()
            Dim dataStream As Stream = response.GetResponseStream()
            Dim reader As New StreamReader(dataStream)
            Dim data As String = reader.ReadToEnd()
            If data <> "" Then
                RunAPI = data
            End If
            reader.Close()
            response.Close()

        Catch Ex As Exception
            If Ex.Message = "The remote name could not be resolved: '" & My.Settings.OnlineServer & "'" Then
                MsgBox("No Internet Connection !!! Please Check", MsgBoxStyle.Information)
            Else
                MsgBox("Error Getting Data while running :" & Process & " - " + Ex.Message, MsgBoxStyle.Information)

            End If

        End Try
    End Function
    ''' <summary>
    ''' Adds doctor names and location names from the client database to the AutoDr and AutoLoc
    ''' lists, without clearing the lists first.
    ''' </summary>
    Friend Sub LoadDoctor()

        Query = "SELECT Distinct `Name` FROM `" & ClientID & "`.`Doctors` ;"


        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            read = cmd.ExecuteReader
            If read.HasRows Then
                While read.Read
                    AutoDr.Add(read.Item("Name"))

                End While
            End If
            ' Closing the first reader before the second query is required, because a MySQL
            ' connection allows only one open data reader at a time.
            read.Close()

            Query = "SELECT Distinct `Location` FROM `" & ClientID & "`.`Location`;"
            cmd = New MySqlCommand(Query, cn)
            read = cmd.ExecuteReader
            If read.HasRows Then
                While read.Read
                    AutoLoc.Add(read.Item("Location"))

                End While
            End If
            read.Close()

            cn.Close()



        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel,
          MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

End Class
