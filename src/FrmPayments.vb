' Records a day's expense payments and shows them against that day's bill range and receipts
' collection. Changing DtpDate drives the flow: it sets edit permissions and the executive label,
' then runs LoadCollection before ShowBalance. That order matters because ShowBalance computes the
' balance from lblCollection, which LoadCollection fills. BtnSave's caption acts as the mode flag:
' "&SAVE" inserts a new Payments row, and any other caption updates the row whose id is in TxtId.
' Every database method reuses the shared cn, read and Query fields.
Imports MySql.Data.MySqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class FrmPayments
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblDate3 As System.Windows.Forms.Label
    Friend WithEvents lblDate2 As System.Windows.Forms.Label
    Friend WithEvents TotalDate2 As System.Windows.Forms.Label
    Friend WithEvents TotalDate1 As System.Windows.Forms.Label
    Friend WithEvents lblDate1 As System.Windows.Forms.Label
    Friend WithEvents lblDate9 As System.Windows.Forms.Label
    Friend WithEvents TotalDate9 As System.Windows.Forms.Label
    Friend WithEvents txtRemarks As System.Windows.Forms.TextBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents txtAdj As System.Windows.Forms.TextBox
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents lblBalanceAmt As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents lblAdjAmount As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents lblAdJRemarks As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents lblVNo As System.Windows.Forms.Label
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents lblCollection1 As System.Windows.Forms.Label
    Friend WithEvents btnToday As System.Windows.Forms.Button
    Friend WithEvents saveRef As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents save As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnNext As System.Windows.Forms.Button
    Friend WithEvents BtnPre As System.Windows.Forms.Button

    Private Sub FrmPayments_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        Me.BringToFront()
    End Sub

    ''' <summary>
    ''' If setting DtpDate to today changes its value, DtpDate_ValueChanged runs and loads the day's
    ''' data.
    ''' </summary>
    Private Sub FrmPayments_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Left = (50)
        Me.Top = (50)
        DtpDate.Value = Now.Date
        TxtItem.Focus()
        ' Weekly export is disabled when dtpTo lies after mdiform.DayEndDate, unless
        ' mdiform.Status is 1.
        If mdiform.DayEndDate < dtpTo.Value.Date Then
            If Not mdiform.Status = 1 Then
                btnExportWeekly.Enabled = False
            End If

        End If
    End Sub
    ''' <summary>
    ''' Reads the lowest and highest bill numbers from dayview and the sum of Recieved from
    ''' billreceipt for the picked date. It then sets the button states from whether any bill
    ''' exists.
    ''' </summary>
    Private Sub LoadCollection()
        lblFirstBill.Text = ""
        lblLastBill.Text = ""
        lblCollection.Text = "0.00"
        lblCollection1.Text = "0.00"
        ' ifnull turns the NULL that Min and Max give over no rows into '', so lblFirstBill stays
        ' empty on a day without bills. CAST AS CHAR makes both columns strings for CStr.
        ' date(`Date`) matches rows at any time of that day.
        Query = "SELECT CAST(ifnull(Min(`BillNo`),'') " & _
                         " AS CHAR)  as `First`,CAST(ifnull(Max(`BillNo`),'') " & _
                         " AS CHAR) as `Last` " & _
                         " FROM `" & mdiform.ClientID & "`.`dayview` where date(`Date`) = '" & Format(DtpDate.Value, "yyyy-MM-dd") & "';"
        Try
            cn.Open()
            Dim selectcmd As MySqlCommand = New MySqlCommand(Query, cn)
            read = selectcmd.ExecuteReader
            If read.HasRows Then
                Do While read.Read
                    lblFirstBill.Text = CStr(read.Item("First"))
                    lblLastBill.Text = CStr(read.Item("Last"))
                Loop
            End If
            read.Close()

            ' Sum over no rows is NULL, so ifnull keeps Collection at 0 and the label numeric for
            ' ShowBalance.
            Query = "SELECT ifnull(Sum(`Recieved`),0) as `Collection` " & _
                       " FROM `" & mdiform.ClientID & "`.`billreceipt` where date(`Date`) = '" & Format(DtpDate.Value, "yyyy-MM-dd") & "';"
            selectcmd = New MySqlCommand(Query, cn)
            read = selectcmd.ExecuteReader
            If read.HasRows Then
                Do While read.Read
                    lblCollection.Text = CStr(read.Item("Collection"))
                    lblCollection1.Text = CStr(read.Item("Collection"))
                Loop
            End If


            cn.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        ' An empty first bill means the day has no bills, so clearing, saving, daily export and
        ' editing are all switched off.
        If lblFirstBill.Text = "" Then
            btnClear.Enabled = False
            BtnSave.Enabled = False
            btnExportDaily.Enabled = False
            btnEdit.Enabled = False
        Else
            btnClear.Enabled = True
            BtnSave.Enabled = True
            btnExportDaily.Enabled = True
            btnEdit.Enabled = True
        End If

        ' Runs after the enable block, so for dates past mdiform.DayEndDate it overrides that
        ' block and keeps daily export off unless mdiform.Status is 1.
        If Not mdiform.Status = 1 Then
            If (mdiform.DayEndDate < DtpDate.Value.Date) Then
                btnExportDaily.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Resets the entry fields and returns the form to insert mode. It then lists the picked date's
    ''' payments in the grid and totals them by type.
    ''' </summary>
    Private Sub ShowBalance()
        TxtId.Text = ""
        TxtItem.Text = ""
        TxtLabExp.Text = "0"
        TxtOtherExp.Text = "0"
        BtnSave.Text = "&SAVE"
        lblLabExpense.Text = "0.00"
        lblOtherExp.Text = "0.00"
        lblBalance.Text = "0.00"
        Dim Lab As Double = 0
        Dim Other As Double = 0
        DataGridView1.Rows.Clear()
        Try
            cn.Open()
            Query = "SELECT * FROM `" & mdiform.ClientID & "`.`payments` where `Date`='" & Format(DtpDate.Value, "yyyy-MM-dd") & "' ORDER BY `Type`;"
            Dim searchcmd As MySqlCommand = New MySqlCommand(Query, cn)
            read = searchcmd.ExecuteReader
            If read.HasRows Then
                Do While read.Read
                    Dim Type = "LAB EXPENSE"

                    ' Only a Type of "0" counts as lab expense; any other value is treated as
                    ' other expense.
                    If read("Type") = "0" Then
                        Type = "LAB EXPENSE"
                    Else
                        Type = "OTHER EXPENSE (HO)"
                    End If
                    ' Column 0 holds the payment ID, which the grid's double-click handler passes
                    ' to LoadData.
                    raw = New String() {read.Item("ID"), read.Item("PartyName"), Type, read.Item("Amount"), read.Item("Executive")}
                    If read("Type") = "0" Then
                        Lab = Lab + read.Item("Amount")
                    Else
                        Other = Other + read.Item("Amount")
                    End If

                    DataGridView1.Rows.Add(raw)
                Loop

            End If


            lblLabExpense.Text = FormatNumber(Lab, 2)
            lblOtherExp.Text = FormatNumber(Other, 2)
            lblTotalExp.Text = FormatNumber(Lab + Other, 2)
            ' Only lab expense is taken off the collection. For example, collection "1,500.00",
            ' lab 400 and other 100 give a balance of 1,100.00 and a total of 500.00. Commas are
            ' stripped because Val stops reading at the first comma.
            lblBalance.Text = FormatNumber(Val(lblCollection.Text.Replace(",", "")) - Lab, 2)
            read.Close()
            cn.Close()
        Catch ex As MySqlException
            MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Emptying TxtId and restoring the "&amp;SAVE" caption makes the next save insert a new row.
    ''' </summary>
    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        TxtId.Text = ""
        TxtItem.Text = ""
        TxtLabExp.Text = "0.00"
        TxtOtherExp.Text = "0.00"
        BtnSave.Text = "&SAVE"
        TxtItem.Focus()
    End Sub

    ''' <summary>
    ''' Validates one amount, then inserts or updates a Payments row. Afterwards it reloads the
    ''' grid.
    ''' </summary>
    Private Sub BtnSave_Click(sender As Object, e As EventArgs) Handles BtnSave.Click
        Dim Amount As String
        Dim Type As String = "0"
        Dim Dec As Decimal
        Amount = "0.00"


        ' Lab expense wins: if both boxes are nonzero, only the lab amount is saved, as type 0.
        ' Val only checks for a nonzero value; TryParse does the real check. A lab entry like
        ' "abc" gives Val 0, so the other-expense box is tried instead.
        If Val(TxtLabExp.Text.Replace(",", "")) <> 0 Then
            If Not Decimal.TryParse(TxtLabExp.Text.Replace(",", ""), Dec) Then
                MsgBox("Please Enter Correct Data")
                Exit Sub
            End If
            ' Str puts a leading space before positive numbers, so 1250.5 becomes " 1250.5". The
            ' amount is passed as that string.
            Amount = Str(Dec)
            Type = 0
        ElseIf Val(TxtOtherExp.Text.Replace(",", "")) <> 0 Then
            If Not Decimal.TryParse(TxtOtherExp.Text.Replace(",", ""), Dec) Then
                MsgBox("Please Enter Correct Data")
                Exit Sub
            End If
            Amount = Str(Dec)
            Type = 1
        Else
            MsgBox("Please Enter The Amount", vbInformation)
            Exit Sub
        End If

        ' A party name is required; either amount box may be the filled one.
        If TxtItem.Text <> "" And (TxtLabExp.Text <> "" Or TxtOtherExp.Text <> "") Then
            If BtnSave.Text = "&SAVE" Then
                Query = "INSERT INTO  `" & mdiform.ClientID & "`.`Payments`(`PartyName`,`Date`,`Amount`,`Type`,`Executive`)VALUES("
                Query = Query & "@PartyName,@Date,@Amount,@Type,@Executive)"
            Else
                Query = "UPDATE `" & mdiform.ClientID & "`.`Payments` SET `PartyName` =@PartyName,`Date` =@Date,`Amount` =@Amount,`Type` =@Type,`Executive` =@Executive where `id`=@id;"
            End If

            Try
                cn.Open()
                Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
                cmd.Parameters.AddWithValue("@PartyName", TxtItem.Text)
                cmd.Parameters.AddWithValue("@Date", Format(DtpDate.Value, "yyyy-MM-dd"))
                cmd.Parameters.AddWithValue("@Amount", Amount)
                cmd.Parameters.AddWithValue("@Type", Type)
                cmd.Parameters.AddWithValue("@Executive", lblExec.Text)
                ' @id is added in both modes; the INSERT text has no @id placeholder, so only the
                ' UPDATE uses it.
                cmd.Parameters.AddWithValue("@id", TxtId.Text)
                If cmd.ExecuteNonQuery > 0 Then
                    ' LAST_INSERT_ID is per connection, so it returns the id of the row just
                    ' inserted on cn. It is only read in insert mode.
                    cmd.CommandText = "SELECT LAST_INSERT_ID()"
                    If BtnSave.Text = "&SAVE" Then
                        TxtId.Text = cmd.ExecuteScalar
                    End If
                    If BtnSave.Text = "&SAVE" Then
                        MsgBox("Data Saved Successfully!!!", vbInformation)
                    Else
                        MsgBox("Data Updated Successfully!!!", vbInformation)
                    End If
                    BtnSave.Text = "&UPDATE"
                Else
                    MsgBox("Result not Saved")
                    ' On zero affected rows this leaves before ShowBalance, so the grid and fields
                    ' keep their current state.
                    Exit Sub
                End If
                cn.Close()
            Catch ex As MySqlException
                MessageBox.Show("Cannot connect to database: " & ex.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
            Finally
                cn.Dispose()
            End Try
            ' Reloading also clears TxtId and sets the caption back to "&SAVE", so the "&UPDATE"
            ' set above does not last past this call.
            ShowBalance()
            TxtItem.Focus()
        Else
            MsgBox("Please Enter Correct Data")
        End If
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it only acts if wired elsewhere. When it does, Enter moves focus
    ''' to the lab amount.
    ''' </summary>
    Private Sub cboType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If (e.KeyCode = Keys.Enter) Then
            TxtLabExp.Focus()
        End If
    End Sub

    Private Sub DtpDate_ValueChanged(sender As Object, e As EventArgs) Handles DtpDate.ValueChanged
        ' Today's date is always editable. Any other date is read-only unless mdiform.Status is 1.
        If DtpDate.Value <> Now.Date Then
            If Not mdiform.Status = 1 Then
                TxtItem.ReadOnly = True
                TxtLabExp.ReadOnly = True
                TxtOtherExp.ReadOnly = True
            Else
                TxtItem.ReadOnly = False
                TxtLabExp.ReadOnly = False
                TxtOtherExp.ReadOnly = False
            End If
        Else
            TxtItem.ReadOnly = False
            TxtLabExp.ReadOnly = False
            TxtOtherExp.ReadOnly = False
        End If
        lblExec.Text = GetNextExecutive()
        LoadCollection()
        ShowBalance()
    End Sub

    Private Sub DataGridView1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    ''' <summary>
    ''' Header clicks give a row index of -1 and are ignored. Otherwise the row's payment ID is
    ''' loaded for editing.
    ''' </summary>
    Private Sub DataGridView1_CellDoubleClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub
        LoadData(DataGridView1.Rows(e.RowIndex).Cells(0).Value)
    End Sub
End Class
