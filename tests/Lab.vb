Imports System.Runtime.CompilerServices
Imports System.Reflection


<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: a fresh lab database from db/, and the main window as mdiform_Load
''' leaves it after the licence check (settings loaded, the day opened, an admin logged in).
''' </summary>
Friend Module Lab
    Private Ready As Boolean

    ''' <summary>The program's default form instances, as its own code reaches them.</summary>
    Public ReadOnly Property Frm As torreBex.My.MyProject.MyForms
        Get
            Return torreBex.My.MyProject.Forms
        End Get
    End Property

    Public ReadOnly Property Root As String
        Get
            Dim Folder As String = AppDomain.CurrentDomain.BaseDirectory
            While Not File.Exists(Path.Combine(Folder, "db", "schema.sql"))
                Folder = Path.GetDirectoryName(Folder.TrimEnd("/"c))
            End While
            Return Folder
        End Get
    End Property

    Public Function Connect() As MySqlConnection
        Dim Cn As New MySqlConnection("server=localhost;Port=3306;user id=laboratory;password=test;database=obratec;AllowUserVariables=true")
        Cn.Open()
        Return Cn
    End Function

    Public Function Sql(ByVal Query As String, ParamArray NamesAndValues() As Object) As Object
        Using Cn = Connect()
            Dim Cmd As New MySqlCommand(Query, Cn)
            For i As Integer = 0 To NamesAndValues.Length - 2 Step 2
                Cmd.Parameters.AddWithValue(NamesAndValues(i), NamesAndValues(i + 1))
            Next
            Return Cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>Reloads db/ and brings the main window to where login leaves it.</summary>
    Public Sub Open()
        For Each Script In {"schema.sql", "settings.sql"}
            Using Cn As New MySqlConnection("server=localhost;Port=3306;user id=laboratory;password=test;AllowUserVariables=true")
                Cn.Open()
                Dim Cmd As New MySqlCommand(File.ReadAllText(Path.Combine(Root, "db", Script)), Cn)
                Cmd.ExecuteNonQuery()
            End Using
        Next
        ' The settings that would ask a user mid-test: the thank-you SMS and label prompts.
        Sql("UPDATE settings SET `Value`='no' WHERE Item IN ('AutoSendSMS','BarcodePrinting','AbnormalAlert','ListenCBC')")
        ' The first bill number is asked for on an empty bill table.
        Sql("INSERT INTO bill (BillNo, CID, `Date`, RepDate, `Status`) VALUES (100001, 0, '2000-01-01', '2000-01-01', -1)")
        Dim Main = Frm.mdiform
        Dim Employees As String = Path.Combine(Path.GetTempPath(), "employees.txt")
        File.WriteAllText(Employees, "{1$Staff}")
        Main.FilePath = Employees
        If Not Ready Then Main.CreateControl()
        Main.LoadSettings()
        Main.SnoozeTimer.Enabled = False
        Invoke(Main, "LoadDayEndDate")
        Main.Status = 1
        torreBex.mdiform.Technician = "ADMIN"
        Invoke(Main, "UpdateDayStartDate")
        Ready = True
    End Sub

    ''' <summary>A private or friend member of a form, as the form's own code calls it.</summary>
    Public Function Invoke(ByVal Target As Object, ByVal Name As String, ParamArray Args() As Object) As Object
        Dim Method = Target.GetType().GetMethod(Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
        Return Method.Invoke(Target, Args)
    End Function

    Public Function Field(ByVal Target As Object, ByVal Name As String) As Object
        Return Target.GetType().GetField(Name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(Target)
    End Function
End Module
