' Partial form class that declares the statement screen's controls, disposes its components, and
' holds the state its other parts share. That state is two MySQL connections and readers, running
' decimal totals and flags, and a set of print fonts, margins and page positions. Every connection
' and font is built from mdiform settings when the form is constructed, so those settings must
' already be valid by then.
Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient
Imports System.Web.UI.WebControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmStatements
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure base disposal still runs if disposing the component
        ' container throws; the container is only disposed when disposing is True.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DtpToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboType As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents BtnView As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DtpFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboParty As System.Windows.Forms.ComboBox
    Friend WithEvents BtnExport As System.Windows.Forms.Button
    Friend WithEvents BtnPrint As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkDetailed As System.Windows.Forms.CheckBox
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents btnEmailAcc As System.Windows.Forms.Button
    Friend WithEvents lblDayEnd As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn

    Dim Query As String
    ''' <summary>
    ''' The connection string is assembled from mdiform's IPAddress and MySQLPort while the form is
    ''' being constructed, and the connection is only created here, not opened.
    ''' </summary>
    Dim cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_DB_PASSWORD;database=Obratec")
    Dim read As MySqlDataReader
    Dim Query1 As String
    ''' <summary>
    ''' A second connection with the same settings lets read1 stay open while read is still in use,
    ''' because one MySqlConnection serves only one open data reader at a time.
    ''' </summary>
    Dim cn1 As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_DB_PASSWORD;database=Obratec")
    Dim read1 As MySqlDataReader
    Dim raw() As String
    Dim FormLoaded As Boolean = False
    Dim SMSAmounts As String
    Dim TBills As Decimal
    Dim CSale As Decimal
    Dim CDiscount As Decimal
    Dim CReceipt As Decimal
    Dim OReceipt As Decimal
    Dim DailySTTSuccess As Boolean = False
    Dim NoBills As Boolean = False
    ''' PRINT VARIABLES
    Dim FontName As String = mdiform.rptFontname
    ''' <summary>
    ''' FontSize is two points below the report font size, so an rptFontsize of 12 gives FontSize
    ''' 10, sFont 8, BigFont 14 and DraftFont 40.
    ''' </summary>
    Dim FontSize As Integer = mdiform.rptFontsize - 2

    ''' <summary>
    ''' These fonts are fixed from FontName and FontSize at construction, so changing mdiform's
    ''' report font later does not affect an already open form.
    ''' </summary>
    Dim pFont As New Font(FontName, FontSize)
    Dim DraftFont As New Font(FontName, FontSize + 30)
    Dim sFont As New Font(FontName, FontSize - 2)
    Dim pageNumFont As New Font(FontName, FontSize - 2)
    Dim CommentFont As New Font(FontName, FontSize - 2, FontStyle.Italic)
    Dim bFont As New Font(FontName, FontSize, FontStyle.Bold)
    Dim uFont As New Font(FontName, FontSize, FontStyle.Underline)
    Dim buFont As New Font(FontName, FontSize, FontStyle.Bold Or FontStyle.Underline)
    Dim piFont As New Font(FontName, FontSize, FontStyle.Italic)
    Dim BigFont As New Font(FontName, FontSize + 4)

    Dim LMargin As Integer
    Dim RMargin As Integer
    Dim TMargin As Integer
    Dim BMargin As Integer
    Dim PageNumber As Integer
    Dim TotalPages As Integer

    ''' <summary>
    ''' Drawing positions are form-level fields, so they keep their values between calls instead of
    ''' resetting on each one.
    ''' </summary>
    Dim xPos As Single = 160
    Dim yPos As Single = 0
    Dim x As Integer = 0
    Dim BakupStatus As String

    ''' <summary>
    ''' Field initializers run before this body, so the connections and fonts already exist when
    ''' InitializeComponent builds the controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub
End Class
