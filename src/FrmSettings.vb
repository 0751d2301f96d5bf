''' <summary>Application Settings: the settings rows (Item, Value) that the main window reads.</summary>
Public Class FrmSettings
    Inherits ListForm

    Public Sub New()
        Text = "Application Settings"
    End Sub

    Protected Overrides Function ListQuery() As String
        Return "SELECT * FROM `" & mdiform.ClientID & "`.`settings` ORDER BY `Item`"
    End Function

    Protected Overrides Sub Saved()
        mdiform.LoadSettings()
    End Sub
End Class
