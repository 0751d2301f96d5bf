' Loads one payment row into the entry fields and works out which Executive number a new entry for
' the chosen date should get, using a per-client Payments table named by mdiform.ClientID. The lab
' and other expense boxes are kept mutually exclusive: a row's Type picks which box gets the
' amount, and the key handlers reset one box to 0.00 while the other is nonzero. Both database
' routines share the cn and read fields, open cn and dispose it in Finally, so cn must hold a
' usable connection before each call.
Imports MySql.Data.MySqlClient
Partial Public Class FrmPayments
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared SQL text, connection and reader, reused by both database routines.
    ''' </summary>
    Dim Query As String
    Dim cn As MySqlConnection
    Dim read As MySqlDataReader

    ''' <summary>
    ''' Clears every field first, so an unmatched ID leaves blanks and 0.00 amounts; a matching row
    ''' fills the fields and switches BtnSave to update mode.
    ''' </summary>
    Private Sub LoadData(ID As String)
        TxtId.Text = ""
        lblExec.Text = ""
        TxtLabExp.Text = "0.00"
        TxtOtherExp.Text = "0.00"
        TxtItem.Text = ""
        ' Only the ID is a parameter; the schema name is spliced in from ClientID.
        Query = "SELECT * FROM `" & mdiform.ClientID & "`.`Payments` where `ID`=@ID;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@ID", ID)
            read = cmd.ExecuteReader
            If read.HasRows Then
                While read.Read

                    TxtId.Text = ID
                    lblExec.Text = read.Item("Executive")
                    TxtItem.Text = read.Item("PartyName")
                    ' Type "0" routes the amount to the lab box; any other value routes it to the
                    ' other expense box.
                    If read.Item("Type") = "0" Then
                        TxtLabExp.Text = read.Item("Amount")
                        TxtOtherExp.Text = "0.00"
                    Else
                        TxtLabExp.Text = "0.00"
                        TxtOtherExp.Text = read.Item("Amount")
                    End If
                    BtnSave.Text = "&UPDATE"
                End While
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Payments on one date share an Executive number: an existing value for that date is reused,
    ''' otherwise the next one after the table maximum is issued. For example, if dates already hold
    ''' 3 and 7, a new date gets 8. Returns "" if the database call fails.
    ''' </summary>
    Private Function GetNextExecutive() As String
        Dim ret As String = ""

        Query = "SELECT CAST(`Executive` AS CHAR)  as `Executive` FROM `" & mdiform.ClientID & "`.`payments` where `Date`=@Date;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@Date", Format(DtpDate.Value, "yyyy-MM-dd"))
            read = cmd.ExecuteReader
            If read.HasRows Then
                While read.Read
                    ret = read.Item("Executive")
                End While
            End If
            ' The first reader must be closed before the second command runs on the same
            ' connection.
            read.Close()

            If ret = "" Then
                ' IFNULL covers an empty table, where MAX is NULL, so the first number issued is
                ' 1.
                Query = "SELECT CAST(ifnull(Max(`Executive`)+1, 1) AS CHAR)  as `Executive` FROM `" & mdiform.ClientID & "`.`Payments`;"
                cmd = New MySqlCommand(Query, cn)
                read = cmd.ExecuteReader
                If read.HasRows Then
                    While read.Read
                        ret = read.Item("Executive")
                    End While
                End If
                read.Close()
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
        Return ret
    End Function

    Private Sub TxtLabExp_GotFocus(sender As Object, e As System.EventArgs) Handles TxtLabExp.GotFocus

    End Sub

    ''' <summary>
    ''' Enter goes to Save when an amount is present, else to the other box; any other key blanks
    ''' this box with a warning while the other box is nonzero.
    ''' </summary>
    Private Sub TxtLabExp_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TxtLabExp.KeyDown
        If e.KeyCode = Keys.Return Then
            If Not Val(TxtLabExp.Text) = 0 Then
                BtnSave.Focus()
            Else
                TxtOtherExp.Focus()

            End If
        Else
            If Not Val(TxtOtherExp.Text) = 0 Then
                MsgBox("Please Clear The Other Expense Column for Entering Lab Expense Amount!!!", MsgBoxStyle.Information)
                TxtLabExp.Text = "0.00"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only digits and control keys are accepted, so a decimal point cannot be typed.
    ''' </summary>
    Private Sub TxtLabExp_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtLabExp.KeyPress
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' Selecting all lets a fresh amount replace the 0.00 default.
    ''' </summary>
    Private Sub TxtLabExp_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TxtLabExp.MouseClick
        TxtLabExp.SelectAll()
    End Sub

    Private Sub TxtLabExp_TextChanged(sender As Object, e As System.EventArgs) Handles TxtLabExp.TextChanged

    End Sub

    Private Sub TxtOtherExp_GotFocus(sender As Object, e As System.EventArgs) Handles TxtOtherExp.GotFocus

    End Sub

    ''' <summary>
    ''' Mirrors the lab box handler with the two boxes swapped.
    ''' </summary>
    Private Sub TxtOtherExp_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TxtOtherExp.KeyDown
        If e.KeyCode = Keys.Return Then
            If Not Val(TxtOtherExp.Text) = 0 Then
                BtnSave.Focus()
            Else
                TxtLabExp.Focus()

            End If
        Else
            If Not Val(TxtLabExp.Text) = 0 Then
                MsgBox("Please Clear The LAB Expense Column for Entering Other Expense Amount!!!", MsgBoxStyle.Information)
                TxtOtherExp.Text = "0.00"
            End If
        End If
    End Sub

    Private Sub TxtOtherExp_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles TxtOtherExp.KeyPress
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtOtherExp_MouseClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles TxtOtherExp.MouseClick
        TxtOtherExp.SelectAll()
    End Sub

    Private Sub TxtOtherExp_TextChanged(sender As Object, e As System.EventArgs) Handles TxtOtherExp.TextChanged

    End Sub

End Class
