Option Strict On
Option Explicit On

Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.0.0.0"),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("http://127.0.0.1:8085")>
        Public Property OnlineServer() As String
            Get
                Return CType(Me("OnlineServer"), String)
            End Get
            Set
                Me("OnlineServer") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("obratec")>
        Public Property Client() As String
            Get
                Return CType(Me("Client"), String)
            End Get
            Set
                Me("Client") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property LicenseKey() As String
            Get
                Return CType(Me("LicenseKey"), String)
            End Get
            Set
                Me("LicenseKey") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property ThisBranchName() As String
            Get
                Return CType(Me("ThisBranchName"), String)
            End Get
            Set
                Me("ThisBranchName") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property Branches() As String
            Get
                Return CType(Me("Branches"), String)
            End Get
            Set
                Me("Branches") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property BackupFolder() As String
            Get
                Return CType(Me("BackupFolder"), String)
            End Get
            Set
                Me("BackupFolder") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property BackupFolder2() As String
            Get
                Return CType(Me("BackupFolder2"), String)
            End Get
            Set
                Me("BackupFolder2") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("BillPrinter")>
        Public Property BillPrinter() As String
            Get
                Return CType(Me("BillPrinter"), String)
            End Get
            Set
                Me("BillPrinter") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("ReportPrinter")>
        Public Property ReportPrinter() As String
            Get
                Return CType(Me("ReportPrinter"), String)
            End Get
            Set
                Me("ReportPrinter") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("BarcodePrinter")>
        Public Property BarcodePrinter() As String
            Get
                Return CType(Me("BarcodePrinter"), String)
            End Get
            Set
                Me("BarcodePrinter") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property AdminPhone() As String
            Get
                Return CType(Me("AdminPhone"), String)
            End Get
            Set
                Me("AdminPhone") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property Collected() As String
            Get
                Return CType(Me("Collected"), String)
            End Get
            Set
                Me("Collected") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property BarcodeTop() As Integer
            Get
                Return CType(Me("BarcodeTop"), Integer)
            End Get
            Set
                Me("BarcodeTop") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property BarcodeLeft() As Integer
            Get
                Return CType(Me("BarcodeLeft"), Integer)
            End Get
            Set
                Me("BarcodeLeft") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property BillTop() As Integer
            Get
                Return CType(Me("BillTop"), Integer)
            End Get
            Set
                Me("BillTop") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property BillLeft() As Integer
            Get
                Return CType(Me("BillLeft"), Integer)
            End Get
            Set
                Me("BillLeft") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("10")>
        Public Property SnoozeDuration() As Integer
            Get
                Return CType(Me("SnoozeDuration"), Integer)
            End Get
            Set
                Me("SnoozeDuration") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("2000-01-01")>
        Public Property UnlockApproval() As Date
            Get
                Return CType(Me("UnlockApproval"), Date)
            End Get
            Set
                Me("UnlockApproval") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("2000-01-01")>
        Public Property DayEndDate() As Date
            Get
                Return CType(Me("DayEndDate"), Date)
            End Get
            Set
                Me("DayEndDate") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("2000-01-01")>
        Public Property DownloadDate() As Date
            Get
                Return CType(Me("DownloadDate"), Date)
            End Get
            Set
                Me("DownloadDate") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property PdfConvert() As Boolean
            Get
                Return CType(Me("PdfConvert"), Boolean)
            End Get
            Set
                Me("PdfConvert") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Collection() As Boolean
            Get
                Return CType(Me("Collection"), Boolean)
            End Get
            Set
                Me("Collection") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property UseWAPP() As Boolean
            Get
                Return CType(Me("UseWAPP"), Boolean)
            End Get
            Set
                Me("UseWAPP") = value
            End Set
        End Property
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property LockDownloads() As Boolean
            Get
                Return CType(Me("LockDownloads"), Boolean)
            End Get
            Set
                Me("LockDownloads") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.torreBex.My.MySettings
            Get
                Return Global.torreBex.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
