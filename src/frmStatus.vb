''' <summary>Pending Uploads: the queued commands that the upload timer has not sent yet.</summary>
Public Class frmStatus
    Inherits ListForm

    Public Sub New()
        Text = "Pending Uploads"
        DGW1.ReadOnly = True
        PnlButtons.Visible = False
    End Sub

    Protected Overrides Function ListQuery() As String
        Return "SELECT `Date`, `BillNo`, `Command` FROM `" & mdiform.ClientID & "`.`Commands` ORDER BY `Id`"
    End Function
End Class
