' Lets the user pick a stored comment or type a new one, save it to the Comments table in the
' schema named by mdiform.ClientID, and hand the text back to the caller. On load, the combo box
' is filled with every Comment row from that table. Choosing an entry copies it into the text box.
' Save asks for confirmation, then updates the row matching the combo text or inserts a new row
' when the combo is empty. OK puts the text box contents in tech.TestComment before closing;
' Cancel closes without setting it.
Imports MySql.Data.MySqlClient
Public Class DlgComment
    Dim Query As String
    ''' <summary>
    ''' Connection used only by AddComment, whose Finally disposes it after the statement runs.
    ''' </summary>
    Dim cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=<password>;database=Obratec")
    Dim read As MySqlDataReader

    Private Sub AddComment()
        If CboComment.Text <> "" Then
            ' The combo text is the old value and the text box the new one, so every row whose
            ' Comment equals, say, "Clotted" becomes "Clotted sample". The schema name is
            ' concatenated because parameters can only carry values, not identifiers.
            Query = "UPDATE `" & mdiform.ClientID & "`.`Comments` SET `Comment` = @NewComment WHERE `Comment` = @OldComment;"
            Try
                cn.Open()

                Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
                cmd.Parameters.AddWithValue("@NewComment", TxtComment.Text)
                cmd.Parameters.AddWithValue("@OldComment", CboComment.Text)
                Dim rowaffected = cmd.ExecuteNonQuery()
                ' Zero affected rows means no stored comment matched the combo text, for example
                ' when it was typed rather than picked from the list.
                If rowaffected > 0 Then
                    MsgBox("Record is Successfully Updated")
                Else
                    MsgBox("Record is not Updated")
                End If
                cn.Close()
            Catch ex As MySqlException
                MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
            Finally
                cn.Dispose()
            End Try
        Else
            ' An empty combo means no existing comment was chosen, so the text box value is added
            ' as a new row.
            Query = "INSERT INTO  `" & mdiform.ClientID & "`.`Comments`(`Comment`)VALUES(@NewComment)"
            Try
                cn.Open()

                Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
                cmd.Parameters.AddWithValue("@NewComment", TxtComment.Text)
                Dim rowaffected = cmd.ExecuteNonQuery()
                If rowaffected > 0 Then
                    MsgBox("Record is Successfully Inserted")
                Else
                    MsgBox("Record is not Inserted")
                End If
                cn.Close()
            Catch ex As MySqlException
                MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
            Finally
                cn.Dispose()
            End Try
        End If
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        ' Set before Close so the caller can read it once ShowDialog returns OK.
        tech.TestComment = TxtComment.Text
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub DlgComment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Separate connection, created and disposed within the load, independent of the cn field.
        Dim sqlcon As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=<password>;database=Obratec")
        Dim sqlcmd As MySqlCommand
        Dim query As String
        Dim reader As MySqlDataReader
        ' Cleared first so reloading the dialog does not duplicate entries.
        CboComment.Items.Clear()
        Try
            sqlcon.Open()
            query = "SELECT Comment FROM `" & mdiform.ClientID & "`.`Comments`;"
            sqlcmd = New MySqlCommand(query, sqlcon)
            reader = sqlcmd.ExecuteReader()

            If reader.HasRows Then
                While reader.Read()
                    CboComment.Items.Add(reader.Item("Comment"))
                End While
            End If
            sqlcon.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            sqlcon.Dispose()
        End Try
    End Sub


    Private Sub CboComment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CboComment.SelectedIndexChanged
        ' Only the text box changes here; the combo keeps the old text that AddComment matches on.
        TxtComment.Text = CboComment.Text
    End Sub

    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        Dim ans As String
        ans = MsgBox("Do You want to Save/Update Comment?", MsgBoxStyle.YesNo)
        ' The prompt appears first, but an empty text box then exits without saving whatever the
        ' answer.
        If TxtComment.Text <> "" Then
            If ans = vbYes Then
                AddComment()
            End If
        Else
            Exit Sub
        End If

    End Sub
End Class
