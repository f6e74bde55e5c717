' Takes still images from Lucam cameras and shows them in the form's two picture boxes. The
' dual-camera handler builds one snapshot settings record per camera from the form's text boxes.
' It runs each capture on its own thread through DualSnapshotThreads and busy-waits on both done
' flags. It then converts each raw buffer to a 24-bit or 48-bit RGB bitmap. The synchronous
' handler opens every attached camera with fixed 320x240 8-bit settings, captures all of them in
' one call, then converts and closes each. The remaining members run a repeated white-balance
' snapshot, stream video on a worker thread until it is interrupted, and set auto-exposure
' properties, sharing the form fields hCam, hCamCam2, rawImage, rgbImage and sizeImage.
Imports Lumenera.USB
Imports Lumenera.USB.dll
Imports System.Threading
Imports System.Drawing.Imaging
Partial Public Class snapshot
    Inherits System.Windows.Forms.Form
#Region "Snapshot Code"

    'This is the dual camera demo snapshot.
    Private Sub DualSnapshotBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SnapshotBtn.Click, SnapshotCam2Btn.Click
        ' Only DemosaicMethod and CorrectionMatrix are assigned on these two conversion
        ' structures; every other field keeps its default value. The handler runs for either
        ' button, and both cameras are captured each time.
        Dim conversion As LucamConversion
        Dim convert2 As LucamConversion
        Dim bd As BitmapData
        Dim bm As Bitmap
        Dim rect As Rectangle
        Dim framesuccess As Boolean
        ' A fresh instance per click means the buffers and done flags of an earlier click can
        ' never satisfy the wait loop below.
        Dim dualSnapshot As New DualSnapshotThreads
        dualSnapshot.cam1Done = False
        dualSnapshot.cam2Done = False

        ' hCam and hCamCam2 are form fields and must already hold open camera handles before this
        ' handler runs.
        dualSnapshot.cam1 = hCam
        dualSnapshot.cam2 = hCamCam2

        dualSnapshot.snapcam1.BufferLastFrame = False
        ' Convert.ToSingle and Convert.ToInt32 throw on text that is not a number. Nothing here
        ' catches that, so bad input ends the handler before either thread starts.
        dualSnapshot.snapcam1.Exposure = Convert.ToSingle(ExposureTB.Text)
        dualSnapshot.snapcam1.ExposureDelay = Convert.ToSingle(ExposureDelayTB.Text)
        dualSnapshot.snapcam1.Format.FlagsX = 0
        dualSnapshot.snapcam1.Format.FlagsY = 0
        dualSnapshot.snapcam1.Format.Height = Convert.ToInt32(HeightTB.Text)
        ' The pixel format chosen here also doubles the buffer size below and selects the 24-bit
        ' or 48-bit conversion path.
        dualSnapshot.snapcam1.Format.PixelFormat = LucamPixelFormat.PF_8

        If Pf16RB.Checked = True Then
            dualSnapshot.snapcam1.Format.PixelFormat = LucamPixelFormat.PF_16
        End If

        ' Both axes read the same SubTB box, so subsampling is always square. A value of 0 makes
        ' the Double divisions below give Infinity, which Convert.ToInt32 rejects with an
        ' OverflowException.
        dualSnapshot.snapcam1.Format.SubSampleX = Convert.ToInt16(SubTB.Text)
        dualSnapshot.snapcam1.Format.SubSampleY = Convert.ToInt16(SubTB.Text)
        dualSnapshot.snapcam1.Format.Width = Convert.ToInt32(WidthTB.Text)
        dualSnapshot.snapcam1.Format.X = Convert.ToInt32(XTB.Text)
        dualSnapshot.snapcam1.Format.Y = Convert.ToInt32(YTB.Text)
        dualSnapshot.snapcam1.Gain = Convert.ToSingle(GainTB.Text)
        dualSnapshot.snapcam1.GainBlue = Convert.ToSingle(GainBlueTB.Text)
        dualSnapshot.snapcam1.GainGrn1 = Convert.ToSingle(GainGreen1TB.Text)
        dualSnapshot.snapcam1.GainGrn2 = Convert.ToSingle(GainGreen2TB.Text)
        dualSnapshot.snapcam1.GainRed = Convert.ToSingle(GainRedTB.Text)
        dualSnapshot.snapcam1.ShutterType = 0
        dualSnapshot.snapcam1.StrobeDelay = Convert.ToSingle(StrobeDelayTB.Text)
        dualSnapshot.snapcam1.StrobeFlags = 0
        ' StrobeFlags is 1 when the box is checked and 0 otherwise; UseHwTrigger below follows
        ' TriggerCB the same way.
        If StrobeCB.Checked = True Then
            dualSnapshot.snapcam1.StrobeFlags = 1
        End If
        dualSnapshot.snapcam1.Timeout = Convert.ToSingle(TimeoutTB.Text)
        dualSnapshot.snapcam1.UseHwTrigger = False
        If TriggerCB.Checked = True Then
            dualSnapshot.snapcam1.UseHwTrigger = True
        End If

        ' Camera 2 is set up the same way as camera 1 but reads only the Cam2 controls, so the two
        ' cameras can differ in format, gains and timing.
        dualSnapshot.snapcam2.BufferLastFrame = False
        dualSnapshot.snapcam2.Exposure = Convert.ToSingle(ExposureCam2TB.Text)
        dualSnapshot.snapcam2.ExposureDelay = Convert.ToSingle(ExposureDelayCam2TB.Text)
        dualSnapshot.snapcam2.Format.FlagsX = 0
        dualSnapshot.snapcam2.Format.FlagsY = 0
        dualSnapshot.snapcam2.Format.Height = Convert.ToInt32(HeightCam2TB.Text)
        dualSnapshot.snapcam2.Format.PixelFormat = LucamPixelFormat.PF_8

        If Pf16Cam2RB.Checked = True Then
            dualSnapshot.snapcam2.Format.PixelFormat = LucamPixelFormat.PF_16
        End If

        dualSnapshot.snapcam2.Format.SubSampleX = Convert.ToInt16(SubCam2TB.Text)
        dualSnapshot.snapcam2.Format.SubSampleY = Convert.ToInt16(SubCam2TB.Text)
        dualSnapshot.snapcam2.Format.Width = Convert.ToInt32(WidthCam2TB.Text)
        dualSnapshot.snapcam2.Format.X = Convert.ToInt32(XCam2TB.Text)
        dualSnapshot.snapcam2.Format.Y = Convert.ToInt32(YCam2TB.Text)
        dualSnapshot.snapcam2.Gain = Convert.ToSingle(GainCam2TB.Text)
        dualSnapshot.snapcam2.GainBlue = Convert.ToSingle(BlueGainCam2TB.Text)
        dualSnapshot.snapcam2.GainGrn1 = Convert.ToSingle(Green1GainCam2TB.Text)
        dualSnapshot.snapcam2.GainGrn2 = Convert.ToSingle(Green2GainCam2TB.Text)
        dualSnapshot.snapcam2.GainRed = Convert.ToSingle(RedGainCam2TB.Text)
        dualSnapshot.snapcam2.ShutterType = 0
        dualSnapshot.snapcam2.StrobeDelay = Convert.ToSingle(StrobeDelayCam2TB.Text)
        dualSnapshot.snapcam2.StrobeFlags = 0
        If StrobeCam2CB.Checked = True Then
            dualSnapshot.snapcam2.StrobeFlags = 1
        End If
        dualSnapshot.snapcam2.Timeout = Convert.ToSingle(TimeoutCam2TB.Text)
        dualSnapshot.snapcam2.UseHwTrigger = False
        If TriggerCam2CB.Checked = True Then
            dualSnapshot.snapcam2.UseHwTrigger = True
        End If


        ' Both threads share one dualSnapshot instance. Each thread writes only its own buffer and
        ' done flag, so the two never write the same field.
        Dim thread1 As New System.Threading.Thread(AddressOf dualSnapshot.Cam1Snap)
        Dim thread2 As New System.Threading.Thread(AddressOf dualSnapshot.Cam2Snap)
        ' Camera 2 is started first. The order only decides which capture request is issued first;
        ' the UI thread waits for both.
        thread2.Start()
        thread1.Start()

        'test if all snapshot threads have completed
        Do While (dualSnapshot.cam1Done = False) Or (dualSnapshot.cam2Done = False)
        Loop
        ' Both flags are set in Finally blocks, so the wait loop also ends when a capture throws.
        ' Example: Width 640, Height 480, subsample 2 gives 320*240 = 76800 bytes, and PF_16
        ' doubles that to 153600.
        sizeImage = (Convert.ToInt32((dualSnapshot.snapcam1.Format.Width / dualSnapshot.snapcam1.Format.SubSampleX) * (dualSnapshot.snapcam1.Format.Height / dualSnapshot.snapcam1.Format.SubSampleY)))
        If dualSnapshot.snapcam1.Format.PixelFormat = LucamPixelFormat.PF_16 Then
            sizeImage = sizeImage * 2
        End If
        sizeImageCam2 = (Convert.ToInt32((dualSnapshot.snapcam2.Format.Width / dualSnapshot.snapcam2.Format.SubSampleX) * (dualSnapshot.snapcam2.Format.Height / dualSnapshot.snapcam2.Format.SubSampleY)))
        If dualSnapshot.snapcam2.Format.PixelFormat = LucamPixelFormat.PF_16 Then
            sizeImageCam2 = sizeImageCam2 * 2
        End If

        ' ReDim takes an upper bound, so each array gets one element more than the number given.
        ReDim rawImage(sizeImage)
        ' For PF_16, sizeImage is already doubled, so times 3 gives 6 bytes per pixel, which is
        ' what a 48-bit RGB frame needs.
        ReDim rgbImage(sizeImage * 3)
        ReDim rawImageCam2(sizeImageCam2)
        ReDim rgbImageCam2(sizeImageCam2 * 3)
        ' The raw arrays just sized are replaced by the buffers the threads returned. Those
        ' buffers are sized by the same formula in DualSnapshotThreads.Snap.
        rawImage = dualSnapshot.rawImageCam1
        rawImageCam2 = dualSnapshot.rawImageCam2
        'convert raw data to RGB and store into the rgbImage array
        Select Case DemosaicingMethodCB.SelectedIndex
            ' The combo order maps to demosaic methods. Any other index, including -1 when nothing
            ' is selected, falls back to DiscardGreen.
            Case 0
                conversion.DemosaicMethod = LucamDemosaicMethod.Downsample
            Case 1
                conversion.DemosaicMethod = LucamDemosaicMethod.BilinearInterpolation
            Case 2
                conversion.DemosaicMethod = LucamDemosaicMethod.DiscardGreen
            Case 3
                conversion.DemosaicMethod = LucamDemosaicMethod.SimpleMethodGrad
            Case 4
                conversion.DemosaicMethod = LucamDemosaicMethod.BetterMethodGrad
            Case Else
                conversion.DemosaicMethod = LucamDemosaicMethod.DiscardGreen
        End Select

        ' Indexes 0 to 6 pick a colour matrix. Anything else, including no selection, falls back
        ' to the identity matrix.
        Select Case ColorCorrectionMatrixCB.SelectedIndex
            Case 0
                conversion.CorrectionMatrix = LucamCorrectionMatrix.LucamDeviceToSrgb
            Case 1
                conversion.CorrectionMatrix = LucamCorrectionMatrix.LucamDeviceToAdobe
            Case 2
                conversion.CorrectionMatrix = LucamCorrectionMatrix.LucamIdentity
            Case 3
                conversion.CorrectionMatrix = LucamCorrectionMatrix.LucamDeviceToAppleRGB
            Case 4
                conversion.CorrectionMatrix = LucamCorrectionMatrix.LucamDeviceToeciRGB
            Case 5
                conversion.CorrectionMatrix = LucamCorrectionMatrix.LucamDeviceToColorMatch
            Case 6
                conversion.CorrectionMatrix = LucamCorrectionMatrix.LucamDeviceToBestRGB
            Case Else
                conversion.CorrectionMatrix = LucamCorrectionMatrix.LucamIdentity
        End Select

        ' Camera 2 uses its own combos and its own conversion structure, so its colour processing
        ' is independent of camera 1.
        Select Case DemosaicingCam2CB.SelectedIndex
            Case 0
                convert2.DemosaicMethod = LucamDemosaicMethod.Downsample
            Case 1
                convert2.DemosaicMethod = LucamDemosaicMethod.BilinearInterpolation
            Case 2
                convert2.DemosaicMethod = LucamDemosaicMethod.DiscardGreen
            Case 3
                convert2.DemosaicMethod = LucamDemosaicMethod.SimpleMethodGrad
            Case 4
                convert2.DemosaicMethod = LucamDemosaicMethod.BetterMethodGrad
            Case Else
                convert2.DemosaicMethod = LucamDemosaicMethod.DiscardGreen
        End Select
        Select Case ColorCorrectionMatrixCam2CB.SelectedIndex
            Case 0
                convert2.CorrectionMatrix = LucamCorrectionMatrix.LucamDeviceToSrgb
            Case 1
                convert2.CorrectionMatrix = LucamCorrectionMatrix.LucamDeviceToAdobe
            Case 2
                convert2.CorrectionMatrix = LucamCorrectionMatrix.LucamIdentity
            Case 3
                convert2.CorrectionMatrix = LucamCorrectionMatrix.LucamDeviceToAppleRGB
            Case 4
                convert2.CorrectionMatrix = LucamCorrectionMatrix.LucamDeviceToeciRGB
            Case 5
                convert2.CorrectionMatrix = LucamCorrectionMatrix.LucamDeviceToColorMatch
            Case 6
                convert2.CorrectionMatrix = LucamCorrectionMatrix.LucamDeviceToBestRGB
            Case Else
                convert2.CorrectionMatrix = LucamCorrectionMatrix.LucamIdentity
        End Select
        If dualSnapshot.snapcam1.Format.PixelFormat = LucamPixelFormat.PF_8 Then
            ' Width and height are the subsampled sizes, rounded by Convert.ToInt32 to the nearest
            ' even integer on a tie. For example, 641 / 2 = 320.5 becomes 320.
            framesuccess = dll.LucamConvertFrameToRgb24(hCam, rgbImage, rawImage, Convert.ToInt32(dualSnapshot.snapcam1.Format.Width / dualSnapshot.snapcam1.Format.SubSampleX), Convert.ToInt32(dualSnapshot.snapcam1.Format.Height / dualSnapshot.snapcam1.Format.SubSampleY), dualSnapshot.snapcam1.Format.PixelFormat, conversion)
            ' On failure the handler returns before either picture box is updated, and camera 2's
            ' frame is not converted.
            If Not framesuccess Then
                MessageBox.Show("Error: Cannot convert first camera Raw Image to RGB Image")
                Exit Sub
            End If
            bm = New Bitmap(Convert.ToInt32(dualSnapshot.snapcam1.Format.Width / dualSnapshot.snapcam1.Format.SubSampleX), Convert.ToInt32(dualSnapshot.snapcam1.Format.Height / dualSnapshot.snapcam1.Format.SubSampleY), PixelFormat.Format24bppRgb)
            ' The BitmapData created here is passed to the LockBits overload that fills a
            ' caller-supplied object.
            bd = New BitmapData
            rect = New Rectangle(0, 0, Convert.ToInt32(dualSnapshot.snapcam1.Format.Width / dualSnapshot.snapcam1.Format.SubSampleX), Convert.ToInt32(dualSnapshot.snapcam1.Format.Height / dualSnapshot.snapcam1.Format.SubSampleY))
            bd = bm.LockBits(rect, ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb, bd)
            ' Copies w*h*3 bytes straight to Scan0. For example, 320x240 gives 230400 bytes.
            System.Runtime.InteropServices.Marshal.Copy(rgbImage, 0, bd.Scan0, Convert.ToInt32((dualSnapshot.snapcam1.Format.Width / dualSnapshot.snapcam1.Format.SubSampleX) * (dualSnapshot.snapcam1.Format.Height / dualSnapshot.snapcam1.Format.SubSampleY) * 3))
            bm.UnlockBits(bd)
            ' The flip runs after UnlockBits because RotateFlip cannot act on a bitmap whose bits
            ' are still locked.
            bm.RotateFlip(RotateFlipType.RotateNoneFlipY)
        End If
        If dualSnapshot.snapcam1.Format.PixelFormat = LucamPixelFormat.PF_16 Then
            ' The 48-bit path reuses the same rgbImage array, which the PF_16 doubling has already
            ' made large enough.
            framesuccess = dll.LucamConvertFrameToRgb48(hCam, rgbImage, rawImage, Convert.ToInt32(dualSnapshot.snapcam1.Format.Width / dualSnapshot.snapcam1.Format.SubSampleX), Convert.ToInt32(dualSnapshot.snapcam1.Format.Height / dualSnapshot.snapcam1.Format.SubSampleY), dualSnapshot.snapcam1.Format.PixelFormat, conversion)
            If Not framesuccess Then
                MessageBox.Show("Error: Cannot convert Raw Image to RGB Image")
                Exit Sub
            End If
            bm = New Bitmap(Convert.ToInt32(dualSnapshot.snapcam1.Format.Width / dualSnapshot.snapcam1.Format.SubSampleX), Convert.ToInt32(dualSnapshot.snapcam1.Format.Height / dualSnapshot.snapcam1.Format.SubSampleY), PixelFormat.Format48bppRgb)
            bd = New BitmapData
            rect = New Rectangle(0, 0, Convert.ToInt32(dualSnapshot.snapcam1.Format.Width / dualSnapshot.snapcam1.Format.SubSampleX), Convert.ToInt32(dualSnapshot.snapcam1.Format.Height / dualSnapshot.snapcam1.Format.SubSampleY))
            bd = bm.LockBits(rect, ImageLockMode.ReadWrite, PixelFormat.Format48bppRgb, bd)
            ' 3 channels times 2 bytes gives 6 bytes per pixel; 320x240 gives 460800 bytes.
            System.Runtime.InteropServices.Marshal.Copy(rgbImage, 0, bd.Scan0, Convert.ToInt32((dualSnapshot.snapcam1.Format.Width / dualSnapshot.snapcam1.Format.SubSampleX) * (dualSnapshot.snapcam1.Format.Height / dualSnapshot.snapcam1.Format.SubSampleY) * 3 * 2))
            bm.UnlockBits(bd)
            bm.RotateFlip(RotateFlipType.RotateNoneFlipY)
        End If
        snapPB.BackgroundImageLayout = ImageLayout.Stretch
        ' The old background image is disposed before it is replaced, which releases its GDI+
        ' resources on every new snapshot.
        If snapPB.BackgroundImage IsNot Nothing Then snapPB.BackgroundImage.Dispose()
        snapPB.BackgroundImage = bm
        ' SaveBtn is enabled only once camera 1's image has actually been shown.
        SaveBtn.Enabled = True

        'convert 2nd cam raw data to RGB and store into the rgbImageCam2 array
        If dualSnapshot.snapcam2.Format.PixelFormat = LucamPixelFormat.PF_8 Then
            ' Camera 2 is converted with its own handle and convert2. A failure here leaves camera
            ' 1's new image already on screen.
            framesuccess = dll.LucamConvertFrameToRgb24(hCamCam2, rgbImageCam2, rawImageCam2, Convert.ToInt32(dualSnapshot.snapcam2.Format.Width / dualSnapshot.snapcam2.Format.SubSampleX), Convert.ToInt32(dualSnapshot.snapcam2.Format.Height / dualSnapshot.snapcam2.Format.SubSampleY), dualSnapshot.snapcam2.Format.PixelFormat, convert2)
            If Not framesuccess Then
                MessageBox.Show("Error: Cannot convert second camera Raw Image to RGB Image")
                Exit Sub
            End If
            bm = New Bitmap(Convert.ToInt32(dualSnapshot.snapcam2.Format.Width / dualSnapshot.snapcam2.Format.SubSampleX), Convert.ToInt32(dualSnapshot.snapcam2.Format.Height / dualSnapshot.snapcam2.Format.SubSampleY), PixelFormat.Format24bppRgb)
            bd = New BitmapData
            rect = New Rectangle(0, 0, Convert.ToInt32(dualSnapshot.snapcam2.Format.Width / dualSnapshot.snapcam2.Format.SubSampleX), Convert.ToInt32(dualSnapshot.snapcam2.Format.Height / dualSnapshot.snapcam2.Format.SubSampleY))
            bd = bm.LockBits(rect, ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb, bd)
            System.Runtime.InteropServices.Marshal.Copy(rgbImageCam2, 0, bd.Scan0, Convert.ToInt32((dualSnapshot.snapcam2.Format.Width / dualSnapshot.snapcam2.Format.SubSampleX) * (dualSnapshot.snapcam2.Format.Height / dualSnapshot.snapcam2.Format.SubSampleY) * 3))
            bm.UnlockBits(bd)
            bm.RotateFlip(RotateFlipType.RotateNoneFlipY)
        End If
        If dualSnapshot.snapcam2.Format.PixelFormat = LucamPixelFormat.PF_16 Then
            framesuccess = dll.LucamConvertFrameToRgb48(hCamCam2, rgbImageCam2, rawImageCam2, Convert.ToInt32(dualSnapshot.snapcam2.Format.Width / dualSnapshot.snapcam2.Format.SubSampleX), Convert.ToInt32(dualSnapshot.snapcam2.Format.Height / dualSnapshot.snapcam2.Format.SubSampleY), dualSnapshot.snapcam2.Format.PixelFormat, convert2)
            If Not framesuccess Then
                MessageBox.Show("Error: Cannot convert Raw Image to RGB Image")
                Exit Sub
            End If
            bm = New Bitmap(Convert.ToInt32(dualSnapshot.snapcam2.Format.Width / dualSnapshot.snapcam2.Format.SubSampleX), Convert.ToInt32(dualSnapshot.snapcam2.Format.Height / dualSnapshot.snapcam2.Format.SubSampleY), PixelFormat.Format48bppRgb)
            bd = New BitmapData
            rect = New Rectangle(0, 0, Convert.ToInt32(dualSnapshot.snapcam2.Format.Width / dualSnapshot.snapcam2.Format.SubSampleX), Convert.ToInt32(dualSnapshot.snapcam2.Format.Height / dualSnapshot.snapcam2.Format.SubSampleY))
            bd = bm.LockBits(rect, ImageLockMode.ReadWrite, PixelFormat.Format48bppRgb, bd)
            System.Runtime.InteropServices.Marshal.Copy(rgbImageCam2, 0, bd.Scan0, Convert.ToInt32((dualSnapshot.snapcam2.Format.Width / dualSnapshot.snapcam2.Format.SubSampleX) * (dualSnapshot.snapcam2.Format.Height / dualSnapshot.snapcam2.Format.SubSampleY) * 3 * 2))
            bm.UnlockBits(bd)
            bm.RotateFlip(RotateFlipType.RotateNoneFlipY)
        End If
        ' Camera 2's bitmap goes to Snap2PB, and its save button is enabled only after that.
        Snap2PB.BackgroundImageLayout = ImageLayout.Stretch
        If Snap2PB.BackgroundImage IsNot Nothing Then Snap2PB.BackgroundImage.Dispose()
        Snap2PB.BackgroundImage = bm
        SaveCam2Btn.Enabled = True
    End Sub




    ''' <summary>
    ''' Opens every attached camera, captures all of them in one synchronous call with fixed
    ''' settings, converts each frame, and shows the first two frames.
    ''' </summary>
    Private Sub SyncSnapshotBtn_Click(sender As System.Object, e As System.EventArgs) Handles SyncSnapshotBtn.Click
        Dim nCameras As Integer
        Dim imageSize As Integer
        Dim hCams() As System.IntPtr
        Dim formats() As LucamFrameFormat
        Dim rawImage As Byte()()
        Dim rgbImage As Byte()()
        Dim snapshotSettings As LucamSnapshot()
        Dim bitmaps As Bitmap()
        nCameras = dll.LucamNumCameras()

        ' A count of zero or less ends the handler before any array is sized.
        If nCameras <= 0 Then
            MessageBox.Show("Error: no camera found")
            Exit Sub
        End If

        ' All arrays are indexed from 0, while CameraOpen below is given camIndex + 1.
        ReDim hCams(nCameras - 1)
        ReDim formats(nCameras - 1)
        ReDim snapshotSettings(nCameras - 1)
        ReDim rawImage(nCameras - 1)
        ReDim rgbImage(nCameras - 1)
        Dim bmData As BitmapData
        Dim rect As Rectangle
        ReDim bitmaps(nCameras - 1)
        'Open all cameras and get their current frame format
        For camIndex As Integer = 0 To nCameras - 1
            ' Camera numbers passed to CameraOpen start at 1, so array slot 0 holds camera 1.
            hCams(camIndex) = api.CameraOpen(camIndex + 1)
            formats(camIndex) = api.GetFormat(hCams(camIndex))
            ' Every camera gets the same fixed settings: exposure 20, timeout 2000, a 320x240
            ' window at the origin, 8-bit pixels and unity gains.
            snapshotSettings(camIndex).Exposure = 20
            snapshotSettings(camIndex).BufferLastFrame = False
            snapshotSettings(camIndex).flReserved1 = 0
            snapshotSettings(camIndex).flReserved2 = 0
            snapshotSettings(camIndex).Format.FlagsX = 0
            snapshotSettings(camIndex).Format.FlagsY = 0
            snapshotSettings(camIndex).Format.PixelFormat = LucamPixelFormat.PF_8
            snapshotSettings(camIndex).Format.SubSampleX = 1
            snapshotSettings(camIndex).Format.SubSampleY = 1
            snapshotSettings(camIndex).Format.Height = 240
            snapshotSettings(camIndex).Format.Width = 320
            snapshotSettings(camIndex).Format.X = 0
            snapshotSettings(camIndex).Format.Y = 0
            snapshotSettings(camIndex).StrobeDelay = 0
            snapshotSettings(camIndex).Gain = 1
            snapshotSettings(camIndex).GainBlue = 1
            snapshotSettings(camIndex).GainGrn1 = 1
            snapshotSettings(camIndex).GainGrn2 = 1
            snapshotSettings(camIndex).GainRed = 1
            snapshotSettings(camIndex).ShutterType = 0
            snapshotSettings(camIndex).StrobeFlags = 0
            snapshotSettings(camIndex).Timeout = 2000
            snapshotSettings(camIndex).UseHwTrigger = False
            ' 320*240 = 76800, so each raw buffer gets 76801 bytes and each RGB buffer gets 230401
            ' bytes, counting the ReDim upper bound.
            imageSize = snapshotSettings(camIndex).Format.Width * snapshotSettings(camIndex).Format.Height
            ReDim rawImage(camIndex)(imageSize)
            ReDim rgbImage(camIndex)(imageSize * 3)
        Next camIndex
        ' Only the first camera has its strobe flag set; every other camera keeps StrobeFlags 0
        ' from the loop.
        snapshotSettings(0).StrobeDelay = 0
        snapshotSettings(0).StrobeFlags = 1
        ' The check guards index 1, which exists only when at least two cameras were found.
        If nCameras > 1 Then
            snapshotSettings(1).UseHwTrigger = False
        End If
        Dim syncSnapshots As IntPtr
        Try
            ' If enabling throws, the handler returns before any capture or conversion.
            syncSnapshots = api.EnableSynchronousSnapshots(nCameras, hCams, snapshotSettings)
        Catch ex As Exception
            MessageBox.Show("Error:  Cannot enable synchronousSnapshots")
            Exit Sub
        End Try
        Try
            ' A capture failure shows api.LastErrorString but does not stop the handler; the
            ' buffers are still converted and displayed afterwards.
            api.TakeSynchronousSnapshots(syncSnapshots, rawImage)
        Catch ex As Exception
            MessageBox.Show("Error: Cannot take synchronous snapshots" + api.LastErrorString)
        End Try
        Try
            ' Synchronous mode is disabled whether or not the capture succeeded, and before any
            ' handle is closed.
            api.DisableSynchronousSnapshots(syncSnapshots)
        Catch ex As Exception
            MessageBox.Show("Error: cannot disable synchronous snapshots")
        End Try
        Dim conversion As LucamConversion
        ' Every camera uses the same fixed identity matrix and BetterMethodGrad demosaicing,
        ' independent of the form's combo boxes.
        conversion.CorrectionMatrix = LucamCorrectionMatrix.LucamIdentity
        conversion.DemosaicMethod = LucamDemosaicMethod.BetterMethodGrad
        For camIndex As Integer = 0 To nCameras - 1
            imageSize = snapshotSettings(camIndex).Format.Width * snapshotSettings(camIndex).Format.Height

            ' The pixel format passed here must stay in step with the PF_8 set for every camera
            ' above.
            LucamConvertFrameToRgb24(hCams(camIndex), rgbImage(camIndex), rawImage(camIndex), snapshotSettings(camIndex).Format.Width, snapshotSettings(camIndex).Format.Height, LucamPixelFormat.PF_8, conversion)
            ' The bitmap matches the fixed 320x240 capture size, because no subsampling is used
            ' here.
            bitmaps(camIndex) = New Bitmap(snapshotSettings(camIndex).Format.Width, snapshotSettings(camIndex).Format.Height, PixelFormat.Format24bppRgb)
            rect = New Rectangle(0, 0, snapshotSettings(camIndex).Format.Width, snapshotSettings(camIndex).Format.Height)

            bmData = bitmaps(camIndex).LockBits(rect, ImageLockMode.ReadWrite, PixelFormat.Format24bppRgb)
            ' 320*240*3 = 230400 bytes are copied into each bitmap.
            System.Runtime.InteropServices.Marshal.Copy(rgbImage(camIndex), 0, bmData.Scan0, (snapshotSettings(camIndex).Format.Width * snapshotSettings(camIndex).Format.Height * 3))
            bitmaps(camIndex).UnlockBits(bmData)
            bitmaps(camIndex).RotateFlip(RotateFlipType.RotateNoneFlipY)

            ' Each handle is closed only after its own frame has been converted, since the
            ' conversion call takes that handle.
            api.CameraClose(hCams(camIndex))
        Next camIndex

        ' Only bitmaps 0 and 1 are shown; frames from any further cameras are built but not
        ' displayed.
        snapPB.BackgroundImageLayout = ImageLayout.Stretch
        snapPB.BackgroundImage = bitmaps(0)
        If nCameras > 1 Then
            Snap2PB.BackgroundImageLayout = ImageLayout.Stretch
            Snap2PB.BackgroundImage = bitmaps(1)
        End If
    End Sub

