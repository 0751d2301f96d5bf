' Builds a daily accounts voucher. It asks who entered the accounts, fills a panel's labels from
' the payments grid and the form's summary labels, renders the panel to a bitmap and saves it in a
' month folder on the desktop. The click handler fills every label first and then calls
' DrawLabels, which paints each child control over the panel picture. The panel is shown while the
' voucher is built and hidden again after the file is saved.
Imports System.IO
Partial Public Class FrmPayments
    Inherits System.Windows.Forms.Form

    Private Sub btnExportDaily_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExportDaily.Click
        ' An empty answer, which is also what Cancel returns, skips the whole export and leaves
        ' the panel untouched.
        Dim nav As String = InputBox("Enter the Account Entered by Name: ", "ACCOUNT ENTERED BY")
        If nav <> "" Then
            Me.pnlAccounts.Visible = True
            lblEnteredBy.Text = nav.ToUpper
            lblHeader.Text = "IXBERIA LAB " & My.Settings.ThisBranchName
            lblDate.Text = Format(DtpDate.Value, "dd-MM-yyyy")
            lblBills.Text = lblFirstBill.Text & "   TO     " & lblLastBill.Text
            lblThisCollection.Text = lblCollection.Text

            ' l and h are 1-based slot counters for lab expense rows (slots 1 to 11) and other
            ' expense rows (slots 1 to 4); each matching row fills the next free slot.
            Dim l As Integer = 1
            Dim h As Integer = 1
            lblVNo.Text = "V.NO :"

            'LAB EXPENSE DETAILS
            lblLabExpense1.Text = ""
            lblLab1.Text = ""
            lblLabExpense2.Text = ""
            lblLab2.Text = ""
            lblLabExpense3.Text = ""
            lblLab3.Text = ""
            lblLabExpense4.Text = ""
            lblLab4.Text = ""
            lblLabExpense5.Text = ""
            lblLab5.Text = ""
            lblLabExpense6.Text = ""
            lblLab6.Text = ""
            lblLabExpense7.Text = ""
            lblLab7.Text = ""
            lblLabExpense8.Text = ""
            lblLab8.Text = ""
            lblLabExpense9.Text = ""
            lblLab9.Text = ""
            lblLabExpense10.Text = ""
            lblLab10.Text = ""
            lblLabExpense11.Text = ""
            lblLab11.Text = ""

            'OTHER EXPENSE DETAILS
            OtherExpense1.Text = ""
            lblOth1.Text = ""
            OtherExpense2.Text = ""
            lblOth2.Text = ""
            OtherExpense3.Text = ""
            lblOth3.Text = ""
            OtherExpense4.Text = ""
            lblOth4.Text = ""

            'TOTAL AMOUNT
            lblOtherExpTotal.Text = ""
            lblTotCollection.Text = ""
            lblLabTotal.Text = ""
            lblExpTotal.Text = ""
            lblTotalBalance.Text = ""

            ' Cell 2 selects the category; cell 1 fills the slot's expense label and cell 3 its
            ' amount label. For example, the third "LAB EXPENSE" row arrives with l = 3, fills
            ' lblLabExpense3 and lblLab3, and leaves l at 4.
            For Each row In DataGridView1.Rows
                If row.CELLS(2).VALUE = "LAB EXPENSE" Then
                    If l < 12 Then
                        If l = 1 Then
                            lblLabExpense1.Text = row.CELLS(1).VALUE
                            lblLab1.Text = row.CELLS(3).VALUE
                        ElseIf l = 2 Then
                            lblLabExpense2.Text = row.CELLS(1).VALUE
                            lblLab2.Text = row.CELLS(3).VALUE
                        ElseIf l = 3 Then
                            lblLabExpense3.Text = row.CELLS(1).VALUE
                            lblLab3.Text = row.CELLS(3).VALUE
                        ElseIf l = 4 Then
                            lblLabExpense4.Text = row.CELLS(1).VALUE
                            lblLab4.Text = row.CELLS(3).VALUE
                        ElseIf l = 5 Then
                            lblLabExpense5.Text = row.CELLS(1).VALUE
                            lblLab5.Text = row.CELLS(3).VALUE
                        ElseIf l = 6 Then
                            lblLabExpense6.Text = row.CELLS(1).VALUE
                            lblLab6.Text = row.CELLS(3).VALUE
                        ElseIf l = 7 Then
                            lblLabExpense7.Text = row.CELLS(1).VALUE
                            lblLab7.Text = row.CELLS(3).VALUE
                        ElseIf l = 8 Then
                            lblLabExpense8.Text = row.CELLS(1).VALUE
                            lblLab8.Text = row.CELLS(3).VALUE
                        ElseIf l = 9 Then
                            lblLabExpense9.Text = row.CELLS(1).VALUE
                            lblLab9.Text = row.CELLS(3).VALUE
                        ElseIf l = 10 Then
                            lblLabExpense10.Text = row.CELLS(1).VALUE
                            lblLab10.Text = row.CELLS(3).VALUE
                        ElseIf l = 11 Then
                            lblLabExpense11.Text = row.CELLS(1).VALUE
                            lblLab11.Text = row.CELLS(3).VALUE
                        End If
                        l = l + 1
                    Else
                        ' Once all 11 lab slots are used, each further lab row shows this message
                        ' and is left off the voucher.
                        MsgBox("Cannot print More than 9 Lab Expenses!!!", MsgBoxStyle.Information)
                    End If
                ElseIf row.CELLS(2).VALUE = "OTHER EXPENSE (HO)" Then
                    If h < 5 Then
                        If h = 1 Then
                            OtherExpense1.Text = row.CELLS(1).VALUE
                            lblOth1.Text = row.CELLS(3).VALUE
                        ElseIf h = 2 Then
                            OtherExpense2.Text = row.CELLS(1).VALUE
                            lblOth2.Text = row.CELLS(3).VALUE
                        ElseIf h = 3 Then
                            OtherExpense3.Text = row.CELLS(1).VALUE
                            lblOth3.Text = row.CELLS(3).VALUE
                        ElseIf h = 4 Then
                            OtherExpense4.Text = row.CELLS(1).VALUE
                            lblOth4.Text = row.CELLS(3).VALUE
                        End If
                        h = h + 1
                    Else
                        ' Once all 4 other-expense slots are used, each further row shows this
                        ' message and is left off the voucher.
                        MsgBox("Cannot print More than 4 Other Expenses!!!", MsgBoxStyle.Information)
                    End If
                End If
            Next

            lblVNo.Text = "V.NO :  " & lblExec.Text

            ' The totals are copied from the form's own summary labels rather than summed from the
            ' slots, so rows that did not fit do not change them.
            lblOtherExpTotal.Text = lblOtherExp.Text
            lblTotCollection.Text = lblCollection.Text
            lblLabTotal.Text = lblLabExpense.Text
            lblExpTotal.Text = lblTotalExp.Text
            lblTotalBalance.Text = lblBalance.Text

            ' The folder is Desktop\Accounts\ followed by a three-letter month and a four-digit
            ' year. CreateDirectory also creates Accounts if it is missing; if creation fails, the
            ' handler stops before anything is drawn or saved.
            If Not System.IO.Directory.Exists(My.Computer.FileSystem.SpecialDirectories.Desktop & "\Accounts\" & Format(DtpDate.Value, "MMM-yyyy")) Then
                Try
                    System.IO.Directory.CreateDirectory(My.Computer.FileSystem.SpecialDirectories.Desktop & "\Accounts\" & Format(DtpDate.Value, "MMM-yyyy"))
                Catch ex As Exception
                    MsgBox("Cannot Create Accounts Folder ...", MsgBoxStyle.Critical)
                    Exit Sub
                End Try
            End If

            Dim thisControl As Panel
            Dim bmp As Bitmap
            Dim path As String
            thisControl = pnlAccounts
            ' The bitmap matches the panel's size. DrawToBitmap supplies the panel's own picture,
            ' and DrawLabels then paints the children over it.
            bmp = New Bitmap(pnlAccounts.Width, pnlAccounts.Height)
            thisControl.DrawToBitmap(bmp, New Rectangle(0, 0, pnlAccounts.Width, pnlAccounts.Height))
            DrawLabels(thisControl, bmp)
            ' The "\ " places a space before the two-digit day, so the file name is a space, the
            ' day and ".jpg".
            path = My.Computer.FileSystem.SpecialDirectories.Desktop & "\Accounts\" & Format(DtpDate.Value, "MMM-yyyy") & "\ " & Format(DtpDate.Value, "dd") & ".jpg"
            ' Backslashes are swapped for the platform's separator so the same path also works
            ' where the separator is "/".
            bmp.Save(path.Replace("\", IO.Path.DirectorySeparatorChar))
            Me.pnlAccounts.Visible = False
            ' The message names the month folder, not the file.
            MsgBox("File Saved to - " & My.Computer.FileSystem.SpecialDirectories.Desktop & "\Accounts\" & Format(DtpDate.Value, "MMM-yyyy"))
        End If
    End Sub

    ''' <summary>
    ''' Draws the labels of a voucher panel onto its picture, each where it stands: Mono's
    ''' DrawToBitmap draws the panel alone, and no text in a label no taller than its font's line.
    ''' </summary>
    Private Sub DrawLabels(ByVal Voucher As Control, ByVal Picture As Bitmap)
        ' The Graphics is disposed when the loop ends, so every child is drawn onto Picture before
        ' the caller saves it.
        Using g As Graphics = Graphics.FromImage(Picture)
            ' Index 0 of Controls is the front of the z-order, so walking from the last index to
            ' the first paints back controls first and lets front ones cover them.
            For i As Integer = Voucher.Controls.Count - 1 To 0 Step -1
                Dim Child As Control = Voucher.Controls(i)
                ' Hidden children are skipped, and so are zero-sized ones, for which no bitmap
                ' could be made.
                If Child.Visible And Child.Width > 0 And Child.Height > 0 Then
                    ' This resizes the label on the form itself, to one pixel taller than its font
                    ' line. For example, with Font.Height 13 and a client height of 13, Height
                    ' grows by 1.
                    If Child.Text <> "" And Child.ClientSize.Height <= Child.Font.Height Then Child.Height += Child.Font.Height + 1 - Child.ClientSize.Height
                    Using Part As New Bitmap(Child.Width, Child.Height)
                        Child.DrawToBitmap(Part, New Rectangle(0, 0, Child.Width, Child.Height))
                        ' Child.Location is relative to the panel, which matches the origin of the
                        ' panel picture.
                        g.DrawImage(Part, Child.Location)
                    End Using
                End If
            Next
        End Using
    End Sub
End Class
