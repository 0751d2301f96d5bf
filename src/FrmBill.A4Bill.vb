' Draws one printed bill page for the current bill on the form's PrintDocument2, using form
' labels, text boxes, the DGW1 grid and lab details from mdiform. The page is laid out from top to
' bottom by a running vertical position. The shared tMargin field carries the header section, and
' the local ySpace takes over for the test rows, totals and footer. Horizontal offsets are fixed
' distances from the configured left margin, and amounts are right-aligned against left + 280. The
' fonts NFont, pFont, bFont, sFont and sbFont, and the StartTest, PrintQR and PayQRimage members,
' are used here but set elsewhere in the class.
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient

Partial Public Class FrmBill
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once per printed page. e.HasMorePages is never set, so the print job ends after this
    ''' single page however many grid rows there are.
    ''' </summary>
    Private Sub PrintDocument2_PrintPage(sender As Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        ' With no bill number nothing is drawn, and the page comes out blank.
        If ActBillNumber <> "" Then
            Dim left As Integer = My.Settings.BillLeft
            ' tMargin is reset from settings on every call, so a reprint starts at the same top
            ' offset instead of carrying on from the previous page's position.
            tMargin = My.Settings.BillTop
            Dim x As Single
            ' The horizontal centre is 140 plus half the left margin. For left = 20 that is 150,
            ' so a name measuring 100 wide starts at x = 100.
            Dim CenterofThePage As Double = 70 * 2 + left / 2 : Dim Size As SizeF
            Size = e.Graphics.MeasureString(mdiform.LabName, NFont)
            x = CenterofThePage - Size.Width / 2
            e.Graphics.DrawString(mdiform.LabName, NFont, Brushes.Black, x, tMargin)

            tMargin += 25
            For Each word As String In mdiform.LabAddress.Split("|"c)
                ' Unlike the name, telephone and greeting, address lines centre on a fixed x of
                ' 140 that does not move with the left margin.
                Dim CenterofThePage2 As Single = 70 * 2 : Dim Size2 As SizeF
                Size2 = e.Graphics.MeasureString(word, pFont)
                x = CenterofThePage2 - Size2.Width / 2
                e.Graphics.DrawString(word, pFont, Brushes.Black, x, tMargin)
                tMargin += 15
            Next
            ' The telephone line uses the same margin-dependent centre as the lab name, directly
            ' under the last address line.
            Size = e.Graphics.MeasureString(mdiform.LabTel, pFont)
            Dim CenterofThePage3 As Double = 70 * 2 + left / 2
            x = CenterofThePage3 - Size.Width / 2
            e.Graphics.DrawString(mdiform.LabTel, pFont, Brushes.Black, x, tMargin)

            ' Rules run from the left margin to a fixed x of 300, so a larger left margin makes
            ' them shorter.
            tMargin += 25
            e.Graphics.DrawLine(Pens.Black, left, tMargin, 300, tMargin)

            tMargin += 5
            e.Graphics.DrawString("BILL NO", pFont, Brushes.Black, left, tMargin)
            e.Graphics.DrawString(": ", pFont, Brushes.Black, left + 60, tMargin)
            ' The lab code is joined straight onto the bill number with no separator.
            e.Graphics.DrawString(mdiform.LabCode & ActBillNumber, bFont, Brushes.Black, left + 66, tMargin)
            e.Graphics.DrawString(LblDate.Text, sFont, Brushes.Black, left + 160, tMargin)

            tMargin += 20
            e.Graphics.DrawString("Name", pFont, Brushes.Black, left, tMargin)
            e.Graphics.DrawString(": ", pFont, Brushes.Black, left + 60, tMargin)
            ' A name with its bracketed age longer than 26 characters switches to the smaller
            ' sbFont and drops 2 units, so it lines up with the label on the same row.
            If Len(LblName.Text & " (" & LblAge.Text & ")") > 26 Then
                e.Graphics.DrawString(LblName.Text & " (" & LblAge.Text & ")", sbFont, Brushes.Black, left + 66, tMargin + 2)
            Else
                e.Graphics.DrawString(LblName.Text & " (" & LblAge.Text & ")", bFont, Brushes.Black, left + 66, tMargin)
            End If
            ' The phone row is added only when a phone number is present. Without one, every later
            ' row moves up by 20.
            If LblPhone.Text <> "" Then
                tMargin += 20
                e.Graphics.DrawString("Phone", pFont, Brushes.Black, left, tMargin)
                e.Graphics.DrawString(": ", pFont, Brushes.Black, left + 60, tMargin)
                e.Graphics.DrawString(LblPhone.Text, bFont, Brushes.Black, left + 66, tMargin)
            End If

            tMargin += 20
            e.Graphics.DrawString("Ref.Dr.", pFont, Brushes.Black, left, tMargin)
            e.Graphics.DrawString(": ", pFont, Brushes.Black, left + 60, tMargin)
            ' The same 26-character rule as the name applies here, choosing between sFont and
            ' pFont for the doctor text.
            If Len(cbodr.Text) > 26 Then
                e.Graphics.DrawString(cbodr.Text, sFont, Brushes.Black, left + 66, tMargin + 2)
            Else
                e.Graphics.DrawString(cbodr.Text, pFont, Brushes.Black, left + 66, tMargin)
            End If

            ' The optional document line prints the lboDoc text and the document value together,
            ' starting at the left margin.
            If lblDocument.Text <> "" Then
                tMargin += 20
                e.Graphics.DrawString(lboDoc.Text & " " & lblDocument.Text, pFont, Brushes.Black, left, tMargin)
            End If

            tMargin += 20
            e.Graphics.DrawLine(Pens.Black, left, tMargin, 300, tMargin)

            tMargin += 5
            e.Graphics.DrawString("TEST NAME", bFont, Brushes.Black, left + 0, tMargin)
            e.Graphics.DrawString("RATE", bFont, Brushes.Black, left + 235, tMargin)


            tMargin += 25
            e.Graphics.DrawLine(Pens.Black, left, tMargin, 300, tMargin)


            ' ySpace starts 20 above tMargin because the loop adds the 20-unit row step before
            ' drawing, so the first test row lands exactly at tMargin.
            Dim ySpace As Integer = tMargin - 20 : Dim ySpaceIncrement As Integer = 20 : Dim xSpace As Integer = 0
            ' Rows before StartTest are left off this bill. Column 0 holds a code, column 2 the
            ' test name and column 3 the rate.
            For i As Integer = StartTest To DGW1.RowCount - 1
                ySpace += ySpaceIncrement
                ' Names longer than 33 characters are cut to their first 33, with a hyphen
                ' appended, and shifted down 2 units.
                If Len(DGW1.Rows(i).Cells(2).Value) > 33 Then
                    e.Graphics.DrawString(Mid(DGW1.Rows(i).Cells(2).Value, 1, 33) & "-", sbFont, Brushes.Black, left, ySpace + 2)
                Else
                    e.Graphics.DrawString(DGW1.Rows(i).Cells(2).Value, sbFont, Brushes.Black, left, ySpace)
                End If
                ' The rate is right-aligned so that its right edge sits at left + 280. For left =
                ' 20 and a rate measuring 40 wide, it is drawn at x = 260.
                e.Graphics.DrawString(DGW1.Rows(i).Cells(3).Value, sbFont, Brushes.Black, left + 280 - e.Graphics.MeasureString(DGW1.Rows(i).Cells(3).Value, sbFont).Width, ySpace)


                ' Rows whose code is in this fixed list get an indented breakdown under the test
                ' name. Each breakdown line sits 15 below the last, which pushes every later row
                ' down by the same amount.
                If DGW1.Rows(i).Cells(0).Value = "G214" Or DGW1.Rows(i).Cells(0).Value = "G327" Or
                    DGW1.Rows(i).Cells(0).Value = "G223" Or DGW1.Rows(i).Cells(0).Value = "G329" Or DGW1.Rows(i).Cells(0).Value = "G330" Or
                    DGW1.Rows(i).Cells(0).Value = "G337" Or DGW1.Rows(i).Cells(0).Value = "G338" Or DGW1.Rows(i).Cells(0).Value = "G339" Or DGW1.Rows(i).Cells(0).Value = "G340" Or
                    DGW1.Rows(i).Cells(0).Value = "G341" Or DGW1.Rows(i).Cells(0).Value = "G342" Or DGW1.Rows(i).Cells(0).Value = "G294" Or DGW1.Rows(i).Cells(0).Value = "G282" Or
                    DGW1.Rows(i).Cells(0).Value = "G258" Or DGW1.Rows(i).Cells(0).Value = "G257" Or DGW1.Rows(i).Cells(0).Value = "G259" Or DGW1.Rows(i).Cells(0).Value = "G292" Or
                    DGW1.Rows(i).Cells(0).Value = "G293" Or DGW1.Rows(i).Cells(0).Value = "G291" Or
                    DGW1.Rows(i).Cells(0).Value = "G165" Or DGW1.Rows(i).Cells(0).Value = "G227" Or DGW1.Rows(i).Cells(0).Value = "G225" Or DGW1.Rows(i).Cells(0).Value = "G169" Or
                    DGW1.Rows(i).Cells(0).Value = "G343" Or DGW1.Rows(i).Cells(0).Value = "G344" Or DGW1.Rows(i).Cells(0).Value = "G345" Or
                    DGW1.Rows(i).Cells(0).Value = "G346" Or DGW1.Rows(i).Cells(0).Value = "G347" Or DGW1.Rows(i).Cells(0).Value = "G348" Then
                    ySpace += 15
                    e.Graphics.DrawString("Complete Blood Count (28 Tests)", sFont, Brushes.Black, left, ySpace + 2)
                    ySpace += 15
                    ' Codes in this subset print the glucose and urine lines without a test count.
                    ' The other codes from the outer list print them with "(2 Tests)".
                    If DGW1.Rows(i).Cells(0).Value = "G223" Or DGW1.Rows(i).Cells(0).Value = "G330" Or DGW1.Rows(i).Cells(0).Value = "G329" Or
                        DGW1.Rows(i).Cells(0).Value = "G342" Or DGW1.Rows(i).Cells(0).Value = "G343" Or DGW1.Rows(i).Cells(0).Value = "G344" Or DGW1.Rows(i).Cells(0).Value = "G345" Or
                        DGW1.Rows(i).Cells(0).Value = "G346" Or DGW1.Rows(i).Cells(0).Value = "G291" Or DGW1.Rows(i).Cells(0).Value = "G292" Or DGW1.Rows(i).Cells(0).Value = "G294" Or
                        DGW1.Rows(i).Cells(0).Value = "G225" Or DGW1.Rows(i).Cells(0).Value = "G227" Or DGW1.Rows(i).Cells(0).Value = "G258" Or
                            DGW1.Rows(i).Cells(0).Value = "G348" Then
                        e.Graphics.DrawString("Blood Glucose", sFont, Brushes.Black, left, ySpace + 2)
                        ySpace += 15
                        e.Graphics.DrawString("Urine Sugar", sFont, Brushes.Black, left, ySpace + 2)
                        ySpace += 15
                    Else
                        e.Graphics.DrawString("Blood Glucose (2 Tests)", sFont, Brushes.Black, left, ySpace + 2)
                        ySpace += 15
                        e.Graphics.DrawString("Urine Sugar (2 Tests)", sFont, Brushes.Black, left, ySpace + 2)
                        ySpace += 15
                    End If
                    e.Graphics.DrawString("Lipid Profile (7 Tests)", sFont, Brushes.Black, left, ySpace + 2)
                    ySpace += 15
                    e.Graphics.DrawString("Kidney Function (4 Tests)", sFont, Brushes.Black, left, ySpace + 2)
                    ySpace += 15
                    e.Graphics.DrawString("Liver Function (8 Tests)", sFont, Brushes.Black, left, ySpace + 2)
                    ySpace += 15
                    e.Graphics.DrawString("RA Factor", sFont, Brushes.Black, left, ySpace + 2)
                    ySpace += 15
                    e.Graphics.DrawString("ASO (Immunoturbidimetry)", sFont, Brushes.Black, left, ySpace + 2)
                    ySpace += 15
                    e.Graphics.DrawString("Urine Routine (11 Tests)", sFont, Brushes.Black, left, ySpace + 2)
                    ySpace += 15
                    ' No step is added after this line. Each extra block below adds its own 15
                    ' before drawing, so a row that matches none of them ends here.
                    e.Graphics.DrawString("ECG", sFont, Brushes.Black, left, ySpace + 2)

                    ' The extra blocks that follow test disjoint code sets, so any one row adds at
                    ' most one of them, which is between one and three further lines.
                    If DGW1.Rows(i).Cells(0).Value = "G294" Or DGW1.Rows(i).Cells(0).Value = "G282" Or
                            DGW1.Rows(i).Cells(0).Value = "G348" Or DGW1.Rows(i).Cells(0).Value = "G347" Then
                        ySpace += 15
                        e.Graphics.DrawString("Glycosylated Haemoglobin (HbA1c)", sFont, Brushes.Black, left, ySpace + 2)
                        ySpace += 15
                        e.Graphics.DrawString("Thyroid Function Tests (3 Tests)", sFont, Brushes.Black, left, ySpace + 2)
                    End If

                    If DGW1.Rows(i).Cells(0).Value = "G339" Or DGW1.Rows(i).Cells(0).Value = "G258" Or DGW1.Rows(i).Cells(0).Value = "G257" Or
                            DGW1.Rows(i).Cells(0).Value = "G344" Then
                        ySpace += 15
                        e.Graphics.DrawString("Glycosylated Haemoglobin (HbA1c)", sFont, Brushes.Black, left, ySpace + 2)
                    End If

                    If DGW1.Rows(i).Cells(0).Value = "G346" Or DGW1.Rows(i).Cells(0).Value = "G292" Or
                       DGW1.Rows(i).Cells(0).Value = "G259" Or DGW1.Rows(i).Cells(0).Value = "G341" Then
                        ySpace += 15
                        e.Graphics.DrawString("Glycosylated Haemoglobin (HbA1c)", sFont, Brushes.Black, left, ySpace + 2)
                        ySpace += 15
                        e.Graphics.DrawString("Urine Micro Albumin", sFont, Brushes.Black, left, ySpace + 2)
                    End If

                    If DGW1.Rows(i).Cells(0).Value = "G293" Or DGW1.Rows(i).Cells(0).Value = "G291" Then
                        ySpace += 15
                        e.Graphics.DrawString("Glycosylated Haemoglobin (HbA1c)", sFont, Brushes.Black, left, ySpace + 2)
                        ySpace += 15
                        e.Graphics.DrawString("Thyroid Stimulating Hormone (TSH)", sFont, Brushes.Black, left, ySpace + 2)
                        ySpace += 15
                        e.Graphics.DrawString("Urine Micro Albumin", sFont, Brushes.Black, left, ySpace + 2)
                        e.Graphics.DrawString("300.00", sFont, Brushes.Black, 235 - e.Graphics.MeasureString("300.00", sFont).Width, ySpace)
                    End If

                    If DGW1.Rows(i).Cells(0).Value = "G337" Or DGW1.Rows(i).Cells(0).Value = "G165" Or
                        DGW1.Rows(i).Cells(0).Value = "G227" Or DGW1.Rows(i).Cells(0).Value = "G343" Then
                        ySpace += 15
                        e.Graphics.DrawString("Thyroid Function Tests (3 Tests)", sFont, Brushes.Black, left, ySpace + 2)
                    End If

                    If DGW1.Rows(i).Cells(0).Value = "G340" Or DGW1.Rows(i).Cells(0).Value = "G345" Then
                        ySpace += 15
                        e.Graphics.DrawString("Urine Micro Albumin", sFont, Brushes.Black, left, ySpace + 2)
                    End If

                    If DGW1.Rows(i).Cells(0).Value = "G342" Or DGW1.Rows(i).Cells(0).Value = "G225" Or
                        DGW1.Rows(i).Cells(0).Value = "G169" Or DGW1.Rows(i).Cells(0).Value = "G338" Then
                        ySpace += 15
                        e.Graphics.DrawString("Thyroid Stimulating Hormone (TSH)", sFont, Brushes.Black, left, ySpace + 2)
                    End If
                End If
            Next
            ' After the last row, 20 plus 15 is added to leave room below the last drawn line
            ' before the rule. For example, a last line at 400 puts the rule at 435.
            ySpace += ySpaceIncrement + 15

            e.Graphics.DrawLine(Pens.Black, left, ySpace, 300, ySpace)
            ySpace += 5
            ' Labels in the totals block start at left + 80, and each amount is right-aligned at
            ' left + 280, the same edge used for the rates.
            e.Graphics.DrawString("Total", bFont, Brushes.Black, left + 80, ySpace)
            e.Graphics.DrawString(TxtTotal.Text, bFont, Brushes.Black, left + 280 - e.Graphics.MeasureString(TxtTotal.Text, bFont).Width, ySpace)

            ' Val turns the discount text into a number, so empty or non-numeric text counts as
            ' zero and the shorter two-row layout is used.
            If Val(TxtDiscount.Text) > 0 Then
                e.Graphics.DrawString("Discount", bFont, Brushes.Black, left + 80, ySpace + 20)
                e.Graphics.DrawString(TxtDiscount.Text, bFont, Brushes.Black, left + 280 - e.Graphics.MeasureString(TxtDiscount.Text, bFont).Width, ySpace + 20)

                e.Graphics.DrawString("G.Total", bFont, Brushes.Black, left + 80, ySpace + 40)
                e.Graphics.DrawString(Gtotal.Text, bFont, Brushes.Black, left + 280 - e.Graphics.MeasureString(Gtotal.Text, bFont).Width, ySpace + 40)

                e.Graphics.DrawString("Advance", bFont, Brushes.Black, left + 80, ySpace + 60)
                e.Graphics.DrawString(txtAdv.Text, bFont, Brushes.Black, left + 280 - e.Graphics.MeasureString(txtAdv.Text, bFont).Width, ySpace + 60)

                e.Graphics.DrawString("Balance", bFont, Brushes.Black, left + 80, ySpace + 80)
                e.Graphics.DrawString(TxtBalance.Text, bFont, Brushes.Black, left + 280 - e.Graphics.MeasureString(TxtBalance.Text, bFont).Width, ySpace + 80)

                ' Five rows spaced 20 apart take up 100, so the closing rule falls just under the
                ' balance row. The two-row layout below uses 60 in the same way.
                ySpace += 100
            Else
                e.Graphics.DrawString("Advance", bFont, Brushes.Black, left + 80, ySpace + 20)
                e.Graphics.DrawString(txtAdv.Text, bFont, Brushes.Black, left + 280 - e.Graphics.MeasureString(txtAdv.Text, bFont).Width, ySpace + 20)

                e.Graphics.DrawString("Balance", bFont, Brushes.Black, left + 80, ySpace + 40)
                e.Graphics.DrawString(TxtBalance.Text, bFont, Brushes.Black, left + 280 - e.Graphics.MeasureString(TxtBalance.Text, bFont).Width, ySpace + 40)
                ySpace += 60
            End If

            e.Graphics.DrawLine(Pens.Black, left, ySpace, 300, ySpace)

            ' The QR variant replaces the delivery time and sample image with the payment image.
            ' In both variants the greeting is centred at the bottom.
            If PrintQR Then
                e.Graphics.DrawString("UPI QR CODE", bFont, Brushes.Black, left + 103, ySpace + 5)
                ' The 100-by-100 image spans from 30 to 130 below the rule, and the greeting
                ' placed at +130 sits right under it.
                e.Graphics.DrawImage(PayQRimage, left + 100, ySpace + 30, 100, 100)
                ' Clearing the flag makes the QR variant print once. The next print of this form
                ' falls back to the delivery-time layout unless PrintQR is set again.
                PrintQR = False
                Dim CenterofThePage5 As Double = 70 * 2 + left / 2
                Size = e.Graphics.MeasureString(mdiform.Greeting, bFont)
                x = CenterofThePage5 - Size.Width / 2
                e.Graphics.DrawString(mdiform.Greeting, bFont, Brushes.Black, x, ySpace + 130)
            Else
                e.Graphics.DrawString("Report delivery time :", pFont, Brushes.Black, left, ySpace + 5)
                Dim CenterofThePage4 As Double = 70 * 2 + left / 2
                Size = e.Graphics.MeasureString(mdiform.LabTime, bFont)
                x = CenterofThePage4 - Size.Width / 2
                e.Graphics.DrawString(mdiform.LabTime, bFont, Brushes.DarkGray, x, ySpace + 25)

                ' The image file is read from the user's application data folder on every page and
                ' disposed right after drawing, so the file is not held open. If the file is
                ' missing, FromFile throws.
                Dim P1 As Image = Image.FromFile(Application.UserAppDataPath & "\SampleID.jpg")
                e.Graphics.DrawImage(P1, left + 50, ySpace + 45, 180, 50)
                P1.Dispose()

                ' The sample image covers 45 to 95 below the rule, so the greeting at +95 starts
                ' where the image ends.
                Dim CenterofThePage5 As Double = 70 * 2 + left / 2
                Size = e.Graphics.MeasureString(mdiform.Greeting, bFont)
                x = CenterofThePage5 - Size.Width / 2
                e.Graphics.DrawString(mdiform.Greeting, bFont, Brushes.Black, x, ySpace + 95)
            End If

            ' The unit change comes after all drawing, so every coordinate above is in the default
            ' page unit.
            e.Graphics.PageUnit = GraphicsUnit.Inch

        End If
    End Sub

End Class
