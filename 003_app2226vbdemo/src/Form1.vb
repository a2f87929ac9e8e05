Option Strict On
Option Explicit On

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code"

    '<summary>
    'Required method for Designer support - do not modify
    'the contents of this method with the code editor.
    '</summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.m_cmbBoard = New System.Windows.Forms.ComboBox
        Me.grpInput = New System.Windows.Forms.GroupBox
        Me.m_cmbSource = New System.Windows.Forms.ComboBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.HueSlider = New System.Windows.Forms.TrackBar
        Me.SaturationSlider = New System.Windows.Forms.TrackBar
        Me.m_sldrContrast = New System.Windows.Forms.TrackBar
        Me.m_sldrBright = New System.Windows.Forms.TrackBar
        Me.picPreview = New System.Windows.Forms.Panel
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtBitrate = New System.Windows.Forms.Label
        Me.m_sldrBitrate = New System.Windows.Forms.TrackBar
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.txtStatus = New System.Windows.Forms.Label
        Me.grpRecord = New System.Windows.Forms.GroupBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.m_cmbPreview = New System.Windows.Forms.ComboBox
        Me.txtRecFilename = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.btnSelectRecordFile = New System.Windows.Forms.Button
        Me.btnStopRecord = New System.Windows.Forms.Button
        Me.btnStartRecord = New System.Windows.Forms.Button
        Me.grpOverlay = New System.Windows.Forms.GroupBox
        Me.btnUpdate = New System.Windows.Forms.Button
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.m_sldrBitmapY = New System.Windows.Forms.TrackBar
        Me.chkLogo = New System.Windows.Forms.CheckBox
        Me.m_sldrBitmapX = New System.Windows.Forms.TrackBar
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.YSlider = New System.Windows.Forms.TrackBar
        Me.Label5 = New System.Windows.Forms.Label
        Me.XSlider = New System.Windows.Forms.TrackBar
        Me.chkTransparent = New System.Windows.Forms.CheckBox
        Me.txtOverlay = New System.Windows.Forms.TextBox
        Me.chkOverlayText = New System.Windows.Forms.CheckBox
        Me.grpStreaming = New System.Windows.Forms.GroupBox
        Me.chkStreamPreview = New System.Windows.Forms.CheckBox
        Me.m_cmbDecodeUdp = New System.Windows.Forms.ComboBox
        Me.m_radioReceive = New System.Windows.Forms.RadioButton
        Me.m_radioSend = New System.Windows.Forms.RadioButton
        Me.IpAddress = New IPAddressControlLib.IPAddressControl
        Me.txtPort = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.m_lblStreaming = New System.Windows.Forms.Label
        Me.btnStopNet = New System.Windows.Forms.Button
        Me.btnStartNet = New System.Windows.Forms.Button
        Me.grpDecode = New System.Windows.Forms.GroupBox
        Me.chkDecodePreview = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDecodeFilename = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.btnSelectDecode = New System.Windows.Forms.Button
        Me.m_cmbDecodeType = New System.Windows.Forms.ComboBox
        Me.btnStopDecode = New System.Windows.Forms.Button
        Me.btnStartDecode = New System.Windows.Forms.Button
        Me.grpSnapshot = New System.Windows.Forms.GroupBox
        Me.m_cmbMerge = New System.Windows.Forms.ComboBox
        Me.btnGrab = New System.Windows.Forms.Button
        Me.grpMedia = New System.Windows.Forms.GroupBox
        Me.btnLaunch = New System.Windows.Forms.Button
        Me.txtPlayerFilename = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.btnSelectLaunch = New System.Windows.Forms.Button
        Me.TimerStatus = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.menuResetLevels = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.AudioRoutingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MpegInToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMpegLine = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMpegTone = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuMpegSdi = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLineOut = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLineLine = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLineMpeg = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuLineSdi = New System.Windows.Forms.ToolStripMenuItem
        Me.SDIOutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSdiLine = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSdiMpeg = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSdiTone = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSdiSdi = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.menuAudioConfig = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.m_bOSCEnable = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.InputSelectionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.m_bTestInputs = New System.Windows.Forms.ToolStripMenuItem
        Me.m_bAdapterBoard = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnLaunchAudio = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.grpInput.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.HueSlider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SaturationSlider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.m_sldrContrast, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.m_sldrBright, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.m_sldrBitrate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.grpRecord.SuspendLayout()
        Me.grpOverlay.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.m_sldrBitmapY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.m_sldrBitmapX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        CType(Me.YSlider, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.XSlider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpStreaming.SuspendLayout()
        Me.grpDecode.SuspendLayout()
        Me.grpSnapshot.SuspendLayout()
        Me.grpMedia.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.m_cmbBoard)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 27)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(99, 92)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Board"
        '
        'm_cmbBoard
        '
        Me.m_cmbBoard.FormattingEnabled = True
        Me.m_cmbBoard.Location = New System.Drawing.Point(6, 27)
        Me.m_cmbBoard.Name = "m_cmbBoard"
        Me.m_cmbBoard.Size = New System.Drawing.Size(78, 21)
        Me.m_cmbBoard.TabIndex = 0
        '
        'grpInput
        '
        Me.grpInput.Controls.Add(Me.m_cmbSource)
        Me.grpInput.Location = New System.Drawing.Point(112, 27)
        Me.grpInput.Name = "grpInput"
        Me.grpInput.Size = New System.Drawing.Size(172, 92)
        Me.grpInput.TabIndex = 2
        Me.grpInput.TabStop = False
        Me.grpInput.Text = "Input"
        '
        'm_cmbSource
        '
        Me.m_cmbSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.m_cmbSource.FormattingEnabled = True
        Me.m_cmbSource.Location = New System.Drawing.Point(21, 27)
        Me.m_cmbSource.Name = "m_cmbSource"
        Me.m_cmbSource.Size = New System.Drawing.Size(139, 21)
        Me.m_cmbSource.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.HueSlider)
        Me.GroupBox3.Controls.Add(Me.SaturationSlider)
        Me.GroupBox3.Controls.Add(Me.m_sldrContrast)
        Me.GroupBox3.Controls.Add(Me.m_sldrBright)
        Me.GroupBox3.Location = New System.Drawing.Point(290, 27)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(202, 92)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Levels"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(22, 58)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(27, 13)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "Hue"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(22, 46)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 13)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "Saturation"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(22, 33)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(46, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Contrast"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(20, 17)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 13)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Brightness"
        '
        'HueSlider
        '
        Me.HueSlider.AutoSize = False
        Me.HueSlider.Location = New System.Drawing.Point(71, 59)
        Me.HueSlider.Name = "HueSlider"
        Me.HueSlider.Size = New System.Drawing.Size(125, 17)
        Me.HueSlider.TabIndex = 3
        Me.HueSlider.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'SaturationSlider
        '
        Me.SaturationSlider.AutoSize = False
        Me.SaturationSlider.Location = New System.Drawing.Point(71, 46)
        Me.SaturationSlider.Name = "SaturationSlider"
        Me.SaturationSlider.Size = New System.Drawing.Size(125, 17)
        Me.SaturationSlider.TabIndex = 2
        Me.SaturationSlider.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'm_sldrContrast
        '
        Me.m_sldrContrast.AutoSize = False
        Me.m_sldrContrast.Location = New System.Drawing.Point(71, 33)
        Me.m_sldrContrast.Name = "m_sldrContrast"
        Me.m_sldrContrast.Size = New System.Drawing.Size(125, 17)
        Me.m_sldrContrast.TabIndex = 1
        Me.m_sldrContrast.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'm_sldrBright
        '
        Me.m_sldrBright.AutoSize = False
        Me.m_sldrBright.Location = New System.Drawing.Point(71, 19)
        Me.m_sldrBright.Name = "m_sldrBright"
        Me.m_sldrBright.Size = New System.Drawing.Size(125, 17)
        Me.m_sldrBright.TabIndex = 0
        Me.m_sldrBright.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'picPreview
        '
        Me.picPreview.Location = New System.Drawing.Point(7, 16)
        Me.picPreview.Name = "picPreview"
        Me.picPreview.Size = New System.Drawing.Size(320, 240)
        Me.picPreview.TabIndex = 0
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtBitrate)
        Me.GroupBox4.Controls.Add(Me.m_sldrBitrate)
        Me.GroupBox4.Location = New System.Drawing.Point(7, 125)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(277, 71)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Bitrate"
        '
        'txtBitrate
        '
        Me.txtBitrate.AutoSize = True
        Me.txtBitrate.Location = New System.Drawing.Point(39, 46)
        Me.txtBitrate.Name = "txtBitrate"
        Me.txtBitrate.Size = New System.Drawing.Size(LOCAL_INPUTS, 13)
        Me.txtBitrate.TabIndex = 1
        Me.txtBitrate.Text = "bitrate"
        '
        'm_sldrBitrate
        '
        Me.m_sldrBitrate.Location = New System.Drawing.Point(6, 19)
        Me.m_sldrBitrate.Name = "m_sldrBitrate"
        Me.m_sldrBitrate.Size = New System.Drawing.Size(259, 45)
        Me.m_sldrBitrate.TabIndex = 0
        Me.m_sldrBitrate.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtStatus)
        Me.GroupBox5.Location = New System.Drawing.Point(7, 202)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(485, 81)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Status"
        '
        'txtStatus
        '
        Me.txtStatus.AutoSize = True
        Me.txtStatus.Location = New System.Drawing.Point(39, 28)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(60, 13)
        Me.txtStatus.TabIndex = 0
        Me.txtStatus.Text = "Status Line"
        '
        'grpRecord
        '
        Me.grpRecord.Controls.Add(Me.Label15)
        Me.grpRecord.Controls.Add(Me.m_cmbPreview)
        Me.grpRecord.Controls.Add(Me.txtRecFilename)
        Me.grpRecord.Controls.Add(Me.Label4)
        Me.grpRecord.Controls.Add(Me.btnSelectRecordFile)
        Me.grpRecord.Controls.Add(Me.btnStopRecord)
        Me.grpRecord.Controls.Add(Me.btnStartRecord)
        Me.grpRecord.Location = New System.Drawing.Point(7, 299)
        Me.grpRecord.Name = "grpRecord"
        Me.grpRecord.Size = New System.Drawing.Size(825, 71)
        Me.grpRecord.TabIndex = 6
        Me.grpRecord.TabStop = False
        Me.grpRecord.Text = "Record from 2226"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(207, 13)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(45, 13)
        Me.Label15.TabIndex = 6
        Me.Label15.Text = "Preview"
        '
        'm_cmbPreview
        '
        Me.m_cmbPreview.FormattingEnabled = True
        Me.m_cmbPreview.Items.AddRange(New Object() {"None", "Raw", "Decoded"})
        Me.m_cmbPreview.Location = New System.Drawing.Point(210, 29)
        Me.m_cmbPreview.Name = "m_cmbPreview"
        Me.m_cmbPreview.Size = New System.Drawing.Size(79, 21)
        Me.m_cmbPreview.TabIndex = 5
        Me.m_cmbPreview.Text = "None"
        '
        'txtRecFilename
        '
        Me.txtRecFilename.Location = New System.Drawing.Point(404, MAX_DEVICES)
        Me.txtRecFilename.Name = "txtRecFilename"
        Me.txtRecFilename.Size = New System.Drawing.Size(414, 20)
        Me.txtRecFilename.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(401, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "filename"
        '
        'btnSelectRecordFile
        '
        Me.btnSelectRecordFile.Location = New System.Drawing.Point(332, 29)
        Me.btnSelectRecordFile.Name = "btnSelectRecordFile"
        Me.btnSelectRecordFile.Size = New System.Drawing.Size(60, 23)
        Me.btnSelectRecordFile.TabIndex = 3
        Me.btnSelectRecordFile.Text = "Select"
        Me.btnSelectRecordFile.UseVisualStyleBackColor = True
        '
        'btnStopRecord
        '
        Me.btnStopRecord.Location = New System.Drawing.Point(111, 29)
        Me.btnStopRecord.Name = "btnStopRecord"
        Me.btnStopRecord.Size = New System.Drawing.Size(60, 23)
        Me.btnStopRecord.TabIndex = 1
        Me.btnStopRecord.Text = "Stop"
        Me.btnStopRecord.UseVisualStyleBackColor = True
        '
        'btnStartRecord
        '
        Me.btnStartRecord.Location = New System.Drawing.Point(26, 29)
        Me.btnStartRecord.Name = "btnStartRecord"
        Me.btnStartRecord.Size = New System.Drawing.Size(60, 23)
        Me.btnStartRecord.TabIndex = 0
        Me.btnStartRecord.Text = "Start"
        Me.btnStartRecord.UseVisualStyleBackColor = True
        '
        'grpOverlay
        '
        Me.grpOverlay.Controls.Add(Me.btnUpdate)
        Me.grpOverlay.Controls.Add(Me.GroupBox9)
        Me.grpOverlay.Controls.Add(Me.GroupBox8)
        Me.grpOverlay.Location = New System.Drawing.Point(7, 376)
        Me.grpOverlay.Name = "grpOverlay"
        Me.grpOverlay.Size = New System.Drawing.Size(825, 82)
        Me.grpOverlay.TabIndex = 7
        Me.grpOverlay.TabStop = False
        Me.grpOverlay.Text = "Overlay"
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(758, 42)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(60, 23)
        Me.btnUpdate.TabIndex = 24
        Me.btnUpdate.Text = "Update"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label2)
        Me.GroupBox9.Controls.Add(Me.Label1)
        Me.GroupBox9.Controls.Add(Me.m_sldrBitmapY)
        Me.GroupBox9.Controls.Add(Me.chkLogo)
        Me.GroupBox9.Controls.Add(Me.m_sldrBitmapX)
        Me.GroupBox9.Location = New System.Drawing.Point(491, 19)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(261, 56)
        Me.GroupBox9.TabIndex = 1
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Bitmap"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(165, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(14, 13)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Y"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(73, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(14, 13)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "X"
        '
        'm_sldrBitmapY
        '
        Me.m_sldrBitmapY.AutoSize = False
        Me.m_sldrBitmapY.Location = New System.Drawing.Point(180, 25)
        Me.m_sldrBitmapY.Name = "m_sldrBitmapY"
        Me.m_sldrBitmapY.Size = New System.Drawing.Size(75, 25)
        Me.m_sldrBitmapY.TabIndex = 30
        Me.m_sldrBitmapY.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'chkLogo
        '
        Me.chkLogo.AutoSize = True
        Me.chkLogo.Location = New System.Drawing.Point(19, 28)
        Me.chkLogo.Name = "chkLogo"
        Me.chkLogo.Size = New System.Drawing.Size(50, 17)
        Me.chkLogo.TabIndex = 23
        Me.chkLogo.Text = "Logo"
        Me.chkLogo.UseVisualStyleBackColor = True
        '
        'm_sldrBitmapX
        '
        Me.m_sldrBitmapX.AutoSize = False
        Me.m_sldrBitmapX.Location = New System.Drawing.Point(85, 25)
        Me.m_sldrBitmapX.Name = "m_sldrBitmapX"
        Me.m_sldrBitmapX.Size = New System.Drawing.Size(75, 25)
        Me.m_sldrBitmapX.TabIndex = 30
        Me.m_sldrBitmapX.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label6)
        Me.GroupBox8.Controls.Add(Me.YSlider)
        Me.GroupBox8.Controls.Add(Me.Label5)
        Me.GroupBox8.Controls.Add(Me.XSlider)
        Me.GroupBox8.Controls.Add(Me.chkTransparent)
        Me.GroupBox8.Controls.Add(Me.txtOverlay)
        Me.GroupBox8.Controls.Add(Me.chkOverlayText)
        Me.GroupBox8.Location = New System.Drawing.Point(15, 19)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(470, 56)
        Me.GroupBox8.TabIndex = 0
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Text"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(374, 29)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(14, 13)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Y"
        '
        'YSlider
        '
        Me.YSlider.AutoSize = False
        Me.YSlider.Location = New System.Drawing.Point(389, 25)
        Me.YSlider.Name = "YSlider"
        Me.YSlider.Size = New System.Drawing.Size(75, 25)
        Me.YSlider.TabIndex = 22
        Me.YSlider.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(283, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(14, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "X"
        '
        'XSlider
        '
        Me.XSlider.AutoSize = False
        Me.XSlider.Location = New System.Drawing.Point(295, 25)
        Me.XSlider.Name = "XSlider"
        Me.XSlider.Size = New System.Drawing.Size(75, 25)
        Me.XSlider.TabIndex = 21
        Me.XSlider.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'chkTransparent
        '
        Me.chkTransparent.AutoSize = True
        Me.chkTransparent.Location = New System.Drawing.Point(195, 27)
        Me.chkTransparent.Name = "chkTransparent"
        Me.chkTransparent.Size = New System.Drawing.Size(83, 17)
        Me.chkTransparent.TabIndex = 20
        Me.chkTransparent.Text = "Transparent"
        Me.chkTransparent.UseVisualStyleBackColor = True
        '
        'txtOverlay
        '
        Me.txtOverlay.Location = New System.Drawing.Point(60, 25)
        Me.txtOverlay.Name = "txtOverlay"
        Me.txtOverlay.Size = New System.Drawing.Size(123, 20)
        Me.txtOverlay.TabIndex = 19
        '
        'chkOverlayText
        '
        Me.chkOverlayText.AutoSize = True
        Me.chkOverlayText.Location = New System.Drawing.Point(13, 27)
        Me.chkOverlayText.Name = "chkOverlayText"
        Me.chkOverlayText.Size = New System.Drawing.Size(47, 17)
        Me.chkOverlayText.TabIndex = 18
        Me.chkOverlayText.Text = "Text"
        Me.chkOverlayText.UseVisualStyleBackColor = True
        '
        'grpStreaming
        '
        Me.grpStreaming.Controls.Add(Me.chkStreamPreview)
        Me.grpStreaming.Controls.Add(Me.m_cmbDecodeUdp)
        Me.grpStreaming.Controls.Add(Me.m_radioReceive)
        Me.grpStreaming.Controls.Add(Me.m_radioSend)
        Me.grpStreaming.Controls.Add(Me.IpAddress)
        Me.grpStreaming.Controls.Add(Me.txtPort)
        Me.grpStreaming.Controls.Add(Me.Label12)
        Me.grpStreaming.Controls.Add(Me.m_lblStreaming)
        Me.grpStreaming.Controls.Add(Me.btnStopNet)
        Me.grpStreaming.Controls.Add(Me.btnStartNet)
        Me.grpStreaming.Location = New System.Drawing.Point(7, 464)
        Me.grpStreaming.Name = "grpStreaming"
        Me.grpStreaming.Size = New System.Drawing.Size(825, 78)
        Me.grpStreaming.TabIndex = 8
        Me.grpStreaming.TabStop = False
        Me.grpStreaming.Text = "Streaming"
        '
        'chkStreamPreview
        '
        Me.chkStreamPreview.AutoSize = True
        Me.chkStreamPreview.Location = New System.Drawing.Point(671, 33)
        Me.chkStreamPreview.Name = "chkStreamPreview"
        Me.chkStreamPreview.Size = New System.Drawing.Size(64, 17)
        Me.chkStreamPreview.TabIndex = 33
        Me.chkStreamPreview.Text = "Preview"
        Me.chkStreamPreview.UseVisualStyleBackColor = True
        '
        'm_cmbDecodeUdp
        '
        Me.m_cmbDecodeUdp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.m_cmbDecodeUdp.FormattingEnabled = True
        Me.m_cmbDecodeUdp.Location = New System.Drawing.Point(242, 31)
        Me.m_cmbDecodeUdp.Name = "m_cmbDecodeUdp"
        Me.m_cmbDecodeUdp.Size = New System.Drawing.Size(121, 21)
        Me.m_cmbDecodeUdp.TabIndex = MAX_DEVICES
        '
        'm_radioReceive
        '
        Me.m_radioReceive.AutoSize = True
        Me.m_radioReceive.Location = New System.Drawing.Point(567, 33)
        Me.m_radioReceive.Name = "m_radioReceive"
        Me.m_radioReceive.Size = New System.Drawing.Size(65, 17)
        Me.m_radioReceive.TabIndex = 30
        Me.m_radioReceive.TabStop = True
        Me.m_radioReceive.Text = "Receive"
        Me.m_radioReceive.UseVisualStyleBackColor = True
        '
        'm_radioSend
        '
        Me.m_radioSend.AutoSize = True
        Me.m_radioSend.Location = New System.Drawing.Point(491, 33)
        Me.m_radioSend.Name = "m_radioSend"
        Me.m_radioSend.Size = New System.Drawing.Size(50, 17)
        Me.m_radioSend.TabIndex = 29
        Me.m_radioSend.TabStop = True
        Me.m_radioSend.Text = "Send"
        Me.m_radioSend.UseVisualStyleBackColor = True
        '
        'IpAddress
        '
        Me.IpAddress.AllowInternalTab = False
        Me.IpAddress.AutoHeight = True
        Me.IpAddress.BackColor = System.Drawing.SystemColors.Window
        Me.IpAddress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.IpAddress.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.IpAddress.Location = New System.Drawing.Point(270, 31)
        Me.IpAddress.MinimumSize = New System.Drawing.Size(87, 20)
        Me.IpAddress.Name = "IpAddress"
        Me.IpAddress.ReadOnly = False
        Me.IpAddress.Size = New System.Drawing.Size(87, 20)
        Me.IpAddress.TabIndex = 27
        Me.IpAddress.Text = "..."
        '
        'txtPort
        '
        Me.txtPort.Location = New System.Drawing.Point(400, 31)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(54, 20)
        Me.txtPort.TabIndex = 28
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(368, LOCAL_INPUTS)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(26, 13)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Port"
        '
        'm_lblStreaming
        '
        Me.m_lblStreaming.AutoSize = True
        Me.m_lblStreaming.Location = New System.Drawing.Point(195, 34)
        Me.m_lblStreaming.Name = "m_lblStreaming"
        Me.m_lblStreaming.Size = New System.Drawing.Size(57, 13)
        Me.m_lblStreaming.TabIndex = 3
        Me.m_lblStreaming.Text = "IP address"
        '
        'btnStopNet
        '
        Me.btnStopNet.Location = New System.Drawing.Point(111, 31)
        Me.btnStopNet.Name = "btnStopNet"
        Me.btnStopNet.Size = New System.Drawing.Size(60, 23)
        Me.btnStopNet.TabIndex = 26
        Me.btnStopNet.Text = "Stop"
        Me.btnStopNet.UseVisualStyleBackColor = True
        '
        'btnStartNet
        '
        Me.btnStartNet.Location = New System.Drawing.Point(27, 31)
        Me.btnStartNet.Name = "btnStartNet"
        Me.btnStartNet.Size = New System.Drawing.Size(60, 23)
        Me.btnStartNet.TabIndex = 25
        Me.btnStartNet.Text = "Start"
        Me.btnStartNet.UseVisualStyleBackColor = True
        '
        'grpDecode
        '
        Me.grpDecode.Controls.Add(Me.chkDecodePreview)
        Me.grpDecode.Controls.Add(Me.Label3)
        Me.grpDecode.Controls.Add(Me.txtDecodeFilename)
        Me.grpDecode.Controls.Add(Me.Label13)
        Me.grpDecode.Controls.Add(Me.btnSelectDecode)
        Me.grpDecode.Controls.Add(Me.m_cmbDecodeType)
        Me.grpDecode.Controls.Add(Me.btnStopDecode)
        Me.grpDecode.Controls.Add(Me.btnStartDecode)
        Me.grpDecode.Location = New System.Drawing.Point(7, 543)
        Me.grpDecode.Name = "grpDecode"
        Me.grpDecode.Size = New System.Drawing.Size(825, 70)
        Me.grpDecode.TabIndex = 9
        Me.grpDecode.TabStop = False
        Me.grpDecode.Text = "Playback on 2226"
        '
        'chkDecodePreview
        '
        Me.chkDecodePreview.AutoSize = True
        Me.chkDecodePreview.Location = New System.Drawing.Point(339, 35)
        Me.chkDecodePreview.Name = "chkDecodePreview"
        Me.chkDecodePreview.Size = New System.Drawing.Size(64, 17)
        Me.chkDecodePreview.TabIndex = 35
        Me.chkDecodePreview.Text = "Preview"
        Me.chkDecodePreview.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(191, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.TabIndex = 34
        Me.Label3.Text = "File Type"
        '
        'txtDecodeFilename
        '
        Me.txtDecodeFilename.Location = New System.Drawing.Point(485, 33)
        Me.txtDecodeFilename.Name = "txtDecodeFilename"
        Me.txtDecodeFilename.Size = New System.Drawing.Size(333, 20)
        Me.txtDecodeFilename.TabIndex = 33
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(482, 15)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(46, 13)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "filename"
        '
        'btnSelectDecode
        '
        Me.btnSelectDecode.Location = New System.Drawing.Point(419, MAX_DEVICES)
        Me.btnSelectDecode.Name = "btnSelectDecode"
        Me.btnSelectDecode.Size = New System.Drawing.Size(60, 23)
        Me.btnSelectDecode.TabIndex = MAX_DEVICES
        Me.btnSelectDecode.Text = "Select"
        Me.btnSelectDecode.UseVisualStyleBackColor = True
        '
        'm_cmbDecodeType
        '
        Me.m_cmbDecodeType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.m_cmbDecodeType.FormattingEnabled = True
        Me.m_cmbDecodeType.Location = New System.Drawing.Point(192, 33)
        Me.m_cmbDecodeType.Name = "m_cmbDecodeType"
        Me.m_cmbDecodeType.Size = New System.Drawing.Size(121, 21)
        Me.m_cmbDecodeType.TabIndex = 31
        '
        'btnStopDecode
        '
        Me.btnStopDecode.Location = New System.Drawing.Point(111, MAX_DEVICES)
        Me.btnStopDecode.Name = "btnStopDecode"
        Me.btnStopDecode.Size = New System.Drawing.Size(60, 23)
        Me.btnStopDecode.TabIndex = 30
        Me.btnStopDecode.Text = "Stop"
        Me.btnStopDecode.UseVisualStyleBackColor = True
        '
        'btnStartDecode
        '
        Me.btnStartDecode.Location = New System.Drawing.Point(27, MAX_DEVICES)
        Me.btnStartDecode.Name = "btnStartDecode"
        Me.btnStartDecode.Size = New System.Drawing.Size(60, 23)
        Me.btnStartDecode.TabIndex = 29
        Me.btnStartDecode.Text = "Start"
        Me.btnStartDecode.UseVisualStyleBackColor = True
        '
        'grpSnapshot
        '
        Me.grpSnapshot.Controls.Add(Me.m_cmbMerge)
        Me.grpSnapshot.Controls.Add(Me.btnGrab)
        Me.grpSnapshot.Location = New System.Drawing.Point(7, 619)
        Me.grpSnapshot.Name = "grpSnapshot"
        Me.grpSnapshot.Size = New System.Drawing.Size(241, 71)
        Me.grpSnapshot.TabIndex = 10
        Me.grpSnapshot.TabStop = False
        Me.grpSnapshot.Text = "Snapshot"
        '
        'm_cmbMerge
        '
        Me.m_cmbMerge.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.m_cmbMerge.FormattingEnabled = True
        Me.m_cmbMerge.Location = New System.Drawing.Point(111, 31)
        Me.m_cmbMerge.Name = "m_cmbMerge"
        Me.m_cmbMerge.Size = New System.Drawing.Size(120, 21)
        Me.m_cmbMerge.TabIndex = 35
        '
        'btnGrab
        '
        Me.btnGrab.Location = New System.Drawing.Point(24, 31)
        Me.btnGrab.Name = "btnGrab"
        Me.btnGrab.Size = New System.Drawing.Size(60, 23)
        Me.btnGrab.TabIndex = 34
        Me.btnGrab.Text = "Grab"
        Me.btnGrab.UseVisualStyleBackColor = True
        '
        'grpMedia
        '
        Me.grpMedia.Controls.Add(Me.btnLaunch)
        Me.grpMedia.Controls.Add(Me.txtPlayerFilename)
        Me.grpMedia.Controls.Add(Me.Label14)
        Me.grpMedia.Controls.Add(Me.btnSelectLaunch)
        Me.grpMedia.Location = New System.Drawing.Point(254, 619)
        Me.grpMedia.Name = "grpMedia"
        Me.grpMedia.Size = New System.Drawing.Size(578, 71)
        Me.grpMedia.TabIndex = 11
        Me.grpMedia.TabStop = False
        Me.grpMedia.Text = "Playback on Media Player"
        '
        'btnLaunch
        '
        Me.btnLaunch.Location = New System.Drawing.Point(8, 30)
        Me.btnLaunch.Name = "btnLaunch"
        Me.btnLaunch.Size = New System.Drawing.Size(60, 23)
        Me.btnLaunch.TabIndex = LOCAL_INPUTS
        Me.btnLaunch.Text = "Launch"
        Me.btnLaunch.UseVisualStyleBackColor = True
        '
        'txtPlayerFilename
        '
        Me.txtPlayerFilename.Location = New System.Drawing.Point(157, MAX_DEVICES)
        Me.txtPlayerFilename.Name = "txtPlayerFilename"
        Me.txtPlayerFilename.Size = New System.Drawing.Size(414, 20)
        Me.txtPlayerFilename.TabIndex = 38
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(154, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(46, 13)
        Me.Label14.TabIndex = 7
        Me.Label14.Text = "filename"
        '
        'btnSelectLaunch
        '
        Me.btnSelectLaunch.Location = New System.Drawing.Point(85, 30)
        Me.btnSelectLaunch.Name = "btnSelectLaunch"
        Me.btnSelectLaunch.Size = New System.Drawing.Size(60, 23)
        Me.btnSelectLaunch.TabIndex = 37
        Me.btnSelectLaunch.Text = "Select"
        Me.btnSelectLaunch.UseVisualStyleBackColor = True
        '
        'TimerStatus
        '
        Me.TimerStatus.Enabled = True
        Me.TimerStatus.Interval = 250
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.picPreview)
        Me.GroupBox6.Location = New System.Drawing.Point(498, 27)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(334, 266)
        Me.GroupBox6.TabIndex = 14
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Preview"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.SettingsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(850, 24)
        Me.MenuStrip1.TabIndex = 42
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(92, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuResetLevels, Me.ToolStripSeparator4, Me.AudioRoutingToolStripMenuItem, Me.MpegInToolStripMenuItem, Me.mnuLineOut, Me.SDIOutToolStripMenuItem, Me.ToolStripSeparator1, Me.menuAudioConfig, Me.ToolStripSeparator2, Me.m_bOSCEnable, Me.ToolStripSeparator3, Me.InputSelectionsToolStripMenuItem, Me.m_bTestInputs, Me.m_bAdapterBoard})
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.SettingsToolStripMenuItem.Text = "&Settings"
        '
        'menuResetLevels
        '
        Me.menuResetLevels.Name = "menuResetLevels"
        Me.menuResetLevels.Size = New System.Drawing.Size(211, 22)
        Me.menuResetLevels.Text = "Reset Brightness, Contrast"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(208, 6)
        '
        'AudioRoutingToolStripMenuItem
        '
        Me.AudioRoutingToolStripMenuItem.Name = "AudioRoutingToolStripMenuItem"
        Me.AudioRoutingToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.AudioRoutingToolStripMenuItem.Text = "Audio Routing..."
        '
        'MpegInToolStripMenuItem
        '
        Me.MpegInToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMpegLine, Me.mnuMpegTone, Me.mnuMpegSdi})
        Me.MpegInToolStripMenuItem.Name = "MpegInToolStripMenuItem"
        Me.MpegInToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.MpegInToolStripMenuItem.Text = " &Mpeg-In"
        '
        'mnuMpegLine
        '
        Me.mnuMpegLine.Name = "mnuMpegLine"
        Me.mnuMpegLine.Size = New System.Drawing.Size(106, 22)
        Me.mnuMpegLine.Text = "&Line"
        '
        'mnuMpegTone
        '
        Me.mnuMpegTone.Name = "mnuMpegTone"
        Me.mnuMpegTone.Size = New System.Drawing.Size(106, 22)
        Me.mnuMpegTone.Text = "&Tone"
        '
        'mnuMpegSdi
        '
        Me.mnuMpegSdi.Name = "mnuMpegSdi"
        Me.mnuMpegSdi.Size = New System.Drawing.Size(106, 22)
        Me.mnuMpegSdi.Text = "&SDI-In"
        '
        'mnuLineOut
        '
        Me.mnuLineOut.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLineLine, Me.mnuLineMpeg, Me.mnuLineSdi})
        Me.mnuLineOut.Name = "mnuLineOut"
        Me.mnuLineOut.Size = New System.Drawing.Size(211, 22)
        Me.mnuLineOut.Text = " &Line-Out"
        '
        'mnuLineLine
        '
        Me.mnuLineLine.Name = "mnuLineLine"
        Me.mnuLineLine.Size = New System.Drawing.Size(130, 22)
        Me.mnuLineLine.Text = "&Line-In"
        '
        'mnuLineMpeg
        '
        Me.mnuLineMpeg.Name = "mnuLineMpeg"
        Me.mnuLineMpeg.Size = New System.Drawing.Size(130, 22)
        Me.mnuLineMpeg.Text = "&Mpeg-Out"
        '
        'mnuLineSdi
        '
        Me.mnuLineSdi.Name = "mnuLineSdi"
        Me.mnuLineSdi.Size = New System.Drawing.Size(130, 22)
        Me.mnuLineSdi.Text = "&SDI-In"
        '
        'SDIOutToolStripMenuItem
        '
        Me.SDIOutToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSdiLine, Me.mnuSdiMpeg, Me.mnuSdiTone, Me.mnuSdiSdi})
        Me.SDIOutToolStripMenuItem.Name = "SDIOutToolStripMenuItem"
        Me.SDIOutToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.SDIOutToolStripMenuItem.Text = " &SDI-Out"
        '
        'mnuSdiLine
        '
        Me.mnuSdiLine.Name = "mnuSdiLine"
        Me.mnuSdiLine.Size = New System.Drawing.Size(131, 22)
        Me.mnuSdiLine.Text = "&Line-In"
        '
        'mnuSdiMpeg
        '
        Me.mnuSdiMpeg.Name = "mnuSdiMpeg"
        Me.mnuSdiMpeg.Size = New System.Drawing.Size(131, 22)
        Me.mnuSdiMpeg.Text = "&MPEG-Out"
        '
        'mnuSdiTone
        '
        Me.mnuSdiTone.Name = "mnuSdiTone"
        Me.mnuSdiTone.Size = New System.Drawing.Size(131, 22)
        Me.mnuSdiTone.Text = "&Tone"
        '
        'mnuSdiSdi
        '
        Me.mnuSdiSdi.Name = "mnuSdiSdi"
        Me.mnuSdiSdi.Size = New System.Drawing.Size(131, 22)
        Me.mnuSdiSdi.Text = "&SDI-In"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(208, 6)
        '
        'menuAudioConfig
        '
        Me.menuAudioConfig.Name = "menuAudioConfig"
        Me.menuAudioConfig.Size = New System.Drawing.Size(211, 22)
        Me.menuAudioConfig.Text = "Audio Config"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(208, 6)
        '
        'm_bOSCEnable
        '
        Me.m_bOSCEnable.CheckOnClick = True
        Me.m_bOSCEnable.Name = "m_bOSCEnable"
        Me.m_bOSCEnable.Size = New System.Drawing.Size(211, 22)
        Me.m_bOSCEnable.Text = "Scaled Composite Output"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(208, 6)
        '
        'InputSelectionsToolStripMenuItem
        '
        Me.InputSelectionsToolStripMenuItem.Name = "InputSelectionsToolStripMenuItem"
        Me.InputSelectionsToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
        Me.InputSelectionsToolStripMenuItem.Text = "Input Selections..."
        '
        'm_bTestInputs
        '
        Me.m_bTestInputs.CheckOnClick = True
        Me.m_bTestInputs.Name = "m_bTestInputs"
        Me.m_bTestInputs.Size = New System.Drawing.Size(211, 22)
        Me.m_bTestInputs.Text = " &Test Colorbars"
        '
        'm_bAdapterBoard
        '
        Me.m_bAdapterBoard.CheckOnClick = True
        Me.m_bAdapterBoard.Name = "m_bAdapterBoard"
        Me.m_bAdapterBoard.Size = New System.Drawing.Size(211, 22)
        Me.m_bAdapterBoard.Text = " Adaptor Board"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(107, 22)
        Me.AboutToolStripMenuItem.Text = "&About"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnLaunchAudio)
        Me.GroupBox2.Location = New System.Drawing.Point(290, 125)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(196, 71)
        Me.GroupBox2.TabIndex = 44
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Audio Meter"
        '
        'btnLaunchAudio
        '
        Me.btnLaunchAudio.Location = New System.Drawing.Point(49, 19)
        Me.btnLaunchAudio.Name = "btnLaunchAudio"
        Me.btnLaunchAudio.Size = New System.Drawing.Size(95, 31)
        Me.btnLaunchAudio.TabIndex = 45
        Me.btnLaunchAudio.Text = "Launch"
        Me.btnLaunchAudio.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(850, 711)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.grpInput)
        Me.Controls.Add(Me.grpMedia)
        Me.Controls.Add(Me.grpSnapshot)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpDecode)
        Me.Controls.Add(Me.grpStreaming)
        Me.Controls.Add(Me.grpOverlay)
        Me.Controls.Add(Me.grpRecord)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(866, 749)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(866, 749)
        Me.Name = "Form1"
        Me.Text = "Lanvovex 2226 and 2224 VB.NET Demo"
        Me.GroupBox1.ResumeLayout(False)
        Me.grpInput.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.HueSlider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SaturationSlider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.m_sldrContrast, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.m_sldrBright, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.m_sldrBitrate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.grpRecord.ResumeLayout(False)
        Me.grpRecord.PerformLayout()
        Me.grpOverlay.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        CType(Me.m_sldrBitmapY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.m_sldrBitmapX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        CType(Me.YSlider, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.XSlider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpStreaming.ResumeLayout(False)
        Me.grpStreaming.PerformLayout()
        Me.grpDecode.ResumeLayout(False)
        Me.grpDecode.PerformLayout()
        Me.grpSnapshot.ResumeLayout(False)
        Me.grpMedia.ResumeLayout(False)
        Me.grpMedia.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
