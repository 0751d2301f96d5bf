''' <summary>
''' The list that its caption names: Doctors, Locations or Default Values (the caller sets Text
''' after Show). Saving refreshes the main window's doctor and location suggestions.
''' </summary>
Public Class FrmDrList
    Inherits ListForm

    Protected Overrides Function ListQuery() As String
        Select Case Text.ToUpper
            Case "DOCTORS" : Return "SELECT * FROM `" & mdiform.ClientID & "`.`Doctors` ORDER BY `Name`"
            Case "LOCATIONS" : Return "SELECT * FROM `" & mdiform.ClientID & "`.`Location` ORDER BY `Location`"
            Case "DEFAULT VALUES" : Return "SELECT * FROM `" & mdiform.ClientID & "`.`defaultvalues`"
        End Select
        Return ""
    End Function

    Private Sub FrmDrList_TextChanged(sender As Object, e As EventArgs) Handles Me.TextChanged
        If Visible Then LoadList()
    End Sub

    Protected Overrides Sub Saved()
        mdiform.AutoDr.Clear()
        mdiform.AutoLoc.Clear()
        mdiform.LoadDoctor()
    End Sub
End Class
