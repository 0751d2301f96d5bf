' Sorts the current bill's tests into sample groups, creates one order per non-empty group and,
' when barcode printing is enabled, prints one tube label per group. Glucose entries come first: a
' single entry joins the biochemistry group, while several make the user pick the sample collected
' now, and the remaining listed glucose tests fill up to four timed slots. Each entry of
' IxberiaTests is then resolved to code and department records, and the department decides which
' label caption and which order list it joins. Glucoses and IxberiaTests are shared fields read
' here and emptied, so they must be filled before each call.
Imports torreBex.MySqlHelper
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports MySql.Data.Types
Imports System.Text.RegularExpressions 'For REGULAR EXPRESSION FUNCTIONS
Imports System.Drawing.Printing  'TO GET ACCESS TO PRINTER IN THE COMPUTER
Imports System.IO.Ports 'To access com ports
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Font
Imports System.Data.SqlClient
Imports System.Math
Imports ThoughtWorks

Partial Public Class customer1
    Inherits Form

    Private Sub PrintBarcode(ByVal sCount As Integer) 'Print Barcode Label if label option is selected
        ' Label strings hold uppercased test codes joined by "|" for the printed caption. The
        ' order strings hold raw test entries, also joined by "|", for CreateNeethiOrder. These
        ' are DPrint, CBCPrint, OtherPrint, GPrint, CovidPrint and PrintingTests; the four glucose
        ' slots hold one entry each.
        Dim DPrint, BioPrint, SeroPrint, EndPrint, InfectPrint, KidneyPrint, HormonesPrint, OtherPrint, UPrint, SpPrint, MPrint, GPrint, APrint, NeethiPrint, CovidPrint, CBCPrint, GSelected As String 'For different Test Types
        DPrint = "" : BioPrint = "" : SeroPrint = "" : EndPrint = "" : InfectPrint = "" : KidneyPrint = "" : HormonesPrint = "" : OtherPrint = "" : UPrint = "" : SpPrint = "" : MPrint = "" : GPrint = "" : APrint = "" : NeethiPrint = "" : GSelected = ""
        CovidPrint = "" : CBCPrint = ""
        Dim PrintingTests As String
        Dim i As Integer
        PrintingTests = ""
        i = 0
        ' An empty Glucoses still splits into one empty entry, so the single-entry branch below
        ' runs in that case too.
        If Glucoses.Split(New Char() {"|"c}).Count > 0 Then
            If Glucoses.Split(New Char() {"|"c}).Count = 1 Then

                ' Only the first four characters of the test name, uppercased, go on the label.
                ' The full entry goes to DPrint.
                If BioPrint <> "" Then : BioPrint = BioPrint + "|" + Mid(GetTestName("T" + Glucoses.Split(New Char() {"|"c})(0).Split(New Char() {"^"c})(0)), 1, 4).ToUpper
                    DPrint = DPrint + "|" + Glucoses.Split(New Char() {"|"c})(0)
                Else : BioPrint = Mid(GetTestName("T" + Glucoses.Split(New Char() {"|"c})(0).Split(New Char() {"^"c})(0)), 1, 4).ToUpper
                    DPrint = Glucoses.Split(New Char() {"|"c})(0)
                End If
                ' Track code 1 is saved for the chosen glucose, while its order is later created
                ' under group 3 together with DPrint.
                SaveOrderTrack(Glucoses.Split(New Char() {"|"c})(0).Split(New Char() {"^"c})(0), "1")
            Else
                ' The dialog's list is cleared first so items from an earlier bill do not remain.
                GlucoseSelect.ComboBox1.Items.Clear()
                GlucoseSelect.Text = "Please Select Glucose Sample Type Collected Now"
                GlucoseSelect.Label1.Text = "Please Select Glucose Sample Type Collected Now !!! Then Press OK To Continue"
                Dim j1 As Integer = 0
                Dim GlucoseArray() As String = Glucoses.Split(New Char() {"|"c})
                For k As Integer = 0 To GlucoseArray.Count - 1
                    ' Each item is prefixed with its array index and a colon, such as "2:  name".
                    ' The choice maps back to GlucoseArray by parsing the text before the first
                    ' colon.
                    GlucoseSelect.ComboBox1.Items.Add(k & ":  " & GetTestName("T" & GlucoseArray(k).Split(New Char() {"^"c})(0)))
                Next
                ' The first entry is preselected, so pressing OK without changing the choice picks
                ' entry 0.
                GlucoseSelect.ComboBox1.Text = GlucoseSelect.ComboBox1.Items.Item(0)
                GlucoseSelect.ShowDialog()
                ' On any other result nothing is chosen and GSelected stays empty. No glucose
                ' entry then reaches the biochemistry label or DPrint, and every listed glucose
                ' test is offered to the timed slots.
                If GlucoseSelect.DialogResult = Windows.Forms.DialogResult.OK Then
                    If BioPrint <> "" Then : BioPrint = BioPrint + "|" + Mid(GetTestName("T" + GlucoseArray(CInt(GlucoseSelect.ComboBox1.Text.Split(":"c)(0))).Split(New Char() {"^"c})(0)), 1, 4).ToUpper
                        DPrint = DPrint + "|" + GlucoseArray(CInt(GlucoseSelect.ComboBox1.Text.Split(":"c)(0)))
                    Else : BioPrint = Mid(GetTestName("T" + GlucoseArray(CInt(GlucoseSelect.ComboBox1.Text.Split(":"c)(0))).Split(New Char() {"^"c})(0)), 1, 4).ToUpper
                        DPrint = GlucoseArray(CInt(GlucoseSelect.ComboBox1.Text.Split(":"c)(0)))
                    End If
                    SaveOrderTrack(GlucoseArray(CInt(GlucoseSelect.ComboBox1.Text.Split(":"c)(0))).Split(New Char() {"^"c})(0), "1")
                    ' The raw entry is kept so it can be excluded from the timed slots below.
                    GSelected = GlucoseArray(CInt(GlucoseSelect.ComboBox1.Text.Split(":"c)(0)))
                End If
                ' Only the selected entry followed by "|" is removed here, so a selected last
                ' entry stays in GNew; the check below skips it by exact match. With none
                ' selected, nothing is removed.
                Dim GNew = If(GSelected = "", Glucoses, Glucoses.Replace(GSelected + "|", ""))
                ' Leftover entries fill the slots in list order. For example, three remaining
                ' glucose tests go to EndPrint, InfectPrint and KidneyPrint with track codes 4, 5
                ' and 6. Entries after the fourth are not used, and neither are those whose id
                ' GlucoseTests does not contain.
                For Each GSingle In GNew.Split(New Char() {"|"c})
                    If GSingle <> GSelected Then
                        If GlucoseTests.Contains(GSingle.Split(New Char() {"^"c})(0)) Then
                            If EndPrint = "" Then : EndPrint = GSingle : SaveOrderTrack(GSingle.Split(New Char() {"^"c})(0), "4") 'Glucose GTT 30 Minutes
                            ElseIf InfectPrint = "" Then : InfectPrint = GSingle : SaveOrderTrack(GSingle.Split(New Char() {"^"c})(0), "5") 'Glucose GTT 1 Hour
                            ElseIf KidneyPrint = "" Then : KidneyPrint = GSingle : SaveOrderTrack(GSingle.Split(New Char() {"^"c})(0), "6") 'Glucose GTT 2 Hour
                            ElseIf HormonesPrint = "" Then : HormonesPrint = GSingle : SaveOrderTrack(GSingle.Split(New Char() {"^"c})(0), "7") 'Glucose GTT 3 Hour
                            End If
                        End If
                    End If
                Next
            End If
        End If
        ' Cleared before the department loop, whether or not a glucose entry was chosen.
        Glucoses = ""
        For Each test As String In IxberiaTests.Split(New Char() {"|"c})
            Dim tName As String 'Name of the test
            Select Case test.Split(New Char() {"^"c})(0)
                ' These ids skip the lookup and act as a single PAGE BREAK record. The
                ' biochemistry branch below picks that record up, putting PGB on the label.
                Case "293", "688", "689", "690", "691", "692", "G355"
                    tName = "PGB,PAGE BREAK,"
                Case Else
                    ' The result is read as "|"-separated records of "code,department,...". Every
                    ' non-empty record needs at least two comma fields, or indexing field 1
                    ' throws.
                    tName = GetTestCode(test.Split(New Char() {"^"c})(0))
            End Select
            For Each SingleTest In tName.Split(New Char() {"|"c})
                If SingleTest <> "" Then
                    ' Matching uses the uppercased second field. The test is appended to its order
                    ' list once per matching record, so a test whose lookup returns two records is
                    ' listed twice.
                    If SingleTest.Split(New Char() {","c})(1).ToUpper = "BIOCHEMISTRY" Or SingleTest.Split(New Char() {","c})(1).ToUpper = "SEROLOGY" Or SingleTest.Split(New Char() {","c})(1).ToUpper = "ENDOCRINOLOGY" Or SingleTest.Split(New Char() {","c})(1).ToUpper = "INFECTIOUS" Or SingleTest.Split(New Char() {","c})(1).ToUpper = "KIDNEY FUNCTION TEST" Or SingleTest.Split(New Char() {","c})(1).ToUpper = "HORMONES" Or SingleTest.Split(New Char() {","c})(1).ToUpper = "IMMUNOLOGY" Or SingleTest.Split(New Char() {","c})(1).ToUpper = "LIVER FUNCTION TEST" Or SingleTest.Split(New Char() {","c})(1).ToUpper = "ELECTROLYTES" Or SingleTest.Split(New Char() {","c})(1).ToUpper = "PAGE BREAK" Then 'join all the Biochemistry machine tests
                        If BioPrint <> "" Then
                            ' The duplicate check is a substring test on the joined caption, so a
                            ' code already contained in a longer listed code is not added again.
                            ' The test still goes to its order list.
                            If BioPrint.Contains(SingleTest.Split(New Char() {","c})(0).ToUpper) = False Then
                                ' Test 633 shares the biochemistry label but is ordered
                                ' separately, under group 9, through CovidPrint.
                                If test.Split(New Char() {"^"c})(0) = "633" Then 'For Covid Test
                                    BioPrint = BioPrint + "|" + SingleTest.Split(New Char() {","c})(0).ToUpper : CovidPrint = CovidPrint + "|" + test
                                Else : BioPrint = BioPrint + "|" + SingleTest.Split(New Char() {","c})(0).ToUpper : DPrint = DPrint + "|" + test
                                End If
                            Else
                                If test.Split(New Char() {"^"c})(0) = "633" Then : CovidPrint = CovidPrint + "|" + test
                                Else : DPrint = DPrint + "|" + test
                                End If
                            End If
                        Else
                            If test.Split(New Char() {"^"c})(0) = "633" Then : BioPrint = SingleTest.Split(New Char() {","c})(0).ToUpper : CovidPrint = test
                            Else : BioPrint = SingleTest.Split(New Char() {","c})(0).ToUpper : DPrint = test
                            End If
                        End If
                    ElseIf SingleTest.Split(New Char() {","c})(1).ToUpper = "HAEMATOLOGY" Or SingleTest.Split(New Char() {","c})(1).ToUpper = "" Then
                        If SeroPrint <> "" Then
                            If SeroPrint.Contains(SingleTest.Split(New Char() {","c})(0).ToUpper) = False Then : SeroPrint = SeroPrint + "|" + SingleTest.Split(New Char() {","c})(0).ToUpper : End If
                            CBCPrint = CBCPrint + "|" + test
                        Else : SeroPrint = SingleTest.Split(New Char() {","c})(0).ToUpper : CBCPrint = test
                        End If
                    ElseIf SingleTest.Split(New Char() {","c})(1).ToUpper.Contains("URINE") Then 'Urine Print
                        ' Urine, semen/stool and microbiology keep separate captions but share
                        ' OtherPrint, so they become one order under group 2.
                        If UPrint <> "" Then
                            If UPrint.Contains(SingleTest.Split(New Char() {","c})(0).ToUpper) = False Then : UPrint = UPrint + "|" + SingleTest.Split(New Char() {","c})(0).ToUpper : End If
                            OtherPrint = OtherPrint + "|" + test
                        Else : UPrint = SingleTest.Split(New Char() {","c})(0).ToUpper
                            If OtherPrint <> "" Then : OtherPrint = OtherPrint + "|" + test
                            Else : OtherPrint = test
                            End If
                        End If
                    ElseIf SingleTest.Split(New Char() {","c})(1).ToUpper = "SEMEN ANALYSIS" Or SingleTest.Split(New Char() {","c})(1).ToUpper = "STOOL ANALYSIS" Then 'OtherPrint
                        If SpPrint <> "" Then
                            If SpPrint.Contains(SingleTest.Split(New Char() {","c})(0).ToUpper) = False Then : SpPrint = SpPrint + "|" + SingleTest.Split(New Char() {","c})(0).ToUpper : End If
                            OtherPrint = OtherPrint + "|" + test
                        Else : SpPrint = SingleTest.Split(New Char() {","c})(0).ToUpper
                            If OtherPrint <> "" Then : OtherPrint = OtherPrint + "|" + test
                            Else
                                OtherPrint = test
                            End If
                        End If
                    ElseIf SingleTest.Split(New Char() {","c})(1).ToUpper = "MICROBIOLOGY" Or SingleTest.Split(New Char() {","c})(1).ToUpper = "CULTURE" Then 'OtherPrint
                        If MPrint <> "" Then
                            If MPrint.Contains(SingleTest.Split(New Char() {","c})(0).ToUpper) = False Then : MPrint = MPrint + "|" + SingleTest.Split(New Char() {","c})(0).ToUpper : End If
                            OtherPrint = OtherPrint + "|" + test
                        Else : MPrint = SingleTest.Split(New Char() {","c})(0).ToUpper
                            If OtherPrint <> "" Then : OtherPrint = OtherPrint + "|" + test
                            Else
                                OtherPrint = test
                            End If
                        End If
                    ElseIf SingleTest.Split(New Char() {","c})(1).ToUpper = "BIOLINE" Or SingleTest.Split(New Char() {","c})(1).ToUpper = "THYROCARE" Or SingleTest.Split(New Char() {","c})(1).ToUpper = "PATHCARE" Then 'NeethiPrint
                        ' These three departments collect codes in NeethiPrint for the label and
                        ' entries in GPrint, which is ordered under group 0.
                        If NeethiPrint <> "" Then
                            If NeethiPrint.Contains(SingleTest.Split(New Char() {","c})(0).ToUpper) = False Then : NeethiPrint = NeethiPrint + "|" + SingleTest.Split(New Char() {","c})(0).ToUpper : End If
                            GPrint = GPrint + "|" + test
                        Else : NeethiPrint = SingleTest.Split(New Char() {","c})(0).ToUpper
                            GPrint = test
                        End If
                    Else 'AllPrint
                        ' All remaining departments go to APrint and PrintingTests, except PACKAGE
                        ' and PKG records, which are skipped entirely.
                        If SingleTest.Split(New Char() {","c})(1).ToUpper <> "PACKAGE" And SingleTest.Split(New Char() {","c})(1).ToUpper <> "PKG" Then
                            If APrint <> "" Then
                                If APrint.Contains(SingleTest.Split(New Char() {","c})(0).ToUpper) = False Then : APrint = APrint + "|" + SingleTest.Split(New Char() {","c})(0).ToUpper : End If
                                PrintingTests = PrintingTests + "|" + test
                            Else : APrint = SingleTest.Split(New Char() {","c})(0).ToUpper : PrintingTests = test
                            End If
                        End If
                    End If
                End If
            Next
        Next
        Dim Age1 = ""
        Dim Age2 = ""
        ' With CusAge "25" and CusMonth "3" the result is "25Y / 3". A blank or zero age with
        ' month "3" gives just "3". Val turns non-numeric age text into 0.
        If Val(Trim(CusAge.Text)) <> 0 Then
            Age1 = Trim(CusAge.Text) + "Y"
        Else : Age1 = ""
        End If
        If Trim(CusMonth.Text) <> "" Then
            If Age1 = "" Then : Age2 = Trim(CusMonth.Text)
            Else : Age2 = " / " + Trim(CusMonth.Text)
            End If
        Else : Age2 = ""
        End If
        Dim Years = Age1 + Age2
        ' One order is created per non-empty group, each with a group code: 0 for GPrint, 3 for
        ' DPrint, 4 to 7 for the glucose slots, 9 for CovidPrint, 1 for CBCPrint, 8 for
        ' PrintingTests and 2 for OtherPrint.
        If GPrint <> "" Then : CreateNeethiOrder(ActBillNumber, GPrint, CusID.Text, CusTitle.Text, CusName.Text, Years, cboSex.Text, cbodr.Text, "0") 'Create Neethi Order for Bioline, Thyrocare and Pathcare Tests
        End If
        If DPrint <> "" Then : CreateNeethiOrder(ActBillNumber, DPrint, CusID.Text, CusTitle.Text, CusName.Text, Years, cboSex.Text, cbodr.Text, "3") 'Create Neethi Order for Biochemistry Tests GLUCOSE
        End If
        If EndPrint <> "" Then : CreateNeethiOrder(ActBillNumber, EndPrint, CusID.Text, CusTitle.Text, CusName.Text, Years, cboSex.Text, cbodr.Text, "4") 'Create Neethi Order for Biochemistry Tests  GLUCOSE
        End If
        If InfectPrint <> "" Then : CreateNeethiOrder(ActBillNumber, InfectPrint, CusID.Text, CusTitle.Text, CusName.Text, Years, cboSex.Text, cbodr.Text, "5") 'Create Neethi Order for Biochemistry Tests  GLUCOSE
        End If
        If KidneyPrint <> "" Then : CreateNeethiOrder(ActBillNumber, KidneyPrint, CusID.Text, CusTitle.Text, CusName.Text, Years, cboSex.Text, cbodr.Text, "6") 'Create Neethi Order for Biochemistry Tests  GLUCOSE
        End If
        If HormonesPrint <> "" Then : CreateNeethiOrder(ActBillNumber, HormonesPrint, CusID.Text, CusTitle.Text, CusName.Text, Years, cboSex.Text, cbodr.Text, "7") 'Create Neethi Order for Biochemistry Tests  GLUCOSE
        End If
        If CovidPrint <> "" Then : CreateNeethiOrder(ActBillNumber, CovidPrint, CusID.Text, CusTitle.Text, CusName.Text, Years, cboSex.Text, cbodr.Text, "9") 'Create Neethi Order for Biochemistry Tests  COVID
        End If
        If CBCPrint <> "" Then : CreateNeethiOrder(ActBillNumber, CBCPrint, CusID.Text, CusTitle.Text, CusName.Text, Years, cboSex.Text, cbodr.Text, "1") 'Create Neethi Order for Haematology Tests
        End If
        If PrintingTests <> "" Then : CreateNeethiOrder(ActBillNumber, PrintingTests, CusID.Text, CusTitle.Text, CusName.Text, Years, cboSex.Text, cbodr.Text, "8") 'Create Neethi Order for Other Tests
        End If
        If OtherPrint <> "" Then : CreateNeethiOrder(ActBillNumber, OtherPrint, CusID.Text, CusTitle.Text, CusName.Text, Years, cboSex.Text, cbodr.Text, "2") 'Create Neethi Order for Urine, Stool, Semen and Culture Tests
        End If
        ' Runs only after all orders for the bill have been created.
        UpdateWebStatus(mdiform.BillStatus)
        Dim SexType As String
        If cboSex.Text = "Male" Then : SexType = "M" 'Male
        ElseIf cboSex.Text = "Female" Then : SexType = "F" ' Female
        ElseIf cboSex.Text = "Transgender" Then : SexType = "T" 'Transgender
        ElseIf cboSex.Text = "Other" Then : SexType = "O" ' Other
        ElseIf cboSex.Text = "Neutral" Then : SexType = "N" ' Neutral
        Else : SexType = "M"
        End If
        ' Labels are built only when mdiform.BarcodePrinting equals "yes". Orders above are
        ' created either way.
        If mdiform.BarcodePrinting = "yes" Then
            BarcodeTextToPrint.Clear()
            ' Barcode data is a group digit, the last four characters of BioLineCode and the
            ' trimmed bill number. After "$" comes the caption, cut to 25 characters. With a
            ' BioLineCode ending in "1234" and bill "567", the data reads "31234567". BioLineCode
            ' needs at least four characters or Substring throws. "|PKG" is removed from the
            ' caption first.
            If BioPrint <> "" Then : Dim strData As String = "3" + mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) + Trim(TxtBill.Text) : BarcodeTextToPrint.AppendLine(strData + "$" + Mid(BioPrint.Replace("|PKG", ""), 1, 25)) : i = i + 1
            End If
            If SeroPrint <> "" Then : Dim strData As String
                strData = "1" + mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) + Trim(TxtBill.Text)
                ' ESR is removed from the haematology caption. When CBC is present, a second label
                ' with the same barcode and the caption ESR follows, giving two labels for this
                ' group.
                BarcodeTextToPrint.AppendLine(strData + "$" + Mid(SeroPrint.Replace("ESR", ""), 1, 25)) : i = i + 1
                If SeroPrint.Contains("CBC") Then
                    strData = "1" + mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) + Trim(TxtBill.Text)
                    BarcodeTextToPrint.AppendLine(strData + "$ESR") : i = i + 1
                End If
            End If
            If UPrint <> "" Then : Dim strData As String
                ' Urine, microbiology and semen/stool labels all use digit 2, matching their
                ' shared order group, but each prints as its own label.
                strData = "2" + mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) + Trim(TxtBill.Text)
                BarcodeTextToPrint.AppendLine(strData + "$" + Mid(UPrint, 1, 25)) : i = i + 1
            End If
            If MPrint <> "" Then : Dim strData As String
                strData = "2" + mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) + Trim(TxtBill.Text)
                BarcodeTextToPrint.AppendLine(strData + "$" + Mid(MPrint, 1, 25)) : i = i + 1
            End If
            If NeethiPrint <> "" Then : Dim strData As String
                ' This barcode uses N70 plus only the last two characters of BioLineCode, and its
                ' caption is not cut to 25 characters.
                strData = "N70" + mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 2) + Trim(TxtBill.Text)
                BarcodeTextToPrint.AppendLine(strData + "$" + NeethiPrint) : i = i + 1
            End If
            If SpPrint <> "" Then : Dim strData = "2" + mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) + Trim(TxtBill.Text)
                BarcodeTextToPrint.AppendLine(strData + "$" + Mid(SpPrint, 1, 25)) : i = i + 1
            End If
            If APrint <> "" Then : Dim strData = "8" + mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) + Trim(TxtBill.Text)
                BarcodeTextToPrint.AppendLine(strData + "$" + Mid(APrint, 1, 25)) : i = i + 1
            End If
            ' i holds the number of lines appended to BarcodeTextToPrint, with the CBC case
            ' counting two.
            PrintThisBarcodeNew(i)
        End If
        ' IxberiaTests is cleared after printing so the next bill starts empty.
        IxberiaTests = ""
    End Sub
End Class
