' Builds result and status messages for a remote server and queues them as rows in the client's
' `Commands` table, instead of sending them directly. It also handles the result form's buttons
' and grid events: print preview setup, approval, sample navigation, CBC value lookup and default
' value filling. The grid DGW1 carries each test's data by column index: 1 is the test name, 2 the
' result, 6 the section, and 3, 8 and 9 are further fields copied into the upload. The connections
' cn and cn1 are shared by the methods and are opened and disposed inside each call. On approval
' the bill is updated before its status command is queued, and the status display is refreshed
' afterwards.
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.QRCodeDecoder
Imports ThoughtWorks.QRCode.Codec.Data


Partial Public Class tech
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Flattens each grid row into fields joined by "^": column 9, the cleaned result, the cleaned
    ''' note from column 8, column 3 and the row position. Rows are joined by "|". For two rows the
    ''' result might be "a^5.2^^x^0|b^^^y^1". The whole command then joins the last four characters
    ''' of BioLineCode, the sample id, the rows, the status and the billed month with "¦"
    ''' separators.
    ''' </summary>
    Private Sub UpdateToServer(ResultStatus As String)
        Dim dt As String = ""
        ResultToUpdate = ""
        Dim pos As Integer = 0
        For Each R As Object In DGW1.Rows
            Dim n As String = ""
            Dim res As String = ""
            ' In VB, comparing Nothing with "" gives True, so empty and null cells take this
            ' branch and Replace is never called on Nothing.
            If R.cells(2).value = "" Then
                res = R.cells(2).value
            Else
                ' Quotes are stripped and "+" becomes "§" because the text travels in a URL query
                ' string, where "+" would decode as a space.
                res = R.cells(2).value.Replace("'", "").replace("+", "§")
            End If
            If R.cells(8).value = "" Then
                n = R.cells(8).value
            Else
                ' The note also maps "&" to "§", since a raw "&" would start a new query
                ' parameter.
                n = R.cells(8).value.replace("+", "§").replace("&", "§").Replace("'", "")
            End If
            If ResultToUpdate = "" Then
                ResultToUpdate = R.cells(9).value & "^" & res & "^" & n & "^" & R.cells(3).value & "^" & pos
            Else
                ResultToUpdate = ResultToUpdate & "|" & R.cells(9).value & "^" & res & "^" & n & "^" & R.cells(3).value & "^" & pos
            End If
            pos = pos + 1
        Next
        ' An empty grid leaves ResultToUpdate empty, so no command is queued.
        If ResultToUpdate <> "" Then
            ' Substring needs BioLineCode to be at least four characters long; a shorter value
            ' throws ArgumentOutOfRangeException.
            Dim Data As String = My.Settings.OnlineServer & "/cpy_uord_new?Api_key=YOUR_API_KEY&" & "data=" & mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) & "¦" & TxtSid.Text.ToString() & "¦" & ResultToUpdate & "¦" & ResultStatus & "¦" & Format((BilledDate.Value), "yyyy-MM")
            ' Only the schema name comes from ClientID by concatenation; the values are bound as
            ' parameters.
            Query = "INSERT INTO  `" & mdiform.ClientID & "`.`Commands`(`Date`,`Command`,`BillNo`)VALUES(@Date,@Command,@BillNo)"
            Try
                cn.Open()
                Dim cmd As New MySqlCommand(Query, cn)
                cmd.Parameters.AddWithValue("@Date", Format(Now, "yyyy/MM/dd HH:mm:ss"))
                cmd.Parameters.AddWithValue("@Command", Data)
                cmd.Parameters.AddWithValue("@BillNo", TxtSid.Text)
                Dim Affected As Integer = cmd.ExecuteNonQuery()
                cn.Close()
            Catch myerror As MySqlException
                MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
            Finally
                cn.Dispose()
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Queues a status-only command with the same prefix fields, then the status, an empty field
    ''' (the doubled "¦"), and the report and billed timestamps at full precision.
    ''' </summary>
    Private Sub UpdateWebStatus(ResultStatus As String)
        'Updates the Web Server 
        Dim Data As String = My.Settings.OnlineServer & "/s_stt?Api_key=YOUR_API_KEY&" & "data=" & mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) & "¦" & TxtSid.Text.ToString() & "¦" & ResultStatus & "¦¦" & Format((RepDate.Value), "yyyy-MM-dd HH:mm:ss") & "¦" & Format((BilledDate.Value), "yyyy-MM-dd HH:mm:ss")
        Query = "INSERT INTO  `" & mdiform.ClientID & "`.`Commands`(`Date`,`Command`,`BillNo`)VALUES(@Date,@Command,@BillNo)"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@Date", Format(Now, "yyyy/MM/dd HH:mm:ss"))
            cmd.Parameters.AddWithValue("@Command", Data)
            cmd.Parameters.AddWithValue("@BillNo", TxtSid.Text)
            Dim RES As Integer = cmd.ExecuteNonQuery()
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExit.Click
        Me.Close()
    End Sub


    Private Sub BtnReprint_Click_1(sender As Object, e As EventArgs)
        FrmBill.Show()
        FrmBill.TxtBill.Text = TxtSid.Text
        FrmBill.TxtBill.Focus()
    End Sub

    ''' <summary>
    ''' Printing is set up only for six-character sample ids. The id is rendered as a barcode image
    ''' into the user app data folder, and the paging flags are reset. Panel1 is stretched over the
    ''' form to show the preview.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Cat0 = False
        Cat2 = False
        QRFound = False
        ApproveOn = False
        If Len(TxtSid.Text) = 6 Then
            Bcc1.Rotate = 0
            Bcc1.ShowText = False
            Bcc1.Data = TxtSid.Text
            Bcc1.SaveToFile(Application.UserAppDataPath + "\SampleID.jpg")
            StartTest = 0
            TotalPages = 0
            PrintPage = 1
            PrintSingle = False
            CBCPrinted = False
            HasCBC = False
            PageSE.Clear()
            PrintPreviewControl1.Document = PrintDocument1
            Panel1.Left = 0
            Panel1.Top = 0
            Panel1.Width = Me.Width - 8
            Panel1.Height = Me.Height - 30
            ' PaperSize works in hundredths of an inch, so 830 x 1170 is 8.3 x 11.7 inches.
            PrintDocument1.DefaultPageSettings.PaperSize = New System.Drawing.Printing.PaperSize("custom", 830, 1170)
            LoadStatus()
            Panel1.Visible = True
        End If
    End Sub

    Private Sub BtnUpload_Click_1(sender As Object, e As EventArgs)
        MsgBox("Upload option not Enabled")
    End Sub

    ''' <summary>
    ''' A bill with status "0" or "2" moves to "3", and any other status moves to "6". The integer
    ''' passed to UpdateWebStatus is converted to the string "3" or "6".
    ''' </summary>
    Private Sub BtnApprove_Click(sender As Object, e As EventArgs)
        If mdiform.BillStatus = "0" Or mdiform.BillStatus = "2" Then
            UpdateBill(TxtSid.Text, "3")
            UpdateWebStatus(3)
        Else
            UpdateBill(TxtSid.Text, "6")
            UpdateWebStatus(6)
        End If
        ' Upload and email are enabled unless BillStatus reads "8", "9" or "3" at this point.
        If mdiform.BillStatus <> "8" And mdiform.BillStatus <> "9" And mdiform.BillStatus <> "3" Then
            BtnUpload.Enabled = True
            BtnEmail.Enabled = True
        End If
        LoadStatus()
        mdiform.PopulateTree()
    End Sub

    Private Sub BtnPre_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPre.Click
        ' Str puts a leading space before positive numbers, and Trim removes it; for example
        ' "100045" becomes "100044".
        If Len(TxtSid.Text) > 5 Then TxtSid.Text = Trim(Str(Val(TxtSid.Text) - 1))
    End Sub

    Private Sub BtnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnNext.Click
        If Len(TxtSid.Text) > 5 Then TxtSid.Text = Trim(Str(Val(TxtSid.Text) + 1))
    End Sub

    Private Sub DGW1_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles DGW1.Scroll
        If ComboBox1.Visible = True Then
            ComboBox1.Visible = False
        End If
    End Sub

    Private Sub btnOther_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOther.Click
        With OtherTests
            .WindowState = FormWindowState.Normal
            .Show()
            .TxtBill.Text = TxtSid.Text
            .BringToFront()
        End With
    End Sub

    Private Sub BtnCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCalc.Click
        CalculateResults()
    End Sub

    ''' <summary>
    ''' For each row with a test name, looks up default values that match the test and the section
    ''' in column 6. Column 2 is filled only while it is empty, so results already entered are kept.
    ''' When several defaults match, only the first is used, because the cell is no longer empty for
    ''' the later ones.
    ''' </summary>
    Private Sub LoadDefValues()
        'This sub loads default values
        Try
            cn.Open()
            For j As Integer = 0 To DGW1.Rows.Count - 1
                If Not DGW1.Rows(j).Cells(1).Value = Nothing Then
                    Query = "SELECT `Value` FROM `" & mdiform.ClientID & "`.`defaultvalues` WHERE `Test` =@Test and `Section`=@Section and `Default`='yes';"

                    Dim cmd1 As New MySqlCommand(Query, cn)
                    ' Appending "" turns a Nothing cell into an empty string before it is bound.
                    cmd1.Parameters.AddWithValue("@Test", DGW1.Rows(j).Cells(1).Value & "")
                    cmd1.Parameters.AddWithValue("@Section", DGW1.Rows(j).Cells(6).Value & "")
                    Dim read1 As MySqlDataReader = cmd1.ExecuteReader()
                    If read1.HasRows Then
                        While read1.Read()
                            If DGW1.Rows(j).Cells(2).Value = "" Then
                                If Not IsDBNull(read1("Value")) Then
                                    DGW1.Rows(j).Cells(2).Value = read1("Value")
                                End If
                            End If
                        End While
                    End If
                    read1.Close()
                End If
            Next
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The history list is shown for the Value column unless Features is "1"; entering any other
    ''' column hides it.
    ''' </summary>
    Private Sub DGW1_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellEnter
        If DGW1.Columns(DGW1.CurrentCell.ColumnIndex).Name = "Value" Then
            If mdiform.Features <> "1" Then
                ShowHistory()
            End If
        Else
            LstHistory.Visible = False
        End If
    End Sub


    Private Sub ChkHead_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChkHead.CheckedChanged
        LoadResults(Me.TxtSid.Text)
        LoadStatus()
    End Sub

    ''' <summary>
    ''' Returns True when the bill has a test named 'CBC' or 'CBC + ESR'. The Finally block still
    ''' disposes cn1 after the Return inside Try. After a database error the code falls through to
    ''' False.
    ''' </summary>
    Private Function CheckCBCBill() As Boolean
        Try
            cn1.Open()
            Query1 = "Select * from `obratec`.`Tests` where `BillNo`=@BillNo and (`TestName`='CBC' or `TestName`='CBC + ESR');"
            Dim cmd1 As New MySqlCommand(Query1, cn1)
            cmd1.Parameters.AddWithValue("@BillNo", TxtSid.Text)
            read1 = cmd1.ExecuteReader()
            If read1.HasRows Then
                Return True
            Else
                Return False
            End If
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn1.Dispose()
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Finds the sample's row id by sid, then the value for the given test code. A trailing space
    ''' is appended to the code, so stored codes must end with one to match. When several rows
    ''' match, the last one read wins, and when none match the result is "".
    ''' </summary>
    Private Function GetCBCValues(TestName As String) As String
        Dim myvalue As String = ""
        Try
            cn1.Open()
            Query1 = "SELECT `Value` FROM sysmex.tests where `Tests`.`Sid`=(select `id` from sysmex.sample where `sid`=@Sid Limit 1) and `Tests`.`TestCode`= @TestCode;"
            Dim cmd1 As New MySqlCommand(Query1, cn1)
            cmd1.Parameters.AddWithValue("@Sid", TxtSid.Text)
            cmd1.Parameters.AddWithValue("@TestCode", TestName & " ")
            read1 = cmd1.ExecuteReader()
            If read1.HasRows Then
                While read1.Read()
                    myvalue = read1("Value")
                End While
            End If
            read1.Close()
            cn1.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn1.Dispose()
        End Try
        Return myvalue
    End Function

    ''' <summary>
    ''' When AutoCBC is "yes" and the bill has a CBC test, FrmCBC is opened. Otherwise each row
    ''' whose test name is a CBCTests key and whose result is blank gets its value through the
    ''' mapped code.
    ''' </summary>
    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles BtnCBC.Click
        If mdiform.AutoCBC = "yes" And CheckCBCBill() Then
            With FrmCBC
                .WindowState = FormWindowState.Normal
                .Show()
                .TxtBill.Text = TxtSid.Text
                .BringToFront()
            End With
        Else
            For Each R As Object In DGW1.Rows
                If R.cells(1).value IsNot Nothing AndAlso CBCTests.ContainsKey(R.cells(1).value) And Trim(R.cells(2).value) = "" Then
                    R.cells(2).value = GetCBCValues(CBCTests(R.cells(1).value))
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' F4 runs the calculation, and Enter on the last row moves focus to Save. When the next row is
    ''' coloured DarkSeaGreen or LightSkyBlue, an extra Enter is sent so the selection passes over
    ''' it. That extra Enter raises this handler again, so runs of coloured rows are skipped one
    ''' after another.
    ''' </summary>
    Private Sub DGW1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGW1.KeyDown
        If e.KeyCode = Keys.F4 Then
            BtnCalc.PerformClick()
        ElseIf e.KeyCode = Keys.Enter Then
            If DGW1.CurrentRow.Index = DGW1.Rows.Count - 1 Then
                BtnSave.Focus()
            Else
                If DGW1.Rows(DGW1.CurrentRow.Index + 1).DefaultCellStyle.BackColor = Color.DarkSeaGreen Or DGW1.Rows(DGW1.CurrentRow.Index + 1).DefaultCellStyle.BackColor = Color.LightSkyBlue Then
                    SendKeys.Send("{enter}")
                End If
            End If
        End If
    End Sub

    Private Sub BtnCalc_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles BtnCalc.KeyDown

    End Sub
End Class
