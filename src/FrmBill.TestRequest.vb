' Builds and prints a test-request slip from the bill's grid, opens the SMS status window with the
' current bill number and total, and looks up the tests of a package-type test group. The request
' handler flattens the grid rows into the shared TestsToRequest string, then prints through
' PrintDocument3 (laser, A5) or PrintDocument4 (bill printer, custom size), leaving that string
' set for the page rendering. GetGTests works through the shared Query1, cn1 and read1 fields.
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports ThoughtWorks.QRCode.Codec.Util
Partial Public Class FrmBill
    Inherits System.Windows.Forms.Form


    Private Sub btnTR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTR.Click
        ' Cleared first so the slip lists only the tests now in the grid.
        TestsToRequest = ""

        ' Each entry is "name^G" for a group or "name^T" for a test, joined by "|", e.g. group G5
        ' holding test 3 plus test 12 gives "G5name^G|3name^T|12name^T".
        For Each row In DGW1.Rows
            ' A leading "G" marks a group code; the rest of the value is the group id passed to
            ' GetTestsFromGroup.
            If Mid(row.cells(0).value, 1, 1) = "G" Then
                If TestsToRequest = "" Then
                    TestsToRequest = GetTRTestName(row.cells(0).value) + "^G"
                Else
                    TestsToRequest = TestsToRequest + "|" + GetTRTestName(row.cells(0).value) + "^G"
                End If
                Dim GroupTests As String = GetTestsFromGroup(Mid(row.cells(0).value, 2, Len(row.cells(0).value)))

                ' Members are comma-separated codes; empty pieces from stray commas are skipped.
                ' Groups are expanded three levels deep, and a group met at the third level is
                ' listed with ^G but its members are not.
                For Each element1 In GroupTests.Split(",")
                    If element1 <> "" Then
                        If Mid(element1, 1, 1) = "G" Then
                            TestsToRequest = TestsToRequest + "|" + GetTRTestName(element1) + "^G"
                            Dim GroupTests2 As String = GetTestsFromGroup(Mid(element1, 2, Len(element1)))
                            For Each element2 In GroupTests2.Split(",")
                                If element2 <> "" Then
                                    If Mid(element2, 1, 1) = "G" Then
                                        TestsToRequest = TestsToRequest + "|" + GetTRTestName(element2) + "^G"
                                        Dim GroupTests3 As String = GetTestsFromGroup(Mid(element2, 2, Len(element2)))
                                        For Each element3 In GroupTests3.Split(",")
                                            If element3 <> "" Then
                                                If Mid(element3, 1, 1) = "G" Then
                                                    TestsToRequest = TestsToRequest + "|" + GetTRTestName(element3) + "^G"
                                                Else
                                                    TestsToRequest = TestsToRequest + "|" + GetTRTestName(element3) + "^T"
                                                End If

                                            End If
                                        Next
                                    Else
                                        TestsToRequest = TestsToRequest + "|" + GetTRTestName(element2) + "^T"
                                    End If
                                End If
                            Next
                        Else
                            TestsToRequest = TestsToRequest + "|" + GetTRTestName(element1) + "^T"
                        End If
                    End If
                Next

            Else

                If TestsToRequest = "" Then
                    ' Plain test codes in the grid carry no prefix, so "T" is added before the
                    ' name lookup.
                    TestsToRequest = GetTRTestName("T" & row.cells(0).value) + "^T"
                Else
                    TestsToRequest = TestsToRequest + "|" + GetTRTestName("T" & row.cells(0).value) + "^T"
                End If
            End If
        Next

        ' With an empty grid nothing is printed.
        If TestsToRequest <> "" Then

            Try
                If PrnLaser.Checked = True Then

                    ' Takes the first paper size named exactly "A5"; if the printer has none, its
                    ' default size stays.
                    For paperIndex As Integer = 0 To PrintDocument3.PrinterSettings.PaperSizes.Count - 1
                        If PrintDocument3.PrinterSettings.PaperSizes(paperIndex).PaperName = "A5" Then
                            PrintDocument3.DefaultPageSettings.PaperSize = PrintDocument3.PrinterSettings.PaperSizes(paperIndex)
                            Exit For
                        End If
                    Next

                    PrintDocument3.DefaultPageSettings.Landscape = False

                    PrintDocument3.Print()


                Else
                    PrintDocument4.PrinterSettings.PrinterName = My.Settings.BillPrinter
                    PrintDocument4.DefaultPageSettings.Landscape = False
                    ' PaperSize units are hundredths of an inch, so the slip is 3.2 inches wide
                    ' and grows 0.2 inch per entry: 5 entries give 200 + 5 × 20 = 300, i.e. 3
                    ' inches tall.
                    PrintDocument4.DefaultPageSettings.PaperSize = New System.Drawing.Printing.PaperSize("custom", 320, 200 + (TestsToRequest.Split("|").Count * 20))
                    PrintDocument4.Print()
                End If
            Catch ex As Exception
                ' Any printing error ends the attempt with just a message box.
                MsgBox(ex.Message, MsgBoxStyle.Information)
            End Try
        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The type, bill number and amount are set before Show so they are in place when the
        ' window opens.
        mdiform.SMSType = "THANKS"
        SMSStatus.SMSBillNo = TxtBill.Text
        SMSStatus.SMSBillAmount = Gtotal.Text
        SMSStatus.Show()
    End Sub

    ''' <summary>
    ''' Returns the Tests column only when the group's GroupCode is "pkg" (trimmed, any case),
    ''' otherwise "". If several rows match, the last one decides.
    ''' </summary>
    Private Function GetGTests(ByVal groupcode As String) As String
        Dim g11 As String = ""
        Dim TestList As String = ""

        Query1 = "SELECT `GroupName`,`Tests`,`GroupCode` " & _
                " FROM `" & mdiform.ClientID & "`.`TestGroup` " & _
                " Where `ID`=@ID;"
        Try

            cn1.Open()
            Dim cmd As New MySqlCommand(Query1, cn1)
            ' Every "G" is stripped to get the numeric id, e.g. "G14" becomes "14".
            cmd.Parameters.AddWithValue("@ID", groupcode.Replace("G", ""))
            read1 = cmd.ExecuteReader

            If read1.HasRows = True Then
                While read1.Read = True
                    If Trim(read1!GroupCode).ToLower = "pkg" Then
                        g11 = read1!Tests
                    Else
                        g11 = ""
                    End If
                End While

            End If
            read1.Close()
            cn1.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            'Dispose of the MySqlConnection
            cn1.Dispose()
        End Try

        Return g11

    End Function

    Private Sub PrnLaser_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrnLaser.CheckedChanged

    End Sub
End Class
