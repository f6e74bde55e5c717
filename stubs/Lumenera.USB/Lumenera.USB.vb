' STAND-IN for the camera maker's .NET API (classes dll and api) and for its cameras, which
' can't be had here. It has only the members that the program calls. The cameras are simulated
' in memory, one for each entry of the environment variable LUCAM_STUB_CAMERAS (by default
' "usb-colour,usb-mono"): its interface (usb or gige), then colour or mono. Their frames are
' computed from their settings: a synthetic scene with a colour cast, scaled by exposure and gains.
' A dll call answers False on failure; an api call throws. LastErrorString tells the last failure.
Namespace Lumenera.USB

    Public Class dll

        Public Enum LucamProperty
            EXPOSURE
            GAIN
            GAIN_RED
            GAIN_GREEN_R
            GAIN_GREEN_B
            GAIN_BLUE
            DIGITALGAIN
            DIGITAL_RED
            DIGITAL_GREEN
            DIGITAL_BLUE
            FLIPPING
            CAMERA_TYPE
            AeMaxIntensity
            AeTarget
        End Enum

        Public Enum LucamPropertyFlag
            DEFAULT_FLAG = 0
            Auto = 1
        End Enum

        Public Enum LucamFlippingFormat
            FLIP_VERTICAL = 1
        End Enum

        Public Enum LucamStreamMode
            STOP_STREAMING = 0
            START_DISPLAY = 2
        End Enum

        Public Enum LucamPixelFormat
            PF_8 = 0
            PF_16 = 1
            PF_24 = 2
            PF_48 = 3
        End Enum

        ''' <summary>Every method interpolates each pixel from its 3x3 neighbourhood here.</summary>
        Public Enum LucamDemosaicMethod
            Downsample
            BilinearInterpolation
            DiscardGreen
            SimpleMethodGrad
            BetterMethodGrad
        End Enum

        ''' <summary>Each matrix but the identity raises the saturation, more as the value rises.</summary>
        Public Enum LucamCorrectionMatrix
            LucamIdentity
            LucamDeviceToSrgb
            LucamDeviceToAdobe
            LucamDeviceToAppleRGB
            LucamDeviceToeciRGB
            LucamDeviceToColorMatch
            LucamDeviceToBestRGB
        End Enum

        Public Enum LucamExternalInterface
            External_Interface_Usb = 1
            External_Interface_Gige = 2
        End Enum

        Public Structure LucamFrameFormat
            Public X, Y, Width, Height As Integer
            Public PixelFormat As LucamPixelFormat
            Public SubSampleX, SubSampleY, FlagsX, FlagsY As Short
        End Structure

        Public Structure LucamSnapshot
            Public Exposure, ExposureDelay, Gain, GainRed, GainGrn1, GainGrn2, GainBlue As Single
            Public StrobeDelay, Timeout, flReserved1, flReserved2 As Single
            Public UseHwTrigger, BufferLastFrame As Boolean
            Public ShutterType, StrobeFlags As Integer
            Public Format As LucamFrameFormat
        End Structure

        Public Structure LucamConversion
            Public DemosaicMethod As LucamDemosaicMethod
            Public CorrectionMatrix As LucamCorrectionMatrix
        End Structure

        Public Structure LucamVersion
            Public SerialNumber, CameraId, FirmwareVersion, FpgaVersion, DriverVersion, ApiVersion As Integer
        End Structure

        Public Structure LgcamIPConfiguration
            Public IPAddress As Integer
        End Structure

        ''' <summary>Called on the camera's thread with each preview frame, 3 bytes a pixel.</summary>
        Public Delegate Sub LucamRgbPreviewCallback(ByVal context As IntPtr, ByVal frame As Byte(), ByVal width As Integer, ByVal height As Integer)

        Public Shared Function LucamNumCameras() As Integer
            Return Sim.Visible().Count
        End Function

        Public Shared Function LucamSelectExternInterface(ByVal camInterface As LucamExternalInterface) As Boolean
            Sim.Selected = camInterface
            Return True
        End Function

        Public Shared Function LucamSetFormat(ByVal hCamera As IntPtr, ByRef format As LucamFrameFormat, ByVal frameRate As Single) As Boolean
            Dim c As Sim.Connection = Sim.Find(hCamera)
            If c Is Nothing OrElse Not Sim.Valid(format) OrElse frameRate <= 0 Then Return Sim.Fail("invalid frame format or rate")
            SyncLock c.Cam
                c.Cam.Format = format
                c.Cam.FrameRate = frameRate
            End SyncLock
            Return True
        End Function

        Public Shared Function LucamStreamVideoControl(ByVal hCamera As IntPtr, ByVal mode As LucamStreamMode, ByVal window As IntPtr) As Boolean
            Dim c As Sim.Connection = Sim.Find(hCamera)
            If c Is Nothing Then Return False
            If mode = LucamStreamMode.STOP_STREAMING Then
                Sim.StopStream(c)
            ElseIf c.Stream Is Nothing Then
                c.Target = Control.FromHandle(window)
                c.Streaming = True
                c.Stream = New Thread(Sub() Sim.StreamLoop(c))
                c.Stream.IsBackground = True
                c.Stream.Start()
            End If
            Return True
        End Function

        Public Shared Function LucamDestroyDisplayWindow(ByVal hCamera As IntPtr) As Boolean
            Dim c As Sim.Connection = Sim.Find(hCamera)
            If c Is Nothing Then Return False
            c.Target = Nothing
            Return True
        End Function

        Public Shared Function LucamAddRgbPreviewCallback(ByVal hCamera As IntPtr, ByVal callback As LucamRgbPreviewCallback, ByVal context As IntPtr, ByVal pixelFormat As LucamPixelFormat) As Integer
            Dim c As Sim.Connection = Sim.Find(hCamera)
            If c Is Nothing OrElse callback Is Nothing OrElse pixelFormat <> LucamPixelFormat.PF_24 Then Return -1
            SyncLock c.Callbacks
                c.NextCallback += 1
                c.Callbacks(c.NextCallback) = New KeyValuePair(Of LucamRgbPreviewCallback, IntPtr)(callback, context)
                Return c.NextCallback
            End SyncLock
        End Function

        Public Shared Function LucamRemoveRgbPreviewCallback(ByVal hCamera As IntPtr, ByVal callbackHandle As Integer) As Boolean
            Dim c As Sim.Connection = Sim.Find(hCamera)
            If c Is Nothing Then Return False
            SyncLock c.Callbacks
                Return c.Callbacks.Remove(callbackHandle)
            End SyncLock
        End Function

        ''' <summary>Sets the digital colour gains so that the region's red, green and blue means come out equal.</summary>
        Public Shared Function LucamDigitalWhiteBalance(ByVal hCamera As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer) As Boolean
            Dim c As Sim.Connection = Sim.Find(hCamera)
            If c Is Nothing OrElse c.Cam.Mono Then Return Sim.Fail("no colour camera")
            SyncLock c.Cam
                Dim f As LucamFrameFormat = c.Cam.Format
                Dim m As Single() = Sim.ChannelMeans(Sim.VideoFrame(c.Cam), f, x, y, width, height)
                If m Is Nothing Then Return Sim.Fail("empty region")
                Dim green As Single = (m(1) + m(2)) / 2
                c.Cam.Props(LucamProperty.DIGITAL_RED) *= green / m(0)
                c.Cam.Props(LucamProperty.DIGITAL_BLUE) *= green / m(3)
            End SyncLock
            Return True
        End Function

        ''' <summary>Takes one frame from the snapshot's own settings into the caller's buffer.</summary>
        Public Shared Function LucamTakeSnapshot(ByVal hCamera As IntPtr, ByRef snapshot As LucamSnapshot, ByVal buffer As Byte()) As Boolean
            Dim c As Sim.Connection = Sim.Find(hCamera)
            If c Is Nothing OrElse Not Sim.Valid(snapshot.Format) Then Return Sim.Fail("invalid snapshot settings")
            ' Only the snapshot's format, exposure, master gain and colour gains are used here.
            ' Its trigger, timeout, strobe, delay and buffering settings are ignored, so this stub
            ' never waits for a hardware trigger and never times out, as a real camera snapshot
            ' can.
            Dim s As LucamSnapshot = snapshot
            Dim frame As Byte()
            SyncLock c.Cam
                frame = Sim.Frame(c.Cam, s.Format, s.Exposure, s.Gain, {s.GainRed, s.GainGrn2, s.GainGrn1, s.GainBlue})
            End SyncLock
            If buffer Is Nothing OrElse buffer.Length < frame.Length Then Return Sim.Fail("snapshot buffer too small")
            Array.Copy(frame, buffer, frame.Length)
            Return True
        End Function

        ''' <summary>Sets the snapshot's analog colour gains from its raw data so that the region's means
        ''' come out red = redOverGreen * green and blue = blueOverGreen * green. The region is in the
        ''' snapshot image's own (subsampled) pixels.</summary>
        Public Shared Function LucamAdjustWhiteBalanceFromSnapshot(ByVal hCamera As IntPtr, ByRef snapshot As LucamSnapshot, ByVal raw As Byte(), ByVal redOverGreen As Single, ByVal blueOverGreen As Single, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer) As Boolean
            Dim c As Sim.Connection = Sim.Find(hCamera)
            If c Is Nothing OrElse c.Cam.Mono OrElse Not Sim.Valid(snapshot.Format) Then Return Sim.Fail("no colour camera or invalid format")
            If x < 0 OrElse y < 0 OrElse x + width > snapshot.Format.Width \ snapshot.Format.SubSampleX OrElse y + height > snapshot.Format.Height \ snapshot.Format.SubSampleY Then Return Sim.Fail("region outside the image")
            Dim m As Single() = Sim.ChannelMeans(raw, snapshot.Format, x, y, width, height)
            If m Is Nothing Then Return Sim.Fail("empty region or short data")
            Dim green As Single = (m(1) + m(2)) / 2
            snapshot.GainRed *= redOverGreen * green / m(0)
            snapshot.GainGrn2 *= green / m(1)
            snapshot.GainGrn1 *= green / m(2)
            snapshot.GainBlue *= blueOverGreen * green / m(3)
            Return True
        End Function

        Public Shared Function LucamConvertFrameToRgb24(ByVal hCamera As IntPtr, ByVal dest As Byte(), ByVal src As Byte(), ByVal width As Integer, ByVal height As Integer, ByVal pixelFormat As LucamPixelFormat, ByVal conversion As LucamConversion) As Boolean
            Return Sim.Convert(Sim.Find(hCamera), dest, src, width, height, pixelFormat, conversion, 1)
        End Function

        Public Shared Function LucamConvertFrameToRgb48(ByVal hCamera As IntPtr, ByVal dest As Byte(), ByVal src As Byte(), ByVal width As Integer, ByVal height As Integer, ByVal pixelFormat As LucamPixelFormat, ByVal conversion As LucamConversion) As Boolean
            Return Sim.Convert(Sim.Find(hCamera), dest, src, width, height, pixelFormat, conversion, 2)
        End Function

        ''' <summary>Writes 24- or 48-bit RGB pixels: BMP, JPG and TIFF as 24-bit images, RAW as the bytes themselves.</summary>
        Public Shared Function LucamSaveImageEx(ByVal hCamera As IntPtr, ByVal width As Integer, ByVal height As Integer, ByVal pixelFormat As LucamPixelFormat, ByVal data As Byte(), ByVal path As String) As Boolean
            Dim depth As Integer = If(pixelFormat = LucamPixelFormat.PF_48, 2, 1)
            Dim size As Integer = width * height * 3 * depth
            If Sim.Find(hCamera) Is Nothing OrElse (pixelFormat <> LucamPixelFormat.PF_24 AndAlso depth = 1) OrElse width <= 0 OrElse height <= 0 OrElse data Is Nothing OrElse data.Length < size Then Return Sim.Fail("invalid image")
            Try
                Dim ext As String = IO.Path.GetExtension(path).ToLowerInvariant()
                If ext = ".raw" Then
                    Dim bytes(size - 1) As Byte
                    Array.Copy(data, bytes, size)
                    IO.File.WriteAllBytes(path, bytes)
                    Return True
                End If
                Dim format As ImageFormat = If(ext = ".bmp", ImageFormat.Bmp, If(ext = ".jpg" OrElse ext = ".jpeg", ImageFormat.Jpeg, If(ext = ".tif" OrElse ext = ".tiff", ImageFormat.Tiff, Nothing)))
                If format Is Nothing Then Return Sim.Fail("unknown file type " + ext)
                Dim rgb(width * height * 3 - 1) As Byte
                For i As Integer = 0 To rgb.Length - 1
                    rgb(i) = data(i * depth + depth - 1)
                Next
                Using bm As Bitmap = Sim.ToBitmap(rgb, width, height)
                    bm.Save(path, format)
                End Using
                Return True
            Catch ex As Exception
                Return Sim.Fail(ex.Message)
            End Try
        End Function

        ''' <summary>Fills cameraMac's first six bytes with GigE camera number cameraNumber's MAC address.</summary>
        Public Shared Function LgcamGetIPConfiguration(ByVal cameraNumber As Integer, ByVal cameraMac As Byte(), ByRef cameraConfiguration As LgcamIPConfiguration, ByVal hostMac As Byte(), ByRef hostConfiguration As LgcamIPConfiguration) As Boolean
            Dim cams As List(Of Sim.Camera) = Sim.Visible()
            If cameraNumber < 1 OrElse cameraNumber > cams.Count OrElse cameraMac Is Nothing OrElse cameraMac.Length < 6 Then Return Sim.Fail("no such camera")
            Dim cam As Sim.Camera = cams(cameraNumber - 1)
            If cam.Iface <> LucamExternalInterface.External_Interface_Gige Then Return Sim.Fail("not a GigE camera")
            ' Only the camera's MAC address is filled in this stub. The cameraConfiguration,
            ' hostMac and hostConfiguration arguments are left untouched, although the real call
            ' uses them to return the camera's and the host's network settings.
            Array.Copy(cam.Mac, cameraMac, 6)
            Return True
        End Function
    End Class

    Public Class api

        ''' <summary>Opens camera number cameraNumber (from 1) on the selected interface; IntPtr.Zero where there is none.</summary>
        Public Shared Function CameraOpen(ByVal cameraNumber As Integer) As IntPtr
            Dim cams As List(Of Sim.Camera) = Sim.Visible()
            If cameraNumber < 1 OrElse cameraNumber > cams.Count Then
                Sim.Fail("no camera number " + cameraNumber.ToString())
                Return IntPtr.Zero
            End If
            Return Sim.Add(New Sim.Connection With {.Cam = cams(cameraNumber - 1)})
        End Function

        Public Shared Sub CameraClose(ByVal hCamera As IntPtr)
            Dim c As Sim.Connection = Sim.Need(hCamera)
            Sim.StopStream(c)
            SyncLock Sim.Opened
                Sim.Opened.Remove(hCamera)
            End SyncLock
        End Sub

        Public Shared Function GetFormat(ByVal hCamera As IntPtr) As dll.LucamFrameFormat
            Return Sim.Need(hCamera).Cam.Format
        End Function

        Public Shared Function GetFrameRate(ByVal hCamera As IntPtr) As Single
            Return Sim.Need(hCamera).Cam.FrameRate
        End Function

        Public Shared Function GetProperty(ByVal hCamera As IntPtr, ByVal prop As dll.LucamProperty) As Single
            Dim cam As Sim.Camera = Sim.Need(hCamera).Cam
            SyncLock cam
                Return cam.Props(prop)
            End SyncLock
        End Function

        ''' <summary>EXPOSURE with the Auto flag makes the camera choose the exposure that brings the
        ''' frame's mean to AeTarget, at most AeMaxIntensity.</summary>
        Public Shared Sub SetProperty(ByVal hCamera As IntPtr, ByVal prop As dll.LucamProperty, ByVal value As Single, Optional ByVal flags As dll.LucamPropertyFlag = dll.LucamPropertyFlag.DEFAULT_FLAG)
            Dim cam As Sim.Camera = Sim.Need(hCamera).Cam
            If prop = dll.LucamProperty.CAMERA_TYPE OrElse value < 0 Then Sim.Raise("cannot set " + prop.ToString() + " to " + value.ToString())
            SyncLock cam
                cam.Props(prop) = value
                ' The Auto flag adjusts exposure only once here, in six passes during the call. A
                ' real camera keeps adjusting exposure for as long as automatic control stays on.
                ' On any other property the flag is ignored and the value is stored as a plain
                ' value.
                If prop = dll.LucamProperty.EXPOSURE AndAlso (flags And dll.LucamPropertyFlag.Auto) <> 0 Then
                    If value = 0 Then cam.Props(prop) = 10
                    For i As Integer = 1 To 6
                        Dim frame As Byte() = Sim.VideoFrame(cam)
                        Dim m As Single() = Sim.ChannelMeans(frame, cam.Format, 0, 0, cam.Format.Width, cam.Format.Height)
                        If m Is Nothing Then Exit For
                        cam.Props(prop) *= Math.Min(cam.Props(dll.LucamProperty.AeTarget), cam.Props(dll.LucamProperty.AeMaxIntensity)) / (m(4) * 255)
                    Next
                End If
            End SyncLock
        End Sub

        Public Shared Function EnumCameras() As dll.LucamVersion()
            Return Sim.Visible().ConvertAll(Function(cam) cam.Version).ToArray()
        End Function

        Public Shared Function GetVersion(ByVal hCamera As IntPtr) As dll.LucamVersion
            Return Sim.Need(hCamera).Cam.Version
        End Function

        Public Shared Function QueryExternInterface(ByVal hCamera As IntPtr) As dll.LucamExternalInterface
            Return Sim.Need(hCamera).Cam.Iface
        End Function

        ''' <summary>Sets the analog colour gains so that the frame's red, green and blue means come out equal.</summary>
        Public Shared Sub OneShotAutoWhiteBalance(ByVal hCamera As IntPtr)
            Dim cam As Sim.Camera = Sim.Need(hCamera).Cam
            If cam.Mono Then Sim.Raise("no colour camera")
            SyncLock cam
                Dim m As Single() = Sim.ChannelMeans(Sim.VideoFrame(cam), cam.Format, 0, 0, cam.Format.Width, cam.Format.Height)
                If m Is Nothing Then Sim.Raise("frame too dark to balance")
                Dim green As Single = (m(1) + m(2)) / 2
                cam.Props(dll.LucamProperty.GAIN_RED) *= green / m(0)
                cam.Props(dll.LucamProperty.GAIN_GREEN_R) *= green / m(1)
                cam.Props(dll.LucamProperty.GAIN_GREEN_B) *= green / m(2)
                cam.Props(dll.LucamProperty.GAIN_BLUE) *= green / m(3)
            End SyncLock
        End Sub

        ''' <summary>Readies numberOfCameras opened cameras to take their snapshots together, each with its own settings.</summary>
        Public Shared Function EnableSynchronousSnapshots(ByVal numberOfCameras As Integer, ByVal cameras As IntPtr(), ByVal settings As dll.LucamSnapshot()) As IntPtr
            If numberOfCameras < 1 OrElse cameras.Length < numberOfCameras OrElse settings.Length < numberOfCameras Then Sim.Raise("too few cameras or settings")
            Dim sync As New Sim.Connection With {.SyncCameras = New IntPtr(numberOfCameras - 1) {}, .SyncSettings = New dll.LucamSnapshot(numberOfCameras - 1) {}}
            For i As Integer = 0 To numberOfCameras - 1
                Sim.Need(cameras(i))
                If Not Sim.Valid(settings(i).Format) Then Sim.Raise("invalid snapshot settings")
            Next
            Array.Copy(cameras, sync.SyncCameras, numberOfCameras)
            Array.Copy(settings, sync.SyncSettings, numberOfCameras)
            Return Sim.Add(sync)
        End Function

        ''' <summary>Takes one snapshot from each camera readied together, into frames(i) for camera i.</summary>
        Public Shared Sub TakeSynchronousSnapshots(ByVal syncHandle As IntPtr, ByVal frames As Byte()())
            Dim sync As Sim.Connection = Sim.Need(syncHandle)
            If sync.SyncCameras Is Nothing OrElse frames Is Nothing OrElse frames.Length < sync.SyncCameras.Length Then Sim.Raise("not a synchronous snapshot handle, or too few buffers")
            ' The cameras are shot one after another in this stub rather than at the same moment,
            ' so nothing here shows whether the real synchronous capture keeps them in step.
            For i As Integer = 0 To sync.SyncCameras.Length - 1
                If Not dll.LucamTakeSnapshot(sync.SyncCameras(i), sync.SyncSettings(i), frames(i)) Then Sim.Raise(Sim.LastError)
            Next
        End Sub

        Public Shared Sub DisableSynchronousSnapshots(ByVal syncHandle As IntPtr)
            If Sim.Need(syncHandle).SyncCameras Is Nothing Then Sim.Raise("not a synchronous snapshot handle")
            SyncLock Sim.Opened
                Sim.Opened.Remove(syncHandle)
            End SyncLock
        End Sub

        Public Shared Function LastErrorString() As String
            Return Sim.LastError
        End Function
    End Class

    ''' <summary>The simulated cameras, their open handles, and the frames they make.</summary>
    Friend Module Sim
        Public Const SensorWidth As Integer = 1280, SensorHeight As Integer = 1024

        Public Class Camera
            Public Iface As dll.LucamExternalInterface
            Public Mono As Boolean
            Public Version As dll.LucamVersion
            Public Mac(5) As Byte
            Public Props As New Dictionary(Of dll.LucamProperty, Single)
            Public Format As dll.LucamFrameFormat
            Public FrameRate As Single = 15
        End Class

        ''' <summary>An open handle: a camera's, or a group readied for synchronous snapshots.</summary>
        Public Class Connection
            Public Cam As Camera
            Public Callbacks As New Dictionary(Of Integer, KeyValuePair(Of dll.LucamRgbPreviewCallback, IntPtr))
            Public NextCallback As Integer
            Public Stream As Thread
            Public Streaming As Boolean
            Public Target As Control
            Public SyncCameras As IntPtr()
            Public SyncSettings As dll.LucamSnapshot()
        End Class

        Public Selected As dll.LucamExternalInterface = 0
        Public LastError As String = ""
        Public Opened As New Dictionary(Of IntPtr, Connection)
        Private nextHandle As Integer
        Private cameras As List(Of Camera)
        Private camerasSpec As String

        ''' <summary>The cameras that LUCAM_STUB_CAMERAS names, made anew when it changes.</summary>
        Private Function All() As List(Of Camera)
            Dim spec As String = Environment.GetEnvironmentVariable("LUCAM_STUB_CAMERAS")
            If String.IsNullOrEmpty(spec) Then spec = "usb-colour,usb-mono"
            If spec = camerasSpec Then Return cameras
            camerasSpec = spec
            cameras = New List(Of Camera)
            For Each entry As String In spec.ToLowerInvariant().Split(","c)
                Dim n As Integer = cameras.Count + 1
                Dim cam As New Camera With {.Mono = entry.Trim().EndsWith("mono"), .Mac = New Byte() {2, 0, &H5E, 0, 0, CByte(n)}}
                cam.Iface = If(entry.Trim().StartsWith("gige"), dll.LucamExternalInterface.External_Interface_Gige, dll.LucamExternalInterface.External_Interface_Usb)
                cam.Version = New dll.LucamVersion With {.SerialNumber = 30010000 + n, .CameraId = If(cam.Mono, &H1A0, &H1A1) + 16 * cam.Iface, .FirmwareVersion = &H204, .FpgaVersion = &H110, .DriverVersion = &H500, .ApiVersion = &H600}
                cam.Format = New dll.LucamFrameFormat With {.Width = 640, .Height = 480, .SubSampleX = 1, .SubSampleY = 1, .PixelFormat = dll.LucamPixelFormat.PF_8}
                For Each prop As dll.LucamProperty In [Enum].GetValues(GetType(dll.LucamProperty))
                    cam.Props(prop) = 1
                Next
                cam.Props(dll.LucamProperty.EXPOSURE) = 10
                cam.Props(dll.LucamProperty.FLIPPING) = 0
                cam.Props(dll.LucamProperty.CAMERA_TYPE) = If(cam.Mono, 0, 1)
                cam.Props(dll.LucamProperty.AeMaxIntensity) = 255
                cam.Props(dll.LucamProperty.AeTarget) = 128
                cameras.Add(cam)
            Next
            Return cameras
        End Function

        Public Function Visible() As List(Of Camera)
            Return All().FindAll(Function(cam) Selected = 0 OrElse cam.Iface = Selected)
        End Function

        Public Function Add(ByVal c As Connection) As IntPtr
            SyncLock Opened
                nextHandle += 1
                Opened(New IntPtr(nextHandle)) = c
                Return New IntPtr(nextHandle)
            End SyncLock
        End Function

        Public Function Fail(ByVal message As String) As Boolean
            LastError = message
            Return False
        End Function

        ''' <summary>The handle's connection, or Nothing (and LastError set) for a zero or closed handle.</summary>
        Public Function Find(ByVal handle As IntPtr) As Connection
            SyncLock Opened
                If Opened.ContainsKey(handle) Then Return Opened(handle)
            End SyncLock
            Fail("invalid handle " + handle.ToString())
            Return Nothing
        End Function

        ''' <summary>As Find, but throws where there is no connection.</summary>
        Public Function Need(ByVal handle As IntPtr) As Connection
            Dim c As Connection = Find(handle)
            If c Is Nothing Then Raise(LastError)
            Return c
        End Function

        Public Sub Raise(ByVal message As String)
            Fail(message)
            Throw New InvalidOperationException(message)
        End Sub

        Public Function Valid(ByVal f As dll.LucamFrameFormat) As Boolean
            Return f.Width > 0 AndAlso f.Height > 0 AndAlso f.SubSampleX > 0 AndAlso f.SubSampleY > 0 AndAlso f.X >= 0 AndAlso f.Y >= 0 AndAlso
                f.X + f.Width <= SensorWidth AndAlso f.Y + f.Height <= SensorHeight AndAlso
                (f.PixelFormat = dll.LucamPixelFormat.PF_8 OrElse f.PixelFormat = dll.LucamPixelFormat.PF_16)
        End Function

        ''' <summary>A frame at the camera's own format, exposure and gains.</summary>
        Public Function VideoFrame(ByVal cam As Camera) As Byte()
            Dim p As Dictionary(Of dll.LucamProperty, Single) = cam.Props
            Return Frame(cam, cam.Format, p(dll.LucamProperty.EXPOSURE), p(dll.LucamProperty.GAIN), {p(dll.LucamProperty.GAIN_RED), p(dll.LucamProperty.GAIN_GREEN_R), p(dll.LucamProperty.GAIN_GREEN_B), p(dll.LucamProperty.GAIN_BLUE)})
        End Function

        ''' <summary>Raw data of the scene: a Bayer mosaic (red, green | green, blue) for a colour camera,
        ''' grey for a mono one, 1 or 2 bytes a pixel, colourGains in the order red, green on red rows,
        ''' green on blue rows, blue. The camera's digital gains and flipping apply.</summary>
        Public Function Frame(ByVal cam As Camera, ByVal f As dll.LucamFrameFormat, ByVal exposure As Single, ByVal gain As Single, ByVal colourGains As Single()) As Byte()
            Dim w As Integer = f.Width \ f.SubSampleX, h As Integer = f.Height \ f.SubSampleY
            Dim depth As Integer = If(f.PixelFormat = dll.LucamPixelFormat.PF_16, 2, 1)
            Dim p As Dictionary(Of dll.LucamProperty, Single) = cam.Props
            Dim digital As Single() = {p(dll.LucamProperty.DIGITAL_RED), p(dll.LucamProperty.DIGITAL_GREEN), p(dll.LucamProperty.DIGITAL_GREEN), p(dll.LucamProperty.DIGITAL_BLUE)}
            Dim cast As Single() = {1.0F, 0.8F, 0.8F, 0.55F}
            Dim flip As Boolean = (CInt(p(dll.LucamProperty.FLIPPING)) And dll.LucamFlippingFormat.FLIP_VERTICAL) <> 0
            Dim raw(w * h * depth - 1) As Byte
            For j As Integer = 0 To h - 1
                Dim row As Integer = If(flip, h - 1 - j, j)
                Dim sy As Integer = f.Y + j * f.SubSampleY
                For i As Integer = 0 To w - 1
                    Dim sx As Integer = f.X + i * f.SubSampleX
                    Dim scene As Single = 0.15F + 0.55F * (sx + 2 * sy) / (SensorWidth + 2 * SensorHeight) + If(((sx \ 64) + (sy \ 64)) Mod 2 = 0, 0.1F, 0.0F)
                    Dim site As Integer = 2 * (row Mod 2) + (i Mod 2)
                    Dim v As Single = scene * exposure / 10 * gain * p(dll.LucamProperty.DIGITALGAIN)
                    v *= If(cam.Mono, 0.75F, cast(site) * colourGains(site) * digital(site))
                    Dim level As Integer = CInt(Math.Min(1, v) * If(depth = 2, 65535, 255))
                    Dim k As Integer = (row * w + i) * depth
                    raw(k) = CByte(level And 255)
                    If depth = 2 Then raw(k + 1) = CByte(level >> 8)
                Next
            Next
            Return raw
        End Function

        ''' <summary>The means (0 to 1) of the region's red, green-on-red, green-on-blue and blue sites
        ''' and of all its pixels; Nothing where the region is empty or the data short.</summary>
        Public Function ChannelMeans(ByVal raw As Byte(), ByVal f As dll.LucamFrameFormat, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer) As Single()
            Dim w As Integer = f.Width \ f.SubSampleX, h As Integer = f.Height \ f.SubSampleY
            Dim depth As Integer = If(f.PixelFormat = dll.LucamPixelFormat.PF_16, 2, 1)
            Dim sums(4) As Double, counts(4) As Integer
            If raw Is Nothing OrElse raw.Length < w * h * depth Then Return Nothing
            For j As Integer = Math.Max(0, y) To Math.Min(h, y + height) - 1
                For i As Integer = Math.Max(0, x) To Math.Min(w, x + width) - 1
                    Dim v As Double = Level(raw, j * w + i, depth)
                    Dim site As Integer = 2 * (j Mod 2) + (i Mod 2)
                    sums(site) += v : counts(site) += 1
                    sums(4) += v : counts(4) += 1
                Next
            Next
            Dim means(4) As Single
            For k As Integer = 0 To 4
                If counts(k) = 0 OrElse sums(k) = 0 Then Return Nothing
                means(k) = CSng(sums(k) / counts(k))
            Next
            Return means
        End Function

        Private Function Level(ByVal raw As Byte(), ByVal pixel As Integer, ByVal depth As Integer) As Single
            If depth = 1 Then Return raw(pixel) / 255.0F
            Return (raw(2 * pixel) Or (CInt(raw(2 * pixel + 1)) << 8)) / 65535.0F
        End Function

        ''' <summary>Demosaics raw data (grey for a mono camera) into blue, green, red values of outDepth
        ''' bytes each, the order of a Format24bppRgb bitmap, and applies the correction matrix.</summary>
        Public Function Convert(ByVal c As Connection, ByVal dest As Byte(), ByVal src As Byte(), ByVal w As Integer, ByVal h As Integer, ByVal pf As dll.LucamPixelFormat, ByVal conversion As dll.LucamConversion, ByVal outDepth As Integer) As Boolean
            Dim depth As Integer = If(pf = dll.LucamPixelFormat.PF_16, 2, 1)
            If c Is Nothing OrElse c.Cam Is Nothing OrElse w <= 0 OrElse h <= 0 OrElse pf > dll.LucamPixelFormat.PF_16 OrElse src Is Nothing OrElse dest Is Nothing OrElse src.Length < w * h * depth OrElse dest.Length < w * h * 3 * outDepth Then Return Fail("invalid conversion")
            Dim saturation As Single = 0.1F * conversion.CorrectionMatrix
            Dim rgb(2) As Single
            For j As Integer = 0 To h - 1
                For i As Integer = 0 To w - 1
                    If c.Cam.Mono Then
                        rgb(0) = Level(src, j * w + i, depth) : rgb(1) = rgb(0) : rgb(2) = rgb(0)
                    Else
                        Dim sums(2) As Single, counts(2) As Integer
                        For jj As Integer = Math.Max(0, j - 1) To Math.Min(h - 1, j + 1)
                            For ii As Integer = Math.Max(0, i - 1) To Math.Min(w - 1, i + 1)
                                Dim channel As Integer = (jj Mod 2) + (ii Mod 2)
                                sums(channel) += Level(src, jj * w + ii, depth) : counts(channel) += 1
                            Next
                        Next
                        For k As Integer = 0 To 2
                            rgb(k) = sums(k) / counts(k)
                        Next
                    End If
                    Dim mean As Single = (rgb(0) + rgb(1) + rgb(2)) / 3
                    For k As Integer = 0 To 2
                        Dim v As Integer = CInt(Math.Max(0, Math.Min(1, rgb(k) + saturation * (rgb(k) - mean))) * If(outDepth = 2, 65535, 255))
                        Dim at As Integer = ((j * w + i) * 3 + 2 - k) * outDepth
                        dest(at) = CByte(v And 255)
                        If outDepth = 2 Then dest(at + 1) = CByte(v >> 8)
                    Next
                Next
            Next
            Return True
        End Function

        Public Function ToBitmap(ByVal rgb As Byte(), ByVal w As Integer, ByVal h As Integer) As Bitmap
            Dim bm As New Bitmap(w, h, PixelFormat.Format24bppRgb)
            Dim bd As BitmapData = bm.LockBits(New Rectangle(0, 0, w, h), ImageLockMode.WriteOnly, PixelFormat.Format24bppRgb)
            For j As Integer = 0 To h - 1
                Runtime.InteropServices.Marshal.Copy(rgb, j * w * 3, bd.Scan0 + j * bd.Stride, w * 3)
            Next
            bm.UnlockBits(bd)
            Return bm
        End Function

        ''' <summary>Streams frames at the camera's rate to the callbacks and the display window until stopped.</summary>
        Public Sub StreamLoop(ByVal c As Connection)
            Dim conversion As New dll.LucamConversion With {.DemosaicMethod = dll.LucamDemosaicMethod.BilinearInterpolation}
            While c.Streaming
                Dim started As DateTime = DateTime.Now
                Dim f As dll.LucamFrameFormat, raw As Byte(), rate As Single
                SyncLock c.Cam
                    f = c.Cam.Format : rate = c.Cam.FrameRate : raw = VideoFrame(c.Cam)
                End SyncLock
                Dim w As Integer = f.Width \ f.SubSampleX, h As Integer = f.Height \ f.SubSampleY
                Dim rgb(w * h * 3 - 1) As Byte
                Convert(c, rgb, raw, w, h, f.PixelFormat, conversion, 1)
                Dim callbacks As List(Of KeyValuePair(Of dll.LucamRgbPreviewCallback, IntPtr))
                SyncLock c.Callbacks
                    callbacks = New List(Of KeyValuePair(Of dll.LucamRgbPreviewCallback, IntPtr))(c.Callbacks.Values)
                End SyncLock
                For Each cb As KeyValuePair(Of dll.LucamRgbPreviewCallback, IntPtr) In callbacks
                    cb.Key.Invoke(cb.Value, rgb, w, h)
                Next
                Dim target As Control = c.Target
                If target IsNot Nothing Then
                    Dim bm As Bitmap = ToBitmap(rgb, w, h)
                    Try
                        target.BeginInvoke(New MethodInvoker(Sub() target.BackgroundImage = bm))
                    Catch ex As InvalidOperationException
                    End Try
                End If
                Thread.Sleep(CInt(Math.Max(1, 1000 / rate - (DateTime.Now - started).TotalMilliseconds)))
            End While
        End Sub

        Public Sub StopStream(ByVal c As Connection)
            c.Streaming = False
            If c.Stream IsNot Nothing AndAlso c.Stream IsNot Thread.CurrentThread Then c.Stream.Join()
            c.Stream = Nothing
        End Sub
    End Module
End Namespace
