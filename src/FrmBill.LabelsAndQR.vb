Imports System.IO
Imports MySql.Data.MySqlClient
Imports ThoughtWorks.QRCode.Codec

Partial Public Class FrmBill
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs only when ActBillNumber is set. It selects the bill printer, then writes the bill
    ''' number through Bcc1 to SampleID.jpg under the user app-data folder before printing
    ''' PrintDocument2. PrintBar_PrintPage reads and deletes a file at this same path.
    ''' </summary>
    Private Sub PrintSmall()
        StartTest = 0
        RepTest = 1

        If ActBillNumber <> "" Then
            Try
                PrintDocument2.PrinterSettings.PrinterName = My.Settings.BillPrinter
                ' This uses the first paper size named exactly "A4". If the printer lists none,
                ' the page keeps the printer's default paper size.
                For i As Integer = 0 To PrintDocument2.PrinterSettings.PaperSizes.Count - 1
                    If PrintDocument2.PrinterSettings.PaperSizes(i).PaperName = "A4" Then
                        PrintDocument2.DefaultPageSettings.PaperSize = PrintDocument2.PrinterSettings.PaperSizes(i)
                        Exit For
                    End If
                Next
                PrintDocument2.DefaultPageSettings.Landscape = False
                Bcc1.Rotate = 0F
                Bcc1.ShowText = False
                Bcc1.Data = ActBillNumber
                Bcc1.SaveToFile(Application.UserAppDataPath & "\SampleID.jpg")
                PrintDocument2.Print()
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Information)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Draws the test request slip from TestsToRequest, which WriteTRIntoTextFile fills as entries
    ''' of the form name^G or name^T joined by "|". tMargin is a shared vertical cursor, so it is
    ''' reset to 0 at the start of each page.
    ''' </summary>
    Private Sub PrintDocument4_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument4.PrintPage
        tMargin = 0
        e.Graphics.DrawString("TEST REQUEST", bFont, Brushes.Black, 0, tMargin)
        e.Graphics.DrawString(Format(Now(), "dd-MMM-yyyy hh:mm"), pFont, Brushes.Black, 150, tMargin)
        tMargin += 20
        e.Graphics.DrawLine(Pens.Black, 0, tMargin, 300, tMargin)
        tMargin += 5
        e.Graphics.DrawString("Bill No", pFont, Brushes.Black, 0, tMargin)
        e.Graphics.DrawString(": ", pFont, Brushes.Black, 50, tMargin)
        e.Graphics.DrawString(mdiform.LabCode & TxtBill.Text, bFont, Brushes.Black, 60, tMargin)
        tMargin += 15
        e.Graphics.DrawString("Name", pFont, Brushes.Black, 0, tMargin)
        e.Graphics.DrawString(": ", pFont, Brushes.Black, 50, tMargin)
        ' A name plus age longer than 26 characters switches to sbFont and drops 2 units, so it
        ' fits beside the label. For example, a 20-character name with age "45 Y" gives 20+2+4+1 =
        ' 27 and takes the smaller font.
        If Len(LblName.Text & " (" & LblAge.Text & ")") > 26 Then
            e.Graphics.DrawString(LblName.Text & " (" & LblAge.Text & ")", sbFont, Brushes.Black, 60, tMargin + 2)
        Else
            e.Graphics.DrawString(LblName.Text & " (" & LblAge.Text & ")", bFont, Brushes.Black, 60, tMargin)
        End If

        tMargin += 15
        e.Graphics.DrawString("Phone", pFont, Brushes.Black, 0, tMargin)
        e.Graphics.DrawString(": ", pFont, Brushes.Black, 50, tMargin)
        e.Graphics.DrawString(LblPhone.Text, bFont, Brushes.Black, 60, tMargin)
        tMargin += 20
        e.Graphics.DrawLine(Pens.Black, 0, tMargin, 300, tMargin)
        Dim tstCount As Integer
        tstCount = TestsToRequest.Split("|").Count
        Dim x As Integer = 180
        Dim y As Integer = tMargin + 10
        Dim g As Integer = 20
        For Each Str As String In TestsToRequest.Split("|")
            ' Entries with an empty name are skipped, and so is the single empty entry that an
            ' empty TestsToRequest splits into. Because of this, Split("^")(1) is only read on
            ' entries that passed the check.
            If Str.Replace("^G", "").Replace("^T", "") <> "" Then
                ' Group headings use suFont and single tests use sFont. Each row gets a silver
                ' rule 15 units below its text, and the next row starts 20 units lower.
                If Str.Split("^")(1) = "G" Then
                    e.Graphics.DrawString(Str.Split("^")(0), suFont, Brushes.Black, 0, y)
                Else
                    e.Graphics.DrawString(Str.Split("^")(0), sFont, Brushes.Black, 0, y)
                End If
                e.Graphics.DrawLine(Pens.Silver, 0, y + 15, 300, y + 15)
                y += g

            End If
        Next

        ' The signature line sits 30 units below where the next test row would have started.
        e.Graphics.DrawString("Processed By    |    Entered By    |    Verified By", pFont, Brushes.Black, 0, y + 30)

        e.Graphics.PageUnit = GraphicsUnit.Inch ' Change the unit of measurement for this graphics object to inches.

    End Sub

    ''' <summary>
    ''' Only the text before the first carriage return in txtNotes becomes the barcode data. The
    ''' custom paper size is given in hundredths of an inch, so 200 by 100 is a 2 by 1 inch label.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Try
            Bcc1.Data = txtNotes.Text.Split(vbCr)(0)
            Bcc1.SaveToFile(Application.UserAppDataPath & "\SampleID.jpg")
            PrintRBarcode.PrinterSettings.PrinterName = My.Settings.BarcodePrinter
            PrintRBarcode.DefaultPageSettings.Landscape = False
            PrintRBarcode.DefaultPageSettings.PaperSize = New System.Drawing.Printing.PaperSize("custom", 200, 100)
            PrintRBarcode.Print()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Information)
        End Try
    End Sub

    ''' <summary>
    ''' Builds Glucoses as "TCode^OrdCode" pairs joined by "|", for example "45^2|46^3", from order
    ''' rows of this bill whose OrdCode is not '1'. One pair prints directly, while several pairs
    ''' open GlucoseSelect so the user can pick one. Glucoses is a shared field, so it is cleared
    ''' both before the query and after use.
    ''' </summary>
    Private Sub btnGLBarcode_Click(sender As Object, e As EventArgs) Handles btnGLBarcode.Click
        Glucoses = ""
        ' The schema name comes from mdiform.ClientID and is joined into the text, because
        ' identifiers cannot be parameters. The bill number is passed as @BillNo.
        Query = "SELECT * FROM `" & mdiform.ClientID & "`.`ordtrack` where `BillNo`=@BillNo and `OrdCode`<>'1'"
        Try
            cn.Open()
            Dim SQLScmd As New MySqlCommand(Query, cn)
            SQLScmd.Parameters.AddWithValue("@BillNo", TxtBill.Text)
            read = SQLScmd.ExecuteReader

            If read.HasRows Then
                While read.Read()
                    If Glucoses = "" Then
                        Glucoses = Trim(read.Item("TCode")) & "^" & Trim(read.Item("OrdCode"))
                    Else
                        Glucoses = Glucoses & "|" & Trim(read.Item("TCode")) & "^" & Trim(read.Item("OrdCode"))
                    End If
                End While
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try

        ' Glucoses is also empty here when the query failed, so a connection error is followed by
        ' this message as well.
        If Glucoses = "" Then
            MsgBox("No Multiple Glucose Tests Found In This Bill !!!" & vbCrLf & vbCrLf & "Please Click On Print Barcode Button To Get Barcode", MsgBoxStyle.Information)
        Else
            If Glucoses.Split("|").Count > 0 Then
                Dim testGlu As String = ""
                Dim testTN As String = ""
                Dim BioTCode As String = ""

                If Glucoses.Split("|").Count = 1 Then
                    ' With a single pair, splitting the whole string on "^" gives TCode at index 0
                    ' and OrdCode at index 1.
                    testGlu = Glucoses.Split("^")(0)
                    testTN = GetTestName("T" & testGlu).ToUpper
                    BioTCode = Glucoses.Split("^")(1)
                Else
                    GlucoseSelect.ComboBox1.Items.Clear()
                    GlucoseSelect.Text = "Please Select The Glucose Test To Print Barcode"
                    GlucoseSelect.Label1.Text = "Please Select The Glucose Test To Print Barcode !!! Then Press OK To Continue"
                    Dim h As Integer = 0
                    Dim GluTests() As String = Glucoses.Split("|")
                    For i As Integer = 0 To GluTests.Count - 1
                        ' Each item is prefixed with its array index and ":". The choice is later
                        ' mapped back to GluTests by parsing the text before ":".
                        GlucoseSelect.ComboBox1.Items.Add(i & ":  " & GetTestName("T" & GluTests(i).Split("^")(0)))
                    Next
                    GlucoseSelect.ComboBox1.Text = GlucoseSelect.ComboBox1.Items(0)
                    GlucoseSelect.ShowDialog()
                    If GlucoseSelect.DialogResult = DialogResult.OK Then
                        ' For example, choosing "1:  GLUCOSE PP" gives index 1, so the second
                        ' pair's TCode supplies the name and its OrdCode supplies BioTCode.
                        testTN = GetTestName("T" & GluTests(GlucoseSelect.ComboBox1.Text.Split(":")(0)).Split("^")(0)).ToUpper
                        testGlu = GluTests(GlucoseSelect.ComboBox1.Text.Split(":")(0))
                        BioTCode = GluTests(GlucoseSelect.ComboBox1.Text.Split(":")(0)).Split("^")(1)
                    End If
                End If
                ' testGlu stays empty when the dialog is not confirmed with OK, so nothing is
                ' printed.
                If testGlu <> "" Then
                    Dim promptValue As String
                    Dim sb As New System.Text.StringBuilder()

                    Dim response As MsgBoxResult
                    response = MsgBox("Do you want to Print Barcode For " & testTN & " ?", MsgBoxStyle.YesNo)
                    If response = MsgBoxResult.Yes Then
                        ' The sample code joins OrdCode, the last four characters of BioLineCode
                        ' and the trimmed bill number. For example, OrdCode "2", a code ending
                        ' "AB12" and bill "105" give "2AB12105".
                        PrintThisBarcode(Mid(LblDate.Text, 1, 6), LblName.Text, LblAge.Text, BioTCode & mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) & Trim(TxtBill.Text), testTN, "|PKG", 1)
                    End If
                End If
            End If
            Glucoses = ""
        End If

    End Sub

    ''' <summary>
    ''' Unlocks the discount box and the payment grid when the typed text, uppercased, matches the
    ''' first six characters of a value hashed by Licensing.GenerateHash. The expected value changes
    ''' with the current date, the BioLineCode tail and the bill number.
    ''' </summary>
    Private Sub btnUnlock_Click(sender As Object, e As EventArgs) Handles btnUnlock.Click
        Dim PWD As String
        Dim ActPWD As String
        PWD = InputBox("Please Enter Password To Unlock Discount to Bill No :" & TxtBill.Text, "ENTER PASSWORD TO UNLOCK DISCOUNT")
        ' After hashing, "/", "+" and "=" become letters, "0" becomes "O" and "I" becomes "1".
        ' This leaves the code free of symbols and of characters that are easy to confuse.
        ActPWD = Licensing.GenerateHash("02" & Format(Now(), "yyyyMMdd" & mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) & TxtBill.Text)).Replace("/", "B").Replace("+", "P").Replace("=", "E").Replace("0", "O").Replace("I", "1")
        If PWD.ToUpper = Mid(ActPWD, 1, 6) Then
            TxtDiscount.ReadOnly = False
            DgPAY.Enabled = True
        Else
            MsgBox("The Password is Wrong..." & vbCrLf & "Plaese Contact The Administrator", MsgBoxStyle.Information)
        End If
    End Sub

    Private Sub DGW1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGW1.CellContentClick

    End Sub

    Private Sub LblDate_Click(sender As Object, e As EventArgs) Handles LblDate.Click

    End Sub

    Private Sub TxtTests_TextChanged(sender As Object, e As EventArgs) Handles TxtTests.TextChanged

    End Sub

    ''' <summary>
    ''' Nothing is sent from here. A request line made of the server setting, the last four
    ''' BioLineCode characters, the bill number and a timestamp, separated by "¦", is queued as a
    ''' row in the Commands table.
    ''' </summary>
    Private Sub btnPW_Click(sender As Object, e As EventArgs) Handles btnPW.Click
        Dim Data As String
        Data = My.Settings.OnlineServer & "/Add_sts?Api_key=YOUR_API_KEY&"
        Data = Data & "data=" & mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) & "¦"
        Data = Data & TxtBill.Text & "¦" & Format(Now(), "yyyy-MM-dd HH:mm:ss")


        Query = "INSERT INTO  `" & mdiform.ClientID & "`.`Commands`(`Date`,`Command`,`BillNo`)VALUES("
        Query = Query & "@Date,@Command,@BillNo)"
        Try
            cn.Open()
            Dim SQLScmd As New MySqlCommand(Query, cn)
            SQLScmd.Parameters.AddWithValue("@Date", Format(Now(), "yyyy/MM/dd HH:mm:ss"))
            SQLScmd.Parameters.AddWithValue("@Command", Data)
            SQLScmd.Parameters.AddWithValue("@BillNo", TxtBill.Text)
            Dim r As Integer

            r = SQLScmd.ExecuteNonQuery()
            MsgBox("Updated Patient Waiting Status to Server!!!", MsgBoxStyle.Information)
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try

    End Sub


    ''' <summary>
    ''' Builds the verification QR into QRimage. QRData and mdiform.LabCode are each MD5-hashed to
    ''' 32 lowercase hex characters, and the first ten of each are joined with "-". Encoding.ASCII
    ''' turns any non-ASCII character into "?" before hashing.
    ''' </summary>
    Private Sub setQR(ByVal QRData As String)
        Dim BillNO As String

        Dim objhash As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()
        Dim byteresult() As Byte
        Dim byteCresult() As Byte
        Dim hashdata As String

        'Compute hash for QR data
        byteresult = objhash.ComputeHash(System.Text.Encoding.ASCII.GetBytes(QRData))
        Dim strBuilder As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim iCount As Integer
        For iCount = 0 To byteresult.Length - 1
            strBuilder.Append(byteresult(iCount).ToString("x2"))
        Next
        hashdata = strBuilder.ToString
        byteCresult = objhash.ComputeHash(System.Text.Encoding.ASCII.GetBytes(mdiform.LabCode))
        Dim strBuilderC As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim iCountC As Integer
        For iCountC = 0 To byteCresult.Length - 1
            strBuilderC.Append(byteCresult(iCountC).ToString("x2"))
        Next
        ' BillNO holds the first ten hex characters of the LabCode hash, not a bill number. It
        ' forms the part of the fld value before the "-".
        BillNO = Mid(strBuilderC.ToString, 1, 10)
        Dim qrEncoder As QRCodeEncoder = New QRCodeEncoder()
        Dim qrContent As String
        Dim scale As Integer
        Dim version As Integer
        Dim errorCorrect As QRCodeEncoder.ERROR_CORRECTION
        qrEncoder.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
        scale = Convert.ToInt16(4)
        ' Version 5 with error correction M in byte mode limits how much text fits. The link here
        ' stays short because both hash parts are fixed at ten characters.
        qrEncoder.QRCodeVersion = Convert.ToInt16(5)
        qrEncoder.QRCodeErrorCorrect = QRCodeEncoder.ERROR_CORRECTION.M

        qrContent = "http://reports.example/verify.php?fld=" & BillNO & "-" & Mid(hashdata, 1, 10)

        QRimage = qrEncoder.Encode(qrContent)
    End Sub

    ''' <summary>
    ''' Prints the sample label. The offsets come from the BarcodeLeft and BarcodeTop settings, and
    ''' the barcode image is read from SampleID.jpg and scaled to 170 by 40.
    ''' </summary>
    Private Sub PrintBar_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintBar.PrintPage
        Dim LeftMargin As Integer
        LeftMargin = My.Settings.BarcodeLeft
        Dim topMargin As Integer = My.Settings.BarcodeTop
        e.Graphics.DrawString(PrintName, bFont, Brushes.Black, LeftMargin + 10, topMargin)
        e.Graphics.DrawString(PrintAge, sFont, Brushes.Black, LeftMargin + 10, topMargin + 15)
        e.Graphics.DrawString(Mid(LblDate.Text, 1, 6), sFont, Brushes.Black, LeftMargin + 120, topMargin + 15)
        Dim newImage As Image = Image.FromFile(Application.UserAppDataPath & "\SampleID.jpg")
        e.Graphics.DrawImage(newImage, LeftMargin, topMargin + 30, 170, 40)
        ' Image.FromFile keeps the file locked until the image is disposed, so Dispose must come
        ' before File.Delete. Since the file is deleted, it has to be written again before every
        ' print.
        newImage.Dispose()
        File.Delete(Application.UserAppDataPath & "\SampleID.jpg")
        e.Graphics.DrawString("Sample ID : ", sFont, Brushes.Black, LeftMargin + 10, topMargin + 65)
        e.Graphics.DrawString(PrintCode, sbFont, Brushes.Black, LeftMargin + 70, topMargin + 65)
        ' Only the first 25 characters of PrintTests fit on the label.
        e.Graphics.DrawString(Mid(PrintTests, 1, 25), sFont, Brushes.Black, LeftMargin + 10, topMargin + 75)
    End Sub

    ''' <summary>
    ''' Needs both a bill number and a positive balance, with commas stripped before Val. The UPI
    ''' payee must contain "@". The amount and a note with the lab code and bill number go into a
    ''' UPI pay link encoded as a version 10 QR.
    ''' </summary>
    Private Sub btnPayQR_Click(sender As Object, e As EventArgs) Handles btnPayQR.Click
        If TxtBill.Text <> "" And Val(TxtBalance.Text.Replace(",", "")) > 0 Then
            If mdiform.UPI <> "" And mdiform.UPI.Contains("@") Then

                Dim QrData As String = "upi://pay?pa=" & mdiform.UPI & "&pn=CITY DIAGNOSTICS&am=" & TxtBalance.Text.Replace(",", "") & "&cu=INR&tn=BILL NO : " & mdiform.LabCode & TxtBill.Text & "&"
                Dim qrEncoder As QRCodeEncoder = New QRCodeEncoder()
                Dim scale As Integer
                Dim version As Integer
                Dim errorCorrect As QRCodeEncoder.ERROR_CORRECTION
                qrEncoder.QRCodeEncodeMode = QRCodeEncoder.ENCODE_MODE.BYTE
                scale = Convert.ToInt16(4)
                qrEncoder.QRCodeVersion = Convert.ToInt16(10)
                qrEncoder.QRCodeErrorCorrect = QRCodeEncoder.ERROR_CORRECTION.M

                PayQRimage = qrEncoder.Encode(QrData)
                ' PayQRimage, PrintQR and ActBillNumber must be set before PrintBill runs, because
                ' they are read from shared fields and not passed as arguments.
                PrintQR = True
                ActBillNumber = TxtBill.Text
                PrintBill()

            Else
                MsgBox("Payment UPI address Not Set. Please add UPI from Settings", MsgBoxStyle.Information)
            End If
        ElseIf Val(TxtBalance.Text.Replace(",", "")) <= 0 Then
            MsgBox("No Balance To Pay !!!!", MsgBoxStyle.Information)
        End If
    End Sub

    ''' <summary>
    ''' Draws the payment QR that btnPayQR_Click stored in PayQRimage, beside the bill number and
    ''' the balance as displayed, commas included.
    ''' </summary>
    Private Sub PrintPaymentQR_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintPaymentQR.PrintPage
        e.Graphics.DrawImage(PayQRimage, 50, 50, 100, 100)
        e.Graphics.DrawString("Bill No :", bFont, Brushes.Black, 210, 60)
        e.Graphics.DrawString(TxtBill.Text, bFont, Brushes.Black, 270, 60)
        e.Graphics.DrawString("Amount Due :", bFont, Brushes.Black, 170, 80)
        e.Graphics.DrawString(TxtBalance.Text, bFont, Brushes.Black, 270, 80)
    End Sub

    Private Sub lblDocument_Click(sender As Object, e As EventArgs) Handles lblDocument.Click

    End Sub

    Private Sub cbodr_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cbodr.KeyPress
        ' Typed apostrophes are discarded here. Pasted text does not pass through KeyPress.
        If e.KeyChar = "'" Then e.Handled = True
    End Sub

    Private Sub cbodr_TextChanged(sender As Object, e As EventArgs) Handles cbodr.TextChanged

    End Sub

    Private Sub txtIP_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtIP.KeyPress
        If e.KeyChar = "'" Then e.Handled = True
    End Sub

    Private Sub txtIP_TextChanged(sender As Object, e As EventArgs) Handles txtIP.TextChanged

    End Sub

    Private Sub txtNotes_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNotes.KeyPress
        If e.KeyChar = "'" Then e.Handled = True
    End Sub

End Class
