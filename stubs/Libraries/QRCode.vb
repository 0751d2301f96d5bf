' Stand-in for ThoughtWorks.QRCode (not served here): Encode returns a bitmap of a real QR code
' of the text, drawn by ZXing.Net.
Namespace ThoughtWorks.QRCode.Codec
    Public Class QRCodeEncoder
        Public Enum ENCODE_MODE
            ALPHA_NUMERIC
            NUMERIC
            [BYTE]
        End Enum
        Public Enum ERROR_CORRECTION
            L
            M
            Q
            H
        End Enum

        Public Property QRCodeEncodeMode As ENCODE_MODE = ENCODE_MODE.BYTE
        Public Property QRCodeVersion As Integer
        Public Property QRCodeErrorCorrect As ERROR_CORRECTION = ERROR_CORRECTION.M
        Public Property QRCodeScale As Integer = 4

        ''' <summary>
        ''' QRCodeEncodeMode and QRCodeVersion are ignored here, while the library encodes with
        ''' them; ZXing picks both from the text.
        ''' </summary>
        Public Function Encode(content As String) As Bitmap
            Dim options As New ZXing.QrCode.QrCodeEncodingOptions With {.Margin = 1, .CharacterSet = "UTF-8"}
            options.ErrorCorrection = ZXing.QrCode.Internal.ErrorCorrectionLevel.forBits(
                {1, 0, 3, 2}(CInt(QRCodeErrorCorrect)))
            Dim matrix = New ZXing.QrCode.QRCodeWriter().encode(content, ZXing.BarcodeFormat.QR_CODE, 0, 0, options.Hints)
            Dim bmp As New Bitmap(matrix.Width * QRCodeScale, matrix.Height * QRCodeScale)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                For x As Integer = 0 To matrix.Width - 1
                    For y As Integer = 0 To matrix.Height - 1
                        If matrix(x, y) Then g.FillRectangle(Brushes.Black, x * QRCodeScale, y * QRCodeScale, QRCodeScale, QRCodeScale)
                    Next
                Next
            End Using
            Return bmp
        End Function
    End Class
End Namespace
