' Drives test entry on the customer bill form. Typing in TxtTests fills and shows the DgwTests
' pick list through SearchTestsNGroups. Enter or a double-click moves the picked test or group
' into DGW1, but only after FindDuplicateTests checks it against what is already billed, expanding
' groups from the testgroup table with GetRecurringTestsFromGroup. After each add, the total is
' recalculated and, when AutoRecieve is "yes", the advance is set to total minus discount. The
' text box is then moved under the last bill row, and the discount, total and balance boxes keep
' their amounts formatted to two decimals.
Imports MySql.Data.MySqlClient

Partial Public Class customer1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter does one of two things. If the pick list is hidden and the bill has rows, it moves on
    ''' to the next field: the customer name if it is blank, otherwise the save button when
    ''' AutoRecieve is "yes" or the advance box when it is not. If the list is shown with exactly
    ''' one match, Enter adds that match without any arrow key.
    ''' </summary>
    Private Sub TxtTests_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtTests.KeyDown
        If e.KeyCode = Keys.Enter Then
            If Not DgwTests.Visible And DGW1.RowCount > 0 Then
                If CusName.Text <> "" Then
                    If mdiform.AutoRecieve.ToLower = "yes" Then
                        If btnPhoto.Visible Then
                            btnSaveBill.Focus()
                        Else
                            btnSaveBill.Focus()
                        End If
                    Else
                        If btnPhoto.Visible Then
                            txtAdv.Focus()
                        Else
                            txtAdv.Focus()
                        End If
                    End If
                Else
                    CusName.Focus()
                End If
            ElseIf DgwTests.Visible And DgwTests.RowCount = 1 Then
                ' This add sequence also appears in the double-click and list Enter handlers. It
                ' checks for a duplicate, adds the row, updates the total and, under AutoRecieve,
                ' sets the advance, then clears the search, hides the list and sets TestChanged.
                If Not FindDuplicateTests(DgwTests.CurrentRow.Cells(0).Value, DgwTests.CurrentRow.Cells(3).Value) Then
                    AddTests(DgwTests.Rows(0).Cells(0).Value, DgwTests.Rows(0).Cells(3).Value)
                    updateTotal()
                    If mdiform.AutoRecieve.ToLower = "yes" Then
                        txtAdv.Text = FormatNumber(TxtTotal.Text - TxtDiscount.Text, 2)
                        updateBalance()
                    End If
                    TxtTests.Text = ""
                    DgwTests.Visible = False
                    TestChanged = True
                    ReposTestText(DGW1.Rows(DGW1.Rows.Count - 1).Index) 'scroll to the end of the datagrid
                Else
                    MsgBox("The Test already added before", vbOKOnly)
                    TxtTests.Text = ""
                    DgwTests.Visible = False
                    If DGW1.Rows.Count > 0 Then ReposTestText(DGW1.Rows(DGW1.Rows.Count - 1).Index) Else TxtTests.Focus() 'scroll to the end of the datagrid
                End If
            End If
        ElseIf e.KeyCode = Keys.Down Then 'then make arrow down work
            ' Moves keyboard focus into the pick list on its first row, so the list's own KeyDown
            ' handles Enter and Escape from there.
            If DgwTests.Visible Then DgwTests.Select() : DgwTests.Rows(0).Selected = True
        ElseIf e.KeyCode = Keys.Up Then 'if press up then go go back to the previous row in the list and hide this list
            If DGW1.Rows.Count > 0 Then
                DgwTests.Visible = False
                DGW1.Select()
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            DgwTests.Visible = False
        End If
    End Sub

    Private Sub TxtTests_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtTests.KeyPress
        ' The apostrophe is swallowed, so it can never reach the search text.
        If e.KeyChar = "'" Then e.Handled = True
    End Sub

    Private Sub TxtTests_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtTests.KeyUp
        If e.KeyCode = Keys.Down Then
            ' When CameFromUP is set, one Down release skips the search and only clears the flag.
            If CameFromUP = False Then
                SearchTestsNGroups(TxtTests.Text)
            Else
                CameFromUP = False
            End If
        ElseIf Len(TxtTests.Text) > 0 Then
            SearchTestsNGroups(TxtTests.Text)
        Else
            DgwTests.Visible = False
        End If
    End Sub

    Private Sub DgwTests_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DgwTests.CellDoubleClick
        If Not FindDuplicateTests(DgwTests.CurrentRow.Cells(0).Value, DgwTests.CurrentRow.Cells(3).Value) Then
            AddTests(DgwTests.CurrentRow.Cells(0).Value, DgwTests.CurrentRow.Cells(3).Value)
            updateTotal()
            If mdiform.AutoRecieve.ToLower = "yes" Then
                txtAdv.Text = FormatNumber(TxtTotal.Text - TxtDiscount.Text, 2)
                updateBalance()
            End If
            TxtTests.Text = ""
            DgwTests.Visible = False
            TestChanged = True
        Else
            MsgBox("The Test already added before", vbOKOnly)
            TxtTests.Text = ""
            DgwTests.Visible = False
        End If
        ' Runs on both outcomes, so the text box returns below the bill's last row even when the
        ' pick was rejected as a duplicate.
        ReposTestText(DGW1.Rows(DGW1.Rows.Count - 1).Index) 'scroll to the end of the datagrid
    End Sub

    Private Sub ReposTestText(ByVal iRowIndex As Integer)
        Dim iXValue As Integer = 0
        Dim iYValue As Integer = 0
        Dim iWidth As Integer = 0
        Dim iHeight As Integer = 0
        Dim CellRect As Rectangle
        ' The rectangle is read before the grid is scrolled below, so it is the row's position in
        ' the current view.
        CellRect = DGW1.GetRowDisplayRectangle(iRowIndex, False)
        ' The row's Y is taken relative to the form by adding the grid's Top. For example, a row
        ' at 40 in a grid at Top 100 puts the box at 161.
        iYValue = CellRect.Y + DGW1.Top + 21
        ' Any row lower than 260 in the grid pins the box at the fixed Y of 489.
        If CellRect.Y > 260 Then
            iYValue = 489
        End If
        iXValue = CellRect.X + DGW1.Left
        iWidth = TxtTests.Width
        iHeight = TxtTests.Height
        ' Scrolls so the last bill row is the first row displayed.
        DGW1.FirstDisplayedScrollingRowIndex = DGW1.RowCount - 1
        With TxtTests
            .SetBounds(iXValue, iYValue, iWidth, iHeight)
            .Focus()
        End With
    End Sub

    ''' <summary>
    ''' Returns True when the candidate is already billed, either directly or through any group on
    ''' the bill, or when the candidate group shares any member with the bill. Bill rows hold bare
    ''' test IDs and "G"-prefixed group IDs. Every "T" is stripped from expanded lists, so both
    ''' kinds compare as bare IDs.
    ''' </summary>
    Public Function FindDuplicateTests(ByVal TestID As String, ByVal TestType As String) As Boolean
        Dim i As Integer
        Dim found As Boolean
        Dim strtests As String = ""
        Dim strRecurring As String
        Dim tests As String
        Dim listTestID As Integer
        Dim arrTests As String()
        ' For a group, the candidate becomes "G" plus its ID and strtests gets its expanded
        ' members. For a single test, strtests stays "", which splits to one empty entry that the
        ' check at the end skips.
        If TestType = "Group" Then
            TestID = "G" & TestID
            strtests = GetRecurringTestsFromGroup(TestID.Replace("G", "")).Replace("T", "")
        End If
        found = False
        tests = ""
        For i = 0 To DGW1.Rows.Count - 1
            If DGW1.Rows(i).Cells(0).Value.ToString.StartsWith("G") Then
                If tests = "" Then
                    tests = GetRecurringTestsFromGroup(DGW1.Rows(i).Cells(0).Value.ToString.Replace("G", "")).Replace("T", "")
                Else
                    tests = tests & "," & GetRecurringTestsFromGroup(DGW1.Rows(i).Cells(0).Value.ToString.Replace("G", "")).Replace("T", "")
                End If
                ' The accumulated list keeps nested groups as "G" IDs, so a candidate group found
                ' inside any billed group matches here. So does a candidate test listed in one.
                If tests.Split(",").Contains(TestID) Then
                    found = True
                    GoTo outloop
                End If
            Else
                If tests = "" Then
                    tests = DGW1.Rows(i).Cells(0).Value
                Else
                    tests = tests + "," & DGW1.Rows(i).Cells(0).Value
                End If
                If TestID = DGW1.Rows(i).Cells(0).Value Then
                    found = True
                    GoTo outloop
                End If
            End If
        Next
