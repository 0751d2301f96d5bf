' Blocks the apostrophe from being typed into two text boxes, and sends a string straight to a
' named printer as a raw spooler job. SendToPrinter works in a fixed order: open the printer,
' start a document, start a page, write the string, end the page, end the document, close the
' printer. If a start step fails, the steps already done are undone in reverse and an exception is
' thrown.
Imports System.Runtime.InteropServices

Partial Public Class customer1
    Inherits System.Windows.Forms.Form

#Region "RAW PRINT"
    ''' <summary>
    ''' Setting Handled for an apostrophe drops that keystroke, so it never reaches txtDoc; every
    ''' other key passes through unchanged.
    ''' </summary>
    Private Sub txtDoc_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDoc.KeyPress


        If e.KeyChar = "'" Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtDoc_TextChanged(sender As Object, e As EventArgs) Handles txtDoc.TextChanged

    End Sub

    ''' <summary>
    ''' Same apostrophe filter as txtDoc, applied to CusEmail.
    ''' </summary>
    Private Sub CusEmail_KeyPress(sender As Object, e As KeyPressEventArgs) Handles CusEmail.KeyPress

        If e.KeyChar = "'" Then
            e.Handled = True

        End If

    End Sub

    Private Sub CusEmail_TextChanged(sender As Object, e As EventArgs) Handles CusEmail.TextChanged

    End Sub

    ''' <summary>
    ''' Wraps the winspool.drv calls needed to hand the spooler raw data, with no page layout or
    ''' formatting by Windows.
    ''' </summary>
    Public Class RawPrinter
        '// Structure and API declarions:
        <StructLayout(LayoutKind.Sequential)> _
        Structure DOCINFO
            ''' <summary>
            ''' Sequential layout keeps the fields in the order StartDocPrinter expects for level 1:
            ''' document name, output file, data type, each passed as a wide string.
            ''' </summary>
            <MarshalAs(UnmanagedType.LPWStr)> Public DocumentName As String
            <MarshalAs(UnmanagedType.LPWStr)> Public OutputFile As String
            <MarshalAs(UnmanagedType.LPWStr)> Public DataType As String
        End Structure
        ''' <summary>
        ''' Each return value is declared Int64. Callers keep only the low 32 bits with the
        ''' &amp;HFFFFFFFF mask, so only the native BOOL decides success, and zero means failure.
        ''' </summary>
        <DllImport("winspool.drv", EntryPoint:="OpenPrinter", CharSet:=CharSet.Unicode, CallingConvention:=CallingConvention.StdCall)> _
        Private Shared Function OpenPrinter(ByVal pPrinterName As String, ByRef phPrinter As IntPtr, ByVal pDefault As Int32) As Int64
        End Function
        'StartDocPrinter API Function.
        <DllImport("winspool.drv", EntryPoint:="StartDocPrinter", CharSet:=CharSet.Unicode, CallingConvention:=CallingConvention.StdCall)> _
        Private Shared Function StartDocPrinter(ByVal hPrinter As IntPtr, ByVal Level As Int32, ByRef pDocInfo As DOCINFO) As Int64
        End Function
        '// StartPagePrinter API Function.
        <DllImport("winspool.drv", EntryPoint:="StartPagePrinter", ExactSpelling:=True, CharSet:=CharSet.Unicode, CallingConvention:=CallingConvention.StdCall)> _
        Private Shared Function StartPagePrinter(ByVal hPrinter As IntPtr) As Int64
        End Function
        '// Write to Printer API Function.
        <DllImport("winspool.drv", EntryPoint:="WritePrinter", ExactSpelling:=True, CharSet:=CharSet.Ansi, CallingConvention:=CallingConvention.StdCall)> _
        Private Shared Function WritePrinter(ByVal hPrinter As IntPtr, ByVal data As String, ByVal buf As Int32, ByRef pcWritten As Int32) As Int64
        End Function
        '// EndPagePrinter API Function.
        <DllImport("winspool.drv", EntryPoint:="EndPagePrinter", ExactSpelling:=True, CharSet:=CharSet.Unicode, CallingConvention:=CallingConvention.StdCall)> _
        Private Shared Function EndPagePrinter(ByVal hPrinter As IntPtr) As Int64
        End Function
        '// EndDocPrinter API Function.
        <DllImport("winspool.drv", EntryPoint:="EndDocPrinter", ExactSpelling:=True, CharSet:=CharSet.Unicode, CallingConvention:=CallingConvention.StdCall)> _
        Private Shared Function EndDocPrinter(ByVal hPrinter As IntPtr) As Int64
        End Function
        '// ClosePrinter API Function.
        <DllImport("winspool.drv", EntryPoint:="ClosePrinter", ExactSpelling:=True, CharSet:=CharSet.Unicode, CallingConvention:=CallingConvention.StdCall)> _
        Private Shared Function ClosePrinter(ByVal hPrinter As IntPtr) As Int64
        End Function

        ''' <summary>
        ''' WritePrinter is declared with CharSet.Ansi, so the string is converted to single-byte
        ''' characters and its Length serves as the byte count. For example, a 10-character string
        ''' is written as 10 bytes.
        ''' </summary>
        Public Shared Sub SendToPrinter(ByVal printerJobName As String, ByVal rawStringToSendToThePrinter As String, ByVal printerNameAsDescribedByPrintManager As String)
            Dim hPrinter As IntPtr
            ' OpenPrinter overwrites this handle through its ByRef parameter.
            hPrinter = New IntPtr
            Dim di As New DOCINFO
            ' Receives the number of bytes the spooler reports as written.
            Dim lRawBytesSent As Int32
            lRawBytesSent = 0
            ' Becomes the job name shown in the print queue.
            di.DocumentName = printerJobName
            '// Tell the Spooler the type of data we are sending:
            di.DataType = "RAW"
            ' With no output file the job goes to the printer.
            di.OutputFile = Nothing
            '// open the printer:
            If (OpenPrinter(printerNameAsDescribedByPrintManager, hPrinter, 0) And &HFFFFFFFFL) = 0 Then
                ' When opening fails there is no handle yet, so nothing needs closing before the
                ' throw.
                Throw New InvalidOperationException("The printer could not be opened.")
            End If
            '// Start a document:
            If (StartDocPrinter(hPrinter, 1, di) And &HFFFFFFFFL) = 0 Then
                ' Only the printer handle exists at this point, so it is closed before throwing.
                ClosePrinter(hPrinter)
                Throw New InvalidOperationException("The print document could not be started.")
            End If
            If (StartPagePrinter(hPrinter) And &HFFFFFFFFL) = 0 Then
                ' The document was already started, so it is ended before the handle is closed,
                ' reversing the start order.
                EndDocPrinter(hPrinter)
                ClosePrinter(hPrinter)
                Throw New InvalidOperationException("The print page could not be started.")
            End If
            '// Write the document:
            WritePrinter(hPrinter, rawStringToSendToThePrinter, rawStringToSendToThePrinter.Length, lRawBytesSent)
            '// end the physical page and document:
            EndPagePrinter(hPrinter)
            ' The page is ended before the document, and the document is ended before the handle
            ' is closed, matching the order the jobs were started.
            EndDocPrinter(hPrinter)
            '// close the document:
            ClosePrinter(hPrinter)
        End Sub

    End Class

#End Region

End Class
