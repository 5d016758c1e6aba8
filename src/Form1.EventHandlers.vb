' Event handlers of the main window drive one or more lasers through the TwoPhotonLaser object. On
' load, the form builds the path of a configuration XML file from another executable's version
' data and hands that file's PV2PLaser node to the laser object. It then fills the selection box
' so that each item's index equals the laser's number. From then on, every handler passes
' LaserSelectionComboBox.SelectedIndex as that number, and the type code from
' TwoPhotonLaser(index) decides which per-type accessor and tab are used: 0 for the first tab, 1
' for the second. A UI timer polls wavelength and power after load, and the blocking
' change-and-wait handlers and the type-0 readout stop it around their device calls and restart it
' afterwards.
Imports NationalInstruments.VisaNS
Imports System.Xml
Imports System.Threading
Imports System.IO

Partial Public Class Form1
	Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

#End Region


	''' <summary>
	''' Builds the configuration path from Application.CommonAppDataPath, whose last three folders
	''' are company, product and version. Those three folders are replaced with the company name,
	''' file name and product version of the executable one folder up. For example, an app-data path
	''' C:\Data\Co\App\V, with the other program reporting company X, name N and version W, becomes
	''' C:\Data\X\N\W\Configuration\Configuration.xml.
	''' </summary>
	Private Function GetPrairieConfigurationFile() As String
		Try
			' The relative path resolves against the process's current directory, not this
			' program's folder, so the program must be started where the parent folder holds that
			' executable. Otherwise GetVersionInfo throws FileNotFoundException and the Catch
			' returns an empty string.
			Dim appInfo As FileVersionInfo = FileVersionInfo.GetVersionInfo(Path.Combine("..", "Prairie View.exe"))
			' Splitting on the separator gives one list entry per folder. A path with fewer than
			' three entries makes the indexing below throw, which is also caught.
			Dim configFile As List(Of String) = New List(Of String)(Split(Application.CommonAppDataPath, Path.DirectorySeparatorChar))

			' Count - 3, Count - 2 and Count - 1 are the last three folders, overwritten in place
			' so the leading part of the shared app-data root is kept.
			configFile(configFile.Count - 3) = appInfo.CompanyName
			configFile(configFile.Count - 2) = Path.GetFileNameWithoutExtension("Prairie View.exe")
			configFile(configFile.Count - 1) = appInfo.ProductVersion
			' The two fixed entries are appended after the version folder, so the file sits in a
			' Configuration subfolder.
			configFile.Add("Configuration")
			configFile.Add("Configuration.xml")

			' Join puts the separators back. Only the version lookup is checked here; whether the
			' XML file exists is first tested when Form1_Load loads it.
			Return Join(configFile.ToArray, Path.DirectorySeparatorChar)
		Catch ex As Exception
			' Any exception collapses to the empty string, which is the one failure signal
			' Form1_Load checks.
			Return ""
		End Try
	End Function

	''' <summary>
	''' Fills the type-0 tab from the settings of laser intLaserNum. It also sets the wavelength
	''' scroll bar and the change-and-wait spinner to that laser's limits, so no value sent from
	''' either control can fall outside the range the laser object reports.
	''' </summary>
	Private Sub SetCoherentControls(ByVal intLaserNum As Integer)
		DeviceLabel.Text = TwoPhotonLaser.CoherentLaser(intLaserNum).DeviceName
		LabelSerialPortNumber.Text = TwoPhotonLaser.CoherentLaser(intLaserNum).SerialPort.ToString
		LabelBaudRate.Text = TwoPhotonLaser.CoherentLaser(intLaserNum).BaudRate.ToString
		LabelDataBits.Text = TwoPhotonLaser.CoherentLaser(intLaserNum).DataBits.ToString
		LabelStopBits.Text = TwoPhotonLaser.CoherentLaser(intLaserNum).StopBits.ToString

		' Parity is spelled out by hand for five values. Any other value leaves the label showing
		' whatever text it had before, such as the previous laser's.
		If TwoPhotonLaser.CoherentLaser(intLaserNum).Parity = Parity.None Then
			LabelParity.Text = "None"
		ElseIf TwoPhotonLaser.CoherentLaser(intLaserNum).Parity = Parity.Odd Then
			LabelParity.Text = "Odd"
		ElseIf TwoPhotonLaser.CoherentLaser(intLaserNum).Parity = Parity.Even Then
			LabelParity.Text = "Even"
		ElseIf TwoPhotonLaser.CoherentLaser(intLaserNum).Parity = Parity.Mark Then
			LabelParity.Text = "Mark"
		ElseIf TwoPhotonLaser.CoherentLaser(intLaserNum).Parity = Parity.Space Then
			LabelParity.Text = "Space"
		End If

		MinimumWavelengthLabel.Text = TwoPhotonLaser.CoherentLaser(intLaserNum).MinimumWavelength.ToString
		MaximumWavelengthLabel.Text = TwoPhotonLaser.CoherentLaser(intLaserNum).MaximumWavelength.ToString

		' The scroll bar and the spinner get the same limits, so both wavelength paths cover one
		' range. A user dragging the bar can reach at most Maximum - LargeChange + 1.
		ChameleonWavelengthScrollBar.Minimum = TwoPhotonLaser.CoherentLaser(intLaserNum).MinimumWavelength
		ChameleonWavelengthScrollBar.Maximum = TwoPhotonLaser.CoherentLaser(intLaserNum).MaximumWavelength

		ChangeAndWaitWavelengthValue.Minimum = TwoPhotonLaser.CoherentLaser(intLaserNum).MinimumWavelength
		ChangeAndWaitWavelengthValue.Maximum = TwoPhotonLaser.CoherentLaser(intLaserNum).MaximumWavelength
	End Sub

	''' <summary>
	''' Copies the serial settings and the wavelength limits that Mai Tai laser intLaserNum reported
	''' into its labels, the scroll bar and the wavelength spinner.
	''' </summary>
	Private Sub SetMaiTaiControls(ByVal intLaserNum As Integer)
		MaiTaiLabel.Text = TwoPhotonLaser.MaiTaiLaser(intLaserNum).DeviceName
		MaiTaiSerialPortNumber.Text = TwoPhotonLaser.MaiTaiLaser(intLaserNum).SerialPort.ToString
		MaiTaiBaudRate.Text = TwoPhotonLaser.MaiTaiLaser(intLaserNum).BaudRate.ToString
		MaiTaiDataBits.Text = TwoPhotonLaser.MaiTaiLaser(intLaserNum).DataBits.ToString
		MaiTaiStopBits.Text = TwoPhotonLaser.MaiTaiLaser(intLaserNum).StopBits.ToString
		' Unlike the type-0 tab, parity here is cast to the enum and shown by member name via
		' ToString. An undefined value therefore appears as its number rather than keeping old
		' text.
		MaiTaiParity.Text = CType(TwoPhotonLaser.MaiTaiLaser(intLaserNum).Parity, Parity).ToString

		MaiTaiMinimumWavelengthLabel.Text = TwoPhotonLaser.MaiTaiLaser(intLaserNum).MinimumWavelength.ToString
		MaiTaiMaximumWavelengthLabel.Text = TwoPhotonLaser.MaiTaiLaser(intLaserNum).MaximumWavelength.ToString

		' Same range rule as the type-0 tab: the bar and the spinner share the laser's minimum and
		' maximum.
		MaiTaiWavelengthScrollBar.Minimum = TwoPhotonLaser.MaiTaiLaser(intLaserNum).MinimumWavelength
		MaiTaiWavelengthScrollBar.Maximum = TwoPhotonLaser.MaiTaiLaser(intLaserNum).MaximumWavelength

		MaiTaiChangeAndWaitWavelengthValue.Minimum = TwoPhotonLaser.MaiTaiLaser(intLaserNum).MinimumWavelength
		MaiTaiChangeAndWaitWavelengthValue.Maximum = TwoPhotonLaser.MaiTaiLaser(intLaserNum).MaximumWavelength
	End Sub

	''' <summary>
	''' Loads the lasers named in the Prairie View configuration file and lists them, in slot order, in
	''' the laser selection box.
	''' </summary>
	Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Dim configurationFile As String = GetPrairieConfigurationFile()
		Dim xmlDoc As New XmlDocument
		Dim LaserNum As Integer

		' An empty path means the version lookup or path building failed. Return is needed because
		' Close does not end this handler, and loading would otherwise continue on an empty path.
		If configurationFile = "" Then
			MsgBox("The Prairie View configuration file was not found: ""Prairie View.exe"" must stand in the parent folder.", MsgBoxStyle.Critical, "Two Photon Laser")
			Me.Close()
			Return
		End If
		' Load throws if the built path names no readable XML file; no handler here catches that.
		xmlDoc.Load(configurationFile)
		' The // XPath takes the first PV2PLaser element anywhere in the document.
		' SelectSingleNode yields Nothing when there is none, and that Nothing goes to the
		' constructor as is.
		TwoPhotonLaser = New Two_Photon__Laser.clsTwoPhotonLaser(xmlDoc.SelectSingleNode("//PV2PLaser"))
		' Items are added in laser-number order, so item n is laser n. Every handler below relies
		' on this when it passes SelectedIndex straight to the laser object.
		For LaserNum = 0 To TwoPhotonLaser.NumLasers - 1
			LaserSelectionComboBox.Items.Add(TwoPhotonLaser.LaserName(LaserNum))
		Next
		' Setting the index raises SelectedIndexChanged, which picks the tab and fills its
		' controls before polling begins. With zero lasers the list is empty and this assignment
		' throws ArgumentOutOfRangeException.
		LaserSelectionComboBox.SelectedIndex = 0
		' The timer starts last, so its first tick finds a valid selection and filled controls.
		StatusQueryTimer.Start()
	End Sub

	''' <summary>
	''' Shows the tab of the selected laser's type, 0 Coherent and 1 Mai Tai, with that laser's settings.
	''' </summary>
	Private Sub LaserSelectionComboBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LaserSelectionComboBox.SelectedIndexChanged
		' TwoPhotonLaser(index) returns the laser's type code. Only 0 and 1 are handled; any other
		' code leaves the previously shown tab and labels untouched. The same index is the laser
		' number passed to the fill routine.
		Select Case TwoPhotonLaser(LaserSelectionComboBox.SelectedIndex)
			Case 0
				TabControl1.SelectedTab = TabPage1
				SetCoherentControls(LaserSelectionComboBox.SelectedIndex)
			Case 1
				TabControl1.SelectedTab = TabPage2
				SetMaiTaiControls(LaserSelectionComboBox.SelectedIndex)
		End Select
	End Sub

	''' <summary>
	''' Shows the selected laser's live wavelength and power, and for a Chameleon its status and faults.
	''' The shutter and on/off captions are left alone.
	''' </summary>
	Private Sub StatusQueryTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatusQueryTimer.Tick
		' Each tick reads the current selection, so choosing another laser redirects polling from
		' the next tick on with no extra state.
		Dim intLaserNum As Integer = LaserSelectionComboBox.SelectedIndex
		Dim intKeySwitchStatus As Integer
		Dim intTuningStatus As Integer

		Select Case TwoPhotonLaser(intLaserNum)
			Case 0
				' Wavelength and power come from the laser object's own methods, which take the
				' laser number; the remaining readings go through the per-type accessor.
				CurrentWavelengthLabel.Text = TwoPhotonLaser.GetLaserWavelength(intLaserNum).ToString
				LaserPowerLabel.Text = TwoPhotonLaser.GetLaserPower(intLaserNum).ToString
				LaserStatusLabel.Text = TwoPhotonLaser.CoherentLaser(intLaserNum).GetLaserStatus.ToString

				intKeySwitchStatus = TwoPhotonLaser.CoherentLaser(intLaserNum).GetKeySwitchStatus
				' Key switch 0 and 1 are the two normal positions. Any other value, for example 3,
				' is shown as "Fault = 3".
				If intKeySwitchStatus = 0 Then
					KeySwitchStatusLabel.Text = "OFF"
				ElseIf intKeySwitchStatus = 1 Then
					KeySwitchStatusLabel.Text = "ON"
				Else
					KeySwitchStatusLabel.Text = "Fault = " & intKeySwitchStatus.ToString
				End If

				intTuningStatus = TwoPhotonLaser.CoherentLaser(intLaserNum).GetTuningStatus
				' Codes 0 to 2 have their own text. Every other value, negative ones included,
				' falls to the recovery caption.
				If intTuningStatus = 0 Then
					WavelengthTuningStatusLabel.Text = "Ready"
				ElseIf intTuningStatus = 1 Then
					WavelengthTuningStatusLabel.Text = "Tuning in Progress"
				ElseIf intTuningStatus = 2 Then
					WavelengthTuningStatusLabel.Text = "Search for Modelock in progress"
				Else
					WavelengthTuningStatusLabel.Text = "Recovery Operation in progress"
				End If

				' The fault text replaces the box's whole contents on every tick, so nothing
				' accumulates between polls.
				FaultsTextBox.Text = TwoPhotonLaser.CoherentLaser(intLaserNum).GetFaultStatus
			Case 1
				' For type 1 only wavelength and power are polled; its other readings are fetched
				' only by MaiTaiUpdateButton.
				MaiTaiCurrentWavelengthLabel.Text = TwoPhotonLaser.GetLaserWavelength(intLaserNum).ToString
				MaiTaiLaserPowerLabel.Text = TwoPhotonLaser.GetLaserPower(intLaserNum).ToString
		End Select
	End Sub

	Private Sub Form1_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
		' A start without a configuration file closes the form before any laser was created.
		If TwoPhotonLaser IsNot Nothing Then TwoPhotonLaser.Close()
	End Sub

	''' <summary>
	''' The button caption is the only record of shutter state. "Closed" sends True and flips the
	''' caption to "Open"; any other caption sends False. The caption changes without checking the
	''' call's outcome, and it is not reset when another laser is selected.
	''' </summary>
	Private Sub MaiTaiShutterButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaiTaiShutterButton.Click
		If MaiTaiShutterButton.Text = "Closed" Then
			TwoPhotonLaser.MaiTaiLaser(LaserSelectionComboBox.SelectedIndex).SetShutterState(True)
			MaiTaiShutterButton.Text = "Open"
		Else
			TwoPhotonLaser.MaiTaiLaser(LaserSelectionComboBox.SelectedIndex).SetShutterState(False)
			MaiTaiShutterButton.Text = "Closed"
		End If
	End Sub

	''' <summary>
	''' The caption holds the on/off state as well. Switching on changes it to "On" only when
	''' SetOnOffState returns True, so a failed attempt keeps "Off" and can be retried. Switching
	''' off sets "Off" without looking at blnSuccess.
	''' </summary>
	Private Sub MaiTaiOnOffButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaiTaiOnOffButton.Click
		Dim blnSuccess As Boolean

		If MaiTaiOnOffButton.Text = "Off" Then
			blnSuccess = TwoPhotonLaser.MaiTaiLaser(LaserSelectionComboBox.SelectedIndex).SetOnOffState(True)
			If blnSuccess Then MaiTaiOnOffButton.Text = "On"
		Else
			blnSuccess = TwoPhotonLaser.MaiTaiLaser(LaserSelectionComboBox.SelectedIndex).SetOnOffState(False)
			MaiTaiOnOffButton.Text = "Off"
		End If

	End Sub

	Private Sub MaiTaiWavelengthScrollBar_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles MaiTaiWavelengthScrollBar.Scroll
		' Every Scroll event sends the bar's current value, so dragging the thumb issues a command
		' for each intermediate position as well as the final one.
		TwoPhotonLaser.MaiTaiLaser(LaserSelectionComboBox.SelectedIndex).SetWavelength(MaiTaiWavelengthScrollBar.Value)
	End Sub

	Private Sub MaiTaiChangeAndWaitWavelengthButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaiTaiChangeAndWaitWavelengthButton.Click
		' Timer ticks run on the UI thread, so one could land during the blocking call only if
		' that call pumps messages. Stopping the timer rules this out. Start afterwards begins a
		' fresh interval, so the next poll comes one full interval later.
		StatusQueryTimer.Stop()
		' Convert.ToInt32 rounds the spinner's Decimal to the nearest integer, with ties to even:
		' 800.5 becomes 800, 801.5 becomes 802.
		TwoPhotonLaser.MaiTaiLaser(LaserSelectionComboBox.SelectedIndex).SetWavelengthAndWait(Convert.ToInt32(MaiTaiChangeAndWaitWavelengthValue.Value))
		' Moving the bar keeps it in step with the new wavelength. Setting Value in code does not
		' raise Scroll, so no second command is sent, and the shared limits keep the assignment in
		' range.
		MaiTaiWavelengthScrollBar.Value = Convert.ToInt32(MaiTaiChangeAndWaitWavelengthValue.Value)
		StatusQueryTimer.Start()
	End Sub

	''' <summary>
	''' On-demand readout for type 1; each value goes into its label as returned. The diode is
	''' selected by the 1 or 2 argument. This handler leaves the timer running, so a tick cannot
	''' start in the middle of it unless a called method pumps messages.
	''' </summary>
	Private Sub MaiTaiUpdateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaiTaiUpdateButton.Click
		MaiTaiMode.Text = TwoPhotonLaser.MaiTaiLaser(LaserSelectionComboBox.SelectedIndex).GetMode
		MaiTaiPumpLaserCurrentPercent.Text = TwoPhotonLaser.MaiTaiLaser(LaserSelectionComboBox.SelectedIndex).GetPumpLaserCurrentPercent
		MaiTaiPumpLaserPower.Text = TwoPhotonLaser.MaiTaiLaser(LaserSelectionComboBox.SelectedIndex).GetPumpLaserPower
		MaiTaiPumpLaserSHGStatus.Text = TwoPhotonLaser.MaiTaiLaser(LaserSelectionComboBox.SelectedIndex).GetPumpLaserSHGStatus
		MaiTaiDiode1Current.Text = TwoPhotonLaser.MaiTaiLaser(LaserSelectionComboBox.SelectedIndex).GetDiodeCurrent(1)
		MaiTaiDiode1Temperature.Text = TwoPhotonLaser.MaiTaiLaser(LaserSelectionComboBox.SelectedIndex).GetDiodeTemperature(1)
		MaiTaiDiode2Current.Text = TwoPhotonLaser.MaiTaiLaser(LaserSelectionComboBox.SelectedIndex).GetDiodeCurrent(2)
		MaiTaiDiode2Temperature.Text = TwoPhotonLaser.MaiTaiLaser(LaserSelectionComboBox.SelectedIndex).GetDiodeTemperature(2)
		MaiTaiPumpLaserErrorCode.Text = TwoPhotonLaser.MaiTaiLaser(LaserSelectionComboBox.SelectedIndex).GetPumpLaserErrorCode
	End Sub

	Private Sub ChameleonShutterButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChameleonShutterButton.Click
		' Same caption-as-state rule as the type-1 shutter: "Closed" opens, any other caption
		' closes, and the caption flips regardless of the call's outcome.
		If ChameleonShutterButton.Text = "Closed" Then
			TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).SetShutterState(True)
			ChameleonShutterButton.Text = "Open"
		Else
			TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).SetShutterState(False)
			ChameleonShutterButton.Text = "Closed"
		End If
	End Sub

	Private Sub ChameleonWavelengthScrollBar_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles ChameleonWavelengthScrollBar.Scroll
		' As with the type-1 bar, each Scroll event sends the current value, including
		' intermediate drag positions.
		TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).SetWavelength(ChameleonWavelengthScrollBar.Value)
	End Sub

	Private Sub ChameleonChangeAndWaitWavelengthButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChameleonChangeAndWaitWavelengthButton.Click
		' The timer is paused around the blocking wait for the same reason as in the type-1
		' handler.
		StatusQueryTimer.Stop()
		TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).SetWavelengthAndWait(Convert.ToInt32(ChangeAndWaitWavelengthValue.Value))
		StatusQueryTimer.Start()
	End Sub

	Private Sub ChameleonHomeTuningMotorButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChameleonHomeTuningMotorButton.Click
		' Only issues the home command. The resulting home state is seen by pressing the update
		' button, which reads it back.
		TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).HomeTuningMotor()
	End Sub

	''' <summary>
	''' Reads each diagnostic value of the selected type-0 laser, one query at a time, and writes
	''' each to its label. The status timer is paused for the whole sequence so no poll can be
	''' issued between these queries.
	''' </summary>
	Private Sub ChameleonUpdateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChameleonUpdateButton.Click
		Dim intTuningMotorHomeStatus As Integer
		Dim intLBOHeaterStatus As Integer
		Dim intModeLockedStatus As Integer
		Dim intSearchModeLockingStatus As Integer
		Dim dblDiode1Current As Double
		Dim dblDiode1HeatSinkTemp As Double
		Dim dblDiode2HeatSinkTemp As Double
		Dim dblDiode1Temp As Double
		Dim dblDiode1SetTemp As Double
		Dim intDiode1TempServoStatus As Integer
		Dim intDiode1Hours As Integer
		Dim intDiode1ServoDriveSetting As Integer
		Dim dblDiode1Voltage As Double
		Dim dblDiode2Current As Double
		Dim dblDiode2Temp As Double
		Dim dblDiode2SetTemp As Double
		Dim intDiode2TempServoStatus As Integer
		Dim intDiode2Hours As Integer
		Dim intDiode2ServoDriveSetting As Integer
		Dim dblDiode2Voltage As Double
		Dim intCavityPeakHold As Integer
		Dim intCavityPZTMode As Integer
		Dim dblCavityPZTX As Double
		Dim dblCavityPZTY As Double
		Dim intPumpPeakHoldStatus As Integer
		Dim intPumpPZTMode As Integer
		Dim dblPumpPZTX As Double
		Dim dblPumpPZTY As Double
		Dim intPowerTrack As Integer
		Dim intTuningMotorPosition As Integer
		Dim dblAverageDiodeCurrent As Double
		Dim dblBasePlateTemperature As Double
		Dim intHeadHours As Integer
		Dim intLightLoopServoStatus As Integer
		Dim dblBatteryVoltage As Double
		Dim intEtalonServoStatus As Integer
		Dim dblPumpPowerSetpoint As Double
		Dim intLBOTempServoSetting As Integer
		Dim intLBOTempServoStatus As Integer
		Dim dblEtalonTemp As Double
		Dim dblEtalonSetTemp As Double
		Dim intEtalonTempServoSetting As Integer
		Dim dblLBOTemperature As Double
		Dim dblLBOSetTemperature As Double

		StatusQueryTimer.Stop()
		intTuningMotorHomeStatus = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetTuningMotorHomeStatus
		' 0 and 1 are the only known home states; any other value shows "Unknown Status".
		If intTuningMotorHomeStatus = 0 Then
			TuningMotorHomeStatusLabel.Text = "Motor Not Homed"
		ElseIf intTuningMotorHomeStatus = 1 Then
			TuningMotorHomeStatusLabel.Text = "Motor Homed"
		Else
			TuningMotorHomeStatusLabel.Text = "Unknown Status"
		End If

		intLBOHeaterStatus = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetLBOHeaterStatus
		' On/off flags in this handler treat 0 as off and any nonzero value as on.
		If intLBOHeaterStatus = 0 Then
			LBOHeaterStatusLabel.Text = "LBO Heater Off"
		Else
			LBOHeaterStatusLabel.Text = "LBO Heater On"
		End If

		intSearchModeLockingStatus = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetSearchModeLockingStatus
		If intSearchModeLockingStatus = 0 Then
			SearchModeLockingLabel.Text = "Disabled"
		Else
			SearchModeLockingLabel.Text = "Enabled"
		End If

		intModeLockedStatus = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetModeLockedStatus
		' Mode 0 is standby and 1 is modelocked. Every other value, not just one code, is shown as
		' CW.
		If intModeLockedStatus = 0 Then
			ModeLockedLabel.Text = "Standby"
		ElseIf intModeLockedStatus = 1 Then
			ModeLockedLabel.Text = "Modelocked"
		Else
			ModeLockedLabel.Text = "CW"
		End If

		dblDiode1Current = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetDiode1Current
		Diode1CurrentLabel.Text = dblDiode1Current.ToString

		dblDiode1Temp = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetDiode1Temperature
		Diode1TempLabel.Text = dblDiode1Temp.ToString

		dblDiode1SetTemp = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetDiode1SetTemperature
		Diode1SetTempLabel.Text = dblDiode1SetTemp.ToString

		dblDiode1HeatSinkTemp = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetDiode1HeatSinkTemperature
		Diode1HeatSinkTempLabel.Text = dblDiode1HeatSinkTemp.ToString

		intDiode1TempServoStatus = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetDiode1TemperatureServoStatus

		' Servo status uses one mapping for the diode, vanadate, LBO, etalon and light-loop
		' servos: 0 Open, 1 Locked, 2 Seeking, and any other value, for example 7, as "Fault = 7".
		If intDiode1TempServoStatus = 0 Then
			Diode1TempServoStatusLabel.Text = "Open"
		ElseIf intDiode1TempServoStatus = 1 Then
			Diode1TempServoStatusLabel.Text = "Locked"
		ElseIf intDiode1TempServoStatus = 2 Then
			Diode1TempServoStatusLabel.Text = "Seeking"
		Else
			Diode1TempServoStatusLabel.Text = "Fault = " & intDiode1TempServoStatus.ToString
		End If

		intDiode1Hours = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetDiode1Hours
		Diode1HoursLabel.Text = intDiode1Hours.ToString

		dblDiode1Voltage = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetDiode1Voltage
		Diode1VoltageLabel.Text = dblDiode1Voltage.ToString

		intDiode1ServoDriveSetting = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetDiode1ServoDriveSetting
		Diode1ServoDriveSettingLabel.Text = intDiode1ServoDriveSetting.ToString

		dblDiode2Current = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetDiode2Current
		Diode2CurrentLabel.Text = dblDiode2Current.ToString

		dblDiode2Temp = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetDiode2Temperature
		Diode2TempLabel.Text = dblDiode2Temp.ToString

		dblDiode2SetTemp = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetDiode2SetTemperature
		Diode2SetTempLabel.Text = dblDiode2SetTemp.ToString

		dblDiode2HeatSinkTemp = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetDiode2HeatSinkTemperature
		Diode2HeatSinkTempLabel.Text = dblDiode2HeatSinkTemp.ToString

		intDiode2TempServoStatus = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetDiode2TemperatureServoStatus

		If intDiode2TempServoStatus = 0 Then
			Diode2TempServoStatusLabel.Text = "Open"
		ElseIf intDiode2TempServoStatus = 1 Then
			Diode2TempServoStatusLabel.Text = "Locked"
		ElseIf intDiode2TempServoStatus = 2 Then
			Diode2TempServoStatusLabel.Text = "Seeking"
		Else
			Diode2TempServoStatusLabel.Text = "Fault = " & intDiode2TempServoStatus.ToString
		End If

		intDiode2Hours = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetDiode2Hours
		Diode2HoursLabel.Text = intDiode2Hours.ToString

		dblDiode2Voltage = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetDiode2Voltage
		Diode2VoltageLabel.Text = dblDiode2Voltage.ToString

		intDiode2ServoDriveSetting = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetDiode2ServoDriveSetting
		Diode2ServoDriveSettingLabel.Text = intDiode2ServoDriveSetting.ToString

		' Peak hold follows the zero-is-off rule, so any nonzero reply reads "On".
		intCavityPeakHold = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetCavityPeakHold

		If intCavityPeakHold = 0 Then
			CavityPeakHoldLabel.Text = "Off"
		Else
			CavityPeakHoldLabel.Text = "On"
		End If

		intCavityPZTMode = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetCavityPZTMode

		' PZT mode 0 is Auto; any nonzero value reads Manual. The pump PZT below uses the same
		' rule.
		If intCavityPZTMode = 0 Then
			CavityPZTModeLabel.Text = "Auto"
		Else
			CavityPZTModeLabel.Text = "Manual"
		End If

		dblCavityPZTX = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetCavityPZTX
		CavityPZTXLabel.Text = dblCavityPZTX.ToString

		dblCavityPZTY = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetCavityPZTY
		CavityPZTYLabel.Text = dblCavityPZTY.ToString

		intPumpPeakHoldStatus = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetPumpPeakHold

		If intPumpPeakHoldStatus = 0 Then
			PumpPeakHoldLabel.Text = "Off"
		Else
			PumpPeakHoldLabel.Text = "On"
		End If

		intPumpPZTMode = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetPumpPZTMode

		If intPumpPZTMode = 0 Then
			PumpPZTModeLabel.Text = "Auto"
		Else
			PumpPZTModeLabel.Text = "Manual"
		End If

		dblPumpPZTX = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetPumpPZTX
		PumpPZTXLabel.Text = dblPumpPZTX.ToString

		dblPumpPZTY = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetpumpPZTY
		PumpPZTYLabel.Text = dblPumpPZTY.ToString

		' Power tracking follows the same zero-is-off rule as the other flags.
		intPowerTrack = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetPowerTrack

		If intPowerTrack = 0 Then
			PowerTrackLabel.Text = "Off"
		Else
			PowerTrackLabel.Text = "On"
		End If

		' Numeric readings are shown with ToString in the current culture, with no rounding or
		' units added.
		intTuningMotorPosition = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetTuningMotorPosition
		TuningMotorPositionLabel.Text = intTuningMotorPosition.ToString

		dblAverageDiodeCurrent = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetAverageDiodeCurrent
		AverageDiodeCurrentLabel.Text = dblAverageDiodeCurrent.ToString

		Dim dblVanadateTemp As Double
		dblVanadateTemp = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetVanadateTemperature
		VanadateTemperatureLabel.Text = dblVanadateTemp.ToString

		Dim dblVanadateSetTemp As Double
		dblVanadateSetTemp = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetVanadateSetTemperature
		VanadateSetTemperatureLabel.Text = dblVanadateSetTemp.ToString

		Dim intVanadateTempServoDriveSetting As Integer
		intVanadateTempServoDriveSetting = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetVanadateTemperatureServoSetting
		VanadateTemperatureServoDriveSettingLabel.Text = intVanadateTempServoDriveSetting.ToString

		Dim intVanadateTempServoStatus As Integer
		intVanadateTempServoStatus = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetVanadateTemperatureServoStatus

		If intVanadateTempServoStatus = 0 Then
			VanadateTemperatureServoStatusLabel.Text = "Open"
		ElseIf intVanadateTempServoStatus = 1 Then
			VanadateTemperatureServoStatusLabel.Text = "Locked"
		ElseIf intVanadateTempServoStatus = 2 Then
			VanadateTemperatureServoStatusLabel.Text = "Seeking"
		Else
			VanadateTemperatureServoStatusLabel.Text = "Fault = " & intVanadateTempServoStatus.ToString
		End If

		dblLBOTemperature = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetLBOTemperature
		LBOTemperatureLabel.Text = dblLBOTemperature.ToString

		dblLBOSetTemperature = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetLBOSetTemperature
		LBOSetTemperatureLabel.Text = dblLBOSetTemperature.ToString

		intLBOTempServoSetting = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetLBOTemperatureServoSetting
		LBOTemperatureServoDriveSettingLabel.Text = intLBOTempServoSetting.ToString

		intLBOTempServoStatus = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetLBOTemperatureServoStatus

		If intLBOTempServoStatus = 0 Then
			LBOTemperatureServoStatusLabel.Text = "Open"
		ElseIf intLBOTempServoStatus = 1 Then
			LBOTemperatureServoStatusLabel.Text = "Locked"
		ElseIf intLBOTempServoStatus = 2 Then
			LBOTemperatureServoStatusLabel.Text = "Seeking"
		Else
			LBOTemperatureServoStatusLabel.Text = "Fault = " & intLBOTempServoStatus.ToString
		End If

		dblEtalonTemp = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetEtalonTemperature
		EtalonTemperatureLabel.Text = dblEtalonTemp.ToString

		dblEtalonSetTemp = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetEtalonSetTemperature
		EtalonSetTemperatureLabel.Text = dblEtalonSetTemp.ToString

		intEtalonTempServoSetting = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetEtalonTemperatureServoSetting
		EtalonTemperatureServoDriveSettingLabel.Text = intEtalonTempServoSetting.ToString

		intEtalonServoStatus = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetEtalonTemperatureServoStatus

		If intEtalonServoStatus = 0 Then
			EtalonTemperatureServoStatusLabel.Text = "Open"
		ElseIf intEtalonServoStatus = 1 Then
			EtalonTemperatureServoStatusLabel.Text = "Locked"
		ElseIf intEtalonServoStatus = 2 Then
			EtalonTemperatureServoStatusLabel.Text = "Seeking"
		Else
			EtalonTemperatureServoStatusLabel.Text = "Fault = " & intEtalonServoStatus.ToString
		End If

		dblPumpPowerSetpoint = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetPumpPowerSetpoint
		PumpPowerSetpointLabel.Text = dblPumpPowerSetpoint.ToString

		dblBasePlateTemperature = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetBasePlateTemperature
		BasePlateTemperatureLabel.Text = dblBasePlateTemperature.ToString

		intLightLoopServoStatus = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetLightLoopServoStatus

		If intLightLoopServoStatus = 0 Then
			LightLoopServoStatusLabel.Text = "Open"
		ElseIf intLightLoopServoStatus = 1 Then
			LightLoopServoStatusLabel.Text = "Locked"
		ElseIf intLightLoopServoStatus = 2 Then
			LightLoopServoStatusLabel.Text = "Seeking"
		Else
			LightLoopServoStatusLabel.Text = "Fault = " & intLightLoopServoStatus.ToString
		End If

		intHeadHours = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetHeadHours
		HeadHoursLabel.Text = intHeadHours.ToString

		' These two values are put into their labels as returned, without numeric conversion.
		PowerSupplySoftwareVersionLabel.Text = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetPowerSupplySoftwareVersion
		PowerSupplyIDLabel.Text = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetPowerSupplyID

		dblBatteryVoltage = TwoPhotonLaser.CoherentLaser(LaserSelectionComboBox.SelectedIndex).GetBatteryVoltage
		BatteryVoltageLabel.Text = dblBatteryVoltage.ToString

		' Polling resumes only after the last query. An exception from any query above skips this
		' line and leaves the timer stopped.
		StatusQueryTimer.Start()
	End Sub
End Class
