Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The number of entries in the input list.
    ''' </summary>
    Public Const LOCAL_INPUTS As Integer = 36

    ''' <summary>
    ''' The four values m_state takes. setup and UpdateControlState write it.
    ''' m_cmbSource_SelectedIndexChanged reads it to choose the second argument of S2226_SetInput,
    ''' and TimerStatus_Tick reads it to word the status line.
    ''' </summary>
    Private Const STATE_IDLE As Integer = 0
    Private Const STATE_RECORD As Integer = 1
    Private Const STATE_DECODE As Integer = 2
    Private Const STATE_STREAMING As Integer = 3

    ''' <summary>
    ''' Board index given to S2226_OpenBoard. setup sets it to 0 and nothing here changes it
    ''' afterwards.
    ''' </summary>
    Private m_devid As Integer
    ''' <summary>
    ''' The open board handle passed to every board call.
    ''' </summary>
    Private m_hdev As Integer
    ''' <summary>
    ''' m_input, m_vidsys and m_bReducedClock are copied from the chosen input_type row in
    ''' m_cmbSource_SelectedIndexChanged. btnStartRecord_Click reads them back to pick a matching
    ''' playback decode type.
    ''' </summary>
    Private m_input As MID2226_INPUT
    Private m_vidsys As MID2226_VIDSYS
    Private m_bReducedClock As Boolean
    ''' <summary>
    ''' Besides setup, only UpdateControlState writes this, and it does so after changing which
    ''' controls are enabled.
    ''' </summary>
    Private m_state As Integer

    ''' <summary>
    ''' Filled by AddInput at indices 0 through 35. m_cmbSource holds only the desc strings, so a
    ''' selection is mapped back to its row by matching text. If two rows shared a description, the
    ''' first one would always win.
    ''' </summary>
    Private app_inputs(LOCAL_INPUTS - 1) As input_type

    ' UDP streaming: the socket and address pair from the socket helpers, the callback that sends
    ' each block (kept here while the board can call it) and the loop that receives.
    Private m_sock As Integer
    Private m_addr As IntPtr
    Private m_callback As DataCallback
    Private m_receiver As System.Threading.Thread
    ''' <summary>
    ''' ReceiveLoop reads this only at the top of each pass, so clearing it does not interrupt a
    ''' receive that is already waiting.
    ''' </summary>
    Private m_bReceiving As Boolean

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        setup()
    End Sub

    ''' <summary>
    ''' Order matters here. Winsock starts first, then the boards are enumerated and board 0 is
    ''' opened. Only after that are the lists and sliders filled, because ResetLevels and the
    ''' bitrate handler already send values through m_hdev. The input table is built last, and
    ''' filling the source list applies the first input to the board.
    ''' </summary>
    Private Sub setup()
        Dim hr As Integer
        ' Starts at the capacity of board_info and is passed to S2226_Enumerate together with that
        ' array.
        Dim dev_cnt As Integer = MAX_DEVICES
        Dim board_info(MAX_DEVICES - 1) As S2226_DEVICE_INFO

        ' Winsock comes before any socket helper
        vb_helper_WSAStartup()

        hr = S2226_Enumerate(dev_cnt, board_info)
        ' Either failure shows a message and closes the form before any board is opened or any
        ' list is filled.
        If (hr < 0) Or (dev_cnt = 0) Then
            MessageBox.Show("No Devices Found")
            Me.Close()
            Return
        End If
        ' Math.Min keeps the loop inside board_info even if the count exceeds MAX_DEVICES.
        For i As Integer = 0 To Math.Min(dev_cnt, MAX_DEVICES) - 1
            ' Each entry reads "boardNum:serial", for example "0:" followed by that board's serial
            ' number.
            m_cmbBoard.Items.Add(String.Format("{0}:{1}", board_info(i).boardNum, board_info(i).serialNumber.serial_number))
        Next
        m_cmbBoard.SelectedIndex = 0

        ' Board 0 is always opened first, whatever board the list shows.
        m_devid = 0
        m_hdev = S2226_OpenBoard(m_devid)

        ' set to preview mode.
        S2226_SetOutput(1, m_hdev)

        ' The list order is MID2226_DECODE_TYPE's: the selected index is the decode type.
        For Each cmb As ComboBox In New ComboBox() {m_cmbDecodeType, m_cmbDecodeUdp}
            ' Both decode lists get the same eight items. The default index 0 is the first entry,
            ' "480i".
            cmb.Items.AddRange(New Object() {"480i", "576i", "720p 50Hz", "720p 59.94Hz", "720p 60Hz", "1080i 50Hz", "1080i 59.94Hz", "1080i 60Hz"})
            cmb.SelectedIndex = 0
        Next
        ' MID2226_FIELDALG order
        m_cmbMerge.Items.AddRange(New Object() {"None", "Duplicate", "Merge", "Interpolate"})
        m_cmbMerge.SelectedIndex = 0

        ' default locations for files
        Dim tmpFile As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "tmp.mpg")
        txtRecFilename.Text = tmpFile
        txtDecodeFilename.Text = tmpFile
        txtPlayerFilename.Text = tmpFile

        ' slider initialization, sent to the board
        m_sldrBright.SetRange(0, 255)
        m_sldrContrast.SetRange(8, 127)
        m_sldrBitrate.SetRange(1000, 17000)
        ' These are only the starting limits. SetOverlayLimits resets the maxima of all four
        ' position sliders whenever the source changes.
        XSlider.SetRange(0, 670)
        YSlider.SetRange(0, 430)
        m_sldrBitmapX.SetRange(0, 670)
        m_sldrBitmapY.SetRange(0, 430)
        ' Assigning Value in code does not raise a TrackBar's Scroll event. These positions
        ' therefore reach the board only when btnUpdate_Click sends the overlays.
        XSlider.Value = 10
        YSlider.Value = 30
        m_sldrBitmapX.Value = 100
        m_sldrBitmapY.Value = 100
        ' ResetLevels sets brightness 128 and contrast 68 and sends both to the board.
        ResetLevels()
        m_sldrBitrate.Value = 2500
        ' The handler is called directly because setting Value above did not raise Scroll. This
        ' sends 2500 to the board and fills txtBitrate.
        m_sldrBitrate_Scroll(m_sldrBitrate, EventArgs.Empty)

        ' If this changes the check state, m_radioSend_CheckedChanged shows the address box and
        ' hides the UDP decode list.
        m_radioSend.Checked = True

        ' The arguments are index, description, input, PAL, reduced clock, test, adapter and
        ' 2226S. For example, row 11 is COLORBARS_720P with the reduced-clock and test flags set.
        ' It is listed only when Test Colorbars is checked, and selecting it sends NTSC with
        ' reduced clock.
        AddInput(0, "Composite0(NTSC)", MID2226_INPUT.COMPOSITE_0, False, False, False, False, True)
        AddInput(1, "Composite0(PAL)", MID2226_INPUT.COMPOSITE_0, True, False, False, False, True)
        AddInput(2, "SVideo0(NTSC)", MID2226_INPUT.SVIDEO_0, False, False, False, True, False)
        AddInput(3, "SVideo0(pal)", MID2226_INPUT.SVIDEO_0, True, False, False, True, False)
        AddInput(4, "Composite1(NTSC)", MID2226_INPUT.COMPOSITE_1, False, False, False, True, False)
        AddInput(5, "Composite1(PAL)", MID2226_INPUT.COMPOSITE_1, True, False, False, True, False)
        AddInput(6, "SVideo1(NTSC)", MID2226_INPUT.SVIDEO_1, False, False, False, True, False)
        AddInput(7, "SVideo1(pal)", MID2226_INPUT.SVIDEO_1, True, False, False, True, False)
        AddInput(8, "SD Colorbars(NTSC)", MID2226_INPUT.SD_COLORBARS, False, False, True, False, False)
        AddInput(9, "SD Colorbars(PAL)", MID2226_INPUT.SD_COLORBARS, True, False, True, False, False)
        AddInput(10, "720P Colorbars(60Hz)", MID2226_INPUT.COLORBARS_720P, False, False, True, False, False)
        AddInput(11, "720P Colorbars(59.94Hz)", MID2226_INPUT.COLORBARS_720P, False, True, True, False, False)
        AddInput(12, "720P Colorbars(50Hz)", MID2226_INPUT.COLORBARS_720P, True, False, True, False, False)
        AddInput(13, "720P(24Hz) Colorbars", MID2226_INPUT.COLORBARS_720P24, False, False, True, False, True)
        AddInput(14, "720P(23.98Hz) Colorbars", MID2226_INPUT.COLORBARS_720P24, False, True, True, False, True)
        AddInput(15, "1080I Colorbars(60Hz)", MID2226_INPUT.COLORBARS_1080I, False, False, True, False, False)
        AddInput(16, "1080I Colorbars(59.94Hz)", MID2226_INPUT.COLORBARS_1080I, False, True, True, False, False)
        AddInput(17, "1080I Colorbars(50Hz)", MID2226_INPUT.COLORBARS_1080I, True, False, True, False, False)
        AddInput(18, "1080P(30Hz) Colorbars", MID2226_INPUT.COLORBARS_1080P30, False, False, True, False, True)
        AddInput(19, "1080P(29.97Hz) Colorbars", MID2226_INPUT.COLORBARS_1080P30, False, True, True, False, True)
        AddInput(20, "1080P(24Hz) Colorbars", MID2226_INPUT.COLORBARS_1080P24, False, False, True, False, True)
        AddInput(21, "1080P(23.98Hz) Colorbars", MID2226_INPUT.COLORBARS_1080P24, False, True, True, False, True)
        ' SDI rows, like the Composite0 rows, have neither the test nor the adapter flag, so
        ' populate_inputs lists them in every case.
        AddInput(22, "SDI SD(NTSC)", MID2226_INPUT.SDI_SD, False, False, False, False, True)
        AddInput(23, "SDI SD(PAL)", MID2226_INPUT.SDI_SD, True, False, False, False, True)
        AddInput(24, "SDI 720P(60Hz)", MID2226_INPUT.SDI_720P, False, False, False, False, True)
        AddInput(25, "SDI 720P(59.94Hz)", MID2226_INPUT.SDI_720P, False, True, False, False, True)
        AddInput(26, "SDI 720P(50Hz)", MID2226_INPUT.SDI_720P, True, False, False, False, True)
        AddInput(27, "SDI 1080I(60Hz)", MID2226_INPUT.SDI_1080I, False, False, False, False, True)
        AddInput(28, "SDI 1080I(59.94Hz)", MID2226_INPUT.SDI_1080I, False, True, False, False, True)
        AddInput(29, "SDI 1080I(50Hz)", MID2226_INPUT.SDI_1080I, True, False, False, False, True)
        AddInput(30, "SDI 1080P(30Hz)", MID2226_INPUT.SDI_1080P30, False, False, False, False, True)
        AddInput(31, "SDI 1080P(29.97Hz)", MID2226_INPUT.SDI_1080P30, False, True, False, False, True)
        AddInput(32, "SDI 1080P(24Hz)", MID2226_INPUT.SDI_1080P24, False, False, False, False, True)
        AddInput(33, "SDI 1080P(23.98Hz)", MID2226_INPUT.SDI_1080P24, False, True, False, False, True)
        AddInput(34, "SDI 720P(24Hz)", MID2226_INPUT.SDI_720P24, False, False, False, False, True)
        AddInput(35, "SDI 720P(23.98Hz)", MID2226_INPUT.SDI_720P24, False, True, False, False, True)

        ' Set before the list is filled, so the first S2226_SetInput call passes 1.
        m_state = STATE_IDLE
        ' Selecting the first entry applies it to the board through m_cmbSource_SelectedIndexChanged.
        populate_inputs()
        m_cmbSource.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Writes one table row. index must lie in 0 to LOCAL_INPUTS - 1, or the array access throws.
    ''' Model2224 and FpgaVersion keep their defaults (False and 0), and id always equals index.
    ''' </summary>
    Private Sub AddInput(ByVal index As Integer, ByVal desc As String, ByVal input As MID2226_INPUT, ByVal bPal As Boolean, ByVal bReducedClock As Boolean, ByVal bTest As Boolean, ByVal bAdapter As Boolean, ByVal b2226S As Boolean)
        app_inputs(index).desc = desc
        app_inputs(index).input = input
        app_inputs(index).Pal = bPal
        app_inputs(index).bReducedClock = bReducedClock
        app_inputs(index).bTest = bTest
        app_inputs(index).bAdapter = bAdapter
        app_inputs(index).Model2226S = b2226S
        app_inputs(index).id = index
    End Sub

    ''' <summary>
    ''' Test inputs show with Test Colorbars checked, adapter inputs with Adaptor Board, and every
    ''' other input always. The selection stays on the same input while it is still listed.
    ''' </summary>
    Private Sub populate_inputs()
        ' The text is read before Clear, which empties the selection. The same description can
        ' then be found again at its new position. For example, with both boxes unchecked, "SDI
        ' SD(NTSC)" sits at list index 2. Checking Test Colorbars inserts fourteen test rows ahead
        ' of it, so it is reselected at index 16.
        Dim previous_selection As String = m_cmbSource.Text
        Dim selected_val As Integer = -1
        Dim j As Integer

        m_cmbSource.Items.Clear()
        For i As Integer = 0 To LOCAL_INPUTS - 1
            ' A row is hidden when it is test-only and Test Colorbars is unchecked, or
            ' adapter-only and Adaptor Board is unchecked. The flags are Booleans, so And and Not
            ' act logically here.
            If (app_inputs(i).bTest And Not m_bTestInputs.Checked) Or (app_inputs(i).bAdapter And Not m_bAdapterBoard.Checked) Then
                Continue For
            End If
            ' Items.Add returns the position the new item took, and that position is what must be
            ' reselected.
            j = m_cmbSource.Items.Add(app_inputs(i).desc)
            If previous_selection = app_inputs(i).desc Then
                selected_val = j
            End If
        Next
        ' If the old entry is gone, or on the first fill, the first item is chosen. Clear left the
        ' index at -1, and the always-listed rows keep the list non-empty. This assignment
        ' therefore always changes the index, raising m_cmbSource_SelectedIndexChanged so the
        ' board gets the input.
        m_cmbSource.SelectedIndex = Math.Max(selected_val, 0)
    End Sub

    ''' <summary>
    ''' Maps the chosen text back to its table row and stores that row's input, video system and
    ''' clock flag. It sends the video system and reduced clock before the input itself, then
    ''' resizes the overlay sliders to the new frame. A failed board call shows a message but does
    ''' not stop the later steps.
    ''' </summary>
    Private Sub m_cmbSource_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_cmbSource.SelectedIndexChanged
        Dim hr As Integer
        Dim next_input As input_type = Nothing
        Dim valid_input As Boolean = False

        ' Rebuilding the list raises this while it is empty.
        If m_cmbSource.SelectedIndex < 0 Then
            Return
        End If
        Dim strSelection As String = m_cmbSource.Items(m_cmbSource.SelectedIndex).ToString()
        ' A linear search by description. Not finding one only happens if the list and the table
        ' disagree.
        For i As Integer = 0 To LOCAL_INPUTS - 1
            If strSelection = app_inputs(i).desc Then
                next_input = app_inputs(i)
                valid_input = True
                Exit For
            End If
        Next
        If Not valid_input Then
            MessageBox.Show("Invalid Source Selection")
            Return
        End If
        ' input_type stores the input as an Integer, so it is cast back to the enum here.
        m_input = CType(next_input.input, MID2226_INPUT)
        If next_input.Pal Then
            m_vidsys = MID2226_VIDSYS.MID2226_VIDSYS_PAL
        Else
            m_vidsys = MID2226_VIDSYS.MID2226_VIDSYS_NTSC
        End If
        m_bReducedClock = next_input.bReducedClock

        ' applies to next capture only, does not change current output of the device
        hr = S2226_SetVidSys(m_vidsys, m_hdev)
        If hr < 0 Then
            MessageBox.Show("ERROR: Failed to set video system")
        End If
        hr = S2226_SetReducedClock(m_bReducedClock, m_hdev)
        If hr < 0 Then
            MessageBox.Show("ERROR: Failed to set reduced clock")
        End If
        ' The device must be capturing in order for the system to detect current video standard
        hr = S2226_SetInput(m_input, If(m_state = STATE_IDLE, 1, 0), m_hdev)
        If hr < 0 Then
            MessageBox.Show("Error: Failed to change input")
        End If

        ' max limit on the overlay position sliders depends on the input's format
        Select Case m_input
            ' SD sources allow X up to 670, and Y up to 551 for PAL or 455 for NTSC. 720p sources,
            ' including 24 Hz, allow 1230 by 695. Every other input, meaning the 1080 rows, takes
            ' the 1870 by 1055 limits.
            Case MID2226_INPUT.COMPOSITE_0, MID2226_INPUT.COMPOSITE_1, MID2226_INPUT.SVIDEO_0, MID2226_INPUT.SVIDEO_1, MID2226_INPUT.SD_COLORBARS, MID2226_INPUT.SDI_SD
                SetOverlayLimits(670, If(m_vidsys = MID2226_VIDSYS.MID2226_VIDSYS_PAL, 551, 455))
            Case MID2226_INPUT.COLORBARS_720P, MID2226_INPUT.COLORBARS_720P24, MID2226_INPUT.SDI_720P, MID2226_INPUT.SDI_720P24
                SetOverlayLimits(1230, 695)
            Case Else
                SetOverlayLimits(1870, 1055)
        End Select
    End Sub

    ''' <summary>
    ''' Both text and bitmap position sliders get the same maxima, so either overlay can reach the
    ''' full frame.
    ''' </summary>
    Private Sub SetOverlayLimits(ByVal maxX As Integer, ByVal maxY As Integer)
        XSlider.Maximum = maxX
        m_sldrBitmapX.Maximum = maxX
        YSlider.Maximum = maxY
        m_sldrBitmapY.Maximum = maxY
    End Sub

    ''' <summary>
    ''' Handles both check boxes: a change to either one rebuilds the source list under the filter
    ''' rules.
    ''' </summary>
    Private Sub m_bTestInputs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_bTestInputs.Click, m_bAdapterBoard.Click
        populate_inputs()
    End Sub

    ''' <summary>
    ''' Only STATE_IDLE re-enables controls; the other states only disable some.
    ''' </summary>
    Private Sub UpdateControlState(ByVal state As Integer)
        ' Idle re-enables the full set of controls. Each busy state disables a subset that leaves
        ' its own stop button out. For example, STATE_RECORD disables btnStartRecord but not
        ' btnStopRecord. m_state is written only after the controls change.
        If state = STATE_IDLE Then
            For Each ctl As Control In New Control() {m_cmbDecodeType, txtDecodeFilename, btnSelectDecode, grpInput, grpRecord, grpDecode, grpStreaming, grpOverlay, btnStartRecord, btnStopRecord, btnStartDecode, btnStopDecode, m_sldrBitrate, m_cmbSource, btnStartNet, btnStopNet, btnUpdate, IpAddress, txtPort, m_cmbPreview}
                ctl.Enabled = True
            Next
        ElseIf state = STATE_RECORD Then
            For Each ctl As Control In New Control() {grpInput, btnStartRecord, grpStreaming, m_sldrBitrate, grpDecode, m_cmbPreview}
                ctl.Enabled = False
            Next
        ElseIf state = STATE_DECODE Then
            For Each ctl As Control In New Control() {m_cmbDecodeType, btnSelectDecode, txtDecodeFilename, grpInput, btnStartDecode, grpRecord, grpStreaming, grpOverlay, m_sldrBitrate}
                ctl.Enabled = False
            Next
        ElseIf state = STATE_STREAMING Then
            For Each ctl As Control In New Control() {grpInput, grpRecord, btnStartNet, grpDecode, IpAddress, txtPort, m_sldrBitrate}
                ctl.Enabled = False
            Next
        End If
        m_state = state
    End Sub

    ''' <summary>
    ''' Polls the board once per timer tick. Recording shows the file path and size reported by
    ''' S2226_GetStatus. Running shows decoding or streaming according to m_state.
    ''' </summary>
    Private Sub TimerStatus_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerStatus.Tick
        Dim status As New MID2226STATUS()
        Dim bBlink As Boolean = False

        S2226_GetStatus(status, m_hdev)
        If status.bIsRecording Then
            txtStatus.Text = "Recording to file " & status.szFilePath & String.Format(" [{0} Mb recorded]", status.iFileSize)
            bBlink = True
        ElseIf status.bIsRunning Then
            If m_state = STATE_DECODE Then
                txtStatus.Text = "Decoding"
                bBlink = True
            ElseIf m_state = STATE_STREAMING Then
                txtStatus.Text = "Streaming"
                bBlink = True
            End If
        Else
            ' Visible is forced back on here, so text that a blink left hidden reappears once
            ' activity stops.
            txtStatus.Text = "Stopped"
            txtStatus.Visible = True
        End If
        ' blink red status regions
        txtStatus.ForeColor = If(bBlink, Color.DarkRed, Color.Black)
        If bBlink Then
            ' While busy, visibility flips each tick, so the text flashes at the timer's interval.
            txtStatus.Visible = Not txtStatus.Visible
        End If
    End Sub

    ''' <summary>
    ''' Sets up the dialog for .mpg files in the Personal folder, with "tmp" as the suggested name.
    ''' Cancelling returns current, so the caller's text box keeps its old value.
    ''' </summary>
    Private Function SelectMpegFile(ByVal dlg As FileDialog, ByVal current As String) As String
        dlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        dlg.FileName = "tmp"
        dlg.DefaultExt = ".mpg"
        dlg.Filter = "MPEG files (.mpg)|*.mpg"
        If dlg.ShowDialog() = DialogResult.OK Then
            Return dlg.FileName
        End If
        Return current
    End Function

    Private Sub btnSelectRecordFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectRecordFile.Click
        ' The record file may not exist yet.
        txtRecFilename.Text = SelectMpegFile(New OpenFileDialog With {.CheckFileExists = False}, txtRecFilename.Text)
    End Sub

    ''' <summary>
    ''' Confirms any overwrite and checks that the file can be opened for writing. It then starts
    ''' recording, with or without preview, and reports failure by error code. On success it may
    ''' sync the decode type, and only then enters STATE_RECORD.
    ''' </summary>
    Private Sub btnStartRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartRecord.Click
        Dim hr As Integer

        ' check if file exists. if it does double check with user
        If System.IO.File.Exists(txtRecFilename.Text) Then
            If MessageBox.Show("File already exists, replace file?", "Overwrite", MessageBoxButtons.YesNo) <> DialogResult.Yes Then
                Return
            End If
            ' verify permissions
            Try
                ' OpenWrite opens an existing file without truncating it, so this test leaves the
                ' old contents until recording begins. It throws if another program holds the
                ' file.
                System.IO.File.OpenWrite(txtRecFilename.Text).Close()
            Catch ex As Exception
                MessageBox.Show("File open in another program.  Close file and try again")
                Return
            End Try
        End If

        ' The preview box text picks the mode. "None" records only, "Raw" sets the raw preview
        ' type, and any other entry sets the decoded type.
        If m_cmbPreview.Text = "None" Then
            hr = S2226_StartRecord(txtRecFilename.Text, m_hdev)
        Else
            If m_cmbPreview.Text = "Raw" Then
                S2226_SetPreviewType(MID2226_PREVIEWTYPE.MID2226_PREVIEWTYPE_RAW, m_hdev)
            Else
                S2226_SetPreviewType(MID2226_PREVIEWTYPE.MID2226_PREVIEWTYPE_DECODED, m_hdev)
            End If
            ' The window is shown before its handle goes to the board, and hidden again below if
            ' starting fails.
            picPreview.Show()
            hr = S2226_StartPreviewAndRecord(picPreview.Handle, txtRecFilename.Text, m_hdev)
        End If
        ' Any nonzero result is a failure. -1, MID2226_ERR_DRIVER and MID2226_ERR_SETOUTPUT get
        ' specific messages, and any other code is shown in the text.
        If hr <> 0 Then
            If hr = -1 Then
                MessageBox.Show("could not start 2226. make sure no other programs accessing device")
            ElseIf hr = MID2226_ERR_DRIVER Then
                MessageBox.Show("Failed to start.  If using RAW preview, make sure driver is up to date.")
            ElseIf hr = MID2226_ERR_SETOUTPUT Then
                MessageBox.Show("Raw preview not available with scaled output setting. Turn off scaled output")
            Else
                MessageBox.Show("Failed to start. Make sure selected input is connected and turned on " & hr.ToString())
            End If
            ' in the event of a failure hide the window
            picPreview.Hide()
            Return
        End If

        ' When record and playback names match, the playback type is set to fit the input.
        If String.Compare(txtRecFilename.Text, txtDecodeFilename.Text) = 0 Then
            Select Case m_input
                Case MID2226_INPUT.COMPOSITE_0, MID2226_INPUT.COMPOSITE_1, MID2226_INPUT.SVIDEO_0, MID2226_INPUT.SVIDEO_1, MID2226_INPUT.SD_COLORBARS, MID2226_INPUT.SDI_SD
                    m_cmbDecodeType.SelectedIndex = If(m_vidsys = MID2226_VIDSYS.MID2226_VIDSYS_PAL, MID2226_DECODE_TYPE.MID2226_DECODE_576I, MID2226_DECODE_TYPE.MID2226_DECODE_480I)
                Case MID2226_INPUT.COLORBARS_720P, MID2226_INPUT.SDI_720P
                    m_cmbDecodeType.SelectedIndex = If(m_vidsys = MID2226_VIDSYS.MID2226_VIDSYS_PAL, MID2226_DECODE_TYPE.MID2226_DECODE_720P_50, If(m_bReducedClock, MID2226_DECODE_TYPE.MID2226_DECODE_720P_5994, MID2226_DECODE_TYPE.MID2226_DECODE_720P_60))
                Case MID2226_INPUT.COLORBARS_1080I, MID2226_INPUT.SDI_1080I
                    m_cmbDecodeType.SelectedIndex = If(m_vidsys = MID2226_VIDSYS.MID2226_VIDSYS_PAL, MID2226_DECODE_TYPE.MID2226_DECODE_1080I_50, If(m_bReducedClock, MID2226_DECODE_TYPE.MID2226_DECODE_1080I_5994, MID2226_DECODE_TYPE.MID2226_DECODE_1080I_60))
            End Select
        End If
        UpdateControlState(STATE_RECORD)
    End Sub

    ''' <summary>
    ''' Both stop buttons share this handler because one S2226_StopStream call ends every stream
    ''' type.
    ''' </summary>
    Private Sub btnStopRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopRecord.Click, btnStopDecode.Click
        ' stop encoder, decoder and preview
        S2226_StopStream(m_hdev)
        picPreview.Hide()
        UpdateControlState(STATE_IDLE)
    End Sub

    Private Sub btnSelectDecode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectDecode.Click
        txtDecodeFilename.Text = SelectMpegFile(New OpenFileDialog With {.CheckFileExists = False}, txtDecodeFilename.Text)
    End Sub

    ''' <summary>
    ''' Preview starts only after decoding has started. A failure returns to idle without showing
    ''' the preview window.
    ''' </summary>
    Private Sub btnStartDecode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartDecode.Click
        ' The list order is MID2226_DECODE_TYPE's.
        Dim hr As Integer = S2226_StartDecode(txtDecodeFilename.Text, CType(m_cmbDecodeType.SelectedIndex, MID2226_DECODE_TYPE), m_hdev)
        If hr <> 0 Then
            MessageBox.Show("could not start 2226. make sure no other programs accessing device")
            UpdateControlState(STATE_IDLE)
            Return
        End If
        If chkDecodePreview.Checked Then
            picPreview.Show()
            S2226_StartPreview(picPreview.Handle, m_hdev)
        End If
        UpdateControlState(STATE_DECODE)
    End Sub

    Private Sub m_radioSend_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_radioSend.CheckedChanged
        ' The address box and the received stream's decode type share one place.
        IpAddress.Visible = m_radioSend.Checked
        m_cmbDecodeUdp.Visible = Not m_radioSend.Checked
    End Sub

    Private Sub btnStartNet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartNet.Click
        Dim hr As Integer
        Dim port As Integer
        ' Receive mode skips parsing, so IPAddress.Any reaches the socket helper.
        Dim address As System.Net.IPAddress = System.Net.IPAddress.Any

        If Not Integer.TryParse(txtPort.Text, port) Then
            MessageBox.Show("Enter the port number")
            Return
        End If
        If m_radioSend.Checked AndAlso Not System.Net.IPAddress.TryParse(IpAddress.Text, address) Then
            MessageBox.Show("Enter the IP address")
            Return
        End If
        ' Only the first four address bytes are read. GetAddressBytes gives them in dotted order,
        ' so on a little-endian machine the first dotted byte becomes the lowest byte of ip.
        ' IPAddress.Any gives 0.
        Dim ip As Integer = BitConverter.ToInt32(address.GetAddressBytes(), 0)

        If m_radioSend.Checked Then
            ' Send path: open the socket, register SendBlock as the board's data callback, then
            ' start the callback. Preview is started only if the callback started and stream
            ' preview is checked.
            hr = vb_helper_init_socket_send(ip, port, m_sock, m_addr)
            If hr = 0 Then
                m_callback = New DataCallback(AddressOf SendBlock)
                S2226_RegisterCallback(m_callback, m_hdev)
                hr = S2226_StartCallback(m_hdev)
                If hr = 0 And chkStreamPreview.Checked Then
                    picPreview.Show()
                    S2226_StartPreview(picPreview.Handle, m_hdev)
                End If
            End If
        Else
            ' Receive path: open the socket, start decoding from memory with the UDP decode list's
            ' type, then start the thread that feeds received datagrams to the board. Each step
            ' runs only if the previous one returned 0.
            hr = vb_helper_init_socket_recv(ip, port, m_sock, m_addr)
            If hr = 0 Then
                hr = S2226_StartDecodeMem(CType(m_cmbDecodeUdp.SelectedIndex, MID2226_DECODE_TYPE), m_hdev)
            End If
            If hr = 0 Then
                m_bReceiving = True
                m_receiver = New System.Threading.Thread(AddressOf ReceiveLoop)
                ' As a background thread, the receiver cannot keep the process alive after the
                ' form closes.
                m_receiver.IsBackground = True
                m_receiver.Start()
            End If
        End If
        ' StopNet copes with a partial start, since it closes the socket only if m_addr is set and
        ' joins only if a thread exists. It therefore undoes whatever steps did succeed.
        If hr <> 0 Then
            StopNet()
            If hr = -1 Then
                MessageBox.Show("could not start 2226. make sure no other programs accessing device")
            Else
                MessageBox.Show("Failed to start. Make sure selected input is connected and turned on")
            End If
            Return
        End If
        UpdateControlState(STATE_STREAMING)
    End Sub

    ''' <summary>
    ''' The board calls this for each data block. It copies size bytes from native memory into a new
    ''' managed array and sends the whole block to m_addr. A size of 0 gives an empty array. The
    ''' devid argument is not read, and 0 is always returned.
    ''' </summary>
    Private Function SendBlock(ByVal data As IntPtr, ByVal size As Integer, ByVal devid As Integer) As Integer
        Dim block(size - 1) As Byte
        System.Runtime.InteropServices.Marshal.Copy(data, block, 0, size)
        vb_helper_sendto(m_sock, block, size, 0, m_addr)
        Return 0
    End Function

    ''' <summary>
    ''' Runs on its own thread. Each receive goes straight to S2226_SendData with its byte count.
    ''' The 65,536-byte buffer can hold any single UDP datagram. A zero or negative result ends the
    ''' loop.
    ''' </summary>
    Private Sub ReceiveLoop()
        Dim buffer(65535) As Byte
        Dim size As Integer
        While m_bReceiving
            size = vb_helper_recv(m_sock, buffer, buffer.Length, 0)
            If size <= 0 Then
                Exit While
            End If
            S2226_SendData(buffer, size, m_hdev)
        End While
    End Sub

    ''' <summary>
    ''' Stops the stream, then closes the socket, which ends a receive loop.
    ''' </summary>
    Private Sub StopNet()
        ' The flag is cleared and the stream stopped first. Closing the socket then frees a
        ' waiting receive, so Join can return. Resetting m_addr and m_receiver makes a repeat call
        ' skip both steps, as happens when the form closes after streaming was stopped.
        m_bReceiving = False
        S2226_StopStream(m_hdev)
        If m_addr <> IntPtr.Zero Then
            vb_helper_closesocket(m_sock, m_addr)
            m_addr = IntPtr.Zero
        End If
        If m_receiver IsNot Nothing Then
            m_receiver.Join()
            m_receiver = Nothing
        End If
    End Sub

    Private Sub btnStopNet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStopNet.Click
        StopNet()
        picPreview.Hide()
        UpdateControlState(STATE_IDLE)
    End Sub

    ''' <summary>
    ''' Streaming is stopped and the board closed before Winsock is cleaned up, so no socket is left
    ''' open across the cleanup.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        StopNet()
        S2226_CloseBoard(m_hdev)
        vb_helper_WSACleanup()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The field merge method comes from m_cmbMerge, whose index is a MID2226_FIELDALG value. Only
    ''' then is the snapshot written to the chosen name.
    ''' </summary>
    Private Sub btnGrab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrab.Click
        Dim dlg As New SaveFileDialog()
        dlg.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        dlg.Filter = "(*.*)|*.*"
        If dlg.ShowDialog() = DialogResult.OK Then
            ' snapshot current live video to *.bmp
            S2226_SetMergeMethod(CType(m_cmbMerge.SelectedIndex, MID2226_FIELDALG), 0, m_hdev)
            S2226_SnapshotToFile(dlg.FileName, MID2226_FILE_JPEG Or MID2226_FILE_BMP, 0, 0, 100, 0, m_hdev)
        End If
    End Sub

    Private Sub btnSelectLaunch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectLaunch.Click
        txtPlayerFilename.Text = SelectMpegFile(New OpenFileDialog With {.CheckFileExists = True}, txtPlayerFilename.Text)
    End Sub

    Private Sub btnLaunch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLaunch.Click
        ' Windows 7 (6.1) and later open the file in the program associated with its extension.
        Dim os As Version = Environment.OSVersion.Version
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            ' Mono on Unix does not hand a document to the desktop's opener: xdg-open does.
            Process.Start("xdg-open", """" & txtPlayerFilename.Text & """")
        ElseIf (os.Major > 6) Or ((os.Major = 6) And (os.Minor >= 1)) Then
            Process.Start(txtPlayerFilename.Text, "")
        ElseIf System.IO.File.Exists("C:\Program Files\VideoLan\VLC\vlc.exe") Then
            Process.Start("C:\Program Files\VideoLan\VLC\vlc.exe", txtPlayerFilename.Text)
        Else
            ' Reached only before 6.1 and when the player is not at that fixed path, so nothing is
            ' launched.
            MessageBox.Show("WMP does not support H264 by default on Windows older than Win7. Install VideoLan or other player.")
        End If
    End Sub

    ''' <summary>
    ''' Every overlay goes to the monitor, MPEG and still regions together. Index 0 is the logo and
    ''' index 1 the text, and unchecking either deletes that index. Positions come from the bitmap
    ''' and text sliders as they stand.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Dim regionmask As Integer = MID2226_REGION_MONITOR Or MID2226_REGION_MPEG Or MID2226_REGION_STILL

        ' Note when specify index the list is only edited not the actual video output
        If chkLogo.Checked Then
            S2226_OverlayImageIdx(0, m_sldrBitmapX.Value, m_sldrBitmapY.Value, "Logo.bmp", regionmask, m_hdev)
        Else
            S2226_OverlayDel(0, m_hdev)
        End If
        If chkOverlayText.Checked Then
            Dim text_ovly As OVERLAY_TEXT_T
            ' The transparent and opaque choices each pass a fixed pair of color values to
            ' OVERLAY_TEXT_T as given.
            If chkTransparent.Checked Then
                text_ovly.backcolor = 0
                text_ovly.txtcolor = &H40404
            Else
                text_ovly.backcolor = &H1
                text_ovly.txtcolor = &HFFFFFF
            End If
            text_ovly.fontsize = 30
            text_ovly.reserved = "0"
            text_ovly.text = txtOverlay.Text
            ' The font path is built from the windir variable.
            text_ovly.fontfile = Environment.GetEnvironmentVariable("windir") & "\fonts\arial.ttf"
            S2226_OverlayTextIdx(1, XSlider.Value, YSlider.Value, text_ovly, regionmask, m_hdev)
        Else
            S2226_OverlayDel(1, m_hdev)
        End If
        ' updates the actual picture encode/preview to match the list
        S2226_UpdateOverlay(m_hdev)
    End Sub

    Private Sub picPreview_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picPreview.Paint
        ' lets the board restore its preview surface
        Dim hdc As IntPtr = e.Graphics.GetHdc()
        S2226_Repaint(hdc, m_hdev)
        e.Graphics.ReleaseHdc(hdc)
    End Sub

    ''' <summary>
    ''' The slider runs from 1000 to 17000. The same value is sent to the board and shown with its
    ''' unit.
    ''' </summary>
    Private Sub m_sldrBitrate_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_sldrBitrate.Scroll
        S2226_SetBitrate(m_sldrBitrate.Value, m_hdev)
        txtBitrate.Text = String.Format("{0} kpps", m_sldrBitrate.Value)
    End Sub

    Private Sub m_sldrBright_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_sldrBright.Scroll
        S2226_SetLevels(MID2226_LEVEL_BRIGHTNESS, m_sldrBright.Value, m_hdev)
    End Sub

    Private Sub m_sldrContrast_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_sldrContrast.Scroll
        S2226_SetLevels(MID2226_LEVEL_CONTRAST, m_sldrContrast.Value, m_hdev)
    End Sub

    ''' <summary>
    ''' Also bound to the menu item. It sets the defaults, then calls the Scroll handlers directly
    ''' because assigning Value raises no Scroll event.
    ''' </summary>
    Private Sub ResetLevels() Handles menuResetLevels.Click
        m_sldrBright.Value = 128
        m_sldrContrast.Value = 68
        m_sldrBright_Scroll(m_sldrBright, EventArgs.Empty)
        m_sldrContrast_Scroll(m_sldrContrast, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The clicked item's position in the array is used as the MID2226_MUX_MPEG_IN_TYPE value. For
    ''' example, mnuMpegTone is at position 1 and sends 1. The check marks change after the board
    ''' call.
    ''' </summary>
    Private Sub mnuMpegIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMpegLine.Click, mnuMpegTone.Click, mnuMpegSdi.Click
        Dim items() As ToolStripMenuItem = {mnuMpegLine, mnuMpegTone, mnuMpegSdi}
        S2226_SetAudioMuxMpegIn(CType(Array.IndexOf(items, sender), MID2226_MUX_MPEG_IN_TYPE), m_hdev)
        CheckOnly(items, sender)
    End Sub

    ''' <summary>
    ''' Same scheme for line out: mnuLineMpeg sends 0, mnuLineSdi 1 and mnuLineLine 2.
    ''' </summary>
    Private Sub mnuLineOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLineMpeg.Click, mnuLineSdi.Click, mnuLineLine.Click
        Dim items() As ToolStripMenuItem = {mnuLineMpeg, mnuLineSdi, mnuLineLine}
        S2226_SetAudioMuxLineOut(CType(Array.IndexOf(items, sender), MID2226_MUX_LINE_OUT_TYPE), m_hdev)
        CheckOnly(items, sender)
    End Sub

    ''' <summary>
    ''' Same scheme for SDI out, with four items sending 0 to 3 in array order.
    ''' </summary>
    Private Sub mnuSdiOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSdiLine.Click, mnuSdiMpeg.Click, mnuSdiTone.Click, mnuSdiSdi.Click
        Dim items() As ToolStripMenuItem = {mnuSdiLine, mnuSdiMpeg, mnuSdiTone, mnuSdiSdi}
        S2226_SetAudioMuxSdiOut(CType(Array.IndexOf(items, sender), MID2226_MUX_SDI_OUT_TYPE), m_hdev)
        CheckOnly(items, sender)
    End Sub

    ''' <summary>
    ''' The items are in the order of their MID2226_MUX_ values; the chosen one is checked.
    ''' </summary>
    Private Sub CheckOnly(ByVal items() As ToolStripMenuItem, ByVal chosen As Object)
        ' Items are compared by reference, so exactly the clicked item ends up checked.
        For Each item As ToolStripMenuItem In items
            item.Checked = item Is chosen
        Next
    End Sub

    Private Sub m_bOSCEnable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_bOSCEnable.Click
        ' setup sends 1 at start, and afterwards the check box switches the output between 1 and
        ' 0.
        S2226_SetOutput(If(m_bOSCEnable.Checked, 1, 0), m_hdev)
    End Sub

    ''' <summary>
    ''' The modal dialog gets the same board handle and makes its calls through it.
    ''' </summary>
    Private Sub menuAudioConfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuAudioConfig.Click
        Dim dlg As New DialogAudio()
        dlg.m_hdev = m_hdev
        dlg.ShowDialog()
    End Sub

    ''' <summary>
    ''' The meter is modeless and shares m_hdev, so several meters can be open at once.
    ''' </summary>
    Private Sub btnLaunchAudio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLaunchAudio.Click
        Dim meter As New FormAudioMeter()
        meter.m_hdev = m_hdev
        meter.Show()
    End Sub

    ''' <summary>
    ''' Collects firmware, SDK, serial and debug counters from the board into the about box. If
    ''' S2226_GetSN returns nonzero, the serial shows as "unknown". Firmware values appear as
    ''' lowercase hex with a 0x prefix, so 4660 shows as "0x1234".
    ''' </summary>
    Private Sub AboutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem.Click
        Dim aboutBox As New AboutBox1()
        Dim fpga_vers, usb_vers, cpu_vers, board_id As Integer
        Dim s1, s2, s3, s4 As Integer
        Dim serial_number As SN2226
        ' Sized to MAX_IDX, and the same count is passed to S2226_GetSDKVersions. The IDX_VERSION_
        ' constants index into it.
        Dim sdk_vers(MAX_IDX - 1) As UInt32

        S2226_GetFirmwareVersions(fpga_vers, usb_vers, cpu_vers, board_id, m_hdev)
        S2226_GetSDKVersions(MAX_IDX, sdk_vers, m_hdev)
        If S2226_GetSN(serial_number, m_hdev) = 0 Then
            aboutBox.SerialNumber = serial_number.serial_number.ToString()
        Else
            aboutBox.SerialNumber = "unknown"
        End If
        aboutBox.FPGAFirmware = String.Format("0x{0:x}", fpga_vers)
        aboutBox.CpuFirmware = String.Format("0x{0:x}", cpu_vers)
        aboutBox.UsbFirmware = String.Format("0x{0:x}", usb_vers)
        aboutBox.BoardID = String.Format("0x{0:x}", board_id)
        aboutBox.DriverVersion = VersionText(sdk_vers(IDX_VERSION_DRIVER_SYS))
        aboutBox.ProxyVersion = VersionText(sdk_vers(IDX_VERSION_DRIVER_PROXY))
        aboutBox.DllVersion = VersionText(sdk_vers(IDX_VERSION_DLL))
        S2226_GetDebugStats(s1, s2, s3, s4, m_hdev)
        aboutBox.Stat1 = s1.ToString()
        aboutBox.Stat2 = s2.ToString()
        aboutBox.StatDropped = s3.ToString()
        aboutBox.StatBuffers = s4.ToString()
        aboutBox.ShowDialog()
    End Sub

    ''' <summary>
    ''' Four bytes, most significant first: &amp;H01020304 shows as 1.2.3.4.
    ''' </summary>
    Private Function VersionText(ByVal v As UInt32) As String
        Return String.Format("{0}.{1}.{2}.{3}", (v >> 24) And &HFF, (v >> 16) And &HFF, (v >> 8) And &HFF, v And &HFF)
    End Function

#Region "ADV2226 SDK"

    ''' <summary>
    ''' Types of 2226 input 
    ''' </summary>
    Public Structure input_type
        ''' <summary>
        ''' desc is both the visible label and the lookup key. input holds a MID2226_INPUT value as
        ''' an Integer. AddInput never sets Model2224 or FpgaVersion.
        ''' </summary>
        Dim desc As String
        Dim input As Integer
        Dim Pal As Boolean
        Dim bReducedClock As Boolean
        Dim bTest As Boolean
        Dim bAdapter As Boolean
        Dim Model2226S As Boolean
        Dim Model2224 As Boolean
        Dim FpgaVersion As Integer
        Dim id As Integer
    End Structure

    ''' <summary>
    ''' Settings record sent when configuring capture; the clock flag is an Integer (0 or 1) here,
    ''' unlike the Boolean in input_type.
    ''' </summary>
    Public Structure param2226_t
        Public m_vidsys As Integer              'input type for system setting
        Public m_input As Integer               'value for Multiplexer
        Public m_bReducedClock As Integer       '0 -> normal, 1 -> half pixel rate
    End Structure
#End Region

End Class
