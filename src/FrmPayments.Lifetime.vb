Imports MySql.Data.MySqlClient
Partial Public Class FrmPayments
    Inherits System.Windows.Forms.Form

    ''' <summary>The designer's components, released with the form.</summary>
    Private components As System.ComponentModel.IContainer
    Dim raw() As String

    Public Sub New()
        InitializeComponent()
        ' The form opens as a child window of mdiform.
        Me.MdiParent = mdiform
        ' The connection string is built once from mdiform's IPAddress and MySQLPort, and the
        ' form's handlers all open, close and dispose this one cn.
        cn = New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_DB_PASSWORD;database=Obratec")
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally makes the base Dispose run even if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
