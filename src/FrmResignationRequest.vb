''' <summary>
''' Lets the user pick an employee of a branch and send a resignation request through
''' mdiform.RunAPI. On load, a non-empty stringpass fills the branch box with the configured branch
''' name and mdiform.BioLineCode. The first pipe-separated part of stringpass is used to fetch the
''' branch's employee IDs into the combo. Picking or entering an ID shows the name from
''' mdiform.EmpDetails, and Enter moves focus from ID to date to reason to save.
''' </summary>
Public Class FrmResignationRequest
    Public Property stringpass As String
    Private raw() As String
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = mdiform
    End Sub

    Private Sub FrmResignation_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0

        If stringpass <> "" Then
            txtBranch.Text = My.Settings.ThisBranchName & "|" & mdiform.BioLineCode
            LoadEmployee(stringpass.Split("|")(0))

        End If

        Me.cboempEmpid.Focus()
    End Sub
    Private Sub LoadEmployee(ByVal Branch As String)
        Dim outpt, s1 As String
        Dim words() As String
        Dim items() As String
        s1 = "/load_payment?apikey=YOUR_LOAD_API_KEY&data=" & Branch
        outpt = mdiform.RunAPI(s1, "Load Employee of current Branch")
        If outpt = "ID Not Found!" Then
        Else
            ' Records arrive as "{a|b...}" runs, so splitting on "}" leaves a trailing empty piece
            ' that is skipped. For example, "{1|E01}{2|E02}" adds E01 and E02.
            items = outpt.Split("}")
            For Each item In items
                If item = "" Then
                Else
                    words = item.Replace("{", "").Replace("}", "").Split("|")
                    cboempEmpid.Items.Add(words(1))
                End If
            Next

        End If
    End Sub
    Private Sub Btnsave_Click(sender As Object, e As EventArgs) Handles Btnsave.Click
        If txtResReason.Text <> "" Then
            Dim outpput, s1, msg As String
            ' Fields are led and split by "¦", apart from the "|" inside txtBranch. The part after
            ' "|" there, the code from mdiform, is sent as the branch. The free-text reason is
            ' URL-escaped.
            s1 = "/ad_Resignation?apikey=YOUR_SAVE_API_KEY&data=¦" & cboempEmpid.Text & "¦" & Me.txtBranch.Text.Split("|")(1) & "¦" & Format(DtpResDate.Value, "yyyy-MM-dd") & "¦" & Uri.EscapeDataString(txtResReason.Text)

            outpput = mdiform.RunAPI(s1, "Resignation Request Inserted Successfully")
            ' Only text before the first "!" is compared, so a reply like "Inserted!..." counts as
            ' saved.
            msg = outpput.Split("!")(0)
            If msg = "Inserted" Then
                MsgBox("Data Saved Successfully!", MsgBoxStyle.Information)
            End If
        Else
            MsgBox("Please Enter the Reason!!!!", MsgBoxStyle.Information)
            txtResReason.Focus()
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Resets date and reason but keeps the chosen employee and name.
        DtpResDate.Value = Now
        txtResReason.Text = ""
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub cboempEmpid_KeyDown(sender As Object, e As KeyEventArgs) Handles cboempEmpid.KeyDown
        Dim res As String = ""
        If e.KeyCode = Keys.Enter Then
            If cboempEmpid.Text <> "" Then
                Try
                    ' EmpDetails is keyed by ID, and the third "|" field is the name. A missing
                    ' key or short record blanks the name.
                    res = mdiform.EmpDetails.Item(cboempEmpid.Text)
                    TxtName.Text = res.Split("|")(2)
                Catch ex As Exception
                    TxtName.Text = ""
                End Try
            End If
            DtpResDate.Focus()
        End If
    End Sub

    Private Sub DtpResDate_KeyDown(sender As Object, e As KeyEventArgs) Handles DtpResDate.KeyDown

        If e.KeyCode = Keys.Enter Then

            txtResReason.Focus()

        End If
    End Sub

    Private Sub txtResReason_KeyDown(sender As Object, e As KeyEventArgs) Handles txtResReason.KeyDown
        If e.KeyCode = Keys.Enter Then
            Btnsave.Focus()
        End If
    End Sub

    Private Sub cboempEmpid_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboempEmpid.SelectedIndexChanged
        Dim res As String = ""
        If cboempEmpid.Text <> "" Then
            res = mdiform.EmpDetails.Item(cboempEmpid.Text)
            TxtName.Text = res.Split("|")(2)
        End If
    End Sub
End Class
