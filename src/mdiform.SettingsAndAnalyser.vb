Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Reflection

Partial Public Class mdiform
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter

    ''' <summary>
    ''' Makes the connections that the main window uses and reads the settings table into the
    ''' fields that bear the items' names. Safe to run again: the fields are read anew.
    ''' </summary>
    Public Sub LoadSettings()
        ' All five connections share one connection string. The methods shown here dispose cn and
        ' CBCcn in their Finally blocks, so running this again is what gives them new connection
        ' objects.
        Dim ConString As String = "server=" & IPAddress & ";Port=" & MySQLPort & ";user id=laboratory;password=YOUR_DB_PASSWORD;database=Obratec"
        cn = New MySqlConnection(ConString)
        cn1 = New MySqlConnection(ConString)
        CNServer = New MySqlConnection(ConString)
        CnWeb = New MySqlConnection(ConString)
        CBCcn = New MySqlConnection(ConString)
        ' Every text setting starts empty, so a missing row never leaves Nothing to compare.
        For Each field In GetType(mdiform).GetFields(BindingFlags.Public Or BindingFlags.Instance)
            ' This covers every public instance String field of the form, not only the settings; a
            ' field that already holds text keeps it until a row overwrites it.
            If field.FieldType Is GetType(String) AndAlso field.GetValue(Me) Is Nothing Then field.SetValue(Me, "")
        Next
        Try
            cn.Open()
            ' ClientID names the schema that holds the settings table.
            Dim cmd As New MySqlCommand("SELECT `Item`, `Value` FROM `" & ClientID & "`.`settings`", cn)
            read = cmd.ExecuteReader
            While read.Read
                ' The Item text is matched to a field name ignoring case, over public, private,
                ' instance and static fields; items with no matching field are skipped.
                Dim field = GetType(mdiform).GetField(read("Item").ToString, BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.IgnoreCase)
                If field IsNot Nothing AndAlso Not IsDBNull(read("Value")) Then
                    Try
                        ' The text is converted to the field's type. If SMTPPort were an Integer
                        ' field, a row ("smtpport", "587") would set it to 587, while "58x" raises
                        ' FormatException and leaves the field as it was. Only FormatException is
                        ' caught here.
                        field.SetValue(Me, Convert.ChangeType(read("Value").ToString, field.FieldType))
                    Catch ex As FormatException
                    End Try
                End If
            End While
            read.Close()
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
        ' The collection and PDF menu items follow the application settings, not the database.
        tlsEnableCollection.Checked = My.Settings.Collection
        tlsCollection.Visible = My.Settings.Collection
        tlsPDFConversion.Checked = My.Settings.PdfConvert
        processPDF.Visible = My.Settings.PdfConvert
        loadEmployees()
        ' Starting SnoozeTimer here is what begins the periodic reminder checks.
        SnoozeTimer.Enabled = True
    End Sub

    ''' <summary>The letterhead image beside the program (Header.jpg, Footer.jpg), or Nothing.</summary>
    Friend Function Letterhead(ByVal Part As String) As MemoryStream
        Dim ImageFile As String = Path.Combine(Application.StartupPath, Part & ".jpg")
        ' The whole file is read into memory, so the stream does not hold the file open and can be
        ' rewound for every page.
        If File.Exists(ImageFile) Then Return New MemoryStream(File.ReadAllBytes(ImageFile))
        Return Nothing
    End Function

    Private Sub SetHeaderNFooter()
        ' Each call gives new streams at position 0; a missing image gives Nothing, which the
        ' drawing code checks for.
        Header = Letterhead("Header")
        Footer = Letterhead("Footer")
    End Sub

    Private Sub ExtendLicense()
        ' A cancelled or empty input box gives "", which fails the check below.
        Dim Code As String = InputBox("Please Enter the Code to Extend the License", "EXTEND LICENSE").ToUpper
        Dim Sig As String = Licensing.GenerateHash("06" & Format(Now, "yyyyMMdd" & BioLineCode.Substring(Len(BioLineCode) - 4))).Replace("/", "B").Replace("+", "P").Replace("=", "E").Replace("0", "O").Replace("I", "1")
        If Code = "" OrElse Code <> Mid(Sig, 1, 6) Then
            MsgBox("Wrong Code !!!", MsgBoxStyle.Critical)
            Exit Sub
        End If
        Try
            cn.Open()
            ' There is no WHERE clause: every row of the Client table gets Expired = '0'.
            Dim cmd As New MySqlCommand("UPDATE `" & ClientID & "`.`Client` SET `Expired` ='0';", cn)
            cmd.ExecuteNonQuery()
            cn.Close()
            ExtendLicense1.Visible = False
            MsgBox("License Extended", MsgBoxStyle.Information)
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
    End Sub

#Region "Analyser"
    ''' <summary>The analyser's messages are HL7 in MLLP frames, which end with FS CR.</summary>
    Private Sub OpenCBCPort()
        ' byteEnd holds the two frame-end characters, FS (28) and CR (13), which CBCTimer_Tick
        ' searches for as a pair.
        byteEnd(0) = Chr(28)
        byteEnd(1) = Chr(13)
        Try
            CbcPort.PortName = PortCBC
            ' Val gives 0 for text that is not a number. A zero baud rate makes the assignment
            ' throw, which lands in the Catch and shows the message in CBCStat.
            CbcPort.BaudRate = Val(BaudCBC)
            CbcPort.Open()
            ' comOpen tells CBCTimer_Tick and the listen menu item whether the port is open.
            comOpen = True
            CBCTimer.Enabled = True
            CBCStat.Text = "CBC : Listening on " & PortCBC
        Catch ex As Exception
            comOpen = False
            CBCStat.Text = "CBC : " & ex.Message
        End Try
    End Sub

    Private Sub CBCTimer_Tick(sender As Object, e As EventArgs) Handles CBCTimer.Tick
        ' Reading in the timer tick keeps parsing and saving on the UI thread, where CBCStat can
        ' be set directly.
        If Not comOpen OrElse CbcPort.BytesToRead = 0 Then Exit Sub
        readBuffer = CbcPort.ReadExisting()
        ' Data arrives in pieces of any size, so it is added to totalBuffer until a frame end
        ' appears.
        totalBuffer &= readBuffer
        ' Each complete frame is cut off and saved, and the tail after the last FS CR stays for
        ' the next tick. If the buffer holds "A<FS><CR>B<FS><CR>C", A and B are saved and "C" is
        ' kept.
        Dim EndAt As Integer = totalBuffer.IndexOf(byteEnd(0) & byteEnd(1))
        While EndAt >= 0
            SaveCBCMessage(totalBuffer.Substring(0, EndAt))
            totalBuffer = totalBuffer.Substring(EndAt + 2)
            EndAt = totalBuffer.IndexOf(byteEnd(0) & byteEnd(1))
        End While
    End Sub

    ''' <summary>
    ''' Stores one result message: OBR-3 is the sample ("1", the last four of BioLineCode, then the
    ''' bill number), each OBX gives a code (OBX-3, second part) and a value (OBX-5).
    ''' </summary>
    Friend Sub SaveCBCMessage(ByVal Message As String)
        ' SampleID stays "" if no OBR segment has a third field, and that fails the prefix test
        ' below.
        Dim SampleID As String = ""
        Dim Results As New List(Of String())
        ' The MLLP start character VT (11) is removed, and segments are split on CR or LF with
        ' empty pieces dropped.
        For Each Segment In Message.Replace(Chr(11), "").Split(New Char() {Chr(13), Chr(10)}, StringSplitOptions.RemoveEmptyEntries)
            Dim Fields = Segment.Split("|"c)
            ' Fields(0) is the segment name, so Fields(3) is OBR-3; its first component is the
            ' sample ID.
            If Fields(0) = "OBR" And Fields.Length > 3 Then SampleID = Fields(3).Split("^"c)(0)
            ' The code is the second component of OBX-3, or the first when there is only one.
            ' "OBX|1|NM|6690-2^WBC^LN||7.5" gives code "WBC" and value "7.5".
            If Fields(0) = "OBX" And Fields.Length > 5 Then Results.Add({Fields(3).Split("^"c)(Math.Min(1, Fields(3).Split("^"c).Length - 1)), Fields(5)})
        Next
        ' With a BioLineCode ending in 4821, the prefix is "14821", and sample "148210057" is
        ' stored as sid "0057".
        Dim Prefix As String = "1" & BioLineCode.Substring(Len(BioLineCode) - 4)
        ' Messages with another prefix, or with no OBX results, are dropped without a status
        ' change.
        If Not SampleID.StartsWith(Prefix) Or Results.Count = 0 Then Exit Sub
        Try
            CBCcn.Open()
            Dim cmd As New MySqlCommand("INSERT INTO sysmex.sample (`sid`) VALUES (@Sid)", CBCcn)
            cmd.Parameters.AddWithValue("@Sid", SampleID.Substring(Prefix.Length))
            cmd.ExecuteNonQuery()
            ' LastInsertedId is the new sample row's key, and every result row below points at it.
            Dim Id As Long = cmd.LastInsertedId
            For Each Result In Results
                cmd = New MySqlCommand("INSERT INTO sysmex.tests (`Sid`, `TestCode`, `Value`) VALUES (@Id, @TestCode, @Value)", CBCcn)
                cmd.Parameters.AddWithValue("@Id", Id)
                ' The test code is stored with a trailing space.
                cmd.Parameters.AddWithValue("@TestCode", Result(0) & " ")
                cmd.Parameters.AddWithValue("@Value", Result(1))
                cmd.ExecuteNonQuery()
            Next
            CBCcn.Close()
            CBCStat.Text = "CBC : Received " & SampleID
        Catch myerror As MySqlException
            CBCStat.Text = "CBC : " & myerror.Message
        Finally
            CBCcn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Toggles listening. The timer is stopped before the port closes, so no tick reads a closed
    ''' port. The menu check mark follows comOpen, which stays False when opening fails.
    ''' </summary>
    Private Sub CBCLISTENToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CBCLISTENToolStripMenuItem.Click
        If comOpen Then
            CBCTimer.Enabled = False
            CbcPort.Close()
            comOpen = False
            CBCStat.Text = "CBC : Not Listening"
        Else
            OpenCBCPort()
        End If
        CBCLISTENToolStripMenuItem.Checked = comOpen
    End Sub
#End Region

    Private Sub WebTimer_Tick(sender As Object, e As EventArgs) Handles WebTimer.Tick
        ' A new upload thread starts only when Uploading is not set and the previous thread has
        ' finished; IsBackground lets the program exit while one is running.
        If Not Uploading AndAlso (WebUpdateThread Is Nothing OrElse Not WebUpdateThread.IsAlive) Then
            WebUpdateThread = New Threading.Thread(AddressOf UpLoadToWeb) With {.IsBackground = True}
            WebUpdateThread.Start()
        End If
        ' The status label shows "Uploading..." while Uploading is set, and otherwise the text in
        ' WebUploadStatus.
        UploadStatus.Text = If(Uploading, "Uploading...", WebUploadStatus)
    End Sub

    ''' <summary>Sends a mail through the lab's mail server (the e-mail settings).</summary>
    Friend Sub SendMail(ByVal Mail As Net.Mail.MailMessage)
        Using Client As New Net.Mail.SmtpClient(EmailServer, SMTPPort)
            ' SSL is on only when SSLEnabled reads "yes" in any letter case; Using disposes the
            ' client after the send.
            Client.EnableSsl = SSLEnabled.ToLower = "yes"
            Client.Credentials = New Net.NetworkCredential(FromEmail, EmailPassword)
            Client.Send(Mail)
        End Using
    End Sub

#Region "Menus"
    Private Sub dailycollection_Click(sender As Object, e As EventArgs) Handles dailycollection.Click
        With FrmStatements
            ' Setting MdiParent opens the statements inside the main window, unlike the forms
            ' shown without it.
            .MdiParent = Me
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub

    ''' <summary>
    ''' Serves both the toolbar button and the Payments menu item.
    ''' </summary>
    Private Sub tlsAcc_Click(sender As Object, e As EventArgs) Handles tlsAcc.Click, PaymentsToolStripMenuItem.Click
        With FrmPayments
            .MdiParent = Me
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub

    Private Sub Locations_Click(sender As Object, e As EventArgs) Handles Locations.Click, EditDefaultValuesToolStripMenuItem.Click
        With FrmDrList
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
            ' One form serves two menu items: the title is "Locations" for the Locations item and
            ' "Default Values" otherwise.
            .Text = If(sender Is Locations, "Locations", "Default Values")
        End With
    End Sub

    Private Sub CreateDataStructureToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreateDataStructureToolStripMenuItem.Click
        Dim Folder1 As String = InputBox("Backup Folder", "BACKUP SETTINGS", My.Settings.BackupFolder)
        ' A cancelled or empty first prompt changes nothing; the second folder may be left empty
        ' and is saved as typed.
        If Folder1 = "" Then Exit Sub
        My.Settings.BackupFolder = Folder1
        My.Settings.BackupFolder2 = InputBox("Second Backup Folder (may be empty)", "BACKUP SETTINGS", My.Settings.BackupFolder2)
        My.Settings.Save()
    End Sub

    Private Sub HidePrinted_CheckedChanged(sender As Object, e As EventArgs) Handles HidePrinted.CheckedChanged, ThisDayName.TextChanged
        ' The tree is rebuilt when the hide-printed box changes or when the day text changes.
        PopulateTree()
    End Sub

    Private Sub HideCalendar_CheckedChanged(sender As Object, e As EventArgs) Handles HideCalendar.CheckedChanged
        Calendar1.Visible = Not HideCalendar.Checked
    End Sub
#End Region

#Region "Search Customer and View Report"
    Private Sub TlsCustomer_GotFocus(sender As Object, e As EventArgs) Handles TlsCustomer.GotFocus, TlsCustomer.Click, tlsReport.GotFocus, tlsReport.Click
        Dim Box = CType(sender, ToolStripTextBox)
        ' Both toolbar boxes share this handler; their placeholder text is cleared on focus or
        ' click so typing starts empty.
        If Box.Text = "Search Customer" Or Box.Text = "View Report" Then Box.Text = ""
    End Sub

    Private Sub TlsCustomer_LostFocus(sender As Object, e As EventArgs) Handles TlsCustomer.LostFocus
        ' Decided once the keyboard has moved: on Mono the list taking it is not Focused yet here.
        BeginInvoke(New MethodInvoker(Sub() If Not DataGridView1.Focused Then PnlSearch.Visible = False))
        ' The placeholder comes back when the box is left empty.
        If TlsCustomer.Text = "" Then TlsCustomer.Text = "Search Customer"
    End Sub

    Private Sub TlsCustomer_KeyUp(sender As Object, e As KeyEventArgs) Handles TlsCustomer.KeyUp
        Select Case e.KeyCode
            Case Keys.Escape
                PnlSearch.Visible = False
            Case Keys.Down, Keys.Enter
                ' Down or Enter moves the keyboard into the results when there are any; every
                ' other key reruns the search with the trimmed text.
                If PnlSearch.Visible And DataGridView1.Rows.Count > 0 Then DataGridView1.Focus()
            Case Else
                SearchCustomer(Trim(TlsCustomer.Text))
        End Select
    End Sub

    ''' <summary>Customers whose name or phone starts with the typed text.</summary>
    Friend Sub SearchCustomer(ByVal Search As String)
        ' Results are cleared first, so an empty search leaves an empty, hidden list.
        DataGridView1.Rows.Clear()
        If Search = "" Then
            PnlSearch.Visible = False
            Exit Sub
        End If
        Try
            cn.Open()
            Dim cmd As New MySqlCommand("SELECT `CID`, `Name`, `Phone`, `Email`, `Location` FROM `" & ClientID & "`.`customer` WHERE `Name` like @Search or `Phone` like @Search order by `CID` desc limit 30", cn)
            ' The search is a prefix match: "98" finds names or phones starting with 98. It
            ' returns up to 30 customers, newest CID first.
            cmd.Parameters.AddWithValue("@Search", Search & "%")
            read = cmd.ExecuteReader
            While read.Read
                DataGridView1.Rows.Add(read("CID"), read("Name"), read("Phone"), read("Email"), read("Location"))
            End While
            read.Close()
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
        ' The panel shows only when something was found, and it is brought above the other
        ' controls.
        PnlSearch.Visible = DataGridView1.Rows.Count > 0
        PnlSearch.BringToFront()
    End Sub

    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' Header clicks have a RowIndex of -1 and are ignored.
        If e.RowIndex >= 0 Then OpenSearchedCustomer(e.RowIndex)
    End Sub

    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown
        If e.KeyCode = Keys.Enter And DataGridView1.CurrentRow IsNot Nothing Then
            ' Handled stops the grid's own Enter handling, which would move to the next row first.
            e.Handled = True
            OpenSearchedCustomer(DataGridView1.CurrentRow.Index)
        ElseIf e.KeyCode = Keys.Escape Then
            PnlSearch.Visible = False
        End If
    End Sub

    Private Sub DataGridView1_LostFocus(sender As Object, e As EventArgs) Handles DataGridView1.LostFocus
        PnlSearch.Visible = False
    End Sub

    ''' <summary>Opens customer1 with the chosen customer loaded, as its own list does.</summary>
    Private Sub OpenSearchedCustomer(ByVal RowIndex As Integer)
        ' Column 0 holds the CID, as filled in by SearchCustomer.
        Dim CID As String = DataGridView1(0, RowIndex).Value.ToString
        PnlSearch.Visible = False
        TlsCustomer.Text = "Search Customer"
        ' The customer form is closed first and then shown again before openCustomer loads the
        ' chosen ID.
        customer1.Close()
        With customer1
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
            .openCustomer(CID)
        End With
    End Sub

    Private Sub tlsReport_KeyPress(sender As Object, e As KeyPressEventArgs) Handles tlsReport.KeyPress
        ' Only digits and control keys such as Backspace reach the report box.
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then e.Handled = True
    End Sub

    Private Sub tlsReport_KeyUp(sender As Object, e As KeyEventArgs) Handles tlsReport.KeyUp
        If e.KeyCode = Keys.Enter And tlsReport.Text <> "" Then
            With tech
                .WindowState = FormWindowState.Normal
                .Show()
                ' The form is shown before its TxtSid is set; Enter in an empty box does nothing.
                .TxtSid.Text = tlsReport.Text
                .BringToFront()
            End With
        End If
    End Sub

    Private Sub tlsReport_LostFocus(sender As Object, e As EventArgs) Handles tlsReport.LostFocus
        ' The placeholder comes back when the box is left empty.
        If tlsReport.Text = "" Then tlsReport.Text = "View Report"
    End Sub
#End Region
End Class
