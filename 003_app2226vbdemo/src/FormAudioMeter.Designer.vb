<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAudioMeter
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
        Me.components = New System.ComponentModel.Container
        Me.barLevelL = New System.Windows.Forms.ProgressBar
        Me.barHoldL = New System.Windows.Forms.ProgressBar
        Me.barLevelR = New System.Windows.Forms.ProgressBar
        Me.barHoldR = New System.Windows.Forms.ProgressBar
        Me.lblClipL = New System.Windows.Forms.Label
        Me.txtLevelR = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtHoldR = New System.Windows.Forms.Label
        Me.txtLevelL = New System.Windows.Forms.Label
        Me.txtHoldL = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblClipR = New System.Windows.Forms.Label
        Me.cmbTest = New System.Windows.Forms.ComboBox
        Me.chkRelease = New System.Windows.Forms.CheckBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.LabelInput = New System.Windows.Forms.Label
        Me.cmbInput = New System.Windows.Forms.ComboBox
        Me.cmbHoldTime = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TimerAudioMeter = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'barLevelL
        '
        Me.barLevelL.Location = New System.Drawing.Point(41, 19)
        Me.barLevelL.Name = "barLevelL"
        Me.barLevelL.Size = New System.Drawing.Size(101, 25)
        Me.barLevelL.TabIndex = 0
        '
        'barHoldL
        '
        Me.barHoldL.ForeColor = System.Drawing.Color.Red
        Me.barHoldL.Location = New System.Drawing.Point(41, 48)
        Me.barHoldL.Name = "barHoldL"
        Me.barHoldL.Size = New System.Drawing.Size(100, 10)
        Me.barHoldL.TabIndex = 2
        '
        'barLevelR
        '
        Me.barLevelR.Location = New System.Drawing.Point(41, 13)
        Me.barLevelR.Name = "barLevelR"
        Me.barLevelR.Size = New System.Drawing.Size(100, 23)
        Me.barLevelR.TabIndex = 4
        '
        'barHoldR
        '
        Me.barHoldR.ForeColor = System.Drawing.Color.Red
        Me.barHoldR.Location = New System.Drawing.Point(41, 39)
        Me.barHoldR.Name = "barHoldR"
        Me.barHoldR.Size = New System.Drawing.Size(100, 10)
        Me.barHoldR.TabIndex = 5
        '
        'lblClipL
        '
        Me.lblClipL.AutoSize = True
        Me.lblClipL.ForeColor = System.Drawing.Color.Red
        Me.lblClipL.Location = New System.Drawing.Point(199, 47)
        Me.lblClipL.Name = "lblClipL"
        Me.lblClipL.Size = New System.Drawing.Size(42, 13)
        Me.lblClipL.TabIndex = 6
        Me.lblClipL.Text = "Clipped"
        '
        'txtLevelR
        '
        Me.txtLevelR.AutoSize = True
        Me.txtLevelR.Location = New System.Drawing.Point(147, 20)
        Me.txtLevelR.Name = "txtLevelR"
        Me.txtLevelR.Size = New System.Drawing.Size(110, 13)
        Me.txtLevelR.TabIndex = 7
        Me.txtLevelR.Text = "Level: 0x0003, 0x3dB"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(33, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Level"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(7, 38)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 13)
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Hold"
        '
        'txtHoldR
        '
        Me.txtHoldR.AutoSize = True
        Me.txtHoldR.Location = New System.Drawing.Point(151, 38)
        Me.txtHoldR.Name = "txtHoldR"
        Me.txtHoldR.Size = New System.Drawing.Size(42, 13)
        Me.txtHoldR.TabIndex = 11
        Me.txtHoldR.Text = "0x0034"
        '
        'txtLevelL
        '
        Me.txtLevelL.AutoSize = True
        Me.txtLevelL.Location = New System.Drawing.Point(147, 22)
        Me.txtLevelL.Name = "txtLevelL"
        Me.txtLevelL.Size = New System.Drawing.Size(110, 13)
        Me.txtLevelL.TabIndex = 12
        Me.txtLevelL.Text = "Level: 0x0003, 0x3dB"
        '
        'txtHoldL
        '
        Me.txtHoldL.AutoSize = True
        Me.txtHoldL.Location = New System.Drawing.Point(147, 47)
        Me.txtHoldL.Name = "txtHoldL"
        Me.txtHoldL.Size = New System.Drawing.Size(42, 13)
        Me.txtHoldL.TabIndex = 13
        Me.txtHoldL.Text = "0x0034"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(7, 47)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(29, 13)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Hold"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(7, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(33, 13)
        Me.Label10.TabIndex = 14
        Me.Label10.Text = "Level"
        '
        'lblClipR
        '
        Me.lblClipR.AutoSize = True
        Me.lblClipR.ForeColor = System.Drawing.Color.Red
        Me.lblClipR.Location = New System.Drawing.Point(199, 38)
        Me.lblClipR.Name = "lblClipR"
        Me.lblClipR.Size = New System.Drawing.Size(42, 13)
        Me.lblClipR.TabIndex = 16
        Me.lblClipR.Text = "Clipped"
        '
        'cmbTest
        '
        Me.cmbTest.FormattingEnabled = True
        Me.cmbTest.Location = New System.Drawing.Point(63, 20)
        Me.cmbTest.Name = "cmbTest"
        Me.cmbTest.Size = New System.Drawing.Size(121, 21)
        Me.cmbTest.TabIndex = 18
        '
        'chkRelease
        '
        Me.chkRelease.AutoSize = True
        Me.chkRelease.Checked = True
        Me.chkRelease.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRelease.Location = New System.Drawing.Point(37, 21)
        Me.chkRelease.Name = "chkRelease"
        Me.chkRelease.Size = New System.Drawing.Size(65, 17)
        Me.chkRelease.TabIndex = 19
        Me.chkRelease.Text = "Release"
        Me.chkRelease.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(16, 23)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(28, 13)
        Me.Label12.TabIndex = 20
        Me.Label12.Text = "Test"
        '
        'LabelInput
        '
        Me.LabelInput.AutoSize = True
        Me.LabelInput.Location = New System.Drawing.Point(16, 57)
        Me.LabelInput.Name = "LabelInput"
        Me.LabelInput.Size = New System.Drawing.Size(31, 13)
        Me.LabelInput.TabIndex = 21
        Me.LabelInput.Text = "Input"
        '
        'cmbInput
        '
        Me.cmbInput.FormattingEnabled = True
        Me.cmbInput.Location = New System.Drawing.Point(63, 54)
        Me.cmbInput.Name = "cmbInput"
        Me.cmbInput.Size = New System.Drawing.Size(121, 21)
        Me.cmbInput.TabIndex = 22
        '
        'cmbHoldTime
        '
        Me.cmbHoldTime.FormattingEnabled = True
        Me.cmbHoldTime.Location = New System.Drawing.Point(37, 49)
        Me.cmbHoldTime.Name = "cmbHoldTime"
        Me.cmbHoldTime.Size = New System.Drawing.Size(115, 21)
        Me.cmbHoldTime.TabIndex = 24
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkRelease)
        Me.GroupBox1.Controls.Add(Me.cmbHoldTime)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 102)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(190, 91)
        Me.GroupBox1.TabIndex = 25
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Hold"
        '
        'TimerAudioMeter
        '
        Me.TimerAudioMeter.Enabled = True
        Me.TimerAudioMeter.Interval = 250
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmbTest)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.LabelInput)
        Me.GroupBox2.Controls.Add(Me.cmbInput)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 5)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(190, 91)
        Me.GroupBox2.TabIndex = 26
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Settings"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.barLevelL)
        Me.GroupBox3.Controls.Add(Me.barHoldL)
        Me.GroupBox3.Controls.Add(Me.lblClipL)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.txtLevelL)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.txtHoldL)
        Me.GroupBox3.Location = New System.Drawing.Point(201, 102)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(269, 91)
        Me.GroupBox3.TabIndex = 27
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Left"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.barHoldR)
        Me.GroupBox4.Controls.Add(Me.barLevelR)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.txtLevelR)
        Me.GroupBox4.Controls.Add(Me.lblClipR)
        Me.GroupBox4.Controls.Add(Me.txtHoldR)
        Me.GroupBox4.Location = New System.Drawing.Point(201, 5)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(269, 91)
        Me.GroupBox4.TabIndex = 28
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Right"
        '
        'FormAudioMeter
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(476, 197)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "FormAudioMeter"
        Me.Text = "FormAudioMeter"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents barLevelL As System.Windows.Forms.ProgressBar
    Friend WithEvents barHoldL As System.Windows.Forms.ProgressBar
    Friend WithEvents barLevelR As System.Windows.Forms.ProgressBar
    Friend WithEvents barHoldR As System.Windows.Forms.ProgressBar
    Friend WithEvents lblClipL As System.Windows.Forms.Label
    Friend WithEvents txtLevelR As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtHoldR As System.Windows.Forms.Label
    Friend WithEvents txtLevelL As System.Windows.Forms.Label
    Friend WithEvents txtHoldL As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblClipR As System.Windows.Forms.Label
    Friend WithEvents cmbTest As System.Windows.Forms.ComboBox
    Friend WithEvents chkRelease As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents LabelInput As System.Windows.Forms.Label
    Friend WithEvents cmbInput As System.Windows.Forms.ComboBox
    Friend WithEvents cmbHoldTime As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TimerAudioMeter As System.Windows.Forms.Timer
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
End Class
