' Handles the patient section of a lab billing form. It saves or edits the customer and queues the
' customer's details as a row in the client's MySQL Commands table. It prints two layouts of
' test-request form and one sample barcode label per page, and moves focus between fields with
' Enter. The print handlers read the text boxes directly and share form-level state:
' TestsToRequest holds "|"-separated items such as "name^G" or "name^T", BarcodeTextToPrint holds
' "sampleId$text" lines, ThisBarcodeIndex advances one label per page, and tMargin is the vertical
' origin. Saving always runs BtnSave's handler first, and the booking flow reads BtnSave's caption
' to tell whether that save succeeded.
Imports MySql.Data.MySqlClient
Imports Spire.Barcode
Partial Public Class customer1
    Inherits System.Windows.Forms.Form

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Triggers BtnSave's handler first so the record is saved, then builds the age text and queues
    ''' the update. For example, age "5" and month "3" give "5Y / 3", age blank and month "3" give
    ''' "3", and both blank give "".
    ''' </summary>
    Private Sub btnSaveCus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveCus.Click
        BtnSave.PerformClick()
        '----Edit Customer
        Dim PAge1, PAge2 As String
        ' Val returns 0 for blank or non-numeric text, so an age of "0" or letters is left out of
        ' the combined age.
        If Val(Trim(CusAge.Text)) <> 0 Then
            PAge1 = Trim(CusAge.Text) & "Y"
        Else
            PAge1 = ""
        End If
        If Trim(CusMonth.Text) <> "" Then
            If PAge1 = "" Then
                PAge2 = Trim(CusMonth.Text)
            Else
                PAge2 = " / " & Trim(CusMonth.Text)
            End If
        Else
            PAge2 = ""
        End If
        UpdateCustomer(CusID.Text, CusTitle.Text, CusName.Text, (PAge1 & PAge2), cboSex.Text)
    End Sub

    ''' <summary>
    ''' Builds a request string for the online server with fields separated by "¦": the last four
    ''' characters of BioLineCode, the code, title, name, age, sex, mobile, email and a timestamp.
    ''' The string is not sent here. It is stored as the Command of a new row in the client's
    ''' Commands table, with BillNo set to the patient code.
    ''' </summary>
    Private Sub UpdateCustomer(ByVal PCode As String, ByVal PTitle As String, ByVal PName As String, ByVal PAge As String, ByVal PSex As String)
        Dim POst As String
        Dim PSexs As String = PSex

        POst = My.Settings.OnlineServer & "/ph_cr?Api_key=YOUR_API_KEY&"
        ' Substring(Len - 4) needs BioLineCode to be at least four characters long, otherwise it
        ' throws ArgumentOutOfRangeException.
        POst = POst & "data=" & mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) & "¦" & PCode & "¦"
        POst = POst & PTitle & "¦" & PName & "¦" & PAge & "¦" & PSexs & "¦" & CusMob.Text & "¦" _
           & CusEmail.Text & "¦" & Format(Now, "yyyy-MM-dd HH:mm:ss")
        ' Only the schema name comes from ClientID by concatenation, and the three values are
        ' bound as parameters.
        Query = "INSERT INTO  `" & mdiform.ClientID & "`.`Commands`(`Date`,`Command`,`BillNo`)VALUES(@Date,@Command,@BillNo)"

        Try
            cn.Open()
            Dim cmd As MySqlCommand
            cmd = New MySqlCommand(Query, cn)
            ' The row's Date uses slashes ("yyyy/MM/dd"), while the timestamp inside the payload
            ' uses dashes.
            cmd.Parameters.AddWithValue("@Date", Format(Now, "yyyy/MM/dd HH:mm:ss"))
            cmd.Parameters.AddWithValue("@Command", POst)
            cmd.Parameters.AddWithValue("@BillNo", PCode)
            Dim i = cmd.ExecuteNonQuery
            cn.Close()
        Catch myerror As MySqlException
            ' Only MySqlException is caught here, and the button chosen in the dialog is not read.
            MessageBox.Show("Cannot connect to database: " + myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            ' Finally runs on both paths, so cn is disposed after every call, including when an
            ' exception skipped Close.
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Draws the full-width request form: a centred title, bill number, name, date, age/sex, then
    ''' the test list laid out in columns. Nothing is drawn when ActBillNumber is empty.
    ''' </summary>
    Private Sub PrintDocument3_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument3.PrintPage

        If ActBillNumber <> "" Then
            Dim MyPageWidth As Single = 300.0
            Dim Sex As String
            Dim MyStringSize As SizeF
            Dim MyXString As Single

            MyStringSize = e.Graphics.MeasureString("TEST REQUEST FORM", NFont)
            ' Centres the title on x = 300. For example, a title 200 units wide starts at x = 200.
            MyXString = CSng(MyPageWidth - (MyStringSize.Width / 2))
            e.Graphics.DrawString("TEST REQUEST FORM", NFont, Brushes.Black, MyXString, tMargin)
            e.Graphics.DrawLine(Pens.Black, 20, tMargin + 30, 560, tMargin + 30)
            e.Graphics.DrawString("BILL NO", pFont, Brushes.Black, 40, tMargin + 40)
            e.Graphics.DrawString("Name", pFont, Brushes.Black, 40, tMargin + 60)

            e.Graphics.DrawString(": ", pFont, Brushes.Black, 100, tMargin + 40)
            e.Graphics.DrawString(": ", pFont, Brushes.Black, 100, tMargin + 60)

            e.Graphics.DrawString(mdiform.LabCode + ActBillNumber, bFont, Brushes.Black, 106, tMargin + 40)
            e.Graphics.DrawString(CusName.Text, bFont, Brushes.Black, 106, tMargin + 60)

            e.Graphics.DrawString(Format(Now, "dd-MMM-yyyy hh:mm tt"), pFont, Brushes.Black, 350, tMargin + 40)
            e.Graphics.DrawString(("Age/Sex "), pFont, Brushes.Black, 350, tMargin + 60)

            Sex = cboSex.Text
            Dim PAge, PAgeM As String
            If Val(Trim(CusAge.Text)) <> 0 Then
                PAge = Trim(CusAge.Text)
            Else
                PAge = ""
            End If
            If Trim(CusMonth.Text) <> "" Then
                PAgeM = Trim(CusMonth.Text)
            Else
                PAgeM = ""
            End If
            ' Val of a blank age is 0, so an empty age also sets IsChild. This handler only sets
            ' the flag and never clears it.
            If Val(CusAge.Text) <= 10 Then
                IsChild = True
            End If
            ' The age is printed without the "Y" suffix. For example, age 25, month blank and Male
            ' give ": 25/Male".
            e.Graphics.DrawString((": " & PAge & PAgeM & "/" & Sex), pFont, Brushes.Black, 410, tMargin + 60)

            e.Graphics.DrawLine(Pens.Black, 20, tMargin + 80, 560, tMargin + 80)

            ' The count includes empty segments, such as one after a trailing "|".
            Dim count As Integer = (TestsToRequest).Split("|").Count
            Dim PLineNoMax, PLineHeight, PLineNo, PLineTop As Integer
            Dim PLineLeft As Integer
            PLineNoMax = 750 'Lowest Print Line
            PLineTop = 180
            PLineNo = tMargin + 110 'Line Start
            PLineHeight = 25 'Height of Every line

            ' Chooses the layout by item count. Under 50 items: x 60, column step 240, row 25,
            ' bottom 750. From 50 to 75: x 0 (the Integer default), column step 180, row 25,
            ' bottom 750. Over 75: x 20, column step 180, row 20, bottom 800. With tMargin 0, rows
            ' start at 110, so a column holds 26 rows at height 25 and 35 rows at height 20.
            If count < 50 Then
                PLineLeft = 60 'Left of 1st Codes
                PLineTop = 240 'Interval between Codes
            ElseIf count > 75 Then
                PLineLeft = 20 'Left of 1st Codes
                PLineHeight = 20
                PLineNoMax = 800
            End If


            For Each line As String In (TestsToRequest).Split("|")
                ' Skips empty items and items that hold only a "^G" or "^T" marker.
                If line.Replace("^G", "").Replace("^T", "") = "" Then Continue For
                ' Every remaining item must contain "^", otherwise index 1 is out of range. A "G"
                ' marker selects suFont, and any other marker selects sFont.
                If line.Split("^")(1) = "G" Then
                    e.Graphics.DrawString(line.Split("^")(0), suFont, Brushes.Black, PLineLeft, PLineNo)
                Else
                    e.Graphics.DrawString(line.Split("^")(0), sFont, Brushes.Black, PLineLeft, PLineNo)
                End If
                e.Graphics.DrawLine(Pens.Silver, 15, PLineNo + 20, 560, PLineNo + 20)
                PLineNo = PLineNo + PLineHeight
                'Check if PLineNo is more than Max Line, then create a new Line on the same page
                If PLineNo > PLineNoMax Then
                    PLineNo = tMargin + 110
                    ' Wraps to a new column on the same page. HasMorePages is never set, so the
                    ' form is always a single page.
                    PLineLeft = PLineLeft + PLineTop
                End If
            Next
            ' PageUnit changes only after all drawing, so this page's coordinates stay unchanged.
            e.Graphics.PageUnit = GraphicsUnit.Inch

        End If
    End Sub

    Private Sub cusAdd_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cusAdd.GotFocus
        cusAdd.SelectAll()
    End Sub

    Private Sub cusAdd_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cusAdd.KeyDown
        If e.KeyCode = Keys.Enter Then
            cbodr.Focus()
        End If
    End Sub
    Private Sub cusAdd_KeyPress1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cusAdd.KeyPress
        ' Keeps typed apostrophes out of the address box. The same rule is used on cbodr and
        ' txtRSBY.
        If e.KeyChar = "'"c Then e.Handled = True
    End Sub

    Private Sub cusAdd_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cusAdd.KeyUp
    End Sub
    Private Sub cusAdd_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cusAdd.TextChanged

    End Sub

    Private Sub cbodr_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbodr.GotFocus
        cbodr.SelectAll()
    End Sub

    ''' <summary>
    ''' KeyDown fires before the key's character is added to the text, so the "." check sees the
    ''' earlier text. A lone "." becomes "SELF" on Enter, which also moves to the tests box, and on
    ''' any other key.
    ''' </summary>
    Private Sub cbodr_KeyDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cbodr.KeyDown
        If e.KeyCode = Keys.Enter Then
            If cbodr.Text = "." Then
                cbodr.Text = "SELF"
            End If
            TxtTests.Focus()
        Else
            If cbodr.Text = "." Then
                cbodr.Text = "SELF"
            End If
        End If
    End Sub
    Private Sub cbodr_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbodr.KeyPress
        If e.KeyChar = "'"c Then e.Handled = True
    End Sub

    Private Sub cbodr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbodr.TextChanged
    End Sub

    Private Sub CusAge_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CusAge.TextChanged
    End Sub

    Private Sub PrnLaser_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrnLaser.CheckedChanged
    End Sub

    ''' <summary>
    ''' Prints the narrow 300-unit request slip. tMargin is reset to 0 and used as a running y
    ''' cursor: rule at 20, bill at 25, name at 40, phone at 55, rule at 75, first test at 85.
    ''' Because tMargin is shared, it holds 75 after this handler.
    ''' </summary>
    Private Sub PrintDocument4_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument4.PrintPage
        tMargin = 0
        e.Graphics.DrawString("TEST REQUEST", bFont, Brushes.Black, 0, tMargin)
        e.Graphics.DrawString(Format(Now, "dd-MMM-yyyy hh:mm"), pFont, Brushes.Black, 150, tMargin)
        tMargin = (tMargin + 20)
        e.Graphics.DrawLine(Pens.Black, 0, tMargin, 300, tMargin)
        tMargin = tMargin + 5
        e.Graphics.DrawString("Bill No", pFont, Brushes.Black, 0, tMargin)
        e.Graphics.DrawString(": ", pFont, Brushes.Black, 50, tMargin)
        e.Graphics.DrawString(mdiform.LabCode + TxtBill.Text, bFont, Brushes.Black, 60, tMargin)
        tMargin = tMargin + 15
        e.Graphics.DrawString("Name", pFont, Brushes.Black, 0, tMargin)
        e.Graphics.DrawString(": ", pFont, Brushes.Black, 50, tMargin)
        Dim Sex As String
        Sex = cboSex.Text
        Dim PAge, PAgeM As String
        If Val(Trim(CusAge.Text)) <> 0 Then
            PAge = Trim(CusAge.Text)
        Else
            PAge = ""
        End If
        If Trim(CusMonth.Text) <> "" Then
            PAgeM = Trim(CusMonth.Text)
        Else
            PAgeM = ""
        End If
        If Val(CusAge.Text) <= 10 Then
            IsChild = True
        End If

        ' Name strings longer than 26 characters switch to the smaller sbFont, nudged down 2
        ' units. For example, a 15-character name plus " (25/Male)" is 25 characters and keeps
        ' bFont.
        If Len(CusName.Text & " (" & PAge & PAgeM & "/" & Sex & ")") > 26 Then
            e.Graphics.DrawString(CusName.Text & " (" & PAge & PAgeM & "/" & Sex & ")", sbFont, Brushes.Black, 60, tMargin + 2)
        Else
            e.Graphics.DrawString(CusName.Text & " (" & PAge & PAgeM & "/" & Sex & ")", bFont, Brushes.Black, 60, tMargin)
        End If
        tMargin = tMargin + 15
        e.Graphics.DrawString("Phone", pFont, Brushes.Black, 0, tMargin)
        e.Graphics.DrawString(": ", pFont, Brushes.Black, 50, tMargin)
        e.Graphics.DrawString(CusMob.Text, bFont, Brushes.Black, 60, tMargin)
        tMargin = (tMargin + 20)

        e.Graphics.DrawLine(Pens.Black, 0, tMargin, 300, tMargin)

        Dim PLineNo, PLineHeight, PLineLeft, PLineLenght As Integer
        PLineLenght = (TestsToRequest).Split("|").Count
        PLineHeight = 180
        PLineNo = tMargin + 10
        PLineLeft = 20

        ' Uses the same item format and skip rule as the full form, but all items go in one column
        ' at x 0 with no wrapping.
        For Each line As String In (TestsToRequest).Split("|")
            If line.Replace("^G", "").Replace("^T", "") <> "" Then
                If line.Split("^")(1) = "G" Then
                    e.Graphics.DrawString(line.Split("^")(0), suFont, Brushes.Black, 0, PLineNo)
                Else
                    e.Graphics.DrawString(line.Split("^")(0), sFont, Brushes.Black, 0, PLineNo)
                End If
                e.Graphics.DrawLine(Pens.Silver, 0, PLineNo + 15, 300, PLineNo + 15)
                ' Each row advances by PLineLeft, which is 20.
                PLineNo = PLineNo + PLineLeft
            End If
        Next
        ' The signature footer sits 30 units below the last row.
        e.Graphics.DrawString("Processed By    |    Entered By    |    Verified By", pFont, Brushes.Black, 0, PLineNo + 30)

        e.Graphics.PageUnit = GraphicsUnit.Inch

    End Sub
    ''' <summary>
    ''' Clears StartTest and sets RepTest to 1. Then, only when a bill number exists, it targets the
    ''' bill printer, selects the paper size named "A4" if that printer lists one (otherwise the
    ''' printer default stays), forces portrait and prints PrintDocument4.
    ''' </summary>
    Private Sub PrintSmall()
        StartTest = 0 : RepTest = 1
        'Print a Test Request Form
        If ActBillNumber <> "" Then
            PrintDocument4.PrinterSettings.PrinterName = My.Settings.BillPrinter
            For i As Integer = 0 To PrintDocument4.PrinterSettings.PaperSizes.Count - 1
                If (PrintDocument4.PrinterSettings.PaperSizes(i).PaperName = "A4") Then
                    PrintDocument4.DefaultPageSettings.PaperSize = PrintDocument4.PrinterSettings.PaperSizes(i)
                    Exit For
                End If
            Next
            PrintDocument4.DefaultPageSettings.Landscape = False
            PrintDocument4.Print()
        End If
    End Sub

    ''' <summary>
    ''' The caption "&amp;Edit Customer", including its access-key ampersand, marks a saved
    ''' customer. If the customer is unsaved, this triggers a save and opens the booking form only
    ''' if the caption changed to that value.
    ''' </summary>
    Private Sub btnBooking_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBooking.Click
        If BtnSave.Text = "&Edit Customer" Then
            With frmDrBooking
                .CusID.Text = CusID.Text
                .WindowState = FormWindowState.Normal
                .Show()
                .BringToFront()
            End With
        Else
            BtnSave.PerformClick()
            If BtnSave.Text = "&Edit Customer" Then
                With frmDrBooking
                    .CusID.Text = CusID.Text
                    .WindowState = FormWindowState.Normal
                    .Show()
                    .BringToFront()
                End With
            End If
        End If
    End Sub

    Private Sub female_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles female.CheckedChanged

    End Sub

    ''' <summary>
    ''' Puts both captions back to "&amp;Save Customer", which btnBooking treats as unsaved.
    ''' ShowDialog blocks until the picture form closes, so BringToFront runs only afterwards.
    ''' </summary>
    Private Sub btnPhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPhoto.Click
        BtnSave.Text = "&Save Customer"
        btnSaveCus.Text = "&Save Customer"
        btnSaveBill.Focus()
        With TakePicture
            .WindowState = FormWindowState.Maximized
            .ShowDialog()
            .BringToFront()
        End With
    End Sub

    ''' <summary>
    ''' Prints one label per page, using the line of BarcodeTextToPrint at ThisBarcodeIndex. The
    ''' index is not reset here, so it must point at the first line before printing starts.
    ''' </summary>
    Private Sub PrintBar_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintBar.PrintPage
        Dim PrintLeft As Integer = My.Settings.BarcodeLeft
        Dim PrintTop As Integer = My.Settings.BarcodeTop
        Dim Barcoded As System.Drawing.Image
        Dim Sex As String

        ' Blank or unlisted sex values fall back to "M".
        If cboSex.Text = "Male" Then
            Sex = "M"
        ElseIf cboSex.Text = "Female" Then
            Sex = "F"
        ElseIf cboSex.Text = "Transgender" Then
            Sex = "T"
        ElseIf cboSex.Text = "Other" Then
            Sex = "O"
        ElseIf cboSex.Text = "Neutral" Then
            Sex = "N"
        Else
            Sex = "M"
        End If
        ' Each line is expected as "sampleId$text". A trailing newline leaves an empty last entry.
        Dim arrBarS() As String = BarcodeTextToPrint.ToString.Split(New String() {vbCrLf, System.Environment.NewLine}, StringSplitOptions.None)

        If ThisBarcodeIndex < arrBarS.Count Then
            ' An empty entry draws nothing, does not advance the index and does not request
            ' another page.
            If arrBarS(ThisBarcodeIndex) <> "" Then

                e.Graphics.DrawString(CusName.Text, bFont, Brushes.Black, PrintLeft + 10, PrintTop)
                e.Graphics.DrawString(CusAge.Text & "/" & Sex, sFont, Brushes.Black, PrintLeft + 10, PrintTop + 15)
                e.Graphics.DrawString(Format(Now, "dd-MMM"), sFont, Brushes.Black, PrintLeft + 120, PrintTop + 15)

                Bcc1.Data = arrBarS(ThisBarcodeIndex).Split("$")(0)
                ' The barcode goes through a temporary JPEG. The image is disposed before the
                ' delete, because Image.FromFile keeps the file locked while the image is in use.
                Bcc1.SaveToFile(Application.UserAppDataPath & "\SampleID.jpg")
                Barcoded = Image.FromFile(Application.UserAppDataPath & "\SampleID.jpg")
                e.Graphics.DrawImage(Barcoded, PrintLeft, PrintTop + 30, 170, 40)

                Barcoded.Dispose()
                System.IO.File.Delete(Application.UserAppDataPath & "\SampleID.jpg")
                e.Graphics.DrawString("Sample ID : ", sFont, Brushes.Black, PrintLeft + 10, PrintTop + 65)
                e.Graphics.DrawString(arrBarS(ThisBarcodeIndex).Split("$")(0), sbFont, Brushes.Black, PrintLeft + 70, PrintTop + 65)
                ' Index 1 requires a "$" in the line, otherwise it throws.
                e.Graphics.DrawString(arrBarS(ThisBarcodeIndex).Split("$")(1), sFont, Brushes.Black, PrintLeft + 10, PrintTop + 75)

                ' The "- 2" allows for the trailing empty entry. For "A$x" CrLf "B$y" CrLf there
                ' are 3 entries: at index 0 another page is requested, and at index 1 printing
                ' stops after label B.
                If ThisBarcodeIndex < (arrBarS.Count - 2) Then
                    e.HasMorePages = True
                End If
                ThisBarcodeIndex += 1
            End If
        End If
    End Sub

    Private Sub TxtTests_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtTests.TextChanged

    End Sub


    Private Sub CusMonth_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CusMonth.TextChanged
    End Sub

    ''' <summary>
    ''' Enter moves from sex to mobile, in the same way that the address box goes to cbodr and
    ''' txtRSBY goes to the tests box.
    ''' </summary>
    Private Sub cboSex_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cboSex.KeyDown
        If e.KeyCode = Keys.Enter Then
            CusMob.Focus()
        End If
    End Sub

    Private Sub cboSex_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSex.SelectedIndexChanged

    End Sub

    Private Sub txtRSBY_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRSBY.GotFocus
        txtRSBY.SelectAll()
    End Sub
    Private Sub txtRSBY_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtRSBY.KeyDown
        If e.KeyCode = Keys.Enter Then
            TxtTests.Focus()
        End If
    End Sub
    Private Sub txtRSBY_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRSBY.KeyPress
        If e.KeyChar = "'"c Then e.Handled = True
    End Sub
    Private Sub txtRSBY_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRSBY.TextChanged

    End Sub

    Private Sub cboCollected_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCollected.Click

    End Sub

    ''' <summary>
    ''' Saves the chosen collector to settings so it persists between runs, writing only when the
    ''' value actually changed.
    ''' </summary>
    Private Sub cboCollected_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCollected.SelectedIndexChanged
        If My.Settings.Collected <> cboCollected.Text Then
            My.Settings.Collected = cboCollected.Text
            My.Settings.Save()
        End If
    End Sub

    Private Sub cboCollected_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCollected.SelectedValueChanged
    End Sub

    Private Sub CusName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CusName.TextChanged

    End Sub

End Class
