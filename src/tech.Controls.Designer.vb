Partial Class tech
    Inherits System.Windows.Forms.Form

    Friend WithEvents TxtSid As System.Windows.Forms.TextBox
    Private WithEvents Bcc1 As Spire.Barcode.Forms.BarCodeControl
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents LabelStats As System.Windows.Forms.Label
    Friend WithEvents DGW1 As System.Windows.Forms.DataGridView
    Friend WithEvents BtnUp As System.Windows.Forms.Button
    Friend WithEvents BtnDown As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents BtnSave As System.Windows.Forms.Button

    Friend WithEvents BtnNext As System.Windows.Forms.Button
    Friend WithEvents BtnPre As System.Windows.Forms.Button
    Friend WithEvents BtnCalc As System.Windows.Forms.Button
    Friend WithEvents btnOther As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ListBox
    Friend WithEvents ChkHead As System.Windows.Forms.CheckBox
    Friend WithEvents BtnCBC As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PrintPreviewControl1 As System.Windows.Forms.PrintPreviewControl
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents lblPages As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents BtnEmail As System.Windows.Forms.Button
    Friend WithEvents BtnUpload As System.Windows.Forms.Button
    Friend WithEvents BtnSms As System.Windows.Forms.Button
    Friend WithEvents BtnApprove As System.Windows.Forms.Button
    Friend WithEvents StatusPanel As System.Windows.Forms.Panel
    Friend WithEvents LblUpload As System.Windows.Forms.Label
    Friend WithEvents stsEmail As System.Windows.Forms.Label
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents ProcessTimer As System.Windows.Forms.Timer
    Friend WithEvents btnDrEmail As System.Windows.Forms.Button
    Friend WithEvents LstHistory As System.Windows.Forms.ListBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents btnHistory As System.Windows.Forms.Button
    Friend WithEvents PLT As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents RBC As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents WBC As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents btnSmsLink As System.Windows.Forms.Button
    Friend WithEvents BtnOnline As System.Windows.Forms.Button
    Friend WithEvents BilledDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents RepDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
