Imports System.Reflection

''' <summary>Form1's start, laser selection, live status and closing, against the stand-ins.</summary>
Public Class StartTests
    Inherits ProgramTest

    <Fact>
    Public Sub StartListsTheConfiguredLasersAndShowsTheFirst()
        ' With the host present Form1 lists both configured lasers by name, shows the Chameleon's
        ' tab with its serial settings and limits, and starts the status timer.
        form = OpenForm(True)
        Assert.Equal({"Chameleon", "Mai Tai"}, form.LaserSelectionComboBox.Items.Cast(Of String)())
        Assert.Same(form.TabPage1, form.TabControl1.SelectedTab)
        Assert.Equal("1", form.LabelSerialPortNumber.Text)
        Assert.Equal("19200", form.LabelBaudRate.Text)
        Assert.Equal("None", form.LabelParity.Text)
        Assert.Equal("680", form.MinimumWavelengthLabel.Text)
        Assert.Equal("1080", form.MaximumWavelengthLabel.Text)
        Assert.True(form.StatusQueryTimer.Enabled)
    End Sub

    <Fact>
    Public Sub StartWithoutTheHostProgramTellsTheUserAndEnds()
        Dim told As String = Nothing
        ' The missing host makes Form1 show a message during its start, which holds OpenForm until
        ' it closes; this timer, started before it, closes each open window that is not Form1
        ' every half second and keeps its title.
        Dim closer As New Timer With {.Interval = 500}
        AddHandler closer.Tick, Sub()
                                    For Each open As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If TypeOf open IsNot Form1 Then
                                            told = open.Text
                                            open.Close()
                                        End If
                                    Next
                                End Sub
        closer.Start()
        form = OpenForm(False)
        closer.Stop()
        Assert.Equal("Two Photon Laser", told)
        ' After the message Form1 ends itself on later window messages, so IsDisposed is polled.
        Assert.True(WaitUntil(Function() form.IsDisposed))
    End Sub

    <Fact>
    Public Sub SelectingTheMaiTaiShowsItsTabWithTheLimitsItReported()
        form = OpenForm(True)
        ' The Mai Tai tab shows the limits the laser reported, 690 and 1040, and applies them to
        ' the scroll bar's Maximum and the spinner's Minimum, a Decimal.
        form.LaserSelectionComboBox.SelectedIndex = 1
        Assert.Same(form.TabPage2, form.TabControl1.SelectedTab)
        Assert.Equal("2", form.MaiTaiSerialPortNumber.Text)
        Assert.Equal("9600", form.MaiTaiBaudRate.Text)
        Assert.Equal("8", form.MaiTaiDataBits.Text)
        Assert.Equal("1", form.MaiTaiStopBits.Text)
        Assert.Equal("None", form.MaiTaiParity.Text)
        Assert.StartsWith("Spectra-Physics,MaiTai", form.MaiTaiLabel.Text)
        Assert.Equal("690", form.MaiTaiMinimumWavelengthLabel.Text)
        Assert.Equal("1040", form.MaiTaiMaximumWavelengthLabel.Text)
        Assert.Equal(1040, form.MaiTaiWavelengthScrollBar.Maximum)
        Assert.Equal(690D, form.MaiTaiChangeAndWaitWavelengthValue.Minimum)
        form.LaserSelectionComboBox.SelectedIndex = 0
        Assert.Same(form.TabPage1, form.TabControl1.SelectedTab)
    End Sub

    <Fact>
    Public Sub LiveStatusFollowsTheSelectedLaser()
        form = OpenForm(True)
        ' Values changed on the laser alone reach the labels only through the status timer, so
        ' they are polled; the other labels come from the Chameleon's unchanged state.
        chameleon.State("VW") = "910"
        chameleon.State("L") = "0"
        Assert.True(WaitUntil(Function() form.CurrentWavelengthLabel.Text = "910" AndAlso form.LaserStatusLabel.Text = "0"))
        Assert.Equal("1250", form.LaserPowerLabel.Text)
        Assert.Equal("ON", form.KeySwitchStatusLabel.Text)
        Assert.Equal("Ready", form.WavelengthTuningStatusLabel.Text)
        Assert.Equal("0 = No Faults", form.FaultsTextBox.Text)
        ' Once the Mai Tai is selected its labels follow its changes, while the Chameleon's
        ' wavelength label keeps 910.
        form.LaserSelectionComboBox.SelectedIndex = 1
        maiTai.State("WAV") = "950"
        maiTai.State("ON") = "1"
        Assert.True(WaitUntil(Function() form.MaiTaiCurrentWavelengthLabel.Text = "950" AndAlso form.MaiTaiLaserPowerLabel.Text = "1500"))
        Assert.Equal("910", form.CurrentWavelengthLabel.Text)
    End Sub

    <Fact>
    Public Sub ClosingTheWindowClosesTheLasers()
        form = OpenForm(True)
        ' The driver object is read from Form1's private TwoPhotonLaser field by reflection before
        ' the window closes, so it can still be reached afterwards.
        Dim lasers As clsTwoPhotonLaser = CType(GetType(Form1).GetField("TwoPhotonLaser", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form), clsTwoPhotonLaser)
        form.Close()
        ' Closing the window closes both lasers, so a call on either driver then throws.
        Assert.ThrowsAny(Of Exception)(Sub() lasers.CoherentLaser(0).GetWavelength())
        Assert.ThrowsAny(Of Exception)(Sub() lasers.MaiTaiLaser(1).GetWavelength())
    End Sub
End Class
