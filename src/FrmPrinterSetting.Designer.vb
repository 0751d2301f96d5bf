<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPrinterSetting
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmPrinterSetting))
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboBarcode = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboBill = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboReport = New System.Windows.Forms.ComboBox()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtBLeftMargin = New System.Windows.Forms.TextBox()
        Me.txtBTopMargin = New System.Windows.Forms.TextBox()
        Me.txtBillTopMargin = New System.Windows.Forms.TextBox()
        Me.txtBillLeftMargin = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(58, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(127, 20)
        Me.Label3.TabIndex = 297
        Me.Label3.Text = "Barcode Printer :"
        '
        'cboBarcode
        '
        Me.cboBarcode.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboBarcode.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboBarcode.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBarcode.FormattingEnabled = True
        Me.cboBarcode.Location = New System.Drawing.Point(191, 34)
        Me.cboBarcode.Name = "cboBarcode"
        Me.cboBarcode.Size = New System.Drawing.Size(375, 28)
        Me.cboBarcode.TabIndex = 296
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(98, 118)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 20)
        Me.Label1.TabIndex = 299
        Me.Label1.Text = "Bill Printer :"
        '
        'cboBill
        '
        Me.cboBill.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboBill.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboBill.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBill.FormattingEnabled = True
        Me.cboBill.Location = New System.Drawing.Point(191, 115)
        Me.cboBill.Name = "cboBill"
        Me.cboBill.Size = New System.Drawing.Size(375, 28)
        Me.cboBill.TabIndex = 298
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(69, 199)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(116, 20)
        Me.Label2.TabIndex = 301
        Me.Label2.Text = "Report Printer :"
        '
        'cboReport
        '
        Me.cboReport.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboReport.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboReport.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboReport.FormattingEnabled = True
        Me.cboReport.Location = New System.Drawing.Point(191, 196)
        Me.cboReport.Name = "cboReport"
        Me.cboReport.Size = New System.Drawing.Size(375, 28)
        Me.cboReport.TabIndex = 300
        '
        'BtnSave
        '
        Me.BtnSave.BackColor = System.Drawing.SystemColors.Control
        Me.BtnSave.Font = New System.Drawing.Font("Consolas", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSave.Location = New System.Drawing.Point(464, 238)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(102, 26)
        Me.BtnSave.TabIndex = 302
        Me.BtnSave.Text = "SAVE"
        Me.BtnSave.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(31, 75)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(154, 20)
        Me.Label4.TabIndex = 304
        Me.Label4.Text = "B.Code Left Margin :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(306, 74)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(153, 20)
        Me.Label5.TabIndex = 305
        Me.Label5.Text = "B.Code Top Margin :"
        '
        'txtBLeftMargin
        '
        Me.txtBLeftMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBLeftMargin.Location = New System.Drawing.Point(191, 68)
        Me.txtBLeftMargin.Name = "txtBLeftMargin"
        Me.txtBLeftMargin.Size = New System.Drawing.Size(90, 26)
        Me.txtBLeftMargin.TabIndex = 306
        Me.txtBLeftMargin.Text = "0"
        '
        'txtBTopMargin
        '
        Me.txtBTopMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBTopMargin.Location = New System.Drawing.Point(476, 69)
        Me.txtBTopMargin.Name = "txtBTopMargin"
        Me.txtBTopMargin.Size = New System.Drawing.Size(90, 26)
        Me.txtBTopMargin.TabIndex = 307
        Me.txtBTopMargin.Text = "0"
        '
        'txtBillTopMargin
        '
        Me.txtBillTopMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBillTopMargin.Location = New System.Drawing.Point(476, 150)
        Me.txtBillTopMargin.Name = "txtBillTopMargin"
        Me.txtBillTopMargin.Size = New System.Drawing.Size(90, 26)
        Me.txtBillTopMargin.TabIndex = 311
        Me.txtBillTopMargin.Text = "0"
        '
        'txtBillLeftMargin
        '
        Me.txtBillLeftMargin.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBillLeftMargin.Location = New System.Drawing.Point(191, 149)
        Me.txtBillLeftMargin.Name = "txtBillLeftMargin"
        Me.txtBillLeftMargin.Size = New System.Drawing.Size(90, 26)
        Me.txtBillLeftMargin.TabIndex = 310
        Me.txtBillLeftMargin.Text = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(350, 155)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(120, 20)
        Me.Label6.TabIndex = 309
        Me.Label6.Text = "Bill Top Margin :"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(64, 155)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(121, 20)
        Me.Label7.TabIndex = 308
        Me.Label7.Text = "Bill Left Margin :"
        '
        'FrmPrinterSetting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(610, 329)
        Me.Controls.Add(Me.txtBillTopMargin)
        Me.Controls.Add(Me.txtBillLeftMargin)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtBTopMargin)
        Me.Controls.Add(Me.txtBLeftMargin)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.BtnSave)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboReport)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboBill)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cboBarcode)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FrmPrinterSetting"
        Me.Text = "Printer Setting"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboBarcode As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboBill As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboReport As System.Windows.Forms.ComboBox
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtBLeftMargin As System.Windows.Forms.TextBox
    Friend WithEvents txtBTopMargin As System.Windows.Forms.TextBox
    Friend WithEvents txtBillTopMargin As System.Windows.Forms.TextBox
    Friend WithEvents txtBillLeftMargin As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
