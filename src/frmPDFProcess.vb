''' <summary>
''' Process PDF File: opened from its menu item. The program holds nothing that says what this form does, so
''' it is a plain form with only what its caller sets.
''' </summary>
Public Class frmPDFProcess
    Inherits System.Windows.Forms.Form

    Public Sub New()
        Text = "Process PDF File"
        ClientSize = New Size(480, 320)
    End Sub
End Class
