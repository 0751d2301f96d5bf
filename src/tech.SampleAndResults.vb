Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports ThoughtWorks.QRCode.Codec

Partial Public Class tech
    Inherits System.Windows.Forms.Form

    ''' <summary>The TestDetails or testgroup row of a test ("12") or group ("G7").</summary>
    Private Function TestInfo(ByVal TestID As String) As Dictionary(Of String, String)
        ' Field names are matched without regard to case, so callers can ask for "Units" or
        ' "units" and get the same column.
        Dim Info As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        ' A null or blank ID returns an empty dictionary without touching the database, and
        ' callers then read every field as "".
        If TestID Is Nothing OrElse Trim(TestID) = "" Then Return Info
        ' IDs that start with "G" are groups and are looked up in testgroup; any other ID is a
        ' single test looked up in TestDetails.
        If TestID.StartsWith("G") Then
            Query1 = "SELECT * FROM `" & mdiform.ClientID & "`.`testgroup` WHERE `ID`=@ID limit 1"
        Else
            Query1 = "SELECT * FROM `" & mdiform.ClientID & "`.`TestDetails` WHERE `TestID`=@ID limit 1"
        End If
        Try
            cn1.Open()
            Dim cmd As New MySqlCommand(Query1, cn1)
            ' TrimStart removes every leading "G", so "G7" is sent as "7" and a plain test ID such
            ' as "12" is sent unchanged.
            cmd.Parameters.AddWithValue("@ID", TestID.TrimStart("G"c))
            read1 = cmd.ExecuteReader
            ' Only the first row is read, and each column is stored by its name with its value
            ' trimmed; a null column becomes "".
            If read1.Read Then
                For i As Integer = 0 To read1.FieldCount - 1
                    Info(read1.GetName(i)) = Trim("" & read1(i).ToString)
                Next
            End If
            cn1.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn1.Dispose()
        End Try
        ' The dictionary is empty when no row matches or the query fails, so a missing test reads
        ' the same as a test with blank fields.
        Return Info
    End Function

    ''' <summary>
    ''' Each call runs a full TestInfo query for a single field, so calling this in a loop costs one
    ''' round trip per row.
    ''' </summary>
    Private Function InfoOf(ByVal TestID As String, ByVal Field As String) As String
        Dim Info = TestInfo(TestID)
        Return If(Info.ContainsKey(Field), Info(Field), "")
    End Function

#Region "Loading a sample"
    Private Sub tech_Load(sender As Object, e As EventArgs) Handles Me.Load
        Left = 0
        Top = 0
        chkWhatsapp.Checked = My.Settings.UseWAPP
        chkPrinter.Checked = mdiform.AskForPrinter
    End Sub

    ''' <summary>
    ''' The loaded flag stays False during the reload so that DGW1_CellValueChanged ignores the
    ''' values that LoadResults and LoadDefValues write into the grid.
    ''' </summary>
    Private Sub TxtSid_TextChanged(sender As Object, e As EventArgs) Handles TxtSid.TextChanged
        loaded = False
        Panel1.Visible = False
        ' The sample is loaded only when the ID is longer than five characters; a shorter ID just
        ' empties the grid.
        If Len(TxtSid.Text) > 5 Then
            ' Customer details must come first, because LoadResults chooses each test's range from
            ' cSex and from cAge through IsChildSample.
            SetCustomerDetails(TxtSid.Text)
            LoadResults(TxtSid.Text)
            ' Defaults fill only the results that are still empty after LoadResults, and
            ' LoadStatus runs last because BtnApprove's state depends on the grid's row count.
            LoadDefValues()
            LoadStatus()
        Else
            DGW1.Rows.Clear()
        End If
        loaded = True
    End Sub

    ''' <summary>
    ''' The sample's tests into the grid, in their order: billed groups as DarkSeaGreen heads,
    ''' groups inside them as LightSkyBlue sub-heads, tests with their unit, range and method.
    ''' </summary>
    Private Sub LoadResults(ByVal Sid As String)
        DGW1.AllowUserToAddRows = False
        DGW1.Rows.Clear()
        ' Rows arrive in the order BillStore.TestRows gives them, and that order becomes the grid
        ' order that UpdateTests later saves as TOrder.
        For Each Row In BillStore.TestRows(Sid, Nothing, cn)
            Dim TestID As String = Row("TestID")
            Dim Info = TestInfo(TestID)
            Dim Field = Function(Name As String) If(Info.ContainsKey(Name), Info(Name), "")
            ' The general range is the default; for a single test the child range wins over the
            ' female range when both are present, and an empty special range falls back to the
            ' general one.
            Dim Range As String = Field("NormalRanges")
            If Not TestID.StartsWith("G") Then
                If IsChildSample And Field("NormalC") <> "" Then
                    Range = Field("NormalC")
                ElseIf cSex = "Female" And Field("NormalF") <> "" Then
                    Range = Field("NormalF")
                End If
            End If
            ' The order of the cells sets the column indexes that the rest of the form uses: 0 row
            ' ID, 1 name, 2 value, 3 next, 4 units, 5 range, 6 section, 7 method, 8 comments, 9
            ' test ID.
            Dim Index As Integer = DGW1.Rows.Add(Row("ID"), Row("TestName"), Row("Value"), Row("Next"), Field("Units"), Range, Field("Section"), Field("Methord"), Row("Comments"), TestID)
            If TestID.StartsWith("G") Then
                ' A group with a Rate other than "0" is a billed group and gets DarkSeaGreen; a
                ' group with rate "0" is a sub-head and gets LightSkyBlue. Both colours mark the
                ' row as a heading for printing and for stepping with Enter.
                DGW1.Rows(Index).DefaultCellStyle.BackColor = If(Row("Rate") <> "0", Color.DarkSeaGreen, Color.LightSkyBlue)
                DGW1.Rows(Index).ReadOnly = True
            ElseIf Row("Value") <> "" Then
                ' Only tests that already have a value are coloured here; empty results keep the
                ' default colour until a value is entered.
                DGW1.Rows(Index).DefaultCellStyle.BackColor = Set_Result_Back_Color(TestID, Row("Value"))
            End If
        Next
    End Sub

    Private ReadOnly Property IsChildSample As Boolean
        Get
            ' And binds tighter than Or, so this reads as (age of 10 or less and in years) or (age
            ' given but not in years). "8Y" and "4" (months only) are children; "25Y / 3" is not,
            ' because it has a "Y" and Val gives 25.
            Return Val(cAge) <= 10 And cAge.Contains("Y") Or cAge <> "" And Not cAge.Contains("Y")
        End Get
    End Property

    ''' <summary>The bill and its customer: names, dates, doctor, phone, document, photo.</summary>
    Private Sub SetCustomerDetails(ByVal Sid As String)
        ' Every field is cleared first, so a bill with no match leaves blanks instead of the
        ' previous sample's customer.
        CustomerId = "" : CustomerName = "" : cAge = "" : cSex = "" : DoctorName = "" : RegDate = "" : ReportDate = ""
        ' DocumentNo and RSBY start as "|" and are replaced only by values that contain a "|", so
        ' they always hold at least one separator.
        Mobile = "" : PPNO = "" : DocumentNo = "|" : RSBY = "|" : CusPhoto = Nothing
        Query = "SELECT b.`CID`, b.`Date`, b.`RepDate`, b.`Doctor`, b.`Agent`, c.`Title`, c.`Name`, c.`Age`, c.`Month`, c.`Sex`, c.`Phone`, c.`Email`, c.`Referrer`, c.`Photo` FROM `" & mdiform.ClientID & "`.`bill` b JOIN `" & mdiform.ClientID & "`.`customer` c ON c.`CID` = b.`CID` WHERE b.`BillNo` = @BillNo"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@BillNo", Sid)
            read = cmd.ExecuteReader
            If read.Read Then
                CustomerId = read("CID").ToString
                CustomerName = Trim(read("Title")) & Trim(read("Name"))
                ' Age 25 with Month "3" gives "25Y / 3", age 25 with no month gives "25Y", and age
                ' 0 with Month "4" gives "4", which IsChildSample treats as a child.
                cAge = If(Val(read("Age")) <> 0, Trim(read("Age")) & "Y", "") & If(Trim(read("Month")) <> "", If(Val(read("Age")) <> 0, " / ", "") & Trim(read("Month")), "")
                ' Sex is stored as "True" or "False" for Male or Female; any other text is shown
                ' unchanged.
                cSex = If(Trim(read("Sex")) = "True", "Male", If(Trim(read("Sex")) = "False", "Female", Trim(read("Sex"))))
                DoctorName = Trim(read("Doctor"))
                RegDate = Format(read("Date"), "dd-MMM-yyyy hh:mm tt")
                ReportDate = Format(read("RepDate"), "dd-MMM-yyyy hh:mm tt")
                BilledDate.Value = read("Date")
                ' The report date is never shown earlier than the billed date; when RepDate is
                ' before Date, the billed date is used in its place.
                RepDate.Value = If(read("RepDate") < read("Date"), read("Date"), read("RepDate"))
                Mobile = Trim(read("Phone"))
                If Trim(read("Referrer")).Contains("|") Then DocumentNo = Trim(read("Referrer"))
                If Trim(read("Agent")).Contains("|") Then RSBY = Trim(read("Agent"))
                ' The photo bytes are wrapped in a stream that the caller keeps; a null photo
                ' leaves CusPhoto as Nothing.
                If Not IsDBNull(read("Photo")) Then CusPhoto = New IO.MemoryStream(CType(read("Photo"), Byte()))
            End If
            read.Close()
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        lblName.Text = CustomerName & "  " & cAge & " / " & cSex
    End Sub

    ''' <summary>The bill's status into mdiform.BillStatus and LabelStats, and the buttons it allows.</summary>
    Private Sub LoadStatus()
        ' The status stays "0" (NEW) when the bill is missing, when its status is not numeric, or
        ' when the query fails.
        Dim Status As String = "0"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand("SELECT `Status` FROM `" & mdiform.ClientID & "`.`bill` WHERE `BillNo`=@BillNo", cn)
            cmd.Parameters.AddWithValue("@BillNo", TxtSid.Text)
            Dim Value As Object = cmd.ExecuteScalar()
            If Value IsNot Nothing AndAlso IsNumeric(Value) Then Status = Trim(Value.ToString)
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        mdiform.BillStatus = Status
        Select Case Status
            Case "-1" : LabelStats.Text = "CANCELLED"
            Case "0", "1" : LabelStats.Text = "NEW"
            Case "2" : LabelStats.Text = "SAVED"
            Case "3", "4", "6", "7" : LabelStats.Text = "PARTLY APPROVED"
            Case "8", "9" : LabelStats.Text = "APPROVED"
            Case "10" : LabelStats.Text = "UPLOADED"
            Case Else : LabelStats.Text = "STATUS " & Status
        End Select
        ' Statuses 8, 9 and 10 count as approved: Save is locked for them, and both e-mail buttons
        ' are enabled only for them.
        Dim Approved As Boolean = Status = "8" Or Status = "9" Or Status = "10"
        BtnSave.Enabled = Status <> "-1" And Not Approved
        ' Approve needs a grid with at least one row and is refused only for cancelled (-1) and
        ' uploaded (10) bills.
        BtnApprove.Enabled = Status <> "-1" And Status <> "10" And DGW1.Rows.Count > 0
        ' Upload is offered only for 8 and 9, so an uploaded bill (10) cannot be uploaded again
        ' from here.
        BtnUpload.Enabled = Status = "8" Or Status = "9"
        BtnEmail.Enabled = Approved
        btnDrEmail.Enabled = Approved
    End Sub

    Private Sub UpdateBill(ByVal BillNo As String, ByVal Status As String)
        Try
            cn.Open()
            Dim cmd As New MySqlCommand("UPDATE `" & mdiform.ClientID & "`.`bill` SET `Status`=@Status, `RepDate`=@RepDate WHERE `BillNo`=@BillNo", cn)
            cmd.Parameters.AddWithValue("@Status", Status)
            ' The report date is written from the RepDate picker every time, including when the
            ' status itself does not change.
            cmd.Parameters.AddWithValue("@RepDate", RepDate.Value)
            cmd.Parameters.AddWithValue("@BillNo", BillNo)
            cmd.ExecuteNonQuery()
            cn.Close()
            ' The cached status changes only after the update succeeds; after a database error it
            ' keeps its old value.
            mdiform.BillStatus = Status
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>The grid's results, actions, comments and order back into the sample's tests rows.</summary>
    Private Sub UpdateTests(ByVal BillNo As String)
        Try
            cn.Open()
            ' Every row is written, heading rows included, with TOrder set to the row's current
            ' grid index, so order changes from MoveRow are saved here.
            For i As Integer = 0 To DGW1.Rows.Count - 1
                ' The BillNo condition limits each update to this bill's rows, even if a row ID
                ' were shared with another bill.
                Dim cmd As New MySqlCommand("UPDATE `" & mdiform.ClientID & "`.`tests` SET `Value`=@Value, `Next`=@Next, `Comments`=@Comments, `TOrder`=@TOrder WHERE `ID`=@ID and `BillNo`=@BillNo", cn)
                cmd.Parameters.AddWithValue("@Value", "" & DGW1.Rows(i).Cells(2).Value)
                cmd.Parameters.AddWithValue("@Next", "" & DGW1.Rows(i).Cells(3).Value)
                cmd.Parameters.AddWithValue("@Comments", "" & DGW1.Rows(i).Cells(8).Value)
                cmd.Parameters.AddWithValue("@TOrder", i)
                cmd.Parameters.AddWithValue("@ID", DGW1.Rows(i).Cells(0).Value)
                cmd.Parameters.AddWithValue("@BillNo", BillNo)
                cmd.ExecuteNonQuery()
            Next
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>Save: results back into the bill; a new bill becomes saved (2, or 5 when paid) and goes to the server.</summary>
    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        ' With no sample ID or an empty grid, nothing is saved or queued.
        If TxtSid.Text = "" Or DGW1.Rows.Count = 0 Then Exit Sub
        ' EndEdit commits any cell still being edited, so the value the user just typed is
        ' included in UpdateTests.
        DGW1.EndEdit()
        UpdateTests(TxtSid.Text)
        ' Status 0 or 1 is turned into the saved status through BillStore.PaidStatus, with the
        ' second argument True when the bill was "1". Any other status is written back unchanged,
        ' which still refreshes RepDate.
        If mdiform.BillStatus = "0" Or mdiform.BillStatus = "1" Then UpdateBill(TxtSid.Text, BillStore.PaidStatus("2", mdiform.BillStatus = "1")) Else UpdateBill(TxtSid.Text, mdiform.BillStatus)
        ' The server command carries mdiform.BillStatus, which UpdateBill has just set when the
        ' update succeeded.
        UpdateToServer(mdiform.BillStatus)
        LoadStatus()
        btnPrint.Enabled = True
        mdiform.PopulateTree()
    End Sub

    Private Function GetCategory(ByVal TestID As String) As Integer
        ' Val of a blank or unknown category gives 0, so tests with no category print as normal
        ' (category 0) tests.
        Return CInt(Val(InfoOf(TestID, "Category")))
    End Function

    Private Function GetNote(ByVal TestID As String) As String
        ' Only group IDs can carry notes; single tests and null IDs return "" without a query.
        If TestID Is Nothing OrElse Not TestID.StartsWith("G") Then Return ""
        Return InfoOf(TestID, "Notes")
    End Function

    ''' <summary>White in range; HighColor outside Low/High; VeryHighColor outside VeryLow/VeryHigh.</summary>
    Private Function Set_Result_Back_Color(ByVal TestID As String, ByVal Value As String) As Color
        ' Text results such as "Positive" are never flagged and always stay white.
        If Not IsNumeric(Value) Then Return Color.White
        Dim Info = TestInfo(TestID)
        ' A missing or non-numeric limit becomes NaN, and every comparison with NaN is False, so
        ' an absent limit never flags a value.
        Dim Limit = Function(Name As String) If(Info.ContainsKey(Name) AndAlso IsNumeric(Info(Name)), CDbl(Info(Name)), Double.NaN)
        Dim V As Double = CDbl(Value)
        ' The very-abnormal limits are checked first. With VeryLow 2, Low 4, High 10 and VeryHigh
        ' 15, the value 16 gives VeryHighColor, 12 gives HighColor and 7 stays white.
        If V < Limit("VeryLowValue") Or V > Limit("VeryHighValue") Then Return VeryHighColor
        If V < Limit("LowValue") Or V > Limit("HighValue") Then Return HighColor
        Return Color.White
    End Function

    Private Sub DGW1_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles DGW1.CellValueChanged
        ' Only edits to the Value column after loading has finished are handled, and the
        ' column-header row (index -1) is ignored.
        If Not loaded Or e.RowIndex < 0 Or e.ColumnIndex <> 2 Then Exit Sub
        Dim Row = DGW1.Rows(e.RowIndex)
        ' Group rows keep their heading colour; a test row is recoloured from its new value, so
        ' clearing a value turns it white.
        If Not ("" & Row.Cells(9).Value).StartsWith("G") Then Row.DefaultCellStyle.BackColor = Set_Result_Back_Color(Row.Cells(9).Value, "" & Row.Cells(2).Value)
    End Sub

    ''' <summary>True when commands for this bill still wait to be sent to the server.</summary>
    Private Function CheckPendingUpload() As Boolean
        ' Starts True, so a database error reports uploads as still pending.
        Dim Pending As Boolean = True
        Try
            cn.Open()
            Dim cmd As New MySqlCommand("SELECT count(*) FROM `" & mdiform.ClientID & "`.`Commands` WHERE `BillNo`=@BillNo", cn)
            cmd.Parameters.AddWithValue("@BillNo", TxtSid.Text)
            ' Any queued Commands row for the bill counts as pending, including those that
            ' UpdateToServer and UpdateWebStatus queue.
            Pending = CInt(cmd.ExecuteScalar()) > 0
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        Return Pending
    End Function

    Private Function CheckCustomerExists(ByVal CustomerID As String) As Boolean
        ' Starts False, so a database error reports the customer as missing.
        Dim Exists As Boolean = False
        Try
            cn1.Open()
            Dim cmd As New MySqlCommand("SELECT count(*) FROM `" & mdiform.ClientID & "`.`customer` WHERE `CID`=@CID", cn1)
            cmd.Parameters.AddWithValue("@CID", CustomerID)
            Exists = CInt(cmd.ExecuteScalar()) > 0
            cn1.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn1.Dispose()
        End Try
        Return Exists
    End Function
#End Region

#Region "Results"
    ''' <summary>Fills the values that other results give, by the tests' names.</summary>
    Private Sub CalculateResults()
        ' Names are compared in lower case and trimmed, and the first matching row wins, so a
        ' duplicate test name further down is never read or filled.
        Dim Find = Function(Names As String()) As DataGridViewRow
                       For Each Row As DataGridViewRow In DGW1.Rows
                           If Names.Contains(LCase(Trim("" & Row.Cells(1).Value))) Then Return Row
                       Next
                       Return Nothing
                   End Function
        Dim V = Function(Names As String()) As Double
                    Dim Row = Find(Names)
                    ' A missing row or a non-numeric value gives NaN, and NaN carries through
                    ' every formula that uses it.
                    If Row Is Nothing OrElse Not IsNumeric(Row.Cells(2).Value) Then Return Double.NaN
                    Return CDbl(Row.Cells(2).Value)
                End Function
        Dim SetV = Sub(Result As Double, Names As String())
                       Dim Row = Find(Names)
                       ' A result is written only when its target row exists and the result is
                       ' finite, so NaN and division by zero (Infinity) leave the cell untouched.
                       ' Results are written with two decimals.
                       If Row IsNot Nothing AndAlso Not Double.IsNaN(Result) AndAlso Not Double.IsInfinity(Result) Then Row.Cells(2).Value = Format(Result, "0.00")
                   End Sub
        Dim TC = V({"total cholesterol", "cholesterol"}), HDL = V({"hdl cholesterol", "hdl"}), TG = V({"triglycerides", "triglyceride"})
        ' With total cholesterol 200, HDL 50 and triglycerides 150, VLDL is 150 / 5 = 30.00, LDL
        ' is 200 - 50 - 30 = 120.00, and non-HDL is 150.00.
        SetV(TG / 5, {"vldl", "vldl cholesterol"})
        SetV(TC - HDL - TG / 5, {"ldl", "ldl cholesterol"})
        SetV(TC - HDL, {"non hdl cholesterol", "non-hdl cholesterol"})
        SetV(TC / HDL, {"tc/hdl ratio", "total cholesterol/hdl ratio"})
        ' The LDL read here is the value just written by the LDL line above, 120 / 50 = 2.40 in
        ' the example; when that line wrote nothing, an LDL value already in the grid is used.
        SetV(V({"ldl", "ldl cholesterol"}) / HDL, {"ldl/hdl ratio"})
        Dim TP = V({"total protein", "total proteins"}), ALB = V({"albumin"})
        SetV(TP - ALB, {"globulin"})
        ' With total protein 7.0 and albumin 4.0, globulin is 3.00 and the A/G ratio is 4.0 / 3.0
        ' = 1.33.
        SetV(ALB / (TP - ALB), {"a/g ratio", "albumin/globulin ratio"})
        SetV(V({"total bilirubin", "bilirubin total"}) - V({"direct bilirubin", "bilirubin direct"}), {"indirect bilirubin", "bilirubin indirect"})
        Dim HB = V({"haemoglobin", "hemoglobin"}), PCV = V({"pcv", "pcv(hct)", "packed cell volume"}), RBC = V({"total r.b.c count", "rbc count", "total rbc count"})
        ' With haemoglobin 14, PCV 42 and RBC 4.5, MCV is 42 * 10 / 4.5 = 93.33, MCH is 31.11 and
        ' MCHC is 14 * 100 / 42 = 33.33.
        SetV(PCV * 10 / RBC, {"mcv"})
        SetV(HB * 10 / RBC, {"mch"})
        SetV(HB * 100 / PCV, {"mchc"})
    End Sub

    ''' <summary>Lists the results outside their limits and asks whether to go on; sets tResponse.</summary>
    Private Function VerifyResult(ByVal Ask As Boolean, ByVal ShowList As Boolean) As String
        Dim Abnormal As String = ""
        For Each Row As DataGridViewRow In DGW1.Rows
            ' Group rows are skipped; every test row is judged by the same colour rule as the
            ' grid, so any colour other than white counts as abnormal.
            If ("" & Row.Cells(9).Value).StartsWith("G") Then Continue For
            If Set_Result_Back_Color(Row.Cells(9).Value, "" & Row.Cells(2).Value) <> Color.White Then
                Abnormal &= Row.Cells(1).Value & " : " & Row.Cells(2).Value & " " & Row.Cells(4).Value & vbNewLine
            End If
        Next
        ' tResponse is False only when the caller asks and the user answers No; with no abnormal
        ' results, or Ask False, it stays True.
        tResponse = True
        If Abnormal <> "" And Ask Then
            tResponse = MsgBox("These Results Are Out Of Range:" & vbNewLine & vbNewLine & Abnormal & vbNewLine & "Do You Want To Approve?", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation) = MsgBoxResult.Yes
        End If
        Return Abnormal
    End Function

    Private Sub MoveRow(ByVal Offset As Integer)
        If DGW1.CurrentRow Is Nothing Then Exit Sub
        Dim From As Integer = DGW1.CurrentRow.Index
        Dim Target As Integer = From + Offset
        ' A move past the first or last row does nothing. From row 3, Offset -1 places the row at
        ' index 2 and keeps it selected there.
        If Target < 0 Or Target >= DGW1.Rows.Count Then Exit Sub
        Dim Row = DGW1.Rows(From)
        DGW1.Rows.RemoveAt(From)
        DGW1.Rows.Insert(Target, Row)
        ' The selection follows the moved row, so repeated Up or Down clicks keep moving the same
        ' row.
        DGW1.CurrentCell = DGW1.Rows(Target).Cells(1)
        ' OrderChanged marks that the grid order differs from the loaded order; UpdateTests saves
        ' the new order as TOrder.
        OrderChanged = True
    End Sub

    Private Sub BtnUp_Click(sender As Object, e As EventArgs) Handles BtnUp.Click
        MoveRow(-1)
    End Sub

    Private Sub BtnDown_Click(sender As Object, e As EventArgs) Handles BtnDown.Click
        MoveRow(1)
    End Sub

    Private Sub PickValue()
        ' The picked text goes into the current row's Value cell, and focus goes back to the grid
        ' so entry can carry on.
        If ComboBox1.SelectedItem IsNot Nothing And DGW1.CurrentRow IsNot Nothing Then DGW1.CurrentRow.Cells(2).Value = ComboBox1.SelectedItem.ToString
        ComboBox1.Visible = False
        DGW1.Focus()
    End Sub

    Private Sub ComboBox1_KeyDown(sender As Object, e As KeyEventArgs) Handles ComboBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            PickValue()
        ElseIf e.KeyCode = Keys.Escape Then
            ComboBox1.Visible = False
            DGW1.Focus()
        End If
    End Sub

    Private Sub ComboBox1_MouseClick(sender As Object, e As MouseEventArgs) Handles ComboBox1.MouseClick
        PickValue()
    End Sub

    Private Sub ComboBox1_LostFocus(sender As Object, e As EventArgs) Handles ComboBox1.LostFocus
        ComboBox1.Visible = False
    End Sub

    Private Sub tech_MouseClick(sender As Object, e As MouseEventArgs) Handles Me.MouseClick
        ComboBox1.Visible = False
        LstHistory.Visible = False
    End Sub

    Private Sub tech_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If WindowState = FormWindowState.Minimized Then Exit Sub
        ' The grid stretches to the bottom of the window with a 10 pixel gap, but never shrinks
        ' below 100 pixels.
        DGW1.Height = Math.Max(100, ClientSize.Height - DGW1.Top - 10)
        ' The print preview panel is resized only while it is open; btnPrint sets its size when it
        ' opens.
        If Panel1.Visible Then
            Panel1.Width = Width - 8
            Panel1.Height = Height - 30
        End If
    End Sub
#End Region

#Region "Report"
    ''' <summary>The letterhead images (the main window's source) and the signatures by Mode.</summary>
    Private Sub SetHeaderNFooter()
        Header = mdiform.Letterhead("Header")
        Footer = mdiform.Letterhead("Footer")
        ' Signatures and details are cleared first, so a mode with no Sign row prints as blank
        ' lines; "|||" becomes four empty lines when the "|" signs are replaced with line breaks.
        BioSign = Nothing : BscSign = Nothing : DrSign = Nothing
        BioDetails = "|||" : BscDetails = "|||" : DrDetails = "|||"
        Try
            cn1.Open()
            Dim cmd As New MySqlCommand("SELECT * FROM `" & mdiform.ClientID & "`.`Sign` ORDER BY `ID`", cn1)
            read1 = cmd.ExecuteReader
            ' Rows are read in ID order, so when several rows share a mode, the row with the
            ' highest ID is the one that stays. Modes other than 0, 1 and 2 are ignored.
            While read1.Read
                Dim Details As String = Trim(read1("Name")) & "|" & Trim(read1("Line1")) & "|" & Trim(read1("Line2")) & "|" & Trim(read1("Line3"))
                Dim Picture As IO.MemoryStream = If(IsDBNull(read1("Signature")), Nothing, New IO.MemoryStream(CType(read1("Signature"), Byte())))
                Select Case Trim(read1("Mode"))
                    Case "0" : BioDetails = Details : BioSign = Picture
                    Case "1" : BscDetails = Details : BscSign = Picture
                    Case "2" : DrDetails = Details : DrSign = Picture
                End Select
            End While
            cn1.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn1.Dispose()
        End Try
    End Sub

    ''' <summary>The verification QR code of the report, as the bill's QR is made.</summary>
    Private Sub setQR(ByVal QRData As String)
        ' Each text is hashed with MD5 over its ASCII bytes, and the hash is written as lowercase
        ' hexadecimal.
        Dim Hex = Function(Text As String) String.Concat(System.Security.Cryptography.MD5.Create().ComputeHash(System.Text.Encoding.ASCII.GetBytes(Text)).Select(Function(b) b.ToString("x2")))
        Dim qrEncoder As New QRCodeEncoder With {.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE, .QRCodeVersion = 5, .QRCodeErrorCorrect = QRCodeEncoder.ERROR_CORRECTION.M}
        ' The encoded text uses the first ten hex characters of the lab code's hash and of the
        ' data's hash, joined by "-", so the same lab and sample always give the same code.
        QRimage = qrEncoder.Encode("http://reports.labportal.example/verify.php?fld=" & Mid(Hex(mdiform.LabCode), 1, 10) & "-" & Mid(Hex(QRData), 1, 10))
    End Sub

    ''' <summary>Mails the PDF that PdfReport saved to EmailID, then deletes the file.</summary>
    Private Sub PDFSendMail()
        ' Characters that are not allowed in file names are removed from the customer name; this
        ' path must match the name the PDF was saved under, or the attachment fails.
        Dim PdfFile As String = Application.StartupPath & "\" & CustomerName.Replace("/", "").Replace("\", "").Replace(":", "").Replace("?", "") & "_" & TxtSid.Text & ".pdf"
        Try
            ' The Using block disposes the message and its attachment before Finally runs, which
            ' frees the PDF file so that it can be deleted.
            Using Mail As New MailMessage(mdiform.FromEmail, EmailID)
                If ReptoDr Then
                    Mail.Subject = "Report of " & CustomerName & " (" & mdiform.LabCode & TxtSid.Text & ")"
                    Mail.Body = "Dear Doctor," & vbNewLine & vbNewLine & "Please find attached the report of your patient " & CustomerName & "." & vbNewLine & vbNewLine & mdiform.LabName
                Else
                    Mail.Subject = "Your Test Report - " & mdiform.LabName
                    Mail.Body = "Dear " & CustomerName & "," & vbNewLine & vbNewLine & "Please find attached your test report." & vbNewLine & vbNewLine & mdiform.LabName
                End If
                Mail.Attachments.Add(New Attachment(PdfFile))
                mdiform.SendMail(Mail)
            End Using
            stsEmail.Text = "Email Sent to " & EmailID
            MsgBox("Email Sent Successfully to " & EmailID, MsgBoxStyle.Information)
        Catch ex As Exception
            MsgBox("Email Not Sent : " & ex.Message, MsgBoxStyle.Exclamation)
        Finally
            StatusPanel.Visible = False
            ' The PDF is deleted whether or not the mail was sent, so a failed send needs a new
            ' PDF before it can be tried again.
            If IO.File.Exists(PdfFile) Then IO.File.Delete(PdfFile)
        End Try
    End Sub

    ''' <summary>
    ''' The printed report, laid out as PdfReport lays out the PDF, with the page's rows from
    ''' StartTest; the categories printed set Cat0, Cat2 and QRFound for approval.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim g As Graphics = e.Graphics
        TMargin = mdiform.TopMargin
        BMargin = mdiform.BottomMargin
        ' Customer details and signatures are reloaded only on the first page of a print run;
        ' later pages reuse what they loaded.
        If PrintPage = 1 And StartTest = 0 Then SetCustomerDetails(TxtSid.Text) : SetHeaderNFooter()
        If ChkHead.Checked Then
            If Header IsNot Nothing Then g.DrawImage(Image.FromStream(Header), 0, 0, 830, TMargin)
            ' The header fills the full 830 width over the top margin, and the footer is a 100
            ' unit band that sits just above the bottom margin.
            If Footer IsNot Nothing Then g.DrawImage(Image.FromStream(Footer), 0, 1170 - BMargin - 100, 830, 100)
        End If
        g.DrawString("Sample ID", pFont, Brushes.Black, 40, TMargin)
        g.DrawString(": " & mdiform.LabCode & TxtSid.Text, bFont, Brushes.Black, 140, TMargin)
        g.DrawString("Name", pFont, Brushes.Black, 40, TMargin + 20)
        g.DrawString(": " & CustomerName, bFont, Brushes.Black, 140, TMargin + 20)
        g.DrawString("Age/Sex", pFont, Brushes.Black, 40, TMargin + 40)
        g.DrawString(": " & cAge & " / " & cSex, pFont, Brushes.Black, 140, TMargin + 40)
        g.DrawString("Doctor", pFont, Brushes.Black, 40, TMargin + 60)
        g.DrawString(": " & DoctorName, pFont, Brushes.Black, 140, TMargin + 60)
        If Not chkSample.Checked Then g.DrawString("Sample Received On : " & RegDate, pFont, Brushes.Black, 450, TMargin)
        g.DrawString("Report Released On : " & ReportDate, pFont, Brushes.Black, 450, TMargin + 20)
        g.DrawLine(Pens.Black, 30, TMargin + 85, 800, TMargin + 85)
        g.DrawString("Test Name", bFont, Brushes.Black, 40, TMargin + 90)
        g.DrawString("Observed Values", bFont, Brushes.Black, 340, TMargin + 90)
        g.DrawString("Normal Value / Method", bFont, Brushes.Black, 520, TMargin + 90)
        g.DrawLine(Pens.Black, 30, TMargin + 110, 800, TMargin + 110)
        Dim y As Single = TMargin + 120
        ' The last 180 units above the bottom margin are kept for the QR code and the signatures;
        ' with BMargin 50, rows stop at y = 940.
        Dim Bottom As Single = 1170 - BMargin - 180
        Dim i As Integer = StartTest
        While i < DGW1.Rows.Count
            Dim Row = DGW1.Rows(i)
            Dim TestID As String = "" & Row.Cells(9).Value
            ' i moves forward before any row is skipped or drawn, so when the page breaks,
            ' StartTest points just past the last row this page looked at.
            i += 1
            ' A row whose test ID is "734" is never printed.
            If TestID = "734" Then Continue While
            Dim Category As Integer = GetCategory(TestID)
            ' chkNormal hides category 2 rows and chkSpecial prints only category 2 rows. Rows
            ' that are filtered out do not set Cat0 or Cat2.
            If chkNormal.Checked And Category = 2 Then Continue While
            If chkSpecial.Checked And Category <> 2 Then Continue While
            If Category = 2 Then Cat2 = True Else Cat0 = True
            If Row.DefaultCellStyle.BackColor = Color.DarkSeaGreen Or Row.DefaultCellStyle.BackColor = Color.LightSkyBlue Then
                g.DrawString(Row.Cells(1).Value, buFont, Brushes.Black, 40, y)
                Dim Note As String = GetNote(TestID)
                If Note <> "" Then y += 18 : g.DrawString(Note, CommentFont, Brushes.Black, 40, y)
            ElseIf "" & Row.Cells(3).Value = "NewPage" And y > TMargin + 120 Then
                Exit While
            Else
                ' A result printed on a row with a colour other than white or the default (an
                ' out-of-range result) is printed in bold.
                Dim ValueFont As Font = If(Row.DefaultCellStyle.BackColor <> Color.White And Row.DefaultCellStyle.BackColor <> Color.Empty, bFont, pFont)
                g.DrawString(Row.Cells(1).Value, pFont, Brushes.Black, 40, y)
                g.DrawString(Row.Cells(2).Value & " " & Row.Cells(4).Value, ValueFont, Brushes.Black, 340, y)
                g.DrawString(Row.Cells(5).Value, pFont, Brushes.Black, 520, y)
                ' The method line and the comment line each push the row down 15 more units before
                ' the usual 20 unit step.
                If "" & Row.Cells(7).Value <> "" Then y += 15 : g.DrawString(Row.Cells(7).Value, sFont, Brushes.Black, 520, y)
                If "" & Row.Cells(8).Value <> "" Then y += 15 : g.DrawString(Row.Cells(8).Value, CommentFont, Brushes.Black, 40, y)
            End If
            y += 20
            If y > Bottom Then Exit While
        End While
        ' The verification QR is drawn only for uploaded bills (status 10), and QRFound records
        ' that it was printed.
        If mdiform.BillStatus = "10" Then
            QRFound = True
            setQR(TxtSid.Text)
            g.DrawImage(QRimage, 40, Bottom + 20, 60, 60)
            g.DrawString("Scan this QR Code to verify the Authenticity of this Report online", sFont, Brushes.Black, 110, Bottom + 40)
        End If
        g.DrawString(BioDetails.Replace("|", vbNewLine), pFont, Brushes.Black, 40, Bottom + 90)
        ' The right-hand signature is the doctor's for special (category 2) reports and the mode 1
        ' signer's for the others.
        g.DrawString(If(chkSpecial.Checked, DrDetails, BscDetails).Replace("|", vbNewLine), pFont, Brushes.Black, 560, Bottom + 90)
        ' Rows left over mean another page: this page's first row is saved in PageSE, the next
        ' page starts at i, and printing continues.
        If i < DGW1.Rows.Count Then
            PageSE.Add(StartTest)
            StartTest = i
            PrintPage += 1
            e.HasMorePages = True
        Else
            g.DrawString("***End of Report***", bFont, Brushes.Black, 340, y + 10)
        End If
        ' The page number is printed on every page from the running PrintPage count; the total is
        ' known only after EndPrint.
        g.DrawString("Page " & PrintPage, sFont, Brushes.Black, 380, 1170 - BMargin - 20)
    End Sub

    Private Sub PrintDocument1_EndPrint(sender As Object, e As PrintEventArgs) Handles PrintDocument1.EndPrint
        ' The last page number becomes the total; the paging state is then reset so the next
        ' preview or print starts from row 0 on page 1.
        TotalPages = PrintPage
        lblPages.Text = "Pages : " & TotalPages
        StartTest = 0
        PrintPage = 1
        PageSE.Clear()
    End Sub
#End Region
End Class
