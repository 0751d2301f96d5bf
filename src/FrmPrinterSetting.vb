' Lets the user pick the installed printers for barcodes, bills and reports, and set bill and
' barcode margins, keeping them in application settings. Loading fills the printer lists and shows
' the saved values; saving writes the controls back and persists them.
Imports System.Drawing.Printing
Public Class FrmPrinterSetting

    Public Sub New()
        InitializeComponent()
        MdiParent = mdiform
    End Sub

    Private Sub FrmPrinterSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = 50
        Me.Top = 50

        ' Each box gets the same list of installed printers, so any printer can serve any role.
        For Each sPrinter As String In PrinterSettings.InstalledPrinters
            cboBarcode.Items.Add(sPrinter)
            cboBill.Items.Add(sPrinter)
            cboReport.Items.Add(sPrinter)
        Next

        ' Saved names are applied only after the lists are filled.
        cboBarcode.Text = My.Settings.BarcodePrinter
        cboBill.Text = My.Settings.BillPrinter
        cboReport.Text = My.Settings.ReportPrinter


        txtBillLeftMargin.Text = My.Settings.BillLeft
        txtBillTopMargin.Text = My.Settings.BillTop

        txtBLeftMargin.Text = My.Settings.BarcodeLeft
        txtBTopMargin.Text = My.Settings.BarcodeTop
    End Sub

    Private Sub BtnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnSave.Click
        My.Settings.BarcodePrinter = cboBarcode.Text
        My.Settings.BillPrinter = cboBill.Text
        My.Settings.ReportPrinter = cboReport.Text

        My.Settings.BillLeft = txtBillLeftMargin.Text
        My.Settings.BillTop = txtBillTopMargin.Text

        My.Settings.BarcodeLeft = txtBLeftMargin.Text
        My.Settings.BarcodeTop = txtBTopMargin.Text
        ' Without Save, the changed values last only for the current run.
        My.Settings.Save()
        MsgBox("Printer Settings Saved !!!", MsgBoxStyle.Information)

    End Sub
End Class
