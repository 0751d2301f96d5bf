''' <summary>
''' Drives the accounts screens end to end on one seeded day. Each test runs inside Lab.Run, seeds
''' rows with Day and more SQL, opens a form by clicking its menu item, and then checks the form's
''' labels, the database and the files written to disk. Each click that raises prompts is wrapped in
''' a Dialogs block that is given the replies in order, and its Seen list is searched for the
''' messages shown. Every figure traces back to Day's 750 collection.
''' </summary>
Public Class AccountsTests
    ''' <summary>A day of two bills: 100002 paid 500 of 600 today, 100003 paid in full.</summary>
    Private Shared Sub Day()
        Lab.Open()
        Lab.Sql("INSERT INTO customer (CID, `Date`, NAME, AGE, Sex) VALUES (500001, now(), 'Anil Kumar', '45', 'True'), (500002, now(), 'Rani Das', '30', 'False')")
        Lab.Sql("INSERT INTO bill (BillNo, CID, `Date`, RepDate, Doctor, Amount, Discount, `Status`, Agent) VALUES (100002, 500001, now(), now(), 'Dr. Rao', 600, 0, 0, '|'), (100003, 500002, now(), now(), 'Dr. Rao', 300, 50, 0, '|')")
        ' The Recieved column sums to 500 + 250 = 750, the collection every test starts from. Bill
        ' 100002 keeps a balance of 100 and bill 100003 none, which is what the PENDING report
        ' tells apart.
        Lab.Sql("INSERT INTO billreceipt (BillNo, `Date`, Amount, Discount, Recieved, Balance) VALUES (100002, now(), 600, 0, 500, 100), (100003, now(), 300, 50, 250, 0)")
    End Sub

    <Fact>
    Public Sub DailyAccountsKeepsExpensesAndTheBalance()
        Lab.Run(Sub()
            Day()
            Lab.Frm.mdiform.tlsAcc.PerformClick()
            Dim Form = Lab.Frm.FrmPayments
            Assert.Equal("750.00", Form.lblCollection.Text)
            Form.TxtItem.Text = "Reagents"
            Form.TxtLabExp.Text = "120"
            Using Answers As New Dialogs("OK")
                Form.BtnSave.PerformClick()
            End Using
            ' A lab expense is taken from the cash: 750 - 120 = 630.
            Assert.Equal("630.00", Form.lblBalance.Text)
            ' An expense to the head office is totalled but not taken from the cash.
            Form.TxtItem.Text = "Courier"
            Form.TxtOtherExp.Text = "80"
            Using Answers As New Dialogs("OK")
                Form.BtnSave.PerformClick()
            End Using
            ' The total adds both kinds of expense (120 + 80 = 200), while the balance is still
            ' 750 - 120.
            Assert.Equal("200.00", Form.lblTotalExp.Text)
            Assert.Equal("630.00", Form.lblBalance.Text)
            ' Edited: the row is opened and saved with a new amount.
            Form.DataGridView1.CurrentCell = Form.DataGridView1.Rows(0).Cells(1)
            Lab.Invoke(Form, "DataGridView1_CellDoubleClick", Form.DataGridView1, New DataGridViewCellEventArgs(1, 0))
            Assert.Equal("&UPDATE", Form.BtnSave.Text)
            Form.TxtLabExp.Text = "150"
            Using Answers As New Dialogs("OK")
                Form.BtnSave.PerformClick()
                Assert.Contains(Answers.Seen, Function(s) s.Contains("Updated"))
            End Using
            ' The edited amount replaces the old one rather than adding to it: 750 - 150 = 600.
            Assert.Equal("600.00", Form.lblBalance.Text)
            Assert.Equal(150D, CDec(Lab.Sql("SELECT Amount FROM payments WHERE PartyName='Reagents'")))
            ' Deleted from the grid's menu.
            Form.DataGridView1.ClearSelection()
            ' Row 1 is the Courier expense. Only that row is selected, so the delete removes it
            ' alone, and the Yes reply answers the confirmation.
            Form.DataGridView1.Rows(1).Selected = True
            Using Answers As New Dialogs("Yes", "OK")
                Form.save.PerformClick()
            End Using
            Assert.Equal(0L, Lab.Sql("SELECT count(*) FROM payments WHERE PartyName='Courier'"))
            ' The day's voucher image.
            Dim Voucher As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Desktop, "Accounts", Format(Now, "MMM-yyyy"), " " & Format(Now, "dd") & ".jpg")
            File.Delete(Voucher)
            Using Answers As New Dialogs("=Desk", "OK")
                Form.btnExportDaily.PerformClick()
                Assert.Contains(Answers.Seen, Function(s) s.Contains("File Saved to"))
            End Using
            Assert.True(File.Exists(Voucher))
            ' The voucher's figures are drawn in it, not a blank page.
            Using Picture As New Bitmap(Voucher)
                Assert.True(Lab.Ink(Picture, New Rectangle(Point.Empty, Picture.Size)) > 1000)
            End Using
            ' A fifth head-office expense has no place on the voucher, and the user is told.
            For Each Item In {"Post", "Rent", "Power", "Water", "Phone"}
                Lab.Sql("INSERT INTO payments (PartyName, `Date`, Amount, `Type`) VALUES (@P, curdate(), 10, '1')", "@P", Item)
            Next
            Lab.Invoke(Form, "ShowBalance")
            Using Answers As New Dialogs("=Desk", "OK", "OK")
                Form.btnExportDaily.PerformClick()
                Assert.Contains(Answers.Seen, Function(s) s.Contains("More than 4 Other Expenses"))
            End Using
            Lab.Close(Form)
        End Sub)
    End Sub

    <Fact>
    Public Sub WeeklyVoucherIsSavedWithEachDaysDateAndBalance()
        Lab.Run(Sub()
            Day()
            ' A second receipt of 100 on bill 100002, dated yesterday, puts money on two days of
            ' the range: 100 yesterday and 750 today.
            Lab.Sql("INSERT INTO billreceipt (BillNo, `Date`, Amount, Discount, Recieved, Balance) VALUES (100002, now() - interval 1 day, 600, 0, 100, 500)")
            Lab.Frm.mdiform.tlsAcc.PerformClick()
            Dim Form = Lab.Frm.FrmPayments
            Form.dtpFrom.Value = Now.AddDays(-3)
            Form.dtpTo.Value = Now
            ' The weekly file's folder and name both come from the From date, not from today.
            Dim Voucher As String = Path.Combine(My.Computer.FileSystem.SpecialDirectories.Desktop, "Accounts", Format(Form.dtpFrom.Value, "MMM-yyyy"), "Weekly Accounts_" & Format(Form.dtpFrom.Value, "dd_MMM_yyyy") & ".jpg")
            File.Delete(Voucher)
            Using Answers As New Dialogs("=Asha", "OK")
                Form.btnExportWeekly.PerformClick()
            End Using
            ' From is three days back, yet slot 1 holds yesterday's 100, so days without receipts
            ' take no slot; slot 2 holds today's 750.
            Assert.Equal({"100.00", "750.00"}, {Form.TotalDate1.Text, Form.TotalDate2.Text})
            Using Picture As New Bitmap(Voucher)
                For Each Slot As Label In {Form.lblDate1, Form.TotalDate1, Form.lblDate2, Form.TotalDate2}
                    ' Each check looks at the picture inside the label's own bounds on the form,
                    ' so the saved image must keep the form's layout.
                    Assert.True(Lab.Ink(Picture, Slot.Bounds) > 0, Slot.Name & " is blank in the picture")
                Next
            End Using
            ' To at midnight still takes in its own day, and a lone minus sign is no adjustment.
            Form.dtpTo.Value = Now.Date
            Form.txtAdj.Text = "-"
            Using Answers As New Dialogs("=Asha", "OK")
                Form.btnExportWeekly.PerformClick()
            End Using
            Assert.Equal({"100.00", "750.00"}, {Form.TotalDate1.Text, Form.TotalDate2.Text})
            Lab.Close(Form)
        End Sub)
    End Sub

    <Fact>
    Public Sub DailyCollectionReportsAndClosesTheDay()
        Lab.Run(Sub()
            Day()
            Lab.Frm.mdiform.AccountsEmail = "accounts@lab.org"
            Lab.Frm.mdiform.dailycollection.PerformClick()
            Dim Form = Lab.Frm.FrmStatements
            ' Flattens every grid cell into its text. It is called again after each View, so it
            ' always reads the current grid.
            Dim Cells = Function() Form.DataGridView1.Rows.Cast(Of DataGridViewRow).SelectMany(Function(r) r.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value))).ToList
            Form.chkDetailed.Checked = True
            Form.cboType.Text = "DAILY STATEMENT"
            Form.BtnView.PerformClick()
            Assert.Contains("100002", Cells())
            Assert.Contains("750.00", Cells())
            ' Each report runs on the day's data.
            For Each Report In {"OPENED AND CLOSED", "CANCELLED BILLS", "PENDING", "PAYMENTS", "TESTS BILLED", "TESTS PROCESSED"}
                Form.cboType.Text = Report
                Form.BtnView.PerformClick()
            Next
            Form.cboType.Text = "PENDING"
            Form.BtnView.PerformClick()
            Assert.Contains("100002", Cells())
            ' Bill 100002 still owes 100 while 100003 owes nothing, so only the first is pending.
            Assert.DoesNotContain("100003", Cells())
            Dim Before = Printed.Count()
            Form.BtnPrint.PerformClick()
            ' The printed output produced since the count taken before the click is searched for
            ' the bill number.
            Assert.Contains("100002", Printed.Since(Before, 1))
            ' The day end: the detailed one-day statement is mailed and the day closed.
            Form.cboType.Text = "DAILY STATEMENT"
            Form.BtnView.PerformClick()
            Assert.True(Form.btnEmailAcc.Enabled)
            Dim Mail = Path.Combine(Lab.Root, "run", "labserver", "mail")
            ' The mail folder may not exist before the first mail, so it then counts as empty. The
            ' newest file by write time is taken as the one just sent.
            Dim Mails = If(Directory.Exists(Mail), Directory.GetFiles(Mail).Length, 0)
            Using Answers As New Dialogs("OK")
                Form.btnEmailAcc.PerformClick()
                Assert.Contains(Answers.Seen, Function(s) s.Contains("Day End"))
            End Using
            Dim Sent = Directory.GetFiles(Mail).OrderBy(Function(f) File.GetLastWriteTime(f)).Last
            Assert.Equal(Mails + 1, Directory.GetFiles(Mail).Length)
            Assert.Contains("accounts@lab.org", File.ReadAllText(Sent))
            Assert.Equal(1L, Lab.Sql("SELECT count(*) FROM closing WHERE date(`Date`)=curdate() and Receipt=750"))
            Assert.Equal(Format(Now, "yyyy-MM-dd"), torreBex.mdiform.DayEndDate)
            Assert.False(Form.btnEmailAcc.Enabled)
            ' A second payment on a bill's own day counts with the first.
            Lab.Sql("INSERT INTO billreceipt (BillNo, `Date`, Amount, Discount, Recieved, Balance) VALUES (100002, now(), 600, 0, 100, 0)")
            Form.BtnView.PerformClick()
            ' Both of today's receipts on 100002 now count with the other bill: 500 + 100 + 250 =
            ' 850.
            Assert.Contains("850.00", Cells())
            Lab.Close(Form)
        End Sub)
    End Sub
End Class
