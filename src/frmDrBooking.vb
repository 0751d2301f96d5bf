''' <summary>
''' Doctor booking: opened from the customer screen with the customer's number. The program holds
''' nothing that says what this form does, so it is a plain form with only what its callers set.
''' </summary>
Public Class frmDrBooking
    Inherits System.Windows.Forms.Form

    Friend WithEvents CusID As New TextBox With {.Location = New Point(12, 12), .ReadOnly = True}

    Public Sub New()
        Text = "Doctor Booking"
        ClientSize = New Size(480, 320)
        Controls.Add(CusID)
    End Sub
End Class
