' A Windows Forms window whose Dispose releases the designer's component container and then the
' base form. It also declares the state the form keeps per instance: its controls and grid
' columns, query strings, several MySQL connections, image streams, fonts and margins for report
' layout, highlight colours, and a table that maps CBC test names to short codes. Field
' initializers run before the constructor body, so every connection string and font is fixed from
' mdiform settings when the form is created. The constructor then builds the controls and makes
' the form an MDI child of mdiform.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class tech
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose (disposing True), not during
            ' finalization, and only if a container was ever created.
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
    ''' WithEvents lets methods attach to these controls' events through Handles clauses, and Friend
    ''' makes them reachable from anywhere in the assembly.
    ''' </summary>
    Friend WithEvents chkPrinter As System.Windows.Forms.CheckBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents PrnEnvelop As System.Windows.Forms.Button
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents chkSample As System.Windows.Forms.CheckBox
    Friend WithEvents btnGet As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents chkSpecial As System.Windows.Forms.RadioButton
    Friend WithEvents chkNormal As System.Windows.Forms.RadioButton
    Friend WithEvents chkAll As System.Windows.Forms.RadioButton
    Friend WithEvents chkHidePhoto As System.Windows.Forms.CheckBox
    Friend WithEvents stsPDF As System.Windows.Forms.Label
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnWhatsapp As System.Windows.Forms.Button
    ''' <summary>
    ''' These fields hold the individual DataGridView columns, so code can refer to a column
    ''' directly instead of looking it up by name.
    ''' </summary>
    Friend WithEvents ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TestName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Value As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Nextc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Unit As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Range As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnWPdf As System.Windows.Forms.Button
    Friend WithEvents chkWhatsapp As System.Windows.Forms.CheckBox

    Dim Query As String
    Dim SelField As String
    Dim raw As String

    ''' <summary>
    ''' The bounds are upper indices, so the array has 36 rows (0 to 35) by 2 columns (0 to 1),
    ''' giving 72 string slots.
    ''' </summary>
    Dim sQuery(35, 1) As String

    ''' <summary>
    ''' The server and port are read from mdiform once, when the form is constructed, so later
    ''' changes to those values do not reach this connection; creating the object does not open it.
    ''' </summary>
    Dim cn As New MySql.Data.MySqlClient.MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_DB_PASSWORD;database=Labsoft")
    ''' <summary>
    ''' Unlike the other connections, this one points at a fixed host instead of the mdiform
    ''' settings.
    ''' </summary>
    Dim cnWeb As New MySql.Data.MySqlClient.MySqlConnection("server=203.0.113.10;user id=YOUR_WEB_DB_USER;password=YOUR_WEB_DB_PASSWORD;database=YOUR_WEB_DB")

    Dim Query1 As String
    Dim QueryWeb As String
    Dim tTests As String

    ''' <summary>
    ''' A MySqlConnection can carry only one open data reader at a time, so readers that must be
    ''' open together each need their own connection object such as cn1, cn2 or cn3.
    ''' </summary>
    Dim cn1 As New MySql.Data.MySqlClient.MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_DB_PASSWORD;database=Labsoft")
    Dim read1 As MySql.Data.MySqlClient.MySqlDataReader
    Dim readWeb As MySql.Data.MySqlClient.MySqlDataReader
    Dim da As MySql.Data.MySqlClient.MySqlDataAdapter
    ''' <summary>
    ''' One DataTable is created per form instance and is shared by every method that fills it.
    ''' </summary>
    Dim DT As New DataTable

    Private BlankValues As Boolean
    Private EnterPressed As Boolean

    Dim read As MySql.Data.MySqlClient.MySqlDataReader

    Private bCancelEdit As Boolean
    Private CurrentSB As System.Windows.Forms.ListViewItem.ListViewSubItem
    Private CurrentItem As System.Windows.Forms.ListViewItem
    Dim VerifyQuery As String

    ''' <summary>
    ''' Public fields like these can be set by other code on the instance before the form is shown.
    ''' </summary>
    Public SampleID As String

    Public PackID As String
    Public Mobile As String
    Public DocumentNo As String
    Public TestComment As String
    Public EmailID As String = ""
    Public CusName As String = ""
    Public TechName As String = ""
    Public Designation As String = ""
    Dim ReptoDr As Boolean = False

    Dim CultureEnd As Integer

    Dim BiogramStart As Integer

    Dim CusPhoto As IO.MemoryStream

    Dim Header As IO.MemoryStream
    Dim Footer As IO.MemoryStream
    Dim TechSign As IO.MemoryStream
    Dim VerifiedSign As IO.MemoryStream
    Dim TechDetails As String

    Dim DrSign As IO.MemoryStream
    Dim BscSign As IO.MemoryStream
    Dim BioSign As IO.MemoryStream
    Dim DrDetails As String
    Dim BscDetails As String
    Dim BioDetails As String

    Dim PPNO As String

    Public vPLT As String
    Public vLym As String
    Public vMid As String
    Public vRbc As String
    Public vGra As String
    Public vWBC As String
    Dim PltThread As System.Threading.Thread
    Dim LymThread As System.Threading.Thread
    Dim MidThread As System.Threading.Thread
    Dim RbcThread As System.Threading.Thread
    Dim GraThread As System.Threading.Thread


    Dim Query2 As String

    Dim cn2 As New MySql.Data.MySqlClient.MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_DB_PASSWORD;database=Labsoft")

    Dim Query3 As String

    Dim cn3 As New MySql.Data.MySqlClient.MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_DB_PASSWORD;database=Labsoft")
    Dim Query4 As String

    Dim cn4 As New MySql.Data.MySqlClient.MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_DB_PASSWORD;database=Labsoft")
    Dim Query5 As String

    Dim cn5 As New MySql.Data.MySqlClient.MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_DB_PASSWORD;database=Labsoft")
    Dim QRimage As Image

    Dim RSBY As String = ""

    Dim CustomerId As String
    Dim CustomerName As String
    Dim cAge As String
    Dim cSex As String
    Dim DoctorName As String
    Dim RegDate As String
    Dim ReportDate As String

    Dim Technician As String
    Dim LabIncharge As String
    Dim Signature As Image
    Dim HeaderImage As Image
    Dim FooterImage As Image
    Dim WbcGraph As Image
    Dim RbcGraph As Image
    Dim PltGraph As Image
    Dim GroupHeadName As String
    Dim SectionName As String
    Dim pTestName As String
    Dim TestValue As String
    Dim TestUnit As String
    Dim RefRange As String
    Dim TestMethod As String
    ''' <summary>
    ''' The font name and size are copied from mdiform when the form is created; with a size of 10,
    ''' sFont, pageNumFont and CommentFont come out at 8 and BigFont at 14.
    ''' </summary>
    Dim FontName As String = torreBex.mdiform.rptFontname
    Dim FontSize As Integer = torreBex.mdiform.rptFontsize
    Dim pFont As New Font(FontName, FontSize)
    ''' <summary>
    ''' If the configured size is 2 or less, FontSize - 2 is zero or negative, and the Font
    ''' constructor throws ArgumentException, so the form cannot be created.
    ''' </summary>
    Dim sFont As New Font(FontName, FontSize - 2)
    Dim pageNumFont As New Font(FontName, FontSize - 2)
    Dim CommentFont As New Font(FontName, FontSize - 2, FontStyle.Bold)
    Dim bFont As New Font(FontName, FontSize, FontStyle.Bold)
    Dim uFont As New Font(FontName, FontSize, FontStyle.Underline)
    ''' <summary>
    ''' Or combines the FontStyle flags, giving text that is both underlined and bold.
    ''' </summary>
    Dim buFont As New Font(FontName, FontSize, FontStyle.Underline Or FontStyle.Bold)
    Dim piFont As New Font(FontName, FontSize, FontStyle.Italic)
    Dim BigFont As New Font(FontName, FontSize + 4)
    Dim LMargin As Integer
    Dim RMargin As Integer
    Dim TMargin As Integer
    Dim BMargin As Integer
    Dim PageNumber As Integer
    Dim TotalPages As Integer
    Dim TestData As ArrayList
    Dim StartTest As Integer = 0
    Dim PageBreak As Boolean = False
    Dim PageSE As New List(Of Integer)
    Dim PrintPage As Integer = 0

    Dim PrintSingle As Boolean = False
    Dim HasCBC As Boolean = False
    Dim WithCBC As Boolean = False
    Dim CBCPrinted As Boolean = False

    Dim bmpPLT As Bitmap
    Dim bmpWBC As Bitmap
    Dim bmpRBC As Bitmap
    Dim drawRect As RectangleF = New RectangleF
    Dim drawFormat As New StringFormat

    Dim tCategory As Integer = 0
    Dim allSigns As Boolean
    Dim oldCategory As String = ""
    Dim Cat0 As Boolean
    Dim Cat2 As Boolean
    Dim QRFound As Boolean
    Dim ApproveOn As Boolean
    Dim tResponse As Boolean = True
    ''' <summary>
    ''' FromHtml reads the #RRGGBB form, and each colour is parsed once per form instance.
    ''' </summary>
    Dim HighColor As Color = ColorTranslator.FromHtml("#f7e254")
    Dim VeryHighColor As Color = ColorTranslator.FromHtml("#ff8e61")
    Dim ResultToUpdate As String
    Dim OrderChanged As Boolean = False
    ''' <summary>
    ''' The collection initializer calls Add, so a repeated key would throw when the form is
    ''' constructed. Lookups use the default case-sensitive comparer. Both "PCV" and "PCV(HCT)" map
    ''' to "HCT", so a code does not identify a single name.
    ''' </summary>
    Public CBCTests As New Dictionary(Of String, String) From {
            {"Neutrophils", "NEUT%"},
            {"Lymphocytes", "LYM%"},
            {"Eosinophils", "MXD%"},
            {"MCH", "MCH"},
            {"MCHC", "MCHC"},
            {"MCV", "MCV"},
            {"PCV", "HCT"},
            {"PCV(HCT)", "HCT"},
            {"Total R.B.C Count", "RBC"},
            {"Total W.B.C Count", "WBC"},
            {"Platelet Count", "PLT"},
            {"Haemoglobin", "HGB"}}

    Dim ShowHead As Boolean = True

    Dim UploadStatus As Boolean

    Dim loaded As Boolean = False

    ''' <summary>
    ''' Field initializers, including the connections and fonts above, have already run when this
    ''' constructor begins.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Setting MdiParent throws ArgumentException unless mdiform is an MDI container, and it
        ' must come after InitializeComponent so that the controls exist.
        MdiParent = mdiform
    End Sub

End Class
