' Edits the client's TestDetails table in a grid. LoadTests and FilterTests each rebuild DT
' through a MySqlDataAdapter whose command builder supplies the INSERT, UPDATE and DELETE commands
' that BtnSave, BtnDelete and save later run through da.Update. Every database method shares the
' single cn connection. The database name is spliced in from mdiform.ClientID, while typed filter
' values go in as parameters. The Section and Country autocomplete lists are filled once at load
' and attached to the grid's text editor by column index. SearchTest keeps its place in gridRow
' and gridColumn so repeated calls continue past the last hit.
Imports MySql.Data.MySqlClient

Public Class FrmTestEdit
    ''' <summary>
    ''' Shared by every loader and overwritten by each call, so it only ever holds the most recent
    ''' statement.
    ''' </summary>
    Dim Query As String
    ''' <summary>
    ''' One connection object serves the whole form; server and port are read from mdiform when the
    ''' form is created.
    ''' </summary>
    Dim cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=Obratec")
    Dim read As MySqlDataReader
    ''' <summary>
    ''' Set by LoadTests and FilterTests and reused by every da.Update call, so saves and deletes
    ''' write through whichever query loaded the grid last.
    ''' </summary>
    Dim da As MySqlDataAdapter
    ''' <summary>
    ''' Bound to DGW1; its row states (added, modified, deleted) are what da.Update turns into SQL.
    ''' </summary>
    Dim DT As New DataTable
    ''' <summary>
    ''' Set by any cell edit and cleared after a successful save.
    ''' </summary>
    Dim DataChanged As Boolean = False
    ''' <summary>
    ''' One past the row of the last search hit; 0 means the next search starts at the top.
    ''' gridColumn is the cell index the scan is on.
    ''' </summary>
    Dim gridRow As Integer = 0
    Dim gridColumn As Integer = 0
    ''' <summary>
    ''' Suggestion sources for the grid's cell editor, attached in DGW1_EditingControlShowing.
    ''' </summary>
    Dim AutoSection As New AutoCompleteStringCollection
    Dim AutoCountry As New AutoCompleteStringCollection

    ''' <summary>
    ''' Fills both the Section suggestion list and the CboSection drop-down from the distinct
    ''' Section values, in one pass over the reader.
    ''' </summary>
    Private Sub LoadAutocSection()
        AutoSection.Clear()
        Try
            cn.Open()
            Query = "SELECT Distinct Section FROM " & mdiform.ClientID & ".TestDetails;"
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            read = cmd.ExecuteReader
            If read.HasRows Then
                While read.Read
                    ' NULL sections are skipped so no DBNull reaches the collection or the combo
                    ' box.
                    If Not IsDBNull(read("Section")) Then
                        AutoSection.Add(read("Section"))
                        CboSection.Items.Add(read("Section"))
                    End If
                End While
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Collects the distinct Country values used as suggestions when editing column 25.
    ''' </summary>
    Private Sub LoadAutoCountry()
        AutoCountry.Clear()
        Try
            cn.Open()
            Query = "SELECT Distinct `Country` FROM " & mdiform.ClientID & ".TestDetails;"
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            read = cmd.ExecuteReader
            If read.HasRows Then
                While read.Read
                    AutoCountry.Add(read("Country"))
                End While
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the grid 50 px narrower and 150 px shorter than the form, leaving room for the
    ''' controls around it.
    ''' </summary>
    Private Sub CampResult_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        DGW1.Width = Me.Width - 50
        DGW1.Height = Me.Height - 150
    End Sub

    ''' <summary>
    ''' tFilter is a Section prefix. "" becomes "%" and matches every non-NULL section, while "Bio"
    ''' becomes "Bio%" and matches sections starting with Bio.
    ''' </summary>
    Private Sub LoadTests(ByVal tFilter As String)
        ' Clearing the columns and rebinding lets AutoGenerateColumns rebuild the grid from the
        ' fresh schema that Fill loads (unbound first: Mono's grid misses a schema change).
        Me.DT.Clear()
        da = Nothing
        DT.Columns.Clear()
        DGW1.DataSource = Nothing
        Me.Query = "SELECT * FROM `" & mdiform.ClientID & "`.`TestDetails` where `Section` like @Section order by `Name` Asc;"
        Try
            cn.Open()
            Dim cmd As MySqlCommand = New MySqlCommand
            cmd.CommandType = System.Data.CommandType.Text
            cmd.CommandText = Query
            cmd.Connection = cn
            cmd.Parameters.AddWithValue("@Section", tFilter & "%")
            da = New MySqlDataAdapter(cmd)
            da.Fill(DT)
            ' The builder registers itself with da and generates its insert, update and delete
            ' commands from the SELECT. The variable is not used again, but later da.Update calls
            ' depend on it.
            Dim CB As New MySqlCommandBuilder(da)

            DGW1.AutoGenerateColumns = True
            DGW1.DataSource = DT
            DGW1.Refresh()
            ' Column indexes follow the table's column order as returned by SELECT *. Adding or
            ' reordering table columns shifts every index here, in FilterTests and in the cell,
            ' checkbox and editor handlers. Freezing column 3 also keeps columns 0–2 fixed while
            ' scrolling sideways.
            DGW1.Columns(0).ReadOnly = True
            DGW1.Columns(0).Frozen = True
            DGW1.Columns(0).Width = 40
            DGW1.Columns(1).Width = 250
            DGW1.Columns(1).Frozen = True
            DGW1.Columns(2).Visible = False
            DGW1.Columns(3).Width = 160
            DGW1.Columns(3).Frozen = True
            DGW1.Columns(4).Width = 70
            DGW1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGW1.Columns(5).Width = 90
            DGW1.Columns(6).Visible = False
            DGW1.Columns(9).Visible = False
            DGW1.Columns(10).Visible = False
            DGW1.Columns(11).Visible = False
            DGW1.Columns(12).Width = 70
            DGW1.Columns(14).Width = 70
            DGW1.Columns(17).Visible = True
            DGW1.Columns(18).Visible = False
            DGW1.Columns(19).Visible = False
            DGW1.Columns(21).Width = 70
            DGW1.Columns(22).Width = 70

            DGW1.Columns(23).Width = 70

            DGW1.Columns(7).Width = 100
            DGW1.Columns(8).Width = 220

            ' Sorting is switched off so grid row N stays DT.Rows(N); save_Click relies on that
            ' mapping.
            For Each c In DGW1.Columns
                c.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            cmd.Dispose()
            cmd = Nothing
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' EndEdit pushes the cell being edited into DT before anything is written, otherwise the last
    ''' edit would be left out of the update.
    ''' </summary>
    Private Sub BtnSave_Click(sender As System.Object, e As System.EventArgs) Handles BtnSave.Click
        Try
            DGW1.EndEdit()

            ' NULL fields are replaced before saving: string columns get "" and every other type
            ' gets 0. For example, an empty Rate cell is saved as 0.
            For Each R As DataRow In Me.DT.Rows
                For Each col As DataColumn In Me.DT.Columns
                    If R.IsNull(col) Then
                        If col.DataType = Type.GetType("System.String") Then
                            R.SetField(col, "")
                        Else
                            R.SetField(col, 0)
                        End If
                    End If
                Next
            Next
            ' Sends every pending change in DT, including edits made before this click, in one
            ' adapter pass. Only MySqlException is caught here.
            da.Update(DT)
            MsgBox("Data saved Successfully")
            DataChanged = False
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' The form attaches itself to mdiform as soon as it is constructed.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = mdiform
    End Sub

    ''' <summary>
    ''' Sizes the form to the MDI area left of Panel1 and above the status strip. It then loads all
    ''' tests before building the suggestion lists.
    ''' </summary>
    Private Sub FrmTestEdit_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        Me.Width = mdiform.Panel1.Left - 15
        Me.Height = mdiform.StatusStrip1.Top - 40
        LoadTests("")
        LoadAutocSection()
        LoadAutoCountry()
    End Sub


    ''' <summary>
    ''' Enter runs a database filter on the name, not the in-grid SearchTest.
    ''' </summary>
    Private Sub TxtSearch_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles TxtSearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            FilterTests()
        End If
    End Sub


    ''' <summary>
    ''' Any change to the search text resets SearchTest so the next search starts from the first
    ''' row.
    ''' </summary>
    Private Sub TextBox1_TextChanged(sender As System.Object, e As System.EventArgs) Handles TxtSearch.TextChanged
        gridRow = 0
        gridColumn = 0
    End Sub

    ''' <summary>
    ''' Matches TxtSearch.Text case-insensitively against each cell, row by row, and highlights the
    ''' first hit at or after gridRow. Example: a hit in row 4, column 1 turns that cell lavender
    ''' and scrolls to it, and sets gridRow to 5. The next call first clears that highlight, then
    ''' scans from row 5. With no further hit, gridRow ends at Rows.Count, and the call after that
    ''' wraps to row 0.
    ''' </summary>
    Private Sub SearchTest(TestName As String)
        If gridRow > 0 Then
            DGW1.Rows(gridRow - 1).Cells(gridColumn).Style.BackColor = Color.White
        End If
        gridColumn = 0
        If gridRow = DGW1.Rows.Count Then
            gridRow = 0
        End If
        Dim test As String = TxtSearch.Text
        Dim cell As DataGridViewCell
        Dim r As Integer
        For r = gridRow To DGW1.Rows.Count - 1
            ' The loop variable only counts the columns; gridColumn is what indexes the cell, and
            ' it is reset to 0 for each row.
            For Each c As DataGridViewColumn In DGW1.Columns
                cell = DGW1.Rows(r).Cells(gridColumn)
                If Not IsDBNull(cell.Value) And Not IsNothing(cell.Value) Then
                    If cell.Value.ToString.ToLower.Contains(test.ToLower) Then
                        cell.Style.BackColor = Color.Lavender
                        DGW1.FirstDisplayedScrollingRowIndex = r
                        gridRow = r + 1
                        Exit Sub
                    End If
                End If
                gridColumn += 1
            Next
            gridColumn = 0
        Next
        gridRow = r
    End Sub

    ''' <summary>
    ''' Same reload as LoadTests, but narrowed by both name and section. Text "glu" and section
    ''' "Bio" become "%glu%" and "Bio%". The column layout below repeats LoadTests and must be
    ''' changed in both places together.
    ''' </summary>
    Private Sub FilterTests()
        Me.DT.Clear()
        da = Nothing
        DT.Columns.Clear()
        DGW1.DataSource = Nothing
        ' The database name is concatenated from ClientID; only the Name and Section values are
        ' bound as parameters.
        Me.Query = "SELECT * FROM `" & mdiform.ClientID & "`.`TestDetails` where `Name` like @Name and `Section` like @Section order by `Name` Asc;"
        Try
            cn.Open()
            Dim cmd As MySqlCommand = New MySqlCommand
            cmd.CommandType = System.Data.CommandType.Text
            cmd.CommandText = Query
            cmd.Connection = cn
            cmd.Parameters.AddWithValue("@Name", "%" & TxtSearch.Text & "%")
            cmd.Parameters.AddWithValue("@Section", CboSection.Text & "%")
            da = New MySqlDataAdapter(cmd)
            da.Fill(DT)
            Dim CB As New MySqlCommandBuilder(da)
            DGW1.AutoGenerateColumns = True
            DGW1.DataSource = DT
            DGW1.Refresh()
            DGW1.Columns(0).ReadOnly = True
            DGW1.Columns(0).Frozen = True
            DGW1.Columns(0).Width = 40
            DGW1.Columns(1).Width = 250
            DGW1.Columns(1).Frozen = True
            DGW1.Columns(2).Visible = False
            DGW1.Columns(3).Width = 160
            DGW1.Columns(3).Frozen = True
            DGW1.Columns(4).Width = 70
            DGW1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGW1.Columns(5).Width = 90
            DGW1.Columns(6).Visible = False
            DGW1.Columns(9).Visible = False
            DGW1.Columns(10).Visible = False
            DGW1.Columns(11).Visible = False
            DGW1.Columns(12).Width = 70
            DGW1.Columns(14).Width = 70
            DGW1.Columns(17).Visible = True
            DGW1.Columns(18).Visible = False
            DGW1.Columns(19).Visible = False
            DGW1.Columns(21).Width = 70
            DGW1.Columns(22).Width = 70
            DGW1.Columns(23).Width = 70
            DGW1.Columns(7).Width = 100
            DGW1.Columns(8).Width = 220

            For Each c In DGW1.Columns
                c.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
            cmd.Dispose()
            cmd = Nothing
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
    Private Sub BtnSearch_Click(sender As System.Object, e As System.EventArgs) Handles BtnSearch.Click
        FilterTests()
    End Sub
    ''' <summary>
    ''' Inserts a row that holds only the name, with empty strings for the other listed columns and
    ''' '0.00' for Rate. On success it reloads through LoadTests(""), which drops any section or
    ''' name filter and discards grid edits that have not been saved.
    ''' </summary>
    Private Sub AddTest(ByVal TestName As String)
        Dim test_Added As Boolean = False
        Query = "INSERT INTO  `" & mdiform.ClientID & "`.`TestDetails` (`Name`,`Description`,`Section`,`SubSection`,`Units`,`NormalRanges`,`NormalF`,`NormalC`,`Rate`,`LowValue`,`HighValue`,`Methord`)VALUES"
        Query &= "(@Name,'','','','','','','','0.00','','','')"
        Try
            cn.Open()
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@Name", TestName)
            Dim RecordsAffected As Integer = cmd.ExecuteNonQuery
            If RecordsAffected > 0 Then
                MsgBox("Test Added Successfully")
                test_Added = True
            Else
                MsgBox("Record is not Inserted")
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        If test_Added Then LoadTests("")
    End Sub

    Private Sub BtnAdd_Click(sender As System.Object, e As System.EventArgs) Handles BtnAdd.Click
        Dim testName = InputBox("Please Enter New Test Name", "Add New Test")
        ' InputBox returns "" on Cancel, so cancelling and whitespace-only names both skip the
        ' insert.
        If Trim(testName) <> "" Then
            AddTest(testName)
            ' After the reload, the grid scrolls to the first row whose column 1 matches the
            ' entered name exactly. The new-row placeholder is skipped.
            For Each row As DataGridViewRow In DGW1.Rows
                If Not row.IsNewRow AndAlso Convert.ToString(row.Cells(1).Value) = testName Then
                    DGW1.FirstDisplayedScrollingRowIndex = row.Index
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Deletes the current test only when the typed answer, trimmed and in any case, is "yes". The
    ''' prompt defaults to "NO", so just pressing OK keeps the row.
    ''' </summary>
    Private Sub BtnDelete_Click(sender As System.Object, e As System.EventArgs) Handles BtnDelete.Click
        Dim ans = InputBox("Type " & Chr(34) & "YES" & Chr(34) & " to delete the below test: " + vbCrLf + vbCrLf & DGW1.CurrentRow.Cells(1).Value, "Delete Test", "NO")
        If Trim(ans).ToLower = "YES".ToLower Then
            ' The bound DataRow is kept before the grid row is removed. Removing it marks the row
            ' Deleted in DT, so it can be restored if the DELETE fails.
            Dim delRow As DataRow = CType(DGW1.CurrentRow.DataBoundItem, DataRowView).Row
            DGW1.Rows.Remove(DGW1.CurrentRow)
            Try
                ' Update also sends any other unsaved edits in DT, not only this deletion.
                da.Update(DT)
            Catch myerror As MySqlException
                ' RejectChanges undoes the Deleted state, and the row reappears in the grid.
                delRow.RejectChanges()
                MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Shows the TxtRef overlay, docked 30 px above the grid's bottom edge, for long-text columns.
    ''' Columns 8, 9, 10 and 14 get a 309×103 box and column 24 a 758×300 box. The current cell's
    ''' value is copied in, with NULL shown as empty.
    ''' </summary>
    Private Sub DGW1_CellEnter(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellEnter
        If DGW1.CurrentCell.ColumnIndex = 8 Or DGW1.CurrentCell.ColumnIndex = 9 Or DGW1.CurrentCell.ColumnIndex = 10 Or DGW1.CurrentCell.ColumnIndex = 14 Then
            TxtRef.Height = 103
            TxtRef.Width = 309
            TxtRef.Top = DGW1.Bottom - TxtRef.Height - 30
            TxtRef.Visible = True
            TxtRef.Text = Convert.ToString(DGW1.CurrentCell.Value)
        ElseIf DGW1.CurrentCell.ColumnIndex = 24 Then
            TxtRef.Height = 300
            TxtRef.Width = 758
            TxtRef.Top = DGW1.Bottom - TxtRef.Height - 30
            TxtRef.Visible = True
            TxtRef.Text = Convert.ToString(DGW1.CurrentCell.Value)
        Else
            TxtRef.Visible = False
        End If
    End Sub

    Private Sub DGW1_CellValueChanged(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellValueChanged
        DataChanged = True
    End Sub

    Private Sub DGW1_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellContentClick

    End Sub

    Private Sub txtRef_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs)

    End Sub
    Private Sub txtRef_TextChanged(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub saveRef_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles saveRef.Opening

    End Sub

    ''' <summary>
    ''' Writes the TxtRef text into the current cell's column of the DT row with the same index.
    ''' This works because sorting is disabled in the loaders. The new-row placeholder has no DT
    ''' row, hence the early exit.
    ''' </summary>
    Private Sub save_Click(sender As System.Object, e As System.EventArgs) Handles save.Click
        If DGW1.CurrentRow.IsNewRow Then Exit Sub
        DT.Rows(DGW1.CurrentRow.Index).SetField(Of String)(DGW1.CurrentCell.ColumnIndex, TxtRef.Text)
        Try
            ' The overlay is hidden only after the write to the database succeeds, so on failure
            ' the edited text stays on screen.
            da.Update(DT)
            TxtRef.Visible = False
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' The grid reuses one TextBox editor for all text cells. That is why the Else branch turns
    ''' autocomplete off; otherwise section suggestions set for column 3 would carry over into other
    ''' columns.
    ''' </summary>
    Private Sub DGW1_EditingControlShowing(sender As System.Object, e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DGW1.EditingControlShowing
        Dim tb = TryCast(e.Control, TextBox)

        If tb IsNot Nothing Then
            If DGW1.CurrentCell.ColumnIndex = 3 Then
                tb.AutoCompleteMode = AutoCompleteMode.Suggest
                tb.AutoCompleteCustomSource = AutoSection
                tb.AutoCompleteSource = AutoCompleteSource.CustomSource
            ElseIf DGW1.CurrentCell.ColumnIndex = 25 Then
                tb.AutoCompleteMode = AutoCompleteMode.Suggest
                tb.AutoCompleteCustomSource = AutoCountry
                tb.AutoCompleteSource = AutoCompleteSource.CustomSource
            Else
                tb.AutoCompleteMode = AutoCompleteMode.None
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the grid with the chosen section as a prefix and ignores the name in TxtSearch.
    ''' </summary>
    Private Sub CboSection_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles CboSection.SelectedIndexChanged
        LoadTests(CboSection.SelectedItem.ToString)
    End Sub

    ''' <summary>
    ''' Hides seven columns and narrows column 1 so columns 8–10 can be auto-sized to their
    ''' contents. Unchecking shows them again and resets columns 8–10 to 100 px.
    ''' </summary>
    Private Sub ChkRanges_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles ChkRanges.CheckedChanged
        If ChkRanges.Checked Then
            DGW1.Columns(3).Visible = False
            DGW1.Columns(4).Visible = False
            DGW1.Columns(5).Visible = False
            DGW1.Columns(7).Visible = False

            DGW1.Columns(11).Visible = False
            DGW1.Columns(12).Visible = False
            DGW1.Columns(13).Visible = False
            DGW1.Columns(1).Width = 150
            DGW1.AutoResizeColumn(8)
            DGW1.AutoResizeColumn(9)
            DGW1.AutoResizeColumn(10)
        Else
            DGW1.Columns(3).Visible = True
            DGW1.Columns(4).Visible = True
            DGW1.Columns(5).Visible = True
            DGW1.Columns(7).Visible = True
            DGW1.Columns(11).Visible = True
            DGW1.Columns(12).Visible = True
            DGW1.Columns(13).Visible = True
            DGW1.Columns(1).Width = 220
            DGW1.Columns(8).Width = 100
            DGW1.Columns(9).Width = 100
            DGW1.Columns(10).Width = 100
        End If

    End Sub

    ''' <summary>
    ''' Hides columns 5–17 when checked. Unchecking restores the load-time visibility, with 6, 9,
    ''' 10, 11, 18 and 19 hidden, and also shows column 4.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            DGW1.Columns(5).Visible = False
            DGW1.Columns(6).Visible = False
            DGW1.Columns(7).Visible = False
            DGW1.Columns(8).Visible = False
            DGW1.Columns(9).Visible = False
            DGW1.Columns(10).Visible = False
            DGW1.Columns(11).Visible = False
            DGW1.Columns(12).Visible = False
            DGW1.Columns(13).Visible = False
            DGW1.Columns(14).Visible = False
            DGW1.Columns(15).Visible = False
            DGW1.Columns(16).Visible = False
            DGW1.Columns(17).Visible = False
        Else
            DGW1.Columns(4).Visible = True
            DGW1.Columns(5).Visible = True
            DGW1.Columns(6).Visible = False
            DGW1.Columns(7).Visible = True
            DGW1.Columns(8).Visible = True
            DGW1.Columns(9).Visible = False
            DGW1.Columns(10).Visible = False
            DGW1.Columns(17).Visible = True
            DGW1.Columns(18).Visible = False
            DGW1.Columns(19).Visible = False
            DGW1.Columns(11).Visible = False
            DGW1.Columns(12).Visible = True
            DGW1.Columns(13).Visible = True
            DGW1.Columns(14).Visible = True
            DGW1.Columns(15).Visible = True
            DGW1.Columns(16).Visible = True
        End If
    End Sub
End Class
