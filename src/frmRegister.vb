Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports System.Net.Mail
Imports Spire.Barcode
Imports ThoughtWorks.QRCode
Imports System.Drawing.Imaging

''' <summary>
''' Form where an operator picks an employee of this branch, sees the next attendance action and any
''' lateness or early leaving against the work schedule, and saves the punch through the web API. It
''' also shows the register for a chosen day in a grid. The employee list, schedules, punches and
''' save results all come back from mdiform.RunAPI as text records. Records are separated by "}",
''' have "{" stripped, and hold fields split on "|".
''' </summary>
Public Class frmRegister
    ''' <summary>
    ''' Reused row buffer that btnHistory_Click fills with six grid cells per register record: name,
    ''' in, in-half, out, out-half and count.
    ''' </summary>
    Dim raw() As String
    Dim Query2 As String
    ''' <summary>
    ''' Used only by LoadBioline, which disposes it in its Finally block, so it serves that single
    ''' read at load time.
    ''' </summary>
    Dim cn2 As New MySqlConnection("server=localhost;Port=3306;user id=laboratory;password=DB_PASSWORD;database= labsoft")
    Dim read2 As MySqlDataReader
    Dim Attendance As Boolean = False
    ''' <summary>
    ''' Branch code read by LoadBioline. It goes into the employee-list, register and save requests.
    ''' While it is empty, the form does not load the register automatically at startup.
    ''' </summary>
    Dim BioLineCode As String = ""
    Dim brc As String = ""
    Dim serverDate As String = ""
    Dim serverTime As String = ""
    Public Property stringpass As String
    Private WithEvents cam As New DSCamCapture
    Dim MyPicturesFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
    ''' <summary>
    ''' Cleared by btnNew. btnHistory_Click and CountlateComers declare locals of the same name, so
    ''' neither of them touches this field.
    ''' </summary>
    Dim LateCount As String = ""
    ''' <summary>
    ''' Number of IN punches for the day, set by GetNextAction. GetLateTime shows lateness only
    ''' while this is below 1, meaning the first IN. It stays 0 until GetNextAction runs.
    ''' </summary>
    Dim ActionIN As Integer

    ''' <summary>
    ''' Approval state sent as the last field of the save request. "0" means no approval asked, "1"
    ''' means the OTP was accepted and "2" means the operator declined to enter one. btnSave_Click
    ''' resets it to "0" when it finishes.
    ''' </summary>
    Dim AppFlag As String = "0"

    ''' <summary>
    ''' Setting MdiParent in the constructor makes the form open inside the main MDI window.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = mdiform
    End Sub

    ''' <summary>
    ''' LoadBioline must run first, because the employee list and the automatic register load both
    ''' use the BioLineCode it sets.
    ''' </summary>
    Private Sub frmRegister_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        LoadBioline()
        ' Assigning a new date raises ValueChanged, which clicks btnHistory, so the grid can also
        ' load here, before the explicit click below.
        dtpEffDate.Value = Format(Now, "dd-MMM-yyyy")
        ' GetNextAction and btnSave_Click read this label back with Date.Parse, so its text must
        ' stay a parseable date.
        lblDate.Text = Format(Now, "dd-MMM-yyyy")
        LoadRoamingEmployee()
        If BioLineCode <> "" Then btnHistory.PerformClick()


    End Sub
    ''' <summary>
    ''' Reads the BioLineCode row from the local settings table. If several rows match, the last one
    ''' wins. The code also sets the branch labels.
    ''' </summary>
    Private Sub LoadBioline()
        Query2 = "SELECT * FROM   labsoft .`settings`   where `ITEM`='BioLineCode' "
        Try
            cn2.Open()
            Dim cm As New MySqlCommand(Query2, cn2)
            read2 = cm.ExecuteReader
            If read2.HasRows Then
                While read2.Read
                    ' Len on the Integer -4 returns its storage size, 4, so this keeps the value
                    ' from its fifth character onward. An eight-character value yields its last
                    ' four. A value shorter than four characters throws
                    ' ArgumentOutOfRangeException, which the MySqlException handler does not
                    ' catch.
                    BioLineCode = read2.Item("VALUE").Substring(Len(-4))
                    lblBranch.Text = My.Settings.ThisBranchName

                    lblBCode.Text = BioLineCode

                End While
            End If
            cn2.Close()
        Catch myerror As MySqlException
            ' On a connection error, BioLineCode stays empty. The employee list is then requested
            ' with an empty branch code and the register is not loaded automatically.
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn2.Dispose()
        End Try
        cboempEmpid.Focus()
        cboempEmpid.SelectAll()
    End Sub
    ''' <summary>
    ''' Returns "start|end" from fields 3 and 4 of the last record in the employee's work schedule.
    ''' It returns an empty string when the reply is "ID Not Found!" or holds no records.
    ''' btnHistory_Click splits the result and converts each half to a DateTime.
    ''' </summary>
    Private Function getEmpIntime(ByVal EmpID As String)
        Dim St As String = ""
        Dim rawitem() As String
        Dim row As String

        Dim RestUrl = "/load_work?apikey=LOAD_WORK_API_KEY&data=" & EmpID
        Dim myfullstring = mdiform.RunAPI(RestUrl, "Load Action")

        If myfullstring <> "ID Not Found!" Then
            ' Splitting on "}" leaves an empty trailing piece after the last record, which the
            ' test below skips.
            rawitem = myfullstring.Split("}")
            For Each row In rawitem
                If row <> "" Then

                    Dim Record = row.Replace("{", "").Replace("}", "")
                    Dim Fields As String() = Record.Split("|")

                    ' Each record overwrites the previous one, so only the last record's times are
                    ' returned.
                    St = Fields(3) & "|" & Fields(4)

                End If
            Next
        End If
        Return St
    End Function
    ''' <summary>
    ''' Fills the employee combo with field 1 of every record returned for this branch. Items are
    ''' appended, so calling this again adds duplicates.
    ''' </summary>
    Private Sub LoadRoamingEmployee()
        Dim myfullstring2 As String
        Dim RestUrl2 = "/load_EmpNR?apikey=LOAD_EMPNR_API_KEY&data=" & BioLineCode
        myfullstring2 = mdiform.RunAPI(RestUrl2, "Load Employee")


        If myfullstring2 <> "ID Not Found!" Then
            Dim listData As String
            Dim rawitem As String()
            Dim rowitem As String

            rawitem = myfullstring2.Split("}")
            For Each rowitem In rawitem
                If rowitem <> "" Then
                    listData = rowitem.Replace("{", "").Replace("}", "")
                    Dim Fields As String() = listData.Split("|")
                    cboempEmpid.Items.Add(Fields(1))
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Returns True when the reply is not "Something Went Wrong!" and holds at least one non-empty
    ''' record. It checks a different sentinel than the other loaders.
    ''' </summary>
    Private Function CheckStActive(ByVal ID As String)
        Dim result1 As Boolean
        result1 = False
        Dim rawitem() As String
        Dim row As String

        Dim RestUrl = "/ResignEmp?apikey=RESIGN_EMP_API_KEY" & "&data=" & ID
        Dim myfullstring = mdiform.RunAPI(RestUrl, "Load Employee")

        If myfullstring <> "Something Went Wrong!" Then
            rawitem = myfullstring.Split("}")
            For Each row In rawitem
                If row <> "" Then
                    result1 = True
                End If
            Next
        End If
        Return result1
    End Function
    ''' <summary>
    ''' Fetches the schedule for an ID and branch and returns its length (end minus start) as a
    ''' TimeSpan string. For example, 09:00:00 to 17:30:00 gives "08:30:00". When nothing is found
    ''' or the dates don't parse, LateTime keeps its default and "00:00:00" is returned.
    ''' </summary>
    Private Function LoadTime(ByVal ID As String, ByVal Branch As String) As String
        Dim row As String
        Dim TimeIn As String = ""
        Dim TimeOut As String = ""
        Dim result As String
        Dim LateTime As TimeSpan

        ' ID and branch are joined with the broken bar "¦", not "|". The same separator is used in
        ' every multi-value data parameter in this form.
        Dim RestUrl = "/load_time?apikey=LOAD_TIME_API_KEY&data=" & ID & "¦" & Branch
        result = mdiform.RunAPI(RestUrl, "Load Time")


        If result <> "ID Not Found!" Then
            Dim rowitem As String()
            Dim row1 As String
            rowitem = result.Split("}")
            For Each row1 In rowitem
                If row1 <> "" Then

                    Dim RowFields As String() = row1.Replace("{", "").Replace("}", "").Split("|")
                    Dim time1 As TimeSpan = TimeSpan.Parse(RowFields(3))
                    ' TimeIn is a String, so today's date plus the start time is turned into text
                    ' in the current culture here and parsed back by TryParse below.
                    TimeIn = DateTime.Now.Date.Add(time1)
                    Dim time2 As TimeSpan = TimeSpan.Parse(RowFields(4))
                    TimeOut = DateTime.Now.Date.Add(time2)
                End If
            Next

            Dim date1 As String = TimeIn
            Dim date2 As String = TimeOut

            Dim startDate As DateTime
            Dim endDate As DateTime

            If Date.TryParse(date1, startDate) AndAlso Date.TryParse(date2, endDate) Then
                Dim timeDifference As TimeSpan = endDate - startDate

                ' Hours, Minutes and Seconds are the components of the span, so whole days are not
                ' included in the hours.
                Dim hours As Integer = timeDifference.Hours
                Dim minutes As Integer = timeDifference.Minutes
                Dim seconds As Integer = timeDifference.Seconds

                Dim formattedTimeDifference As String = hours.ToString("00") & ":" & minutes.ToString("00") & ":" & seconds.ToString("00")
                LateTime = TimeSpan.Parse(formattedTimeDifference)

            End If
        End If
        Return LateTime.ToString
    End Function

    ''' <summary>
    ''' Requests the selected employee's late records from the first of the current month through
    ''' today. On the 15th, for example, that covers days 1 to 15. It uses the combo text and branch
    ''' label rather than the ID argument. It returns field 0 of the last record, or 0 when nothing
    ''' is found.
    ''' </summary>
    Private Function CountlateComers(ByVal ID As String) As String
        Dim LateCount As Decimal
        LateCount = 0.00

        Dim currentDate As Date = New Date(Now.Year, Now.Month, 1)
        Dim rawitem() As String

        Dim RestUrl2 = "/loadAtttime_Late?apikey=LOAD_LATE_API_KEY&data=" & lblBCode.Text & "¦" & cboempEmpid.Text & "¦" & Format(currentDate, "yyyy-MM-dd") & "¦" & Format(Now, "yyyy-MM-dd")
        Dim myfullstring2 = mdiform.RunAPI(RestUrl2, "Load Employee")
        If myfullstring2 <> "ID Not Found!" Then
            Dim listData As String
            Dim row As String
            rawitem = myfullstring2.Split("}")
            For Each row In rawitem
                If row <> "" Then
                    Dim count As Integer = row.Length
                    listData = row.Replace("{", "").Replace("}", "")
                    Dim Fields As String() = listData.Split("|")
                    LateCount = Fields(0)
                End If
            Next
        End If
        Return LateCount
    End Function
    ''' <summary>
    ''' Reads a setting value from field 0 of the last record. Unlike the other loaders, it does not
    ''' test for "ID Not Found!", so that reply would come back whole as field 0.
    ''' </summary>
    Private Function loadLateTime()
        Dim latetime As String = ""

        Dim rawitem() As String
        Dim row As String

        Dim RestUrl = "/Load_lateTime?apikey=LATE_TIME_API_KEY&data="
        Dim myfullstring = mdiform.RunAPI(RestUrl, "Load data from settings ")
        Dim x = myfullstring
        rawitem = x.Split("}")
        For Each row In rawitem
            If row <> "" Then
                Dim Record = row.Replace("{", "").Replace("}", "")
                Dim Fields As String() = Record.Split("|")
                latetime = Fields(0)
            End If
        Next
        Return latetime
    End Function
    ''' <summary>
    ''' Loads the selected employee's state from the server. Each record gives the punch date (field
    ''' 0), time (1), next action (2) and schedule start and end (3, 4). The method then blocks
    ''' Sundays, shows the name, handles a finished day or a missing schedule, and finally lets
    ''' GetLateTime show late or early status.
    ''' </summary>
    Private Sub LoadEmployeeDetails()

        Dim LateTime As String = ""
        Dim LAtedatetime As String = ""
        Dim Timein2 As Date

        If True Then
            Dim rawitem() As String
            Dim row As String

            Dim myfullstring As String

            Dim Timein As String = ""
            Dim timeout As String = ""

            Dim RestUrl = "/adup_EmpDetails?apikey=EMP_DETAILS_API_KEY" & "&data=" & cboempEmpid.Text
            myfullstring = mdiform.RunAPI(RestUrl, "Load data from settings ")
            Dim x = myfullstring
            rawitem = x.Split("}")
            For Each row In rawitem
                If row <> "" Then
                    Dim Record = row.Replace("{", "").Replace("}", "")
                    Dim Fields As String() = Record.Split("|")

                    ' The Sunday check uses this server date, not the local clock. With no
                    ' records, Timein2 keeps the default Date value, which is a Monday, so the
                    ' form stays enabled.
                    Timein2 = Date.Parse(Fields(0))
                    lblAction.Text = Fields(2)
                    LAtedatetime = Fields(2)
                    ' The server puts "ID Not Found!" in field 3 when there is no schedule. Timein
                    ' and timeout then stay empty, which disables Save below.
                    If Fields(3) <> "ID Not Found!" Then
                        Timein = Fields(3)
                        timeout = Fields(4)
                    End If

                    lblDate.Text = Format(Now, "dd-MMM-yyyy")

                    ' The server date and time must match "yyyy-MM-dd HH:mm:ss" exactly, or
                    ' ParseExact throws FormatException. This value is the punch time GetLateTime
                    ' compares against the schedule.
                    dtptime.Value = DateTime.ParseExact(Fields(0) & " " & Fields(1), "yyyy-MM-dd HH:mm:ss", System.Globalization.CultureInfo.InvariantCulture)

                End If
            Next
            If Timein2.DayOfWeek = DayOfWeek.Sunday Then

                cboempEmpid.Enabled = False
                btnSave.Enabled = False
                MsgBox("Today is Sunday! Attendance Register Is Disabled Today", MsgBoxStyle.Information)
            Else
                cboempEmpid.Enabled = True
                btnSave.Enabled = True
                lblStatus.Text = ""
                Dim str As String = mdiform.EmpDetails(cboempEmpid.Text)
                Dim strpieces() As String = str.Split("|")
                ' EmpDetails returns a "|"-separated record with the name in piece 2. A reply with
                ' fewer than three pieces throws IndexOutOfRangeException here.
                lblempname.Text = strpieces(2)

                ' An empty action from the server means both IN and OUT are already recorded, so
                ' the form is reset through btnNew.
                If LAtedatetime = "" Then
                    MsgBox("You Are Already Marked Your IN-OUT In Attendance Register", MsgBoxStyle.Information)
                    btnNew.PerformClick()
                ElseIf Timein = "" And timeout = "" Then
                    MsgBox("Employee Working Time Not Found!!!!!!!", MsgBoxStyle.Information)
                    btnSave.Enabled = False
                End If
            End If

            ' Status is computed only when both schedule times are known, because GetLateTime
            ' parses both with TimeSpan.Parse.
            If Timein <> "" And timeout <> "" Then

                GetLateTime(cboempEmpid.Text, Timein, timeout)

            End If
        End If


    End Sub

    ''' <summary>
    ''' Counts the day's IN and OUT punches and decides the next action. Exactly one OUT gives ""
    ''' (the day is complete). More INs than OUTs gives "OUT", and otherwise "IN". For example, IN 1
    ''' and OUT 0 gives "OUT", IN 0 and OUT 0 gives "IN", and IN 1 and OUT 1 gives "".
    ''' </summary>
    Private Function GetNextAction(ByVal EmpID As String, ByVal attDate As String) As String
        Dim Countin As Integer = 0  ' Change 'in' to 'Countin', as 'in' is a reserved keyword
        Dim countout As Integer = 0 ' Change 'out' to 'countout', as 'out' is a reserved keyword
        Dim GOTACTION As String = ""
        Dim RestUrl As String
        Dim rowitem() As String
        Dim row As String
        Dim AttendanceDate As Date
        Dim result As String
        Dim result2 As String()
        Dim arywork() As String

        Dim counter As Integer
        ' lblDate holds dd-MMM-yyyy after load but dd/MM/yyyy after btnNew. Date.Parse reads
        ' either with the current culture, so the result depends on that culture.
        AttendanceDate = Date.Parse(lblDate.Text)
        RestUrl = "/att_action?apikey=ATT_ACTION_API_KEY&data=" & EmpID & "¦" & Format(AttendanceDate, "yyyy-MM-dd")
        result = mdiform.RunAPI(RestUrl, "Load Action")
        If result <> "ID Not Found!" Then
            rowitem = result.Split("}")
            For Each row In rowitem
                If row <> "" Then
                    Dim Record = row.Replace("{", "").Replace("}", "")
                    result2 = Record.Split("|")
                    If result2(0) = "IN" Then
                        ' The count text is converted implicitly to Integer, so a non-numeric
                        ' value throws InvalidCastException. ActionIN keeps the same count for
                        ' GetLateTime.
                        Countin = result2(1)
                        ActionIN = result2(1)
                    End If
                    If result2(0) = "OUT" Then countout = result2(1)

                End If
            Next
        End If

        ' A single OUT ends the day whatever the IN count is.
        If countout <> 1 Then
            If Countin > countout Then
                GOTACTION = "OUT"
            ElseIf Countin < countout Then
                GOTACTION = "IN"
            ElseIf Countin = countout Then
                GOTACTION = "IN"
            End If
        Else
            GOTACTION = ""
        End If
        Return GOTACTION
    End Function
    ''' <summary>
    ''' Only checks that an employee ID is entered, marking the combo orange-red and focusing it
    ''' when it is empty. Otherwise it returns True.
    ''' </summary>
    Function VerifyData() As Boolean
        txtNote.BackColor = Color.White
        Dim result As Boolean
        result = True
        If cboempEmpid.Text = "" Then
            MsgBox("Please select the Employee Name ")
            cboempEmpid.BackColor = Color.OrangeRed
            cboempEmpid.Focus()
            Return False
        Else
            cboempEmpid.BackColor = Color.White
            result = True
            Return result
        End If
    End Function
    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Builds today's scheduled start and end from the two time strings and compares them with the
    ''' punch time in dtptime. For the first IN, a punch at 09:12:30 against a 09:00:00 start shows
    ''' "0 Hour 12 Minutes 30 Seconds Late". For OUT, a punch at 16:45:00 against a 17:00:00 end
    ''' shows "0 Hour 15 Minutes 0 Seconds Early Leaving".
    ''' </summary>
    Private Sub GetLateTime(ByVal EmpID As String, ByVal Timein As String, ByVal Timeout As String)
        Dim LateTime As String = ""
        Dim LAtedatetime As String = ""
        lblStatus.Text = ""
        Dim LateIN As String = ""
        Dim LateOut As String = ""
        Dim TimeInDifference As String
        Dim TimeoutDifference As String
        Dim startDate As DateTime
        Dim endDate As DateTime
        Dim TimeDifference As TimeSpan
        Dim hours As Integer
        Dim minutes As Integer
        Dim seconds As Integer
        Dim FormattedTimeDifference As String
        Dim GOTACTION As String = ""


        Dim time1 As TimeSpan = TimeSpan.Parse(Timein)
        LateIN = DateTime.Now.Date.Add(time1)

        Dim time2 As TimeSpan = TimeSpan.Parse(Timeout)
        LateOut = DateTime.Now.Date.Add(time2)


        GOTACTION = lblAction.Text
        ' Any action other than "IN", including an empty label, takes the OUT branch.
        If GOTACTION = "IN" Then
            Dim date1 As String = LateIN

            Dim date2 As String = dtptime.Value

            If Date.TryParse(date1, startDate) AndAlso Date.TryParse(date2, endDate) Then
                ' Get the time difference
                TimeDifference = endDate - startDate
                hours = TimeDifference.Hours
                minutes = TimeDifference.Minutes
                seconds = TimeDifference.Seconds

                ' Format the time difference as 'hh:mm:ss'
                FormattedTimeDifference = hours.ToString("00") & ":" & minutes.ToString("00") & ":" & seconds.ToString("00")


                TimeInDifference = FormattedTimeDifference

                If lblAction.Text = "IN" And ActionIN < 1 Then

                    lblStatus.Text = ""
                    lblStatus.Visible = True
                    ' The comparison is exact to the second, so a punch one second after the start
                    ' counts as late. A punch before the start leaves the status empty.
                    If endDate = CDate(date1) Then

                        lblStatus.Text = "You Are ON Time"

                    ElseIf endDate > CDate(date1) Then
                        lblStatus.Text = hours & " Hour " & minutes & " Minutes " & seconds & " Seconds Late"
                    End If
                End If
            End If
        Else

            Dim Date3 As String = dtptime.Value
            Dim date4 As String = LateOut

            If Date.TryParse(Date3, startDate) AndAlso Date.TryParse(date4, endDate) Then
                TimeDifference = endDate - startDate

                hours = TimeDifference.Hours
                minutes = TimeDifference.Minutes
                seconds = TimeDifference.Seconds

                FormattedTimeDifference = hours.ToString("00") & ":" & minutes.ToString("00") & ":" & seconds.ToString("00")
                TimeoutDifference = FormattedTimeDifference

                ' The status is written only for an explicit "OUT". An empty action computes the
                ' difference but shows nothing.
                If lblAction.Text = "OUT" Then

                    lblStatus.Text = ""
                    lblStatus.Visible = True

                    If endDate = CDate(Date3) Then
                        lblStatus.Text = " You Are ON Time"

                    ElseIf Not endDate < CDate(Date3) Then
                        Dim earlyLeaverTime As String = hours & " Hour " & minutes & " Minutes " & seconds & " Seconds Early Leaving"
                        lblStatus.Text = earlyLeaverTime.Replace("-", "")
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows the save confirmation. It reloads the schedule start and subtracts it from the punch
    ''' still held in dtptime. btnSave_Click calls it before btnNew clears dtptime and lblAction,
    ''' which this method reads.
    ''' </summary>
    Private Sub Getmessage(ByVal EmpID As String)
        Dim LateTime As String = ""
        Dim LAtedatetime As String = ""
        Dim LateIN As String = ""
        Dim LateOut As String = ""

        Dim TimeInDifference As String
        Dim TimeoutDifference As String
        Dim startDate As DateTime
        Dim endDate As DateTime
        Dim TimeDifference As TimeSpan
        Dim hours As Integer
        Dim minutes As Integer
        Dim seconds As Integer
        Dim FormattedTimeDifference As String
        Dim GOTACTION As String = ""
        Dim rawitem() As String
        Dim row As String
        Dim myfullstring As String

        Dim RestUrl = "/load_work?apikey=LOAD_WORK_API_KEY&data=" & EmpID
        myfullstring = mdiform.RunAPI(RestUrl, "Load Employee")
        If myfullstring <> "ID Not Found!" Then
            rawitem = myfullstring.Split("}")
            For Each row In rawitem
                If row <> "" Then
                    Dim Record = row.Replace("{", "").Replace("}", "")
                    Dim Fields As String() = Record.Split("|")

                    Dim time1 As TimeSpan = TimeSpan.Parse(Fields(3))
                    LateIN = DateTime.Now.Date.Add(time1)
                    Dim time2 As TimeSpan = TimeSpan.Parse(Fields(4))
                    LateOut = DateTime.Now.Date.Add(time2)
                End If
            Next
            GOTACTION = lblAction.Text
            If True Then
                Dim date1 As String = LateIN

                Dim date2 As String = dtptime.Value

                ' For an IN punch earlier than the scheduled start, the components below are
                ' negative and the message shows them as they are.
                If Date.TryParse(date1, startDate) AndAlso Date.TryParse(date2, endDate) Then
                    ' Get the time difference
                    TimeDifference = endDate - startDate
                    hours = TimeDifference.Hours
                    minutes = TimeDifference.Minutes
                    seconds = TimeDifference.Seconds

                    ' Format the time difference as 'hh:mm:ss'
                    FormattedTimeDifference = hours.ToString("00") & ":" & minutes.ToString("00") & ":" & seconds.ToString("00")


                    TimeInDifference = FormattedTimeDifference

                    If lblAction.Text = "IN" Then
                        MsgBox("Data Saved Successfully! you Are " & hours & " Hour " & minutes & " Minutes " & seconds & " Seconds Late", MsgBoxStyle.Information)
                    Else
                        MsgBox("Data Saved Successfully! ", MsgBoxStyle.Information)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any change of the register date, including the backward and forward buttons, reloads the
    ''' grid.
    ''' </summary>
    Private Sub dtpEffDate_ValueChanged(sender As Object, e As EventArgs) Handles dtpEffDate.ValueChanged
        btnHistory.PerformClick()
    End Sub

    ''' <summary>
    ''' Clears the entry fields for the next employee and disables the password button and the time
    ''' picker. lblDate now gets dd/MM/yyyy rather than the dd-MMM-yyyy set at load.
    ''' </summary>
    Private Sub btnNew_Click_1(sender As Object, e As EventArgs) Handles btnNew.Click
        lblempname.Text = ""

        cboempEmpid.Text = ""

        ' The "yyyy/MM/dd" text is converted back to a Date, which drops the time of day.
        Dim presentdate As Date = Format(Now, "yyyy/MM/dd")
        lblDate.Text = Format(presentdate, "dd/MM/yyyy")
        dtptime.Value = Now
        txtNote.Text = ""
        lblAction.Text = ""
        lblStatus.Text = ""
        lblStatus.Visible = False
        btnRqstPassword.Enabled = False
        dtptime.Enabled = False
        ChkAppflag.Checked = False
        LateCount = ""
    End Sub

    ''' <summary>
    ''' Enter in the note box moves focus to Save instead of inserting text.
    ''' </summary>
    Private Sub TxtNote_KeyDown(sender As Object, e As KeyEventArgs) Handles txtNote.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnSave.Focus()
        End If
    End Sub

    Private Sub btnSave_KeyDown(sender As Object, e As KeyEventArgs) Handles btnSave.KeyDown
        If e.KeyCode = Keys.Enter Then
            btnSave.Focus()
        End If
    End Sub
    Private Sub cleardata()
        Dgwregister.Rows.Clear()
    End Sub
    Private Sub btnCloseV_Click_1(sender As Object, e As EventArgs)
        Dgwregister.Rows.Clear()
        cleardata()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid with the branch register for the date in dtpEffDate. For each record, it
    ''' looks up the name and schedule, reads the IN and OUT punches, classifies the day as "1",
    ''' ".5", "NIL" or blank, and adds a row.
    ''' </summary>
    Private Sub btnHistory_Click(sender As Object, e As EventArgs) Handles btnHistory.Click
        ' Midnight today is the default for the half-time columns, so a missing half time shows as
        ' 12:00 AM in the grid.
        Dim BeforHour As DateTime = DateTime.Today + TimeSpan.Zero
        Dim Timein As DateTime
        Dim TimeOut = DateTime.Today + TimeSpan.Zero
        Dim TimeOutHalf = DateTime.Today + TimeSpan.Zero
        Dim STimeIn As DateTime
        Dim ETimein As DateTime
        Dim LateCount As String = ""
        Dim sTimeOUtHalf As String = ""
        Dim eTimeOutHalf As String = ""

        Dgwregister.Rows.Clear()
        Dgwregister.Show()

        Dim EmployeeResult As String

        Dim RestUrl1 = "/load_attend?apikey=LOAD_ATTEND_API_KEY&data=" & BioLineCode & "¦" & Format(dtpEffDate.Value, "yyyy-MM-dd")

        EmployeeResult = mdiform.RunAPI(RestUrl1, "Load Employee")

        If EmployeeResult <> "ID Not Found!" Then
            Dim rawitem1() As String
            Dim row1 As String
            rawitem1 = EmployeeResult.Split("}")
            For Each row1 In rawitem1
                If row1 <> "" Then
                    Dim count As Integer
                    count = Len(row1)
                    Dim RowRecord = row1.Replace("{", "").Replace("}", "")

                    Dim RowFields As String() = RowRecord.Split("|")
                    Dim Fields As String = mdiform.EmpDetails(RowFields(0))

                    Dim StrPieces() As String = Fields.Split("|")
                    Dim NameLen As Integer = Len(StrPieces(2))
                    Dim EmpName As String = Fields.Split("|")(2)

                    If getEmpIntime(RowFields(0)) <> "" Then

                        ' Both halves of the schedule become today's date plus that time, so the
                        ' comparisons below effectively compare times of day. getEmpIntime runs
                        ' three times per row.
                        STimeIn = Convert.ToDateTime((getEmpIntime(RowFields(0))).split("|")(0))
                        ETimein = Convert.ToDateTime((getEmpIntime(RowFields(0))).split("|")(1))

                    End If

                    ' The record's length decides how many punches it holds. Pieces of 71
                    ' characters or more are read as having two "time,ACTION" pairs in fields 6
                    ' and 8, with half times in 7 and 9. Shorter pieces have only field 6. The
                    ' length includes the leading "{".
                    If count >= 71 Then
                        If RowFields(6).Split(",")(1) = "IN" Then
                            Timein = Convert.ToDateTime(RowFields(6).Split(",")(0))

                            If RowFields(7) <> "00:00:00" Then
                                BeforHour = Convert.ToDateTime(RowFields(7))
                            Else
                                sTimeOUtHalf = "00:00:00"
                            End If
                        Else
                            TimeOut = Convert.ToDateTime(RowFields(6).Split(",")(0))
                            If RowFields(7) <> "00:00:00" Then
                                TimeOutHalf = Convert.ToDateTime(RowFields(7))

                            Else
                                eTimeOutHalf = "00:00:00"
                            End If
                        End If


                        If RowFields(8).Split(",")(1) = "OUT" Then
                            TimeOut = Convert.ToDateTime(RowFields(8).Split(",")(0))

                            If RowFields(9) <> "00:00:00" Then
                                TimeOutHalf = Convert.ToDateTime(RowFields(9))
                            Else
                                eTimeOutHalf = "00:00:00"
                            End If
                        Else
                            Timein = Convert.ToDateTime(RowFields(8).Split(",")(0))
                            If RowFields(9) <> "00:00:00" Then
                                BeforHour = Convert.ToDateTime(RowFields(9))

                            Else
                                sTimeOUtHalf = "00:00:00"
                            End If
                        End If
                    Else

                        If RowFields(6).Split(",")(1) = "IN" Then
                            Timein = Convert.ToDateTime(RowFields(6).Split(",")(0))

                            If RowFields(7) <> "" And RowFields(7) <> "00:00:00" Then

                                BeforHour = Convert.ToDateTime(RowFields(7))
                            Else
                                sTimeOUtHalf = "00:00:00"
                            End If
                        Else
                            TimeOut = Convert.ToDateTime(RowFields(6).Split(",")(0))
                            If RowFields(7) <> "" And RowFields(7) <> "00:00:00" Then
                                TimeOutHalf = Convert.ToDateTime(RowFields(7))

                            Else
                                eTimeOutHalf = "00:00:00"
                            End If
                        End If
                    End If
                    ' A count is worked out only when both the in and out punches have a
                    ' non-midnight time of day.
                    If Timein <> Timein.Date.Add(TimeSpan.Zero) And TimeOut <> TimeOut.Date.Add(TimeSpan.Zero) Then

                        ' Matching both scheduled times gives "1". Matching exactly one gives
                        ' ".5", or "NIL" when in equals out. Matching neither gives "NIL" when in
                        ' equals out, in equals the scheduled end, or in is after out. Any other
                        ' case stays blank.
                        If Timein = STimeIn And TimeOut = ETimein Then
                            LateCount = "1"
                        ElseIf Timein = STimeIn And TimeOut <> ETimein Then
                            If Timein = TimeOut Then

                                LateCount = "NIL"
                            Else
                                LateCount = ".5"

                            End If
                        ElseIf Timein <> STimeIn And TimeOut = ETimein Then
                            If Timein = TimeOut Then

                                LateCount = "NIL"
                            Else
                                LateCount = ".5"
                            End If
                        Else
                            If Timein = TimeOut Then
                                LateCount = "NIL"
                            ElseIf Timein = ETimein Then
                                LateCount = "NIL"
                            ElseIf Timein > TimeOut Then
                                LateCount = "NIL"
                            End If
                        End If
                    Else

                    End If
                    ' A midnight out time means no OUT punch was read, so the out columns show
                    ' "00:00:00".
                    If TimeOut = TimeOut.Date.Add(TimeSpan.Zero) Then
                        raw = {EmpName, Format(Timein, "hh:mm tt"), Format(BeforHour, "hh:mm tt"), "00:00:00", "00:00:00", LateCount}
                        Dgwregister.Rows.Add(raw)
                    Else
                        raw = {EmpName, Format(Timein, "hh:mm tt"), Format(BeforHour, "hh:mm tt"), Format(TimeOut, "hh:mm tt"), Format(TimeOutHalf, "hh:mm tt"), LateCount}
                        Dgwregister.Rows.Add(raw)
                    End If
                End If
                ' reset To fix The same timein error

                Timein = Nothing
                ' The schedule values also need resetting, because getEmpIntime leaves them
                ' unchanged when it returns empty.
                BeforHour = DateTime.Today + TimeSpan.Zero
                TimeOutHalf = DateTime.Today + TimeSpan.Zero
                STimeIn = Nothing
                ETimein = Nothing
                sTimeOUtHalf = ""
                eTimeOutHalf = ""
                TimeOut = Nothing
                LateCount = ""
            Next
        End If
    End Sub


    ''' <summary>
    ''' Saves a punch for the selected employee. The data field begins with "¦", so its first value
    ''' is empty. It is followed by ID, branch, an empty action name, the escaped note and AppFlag.
    ''' Reply "10" asks for an OTP and resends with AppFlag "1" or "2". Other codes show policy
    ''' messages. Finally, the form is reset and the grid refreshed.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If lblempname.Text <> "" And lblAction.Text <> "" Then

            Dim LeaveResult As String
            Dim Entryresult As String
            Dim AttendanceDate As Date
            Dim reason As String
            If VerifyData() Then
                Dim EmpActionName As String = ""

                AttendanceDate = Date.Parse(lblDate.Text)

                Dim RestUrl = "/adup_attendance?apikey=ADUP_ATTENDANCE_API_KEY"
                RestUrl &= "&data=¦" & cboempEmpid.Text & "¦" & BioLineCode
                ' The note is percent-encoded, so "&", "¦" or spaces in it cannot end the data
                ' parameter or add query fields.
                LeaveResult = mdiform.RunAPI(RestUrl & "¦" & EmpActionName & "¦" & Uri.EscapeDataString(txtNote.Text) & "¦" & AppFlag, "Attendance Inserted Successfully")


                If LeaveResult = "0" Then

                    MsgBox("Today is Sunday!.  Attendance Register Is Disabled Today", MsgBoxStyle.Information)

                ElseIf LeaveResult = "1" Then

                    MsgBox("You Are Already Marked Your IN-OUT In Attendance Register", MsgBoxStyle.Information)
                ElseIf LeaveResult = "10" Then

                    Dim result As MsgBoxResult
                    Dim expctPassword As String
                    result = MsgBox("If You got the Permission .!!! please Enter the OTP for Verification  ", MsgBoxStyle.YesNo)
                    If result = MsgBoxResult.Yes Then
                        Dim actualPassword As String = InputBox("Please Enter Password To Edit The Employee  Attendance ?", "ENTER PASSWORD TO EDIT SALARY")
                        ' The expected code is derived from today's date, the branch code and the
                        ' employee ID through Licensing.GenerateHash, so it differs per day and
                        ' per employee.
                        expctPassword = Licensing.GenerateHash("01" & Format(Now, "yyyyMMdd" & lblBCode.Text) & cboempEmpid.Text)
                        ' The characters are substituted before comparison, and only the first six
                        ' are checked against the typed value, which is upper-cased. Cancelling
                        ' the InputBox gives an empty string, which counts as wrong.
                        expctPassword = expctPassword.Replace("/", "B").Replace("+", "P").Replace("=", "E").Replace("0", "O").Replace("I", "1")
                        If actualPassword.ToUpper <> Mid(expctPassword, 1, 6) Then
                            MsgBox("password wrong")
                            ' After a wrong code, AppFlag stays "0", so the resend below is
                            ' skipped.
                            btnNew.PerformClick()
                        Else

                            AppFlag = "1"
                        End If
                    Else
                        ' Declining still resends the punch, with AppFlag "2".
                        AppFlag = "2"
                    End If
                    If Not AppFlag = "0" Then
                        ' Update The Database after approval of late 

                        Dim responses As String
                        Dim RestUrls As String
                        RestUrls = "/adup_attendance?apikey=ADUP_ATTENDANCE_API_KEY"

                        RestUrls &= "&data=¦" & cboempEmpid.Text & "¦" & BioLineCode
                        responses = mdiform.RunAPI(RestUrls & "¦" & EmpActionName & "¦" & Uri.EscapeDataString(txtNote.Text) & "¦" & AppFlag, "Attendance Inserted Successfully")
                        ' The resend's reply codes map to the same messages as the first reply.
                        If responses = "3IN" Then
                            MsgBox("If an employee's in-time is greater than their halftime!!. In such cases, the company policy states that the entire day will be considered as a full day of leave for that employee. If you have any questions or need further clarification, it is recommended to reach out to your administrator for assistance.", MsgBoxStyle.Information)

                        ElseIf responses = "4IN" Then
                            MsgBox("IF AN  EMPLOYEE IS LATE MORE THAN  2 DAYS  COUNT IT AS HALF DAY OF LEAVE", MsgBoxStyle.Information)
                        ElseIf responses = "5IN" Then
                            MsgBox("WARNING !!!. IF AN  EMPLOYEE IS LATE MORE THAN  2 DAYS  COUNT IT AS HALF DAY OF LEAVE", MsgBoxStyle.Information)
                        ElseIf responses = "6IN" Then
                            MsgBox("IF AN  EMPLOYEE IS LATE  !! COUNT IT AS HALF DAY OF LEAVE", MsgBoxStyle.Information)


                        ElseIf responses = "3OUT" Then
                            MsgBox("If an employee's Out-Time is Less than their Halftime!!. In such cases, the company policy states that the entire day will be considered as a full day of leave . If you have any questions or need further clarification, it is recommended to reach out to your administrator for assistance", MsgBoxStyle.Information)
                        ElseIf responses = "4OUT" Then
                            MsgBox("IF AN  EMPLOYEE IS LEAVE EARLY MORE THAN  2 DAYS IT READ AS RED MARK IN YOUR ATTENDANCE", MsgBoxStyle.Information)
                        ElseIf responses = "5OUT" Then
                            MsgBox("IF AN  EMPLOYEE IS LEAVE EARLY MORE THAN  2 DAYS COUNT IT AS HALF DAY OF LEAVE", MsgBoxStyle.Information)
                        ElseIf responses = "7" Then
                            MsgBox("Employee Working Time Not Found!!!!!!!", MsgBoxStyle.Information)

                        Else
                            MsgBox("Data Saved Successfully", MsgBoxStyle.Information)
                        End If

                    End If

                ElseIf LeaveResult = "3IN" Then
                    MsgBox("If an employee's in-time is greater than their halftime!!.  In such cases, the company policy states that the entire day will be considered as a full day of leave for that employee. If you have any questions or need further clarification, it is recommended to reach out to your administrator for assistance.", MsgBoxStyle.Information)
                ElseIf LeaveResult = "4IN" Then
                    MsgBox("IF AN  EMPLOYEE IS LATE MORE THAN  2 DAYS  COUNT IT AS HALF DAY OF LEAVE", MsgBoxStyle.Information)
                ElseIf LeaveResult = "5IN" Then
                    MsgBox("WARNING !!!!!. IF AN  EMPLOYEE IS LATE MORE THAN  2 DAYS  COUNT IT AS HALF DAY OF LEAVE", MsgBoxStyle.Information)
                ElseIf LeaveResult = "6IN" Then
                    MsgBox("IF AN  EMPLOYEE IS LATE  !! COUNT IT AS HALF DAY OF LEAVE", MsgBoxStyle.Information)


                ElseIf LeaveResult = "3OUT" Then
                    MsgBox("If an employee's Out-Time is Less than their Halftime!! . In such cases, the company policy states that the entire day will be considered as a full day of leave. If you have any questions or need further clarification, it is recommended to reach out to your administrator for assistance", MsgBoxStyle.Information)
                ElseIf LeaveResult = "4OUT" Then
                    MsgBox("IF AN  EMPLOYEE IS LEAVE EARLY MORE THAN  2 DAYS IT READ AS RED MARK IN YOUR ATTENDANCE", MsgBoxStyle.Information)
                ElseIf LeaveResult = "5OUT" Then
                    MsgBox("IF AN  EMPLOYEE IS LEAVE EARLY MORE THAN  2 DAYS COUNT IT AS HALF DAY OF LEAVE", MsgBoxStyle.Information)
                ElseIf LeaveResult = "7" Then
                    MsgBox("Employee Working Time Not Found!!!!!!!", MsgBoxStyle.Information)
                Else
                    MsgBox("Data Saved Successfully", MsgBoxStyle.Information)

                End If
                lblStatus.Visible = False

                ' The confirmation with lateness is shown only when a punch was stored: not for
                ' "0" (Sunday), "1" (already marked) or "7" (no schedule).
                If LeaveResult <> "7" And LeaveResult <> "0" And LeaveResult <> "1" Then
                    Getmessage(cboempEmpid.Text)
                End If


                ' The reset must follow Getmessage, which still reads dtptime and lblAction.
                btnNew.PerformClick()
                btnHistory.PerformClick()

                Dim Res As Integer = 0
                Dim response2 As Integer = 0

                ' Resetting here keeps an approval from carrying over to the next employee's save.
                AppFlag = "0"
            End If

        End If

    End Sub
    ''' <summary>
    ''' Hides this form and opens the resignation request form with the current branch code.
    ''' </summary>
    Private Sub BtnResignation_Click(sender As Object, e As EventArgs) Handles BtnResignation.Click
        Me.Hide()

        ' Instantiate the new form and pass the branch code to it
        Dim newForm As New FrmResignationRequest()
        newForm.stringpass = lblBCode.Text
        newForm.Show()
    End Sub
    ''' <summary>
    ''' Enter on a typed ID loads that employee, the same as picking one from the list.
    ''' </summary>
    Private Sub cboempEmpid_KeyDown(sender As Object, e As KeyEventArgs) Handles cboempEmpid.KeyDown
        If e.KeyCode = Keys.Enter Then
            lblStatus.Text = ""
            LoadEmployeeDetails()
            txtNote.Focus()
        End If
    End Sub
    Private Sub cboempEmpid_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboempEmpid.SelectedIndexChanged
        lblStatus.Text = ""
        LoadEmployeeDetails()
    End Sub

    ''' <summary>
    ''' Moving the date raises ValueChanged, which reloads the grid for the new day.
    ''' </summary>
    Private Sub BtnBackward_Click(sender As Object, e As EventArgs) Handles BtnBackward.Click
        dtpEffDate.Value = dtpEffDate.Value.AddDays(-1)

    End Sub

    Private Sub BtnForward_Click(sender As Object, e As EventArgs) Handles BtnForward.Click
        dtpEffDate.Value = dtpEffDate.Value.AddDays(1)
    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click

    End Sub

    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick

    End Sub
End Class
