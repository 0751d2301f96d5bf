' Groups the tests of one bill by sample type, both for sending orders and for printing barcode
' labels. PrintBarcode reads the form-level strings IxberiaTests and Glucoses and looks up each
' test's codes and categories through GetTestCode and GetTestName. It fills a label string and a
' raw-item string for each group. When SendOrder is set, the raw strings go to CreateIxberiaOrder
' with a sample-type argument, and glucose choices are recorded through SaveOrderTrack. The label
' strings are then offered for printing through PrintThisBarcode, one group at a time, and both
' shared strings are cleared at the end.
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports System.Text
Partial Public Class FrmBill

    ''' <summary>
    ''' Sorts the bill's tests (IxberiaTests, each item "testId^...") into sample groups. When
    ''' SendOrder is set it sends one order per group and asks which glucose sample came first. It
    ''' then offers a label per group. Variables ending in 1 collect raw items passed to
    ''' CreateIxberiaOrder. The others collect upper-cased short codes printed on labels.
    ''' </summary>
    Private Sub PrintBarcode(sCount As Integer, SendOrder As Boolean)
        Dim orderSection As StringBuilder = New StringBuilder()
        ' Label strings hold codes and raw strings hold whole items, both joined by "|". The first
        ' entry in a string is assigned directly and later ones follow a "|" separator.
        Dim BioTestList As String = ""
        Dim HaemTestList As String = ""
        Dim UrineTestlist As String = ""
        Dim SemenTestlist As String = ""

        Dim MicroTestlist As String = ""

        Dim OutsourceTestlist As String = ""

        Dim otherTestList As String = ""

        Dim BioTestList1 As String = ""
        Dim HaemTestList1 As String = ""
        Dim UrineTestlist1 As String = ""
        Dim SemenTestlist1 As String = ""

        Dim OutsourceTestlist1 As String = ""

        Dim OtherTestList1 As String = ""

        ' Holds the glucose item the user picks as collected first. It stays empty for a single
        ' sample or a cancelled dialog, and that decides what the extra-sample loop below
        ' excludes.
        Dim OtherGlucose As String = ""

        ' Up to four further glucose samples, each sent as its own order with sample types "4" to
        ' "7". A fifth or later sample that matches GlucoseTests gets no slot.
        Dim MabtSam1 As String = ""
        Dim MabtSam2 As String = ""
        Dim MabtSam3 As String = ""
        Dim MabtSam4 As String = ""

        ' When orders are being sent, the items in Glucoses decide what joins the biochemistry
        ' group; the first "^" field of each item is its test id. Otherwise GetFirstOrder supplies
        ' that first test.
        If SendOrder Then
            If Glucoses.Split("|").Count > 0 Then
                ' A single sample goes straight into the biochemistry group and is tracked with
                ' "1".
                If Glucoses.Split("|").Count = 1 Then
                    If BioTestList <> "" Then
                        BioTestList = BioTestList & "|" & Mid(GetTestName("T" & Glucoses.Split("|")(0).Split("^")(0)), 1, 4).ToUpper
                        BioTestList1 = BioTestList1 & "|" & Glucoses.Split("|")(0)
                    Else
                        ' The label code is the first four characters of the test name,
                        ' upper-cased, so a name such as "Glucose Fasting" gives "GLUC".
                        BioTestList = Mid(GetTestName("T" & Glucoses.Split("|")(0).Split("^")(0)), 1, 4).ToUpper
                        BioTestList1 = Glucoses.Split("|")(0)
                    End If
                    SaveOrderTrack(Glucoses.Split("|")(0).Split("^")(0), "1")
                Else
                    ' With several samples, the dialog lists each one as "index:  name". The text
                    ' before ":" in the chosen entry is the array index used below, and because
                    ' the first entry is preselected, pressing OK without a change picks sample 0.
                    GlucoseSelect.ComboBox1.Items.Clear()
                    GlucoseSelect.Text = "Please Select First Glucose Sample Type Collected"
                    GlucoseSelect.Label1.Text = "Please Select First Glucose Sample Type Collected !!! Then Press OK To Continue"
                    Dim GlucoseSamples() As String = Glucoses.Split("|")
                    For i As Integer = 0 To GlucoseSamples.Count - 1
                        GlucoseSelect.ComboBox1.Items.Add(i & ":  " & GetTestName("T" & GlucoseSamples(i).Split("^")(0)))
                    Next
                    GlucoseSelect.ComboBox1.Text = GlucoseSelect.ComboBox1.Items(0)
                    GlucoseSelect.ShowDialog()
                    ' Only an OK result adds the chosen sample to the biochemistry group. Any
                    ' other result leaves OtherGlucose empty, so every sample is then considered
                    ' for the extra slots.
                    If GlucoseSelect.DialogResult = Windows.Forms.DialogResult.OK Then
                        If BioTestList <> "" Then
                            BioTestList = BioTestList & "|" & Mid(GetTestName("T" & GlucoseSamples(GlucoseSelect.ComboBox1.Text.Split(":")(0)).Split("^")(0)), 1, 4).ToUpper
                            BioTestList1 = BioTestList1 & "|" & GlucoseSamples(GlucoseSelect.ComboBox1.Text.Split(":")(0))
                        Else
                            BioTestList = Mid(GetTestName("T" & GlucoseSamples(GlucoseSelect.ComboBox1.Text.Split(":")(0)).Split("^")(0)), 1, 4).ToUpper
                            BioTestList1 = GlucoseSamples(GlucoseSelect.ComboBox1.Text.Split(":")(0))
                        End If
                        SaveOrderTrack(GlucoseSamples(GlucoseSelect.ComboBox1.Text.Split(":")(0)).Split("^")(0), "1")
                        OtherGlucose = GlucoseSamples(GlucoseSelect.ComboBox1.Text.Split(":")(0))
                    End If
                    ' Removing the chosen sample together with its trailing "|" keeps it out of
                    ' the extra samples. If it was the last entry there is no trailing "|", so the
                    ' check below still excludes it. With none chosen, nothing is removed.
                    Dim GlucoseString As String = If(OtherGlucose = "", Glucoses, Glucoses.Replace(OtherGlucose & "|", ""))
                    ' Example: with Glucoses "A^x|B^y|C^z" and "B^y" chosen, the string becomes
                    ' "A^x|C^z". A then C fill MabtSam1 and MabtSam2, tracked "4" and "5", if
                    ' their ids are in GlucoseTests.
                    For Each Samps As String In GlucoseString.Split("|")
                        If Samps <> OtherGlucose Then
                            If GlucoseTests.Contains(Samps.Split("^")(0)) Then
                                If MabtSam1 = "" Then
                                    MabtSam1 = Samps
                                    SaveOrderTrack(Samps.Split("^")(0), "4")
                                ElseIf MabtSam2 = "" Then
                                    MabtSam2 = Samps
                                    SaveOrderTrack(Samps.Split("^")(0), "5")
                                ElseIf MabtSam3 = "" Then
                                    MabtSam3 = Samps
                                    SaveOrderTrack(Samps.Split("^")(0), "6")
                                ElseIf MabtSam4 = "" Then
                                    MabtSam4 = Samps
                                    SaveOrderTrack(Samps.Split("^")(0), "7")
                                End If
                            End If
                        End If
                    Next
                End If
            End If
            ' Cleared here so the samples are not sent again; the end of the method clears it as
            ' well for the path that sends no orders.
            Glucoses = ""
        Else
            If BioTestList <> "" Then
                ' GetFirstOrder is called once for the label and again for the raw list, so both
                ' calls must return the same test id for the two strings to agree.
                BioTestList = BioTestList & "|" & Mid(GetTestName("T" & GetFirstOrder), 1, 4).ToUpper
                BioTestList1 = BioTestList1 & "|" & GetFirstOrder()
            Else
                BioTestList = Mid(GetTestName("T" & GetFirstOrder), 1, 4).ToUpper
                BioTestList1 = GetFirstOrder()
            End If
        End If


        ' Each bill item has the form "testId^...". Only the id before the first "^" drives the
        ' lookup, while the whole item is what goes into the raw strings.
        For Each item As String In IxberiaTests.Split("|")
            Dim Ecode As String
            ' These ids skip GetTestCode and get a fixed entry. Its category "PAGE BREAK" routes
            ' them into the biochemistry group with the label code "PGB".
            If item.Split("^")(0) = "293" Or item.Split("^")(0) = "688" Or item.Split("^")(0) = "689" Or item.Split("^")(0) = "690" Or item.Split("^")(0) = "691" Or item.Split("^")(0) = "692" Or item.Split("^")(0) = "G355" Then
                Ecode = "PGB,PAGE BREAK,"
            Else
                ' GetTestCode can return several "|"-separated entries of the form
                ' "code,category,...", and each entry is classified separately below.
                Ecode = GetTestCode(item.Split("^")(0))
            End If

            For Each Ordcode As String In Ecode.Split("|")
                If Ordcode <> "" Then
                    ' Each non-empty entry needs at least one comma, because field 1, the
                    ' category, is read. Categories are compared upper-cased, so the case of the
                    ' stored text does not matter.
                    If Ordcode.Split(",")(1).ToUpper = "BIOCHEMISTRY" Or Ordcode.Split(",")(1).ToUpper = "SEROLOGY" Or Ordcode.Split(",")(1).ToUpper = "ENDOCRINOLOGY" Or Ordcode.Split(",")(1).ToUpper = "INFECTIOUS" Or Ordcode.Split(",")(1).ToUpper = "KIDNEY FUNCTION TEST" Or Ordcode.Split(",")(1).ToUpper = "HORMONES" Or Ordcode.Split(",")(1).ToUpper = "IMMUNOLOGY" Or Ordcode.Split(",")(1).ToUpper = "LIVER FUNCTION TEST" Or Ordcode.Split(",")(1).ToUpper = "ELECTROLYTES" Or Ordcode.Split(",")(1).ToUpper = "PAGE BREAK" Then
                        If BioTestList <> "" Then
                            ' Contains is a substring test on the joined label string, so a code
                            ' that is already present, or contained in an earlier code, is not
                            ' added twice. The raw item is appended either way, once for each
                            ' matching entry.
                            If Not BioTestList.Contains(Ordcode.Split(",")(0).ToUpper) Then
                                ' Test 633 shares the biochemistry label, but its raw item goes to
                                ' OtherTestList1, which is sent as a separate order with sample
                                ' type "9".
                                If item.Split("^")(0) = "633" Then
                                    BioTestList = BioTestList & "|" & Ordcode.Split(",")(0).ToUpper
                                    OtherTestList1 = OtherTestList1 & "|" & item
                                Else
                                    BioTestList = BioTestList & "|" & Ordcode.Split(",")(0).ToUpper
                                    BioTestList1 = BioTestList1 & "|" & item
                                End If
                            Else
                                If item.Split("^")(0) = "633" Then
                                    OtherTestList1 = OtherTestList1 & "|" & item
                                Else
                                    BioTestList1 = BioTestList1 & "|" & item
                                End If
                            End If
                        Else
                            If item.Split("^")(0) = "633" Then
                                BioTestList = Ordcode.Split(",")(0).ToUpper
                                OtherTestList1 = item
                            Else
                                BioTestList = Ordcode.Split(",")(0).ToUpper
                                BioTestList1 = item
                            End If
                        End If
                    ElseIf Ordcode.Split(",")(1).ToUpper = "HAEMATOLOGY" Or Ordcode.Split(",")(1).ToUpper = "" Then ' Haematology
                        If HaemTestList <> "" Then
                            If Not HaemTestList.Contains(Ordcode.Split(",")(0).ToUpper) Then
                                HaemTestList = HaemTestList & "|" & Ordcode.Split(",")(0).ToUpper
                            End If
                            HaemTestList1 = HaemTestList1 & "|" & item
                        Else
                            HaemTestList = Ordcode.Split(",")(0).ToUpper
                            HaemTestList1 = item
                        End If
                    ElseIf Ordcode.Split(",")(1).ToUpper.Contains("URINE") Then ' Urine
                        If UrineTestlist <> "" Then
                            If Not UrineTestlist.Contains(Ordcode.Split(",")(0).ToUpper) Then
                                UrineTestlist = UrineTestlist & "|" & Ordcode.Split(",")(0).ToUpper
                            End If
                            SemenTestlist1 = SemenTestlist1 & "|" & item
                        Else
                            UrineTestlist = Ordcode.Split(",")(0).ToUpper
                            ' SemenTestlist1 may already hold items from another of those three
                            ' categories, so the first urine entry checks it before assigning.
                            If Not SemenTestlist1 = "" Then
                                SemenTestlist1 = SemenTestlist1 & "|" & item
                            Else
                                SemenTestlist1 = item
                            End If
                        End If
                    ElseIf Ordcode.Split(",")(1).ToUpper = "SEMEN ANALYSIS" Or Ordcode.Split(",")(1).ToUpper = "STOOL ANALYSIS" Then ' Semen Analysis
                        If SemenTestlist <> "" Then
                            If Not SemenTestlist.Contains(Ordcode.Split(",")(0).ToUpper) Then
                                SemenTestlist = SemenTestlist & "|" & Ordcode.Split(",")(0).ToUpper
                            End If
                            SemenTestlist1 = SemenTestlist1 & "|" & item
                        Else
                            SemenTestlist = Ordcode.Split(",")(0).ToUpper
                            If Not SemenTestlist1 = "" Then
                                SemenTestlist1 = SemenTestlist1 & "|" & item
                            Else
                                SemenTestlist1 = item
                            End If
                        End If
                    ElseIf Ordcode.Split(",")(1).ToUpper = "MICROBIOLOGY" Or Ordcode.Split(",")(1).ToUpper = "CULTURE" Then ' Microbio 
                        If MicroTestlist <> "" Then
                            If Not MicroTestlist.Contains(Ordcode.Split(",")(0).ToUpper) Then
                                MicroTestlist = MicroTestlist & "|" & Ordcode.Split(",")(0).ToUpper
                            End If
                            SemenTestlist1 = SemenTestlist1 & "|" & item
                        Else
                            MicroTestlist = Ordcode.Split(",")(0).ToUpper
                            If Not SemenTestlist1 = "" Then
                                SemenTestlist1 = SemenTestlist1 & "|" & item
                            Else
                                SemenTestlist1 = item
                            End If
                        End If
                    ElseIf Ordcode.Split(",")(1).ToUpper = "BIOLINE" Or Ordcode.Split(",")(1).ToUpper = "THYROCARE" Or Ordcode.Split(",")(1).ToUpper = "PATHCARE" Then 'Out Sources
                        If OutsourceTestlist <> "" Then
                            If Not OutsourceTestlist.Contains(Ordcode.Split(",")(0).ToUpper) Then
                                OutsourceTestlist = OutsourceTestlist & "|" & Ordcode.Split(",")(0).ToUpper
                            End If
                            OutsourceTestlist1 = OutsourceTestlist1 & "|" & item
                        Else
                            OutsourceTestlist = Ordcode.Split(",")(0).ToUpper
                            OutsourceTestlist1 = item
                        End If
                    ElseIf Ordcode.Split(",")(1).ToUpper <> "PACKAGE" And Ordcode.Split(",")(1).ToUpper <> "PKG" Then
                        If otherTestList <> "" Then
                            If Not otherTestList.Contains(Ordcode.Split(",")(0).ToUpper) Then
                                otherTestList = otherTestList & "|" & Ordcode.Split(",")(0).ToUpper
                            End If
                            UrineTestlist1 = UrineTestlist1 & "|" & item
                        Else
                            otherTestList = Ordcode.Split(",")(0).ToUpper
                            UrineTestlist1 = item
                        End If
                    End If
                End If
            Next
        Next

        ' Orders go out in a fixed sequence of sample types: 0, 3, 4 to 7, 9, 1, 8, 2. Each uses
        ' the same bill number, patient fields and doctor, and is sent only for a group that
        ' collected at least one item.
        If SendOrder Then

            If Not OutsourceTestlist1 = "" Then
                CreateIxberiaOrder(ActBillNumber, OutsourceTestlist1, LblCid.Text, ThisTitle, ThisName, ThisAge, ThisSex, cbodr.Text, "0")

            End If


            If Not BioTestList1 = "" Then
                CreateIxberiaOrder(ActBillNumber, BioTestList1, LblCid.Text, ThisTitle, ThisName, ThisAge, ThisSex, cbodr.Text, "3")


            End If
            If MabtSam1 <> "" Then
                CreateIxberiaOrder(ActBillNumber, MabtSam1, LblCid.Text, ThisTitle, ThisName, ThisAge, ThisSex, cbodr.Text, "4")


            End If
            If MabtSam2 <> "" Then
                CreateIxberiaOrder(ActBillNumber, MabtSam2, LblCid.Text, ThisTitle, ThisName, ThisAge, ThisSex, cbodr.Text, "5")


            End If
            If MabtSam3 <> "" Then
                CreateIxberiaOrder(ActBillNumber, MabtSam3, LblCid.Text, ThisTitle, ThisName, ThisAge, ThisSex, cbodr.Text, "6")


            End If
            If MabtSam4 <> "" Then
                CreateIxberiaOrder(ActBillNumber, MabtSam4, LblCid.Text, ThisTitle, ThisName, ThisAge, ThisSex, cbodr.Text, "7")


            End If
            If Not OtherTestList1 = "" Then
                CreateIxberiaOrder(ActBillNumber, OtherTestList1, LblCid.Text, ThisTitle, ThisName, ThisAge, ThisSex, cbodr.Text, "9")

            End If


            If Not HaemTestList1 = "" Then
                CreateIxberiaOrder(ActBillNumber, HaemTestList1, LblCid.Text, ThisTitle, ThisName, ThisAge, ThisSex, cbodr.Text, "1")

            End If
            If Not UrineTestlist1 = "" Then
                CreateIxberiaOrder(ActBillNumber, UrineTestlist1, LblCid.Text, ThisTitle, ThisName, ThisAge, ThisSex, cbodr.Text, "8")

            End If
            If Not SemenTestlist1 = "" Then
                CreateIxberiaOrder(ActBillNumber, SemenTestlist1, LblCid.Text, ThisTitle, ThisName, ThisAge, ThisSex, cbodr.Text, "2")

            End If

        End If

        ' Labels are offered only when the main form's BarcodePrinting setting is exactly "yes".
        ' Each non-empty label group gets its own Yes/No prompt, whether or not orders were sent.
        If mdiform.BarcodePrinting = "yes" Then
            If Not BioTestList = "" Then
                Dim btnresult = MsgBox("Do you want to Print Barcode For Biochemistry Tests ?", vbYesNo)
                If btnresult = vbYes Then
                    ' The sample ID is a group digit, then the last four characters of
                    ' BioLineCode, then the trimmed bill number. With BioLineCode "LAB1234" and
                    ' bill " 57" this gives "3123457", and Substring throws if BioLineCode is
                    ' shorter than four characters.
                    Dim samID As String = "3" + mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) + Trim(TxtBill.Text)
                    ' The first six characters of the date label are printed. The biochemistry
                    ' codes are printed in full, unlike the urine, microbiology, semen/stool and
                    ' catch-all groups, which are cut to 25 characters.
                    PrintThisBarcode(Mid(LblDate.Text, 1, 6), LblName.Text, LblAge.Text, samID, BioTestList, "|PKG", 1)
                End If
            End If
            If Not HaemTestList = "" Then
                Dim btnresult = MsgBox("Do you want to Print Barcode For Haematology Tests ?", vbYesNo)
                If btnresult = vbYes Then
                    Dim samID As String = "1" + mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) + Trim(TxtBill.Text)
                    PrintThisBarcode(Mid(LblDate.Text, 1, 6), LblName.Text, LblAge.Text, samID, HaemTestList, "ESR", 1)
                End If
                ' CBC is matched as a substring of the joined haematology codes. When it is
                ' present, a second label reading "ESR" is offered with the same sample ID as the
                ' haematology label.
                If HaemTestList.Contains("CBC") Then
                    Dim result = MsgBox("Do you want to Print Barcode For ESR ?", vbYesNo)
                    If result = vbYes Then
                        Dim samID As String = "1" + mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) + Trim(TxtBill.Text)
                        PrintThisBarcode(Mid(LblDate.Text, 1, 6), LblName.Text, LblAge.Text, samID, "ESR", "", 1)
                    End If
                End If
            End If
            If Not UrineTestlist = "" Then
                Dim btnresult = MsgBox("Do you want to Print Barcode For Urine Analysis Tests ?", vbYesNo)
                If btnresult = vbYes Then
                    Dim samID As String = "2" + mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) + Trim(TxtBill.Text)
                    ' Mid keeps only the first 25 characters of the joined codes, which can cut a
                    ' code part way through.
                    PrintThisBarcode(Mid(LblDate.Text, 1, 6), LblName.Text, LblAge.Text, samID, Mid(UrineTestlist, 1, 25), "", 1)
                End If
            End If
            If Not MicroTestlist = "" Then
                Dim btnresult = MsgBox("Do you want to Print Barcode For Microbiology Tests ?", vbYesNo)
                If btnresult = vbYes Then
                    ' Microbiology, urine and semen/stool labels all use the prefix "2", so they
                    ' carry the same sample ID, just as their items share one order.
                    Dim samID As String = "2" + mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) + Trim(TxtBill.Text)
                    PrintThisBarcode(Mid(LblDate.Text, 1, 6), LblName.Text, LblAge.Text, samID, Mid(MicroTestlist, 1, 25), "", 1)
                End If
            End If

            If Not OutsourceTestlist = "" Then
                Dim btnresult = MsgBox("Do you want to Print Barcode For Outsource Tests ?", vbYesNo)
                If btnresult = vbYes Then
                    ' Outsource IDs use the fixed prefix "N70" and only the last two characters of
                    ' BioLineCode. With "LAB1234" and bill "57" this gives "N703457".
                    Dim samID As String = "N70" + mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 2) + Trim(TxtBill.Text)
                    PrintThisBarcode(Mid(LblDate.Text, 1, 6), LblName.Text, LblAge.Text, samID, OutsourceTestlist, "", 1)
                End If
            End If
            If Not SemenTestlist = "" Then
                Dim btnresult = MsgBox("Do you want to Print Barcode For Semen / Stool Analysis Tests ?", vbYesNo)
                If btnresult = vbYes Then
                    Dim samID As String = "2" + mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) + Trim(TxtBill.Text)
                    PrintThisBarcode(Mid(LblDate.Text, 1, 6), LblName.Text, LblAge.Text, samID, Mid(SemenTestlist, 1, 25), "", 1)
                End If
            End If

            If Not otherTestList = "" Then
                ' The prompt shows the joined codes themselves, because this group has no fixed
                ' name.
                Dim btnresult = MsgBox("Do you want to Print Barcode For " & otherTestList & " Tests ?", vbYesNo)
                If btnresult = vbYes Then
                    Dim samID As String = "8" + mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) + Trim(TxtBill.Text)
                    PrintThisBarcode(Mid(LblDate.Text, 1, 6), LblName.Text, LblAge.Text, samID, Mid(otherTestList, 1, 25), "", 1)
                End If
            End If
        End If

        BioTestList = ""
        HaemTestList = ""
        UrineTestlist = ""
        SemenTestlist = ""
        MicroTestlist = ""
        otherTestList = ""
        OutsourceTestlist = ""


        ' The shared input strings are cleared so the next bill starts empty, which means
        ' IxberiaTests and Glucoses must be filled again before the next call.
        IxberiaTests = ""
        Glucoses = ""

    End Sub
End Class
