''' <summary>
''' Out Sourcing: opened from its menu item. The program holds nothing that says what this form does, so
''' it is a plain form with only what its caller sets.
''' </summary>
Public Class FrmOutSource
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Text = "Out Sourcing"
        ClientSize = New Size(480, 320)
    End Sub
End Class
