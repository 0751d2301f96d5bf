Imports MySql.Data.MySqlClient

''' <summary>
''' The test rows of a bill, shared by customer1 (new bill) and FrmBill (edited bill). A billed
''' test is a row with its rate; a billed group is a "G" row with its rate followed by the rows of
''' its tests (and nested groups) at rate 0, which take the results.
''' </summary>
Public Module BillStore
    Private Function Sql(ByVal Table As String) As String
        Return "`" & mdiform.ClientID & "`.`" & Table & "`"
    End Function

    ''' <summary>
    ''' A bill's status as paid in full or not: each stage has an unpaid and a paid form (new 0/1,
    ''' saved 2/5, half approved 3/6 and 4/7, approved 8/9); other statuses stay.
    ''' </summary>
    Public Function PaidStatus(ByVal Status As String, ByVal Paid As Boolean) As String
        Dim Unpaid() As String = {"0", "2", "3", "4", "8"}, PaidForms() As String = {"1", "5", "6", "7", "9"}
        Dim i As Integer = Math.Max(Array.IndexOf(Unpaid, Status), Array.IndexOf(PaidForms, Status))
        Return If(i < 0, Status, If(Paid, PaidForms(i), Unpaid(i)))
    End Function

    ''' <summary>The tests and nested groups of a group, as the bill grid names them ("12", "G7").</summary>
    Public Function GroupMembers(ByVal GroupId As String, ByVal cn As MySqlConnection) As List(Of String)
        Dim Members As New List(Of String)
        Dim Tests As String = ""
        Try
            cn.Open()
            Dim cmd As New MySqlCommand("SELECT `Tests` FROM " & Sql("testgroup") & " WHERE `ID`=@ID", cn)
            cmd.Parameters.AddWithValue("@ID", GroupId)
            Tests = "" & cmd.ExecuteScalar()
            cn.Close()
        Finally
            cn.Dispose()
        End Try
        For Each Entry As String In Tests.Split(","c)
            Entry = Trim(Entry)
            If Entry = "" Then Continue For
            If Entry.StartsWith("G") Then
                If Members.Contains(Entry) Or Entry = "G" & GroupId Then Continue For
                Members.Add(Entry)
                Members.AddRange(GroupMembers(Entry.Substring(1), cn))
            Else
                Members.Add(Entry.TrimStart("T"c))
            End If
        Next
        Return Members
    End Function

    Private Function Execute(ByVal Query As String, ByVal cn As MySqlConnection, ParamArray NamesAndValues() As Object) As Object
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            For i As Integer = 0 To NamesAndValues.Length - 2 Step 2
                cmd.Parameters.AddWithValue(NamesAndValues(i), NamesAndValues(i + 1))
            Next
            Dim Result As Object = cmd.ExecuteScalar()
            cn.Close()
            Return Result
        Finally
            cn.Dispose()
        End Try
    End Function

    ''' <summary>The name of a test ("12") or group ("G7").</summary>
    Public Function TestNameOf(ByVal Id As String, ByVal cn As MySqlConnection) As String
        If Id.StartsWith("G") Then Return "" & Execute("SELECT `GroupName` FROM " & Sql("testgroup") & " WHERE `ID`=@ID", cn, "@ID", Id.Substring(1))
        Return "" & Execute("SELECT `Name` FROM " & Sql("TestDetails") & " WHERE `TestID`=@ID", cn, "@ID", Id)
    End Function

    Public Function NextOrder(ByVal BillNo As String, ByVal cn As MySqlConnection) As Integer
        Return CInt(Execute("SELECT ifnull(max(`TOrder`)+1,0) FROM " & Sql("tests") & " WHERE `BillNo`=@BillNo", cn, "@BillNo", BillNo))
    End Function

    ''' <summary>Adds one billed test or group to the bill; a group brings its tests at rate 0.</summary>
    Public Sub SaveTest(ByVal BillNo As String, ByVal Id As String, ByVal Name As String, ByVal Rate As Decimal, ByRef Order As Integer, ByVal cn As MySqlConnection)
        Execute("INSERT INTO " & Sql("tests") & " (`BillNo`,`TestID`,`TestName`,`Rate`,`TOrder`) VALUES (@BillNo,@TestID,@TestName,@Rate,@TOrder)", cn,
                "@BillNo", BillNo, "@TestID", Id, "@TestName", Name, "@Rate", Rate, "@TOrder", Order)
        Order += 1
        If Id.StartsWith("G") Then
            For Each Member In GroupMembers(Id.Substring(1), cn)
                Execute("INSERT INTO " & Sql("tests") & " (`BillNo`,`TestID`,`TestName`,`Rate`,`TOrder`) VALUES (@BillNo,@TestID,@TestName,0,@TOrder)", cn,
                        "@BillNo", BillNo, "@TestID", Member, "@TestName", TestNameOf(Member, cn), "@TOrder", Order)
                Order += 1
            Next
        End If
    End Sub

    ''' <summary>Marks a billed test or group, and a group's tests, as removed.</summary>
    Public Sub RemoveTest(ByVal BillNo As String, ByVal Id As String, ByVal cn As MySqlConnection)
        Execute("UPDATE " & Sql("tests") & " SET `Next`='Removed' WHERE `BillNo`=@BillNo and `TestID`=@TestID and `Rate`<>'0'", cn, "@BillNo", BillNo, "@TestID", Id)
        If Id.StartsWith("G") Then
            For Each Member In GroupMembers(Id.Substring(1), cn)
                Execute("UPDATE " & Sql("tests") & " SET `Next`='Removed' WHERE `BillNo`=@BillNo and `TestID`=@TestID and `Rate`='0' and `Next`<>'Removed' LIMIT 1", cn, "@BillNo", BillNo, "@TestID", Member)
            Next
        End If
    End Sub

    Public Sub SetRate(ByVal BillNo As String, ByVal Id As String, ByVal Rate As Decimal, ByVal cn As MySqlConnection)
        Execute("UPDATE " & Sql("tests") & " SET `Rate`=@Rate WHERE `BillNo`=@BillNo and `TestID`=@TestID and `Rate`<>'0' and `Next`<>'Removed'", cn, "@Rate", Rate, "@BillNo", BillNo, "@TestID", Id)
    End Sub

    ''' <summary>The tests and groups billed (not removed) on a bill.</summary>
    Public Function BilledTests(ByVal BillNo As String, ByVal cn As MySqlConnection) As List(Of String)
        Return TestRows(BillNo, Nothing, cn).Where(Function(r) r("Rate") <> "0").Select(Function(r) r("TestID")).ToList
    End Function

    ''' <summary>The bill's rows that are not removed, in their order; only the given ids when Ids is set.</summary>
    Public Function TestRows(ByVal BillNo As String, ByVal Ids As List(Of String), ByVal cn As MySqlConnection) As List(Of Dictionary(Of String, String))
        Dim Rows As New List(Of Dictionary(Of String, String))
        Try
            cn.Open()
            Dim cmd As New MySqlCommand("SELECT * FROM " & Sql("tests") & " WHERE `BillNo`=@BillNo and `Next`<>'Removed' ORDER BY `TOrder`, `ID`", cn)
            cmd.Parameters.AddWithValue("@BillNo", BillNo)
            Using read = cmd.ExecuteReader
                While read.Read
                    If Ids IsNot Nothing AndAlso Not Ids.Contains(Trim(read("TestID"))) Then Continue While
                    Dim Row As New Dictionary(Of String, String)
                    For i As Integer = 0 To read.FieldCount - 1
                        Row(read.GetName(i)) = Trim("" & read(i).ToString)
                    Next
                    Row("Rate") = If(Val(Row("Rate")) = 0, "0", Row("Rate"))
                    Rows.Add(Row)
                End While
            End Using
            cn.Close()
        Finally
            cn.Dispose()
        End Try
        Return Rows
    End Function
End Module
