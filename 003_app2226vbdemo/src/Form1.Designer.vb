<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents m_cmbBoard As System.Windows.Forms.ComboBox
    Friend WithEvents grpInput As System.Windows.Forms.GroupBox
    Friend WithEvents m_cmbSource As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents m_sldrBright As System.Windows.Forms.TrackBar
    Friend WithEvents HueSlider As System.Windows.Forms.TrackBar
    Friend WithEvents SaturationSlider As System.Windows.Forms.TrackBar
    Friend WithEvents m_sldrContrast As System.Windows.Forms.TrackBar
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtBitrate As System.Windows.Forms.Label
    Friend WithEvents m_sldrBitrate As System.Windows.Forms.TrackBar
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtStatus As System.Windows.Forms.Label
    Friend WithEvents grpRecord As System.Windows.Forms.GroupBox

    Friend WithEvents btnSelectRecordFile As System.Windows.Forms.Button
    Friend WithEvents btnStopRecord As System.Windows.Forms.Button
    Friend WithEvents btnStartRecord As System.Windows.Forms.Button
    Friend WithEvents txtRecFilename As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents grpOverlay As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents chkLogo As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents XSlider As System.Windows.Forms.TrackBar
    Friend WithEvents chkTransparent As System.Windows.Forms.CheckBox
    Friend WithEvents txtOverlay As System.Windows.Forms.TextBox
    Friend WithEvents chkOverlayText As System.Windows.Forms.CheckBox
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents YSlider As System.Windows.Forms.TrackBar
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents grpStreaming As System.Windows.Forms.GroupBox
    Friend WithEvents btnStopNet As System.Windows.Forms.Button
    Friend WithEvents btnStartNet As System.Windows.Forms.Button
    Friend WithEvents m_lblStreaming As System.Windows.Forms.Label
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents grpDecode As System.Windows.Forms.GroupBox
    Friend WithEvents txtDecodeFilename As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnSelectDecode As System.Windows.Forms.Button
    Friend WithEvents m_cmbDecodeType As System.Windows.Forms.ComboBox
    Friend WithEvents btnStopDecode As System.Windows.Forms.Button
    Friend WithEvents btnStartDecode As System.Windows.Forms.Button
    Friend WithEvents grpSnapshot As System.Windows.Forms.GroupBox
    Friend WithEvents grpMedia As System.Windows.Forms.GroupBox
    Friend WithEvents m_cmbMerge As System.Windows.Forms.ComboBox
    Friend WithEvents btnGrab As System.Windows.Forms.Button
    Friend WithEvents btnLaunch As System.Windows.Forms.Button
    Friend WithEvents txtPlayerFilename As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents btnSelectLaunch As System.Windows.Forms.Button
    Friend WithEvents TimerStatus As System.Windows.Forms.Timer
    Friend WithEvents IpAddress As IPAddressControlLib.IPAddressControl
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents picPreview As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents m_cmbPreview As System.Windows.Forms.ComboBox
    Friend WithEvents m_cmbDecodeUdp As System.Windows.Forms.ComboBox
    Friend WithEvents m_sldrBitmapX As System.Windows.Forms.TrackBar
    Friend WithEvents m_sldrBitmapY As System.Windows.Forms.TrackBar
    Friend WithEvents chkStreamPreview As System.Windows.Forms.CheckBox
    Friend WithEvents chkDecodePreview As System.Windows.Forms.CheckBox
    Friend WithEvents m_radioReceive As System.Windows.Forms.RadioButton
    Friend WithEvents m_radioSend As System.Windows.Forms.RadioButton
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnLaunchAudio As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuResetLevels As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AudioRoutingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MpegInToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMpegLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMpegTone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMpegSdi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLineOut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLineLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLineMpeg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLineSdi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SDIOutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSdiLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSdiMpeg As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSdiTone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSdiSdi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuAudioConfig As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m_bOSCEnable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InputSelectionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m_bTestInputs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents m_bAdapterBoard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
