Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing

''' <summary>
''' Out Sourcing report: for a date range, the billed tests of the sections that go to outside
''' labs (BIOLINE, THYROCARE, PATHCARE), with bill, patient, test, lab and rate, and their count.
''' Print sends the list to the report printer.
''' </summary>
Public Class FrmOutStt
    Inherits System.Windows.Forms.Form

    Dim cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_DB_PASSWORD;database=Obratec")
    Friend WithEvents DtpFromDate As New DateTimePicker With {.Location = New Point(12, 12), .Width = 110, .Format = DateTimePickerFormat.Short}
    Friend WithEvents DtpToDate As New DateTimePicker With {.Location = New Point(130, 12), .Width = 110, .Format = DateTimePickerFormat.Short}
    Friend WithEvents BtnView As New Button With {.Text = "&VIEW", .Location = New Point(250, 10)}
    Friend WithEvents BtnPrint As New Button With {.Text = "&PRINT", .Location = New Point(330, 10)}
    Friend WithEvents lblCount As New Label With {.Location = New Point(420, 15), .AutoSize = True}
    Friend WithEvents DataGridView1 As New DataGridView With {.Location = New Point(12, 44), .Size = New Size(760, 400), .AllowUserToAddRows = False, .ReadOnly = True, .RowHeadersVisible = False}
    Friend WithEvents PrintDocument1 As New PrintDocument
    ''' <summary>
    ''' Index of the next grid row to print. It persists between PrintPage calls so each page
    ''' resumes where the last stopped, and BtnPrint resets it.
    ''' </summary>
    Dim PrintRow As Integer

    Public Sub New()
        MdiParent = mdiform
        Text = "Out Sourcing"
        ClientSize = New Size(784, 456)
        For Each Column In {"Date", "Bill No", "Patient", "Test", "Lab", "Rate"}
            ' Column names are the captions without spaces, for example "BillNo".
            DataGridView1.Columns.Add(Column.Replace(" ", ""), Column)
        Next
        DataGridView1.Columns(2).Width = 180
        DataGridView1.Columns(3).Width = 200
        Controls.AddRange({DtpFromDate, DtpToDate, BtnView, BtnPrint, lblCount, DataGridView1})
    End Sub

    Private Sub BtnView_Click(sender As Object, e As EventArgs) Handles BtnView.Click
        DataGridView1.Rows.Clear()
        Dim Db As String = "`" & mdiform.ClientID & "`."
        ' The lab is the section of the test's details, or else of its group when the TestID is
        ' "G" followed by the group ID. Bills with Status '-1' and tests marked 'Removed' are left
        ' out, and upper makes the section match case-insensitive. date() drops the time, so both
        ' end days are included whole.
        Dim Query As String = "SELECT b.`Date`, b.`BillNo`, c.`Name`, t.`TestName`, ifnull(d.`Section`, g.`Section`) as `Lab`, t.`Rate` FROM " & Db & "`tests` t " &
            "JOIN " & Db & "`bill` b ON b.`BillNo` = t.`BillNo` JOIN " & Db & "`customer` c ON c.`CID` = b.`CID` " &
            "LEFT JOIN " & Db & "`TestDetails` d ON t.`TestID` = d.`TestID` LEFT JOIN " & Db & "`testgroup` g ON t.`TestID` = concat('G', g.`ID`) " &
            "WHERE date(b.`Date`) between @FromDate and @ToDate and b.`Status` <> '-1' and t.`Next` <> 'Removed' " &
            "and upper(ifnull(d.`Section`, g.`Section`)) in ('BIOLINE','THYROCARE','PATHCARE') ORDER BY b.`BillNo`"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            ' .Date drops the picker's time, so it compares with date(b.`Date`).
            cmd.Parameters.AddWithValue("@FromDate", DtpFromDate.Value.Date)
            cmd.Parameters.AddWithValue("@ToDate", DtpToDate.Value.Date)
            Using read = cmd.ExecuteReader()
                While read.Read()
                    ' The rate is shown with 2 decimals, so 150 becomes "150.00".
                    DataGridView1.Rows.Add(Format(read("Date"), "dd-MM-yyyy"), read("BillNo"), read("Name"), read("TestName"), read("Lab"), FormatNumber(read("Rate"), 2))
                End While
            End Using
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        ' Set even after a database error, when it counts whatever rows were added.
        lblCount.Text = "Tests : " & DataGridView1.Rows.Count
    End Sub

    Private Sub BtnPrint_Click(sender As Object, e As EventArgs) Handles BtnPrint.Click
        If DataGridView1.Rows.Count = 0 Then Exit Sub
        PrintRow = 0
        PrintDocument1.PrinterSettings.PrinterName = My.Settings.ReportPrinter
        PrintDocument1.Print()
    End Sub

    Private Sub PrintDocument1_PrintPage(sender As Object, e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim Font As New Font(mdiform.rptFontname, 9)
        ' Left edge of each of the 6 columns, in grid order.
        Dim X() As Integer = {30, 110, 180, 350, 600, 700}
        Dim Y As Integer = 40
        ' Drawn on every page, since PrintPage runs once per page.
        e.Graphics.DrawString("OUT SOURCING " & Format(DtpFromDate.Value, "dd-MM-yyyy") & " - " & Format(DtpToDate.Value, "dd-MM-yyyy") & "   " & lblCount.Text, New Font(Font, FontStyle.Bold), Brushes.Black, 30, Y)
        Y += 30
        While PrintRow < DataGridView1.Rows.Count
            For c As Integer = 0 To 5
                ' Prefixing "" turns an empty cell into text, and Mid cuts each value to 30
                ' characters.
                e.Graphics.DrawString(Mid("" & DataGridView1.Rows(PrintRow).Cells(c).Value, 1, 30), Font, Brushes.Black, X(c), Y)
            Next
            PrintRow += 1
            Y += 18
            ' A new page starts only when rows remain, so the last row never leaves a blank page.
            ' HasMorePages makes the handler run again from PrintRow. Example: starting at Y = 70,
            ' if MarginBounds.Bottom were 1000 the page breaks once 70 + 18n > 1000, which is
            ' after 52 rows.
            If Y > e.MarginBounds.Bottom And PrintRow < DataGridView1.Rows.Count Then
                e.HasMorePages = True
                Exit Sub
            End If
        End While
    End Sub
End Class
