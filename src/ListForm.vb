Imports MySql.Data.MySqlClient

''' <summary>
''' The program's list editor: a grid over one table of the lab's database with a data adapter
''' and command builder, and Add, Delete and Save buttons, as frmOutLabs and frmSigns work.
''' The forms built on it name their table.
''' </summary>
Public Class ListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each form built on ListForm opens its own connection to the Obratec database on the server
    ''' and port set in mdiform.
    ''' </summary>
    Protected cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_DB_PASSWORD;database=Obratec")
    Protected da As MySqlDataAdapter
    Protected DT As New DataTable
    Friend WithEvents DGW1 As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False}
    Friend WithEvents PnlButtons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36}
    Friend WithEvents BtnAdd As New Button With {.Text = "&Add"}
    Friend WithEvents BtnDelete As New Button With {.Text = "&Delete"}
    Friend WithEvents BtnSave As New Button With {.Text = "&Save"}

    Public Sub New()
        MdiParent = mdiform
        ClientSize = New Size(640, 420)
        PnlButtons.Controls.AddRange({BtnAdd, BtnDelete, BtnSave})
        Controls.AddRange({DGW1, PnlButtons})
    End Sub

    ''' <summary>The SELECT that fills the grid; empty shows nothing.</summary>
    Protected Overridable Function ListQuery() As String
        ' The base query is empty, so a bare ListForm loads nothing and its three buttons do
        ' nothing.
        Return ""
    End Function

    ''' <summary>
    ''' Hook run after a successful save and before the reload; the base does nothing.
    ''' </summary>
    Protected Overridable Sub Saved()
    End Sub

    Private Sub ListForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadList()
    End Sub

    Protected Sub LoadList()
        ' A fresh table and an unbound grid come first, so an empty query or a failed load leaves
        ' an empty grid.
        DT = New DataTable
        DGW1.DataSource = Nothing
        If ListQuery() = "" Then Exit Sub
        Try
            cn.Open()
            da = New MySqlDataAdapter(New MySqlCommand(ListQuery(), cn))
            da.Fill(DT)
            ' The command builder attaches to the adapter and supplies the INSERT, UPDATE and
            ' DELETE that da.Update in SaveList needs.
            Dim builder As New MySqlCommandBuilder(da)
            DGW1.DataSource = DT
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    Private Sub BtnAdd_Click(sender As Object, e As EventArgs) Handles BtnAdd.Click
        If DGW1.DataSource Is Nothing Then Exit Sub
        DT.Rows.Add(DT.NewRow())
        ' The new row opens for editing in the first visible String column; the table needs one,
        ' as First raises an exception otherwise.
        DGW1.CurrentCell = DGW1.Rows(DGW1.Rows.Count - 1).Cells(DGW1.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.Visible And c.ValueType Is GetType(String)).Index)
        DGW1.BeginEdit(True)
    End Sub

    Private Sub BtnDelete_Click(sender As Object, e As EventArgs) Handles BtnDelete.Click
        If DGW1.CurrentRow Is Nothing Then Exit Sub
        If MsgBox("Delete this row?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Text) = MsgBoxResult.Yes Then
            ' Removing a bound grid row deletes its DataRow, and SaveList sends that delete at
            ' once.
            DGW1.Rows.Remove(DGW1.CurrentRow)
            SaveList()
        End If
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        ' EndEdit commits the cell still being typed so da.Update sees it.
        DGW1.EndEdit()
        SaveList()
    End Sub

    Protected Sub SaveList()
        ' da is set only once a load has run its query, so saving before that does nothing.
        If da Is Nothing Then Exit Sub
        Try
            Validate()
            da.Update(DT)
            ' On any error, the message is shown and the grid keeps the unsaved edits, since
            ' neither Saved nor the reload runs.
            Saved()
            LoadList()
        Catch ex As Exception
            MessageBox.Show("Cannot save: " & ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
End Class
