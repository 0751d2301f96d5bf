' Declares shared state for a Windows Forms form that also implements IMessageFilter: menu item
' references, private MySQL connection, reader and query fields, and many public string, integer
' and boolean fields, plus a Dispose override. No logic runs here apart from disposal. Dispose
' frees the components container before handing off to the base Form.
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Imports System.Threading
Imports System.Net
Imports System.Net.Mail
Imports System.IO
Imports System.IO.Ports
Imports Spire.Pdf
Imports Spire.Pdf.Graphics
Imports Spire.Pdf.Texts
Imports Spire.Pdf.Exporting.XPS.Schema
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class mdiform
    Inherits System.Windows.Forms.Form
    Implements System.Windows.Forms.IMessageFilter

    ''' <summary>
    ''' Container for designer components; it is the only object that Dispose releases directly, and
    ''' it may stay Nothing.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' WithEvents lets Handles clauses elsewhere in the class bind to these menu items, and
    ''' assigning a new item to a field rebinds those handlers to it.
    ''' </summary>
    Friend WithEvents tlsEmployee As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AttendanceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AdvanceRequestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlsUnlock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents processPDF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlsPDFConversion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlsOverTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OtherLABToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UPDATEBRANCHESToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Fields declared with Dim at class level are Private, so these connections, readers and query
    ''' strings can only be reached from code in this class.
    ''' </summary>
    Dim cn As MySqlConnection
    Dim cn1 As MySqlConnection
    Dim CnWeb As MySqlConnection
    Dim CNServer As MySqlConnection
    Dim read As MySqlDataReader
    Dim read1 As MySqlDataReader
    Dim readWeb As MySqlDataReader
    Dim ReadServer As MySqlDataReader
    Dim raw() As String
    Dim Query As String
    Dim Query1 As String
    Dim QueryWeb As String
    Dim NRaw As Integer
    ''' <summary>
    ''' These Public fields exist once per form instance, and any code that holds a reference to the
    ''' form can read or change them.
    ''' </summary>
    Public UploadTimer As Date
    Public BcodePrinter As String
    Public BillPrinter As String
    Public ReportPrinter As String
    Dim WebUploadStatus As String
    Public AutoRecieve As String
    Public PrintLock As String
    Public OldBillEditHours As String
    Public AbnormalAlert As String
    Public AutoBoldAbnormal As String
    Public NewReport As String
    Public ResultAlign As String
    Public AutoSaveDoctors As String
    Public AutoSaveLocations As String
    Public Clients As String
    Public Features As String
    Public Validity As String
    Public WebPwd As String
    Public WebUid As String
    Public WebDB As String
    Public WebServer As String
    Public LicExpired As String
    Public ShowLAB As String
    Public ShowMethods As String
    Public NeverEdit As String
    Public ShowHeading As String
    Public AutoPrint As String
    Public AccountsEmail As String
    Public FromEmail As String
    Public EmailPassword As String
    Public EmailServer As String
    Public SSLEnabled As String
    Public LabCode As String
    Public LabName As String
    Public LabAddress As String
    Public LabTel As String
    Public LabTime As String
    Public PasswdToApprove As String
    Public DayEndTime As String
    Public OpeningTime As String
    Public BioLineCode As String
    Public BkupCmd As String
    Public BkupFolder As String
    Public PortCBC As String
    Public BaudCBC As String
    Public AutoCBC As String
    Public ListenCBC As String
    Public CBCSecurity As String
    Public CBCIntegration As String
    Public showIpOp As String
    Public BarcodePrinting As String
    Public DuplicateBill As String
    Public BarcodeType As String
    Public ResultStyle As String
    Public SmsString1 As String
    Public SmsString2 As String
    Public SMSUserID As String
    Public SMSPassword As String
    Public SMSSenderID As String
    Public AutoSendSMS As String
    Public PrintTestRequest As String
    ''' <summary>
    ''' Until assigned, the Integer fields hold 0 and the Boolean fields hold False, while the
    ''' String fields above hold Nothing.
    ''' </summary>
    Public Reminder As Integer
    Public SMTPPort As Integer
    Public TopMargin As Integer
    Public BottomMargin As Integer
    Public PDFTopMargin As Integer
    Public PDFBottomMargin As Integer
    Public PanelWidth As Integer
    Public HasCBC As Boolean
    Public AskForPrinter As Boolean
    'CBC
    Dim CBCcn As MySqlConnection
    Dim CBCread As MySqlDataReader
    Dim CBCQuery As String
    Dim totalBuffer As String
    Dim LogCn As MySqlConnection
    Dim LogQuery As String
    Dim LogRead As MySqlDataReader
    Public BookingSMS As String

    ''' <summary>
    ''' Shared fields have a single copy for the whole type, so they can be read without an mdiform
    ''' instance and every instance sees the same values.
    ''' </summary>
    Public Shared ReportType As String
    ''' <summary>
    ''' In this grouped declaration, As String applies to CusStart, BillStatus, Psid and Technician
    ''' together, so all six names are Strings.
    ''' </summary>
    Public Shared CusStart, BillStatus, Psid, Technician As String, TechID As String, DayEndDate As String
    Public Status As Integer
    Public Tries As Integer
    Public LoadCustomer As Boolean
    ''' <summary>
    ''' Both names are Integer because each carries its own As clause.
    ''' </summary>
    Dim Bytenumber As Integer, ByteToRead As Integer
    Dim comOpen As Boolean
    Public SMSType As String
    Public SMSResult As String
    Dim WebUpdateThread As Thread
    Dim BackupThread As Thread
    Dim RowC As Integer
    Dim BackupTimer As Integer
    Dim Header As MemoryStream
    Dim Footer As MemoryStream
    Dim yPOS As Integer

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this method instead of into it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally ensures that MyBase.Dispose still runs if components.Dispose throws.
        Try
            ' Managed components are released only on an explicit Dispose call (disposing True),
            ' and only when the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
