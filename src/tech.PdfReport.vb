' Renders the lab report for the sample ID in TxtSid as an A4 PDF with PdfSharp, then saves it to
' the startup folder or, when SaveOnly is set, to the desktop. PdfReport draws a patient header
' and a three-column table header on every page. It then walks the DGW1 grid rows in order, with a
' running y coordinate that marks the next free line, and starts a new page when a row asks for
' one or y passes a break point. Before each page change and after the last row it draws the
' signature block, and optionally the seal, the QR block and a page number. DrawStreamImage
' decodes an image stream and draws it into a given box; it is used for the header, footer, photo
' and signatures.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.IO.Ports
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports System.Web
Imports System.Web.Util
Imports System.Drawing.Imaging
Imports System.Math
Imports System.Drawing.Drawing2D
Imports System.Net.Mail
Imports System.Xml.XPath
Imports System.Xml.Serialization

Partial Public Class tech
    Inherits Form


    ''' <summary>
    ''' SaveOnly chooses the output folder, and ForUpload adds the seal and QR block to every page.
    ''' The document and its first page are created before the sample ID is checked, so an empty
    ''' TxtSid still saves a PDF with one blank page.
    ''' </summary>
    Private Sub PdfReport(ByVal SaveOnly As Boolean, ByVal ForUpload As Boolean)
        Dim txtfont, hdrfont, ntefont, totfont As PdfSharp.Drawing.XFont
        Dim pd As PdfSharp.Pdf.PdfDocument = New PdfSharp.Pdf.PdfDocument
        'create  a new Pdf document
        pd.Info.Title = "Created with GarnoNex"
        'set the Title of the document
        Dim fontfamilyname As String = mdiform.rptFontname
        Dim fontsize As Integer = mdiform.rptFontsize
        Dim grph As PdfSharp.Drawing.XGraphics
        Dim pge As PdfSharp.Pdf.PdfPage
        Dim pageno As Integer = 0
        Dim font As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont(fontfamilyname, fontsize)
        Dim footerFont As PdfSharp.Drawing.XFont
        ' All fonts derive from mdiform.rptFontname and rptFontsize. For example, with size 10,
        ' Xfont, brkfont and ntefont are 8 point (ntefont bold), hdrfont is 10 bold, and txtfont
        ' is 10 bold and underlined.
        Dim Xfont As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont(fontfamilyname, fontsize - 2)
        Dim brkfont As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont(fontfamilyname, fontsize - 2)
        ntefont = New PdfSharp.Drawing.XFont(fontfamilyname, fontsize - 2, PdfSharp.Drawing.XFontStyle.Bold)
        hdrfont = New PdfSharp.Drawing.XFont(fontfamilyname, fontsize, PdfSharp.Drawing.XFontStyle.Bold)
        Dim ulinefont As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont(fontfamilyname, fontsize, PdfSharp.Drawing.XFontStyle.Underline)
        txtfont = New PdfSharp.Drawing.XFont(fontfamilyname, fontsize, PdfSharp.Drawing.XFontStyle.Bold Or PdfSharp.Drawing.XFontStyle.Underline)
        footerFont = New PdfSharp.Drawing.XFont(fontfamilyname, fontsize, PdfSharp.Drawing.XFontStyle.Italic)
        totfont = New PdfSharp.Drawing.XFont(fontfamilyname, fontsize + 4)
        ' Each later page repeats these three steps in the page-break block. grph must be
        ' re-created for every page, because an XGraphics draws only on the page it was made from.
        pge = pd.AddPage
        pge.Size = PdfSharp.PageSize.A4
        grph = PdfSharp.Drawing.XGraphics.FromPdfPage(pge)
        pageno += 1
        ' Every vertical position below is offset from these two margins. Header text rows sit at
        ' TMargin, +15, +30, +45 and +58; the footer image starts at 820 - BMargin and the page
        ' number at 830 - BMargin.
        TMargin = mdiform.PDFTopMargin
        BMargin = mdiform.PDFBottomMargin

        ' Nothing is drawn without a sample ID. Both Set calls run before any drawing, and the
        ' drawing reads fields such as CustomerName, Header, Footer and the signature streams.
        If TxtSid.Text <> "" Then
            SetCustomerDetails(TxtSid.Text)
            SetHeaderNFooter()
            If ShowHead Then
                ' The header image fills the top band, 600 wide and TMargin tall, so the top
                ' margin is also the header's height.
                If Not IsNothing(Header) Then DrawStreamImage(grph, Header, 0, 0, 600, TMargin)
                If Not IsNothing(Footer) Then DrawStreamImage(grph, Footer, 0, 820 - BMargin, 600, 90)
            End If
            ' The photo layout puts a 60x70 photo with a gray frame at x 25 and moves labels to x
            ' 90 and values to x 140. The layout without a photo, in the Else branch, uses x 35
            ' and x 95.
            If Not IsNothing(CusPhoto) And chkHidePhoto.Checked = False Then
                DrawStreamImage(grph, CusPhoto, 25, TMargin - 10, 60, 70)
                grph.DrawRectangle(Pens.Gray, 25, TMargin - 10, 60, 70)
                grph.DrawString("Sample ID", font, Brushes.Black, 90, TMargin)
                grph.DrawString("Name    ", font, Brushes.Black, 90, TMargin + 15)
                grph.DrawString("Age/Sex ", font, Brushes.Black, 90, TMargin + 30)
                ' On this first page the photo layout shows the doctor in the fourth row when PPNO
                ' is empty, and otherwise shows PPNO in that row.
                If PPNO = "" Then
                    grph.DrawString("Doctor", font, Brushes.Black, 90, TMargin + 45)
                    grph.DrawString(":  " & DoctorName, font, Brushes.Black, 140, TMargin + 45)
                Else
                    grph.DrawString("PP Number", font, Brushes.Black, 90, TMargin + 45)
                    grph.DrawString(":  " & PPNO, font, Brushes.Black, 140, TMargin + 45)
                End If


                ' The colons are drawn on their own in the regular font. The values are then drawn
                ' from the same x in bold with three leading spaces, so they begin just after the
                ' colon.
                grph.DrawString(":  ", font, Brushes.Black, 140, TMargin)
                grph.DrawString(":  ", font, Brushes.Black, 140, TMargin + 15)

                grph.DrawString("   " & mdiform.LabCode & TxtSid.Text, hdrfont, Brushes.Black, 140, TMargin)
                grph.DrawString("   " & CustomerName, hdrfont, Brushes.Black, 140, TMargin + 15)
                grph.DrawString(":  " & cAge & " / " & cSex, font, Brushes.Black, 140, TMargin + 30)
                ' Checking chkSample hides the received-date row; the release date is always
                ' printed.
                If chkSample.Checked = False Then
                    grph.DrawString("Sample Received On", font, Brushes.Black, 350, TMargin)
                    grph.DrawString(":  " & RegDate, font, Brushes.Black, 450, TMargin)
                End If
                grph.DrawString("Report Released On", font, Brushes.Black, 350, TMargin + 15)
                grph.DrawString(":  " & ReportDate, font, Brushes.Black, 450, TMargin + 15)
                ' SampleID.jpg is read from the user's application data folder on every page.
                ' Disposing the image right after drawing releases the file lock that
                ' Image.FromFile holds. If the file is missing, FromFile throws and the report
                ' stops here.
                Dim bmp2 As System.Drawing.Image = System.Drawing.Image.FromFile(Application.UserAppDataPath & "\SampleID.jpg")
                grph.DrawImage(bmp2, 440, TMargin + 20, 140, 35)
                bmp2.Dispose()
            Else
                grph.DrawString("Sample ID", font, Brushes.Black, 35, TMargin)
                grph.DrawString("Name    ", font, Brushes.Black, 35, TMargin + 15)
                grph.DrawString("Age/Sex ", font, Brushes.Black, 35, TMargin + 30)
                grph.DrawString("Doctor", font, Brushes.Black, 35, TMargin + 45)
                grph.DrawString(":  " & DoctorName, font, Brushes.Black, 95, TMargin + 45)
                ' DocumentNo and RSBY are "label|value" strings, and each needs at least one "|"
                ' when it is read, or the index 1 lookup throws. A label longer than 12 characters
                ' would run into the colon column at x 95. In that case label and value are
                ' printed as one string at x 35; a 15-character label gives "label  :  value".
                If DocumentNo <> "" Then
                    If DocumentNo.Split("|")(0).Length > 12 Then
                        grph.DrawString(DocumentNo.Split("|")(0) & "  :  " & DocumentNo.Split("|")(1), font, Brushes.Black, 35, TMargin + 58)
                    Else
                        grph.DrawString(DocumentNo.Split("|")(0), font, Brushes.Black, 35, TMargin + 58)
                        grph.DrawString(":  " & DocumentNo.Split("|")(1), font, Brushes.Black, 95, TMargin + 58)
                    End If
                End If
                ' RSBY is printed only when its value part is not empty. It shares the TMargin +
                ' 58 row with DocumentNo and shifts right to x 280/340 when a document number is
                ' already on that row.
                If RSBY.Split("|")(1) <> "" Then
                    If DocumentNo = "" Then
                        grph.DrawString(RSBY.Split("|")(0), font, Brushes.Black, 35, TMargin + 58)
                        grph.DrawString(":  " & RSBY.Split("|")(1), font, Brushes.Black, 95, TMargin + 58)
                    Else
                        grph.DrawString(RSBY.Split("|")(0), font, Brushes.Black, 280, TMargin + 58)
                        grph.DrawString(":  " & RSBY.Split("|")(1), font, Brushes.Black, 340, TMargin + 58)
                    End If

                End If

                grph.DrawString(":  ", font, Brushes.Black, 95, TMargin)
                grph.DrawString(":  ", font, Brushes.Black, 95, TMargin + 15)

                grph.DrawString("   " & mdiform.LabCode & TxtSid.Text, hdrfont, Brushes.Black, 95, TMargin)
                grph.DrawString("   " & CustomerName, hdrfont, Brushes.Black, 95, TMargin + 15)
                grph.DrawString(":  " & cAge & " / " & cSex, font, Brushes.Black, 95, TMargin + 30)

                If chkSample.Checked = False Then
                    grph.DrawString("Sample Received On", font, Brushes.Black, 310, TMargin)
                    grph.DrawString(":  " & RegDate, font, Brushes.Black, 420, TMargin)
                End If

                grph.DrawString("Report Released On", font, Brushes.Black, 310, TMargin + 15)
                grph.DrawString(":  " & ReportDate, font, Brushes.Black, 420, TMargin + 15)
                Dim bmp2 As System.Drawing.Image = System.Drawing.Image.FromFile(Application.UserAppDataPath & "\SampleID.jpg")
                grph.DrawImage(bmp2, 410, TMargin + 20, 140, 30)
                bmp2.Dispose()

            End If

            ' The table header box runs from x 25 to 570 and from TMargin + 60 to TMargin + 80.
            ' Dividers at 240 and 375 split it into test name, observed value and normal value
            ' columns, and the rows below reuse the x positions 40, 250 and 380.
            grph.DrawRectangle(Pens.Black, 25, TMargin + 60, 545, 20)
            grph.DrawLine(Pens.Black, 240, TMargin + 60, 240, TMargin + 80)
            grph.DrawLine(Pens.Black, 375, TMargin + 60, 375, TMargin + 80)

            grph.DrawString("Test Name", hdrfont, Brushes.Black, 40, TMargin + 75)
            grph.DrawString("Observed Values", hdrfont, Brushes.Black, 250, TMargin + 75)
            grph.DrawString("Normal Value / Method", hdrfont, Brushes.Black, 380, TMargin + 75)


            Dim i As Integer
            Dim startPos As Integer
            Dim sb As Single = 0.0
            Dim y As Single = 0.0
            Dim fontheight As Integer = 0
            Dim fullval As String = Nothing
            Dim maxlength As Integer = 5
            ' Holds the last category heading drawn from cell 6, so a heading is printed only when
            ' the category changes. It is cleared on each new page so that the current heading
            ' repeats at the top.
            Dim CheckingCategory12 As String = ""
            sb = 5.0
            ' The first row's baseline is 105 below the top margin, 25 below the bottom of the
            ' table header box. For example, TMargin 120 puts the box bottom at 200 and the first
            ' row at 225.
            y = TMargin + 105


            ' The cells read per row are: 1 test name, 2 observed value, 3 flags (NewPage, NP,
            ' HideThis, Underline), 4 text drawn beside the value, 5 normal value lines, 6
            ' category heading, 7 small text under the name, 8 notes when it starts with "*", and
            ' 9 the key passed to GetCategory and GetNote.
            For i = 0 To DGW1.Rows.Count - 1


                ' tCategory is a field and is set before the 734 check, so a skipped row still
                ' updates it.
                tCategory = GetCategory(DGW1.Rows(i).Cells(9).Value)

                If DGW1.Rows(i).Cells(9).Value = "734" Then Continue For
                ' With chkNormal, rows of category 2 are dropped and allSigns is False, which
                ' selects the BSC signature. With chkSpecial, only category 2 rows are kept and
                ' allSigns is True, which selects the doctor's signature. With neither checked,
                ' every row is kept and any nonzero category turns allSigns on. That branch never
                ' turns it off, so a True from an earlier row or call carries through.
                If chkNormal.Checked = True Then
                    allSigns = False
                    If tCategory = 2 Then Continue For
                ElseIf chkSpecial.Checked = True Then
                    allSigns = True
                    If tCategory <> 2 Then Continue For
                Else
                    If tCategory <> 0 Then
                        If allSigns = False Then
                            allSigns = True
                        End If
                    End If
                End If

                'Following Line Added on 06-Oct-2010 to get rid of Sign & Design Space in BillStatus 10
                Dim brkpoint As Integer = 750
                ' With BMargin 40, a page break comes once y passes 710, or 640 when BillStatus is
                ' 10, which keeps more room free at the bottom.
                If mdiform.BillStatus = 10 Then brkpoint = 680

                ' This test runs before the row is drawn, so the row that triggers it is rendered
                ' at the top of the new page if it passes the tests below. The triggers are a
                ' NewPage marker, any cell 3 value containing "NP", a name containing "PAGE
                ' BREAK", or y beyond the break point.
                If (DGW1.Rows(i).Cells(3).Value = "NewPage") Or (DGW1.Rows(i).Cells(3).Value.contains("NP")) Or (DGW1.Rows(i).Cells(1).Value.ToString.Contains("PAGE BREAK")) Or (y > brkpoint - BMargin) Then

                    ' The seal sits at a fixed spot (250, 780 - BMargin, 70x68). The QR block
                    ' follows the last drawn row: the image starts 10 above y, and two caption
                    ' lines at x 90 follow 20 and 30 further down. setQR runs with the sample ID
                    ' before QRimage is drawn.
                    If ForUpload = True Or mdiform.BillStatus = 10 Then
                        grph.DrawImage(My.Resources.SEAL, 250, 780 - BMargin, 70, 68)

                        QRFound = True
                        Me.setQR(TxtSid.Text)
                        y = y - 10.0
                        grph.DrawImage(QRimage, 40, y, 40, 40)
                        y = y + 20
                        grph.DrawString("Scan this QR Code to verify", brkfont, Brushes.Black, 90, y)
                        y = y + 10
                        grph.DrawString("the Authenticity of this Report online", brkfont, Brushes.Black, 90, y)
                        y = y + 20
                    End If
                    ' Signatures go at a fixed height no matter where the content ended. With
                    ' BMargin 40, the images are at 720 and the four text lines at 770, 782, 794
                    ' and 806.
                    y = 760 - BMargin

                    ' BioDetails, BscDetails and DrDetails must each hold at least four
                    ' "|"-separated parts, or the index 3 lookups throw. The right column starts
                    ' at 550 minus the widest part of its own details measured in the regular font,
                    ' with a floor of 100. For example, a widest part of 160 gives x 390.
                    If Not allSigns Then
                        Dim sarray1() As String
                        Dim wid1 As Integer = 100

                        sarray1 = Split(BscDetails, "|")

                        For Each var As String In sarray1
                            If wid1 < grph.MeasureString(var, font).Width Then wid1 = grph.MeasureString(var, font).Width
                        Next

                        ' The left column is always BioSign and BioDetails at x 40. Images are
                        ' 90x40, the first detail part is bold 50 below them, and the next three
                        ' parts follow 12 apart in the regular font.
                        If Not IsNothing(BioSign) Then DrawStreamImage(grph, BioSign, 40, y, 90, 40)
                        If Not IsNothing(BscSign) Then DrawStreamImage(grph, BscSign, 550 - wid1, y, 90, 40)

                        y = y + 50
                        grph.DrawString(BioDetails.Split("|")(0), hdrfont, Brushes.Black, 40, y)
                        grph.DrawString(BscDetails.Split("|")(0), hdrfont, Brushes.Black, 550 - wid1, y)
                        y = y + 12
                        grph.DrawString(BioDetails.Split("|")(1), font, Brushes.Black, 40, y)
                        grph.DrawString(BscDetails.Split("|")(1), font, Brushes.Black, 550 - wid1, y)
                        y = y + 12
                        grph.DrawString(BioDetails.Split("|")(2), font, Brushes.Black, 40, y)
                        grph.DrawString(BscDetails.Split("|")(2), font, Brushes.Black, 550 - wid1, y)
                        y = y + 12
                        grph.DrawString(BioDetails.Split("|")(3), font, Brushes.Black, 40, y)
                        grph.DrawString(BscDetails.Split("|")(3), font, Brushes.Black, 550 - wid1, y)
                    Else
                        Dim sarray1() As String
                        Dim wid1 As Integer = 100

                        sarray1 = Split(DrDetails, "|")

                        For Each var As String In sarray1
                            If wid1 < grph.MeasureString(var, font).Width Then wid1 = grph.MeasureString(var, font).Width
                        Next

                        If Not IsNothing(BioSign) Then DrawStreamImage(grph, BioSign, 40, y, 90, 40)
                        If Not IsNothing(DrSign) Then DrawStreamImage(grph, DrSign, 550 - wid1, y, 90, 40)

                        y = y + 50
                        grph.DrawString(BioDetails.Split("|")(0), hdrfont, Brushes.Black, 40, y)
                        grph.DrawString(DrDetails.Split("|")(0), hdrfont, Brushes.Black, 550 - wid1, y)
                        y = y + 12
                        grph.DrawString(BioDetails.Split("|")(1), font, Brushes.Black, 40, y)
                        grph.DrawString(DrDetails.Split("|")(1), font, Brushes.Black, 550 - wid1, y)
                        y = y + 12
                        grph.DrawString(BioDetails.Split("|")(2), font, Brushes.Black, 40, y)
                        grph.DrawString(DrDetails.Split("|")(2), font, Brushes.Black, 550 - wid1, y)
                        y = y + 12
                        grph.DrawString(BioDetails.Split("|")(3), font, Brushes.Black, 40, y)
                        grph.DrawString(DrDetails.Split("|")(3), font, Brushes.Black, 550 - wid1, y)
                    End If


                    ' The number is printed before pageno is incremented, so the first break
                    ' prints "Page 1 of 3" when TotalPages is 3. Nothing is printed while
                    ' TotalPages is 0.
                    If TotalPages <> 0 Then
                        grph.DrawString("Page " & pageno & " of " & TotalPages, Xfont, Brushes.Black, 240, 830 - BMargin)
                    End If

                    pge = pd.AddPage
                    ' Clearing the remembered category forces its heading to print again on the
                    ' new page.
                    CheckingCategory12 = ""
                    pge.Size = PdfSharp.PageSize.A4
                    grph = PdfSharp.Drawing.XGraphics.FromPdfPage(pge)
                    pageno += 1

                    If ShowHead Then
                        If Not IsNothing(Header) Then DrawStreamImage(grph, Header, 0, 0, 600, TMargin)
                        If Not IsNothing(Footer) Then DrawStreamImage(grph, Footer, 0, 820 - BMargin, 600, 90)
                    End If

                    ' This repeated header matches the first page's, except that the photo layout
                    ' here always shows the doctor and also prints DocumentNo and RSBY at the same
                    ' positions as the layout without a photo.
                    If Not IsNothing(CusPhoto) And chkHidePhoto.Checked = False Then
                        DrawStreamImage(grph, CusPhoto, 25, TMargin - 10, 60, 70)
                        grph.DrawRectangle(Pens.Gray, 25, TMargin - 10, 60, 70)
                        grph.DrawString("Sample ID", font, Brushes.Black, 90, TMargin)
                        grph.DrawString("Name    ", font, Brushes.Black, 90, TMargin + 15)
                        grph.DrawString("Age/Sex ", font, Brushes.Black, 90, TMargin + 30)
                        grph.DrawString("Doctor", font, Brushes.Black, 90, TMargin + 45)
                        grph.DrawString(":  " & DoctorName, font, Brushes.Black, 140, TMargin + 45)
                        If DocumentNo <> "" Then
                            If DocumentNo.Split("|")(0).Length > 12 Then
                                grph.DrawString(DocumentNo.Split("|")(0) & "  :  " & DocumentNo.Split("|")(1), font, Brushes.Black, 35, TMargin + 58)
                            Else
                                grph.DrawString(DocumentNo.Split("|")(0), font, Brushes.Black, 35, TMargin + 58)
                                grph.DrawString(":  " & DocumentNo.Split("|")(1), font, Brushes.Black, 95, TMargin + 58)
                            End If
                        End If
                        If RSBY.Split("|")(1) <> "" Then
                            If DocumentNo = "" Then
                                grph.DrawString(RSBY.Split("|")(0), font, Brushes.Black, 35, TMargin + 58)
                                grph.DrawString(":  " & RSBY.Split("|")(1), font, Brushes.Black, 95, TMargin + 58)
                            Else
                                grph.DrawString(RSBY.Split("|")(0), font, Brushes.Black, 280, TMargin + 58)
                                grph.DrawString(":  " & RSBY.Split("|")(1), font, Brushes.Black, 340, TMargin + 58)
                            End If

                        End If
                        grph.DrawString(":  ", font, Brushes.Black, 140, TMargin)
                        grph.DrawString(":  ", font, Brushes.Black, 140, TMargin + 15)

                        grph.DrawString("   " & mdiform.LabCode & TxtSid.Text, hdrfont, Brushes.Black, 140, TMargin)
                        grph.DrawString("   " & CustomerName, hdrfont, Brushes.Black, 140, TMargin + 15)
                        grph.DrawString(":  " & cAge & " / " & cSex, font, Brushes.Black, 140, TMargin + 30)
                        If chkSample.Checked = False Then
                            grph.DrawString("Sample Received On", font, Brushes.Black, 350, TMargin)
                            grph.DrawString(":  " & RegDate, font, Brushes.Black, 450, TMargin)
                        End If
                        grph.DrawString("Report Released On", font, Brushes.Black, 350, TMargin + 15)
                        grph.DrawString(":  " & ReportDate, font, Brushes.Black, 450, TMargin + 15)
                        Dim bmp2 As System.Drawing.Image = System.Drawing.Image.FromFile(Application.UserAppDataPath & "\SampleID.jpg")
                        grph.DrawImage(bmp2, 440, TMargin + 20, 140, 35)
                        bmp2.Dispose()
                    Else
                        grph.DrawString("Sample ID", font, Brushes.Black, 35, TMargin)
                        grph.DrawString("Name    ", font, Brushes.Black, 35, TMargin + 15)
                        grph.DrawString("Age/Sex ", font, Brushes.Black, 35, TMargin + 30)
                        grph.DrawString("Doctor", font, Brushes.Black, 35, TMargin + 45)
                        grph.DrawString(":  " & DoctorName, font, Brushes.Black, 95, TMargin + 45)
                        If DocumentNo <> "" Then
                            If DocumentNo.Split("|")(0).Length > 12 Then
                                grph.DrawString(DocumentNo.Split("|")(0) & "  :  " & DocumentNo.Split("|")(1), font, Brushes.Black, 35, TMargin + 58)
                            Else
                                grph.DrawString(DocumentNo.Split("|")(0), font, Brushes.Black, 35, TMargin + 58)
                                grph.DrawString(":  " & DocumentNo.Split("|")(1), font, Brushes.Black, 95, TMargin + 58)
                            End If
                        End If
                        If RSBY.Split("|")(1) <> "" Then
                            If DocumentNo = "" Then
                                grph.DrawString(RSBY.Split("|")(0), font, Brushes.Black, 35, TMargin + 58)
                                grph.DrawString(":  " & RSBY.Split("|")(1), font, Brushes.Black, 95, TMargin + 58)
                            Else
                                grph.DrawString(RSBY.Split("|")(0), font, Brushes.Black, 280, TMargin + 58)
                                grph.DrawString(":  " & RSBY.Split("|")(1), font, Brushes.Black, 340, TMargin + 58)
                            End If

                        End If
                        grph.DrawString(":  ", font, Brushes.Black, 95, TMargin)
                        grph.DrawString(":  ", font, Brushes.Black, 95, TMargin + 15)

                        grph.DrawString("   " & mdiform.LabCode & TxtSid.Text, hdrfont, Brushes.Black, 95, TMargin)
                        grph.DrawString("   " & CustomerName, hdrfont, Brushes.Black, 95, TMargin + 15)
                        grph.DrawString(":  " & cAge & " / " & cSex, font, Brushes.Black, 95, TMargin + 30)

                        If chkSample.Checked = False Then
                            grph.DrawString("Sample Received On", font, Brushes.Black, 310, TMargin)
                            grph.DrawString(":  " & RegDate, font, Brushes.Black, 420, TMargin)
                        End If

                        grph.DrawString("Report Released On", font, Brushes.Black, 310, TMargin + 15)
                        grph.DrawString(":  " & ReportDate, font, Brushes.Black, 420, TMargin + 15)
                        Dim bmp2 As System.Drawing.Image = System.Drawing.Image.FromFile(Application.UserAppDataPath & "\SampleID.jpg")
                        grph.DrawImage(bmp2, 410, TMargin + 20, 140, 30)
                        bmp2.Dispose()
                    End If

                    grph.DrawRectangle(Pens.Black, 25, TMargin + 60, 545, 20)
                    grph.DrawLine(Pens.Black, 240, TMargin + 60, 240, TMargin + 80)
                    grph.DrawLine(Pens.Black, 375, TMargin + 60, 375, TMargin + 80)

                    grph.DrawString("Test Name", hdrfont, Brushes.Black, 40, TMargin + 75)
                    grph.DrawString("Observed Values", hdrfont, Brushes.Black, 250, TMargin + 75)
                    grph.DrawString("Normal Value / Method", hdrfont, Brushes.Black, 380, TMargin + 75)
                    ' y returns to the first row position below the repeated table header.
                    y = TMargin + 105
                End If

                ' The sizes are measured per row; a Nothing XSize is a zero size until it is
                ' measured.
                Dim sizefn12 As PdfSharp.Drawing.XSize = Nothing
                Dim sizefe As PdfSharp.Drawing.XSize = Nothing
                Dim sizefr As PdfSharp.Drawing.XSize = Nothing
                ' DarkSeaGreen rows are drawn as a text block with no value columns: an optional
                ' category heading, the bold underlined name in a box, optional asterisk notes,
                ' and the formatted note from GetNote. Rows flagged HideThis are skipped.
                If DGW1.Rows(i).DefaultCellStyle.BackColor = Color.DarkSeaGreen Then
                    If DGW1.Rows(i).Cells(3).Value <> "HideThis" Then
                        ' The trimmed cell 6 is compared with the remembered heading. Near the top
                        ' of the page, when y - 15 is not past TMargin + 105, the heading box is
                        ' pinned at TMargin + 82 so it does not overlap the table header box,
                        ' which ends at TMargin + 80. After the heading, y advances by its height
                        ' plus 10.
                        If Trim(DGW1.Rows(i).Cells(6).Value) <> CheckingCategory12 Then
                            CheckingCategory12 = DGW1.Rows(i).Cells(6).Value
                            If CheckingCategory12 <> "" Then
                                sizefn12 = grph.MeasureString(DGW1.Rows(i).Cells(6).Value, txtfont)
                                grph.DrawString(DGW1.Rows(i).Cells(6).Value, txtfont, Brushes.Black, 40, y)
                                If y - 15 > TMargin + 105 Then
                                    grph.DrawRectangle(Pens.LightGray, 25, y - 15, 545, 22)
                                Else
                                    grph.DrawRectangle(Pens.LightGray, 25, TMargin + 82, 545, 30)
                                End If
                                y = y + sizefn12.Height + 10
                            End If
                        End If
                        ' startPos records the top of this block, and the surrounding box drawn
                        ' after the note starts from it.
                        startPos = y
                        sizefn12 = grph.MeasureString(DGW1.Rows(i).Cells(1).Value, font)
                        If y - 15 > TMargin + 105 Then
                            grph.DrawRectangle(Pens.LightGray, 25, y - sizefn12.Height - 2, 545, 25)
                        Else
                            grph.DrawRectangle(Pens.LightGray, 25, TMargin + 82, 545, 25)
                        End If
                        grph.DrawString(DGW1.Rows(i).Cells(1).Value, txtfont, Brushes.Black, 40, y)
                        y = y + 15
                        ' A leading "*" in cell 8 marks notes. Mid from position 2 drops the
                        ' asterisk, and the lines are drawn 10 apart. y moves 10 per line, and a
                        ' 25-high box is closed around the bottom of the notes.
                        If DGW1.Rows(i).Cells(8).Value.ToString.StartsWith("*") Then
                            Dim notes3 As String
                            Dim notes5() As String
                            y = y + 10
                            ' Each ",," becomes vbLf and vbCr, and the text is split on vbLf.
                            ' Every piece after the first then starts with vbCr, which is stripped
                            ' when drawn. For example, "A,,B" gives "A" and vbCr & "B", which are
                            ' drawn as "A" and "B".
                            notes3 = Mid(DGW1.Rows(i).Cells(8).Value, 2, Len(DGW1.Rows(i).Cells(8).Value)).Replace(",,", vbLf & vbCr)
                            notes5 = notes3.Split(vbLf)
                            Dim z As Integer = 0
                            For Each var As String In notes5
                                grph.DrawString(var.Replace(vbCr, ""), font, Brushes.Black, 40, y + z * 10)
                                z = z + 1
                            Next
                            maxlength = fontheight + z * 10
                            y = y + z * 10
                            grph.DrawRectangle(Pens.LightGray, 25, y - 25, 545, 25)
                            y = y + 5
                        End If
                        y = y + 10
                        ' The note text comes from GetNote for the row's cell 9 key; an empty
                        ' string means there is no note block.
                        Dim notetext As String = GetNote(DGW1.Rows(i).Cells(9).Value)
                        If notetext <> "" Then
                            ' Each tag becomes one marker character, so the character loop can
                            ' switch style on a single character. In this green-row path "QRCODE"
                            ' is removed, while the value-row path below turns it into a bold-on
                            ' marker.
                            notetext = notetext.Replace("QRCODE", "").Replace("<b>", "Ж").Replace("</b>", "ж").Replace("<u>", "ψ").Replace("</u>", "¤")
                            Dim fontobj As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont(fontfamilyname, fontsize)
                            ' Both style variables start at the enum default, Regular, so text is
                            ' plain until a marker appears. A style then stays on across
                            ' characters until its closing marker.
                            Dim boldstyleObj As PdfSharp.Drawing.XFontStyle
                            Dim underlinestyleObj As PdfSharp.Drawing.XFontStyle


                            ' startpoint is the x of the next glyph. SBPoint is a separate running
                            ' line width used only to decide wrapping, and it is an Integer, so
                            ' each addition is rounded. Both reset at every line break.
                            Dim startpoint As Integer = 40
                            Dim SBPoint As Integer = 0
                            For charx As Integer = 0 To Len(notetext) - 1
                                ' Spaces at the start of a line (SBPoint 0) are skipped, so
                                ' wrapped lines begin flush at x 40.
                                If SBPoint = 0 And notetext(charx) = " " Then Continue For
                                If notetext(charx) = "Ж" Then
                                    boldstyleObj = PdfSharp.Drawing.XFontStyle.Bold
                                ElseIf notetext(charx) = "ж" Then
                                    boldstyleObj = PdfSharp.Drawing.XFontStyle.Regular
                                ElseIf notetext(charx) = "ψ" Then
                                    underlinestyleObj = PdfSharp.Drawing.XFontStyle.Underline
                                ElseIf notetext(charx) = "¤" Then
                                    underlinestyleObj = PdfSharp.Drawing.XFontStyle.Regular
                                Else
                                    ' A font is built for every character at fontsize - 2 from the
                                    ' current flags. With fontsize 10 and both styles on, that is
                                    ' an 8-point Bold Or Underline font.
                                    If underlinestyleObj = PdfSharp.Drawing.XFontStyle.Regular Then
                                        fontobj = New PdfSharp.Drawing.XFont(fontfamilyname, fontsize - 2, boldstyleObj)
                                    Else
                                        fontobj = New PdfSharp.Drawing.XFont(fontfamilyname, fontsize - 2, boldstyleObj Or underlinestyleObj)
                                    End If

                                    ' In this path both SBPoint and the x advance use 0.65 of the
                                    ' measured width. A glyph measured 6 wide adds 3.9 to x and,
                                    ' after rounding, 4 to SBPoint.
                                    SBPoint += grph.MeasureString(notetext(charx), fontobj).Width * 0.65
                                    If notetext(charx) = " " Then
                                        ' A space that arrives after SBPoint passes 645 ends the
                                        ' line instead of being drawn. Otherwise the space is
                                        ' drawn and x moves a fixed 3 points.
                                        If SBPoint > 645 Then
                                            SBPoint = 0
                                            startpoint = 40
                                            y = y + 10
                                            Continue For
                                        Else
                                            grph.DrawString(notetext(charx), fontobj, Brushes.Black, startpoint, y)
                                            startpoint += 3
                                        End If
                                    Else
                                        grph.DrawString(notetext(charx), fontobj, Brushes.Black, startpoint, y)
                                        startpoint += grph.MeasureString(notetext(charx), fontobj).Width * 0.65
                                    End If

                                    If notetext(charx) = vbLf Then
                                        SBPoint = 0
                                        startpoint = 40
                                        y = y + 10
                                    End If

                                    ' Past 650, a line is forced to break. If the next character
                                    ' is a space, period or comma, it is drawn on this line and
                                    ' charx is advanced so the loop skips it. Otherwise a "-" is
                                    ' drawn to mark the split word, unless the current or the next
                                    ' character is already a "-".
                                    If SBPoint > 650 AndAlso charx < Len(notetext) - 1 Then
                                        If notetext(charx + 1) = " " Then
                                            charx = charx + 1
                                            grph.DrawString(notetext(charx), fontobj, Brushes.Black, startpoint, y)
                                        ElseIf notetext(charx + 1) = "." Then
                                            charx = charx + 1
                                            grph.DrawString(notetext(charx), fontobj, Brushes.Black, startpoint, y)
                                        ElseIf notetext(charx + 1) = "," Then
                                            charx = charx + 1
                                            grph.DrawString(notetext(charx), fontobj, Brushes.Black, startpoint, y)
                                        Else
                                            If notetext(charx) <> "-" And notetext(charx + 1) <> "-" Then grph.DrawString("-", fontobj, Brushes.Black, startpoint, y)

                                        End If

                                        SBPoint = 0
                                        startpoint = 40
                                        y = y + 10
                                    End If
                                End If

                            Next
                            ' The box runs from startPos - 5 down to the current y and encloses
                            ' the name, notes and note text, followed by a 20-point gap.
                            y = y + 10
                            grph.DrawRectangle(Pens.LightGray, 25, startPos - 5, 545, y - startPos)
                            y = y + 20
                        End If
                    End If
                ElseIf DGW1.Rows(i).Cells(2).Value <> "" And DGW1.Rows(i).Cells(3).Value <> "HideThis" Then

                    If Trim(DGW1.Rows(i).Cells(6).Value) <> CheckingCategory12 Then
                        CheckingCategory12 = DGW1.Rows(i).Cells(6).Value
                        If CheckingCategory12 <> "" Then
                            sizefn12 = grph.MeasureString(DGW1.Rows(i).Cells(6).Value, txtfont)
                            grph.DrawString(DGW1.Rows(i).Cells(6).Value, txtfont, Brushes.Black, 40, y)
                            If y - 15 > TMargin + 105 Then
                                ' Unlike the green-row heading, this box's top is set from the
                                ' heading's measured height: y - height - 2.
                                grph.DrawRectangle(Pens.LightGray, 25, y - sizefn12.Height - 2, 545, 22)
                            Else
                                grph.DrawRectangle(Pens.LightGray, 25, TMargin + 82, 545, 30)
                            End If
                            y = y + sizefn12.Height + 10
                        End If
                    End If
                    ' startPos is 10 above the baseline, so the row box, which starts at startPos
                    ' - 5, begins 15 above the first text line.
                    startPos = y - 10
                    sizefn12 = grph.MeasureString(DGW1.Rows(i).Cells(1).Value, font)
                    sizefe = grph.MeasureString(DGW1.Rows(i).Cells(2).Value, font)
                    sizefr = grph.MeasureString(DGW1.Rows(i).Cells(5).Value, font)

                    ' fontheight is the tallest of the name, value and normal-value measurements;
                    ' heights of 12, 14 and 12 give 14.
                    fontheight = Max(sizefn12.Height, sizefe.Height)
                    fontheight = Max(fontheight, sizefr.Height)
                    If DGW1.Rows(i).Cells(1).Value.contains("(") Then
                        grph.DrawString(DGW1.Rows(i).Cells(1).Value.split("(")(0), font, Brushes.Black, 40, y)
                        y = y + 15
                        grph.DrawString("(" & DGW1.Rows(i).Cells(1).Value.split("(")(1), font, Brushes.Black, 40, y)
                    Else
                        grph.DrawString(DGW1.Rows(i).Cells(1).Value, font, Brushes.Black, 40, y)
                    End If
                    ' Cell 7 goes under the name in the smaller Xfont, offset by the measured
                    ' height of the name.
                    If DGW1.Rows(i).Cells(7).Value <> "" Then
                        grph.DrawString(DGW1.Rows(i).Cells(7).Value, Xfont, Brushes.Black, 40, y + sizefn12.Height)
                    End If
                    If DGW1.Rows(i).Cells(3).Value.contains("Underline") Then
                        Dim NewMultiLine As String
                        Dim NewMultiLine1() As String
                        NewMultiLine = DGW1.Rows(i).Cells(2).Value.replace(",,", vbLf + vbCr)
                        NewMultiLine1 = NewMultiLine.Split(vbLf)
                        For Each SS As String In NewMultiLine1
                            grph.DrawString(SS.Replace(vbCr, ""), txtfont, Brushes.Black, 250, y)
                            y = y + 15
                        Next
                        y = y - 15
                    Else
                        Dim NewMultiLine As String
                        Dim NewMultiLine1() As String
                        NewMultiLine = DGW1.Rows(i).Cells(2).Value.replace(",,", vbLf + vbCr)
                        NewMultiLine1 = NewMultiLine.Split(vbLf)
                        For Each SS As String In NewMultiLine1
                            grph.DrawString(SS.Replace(vbCr, ""), hdrfont, Brushes.Black, 250, y)
                            y = y + 15
                        Next
                        y = y - 15

                    End If
                    If Mid(DGW1.Rows(i).Cells(4).Value, 1, 1) = "^" Then

                        Dim NewMultiLine As String
                        Dim NewMultiLine1() As String
                        Dim zz As Integer
                        NewMultiLine = DGW1.Rows(i).Cells(4).Value.Replace(",,", vbLf + vbCr)
                        NewMultiLine = Mid(NewMultiLine, 2, Len(NewMultiLine))
                        NewMultiLine1 = NewMultiLine.Split(vbLf)
                        zz = 0
                        For Each SS As String In NewMultiLine1
                            grph.DrawString(SS.Replace(vbCr, ""), Xfont, Brushes.Black, 250 + sizefe.Width + 5, y + zz * 15)
                            zz = zz + 1
                        Next
                    Else
                        Dim NewMultiLine As String
                        Dim NewMultiLine1() As String
                        Dim zz As Integer
                        NewMultiLine = DGW1.Rows(i).Cells(4).Value.Replace(",,", vbLf + vbCr)
                        NewMultiLine1 = NewMultiLine.Split(vbLf)
                        zz = 0
                        For Each SS As String In NewMultiLine1
                            grph.DrawString(SS.Replace(vbCr, ""), hdrfont, Brushes.Black, 250 + sizefe.Width + 5, y + zz * 15)
                            zz = zz + 1
                        Next
                    End If


                    Dim NewMultiLine2 As String
                    Dim NewMultiLine3() As String

                    ' Normal value lines start at x 380 from the current y. Each line adds 15, so
                    ' y ends one line below the last one, and that becomes the row's bottom edge.
                    NewMultiLine2 = DGW1.Rows(i).Cells(5).Value.replace(",,", vbLf + vbCr)
                    NewMultiLine3 = NewMultiLine2.Split(vbLf)
                    For Each SS2 As String In NewMultiLine3
                        grph.DrawString(SS2.Replace(vbCr, ""), font, Brushes.Black, 380, y)
                        y = y + 15
                    Next

                    maxlength = fontheight + 15
                    ' Two boxes of height y - startPos are drawn: one across the full width and
                    ' one around the middle column, from x 240 to 375.
                    grph.DrawRectangle(Pens.LightGray, 25, startPos - 5, 545, y - startPos)
                    grph.DrawRectangle(Pens.LightGray, 240, startPos - 5, 135, y - startPos)
                    ' These notes use the small bold ntefont, while the green-row path draws its
                    ' notes in the regular font.
                    If DGW1.Rows(i).Cells(8).Value.ToString.StartsWith("*") Then
                        Dim notes3 As String
                        Dim notes5() As String
                        y = y + 10
                        notes3 = Mid(DGW1.Rows(i).Cells(8).Value, 2, Len(DGW1.Rows(i).Cells(8).Value)).Replace(",,", vbLf + vbCr)
                        notes5 = notes3.Split(vbLf)
                        Dim z As Integer = 0
                        For Each var As String In notes5
                            grph.DrawString(var.Replace(vbCr, ""), ntefont, Brushes.Black, 40, y + z * 10)
                            z = z + 1
                        Next
                        maxlength = fontheight + (z * 10) + 15
                        y = y + z * 10
                        grph.DrawRectangle(Pens.LightGray, 25, y - 25, 545, 25)
                        y = y + 5
                    End If
                    y = y + 10
                    Dim notetext As String = GetNote(DGW1.Rows(i).Cells(9).Value)
                    If notetext <> "" Then
                        ' Here "QRCODE" turns into the bold-on marker, so the text after it prints
                        ' bold until a "</b>".
                        notetext = notetext.Replace("QRCODE", "Ж").Replace("<b>", "Ж").Replace("</b>", "ж").Replace("<u>", "ψ").Replace("</u>", "¤")
                        Dim fontobj As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont(fontfamilyname, fontsize)
                        Dim boldstyleObj As PdfSharp.Drawing.XFontStyle
                        Dim underlinestyleObj As PdfSharp.Drawing.XFontStyle


                        Dim startpoint As Integer = 40
                        Dim SBPoint As Integer = 0
                        For charx As Integer = 0 To Len(notetext) - 1
                            If SBPoint = 0 And notetext(charx) = " " Then Continue For
                            If notetext(charx) = "Ж" Then
                                boldstyleObj = PdfSharp.Drawing.XFontStyle.Bold
                            ElseIf notetext(charx) = "ж" Then
                                boldstyleObj = PdfSharp.Drawing.XFontStyle.Regular
                            ElseIf notetext(charx) = "ψ" Then
                                underlinestyleObj = PdfSharp.Drawing.XFontStyle.Underline
                            ElseIf notetext(charx) = "¤" Then
                                underlinestyleObj = PdfSharp.Drawing.XFontStyle.Regular
                            Else
                                If underlinestyleObj = PdfSharp.Drawing.XFontStyle.Regular Then
                                    fontobj = New PdfSharp.Drawing.XFont(fontfamilyname, fontsize - 2, boldstyleObj)
                                Else
                                    fontobj = New PdfSharp.Drawing.XFont(fontfamilyname, fontsize - 2, boldstyleObj Or underlinestyleObj)
                                End If

                                ' This path uses unscaled widths. A space that triggers a wrap
                                ' past 645 restarts the line indented at x 60. A line feed or a
                                ' forced break at 450 restarts at x 40.
                                SBPoint += grph.MeasureString(notetext(charx), fontobj).Width
                                If notetext(charx) = " " Then
                                    If SBPoint > 645 Then
                                        SBPoint = 0
                                        startpoint = 60
                                        y = y + 10
                                        Continue For
                                    Else
                                        grph.DrawString(notetext(charx), fontobj, Brushes.Black, startpoint, y)
                                        startpoint += 3
                                    End If
                                Else
                                    grph.DrawString(notetext(charx), fontobj, Brushes.Black, startpoint, y)
                                    startpoint += grph.MeasureString(notetext(charx), fontobj).Width
                                End If

                                If notetext(charx) = vbLf Then
                                    SBPoint = 0
                                    startpoint = 40
                                    y = y + 10
                                End If

                                If SBPoint > 450 AndAlso charx < Len(notetext) - 1 Then
                                    If notetext(charx + 1) = " " Then
                                        charx = charx + 1
                                        grph.DrawString(notetext(charx), fontobj, Brushes.Black, startpoint, y)
                                    ElseIf notetext(charx + 1) = "." Then
                                        charx = charx + 1
                                        grph.DrawString(notetext(charx), fontobj, Brushes.Black, startpoint, y)
                                    ElseIf notetext(charx + 1) = "," Then
                                        charx = charx + 1
                                        grph.DrawString(notetext(charx), fontobj, Brushes.Black, startpoint, y)
                                    Else
                                        If notetext(charx) <> "-" And notetext(charx + 1) <> "-" Then grph.DrawString("-", fontobj, Brushes.Black, startpoint, y)

                                    End If

                                    SBPoint = 0
                                    startpoint = 40
                                    y = y + 10
                                End If
                            End If

                        Next
                        y = y + 10
                        grph.DrawRectangle(Pens.LightGray, 25, startPos - 5, 545, y - startPos)
                        y = y + 20
                    End If


                End If

            Next
            ' The last page gets the same seal and QR block, placed just below the last row.
            If ForUpload = True Or mdiform.BillStatus = 10 Then
                grph.DrawImage(My.Resources.SEAL, 250, 780 - BMargin, 70, 68)

                QRFound = True
                Me.setQR(TxtSid.Text)
                y = y - 10.0
                grph.DrawImage(QRimage, 40, y, 40, 40)
                y = y + 20
                grph.DrawString("Scan this QR Code to verify", brkfont, Brushes.Black, 90, y)
                y = y + 10
                grph.DrawString("the Authenticity of this Report online", brkfont, Brushes.Black, 90, y)
                y = y + 20
            End If

            ' When the PageNumber field equals TotalPages, an end marker is centred at x = page
            ' width / 2 - text width / 2, 10 below y. On A4 (about 595 wide), a text width of 150
            ' gives x 222.5. Otherwise the page number is printed from the local pageno.
            If PageNumber = TotalPages Then
                grph.DrawString("***End of Report***", hdrfont, Brushes.Black, Convert.ToSingle(grph.PageSize.Width / 2 - grph.MeasureString("***End of Report***", hdrfont).Width / 2), y + 10)
            Else
                If TotalPages <> 0 Then grph.DrawString("Page " & pageno & " of " & TotalPages, Xfont, Brushes.Black, 240, 830 - BMargin)
            End If

            ' The last page's signatures go at the same fixed height used before each page break.
            y = 760 - BMargin


            If Not allSigns Then
                Dim sarray1() As String
                Dim wid1 As Integer = 100

                sarray1 = Split(BscDetails, "|")

                For Each var As String In sarray1
                    If wid1 < grph.MeasureString(var, font).Width Then wid1 = grph.MeasureString(var, font).Width
                Next

                If Not IsNothing(BioSign) Then DrawStreamImage(grph, BioSign, 40, y, 90, 40)
                If Not IsNothing(BscSign) Then DrawStreamImage(grph, BscSign, 550 - wid1, y, 90, 40)

                y = y + 50
                grph.DrawString(BioDetails.Split("|")(0), hdrfont, Brushes.Black, 40, y)
                grph.DrawString(BscDetails.Split("|")(0), hdrfont, Brushes.Black, 550 - wid1, y)
                y = y + 12
                grph.DrawString(BioDetails.Split("|")(1), font, Brushes.Black, 40, y)
                grph.DrawString(BscDetails.Split("|")(1), font, Brushes.Black, 550 - wid1, y)
                y = y + 12
                grph.DrawString(BioDetails.Split("|")(2), font, Brushes.Black, 40, y)
                grph.DrawString(BscDetails.Split("|")(2), font, Brushes.Black, 550 - wid1, y)
                y = y + 12
                grph.DrawString(BioDetails.Split("|")(3), font, Brushes.Black, 40, y)
                grph.DrawString(BscDetails.Split("|")(3), font, Brushes.Black, 550 - wid1, y)
            Else
                Dim sarray1() As String
                Dim wid2 As Integer = 100

                sarray1 = Split(DrDetails, "|")

                For Each var As String In sarray1
                    If wid2 < grph.MeasureString(var, font).Width Then wid2 = grph.MeasureString(var, font).Width
                Next

                If Not IsNothing(BioSign) Then DrawStreamImage(grph, BioSign, 40, y, 90, 40)
                If Not IsNothing(DrSign) Then DrawStreamImage(grph, DrSign, 550 - wid2, y, 90, 40)

                y = y + 50
                grph.DrawString(BioDetails.Split("|")(0), hdrfont, Brushes.Black, 40, y)
                grph.DrawString(DrDetails.Split("|")(0), hdrfont, Brushes.Black, 550 - wid2, y)
                y = y + 12
                grph.DrawString(BioDetails.Split("|")(1), font, Brushes.Black, 40, y)
                grph.DrawString(DrDetails.Split("|")(1), font, Brushes.Black, 550 - wid2, y)
                y = y + 12
                grph.DrawString(BioDetails.Split("|")(2), font, Brushes.Black, 40, y)
                grph.DrawString(DrDetails.Split("|")(2), font, Brushes.Black, 550 - wid2, y)
                y = y + 12
                grph.DrawString(BioDetails.Split("|")(3), font, Brushes.Black, 40, y)
                grph.DrawString(DrDetails.Split("|")(3), font, Brushes.Black, 550 - wid2, y)

            End If
        End If


        ' The file name is CustomerName with "/", "\", ":" and "?" removed, then "_", the sample
        ' ID and ".pdf"; "A/B" with sample 12 gives "AB_12.pdf". Only the desktop branch shows a
        ' message.
        If SaveOnly = False Then
            Dim strFileName As String = Application.StartupPath & "\" & CustomerName.Replace("/", "").Replace("\", "").Replace(":", "").Replace("?", "").Replace("?", "") & "_" & TxtSid.Text & ".pdf"
            pd.Save(strFileName)
        Else
            Dim strFileName As String = My.Computer.FileSystem.SpecialDirectories.Desktop & "\" & CustomerName.Replace("/", "").Replace("\", "").Replace(":", "").Replace("?", "").Replace("?", "") & "_" & TxtSid.Text & ".pdf"
            pd.Save(strFileName)
            MsgBox("File Saved to - " & My.Computer.FileSystem.SpecialDirectories.Desktop)
        End If


    End Sub

    ''' <summary>
    ''' Decodes the stream into a System.Drawing image and draws it scaled to fit the w by h box at
    ''' (x, y). Using disposes only the decoded image; the caller keeps the stream.
    ''' </summary>
    Private Sub DrawStreamImage(ByVal grph As PdfSharp.Drawing.XGraphics, ByVal imgStream As Stream, ByVal x As Double, ByVal y As Double, ByVal w As Double, ByVal h As Double)
        Using img As System.Drawing.Image = System.Drawing.Image.FromStream(imgStream)
            grph.DrawImage(img, x, y, w, h)
        End Using
    End Sub


End Class
