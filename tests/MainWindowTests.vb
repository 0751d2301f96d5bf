Public Class MainWindowTests
    <Fact>
    Public Sub ServerUserLogsInAndWrongPasswordIsRefused()
        Lab.Run(Sub()
            Lab.Open()
            Dim Main = Lab.Frm.mdiform
            ' The login box as the start leaves it.
            Main.LoginPanel.Visible = True
            Main.Login1.Visible = True
            Main.Status = 0
            Main.UserName.Text = "tech"
            Main.Password.Text = "wrong"
            Using Answers As New Dialogs("OK")
                Main.BtnGo.PerformClick()
                Assert.Contains(Answers.Seen, Function(s) s.Contains("incorrect"))
            End Using
            Assert.True(Main.LoginPanel.Visible)
            Main.UserName.Text = "tech"
            Main.Password.Text = "tech123"
            Main.BtnGo.PerformClick()
            Assert.False(Main.LoginPanel.Visible)
            Assert.Equal(3, Main.Status)
            Assert.Equal("Lab Technician", torreBex.mdiform.Technician)
            Main.Timer1.Enabled = False
        End Sub)
    End Sub

    <Fact>
    Public Sub AnalyserResultsReachTheReport()
        Lab.Run(Sub()
            Lab.Open()
            Catalogue.Seed()
            Lab.Sql("INSERT INTO testgroup (ID, GroupName, Tests, Rate, GroupCode, Section) VALUES (1,'CBC','T1,',350,'CBC','HAEMATOLOGY')")
            Lab.Sql("INSERT INTO customer (CID, `Date`, NAME, AGE, Sex) VALUES (500001, now(), 'Anil Kumar', '45', 'True')")
            Lab.Sql("INSERT INTO bill (BillNo, CID, `Date`, RepDate, Doctor, Amount, `Status`, Agent) VALUES (100002, 500001, now(), now(), 'Dr. Rao', 350, 0, '|')")
            Lab.Sql("INSERT INTO tests (BillNo, TestID, TestName, Rate, TOrder) VALUES (100002,'G1','CBC',350,0),(100002,'1','Haemoglobin',0,1)")
            ' One result message as the analyser sends it: the sample is "1", the lab's four, the bill.
            Lab.Frm.mdiform.SaveCBCMessage("MSH|^~\&|BC|Lab" & vbCr & "OBR|1||11234100002|" & vbCr & "OBX|1|NM|718-7^HGB^LN||13.5|g/dL" & vbCr & "OBX|2|NM|6690-2^WBC^LN||7200|cells")
            Assert.Equal("13.5", Lab.Sql("SELECT t.`Value` FROM sysmex.tests t JOIN sysmex.sample s ON s.id=t.Sid WHERE s.sid='100002' and t.TestCode='HGB '"))
            Dim Tech = Lab.Frm.tech
            Tech.Show()
            Tech.TxtSid.Text = "100002"
            Tech.BtnCBC.PerformClick()
            Dim Cbc = Lab.Frm.FrmCBC
            Assert.Equal("100002", Cbc.TxtBill.Text)
            Cbc.BtnApply.PerformClick()
            Assert.Equal("13.5", Tech.DGW1.Rows(1).Cells(2).Value)
            Lab.Close(Tech)
        End Sub)
    End Sub
    <Fact>
    Public Sub DownloadsFillTheCatalogueSettingsSignaturesAndPictures()
        Lab.Run(Sub()
            Lab.Open()
            Dim Main = Lab.Frm.mdiform
            Using Answers As New Dialogs("Yes", "OK", "OK", "OK", "OK", "OK")
                Main.TestsToolStripMenuItem.PerformClick()
            End Using
            Assert.Equal("Haemoglobin", Lab.Sql("SELECT `Name` FROM testdetails WHERE TestID=1"))
            Assert.Equal("T12,T13,T14,T15,T16,", Lab.Sql("SELECT Tests FROM testgroup WHERE ID=2"))
            Using Answers As New Dialogs("Yes", "OK")
                Main.DefaultValuesToolStripMenuItem.PerformClick()
            End Using
            Assert.Equal("02", Lab.Sql("SELECT `Value` FROM defaultvalues WHERE ID=2"))
            Using Answers As New Dialogs("OK")
                Main.SettingsToolStripMenuItem.PerformClick()
            End Using
            Assert.Equal("Thank you for choosing us", Main.Greeting)
            Using Answers As New Dialogs("Yes", "OK")
                Main.UsersToolStripMenuItem.PerformClick()
            End Using
            Assert.Equal("Dr. Meera Das", Lab.Sql("SELECT `Name` FROM sign WHERE ID=1"))
            Using Answers As New Dialogs("Yes", "OK")
                Main.CollectionPictureToolStripMenuItem.PerformClick()
            End Using
            Assert.True(CLng(Lab.Sql("SELECT count(*) FROM advtimages WHERE Image IS NOT NULL")) >= 1)
            Using Answers As New Dialogs("OK")
                Main.UPDATEBRANCHESToolStripMenuItem.PerformClick()
            End Using
            Assert.Contains("|", torreBex.My.Settings.Branches)
        End Sub)
    End Sub
End Class
