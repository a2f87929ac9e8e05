Public NotInheritable Class AboutBox1

    ''' <summary>
    ''' Joins the SerialNumber of every Win32_BaseBoard instance with ", ". Binding is late through
    ''' COM, so a missing property fails only at run time.
    ''' </summary>
    Private Function SystemSerialNumber() As String
        Dim WMIService As Object
        Dim objItems As Object
        Dim objItem As Object

        WMIService = GetObject("WinMgmts:")
        SystemSerialNumber = ""
        objItems = WMIService.InstancesOf("Win32_BaseBoard")
        For Each objItem In objItems
            ' Each pass prepends the separator. With boards "A" and "B" the text becomes ", A, B",
            ' and stripping two characters leaves "A, B". With no boards the text stays "" and
            ' nothing is stripped.
            SystemSerialNumber = SystemSerialNumber & ", " & objItem.SerialNumber
        Next
        'Strip the leading separator
        If SystemSerialNumber.Length > 0 Then
            SystemSerialNumber = SystemSerialNumber.Substring(2)
        End If
    End Function

    ''' <summary>
    ''' Does the same join for ProcessorId on every Win32_Processor. Here it connects explicitly to
    ''' root\cimv2 on "." (the local machine) with impersonation.
    ''' </summary>
    Private Function CpuId() As String
        Dim ComputerName As String = "."
        Dim wmi As Object
        Dim Info As Object
        Dim Proc As Object

        wmi = GetObject("winmgmts:{impersonationLevel=impersonate}!\\" & ComputerName & "\root\cimv2")
        Proc = wmi.ExecQuery("Select * from Win32_Processor")
        CpuId = ""
        For Each Info In Proc
            CpuId = CpuId & ", " & Info.ProcessorId
        Next

        If CpuId.Length > 0 Then
            ' Removes the leading ", ". With one processor "X" the text goes from ", X" to "X",
            ' and with none it stays "".
            CpuId = CpuId.Substring(2)
        End If
    End Function

    ''' <summary>
    ''' Runs both WMI queries synchronously while the form loads, so any delay there holds up the
    ''' dialog's first display. The two results are then joined with no separator between them.
    ''' </summary>
    Private Sub AboutBox1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Set the title of the form.
        Dim ApplicationTitle As String
        ' Falls back to the assembly name without its extension when the title attribute is empty.
        If My.Application.Info.Title <> "" Then
            ApplicationTitle = My.Application.Info.Title
        Else
            ApplicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = String.Format("About {0}", ApplicationTitle)
        ' Initialize all of the text displayed on the About Box.
        Me.LabelProductName.Text = My.Application.Info.ProductName
        Me.LabelVersion.Text = String.Format("Version {0}", My.Application.Info.Version.ToString)
        Me.LabelCopyright.Text = My.Application.Info.Copyright
        Me.LabelCompanyName.Text = My.Application.Info.CompanyName
        ' Builds "Date: MM-dd-yyyy   time:HH:mm:ss" in 24-hour form. Each part reads DateTime.Now
        ' on its own.
        txtDate.Text = "Date: " + System.DateTime.Now.ToString("MM") + "-" + System.DateTime.Now.ToString("dd") + "-" + System.DateTime.Now.ToString("yyyy") + "   time:" + System.DateTime.Now.ToString("HH") + ":" + System.DateTime.Now.ToString("mm") + ":" + System.DateTime.Now.ToString("ss")
        ' system info
        Dim OS_v As System.OperatingSystem
        OS_v = Environment.OSVersion
        ' Uses OperatingSystem.ToString, which gives the platform and version string.
        txtSysInfo.Text = OS_v.ToString
        'cpuid
        txtCpu.Text = CpuId() + SystemSerialNumber()
    End Sub

    Private Sub OKButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        ' Closing is the only thing the OK button does. No values are returned to the caller other
        ' than what the properties expose.
        Me.Close()
    End Sub
    ' hw info
    Private Sub m_sBoardId_Click(sender As Object, e As EventArgs) Handles m_sBoardId.Click
    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs) Handles Label2.Click
    End Sub

    Private Sub m_sFPGAFirmware_Click(sender As Object, e As EventArgs) Handles m_sFPGAFirmware.Click
    End Sub
    Private Sub m_sUsbFirmware_Click(sender As Object, e As EventArgs) Handles m_sUsbFirmware.Click
    End Sub
    Private Sub m_sCPUFirmware_Click(sender As Object, e As EventArgs) Handles m_sCPUFirmware.Click
    End Sub
    Private Sub GroupBox2_Enter(sender As Object, e As EventArgs) Handles GroupBox2.Enter
    End Sub

    Private Sub GroupBox1_Enter(sender As Object, e As EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub TableLayoutPanel_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles TableLayoutPanel.Paint

    End Sub

    Private Sub LabelCompanyName_Click(sender As Object, e As EventArgs) Handles LabelCompanyName.Click
    End Sub

    Private Sub LabelCopyright_Click(sender As Object, e As EventArgs) Handles LabelCopyright.Click
    End Sub

    Private Sub LabelVersion_Click(sender As Object, e As EventArgs) Handles LabelVersion.Click
    End Sub

    Private Sub LabelProductName_Click(sender As Object, e As EventArgs) Handles LabelProductName.Click
    End Sub

    Private Sub LogoPictureBox_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Reading the property returns the control's current text, not a stored copy. Anything that
    ''' changes the control is therefore seen by the getter.
    ''' </summary>
    Public Property SerialNumber As String
        Set(value As String)
            txtSerial.Text = value
        End Set
        Get
            Return txtSerial.Text
        End Get
    End Property
    Public Property UsbFirmware As String
        Set(value As String)
            m_sUsbFirmware.Text = value
        End Set
        Get
            Return m_sUsbFirmware.Text
        End Get
    End Property
    Public Property CpuFirmware As String
        Set(value As String)
            m_sCPUFirmware.Text = value
        End Set
        Get
            Return m_sCPUFirmware.Text
        End Get
    End Property
    Public Property FPGAFirmware As String
        Set(value As String)
            m_sFPGAFirmware.Text = value
        End Set
        Get
            Return m_sFPGAFirmware.Text
        End Get
    End Property
    Public Property BoardID As String
        Set(value As String)
            m_sBoardId.Text = value
        End Set
        Get
            Return m_sBoardId.Text
        End Get
    End Property
    Public Property DriverVersion As String
        Set(value As String)
            m_sDriverVersion.Text = value
        End Set
        Get
            Return m_sDriverVersion.Text
        End Get
    End Property
    Public Property ProxyVersion As String
        Set(value As String)
            m_sProxyVersion.Text = value
        End Set
        Get
            Return m_sProxyVersion.Text
        End Get
    End Property
    Public Property DllVersion As String
        Set(value As String)
            m_sDllVersion.Text = value
        End Set
        Get
            Return m_sDllVersion.Text
        End Get
    End Property
    ''' <summary>
    ''' Stat1 and Stat2 write straight into the two debug text boxes.
    ''' </summary>
    Public Property Stat1 As String
        Set(value As String)
            txtDebug1.Text = value
        End Set
        Get
            Return txtDebug1.Text
        End Get
    End Property
    Public Property Stat2 As String
        Set(value As String)
            txtDebug2.Text = value
        End Set
        Get
            Return txtDebug2.Text
        End Get
    End Property
    ''' <summary>
    ''' StatDropped and StatBuffers expect text that is already formatted, since the setters do no
    ''' conversion.
    ''' </summary>
    Public Property StatDropped As String
        Set(value As String)
            txtDropped.Text = value
        End Set
        Get
            Return txtDropped.Text
        End Get
    End Property
    Public Property StatBuffers As String
        Set(value As String)
            txtBuffers.Text = value
        End Set
        Get
            Return txtBuffers.Text
        End Get
    End Property
End Class
