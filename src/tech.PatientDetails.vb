' Turns a bill number into SQL text that copies that bill's customer record from the client's own
' schema into the garnonexonline Customers table. GetCustDetails first looks up the bill's cID,
' then reads the customer row and, depending on CheckCustomerExists and the user's answer, builds
' an UPDATE or INSERT statement that it returns rather than runs. GetCustID repeats only the
' bill-to-cID lookup. Both methods reuse the class-level cn connection, Query text and read
' reader, opening and closing cn around each query.
Imports MySql.Data.MySqlClient
Partial Public Class tech
    Inherits System.Windows.Forms.Form

    Public Function GetCustDetails(ByVal BillNo As String) As String
        Dim FindCustID As String = ""
        Dim FindMergeQuery As String = ""

        ' The schema name comes from mdiform.ClientID and is spliced into the text, while the bill
        ' number is bound as a parameter. If several bill rows match, the loop keeps the cID from
        ' the last one, and no match leaves FindCustID empty.
        Query = "SELECT cID FROM `" & mdiform.ClientID & "`.`bill` WHERE (BillNo = @BillNo )"
        Try

            cn.Open()

            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@BillNo", BillNo)

            read = cmd.ExecuteReader
            If read.HasRows Then

                Do While read.Read
                    FindCustID = Trim(read("CID"))
                Loop
            End If

            cn.Close()

        Catch myerror As MySqlException
            ' A database error is only reported and execution carries on, so the customer lookup
            ' below may run with an empty FindCustID.
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", _
                           MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try

        Dim CustomerExistsCheck As Boolean
        ' This is checked before the customer reader is opened, and its answer decides between
        ' building an UPDATE and an INSERT.
        CustomerExistsCheck = CheckCustomerExists(FindCustID)

        Dim GenderString As String

        Query = "SELECT * FROM `" & mdiform.ClientID & "`.`customer` WHERE (cID = @cID )"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@cID", FindCustID)
            read = cmd.ExecuteReader
            If read.HasRows Then

                If CustomerExistsCheck = True Then
                    ' Answering No leaves FindMergeQuery empty, so the caller gets an empty
                    ' string.
                    Dim Updatecustomer As MsgBoxResult = MsgBox("The Customer ID Exists, Do You want to Update Existing Customer?", MsgBoxStyle.YesNo)

                    If Updatecustomer = vbYes Then

                        Do While read.Read

                            If Trim(read("Gender")) = True Then
                                GenderString = "Male"
                            Else
                                GenderString = "Female"
                            End If
                            ' Each value is trimmed and escaped because it sits between quotes in
                            ' literal SQL text. With several customer rows only the statement for
                            ' the last row survives.
                            FindMergeQuery = "UPDATE `garnonexonline`.`Customers` SET `NAME` ='" & MySqlHelper.EscapeString(Trim(read("NAME"))) & "',  `AGE` ='" & MySqlHelper.EscapeString(Trim(read("Age"))) & "',  `Month` ='" & MySqlHelper.EscapeString(Trim(read("Month"))) & "',  `Sex` ='" & MySqlHelper.EscapeString(Trim(read("Sex"))) & "',  `Phone` ='" & MySqlHelper.EscapeString(Trim(read("Phone"))) & "',  `Whatsapp` ='" & MySqlHelper.EscapeString(Trim(read("Whatsapp"))) & "',  `Email` ='" & MySqlHelper.EscapeString(Trim(read("Email"))) & "',  `Location` ='" & MySqlHelper.EscapeString(Trim(read("Location"))) & "',  `Date` ='" & MySqlHelper.EscapeString(Trim(read("Date"))) & "',  `Password` ='" & MySqlHelper.EscapeString(Trim(read("Password"))) & "',  `Title` ='" & MySqlHelper.EscapeString(Trim(read("Title"))) & "', `Referrer` ='" & MySqlHelper.EscapeString(Trim(read("Referrer"))) & "' WHERE `cID` = '" & MySqlHelper.EscapeString(FindCustID) & "';"
                        Loop
                    End If
                Else

                    Do While read.Read

                        ' The INSERT takes cID from the customer row itself, while the UPDATE
                        ' filters on FindCustID.
                        FindMergeQuery = "INSERT INTO  `garnonexonline`.`Customers`" & _
                           "(`cID`,`NAME`,`AGE`,`Month`,`SEX`,`Phone`,`Whatsapp`,`Email`,`Location`,`Date`,`Password`,`Title`,`Referrer`)" & _
                           "VALUES('" & MySqlHelper.EscapeString(Trim(read("cID"))) & "','" & MySqlHelper.EscapeString(Trim(read("NAME"))) & "','" & MySqlHelper.EscapeString(Trim(read("Age"))) & "','" & MySqlHelper.EscapeString(Trim(read("Month"))) & "','" & MySqlHelper.EscapeString(Trim(read("Sex"))) & "','" & MySqlHelper.EscapeString(Trim(read("Phone"))) & "','" & MySqlHelper.EscapeString(Trim(read("Whatsapp"))) & "','" & MySqlHelper.EscapeString(Trim(read("Email"))) & "','" & MySqlHelper.EscapeString(Trim(read("Location"))) & "','" & MySqlHelper.EscapeString(Trim(read("Date"))) & "','" & MySqlHelper.EscapeString(Trim(read("Password"))) & "','" & MySqlHelper.EscapeString(Trim(read("Title"))) & "','" & MySqlHelper.EscapeString(Trim(read("Referrer"))) & "');"
                    Loop
                End If

            End If
            cn.Close()

        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", _
                           MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)

        Finally
            cn.Dispose()

        End Try

        ' The result is empty when no bill or customer row matched, when the user declined the
        ' update, or when a query failed.
        Return FindMergeQuery
    End Function

    Public Function GetCustID(ByVal SamId As String) As String
        Dim Custid As String = ""
        Query = "SELECT CID FROM `" & mdiform.ClientID & "`.`Bill` WHERE (BillNo = @BillNo )"
        Try

            cn.Open()

            Dim cmd As New MySqlCommand(Query, cn)
            ' SamId is bound to @BillNo, so it must be a bill number. The result is the last
            ' matching CID, or empty when nothing matches or the query fails.
            cmd.Parameters.AddWithValue("@BillNo", SamId)

            read = cmd.ExecuteReader
            If read.HasRows Then

                Do While read.Read
                    Custid = Trim(read("CID"))

                Loop
            End If


            cn.Close()

        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", _
                           MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn.Dispose()
        End Try
        Return Custid
    End Function


End Class
