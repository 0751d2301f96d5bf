' A Windows Forms MDI child that shows the labs table from the client's schema in a grid, where
' the user can add a lab by name, delete the selected row and save edits made in the grid.
' LoadLabs fills the shared DataTable through the adapter `da`, and a command builder gives that
' adapter its write commands. Delete and Save both call da.Update, so they rely on LoadLabs having
' run first. Every method shares the one connection field and opens and closes it around each
' query. The dataChanged flag decides whether Close asks for confirmation.
Imports MySql.Data.MySqlClient

Public Class frmOutLabs
    Dim Query As String
    ''' <summary>
    ''' The connection string is built once, when the form is created, so later changes to mdiform's
    ''' address or port do not reach this form.
    ''' </summary>
    Dim cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_PASSWORD;database=Obratec")
    Dim read As MySqlDataReader
    Dim da As MySqlDataAdapter
    Dim DT As New DataTable
    Dim gridRow As Integer = 0
    Dim gridColumn As Integer = 0
    Dim dataChanged As Boolean = False

    Dim AutoSection As AutoCompleteStringCollection = New AutoCompleteStringCollection()
    Dim AutoTests As AutoCompleteStringCollection = New AutoCompleteStringCollection()
    Dim AutoAgents As AutoCompleteStringCollection = New AutoCompleteStringCollection()
    Dim YesNo As AutoCompleteStringCollection = New AutoCompleteStringCollection()

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = mdiform
    End Sub

    Private Sub frmOutLabs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Left = 50
        Me.Top = 50
        LoadLabs()
    End Sub
    Private Sub LoadLabs()
        ' The columns are cleared so that AutoGenerateColumns rebuilds them from the new result
        ' (unbound first: Mono's grid misses a schema change).
        DT.Clear()
        da = Nothing
        DT.Columns.Clear()
        DGW1.DataSource = Nothing
        ' The schema name from mdiform.ClientID is joined into the SQL text inside backticks, so
        ' it is not a parameter.
        Query = "SELECT * FROM `" & mdiform.ClientID & "`.`labs`;"
        Try
            cn.Open()
            Dim x As New MySqlCommand
            With x
                .CommandType = CommandType.Text
                .CommandText = Query
                .Connection = cn
                da = New MySqlDataAdapter(x)
                da.Fill(DT)
                ' The command builder creates the INSERT, UPDATE and DELETE commands for `da` from
                ' this SELECT. The Save and Delete buttons depend on them, and the builder needs a
                ' primary key in the result to create them.
                Dim ds As New MySqlCommandBuilder(da)
                DGW1.AutoGenerateColumns = True
                DGW1.DataSource = DT
                DGW1.Refresh()

                ' These fixed indexes assume the result has at least six columns, with column 5
                ' hidden and column 0 locked against edits.
                DGW1.Columns(0).ReadOnly = True
                DGW1.Columns(0).Width = 40
                DGW1.Columns(1).Width = 240
                DGW1.Columns(2).Width = 150
                DGW1.Columns(3).Width = 320
                DGW1.Columns(4).Width = 120
                DGW1.Columns(5).Visible = False
                .Dispose()
                x = Nothing
                cn.Close()
            End With
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    Private Sub AddDoctor(ByVal DrName As String)
        Dim added As Boolean = False
        ' Only Name is inserted, so every other column takes the value the database gives it by
        ' default.
        Query = "INSERT INTO  `" & mdiform.ClientID & "`.`labs` (`Name` )VALUES"
        Query = Query + "(@Name)"

        'this is a try catch block
        'you should always use this when dealing with databases
        'connections can go bad quickly
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            ' The name is bound as a parameter, so quotes in the text cannot change the statement.
            cmd.Parameters.AddWithValue("@Name", DrName)
            Dim count As Integer = cmd.ExecuteNonQuery()

            ' ExecuteNonQuery returns the number of rows inserted. The list is reloaded only when
            ' that number is above zero.
            If count > 0 Then
                MsgBox("LAB Added Successfully")
                added = True
            Else
                MsgBox("Record is not Inserted")
            End If

            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        If added = True Then LoadLabs()
    End Sub

    Private Sub BtnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAdd.Click
        Dim result As Object = InputBox("Please Add LAB Name", "Add New LAB", "")
        ' Cancel and blank input both give an empty string after Trim, so nothing happens.
        If Trim(result) <> "" Then
            AddDoctor(result)
            DGW1.FirstDisplayedScrollingRowIndex = DGW1.Rows.Count - 1
            LoadLabs()
        End If
    End Sub

    Private Sub BtnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDelete.Click
        If DGW1.CurrentRow Is Nothing Then Exit Sub
        ' The default answer is NO, so pressing OK without typing does not delete anything.
        Dim result0 As Object = InputBox("Type ""YES"" to delete the Name: " & vbNewLine & vbNewLine & DGW1.CurrentRow.Cells(1).Value, "Delete " & Me.Text, "NO")
        ' Both sides are lowercased, so "yes", "Yes" and "YES" all confirm.
        If Trim(result0).ToLower = "YES".ToLower Then
            ' Removing the bound grid row marks its DataRow as deleted, and da.Update then sends
            ' the DELETE for that row.
            DGW1.Rows.Remove(DGW1.CurrentRow)
            da.Update(DT)
        End If
    End Sub

    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        Try
            ' EndEdit commits the cell being edited into DT, so Update also sends that last
            ' change.
            DGW1.EndEdit()
            ' Null fields are filled before Update. String columns get "" and all other types get
            ' 0, so a new row with no Name and no number is stored as "" and 0.
            For Each x As DataRow In DT.Rows
                For Each y As DataColumn In DT.Columns
                    If x.IsNull(y) Then
                        If y.DataType = System.Type.GetType("System.String") Then
                            x.SetField(y, "")
                        Else
                            x.SetField(y, 0)
                        End If
                    End If
                Next
            Next
            da.Update(DT)
            ' This runs only after Update succeeds, so the message shows and dataChanged resets
            ' only when the data was stored.
            MsgBox("Data saved Successfully")
            dataChanged = False
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub BtnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnClose.Click
        ' Confirmation is asked only when dataChanged is set, and answering No keeps the form
        ' open.
        If dataChanged = True Then
            Dim result As String = MsgBox("Do You Want To Close Without Saving ?", MsgBoxStyle.YesNo)
            If result = vbYes Then
                Me.Close()
            Else
                Exit Sub
            End If
        Else
            Me.Close()
        End If
    End Sub

End Class
