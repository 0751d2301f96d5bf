' Saves a bill from the customer form and queues the records that go with it. The save-button
' handler rejects the bill if any of these checks fail: the balance, the day-start and day-end
' state, the doctor name and the discount reason. It then saves or updates the customer and calls
' SaveBILL. After that it prints, optionally opens SMS, and resets the form for the next bill.
' GetTestCode turns a list of test and group IDs into a code, section and channel string. The
' other helpers each insert one row into the ordtrack, Commands or AwsCommands table. Form-level
' state such as Query, ActBillNumber, DiscountReason, AwsString and AwsTests is shared across
' these methods.
Imports MySql.Data.MySqlClient
Imports System.Security.Cryptography

Partial Public Class customer1
    Inherits System.Windows.Forms.Form

    Private Sub btnSaveBill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveBill.Click
        ' Commas are removed before Val, because Val stops at the first comma: "1,250.00" would
        ' read as 1. A balance of "-50.00" gives -50 and blocks the save.
        If Val(TxtBalance.Text.Replace(",", "")) < 0 Then
            MsgBox("There Is Minus Balance !!! Please Correct It and Try Again", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "MINUS BALANCE IN THE BILL")
            Exit Sub
        End If
        ' Cleared at the start so that a discount reason from the previous bill is never carried
        ' over.
        DiscountReason = ""
        ' DayStartDate is compared as a "dd-MM-yyyy" string. If the program stays open past
        ' midnight the strings differ, and End closes the whole application.
        If mdiform.DayStartDate <> Format(Now, "dd-MM-yyyy") Then
            MsgBox("Please Restart The Software... ")
            End
        End If

        ' If the day end has already been recorded for today, no more bills are allowed today.
        If mdiform.DayEndDate = Now.Date Then
            MsgBox("You Cannot Create New Bills After the Day End !!!" & vbNewLine & "Please Try Tomorrow.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        ' Walks back up to four days until DayEndDate matches. Each earlier day that does not
        ' match and still has bills blocks the save. For example, if today is the 10th and
        ' DayEndDate is the 8th, bills on the 9th are checked, and then the 8th matches and the
        ' walk stops.
        If mdiform.DayEndDate = DateAdd(DateInterval.Day, -1, Now.Date) Then

        Else
            If BillsExists(Format(DateAdd(DateInterval.Day, -1, Now.Date), "yyyy-MM-dd")) Then
                MsgBox("No Day End Done on " & DateAdd(DateInterval.Day, -1, Now.Date) & " !!!" & vbNewLine & vbNewLine & _
                       "Please Contact Accounts.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                Exit Sub
            End If
            If mdiform.DayEndDate = DateAdd(DateInterval.Day, -2, Now.Date) Then

            Else
                If BillsExists(Format(DateAdd(DateInterval.Day, -2, Now.Date), "yyyy-MM-dd")) Then
                    MsgBox("No Day End Done on " & DateAdd(DateInterval.Day, -2, Now.Date) & " !!!" & vbNewLine & vbNewLine & _
                           "Please Contact Accounts.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                    Exit Sub
                End If
                If mdiform.DayEndDate = DateAdd(DateInterval.Day, -3, Now.Date) Then

                Else
                    If BillsExists(Format(DateAdd(DateInterval.Day, -3, Now.Date), "yyyy-MM-dd")) Then
                        MsgBox("No Day End Done on " & DateAdd(DateInterval.Day, -3, Now.Date) & " !!!" & vbNewLine & vbNewLine & _
                               "Please Contact Accounts.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                        Exit Sub
                    End If
                    If mdiform.DayEndDate = DateAdd(DateInterval.Day, -4, Now.Date) Then

                    Else
                        If BillsExists(Format(DateAdd(DateInterval.Day, -4, Now.Date), "yyyy-MM-dd")) Then
                            MsgBox("No Day End Done on " & DateAdd(DateInterval.Day, -4, Now.Date) & " !!!" & vbNewLine & vbNewLine & _
                                   "Please Contact Accounts.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly)
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If
        ' For a new customer the ID and bill boxes are emptied, so the customer save below
        ' supplies a fresh ID.
        If OldUser = False Then
            CusID.Text = ""
            TxtBill.Text = ""
        End If

        ' A doctor name is required, and it may not contain an apostrophe.
        If Trim(cbodr.Text) = "" Then
            MsgBox("Please Select Referred Doctor Name")
            cbodr.BackColor = Color.Red
            cbodr.Focus()
            Exit Sub
        ElseIf cbodr.Text.Contains(Chr(39)) Then
            MsgBox("Doctor Name Do Not Support ' Character!. Plese Correct", MsgBoxStyle.Critical)
            cbodr.BackColor = Color.Red
            cbodr.Focus()
            Exit Sub
        End If

        '''This is VERY IMPORTAMT DO NOT DELETE IT BECAUSE IF THIS IS REMOVED YOU WILL GET THE BUG IN THE SYSTEM 
        If Val(TxtDiscount.Text.Replace(",", "")) > Val(TxtTotal.Text.Replace(",", "")) Then
            ' The check is strictly greater than, so a discount equal to the total passes. A total
            ' of 1,000 with a discount of 1,000 gives a grand total of zero.
            MsgBox("Discount Amount must be less than the Total Amount")
            Exit Sub
        End If
        If Val(TxtDiscount.Text.Replace(",", "")) <> 0 Then
            If DiscountReason = "" Then
                ' Cancelling the InputBox returns an empty string. Apostrophes are stripped from
                ' the reason, and an empty reason abandons the save.
                DiscountReason = InputBox("Please Enter The Reason for Discount", "Enter Discount Reasons").Replace("'", "")
                If DiscountReason = "" Then
                    Exit Sub
                End If
            End If
        Else
            DiscountReason = ""
        End If
        ' The button caption tells new customers from existing ones. PerformClick runs the
        ' customer save first; if CusID is still empty afterwards, no bill is saved.
        If BtnSave.Text = "&Save Customer" Then
            BtnSave.PerformClick()
            If CusID.Text <> "" Then
                If DGW1.RowCount > 0 Then
                    ' TOrder is reset before SaveBILL. NewBillNo is read only after SaveBILL has
                    ' run.
                    TOrder = 0
                    SaveBILL("NewBill")
                    TxtBill.Text = NewBillNo
                    If ChkPrint.Checked = True Then
                        ' With chkBill unchecked two copies are printed; with it checked, only
                        ' one.
                        If chkBill.Checked = False Then
                            PrintBill()
                            PrintBill()
                        Else
                            PrintBill()
                        End If
                        If chkTestRequest.Checked = True Then
                            PrintTestRequest()
                        End If
                    End If
                    ' The barcode is printed even when ChkPrint is off.
                    PrintBarcode(1)
                    If mdiform.AutoSendSMS.ToLower = "yes" Then
                        mdiform.SMSType = "THANKS"
                        ' The SMS uses ActBillNumber and the grand total text exactly as it
                        ' appears on screen.
                        SMSStatus.SMSBillNo = ActBillNumber
                        SMSStatus.SMSBillAmount = GTotal.Text
                        SMSStatus.Show()
                    End If
                    DGW1.Rows.Clear()
                    ' Moves the test entry box back to its starting position at 8,274 after the
                    ' grid is cleared.
                    TxtTests.Left = 8
                    TxtTests.Top = 274
                    txtAdv.Text = "0.00"
                    TxtBill.Text = ""
                    TxtTotal.Text = "0.00"
                    TxtDiscount.Text = "0.00"
                    GTotal.Text = "0.00"
                    TxtBalance.Text = "0.00"
                    ' The Cat counters are reset only in the new-customer branch.
                    Cat0 = 0
                    Cat1 = 0
                    Cat2 = 0
                    clear()
                    LoadNextCIDNumber()
                    mdiform.PopulateTree()
                Else
                    MsgBox("No Tests Selected")
                    TxtTests.Focus()

                End If
            End If
        Else
            If CusID.Text <> "" Then
                ' The customer update runs before the test check, so customer changes are saved
                ' even when no tests are selected.
                UpdateCustomerData()
                If DGW1.RowCount > 0 Then
                    TOrder = 0
                    SaveBILL("NewBill")
                    TxtBill.Text = NewBillNo
                    If ChkPrint.Checked = True Then
                        If chkBill.Checked = False Then
                            PrintBill()
                            PrintBill()
                        Else
                            PrintBill()
                        End If
                        If chkTestRequest.Checked = True Then
                            PrintTestRequest()
                        End If
                    End If
                    PrintBarcode(1)
                    If mdiform.AutoSendSMS.ToLower = "yes" Then
                        mdiform.SMSType = "THANKS"
                        SMSStatus.SMSBillNo = ActBillNumber
                        SMSStatus.SMSBillAmount = GTotal.Text
                        SMSStatus.Show()
                    End If
                    DGW1.Rows.Clear()
                    TxtTests.Left = 8
                    TxtTests.Top = 274
                    txtAdv.Text = "0.00"
                    TxtBill.Text = ""
                    TxtTotal.Text = "0.00"
                    TxtDiscount.Text = "0.00"
                    GTotal.Text = "0.00"
                    TxtBalance.Text = "0.00"
                    clear()
                    LoadNextCIDNumber()
                    mdiform.PopulateTree()
                Else
                    MsgBox("No Tests Selected")
                    TxtTests.Focus()

                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Testcode is a comma-separated list. A "G" prefix looks up testgroup by ID, a "T" prefix or
    ''' no prefix looks up TestDetails by TestID, and the prefix is dropped. Each ID is sent with a
    ''' trailing space appended. Every matching row adds "code,section,channel|" to the result. For
    ''' example, "G12,T5" queries group "12 " and test "5 ".
    ''' </summary>
    Public Function GetTestCode(ByVal Testcode As String) As String
        Dim GetTestCodes As String = ""
        Dim IsChanelTest As String = "0"
        Dim Codes() As String = Testcode.Split(",")
        For xx = 0 To Codes.Length - 1
            Dim Code As String = Codes(xx)
            Dim CodeValue As String
            If Mid(Code, 1, 1) = "G" Then
                Query = "SELECT `GroupCode` as `Code`, `GroupName` as `Name`, `Section`, `SubSection` FROM `" + mdiform.ClientID + "`.`testgroup` where `ID`=@ID"
                CodeValue = Mid(Code, 2, Len(Code)) & " "
            ElseIf Mid(Code, 1, 1) = "T" Then
                Query = "SELECT `TestCode` as `Code`, `Name` as `Name`,`Section`, `SubSection` FROM `" + mdiform.ClientID + "`.`TestDetails` where `TestID`=@ID"
                CodeValue = Mid(Code, 2, Len(Code)) & " "
            Else
                Query = "SELECT `TestCode` as `Code`, `Name` as `Name`,`Section`, `SubSection` FROM `" + mdiform.ClientID + "`.`TestDetails` where `TestID`=@ID"
                CodeValue = Code & " "
            End If
            Try
                cn.Open()
                Dim cmd As MySqlCommand
                cmd = New MySqlCommand(Query, cn)
                cmd.Parameters.AddWithValue("@ID", CodeValue)
                read = cmd.ExecuteReader
                If read.HasRows Then
                    While read.Read
                        ' The channel flag is the first character of SubSection, or "0" when
                        ' SubSection is blank.
                        If Trim(read("SubSection")) <> "" Then
                            IsChanelTest = Mid(Trim(read("SubSection")), 1, 1)
                        Else
                            IsChanelTest = "0"
                        End If

                        If Trim(read("Code")) <> "" Then
                            ' The name overrides the stored section: names containing "urine" map
                            ' to URINE, and names containing "hba1c" or "eag" map to HAEMATOLOGY.
                            ' These are substring matches, so any name that contains those letters
                            ' is caught.
                            If read("Name").ToString.ToLower.Contains("urine") Then
                                GetTestCodes &= Trim(read("Code")) & ",URINE," & IsChanelTest & "|"
                            ElseIf read("Name").ToString.ToLower.Contains("hba1c") Or read("Name").ToString.ToLower.Contains("eag") Then
                                GetTestCodes &= Trim(read("Code")) & ",HAEMATOLOGY," & IsChanelTest & "|"
                            Else
                                GetTestCodes &= Trim(read("Code")) & "," & Trim(read("Section")) & "," & IsChanelTest & "|"
                            End If
                        Else
                            ' Rows without a code use the first five characters of the name
                            ' instead. "PAGE BREAK" rows are skipped, and that check is
                            ' case-sensitive.
                            If Not read("Name").ToString.Contains("PAGE BREAK") Then
                                If read("Name").ToString.ToLower.Contains("urine") Then
                                    GetTestCodes &= Mid(Trim(read("Name")), 1, 5) & ",URINE," & IsChanelTest & "|"
                                ElseIf read("Name").ToString.ToLower.Contains("hba1c") Or read("Name").ToString.ToLower.Contains("eag") Then
                                    GetTestCodes &= Mid(Trim(read("Name")), 1, 5) & ",HAEMATOLOGY," & IsChanelTest & "|"
                                Else
                                    GetTestCodes &= Mid(Trim(read("Name")), 1, 5) & "," & Trim(read("Section")) & "," & IsChanelTest & "|"
                                End If
                            End If
                        End If
                    End While
                End If
                cn.Close()
            Catch myerror As MySql.Data.MySqlClient.MySqlException
                ' An error shows a message and the loop moves on to the next ID. Whatever was
                ' collected so far is still returned.
                MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
            Finally
                cn.Dispose()
            End Try
        Next
        Return GetTestCodes
    End Function
    ''' <summary>
    ''' Adds one ordtrack row per call. The bill number comes from ActBillNumber, not from a
    ''' parameter, so ActBillNumber must already be set.
    ''' </summary>
    Private Sub SaveOrderTrack(ByVal TestCode As String, ByVal OrderCode As String)
        Query = "INSERT INTO  `" + mdiform.ClientID + "`.`ordtrack`(`BillNo`,`TCode`,`OrdCode`)VALUES("
        Query = Query & "@BillNo,@TCode,@OrdCode)"
        Try
            cn.Open()
            Dim cmd As MySqlCommand
            cmd = New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@BillNo", ActBillNumber)
            cmd.Parameters.AddWithValue("@TCode", TestCode)
            cmd.Parameters.AddWithValue("@OrdCode", OrderCode)
            Dim data As Integer = cmd.ExecuteNonQuery()
            cn.Close()
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds a ¦-separated request string and stores it in Commands; it is not sent from here. The
    ''' data value starts with OrderCode, then the last four characters of BioLineCode, then BillNo.
    ''' A BioLineCode of "ABCD1234" contributes "1234". Substring throws if BioLineCode is shorter
    ''' than four characters.
    ''' </summary>
    Private Sub CreateNeethiOrder(ByVal BillNo As String, ByVal Tests As String, ByVal PCode As String, ByVal PTitle As String, ByVal PName As String, ByVal PAge As String, ByVal PSex As String, ByVal Doctor As String, ByVal OrderCode As String)
        Dim SendString As String
        Dim Gender As String = PSex
        SendString = My.Settings.OnlineServer + "/Add_tst?Api_key=YOUR_API_KEY&"
        SendString &= "data=" & OrderCode & mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) & BillNo & "¦"
        SendString &= PTitle & "¦"
        SendString &= PName & "¦"
        SendString &= PAge & "¦"
        SendString &= PCode & "¦"
        SendString &= Gender & "¦"
        SendString &= CusEmail.Text & "¦"
        SendString &= CusMob.Text & "¦"
        ' Ampersands in the doctor name are replaced with ©, because a raw & would begin a new
        ' query-string parameter.
        SendString &= Doctor.Replace("&", "©") & "¦"
        ' The trailing timestamp uses dashes, while the Date column below uses slashes.
        SendString &= Tests & "¦" & Format(Now, "yyyy-MM-dd HH:mm:ss")
        Query = "INSERT INTO  `" + mdiform.ClientID + "`.`Commands`(`Date`,`Command`,`BillNo`)VALUES("
        Query &= "@Date,@Command,@BillNo)"
        Dim CommandDate As String = Format(Now, "yyyy/MM/dd HH:mm:ss")
        Try
            cn.Open()
            Dim cmd As MySqlCommand
            cmd = New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@Date", CommandDate)
            cmd.Parameters.AddWithValue("@Command", SendString)
            cmd.Parameters.AddWithValue("@BillNo", BillNo)
            Dim data As Integer = cmd.ExecuteNonQuery()
            cn.Close()
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Prefixes AwsString and AwsTests with the same four-character code plus ActBillNumber, and
    ''' stores the result in AwsCommands.
    ''' </summary>
    Private Sub CreateAwsOrder()
        Dim SendString As String
        SendString = mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) & ActBillNumber & "¦"
        SendString &= AwsString & "¦"
        SendString &= AwsTests
        Query = "INSERT INTO  `" + mdiform.ClientID + "`.`AwsCommands`(`Command`)VALUES("
        Query &= "@Command)"
        Try
            cn.Open()
            Dim cmd As MySqlCommand
            cmd = New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@Command", SendString)
            Dim data As Integer = cmd.ExecuteNonQuery()
            cn.Close()
            ' The accumulators are cleared only after a successful insert. If the insert fails
            ' they keep their content, and the next call sends it again.
            AwsString = ""
            AwsTests = ""
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
End Class
