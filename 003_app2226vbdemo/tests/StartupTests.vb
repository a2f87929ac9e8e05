''' <summary>
''' Checks Form1 as the program starts it. With two boards it shows and lists both as index:serial,
''' and it opens on the NTSC composite source, 2500 kpps, 480i decode and no merge, then settles on
''' Stopped. With no boards it shows a "No Devices Found" box, which is answered OK, and the form
''' ends up hidden.
''' </summary>
Public Class StartupTests

    <Fact>
    Public Sub OpensBoardZeroAndListsEveryBoard()
        Dim form As Form1 = OpenForm1(2)
        Try
            Assert.True(form.Visible)
            Assert.Equal(New Object() {"0:22260001", "1:22260002"}, form.m_cmbBoard.Items.Cast(Of Object)().ToArray())
            Assert.Equal("Composite0(NTSC)", form.m_cmbSource.Text)
            Assert.Equal("2500 kpps", form.txtBitrate.Text)
            Assert.Equal("480i", form.m_cmbDecodeType.Text)
            Assert.Equal("None", form.m_cmbMerge.Text)
            Pump(300)
            Assert.Equal("Stopped", form.txtStatus.Text)
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub WithNoBoardsSaysSoAndCloses()
        Dim form As Form1 = Nothing
        Dim message As String = Answer(Sub() form = OpenForm1(0), DialogResult.OK)
        Pump(100)
        Assert.Equal("No Devices Found", message)
        Assert.False(form.Visible)
    End Sub

End Class
