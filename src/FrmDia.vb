' Lists one day's lab bills, groups each bill's tests under a sample serial in a grid, and prints
' a work list and barcode labels from that grid. Changing the date or CAT1 calls LoadBills, which
' puts the range's first and last bill numbers into FirtsBill and LastBill. LoadTests then walks
' every bill number between them, asking GetCategory for each test's category and serial digit and
' GetPatientDetails for the header text. DataGridView1 is the only hand-off: the work-list
' PrintPage handler and both barcode buttons read its rows back and tell headers from tests by the
' LightGray back colour, so that colour must stay the same in all of them. Work-list pages depend
' on TStart, PSize and TCountPrint being set in BtnPrint_Click before Print, and labels depend on
' PrintThisBarcode saving SampleID.jpg and the Print* fields before PrintBar prints.
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices

Public Class FrmDia
    Inherits System.Windows.Forms.Form
    Dim Query As String
    ''' <summary>
    ''' Main connection, used by LoadBills and LoadTests; the server address and port are read from
    ''' mdiform when the form is built.
    ''' </summary>
    Dim cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_DB_PASSWORD;database=Obratec")
    Dim read As MySqlDataReader
    Dim Query1 As String
    ''' <summary>
    ''' Second connection for GetCategory and GetPatientDetails. They run while LoadTests still has
    ''' a reader open on cn, and a MySqlConnection allows only one open reader at a time.
    ''' </summary>
    Dim cn1 As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_DB_PASSWORD;database=Obratec")
    Dim read1 As MySqlDataReader
    Dim raw() As String
    Private FontName As String = mdiform.rptFontname
    ''' <summary>
    ''' Report fonts are scaled from mdiform.rptFontsize: for 12, pFont, bFont, uFont, buFont and
    ''' piFont are 10, the small fonts are 8 and BigFont is 14.
    ''' </summary>
    Private FontSize As Integer = mdiform.rptFontsize - 2
    Private pFont As New Font(FontName, FontSize)
    Private sFont As New Font(FontName, FontSize - 2)
    Private pageNumFont As New Font(FontName, FontSize - 2)
    Private CommentFont As New Font(FontName, FontSize - 2, FontStyle.Italic)

    Private bFont As New Font(FontName, FontSize, FontStyle.Bold)
    Private uFont As New Font(FontName, FontSize, FontStyle.Underline)
    Private buFont As New Font(FontName, FontSize, FontStyle.Bold Or FontStyle.Underline)
    Private piFont As New Font(FontName, FontSize, FontStyle.Italic)
    Private BigFont As New Font(FontName, FontSize + 4)

    Private LMargin As Integer
    Private RMargin As Integer
    Private TMargin As Integer
    Private BMargin As Integer

    Private PageNumber As Integer
    Private TotalPages As Integer

    Private xPos As Single = 160
    Private yPos As Single = 0
    Private x As Integer = 0

    Dim SendBills As String
    Dim TestNames As String = ""
    Dim BiolineList As New List(Of String())
    ''' <summary>
    ''' Index of the first grid row the next printed page draws. It starts at 1 to skip the caption
    ''' row, and each page-break moves it past the last row drawn.
    ''' </summary>
    Dim TStart As Integer = 1
    ''' <summary>
    ''' True only until the first page is drawn, so the test-count summary appears on page one only.
    ''' </summary>
    Dim TCountPrint As Boolean
    ''' <summary>
    ''' Y limit in hundredths of an inch, past which PrintPage ends the current page.
    ''' </summary>
    Dim PSize As Integer
    Dim Selected As Boolean = False
    ''' <summary>
    ''' Horizontal offset added to every x position on the work list; it stays 0 here.
    ''' </summary>
    Dim LShift As Integer = 0
    Dim PrintAll As Boolean
    Dim PrintsDate As String
    Dim PrintName As String
    Dim PrintCode As String
    Dim PrintTests As String

    Public Sub New()
        InitializeComponent()
        Me.MdiParent = mdiform
    End Sub

    Private Sub FrmDia_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = 50
        Me.Top = 50

        ' Setting DtpToDate fires its ValueChanged handler, which copies the date to DtpFromDate
        ' when they differ, and that in turn loads the grid.
        DtpToDate.Value = Date.Today
        DtpFromDate.Value = Date.Today
    End Sub

    ''' <summary>
    ''' Fills FirtsBill and LastBill with the lowest and highest bill numbers dated within the
    ''' picked range.
    ''' </summary>
    Private Sub LoadBills()
        Try
            cn.Open()
            ' IFNULL turns an empty day into 0 for both ends, so LoadTests then loops over bill 0
            ' only.
            Query = "SELECT ifnull(min(`billno`),0) as `sBill`, ifnull(max(`billno`),0) as `eBill`  FROM `obratec`.`bill` where date(`Date`) between date(@FromDate) and date(@ToDate);"
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@FromDate", Format(DtpFromDate.Value, "yyyy-MM-dd"))
            cmd.Parameters.AddWithValue("@ToDate", Format(DtpToDate.Value, "yyyy-MM-dd"))
            read = cmd.ExecuteReader
            If read.HasRows Then
                While (read.Read())
                    ' Both aggregates return exactly one row, so the loop assigns once.
                    FirtsBill.Text = read("sBill")
                    LastBill.Text = read("eBill")
                End While
            End If

            read.Close()
            cn.Close()
        Catch MyEx As MySqlException
            MessageBox.Show("Cannot connect to database: " & MyEx.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the grid for one category ("1" or "2"). It adds one LightGray header row (bill
    ''' number, serial, patient details) each time the serial changes within a bill, then one row
    ''' per test with the test name in column 2.
    ''' </summary>
    Private Sub LoadTests(ByVal Category As String)
        DataGridView1.Rows.Clear()
        Try
            cn.Open()
            ' The range is walked only when both bill boxes hold text; otherwise the grid is left
            ' with no rows at all.
            If FirtsBill.Text <> "" And LastBill.Text <> "" Then
                ' Row 0 is a caption row. The print loop starts at TStart, which is 1, and the barcode
                ' loops start at 1, to skip it.
                raw = New String() {"BillNo", "Barcode", "PatientName"}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(0).DefaultCellStyle.BackColor = Color.AliceBlue
                DataGridView1.Rows(0).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                TestNames = ""
                ' Every number from first to last is tried, including numbers with no tests, which
                ' add nothing.
                For BillNo As Double = Val(FirtsBill.Text) To Val(LastBill.Text)
                    ' TestIDs containing the letter G are left out of the grid and of the printed
                    ' counts.
                    Query = "SELECT `TestID`,`TestName` FROM obratec.tests WHERE BILLNO = @BillNo and instr(`TestID`,'G')=0;"
                    Dim cmd As New MySqlCommand(Query, cn)
                    cmd.Parameters.AddWithValue("@BillNo", BillNo.ToString)
                    read = cmd.ExecuteReader
                    If read.HasRows Then
                        ' Serial restarts for each bill, so a bill always gets its own header even
                        ' if the digit repeats across bills.
                        Dim Serial As String = ""
                        While (read.Read())
                            ' GetCategory returns "category|digit". When it returns "0" or a bare
                            ' category of 0, part 0 is "0", which never equals "1" or "2", so part
                            ' 1 is never read.
                            Dim CatStrs As String = GetCategory(read("TestID"))
                            If CatStrs.Split("|"c)(0) = Category Then
                                ' Serial is digit + last 4 chars of BioLineCode + bill number,
                                ' e.g. digit 1, BioLineCode "XY1234", bill 57 gives "1123457". A
                                ' new header is added whenever consecutive tests of a bill give a
                                ' different serial.
                                If Serial <> CatStrs.Split("|"c)(1) & mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) & BillNo.ToString Then
                                    Serial = CatStrs.Split("|"c)(1) & mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) & BillNo.ToString
                                    raw = New String() {BillNo, Serial, GetPatientDetails(BillNo.ToString)}
                                    DataGridView1.Rows.Add(raw)
                                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightGray
                                    raw = New String() {"", "", read("TestName")}
                                    DataGridView1.Rows.Add(raw)
                                    ' TestNames collects every test name with a trailing comma.
                                    ' The print summary counts them, so it must be rebuilt on each
                                    ' load.
                                    TestNames = TestNames & read("TestName") & ","
                                Else
                                    raw = New String() {"", "", read("TestName")}
                                    DataGridView1.Rows.Add(raw)
                                    TestNames = TestNames & read("TestName") & ","
                                End If
                            End If
                        End While
                    End If
                    read.Close()
                Next

            End If
            cn.Close()
        Catch MyEx As MySqlException
            MessageBox.Show("Cannot connect to database: " & MyEx.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Looks up the test's Category and Section in the client database and returns
    ''' "Category|digit". The digit is 3 for the biochemistry-type sections (9 for test 633), 1 for
    ''' HAEMATOLOGY, 2 for urine, stool, semen, microbiology and culture, and 8 for any other
    ''' section.
    ''' </summary>
    Private Function GetCategory(ByVal TestCode As String) As String
        Dim Category As String = ""
        Query1 = "SELECT `Category`,`Section` FROM `" & mdiform.ClientID & "`.`TestDetails` where `TestID`=@TestID limit 1"
        Try
            cn1.Open()
            Dim cmd1 As New MySqlCommand(Query1, cn1)
            cmd1.Parameters.AddWithValue("@TestID", TestCode)
            read1 = cmd1.ExecuteReader
            If read1.HasRows Then
                While (read1.Read())
                    ' A category of 0 is returned alone, without a "|digit" part.
                    If read1("Category") = 0 Then
                        Category = read1("Category")
                    Else
                        If read1("Section") = "BIOCHEMISTRY" Or read1("Section") = "SEROLOGY" Or read1("Section") = "ENDOCRINOLOGY" Or read1("Section") = "INFECTIOUS" Or read1("Section") = "KIDNEY FUNCTION TEST" Or read1("Section") = "HORMONES" Or read1("Section") = "IMMUNOLOGY" Or read1("Section") = "LIVER FUNCTION TEST" Or read1("Section") = "ELECTROLYTES" Then
                            If TestCode = "633" Then
                                Category = read1("Category") & "|" & "9"
                            Else
                                Category = read1("Category") & "|" & "3"
                            End If
                        ElseIf read1("Section") = "HAEMATOLOGY" Then
                            Category = read1("Category") & "|" & "1"
                        ElseIf read1("Section") = "URINE" Or read1("Section") = "SEMEN ANALYSIS" Or read1("Section") = "STOOL ANALYSIS" Or read1("Section") = "MICROBIOLOGY" Or read1("Section") = "CULTURE" Then
                            Category = read1("Category") & "|" & "2"
                        ElseIf read1("Section") = "SEMEN ANALYSIS" Or read1("Section") = "STOOL ANALYSIS" Then
                            Category = read1("Category") & "|" & "2"
                        Else
                            Category = read1("Category") & "|" & "8"
                        End If
                    End If
                End While
            Else
                ' A test with no TestDetails row is reported as category "0", which LoadTests
                ' never matches.
                Category = "0"
            End If
            read1.Close()
            cn1.Close()
        Catch MyEx As MySqlException
            MessageBox.Show("Cannot connect to database: " & MyEx.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn1.Dispose()
        End Try
Exitpoint:
        Return Category
    End Function

    ''' <summary>
    ''' Builds the header text "Title Name (age / sex)" for a bill from its customer row. It returns
    ''' "" when the bill has no row or the query fails.
    ''' </summary>
    Private Function GetPatientDetails(ByVal BillNo As String) As String
        Dim Details As String = ""
        Try
            Query1 = "SELECT `bill`.`cid`,`customer`.`Title`,`customer`.`Name`,`customer`.`age`,`customer`.`month`,`customer`.`sex` FROM `" & mdiform.ClientID & "`.`bill` " &
                "left join `" & mdiform.ClientID & "`.`customer` on `bill`.`cid` =`customer`.`cid` WHERE `billno` = @BillNo;"
            cn1.Open()
            Dim cmd1 As New MySqlCommand(Query1, cn1)
            cmd1.Parameters.AddWithValue("@BillNo", BillNo)
            read1 = cmd1.ExecuteReader()
            Dim cAge As String
            Dim cMonth As String
            Dim cSex As String = ""
            If read1.HasRows Then
                While (read1.Read())
                    ' Sex comes back as the text "True" or "False", shown as M or F; any other
                    ' value is printed as stored.
                    If Trim(read1("Sex")) = "True" Then
                        cSex = "M"
                    ElseIf Trim(read1("Sex")) = "False" Then
                        cSex = "F"
                    Else
                        cSex = Trim(read1("Sex"))
                    End If

                    ' An age of 0 is left out, so only months show, e.g. age 0, month 6 gives "(6
                    ' / F)".
                    If Not Trim(read1("Age")) = 0 Then
                        cAge = Trim(read1("Age")) & "Y"
                    Else
                        cAge = ""
                    End If

                    ' Months follow the age after " / " only when an age is shown, e.g. age 30,
                    ' month 2, male gives "(30Y / 2 / M)"; age 30 with no month gives "(30Y / M)".
                    If Not Trim(read1("Month")) = "" Then
                        If cAge = "" Then
                            cMonth = Trim(read1("Month"))
                        Else
                            cMonth = " / " & Trim(read1("Month"))
                        End If
                    Else
                        cMonth = ""
                    End If

                    If Not Trim(read1("Title")) = "" Then
                        Details = Trim(read1("Title")) & " " & Trim(read1("Name")) & " (" & cAge & cMonth & " / " & cSex & ")"
                    Else
                        Details = Trim(read1("Name")) & " (" & cAge & cMonth & " / " & cSex & ")"
                    End If
                End While
            Else
                Details = ""
            End If
            read1.Close()
            cn1.Close()
        Catch MyEx As MySqlException
            MessageBox.Show("Cannot connect to database: " & MyEx.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn1.Dispose()
        End Try
Exitpoint:
        Return Details
    End Function

    ''' <summary>
    ''' The range is always a single day: the To date is forced to match, and the grid then reloads
    ''' for the checked category.
    ''' </summary>
    Private Sub DtpFromDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DtpFromDate.ValueChanged
        If DtpFromDate.Value <> DtpToDate.Value Then
            DtpToDate.Value = DtpFromDate.Value
        End If
        LoadBills()
        If CAT1.Checked = True Then
            LoadTests("1")
        Else
            LoadTests("2")
        End If
    End Sub

    ''' <summary>
    ''' Copying to DtpFromDate fires its handler, which does the reload. When the dates already
    ''' match, nothing is reloaded.
    ''' </summary>
    Private Sub DtpToDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DtpToDate.ValueChanged
        If DtpToDate.Value <> DtpFromDate.Value Then
            DtpFromDate.Value = DtpToDate.Value
        End If
    End Sub

    Private Sub BtnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnView.Click
        If CAT1.Checked = True Then
            LoadTests("1")
        Else
            LoadTests("2")
        End If
    End Sub

    ''' <summary>
    ''' Reloads the grid so the work list matches the current date and category, then sizes the
    ''' paper to the row count and prints.
    ''' </summary>
    Private Sub BtnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnPrint.Click
        BtnView.PerformClick()
        TCountPrint = True
        TStart = 1
        PrintDocument1.PrinterSettings.PrinterName = My.Settings.BillPrinter
        PrintDocument1.DefaultPageSettings.Landscape = False
        ' PaperSize is in hundredths of an inch: 320 wide and 280 plus 20 per grid row tall, e.g.
        ' 5 rows give 380 and a PSize of 280.
        PrintDocument1.DefaultPageSettings.PaperSize = New PaperSize("custom", 320, 280 + (DataGridView1.Rows.Count * 20))
        PSize = PrintDocument1.DefaultPageSettings.PaperSize.Height - 100
        ' Long lists are cut into fixed pages: 20 rows give 680, so PSize is capped at 400 and the
        ' page height at 500.
        If PSize > 400 Then
            PSize = 400
            PrintDocument1.DefaultPageSettings.PaperSize.Height = 500
        End If
        PrintDocument1.Print()
    End Sub

    ''' <summary>
    ''' Draws one work-list page: the lab header and date, then on page one only a two-column count
    ''' of each test, then grid rows from TStart down until the y position passes PSize.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        TMargin = 0
        Dim p As Graphics = e.Graphics
        p.DrawString(mdiform.LabName & " (" & mdiform.LabCode & " - " & mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) & ")", bFont, Brushes.Black, 0 + LShift, TMargin)
        e.Graphics.DrawString(Format(Now, "dd-MMM-yyyy"), pFont, Brushes.Black, 220 + LShift, TMargin)

        Dim yAxis As Integer = 180
        Dim TestYAxis As Integer = TMargin + 10
        Dim LSpace As Integer = 15
        Dim ncol As Integer = 0
        Dim TestCol As Integer = 0 + LShift
        If TCountPrint = True Then
            TCountPrint = False
            ' Groups the comma-split names and counts repeats; the empty item after the trailing
            ' comma is skipped below.
            Dim rData = From item In TestNames.Split(",")
                        Group By item Into Count()
            TestYAxis = TestYAxis + 10
            e.Graphics.DrawLine(Pens.Black, 0, TestYAxis, 300 + LShift, TestYAxis)
            TestYAxis = TestYAxis + 5
            For Each rec In rData
                If rec.item <> "" Then
                    ' An entry that would be wider than 150 in the right column moves to a new
                    ' line in the left column instead.
                    If TestCol = 150 Then
                        If e.Graphics.MeasureString(rec.Count & "- " & rec.item, pFont).Width > 150 Then
                            TestCol = 0 + LShift
                            TestYAxis = TestYAxis + 10
                        End If
                    End If
                    e.Graphics.DrawString(rec.Count, pFont, Brushes.Black, TestCol + 20 - e.Graphics.MeasureString(rec.Count, pFont).Width, TestYAxis)
                    e.Graphics.DrawString("- " & rec.item, pFont, Brushes.Black, TestCol + 20, TestYAxis)
                    ' An entry narrower than 150 in the left column sends the next one to x 150;
                    ' anything else starts a new line.
                    If e.Graphics.MeasureString(rec.Count & "- " & rec.item, pFont).Width < 150 And TestCol = 0 Then
                        TestCol = 150
                    Else
                        TestCol = 0 + LShift
                        TestYAxis = TestYAxis + 10
                    End If
                End If
            Next
        End If

        ' FirstStr starts as Nothing, which VB compares as "", so the first row always takes the
        ' first branch.
        Dim FirstStr As String

        For i = TStart To DataGridView1.Rows.Count - 1
            If FirstStr <> DataGridView1.Rows(i).Cells(2).Value Then
                TestYAxis = TestYAxis + LSpace
                If DataGridView1.Rows(i).DefaultCellStyle.BackColor = Color.LightGray Then
                    ' Header rows split the serial: the first 5 characters in the plain font at x
                    ' 0, the rest in bold at x 32, the patient at x 100, with a rule above.
                    e.Graphics.DrawString(Mid(DataGridView1.Rows(i).Cells(1).Value, 1, 5), pFont, Brushes.Black, 0 + LShift, TestYAxis)
                    e.Graphics.DrawString(Mid(DataGridView1.Rows(i).Cells(1).Value, 6, Len(DataGridView1.Rows(i).Cells(1).Value)), bFont, Brushes.Black, 32 + LShift, TestYAxis)
                    e.Graphics.DrawString(DataGridView1.Rows(i).Cells(2).Value, bFont, Brushes.Black, 100 + LShift, TestYAxis)
                    e.Graphics.DrawLine(Pens.Black, 0, TestYAxis, 300 + LShift, TestYAxis)
                Else
                    e.Graphics.DrawString(DataGridView1.Rows(i).Cells(2).Value, pFont, Brushes.Black, 20 + LShift, TestYAxis)
                End If
                FirstStr = DataGridView1.Rows(i).Cells(2).Value
            Else
                ' A row whose column 2 repeats the previous row's text is drawn at x 0 instead of
                ' indented.
                TestYAxis = TestYAxis + LSpace
                e.Graphics.DrawString(DataGridView1.Rows(i).Cells(2).Value, pFont, Brushes.Black, 0 + LShift, TestYAxis)
            End If

            ' After drawing a row past PSize, the next page resumes at the following row. More
            ' pages are requested only if rows remain.
            If TestYAxis > PSize Then
                TStart = i + 1
                If TStart < DataGridView1.Rows.Count Then
                    e.HasMorePages = True
                End If
                GoTo ExitPoint
            End If
        Next
ExitPoint:
        e.Graphics.DrawString("Prepared By ", pFont, Brushes.Black, 0 + LShift, TestYAxis + 30)
        e.Graphics.PageUnit = GraphicsUnit.Inch
    End Sub

    Private Sub CAT1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CAT1.CheckedChanged
        LoadBills()
        If CAT1.Checked = True Then
            LoadTests("1")
        Else
            LoadTests("2")
        End If
    End Sub

    ''' <summary>
    ''' Prints one label per LightGray header row in the grid, with up to the first 6 characters of
    ''' each of that bill's tests joined by "|" and cut to 25 characters, e.g. "Haemog|Glucos|".
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdAllBarcodes.Click
        Dim CurrCode As String
        Dim CurrName As String
        Dim CurrTests As String
        Dim sb As New System.Text.StringBuilder
        Dim PrintAllBarcodes As MsgBoxResult = MsgBox("Do You Want To Print Barcode For All Bills ?", MsgBoxStyle.YesNo)
        If PrintAllBarcodes = MsgBoxResult.Yes Then
            PrintAll = True
            ' Starts at 1 to skip the caption row. A label is printed only when the next header
            ' arrives or the rows run out, so the tests under a header are complete first.
            For i = 1 To DataGridView1.Rows.Count - 1
                If CurrCode <> DataGridView1.Rows(i).Cells(2).Value Then
                    If DataGridView1.Rows(i).DefaultCellStyle.BackColor = Color.LightGray Then
                        If CurrCode <> "" Then
                            PrintThisBarcode(Format(Now, "dd-MMM-yyyy"), CurrCode, CurrName, Mid(CurrTests, 1, 25), 1)
                            CurrName = ""
                            CurrTests = ""
                            CurrCode = ""
                            CurrName = ""
                            sb = New System.Text.StringBuilder
                        End If
                        ' CurrCode holds the patient text (column 2) and CurrName the serial
                        ' (column 1); PrintThisBarcode's parameter order then puts them into Name
                        ' and Barcode.
                        CurrCode = DataGridView1.Rows(i).Cells(2).Value
                        CurrName = DataGridView1.Rows(i).Cells(1).Value
                        CurrTests = ""
                    Else
                        CurrTests = CurrTests & Mid(DataGridView1.Rows(i).Cells(2).Value, 1, 6) & "|"
                    End If
                End If
            Next
            ' The last bill has no following header, so it is printed here.
            If CurrCode <> "" Then
                PrintThisBarcode(Format(Now, "dd-MMM-yyyy"), CurrCode, CurrName, Mid(CurrTests, 1, 25), 1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same grouping as the all-bills button, but a header only starts a label when its own grid
    ''' row is selected; selecting a test row alone prints nothing.
    ''' </summary>
    Private Sub CmdSelBarcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdSelBarcode.Click
        Dim CurrCode As String
        Dim CurrName As String
        Dim CurrTests As String
        Dim sb As New System.Text.StringBuilder
        Dim PrintSelBarcodes As MsgBoxResult = MsgBox("Do You Want To Print Barcode For Selected Bills ?", MsgBoxStyle.YesNo)
        If PrintSelBarcodes = MsgBoxResult.Yes Then
            For i = 1 To DataGridView1.Rows.Count - 1
                If CurrCode <> DataGridView1.Rows(i).Cells(2).Value Then
                    If DataGridView1.Rows(i).DefaultCellStyle.BackColor = Color.LightGray Then
                        If CurrCode <> "" Then
                            PrintThisBarcode(Format(Now, "dd-MMM-yyyy"), CurrCode, CurrName, Mid(CurrTests, 1, 25), 1)
                            CurrName = ""
                            CurrTests = ""
                            CurrCode = ""
                            CurrName = ""
                            sb = New System.Text.StringBuilder
                        End If
                        ' Tests gathered under an unselected header are dropped when the next
                        ' selected header resets CurrTests.
                        If DataGridView1.Rows(i).Selected Then
                            CurrCode = DataGridView1.Rows(i).Cells(2).Value
                            CurrName = DataGridView1.Rows(i).Cells(1).Value
                            CurrTests = ""
                        End If
                    Else
                        CurrTests = CurrTests & Mid(DataGridView1.Rows(i).Cells(2).Value, 1, 6) & "|"
                    End If
                End If
            Next

            If CurrCode <> "" Then
                PrintThisBarcode(Format(Now, "dd-MMM-yyyy"), CurrCode, CurrName, Mid(CurrTests, 1, 25), 1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Draws one 200 by 100 label: patient text, the date rotated to run down the side, the barcode
    ''' image, the serial and the test list, offset by the saved BarcodeLeft and BarcodeTop.
    ''' </summary>
    Private Sub PrintBar_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintBar.PrintPage
        Dim LeftM As Integer = My.Settings.BarcodeLeft
        Dim TopM As Integer = My.Settings.BarcodeTop

        e.Graphics.DrawString(PrintName, bFont, Brushes.Black, LeftM + 10, TopM)
        Dim cimg As Image
        ' The image is the file PrintThisBarcode saves just before Print; it is disposed and
        ' deleted after drawing.
        cimg = Image.FromFile(Application.UserAppDataPath & "\SampleID.jpg")
        ' After a 90 degree rotation a point (x, y) lands at (-y, x), so with TopM 0 the date
        ' starts at x 180, near the right edge of the label.
        e.Graphics.RotateTransform(90)
        e.Graphics.DrawString(Format(Now, "dd-MMM-yyyy"), sFont, Brushes.Black, LeftM + 15, TopM - 180)
        e.Graphics.ResetTransform()
        e.Graphics.DrawImage(cimg, LeftM, TopM + 15, 170, 40)
        cimg.Dispose()
        System.IO.File.Delete(Application.UserAppDataPath & "\SampleID.jpg")

        e.Graphics.DrawString("Sample ID : ", sFont, Brushes.Black, LeftM + 10, TopM + 55)
        e.Graphics.DrawString(PrintCode, bFont, Brushes.Black, LeftM + 70, TopM + 55)
        e.Graphics.DrawString(PrintTests, sFont, Brushes.Black, LeftM + 10, TopM + 65)
    End Sub

    ''' <summary>
    ''' Saves the barcode image for Barcode, stores the texts PrintBar_PrintPage reads, and prints
    ''' Count labels on the barcode printer.
    ''' </summary>
    Private Sub PrintThisBarcode(ByVal PrintDate As String, ByVal Name As String, ByVal Barcode As String, ByVal Tests As String, ByVal Count As Integer)
        Bcc1.Data = Barcode

        ' Must run before PrintBar.Print, which reads and then deletes this file.
        Bcc1.SaveToFile(Application.UserAppDataPath & "\SampleID.jpg")
        PrintsDate = PrintDate
        PrintName = Name
        PrintCode = Barcode
        PrintTests = Tests

        PrintBar.PrinterSettings.PrinterName = My.Settings.BarcodePrinter
        PrintBar.DefaultPageSettings.Landscape = False
        PrintBar.DefaultPageSettings.PaperSize = New PaperSize("custom", 200, 100)

        ' Count goes through string conversion: 0 prints nothing, more than 5 is cut to 5, and a
        ' negative count leaves the loop empty.
        If Trim(Count) <> "0" Then
            If Val(Count) > 5 Then
                Count = "5"
            End If
            For i = 1 To Val(Count)
                PrintBar.Print()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sends a string straight to a named Windows printer through winspool, bypassing the
    ''' PrintDocument drawing path.
    ''' </summary>
    Public Class RawPrinter
        <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)>
        Structure DOCINFO
            <MarshalAs(UnmanagedType.LPWStr)> Public DocumentName As String
            <MarshalAs(UnmanagedType.LPWStr)> Public OutputFile As String
            <MarshalAs(UnmanagedType.LPWStr)> Public DataType As String
        End Structure

        <DllImport("winspool.drv", CharSet:=CharSet.Unicode, CallingConvention:=CallingConvention.StdCall)>
        Private Shared Function OpenPrinter(ByVal pPrinterName As String, ByRef phPrinter As IntPtr, ByVal pDefault As Int32) As Long
        End Function

        <DllImport("winspool.drv", CharSet:=CharSet.Unicode, CallingConvention:=CallingConvention.StdCall)>
        Private Shared Function StartDocPrinter(ByVal hPrinter As IntPtr, ByVal Level As Int32, ByRef pDocInfo As DOCINFO) As Long
        End Function

        <DllImport("winspool.drv", CharSet:=CharSet.Unicode, CallingConvention:=CallingConvention.StdCall, ExactSpelling:=True)>
        Private Shared Function StartPagePrinter(ByVal hPrinter As IntPtr) As Long
        End Function

        ''' <summary>
        ''' Declared Ansi, so the string is marshalled as single-byte characters and its character
        ''' count matches the byte count passed as buf.
        ''' </summary>
        <DllImport("winspool.drv", CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.StdCall, ExactSpelling:=True)>
        Private Shared Function WritePrinter(ByVal hPrinter As IntPtr, ByVal data As String, ByVal buf As Int32,
        ByRef pcWritten As Int32) As Long
        End Function

        <DllImport("winspool.drv", CharSet:=CharSet.Unicode, CallingConvention:=CallingConvention.StdCall, ExactSpelling:=True)>
        Private Shared Function EndPagePrinter(ByVal hPrinter As IntPtr) As Long
        End Function

        <DllImport("winspool.drv", CharSet:=CharSet.Unicode, CallingConvention:=CallingConvention.StdCall, ExactSpelling:=True)>
        Private Shared Function EndDocPrinter(ByVal hPrinter As IntPtr) As Long
        End Function

        <DllImport("winspool.drv", CharSet:=CharSet.Unicode, CallingConvention:=CallingConvention.StdCall, ExactSpelling:=True)>
        Private Shared Function ClosePrinter(ByVal hPrinter As IntPtr) As Long
        End Function

        ''' <summary>
        ''' Runs the spooler calls in the order they require: open the printer, start a level-1
        ''' document, start a page, write, then end the page, end the document and close the handle.
        ''' </summary>
        Public Shared Sub SendToPrinter(ByVal printerJobName As String,
        ByVal rawStringToSendToThePrinter As String,
        ByVal printerNameAsDescribedByPrintManager As String)

            Dim lngPrinterHandle As IntPtr
            Dim udtDocumentInfo As New DOCINFO()
            Dim lngBytesWritten As Int32 = 0

            udtDocumentInfo.DocumentName = printerJobName
            ' A null data type leaves the choice of data type to the printer's spooler settings.
            udtDocumentInfo.DataType = vbNullString
            udtDocumentInfo.OutputFile = vbNullString

            OpenPrinter(printerNameAsDescribedByPrintManager, lngPrinterHandle, 0)
            StartDocPrinter(lngPrinterHandle, 1, udtDocumentInfo)

            StartPagePrinter(lngPrinterHandle)
            ' The whole string goes out as one write, with its length as the byte count.
            WritePrinter(lngPrinterHandle, rawStringToSendToThePrinter,
            rawStringToSendToThePrinter.Length, lngBytesWritten)
            EndPagePrinter(lngPrinterHandle)

            EndDocPrinter(lngPrinterHandle)
            ClosePrinter(lngPrinterHandle)
        End Sub

    End Class


End Class
