' Stand-in for Spire.Barcode (not served here): the bar code control that the forms carry.
' SaveToFile writes a real Code 128 image of Data, drawn by ZXing.Net.
Imports System.Drawing.Imaging

Namespace Spire.Barcode
    Public Enum CheckSumMode
        Auto = 0
        ForceEnable = 1
        ForceDisable = 2
    End Enum
End Namespace

Namespace Spire.Barcode.Forms
    Public Class BarCodeControl
        Inherits Control

        Public Property BarHeight As Single = 10
        Public Property BorderColor As Color = Color.White
        Public Property BorderWidth As Single
        Public Property Data As String = ""
        Public Property Data2D As String = ""
        Public Property DpiX As Single = 96
        Public Property DpiY As Single = 96
        Public Property ImageHeight As Single = 50
        Public Property ImageWidth As Single = 120
        Public Property Rotate As Single
        Public Property ShowText As Boolean = True
        Public Property SupSpace As Single
        Public Property TextFont As Font
        Public Property TopText As String = ""
        Public Property TopTextFont As Font
        Public Property UseChecksum As Spire.Barcode.CheckSumMode
        Public Property WideNarrowRatio As Single
        Public Property XYRatio As Single
        Public Property Y As Single

        ''' <summary>
        ''' Of the properties, only Data, ImageWidth, ImageHeight, ShowText and Rotate shape the
        ''' image, always as Code 128. The others are kept but ignored, while Spire draws with them.
        ''' </summary>
        Public Sub SaveToFile(path As String)
            Dim writer As New ZXing.BarcodeWriter With {.Format = ZXing.BarcodeFormat.CODE_128}
            writer.Options = New ZXing.Common.EncodingOptions With {
                .Width = CInt(ImageWidth * 3), .Height = CInt(ImageHeight * 2), .Margin = 10, .PureBarcode = Not ShowText}
            Using bmp As Bitmap = writer.Write(Data)
                Select Case CInt(Rotate) Mod 360
                    Case 90 : bmp.RotateFlip(RotateFlipType.Rotate90FlipNone)
                    Case 180 : bmp.RotateFlip(RotateFlipType.Rotate180FlipNone)
                    Case 270 : bmp.RotateFlip(RotateFlipType.Rotate270FlipNone)
                End Select
                Dim format As ImageFormat = ImageFormat.Png
                Select Case IO.Path.GetExtension(path).ToLower
                    Case ".jpg", ".jpeg" : format = ImageFormat.Jpeg
                    Case ".bmp" : format = ImageFormat.Bmp
                End Select
                ImageFiles.Save(bmp, path, format)
            End Using
        End Sub
    End Class
End Namespace
