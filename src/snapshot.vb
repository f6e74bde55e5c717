Imports Lumenera.USB.api
Imports Lumenera.USB.dll
Imports System.Threading
Imports System.Runtime.InteropServices

Partial Public Class snapshot
    Inherits System.Windows.Forms.Form

    Public hCam As IntPtr
    Public hCamCam2 As IntPtr
    ''' <summary>
    ''' Holds the last snapshot. It is Nothing until one is taken, and SaveBtn_Click does nothing
    ''' while it is Nothing.
    ''' </summary>
    Private rgbImage As Byte()
    Private rgbImageCam2 As Byte()
    ''' <summary>
    ''' The last snapshots' raw data and its size in bytes, for each camera.
    ''' </summary>
    Private rawImage, rawImageCam2 As Byte()
    Private sizeImage, sizeImageCam2 As Integer
    ''' <summary>
    ''' Set only after a preview starts, and cleared only after it stops without error.
    ''' </summary>
    Private previewing As Boolean
    Private previewingCam2 As Boolean
    ''' <summary>
    ''' These flags decide whether colour gains are written and white balance is offered. Camera 2's
    ''' flag, like camera 1's, is set on connect from CAMERA_TYPE.
    ''' </summary>
    Private isCameraPage1Mono As Boolean
    Private isCameraPage2Mono As Boolean
    Private camera1Callback As LucamRgbPreviewCallback = AddressOf Camera1Frame
    Private camera2Callback As LucamRgbPreviewCallback = AddressOf Camera2Frame
    ''' <summary>
    ''' Returned by LucamAddRgbPreviewCallback and needed to remove the same callback on stop.
    ''' </summary>
    Private camera1CallbackHandle, camera2CallbackHandle As Integer
    ''' <summary>
    ''' Reset to 0 each time a preview starts.
    ''' </summary>
    Private camera1FrameCounter, camera2FrameCounter As Integer

    Friend WithEvents PreviewBtn As System.Windows.Forms.Button
    Friend WithEvents WhiteBalanceBtn As System.Windows.Forms.Button
    Friend WithEvents ImageFormatGB As System.Windows.Forms.GroupBox
    Friend WithEvents XTB As System.Windows.Forms.TextBox
    Friend WithEvents YTB As System.Windows.Forms.TextBox
    Friend WithEvents SubTB As System.Windows.Forms.TextBox
    Friend WithEvents WidthTB As System.Windows.Forms.TextBox
    Friend WithEvents HeightTB As System.Windows.Forms.TextBox
    Friend WithEvents PixelFormatGB As System.Windows.Forms.GroupBox
    Friend WithEvents Pf16RB As System.Windows.Forms.RadioButton
    Friend WithEvents Pf8RB As System.Windows.Forms.RadioButton
    Friend WithEvents fileNameTB As System.Windows.Forms.TextBox
    Friend WithEvents GainBlueTB As System.Windows.Forms.TextBox
    Friend WithEvents GainGreen2TB As System.Windows.Forms.TextBox
    Friend WithEvents GainGreen1TB As System.Windows.Forms.TextBox
    Friend WithEvents GainRedTB As System.Windows.Forms.TextBox
    Friend WithEvents GainTB As System.Windows.Forms.TextBox
    Friend WithEvents ExposureTB As System.Windows.Forms.TextBox
    Friend WithEvents SnapshotBtn As System.Windows.Forms.Button
    Friend WithEvents DigitalGainTB As System.Windows.Forms.TextBox
    Friend WithEvents DigitalRedTB As System.Windows.Forms.TextBox
    Friend WithEvents DigitalBlueTB As System.Windows.Forms.TextBox
    Friend WithEvents DigitalGreenTB As System.Windows.Forms.TextBox

    Private Sub ConnectBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConnectBtn.Click
        hCam = CamConnection(ConnectBtn, PreviewBtn, Convert.ToInt32(hCamTB.Text), hCam)

        ' check the type of the camera
        If hCam <> IntPtr.Zero Then
            Dim Cam1Type As Single
            Cam1Type = Lumenera.USB.api.GetProperty(hCam, LucamProperty.CAMERA_TYPE)

            If Cam1Type = 0 Then
                'gray scale camera
                isCameraPage1Mono = True
                GainRedTB.Enabled = False
                GainGreen1TB.Enabled = False
                GainGreen2TB.Enabled = False
                GainBlueTB.Enabled = False
                'flip for mono camera
                Lumenera.USB.api.SetProperty(hCam, Lumenera.USB.dll.LucamProperty.FLIPPING, LucamFlippingFormat.FLIP_VERTICAL)
            Else
                isCameraPage1Mono = False
                'color camera
                GainRedTB.Enabled = True
                GainGreen1TB.Enabled = True
                GainGreen2TB.Enabled = True
                GainBlueTB.Enabled = True
            End If

            refreshValue(hCam, Cam1TabPage)
        End If
    End Sub

    Private Sub ConnectCam2Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConnectCam2Btn.Click
        ' The current handle is passed in and the result replaces it. IntPtr.Zero afterwards means
        ' no connection, and the type check is skipped. Convert.ToInt32 throws on non-numeric text
        ' in hCamCam2TB.
        hCamCam2 = CamConnection(ConnectCam2Btn, PreviewCam2Btn, Convert.ToInt32(hCamCam2TB.Text), hCamCam2)

        ' check the type of the camera
        If hCamCam2 <> IntPtr.Zero Then
            Dim Cam2Type As Single
            Cam2Type = Lumenera.USB.api.GetProperty(hCamCam2, LucamProperty.CAMERA_TYPE)

            ' A CAMERA_TYPE of 0 is treated as monochrome: the colour gain boxes are disabled and
            ' the image is flipped vertically.
            If Cam2Type = 0 Then
                'gray scale camera
                isCameraPage2Mono = True
                RedGainCam2TB.Enabled = False
                Green1GainCam2TB.Enabled = False
                Green2GainCam2TB.Enabled = False
                BlueGainCam2TB.Enabled = False
                'flip for mono camera
                Lumenera.USB.api.SetProperty(hCamCam2, Lumenera.USB.dll.LucamProperty.FLIPPING, LucamFlippingFormat.FLIP_VERTICAL)
            Else
                isCameraPage2Mono = False
                'color camera
                RedGainCam2TB.Enabled = True
                Green1GainCam2TB.Enabled = True
                Green2GainCam2TB.Enabled = True
                BlueGainCam2TB.Enabled = True
            End If

            refreshValue(hCamCam2, Cam2TabPage)
        End If
    End Sub

    ''' <summary>
    ''' Without a connection, opens camera number cameraIndex on the interface that InterfaceGB
    ''' names; with one, closes it. Returns the new handle, IntPtr.Zero for no connection.
    ''' </summary>
    Private Function CamConnection(ByVal connectButton As Button, ByVal previewButton As Button, ByVal cameraIndex As Integer, ByVal currentHandle As IntPtr) As IntPtr
        If currentHandle = IntPtr.Zero Then
            If GigeRB.Checked Then
                LucamSelectExternInterface(LucamExternalInterface.External_Interface_Gige)
            Else
                LucamSelectExternInterface(LucamExternalInterface.External_Interface_Usb)
            End If
            currentHandle = CameraOpen(cameraIndex)
            If currentHandle = IntPtr.Zero Then
                MessageBox.Show("Error: Cannot open camera " + cameraIndex.ToString + ". " + LastErrorString())
                Return IntPtr.Zero
            End If
            connectButton.Text = "&Disconnect"
            previewButton.Enabled = True
        Else
            CameraClose(currentHandle)
            currentHandle = IntPtr.Zero
            connectButton.Text = "&Connect"
            previewButton.Enabled = False
        End If
        Return currentHandle
    End Function

    ''' <summary>
    ''' Shows the camera's exposure, gains and image format on its page (Cam1TabPage or
    ''' Cam2TabPage); "----" where the camera can't give a value.
    ''' </summary>
    Private Sub refreshValue(ByVal camHandle As IntPtr, ByVal tabPage As TabPage)
        Dim properties() As LucamProperty = {LucamProperty.EXPOSURE, LucamProperty.GAIN, LucamProperty.GAIN_RED, LucamProperty.GAIN_GREEN_B, LucamProperty.GAIN_GREEN_R, LucamProperty.GAIN_BLUE, LucamProperty.DIGITALGAIN, LucamProperty.DIGITAL_RED, LucamProperty.DIGITAL_GREEN, LucamProperty.DIGITAL_BLUE}
        Dim propertyBoxes() As TextBox = {ExposureTB, GainTB, GainRedTB, GainGreen1TB, GainGreen2TB, GainBlueTB, DigitalGainTB, DigitalRedTB, DigitalGreenTB, DigitalBlueTB}
        Dim formatBoxes() As TextBox = {XTB, YTB, WidthTB, HeightTB, SubTB}
        Dim pf8 As RadioButton = Pf8RB
        Dim pf16 As RadioButton = Pf16RB
        If tabPage Is Cam2TabPage Then
            propertyBoxes = {ExposureCam2TB, GainCam2TB, RedGainCam2TB, Green1GainCam2TB, Green2GainCam2TB, BlueGainCam2TB, DigitalGainCam2TB, RedCam2TB, GreenCam2TB, BlueCam2TB}
            formatBoxes = {XCam2TB, YCam2TB, WidthCam2TB, HeightCam2TB, SubCam2TB}
            pf8 = Pf8Cam2RB
            pf16 = Pf16Cam2RB
        End If

        For i = 0 To properties.Length - 1
            Try
                propertyBoxes(i).Text = GetProperty(camHandle, properties(i)).ToString
            Catch ex As Exception
                propertyBoxes(i).Text = "----"
            End Try
        Next

        Try
            Dim format As LucamFrameFormat = GetFormat(camHandle)
            Dim values() As Integer = {format.X, format.Y, format.Width, format.Height, format.SubSampleX}
            For i = 0 To formatBoxes.Length - 1
                formatBoxes(i).Text = values(i).ToString
            Next
            pf16.Checked = (format.PixelFormat = LucamPixelFormat.PF_16)
            pf8.Checked = Not pf16.Checked
        Catch ex As Exception
            For Each box As TextBox In formatBoxes
                box.Text = "----"
            Next
        End Try
    End Sub

    Private Sub Preview(ByVal previewButton As Button, ByVal camHandle As IntPtr)
        Dim isPreview As Boolean
        ' The caption is the preview state: "&Preview" takes the start branch and any other
        ' caption takes the stop branch. Changing this caption text changes which branch runs.
        If previewButton.Text = "&Preview" Then
            ' start preview video
            If previewButton.Name = "PreviewBtn" Then
                camera1FrameCounter = 0
                ' The returned handle is kept for LucamRemoveRgbPreviewCallback when preview
                ' stops. The delegate is held in a field, which keeps it reachable while native
                ' code may call it.
                camera1CallbackHandle = LucamAddRgbPreviewCallback(camHandle, camera1Callback, IntPtr.Zero, LucamPixelFormat.PF_24)
                'since preview is always at the back of other controls we set it to rear panel this function
                ' will allocate the display window and start streaming
                isPreview = LucamStreamVideoControl(camHandle, LucamStreamMode.START_DISPLAY, PreviewPanel.Handle)
                ' UpdateBtn_Click writes the video format only while one of these group boxes is
                ' enabled, so disabling them while preview runs keeps format changes from being
                ' sent during camera 1 preview.
                ImageFormatGB.Enabled = Not isPreview
                PixelFormatGB.Enabled = Not isPreview
            End If
            If previewButton.Name = "PreviewCam2Btn" Then
                camera2FrameCounter = 0
                camera2CallbackHandle = LucamAddRgbPreviewCallback(camHandle, camera2Callback, IntPtr.Zero, LucamPixelFormat.PF_24)
                'since preview is always at the back of other controls we set it to rear panel this function
                ' will allocate the display window and start streaming
                isPreview = LucamStreamVideoControl(camHandle, LucamStreamMode.START_DISPLAY, PreviewCam2Panel.Handle)
            End If

            Me.Activate()

            ' Returns before the flags and caption change, so the form still treats the camera as
            ' not previewing.
            If isPreview = False Then
                ' The callback added above is removed, so a later start does not add a second one.
                LucamRemoveRgbPreviewCallback(camHandle, If(previewButton.Name = "PreviewBtn", camera1CallbackHandle, camera2CallbackHandle))
                MessageBox.Show("Error: Cannot start video Preview")
                Exit Sub
            End If

            If previewButton.Name = "PreviewBtn" Then
                SnapshotBtn.Enabled = False
                If isCameraPage1Mono = False Then
                    'no white balance for mono camera
                    WhiteBalanceBtn.Enabled = True
                End If
                previewing = True
            End If
            If previewButton.Name = "PreviewCam2Btn" Then
                ' Snapshots stay disabled while previewing, and white balance is enabled only for
                ' colour cameras.
                SnapshotCam2Btn.Enabled = False
                If isCameraPage2Mono = False Then
                    'no white balance for mono camera
                    WhiteBalanceCam2Btn.Enabled = True
                End If
                previewingCam2 = True
            End If
            ' The caption changes only after a successful start, so a failed start leaves it at
            ' "&Preview" and the next click tries to start again.
            previewButton.Text = "Sto&p"
        Else 'the preview button has been clicked to stop preview video
            If previewButton.Name = "PreviewBtn" Then
                ' setting the stream mode to LUCAM_OFF will stop preview and free the display buffer
                isPreview = LucamStreamVideoControl(camHandle, LucamStreamMode.STOP_STREAMING, PreviewPanel.Handle)

                ' MUST give camera a chance to process the stop request.
                ' SHOULD at least pause main thread for 5-500 ms recovery time depending on the system CPU and video mode
                Thread.Sleep(200)

                ' This uses the handle saved at start and runs only after streaming has been
                ' stopped and the 200 ms pause has passed.
                LucamRemoveRgbPreviewCallback(camHandle, camera1CallbackHandle)

                ' Rather than issue a stop request (5-500ms  recovery time) just to destroy the display window,
                ' it is more efficient to destroy the display window on application exit
                ' This function is still provided for those who want to use it.
                ' In this case, it is mandatory that the user pauses the main thread for 5-500 ms
                ' giving the camera a chance to process its internal stop request.
                isPreview = LucamDestroyDisplayWindow(camHandle)
                ImageFormatGB.Enabled = True
                PixelFormatGB.Enabled = True
            End If

            If previewButton.Name = "PreviewCam2Btn" Then
                ' setting the stream mode to LUCAM_OFF will stop preview and free the display buffer
                isPreview = LucamStreamVideoControl(camHandle, LucamStreamMode.STOP_STREAMING, PreviewCam2Panel.Handle)

                ' MUST give camera a chance to process the stop request.
                ' SHOULD at least pause main thread for 5-500 ms recovery time depending on the system CPU and video mode
                Thread.Sleep(200)

                LucamRemoveRgbPreviewCallback(camHandle, camera2CallbackHandle)

                ' Rather than issue a stop request (5-500ms  recovery time) just to destroy the display window,
                ' it is more efficient to destroy the display window on application exit
                ' This function is still provided for those who want to use it.
                ' In this case, it is mandatory that the user pauses the main thread for 5-500 ms
                ' giving the camera a chance to process its internal stop request.
                isPreview = LucamDestroyDisplayWindow(camHandle)
            End If

            ' By now isPreview holds only the LucamDestroyDisplayWindow result, because it
            ' overwrote the stop result. On failure the caption stays "Sto&p" and the previewing
            ' flag stays True.
            If isPreview = False Then
                MessageBox.Show("Error: Cannot stop video Preview")
                Exit Sub
            End If

            If previewButton.Name = "PreviewBtn" Then
                SnapshotBtn.Enabled = True
                WhiteBalanceBtn.Enabled = False
                previewing = False
                PixelFormatGB.Enabled = True
                ImageFormatGB.Enabled = True
            End If
            If previewButton.Name = "PreviewCam2Btn" Then
                SnapshotCam2Btn.Enabled = True
                WhiteBalanceCam2Btn.Enabled = False
                previewingCam2 = False
                PixelFormatCam2GB.Enabled = True
                ImageFormatCam2GB.Enabled = True
            End If
            previewButton.Text = "&Preview"
        End If
    End Sub
    Private Sub PreviewBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewBtn.Click
        Preview(PreviewBtn, hCam)
    End Sub
    Private Sub PreviewCam2Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviewCam2Btn.Click
        Preview(PreviewCam2Btn, hCamCam2)
    End Sub

    Private Sub WhiteBalanceBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WhiteBalanceBtn.Click
        Dim result As Boolean
        Try
            Dim i = 0
            ' Four one-shot passes and four digital passes, each followed by a 500 ms pause, block
            ' the UI thread for about 4 seconds.
            For i = 0 To 3
                ' the API Call could improve the accuracy of the white balance 
                OneShotAutoWhiteBalance(hCam)
                Thread.Sleep(500)
            Next

            Dim j = 0
            For j = 0 To 3
                ' The region comes from the camera 1 text boxes. "----" or other non-numeric text
                ' throws FormatException, which the Catch below reports as a white balance
                ' failure.
                result = LucamDigitalWhiteBalance(hCam, Convert.ToInt32(XTB.Text), Convert.ToInt32(YTB.Text), Convert.ToInt32(WidthTB.Text), Convert.ToInt32(HeightTB.Text))
                Thread.Sleep(500)
            Next
        Catch ex As Exception
            MessageBox.Show("Error: Failed to perform white balancing.")
            Exit Sub
        End Try
        ' Only the fourth digital white balance call decides success. Results of earlier calls in
        ' the loop are overwritten.
        If result = False Then
            MessageBox.Show("Error: Failed to perform Digital white balancing.")
            Exit Sub
        End If
        ' after white balance the gain should be different in RGB values
        refreshValue(hCam, Cam1TabPage)
    End Sub

    Private Sub WhiteBalanceCam2Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WhiteBalanceCam2Btn.Click
        Dim result As Boolean
        Try
            Dim i = 0
            For i = 0 To 3
                ' the API Call could improve the accuracy of the white balance 
                OneShotAutoWhiteBalance(hCamCam2)
                Thread.Sleep(500)
            Next

            Dim j = 0
            For j = 0 To 3
                result = LucamDigitalWhiteBalance(hCamCam2, Convert.ToInt32(XCam2TB.Text), Convert.ToInt32(YCam2TB.Text), Convert.ToInt32(WidthCam2TB.Text), Convert.ToInt32(HeightCam2TB.Text))
                Thread.Sleep(500)
            Next
        Catch ex As Exception
            MessageBox.Show("Error: Failed to perform white balancing.")
            Exit Sub
        End Try
        If result = False Then
            MessageBox.Show("Error: Failed to perform Digital white balancing.")
            Exit Sub
        End If
        ' after white balance the gain should be different in RGB values
        refreshValue(hCamCam2, Cam2TabPage)
    End Sub

    Private Sub RefreshBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshBtn.Click
        refreshValue(hCam, Cam1TabPage)
    End Sub
    Private Sub RefreshCam2Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RefreshCam2Btn.Click
        refreshValue(hCamCam2, Cam2TabPage)
    End Sub

    Private Sub UpdateBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateBtn.Click

        Dim myVideoFormat As LucamFrameFormat
        Dim isEnableAEC As Boolean
        Dim frameRate As Single

        isEnableAEC = False
        If AECEnableCB.Checked Then
            isEnableAEC = True
        End If

        ' Lumenera STCamera forbid API calls from enabling Exposure BestFit and AEC at the same time.

        If ExposureTB.Text <> "----" Then
            ' The arguments are the target, the exposure, the target's upper bound from
            ' TargetUD.Maximum, and whether AEC is enabled.
            If autoexpose(hCam, Convert.ToInt32(TargetUD.Value), Convert.ToSingle(ExposureTB.Text), Convert.ToInt32(TargetUD.Maximum), isEnableAEC) = False Then
                MessageBox.Show("Error: Cannot write exposure value.")
            End If
        Else ' re-enable Exposure BestFit
            ' "----" in the exposure box writes EXPOSURE 0 with DEFAULT_FLAG instead of calling
            ' autoexpose.
            SetProperty(hCam, LucamProperty.EXPOSURE, 0, LucamPropertyFlag.DEFAULT_FLAG)
        End If

        ' change other video format

        If (PixelFormatGB.Enabled Or ImageFormatGB.Enabled) Then
            ' read back video Format
            myVideoFormat = GetFormat(hCam)
            ' The current frame rate is read back and passed unchanged to LucamSetFormat, so a
            ' format change keeps the same rate.
            frameRate = GetFrameRate(hCam)

            ' Each field is reset to 0 first, so a "----" box sends 0 rather than the value read
            ' back from the camera.
            myVideoFormat.Width = 0
            If WidthTB.Text <> "----" Then
                myVideoFormat.Width = Convert.ToInt32(WidthTB.Text)
            End If

            myVideoFormat.Height = 0
            If HeightTB.Text <> "----" Then
                myVideoFormat.Height = Convert.ToInt32(HeightTB.Text)
            End If

            myVideoFormat.X = 0
            If XTB.Text <> "----" Then
                myVideoFormat.X = Convert.ToInt32(XTB.Text)
            End If

            myVideoFormat.Y = 0
            If YTB.Text <> "----" Then
                myVideoFormat.Y = Convert.ToInt32(YTB.Text)
            End If

            myVideoFormat.SubSampleX = 0
            myVideoFormat.SubSampleY = 0
            If SubTB.Text <> "----" Then
                ' One box sets both axes, so subsampling is always the same horizontally and
                ' vertically.
                myVideoFormat.SubSampleX = Convert.ToInt16(SubTB.Text)
                myVideoFormat.SubSampleY = Convert.ToInt16(SubTB.Text)
            End If

            ' This stays PF_8 unless the 16-bit button is checked; Pf8RB is not consulted here.
            myVideoFormat.PixelFormat = LucamPixelFormat.PF_8
            If Pf16RB.Checked Then
                myVideoFormat.PixelFormat = LucamPixelFormat.PF_16
            End If

            ' Set Video format
            Dim result As Boolean
            result = LucamSetFormat(hCam, myVideoFormat, frameRate)
            If result = False Then
                MessageBox.Show("Error: cannot write video format.")
            End If ' if unable to set video format.
        End If ' if video format has changed
        ' update other camera properties
        ' do not fail if any of these api calls return errors
        ' Gain 
        Try
            ' Each property write sits in its own Try, so one failure shows a message and the
            ' remaining writes still run. A "----" box writes 0.
            If GainTB.Text = "----" Then
                SetProperty(hCam, LucamProperty.GAIN, 0, LucamPropertyFlag.DEFAULT_FLAG)
            Else
                SetProperty(hCam, LucamProperty.GAIN, Convert.ToSingle(GainTB.Text), LucamPropertyFlag.DEFAULT_FLAG)
            End If
        Catch ex As Exception
            MessageBox.Show("Error: Cannot write Gain.")
        End Try
        ' gain blue
        If isCameraPage1Mono = False Then
            ' Per-colour analog gains are written only when camera 1 is not flagged as mono.
            Try
                If GainBlueTB.Text = "----" Then
                    SetProperty(hCam, LucamProperty.GAIN_BLUE, 0, LucamPropertyFlag.DEFAULT_FLAG)
                Else
                    SetProperty(hCam, LucamProperty.GAIN_BLUE, Convert.ToSingle(GainBlueTB.Text), LucamPropertyFlag.DEFAULT_FLAG)
                End If
            Catch ex As Exception
                MessageBox.Show("Error: Cannot write Blue Gain.")
            End Try

            ' gain green1
            Try
                If GainGreen1TB.Text = "----" Then
                    ' Green 1 maps to GAIN_GREEN_B and green 2 maps to GAIN_GREEN_R. Swapping the
                    ' text boxes swaps the two green channels.
                    SetProperty(hCam, LucamProperty.GAIN_GREEN_B, 0, LucamPropertyFlag.DEFAULT_FLAG)
                Else
                    SetProperty(hCam, LucamProperty.GAIN_GREEN_B, Convert.ToSingle(GainGreen1TB.Text), LucamPropertyFlag.DEFAULT_FLAG)
                End If
            Catch ex As Exception
                MessageBox.Show("Error: Cannot Write green 1  Gain.")

            End Try

            ' gain green2
            Try
                If GainGreen2TB.Text = "----" Then
                    SetProperty(hCam, LucamProperty.GAIN_GREEN_R, 0, LucamPropertyFlag.DEFAULT_FLAG)
                Else
                    SetProperty(hCam, LucamProperty.GAIN_GREEN_R, Convert.ToSingle(GainGreen2TB.Text), LucamPropertyFlag.DEFAULT_FLAG)
                End If
            Catch ex As Exception
                MessageBox.Show("Error: Cannot write Green 2  Gain.")
            End Try

            ' gain red
            Try
                If GainRedTB.Text = "----" Then
                    SetProperty(hCam, LucamProperty.GAIN_RED, 0, LucamPropertyFlag.DEFAULT_FLAG)
                Else
                    SetProperty(hCam, LucamProperty.GAIN_RED, Convert.ToSingle(GainRedTB.Text), LucamPropertyFlag.DEFAULT_FLAG)
                End If
            Catch ex As Exception
                MessageBox.Show("Error: Cannot write red Gain.")
            End Try
        End If

        ' digital Gain
        Try
            If DigitalGainTB.Text = "----" Then
                SetProperty(hCam, LucamProperty.DIGITALGAIN, 0, LucamPropertyFlag.DEFAULT_FLAG)
            Else
                SetProperty(hCam, LucamProperty.DIGITALGAIN, Convert.ToSingle(DigitalGainTB.Text), LucamPropertyFlag.DEFAULT_FLAG)
            End If
        Catch ex As Exception
            MessageBox.Show("Error: Cannot write digital gain to camera.")
        End Try

        ' digital red gain
        Try
            If DigitalRedTB.Text = "----" Then
                SetProperty(hCam, LucamProperty.DIGITAL_RED, 0, LucamPropertyFlag.DEFAULT_FLAG)
            Else
                SetProperty(hCam, LucamProperty.DIGITAL_RED, Convert.ToSingle(DigitalRedTB.Text), LucamPropertyFlag.DEFAULT_FLAG)
            End If
        Catch ex As Exception
            MessageBox.Show("Error: Cannot write digital red gain to camera.")
        End Try

        ' digital green gain
        Try
            If DigitalGreenTB.Text = "----" Then
                SetProperty(hCam, LucamProperty.DIGITAL_GREEN, 0, LucamPropertyFlag.DEFAULT_FLAG)
            Else
                SetProperty(hCam, LucamProperty.DIGITAL_GREEN, Convert.ToSingle(DigitalGreenTB.Text), LucamPropertyFlag.DEFAULT_FLAG)
            End If
        Catch ex As Exception
            MessageBox.Show("Error: Cannot write digital green gain to camera.")
        End Try

        'digital blue gain
        Try
            If DigitalBlueTB.Text = "----" Then
                SetProperty(hCam, LucamProperty.DIGITAL_BLUE, 0, LucamPropertyFlag.DEFAULT_FLAG)
            Else
                SetProperty(hCam, LucamProperty.DIGITAL_BLUE, Convert.ToSingle(DigitalBlueTB.Text), LucamPropertyFlag.DEFAULT_FLAG)
            End If
        Catch ex As Exception
            MessageBox.Show("Error: Cannot write digital blue gain to camera.")
        End Try

        ' Update screen value to indicate values set in camera
        refreshValue(hCam, Cam1TabPage)

    End Sub

    Private Sub UpdateCam2Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateCam2Btn.Click

        Dim myVideoFormat As LucamFrameFormat
        Dim isEnableAEC As Boolean
        Dim frameRate As Single

        ' The Auto Expose box is camera 2's target: AEC is on where it is 0 or more.
        Dim target As Integer = Convert.ToInt32(AutoExpCam2TB.Text)
        isEnableAEC = target >= 0

        If ExposureCam2TB.Text <> "----" Then
            If autoexpose(hCamCam2, target, Convert.ToSingle(ExposureCam2TB.Text), 255, isEnableAEC) = False Then
                MessageBox.Show("Error: Cannot write exposure value.")
            End If
        Else ' re-enable Exposure BestFit
            SetProperty(hCamCam2, LucamProperty.EXPOSURE, 0, LucamPropertyFlag.DEFAULT_FLAG)
        End If

        If (PixelFormatCam2GB.Enabled Or ImageFormatCam2GB.Enabled) Then
            myVideoFormat = GetFormat(hCamCam2)
            frameRate = GetFrameRate(hCamCam2)

            myVideoFormat.Width = 0
            If WidthCam2TB.Text <> "----" Then
                myVideoFormat.Width = Convert.ToInt32(WidthCam2TB.Text)
            End If

            myVideoFormat.Height = 0
            If HeightCam2TB.Text <> "----" Then
                myVideoFormat.Height = Convert.ToInt32(HeightCam2TB.Text)
            End If

            myVideoFormat.X = 0
            If XCam2TB.Text <> "----" Then
                myVideoFormat.X = Convert.ToInt32(XCam2TB.Text)
            End If

            myVideoFormat.Y = 0
            If YCam2TB.Text <> "----" Then
                myVideoFormat.Y = Convert.ToInt32(YCam2TB.Text)
            End If

            myVideoFormat.SubSampleX = 0
            myVideoFormat.SubSampleY = 0
            If SubCam2TB.Text <> "----" Then
                myVideoFormat.SubSampleX = Convert.ToInt16(SubCam2TB.Text)
                myVideoFormat.SubSampleY = Convert.ToInt16(SubCam2TB.Text)
            End If

            myVideoFormat.PixelFormat = LucamPixelFormat.PF_8
            If Pf16Cam2RB.Checked Then
                myVideoFormat.PixelFormat = LucamPixelFormat.PF_16
            End If

            Dim result As Boolean
            result = LucamSetFormat(hCamCam2, myVideoFormat, frameRate)
            If result = False Then
                MessageBox.Show("Error: cannot write video format.")
            End If ' if unable to set video format.
        End If ' if video format has changed
        Try
            If GainCam2TB.Text = "----" Then
                SetProperty(hCamCam2, LucamProperty.GAIN, 0, LucamPropertyFlag.DEFAULT_FLAG)
            Else
                SetProperty(hCamCam2, LucamProperty.GAIN, Convert.ToSingle(GainCam2TB.Text), LucamPropertyFlag.DEFAULT_FLAG)
            End If
        Catch ex As Exception
            MessageBox.Show("Error: Cannot write Gain.")
        End Try
        If isCameraPage2Mono = False Then
            Try
                If BlueGainCam2TB.Text = "----" Then
                    SetProperty(hCamCam2, LucamProperty.GAIN_BLUE, 0, LucamPropertyFlag.DEFAULT_FLAG)
                Else
                    SetProperty(hCamCam2, LucamProperty.GAIN_BLUE, Convert.ToSingle(BlueGainCam2TB.Text), LucamPropertyFlag.DEFAULT_FLAG)
                End If
            Catch ex As Exception
                MessageBox.Show("Error: Cannot write Blue Gain.")
            End Try

            Try
                If Green1GainCam2TB.Text = "----" Then
                    SetProperty(hCamCam2, LucamProperty.GAIN_GREEN_B, 0, LucamPropertyFlag.DEFAULT_FLAG)
                Else
                    SetProperty(hCamCam2, LucamProperty.GAIN_GREEN_B, Convert.ToSingle(Green1GainCam2TB.Text), LucamPropertyFlag.DEFAULT_FLAG)
                End If
            Catch ex As Exception
                MessageBox.Show("Error: Cannot Write green 1  Gain.")
            End Try

            Try
                If Green2GainCam2TB.Text = "----" Then
                    SetProperty(hCamCam2, LucamProperty.GAIN_GREEN_R, 0, LucamPropertyFlag.DEFAULT_FLAG)
                Else
                    SetProperty(hCamCam2, LucamProperty.GAIN_GREEN_R, Convert.ToSingle(Green2GainCam2TB.Text), LucamPropertyFlag.DEFAULT_FLAG)
                End If
            Catch ex As Exception
                MessageBox.Show("Error: Cannot write Green 2  Gain.")
            End Try

            Try
                If RedGainCam2TB.Text = "----" Then
                    SetProperty(hCamCam2, LucamProperty.GAIN_RED, 0, LucamPropertyFlag.DEFAULT_FLAG)
                Else
                    SetProperty(hCamCam2, LucamProperty.GAIN_RED, Convert.ToSingle(RedGainCam2TB.Text), LucamPropertyFlag.DEFAULT_FLAG)
                End If
            Catch ex As Exception
                MessageBox.Show("Error: Cannot write red Gain.")
            End Try
        End If

        Try
            If DigitalGainCam2TB.Text = "----" Then
                SetProperty(hCamCam2, LucamProperty.DIGITALGAIN, 0, LucamPropertyFlag.DEFAULT_FLAG)
            Else
                SetProperty(hCamCam2, LucamProperty.DIGITALGAIN, Convert.ToSingle(DigitalGainCam2TB.Text), LucamPropertyFlag.DEFAULT_FLAG)
            End If
        Catch ex As Exception
            MessageBox.Show("Error: Cannot write digital gain to camera.")
        End Try

        Try
            If RedCam2TB.Text = "----" Then
                SetProperty(hCamCam2, LucamProperty.DIGITAL_RED, 0, LucamPropertyFlag.DEFAULT_FLAG)
            Else
                SetProperty(hCamCam2, LucamProperty.DIGITAL_RED, Convert.ToSingle(RedCam2TB.Text), LucamPropertyFlag.DEFAULT_FLAG)
            End If
        Catch ex As Exception
            MessageBox.Show("Error: Cannot write digital red gain to camera.")
        End Try

        Try
            If GreenCam2TB.Text = "----" Then
                SetProperty(hCamCam2, LucamProperty.DIGITAL_GREEN, 0, LucamPropertyFlag.DEFAULT_FLAG)
            Else
                SetProperty(hCamCam2, LucamProperty.DIGITAL_GREEN, Convert.ToSingle(GreenCam2TB.Text), LucamPropertyFlag.DEFAULT_FLAG)
            End If
        Catch ex As Exception
            MessageBox.Show("Error: Cannot write digital green gain to camera.")
        End Try

        Try
            If BlueCam2TB.Text = "----" Then
                SetProperty(hCamCam2, LucamProperty.DIGITAL_BLUE, 0, LucamPropertyFlag.DEFAULT_FLAG)
            Else
                SetProperty(hCamCam2, LucamProperty.DIGITAL_BLUE, Convert.ToSingle(BlueCam2TB.Text), LucamPropertyFlag.DEFAULT_FLAG)
            End If
        Catch ex As Exception
            MessageBox.Show("Error: Cannot write digital blue gain to camera.")
        End Try

        refreshValue(hCamCam2, Cam2TabPage)

    End Sub

    Private Sub SaveBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveBtn.Click
        Dim dlgFileName As SaveFileDialog
        ' open a Save dialog
        ' this will allow users to specify the name for the file HERE

        ' check if there was a snapshot 
        If IsNothing(rgbImage) Then

        Else
            ' Let the user pick the file name
            ' if successful save the image

            ' first set default file extension and file name
            dlgFileName = New SaveFileDialog
            dlgFileName.InitialDirectory = "My Documents\My Pictures"
            dlgFileName.SupportMultiDottedExtensions = True
            dlgFileName.FileName = fileNameTB.Text

            ' 16-bit saves offer only TIFF and RAW, plus all files; 8-bit saves add BMP and JPG
            ' but drop the all-files entry.
            dlgFileName.Filter = "Image Files(*.TIFF;*.RAW)|*.TIFF;*.RAW|All files (*.*)|*.*"
            If Pf8RB.Checked Then
                dlgFileName.Filter = "Image Files(*.BMP;*.JPG;*.TIFF;*.RAW)|*.BMP;*.JPG;*.TIFF;*.RAW"
            End If
            dlgFileName.AddExtension = True

            ' open the dialog; a cancelled dialog saves nothing
            If dlgFileName.ShowDialog() <> DialogResult.OK Then Exit Sub

            ' After the user has selected the file name
            Dim result As Boolean
            If Pf8RB.Checked Then

                Dim savedFilePath As String
                savedFilePath = dlgFileName.FileName
                ' The chosen path is written back to the text box so the next save dialog starts
                ' with it.
                fileNameTB.Text = savedFilePath

                ' saving the image, note file type is often appended to the file name
                'in this case, .raw it actually saved as filename.RAW
                result = Lumenera.USB.dll.LucamSaveImageEx(hCam, Convert.ToInt32(Val(WidthTB.Text) / Val(SubTB.Text)), Convert.ToInt32(Val(HeightTB.Text) / Val(SubTB.Text)), LucamPixelFormat.PF_24, rgbImage, savedFilePath)
                If result = False Then
                    MessageBox.Show("Error: Cannot save image.")
                End If
            Else
                'save the 16 bit image of RGB
                Dim savedFilePath As String
                savedFilePath = dlgFileName.FileName
                fileNameTB.Text = savedFilePath

                ' PF_48 is six bytes per pixel, so the same 640 x 480 region needs 1,843,200
                ' bytes. The size comes from the same text boxes as in the 8-bit branch.
                result = Lumenera.USB.dll.LucamSaveImageEx(hCam, Convert.ToInt32(Val(WidthTB.Text) / Val(SubTB.Text)), Convert.ToInt32(Val(HeightTB.Text) / Val(SubTB.Text)), LucamPixelFormat.PF_48, rgbImage, savedFilePath)
                If result = False Then
                    MessageBox.Show("Error: Cannot save image.")
                End If
            End If

        End If

    End Sub

    Private Sub SaveCam2Btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveCam2Btn.Click
        Dim dlgFileName As SaveFileDialog
        If IsNothing(rgbImageCam2) Then
        Else
            dlgFileName = New SaveFileDialog
            dlgFileName.InitialDirectory = "My Documents\My Pictures"
            dlgFileName.SupportMultiDottedExtensions = True
            dlgFileName.FileName = FileNameCam2TB.Text

            dlgFileName.Filter = "Image Files(*.TIFF;*.RAW)|*.TIFF;*.RAW|All files (*.*)|*.*"
            If Pf8Cam2RB.Checked Then
                dlgFileName.Filter = "Image Files(*.BMP;*.JPG;*.TIFF;*.RAW)|*.BMP;*.JPG;*.TIFF;*.RAW"
            End If
            dlgFileName.AddExtension = True

            If dlgFileName.ShowDialog() <> DialogResult.OK Then Exit Sub

            Dim result As Boolean
            If Pf8Cam2RB.Checked Then
                Dim savedFilePath As String
                savedFilePath = dlgFileName.FileName
                FileNameCam2TB.Text = savedFilePath

                result = Lumenera.USB.dll.LucamSaveImageEx(hCamCam2, Convert.ToInt32(Val(WidthCam2TB.Text) / Val(SubCam2TB.Text)), Convert.ToInt32(Val(HeightCam2TB.Text) / Val(SubCam2TB.Text)), LucamPixelFormat.PF_24, rgbImageCam2, savedFilePath)
                If result = False Then
                    MessageBox.Show("Error: Cannot save image.")
                End If
            Else
                Dim savedFilePath As String
                savedFilePath = dlgFileName.FileName
                FileNameCam2TB.Text = savedFilePath

                result = Lumenera.USB.dll.LucamSaveImageEx(hCamCam2, Convert.ToInt32(Val(WidthCam2TB.Text) / Val(SubCam2TB.Text)), Convert.ToInt32(Val(HeightCam2TB.Text) / Val(SubCam2TB.Text)), LucamPixelFormat.PF_48, rgbImageCam2, savedFilePath)
                If result = False Then
                    MessageBox.Show("Error: Cannot save image.")
                End If
            End If
        End If
    End Sub

    Private Sub TestAutoExposureBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TestAutoExposureBtn.Click
        autoexpose(hCam, Convert.ToInt32(TargetUD.Value), Convert.ToSingle(ExposureTB.Text), Convert.ToInt32(TargetUD.Maximum), AECEnableCB.Checked)
        refreshValue(hCam, Cam1TabPage)
    End Sub

    ''' <summary>
    ''' Preview callbacks: they come on the camera's thread, so the count is shown through BeginInvoke.
    ''' </summary>
    Private Sub Camera1Frame(ByVal context As IntPtr, ByVal frame As Byte(), ByVal width As Integer, ByVal height As Integer)
        camera1FrameCounter += 1
        TBCamera1FrameCounter.BeginInvoke(New MethodInvoker(Sub() TBCamera1FrameCounter.Text = camera1FrameCounter.ToString))
    End Sub

    Private Sub Camera2Frame(ByVal context As IntPtr, ByVal frame As Byte(), ByVal width As Integer, ByVal height As Integer)
        camera2FrameCounter += 1
        TBCamera2FrameCounter.BeginInvoke(New MethodInvoker(Sub() TBCamera2FrameCounter.Text = camera2FrameCounter.ToString))
    End Sub

    Private Sub TimeoutTB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimeoutTB.TextChanged

    End Sub

    Private Sub hCamTB_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles hCamTB.TextChanged

    End Sub

    Private Sub Label26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label26.Click

    End Sub
End Class
