' Builds report views on the form's grid from a MySQL database: a receipts report of outstanding
' balances, a payments report, and lists that fill the party filter combo box. The report-type
' combo's selection handler is the entry point. It sets the date pickers, clears the party filter
' and calls the matching loader. Each loader shares the form-level connection cn, reader read,
' query text Query and row array raw: it opens cn, runs its query, closes cn and disposes it in
' Finally. Each report adds a title row, a header row, the data rows and then a totals row, with
' the sums kept while reading.
Imports MySql.Data.MySqlClient
Imports System.Runtime.InteropServices.Marshal
Partial Public Class FrmStatements
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists receipts dated in the picker range as eight-column rows, then adds a totals row for
    ''' the rows it kept.
    ''' </summary>
    Private Sub LoadPending()
        ' Running sums for the Amount, Discount, Recieved and Balance columns, added only for rows
        ' that reach the grid.
        Dim BillSum, ReceiveSum, DiscSum, Total As Decimal
        DataGridView1.Rows.Clear()
        Dim cmd As MySqlCommand
        Try
            cn.Open()
            ' Closes the reader left by an earlier load before read is given a new reader below.
            read.Close()
            ' Each receipt row gets its bill's date through a correlated subquery on billNo; Name
            ' and Phone are found by looking up that bill's Cid in Customer.
            Query = "SELECT date(`Date`) as `rDate`,`BillNo`,`Amount`,`Discount`,`Recieved`,`Balance`, (Select date(`Date`) from obratec.bill where `billreceipt`.`billNo`= `bill`.`billNo`) as `bDate`,"
            Query += "(Select `Name` from obratec.Customer "
            Query += " where (Select `Cid` from obratec.bill where `billreceipt`.`billNo`= `bill`.`billNo`)=`Customer`.`Cid`) as `Name`,"
            Query += "(Select `Phone` from obratec.Customer "
            Query += " where (Select `Cid` from obratec.bill where `billreceipt`.`billNo`= `bill`.`billNo`)=`Customer`.`Cid`) as `Phone`"
            ' date() is applied to both the column and the parameters, so the time of day is
            ' dropped and both end days are included in full.
            Me.Query = Query & " FROM obratec.billreceipt where date(`Date`) between date(@fromDate) and date(@toDate);"

            cmd = New MySqlCommand(Query, cn)
            ' The dates are passed as yyyy-MM-dd strings, which MySQL's date() can parse.
            cmd.Parameters.AddWithValue("@fromDate", Format(DtpFromDate.Value, "yyyy-MM-dd"))
            cmd.Parameters.AddWithValue("@toDate", Format(DtpToDate.Value, "yyyy-MM-dd"))
            ' Allows 300 seconds for the query, since it runs several subqueries per receipt.
            cmd.CommandTimeout = 300
            read = cmd.ExecuteReader
            ' When no receipt falls in the range, the grid stays empty, with no title, header or
            ' totals row.
            If read.HasRows Then
                raw = {" ", "PENDING", "FROM : " + Format(DtpFromDate.Value, "dd-MMM-yyyy"), " TO: " + Format(DtpToDate.Value, "dd-MMM-yyyy")}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.AliceBlue
                ' The grid was cleared above, so row 0 is the title row just added.
                DataGridView1.Rows(0).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                ' The header order matches the cell order of each data row and of the totals row.
                raw = {"Date", "BillNo", "Patient Name", "Phone Number", "Amount", "Discount", "Received", "Pending"}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(1).DefaultCellStyle.BackColor = Color.AliceBlue
                DataGridView1.Rows(1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                While read.Read
                    ' With party text set, rows are matched against it and the balance is not
                    ' checked. With the combo empty, only rows with a nonzero balance are shown.
                    If cboParty.Text <> "" Then
                        If read("Doctor") = cboParty.Text Then
                            raw = {Format(read("rDate"), "dd-MMM-yyyy"), read("BillNo"), read("Name"), read("Phone"), read("Amount"), read("Discount"), read("Recieved"), read("Balance")}
                            ' Sums grow only inside the matching branch, so the totals agree with
                            ' the shown rows. For example, two kept rows with Amount 500 and 300
                            ' give BillSum 800.
                            ReceiveSum += read("Recieved")
                            BillSum += read("Amount")
                            DiscSum += read("Discount")
                            Total += read("Balance")

                            DataGridView1.Rows.Add(raw)
                        End If

                    Else
                        ' Val turns the balance into a number. A balance of 0.00 gives 0 and the
                        ' row is skipped; a balance of 150 is kept.
                        If Val(read("Balance")) <> 0 Then
                            raw = {Format(read("rDate"), "dd-MMM-yyyy"), read("BillNo"), read("Name"), read("Phone"), read("Amount"), read("Discount"), read("Recieved"), read("Balance")}
                            ReceiveSum += read("Recieved")
                            BillSum += read("Amount")
                            DiscSum += read("Discount")
                            Total += read("Balance")

                            DataGridView1.Rows.Add(raw)
                        End If
                    End If
                End While
                ' The label sits in the Phone column, so each sum lines up under its own header:
                ' Amount, Discount, Received, Pending.
                raw = {"", "", "", "TOTAL : ", BillSum, DiscSum, ReceiveSum, Total}

                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.AliceBlue
                ' Bolds the label cell and the four sum cells of the totals row.
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
            End If
            ' cn is closed here and disposed in Finally, so the next loader must open it again.
            cn.Close()
        Catch myerror As MySqlException
            ' Only MySqlException is caught. Any other exception still passes through Finally, so
            ' cn is disposed.
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Lists payments dated in the picker range, filtered by payment type when party text is set,
    ''' then adds one total for Amount.
    ''' </summary>
    Private Sub LoadPayments()
        Dim totalAmt As Decimal
        DataGridView1.Rows.Clear()
        Dim cmd As MySqlCommand
        Try
            cn.Open()
            read.Close()
            ' Date(`Date`) is aliased back to Date, so the row code reads it by the same name.
            Query = "SELECT Date(`Date`) as `Date`,`ID`, `PartyName`, `Amount`, `Type` FROM obratec.payments "
            ' Uses the same whole-day, both-ends-included range test as the pending report.
            Me.Query = Query & "  where date(`Date`) between date(@fromDate) and date(@toDate);"

            cmd = New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@fromDate", Format(DtpFromDate.Value, "yyyy-MM-dd"))
            cmd.Parameters.AddWithValue("@toDate", Format(DtpToDate.Value, "yyyy-MM-dd"))
            read = cmd.ExecuteReader
            If read.HasRows Then
                raw = {" ", "PAYMENTS", "FROM : " + Format(DtpFromDate.Value, "dd-MMM-yyyy"), " TO: " + Format(DtpToDate.Value, "dd-MMM-yyyy")}
                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.DimGray
                DataGridView1.Rows(0).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)

                raw = {"Date", "Voucher", "Party Name", "Type Of Payment", "Amount"}
                DataGridView1.Rows.Add(raw)
                ' The header is the last row at this point. The next statement repaints it
                ' AliceBlue, so only the title row keeps DimGray.
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.DimGray
                DataGridView1.Rows(1).DefaultCellStyle.BackColor = Color.AliceBlue
                DataGridView1.Rows(1).DefaultCellStyle.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                While read.Read
                    ' No balance filter here. With the combo empty, every payment in range is
                    ' listed and summed.
                    If cboParty.Text <> "" Then
                        If read("Type") = cboParty.Text Then
                            raw = {Format(read("Date"), "dd-MMM-yyyy"), read("ID"), read("PartyName"), read("Type"), read("Amount")}
                            ' For example, payments of 200 and 50 of the chosen type give a
                            ' totalAmt of 250.
                            totalAmt += read("Amount")
                            DataGridView1.Rows.Add(raw)
                        End If

                    Else
                        raw = {Format(read("Date"), "dd-MMM-yyyy"), read("ID"), read("PartyName"), read("Type"), read("Amount")}
                        totalAmt += read("Amount")
                        DataGridView1.Rows.Add(raw)
                    End If
                End While
                ' Five cells: the label falls under Type Of Payment and the sum under Amount.
                raw = {"", "", "", "TOTAL : ", totalAmt}

                DataGridView1.Rows.Add(raw)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.AliceBlue
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(3).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(4).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(5).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(6).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
                DataGridView1.Rows(DataGridView1.Rows.Count - 1).Cells(7).Style.Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the party combo with every doctor name. The list is cleared first, so a repeated call
    ''' adds no duplicates.
    ''' </summary>
    Private Sub LoadDoctor()
        Me.cboParty.Items.Clear()
        Try
            cn.Open()
            read.Close()
            Query = "SELECT `Name` FROM obratec.doctors;"
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            read = cmd.ExecuteReader
            If read.HasRows Then
                While read.Read
                    Me.cboParty.Items.Add(read("Name"))
                End While
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Fills the party combo with payment types. DISTINCT lists each type once, and these are the
    ''' values the payments filter compares against.
    ''' </summary>
    Private Sub LoadTypes()
        Me.cboParty.Items.Clear()

        Try
            cn.Open()
            read.Close()
            Query = "SELECT Distinct `Type` FROM obratec.payments;"
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            read = cmd.ExecuteReader
            If read.HasRows Then
                While read.Read
                    Me.cboParty.Items.Add(read("Type"))
                End While
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Runs the loader that matches the chosen report. When mdiform.Status is 1, the date pickers
    ''' are left as they are; otherwise some reports lock both pickers to today and others unlock
    ''' them.
    ''' </summary>
    Private Sub cboType_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboType.SelectedIndexChanged
        ' The daily statement is loaded only after FormLoaded is set, so a selection made while
        ' the form is still starting does not query.
        If Me.cboType.Text = "DAILY STATEMENT" Then
            Me.cboParty.Text = ""
            If FormLoaded = True Then LoadDailySTT()
            If chkDetailed.Checked = True Then
                ' The email button is turned on only for a detailed statement whose from and to
                ' dates fall on the same day.
                If Me.DtpFromDate.Value.Date = Me.DtpToDate.Value.Date Then
                    btnEmailAcc.Enabled = True
                End If
            End If
        ElseIf Me.cboType.Text = "DAILY LEDGER" Then
            ' The empty Then branch keeps the pickers enabled and their values unchanged when
            ' Status is 1.
            If mdiform.Status = 1 Then
            Else
                DtpFromDate.Enabled = False
                DtpToDate.Enabled = False
                Me.DtpToDate.Value = Date.Today
                Me.DtpFromDate.Value = Date.Today
            End If
            Me.cboParty.Text = ""
            LoadDailyLedger()
            btnEmailAcc.Enabled = False
        ElseIf Me.cboType.Text = "OPENED AND CLOSED" Then
            If mdiform.Status = 1 Then
            Else
                DtpFromDate.Enabled = True
                DtpToDate.Enabled = True
            End If
            Me.cboParty.Text = ""
            LoadOpenClose()
            btnEmailAcc.Enabled = False
        ElseIf Me.cboType.Text = "CANCELLED BILLS" Then
            If mdiform.Status = 1 Then
            Else
                DtpFromDate.Enabled = False
                DtpToDate.Enabled = False
                Me.DtpToDate.Value = Date.Today
                Me.DtpFromDate.Value = Date.Today
            End If
            Me.cboParty.Text = ""
            LoadCancelled()
            btnEmailAcc.Enabled = False
        ElseIf Me.cboType.Text = "PENDING" Then
            If mdiform.Status = 1 Then
            Else
                DtpFromDate.Enabled = True
                DtpToDate.Enabled = True
            End If
            Me.cboParty.Text = ""
            ' Clearing the text and the items leaves the party filter empty, so LoadPending takes
            ' its nonzero-balance branch.
            Me.cboParty.Items.Clear()
            LoadPending()
            btnEmailAcc.Enabled = False
        ElseIf Me.cboType.Text = "PAYMENTS" Then
            If mdiform.Status = 1 Then
            Else
                DtpFromDate.Enabled = False
                DtpToDate.Enabled = False
                Me.DtpToDate.Value = Date.Today
                Me.DtpFromDate.Value = Date.Today
            End If
            Me.cboParty.Text = ""
            ' The types are loaded first so the combo is ready for filtering. The cleared text
            ' makes this first load list every payment.
            LoadTypes()
            LoadPayments()
            btnEmailAcc.Enabled = False
        ElseIf Me.cboType.Text = "TESTS BILLED" Then
            If mdiform.Status = 1 Then
            Else
                DtpFromDate.Enabled = False
                DtpToDate.Enabled = False
                Me.DtpToDate.Value = Date.Today
                Me.DtpFromDate.Value = Date.Today
            End If
            Me.cboParty.Text = ""
            ' The same loader serves both test reports; the string argument picks the mode.
            LoadTestsWise("BILLED")
            btnEmailAcc.Enabled = False
        ElseIf Me.cboType.Text = "TESTS PROCESSED" Then
            If mdiform.Status = 1 Then
            Else
                DtpFromDate.Enabled = True
                DtpToDate.Enabled = True
            End If
            Me.cboParty.Text = ""
            LoadTestsWise("PROCESSED")
            btnEmailAcc.Enabled = False
        End If
    End Sub

End Class
