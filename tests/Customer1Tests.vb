''' <summary>
''' Drives the billing form through a whole visit: picking tests from the search list, saving a bill
''' with its receipt, orders and prints, finding a patient, printing a quotation, ordering glucose
''' samples, storing a photo, and refusing a bad bill. Each test runs its body inside Lab.Run after
''' Lab.Open, usually seeds the catalogue, and fills a patient with NewPatient. It calls the form's
''' private handlers by name through Lab.Invoke and answers the boxes that pop up with Dialogs. It
''' then checks the rows through Lab.Sql and the printed text through Printed, using the count taken
''' before the action. The database starts with one bill, so the first bill saved here is 100002.
''' </summary>
Public Class Customer1Tests
    ''' <summary>
    ''' Shows the billing form and fills one patient: a 45-year-old man with phone number, IP/OP
    ''' number OP77 and doctor Dr. Rao. It returns the same form, so a caller that closes
    ''' Lab.Frm.customer1 closes this one. CatalogueTests calls it too, which is why it is Friend
    ''' and Shared.
    ''' </summary>
    Friend Shared Function NewPatient() As torreBex.customer1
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

    ''' <summary>Whether Upper's window lies above Lower's on the display (xwininfo lists from the top).</summary>
    Private Shared Function Above(ByVal Upper As Control, ByVal Lower As Control) As Boolean
        ' Lets pending window messages run first, so the X server's stacking order reflects the
        ' controls just shown or moved.
        Application.DoEvents()
        Dim Tree As String = Printed.Output("xwininfo", "-tree -id " & Upper.Parent.Handle.ToString)
        ' The handle is written as lowercase hex, as xwininfo prints it. The trailing space stops
        ' a shorter id from matching the front of a longer one. A smaller index means the window
        ' is listed earlier, and so lies higher.
        Return Tree.IndexOf("0x" & Upper.Handle.ToString("x") & " ") < Tree.IndexOf("0x" & Lower.Handle.ToString("x") & " ")
    End Function

    <Fact>
    Public Sub TestTypedIsPickedFromTheListShownOverTheBill()
        Lab.Run(Sub()
            Lab.Open()
            Catalogue.Seed()
            Dim Form = NewPatient()
            ' Put away on an empty bill, the list leaves the box to type in again.
            Form.TxtTests.Text = "Haemo"
            ' The text is set first, and the key-up then starts the search. Which key is sent
            ' matters only in that it is an ordinary letter.
            Lab.Invoke(Form, "TxtTests_KeyUp", Form.TxtTests, New KeyEventArgs(Keys.O))
            Lab.Invoke(Form, "DgwTests_KeyDown", Form.DgwTests, New KeyEventArgs(Keys.Escape))
            Assert.False(Form.DgwTests.Visible)
            ' The box stays over the grid after the first test, when the grid has moved to its rate.
            For Each Typed As String In {"Haemo", "TSH"}
                Form.TxtTests.Text = Typed
                Lab.Invoke(Form, "TxtTests_KeyUp", Form.TxtTests, New KeyEventArgs(Keys.O))
                Assert.True(Form.DgwTests.Visible)
                ' Bounds are in each control's parent coordinates, so this containment check only
                ' means something while the box and the grid share a parent.
                Assert.True(Form.DGW1.Bounds.Contains(Form.TxtTests.Bounds), "The test box lies off the bill's grid")
                Assert.True(Above(Form.TxtTests, Form.DGW1), "The test box lies under the bill's grid")
                Assert.True(Above(Form.DgwTests, Form.DGW1), "The list of tests lies under the bill's grid")
                ' Enter takes the highlighted entry onto the bill. That is why the second pass
                ' runs after the grid has a row and its rate.
                Lab.Invoke(Form, "TxtTests_KeyDown", Form.TxtTests, New KeyEventArgs(Keys.Enter))
            Next
            ' Cell 2 of each bill row holds the test name. "Haemo" must have resolved to
            ' Haemoglobin, and the order follows the order the tests were added.
            Assert.Equal({"Haemoglobin", "TSH"}, Form.DGW1.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(2).Value)))
            Lab.Close(Form)
        End Sub)
    End Sub

    <Fact>
    Public Sub NewPatientBillIsSavedWithItsTestsReceiptAndOrders()
        Lab.Run(Sub()
            Lab.Open()
            Catalogue.Seed()
            Dim Form = NewPatient()
            ' Test 1 (Haemoglobin) and group 2 are added directly. updateTotal must run next, or
            ' the total, the discount and the balance would be based on an empty sum.
            Lab.Invoke(Form, "AddTests", "1", "Test")
            Lab.Invoke(Form, "AddTests", "2", "Group")
            Lab.Invoke(Form, "updateTotal")
            Form.TxtDiscount.Text = "50"
            Form.txtAdv.Text = "200"
            Form.ChkPrint.Checked = True
            Form.chkBill.Checked = True
            Dim Before As Integer = Printed.Count()
            ' The first box raised while saving gets "Staff" typed into it and accepted. The
            ' assertion on Notes shows that this answer is what ends up stored there.
            Using Answers As New Dialogs("=Staff")
                Form.btnSaveBill.PerformClick()
            End Using
            Dim Bill As Integer = Lab.Sql("SELECT max(BillNo) FROM bill")
            Assert.Equal(100002, Bill)
            Assert.Equal("Anil Kumar", Lab.Sql("SELECT c.NAME FROM bill b JOIN customer c ON c.CID=b.CID WHERE BillNo=@B", "@B", Bill))
            ' The worked receipt runs from here: amount 700, less discount 50, less advance 200,
            ' gives the balance of 450 checked below.
            Assert.Equal(700D, CDec(Lab.Sql("SELECT Amount FROM bill WHERE BillNo=@B", "@B", Bill)))
            Assert.Equal(50D, CDec(Lab.Sql("SELECT Discount FROM bill WHERE BillNo=@B", "@B", Bill)))
            Assert.Equal("Staff", Lab.Sql("SELECT Notes FROM bill WHERE BillNo=@B", "@B", Bill))
            ' Haemoglobin, the group, and the group's four tests at rate 0.
            Assert.Equal(6L, CLng(Lab.Sql("SELECT count(*) FROM tests WHERE BillNo=@B", "@B", Bill)))
            Assert.Equal(4L, CLng(Lab.Sql("SELECT count(*) FROM tests WHERE BillNo=@B and Rate=0", "@B", Bill)))
            Assert.Equal(200D, CDec(Lab.Sql("SELECT Recieved FROM billreceipt WHERE BillNo=@B", "@B", Bill)))
            Assert.Equal(450D, CDec(Lab.Sql("SELECT Balance FROM billreceipt WHERE BillNo=@B", "@B", Bill)))
            ' At least one order command for the bill carries the add-test path.
            Assert.True(CLng(Lab.Sql("SELECT count(*) FROM commands WHERE BillNo=@B and Command like '%/Add_tst%'", "@B", Bill)) > 0)
            ' This is the text printed since the count taken before saving. Both the bill and the
            ' test request must appear in it.
            Dim Pages As String = Printed.Since(Before, 2)
            Assert.Contains("BILL NO : DL" & Bill, Pages)
            Assert.Contains("TEST REQUEST", Pages)
            Assert.Contains("Triglycerides", Pages)
            Lab.Close(Form)
                End Sub)
    End Sub
    <Fact>
    Public Sub PatientFoundByNamePhoneOrIpNumberIsLoadedWithTheirBills()
        Lab.Run(Sub()
            Lab.Open()
            ' Sex is stored as 'True' for male. The IP/OP number OP77 sits in the Whatsapp column,
            ' and the txtIP search at the end relies on that.
            Lab.Sql("INSERT INTO customer (CID, `Date`, NAME, AGE, Month, Sex, Phone, Email, Location, Whatsapp) VALUES (500001, now(), 'Anil Kumar', '45', '', 'True', '9876543210', '', 'Town', 'OP77'), (500002, now(), 'Sunita Rao', '30', '', 'False', '9123456789', '', 'Town', '')")
            ' A patient whose number holds another's in it is not taken for that one.
            Lab.Sql("INSERT INTO customer (CID, `Date`, NAME, AGE, Month, Sex, Phone, Email, Location, Whatsapp) VALUES (5000010, now(), 'Ravi Nair', '52', '', 'True', '9000000000', '', 'Town', '')")
            Lab.Sql("INSERT INTO bill (BillNo, CID, `Date`, RepDate, Doctor, Amount, `Status`, Agent) VALUES (100002, 500001, now(), now(), 'Dr. Rao', 100, 0, '|')")
            Dim Form = Lab.Frm.customer1
            Form.Show()
            Form.CusName.Text = "Sunita"
            Lab.Invoke(Form, "CusName_KeyUp", Form.CusName, New KeyEventArgs(Keys.A))
            ' Only Sunita Rao matches "Sunita", so the list holds exactly one row.
            Assert.Equal(1, Form.DataGridView1.Rows.Count)
            Form.CusName.Text = "Anil"
            Lab.Invoke(Form, "CusName_KeyUp", Form.CusName, New KeyEventArgs(Keys.L))
            Assert.True(Form.DataGridView1.Visible)
            ' Clicking the first cell of the first row loads that patient: their id, their phone,
            ' and their bill history in GrdHistory.
            Lab.Invoke(Form, "DataGridView1_CellClick1", Form.DataGridView1, New DataGridViewCellEventArgs(0, 0))
            Assert.Equal("500001", Form.CusID.Text)
            Assert.Equal("9876543210", Form.CusMob.Text)
            Assert.Equal("100002", Form.GrdHistory(0, 0).Value.ToString)
            Lab.Close(Form)
            ' A new patient's phone, as it is typed, offers the patient with that number.
            Form = Lab.Frm.customer1
            Form.Show()
            Form.Activate()
            ' The text below is set directly, with no key event. Focus is given first so the form
            ' treats the phone box as the one being typed in.
            Form.CusMob.Focus()
            Form.CusMob.Text = "91234"
            ' "91234" is the start of 9123456789, so only Sunita Rao (500002) is offered.
            Assert.Equal(1, Form.DataGridView1.Rows.Count)
            Assert.Equal("500002", Form.DataGridView1(0, 0).Value)
            Lab.Close(Form)
            ' The IP/OP number finds the patient it was given to.
            Form = Lab.Frm.customer1
            Form.Show()
            Form.txtIP.Text = "OP77"
            Lab.Invoke(Form, "txtIP_KeyDown", Form.txtIP, New KeyEventArgs(Keys.Enter))
            Assert.Equal("500001", Form.CusID.Text)
            Lab.Close(Form)
        End Sub)
    End Sub

    <Fact>
    Public Sub QuotationPrintsTheTestsAndSavesNothing()
        Lab.Run(Sub()
            Lab.Open()
            Catalogue.Seed()
            Dim Form = NewPatient()
            Lab.Invoke(Form, "AddTests", "17", "Test")
            Lab.Invoke(Form, "updateTotal")
            Dim Before As Integer = Printed.Count()
            ' The button is hidden in the form's design; its click prints the quotation.
            Lab.Invoke(Form, "BtnQuote_Click", Form.BtnQuote, EventArgs.Empty)
            Dim Page As String = Printed.Since(Before, 1)
            Assert.Contains("Quotation", Page)
            Assert.Contains("TSH", Page)
            ' Still only the one bill the database started with, so printing a quotation wrote no
            ' bill.
            Assert.Equal(1L, CLng(Lab.Sql("SELECT count(*) FROM bill")))
            Lab.Close(Form)
        End Sub)
    End Sub

    <Fact>
    Public Sub GlucoseSampleChosenNowIsTheFirstOrderAndTheOtherWaitsForItsTime()
        Lab.Run(Sub()
            Lab.Open()
            Lab.Sql("INSERT INTO testdetails (TestID, `Name`, Section, Rate, TestCode) VALUES (101,'Glucose Fasting','BIOCHEMISTRY',60,'GLUF'),(102,'Glucose PP','BIOCHEMISTRY',60,'GLUPP')")
            Dim Form = NewPatient()
            Lab.Invoke(Form, "AddTests", "101", "Test")
            Lab.Invoke(Form, "AddTests", "102", "Test")
            Lab.Invoke(Form, "updateTotal")
            Form.ChkPrint.Checked = False
            ' The chosen entry "1:  Glucose PP" is typed or selected in the selection box and
            ' accepted. Its order code becomes 1, while Glucose Fasting keeps code 4.
            Using Answers As New Dialogs("=1:  Glucose PP")
                Form.btnSaveBill.PerformClick()
                ' The first box seen must be the glucose sample choice. Its title and text are
                ' joined by Dialogs as "title: message".
                Assert.Contains("Glucose Sample", Answers.Seen(0))
            End Using
            Assert.Equal("1", Lab.Sql("SELECT OrdCode FROM ordtrack WHERE BillNo=100002 and TCode='102'"))
            Assert.Equal("4", Lab.Sql("SELECT OrdCode FROM ordtrack WHERE BillNo=100002 and TCode='101'"))
            Lab.Close(Form)
            ' Closed without a choice, each sample still waits for its own time.
            Form = NewPatient()
            Form.ChkPrint.Checked = False
            Lab.Invoke(Form, "AddTests", "101", "Test")
            Lab.Invoke(Form, "AddTests", "102", "Test")
            Lab.Invoke(Form, "updateTotal")
            ' A new selection box, so that the answer below is not taken for the one above.
            Lab.Frm.GlucoseSelect = Nothing
            ' Cancel closes the selection box without a choice. Test 101 then keeps code 4 and
            ' test 102 gets code 5 on the next bill, 100003.
            Using Answers As New Dialogs("Cancel")
                Form.btnSaveBill.PerformClick()
            End Using
            ' The codes come back as "TCode:OrdCode", sorted by test code and joined by commas.
            Assert.Equal("101:4,102:5", Lab.Sql("SELECT group_concat(TCode, ':', OrdCode ORDER BY TCode) FROM ordtrack WHERE BillNo=100003"))
            Lab.Close(Form)
        End Sub)
    End Sub
    <Fact>
    Public Sub PhotoTakenIsStoredWithThePatient()
        Lab.Run(Sub()
            Lab.Open()
            Dim Form = NewPatient()
            Using Answers As New Dialogs("Take Photo")
                Form.btnPhoto.PerformClick()
                ' The box's title is what begins Seen(0), so the photo dialog's caption must start
                ' with "TakePicture".
                Assert.StartsWith("TakePicture", Answers.Seen(0))
            End Using
            ' The picture box is tagged "ImageSaved" once a photo is taken. The patient save below
            ' then stores the bytes.
            Assert.Equal("ImageSaved", Form.CusPhoto.Tag)
            Form.BtnSave.PerformClick()
            Dim Photo = CType(Lab.Sql("SELECT Photo FROM customer WHERE NAME='Anil Kumar'"), Byte())
            Using Picture = Image.FromStream(New MemoryStream(Photo))
                ' The stored image is decoded back, and its size must equal the picture box's
                ' client area.
                Assert.Equal(Form.CusPhoto.ClientSize, Picture.Size)
            End Using
            Lab.Close(Form)
        End Sub)
    End Sub
    <Fact>
    Public Sub OrdersAndLabelsFollowTheTestsSections()
        Lab.Run(Sub()
            Lab.Open()
            Catalogue.Seed()
            Lab.Sql("INSERT INTO testdetails (TestID, `Name`, Section, Rate, TestCode) VALUES (633,'SARS-CoV-2 Antigen','BIOCHEMISTRY',500,'COV')")
            ' Turns on barcode label printing, so saving the bill also prints labels.
            Lab.Frm.mdiform.BarcodePrinting = "yes"
            Dim Form = NewPatient()
            Lab.Invoke(Form, "AddTests", "633", "Test")
            Lab.Invoke(Form, "AddTests", "12", "Test")
            Lab.Invoke(Form, "AddTests", "1", "Test")
            Lab.Invoke(Form, "updateTotal")
            Form.ChkPrint.Checked = False
            Dim Before As Integer = Printed.Count()
            Form.btnSaveBill.PerformClick()
            ' Test 633 has its own order (9); cholesterol the biochemistry one (3); haemoglobin the blood one (1).
            Dim Orders = Function(Type As String) Lab.Sql("SELECT group_concat(Command) FROM commands WHERE Command like @C", "@C", "%/Add_tst%data=" & Type & "1234100002%").ToString
            Assert.Contains("633^", Orders("9"))
            Assert.DoesNotContain("633^", Orders("3"))
            Assert.Contains("12^", Orders("3"))
            Assert.Contains("1^", Orders("1"))
            ' One label for the biochemistry sample (both its tests) and one for the blood sample.
            Dim Labels As String = Printed.Since(Before, 1)
            ' Splitting on the patient name gives one more piece than the name's occurrences. Two
            ' occurrences mean exactly two labels.
            Assert.Equal(2, Labels.Split({"Anil Kumar"}, StringSplitOptions.None).Length - 1)
            Lab.Close(Form)
        End Sub)
    End Sub
    <Fact>
    Public Sub BillIsRefusedWithoutDoctorOrTestsOrWithDiscountOverTheTotal()
        Lab.Run(Sub()
            Lab.Open()
            Catalogue.Seed()
            Dim Form = NewPatient()
            ' With the doctor blank, the save must stop at the "Referred Doctor" box. The one "OK"
            ' answer closes it.
            Form.cbodr.Text = ""
            Lab.Invoke(Form, "AddTests", "1", "Test")
            Lab.Invoke(Form, "updateTotal")
            Using Answers As New Dialogs("OK")
                Form.btnSaveBill.PerformClick()
                Assert.Contains("Referred Doctor", Answers.Seen(0))
            End Using
            Form.cbodr.Text = "Dr. Rao"
            ' A discount of 150 on Haemoglobin alone is more than the total, so the save is
            ' refused with "Minus Balance".
            Form.TxtDiscount.Text = "150"
            Using Answers As New Dialogs("OK")
                Form.btnSaveBill.PerformClick()
                Assert.Contains("Minus Balance", Answers.Seen(0))
            End Using
            ' Taken at once, the advance is the whole total again when the discount is cleared.
            Lab.Frm.mdiform.AutoRecieve = "yes"
            Form.TxtDiscount.Text = "20"
            ' The discount is set and then cleared, so the advance is recomputed twice. It must
            ' end equal to the full total.
            Form.TxtDiscount.Text = ""
            Assert.Equal(Form.TxtTotal.Text, Form.txtAdv.Text)
            Form.TxtDiscount.Text = "0"
            ' With every row removed and the total recomputed, the bill has no tests, and the save
            ' is refused.
            Form.DGW1.Rows.Clear()
            Lab.Invoke(Form, "updateTotal")
            Using Answers As New Dialogs("OK")
                Form.btnSaveBill.PerformClick()
                Assert.Contains("No Tests Selected", Answers.Seen(0))
            End Using
            ' None of the three refused saves added a bill.
            Assert.Equal(1L, CLng(Lab.Sql("SELECT count(*) FROM bill")))
            Lab.Close(Form)
        End Sub)
    End Sub
End Class
