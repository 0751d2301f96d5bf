<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDia
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmDia))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.CmdSelBarcode = New System.Windows.Forms.Button()
        Me.Cat2 = New System.Windows.Forms.RadioButton()
        Me.CAT1 = New System.Windows.Forms.RadioButton()
        Me.CmdAllBarcodes = New System.Windows.Forms.Button()
        Me.LastBill = New System.Windows.Forms.TextBox()
        Me.FirtsBill = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnEmailAcc = New System.Windows.Forms.Button()
        Me.LblEmail = New System.Windows.Forms.Label()
        Me.BtnMail = New System.Windows.Forms.Button()
        Me.BtnPrint = New System.Windows.Forms.Button()
        Me.BtnExport = New System.Windows.Forms.Button()
        Me.BtnView = New System.Windows.Forms.Button()
        Me.DtpFromDate = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.DtpToDate = New System.Windows.Forms.DateTimePicker()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintBar = New System.Drawing.Printing.PrintDocument()
        Me.Bcc1 = New Spire.Barcode.Forms.BarCodeControl()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.CmdSelBarcode)
        Me.Panel1.Controls.Add(Me.Cat2)
        Me.Panel1.Controls.Add(Me.CAT1)
        Me.Panel1.Controls.Add(Me.CmdAllBarcodes)
        Me.Panel1.Controls.Add(Me.LastBill)
        Me.Panel1.Controls.Add(Me.FirtsBill)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.btnEmailAcc)
        Me.Panel1.Controls.Add(Me.LblEmail)
        Me.Panel1.Controls.Add(Me.BtnMail)
        Me.Panel1.Controls.Add(Me.BtnPrint)
        Me.Panel1.Controls.Add(Me.BtnExport)
        Me.Panel1.Controls.Add(Me.BtnView)
        Me.Panel1.Controls.Add(Me.DtpFromDate)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.DtpToDate)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(966, 113)
        Me.Panel1.TabIndex = 313
        '
        'CmdSelBarcode
        '
        Me.CmdSelBarcode.BackColor = System.Drawing.SystemColors.Control
        Me.CmdSelBarcode.Font = New System.Drawing.Font("Consolas", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdSelBarcode.Location = New System.Drawing.Point(661, 42)
        Me.CmdSelBarcode.Name = "CmdSelBarcode"
        Me.CmdSelBarcode.Size = New System.Drawing.Size(154, 58)
        Me.CmdSelBarcode.TabIndex = 320
        Me.CmdSelBarcode.Text = "PRINT SELECTED BARCODES"
        Me.CmdSelBarcode.UseVisualStyleBackColor = False
        '
        'Cat2
        '
        Me.Cat2.AutoSize = True
        Me.Cat2.Checked = True
        Me.Cat2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cat2.Location = New System.Drawing.Point(279, 76)
        Me.Cat2.Name = "Cat2"
        Me.Cat2.Size = New System.Drawing.Size(111, 20)
        Me.Cat2.TabIndex = 319
        Me.Cat2.TabStop = True
        Me.Cat2.Text = "CATEGORY 2"
        Me.Cat2.UseVisualStyleBackColor = True
        '
        'CAT1
        '
        Me.CAT1.AutoSize = True
        Me.CAT1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CAT1.Location = New System.Drawing.Point(279, 47)
        Me.CAT1.Name = "CAT1"
        Me.CAT1.Size = New System.Drawing.Size(111, 20)
        Me.CAT1.TabIndex = 318
        Me.CAT1.Text = "CATEGORY 1"
        Me.CAT1.UseVisualStyleBackColor = True
        '
        'CmdAllBarcodes
        '
        Me.CmdAllBarcodes.BackColor = System.Drawing.SystemColors.Control
        Me.CmdAllBarcodes.Font = New System.Drawing.Font("Consolas", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdAllBarcodes.Location = New System.Drawing.Point(537, 42)
        Me.CmdAllBarcodes.Name = "CmdAllBarcodes"
        Me.CmdAllBarcodes.Size = New System.Drawing.Size(118, 58)
        Me.CmdAllBarcodes.TabIndex = 317
        Me.CmdAllBarcodes.Text = "PRINT ALL BARCODES"
        Me.CmdAllBarcodes.UseVisualStyleBackColor = False
        '
        'LastBill
        '
        Me.LastBill.BackColor = System.Drawing.Color.White
        Me.LastBill.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LastBill.Location = New System.Drawing.Point(106, 74)
        Me.LastBill.Name = "LastBill"
        Me.LastBill.Size = New System.Drawing.Size(126, 26)
        Me.LastBill.TabIndex = 316
        '
        'FirtsBill
        '
        Me.FirtsBill.BackColor = System.Drawing.Color.White
        Me.FirtsBill.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FirtsBill.Location = New System.Drawing.Point(106, 42)
        Me.FirtsBill.Name = "FirtsBill"
        Me.FirtsBill.Size = New System.Drawing.Size(126, 26)
        Me.FirtsBill.TabIndex = 315
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(9, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(96, 20)
        Me.Label2.TabIndex = 314
        Me.Label2.Text = "Last Bill No :"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(9, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 20)
        Me.Label1.TabIndex = 313
        Me.Label1.Text = "First Bill No :"
        '
        'btnEmailAcc
        '
        Me.btnEmailAcc.BackColor = System.Drawing.SystemColors.Control
        Me.btnEmailAcc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEmailAcc.Location = New System.Drawing.Point(818, 42)
        Me.btnEmailAcc.Name = "btnEmailAcc"
        Me.btnEmailAcc.Size = New System.Drawing.Size(130, 26)
        Me.btnEmailAcc.TabIndex = 312
        Me.btnEmailAcc.Text = "EMAIL TO ACC."
        Me.btnEmailAcc.UseVisualStyleBackColor = False
        Me.btnEmailAcc.Visible = False
        '
        'LblEmail
        '
        Me.LblEmail.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LblEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblEmail.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblEmail.Location = New System.Drawing.Point(426, 10)
        Me.LblEmail.Name = "LblEmail"
        Me.LblEmail.Size = New System.Drawing.Size(522, 26)
        Me.LblEmail.TabIndex = 311
        Me.LblEmail.Visible = False
        '
        'BtnMail
        '
        Me.BtnMail.BackColor = System.Drawing.SystemColors.Control
        Me.BtnMail.Enabled = False
        Me.BtnMail.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnMail.Location = New System.Drawing.Point(818, 74)
        Me.BtnMail.Name = "BtnMail"
        Me.BtnMail.Size = New System.Drawing.Size(130, 26)
        Me.BtnMail.TabIndex = 310
        Me.BtnMail.Text = "EMAIL TO LAB"
        Me.BtnMail.UseVisualStyleBackColor = False
        Me.BtnMail.Visible = False
        '
        'BtnPrint
        '
        Me.BtnPrint.BackColor = System.Drawing.SystemColors.Control
        Me.BtnPrint.Font = New System.Drawing.Font("Consolas", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnPrint.Location = New System.Drawing.Point(405, 74)
        Me.BtnPrint.Name = "BtnPrint"
        Me.BtnPrint.Size = New System.Drawing.Size(126, 26)
        Me.BtnPrint.TabIndex = 309
        Me.BtnPrint.Text = "PRINT CHART"
        Me.BtnPrint.UseVisualStyleBackColor = False
        '
        'BtnExport
        '
        Me.BtnExport.BackColor = System.Drawing.SystemColors.Control
        Me.BtnExport.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnExport.Location = New System.Drawing.Point(842, 62)
        Me.BtnExport.Name = "BtnExport"
        Me.BtnExport.Size = New System.Drawing.Size(97, 26)
        Me.BtnExport.TabIndex = 308
        Me.BtnExport.Text = "EXPORT"
        Me.BtnExport.UseVisualStyleBackColor = False
        Me.BtnExport.Visible = False
        '
        'BtnView
        '
        Me.BtnView.BackColor = System.Drawing.SystemColors.Control
        Me.BtnView.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnView.Location = New System.Drawing.Point(405, 42)
        Me.BtnView.Name = "BtnView"
        Me.BtnView.Size = New System.Drawing.Size(126, 26)
        Me.BtnView.TabIndex = 294
        Me.BtnView.Text = "REFRESH"
        Me.BtnView.UseVisualStyleBackColor = False
        '
        'DtpFromDate
        '
        Me.DtpFromDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DtpFromDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DtpFromDate.Location = New System.Drawing.Point(106, 10)
        Me.DtpFromDate.Name = "DtpFromDate"
        Me.DtpFromDate.Size = New System.Drawing.Size(126, 26)
        Me.DtpFromDate.TabIndex = 307
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(240, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(35, 20)
        Me.Label7.TabIndex = 298
        Me.Label7.Text = "To :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(51, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 20)
        Me.Label4.TabIndex = 306
        Me.Label4.Text = "From :"
        '
        'DtpToDate
        '
        Me.DtpToDate.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DtpToDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DtpToDate.Location = New System.Drawing.Point(280, 10)
        Me.DtpToDate.Name = "DtpToDate"
        Me.DtpToDate.Size = New System.Drawing.Size(126, 26)
        Me.DtpToDate.TabIndex = 300
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.BackgroundColor = System.Drawing.SystemColors.ControlLightLight
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.ColumnHeadersVisible = False
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.Column3, Me.Column8})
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
        Me.DataGridView1.Location = New System.Drawing.Point(0, 113)
        Me.DataGridView1.Name = "DataGridView1"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(966, 375)
        Me.DataGridView1.TabIndex = 314
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = ""
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.DataGridViewTextBoxColumn2.Width = 80
        '
        'Column3
        '
        Me.Column3.HeaderText = ""
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'Column8
        '
        Me.Column8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column8.HeaderText = " "
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        '
        'PrintDocument1
        '
        '
        'PrintBar
        '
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
        Me.Bcc1.Location = New System.Drawing.Point(338, 197)
        Me.Bcc1.Name = "Bcc1"
        Me.Bcc1.Rotate = 0.0!
        Me.Bcc1.ShowText = False
        Me.Bcc1.Size = New System.Drawing.Size(291, 94)
        Me.Bcc1.SupSpace = 4.0!
        Me.Bcc1.TabIndex = 315
        Me.Bcc1.TextFont = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bcc1.TopText = "BarCode"
        Me.Bcc1.TopTextFont = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bcc1.UseChecksum = CType(1, Spire.Barcode.CheckSumMode)
        Me.Bcc1.Visible = False
        Me.Bcc1.WideNarrowRatio = 3.0!
        Me.Bcc1.XYRatio = 0.0!
        Me.Bcc1.Y = 2.0!
        '
        'FrmDia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(966, 488)
        Me.Controls.Add(Me.Bcc1)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmDia"
        Me.Text = "DIASURE TESTS"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents CmdAllBarcodes As System.Windows.Forms.Button
    Friend WithEvents LastBill As System.Windows.Forms.TextBox
    Friend WithEvents FirtsBill As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnEmailAcc As System.Windows.Forms.Button
    Friend WithEvents LblEmail As System.Windows.Forms.Label
    Friend WithEvents BtnMail As System.Windows.Forms.Button
    Friend WithEvents BtnPrint As System.Windows.Forms.Button
    Friend WithEvents BtnExport As System.Windows.Forms.Button
    Friend WithEvents BtnView As System.Windows.Forms.Button
    Friend WithEvents DtpFromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents DtpToDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents Cat2 As System.Windows.Forms.RadioButton
    Friend WithEvents CAT1 As System.Windows.Forms.RadioButton
    Friend WithEvents CmdSelBarcode As System.Windows.Forms.Button
    Friend WithEvents PrintBar As System.Drawing.Printing.PrintDocument
    Private WithEvents Bcc1 As Spire.Barcode.Forms.BarCodeControl
End Class
