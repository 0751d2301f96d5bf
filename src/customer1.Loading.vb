' Opens the customer form and fills the customer email suggestion list. The load handler places
' the form at the screen origin and the edit panel below it. It then sets the grid fonts and shows
' or hides the history group, the quote button and the IP field by mdiform.Features. Next it seeds
' the print checkboxes from mdiform settings, focuses the first field and loads either the next
' customer ID or the next bill number. LoadAutoEmail reads the client's distinct customer emails
' and binds them to CusEmail as suggestions.
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports DirectShowLib
Imports ThoughtWorks.QRCode.Codec
Imports ThoughtWorks.QRCode.Codec.Data
Imports Spire.Barcode
Imports System.Security.Cryptography

Partial Public Class customer1
    Inherits System.Windows.Forms.Form

    Private WithEvents Bcc1 As Spire.Barcode.Forms.BarCodeControl

#Region "  AutoMail"
    Private Sub LoadAutoEmail()
        ''''''''''''''''''''''''''''''''''''''''''
        'Get AutoEmail data to AutoEmail
        ''''''''''''''''''''''''''''''''''''''''''''
        AutoEmail.Clear()
        Try
            Dim cmd As MySqlCommand
            cn.Open()
            ' Backticks in ClientID are doubled, so the whole value stays one quoted schema name
            ' whose Customer table is read.
            Query = "SELECT Distinct Email FROM `" & Replace(mdiform.ClientID, "`", "``") & "`.Customer;"
            cmd = New MySqlCommand(Query, cn)
            read = cmd.ExecuteReader
            If read.HasRows Then
                While read.Read
                    AutoEmail.Add(read("Email"))
                End While
            End If
            cn.Close()
        Catch myerror As MySqlException
            MessageBox.Show("Cannot connect to database: " & myerror.Message, "Error Connection", MessageBoxButtons.RetryCancel, MessageBoxIcon.Warning)
        Finally
            cn.Dispose()
        End Try
        CusEmail.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        CusEmail.AutoCompleteSource = AutoCompleteSource.CustomSource
        CusEmail.AutoCompleteCustomSource = AutoEmail
    End Sub
#End Region

    Private Sub customer1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        pnlEdit.Left = 0
        pnlEdit.Top = 210

        DataGridView1.DefaultCellStyle.Font = New Font(DataGridView1.DefaultCellStyle.Font.Size, Me.Font.Size.ToString("9"))
        DataGridView1.ColumnHeadersDefaultCellStyle.Font = New Font(DataGridView1.ColumnHeadersDefaultCellStyle.Font.Size, Me.Font.Size.ToString("9"))
        DGW1.DefaultCellStyle.Font = New Font(DGW1.DefaultCellStyle.Font.Size, Me.Font.Size.ToString("9"))
        DGW1.ColumnHeadersDefaultCellStyle.Font = New Font(DGW1.ColumnHeadersDefaultCellStyle.Font.Size, Me.Font.Size.ToString("9"))
        DgwTests.DefaultCellStyle.Font = New Font(DgwTests.DefaultCellStyle.Font.Size, Me.Font.Size.ToString("9"))
        DgwTests.ColumnHeadersDefaultCellStyle.Font = New Font(DgwTests.ColumnHeadersDefaultCellStyle.Font.Size, Me.Font.Size.ToString("9"))

        ' Each of the three handled Features values also forces showIpOp to "no", so the IP field
        ' below can show only for another Features value.
        If mdiform.Features = "1" Then
            GrpHistory.Visible = False
            BtnQuote.Enabled = False
            mdiform.showIpOp = "no"
        ElseIf mdiform.Features = "2" Then
            GrpHistory.Visible = True
            BtnQuote.Enabled = True
            txtIP.Visible = False
            lblIP.Visible = False
            mdiform.showIpOp = "no"
        ElseIf mdiform.Features = "3" Then
            GrpHistory.Visible = True
            BtnQuote.Enabled = True
            txtIP.Visible = False
            lblIP.Visible = False
            mdiform.showIpOp = "no"
        End If

        ''Set AutoComplete for cbodr
        cbodr.AutoCompleteCustomSource = mdiform.AutoDr

        ''Set AutoComplete for cusAdd
        cusAdd.AutoCompleteCustomSource = mdiform.AutoLoc

        DgwTests.Visible = False

        'Show ChkPrint
        If mdiform.AutoPrint = "yes" Then
            ChkPrint.Checked = True
        Else
            ChkPrint.Checked = False
        End If

        ' This setting is inverted: a "yes" value leaves chkBill unchecked.
        If mdiform.DuplicateBill = "yes" Then
            chkBill.Checked = False
        Else
            chkBill.Checked = True
        End If


        If mdiform.PrintTestRequest = "yes" Then
            chkTestRequest.Checked = True
        Else
            chkTestRequest.Checked = False
        End If

        If mdiform.showIpOp = "yes" Then
            lblIP.Visible = True
            txtIP.Text = ""
            txtIP.Visible = True
        Else
            lblIP.Visible = False
            ' The hidden IP field is given a single space instead of an empty string.
            txtIP.Text = " "
            txtIP.Visible = False
        End If

        ''Set Focus on CusName
        If mdiform.CusStart.ToLower = "title" Then
            CusTitle.Focus()
        Else
            CusName.Focus()

        End If

        ' With no customer name filled in, the next customer ID is loaded; otherwise the next bill
        ' number is loaded.
        If CusName.Text = "" Then
            LoadNextCIDNumber()
        Else
            LoadNextBillNumber()
        End If

        ' Set before cboSex and cboCollected are assigned, so any handler that checks FormLoaded
        ' already sees True when those two changes happen.
        FormLoaded = True
        cboSex.SelectedIndex = 0
        cboCollected.Text = My.Settings.Collected

    End Sub


End Class
