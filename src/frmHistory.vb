Imports MySql.Data.MySqlClient

''' <summary>
''' Patient Review: the earlier bills of the customer in LblCid (not cancelled) with their test
''' values. Double-clicking a row opens that report in tech.
''' </summary>
Public Class frmHistory
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One connection for the form. The Finally in LblCid_TextChanged disposes it after each load.
    ''' </summary>
    Dim cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_DB_PASSWORD;database=Obratec")
    Friend WithEvents LblCid As New Label With {.Location = New Point(12, 12), .AutoSize = True}
    Friend WithEvents DGW1 As New DataGridView With {.Location = New Point(12, 36), .Size = New Size(600, 360), .AllowUserToAddRows = False, .ReadOnly = True, .RowHeadersVisible = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect}

    Public Sub New()
        ' Opens inside the main window through mdiform's default instance.
        MdiParent = mdiform
        Text = "Patient Review"
        ClientSize = New Size(624, 408)
        DGW1.Columns.Add("BillNo", "Bill No")
        DGW1.Columns.Add("Date", "Date")
        DGW1.Columns.Add("TestName", "Test")
        DGW1.Columns.Add("Value", "Value")
        DGW1.Columns(2).Width = 240
        Controls.AddRange({LblCid, DGW1})
    End Sub

    ''' <summary>
    ''' Setting LblCid.Text is what fills the grid. Each change clears the rows and reloads them for
    ''' the new customer number.
    ''' </summary>
    Private Sub LblCid_TextChanged(sender As Object, e As EventArgs) Handles LblCid.TextChanged
        DGW1.Rows.Clear()
        Try
            cn.Open()
            ' Gives one row for each test of each bill for the customer, newest bill number first.
            ' Bills with Status '-1' and tests marked 'Removed' are left out. The schema name
            ' comes from ClientID, while the customer number is bound as @CID.
            Dim cmd As New MySqlCommand("SELECT b.`BillNo`, b.`Date`, t.`TestName`, t.`Value` FROM `" & mdiform.ClientID & "`.`bill` b JOIN `" & mdiform.ClientID & "`.`tests` t ON t.`BillNo` = b.`BillNo` WHERE b.`CID` = @CID AND b.`Status` <> '-1' AND t.`Next` <> 'Removed' ORDER BY b.`BillNo` DESC", cn)
            cmd.Parameters.AddWithValue("@CID", LblCid.Text)
            Using read = cmd.ExecuteReader()
                While read.Read()
                    ' Values follow the column order set in the constructor, with the date shown
                    ' as day-month-year.
                    DGW1.Rows.Add(read("BillNo"), Format(read("Date"), "dd-MM-yyyy"), read("TestName"), read("Value"))
                End While
            End Using
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    Private Sub DGW1_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGW1.CellDoubleClick
        ' A double-click on the header row gives RowIndex -1 and does nothing.
        If e.RowIndex < 0 Then Exit Sub
        With tech
            .WindowState = FormWindowState.Normal
            .Show()
            ' Cell 0 is BillNo, so tech receives the clicked row's bill number after it is shown.
            .TxtSid.Text = DGW1.Rows(e.RowIndex).Cells(0).Value
            .BringToFront()
        End With
    End Sub
End Class
