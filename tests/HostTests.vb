''' <summary>
''' clsTwoPhotonLaser as the microscope's host program calls it, and the drivers' own commands,
''' against the stand-ins. Slots are zero-based but for LaserOnOffControl.
''' </summary>
Public Class HostTests
    Inherits ProgramTest

    <Fact>
    Public Sub ConfiguresEachLaserFromThePV2PLaserElement()
        ' The change turns off on/off control for the second laser; LaserOnOffControl takes a
        ' one-based number, so that is LaserOnOffControl(2), while the other members here take the
        ' zero-based slot.
        Dim lasers As New clsTwoPhotonLaser(Configuration("PV2PLaser laser2OnOff False"))
        Assert.Equal(2, lasers.NumLasers)
        ' The default member gives each slot's laser type: 0 for the Chameleon in slot 0, 1 for
        ' the Mai Tai in slot 1.
        Assert.Equal(0, lasers(0))
        Assert.Equal(1, lasers(1))
        Assert.Equal("Mai Tai", lasers.LaserName(1))
        Assert.Equal("Coherent Chameleon", lasers.DeviceName(0))
        ' The Mai Tai's name is what the laser reports, so only its start is checked.
        Assert.StartsWith("Spectra-Physics,MaiTai", lasers.DeviceName(1))
        Assert.Equal(680, lasers.MinimumWavelength(0))
        Assert.Equal(1080, lasers.MaximumWavelength(0))
        Assert.Equal(690, lasers.MinimumWavelength(1))
        Assert.Equal(1040, lasers.MaximumWavelength(1))
        Assert.True(lasers.LaserOnOffControl(1))
        Assert.False(lasers.LaserOnOffControl(2))
    End Sub

    <Fact>
    Public Sub ASlotOfAnUnknownTypeGetsNoDriverAndItsCallsDoNothing()
        ' A type code of 7 matches neither driver, so the slot keeps no Coherent or Mai Tai object
        ' while lasers(1) still reports 7.
        Dim lasers As New clsTwoPhotonLaser(Configuration("PV2PLaser laser2Type 7"))
        Assert.Equal(7, lasers(1))
        Assert.Null(lasers.CoherentLaser(1))
        Assert.Null(lasers.MaiTaiLaser(1))
        ' Each call on the empty slot does nothing: setters return without error and getters give
        ' False, 0, 0.0 or Nothing; nothing reaches the Mai Tai's port, and Close passes over the
        ' empty slot.
        lasers.SetShutterState(True, 1)
        lasers.SetLaserWavelength(900, 1)
        Assert.False(lasers.GetShutterState(1))
        Assert.False(lasers.SetLaserOnOffState(True, 1))
        Assert.False(lasers.GetLaserOnOffState(1))
        Assert.Equal(0, lasers.GetLaserWavelength(1))
        Assert.Equal(0.0, lasers.GetLaserPower(1))
        Assert.Null(lasers.GetStatus(1, 0))
        Assert.Empty(maiTai.Received)
        lasers.Close()
    End Sub

    <Fact>
    Public Sub DrivesAChameleonSlot()
        Dim lasers As New clsTwoPhotonLaser(Configuration())
        lasers.SetShutterState(True, 0)
        Assert.Equal("1", chameleon.State("S"))
        Assert.True(lasers.GetShutterState(0))
        ' The Chameleon is not switched: the request is only handed back.
        Assert.True(lasers.SetLaserOnOffState(True, 0))
        Assert.True(lasers.GetLaserOnOffState(0))
        ' The on/off state is read from the laser's L value, so clearing it turns the reply to
        ' False though no command was sent.
        chameleon.State("L") = "0"
        Assert.False(lasers.GetLaserOnOffState(0))
        lasers.SetLaserWavelength(840, 0)
        Assert.Equal(840, lasers.GetLaserWavelength(0))
        Assert.Equal(1250.0, lasers.GetLaserPower(0))
    End Sub

    <Fact>
    Public Sub DrivesAMaiTaiSlot()
        Dim lasers As New clsTwoPhotonLaser(Configuration())
        lasers.SetShutterState(True, 1)
        Assert.Equal("1", maiTai.State("SHUT"))
        Assert.True(lasers.GetShutterState(1))
        ' The Mai Tai starts off; SetLaserOnOffState returns the requested state, True on
        ' switching on and False on switching off, and the off reading is polled with WaitUntil.
        Assert.False(lasers.GetLaserOnOffState(1))
        Assert.True(lasers.SetLaserOnOffState(True, 1))
        Assert.True(lasers.GetLaserOnOffState(1))
        Assert.Equal(1500.0, lasers.GetLaserPower(1))
        Assert.False(lasers.SetLaserOnOffState(False, 1))
        Assert.True(WaitUntil(Function() Not lasers.GetLaserOnOffState(1)))
        lasers.SetLaserWavelength(900, 1)
        Assert.Equal(900, lasers.GetLaserWavelength(1))
    End Sub

    <Fact>
    Public Sub TheStatusReportIsShownOrAppendedToTheDiagnosticsFile()
        ' The report file lives in Application.StartupPath and is deleted first, so the checks
        ' below see only what these four calls wrote.
        Dim report As String = Path.Combine(Application.StartupPath, "diagCalleZaLaserStatus.txt")
        File.Delete(report)
        Dim lasers As New clsTwoPhotonLaser(Configuration())
        ' Mode 0 returns the report text, its lines ended by CRLF; mode 1 returns Nothing, yet by
        ' the end the file holds the reports of both slots.
        Dim chameleonReport As String = lasers.GetStatus(0, 0)
        Assert.Contains("Key Switch:  ON" & vbCrLf, chameleonReport)
        Assert.Contains("Tuning Motor Homed:  Motor Not Homed" & vbCrLf, chameleonReport)
        Assert.Contains("LBO Heater:  LBO Heater On" & vbCrLf, chameleonReport)
        Assert.Contains("Mode:  PPOW", lasers.GetStatus(1, 0))
        Assert.Null(lasers.GetStatus(0, 1))
        Assert.Null(lasers.GetStatus(1, 1))
        Dim written As String = File.ReadAllText(report)
        Assert.Contains("Laser 0 Status", written)
        Assert.Contains("LBO Heater:  LBO Heater On", written)
        Assert.Contains("Laser 1 Status", written)
        Assert.Contains("Diode 2 Temperature:  20.7", written)
    End Sub

    <Fact>
    Public Sub CloseEndsEachLasersSession()
        Dim lasers As New clsTwoPhotonLaser(Configuration())
        ' After Close, a call on either driver throws because its session is gone.
        lasers.Close()
        Assert.ThrowsAny(Of Exception)(Sub() lasers.GetLaserWavelength(0))
        Assert.ThrowsAny(Of Exception)(Sub() lasers.GetLaserWavelength(1))
        ' A driver whose element is missing opened no session, and closes all the same.
        Call New clsSpectraPhysicsMaiTaiLaser(3, True, Nothing, Configuration()).Close()
    End Sub

    <Fact>
    Public Sub TheChameleonsOwnCommandsAreReadBack()
        Dim coherent As New clsCoherentLaser(1, True, Nothing, Configuration())
        ' Each setter is checked through the matching getter, so command and query must agree:
        ' standby off reads 0, LBO heater off reads 0, search mode-locking on reads 1; the front
        ' panel is checked on LFP directly.
        coherent.LaserStandby(False)
        Assert.Equal(0, coherent.GetLaserStatus())
        coherent.LBOHeater(False)
        Assert.Equal(0, coherent.GetLBOHeaterStatus())
        coherent.SearchModeLocking(True)
        Assert.Equal(1, coherent.GetSearchModeLockingStatus())
        coherent.FrontPanel(False)
        Assert.Equal("0", chameleon.State("LFP"))
    End Sub

    <Fact>
    Public Sub TheMaiTaisOwnCommandsAreReadBack()
        Dim spectra As New clsSpectraPhysicsMaiTaiLaser(2, True, Nothing, Configuration())
        ' The watchdog time reaches the laser's TIME:WATC only after a wait, so it is polled.
        spectra.SetTimerWatchdog(15)
        Assert.True(WaitUntil(Function() maiTai.State("TIME:WATC") = "15"))
        ' A negative time is not sent.
        spectra.SetTimerWatchdog(-1)
        ' GetSystemWarmedUp's reply of 100 comes first, and TIME:WATC still holds 15 after it.
        Assert.Equal(100, spectra.GetSystemWarmedUp())
        Assert.Equal("15", maiTai.State("TIME:WATC"))
        Assert.StartsWith("Spectra-Physics,MaiTai", spectra.GetDeviceName())
        Assert.Equal(0, spectra.GetOnOffState())
        ' Setting ON to 1 on the laser alone flips GetOnOffState from 0 to 1, so the second call
        ' reads the laser again rather than returning the first result.
        maiTai.State("ON") = "1"
        Assert.Equal(1, spectra.GetOnOffState())
    End Sub
End Class
