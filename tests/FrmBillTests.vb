''' <summary>
''' Drives the billing form through edit, cancel, navigation, printing and payment-status cases
''' against a freshly reloaded database, with each test body run through Lab.Run on the thread that
''' owns the forms. Most tests start from SavedBill, then open bill 100002 through Open, act on the
''' form's controls or call its private handlers through Lab.Invoke, and check both the form and the
''' tables. Message boxes the form raises are answered by a Dialogs block around the click. Any box
''' left unanswered makes Lab.Run fail the test.
''' </summary>
Public Class FrmBillTests
    ''' <summary>A saved bill 100002 of Haemoglobin and the lipid group, 200 paid, as customer1 leaves it.</summary>
    Private Shared Sub SavedBill()
        ' Lab.Open must come first: it reloads the schema and inserts the cancelled placeholder
        ' bill 100001 that the navigation and list tests rely on.
        Lab.Open()
        Catalogue.Seed()
        Lab.Sql("INSERT INTO customer (CID, `Date`, NAME, AGE, Sex, Phone) VALUES (500001, now(), 'Anil Kumar', '45', 'True', '9876543210')")
        Lab.Sql("INSERT INTO bill (BillNo, CID, `Date`, RepDate, Doctor, Discount, Amount, `Status`, Agent) VALUES (100002, 500001, now(), now(), 'Dr. Rao', 0, 700, 0, 'Desk|OP77')")
        ' The group row G2 carries the 600 and its four member tests carry rate 0, so the bill
        ' total is 100 + 600 = 700.
        Lab.Sql("INSERT INTO tests (BillNo, TestID, TestName, Rate, TOrder) VALUES (100002,'1','Haemoglobin',100,0),(100002,'G2','Lipid Profile',600,1),(100002,'12','Total Cholesterol',0,2),(100002,'13','HDL Cholesterol',0,3),(100002,'14','Triglycerides',0,4),(100002,'15','LDL Cholesterol',0,5)")
        Lab.Sql("INSERT INTO billreceipt (BillNo, CID, `Date`, Amount, Recieved, Balance) VALUES (100002, 500001, now(), 700, 200, 500)")
    End Sub

    ''' <summary>
    ''' Setting TxtBill after Show is what loads the bill into the form.
    ''' </summary>
    Private Shared Function Open(ByVal Bill As String) As torreBex.FrmBill
        Dim Form = Lab.Frm.FrmBill
        Form.Show()
        Form.TxtBill.Text = Bill
        Return Form
    End Function

    <Fact>
    Public Sub EditedBillKeepsAddedRemovedTestsAndNewPayment()
        Lab.Run(Sub()
            SavedBill()
            Dim Form = Open("100002")
            Assert.Equal("Anil Kumar", Form.LblName.Text)
            ' Two rows are expected here, Haemoglobin and the Lipid Profile entry, not the group's
            ' four members.
            Assert.Equal(2, Form.DGW1.Rows.Count)
            Assert.Equal("200.00", Form.txtAdv.Text)
            Assert.Equal("500.00", Form.TxtBalance.Text)
            ' Take off Haemoglobin, add TSH, pay 300.
            Form.DGW1.CurrentCell = Form.DGW1.Rows(0).Cells(2)
            ' The Delete key goes to the handler with Haemoglobin's cell current, so that row is
            ' the one removed.
            Lab.Invoke(Form, "DGW1_KeyDown", Form.DGW1, New KeyEventArgs(Keys.Delete))
            Lab.Invoke(Form, "AddTests", "17", "Test")
            Lab.Invoke(Form, "updateTotal")
            ' The payment is typed into the row before the grid's last row, then committed through
            ' the cell's end-edit handler.
            Dim Pay As Integer = Form.DgPAY.Rows.Count - 2
            Form.DgPAY.Rows(Pay).Cells(1).Value = "300"
            Lab.Invoke(Form, "DgPAY_CellEndEdit", Form.DgPAY, New DataGridViewCellEventArgs(1, Pay))
            ' 700 - 100 + 350 (TSH) = 950 due, and 200 + 300 = 500 paid, so 450 is left.
            Assert.Equal("450.00", Form.TxtBalance.Text)
            Using Answers As New Dialogs("OK")
                Form.BtnSave.PerformClick()
            End Using
            ' A removed test stays in the table, marked Removed in Next rather than deleted.
            Assert.Equal("Removed", Lab.Sql("SELECT `Next` FROM tests WHERE BillNo=100002 and TestID='1'"))
            Assert.Equal(350D, CDec(Lab.Sql("SELECT Rate FROM tests WHERE BillNo=100002 and TestID='17' and `Next`<>'Removed'")))
            Assert.Equal(950D, CDec(Lab.Sql("SELECT Amount FROM bill WHERE BillNo=100002")))
            Assert.Equal(500D, CDec(Lab.Sql("SELECT sum(Recieved) FROM billreceipt WHERE BillNo=100002")))
            ' Read back as it was saved.
            Assert.Equal(2, Form.DGW1.Rows.Count)
            Assert.Equal("TSH", Form.DGW1.Rows(1).Cells(2).Value)
            Assert.Equal("500.00", Form.txtAdv.Text)
            Lab.Close(Form)
            ' A bill of a closed day keeps its test rows, for an administrator too.
            Lab.Sql("UPDATE bill SET `Date`=concat(curdate() - interval 1 day, ' 10:00:00') WHERE BillNo=100002")
            ' The bill is dated yesterday and the day end is set to yesterday, so the bill falls
            ' in a closed day. Lab.Open logged in ADMIN, which is the administrator case.
            torreBex.mdiform.DayEndDate = Format(Now.AddDays(-1), "yyyy-MM-dd")
            Form = Open("100002")
            Assert.True(Form.DGW1.ReadOnly)
            Lab.Close(Form)
                End Sub)
    End Sub

    <Fact>
    Public Sub CancelledBillIsLeftOutOfTheDayListAndListedAsCancelled()
        Lab.Run(Sub()
            SavedBill()
            Dim Form = Open("100002")
            Using Answers As New Dialogs("Yes")
                Form.btnTRemove.PerformClick()
            End Using
            ' The confirmed removal marks the whole bill with Status -1.
            Assert.Equal(-1, CInt(Lab.Sql("SELECT `Status` FROM bill WHERE BillNo=100002")))
            Assert.False(Form.BtnSave.Enabled)
            Lab.Frm.mdiform.PopulateTree()
            ' The placeholder 100001 is also Status -1, so an empty list shows the cancelled bill
            ' was left out.
            Assert.Equal(0, Lab.Frm.mdiform.DGW1.Rows.Count)
            Lab.Close(Form)
            ' Daily Collection lists it among the cancelled bills.
            Lab.Frm.mdiform.dailycollection.PerformClick()
            Dim Statements = Lab.Frm.FrmStatements
            Statements.chkDetailed.Checked = True
            Statements.cboType.Text = "CANCELLED BILLS"
            Statements.BtnView.PerformClick()
            ' Prefixing "" turns an empty cell into text before the comparison.
            Assert.Contains(Statements.DataGridView1.Rows.Cast(Of DataGridViewRow), Function(r) "" & r.Cells(1).Value = "100002")
            Lab.Close(Statements)
                End Sub)
    End Sub

    <Fact>
    Public Sub NextAndPreviousWalkTheBills()
        Lab.Run(Sub()
            SavedBill()
            Dim Form = Open("100002")
            Form.BtnPre.PerformClick()
            ' The previous bill from 100002 is the placeholder 100001 that Lab.Open inserts.
            Assert.Equal("100001", Form.TxtBill.Text)
            Form.BtnNext.PerformClick()
            Assert.Equal("100002", Form.TxtBill.Text)
            Assert.Equal("Anil Kumar", Form.LblName.Text)
            Lab.Close(Form)
                End Sub)
    End Sub
    <Fact>
    Public Sub BillTestRequestAndLabelsPrintAndReportOpens()
        Lab.Run(Sub()
            SavedBill()
            ' Lab.Open turned label printing off in settings; it is switched back on here so
            ' BtnBarcode prints.
            Lab.Frm.mdiform.BarcodePrinting = "yes"
            Dim Form = Open("100002")
            Dim Before As Integer = Printed.Count()
            Form.btnPrint.PerformClick()
            ' Printed.Since waits up to 20 seconds for one new PDF and returns its text.
            Assert.Contains("DL100002", Printed.Since(Before, 1))
            Before = Printed.Count()
            Form.btnTR.PerformClick()
            Dim Request As String = Printed.Since(Before, 1)
            Assert.Contains("TEST REQUEST", Request)
            Assert.Contains("Triglycerides", Request)
            ' A label for the blood sample and one for the biochemistry sample.
            Before = Printed.Count()
            Using Answers As New Dialogs("Yes", "Yes")
                Form.BtnBarcode.PerformClick()
                ' One Yes is expected per label, for the haematology and biochemistry samples.
                Assert.Equal(2, Answers.Seen.Count)
            End Using
            Printed.Since(Before, 2)
            ' This checks that no more than the two label PDFs appeared.
            Assert.Equal(Before + 2, Printed.Count())
            Form.BtnReport.PerformClick()
            Assert.Equal("100002", Lab.Frm.tech.TxtSid.Text)
            Assert.Equal("Haemoglobin", Lab.Frm.tech.DGW1.Rows(0).Cells(1).Value)
            Lab.Close(Lab.Frm.tech)
            Lab.Close(Form)
        End Sub)
    End Sub
    <Fact>
    Public Sub BillPaidInFullTakesThePaidFormOfItsStatus()
        Lab.Run(Sub()
            Lab.Open()
            Catalogue.Seed()
            Dim Status = Function() CInt(Lab.Sql("SELECT `Status` FROM bill WHERE BillNo=100002"))
            ' The new bill is read back as 100002, the number after the placeholder 100001.
            Dim Billing = Customer1Tests.NewPatient()
            Lab.Invoke(Billing, "AddTests", "1", "Test")
            Lab.Invoke(Billing, "updateTotal")
            ' An advance of 100 against Haemoglobin's 100 pays the bill in full, so Status 1 is
            ' expected.
            Billing.txtAdv.Text = "100"
            Billing.ChkPrint.Checked = False
            Billing.btnSaveBill.PerformClick()
            Lab.Close(Billing)
            Assert.Equal(1, Status())
            Lab.Frm.mdiform.PopulateTree()
            Assert.Equal(Color.Green, Lab.Frm.mdiform.DGW1.Rows(0).Cells(0).Style.ForeColor)
            ' Saving the results keeps it paid.
            Dim Results = Lab.Frm.tech
            Results.Show()
            Results.TxtSid.Text = "100002"
            Results.DGW1.Rows(0).Cells(2).Value = "14"
            Results.BtnSave.PerformClick()
            Lab.Close(Results)
            ' Saving results with the bill fully paid gives Status 5.
            Assert.Equal(5, Status())
            ' A test added leaves a balance; paying it clears it again.
            Dim Form = Open("100002")
            Lab.Invoke(Form, "AddTests", "17", "Test")
            Lab.Invoke(Form, "updateTotal")
            Using Answers As New Dialogs("OK")
                Form.BtnSave.PerformClick()
            End Using
            ' Adding TSH at 350 leaves a balance of 350, which drops the status to 2.
            Assert.Equal(2, Status())
            Dim Pay As Integer = Form.DgPAY.Rows.Count - 2
            Form.DgPAY.Rows(Pay).Cells(1).Value = "350"
            Lab.Invoke(Form, "DgPAY_CellEndEdit", Form.DgPAY, New DataGridViewCellEventArgs(1, Pay))
            Using Answers As New Dialogs("OK")
                Form.BtnSave.PerformClick()
            End Using
            ' Paying the 350 clears the balance and brings the status back to 5.
            Assert.Equal(5, Status())
            Lab.Close(Form)
        End Sub)
    End Sub
End Class
