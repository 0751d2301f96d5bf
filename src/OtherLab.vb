' Builds and manages vouchers that list patient tests being sent to another laboratory branch.
' Typing a bill number pops up that bill's tests in DgwTests, and a chosen test becomes a DGW1 row
' only after FindDuplicateTests has checked the otherlabtests table and the grid. BtnSave writes
' the grid to otherlabtests under a voucher number (VNO) that is unique per date, and uploads each
' row through mdiform.RunAPI. DgwList lists the vouchers of the date in DtpFromDate. A saved
' voucher stays locked until a daily code is entered in btnEdit, and btnDeleteV removes it locally
' and on the server with a different code. The queries share the fields cn, Query and read and run
' one after another, most of them opening and closing cn themselves.
Imports MySql.Data.MySqlClient
Imports System.Net
Imports System.Data
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports Spire.Barcode
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports System.Web
Imports System.Web.HttpRequest
Imports System.Web.HttpUtility
Public Class OtherLab
    Dim Query As String
    ''' <summary>
    ''' cn carries every otherlabtests query and the bill search. Tables without a schema prefix
    ''' resolve to the connection's default database, while client tables are named through
    ''' mdiform.ClientID.
    ''' </summary>
    Dim cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_DB_PASSWORD;database=Obratec")
    Dim read As MySqlDataReader
    Dim Query1 As String
    ''' <summary>
    ''' cn1 is a second connection with the same settings, used only by GetTestName.
    ''' </summary>
    Dim cn1 As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_DB_PASSWORD;database=Obratec")
    Dim read1 As MySqlDataReader
    ''' <summary>
    ''' raw is a shared row buffer, refilled before each Rows.Add in SearchTestsFromBill and
    ''' ListDataByDateAndVNO.
    ''' </summary>
    Dim raw() As String
    Dim FontName As String = mdiform.rptFontname        'FontName 
    ''' <summary>
    ''' Every report font derives from this size, so with mdiform.rptFontsize at 12, pFont is 10
    ''' points, sFont, pageNumFont and CommentFont are 8, and BigFont is 14.
    ''' </summary>
    Dim FontSize As Integer = mdiform.rptFontsize - 2   'Font Size
    Dim pFont As New Font(FontName, FontSize)           'Normal
    Dim sFont As New Font(FontName, FontSize - 2)       'Small Normal
    Dim pageNumFont As New Font(FontName, FontSize - 2) 'pagenumber
    Dim CommentFont As New Font(FontName, FontSize - 2, FontStyle.Italic)    'Comments; par>qrs; hours in holter
    Dim bFont As New Font(FontName, FontSize, FontStyle.Bold)               'Bold
    Dim uFont As New Font(FontName, FontSize, FontStyle.Underline)          'Underline
    Dim buFont As New Font(FontName, FontSize, FontStyle.Bold Or FontStyle.Underline)       'Bold+Underline
    Dim piFont As New Font(FontName, FontSize, FontStyle.Italic)            'Italic
    Dim BigFont As New Font(FontName, FontSize + 4)         'Big
    Dim LMargin As Integer      'left margin 
    Dim RMargin As Integer      'right margin
    Dim TMargin As Integer      'Top margin
    Dim BMargin As Integer      'bottom margin 
    Dim PageNumber As Integer   'Count Page
    Dim TotalPages As Integer   'Count Page
    Dim xPos As Single = 160    'Position
    Dim yPos As Single = 0      'Position
    Dim x As Integer = 0
    ''' <summary>
    ''' Set by IsBillNoAndTestCodeExists to the first LabCode found for another lab, and read by
    ''' FindDuplicateTests for its message.
    ''' </summary>
    Dim DuplicateLabCode As String = ""
    Dim TStart As Integer = 1
    Dim TCountPrint As Boolean
    Dim PSize As Integer
    Private Sub OtherLab_GotFocus(sender As Object, e As System.EventArgs) Handles Me.GotFocus

    End Sub
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = mdiform
    End Sub

    Private Sub OtherLab_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Left = 50
        Me.Top = 50
        ' Assigning the date can raise DtpFromDate_ValueChanged, which resets the form and fills
        ' DgwList for today.
        DtpFromDate.Value = Date.Today
        LoadBranches()


    End Sub
    Private Sub LoadBranches()
        ' Only the branch names go into the list; the codes stay in mdiform.Branches and are
        ' looked up again when a name is selected.
        For Each pair As KeyValuePair(Of String, String) In mdiform.Branches
            cboLabs.Items.Add(pair.Key)
        Next
    End Sub
    Private Sub cboLabs_Click(sender As Object, e As System.EventArgs) Handles cboLabs.Click

    End Sub

    Private Sub cboLabs_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboLabs.SelectedIndexChanged
        If cboLabs.Text <> "" Then
            ' lblBranchCode holds the destination code that BtnSave, FindDuplicateTests and the
            ' server calls read, so a lab must be picked here before tests are added or saved.
            lblTel.Text = "Tel : " & mdiform.BranchPhones(mdiform.Branches(cboLabs.Text))
            lblBranchCode.Text = mdiform.Branches(cboLabs.Text)
            txtBillNo.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Returns True when the test must not be added. The database result picks the path: 0 checks
    ''' only the grid, 1 warns that another lab already has the sample but still blocks only a grid
    ''' duplicate, and 2 blocks outright because this same lab already has it.
    ''' </summary>
    Public Function FindDuplicateTests(ByVal TestID As String, ByVal billno As String) As Boolean
        Dim Status As Boolean = False
        Dim x As Integer = 0
        Dim si As String = ""
        x = IsBillNoAndTestCodeExists(billno, TestID, lblBranchCode.Text)
        If x = 0 Then
            For a = 0 To DGW1.Rows.Count - 1
                ' A grid match needs both the test code in column 1 and the bill number in column
                ' 3, so the same test from two different bills is allowed.
                If TestID = DGW1.Rows(a).Cells(1).Value And billno = DGW1.Rows(a).Cells(3).Value Then
                    Status = True
                    Exit For
                End If
            Next
        Else
            If x = 1 Then
                ' DuplicateLabCode is padded to four digits before the lookup, so a code read back
                ' as 7 is looked up as 0007.
                MsgBox("The Sample Already Send to " & mdiform.BranchCode(DuplicateLabCode.PadLeft(4, "0")), MsgBoxStyle.Information)
                For a = 0 To DGW1.Rows.Count - 1
                    If TestID = DGW1.Rows(a).Cells(1).Value And billno = DGW1.Rows(a).Cells(3).Value Then
                        Status = True
                        Exit For
                    End If
                Next
            Else
                MsgBox("The Sample Already Send to " & mdiform.BranchCode(lblBranchCode.Text), MsgBoxStyle.Information)
                Status = True
            End If
        End If
        Return Status
    End Function

    Private Sub txtBillNo_GotFocus(sender As System.Object, e As System.EventArgs) Handles txtBillNo.GotFocus
        DgwTests.Visible = False
    End Sub
    ''' <summary>
    ''' Asks for the daily override code for the loaded voucher, or, when none is loaded, for the
    ''' number the next voucher would get.
    ''' </summary>
    Private Function VerifyPAssword() As Boolean
        Dim Status As Boolean = False
        Dim s As String = ""
        If lblIDNo.Text = "" Then
            ' GetNextVNO opens and closes cn itself, so cn must be closed at this point.
            Dim x As Integer = GetNextVNO(cn, DtpFromDate.Value)
            s = x.ToString
        Else
            s = lblIDNo.Text
        End If
        Dim p As String = InputBox("This Test is Already Added Before" + vbNewLine + "Please Enter Password To Add Test Again" + vbNewLine + "For IDNO : " & s, "ENTER PASSWORD TO ADD TEST AGAIN")
        ' The expected key is hashed from "04", today's date as yyyyMMdd, the last four characters
        ' of BioLineCode and the ID number. "/", "+" and "=" are replaced, and "0" and "I" are
        ' mapped to "O" and "1". Only the first six characters are compared, against the
        ' upper-cased entry.
        Dim Key As String = Licensing.GenerateHash("04" & Format(Now, "yyyyMMdd" & mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) & s)).Replace("/", "B").Replace("+", "P").Replace("=", "E").Replace("0", "O").Replace("I", "1")
        If p.ToUpper = Mid(Key, 1, 6) Then
            Status = True
        Else
            Status = False
            MsgBox("The Password you Entered is Wrong.", MsgBoxStyle.Information)
        End If
        Return Status
    End Function

    Private Sub TxtItem_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtBillNo.KeyDown
        If e.KeyCode = Keys.Enter Then

            ' Enter adds the popup's row directly only when the bill has exactly one test; in
            ' every other case, including no popup, focus moves to BtnSave and the user picks from
            ' the popup with Down or the mouse.
            If DgwTests.Visible = True And DgwTests.RowCount = 1 Then

                If FindDuplicateTests(DgwTests.CurrentRow.Cells(0).Value, txtBillNo.Text) = False Then
                    ' Row layout used throughout the form: serial number, test code, test name,
                    ' bill number, patient text.
                    DGW1.Rows.Add(DGW1.Rows.Count + 1, DgwTests.CurrentRow.Cells(0).Value, DgwTests.CurrentRow.Cells(1).Value, txtBillNo.Text, DgwTests.CurrentRow.Cells(2).Value)
                    ' With the text cleared, the following KeyUp sees fewer than six characters
                    ' and does not reopen the popup.
                    txtBillNo.Text = ""
                    DgwTests.Visible = False
                End If
            Else
                BtnSave.Focus()
            End If
        ElseIf e.KeyCode = Keys.Down Then
            ' Down hands the keyboard to the popup with its first row selected; DgwTests_KeyUp
            ' hands it back when Up is released on that row.
            If DgwTests.Visible = True Then
                DgwTests.Select()
                DgwTests.Rows(0).Selected = True
            End If
        ElseIf e.KeyCode = Keys.Up Then
            DgwTests.Visible = False
            DGW1.Select()

        ElseIf e.KeyCode = Keys.Escape Then
            DgwTests.Visible = False

        End If
    End Sub
    Function IsBillNoAndTestCodeExists(ByVal billNo As Integer, ByVal testCode As String, ByVal LabCode As String) As Integer
        ' Returns 0 if the combination does not exist in any row.
        ' Returns 1 if the combination exists in another row.
        ' Returns 2 if the combination exists in the same row with the given LabCode.

        Dim c As Integer = 0
        ' The billNo parameter is an Integer, so the caller's text is converted during the call,
        ' before this Try.
        Try
            cn.Open()
            Query = "SELECT `LabCode` FROM otherlabtests WHERE BillNo = @billNo AND TestCode = @testCode;"

            Dim cm As MySqlCommand = New MySqlCommand(Query, cn)
            cm.Parameters.AddWithValue("@billNo", billNo)
            cm.Parameters.AddWithValue("@testCode", testCode)
            read = cm.ExecuteReader

            If read.HasRows Then
                While read.Read
                    ' A same-lab row always sets 2 and a 2 is never lowered, so 2 wins over 1
                    ' whatever the row order: rows for labs 5 then 3, with LabCode 3, give 1 after
                    ' the first row and 2 after the second, leaving DuplicateLabCode at 5.
                    If read.Item("LabCode") = LabCode Then
                        ' BillNo and Testcode exists in a row with the same LabCode
                        c = 2
                    Else
                        ' Only the first other-lab row is kept in DuplicateLabCode.
                        If c = 0 Then
                            DuplicateLabCode = read.Item("LabCode")
                            c = 1
                        End If
                    End If
                End While
            End If
            read.Close()
            cn.Close()

        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
        Return c
    End Function

    ''' <summary>
    ''' An apostrophe typed into the bill number box is swallowed before it reaches the text.
    ''' </summary>
    Private Sub TxtItem_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtBillNo.KeyPress
        If e.KeyChar = "'" Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtItem_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtBillNo.KeyUp
        ' Runs on every key release, arrows included, once the box holds six or more characters,
        ' so each keystroke past the fifth queries the bill again.
        If Len(txtBillNo.Text) > 5 Then
            SearchTestsFromBill(txtBillNo.Text)
        End If
    End Sub
    ''' <summary>
    ''' Returns True only when mdiform.RunAPI answers exactly inserted; any other reply counts as a
    ''' failure.
    ''' </summary>
    Private Function Insert_Test_To_Server(ByVal ThisBranch As String, ByVal BillNo As String, ByVal TestId As String, ByVal ThisDate As String, ByVal OutBranch As String, ByVal VoucherNo As String) As Boolean
        Dim i As String
        Dim Status As Boolean = False
        ' The six fields are joined with the ¦ separator in a fixed order: sending branch, bill,
        ' test, date, destination, voucher.
        Dim data As String = "/labtestsadd?Api_key=YOUR_API_KEY&data=" & ThisBranch & "" & "¦" & "" & BillNo & "" & "¦" & "" & TestId & "" & "¦" & "" & ThisDate & "" & "¦" & "" & OutBranch & "" & "¦" & "" & VoucherNo & ""
        i = mdiform.RunAPI(data, "Upload Other Lab Tests ")
        If i = "inserted" Then Status = True
        Return Status
    End Function
    ''' <summary>
    ''' The RunAPI reply is not examined, and nothing is returned to the callers.
    ''' </summary>
    Private Sub Delete_Tests_From_Server(ByVal ThisBranch As String, ByVal BillNo As String, ByVal TestId As String, ByVal ThisDate As String, ByVal OutBranch As String, ByVal VoucherNo As String)
        Dim i As String
        ' Both callers pass empty bill and test fields, so only branch, date, destination and
        ' voucher carry values.
        Dim data As String = "/labtestsdelete?Api_key=YOUR_API_KEY&data=" & ThisBranch & "" & "¦" & "" & BillNo & "" & "¦" & "" & TestId & "" & "¦" & "" & ThisDate & "" & "¦" & "" & OutBranch & "" & "¦" & "" & VoucherNo & ""
        i = mdiform.RunAPI(data, "Delete Other Lab Tests ")

    End Sub
    ''' <summary>
    ''' Fills the DgwTests popup with one row per test on the bill, then sizes it and places it
    ''' under txtBillNo; a bill with no tests hides the popup.
    ''' </summary>
    Private Sub SearchTestsFromBill(ByVal BillNo As String)
        ' The schema name from mdiform.ClientID is concatenated because a parameter cannot stand
        ' for an identifier; only the bill number is bound.
        Me.Query = "SELECT t.BillNo,t.TestID,t.TestName,c.Name, c.age, c.month, c.sex FROM `" & mdiform.ClientID & "`.`Tests` t JOIN `" & mdiform.ClientID & "`.`Bill` b ON t.BillNo = b.BillNo JOIN `" & mdiform.ClientID & "`.`customer` c ON b.CID = c.CID WHERE t.`BillNo` = @billNo;"
        Try
            cn.Open()
            Dim cm As MySqlCommand = New MySqlCommand(Query, cn)
            cm.Parameters.AddWithValue("@billNo", BillNo)
            read = cm.ExecuteReader

            If read.HasRows = True Then
                DgwTests.Top = txtBillNo.Bottom
                DgwTests.Left = txtBillNo.Left
                DgwTests.Rows.Clear()
                While read.Read
                    ' The text form True or False becomes Male or Female; any other value is shown
                    ' as it is.
                    Dim sex As String = read.Item("sex")
                    If sex = "True" Then
                        sex = "Male"
                    ElseIf sex = "False" Then
                        sex = "Female"
                    End If
                    ' Popup columns: test code, test name, and patient text such as Name (34
                    ' 2/Female), built from name, age, month and sex.
                    raw = {read.Item("TestID"), read.Item("TestName"), read.Item("Name") & " (" & read.Item("Age") & " " & read.Item("Month") & "/" & sex & ")"}
                    Me.DgwTests.Rows.Add(raw)
                End While
                ' Each row counts as 23 pixels, with one extra row for the header, capped at 138:
                ' 3 rows give 92, 5 rows give (5+1)*23 = 138, and 6 or more stay at 138.
                If DgwTests.Rows.Count * 23 < 138 Then
                    DgwTests.Height = (DgwTests.Rows.Count + 1) * 23
                Else
                    DgwTests.Height = 138
                End If
                DgwTests.Visible = True
                DgwTests.ClearSelection()
            Else
                DgwTests.Visible = False
            End If
            cn.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Double-click adds the clicked test under the bill number still in txtBillNo, after the same
    ''' duplicate check as the Enter paths.
    ''' </summary>
    Private Sub DgwTests_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgwTests.CellDoubleClick
        If FindDuplicateTests(DgwTests.CurrentRow.Cells(0).Value, txtBillNo.Text) = False Then
            DGW1.Rows.Add(DGW1.Rows.Count + 1, DgwTests.CurrentRow.Cells(0).Value, DgwTests.CurrentRow.Cells(1).Value, txtBillNo.Text, DgwTests.CurrentRow.Cells(2).Value)
            txtBillNo.Text = ""
            DgwTests.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Escape here also clears the bill number, unlike Escape in txtBillNo, which only hides the
    ''' popup.
    ''' </summary>
    Private Sub DgwTests_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DgwTests.KeyDown
        If e.KeyCode = Keys.Escape Then
            DgwTests.Visible = False
            txtBillNo.Text = ""
        End If
        If e.KeyCode = Keys.Enter Then
            If FindDuplicateTests(DgwTests.CurrentRow.Cells(0).Value, txtBillNo.Text) = False Then
                DGW1.Rows.Add(DGW1.Rows.Count + 1, DgwTests.CurrentRow.Cells(0).Value, DgwTests.CurrentRow.Cells(1).Value, txtBillNo.Text, DgwTests.CurrentRow.Cells(2).Value)
                txtBillNo.Text = ""
                DgwTests.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Releasing Up while the first row is current returns focus to txtBillNo and hides the popup.
    ''' </summary>
    Private Sub DgwTests_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DgwTests.KeyUp
        If e.KeyCode = Keys.Up Then
            If DgwTests.CurrentRow.Index = 0 Then
                txtBillNo.Focus()
                DgwTests.Visible = False
            End If

        End If
    End Sub
    ''' <summary>
    ''' Deletes every otherlabtests row of one voucher on one day, matching by calendar day so the
    ''' stored time of day does not matter. Returns True only when at least one row was removed;
    ''' BtnSave and btnDeleteV skip their server delete and later steps on False. Opens the
    ''' connection only when it is closed.
    ''' </summary>
    Public Function RemoveItemsByVNOAndDate(ByVal connection As MySqlConnection, ByVal vno As Integer, ByVal testDate As Date) As Boolean
        Dim Status As Boolean = False
        Try
            If connection.State = ConnectionState.Closed Then
                connection.Open()
            End If

            Dim query As String = "DELETE FROM otherlabtests WHERE VNO = @vno AND DATE(Date) = @date"
            Dim cmd As New MySqlCommand(query, connection)
            ' vno is an Integer, so callers that pass lblIDNo.Text need it to hold a number.
            cmd.Parameters.AddWithValue("@vno", vno)
            cmd.Parameters.AddWithValue("@date", testDate.Date)

            Dim rowsAffected As Integer = cmd.ExecuteNonQuery()
            If rowsAffected > 0 Then
                Status = True
            End If
        Catch ex As MySqlException
            MessageBox.Show("An error occurred: " & ex.Message)
        Finally
            If connection.State = ConnectionState.Open Then
                connection.Close()
            End If
        End Try
        Return Status
    End Function

    ''' <summary>
    ''' Validation stops at the first missing piece: destination name, then its code, then at least
    ''' one test.
    ''' </summary>
    Private Sub BtnSave_Click(sender As System.Object, e As System.EventArgs) Handles BtnSave.Click
        If cboLabs.Text = "" Then
            MsgBox("Please Select The To Lab Name", MsgBoxStyle.Information)
            Exit Sub
        ElseIf lblBranchCode.Text = "" Then
            MsgBox("Please Enter Correct Lab Name", MsgBoxStyle.Information)
            Exit Sub
        ElseIf DGW1.Rows.Count = 0 Then
            MsgBox("Please Select The Tests To Send", MsgBoxStyle.Information)
            Exit Sub
        ElseIf lblIDNo.Text = "" Then
            ' New voucher: the number is taken as the day's highest plus one before any row is
            ' written.
            Dim VNO As Integer = GetNextVNO(cn, DtpFromDate.Value)
            For Each row In DGW1.Rows
                ' Each grid row is a separate insert and upload, with no transaction.
                ' InsertLabTest reports its own database errors, so the loop continues past a
                ' failed row. The destination code text becomes the Integer labCode, so 0007 is
                ' stored as 7.
                InsertLabTest(cn, lblBranchCode.Text, row.cells(1).value, row.cells(3).value, row.cells(4).value, DtpFromDate.Value, VNO)
                ' The last four characters of BioLineCode identify this branch to the server.
                ' BioLineCode must be at least four characters long or Substring throws.
                If Insert_Test_To_Server(mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4), row.cells(3).value, row.cells(1).value, Format(DtpFromDate.Value, "yyyy-MM-dd"), lblBranchCode.Text, VNO.ToString) = False Then
                    ' A failed upload only warns; the local row stays and the loop goes on.
                    MsgBox("Failed To Upload To Server. Please contact The Administrator", MsgBoxStyle.Information)

                End If
            Next
            ' The voucher is now saved: a filled lblIDNo marks the form as holding an existing
            ' voucher, the inputs lock, and edit, print and delete-voucher become available.
            lblIDNo.Text = VNO.ToString
            BtnSave.Enabled = False
            cboLabs.Enabled = False
            txtBillNo.Enabled = False
            btnDelete.Enabled = False
            btnDeleteV.Enabled = True
            DGW1.ReadOnly = True
            btnEdit.Enabled = True
            btnPrint.Enabled = True
            ListDataByDateAndVNO(cn, DtpFromDate.Value)
        Else
            ' Editing replaces the voucher as a whole: the day's rows for this number are deleted,
            ' then every grid row is written again under the same number. If the delete removes
            ' nothing, none of the steps below run.
            If RemoveItemsByVNOAndDate(cn, lblIDNo.Text, DtpFromDate.Value) = True Then
                ' The server copy is cleared using the destination now in lblBranchCode, before
                ' the rows are uploaded again.
                Delete_Tests_From_Server(mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4), "", "", Format(DtpFromDate.Value, "yyyy-MM-dd"), lblBranchCode.Text, lblIDNo.Text)
                For Each row In DGW1.Rows
                    InsertLabTest(cn, lblBranchCode.Text, row.cells(1).value, row.cells(3).value, row.cells(4).value, DtpFromDate.Value, lblIDNo.Text)
                    If Insert_Test_To_Server(mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4), row.cells(3).value, row.cells(1).value, Format(DtpFromDate.Value, "yyyy-MM-dd"), lblBranchCode.Text, lblIDNo.Text) = False Then
                        MsgBox("Failed To Upload To Server. Please contact The Administrator", MsgBoxStyle.Information)

                    End If
                Next
                BtnSave.Enabled = False
                cboLabs.Enabled = False
                txtBillNo.Enabled = False
                btnDelete.Enabled = False
                btnDeleteV.Enabled = True
                DGW1.ReadOnly = True
                btnEdit.Enabled = True
                btnPrint.Enabled = True
                ListDataByDateAndVNO(cn, DtpFromDate.Value)
            End If
        End If
        MsgBox("Data Seved Successfully !!!", MsgBoxStyle.Information)
        txtBillNo.Focus()

    End Sub
    ''' <summary>
    ''' Numbering restarts each day. With no vouchers on the date, COALESCE gives 100000 and the
    ''' result is 100001; with 100001 and 100002 already used, it returns 100003. Nothing is caught
    ''' here, and the connection must be closed on entry because it is opened unconditionally.
    ''' </summary>
    Function GetNextVNO(ByVal connection As MySqlConnection, ByVal testDate As Date) As Integer
        Dim nextVNO As Integer = 0
        Dim cmd As New MySqlCommand("SELECT COALESCE(MAX(VNO), 100000) AS max_vno FROM otherlabtests WHERE DATE(Date) = @date", connection)
        cmd.Parameters.AddWithValue("@date", testDate.Date)

        connection.Open()
        Dim reader As MySqlDataReader = cmd.ExecuteReader()
        If reader.Read() Then
            nextVNO = reader.GetInt32("max_vno")
        End If
        reader.Close()
        connection.Close()
        ' Keeps numbers above 100000 even when smaller values are stored for that date; a maximum
        ' of 42 still yields 100001.
        If nextVNO < 100000 Then
            nextVNO = 100000
        End If
        ' Return the next VNO
        Return nextVNO + 1
    End Function

    ''' <summary>
    ''' Writes one voucher line. labCode and billNo are Integers, so text arguments are converted
    ''' during the call. testDate is stored with its time part, which the DATE() filters elsewhere
    ''' ignore.
    ''' </summary>
    Public Sub InsertLabTest(ByVal connection As MySqlConnection, ByVal labCode As Integer, ByVal testCode As String, ByVal billNo As Integer, ByVal patient As String, ByVal testDate As Date, ByVal Vno As Integer)
        Try
            connection.Open()

            Dim cmd As New MySqlCommand("INSERT INTO otherlabtests (LabCode, TestCode,  BillNo, Patient, Date, VNO) VALUES (@labCode, @testCode,  @billNo, @patient,  @date, @vno)", connection)
            cmd.Parameters.AddWithValue("@labCode", labCode)
            cmd.Parameters.AddWithValue("@testCode", testCode)
            cmd.Parameters.AddWithValue("@billNo", billNo)
            cmd.Parameters.AddWithValue("@patient", patient)
            cmd.Parameters.AddWithValue("@date", testDate)
            cmd.Parameters.AddWithValue("@vno", Vno)

            cmd.ExecuteNonQuery()

        Catch ex As MySqlException
            MessageBox.Show("An error occurred: " & ex.Message)
        Finally
            If connection.State = ConnectionState.Open Then
                connection.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Refills DgwList with one row per voucher of the given day together with its test count,
    ''' highest number first, so a newly saved voucher appears at the top.
    ''' </summary>
    Public Sub ListDataByDateAndVNO(ByVal connection As MySqlConnection, ByVal filterDate As Date)
        DgwList.Rows.Clear()
        Try
            connection.Open()
            Dim query2 As String = "SELECT VNO, COUNT(*) AS TotalEntries FROM otherlabtests WHERE DATE(Date) = @date GROUP BY VNO ORDER BY VNO DESC;"
            Dim cmd As New MySqlCommand(query2, connection)
            cmd.Parameters.AddWithValue("@date", filterDate.Date)

            Dim reader As MySqlDataReader = cmd.ExecuteReader()
            While reader.Read()
                Dim vno As Integer = reader.GetInt32("VNO")
                Dim totalEntries As Integer = reader.GetInt32("TotalEntries")

                ' raw is a String array, so the count is stored as text.
                Me.raw = {vno.ToString, totalEntries}
                Me.DgwList.Rows.Add(raw)
            End While

        Catch ex As MySqlException
            MessageBox.Show("An error occurred: " & ex.Message)
        Finally
            If connection.State = ConnectionState.Open Then
                connection.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Looks up a display name on cn1. Codes starting with G name a test group, so G12 queries
    ''' testgroup with ID 12; any other code queries TestDetails with the code itself. Returns an
    ''' empty string when no row matches.
    ''' </summary>
    Function GetTestName(ByVal Testcode As String) As String
        Dim G As String = ""
        Dim idValue As String

        If Mid(Testcode, 1, 1) = "G" Then   'Get Group Test Tests
            Me.Query1 = "SELECT `GroupName` as `Name`,`Show`  FROM `" & mdiform.ClientID & "`.`testgroup` where `ID`=@id limit 1"
            idValue = Mid(Testcode, 2, Len(Testcode))
        Else
            Me.Query1 = "SELECT `Name` FROM `" & mdiform.ClientID & "`.`TestDetails` where `TestID`=@id limit 1"
            idValue = Testcode
        End If

        Try
            cn1.Open()
            Dim cm1 As MySqlCommand = New MySqlCommand(Query1, cn1)
            cm1.Parameters.AddWithValue("@id", idValue)
            read1 = cm1.ExecuteReader

            If read1.HasRows = True Then
                While read1.Read
                    G = Trim(read1.Item("Name"))
                End While

            Else
                G = ""
            End If
            cn1.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn1.Dispose()
        End Try
        Return G
    End Function
    ''' <summary>
    ''' Loads one saved voucher into DGW1 ordered by bill number, and sets the destination and date
    ''' from the stored rows.
    ''' </summary>
    Private Sub LoadDataToDataGridView(ByVal connection As MySqlConnection, ByVal vno As Integer, ByVal testDate As Date)
        Dim query As String = "SELECT * FROM otherlabtests WHERE VNO = @vno AND DATE(Date) = @date order by billno Asc"
        Dim cmd As New MySqlCommand(query, connection)

        Try
            connection.Open()
            cmd.Parameters.AddWithValue("@vno", vno)
            cmd.Parameters.AddWithValue("@date", testDate.Date)

            Dim reader As MySqlDataReader = cmd.ExecuteReader()

            ' Clear existing rows
            DGW1.Rows.Clear()

            ' Each row sets cboLabs.Text from the padded LabCode, so a stored 7 is looked up as
            ' 0007. A name that is in the list selects that item and raises
            ' cboLabs_SelectedIndexChanged, which refreshes lblBranchCode and lblTel for later
            ' saves.
            While reader.Read()
                ' LoadDataToDataGridView reads rows on cn while GetTestName runs its lookup on
                ' cn1. MySQL allows only one open reader per connection, so the name lookup needs
                ' the second connection.
                ' One value for each of the grid's five columns (Mono's grid refuses a value beyond them).
                Dim row() As String = {(DGW1.Rows.Count + 1), reader("TestCode").ToString, GetTestName(reader("TestCode").ToString), reader("BillNo").ToString, reader("Patient").ToString}
                ' Populate DataGridView with data from the reader
                cboLabs.Text = mdiform.BranchCode(reader("LabCode").ToString.PadLeft(4, "0"))
                ' Assigning the date raises DtpFromDate_ValueChanged whenever the value differs
                ' from the picker's current one.
                DtpFromDate.Value = CDate(reader("Date"))
                DGW1.Rows.Add(row)
            End While

            reader.Close()
        Catch ex As MySqlException
            MessageBox.Show("An error occurred: " & ex.Message)
        Finally
            If connection.State = ConnectionState.Open Then
                connection.Close()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Every date change, including those from BtnNext and BtnPre, drops the current voucher and
    ''' lists that day's vouchers.
    ''' </summary>
    Private Sub DtpFromDate_ValueChanged(sender As System.Object, e As System.EventArgs) Handles DtpFromDate.ValueChanged
        btnClear.PerformClick()
        ListDataByDateAndVNO(cn, DtpFromDate.Value)
    End Sub

    ''' <summary>
    ''' Returns the form to the new-voucher state; the empty lblIDNo is what makes the next BtnSave
    ''' create a new number.
    ''' </summary>
    Private Sub btnClear_Click(sender As System.Object, e As System.EventArgs) Handles btnClear.Click
        DGW1.Rows.Clear()
        lblIDNo.Text = ""
        BtnSave.Enabled = True
        cboLabs.Enabled = True
        txtBillNo.Enabled = True
        btnDelete.Enabled = True
        btnEdit.Enabled = False
        btnPrint.Enabled = False
        cboLabs.SelectedItem = Nothing
        cboLabs.Focus()
        lblTel.Text = ""
    End Sub

    ''' <summary>
    ''' Unlocks a saved voucher for editing. The code uses prefix 04 and the loaded voucher number,
    ''' so the same code also answers VerifyPAssword for that voucher. It changes daily because it
    ''' is built from today's date, not the voucher date.
    ''' </summary>
    Private Sub btnEdit_Click(sender As System.Object, e As System.EventArgs) Handles btnEdit.Click
        Dim s As String = InputBox("Please Enter Password To Unlock the IDNo :  " & lblIDNo.Text, "ENTER PASSWORD TO UNLOCK ITEM")
        Dim Key As String = Licensing.GenerateHash("04" & Format(Now, "yyyyMMdd" & mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) & lblIDNo.Text)).Replace("/", "B").Replace("+", "P").Replace("=", "E").Replace("0", "O").Replace("I", "1")
        If s.ToUpper = Mid(Key, 1, 6) Then
            BtnSave.Enabled = True
            cboLabs.Enabled = True
            txtBillNo.Enabled = True
            btnDelete.Enabled = True
            DGW1.Enabled = True
            btnEdit.Enabled = False
            btnPrint.Enabled = False
            btnDeleteV.Enabled = True
        Else
            MsgBox("The Password is Wrong..." & vbNewLine & "Plaese Contact The Administrator", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Removes the current grid row, asking for confirmation first when a saved voucher is loaded.
    ''' Only the grid changes; the table follows when BtnSave rewrites the voucher.
    ''' </summary>
    Private Sub btnDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnDelete.Click
        If DGW1.SelectedRows.Count > 0 Then

            If lblIDNo.Text = "" Then
                DGW1.Rows.RemoveAt(DGW1.CurrentRow.Index)
            Else
                If MsgBox("Do You really want to remove " & vbNewLine & vbNewLine & DGW1.CurrentRow.Cells(2).Value, MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    DGW1.Rows.RemoveAt(DGW1.CurrentRow.Index)
                End If
            End If

        End If
    End Sub

    Private Sub DgwList_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgwList.CellContentClick

    End Sub

    ''' <summary>
    ''' Column 0 holds the voucher number; loading it sets lblIDNo and locks the form the same way a
    ''' save does.
    ''' </summary>
    Private Sub DgwList_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgwList.CellDoubleClick
        If DgwList.CurrentRow.Cells(0).Value <> "" Then
            LoadDataToDataGridView(cn, DgwList.CurrentRow.Cells(0).Value, DtpFromDate.Value)
            lblIDNo.Text = DgwList.CurrentRow.Cells(0).Value
            BtnSave.Enabled = False
            cboLabs.Enabled = False
            txtBillNo.Enabled = False
            btnDelete.Enabled = False
            btnEdit.Enabled = True
            btnPrint.Enabled = True
            btnDeleteV.Enabled = True
        End If
    End Sub

    Private Sub BtnNext_Click(sender As System.Object, e As System.EventArgs) Handles BtnNext.Click
        DtpFromDate.Value = DtpFromDate.Value.AddDays(1)
    End Sub

    Private Sub BtnPre_Click(sender As System.Object, e As System.EventArgs) Handles BtnPre.Click
        DtpFromDate.Value = DtpFromDate.Value.AddDays(-1)
    End Sub

    Private Sub DGW1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellContentClick

    End Sub
    Private Sub DGW1_GotFocus(sender As System.Object, e As System.EventArgs) Handles DGW1.GotFocus
        DgwTests.Visible = False
    End Sub

    Private Sub txtBillNo_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtBillNo.TextChanged

    End Sub

    Private Sub DgwList_GotFocus(sender As System.Object, e As System.EventArgs) Handles DgwList.GotFocus
        DgwTests.Visible = False
    End Sub

    Private Sub btnClear_GotFocus(sender As System.Object, e As System.EventArgs) Handles btnClear.GotFocus
        DgwTests.Visible = False
    End Sub

    Private Sub DgwTests_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgwTests.CellContentClick

    End Sub

    ''' <summary>
    ''' Draws a single-page slip in the default units of hundredths of an inch, with CurrentWidth as
    ''' the running vertical position. Rows are grouped by bill number: each change of bill draws a
    ''' rule, a counter, and the bill and patient, then every row adds its test name.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        Dim CurrentWidth As Integer = 0

        e.Graphics.DrawString("V.No :  ", pFont, Brushes.Black, 0, CurrentWidth)
        e.Graphics.DrawString(mdiform.LabCode & lblIDNo.Text, bFont, Brushes.Black, 40, CurrentWidth)
        e.Graphics.DrawString("Date :  ", pFont, Brushes.Black, 120, CurrentWidth)
        e.Graphics.DrawString(Format(Now(), "dd-MMM-yyyy"), bFont, Brushes.Black, 160, CurrentWidth)

        CurrentWidth += 20

        e.Graphics.DrawString(My.Settings.ThisBranchName & "  →  " & cboLabs.Text, bFont, Brushes.Black, 0, CurrentWidth)
        Dim spacer As Integer = 15
        CurrentWidth = CurrentWidth + 20
        Dim c As Integer = 0
        Dim b As String = String.Empty
        Dim a As String = String.Empty
        Dim i As Integer = 0
        ' Grouping joins only consecutive rows, so a voucher loaded from the table, sorted by
        ' bill, groups fully, while a new one keeps entry order. Bills 501, 501, 502 give headers
        ' 1 and 2 and three test lines, ending at 40 + 2*20 + 3*15 = 125.
        For x As Integer = 0 To DGW1.Rows.Count - 1
            Dim d As String = DGW1.Rows(x).Cells(3).Value.ToString
            Dim f As String = DGW1.Rows(x).Cells(4).Value.ToString
            If d <> b Then
                b = d
                a = f
                i += 1

                e.Graphics.DrawLine(Pens.Silver, 0, CurrentWidth, 300, CurrentWidth)
                CurrentWidth = CurrentWidth + 5
                e.Graphics.DrawString(i, pFont, Brushes.Black, 0, CurrentWidth)
                e.Graphics.DrawString(d & "   " & f, bFont, Brushes.Black, 30, CurrentWidth)
                CurrentWidth = CurrentWidth + spacer
            End If
            e.Graphics.DrawString(DGW1.Rows(x).Cells(2).Value.ToString, pFont, Brushes.Black, 30, CurrentWidth)
            CurrentWidth = CurrentWidth + spacer
        Next
        e.Graphics.DrawString("Prepared By ", pFont, Brushes.Black, 0, CurrentWidth + 30)
        e.Graphics.PageUnit = GraphicsUnit.Inch
    End Sub

    ''' <summary>
    ''' The paper is 320 wide and grows by 25 per grid row from 280, in hundredths of an inch, so 4
    ''' rows give a page of 3.2 by 3.8 inches.
    ''' </summary>
    Private Sub btnPrint_Click(sender As System.Object, e As System.EventArgs) Handles btnPrint.Click
        TCountPrint = True
        TStart = 1
        PrintDocument1.PrinterSettings.PrinterName = My.Settings.BillPrinter
        PrintDocument1.DefaultPageSettings.Landscape = False
        PrintDocument1.DefaultPageSettings.PaperSize = New PaperSize("custom", 320, 280 + DGW1.Rows.Count * 25)
        PrintDocument1.Print()
    End Sub

    ''' <summary>
    ''' Deletes the loaded voucher with a code built like btnEdit's but with prefix 03, so it needs
    ''' its own code.
    ''' </summary>
    Private Sub btnDeleteV_Click(sender As System.Object, e As System.EventArgs) Handles btnDeleteV.Click
        Dim s As String = InputBox("Please Enter Password To Delete the IDNo :  " & lblIDNo.Text, "ENTER PASSWORD TO DELETE ITEM")
        Dim Key As String = Licensing.GenerateHash("03" & Format(Now, "yyyyMMdd" & mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) & lblIDNo.Text)).Replace("/", "B").Replace("+", "P").Replace("=", "E").Replace("0", "O").Replace("I", "1")

        If s.ToUpper = Mid(Key, 1, 6) Then
            ' Only a local delete that removed rows leads on to the server delete, the message and
            ' the reset; otherwise nothing further happens.
            If RemoveItemsByVNOAndDate(cn, lblIDNo.Text, DtpFromDate.Value) = True Then
                Delete_Tests_From_Server(mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4), "", "", Format(DtpFromDate.Value, "yyyy-MM-dd"), lblBranchCode.Text, lblIDNo.Text)
                MsgBox("DNo :  " & lblIDNo.Text & " Successfully Deleted!!!", MsgBoxStyle.Information)
                ' btnClear does not touch btnDeleteV, so it is disabled explicitly here.
                btnClear.PerformClick()
                btnDeleteV.Enabled = False
                ListDataByDateAndVNO(cn, DtpFromDate.Value)
            End If
        Else
            MsgBox("The Password is Wrong..." & vbNewLine & "Plaese Contact The Administrator", MsgBoxStyle.Information)
        End If
    End Sub
End Class
