Partial Class FrmStatements
    Inherits System.Windows.Forms.Form

    'Creates the controls that the statement code uses.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DtpFromDate = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DtpToDate = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cboType = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboParty = New System.Windows.Forms.ComboBox()
        Me.chkDetailed = New System.Windows.Forms.CheckBox()
        Me.BtnView = New System.Windows.Forms.Button()
        Me.BtnExport = New System.Windows.Forms.Button()
        Me.BtnPrint = New System.Windows.Forms.Button()
        Me.btnEmailAcc = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblDayEnd = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label2, Me.DtpFromDate, Me.Label3, Me.DtpToDate, Me.Label4, Me.cboType, Me.Label7, Me.cboParty, Me.chkDetailed, Me.BtnView, Me.BtnExport, Me.BtnPrint, Me.btnEmailAcc, Me.Label1, Me.lblDayEnd})
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1000, 72)
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 10)
        Me.Label2.Text = "From"
        Me.DtpFromDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DtpFromDate.Location = New System.Drawing.Point(48, 6)
        Me.DtpFromDate.Name = "DtpFromDate"
        Me.DtpFromDate.Size = New System.Drawing.Size(110, 20)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(166, 10)
        Me.Label3.Text = "To"
        Me.DtpToDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DtpToDate.Location = New System.Drawing.Point(192, 6)
        Me.DtpToDate.Name = "DtpToDate"
        Me.DtpToDate.Size = New System.Drawing.Size(110, 20)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(312, 10)
        Me.Label4.Text = "Report"
        Me.cboType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboType.Items.AddRange(New Object() {"DAILY STATEMENT", "DAILY LEDGER", "OPENED AND CLOSED", "CANCELLED BILLS", "PENDING", "PAYMENTS", "TESTS BILLED", "TESTS PROCESSED"})
        Me.cboType.Location = New System.Drawing.Point(360, 6)
        Me.cboType.Name = "cboType"
        Me.cboType.Size = New System.Drawing.Size(170, 21)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(540, 10)
        Me.Label7.Text = "Party"
        Me.cboParty.Location = New System.Drawing.Point(580, 6)
        Me.cboParty.Name = "cboParty"
        Me.cboParty.Size = New System.Drawing.Size(170, 21)
        Me.chkDetailed.AutoSize = True
        Me.chkDetailed.Location = New System.Drawing.Point(760, 8)
        Me.chkDetailed.Name = "chkDetailed"
        Me.chkDetailed.Text = "Detailed"
        Me.BtnView.Location = New System.Drawing.Point(8, 40)
        Me.BtnView.Name = "BtnView"
        Me.BtnView.Size = New System.Drawing.Size(90, 26)
        Me.BtnView.Text = "&VIEW"
        Me.BtnExport.Location = New System.Drawing.Point(104, 40)
        Me.BtnExport.Name = "BtnExport"
        Me.BtnExport.Size = New System.Drawing.Size(90, 26)
        Me.BtnExport.Text = "&EXPORT"
        Me.BtnPrint.Location = New System.Drawing.Point(200, 40)
        Me.BtnPrint.Name = "BtnPrint"
        Me.BtnPrint.Size = New System.Drawing.Size(90, 26)
        Me.BtnPrint.Text = "&PRINT"
        Me.btnEmailAcc.Enabled = False
        Me.btnEmailAcc.Location = New System.Drawing.Point(296, 40)
        Me.btnEmailAcc.Name = "btnEmailAcc"
        Me.btnEmailAcc.Size = New System.Drawing.Size(120, 26)
        Me.btnEmailAcc.Text = "EMAIL TO ACC."
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(430, 46)
        Me.Label1.Text = "Last Day End"
        Me.lblDayEnd.AutoSize = True
        Me.lblDayEnd.Location = New System.Drawing.Point(510, 46)
        Me.lblDayEnd.Name = "lblDayEnd"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.ColumnHeadersVisible = False
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn6, Me.Column1, Me.Column2, Me.Column3, Me.Column4})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Name = "DataGridView1"
        '
        'FrmStatements
        '
        Me.ClientSize = New System.Drawing.Size(1000, 600)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FrmStatements"
        Me.Text = "Daily Collection"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
    End Sub
End Class
