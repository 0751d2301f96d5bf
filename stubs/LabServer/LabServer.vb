' Stand-in for the lab's online server, its SMS gateway, its report-upload page and its mail
' server, none of which can be had here. It answers on this machine only:
'   http://127.0.0.1:8085/...   the server's calls (My.Settings.OnlineServer) and /sms (the gateway)
'   http://127.0.0.1:80/upd.php the report upload (the start script maps its host to 127.0.0.1)
'   smtp 127.0.0.1:2525         mail, each message kept as an .eml file with its attachments
' It keeps what it is sent in files under ./labserver (the folder it runs in) and answers from
' them; seed/ holds its first data (users, branches, employees, tests, groups, default values,
' settings, signatures, pictures), copied there on the first start.
Imports System.Net.Sockets
Imports System.Threading

Module LabServer
    Private ReadOnly Data As String = Path.GetFullPath("labserver")
    Private ReadOnly Gate As New Object
    Private Const Sep As String = "¦"

    Sub Main()
        Directory.CreateDirectory(Data)
        Dim Seed As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "seed")
        For Each SeedFile In Directory.GetFiles(Seed)
            Dim Target As String = Path.Combine(Data, Path.GetFileName(SeedFile))
            If Not File.Exists(Target) Then File.Copy(SeedFile, Target)
        Next
        Dim Listener As New HttpListener
        Listener.Prefixes.Add("http://127.0.0.1:8085/")
        Listener.Prefixes.Add("http://*:80/upd.php/")
        Try
            Listener.Start()
        Catch ex As Exception
            Listener = New HttpListener
            Listener.Prefixes.Add("http://127.0.0.1:8085/")
            Listener.Start()
        End Try
        Dim Mail As New Thread(AddressOf SmtpServer) With {.IsBackground = True}
        Mail.Start()
        Console.WriteLine("Lab server stand-in on 127.0.0.1:8085, mail on 2525, data in " & Data)
        While True
            Dim Context = Listener.GetContext()
            ThreadPool.QueueUserWorkItem(Sub() Serve(Context))
        End While
    End Sub

    Private Function Lines(ByVal Name As String) As List(Of String)
        SyncLock Gate
            Dim FileName As String = Path.Combine(Data, Name)
            If Not File.Exists(FileName) Then Return New List(Of String)
            Return File.ReadAllLines(FileName).Where(Function(l) l <> "").ToList
        End SyncLock
    End Function

    Private Sub Keep(ByVal Name As String, ByVal Line As String)
        SyncLock Gate
            File.AppendAllText(Path.Combine(Data, Name), Line & vbLf)
        End SyncLock
    End Sub

    Private Sub WriteLines(ByVal Name As String, ByVal All As IEnumerable(Of String))
        SyncLock Gate
            File.WriteAllLines(Path.Combine(Data, Name), All)
        End SyncLock
    End Sub

    Private Function Stamp(ByVal Name As String) As String
        Return Format(File.GetLastWriteTime(Path.Combine(Data, Name)), "yyyy-MM-dd HH:mm:ss")
    End Function

    Private Function Records(ByVal Items As IEnumerable(Of String), Optional ByVal After As String = "") As String
        Return String.Concat(Items.Select(Function(i) "{" & i & "}" & After))
    End Function

    ''' <summary>The query's fields, decoded as UTF-8 (the "¦" arrives as %C2%A6).</summary>
    Private Function Query(ByVal RawUrl As String) As Dictionary(Of String, String)
        Dim Fields As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim At As Integer = RawUrl.IndexOf("?"c)
        If At < 0 Then Return Fields
        For Each Pair In RawUrl.Substring(At + 1).Split("&"c)
            Dim Eq As Integer = Pair.IndexOf("="c)
            If Eq > 0 Then Fields(Pair.Substring(0, Eq)) = Uri.UnescapeDataString(Pair.Substring(Eq + 1))
        Next
        Return Fields
    End Function

    Private Sub Serve(ByVal Context As HttpListenerContext)
        Dim Reply As String
        Try
            Reply = Answer(Context.Request)
        Catch ex As Exception
            Reply = "1"
            Console.WriteLine(ex.ToString)
        End Try
        Dim Bytes As Byte() = Encoding.UTF8.GetBytes(Reply)
        Context.Response.ContentType = "text/plain; charset=utf-8"
        Context.Response.ContentLength64 = Bytes.Length
        Context.Response.OutputStream.Write(Bytes, 0, Bytes.Length)
        Context.Response.Close()
    End Sub

    Private Function Answer(ByVal Request As HttpListenerRequest) As String
        Dim Name As String = Request.Url.AbsolutePath.Trim("/"c)
        Dim Q = Query(Request.RawUrl)
        Dim Fields As String() = If(Q.ContainsKey("data"), Q("data"), "").Split(Sep(0))
        Keep("requests.log", Format(Now, "yyyy-MM-dd HH:mm:ss") & vbTab & Request.HttpMethod & vbTab & Name & vbTab & If(Q.ContainsKey("data"), Q("data"), If(Q.ContainsKey("dt"), Q("dt"), "")))
        Select Case Name.ToLower
            Case ""
                Return "Lab server stand-in"
            Case "chk_log"
                Dim User = Lines("users.txt").Select(Function(l) l.Split(Sep(0))).FirstOrDefault(Function(u) u(0).ToLower = Fields(0).ToLower And Fields.Length > 1 AndAlso u(1) = Fields(1))
                Return If(User Is Nothing, "0", "{" & User(2) & Sep & User(3) & Sep & User(4) & "}")
            Case "reset_pwd"
                Dim Users = Lines("users.txt")
                For i As Integer = 0 To Users.Count - 1
                    Dim u = Users(i).Split(Sep(0))
                    If Fields.Length > 3 AndAlso u(2) = Fields(0) And u(0).ToLower = Fields(1).ToLower And u(1) = Fields(2) Then
                        u(1) = Fields(3)
                        Users(i) = String.Join(Sep, u)
                        WriteLines("users.txt", Users)
                        Return "1"
                    End If
                Next
                Return "0"
            Case "srbr_cpy" : Return Records(Lines("branches.txt"))
            Case "load_emplist" : Return Records(Lines("employees.txt"))
            Case "last_test" : Return Stamp("tests.txt")
            Case "last_grp" : Return "{UDate=" & Stamp("groups.txt") & "}"
            Case "d_test_new" : Return Records(Lines("tests.txt"), "<br>")
            Case "d_grp_new" : Return Records(Lines("groups.txt"), "<br>")
            Case "g_dfval" : Return Records(Lines("defaults.txt"))
            Case "g_stg" : Return Records(Lines("settings.txt"))
            Case "g_sgn" : Return Records(Lines("signs.txt"))
            Case "g_advt" : Return Records(Lines("advt.txt").Where(Function(l) l.Split(Sep(0))(0) = Q("id")))
            Case "sms"
                Keep("sms.log", Format(Now, "yyyy-MM-dd HH:mm:ss") & vbTab & Q("mobile") & vbTab & Q("text"))
                Return "{""status"":""sent"",""mobile"":""" & Q("mobile") & """,""id"":""" & Lines("sms.log").Count & """}"
            Case "upd.php"
                Return Upload(Request)
            Case "cpy_uord_new"
                ' lab¦bill¦TestID^result^note^action^order|...¦status¦month: kept as that bill's results
                Keep("results-" & Fields(0) & "-" & Fields(1) & ".txt", String.Join(Sep, Fields.Skip(2)))
                Return "0"
            Case "s_stt"
                Keep("status-" & Fields(0) & "-" & Fields(1) & ".txt", String.Join(Sep, Fields.Skip(2)))
                Return "0"
            Case "get_rst"
                Return Results(Q("dt").Split(Sep(0)))
            Case "labtestsadd"
                Keep("labtests.txt", Q("data"))
                Return "inserted"
            Case "labtestsdelete"
                Dim Kept = Lines("labtests.txt")
                WriteLines("labtests.txt", Kept.Where(Function(l) Not (l.Split(Sep(0))(0) = Fields(0) And l.Split(Sep(0))(3) = Fields(3) And l.Split(Sep(0))(4) = Fields(4) And l.Split(Sep(0))(5) = Fields(5))))
                Return "deleted"
            Case Else
                ' Every other call (orders, statuses, customer and staff updates) is kept as sent.
                Keep(Name & ".txt", If(Q.ContainsKey("data"), Q("data"), Request.RawUrl))
                Return "0"
        End Select
    End Function

    ''' <summary>The results last sent for a bill, in get_rst's records: TestID¦value¦order¦status¦note¦action.</summary>
    Private Function Results(ByVal Key As String()) As String
        If Key.Length < 2 Then Return "1"
        Dim Sent = Lines("results-" & Key(1) & "-" & Key(0) & ".txt")
        If Sent.Count = 0 Then Return "1"
        Dim Last As String() = Sent.Last.Split(Sep(0))
        Dim Reply As New StringBuilder
        Dim StatusFile = Lines("status-" & Key(1) & "-" & Key(0) & ".txt")
        If StatusFile.Count > 0 Then
            Dim s = StatusFile.Last.Split(Sep(0))
            If s.Length > 3 Then Reply.Append("{UPD" & Sep & s(2) & Sep & s(3) & "}")
        End If
        For Each Row In Last(0).Split("|"c)
            Dim p = Row.Split("^"c)
            If p.Length > 4 AndAlso p(0) <> "" Then Reply.Append("{" & p(0) & Sep & p(1) & Sep & p(4) & Sep & Last(1) & Sep & p(2) & Sep & p(3) & "}")
        Next
        Return Reply.ToString
    End Function

    ''' <summary>The report upload: form fields lid, fname, lcode and fct (the PDF in Base64).</summary>
    Private Function Upload(ByVal Request As HttpListenerRequest) As String
        Dim Body As String
        Using Reader As New StreamReader(Request.InputStream, Encoding.UTF8)
            Body = Reader.ReadToEnd()
        End Using
        Dim Form As New Dictionary(Of String, String)
        For Each Pair In Body.Split("&"c)
            Dim Eq As Integer = Pair.IndexOf("="c)
            If Eq > 0 Then Form(Pair.Substring(0, Eq)) = Uri.UnescapeDataString(Pair.Substring(Eq + 1).Replace("+", " "))
        Next
        If Not Form.ContainsKey("fct") OrElse Form("fct") = "" Then Return "No File"
        Directory.CreateDirectory(Path.Combine(Data, "uploads"))
        Dim Name As String = If(Form.ContainsKey("lid"), Form("lid"), "") & "-" & If(Form.ContainsKey("fname"), Form("fname"), "") & "-" & If(Form.ContainsKey("lcode"), Form("lcode"), "")
        File.WriteAllBytes(Path.Combine(Data, "uploads", String.Concat(Name.Split(Path.GetInvalidFileNameChars())) & ".pdf"), Convert.FromBase64String(Form("fct")))
        Return "File Saved"
    End Function

    ''' <summary>Takes SMTP on 127.0.0.1:2525 and keeps each message as mail/&lt;time&gt;.eml.</summary>
    Private Sub SmtpServer()
        Dim Server As New TcpListener(IPAddress.Loopback, 2525)
        Server.Start()
        While True
            Dim Client = Server.AcceptTcpClient()
            ThreadPool.QueueUserWorkItem(Sub() SmtpSession(Client))
        End While
    End Sub

    Private Sub SmtpSession(ByVal Client As TcpClient)
        Using Connection As TcpClient = Client, Stream As NetworkStream = Client.GetStream(), Reader As New StreamReader(Stream, Encoding.ASCII), Writer As New StreamWriter(Stream, Encoding.ASCII) With {.NewLine = vbCrLf, .AutoFlush = True}
            Writer.WriteLine("220 localhost lab mail stand-in")
            Dim Message As New StringBuilder
            Dim Line As String = Reader.ReadLine()
            While Line IsNot Nothing
                Dim Verb As String = Line.Split(" "c)(0).ToUpper
                Select Case Verb
                    Case "EHLO"
                        Writer.WriteLine("250-localhost")
                        Writer.WriteLine("250 AUTH LOGIN PLAIN")
                    ' Any AUTH gets 235 without the credentials being checked, and the data sent
                    ' with AUTH PLAIN is never read; a real SMTP server verifies the credentials
                    ' before replying 235.
                    Case "AUTH"
                        If Line.ToUpper.StartsWith("AUTH LOGIN") Then
                            Writer.WriteLine("334 VXNlcm5hbWU6") : Reader.ReadLine()
                            Writer.WriteLine("334 UGFzc3dvcmQ6") : Reader.ReadLine()
                        End If
                        Writer.WriteLine("235 Authenticated")
                    Case "DATA"
                        Writer.WriteLine("354 End with .")
                        Message.Clear()
                        Dim Body As String = Reader.ReadLine()
                        While Body IsNot Nothing AndAlso Body <> "."
                            Message.Append(If(Body.StartsWith(".."), Body.Substring(1), Body)).Append(vbCrLf)
                            Body = Reader.ReadLine()
                        End While
                        Directory.CreateDirectory(Path.Combine(Data, "mail"))
                        File.WriteAllText(Path.Combine(Data, "mail", Format(Now, "yyyyMMdd-HHmmss-fff") & ".eml"), Message.ToString)
                        Writer.WriteLine("250 Kept")
                    Case "QUIT"
                        Writer.WriteLine("221 Bye")
                        Exit While
                    Case Else
                        ' MAIL FROM, RCPT TO and every unknown command get 250 OK with no checks
                        ' here, whereas a real SMTP server validates addresses and rejects unknown
                        ' commands with a 500 reply.
                        Writer.WriteLine("250 OK")
                End Select
                Line = Reader.ReadLine()
            End While
        End Using
    End Sub
End Module
