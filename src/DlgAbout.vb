''' <summary>The About box: the program's name, version and description.</summary>
Public Class DlgAbout
    Inherits System.Windows.Forms.Form

    Friend WithEvents LblInfo As New Label With {.Location = New Point(12, 12), .Size = New Size(360, 90)}
    Friend WithEvents OKButton As New Button With {.Text = "OK", .Location = New Point(297, 110), .DialogResult = DialogResult.OK}

    Public Sub New()
        Text = "About " & My.Application.Info.Title
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(384, 146)
        MaximizeBox = False : MinimizeBox = False
        Controls.AddRange({LblInfo, OKButton})
        ' Enter closes the dialog through OKButton, whose DialogResult of OK ends ShowDialog
        ' without any click handler.
        AcceptButton = OKButton
        With My.Application.Info
            LblInfo.Text = .ProductName & vbNewLine & "Version " & .Version.ToString & vbNewLine & .Copyright & vbNewLine & vbNewLine & .Description
        End With
    End Sub
End Class
