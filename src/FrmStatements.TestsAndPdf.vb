' Fills the statements grid with report data and exports that grid to a PDF on the desktop.
' BtnView_Click reads the report type from cboType and calls the matching loader. For daily
' statements it also decides whether btnEmailAcc is enabled. For the two test reports it calls
' LoadTestsWise, which queries MySQL and writes a grey title row, a light-blue header row and one
' row per test into DataGridView1. PDFStatment then walks DataGridView1 and uses each row's
' background colour to decide how the row is drawn, so those colours must stay in step with the
' loaders. The methods share class fields such as cn, read, Query, raw, xPos and yPos.
Imports MySql.Data.MySqlClient
Imports PdfSharp
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Partial Public Class FrmStatements
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Counts how often each test appears on bills dated within the picker range, skipping bills
    ''' whose status is -1. Type "BILLED" counts only tests whose rate is not 0.00, and any other
    ''' value counts every test.
    ''' </summary>
    Private Sub LoadTestsWise(ByVal Type As String)

        DataGridView1.Rows.Clear()
        With cboParty
            ' cboParty doubles as a test-name filter. When it is empty its items are cleared so
            ' this query can refill them. When it holds a name, the items are kept and only that
            ' test is listed.
            If .Text = "" Then .Items.Clear()
        End With
        Try
            cn.Open()
            ' Closes the shared reader from an earlier query, because the connection can have only
            ' one open reader at a time.
            read.Close()

            If Type = "BILLED" Then
                Query = "SELECT  a.`TestName`, a.`Rate`,  Count(a.`TestName`) as `tCount` "
                ' The non-zero rate condition keeps free tests out of the billed report.
                Query = Query & " From (Select `BillNo`, `TestName`, `Rate` from `Obratec`.`Tests` where `Rate` <> '0.00') a "
                ' Test rows with no matching bill get a null Date, which then fails the BETWEEN
                ' test below. Tests on bills with status -1 drop out the same way.
                Query = Query & " Left Join (Select `BillNo`, Date(`Date`) as `Date` from `Obratec`.`Bill` where `status` <>'-1') b Using (`BillNo`) "
                ' Rows are grouped by test name and sorted with the most frequent test first.
                Query = Query & " where date(`Date`) between date('" & Format(DtpFromDate.Value, "yyyy-MM-dd") & "') and date('" & Format(DtpToDate.Value, "yyyy-MM-dd") & "')  Group By `Testname`  order by `tCount`  Desc;"
            Else
                Query = "SELECT  a.`TestName`, a.`Rate`,  Count(a.`TestName`) as `tCount` "
                Query = Query & " From (Select `BillNo`, `TestName`, `Rate` from `Obratec`.`Tests`) a "
                Query = Query & " Left Join (Select `BillNo`, Date(`Date`) as `Date` from `Obratec`.`Bill` where `status` <>'-1') b Using (`BillNo`) "
                Query = Query & " where date(`Date`) between date('" & Format(DtpFromDate.Value, "yyyy-MM-dd") & "') and date('" & Format(DtpToDate.Value, "yyyy-MM-dd") & "')  Group By `Testname`  order by `tCount`  Desc;"
            End If

            Dim shcmd As New MySqlCommand(Query, cn)
            read = shcmd.ExecuteReader

            If read.HasRows Then
                ' Title row. Its DimGray back colour is the marker PDFStatment uses to draw it
                ' bold and centred.
                raw = New String() {" ", "TESTS " & Type, "FROM : " & Format(DtpFromDate.Value, "dd-MMM-yyyy"), " TO: " & Format(DtpToDate.Value, "dd-MMM-yyyy")}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.DimGray
                ' Rows(0) is this title row because the grid was cleared at the start.
                DataGridView1.Rows(0).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)

                ' Header row, offset two columns so the labels line up with the data cells.
                ' PDFStatment recognises its AliceBlue colour and draws it in bold.
                raw = New String() {"", "", "TestName", "Rate", "Test Count", "Amount"}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(1).DefaultCellStyle.BackColor = Color.AliceBlue
                DataGridView1.Rows(1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)

                While read.Read
                    ' With a filter set, only the exact matching test is added and the combo items
                    ' are left untouched.
                    If cboParty.Text <> "" Then
                        If read.Item("TestName") = cboParty.Text Then
                            ' The amount is worked out here rather than in SQL, for example a rate
                            ' of 150 with a tCount of 4 gives 600.
                            raw = New String() {"", "", read.Item("TestName"), read.Item("Rate"), read.Item("tCount"), read.Item("Rate") * read.Item("tCount")}
                            DataGridView1.Rows.Add(raw)
                        End If
                    Else
                        raw = New String() {"", "", read.Item("TestName"), read.Item("Rate"), read.Item("tCount"), read.Item("Rate") * read.Item("tCount")}
                        DataGridView1.Rows.Add(raw)
                        ' Adds each test name to the filter list at most once.
                        If Not cboParty.Items.Contains(read.Item("TestName")) Then cboParty.Items.Add(read.Item("TestName"))
                    End If
                End While
            End If
            ' The column widths depend on the report type.
            If Type = "BILLED" Then
                DataGridView1.Columns(1).Width = 120
                DataGridView1.Columns(2).Width = 300
                DataGridView1.Columns(3).Width = 150
            Else
                DataGridView1.Columns(1).Width = 180
                DataGridView1.Columns(2).Width = 300
                DataGridView1.Columns(3).Width = 150
            End If

            cn.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            ' The connection is disposed whether the query succeeded or not. Only MySqlException
            ' is caught here.
            cn.Dispose()
        End Try
    End Sub

    Private Sub BtnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnView.Click
        ' A daily statement covers exactly one day. Any other range shows a message and returns
        ' before anything is loaded.
        If cboType.Text = "DAILY STATEMENT" Then
            If DtpFromDate.Value.Date = DtpToDate.Value.Date Then
                ' Enables email before loading when these all hold: the day-end date is earlier
                ' than the selected day, there are bills, and either Status is 1 or lblDayEnd does
                ' not already show this date.
                If CDate(mdiform.DayEndDate) < DtpToDate.Value Then
                    If Not NoBills Then
                        If mdiform.Status = 1 Then
                            btnEmailAcc.Enabled = True
                        ElseIf lblDayEnd.Text <> Format(DtpFromDate.Value, "yyyy-MM-dd") Then
                            btnEmailAcc.Enabled = True
                        End If
                    End If
                End If
            Else
                MsgBox("Day End Can Done Only For One Day.", MsgBoxStyle.Information)
                Exit Sub
            End If
            LoadDailySTT()
            ' After loading, the email button is re-evaluated. The branches are tested in order,
            ' so the first matching one wins.
            If DailySTTSuccess Then
                ' Disables email when Status is not 1 and the day already closed is this past day
                ' or a later one.
                If DtpToDate.Value < Now.Date And mdiform.Status <> 1 And CDate(mdiform.DayEndDate) = DtpToDate.Value.Date Then
                    btnEmailAcc.Enabled = False
                ElseIf CDate(mdiform.DayEndDate) > DtpToDate.Value And mdiform.Status <> 1 Then
                    btnEmailAcc.Enabled = False
                ElseIf chkDetailed.Checked Then
                    If DtpFromDate.Value.Date = DtpToDate.Value.Date Then
                        If lblDayEnd.Text <> Format(DtpFromDate.Value, "yyyy-MM-dd") Then
                            If Not NoBills Then btnEmailAcc.Enabled = True
                        End If
                    End If
                Else
                    btnEmailAcc.Enabled = False
                End If
            Else
                btnEmailAcc.Enabled = False
            End If
            ' A selected end date in the future disables email, whatever the branches above set.
            If DtpToDate.Value.Date > Now.Date Then
                btnEmailAcc.Enabled = False
            End If
        ElseIf cboType.Text = "DAILY LEDGER" Then
            LoadDailyLedger()
            btnEmailAcc.Enabled = False
        ElseIf cboType.Text = "CANCELLED BILLS" Then
            ' The cancelled-bills report clears the test filter before loading.
            cboParty.Text = ""
            LoadCancelled()
            btnEmailAcc.Enabled = False
        ElseIf cboType.Text = "PENDING" Then
            LoadPending()
            btnEmailAcc.Enabled = False
        ElseIf cboType.Text = "PAYMENTS" Then
            LoadPayments()
            btnEmailAcc.Enabled = False
        ElseIf cboType.Text = "TESTS BILLED" Then
            LoadTestsWise("BILLED")
            btnEmailAcc.Enabled = False
        ElseIf cboType.Text = "TESTS PROCESSED" Then
            LoadTestsWise("PROCESSED")
            btnEmailAcc.Enabled = False
        ElseIf cboType.Text = "OPENED AND CLOSED" Then
            LoadOpenClose()
            btnEmailAcc.Enabled = False
        End If
    End Sub

    Private Sub PDFStatment()
        ' yPos goes up by 15 before each row is drawn, so the first row sits at 35.
        yPos = 20

        'Declare the pdf.
        Dim pdf As New PdfDocument
        pdf.Info.Title = "Created with GarnoNex"

        'Declare the font.
        Dim fontName As String = mdiform.rptFontname
        ' The PDF uses a font two points smaller than the configured report font.
        Dim fontSize As Integer = mdiform.rptFontsize - 2
        Dim FONT = New XFont(fontName, fontSize)
        Dim pg As PdfPage
        Dim esta As Integer = 0
        Dim gfx As XGraphics
        pg = pdf.AddPage()
        pg.Size = PageSize.A4
        gfx = XGraphics.FromPdfPage(pg)
        For RowNo As Integer = 0 To DataGridView1.Rows.Count - 1
            Dim BottomText As String
            yPos = yPos + 15
            Dim textSize As XSize
            Dim pozX As Single
            ' Starts a new A4 page once yPos reaches 820. Starting from 20, rows land at 35, 50
            ' and so on up to 815, so the first page holds 53 rows. Later pages restart at 40 and
            ' break after 805, which gives 52 rows each.
            If yPos >= 820 Then
                yPos = 40
                pg = pdf.AddPage()
                pg.Size = PageSize.A4
                gfx = XGraphics.FromPdfPage(pg)
            End If
            ' The title row joins cells 0 to 4 into one string and centres it on x = 300. For
            ' example, text 200 points wide starts at x = 200.
            If DataGridView1.Rows(RowNo).DefaultCellStyle.BackColor = Color.DimGray Then
                FONT = New XFont(fontName, fontSize, XFontStyle.Bold)
                ' The box spans x 25 to 590 and starts 10 points above the text baseline. Each box
                ' is 15 tall, so neighbouring rows touch.
                gfx.DrawRectangle(Pens.Silver, 25, yPos - 10, 565, 15)
                BottomText = DataGridView1.Rows(RowNo).Cells(0).Value & " " & DataGridView1.Rows(RowNo).Cells(1).Value & " " & DataGridView1.Rows(RowNo).Cells(2).Value & _
                            " " & DataGridView1.Rows(RowNo).Cells(3).Value & " " & DataGridView1.Rows(RowNo).Cells(4).Value
                textSize = gfx.MeasureString(BottomText, FONT)
                pozX = Convert.ToSingle(300 - (textSize.Width / 2))
            ElseIf DataGridView1.Rows(RowNo).DefaultCellStyle.BackColor = Color.AliceBlue Then
                FONT = New XFont(fontName, fontSize, XFontStyle.Bold)
                gfx.DrawRectangle(Pens.Silver, 25, yPos - 10, 565, 15)
                ' An empty BottomText tells the column loop to draw the cells one by one.
                BottomText = ""
            Else
                FONT = New XFont(fontName, fontSize)
                gfx.DrawRectangle(Pens.Silver, 25, yPos - 10, 565, 15)
                BottomText = ""
            End If
            For ColumnNo As Integer = 0 To DataGridView1.ColumnCount - 1
                If BottomText <> "" Then
                    gfx.DrawString(BottomText, FONT, Brushes.Black, pozX, yPos)
                Else
                    ' Columns 0 to 3 are left-aligned at fixed x positions. Empty cells are
                    ' skipped.
                    If ColumnNo = 0 Then
                        xPos = 30
                        If DataGridView1.Rows(RowNo).Cells(ColumnNo).Value <> Nothing Then
                            gfx.DrawString(DataGridView1.Rows(RowNo).Cells(ColumnNo).Value, FONT, Brushes.Black, xPos, yPos)
                        End If
                    ElseIf ColumnNo = 1 Then
                        xPos = 90
                        If DataGridView1.Rows(RowNo).Cells(ColumnNo).Value <> Nothing Then
                            gfx.DrawString(DataGridView1.Rows(RowNo).Cells(ColumnNo).Value, FONT, Brushes.Black, xPos, yPos)
                        End If
                    ElseIf ColumnNo = 2 Then
                        xPos = 150
                        If DataGridView1.Rows(RowNo).Cells(ColumnNo).Value <> Nothing Then
                            ' Columns 2 and 3 are cut to their first 20 characters so they do not
                            ' run into the next column.
                            gfx.DrawString(Mid(DataGridView1.Rows(RowNo).Cells(ColumnNo).Value, 1, 20), FONT, Brushes.Black, xPos, yPos)
                        End If
                    ElseIf ColumnNo = 3 Then
                        xPos = 250
                        If DataGridView1.Rows(RowNo).Cells(ColumnNo).Value <> Nothing Then
                            gfx.DrawString(Mid(DataGridView1.Rows(RowNo).Cells(ColumnNo).Value, 1, 20), FONT, Brushes.Black, xPos, yPos)
                        End If
                    ElseIf ColumnNo = 4 Then
                        ' Columns 4 to 7 are right-aligned: the measured text width is subtracted
                        ' from xPos so the text ends at that x. Values that parse as positive
                        ' numbers are printed with two decimals, for example 600 becomes 600.00.
                        ' Other values, such as header labels, are printed as they are.
                        xPos = 400
                        If Val(DataGridView1.Rows(RowNo).Cells(ColumnNo).Value) > 0 Then
                            gfx.DrawString(FormatNumber(Val(DataGridView1.Rows(RowNo).Cells(ColumnNo).Value), 2), FONT, Brushes.Black, xPos - gfx.MeasureString(FormatNumber(Val(DataGridView1.Rows(RowNo).Cells(ColumnNo).Value), 2), FONT).Width, yPos)
                        ElseIf DataGridView1.Rows(RowNo).Cells(ColumnNo).Value <> Nothing Then
                            gfx.DrawString(DataGridView1.Rows(RowNo).Cells(ColumnNo).Value, FONT, Brushes.Black, xPos - gfx.MeasureString(DataGridView1.Rows(RowNo).Cells(ColumnNo).Value, FONT).Width, yPos)
                        End If
                    ElseIf ColumnNo = 5 Then
                        xPos = 450
                        If Val(DataGridView1.Rows(RowNo).Cells(ColumnNo).Value) > 0 Then
                            gfx.DrawString(FormatNumber(Val(DataGridView1.Rows(RowNo).Cells(ColumnNo).Value), 2), FONT, Brushes.Black, xPos - gfx.MeasureString(FormatNumber(Val(DataGridView1.Rows(RowNo).Cells(ColumnNo).Value), 2), FONT).Width, yPos)
                        ElseIf DataGridView1.Rows(RowNo).Cells(ColumnNo).Value <> Nothing Then
                            gfx.DrawString(DataGridView1.Rows(RowNo).Cells(ColumnNo).Value, FONT, Brushes.Black, xPos - gfx.MeasureString(DataGridView1.Rows(RowNo).Cells(ColumnNo).Value, FONT).Width, yPos)
                        End If
                    ElseIf ColumnNo = 6 Then
                        xPos = 510
                        If Val(DataGridView1.Rows(RowNo).Cells(ColumnNo).Value) > 0 Then
                            gfx.DrawString(FormatNumber(Val(DataGridView1.Rows(RowNo).Cells(ColumnNo).Value), 2), FONT, Brushes.Black, xPos - gfx.MeasureString(FormatNumber(Val(DataGridView1.Rows(RowNo).Cells(ColumnNo).Value), 2), FONT).Width, yPos)
                        ElseIf DataGridView1.Rows(RowNo).Cells(ColumnNo).Value <> Nothing Then
                            gfx.DrawString(DataGridView1.Rows(RowNo).Cells(ColumnNo).Value, FONT, Brushes.Black, xPos - gfx.MeasureString(DataGridView1.Rows(RowNo).Cells(ColumnNo).Value, FONT).Width, yPos)
                        End If
                    ElseIf ColumnNo = 7 Then
                        xPos = 580
                        If Val(DataGridView1.Rows(RowNo).Cells(ColumnNo).Value) > 0 Then
                            gfx.DrawString(FormatNumber(Val(DataGridView1.Rows(RowNo).Cells(ColumnNo).Value), 2), FONT, Brushes.Black, xPos - gfx.MeasureString(FormatNumber(Val(DataGridView1.Rows(RowNo).Cells(ColumnNo).Value), 2), FONT).Width, yPos)
                        ElseIf DataGridView1.Rows(RowNo).Cells(ColumnNo).Value <> Nothing Then
                            gfx.DrawString(DataGridView1.Rows(RowNo).Cells(ColumnNo).Value, FONT, Brushes.Black, xPos - gfx.MeasureString(DataGridView1.Rows(RowNo).Cells(ColumnNo).Value, FONT).Width, yPos)
                        End If
                    End If
                End If
            Next
        Next

        ' The file is saved to the desktop under a name built from the report type and both picker
        ' dates.
        Dim pdfFilename As String = My.Computer.FileSystem.SpecialDirectories.Desktop & "\" & cboType.Text & "-" & Format(DtpFromDate.Value, "dd-MMMyyyy") & "-To-" & Format(DtpToDate.Value, "dd-MMM-yyyy") & ".pdf"

        'Save the document.
        pdf.Save(pdfFilename)
        MsgBox("File Saved to - " & My.Computer.FileSystem.SpecialDirectories.Desktop, MsgBoxStyle.OkOnly)
    End Sub

End Class
