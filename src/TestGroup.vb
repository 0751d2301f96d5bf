' Manages test groups stored in the testgroup table of the database named by mdiform.ClientID.
' DGW1 lists every group, DgwTestList shows the members of the selected group, and DgwTests is a
' search panel for picking tests and groups to add. Entering a row in DGW1 records its ID in
' SelectedGroup and its Country, then loads the group's members. Members are kept as a
' comma-terminated string such as "T12,G3,", where T marks a test ID and G a group ID. Saving
' rebuilds that string from DgwTestList, rejects a group that contains itself, and writes it back.
' Cell edits in DGW1 are written straight to the group's row, and all queries share the
' connections, readers and query strings declared below.
Imports MySql.Data.MySqlClient

Public Class TestGroup
    ''' <summary>
    ''' Main connection for most queries; each method opens it before its command and closes it
    ''' afterwards.
    ''' </summary>
    Dim cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=your_password;database=Obratec")
    ''' <summary>
    ''' Second connection used only by LoadGroup and LoadTest. They run inside LoadTestList's read
    ''' loop while a reader on cn is still open, and a MySqlConnection allows only one open reader
    ''' at a time.
    ''' </summary>
    Dim cn1 As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=your_password;database=Obratec")
    Dim Query As String
    Dim Query1 As String
    ''' <summary>
    ''' Shared reader for cn; each query method overwrites it, so it holds nothing between calls.
    ''' </summary>
    Dim read As MySqlDataReader
    Dim read1 As MySqlDataReader
    ''' <summary>
    ''' Scratch array that receives the five cell values (ID, name, section, code, tag) before each
    ''' row is added to a grid.
    ''' </summary>
    Dim raw() As String
    ''' <summary>
    ''' ID of the group entered in DGW1; BtnSave_Click and SaveGroupTests write the member list to
    ''' this group.
    ''' </summary>
    Dim SelectedGroup As String
    ''' <summary>
    ''' Trimmed value of the DGW1 cell as it was on entry; DGW1_CellEndEdit compares against it so
    ''' unchanged cells are not written back.
    ''' </summary>
    Dim TempGroupValue As String
    ''' <summary>
    ''' False while loadGroupList fills DGW1, so the CellEnter events raised by adding rows do not
    ''' load member lists for each row.
    ''' </summary>
    Dim GroupLoaded As Boolean = False
    Dim GroupList As New List(Of String)
    Dim AutoSection As New AutoCompleteStringCollection
    Dim AutoCountry As New AutoCompleteStringCollection
    ''' <summary>
    ''' Country of the selected group, taken from DGW1 column 9; loadTestsAndGroups offers only
    ''' tests and groups with the same Country.
    ''' </summary>
    Dim Country As String = ""

    ''' <summary>
    ''' Fills AutoSection with each distinct Section from TestDetails, for the suggestions
    ''' DGW1_EditingControlShowing attaches to column 2.
    ''' </summary>
    Private Sub LoadAutocSection()
        ' Cleared first so calling this again does not add the same entries twice.
        AutoSection.Clear()
        Try
            cn.Open()
            Query = "SELECT Distinct Section FROM " & mdiform.ClientID & ".TestDetails;"
            Dim cmd As New MySqlCommand(Query, cn)
            read = cmd.ExecuteReader
            If read.HasRows Then
                Do While read.Read
                    AutoSection.Add(read.Item("Section"))
                Loop
            Else

            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills AutoCountry with each distinct Country from TestDetails, for the suggestions on DGW1
    ''' column 9.
    ''' </summary>
    Private Sub LoadAutoCountry()
        AutoCountry.Clear()
        Try
            cn.Open()
            Query = "SELECT Distinct `Country` FROM " & mdiform.ClientID & ".TestDetails;"
            Dim cmd As New MySqlCommand(Query, cn)
            read = cmd.ExecuteReader
            If read.HasRows Then
                Do While read.Read
                    AutoCountry.Add(read.Item("Country"))
                Loop
            Else

            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Makes the form a child of mdiform, so it opens inside the main window.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = mdiform
    End Sub

    ''' <summary>
    ''' Places the form and the search panel at the top-left corner, then loads the group list and
    ''' both suggestion lists. The group list goes first, and its CellEnter handling sets
    ''' SelectedGroup and Country.
    ''' </summary>
    Private Sub TestGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        GrpTests.Top = 0
        GrpTests.Left = 0
        loadGroupList()
        LoadAutocSection()
        LoadAutoCountry()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub ChangeTestOrder()
        For i = 0 To DGW1.Rows.Count - 1
            DGW1.Rows(i).Cells(0).Value = i
        Next
    End Sub

    ''' <summary>
    ''' Moves the selected member one place up and keeps it selected. For example, the row at index
    ''' 2 is removed and reinserted at index 1, so the save order changes too. The top row is left
    ''' where it is.
    ''' </summary>
    Private Sub BtnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnUp.Click
        Dim i As Integer
        i = DgwTestList.CurrentRow.Index
        If (i <> 0) And (i < DgwTestList.Rows.Count) Then
            Dim r As DataGridViewRow = DgwTestList.Rows(i)
            DgwTestList.Rows.RemoveAt(i)
            DgwTestList.Rows.Insert(i - 1, r)
            DgwTestList.CurrentCell = DgwTestList.Rows(i - 1).Cells(0)
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected member one place down, the mirror of BtnUp_Click; the last row is left
    ''' where it is.
    ''' </summary>
    Private Sub BtnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDown.Click
        Dim i As Integer
        i = DgwTestList.CurrentRow.Index
        If (i <> DgwTestList.Rows.Count - 1) And (i < DgwTestList.Rows.Count) Then
            Dim r As DataGridViewRow = DgwTestList.Rows(i)
            DgwTestList.Rows.RemoveAt(i)
            DgwTestList.Rows.Insert(i + 1, r)
            DgwTestList.CurrentCell = DgwTestList.Rows(i + 1).Cells(0)
        End If
    End Sub

    ''' <summary>
    ''' Fills the search grid DgwTests with groups and then tests whose name or code starts with the
    ''' text in TxtTests. Each row holds ID, name, section, code and a tag of "GROUP" or "TEST".
    ''' BtnSave_Click later uses that tag to choose the G or T prefix.
    ''' </summary>
    Private Sub loadTestsAndGroups()
        DgwTests.Rows.Clear()
        ' When Country is empty or Nothing, only rows with an empty Country match; otherwise only
        ' rows with exactly that Country match. @Country is still bound in both cases, though only
        ' the second query uses it.
        If Not IsNothing(Country) Then
            If Country = "" Then
                Query = "SELECT `ID`,`GroupName`,`Section` ,`GroupCode` FROM " & mdiform.ClientID & ".testGroup where (`GroupName` like @Search or `GroupCode` like @Search) and `Country` ='';"
            Else
                Query = "SELECT `ID`,`GroupName`,`Section` ,`GroupCode` FROM " & mdiform.ClientID & ".testGroup where (`GroupName` like @Search or `GroupCode` like @Search) and `Country` =@Country;"

            End If
        Else
            Query = "SELECT `ID`,`GroupName`,`Section` ,`GroupCode` FROM " & mdiform.ClientID & ".testGroup where (`GroupName` like @Search or `GroupCode` like @Search) and `Country` ='';"
        End If
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            ' Appending % makes this a prefix match: "HB" becomes "HB%", which matches "HBA1C" but
            ' not "AHB". Empty text gives "%", which matches every row.
            cmd.Parameters.AddWithValue("@Search", TxtTests.Text & "%")
            cmd.Parameters.AddWithValue("@Country", Country)
            read = cmd.ExecuteReader
            If read.HasRows Then
                Do While read.Read
                    ' Groups with a null name are left out of the search results.
                    If Not IsDBNull(read.Item("GroupName")) Then
                        raw = {Trim(read.Item("ID")), Trim(read.Item("GroupNAME")), Trim(read.Item("Section")), Trim(read.Item("GroupCode")), "GROUP"}
                        DgwTests.Rows.Add(raw)
                    End If
                Loop
            Else
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        ' Same Country rule as above, applied to the tests in testdetails.
        If Not IsNothing(Country) Then
            If Country = "" Then
                Query = "SELECT `TestID`, `Name`,`Section`, TestCode  FROM " & mdiform.ClientID & ".testdetails  where (`Name` like @Search or `TestCode` like @Search)  and `Country` ='';"
            Else
                Query = "SELECT `TestID`, `Name`,`Section`, TestCode  FROM " & mdiform.ClientID & ".testdetails  where (`Name` like @Search or `TestCode` like @Search)  and `Country` =@Country;"

            End If
        Else
            Query = "SELECT `TestID`, `Name`,`Section`, TestCode  FROM " & mdiform.ClientID & ".testdetails  where (`Name` like @Search or `TestCode` like @Search)  and `Country` ='';"
        End If
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@Search", TxtTests.Text & "%")
            cmd.Parameters.AddWithValue("@Country", Country)
            read = cmd.ExecuteReader
            If read.HasRows Then
                Do While read.Read
                    raw = {Trim(read.Item("TestID")), Trim(read.Item("NAME")), Trim(read.Item("Section")), Trim(read.Item("TestCode")), "TEST"}
                    DgwTests.Rows.Add(raw)
                Loop
            Else
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
   
    ''' <summary>
    ''' Runs each time a DGW1 cell is entered, once GroupLoaded is True. If the row has an ID, it
    ''' reloads DgwTestList for that group, makes it the SelectedGroup, shows its name in LblGroup
    ''' and takes its Country. Entering another cell in the same row reloads the list again,
    ''' discarding unsaved changes to the members.
    ''' </summary>
    Private Sub DGW1_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellEnter
        If GroupLoaded Then
            If DGW1.CurrentRow.Cells(0).Value <> Nothing Then
                DgwTestList.Rows.Clear()
                LoadTestList(DGW1.CurrentRow.Cells(0).Value)
                SelectedGroup = DGW1.CurrentRow.Cells(0).Value
                LblGroup.Text = DGW1.CurrentRow.Cells(1).Value
                Country = DGW1.CurrentRow.Cells(9).Value
            End If
        End If
        ' Recorded even while GroupLoaded is False, so DGW1_CellEndEdit always has a value to
        ' compare against.
        TempGroupValue = Trim(DGW1.CurrentCell.Value)
    End Sub

    ''' <summary>
    ''' Deletes the current group after confirmation and reloads the list. The ID in column 0 is
    ''' passed as the group's key, and the final row of the grid is never offered for deletion.
    ''' </summary>
    Private Sub DGW1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGW1.KeyDown
        If e.KeyCode = Keys.Delete And DGW1.Rows.Count > 1 And DGW1.CurrentRow.Index < (DGW1.Rows.Count - 1) Then
            Dim x As Integer
            If DGW1.CurrentRow.Index < DGW1.RowCount - 1 Then
                x = MessageBox.Show("Do you Really want to Remove the Group?", "Delete Group?", MessageBoxButtons.YesNo)
                If x = Windows.Forms.DialogResult.Yes Then
                    RemoveGroup(DGW1.CurrentRow.Cells(0).Value)
                    loadGroupList()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True when a testgroup row already has this exact name, section and code. The same
    ''' name with a different section or code is not counted. If the query fails, the error is shown
    ''' and False is returned.
    ''' </summary>
    Public Function FindDuplicateGroups(ByVal GroupName As String, ByVal gSection As String, ByVal gCode As String) As Boolean
        Dim IsDuplicate As Boolean = False
        Query = "SELECT `GroupName` FROM " & mdiform.ClientID & ".testgroup Where `GroupName`=@GroupName and `Section`=@Section and `GroupCode`=@GroupCode ;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@GroupName", GroupName)
            cmd.Parameters.AddWithValue("@Section", gSection)
            cmd.Parameters.AddWithValue("@GroupCode", gCode)
            read = cmd.ExecuteReader
            If read.HasRows Then
                IsDuplicate = True
            Else
                IsDuplicate = False
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        Return IsDuplicate
    End Function

    ''' <summary>
    ''' Returns True when the given ID+name+section text matches the same three cells joined from
    ''' any DgwTestList row. For example, ID 12, name "CBC" and section "HAEM" give "12CBCHAEM".
    ''' Text containing "PAGE BREAK" is never treated as a duplicate, so that entry can appear more
    ''' than once.
    ''' </summary>
    Public Function FindDuplicateList(ByVal TestName As String) As Boolean
        Dim IsDuplicate As Boolean = False
        Dim i As Integer
        If Not TestName.Contains("PAGE BREAK") Then
            If Not DgwTestList.Rows.Count = 0 Then
                For i = 0 To DgwTestList.Rows.Count - 1
                    If Trim(TestName) = DgwTestList.Rows(i).Cells(0).Value + DgwTestList.Rows(i).Cells(1).Value + DgwTestList.Rows(i).Cells(2).Value Then IsDuplicate = True
                Next
            End If
        End If
        Return IsDuplicate
    End Function

    ''' <summary>
    ''' Inserts a new group with trimmed name, section and code, an empty member list and a rate of
    ''' 0.00.
    ''' </summary>
    Private Sub CreateGroup(ByVal GroupName As String, ByVal GSection As String, ByVal GCode As String)
        Query = "INSERT INTO  `" & mdiform.ClientID & "`.`TestGroup`(`GroupName`,`Section`,`GroupCode`,`Tests`,`Rate`)VALUES(@GroupName,@Section,@GroupCode,'','0.00')"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@GroupName", Trim(GroupName))
            cmd.Parameters.AddWithValue("@Section", Trim(GSection))
            cmd.Parameters.AddWithValue("@GroupCode", Trim(GCode))
            Dim count As Integer = cmd.ExecuteNonQuery
            If count > 0 Then
            Else
                MsgBox("Record is not Inserted")
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Updates the name, section and code of the group in DGW1's current row, using the ID in
    ''' column 0. Unlike CreateGroup, the values are stored as given, without trimming.
    ''' </summary>
    Private Sub RenameGroup(ByVal GroupName As String, ByVal GSection As String, ByVal GCode As String)
        Query = "UPDATE  `" & mdiform.ClientID & "`.`TestGroup` Set `GroupName`=@GroupName,`Section`=@Section,`GroupCode`=@GroupCode where `ID`=@ID ;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@GroupName", GroupName)
            cmd.Parameters.AddWithValue("@Section", GSection)
            cmd.Parameters.AddWithValue("@GroupCode", GCode)
            cmd.Parameters.AddWithValue("@ID", Convert.ToString(DGW1.CurrentRow.Cells(0).Value))
            Dim count As Integer = cmd.ExecuteNonQuery
            If count > 0 Then
            Else
                MsgBox("Record is not Edited")
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the testgroup row whose ID equals the argument; DGW1_KeyDown passes the ID from
    ''' column 0 even though the parameter is named GroupName.
    ''' </summary>
    Private Sub RemoveGroup(ByVal GroupName As String)
        Query = "DELETE FROM `" & mdiform.ClientID & "`.`TestGroup` WHERE `ID`=@ID;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@ID", GroupName)
            Dim count As Integer = cmd.ExecuteNonQuery
            If count > 0 Then
            Else
                MsgBox("Group  not Removed")
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Appends one group row, tagged "GROUP", to DgwTestList. It uses cn1, Query1 and read1 because
    ''' it is called while LoadTestList still holds the reader on cn.
    ''' </summary>
    Private Sub LoadGroup(ByVal GroupID As String)
        Query1 = "SELECT `Id`,`GroupName`,`Section`, `GroupCode` FROM " & mdiform.ClientID & ".TestGroup where `ID`=@ID;"
        Try
            cn1.Open()
            Dim cmd As New MySqlCommand(Query1, cn1)
            cmd.Parameters.AddWithValue("@ID", GroupID)
            read1 = cmd.ExecuteReader
            If read1.HasRows Then
                Do While read1.Read
                    raw = {Trim(read1.Item("ID")), Trim(read1.Item("GroupName")), Trim(read1.Item("Section")), Trim(read1.Item("GroupCode")), "GROUP"}
                    DgwTestList.Rows.Add(raw)
                Loop
            End If
            cn1.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn1.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Appends one test row, tagged "Test", to DgwTestList using cn1 for the same reason as
    ''' LoadGroup. A null Section is shown as an empty cell.
    ''' </summary>
    Private Sub LoadTest(ByVal TestId As String)
        Query1 = "SELECT `TestID`,`Name`,`Section`,`TestCode` FROM " & mdiform.ClientID & ".TestDetails where `TestID`=@TestID;"
        Try
            cn1.Open()
            Dim cmd As New MySqlCommand(Query1, cn1)
            cmd.Parameters.AddWithValue("@TestID", TestId)
            read1 = cmd.ExecuteReader
            If read1.HasRows Then
                Do While read1.Read
                    If Not IsDBNull(read1.Item("Section")) Then
                        raw = {Trim(read1.Item("TestID")), Trim(read1.Item("Name")), Trim(read1.Item("Section")), Trim(read1.Item("TestCode")), "Test"}
                    Else
                        raw = {Trim(read1.Item("TestID")), Trim(read1.Item("Name")), "", Trim(read1.Item("TestCode")), "Test"}
                    End If
                    DgwTestList.Rows.Add(raw)
                Loop
            End If
            cn1.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn1.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Walks a comma-terminated member string and loads each entry by its prefix. With "T12,G3,":
    ''' i=1 finds the comma at 4, so ts="T12" and LoadTest("12") runs. i is set to 4 and the loop
    ''' steps it to 5, where the next comma at 7 gives "G3" and LoadGroup("3"). i becomes 7, then 8,
    ''' which ends the loop.
    ''' </summary>
    Private Sub LoadTests(ByVal TestString As String)
        Dim i As Integer
        Dim ts, TestId As String
        For i = 1 To Len(TestString)
            ' The length given to Mid comes from the next comma's position, so every entry,
            ' including the last, is expected to end with a comma, as BtnSave_Click writes them.
            ts = Mid(TestString, i, InStr(i, TestString, ",") - i)
            If Mid(ts, 1, 1) = "T" Then
                TestId = Mid(ts, 2, Len(ts))
                LoadTest(TestId)
            ElseIf Mid(ts, 1, 1) = "G" Then
                TestId = Mid(ts, 2, Len(ts))
                LoadGroup(TestId)
            End If
            ' Jumping i to the comma lets the For loop's own step land on the first character of
            ' the next entry.
            i = InStr(i, TestString, ",")
        Next
    End Sub

    ''' <summary>
    ''' Clears the comments and notes, then reads the group's Tests, Comments and Notes. LoadTests
    ''' runs inside the read loop, and that nesting is why the member loaders use cn1.
    ''' </summary>
    Private Sub LoadTestList(ByVal GroupID As String)
        txtComments.Text = ""
        TxtNotes.Text = ""
        Query = "SELECT tests, Comments, Notes FROM " & mdiform.ClientID & ".testgroup Where `ID`=@ID ;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@ID", GroupID)
            read = cmd.ExecuteReader
            If read.HasRows Then
                Do While read.Read
                    txtComments.Text = read.Item("Comments")
                    TxtNotes.Text = read.Item("Notes")
                    LoadTests(Trim(read.Item("Tests")))
                Loop
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Reloads DGW1 from all testgroup rows ordered by name, with columns ID, name, section, code,
    ''' Rate, Show, MRate, LRate, Category and Country (indexes 0 to 9). Other methods read these
    ''' cells by those indexes.
    ''' </summary>
    Private Sub loadGroupList()
        GroupLoaded = False
        Dim AD As Boolean = False
        Query = "SELECT * FROM " & mdiform.ClientID & ".testgroup order by `GroupName`;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            read = cmd.ExecuteReader
            If read.HasRows Then
                ' The grid is cleared only when rows came back, so an empty result leaves the old
                ' rows in place and GroupLoaded stays False.
                DGW1.Rows.Clear()
                Do While read.Read
                    DGW1.Rows.Add(Trim(read.Item("ID")), Trim(read.Item("GroupName")), Trim(read.Item("Section")), Trim(read.Item("GroupCode")), Trim(read.Item("Rate")), Val(read.Item("Show")), Trim(read.Item("MRate")), Trim(read.Item("LRate")), Trim(read.Item("Category")), Trim(read.Item("Country")))
                Loop
                GroupLoaded = True
            End If
            ' Sorting is turned off so the grid keeps the GroupName order from the query.
            For Each column As Object In DGW1.Columns
                column.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try

        ' Selecting the first row's name cell raises CellEnter, which loads that group's members
        ' now that GroupLoaded is True.
        If DGW1.Rows.Count > 0 Then
            DGW1.Rows(0).Cells(1).Selected = True
        End If
    End Sub

    ''' <summary>
    ''' Builds the member string from DgwTestList in its displayed order, e.g. rows (12, TEST) and
    ''' (3, GROUP) give "T12,G3,". Only the exact tag "GROUP" yields G; "TEST" and "Test" both yield
    ''' T. The string is saved only if the group does not include itself.
    ''' </summary>
    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        Dim s As String
        Dim i As Integer
        For i = 0 To DgwTestList.Rows.Count - 1
            If DgwTestList.Rows(i).Cells(4).Value = "GROUP" Then
                s = s & "G" + DgwTestList.Rows(i).Cells(0).Value & ","
            Else
                s = s & "T" + DgwTestList.Rows(i).Cells(0).Value & ","
            End If
        Next
        ' With no rows, s is still Nothing, which VB treats as equal to "", so the checks are
        ' skipped and SaveGroupTests stores an empty list.
        If Not (s = "") Then
            ' Direct self-inclusion: the selected group's own G entry appears in its list.
            If (s.Contains("G" & Trim(SelectedGroup) & ",")) Then
                MsgBox("Group Repeats. Please correct and continue...")
                Exit Sub
            End If
            ' Indirect self-inclusion: a member group's stored list contains the selected group.
            ' Only one level of nesting is checked.
            If FindGroupInGroup("G" & Trim(SelectedGroup), s) Then
                MsgBox("Group Repeats. Please correct and continue...")
                Exit Sub
            End If
        End If
        SaveGroupTests(s)


    End Sub

    ''' <summary>
    ''' Asks for the name, section and code of a new group. The group is created only when the name
    ''' is not blank and no group has the same trimmed name, section and code; the list is then
    ''' reloaded.
    ''' </summary>
    Private Sub BtnAddGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAddGroup.Click
        Dim GroupName = InputBox("Please Enter New Group Name", "Add New Group", "")
        Dim gSection = InputBox("Please Enter Section Name", "Add Section", "")
        Dim GCode = InputBox("Please Enter Group Code", "Add Group Code", "")
        If Trim(GroupName) <> "" Then
            If FindDuplicateGroups(Trim(GroupName), Trim(gSection), Trim(GCode)) = False Then
                CreateGroup(GroupName, gSection, GCode)
                loadGroupList()
            Else
                MsgBox("Group Name Already Exists, Please Correct")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the whole row back only when the edited cell's trimmed value differs from the one
    ''' recorded in DGW1_CellEnter.
    ''' </summary>
    Private Sub DGW1_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellEndEdit
        If Trim(DGW1.CurrentCell.Value) <> TempGroupValue Then
            SaveGroupDetails(DGW1.CurrentRow.Index, Trim(DGW1.CurrentRow.Cells(0).Value))
        End If
    End Sub

    ''' <summary>
    ''' Writes every editable column of one DGW1 row to the group with the given ID and stamps Udate
    ''' with today's date as yyyy-MM-dd. Rate, MRate, LRate and Category go through Val and Str, so
    ''' "12.5" is sent as " 12.5" and non-numeric text such as "abc" as " 0". Show is converted with
    ''' Convert.ToInt32.
    ''' </summary>
    Private Sub SaveGroupDetails(ByVal RowID As Integer, ByVal GroupID As String)
        Query = "UPDATE `" & mdiform.ClientID & "`.`testgroup` SET `GroupName`=@GroupName,`Section`=@Section,`GroupCode`=@GroupCode,`Rate`=@Rate,`MRate`=@MRate,`LRate`=@LRate,`Category`=@Category,`Show`=@Show,`Country`=@Country,`Udate`=@Udate WHERE `ID` = @ID;"
        Dim cmd As New MySqlCommand(Query, cn)
        cmd.Parameters.AddWithValue("@GroupName", Convert.ToString(DGW1.Rows(RowID).Cells(1).Value))
        cmd.Parameters.AddWithValue("@Section", Trim(DGW1.Rows(RowID).Cells(2).Value))
        cmd.Parameters.AddWithValue("@GroupCode", Trim(DGW1.Rows(RowID).Cells(3).Value))
        cmd.Parameters.AddWithValue("@Rate", Str(Val(Trim(DGW1.Rows(RowID).Cells(4).Value))))
        cmd.Parameters.AddWithValue("@MRate", Str(Val(Trim(DGW1.Rows(RowID).Cells(6).Value))))
        cmd.Parameters.AddWithValue("@LRate", Str(Val(Trim(DGW1.Rows(RowID).Cells(7).Value))))
        cmd.Parameters.AddWithValue("@Category", Str(Val(Trim(DGW1.Rows(RowID).Cells(8).Value))))
        cmd.Parameters.AddWithValue("@Show", Str(Convert.ToInt32((DGW1.Rows(RowID).Cells(5).Value))))
        cmd.Parameters.AddWithValue("@Country", Convert.ToString(DGW1.Rows(RowID).Cells(9).Value))
        cmd.Parameters.AddWithValue("@Udate", Format(Now.Date, "yyyy-MM-dd"))
        cmd.Parameters.AddWithValue("@ID", GroupID)
        Try
            cn.Open()
            Dim count As Integer = cmd.ExecuteNonQuery
            If count > 0 Then
            Else
                MsgBox("Group Cannot Change")
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Stores the member string together with the comment and note boxes on the SelectedGroup row.
    ''' If() turns a Nothing list into an empty string.
    ''' </summary>
    Private Sub SaveGroupTests(ByVal TestNames As String)
        Query = "UPDATE `" & mdiform.ClientID & "`.`testgroup` SET `Tests` =@Tests,`Comments` =@Comments,`Notes` =@Notes WHERE `ID` = @ID;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@Tests", If(TestNames, ""))
            cmd.Parameters.AddWithValue("@Comments", txtComments.Text)
            cmd.Parameters.AddWithValue("@Notes", TxtNotes.Text)
            cmd.Parameters.AddWithValue("@ID", Trim(SelectedGroup))
            Dim count As Integer = cmd.ExecuteNonQuery
            If count > 0 Then
                MsgBox("Group Successfully Updated")
            Else
                MsgBox("Group Cannot Change")
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    Private Sub DgwTests_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)

    End Sub

    Private Sub DgwTests_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Escape Then
            DgwTests.Visible = False
            TxtTests.Text = ""
            TxtTests.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            If Not (FindDuplicateList(DgwTests.CurrentRow.Cells(0).Value + DgwTests.CurrentRow.Cells(1).Value + DgwTests.CurrentRow.Cells(2).Value)) Then
                raw = {Trim(DgwTests.CurrentRow.Cells(0).Value), Trim(DgwTests.CurrentRow.Cells(1).Value), Trim(DgwTests.CurrentRow.Cells(2).Value), Trim(DgwTests.CurrentRow.Cells(3).Value), Trim(DgwTests.CurrentRow.Cells(4).Value)}
                DgwTestList.Rows.Add(raw)
            Else
                MsgBox("Duplicate Test Found,Please Correct")
                TxtTests.Focus()
            End If
            TxtTests.Text = ""
            TxtTests.Focus()
            DgwTests.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Removes the current member from DgwTestList after confirmation. The change reaches the
    ''' database only when Save is pressed.
    ''' </summary>
    Private Sub DgwTestList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DgwTestList.KeyDown
        If e.KeyCode = Keys.Delete And DgwTestList.Rows.Count > 0 Then
            Dim x As Integer
            If DgwTestList.CurrentRow.Index < DgwTestList.RowCount Then
                x = MessageBox.Show("Do you Really want to Remove the test from Group?", "Delete Test?", MessageBoxButtons.YesNo)
                If x = Windows.Forms.DialogResult.Yes Then
                    DgwTestList.Rows.Remove(DgwTestList.CurrentRow)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns True when any G entry in gTests names a group whose stored member list contains
    ''' GroupID followed by a comma. For example, GroupID "G5" and gTests "T12,G3," are flagged when
    ''' group 3's list holds "G5,". Input equal to "Test", the not-found value of GetTestsFromGroup,
    ''' is skipped.
    ''' </summary>
    Public Function FindGroupInGroup(ByVal GroupID As String, ByVal gTests As String) As Boolean
        Dim IsDuplicate As Boolean = False
        Dim NewTestStr As String
        Dim i As Integer
        If gTests <> "Test" Then
            Dim TestsLength As Integer = Len(gTests)
            For i = 1 To TestsLength
                NewTestStr = Mid(gTests, i, InStr(i, gTests, ",") - i)
                If Mid(NewTestStr, 1, 1) = "G" Then
                    If (GetTestsFromGroup(Mid(NewTestStr, 2, Len(NewTestStr))).Contains(GroupID & ",")) Then IsDuplicate = True
                End If
                ' The same comma-stepping walk as in LoadTests, so gTests must also end each entry
                ' with a comma.
                i = InStr(i, gTests, ",")
            Next
        End If
        Return IsDuplicate
    End Function

    ''' <summary>
    ''' Returns the trimmed Tests string of the given group, or "Test" when no row has that ID or
    ''' the query fails. Only the first row read is used.
    ''' </summary>
    Public Function GetTestsFromGroup(ByVal GroupId As String) As String
        Dim Gtest As String = "Test"
        Query = "SELECT `Tests` FROM " & mdiform.ClientID & ".testgroup Where `ID`=@ID;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@ID", GroupId)
            read = cmd.ExecuteReader
            If read.HasRows Then
                read.Read()
                Gtest = Trim(read.Item("Tests"))
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        Return Gtest
    End Function
    ''' <summary>
    ''' Asks for a new name, section and code, each pre-filled with the current value, and renames
    ''' the group only when no group has the same trimmed three values. Leaving all three unchanged
    ''' matches the group itself, so the rename is refused with the duplicate message.
    ''' </summary>
    Private Sub btnRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRename.Click
        Dim GroupName = InputBox("Please Enter New Name for :  " & DGW1.CurrentRow.Cells(1).Value, "Rename Group", DGW1.CurrentRow.Cells(1).Value)
        Dim gSection = InputBox("Please Enter Section Name for :  " & DGW1.CurrentRow.Cells(1).Value, "Change Section", DGW1.CurrentRow.Cells(2).Value)
        Dim GCode = InputBox("Please EnterGroup Code for :  " & DGW1.CurrentRow.Cells(1).Value, "Change Group Code", DGW1.CurrentRow.Cells(3).Value)
        If Trim(GroupName) <> "" Then
            If FindDuplicateGroups(Trim(GroupName), Trim(gSection), Trim(GCode)) = False Then
                RenameGroup(GroupName, gSection, GCode)
                loadGroupList()
            Else
                MsgBox("Group Name Already Exists, Please Correct")
            End If
        End If
    End Sub

    Private Sub TxtTests_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub DgwTests_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)


    End Sub

    Private Sub DGW1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellContentClick

    End Sub

    Private Sub DgwTestList_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgwTestList.CellContentClick

    End Sub


    ''' <summary>
    ''' Down arrow refreshes the search results and moves focus to the first result, or back to the
    ''' text box if nothing matched. Any other key refreshes the results while the box has text.
    ''' </summary>
    Private Sub TxtTests_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtTests.KeyUp
        If e.KeyCode = Keys.Down Then
            loadTestsAndGroups()
            If DgwTests.Rows.Count > 0 Then
                DgwTests.Select()
                DgwTests.Rows(0).Selected = True
            Else
                TxtTests.Focus()
            End If
        ElseIf TxtTests.Text <> "" Then
            loadTestsAndGroups()
        End If
    End Sub


    Private Sub TxtTests_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtTests.TextChanged


    End Sub

    ''' <summary>
    ''' Opens the search panel and fills it from the current text, which is empty at first, so every
    ''' test and group for the Country is listed.
    ''' </summary>
    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        GrpTests.Visible = True
        loadTestsAndGroups()
        TxtTests.Focus()
    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        GrpTests.Visible = False
    End Sub

    ''' <summary>
    ''' Adds the highlighted search result to the member list unless FindDuplicateList finds it
    ''' there, then clears the search text and hides the panel.
    ''' </summary>
    Private Sub BtnAddTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAddTest.Click

        If Not (FindDuplicateList(DgwTests.CurrentRow.Cells(0).Value + DgwTests.CurrentRow.Cells(1).Value + DgwTests.CurrentRow.Cells(2).Value)) Then
            raw = {Trim(DgwTests.CurrentRow.Cells(0).Value), Trim(DgwTests.CurrentRow.Cells(1).Value), Trim(DgwTests.CurrentRow.Cells(2).Value), Trim(DgwTests.CurrentRow.Cells(3).Value), Trim(DgwTests.CurrentRow.Cells(4).Value)}
            DgwTestList.Rows.Add(raw)
        Else
            MsgBox("Duplicate Test Found,Please Correct")
            TxtTests.Focus()
        End If
        TxtTests.Text = ""
        GrpTests.Visible = False
    End Sub


    Private Sub DgwTests_CellContentClick_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgwTests.CellContentClick

    End Sub

    ''' <summary>
    ''' Double-clicking a search result adds it exactly as the Add Test button does.
    ''' </summary>
    Private Sub DgwTests_CellDoubleClick1(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgwTests.CellDoubleClick
        If Not (FindDuplicateList(DgwTests.CurrentRow.Cells(0).Value + DgwTests.CurrentRow.Cells(1).Value + DgwTests.CurrentRow.Cells(2).Value)) Then
            raw = {Trim(DgwTests.CurrentRow.Cells(0).Value), Trim(DgwTests.CurrentRow.Cells(1).Value), Trim(DgwTests.CurrentRow.Cells(2).Value), Trim(DgwTests.CurrentRow.Cells(3).Value), Trim(DgwTests.CurrentRow.Cells(4).Value)}
            DgwTestList.Rows.Add(raw)

        Else
            MsgBox("Duplicate Test Found,Please Correct")
            TxtTests.Focus()
        End If
        TxtTests.Text = ""
        GrpTests.Visible = False
    End Sub

    Private Sub DgwTests_EditingControlShowing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DgwTests.EditingControlShowing

    End Sub

    ''' <summary>
    ''' The grid reuses one editing TextBox for all columns, so autocomplete is set for every edit:
    ''' Section suggestions on column 2, Country suggestions on column 9, and explicitly off
    ''' elsewhere so earlier suggestions do not carry over.
    ''' </summary>
    Private Sub DGW1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DGW1.EditingControlShowing
        Dim tb As TextBox = TryCast(e.Control, TextBox)
        If Not tb Is Nothing Then
            If DGW1.CurrentCell.ColumnIndex = 2 Then
                tb.AutoCompleteMode = AutoCompleteMode.Suggest
                tb.AutoCompleteCustomSource = AutoSection
                tb.AutoCompleteSource = AutoCompleteSource.CustomSource
            ElseIf DGW1.CurrentCell.ColumnIndex = 9 Then
                tb.AutoCompleteMode = AutoCompleteMode.Suggest
                tb.AutoCompleteCustomSource = AutoCountry
                tb.AutoCompleteSource = AutoCompleteSource.CustomSource
            Else
                tb.AutoCompleteMode = AutoCompleteMode.None
            End If
        End If
    End Sub


    ''' <summary>
    ''' Toggles the notes box, using the button's own caption to track whether the box is shown.
    ''' </summary>
    Private Sub btnNotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNotes.Click
        If btnNotes.Text = "View Notes" Then
            btnNotes.Text = "Hide Notes"
            TxtNotes.Visible = True
        Else
            btnNotes.Text = "View Notes"
            TxtNotes.Visible = False
        End If
    End Sub

End Class
