Partial Class customer1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(customer1))
        Me.CusName = New System.Windows.Forms.TextBox()
        Me.CusAge = New System.Windows.Forms.TextBox()
        Me.CusEmail = New System.Windows.Forms.TextBox()
        Me.CusMob = New System.Windows.Forms.TextBox()
        Me.CusID = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.mobile_num = New System.Windows.Forms.Label()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.customer_id = New System.Windows.Forms.Label()
        Me.GrpHistory = New System.Windows.Forms.GroupBox()
        Me.GrdHistory = New System.Windows.Forms.DataGridView()
        Me.cBillNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cuDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlEdit = New System.Windows.Forms.Panel()
        Me.btnSaveCus = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.CusTitle = New System.Windows.Forms.ComboBox()
        Me.Passwd = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.CusMonth = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.female = New System.Windows.Forms.RadioButton()
        Me.male = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DGW1 = New System.Windows.Forms.DataGridView()
        Me.TESTID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SerialNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TEST = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.RATE = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnSaveBill = New System.Windows.Forms.Button()
        Me.TxtTotal = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TxtDiscount = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TxtBalance = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.DgwTests = New System.Windows.Forms.DataGridView()
        Me.tID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tRate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TxtTests = New System.Windows.Forms.TextBox()
        Me.TxtBill = New System.Windows.Forms.TextBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.cID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cMobile = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cEmail = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cLocation = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Bcc1 = New Spire.Barcode.Forms.BarCodeControl()
        Me.CusPhoto = New System.Windows.Forms.PictureBox()
        Me.btnBooking = New System.Windows.Forms.Button()
        Me.lblBillNo = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.chkTestRequest = New System.Windows.Forms.CheckBox()
        Me.GTotal = New System.Windows.Forms.TextBox()
        Me.lblIP = New System.Windows.Forms.Label()
        Me.txtIP = New System.Windows.Forms.TextBox()
        Me.txtAdv = New System.Windows.Forms.TextBox()
        Me.BtnQuote = New System.Windows.Forms.Button()
        Me.chkBill = New System.Windows.Forms.CheckBox()
        Me.cusAdd = New System.Windows.Forms.TextBox()
        Me.cbodr = New System.Windows.Forms.TextBox()
        Me.btnPhoto = New System.Windows.Forms.Button()
        Me.ChkPrint = New System.Windows.Forms.CheckBox()
        Me.PrnLaser = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDoc = New System.Windows.Forms.TextBox()
        Me.cboSex = New System.Windows.Forms.ComboBox()
        Me.cboCollected = New System.Windows.Forms.ComboBox()
        Me.txtRSBY = New System.Windows.Forms.TextBox()
        Me.cboDoc = New System.Windows.Forms.ComboBox()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocument3 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocument4 = New System.Drawing.Printing.PrintDocument()
        Me.PrintBar = New System.Drawing.Printing.PrintDocument()
        Me.GrpHistory.SuspendLayout()
        CType(Me.GrdHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlEdit.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.DGW1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgwTests, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.CusPhoto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CusName
        '
        Me.CusName.BackColor = System.Drawing.Color.White
        Me.CusName.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.CusName.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CusName.Location = New System.Drawing.Point(86, 56)
        Me.CusName.Name = "CusName"
        Me.CusName.Size = New System.Drawing.Size(377, 29)
        Me.CusName.TabIndex = 2
        '
        'CusAge
        '
        Me.CusAge.BackColor = System.Drawing.Color.White
        Me.CusAge.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CusAge.Location = New System.Drawing.Point(86, 87)
        Me.CusAge.Name = "CusAge"
        Me.CusAge.Size = New System.Drawing.Size(45, 29)
        Me.CusAge.TabIndex = 3
        '
        'CusEmail
        '
        Me.CusEmail.BackColor = System.Drawing.Color.White
        Me.CusEmail.CharacterCasing = System.Windows.Forms.CharacterCasing.Lower
        Me.CusEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CusEmail.Location = New System.Drawing.Point(86, 149)
        Me.CusEmail.Name = "CusEmail"
        Me.CusEmail.Size = New System.Drawing.Size(260, 29)
        Me.CusEmail.TabIndex = 7
        '
        'CusMob
        '
        Me.CusMob.BackColor = System.Drawing.Color.White
        Me.CusMob.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CusMob.Location = New System.Drawing.Point(86, 118)
        Me.CusMob.Name = "CusMob"
        Me.CusMob.Size = New System.Drawing.Size(377, 29)
        Me.CusMob.TabIndex = 5
        '
        'CusID
        '
        Me.CusID.BackColor = System.Drawing.Color.MistyRose
        Me.CusID.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CusID.Location = New System.Drawing.Point(331, 22)
        Me.CusID.Name = "CusID"
        Me.CusID.ReadOnly = True
        Me.CusID.Size = New System.Drawing.Size(132, 29)
        Me.CusID.TabIndex = 1
        Me.CusID.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(7, 187)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(74, 20)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Location:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(35, 92)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(46, 20)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = " Age:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(26, 61)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 20)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Name:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 154)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 20)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Email ID:"
        '
        'mobile_num
        '
        Me.mobile_num.AutoSize = True
        Me.mobile_num.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mobile_num.Location = New System.Drawing.Point(22, 122)
        Me.mobile_num.Name = "mobile_num"
        Me.mobile_num.Size = New System.Drawing.Size(59, 20)
        Me.mobile_num.TabIndex = 1
        Me.mobile_num.Text = "Mobile:"
        '
        'BtnSave
        '
        Me.BtnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSave.Location = New System.Drawing.Point(569, 81)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(78, 61)
        Me.BtnSave.TabIndex = 11
        Me.BtnSave.Text = "&Save Customer"
        Me.BtnSave.UseVisualStyleBackColor = True
        '
        'customer_id
        '
        Me.customer_id.AutoSize = True
        Me.customer_id.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.customer_id.Location = New System.Drawing.Point(225, 28)
        Me.customer_id.Name = "customer_id"
        Me.customer_id.Size = New System.Drawing.Size(100, 20)
        Me.customer_id.TabIndex = 0
        Me.customer_id.Text = "Customer Id:"
        '
        'GrpHistory
        '
        Me.GrpHistory.Controls.Add(Me.GrdHistory)
        Me.GrpHistory.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpHistory.Location = New System.Drawing.Point(691, 245)
        Me.GrpHistory.Margin = New System.Windows.Forms.Padding(0)
        Me.GrpHistory.Name = "GrpHistory"
        Me.GrpHistory.Size = New System.Drawing.Size(216, 250)
        Me.GrpHistory.TabIndex = 54
        Me.GrpHistory.TabStop = False
        Me.GrpHistory.Text = "History"
        '
        'GrdHistory
        '
        Me.GrdHistory.AllowUserToAddRows = False
        Me.GrdHistory.AllowUserToDeleteRows = False
        Me.GrdHistory.AllowUserToResizeColumns = False
        Me.GrdHistory.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrdHistory.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.GrdHistory.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.GrdHistory.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cBillNo, Me.cuDate})
        Me.GrdHistory.Location = New System.Drawing.Point(4, 19)
        Me.GrdHistory.MultiSelect = False
        Me.GrdHistory.Name = "GrdHistory"
        Me.GrdHistory.ReadOnly = True
        Me.GrdHistory.RowHeadersVisible = False
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrdHistory.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.GrdHistory.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.GrdHistory.Size = New System.Drawing.Size(207, 226)
        Me.GrdHistory.TabIndex = 62
        Me.GrdHistory.TabStop = False
        '
        'cBillNo
        '
        Me.cBillNo.HeaderText = "Bill No"
        Me.cBillNo.Name = "cBillNo"
        Me.cBillNo.ReadOnly = True
        Me.cBillNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.cBillNo.Width = 70
        '
        'cuDate
        '
        Me.cuDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.cuDate.HeaderText = "Date"
        Me.cuDate.Name = "cuDate"
        Me.cuDate.ReadOnly = True
        Me.cuDate.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'pnlEdit
        '
        Me.pnlEdit.Controls.Add(Me.btnSaveCus)
        Me.pnlEdit.Controls.Add(Me.Button1)
        Me.pnlEdit.Location = New System.Drawing.Point(884, 28)
        Me.pnlEdit.Name = "pnlEdit"
        Me.pnlEdit.Size = New System.Drawing.Size(906, 316)
        Me.pnlEdit.TabIndex = 192
        Me.pnlEdit.Visible = False
        '
        'btnSaveCus
        '
        Me.btnSaveCus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveCus.Location = New System.Drawing.Point(190, 9)
        Me.btnSaveCus.Name = "btnSaveCus"
        Me.btnSaveCus.Size = New System.Drawing.Size(150, 31)
        Me.btnSaveCus.TabIndex = 193
        Me.btnSaveCus.Text = "&Save Customer"
        Me.btnSaveCus.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(352, 9)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(123, 31)
        Me.Button1.TabIndex = 12
        Me.Button1.Text = "Close"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'CusTitle
        '
        Me.CusTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CusTitle.FormattingEnabled = True
        Me.CusTitle.Items.AddRange(New Object() {"Mr.", "Mrs.", "Miss.", "Baby.", "Master.", "Sree.", "Smt."})
        Me.CusTitle.Location = New System.Drawing.Point(86, 25)
        Me.CusTitle.Name = "CusTitle"
        Me.CusTitle.Size = New System.Drawing.Size(100, 28)
        Me.CusTitle.TabIndex = 1
        '
        'Passwd
        '
        Me.Passwd.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.Passwd.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.RecentlyUsedList
        Me.Passwd.BackColor = System.Drawing.Color.MistyRose
        Me.Passwd.Enabled = False
        Me.Passwd.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Passwd.Location = New System.Drawing.Point(544, 120)
        Me.Passwd.Name = "Passwd"
        Me.Passwd.Size = New System.Drawing.Size(127, 26)
        Me.Passwd.TabIndex = 64
        Me.Passwd.TabStop = False
        Me.Passwd.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(476, 127)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 20)
        Me.Label9.TabIndex = 63
        Me.Label9.Text = "Passwd:"
        Me.Label9.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(16, 217)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(64, 20)
        Me.Label10.TabIndex = 65
        Me.Label10.Text = "Ref. Dr:"
        '
        'CusMonth
        '
        Me.CusMonth.BackColor = System.Drawing.Color.White
        Me.CusMonth.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CusMonth.Location = New System.Drawing.Point(192, 87)
        Me.CusMonth.Name = "CusMonth"
        Me.CusMonth.Size = New System.Drawing.Size(96, 29)
        Me.CusMonth.TabIndex = 69
        Me.CusMonth.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(134, 92)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(58, 20)
        Me.Label8.TabIndex = 70
        Me.Label8.Text = "Month:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.female)
        Me.Panel1.Controls.Add(Me.male)
        Me.Panel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Panel1.Location = New System.Drawing.Point(720, 65)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(169, 28)
        Me.Panel1.TabIndex = 4
        Me.Panel1.TabStop = True
        Me.Panel1.Visible = False
        '
        'female
        '
        Me.female.AutoSize = True
        Me.female.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.female.Location = New System.Drawing.Point(82, 2)
        Me.female.Name = "female"
        Me.female.Size = New System.Drawing.Size(92, 24)
        Me.female.TabIndex = 51
        Me.female.Text = "FEMALE"
        Me.female.UseVisualStyleBackColor = True
        '
        'male
        '
        Me.male.AutoSize = True
        Me.male.Checked = True
        Me.male.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.male.Location = New System.Drawing.Point(6, 2)
        Me.male.Name = "male"
        Me.male.Size = New System.Drawing.Size(71, 24)
        Me.male.TabIndex = 50
        Me.male.TabStop = True
        Me.male.Text = "MALE"
        Me.male.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(39, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 20)
        Me.Label1.TabIndex = 72
        Me.Label1.Text = "Title:"
        '
        'DGW1
        '
        Me.DGW1.AllowUserToAddRows = False
        Me.DGW1.AllowUserToDeleteRows = False
        Me.DGW1.AllowUserToResizeColumns = False
        Me.DGW1.AllowUserToResizeRows = False
        Me.DGW1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DGW1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TESTID, Me.SerialNo, Me.TEST, Me.RATE, Me.Column1})
        Me.DGW1.Location = New System.Drawing.Point(6, 251)
        Me.DGW1.MultiSelect = False
        Me.DGW1.Name = "DGW1"
        Me.DGW1.RowHeadersVisible = False
        Me.DGW1.RowHeadersWidth = 25
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DGW1.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DGW1.Size = New System.Drawing.Size(457, 268)
        Me.DGW1.TabIndex = 141
        Me.DGW1.TabStop = False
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
        Me.TEST.FillWeight = 26.08696!
        Me.TEST.HeaderText = "Test Name"
        Me.TEST.Name = "TEST"
        Me.TEST.ReadOnly = True
        Me.TEST.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'RATE
        '
        DataGridViewCellStyle4.Format = "C2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.RATE.DefaultCellStyle = DataGridViewCellStyle4
        Me.RATE.FillWeight = 173.9131!
        Me.RATE.HeaderText = "Rate"
        Me.RATE.Name = "RATE"
        Me.RATE.ReadOnly = True
        Me.RATE.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.RATE.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.RATE.Width = 80
        '
        'Column1
        '
        DataGridViewCellStyle5.Format = "C2"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column1.HeaderText = "MRate"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Visible = False
        Me.Column1.Width = 80
        '
        'btnSaveBill
        '
        Me.btnSaveBill.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveBill.Location = New System.Drawing.Point(541, 460)
        Me.btnSaveBill.Name = "btnSaveBill"
        Me.btnSaveBill.Size = New System.Drawing.Size(138, 35)
        Me.btnSaveBill.TabIndex = 144
        Me.btnSaveBill.Text = " SAVE BILL"
        Me.btnSaveBill.UseVisualStyleBackColor = True
        '
        'TxtTotal
        '
        Me.TxtTotal.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.RecentlyUsedList
        Me.TxtTotal.BackColor = System.Drawing.Color.White
        Me.TxtTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTotal.Location = New System.Drawing.Point(577, 277)
        Me.TxtTotal.Name = "TxtTotal"
        Me.TxtTotal.ReadOnly = True
        Me.TxtTotal.Size = New System.Drawing.Size(102, 29)
        Me.TxtTotal.TabIndex = 152
        Me.TxtTotal.Text = "0.00"
        Me.TxtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(521, 287)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(56, 24)
        Me.Label11.TabIndex = 151
        Me.Label11.Text = "Total:"
        '
        'TxtDiscount
        '
        Me.TxtDiscount.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.RecentlyUsedList
        Me.TxtDiscount.BackColor = System.Drawing.Color.White
        Me.TxtDiscount.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDiscount.Location = New System.Drawing.Point(577, 314)
        Me.TxtDiscount.Name = "TxtDiscount"
        Me.TxtDiscount.Size = New System.Drawing.Size(102, 29)
        Me.TxtDiscount.TabIndex = 142
        Me.TxtDiscount.Text = "0.00"
        Me.TxtDiscount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(408, 329)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(0, 18)
        Me.Label6.TabIndex = 153
        '
        'TxtBalance
        '
        Me.TxtBalance.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.RecentlyUsedList
        Me.TxtBalance.BackColor = System.Drawing.Color.White
        Me.TxtBalance.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBalance.Location = New System.Drawing.Point(577, 424)
        Me.TxtBalance.Name = "TxtBalance"
        Me.TxtBalance.ReadOnly = True
        Me.TxtBalance.Size = New System.Drawing.Size(102, 29)
        Me.TxtBalance.TabIndex = 154
        Me.TxtBalance.Text = "0.00"
        Me.TxtBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(494, 429)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(83, 24)
        Me.Label13.TabIndex = 157
        Me.Label13.Text = "Balance:"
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
        Me.DgwTests.Location = New System.Drawing.Point(8, 325)
        Me.DgwTests.MultiSelect = False
        Me.DgwTests.Name = "DgwTests"
        Me.DgwTests.ReadOnly = True
        Me.DgwTests.RowHeadersVisible = False
        Me.DgwTests.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DgwTests.Size = New System.Drawing.Size(455, 138)
        Me.DgwTests.TabIndex = 156
        Me.DgwTests.TabStop = False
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
        Me.tName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.tName.HeaderText = "Name"
        Me.tName.Name = "tName"
        Me.tName.ReadOnly = True
        '
        'tRate
        '
        Me.tRate.HeaderText = "Rate"
        Me.tRate.Name = "tRate"
        Me.tRate.ReadOnly = True
        Me.tRate.Width = 60
        '
        'tType
        '
        Me.tType.HeaderText = "Type"
        Me.tType.Name = "tType"
        Me.tType.ReadOnly = True
        Me.tType.Width = 80
        '
        'TxtTests
        '
        Me.TxtTests.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.TxtTests.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.TxtTests.BackColor = System.Drawing.Color.White
        Me.TxtTests.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTests.Location = New System.Drawing.Point(7, 274)
        Me.TxtTests.Name = "TxtTests"
        Me.TxtTests.Size = New System.Drawing.Size(455, 22)
        Me.TxtTests.TabIndex = 159
        Me.TxtTests.TabStop = False
        '
        'TxtBill
        '
        Me.TxtBill.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TxtBill.Enabled = False
        Me.TxtBill.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtBill.Location = New System.Drawing.Point(544, 92)
        Me.TxtBill.Name = "TxtBill"
        Me.TxtBill.Size = New System.Drawing.Size(81, 26)
        Me.TxtBill.TabIndex = 160
        Me.TxtBill.Visible = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.DataGridView1.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.ColumnHeadersVisible = False
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cID, Me.cName, Me.cMobile, Me.cEmail, Me.cLocation})
        Me.DataGridView1.Location = New System.Drawing.Point(-478, 302)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DataGridView1.Size = New System.Drawing.Size(609, 146)
        Me.DataGridView1.TabIndex = 68
        Me.DataGridView1.TabStop = False
        Me.DataGridView1.Visible = False
        '
        'cID
        '
        Me.cID.HeaderText = "ID"
        Me.cID.Name = "cID"
        Me.cID.ReadOnly = True
        Me.cID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.cID.Width = 60
        '
        'cName
        '
        Me.cName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.cName.HeaderText = "Name"
        Me.cName.Name = "cName"
        Me.cName.ReadOnly = True
        Me.cName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'cMobile
        '
        Me.cMobile.HeaderText = "Mobile"
        Me.cMobile.Name = "cMobile"
        Me.cMobile.ReadOnly = True
        Me.cMobile.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'cEmail
        '
        Me.cEmail.HeaderText = "E-MAIL"
        Me.cEmail.Name = "cEmail"
        Me.cEmail.ReadOnly = True
        Me.cEmail.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.cEmail.Width = 120
        '
        'cLocation
        '
        Me.cLocation.HeaderText = "Location"
        Me.cLocation.Name = "cLocation"
        Me.cLocation.ReadOnly = True
        Me.cLocation.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.DataGridView1)
        Me.GroupBox2.Controls.Add(Me.Bcc1)
        Me.GroupBox2.Controls.Add(Me.CusPhoto)
        Me.GroupBox2.Controls.Add(Me.pnlEdit)
        Me.GroupBox2.Controls.Add(Me.btnBooking)
        Me.GroupBox2.Controls.Add(Me.lblBillNo)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.chkTestRequest)
        Me.GroupBox2.Controls.Add(Me.DgwTests)
        Me.GroupBox2.Controls.Add(Me.TxtTests)
        Me.GroupBox2.Controls.Add(Me.GTotal)
        Me.GroupBox2.Controls.Add(Me.lblIP)
        Me.GroupBox2.Controls.Add(Me.txtIP)
        Me.GroupBox2.Controls.Add(Me.txtAdv)
        Me.GroupBox2.Controls.Add(Me.TxtBill)
        Me.GroupBox2.Controls.Add(Me.TxtBalance)
        Me.GroupBox2.Controls.Add(Me.TxtDiscount)
        Me.GroupBox2.Controls.Add(Me.btnSaveBill)
        Me.GroupBox2.Controls.Add(Me.DGW1)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Panel1)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.CusMonth)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Passwd)
        Me.GroupBox2.Controls.Add(Me.CusTitle)
        Me.GroupBox2.Controls.Add(Me.customer_id)
        Me.GroupBox2.Controls.Add(Me.mobile_num)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.CusID)
        Me.GroupBox2.Controls.Add(Me.CusMob)
        Me.GroupBox2.Controls.Add(Me.CusEmail)
        Me.GroupBox2.Controls.Add(Me.CusAge)
        Me.GroupBox2.Controls.Add(Me.CusName)
        Me.GroupBox2.Controls.Add(Me.BtnSave)
        Me.GroupBox2.Controls.Add(Me.BtnQuote)
        Me.GroupBox2.Controls.Add(Me.chkBill)
        Me.GroupBox2.Controls.Add(Me.cusAdd)
        Me.GroupBox2.Controls.Add(Me.cbodr)
        Me.GroupBox2.Controls.Add(Me.btnPhoto)
        Me.GroupBox2.Controls.Add(Me.ChkPrint)
        Me.GroupBox2.Controls.Add(Me.PrnLaser)
        Me.GroupBox2.Controls.Add(Me.GrpHistory)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.TxtTotal)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.txtDoc)
        Me.GroupBox2.Controls.Add(Me.cboSex)
        Me.GroupBox2.Controls.Add(Me.cboCollected)
        Me.GroupBox2.Controls.Add(Me.txtRSBY)
        Me.GroupBox2.Controls.Add(Me.cboDoc)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(907, 539)
        Me.GroupBox2.TabIndex = 55
        Me.GroupBox2.TabStop = False
        '
        'Bcc1
        '
        Me.Bcc1.BarHeight = 10!
        Me.Bcc1.BorderColor = System.Drawing.Color.White
        Me.Bcc1.BorderWidth = 1!
        Me.Bcc1.Data = "0"
        Me.Bcc1.Data2D = "0"
        Me.Bcc1.DpiX = 200.0!
        Me.Bcc1.DpiY = 200.0!
        Me.Bcc1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bcc1.ImageHeight = 50.0!
        Me.Bcc1.ImageWidth = 120.0!
        Me.Bcc1.Location = New System.Drawing.Point(706, 111)
        Me.Bcc1.Name = "Bcc1"
        Me.Bcc1.Rotate = 0!
        Me.Bcc1.ShowText = False
        Me.Bcc1.Size = New System.Drawing.Size(291, 94)
        Me.Bcc1.SupSpace = 4!
        Me.Bcc1.TabIndex = 208
        Me.Bcc1.TextFont = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bcc1.TopText = "BarCode"
        Me.Bcc1.TopTextFont = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bcc1.UseChecksum = CType(1, Spire.Barcode.CheckSumMode)
        Me.Bcc1.Visible = False
        Me.Bcc1.WideNarrowRatio = 3.0!
        Me.Bcc1.XYRatio = 0!
        Me.Bcc1.Y = 2!
        '
        'CusPhoto
        '
        Me.CusPhoto.BackColor = System.Drawing.Color.White
        Me.CusPhoto.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.CusPhoto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.CusPhoto.Image = My.Resources.Resources.NoImageAvailiable
        Me.CusPhoto.Location = New System.Drawing.Point(561, 53)
        Me.CusPhoto.Name = "CusPhoto"
        Me.CusPhoto.Size = New System.Drawing.Size(94, 116)
        Me.CusPhoto.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.CusPhoto.TabIndex = 203
        Me.CusPhoto.TabStop = False
        Me.CusPhoto.Tag = "No Image"
        '
        'btnBooking
        '
        Me.btnBooking.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBooking.Location = New System.Drawing.Point(565, 132)
        Me.btnBooking.Name = "btnBooking"
        Me.btnBooking.Size = New System.Drawing.Size(115, 29)
        Me.btnBooking.TabIndex = 202
        Me.btnBooking.Text = "Dr. BOOKING"
        Me.btnBooking.UseVisualStyleBackColor = True
        Me.btnBooking.Visible = False
        '
        'lblBillNo
        '
        Me.lblBillNo.BackColor = System.Drawing.Color.MistyRose
        Me.lblBillNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBillNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBillNo.Location = New System.Drawing.Point(541, 21)
        Me.lblBillNo.Name = "lblBillNo"
        Me.lblBillNo.Size = New System.Drawing.Size(132, 29)
        Me.lblBillNo.TabIndex = 197
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(478, 33)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(61, 20)
        Me.Label15.TabIndex = 196
        Me.Label15.Text = "Bill No :"
        '
        'chkTestRequest
        '
        Me.chkTestRequest.AutoSize = True
        Me.chkTestRequest.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTestRequest.Location = New System.Drawing.Point(469, 503)
        Me.chkTestRequest.Name = "chkTestRequest"
        Me.chkTestRequest.Size = New System.Drawing.Size(75, 20)
        Me.chkTestRequest.TabIndex = 192
        Me.chkTestRequest.TabStop = False
        Me.chkTestRequest.Text = "Print TR"
        Me.chkTestRequest.UseVisualStyleBackColor = True
        Me.chkTestRequest.Visible = False
        '
        'GTotal
        '
        Me.GTotal.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.RecentlyUsedList
        Me.GTotal.BackColor = System.Drawing.Color.White
        Me.GTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GTotal.Location = New System.Drawing.Point(577, 351)
        Me.GTotal.Name = "GTotal"
        Me.GTotal.ReadOnly = True
        Me.GTotal.Size = New System.Drawing.Size(102, 29)
        Me.GTotal.TabIndex = 171
        Me.GTotal.TabStop = False
        Me.GTotal.Text = "0.00"
        Me.GTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblIP
        '
        Me.lblIP.AutoSize = True
        Me.lblIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblIP.Location = New System.Drawing.Point(470, 65)
        Me.lblIP.Name = "lblIP"
        Me.lblIP.Size = New System.Drawing.Size(57, 20)
        Me.lblIP.TabIndex = 167
        Me.lblIP.Text = "Other :"
        Me.lblIP.Visible = False
        '
        'txtIP
        '
        Me.txtIP.BackColor = System.Drawing.Color.White
        Me.txtIP.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIP.Location = New System.Drawing.Point(544, 61)
        Me.txtIP.Name = "txtIP"
        Me.txtIP.Size = New System.Drawing.Size(127, 26)
        Me.txtIP.TabIndex = 168
        Me.txtIP.Visible = False
        '
        'txtAdv
        '
        Me.txtAdv.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.RecentlyUsedList
        Me.txtAdv.BackColor = System.Drawing.Color.White
        Me.txtAdv.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAdv.Location = New System.Drawing.Point(577, 388)
        Me.txtAdv.Name = "txtAdv"
        Me.txtAdv.Size = New System.Drawing.Size(102, 29)
        Me.txtAdv.TabIndex = 163
        Me.txtAdv.TabStop = False
        Me.txtAdv.Text = "0.00"
        Me.txtAdv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BtnQuote
        '
        Me.BtnQuote.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnQuote.Location = New System.Drawing.Point(720, 31)
        Me.BtnQuote.Name = "BtnQuote"
        Me.BtnQuote.Size = New System.Drawing.Size(123, 26)
        Me.BtnQuote.TabIndex = 191
        Me.BtnQuote.Text = " Print Prescription"
        Me.BtnQuote.UseVisualStyleBackColor = True
        Me.BtnQuote.Visible = False
        '
        'chkBill
        '
        Me.chkBill.AutoSize = True
        Me.chkBill.Checked = True
        Me.chkBill.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBill.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBill.Location = New System.Drawing.Point(810, 504)
        Me.chkBill.Name = "chkBill"
        Me.chkBill.Size = New System.Drawing.Size(94, 20)
        Me.chkBill.TabIndex = 176
        Me.chkBill.TabStop = False
        Me.chkBill.Text = "Single Print"
        Me.chkBill.UseVisualStyleBackColor = True
        Me.chkBill.Visible = False
        '
        'cusAdd
        '
        Me.cusAdd.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cusAdd.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cusAdd.BackColor = System.Drawing.Color.White
        Me.cusAdd.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cusAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cusAdd.Location = New System.Drawing.Point(86, 180)
        Me.cusAdd.Name = "cusAdd"
        Me.cusAdd.Size = New System.Drawing.Size(260, 29)
        Me.cusAdd.TabIndex = 198
        '
        'cbodr
        '
        Me.cbodr.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbodr.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cbodr.BackColor = System.Drawing.Color.White
        Me.cbodr.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.cbodr.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbodr.Location = New System.Drawing.Point(86, 211)
        Me.cbodr.Name = "cbodr"
        Me.cbodr.Size = New System.Drawing.Size(377, 29)
        Me.cbodr.TabIndex = 199
        '
        'btnPhoto
        '
        Me.btnPhoto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPhoto.Location = New System.Drawing.Point(541, 171)
        Me.btnPhoto.Name = "btnPhoto"
        Me.btnPhoto.Size = New System.Drawing.Size(132, 35)
        Me.btnPhoto.TabIndex = 204
        Me.btnPhoto.Text = "Take Photo"
        Me.btnPhoto.UseVisualStyleBackColor = True
        '
        'ChkPrint
        '
        Me.ChkPrint.AutoSize = True
        Me.ChkPrint.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkPrint.Location = New System.Drawing.Point(544, 503)
        Me.ChkPrint.Name = "ChkPrint"
        Me.ChkPrint.Size = New System.Drawing.Size(135, 20)
        Me.ChkPrint.TabIndex = 175
        Me.ChkPrint.TabStop = False
        Me.ChkPrint.Text = "Print While Saving"
        Me.ChkPrint.UseVisualStyleBackColor = True
        '
        'PrnLaser
        '
        Me.PrnLaser.AutoSize = True
        Me.PrnLaser.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PrnLaser.Location = New System.Drawing.Point(695, 503)
        Me.PrnLaser.Name = "PrnLaser"
        Me.PrnLaser.Size = New System.Drawing.Size(109, 20)
        Me.PrnLaser.TabIndex = 190
        Me.PrnLaser.TabStop = False
        Me.PrnLaser.Text = "Print A5 Laser"
        Me.PrnLaser.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.PrnLaser.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(464, 358)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(113, 24)
        Me.Label14.TabIndex = 172
        Me.Label14.Text = "Grand Total:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(489, 321)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(88, 24)
        Me.Label12.TabIndex = 164
        Me.Label12.Text = "Discount:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(487, 393)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(90, 24)
        Me.Label4.TabIndex = 162
        Me.Label4.Text = "Advance:"
        '
        'txtDoc
        '
        Me.txtDoc.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtDoc.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtDoc.BackColor = System.Drawing.Color.White
        Me.txtDoc.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtDoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDoc.Location = New System.Drawing.Point(351, 182)
        Me.txtDoc.Name = "txtDoc"
        Me.txtDoc.Size = New System.Drawing.Size(176, 26)
        Me.txtDoc.TabIndex = 210
        '
        'cboSex
        '
        Me.cboSex.DisplayMember = "1"
        Me.cboSex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSex.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSex.FormattingEnabled = True
        Me.cboSex.Items.AddRange(New Object() {"Male", "Female", "Transgender", "Other", "Neutral"})
        Me.cboSex.Location = New System.Drawing.Point(294, 87)
        Me.cboSex.Name = "cboSex"
        Me.cboSex.Size = New System.Drawing.Size(168, 28)
        Me.cboSex.TabIndex = 211
        '
        'cboCollected
        '
        Me.cboCollected.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCollected.FormattingEnabled = True
        Me.cboCollected.Items.AddRange(New Object() {"Collected At", "Referred By"})
        Me.cboCollected.Location = New System.Drawing.Point(469, 213)
        Me.cboCollected.Name = "cboCollected"
        Me.cboCollected.Size = New System.Drawing.Size(135, 28)
        Me.cboCollected.TabIndex = 214
        '
        'txtRSBY
        '
        Me.txtRSBY.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.txtRSBY.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.txtRSBY.BackColor = System.Drawing.Color.White
        Me.txtRSBY.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txtRSBY.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRSBY.Location = New System.Drawing.Point(611, 212)
        Me.txtRSBY.Name = "txtRSBY"
        Me.txtRSBY.Size = New System.Drawing.Size(293, 29)
        Me.txtRSBY.TabIndex = 213
        '
        'cboDoc
        '
        Me.cboDoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDoc.FormattingEnabled = True
        Me.cboDoc.Items.AddRange(New Object() {"Passport No", "Aadhar No", "ID Number", "License No", "Document No", "Emirates ID", "Insurance No"})
        Me.cboDoc.Location = New System.Drawing.Point(352, 150)
        Me.cboDoc.Name = "cboDoc"
        Me.cboDoc.Size = New System.Drawing.Size(175, 28)
        Me.cboDoc.TabIndex = 209
        Me.cboDoc.Text = "ID Number"
        '
        'customer1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(907, 539)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "customer1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "BILLING"
        Me.GrpHistory.ResumeLayout(False)
        CType(Me.GrdHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlEdit.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DGW1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgwTests, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.CusPhoto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