outloop:
        ' Worked example: the bill holds "G2", group 2 is "T3,T4", and the candidate is group 7
        ' with "T4,T9". Tests becomes "3,4" and strtests "4,9". Member "4" is found, so the result
        ' is True.
        If tests <> "" Then
            arrTests = strtests.Split(",")
            For listTestID = 0 To arrTests.Length - 1 Step 1
                strRecurring = arrTests(listTestID)
                If tests.Split(",").Contains(strRecurring) And strRecurring <> "" Then
                    found = True
                    GoTo outloop2
                End If
            Next
outloop2:
        Else
            ' With an empty bill, the only possible match is the candidate's own "G" ID inside its
            ' expanded list.
            If strtests.Split(",").Contains(TestID) Then found = True
        End If
        Return found
    End Function

    ''' <summary>
    ''' Returns the group's member list with every nested group expanded and appended after it.
    ''' Nested entries keep their "G". For example, "T1,G2" where group 2 is "T3" gives "T1,G2,T3".
    ''' A group with no row returns "", which splits to one empty entry and adds nothing. A group
    ''' already being expanded on the way down (Expanding) is listed but not expanded again.
    ''' </summary>
    Public Function GetRecurringTestsFromGroup(ByVal GroupId As String, Optional ByVal Expanding As String = ",") As String
        Dim strtests As String = ""
        Dim straddtests As String = ""
        Dim listTestID As String
        Dim arrlistTestID As String()
        ' The schema name is joined into the text, while the group ID goes in as a parameter.
        Query = "SELECT `Tests` FROM " & mdiform.ClientID & ".testgroup Where `ID`=@ID limit 1;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@ID", GroupId)
            ' The connection and reader are shared form fields. All reading is done and the
            ' connection closed before the recursive calls below, which use them again.
            read = cmd.ExecuteReader
            If read.HasRows Then
                read.Read()
                strtests = Trim(read("Tests"))
            End If
            cn.Close()
        Catch ex As MySqlException
            ' On a database error, the message is shown and strtests stays "", so the group counts
            ' as having no members.
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try

        arrlistTestID = strtests.Split(",")
        ' Expanding holds the IDs on the current recursion path as ",5,6,". It is passed by value,
        ' so sibling groups never see each other's IDs, only their ancestors'.
        Expanding &= GroupId & ","
        For Each listTestID In arrlistTestID
            ' Any entry containing "G" is treated as a nested group and expanded recursively,
            ' unless it is one of the groups being expanded above it.
            If listTestID.Contains("G") And Not Expanding.Contains("," & listTestID.Replace("G", "") & ",") Then
                If straddtests = "" Then
                    straddtests = GetRecurringTestsFromGroup(listTestID.Replace("G", ""), Expanding)
                Else
                    straddtests = straddtests + "," + GetRecurringTestsFromGroup(listTestID.Replace("G", ""), Expanding)
                End If
            End If
        Next
        If straddtests <> "" Then strtests = strtests + "," + straddtests
        Return strtests
    End Function

    ''' <summary>
    ''' Escape and Enter are tested separately. Escape drops the search and returns the text box
    ''' below the last bill row, or just focuses it when the bill is empty.
    ''' </summary>
    Private Sub DgwTests_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DgwTests.KeyDown
        If e.KeyCode = Keys.Escape Then
            DgwTests.Visible = False
            TxtTests.Text = ""
            If DGW1.Rows.Count > 0 Then ReposTestText(DGW1.Rows(DGW1.Rows.Count - 1).Index) Else TxtTests.Focus()
        End If
        ' Adds the highlighted list row, using the same sequence as the Enter key in TxtTests.
        If e.KeyCode = Keys.Enter Then
            If Not FindDuplicateTests(DgwTests.CurrentRow.Cells(0).Value, DgwTests.CurrentRow.Cells(3).Value) Then
                AddTests(DgwTests.CurrentRow.Cells(0).Value, DgwTests.CurrentRow.Cells(3).Value)
                updateTotal()
                If mdiform.AutoRecieve.ToLower = "yes" Then
                    txtAdv.Text = FormatNumber(TxtTotal.Text - TxtDiscount.Text, 2)
                    updateBalance()
                End If
                TxtTests.Text = ""
                DgwTests.Visible = False
                TestChanged = True
                ReposTestText(DGW1.Rows(DGW1.Rows.Count - 1).Index) 'scroll to the end of the datagrid
            Else
                MsgBox("The Test already added before", vbOKOnly)
                TxtTests.Text = ""
                DgwTests.Visible = False
                If DGW1.Rows.Count > 0 Then ReposTestText(DGW1.Rows(DGW1.Rows.Count - 1).Index) Else TxtTests.Focus() 'scroll to the end of the datagrid
            End If
        End If
    End Sub

    Private Sub TxtDiscount_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDiscount.Enter
        TxtDiscount.SelectAll()
    End Sub

    Private Sub TxtDiscount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TxtDiscount.KeyDown
        If e.KeyCode = Keys.Enter Then txtAdv.Focus()
    End Sub

    Private Sub TxtDiscount_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TxtDiscount.KeyPress
        If e.KeyChar = "P" Or e.KeyChar = "p" Then
            ' "P" turns the typed figure into a percent of the total, rounded up to the next 10.
            ' The commas are stripped first because Val stops at a comma. For example, a total of
            ' "1,250.00" at 15 gives 1250*15/100 = 187.5, /10 = 18.75, ceiling 19, *10 = 190. The
            ' new text raises TextChanged, which updates the advance.
            TxtDiscount.Text = Math.Ceiling(Val(TxtTotal.Text.Replace(",", "")) * Val(TxtDiscount.Text) / 100 / 10) * 10
            txtAdv.Focus()
        End If
        ' Only digits and control keys get through, so the "P" itself and any decimal point are
        ' never typed into the box.
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub TxtDiscount_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDiscount.Leave
        ' A blank discount becomes "0.00", so later total minus discount arithmetic has a number
        ' to work with.
        If Trim(TxtDiscount.Text) = "" Then TxtDiscount.Text = "0.00"
        If IsNumeric(TxtDiscount.Text) Then TxtDiscount.Text = FormatNumber(TxtDiscount.Text, 2)
    End Sub

    Private Sub TxtDiscount_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TxtDiscount.MouseClick
        TxtDiscount.SelectAll()
    End Sub

    Private Sub TxtDiscount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtDiscount.TextChanged
        If mdiform.AutoRecieve.ToLower = "yes" Then
            ' Val is used as a Boolean here: a non-zero discount is taken from the total, and an
            ' empty or zero one leaves the whole total as the advance.
            If Val(TxtDiscount.Text) Then txtAdv.Text = FormatNumber(TxtTotal.Text - TxtDiscount.Text, 2) Else txtAdv.Text = FormatNumber(TxtTotal.Text, 2)
        End If
        ' The balance is recalculated on every change, whether or not AutoRecieve set the advance.
        updateBalance()
    End Sub

    Private Sub TxtTotal_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtTotal.Leave
        If IsNumeric(TxtTotal.Text) Then TxtTotal.Text = FormatNumber(TxtTotal.Text, 2)
    End Sub

    Private Sub TxtBalance_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles TxtBalance.Leave
        If IsNumeric(TxtBalance.Text) Then TxtBalance.Text = FormatNumber(TxtBalance.Text, 2)
    End Sub

    Private Sub DGW1_CellLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DGW1.CellLeave
        ' Leaving a cell in column 3 formats its value to two decimals. Every cell leave then
        ' recalculates the total and the balance.
        If DGW1.CurrentCell.ColumnIndex = 3 And DGW1.CurrentCell.RowIndex < DGW1.RowCount Then DGW1.CurrentCell.Value = FormatNumber(DGW1.CurrentCell.Value, 2)
        updateTotal()
        updateBalance()
    End Sub

End Class
