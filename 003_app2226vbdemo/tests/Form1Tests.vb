Imports System.Drawing
Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' What 003's Form1 does, against the board stand-in, one board attached.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for every Fact, so each test gets its own Form1 with one board;
    ''' OpenForm1 sets MID2226_BOARDS and pumps messages for 100 ms before returning it.
    ''' </summary>
    Private ReadOnly form As Form1 = OpenForm1(1)
    ''' <summary>
    ''' A random name under the temp path gives each test its own scratch folder, so files written
    ''' by one test never meet another's.
    ''' </summary>
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())

    Public Sub New()
        Directory.CreateDirectory(folder)
    End Sub

    ''' <summary>
    ''' Runs after every test: the form is closed first, then the scratch folder is deleted together
    ''' with everything in it, since Delete with True is recursive.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
        Directory.Delete(folder, True)
    End Sub

    ''' <summary>
    ''' The board's current picture as its snapshot writes it (Form1 opens board 0).
    ''' </summary>
    Private Function Snapshot() As Bitmap
        ' A fresh random .bmp name on every call keeps several snapshots within one test from
        ' overwriting each other.
        Dim file As String = Path.Combine(folder, Path.GetRandomFileName() & ".bmp")
        ' A return of 0 is taken as success; any other value fails the test before the file is
        ' read.
        Assert.Equal(0, BoardNative.S2226_SnapshotToFile(file, BoardNative.MID2226_FILE_BMP, 0, 0, 100, 0, 0))
        ' The bytes are loaded into a MemoryStream because a Bitmap built from a path keeps that
        ' file locked, which would block the folder delete in Dispose.
        Return New Bitmap(New MemoryStream(System.IO.File.ReadAllBytes(file)))
    End Function

    Private Function Received() As Integer
        Dim delivered, taken, dropped, buffered As Integer
        ' The four counters come back through ByRef arguments, and only the second one, the count
        ' taken, is used; callers read it before and after and compare the two.
        BoardNative.S2226_GetDebugStats(delivered, taken, dropped, buffered, 0)
        Return taken
    End Function

    ''' <summary>
    ''' Drives a recording as a user would: set the name, click Start, let messages and timers run
    ''' for the given time, click Stop, then return the file size in bytes (FileInfo.Length throws
    ''' if the file was never created).
    ''' </summary>
    Private Function Record(ByVal file As String, ByVal milliseconds As Integer) As Long
        form.txtRecFilename.Text = file
        form.btnStartRecord.PerformClick()
        Pump(milliseconds)
        form.btnStopRecord.PerformClick()
        Return New FileInfo(file).Length
    End Function

    <Fact>
    Public Sub InputSelectionSetsTheBoardsFormat()
        ' The default list holds 16 sources, and the test-inputs button extends it to 30.
        Assert.Equal(16, form.m_cmbSource.Items.Count)
        form.m_bTestInputs.PerformClick()
        Assert.Equal(30, form.m_cmbSource.Items.Count)

        ' Selecting an entry is enough to switch the board's format, as the snapshot size taken
        ' right after shows.
        form.m_cmbSource.SelectedItem = "SD Colorbars(PAL)"
        Using picture As Bitmap = Snapshot()
            Assert.Equal(New Size(720, 576), picture.Size)
        End Using
        ' The Y slider's range follows the format: 551 for the 576-line PAL picture.
        Assert.Equal(551, form.YSlider.Maximum)

        form.m_cmbSource.SelectedItem = "1080I Colorbars(60Hz)"
        Using picture As Bitmap = Snapshot()
            Assert.Equal(New Size(1920, 1080), picture.Size)
        End Using
        ' The X slider follows the width: 1870 for the 1920-wide picture, so both dimensions are
        ' covered.
        Assert.Equal(1870, form.XSlider.Maximum)

        ' without the test inputs the first entry is selected again
        form.m_bTestInputs.PerformClick()
        ' Toggling back restores the 16 entries and the selection falls back to the first one, so
        ' the picture returns to 720x480.
        Assert.Equal(16, form.m_cmbSource.Items.Count)
        Assert.Equal("Composite0(NTSC)", form.m_cmbSource.Text)
        Using picture As Bitmap = Snapshot()
            Assert.Equal(New Size(720, 480), picture.Size)
        End Using
    End Sub

    <Fact>
    Public Sub LevelsChangeThePictureAndReset()
        ' the last colour bar is black, the first white
        form.m_sldrBright.Value = 200
        ' Setting Value in code does not raise Scroll, so the handler is invoked by reflection to
        ' make the form apply the level.
        Raise(form, "m_sldrBright_Scroll")
        form.m_sldrContrast.Value = 102
        Raise(form, "m_sldrContrast_Scroll")
        Using picture As Bitmap = Snapshot()
            ' With brightness 200 and contrast 102, the black bar at x 700 is lifted to red 72 and
            ' the white bar at x 10 saturates at 255.
            Assert.Equal(72, picture.GetPixel(700, 10).R)
            Assert.Equal(255, picture.GetPixel(10, 10).R)
        End Using

        ' The reset must put both sliders and the picture back: brightness 128, contrast 68, black
        ' at 0, white at 191.
        form.menuResetLevels.PerformClick()
        Assert.Equal(128, form.m_sldrBright.Value)
        Assert.Equal(68, form.m_sldrContrast.Value)
        Using picture As Bitmap = Snapshot()
            Assert.Equal(0, picture.GetPixel(700, 10).R)
            Assert.Equal(191, picture.GetPixel(10, 10).R)
        End Using
    End Sub

    <Fact>
    Public Sub BitrateSetsTheRecordedRate()
        form.m_sldrBitrate.Value = 17000
        Raise(form, "m_sldrBitrate_Scroll")
        Assert.Equal("17000 kpps", form.txtBitrate.Text)
        ' Each rate records for 600 ms. The fast file must be 10 to 30 times the slow one, a loose
        ' band around the 17:1 ratio of the rates because start and stop timing varies; for
        ' example, a slow file of 75,000 bytes allows a fast one of 750,000 to 2,250,000.
        Dim fast As Long = Record(Path.Combine(folder, "fast.mpg"), 600)

        form.m_sldrBitrate.Value = 1000
        Raise(form, "m_sldrBitrate_Scroll")
        Dim slow As Long = Record(Path.Combine(folder, "slow.mpg"), 600)
        Assert.InRange(fast, slow * 10, slow * 30)
    End Sub

    <Fact>
    Public Sub RecordsToTheFileUntilStopped()
        Dim file As String = Path.Combine(folder, "record.mpg")
        form.txtRecFilename.Text = file
        form.btnStartRecord.PerformClick()
        Pump(500)
        ' After 500 ms less than a megabyte has been written, hence "[0 Mb recorded]"; StartsWith
        ' accepts whatever text follows it.
        Assert.StartsWith("Recording to file " & file & " [0 Mb recorded]", form.txtStatus.Text)
        ' Start stays disabled while recording, so a second start cannot be clicked.
        Assert.False(form.btnStartRecord.Enabled)
        ' Two size reads 300 ms apart must differ, which shows data keeps arriving during the
        ' recording.
        Dim size As Long = New FileInfo(file).Length
        Pump(300)
        Assert.True(New FileInfo(file).Length > size)
        ' Byte 188 must be 0x47, the MPEG transport stream sync byte at the start of the second
        ' 188-byte packet, so the file is packet-aligned from its first byte.
        Assert.Equal(&H47, System.IO.File.ReadAllBytes(file)(188))

        form.btnStopRecord.PerformClick()
        Pump(300)
        Assert.Equal("Stopped", form.txtStatus.Text)
        Assert.True(form.btnStartRecord.Enabled)
        ' The size is taken after the stop so the refused restart below can be checked against it.
        size = New FileInfo(file).Length

        ' the file is there now: told No, nothing starts
        Assert.Equal("File already exists, replace file?", Answer(Sub() form.btnStartRecord.PerformClick(), DialogResult.No))
        ' After answering No the status must stay Stopped and the size unchanged, so the file was
        ' neither reopened nor truncated.
        Pump(300)
        Assert.Equal("Stopped", form.txtStatus.Text)
        Assert.Equal(size, New FileInfo(file).Length)
    End Sub

    <Fact>
    Public Sub SendsTheStreamToTheAddressUntilStopped()
        ' Port 0 on loopback lets the system pick a free port, which is read back from
        ' LocalEndPoint and typed into the form.
        Using receiver As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
            Dim from As IPEndPoint = Nothing
            ' With a 2-second timeout, Receive throws a SocketException instead of hanging if
            ' nothing is ever sent.
            receiver.Client.ReceiveTimeout = 2000
            form.IpAddress.Text = "127.0.0.1"
            form.txtPort.Text = CType(receiver.Client.LocalEndPoint, IPEndPoint).Port.ToString()
            form.btnStartNet.PerformClick()

            Dim block As Byte() = receiver.Receive(from)
            Assert.Equal(&H47, block(0))
            ' Every datagram must hold whole 188-byte packets, starting on a sync byte.
            Assert.Equal(0, block.Length Mod 188)
            Pump(300)
            Assert.Equal("Streaming", form.txtStatus.Text)

            form.btnStopNet.PerformClick()
            ' After Stop the test waits, drains datagrams already queued, then waits 500 ms more;
            ' an empty queue at that point shows that sending ended rather than just slowed down.
            Threading.Thread.Sleep(200)
            While receiver.Available > 0
                receiver.Receive(from)
            End While
            Threading.Thread.Sleep(500)
            Assert.Equal(0, receiver.Available)
        End Using
    End Sub

    <Fact>
    Public Sub ReceivesAStreamIntoTheBoard()
        Dim port As Integer
        ' The probe socket exists only to learn a free port and is disposed before the form binds
        ' to that port.
        Using probe As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
            port = CType(probe.Client.LocalEndPoint, IPEndPoint).Port
        End Using
        ' Receive mode turns the network start from sending into listening on the port.
        form.m_radioReceive.Checked = True
        form.txtPort.Text = port.ToString()
        form.btnStartNet.PerformClick()
        Assert.False(form.btnStartNet.Enabled)
        ' The counter is read before sending so that only this test's packets are counted.
        Dim before As Integer = Received()

        Using sender As New UdpClient()
            ' Each datagram is seven zero-filled 188-byte packets, 1316 bytes, and ten of them
            ' make the 70 packets expected below.
            Dim block(7 * 188 - 1) As Byte
            For i As Integer = 1 To 10
                sender.Send(block, block.Length, "127.0.0.1", port)
            Next
        End Using
        Pump(300)
        Assert.Equal(70, Received() - before)

        form.btnStopNet.PerformClick()
        Assert.True(form.btnStartNet.Enabled)
    End Sub

    <Fact>
    Public Sub PlaysAFileOnTheBoardUntilStopped()
        Dim file As String = Path.Combine(folder, "play.mpg")
        ' The file is 2000 zero-filled 188-byte packets, 376,000 bytes, so it lasts beyond the 400
        ' ms check.
        System.IO.File.WriteAllBytes(file, New Byte(188 * 2000 - 1) {})
        form.txtDecodeFilename.Text = file
        form.btnStartDecode.PerformClick()
        Pump(400)
        Assert.Equal("Decoding", form.txtStatus.Text)
        Assert.False(form.btnStartDecode.Enabled)

        form.btnStopDecode.PerformClick()
        Pump(300)
        Assert.Equal("Stopped", form.txtStatus.Text)
        Assert.True(form.btnStartDecode.Enabled)

        form.txtDecodeFilename.Text = Path.Combine(folder, "missing.mpg")
        ' A file that does not exist makes the start fail with the device message; once it is
        ' answered OK, Start is enabled again.
        Assert.Equal("could not start 2226. make sure no other programs accessing device", Answer(Sub() form.btnStartDecode.PerformClick(), DialogResult.OK))
        Assert.True(form.btnStartDecode.Enabled)
    End Sub

    <Fact>
    Public Sub GrabWritesTheSnapshotFile()
        Dim file As String = Path.Combine(folder, "grab.bmp")
        ' Grab opens a file dialog; ChooseFile types the path and presses the button, so the
        ' snapshot lands at grab.bmp in the default NTSC size.
        Answer(Sub() form.btnGrab.PerformClick(), Sub(dialog) ChooseFile(dialog, file))
        Using picture As New Bitmap(file)
            Assert.Equal(New Size(720, 480), picture.Size)
        End Using
    End Sub

    <Fact>
    Public Sub UpdatePutsTheTextOverlayOnThePicture()
        ' the text box at X 10, Y 30: back colour 1, white characters; the logo, the light blue
        ' placeholder Logo.bmp from the working folder, at the bitmap sliders' X and Y
        Dim white As Integer = Color.FromArgb(191, 191, 191).ToArgb()
        ' These are the expected colours once the overlays are off: grey 191 where the text box
        ' was and the yellow bar under the logo's spot.
        Dim yellow As Integer = Color.FromArgb(191, 191, 0).ToArgb()
        Dim working As String = Environment.CurrentDirectory
        ' The working folder is switched so Form1 loads Logo.bmp from beside the test binaries,
        ' and it is restored in Finally so later tests start from the same folder.
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        Try
            form.chkOverlayText.Checked = True
            form.txtOverlay.Text = "AB"
            form.chkLogo.Checked = True
            form.btnUpdate.PerformClick()
            Using picture As Bitmap = Snapshot()
                ' (10,31) lies inside the text box, which is back colour 0,0,1, and (12,40) falls
                ' on a white character stroke.
                Assert.Equal(Color.FromArgb(0, 0, 1).ToArgb(), picture.GetPixel(10, 31).ToArgb())
                Assert.Equal(Color.White.ToArgb(), picture.GetPixel(12, 40).ToArgb())
                Assert.Equal(Color.FromArgb(192, 224, 255).ToArgb(), picture.GetPixel(form.m_sldrBitmapX.Value, form.m_sldrBitmapY.Value).ToArgb())
            End Using

            ' Clearing both boxes and pressing Update again must remove both overlays from the
            ' picture.
            form.chkOverlayText.Checked = False
            form.chkLogo.Checked = False
            form.btnUpdate.PerformClick()
            Using picture As Bitmap = Snapshot()
                Assert.Equal(white, picture.GetPixel(10, 31).ToArgb())
                Assert.Equal(yellow, picture.GetPixel(form.m_sldrBitmapX.Value, form.m_sldrBitmapY.Value).ToArgb())
            End Using
        Finally
            Environment.CurrentDirectory = working
        End Try
    End Sub

    <Fact>
    Public Sub LaunchHandsTheFileToTheDesktopsOpener()
        ' an xdg-open first on PATH that writes down the arguments it is given
        Dim opened As String = Path.Combine(folder, "opened.txt")
        Dim opener As String = Path.Combine(folder, "xdg-open")
        ' The script writes each argument on its own line into a .part file and then renames it,
        ' so opened.txt only ever appears complete and the polling loop never reads half a file.
        System.IO.File.WriteAllText(opener, "#!/bin/sh" & vbLf & "printf '%s\n' ""$@"" > """ & opened & ".part"" && mv """ & opened & ".part"" """ & opened & """" & vbLf)
        Diagnostics.Process.Start("chmod", "+x """ & opener & """").WaitForExit()
        Dim searched As String = Environment.GetEnvironmentVariable("PATH")
        ' Putting the folder first on the colon-separated PATH makes this script the xdg-open that
        ' gets found; PATH is restored in Finally.
        Environment.SetEnvironmentVariable("PATH", folder & ":" & searched)
        Try
            ' The space in the name checks that the path reaches the opener as one argument,
            ' giving exactly one line.
            Dim file As String = Path.Combine(folder, "my record.mpg")
            form.txtPlayerFilename.Text = file
            form.btnLaunch.PerformClick()
            ' The opener runs as a separate process, so the test polls for up to 5 seconds and
            ' keeps pumping messages meanwhile.
            Dim until As Date = Date.Now.AddSeconds(5)
            While Not System.IO.File.Exists(opened) AndAlso Date.Now < until
                Pump(50)
            End While
            Assert.Equal(file & vbLf, System.IO.File.ReadAllText(opened))
            Assert.True(form.Visible)
        Finally
            Environment.SetEnvironmentVariable("PATH", searched)
        End Try
    End Sub

    <Fact>
    Public Sub AudioConfigKeepsItsSettingsOnTheBoard()
        ' Board 0's output volume is set before the dialog opens; the DAC slider later reading 128
        ' and "-64.0 dB" shows the dialog loads this value from the board.
        BoardNative.S2226_SetAudioOutputVol(128, 0) ' mute
        Answer(Sub() form.menuAudioConfig.PerformClick(), Sub(dialog)
                                                              Dim audio As DialogAudio = CType(dialog, DialogAudio)
                                                              audio.m_sldrAudioIn.Value = 40
                                                              audio.chkBalanced.Checked = True
                                                              audio.radioLine2.Checked = True
                                                              audio.m_sldrHPOut.Value = 5
                                                              audio.OK_Button.PerformClick()
                                                          End Sub)
        Dim shown As DialogAudio = Nothing
        ' The second opening only reads and cancels, so its controls show what the dialog loaded
        ' after the first OK.
        Answer(Sub() form.menuAudioConfig.PerformClick(), Sub(dialog)
                                                              shown = CType(dialog, DialogAudio)
                                                              shown.Cancel_Button.PerformClick()
                                                          End Sub)
        Assert.Equal(40, shown.m_sldrAudioIn.Value)
        Assert.Equal("20.0 dB", shown.txtAudioInGain.Text)
        Assert.True(shown.chkBalanced.Checked)
        Assert.True(shown.radioLine2.Checked)
        Assert.Equal(5, shown.m_sldrHPOut.Value)
        Assert.Equal(128, shown.m_sldrDAC.Value)
        Assert.Equal("-64.0 dB", shown.txtDacGain.Text)
    End Sub

    <Fact>
    Public Sub AudioConfigSetsTheBoardItIsGiven()
        ' Two boards are needed so that board 1 can be opened and handed straight to a
        ' DialogAudio.
        Environment.SetEnvironmentVariable("MID2226_BOARDS", "2")
        Dim second As New DialogAudio With {.m_hdev = BoardNative.S2226_OpenBoard(1)}
        Try
            Answer(Sub() second.ShowDialog(), Sub(dialog)
                                                  second.chkBalanced.Checked = True
                                                  second.OK_Button.PerformClick()
                                              End Sub)
            Dim balanced As Boolean
            ' Balanced is on for the dialog's handle but still off on board 0, so the dialog
            ' writes to the handle it is given.
            BoardNative.S2226_GetAudioBalanced(balanced, second.m_hdev)
            Assert.True(balanced)
            BoardNative.S2226_GetAudioBalanced(balanced, 0)
            Assert.False(balanced)
        Finally
            ' The second handle is closed even when an assertion fails.
            BoardNative.S2226_CloseBoard(second.m_hdev)
        End Try
    End Sub

    <Fact>
    Public Sub AudioMeterShowsTheBoardsLevels()
        form.btnLaunchAudio.PerformClick()
        ' The meter is not modal, so it is found among the open forms; Single fails if none or
        ' more than one is open.
        Dim meter As FormAudioMeter = Application.OpenForms.OfType(Of FormAudioMeter)().Single()
        Try
            Pump(600)
            Assert.Matches("^0x[0-9A-F]+, -0x[0-9A-F]+ dB$", meter.txtLevelL.Text)
            Assert.False(meter.lblClipL.Visible)

            ' After the clip setting the level must read the fixed value shown, the bar must sit
            ' at its maximum and the clip label must appear.
            meter.cmbTest.SelectedIndex = 2 ' Force to clip
            Pump(600)
            Assert.Equal("0x7FFFFF, -0x0 dB", meter.txtLevelL.Text)
            Assert.Equal(meter.barLevelL.Maximum, meter.barLevelL.Value)
            Assert.True(meter.lblClipL.Visible)
        Finally
            ' Closing in Finally keeps a failed run from leaving a meter open that would break
            ' Single in a later test.
            meter.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AboutShowsTheBoardsVersions()
        Dim about As AboutBox1 = Nothing
        Answer(Sub() form.AboutToolStripMenuItem.PerformClick(), Sub(dialog)
                                                                     about = CType(dialog, AboutBox1)
                                                                     about.OKButton.PerformClick()
                                                                 End Sub)
        ' The serial matches the first entry that StartupTests sees in the board list.
        Assert.Equal("22260001", about.SerialNumber)
        Assert.Equal("0x2d", about.FPGAFirmware)
        Assert.Equal("1.0.0.1", about.DriverVersion)
        Assert.Equal("1.0.0.3", about.DllVersion)
        Assert.Equal("0", about.StatDropped)
    End Sub

    <Fact>
    Public Sub AnEmptyPortIsToldAndNothingStarts()
        form.IpAddress.Text = "127.0.0.1"
        form.txtPort.Text = ""
        ' An empty port only brings up a prompt: Start stays enabled and the status is still
        ' Stopped 300 ms later, so nothing began streaming.
        Assert.Equal("Enter the port number", Answer(Sub() form.btnStartNet.PerformClick(), DialogResult.OK))
        Assert.True(form.btnStartNet.Enabled)
        Pump(300)
        Assert.Equal("Stopped", form.txtStatus.Text)
    End Sub

End Class
