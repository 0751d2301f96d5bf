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
        For Each Window As Form In Application.OpenForms.Cast(Of Form).ToList
            If Window.IsMdiChild Then Window.Close()
        Next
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
        File.WriteAllText(Main.FilePath, "{1$Staff}")
        If Not Ready Then
            ' The window is shown without its Load, which holds the licence check: the tests
            ' begin behind it and do below what the start does after it.
            Dim Key As Object = GetType(Form).GetField("LoadEvent", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
            Dim Handlers = CType(GetType(System.ComponentModel.Component).GetProperty("Events", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Main), System.ComponentModel.EventHandlerList)
            Handlers.RemoveHandler(Key, Handlers(Key))
            Main.Show()
            AddHandler Application.ThreadException, Sub(sender, e) If Not TypeOf e.Exception Is ObjectDisposedException Then Unhandled.Add(e.Exception)
            Main.LoginPanel.Visible = False
        End If
        Main.LoadSettings()
        Main.SnoozeTimer.Enabled = False
        ' The screen lock after a second without input is left out of the tests.
        Main.Timer1.Enabled = False
        Invoke(Main, "LoadDayEndDate")
        Main.Status = 1
        torreBex.mdiform.Technician = "ADMIN"
        Invoke(Main, "UpdateDayStartDate")
        Ready = True
    End Sub

    Private ReadOnly Unhandled As New List(Of Exception)
    Private UiThread As Threading.Thread
    Private ReadOnly Work As New Concurrent.BlockingCollection(Of Action)

    ''' <summary>
    ''' Runs a test's body on the one thread that holds the program's forms, as the program runs
    ''' them all on its UI thread (the default instances are kept per thread).
    ''' </summary>
    Public Sub Run(ByVal Body As Action)
        If UiThread Is Nothing Then
            UiThread = New Threading.Thread(Sub()
                                                For Each Job In Work.GetConsumingEnumerable()
                                                    Job()
                                                Next
                                            End Sub) With {.IsBackground = True}
            UiThread.SetApartmentState(Threading.ApartmentState.STA)
            UiThread.Start()
        End If
        Dim Failure As Runtime.ExceptionServices.ExceptionDispatchInfo = Nothing
        Dim Done As New Threading.ManualResetEventSlim
        Work.Add(Sub()
                     Try
                         Unhandled.Clear()
                         Dialogs.Unexpected.Clear()
                         Dialogs.Watch()
                         Body()
                         If Unhandled.Count > 0 Then Throw New AggregateException("Raised while windows were handled", Unhandled)
                         If Dialogs.Unexpected.Count > 0 Then Throw New Exception("Unexpected dialogs: " & String.Join(" / ", Dialogs.Unexpected))
                     Catch ex As Exception
                         Failure = Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex)
                     Finally
                         Done.Set()
                     End Try
                 End Sub)
        If Not Done.Wait(TimeSpan.FromSeconds(120)) Then Throw New TimeoutException("The program's windows did not answer within two minutes.")
        If Failure IsNot Nothing Then Failure.Throw()
    End Sub

    ''' <summary>The login box as the start and the screen lock leave it, filled in.</summary>
    Public Sub LoginBox(ByVal User As String, ByVal Password As String)
        Dim Main = Frm.mdiform
        Main.LoginPanel.Visible = True
        Main.Login1.Visible = True
        Main.Status = 0
        Main.UserName.Text = User
        Main.Password.Text = Password
    End Sub

    ''' <summary>Lets the windows run until Done holds or the seconds pass (background work, a port).</summary>
    Public Sub WaitFor(ByVal Done As Func(Of Boolean), ByVal Seconds As Integer)
        Dim Until As Date = Now.AddSeconds(Seconds)
        While Not Done() And Now < Until
            Application.DoEvents()
            Threading.Thread.Sleep(100)
        End While
    End Sub

    ''' <summary>Closes a form as a user does, once the window has handled what it was sent.</summary>
    Public Sub Close(ByVal Form As Form)
        Form.Close()
    End Sub

    ''' <summary>How many dark (ink) pixels a picture holds inside an area.</summary>
    Public Function Ink(ByVal Picture As Bitmap, ByVal Area As Rectangle) As Integer
        Dim Count As Integer = 0
        For x As Integer = Area.Left To Area.Right - 1
            For y As Integer = Area.Top To Area.Bottom - 1
                If Picture.GetPixel(x, y).GetBrightness < 0.3 Then Count += 1
            Next
        Next
        Return Count
    End Function

    ''' <summary>Types Text into a grid's cell as a user does, through the cell's editing box.</summary>
    Public Sub TypeInto(ByVal Cell As DataGridViewCell, ByVal Text As String)
        Cell.DataGridView.CurrentCell = Cell
        Cell.DataGridView.BeginEdit(True)
        Cell.DataGridView.EditingControl.Text = Text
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

Friend Module Catalogue
    ''' <summary>A few tests and a group, as the server's download leaves them.</summary>
    Public Sub Seed()
        Lab.Sql("INSERT INTO testdetails (TestID, `Name`, Section, Rate, TestCode, Units, NormalRanges, Methord, LowValue, HighValue, VeryLowValue, VeryHighValue, MRate, Category) VALUES " &
                "(1,'Haemoglobin','HAEMATOLOGY',100,'HB','g/dL','13 - 17','Cyanmeth','13','17','7','20',100,0)," &
                "(12,'Total Cholesterol','BIOCHEMISTRY',150,'CHOL','mg/dL','Below 200','CHOD','0','200','','',150,0)," &
                "(13,'HDL Cholesterol','BIOCHEMISTRY',150,'HDL','mg/dL','40 - 60','Direct','40','60','','',150,0)," &
                "(14,'Triglycerides','BIOCHEMISTRY',150,'TG','mg/dL','Below 150','GPO','0','150','','',150,0)," &
                "(15,'LDL Cholesterol','BIOCHEMISTRY',0,'LDL','mg/dL','Below 130','Calc','0','130','','',0,0)," &
                "(17,'TSH','THYROCARE',350,'TSH','uIU/mL','0.4 - 4.2','CLIA','0.4','4.2','','',350,0)," &
                "(18,'Culture','MICROBIOLOGY',500,'CS','','','Culture','','','','',500,2)")
        Lab.Sql("INSERT INTO testgroup (ID, GroupName, Tests, Rate, GroupCode, Section, MRate, Notes) VALUES (2,'Lipid Profile','T12,T13,T14,T15,',600,'LIPID','BIOCHEMISTRY',600,'Fasting sample.')")
    End Sub
