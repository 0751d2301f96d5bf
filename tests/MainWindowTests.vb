''' <summary>
''' Drives the main window end to end: each test runs its body inside Lab.Run, opens the program
''' with Lab.Open, seeds rows with Lab.Sql where it needs them, then clicks menu items or calls
''' private handlers by name through Lab.Invoke. The checks then read the database, the saved
''' settings, files on disk or the child forms that opened. Any message boxes a click raises are
''' answered inside a Dialogs scope, which is given its answers in the order the boxes come, and the
''' checks read the box texts from Seen. Tests that change state shared by the whole process undo it
''' in Finally blocks so later tests start from the same place: the working folder, the backup
''' settings, a copied executable and the listening serial line.
''' </summary>
Public Class MainWindowTests
    <Fact>
    Public Sub ServerUserLogsInAndWrongPasswordIsRefused()
        Lab.Run(Sub()
            Lab.Open()
            Dim Main = Lab.Frm.mdiform
            ' A wrong password for a known user raises a box whose text contains "incorrect", and
            ' the login panel stays up; the OK answer closes the box so the click can return.
            Lab.LoginBox("tech", "wrong")
            Using Answers As New Dialogs("OK")
                Main.BtnGo.PerformClick()
                Assert.Contains(Answers.Seen, Function(s) s.Contains("incorrect"))
            End Using
            Assert.True(Main.LoginPanel.Visible)
            ' The retry goes through the panel's own fields. The right password hides the panel,
            ' and the checks expect status 3 and the technician title for this user.
            Main.UserName.Text = "tech"
            Main.Password.Text = "tech123"
            Main.BtnGo.PerformClick()
            Assert.False(Main.LoginPanel.Visible)
            Assert.Equal(3, Main.Status)
            Assert.Equal("Lab Technician", torreBex.mdiform.Technician)
            ' Timer1 is switched off before the body ends so it stops ticking into later steps and
            ' tests.
            Main.Timer1.Enabled = False
        End Sub)
    End Sub

    <Fact>
    Public Sub EmployeeListDownloadedAtTheStartIsSavedBesideTheProgramAndReadNextTime()
        Lab.Run(Sub()
            Lab.Open()
            Dim Main = Lab.Frm.mdiform
            ' With the file at FilePath gone, LoadSettings has to ask its question, answered Yes
            ' here, and afterwards employees.txt must exist in the startup folder.
            File.Delete(Main.FilePath)
            Using Answers As New Dialogs("Yes")
                Main.LoadSettings()
            End Using
            Assert.True(File.Exists(Path.Combine(Application.StartupPath, "employees.txt")))
            ' The next start reads the saved list and asks nothing (a box would fail the test).
            Main.EmpDetails.Clear()
            Main.LoadSettings()
            ' The keys come back in code order, and each value is a brace-wrapped record with $
            ' between fields, starting with the code and then the name.
            Assert.Equal({"E001", "E002", "E003"}, Main.EmpDetails.Keys)
            Assert.StartsWith("{E001$Asha Nair$", Main.EmpDetails("E001"))
        End Sub)
    End Sub

    <Fact>
    Public Sub AnalyserResultsReachTheReport()
        Lab.Run(Sub()
            Lab.Open()
            Catalogue.Seed()
            ' The group holds test T1. The bill lists the group row G1 at order 0 and Haemoglobin
            ' at order 1, so the received value is expected in grid row 1.
            Lab.Sql("INSERT INTO testgroup (ID, GroupName, Tests, Rate, GroupCode, Section) VALUES (1,'CBC','T1,',350,'CBC','HAEMATOLOGY')")
            Lab.Sql("INSERT INTO customer (CID, `Date`, NAME, AGE, Sex) VALUES (500001, now(), 'Anil Kumar', '45', 'True')")
            Lab.Sql("INSERT INTO bill (BillNo, CID, `Date`, RepDate, Doctor, Amount, `Status`, Agent) VALUES (100002, 500001, now(), now(), 'Dr. Rao', 350, 0, '|')")
            Lab.Sql("INSERT INTO tests (BillNo, TestID, TestName, Rate, TOrder) VALUES (100002,'G1','CBC',350,0),(100002,'1','Haemoglobin',0,1)")
            ' The main window listens on the serial line; the analyser stand-in sends one result
            ' message for the sample "1", the lab's four, the bill.
            Dim Main = Lab.Frm.mdiform
            Main.CBCLISTENToolStripMenuItem.PerformClick()
            ' The status text is passed as the failure message, so a port that fails to open shows
            ' why.
            Assert.True(Main.CBCLISTENToolStripMenuItem.Checked, Main.CBCStat.Text)
            Try
                ' The script runs without the shell and is waited on. WaitFor then polls for up to
                ' 10 seconds until the status text says Received.
                Process.Start(New ProcessStartInfo(Path.Combine(Lab.Root, "scripts", "analyser"), "11234100002 13.5") With {.UseShellExecute = False}).WaitForExit()
                Lab.WaitFor(Function() Main.CBCStat.Text.Contains("Received"), 10)
            Finally
                ' The second click turns listening off in Finally, so the serial line is released
                ' even when the wait times out.
                Main.CBCLISTENToolStripMenuItem.PerformClick()
            End Try
            ' The stored result is read from the analyser's own database, matched by bill number
            ' on the sample. The test code is compared with its trailing space.
            Assert.Equal("13.5", Lab.Sql("SELECT t.`Value` FROM sysmex.tests t JOIN sysmex.sample s ON s.id=t.Sid WHERE s.sid='100002' and t.TestCode='HGB '"))
            Dim Tech = Lab.Frm.tech
            Tech.Show()
            Tech.TxtSid.Text = "100002"
            ' The CBC button opens FrmCBC for the bill in TxtSid. Apply then copies the received
            ' value into row 1 of the technician grid, the row after the group row.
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
            ' Yes answers the download question, and each later OK closes one message. The two
            ' checks that follow are a test row and a group's comma-terminated member list.
            Using Answers As New Dialogs("Yes", "OK", "OK", "OK", "OK", "OK")
                Main.TestsToolStripMenuItem.PerformClick()
            End Using
            Assert.Equal("Haemoglobin", Lab.Sql("SELECT `Name` FROM testdetails WHERE TestID=1"))
            Assert.Equal("T12,T13,T14,T15,T16,", Lab.Sql("SELECT Tests FROM testgroup WHERE ID=2"))
            Using Answers As New Dialogs("Yes", "OK")
                Main.DefaultValuesToolStripMenuItem.PerformClick()
            End Using
            ' The default value is compared as the text "02", with its leading zero kept.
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
            ' The Collection window shows them (it is modal: it is looked at and closed from a timer).
            Dim Pictures As Integer = 0
            ' The Collection window is modal, so PerformClick on tlsCollection does not return
            ' until that window closes. A 200 ms timer started first waits until the window is
            ' visible, counts its picture controls and closes it, which lets the click return.
            Dim Look As New Timer With {.Interval = 200}
            AddHandler Look.Tick, Sub()
                                      If Not Lab.Frm.frmCollection.Visible Then Return
                                      Look.Stop()
                                      Pictures = Lab.Frm.frmCollection.PnlImages.Controls.Count
                                      Lab.Frm.frmCollection.Close()
                                  End Sub
            Look.Start()
            ' The button is made visible first because a ToolStripItem ignores PerformClick while
            ' it is not available.
            Main.tlsCollection.Visible = True
            Main.tlsCollection.PerformClick()
            Assert.True(Pictures >= 1)
            Using Answers As New Dialogs("OK")
                Main.UPDATEBRANCHESToolStripMenuItem.PerformClick()
            End Using
            ' After the update, the Branches setting must hold at least one | separator.
            Assert.Contains("|", torreBex.My.Settings.Branches)
        End Sub)
    End Sub
    <Fact>
    Public Sub BackupWritesTheDumpAndItsArchive()
        Lab.Run(Sub()
            Lab.Open()
            Dim Main = Lab.Frm.mdiform
            ' Each run gets a new folder named from the tick count. The trailing slash is needed
            ' because the later paths are joined by plain concatenation.
            Dim Folder As String = Path.Combine(Path.GetTempPath(), "backup" & Now.Ticks) & "/"
            ' The two "="-prefixed answers supply the main backup folder and its copy folder.
            Using Answers As New Dialogs("=" & Folder, "=" & Folder & "copy/")
                Main.CreateDataStructureToolStripMenuItem.PerformClick()
            End Using
            ' The backup runs mysqldump.exe in the program's folder, which under the test runner is
            ' the test host's: the stand-in is copied there, as the build puts it beside torreBex.exe.
            Dim Dumper As String = Path.Combine(Application.StartupPath, "mysqldump.exe")
            ' Copied records whether this test placed the executable, so Finally deletes only a
            ' copy it made itself.
            Dim Copied As Boolean = Not File.Exists(Dumper)
            If Copied Then File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "mysqldump.exe"), Dumper)
            Dim Here As String = Environment.CurrentDirectory
            ' The backup is run from the startup folder, and Finally puts the previous working
            ' folder back.
            Environment.CurrentDirectory = Application.StartupPath
            Try
                Using Answers As New Dialogs("OK")
                    Main.Backup.PerformClick()
                    Assert.Contains("Backup Completed", Answers.Seen(0))
                End Using
                ' The dump is named with today's date in dd-MMM-yy form. The gzipped copy is named
                ' from LabCode instead, and its decompressed text must equal the dump exactly.
                Dim Dump As String = File.ReadAllText(Folder & Format(Now, "dd-MMM-yy") & "-obratec-Backup.sql")
                Assert.Contains("CREATE TABLE `bill`", Dump)
                Using Archive As New IO.Compression.GZipStream(File.OpenRead(Folder & "copy/" & Main.LabCode & "-obratec-Backup.sql.gz"), IO.Compression.CompressionMode.Decompress), Reader As New StreamReader(Archive)
                    Assert.Equal(Dump, Reader.ReadToEnd())
                End Using
            Finally
                Environment.CurrentDirectory = Here
                If Copied Then File.Delete(Dumper)
                ' Both backup folders are cleared and saved, so later runs do not keep writing
                ' into this test's temporary folder.
                torreBex.My.Settings.BackupFolder = ""
                torreBex.My.Settings.BackupFolder2 = ""
                torreBex.My.Settings.Save()
            End Try
        End Sub)
    End Sub

    <Fact>
    Public Sub PriceListIsWrittenAsPdf()
        Lab.Run(Sub()
            Lab.Open()
            Catalogue.Seed()
            ' OnDesktop gives the path where the export is expected, which carries today's date in
            ' dd-MM-yyyy form.
            Dim Pdf As String = Printed.OnDesktop("Price-List-" & Format(Now.Date, "dd-MM-yyyy") & ".pdf")
            Using Answers As New Dialogs("Yes", "OK")
                Lab.Frm.mdiform.EXPORTPRICELISTToolStripMenuItem.PerformClick()
            End Using
            Dim Text As String = Printed.Text(Pdf)
            Assert.Contains("PRICE LIST AS ON", Text)
            Assert.Contains("Lipid Profile", Text)
            Assert.Contains("Haemoglobin", Text)
        End Sub)
    End Sub
    <Fact>
    Public Sub SearchCustomerOpensThePatientAndViewReportOpensTheSample()
        Lab.Run(Sub()
            Lab.Open()
            Catalogue.Seed()
            Lab.Sql("INSERT INTO customer (CID, `Date`, NAME, AGE, Sex, Phone) VALUES (500001, now(), 'Anil Kumar', '45', 'True', '9876543210'), (500002, now(), 'Sunita Rao', '30', 'False', '9123456789')")
            Lab.Sql("INSERT INTO bill (BillNo, CID, `Date`, RepDate, Doctor, Amount, `Status`, Agent) VALUES (100002, 500001, now(), now(), 'Dr. Rao', 100, 0, '|')")
            Lab.Sql("INSERT INTO tests (BillNo, TestID, TestName, Rate, TOrder) VALUES (100002,'1','Haemoglobin',100,0)")
            Dim Main = Lab.Frm.mdiform
            Main.TlsCustomer.Text = "91234"
            ' Typing is simulated by setting the text and calling the private KeyUp handler by
            ' name. The digits match only the second customer's phone, so one row is expected,
            ' with that customer's name in column 1.
            Lab.Invoke(Main, "TlsCustomer_KeyUp", Main.TlsCustomer, New KeyEventArgs(Keys.D4))
            Assert.Equal(1, Main.DataGridView1.Rows.Count)
            Assert.Equal("Sunita Rao", Main.DataGridView1(1, 0).Value)
            Main.TlsCustomer.Focus()
            Main.TlsCustomer.Text = "Anil"
            Lab.Invoke(Main, "TlsCustomer_KeyUp", Main.TlsCustomer, New KeyEventArgs(Keys.L))
            ' A name search returns the customer id in column 0.
            Assert.Equal("500001", Main.DataGridView1(0, 0).Value.ToString)
            ' The list stays open through the reminder check, and Down takes the keyboard into it.
            Lab.Invoke(Main, "CheckReminders")
            Lab.Invoke(Main, "TlsCustomer_KeyUp", Main.TlsCustomer, New KeyEventArgs(Keys.Down))
            ' DoEvents lets the focus move caused by Down take effect before Focused is read.
            Application.DoEvents()
            Assert.True(Main.PnlSearch.Visible And Main.DataGridView1.Focused)
            ' Enter on the selected row hides the search panel and opens customer1 filled from
            ' that customer.
            Lab.Invoke(Main, "DataGridView1_KeyDown", Main.DataGridView1, New KeyEventArgs(Keys.Enter))
            Assert.False(Main.PnlSearch.Visible)
            Dim Patient = Lab.Frm.customer1
            Assert.Equal("Anil Kumar", Patient.CusName.Text)
            Assert.Equal("9876543210", Patient.CusMob.Text)
            Lab.Close(Patient)
            Main.tlsReport.Text = "100002"
            ' Enter in the report box opens the tech form on that bill. Row 0 is Haemoglobin
            ' because it is the bill's only test.
            Lab.Invoke(Main, "tlsReport_KeyUp", Main.tlsReport, New KeyEventArgs(Keys.Enter))
            Dim Report = Lab.Frm.tech
            Assert.Equal("100002", Report.TxtSid.Text)
            Assert.Equal("Haemoglobin", Report.DGW1.Rows(0).Cells(1).Value)
            Lab.Close(Report)
        End Sub)
    End Sub
    <Fact>
    Public Sub WrongOneTimeCodeNeitherReopensTheDayNorExtendsTheLicence()
        Lab.Run(Sub()
            Lab.Open()
            Dim Main = Lab.Frm.mdiform
            ' A closing row for today and an expired client give both one-time codes something to
            ' undo. DayEndDate is set to today in yyyy-MM-dd form.
            Lab.Sql("INSERT INTO closing (`Date`, Receipt) VALUES (now(), 750)")
            Lab.Sql("UPDATE client SET Expired='1'")
            torreBex.mdiform.DayEndDate = Format(Now, "yyyy-MM-dd")
            Main.tlsCancelDayEnd.Enabled = True
            ' The first answer is the code typed in, and the second closes the refusal box, whose
            ' text is Seen(1). The item is enabled first so that PerformClick fires.
            Using Answers As New Dialogs("=WRONG1", "OK")
                Main.tlsCancelDayEnd.PerformClick()
                Assert.Contains("Password Wrong", Answers.Seen(1))
            End Using
            ' After the wrong code, both the day-end date and the single closing row must be
            ' unchanged.
            Assert.Equal(Format(Now, "yyyy-MM-dd"), torreBex.mdiform.DayEndDate)
            Assert.Equal(1L, CLng(Lab.Sql("SELECT count(*) FROM closing")))
            Main.ExtendLicense1.Visible = True
            Using Answers As New Dialogs("=WRONG1", "OK")
                Main.ExtendLicense1.PerformClick()
                Assert.Contains("Wrong Code", Answers.Seen(1))
            End Using
            ' The licence extension refused the code as well, so the client stays expired.
            Assert.Equal("1", Lab.Sql("SELECT Expired FROM client"))
        End Sub)
    End Sub
    <Fact>
    Public Sub DayListShowsTheDaysBillsAndOpensTheBillAndItsReport()
        Lab.Run(Sub()
            Lab.Open()
            Catalogue.Seed()
            Lab.Sql("INSERT INTO customer (CID, `Date`, NAME, AGE, Sex) VALUES (500001, now(), 'Anil Kumar', '45', 'True')")
            ' Bill 100003 is dated two days back, so only 100002 belongs in today's list.
            Lab.Sql("INSERT INTO bill (BillNo, CID, `Date`, RepDate, Doctor, Amount, `Status`, Agent) VALUES (100002, 500001, now(), now(), 'Dr. Rao', 100, 0, '|'), (100003, 500001, now() - interval 2 day, now(), 'Dr. Rao', 100, 0, '|')")
            Lab.Sql("INSERT INTO tests (BillNo, TestID, TestName, Rate, TOrder) VALUES (100002,'1','Haemoglobin',100,0),(100003,'1','Haemoglobin',100,0)")
            Dim Main = Lab.Frm.mdiform
            Main.PopulateTree()
            ' Joining "" to each cell value turns a null cell into an empty string instead of
            ' failing.
            Dim Today = Main.DGW1.Rows.Cast(Of DataGridViewRow).Select(Function(r) "" & r.Cells(0).Value).ToList
            Assert.Contains("100002", Today)
            Assert.DoesNotContain("100003", Today)
            Dim Row As Integer = Today.IndexOf("100002")
            ' CurrentCell is set to the same cell the event names, as a real click would set it.
            ' Column 0 opens the bill form and column 1 opens the tech form.
            Main.DGW1.CurrentCell = Main.DGW1(0, Row)
            Lab.Invoke(Main, "DGW1_CellClick", Main.DGW1, New DataGridViewCellEventArgs(0, Row))
            Assert.Equal("Anil Kumar", Lab.Frm.FrmBill.LblName.Text)
            Lab.Close(Lab.Frm.FrmBill)
            Main.DGW1.CurrentCell = Main.DGW1(1, Row)
            Lab.Invoke(Main, "DGW1_CellClick", Main.DGW1, New DataGridViewCellEventArgs(1, Row))
            Assert.Equal("Haemoglobin", Lab.Frm.tech.DGW1.Rows(0).Cells(1).Value)
            Lab.Close(Lab.Frm.tech)
        End Sub)
    End Sub
End Class
