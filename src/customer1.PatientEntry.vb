' Fills in the next customer and bill numbers, clears the entry fields, searches customers as the
' user types and opens an existing customer for editing. Each database method puts its SQL in the
' shared Query field and runs it on the shared connection cn through the shared reader read, then
' disposes cn in its Finally block. The schema name comes from mdiform.ClientID and is joined into
' the SQL text, while search values are sent as parameters. Matches appear in DataGridView1,
' placed just under the box being typed in, and the key handlers move focus from field to field on
' Enter.
Imports MySql.Data.MySqlClient
Partial Public Class customer1
   Inherits System.Windows.Forms.Form

   ''' <summary>
   ''' Gets both numbers in one pass on one open connection. Each is max+1 of its column, and ifnull
   ''' gives the start value when the table is empty: a top CID of 500123 gives 500124, and no
   ''' customers at all gives 500001.
   ''' </summary>
   Private Sub LoadNextCIDNumber()
      Query = "SELECT ifnull(max(`CID`)+1,500001) as `NextCID` FROM `" & mdiform.ClientID & "`.`Customer`"
      Try
         cn.Open()
         Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
         read = cmd.ExecuteReader
         ' An aggregate query with no GROUP BY returns exactly one row even on an empty table, so
         ' the loop runs once and the Else branch is not reached in normal use.
         If read.HasRows Then
            Do While read.Read
               CusID.Text = read("NextCID")
            Loop
         Else
            CusID.Text = ""
         End If
         ' The first reader must be closed before the second command can run on the same
         ' connection.
         read.Close()
         Query = "SELECT ifnull(max(`BillNo`)+1,100001) as `NextBill` FROM `" & mdiform.ClientID & "`.`Bill`"
         cmd = New MySqlCommand(Query, cn)
         read = cmd.ExecuteReader
         If read.HasRows Then
            Do While read.Read
               ' NextBill equals 100001 when the Bill table has no rows or when its highest BillNo
               ' is 100000. In that case the user chooses the starting number.
               If read("NextBill") = "100001" Then
                  Dim txt As String = InputBox("Please Enter The Starting Bill Number", "Enter Starting Bill Number", "100001")
                  ' InputBox returns an empty string on Cancel or on blank input, and either one
                  ' falls back to 100001. Any other text goes into the label exactly as typed.
                  If txt = "" Then
                     lblBillNo.Text = "100001"
                  Else
                     lblBillNo.Text = txt
                  End If
               Else
                  lblBillNo.Text = read("NextBill")
               End If

            Loop
         Else
            lblBillNo.Text = ""
         End If
         read.Close()
         cn.Close()
      Catch myerror As MySqlException
         MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
      Finally
         cn.Dispose()
      End Try
   End Sub
   ''' <summary>
   ''' Same bill-number logic as the second half of LoadNextCIDNumber, but it leaves CusID alone.
   ''' </summary>
   Private Sub LoadNextBillNumber()
      Query = "SELECT ifnull(max(`BillNo`)+1,100001) as `NextBill` FROM `" & mdiform.ClientID & "`.`Bill`"
      Try
         cn.Open()
         Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
         read = cmd.ExecuteReader
         If read.HasRows Then
            Do While read.Read
               If read("NextBill") = "100001" Then
                  Dim txt As String = InputBox("Please Enter The Starting Bill Number", "Enter Starting Bill Number", "100001")
                  If txt = "" Then
                     lblBillNo.Text = "100001"
                  Else
                     lblBillNo.Text = txt
                  End If
               Else
                  lblBillNo.Text = read("NextBill")
               End If

            Loop
         Else
            lblBillNo.Text = ""
         End If
         read.Close()
         cn.Close()
      Catch myerror As MySqlException
         MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
      Finally
         cn.Dispose()
      End Try
   End Sub


   ''' <summary>
   ''' Full reset for a new entry. Unlike ClearCustData it also clears the name, photo, OldUser flag
   ''' and TestsToRequest.
   ''' </summary>
   Private Sub clear()
      OldUser = False
      TestsToRequest = ""
      CusTitle.Enabled = True
      CusAge.Enabled = True
      CusMonth.Enabled = True
      male.Enabled = True
      female.Enabled = True
      cboSex.Enabled = True
      CusMob.Enabled = True
      CusEmail.Enabled = True
      cusAdd.Enabled = True
      cbodr.Enabled = True
      cboDoc.Enabled = True
      txtDoc.Enabled = True
      txtIP.Enabled = True
      CusPhoto.Enabled = True
      'Reset All'
      txtIP.Text = ""
      CusID.Text = ""
      ' Picks the first title item, then blanks the displayed text so no title shows.
      CusTitle.SelectedIndex = 0
      CusTitle.Text = ""
      CusName.Text = ""
      CusAge.Text = ""
      CusMonth.Text = ""
      male.Checked = True
      CusMob.Text = ""
      CusEmail.Text = ""
      cusAdd.Text = ""

      CusPhoto.Image = My.Resources.NoImageAvailiable
      ' The Tag string marks that no photo has been chosen, alongside the placeholder image.
      CusPhoto.Tag = "No Image"
      cboDoc.Text = "ID Number"
      txtDoc.Text = ""
      cbodr.Text = ""
      txtRSBY.Text = ""
      GrdHistory.Rows.Clear()
      BtnSave.Enabled = True
      ' The button caption also serves as the form's mode. Other handlers compare it with "&Edit
      ' Customer" to tell whether a loaded record is being edited.
      BtnSave.Text = "&Save Customer"
      DataGridView1.Visible = False
      Passwd.Text = ""

      resetcolor()
      ' Where the cursor starts depends on the mdiform.CusStart setting: "title" (any case) starts
      ' on the title box, and anything else starts on the name box.
      If mdiform.CusStart.ToLower = "title" Then
         CusTitle.Focus()
      Else
         CusName.Focus()
      End If
      cn.Close()
   End Sub

   ''' <summary>
   ''' Same reset as clear, but it keeps the typed name, photo, OldUser and TestsToRequest. The name
   ''' handlers call it so that typing over a loaded customer starts a new entry without losing what
   ''' was typed.
   ''' </summary>
   Private Sub ClearCustData()
      CusTitle.Enabled = True
      CusAge.Enabled = True
      CusMonth.Enabled = True
      male.Enabled = True
      female.Enabled = True
      cboSex.Enabled = True
      CusMob.Enabled = True
      CusEmail.Enabled = True
      cusAdd.Enabled = True
      cbodr.Enabled = True
      cboDoc.Enabled = True
      txtDoc.Enabled = True
      txtIP.Enabled = True
      txtIP.Text = ""
      CusID.Text = ""
      CusTitle.SelectedIndex = 0
      CusTitle.Text = ""
      CusAge.Text = ""
      CusMonth.Text = ""
      male.Checked = True
      CusMob.Text = ""
      CusEmail.Text = ""
      cusAdd.Text = ""
      cbodr.Text = ""
      txtRSBY.Text = ""
      cboDoc.Text = "ID Number"
      txtDoc.Text = ""
      GrdHistory.Rows.Clear()
      BtnSave.Enabled = True
      BtnSave.Text = "&Save Customer"
      DataGridView1.Visible = False
      Passwd.Text = ""
      resetcolor()
      If mdiform.CusStart.ToLower = "title" Then
         CusTitle.Focus()
      Else
         CusName.Focus()
      End If
      cn.Close()
   End Sub
   ''' <summary>
   ''' Lighter reset. It does not touch colours, grid visibility, focus, the title index or cn, so
   ''' SearchEmail can call it while its reader is still open on cn.
   ''' </summary>
   Private Sub ClearCustDetails()
      CusTitle.Enabled = True
      CusAge.Enabled = True
      CusMonth.Enabled = True
      male.Enabled = True
      female.Enabled = True
      cboSex.Enabled = True
      CusMob.Enabled = True
      CusEmail.Enabled = True
      cusAdd.Enabled = True
      cbodr.Enabled = True
      cboDoc.Enabled = True
      txtDoc.Enabled = True
      txtIP.Enabled = True
      txtIP.Text = ""
      CusID.Text = ""
      CusTitle.Text = ""
      CusAge.Text = ""
      CusMonth.Text = ""
      male.Checked = True
      CusMob.Text = ""
      CusEmail.Text = ""
      cusAdd.Text = ""
      cbodr.Text = ""
      txtRSBY.Text = ""
      cboDoc.Text = "ID Number"
      txtDoc.Text = ""
      GrdHistory.Rows.Clear()
      BtnSave.Enabled = True
      BtnSave.Text = "&Save Customer"
      Passwd.Text = ""

   End Sub


   ''' <summary>
   ''' Returns True when at least one bill row has this date. date() compares only the day part of
   ''' the stored timestamp. If MySqlException is thrown, the function returns Boolean's default,
   ''' False.
   ''' </summary>
   Private Function BillsExists(ByVal BillDate As String) As Boolean
      Query = "SELECT * FROM `" & mdiform.ClientID & "`.`bill` where date(`Date`) = @BillDate"
      Try
         cn.Open()
         Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
         cmd.Parameters.AddWithValue("@BillDate", BillDate)
         read = cmd.ExecuteReader
         If read.HasRows Then
            BillsExists = True
         Else
            BillsExists = False
         End If
         cn.Close()
      Catch myerror As MySqlException
         MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
      Finally
         cn.Dispose()
      End Try

   End Function

   ''' <summary>
   ''' Matches the typed text anywhere in ID, name, email, location or phone, and lists at most the
   ''' 30 highest CIDs.
   ''' </summary>
   Private Sub searchname(ByVal but As TextBox)
      Query = "SELECT * FROM `" & mdiform.ClientID & "`.`customer` WHERE (cID like @search OR NAME like @search OR Email like @search OR Location like @search OR Phone like @search  )  order by `CID` desc limit 30"
      Try
         cn.Open()
         Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
         cmd.Parameters.AddWithValue("@search", "%" & but.Text & "%")
         read = cmd.ExecuteReader
         If read.HasRows Then
            DataGridView1.Top = but.Bottom
            DataGridView1.Left = but.Left
            DataGridView1.Rows.Clear()
            Do While read.Read
               Dim age As String = ""
               Dim Month As String = ""
               ' An age of 0 counts as unknown and is left out. Str puts a leading space before
               ' positive numbers, so age 25 with Month "M" shows as "Name ( 25 M)".
               If read("Age") <> 0 Then age = Str(read("Age"))
               If read("Month") <> "" Then Month = " " + read("Month")
               raw = New String() {read("cID"), read("NAME") + " (" + age + Month + ")", read("Phone"), read("Location"), read("Email")}
               DataGridView1.Rows.Add(raw)
            Loop
            ' Assumes 22-pixel rows. The grid is sized to rows plus one header row while rows*22
            ' is under 290, which means up to 13 rows; 5 rows gives a height of 132. With 14 or
            ' more rows the height stays as it was.
            If DataGridView1.Rows.Count * 22 < 290 Then
               DataGridView1.Height = (DataGridView1.Rows.Count + 1) * 22
            End If
            DataGridView1.Visible = True
         Else
            DataGridView1.Visible = False
            Dim search As String = but.Text
            ' With no match while a record is loaded for editing, the loaded customer's data is
            ' cleared so the new text is not saved over it.
            If BtnSave.Text = "&Edit Customer" Then
               ClearCustData()
            End If
         End If
         cn.Close()
      Catch myerror As MySqlException
         MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
      Finally
         cn.Dispose()
      End Try
   End Sub
   ''' <summary>
   ''' Prefix match on email only (text followed by %), with no row limit. The detail fields are
   ''' cleared before the matches are listed.
   ''' </summary>
   Private Sub SearchEmail(ByVal but As TextBox)
      Query = "SELECT * FROM `" & mdiform.ClientID & "`.`customer` WHERE (Email like @email)"
      Try
         cn.Open()
         Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
         cmd.Parameters.AddWithValue("@email", but.Text & "%")
         read = cmd.ExecuteReader
         If read.HasRows Then
            DataGridView1.Top = but.Bottom
            DataGridView1.Left = but.Left
            DataGridView1.Rows.Clear()
            ClearCustDetails()
            Do While read.Read

               Dim age As String = ""
               Dim Month As String = ""
               If read("Age") <> 0 Then age = Str(read("Age"))
               If read("Month") <> "" Then Month = " " + read("Month")
               raw = New String() {read("cID"), read("NAME") + " (" + age + Month + ")", read("Phone"), read("Location"), read("Email")}
               DataGridView1.Rows.Add(raw)

            Loop
            If DataGridView1.Rows.Count * 22 < 290 Then
               DataGridView1.Height = (DataGridView1.Rows.Count + 1) * 22
            End If
            DataGridView1.Visible = True
         Else
            DataGridView1.Visible = False
            Dim search As String = but.Text
            If BtnSave.Text = "&Edit Customer" Then
               ClearCustData()
            End If
         End If
         cn.Close()
      Catch myerror As MySqlException
         MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
      Finally
         cn.Dispose()
      End Try
   End Sub

   ''' <summary>
   ''' Restores the normal colours that the KeyUp checks may have turned red, and hides the match
   ''' grid.
   ''' </summary>
   Private Sub resetcolor()
      CusMob.BackColor = Color.White
      CusMob.ForeColor = Color.Black
      CusEmail.BackColor = Color.White
      CusEmail.ForeColor = Color.Black
      CusName.BackColor = Color.White
      CusName.ForeColor = Color.Black
      CusAge.BackColor = Color.White
      CusAge.ForeColor = Color.Black
      cusAdd.BackColor = Color.White
      cusAdd.ForeColor = Color.Black
      DataGridView1.Visible = False
   End Sub

   ''' <summary>
   ''' Enter closes the grid and moves to age, or to Save when age is disabled. Any other key, Down
   ''' and Escape included, first drops a loaded customer when the form is in edit mode.
   ''' </summary>
   Private Sub CusName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CusName.KeyDown
      If e.KeyCode = Keys.Enter Then
         DataGridView1.Visible = False
         If CusAge.Enabled Then
            CusAge.Focus()
         Else
            BtnSave.Focus()
         End If
      Else
         If BtnSave.Text = "&Edit Customer" Then
            ClearCustData()
         End If

         If DataGridView1.Visible Then
            If e.KeyCode = Keys.Down Then
               ' Stores the name box and the next field in KeySender and NextKey before focus
               ' moves into the grid, with its first row selected.
               KeySender = CusName
               NextKey = CusAge
               DataGridView1.Select()
               DataGridView1.Rows.Item(0).Selected = True
            ElseIf e.KeyCode = Keys.Escape Then
               DataGridView1.Visible = False
               CusName.Text = ""
            End If
         End If
      End If
   End Sub

   Private Sub CusEmail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CusEmail.KeyDown
      If e.KeyCode = Keys.Enter Then
         cusAdd.Focus()
      End If
   End Sub
   Private Sub CusMob_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CusMob.KeyDown
      If e.KeyCode = Keys.Enter Then
         CusEmail.Focus()
      End If
   End Sub
   Private Sub CusMob_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CusMob.KeyPress
      ' Only digits pass through. Control characters are allowed so that Backspace and similar
      ' keys still work.
      If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
         e.Handled = True
      End If
   End Sub
   Private Sub CusAge_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CusAge.KeyDown
      If e.KeyCode = Keys.Enter Then
         cboSex.Focus()
      End If
   End Sub
   Private Sub CusAge_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CusAge.KeyPress
      If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
         e.Handled = True
      End If
   End Sub

   Private Sub CusAge_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CusAge.KeyUp
      ' An age of three or more digits (100 and up) turns red. This is only a visual mark; the
      ' value is not changed.
      If Len(CusAge.Text) > 2 Then
         CusAge.ForeColor = Color.Red
      Else
         CusAge.ForeColor = Color.Black
      End If

   End Sub
   Private Sub CusMob_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CusMob.KeyUp
      CusMob.BackColor = Color.White
      ' Outside "uae", a number shorter than 10 or longer than 14 digits turns red. For "uae"
      ' there is no length check, so the text colour stays as it was.
      If mdiform.Country <> "uae" Then
         If Len(CusMob.Text) > 14 Or Len(CusMob.Text) < 10 Then
            CusMob.ForeColor = Color.Red
         Else
            CusMob.ForeColor = Color.Black
         End If
      End If

   End Sub

   Private Sub customer_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick
      BringToFront()
   End Sub

   ''' <summary>
   ''' Clicking the form background hides the match grid.
   ''' </summary>
   Private Sub customer_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
      DataGridView1.Hide()
   End Sub

   ''' <summary>
   ''' Loads the record by passing the CiD column and the ID to loadData. The name can be changed
   ''' when mdiform.Status is 1 or FrmBill.EditName is set; otherwise it is read-only and focus goes
   ''' to age.
   ''' </summary>
   Public Sub openCustomer(ByVal customerID As String)
      loadData("CiD", customerID)
      If mdiform.Status = 1 Then
         CusName.ReadOnly = False
      ElseIf FrmBill.EditName Then
         CusName.ReadOnly = False
      Else
         CusName.ReadOnly = True
         CusAge.Focus()
      End If
      DataGridView1.Visible = False
      GrpHistory.Visible = False
      pnlEdit.Visible = True
      LoadHistory()
      ' Sets the caption to edit mode first and then clicks the button in code, so its Click
      ' handler runs the edit branch.
      BtnSave.Text = "&Edit Customer"
      BtnSave.PerformClick()
   End Sub


 End Class
