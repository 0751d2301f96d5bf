Public Class TechTests
    ''' <summary>Bill 100002 of the lipid group, as customer1 saves it.</summary>
    Private Shared Function Sample() As torreBex.tech
        Lab.Open()
        Catalogue.Seed()
        Lab.Sql("INSERT INTO customer (CID, `Date`, NAME, AGE, Sex, Phone, Email) VALUES (500001, now(), 'Anil Kumar', '45', 'True', '9876543210', 'anil@lab.local')")
        Lab.Sql("INSERT INTO bill (BillNo, CID, `Date`, RepDate, Doctor, Amount, `Status`, Agent) VALUES (100002, 500001, now() - interval 1 hour, now(), 'Dr. Rao', 600, 0, 'Desk|OP77')")
        Lab.Sql("INSERT INTO tests (BillNo, TestID, TestName, Rate, TOrder) VALUES (100002,'G2','Lipid Profile',600,0),(100002,'12','Total Cholesterol',0,1),(100002,'13','HDL Cholesterol',0,2),(100002,'14','Triglycerides',0,3),(100002,'15','LDL Cholesterol',0,4)")
        Dim Form = Lab.Frm.tech
        Form.Show()
        Form.TxtSid.Text = "100002"
        Return Form
    End Function

    Private Shared Sub Enter(ByVal Form As torreBex.tech, ByVal Row As Integer, ByVal Value As String)
        Form.DGW1.Rows(Row).Cells(2).Value = Value
    End Sub

    <Fact>
    Public Sub ResultsAreCalculatedColouredSavedAndApproved()
        Lab.Run(Sub()
            Dim Form = Sample()
            Assert.Equal(5, Form.DGW1.Rows.Count)
            Assert.Equal(Color.DarkSeaGreen, Form.DGW1.Rows(0).DefaultCellStyle.BackColor)
            Assert.Equal("mg/dL", Form.DGW1.Rows(1).Cells(4).Value)
            Enter(Form, 1, "250")
            Enter(Form, 2, "50")
            Enter(Form, 3, "100")
            ' Out of range (above 200) is coloured, in range is not.
            Assert.NotEqual(Color.White, Form.DGW1.Rows(1).DefaultCellStyle.BackColor)
            Assert.Equal(Color.White, Form.DGW1.Rows(2).DefaultCellStyle.BackColor)
            Form.BtnCalc.PerformClick()
            Assert.Equal("180.00", Form.DGW1.Rows(4).Cells(2).Value)
            Form.BtnSave.PerformClick()
            Assert.Equal("250", Lab.Sql("SELECT `Value` FROM tests WHERE BillNo=100002 and TestID='12'"))
            Assert.Equal(2, CInt(Lab.Sql("SELECT `Status` FROM bill WHERE BillNo=100002")))
            Assert.True(CLng(Lab.Sql("SELECT count(*) FROM commands WHERE BillNo='100002' and Command like '%/cpy_uord_new%'")) > 0)
            ' The preview of the normal tests sets what approval reads: no special tests, so
            ' approving the normal part approves the whole report (8).
            Form.chkNormal.Checked = True
            Form.PrintPreviewControl1.InvalidatePreview()
            Dim Page As New Bitmap(830, 1170)
            Dim Ev As New Drawing.Printing.PrintPageEventArgs(Graphics.FromImage(Page), New Rectangle(0, 0, 830, 1170), New Rectangle(0, 0, 830, 1170), New Drawing.Printing.PageSettings)
            Lab.Invoke(Form, "PrintDocument1_PrintPage", Form.PrintDocument1, Ev)
            Lab.Frm.mdiform.AbnormalAlert = "yes"
            Using Answers As New Dialogs("Yes")
                Form.BtnApprove.PerformClick()
                Assert.Contains(Answers.Seen, Function(s) s.Contains("Total Cholesterol : 250"))
            End Using
            Assert.Equal(8, CInt(Lab.Sql("SELECT `Status` FROM bill WHERE BillNo=100002")))
            Lab.Close(Form)
        End Sub)
    End Sub
End Class
