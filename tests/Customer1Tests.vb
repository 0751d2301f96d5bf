Public Class Customer1Tests
    Private Shared Function NewPatient() As torreBex.customer1
        Dim Form = Lab.Frm.customer1
        Form.Show()
        Form.CusName.Text = "Anil Kumar"
        Form.CusAge.Text = "45"
        Form.cboSex.Text = "Male"
        Form.CusMob.Text = "9876543210"
        Form.txtIP.Text = "OP77"
        Form.cbodr.Text = "Dr. Rao"
        Return Form
    End Function

    <Fact>
    Public Sub NewPatientBillIsSavedWithItsTestsReceiptAndOrders()
        Lab.Run(Sub()
            Lab.Open()
            Catalogue.Seed()
            Dim Form = NewPatient()
            Lab.Invoke(Form, "AddTests", "1", "Test")
            Lab.Invoke(Form, "AddTests", "2", "Group")
            Lab.Invoke(Form, "updateTotal")
            Form.TxtDiscount.Text = "50"
            Form.txtAdv.Text = "200"
            Form.ChkPrint.Checked = True
            Form.chkBill.Checked = True
            Dim Before As Integer = Printed.Count()
            Using Answers As New Dialogs("=Staff")
                Form.btnSaveBill.PerformClick()
            End Using
            Dim Bill As Integer = Lab.Sql("SELECT max(BillNo) FROM bill")
            Assert.Equal(100002, Bill)
            Assert.Equal("Anil Kumar", Lab.Sql("SELECT c.NAME FROM bill b JOIN customer c ON c.CID=b.CID WHERE BillNo=@B", "@B", Bill))
            Assert.Equal(700D, CDec(Lab.Sql("SELECT Amount FROM bill WHERE BillNo=@B", "@B", Bill)))
            Assert.Equal(50D, CDec(Lab.Sql("SELECT Discount FROM bill WHERE BillNo=@B", "@B", Bill)))
            Assert.Equal("Staff", Lab.Sql("SELECT Notes FROM bill WHERE BillNo=@B", "@B", Bill))
            ' Haemoglobin, the group, and the group's four tests at rate 0.
            Assert.Equal(6L, CLng(Lab.Sql("SELECT count(*) FROM tests WHERE BillNo=@B", "@B", Bill)))
            Assert.Equal(4L, CLng(Lab.Sql("SELECT count(*) FROM tests WHERE BillNo=@B and Rate=0", "@B", Bill)))
            Assert.Equal(200D, CDec(Lab.Sql("SELECT Recieved FROM billreceipt WHERE BillNo=@B", "@B", Bill)))
            Assert.Equal(450D, CDec(Lab.Sql("SELECT Balance FROM billreceipt WHERE BillNo=@B", "@B", Bill)))
            Assert.True(CLng(Lab.Sql("SELECT count(*) FROM commands WHERE BillNo=@B and Command like '%/Add_tst%'", "@B", Bill)) > 0)
            Dim Pages As String = Printed.Since(Before, 2)
            Assert.Contains("BILL NO : DL" & Bill, Pages)
            Assert.Contains("TEST REQUEST", Pages)
            Assert.Contains("Triglycerides", Pages)
            Lab.Close(Form)
                End Sub)
    End Sub
End Class
