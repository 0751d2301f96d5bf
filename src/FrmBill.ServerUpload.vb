' Uploads a bill's tests to a server and prints sample barcode labels for the same bill form. The
' upload button allows one run per five minutes and requires a per-bill password. Once the
' password is accepted, it clears the bill's earlier order, walks the bill grid to register each
' test or group, then starts the server upload and updates the web status. Labels are printed in
' one of two ways: a PrintPage handler draws a saved sample image plus two note lines, or raw
' printer commands are sent through the nested RawPrinter class. Both label paths read the first
' two lines of the notes box.
Imports MySql.Data.MySqlClient
Imports System.IO
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Public Class FrmBill
    Inherits System.Windows.Forms.Form

#Region "Solterex Upload"
    ''' <summary>
    ''' Walks every grid row in order, passing column 0 as the code, column 2 as the name and column
    ''' 3 as a further value to GetBillTests. The three category counters are cleared at the start,
    ''' but TOrder is not.
    ''' </summary>
    Private Sub GetIxberiaTests(BillNo As String)
        Cat0 = 0
        Cat1 = 0
        Cat2 = 0
        For i As Integer = 0 To DGW1.Rows.Count - 1 Step +1
            ' TOrder grows by the row index rather than by one. Starting from zero over four rows
            ' it takes the values 0, 1, 3 and 6, and each row's calls receive that running total.
            TOrder += i
            ' Only codes whose first character is "G" can also be expanded through GetBillGroup;
            ' any other code goes to GetBillTests alone.
            If Mid(DGW1.Rows(i).Cells(0).Value, 1, 1) = "G" Then
                If DGW1.Rows(i).Cells(2).Value = "CBC" Or DGW1.Rows(i).Cells(2).Value = "CBC + ESR" Or DGW1.Rows(i).Cells(2).Value = "COMPLETE HAEMOGRAM" Or DGW1.Rows(i).Cells(2).Value = "CBC + ESR" Then
                    ' For the haemogram-type names listed, an AutoCBC value of "yes" registers the
                    ' row as a single test without GetBillGroup. Any other AutoCBC value, and any
                    ' other "G" name, also calls GetBillGroup with the same order number.
                    If mdiform.AutoCBC = "yes" Then
                        GetBillTests(BillNo, DGW1.Rows(i).Cells(0).Value, DGW1.Rows(i).Cells(3).Value, TOrder, DGW1.Rows(i).Cells(2).Value)
                    Else
                        GetBillTests(BillNo, DGW1.Rows(i).Cells(0).Value, DGW1.Rows(i).Cells(3).Value, TOrder, DGW1.Rows(i).Cells(2).Value)
                        GetBillGroup(DGW1.Rows(i).Cells(0).Value, TOrder)
                    End If
                Else
                    GetBillTests(BillNo, DGW1.Rows(i).Cells(0).Value, DGW1.Rows(i).Cells(3).Value, TOrder, DGW1.Rows(i).Cells(2).Value)
                    GetBillGroup(DGW1.Rows(i).Cells(0).Value, TOrder)
                End If
            Else
                GetBillTests(BillNo, DGW1.Rows(i).Cells(0).Value, DGW1.Rows(i).Cells(3).Value, TOrder, DGW1.Rows(i).Cells(2).Value)
            End If
        Next i
    End Sub

    Private Sub btnUpload_Click(sender As System.Object, e As System.EventArgs) Handles btnUpload.Click
        ' DateDiff counts minute boundaries crossed since UploadTimer, so this branch opens once
        ' more than five have passed since the last accepted upload.
        If DateDiff(DateInterval.Minute, mdiform.UploadTimer, Now) > 5 Then
            Dim bpass As String = InputBox("Please Enter Password To Upload Bill to Server: " & TxtBill.Text,
                                          "ENTER PASSWORD TO UPLOAD BILL")
            ' The expected password is the first six characters of a hash over today's date
            ' formatted together with the last four characters of BioLineCode and the bill number.
            ' It changes each day and for each bill. BioLineCode must be at least four characters
            ' long, or Substring throws.
            Dim pass As String = Licensing.GenerateHash("01" & Format(Now, "yyyyMMdd" & mdiform.BioLineCode.Substring(Len(mdiform.BioLineCode) - 4) & TxtBill.Text)).Replace("/", "B").Replace("+", "P").Replace("=", "E").Replace("0", "O").Replace("I", "1")
            ' Only the typed input is upper-cased, and only the first six characters of the
            ' derived string take part in the comparison.
            If bpass.ToUpper = Mid(pass, 1, 6) Then
                ' The earlier order for this bill is removed first, and then it is rebuilt from
                ' the current grid rows before the upload starts.
                RemoveIxberiaOrder(TxtBill.Text)
                GetIxberiaTests(TxtBill.Text)
                ' TOrder accumulates inside GetIxberiaTests, so it is reset here to start from
                ' zero on the next upload.
                TOrder = 0
                UploadBillToServer()
                UpdateWebStatus(mdiform.BillStatus)
                ' UploadTimer is stamped only after a correct password, so a wrong entry does not
                ' start a new wait.
                mdiform.UploadTimer = Now
                MsgBox("Bill Upload Initiated. The Bill Will Save to Server within 5 Minutes!!!",
                        MsgBoxStyle.Information)
            Else
                MsgBox("The Password is Wrong..." & vbCrLf & "Plaese Contact The Administrator",
                        MsgBoxStyle.Information)
            End If
        Else
            ' Shows the remaining wait as five minus the elapsed minutes; for example, two minutes
            ' after the last upload the message asks the user to wait 3 minutes.
            MsgBox("Please Wait For " & (5 - DateDiff(DateInterval.Minute,
                    mdiform.UploadTimer, Now)) & " Minutes To Upload Again!!!",
                    MsgBoxStyle.Information)
        End If
    End Sub
#End Region

    Private Sub PrintRBarcode_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintRBarcode.PrintPage
        Dim Xpos As Integer = My.Settings.BarcodeLeft
        Dim Ypos As Integer = My.Settings.BarcodeTop
        ' The image is read from the user application data folder and drawn at 170 by 50. It is
        ' disposed before the delete because Image.FromFile keeps the file locked while the image
        ' is alive. Since the file is removed after each page, it must be written again before the
        ' next print or FromFile throws.
        Dim img As System.Drawing.Image = System.Drawing.Image.FromFile(Application.UserAppDataPath & "\SampleID.jpg")
        e.Graphics.DrawImage(img, Xpos + 5, Ypos, 170, 50)
        img.Dispose()
        File.Delete(Application.UserAppDataPath & "\SampleID.jpg")
        ' The first notes line is drawn in sbFont just under the image and the second line in
        ' sFont ten units lower. Notes with fewer than two lines make the second index out of
        ' range.
        e.Graphics.DrawString(txtNotes.Text.Split(vbLf)(0), sbFont, Brushes.Black, Xpos + 20, Ypos + 45)
        e.Graphics.DrawString(txtNotes.Text.Split(vbLf)(1), sFont, Brushes.Black, Xpos + 20, Ypos + 55)


    End Sub

    ''' <summary>
    ''' Builds a short label command script as text and sends it unchanged to the printer named in
    ''' My.Settings.BarcodePrinter, with sCount as the number of copies.
    ''' </summary>
    Private Sub PrintReagentBarcode(ByVal sCount As Integer)
        Dim dat As New System.Text.StringBuilder()
        Dim code As String, bioID As String, bTitle As String
        Dim testName As String, sTitle As String, sNum As String, sRem As String
        code = ""
        bioID = ""
        bTitle = ""
        testName = ""
        sTitle = ""
        sNum = ""
        dat.AppendLine("SIZE 2, 1.03")
        dat.AppendLine("DIRECTION " & 1)
        dat.AppendLine("CLS")
        ' The first notes line becomes the barcode data and is also printed as text above it; the
        ' second line is printed below the barcode.
        dat.AppendLine("BARCODE 20,105,""128"",60,0,0,2.5,1,""" & txtNotes.Text.Split(vbCrLf)(0) & """")
        dat.AppendLine("TEXT 30,50,""3"",0,1,1,""" & txtNotes.Text.Replace(vbCr, "").Split(vbLf)(0) & """")
        dat.AppendLine("TEXT 30,185,""2"",0,1,1,""" & txtNotes.Text.Replace(vbCr, "").Split(vbLf)(1) & """")
        ' Str puts a leading space before positive numbers, so an sCount of 2 produces "PRINT 2".
        dat.AppendLine("PRINT" & Str(sCount))

        ' A count of zero or less still builds the script but sends nothing.
        If (sCount) > 0 Then
            RawPrinter.SendToPrinter("zebra printing", dat.ToString, My.Settings.BarcodePrinter)
        End If
    End Sub

    ''' <summary>
    ''' Wraps the winspool calls so that a string reaches a named printer as a single job of
    ''' unprocessed bytes, without going through drawing.
    ''' </summary>
    Public Class RawPrinter

        ' Winspool.Drv entry points
        <System.Runtime.InteropServices.DllImport("winspool.drv", EntryPoint:="OpenPrinter",
          SetLastError:=False, CharSet:=System.Runtime.InteropServices.CharSet.Unicode,
          ExactSpelling:=False, CallingConvention:=System.Runtime.InteropServices.CallingConvention.StdCall)>
        Private Shared Function OpenPrinter(ByVal pPrinterName As String,
          ByRef phPrinter As IntPtr, ByVal pDefault As Int32) As Int64
        End Function
        <System.Runtime.InteropServices.DllImport("winspool.drv", EntryPoint:="StartDocPrinter",
          SetLastError:=False, CharSet:=System.Runtime.InteropServices.CharSet.Unicode,
          ExactSpelling:=False, CallingConvention:=System.Runtime.InteropServices.CallingConvention.StdCall)>
        Private Shared Function StartDocPrinter(ByVal hPrinter As IntPtr, ByVal Level As Int32,
          ByRef pDocInfo As DOCINFO) As Int64
        End Function
        <System.Runtime.InteropServices.DllImport("winspool.drv", EntryPoint:="StartPagePrinter",
          SetLastError:=False, CharSet:=System.Runtime.InteropServices.CharSet.Unicode,
          ExactSpelling:=True, CallingConvention:=System.Runtime.InteropServices.CallingConvention.StdCall)>
        Private Shared Function StartPagePrinter(ByVal hPrinter As System.IntPtr) As Int64
        End Function
        ''' <summary>
        ''' WritePrinter is declared Ansi, so the string is marshalled as single-byte text. For such
        ''' text, the character count passed as the buffer length equals the number of bytes
        ''' written.
        ''' </summary>
        <System.Runtime.InteropServices.DllImport("winspool.drv", EntryPoint:="WritePrinter",
          SetLastError:=False, CharSet:=System.Runtime.InteropServices.CharSet.Ansi,
          ExactSpelling:=True, CallingConvention:=System.Runtime.InteropServices.CallingConvention.StdCall)>
        Private Shared Function WritePrinter(ByVal hPrinter As System.IntPtr, ByVal data As String,
          ByVal buf As Int32, ByRef pcWritten As Int32) As Int64
        End Function
        <System.Runtime.InteropServices.DllImport("winspool.drv", EntryPoint:="EndPagePrinter",
          SetLastError:=False, CharSet:=System.Runtime.InteropServices.CharSet.Unicode,
          ExactSpelling:=True, CallingConvention:=System.Runtime.InteropServices.CallingConvention.StdCall)>
        Private Shared Function EndPagePrinter(ByVal hPrinter As System.IntPtr) As Int64
        End Function
        <System.Runtime.InteropServices.DllImport("winspool.drv", EntryPoint:="EndDocPrinter",
          SetLastError:=False, CharSet:=System.Runtime.InteropServices.CharSet.Unicode,
          ExactSpelling:=True, CallingConvention:=System.Runtime.InteropServices.CallingConvention.StdCall)>
        Private Shared Function EndDocPrinter(ByVal hPrinter As System.IntPtr) As Int64
        End Function
        <System.Runtime.InteropServices.DllImport("winspool.drv", EntryPoint:="ClosePrinter",
          SetLastError:=False, CharSet:=System.Runtime.InteropServices.CharSet.Unicode,
          ExactSpelling:=True, CallingConvention:=System.Runtime.InteropServices.CallingConvention.StdCall)>
        Private Shared Function ClosePrinter(ByVal hPrinter As System.IntPtr) As Int64
        End Function

        ' SendToPrinter()
        ' When the function is given a Printer's Name and a string, it sends the string to the
        ' printer as raw bytes.
        Public Shared Sub SendToPrinter(ByVal printerJobName As String,
          ByVal rawStringToSendToThePrinter As String, ByVal printerNameAsDescribedByPrintManager As String)

            ' The call order is fixed: open, start document, start page, write, end page, end
            ' document, close.
            Dim hPrinter As New System.IntPtr,
            di As New DOCINFO,
            pdWritten As Int32 = 0

            ' Be sure to set the DataType to "RAW" if your driver supports it
            ' Start by setting the Document Name (title) and default values
            With di
                .DocumentName = printerJobName
                ' DataType and OutputFile are passed as null pointers, leaving the data type and
                ' destination to the printer's defaults.
                .DataType = vbNullString
                .OutputFile = vbNullString
            End With

            ' Start a connection with the Winspool driver and start your printer
            If OpenPrinter(printerNameAsDescribedByPrintManager, hPrinter, 0) = 0 Then
                ' When OpenPrinter fails there is no handle, so it throws before any of the end or
                ' close calls.
                Throw New InvalidOperationException("Could not open printer " & printerNameAsDescribedByPrintManager)
            End If

            ' Begin the print job
            Dim ok As Boolean = StartDocPrinter(hPrinter, 1, di) <> 0

            ' Begin a print page operation
            ok = ok AndAlso StartPagePrinter(hPrinter) <> 0

            ' Write your printer-specific bytes to the printer
            ok = ok AndAlso WritePrinter(hPrinter, rawStringToSendToThePrinter, rawStringToSendToThePrinter.Length, pdWritten) <> 0

            ' End the current page
            EndPagePrinter(hPrinter)

            ' End the print job
            EndDocPrinter(hPrinter)

            ' Close the Winspool's connection
            ClosePrinter(hPrinter)

            ' The AndAlso chain skips the remaining steps after the first failure. Even so, the
            ' page, document and handle are still ended and closed before the error is raised.
            If Not ok Then
                Throw New InvalidOperationException("Printing to " & printerNameAsDescribedByPrintManager & " failed")
            End If

        End Sub

        ' Structures for the DLLs being used
        <System.Runtime.InteropServices.StructLayout(System.Runtime.InteropServices.LayoutKind.Sequential,
          CharSet:=System.Runtime.InteropServices.CharSet.Unicode)>
        Public Structure DOCINFO
            ''' <summary>
            ''' The fields are marshalled sequentially, so their order must match the native
            ''' document info layout: document name, then output file, then data type.
            ''' </summary>
            <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)>
            Public DocumentName As String
            <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)>
            Public OutputFile As String
            <System.Runtime.InteropServices.MarshalAs(System.Runtime.InteropServices.UnmanagedType.LPWStr)>
            Public DataType As String
        End Structure

    End Class

End Class
