Imports MySql.Data.MySqlClient

''' <summary>
''' The analyser's CBC values for the sample in TxtBill (sysmex.sample and sysmex.tests, mapped
''' through tech's CBCTests). Apply puts them into tech's result grid.
''' </summary>
Public Class FrmCBC
    Inherits System.Windows.Forms.Form

    Dim cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_DB_PASSWORD;database=Obratec")
    ''' <summary>
    ''' Being read-only, the box changes only when its Text is set in code, and each change reruns
    ''' the lookup below and rebuilds the grid.
    ''' </summary>
    Friend WithEvents TxtBill As New TextBox With {.Location = New Point(12, 12), .ReadOnly = True}
    Friend WithEvents DGW1 As New DataGridView With {.Location = New Point(12, 44), .Size = New Size(360, 300), .AllowUserToAddRows = False, .ReadOnly = True, .RowHeadersVisible = False}
    Friend WithEvents BtnApply As New Button With {.Text = "&Apply", .Location = New Point(297, 352)}

    Public Sub New()
        MdiParent = mdiform
        Text = "CBC Results"
        ClientSize = New Size(384, 386)
        ' Column 0 holds the name that BtnApply matches against cell 1 of tech's grid, and column
        ' 1 holds the value copied into cell 2.
        DGW1.Columns.Add("TestName", "Test")
        DGW1.Columns.Add("Value", "Value")
        DGW1.Columns(0).Width = 220
        Controls.AddRange({TxtBill, DGW1, BtnApply})
    End Sub

    Private Sub TxtBill_TextChanged(sender As Object, e As EventArgs) Handles TxtBill.TextChanged
        DGW1.Rows.Clear()
        Dim values As New Dictionary(Of String, String)
        Try
            cn.Open()
            ' The subquery takes the id of one sample whose sid equals the bill text, because of
            ' Limit 1. If no sample matches, it yields no id and the grid stays empty.
            Dim cmd As New MySqlCommand("SELECT `TestCode`, `Value` FROM sysmex.tests where `Sid`=(select `id` from sysmex.sample where `sid`=@Sid Limit 1)", cn)
            cmd.Parameters.AddWithValue("@Sid", TxtBill.Text)
            Using read = cmd.ExecuteReader()
                While read.Read()
                    ' Codes are trimmed so they match the values in tech.CBCTests. If a code
                    ' repeats, the last value read wins.
                    values(Trim(read("TestCode"))) = read("Value").ToString
                End While
            End Using
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        ' Rows follow the order of tech.CBCTests: each pair is a display name and an analyser
        ' code. Example: pair ("A", "X") with values("X") = "5" adds the row A | 5. Codes with no
        ' pair, and pairs with no value, add nothing.
        For Each pair In tech.CBCTests
            If values.ContainsKey(pair.Value) Then DGW1.Rows.Add(pair.Key, values(pair.Value))
        Next
    End Sub

    Private Sub BtnApply_Click(sender As Object, e As EventArgs) Handles BtnApply.Click
        For Each cbc As DataGridViewRow In DGW1.Rows
            For Each R As DataGridViewRow In tech.DGW1.Rows
                ' Only empty result cells are filled, so values already typed are kept. If several
                ' tech rows carry the same name, every empty one gets the value.
                If R.Cells(1).Value = cbc.Cells(0).Value And Trim(R.Cells(2).Value) = "" Then R.Cells(2).Value = cbc.Cells(1).Value
            Next
        Next
        Close()
    End Sub
End Class
