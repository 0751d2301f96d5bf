<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTestLocks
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTestLocks))
        Me.Button2 = New System.Windows.Forms.Button()
        Me.BtnAddTest = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.DgwTests = New System.Windows.Forms.DataGridView()
        Me.tID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tSection = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GrpTests = New System.Windows.Forms.GroupBox()
        Me.TxtTests = New System.Windows.Forms.TextBox()
        Me.BtnDelete = New System.Windows.Forms.Button()
        Me.DGW1 = New System.Windows.Forms.DataGridView()
        Me.Test_D = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Test_Name = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Test_Section = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Test_Type = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BtnAdd = New System.Windows.Forms.Button()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BtnSave = New System.Windows.Forms.Button()
        CType(Me.DgwTests, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpTests.SuspendLayout()
        CType(Me.DGW1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(804, 525)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(103, 28)
        Me.Button2.TabIndex = 151
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'BtnAddTest
        '
        Me.BtnAddTest.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAddTest.Location = New System.Drawing.Point(695, 525)
        Me.BtnAddTest.Name = "BtnAddTest"
        Me.BtnAddTest.Size = New System.Drawing.Size(103, 28)
        Me.BtnAddTest.TabIndex = 149
        Me.BtnAddTest.Text = "Add"
        Me.BtnAddTest.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(518, 460)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(145, 18)
        Me.Label26.TabIndex = 148
        Me.Label26.Text = "Enter Test Name :"
        '
        'DgwTests
        '
        Me.DgwTests.AllowUserToAddRows = False
        Me.DgwTests.AllowUserToDeleteRows = False
        Me.DgwTests.AllowUserToResizeColumns = False
        Me.DgwTests.AllowUserToResizeRows = False
        Me.DgwTests.BackgroundColor = System.Drawing.SystemColors.ActiveCaption
        Me.DgwTests.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgwTests.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DgwTests.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgwTests.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.tID, Me.tName, Me.tSection, Me.DataGridViewTextBoxColumn2, Me.GType})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DgwTests.DefaultCellStyle = DataGridViewCellStyle2
        Me.DgwTests.GridColor = System.Drawing.SystemColors.HotTrack
        Me.DgwTests.Location = New System.Drawing.Point(20, 51)
        Me.DgwTests.Name = "DgwTests"
        Me.DgwTests.ReadOnly = True
        Me.DgwTests.RowHeadersVisible = False
        Me.DgwTests.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DgwTests.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgwTests.Size = New System.Drawing.Size(900, 468)
        Me.DgwTests.TabIndex = 146
        '
        'tID
        '
        Me.tID.HeaderText = "Test Code"
        Me.tID.Name = "tID"
        Me.tID.ReadOnly = True
        Me.tID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.tID.Width = 80
        '
        'tName
        '
        Me.tName.HeaderText = "Name"
        Me.tName.Name = "tName"
        Me.tName.ReadOnly = True
        Me.tName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.tName.Width = 330
        '
        'tSection
        '
        Me.tSection.HeaderText = "Section"
        Me.tSection.Name = "tSection"
        Me.tSection.ReadOnly = True
        Me.tSection.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.tSection.Width = 260
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Rate"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GType
        '
        Me.GType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.GType.HeaderText = "Type"
        Me.GType.Name = "GType"
        Me.GType.ReadOnly = True
        Me.GType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'GrpTests
        '
        Me.GrpTests.Controls.Add(Me.Button2)
        Me.GrpTests.Controls.Add(Me.BtnAddTest)
        Me.GrpTests.Controls.Add(Me.DgwTests)
        Me.GrpTests.Controls.Add(Me.Label26)
        Me.GrpTests.Controls.Add(Me.TxtTests)
        Me.GrpTests.Location = New System.Drawing.Point(200, 50)
        Me.GrpTests.Name = "GrpTests"
        Me.GrpTests.Size = New System.Drawing.Size(932, 567)
        Me.GrpTests.TabIndex = 153
        Me.GrpTests.TabStop = False
        Me.GrpTests.Visible = False
        '
        'TxtTests
        '
        Me.TxtTests.BackColor = System.Drawing.Color.White
        Me.TxtTests.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtTests.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTests.Location = New System.Drawing.Point(170, 19)
        Me.TxtTests.Name = "TxtTests"
        Me.TxtTests.Size = New System.Drawing.Size(440, 26)
        Me.TxtTests.TabIndex = 147
        Me.TxtTests.Tag = ""
        '
        'BtnDelete
        '
        Me.BtnDelete.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnDelete.Location = New System.Drawing.Point(416, 14)
        Me.BtnDelete.Name = "BtnDelete"
        Me.BtnDelete.Size = New System.Drawing.Size(99, 31)
        Me.BtnDelete.TabIndex = 40
        Me.BtnDelete.Text = "&Delete Test"
        Me.BtnDelete.UseVisualStyleBackColor = True
        '
        'DGW1
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Arial Narrow", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGW1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.DGW1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGW1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Test_D, Me.Test_Name, Me.Test_Section, Me.Test_Type})
        Me.DGW1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DGW1.Location = New System.Drawing.Point(0, 0)
        Me.DGW1.Name = "DGW1"
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DGW1.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.DGW1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DGW1.Size = New System.Drawing.Size(920, 557)
        Me.DGW1.TabIndex = 151
        '
        'Test_D
        '
        Me.Test_D.HeaderText = "Test ID"
        Me.Test_D.Name = "Test_D"
        Me.Test_D.ReadOnly = True
        Me.Test_D.Width = 80
        '
        'Test_Name
        '
        Me.Test_Name.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle4.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.Test_Name.DefaultCellStyle = DataGridViewCellStyle4
        Me.Test_Name.HeaderText = "Test Name"
        Me.Test_Name.Name = "Test_Name"
        Me.Test_Name.ReadOnly = True
        '
        'Test_Section
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.Padding = New System.Windows.Forms.Padding(0, 0, 10, 0)
        Me.Test_Section.DefaultCellStyle = DataGridViewCellStyle5
        Me.Test_Section.HeaderText = "Section"
        Me.Test_Section.Name = "Test_Section"
        Me.Test_Section.ReadOnly = True
        Me.Test_Section.Width = 300
        '
        'Test_Type
        '
        DataGridViewCellStyle6.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.Test_Type.DefaultCellStyle = DataGridViewCellStyle6
        Me.Test_Type.HeaderText = "Test Type"
        Me.Test_Type.Name = "Test_Type"
        Me.Test_Type.ReadOnly = True
        Me.Test_Type.Width = 150
        '
        'BtnAdd
        '
        Me.BtnAdd.Font = New System.Drawing.Font("Comic Sans MS", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAdd.Location = New System.Drawing.Point(318, 14)
        Me.BtnAdd.Name = "BtnAdd"
        Me.BtnAdd.Size = New System.Drawing.Size(92, 31)
        Me.BtnAdd.TabIndex = 39
        Me.BtnAdd.Text = "&Add Test"
        Me.BtnAdd.UseVisualStyleBackColor = True
        '
        'BtnClose
        '
        Me.BtnClose.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnClose.Location = New System.Drawing.Point(618, 14)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(90, 31)
        Me.BtnClose.TabIndex = 36
        Me.BtnClose.Text = "&CLOSE"
        Me.BtnClose.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.BtnDelete)
        Me.GroupBox1.Controls.Add(Me.BtnAdd)
        Me.GroupBox1.Controls.Add(Me.BtnClose)
        Me.GroupBox1.Controls.Add(Me.BtnSave)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(0, 509)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(920, 48)
        Me.GroupBox1.TabIndex = 152
        Me.GroupBox1.TabStop = False
        '
        'BtnSave
        '
        Me.BtnSave.Font = New System.Drawing.Font("Comic Sans MS", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSave.Location = New System.Drawing.Point(522, 14)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(90, 31)
        Me.BtnSave.TabIndex = 30
        Me.BtnSave.Text = "&SAVE"
        Me.BtnSave.UseVisualStyleBackColor = True
        Me.BtnSave.Visible = False
        '
        'frmTestLocks
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(920, 557)
        Me.Controls.Add(Me.GrpTests)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.DGW1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmTestLocks"
        Me.Text = "LOCKED TESTS - NEVER DOWNLOAD FROM SERVER"
        CType(Me.DgwTests, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpTests.ResumeLayout(False)
        Me.GrpTests.PerformLayout()
        CType(Me.DGW1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents BtnAddTest As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents DgwTests As System.Windows.Forms.DataGridView
    Friend WithEvents tID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tSection As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GrpTests As System.Windows.Forms.GroupBox
    Friend WithEvents TxtTests As System.Windows.Forms.TextBox
    Friend WithEvents BtnDelete As System.Windows.Forms.Button
    Friend WithEvents DGW1 As System.Windows.Forms.DataGridView
    Friend WithEvents BtnAdd As System.Windows.Forms.Button
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents Test_D As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Test_Name As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Test_Section As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Test_Type As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