#End Region

#Region "Scan Available Cameras"
    ''' <summary>
    ''' The enumeration dialog is modal, so the form waits until it closes.
    ''' </summary>
    Private Sub EnumCamerasBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnumCamerasBtn.Click
        Dim enum1 As New enumcams
        enum1.ShowDialog()
    End Sub
    ''' <summary>
    ''' Takes repeated 8-bit snapshots from camera 1 and adjusts white balance from each one. It
    ''' then writes the resulting colour gains back into the camera-1 gain boxes.
    ''' </summary>
    Private Sub SnapshotWhiteBalanceBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SnapshotWhiteBalanceBtn.Click
        Dim sizeImage As Integer
        Dim snap1 As LucamSnapshot
        snap1.Exposure = Convert.ToSingle(ExposureTB.Text)
        snap1.ExposureDelay = Convert.ToSingle(ExposureDelayTB.Text)
        snap1.BufferLastFrame = False
        snap1.flReserved1 = 0
        snap1.flReserved2 = 0
        snap1.Format.Width = Convert.ToInt32(WidthTB.Text)
        snap1.Format.Height = Convert.ToInt32(HeightTB.Text)
        snap1.Format.FlagsX = 0
        snap1.Format.FlagsY = 0
        snap1.Format.SubSampleX = Convert.ToInt16(SubTB.Text)
        snap1.Format.SubSampleY = Convert.ToInt16(SubTB.Text)
        snap1.Format.X = Convert.ToInt32(XTB.Text)
        snap1.Format.Y = Convert.ToInt32(YTB.Text)
        snap1.Format.PixelFormat = LucamPixelFormat.PF_8
        ' The run starts from a fixed overall gain of 1.5 and all colour gains at 1, ignoring the
        ' current text boxes.
        snap1.Gain = 1.5
        snap1.GainBlue = 1
        snap1.GainGrn1 = 1
        snap1.GainGrn2 = 1
        snap1.GainRed = 1
        snap1.ShutterType = 0
        snap1.StrobeDelay = Convert.ToSingle(StrobeDelayTB.Text)
        snap1.Timeout = Convert.ToSingle(TimeoutTB.Text)
        snap1.StrobeFlags = 0
        If StrobeCB.Checked = True Then
            snap1.StrobeFlags = 1
        End If
        snap1.UseHwTrigger = TriggerCB.Checked
        ' This local sizeImage hides the form field of the same name. rawImage below is still the
        ' form field, so the last frame stays in it.
        sizeImage = (Convert.ToInt32((snap1.Format.Width / snap1.Format.SubSampleX) * (snap1.Format.Height / snap1.Format.SubSampleY)))
        If snap1.Format.PixelFormat = LucamPixelFormat.PF_16 Then
            sizeImage = sizeImage * 2
        End If
        ReDim rawImage(sizeImage)
        ' Four passes (0 To 3) each take a new snapshot with the current snap1 and then adjust.
        ' The region runs from 0,0 over the subsampled size, computed with integer division; for
        ' example, 640 \ 3 = 213.
        For i As Integer = 0 To 3
            LucamTakeSnapshot(hCam, snap1, rawImage)
            LucamAdjustWhiteBalanceFromSnapshot(hCam, snap1, rawImage, 1, 1, 0, 0, snap1.Format.Width \ snap1.Format.SubSampleX, snap1.Format.Height \ snap1.Format.SubSampleY)
        Next

        ' The gains written back are whatever snap1 holds after the last pass, so the next dual
        ' snapshot picks them up from these boxes.
        GainRedTB.Text = snap1.GainRed.ToString
        GainGreen1TB.Text = snap1.GainGrn1.ToString
        GainGreen2TB.Text = snap1.GainGrn2.ToString
        GainBlueTB.Text = snap1.GainBlue.ToString
    End Sub
#End Region

    ''' <summary>
    ''' The Object parameter fits a ParameterizedThreadStart, so the method can be a thread's entry
    ''' point with a videoTD as its argument.
    ''' </summary>
    Public Shared Sub videostart(ByVal ind As Object)
        Dim hCamera As IntPtr = IntPtr.Zero
        ' Any argument that is not a videoTD makes CType throw InvalidCastException before a
        ' camera is opened.
        Dim td As videoTD = CType(ind, videoTD)
        ' The interface is selected before CameraOpen, so td.index is counted on that interface.
        dll.LucamSelectExternInterface(td.camInterface)
        hCamera = api.CameraOpen(td.index)
        ' If streaming cannot start, the message is shown and the camera is closed straight away.
        If Not dll.LucamStreamVideoControl(hCamera, LucamStreamMode.START_DISPLAY, td.window) Then
            MessageBox.Show("erroe: cannot start video in thread")
        Else
            Try
                ' Sleep(-1) waits forever. Only Thread.Interrupt ends it, by raising
                ' ThreadInterruptedException, and that exception is the only path that stops the
                ' stream.
                Thread.Sleep(-1)
            Catch ex As ThreadInterruptedException
                dll.LucamStreamVideoControl(hCamera, LucamStreamMode.STOP_STREAMING, td.window)
            End Try
        End If
        ' The camera is closed in both branches once streaming has ended or failed to start.
        api.CameraClose(hCamera)
    End Sub

    Private Sub SnapshotWhiteBalanceBtn_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class

#Region "Autoexpose function"
Partial Public Class snapshot

    ''' <summary>
    ''' With activate False, flag stays DEFAULT_FLAG, so exposure is written as a plain value and
    ''' AeTarget and AeMaxIntensity are left unchanged. Returns False after showing a message if
    ''' any property call throws.
    ''' </summary>
    Private Function autoexpose(camera As IntPtr, target As Integer, exposure As Single, maxIntensity As Integer, activate As Boolean) As Boolean
        Dim flag As LucamPropertyFlag = LucamPropertyFlag.DEFAULT_FLAG
        Dim success As Boolean = True
        If activate Then
            flag = LucamPropertyFlag.Auto
        End If
        Try
            ' Target and maximum intensity are written with the same flag as the exposure, and
            ' only when that flag is above zero.
            If flag > 0 Then
                api.SetProperty(camera, LucamProperty.AeTarget, target, flag)
                api.SetProperty(camera, LucamProperty.AeMaxIntensity, maxIntensity, flag)
            End If
            ' The exposure is always written, and last. If an earlier call throws, the exposure is
            ' not set.
            api.SetProperty(camera, LucamProperty.EXPOSURE, exposure, flag)
        Catch ex As Exception
            ' Any exception from any of the three calls ends the sequence, shows one message and
            ' makes the function return False.
            success = False
            MessageBox.Show("Error: Cannot set the Auto continuous exposure function on this camera.")
        End Try
        Return success
    End Function

