' Lists reminders from a per-client `reminders` table on a MySQL server and lets the user add,
' edit, mark done, delete or snooze them. LoadReminders fills DGW1 with every reminder and DGW2
' with those still Due and near or past their due time. Each edit handler runs one statement on
' the shared connection cn, and most then call LoadReminders again to refresh both grids. Snoozing
' writes the saved duration into mdiform.SnoozeTimer and closes the dialog. The schema name comes
' from mdiform.ClientID, and the server and port from mdiform.
Imports MySql.Data.MySqlClient
Public Class DlgReminder
    Dim Query As String
    ''' <summary>
    ''' Built once when the form is created, from the mdiform values at that moment; every handler
    ''' opens and closes this same connection object.
    ''' </summary>
    Dim cn As New MySqlConnection("server=" & mdiform.IPAddress & ";Port=" & mdiform.MySQLPort & ";user id=laboratory;password=YOUR_DB_PASSWORD;database=Obratec")
    Dim read As MySqlDataReader
    ''' <summary>
    ''' Holds one row's four cells in grid column order (Id, Reminder, formatted due date, Status);
    ''' the same array is added to DGW1 and, when due, to DGW2.
    ''' </summary>
    Dim raw() As String

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' SnoozeDuration is in minutes and the timer interval in milliseconds, so 5 minutes
        ' becomes 5 * 60000 = 300000.
        mdiform.SnoozeTimer.Interval = My.Settings.SnoozeDuration * 60000
        mdiform.SnoozeTimer.Enabled = True
        PnlReminders.Visible = False
        DGW1.Visible = True
        Panel1.Visible = True
        Me.Close()
    End Sub

    Private Sub DlgReminder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The combo box shows the stored snooze minutes; it is saved only by Button7.
        CBOSnooze.Text = My.Settings.SnoozeDuration
        LoadReminders()
    End Sub
    Private Sub LoadReminders()
        ' Newest due date first.
        Query = "SELECT * FROM `" & mdiform.ClientID & "`.`reminders` order by `duedate` desc;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            read = cmd.ExecuteReader
            ' Both grids are cleared before reading, so a reload replaces rows instead of
            ' appending to them.
            DGW1.Rows.Clear()
            DGW2.Rows.Clear()
            If read.HasRows Then
                While read.Read
                    ' The due date is turned into text with year, short month name, day, unpadded
                    ' hour and minute, and AM/PM.
                    raw = New String() {read.Item("Id"), read.Item("Reminder"), Format(read.Item("DueDate"), "yyyy-MMM-dd h:m tt"), read.Item("Status")}
                    DGW1.Rows.Add(raw)
                    ' Rows with status Done are green in the full list; any other status is
                    ' yellow.
                    If read.Item("Status") = "Done" Then
                        DGW1.Rows(DGW1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.LightGreen
                    Else : DGW1.Rows(DGW1.Rows.Count - 1).DefaultCellStyle.BackColor = Color.Yellow
                    End If
                    ' DateDiff counts hours from the due time to now, so a future due time gives a
                    ' negative number. Due in 20 hours gives -20 and is left out; due in 5 hours
                    ' gives -5 and is shown. Only rows whose status is Due qualify.
                    If (DateDiff(DateInterval.Hour, Date.Parse(read.Item("DueDate")), Date.Parse(Now)) > -12) And (read.Item("Status") = "Due") Then
                        DGW2.Rows.Add(raw)
                        ' More than 12 hours overdue turns the row OrangeRed, for example due 13
                        ' hours ago gives 13; anything from 11 hours ahead to 12 hours overdue
                        ' stays yellow.
                        If DateDiff(DateInterval.Hour, Date.Parse(read.Item("DueDate")), Date.Parse(Now)) > 12 Then
                            DGW2.Rows(DGW2.Rows.Count - 1).DefaultCellStyle.BackColor = Color.OrangeRed

                        Else : DGW2.Rows(DGW2.Rows.Count - 1).DefaultCellStyle.BackColor = Color.Yellow
                        End If
                    End If
                End While
            End If
            cn.Close()
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, _
                        "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
        ' When the snooze timer is off and no reminder is near due, the timer is switched back on
        ' and the dialog closes without waiting for the user.
        If mdiform.SnoozeTimer.Enabled = False Then
            If DGW2.Rows.Count < 1 Then
                mdiform.SnoozeTimer.Enabled = True
                Me.Close()
            End If
        End If
    End Sub
    Private Sub CBOSnooze_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBOSnooze.SelectedIndexChanged
    End Sub
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' The typed or chosen minutes are stored and take effect the next time OK_Button or
        ' Button2 sets the timer interval.
        My.Settings.SnoozeDuration = CBOSnooze.Text
        My.Settings.Save()
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Same snooze steps as OK_Button: the interval is set from the stored minutes before the
        ' timer is enabled.
        mdiform.SnoozeTimer.Interval = My.Settings.SnoozeDuration * 60000
        mdiform.SnoozeTimer.Enabled = True
        PnlReminders.Visible = False
        DGW1.Visible = True
        Panel1.Visible = True
        Me.Close()
    End Sub
    Private Sub btnDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDone.Click
        ' Marks the row selected in DGW2 as Done; unlike Button5, this handler does not reload the
        ' grids afterwards.
        Query = "UPDATE `" & mdiform.ClientID & "`.`Reminders` SET `Status` =" & "'Done' WHERE `ID` = @ID ;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            ' Cell 0 of each grid holds the reminder Id.
            cmd.Parameters.AddWithValue("@ID", Me.DGW2.CurrentRow.Cells(0).Value)
            Dim RowsAffected As Integer = cmd.ExecuteNonQuery()
            If RowsAffected > 0 Then
                MsgBox(DGW2.CurrentRow.Cells(1).Value & "  has been marked as Done")
            Else
                MsgBox("Record is not Updated")
            End If
            cn.Close()
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, _
                        "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Same update as btnDone, but it takes the Id from the full list DGW1 and reloads
        ' afterwards.
        Query = "UPDATE `" & mdiform.ClientID & "`.`Reminders` SET `Status` =" & "'Done' WHERE `ID` = @ID ;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@ID", Me.DGW1.CurrentRow.Cells(0).Value)
            Dim RowsAffected As Integer = cmd.ExecuteNonQuery()
            If RowsAffected > 0 Then
                MsgBox(DGW1.CurrentRow.Cells(1).Value & "  has been marked as Done")
            Else
                MsgBox("Record is not Updated")
            End If
            cn.Close()
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, _
                        "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
        LoadReminders()
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Limit 1 removes at most one row even if the Id matched more.
        Query = "DELETE From `" & mdiform.ClientID & "`.`Reminders` WHERE `ID` = @ID Limit 1 ;"
        Try
            cn.Open()
            Dim cmd As New MySqlCommand(Query, cn)
            cmd.Parameters.AddWithValue("@ID", Me.DGW1.CurrentRow.Cells(0).Value)
            Dim RowsAffected As Integer = cmd.ExecuteNonQuery()
            If RowsAffected > 0 Then
                MsgBox(DGW1.CurrentRow.Cells(1).Value & "  has been Removed")
            Else
                MsgBox("Record is not Updated")
            End If
            cn.Close()
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, _
                        "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
        LoadReminders()
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The literal "ID" in lblID marks a new reminder; Button1 checks it to choose INSERT over
        ' UPDATE.
        lblID.Text = "ID"
        txtReminder.Text = ""
        DtpDue.Value = Now
        DGW1.Visible = False
        Panel3.Dock = DockStyle.Fill
        Panel3.Visible = True
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        lblID.Text = DGW1.CurrentRow.Cells(0).Value
        ' Cell 2 holds the formatted date text, which is converted back to a date for the picker.
        DtpDue.Value = DGW1.CurrentRow.Cells(2).Value
        txtReminder.Text = DGW1.CurrentRow.Cells(1).Value
        DGW1.Visible = False
        Panel3.Dock = DockStyle.Fill
        Panel3.Visible = True
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Panel3.Visible = False
        DGW1.Visible = True
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If lblID.Text = "ID" Then
            ' Only the date part of DtpDue is written, so any time of day is dropped; new
            ' reminders always start with status Due.
            Query = "INSERT INTO  `" & mdiform.ClientID & "`.`Reminders`(`DueDate`,`Reminder`,`Status`)VALUES('" & Format(DtpDue.Value, "yyyy-MM-dd") & "',@Reminder,'Due')"
            Try
                cn.Open()
                Dim cmd As New MySqlCommand(Query, cn)
                cmd.Parameters.AddWithValue("@Reminder", txtReminder.Text)
                Dim RowsAffected As Integer = cmd.ExecuteNonQuery()
                If RowsAffected > 0 Then
                Else
                    MsgBox("Record is not Inserted")
                End If
                cn.Close()
            Catch myerror As MySql.Data.MySqlClient.MySqlException
                MessageBox.Show("Cannot connect to database: " & myerror.Message, _
                            "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
            Finally
                cn.Dispose()
            End Try
        Else
            ' Also writes only the date part; the Status column is left unchanged, and the Id
            ' comes from the text that Button4 put into lblID.
            Query = "UPDATE `" & mdiform.ClientID & "`.`Reminders` SET `Reminder` =@Reminder, `DueDate`='" & Format(DtpDue.Value, "yyyy-MM-dd") & "' WHERE `ID` = @ID ;"
            Try
                cn.Open()
                Dim cmd As New MySqlCommand(Query, cn)
                cmd.Parameters.AddWithValue("@Reminder", txtReminder.Text)
                cmd.Parameters.AddWithValue("@ID", Me.lblID.Text)
                Dim RowsAffected As Integer = cmd.ExecuteNonQuery()
                If RowsAffected > 0 Then
                Else
                    MsgBox("Record is not Updated")
                End If
                cn.Close()
            Catch myerror As MySql.Data.MySqlClient.MySqlException
                MessageBox.Show("Cannot connect to database: " & myerror.Message, _
                            "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
            Finally
                cn.Dispose()
            End Try
        End If
        ' Reloads after either branch, then returns from the edit panel to the list.
        LoadReminders()
        DGW1.Visible = True
        Panel3.Visible = False
    End Sub
End Class
