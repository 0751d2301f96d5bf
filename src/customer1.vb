' Declares the fields of a Windows Forms child window: designer-created grids, print documents,
' buttons and inputs, a DSCamCapture instance, two MySQL connections, and string, flag and font
' fields for printing. The constructor builds the controls and then attaches the form to mdiform
' as its MDI parent. Several field initializers read values from mdiform (server address, port,
' report font name), so those values are fixed when the form is constructed. Printing fonts are
' all derived from one base size, so changing FontSize shifts every printed text size together.
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports System.Drawing.Printing
Imports System.Collections.Generic
Imports System.Text
Imports Spire.Barcode
Imports System.Runtime.InteropServices
Imports System.Runtime.CompilerServices
Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class customer1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Field initializers, including the connections, camera object and fonts, run before this
    ''' body, so they cannot depend on controls created by InitializeComponent.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' MdiParent must be a form whose IsMdiContainer is true, or the assignment throws; the
        ' form then opens inside that parent window.
        Me.MdiParent = mdiform
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the component container throws.
        Try
            ' components is disposed only on an explicit Dispose call (disposing True) and only if
            ' the designer created it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The WithEvents fields let handlers bind to these controls' events through Handles clauses;
    ''' assigning a new instance moves those bindings to it.
    ''' </summary>
    Public WithEvents GrdHistory As System.Windows.Forms.DataGridView
    Public WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents cID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cMobile As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cEmail As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cLocation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkBill As System.Windows.Forms.CheckBox
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrnLaser As System.Windows.Forms.CheckBox
    Friend WithEvents BtnQuote As System.Windows.Forms.Button
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents pnlEdit As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents btnSaveCus As System.Windows.Forms.Button
    Friend WithEvents chkTestRequest As System.Windows.Forms.CheckBox
    Friend WithEvents PrintDocument3 As System.Drawing.Printing.PrintDocument
    Friend WithEvents lblBillNo As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cusAdd As System.Windows.Forms.TextBox
    Friend WithEvents cbodr As System.Windows.Forms.TextBox
    Friend WithEvents PrintDocument4 As System.Drawing.Printing.PrintDocument
    Friend WithEvents btnBooking As System.Windows.Forms.Button
    Friend WithEvents tID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cBillNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cuDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CusPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents btnPhoto As System.Windows.Forms.Button
    Friend WithEvents TESTID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SerialNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TEST As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RATE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrintBar As System.Drawing.Printing.PrintDocument
    Friend WithEvents txtDoc As System.Windows.Forms.TextBox
    Friend WithEvents cboDoc As System.Windows.Forms.ComboBox
    Friend WithEvents cboSex As System.Windows.Forms.ComboBox
    Friend WithEvents txtRSBY As System.Windows.Forms.TextBox
    Friend WithEvents cboCollected As ComboBox

    ''' <summary>
    ''' Each form instance creates its own DSCamCapture at construction, and WithEvents lets this
    ''' form handle its events.
    ''' </summary>
    Private WithEvents cam As DSCamCapture = New DSCamCapture()

    Dim raw() As String
    Dim Query As String
    Dim Query1 As String
    Dim KeySender As TextBox
    Dim NextKey As TextBox
    ''' <summary>
    ''' The host and port are joined from mdiform when the form is created, so later changes on
    ''' mdiform do not reach an open form.
    ''' </summary>
    Dim cn As MySqlConnection = New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_DB_PASSWORD;database=Obratec")
    ''' <summary>
    ''' A second connection on the same server and database lets a query run while a reader is still
    ''' open on cn, since a MySqlConnection allows only one open reader at a time.
    ''' </summary>
    Dim cn1 As MySqlConnection = New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_DB_PASSWORD;database=Obratec")

    Dim read1 As MySqlDataReader
    Dim read As MySqlDataReader
    Public NewSample, CustomerID, PackageID, ReportID As String
    Dim TestsToRequest As String
    ''' <summary>
    ''' These three flags start False for each new form instance.
    ''' </summary>
    Dim TestChanged As Boolean = False
    Dim DiscountChanged As Boolean = False
    Dim PaymentChanged As Boolean = False
    Public newBill As Boolean = False
    Public ActBillNumber As String 'this stores the bill no which is printed in the bill window
    Public NewBillNo As String  'to distinfuish between cases when a new bill is loaded into this form afte the first one
    Dim TOrder As Integer
    Dim IsFemail, IsChild As Boolean
    Dim CustomerName As String

    Dim CustomerEdit As Boolean = False
    Private AutoEmail As New AutoCompleteStringCollection
    Dim FormLoaded As Boolean = False

    Dim oldCname As String = ""
    Dim CameFromUP As Boolean = False
    Dim thisCoupon As String = ""
    Dim TBigTests As Integer
    Dim ChangeDiscount As Boolean
    Dim DiscTotal As String
    Dim TestsAdded As String = ""
    Dim OldUser As Boolean

    Dim DiscountReason As String = ""
    Dim AwsString As String = ""
    Dim BarcodeTextToPrint As New StringBuilder

    Dim PrintsDate As String
    Dim PrintName As String
    Dim PrintAge As String
    Dim PrintCode As String
    Dim PrintTests As String
    Dim AwsTests As String = ""
    Dim IxberiaTests As String = ""
    Dim Glucoses As String = ""
    ''' <summary>
    ''' A fixed comma-separated list of numeric codes; any membership check on it must compare whole
    ''' comma-delimited items, or a code such as 10 would match inside 101.
    ''' </summary>
    Dim GlucoseTests As String = "101,102,103,127,128,129,131,130,132,266,267,307,311,566,649,650,671,666"
    ''' <summary>
    ''' These four category values start as the string "0", not as empty strings.
    ''' </summary>
    Dim Cat0 As String = "0"
    Dim Cat1 As String = "0"
    Dim Cat2 As String = "0"
    Dim Cov As String = "0"

#Region "vars"


    Dim xPrinterName As String = ""
    Dim xFileName As String = ""


    'Page margins and page settings
    Dim tMargin = 20
    Dim BMargin = 50
    'Page margins and page settings

    Dim FontName As String = mdiform.rptFontname
    ''' <summary>
    ''' FontSize is the base for every printing font below, so changing it rescales them all
    ''' together.
    ''' </summary>
    Dim FontSize As Integer = 10

    'fonts for printing
    Dim HFontName As String = mdiform.rptFontname
    ''' <summary>
    ''' With FontSize 10, the heading font and hFont come out as 16-point bold.
    ''' </summary>
    Dim NFont As New Font(HFontName, FontSize + 6, FontStyle.Bold) 'for heading
    Dim pFont As New Font(FontName, FontSize)
    Dim iFont As New Font(FontName, FontSize, FontStyle.Italic)
    Dim hFont As New Font(FontName, FontSize + 6, FontStyle.Bold)
    ''' <summary>
    ''' With FontSize 10, the small fonts come out at 8 point; with a base of 2 or less their size
    ''' drops to zero or below, and the Font constructor throws.
    ''' </summary>
    Dim sFont As New Font(FontName, FontSize - 2)
    Dim sbFont As New Font(FontName, FontSize - 2, FontStyle.Bold)
    Dim suFont As New Font(FontName, FontSize - 2, FontStyle.Underline)
    Dim bFont As New Font(FontName, FontSize, FontStyle.Bold)
    Dim uFont As New Font(FontName, FontSize, FontStyle.Underline)


#End Region

    ''' <summary>
    ''' These three integers default to 0 until code assigns them.
    ''' </summary>
    Dim StartTest As Integer
    Dim RepTest As Integer
    Dim ThisBarcodeIndex As Integer



End Class
