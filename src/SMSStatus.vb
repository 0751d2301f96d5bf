Imports MySql.Data.MySqlClient
Imports System.Data
Imports System.Web
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Security.Cryptography
''' <summary>
''' Windows form that builds an SMS for a bill, or takes prepared accounts text, sends it through an
''' HTTP gateway when the form loads, shows the gateway's reply and closes itself on a timer tick.
''' Callers set SMSBillNo, SMSBillAmount or AccountsData before the form loads, because Load reads
''' them.
''' </summary>
Public Class SMSStatus


    Public SMSBillNo As String
    Public SMSBillAmount As String
    Public AccountsData As String
    Private SMSFormat As String
    Private Query As String
    ''' <summary>
    ''' Single connection used by both lookups in GenerateSMSFormat; host and port come from
    ''' mdiform.
    ''' </summary>
    Dim cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_DB_PASSWORD;database=Labsoft")
    Dim read As MySqlDataReader

    ''' <summary>
    ''' Finds the bill's patient, then that patient's phone and name, lets the user confirm the
    ''' number, and returns a "mobile=...&amp;text=..." fragment with both values URL-escaped. It
    ''' returns "" when the bill or customer is not found and "notel" when the confirmed number is
    ''' empty; Form1_Load branches on these two values.
    ''' </summary>
    Private Function GenerateSMSFormat(ByVal BillNumber As String) As String

        Dim PhoneNumber, PatientID As String, CustomerName As String = ""

        ' The schema name comes from mdiform.ClientID; with no wildcards in the bill number, LIKE
        ' behaves as an exact match.
        Query = "SELECT cID, Status FROM `" + mdiform.ClientID + "`.`bill` WHERE (BillNo like @BillNo )"

        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@BillNo", BillNumber)
            read = cmd.ExecuteReader
            If read.HasRows Then
                Do While read.Read() = True
                    ' Stored in shared mdiform state; a status of "-1" aborts with "". If several
                    ' rows match, the last row's cID is kept.
                    mdiform.BillStatus = Trim(read.Item("Status"))
                    If mdiform.BillStatus <> "-1" Then
                        PatientID = Trim(read.Item("cID"))
                    Else
                        MsgBox("Bill Number Wrong")
                        Return ""
                    End If

                Loop
            Else
                MsgBox("Bill Number Incorrect")
                Return ""
            End If

            cn.Close()

        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try

        If PatientID <> "" Then
            ' Same pattern for the customer table, keyed by the cID read above; the last matching
            ' row's phone and name are kept.
            Query = "SELECT Phone,Title, Name FROM `" + mdiform.ClientID + "`.`customer` WHERE (CID like @CID )"

            Try
                cn.Open()
                Dim cmd As New MySqlCommand(Query, cn)
                cmd.Parameters.AddWithValue("@CID", PatientID)
                read = cmd.ExecuteReader
                If read.HasRows Then
                    Do While read.Read() = True
                        PhoneNumber = Trim(read.Item("Phone"))
                        ' Title and name are joined with no space; the later Replace of "." turns
                        ' a title like "Dr." into "Dr ", which separates it from the name.
                        CustomerName = Trim(read.Item("Title")) + Trim(read.Item("NAME"))
                    Loop
                Else
                    Return ""
                End If

                cn.Close()

            Catch myerror As MySqlException
                MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
            Finally
                cn.Dispose()
            End Try

            Dim txt As String
            ' The stored phone is offered as the default so the user can correct it; clearing the
            ' box or pressing Cancel yields "", which leads to "notel".
            txt = InputBox("Please Enter Phone Number...", "ENTER PHONE NUMBER", PhoneNumber)
            If txt <> "" Then
                ' The template is chosen by mdiform.SMSType; any value other than ALERT, THANKS or
                ' LINK sends mdiform.SMSResult after "Your ".
                If mdiform.SMSType = "ALERT" Then
                    Return ("mobile=" + Uri.EscapeDataString(txt) + "&text=" + Uri.EscapeDataString("Dear " + CustomerName.Replace(".", " ").Replace("/", " ") + ", Your Test Report is ready. Please Visit  " + mdiform.LabName + "  to Collect Your Reports."))
                ElseIf mdiform.SMSType = "THANKS" Then
                    ' The SID is LabCode followed directly by the bill number; for example,
                    ' LabCode "AB" and bill "123" give "AB123".
                    Return ("mobile=" + Uri.EscapeDataString(txt) + "&text=" + Uri.EscapeDataString("Dear " + CustomerName.Replace(".", " ").Replace("/", " ") + ", Your SID No is : " + mdiform.LabCode + SMSBillNo + "; Total Amount is : Rs." + SMSBillAmount + "; Thank you for visiting " + mdiform.LabName))
                ElseIf mdiform.SMSType = "LINK" Then
                    Dim BillHash As String
                    Dim ClientHash As String
                    Dim ResultUrl As String
                    Dim md5Hasher As MD5 = MD5.Create()
                    ' MD5 of the bill number, written as 32 lowercase hex characters through "x2";
                    ' non-ASCII characters become "?" before hashing.
                    Dim inputBytes As Byte() = Encoding.ASCII.GetBytes(SMSBillNo)
                    Dim hash As Byte() = md5Hasher.ComputeHash(inputBytes)
                    Dim sb As New StringBuilder()
                    Dim i As Integer
                    For i = 0 To hash.Length - 1
                        sb.Append(hash(i).ToString("x2"))
                    Next
                    BillHash = sb.ToString

                    Dim clientbytes As Byte() = Encoding.ASCII.GetBytes(mdiform.LabCode)
                    Dim clientHashBytes As Byte() = md5Hasher.ComputeHash(clientbytes)
                    Dim sbclient As New StringBuilder()
                    Dim j As Integer
                    For j = 0 To clientHashBytes.Length - 1
                        sbclient.Append(clientHashBytes(j).ToString("x2"))
                    Next
                    ' Only the first 10 hex characters of each hash are kept, so the fld value is
                    ' 10 characters, a dash and 10 more, 21 in all.
                    ClientHash = Mid(sbclient.ToString, 1, 10)

                    ResultUrl = "http://reports.example/verify.php?fld=" + ClientHash + "-" + Mid(BillHash, 1, 10)
                    Return ("mobile=" + Uri.EscapeDataString(txt) + "&text=" + Uri.EscapeDataString("Dear " + CustomerName.Replace(".", " ").Replace("/", " ") + ", Your Test Report is ready. View Result Online " + ResultUrl))
                Else
                    Return ("mobile=" + Uri.EscapeDataString(txt) + "&text=" + Uri.EscapeDataString("Dear " + CustomerName.Replace(".", " ").Replace("/", " ") + ", Your " + mdiform.SMSResult))
                End If
            Else
                Return "notel"
            End If

        Else
            Return ""

        End If

    End Function
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim SSURL As String
        Dim SMSstream As Stream
        Dim SMSReader As StreamReader
        Dim SMSReq As WebRequest
        Dim SMSRes As WebResponse
        Dim reponse As String

        ' ACCOUNTS messages arrive already formatted in AccountsData and skip the database lookup.
        If mdiform.SMSType = "ACCOUNTS" Then
            SMSFormat = AccountsData
        Else
            SMSFormat = GenerateSMSFormat(SMSBillNo)
        End If

        If SMSFormat <> "" Then
            If SMSFormat = "notel" Then
                MsgBox("No Mobile Number to Send SMS", MsgBoxStyle.Information)
                Me.Close()
            Else
                Try
                    ' The parts are joined with no separators, so SmsString1 must end with the
                    ' parameter name that comes before the user ID; SMSFormat supplies the mobile
                    ' and text parameters.
                    SSURL = mdiform.SmsString1 & mdiform.SMSUserID & "&password=" & mdiform.SMSPassword & "&" & SMSFormat & "&senderid=LabMsg" & mdiform.SmsString2
                    SMSReq = WebRequest.Create(SSURL)
                    SMSRes = SMSReq.GetResponse()
                    SMSstream = SMSRes.GetResponseStream()
                    SMSReader = New StreamReader(SMSstream)
                    reponse = SMSReader.ReadToEnd
                    ' Strips JSON punctuation for display; {"status":"ok","id":"5"} becomes
                    ' "status   :   ok" and "id   :   5" separated by a line feed.
                    WebBrowser1.DocumentText = reponse.Replace("{", "").Replace(":", "   :   ").Replace("""", "").Replace("}", "").Replace(",", vbLf)
                    SMSReader.Close()
                    SMSRes.Close()
                    ' Starts the timer so the reply stays visible until the first tick closes the
                    ' form.
                    Timer1.Enabled = True
                Catch ex As Exception
                    MsgBox("Error Sending SMS : " & ex.Message, MsgBoxStyle.Information)
                    Me.Close()
                End Try
            End If
        Else
            ' Reached when the lookup returned "" or AccountsData was empty; in that case the form
            ' stays open.
            MsgBox("Error Sending SMS")
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.Close()
    End Sub
End Class
