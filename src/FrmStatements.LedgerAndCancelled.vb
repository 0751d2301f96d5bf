' Fills DataGridView1 with three statement reports and offers a coupon lookup by bill number.
' LoadDailyLedger lists bills that are not cancelled, with the same-day receipt total for each.
' LoadOpenClose lists opening records together with each day's closing time. LoadCancelled lists
' bills with status '-1' and their balances. Each loader clears the grid, runs one query on the
' shared connection cn through the shared reader read, and adds rows in this order: a banner row,
' a header row, one row per record and, for the money reports, a totals row. GetDayClosing uses
' the separate cn1 and read1 because it runs while read is still open on cn.
Imports System.Windows.Forms
Imports System.Drawing
Imports MySql.Data.MySqlClient

Partial Public Class FrmStatements
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Joins every coupon of the bill, each followed by "|", so coupons A and B give "A|B|".
    ''' Returns "" when there is no row, and Nothing if a MySqlException is caught first.
    ''' </summary>
    Private Function GetCouponNo(ByVal Billno As String) As String
        ' The database name comes from mdiform.ClientID and is built into the identifier, while
        ' the bill number goes in as a parameter.
        Query = "SELECT `coupon` FROM `" & mdiform.ClientID & "`.`coupons` where `BillNo`=@BillNo;"
        Try
            cn.Open()
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@BillNo", Billno)
            read = cmd.ExecuteReader
            If read.HasRows Then
                Do While read.Read
                    GetCouponNo = GetCouponNo & read("coupon") & "|"
                Loop
            Else
                GetCouponNo = ""
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' The two prompts pick the filter. With both bill numbers, only the bill-number range applies
    ''' and the date pickers are ignored. With only one number, that bound is combined with the date
    ''' range. With neither, the date range alone is used. InputBox returns "" on Cancel, so
    ''' cancelling a prompt counts as leaving it empty.
    ''' </summary>
    Private Sub LoadDailyLedger()
        Dim StartBillNo As String = InputBox("Please Enter Starting BillNo ", "Enter Starting Bill No")
        Dim EndBillNo As String = InputBox("Please Enter Ending BillNo ", "Enter Endinging Bill No")
        Dim TotalBill, TotalDisc, TotalRec As Decimal
        DataGridView1.Rows.Clear()

        Try
            cn.Open()

            ' For example, Start "100" and End "" take the second branch and select BillNo >= 100
            ' within the chosen dates.
            If StartBillNo <> "" And EndBillNo <> "" Then
                Query = "SELECT `Date`,`BillNo`, `Doctor`, `Discount`,`Amount`,`Cid`, (Select `Name` from Customer where `Customer`.`Cid`=`Bill`.`Cid`) as `Name`, "
                ' The receipts dated the same calendar day as the bill are added together.
                ' IFNULL turns "no receipt" into 0 so the totals stay numeric.
                Query += " IFNULL((Select sum(`Recieved`) from labsoft.billreceipt where `Bill`.`BillNo`=`BillReceipt`.`BillNo` and Date(`Bill`.`Date`)=Date(`BillReceipt`.`Date`)),0) as `Received` "
                Query += " FROM labsoft.bill where `BillNo` between @StartBillNo and @EndBillNo and `status` <>'-1';"
            ElseIf StartBillNo <> "" And EndBillNo = "" Then
                Query = "SELECT `Date`,`BillNo`, `Doctor`, `Discount`,`Amount`,`Cid`, (Select `Name` from Customer where `Customer`.`Cid`=`Bill`.`Cid`) as `Name`, "
                Query += " IFNULL((Select sum(`Recieved`) from labsoft.billreceipt where `Bill`.`BillNo`=`BillReceipt`.`BillNo` and Date(`Bill`.`Date`)=Date(`BillReceipt`.`Date`)),0) as `Received` "
                ' Dates are written as yyyy-MM-dd literals and compared through date(), so both
                ' end days are included whole whatever the time of the bill.
                Query += " FROM labsoft.bill where `BillNo` >= @StartBillNo and date(`Date`) between date('" & Format(DtpFromDate.Value, "yyyy-MM-dd") & "') and date('" & Format(DtpToDate.Value, "yyyy-MM-dd") & "') and `status` <>'-1';"
            ElseIf StartBillNo = "" And EndBillNo <> "" Then
                Query = "SELECT `Date`,`BillNo`, `Doctor`, `Discount`,`Amount`,`Cid`, (Select `Name` from Customer where `Customer`.`Cid`=`Bill`.`Cid`) as `Name`, "
                Query += " IFNULL((Select sum(`Recieved`) from labsoft.billreceipt where `Bill`.`BillNo`=`BillReceipt`.`BillNo` and Date(`Bill`.`Date`)=Date(`BillReceipt`.`Date`)),0) as `Received` "
                Query += " FROM labsoft.bill where `BillNo` <= @EndBillNo and date(`Date`) between date('" & Format(DtpFromDate.Value, "yyyy-MM-dd") & "') and date('" & Format(DtpToDate.Value, "yyyy-MM-dd") & "') and `status` <>'-1';"
            Else
                Query = "SELECT `Date`,`BillNo`, `Doctor`, `Discount`,`Amount`,`Cid`, (Select `Name` from Customer where `Customer`.`Cid`=`Bill`.`Cid`) as `Name`, "
                Query += " IFNULL((Select sum(`Recieved`) from labsoft.billreceipt where `Bill`.`BillNo`=`BillReceipt`.`BillNo` and Date(`Bill`.`Date`)=Date(`BillReceipt`.`Date`)),0) as `Received` "
                Query += " FROM labsoft.bill where date(`Date`) between date('" & Format(DtpFromDate.Value, "yyyy-MM-dd") & "') and date('" & Format(DtpToDate.Value, "yyyy-MM-dd") & "') and `status` <>'-1';"
            End If
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            ' Both parameters are added whatever branch ran, so one command setup serves all four
            ' query texts.
            cmd.Parameters.AddWithValue("@StartBillNo", StartBillNo)
            cmd.Parameters.AddWithValue("@EndBillNo", EndBillNo)
            ' The value is in seconds. The name and receipt subqueries run once per bill, which
            ' can be slow over a wide range.
            cmd.CommandTimeout = 300
            read = cmd.ExecuteReader
            If read.HasRows Then
                ' The grid was cleared above, so this banner is row 0 and the header is row 1.
                ' That is why the fixed indexes 0 and 1 are styled.
                raw = New String() {"Detailed", "SALES", "FROM : " & Format(DtpFromDate.Value, "dd-MMM-yyyy"), " TO: " & Format(DtpToDate.Value, "dd-MMM-yyyy")}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Drawing.Color.DimGray
                DataGridView1.Rows(0).DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                ' Column 4 is left blank in the header and data rows so the totals row can carry
                ' its "TOTAL : " label there.
                raw = {"Time", "BillNo", "Patient Name", "Test Codes", "", "Bill Amount", "Discount", "Received"}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(1).DefaultCellStyle.BackColor = Drawing.Color.AliceBlue
                DataGridView1.Rows(1).DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                Do While read.Read
                    ' Only the time is shown because the ledger is usually read for one day. The
                    ' numbers in this String array are converted to text, while the totals below
                    ' keep them as Decimal.
                    raw = New String() {Format(read("Date"), "hh:mm tt"), read("BillNo"), read("Name").ToString, LoadBillTests(read("BillNo")).ToString, "", read("Amount"), read("Discount"), read("Received")}
                    ' Received is already 0 for a bill with no same-day receipt because of the
                    ' IFNULL, so adding it keeps the sum numeric.
                    TotalBill += read("Amount")
                    TotalDisc += read("Discount")
                    TotalRec += read("Received")
                    DataGridView1.Rows.Add(raw)
                Loop
                ' The sums line up under the Bill Amount, Discount and Received headers. For
                ' example, bills of 500/50/450 and 300/0/100 give 800, 50 and 550.
                raw = {"", "", "", "", "TOTAL : ", TotalBill, TotalDisc, TotalRec}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Drawing.Color.AliceBlue
                ' Columns 3 to 7 of the last row are set to bold, which covers the label and the
                ' three sums.
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 10, FontStyle.Bold)
            End If
            ' The reader is closed before the connection, and Finally disposes cn on both success
            ' and error.
            read.Close()
            cn.Close()

        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Expects OpenDay as yyyy-MM-dd to match the date() comparison. Returns the closing time as
    ''' h:mm tt, or "Not Done" when no Closing row exists for that day. If several rows match, the
    ''' loop keeps the last one read.
    ''' </summary>
    Private Function GetDayClosing(ByVal OpenDay As String) As String
        GetDayClosing = "Not Done"
        Query1 = "SELECT `Date` as CloseDate FROM labsoft.Closing where date(`Date`)='" & OpenDay & "' ;"
        Try
            ' A second connection is needed because the caller's reader on cn is still open, and
            ' MySql.Data allows only one open reader per connection.
            cn1.Open()
            Dim cmd1 As MySqlCommand = New MySqlCommand(Query1, cn1)
            read1 = cmd1.ExecuteReader
            Do While read1.Read
                GetDayClosing = Format(read1("CloseDate"), "h:mm tt")
            Loop
            read1.Close()
            cn1.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn1.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Adds one row per Opening record in the date range and looks up that day's closing for each.
    ''' Two openings on the same day therefore show the same closing time.
    ''' </summary>
    Private Sub LoadOpenClose()
        DataGridView1.Rows.Clear()

        Try
            cn.Open()

            ' Only the opening dates are filtered here, so a closing is shown only for a day that
            ' also has an opening in range.
            Query = "SELECT `Date` as OpenDate FROM labsoft.Opening where date(`Date`) between date('" & Format(DtpFromDate.Value, "yyyy-MM-dd") & "') and date('" & Format(DtpToDate.Value, "yyyy-MM-dd") & "') ;"
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            read = cmd.ExecuteReader
            If read.HasRows Then
                raw = {"OPENED/", "CLOSED", "FROM : " & Format(DtpFromDate.Value, "dd-MMM-yyyy"), " TO: " & Format(DtpToDate.Value, "dd-MMM-yyyy")}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Drawing.Color.DimGray
                DataGridView1.Rows(0).DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                ' Four columns are used, with the second left blank to keep the banner's "OPENED/"
                ' and "CLOSED" pair in the first two cells.
                raw = {"Date", "", "Opened On", "Closed On"}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(1).DefaultCellStyle.BackColor = Drawing.Color.AliceBlue
                DataGridView1.Rows(1).DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                Do While read.Read
                    ' OpenDate is formatted three ways: the shown date, the opening time, and the
                    ' yyyy-MM-dd key passed to GetDayClosing.
                    raw = {Format(read("OpenDate"), "dd-MMM-yyyy"), "", Format(read("OpenDate"), "h:mm tt"), GetDayClosing(Format(read("OpenDate"), "yyyy-MM-dd"))}
                    DataGridView1.Rows.Add(raw)
                Loop

            End If
            read.Close()
            cn.Close()

        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Lists only bills with status '-1' in the date range. The query returns date(`Date`), so the
    ''' time part is dropped before formatting.
    ''' </summary>
    Private Sub LoadCancelled()
        Dim TotalBill, TotalDisc, TotalRec As Decimal
        DataGridView1.Rows.Clear()

        Try
            cn.Open()

            Query = "SELECT date(`Date`) as `Date`,`BillNo`, `Doctor`, `Discount`,`Amount`,`Cid`, (Select `Name` from Customer where `Customer`.`Cid`=`Bill`.`Cid`) as `Name`, "
            Query += " IFNULL((Select sum(`Recieved`) from labsoft.billreceipt where `Bill`.`BillNo`=`BillReceipt`.`BillNo` and Date(`Bill`.`Date`)=Date(`BillReceipt`.`Date`)),0) as `Received` "
            Query += " FROM labsoft.bill where date(`Date`) between date('" & Format(DtpFromDate.Value, "yyyy-MM-dd") & "') and date('" & Format(DtpToDate.Value, "yyyy-MM-dd") & "') and `status` ='-1';"

            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            read = cmd.ExecuteReader
            If read.HasRows Then
                raw = New String() {"CANCELLED", "BILLS", "FROM : " & Format(DtpFromDate.Value, "dd-MMM-yyyy"), " TO: " & Format(DtpToDate.Value, "dd-MMM-yyyy")}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Drawing.Color.DimGray
                DataGridView1.Rows(0).DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                raw = {"Date", "BillNo", "Patient Name", "Doctor Name", "Bill Amount", "Discount", "Received", "Balance"}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(1).DefaultCellStyle.BackColor = Drawing.Color.AliceBlue
                DataGridView1.Rows(1).DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                Do While read.Read
                    If Not chkDetailed.Checked Then
                        ' Without the Detailed check, the bill number, patient and doctor are left
                        ' blank, but each bill still gets its own row with its amounts.
                        raw = New String() {Format(read("Date"), "dd-MMM-yyyy"), "", "", "", read("Amount"), read("Discount"), read("Received"), read("Amount") - read("Discount") - read("Received")}
                    Else
                        ' Balance is Amount minus Discount minus Received. For example, 1000, 100
                        ' and 200 give a balance of 700.
                        raw = New String() {Format(read("Date"), "dd-MMM-yyyy"), read("BillNo"), read("Name"), read("Doctor"), read("Amount"), read("Discount"), read("Received"), read("Amount") - read("Discount") - read("Received")}
                    End If
                    ' The totals are summed the same way whether or not the Detailed box is
                    ' checked, so the footer does not depend on it.
                    TotalBill += read("Amount")
                    TotalDisc += read("Discount")
                    TotalRec += read("Received")
                    DataGridView1.Rows.Add(raw)

                Loop
                ' The label sits in column 3 because this header puts Doctor Name there and the
                ' amounts start at column 4. The total balance is worked out from the sums, so it
                ' equals the sum of the row balances.
                raw = {"", "", "", "TOTAL : ", TotalBill, TotalDisc, TotalRec, TotalBill - TotalDisc - TotalRec}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Drawing.Color.AliceBlue
                ' Cells 3 to 7 are set to bold, which covers the label, the three sums and the
                ' balance.
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Style.Font = New System.Drawing.Font("Microsoft Sans Serif", 10, FontStyle.Bold)
            End If
            ' As in the ledger, the reader is closed before the connection, and Finally disposes
            ' cn.
            read.Close()
            cn.Close()

        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

End Class
