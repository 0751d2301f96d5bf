' Stand-in for the GDI+ flavour of PdfSharp (not served here): the few types that the report,
' price-list and statement code call, written over PdfSharpCore, which writes the real PDF.
' They take System.Drawing brushes, pens and images as the GDI+ build did.
Imports Core = PdfSharpCore

Namespace PdfSharp
    Public Enum PageSize
        A4 = Core.PageSize.A4
        A5 = Core.PageSize.A5
        Letter = Core.PageSize.Letter
    End Enum
End Namespace

Namespace PdfSharp.Pdf
    Public Class PdfDocument
        Private ReadOnly Document As New Core.Pdf.PdfDocument

        Public ReadOnly Property Info As Core.Pdf.PdfDocumentInformation
            Get
                Return Document.Info
            End Get
        End Property

        Public Function AddPage() As PdfPage
            Return New PdfPage(Document.AddPage())
        End Function

        Public Sub Save(path As String)
            Document.Save(path)
        End Sub
    End Class

    Public Class PdfPage
        Friend ReadOnly Page As Core.Pdf.PdfPage

        Friend Sub New(page As Core.Pdf.PdfPage)
            Me.Page = page
        End Sub

        Public WriteOnly Property Size As PdfSharp.PageSize
            Set(value As PdfSharp.PageSize)
                Page.Size = CType(value, Core.PageSize)
            End Set
        End Property
    End Class
End Namespace

