' Builds raw text printouts for the bill form, writing them line by line to a StreamWriter that
' the caller supplies, with printer escape sequences mixed into space-padded columns. The
' test-request slip lists the tests from the DGW1 grid, and group codes in it are expanded through
' GetTestsFromGroup, up to two levels deep, into the shared TestsToRequest string before any names
' are printed. The cash bill prints one line per grid row, followed by totals taken from the
' form's text boxes. PrintRawData sets xPrinterName from settings and then hands off to
' WriteRawDataToTxtFile. Two helpers replace a fixed set of non-ASCII characters and build divider
' lines.
Imports MySql.Data.MySqlClient
Imports ThoughtWorks.QRCode.Codec

Imports System.IO

Partial Public Class FrmBill
    Inherits System.Windows.Forms.Form

    Protected Sub WriteTRIntoTextFile(ByRef xFileWriter As StreamWriter, ByVal FirstIndex As Integer, ByVal LastIndex As Integer)

        ' The "{0,0}" format gives the argument an alignment width of 0, so it is written
        ' unpadded. The header text sits between escape sequences and carries the lab code
        ' followed by the bill text.
        xFileWriter.WriteLine("{0,0}", (Chr(27) & "!" & Chr(16) & " " & Chr(27) & "EG" & "TEST REQUEST FOR :  " & mdiform.LabCode & TxtBill.Text & Chr(27) & "!" & Chr(0)))
        ' Each label is passed to vSpace together with the width 7, in the same way as the other
        ' header labels, so that the colons fall at one column.
        xFileWriter.WriteLine("{0,0}", ("Date " & vSpace("Date ", 7) & ": " & LblDate.Text))
        xFileWriter.WriteLine("{0,0}", (LblName.Text & " ( " & LblAge.Text & " )"))
        xFileWriter.WriteLine("{0,0}", ("Ref By" & vSpace("Ref By", 7) & ": Dr." & cbodr.Text))
        xFileWriter.WriteLine("{0,0}", DrawLine(42, "-"))
        ' TestsToRequest is a shared field, so it is cleared here before entries accumulate as
        ' "name^G" or "name^T", joined by "|". Only the first entry is added without a leading
        ' pipe.
        TestsToRequest = ""
        For Each drow In DGW1.Rows
            ' A cell 0 value that starts with "G" is a group whose id is the rest of the value.
            ' Any other value is treated as a single test.
            If Mid(drow.cells(0).value, 1, 1) = "G" Then
                If TestsToRequest = "" Then
                    TestsToRequest = GetTRTestName(drow.cells(0).value) & "^G"
                Else
                    TestsToRequest = TestsToRequest & "|" & GetTRTestName(drow.cells(0).value) & "^G"
                End If
                ' Mid from position 2 strips the "G" prefix. A length past the end of the string
                ' simply returns the rest of it.
                Dim xRow = GetTestsFromGroup(Mid(drow.cells(0).value, 2, Len(drow.cells(0).value)))
                For Each x1value In xRow.Split(",")
                    ' Empty items, such as those left by a trailing comma in the group list, are
                    ' skipped.
                    If x1value <> "" Then
                        If Mid(x1value, 1, 1) = "G" Then
                            TestsToRequest = TestsToRequest & "|" & GetTRTestName(x1value) & "^G"
                            Dim xRow2 = GetTestsFromGroup(Mid(x1value, 2, Len(x1value)))
                            For Each x2value In xRow2.Split(",")
                                If x2value <> "" Then
                                    ' At this second level, nested groups are listed by name only
                                    ' and are not expanded further.
                                    If Mid(x2value, 1, 1) = "G" Then
                                        TestsToRequest = TestsToRequest & "|" & GetTRTestName(x2value) & "^G"
                                    Else
                                        TestsToRequest = TestsToRequest & "|" & GetTRTestName(x2value) & "^T"
                                    End If
                                End If
                            Next
                        Else
                            TestsToRequest = TestsToRequest & "|" & GetTRTestName(x1value) & "^T"
                        End If
                    End If
                Next
            Else
                If TestsToRequest = "" Then
                    ' A plain grid code gets "T" prepended before lookup, whereas codes that come
                    ' from group lists are passed on as they are.
                    TestsToRequest = GetTRTestName("T" & drow.cells(0).value) & "^T"
                Else
                    TestsToRequest = TestsToRequest & "|" & GetTRTestName("T" & drow.cells(0).value) & "^T"
                End If
            End If
        Next

        ' Each entry is split on "^" and only its name part is written. The G or T tag leads to
        ' the same output in both branches, so group names and test names print alike.
        For Each xxValue In TestsToRequest.Split("|")
            If xxValue <> "" Then
                If xxValue.Split("^")(1) = "G" Then
                    xFileWriter.WriteLine(xxValue.Split("^")(0))
                Else
                    xFileWriter.WriteLine(xxValue.Split("^")(0))
                End If
            End If
        Next

        xFileWriter.WriteLine("")
        xFileWriter.WriteLine("")
        xFileWriter.WriteLine("Processed By | Entered By | Verified By")
        xFileWriter.WriteLine("")
        xFileWriter.WriteLine("")
        ' The slip ends with blank lines and the ESC "m" sequence, the same ending the cash bill
        ' uses.
        xFileWriter.WriteLine("{0,0}", Chr(27) & "m")
    End Sub

    ''' <summary>
    ''' The printer name is taken from the BillPrinter setting before WriteRawDataToTxtFile is
    ''' called with False.
    ''' </summary>
    Public Sub PrintRawData()
        xPrinterName = My.Settings.BillPrinter
        WriteRawDataToTxtFile(False)

    End Sub
    Protected Sub WriteIntoTextFile(ByRef xFileWriter As StreamWriter, ByVal FirstIndex As Integer, ByVal LastIndex As Integer)

        xFileWriter.WriteLine("{0,0}", (Chr(27) & "!" & Chr(16) & " " & Chr(27) & "EG" & "              " & mdiform.LabName & Chr(27) & "!" & Chr(0)))
        xFileWriter.WriteLine("{0,0}", (Chr(27) & "EG" & "  " & mdiform.LabAddress))
        xFileWriter.WriteLine("{0,0}", ("             " & mdiform.LabTel))
        xFileWriter.WriteLine("{0,0}", DrawLine(42, "-"))
        xFileWriter.WriteLine("{0,0}", "               CASH BILL")
        xFileWriter.WriteLine("{0,0}", DrawLine(42, "-"))
        ' When ActBillNumber is empty, the bill prints as a quotation dated with today's date in
        ' dd-MMM-yyyy form. Otherwise it shows the lab code plus the bill number, with the date
        ' from the form.
        If ActBillNumber <> "" Then
            xFileWriter.WriteLine("{0,0}", ("BillNo" & vSpace("BillNo", 7) & ": " & mdiform.LabCode & ActBillNumber & vSpace(mdiform.LabCode & ActBillNumber, 8) & "    " & LblDate.Text))
        Else
            xFileWriter.WriteLine("{0,0}", ("BillNo" & vSpace("BillNo", 7) & ": Quotation" & vSpace("Quotation", 17) & "   Date" & vSpace("Date", 5) & ":     " & Format(Now, "dd-MMM-yyyy")))
        End If
        xFileWriter.WriteLine("{0,0}", ("Name" & vSpace("Name", 7) & ": " & LblName.Text))
        xFileWriter.WriteLine("{0,0}", ("Age/Sex" & vSpace("Age/Sex", 7) & ": " & LblAge.Text))

        xFileWriter.WriteLine("{0,0}", ("Ref By" & vSpace("Ref By", 7) & ": Dr." & cbodr.Text))
        xFileWriter.WriteLine("{0,0}", DrawLine(42, "-"))
        xFileWriter.WriteLine("{0,0}", "Test Name                          Rate")
        xFileWriter.WriteLine("{0,0}", DrawLine(42, "-"))

        For xRowCount = 0 To DGW1.Rows.Count - 1

            ' The test name in cell 2 is cut to 30 characters. The padding before the rate comes
            ' from vSpace at width 40, applied to a string built from cell 1 (through Str), the
            ' name and the cell 3 rate, and the cell 3 rate is then appended.
            xFileWriter.WriteLine("{0,0}", (Mid(DGW1.Rows(xRowCount).Cells(2).Value, 1, 30) & vSpace(Mid(DGW1.Rows(xRowCount).Cells(2).Value, 1, 30) & "   ", 30) & "   " & vSpace((vSpace(Str(DGW1.Rows(xRowCount).Cells(1).Value), 3) & Mid(DGW1.Rows(xRowCount).Cells(2).Value, 1, 30) & vSpace(Mid(DGW1.Rows(xRowCount).Cells(2).Value, 1, 30) & "   ", 30) & "   ") + DGW1.Rows(xRowCount).Cells(3).Value, 40)) + DGW1.Rows(xRowCount).Cells(3).Value)


        Next

        xFileWriter.WriteLine("")
        xFileWriter.WriteLine("")
        xFileWriter.WriteLine("{0,0}", DrawLine(42, "-"))
        xFileWriter.WriteLine("{0,0}", "               Total: " & vSpace("   ", 6) & "   " & vSpace(vSpace("   ", 6) & "   " & TxtTotal.Text, 17) & TxtTotal.Text)
        ' Val returns 0 for empty or non-numeric text, so the discount line is printed only for a
        ' positive amount.
        If Val(TxtDiscount.Text) > 0 Then
            xFileWriter.WriteLine("{0,0}", "            Discount: " & vSpace(TxtDiscount.Text, 17) & TxtDiscount.Text)
        End If

        xFileWriter.WriteLine("{0,0}", "                Paid: " & vSpace(txtAdv.Text, 17) & txtAdv.Text)
        xFileWriter.WriteLine("{0,0}", "             Balance: " & vSpace(TxtBalance.Text, 17) & TxtBalance.Text)
        xFileWriter.WriteLine("{0,0}", DrawLine(42, "-"))
        xFileWriter.WriteLine("")
        xFileWriter.WriteLine("")
        xFileWriter.WriteLine("")
        xFileWriter.WriteLine("{0,0}", Chr(27) & "m")
    End Sub

    ''' <summary>
    ''' Each character is read by its AscW code point. Listed code points append their plain ASCII
    ''' letter, and any other character is copied unchanged. A Nothing input returns an empty
    ''' string.
    ''' </summary>
    Protected Function ChangeTurkishCharacters(ByVal sTurkishString As String) As String

        Dim i As Short
        Dim sReturnString As String
        Dim c As Char

        sReturnString = ""
        If sTurkishString Is Nothing = False Then
            For i = 0 To sTurkishString.Length - 1
                Select Case AscW(sTurkishString.Chars(i))

                    Case 305
                        sReturnString = sReturnString & "i"
                    Case 304
                        sReturnString = sReturnString & "I"
                    Case 231 'LATIN SMALL LETTER C WITH CEDILLA
                        sReturnString = sReturnString & "c"
                    Case 199
                        sReturnString = sReturnString & "C"
                    Case 351
                        sReturnString = sReturnString & "s"
                    Case 350
                        sReturnString = sReturnString & "S"
                    Case 246
                        sReturnString = sReturnString & "o"
                    Case 214
                        sReturnString = sReturnString & "O"
                    Case 252
                        sReturnString = sReturnString & "u"
                    Case 220
                        sReturnString = sReturnString & "U"
                    Case 287
                        sReturnString = sReturnString & "g"
                    Case 286
                        sReturnString = sReturnString & "G"
                    Case Else
                        sReturnString = sReturnString & sTurkishString.Chars(i)
                End Select
            Next
        End If
        ChangeTurkishCharacters = sReturnString
    End Function

    ''' <summary>
    ''' The character is appended length times. For example, DrawLine(42, "-") gives the 42-dash
    ''' divider used in both layouts, while a length of 0 or less returns an empty string.
    ''' </summary>
    Protected Function DrawLine(ByVal length As Short, ByVal lineCharacter As Char) As String
        Dim i As Short
        Dim result As String = ""
        For i = 1 To length
            result = result + lineCharacter
        Next
        DrawLine = result
    End Function
End Class
