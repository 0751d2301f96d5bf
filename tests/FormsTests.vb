Public Class FormsTests
    Private Shared Function Opened(ByVal Name As String) As Form
        Return Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.GetType.Name = Name AndAlso f.Visible)
    End Function

    <Fact>
    Public Sub EachMenuOpensItsForm()
        Lab.Run(Sub()
            Lab.Open()
            Dim Main = Lab.Frm.mdiform
            Dim Menus As New Dictionary(Of ToolStripItem, String) From {
                {Main.BarcodesToolStripMenuItem, "FrmDia"}, {Main.OtherLABToolStripMenuItem, "OtherLab"},
                {Main.TestGroupEditer, "TestGroup"}, {Main.TestEdit, "FrmTestEdit"}, {Main.TlsOutLabs, "frmOutLabs"},
                {Main.tlsSigns, "frmSigns"}, {Main.tlsLocks, "frmTestLocks"}, {Main.Printer_Settings, "FrmPrinterSetting"},
                {Main.UserAdmin, "FrmUsers"}, {Main.Settings, "FrmSettings"}, {Main.EditLabinfo, "FrmLabSettings"},
                {Main.DoctorsList, "FrmDrList"}, {Main.PendingUploads, "frmStatus"}, {Main.OutSourcingToolStripMenuItem, "FrmOutStt"},
                {Main.tlsOutSource, "FrmOutSource"}, {Main.processPDF, "frmPDFProcess"}, {Main.AdvanceRequestToolStripMenuItem, "AdvanceRequest"},
                {Main.tlsOverTime, "FrmCOvertime"}, {Main.ConsultingDoctorsToolStripMenuItem, "CDoctors"}, {Main.ToolStripMenuItem1, "frmDrBooking"}}
            For Each Menu In Menus
                Menu.Key.Enabled = True
                Menu.Key.PerformClick()
                Dim Form = Opened(Menu.Value)
                Assert.True(Form IsNot Nothing, Menu.Value & " did not open")
                Lab.Close(Form)
            Next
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
            Dim Row = Users.DGW1.Rows(Users.DGW1.Rows.Count - 1)
            Row.Cells("USER").Value = "ravi"
            Row.Cells("PASSWORD").Value = "ravi123"
            Row.Cells("MODE").Value = "T"
            Row.Cells("UserName").Value = "Ravi Nair"
            Users.BtnSave.PerformClick()
            Lab.Close(Users)
            ' The lab server cannot be reached: the login falls back to the lab's own users.
            Dim Server = torreBex.My.Settings.OnlineServer
            torreBex.My.Settings.OnlineServer = "http://127.0.0.1:9"
            Try
                Main.LoginPanel.Visible = True
                Main.Login1.Visible = True
                Main.Status = 0
                Main.UserName.Text = "ravi"
                Main.Password.Text = "ravi123"
                Using Answers As New Dialogs("OK")
                    Main.BtnGo.PerformClick()
                    Assert.Contains(Answers.Seen, Function(s) s.Contains("Offline"))
                End Using
            Finally
                torreBex.My.Settings.OnlineServer = Server
            End Try
            Assert.False(Main.LoginPanel.Visible)
            Assert.Equal(3, Main.Status)
            Main.Timer1.Enabled = False
        End Sub)
    End Sub

    <Fact>
    Public Sub DoctorAddedInDoctorsListIsOfferedOnTheNextBill()
        Lab.Run(Sub()
            Lab.Open()
            Dim Main = Lab.Frm.mdiform
            Main.DoctorsList.PerformClick()
            Dim List = Lab.Frm.FrmDrList
            Assert.Equal("Doctors", List.Text)
            List.BtnAdd.PerformClick()
            List.DGW1.Rows(List.DGW1.Rows.Count - 1).Cells("Name").Value = "Dr. Sunil Menon"
            List.BtnSave.PerformClick()
            Lab.Close(List)
            Assert.Contains("Dr. Sunil Menon", Main.AutoDr.Cast(Of String))
        End Sub)
    End Sub

    <Fact>
    Public Sub SettingsAndLabDetailsSavedAreUsedAtOnce()
        Lab.Run(Sub()
            Lab.Open()
            Dim Main = Lab.Frm.mdiform
            Main.Settings.PerformClick()
            Dim Settings = Lab.Frm.FrmSettings
            Settings.DGW1.Rows.Cast(Of DataGridViewRow).First(Function(r) "" & r.Cells("Item").Value = "Greeting").Cells("Value").Value = "Get well soon"
            Settings.BtnSave.PerformClick()
            Lab.Close(Settings)
            Assert.Equal("Get well soon", Main.Greeting)
            Main.EditLabinfo.PerformClick()
            Dim Details = Lab.Frm.FrmLabSettings
            Dim Fields = CType(Lab.Field(Details, "Fields"), Dictionary(Of String, TextBox))
            Fields("LabName").Text = "City Diagnostics"
            Fields("LabAddress").Text = "1 Main Road|Town"
            Using Answers As New Dialogs("OK")
                Details.BtnSave.PerformClick()
            End Using
            Lab.Close(Details)
            Assert.Equal("City Diagnostics", Main.LabName)
            Assert.Equal("1 Main Road|Town", Lab.Sql("SELECT `Value` FROM settings WHERE Item='LabAddress'"))
        End Sub)
    End Sub

    <Fact>
    Public Sub OutSourcingListsAndPrintsTheTestsSentOut()
        Lab.Run(Sub()
            Lab.Open()
            Catalogue.Seed()
            Lab.Sql("INSERT INTO customer (CID, `Date`, NAME, AGE, Sex) VALUES (500001, now(), 'Anil Kumar', '45', 'True')")
            Lab.Sql("INSERT INTO bill (BillNo, CID, `Date`, RepDate, Amount, `Status`, Agent) VALUES (100002, 500001, now(), now(), 450, 0, '|'), (100003, 500001, now(), now(), 350, -1, '|')")
            Lab.Sql("INSERT INTO tests (BillNo, TestID, TestName, Rate, TOrder) VALUES (100002,'17','TSH',350,0),(100002,'1','Haemoglobin',100,1),(100003,'17','TSH',350,0)")
            Lab.Frm.mdiform.OutSourcingToolStripMenuItem.PerformClick()
            Dim Form = Lab.Frm.FrmOutStt
            Form.BtnView.PerformClick()
            ' Only the outside lab's test of the bill that stands; the cancelled bill is left out.
            Assert.Equal(1, Form.DataGridView1.Rows.Count)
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
            Lab.Sql("INSERT INTO bill (BillNo, CID, `Date`, RepDate, Amount, `Status`, Agent) VALUES (100002, 500001, now() - interval 30 day, now() - interval 30 day, 100, 8, '|'), (100003, 500001, now(), now(), 100, 0, '|')")
            Lab.Sql("INSERT INTO tests (BillNo, TestID, TestName, Rate, TOrder, `Value`) VALUES (100002,'1','Haemoglobin',100,0,'11.2'),(100003,'1','Haemoglobin',100,0,'')")
            Dim Report = Lab.Frm.tech
            Report.Show()
            Report.TxtSid.Text = "100003"
            Report.btnHistory.PerformClick()
            Dim Review = Lab.Frm.frmHistory
            Dim Earlier = Review.DGW1.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells(0).Value.ToString = "100002")
            Assert.Equal("11.2", Earlier.Cells(3).Value)
            Lab.Invoke(Review, "DGW1_CellDoubleClick", Review.DGW1, New DataGridViewCellEventArgs(0, Earlier.Index))
            Assert.Equal("100002", Report.TxtSid.Text)
            Assert.Equal("11.2", Report.DGW1.Rows(0).Cells(2).Value)
            Lab.Close(Review)
            Lab.Close(Report)
        End Sub)
    End Sub
