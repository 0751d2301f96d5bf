' Lets the user view and maintain the signatory rows in the client's Sign table. A grid lists
' every row, and a picture box previews the stored JPEG for the selected row. Buttons add a row,
' upload or clear a row's signature bytes, or write grid edits back. LoadLogin fills the
' form-level DataTable and adapter that the grid binds to and that BtnSave_Click later pushes
' back, so it must run before a save. Upload, removal and a successful add each run one command on
' the shared connection and then call LoadLogin, so the grid shows the database state.
Imports MySql.Data.MySqlClient
Imports System.IO
Public Class frmSigns
    ''' <summary>
    ''' One connection object is shared by every handler, and each handler opens and closes it
    ''' itself.
    ''' </summary>
    Dim cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=<password>;database=Obratec")
    Dim Query As String
    Dim read As MySqlDataReader
    Dim da As MySqlDataAdapter
    ''' <summary>
    ''' DT is the grid's data source and the table that da fills and updates, so grid edits land
    ''' here before BtnSave_Click writes them.
    ''' </summary>
    Dim DT As New DataTable
    Public Sub New()
        InitializeComponent()
        ' Opens the form as a child window of mdiform.
        Me.MdiParent = mdiform
    End Sub

    Private Sub frmSigns_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = 50
        Me.Top = 50

        LoadLogin()
    End Sub
    Private Sub LoadLogin()
        ' Rows, adapter, columns and binding are reset first, so a reload neither appends rows to
        ' the previous fill nor keeps its columns.
        DT.Clear()
        da = Nothing
        DT.Columns.Clear()


        Me.DGW1.DataSource = Nothing

        Query = "SELECT * FROM `" & mdiform.ClientID & "`.`Sign` ;"

        Try
            cn.Open()
            Dim cmd As New MySqlCommand()
            cmd.CommandType = CommandType.Text
            cmd.CommandText = Query
            cmd.Connection = cn
            da = New MySqlDataAdapter(cmd)
            Dim cmdb As MySqlCommandBuilder
            da.Fill(DT)
            ' The builder derives the write commands that da.Update in BtnSave_Click uses from
            ' this SELECT.
            cmdb = New MySqlCommandBuilder(da)
            DGW1.AutoGenerateColumns = True
            DGW1.DataSource = DT
            DGW1.Refresh()
            ' The column formatting assumes the table's column order. Column 0 is the ID that the
            ' upload and remove queries read from the current row, so it stays read-only.
            DGW1.Columns(0).ReadOnly = True
            DGW1.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
            DGW1.Columns(0).Width = 40
            DGW1.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
            DGW1.Columns(1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            DGW1.Columns(2).Width = 220
            DGW1.Columns(3).Width = 220
            DGW1.Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable
            DGW1.Columns(4).Width = 230
            DGW1.Columns(4).SortMode = DataGridViewColumnSortMode.NotSortable
            DGW1.Columns(5).Width = 60
            DGW1.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable
            ' Mono's grid makes no column for the picture (bytes), so there is none to hide there.
            If DGW1.Columns.Count > 6 Then DGW1.Columns(6).Visible = False

            cmd.Dispose()
            cmd = Nothing
            cn.Close()

        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally

            cn.Dispose()
        End Try
    End Sub

    Private Sub BntUpload_Click(sender As Object, e As EventArgs) Handles BntUpload.Click
        If DGW1.CurrentRow Is Nothing Then Return
        ' The ID cell goes through CDbl and Str, and Str prefixes non-negative numbers with a
        ' space, so ID 7 is written as ' 7' inside the quotes.
        Query = "UPDATE `" & mdiform.ClientID & "`.`Sign` SET `Signature`= @Picture WHERE `ID` = '" & Str(CDbl(DGW1.CurrentRow.Cells(0).Value)) & "';"
        Try
            Dim found As Integer
            cn.Open()
            Dim Cmd As New MySqlCommand(Query, cn)

            Dim ofd As New OpenFileDialog
            ofd.Filter = "JPG Images (*.jpg;*.jpeg)|*.jpg;*.jpeg"

            ' If the dialog is cancelled, Return leaves the Try, so the Finally still disposes the
            ' connection but the grid is not reloaded.
            If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                Using img As Image = Image.FromFile(ofd.FileName)
                    Using ms As New MemoryStream
                        ' The image is re-encoded as JPEG into memory, and the Using blocks
                        ' release the file that Image.FromFile keeps locked.
                        img.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
                        Cmd.Parameters.AddWithValue("@Picture", ms.ToArray())
                    End Using
                End Using
            Else
                Return
            End If

            ' ExecuteNonQuery returns the number of affected rows, so 0 means no row matched the
            ' ID.
            found = Cmd.ExecuteNonQuery()
            If found > 0 Then

                MsgBox("Digital Signature Uploaded Successfully")
            Else
                MsgBox("Failed to upload Digital Signature")
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        ' The reload runs after the Finally, so it also happens after a database error.
        LoadLogin()
    End Sub

    Private Sub BtnRemove_Click(sender As Object, e As EventArgs) Handles BtnRemove.Click
        If DGW1.CurrentRow Is Nothing Then Return
        Query = "UPDATE `" & mdiform.ClientID & "`.`Sign` SET `Signature`=Null WHERE `ID` = '" & Str(CDbl(DGW1.CurrentRow.Cells(0).Value)) & "';"
        Try
            Dim found As Integer
            cn.Open()
            Dim Cmd As New MySqlCommand(Query, cn)
            ' When no row matches, nothing is shown and the grid is still reloaded.
            found = Cmd.ExecuteNonQuery()
            If found > 0 Then


                MsgBox("Digital Signature Removed")

            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        LoadLogin()

    End Sub

    Private Sub DGW1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGW1.CellContentClick


    End Sub

    Private Sub DGW1_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles DGW1.CellEnter
        ' The preview reads the DT row bound to the current grid row, so it follows the grid's
        ' sort order.
        Dim oldImage As Image = PctSign.Image
        Dim row As DataRow = DirectCast(DGW1.CurrentRow.DataBoundItem, DataRowView).Row
        ' A DBNull signature clears the preview; otherwise the stored bytes are decoded.
        If Not IsDBNull(row("Signature")) Then
            Dim buf As Byte() = row("Signature")
            Dim ms As New MemoryStream(buf)
            Using img As Image = Image.FromStream(ms)
                ' Copying into a new Bitmap detaches the preview from the stream, which
                ' Image.FromStream otherwise needs kept open, so the stream can be closed below.
                PctSign.Image = New Bitmap(img)
            End Using
            PctSign.SizeMode = PictureBoxSizeMode.StretchImage
            ms.Close()
        Else
            PctSign.Image = Nothing
        End If
        ' The previous image is disposed only after the picture box holds its replacement, so the
        ' box never shows a disposed image.
        If oldImage IsNot Nothing Then oldImage.Dispose()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim uName, uLine1, uLine2, uMode As String


        uName = InputBox("Please Enter New Signatory Name", "Add New Signatory", "")
        uMode = InputBox("Please Enter Signatory Type - 0 or 1 or 2 ", "Add Type", "")
        uLine1 = InputBox("Please Enter First Line to be appeared on Reports", "Add First Line", "")
        uLine2 = InputBox("Please Enter Second Line to be appeared on Reports", "Add Second Line", "")

        ' Name, type and first line are required and the second line may be empty; the type text
        ' is not checked against 0, 1 or 2 here.
        If uName <> "" And uMode <> "" And uLine1 <> "" Then
            AddUser(uName, uLine1, uLine2, uMode)
        End If

    End Sub
    Private Sub AddUser(Name As String, Line1 As String, Line2 As String, uMode As String)
        Query = "INSERT INTO  `" & mdiform.ClientID & "`.`Sign` (`Name`,`Line1`,`Line2`,`Mode`)VALUES(@Name,@Line1,@Line2,@Mode)"

        Dim Success As Boolean
        Try
            Dim found As Integer
            cn.Open()
            Dim Cmd As New MySqlCommand(Query, cn)
            Cmd.Parameters.AddWithValue("@Name", Name)
            Cmd.Parameters.AddWithValue("@Line1", Line1)
            Cmd.Parameters.AddWithValue("@Line2", Line2)
            Cmd.Parameters.AddWithValue("@Mode", uMode)
            found = Cmd.ExecuteNonQuery()
            If found > 0 Then


                MsgBox("Signatory Added Successfully")
                Success = True

            Else
                MsgBox("Record is not Inserted")
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        ' The grid is reloaded only when the insert reported an affected row.
        If Success = True Then LoadLogin()
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        Try
            ' EndEdit commits the cell being edited into DT, so da.Update sends it along with
            ' every other row changed since the last LoadLogin.
            Me.DGW1.EndEdit()
            da.Update(DT)
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            MsgBox("Data saved Successfully")
        End Try
    End Sub
End Class
