''' <summary>Connection, refresh, update, auto exposure, preview, white balance and the camera list.</summary>
Public Class CameraTests
    ''' <summary>
    ''' Connect toggles each button between Connect and Disconnect, so the second pair of clicks on
    ''' the same buttons disconnects both cameras. The colour checks need camera 1 to be colour and
    ''' camera 2 mono, which is the order Open puts in LUCAM_STUB_CAMERAS.
    ''' </summary>
    <Fact>
    Sub ConnectAndDisconnectEachCamera()
        Dim form As snapshot = Open()
        Click(form.ConnectBtn)
        Click(form.ConnectCam2Btn)
        Assert.Equal("&Disconnect", form.ConnectBtn.Text)
        Assert.Equal({"10", "640", "480"}, {form.ExposureTB.Text, form.WidthTB.Text, form.HeightTB.Text})
        Assert.True(form.GainRedTB.Enabled)
        ' Camera 2 is mono: no colour gains, and its image is flipped.
        Assert.Equal("640", form.WidthCam2TB.Text)
        Assert.False(form.RedGainCam2TB.Enabled)
        ' The flip is read straight from camera 2's handle through api, not from a box on the
        ' form.
        Assert.Equal(dll.LucamFlippingFormat.FLIP_VERTICAL, CType(api.GetProperty(form.hCamCam2, dll.LucamProperty.FLIPPING), dll.LucamFlippingFormat))

        Click(form.ConnectBtn)
        Click(form.ConnectCam2Btn)
        ' Both handles back at IntPtr.Zero mark the cameras as closed, and with camera 1 closed
        ' Preview is disabled again.
        Assert.Equal({IntPtr.Zero, IntPtr.Zero}, {form.hCam, form.hCamCam2})
        Assert.Equal("&Connect", form.ConnectCam2Btn.Text)
        Assert.False(form.PreviewBtn.Enabled)
        form.Close()
    End Sub

    <Fact>
    Sub ConnectingACameraNumberThatDoesNotExistShowsAnError()
        Dim form As snapshot = Open()
        ' Open lists two cameras, so number 3 has no camera. The failed open leaves the handle at
        ' zero and the button text unchanged, and Click returns the error dialog's text.
        form.hCamTB.Text = "3"
        Assert.Contains("Error: Cannot open camera 3", Click(form.ConnectBtn))
        Assert.Equal(IntPtr.Zero, form.hCam)
        Assert.Equal("&Connect", form.ConnectBtn.Text)
        form.Close()
    End Sub

    <Fact>
    Sub RefreshShowsTheCamerasValuesOrDashesWithoutACamera()
        Dim form As snapshot = Open()
        Click(form.ConnectBtn)
        ' The value is set on the camera behind the form's back, so only a read from the camera
        ' can bring 1.75 into the box.
        api.SetProperty(form.hCam, dll.LucamProperty.DIGITAL_BLUE, 1.75)
        Click(form.RefreshBtn)
        Assert.Equal("1.75", form.DigitalBlueTB.Text)

        ' This second click disconnects. Refresh without a camera then puts four dashes in the
        ' boxes rather than keeping the last values.
        Click(form.ConnectBtn)
        Click(form.RefreshBtn)
        Assert.Equal({"----", "----"}, {form.DigitalBlueTB.Text, form.WidthTB.Text})
        form.Close()
    End Sub

    <Fact>
    Sub UpdateWritesEachCamerasSettings()
        Dim form As snapshot = Open()
        Click(form.ConnectBtn)
        Click(form.ConnectCam2Btn)
        form.GainTB.Text = "2.5"
        form.GainBlueTB.Text = "1.25"
        form.WidthTB.Text = "320"
        form.Pf16RB.Checked = True
        Click(form.UpdateBtn)
        Assert.Equal({"2.5", "1.25", "320"}, {form.GainTB.Text, form.GainBlueTB.Text, form.WidthTB.Text})
        ' Pf16RB selects the 16-bit pixel format, and api.GetFormat confirms that the format
        ' reached the camera itself.
        Assert.Equal(dll.LucamPixelFormat.PF_16, api.GetFormat(form.hCam).PixelFormat)

        ' Camera 2's Auto Expose box: below 0 the exposure is written as it is; from 0 on, auto
        ' exposure aims at that target.
        form.GainCam2TB.Text = "3"
        form.HeightCam2TB.Text = "240"
        form.ExposureCam2TB.Text = "7.5"
        Click(form.UpdateCam2Btn)
        Assert.Equal({"3", "240", "7.5"}, {form.GainCam2TB.Text, form.HeightCam2TB.Text, form.ExposureCam2TB.Text})
        ' Targets 30 and 120 are a factor of 4 apart. If exposure scales with brightness, the
        ' exposure should grow about fourfold, so 3.5 to 4.5 times the exposure at target 30
        ' leaves room for settling error.
        form.AutoExpCam2TB.Text = "30"
        Click(form.UpdateCam2Btn)
        Dim darker As Single = Single.Parse(form.ExposureCam2TB.Text)
        form.AutoExpCam2TB.Text = "120"
        Click(form.UpdateCam2Btn)
        Assert.InRange(Single.Parse(form.ExposureCam2TB.Text), darker * 3.5, darker * 4.5)
        form.Close()
    End Sub

    <Fact>
    Sub UpdateWithDashesInAFormatBoxReportsTheFormatNotWritten()
        Dim form As snapshot = Open()
        Click(form.ConnectCam2Btn)
        ' Dashes are what Refresh shows without a camera, and they cannot be parsed as a width, so
        ' the format write fails. The gain of 2 is still written, and the width box goes back to
        ' the camera's 640.
        form.WidthCam2TB.Text = "----"
        form.GainCam2TB.Text = "2"
        Assert.Contains("Error: cannot write video format.", Click(form.UpdateCam2Btn))
        Assert.Equal({"640", "2"}, {form.WidthCam2TB.Text, form.GainCam2TB.Text})
        form.Close()
    End Sub

    <Fact>
    Sub AutoExposureTestButtonExposesForTheTargetWhenEnabled()
        Dim form As snapshot = Open()
        Click(form.ConnectBtn)
        ' AECEnableCB decides whether the test button runs auto exposure. With it off further
        ' down, the typed 12.5 is left as it is.
        form.AECEnableCB.Checked = True
        form.TargetUD.Value = 160
        Click(form.TestAutoExposureBtn)
        ' After the button runs, the camera's AeMaxIntensity property is 255.
        Assert.Equal(255.0F, api.GetProperty(form.hCam, dll.LucamProperty.AeMaxIntensity))
        Dim bright As Single = Single.Parse(form.ExposureTB.Text)
        form.TargetUD.Value = 80
        Click(form.TestAutoExposureBtn)
        ' Halving the target from 160 to 80 should roughly halve the exposure, so 0.4 to 0.6 times
        ' the earlier value is accepted.
        Assert.InRange(Single.Parse(form.ExposureTB.Text), bright * 0.4, bright * 0.6)

        form.AECEnableCB.Checked = False
        form.ExposureTB.Text = "12.5"
        Click(form.TestAutoExposureBtn)
        Assert.Equal("12.5", form.ExposureTB.Text)
        form.Close()
    End Sub

    <Fact>
    Sub PreviewCountsEachCamerasFramesUntilStopped()
        Dim form As snapshot = Open()
        Click(form.ConnectBtn)
        Click(form.ConnectCam2Btn)
        Click(form.PreviewBtn)
        Click(form.PreviewCam2Btn)
        ' While previewing, the button reads Stop and snapshots are disabled.
        Assert.Equal("Sto&p", form.PreviewBtn.Text)
        Assert.False(form.SnapshotBtn.Enabled)
        ' WaitFor keeps handling events until both counters reach 3 or 5 seconds pass. Val reads a
        ' blank or non-numeric counter as 0.
        Assert.True(WaitFor(Function() Val(form.TBCamera1FrameCounter.Text) >= 3 AndAlso Val(form.TBCamera2FrameCounter.Text) >= 3))
        Assert.NotNull(form.PreviewPanel.BackgroundImage)

        Click(form.PreviewBtn)
        Click(form.PreviewCam2Btn)
        Assert.Equal("&Preview", form.PreviewCam2Btn.Text)
        Assert.True(form.SnapshotCam2Btn.Enabled)
        Dim count As String = form.TBCamera1FrameCounter.Text
        ' A condition that never holds makes WaitFor simply pump events for 300 ms. An unchanged
        ' counter afterwards shows that no frames arrive once preview is stopped.
        WaitFor(Function() False, 300)
        Assert.Equal(count, form.TBCamera1FrameCounter.Text)
        form.Close()
    End Sub

    <Fact>
    Sub WhiteBalanceEvensTheColourCamerasChannelsAndFailsOnTheMonoOne()
        Dim form As snapshot = Open()
        Click(form.ConnectBtn)
        Click(form.ConnectCam2Btn)
        ' An empty string from Click means the button opened no dialog, so no error was shown.
        Assert.Equal("", Click(form.WhiteBalanceBtn))
        ' The scene's cast is red 1, green 0.8, blue 0.55: the gains that even it are green / colour.
        Assert.InRange(Single.Parse(form.GainRedTB.Text) * Single.Parse(form.DigitalRedTB.Text), 0.78, 0.82)
        Assert.InRange(Single.Parse(form.GainBlueTB.Text) * Single.Parse(form.DigitalBlueTB.Text), 1.42, 1.49)

        ' Camera 2 is mono, so balancing it fails with this message.
        Assert.Contains("Error: Failed to perform white balancing.", Click(form.WhiteBalanceCam2Btn))
        form.Close()
    End Sub

    <Fact>
    Sub EnumCamerasListsEachCameraTwiceBySerialOrByMacAddressForGigE()
        Dim form As snapshot = Open()
        Click(form.ConnectBtn)
        Dim shown As String = Click(form.EnumCamerasBtn)
        Assert.Contains("Found 2 Cameras", shown)
        ' Splitting on the text gives one more piece than the number of matches, so Length - 1
        ' counts how often the serial line appears.
        Assert.Equal(2, shown.Split({"Camera serial / mac: 30010002"}, StringSplitOptions.None).Length - 1)
        Click(form.ConnectBtn)

        Environment.SetEnvironmentVariable("LUCAM_STUB_CAMERAS", "gige-colour,gige-mono")
        Try
            ' GigeRB picks the GigE interface before connecting to the GigE cameras just named in
            ' LUCAM_STUB_CAMERAS.
            form.GigeRB.Checked = True
            Click(form.ConnectBtn)
            shown = Click(form.EnumCamerasBtn)
            Assert.Equal(2, shown.Split({"Camera serial / mac: 02.00.5E.00.00.02"}, StringSplitOptions.None).Length - 1)
            ' For GigE the line shows the dotted address in place of the USB serial, so that
            ' serial must be absent.
            Assert.DoesNotContain("30010002", shown)
            Click(form.ConnectBtn)
        Finally
            ' Finally clears the variable even when an assertion fails, so it does not outlive
            ' this test.
            Environment.SetEnvironmentVariable("LUCAM_STUB_CAMERAS", Nothing)
        End Try
        form.Close()
    End Sub
End Class
