' Fills the rich text box with a listing of every attached camera when the form loads, done twice.
' The first pass takes version records for all cameras from one enumeration call. The second pass
' opens each camera in turn and reads its version record directly, printing the same fields so the
' two listings can be compared. Whether a camera is labelled by serial number or by MAC address is
' decided once, from the first camera's external interface, and that choice holds for both passes.
' Camera numbers passed to the API start at 1, while the result arrays are indexed from 0.
Imports Lumenera.USB.dll
Imports Lumenera.USB.api

Public Class enumcams

    Private Sub enumcams_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim cameraConfiguration As LgcamIPConfiguration
        Dim isGige As Boolean = False
        Dim cameraMac(6) As Byte
        Dim hostConfiguration As LgcamIPConfiguration
        Dim hostMac(6) As Byte
        Dim serialstr As String = String.Empty

        ' The count sets the bounds of both loops; when it is zero, neither loop runs and only the
        ' headers are printed.
        Dim numCameras As Integer = LucamNumCameras()

        RichTextBox1.Text = RichTextBox1.Text + "Found " + numCameras.ToString + " Cameras" + vbNewLine
        RichTextBox1.Text = RichTextBox1.Text + "=======================================" + vbNewLine

        Dim EnumResult(numCameras) As LucamVersion
        Dim SingleResult(numCameras) As LucamVersion

        'enumerate the cameras
        EnumResult = EnumCameras()

        ' Only camera 1 is probed, and its handle is closed right away; the flag it sets is then
        ' used for every camera below.
        If (numCameras > 0) Then
            Dim lHandle As IntPtr = CameraOpen(1)
            If ((QueryExternInterface(lHandle) = LucamExternalInterface.External_Interface_Gige)) Then
                isGige = True
            End If
            CameraClose(lHandle)
            lHandle = IntPtr.Zero
        End If

        ' Index i maps to camera number i + 1, so i = 0 is camera 1.
        For i = 0 To numCameras - 1

            Dim serial As String

            If (isGige) Then

                ' This fills cameraMac with the camera's MAC bytes; the host and configuration
                ' outputs are not read afterwards.
                LgcamGetIPConfiguration((i + 1), cameraMac, cameraConfiguration, hostMac, hostConfiguration)

                ' Each of the first six bytes becomes two uppercase hex digits joined by dots, so
                ' a byte of 10 prints as 0A.
                serial = System.String.Format("{0:X2}.{1:X2}.{2:X2}.{3:X2}.{4:X2}.{5:X2}", cameraMac(0), cameraMac(1), cameraMac(2), cameraMac(3), cameraMac(4), cameraMac(5))
            Else

                serial = EnumResult(i).SerialNumber.ToString()

            End If

            ' The ID is shown in hex without zero padding, so an ID of 255 prints as 0xFF.
            RichTextBox1.Text = RichTextBox1.Text + System.String.Format("Camera device ID: 0x{0:X}", EnumResult(i).CameraId) + vbNewLine
            RichTextBox1.Text = RichTextBox1.Text + System.String.Format("Camera serial / mac: {0}", serial) + vbNewLine
            RichTextBox1.Text = RichTextBox1.Text + vbNewLine
            RichTextBox1.Text = RichTextBox1.Text + System.String.Format("Camera Firmware: {0}", EnumResult(i).FirmwareVersion.ToString()) + vbNewLine
            RichTextBox1.Text = RichTextBox1.Text + System.String.Format("Camera FPGA: {0}", EnumResult(i).FpgaVersion.ToString()) + vbNewLine
            RichTextBox1.Text = RichTextBox1.Text + System.String.Format("Camera driver: {0}", EnumResult(i).DriverVersion.ToString()) + vbNewLine
            RichTextBox1.Text = RichTextBox1.Text + System.String.Format("Camera API: {0}", EnumResult(i).ApiVersion.ToString()) + vbNewLine
            RichTextBox1.Text = RichTextBox1.Text + "--------------------------------------" + vbNewLine

        Next

        RichTextBox1.Text = RichTextBox1.Text + " single access " + vbNewLine
        RichTextBox1.Text = RichTextBox1.Text + "=======================================" + vbNewLine

        Dim thhandle As IntPtr

        ' Each camera is opened, queried and closed within one iteration, so at most one handle
        ' from this loop is open at a time.
        For i = 0 To numCameras - 1

            Dim serial As String

            thhandle = CameraOpen(i + 1)
            ' Get the version information struct of the opened camera
            SingleResult(i) = GetVersion(thhandle)

            If (isGige) Then

                LgcamGetIPConfiguration((i + 1), cameraMac, cameraConfiguration, hostMac, hostConfiguration)

                serial = System.String.Format("{0:X2}.{1:X2}.{2:X2}.{3:X2}.{4:X2}.{5:X2}", cameraMac(0), cameraMac(1), cameraMac(2), cameraMac(3), cameraMac(4), cameraMac(5))
            Else

                serial = SingleResult(i).SerialNumber.ToString()

            End If


            RichTextBox1.Text = RichTextBox1.Text + System.String.Format("Camera device ID: 0x{0:X}", SingleResult(i).CameraId) + vbNewLine
            RichTextBox1.Text = RichTextBox1.Text + System.String.Format("Camera serial / mac: {0}", serial) + vbNewLine
            RichTextBox1.Text = RichTextBox1.Text + vbNewLine
            RichTextBox1.Text = RichTextBox1.Text + System.String.Format("Camera Firmware: {0}", SingleResult(i).FirmwareVersion.ToString()) + vbNewLine
            RichTextBox1.Text = RichTextBox1.Text + System.String.Format("Camera FPGA: {0}", SingleResult(i).FpgaVersion.ToString()) + vbNewLine
            RichTextBox1.Text = RichTextBox1.Text + System.String.Format("Camera driver: {0}", SingleResult(i).DriverVersion.ToString()) + vbNewLine
            RichTextBox1.Text = RichTextBox1.Text + System.String.Format("Camera API: {0}", SingleResult(i).ApiVersion.ToString()) + vbNewLine
            RichTextBox1.Text = RichTextBox1.Text + "--------------------------------------" + vbNewLine
            RichTextBox1.Text = RichTextBox1.Text + vbNewLine

            ' The handle is released here, before the next camera is opened.
            CameraClose(thhandle)

        Next

    End Sub
End Class