End Module

Friend Module Printed
    Private ReadOnly Folder As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")

    Public Function Count() As Integer
        Return If(Directory.Exists(Folder), Directory.GetFiles(Folder, "*.pdf").Length, 0)
    End Function

    ''' <summary>The text of the PDFs that CUPS writes after Before, once Expected of them are there.</summary>
    Public Function Since(ByVal Before As Integer, ByVal Expected As Integer) As String
        Dim Until As Date = Now.AddSeconds(20)
        While Count() < Before + Expected And Now < Until
            Threading.Thread.Sleep(200)
        End While
        Threading.Thread.Sleep(500)
        Dim Text As New Text.StringBuilder
        For Each Pdf In Directory.GetFiles(Folder, "*.pdf").OrderBy(Function(f) File.GetLastWriteTime(f)).Skip(Before)
            Text.Append(Printed.Text(Pdf))
        Next
        Return Text.ToString
    End Function

    ''' <summary>A file the program saves to the desktop, with no copy left from before.</summary>
    Public Function OnDesktop(ByVal Name As String) As String
        Dim Desktop As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        Directory.CreateDirectory(Desktop)
        File.Delete(Path.Combine(Desktop, Name))
        Return Path.Combine(Desktop, Name)
    End Function

    ''' <summary>The text of a PDF file.</summary>
    Public Function Text(ByVal Pdf As String) As String
        Return Output("pdftotext", """" & Pdf & """ -")
    End Function

    ''' <summary>What a tool of this machine prints.</summary>
    Public Function Output(ByVal Tool As String, ByVal Arguments As String) As String
        Dim Run As New Process With {.StartInfo = New ProcessStartInfo(Tool, Arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True}}
        Run.Start()
        Dim Printed As String = Run.StandardOutput.ReadToEnd()
        Run.WaitForExit()
        Return Printed
    End Function
End Module