End Class

Public Class CatalogueTests
    <Fact>
    Public Sub GroupTakesAnotherGroupWhoseIdStartsWithItsOwn()
        Lab.Run(Sub()
            Lab.Open()
            Catalogue.Seed()
            Lab.Sql("INSERT INTO testgroup (ID, GroupName, Tests, Rate, GroupCode, Section) VALUES (1,'CBC','T1,',350,'CBC','HAEMATOLOGY'), (12,'Renal Profile','T13,',400,'RFT','BIOCHEMISTRY')")
            Lab.Frm.mdiform.TestGroupEditer.PerformClick()
            Dim Form = Lab.Frm.TestGroup
            Dim Row = Form.DGW1.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = "1")
            Form.DGW1.CurrentCell = Row.Cells(1)
            Assert.Equal(1, Form.DgwTestList.Rows.Count)
            Form.BtnAdd.PerformClick()
            Form.TxtTests.Text = "Renal"
            Lab.Invoke(Form, "loadTestsAndGroups")
            Form.DgwTests.CurrentCell = Form.DgwTests.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(1).Value) = "Renal Profile").Cells(1)
            Form.BtnAddTest.PerformClick()
            ' The member group goes first.
            Form.DgwTestList.CurrentCell = Form.DgwTestList.Rows(1).Cells(1)
            Form.BtnUp.PerformClick()
            Using Answers As New Dialogs("OK")
                Form.BtnSave.PerformClick()
                Assert.Equal({"torreBex: Group Successfully Updated"}, Answers.Seen)
            End Using
            Assert.Equal("G12,T1,", Lab.Sql("SELECT Tests FROM testgroup WHERE ID=1"))
            Lab.Close(Form)
        End Sub)
    End Sub
End Class
