' Maintains a per-client list of locked test and group codes in the Locks table of the database
' named by mdiform.ClientID. LoadTests reads every stored code, resolves each through GetTestName
' into code, name, section and kind, and fills DGW1. BtnAdd opens the GrpTests panel, where typing
' in TxtTests filters DgwTests by a prefix search over groups and tests. BtnAddTest inserts the
' chosen row's prefixed code unless FindDuplicateList finds it already shown, and BtnDelete
' removes the current DGW1 code; both then call LoadTests so the grid matches the table.
Imports System
Imports MySql.Data.MySqlClient
Imports System.Data.SqlClient
Imports System.Convert
Imports System.Drawing.Printing
Public Class frmTestLocks
    Dim Query As String
    ''' <summary>
    ''' Single connection shared by every method; each database block opens it and closes it again,
    ''' so the next block can open it in turn.
    ''' </summary>
    Dim cn As New MySqlConnection("server=" & mdiform.IPAddress & ";user id=laboratory;password=<password>;database=Obratec")
    Dim read As MySqlDataReader
    Dim da As MySqlDataAdapter
    Dim DT As New DataTable
    ''' <summary>
    ''' Row buffer filled by loadTestsAndGroups; GetTestName declares its own local raw, which hides
    ''' this field there.
    ''' </summary>
    Dim raw() As String

    Public Sub New()
        InitializeComponent()
        ' Makes the form open as a child inside mdiform.
        MdiParent = mdiform
    End Sub

    Private Sub frmTestLocks_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Left = 0
        Top = 0
        LoadTests()

    End Sub
    ''' <summary>
    ''' Collects all codes into one pipe-joined string first and closes the connection, because
    ''' GetTestName needs the same connection for each lookup.
    ''' </summary>
    Private Sub LoadTests()
        DGW1.Rows.Clear()
        Dim Cus As String = ""
        Query = "SELECT  `TestCode`  FROM `" & mdiform.ClientID & "`.`Locks`;"
        Try
            cn.Open()
            Dim CMD As MySqlCommand = New MySqlCommand(Query, cn)
            read = CMD.ExecuteReader
            If read.HasRows Then
                While read.Read
                    ' Codes G3 and T12 build the string "G3|T12|".
                    Cus = Cus & read("TestCode") & "|"
                End While
            End If
            read.Close()
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        ' Splitting "G3|T12|" gives "G3", "T12" and a trailing empty entry, which the check below
        ' skips.
        Dim CtrlList() As String = Cus.Split("|")
        For i As Integer = 0 To CtrlList.Length - 1
            Dim s As String = CtrlList(i)
            If s <> "" Then
                DGW1.Rows.Add(GetTestName(s))
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns four cells for a DGW1 row: prefixed code, name, section and GROUP or TEST. Codes
    ''' starting with G are looked up in testgroup, anything else in testdetails.
    ''' </summary>
    Private Function GetTestName(ByVal TestCode As String) As String()

        ' Stays four empty strings when no row matches or the query fails, so DGW1 still gets a
        ' blank row for that code.
        Dim raw() As String = {"", "", "", ""}
        If TestCode.StartsWith("G") Then
            Query = "SELECT `ID`,`GroupName`,`Section`  FROM `" & mdiform.ClientID & "`.`testgroup` where `ID`=@ID Limit 1;"
            Try
                cn.Open()
                Dim CMD As MySqlCommand = New MySqlCommand(Query, cn)
                ' Replace removes every G, so "G3" is queried as ID 3.
                CMD.Parameters.AddWithValue("@ID", TestCode.Replace("G", ""))
                read = CMD.ExecuteReader
                If read.HasRows Then
                    While read.Read
                        ' The code is rebuilt from the ID read back, so cell 0 matches the
                        ' G-prefixed form stored in Locks.
                        raw = {"G" & read("ID"), read("GroupName"), read("Section"), "GROUP"}
                    End While
                End If
                read.Close()
                cn.Close()
            Catch myerror As MySqlException
                MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
            Finally
                cn.Dispose()
            End Try
        Else
            Query = "SELECT `TestID`,`Name`,`Section`  FROM `" & mdiform.ClientID & "`.`testdetails` where `TestID`=@TestID Limit 1;"
            Try
                cn.Open()
                Dim CMD As MySqlCommand = New MySqlCommand(Query, cn)
                ' Strips every T, so "T12" is queried as TestID 12.
                CMD.Parameters.AddWithValue("@TestID", TestCode.Replace("T", ""))
                read = CMD.ExecuteReader
                If read.HasRows Then
                    While read.Read
                        raw = {"T" & read("TestID"), read("Name"), read("Section"), "TEST"}
                    End While
                End If
                read.Close()
                cn.Close()
            Catch myerror As MySqlException
                MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
            Finally
                cn.Dispose()
            End Try
        End If
        Return raw
    End Function

    Private Sub BtnAdd_Click(sender As Object, e As EventArgs) Handles BtnAdd.Click
        GrpTests.Left = 0
        GrpTests.Top = 0
        GrpTests.Visible = True
        loadTestsAndGroups()
        TxtTests.Focus()
    End Sub
    ''' <summary>
    ''' Fills DgwTests with matching groups first, then matching tests, each row holding ID, name,
    ''' section, rate and kind.
    ''' </summary>
    Private Sub loadTestsAndGroups()
        DgwTests.Rows.Clear()

        ' Search text is matched as a prefix of either the name or the code: typing "hb" becomes
        ' "hb%".
        Query = "SELECT `ID`,`GroupName`,`Section` ,`Rate` FROM " & mdiform.ClientID & ".testGroup where (`GroupName` like @Search or `GroupCode` like @Search) ;"
        Try
            cn.Open()
            Dim Cmd As MySqlCommand = New MySqlCommand(Query, cn)
            Cmd.Parameters.AddWithValue("@Search", TxtTests.Text & "%")
            read = Cmd.ExecuteReader()
            If read.HasRows = True Then
                While read.Read()
                    ' Groups with a null name are left out of the list.
                    If Not IsDBNull(read.Item("GroupName")) Then
                        ' Cell 4 holds GROUP or TEST; BtnAddTest reads it to choose the G or T
                        ' prefix.
                        raw = {Trim(read.Item("ID")), Trim(read.Item("GroupNAME")), Trim(read.Item("Section")), Trim(read.Item("Rate")), "GROUP"}
                        DgwTests.Rows.Add(raw)
                    End If
                End While
            Else
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()

        End Try

        '    Loading Available Tests
        Query = "SELECT `TestID`, `Name`,`Section`, `Rate` FROM " & mdiform.ClientID & ".testdetails  where (`Name` like @Search or `TestCode` like @Search);"
        Try
            cn.Open()
            Dim Cmd As MySqlCommand = New MySqlCommand(Query, cn)
            Cmd.Parameters.AddWithValue("@Search", TxtTests.Text & "%")
            read = Cmd.ExecuteReader()
            If read.HasRows Then
                While read.Read()
                    raw = {Trim(read.Item("TestID")), Trim(read.Item("NAME")), Trim(read.Item("Section")), Trim(read.Item("Rate")), "TEST"}

                    DgwTests.Rows.Add(raw)
                End While
            Else

            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
    Private Sub BtnDelete_Click(sender As System.Object, e As System.EventArgs) Handles BtnDelete.Click
        Query = "Delete From  `" & mdiform.ClientID & "`.`Locks` Where `TestCode`=@TestCode;"
        Try
            cn.Open()
            Dim Cmd As MySqlCommand = New MySqlCommand(Query, cn)
            ' Concatenating with "" turns a Nothing cell value into an empty string before
            ' binding.
            Cmd.Parameters.AddWithValue("@TestCode", "" & DGW1.CurrentRow.Cells(0).Value)
            Dim i As Integer = Cmd.ExecuteNonQuery()
            If i > 0 Then
            Else
                MsgBox("Record is not Inserted")
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        ' Reloads DGW1 whether or not a row was deleted.
        LoadTests()
    End Sub
    ''' <summary>
    ''' Returns True when TestName, trimmed, equals cell 0 of any DGW1 row, which holds the prefixed
    ''' code such as G7.
    ''' </summary>
    Function FindDuplicateList(ByVal TestName As String) As Boolean
        Dim IsFound As Boolean = False
        ' Exit Function here returns the default False, so an empty list never reports a
        ' duplicate.
        If DGW1.Rows.Count = 0 Then Exit Function
        For i As Integer = 0 To DGW1.Rows.Count - 1
            If Not IsDBNull(DGW1.Rows(i).Cells(0).Value) Then
                If Trim(TestName) = DGW1.Rows(i).Cells(0).Value Then
                    IsFound = True
                End If
            Else
                IsFound = False
            End If
        Next
        Return IsFound
    End Function
    Private Sub BtnAddTest_Click(sender As System.Object, e As System.EventArgs) Handles BtnAddTest.Click
        ' Rows from the groups query carry GROUP in cell 4; any other value is handled as a test.
        If DgwTests.CurrentRow.Cells(4).Value = "GROUP" Then
            ' A group with ID 7 is stored as "G7", the form GetTestName expects.
            Dim GRoupNAme As String = "G" & DgwTests.CurrentRow.Cells(0).Value
            If FindDuplicateList(GRoupNAme) = False Then
                Query = "Insert Into `" & mdiform.ClientID & "`.`Locks` (`TestCode`)VALUES(@TestCode);"
                Try
                    cn.Open()

                    Dim Cmd As MySqlCommand = New MySqlCommand(Query, cn)
                    Cmd.Parameters.AddWithValue("@TestCode", GRoupNAme)
                    Dim i As Integer = Cmd.ExecuteNonQuery()
                    If i > 0 Then
                    Else
                        MsgBox("Record is not Inserted")
                    End If
                    cn.Close()
                Catch myerror As MySqlException
                    MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
                Finally
                    cn.Dispose()
                End Try
                ' Clears the search, hides the picker and reloads DGW1 after the insert attempt,
                ' even if it failed.
                TxtTests.Text = ""
                GrpTests.Visible = False
                LoadTests()
            Else
                MsgBox("Duplicate Test Found,Please Correct")
                TxtTests.Focus()
            End If

        Else
            ' A test with ID 12 is stored as "T12".
            Dim TESTNAme As String = "T" & DgwTests.CurrentRow.Cells(0).Value
            If FindDuplicateList(TESTNAme) = False Then
                Query = "Insert Into `" & mdiform.ClientID & "`.`Locks` (`TestCode`)VALUES(@TestCode);"
                Try
                    cn.Open()

                    Dim Cmd As MySqlCommand = New MySqlCommand(Query, cn)
                    Cmd.Parameters.AddWithValue("@TestCode", TESTNAme)
                    Dim i As Integer = Cmd.ExecuteNonQuery()
                    If i > 0 Then
                    Else
                        MsgBox("Record is not Inserted")
                    End If
                    cn.Close()
                Catch myerror As MySqlException
                    MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
                Finally
                    cn.Dispose()
                End Try
                TxtTests.Text = ""
                GrpTests.Visible = False
                LoadTests()
            Else
                ' Leaves the picker open with focus on the search box so another row can be
                ' chosen.
                MsgBox("Duplicate Test Found,Please Correct")
                TxtTests.Focus()

            End If
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        GrpTests.Visible = False
    End Sub

    Private Sub BtnClose_Click(sender As Object, e As EventArgs) Handles BtnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Down arrow reloads and moves focus to the first result so it can be picked with the
    ''' keyboard; other keys reload only when the box has text.
    ''' </summary>
    Private Sub TxtTests_KeyUp(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles TxtTests.KeyUp
        If e.KeyCode = Keys.Down Then
            loadTestsAndGroups()
            If DgwTests.Rows.Count > 0 Then
                DgwTests.Select()
                DgwTests.Rows(0).Selected = True
            Else
                ' With no results, focus stays in the search box.
                TxtTests.Focus()
            End If
        Else
            If TxtTests.Text <> "" Then
                loadTestsAndGroups()
            End If
        End If
    End Sub

    Private Sub TxtTests_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtTests.TextChanged

    End Sub
End Class
