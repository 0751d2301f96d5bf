Imports MySql.Data.MySqlClient 'call mysql class

Partial Public Class customer1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The button's caption selects the mode: "&amp;Edit Customer" unlocks the fields, and any
    ''' other caption saves. A save uses UPDATE when CusID holds an id that IdExist finds. It uses
    ''' INSERT both when CusID is empty and when its id is not found. Success locks the fields again
    ''' and sets both captions back to edit mode, so the caption must stay in step with btnSaveCus.
    ''' </summary>
    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        If BtnSave.Text = "&Edit Customer" Then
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
            txtIP.Enabled = True
            cboDoc.Enabled = True
            txtDoc.Enabled = True

            btnPhoto.Enabled = True
            ' Both save buttons get the same caption. CustomerEdit stops CusName_KeyUp from
            ' running the name search while an existing record is edited.
            BtnSave.Text = "&Save Customer"
            btnSaveCus.Text = "&Save Customer"
            CustomerEdit = True

        Else

            Dim Id As String
            Id = ""

            ' An empty CusID means no record is loaded, so control goes to the insert path in the
            ' outer Else.
            If CusID.Text <> "" Then
                If IdExist(CusID.Text) = True Then 'if user id exist in database update it
                    If VerifyData() Then

                        ' The Photo column is written only when the picture box is tagged
                        ' "ImageSaved"; otherwise the stored photo is left as it is. The query
                        ' text and the @Photo parameter below test the same tag, so they must
                        ' change together.
                        If CusPhoto.Tag = "ImageSaved" Then
                            ' The schema name comes from mdiform.ClientID and is joined into the
                            ' text, because MySQL parameters carry only values, not identifiers.
                            Query = "UPDATE `" & mdiform.ClientID & "`.`customer` SET NAME=@NAME, Title=@Title, Phone=  @Phone, Whatsapp = @Whatsapp, Email=@Email, Sex=@Sex, AGE=@AGE, Month=@Month, Password=@Password, Location=@Location , Referrer=@Referrer ,Photo=@Photo"
                            Query = Query & " WHERE `cID` = @cID;"
                        Else
                            Query = "UPDATE `" & mdiform.ClientID & "`.`customer` SET NAME=@NAME, Title=@Title, Phone=  @Phone, Whatsapp = @Whatsapp, Email=@Email, Sex=@Sex, AGE=@AGE, Month=@Month, Password=@Password, Location=@Location, Referrer=@Referrer"
                            Query = Query & " WHERE `cID` = @cID;"

                        End If

                        ' The image is converted to bytes before the tag is checked, so this runs
                        ' on every save, even when @Photo is not added.
                        Dim ic As ImageConverter = New ImageConverter()
                        Dim btImage() As Byte
                        btImage = ic.ConvertTo(CusPhoto.Image, GetType(Byte()))
                        Try
                            ' cn is a connection shared with the lookup functions below. It is
                            ' opened here and closed or disposed before this method ends.
                            cn.Open()
                            Dim cmd As New MySqlCommand(Query, cn)
                            cmd.Parameters.AddWithValue("@NAME", CusName.Text)
                            cmd.Parameters.AddWithValue("@Title", CusTitle.Text)
                            cmd.Parameters.AddWithValue("@Phone", CusMob.Text)
                            cmd.Parameters.AddWithValue("@Whatsapp", txtIP.Text)
                            cmd.Parameters.AddWithValue("@Email", CusEmail.Text)
                            cmd.Parameters.AddWithValue("@Sex", cboSex.Text)
                            ' Str of Val stores a number with a leading space for non-negative
                            ' values. So "35" becomes " 35", and blank or non-numeric text becomes
                            ' " 0".
                            cmd.Parameters.AddWithValue("@AGE", Str(Val(CusAge.Text)))
                            cmd.Parameters.AddWithValue("@Month", CusMonth.Text)
                            cmd.Parameters.AddWithValue("@Password", Passwd.Text)
                            cmd.Parameters.AddWithValue("@Location", cusAdd.Text)
                            ' The referrer is saved as cboDoc and txtDoc joined by "|" only when a
                            ' name was typed; for example "Dr." and "A" give "Dr.|A". With txtDoc
                            ' blank, the referrer is cleared even if cboDoc has a value.
                            If Trim(txtDoc.Text) <> "" Then
                                cmd.Parameters.AddWithValue("@Referrer", cboDoc.Text & "|" & txtDoc.Text)
                            Else
                                cmd.Parameters.AddWithValue("@Referrer", "")
                            End If
                            If CusPhoto.Tag = "ImageSaved" Then
                                cmd.Parameters.AddWithValue("@Photo", btImage)
                            End If
                            cmd.Parameters.AddWithValue("@cID", CusID.Text)

                            Dim n As Integer
                            ' ExecuteNonQuery returns the number of affected rows. Zero means no
                            ' row took the change, which is reported without locking the form.
                            n = cmd.ExecuteNonQuery()
                            If n > 0 Then
                                CusTitle.Enabled = False
                                CusAge.Enabled = False
                                CusMonth.Enabled = False
                                male.Enabled = False
                                female.Enabled = False
                                cboSex.Enabled = False
                                CusMob.Enabled = False
                                CusEmail.Enabled = False
                                cusAdd.Enabled = False
                                cboDoc.Enabled = False
                                txtDoc.Enabled = False
                                BtnSave.Text = "&Edit Customer"
                                btnSaveCus.Text = "&Edit Customer"
                                CustomerEdit = False
                                ' UpdateCustomerData is called only after a row was written.
                                UpdateCustomerData()

                            Else
                                MsgBox("Record is not Updated")

                            End If
                            cn.Close()
                        Catch myerror As MySqlException
                            MessageBox.Show("Cannot connect to database: " + myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
                        Finally
                            ' Dispose runs whether or not the command succeeded, including after a
                            ' MySqlException that skipped the Close above.
                            cn.Dispose()
                        End Try
                    End If
                Else
                    ' CusID holds an id that is not in the table, so a new record is inserted
                    ' instead. CusID is then replaced with the id found for the new row.
                    If VerifyData() Then
                        ' A fresh password is generated for each insert and is also one of the
                        ' fields GetCid matches to find the new row.
                        Dim newPasswd As String = GeneratePassword()
                        Dim ret As String = ""
                        If Trim(txtDoc.Text) <> "" Then
                            ret = cboDoc.Text & "|" & txtDoc.Text
                        End If
                        If CusPhoto.Tag = "ImageSaved" Then
                            Query = "INSERT INTO  `" & mdiform.ClientID & "`.`customer`(`Date`,`Phone`,`Whatsapp`,`Email`,`NAME`,`Sex`,`AGE`,`Month`,`Location`,`Referrer`,`Title`,`Password`,`Photo`)" _
                            & "VALUES(@Date,@Phone,@Whatsapp,@Email,@NAME,@Sex,@AGE,@Month,@Location,@Referrer,@Title,@Password,@Photo)"
                        Else
                            Query = "INSERT INTO  `" & mdiform.ClientID & "`.`customer`(`Date`,`Phone`,`Whatsapp`,`Email`,`NAME`,`Sex`,`AGE`,`Month`,`Location`,`Referrer`,`Title`,`Password`)" _
                            & "VALUES(@Date,@Phone,@Whatsapp,@Email,@NAME,@Sex,@AGE,@Month,@Location,@Referrer,@Title,@Password)"
                        End If

                        Dim ic As ImageConverter = New ImageConverter()
                        Dim btImage() As Byte
                        btImage = ic.ConvertTo(CusPhoto.Image, GetType(Byte()))
                        Try
                            cn.Open()
                            Dim cmd As New MySqlCommand(Query, cn)
                            ' The insert date is the current local time, sent as text in
                            ' year/month/day and 24-hour time form.
                            cmd.Parameters.AddWithValue("@Date", Format(Now, "yyyy/MM/dd HH:mm:ss"))
                            cmd.Parameters.AddWithValue("@Phone", CusMob.Text)
                            cmd.Parameters.AddWithValue("@Whatsapp", txtIP.Text)
                            cmd.Parameters.AddWithValue("@Email", CusEmail.Text)
                            cmd.Parameters.AddWithValue("@NAME", CusName.Text)
                            cmd.Parameters.AddWithValue("@Sex", cboSex.Text)
                            ' The age is sent in the same Str(Val(...)) form that GetCid receives
                            ' after the insert. Changing one without the other would stop the new
                            ' id from being found.
                            cmd.Parameters.AddWithValue("@AGE", Str(Val(CusAge.Text)))
                            cmd.Parameters.AddWithValue("@Month", CusMonth.Text)
                            cmd.Parameters.AddWithValue("@Location", cusAdd.Text)
                            cmd.Parameters.AddWithValue("@Referrer", ret)
                            cmd.Parameters.AddWithValue("@Title", CusTitle.Text)
                            cmd.Parameters.AddWithValue("@Password", newPasswd)
                            If CusPhoto.Tag = "ImageSaved" Then
                                cmd.Parameters.AddWithValue("@Photo", btImage)
                            End If
                            Dim n As Integer
                            n = cmd.ExecuteNonQuery()
                            ' On success the fields are locked and the captions return to edit
                            ' mode. CusID is then filled from the row just inserted.
                            If n > 0 Then
                                CusTitle.Enabled = False
                                CusAge.Enabled = False
                                CusMonth.Enabled = False
                                male.Enabled = False
                                female.Enabled = False
                                cboSex.Enabled = False
                                CusMob.Enabled = False
                                CusEmail.Enabled = False
                                cusAdd.Enabled = False
                                cboDoc.Enabled = False
                                txtDoc.Enabled = False
                                BtnSave.Text = "&Edit Customer"
                                btnSaveCus.Text = "&Edit Customer"
                                ' The new cID is read back by matching the saved fields, including
                                ' the generated password. GetCid runs while cn is still open,
                                ' which is why it uses its own connection cn1. If no row matches,
                                ' CusID becomes empty.
                                CusID.Text = GetCid(CusName.Text, Str(Val(CusAge.Text)), cusAdd.Text, CusMob.Text, CusEmail.Text, newPasswd)
                                UpdateCustomerData()
                            Else
                                MsgBox("Record is not Inserted")
                            End If
                            cn.Close()
                        Catch myerror As MySqlException
                            MessageBox.Show("Cannot connect to database: " + myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
                        Finally
                            cn.Dispose()
                        End Try
                    End If
                End If
            Else
                ' No id is loaded, so this is the same insert as above: a generated password, an
                ' optional referrer and photo, then the new cID read back.
                If VerifyData() Then
                    Dim newPasswd As String = GeneratePassword()
                    Dim ret As String = ""
                    If Trim(txtDoc.Text) <> "" Then
                        ret = cboDoc.Text & "|" & txtDoc.Text
                    End If

                    If CusPhoto.Tag = "ImageSaved" Then
                        Query = "INSERT INTO  `" & mdiform.ClientID & "`.`customer`(`Date`,`Phone`,`Whatsapp`,`Email`,`NAME`,`Sex`,`AGE`,`Month`,`Location`,`Referrer`,`Title`,`Password`,`Photo`)" _
                             & "VALUES(@Date,@Phone,@Whatsapp,@Email,@NAME,@Sex,@AGE,@Month,@Location,@Referrer,@Title,@Password,@Photo)"
                    Else
                        Query = "INSERT INTO  `" & mdiform.ClientID & "`.`customer`(`Date`,`Phone`,`Whatsapp`,`Email`,`NAME`,`Sex`,`AGE`,`Month`,`Location`,`Referrer`,`Title`,`Password`)" _
                             & "VALUES(@Date,@Phone,@Whatsapp,@Email,@NAME,@Sex,@AGE,@Month,@Location,@Referrer,@Title,@Password)"
                    End If

                    Dim ic As ImageConverter = New ImageConverter()
                    Dim btImage() As Byte
                    btImage = ic.ConvertTo(CusPhoto.Image, GetType(Byte()))
                    Try
                        cn.Open()
                        Dim cmd As New MySqlCommand(Query, cn)
                        cmd.Parameters.AddWithValue("@Date", Format(Now, "yyyy/MM/dd HH:mm:ss"))
                        cmd.Parameters.AddWithValue("@Phone", CusMob.Text)
                        cmd.Parameters.AddWithValue("@Whatsapp", txtIP.Text)
                        cmd.Parameters.AddWithValue("@Email", CusEmail.Text)
                        cmd.Parameters.AddWithValue("@NAME", CusName.Text)
                        cmd.Parameters.AddWithValue("@Sex", cboSex.Text)
                        cmd.Parameters.AddWithValue("@AGE", Str(Val(CusAge.Text)))
                        cmd.Parameters.AddWithValue("@Month", CusMonth.Text)
                        cmd.Parameters.AddWithValue("@Location", cusAdd.Text)
                        cmd.Parameters.AddWithValue("@Referrer", ret)
                        cmd.Parameters.AddWithValue("@Title", CusTitle.Text)
                        cmd.Parameters.AddWithValue("@Password", newPasswd)
                        If CusPhoto.Tag = "ImageSaved" Then
                            cmd.Parameters.AddWithValue("@Photo", btImage)
                        End If
                        Dim n As Integer
                        n = cmd.ExecuteNonQuery()
                        If n > 0 Then
                            CusTitle.Enabled = False
                            CusAge.Enabled = False
                            CusMonth.Enabled = False
                            male.Enabled = False
                            female.Enabled = False
                            cboSex.Enabled = False
                            CusMob.Enabled = False
                            CusEmail.Enabled = False
                            cusAdd.Enabled = False
                            cboDoc.Enabled = False
                            txtDoc.Enabled = False
                            BtnSave.Text = "&Edit Customer"
                            btnSaveCus.Text = "&Edit Customer"
                            CusID.Text = GetCid(CusName.Text, Str(Val(CusAge.Text)), cusAdd.Text, CusMob.Text, CusEmail.Text, newPasswd)
                            UpdateCustomerData()
                        Else
                            MsgBox("Record is not Inserted")
                        End If
                        cn.Close()
                    Catch myerror As MySqlException
                        MessageBox.Show("Cannot connect to database: " + myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
                    Finally
                        cn.Dispose()
                    End Try
                End If
            End If
            ' The tree in the parent form is refreshed after every save attempt, including ones
            ' that failed validation or the database write. It does not run on the click that
            ' enters edit mode.
            mdiform.PopulateTree()
        End If

    End Sub
    ''' <summary>
    ''' Looks up the cID of a customer whose name, age, location, phone, email and password all
    ''' equal the arguments. When several rows match, the loop keeps the last one read. With none,
    ''' or on a database error, the result is the empty string. It uses Query1, cn1 and read1 rather
    ''' than the shared Query, cn and read.
    ''' </summary>
    Private Function GetCid(Name As String, Age As String, Location As String, Phone As String, Email As String, pwd As String) As String
        GetCid = ""
        Query1 = "SELECT cID FROM `" & mdiform.ClientID & "`.`customer` WHERE Name=@Name and `Age`=@Age and `Location`=@Location and `Phone`=@Phone and `Email`=@Email and `Password`=@Password;"
        Try
            cn1.Open()
            Dim cmd As New MySqlCommand(Query1, cn1)
            cmd.Parameters.AddWithValue("@Name", Name)
            cmd.Parameters.AddWithValue("@Age", Age)
            cmd.Parameters.AddWithValue("@Location", Location)
            cmd.Parameters.AddWithValue("@Phone", Phone)
            cmd.Parameters.AddWithValue("@Email", Email)
            cmd.Parameters.AddWithValue("@Password", pwd)
            read1 = cmd.ExecuteReader
            If read1.HasRows Then
                While read1.Read
                    GetCid = read1.Item("cID")
                End While
            Else
                GetCid = ""
            End If
            cn1.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " + myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn1.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' This is declared without Handles, so it runs only when added as a handler with AddHandler.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Me.Close()


    End Sub

    ''' <summary>
    ''' Passes the first cell of the current history row to tech.TxtSid, then shows tech and hides
    ''' this form rather than closing it. GrdHistory must have a current cell, since its row index
    ''' picks the row.
    ''' </summary>
    Private Sub ButnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If GrdHistory.Visible = True Then
            tech.TxtSid.Text = GrdHistory.Item(0, GrdHistory.CurrentCell.RowIndex).Value
            tech.Show()
            Me.Hide()
        End If


    End Sub
    ''' <summary>
    ''' Checks the fields in a fixed order: name, mobile, email, age and month, then the apostrophe
    ''' checks on month and location. The first failure shows a message, highlights and focuses that
    ''' field and returns False, and later fields are not checked. Colours are reset to white first,
    ''' so highlights from an earlier failed check are cleared. When every check passes, the True
    ''' set at the start is returned.
    ''' </summary>
    Public Function VerifyData() As Boolean
        CusName.BackColor = Color.White
        CusAge.BackColor = Color.White
        CusMob.BackColor = Color.White
        CusEmail.BackColor = Color.White
        VerifyData = True
        If Trim(CusName.Text) = "" Then
            MsgBox("Please enter the Customer Name")
            CusName.BackColor = Color.OrangeRed
            CusName.Focus()
            Return False
        ElseIf CusName.Text.Contains("'") Then
            MsgBox("Patient Name Do Not Support ' Character!. Plese Correct", MsgBoxStyle.Critical)
            CusName.BackColor = Color.OrangeRed
            CusName.Focus()
            Return False
        Else
            VerifyData = True
        End If

        ' A blank mobile number needs the user's confirmation, and answering Yes lets validation
        ' go on.
        If Trim(CusMob.Text) = "" Then
            Dim response = MsgBox("Press yes to proceed without Mobile Number", MsgBoxStyle.YesNo, "No Mobile Number Entered")
            If response = vbNo Then
                CusMob.BackColor = Color.OrangeRed
                CusMob.Focus()
                Return False
            Else
                VerifyData = True
            End If
        ElseIf Len(CusMob.Text) <> 10 Then
            If mdiform.Country <> "uae" Then
                MsgBox("The Mobile Number Must Have 10 Digits. Please Correct")
                CusMob.BackColor = Color.OrangeRed
                CusMob.ForeColor = Color.Black
                CusMob.Focus()
                Return False
            End If
        End If

        If Trim(CusEmail.Text) = "" Then
            VerifyData = True
        Else
            ' The email format is checked only when the field is not blank.
            If Not IsValidEmailFormat() Then
                MsgBox("The Email ID entered Seems Wrong. Please Correct")
                CusEmail.BackColor = Color.OrangeRed
                CusEmail.Focus()
                Return False
            Else
                VerifyData = True
            End If
        End If


        ' Either age or month is enough. An age longer than two characters, for example "105",
        ' asks for confirmation instead of failing.
        If Trim(CusAge.Text) = "" And Trim(CusMonth.Text) = "" Then
            MsgBox("Please Enter The Age / Months / Days")
            CusAge.BackColor = Color.Red
            CusAge.Focus()
            Return False
        ElseIf Len(CusAge.Text) > 2 Then

            Dim response = MsgBox("The AGE seems incorrect, Do you want to continue... ", MsgBoxStyle.YesNo, "Customer Age seems Incorrect")
            If response = vbNo Then
                CusAge.BackColor = Color.OrangeRed
                CusAge.Focus()
                Return False
            Else
                VerifyData = True
            End If

        End If
        ' These two checks run last, so a month with an apostrophe is reported only after all
        ' earlier checks have passed.
        If CusMonth.Text.Contains("'") Then
            MsgBox("Month Do Not Support ' Character!. Plese Correct", MsgBoxStyle.Critical)
            CusMonth.BackColor = Color.Red
            CusMonth.Focus()
            Return False
        ElseIf cusAdd.Text.Contains("'") Then
            MsgBox("Location Do Not Support ' Character!. Plese Correct", MsgBoxStyle.Critical)
            cusAdd.BackColor = Color.Red
            cusAdd.Focus()
            Return False
        End If
    End Function
    ''' <summary>
    ''' Drops a typed apostrophe in the name, the same character VerifyData rejects.
    ''' </summary>
    Private Sub CusName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles CusName.KeyPress
        If e.KeyChar = "'" Then
            e.Handled = True
        End If

    End Sub

    ''' <summary>
    ''' While not editing, each key release with a non-empty name runs searchname on the name box.
    ''' Clearing the name hides DataGridView1.
    ''' </summary>
    Private Sub CusName_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CusName.KeyUp
        If Not CustomerEdit Then
            If Len(CusName.Text) > 0 Then
                searchname(CusName)
            Else
                DataGridView1.Visible = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' A mouse press on the group box hides DataGridView1.
    ''' </summary>
    Private Sub GroupBox2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles GroupBox2.MouseDown
        DataGridView1.Hide()
    End Sub
    ''' <summary>
    ''' Looks up a pharmacy id by name in the selfcare schema. With several matches the last one
    ''' read wins, and no match or a database error gives the empty string. It shares Query, cn and
    ''' read with the save code, so it must not be called while cn is open.
    ''' </summary>
    Function GetPharmacyID(ByVal PharmacyName As String) As String
        GetPharmacyID = ""
        Query = "SELECT id FROM `selfcare`.`Pharmacy` WHERE (NAME =@PharmacyName )"

        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@PharmacyName", PharmacyName)
            read = cmd.ExecuteReader
            If read.HasRows Then
                While read.Read
                    GetPharmacyID = Trim(read.Item("id"))
                End While
            End If
            cn.Close()

        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)

        Finally
            cn.Dispose()

        End Try

    End Function

    ''' <summary>
    ''' The argument is matched against the id column, not the name, so callers pass a pharmacy id,
    ''' such as one returned by GetPharmacyID. The phone is trimmed, and no match gives the empty
    ''' string.
    ''' </summary>
    Function GetPharmacyNumber(ByVal PharmacyName As String) As String
        GetPharmacyNumber = ""
        Query = "SELECT Phone FROM `selfcare`.`Pharmacy` WHERE (id =@PharmacyId )"

        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@PharmacyId", PharmacyName)
            read = cmd.ExecuteReader
            If read.HasRows Then
                While read.Read
                    GetPharmacyNumber = Trim(read.Item("Phone"))
                End While
            End If
            cn.Close()

        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)

        Finally
            cn.Dispose()

        End Try

    End Function
    ''' <summary>
    ''' Returns the trimmed MOBILE_PH for the given CUSTOMER_ID from selfcare.customerdetail. It
    ''' follows the same last-row and empty-string rules as the pharmacy lookups.
    ''' </summary>
    Function GetReferredNumber(ByVal CustId As String) As String
        GetReferredNumber = ""
        Query = "SELECT MOBILE_PH FROM `selfcare`.`customerdetail` WHERE (CUSTOMER_ID =@CustId )"

        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@CustId", CustId)
            read = cmd.ExecuteReader
            If read.HasRows Then
                While read.Read
                    GetReferredNumber = Trim(read.Item("MOBILE_PH"))
                End While
            End If
            cn.Close()

        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)

        Finally
            cn.Dispose()

        End Try

    End Function
End Class
