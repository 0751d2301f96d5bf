<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TestGroup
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
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TestGroup))
        Me.DGW1 = New System.Windows.Forms.DataGridView()
        Me.BtnDown = New System.Windows.Forms.Button()
        Me.BtnUp = New System.Windows.Forms.Button()
        Me.BtnSave = New System.Windows.Forms.Button()
        Me.BtnAddGroup = New System.Windows.Forms.Button()
        Me.DgwTestList = New System.Windows.Forms.DataGridView()
        Me.tlID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tlName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tlSection = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.LblGroup = New System.Windows.Forms.Label()
        Me.btnRename = New System.Windows.Forms.Button()
        Me.BtnAdd = New System.Windows.Forms.Button()
        Me.GrpTests = New System.Windows.Forms.GroupBox()
        Me.BtnClose = New System.Windows.Forms.Button()
        Me.BtnAddTest = New System.Windows.Forms.Button()
        Me.DgwTests = New System.Windows.Forms.DataGridView()
        Me.tID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tSection = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.TxtTests = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtComments = New System.Windows.Forms.TextBox()
        Me.TxtNotes = New System.Windows.Forms.RichTextBox()
        Me.btnNotes = New System.Windows.Forms.Button()
        Me.gID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cSection = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GrpCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Rate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ShowHide = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.DGW1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DgwTestList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpTests.SuspendLayout()
        CType(Me.DgwTests, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DGW1
        '
        Me.DGW1.AllowUserToAddRows = False
        Me.DGW1.AllowUserToResizeColumns = False
        Me.DGW1.AllowUserToResizeRows = False
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DGW1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle9
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DGW1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.DGW1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DGW1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.gID, Me.GroupName, Me.cSection, Me.GrpCode, Me.Rate, Me.ShowHide, Me.Column2, Me.Column3, Me.Column4, Me.Column5})
        Me.DGW1.Dock = System.Windows.Forms.DockStyle.Top
        Me.DGW1.Location = New System.Drawing.Point(0, 0)
        Me.DGW1.MultiSelect = False
        Me.DGW1.Name = "DGW1"
        Me.DGW1.RowHeadersVisible = False
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DGW1.RowsDefaultCellStyle = DataGridViewCellStyle13
        Me.DGW1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DGW1.Size = New System.Drawing.Size(1079, 230)
        Me.DGW1.TabIndex = 59
        '
        'BtnDown
        '
        Me.BtnDown.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnDown.Location = New System.Drawing.Point(879, 346)
        Me.BtnDown.Name = "BtnDown"
        Me.BtnDown.Size = New System.Drawing.Size(103, 30)
        Me.BtnDown.TabIndex = 62
        Me.BtnDown.Text = "Move &Down"
        Me.BtnDown.UseVisualStyleBackColor = True
        '
        'BtnUp
        '
        Me.BtnUp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnUp.Location = New System.Drawing.Point(879, 310)
        Me.BtnUp.Name = "BtnUp"
        Me.BtnUp.Size = New System.Drawing.Size(103, 30)
        Me.BtnUp.TabIndex = 61
        Me.BtnUp.Text = "Move &Up"
        Me.BtnUp.UseVisualStyleBackColor = True
        '
        'BtnSave
        '
        Me.BtnSave.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnSave.Location = New System.Drawing.Point(879, 496)
        Me.BtnSave.Name = "BtnSave"
        Me.BtnSave.Size = New System.Drawing.Size(103, 44)
        Me.BtnSave.TabIndex = 65
        Me.BtnSave.Text = "&Save"
        Me.BtnSave.UseVisualStyleBackColor = True
        '
        'BtnAddGroup
        '
        Me.BtnAddGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAddGroup.Location = New System.Drawing.Point(660, 233)
        Me.BtnAddGroup.Name = "BtnAddGroup"
        Me.BtnAddGroup.Size = New System.Drawing.Size(163, 28)
        Me.BtnAddGroup.TabIndex = 72
        Me.BtnAddGroup.Text = "Create New &Group"
        Me.BtnAddGroup.UseVisualStyleBackColor = True
        '
        'DgwTestList
        '
        Me.DgwTestList.AllowUserToAddRows = False
        Me.DgwTestList.AllowUserToDeleteRows = False
        Me.DgwTestList.AllowUserToResizeColumns = False
        Me.DgwTestList.AllowUserToResizeRows = False
        Me.DgwTestList.BackgroundColor = System.Drawing.SystemColors.ButtonHighlight
        Me.DgwTestList.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        Me.DgwTestList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgwTestList.ColumnHeadersVisible = False
        Me.DgwTestList.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.tlID, Me.tlName, Me.tlSection, Me.Column1, Me.DataGridViewTextBoxColumn1})
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DgwTestList.DefaultCellStyle = DataGridViewCellStyle10
        Me.DgwTestList.GridColor = System.Drawing.SystemColors.HotTrack
        Me.DgwTestList.Location = New System.Drawing.Point(3, 294)
        Me.DgwTestList.Name = "DgwTestList"
        Me.DgwTestList.ReadOnly = True
        Me.DgwTestList.RowHeadersVisible = False
        Me.DgwTestList.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DgwTestList.Size = New System.Drawing.Size(755, 246)
        Me.DgwTestList.TabIndex = 141
        '
        'tlID
        '
        Me.tlID.HeaderText = "ID"
        Me.tlID.Name = "tlID"
        Me.tlID.ReadOnly = True
        Me.tlID.Width = 60
        '
        'tlName
        '
        Me.tlName.HeaderText = "Name"
        Me.tlName.Name = "tlName"
        Me.tlName.ReadOnly = True
        Me.tlName.Width = 320
        '
        'tlSection
        '
        Me.tlSection.HeaderText = "Section"
        Me.tlSection.Name = "tlSection"
        Me.tlSection.ReadOnly = True
        Me.tlSection.Width = 280
        '
        'Column1
        '
        Me.Column1.HeaderText = "Code"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.Visible = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn1.HeaderText = "Type"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'LblGroup
        '
        Me.LblGroup.AutoSize = True
        Me.LblGroup.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblGroup.Location = New System.Drawing.Point(3, 235)
        Me.LblGroup.Name = "LblGroup"
        Me.LblGroup.Size = New System.Drawing.Size(129, 24)
        Me.LblGroup.TabIndex = 146
        Me.LblGroup.Text = "Group Name"
        '
        'btnRename
        '
        Me.btnRename.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRename.Location = New System.Drawing.Point(830, 233)
        Me.btnRename.Name = "btnRename"
        Me.btnRename.Size = New System.Drawing.Size(163, 28)
        Me.btnRename.TabIndex = 147
        Me.btnRename.Text = "Rename &Group"
        Me.btnRename.UseVisualStyleBackColor = True
        '
        'BtnAdd
        '
        Me.BtnAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAdd.Location = New System.Drawing.Point(879, 449)
        Me.BtnAdd.Name = "BtnAdd"
        Me.BtnAdd.Size = New System.Drawing.Size(103, 44)
        Me.BtnAdd.TabIndex = 148
        Me.BtnAdd.Text = "Add &Test"
        Me.BtnAdd.UseVisualStyleBackColor = True
        '
        'GrpTests
        '
        Me.GrpTests.Controls.Add(Me.BtnClose)
        Me.GrpTests.Controls.Add(Me.BtnAddTest)
        Me.GrpTests.Controls.Add(Me.DgwTests)
        Me.GrpTests.Controls.Add(Me.Label26)
        Me.GrpTests.Controls.Add(Me.TxtTests)
        Me.GrpTests.Location = New System.Drawing.Point(1034, 272)
        Me.GrpTests.Name = "GrpTests"
        Me.GrpTests.Size = New System.Drawing.Size(1080, 544)
        Me.GrpTests.TabIndex = 149
        Me.GrpTests.TabStop = False
        Me.GrpTests.Visible = False
        '
        'BtnClose
        '
        Me.BtnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnClose.Location = New System.Drawing.Point(900, 495)
        Me.BtnClose.Name = "BtnClose"
        Me.BtnClose.Size = New System.Drawing.Size(103, 44)
        Me.BtnClose.TabIndex = 150
        Me.BtnClose.Text = "Close"
        Me.BtnClose.UseVisualStyleBackColor = True
        '
        'BtnAddTest
        '
        Me.BtnAddTest.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnAddTest.Location = New System.Drawing.Point(780, 495)
        Me.BtnAddTest.Name = "BtnAddTest"
        Me.BtnAddTest.Size = New System.Drawing.Size(103, 44)
        Me.BtnAddTest.TabIndex = 149
        Me.BtnAddTest.Text = "Add"
        Me.BtnAddTest.UseVisualStyleBackColor = True
        '
        'DgwTests
        '
        Me.DgwTests.AllowUserToAddRows = False
        Me.DgwTests.AllowUserToDeleteRows = False
        Me.DgwTests.AllowUserToResizeColumns = False
        Me.DgwTests.AllowUserToResizeRows = False
        Me.DgwTests.BackgroundColor = System.Drawing.SystemColors.ActiveCaption
        Me.DgwTests.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.Disable
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DgwTests.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.DgwTests.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DgwTests.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.tID, Me.tName, Me.tSection, Me.DataGridViewTextBoxColumn2, Me.GType})
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DgwTests.DefaultCellStyle = DataGridViewCellStyle12
        Me.DgwTests.GridColor = System.Drawing.SystemColors.HotTrack
        Me.DgwTests.Location = New System.Drawing.Point(9, 46)
        Me.DgwTests.Name = "DgwTests"
        Me.DgwTests.ReadOnly = True
        Me.DgwTests.RowHeadersVisible = False
        Me.DgwTests.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.DgwTests.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DgwTests.Size = New System.Drawing.Size(994, 443)
        Me.DgwTests.TabIndex = 146
        '
        'tID
        '
        Me.tID.HeaderText = "ID"
        Me.tID.Name = "tID"
        Me.tID.ReadOnly = True
        Me.tID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.tID.Width = 50
        '
        'tName
        '
        Me.tName.HeaderText = "Name"
        Me.tName.Name = "tName"
        Me.tName.ReadOnly = True
        Me.tName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.tName.Width = 300
        '
        'tSection
        '
        Me.tSection.HeaderText = "Section"
        Me.tSection.Name = "tSection"
        Me.tSection.ReadOnly = True
        Me.tSection.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.tSection.Width = 250
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Code"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.Width = 60
        '
        'GType
        '
        Me.GType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.GType.HeaderText = "Type"
        Me.GType.Name = "GType"
        Me.GType.ReadOnly = True
        Me.GType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(6, 18)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(100, 18)
        Me.Label26.TabIndex = 148
        Me.Label26.Text = "Test Name :"
        '
        'TxtTests
        '
        Me.TxtTests.BackColor = System.Drawing.Color.White
        Me.TxtTests.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.TxtTests.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTests.Location = New System.Drawing.Point(112, 14)
        Me.TxtTests.Name = "TxtTests"
        Me.TxtTests.Size = New System.Drawing.Size(488, 26)
        Me.TxtTests.TabIndex = 147
        Me.TxtTests.Tag = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 272)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 16)
        Me.Label1.TabIndex = 150
        Me.Label1.Text = "Comment: "
        '
        'txtComments
        '
        Me.txtComments.BackColor = System.Drawing.Color.White
        Me.txtComments.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComments.Location = New System.Drawing.Point(75, 267)
        Me.txtComments.Name = "txtComments"
        Me.txtComments.Size = New System.Drawing.Size(756, 22)
        Me.txtComments.TabIndex = 151
        Me.txtComments.Tag = ""
        '
        'TxtNotes
        '
        Me.TxtNotes.AcceptsTab = True
        Me.TxtNotes.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TxtNotes.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TxtNotes.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNotes.Location = New System.Drawing.Point(2, 294)
        Me.TxtNotes.Name = "TxtNotes"
        Me.TxtNotes.Size = New System.Drawing.Size(831, 246)
        Me.TxtNotes.TabIndex = 153
        Me.TxtNotes.Text = ""
        Me.TxtNotes.Visible = False
        '
        'btnNotes
        '
        Me.btnNotes.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNotes.Location = New System.Drawing.Point(879, 385)
        Me.btnNotes.Name = "btnNotes"
        Me.btnNotes.Size = New System.Drawing.Size(103, 44)
        Me.btnNotes.TabIndex = 154
        Me.btnNotes.Text = "View Notes"
        Me.btnNotes.UseVisualStyleBackColor = True
        '
        'gID
        '
        Me.gID.HeaderText = "ID"
        Me.gID.Name = "gID"
        Me.gID.ReadOnly = True
        Me.gID.Width = 40
        '
        'GroupName
        '
        Me.GroupName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.GroupName.HeaderText = "Group Name"
        Me.GroupName.Name = "GroupName"
        Me.GroupName.ReadOnly = True
        '
        'cSection
        '
        Me.cSection.HeaderText = "Section"
        Me.cSection.Name = "cSection"
        Me.cSection.Width = 160
        '
        'GrpCode
        '
        Me.GrpCode.HeaderText = "Code"
        Me.GrpCode.Name = "GrpCode"
        Me.GrpCode.Width = 60
        '
        'Rate
        '
        Me.Rate.HeaderText = "Rate"
        Me.Rate.Name = "Rate"
        '
        'ShowHide
        '
        Me.ShowHide.HeaderText = "Show"
        Me.ShowHide.Name = "ShowHide"
        Me.ShowHide.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ShowHide.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.ShowHide.Width = 80
        '
        'Column2
        '
        Me.Column2.HeaderText = "M.Rate"
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        Me.Column3.HeaderText = "L.Rate"
        Me.Column3.Name = "Column3"
        '
        'Column4
        '
        Me.Column4.HeaderText = "Category"
        Me.Column4.Name = "Column4"
        '
        'Column5
        '
        Me.Column5.HeaderText = "Country"
        Me.Column5.Name = "Column5"
        '
        'TestGroup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1079, 541)
        Me.Controls.Add(Me.GrpTests)
        Me.Controls.Add(Me.txtComments)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BtnAdd)
        Me.Controls.Add(Me.btnRename)
        Me.Controls.Add(Me.BtnDown)
        Me.Controls.Add(Me.BtnUp)
        Me.Controls.Add(Me.LblGroup)
        Me.Controls.Add(Me.BtnAddGroup)
        Me.Controls.Add(Me.BtnSave)
        Me.Controls.Add(Me.DGW1)
        Me.Controls.Add(Me.TxtNotes)
        Me.Controls.Add(Me.DgwTestList)
        Me.Controls.Add(Me.btnNotes)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "TestGroup"
        Me.Opacity = 0.1R
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "GROUP DESIGNER"
        CType(Me.DGW1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DgwTestList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpTests.ResumeLayout(False)
        Me.GrpTests.PerformLayout()
        CType(Me.DgwTests, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DGW1 As System.Windows.Forms.DataGridView
    Friend WithEvents BtnDown As System.Windows.Forms.Button
    Friend WithEvents BtnUp As System.Windows.Forms.Button
    Friend WithEvents BtnSave As System.Windows.Forms.Button
    Friend WithEvents BtnAddGroup As System.Windows.Forms.Button
    Friend WithEvents DgwTestList As System.Windows.Forms.DataGridView
    Friend WithEvents LblGroup As System.Windows.Forms.Label
    Friend WithEvents btnRename As System.Windows.Forms.Button
    Friend WithEvents tlID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tlName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tlSection As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BtnAdd As System.Windows.Forms.Button
    Friend WithEvents GrpTests As System.Windows.Forms.GroupBox
    Friend WithEvents BtnClose As System.Windows.Forms.Button
    Friend WithEvents BtnAddTest As System.Windows.Forms.Button
    Friend WithEvents DgwTests As System.Windows.Forms.DataGridView
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents TxtTests As System.Windows.Forms.TextBox
    Friend WithEvents tID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tSection As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents TxtNotes As System.Windows.Forms.RichTextBox
    Friend WithEvents btnNotes As System.Windows.Forms.Button
    Friend WithEvents gID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GroupName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cSection As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GrpCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Rate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ShowHide As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
