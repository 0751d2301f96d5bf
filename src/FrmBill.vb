' Declares the shared state and controls of a Windows Forms form that is split across partial
' class files. The fields hold designer-declared controls, grid columns and print documents, along
' with two MySQL connections, readers, query strings, change-tracking flags and print-layout
' fonts. All these fields are initialized when the form is constructed, before the constructor
' body runs. The constructor then builds the controls and makes the form a child window of
' mdiform, and Dispose releases the designer's component container.
#Region "Imports"
Imports MySql.Data.MySqlClient
Imports System
Imports System.Drawing.Printing
Imports System.Windows.Forms.PrintDialog
Imports System.Runtime.InteropServices
Imports System.Drawing
Imports System.Drawing.Bitmap
Imports System.Collections.Generic
Imports System.Drawing.Image
Imports Spire.Barcode

#End Region


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmBill
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers with Handles clauses elsewhere in the partial class bind to these
    ''' controls, and Friend makes them reachable from the rest of the assembly.
    ''' </summary>
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cbodr As System.Windows.Forms.TextBox
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDocument4 As System.Drawing.Printing.PrintDocument
    Friend WithEvents Button2 As System.Windows.Forms.Button
    ''' <summary>
    ''' The tID to tType and TESTID to Column3 fields are separate sets of grid column definitions.
    ''' </summary>
    Friend WithEvents tID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tRate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnGLBarcode As System.Windows.Forms.Button
    Friend WithEvents btnUnlock As System.Windows.Forms.Button
    Friend WithEvents CusPhoto As System.Windows.Forms.PictureBox
    Friend WithEvents btnPW As System.Windows.Forms.Button
    Friend WithEvents TESTID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SerialNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TEST As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RATE As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrintBar As System.Drawing.Printing.PrintDocument
    Friend WithEvents lblDocument As System.Windows.Forms.Label
    Friend WithEvents lboDoc As System.Windows.Forms.Label
    Friend WithEvents btnPayQR As System.Windows.Forms.Button
    Friend WithEvents PrintPaymentQR As System.Drawing.Printing.PrintDocument
    Friend WithEvents txtIP As System.Windows.Forms.TextBox
    Friend WithEvents cboCollected As System.Windows.Forms.ComboBox
    Friend WithEvents btnUpload As System.Windows.Forms.Button
    Friend WithEvents PrintRBarcode As System.Drawing.Printing.PrintDocument

#Region "Variables"
    Private Query As String
    ''' <summary>
    ''' The server address and port are read from mdiform once, when the form is created, so later
    ''' changes to those settings do not reach an already open form.
    ''' </summary>
    Private cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_DB_PASSWORD;database=Obratec")
    ''' <summary>
    ''' A second connection with identical settings allows a second data reader to be open while the
    ''' first is still reading, because one connection serves only one open reader at a time.
    ''' </summary>
    Private cn1 As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_DB_PASSWORD;database=Obratec")
    Private read As MySqlDataReader
    Private raw() As String
    Private Query1 As String
    Private read1 As MySqlDataReader
    ''' <summary>
    ''' These flags start False and are never set within this file.
    ''' </summary>
    Private TestChanged As Boolean = False
    Private DiscountChanged As Boolean = False
    Private PaymentChanged As Boolean = False
    Public newBill As Boolean = False
    Public ActBillNumber As String
    Public NewBillNo As String
    Private TOrder As Integer
    Private IsFemail As Boolean
    Private IsChild As Boolean
    Private TestsToRequest As String
    Private thisCoupon As String = ""
    Private OldDoctor As String = ""
    Private OldGTotal As Decimal = 0
    Private CancelledBill As Boolean
    Private ThisTitle As String
    Private ThisName As String
    Private ThisSex As String
    Private ThisAge As String
    Private TBigTests As Integer
    Private ThisBillDate As Date
    Private ThisRptDate As Date
    Private DiscTotal As String
    Private CameFromUP As Boolean = False
    Private TestsRemoved As String = ""
    Private Cat0 As String = "0"
    Private Cat1 As String = "0"
    Private Cat2 As String = "0"
    Private Cov As String = "0"
    Private RemoveIxberiaTests As String = ""
    Private IxberiaTests As String = ""
    Private Glucoses As String = ""
    ''' <summary>
    ''' Holds numeric IDs as one comma-separated string rather than as a list.
    ''' </summary>
    Private GlucoseTests As String = "101,102,103,127,128,129,131,130,132,266,267,307,311,566,649,650,671,666"
    Private PrintsDate As String
    Private PrintName As String
    Private PrintAge As String
    Private PrintCode As String
    Private PrintTests As String
    Private ResultToUpdate As String
    Public EditName As Boolean
    Private xPrinterName As String = ""
    Private xFileName As String = ""
    ''' <summary>
    ''' These fields are declared without As, so they are Object-typed, and the class-level Dim
    ''' makes them Private.
    ''' </summary>
    Dim tMargin = 20
    Dim BMargin = 50
    Dim FontName As String = mdiform.rptFontname
    Dim HFontName As String = mdiform.rptFontname
    Dim FontSize As Integer = 10
    ''' <summary>
    ''' With FontSize at 10, NFont and hFont are 16 point bold, pFont, iFont, bFont and uFont are 10
    ''' point, and the s-prefixed fonts are 8 point.
    ''' </summary>
    Dim NFont As New Font(HFontName, FontSize + 6, FontStyle.Bold)
    Dim pFont As New Font(FontName, FontSize)
    Dim iFont As New Font(FontName, FontSize, FontStyle.Italic)
    Dim hFont As New Font(FontName, FontSize + 6, FontStyle.Bold)
    Dim sFont As New Font(FontName, FontSize - 2)
    Dim sbFont As New Font(FontName, FontSize - 2, FontStyle.Bold)
    Dim suFont As New Font(FontName, FontSize - 2, FontStyle.Bold)
    Dim bFont As New Font(FontName, FontSize, FontStyle.Bold)
    Dim uFont As New Font(FontName, FontSize, FontStyle.Underline)
    Private StartTest, RepTest As Integer
    Private QRimage As Image
    Private PrintQR As Boolean = False
    Private PayQRimage As Image
#End Region

    ''' <summary>
    ''' Field initializers such as the connections and fonts run before this body, so they cannot
    ''' depend on controls created by InitializeComponent.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        MdiParent = mdiform
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block ensures the base form's Dispose still runs if disposing the components
        ' throws. When disposing is False, the managed components are left untouched.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
