' Writes a picture where both readers of a Windows path find it under Mono: the file that
' managed I/O opens (MONO_IOMAP maps "\" to "/") and the file that GDI+ opens (the path as it is),
' since Image.FromFile asks both. On Windows the two are the same file.
Imports System.Drawing.Imaging

Friend Module ImageFiles
    Friend Sub Save(ByVal Picture As Image, ByVal FileName As String, ByVal Format As ImageFormat)
        Picture.Save(FileName, Format)
        Using Copy As New IO.MemoryStream
            Picture.Save(Copy, Format)
            IO.File.WriteAllBytes(FileName, Copy.ToArray)
        End Using
    End Sub
End Module
