Imports MySql.Data.MySqlClient

''' <summary>
''' LAB Details: the lab's own settings rows (name, address with "|" between lines, phone, time,
''' code, UPI) as fields. Saving writes them back and reloads the main window's settings.
''' </summary>
Public Class FrmLabSettings
    Inherits System.Windows.Forms.Form

    Dim cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_DB_PASSWORD;database=Obratec")
    ''' <summary>
    ''' Each entry is both a key in settings.Item and a field's caption, and its position sets the
    ''' row it is laid out on.
    ''' </summary>
    ReadOnly Items As String() = {"LabName", "LabAddress", "LabTel", "LabTime", "LabCode", "UPI"}
    ReadOnly Fields As New Dictionary(Of String, TextBox)
    Friend WithEvents BtnSave As New Button With {.Text = "&Save"}

    Public Sub New()
        MdiParent = mdiform
        Text = "LAB Details"
        ' Height is 40 at the top, 30 per item and 40 for the button. With 6 items this is 40 +
        ' 180 + 40 = 260.
        ClientSize = New Size(460, 40 + Items.Length * 30 + 40)
        For i = 0 To Items.Length - 1
            Controls.Add(New Label With {.Text = Items(i), .Location = New Point(12, 15 + i * 30), .AutoSize = True})
            ' The box sits 3 pixels above its label's y so the text lines up.
            Fields(Items(i)) = New TextBox With {.Location = New Point(110, 12 + i * 30), .Width = 330}
            Controls.Add(Fields(Items(i)))
        Next
        BtnSave.Location = New Point(365, 20 + Items.Length * 30)
        Controls.Add(BtnSave)
    End Sub

    Private Sub FrmLabSettings_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            cn.Open()
            Dim cmd As New MySqlCommand("SELECT `Item`, `Value` FROM `" & mdiform.ClientID & "`.`settings`", cn)
            Using read = cmd.ExecuteReader()
                While read.Read()
                    ' Rows whose Item is not in Items are ignored, and an item with no row leaves
                    ' its box empty.
                    If Fields.ContainsKey(read("Item")) Then Fields(read("Item")).Text = read("Value").ToString
                End While
            End Using
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        Try
            cn.Open()
            For Each item In Items
                Dim cmd As New MySqlCommand("UPDATE `" & mdiform.ClientID & "`.`settings` SET `Value`=@Value WHERE `Item`=@Item", cn)
                cmd.Parameters.AddWithValue("@Value", Fields(item).Text)
                cmd.Parameters.AddWithValue("@Item", item)
                ' When the update affects no row, the same command is rerun as an insert, reusing
                ' the two parameters already attached.
                If cmd.ExecuteNonQuery() = 0 Then
                    cmd.CommandText = "INSERT INTO `" & mdiform.ClientID & "`.`settings` (`Item`, `Value`) VALUES (@Item, @Value)"
                    cmd.ExecuteNonQuery()
                End If
            Next
            cn.Close()
            ' Shown only after every item is written. An error partway leaves the items before it
            ' written.
            MsgBox("LAB Details Saved")
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        ' Runs outside the Try, so the main window reloads its settings even after a failed save.
        mdiform.LoadSettings()
    End Sub
End Class