Namespace PdfSharp.Drawing
    <Flags>
    Public Enum XFontStyle
        Regular = 0
        Bold = 1
        Italic = 2
        BoldItalic = 3
        Underline = 4
        Strikeout = 8
    End Enum

    Public Structure XSize
        Public Width As Double
        Public Height As Double
    End Structure

    Public Class XBrushes
        Public Shared ReadOnly Property Black As Brush
            Get
                Return Brushes.Black
            End Get
        End Property
    End Class

    Public Class XFont
        Friend ReadOnly Font As Core.Drawing.XFont

        Public Sub New(familyName As String, emSize As Double, Optional style As XFontStyle = XFontStyle.Regular)
            FontResolver.Install()
            Font = New Core.Drawing.XFont(familyName, emSize, CType(style, Core.Drawing.XFontStyle))
        End Sub
    End Class

    Public Class XImage
        Friend ReadOnly Image As Core.Drawing.XImage

        Private Sub New(image As Core.Drawing.XImage)
            Me.Image = image
        End Sub

        Public Shared Function FromGdiPlusImage(image As Image) As XImage
            Dim png As New IO.MemoryStream
            image.Save(png, Imaging.ImageFormat.Png)
            Dim bytes = png.ToArray()
            Return New XImage(Core.Drawing.XImage.FromStream(Function() New IO.MemoryStream(bytes)))
        End Function
    End Class

    Public Class XGraphics
        Private ReadOnly Graphics As Core.Drawing.XGraphics

        Private Sub New(graphics As Core.Drawing.XGraphics)
            Me.Graphics = graphics
        End Sub

        Public Shared Function FromPdfPage(page As PdfSharp.Pdf.PdfPage) As XGraphics
            Return New XGraphics(Core.Drawing.XGraphics.FromPdfPage(page.Page))
        End Function

        Private Shared Function ToColor(c As Color) As Core.Drawing.XColor
            Return Core.Drawing.XColor.FromArgb(c.A, c.R, c.G, c.B)
        End Function

        Public ReadOnly Property PageSize As XSize
            Get
                Return New XSize With {.Width = Graphics.PageSize.Width, .Height = Graphics.PageSize.Height}
            End Get
        End Property

        Public Sub DrawString(s As String, font As XFont, brush As Brush, x As Double, y As Double)
            If String.IsNullOrEmpty(s) Then Return
            Dim solid = TryCast(brush, SolidBrush)
            ' Only a SolidBrush keeps its color; any other brush prints black, while PdfSharp also
            ' draws gradient brushes.
            Graphics.DrawString(s, font.Font, New Core.Drawing.XSolidBrush(ToColor(If(solid Is Nothing, Color.Black, solid.Color))), x, y)
        End Sub

        Public Function MeasureString(s As String, font As XFont) As XSize
            If String.IsNullOrEmpty(s) Then Return New XSize With {.Height = font.Font.GetHeight()}
            Dim size = Graphics.MeasureString(s, font.Font)
            Return New XSize With {.Width = size.Width, .Height = size.Height}
        End Function

        Public Sub DrawLine(pen As Pen, x1 As Double, y1 As Double, x2 As Double, y2 As Double)
            Graphics.DrawLine(New Core.Drawing.XPen(ToColor(pen.Color), pen.Width), x1, y1, x2, y2)
        End Sub

        Public Sub DrawRectangle(pen As Pen, x As Double, y As Double, width As Double, height As Double)
            Graphics.DrawRectangle(New Core.Drawing.XPen(ToColor(pen.Color), pen.Width), x, y, width, height)
        End Sub

        Public Sub DrawImage(image As Image, x As Double, y As Double, width As Double, height As Double)
            DrawImage(XImage.FromGdiPlusImage(image), x, y, width, height)
        End Sub

        Public Sub DrawImage(image As XImage, x As Double, y As Double, width As Double, height As Double)
            Graphics.DrawImage(image.Image, x, y, width, height)
        End Sub
    End Class

    ''' <summary>Finds a font file on this machine for any family the code names (Arial, the
    ''' report font from settings), falling back to a sans face when the family is missing.</summary>
    Friend Class FontResolver
        Implements Core.Fonts.IFontResolver

        Private Shared Installed As Boolean
        Private ReadOnly FontFiles As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        ''' <summary>
        ''' The resolver is installed once per process, when the first XFont is made; the GDI+ build
        ''' uses the system's fonts without one.
        ''' </summary>
        Friend Shared Sub Install()
            If Installed Then Return
            Installed = True
            Core.Fonts.GlobalFontSettings.FontResolver = New FontResolver
        End Sub

        Private Sub New()
            For Each folder In {"/usr/share/fonts", Environment.GetFolderPath(Environment.SpecialFolder.Fonts)}
                If folder = "" OrElse Not IO.Directory.Exists(folder) Then Continue For
                For Each f In IO.Directory.GetFiles(folder, "*.ttf", IO.SearchOption.AllDirectories)
                    FontFiles(IO.Path.GetFileNameWithoutExtension(f).Replace("-", "")) = f
                Next
            Next
        End Sub

        Public ReadOnly Property DefaultFontName As String Implements Core.Fonts.IFontResolver.DefaultFontName
            Get
                Return "Arial"
            End Get
        End Property

        ''' <summary>
        ''' Unlike the GDI+ build, where the system finds the family, a face is picked here by font
        ''' file name with hyphens dropped. Arial bold tries ArialBold twice, then
        ''' LiberationSansBold (from LiberationSans-Bold.ttf), then DejaVuSansBold, and italic alone
        ''' ends at DejaVuSansOblique.
        ''' </summary>
        Public Function ResolveTypeface(familyName As String, isBold As Boolean, isItalic As Boolean) As Core.Fonts.FontResolverInfo Implements Core.Fonts.IFontResolver.ResolveTypeface
            Dim suffix = If(isBold, "Bold", "") & If(isItalic, "Italic", "")
            Dim family = familyName.Replace(" ", "")
            For Each name In {family & If(suffix = "", "Regular", suffix), family & suffix,
                              "LiberationSans" & If(suffix = "", "Regular", suffix), "DejaVuSans" & suffix.Replace("Italic", "Oblique")}
                If name <> "" AndAlso FontFiles.ContainsKey(name) Then Return New Core.Fonts.FontResolverInfo(name)
            Next
            Return New Core.Fonts.FontResolverInfo(FontFiles.Keys.First())
        End Function

        Public Function GetFont(faceName As String) As Byte() Implements Core.Fonts.IFontResolver.GetFont
            Return IO.File.ReadAllBytes(FontFiles(faceName))
        End Function
    End Class
End Namespace
