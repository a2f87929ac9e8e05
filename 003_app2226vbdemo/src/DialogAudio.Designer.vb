<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogAudio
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.radioLine2Bypass = New System.Windows.Forms.RadioButton
        Me.radioLine1Bypass = New System.Windows.Forms.RadioButton
        Me.radioLine2 = New System.Windows.Forms.RadioButton
        Me.radioLine1 = New System.Windows.Forms.RadioButton
        Me.chkBalanced = New System.Windows.Forms.CheckBox
        Me.chkAGC = New System.Windows.Forms.CheckBox
        Me.m_sldrAudioIn = New System.Windows.Forms.TrackBar
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.chkStereoMute = New System.Windows.Forms.CheckBox
        Me.chkHPMute = New System.Windows.Forms.CheckBox
        Me.chkMonoMute = New System.Windows.Forms.CheckBox
        Me.m_sldrStereoOut = New System.Windows.Forms.TrackBar
        Me.m_sldrHPOut = New System.Windows.Forms.TrackBar
        Me.m_sldrMonoOut = New System.Windows.Forms.TrackBar
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.m_sldrDAC = New System.Windows.Forms.TrackBar
        Me.btnApply = New System.Windows.Forms.Button
        Me.txtMonoGain = New System.Windows.Forms.Label
        Me.txtStereoGain = New System.Windows.Forms.Label
        Me.txtHpGain = New System.Windows.Forms.Label
        Me.txtDacGain = New System.Windows.Forms.Label
        Me.txtAudioInGain = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.m_sldrAudioIn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.m_sldrStereoOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.m_sldrHPOut, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.m_sldrMonoOut, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.m_sldrDAC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(264, 511)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtAudioInGain)
        Me.GroupBox1.Controls.Add(Me.radioLine2Bypass)
        Me.GroupBox1.Controls.Add(Me.radioLine1Bypass)
        Me.GroupBox1.Controls.Add(Me.radioLine2)
        Me.GroupBox1.Controls.Add(Me.radioLine1)
        Me.GroupBox1.Controls.Add(Me.chkBalanced)
        Me.GroupBox1.Controls.Add(Me.chkAGC)
        Me.GroupBox1.Controls.Add(Me.m_sldrAudioIn)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(26, 29)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(371, 108)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Input"
        '
        'radioLine2Bypass
        '
        Me.radioLine2Bypass.AutoSize = True
        Me.radioLine2Bypass.Location = New System.Drawing.Point(283, 63)
        Me.radioLine2Bypass.Name = "radioLine2Bypass"
        Me.radioLine2Bypass.Size = New System.Drawing.Size(90, 17)
        Me.radioLine2Bypass.TabIndex = 7
        Me.radioLine2Bypass.TabStop = True
        Me.radioLine2Bypass.Text = "Line2(bypass)"
        Me.radioLine2Bypass.UseVisualStyleBackColor = True
        '
        'radioLine1Bypass
        '
        Me.radioLine1Bypass.AutoSize = True
        Me.radioLine1Bypass.Location = New System.Drawing.Point(170, 63)
        Me.radioLine1Bypass.Name = "radioLine1Bypass"
        Me.radioLine1Bypass.Size = New System.Drawing.Size(93, 17)
        Me.radioLine1Bypass.TabIndex = 6
        Me.radioLine1Bypass.TabStop = True
        Me.radioLine1Bypass.Text = "Line 1(bypass)"
        Me.radioLine1Bypass.UseVisualStyleBackColor = True
        '
        'radioLine2
        '
        Me.radioLine2.AutoSize = True
        Me.radioLine2.Location = New System.Drawing.Point(95, 63)
        Me.radioLine2.Name = "radioLine2"
        Me.radioLine2.Size = New System.Drawing.Size(54, 17)
        Me.radioLine2.TabIndex = 5
        Me.radioLine2.TabStop = True
        Me.radioLine2.Text = "Line 2"
        Me.radioLine2.UseVisualStyleBackColor = True
        '
        'radioLine1
        '
        Me.radioLine1.AutoSize = True
        Me.radioLine1.Location = New System.Drawing.Point(35, 63)
        Me.radioLine1.Name = "radioLine1"
        Me.radioLine1.Size = New System.Drawing.Size(54, 17)
        Me.radioLine1.TabIndex = 4
        Me.radioLine1.TabStop = True
        Me.radioLine1.Text = "Line 1"
        Me.radioLine1.UseVisualStyleBackColor = True
        '
        'chkBalanced
        '
        Me.chkBalanced.AutoSize = True
        Me.chkBalanced.Location = New System.Drawing.Point(296, 20)
        Me.chkBalanced.Name = "chkBalanced"
        Me.chkBalanced.Size = New System.Drawing.Size(71, 17)
        Me.chkBalanced.TabIndex = 3
        Me.chkBalanced.Text = "Balanced"
        Me.chkBalanced.UseVisualStyleBackColor = True
        '
        'chkAGC
        '
        Me.chkAGC.AutoSize = True
        Me.chkAGC.Location = New System.Drawing.Point(241, 20)
        Me.chkAGC.Name = "chkAGC"
        Me.chkAGC.Size = New System.Drawing.Size(48, 17)
        Me.chkAGC.TabIndex = 2
        Me.chkAGC.Text = "AGC"
        Me.chkAGC.UseVisualStyleBackColor = True
        '
        'm_sldrAudioIn
        '
        Me.m_sldrAudioIn.Location = New System.Drawing.Point(67, 19)
        Me.m_sldrAudioIn.Name = "m_sldrAudioIn"
        Me.m_sldrAudioIn.Size = New System.Drawing.Size(167, 45)
        Me.m_sldrAudioIn.TabIndex = 1
        Me.m_sldrAudioIn.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Gain"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Location = New System.Drawing.Point(26, 171)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(367, 325)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Output"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtHpGain)
        Me.GroupBox4.Controls.Add(Me.txtStereoGain)
        Me.GroupBox4.Controls.Add(Me.txtMonoGain)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.chkStereoMute)
        Me.GroupBox4.Controls.Add(Me.chkHPMute)
        Me.GroupBox4.Controls.Add(Me.chkMonoMute)
        Me.GroupBox4.Controls.Add(Me.m_sldrStereoOut)
        Me.GroupBox4.Controls.Add(Me.m_sldrHPOut)
        Me.GroupBox4.Controls.Add(Me.m_sldrMonoOut)
        Me.GroupBox4.Location = New System.Drawing.Point(21, 131)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(329, 185)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Channel Settings"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 141)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(38, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Stereo"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(11, 90)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(62, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "High Power"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Mono"
        '
        'chkStereoMute
        '
        Me.chkStereoMute.AutoSize = True
        Me.chkStereoMute.Location = New System.Drawing.Point(264, 140)
        Me.chkStereoMute.Name = "chkStereoMute"
        Me.chkStereoMute.Size = New System.Drawing.Size(50, 17)
        Me.chkStereoMute.TabIndex = 5
        Me.chkStereoMute.Text = "Mute"
        Me.chkStereoMute.UseVisualStyleBackColor = True
        '
        'chkHPMute
        '
        Me.chkHPMute.AutoSize = True
        Me.chkHPMute.Location = New System.Drawing.Point(264, 89)
        Me.chkHPMute.Name = "chkHPMute"
        Me.chkHPMute.Size = New System.Drawing.Size(50, 17)
        Me.chkHPMute.TabIndex = 4
        Me.chkHPMute.Text = "Mute"
        Me.chkHPMute.UseVisualStyleBackColor = True
        '
        'chkMonoMute
        '
        Me.chkMonoMute.AutoSize = True
        Me.chkMonoMute.Location = New System.Drawing.Point(264, 38)
        Me.chkMonoMute.Name = "chkMonoMute"
        Me.chkMonoMute.Size = New System.Drawing.Size(50, 17)
        Me.chkMonoMute.TabIndex = 3
        Me.chkMonoMute.Text = "Mute"
        Me.chkMonoMute.UseVisualStyleBackColor = True
        '
        'm_sldrStereoOut
        '
        Me.m_sldrStereoOut.Location = New System.Drawing.Point(68, 140)
        Me.m_sldrStereoOut.Name = "m_sldrStereoOut"
        Me.m_sldrStereoOut.Size = New System.Drawing.Size(189, 45)
        Me.m_sldrStereoOut.TabIndex = 2
        Me.m_sldrStereoOut.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'm_sldrHPOut
        '
        Me.m_sldrHPOut.Location = New System.Drawing.Point(68, 89)
        Me.m_sldrHPOut.Name = "m_sldrHPOut"
        Me.m_sldrHPOut.Size = New System.Drawing.Size(189, 45)
        Me.m_sldrHPOut.TabIndex = 1
        Me.m_sldrHPOut.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'm_sldrMonoOut
        '
        Me.m_sldrMonoOut.Location = New System.Drawing.Point(68, 38)
        Me.m_sldrMonoOut.Name = "m_sldrMonoOut"
        Me.m_sldrMonoOut.Size = New System.Drawing.Size(189, 45)
        Me.m_sldrMonoOut.TabIndex = 0
        Me.m_sldrMonoOut.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtDacGain)
        Me.GroupBox3.Controls.Add(Me.m_sldrDAC)
        Me.GroupBox3.Location = New System.Drawing.Point(21, 35)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(329, 79)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Playback Volume"
        '
        'm_sldrDAC
        '
        Me.m_sldrDAC.Location = New System.Drawing.Point(14, 28)
        Me.m_sldrDAC.Name = "m_sldrDAC"
        Me.m_sldrDAC.Size = New System.Drawing.Size(292, 45)
        Me.m_sldrDAC.TabIndex = 0
        Me.m_sldrDAC.TickStyle = System.Windows.Forms.TickStyle.None
        '
        'btnApply
        '
        Me.btnApply.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.btnApply.Location = New System.Drawing.Point(196, 514)
        Me.btnApply.Name = "btnApply"
        Me.btnApply.Size = New System.Drawing.Size(67, 23)
        Me.btnApply.TabIndex = 3
        Me.btnApply.Text = "Apply"
        '
        'txtMonoGain
        '
        Me.txtMonoGain.AutoSize = True
        Me.txtMonoGain.Location = New System.Drawing.Point(71, 61)
        Me.txtMonoGain.Name = "txtMonoGain"
        Me.txtMonoGain.Size = New System.Drawing.Size(39, 13)
        Me.txtMonoGain.TabIndex = 9
        Me.txtMonoGain.Text = "Label5"
        '
        'txtStereoGain
        '
        Me.txtStereoGain.AutoSize = True
        Me.txtStereoGain.Location = New System.Drawing.Point(71, 160)
        Me.txtStereoGain.Name = "txtStereoGain"
        Me.txtStereoGain.Size = New System.Drawing.Size(39, 13)
        Me.txtStereoGain.TabIndex = 10
        Me.txtStereoGain.Text = "Label5"
        '
        'txtHpGain
        '
        Me.txtHpGain.AutoSize = True
        Me.txtHpGain.Location = New System.Drawing.Point(71, 112)
        Me.txtHpGain.Name = "txtHpGain"
        Me.txtHpGain.Size = New System.Drawing.Size(39, 13)
        Me.txtHpGain.TabIndex = 11
        Me.txtHpGain.Text = "Label5"
        '
        'txtDacGain
        '
        Me.txtDacGain.AutoSize = True
        Me.txtDacGain.Location = New System.Drawing.Point(20, 51)
        Me.txtDacGain.Name = "txtDacGain"
        Me.txtDacGain.Size = New System.Drawing.Size(39, 13)
        Me.txtDacGain.TabIndex = 12
        Me.txtDacGain.Text = "Label5"
        '
        'txtAudioInGain
        '
        Me.txtAudioInGain.AutoSize = True
        Me.txtAudioInGain.Location = New System.Drawing.Point(74, 38)
        Me.txtAudioInGain.Name = "txtAudioInGain"
        Me.txtAudioInGain.Size = New System.Drawing.Size(39, 13)
        Me.txtAudioInGain.TabIndex = 13
        Me.txtAudioInGain.Text = "Label5"
        '
        'DialogAudio
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(422, 552)
        Me.Controls.Add(Me.btnApply)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogAudio"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "DialogAudio"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.m_sldrAudioIn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.m_sldrStereoOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.m_sldrHPOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.m_sldrMonoOut, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.m_sldrDAC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAGC As System.Windows.Forms.CheckBox
    Friend WithEvents m_sldrAudioIn As System.Windows.Forms.TrackBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents radioLine2Bypass As System.Windows.Forms.RadioButton
    Friend WithEvents radioLine1Bypass As System.Windows.Forms.RadioButton
    Friend WithEvents radioLine2 As System.Windows.Forms.RadioButton
    Friend WithEvents radioLine1 As System.Windows.Forms.RadioButton
    Friend WithEvents chkBalanced As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents m_sldrDAC As System.Windows.Forms.TrackBar
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkStereoMute As System.Windows.Forms.CheckBox
    Friend WithEvents chkHPMute As System.Windows.Forms.CheckBox
    Friend WithEvents chkMonoMute As System.Windows.Forms.CheckBox
    Friend WithEvents m_sldrStereoOut As System.Windows.Forms.TrackBar
    Friend WithEvents m_sldrHPOut As System.Windows.Forms.TrackBar
    Friend WithEvents m_sldrMonoOut As System.Windows.Forms.TrackBar
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents txtMonoGain As System.Windows.Forms.Label
    Friend WithEvents txtAudioInGain As System.Windows.Forms.Label
    Friend WithEvents txtHpGain As System.Windows.Forms.Label
    Friend WithEvents txtStereoGain As System.Windows.Forms.Label
    Friend WithEvents txtDacGain As System.Windows.Forms.Label

End Class
