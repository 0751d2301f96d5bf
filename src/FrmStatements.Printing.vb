' Adds printing, export gating and day-end saving to the statements form. Export and print ask for
' a one-time password derived from the current date when mdiform.Status is not 1 and btnEmailAcc
' is enabled. Printing runs through PrintDocument1, whose PrintPage handler draws DataGridView1
' rows page by page. The form fields x, yPos, PageNumber and pFont keep their values between
' PrintPage calls, and BtnPrint resets x before each print job. SaveDayEnd writes the closing
' totals to a per-client MySQL table, and the smaller helpers release COM objects, build padding
' and set the Windows default printer.
Imports MySql.Data.MySqlClient
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing

Partial Public Class FrmStatements
    Inherits System.Windows.Forms.Form

    'Declare variables for page number and position

    Private Sub BtnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnExport.Click
        ' The password prompt appears only when Status is not 1 and the email button is enabled.
        ' In every other state the export runs straight away.
        If mdiform.Status <> 1 Then
            If btnEmailAcc.Enabled Then
                Dim OTP As String
                Dim GenPass As Boolean = False
                ' The hashed text is "05" plus a format of the current date, with the last four
                ' characters of BioLineCode appended to the format pattern, so the password
                ' changes each day. BioLineCode needs at least four characters or Substring
                ' throws.
                OTP = ("05" & Format(Now, "yyyyMMdd" & mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4)))
                ' After hashing, the replacements remove every "/", "+", "=", "0" and "I" from the
                ' result. This means the expected code never contains those characters.
                OTP = Licensing.GenerateHash(OTP)
                OTP = OTP.Replace("/", "B")
                OTP = OTP.Replace("+", "P")
                OTP = OTP.Replace("=", "E")
                OTP = OTP.Replace("0", "O")
                OTP = OTP.Replace("I", "1")
                ' Generate 6 Digits Number
                If Not Mid(OTP, 1, 6) = InputBox("Please Enter One Time Password To Export Statement", "ENTER PASSWORD TO EXPORT STATEMENT").ToUpper() Then
                    MsgBox("Password Wrong, Please Try Again.", vbInformation)
                    Exit Sub
                End If
                GenPass = True
            End If
        End If
        ' This line is reached when no prompt was needed or after a correct password.
        ExportXL(False)
    End Sub

    ''' <summary>
    ''' Releases a COM object's runtime-callable wrapper. Any exception from ReleaseComObject is
    ''' swallowed, and GC.Collect in Finally runs whether or not the release succeeded.
    ''' </summary>
    Private Sub releaseObject(ByVal obj As Object)
        Try
            Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            GC.Collect()
        End Try
    End Sub
    ''' <summary>
    ''' Returns only the padding, never Value itself: one space for each character Value falls short
    ''' of sLen. For example, Value "abc" with sLen 6 gives three spaces. When Value is already sLen
    ''' characters or longer, the loop does not run and the result is an empty string.
    ''' </summary>
    Function vSpace(ByVal Value As String, ByVal sLen As Integer) As String
        Dim sValue As String = ""
        Dim i As Integer
        For i = 1 To sLen - Len(Value)
            sValue = sValue & " "
        Next
        vSpace = sValue
    End Function

    ''' <summary>
    ''' Uses the same daily password gate and the same prompt text as BtnExport_Click.
    ''' </summary>
    Private Sub BtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrint.Click
        If mdiform.Status <> 1 Then
            If btnEmailAcc.Enabled Then
                Dim OTP As String
                Dim GenPass As Boolean = False
                OTP = ("05" & Format(Now, "yyyyMMdd" & mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4)))
                OTP = Licensing.GenerateHash(OTP)
                OTP = OTP.Replace("/", "B")
                OTP = OTP.Replace("+", "P")
                OTP = OTP.Replace("=", "E")
                OTP = OTP.Replace("0", "O")
                OTP = OTP.Replace("I", "1")
                ' Generate 6 Digits Number
                If Not Mid(OTP, 1, 6) = InputBox("Please Enter One Time Password To Export Statement", "ENTER PASSWORD TO EXPORT STATEMENT").ToUpper() Then
                    MsgBox("Password Wrong, Please Try Again.", vbInformation)
                    Exit Sub
                End If
                GenPass = True
            End If
        End If
        ' PrintPage starts from row x and stores the next row in x when it breaks a page. It must
        ' be zero here, or a new job would resume where the last one stopped.
        x = 0
        PrintDocument1.Print()
    End Sub
    ''' <summary>
    ''' Late-binds the WScript.Network COM object to change the Windows default printer. Any
    ''' failure, such as a name that is not an installed printer, returns False instead of raising.
    ''' </summary>
    Public Function SetDefaultPrinter(ByVal strPrinterName As String) As Boolean
        Dim objNet As Object
        Try
            ' Should In Installed Printers
            objNet = CreateObject("WScript.Network")
            objNet.SetDefaultPrinter(strPrinterName)

            SetDefaultPrinter = True
        Catch ex As Exception
            SetDefaultPrinter = False
        End Try
    End Function

    Private Sub cboParty_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboParty.SelectedIndexChanged
    End Sub

    Private Sub Panel1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint
    End Sub


    ''' <summary>
    ''' Refreshes the grid with the new detail setting, but only once FormLoaded is True.
    ''' </summary>
    Private Sub chkDetailed_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDetailed.CheckedChanged
        If FormLoaded = True Then BtnView.PerformClick()
    End Sub

    ''' <summary>
    ''' Each call draws rows starting at x. yPos starts at 40 and grows by 18 before each row, so
    ''' the first row sits at 58. Row k on a page lands at 40 + 18k, and the 55th reaches 1030,
    ''' which is at least 1020. A fresh job therefore prints rows 0–53 on page one and stores 54 in
    ''' x for the next call.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        PageNumber = PageNumber + 1
        yPos = 40
        ' Loop through remaining rows on current page
        Dim i As Integer
        For i = x To DataGridView1.Rows.Count - 1
            yPos = yPos + 18

            ' pFont is a form field and is replaced on every row. The previous font is disposed
            ' first so that only one font object is held at a time.
            If pFont IsNot Nothing Then pFont.Dispose()
            ' Rows coloured DimGray or AliceBlue in the grid print bold on a matching filled
            ' background. Every row gets a 780-wide bordered box starting at x = 40.
            If DataGridView1.Rows(i).DefaultCellStyle.BackColor = Color.DimGray Then
                pFont = New Font(FontName, FontSize, FontStyle.Bold)
                Dim rect As New Rectangle(40, yPos - 2, 780, 18)
                e.Graphics.FillRectangle(Brushes.DimGray, rect)
                ' Draw line
                e.Graphics.DrawRectangle(Pens.Black, 40, yPos - 2, 780, 18)
            ElseIf DataGridView1.Rows(i).DefaultCellStyle.BackColor = Color.AliceBlue Then
                pFont = New Font(FontName, FontSize, FontStyle.Bold)
                Dim rect As New Rectangle(40, yPos - 2, 780, 18)
                e.Graphics.FillRectangle(Brushes.AliceBlue, rect)
                ' Draw line
                e.Graphics.DrawRectangle(Pens.Black, 40, yPos - 2, 780, 18)
            Else
                pFont = New Font(FontName, FontSize)
                ' Draw line
                e.Graphics.DrawRectangle(Pens.Black, 40, yPos - 2, 780, 18)
            End If
            ' The page-break check runs before any cell text is drawn. The row that overflows
            ' keeps its index in x, so its text prints at the top of the next page.
            If yPos >= 1020 Then
                x = i
                e.HasMorePages = True
                Exit Sub
            Else
                e.HasMorePages = False
            End If
            ' Print all cells in current row
            For j As Integer = 0 To DataGridView1.ColumnCount - 1

                ' The x positions are fixed per column and per cboType. "DAILY STATEMENT" uses a
                ' tighter layout than the other statement types.
                If j = 0 Then
                    If cboType.Text = "DAILY STATEMENT" Then
                        xPos = 40
                    Else
                        xPos = 60
                    End If
                    e.Graphics.DrawString(DataGridView1.Rows(i).Cells(j).Value, pFont, Brushes.Black, xPos, yPos)
                ElseIf j = 1 Then
                    xPos = 140
                    e.Graphics.DrawString(DataGridView1.Rows(i).Cells(j).Value, pFont, Brushes.Black, xPos, yPos)
                ElseIf j = 2 Then
                    If cboType.Text = "DAILY STATEMENT" Then
                        xPos = 190
                    Else
                        xPos = 210
                    End If
                    ' Column 2 is cut to its first 20 characters.
                    e.Graphics.DrawString(Mid(DataGridView1.Rows(i).Cells(j).Value, 1, 20), pFont, Brushes.Black, xPos, yPos)
                ElseIf j = 3 Then
                    ' In "DAILY LEDGER", column 3 prints untruncated, and text longer than 45
                    ' characters switches to sFont. The other types cut it to 15 characters.
                    If cboType.Text = "DAILY LEDGER" Then
                        xPos = 360
                        If Len(DataGridView1.Rows(i).Cells(j).Value) > 45 Then
                            e.Graphics.DrawString(DataGridView1.Rows(i).Cells(j).Value, sFont, Brushes.Black, xPos, yPos)
                        Else
                            e.Graphics.DrawString(DataGridView1.Rows(i).Cells(j).Value, pFont, Brushes.Black, xPos, yPos)
                        End If
                    Else
                        If cboType.Text = "DAILY STATEMENT" Then
                            xPos = 330
                            e.Graphics.DrawString(Mid(DataGridView1.Rows(i).Cells(j).Value, 1, 15), pFont, Brushes.Black, xPos, yPos)
                        Else
                            xPos = 360
                            e.Graphics.DrawString(Mid(DataGridView1.Rows(i).Cells(j).Value, 1, 15), pFont, Brushes.Black, xPos, yPos)
                        End If
                    End If
                ElseIf j = 4 Then

                    ' For columns 4–7, xPos is the right edge: the text is drawn at xPos minus its
                    ' measured width, so the numbers right-align. A positive value prints with two
                    ' decimals, for example "1234.5" becomes "1,234.50" under common regional
                    ' settings. Zero, negative or non-numeric cells, which Val reads as 0 or less,
                    ' print their raw text.
                    If cboType.Text = "DAILY STATEMENT" Then
                        xPos = 520
                    ElseIf cboType.Text = "DAILY LEDGER" Then
                        xPos = 480
                    Else
                        xPos = 550
                    End If

                    If Val(DataGridView1.Rows(i).Cells(j).Value) > 0 Then
                        e.Graphics.DrawString(FormatNumber(Val(DataGridView1.Rows(i).Cells(j).Value), 2), pFont, Brushes.Black, xPos - e.Graphics.MeasureString(FormatNumber(Val(DataGridView1.Rows(i).Cells(j).Value), 2), pFont).Width, yPos)
                    Else
                        e.Graphics.DrawString(DataGridView1.Rows(i).Cells(j).Value, pFont, Brushes.Black, xPos - e.Graphics.MeasureString(DataGridView1.Rows(i).Cells(j).Value, pFont).Width, yPos)
                    End If

                ElseIf j = 5 Then

                    If cboType.Text = "DAILY LEDGER" Then
                        xPos = 700
                    ElseIf cboType.Text = "DAILY STATEMENT" Then
                        xPos = 580
                    Else
                        xPos = 620
                    End If

                    If Val(DataGridView1.Rows(i).Cells(j).Value) > 0 Then
                        e.Graphics.DrawString(FormatNumber(Val(DataGridView1.Rows(i).Cells(j).Value), 2), pFont, Brushes.Black, xPos - e.Graphics.MeasureString(FormatNumber(Val(DataGridView1.Rows(i).Cells(j).Value), 2), pFont).Width, yPos)
                    Else
                        e.Graphics.DrawString(DataGridView1.Rows(i).Cells(j).Value, pFont, Brushes.Black, xPos - e.Graphics.MeasureString(DataGridView1.Rows(i).Cells(j).Value, pFont).Width, yPos)
                    End If


                ElseIf j = 6 Then
                    If cboType.Text = "DAILY LEDGER" Then
                        xPos = 760
                    ElseIf cboType.Text = "DAILY STATEMENT" Then
                        xPos = 650
                    Else
                        xPos = 700
                    End If

                    If Val(DataGridView1.Rows(i).Cells(j).Value) > 0 Then
                        e.Graphics.DrawString(FormatNumber(Val(DataGridView1.Rows(i).Cells(j).Value), 2), pFont, Brushes.Black, xPos - e.Graphics.MeasureString(FormatNumber(Val(DataGridView1.Rows(i).Cells(j).Value), 2), pFont).Width, yPos)
                    Else
                        e.Graphics.DrawString(DataGridView1.Rows(i).Cells(j).Value, pFont, Brushes.Black, xPos - e.Graphics.MeasureString(DataGridView1.Rows(i).Cells(j).Value, pFont).Width, yPos)
                    End If

                ElseIf j = 7 Then
                    If cboType.Text = "DAILY LEDGER" Then
                        xPos = 820
                    ElseIf cboType.Text = "DAILY STATEMENT" Then
                        xPos = 720
                    Else
                        xPos = 800
                    End If

                    If Val(DataGridView1.Rows(i).Cells(j).Value) > 0 Then
                        e.Graphics.DrawString(FormatNumber(Val(DataGridView1.Rows(i).Cells(j).Value), 2), pFont, Brushes.Black, xPos - e.Graphics.MeasureString(FormatNumber(Val(DataGridView1.Rows(i).Cells(j).Value), 2), pFont).Width, yPos)
                    Else
                        e.Graphics.DrawString(DataGridView1.Rows(i).Cells(j).Value, pFont, Brushes.Black, xPos - e.Graphics.MeasureString(DataGridView1.Rows(i).Cells(j).Value, pFont).Width, yPos)
                    End If


                ElseIf j = 8 Then
                    ' Column 8 prints only for "DAILY STATEMENT", left-aligned at 730. Columns
                    ' past 8 are never drawn.
                    If cboType.Text = "DAILY STATEMENT" Then
                        xPos = 730
                        e.Graphics.DrawString(DataGridView1.Rows(i).Cells(j).Value, pFont, Brushes.Black, xPos, yPos)
                    End If

                End If
            Next
        Next
    End Sub

    Private Sub DataGridView1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick
    End Sub

    Private Sub DataGridView1_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        ' Double-clicking a column 1 cell whose numeric value is above 100000 opens FrmBill with
        ' that value in its bill box.
        If DataGridView1.CurrentCell.ColumnIndex = 1 And Val(DataGridView1.CurrentCell.Value) > 100000 Then
            FrmBill.Show()
            FrmBill.BringToFront()
            FrmBill.TxtBill.Text = DataGridView1.CurrentCell.Value
        End If
    End Sub

    ''' <summary>
    ''' The schema name comes from mdiform.ClientID by concatenation, while every row value is
    ''' passed as a parameter.
    ''' </summary>
    Private Sub SaveDayEnd()
        Query = "INSERT INTO  `" & mdiform.ClientID & "`.`Closing` (`Date`,`PCount`,`Sale`,`Discount`,`Receipt`,`OldReceipt`)VALUES("
        Query = Query & "@Date,@PCount,@Sale,@Discount,@Receipt,@OldReceipt)"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            ' The stored timestamp joins the date chosen in DtpFromDate with the current time of
            ' day.
            cmd.Parameters.AddWithValue("@Date", Format(DtpFromDate.Value, "yyyy-MM-dd") & Format(Now, " H:mm:ss"))
            cmd.Parameters.AddWithValue("@PCount", TBills)
            cmd.Parameters.AddWithValue("@Sale", CSale)
            cmd.Parameters.AddWithValue("@Discount", CDiscount)
            cmd.Parameters.AddWithValue("@Receipt", CReceipt)
            cmd.Parameters.AddWithValue("@OldReceipt", OReceipt)
            Dim sres As Integer
            sres = cmd.ExecuteNonQuery()
            ' When zero rows are affected, a message is shown. Only MySqlException is caught, so
            ' other errors propagate after Finally disposes cn.
            If sres > 0 Then
            Else
                MsgBox("Record is not Inserted")
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
    End Sub

End Class
