''' <summary>Manage Users: the login table (USER, PASSWORD, MODE S/A/C/T/U, UserName, Flag).</summary>
Public Class FrmUsers
    Inherits ListForm

    Public Sub New()
        Text = "Manage Users"
    End Sub

    Protected Overrides Function ListQuery() As String
        Return "SELECT * FROM `" & mdiform.ClientID & "`.`login`"
    End Function
End Class
