Partial Class FrmBill
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle10 = New System.Windows.Forms.DataGridViewCellStyle()
        DataGridViewCellStyle11 = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmBill))
        Me.BtnPre = New System.Windows.Forms.Button()
        Me.btnPrint = New System.Windows.Forms.Button()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.DGW1 = New System.Windows.Forms.DataGridView()
        Me.TESTID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SerialNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TEST = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RATE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TxtBill = New System.Windows.Forms.TextBox()
        Me.LblSample = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TxtTotal = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtDiscount = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TxtBalance = New System.Windows.Forms.TextBox()
        Me.BtnNext = New System.Windows.Forms.Button()
        Me.DgPAY = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LblDate = New System.Windows.Forms.Label()
        Me.LblCid = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.LblAge = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.LblPhone = New System.Windows.Forms.Label()
        Me.LblName = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.mobile_num = New System.Windows.Forms.Label()
        Me.LblCustId = New System.Windows.Forms.Label()
        Me.lblNewBill = New System.Windows.Forms.Label()
        Me.DgwTests = New System.Windows.Forms.DataGridView()
        Me.tID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tRate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TxtTests = New System.Windows.Forms.TextBox()
        Me.btnTRemove = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.ChkType = New System.Windows.Forms.CheckBox()
        Me.BtnBarcode = New System.Windows.Forms.Button()
        Me.BtnReport = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Gtotal = New System.Windows.Forms.TextBox()
        Me.txtAdv = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblLoc = New System.Windows.Forms.Label()
        Me.btnEditCustomer = New System.Windows.Forms.Button()
        Me.ChkCbc = New System.Windows.Forms.CheckBox()
        Me.lblMail = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrnLaser = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.LblOldBalance = New System.Windows.Forms.Label()
        Me.lblOBalance = New System.Windows.Forms.Label()
        Me.PrintDocument3 = New System.Drawing.Printing.PrintDocument()
        Me.btnTR = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cbodr = New System.Windows.Forms.TextBox()
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocument4 = New System.Drawing.Printing.PrintDocument()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.btnGLBarcode = New System.Windows.Forms.Button()
        Me.btnUnlock = New System.Windows.Forms.Button()
        Me.CusPhoto = New System.Windows.Forms.PictureBox()
        Me.Bcc1 = New Spire.Barcode.Forms.BarCodeControl()
        Me.btnPW = New System.Windows.Forms.Button()
        Me.PrintBar = New System.Drawing.Printing.PrintDocument()
        Me.lblDocument = New System.Windows.Forms.Label()
        Me.lboDoc = New System.Windows.Forms.Label()
        Me.btnPayQR = New System.Windows.Forms.Button()
        Me.PrintPaymentQR = New System.Drawing.Printing.PrintDocument()
        Me.txtIP = New System.Windows.Forms.TextBox()
        Me.cboCollected = New System.Windows.Forms.ComboBox()
        Me.btnUpload = New System.Windows.Forms.Button()
        Me.PrintRBarcode = New System.Drawing.Printing.PrintDocument()
        CType(Me.DGW1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgPAY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgwTests, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CusPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnPre
        '
        Me.BtnPre.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.BtnPre.Location = New System.Drawing.Point(123, 7)
        Me.BtnPre.Name = "BtnPre"
        Me.BtnPre.Size = New System.Drawing.Size(103, 29)
        Me.BtnPre.TabIndex = 73
        Me.BtnPre.Text = "< Previous Bill"
        Me.BtnPre.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.btnPrint.Location = New System.Drawing.Point(677, 500)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(117, 29)
        Me.btnPrint.TabIndex = 6
        Me.btnPrint.Text = "Print"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'BtnSave
        '
        Me.BtnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.BtnSave.Location = New System.Drawing.Point(554, 500)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(117, 29)
        Me.BtnSave.TabIndex = 5
        Me.BtnSave.Text = "Save Bill"
        Me.BtnSave.UseVisualStyleBackColor = True
        '
        'DGW1
        '
        Me.DGW1.AllowUserToAddRows = False
        Me.DGW1.AllowUserToDeleteRows = False
        Me.DGW1.AllowUserToOrderColumns = True
        Me.DGW1.AllowUserToResizeColumns = False
        Me.DGW1.AllowUserToResizeRows = False
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DGW1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGW1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DGW1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGW1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TESTID, Me.SerialNo, Me.TEST, Me.RATE, Me.Column3})
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DGW1.DefaultCellStyle = DataGridViewCellStyle5
        Me.DGW1.Location = New System.Drawing.Point(70, 252)
        Me.DGW1.MultiSelect = False
        Me.DGW1.Name = "DGW1"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGW1.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DGW1.RowHeadersVisible = False
        Me.DGW1.RowHeadersWidth = 25
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DGW1.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DGW1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DGW1.Size = New System.Drawing.Size(469, 241)
        Me.DGW1.TabIndex = 2
        '
        'TESTID
        '
        Me.TESTID.HeaderText = "ID"
        Me.TESTID.Name = "TESTID"
        Me.TESTID.ReadOnly = True
        Me.TESTID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.TESTID.Visible = False
        Me.TESTID.Width = 60
        '
        'SerialNo
        '
        Me.SerialNo.HeaderText = ""
        Me.SerialNo.Name = "SerialNo"
        Me.SerialNo.ReadOnly = True
        Me.SerialNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.SerialNo.Width = 25
        '
        'TEST
        '
        Me.TEST.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.TEST.FillWeight = 83.72095!
        Me.TEST.HeaderText = "TEST NAME"
        Me.TEST.Name = "TEST"
        Me.TEST.ReadOnly = True
        Me.TEST.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'RATE
        '
        DataGridViewCellStyle10.Format = "C2"
        DataGridViewCellStyle10.NullValue = Nothing
        Me.RATE.DefaultCellStyle = DataGridViewCellStyle10
        Me.RATE.FillWeight = 116.2791!
        Me.RATE.HeaderText = "RATE"
        Me.RATE.Name = "RATE"
        Me.RATE.ReadOnly = True
        Me.RATE.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.RATE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'Column3
        '
        DataGridViewCellStyle11.Format = "C2"
        DataGridViewCellStyle11.NullValue = Nothing
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle11
        Me.Column3.HeaderText = "MRate"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Visible = False
        Me.Column3.Width = 80
        '
        'TxtBill
        '
        Me.TxtBill.BackColor = System.Drawing.Color.White
        Me.TxtBill.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBill.Location = New System.Drawing.Point(123, 73)
        Me.TxtBill.Name = "TxtBill"
        Me.TxtBill.Size = New System.Drawing.Size(116, 26)
        Me.TxtBill.TabIndex = 0
        '
        'LblSample
        '
        Me.LblSample.AutoSize = True
        Me.LblSample.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.LblSample.Location = New System.Drawing.Point(24, 76)
        Me.LblSample.Name = "LblSample"
        Me.LblSample.Size = New System.Drawing.Size(93, 20)
        Me.LblSample.TabIndex = 87
        Me.LblSample.Text = "Bill Number:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Label2.Location = New System.Drawing.Point(635, 365)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 20)
        Me.Label2.TabIndex = 92
        Me.Label2.Text = "Total:"
        '
        'TxtTotal
        '
        Me.TxtTotal.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.RecentlyUsedList
        Me.TxtTotal.BackColor = System.Drawing.Color.White
        Me.TxtTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTotal.Location = New System.Drawing.Point(687, 361)
        Me.TxtTotal.Name = "TxtTotal"
        Me.TxtTotal.ReadOnly = True
        Me.TxtTotal.Size = New System.Drawing.Size(104, 24)
        Me.TxtTotal.TabIndex = 93
        Me.TxtTotal.Text = " 0.00"
        Me.TxtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Label6.Location = New System.Drawing.Point(607, 393)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(76, 20)
        Me.Label6.TabIndex = 94
        Me.Label6.Text = "Discount:"
        '
        'TxtDiscount
        '
        Me.TxtDiscount.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.RecentlyUsedList
        Me.TxtDiscount.BackColor = System.Drawing.Color.White
        Me.TxtDiscount.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDiscount.Location = New System.Drawing.Point(687, 389)
        Me.TxtDiscount.Name = "TxtDiscount"
        Me.TxtDiscount.Size = New System.Drawing.Size(104, 24)
        Me.TxtDiscount.TabIndex = 3
        Me.TxtDiscount.TabStop = False
        Me.TxtDiscount.Text = "0.00"
        Me.TxtDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Label10.Location = New System.Drawing.Point(612, 473)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(71, 20)
        Me.Label10.TabIndex = 103
        Me.Label10.Text = "Balance:"
        '
        'TxtBalance
        '
        Me.TxtBalance.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.RecentlyUsedList
        Me.TxtBalance.BackColor = System.Drawing.Color.White
        Me.TxtBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBalance.Location = New System.Drawing.Point(687, 473)
        Me.TxtBalance.Name = "TxtBalance"
        Me.TxtBalance.ReadOnly = True
        Me.TxtBalance.Size = New System.Drawing.Size(104, 24)
        Me.TxtBalance.TabIndex = 104
        Me.TxtBalance.Text = " 0.00"
        Me.TxtBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BtnNext
        '
        Me.BtnNext.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.BtnNext.Location = New System.Drawing.Point(232, 7)
        Me.BtnNext.Name = "BtnNext"
        Me.BtnNext.Size = New System.Drawing.Size(103, 29)
        Me.BtnNext.TabIndex = 105
        Me.BtnNext.Text = "Next Bill >"
        Me.BtnNext.UseVisualStyleBackColor = True
        '
        'DgPAY
        '
        Me.DgPAY.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.DgPAY.AllowUserToResizeColumns = False
        Me.DgPAY.AllowUserToResizeRows = False
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle8.NullValue = Nothing
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgPAY.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        Me.DgPAY.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgPAY.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2})
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DgPAY.DefaultCellStyle = DataGridViewCellStyle9
        Me.DgPAY.Location = New System.Drawing.Point(544, 252)
        Me.DgPAY.MultiSelect = False
        Me.DgPAY.Name = "DgPAY"
        Me.DgPAY.RowHeadersVisible = False
        Me.DgPAY.Size = New System.Drawing.Size(247, 103)
        Me.DgPAY.TabIndex = 4
        '
        'Column1
        '
        Me.Column1.HeaderText = "Date"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.Column1.Width = 120
        '
        'Column2
        '
        Me.Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column2.HeaderText = "Payment"
        Me.Column2.Name = "Column2"
        Me.Column2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'LblDate
        '
        Me.LblDate.BackColor = System.Drawing.Color.White
        Me.LblDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.LblDate.Location = New System.Drawing.Point(124, 46)
        Me.LblDate.Name = "LblDate"
        Me.LblDate.Size = New System.Drawing.Size(340, 24)
        Me.LblDate.TabIndex = 125
        '
        'LblCid
        '
        Me.LblCid.BackColor = System.Drawing.Color.MistyRose
        Me.LblCid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblCid.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCid.Location = New System.Drawing.Point(364, 74)
        Me.LblCid.Name = "LblCid"
        Me.LblCid.Size = New System.Drawing.Size(100, 24)
        Me.LblCid.TabIndex = 135
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Label7.Location = New System.Drawing.Point(245, 76)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(103, 20)
        Me.Label7.TabIndex = 134
        Me.Label7.Text = "Customer ID:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Label8.Location = New System.Drawing.Point(31, 221)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(86, 20)
        Me.Label8.TabIndex = 132
        Me.Label8.Text = "Ref. By Dr:"
        '
        'LblAge
        '
        Me.LblAge.BackColor = System.Drawing.Color.White
        Me.LblAge.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblAge.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblAge.Location = New System.Drawing.Point(123, 130)
        Me.LblAge.Name = "LblAge"
        Me.LblAge.Size = New System.Drawing.Size(257, 24)
        Me.LblAge.TabIndex = 131
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Label5.Location = New System.Drawing.Point(36, 132)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(81, 20)
        Me.Label5.TabIndex = 130
        Me.Label5.Text = "Age / Sex:"
        '
        'LblPhone
        '
        Me.LblPhone.BackColor = System.Drawing.Color.White
        Me.LblPhone.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblPhone.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblPhone.Location = New System.Drawing.Point(123, 158)
        Me.LblPhone.Name = "LblPhone"
        Me.LblPhone.Size = New System.Drawing.Size(257, 24)
        Me.LblPhone.TabIndex = 128
        '
        'LblName
        '
        Me.LblName.BackColor = System.Drawing.Color.White
        Me.LblName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblName.Location = New System.Drawing.Point(123, 102)
        Me.LblName.Name = "LblName"
        Me.LblName.Size = New System.Drawing.Size(341, 24)
        Me.LblName.TabIndex = 129
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Label3.Location = New System.Drawing.Point(62, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 20)
        Me.Label3.TabIndex = 127
        Me.Label3.Text = "Name:"
        '
        'mobile_num
        '
        Me.mobile_num.AutoSize = True
        Me.mobile_num.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.mobile_num.Location = New System.Drawing.Point(58, 160)
        Me.mobile_num.Name = "mobile_num"
        Me.mobile_num.Size = New System.Drawing.Size(59, 20)
        Me.mobile_num.TabIndex = 126
        Me.mobile_num.Text = "Mobile:"
        '
        'LblCustId
        '
        Me.LblCustId.BackColor = System.Drawing.Color.White
        Me.LblCustId.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.LblCustId.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblCustId.Location = New System.Drawing.Point(-20, 152)
        Me.LblCustId.Name = "LblCustId"
        Me.LblCustId.Size = New System.Drawing.Size(82, 24)
        Me.LblCustId.TabIndex = 136
        Me.LblCustId.Visible = False
        '
        'lblNewBill
        '
        Me.lblNewBill.BackColor = System.Drawing.Color.White
        Me.lblNewBill.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblNewBill.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNewBill.Location = New System.Drawing.Point(-18, 100)
        Me.lblNewBill.Name = "lblNewBill"
        Me.lblNewBill.Size = New System.Drawing.Size(82, 24)
        Me.lblNewBill.TabIndex = 137
        Me.lblNewBill.Visible = False
        '
        'DgwTests
        '
        Me.DgwTests.AllowUserToAddRows = False
        Me.DgwTests.AllowUserToDeleteRows = False
        Me.DgwTests.AllowUserToOrderColumns = True
        Me.DgwTests.AllowUserToResizeColumns = False
        Me.DgwTests.AllowUserToResizeRows = False
        Me.DgwTests.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.DgwTests.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.DgwTests.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgwTests.ColumnHeadersVisible = False
        Me.DgwTests.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.tID, Me.tName, Me.tRate, Me.tType})
        Me.DgwTests.GridColor = System.Drawing.SystemColors.ControlLight
        Me.DgwTests.Location = New System.Drawing.Point(70, 298)
        Me.DgwTests.MultiSelect = False
        Me.DgwTests.Name = "DgwTests"
        Me.DgwTests.ReadOnly = True
        Me.DgwTests.RowHeadersVisible = False
        Me.DgwTests.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DgwTests.Size = New System.Drawing.Size(468, 138)
        Me.DgwTests.TabIndex = 138
        Me.DgwTests.Visible = False
        '
        'tID
        '
        Me.tID.HeaderText = "ID"
        Me.tID.Name = "tID"
        Me.tID.ReadOnly = True
        Me.tID.Width = 40
        '
        'tName
        '
        Me.tName.HeaderText = "Name"
        Me.tName.Name = "tName"
        Me.tName.ReadOnly = True
        Me.tName.Width = 260
        '
        'tRate
        '
        Me.tRate.HeaderText = "Rate"
        Me.tRate.Name = "tRate"
        Me.tRate.ReadOnly = True
        Me.tRate.Width = 70
        '
        'tType
        '
        Me.tType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.tType.HeaderText = "Type"
        Me.tType.Name = "tType"
        Me.tType.ReadOnly = True
        '
        'TxtTests
        '
        Me.TxtTests.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.TxtTests.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.TxtTests.BackColor = System.Drawing.Color.Ivory
        Me.TxtTests.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.TxtTests.Location = New System.Drawing.Point(72, 276)
        Me.TxtTests.Name = "TxtTests"
        Me.TxtTests.Size = New System.Drawing.Size(465, 22)
        Me.TxtTests.TabIndex = 1
        '
        'btnTRemove
        '
        Me.btnTRemove.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.btnTRemove.Location = New System.Drawing.Point(364, 7)
        Me.btnTRemove.Name = "btnTRemove"
        Me.btnTRemove.Size = New System.Drawing.Size(100, 29)
        Me.btnTRemove.TabIndex = 9
        Me.btnTRemove.Text = "Cancel Bill"
        Me.btnTRemove.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Label1.Location = New System.Drawing.Point(0, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(117, 20)
        Me.Label1.TabIndex = 139
        Me.Label1.Text = "Date and Time:"
        '
        'lblPassword
        '
        Me.lblPassword.BackColor = System.Drawing.Color.MistyRose
        Me.lblPassword.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPassword.Location = New System.Drawing.Point(470, 74)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(117, 24)
        Me.lblPassword.TabIndex = 177
        Me.lblPassword.Visible = False
        '
        'ChkType
        '
        Me.ChkType.AutoSize = True
        Me.ChkType.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkType.Location = New System.Drawing.Point(754, 60)
        Me.ChkType.Name = "ChkType"
        Me.ChkType.Size = New System.Drawing.Size(113, 20)
        Me.ChkType.TabIndex = 174
        Me.ChkType.TabStop = False
        Me.ChkType.Text = "CustomerData"
        Me.ChkType.UseVisualStyleBackColor = True
        Me.ChkType.Visible = False
        '
        'BtnBarcode
        '
        Me.BtnBarcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold)
        Me.BtnBarcode.Location = New System.Drawing.Point(483, 216)
        Me.BtnBarcode.Name = "BtnBarcode"
        Me.BtnBarcode.Size = New System.Drawing.Size(133, 26)
        Me.BtnBarcode.TabIndex = 173
        Me.BtnBarcode.Text = "Print Barcode"
        Me.BtnBarcode.UseVisualStyleBackColor = True
        '
        'BtnReport
        '
        Me.BtnReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.BtnReport.Location = New System.Drawing.Point(714, 60)
        Me.BtnReport.Name = "BtnReport"
        Me.BtnReport.Size = New System.Drawing.Size(80, 55)
        Me.BtnReport.TabIndex = 172
        Me.BtnReport.Text = "Open Report"
        Me.BtnReport.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(592, 421)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(90, 18)
        Me.Label14.TabIndex = 182
        Me.Label14.Text = "Grand Total:"
        '
        'Gtotal
        '
        Me.Gtotal.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.RecentlyUsedList
        Me.Gtotal.BackColor = System.Drawing.Color.White
        Me.Gtotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Gtotal.Location = New System.Drawing.Point(687, 417)
        Me.Gtotal.Name = "Gtotal"
        Me.Gtotal.ReadOnly = True
        Me.Gtotal.Size = New System.Drawing.Size(104, 24)
        Me.Gtotal.TabIndex = 181
        Me.Gtotal.TabStop = False
        Me.Gtotal.Text = "0.00"
        Me.Gtotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAdv
        '
        Me.txtAdv.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.RecentlyUsedList
        Me.txtAdv.BackColor = System.Drawing.Color.White
        Me.txtAdv.Enabled = False
        Me.txtAdv.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdv.Location = New System.Drawing.Point(687, 445)
        Me.txtAdv.Name = "txtAdv"
        Me.txtAdv.Size = New System.Drawing.Size(104, 24)
        Me.txtAdv.TabIndex = 180
        Me.txtAdv.TabStop = False
        Me.txtAdv.Text = "0.00"
        Me.txtAdv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(617, 447)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 18)
        Me.Label4.TabIndex = 179
        Me.Label4.Text = "Advance:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(43, 189)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(74, 20)
        Me.Label9.TabIndex = 183
        Me.Label9.Text = "Location:"
        '
        'lblLoc
        '
        Me.lblLoc.BackColor = System.Drawing.Color.White
        Me.lblLoc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblLoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoc.Location = New System.Drawing.Point(122, 187)
        Me.lblLoc.Name = "lblLoc"
        Me.lblLoc.Size = New System.Drawing.Size(258, 24)
        Me.lblLoc.TabIndex = 184
        '
        'btnEditCustomer
        '
        Me.btnEditCustomer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditCustomer.Location = New System.Drawing.Point(470, 7)
        Me.btnEditCustomer.Name = "btnEditCustomer"
        Me.btnEditCustomer.Size = New System.Drawing.Size(117, 29)
        Me.btnEditCustomer.TabIndex = 185
        Me.btnEditCustomer.Text = "&Edit Customer"
        Me.btnEditCustomer.UseVisualStyleBackColor = True
        '
        'ChkCbc
        '
        Me.ChkCbc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkCbc.Location = New System.Drawing.Point(0, 346)
        Me.ChkCbc.Name = "ChkCbc"
        Me.ChkCbc.Size = New System.Drawing.Size(76, 39)
        Me.ChkCbc.TabIndex = 186
        Me.ChkCbc.TabStop = False
        Me.ChkCbc.Text = "Manual CBC"
        Me.ChkCbc.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ChkCbc.UseVisualStyleBackColor = True
        '
        'lblMail
        '
        Me.lblMail.BackColor = System.Drawing.Color.White
        Me.lblMail.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMail.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMail.Location = New System.Drawing.Point(483, 130)
        Me.lblMail.Name = "lblMail"
        Me.lblMail.Size = New System.Drawing.Size(306, 24)
        Me.lblMail.TabIndex = 187
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.Label11.Location = New System.Drawing.Point(400, 134)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(77, 20)
        Me.Label11.TabIndex = 188
        Me.Label11.Text = "EMail ID :"
        '
        'PrnLaser
        '
        Me.PrnLaser.AutoSize = True
        Me.PrnLaser.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PrnLaser.Location = New System.Drawing.Point(680, 532)
        Me.PrnLaser.Name = "PrnLaser"
        Me.PrnLaser.Size = New System.Drawing.Size(109, 20)
        Me.PrnLaser.TabIndex = 190
        Me.PrnLaser.TabStop = False
        Me.PrnLaser.Text = "Print A5 Laser"
        Me.PrnLaser.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.PrnLaser.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Red
        Me.Label12.Location = New System.Drawing.Point(5, 495)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(61, 20)
        Me.Label12.TabIndex = 196
        Me.Label12.Text = "Notes:"
        '
        'txtNotes
        '
        Me.txtNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNotes.ForeColor = System.Drawing.Color.Red
        Me.txtNotes.Location = New System.Drawing.Point(70, 497)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(469, 51)
        Me.txtNotes.TabIndex = 195
        '
        'LblOldBalance
        '
        Me.LblOldBalance.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.LblOldBalance.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblOldBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblOldBalance.Location = New System.Drawing.Point(470, 71)
        Me.LblOldBalance.Name = "LblOldBalance"
        Me.LblOldBalance.Size = New System.Drawing.Size(117, 32)
        Me.LblOldBalance.TabIndex = 198
        Me.LblOldBalance.Visible = False
        '
        'lblOBalance
        '
        Me.lblOBalance.AutoSize = True
        Me.lblOBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOBalance.ForeColor = System.Drawing.Color.Red
        Me.lblOBalance.Location = New System.Drawing.Point(470, 44)
        Me.lblOBalance.Name = "lblOBalance"
        Me.lblOBalance.Size = New System.Drawing.Size(124, 24)
        Me.lblOBalance.TabIndex = 197
        Me.lblOBalance.Text = "Old Balance"
        Me.lblOBalance.Visible = False
        '
        'btnTR
        '
        Me.btnTR.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTR.Location = New System.Drawing.Point(0, 446)
        Me.btnTR.Name = "btnTR"
        Me.btnTR.Size = New System.Drawing.Size(66, 47)
        Me.btnTR.TabIndex = 199
        Me.btnTR.Text = "Print Test Request"
        Me.btnTR.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(768, 101)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(117, 29)
        Me.Button1.TabIndex = 201
        Me.Button1.Text = "Thank You SMS"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'cbodr
        '
        Me.cbodr.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbodr.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cbodr.BackColor = System.Drawing.Color.White
        Me.cbodr.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cbodr.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbodr.Location = New System.Drawing.Point(122, 215)
        Me.cbodr.Name = "cbodr"
        Me.cbodr.Size = New System.Drawing.Size(341, 26)
        Me.cbodr.TabIndex = 202
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(6, 524)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(56, 21)
        Me.Button2.TabIndex = 203
        Me.Button2.Text = "CODE"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'btnGLBarcode
        '
        Me.btnGLBarcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGLBarcode.Location = New System.Drawing.Point(622, 216)
        Me.btnGLBarcode.Name = "btnGLBarcode"
        Me.btnGLBarcode.Size = New System.Drawing.Size(172, 26)
        Me.btnGLBarcode.TabIndex = 204
        Me.btnGLBarcode.Text = "Print Glucose Barcode"
        Me.btnGLBarcode.UseVisualStyleBackColor = True
        '
        'btnUnlock
        '
        Me.btnUnlock.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUnlock.Location = New System.Drawing.Point(0, 387)
        Me.btnUnlock.Name = "btnUnlock"
        Me.btnUnlock.Size = New System.Drawing.Size(66, 53)
        Me.btnUnlock.TabIndex = 205
        Me.btnUnlock.Text = "Unlock Discount"
        Me.btnUnlock.UseVisualStyleBackColor = True
        '
        'CusPhoto
        '
        Me.CusPhoto.BackColor = System.Drawing.Color.White
        Me.CusPhoto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CusPhoto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CusPhoto.Image = CType(resources.GetObject("CusPhoto.Image"), System.Drawing.Image)
        Me.CusPhoto.Location = New System.Drawing.Point(596, 7)
        Me.CusPhoto.Name = "CusPhoto"
        Me.CusPhoto.Size = New System.Drawing.Size(94, 116)
        Me.CusPhoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.CusPhoto.TabIndex = 206
        Me.CusPhoto.TabStop = False
        Me.CusPhoto.Tag = "No Image"
        '
        'Bcc1
        '
        Me.Bcc1.BarHeight = 10.0!
        Me.Bcc1.BorderColor = System.Drawing.Color.White
        Me.Bcc1.BorderWidth = 1.0!
        Me.Bcc1.Data = "0"
        Me.Bcc1.Data2D = "0"
        Me.Bcc1.DpiX = 200.0!
        Me.Bcc1.DpiY = 200.0!
        Me.Bcc1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bcc1.ImageHeight = 50.0!
        Me.Bcc1.ImageWidth = 120.0!
        Me.Bcc1.Location = New System.Drawing.Point(28, 298)
        Me.Bcc1.Name = "Bcc1"
        Me.Bcc1.Rotate = 0.0!
        Me.Bcc1.ShowText = False
        Me.Bcc1.Size = New System.Drawing.Size(291, 94)
        Me.Bcc1.SupSpace = 4.0!
        Me.Bcc1.TabIndex = 207
        Me.Bcc1.TextFont = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bcc1.TopText = "BarCode"
        Me.Bcc1.TopTextFont = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bcc1.UseChecksum = CType(1, Spire.Barcode.CheckSumMode)
        Me.Bcc1.Visible = False
        Me.Bcc1.WideNarrowRatio = 3.0!
        Me.Bcc1.XYRatio = 0.0!
        Me.Bcc1.Y = 2.0!
        '
        'btnPW
        '
        Me.btnPW.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.btnPW.Location = New System.Drawing.Point(4, 7)
        Me.btnPW.Name = "btnPW"
        Me.btnPW.Size = New System.Drawing.Size(111, 29)
        Me.btnPW.TabIndex = 213
        Me.btnPW.Text = "Patient Waiting"
        Me.btnPW.UseVisualStyleBackColor = True
        '
        'lblDocument
        '
        Me.lblDocument.BackColor = System.Drawing.Color.White
        Me.lblDocument.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblDocument.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDocument.Location = New System.Drawing.Point(483, 158)
        Me.lblDocument.Name = "lblDocument"
        Me.lblDocument.Size = New System.Drawing.Size(306, 24)
        Me.lblDocument.TabIndex = 215
        '
        'lboDoc
        '
        Me.lboDoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.lboDoc.Location = New System.Drawing.Point(376, 163)
        Me.lboDoc.Name = "lboDoc"
        Me.lboDoc.Size = New System.Drawing.Size(101, 20)
        Me.lboDoc.TabIndex = 216
        Me.lboDoc.Text = "ID Number :"
        Me.lboDoc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnPayQR
        '
        Me.btnPayQR.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.btnPayQR.Location = New System.Drawing.Point(714, 7)
        Me.btnPayQR.Name = "btnPayQR"
        Me.btnPayQR.Size = New System.Drawing.Size(80, 47)
        Me.btnPayQR.TabIndex = 217
        Me.btnPayQR.Text = "Payment QR Code"
        Me.btnPayQR.UseVisualStyleBackColor = True
        '
        'txtIP
        '
        Me.txtIP.BackColor = System.Drawing.Color.White
        Me.txtIP.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIP.Location = New System.Drawing.Point(527, 186)
        Me.txtIP.Name = "txtIP"
        Me.txtIP.Size = New System.Drawing.Size(262, 26)
        Me.txtIP.TabIndex = 176
        '
        'cboCollected
        '
        Me.cboCollected.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCollected.FormattingEnabled = True
        Me.cboCollected.Items.AddRange(New Object() {"Collected At", "Referred By"})
        Me.cboCollected.Location = New System.Drawing.Point(386, 185)
        Me.cboCollected.Name = "cboCollected"
        Me.cboCollected.Size = New System.Drawing.Size(135, 28)
        Me.cboCollected.TabIndex = 218
        '
        'btnUpload
        '
        Me.btnUpload.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUpload.Location = New System.Drawing.Point(0, 252)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Size = New System.Drawing.Size(66, 53)
        Me.btnUpload.TabIndex = 219
        Me.btnUpload.Text = "Upload Bill"
        Me.btnUpload.UseVisualStyleBackColor = True
        '
        'FrmBill
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(802, 550)
        Me.Controls.Add(Me.btnPayQR)
        Me.Controls.Add(Me.lblDocument)
        Me.Controls.Add(Me.btnPW)
        Me.Controls.Add(Me.Bcc1)
        Me.Controls.Add(Me.CusPhoto)
        Me.Controls.Add(Me.btnUnlock)
        Me.Controls.Add(Me.btnGLBarcode)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.cbodr)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.btnTR)
        Me.Controls.Add(Me.LblOldBalance)
        Me.Controls.Add(Me.lblOBalance)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.PrnLaser)
        Me.Controls.Add(Me.lblMail)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.btnEditCustomer)
        Me.Controls.Add(Me.lblLoc)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Gtotal)
        Me.Controls.Add(Me.txtAdv)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblPassword)
        Me.Controls.Add(Me.ChkType)
        Me.Controls.Add(Me.BtnBarcode)
        Me.Controls.Add(Me.BtnReport)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnTRemove)
        Me.Controls.Add(Me.TxtTests)
        Me.Controls.Add(Me.DgwTests)
        Me.Controls.Add(Me.lblNewBill)
        Me.Controls.Add(Me.LblCustId)
        Me.Controls.Add(Me.LblCid)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.LblAge)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.LblPhone)
        Me.Controls.Add(Me.LblName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.mobile_num)
        Me.Controls.Add(Me.LblDate)
        Me.Controls.Add(Me.DgPAY)
        Me.Controls.Add(Me.BtnNext)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.TxtBalance)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TxtDiscount)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TxtTotal)
        Me.Controls.Add(Me.TxtBill)
        Me.Controls.Add(Me.LblSample)
        Me.Controls.Add(Me.BtnPre)
        Me.Controls.Add(Me.btnPrint)
        Me.Controls.Add(Me.BtnSave)
        Me.Controls.Add(Me.DGW1)
        Me.Controls.Add(Me.ChkCbc)
        Me.Controls.Add(Me.txtNotes)
        Me.Controls.Add(Me.lboDoc)
        Me.Controls.Add(Me.cboCollected)
        Me.Controls.Add(Me.txtIP)
        Me.Controls.Add(Me.btnUpload)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmBill"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bill Details"
        CType(Me.DGW1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgPAY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgwTests, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CusPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
