Partial Public Class mdiform
    Inherits System.Windows.Forms.Form
    Implements IMessageFilter


    ''' <summary>
    ''' Builds an A4 PDF price list and saves it to the Desktop. It lists every test group and then
    ''' every single test whose rate is not 0.00. The letterhead answer kept in xx applies to every
    ''' page. yPOS is the running baseline of the next row, in points from the top of the page.
    ''' </summary>
    Private Sub EXPORTPRICELISTToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EXPORTPRICELISTToolStripMenuItem.Click
        Dim xx As MsgBoxResult
        xx = MsgBox("Do You Want to Export with Letter Head ?", vbYesNo + vbCritical, "EXPORT PRICE LIST")
        yPOS = 40
        Dim PDFDOC As New PdfSharp.Pdf.PdfDocument
        PDFDOC.Info.Title = "Created with GarnoNex"

        ' Body text is two points smaller than the report font; the bold title and column headings
        ' drawn below use the same size.
        Dim fontname As String = rptFontname
        Dim fontsize As Integer = rptFontsize - 2


        'OTHER FONTS

        Dim renderFont1 As PdfSharp.Drawing.XFont
        Dim GrayFont As PdfSharp.Drawing.XFont
        Dim title As String

        Dim Rate As Integer = 0
        GrayFont = New PdfSharp.Drawing.XFont(fontname, fontsize)
        Dim Gray45Font As PdfSharp.Drawing.XFont = New PdfSharp.Drawing.XFont(fontname, fontsize)
        renderFont1 = New PdfSharp.Drawing.XFont(fontname, fontsize + 2, PdfSharp.Drawing.XFontStyle.Bold)
        ' Only the first page is made here; the row loops below add the rest as rows run past the
        ' bottom.
        Dim page As PdfSharp.Pdf.PdfPage = PDFDOC.AddPage()
        page.Size = PdfSharp.PageSize.A4
        Dim gfx As PdfSharp.Drawing.XGraphics = PdfSharp.Drawing.XGraphics.FromPdfPage(page)

        ' SetHeaderNFooter reads Header.jpg and Footer.jpg into fresh streams on every call, so on
        ' this first page both streams start at position 0 and need no rewinding.
        SetHeaderNFooter()

        If xx = vbYes Then
            If Not IsNothing(Header) Then
                ' The header is drawn 600 points wide across the top PDFTopMargin points of the
                ' page.
                gfx.DrawImage(PdfSharp.Drawing.XImage.FromGdiPlusImage(System.Drawing.Image.FromStream(Header)), 0, 0, 600, PDFTopMargin)
            End If
            If Not IsNothing(Footer) Then
                ' The footer band is 90 points tall and starts at 820 minus PDFBottomMargin; with
                ' a margin of 60 it is drawn from y = 760.
                gfx.DrawImage(PdfSharp.Drawing.XImage.FromGdiPlusImage(System.Drawing.Image.FromStream(Footer)), 0, 820 - PDFBottomMargin, 600, 90)
            End If
        End If


        GrayFont = New PdfSharp.Drawing.XFont(fontname, fontsize, PdfSharp.Drawing.XFontStyle.Bold)

        Dim TitleX As Single
        ' The title baseline sits 15 points below the header band, and the column heading row
        ' follows 15 points lower.
        yPOS = PDFTopMargin + 15
        title = "PRICE LIST AS ON " & Now.Date
        ' Centres the title on x = 300: a title 200 points wide starts at 300 - 100 = 200.
        TitleX = Convert.ToSingle(300 - (gfx.MeasureString(title, GrayFont).Width / 2))
        gfx.DrawString(title, GrayFont, PdfSharp.Drawing.XBrushes.Black, TitleX, yPOS)
        yPOS = yPOS + 15
        gfx.DrawString("TEST NAME", GrayFont, PdfSharp.Drawing.XBrushes.Black, 160, yPOS)
        gfx.DrawString("RATE", GrayFont, PdfSharp.Drawing.XBrushes.Black, 400, yPOS)
        ' The silver box spans x 100 to 500 and runs from 10 points above the baseline to 5 below,
        ' so rows 15 points apart share their edges and form a grid.
        gfx.DrawRectangle(System.Drawing.Pens.Silver, 100, yPOS - 10, 400, 15)


        Try
            cn.Open()
            ' cn, read and Query are shared form fields; the reader left by an earlier query is
            ' closed before a new one is opened on the connection.
            read.Close()
            ' Rate is compared with the text '0.00', so groups with no price are left out, and the
            ' rest come in name order.
            Query = "SELECT `GroupName`, `Rate` FROM labsoft.TestGroup where `Rate`<>'0.00'  order by `GroupName` asc;;"
            Dim sCom As New MySql.Data.MySqlClient.MySqlCommand(Query, cn)
            read = sCom.ExecuteReader
            If read.HasRows Then
                While read.Read
                    ' Each row moves 15 points down before it is drawn, so the first row lands 15
                    ' below the heading row.
                    yPOS = yPOS + 15
                    gfx.DrawString(CStr(read("GroupName")), Gray45Font, PdfSharp.Drawing.XBrushes.Black, 160, yPOS)
                    ' Rates are right-aligned to x = 420 by subtracting their measured width: a
                    ' rate 30 points wide starts at 390.
                    gfx.DrawString(CStr(read("Rate")), Gray45Font, PdfSharp.Drawing.XBrushes.Black, 420 - gfx.MeasureString(CStr(read("Rate")), Gray45Font).Width, yPOS)
                    gfx.DrawRectangle(System.Drawing.Pens.Silver, 100, yPOS - 10, 400, 15)
                    ' The row just drawn stays on this page, and a new page starts once the
                    ' baseline reaches 810 - PDFBottomMargin; with a margin of 60 that is at 750.
                    If yPOS >= 860 - PDFBottomMargin - 50 Then
                        yPOS = 40
                        page = PDFDOC.AddPage()
                        page.Size = PdfSharp.PageSize.A4
                        gfx = PdfSharp.Drawing.XGraphics.FromPdfPage(page)
                        If xx = vbYes Then
                            If Not IsNothing(Header) Then
                                ' Image.FromStream reads from the stream's current position, so
                                ' both letterhead streams are rewound before they are drawn again
                                ' on the new page.
                                Header.Position = 0
                                gfx.DrawImage(PdfSharp.Drawing.XImage.FromGdiPlusImage(System.Drawing.Image.FromStream(Header)), 0, 0, 600, PDFTopMargin)
                            End If
                            If Not IsNothing(Footer) Then
                                Footer.Position = 0
                                gfx.DrawImage(PdfSharp.Drawing.XImage.FromGdiPlusImage(System.Drawing.Image.FromStream(Footer)), 0, 820 - PDFBottomMargin, 600, 90)
                            End If
                        End If

                        ' The new page repeats the title and column headings, and rows go on 15
                        ' points below them.
                        yPOS = PDFTopMargin + 15
                        title = "PRICE LIST AS ON " & Now.Date
                        TitleX = Convert.ToSingle(300 - (gfx.MeasureString(title, GrayFont).Width / 2))
                        gfx.DrawString(title, GrayFont, PdfSharp.Drawing.XBrushes.Black, TitleX, yPOS)
                        yPOS = yPOS + 15
                        gfx.DrawString("TEST NAME", GrayFont, PdfSharp.Drawing.XBrushes.Black, 160, yPOS)
                        gfx.DrawString("RATE", GrayFont, PdfSharp.Drawing.XBrushes.Black, 400, yPOS)
                        gfx.DrawRectangle(System.Drawing.Pens.Silver, 100, yPOS - 10, 400, 15)
                    End If
                End While
            End If
            ' Single tests follow on the same page and with the same yPOS as the groups, so both
            ' lists form one table; the page-break block below repeats the one above.
            read.Close()
            Query = "SELECT `Name`, `Rate` FROM labsoft.TestDetails where `Rate`<>'0.00'  order by `Name` asc;;"
            Dim sCom1 As New MySql.Data.MySqlClient.MySqlCommand(Query, cn)
            read = sCom1.ExecuteReader
            If read.HasRows Then
                While read.Read
                    yPOS = yPOS + 15
                    gfx.DrawString(CStr(read("Name")), Gray45Font, PdfSharp.Drawing.XBrushes.Black, 160, yPOS)
                    gfx.DrawString(CStr(read("Rate")), Gray45Font, PdfSharp.Drawing.XBrushes.Black, 420 - gfx.MeasureString(CStr(read("Rate")), Gray45Font).Width, yPOS)
                    gfx.DrawRectangle(System.Drawing.Pens.Silver, 100, yPOS - 10, 400, 15)
                    If yPOS >= 860 - PDFBottomMargin - 50 Then
                        yPOS = 40
                        page = PDFDOC.AddPage()
                        page.Size = PdfSharp.PageSize.A4
                        gfx = PdfSharp.Drawing.XGraphics.FromPdfPage(page)
                        If xx = vbYes Then
                            If Not IsNothing(Header) Then
                                Header.Position = 0
                                gfx.DrawImage(PdfSharp.Drawing.XImage.FromGdiPlusImage(System.Drawing.Image.FromStream(Header)), 0, 0, 600, PDFTopMargin)
                            End If
                            If Not IsNothing(Footer) Then
                                Footer.Position = 0
                                gfx.DrawImage(PdfSharp.Drawing.XImage.FromGdiPlusImage(System.Drawing.Image.FromStream(Footer)), 0, 820 - PDFBottomMargin, 600, 90)
                            End If
                        End If

                        yPOS = PDFTopMargin + 15
                        title = "PRICE LIST AS ON " & Now.Date
                        TitleX = Convert.ToSingle(300 - (gfx.MeasureString(title, GrayFont).Width / 2))
                        gfx.DrawString(title, GrayFont, PdfSharp.Drawing.XBrushes.Black, TitleX, yPOS)
                        yPOS = yPOS + 15
                        gfx.DrawString("TEST NAME", GrayFont, PdfSharp.Drawing.XBrushes.Black, 160, yPOS)
                        gfx.DrawString("RATE", GrayFont, PdfSharp.Drawing.XBrushes.Black, 400, yPOS)
                        gfx.DrawRectangle(System.Drawing.Pens.Silver, 100, yPOS - 10, 400, 15)
                    End If
                End While
            End If
            cn.Close()
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            ' On a database error the method leaves before the save, so no file is written.
            System.Windows.Forms.MessageBox.Show("Cannot connect to database: " & (myerror.Message), "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
            Exit Sub
        Finally
            ' Finally runs on both paths, so cn is disposed after every export; LoadSettings is
            ' where new connection objects are made.
            cn.Dispose()
        End Try

        Dim ExportName As String
        ' The name carries the day in dd-MM-yyyy form, so every export made on one day uses the
        ' same file name.
        ExportName = My.Computer.FileSystem.SpecialDirectories.Desktop & "\Price-List-" & Format(Now.Date, "dd-MM-yyyy") & ".pdf"
        PDFDOC.Save(ExportName)
        MsgBox("File Saved to - " & My.Computer.FileSystem.SpecialDirectories.Desktop)

    End Sub


    Private Sub SnoozeTimer_Tick(sender As System.Object, e As System.EventArgs) Handles SnoozeTimer.Tick
        CheckReminders()
    End Sub


    ''' <summary>
    ''' Shows the reminder dialog modally, but only when it isn't already showing and the customer
    ''' search panel is closed.
    ''' </summary>
    Private Sub CheckReminders()
        ' Not while the customer search is open: the check's dialog takes the keyboard from it.
        If DlgReminder.Visible = False And Not PnlSearch.Visible Then
            ' The control in use is remembered so the keyboard can be handed back after the modal
            ' dialog.
            Dim InUse As Control = ActiveControl
            ' The timer is stopped so no tick arrives while the dialog is open; nothing in this
            ' method starts it again, and LoadSettings enables it.
            SnoozeTimer.Enabled = False
            ' Sets the dialog to show only its reminder panel, filling the dialog, with the grid
            ' and Panel1 hidden.
            DlgReminder.PnlReminders.Dock = DockStyle.Fill
            DlgReminder.PnlReminders.Visible = True
            DlgReminder.DGW1.Visible = False
            DlgReminder.Panel1.Visible = False
            DlgReminder.ShowDialog()
            ' With nothing due the dialog closes in its own Load, after which Mono leaves the
            ' keyboard with no control: the one in use gets it back.
            If InUse IsNot Nothing Then InUse.Focus()
        End If
    End Sub

    Private Sub tlsReminder_Click(sender As System.Object, e As System.EventArgs) Handles tlsReminder.Click
        ' Opens the reminder dialog as it stands, without the panel layout that CheckReminders
        ' sets.
        DlgReminder.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItem1_Click_1(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem1.Click
        ' CusID is cleared so the booking form opens with no customer filled in. Normal restores
        ' the form if it was minimised, and BringToFront raises it when it is already open; the
        ' menu handlers below follow the same pattern.
        With frmDrBooking
            .CusID.Text = ""
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub

    Private Sub ConsultingDoctorsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ConsultingDoctorsToolStripMenuItem.Click
        With CDoctors
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub

    Private Sub tlsOutSource_Click(sender As System.Object, e As System.EventArgs) Handles tlsOutSource.Click
        With FrmOutSource
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub

    Private Sub OutSourcingToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles OutSourcingToolStripMenuItem.Click
        With FrmOutStt
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub

    Private Sub TlsOutLabs_Click(sender As System.Object, e As System.EventArgs) Handles TlsOutLabs.Click
        With frmOutLabs
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub

    Private Sub dtRpt_Click(sender As System.Object, e As System.EventArgs) Handles dtRpt.Click

    End Sub

    Private Sub PendingUploads_Click(sender As System.Object, e As System.EventArgs) Handles PendingUploads.Click
        With frmStatus
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem2.Click

    End Sub


    Private Sub UpdateDefault(ByVal DefData As String)
        ' DefData is one record from the server, with fields separated by ¦; the ID is the first
        ' field, taken before the ~ and ¢ substitutions.
        Dim ID As String = DefData.Split("¦")(0)
        ' In record text ~ stands for a comma and ¢ for an equals sign, and both are restored
        ' before the split.
        Dim DefList As String = DefData.Replace("~", ",").Replace("¢", "=")
        Dim data() As String = DefList.Split("¦")

        ' The update sets columns by position: field 1 is Test, 2 Value, 3 Section and 4 Default,
        ' so a record needs at least five fields.
        Dim servSet As String = "`Test`=@Test,`Value`=@Value,`Section`=@Section,`Default`=@Default"

        ' DefaultExists rethrows a database error, which leaves this method before its own Try and
        ' reaches the caller's handler.
        If DefaultExists(ID) = True Then
            Query1 = "UPDATE `" & ClientID & "`.`defaultvalues` SET " & servSet & " where `ID`=@ID;"

        Else
            ' A new row takes every field in order as the table's columns. Five fields give Values
            ' (@V0,@V1,@V2,@V3,@V4), since Join puts ",@V" between the numbers 0 to 4 and the
            ' first "@V" is written out.
            Query1 = "INSERT INTO `" & ClientID & "`.`defaultvalues` Values (@V" & String.Join(",@V", Enumerable.Range(0, data.Length)) & ");"
        End If

        Try
            cn1.Open()
            Dim sqlCmd1 As New MySql.Data.MySqlClient.MySqlCommand(Query1, cn1)
            ' Both parameter sets are added whichever statement was built, so data(1) to data(4)
            ' are read for an insert too.
            sqlCmd1.Parameters.AddWithValue("@ID", ID)
            sqlCmd1.Parameters.AddWithValue("@Test", data(1))
            sqlCmd1.Parameters.AddWithValue("@Value", data(2))
            sqlCmd1.Parameters.AddWithValue("@Section", data(3))
            sqlCmd1.Parameters.AddWithValue("@Default", data(4))
            For i As Integer = 0 To data.Length - 1
                sqlCmd1.Parameters.AddWithValue("@V" & i, data(i))
            Next
            Dim int1 As Integer = sqlCmd1.ExecuteNonQuery
            ' Zero affected rows is reported with the record's ID; success is silent.
            If int1 > 0 Then

            Else
                MsgBox("Failed Updating Test " & ID)
            End If
            cn1.Close()
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            System.Windows.Forms.MessageBox.Show("Cannot connect to database: " & (myerror.Message), "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
        Finally
            cn1.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Reports whether defaultvalues has a row with this ID, using the shared cn, Query and read
    ''' fields.
    ''' </summary>
    Function DefaultExists(ByVal ID As String) As Boolean
        Dim q As Boolean = False
        Query = "SELECT `Test` FROM `" & ClientID & "`.`defaultvalues` where `ID`=@ID limit 1"
        Try
            cn.Open()
            Dim sqlCmd2 As New MySql.Data.MySqlClient.MySqlCommand(Query, cn)
            sqlCmd2.Parameters.AddWithValue("@ID", ID)
            read = sqlCmd2.ExecuteReader
            If read.HasRows Then
                q = True
            Else
                q = False
            End If
            cn.Close()
        Catch myerror As MySql.Data.MySqlClient.MySqlException
            System.Windows.Forms.MessageBox.Show("Cannot connect to database: " & (myerror.Message), "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
            ' After the message the exception is rethrown, so a failed check stops the caller
            ' rather than being taken as "no row".
            Throw
        Finally
            cn.Dispose()
        End Try
        Return q
    End Function

    Private Sub DefaultValuesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DefaultValuesToolStripMenuItem.Click
        Dim mg As MsgBoxResult = MsgBox("Do You Really Want To Download Default Values From SERVER ???", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        If mg = MsgBoxResult.Yes Then

            Try

                Dim request As System.Net.WebRequest
                Dim response As System.Net.WebResponse
                Dim reader As System.IO.StreamReader
                ' The path and key are joined to My.Settings.OnlineServer with a slash.
                Dim address As String = "g_dfval?Api_key=YOUR_API_KEY"

                request = System.Net.WebRequest.Create(My.Settings.OnlineServer & "/" & address)
                response = request.GetResponse()
                Dim dataStream As System.IO.Stream = response.GetResponseStream()
                reader = New System.IO.StreamReader(dataStream)

                Try
                    Dim responseData As String = reader.ReadToEnd()
                    ' An empty reply writes nothing, but the completion message is still shown.
                    If responseData <> "" Then
                        ' The reply is a run of {record} blocks. "}{" becomes the separator $, the
                        ' remaining braces are dropped, and ¤ turns back into +. For "{a¦b}{c¦d}"
                        ' this gives "a¦b" and "c¦d", each passed to UpdateDefault.
                        Dim pars As String() = responseData.Replace("}{", "$").Replace("{", "").Replace("}", "").Replace("¤", "+").Split("$")
                        For Each Kits As String In pars
                            UpdateDefault(Kits)
                        Next
                    End If

                Finally
                    ' The reader and response are closed even when UpdateDefault throws; the
                    ' exception then goes on to the outer handler.
                    reader.Close()
                    response.Close()
                End Try
                MsgBox("Downloading Default Values Completed", MsgBoxStyle.Information)
            Catch ex As Exception
                ' Only this exact name-resolution message counts as having no connection; any
                ' other failure, database errors included, shows its own message.
                If ex.Message = "The remote name could not be resolved: '" & My.Settings.OnlineServer & "'" Then
                    MsgBox("No Internet Connection !!! Please Check", MsgBoxStyle.Information)
                Else
                    MsgBox("Error Getting Values : " & ex.Message, MsgBoxStyle.Information)
                End If
            End Try

        End If
    End Sub

    Private Sub TestsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TestsToolStripMenuItem.Click
        Dim mg As MsgBoxResult = MsgBox("Do You Want To Download Tests From SERVER ???", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
        If mg = MsgBoxResult.Yes Then
            DisplayMessage = True
            UpdateTestsAndGroups(True)
        End If

    End Sub

    ''' <summary>
    ''' Downloads settings from the server, writes each through UpdateSetting, and then reloads them
    ''' all with LoadSettings.
    ''' </summary>
    Private Sub SettingsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SettingsToolStripMenuItem.Click
        Try

            Dim request As System.Net.WebRequest
            Dim response As System.Net.WebResponse
            Dim reader As System.IO.StreamReader
            Dim address As String = "g_stg?Api_key=YOUR_API_KEY"

            request = System.Net.WebRequest.Create(My.Settings.OnlineServer & "/" & address)
            response = request.GetResponse()
            Dim dataStream As System.IO.Stream = response.GetResponseStream()
            reader = New System.IO.StreamReader(dataStream)

            Dim responseData As String = reader.ReadToEnd()
            ' Kits1 is an Object holding a String array, so the loop and the Split calls bind
            ' late; an empty reply leaves it empty and the loop does nothing.
            Dim Kits1 As Object = New String() {}
            If responseData <> "" Then
                ' Uses the same {record} framing as the default values, without the ¤
                ' substitution.
                Kits1 = responseData.Replace("}{", "$").Replace("{", "").Replace("}", "").Split("$")

            End If

            reader.Close()
            response.Close()

            For Each Kits As Object In Kits1

                ' In a record, field 1 is the setting's name and field 2 its value, with ~ turned
                ' into # and ¢ into &; field 0 is not used.
                UpdateSetting(Kits.split("¦")(1), Kits.split("¦")(2).Replace("~", "#").Replace("¢", "&"))

            Next
            ' LoadSettings re-reads the settings table into the form's fields, makes new
            ' connections and restarts SnoozeTimer.
            LoadSettings()
            MsgBox("Settings Saved Successfully", MsgBoxStyle.Information)
        Catch ex As Exception
            If ex.Message = "The remote name could not be resolved: '" & My.Settings.OnlineServer & "'" Then
                MsgBox("No Internet Connection !!! Please Check", MsgBoxStyle.Information)
            Else
                MsgBox("Error Getting Setting Values : " & ex.Message, MsgBoxStyle.Information)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' AdminPhone and OnlineServer go to the application settings, and OpeningTime is written to
    ''' the settings table even when empty. Any other name is written only when its value is not
    ''' empty. My.Settings is saved on every path.
    ''' </summary>
    Private Sub UpdateSetting(ByVal setting As String, ByVal Value As String)
        If setting = "AdminPhone" Then
            My.Settings.AdminPhone = Value
        ElseIf setting = "OnlineServer" Then
            My.Settings.OnlineServer = Value
        ElseIf setting = "OpeningTime" Then
            ' Only an existing row for the item is updated; an item with no row changes nothing
            ' and gives the "Setting Not Changed" message.
            Me.Query = "UPDATE `" & ClientID & "`.`settings` SET `Value` = @Value WHERE `Item` = @Item;"
            Try
                cn.Open()
                Dim sqlCmd3 As New MySql.Data.MySqlClient.MySqlCommand(Me.Query, cn)
                sqlCmd3.Parameters.AddWithValue("@Value", Value)
                sqlCmd3.Parameters.AddWithValue("@Item", setting)
                Dim int4 As Integer = sqlCmd3.ExecuteNonQuery
                If int4 > 0 Then

                Else
                    MsgBox("Setting Not Changed : " & setting)
                End If
                cn.Close()
            Catch myerror As MySql.Data.MySqlClient.MySqlException
                System.Windows.Forms.MessageBox.Show("Cannot connect to database: " & (myerror.Message), "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
            Finally
                cn.Dispose()
            End Try
        ElseIf Not Value.Replace("~", "#") = "" Then
            Me.Query = "UPDATE `" & ClientID & "`.`settings` SET `Value` = @Value WHERE `Item` = @Item;"
            Try
                cn.Open()
                Dim sqlCmd4 As New MySql.Data.MySqlClient.MySqlCommand(Me.Query, cn)
                sqlCmd4.Parameters.AddWithValue("@Value", Value)
                sqlCmd4.Parameters.AddWithValue("@Item", setting)
                Dim int5 As Integer = sqlCmd4.ExecuteNonQuery
                If int5 > 0 Then

                Else
                    MsgBox("Setting Not Changed : " & setting)
                End If
                cn.Close()
            Catch myerror As MySql.Data.MySqlClient.MySqlException
                System.Windows.Forms.MessageBox.Show("Cannot connect to database: " & (myerror.Message), "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
            Finally
                cn.Dispose()
            End Try
        End If
        My.Settings.Save()
    End Sub
    Private Sub BarcodesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BarcodesToolStripMenuItem.Click
        With FrmDia
            .WindowState = FormWindowState.Normal
            .Show()
            .BringToFront()
        End With
    End Sub

    Private Sub tlsCollection_Click(sender As System.Object, e As System.EventArgs) Handles tlsCollection.Click
        ' The collection form opens modally, so the main window waits until it closes; the signs
        ' form below opens without waiting.
        frmCollection.ShowDialog()
    End Sub

    Private Sub tlsSigns_Click(sender As System.Object, e As System.EventArgs) Handles tlsSigns.Click
        frmSigns.Show()

    End Sub


End Class
