''' <summary>The Mai Tai tab's controls, from the window, against the Mai Tai stand-in.</summary>
Public Class MaiTaiTabTests
    Inherits ProgramTest

    ''' <summary>
    ''' Form1 opens on the Chameleon tab; choosing index 1 in the selector switches to the Mai Tai
    ''' tab, which every test here needs before using its controls.
    ''' </summary>
    Private Sub OpenMaiTaiTab()
        form = OpenForm(True)
        form.LaserSelectionComboBox.SelectedIndex = 1
    End Sub

    <Fact>
    Public Sub HardShutterOpensAndClosesTheShutter()
        OpenMaiTaiTab()
        form.MaiTaiShutterButton.PerformClick()
        Assert.Equal("1", maiTai.State("SHUT"))
        Assert.Equal("Open", form.MaiTaiShutterButton.Text)
        form.MaiTaiShutterButton.PerformClick()
        Assert.Equal("0", maiTai.State("SHUT"))
        Assert.Equal("Closed", form.MaiTaiShutterButton.Text)
    End Sub

    <Fact>
    Public Sub LaserOnOffTurnsTheLaserOnOnceWarmedUpAndOff()
        OpenMaiTaiTab()
        ' Switching on first queries READ:PCTW?; the button reads On at once, while ON and the
        ' power label's 1500 arrive later and are polled.
        form.MaiTaiOnOffButton.PerformClick()
        Assert.Contains("READ:PCTW?", maiTai.Received)
        Assert.Equal("On", form.MaiTaiOnOffButton.Text)
        Assert.True(WaitUntil(Function() maiTai.State("ON") = "1"))
        Assert.True(WaitUntil(Function() form.MaiTaiLaserPowerLabel.Text = "1500"))
        form.MaiTaiOnOffButton.PerformClick()
        Assert.Equal("Off", form.MaiTaiOnOffButton.Text)
        Assert.True(WaitUntil(Function() maiTai.State("ON") = "0"))
    End Sub

    <Fact>
    Public Sub TheScrollBarSendsTheWavelengthItIsMovedTo()
        OpenMaiTaiTab()
        ' Unlike the Chameleon tab, the Mai Tai's WAV is polled for 1020 rather than checked at
        ' once.
        Drag(form.MaiTaiWavelengthScrollBar, 1020)
        Assert.True(WaitUntil(Function() maiTai.State("WAV") = "1020"))
    End Sub

    <Fact>
    Public Sub ChangeWavelengthWaitsForTheLaserThenMovesTheScrollBar()
        OpenMaiTaiTab()
        form.MaiTaiChangeAndWaitWavelengthValue.Value = 950
        ' The click waits for the laser, so WAV is 950 and the scroll bar has moved to match when
        ' it returns; the wavelength label is filled only by the status timer, hence the wait.
        form.MaiTaiChangeAndWaitWavelengthButton.PerformClick()
        Assert.Equal("950", maiTai.State("WAV"))
        Assert.Equal(950, form.MaiTaiWavelengthScrollBar.Value)
        Assert.True(form.StatusQueryTimer.Enabled)
        Assert.True(WaitUntil(Function() form.MaiTaiCurrentWavelengthLabel.Text = "950"))
    End Sub

    <Fact>
    Public Sub UpdateFillsTheStatusFromTheLaser()
        OpenMaiTaiTab()
        form.MaiTaiUpdateButton.PerformClick()
        ' Texts are trimmed so padding around the laser's replies does not matter; the values keep
        ' the laser's own formatting, such as 75.0 and 10.50.
        Assert.Equal("PPOW", form.MaiTaiMode.Text.Trim())
        Assert.Equal("75.0", form.MaiTaiPumpLaserCurrentPercent.Text.Trim())
        Assert.Equal("10.50", form.MaiTaiPumpLaserPower.Text.Trim())
        Assert.Equal("1", form.MaiTaiPumpLaserSHGStatus.Text.Trim())
        Assert.Equal("25.1", form.MaiTaiDiode1Current.Text.Trim())
        Assert.Equal("20.5", form.MaiTaiDiode1Temperature.Text.Trim())
        Assert.Equal("25.3", form.MaiTaiDiode2Current.Text.Trim())
        Assert.Equal("20.7", form.MaiTaiDiode2Temperature.Text.Trim())
        Assert.Equal("0", form.MaiTaiPumpLaserErrorCode.Text.Trim())
    End Sub
End Class