End Class

#End Region

''' <summary>
''' The two snapshots of DualSnapshotBtn_Click, each taken on its own thread.
''' </summary>
Public Class DualSnapshotThreads
    ''' <summary>
    ''' The form sets these public fields before the threads start; after both done flags are True,
    ''' the UI thread reads the buffers.
    ''' </summary>
    Public cam1, cam2 As IntPtr
    Public snapcam1, snapcam2 As LucamSnapshot
    ''' <summary>
    ''' Each worker thread sets its own flag, and the form's wait loop reads both flags.
    ''' </summary>
    Public cam1Done, cam2Done As Boolean
    Public rawImageCam1, rawImageCam2 As Byte()

    Public Sub Cam1Snap()
        Try
            ' Finally sets the done flag even if Snap throws; in that case rawImageCam1 keeps its
            ' previous value, Nothing for a new instance.
            rawImageCam1 = Snap(cam1, snapcam1)
        Finally
            cam1Done = True
        End Try
    End Sub

    Public Sub Cam2Snap()
        Try
            ' Same pattern as Cam1Snap, using camera 2's handle, settings and buffer.
            rawImageCam2 = Snap(cam2, snapcam2)
        Finally
            cam2Done = True
        End Try
    End Sub

    ''' <summary>
    ''' Takes the camera's snapshot into a buffer sized from its format, also where it fails.
    ''' </summary>
    Private Shared Function Snap(ByVal camera As IntPtr, ByRef settings As LucamSnapshot) As Byte()
        ' Example: 640x480 with subsample 2 gives 76800 bytes, and PF_16 doubles that to 153600.
        Dim size As Integer = Convert.ToInt32((settings.Format.Width / settings.Format.SubSampleX) * (settings.Format.Height / settings.Format.SubSampleY))
        If settings.Format.PixelFormat = LucamPixelFormat.PF_16 Then
            size = size * 2
        End If
        ' The array's upper bound is size, so the buffer holds size + 1 bytes.
        Dim buffer(size) As Byte
        ' settings is passed ByRef, so any change this call makes to it lands in the caller's
        ' snapcam1 or snapcam2 field.
        LucamTakeSnapshot(camera, settings, buffer)
        Return buffer
    End Function
End Class

''' <summary>
''' What snapshot.videostart streams: the camera number on an interface, and the window.
''' </summary>
Public Class videoTD
    ''' <summary>
    ''' The index is handed to api.CameraOpen after the interface in camInterface has been selected.
    ''' </summary>
    Public index As Integer
    Public camInterface As LucamExternalInterface
    ''' <summary>
    ''' The constructor does not set window; it must be assigned before videostart runs, because
    ''' streaming targets it.
    ''' </summary>
    Public window As IntPtr

    Public Sub New(ByVal index As Integer, ByVal camInterface As LucamExternalInterface)
        Me.index = index
        Me.camInterface = camInterface
    End Sub
End Class
