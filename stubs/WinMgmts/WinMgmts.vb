' Stand-in for the WMI monikers that AboutBox1 opens with GetObject("winmgmts:..."): there is no
' COM and no WMI under Mono. Compiled into 003's project, this GetObject comes before
' Microsoft.VisualBasic's. On Unix it answers InstancesOf("Win32_BaseBoard") with the board serial
' numbers and ExecQuery("Select * from Win32_Processor") with the processor ids that this machine
' reports in /sys/class/dmi/id and /proc/cpuinfo (none when they can't be read). On Windows, and
' for any other moniker, it hands on to Microsoft.VisualBasic's GetObject (the real WMI).
Module WinMgmts

    Public Function GetObject(ByVal PathName As String) As Object
        If Environment.OSVersion.Platform <> PlatformID.Unix OrElse Not PathName.StartsWith("winmgmts:", StringComparison.OrdinalIgnoreCase) Then
            Return Interaction.GetObject(PathName)
        End If
        Return New WmiService()
    End Function

    Public Class WmiService
        Public Function InstancesOf(ByVal className As String) As Object
            Dim boards As New List(Of WmiObject)
            If className = "Win32_BaseBoard" Then
                Dim serial As String = ReadText("/sys/class/dmi/id/board_serial")
                If serial <> "" Then boards.Add(New WmiObject With {.SerialNumber = serial})
            End If
            Return boards
        End Function

        Public Function ExecQuery(ByVal query As String) As Object
            Dim processors As New List(Of WmiObject)
            If query.EndsWith("Win32_Processor", StringComparison.OrdinalIgnoreCase) Then
                ' One entry a physical processor: the identifying fields of its first listed core.
                Dim seen As New List(Of String)
                For Each entry As String In ReadText("/proc/cpuinfo").Split(New String() {vbLf & vbLf}, StringSplitOptions.RemoveEmptyEntries)
                    Dim fields As New Dictionary(Of String, String)
                    For Each line As String In entry.Split(CChar(vbLf))
                        Dim colon As Integer = line.IndexOf(":"c)
                        If colon > 0 Then fields(line.Substring(0, colon).Trim()) = line.Substring(colon + 1).Trim()
                    Next
                    Dim physical As String = If(fields.ContainsKey("physical id"), fields("physical id"), "0")
                    Dim id As New List(Of String)
                    For Each name As String In New String() {"vendor_id", "cpu family", "model", "stepping", "CPU implementer", "CPU variant", "CPU part", "CPU revision"}
                        If fields.ContainsKey(name) Then id.Add(fields(name))
                    Next
                    If id.Count > 0 AndAlso Not seen.Contains(physical) Then
                        seen.Add(physical)
                        processors.Add(New WmiObject With {.ProcessorId = String.Join("-", id)})
                    End If
                Next
            End If
            Return processors
        End Function
    End Class

    Public Class WmiObject
        Public Property SerialNumber As String
        Public Property ProcessorId As String
    End Class

    Private Function ReadText(ByVal path As String) As String
        Try
            Return System.IO.File.ReadAllText(path).Trim()
        Catch ex As Exception
            Return ""
        End Try
    End Function

End Module
