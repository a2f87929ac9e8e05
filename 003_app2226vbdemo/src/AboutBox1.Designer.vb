<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutBox1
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtSerial = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.m_sCPUFirmware = New System.Windows.Forms.Label()
        Me.m_sUsbFirmware = New System.Windows.Forms.Label()
        Me.m_sFPGAFirmware = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.m_sBoardId = New System.Windows.Forms.Label()
        Me.LabelCompanyName = New System.Windows.Forms.Label()
        Me.LabelCopyright = New System.Windows.Forms.Label()
        Me.LabelVersion = New System.Windows.Forms.Label()
        Me.LabelProductName = New System.Windows.Forms.Label()
        Me.TableLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.txtBuffers = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.m_sDllVersion = New System.Windows.Forms.Label()
        Me.m_sProxyVersion = New System.Windows.Forms.Label()
        Me.m_sDriverVersion = New System.Windows.Forms.Label()
        Me.txtDebug1 = New System.Windows.Forms.Label()
        Me.txtDebug2 = New System.Windows.Forms.Label()
        Me.txtDropped = New System.Windows.Forms.Label()
        Me.Info = New System.Windows.Forms.GroupBox()
        Me.txtCpu = New System.Windows.Forms.Label()
        Me.txtSysInfo = New System.Windows.Forms.Label()
        Me.txtDate = New System.Windows.Forms.Label()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TableLayoutPanel.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Info.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtSerial)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.m_sBoardId)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 129)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(251, 181)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "HW Info"
        '
        'txtSerial
        '
        Me.txtSerial.AutoSize = True
        Me.txtSerial.Location = New System.Drawing.Point(121, 23)
        Me.txtSerial.Name = "txtSerial"
        Me.txtSerial.Size = New System.Drawing.Size(36, 13)
        Me.txtSerial.TabIndex = 3
        Me.txtSerial.Text = "Serial:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.m_sCPUFirmware)
        Me.GroupBox2.Controls.Add(Me.m_sUsbFirmware)
        Me.GroupBox2.Controls.Add(Me.m_sFPGAFirmware)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 52)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(239, 123)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Firmware"
        '
        'm_sCPUFirmware
        '
        Me.m_sCPUFirmware.AutoSize = True
        Me.m_sCPUFirmware.Location = New System.Drawing.Point(17, 93)
        Me.m_sCPUFirmware.Name = "m_sCPUFirmware"
        Me.m_sCPUFirmware.Size = New System.Drawing.Size(29, 13)
        Me.m_sCPUFirmware.TabIndex = 2
        Me.m_sCPUFirmware.Text = "CPU"
        '
        'm_sUsbFirmware
        '
        Me.m_sUsbFirmware.AutoSize = True
        Me.m_sUsbFirmware.Location = New System.Drawing.Point(17, 57)
        Me.m_sUsbFirmware.Name = "m_sUsbFirmware"
        Me.m_sUsbFirmware.Size = New System.Drawing.Size(29, 13)
        Me.m_sUsbFirmware.TabIndex = 1
        Me.m_sUsbFirmware.Text = "USB"
        '
        'm_sFPGAFirmware
        '
        Me.m_sFPGAFirmware.AutoSize = True
        Me.m_sFPGAFirmware.Location = New System.Drawing.Point(17, 20)
        Me.m_sFPGAFirmware.Name = "m_sFPGAFirmware"
        Me.m_sFPGAFirmware.Size = New System.Drawing.Size(35, 13)
        Me.m_sFPGAFirmware.TabIndex = 0
        Me.m_sFPGAFirmware.Text = "FPGA"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 60)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 13)
        Me.Label2.TabIndex = 1
        '
        'm_sBoardId
        '
        Me.m_sBoardId.AutoSize = True
        Me.m_sBoardId.Location = New System.Drawing.Point(3, 23)
        Me.m_sBoardId.Name = "m_sBoardId"
        Me.m_sBoardId.Size = New System.Drawing.Size(49, 13)
        Me.m_sBoardId.TabIndex = 0
        Me.m_sBoardId.Text = "Board ID"
        '
        'LabelCompanyName
        '
        Me.LabelCompanyName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelCompanyName.Location = New System.Drawing.Point(6, 85)
        Me.LabelCompanyName.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.LabelCompanyName.MaximumSize = New System.Drawing.Size(0, 17)
        Me.LabelCompanyName.Name = "LabelCompanyName"
        Me.LabelCompanyName.Size = New System.Drawing.Size(254, 17)
        Me.LabelCompanyName.TabIndex = 0
        Me.LabelCompanyName.Text = "Company Name"
        Me.LabelCompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelCopyright
        '
        Me.LabelCopyright.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelCopyright.Location = New System.Drawing.Point(6, 54)
        Me.LabelCopyright.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.LabelCopyright.MaximumSize = New System.Drawing.Size(0, 17)
        Me.LabelCopyright.Name = "LabelCopyright"
        Me.LabelCopyright.Size = New System.Drawing.Size(254, 17)
        Me.LabelCopyright.TabIndex = 0
        Me.LabelCopyright.Text = "Copyright"
        Me.LabelCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelVersion
        '
        Me.LabelVersion.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelVersion.Location = New System.Drawing.Point(6, 26)
        Me.LabelVersion.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.LabelVersion.MaximumSize = New System.Drawing.Size(0, 17)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(254, 17)
        Me.LabelVersion.TabIndex = 0
        Me.LabelVersion.Text = "Version"
        Me.LabelVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelProductName
        '
        Me.LabelProductName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelProductName.Location = New System.Drawing.Point(6, 0)
        Me.LabelProductName.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.LabelProductName.MaximumSize = New System.Drawing.Size(0, 17)
        Me.LabelProductName.Name = "LabelProductName"
        Me.LabelProductName.Size = New System.Drawing.Size(254, 17)
        Me.LabelProductName.TabIndex = 0
        Me.LabelProductName.Text = "Product Name"
        Me.LabelProductName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TableLayoutPanel
        '
        Me.TableLayoutPanel.ColumnCount = 2
        Me.TableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 263.0!))
        Me.TableLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 185.0!))
        Me.TableLayoutPanel.Controls.Add(Me.txtBuffers, 1, 0)
        Me.TableLayoutPanel.Controls.Add(Me.LabelProductName, 0, 0)
        Me.TableLayoutPanel.Controls.Add(Me.LabelVersion, 0, 1)
        Me.TableLayoutPanel.Controls.Add(Me.LabelCopyright, 0, 2)
        Me.TableLayoutPanel.Controls.Add(Me.LabelCompanyName, 0, 3)
        Me.TableLayoutPanel.Controls.Add(Me.GroupBox1, 0, 4)
        Me.TableLayoutPanel.Controls.Add(Me.GroupBox3, 1, 4)
        Me.TableLayoutPanel.Controls.Add(Me.txtDebug1, 1, 2)
        Me.TableLayoutPanel.Controls.Add(Me.txtDebug2, 1, 3)
        Me.TableLayoutPanel.Controls.Add(Me.txtDropped, 1, 1)
        Me.TableLayoutPanel.Controls.Add(Me.Info, 0, 5)
        Me.TableLayoutPanel.Controls.Add(Me.OKButton, 1, 5)
        Me.TableLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel.Location = New System.Drawing.Point(9, 9)
        Me.TableLayoutPanel.Name = "TableLayoutPanel"
        Me.TableLayoutPanel.RowCount = 7
        Me.TableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 6.142035!))
        Me.TableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 6.525912!))
        Me.TableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.101727!))
        Me.TableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 9.36073!))
        Me.TableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 43.60731!))
        Me.TableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 27.71362!))
        Me.TableLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel.Size = New System.Drawing.Size(448, 449)
        Me.TableLayoutPanel.TabIndex = 0
        '
        'txtBuffers
        '
        Me.txtBuffers.AutoSize = True
        Me.txtBuffers.Location = New System.Drawing.Point(266, 0)
        Me.txtBuffers.Name = "txtBuffers"
        Me.txtBuffers.Size = New System.Drawing.Size(50, 13)
        Me.txtBuffers.TabIndex = 6
        Me.txtBuffers.Text = "txtbuffers"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.m_sDllVersion)
        Me.GroupBox3.Controls.Add(Me.m_sProxyVersion)
        Me.GroupBox3.Controls.Add(Me.m_sDriverVersion)
        Me.GroupBox3.Location = New System.Drawing.Point(266, 129)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(179, 181)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "SW Info"
        '
        'm_sDllVersion
        '
        Me.m_sDllVersion.AutoSize = True
        Me.m_sDllVersion.Location = New System.Drawing.Point(6, 95)
        Me.m_sDllVersion.Name = "m_sDllVersion"
        Me.m_sDllVersion.Size = New System.Drawing.Size(27, 13)
        Me.m_sDllVersion.TabIndex = 2
        Me.m_sDllVersion.Text = "DLL"
        '
        'm_sProxyVersion
        '
        Me.m_sProxyVersion.AutoSize = True
        Me.m_sProxyVersion.Location = New System.Drawing.Point(6, 60)
        Me.m_sProxyVersion.Name = "m_sProxyVersion"
        Me.m_sProxyVersion.Size = New System.Drawing.Size(33, 13)
        Me.m_sProxyVersion.TabIndex = 1
        Me.m_sProxyVersion.Text = "Proxy"
        '
        'm_sDriverVersion
        '
        Me.m_sDriverVersion.AutoSize = True
        Me.m_sDriverVersion.Location = New System.Drawing.Point(6, 23)
        Me.m_sDriverVersion.Name = "m_sDriverVersion"
        Me.m_sDriverVersion.Size = New System.Drawing.Size(35, 13)
        Me.m_sDriverVersion.TabIndex = 0
        Me.m_sDriverVersion.Text = "Driver"
        '
        'txtDebug1
        '
        Me.txtDebug1.AutoSize = True
        Me.txtDebug1.Location = New System.Drawing.Point(266, 54)
        Me.txtDebug1.Name = "txtDebug1"
        Me.txtDebug1.Size = New System.Drawing.Size(56, 13)
        Me.txtDebug1.TabIndex = 3
        Me.txtDebug1.Text = "txtDebug1"
        '
        'txtDebug2
        '
        Me.txtDebug2.AutoSize = True
        Me.txtDebug2.Location = New System.Drawing.Point(266, 85)
        Me.txtDebug2.Name = "txtDebug2"
        Me.txtDebug2.Size = New System.Drawing.Size(39, 13)
        Me.txtDebug2.TabIndex = 4
        Me.txtDebug2.Text = "Label3"
        '
        'txtDropped
        '
        Me.txtDropped.AutoSize = True
        Me.txtDropped.Location = New System.Drawing.Point(266, 26)
        Me.txtDropped.Name = "txtDropped"
        Me.txtDropped.Size = New System.Drawing.Size(92, 13)
        Me.txtDropped.TabIndex = 5
        Me.txtDropped.Text = "txtDroppedBuffers"
        '
        'Info
        '
        Me.Info.Controls.Add(Me.txtCpu)
        Me.Info.Controls.Add(Me.txtSysInfo)
        Me.Info.Controls.Add(Me.txtDate)
        Me.Info.Location = New System.Drawing.Point(3, 320)
        Me.Info.Name = "Info"
        Me.Info.Size = New System.Drawing.Size(257, 115)
        Me.Info.TabIndex = 7
        Me.Info.TabStop = False
        Me.Info.Text = "SysInfo"
        '
        'txtCpu
        '
        Me.txtCpu.AutoSize = True
        Me.txtCpu.Location = New System.Drawing.Point(7, 74)
        Me.txtCpu.Name = "txtCpu"
        Me.txtCpu.Size = New System.Drawing.Size(39, 13)
        Me.txtCpu.TabIndex = 2
        Me.txtCpu.Text = "Label1"
        '
        'txtSysInfo
        '
        Me.txtSysInfo.AutoSize = True
        Me.txtSysInfo.Location = New System.Drawing.Point(7, 46)
        Me.txtSysInfo.Name = "txtSysInfo"
        Me.txtSysInfo.Size = New System.Drawing.Size(39, 13)
        Me.txtSysInfo.TabIndex = 1
        Me.txtSysInfo.Text = "Label1"
        '
        'txtDate
        '
        Me.txtDate.AutoSize = True
        Me.txtDate.Location = New System.Drawing.Point(7, 20)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(30, 13)
        Me.txtDate.TabIndex = 0
        Me.txtDate.Text = "Date"
        '
        'OKButton
        '
        Me.OKButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.OKButton.Location = New System.Drawing.Point(337, 412)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(108, 23)
        Me.OKButton.TabIndex = 0
        Me.OKButton.Text = "&OK"
        '
        'AboutBox1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.OKButton
        Me.ClientSize = New System.Drawing.Size(466, 467)
        Me.Controls.Add(Me.TableLayoutPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutBox1"
        Me.Padding = New System.Windows.Forms.Padding(9)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "AboutBox1"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TableLayoutPanel.ResumeLayout(False)
        Me.TableLayoutPanel.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Info.ResumeLayout(False)
        Me.Info.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSerial As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents m_sCPUFirmware As System.Windows.Forms.Label
    Friend WithEvents m_sUsbFirmware As System.Windows.Forms.Label
    Friend WithEvents m_sFPGAFirmware As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents m_sBoardId As System.Windows.Forms.Label
    Friend WithEvents LabelCompanyName As System.Windows.Forms.Label
    Friend WithEvents LabelCopyright As System.Windows.Forms.Label
    Friend WithEvents LabelVersion As System.Windows.Forms.Label
    Friend WithEvents LabelProductName As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtBuffers As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents m_sDllVersion As System.Windows.Forms.Label
    Friend WithEvents m_sProxyVersion As System.Windows.Forms.Label
    Friend WithEvents m_sDriverVersion As System.Windows.Forms.Label
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents txtDebug1 As System.Windows.Forms.Label
    Friend WithEvents txtDebug2 As System.Windows.Forms.Label
    Friend WithEvents txtDropped As System.Windows.Forms.Label
    Friend WithEvents Info As System.Windows.Forms.GroupBox
    Friend WithEvents txtCpu As System.Windows.Forms.Label
    Friend WithEvents txtSysInfo As System.Windows.Forms.Label
    Friend WithEvents txtDate As System.Windows.Forms.Label

End Class
