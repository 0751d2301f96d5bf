' Builds a sales statement for the days from DtpFromDate to DtpToDate in DataGridView1 and,
' alongside it, a tagged text summary in SMSAmounts. The bill section is one row per day or, when
' chkDetailed is ticked, one row per bill, and it counts only receipts taken on the bill's own
' day. A second section lists receipts in the range whose day differs from their bill's day,
' followed by a balance cash row and, in detailed mode, coupon rows per bill. The shared cn, read,
' raw and Query are reused in sequence, so each reader is closed before the next command runs on
' the same connection. Results are also left in TBills, CSale, CDiscount, CReceipt and OReceipt,
' with NoBills and DailySTTSuccess as flags for the caller.
Imports MySql.Data.MySqlClient

Partial Public Class FrmStatements
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' cn must be closed on entry, because it is opened here without a check, and it is disposed in
    ''' Finally whether the load succeeds or not.
    ''' </summary>
    Private Sub LoadDailySTT()
        ' Flags and totals are reset first so that an empty or failed run does not leave the
        ' previous run's figures in the shared fields.
        NoBills = False
        DailySTTSuccess = True
        SMSAmounts = "DT : " & Format(DtpFromDate.Value, "dd-MMM-yyyy")
        ' OReceipt stays 0 unless receipts from other days later sum to a nonzero amount.
        TBills = 0 : CSale = 0 : CDiscount = 0 : CReceipt = 0 : OReceipt = 0
        ' Filled only in detailed mode with pipe-terminated bill numbers, for example "101|102|",
        ' and read back at the end to add coupon rows.
        Dim BillNoList As String = ""
        btnEmailAcc.Enabled = False
        ' Clearing is required because the header styling below addresses Rows(0) and Rows(1) by
        ' absolute index.
        DataGridView1.Rows.Clear()
        Try
            cn.Open()
            If chkDetailed.Checked = False Then
                Query = "SELECT date(`Date`) as `Date`, count(*) as `Bills`, sum(`Discount`) as `Discount`,sum(`Amount`) as `Amount`,  "
                ' All receipts dated the same day as the bill are added together.
                ' Receipts on other days appear in the receipts section below.
                Query &= " sum(IFNULL((Select sum(`Recieved`) from obratec.billreceipt where `Bill`.`BillNo`=`BillReceipt`.`BillNo` and Date(`Bill`.`Date`)=Date(`BillReceipt`.`Date`)),0)) as `Received` "
                ' Both ends are compared as whole days, so the range includes every bill on the
                ' from and to dates; bills with status '-1' are left out of both counts and sums.
                Query &= " FROM obratec.bill where date(`Date`) between date(@FromDate) and date(@ToDate) " &
                         " and `status` <>'-1' group by date(`Date`) asc;"
            Else
                ' Per-bill form of the same query: the patient name comes from a correlated lookup
                ' on Customer, and Received is the same same-day receipt sum that the summary
                ' query adds up per day.
                Query = "SELECT `Date`,`BillNo`, `Doctor`, `Discount`,`Amount`,`Notes`,`Cid`, (Select `Name` from Customer where `Customer`.`Cid`=`Bill`.`Cid`) as `Name`, "
                Query &= " IFNULL((Select sum(`Recieved`) from obratec.billreceipt where `Bill`.`BillNo`=`BillReceipt`.`BillNo` and Date(`Bill`.`Date`)=Date(`BillReceipt`.`Date`)),0) as `Received` "
                Query &= " FROM obratec.bill where date(`Date`) between date(@FromDate) and date(@ToDate)" &
                         " and `status` <>'-1';"
            End If
            Dim cmd As New MySqlCommand(Query, cn)
            ' The pickers are passed as yyyy-MM-dd strings, so their time of day is dropped before
            ' MySQL's date() compares them.
            cmd.Parameters.AddWithValue("@FromDate", Format(DtpFromDate.Value, "yyyy-MM-dd"))
            cmd.Parameters.AddWithValue("@ToDate", Format(DtpToDate.Value, "yyyy-MM-dd"))
            ' Allows up to 300 seconds, since every bill row runs its own receipt subquery.
            cmd.CommandTimeout = 300
            read = cmd.ExecuteReader
            Dim i As Integer
            Dim TotalAmount, TotalDiscount, TotalReceived As Decimal
            ' Header rows are written only when there are bills; otherwise NoBills is set, but the
            ' receipts section and the balance row are still built.
            If read.HasRows Then
                If chkDetailed.Checked = False Then
                    raw = New String() {mdiform.LabCode, "SALES", "FROM : " & Format(DtpFromDate.Value, "dd-MMM-yyyy"), " TO: " & Format(DtpToDate.Value, "dd-MMM-yyyy"), _
                                                           "Opened Time :", GetDayStartTime(Format(DtpFromDate.Value, "yyyy-MM-dd"))}
                    DataGridView1.Rows.Add(raw)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.DimGray
                    DataGridView1.Rows(0).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    raw = New String() {"Date", "Bill Amount", "Discount", "Received", "Balance"}
                    DataGridView1.Rows.Add(raw)
                    DataGridView1.Rows(1).DefaultCellStyle.BackColor = Color.AliceBlue
                    DataGridView1.Rows(1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                Else
                    raw = New String() {mdiform.LabCode, "SALES", "FROM : " & Format(DtpFromDate.Value, "dd-MMM-yyyy"), " TO: " & Format(DtpToDate.Value, "dd-MMM-yyyy"), _
                                                          "Opened Time :", GetDayStartTime(Format(DtpFromDate.Value, "yyyy-MM-dd"))}
                    DataGridView1.Rows.Add(raw)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.DimGray
                    DataGridView1.Rows(0).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    ' The blank fourth column keeps the money columns at indexes 4 to 7, so the
                    ' total label can sit at index 3, matching the receipt and balance rows below.
                    raw = New String() {"Date", "BillNo", "Patient Name", "", "Bill Amount", "Discount", "Received", "Balance", "Notes"}
                    DataGridView1.Rows.Add(raw)
                    DataGridView1.Rows(1).DefaultCellStyle.BackColor = Color.AliceBlue
                    DataGridView1.Rows(1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                End If

                While read.Read
                    If chkDetailed.Checked = False Then
                        ' Balance is Amount minus Discount minus same-day Received; for example, a
                        ' day with 1000 billed, 100 discount and 600 received shows 300.
                        raw = New String() {Format(read!Date, "dd-MMM-yyyy"), CStr(read!Amount), CStr(read!Discount), CStr(read!Received), CStr(read!Amount - read!Discount - read!Received)}
                    Else
                        ' Name and Notes go through CStr, so a bill with no matching customer or
                        ' no notes depends on how CStr handles a database null.
                        raw = New String() {Format(read!Date, "dd-MMM-yyyy HH:mm"), CStr(read!BillNo), CStr(read!Name), "", CStr(read!Amount), CStr(read!Discount), CStr(read!Received), CStr(read!Amount - read!Discount - read!Received), CStr(read!Notes)}
                        BillNoList &= read!BillNo & "|"
                    End If

                    ' i counts the bills: one per row in detailed mode, the day's count in summary
                    ' mode, so PC and TBills hold the number of bills.
                    i += If(chkDetailed.Checked = False, read!Bills, 1)
                    ' These running totals feed the TOTAL row, the SMS tags and the shared fields;
                    ' TotalReceived is also needed later for the balance cash row.
                    TotalAmount += read!Amount
                    TotalDiscount += read!Discount
                    TotalReceived += read!Received
                    DataGridView1.Rows.Add(raw)
                End While
                ' The summary TOTAL row bolds cells 1 to 5, while the detailed one below bolds
                ' cells 3 to 7 to follow its wider layout.
                If chkDetailed.Checked = False Then
                    raw = New String() {"TOTAL : ", CStr(TotalAmount), CStr(TotalDiscount), CStr(TotalReceived), CStr(TotalAmount - TotalDiscount - TotalReceived)}
                    DataGridView1.Rows.Add(raw)
                    ' PC carries the bill count, TC, TD and TR carry the totals, and NP carries the
                    ' remaining balance. OT comes from mdiform.DayStartTime, not the opened time
                    ' shown in the grid.
                    SMSAmounts &= vbNewLine & "ID : " & mdiform.LabCode & vbNewLine & _
                        "OT : " & mdiform.DayStartTime & vbNewLine & _
                        "PC : " & i & vbNewLine & _
                        "TC : " & TotalAmount & vbNewLine & _
                        "TD : " & TotalDiscount & vbNewLine & _
                        "TR : " & TotalReceived & vbNewLine & _
                        "NP : " & (TotalAmount - TotalDiscount - TotalReceived)
                    ' The same figures as the SMS text are kept in numeric form for the caller.
                    TBills = i
                    CSale = TotalAmount
                    CDiscount = TotalDiscount
                    CReceipt = TotalReceived
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.AliceBlue
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(1).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(2).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                Else
                    raw = New String() {"", "", "", "TOTAL : ", CStr(TotalAmount), CStr(TotalDiscount), CStr(TotalReceived), CStr(TotalAmount - TotalDiscount - TotalReceived)}
                    DataGridView1.Rows.Add(raw)
                    SMSAmounts &= vbNewLine & "ID : " & mdiform.LabCode & vbNewLine & _
                        "OT : " & mdiform.DayStartTime & vbNewLine & _
                        "PC : " & i & vbNewLine & _
                        "TC: " & TotalAmount & vbNewLine & _
                        "TD: " & TotalDiscount & vbNewLine & _
                        "TR : " & TotalReceived & vbNewLine & _
                        "NP : " & (TotalAmount - TotalDiscount - TotalReceived)
                    TBills = i
                    CSale = TotalAmount
                    CDiscount = TotalDiscount
                    CReceipt = TotalReceived
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.AliceBlue
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)

                End If

            Else
                ' Enabling is left off here as well, and the rest of the method still runs on the
                ' same open connection.
                NoBills = True
                btnEmailAcc.Enabled = False
            End If
            ' The reader must be closed before the second command, because the connection can
            ' serve only one open MySqlDataReader at a time.
            read.Close()
            'Load Collection
            Dim OldReceived As Decimal
            ' Each receipt in the range is returned with its bill's day as bDate, so the loop can
            ' tell same-day receipts from later ones; doctor and patient name come from nested
            ' lookups through the bill.
            Query = "SELECT date(`Date`) as `rDate`,`BillNo`,`Recieved`, (Select date(`Date`) from obratec.bill where `billreceipt`.`billNo`= `bill`.`billNo`) as `bDate`,"
            Query &= " (Select `Doctor` from obratec.bill where `billreceipt`.`billNo`= `bill`.`billNo`) as `Doctor`, (Select `Name` from obratec.Customer "
            Query &= " where (Select `Cid` from obratec.bill where `billreceipt`.`billNo`= `bill`.`billNo`)=`Customer`.`Cid`) as `Name`"
            Query &= " FROM obratec.billreceipt where date(`Date`) between date(@FromDate) and date(@ToDate);"
            cmd = New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@FromDate", Format(DtpFromDate.Value, "yyyy-MM-dd"))
            cmd.Parameters.AddWithValue("@ToDate", Format(DtpToDate.Value, "yyyy-MM-dd"))
            ' The bill totals are no longer needed here, but TotalReceived is kept because the
            ' balance cash row adds it to OldReceived.
            TotalAmount = 0
            TotalDiscount = 0
            ' i is the row count before this section, so the blank spacer row lands at index i,
            ' the section title at i+1 and the column headers at i+2.
            i = DataGridView1.Rows.Count
            read = cmd.ExecuteReader
            Dim flag As Boolean
            If read.HasRows Then
                While read.Read
                    ' Change to Recieved Date
                    If read!rDate <> read!bDate Then
                        ' The spacer and headers are added once, just before the first qualifying
                        ' receipt, so no empty section appears when there are none.
                        If flag = False Then
                            raw = New String() {""}
                            DataGridView1.Rows.Add(raw)
                            If chkDetailed.Checked = False Then
                                raw = New String() {" ", "RECEIPTS", "FROM : " & Format(DtpFromDate.Value, "dd-MMM-yyyy"), " TO: " & Format(DtpToDate.Value, "dd-MMM-yyyy")}
                                DataGridView1.Rows.Add(raw)
                                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.DimGray
                                DataGridView1.Rows(i + 1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                                raw = New String() {"", "", "Date", "", "Received"}
                                DataGridView1.Rows.Add(raw)
                                DataGridView1.Rows(i + 2).DefaultCellStyle.BackColor = Color.AliceBlue
                                DataGridView1.Rows(i + 2).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                            Else
                                raw = New String() {"OLD", "RECEIPTS", "FROM : " & Format(DtpFromDate.Value, "dd-MMM-yyyy"), " TO: " & Format(DtpToDate.Value, "dd-MMM-yyyy")}
                                DataGridView1.Rows.Add(raw)
                                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.DimGray
                                DataGridView1.Rows(i + 1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                                raw = New String() {"Date", "BillNo", "Patient Name", "", "", "", "Received", ""}
                                DataGridView1.Rows.Add(raw)
                                DataGridView1.Rows(i + 2).DefaultCellStyle.BackColor = Color.AliceBlue
                                DataGridView1.Rows(i + 2).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                            End If
                            flag = True
                        End If
                        If chkDetailed.Checked = False Then
                            raw = New String() {Format(read!rDate, "dd-MMM-yyyy"), "", "", "", CStr(read!Recieved)}
                            OldReceived += read!Recieved
                            DataGridView1.Rows.Add(raw)
                        Else
                            raw = New String() {Format(read!rDate, "dd-MMM-yyyy"), CStr(read!BillNo), CStr(read!Name), "", "", "", CStr(read!Recieved), ""}
                            OldReceived += read!Recieved
                            DataGridView1.Rows.Add(raw)
                        End If
                    End If
                End While
                ' The TOTAL row, the OR tag and OReceipt are written only when the listed receipts
                ' sum to a nonzero amount.
                If OldReceived <> 0 Then
                    If chkDetailed.Checked = False Then
                        raw = New String() {"", "", "", "TOTAL : ", CStr(OldReceived)}
                        DataGridView1.Rows.Add(raw)
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.AliceBlue
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    Else
                        raw = New String() {"", "", "", "TOTAL : ", "", "", CStr(OldReceived), ""}
                        DataGridView1.Rows.Add(raw)
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.AliceBlue
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                        DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                    End If

                    SMSAmounts &= vbNewLine & "OR : " & OldReceived
                    OReceipt = OldReceived
                End If
            End If
            read.Close()
            ' Recounted because the receipt section may have added rows: the spacer goes at index
            ' i and the balance row at i+1.
            i = DataGridView1.Rows.Count
            raw = New String() {"", "", "", "", "", "", "", ""}
            DataGridView1.Rows.Add(raw)
            ' Cash is the same-day receipts plus the other-day receipts; in the example above it
            ' is 600 + 200 = 800, which also becomes the TB tag.
            raw = New String() {"", "", "", "BALANCE CASH : ", CStr(TotalReceived + OldReceived), "", "", ""}
            SMSAmounts &= vbNewLine & "TB : " & TotalReceived + OldReceived
            DataGridView1.Rows.Add(raw)
            DataGridView1.Rows(i + 1).DefaultCellStyle.BackColor = Color.AliceBlue
            DataGridView1.Rows(i + 1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Bold)
            ' The connection is closed before the coupon lookups, which run after all statement
            ' rows are in place.
            cn.Close()
            Dim ss() As String
            ' The trailing separator leaves an empty last entry, which the check below skips; in
            ' summary mode the list is empty and no coupon rows are added.
            ss = BillNoList.Split("|")
            For Each s In ss
                If s <> "" Then
                    ' The result is read as pipe-separated coupon numbers for the bill, with an
                    ' empty string meaning none.
                    Dim Coupons As String = GetCouponNo(s)
                    If Coupons <> "" Then
                        Dim cc As String() = Coupons.Split("|")
                        For Each c In cc
                            If c <> "" Then
                                raw = New String() {"Coupon No: ", c, "Bill No: " & s, "", "", "", "", ""}
                                DataGridView1.Rows.Add(raw)
                                ' i is moved on first so that i+1 points at the row just added:
                                ' the balance row is at i+1, the first coupon goes to i+2, and
                                ' each later coupon follows in turn.
                                i = i + 1
                                DataGridView1.Rows(i + 1).DefaultCellStyle.BackColor = Color.AliceBlue
                                DataGridView1.Rows(i + 1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 12, FontStyle.Bold)
                            End If
                        Next
                    End If
                End If
            Next
        Catch myerror As MySqlException
            ' Only MySqlException is caught here; DailySTTSuccess turns false, while the grid and
            ' SMSAmounts keep whatever was built before the failure.
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
            DailySTTSuccess = False
        Finally
            ' Runs on both the success path and the error path, after cn has already been closed
            ' when the load completed.
            cn.Dispose()
        End Try

    End Sub
End Class
