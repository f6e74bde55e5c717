Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class snapshot
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(snapshot))
        Me.snapPB = New System.Windows.Forms.PictureBox()
        Me.InterfaceGB = New System.Windows.Forms.GroupBox()
        Me.GigeRB = New System.Windows.Forms.RadioButton()
        Me.UsbRB = New System.Windows.Forms.RadioButton()
        Me.PreviewPanel = New System.Windows.Forms.Panel()
        Me.Snap2PB = New System.Windows.Forms.PictureBox()
        Me.PreviewCam2Panel = New System.Windows.Forms.Panel()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.EnumCamerasBtn = New System.Windows.Forms.Button()
        Me.SyncSnapshotBtn = New System.Windows.Forms.Button()
        Me.SnapshotWhiteBalanceBtn = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TBCamera1FrameCounter = New System.Windows.Forms.TextBox()
        Me.TBCamera2FrameCounter = New System.Windows.Forms.TextBox()
        Me.Cam2TabPage = New System.Windows.Forms.TabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.HardwareCam2GB = New System.Windows.Forms.GroupBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.ExposureCam2TB = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.TimeoutCam2TB = New System.Windows.Forms.TextBox()
        Me.ExposureDelayCam2TB = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.StrobeCam2CB = New System.Windows.Forms.CheckBox()
        Me.SnapshotCam2Btn = New System.Windows.Forms.Button()
        Me.TriggerCam2CB = New System.Windows.Forms.CheckBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.StrobeDelayCam2TB = New System.Windows.Forms.TextBox()
        Me.DigitalGainCam2GB = New System.Windows.Forms.GroupBox()
        Me.GreenCam2TB = New System.Windows.Forms.TextBox()
        Me.BlueCam2TB = New System.Windows.Forms.TextBox()
        Me.RedCam2TB = New System.Windows.Forms.TextBox()
        Me.DigitalGainCam2TB = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.GainCam2GB = New System.Windows.Forms.GroupBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.GainCam2TB = New System.Windows.Forms.TextBox()
        Me.RedGainCam2TB = New System.Windows.Forms.TextBox()
        Me.Green1GainCam2TB = New System.Windows.Forms.TextBox()
        Me.Green2GainCam2TB = New System.Windows.Forms.TextBox()
        Me.BlueGainCam2TB = New System.Windows.Forms.TextBox()
        Me.ImageFormatCam2GB = New System.Windows.Forms.GroupBox()
        Me.PixelFormatCam2GB = New System.Windows.Forms.GroupBox()
        Me.Pf8Cam2RB = New System.Windows.Forms.RadioButton()
        Me.Pf16Cam2RB = New System.Windows.Forms.RadioButton()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.HeightCam2TB = New System.Windows.Forms.TextBox()
        Me.WidthCam2TB = New System.Windows.Forms.TextBox()
        Me.SubCam2TB = New System.Windows.Forms.TextBox()
        Me.YCam2TB = New System.Windows.Forms.TextBox()
        Me.XCam2TB = New System.Windows.Forms.TextBox()
        Me.AutoExpCam2TB = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.ConversionCam2GB = New System.Windows.Forms.GroupBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.ColorCorrectionMatrixCam2CB = New System.Windows.Forms.ComboBox()
        Me.DemosaicingCam2CB = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.SaveFormatCam2GB = New System.Windows.Forms.GroupBox()
        Me.SaveCam2Btn = New System.Windows.Forms.Button()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.FileNameCam2TB = New System.Windows.Forms.TextBox()
        Me.RefreshCam2Btn = New System.Windows.Forms.Button()
        Me.UpdateCam2Btn = New System.Windows.Forms.Button()
        Me.PreviewCam2Btn = New System.Windows.Forms.Button()
        Me.Cam2Connect = New System.Windows.Forms.GroupBox()
        Me.ConnectCam2Btn = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.hCamCam2TB = New System.Windows.Forms.TextBox()
        Me.WhiteBalanceCam2Btn = New System.Windows.Forms.Button()
        Me.Cam1TabPage = New System.Windows.Forms.TabPage()
        Me.Camera1Panel = New System.Windows.Forms.Panel()
        Me.UpdateBtn = New System.Windows.Forms.Button()
        Me.RefreshBtn = New System.Windows.Forms.Button()
        Me.DigitalGainGB = New System.Windows.Forms.GroupBox()
        Me.DigitalGreenTB = New System.Windows.Forms.TextBox()
        Me.DigitalBlueTB = New System.Windows.Forms.TextBox()
        Me.DigitalRedTB = New System.Windows.Forms.TextBox()
        Me.DigitalGainTB = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.HardwareGB = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SnapshotBtn = New System.Windows.Forms.Button()
        Me.ExposureTB = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TimeoutTB = New System.Windows.Forms.TextBox()
        Me.ExposureDelayTB = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.StrobeCB = New System.Windows.Forms.CheckBox()
        Me.TriggerCB = New System.Windows.Forms.CheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.StrobeDelayTB = New System.Windows.Forms.TextBox()
        Me.GainGB = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GainTB = New System.Windows.Forms.TextBox()
        Me.GainRedTB = New System.Windows.Forms.TextBox()
        Me.GainGreen1TB = New System.Windows.Forms.TextBox()
        Me.GainGreen2TB = New System.Windows.Forms.TextBox()
        Me.GainBlueTB = New System.Windows.Forms.TextBox()
        Me.SaveFormatGB = New System.Windows.Forms.GroupBox()
        Me.SaveBtn = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.fileNameTB = New System.Windows.Forms.TextBox()
        Me.ImageFormatGB = New System.Windows.Forms.GroupBox()
        Me.PixelFormatGB = New System.Windows.Forms.GroupBox()
        Me.Pf8RB = New System.Windows.Forms.RadioButton()
        Me.Pf16RB = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.HeightTB = New System.Windows.Forms.TextBox()
        Me.WidthTB = New System.Windows.Forms.TextBox()
        Me.SubTB = New System.Windows.Forms.TextBox()
        Me.YTB = New System.Windows.Forms.TextBox()
        Me.XTB = New System.Windows.Forms.TextBox()
        Me.WhiteBalanceBtn = New System.Windows.Forms.Button()
        Me.PreviewBtn = New System.Windows.Forms.Button()
        Me.ConversionGB = New System.Windows.Forms.GroupBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.ColorCorrectionMatrixCB = New System.Windows.Forms.ComboBox()
        Me.DemosaicingMethodCB = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.CamConnect = New System.Windows.Forms.GroupBox()
        Me.ConnectBtn = New System.Windows.Forms.Button()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.hCamTB = New System.Windows.Forms.TextBox()
        Me.AECGroup = New System.Windows.Forms.GroupBox()
        Me.TargetUD = New System.Windows.Forms.NumericUpDown()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.AECEnableCB = New System.Windows.Forms.CheckBox()
        Me.TestAutoExposureBtn = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        CType(Me.snapPB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InterfaceGB.SuspendLayout()
        CType(Me.Snap2PB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Cam2TabPage.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.HardwareCam2GB.SuspendLayout()
        Me.DigitalGainCam2GB.SuspendLayout()
        Me.GainCam2GB.SuspendLayout()
        Me.ImageFormatCam2GB.SuspendLayout()
        Me.PixelFormatCam2GB.SuspendLayout()
        Me.ConversionCam2GB.SuspendLayout()
        Me.SaveFormatCam2GB.SuspendLayout()
        Me.Cam2Connect.SuspendLayout()
        Me.Cam1TabPage.SuspendLayout()
        Me.Camera1Panel.SuspendLayout()
        Me.DigitalGainGB.SuspendLayout()
        Me.HardwareGB.SuspendLayout()
        Me.GainGB.SuspendLayout()
        Me.SaveFormatGB.SuspendLayout()
        Me.ImageFormatGB.SuspendLayout()
        Me.PixelFormatGB.SuspendLayout()
        Me.ConversionGB.SuspendLayout()
        Me.CamConnect.SuspendLayout()
        Me.AECGroup.SuspendLayout()
        CType(Me.TargetUD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.SuspendLayout()
        '
        'snapPB
        '
        Me.snapPB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.snapPB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.snapPB.Location = New System.Drawing.Point(401, 390)
        Me.snapPB.Name = "snapPB"
        Me.snapPB.Size = New System.Drawing.Size(386, 335)
        Me.snapPB.TabIndex = 0
        Me.snapPB.TabStop = False
        '
        'InterfaceGB
        '
        Me.InterfaceGB.Controls.Add(Me.GigeRB)
        Me.InterfaceGB.Controls.Add(Me.UsbRB)
        Me.InterfaceGB.Location = New System.Drawing.Point(12, 12)
        Me.InterfaceGB.Name = "InterfaceGB"
        Me.InterfaceGB.Size = New System.Drawing.Size(112, 47)
        Me.InterfaceGB.TabIndex = 0
        Me.InterfaceGB.TabStop = False
        Me.InterfaceGB.Text = "Interface"
        '
        'GigeRB
        '
        Me.GigeRB.AutoSize = True
        Me.GigeRB.Location = New System.Drawing.Point(58, 19)
        Me.GigeRB.Name = "GigeRB"
        Me.GigeRB.Size = New System.Drawing.Size(48, 17)
        Me.GigeRB.TabIndex = 1
        Me.GigeRB.Text = "&GigE"
        Me.GigeRB.UseVisualStyleBackColor = True
        '
        'UsbRB
        '
        Me.UsbRB.AutoSize = True
        Me.UsbRB.Checked = True
        Me.UsbRB.Location = New System.Drawing.Point(6, 19)
        Me.UsbRB.Name = "UsbRB"
        Me.UsbRB.Size = New System.Drawing.Size(47, 17)
        Me.UsbRB.TabIndex = 0
        Me.UsbRB.TabStop = True
        Me.UsbRB.Text = "&USB"
        Me.UsbRB.UseVisualStyleBackColor = True
        '
        'PreviewPanel
        '
        Me.PreviewPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PreviewPanel.Location = New System.Drawing.Point(401, 32)
        Me.PreviewPanel.Name = "PreviewPanel"
        Me.PreviewPanel.Size = New System.Drawing.Size(386, 334)
        Me.PreviewPanel.TabIndex = 33
        '
        'Snap2PB
        '
        Me.Snap2PB.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Snap2PB.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Snap2PB.Location = New System.Drawing.Point(793, 390)
        Me.Snap2PB.Name = "Snap2PB"
        Me.Snap2PB.Size = New System.Drawing.Size(386, 335)
        Me.Snap2PB.TabIndex = 34
        Me.Snap2PB.TabStop = False
        '
        'PreviewCam2Panel
        '
        Me.PreviewCam2Panel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PreviewCam2Panel.Location = New System.Drawing.Point(793, 31)
        Me.PreviewCam2Panel.Name = "PreviewCam2Panel"
        Me.PreviewCam2Panel.Size = New System.Drawing.Size(386, 335)
        Me.PreviewCam2Panel.TabIndex = 34
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(398, 16)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(381, 13)
        Me.Label23.TabIndex = 19
        Me.Label23.Text = "Camera 1 Video"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(401, 367)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(386, 20)
        Me.Label24.TabIndex = 20
        Me.Label24.Text = "Camera 1 Snapshot"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(793, 367)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(386, 20)
        Me.Label25.TabIndex = 21
        Me.Label25.Text = "Camera 2 Snapshot"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(785, 16)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(386, 13)
        Me.Label27.TabIndex = 35
        Me.Label27.Text = "Camera 2 Video"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'EnumCamerasBtn
        '
        Me.EnumCamerasBtn.Location = New System.Drawing.Point(130, 16)
        Me.EnumCamerasBtn.Name = "EnumCamerasBtn"
        Me.EnumCamerasBtn.Size = New System.Drawing.Size(81, 23)
        Me.EnumCamerasBtn.TabIndex = 2
        Me.EnumCamerasBtn.Text = "Enum Cameras"
        Me.ToolTip1.SetToolTip(Me.EnumCamerasBtn, "Button to test the different way to enumerate connected camera information.")
        Me.EnumCamerasBtn.UseVisualStyleBackColor = True
        '
        'SyncSnapshotBtn
        '
        Me.SyncSnapshotBtn.Location = New System.Drawing.Point(217, 16)
        Me.SyncSnapshotBtn.Name = "SyncSnapshotBtn"
        Me.SyncSnapshotBtn.Size = New System.Drawing.Size(85, 23)
        Me.SyncSnapshotBtn.TabIndex = 3
        Me.SyncSnapshotBtn.Text = "Sync Snapshot"
        Me.ToolTip1.SetToolTip(Me.SyncSnapshotBtn, "Takes a synchronous snapshot with every camera.")
        Me.SyncSnapshotBtn.UseVisualStyleBackColor = True
        '
        'SnapshotWhiteBalanceBtn
        '
        Me.SnapshotWhiteBalanceBtn.Location = New System.Drawing.Point(308, 16)
        Me.SnapshotWhiteBalanceBtn.Name = "SnapshotWhiteBalanceBtn"
        Me.SnapshotWhiteBalanceBtn.Size = New System.Drawing.Size(85, 23)
        Me.SnapshotWhiteBalanceBtn.TabIndex = 4
        Me.SnapshotWhiteBalanceBtn.Text = "Snapshot WB"
        Me.ToolTip1.SetToolTip(Me.SnapshotWhiteBalanceBtn, "White-balances camera 1's gains from its snapshots.")
        Me.SnapshotWhiteBalanceBtn.UseVisualStyleBackColor = True
        '
        'TBCamera1FrameCounter
        '
        Me.TBCamera1FrameCounter.Location = New System.Drawing.Point(725, 5)
        Me.TBCamera1FrameCounter.Name = "TBCamera1FrameCounter"
        Me.TBCamera1FrameCounter.ReadOnly = True
        Me.TBCamera1FrameCounter.Size = New System.Drawing.Size(62, 20)
        Me.TBCamera1FrameCounter.TabIndex = 20
        '
        'TBCamera2FrameCounter
        '
        Me.TBCamera2FrameCounter.Location = New System.Drawing.Point(1117, 5)
        Me.TBCamera2FrameCounter.Name = "TBCamera2FrameCounter"
        Me.TBCamera2FrameCounter.ReadOnly = True
        Me.TBCamera2FrameCounter.Size = New System.Drawing.Size(62, 20)
        Me.TBCamera2FrameCounter.TabIndex = 38
        '
        'Cam2TabPage
        '
        Me.Cam2TabPage.Controls.Add(Me.Panel2)
        Me.Cam2TabPage.Location = New System.Drawing.Point(4, 22)
        Me.Cam2TabPage.Name = "Cam2TabPage"
        Me.Cam2TabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.Cam2TabPage.Size = New System.Drawing.Size(375, 722)
        Me.Cam2TabPage.TabIndex = 1
        Me.Cam2TabPage.Text = "Camera 2"
        Me.Cam2TabPage.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.WhiteBalanceCam2Btn)
        Me.Panel2.Controls.Add(Me.Cam2Connect)
        Me.Panel2.Controls.Add(Me.PreviewCam2Btn)
        Me.Panel2.Controls.Add(Me.UpdateCam2Btn)
        Me.Panel2.Controls.Add(Me.RefreshCam2Btn)
        Me.Panel2.Controls.Add(Me.SaveFormatCam2GB)
        Me.Panel2.Controls.Add(Me.ConversionCam2GB)
        Me.Panel2.Controls.Add(Me.ImageFormatCam2GB)
        Me.Panel2.Controls.Add(Me.GainCam2GB)
        Me.Panel2.Controls.Add(Me.DigitalGainCam2GB)
        Me.Panel2.Controls.Add(Me.HardwareCam2GB)
        Me.Panel2.Location = New System.Drawing.Point(6, 6)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(3)
        Me.Panel2.Size = New System.Drawing.Size(365, 623)
        Me.Panel2.TabIndex = 36
        '
        'HardwareCam2GB
        '
        Me.HardwareCam2GB.Controls.Add(Me.StrobeDelayCam2TB)
        Me.HardwareCam2GB.Controls.Add(Me.Label41)
        Me.HardwareCam2GB.Controls.Add(Me.TriggerCam2CB)
        Me.HardwareCam2GB.Controls.Add(Me.SnapshotCam2Btn)
        Me.HardwareCam2GB.Controls.Add(Me.StrobeCam2CB)
        Me.HardwareCam2GB.Controls.Add(Me.Label42)
        Me.HardwareCam2GB.Controls.Add(Me.ExposureDelayCam2TB)
        Me.HardwareCam2GB.Controls.Add(Me.TimeoutCam2TB)
        Me.HardwareCam2GB.Controls.Add(Me.Label43)
        Me.HardwareCam2GB.Controls.Add(Me.ExposureCam2TB)
        Me.HardwareCam2GB.Controls.Add(Me.Label44)
        Me.HardwareCam2GB.Location = New System.Drawing.Point(6, 188)
        Me.HardwareCam2GB.Name = "HardwareCam2GB"
        Me.HardwareCam2GB.Size = New System.Drawing.Size(350, 99)
        Me.HardwareCam2GB.TabIndex = 2
        Me.HardwareCam2GB.TabStop = False
        Me.HardwareCam2GB.Text = "Snapshot Timing Control"
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(6, 23)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(73, 13)
        Me.Label44.TabIndex = 7
        Me.Label44.Text = "Exposure (ms)"
        '
        'ExposureCam2TB
        '
        Me.ExposureCam2TB.Location = New System.Drawing.Point(102, 19)
        Me.ExposureCam2TB.Name = "ExposureCam2TB"
        Me.ExposureCam2TB.Size = New System.Drawing.Size(62, 20)
        Me.ExposureCam2TB.TabIndex = 5
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(188, 48)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(72, 13)
        Me.Label43.TabIndex = 24
        Me.Label43.Text = "Time Out (ms)"
        '
        'TimeoutCam2TB
        '
        Me.TimeoutCam2TB.Location = New System.Drawing.Point(282, 45)
        Me.TimeoutCam2TB.Name = "TimeoutCam2TB"
        Me.TimeoutCam2TB.Size = New System.Drawing.Size(62, 20)
        Me.TimeoutCam2TB.TabIndex = 4
        '
        'ExposureDelayCam2TB
        '
        Me.ExposureDelayCam2TB.Location = New System.Drawing.Point(282, 19)
        Me.ExposureDelayCam2TB.Name = "ExposureDelayCam2TB"
        Me.ExposureDelayCam2TB.Size = New System.Drawing.Size(62, 20)
        Me.ExposureDelayCam2TB.TabIndex = 3
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(188, 22)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(81, 13)
        Me.Label42.TabIndex = 8
        Me.Label42.Text = "Exposure Delay"
        '
        'StrobeCam2CB
        '
        Me.StrobeCam2CB.AutoSize = True
        Me.StrobeCam2CB.Location = New System.Drawing.Point(6, 75)
        Me.StrobeCam2CB.Name = "StrobeCam2CB"
        Me.StrobeCam2CB.Size = New System.Drawing.Size(77, 17)
        Me.StrobeCam2CB.TabIndex = 0
        Me.StrobeCam2CB.Text = "Use str&obe"
        Me.StrobeCam2CB.UseVisualStyleBackColor = True
        '
        'SnapshotCam2Btn
        '
        Me.SnapshotCam2Btn.Location = New System.Drawing.Point(263, 70)
        Me.SnapshotCam2Btn.Name = "SnapshotCam2Btn"
        Me.SnapshotCam2Btn.Size = New System.Drawing.Size(81, 23)
        Me.SnapshotCam2Btn.TabIndex = 4
        Me.SnapshotCam2Btn.Text = "&Snapshot"
        Me.SnapshotCam2Btn.UseVisualStyleBackColor = True
        '
        'TriggerCam2CB
        '
        Me.TriggerCam2CB.AutoSize = True
        Me.TriggerCam2CB.Location = New System.Drawing.Point(102, 75)
        Me.TriggerCam2CB.Name = "TriggerCam2CB"
        Me.TriggerCam2CB.Size = New System.Drawing.Size(81, 17)
        Me.TriggerCam2CB.TabIndex = 1
        Me.TriggerCam2CB.Text = "Use &Trigger"
        Me.TriggerCam2CB.UseVisualStyleBackColor = True
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(6, 52)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(90, 13)
        Me.Label41.TabIndex = 3
        Me.Label41.Text = "Strobe Delay (ms)"
        '
        'StrobeDelayCam2TB
        '
        Me.StrobeDelayCam2TB.Location = New System.Drawing.Point(102, 45)
        Me.StrobeDelayCam2TB.Name = "StrobeDelayCam2TB"
        Me.StrobeDelayCam2TB.Size = New System.Drawing.Size(62, 20)
        Me.StrobeDelayCam2TB.TabIndex = 2
        '
        'DigitalGainCam2GB
        '
        Me.DigitalGainCam2GB.Controls.Add(Me.Label45)
        Me.DigitalGainCam2GB.Controls.Add(Me.Label46)
        Me.DigitalGainCam2GB.Controls.Add(Me.Label47)
        Me.DigitalGainCam2GB.Controls.Add(Me.Label48)
        Me.DigitalGainCam2GB.Controls.Add(Me.DigitalGainCam2TB)
        Me.DigitalGainCam2GB.Controls.Add(Me.RedCam2TB)
        Me.DigitalGainCam2GB.Controls.Add(Me.BlueCam2TB)
        Me.DigitalGainCam2GB.Controls.Add(Me.GreenCam2TB)
        Me.DigitalGainCam2GB.Location = New System.Drawing.Point(188, 293)
        Me.DigitalGainCam2GB.Name = "DigitalGainCam2GB"
        Me.DigitalGainCam2GB.Size = New System.Drawing.Size(168, 153)
        Me.DigitalGainCam2GB.TabIndex = 9
        Me.DigitalGainCam2GB.TabStop = False
        Me.DigitalGainCam2GB.Text = "Digital Gains"
        '
        'GreenCam2TB
        '
        Me.GreenCam2TB.Location = New System.Drawing.Point(100, 71)
        Me.GreenCam2TB.Name = "GreenCam2TB"
        Me.GreenCam2TB.Size = New System.Drawing.Size(62, 20)
        Me.GreenCam2TB.TabIndex = 2
        '
        'BlueCam2TB
        '
        Me.BlueCam2TB.Location = New System.Drawing.Point(100, 97)
        Me.BlueCam2TB.Name = "BlueCam2TB"
        Me.BlueCam2TB.Size = New System.Drawing.Size(62, 20)
        Me.BlueCam2TB.TabIndex = 3
        '
        'RedCam2TB
        '
        Me.RedCam2TB.Location = New System.Drawing.Point(100, 45)
        Me.RedCam2TB.Name = "RedCam2TB"
        Me.RedCam2TB.Size = New System.Drawing.Size(62, 20)
        Me.RedCam2TB.TabIndex = 1
        '
        'DigitalGainCam2TB
        '
        Me.DigitalGainCam2TB.Location = New System.Drawing.Point(100, 19)
        Me.DigitalGainCam2TB.Name = "DigitalGainCam2TB"
        Me.DigitalGainCam2TB.Size = New System.Drawing.Size(62, 20)
        Me.DigitalGainCam2TB.TabIndex = 0
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(6, 100)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(28, 13)
        Me.Label48.TabIndex = 19
        Me.Label48.Text = "Blue"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(6, 74)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(36, 13)
        Me.Label47.TabIndex = 20
        Me.Label47.Text = "Green"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(6, 48)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(27, 13)
        Me.Label46.TabIndex = 21
        Me.Label46.Text = "Red"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(6, 23)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(29, 13)
        Me.Label45.TabIndex = 22
        Me.Label45.Text = "Gain"
        '
        'GainCam2GB
        '
        Me.GainCam2GB.Controls.Add(Me.BlueGainCam2TB)
        Me.GainCam2GB.Controls.Add(Me.Green2GainCam2TB)
        Me.GainCam2GB.Controls.Add(Me.Green1GainCam2TB)
        Me.GainCam2GB.Controls.Add(Me.RedGainCam2TB)
        Me.GainCam2GB.Controls.Add(Me.GainCam2TB)
        Me.GainCam2GB.Controls.Add(Me.Label36)
        Me.GainCam2GB.Controls.Add(Me.Label37)
        Me.GainCam2GB.Controls.Add(Me.Label38)
        Me.GainCam2GB.Controls.Add(Me.Label39)
        Me.GainCam2GB.Controls.Add(Me.Label40)
        Me.GainCam2GB.Location = New System.Drawing.Point(6, 293)
        Me.GainCam2GB.Name = "GainCam2GB"
        Me.GainCam2GB.Size = New System.Drawing.Size(176, 153)
        Me.GainCam2GB.TabIndex = 8
        Me.GainCam2GB.TabStop = False
        Me.GainCam2GB.Text = "Gains"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(6, 100)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(67, 13)
        Me.Label40.TabIndex = 15
        Me.Label40.Text = "Gain Green2"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(6, 126)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(53, 13)
        Me.Label39.TabIndex = 14
        Me.Label39.Text = "Gain Blue"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(6, 74)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(67, 13)
        Me.Label38.TabIndex = 16
        Me.Label38.Text = "Gain Green1"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(6, 48)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(52, 13)
        Me.Label37.TabIndex = 17
        Me.Label37.Text = "Gain Red"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(6, 22)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(29, 13)
        Me.Label36.TabIndex = 18
        Me.Label36.Text = "Gain"
        '
        'GainCam2TB
        '
        Me.GainCam2TB.Location = New System.Drawing.Point(102, 19)
        Me.GainCam2TB.Name = "GainCam2TB"
        Me.GainCam2TB.Size = New System.Drawing.Size(62, 20)
        Me.GainCam2TB.TabIndex = 0
        '
        'RedGainCam2TB
        '
        Me.RedGainCam2TB.Location = New System.Drawing.Point(102, 45)
        Me.RedGainCam2TB.Name = "RedGainCam2TB"
        Me.RedGainCam2TB.Size = New System.Drawing.Size(62, 20)
        Me.RedGainCam2TB.TabIndex = 1
        '
        'Green1GainCam2TB
        '
        Me.Green1GainCam2TB.Location = New System.Drawing.Point(102, 71)
        Me.Green1GainCam2TB.Name = "Green1GainCam2TB"
        Me.Green1GainCam2TB.Size = New System.Drawing.Size(62, 20)
        Me.Green1GainCam2TB.TabIndex = 2
        '
        'Green2GainCam2TB
        '
        Me.Green2GainCam2TB.Location = New System.Drawing.Point(102, 97)
        Me.Green2GainCam2TB.Name = "Green2GainCam2TB"
        Me.Green2GainCam2TB.Size = New System.Drawing.Size(62, 20)
        Me.Green2GainCam2TB.TabIndex = 3
        '
        'BlueGainCam2TB
        '
        Me.BlueGainCam2TB.Location = New System.Drawing.Point(102, 123)
        Me.BlueGainCam2TB.Name = "BlueGainCam2TB"
        Me.BlueGainCam2TB.Size = New System.Drawing.Size(62, 20)
        Me.BlueGainCam2TB.TabIndex = 4
        '
        'ImageFormatCam2GB
        '
        Me.ImageFormatCam2GB.Controls.Add(Me.Label50)
        Me.ImageFormatCam2GB.Controls.Add(Me.AutoExpCam2TB)
        Me.ImageFormatCam2GB.Controls.Add(Me.XCam2TB)
        Me.ImageFormatCam2GB.Controls.Add(Me.YCam2TB)
        Me.ImageFormatCam2GB.Controls.Add(Me.SubCam2TB)
        Me.ImageFormatCam2GB.Controls.Add(Me.WidthCam2TB)
        Me.ImageFormatCam2GB.Controls.Add(Me.HeightCam2TB)
        Me.ImageFormatCam2GB.Controls.Add(Me.Label30)
        Me.ImageFormatCam2GB.Controls.Add(Me.Label31)
        Me.ImageFormatCam2GB.Controls.Add(Me.Label32)
        Me.ImageFormatCam2GB.Controls.Add(Me.Label33)
        Me.ImageFormatCam2GB.Controls.Add(Me.Label34)
        Me.ImageFormatCam2GB.Controls.Add(Me.PixelFormatCam2GB)
        Me.ImageFormatCam2GB.Location = New System.Drawing.Point(6, 60)
        Me.ImageFormatCam2GB.Name = "ImageFormatCam2GB"
        Me.ImageFormatCam2GB.Size = New System.Drawing.Size(350, 122)
        Me.ImageFormatCam2GB.TabIndex = 7
        Me.ImageFormatCam2GB.TabStop = False
        Me.ImageFormatCam2GB.Text = "Image Format"
        '
        'PixelFormatCam2GB
        '
        Me.PixelFormatCam2GB.Controls.Add(Me.Pf16Cam2RB)
        Me.PixelFormatCam2GB.Controls.Add(Me.Pf8Cam2RB)
        Me.PixelFormatCam2GB.Location = New System.Drawing.Point(182, 77)
        Me.PixelFormatCam2GB.Name = "PixelFormatCam2GB"
        Me.PixelFormatCam2GB.Size = New System.Drawing.Size(162, 39)
        Me.PixelFormatCam2GB.TabIndex = 6
        Me.PixelFormatCam2GB.TabStop = False
        Me.PixelFormatCam2GB.Text = "Pixel Format"
        '
        'Pf8Cam2RB
        '
        Me.Pf8Cam2RB.AutoSize = True
        Me.Pf8Cam2RB.Checked = True
        Me.Pf8Cam2RB.Location = New System.Drawing.Point(9, 19)
        Me.Pf8Cam2RB.Name = "Pf8Cam2RB"
        Me.Pf8Cam2RB.Size = New System.Drawing.Size(48, 17)
        Me.Pf8Cam2RB.TabIndex = 0
        Me.Pf8Cam2RB.TabStop = True
        Me.Pf8Cam2RB.Text = "8&Bits"
        Me.Pf8Cam2RB.UseVisualStyleBackColor = True
        '
        'Pf16Cam2RB
        '
        Me.Pf16Cam2RB.AutoSize = True
        Me.Pf16Cam2RB.Location = New System.Drawing.Point(100, 19)
        Me.Pf16Cam2RB.Name = "Pf16Cam2RB"
        Me.Pf16Cam2RB.Size = New System.Drawing.Size(54, 17)
        Me.Pf16Cam2RB.TabIndex = 1
        Me.Pf16Cam2RB.Text = "16B&its"
        Me.Pf16Cam2RB.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(6, 22)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(35, 13)
        Me.Label34.TabIndex = 12
        Me.Label34.Text = "Width"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(188, 22)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(45, 13)
        Me.Label33.TabIndex = 10
        Me.Label33.Text = "X Offset"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(188, 48)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(45, 13)
        Me.Label32.TabIndex = 9
        Me.Label32.Text = "Y Offset"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(6, 95)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(64, 13)
        Me.Label31.TabIndex = 19
        Me.Label31.Text = "Sub Sample"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(6, 48)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(38, 13)
        Me.Label30.TabIndex = 11
        Me.Label30.Text = "Height"
        '
        'HeightCam2TB
        '
        Me.HeightCam2TB.Location = New System.Drawing.Point(102, 45)
        Me.HeightCam2TB.Name = "HeightCam2TB"
        Me.HeightCam2TB.Size = New System.Drawing.Size(62, 20)
        Me.HeightCam2TB.TabIndex = 1
        '
        'WidthCam2TB
        '
        Me.WidthCam2TB.Location = New System.Drawing.Point(102, 19)
        Me.WidthCam2TB.Name = "WidthCam2TB"
        Me.WidthCam2TB.Size = New System.Drawing.Size(62, 20)
        Me.WidthCam2TB.TabIndex = 0
        '
        'SubCam2TB
        '
        Me.SubCam2TB.Location = New System.Drawing.Point(102, 96)
        Me.SubCam2TB.Name = "SubCam2TB"
        Me.SubCam2TB.Size = New System.Drawing.Size(62, 20)
        Me.SubCam2TB.TabIndex = 4
        '
        'YCam2TB
        '
        Me.YCam2TB.Location = New System.Drawing.Point(282, 45)
        Me.YCam2TB.Name = "YCam2TB"
        Me.YCam2TB.Size = New System.Drawing.Size(62, 20)
        Me.YCam2TB.TabIndex = 3
        '
        'XCam2TB
        '
        Me.XCam2TB.Location = New System.Drawing.Point(282, 19)
        Me.XCam2TB.Name = "XCam2TB"
        Me.XCam2TB.Size = New System.Drawing.Size(62, 20)
        Me.XCam2TB.TabIndex = 2
        '
        'AutoExpCam2TB
        '
        Me.AutoExpCam2TB.Location = New System.Drawing.Point(102, 71)
        Me.AutoExpCam2TB.Name = "AutoExpCam2TB"
        Me.AutoExpCam2TB.Size = New System.Drawing.Size(62, 20)
        Me.AutoExpCam2TB.TabIndex = 22
        Me.AutoExpCam2TB.Text = "-1"
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(6, 74)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(67, 13)
        Me.Label50.TabIndex = 23
        Me.Label50.Text = "Auto Expose"
        '
        'ConversionCam2GB
        '
        Me.ConversionCam2GB.Controls.Add(Me.Label28)
        Me.ConversionCam2GB.Controls.Add(Me.DemosaicingCam2CB)
        Me.ConversionCam2GB.Controls.Add(Me.ColorCorrectionMatrixCam2CB)
        Me.ConversionCam2GB.Controls.Add(Me.Label29)
        Me.ConversionCam2GB.Location = New System.Drawing.Point(6, 527)
        Me.ConversionCam2GB.Name = "ConversionCam2GB"
        Me.ConversionCam2GB.Size = New System.Drawing.Size(350, 60)
        Me.ConversionCam2GB.TabIndex = 33
        Me.ConversionCam2GB.TabStop = False
        Me.ConversionCam2GB.Text = "Conversion"
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(182, 16)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(162, 13)
        Me.Label29.TabIndex = 31
        Me.Label29.Text = "Color Correction Matrix (CCM)"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ColorCorrectionMatrixCam2CB
        '
        Me.ColorCorrectionMatrixCam2CB.FormattingEnabled = True
        Me.ColorCorrectionMatrixCam2CB.Items.AddRange(New Object() {"NONE", "DAYLIGHT", "FLUORESCENT", "HALOGEN", "IDENTITY", "INCANDESCENT", "XENON_FLASH"})
        Me.ColorCorrectionMatrixCam2CB.Location = New System.Drawing.Point(182, 32)
        Me.ColorCorrectionMatrixCam2CB.Name = "ColorCorrectionMatrixCam2CB"
        Me.ColorCorrectionMatrixCam2CB.Size = New System.Drawing.Size(162, 21)
        Me.ColorCorrectionMatrixCam2CB.TabIndex = 1
        '
        'DemosaicingCam2CB
        '
        Me.DemosaicingCam2CB.DisplayMember = "0"
        Me.DemosaicingCam2CB.FormattingEnabled = True
        Me.DemosaicingCam2CB.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.DemosaicingCam2CB.Items.AddRange(New Object() {"NONE", "FAST", "SIMPLE", "HIGH_QUALITY", "HIGHER_QUALITY"})
        Me.DemosaicingCam2CB.Location = New System.Drawing.Point(6, 32)
        Me.DemosaicingCam2CB.Name = "DemosaicingCam2CB"
        Me.DemosaicingCam2CB.Size = New System.Drawing.Size(159, 21)
        Me.DemosaicingCam2CB.TabIndex = 0
        Me.DemosaicingCam2CB.ValueMember = "0"
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(6, 16)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(159, 13)
        Me.Label28.TabIndex = 32
        Me.Label28.Text = "Demosaicing Method"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SaveFormatCam2GB
        '
        Me.SaveFormatCam2GB.Controls.Add(Me.FileNameCam2TB)
        Me.SaveFormatCam2GB.Controls.Add(Me.Label35)
        Me.SaveFormatCam2GB.Controls.Add(Me.SaveCam2Btn)
        Me.SaveFormatCam2GB.Location = New System.Drawing.Point(6, 452)
        Me.SaveFormatCam2GB.Name = "SaveFormatCam2GB"
        Me.SaveFormatCam2GB.Size = New System.Drawing.Size(350, 69)
        Me.SaveFormatCam2GB.TabIndex = 3
        Me.SaveFormatCam2GB.TabStop = False
        Me.SaveFormatCam2GB.Text = "Save Format"
        '
        'SaveCam2Btn
        '
        Me.SaveCam2Btn.Location = New System.Drawing.Point(263, 11)
        Me.SaveCam2Btn.Name = "SaveCam2Btn"
        Me.SaveCam2Btn.Size = New System.Drawing.Size(81, 23)
        Me.SaveCam2Btn.TabIndex = 5
        Me.SaveCam2Btn.Text = "Sa&ve"
        Me.SaveCam2Btn.UseVisualStyleBackColor = True
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(6, 16)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(54, 13)
        Me.Label35.TabIndex = 4
        Me.Label35.Text = "File Name"
        '
        'FileNameCam2TB
        '
        Me.FileNameCam2TB.Location = New System.Drawing.Point(6, 40)
        Me.FileNameCam2TB.Name = "FileNameCam2TB"
        Me.FileNameCam2TB.Size = New System.Drawing.Size(338, 20)
        Me.FileNameCam2TB.TabIndex = 4
        Me.FileNameCam2TB.Text = "Cam2Snapshot"
        '
        'RefreshCam2Btn
        '
        Me.RefreshCam2Btn.Location = New System.Drawing.Point(275, 593)
        Me.RefreshCam2Btn.Name = "RefreshCam2Btn"
        Me.RefreshCam2Btn.Size = New System.Drawing.Size(81, 23)
        Me.RefreshCam2Btn.TabIndex = 8
        Me.RefreshCam2Btn.Text = "Re&fresh"
        Me.RefreshCam2Btn.UseVisualStyleBackColor = True
        '
        'UpdateCam2Btn
        '
        Me.UpdateCam2Btn.Location = New System.Drawing.Point(186, 593)
        Me.UpdateCam2Btn.Name = "UpdateCam2Btn"
        Me.UpdateCam2Btn.Size = New System.Drawing.Size(81, 23)
        Me.UpdateCam2Btn.TabIndex = 7
        Me.UpdateCam2Btn.Text = "Up&date"
        Me.UpdateCam2Btn.UseVisualStyleBackColor = True
        '
        'PreviewCam2Btn
        '
        Me.PreviewCam2Btn.Location = New System.Drawing.Point(97, 593)
        Me.PreviewCam2Btn.Name = "PreviewCam2Btn"
        Me.PreviewCam2Btn.Size = New System.Drawing.Size(81, 23)
        Me.PreviewCam2Btn.TabIndex = 6
        Me.PreviewCam2Btn.Text = "&Preview"
        Me.PreviewCam2Btn.UseVisualStyleBackColor = True
        '
        'Cam2Connect
        '
        Me.Cam2Connect.Controls.Add(Me.hCamCam2TB)
        Me.Cam2Connect.Controls.Add(Me.Label26)
        Me.Cam2Connect.Controls.Add(Me.ConnectCam2Btn)
        Me.Cam2Connect.Location = New System.Drawing.Point(6, 6)
        Me.Cam2Connect.Name = "Cam2Connect"
        Me.Cam2Connect.Size = New System.Drawing.Size(350, 48)
        Me.Cam2Connect.TabIndex = 35
        Me.Cam2Connect.TabStop = False
        Me.Cam2Connect.Text = "Camera"
        '
        'ConnectCam2Btn
        '
        Me.ConnectCam2Btn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConnectCam2Btn.Location = New System.Drawing.Point(263, 16)
        Me.ConnectCam2Btn.Name = "ConnectCam2Btn"
        Me.ConnectCam2Btn.Size = New System.Drawing.Size(81, 23)
        Me.ConnectCam2Btn.TabIndex = 1
        Me.ConnectCam2Btn.Text = "&Connect"
        Me.ConnectCam2Btn.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(6, 22)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(72, 13)
        Me.Label26.TabIndex = 34
        Me.Label26.Text = "Camera Index"
        '
        'hCamCam2TB
        '
        Me.hCamCam2TB.Location = New System.Drawing.Point(102, 19)
        Me.hCamCam2TB.Name = "hCamCam2TB"
        Me.hCamCam2TB.Size = New System.Drawing.Size(62, 20)
        Me.hCamCam2TB.TabIndex = 0
        Me.hCamCam2TB.Text = "2"
        '
        'WhiteBalanceCam2Btn
        '
        Me.WhiteBalanceCam2Btn.Location = New System.Drawing.Point(8, 593)
        Me.WhiteBalanceCam2Btn.Name = "WhiteBalanceCam2Btn"
        Me.WhiteBalanceCam2Btn.Size = New System.Drawing.Size(81, 22)
        Me.WhiteBalanceCam2Btn.TabIndex = 5
        Me.WhiteBalanceCam2Btn.Text = "&WB"
        Me.WhiteBalanceCam2Btn.UseVisualStyleBackColor = True
        '
        'Cam1TabPage
        '
        Me.Cam1TabPage.Controls.Add(Me.Camera1Panel)
        Me.Cam1TabPage.Location = New System.Drawing.Point(4, 22)
        Me.Cam1TabPage.Name = "Cam1TabPage"
        Me.Cam1TabPage.Padding = New System.Windows.Forms.Padding(3)
        Me.Cam1TabPage.Size = New System.Drawing.Size(375, 722)
        Me.Cam1TabPage.TabIndex = 0
        Me.Cam1TabPage.Text = "Camera 1"
        Me.Cam1TabPage.UseVisualStyleBackColor = True
        '
        'Camera1Panel
        '
        Me.Camera1Panel.Controls.Add(Me.AECGroup)
        Me.Camera1Panel.Controls.Add(Me.CamConnect)
        Me.Camera1Panel.Controls.Add(Me.ConversionGB)
        Me.Camera1Panel.Controls.Add(Me.PreviewBtn)
        Me.Camera1Panel.Controls.Add(Me.WhiteBalanceBtn)
        Me.Camera1Panel.Controls.Add(Me.ImageFormatGB)
        Me.Camera1Panel.Controls.Add(Me.SaveFormatGB)
        Me.Camera1Panel.Controls.Add(Me.GainGB)
        Me.Camera1Panel.Controls.Add(Me.HardwareGB)
        Me.Camera1Panel.Controls.Add(Me.DigitalGainGB)
        Me.Camera1Panel.Controls.Add(Me.RefreshBtn)
        Me.Camera1Panel.Controls.Add(Me.UpdateBtn)
        Me.Camera1Panel.Location = New System.Drawing.Point(6, 6)
        Me.Camera1Panel.Name = "Camera1Panel"
        Me.Camera1Panel.Padding = New System.Windows.Forms.Padding(3)
        Me.Camera1Panel.Size = New System.Drawing.Size(365, 710)
        Me.Camera1Panel.TabIndex = 35
        '
        'UpdateBtn
        '
        Me.UpdateBtn.Location = New System.Drawing.Point(186, 677)
        Me.UpdateBtn.Name = "UpdateBtn"
        Me.UpdateBtn.Size = New System.Drawing.Size(81, 23)
        Me.UpdateBtn.TabIndex = 2
        Me.UpdateBtn.Text = "Up&date"
        Me.UpdateBtn.UseVisualStyleBackColor = True
        '
        'RefreshBtn
        '
        Me.RefreshBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RefreshBtn.Location = New System.Drawing.Point(275, 677)
        Me.RefreshBtn.Name = "RefreshBtn"
        Me.RefreshBtn.Size = New System.Drawing.Size(81, 23)
        Me.RefreshBtn.TabIndex = 3
        Me.RefreshBtn.Text = "Re&fresh"
        Me.RefreshBtn.UseVisualStyleBackColor = True
        '
        'DigitalGainGB
        '
        Me.DigitalGainGB.Controls.Add(Me.Label18)
        Me.DigitalGainGB.Controls.Add(Me.Label17)
        Me.DigitalGainGB.Controls.Add(Me.Label16)
        Me.DigitalGainGB.Controls.Add(Me.Label7)
        Me.DigitalGainGB.Controls.Add(Me.DigitalGainTB)
        Me.DigitalGainGB.Controls.Add(Me.DigitalRedTB)
        Me.DigitalGainGB.Controls.Add(Me.DigitalBlueTB)
        Me.DigitalGainGB.Controls.Add(Me.DigitalGreenTB)
        Me.DigitalGainGB.Location = New System.Drawing.Point(188, 293)
        Me.DigitalGainGB.Name = "DigitalGainGB"
        Me.DigitalGainGB.Size = New System.Drawing.Size(168, 153)
        Me.DigitalGainGB.TabIndex = 9
        Me.DigitalGainGB.TabStop = False
        Me.DigitalGainGB.Text = "Digital Gains"
        '
        'DigitalGreenTB
        '
        Me.DigitalGreenTB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DigitalGreenTB.Location = New System.Drawing.Point(100, 71)
        Me.DigitalGreenTB.Name = "DigitalGreenTB"
        Me.DigitalGreenTB.Size = New System.Drawing.Size(62, 20)
        Me.DigitalGreenTB.TabIndex = 2
        '
        'DigitalBlueTB
        '
        Me.DigitalBlueTB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DigitalBlueTB.Location = New System.Drawing.Point(100, 97)
        Me.DigitalBlueTB.Name = "DigitalBlueTB"
        Me.DigitalBlueTB.Size = New System.Drawing.Size(62, 20)
        Me.DigitalBlueTB.TabIndex = 3
        '
        'DigitalRedTB
        '
        Me.DigitalRedTB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DigitalRedTB.Location = New System.Drawing.Point(100, 45)
        Me.DigitalRedTB.Name = "DigitalRedTB"
        Me.DigitalRedTB.Size = New System.Drawing.Size(62, 20)
        Me.DigitalRedTB.TabIndex = 1
        '
        'DigitalGainTB
        '
        Me.DigitalGainTB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DigitalGainTB.Location = New System.Drawing.Point(100, 19)
        Me.DigitalGainTB.Name = "DigitalGainTB"
        Me.DigitalGainTB.Size = New System.Drawing.Size(62, 20)
        Me.DigitalGainTB.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 100)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(28, 13)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Blue"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 74)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(36, 13)
        Me.Label16.TabIndex = 20
        Me.Label16.Text = "Green"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 48)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(27, 13)
        Me.Label17.TabIndex = 21
        Me.Label17.Text = "Red"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 23)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(29, 13)
        Me.Label18.TabIndex = 22
        Me.Label18.Text = "Gain"
        '
        'HardwareGB
        '
        Me.HardwareGB.Controls.Add(Me.StrobeDelayTB)
        Me.HardwareGB.Controls.Add(Me.Label15)
        Me.HardwareGB.Controls.Add(Me.TriggerCB)
        Me.HardwareGB.Controls.Add(Me.StrobeCB)
        Me.HardwareGB.Controls.Add(Me.Label2)
        Me.HardwareGB.Controls.Add(Me.ExposureDelayTB)
        Me.HardwareGB.Controls.Add(Me.TimeoutTB)
        Me.HardwareGB.Controls.Add(Me.Label14)
        Me.HardwareGB.Controls.Add(Me.ExposureTB)
        Me.HardwareGB.Controls.Add(Me.SnapshotBtn)
        Me.HardwareGB.Controls.Add(Me.Label1)
        Me.HardwareGB.Location = New System.Drawing.Point(6, 188)
        Me.HardwareGB.Name = "HardwareGB"
        Me.HardwareGB.Size = New System.Drawing.Size(350, 99)
        Me.HardwareGB.TabIndex = 4
        Me.HardwareGB.TabStop = False
        Me.HardwareGB.Text = "Snapshot Timing Control"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 13)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Exposure (ms)"
        '
        'SnapshotBtn
        '
        Me.SnapshotBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SnapshotBtn.Location = New System.Drawing.Point(263, 70)
        Me.SnapshotBtn.Name = "SnapshotBtn"
        Me.SnapshotBtn.Size = New System.Drawing.Size(81, 23)
        Me.SnapshotBtn.TabIndex = 6
        Me.SnapshotBtn.Text = "&Snapshot"
        Me.SnapshotBtn.UseVisualStyleBackColor = True
        '
        'ExposureTB
        '
        Me.ExposureTB.Location = New System.Drawing.Point(102, 19)
        Me.ExposureTB.Name = "ExposureTB"
        Me.ExposureTB.Size = New System.Drawing.Size(62, 20)
        Me.ExposureTB.TabIndex = 5
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(188, 48)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 13)
        Me.Label14.TabIndex = 24
        Me.Label14.Text = "Time Out (ms)"
        '
        'TimeoutTB
        '
        Me.TimeoutTB.Location = New System.Drawing.Point(282, 45)
        Me.TimeoutTB.Name = "TimeoutTB"
        Me.TimeoutTB.Size = New System.Drawing.Size(62, 20)
        Me.TimeoutTB.TabIndex = 4
        '
        'ExposureDelayTB
        '
        Me.ExposureDelayTB.Location = New System.Drawing.Point(282, 19)
        Me.ExposureDelayTB.Name = "ExposureDelayTB"
        Me.ExposureDelayTB.Size = New System.Drawing.Size(62, 20)
        Me.ExposureDelayTB.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(188, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(81, 13)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Exposure Delay"
        '
        'StrobeCB
        '
        Me.StrobeCB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StrobeCB.AutoSize = True
        Me.StrobeCB.Location = New System.Drawing.Point(6, 75)
        Me.StrobeCB.Name = "StrobeCB"
        Me.StrobeCB.Size = New System.Drawing.Size(77, 17)
        Me.StrobeCB.TabIndex = 0
        Me.StrobeCB.Text = "Use str&obe"
        Me.StrobeCB.UseVisualStyleBackColor = True
        '
        'TriggerCB
        '
        Me.TriggerCB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TriggerCB.AutoSize = True
        Me.TriggerCB.Location = New System.Drawing.Point(102, 75)
        Me.TriggerCB.Name = "TriggerCB"
        Me.TriggerCB.Size = New System.Drawing.Size(81, 17)
        Me.TriggerCB.TabIndex = 1
        Me.TriggerCB.Text = "Use &Trigger"
        Me.TriggerCB.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 52)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(90, 13)
        Me.Label15.TabIndex = 3
        Me.Label15.Text = "Strobe Delay (ms)"
        '
        'StrobeDelayTB
        '
        Me.StrobeDelayTB.Location = New System.Drawing.Point(102, 45)
        Me.StrobeDelayTB.Name = "StrobeDelayTB"
        Me.StrobeDelayTB.Size = New System.Drawing.Size(62, 20)
        Me.StrobeDelayTB.TabIndex = 2
        '
        'GainGB
        '
        Me.GainGB.Controls.Add(Me.GainBlueTB)
        Me.GainGB.Controls.Add(Me.GainGreen2TB)
        Me.GainGB.Controls.Add(Me.GainGreen1TB)
        Me.GainGB.Controls.Add(Me.GainRedTB)
        Me.GainGB.Controls.Add(Me.GainTB)
        Me.GainGB.Controls.Add(Me.Label12)
        Me.GainGB.Controls.Add(Me.Label11)
        Me.GainGB.Controls.Add(Me.Label10)
        Me.GainGB.Controls.Add(Me.Label8)
        Me.GainGB.Controls.Add(Me.Label9)
        Me.GainGB.Location = New System.Drawing.Point(6, 293)
        Me.GainGB.Name = "GainGB"
        Me.GainGB.Size = New System.Drawing.Size(176, 153)
        Me.GainGB.TabIndex = 8
        Me.GainGB.TabStop = False
        Me.GainGB.Text = "Gains"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(6, 100)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(67, 13)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Gain Green2"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(6, 126)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Gain Blue"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(6, 74)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(67, 13)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "Gain Green1"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 48)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(52, 13)
        Me.Label11.TabIndex = 17
        Me.Label11.Text = "Gain Red"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 22)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 13)
        Me.Label12.TabIndex = 18
        Me.Label12.Text = "Gain"
        '
        'GainTB
        '
        Me.GainTB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GainTB.Location = New System.Drawing.Point(102, 19)
        Me.GainTB.Name = "GainTB"
        Me.GainTB.Size = New System.Drawing.Size(62, 20)
        Me.GainTB.TabIndex = 0
        '
        'GainRedTB
        '
        Me.GainRedTB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GainRedTB.Location = New System.Drawing.Point(102, 45)
        Me.GainRedTB.Name = "GainRedTB"
        Me.GainRedTB.Size = New System.Drawing.Size(62, 20)
        Me.GainRedTB.TabIndex = 1
        '
        'GainGreen1TB
        '
        Me.GainGreen1TB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GainGreen1TB.Location = New System.Drawing.Point(102, 71)
        Me.GainGreen1TB.Name = "GainGreen1TB"
        Me.GainGreen1TB.Size = New System.Drawing.Size(62, 20)
        Me.GainGreen1TB.TabIndex = 2
        '
        'GainGreen2TB
        '
        Me.GainGreen2TB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GainGreen2TB.Location = New System.Drawing.Point(102, 97)
        Me.GainGreen2TB.Name = "GainGreen2TB"
        Me.GainGreen2TB.Size = New System.Drawing.Size(62, 20)
        Me.GainGreen2TB.TabIndex = 3
        '
        'GainBlueTB
        '
        Me.GainBlueTB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GainBlueTB.Location = New System.Drawing.Point(102, 123)
        Me.GainBlueTB.Name = "GainBlueTB"
        Me.GainBlueTB.Size = New System.Drawing.Size(62, 20)
        Me.GainBlueTB.TabIndex = 4
        '
        'SaveFormatGB
        '
        Me.SaveFormatGB.Controls.Add(Me.fileNameTB)
        Me.SaveFormatGB.Controls.Add(Me.Label21)
        Me.SaveFormatGB.Controls.Add(Me.SaveBtn)
        Me.SaveFormatGB.Location = New System.Drawing.Point(6, 452)
        Me.SaveFormatGB.Name = "SaveFormatGB"
        Me.SaveFormatGB.Size = New System.Drawing.Size(350, 69)
        Me.SaveFormatGB.TabIndex = 18
        Me.SaveFormatGB.TabStop = False
        Me.SaveFormatGB.Text = "Save Format"
        '
        'SaveBtn
        '
        Me.SaveBtn.Location = New System.Drawing.Point(263, 11)
        Me.SaveBtn.Name = "SaveBtn"
        Me.SaveBtn.Size = New System.Drawing.Size(81, 23)
        Me.SaveBtn.TabIndex = 5
        Me.SaveBtn.Text = "Sa&ve"
        Me.SaveBtn.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(6, 16)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(54, 13)
        Me.Label21.TabIndex = 4
        Me.Label21.Text = "File Name"
        '
        'fileNameTB
        '
        Me.fileNameTB.Location = New System.Drawing.Point(6, 40)
        Me.fileNameTB.Name = "fileNameTB"
        Me.fileNameTB.Size = New System.Drawing.Size(338, 20)
        Me.fileNameTB.TabIndex = 4
        Me.fileNameTB.Text = "Cam1Snapshot"
        '
        'ImageFormatGB
        '
        Me.ImageFormatGB.Controls.Add(Me.XTB)
        Me.ImageFormatGB.Controls.Add(Me.YTB)
        Me.ImageFormatGB.Controls.Add(Me.SubTB)
        Me.ImageFormatGB.Controls.Add(Me.WidthTB)
        Me.ImageFormatGB.Controls.Add(Me.HeightTB)
        Me.ImageFormatGB.Controls.Add(Me.Label5)
        Me.ImageFormatGB.Controls.Add(Me.Label13)
        Me.ImageFormatGB.Controls.Add(Me.Label3)
        Me.ImageFormatGB.Controls.Add(Me.Label4)
        Me.ImageFormatGB.Controls.Add(Me.Label6)
        Me.ImageFormatGB.Controls.Add(Me.PixelFormatGB)
        Me.ImageFormatGB.Location = New System.Drawing.Point(6, 60)
        Me.ImageFormatGB.Name = "ImageFormatGB"
        Me.ImageFormatGB.Size = New System.Drawing.Size(350, 122)
        Me.ImageFormatGB.TabIndex = 3
        Me.ImageFormatGB.TabStop = False
        Me.ImageFormatGB.Text = "Image Format"
        '
        'PixelFormatGB
        '
        Me.PixelFormatGB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PixelFormatGB.Controls.Add(Me.Pf16RB)
        Me.PixelFormatGB.Controls.Add(Me.Pf8RB)
        Me.PixelFormatGB.Location = New System.Drawing.Point(180, 78)
        Me.PixelFormatGB.Name = "PixelFormatGB"
        Me.PixelFormatGB.Size = New System.Drawing.Size(162, 39)
        Me.PixelFormatGB.TabIndex = 2
        Me.PixelFormatGB.TabStop = False
        Me.PixelFormatGB.Text = "Pixel Format"
        '
        'Pf8RB
        '
        Me.Pf8RB.AutoSize = True
        Me.Pf8RB.Checked = True
        Me.Pf8RB.Location = New System.Drawing.Point(9, 19)
        Me.Pf8RB.Name = "Pf8RB"
        Me.Pf8RB.Size = New System.Drawing.Size(48, 17)
        Me.Pf8RB.TabIndex = 0
        Me.Pf8RB.TabStop = True
        Me.Pf8RB.Text = "8&Bits"
        Me.Pf8RB.UseVisualStyleBackColor = True
        '
        'Pf16RB
        '
        Me.Pf16RB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Pf16RB.AutoSize = True
        Me.Pf16RB.Location = New System.Drawing.Point(100, 19)
        Me.Pf16RB.Name = "Pf16RB"
        Me.Pf16RB.Size = New System.Drawing.Size(54, 17)
        Me.Pf16RB.TabIndex = 0
        Me.Pf16RB.Text = "16B&its"
        Me.Pf16RB.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Width"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(188, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "X Offset"
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(188, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Y Offset"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(6, 100)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 13)
        Me.Label13.TabIndex = 19
        Me.Label13.Text = "Sub Sample"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Height"
        '
        'HeightTB
        '
        Me.HeightTB.Location = New System.Drawing.Point(102, 45)
        Me.HeightTB.Name = "HeightTB"
        Me.HeightTB.Size = New System.Drawing.Size(62, 20)
        Me.HeightTB.TabIndex = 1
        '
        'WidthTB
        '
        Me.WidthTB.Location = New System.Drawing.Point(102, 19)
        Me.WidthTB.Name = "WidthTB"
        Me.WidthTB.Size = New System.Drawing.Size(62, 20)
        Me.WidthTB.TabIndex = 0
        '
        'SubTB
        '
        Me.SubTB.Location = New System.Drawing.Point(102, 97)
        Me.SubTB.Name = "SubTB"
        Me.SubTB.Size = New System.Drawing.Size(62, 20)
        Me.SubTB.TabIndex = 4
        '
        'YTB
        '
        Me.YTB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.YTB.Location = New System.Drawing.Point(282, 45)
        Me.YTB.Name = "YTB"
        Me.YTB.Size = New System.Drawing.Size(62, 20)
        Me.YTB.TabIndex = 3
        '
        'XTB
        '
        Me.XTB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XTB.Location = New System.Drawing.Point(282, 17)
        Me.XTB.Name = "XTB"
        Me.XTB.Size = New System.Drawing.Size(62, 20)
        Me.XTB.TabIndex = 2
        Me.XTB.Text = " "
        '
        'WhiteBalanceBtn
        '
        Me.WhiteBalanceBtn.Location = New System.Drawing.Point(8, 677)
        Me.WhiteBalanceBtn.Name = "WhiteBalanceBtn"
        Me.WhiteBalanceBtn.Size = New System.Drawing.Size(81, 22)
        Me.WhiteBalanceBtn.TabIndex = 5
        Me.WhiteBalanceBtn.Text = "&WB"
        Me.WhiteBalanceBtn.UseVisualStyleBackColor = True
        '
        'PreviewBtn
        '
        Me.PreviewBtn.Location = New System.Drawing.Point(97, 677)
        Me.PreviewBtn.Name = "PreviewBtn"
        Me.PreviewBtn.Size = New System.Drawing.Size(81, 23)
        Me.PreviewBtn.TabIndex = 4
        Me.PreviewBtn.Text = "&Preview"
        Me.PreviewBtn.UseVisualStyleBackColor = True
        '
        'ConversionGB
        '
        Me.ConversionGB.Controls.Add(Me.Label20)
        Me.ConversionGB.Controls.Add(Me.DemosaicingMethodCB)
        Me.ConversionGB.Controls.Add(Me.ColorCorrectionMatrixCB)
        Me.ConversionGB.Controls.Add(Me.Label19)
        Me.ConversionGB.Location = New System.Drawing.Point(6, 527)
        Me.ConversionGB.Name = "ConversionGB"
        Me.ConversionGB.Size = New System.Drawing.Size(350, 60)
        Me.ConversionGB.TabIndex = 33
        Me.ConversionGB.TabStop = False
        Me.ConversionGB.Text = "Conversion"
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.Location = New System.Drawing.Point(182, 16)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(162, 13)
        Me.Label19.TabIndex = 31
        Me.Label19.Text = "Color Correction Matrix (CCM)"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ColorCorrectionMatrixCB
        '
        Me.ColorCorrectionMatrixCB.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ColorCorrectionMatrixCB.FormattingEnabled = True
        Me.ColorCorrectionMatrixCB.Items.AddRange(New Object() {"NONE", "DAYLIGHT", "FLUORESCENT", "HALOGEN", "IDENTITY", "INCANDESCENT", "XENON_FLASH"})
        Me.ColorCorrectionMatrixCB.Location = New System.Drawing.Point(182, 32)
        Me.ColorCorrectionMatrixCB.Name = "ColorCorrectionMatrixCB"
        Me.ColorCorrectionMatrixCB.Size = New System.Drawing.Size(162, 21)
        Me.ColorCorrectionMatrixCB.TabIndex = 1
        '
        'DemosaicingMethodCB
        '
        Me.DemosaicingMethodCB.DisplayMember = "0"
        Me.DemosaicingMethodCB.FormattingEnabled = True
        Me.DemosaicingMethodCB.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.DemosaicingMethodCB.Items.AddRange(New Object() {"NONE", "FAST", "SIMPLE", "HIGH_QUALITY", "HIGHER_QUALITY"})
        Me.DemosaicingMethodCB.Location = New System.Drawing.Point(6, 32)
        Me.DemosaicingMethodCB.Name = "DemosaicingMethodCB"
        Me.DemosaicingMethodCB.Size = New System.Drawing.Size(159, 21)
        Me.DemosaicingMethodCB.TabIndex = 0
        Me.DemosaicingMethodCB.ValueMember = "0"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(6, 16)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(159, 13)
        Me.Label20.TabIndex = 32
        Me.Label20.Text = "Demosaicing Method"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CamConnect
        '
        Me.CamConnect.Controls.Add(Me.hCamTB)
        Me.CamConnect.Controls.Add(Me.Label22)
        Me.CamConnect.Controls.Add(Me.ConnectBtn)
        Me.CamConnect.Location = New System.Drawing.Point(6, 6)
        Me.CamConnect.Name = "CamConnect"
        Me.CamConnect.Size = New System.Drawing.Size(350, 48)
        Me.CamConnect.TabIndex = 35
        Me.CamConnect.TabStop = False
        Me.CamConnect.Text = "Camera"
        '
        'ConnectBtn
        '
        Me.ConnectBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConnectBtn.Location = New System.Drawing.Point(263, 16)
        Me.ConnectBtn.Name = "ConnectBtn"
        Me.ConnectBtn.Size = New System.Drawing.Size(81, 23)
        Me.ConnectBtn.TabIndex = 1
        Me.ConnectBtn.Text = "&Connect"
        Me.ConnectBtn.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(6, 22)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(72, 13)
        Me.Label22.TabIndex = 34
        Me.Label22.Text = "Camera Index"
        '
        'hCamTB
        '
        Me.hCamTB.Location = New System.Drawing.Point(102, 19)
        Me.hCamTB.Name = "hCamTB"
        Me.hCamTB.Size = New System.Drawing.Size(62, 20)
        Me.hCamTB.TabIndex = 0
        Me.hCamTB.Text = "1"
        '
        'AECGroup
        '
        Me.AECGroup.Controls.Add(Me.TestAutoExposureBtn)
        Me.AECGroup.Controls.Add(Me.AECEnableCB)
        Me.AECGroup.Controls.Add(Me.Label51)
        Me.AECGroup.Controls.Add(Me.TargetUD)
        Me.AECGroup.Location = New System.Drawing.Point(6, 593)
        Me.AECGroup.Name = "AECGroup"
        Me.AECGroup.Size = New System.Drawing.Size(350, 78)
        Me.AECGroup.TabIndex = 36
        Me.AECGroup.TabStop = False
        Me.AECGroup.Text = "AEC"
        '
        'TargetUD
        '
        Me.TargetUD.Location = New System.Drawing.Point(282, 19)
        Me.TargetUD.Maximum = New Decimal(New Integer() {255, 0, 0, 0})
        Me.TargetUD.Name = "TargetUD"
        Me.TargetUD.Size = New System.Drawing.Size(62, 20)
        Me.TargetUD.TabIndex = 1
        Me.TargetUD.Value = New Decimal(New Integer() {140, 0, 0, 0})
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(236, 21)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(40, 13)
        Me.Label51.TabIndex = 2
        Me.Label51.Text = "[0-255]"
        '
        'AECEnableCB
        '
        Me.AECEnableCB.AutoSize = True
        Me.AECEnableCB.Location = New System.Drawing.Point(6, 19)
        Me.AECEnableCB.Name = "AECEnableCB"
        Me.AECEnableCB.Size = New System.Drawing.Size(59, 17)
        Me.AECEnableCB.TabIndex = 3
        Me.AECEnableCB.Text = "Enable"
        Me.AECEnableCB.UseVisualStyleBackColor = True
        '
        'TestAutoExposureBtn
        '
        Me.TestAutoExposureBtn.Location = New System.Drawing.Point(2, 46)
        Me.TestAutoExposureBtn.Name = "TestAutoExposureBtn"
        Me.TestAutoExposureBtn.Size = New System.Drawing.Size(75, 23)
        Me.TestAutoExposureBtn.TabIndex = 4
        Me.TestAutoExposureBtn.Text = "FF_CC_FF"
        Me.TestAutoExposureBtn.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.Cam1TabPage)
        Me.TabControl1.Controls.Add(Me.Cam2TabPage)
        Me.TabControl1.Location = New System.Drawing.Point(12, 65)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(383, 748)
        Me.TabControl1.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.TabControl1, "Cameras Snapshot configuration")
        '
        'snapshot
        '
        Me.AcceptButton = Me.UpdateBtn
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1187, 849)
        Me.Controls.Add(Me.TBCamera2FrameCounter)
        Me.Controls.Add(Me.TBCamera1FrameCounter)
        Me.Controls.Add(Me.EnumCamerasBtn)
        Me.Controls.Add(Me.SyncSnapshotBtn)
        Me.Controls.Add(Me.SnapshotWhiteBalanceBtn)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.InterfaceGB)
        Me.Controls.Add(Me.PreviewCam2Panel)
        Me.Controls.Add(Me.Snap2PB)
        Me.Controls.Add(Me.PreviewPanel)
        Me.Controls.Add(Me.snapPB)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "snapshot"
        Me.Text = "Dual Camera Snapshot .NET"
        CType(Me.snapPB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.InterfaceGB.ResumeLayout(False)
        Me.InterfaceGB.PerformLayout()
        CType(Me.Snap2PB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Cam2TabPage.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.HardwareCam2GB.ResumeLayout(False)
        Me.HardwareCam2GB.PerformLayout()
        Me.DigitalGainCam2GB.ResumeLayout(False)
        Me.DigitalGainCam2GB.PerformLayout()
        Me.GainCam2GB.ResumeLayout(False)
        Me.GainCam2GB.PerformLayout()
        Me.ImageFormatCam2GB.ResumeLayout(False)
        Me.ImageFormatCam2GB.PerformLayout()
        Me.PixelFormatCam2GB.ResumeLayout(False)
        Me.PixelFormatCam2GB.PerformLayout()
        Me.ConversionCam2GB.ResumeLayout(False)
        Me.SaveFormatCam2GB.ResumeLayout(False)
        Me.SaveFormatCam2GB.PerformLayout()
        Me.Cam2Connect.ResumeLayout(False)
        Me.Cam2Connect.PerformLayout()
        Me.Cam1TabPage.ResumeLayout(False)
        Me.Camera1Panel.ResumeLayout(False)
        Me.DigitalGainGB.ResumeLayout(False)
        Me.DigitalGainGB.PerformLayout()
        Me.HardwareGB.ResumeLayout(False)
        Me.HardwareGB.PerformLayout()
        Me.GainGB.ResumeLayout(False)
        Me.GainGB.PerformLayout()
        Me.SaveFormatGB.ResumeLayout(False)
        Me.SaveFormatGB.PerformLayout()
        Me.ImageFormatGB.ResumeLayout(False)
        Me.ImageFormatGB.PerformLayout()
        Me.PixelFormatGB.ResumeLayout(False)
        Me.PixelFormatGB.PerformLayout()
        Me.ConversionGB.ResumeLayout(False)
        Me.CamConnect.ResumeLayout(False)
        Me.CamConnect.PerformLayout()
        Me.AECGroup.ResumeLayout(False)
        Me.AECGroup.PerformLayout()
        CType(Me.TargetUD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UpdateBtn As System.Windows.Forms.Button
    Friend WithEvents RefreshBtn As System.Windows.Forms.Button
    Friend WithEvents SaveBtn As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents ColorCorrectionMatrixCB As System.Windows.Forms.ComboBox
    Friend WithEvents DemosaicingMethodCB As System.Windows.Forms.ComboBox
    Friend WithEvents DigitalGainGB As System.Windows.Forms.GroupBox
    Friend WithEvents GainGB As System.Windows.Forms.GroupBox
    Friend WithEvents HardwareGB As System.Windows.Forms.GroupBox
    Friend WithEvents SaveFormatGB As System.Windows.Forms.GroupBox
    Friend WithEvents TimeoutTB As System.Windows.Forms.TextBox
    Friend WithEvents ExposureDelayTB As System.Windows.Forms.TextBox
    Friend WithEvents StrobeDelayTB As System.Windows.Forms.TextBox
    Friend WithEvents StrobeCB As System.Windows.Forms.CheckBox
    Friend WithEvents TriggerCB As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents SyncSnapshotBtn As System.Windows.Forms.Button
    Friend WithEvents SnapshotWhiteBalanceBtn As System.Windows.Forms.Button
End Class
