' Handles test lookup and coupon entry for the billing form, using MySQL tables in the schema
' named by mdiform.ClientID. SearchTestsNGroups treats a number strictly between 100000 and 700000
' as a coupon. Once CouponUsed finds no saved row for it, the method fills DgwTests with one fixed
' test row and appends the number to thisCoupon. Any other text is matched against TestsNGroups.
' SaveCoupon later writes the collected thisCoupon entries under TxtBill.Text, GetMRate looks up
' the MRate of a test or group, and each call opens and disposes the shared connection.
Imports MySql.Data.MySqlClient
Partial Public Class FrmBill
    Inherits System.Windows.Forms.Form

    Private WithEvents Bcc1 As Spire.Barcode.Forms.BarCodeControl

    Private Sub SaveCoupon(ByVal Coupon As String)
        ' ArCoup keys on the first character of each coupon, so only the first coupon per leading
        ' digit is inserted; for example "150001|150002|250003|" saves 150001 and 250003 but skips
        ' 150002.
        Dim ArCoup As New Dictionary(Of String, String)
        Dim CoupExp() As String = Coupon.Split("|"c)
        Dim C As String
        For Each C In CoupExp
            ' The trailing "|" appended by SearchTestsNGroups leaves an empty last element, which
            ' this skips.
            If C <> "" Then
                If Not ArCoup.ContainsKey(Mid(C, 1, 1)) Then
                    Query = "INSERT INTO  `" & mdiform.ClientID & "`.`coupons`(`BillNo`,`Coupon`)VALUES("
                    Query = Query & "@BillNo" & "," & "@Coupon" & ")"
                    Try

                        cn.Open()

                        Dim cmd As New MySqlCommand(Query, cn)
                        cmd.Parameters.AddWithValue("@BillNo", TxtBill.Text)
                        cmd.Parameters.AddWithValue("@Coupon", C)
                        Dim r As Integer = cmd.ExecuteNonQuery
                        cn.Close()

                    Catch myerror As MySqlException

                        MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)

                    Finally

                        cn.Dispose()

                    End Try

                    ' The key is recorded even when the insert failed, so a later coupon with the
                    ' same leading digit is not tried.
                    ArCoup.Add(Mid(C, 1, 1), C)
                End If
            End If
        Next
        ' Clearing thisCoupon means a repeated call saves nothing until new coupons are entered.
        thisCoupon = ""

    End Sub

    ''' <summary>
    ''' Returns True when any saved coupon row matches. After a database error it also returns True,
    ''' so the coupon is not accepted.
    ''' </summary>
    Private Function CouponUsed(ByVal Coupon As String) As Boolean

        Query = "SELECT `coupon` FROM `" & mdiform.ClientID & "`.`coupons` where `coupon`=@Coupon;"

        Try

            cn.Open()

            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@Coupon", Coupon)

            ' Only HasRows decides the result; the matching rows themselves are never read.
            read = cmd.ExecuteReader()

            If read.HasRows Then
                CouponUsed = True

            Else
                CouponUsed = False
            End If

            cn.Close()

        Catch myerror As MySqlException

            CouponUsed = True
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)

        Finally

            cn.Dispose()

        End Try
    End Function

    Private Sub SearchTestsNGroups(ByVal Name As String)

        ' The bounds are strict and Val reads only leading digits, so "100000", "700000" and
        ' non-numeric text (Val gives 0) all go to the text search.
        If Val(Name) > 100000 And Val(Name) < 700000 Then 'for COUPONS
            ' A used coupon clears the entry box and adds no row.
            If CouponUsed(Name) = True Then
                MsgBox("This coupon No: " & Name & " is used.", vbOKOnly + vbInformation)
                TxtTests.Text = ""
                Exit Sub
            Else
                DgwTests.Rows.Clear()
                ' Each band of 100000 picks one fixed row; for example 250123 is not below 200000
                ' but is below 300000, giving the row with ID "314".
                If Val(Name) < 200000 Then
                    raw = New String() {"332", "VITAMIN D (VITROS)", "500.00", "VIT"}
                    DgwTests.Rows.Add(raw)
                ElseIf Val(Name) < 300000 Then
                    raw = New String() {"314", "TFT ( NEETHI )", "150.00", "TFT"}
                    DgwTests.Rows.Add(raw)
                ElseIf Val(Name) < 400000 Then
                    raw = New String() {"608", "CA-125 (Vitros)", "300.00", "CA"}
                    DgwTests.Rows.Add(raw)
                ElseIf Val(Name) < 500000 Then
                    raw = New String() {"621", "PSA -Prostate-specific antigen (Vitros)", "200.00", "PSA"}
                    DgwTests.Rows.Add(raw)
                ElseIf Val(Name) < 600000 Then
                    raw = New String() {"315", "HbA1c ( NEETHI )", "200.00", "A1C"}
                    DgwTests.Rows.Add(raw)
                ElseIf Val(Name) < 700000 Then
                    raw = New String() {"390", "COMPLETE   CALCIUM", "500.00", "CCC"}
                    DgwTests.Rows.Add(raw)

                End If

                ' The "|" separator lets SaveCoupon split the collected coupons.
                thisCoupon = thisCoupon & Name & "|"
                DgwTests.Visible = True
                DgwTests.ClearSelection()


                Exit Sub

            End If

        Else
            Query = "SELECT * FROM `" & mdiform.ClientID & "`.`TestsNGroups` WHERE (`Code` like @Name or `Name` like @Name) "

            Try

                cn.Open()

                Dim cmd As New MySqlCommand(Query, cn)
                ' Wrapping the text in % turns the LIKE into a substring match on either Code or
                ' Name.
                cmd.Parameters.AddWithValue("@Name", "%" & Name & "%")

                read = cmd.ExecuteReader()


                If read.HasRows Then
                    ' When DGW1 already holds more than six rows, the list opens above TxtTests
                    ' instead of below it.
                    If DGW1.Rows.Count > 6 Then
                        DgwTests.Top = TxtTests.Top - DgwTests.Height
                        DgwTests.Left = TxtTests.Left
                    Else
                        DgwTests.Top = TxtTests.Bottom
                        DgwTests.Left = TxtTests.Left
                    End If
                    DgwTests.Rows.Clear()
                    Do While read.Read()
                        raw = New String() {CStr(read("ID")), CStr(read("NAME")), CStr(read("Rate")), CStr(read("Type"))}
                        DgwTests.Rows.Add(raw)

                    Loop


                    ' The height allows one row more than the result count, capped at 138; 3
                    ' results give 4*23 = 92, 5 results give 6*23 = 138, and 6 or more stay at
                    ' 138.
                    If DgwTests.Rows.Count * 23 < 138 Then
                        DgwTests.Height = (DgwTests.Rows.Count + 1) * 23
                    Else
                        DgwTests.Height = 138
                    End If
                    DgwTests.Visible = True
                    DgwTests.ClearSelection()
                Else
                    DgwTests.Visible = False

                End If

                cn.Close()

            Catch myerror As MySqlException

                MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)

            Finally
                cn.Dispose()
            End Try
        End If
    End Sub
    Private Function GetMRate(ByVal TCode As String) As String
        Dim KeyValue As String

        ' A leading "G" marks a group, so "G12" looks up TestGroup ID "12"; any other code is used
        ' whole as a TestDetails TestID.
        If Mid(TCode, 1, 1) = "G" Then
            Query1 = "SELECT MRate" & "  FROM `" & mdiform.ClientID & "`.`TestGroup`  " &
            "Where `ID`=@Key;"
            KeyValue = Mid(TCode, 2, Len(TCode))
        Else
            Query1 = "SELECT MRate" & "  FROM `" & mdiform.ClientID & "`.`TestDetails`  " &
            "Where `TestID`=@Key;"
            KeyValue = TCode
        End If
        Try

            cn1.Open()

            Dim cmd As New MySqlCommand(Query1, cn1)
            cmd.Parameters.AddWithValue("@Key", KeyValue)

            read1 = cmd.ExecuteReader()
            If read1.HasRows Then
                Do While read1.Read()

                    ' Only the first row's MRate is returned, trimmed; the Finally block still
                    ' disposes cn1 on this return.
                    Return Trim(read1("MRate"))
                Loop
            End If
            read1.Close()

            cn1.Close()

        Catch myerror As MySqlException

            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)

        Finally
            cn1.Dispose()
        End Try
        ' Reached when no row matches or a MySqlException was caught.
        Return "0.00"
    End Function

End Class
