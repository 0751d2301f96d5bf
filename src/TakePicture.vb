''' <summary>
''' Drives a webcam capture form that lists capture devices and frame sizes, previews the live feed
''' in PictureBox1, and saves the current frame as a JPEG under My Pictures. Connecting happens on
''' Load (first device, third frame size) and can be toggled with Button_Connect. FrWidth and
''' FrHeight are set on each connect. The FrameSaved handler uses them to crop the middle three
''' fifths of the frame into customer1's photo box before closing. The cancel button puts a
''' placeholder image there if no photo was stored.
''' </summary>
Public Class TakePicture

    ''' <summary>
    ''' WithEvents is what lets cam_FrameSaved receive the FrameSaved event after SaveCurrentFrame.
    ''' </summary>
    Private WithEvents cam As New DSCamCapture
    Dim MyPicturesFolder As String = System.Environment.GetFolderPath _
    (Environment.SpecialFolder.MyPictures)

    ''' <summary>
    ''' Set on every connect from the chosen frame size and read by the crop in cam_FrameSaved, so
    ''' they must match the size actually connected.
    ''' </summary>
    Private FrHeight, FrWidth As Integer '--FRAME SIZE

    Private Sub TakePicture_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Releases the camera whether the form closes by button, after a save, or from Load when
        ' no device exists.
        cam.Dispose()
    End Sub

    Private Sub TakePicture_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Fill devices combobox
        ComboBox_Devices.Items.Clear()
        ComboBox_FrameSize.Items.Clear()

        If cam.GetCaptureDevices.Count > 0 Then

            ComboBox_Devices.Items.AddRange(cam.GetCaptureDevices)
            If ComboBox_Devices.Items.Count > 0 Then ComboBox_Devices.SelectedIndex = 0

            'Fill Resolution/Frame Size combobox
            For Each fSize As String In System.Enum.GetNames(GetType(DSCamCapture.FrameSizes))
                ComboBox_FrameSize.Items.Add(fSize.Replace("s", ""))
            Next
            If ComboBox_FrameSize.Items.Count > 2 Then ComboBox_FrameSize.SelectedIndex = 2

            Button_Connect.Enabled = ComboBox_Devices.Items.Count > 0
            Button_Save.Enabled = False

            ' The combo index is cast straight to the enum, which relies on the enum's values
            ' running 0, 1, 2… in the same order GetNames listed them. A name reading 640x480 once
            ' its s characters are removed gives width 640 and height 480.
            Dim frmSize As DSCamCapture.FrameSizes = ComboBox_FrameSize.SelectedIndex
            FrHeight = CInt(frmSize.ToString.Replace("s", "").Split("x")(1))
            FrWidth = CInt(frmSize.ToString.Replace("s", "").Split("x")(0))

            If cam.ConnectToDevice(ComboBox_Devices.SelectedIndex, 15, PictureBox1.ClientSize, frmSize, PictureBox1.Handle) Then
                cam.Start()

                Button_Connect.Text = "Disconnect"
            End If
            Button_Save.Enabled = cam.IsConnected
            ComboBox_Devices.Enabled = Not cam.IsConnected
            ComboBox_FrameSize.Enabled = Not cam.IsConnected

        Else
            MsgBox("No Camera Installed")
            ' Closing from Load leaves the form never shown; FormClosing still disposes cam.
            Me.Close()


        End If


    End Sub

    Private Sub ComboBox_Devices_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_Devices.DropDown
        ComboBox_Devices.Items.Clear()
        ' The list is re-read on every drop-down so devices plugged in after Load appear.
        ComboBox_Devices.Items.AddRange(cam.GetCaptureDevices)
        Button_Connect.Enabled = ComboBox_Devices.Items.Count > 0
        ' Clearing the items resets the selection to -1, so the first device is reselected.
        If ComboBox_Devices.SelectedIndex = -1 And ComboBox_Devices.Items.Count > 0 Then
            ComboBox_Devices.SelectedIndex = 0
        End If
    End Sub

    Private Sub Button_Connect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Connect.Click
        If Not cam.IsConnected Then
            Dim frmSize As DSCamCapture.FrameSizes = ComboBox_FrameSize.SelectedIndex
            FrHeight = CInt(frmSize.ToString.Replace("s", "").Split("x")(1))
            FrWidth = CInt(frmSize.ToString.Replace("s", "").Split("x")(0))
            If cam.ConnectToDevice(ComboBox_Devices.SelectedIndex, 15, PictureBox1.ClientSize, frmSize, PictureBox1.Handle) Then
                cam.Start()
                Button_Connect.Text = "Disconnect"
            End If
        Else
            ' Disconnect goes through Dispose; IsConnected is then read below to reset the
            ' controls.
            cam.Dispose()
            Button_Connect.Text = "Connect"
        End If
        Button_Save.Enabled = cam.IsConnected
        ComboBox_Devices.Enabled = Not cam.IsConnected
        ComboBox_FrameSize.Enabled = Not cam.IsConnected
    End Sub

    Private Sub Button_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Save.Click
        If Not System.IO.Directory.Exists(MyPicturesFolder) Then
            System.IO.Directory.CreateDirectory(MyPicturesFolder)
        End If
        ' The name is fixed, so every capture targets the same path.
        Dim FileName As String = "CusPhoto.jpg"
        Dim SaveTo As String = System.IO.Path.Combine(MyPicturesFolder, FileName)
        cam.SaveCurrentFrame(SaveTo, Imaging.ImageFormat.Jpeg)
    End Sub

    Private Sub PictureBox1_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox1.SizeChanged
        ' Keeps the preview filling the picture box.
        cam.ResizeWindow(0, 0, PictureBox1.ClientSize.Width, PictureBox1.ClientSize.Height)

        ' Despite its name this is each side panel's width: a 640x480 box gives (640-480)/2 = 160,
        ' leaving a 480x480 square between the two panels.
        Dim Height As Integer = (PictureBox1.Width - PictureBox1.Height) / 2
        pnlGrid.Top = PictureBox1.Top
        pnlGrid1.Top = PictureBox1.Top
        pnlGrid.Left = PictureBox1.Left
        pnlGrid.Width = Height
        pnlGrid1.Width = Height
        pnlGrid1.Left = PictureBox1.Right - Height

        pnlGrid.Height = PictureBox1.Height
        pnlGrid1.Height = PictureBox1.Height
    End Sub

    Private Sub cam_FrameSaved(ByVal capImage As System.Drawing.Bitmap, ByVal imgPath As String) Handles cam.FrameSaved
        'Crop Image
        Dim imgROI As New Rectangle(FrWidth / 5, 0, FrWidth - ((FrWidth / 5) * 2), FrHeight)
        ' The region skips a fifth of the width on each side: for 640x480 it starts at x=128 and
        ' is 640-256 = 384 wide and 480 high.
        Dim capImageCrop As Bitmap = New Bitmap(imgROI.Width, imgROI.Height)

        Using gr As Graphics = Graphics.FromImage(capImageCrop)
            gr.DrawImage(capImage, New Rectangle(0, 0, imgROI.Width, imgROI.Height), imgROI, GraphicsUnit.Pixel)
            ' The source frame is disposed as soon as it has been drawn into the crop.
            capImage.Dispose()
        End Using
        ' This Bitmap constructor scales the crop to the photo box's client size; the crop itself
        ' is then disposed.
        customer1.CusPhoto.Image = New Bitmap(capImageCrop, customer1.CusPhoto.ClientSize)
        capImageCrop.Dispose()
        customer1.CusPhoto.Tag = "ImageSaved"
        If customer1.CusPhoto.Tag <> "ImageSaved" Then
            customer1.CusPhoto.Tag = "Cancel"
            customer1.CusPhoto.Image = My.Resources.NoImageAvailiable
        End If
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Only when no photo was stored is the placeholder set and the tag marked Cancel, so a
        ' captured photo survives closing.
        If customer1.CusPhoto.Tag <> "ImageSaved" Then
            customer1.CusPhoto.Tag = "Cancel"
            customer1.CusPhoto.Image = My.Resources.NoImageAvailiable
            customer1.BtnSave.Text = "&Edit Customer"
            customer1.btnSaveCus.Text = "&Edit Customer"
        End If
        Me.Close()
    End Sub
End Class
