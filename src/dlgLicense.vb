''' <summary>
''' Shown by the main window when no valid licence key is kept. It shows this machine's code and
''' takes a key; only a key that passes the main window's rule is kept. Cancel, a wrong key or
''' closing the dialog in any other way ends the program.
''' </summary>
Public Class dlgLicense
    Inherits System.Windows.Forms.Form

    Friend WithEvents LblCode As New Label With {.Location = New Point(12, 12), .AutoSize = True}
    Friend WithEvents TxtKey As New TextBox With {.Location = New Point(12, 44), .Width = 260, .CharacterCasing = CharacterCasing.Upper}
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .Location = New Point(116, 78)}
    Friend WithEvents Cancel_Button As New Button With {.Text = "Cancel", .Location = New Point(197, 78)}

    Public Sub New()
        Text = "Licence"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterScreen
        ClientSize = New Size(290, 114)
        MaximizeBox = False : MinimizeBox = False
        Controls.AddRange({LblCode, TxtKey, OK_Button, Cancel_Button})
        AcceptButton = OK_Button : CancelButton = Cancel_Button
        LblCode.Text = "This computer's code: " & ThisCpu()
    End Sub

    ''' <summary>The same code as mdiform_Load makes from this machine.</summary>
    Friend Shared Function ThisCpu() As String
        Return Mid(String.Format("{0:X}", Licensing.SystemSerialNumber().GetHashCode), 1, 4) + "-" + Mid(String.Format("{0:X}", Licensing.CpuId().GetHashCode), 1, 4)
    End Function

    ''' <summary>mdiform_Load's rule: a digit n, then the six characters of the hash from n.</summary>
    Friend Shared Function KeyFits(key As String) As Boolean
        If key.Length < 7 OrElse Not Char.IsDigit(key(0)) OrElse key(0) = "0"c Then Return False
        Return key = Mid(key, 1, 1) + Mid(Licensing.GenerateHash(ThisCpu()), CInt(Mid(key, 1, 1)), 6)
    End Function

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If KeyFits(Trim(TxtKey.Text)) Then
            My.Settings.LicenseKey = Trim(TxtKey.Text)
            My.Settings.Save()
            DialogResult = DialogResult.OK
        Else
            MsgBox("The licence key is not valid for this computer.", MsgBoxStyle.Critical)
            End
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        End
    End Sub

    Private Sub dlgLicense_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If DialogResult <> DialogResult.OK Then End
    End Sub
End Class
