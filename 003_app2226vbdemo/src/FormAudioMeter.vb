Option Explicit On



''' <remarks>
''' To use the audio meter in the card, set the source channel for the audio meter in the card
''' by calling 2226_SetAudioMtrChnSel(chnl_no), or via the web page in the card.
''' Cause the card to start sending the audio meter information by calling 2226_SetAudioMtrOn(1), or 
''' via the card web interface.
''' Periodically, acquire the audio meter information from the card by calling 2226_GetAudioMtrLevel(), 
''' 2226_GetAudioMtr_dB(), and 2226_GetAudioMtrHold().
''' </remarks>
Public Class FormAudioMeter
    ' This variable will be set to the device handle before the form is opened.
    Public m_hdev As Integer
    ''' <summary>
    ''' OnTimer event for the timer class, which is used to get the audio meter information from the card.
    ''' </summary>
    ''' <param name="sender">The sender of the event.</param>
    ''' <param name="e">The arguments of the event.</param>
    Private Sub TimerAudioMeter_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerAudioMeter.Tick
        Dim levl_L As Integer
        Dim levl_R As Integer
        Dim dB_L As Integer
        Dim dB_R As Integer
        Dim hold_L As Integer
        Dim hold_R As Integer
        Dim clip_L As Integer
        Dim clip_R As Integer
        Dim result As Integer

        Dim str As String
        ' A failed call leaves the controls showing the last good reading. A failure at the hold
        ' call still leaves the level bars updated.
        result = BoardNative.S2226_GetAudioMtrLevel(levl_L, levl_R, m_hdev)
        If result <> 0 Then Exit Sub
        result = BoardNative.S2226_GetAudioMtr_dB(dB_L, dB_R, m_hdev)
        If result <> 0 Then Exit Sub

        ' The card's dB value is shown negated and in hex.
        str = String.Format("0x{0:X}, -0x{1:X} dB", levl_L, dB_L)
        txtLevelL.Text = str
        str = String.Format("0x{0:X}, -0x{1:X} dB", levl_R, dB_R)
        txtLevelR.Text = str

        ' The card reports level as dB below full scale, so 416 minus it gives the height above
        ' the floor, and readings past 416 pin the bar at 0. Shifting by 15 multiplies by 32768,
        ' so any height of 256 or more passes the 8388607 maximum and is clamped below. For
        ' example, 288 gives 128 << 15 = 4194304, which is half the bar.
        dB_L = 416 - dB_L
        If dB_L < 0 Then dB_L = 0 Else dB_L = dB_L << 15
        dB_R = 416 - dB_R
        If dB_R < 0 Then dB_R = 0 Else dB_R = dB_R << 15
        If dB_L > barLevelL.Maximum Then dB_L = barLevelL.Maximum
        If dB_R > barLevelR.Maximum Then dB_R = barLevelR.Maximum
        barLevelL.Value = dB_L
        barLevelR.Value = dB_R

        result = BoardNative.S2226_GetAudioMtrHold(hold_L, hold_R, clip_L, clip_R, m_hdev)
        If result <> 0 Then Exit Sub
        str = String.Format("-0x{0:X} dB", hold_L)
        txtHoldL.Text = str
        str = String.Format("-0x{0:X} dB", hold_R)
        txtHoldR.Text = str

        hold_L = 416 - hold_L
        If hold_L < 0 Then hold_L = 0 Else hold_L = hold_L << 15
        hold_R = 416 - hold_R
        If hold_R < 0 Then hold_R = 0 Else hold_R = hold_R << 15
        If hold_L > barHoldL.Maximum Then hold_L = barHoldL.Maximum
        If hold_R > barHoldR.Maximum Then hold_R = barHoldR.Maximum
        barHoldL.Value = hold_L
        barHoldR.Value = hold_R

        If clip_L <> 0 Then lblClipL.Visible = True Else lblClipL.Visible = False
        If clip_R <> 0 Then lblClipR.Visible = True Else lblClipR.Visible = False

    End Sub

    ''' <summary>
    ''' OnLoad event for form. Initializes lots of combo boxes.
    ''' </summary>
    ''' <param name="sender">The sender of the event.</param>
    ''' <param name="e">The arguments of the event.</param>
    Private Sub FormAudioMeter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmbTest.Items.Add("No test")
        cmbTest.Items.Add("Force to zero")
        cmbTest.Items.Add("Force to clip")
        cmbTest.Items.Add("Force to -6dB")
        cmbInput.Items.Add("Line-In")
        cmbInput.Items.Add("Mpeg-Out")
        cmbInput.Items.Add("SDI-In")
        cmbHoldTime.Items.Add("None")

        cmbHoldTime.Items.Add("1 second")
        cmbHoldTime.Items.Add("2 seconds")
        cmbHoldTime.Items.Add("3 seconds")
        cmbHoldTime.Items.Add("4 seconds")
        cmbHoldTime.Items.Add("5 seconds")
        cmbHoldTime.Items.Add("6 seconds")
        cmbHoldTime.Items.Add("Never")

        ' Setting SelectedIndex raises SelectedIndexChanged, which sends hold time, input and test
        ' index 0 to the card at load, in that order.
        cmbHoldTime.SelectedIndex = 0
        cmbInput.SelectedIndex = 0
        cmbTest.SelectedIndex = 0

        ' These maximums are 2^23 - 1. The clamps in the tick handler compare against these
        ' values, so change them together.
        barHoldL.Minimum = 0
        barHoldL.Maximum = 8388607
        barHoldR.Minimum = 0
        barHoldR.Maximum = 8388607
        barLevelL.Minimum = 0
        barLevelL.Maximum = 8388607
        barLevelR.Minimum = 0
        barLevelR.Maximum = 8388607
    End Sub

    Private Sub cmbTest_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTest.SelectedIndexChanged
        ' The list index is sent as the card value, so item order in the load handler must not
        ' change.
        BoardNative.S2226_SetAudioMtrTest(cmbTest.SelectedIndex, m_hdev)
    End Sub

    Private Sub cmbInput_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbInput.SelectedIndexChanged
        BoardNative.S2226_SetAudioMtrChnSel(cmbInput.SelectedIndex, m_hdev)
    End Sub

    Private Sub cmbHoldTime_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbHoldTime.SelectedIndexChanged

        BoardNative.S2226_SetAudioMtrHoldTime(cmbHoldTime.SelectedIndex, m_hdev)

    End Sub

    Private Sub chkRelease_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRelease.CheckedChanged
        Dim state As Integer
        If chkRelease.Checked = True Then
            state = 1
        Else
            state = 0
        End If
        BoardNative.S2226_SetAudioMtrHoldRelease(state, m_hdev)
    End Sub
End Class
