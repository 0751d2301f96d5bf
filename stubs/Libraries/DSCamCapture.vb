' Stand-in for the DirectShow camera capture class: the camera is a device that is not here.
' It offers one device whose frames are generated pictures of the chosen size.
Imports System.Drawing.Imaging

''' <summary>
''' Imitates a camera capture class with one device, index 0: ConnectToDevice reads the frame size
''' from the enum name (s640x480 gives 640 by 480), and each preview or saved frame is a new
''' gradient stamped with a running count.
''' </summary>
Public Class DSCamCapture
    Implements IDisposable

    Public Enum FrameSizes
        s160x120
        s320x240
        s640x480
        s800x600
        s1280x720
    End Enum

    Public Event FrameSaved(capImage As Bitmap, imgPath As String)

    Private Preview As Control
    Private FrameSize As Size
    Private Frames As Integer
    Public ReadOnly Property IsConnected As Boolean

    Public Function GetCaptureDevices() As String()
        Return {"Generated picture camera"}
    End Function

    Public Function ConnectToDevice(deviceIndex As Integer, fps As Integer, previewSize As Size, frameSize As FrameSizes, previewHwnd As IntPtr) As Boolean
        If deviceIndex <> 0 Then Return False
        Dim wh = frameSize.ToString.Substring(1).Split("x"c)
        Me.FrameSize = New Size(CInt(wh(0)), CInt(wh(1)))
        Preview = Control.FromHandle(previewHwnd)
        _IsConnected = True
        Return True
    End Function

    Public Sub Start()
        ShowPreview()
    End Sub

    Private Function NextFrame() As Bitmap
        Frames += 1
        Dim bmp As New Bitmap(FrameSize.Width, FrameSize.Height)
        Using g = Graphics.FromImage(bmp), brush As New Drawing2D.LinearGradientBrush(New Rectangle(Point.Empty, FrameSize), Color.SteelBlue, Color.Wheat, 45.0F)
            g.FillRectangle(brush, 0, 0, FrameSize.Width, FrameSize.Height)
            g.DrawString("Frame " & Frames & " " & Now.ToString("HH:mm:ss"), SystemFonts.DefaultFont, Brushes.Black, 4, 4)
        End Using
        Return bmp
    End Function

    Private Sub ShowPreview()
        Dim box = TryCast(Preview, PictureBox)
        If box Is Nothing Then Return
        box.SizeMode = PictureBoxSizeMode.Zoom
        box.Image = NextFrame()
    End Sub

    Public Sub ResizeWindow(x As Integer, y As Integer, width As Integer, height As Integer)
        If IsConnected Then ShowPreview()
    End Sub

    Public Sub SaveCurrentFrame(path As String, format As ImageFormat)
        If Not IsConnected Then Return
        Dim frame = NextFrame()
        ImageFiles.Save(frame, path, format)
        RaiseEvent FrameSaved(frame, path)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _IsConnected = False
        Preview = Nothing
    End Sub
End Class
