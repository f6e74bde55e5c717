''' <summary>Dual, synchronous and white-balancing snapshots, saving, and the video thread.</summary>
Public Class SnapshotTests
    ''' <summary>Connects both cameras and fills the snapshot boxes that the cameras don't.</summary>
    Private Function Connected() As snapshot
        Dim form As snapshot = Open()
        Click(form.ConnectBtn)
        Click(form.ConnectCam2Btn)
        ' Zero delays and a 1000 timeout give every snapshot test the same settings in these
        ' boxes.
        For Each box As TextBox In {form.ExposureDelayTB, form.StrobeDelayTB, form.ExposureDelayCam2TB, form.StrobeDelayCam2TB}
            box.Text = "0"
        Next
        form.TimeoutTB.Text = "1000"
        form.TimeoutCam2TB.Text = "1000"
        Return form
    End Function

    ''' <summary>How far the green values spread along the picture's diagonal: a blank picture gives 0.</summary>
    Private Shared Function Spread(ByVal image As Image) As Integer
        Dim bm As New Bitmap(image)
        Dim greens As New List(Of Integer)
        For i As Integer = 0 To 31
            ' Thirty-two points run from corner to corner. For a 640 by 480 picture, point i sits
            ' at x = i*639\31 and y = i*479\31, so i = 31 lands on the last pixel (639, 479), and
            ' integer division keeps every point inside the image.
            greens.Add(bm.GetPixel(i * (bm.Width - 1) \ 31, i * (bm.Height - 1) \ 31).G)
        Next
        Return greens.Max() - greens.Min()
    End Function

    <Fact>
    Sub SnapshotButtonShowsBothCamerasPictures()
        Dim form As snapshot = Connected()
        ' A subsample of 2 halves camera 2's 640 by 480 to 320 by 240, while camera 1 keeps its
        ' full size.
        form.SubCam2TB.Text = "2"
        Assert.Equal("", Click(form.SnapshotBtn))
        Assert.Equal(New Size(640, 480), form.snapPB.BackgroundImage.Size)
        Assert.Equal(New Size(320, 240), form.Snap2PB.BackgroundImage.Size)
        ' A spread of at least 20 shows a real picture rather than a blank or single-colour one.
        Assert.InRange(Spread(form.snapPB.BackgroundImage), 20, 255)
        Assert.InRange(Spread(form.Snap2PB.BackgroundImage), 20, 255)
        form.Close()
    End Sub

    <Fact>
    Sub SnapshotWithoutCamera2StillShowsCamera1sPicture()
        Dim form As snapshot = Connected()
        ' This click disconnects camera 2, so its conversion fails while camera 1's picture is
        ' still shown.
        Click(form.ConnectCam2Btn)
        Assert.Contains("Error: Cannot convert second camera Raw Image to RGB Image", Click(form.SnapshotCam2Btn))
        Assert.Equal(New Size(640, 480), form.snapPB.BackgroundImage.Size)
        Assert.Null(form.Snap2PB.BackgroundImage)
        form.Close()
    End Sub

    <Fact>
    Sub SaveWritesEachCamerasSnapshotAtItsSize()
        ' A fresh folder under the temp path for each run keeps other runs' files out of the
        ' checks, and Finally deletes it with its contents.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "IxvoMexTests-" + Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Try
            Dim form As snapshot = Connected()
            ' Only camera 2's width is set to 320, so its saved file is 320 by 480 while camera
            ' 1's stays 640 by 480.
            form.WidthCam2TB.Text = "320"
            Click(form.SnapshotBtn)
            form.fileNameTB.Text = Path.Combine(folder, "cam1.bmp")
            ' Accept presses Save in the dialog that Click finds, so the file is written. Without
            ' it Click just closes the dialog, which the cancelled case below relies on.
            Assert.DoesNotContain("Error", Click(form.SaveBtn, AddressOf Accept))
            form.FileNameCam2TB.Text = Path.Combine(folder, "cam2.tiff")
            Assert.DoesNotContain("Error", Click(form.SaveCam2Btn, AddressOf Accept))
            Using cam1 As Image = Image.FromFile(Path.Combine(folder, "cam1.bmp")), cam2 As Image = Image.FromFile(Path.Combine(folder, "cam2.tiff"))
                Assert.Equal(New Size(640, 480), cam1.Size)
                Assert.Equal(New Size(320, 480), cam2.Size)
            End Using
            form.FileNameCam2TB.Text = Path.Combine(folder, "cam2.raw")
            Click(form.SaveCam2Btn, AddressOf Accept)
            ' The raw file's length is 3 bytes for each of the 320 by 480 pixels, which is 460800
            ' bytes.
            Assert.Equal(320 * 480 * 3, New FileInfo(Path.Combine(folder, "cam2.raw")).Length)
            ' A cancelled dialog writes nothing.
            form.fileNameTB.Text = Path.Combine(folder, "cancelled.bmp")
            Click(form.SaveBtn)
            Assert.False(File.Exists(Path.Combine(folder, "cancelled.bmp")))
            form.Close()
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    ''' <summary>Clicks the save dialog's Save button.</summary>
    Private Shared Sub Accept(ByVal control As Control)
        ' Walks the dialog's controls recursively and clicks any button whose text, without its &
        ' access-key marker, is Save.
        If TypeOf control Is Button AndAlso control.Text.Replace("&", "") = "Save" Then CType(control, Button).PerformClick()
        For Each child As Control In control.Controls
            Accept(child)
        Next
    End Sub

    <Fact>
    Sub SyncSnapshotShowsEveryCamerasPicture()
        Dim form As snapshot = Open()
        ' No Connect click comes before this, yet both pictures must appear, and camera 1's is 320
        ' by 240.
        Assert.Equal("", Click(form.SyncSnapshotBtn))
        Assert.Equal(New Size(320, 240), form.snapPB.BackgroundImage.Size)
        Assert.InRange(Spread(form.snapPB.BackgroundImage), 20, 255)
        Assert.InRange(Spread(form.Snap2PB.BackgroundImage), 20, 255)
        form.Close()
    End Sub

    <Fact>
    Sub SnapshotWhiteBalanceBringsTheChannelsTogether()
        Dim form As snapshot = Connected()
        Assert.Equal("", Click(form.SnapshotWhiteBalanceBtn))
        ' The scene's cast is red 1, green 0.8, blue 0.55: the gains that even it are green / colour.
        Assert.InRange(Single.Parse(form.GainRedTB.Text), 0.78, 0.82)
        Assert.InRange(Single.Parse(form.GainBlueTB.Text), 1.42, 1.49)
        Assert.InRange(Single.Parse(form.GainGreen1TB.Text), 0.98, 1.02)
        Assert.InRange(Single.Parse(form.GainGreen2TB.Text), 0.98, 1.02)
        ' A subsampled snapshot is balanced over its own, smaller image.
        form.SubTB.Text = "2"
        Assert.Equal("", Click(form.SnapshotWhiteBalanceBtn))
        Assert.InRange(Single.Parse(form.GainBlueTB.Text), 1.42, 1.49)
        form.Close()
    End Sub

    <Fact>
    Sub VideoThreadStreamsIntoItsWindowUntilInterrupted()
        Dim window As New Form
        Dim panel As New Panel With {.Dock = DockStyle.Fill}
        window.Controls.Add(panel)
        window.Show()
        ' Opening and closing a form first sets LUCAM_STUB_CAMERAS for the cameras that the thread
        ' opens.
        Open().Close()
        Dim video As New Thread(AddressOf snapshot.videostart)
        ' The thread gets a videoTD for camera 1 over USB, with the panel's handle as the window
        ' to draw into.
        video.Start(New videoTD(1, dll.LucamExternalInterface.External_Interface_Usb) With {.window = panel.Handle})
        Assert.True(WaitFor(Function() panel.BackgroundImage IsNot Nothing))
        ' Interrupt tells the thread to stop, and Join fails the test if the thread hasn't ended
        ' within 5000 ms.
        video.Interrupt()
        Assert.True(video.Join(5000))
        window.Close()
    End Sub
End Class
