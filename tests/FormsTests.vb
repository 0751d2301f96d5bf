''' <summary>
''' Opens the forms behind the main window's menus and checks what each one saves or prints:
''' resignation requests, users, doctors and locations, settings, outsourcing, patient review,
''' sample charts and labels, other-lab vouchers, test editing, signatories and locks, printers, and
''' reminders. CatalogueTests, below, covers test groups that contain other groups, and new groups.
''' Each test runs inside Lab.Run after Lab.Open and reaches forms through their default instances
''' on Lab.Frm. It clicks buttons and menu items, types into grid cells with Lab.TypeInto, and
''' answers each box in turn through a Dialogs queue. Results are read back from the database with
''' Lab.Sql, from files under Lab.Root, or from the text printed since a count taken with
''' Printed.Count.
''' </summary>
Public Class FormsTests
    Private Shared Function Opened(ByVal Name As String) As Form
        ' Matches by type name and takes only a visible form. It returns Nothing when no such form
        ' is open, which the caller turns into a failed assertion naming the form.
        Return Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType.Name = Name AndAlso f.Visible)
    End Function

    <Fact>
    Public Sub EachMenuOpensItsForm()
        Lab.Run(Sub()
            Lab.Open()
            Dim Main = Lab.Frm.mdiform
            ' Each menu item is paired with the type name of the form it must open.
            Dim Menus As New Dictionary(Of ToolStripItem, String) From {
                {Main.BarcodesToolStripMenuItem, "FrmDia"}, {Main.OtherLABToolStripMenuItem, "OtherLab"},
                {Main.TestGroupEditer, "TestGroup"}, {Main.TestEdit, "FrmTestEdit"}, {Main.TlsOutLabs, "frmOutLabs"},
                {Main.tlsSigns, "frmSigns"}, {Main.tlsLocks, "frmTestLocks"}, {Main.Printer_Settings, "FrmPrinterSetting"},
                {Main.UserAdmin, "FrmUsers"}, {Main.Settings, "FrmSettings"}, {Main.EditLabinfo, "FrmLabSettings"},
                {Main.DoctorsList, "FrmDrList"}, {Main.PendingUploads, "frmStatus"}, {Main.OutSourcingToolStripMenuItem, "FrmOutStt"},
                {Main.tlsOutSource, "FrmOutSource"}, {Main.processPDF, "frmPDFProcess"}, {Main.AdvanceRequestToolStripMenuItem, "AdvanceRequest"},
                {Main.tlsOverTime, "FrmCOvertime"}, {Main.ConsultingDoctorsToolStripMenuItem, "CDoctors"}, {Main.ToolStripMenuItem1, "frmDrBooking"}}
            For Each Menu In Menus
                ' PerformClick on a disabled ToolStripItem raises no click, so every item is
                ' enabled first.
                Menu.Key.Enabled = True
                Menu.Key.PerformClick()
                Dim Form = Opened(Menu.Value)
                Assert.True(Form IsNot Nothing, Menu.Value & " did not open")
                ' Each form is closed before the next item is clicked, so a form left open cannot
                ' satisfy a later lookup.
                Lab.Close(Form)
            Next
        End Sub)
    End Sub

    <Fact>
    Public Sub ResignationRequestIsSentWithItsWholeReason()
        Lab.Run(Sub()
            Lab.Open()
            Dim Form As New torreBex.FrmResignationRequest()
            Form.Show()
            ' As its Load fills them for the branch that frmRegister hands on.
            Form.txtBranch.Text = "Demo Laboratory|1234"
            Form.cboempEmpid.Text = "E001"
            ' The ampersand and the hash are there to check that the reason is sent whole. The
            ' last line of the request file must end with the full reason.
            Form.txtResReason.Text = "Relocation & family #2"
            Form.Btnsave.PerformClick()
            Assert.EndsWith("Relocation & family #2", File.ReadAllLines(Path.Combine(Lab.Root, "run", "labserver", "ad_Resignation.txt")).Last)
            Lab.Close(Form)
        End Sub)
    End Sub

    <Fact>
    Public Sub UserAddedInManageUsersLogsInOffline()
        Lab.Run(Sub()
            Lab.Open()
            Dim Main = Lab.Frm.mdiform
            Main.UserAdmin.PerformClick()
            Dim Users = Lab.Frm.FrmUsers
            Users.BtnAdd.PerformClick()
            ' The row added by BtnAdd is the grid's last one. Its four cells are filled by column
            ' name before saving.
            Dim Row = Users.DGW1.Rows(Users.DGW1.Rows.Count - 1)
            Lab.TypeInto(Row.Cells("USER"), "ravi")
            Lab.TypeInto(Row.Cells("PASSWORD"), "ravi123")
            Lab.TypeInto(Row.Cells("MODE"), "T")
            Lab.TypeInto(Row.Cells("UserName"), "Ravi Nair")
            Users.BtnSave.PerformClick()
            Lab.Close(Users)
            ' The lab server cannot be reached: the login falls back to the lab's own users.
            Dim Server = torreBex.My.Settings.OnlineServer
            torreBex.My.Settings.OnlineServer = "http://127.0.0.1:9"
            ' The Finally puts the server address back even when the login or an assertion fails.
            Try
                Lab.LoginBox("ravi", "ravi123")
                Using Answers As New Dialogs("OK")
                    Main.BtnGo.PerformClick()
                    ' Some box shown during the login must mention "Offline". Any other boxes are
                    ' answered "OK" from the queue or by Dialogs itself.
                    Assert.Contains(Answers.Seen, Function(s) s.Contains("Offline"))
                End Using
            Finally
                torreBex.My.Settings.OnlineServer = Server
            End Try
            Assert.False(Main.LoginPanel.Visible)
            ' Status is compared with the exact value the main window holds after this login.
            Assert.Equal(3, Main.Status)
            Main.Timer1.Enabled = False
        End Sub)
    End Sub

    <Fact>
    Public Sub DoctorAndLocationAddedInTheirListsAreOfferedOnTheNextBill()
        Lab.Run(Sub()
            Lab.Open()
            Dim Main = Lab.Frm.mdiform
            Main.DoctorsList.PerformClick()
            ' The doctors and the locations open the same form type. Its caption, checked next,
            ' tells which list it is showing.
            Dim List = Lab.Frm.FrmDrList
            Assert.Equal("Doctors", List.Text)
            List.BtnAdd.PerformClick()
            Lab.TypeInto(List.DGW1.Rows(List.DGW1.Rows.Count - 1).Cells("Name"), "Dr. Sunil Menon")
            List.BtnSave.PerformClick()
            Lab.Close(List)
            ' The name saved in the list must at once be in the main window's doctor completion
            ' list, ready for the next bill.
            Assert.Contains("Dr. Sunil Menon", Main.AutoDr.Cast(Of String))
            Main.Locations.PerformClick()
            List = Lab.Frm.FrmDrList
            Assert.Equal("Locations", List.Text)
            List.BtnAdd.PerformClick()
            Lab.TypeInto(List.DGW1.Rows(List.DGW1.Rows.Count - 1).Cells("Location"), "Harbour Road")
            List.BtnSave.PerformClick()
            Lab.Close(List)
            Assert.Contains("Harbour Road", Main.AutoLoc.Cast(Of String))
        End Sub)
    End Sub

    <Fact>
    Public Sub SettingsAndLabDetailsSavedAreUsedAtOnceAndOnTheNextBill()
        Lab.Run(Sub()
            Lab.Open()
            Dim Main = Lab.Frm.mdiform
            Main.Settings.PerformClick()
            Dim Settings = Lab.Frm.FrmSettings
            ' The setting is found by its Item cell. Prefixing "" turns an empty cell into a
            ' string, so the comparison does not fail on Nothing.
            Settings.DGW1.Rows.Cast(Of DataGridViewRow).First(Function(r) "" & r.Cells("Item").Value = "Greeting").Cells("Value").Value = "Get well soon"
            Settings.BtnSave.PerformClick()
            Lab.Close(Settings)
            Assert.Equal("Get well soon", Main.Greeting)
            Main.EditLabinfo.PerformClick()
            Dim Details = Lab.Frm.FrmLabSettings
            ' The lab details form keeps its text boxes in a dictionary keyed by setting name,
            ' read here through Lab.Field.
            Dim Fields = CType(Lab.Field(Details, "Fields"), Dictionary(Of String, TextBox))
            Fields("LabName").Text = "City Diagnostics"
            Fields("LabAddress").Text = "1 Main Road|Town"
            Using Answers As New Dialogs("OK")
                Details.BtnSave.PerformClick()
            End Using
            Lab.Close(Details)
            Assert.Equal("City Diagnostics", Main.LabName)
            ' The bar in the address is stored as typed.
            Assert.Equal("1 Main Road|Town", Lab.Sql("SELECT `Value` FROM settings WHERE Item='LabAddress'"))
            ' The next bill printed carries the new name.
            Lab.Sql("INSERT INTO customer (CID, `Date`, NAME, AGE, Sex) VALUES (500001, now(), 'Anil Kumar', '45', 'True')")
            Lab.Sql("INSERT INTO bill (BillNo, CID, `Date`, RepDate, Doctor, Amount, `Status`, Agent) VALUES (100002, 500001, now(), now(), 'Dr. Rao', 100, 0, '|')")
            Lab.Sql("INSERT INTO tests (BillNo, TestID, TestName, Rate, TOrder) VALUES (100002,'1','Haemoglobin',100,0)")
            ' The bill is made directly in the tables with one Haemoglobin test, and then printed
            ' from the bill form. The printed text must carry the new lab name.
            Dim Bill = Lab.Frm.FrmBill
            Bill.Show()
            Bill.TxtBill.Text = "100002"
            Dim Before As Integer = Printed.Count()
            Bill.btnPrint.PerformClick()
            Assert.Contains("City Diagnostics", Printed.Since(Before, 1))
            Lab.Close(Bill)
        End Sub)
    End Sub

    <Fact>
    Public Sub OutSourcingListsAndPrintsTheTestsSentOut()
        Lab.Run(Sub()
            Lab.Open()
            Catalogue.Seed()
            Lab.Sql("INSERT INTO customer (CID, `Date`, NAME, AGE, Sex) VALUES (500001, now(), 'Anil Kumar', '45', 'True')")
            ' Bill 100002 has status 0. Bill 100003 has status -1 and carries the same TSH test,
            ' so only one TSH row must be listed.
            Lab.Sql("INSERT INTO bill (BillNo, CID, `Date`, RepDate, Amount, `Status`, Agent) VALUES (100002, 500001, now(), now(), 450, 0, '|'), (100003, 500001, now(), now(), 350, -1, '|')")
            Lab.Sql("INSERT INTO tests (BillNo, TestID, TestName, Rate, TOrder) VALUES (100002,'17','TSH',350,0),(100002,'1','Haemoglobin',100,1),(100003,'17','TSH',350,0)")
            Lab.Frm.mdiform.OutSourcingToolStripMenuItem.PerformClick()
            Dim Form = Lab.Frm.FrmOutStt
            Form.BtnView.PerformClick()
            ' Only the outside lab's test of the bill that stands; the cancelled bill is left out.
            Assert.Equal(1, Form.DataGridView1.Rows.Count)
            ' Cell 4 names the lab the test goes to. Haemoglobin from the same bill is not listed,
            ' being done in the lab.
            Assert.Equal("THYROCARE", Form.DataGridView1.Rows(0).Cells(4).Value)
            Dim Before As Integer = Printed.Count()
            Form.BtnPrint.PerformClick()
            Assert.Contains("Anil Kumar", Printed.Since(Before, 1))
            Lab.Close(Form)
        End Sub)
    End Sub

    <Fact>
    Public Sub PatientReviewListsEarlierBillsAndOpensOne()
        Lab.Run(Sub()
            Lab.Open()
            Catalogue.Seed()
            Lab.Sql("INSERT INTO customer (CID, `Date`, NAME, AGE, Sex) VALUES (500001, now(), 'Anil Kumar', '45', 'True')")
            ' The earlier bill is dated 30 days back with status 8 and holds a result of 11.2. The
            ' current bill's Haemoglobin has no value yet.
            Lab.Sql("INSERT INTO bill (BillNo, CID, `Date`, RepDate, Amount, `Status`, Agent) VALUES (100002, 500001, now() - interval 30 day, now() - interval 30 day, 100, 8, '|'), (100003, 500001, now(), now(), 100, 0, '|')")
            Lab.Sql("INSERT INTO tests (BillNo, TestID, TestName, Rate, TOrder, `Value`) VALUES (100002,'1','Haemoglobin',100,0,'11.2'),(100003,'1','Haemoglobin',100,0,'')")
            Dim Report = Lab.Frm.tech
            Report.Show()
            Report.TxtSid.Text = "100003"
            Report.btnHistory.PerformClick()
            Dim Review = Lab.Frm.frmHistory
            Dim Earlier = Review.DGW1.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(0).Value.ToString = "100002")
            Assert.Equal("11.2", Earlier.Cells(3).Value)
            ' Double-clicking the earlier bill's row must load that bill into the report form,
            ' with its Haemoglobin value in cell 2 of the first row.
            Lab.Invoke(Review, "DGW1_CellDoubleClick", Review.DGW1, New DataGridViewCellEventArgs(0, Earlier.Index))
            Assert.Equal("100002", Report.TxtSid.Text)
            Assert.Equal("11.2", Report.DGW1.Rows(0).Cells(2).Value)
            Lab.Close(Review)
            Lab.Close(Report)
        End Sub)
    End Sub

    <Fact>
    Public Sub DiasureListsTheDaysSamplesPrintsTheChartAndEveryBillsLabel()
        Lab.Run(Sub()
            Lab.Open()
            ' The four blood tests are category 1 and the urine test is category 2. With only CAT1
            ' checked, urine stays out of the list.
            Lab.Sql("INSERT INTO testdetails (TestID, `Name`, Section, Rate, Category) VALUES (31,'Haemoglobin','HAEMATOLOGY',100,1),(32,'Total WBC Count','HAEMATOLOGY',100,1),(33,'Platelet Count','HAEMATOLOGY',100,1),(34,'ESR','HAEMATOLOGY',100,1),(35,'Urine Routine','URINE',100,2)")
            ' Six bills of four blood tests each: the chart runs over two pages.
            For Bill As Integer = 100002 To 100007
                ' Each bill's patient id is the bill number plus 400000. For example, bill 100002
                ' belongs to patient 500002, named "Patient 100002".
                Lab.Sql("INSERT INTO customer (CID, `Date`, NAME, AGE, Month, Sex) VALUES (@C, now(), @N, '40', '', 'True')", "@C", Bill + 400000, "@N", "Patient " & Bill)
                Lab.Sql("INSERT INTO bill (BillNo, CID, `Date`, RepDate, Amount, `Status`, Agent) VALUES (@B, @C, now(), now(), 400, 0, '|')", "@B", Bill, "@C", Bill + 400000)
                Lab.Sql("INSERT INTO tests (BillNo, TestID, TestName, Rate, TOrder) VALUES (@B,'31','Haemoglobin',100,0),(@B,'32','Total WBC Count',100,1),(@B,'33','Platelet Count',100,2),(@B,'34','ESR',100,3),(@B,'35','Urine Routine',100,4)", "@B", Bill)
            Next
            Lab.Frm.mdiform.BarcodesToolStripMenuItem.PerformClick()
            Dim Form = Lab.Frm.FrmDia
            Form.CAT1.Checked = True
            Form.BtnView.PerformClick()
            ' A caption row, then a header and four tests for each bill; the urine test is in the other list.
            Assert.Equal(31, Form.DataGridView1.Rows.Count)
            Assert.DoesNotContain(Form.DataGridView1.Rows.Cast(Of DataGridViewRow), Function(r) "" & r.Cells(2).Value = "Urine Routine")
            Dim Before As Integer = Printed.Count()
            Form.BtnPrint.PerformClick()
            Dim Chart As String = Printed.Since(Before, 1)
            ' Line feeds are turned into spaces so that text wrapped across printed lines still
            ' matches.
            Assert.Contains("6- ESR", Chart.Replace(vbLf, " "))
            ' The name of the last bill's patient must appear on the chart, checked in upper case.
            Assert.Contains("PATIENT 100007", Chart.ToUpper)
            Before = Printed.Count()
            ' The one "Yes" answers the confirmation before the labels print.
            Using Answers As New Dialogs("Yes")
                Form.CmdAllBarcodes.PerformClick()
            End Using
            Printed.Since(Before, 6)
            ' Exactly six print jobs follow, one label for each of the six bills.
            Assert.Equal(Before + 6, Printed.Count())
            Lab.Close(Form)
        End Sub)
    End Sub

    <Fact>
    Public Sub OtherLabVoucherIsSavedSentListedReopenedAndPrinted()
        Lab.Run(Sub()
            Lab.Open()
            Catalogue.Seed()
            Lab.Sql("INSERT INTO customer (CID, `Date`, NAME, AGE, Month, Sex) VALUES (500001, now(), 'Anil Kumar', '45', '', 'True')")
            Lab.Sql("INSERT INTO bill (BillNo, CID, `Date`, RepDate, Amount, `Status`, Agent) VALUES (100002, 500001, now(), now(), 450, 0, '|')")
            Lab.Sql("INSERT INTO tests (BillNo, TestID, TestName, Rate, TOrder) VALUES (100002,'17','TSH',350,0),(100002,'1','Haemoglobin',100,1)")
            Dim Main = Lab.Frm.mdiform
            Using Answers As New Dialogs("OK")
                ' The branch list is refreshed and then loaded, so that CITY BRANCH and its code
                ' 5678 can be chosen below.
                Main.UPDATEBRANCHESToolStripMenuItem.PerformClick()
            End Using
            Lab.Invoke(Main, "LOAD_BRANCHES")
            Main.OtherLABToolStripMenuItem.PerformClick()
            Dim Form = Lab.Frm.OtherLab
            Form.cboLabs.Text = "CITY BRANCH"
            Assert.Equal("5678", Form.lblBranchCode.Text)
            ' Types the bill number, raises the key-up so the bill's tests are listed, selects the
            ' row whose name cell equals the given test, and presses Enter on it.
            Dim Pick = Sub(Test As String)
                           Form.txtBillNo.Text = "100002"
                           Lab.Invoke(Form, "TxtItem_KeyUp", Form.txtBillNo, New KeyEventArgs(Keys.D2))
                           Form.DgwTests.CurrentCell = Form.DgwTests.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(1).Value = Test).Cells(0)
                           Lab.Invoke(Form, "DgwTests_KeyDown", Form.DgwTests, New KeyEventArgs(Keys.Enter))
                       End Sub
            Pick("TSH")
            Assert.Equal(1, Form.DGW1.Rows.Count)
            Using Answers As New Dialogs("OK")
                Form.BtnSave.PerformClick()
            End Using
            ' The first voucher saved gets number 100001. The row and the line written to
            ' labtests.txt carry it with the bill and test 17.
            Assert.Equal("100001", Form.lblIDNo.Text)
            Assert.Equal(1L, CLng(Lab.Sql("SELECT count(*) FROM otherlabtests WHERE VNO=100001 and BillNo=100002 and TestCode='17' and LabCode=5678")))
            ' The line in the file joins the bill number and the test id with a broken bar (¦).
            Assert.Contains("100002" & ChrW(166) & "17", File.ReadAllText(Path.Combine(Lab.Root, "run", "labserver", "labtests.txt")))
            ' The same sample's test cannot go to the same lab twice.
            Form.btnClear.PerformClick()
            Form.cboLabs.Text = "CITY BRANCH"
            Using Answers As New Dialogs("OK")
                Pick("TSH")
                Assert.Contains("Already Send to CITY BRANCH", Answers.Seen(0))
            End Using
            ' The refused test is not put on the voucher.
            Assert.Equal(0, Form.DGW1.Rows.Count)
            ' The day's list reopens the voucher, which prints.
            Form.DgwList.CurrentCell = Form.DgwList(0, 0)
            ' The day's list's first row is made current and then double-clicked. This must load
            ' the saved voucher with TSH in cell 2.
            Lab.Invoke(Form, "DgwList_CellDoubleClick", Form.DgwList, New DataGridViewCellEventArgs(0, 0))
            Assert.Equal("TSH", Form.DGW1.Rows(0).Cells(2).Value)
            Dim Before As Integer = Printed.Count()
            Form.btnPrint.PerformClick()
            Assert.Contains("Anil Kumar", Printed.Since(Before, 1))
            Lab.Close(Form)
        End Sub)
    End Sub

    <Fact>
    Public Sub TestAddedAndEditedInEditTestsIsBilled()
        Lab.Run(Sub()
            Lab.Open()
            Catalogue.Seed()
            Lab.Frm.mdiform.TestEdit.PerformClick()
            Dim Form = Lab.Frm.FrmTestEdit
            ' The first answer types the test name into the input box. The second closes the
            ' confirmation, which is Seen(1).
            Using Answers As New Dialogs("=Ferritin", "OK")
                Form.BtnAdd.PerformClick()
                Assert.Contains("Test Added Successfully", Answers.Seen(1))
            End Using
            Dim Row = Form.DGW1.Rows.Cast(Of DataGridViewRow).First(Function(r) "" & r.Cells("Name").Value = "Ferritin")
            Row.Cells("Section").Value = "BIOCHEMISTRY"
            Row.Cells("Rate").Value = 450
            Row.Cells("TestCode").Value = "FER"
            ' The row is left for another, which keeps its edits, before Save.
            Form.DGW1.CurrentCell = Form.DGW1.Rows(If(Row.Index = 0, 1, 0)).Cells(1)
            Using Answers As New Dialogs("OK")
                Form.BtnSave.PerformClick()
            End Using
            Lab.Close(Form)
            Assert.Equal(450D, CDec(Lab.Sql("SELECT Rate FROM testdetails WHERE `Name`='Ferritin'")))
            Dim Id As String = Lab.Sql("SELECT TestID FROM testdetails WHERE `Name`='Ferritin'").ToString
            Dim Bill = Lab.Frm.customer1
            Bill.Show()
            ' Searching "Ferr" on the billing form must list the new test first, by its id.
            Lab.Invoke(Bill, "SearchTestsNGroups", "Ferr")
            Assert.Equal(Id, Bill.DgwTests.Rows(0).Cells(0).Value.ToString)
            Lab.Invoke(Bill, "AddTests", Id, "Test")
            Lab.Invoke(Bill, "updateTotal")
            ' The total of the single test is shown with two decimals.
            Assert.Equal("450.00", Bill.TxtTotal.Text)
            Lab.Close(Bill)
        End Sub)
    End Sub

    <Fact>
    Public Sub OutsourcingLabSignatureAndLockedTestAreKept()
        Lab.Run(Sub()
            Lab.Open()
            Catalogue.Seed()
            Dim Main = Lab.Frm.mdiform
            Main.TlsOutLabs.PerformClick()
            Dim Labs = Lab.Frm.frmOutLabs
            ' The lab's name is typed into the input box, and the "OK" closes the box that
            ' follows.
            Using Answers As New Dialogs("=Metro Reference Lab", "OK")
                Labs.BtnAdd.PerformClick()
            End Using
            Assert.Contains(Labs.DGW1.Rows.Cast(Of DataGridViewRow), Function(r) "" & r.Cells(1).Value = "Metro Reference Lab")
            Lab.Close(Labs)
            ' A signatory with the picture of the signature.
            Dim Picture As String = Path.Combine(Path.GetTempPath(), "signature.jpg")
            ' A blank 120 by 40 JPEG in the temp folder stands for the signature picture.
            Using Image As New Bitmap(120, 40)
                Image.Save(Picture, Imaging.ImageFormat.Jpeg)
            End Using
            Main.tlsSigns.PerformClick()
            Dim Signs = Lab.Frm.frmSigns
            ' The four input boxes are answered in order with the name, 1, the first line and the
            ' registration, and then the closing message.
            Using Answers As New Dialogs("=Dr. Asha Pillai", "=1", "=MD Pathology", "=Reg. 1234", "OK")
                Signs.Button1.PerformClick()
            End Using
            Dim Row = Signs.DGW1.Rows.Cast(Of DataGridViewRow).First(Function(r) "" & r.Cells("Name").Value = "Dr. Asha Pillai")
            Signs.DGW1.CurrentCell = Row.Cells(1)
            ' The picture's path is typed into the file dialog's name box. The second box seen
            ' must report the upload.
            Using Answers As New Dialogs("=" & Picture, "OK")
                Signs.BntUpload.PerformClick()
                Assert.Contains("Uploaded Successfully", Answers.Seen(1))
            End Using
            Lab.Close(Signs)
            Assert.Equal(1L, CLng(Lab.Sql("SELECT count(*) FROM sign WHERE `Name`='Dr. Asha Pillai' and Line1='MD Pathology' and Signature IS NOT NULL")))
            ' Total Cholesterol is locked: the download leaves its local name, and updates Haemoglobin
            ' (T1), whose code begins the locked one's.
            Lab.Sql("UPDATE testdetails SET `Name`=concat(`Name`, ' (local)') WHERE TestID IN (1, 12)")
            Main.tlsLocks.PerformClick()
            Dim Locks = Lab.Frm.frmTestLocks
            Locks.BtnAdd.PerformClick()
            Locks.TxtTests.Text = "CHOL"
            Lab.Invoke(Locks, "TxtTests_KeyUp", Locks.TxtTests, New KeyEventArgs(Keys.L))
            ' The search for CHOL may also list groups. Only the row whose cell 4 reads "TEST" is
            ' taken, which makes the locked code T12.
            Locks.DgwTests.CurrentCell = Locks.DgwTests.Rows.Cast(Of DataGridViewRow).First(Function(r) "" & r.Cells(4).Value = "TEST").Cells(1)
            Locks.BtnAddTest.PerformClick()
            Assert.Equal("T12", Lab.Sql("SELECT TestCode FROM locks"))
            Lab.Close(Locks)
            ' The download is confirmed with "Yes", and up to five further boxes are closed with
            ' "OK".
            Using Answers As New Dialogs("Yes", "OK", "OK", "OK", "OK", "OK")
                Main.TestsToolStripMenuItem.PerformClick()
            End Using
            Assert.Equal("Total Cholesterol (local)", Lab.Sql("SELECT `Name` FROM testdetails WHERE TestID=12"))
            Assert.Equal("Haemoglobin", Lab.Sql("SELECT `Name` FROM testdetails WHERE TestID=1"))
        End Sub)
    End Sub

    <Fact>
    Public Sub PrinterSettingsListTheQueuesAndKeepTheChoice()
        Lab.Run(Sub()
            Lab.Open()
            Dim Main = Lab.Frm.mdiform
            Main.Printer_Settings.PerformClick()
            Dim Form = Lab.Frm.FrmPrinterSetting
            ' "ReportPrinter" must be among the print queues the form lists for barcodes.
            Assert.Contains("ReportPrinter", Form.cboBarcode.Items.Cast(Of String))
            Form.cboBarcode.Text = "ReportPrinter"
            Try
                Using Answers As New Dialogs("OK")
                    Form.BtnSave.PerformClick()
                End Using
                Lab.Close(Form)
                ' Settings are reloaded from storage so the check reads what was saved, not the
                ' value held in memory.
                torreBex.My.Settings.Reload()
                Assert.Equal("ReportPrinter", torreBex.My.Settings.BarcodePrinter)
                Main.Printer_Settings.PerformClick()
                ' The reopened form must show the saved choice.
                Assert.Equal("ReportPrinter", Lab.Frm.FrmPrinterSetting.cboBarcode.Text)
                Lab.Close(Lab.Frm.FrmPrinterSetting)
            Finally
                ' The Finally restores and saves the barcode printer even if an assertion failed.
                torreBex.My.Settings.BarcodePrinter = "BarcodePrinter"
                torreBex.My.Settings.Save()
            End Try
        End Sub)
    End Sub

    <Fact>
    Public Sub DueReminderPopsUpAndALaterOneWaits()
        Lab.Run(Sub()
            Lab.Open()
            Dim Main = Lab.Frm.mdiform
            ' One reminder is due in 3 days and one in an hour. Only the one-hour reminder must be
            ' listed.
            Lab.Sql("INSERT INTO reminders (DueDate, Reminder) VALUES (now() + interval 3 day, 'Renew the analyser contract'), (now() + interval 1 hour, 'Calibrate the analyser')")
            ' The reminder box is answered by pressing its button labelled "SNOOZE !!!". Seen(0)
            ' begins with the box's title.
            Using Answers As New Dialogs("SNOOZE !!!")
                Lab.Invoke(Main, "SnoozeTimer_Tick", Main.SnoozeTimer, EventArgs.Empty)
                Assert.StartsWith("REMINDER", Answers.Seen(0))
            End Using
            Dim Due = Lab.Frm.DlgReminder.DGW2
            Assert.Equal(1, Due.Rows.Count)
            Assert.Equal("Calibrate the analyser", Due.Rows(0).Cells(1).Value)
            ' The timer keeps running after the reminder is shown.
            Assert.True(Main.SnoozeTimer.Enabled)
            ' Once it is done, nothing is due within twelve hours: no window, and the timer runs on.
            Lab.Sql("UPDATE reminders SET `Status`='Done' WHERE Reminder='Calibrate the analyser'")
            Lab.Invoke(Main, "SnoozeTimer_Tick", Main.SnoozeTimer, EventArgs.Empty)
            Assert.True(Main.SnoozeTimer.Enabled)
            ' The timer is switched off before the test ends.
            Main.SnoozeTimer.Enabled = False
        End Sub)
    End Sub

    <Fact>
    Public Sub ReminderCheckWithNothingDueLeavesTheKeyboardInTheBoxInUse()
        Lab.Run(Sub()
            Lab.Open()
            Dim Main = Lab.Frm.mdiform
            Dim Billing = Lab.Frm.customer1
            Billing.Show()
            Billing.CusName.Focus()
            ' On Mono the reminder that closes in its own Load is still seen for a moment.
            Using Answers As New Dialogs("")
                Lab.Invoke(Main, "SnoozeTimer_Tick", Main.SnoozeTimer, EventArgs.Empty)
            End Using
            ' The name box must still hold focus after the reminder check.
            Assert.True(Billing.CusName.Focused)
            Main.SnoozeTimer.Enabled = False
            Lab.Close(Billing)
        End Sub)
    End Sub
End Class

''' <summary>
''' Group 1 holds T1 and T17. Group 12 holds T13, and its id starts with 1. Group 3 holds G1.
''' </summary>
Public Class CatalogueTests
    <Fact>
    Public Sub GroupTakesAnotherGroupWhoseIdStartsWithItsOwnAndIsBilledWithIt()
        Lab.Run(Sub()
            Lab.Open()
            Catalogue.Seed()
            Lab.Sql("INSERT INTO testgroup (ID, GroupName, Tests, Rate, GroupCode, Section) VALUES (1,'CBC','T1,T17,',350,'CBC','HAEMATOLOGY'), (12,'Renal Profile','T13,',400,'RFT','BIOCHEMISTRY'), (3,'Panel','G1,',900,'PNL','BIOCHEMISTRY')")
            Lab.Frm.mdiform.TestGroupEditer.PerformClick()
            Dim Form = Lab.Frm.TestGroup
            Dim Row = Form.DGW1.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = "1")
            ' A category typed away is kept as 0.
            Lab.TypeInto(Row.Cells(8), "")
            Form.DGW1.EndEdit()
            Assert.Equal(0, Lab.Sql("SELECT Category FROM testgroup WHERE ID=1"))
            Form.DGW1.CurrentCell = Row.Cells(1)
            ' Every member is listed, not the first alone.
            Assert.Equal({"1", "17"}, Form.DgwTestList.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)))
            ' Adds a test or group by name. It opens the add mode, sets the search text, loads the
            ' matches, selects the row whose name cell matches, and takes it.
            Dim Add = Sub(Name As String)
                          Form.BtnAdd.PerformClick()
                          Form.TxtTests.Text = Name
                          Lab.Invoke(Form, "loadTestsAndGroups")
                          Form.DgwTests.CurrentCell = Form.DgwTests.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = Name).Cells(1)
                          Form.BtnAddTest.PerformClick()
                      End Sub
            Add("Renal Profile")
            ' The member group goes second.
            Form.DgwTestList.CurrentCell = Form.DgwTestList.Rows(2).Cells(1)
            Form.BtnUp.PerformClick()
            Using Answers As New Dialogs("OK")
                Form.BtnSave.PerformClick()
                Assert.Equal({"torreBex: Group Successfully Updated"}, Answers.Seen)
            End Using
            ' Members are stored as a T or G prefix with the id, each followed by a comma. That
            ' gives T1, G12, T17 with a trailing comma.
            Assert.Equal("T1,G12,T17,", Lab.Sql("SELECT Tests FROM testgroup WHERE ID=1"))
            ' A member group that lists this group is refused, wherever it stands.
            Add("Panel")
            Using Answers As New Dialogs("OK")
                Form.BtnSave.PerformClick()
                Assert.Equal({"torreBex: Group Repeats. Please correct and continue..."}, Answers.Seen)
            End Using
            Assert.Equal("T1,G12,T17,", Lab.Sql("SELECT Tests FROM testgroup WHERE ID=1"))
            Lab.Close(Form)
            ' Billed, the group brings its member group's test and its own.
            Dim Bill = Customer1Tests.NewPatient()
            Lab.Invoke(Bill, "AddTests", "1", "Group")
            Lab.Invoke(Bill, "updateTotal")
            Bill.ChkPrint.Checked = False
            Bill.btnSaveBill.PerformClick()
            ' Billing group 1 writes its own tests 1 and 17, test 13 from member group 12, and
            ' rows G1 and G12 for the groups. They come back sorted as text.
            Assert.Equal("1,13,17,G1,G12", Lab.Sql("SELECT group_concat(TestID ORDER BY TestID) FROM tests WHERE BillNo=100002"))
            Lab.Close(Bill)
            ' A group that comes back to itself through its members is a repeat, and is not
            ' followed for ever.
            Lab.Sql("UPDATE testgroup SET Tests='T13,G3,' WHERE ID=12")
            Assert.True(Lab.Invoke(Customer1Tests.NewPatient(), "FindDuplicateTests", "1", "Group"))
            ' NewPatient returns the form on Lab.Frm.customer1, so this closes the form made on
            ' the line before.
            Lab.Close(Lab.Frm.customer1)
        End Sub)
    End Sub
    <Fact>
    Public Sub NewGroupIsMadeOnceByItsName()
        Lab.Run(Sub()
            Lab.Open()
            Catalogue.Seed()
            Lab.Frm.mdiform.TestGroupEditer.PerformClick()
            Dim Form = Lab.Frm.TestGroup
            ' The three input boxes take the name, the lab and the code, in that order.
            Using Answers As New Dialogs("=Thyroid Profile", "=THYROCARE", "=TFT")
                Form.BtnAddGroup.PerformClick()
            End Using
            Assert.Contains(Form.DGW1.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells(1).Value) = "Thyroid Profile")
            ' The same three answers are given again. The fourth closes the "Already Exists" box,
            ' which is Seen(3).
            Using Answers As New Dialogs("=Thyroid Profile", "=THYROCARE", "=TFT", "OK")
                Form.BtnAddGroup.PerformClick()
                Assert.Contains("Already Exists", Answers.Seen(3))
            End Using
            ' Only one group with this name and code exists, so the second attempt made nothing.
            Assert.Equal(1L, CLng(Lab.Sql("SELECT count(*) FROM testgroup WHERE GroupName='Thyroid Profile' and GroupCode='TFT'")))
            Lab.Close(Form)
        End Sub)
    End Sub
End Class
