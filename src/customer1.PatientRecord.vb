Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Text.RegularExpressions

Partial Public Class customer1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads a patient into the form, checks the email field, fills the bill history grid, tests
    ''' whether a customer ID exists and queues a customer update for the online server. loadData
    ''' finds the record by cID. For "iPoP" it first fetches the cID by the Whatsapp column and then
    ''' runs the cID query. It copies the columns into the controls and locks them. All methods
    ''' share the form-level Query and read fields, and they open and dispose the shared cn
    ''' connection per call, except UpdateCustomerData, which uses cn1 and Query1. The Referrer
    ''' value that loadData splits on "|" is the same cboDoc|txtDoc pair that UpdateCustomerData
    ''' joins.
    ''' </summary>
    Private Sub loadData(ByVal FieldID As String, ByVal FieldValue As String)
        ' OldUser is set True before any lookup, so it stays True even when no record is found.
        OldUser = True
        Dim customerID As String
        Dim searchValue As String = FieldValue
        If FieldID = "CiD" Then
            Query = "SELECT * FROM `" + mdiform.ClientID + "`.`customer` WHERE (cID = @search )"
        ElseIf FieldID = "iPoP" Then
            Query = "SELECT cID FROM `" + mdiform.ClientID + "`.`customer` WHERE (Whatsapp =@whatsapp)"

            Try
                cn.Open()
                Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
                cmd.Parameters.AddWithValue("@whatsapp", FieldValue)
                read = cmd.ExecuteReader
                If read.HasRows Then
                    ' If several customers share the Whatsapp value, the loop keeps the last cID
                    ' read.
                    While read.Read
                        customerID = Trim(read.Item("cID")) 'CID To Get Other Data
                    End While
                    ' Only the Whatsapp path sets the edit caption. The cID path leaves
                    ' BtnSave.Text as it was.
                    Me.BtnSave.Text = "&Edit Customer"
                Else 'No Records found
                    MsgBox("Patient ID Incorrect")
                    CusAge.Focus()
                    ' Exit Sub inside the Try still runs the Finally block, so the connection is
                    ' disposed.
                    Exit Sub
                End If
                cn.Close()
            Catch myerror As MySqlException
                MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
                Exit Sub
            Finally
                cn.Dispose()
            End Try
            ' The second query reuses the @search parameter below, now holding the cID found above
            ' instead of the Whatsapp value.
            Query = "SELECT * FROM `" + mdiform.ClientID + "`.`customer` WHERE (CID = @search )"
            searchValue = customerID
        End If
        Try
            cn.Open()
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@search", searchValue)
            read = cmd.ExecuteReader
            If read.HasRows Then
                While read.Read
                    Me.CusID.Text = Trim(read.Item("CID"))
                    Me.CusMob.Text = Trim(read.Item("Phone"))
                    Me.CusEmail.Text = Trim(read.Item("Email"))
                    Me.CusName.Text = Trim(read.Item("NAME"))
                    Me.txtIP.Text = Trim(read.Item("Whatsapp"))

                    ' Sex may be stored as boolean text or as a label. "True" shows as Male,
                    ' "False" as Female, and any other value is shown unchanged.
                    If Trim(read.Item("Sex")) = "True" Then
                        Me.cboSex.Text = "Male"
                    ElseIf Trim(read.Item("Sex")) = "False" Then
                        Me.cboSex.Text = "Female"
                    Else
                        Me.cboSex.Text = Trim(read.Item("Sex"))
                    End If

                    Me.CusAge.Text = Trim(read.Item("AGE"))
                    Me.CusMonth.Text = Trim(read.Item("Month"))
                    Me.cusAdd.Text = Trim(read.Item("Location")).ToString.ToUpper
                    Me.CusTitle.Text = Trim(read.Item("Title"))

                    If Not Trim(read.Item("Referrer")) = "" Then
                        ' Part 0 goes to cboDoc and part 1 to txtDoc, the same pair
                        ' UpdateCustomerData writes as cboDoc & "|" & txtDoc.
                        Me.cboDoc.Text = Trim(CStr(read.Item("Referrer"))).Split("|")(0)
                        Me.txtDoc.Text = Trim(CStr(read.Item("Referrer"))).Split("|")(1)
                    End If

                    Me.Passwd.Text = Trim(read.Item("PassWord"))

                    If Not IsDBNull(read.Item("Photo")) Then
                        Dim ByteImg() As Byte = CType(read.Item("Photo"), Byte())   'get image bytes from Database
                        If Not ByteImg Is Nothing Then
                            Using ms As New IO.MemoryStream(ByteImg, 0, ByteImg.Length)
                                ms.Write(ByteImg, 0, ByteImg.Length)
                                ms.Position = 0
                                Using img As Image = Image.FromStream(ms, True)
                                    ' Image.FromStream needs its stream open for the image's
                                    ' lifetime, so the picture is copied into a new Bitmap that
                                    ' stays valid after both Using blocks dispose.
                                    Me.CusPhoto.Image = New Bitmap(img)
                                End Using
                            End Using
                            ' The Tag marks whether a stored photo or the placeholder image is
                            ' shown.
                            Me.CusPhoto.Tag = "ImageSaved"
                        Else
                            Me.CusPhoto.Image = My.Resources.NoImageAvailiable
                            Me.CusPhoto.Tag = "No Image"
                        End If
                    Else
                        Me.CusPhoto.Image = My.Resources.NoImageAvailiable
                        Me.CusPhoto.Tag = "No Image"
                    End If
                End While
                ' Fields are locked only when a row was found. With no rows, every control keeps
                ' its current state.
                Me.CusTitle.Enabled = 0
                Me.CusAge.Enabled = 0
                Me.CusMonth.Enabled = 0
                Me.male.Enabled = 0
                Me.female.Enabled = 0
                Me.cboSex.Enabled = 0
                Me.CusMob.Enabled = 0
                Me.CusEmail.Enabled = 0
                Me.cusAdd.Enabled = 0
                Me.cboDoc.Enabled = 0
                Me.txtDoc.Enabled = 0
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try

    End Sub

    Function IsValidEmailFormat() As Boolean
        Dim pattern As String
        pattern = ""
        Dim emailAddressPattern As New Regex("([a-zA-Z0-9_\-\.]+)@((\[[0-9]{1,3}\.[0-9]{1,3}\.[0-9]{1,3}\.)|(([a-zA-Z0-9\-]+\.)+))([a-zA-Z]{2,}|[0-9]{1,3})", RegexOptions.IgnoreCase Or RegexOptions.Compiled Or RegexOptions.IgnorePatternWhitespace Or RegexOptions.CultureInvariant)
        Dim emailMatch As Match = emailAddressPattern.Match(CusEmail.Text)

        If emailMatch.Success Then
            If CusEmail.Text.Equals(emailAddressPattern.Match(CusEmail.Text).ToString) Then
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If
    End Function
    Private Sub LoadHistory()
        ' Bills with Status -1 are left out, and the newest bill comes first.
        Query = "SELECT * FROM `" + mdiform.ClientID + "`.`Bill` WHERE CID=@cid and `Status`<>-1 order by `Bill`.`Date` desc;"
        Try
            cn.Open()
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@cid", CusID.Text)
            read = cmd.ExecuteReader
            If read.HasRows Then
                GrdHistory.Visible = True
                GrdHistory.Rows.Clear()
                While read.Read
                    ' Each grid row holds the bill number and its date in the form "dd-MMM-yyyy
                    ' hh:mm tt".
                    raw = New String() {CStr(read.Item("BillNo")), Format(read.Item("DATE"), "dd-MMM-yyyy hh:mm tt")}
                    Me.GrdHistory.Rows.Add(raw)
                End While
            Else ' No Records found
                GrdHistory.Visible = False
                GrdHistory.Rows.Clear()
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
    End Sub

    Private Sub CusCuntry_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            Me.BtnSave.Focus()
        End If
    End Sub
    Function IdExist(ByVal ID As String) As Boolean
        ' LIKE treats "%" and "_" in ID as wildcards. The loop below returns True only when a
        ' trimmed cID equals ID exactly.
        Query = "SELECT cID FROM `" + mdiform.ClientID + "`.`customer` WHERE cID like @id;"
        Try
            cn.Open()
            Dim cmd As MySqlCommand = New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@id", ID)
            read = cmd.ExecuteReader
            If read.HasRows Then
                While read.Read
                    ' For example, ID "A_1" can match a stored "AB1" through LIKE, but "A_1" <>
                    ' "AB1", so the loop moves on.
                    If ID = Trim(read.Item("cID")) Then
                        Return True
                    End If
                End While
            Else ' No Records found
                Return False
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        ' Reached after a connection error, or when rows came back but none equals ID exactly.
        Return False
    End Function
    Private Sub UpdateCustomerData()
        Dim BillPart As String = My.Settings.OnlineServer & "/customer_update?Api_key=YOUR_API_KEY&"

        ' Str puts a leading space before positive numbers, so age "25" is sent as " 25", and a
        ' blank or non-numeric age as " 0". Unlike UpdateCustomer, the whole data value is
        ' percent-encoded, so "¦" and "|" are escaped in the queued command.
        Dim CusPart = "data=" & Uri.EscapeDataString(mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) & "¦" & Me.CusID.Text & "¦" & Me.CusName.Text & "¦" & Str(Val(Me.CusAge.Text)) & "¦" & Me.CusMonth.Text & "¦" & Me.cboSex.Text & "¦" & Me.CusMob.Text & "¦" & txtIP.Text & "¦" & Me.CusEmail.Text & "¦" & Me.cusAdd.Text & "¦" & Me.Passwd.Text & "¦" & Me.CusTitle.Text & "¦" & Me.cboDoc.Text & "|" & Me.txtDoc.Text & "¦0.00")
        BillPart = BillPart & CusPart

        ' As in UpdateCustomer, nothing is sent here. The request is stored as a Commands row
        ' keyed by the customer ID.
        Query1 = "INSERT INTO  `" + mdiform.ClientID + "`.`Commands`(`Date`,`Command`,`BillNo`)" + "VALUES(@date,@command,@billno)"
        Try
            cn1.Open()
            Dim cmd1 As MySqlCommand = New MySqlCommand(Query1, cn1)
            cmd1.Parameters.AddWithValue("@date", Format(Now, "yyyy/MM/dd HH:mm:ss"))
            cmd1.Parameters.AddWithValue("@command", BillPart)
            cmd1.Parameters.AddWithValue("@billno", Me.CusID.Text)
            Dim i As Integer = cmd1.ExecuteNonQuery()
            cn1.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn1.Dispose()
        End Try
    End Sub
End Class
