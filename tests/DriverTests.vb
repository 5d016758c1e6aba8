''' <summary>The two drivers through the NI-VISA stand-in, and the rules that they rest on.</summary>
Public Class DriverTests
    Inherits ProgramTest

    <Fact>
    Public Sub BothDriversSetAWavelengthAndReadItBack()
        ' Slot 1 is the Chameleon's serial port and slot 2 the Mai Tai's, matching the ASRL1 and
        ' ASRL2 variables that ProgramTest points at each laser.
        Dim coherent As New clsCoherentLaser(1, True, Nothing, Configuration())
        coherent.SetWavelength(920)
        Assert.Equal(920.0, coherent.GetWavelength())
        Dim spectra As New clsSpectraPhysicsMaiTaiLaser(2, True, Nothing, Configuration())
        spectra.SetWavelength(780)
        Assert.Equal(780.0, spectra.GetWavelength())
    End Sub

    <Theory>
    <InlineData("False", "False")>
    <InlineData("True", "False")>
    <InlineData("False", "True")>
    <InlineData("True", "True")>
    Public Sub RepliesAreReadInEachEchoAndPromptMode(ByVal echo As String, ByVal prompt As String)
        ' The driver expects the laser to be in the modes that the file names already.
        chameleon.State("ECHO") = If(echo = "True", "1", "0")
        chameleon.State("PROMPT") = If(prompt = "True", "1", "0")
        ' Each of the four combinations runs the same set and queries, so every mode must still
        ' yield the exact values below.
        Dim coherent As New clsCoherentLaser(1, True, Nothing, Configuration("PV2PLaserCoherentLaser1 echoMode " & echo, "PV2PLaserCoherentLaser1 promptMode " & prompt))
        coherent.SetWavelength(850)
        Assert.Equal(850.0, coherent.GetWavelength())
        Assert.Equal(1250.0, coherent.GetLaserPower())
        Assert.Equal("0 = No Faults", coherent.GetFaultStatus())
        Assert.Equal(1, coherent.GetKeySwitchStatus())
    End Sub

    <Fact>
    Public Sub FaultCodesAreDescribed()
        Dim coherent As New clsCoherentLaser(1, False, Nothing, Configuration())
        ' Several codes joined by & are each described and run together with no separator; codes
        ' past 47, and negative ones, read as Undefined, while an empty code fails in the
        ' conversion to a number with InvalidCastException.
        Assert.Equal("4 = LBO Temperature Fault", coherent.GenerateFaultString("4"))
        Assert.Equal("4 = LBO Temperature Fault10 = Baseplate Temp. Fault47 = Cavity PZT Y Fault", coherent.GenerateFaultString("4&10&47"))
        Assert.Equal("48 = Undefined", coherent.GenerateFaultString("48"))
        Assert.Equal("-1 = Undefined0 = No Faults", coherent.GenerateFaultString("-1&0"))
        Assert.Throws(Of InvalidCastException)(Function() coherent.GenerateFaultString(""))
    End Sub

    <Fact>
    Public Sub WavelengthsAreClampedToTheLimits()
        Dim coherent As New clsCoherentLaser(1, True, Nothing, Configuration())
        ' 2000 and 100 are clamped to the Chameleon's range, 680 to 1080, before VW is sent.
        coherent.SetWavelength(2000)
        Assert.Equal("1080", chameleon.State("VW"))
        coherent.SetWavelength(100)
        Assert.Equal("680", chameleon.State("VW"))
        ' The Mai Tai keeps to the limits that the laser reports, not to those of the file.
        Dim spectra As New clsSpectraPhysicsMaiTaiLaser(2, True, Nothing, Configuration("PV2PLaserSpectraPhysicsLaser2 maximumWavelength 1300"))
        ' With maximumWavelength raised to 1300 in the file, 1200 still ends as 1040 and 600 as
        ' 690; the Mai Tai's state is polled with WaitUntil rather than read once.
        spectra.SetWavelength(1200)
        Assert.True(WaitUntil(Function() maiTai.State("WAV") = "1040"))
        spectra.SetWavelength(600)
        Assert.True(WaitUntil(Function() maiTai.State("WAV") = "690"))
    End Sub
End Class
