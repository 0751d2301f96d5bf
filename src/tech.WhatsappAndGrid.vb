' Sends the generated PDF report to a customer over WhatsApp and filters typing in the DGW1 grid's
' text cells. The send button checks the upload state when QRFound is set and builds the report
' with PdfReport. It then asks for a phone number and opens a WhatsApp link, using either the app
' or the web version as chkWhatsapp selects; that choice is saved in settings. The grid's editing
' text box gets a KeyPress handler that discards apostrophes.
Imports System.Net
Imports MySql.Data.MySqlClient
Imports Spire.Pdf
Imports Spire.Barcode
Imports Spire.Pdf.Widget
Imports ThoughtWorks.QRCode.Codec

Imports System.Windows.Forms.DataVisualization.Charting
Imports OfficeOpenXml 'add a reference to epplus dll
Imports OfficeOpenXml.Style
Imports System.Drawing.Printing


Partial Public Class tech
    Inherits System.Windows.Forms.Form

    Private Sub btnWPdf_Click(sender As Object, e As EventArgs) Handles btnWPdf.Click
        If QRFound Then
            ' A BillStatus below 10 shows the warning, and sending then continues only when
            ' mdiform.Status is 1.
            If (mdiform.BillStatus < 10) Then
                MsgBox("Please Upload The Report Before Sending To Customer!!!", MsgBoxStyle.Information)
                If mdiform.Status <> 1 Then Exit Sub
            End If
        End If
        allSigns = False
        ' The report is built before the number is asked for, so it is produced even when the
        ' number is then rejected.
        PdfReport(True, False)
        Dim v As String = InputBox("Please Enter Phone Number...", "ENTER PHONE NUMBER", Mobile)
        ' Only the length is checked: for example, 9876543210 becomes phone=+919876543210.
        If Len(v) = 10 Then
            Try
                Dim url As String
                If chkWhatsapp.Checked Then
                    url = "whatsapp://send?phone=+91" & v & "&text=" & Uri.EscapeDataString("Dear " + CustomerName + " Please Find Your Test Report Below.")
                Else
                    url = "https://web.whatsapp.com/send?phone=+91" & v & "&text=" & Uri.EscapeDataString("Dear " + CustomerName + " Please Find Your Test Report Below.")

                End If

                Process.Start(url.Replace(" ", "%20"))
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Else
            MsgBox("Phone Number Incorrect")
        End If
    End Sub

    Private Sub chkWhatsapp_CheckedChanged(sender As Object, e As EventArgs)
    End Sub

    Private Sub chkWhatsapp_Click(sender As Object, e As EventArgs) Handles chkWhatsapp.Click
        ' Saved immediately so the choice carries over to later runs.
        My.Settings.UseWAPP = chkWhatsapp.Checked
        My.Settings.Save()

    End Sub


    Private Sub DGW1_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGW1.CellContentClick

    End Sub

    Private Sub DGW1_EditingControlShowing(sender As Object, e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DGW1.EditingControlShowing
        If TypeOf e.Control Is TextBox AndAlso DGW1.CurrentCell.[GetType]() Is GetType(DataGridViewTextBoxCell) Then
            Dim tb As TextBox = CType(e.Control, TextBox)
            ' Removing before adding keeps a single handler attached when the grid reuses its
            ' editing TextBox across edits.
            RemoveHandler tb.KeyPress, AddressOf DGW1TextBox_KeyPress
            AddHandler tb.KeyPress, New KeyPressEventHandler(AddressOf DGW1TextBox_KeyPress)
        End If
    End Sub

    Private Sub DGW1TextBox_KeyPress(sender As Object, e As KeyPressEventArgs)

        If CStr(e.KeyChar) = "'" Then

            ' Marking the key handled stops the apostrophe from reaching the cell text.
            e.Handled = True
        End If

    End Sub

End Class
