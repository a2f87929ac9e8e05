Imports System.Windows.Forms

Public Class DialogAudio
    ''' <summary>
    ''' Device handle passed to every board call, so it must be set before the dialog loads, because
    ''' Load reads the current settings through it.
    ''' </summary>
    Public m_hdev As Integer
    ''' <summary>
    ''' Sends every control's current value to the board, whether or not it was changed. Left and
    ''' right channels always get the same gain and AGC values.
    ''' </summary>
    Private Sub UpdateAudioSettings()
            Dim res As Integer
            '#region "Audio Gain"
            ' Set DSP gain between 0 and 118 (which is 59 dB)
            res = BoardNative.S2226_SetAudioGain(m_sldrAudioIn.Value, m_sldrAudioIn.Value, m_hdev)
            ' Turn on/off AGC
            res = BoardNative.S2226_SetAudioAgc(chkAGC.Checked, chkAGC.Checked, m_sldrAudioIn.Value, m_sldrAudioIn.Value, m_hdev)
            ' Set Balanced on ADC port pairs (2 and 3 or 0 and 1) for audio
            res = BoardNative.S2226_SetAudioBalanced(chkBalanced.Checked, m_hdev)
            '#endregion
            '#region "Audio Output Volume/Mute/High Power"
            ' Volume range is 0 (loudest) to 128 (AUDIO_MUTE) for -64 dB attenuation
            res = BoardNative.S2226_SetAudioOutputVol(m_sldrDAC.Value, m_hdev)
            ' Select Input line to ADC if input set to S2226_AUDIO_INPUT_CABLE
            If radioLine1.Checked Then
                ' Route indices 0 to 3 must match the mapping in DialogAudio_Load. If no radio
                ' button is checked, no route is sent and the board keeps its current one.
                res = BoardNative.S2226_SetAudioRoute(0, m_hdev)
            ElseIf radioLine2.Checked Then
                res = BoardNative.S2226_SetAudioRoute(1, m_hdev)
            ElseIf radioLine1Bypass.Checked Then
                res = BoardNative.S2226_SetAudioRoute(2, m_hdev)
            ElseIf radioLine2Bypass.Checked Then
                res = BoardNative.S2226_SetAudioRoute(3, m_hdev)
            End If
            ' Volume range is 0 (loudest) to 9 (AUDIO_MUTE) for -30 dB attenuation 
            res = BoardNative.S2226_SetAudioOutputMono(m_sldrMonoOut.Value, chkMonoMute.Checked, m_hdev)
            ' Volume range is 0 (loudest) to 9 (AUDIO_MUTE) for -30 dB attenuation
            res = BoardNative.S2226_SetAudioOutputHp(m_sldrHPOut.Value, chkHPMute.Checked, m_hdev)
            ' Volume range is 0 (loudest) to 9 (AUDIO_MUTE) for -30 dB attenuation
            res = BoardNative.S2226_SetAudioOutputStereo(m_sldrStereoOut.Value, chkStereoMute.Checked, m_hdev)
        '#endregion

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Buttons
        Me.DialogResult = DialogResult.OK
        ' DialogResult is set first; the settings are then sent before the form closes.
        UpdateAudioSettings()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Nothing is sent here, but settings already sent by Apply stay on the board.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Reads the board's settings into the controls. Slider ranges are set before any Value is
    ''' assigned. A TrackBar throws ArgumentOutOfRangeException for values outside its range, and
    ''' its default range is 0 to 10.
    ''' </summary>
    Private Sub DialogAudio_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Get the current audio settings and display them
        Dim res As Integer
        Dim volume As Integer, muteOut As Boolean
        Dim dbaudio As Double
        Dim toolTip1 As New ToolTip()

        'Create tooltips for configuration items
        toolTip1.Active = True

        'audio
        toolTip1.SetToolTip(m_sldrDAC, "Decoded playback volume (DAC) on 2226.  Only applies when decoding.")
        toolTip1.SetToolTip(radioLine2, "Line 2 input")
        toolTip1.SetToolTip(radioLine1, "Line 1 input")
        toolTip1.SetToolTip(radioLine1Bypass, "Line 1 passthrough setting. For debug")
        toolTip1.SetToolTip(radioLine2Bypass, "Line 2 passthrough setting. For debug")
        toolTip1.SetToolTip(chkMonoMute, "Turns off Mono output channel")
        toolTip1.SetToolTip(chkHPMute, "Turns off HP output channel")
        toolTip1.SetToolTip(chkStereoMute, "Turns off Stereo output channel")
        toolTip1.SetToolTip(m_sldrHPOut, "Sets the gain on the HP output channel")
        toolTip1.SetToolTip(m_sldrStereoOut, "Sets the gain on the Stereo output channel")
        toolTip1.SetToolTip(m_sldrMonoOut, "Sets the gain on the Mono output channel")
        toolTip1.SetToolTip(chkAGC, "Turns automatic gain control ON/OFF")
        toolTip1.SetToolTip(chkBalanced, "Check if input is balanced (aka. differential)")
        toolTip1.SetToolTip(m_sldrAudioIn, "Audio input gain or AGC gain if selected")

        ' Mono/High Power/Stereo volume goes from 0 (full volume) to 9 (max attenuation, -30 dB)
        Me.m_sldrMonoOut.SetRange(0, 9)
        Me.m_sldrStereoOut.SetRange(0, 9)
        Me.m_sldrHPOut.SetRange(0, 9)
        ' DSP Volume range is 0 to 118
        Me.m_sldrAudioIn.SetRange(0, 118)
        ' DSP Volume range is 0 (max) to 128 (mute)
        Me.m_sldrDAC.SetRange(0, 128)

        ' A board value outside the slider ranges set above will throw when assigned below.
        Dim Line_In As Integer
        ' The same variable receives both channels, so only one of the two values is kept.
        res = BoardNative.S2226_GetAudioGain(Line_In, Line_In, m_hdev)
        m_sldrAudioIn.Value = Line_In
        ' Half-dB steps, so 118 shows as 59.0 dB.
        dbaudio = Line_In * 0.5
        txtAudioInGain.Text = String.Format("{0:0.0} dB", dbaudio)

        Dim AGC_Enabled As Boolean
        Dim AGC_Gain As Integer
        res = BoardNative.S2226_GetAudioAgc(AGC_Enabled, AGC_Enabled, AGC_Gain, AGC_Gain, m_hdev)
        If AGC_Enabled = True Then
            chkAGC.CheckState = CheckState.Checked
        Else
            chkAGC.CheckState = CheckState.Unchecked
        End If


        ' If AGC is on, slider should display AGC
        If AGC_Enabled = True Then
            ' With AGC on, the slider holds the AGC gain instead of the line gain read above.
            m_sldrAudioIn.Value = AGC_Gain
        End If

        Dim Balanced As Boolean
        res = BoardNative.S2226_GetAudioBalanced(Balanced, m_hdev)
        If Balanced = True Then
            chkBalanced.CheckState = CheckState.Checked
        Else
            chkBalanced.CheckState = CheckState.Unchecked
        End If


        ' Attenuation goes from 0 (max volume) to 128 (mute)
        res = BoardNative.S2226_GetAudioOutputVol(volume, m_hdev)
        m_sldrDAC.Value = volume
        ' Attenuation in half-dB steps, so 40 shows as -20.0 dB.
        dbaudio = -volume * 0.5
        txtDacGain.Text = (String.Format("{0:0.0} dB", dbaudio))

        Dim Line_Selected As Integer
        res = BoardNative.S2226_GetAudioRoute(Line_Selected, m_hdev)
        ' Any other value leaves every line radio button unchecked.
        If Line_Selected = 0 Then
            radioLine1.Checked = True
        ElseIf Line_Selected = 1 Then
            radioLine2.Checked = True
        ElseIf Line_Selected = 2 Then
            radioLine1Bypass.Checked = True
        ElseIf Line_Selected = 3 Then
            radioLine2Bypass.Checked = True
        End If


        ' Mono volume goes from S2226_AUDIO_0DB (0 = loudest) to S2226_AUDIO_MUTE (MUTE)
        res = BoardNative.S2226_GetAudioOutputMono(volume, muteOut, m_hdev)
        If muteOut = True Then
            chkMonoMute.CheckState = CheckState.Checked
        Else
            chkMonoMute.CheckState = CheckState.Unchecked
        End If
        m_sldrMonoOut.Value = volume
        ' The raw step number is shown with a dB suffix and is not scaled.
        txtMonoGain.Text = (String.Format("{0} dB", volume))

        ' Stereo volume goes from S2226_AUDIO_0DB (0 = loudest) to S2226_AUDIO_MUTE (MUTE)
        res = BoardNative.S2226_GetAudioOutputStereo(volume, muteOut, m_hdev)
        If muteOut = True Then
            chkStereoMute.CheckState = CheckState.Checked
        Else
            chkStereoMute.CheckState = CheckState.Unchecked
        End If
        m_sldrStereoOut.Value = volume
        txtStereoGain.Text = (String.Format("{0} dB", volume))


        ' HP Out volume goes from 0 (loudest) to 9 (MAX)
        res = BoardNative.S2226_GetAudioOutputHp(volume, muteOut, m_hdev)
        If (muteOut = True) Then
            chkHPMute.CheckState = CheckState.Checked
        Else
            chkHPMute.CheckState = CheckState.Unchecked
        End If
        m_sldrHPOut.Value = volume
        txtHpGain.Text = (String.Format("{0} dB", volume))


    End Sub

    ''' <summary>
    ''' Sends the settings without closing, so the dialog stays open for more changes.
    ''' </summary>
    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        UpdateAudioSettings()
    End Sub

    ''' <summary>
    ''' Scroll fires only on user moves, not when Load sets Value, so Load writes the labels itself.
    ''' </summary>
    Private Sub m_sldrAudioIn_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_sldrAudioIn.Scroll
        ' Gain scaled in 0.5 dB increments
        Dim dbaudio As Double = m_sldrAudioIn.Value * 0.5
        txtAudioInGain.Text = (String.Format("{0:0.0} dB", dbaudio))
    End Sub

    Private Sub m_sldrDAC_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_sldrDAC.Scroll
        ' Attenuation in 0.5 dB increments
        Dim dbaudio As Double = m_sldrDAC.Value * -0.5
        txtDacGain.Text = (String.Format("{0:0.0} dB", dbaudio))
    End Sub

    Private Sub m_sldrMonoOut_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_sldrMonoOut.Scroll
        txtMonoGain.Text = (String.Format("{0} dB", m_sldrMonoOut.Value))
    End Sub

    Private Sub m_sldrHPOut_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_sldrHPOut.Scroll
        txtHpGain.Text = (String.Format("{0} dB", m_sldrHPOut.Value))
    End Sub

    Private Sub m_sldrStereoOut_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_sldrStereoOut.Scroll
        txtStereoGain.Text = (String.Format("{0} dB", m_sldrStereoOut.Value))
    End Sub
End Class
