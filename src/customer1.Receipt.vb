' Draws a single-page narrow bill for the current patient when the form's print document asks for
' a page. It takes the patient details, the test rows of the grid and the totals straight from the
' form's controls. The lab header and footer text come from properties of mdiform. A running
' vertical position moves down the page: first tMargin, then Y from the test table onward. Nearly
' everything is either centred on x = 140 or right-aligned to x = 280, so the layout assumes a
' strip about 300 units wide.
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Imports System.Web.Mail.SmtpMail
Imports System.Web.Mail.MailMessage
Imports System.IO.Ports
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Windows.Forms
Imports DirectShowLib
Imports System.Drawing.Printing
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf
Partial Public Class customer1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' HasMorePages is never set, so each print job yields exactly one page however many rows the
    ''' grid holds.
    ''' </summary>
    Private Sub PrintDocument2_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage
        ' With no bill number nothing is drawn and the page comes out blank.
        If ActBillNumber <> "" Then
            tMargin = 0
            Dim IMAGE As Image
            Dim UPIText As String
            Dim InWords2, Sex As String
            Dim CaptureX As Single
            Dim X, Y, I As Integer
            Dim TName As String
            Dim TestItem As Integer
            Dim CenterText As SizeF
            ' Centring rule used throughout: x = 140 - width / 2. For example, a 100-wide string
            ' starts at 90 and ends at 190, centred on 140.
            CaptureX = 140
            CenterText = e.Graphics.MeasureString(mdiform.LabName, NFont)
            CaptureX = CaptureX - ((CenterText.Width / 2))
            e.Graphics.DrawString(mdiform.LabName, NFont, Brushes.Black, CaptureX, tMargin)
            CaptureX = 140
            CenterText = e.Graphics.MeasureString(mdiform.LabAddress, pFont)
            CaptureX = CaptureX - ((CenterText.Width / 2))
            ' The address is split on "|", and each piece gets its own centred line, 15 below the
            ' previous one.
            tMargin = tMargin + 25
            Dim ad() As String
            ad = mdiform.LabAddress.Split("|")
            For Each TName In ad
                CaptureX = 140
                CenterText = e.Graphics.MeasureString(TName, pFont)
                CaptureX = CaptureX - ((CenterText.Width / 2))
                e.Graphics.DrawString(TName, pFont, Brushes.Black, CaptureX, tMargin)
                tMargin = tMargin + 15
            Next
            CaptureX = 140
            CenterText = e.Graphics.MeasureString(mdiform.LabTel, pFont)
            CaptureX = CaptureX - ((CenterText.Width / 2))
            e.Graphics.DrawString(mdiform.LabTel, pFont, Brushes.Black, CaptureX, tMargin)
            tMargin = tMargin + 25
            ' Full-width separator lines are drawn from 0 to 300, matching the assumed paper
            ' width.
            e.Graphics.DrawLine(Pens.Black, 0, tMargin, 300, tMargin)
            tMargin = tMargin + 5
            e.Graphics.DrawString("BILL NO", pFont, Brushes.Black, 0, tMargin)
            e.Graphics.DrawString(": ", pFont, Brushes.Black, 60, tMargin)
            e.Graphics.DrawString(mdiform.LabCode + ActBillNumber, bFont, Brushes.Black, 66, tMargin)
            ' The print time, not a stored bill date, goes on the right of the bill number row.
            e.Graphics.DrawString(Format(Now, "dd-MMM-yyyy hh:mm tt"), sFont, Brushes.Black, 160, tMargin)
            tMargin = tMargin + 20
            e.Graphics.DrawString("Name", pFont, Brushes.Black, 0, tMargin)
            e.Graphics.DrawString(": ", pFont, Brushes.Black, 60, tMargin)
            Sex = cboSex.Text
            ' The age is shown only when it reads as a nonzero number, and CusMonth text is
            ' appended directly after it. For example, age "35", an empty month and sex "M" give
            ' "(35/M)".
            If Val(Trim(CusAge.Text)) <> 0 Then InWords2 = Trim(CusAge.Text) Else InWords2 = ""
            If Trim(CusMonth.Text) <> "" Then UPIText = Trim(CusMonth.Text) Else UPIText = ""
            ' Val of an empty or non-numeric age is 0, so that case also sets IsChild. Nothing in
            ' this method sets it back to False.
            If Val(CusAge.Text) <= 10 Then IsChild = True
            ' Past 26 characters the line switches to sbFont and drops 2 units, so a long name
            ' still fits on one line.
            If Len(CusName.Text & " (" & InWords2 & UPIText & "/" & Sex & ")") > 26 Then
                e.Graphics.DrawString(CusName.Text & " (" & InWords2 & UPIText & "/" & Sex & ")", sbFont, Brushes.Black, 66, tMargin + 2)
            Else
                e.Graphics.DrawString(CusName.Text & " (" & InWords2 & UPIText & "/" & Sex & ")", bFont, Brushes.Black, 66, tMargin)
            End If
            ' The phone row is added, and the page moves down 20, only when a mobile number was
            ' entered.
            If CusMob.Text <> "" Then
                tMargin = tMargin + 20
                e.Graphics.DrawString("Phone", pFont, Brushes.Black, 0, tMargin)
                e.Graphics.DrawString(": ", pFont, Brushes.Black, 60, tMargin)
                e.Graphics.DrawString(CusMob.Text, bFont, Brushes.Black, 66, tMargin)
            End If
            tMargin = tMargin + 20
            e.Graphics.DrawString("Ref.Dr.", pFont, Brushes.Black, 0, tMargin)
            e.Graphics.DrawString(": ", pFont, Brushes.Black, 60, tMargin)
            If Len(cbodr.Text) > 26 Then
                e.Graphics.DrawString(cbodr.Text, sFont, Brushes.Black, 66, tMargin + 2)
            Else
                e.Graphics.DrawString(cbodr.Text, pFont, Brushes.Black, 66, tMargin)
            End If
            tMargin = tMargin + 20
            e.Graphics.DrawLine(Pens.Black, 0, tMargin, 300, tMargin)
            tMargin = tMargin + 5
            e.Graphics.DrawString("TEST NAME", bFont, Brushes.Black, 0, tMargin)
            e.Graphics.DrawString("RATE", bFont, Brushes.Black, 235, tMargin)
            tMargin = tMargin + 25
            e.Graphics.DrawLine(Pens.Black, 0, tMargin, 300, tMargin)
            ' Y starts 20 above tMargin, and each row first adds X = 25. For tMargin = 200, the
            ' first row sits at 205 and the next at 230, unless an included-test list is printed
            ' in between.
            Y = tMargin - 20
            X = 25
            TestItem = 0
            ' Rows before StartTest are left off the bill.
            For I = StartTest To DGW1.RowCount - 1
                Y = Y + X
                ' Names longer than 30 characters are cut to 30 and end in "-".
                If Len(DGW1.Rows(I).Cells(2).Value) > 30 Then
                    e.Graphics.DrawString(Mid(DGW1.Rows(I).Cells(2).Value, 1, 30) + "-", sbFont, Brushes.Black, 0, Y + 2)
                Else
                    e.Graphics.DrawString(DGW1.Rows(I).Cells(2).Value, sbFont, Brushes.Black, 0, Y)
                End If
                ' The rate is right-aligned: x = 280 - width. A 30-wide rate starts at 250 and
                ' ends at 280.
                e.Graphics.DrawString(DGW1.Rows(I).Cells(3).Value, sbFont, Brushes.Black, 280 - (e.Graphics.MeasureString(DGW1.Rows(I).Cells(3).Value, sbFont).Width), Y)
                ' A row whose first cell holds any of these codes is followed by a fixed list of
                ' included tests. Every listed code prints the common lines down to "ECG", and the
                ' If blocks after that add extra lines for particular codes. A code in none of the
                ' later lists, such as G214, gets only the common lines.
                If DGW1.Rows(I).Cells(0).Value = "G214" Or DGW1.Rows(I).Cells(0).Value = "G327" Or DGW1.Rows(I).Cells(0).Value = "G223" Or DGW1.Rows(I).Cells(0).Value = "G329" Or DGW1.Rows(I).Cells(0).Value = "G330" Or DGW1.Rows(I).Cells(0).Value = "G337" Or DGW1.Rows(I).Cells(0).Value = "G338" Or DGW1.Rows(I).Cells(0).Value = "G339" Or DGW1.Rows(I).Cells(0).Value = "G340" Or DGW1.Rows(I).Cells(0).Value = "G341" Or DGW1.Rows(I).Cells(0).Value = "G342" Or DGW1.Rows(I).Cells(0).Value = "G294" Or DGW1.Rows(I).Cells(0).Value = "G282" Or DGW1.Rows(I).Cells(0).Value = "G258" Or DGW1.Rows(I).Cells(0).Value = "G257" Or DGW1.Rows(I).Cells(0).Value = "G259" Or DGW1.Rows(I).Cells(0).Value = "G292" Or DGW1.Rows(I).Cells(0).Value = "G293" Or DGW1.Rows(I).Cells(0).Value = "G291" Or DGW1.Rows(I).Cells(0).Value = "G165" Or DGW1.Rows(I).Cells(0).Value = "G227" Or DGW1.Rows(I).Cells(0).Value = "G225" Or DGW1.Rows(I).Cells(0).Value = "G169" Or DGW1.Rows(I).Cells(0).Value = "G343" Or DGW1.Rows(I).Cells(0).Value = "G344" Or DGW1.Rows(I).Cells(0).Value = "G345" Or DGW1.Rows(I).Cells(0).Value = "G346" Or DGW1.Rows(I).Cells(0).Value = "G347" Or DGW1.Rows(I).Cells(0).Value = "G348" Then
                    ' The first sub-line sits 20 below the row, and each further sub-line sits 15
                    ' below the one before. After "ECG" there is no step, because the next row's
                    ' +25 supplies the gap.
                    Y = Y + 20
                    e.Graphics.DrawString("Complete Blood Count (28 Tests)", sFont, Brushes.Black, 0, Y + 2)
                    Y = Y + 15
                    ' Codes in this second list print the glucose and urine sugar lines without
                    ' the "(2 Tests)" counts.
                    If DGW1.Rows(I).Cells(0).Value = "G223" Or DGW1.Rows(I).Cells(0).Value = "G330" Or DGW1.Rows(I).Cells(0).Value = "G329" Or DGW1.Rows(I).Cells(0).Value = "G342" Or DGW1.Rows(I).Cells(0).Value = "G343" Or DGW1.Rows(I).Cells(0).Value = "G344" Or DGW1.Rows(I).Cells(0).Value = "G345" Or DGW1.Rows(I).Cells(0).Value = "G346" Or DGW1.Rows(I).Cells(0).Value = "G291" Or DGW1.Rows(I).Cells(0).Value = "G292" Or DGW1.Rows(I).Cells(0).Value = "G294" Or DGW1.Rows(I).Cells(0).Value = "G225" Or DGW1.Rows(I).Cells(0).Value = "G227" Or DGW1.Rows(I).Cells(0).Value = "G258" Or DGW1.Rows(I).Cells(0).Value = "G348" Then
                        e.Graphics.DrawString("Blood Glucose", sFont, Brushes.Black, 0, Y + 2)
                        Y = Y + 15
                        e.Graphics.DrawString("Urine Sugar", sFont, Brushes.Black, 0, Y + 2)
                        Y = Y + 15
                    Else
                        e.Graphics.DrawString("Blood Glucose (2 Tests)", sFont, Brushes.Black, 0, Y + 2)
                        Y = Y + 15
                        e.Graphics.DrawString("Urine Sugar (2 Tests)", sFont, Brushes.Black, 0, Y + 2)
                        Y = Y + 15
                    End If
                    e.Graphics.DrawString("Lipid Profile (7 Tests)", sFont, Brushes.Black, 0, Y + 2)
                    Y = Y + 15
                    e.Graphics.DrawString("Kidney Function (4 Tests)", sFont, Brushes.Black, 0, Y + 2)
                    Y = Y + 15
                    e.Graphics.DrawString("Liver Function (8 Tests)", sFont, Brushes.Black, 0, Y + 2)
                    Y = Y + 15
                    e.Graphics.DrawString("RA Factor", sFont, Brushes.Black, 0, Y + 2)
                    Y = Y + 15
                    e.Graphics.DrawString("ASO (Immunoturbidimetry)", sFont, Brushes.Black, 0, Y + 2)
                    Y = Y + 15
                    e.Graphics.DrawString("Urine Routine (11 Tests)", sFont, Brushes.Black, 0, Y + 2)
                    Y = Y + 15
                    e.Graphics.DrawString("ECG", sFont, Brushes.Black, 0, Y + 2)
                    ' These extra blocks are separate Ifs, not ElseIf, so a code that appears in
                    ' several lists would print all of their lines. Each block moves Y down 15
                    ' before each line it adds.
                    If DGW1.Rows(I).Cells(0).Value = "G294" Or DGW1.Rows(I).Cells(0).Value = "G282" Or DGW1.Rows(I).Cells(0).Value = "G348" Or DGW1.Rows(I).Cells(0).Value = "G347" Then
                        Y = Y + 15
                        e.Graphics.DrawString("Glycosylated Haemoglobin (HbA1c)", sFont, Brushes.Black, 0, Y + 2)
                        Y = Y + 15
                        e.Graphics.DrawString("Thyroid Function Tests (3 Tests)", sFont, Brushes.Black, 0, Y + 2)
                    End If
                    If DGW1.Rows(I).Cells(0).Value = "G339" Or DGW1.Rows(I).Cells(0).Value = "G258" Or DGW1.Rows(I).Cells(0).Value = "G257" Or DGW1.Rows(I).Cells(0).Value = "G344" Then
                        Y = Y + 15
                        e.Graphics.DrawString("Glycosylated Haemoglobin (HbA1c)", sFont, Brushes.Black, 0, Y + 2)
                    End If
                    If DGW1.Rows(I).Cells(0).Value = "G346" Or DGW1.Rows(I).Cells(0).Value = "G292" Or DGW1.Rows(I).Cells(0).Value = "G259" Or DGW1.Rows(I).Cells(0).Value = "G341" Then
                        Y = Y + 15
                        e.Graphics.DrawString("Glycosylated Haemoglobin (HbA1c)", sFont, Brushes.Black, 0, Y + 2)
                        Y = Y + 15
                        e.Graphics.DrawString("Urine Micro Albumin", sFont, Brushes.Black, 0, Y + 2)
                    End If
                    If DGW1.Rows(I).Cells(0).Value = "G293" Or DGW1.Rows(I).Cells(0).Value = "G291" Then
                        Y = Y + 15
                        e.Graphics.DrawString("Glycosylated Haemoglobin (HbA1c)", sFont, Brushes.Black, 0, Y + 2)
                        Y = Y + 15
                        e.Graphics.DrawString("Thyroid Stimulating Hormone (TSH)", sFont, Brushes.Black, 0, Y + 2)
                        Y = Y + 15
                        e.Graphics.DrawString("Urine Micro Albumin", sFont, Brushes.Black, 0, Y + 2)
                    End If
                    If DGW1.Rows(I).Cells(0).Value = "G337" Or DGW1.Rows(I).Cells(0).Value = "G165" Or DGW1.Rows(I).Cells(0).Value = "G227" Or DGW1.Rows(I).Cells(0).Value = "G343" Then
                        Y = Y + 15
                        e.Graphics.DrawString("Thyroid Function Tests (3 Tests)", sFont, Brushes.Black, 0, Y + 2)
                    End If
                    If DGW1.Rows(I).Cells(0).Value = "G340" Or DGW1.Rows(I).Cells(0).Value = "G345" Then
                        Y = Y + 15
                        e.Graphics.DrawString("Urine Micro Albumin", sFont, Brushes.Black, 0, Y + 2)
                    End If
                    If DGW1.Rows(I).Cells(0).Value = "G342" Or DGW1.Rows(I).Cells(0).Value = "G225" Or DGW1.Rows(I).Cells(0).Value = "G169" Or DGW1.Rows(I).Cells(0).Value = "G338" Then
                        Y = Y + 15
                        e.Graphics.DrawString("Thyroid Stimulating Hormone (TSH)", sFont, Brushes.Black, 0, Y + 2)
                    End If
                End If
            Next
            ' The closing line goes 40 below the last drawn row (X + 15).
            Y = Y + X + 15
            e.Graphics.DrawLine(Pens.Black, 0, Y, 300, Y)
            Y = Y + 5
            ' Labels sit at x = 80, and amounts are right-aligned to 280 like the rates.
            e.Graphics.DrawString("Total", bFont, Brushes.Black, 80, Y)
            e.Graphics.DrawString(TxtTotal.Text, bFont, Brushes.Black, 280 - (e.Graphics.MeasureString(TxtTotal.Text, bFont).Width), Y)
            ' With a discount, five rows (Total, Discount, G.Total, Advance, Balance) are drawn 20
            ' apart and Y moves 100. Without one, only Total, Advance and Balance are drawn and Y
            ' moves 60.
            If Val(TxtDiscount.Text) > 0 Then
                e.Graphics.DrawString("Discount", bFont, Brushes.Black, 80, Y + 20)
                e.Graphics.DrawString(TxtDiscount.Text, bFont, Brushes.Black, 280 - (e.Graphics.MeasureString(TxtDiscount.Text, bFont).Width), Y + 20)
                e.Graphics.DrawString("G.Total", bFont, Brushes.Black, 80, Y + 40)
                e.Graphics.DrawString(GTotal.Text, bFont, Brushes.Black, 280 - (e.Graphics.MeasureString(GTotal.Text, bFont).Width), Y + 40)
                e.Graphics.DrawString("Advance", bFont, Brushes.Black, 80, Y + 60)
                e.Graphics.DrawString(txtAdv.Text, bFont, Brushes.Black, 280 - (e.Graphics.MeasureString(txtAdv.Text, bFont).Width), Y + 60)
                e.Graphics.DrawString("Balance", bFont, Brushes.Black, 80, Y + 80)
                e.Graphics.DrawString(TxtBalance.Text, bFont, Brushes.Black, 280 - (e.Graphics.MeasureString(TxtBalance.Text, bFont).Width), Y + 80)
                Y = Y + 100
            Else
                e.Graphics.DrawString("Advance", bFont, Brushes.Black, 80, Y + 20)
                e.Graphics.DrawString(txtAdv.Text, bFont, Brushes.Black, 280 - (e.Graphics.MeasureString(txtAdv.Text, bFont).Width), Y + 20)
                e.Graphics.DrawString("Balance", bFont, Brushes.Black, 80, Y + 40)
                e.Graphics.DrawString(TxtBalance.Text, bFont, Brushes.Black, 280 - (e.Graphics.MeasureString(TxtBalance.Text, bFont).Width), Y + 40)
                Y = Y + 60
            End If
            e.Graphics.DrawLine(Pens.Black, 0, Y, 300, Y)
            e.Graphics.DrawString("Report delivery time :", pFont, Brushes.Black, 0, Y + 5)
            CaptureX = 140
            CenterText = e.Graphics.MeasureString(mdiform.LabTime, bFont)
            CaptureX = CaptureX - ((CenterText.Width / 2))
            ' The delivery time goes 25 below the footer line, centred and in dark grey.
            e.Graphics.DrawString(mdiform.LabTime, bFont, Brushes.DarkGray, CaptureX, Y + 25)
            ' The image is reloaded from the user's application-data folder on every print.
            ' Image.FromFile throws if the file is absent or unreadable, which aborts the page.
            IMAGE = Image.FromFile(Application.UserAppDataPath & "\SampleID.jpg")
            ' The image is 180 wide at x = 50, so its centre is at 140 like the text. It spans
            ' Y+45 to Y+95, which is why the greeting is placed at Y+95.
            e.Graphics.DrawImage(IMAGE, 50, Y + 45, 180, 50)
            CaptureX = 140
            CenterText = e.Graphics.MeasureString(mdiform.Greeting, bFont)
            CaptureX = CaptureX - ((CenterText.Width / 2))
            e.Graphics.DrawString(mdiform.Greeting, bFont, Brushes.Black, CaptureX, Y + 95)
            ' The image is disposed only after its last use on this page, which releases the file
            ' handle for the next print.
            IMAGE.Dispose()
            e.Graphics.PageUnit = GraphicsUnit.Inch
        End If
    End Sub
End Class
