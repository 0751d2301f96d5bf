Partial Class FrmPayments
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPayments))
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.saveRef = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.save = New System.Windows.Forms.ToolStripMenuItem()
        Me.TxtLabExp = New System.Windows.Forms.TextBox()
        Me.DtpDate = New System.Windows.Forms.DateTimePicker()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TxtId = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblFirstBill = New System.Windows.Forms.Label()
        Me.lblLastBill = New System.Windows.Forms.Label()
        Me.lblCollection = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnToday = New System.Windows.Forms.Button()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.lblCollection1 = New System.Windows.Forms.Label()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.TxtItem = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblExec = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtOtherExp = New System.Windows.Forms.TextBox()
        Me.btnExportDaily = New System.Windows.Forms.Button()
        Me.lblBalance = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lblOtherExp = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblLabExpense = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.txtRemarks = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.txtAdj = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.dtpTo = New System.Windows.Forms.DateTimePicker()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.dtpFrom = New System.Windows.Forms.DateTimePicker()
        Me.btnExportWeekly = New System.Windows.Forms.Button()
        Me.lblTotalExp = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblLab9 = New System.Windows.Forms.Label()
        Me.lblLabExpense9 = New System.Windows.Forms.Label()
        Me.lblLabExpense1 = New System.Windows.Forms.Label()
        Me.lblLab1 = New System.Windows.Forms.Label()
        Me.lblLab2 = New System.Windows.Forms.Label()
        Me.lblLabExpense2 = New System.Windows.Forms.Label()
        Me.lblLabExpense3 = New System.Windows.Forms.Label()
        Me.lblLab3 = New System.Windows.Forms.Label()
        Me.lblLab4 = New System.Windows.Forms.Label()
        Me.lblLabExpense4 = New System.Windows.Forms.Label()
        Me.lblLabExpense5 = New System.Windows.Forms.Label()
        Me.lblLab5 = New System.Windows.Forms.Label()
        Me.lblLab6 = New System.Windows.Forms.Label()
        Me.lblLabExpense6 = New System.Windows.Forms.Label()
        Me.lblLabExpense7 = New System.Windows.Forms.Label()
        Me.lblLab7 = New System.Windows.Forms.Label()
        Me.lblLab8 = New System.Windows.Forms.Label()
        Me.lblLabExpense8 = New System.Windows.Forms.Label()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.lblBills = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.lblThisCollection = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblLabTotal = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.OtherExpense1 = New System.Windows.Forms.Label()
        Me.lblOth1 = New System.Windows.Forms.Label()
        Me.OtherExpense2 = New System.Windows.Forms.Label()
        Me.lblOth2 = New System.Windows.Forms.Label()
        Me.OtherExpense3 = New System.Windows.Forms.Label()
        Me.lblOth3 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.lblOtherExpTotal = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.lblExpTotal = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.lblTotCollection = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.lblTotalBalance = New System.Windows.Forms.Label()
        Me.line = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.lblEnteredBy = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.pnlAccounts = New System.Windows.Forms.Panel()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.lblVNo = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.lblLabExpense11 = New System.Windows.Forms.Label()
        Me.lblLab11 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.lblLabExpense10 = New System.Windows.Forms.Label()
        Me.lblLab10 = New System.Windows.Forms.Label()
        Me.lblOth4 = New System.Windows.Forms.Label()
        Me.OtherExpense4 = New System.Windows.Forms.Label()
        Me.pnlWeely = New System.Windows.Forms.Panel()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.lblBalanceAmt = New System.Windows.Forms.Label()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.lblAdjAmount = New System.Windows.Forms.Label()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.lblAdJRemarks = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.lblDate10 = New System.Windows.Forms.Label()
        Me.TotalDate10 = New System.Windows.Forms.Label()
        Me.lblPrepared = New System.Windows.Forms.Label()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.lblWeekTotal = New System.Windows.Forms.Label()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.lblweekHead = New System.Windows.Forms.Label()
        Me.lblDate8 = New System.Windows.Forms.Label()
        Me.TotalDate8 = New System.Windows.Forms.Label()
        Me.TotalDate7 = New System.Windows.Forms.Label()
        Me.lblDate7 = New System.Windows.Forms.Label()
        Me.lblDate6 = New System.Windows.Forms.Label()
        Me.TotalDate6 = New System.Windows.Forms.Label()
        Me.TotalDate5 = New System.Windows.Forms.Label()
        Me.lblDate5 = New System.Windows.Forms.Label()
        Me.lblDate4 = New System.Windows.Forms.Label()
        Me.TotalDate4 = New System.Windows.Forms.Label()
        Me.TotalDate3 = New System.Windows.Forms.Label()
        Me.lblDate3 = New System.Windows.Forms.Label()
        Me.lblDate2 = New System.Windows.Forms.Label()
        Me.TotalDate2 = New System.Windows.Forms.Label()
        Me.TotalDate1 = New System.Windows.Forms.Label()
        Me.lblDate1 = New System.Windows.Forms.Label()
        Me.lblDate9 = New System.Windows.Forms.Label()
        Me.TotalDate9 = New System.Windows.Forms.Label()
        Me.BtnNext = New System.Windows.Forms.Button()
        Me.BtnPre = New System.Windows.Forms.Button()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.saveRef.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.pnlAccounts.SuspendLayout()
        Me.pnlWeely.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnSave
        '
        Me.BtnSave.BackColor = System.Drawing.SystemColors.Control
        Me.BtnSave.Enabled = False
        Me.BtnSave.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSave.Location = New System.Drawing.Point(535, 11)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(116, 30)
        Me.BtnSave.TabIndex = 4
        Me.BtnSave.Text = "&SAVE"
        Me.BtnSave.UseVisualStyleBackColor = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn3, Me.DataGridViewTextBoxColumn4, Me.DataGridViewTextBoxColumn6, Me.Column1})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.GridColor = System.Drawing.SystemColors.ActiveCaption
        Me.DataGridView1.Location = New System.Drawing.Point(0, 138)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(917, 199)
        Me.DataGridView1.TabIndex = 286
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.HeaderText = "ID No"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn5.Visible = False
        Me.DataGridViewTextBoxColumn5.Width = 80
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn3.HeaderText = "Item Name"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'DataGridViewTextBoxColumn4
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn4.HeaderText = "Expense Type"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn4.Width = 250
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn6.HeaderText = "Amount"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Width = 150
        '
        'Column1
        '
        Me.Column1.HeaderText = "VNo"
        Me.Column1.Name = "Column1"
        Me.Column1.Visible = False
        Me.Column1.Width = 80
        '
        'saveRef
        '
        Me.saveRef.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.save})
        Me.saveRef.Name = "saveRef"
        Me.saveRef.Size = New System.Drawing.Size(108, 26)
        Me.saveRef.Text = "OK"
        '
        'save
        '
        Me.save.Name = "save"
        Me.save.Size = New System.Drawing.Size(107, 22)
        Me.save.Text = "Delete"
        '
        'TxtLabExp
        '
        Me.TxtLabExp.BackColor = System.Drawing.Color.White
        Me.TxtLabExp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLabExp.Location = New System.Drawing.Point(149, 92)
        Me.TxtLabExp.Name = "TxtLabExp"
        Me.TxtLabExp.Size = New System.Drawing.Size(96, 26)
        Me.TxtLabExp.TabIndex = 2
        Me.TxtLabExp.Text = "0"
        '
        'DtpDate
        '
        Me.DtpDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DtpDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DtpDate.Location = New System.Drawing.Point(255, 14)
        Me.DtpDate.Name = "DtpDate"
        Me.DtpDate.Size = New System.Drawing.Size(129, 26)
        Me.DtpDate.TabIndex = 0
        Me.DtpDate.TabStop = False
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.SystemColors.Control
        Me.btnClear.Enabled = False
        Me.btnClear.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.Location = New System.Drawing.Point(535, 43)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(116, 30)
        Me.btnClear.TabIndex = 5
        Me.btnClear.Text = "&NEW"
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(35, 95)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 20)
        Me.Label1.TabIndex = 284
        Me.Label1.Text = "Lab Expense :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(203, 17)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(52, 20)
        Me.Label7.TabIndex = 281
        Me.Label7.Text = "Date :"
        '
        'TxtId
        '
        Me.TxtId.BackColor = System.Drawing.Color.White
        Me.TxtId.Enabled = False
        Me.TxtId.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtId.Location = New System.Drawing.Point(13, 13)
        Me.TxtId.Name = "TxtId"
        Me.TxtId.Size = New System.Drawing.Size(71, 26)
        Me.TxtId.TabIndex = 276
        Me.TxtId.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(48, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(95, 20)
        Me.Label3.TabIndex = 278
        Me.Label3.Text = "Item Name :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(684, 19)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 20)
        Me.Label4.TabIndex = 289
        Me.Label4.Text = "First Bill No :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(684, 60)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 20)
        Me.Label5.TabIndex = 290
        Me.Label5.Text = "Last Bill No :"
        '
        'lblFirstBill
        '
        Me.lblFirstBill.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.lblFirstBill.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblFirstBill.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFirstBill.Location = New System.Drawing.Point(781, 17)
        Me.lblFirstBill.Name = "lblFirstBill"
        Me.lblFirstBill.Size = New System.Drawing.Size(109, 29)
        Me.lblFirstBill.TabIndex = 291
        Me.lblFirstBill.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLastBill
        '
        Me.lblLastBill.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.lblLastBill.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLastBill.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLastBill.Location = New System.Drawing.Point(781, 55)
        Me.lblLastBill.Name = "lblLastBill"
        Me.lblLastBill.Size = New System.Drawing.Size(109, 29)
        Me.lblLastBill.TabIndex = 292
        Me.lblLastBill.Text = " "
        Me.lblLastBill.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCollection
        '
        Me.lblCollection.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.lblCollection.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCollection.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCollection.Location = New System.Drawing.Point(207, 8)
        Me.lblCollection.Name = "lblCollection"
        Me.lblCollection.Size = New System.Drawing.Size(116, 29)
        Me.lblCollection.TabIndex = 294
        Me.lblCollection.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(115, 16)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(86, 20)
        Me.Label8.TabIndex = 293
        Me.Label8.Text = "Collection :"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.BtnNext)
        Me.Panel1.Controls.Add(Me.BtnPre)
        Me.Panel1.Controls.Add(Me.btnToday)
        Me.Panel1.Controls.Add(Me.Label57)
        Me.Panel1.Controls.Add(Me.lblCollection1)
        Me.Panel1.Controls.Add(Me.btnEdit)
        Me.Panel1.Controls.Add(Me.TxtItem)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.lblExec)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.TxtOtherExp)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.lblFirstBill)
        Me.Panel1.Controls.Add(Me.btnClear)
        Me.Panel1.Controls.Add(Me.lblLastBill)
        Me.Panel1.Controls.Add(Me.DtpDate)
        Me.Panel1.Controls.Add(Me.BtnSave)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.TxtId)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.btnExportDaily)
        Me.Panel1.Controls.Add(Me.TxtLabExp)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(917, 138)
        Me.Panel1.TabIndex = 295
        '
        'btnToday
        '
        Me.btnToday.BackColor = System.Drawing.SystemColors.Control
        Me.btnToday.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnToday.Location = New System.Drawing.Point(451, 11)
        Me.btnToday.Name = "btnToday"
        Me.btnToday.Size = New System.Drawing.Size(63, 30)
        Me.btnToday.TabIndex = 299
        Me.btnToday.Text = "TODAY"
        Me.btnToday.UseVisualStyleBackColor = False
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(694, 101)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(86, 20)
        Me.Label57.TabIndex = 297
        Me.Label57.Text = "Collection :"
        '
        'lblCollection1
        '
        Me.lblCollection1.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.lblCollection1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCollection1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCollection1.Location = New System.Drawing.Point(781, 95)
        Me.lblCollection1.Name = "lblCollection1"
        Me.lblCollection1.Size = New System.Drawing.Size(109, 29)
        Me.lblCollection1.TabIndex = 298
        Me.lblCollection1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnEdit
        '
        Me.btnEdit.BackColor = System.Drawing.SystemColors.Control
        Me.btnEdit.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEdit.Location = New System.Drawing.Point(535, 73)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(116, 30)
        Me.btnEdit.TabIndex = 6
        Me.btnEdit.Text = "EDIT"
        Me.btnEdit.UseVisualStyleBackColor = False
        '
        'TxtItem
        '
        Me.TxtItem.BackColor = System.Drawing.Color.White
        Me.TxtItem.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtItem.Location = New System.Drawing.Point(149, 51)
        Me.TxtItem.Name = "TxtItem"
        Me.TxtItem.Size = New System.Drawing.Size(365, 26)
        Me.TxtItem.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(90, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 20)
        Me.Label6.TabIndex = 296
        Me.Label6.Text = "V.No :"
        '
        'lblExec
        '
        Me.lblExec.BackColor = System.Drawing.Color.Red
        Me.lblExec.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblExec.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExec.Location = New System.Drawing.Point(149, 14)
        Me.lblExec.Name = "lblExec"
        Me.lblExec.ReadOnly = True
        Me.lblExec.Size = New System.Drawing.Size(54, 22)
        Me.lblExec.TabIndex = 295
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(289, 95)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(123, 20)
        Me.Label2.TabIndex = 293
        Me.Label2.Text = "Other Expense :"
        '
        'TxtOtherExp
        '
        Me.TxtOtherExp.BackColor = System.Drawing.Color.White
        Me.TxtOtherExp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtOtherExp.Location = New System.Drawing.Point(418, 92)
        Me.TxtOtherExp.Name = "TxtOtherExp"
        Me.TxtOtherExp.Size = New System.Drawing.Size(96, 26)
        Me.TxtOtherExp.TabIndex = 3
        Me.TxtOtherExp.Text = "0"
        '
        'btnExportDaily
        '
        Me.btnExportDaily.BackColor = System.Drawing.SystemColors.Control
        Me.btnExportDaily.Enabled = False
        Me.btnExportDaily.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExportDaily.Location = New System.Drawing.Point(535, 104)
        Me.btnExportDaily.Name = "btnExportDaily"
        Me.btnExportDaily.Size = New System.Drawing.Size(116, 30)
        Me.btnExportDaily.TabIndex = 295
        Me.btnExportDaily.Text = "EXPORT DAILY"
        Me.btnExportDaily.UseVisualStyleBackColor = False
        '
        'lblBalance
        '
        Me.lblBalance.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.lblBalance.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalance.Location = New System.Drawing.Point(207, 144)
        Me.lblBalance.Name = "lblBalance"
        Me.lblBalance.Size = New System.Drawing.Size(116, 29)
        Me.lblBalance.TabIndex = 301
        Me.lblBalance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(92, 146)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(111, 25)
        Me.Label11.TabIndex = 300
        Me.Label11.Text = "Balance :"
        '
        'lblOtherExp
        '
        Me.lblOtherExp.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.lblOtherExp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblOtherExp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOtherExp.Location = New System.Drawing.Point(207, 76)
        Me.lblOtherExp.Name = "lblOtherExp"
        Me.lblOtherExp.Size = New System.Drawing.Size(116, 29)
        Me.lblOtherExp.TabIndex = 299
        Me.lblOtherExp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(70, 81)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(131, 20)
        Me.Label10.TabIndex = 298
        Me.Label10.Text = "Other Expenses :"
        '
        'lblLabExpense
        '
        Me.lblLabExpense.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.lblLabExpense.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLabExpense.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabExpense.Location = New System.Drawing.Point(207, 42)
        Me.lblLabExpense.Name = "lblLabExpense"
        Me.lblLabExpense.Size = New System.Drawing.Size(116, 29)
        Me.lblLabExpense.TabIndex = 297
        Me.lblLabExpense.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(83, 47)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(118, 20)
        Me.Label9.TabIndex = 296
        Me.Label9.Text = "Lab Expenses :"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.txtRemarks)
        Me.Panel4.Controls.Add(Me.Label54)
        Me.Panel4.Controls.Add(Me.Label50)
        Me.Panel4.Controls.Add(Me.txtAdj)
        Me.Panel4.Controls.Add(Me.Label35)
        Me.Panel4.Controls.Add(Me.dtpTo)
        Me.Panel4.Controls.Add(Me.Label25)
        Me.Panel4.Controls.Add(Me.dtpFrom)
        Me.Panel4.Controls.Add(Me.btnExportWeekly)
        Me.Panel4.Controls.Add(Me.lblTotalExp)
        Me.Panel4.Controls.Add(Me.Label13)
        Me.Panel4.Controls.Add(Me.lblOtherExp)
        Me.Panel4.Controls.Add(Me.lblBalance)
        Me.Panel4.Controls.Add(Me.Label9)
        Me.Panel4.Controls.Add(Me.Label11)
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Controls.Add(Me.lblLabExpense)
        Me.Panel4.Controls.Add(Me.lblCollection)
        Me.Panel4.Controls.Add(Me.Label10)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 337)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(917, 186)
        Me.Panel4.TabIndex = 302
        '
        'txtRemarks
        '
        Me.txtRemarks.BackColor = System.Drawing.Color.White
        Me.txtRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRemarks.Location = New System.Drawing.Point(723, 100)
        Me.txtRemarks.Name = "txtRemarks"
        Me.txtRemarks.Size = New System.Drawing.Size(166, 26)
        Me.txtRemarks.TabIndex = 298
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(636, 106)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(81, 20)
        Me.Label54.TabIndex = 311
        Me.Label54.Text = "Remarks :"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(611, 71)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(106, 20)
        Me.Label50.TabIndex = 309
        Me.Label50.Text = "Adjustments :"
        '
        'txtAdj
        '
        Me.txtAdj.BackColor = System.Drawing.Color.White
        Me.txtAdj.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdj.Location = New System.Drawing.Point(723, 68)
        Me.txtAdj.Name = "txtAdj"
        Me.txtAdj.Size = New System.Drawing.Size(126, 26)
        Me.txtAdj.TabIndex = 310
        Me.txtAdj.Text = "0"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(587, 40)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(130, 20)
        Me.Label35.TabIndex = 307
        Me.Label35.Text = "Week End Date :"
        '
        'dtpTo
        '
        Me.dtpTo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpTo.Location = New System.Drawing.Point(723, 37)
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.Size = New System.Drawing.Size(126, 26)
        Me.dtpTo.TabIndex = 308
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(581, 11)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(136, 20)
        Me.Label25.TabIndex = 305
        Me.Label25.Text = "Week Start Date :"
        '
        'dtpFrom
        '
        Me.dtpFrom.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpFrom.Location = New System.Drawing.Point(723, 7)
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.Size = New System.Drawing.Size(126, 26)
        Me.dtpFrom.TabIndex = 306
        '
        'btnExportWeekly
        '
        Me.btnExportWeekly.BackColor = System.Drawing.SystemColors.Control
        Me.btnExportWeekly.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExportWeekly.Location = New System.Drawing.Point(723, 141)
        Me.btnExportWeekly.Name = "btnExportWeekly"
        Me.btnExportWeekly.Size = New System.Drawing.Size(126, 30)
        Me.btnExportWeekly.TabIndex = 304
        Me.btnExportWeekly.Text = "EXPORT WEEKLY"
        Me.btnExportWeekly.UseVisualStyleBackColor = False
        '
        'lblTotalExp
        '
        Me.lblTotalExp.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.lblTotalExp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTotalExp.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalExp.Location = New System.Drawing.Point(207, 110)
        Me.lblTotalExp.Name = "lblTotalExp"
        Me.lblTotalExp.Size = New System.Drawing.Size(116, 29)
        Me.lblTotalExp.TabIndex = 303
        Me.lblTotalExp.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(75, 114)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(126, 20)
        Me.Label13.TabIndex = 302
        Me.Label13.Text = "Total Expenses :"
        '
        'lblLab9
        '
        Me.lblLab9.BackColor = System.Drawing.Color.White
        Me.lblLab9.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLab9.Location = New System.Drawing.Point(561, 441)
        Me.lblLab9.Name = "lblLab9"
        Me.lblLab9.Size = New System.Drawing.Size(167, 27)
        Me.lblLab9.TabIndex = 387
        Me.lblLab9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLabExpense9
        '
        Me.lblLabExpense9.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabExpense9.Location = New System.Drawing.Point(13, 442)
        Me.lblLabExpense9.Name = "lblLabExpense9"
        Me.lblLabExpense9.Size = New System.Drawing.Size(528, 24)
        Me.lblLabExpense9.TabIndex = 388
        Me.lblLabExpense9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLabExpense1
        '
        Me.lblLabExpense1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabExpense1.Location = New System.Drawing.Point(14, 161)
        Me.lblLabExpense1.Name = "lblLabExpense1"
        Me.lblLabExpense1.Size = New System.Drawing.Size(530, 24)
        Me.lblLabExpense1.TabIndex = 320
        Me.lblLabExpense1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLab1
        '
        Me.lblLab1.BackColor = System.Drawing.Color.White
        Me.lblLab1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLab1.Location = New System.Drawing.Point(560, 160)
        Me.lblLab1.Name = "lblLab1"
        Me.lblLab1.Size = New System.Drawing.Size(168, 28)
        Me.lblLab1.TabIndex = 331
        Me.lblLab1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLab2
        '
        Me.lblLab2.BackColor = System.Drawing.Color.White
        Me.lblLab2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLab2.Location = New System.Drawing.Point(561, 195)
        Me.lblLab2.Name = "lblLab2"
        Me.lblLab2.Size = New System.Drawing.Size(167, 26)
        Me.lblLab2.TabIndex = 356
        Me.lblLab2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLabExpense2
        '
        Me.lblLabExpense2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabExpense2.Location = New System.Drawing.Point(14, 196)
        Me.lblLabExpense2.Name = "lblLabExpense2"
        Me.lblLabExpense2.Size = New System.Drawing.Size(530, 24)
        Me.lblLabExpense2.TabIndex = 357
        Me.lblLabExpense2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLabExpense3
        '
        Me.lblLabExpense3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabExpense3.Location = New System.Drawing.Point(13, 231)
        Me.lblLabExpense3.Name = "lblLabExpense3"
        Me.lblLabExpense3.Size = New System.Drawing.Size(530, 24)
        Me.lblLabExpense3.TabIndex = 359
        Me.lblLabExpense3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLab3
        '
        Me.lblLab3.BackColor = System.Drawing.Color.White
        Me.lblLab3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLab3.Location = New System.Drawing.Point(560, 229)
        Me.lblLab3.Name = "lblLab3"
        Me.lblLab3.Size = New System.Drawing.Size(168, 27)
        Me.lblLab3.TabIndex = 360
        Me.lblLab3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLab4
        '
        Me.lblLab4.BackColor = System.Drawing.Color.White
        Me.lblLab4.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLab4.Location = New System.Drawing.Point(561, 264)
        Me.lblLab4.Name = "lblLab4"
        Me.lblLab4.Size = New System.Drawing.Size(167, 30)
        Me.lblLab4.TabIndex = 362
        Me.lblLab4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLabExpense4
        '
        Me.lblLabExpense4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabExpense4.Location = New System.Drawing.Point(13, 266)
        Me.lblLabExpense4.Name = "lblLabExpense4"
        Me.lblLabExpense4.Size = New System.Drawing.Size(530, 24)
        Me.lblLabExpense4.TabIndex = 363
        Me.lblLabExpense4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLabExpense5
        '
        Me.lblLabExpense5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabExpense5.Location = New System.Drawing.Point(13, 302)
        Me.lblLabExpense5.Name = "lblLabExpense5"
        Me.lblLabExpense5.Size = New System.Drawing.Size(530, 24)
        Me.lblLabExpense5.TabIndex = 365
        Me.lblLabExpense5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLab5
        '
        Me.lblLab5.BackColor = System.Drawing.Color.White
        Me.lblLab5.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLab5.Location = New System.Drawing.Point(560, 301)
        Me.lblLab5.Name = "lblLab5"
        Me.lblLab5.Size = New System.Drawing.Size(168, 27)
        Me.lblLab5.TabIndex = 366
        Me.lblLab5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLab6
        '
        Me.lblLab6.BackColor = System.Drawing.Color.White
        Me.lblLab6.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLab6.Location = New System.Drawing.Point(561, 337)
        Me.lblLab6.Name = "lblLab6"
        Me.lblLab6.Size = New System.Drawing.Size(167, 26)
        Me.lblLab6.TabIndex = 368
        Me.lblLab6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLabExpense6
        '
        Me.lblLabExpense6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabExpense6.Location = New System.Drawing.Point(13, 337)
        Me.lblLabExpense6.Name = "lblLabExpense6"
        Me.lblLabExpense6.Size = New System.Drawing.Size(530, 24)
        Me.lblLabExpense6.TabIndex = 369
        Me.lblLabExpense6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLabExpense7
        '
        Me.lblLabExpense7.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabExpense7.Location = New System.Drawing.Point(13, 373)
        Me.lblLabExpense7.Name = "lblLabExpense7"
        Me.lblLabExpense7.Size = New System.Drawing.Size(530, 24)
        Me.lblLabExpense7.TabIndex = 372
        Me.lblLabExpense7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLab7
        '
        Me.lblLab7.BackColor = System.Drawing.Color.White
        Me.lblLab7.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLab7.Location = New System.Drawing.Point(560, 371)
        Me.lblLab7.Name = "lblLab7"
        Me.lblLab7.Size = New System.Drawing.Size(168, 29)
        Me.lblLab7.TabIndex = 373
        Me.lblLab7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLab8
        '
        Me.lblLab8.BackColor = System.Drawing.Color.White
        Me.lblLab8.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLab8.Location = New System.Drawing.Point(561, 408)
        Me.lblLab8.Name = "lblLab8"
        Me.lblLab8.Size = New System.Drawing.Size(167, 26)
        Me.lblLab8.TabIndex = 375
        Me.lblLab8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLabExpense8
        '
        Me.lblLabExpense8.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabExpense8.Location = New System.Drawing.Point(13, 408)
        Me.lblLabExpense8.Name = "lblLabExpense8"
        Me.lblLabExpense8.Size = New System.Drawing.Size(530, 24)
        Me.lblLabExpense8.TabIndex = 376
        Me.lblLabExpense8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHeader
        '
        Me.lblHeader.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblHeader.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(0, 2)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(554, 49)
        Me.lblHeader.TabIndex = 342
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label33
        '
        Me.Label33.BackColor = System.Drawing.Color.DarkGray
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(0, 125)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(750, 28)
        Me.Label33.TabIndex = 316
        Me.Label33.Text = "LAB EXPENSES "
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.Location = New System.Drawing.Point(273, 93)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(268, 29)
        Me.Label32.TabIndex = 313
        Me.Label32.Text = "TOTAL COLLECTION"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBills
        '
        Me.lblBills.AllowDrop = True
        Me.lblBills.BackColor = System.Drawing.Color.White
        Me.lblBills.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBills.ForeColor = System.Drawing.Color.Black
        Me.lblBills.Location = New System.Drawing.Point(184, 57)
        Me.lblBills.Name = "lblBills"
        Me.lblBills.Size = New System.Drawing.Size(366, 29)
        Me.lblBills.TabIndex = 329
        Me.lblBills.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Black
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.White
        Me.Label24.Location = New System.Drawing.Point(555, 52)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(197, 40)
        Me.Label24.TabIndex = 338
        Me.Label24.Text = "BILL NO"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblThisCollection
        '
        Me.lblThisCollection.BackColor = System.Drawing.Color.White
        Me.lblThisCollection.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblThisCollection.ForeColor = System.Drawing.Color.Black
        Me.lblThisCollection.Location = New System.Drawing.Point(559, 94)
        Me.lblThisCollection.Name = "lblThisCollection"
        Me.lblThisCollection.Size = New System.Drawing.Size(169, 27)
        Me.lblThisCollection.TabIndex = 339
        Me.lblThisCollection.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label44
        '
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(15, 901)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(224, 28)
        Me.Label44.TabIndex = 378
        Me.Label44.Text = "Accounts Entered By :  "
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(265, 544)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(280, 29)
        Me.Label17.TabIndex = 384
        Me.Label17.Text = "LAB EXPENSE TOTAL"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLabTotal
        '
        Me.lblLabTotal.BackColor = System.Drawing.Color.Black
        Me.lblLabTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabTotal.ForeColor = System.Drawing.Color.White
        Me.lblLabTotal.Location = New System.Drawing.Point(554, 540)
        Me.lblLabTotal.Name = "lblLabTotal"
        Me.lblLabTotal.Padding = New System.Windows.Forms.Padding(0, 0, 22, 0)
        Me.lblLabTotal.Size = New System.Drawing.Size(197, 36)
        Me.lblLabTotal.TabIndex = 385
        Me.lblLabTotal.Text = "0.00"
        Me.lblLabTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.DarkGray
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(0, 575)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(751, 29)
        Me.Label18.TabIndex = 389
        Me.Label18.Text = "OTHER EXPENSES "
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OtherExpense1
        '
        Me.OtherExpense1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OtherExpense1.Location = New System.Drawing.Point(11, 610)
        Me.OtherExpense1.Name = "OtherExpense1"
        Me.OtherExpense1.Size = New System.Drawing.Size(531, 24)
        Me.OtherExpense1.TabIndex = 390
        Me.OtherExpense1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOth1
        '
        Me.lblOth1.BackColor = System.Drawing.Color.White
        Me.lblOth1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOth1.Location = New System.Drawing.Point(559, 608)
        Me.lblOth1.Name = "lblOth1"
        Me.lblOth1.Size = New System.Drawing.Size(169, 27)
        Me.lblOth1.TabIndex = 391
        Me.lblOth1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OtherExpense2
        '
        Me.OtherExpense2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OtherExpense2.Location = New System.Drawing.Point(11, 646)
        Me.OtherExpense2.Name = "OtherExpense2"
        Me.OtherExpense2.Size = New System.Drawing.Size(531, 24)
        Me.OtherExpense2.TabIndex = 393
        Me.OtherExpense2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOth2
        '
        Me.lblOth2.BackColor = System.Drawing.Color.White
        Me.lblOth2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOth2.Location = New System.Drawing.Point(559, 642)
        Me.lblOth2.Name = "lblOth2"
        Me.lblOth2.Size = New System.Drawing.Size(169, 29)
        Me.lblOth2.TabIndex = 394
        Me.lblOth2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OtherExpense3
        '
        Me.OtherExpense3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OtherExpense3.Location = New System.Drawing.Point(11, 683)
        Me.OtherExpense3.Name = "OtherExpense3"
        Me.OtherExpense3.Size = New System.Drawing.Size(531, 24)
        Me.OtherExpense3.TabIndex = 396
        Me.OtherExpense3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOth3
        '
        Me.lblOth3.BackColor = System.Drawing.Color.White
        Me.lblOth3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOth3.Location = New System.Drawing.Point(559, 679)
        Me.lblOth3.Name = "lblOth3"
        Me.lblOth3.Size = New System.Drawing.Size(169, 29)
        Me.lblOth3.TabIndex = 397
        Me.lblOth3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(217, 754)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(323, 29)
        Me.Label29.TabIndex = 410
        Me.Label29.Text = "OTHER EXPENSE TOTAL"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOtherExpTotal
        '
        Me.lblOtherExpTotal.BackColor = System.Drawing.Color.Black
        Me.lblOtherExpTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOtherExpTotal.ForeColor = System.Drawing.Color.White
        Me.lblOtherExpTotal.Location = New System.Drawing.Point(553, 749)
        Me.lblOtherExpTotal.Name = "lblOtherExpTotal"
        Me.lblOtherExpTotal.Padding = New System.Windows.Forms.Padding(0, 0, 22, 0)
        Me.lblOtherExpTotal.Size = New System.Drawing.Size(197, 36)
        Me.lblOtherExpTotal.TabIndex = 411
        Me.lblOtherExpTotal.Text = "0.00"
        Me.lblOtherExpTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(314, 789)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(226, 29)
        Me.Label37.TabIndex = 413
        Me.Label37.Text = "TOTAL EXPENSE"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblExpTotal
        '
        Me.lblExpTotal.BackColor = System.Drawing.Color.Black
        Me.lblExpTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExpTotal.ForeColor = System.Drawing.Color.White
        Me.lblExpTotal.Location = New System.Drawing.Point(553, 784)
        Me.lblExpTotal.Name = "lblExpTotal"
        Me.lblExpTotal.Padding = New System.Windows.Forms.Padding(0, 0, 22, 0)
        Me.lblExpTotal.Size = New System.Drawing.Size(197, 36)
        Me.lblExpTotal.TabIndex = 414
        Me.lblExpTotal.Text = "0.00"
        Me.lblExpTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(272, 825)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(268, 29)
        Me.Label42.TabIndex = 416
        Me.Label42.Text = "TOTAL COLLECTION"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotCollection
        '
        Me.lblTotCollection.BackColor = System.Drawing.Color.Black
        Me.lblTotCollection.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotCollection.ForeColor = System.Drawing.Color.White
        Me.lblTotCollection.Location = New System.Drawing.Point(553, 820)
        Me.lblTotCollection.Name = "lblTotCollection"
        Me.lblTotCollection.Padding = New System.Windows.Forms.Padding(0, 0, 22, 0)
        Me.lblTotCollection.Size = New System.Drawing.Size(197, 36)
        Me.lblTotCollection.TabIndex = 417
        Me.lblTotCollection.Text = "0.00"
        Me.lblTotCollection.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(410, 860)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(130, 29)
        Me.Label51.TabIndex = 419
        Me.Label51.Text = "BALANCE"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalBalance
        '
        Me.lblTotalBalance.BackColor = System.Drawing.Color.Black
        Me.lblTotalBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotalBalance.ForeColor = System.Drawing.Color.White
        Me.lblTotalBalance.Location = New System.Drawing.Point(553, 855)
        Me.lblTotalBalance.Name = "lblTotalBalance"
        Me.lblTotalBalance.Padding = New System.Windows.Forms.Padding(0, 0, 22, 0)
        Me.lblTotalBalance.Size = New System.Drawing.Size(197, 36)
        Me.lblTotalBalance.TabIndex = 420
        Me.lblTotalBalance.Text = "0.00"
        Me.lblTotalBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'line
        '
        Me.line.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.line.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.line.Location = New System.Drawing.Point(2, 89)
        Me.line.Name = "line"
        Me.line.Size = New System.Drawing.Size(750, 1)
        Me.line.TabIndex = 343
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label12.Location = New System.Drawing.Point(1, 154)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(750, 1)
        Me.Label12.TabIndex = 344
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label20.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label20.Location = New System.Drawing.Point(1, 123)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(750, 1)
        Me.Label20.TabIndex = 349
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label21.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label21.Location = New System.Drawing.Point(1, 52)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(751, 1)
        Me.Label21.TabIndex = 352
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label23.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label23.Location = New System.Drawing.Point(553, 54)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(2, 70)
        Me.Label23.TabIndex = 353
        '
        'Label28
        '
        Me.Label28.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label28.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label28.Location = New System.Drawing.Point(1, 190)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(750, 1)
        Me.Label28.TabIndex = 355
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label16.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label16.Location = New System.Drawing.Point(1, 225)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(750, 1)
        Me.Label16.TabIndex = 358
        '
        'Label27
        '
        Me.Label27.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label27.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label27.Location = New System.Drawing.Point(0, 260)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(750, 1)
        Me.Label27.TabIndex = 361
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label15.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label15.Location = New System.Drawing.Point(0, 295)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(750, 1)
        Me.Label15.TabIndex = 364
        '
        'Label36
        '
        Me.Label36.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label36.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label36.Location = New System.Drawing.Point(0, 331)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(750, 1)
        Me.Label36.TabIndex = 367
        '
        'Label31
        '
        Me.Label31.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label31.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label31.Location = New System.Drawing.Point(0, 366)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(750, 1)
        Me.Label31.TabIndex = 370
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label41.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label41.Location = New System.Drawing.Point(0, 402)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(750, 1)
        Me.Label41.TabIndex = 374
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label22.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label22.Location = New System.Drawing.Point(0, 437)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(750, 1)
        Me.Label22.TabIndex = 377
        '
        'Label26
        '
        Me.Label26.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label26.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label26.Location = New System.Drawing.Point(552, 154)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(2, 421)
        Me.Label26.TabIndex = 354
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label46.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label46.Location = New System.Drawing.Point(0, 574)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(750, 1)
        Me.Label46.TabIndex = 381
        '
        'Label47
        '
        Me.Label47.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label47.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label47.Location = New System.Drawing.Point(0, 470)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(750, 1)
        Me.Label47.TabIndex = 382
        '
        'Label48
        '
        Me.Label48.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label48.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label48.Location = New System.Drawing.Point(0, 604)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(750, 1)
        Me.Label48.TabIndex = 383
        '
        'lblEnteredBy
        '
        Me.lblEnteredBy.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEnteredBy.Location = New System.Drawing.Point(245, 901)
        Me.lblEnteredBy.Name = "lblEnteredBy"
        Me.lblEnteredBy.Size = New System.Drawing.Size(376, 28)
        Me.lblEnteredBy.TabIndex = 386
        Me.lblEnteredBy.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label19.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label19.Location = New System.Drawing.Point(0, 638)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(750, 1)
        Me.Label19.TabIndex = 392
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label14.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label14.Location = New System.Drawing.Point(0, 675)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(750, 1)
        Me.Label14.TabIndex = 395
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label39.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label39.Location = New System.Drawing.Point(0, 712)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(750, 1)
        Me.Label39.TabIndex = 398
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label43.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label43.Location = New System.Drawing.Point(0, 748)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(750, 1)
        Me.Label43.TabIndex = 407
        '
        'Label53
        '
        Me.Label53.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label53.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label53.Location = New System.Drawing.Point(552, 604)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(2, 288)
        Me.Label53.TabIndex = 408
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label30.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label30.Location = New System.Drawing.Point(-1, 783)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(750, 1)
        Me.Label30.TabIndex = 409
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label38.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label38.Location = New System.Drawing.Point(-1, 818)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(750, 1)
        Me.Label38.TabIndex = 412
        '
        'Label45
        '
        Me.Label45.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label45.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label45.Location = New System.Drawing.Point(-1, 854)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(750, 1)
        Me.Label45.TabIndex = 415
        '
        'Label52
        '
        Me.Label52.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label52.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label52.Location = New System.Drawing.Point(-1, 890)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(750, 1)
        Me.Label52.TabIndex = 418
        '
        'pnlAccounts
        '
        Me.pnlAccounts.BackColor = System.Drawing.Color.White
        Me.pnlAccounts.Controls.Add(Me.lblDate)
        Me.pnlAccounts.Controls.Add(Me.lblVNo)
        Me.pnlAccounts.Controls.Add(Me.Label49)
        Me.pnlAccounts.Controls.Add(Me.lblLabExpense11)
        Me.pnlAccounts.Controls.Add(Me.lblLab11)
        Me.pnlAccounts.Controls.Add(Me.Label34)
        Me.pnlAccounts.Controls.Add(Me.lblLabExpense10)
        Me.pnlAccounts.Controls.Add(Me.lblLab10)
        Me.pnlAccounts.Controls.Add(Me.Label52)
        Me.pnlAccounts.Controls.Add(Me.Label45)
        Me.pnlAccounts.Controls.Add(Me.Label38)
        Me.pnlAccounts.Controls.Add(Me.Label30)
        Me.pnlAccounts.Controls.Add(Me.Label53)
        Me.pnlAccounts.Controls.Add(Me.Label43)
        Me.pnlAccounts.Controls.Add(Me.Label39)
        Me.pnlAccounts.Controls.Add(Me.Label14)
        Me.pnlAccounts.Controls.Add(Me.Label19)
        Me.pnlAccounts.Controls.Add(Me.lblEnteredBy)
        Me.pnlAccounts.Controls.Add(Me.Label48)
        Me.pnlAccounts.Controls.Add(Me.Label47)
        Me.pnlAccounts.Controls.Add(Me.Label46)
        Me.pnlAccounts.Controls.Add(Me.Label26)
        Me.pnlAccounts.Controls.Add(Me.Label22)
        Me.pnlAccounts.Controls.Add(Me.Label41)
        Me.pnlAccounts.Controls.Add(Me.Label31)
        Me.pnlAccounts.Controls.Add(Me.Label36)
        Me.pnlAccounts.Controls.Add(Me.Label15)
        Me.pnlAccounts.Controls.Add(Me.Label27)
        Me.pnlAccounts.Controls.Add(Me.Label16)
        Me.pnlAccounts.Controls.Add(Me.Label28)
        Me.pnlAccounts.Controls.Add(Me.Label23)
        Me.pnlAccounts.Controls.Add(Me.Label21)
        Me.pnlAccounts.Controls.Add(Me.Label20)
        Me.pnlAccounts.Controls.Add(Me.Label12)
        Me.pnlAccounts.Controls.Add(Me.line)
        Me.pnlAccounts.Controls.Add(Me.lblTotalBalance)
        Me.pnlAccounts.Controls.Add(Me.Label51)
        Me.pnlAccounts.Controls.Add(Me.lblTotCollection)
        Me.pnlAccounts.Controls.Add(Me.Label42)
        Me.pnlAccounts.Controls.Add(Me.lblExpTotal)
        Me.pnlAccounts.Controls.Add(Me.Label37)
        Me.pnlAccounts.Controls.Add(Me.lblOtherExpTotal)
        Me.pnlAccounts.Controls.Add(Me.Label29)
        Me.pnlAccounts.Controls.Add(Me.lblOth4)
        Me.pnlAccounts.Controls.Add(Me.OtherExpense4)
        Me.pnlAccounts.Controls.Add(Me.lblOth3)
        Me.pnlAccounts.Controls.Add(Me.OtherExpense3)
        Me.pnlAccounts.Controls.Add(Me.lblOth2)
        Me.pnlAccounts.Controls.Add(Me.OtherExpense2)
        Me.pnlAccounts.Controls.Add(Me.lblOth1)
        Me.pnlAccounts.Controls.Add(Me.OtherExpense1)
        Me.pnlAccounts.Controls.Add(Me.Label18)
        Me.pnlAccounts.Controls.Add(Me.lblLabTotal)
        Me.pnlAccounts.Controls.Add(Me.Label17)
        Me.pnlAccounts.Controls.Add(Me.Label44)
        Me.pnlAccounts.Controls.Add(Me.lblThisCollection)
        Me.pnlAccounts.Controls.Add(Me.Label24)
        Me.pnlAccounts.Controls.Add(Me.lblBills)
        Me.pnlAccounts.Controls.Add(Me.Label32)
        Me.pnlAccounts.Controls.Add(Me.Label33)
        Me.pnlAccounts.Controls.Add(Me.lblHeader)
        Me.pnlAccounts.Controls.Add(Me.lblLabExpense8)
        Me.pnlAccounts.Controls.Add(Me.lblLab8)
        Me.pnlAccounts.Controls.Add(Me.lblLab7)
        Me.pnlAccounts.Controls.Add(Me.lblLabExpense7)
        Me.pnlAccounts.Controls.Add(Me.lblLabExpense6)
        Me.pnlAccounts.Controls.Add(Me.lblLab6)
        Me.pnlAccounts.Controls.Add(Me.lblLab5)
        Me.pnlAccounts.Controls.Add(Me.lblLabExpense5)
        Me.pnlAccounts.Controls.Add(Me.lblLabExpense4)
        Me.pnlAccounts.Controls.Add(Me.lblLab4)
        Me.pnlAccounts.Controls.Add(Me.lblLab3)
        Me.pnlAccounts.Controls.Add(Me.lblLabExpense3)
        Me.pnlAccounts.Controls.Add(Me.lblLabExpense2)
        Me.pnlAccounts.Controls.Add(Me.lblLab2)
        Me.pnlAccounts.Controls.Add(Me.lblLab1)
        Me.pnlAccounts.Controls.Add(Me.lblLabExpense1)
        Me.pnlAccounts.Controls.Add(Me.lblLabExpense9)
        Me.pnlAccounts.Controls.Add(Me.lblLab9)
        Me.pnlAccounts.Location = New System.Drawing.Point(918, 216)
        Me.pnlAccounts.Name = "pnlAccounts"
        Me.pnlAccounts.Size = New System.Drawing.Size(750, 937)
        Me.pnlAccounts.TabIndex = 322
        Me.pnlAccounts.Visible = False
        '
        'lblDate
        '
        Me.lblDate.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate.Location = New System.Drawing.Point(554, 2)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(194, 49)
        Me.lblDate.TabIndex = 428
        Me.lblDate.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVNo
        '
        Me.lblVNo.BackColor = System.Drawing.Color.Black
        Me.lblVNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVNo.ForeColor = System.Drawing.Color.White
        Me.lblVNo.Location = New System.Drawing.Point(-1, 53)
        Me.lblVNo.Name = "lblVNo"
        Me.lblVNo.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lblVNo.Size = New System.Drawing.Size(179, 36)
        Me.lblVNo.TabIndex = 427
        Me.lblVNo.Text = "V.NO :"
        Me.lblVNo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label49
        '
        Me.Label49.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label49.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label49.Location = New System.Drawing.Point(0, 539)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(750, 1)
        Me.Label49.TabIndex = 424
        '
        'lblLabExpense11
        '
        Me.lblLabExpense11.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabExpense11.Location = New System.Drawing.Point(13, 510)
        Me.lblLabExpense11.Name = "lblLabExpense11"
        Me.lblLabExpense11.Size = New System.Drawing.Size(528, 24)
        Me.lblLabExpense11.TabIndex = 426
        Me.lblLabExpense11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLab11
        '
        Me.lblLab11.BackColor = System.Drawing.Color.White
        Me.lblLab11.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLab11.Location = New System.Drawing.Point(561, 510)
        Me.lblLab11.Name = "lblLab11"
        Me.lblLab11.Size = New System.Drawing.Size(167, 27)
        Me.lblLab11.TabIndex = 425
        Me.lblLab11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label34
        '
        Me.Label34.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label34.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label34.Location = New System.Drawing.Point(0, 504)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(750, 1)
        Me.Label34.TabIndex = 421
        '
        'lblLabExpense10
        '
        Me.lblLabExpense10.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabExpense10.Location = New System.Drawing.Point(13, 476)
        Me.lblLabExpense10.Name = "lblLabExpense10"
        Me.lblLabExpense10.Size = New System.Drawing.Size(528, 24)
        Me.lblLabExpense10.TabIndex = 423
        Me.lblLabExpense10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLab10
        '
        Me.lblLab10.BackColor = System.Drawing.Color.White
        Me.lblLab10.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLab10.Location = New System.Drawing.Point(561, 475)
        Me.lblLab10.Name = "lblLab10"
        Me.lblLab10.Size = New System.Drawing.Size(167, 27)
        Me.lblLab10.TabIndex = 422
        Me.lblLab10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOth4
        '
        Me.lblOth4.BackColor = System.Drawing.Color.White
        Me.lblOth4.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOth4.Location = New System.Drawing.Point(559, 716)
        Me.lblOth4.Name = "lblOth4"
        Me.lblOth4.Size = New System.Drawing.Size(169, 29)
        Me.lblOth4.TabIndex = 400
        Me.lblOth4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OtherExpense4
        '
        Me.OtherExpense4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OtherExpense4.Location = New System.Drawing.Point(11, 719)
        Me.OtherExpense4.Name = "OtherExpense4"
        Me.OtherExpense4.Size = New System.Drawing.Size(531, 24)
        Me.OtherExpense4.TabIndex = 399
        Me.OtherExpense4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlWeely
        '
        Me.pnlWeely.BackColor = System.Drawing.Color.White
        Me.pnlWeely.Controls.Add(Me.Label58)
        Me.pnlWeely.Controls.Add(Me.Label59)
        Me.pnlWeely.Controls.Add(Me.lblBalanceAmt)
        Me.pnlWeely.Controls.Add(Me.Label61)
        Me.pnlWeely.Controls.Add(Me.lblAdjAmount)
        Me.pnlWeely.Controls.Add(Me.Label56)
        Me.pnlWeely.Controls.Add(Me.lblAdJRemarks)
        Me.pnlWeely.Controls.Add(Me.Label40)
        Me.pnlWeely.Controls.Add(Me.Label55)
        Me.pnlWeely.Controls.Add(Me.lblDate10)
        Me.pnlWeely.Controls.Add(Me.TotalDate10)
        Me.pnlWeely.Controls.Add(Me.lblPrepared)
        Me.pnlWeely.Controls.Add(Me.Label69)
        Me.pnlWeely.Controls.Add(Me.Label71)
        Me.pnlWeely.Controls.Add(Me.Label72)
        Me.pnlWeely.Controls.Add(Me.Label73)
        Me.pnlWeely.Controls.Add(Me.Label74)
        Me.pnlWeely.Controls.Add(Me.Label75)
        Me.pnlWeely.Controls.Add(Me.Label76)
        Me.pnlWeely.Controls.Add(Me.Label77)
        Me.pnlWeely.Controls.Add(Me.Label78)
        Me.pnlWeely.Controls.Add(Me.Label79)
        Me.pnlWeely.Controls.Add(Me.Label81)
        Me.pnlWeely.Controls.Add(Me.lblWeekTotal)
        Me.pnlWeely.Controls.Add(Me.Label103)
        Me.pnlWeely.Controls.Add(Me.Label104)
        Me.pnlWeely.Controls.Add(Me.lblweekHead)
        Me.pnlWeely.Controls.Add(Me.lblDate8)
        Me.pnlWeely.Controls.Add(Me.TotalDate8)
        Me.pnlWeely.Controls.Add(Me.TotalDate7)
        Me.pnlWeely.Controls.Add(Me.lblDate7)
        Me.pnlWeely.Controls.Add(Me.lblDate6)
        Me.pnlWeely.Controls.Add(Me.TotalDate6)
        Me.pnlWeely.Controls.Add(Me.TotalDate5)
        Me.pnlWeely.Controls.Add(Me.lblDate5)
        Me.pnlWeely.Controls.Add(Me.lblDate4)
        Me.pnlWeely.Controls.Add(Me.TotalDate4)
        Me.pnlWeely.Controls.Add(Me.TotalDate3)
        Me.pnlWeely.Controls.Add(Me.lblDate3)
        Me.pnlWeely.Controls.Add(Me.lblDate2)
        Me.pnlWeely.Controls.Add(Me.TotalDate2)
        Me.pnlWeely.Controls.Add(Me.TotalDate1)
        Me.pnlWeely.Controls.Add(Me.lblDate1)
        Me.pnlWeely.Controls.Add(Me.lblDate9)
        Me.pnlWeely.Controls.Add(Me.TotalDate9)
        Me.pnlWeely.Location = New System.Drawing.Point(388, 216)
        Me.pnlWeely.Name = "pnlWeely"
        Me.pnlWeely.Size = New System.Drawing.Size(501, 577)
        Me.pnlWeely.TabIndex = 323
        Me.pnlWeely.Visible = False
        '
        'Label58
        '
        Me.Label58.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label58.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label58.Location = New System.Drawing.Point(0, 479)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(500, 1)
        Me.Label58.TabIndex = 432
        '
        'Label59
        '
        Me.Label59.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label59.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label59.Location = New System.Drawing.Point(0, 521)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(500, 1)
        Me.Label59.TabIndex = 431
        '
        'lblBalanceAmt
        '
        Me.lblBalanceAmt.BackColor = System.Drawing.Color.Black
        Me.lblBalanceAmt.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalanceAmt.ForeColor = System.Drawing.Color.White
        Me.lblBalanceAmt.Location = New System.Drawing.Point(309, 480)
        Me.lblBalanceAmt.Name = "lblBalanceAmt"
        Me.lblBalanceAmt.Padding = New System.Windows.Forms.Padding(0, 0, 22, 0)
        Me.lblBalanceAmt.Size = New System.Drawing.Size(192, 41)
        Me.lblBalanceAmt.TabIndex = 430
        Me.lblBalanceAmt.Text = "0.00"
        Me.lblBalanceAmt.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.Location = New System.Drawing.Point(204, 488)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(97, 29)
        Me.Label61.TabIndex = 429
        Me.Label61.Text = "TOTAL"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAdjAmount
        '
        Me.lblAdjAmount.BackColor = System.Drawing.Color.White
        Me.lblAdjAmount.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdjAmount.Location = New System.Drawing.Point(312, 441)
        Me.lblAdjAmount.Name = "lblAdjAmount"
        Me.lblAdjAmount.Padding = New System.Windows.Forms.Padding(0, 0, 22, 0)
        Me.lblAdjAmount.Size = New System.Drawing.Size(188, 37)
        Me.lblAdjAmount.TabIndex = 428
        Me.lblAdjAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label56
        '
        Me.Label56.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label56.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label56.Location = New System.Drawing.Point(0, 480)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(500, 1)
        Me.Label56.TabIndex = 426
        '
        'lblAdJRemarks
        '
        Me.lblAdJRemarks.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAdJRemarks.Location = New System.Drawing.Point(6, 448)
        Me.lblAdJRemarks.Name = "lblAdJRemarks"
        Me.lblAdJRemarks.Size = New System.Drawing.Size(297, 29)
        Me.lblAdJRemarks.TabIndex = 425
        Me.lblAdJRemarks.Text = "DEDUCTION"
        Me.lblAdJRemarks.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label40
        '
        Me.Label40.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label40.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label40.Location = New System.Drawing.Point(0, 438)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(500, 1)
        Me.Label40.TabIndex = 424
        '
        'Label55
        '
        Me.Label55.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label55.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label55.Location = New System.Drawing.Point(0, 402)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(500, 1)
        Me.Label55.TabIndex = 421
        '
        'lblDate10
        '
        Me.lblDate10.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate10.Location = New System.Drawing.Point(16, 375)
        Me.lblDate10.Name = "lblDate10"
        Me.lblDate10.Size = New System.Drawing.Size(285, 24)
        Me.lblDate10.TabIndex = 423
        Me.lblDate10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TotalDate10
        '
        Me.TotalDate10.BackColor = System.Drawing.Color.White
        Me.TotalDate10.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalDate10.Location = New System.Drawing.Point(319, 373)
        Me.TotalDate10.Name = "TotalDate10"
        Me.TotalDate10.Size = New System.Drawing.Size(167, 27)
        Me.TotalDate10.TabIndex = 422
        Me.TotalDate10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPrepared
        '
        Me.lblPrepared.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPrepared.Location = New System.Drawing.Point(158, 531)
        Me.lblPrepared.Name = "lblPrepared"
        Me.lblPrepared.Size = New System.Drawing.Size(293, 28)
        Me.lblPrepared.TabIndex = 386
        Me.lblPrepared.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label69
        '
        Me.Label69.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label69.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label69.Location = New System.Drawing.Point(0, 368)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(500, 1)
        Me.Label69.TabIndex = 382
        '
        'Label71
        '
        Me.Label71.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label71.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label71.Location = New System.Drawing.Point(309, 52)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(2, 427)
        Me.Label71.TabIndex = 354
        '
        'Label72
        '
        Me.Label72.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label72.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label72.Location = New System.Drawing.Point(0, 335)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(500, 1)
        Me.Label72.TabIndex = 377
        '
        'Label73
        '
        Me.Label73.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label73.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label73.Location = New System.Drawing.Point(0, 300)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(500, 1)
        Me.Label73.TabIndex = 374
        '
        'Label74
        '
        Me.Label74.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label74.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label74.Location = New System.Drawing.Point(0, 264)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(500, 1)
        Me.Label74.TabIndex = 370
        '
        'Label75
        '
        Me.Label75.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label75.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label75.Location = New System.Drawing.Point(0, 229)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(500, 1)
        Me.Label75.TabIndex = 367
        '
        'Label76
        '
        Me.Label76.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label76.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label76.Location = New System.Drawing.Point(0, 193)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(500, 1)
        Me.Label76.TabIndex = 364
        '
        'Label77
        '
        Me.Label77.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label77.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label77.Location = New System.Drawing.Point(0, 158)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(500, 1)
        Me.Label77.TabIndex = 361
        '
        'Label78
        '
        Me.Label78.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label78.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label78.Location = New System.Drawing.Point(1, 123)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(500, 1)
        Me.Label78.TabIndex = 358
        '
        'Label79
        '
        Me.Label79.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label79.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label79.Location = New System.Drawing.Point(1, 88)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(500, 1)
        Me.Label79.TabIndex = 355
        '
        'Label81
        '
        Me.Label81.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label81.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Label81.Location = New System.Drawing.Point(1, 52)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(500, 1)
        Me.Label81.TabIndex = 352
        '
        'lblWeekTotal
        '
        Me.lblWeekTotal.BackColor = System.Drawing.Color.Black
        Me.lblWeekTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblWeekTotal.ForeColor = System.Drawing.Color.White
        Me.lblWeekTotal.Location = New System.Drawing.Point(309, 403)
        Me.lblWeekTotal.Name = "lblWeekTotal"
        Me.lblWeekTotal.Padding = New System.Windows.Forms.Padding(0, 0, 22, 0)
        Me.lblWeekTotal.Size = New System.Drawing.Size(192, 36)
        Me.lblWeekTotal.TabIndex = 385
        Me.lblWeekTotal.Text = "0.00"
        Me.lblWeekTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label103.Location = New System.Drawing.Point(204, 407)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(97, 29)
        Me.Label103.TabIndex = 384
        Me.Label103.Text = "TOTAL"
        Me.Label103.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label104
        '
        Me.Label104.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label104.Location = New System.Drawing.Point(6, 531)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(148, 28)
        Me.Label104.TabIndex = 378
        Me.Label104.Text = "Prepared By :  "
        Me.Label104.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblweekHead
        '
        Me.lblweekHead.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lblweekHead.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblweekHead.Location = New System.Drawing.Point(1, 0)
        Me.lblweekHead.Name = "lblweekHead"
        Me.lblweekHead.Size = New System.Drawing.Size(501, 51)
        Me.lblweekHead.TabIndex = 342
        Me.lblweekHead.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDate8
        '
        Me.lblDate8.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate8.Location = New System.Drawing.Point(14, 306)
        Me.lblDate8.Name = "lblDate8"
        Me.lblDate8.Size = New System.Drawing.Size(287, 24)
        Me.lblDate8.TabIndex = 376
        Me.lblDate8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TotalDate8
        '
        Me.TotalDate8.BackColor = System.Drawing.Color.White
        Me.TotalDate8.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalDate8.Location = New System.Drawing.Point(319, 306)
        Me.TotalDate8.Name = "TotalDate8"
        Me.TotalDate8.Size = New System.Drawing.Size(167, 26)
        Me.TotalDate8.TabIndex = 375
        Me.TotalDate8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TotalDate7
        '
        Me.TotalDate7.BackColor = System.Drawing.Color.White
        Me.TotalDate7.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalDate7.Location = New System.Drawing.Point(318, 269)
        Me.TotalDate7.Name = "TotalDate7"
        Me.TotalDate7.Size = New System.Drawing.Size(168, 29)
        Me.TotalDate7.TabIndex = 373
        Me.TotalDate7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDate7
        '
        Me.lblDate7.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate7.Location = New System.Drawing.Point(14, 273)
        Me.lblDate7.Name = "lblDate7"
        Me.lblDate7.Size = New System.Drawing.Size(287, 24)
        Me.lblDate7.TabIndex = 372
        Me.lblDate7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDate6
        '
        Me.lblDate6.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate6.Location = New System.Drawing.Point(14, 233)
        Me.lblDate6.Name = "lblDate6"
        Me.lblDate6.Size = New System.Drawing.Size(287, 24)
        Me.lblDate6.TabIndex = 369
        Me.lblDate6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TotalDate6
        '
        Me.TotalDate6.BackColor = System.Drawing.Color.White
        Me.TotalDate6.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalDate6.Location = New System.Drawing.Point(319, 235)
        Me.TotalDate6.Name = "TotalDate6"
        Me.TotalDate6.Size = New System.Drawing.Size(167, 26)
        Me.TotalDate6.TabIndex = 368
        Me.TotalDate6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TotalDate5
        '
        Me.TotalDate5.BackColor = System.Drawing.Color.White
        Me.TotalDate5.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalDate5.Location = New System.Drawing.Point(318, 199)
        Me.TotalDate5.Name = "TotalDate5"
        Me.TotalDate5.Size = New System.Drawing.Size(168, 27)
        Me.TotalDate5.TabIndex = 366
        Me.TotalDate5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDate5
        '
        Me.lblDate5.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate5.Location = New System.Drawing.Point(14, 200)
        Me.lblDate5.Name = "lblDate5"
        Me.lblDate5.Size = New System.Drawing.Size(287, 24)
        Me.lblDate5.TabIndex = 365
        Me.lblDate5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDate4
        '
        Me.lblDate4.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate4.Location = New System.Drawing.Point(14, 162)
        Me.lblDate4.Name = "lblDate4"
        Me.lblDate4.Size = New System.Drawing.Size(287, 24)
        Me.lblDate4.TabIndex = 363
        Me.lblDate4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TotalDate4
        '
        Me.TotalDate4.BackColor = System.Drawing.Color.White
        Me.TotalDate4.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalDate4.Location = New System.Drawing.Point(319, 162)
        Me.TotalDate4.Name = "TotalDate4"
        Me.TotalDate4.Size = New System.Drawing.Size(167, 30)
        Me.TotalDate4.TabIndex = 362
        Me.TotalDate4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TotalDate3
        '
        Me.TotalDate3.BackColor = System.Drawing.Color.White
        Me.TotalDate3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalDate3.Location = New System.Drawing.Point(318, 127)
        Me.TotalDate3.Name = "TotalDate3"
        Me.TotalDate3.Size = New System.Drawing.Size(168, 27)
        Me.TotalDate3.TabIndex = 360
        Me.TotalDate3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDate3
        '
        Me.lblDate3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate3.Location = New System.Drawing.Point(14, 129)
        Me.lblDate3.Name = "lblDate3"
        Me.lblDate3.Size = New System.Drawing.Size(287, 24)
        Me.lblDate3.TabIndex = 359
        Me.lblDate3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDate2
        '
        Me.lblDate2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate2.Location = New System.Drawing.Point(14, 92)
        Me.lblDate2.Name = "lblDate2"
        Me.lblDate2.Size = New System.Drawing.Size(287, 24)
        Me.lblDate2.TabIndex = 357
        Me.lblDate2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TotalDate2
        '
        Me.TotalDate2.BackColor = System.Drawing.Color.White
        Me.TotalDate2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalDate2.Location = New System.Drawing.Point(319, 93)
        Me.TotalDate2.Name = "TotalDate2"
        Me.TotalDate2.Size = New System.Drawing.Size(167, 26)
        Me.TotalDate2.TabIndex = 356
        Me.TotalDate2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TotalDate1
        '
        Me.TotalDate1.BackColor = System.Drawing.Color.White
        Me.TotalDate1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalDate1.Location = New System.Drawing.Point(318, 58)
        Me.TotalDate1.Name = "TotalDate1"
        Me.TotalDate1.Size = New System.Drawing.Size(168, 28)
        Me.TotalDate1.TabIndex = 331
        Me.TotalDate1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDate1
        '
        Me.lblDate1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate1.Location = New System.Drawing.Point(14, 59)
        Me.lblDate1.Name = "lblDate1"
        Me.lblDate1.Size = New System.Drawing.Size(287, 24)
        Me.lblDate1.TabIndex = 320
        Me.lblDate1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDate9
        '
        Me.lblDate9.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDate9.Location = New System.Drawing.Point(16, 341)
        Me.lblDate9.Name = "lblDate9"
        Me.lblDate9.Size = New System.Drawing.Size(285, 24)
        Me.lblDate9.TabIndex = 388
        Me.lblDate9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TotalDate9
        '
        Me.TotalDate9.BackColor = System.Drawing.Color.White
        Me.TotalDate9.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TotalDate9.Location = New System.Drawing.Point(319, 339)
        Me.TotalDate9.Name = "TotalDate9"
        Me.TotalDate9.Size = New System.Drawing.Size(167, 27)
        Me.TotalDate9.TabIndex = 387
        Me.TotalDate9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BtnNext
        '
        Me.BtnNext.Font = New System.Drawing.Font("Impact", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnNext.Location = New System.Drawing.Point(419, 12)
        Me.BtnNext.Name = "BtnNext"
        Me.BtnNext.Size = New System.Drawing.Size(29, 30)
        Me.BtnNext.TabIndex = 301
        Me.BtnNext.Text = ">"
        Me.BtnNext.UseVisualStyleBackColor = True
        '
        'BtnPre
        '
        Me.BtnPre.Font = New System.Drawing.Font("Impact", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnPre.Location = New System.Drawing.Point(388, 12)
        Me.BtnPre.Name = "BtnPre"
        Me.BtnPre.Size = New System.Drawing.Size(29, 30)
        Me.BtnPre.TabIndex = 300
        Me.BtnPre.Text = "<"
        Me.BtnPre.UseVisualStyleBackColor = True
        '
        'FrmPayments
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(917, 523)
        Me.Controls.Add(Me.pnlWeely)
        Me.Controls.Add(Me.pnlAccounts)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel4)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmPayments"
        Me.Text = "DAILY ACCOUNTS"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.saveRef.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.pnlAccounts.ResumeLayout(False)
        Me.pnlAccounts.PerformLayout()
        Me.pnlWeely.ResumeLayout(False)
        Me.pnlWeely.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
