Partial Class mdiform
    Inherits System.Windows.Forms.Form

    Friend WithEvents tlsReport As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents TlsCustomer As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents PnlSearch As System.Windows.Forms.Panel
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents cID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cMobile As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cEmail As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cLocation As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WebTimer As System.Windows.Forms.Timer
    Friend WithEvents tlsAcc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PurchaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaymentsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PartiesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProductsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActivityLogsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UploadStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents CBCLISTENToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ThisDayName As System.Windows.Forms.TextBox
    Friend WithEvents EXPORTPRICELISTToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SnoozeTimer As System.Windows.Forms.Timer
    Friend WithEvents tlsReminder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConsultingDoctorsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlsOutSource As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OutSourcingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TlsOutLabs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PendingUploads As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TestsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefaultValuesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UsersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents updUsers As System.Windows.Forms.Button
    Friend WithEvents BarcodesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlsCollection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlsSigns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlsEnableCollection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CollectionPictureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlsCancelDayEnd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlsLocks As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Printer_Settings As System.Windows.Forms.ToolStripMenuItem
End Class
