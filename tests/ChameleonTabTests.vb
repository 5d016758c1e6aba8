''' <summary>The Chameleon tab's controls, from the window, against the Chameleon stand-in.</summary>
Public Class ChameleonTabTests
    Inherits ProgramTest

    <Fact>
    Public Sub HardShutterOpensAndClosesTheShutter()
        ' OpenForm(True) lays out the host program and its Configuration.xml so Form1 starts
        ' normally; the Chameleon tab is shown first, so no laser has to be selected.
        form = OpenForm(True)
        ' Each click toggles the shutter: the first leaves the laser's S at "1", the second at
        ' "0", and the button's text changes with it.
        form.ChameleonShutterButton.PerformClick()
        Assert.Equal("1", chameleon.State("S"))
        Assert.Equal("Open", form.ChameleonShutterButton.Text)
        form.ChameleonShutterButton.PerformClick()
        Assert.Equal("0", chameleon.State("S"))
        Assert.Equal("Closed", form.ChameleonShutterButton.Text)
    End Sub

    <Fact>
    Public Sub TheScrollBarSendsTheWavelengthItIsMovedTo()
        form = OpenForm(True)
        ' Drag raises Scroll with EndScroll, so the value is sent as the drag ends; the
        ' Chameleon's VW is checked at once, with no wait.
        Drag(form.ChameleonWavelengthScrollBar, 1000)
        Assert.Equal("1000", chameleon.State("VW"))
    End Sub

    <Fact>
    Public Sub ChangeWavelengthStepsToTheSpinnersValueThenPollingResumes()
        form = OpenForm(True)
        ' The expected commands show the change taken in steps of 40 nm, 840 then 880, with a last
        ' step landing exactly on 890 rather than going on to 920.
        form.ChangeAndWaitWavelengthValue.Value = 890
        form.ChameleonChangeAndWaitWavelengthButton.PerformClick()
        Assert.Equal({"VW=840", "VW=880", "VW=890"}, chameleon.Received.Where(Function(command) command.StartsWith("VW=")))
        ' The timer must be running once the click returns, and the labels fill only on its later
        ' ticks, hence WaitUntil.
        Assert.True(form.StatusQueryTimer.Enabled)
        Assert.True(WaitUntil(Function() form.CurrentWavelengthLabel.Text = "890" AndAlso form.LaserPowerLabel.Text = "1250"))
    End Sub

    <Fact>
    Public Sub HomeTuningMotorHomesItAndUpdateShowsIt()
        form = OpenForm(True)
        form.ChameleonHomeTuningMotorButton.PerformClick()
        Assert.Equal("1", chameleon.State("HM"))
        form.ChameleonUpdateButton.PerformClick()
        Assert.Equal("Motor Homed", form.TuningMotorHomeStatusLabel.Text)
    End Sub

    <Fact>
    Public Sub UpdateFillsTheDiagnosticsFromTheLaser()
        form = OpenForm(True)
        form.ChameleonUpdateButton.PerformClick()
        ' With HM untouched the laser reports not homed; the test above sets HM to 1 to get "Motor
        ' Homed".
        Assert.Equal("Motor Not Homed", form.TuningMotorHomeStatusLabel.Text)
        Assert.Equal("LBO Heater On", form.LBOHeaterStatusLabel.Text)
        Assert.Equal("Disabled", form.SearchModeLockingLabel.Text)
        Assert.Equal("Modelocked", form.ModeLockedLabel.Text)
        Assert.Equal("28.5", form.Diode1CurrentLabel.Text)
        Assert.Equal("Locked", form.Diode2TempServoStatusLabel.Text)
        Assert.Equal("1518", form.Diode2HoursLabel.Text)
        Assert.Equal("On", form.CavityPeakHoldLabel.Text)
        Assert.Equal("Auto", form.PumpPZTModeLabel.Text)
        Assert.Equal("-3.2", form.CavityPZTYLabel.Text)
        Assert.Equal("15230", form.TuningMotorPositionLabel.Text)
        Assert.Equal("148", form.LBOSetTemperatureLabel.Text)
        Assert.Equal("Locked", form.EtalonTemperatureServoStatusLabel.Text)
        Assert.Equal("25.4", form.BasePlateTemperatureLabel.Text)
        Assert.Equal("4.11", form.PowerSupplySoftwareVersionLabel.Text.Trim())
        Assert.Equal("3.1", form.BatteryVoltageLabel.Text)
        Assert.True(form.StatusQueryTimer.Enabled)
    End Sub

    <Theory>
    <InlineData("echoMode", "ECHO")>
    <InlineData("promptMode", "PROMPT")>
    Public Sub AfterAChangeOfSeveralStepsEachQueryReadsItsOwnReply(ByVal attribute As String, ByVal mode As String)
        ' The laser is put in echo or prompt mode and the driver is told the same through the
        ' named attribute, so each of the three queries must return its own value and not a line
        ' left over from the steps of SetWavelengthAndWait.
        chameleon.State(mode) = "1"
        Dim coherent As New clsCoherentLaser(1, True, Nothing, Configuration("PV2PLaserCoherentLaser1 " & attribute & " True"))
        coherent.SetWavelengthAndWait(880)
        Assert.Equal(1250.0, coherent.GetLaserPower())
        Assert.Equal(880.0, coherent.GetWavelength())
        Assert.Equal(1, coherent.GetKeySwitchStatus())
    End Sub
End Class
