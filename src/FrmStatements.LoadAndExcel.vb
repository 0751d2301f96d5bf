' Sets up the statements form and provides three helpers that work alongside the grid and the
' database. On load, the date pickers are set to today and the view button is clicked so that data
' appears at once. ExportXL copies DataGridView1 into a new late-bound Excel workbook and appends
' a warning row when the backup folders are not ready; it then either saves and quits Excel or
' leaves Excel open for the user. LoadBillTests and GetDayStartTime query the MySQL schema named
' by mdiform.ClientID. Both share the fields Query1, cn1 and read1, so each one opens cn1, closes
' every reader before the next command runs, and disposes cn1 in Finally.
Imports MySql.Data.MySqlClient
Imports MySql.Data.Types
Imports Microsoft.Office.Interop
Imports System.IO
Partial Public Class FrmStatements
    Inherits System.Windows.Forms.Form

    Private Sub FrmStatements_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = 50
        Me.Top = 50
        lblDayEnd.Text = mdiform.DayEndDate
        DtpToDate.Value = System.DateTime.Today()
        DtpFromDate.Value = System.DateTime.Today()
        FormLoaded = True
        ' The day-end label and both dates are filled before the click, so the first view covers
        ' the current day.
        BtnView.PerformClick()
    End Sub
    Private Sub ExportXL(Save As Boolean)

        ' BakupStatus gathers problems, with vbNewLine between them, and stays empty only when
        ' both folders are set and exist. If folder 1 is blank, folder 2 is not checked at all. If
        ' both folders are set but both are missing, the text is "Backup Folder 1 Not Exist", a
        ' new line, then "Backup Folder 2 Not Exist".
        BakupStatus = ""
        If My.Settings.BackupFolder = "" Then
            BakupStatus = "Backup Folder 1 Not Selected"
        ElseIf My.Settings.BackupFolder2 = "" Then
            If BakupStatus = "" Then
                BakupStatus = "Backup Folder 2 Not Selected"
            Else
                BakupStatus = BakupStatus & vbNewLine & "Backup Folder 2 Not Selected"
            End If
        Else
            If System.IO.Directory.Exists(My.Settings.BackupFolder) = False Then
                If BakupStatus = "" Then
                    BakupStatus = "Backup Folder 1 Not Exist"
                Else
                    BakupStatus = BakupStatus & vbNewLine & "Backup Folder 1 Not Exist"
                End If
            End If
            If System.IO.Directory.Exists(My.Settings.BackupFolder2) = False Then
                If BakupStatus = "" Then
                    BakupStatus = "Backup Folder 2 Not Exist"
                Else
                    BakupStatus = BakupStatus & vbNewLine & "Backup Folder 2 Not Exist"
                End If
            End If
        End If
        ' An empty grid stops the export before any Excel instance is created.
        If DataGridView1.Columns.Count = 0 Or DataGridView1.Rows.Count = 0 Then

            Exit Sub
        End If
        Dim oExcel As Object
        Dim oBook As Excel.Workbook
        Dim oSheet As Excel.Worksheet
        ' oExcel is an Object, so calls on it such as Cells, Quit and Visible are resolved at run
        ' time through COM.
        oExcel = CreateObject("Excel.Application")
        oBook = oExcel.Workbooks.Add

        ' get first worksheet
        oSheet = oBook.ActiveSheet
        With oSheet
            Try
                '*************** LOADING DATA TABLE STARTS HERE ******************
                Dim ds As New DataSet
                Dim cn As DataColumn
                Dim r, nr As DataRow

                'add a table to the dataset
                ds.Tables.Add()
                'Adding columns to the  first table
                For i As Integer = 0 To DataGridView1.ColumnCount - 1
                    ' Column names come from the grid's first row rather than the column headers,
                    ' which is why the data loop starts at fHRow = 1. If two header texts are
                    ' equal, Columns.Add throws and "Error in Conversion." is shown.
                    Dim HdrTxt As String = DataGridView1.Rows(0).Cells(i).Value
                    ds.Tables(0).Columns.Add(HdrTxt)
                Next
                ' Only A1:K1 is coloured, whatever the number of grid columns.
                Dim rng As Excel.Range = oSheet.Range("A" & 1, "K" & 1)
                rng.Interior.Color = Color.Yellow
                Dim fHRow As Integer = 1
                ' fLRow ends one sheet row past the last data row. For example, a grid of 5 rows
                ' has 1 header row and 4 data rows. The data lands in sheet rows 2 to 5, fLRow is
                ' raised from 2 to 6, and any error row is written to row 6.
                Dim fLRow As Integer = 2
                For r1 As Integer = fHRow To DataGridView1.RowCount - 1
                    'get a new row
                    nr = ds.Tables(0).NewRow
                    For c As Integer = 0 To DataGridView1.Columns.Count - 1
                        ' In VB, a Nothing cell compares equal to "", so empty and null cells stay
                        ' DBNull in the table.
                        If DataGridView1.Rows(r1).Cells(c).Value <> "" Then
                            nr.Item(c) = DataGridView1.Rows(r1).Cells(c).Value
                        End If
                    Next
                    'add row to data table
                    ds.Tables(0).Rows.Add(nr)
                    fLRow += 1
                Next
                If BakupStatus <> "" Then
                    nr = ds.Tables(0).NewRow
                    nr.Item(0) = "Error"
                    ' The status text goes in the third column, so the grid needs at least three
                    ' columns; with fewer, Item(2) throws and the conversion error is shown.
                    nr.Item(2) = BakupStatus
                    ds.Tables(0).Rows.Add(nr)
                    rng = oSheet.Range("A" & fLRow, "K" & fLRow)
                    rng.Font.Bold = True
                    rng.Interior.Color = Color.Red
                End If

                '*************** LOADING DATA TABLE ENDS HERE ******************

                With ds.Tables(0)

                    Dim tCol As Integer = 0

                    Dim tRow As Integer = 0
                    'column names go to the first row
                    For Each cn In .Columns
                        tCol += 1
                        ' Excel cells are 1-based, so the headers fill row 1 from column 1 and the
                        ' table rows start at sheet row 2.
                        oExcel.Cells(1, tCol) = cn.ColumnName
                    Next
                    For Each r In .Rows
                        tRow += 1
                        tCol = 0
                        For Each cn In .Columns
                            tCol += 1
                            oExcel.Cells(tRow + 1, tCol) = r(cn.ColumnName)
                        Next
                    Next
                End With
            Catch ex As Exception
                MsgBox("Error in Conversion.", MsgBoxStyle.Critical, "Error")
            End Try
            '*************** Final print data to Excel workbook ends
            Try
                oSheet.Columns.AutoFit()
            Catch ex As Exception
                MsgBox("Error in Formatting.", MsgBoxStyle.Critical, "Error")
            End Try
            Try

            Catch ex As Exception
                MsgBox("ERROR IN EXPORTING", MsgBoxStyle.Exclamation, "Error")
                oSheet = Nothing
                oBook = Nothing
                oExcel.Quit()
                oExcel = Nothing
                GC.Collect()
                Exit Sub
            End Try
            ' When saving, the workbook is written in xlWorkbookNormal format to the path
            ' StatementWorkbook returns, and Excel is then quit. Otherwise Excel is made visible
            ' and only the COM references are released.
            If Save = True Then
                Dim Mypath As String = StatementWorkbook()
                oBook.SaveAs(Mypath, Excel.XlFileFormat.xlWorkbookNormal)
                'Closing The Excel Workbook and releasing memory
                oExcel.Quit()
                oExcel = Nothing
                releaseObject(oSheet)
                releaseObject(oBook)
                releaseObject(oExcel)
                GC.Collect()
            Else
                oExcel.Visible = True
                releaseObject(oSheet)
                releaseObject(oBook)
                releaseObject(oExcel)
                GC.Collect()

            End If

        End With
    End Sub
    ''' <summary>
    ''' Works in two passes. The first collects the bill's TestIDs joined with "|". The second looks
    ''' up each ID's code. For example, IDs 12 and G3 give "12|G3|". G3 is then looked up in
    ''' testgroup with ID 3, and 12 in testdetails. Codes are joined with ", " and uppercased, and
    ''' codes with a non-blank SubSection are wrapped in asterisks, giving something like "CBC,
    ''' *LFT*".
    ''' </summary>
    Private Function LoadBillTests(ByVal BillNo As String) As String
        Dim Ret As String = ""
        LoadBillTests = ""
        ' The schema name is concatenated into the query, while BillNo is bound as a parameter.
        ' Rows whose Next is 'Removed' or whose Rate is '0' are left out.
        Query1 = "SELECT `TestID` FROM `" & mdiform.ClientID & "`.`tests` WHERE (BillNo = @BillNo and Next <> 'Removed' and Rate <> '0')"
        Try
            Dim command As MySqlCommand
            Dim thisCode As String
            Dim thisString() As String
            ' connection to database
            cn1.Open()
            command = New MySqlCommand(Query1, cn1)
            command.Parameters.AddWithValue("@BillNo", BillNo)
            read1 = command.ExecuteReader
            ' if row found.....
            If read1.HasRows Then
                While read1.Read
                    Ret = Ret & Trim(read1("TestID").ToString) & "|"
                End While
            Else
                Ret = ""
            End If
            ' The reader must be closed before cn1 can run the per-ID commands below.
            read1.Close()
            thisString = Ret.Split("|")
            For I As Integer = 0 To thisString.Length - 1
                thisCode = thisString(I)
                ' Any ID containing G is a group ID; every G is removed to get the testgroup key.
                If thisCode.Contains("G") = True Then
                    Query1 = "SELECT `GroupCode` as `Code`, `SubSection` FROM `" & mdiform.ClientID & "`.`testgroup` WHERE `ID` = @Code;"
                    command = New MySqlCommand(Query1, cn1)
                    command.Parameters.AddWithValue("@Code", thisCode.Replace("G", ""))
                Else
                    Query1 = "SELECT `TestCode` as `Code`, `SubSection` FROM `" & mdiform.ClientID & "`.`testdetails` WHERE `TestID` = @Code;"
                    command = New MySqlCommand(Query1, cn1)
                    command.Parameters.AddWithValue("@Code", thisCode)
                End If
                read1 = command.ExecuteReader
                ' if row found.....
                If read1.HasRows Then
                    While read1.Read
                        If Trim(read1("SubSection").ToString) = "" Then
                            If LoadBillTests = "" Then
                                LoadBillTests = LoadBillTests & Trim(read1("Code").ToString)
                            Else
                                LoadBillTests = LoadBillTests & ", " & Trim(read1("Code").ToString)
                            End If
                        Else
                            If LoadBillTests = "" Then
                                LoadBillTests = LoadBillTests & "*" & Trim(read1("Code").ToString) & "*"
                            Else
                                LoadBillTests = LoadBillTests & ", *" & Trim(read1("Code").ToString) & "*"
                            End If
                        End If
                    End While
                Else
                    Ret = ""
                End If
                ' Closing here frees cn1 for the next ID's command.
                read1.Close()
            Next I

            cn1.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", _
            MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn1.Dispose()
        End Try
        ' The same uppercased text is returned both on success and after a caught error.
        Return LoadBillTests.ToString.ToUpper
    End Function
    Private Function GetDayStartTime(ByVal ThisDate As String) As String
        Dim thisString As String = ""
        ' ThisDate is used as a LIKE prefix, so every Date value that starts with it matches, and
        ' MAX picks the latest one.
        Query1 = "SELECT Max(`Date`) as `DDate` FROM `" & mdiform.ClientID & "`.`opening`  where `Date` like @ThisDate  ;"
        Try

            Dim command As MySqlCommand
            ' connection to database
            cn1.Open()
            command = New MySqlCommand(Query1, cn1)
            command.Parameters.AddWithValue("@ThisDate", ThisDate & "%")
            read1 = command.ExecuteReader

            ' if row found.....
            If read1.HasRows Then
                While read1.Read
                    ' MAX with no matching rows still returns one row holding NULL; in that case
                    ' the current time is used instead.
                    If IsDBNull(read1.Item("DDate")) Then
                        thisString = Format(Now, "h:mm tt")
                    Else
                        ' Only the time of day is kept, in a format such as "9:05 AM".
                        thisString = Format(read1.Item("DDate"), "h:mm tt")
                    End If


                End While
            End If
            read1.Close()
            cn1.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", _
            MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn1.Dispose()
        End Try
        ' The result is an empty string if a MySqlException was caught before a row was read.
        Return thisString
    End Function
End Class
