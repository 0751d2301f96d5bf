' Prints two pages for the billing form from values already on its controls: a bill with the lab
' header, patient details, a grid of tests and payment totals, and a test request sheet that lists
' requested tests in columns. Both handlers draw with fonts and a top margin (NFont, pFont, bFont,
' sFont, suFont, tMargin) held elsewhere in the class. The bill handler shares StartTest across
' PrintPage calls: it begins at that grid row, and when a page fills it stores the next row and
' sets HasMorePages so the following call continues from there. A new print job starts from
' whatever StartTest holds.
Imports System.data.OleDb
Imports MySql.Data.MySqlClient

Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Printing
Partial Public Class FrmBill
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing is drawn when ActBillNumber is empty, so the page prints blank.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim Centeral As Single
        Dim ATsize As SizeF
        Dim Yaxis, TestReady, counter, TestMargin As Integer
        If ActBillNumber <> "" Then
            ' Each header line is centred on x=300 by subtracting half its measured width; for
            ' example, text 200 wide starts at x=200.
            Centeral = 300.0F
            ATsize = e.Graphics.MeasureString(mdiform.LabName, NFont)
            Centeral = Convert.ToSingle(Centeral - (ATsize.Width / 2))
            e.Graphics.DrawString(mdiform.LabName, NFont, Brushes.Black, Centeral, tMargin)

            Centeral = 300.0F
            ATsize = e.Graphics.MeasureString(mdiform.LabAddress, pFont)
            Centeral = Convert.ToSingle(Centeral - (ATsize.Width / 2))
            e.Graphics.DrawString(mdiform.LabAddress, pFont, Brushes.Black, Centeral, tMargin + 25)

            Centeral = 300.0F
            ATsize = e.Graphics.MeasureString(mdiform.LabTel, pFont)
            Centeral = Convert.ToSingle(Centeral - (ATsize.Width / 2))
            e.Graphics.DrawString(mdiform.LabTel, pFont, Brushes.Black, Centeral, tMargin + 45)

            ' The border box is 480 wide, and its height follows the page height minus 170.
            e.Graphics.DrawRectangle(Pens.Black, 40, tMargin + 70, 480, e.PageBounds.Height - 170)
            e.Graphics.DrawString("BILL NO", pFont, Brushes.Black, 40, tMargin + 80)
            e.Graphics.DrawString("Name", pFont, Brushes.Black, 40, tMargin + 100)
            e.Graphics.DrawString(": ", pFont, Brushes.Black, 100, tMargin + 80)
            e.Graphics.DrawString(": ", pFont, Brushes.Black, 100, tMargin + 100)
            e.Graphics.DrawString(mdiform.LabCode + ActBillNumber, bFont, Brushes.Black, 106, tMargin + 80)
            e.Graphics.DrawString(LblName.Text, bFont, Brushes.Black, 106, tMargin + 100)
            e.Graphics.DrawString("Ref.Dr.", pFont, Brushes.Black, 40, tMargin + 120)
            e.Graphics.DrawString(": ", pFont, Brushes.Black, 100, tMargin + 120)
            e.Graphics.DrawString(cbodr.Text, pFont, Brushes.Black, 106, tMargin + 120)
            ' With no document number shown, the PID is printed; otherwise the document label and
            ' number are right-aligned to end at x=520.
            If lblDocument.Text = "" Then
                e.Graphics.DrawString("PID NO", pFont, Brushes.Black, 350, tMargin + 120)
                e.Graphics.DrawString(": " + mdiform.LabCode + LblCid.Text, pFont, Brushes.Black, 420, tMargin + 120)
            Else
                e.Graphics.DrawString(lboDoc.Text & " " & lblDocument.Text, pFont, Brushes.Black, 520 - e.Graphics.MeasureString(lboDoc.Text & " " & lblDocument.Text, pFont).Width, tMargin + 120)
            End If
            e.Graphics.DrawString(LblDate.Text, pFont, Brushes.Black, 350, tMargin + 80)
            e.Graphics.DrawString("Age/Sex ", pFont, Brushes.Black, 350, tMargin + 100)
            e.Graphics.DrawString(": " + LblAge.Text, pFont, Brushes.Black, 420, tMargin + 100)
            e.Graphics.DrawLine(Pens.Black, 40, tMargin + 140, 520, tMargin + 140)

            e.Graphics.DrawString("SN", bFont, Brushes.Black, 55, tMargin + 145)
            ' Column dividers run to the fixed y of 677 whatever tMargin is, matching the line
            ' that closes the test area after the loop.
            e.Graphics.DrawLine(Pens.Black, 100, tMargin + 140, 100, 677)
            e.Graphics.DrawString("TEST NAME", bFont, Brushes.Black, 120, tMargin + 145)
            e.Graphics.DrawLine(Pens.Black, 420, tMargin + 140, 420, 677)
            e.Graphics.DrawString("AMOUNT", bFont, Brushes.Black, 440, tMargin + 145)
            e.Graphics.DrawLine(Pens.Black, 40, tMargin + 170, 520, tMargin + 170)
            ' The footer text is centred on x=290 at the fixed y of 750.
            Centeral = 290.0F
            ATsize = e.Graphics.MeasureString(mdiform.LabTime, bFont)
            Centeral = Convert.ToSingle(Centeral - (ATsize.Width / 2))
            e.Graphics.DrawString(mdiform.LabTime, bFont, Brushes.Black, Centeral, 750)

            TestReady = tMargin + 160
            ' Row spacing shrinks as the grid grows: under 6 rows gives 25, 7 to 9 gives 18 and
            ' over 10 gives 15; exactly 6 or 10 rows fall to Else and get 25.
            If DGW1.RowCount < 6 Then
                TestMargin = 25
            ElseIf (DGW1.RowCount > 6) And (DGW1.RowCount < 10) Then
                TestMargin = 18
            ElseIf DGW1.RowCount > 10 Then
                TestMargin = 15
            Else
                TestMargin = 25
            End If
            counter = 0
            ' Cells 1, 2 and 3 give the serial, test name and amount; the amount is right-aligned
            ' to end at x=500.
            For z = StartTest To DGW1.RowCount - 1
                counter = counter + 1
                TestReady = TestReady + TestMargin
                e.Graphics.DrawString(DGW1.Rows(z).Cells(1).Value, pFont, Brushes.Black, 50, TestReady)
                e.Graphics.DrawString(DGW1.Rows(z).Cells(2).Value, pFont, Brushes.Black, 120, TestReady)
                e.Graphics.DrawString(DGW1.Rows(z).Cells(3).Value, pFont, Brushes.Black, 500 - e.Graphics.MeasureString(DGW1.Rows(z).Cells(3).Value, pFont).Width, TestReady)
                ' counter is raised before drawing, so the break comes after 31 rows; with
                ' StartTest 0 the page holds rows 0 to 30 and the next page starts at 31. Testing
                ' z against the last index keeps a final row from requesting an empty extra page.
                If counter > 30 AndAlso z < DGW1.RowCount - 1 Then
                    counter = 0
                    StartTest = z + 1
                    e.HasMorePages = True
                    Exit For
                End If
            Next
            ' This block follows the loop unconditionally, so the closing line and totals are
            ' drawn on every page, including those that continue.
            e.Graphics.DrawLine(Pens.Black, 40, 677, 520, 677)

            Yaxis = 680
            e.Graphics.DrawString("Total", bFont, Brushes.Black, 320, Yaxis)
            e.Graphics.DrawString(TxtTotal.Text, bFont, Brushes.Black, 500 - e.Graphics.MeasureString(TxtTotal.Text, bFont).Width, Yaxis)
            ' With a discount, Advance and Balance move to a left column ending at x=280 so that
            ' Discount and G.Total can take the right column; without one they use the right
            ' column's second and third rows.
            If Val(TxtDiscount.Text) > 0 Then
                e.Graphics.DrawString("Discount", bFont, Brushes.Black, 320, Yaxis + 20)
                e.Graphics.DrawString(TxtDiscount.Text, bFont, Brushes.Black, 500 - e.Graphics.MeasureString(TxtDiscount.Text, bFont).Width, Yaxis + 20)

                e.Graphics.DrawString("G.Total", bFont, Brushes.Black, 320, Yaxis + 40)
                e.Graphics.DrawString(Gtotal.Text, bFont, Brushes.Black, 500 - e.Graphics.MeasureString(Gtotal.Text, bFont).Width, Yaxis + 40)


                e.Graphics.DrawString("Advance", bFont, Brushes.Black, 100, Yaxis + 20)
                e.Graphics.DrawString(txtAdv.Text, bFont, Brushes.Black, 280 - e.Graphics.MeasureString(txtAdv.Text, bFont).Width, Yaxis + 20)

                e.Graphics.DrawString("Balance", bFont, Brushes.Black, 100, Yaxis + 40)
                e.Graphics.DrawString(TxtBalance.Text, bFont, Brushes.Black, 280 - e.Graphics.MeasureString(TxtBalance.Text, bFont).Width, Yaxis + 40)
            Else
                e.Graphics.DrawString("Advance", bFont, Brushes.Black, 320, Yaxis + 20)
                e.Graphics.DrawString(txtAdv.Text, bFont, Brushes.Black, 500 - e.Graphics.MeasureString(txtAdv.Text, bFont).Width, Yaxis + 20)

                e.Graphics.DrawString("Balance", bFont, Brushes.Black, 320, Yaxis + 40)
                e.Graphics.DrawString(TxtBalance.Text, bFont, Brushes.Black, 500 - e.Graphics.MeasureString(TxtBalance.Text, bFont).Width, Yaxis + 40)
            End If

            ' Set after all drawing, so every coordinate above is in the default unit.
            e.Graphics.PageUnit = GraphicsUnit.Inch
        End If
    End Sub

    Private Sub PrintDocument3_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument3.PrintPage

        ' The title is centred on x=300 the same way as the bill header.
        Dim Centeral As Single = Convert.ToSingle(300 - ((e.Graphics.MeasureString("TEST REQUEST FORM", NFont)).Width / 2))
        e.Graphics.DrawString("TEST REQUEST FORM", NFont, Brushes.Black, Centeral, tMargin)
        e.Graphics.DrawLine(Pens.Black, 20, (tMargin + 30), 560, (tMargin + 30))
        e.Graphics.DrawString("BILL NO", pFont, Brushes.Black, 40, tMargin + 40)
        e.Graphics.DrawString("Name", pFont, Brushes.Black, 40, tMargin + 60)
        e.Graphics.DrawString(": ", pFont, Brushes.Black, 100, tMargin + 40)
        e.Graphics.DrawString(": ", pFont, Brushes.Black, 100, tMargin + 60)
        e.Graphics.DrawString(mdiform.LabCode + TxtBill.Text, bFont, Brushes.Black, 106, tMargin + 40)
        e.Graphics.DrawString(LblName.Text, bFont, Brushes.Black, 106, tMargin + 60)
        ' The current time is printed here, not the bill date from LblDate.
        e.Graphics.DrawString(Format(Now, "dd-MMM-yyyy hh:mm tt"), pFont, Brushes.Black, 350, tMargin + 40)
        e.Graphics.DrawString("Age/Sex ", pFont, Brushes.Black, 350, tMargin + 60)
        e.Graphics.DrawString(": " + LblAge.Text, pFont, Brushes.Black, 420, tMargin + 60)
        e.Graphics.DrawLine(Pens.Black, 20, (tMargin + 80), 560, (tMargin + 80))
        Dim i As Integer
        Dim EnableLine, ColumnIncrement, FontYIncrement As Integer
        Dim TR As String
        Dim Page As Integer
        Dim ColumnSeparator As Integer
        EnableLine = 750
        ColumnIncrement = 180
        Page = tMargin + 110
        FontYIncrement = 25
        Dim gg As Char = "|"
        Dim bp As Char = "^"
        ' TestsToRequest holds entries separated by '|', each a name followed by '^G' or '^T'. The
        ' count includes empty pieces and picks the layout: under 50 starts at x=60 with columns
        ' 240 apart; over 75 starts at x=20 with rows 20 apart down to y=800; 50 to 75 keeps x=0,
        ' columns 180 apart, rows 25 apart and the limit of 750.
        i = TestsToRequest.Split(gg).Count
        If i < 50 Then ' fewer test requests
            ColumnSeparator = 60
            ColumnIncrement = 240
        ElseIf i > 75 Then
            ColumnSeparator = 20
            FontYIncrement = 20
            EnableLine = 800
        End If

        Dim GA() As String = TestsToRequest.Split(gg)
        For Each TR In GA
            ' Pieces that are empty once the markers are removed take no row; any piece reaching
            ' the split must hold a '^' so that index 1 exists.
            If TR.Replace(bp + "G", "").Replace(bp + "T", "") <> "" Then
                ' 'G' entries are group headings drawn in the underlined font suFont; all others
                ' use sFont.
                If TR.Split(bp)(1) = "G" Then
                    e.Graphics.DrawString(TR.Split(bp)(0), suFont, Brushes.Black, ColumnSeparator, Page) 'Test group note written underlined
                Else
                    e.Graphics.DrawString(TR.Split(bp)(0), sFont, Brushes.Black, ColumnSeparator, Page)
                End If

                ' A silver rule 15 below each entry separates the rows.
                e.Graphics.DrawLine(Pens.Silver, 20, Page + 15, 560, Page + 15)
                Page = Page + FontYIncrement
                ' Passing the limit wraps to a new column at the same starting y; with under 50
                ' entries columns begin at x=60, 300 and 540. HasMorePages is never set, so all
                ' entries go on one page.
                If Page > EnableLine Then
                    Page = tMargin + 110
                    ColumnSeparator = ColumnSeparator + ColumnIncrement
                End If

            End If
        Next
        e.Graphics.PageUnit = GraphicsUnit.Inch
    End Sub

End Class
