''' <summary>
''' Other tests of a sample: opened from the report screen with the bill number. The program holds
''' nothing that says what this form does, so it is a plain form with only what its caller sets.
''' </summary>
Public Class OtherTests
    Inherits System.Windows.Forms.Form

    Friend WithEvents TxtBill As New TextBox With {.Location = New Point(12, 12), .ReadOnly = True}

    Public Sub New()
        Text = "Other Tests"
        ClientSize = New Size(480, 320)
        Controls.Add(TxtBill)
    End Sub
End Class
