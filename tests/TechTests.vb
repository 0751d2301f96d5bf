''' <summary>
''' Exercises the technician's report form on one bill. Sample seeds the catalogue, a customer, bill
''' 100002 dated an hour back and its lipid group with four member tests, then shows the form with
''' that bill in TxtSid. Enter writes a result into column 2 of a grid row, Preview draws one page
''' through the print handler, and Shows checks whether a cell is drawn with visible ink. The tests
''' chain these helpers with button clicks and check the bill status, the queued commands, files
''' under the lab server's run folder, and printed or exported pages.
''' </summary>
Public Class TechTests
    ''' <summary>Bill 100002 of the lipid group, as customer1 saves it.</summary>
    Private Shared Function Sample() As torreBex.tech
        Lab.Open()
        Catalogue.Seed()
        Lab.Sql("INSERT INTO customer (CID, `Date`, NAME, AGE, Sex, Phone, Email) VALUES (500001, now(), 'Anil Kumar', '45', 'True', '9876543210', 'anil@lab.local')")
        ' Agent here holds two |-separated parts, where the other tests use a bare |.
        Lab.Sql("INSERT INTO bill (BillNo, CID, `Date`, RepDate, Doctor, Amount, `Status`, Agent) VALUES (100002, 500001, now() - interval 1 hour, now(), 'Dr. Rao', 600, 0, 'Desk|OP77')")
        ' Grid rows follow TOrder: row 0 is the group G2 and rows 1 to 4 are the member tests, so
        ' row 4 is LDL.
        Lab.Sql("INSERT INTO tests (BillNo, TestID, TestName, Rate, TOrder) VALUES (100002,'G2','Lipid Profile',600,0),(100002,'12','Total Cholesterol',0,1),(100002,'13','HDL Cholesterol',0,2),(100002,'14','Triglycerides',0,3),(100002,'15','LDL Cholesterol',0,4)")
        Dim Form = Lab.Frm.tech
        Form.Show()
        ' The first test expects five grid rows once TxtSid is set.
        Form.TxtSid.Text = "100002"
        Return Form
    End Function

    Private Shared Sub Enter(ByVal Form As torreBex.tech, ByVal Row As Integer, ByVal Value As String)
        ' Column 2 is the result column.
        Form.DGW1.Rows(Row).Cells(2).Value = Value
    End Sub

    ''' <summary>
    ''' The preview of the normal tests sets what approval reads: no special tests, so approving
    ''' the normal part approves the whole report (8).
    ''' </summary>
    Private Shared Sub Preview(ByVal Form As torreBex.tech)
        Form.chkNormal.Checked = True
        Form.PrintPreviewControl1.InvalidatePreview()
        Dim Page As New Bitmap(830, 1170)
        ' The page and margin bounds are both the full 830 by 1170 bitmap, drawn with default page
        ' settings.
        Dim Ev As New Drawing.Printing.PrintPageEventArgs(Graphics.FromImage(Page), New Rectangle(0, 0, 830, 1170), New Rectangle(0, 0, 830, 1170), New Drawing.Printing.PageSettings)
        ' The private page handler is called by name with the bitmap's Graphics, so no printer is
        ' needed.
        Lab.Invoke(Form, "PrintDocument1_PrintPage", Form.PrintDocument1, Ev)
    End Sub

    ''' <summary>Whether a cell of the grid shows any dark (text) pixel as it is drawn.</summary>
    Private Shared Function Shows(ByVal Grid As DataGridView, ByVal Column As Integer, ByVal Row As Integer) As Boolean
        ' The cell rectangle is shrunk by one pixel on each side so the grid lines are not counted
        ' as ink.
        Dim Cell As Rectangle = Grid.GetCellDisplayRectangle(Column, Row, False)
        Using Picture As New Bitmap(Grid.Width, Grid.Height)
            ' The whole grid is rendered as it shows on screen, so text clipped by a short row
            ' leaves no ink inside the cell.
            Grid.DrawToBitmap(Picture, New Rectangle(0, 0, Grid.Width, Grid.Height))
            Return Lab.Ink(Picture, Rectangle.Inflate(Cell, -1, -1)) > 0
        End Using
    End Function

    <Fact>
    Public Sub ResultsAreCalculatedColouredSavedAndApproved()
        Lab.Run(Sub()
            Dim Form = Sample()
            Assert.Equal(5, Form.DGW1.Rows.Count)
            ' Row 0 is the group header, shaded DarkSeaGreen.
            Assert.Equal(Color.DarkSeaGreen, Form.DGW1.Rows(0).DefaultCellStyle.BackColor)
            Assert.Equal("mg/dL", Form.DGW1.Rows(1).Cells(4).Value)
            Enter(Form, 1, "250")
            ' Each row is tall enough for its padded text: the name and the value are drawn.
            Assert.True(Shows(Form.DGW1, 1, 1) And Shows(Form.DGW1, 2, 1))
            Enter(Form, 2, "50")
            Enter(Form, 3, "100")
            ' Out of range (above 200) is coloured, in range is not.
            Assert.NotEqual(Color.White, Form.DGW1.Rows(1).DefaultCellStyle.BackColor)
            Assert.Equal(Color.White, Form.DGW1.Rows(2).DefaultCellStyle.BackColor)
            ' Calc fills LDL. 180.00 matches 250 - 50 - 100/5, shown with two decimals.
            Form.BtnCalc.PerformClick()
            Assert.Equal("180.00", Form.DGW1.Rows(4).Cells(2).Value)
            Form.BtnSave.PerformClick()
            Assert.Equal("250", Lab.Sql("SELECT `Value` FROM tests WHERE BillNo=100002 and TestID='12'"))
            ' Save stores each value, moves the bill to status 2 and queues upload commands for
            ' the bill.
            Assert.Equal(2, CInt(Lab.Sql("SELECT `Status` FROM bill WHERE BillNo=100002")))
            Assert.True(CLng(Lab.Sql("SELECT count(*) FROM commands WHERE BillNo='100002' and Command like '%/cpy_uord_new%'")) > 0)
            Preview(Form)
            ' With the alert on, approval lists the out-of-range value in a box, answered Yes,
            ' before the bill moves to status 8.
            Lab.Frm.mdiform.AbnormalAlert = "yes"
            Using Answers As New Dialogs("Yes")
                Form.BtnApprove.PerformClick()
                Assert.Contains(Answers.Seen, Function(s) s.Contains("Total Cholesterol : 250"))
            End Using
            Assert.Equal(8, CInt(Lab.Sql("SELECT `Status` FROM bill WHERE BillNo=100002")))
            ' Approved again once uploaded, the report stays uploaded.
            Lab.Sql("UPDATE bill SET `Status`=10 WHERE BillNo=100002")
            ' The shared BillStatus is set to match the row as well as the table.
            torreBex.mdiform.BillStatus = "10"
            Lab.Frm.mdiform.AbnormalAlert = "no"
            Form.BtnApprove.PerformClick()
            Assert.Equal(10, CInt(Lab.Sql("SELECT `Status` FROM bill WHERE BillNo=100002")))
            Lab.Close(Form)
        End Sub)
    End Sub
    <Fact>
    Public Sub ReportIsMailedUploadedOnceTheQueueDrainsAndItsResultsComeBack()
        Lab.Run(Sub()
            Dim Form = Sample()
            Enter(Form, 1, "250")
            Form.BtnSave.PerformClick()
            Preview(Form)
            Form.BtnApprove.PerformClick()
            Dim Mail As String = Path.Combine(Lab.Root, "run", "labserver", "mail")
            ' Files already in the mail folder are counted, so exactly one new file is expected.
            Dim Mails As Integer = If(Directory.Exists(Mail), Directory.GetFiles(Mail).Length, 0)
            ' The typed address replaces the customer's stored one for this mail.
            Using Answers As New Dialogs("=anil@lab.org", "OK")
                Form.BtnEmail.PerformClick()
                Assert.Contains("Email Sent Successfully to anil@lab.org", Answers.Seen(1))
            End Using
            ' The newest file by write time is the mail just sent.
            Dim Sent As String = File.ReadAllText(Directory.GetFiles(Mail).OrderBy(Function(f) File.GetLastWriteTime(f)).Last)
            Assert.Equal(Mails + 1, Directory.GetFiles(Mail).Length)
            Assert.Contains("anil@lab.org", Sent)
            Assert.Contains("Anil Kumar_100002.pdf", Sent)
            ' Mailed to the doctor and then to the patient again: the patient's own address is offered.
            Lab.Sql("INSERT INTO doctors (Name, Email) VALUES ('Dr. Rao', 'rao@clinic.org')")
            ' With a doctors row for the bill's doctor, the doctor mail goes to that row's
            ' address.
            Using Answers As New Dialogs("No", "OK")
                Form.btnDrEmail.PerformClick()
                Assert.Contains("Email Sent Successfully to rao@clinic.org", Answers.Seen(1))
            End Using
            ' With no typed text, the customer's stored address is offered and used.
            Using Answers As New Dialogs("OK", "OK")
                Form.BtnEmail.PerformClick()
                Assert.Contains("Email Sent Successfully to anil@lab.local", Answers.Seen(1))
            End Using
            ' The saved results are still queued: the upload waits for them.
            Using Answers As New Dialogs("OK")
                Form.BtnUpload.PerformClick()
                Assert.Contains("Error Uploading", Answers.Seen(0))
            End Using
            Dim Main = Lab.Frm.mdiform
            Main.PendingUploads.PerformClick()
            Assert.Contains(Lab.Frm.frmStatus.DGW1.Rows.Cast(Of DataGridViewRow), Function(r) r.Cells("BillNo").Value.ToString = "100002")
            Lab.Close(Lab.Frm.frmStatus)
            ' One call to WebTimer_Tick starts sending the queue. WaitFor polls for up to 20
            ' seconds until no command for the bill is left.
            Lab.Invoke(Main, "WebTimer_Tick", Main.WebTimer, EventArgs.Empty)
            Lab.WaitFor(Function() CLng(Lab.Sql("SELECT count(*) FROM commands WHERE BillNo='100002'")) = 0, 20)
            Assert.Equal(0L, CLng(Lab.Sql("SELECT count(*) FROM commands WHERE BillNo='100002'")))
            Using Answers As New Dialogs("Yes")
                Form.BtnUpload.PerformClick()
            End Using
            Assert.Equal(10, CInt(Lab.Sql("SELECT `Status` FROM bill WHERE BillNo=100002")))
            ' An upload file written within the last minute shows that this run produced it.
            Assert.True(Directory.GetFiles(Path.Combine(Lab.Root, "run", "labserver", "uploads")).Any(Function(f) File.GetLastWriteTime(f) > Now.AddMinutes(-1)))
            ' Get Result takes back what the server holds for the bill.
            Enter(Form, 1, "")
            Using Answers As New Dialogs("Yes")
                Form.btnGet.PerformClick()
            End Using
            Assert.Equal("250", Form.DGW1.Rows(1).Cells(2).Value)
            Lab.Close(Form)
        End Sub)
    End Sub
    <Fact>
    Public Sub ReportReadySmsReachesTheGateway()
        Lab.Run(Sub()
            Dim Form = Sample()
            Dim Log As String = Path.Combine(Lab.Root, "run", "labserver", "sms.log")
            ' Lines already in the log are skipped, so only this send is checked.
            Dim Before As Integer = If(File.Exists(Log), File.ReadAllLines(Log).Length, 0)
            ' SMS is on the preview.
            Form.btnPrint.PerformClick()
            ' The typed number is used in place of the stored phone.
            Using Answers As New Dialogs("=9123456789")
                Form.BtnSms.PerformClick()
            End Using
            Dim Sent = File.ReadAllLines(Log).Skip(Before).ToList
            Assert.Single(Sent)
            ' Each log line holds the number, a tab, then the message text.
            Assert.Contains("9123456789" & vbTab & "Dear Anil Kumar, Your Test Report is ready", Sent(0))
            Lab.Close(Lab.Frm.SMSStatus)
            Lab.Close(Form)
        End Sub)
    End Sub
    <Fact>
    Public Sub ReportPrintsToTheReportQueueAndExportsAsPdf()
        Lab.Run(Sub()
            Dim Form = Sample()
            Enter(Form, 1, "250")
            Form.BtnSave.PerformClick()
            Form.btnPrint.PerformClick()
            ' Print shows Panel1, which holds the preview.
            Assert.True(Form.Panel1.Visible)
            ' PRINT and Print This Page, each after the preview is drawn as on screen.
            For Each Print As Button In {Form.Button3, Form.Button2}
                Form.PrintPreviewControl1.Refresh()
                ' Count taken before each click lets Since return the one page printed after it.
                Dim Before As Integer = Printed.Count()
                Print.PerformClick()
                Dim Page As String = Printed.Since(Before, 1)
                Assert.Contains("Total Cholesterol", Page)
                Assert.Contains("250", Page)
            Next
            Form.PrintPreviewControl1.Refresh()
            ' OnDesktop gives the path where the PDF, named from the patient and the bill, is
            ' expected.
            Dim Pdf As String = Printed.OnDesktop("Anil Kumar_100002.pdf")
            Using Answers As New Dialogs("Yes", "OK")
                Form.Button7.PerformClick()
            End Using
            Dim Text As String = Printed.Text(Pdf)
            Assert.Contains("Total Cholesterol", Text)
            Assert.Contains("250", Text)
            Lab.Close(Form)
        End Sub)
    End Sub
End Class
