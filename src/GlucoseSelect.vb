''' <summary>Asks which glucose sample a bill with two glucose tests takes first.</summary>
Public Class GlucoseSelect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Label1 spans the dialog's width above the list, so a two-line prompt fits in its 40-pixel
    ''' height.
    ''' </summary>
    Friend WithEvents Label1 As New Label With {.Location = New Point(12, 9), .Size = New Size(360, 40)}
    ''' <summary>
    ''' DropDownList lets the user pick only one of the listed samples, not type a new one.
    ''' </summary>
    Friend WithEvents ComboBox1 As New ComboBox With {.Location = New Point(12, 52), .Width = 360, .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend WithEvents OK_Button As New Button With {.Text = "OK", .Location = New Point(216, 88), .DialogResult = DialogResult.OK}
    Friend WithEvents Cancel_Button As New Button With {.Text = "Cancel", .Location = New Point(297, 88), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(384, 124)
        MaximizeBox = False : MinimizeBox = False
        Controls.AddRange({Label1, ComboBox1, OK_Button, Cancel_Button})
        ' Enter presses OK and Esc presses Cancel, and each button's DialogResult closes the
        ' dialog with that result.
        AcceptButton = OK_Button : CancelButton = Cancel_Button
    End Sub
End Class
