Option Strict Off
Option Explicit On 
Imports System
Imports System.Drawing
Imports System.Drawing.Image
Imports System.Windows.Forms
Imports System.IO.Ports
Imports NationalInstruments.VisaNS
Imports System.ComponentModel
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.StatusQueryTimer = New System.Windows.Forms.Timer(Me.components)
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.ChameleonPanel = New System.Windows.Forms.Panel
        Me.LabelParity = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.LabelStopBits = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.LabelDataBits = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.LabelBaudRate = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.LabelSerialPortNumber = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.BatteryVoltageLabel = New System.Windows.Forms.Label
        Me.Label68 = New System.Windows.Forms.Label
        Me.PowerSupplyIDLabel = New System.Windows.Forms.Label
        Me.Label67 = New System.Windows.Forms.Label
        Me.PowerSupplySoftwareVersionLabel = New System.Windows.Forms.Label
        Me.Label66 = New System.Windows.Forms.Label
        Me.HeadHoursLabel = New System.Windows.Forms.Label
        Me.Label65 = New System.Windows.Forms.Label
        Me.LightLoopServoStatusLabel = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.Diode2ServoDriveSettingLabel = New System.Windows.Forms.Label
        Me.Label64 = New System.Windows.Forms.Label
        Me.Diode1ServoDriveSettingLabel = New System.Windows.Forms.Label
        Me.Label61 = New System.Windows.Forms.Label
        Me.BasePlateTemperatureLabel = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.PumpPowerSetpointLabel = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.EtalonTemperatureServoStatusLabel = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.EtalonTemperatureServoDriveSettingLabel = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.EtalonSetTemperatureLabel = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.EtalonTemperatureLabel = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.LBOTemperatureServoStatusLabel = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.LBOTemperatureServoDriveSettingLabel = New System.Windows.Forms.Label
        Me.Label54 = New System.Windows.Forms.Label
        Me.LBOSetTemperatureLabel = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.LBOTemperatureLabel = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.VanadateTemperatureServoStatusLabel = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.VanadateTemperatureServoDriveSettingLabel = New System.Windows.Forms.Label
        Me.Label50 = New System.Windows.Forms.Label
        Me.VanadateSetTemperatureLabel = New System.Windows.Forms.Label
        Me.Label49 = New System.Windows.Forms.Label
        Me.VanadateTemperatureLabel = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.AverageDiodeCurrentLabel = New System.Windows.Forms.Label
        Me.Label47 = New System.Windows.Forms.Label
        Me.TuningMotorPositionLabel = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.PowerTrackLabel = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.ModeLockedLabel = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.PumpPZTModeLabel = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.PumpPZTYLabel = New System.Windows.Forms.Label
        Me.Label42 = New System.Windows.Forms.Label
        Me.PumpPZTXLabel = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.PumpPeakHoldLabel = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.CavityPZTModeLabel = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.CavityPZTYLabel = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.CavityPZTXLabel = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.CavityPeakHoldLabel = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Diode2VoltageLabel = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Diode2HoursLabel = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Diode2TempServoStatusLabel = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Diode2HeatSinkTempLabel = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Diode2SetTempLabel = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.Diode2TempLabel = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Diode2CurrentLabel = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Diode1VoltageLabel = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Diode1HoursLabel = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Diode1TempServoStatusLabel = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Diode1HeatSinkTempLabel = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Diode1SetTempLabel = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Diode1TempLabel = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Diode1CurrentLabel = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.ChameleonUpdateButton = New System.Windows.Forms.Button
        Me.Label17 = New System.Windows.Forms.Label
        Me.SearchModeLockingLabel = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.LBOHeaterStatusLabel = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.TuningMotorHomeStatusLabel = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.ChameleonHomeTuningMotorButton = New System.Windows.Forms.Button
        Me.FaultsTextBox = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.ChameleonChangeAndWaitWavelengthButton = New System.Windows.Forms.Button
        Me.ChangeAndWaitWavelengthValue = New System.Windows.Forms.NumericUpDown
        Me.WavelengthTuningStatusLabel = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.LaserPowerLabel = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.ChameleonShutterButton = New System.Windows.Forms.Button
        Me.KeySwitchStatusLabel = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.LaserStatusLabel = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.MaximumWavelengthLabel = New System.Windows.Forms.Label
        Me.MinimumWavelengthLabel = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.CurrentWavelengthLabel = New System.Windows.Forms.Label
        Me.DeviceLabel = New System.Windows.Forms.Label
        Me.ChameleonWavelengthScrollBar = New System.Windows.Forms.HScrollBar
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.MaiTaiPanel = New System.Windows.Forms.Panel
        Me.MaiTaiPumpLaserErrorCode = New System.Windows.Forms.Label
        Me.Label88 = New System.Windows.Forms.Label
        Me.MaiTaiDiode2Temperature = New System.Windows.Forms.Label
        Me.Label87 = New System.Windows.Forms.Label
        Me.MaiTaiDiode2Current = New System.Windows.Forms.Label
        Me.Label90 = New System.Windows.Forms.Label
        Me.MaiTaiDiode1Temperature = New System.Windows.Forms.Label
        Me.Label89 = New System.Windows.Forms.Label
        Me.MaiTaiDiode1Current = New System.Windows.Forms.Label
        Me.Label86 = New System.Windows.Forms.Label
        Me.MaiTaiPumpLaserSHGStatus = New System.Windows.Forms.Label
        Me.Label83 = New System.Windows.Forms.Label
        Me.MaiTaiPumpLaserPower = New System.Windows.Forms.Label
        Me.Label81 = New System.Windows.Forms.Label
        Me.MaiTaiPumpLaserCurrentPercent = New System.Windows.Forms.Label
        Me.Label79 = New System.Windows.Forms.Label
        Me.MaiTaiMode = New System.Windows.Forms.Label
        Me.Label77 = New System.Windows.Forms.Label
        Me.MaiTaiUpdateButton = New System.Windows.Forms.Button
        Me.Label73 = New System.Windows.Forms.Label
        Me.Label70 = New System.Windows.Forms.Label
        Me.MaiTaiOnOffButton = New System.Windows.Forms.Button
        Me.MaiTaiParity = New System.Windows.Forms.Label
        Me.Label76 = New System.Windows.Forms.Label
        Me.MaiTaiStopBits = New System.Windows.Forms.Label
        Me.Label78 = New System.Windows.Forms.Label
        Me.MaiTaiDataBits = New System.Windows.Forms.Label
        Me.Label80 = New System.Windows.Forms.Label
        Me.MaiTaiBaudRate = New System.Windows.Forms.Label
        Me.Label82 = New System.Windows.Forms.Label
        Me.MaiTaiSerialPortNumber = New System.Windows.Forms.Label
        Me.Label84 = New System.Windows.Forms.Label
        Me.Label85 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.MaiTaiChangeAndWaitWavelengthButton = New System.Windows.Forms.Button
        Me.MaiTaiChangeAndWaitWavelengthValue = New System.Windows.Forms.NumericUpDown
        Me.Label69 = New System.Windows.Forms.Label
        Me.MaiTaiLaserPowerLabel = New System.Windows.Forms.Label
        Me.Label71 = New System.Windows.Forms.Label
        Me.Label72 = New System.Windows.Forms.Label
        Me.MaiTaiShutterButton = New System.Windows.Forms.Button
        Me.MaiTaiMaximumWavelengthLabel = New System.Windows.Forms.Label
        Me.MaiTaiMinimumWavelengthLabel = New System.Windows.Forms.Label
        Me.Label75 = New System.Windows.Forms.Label
        Me.MaiTaiCurrentWavelengthLabel = New System.Windows.Forms.Label
        Me.MaiTaiLabel = New System.Windows.Forms.Label
        Me.MaiTaiWavelengthScrollBar = New System.Windows.Forms.HScrollBar
        Me.LaserSelectionComboBox = New System.Windows.Forms.ComboBox
        Me.Label74 = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.ChameleonPanel.SuspendLayout()
        CType(Me.ChangeAndWaitWavelengthValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.MaiTaiPanel.SuspendLayout()
        CType(Me.MaiTaiChangeAndWaitWavelengthValue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusQueryTimer
        '
        Me.StatusQueryTimer.Interval = 300
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(8, 56)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1096, 944)
        Me.TabControl1.TabIndex = 157
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ChameleonPanel)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(1088, 918)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Coherent Chameleon"
        '
        'ChameleonPanel
        '
        Me.ChameleonPanel.Controls.Add(Me.LabelParity)
        Me.ChameleonPanel.Controls.Add(Me.Label6)
        Me.ChameleonPanel.Controls.Add(Me.LabelStopBits)
        Me.ChameleonPanel.Controls.Add(Me.Label5)
        Me.ChameleonPanel.Controls.Add(Me.LabelDataBits)
        Me.ChameleonPanel.Controls.Add(Me.Label4)
        Me.ChameleonPanel.Controls.Add(Me.LabelBaudRate)
        Me.ChameleonPanel.Controls.Add(Me.Label3)
        Me.ChameleonPanel.Controls.Add(Me.LabelSerialPortNumber)
        Me.ChameleonPanel.Controls.Add(Me.Label2)
        Me.ChameleonPanel.Controls.Add(Me.Label1)
        Me.ChameleonPanel.Controls.Add(Me.BatteryVoltageLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label68)
        Me.ChameleonPanel.Controls.Add(Me.PowerSupplyIDLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label67)
        Me.ChameleonPanel.Controls.Add(Me.PowerSupplySoftwareVersionLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label66)
        Me.ChameleonPanel.Controls.Add(Me.HeadHoursLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label65)
        Me.ChameleonPanel.Controls.Add(Me.LightLoopServoStatusLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label63)
        Me.ChameleonPanel.Controls.Add(Me.Diode2ServoDriveSettingLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label64)
        Me.ChameleonPanel.Controls.Add(Me.Diode1ServoDriveSettingLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label61)
        Me.ChameleonPanel.Controls.Add(Me.BasePlateTemperatureLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label59)
        Me.ChameleonPanel.Controls.Add(Me.PumpPowerSetpointLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label55)
        Me.ChameleonPanel.Controls.Add(Me.EtalonTemperatureServoStatusLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label53)
        Me.ChameleonPanel.Controls.Add(Me.EtalonTemperatureServoDriveSettingLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label57)
        Me.ChameleonPanel.Controls.Add(Me.EtalonSetTemperatureLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label60)
        Me.ChameleonPanel.Controls.Add(Me.EtalonTemperatureLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label62)
        Me.ChameleonPanel.Controls.Add(Me.LBOTemperatureServoStatusLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label51)
        Me.ChameleonPanel.Controls.Add(Me.LBOTemperatureServoDriveSettingLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label54)
        Me.ChameleonPanel.Controls.Add(Me.LBOSetTemperatureLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label56)
        Me.ChameleonPanel.Controls.Add(Me.LBOTemperatureLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label58)
        Me.ChameleonPanel.Controls.Add(Me.VanadateTemperatureServoStatusLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label52)
        Me.ChameleonPanel.Controls.Add(Me.VanadateTemperatureServoDriveSettingLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label50)
        Me.ChameleonPanel.Controls.Add(Me.VanadateSetTemperatureLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label49)
        Me.ChameleonPanel.Controls.Add(Me.VanadateTemperatureLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label48)
        Me.ChameleonPanel.Controls.Add(Me.AverageDiodeCurrentLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label47)
        Me.ChameleonPanel.Controls.Add(Me.TuningMotorPositionLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label45)
        Me.ChameleonPanel.Controls.Add(Me.PowerTrackLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label43)
        Me.ChameleonPanel.Controls.Add(Me.ModeLockedLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label40)
        Me.ChameleonPanel.Controls.Add(Me.PumpPZTModeLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label38)
        Me.ChameleonPanel.Controls.Add(Me.PumpPZTYLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label42)
        Me.ChameleonPanel.Controls.Add(Me.PumpPZTXLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label44)
        Me.ChameleonPanel.Controls.Add(Me.PumpPeakHoldLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label46)
        Me.ChameleonPanel.Controls.Add(Me.CavityPZTModeLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label36)
        Me.ChameleonPanel.Controls.Add(Me.CavityPZTYLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label34)
        Me.ChameleonPanel.Controls.Add(Me.CavityPZTXLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label32)
        Me.ChameleonPanel.Controls.Add(Me.CavityPeakHoldLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label30)
        Me.ChameleonPanel.Controls.Add(Me.Diode2VoltageLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label29)
        Me.ChameleonPanel.Controls.Add(Me.Diode2HoursLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label31)
        Me.ChameleonPanel.Controls.Add(Me.Diode2TempServoStatusLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label33)
        Me.ChameleonPanel.Controls.Add(Me.Diode2HeatSinkTempLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label35)
        Me.ChameleonPanel.Controls.Add(Me.Diode2SetTempLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label37)
        Me.ChameleonPanel.Controls.Add(Me.Diode2TempLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label39)
        Me.ChameleonPanel.Controls.Add(Me.Diode2CurrentLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label41)
        Me.ChameleonPanel.Controls.Add(Me.Diode1VoltageLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label28)
        Me.ChameleonPanel.Controls.Add(Me.Diode1HoursLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label27)
        Me.ChameleonPanel.Controls.Add(Me.Diode1TempServoStatusLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label26)
        Me.ChameleonPanel.Controls.Add(Me.Diode1HeatSinkTempLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label25)
        Me.ChameleonPanel.Controls.Add(Me.Diode1SetTempLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label24)
        Me.ChameleonPanel.Controls.Add(Me.Diode1TempLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label23)
        Me.ChameleonPanel.Controls.Add(Me.Diode1CurrentLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label22)
        Me.ChameleonPanel.Controls.Add(Me.ChameleonUpdateButton)
        Me.ChameleonPanel.Controls.Add(Me.Label17)
        Me.ChameleonPanel.Controls.Add(Me.SearchModeLockingLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label20)
        Me.ChameleonPanel.Controls.Add(Me.LBOHeaterStatusLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label19)
        Me.ChameleonPanel.Controls.Add(Me.TuningMotorHomeStatusLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label18)
        Me.ChameleonPanel.Controls.Add(Me.ChameleonHomeTuningMotorButton)
        Me.ChameleonPanel.Controls.Add(Me.FaultsTextBox)
        Me.ChameleonPanel.Controls.Add(Me.Label16)
        Me.ChameleonPanel.Controls.Add(Me.Label14)
        Me.ChameleonPanel.Controls.Add(Me.ChameleonChangeAndWaitWavelengthButton)
        Me.ChameleonPanel.Controls.Add(Me.ChangeAndWaitWavelengthValue)
        Me.ChameleonPanel.Controls.Add(Me.WavelengthTuningStatusLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label15)
        Me.ChameleonPanel.Controls.Add(Me.Label13)
        Me.ChameleonPanel.Controls.Add(Me.LaserPowerLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label12)
        Me.ChameleonPanel.Controls.Add(Me.Label10)
        Me.ChameleonPanel.Controls.Add(Me.ChameleonShutterButton)
        Me.ChameleonPanel.Controls.Add(Me.KeySwitchStatusLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label11)
        Me.ChameleonPanel.Controls.Add(Me.LaserStatusLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label9)
        Me.ChameleonPanel.Controls.Add(Me.Label8)
        Me.ChameleonPanel.Controls.Add(Me.MaximumWavelengthLabel)
        Me.ChameleonPanel.Controls.Add(Me.MinimumWavelengthLabel)
        Me.ChameleonPanel.Controls.Add(Me.Label7)
        Me.ChameleonPanel.Controls.Add(Me.CurrentWavelengthLabel)
        Me.ChameleonPanel.Controls.Add(Me.DeviceLabel)
        Me.ChameleonPanel.Controls.Add(Me.ChameleonWavelengthScrollBar)
        Me.ChameleonPanel.Location = New System.Drawing.Point(8, 8)
        Me.ChameleonPanel.Name = "ChameleonPanel"
        Me.ChameleonPanel.Size = New System.Drawing.Size(1072, 896)
        Me.ChameleonPanel.TabIndex = 259
        '
        'LabelParity
        '
        Me.LabelParity.Location = New System.Drawing.Point(952, 472)
        Me.LabelParity.Name = "LabelParity"
        Me.LabelParity.Size = New System.Drawing.Size(80, 16)
        Me.LabelParity.TabIndex = 371
        Me.LabelParity.Text = "None"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(808, 472)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 16)
        Me.Label6.TabIndex = 370
        Me.Label6.Text = "Parity"
        '
        'LabelStopBits
        '
        Me.LabelStopBits.Location = New System.Drawing.Point(952, 456)
        Me.LabelStopBits.Name = "LabelStopBits"
        Me.LabelStopBits.Size = New System.Drawing.Size(80, 16)
        Me.LabelStopBits.TabIndex = 369
        Me.LabelStopBits.Text = "0"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(808, 456)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 16)
        Me.Label5.TabIndex = 368
        Me.Label5.Text = "Stop Bits"
        '
        'LabelDataBits
        '
        Me.LabelDataBits.Location = New System.Drawing.Point(952, 440)
        Me.LabelDataBits.Name = "LabelDataBits"
        Me.LabelDataBits.Size = New System.Drawing.Size(80, 16)
        Me.LabelDataBits.TabIndex = 367
        Me.LabelDataBits.Text = "0"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(808, 440)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 16)
        Me.Label4.TabIndex = 366
        Me.Label4.Text = "Data Bits"
        '
        'LabelBaudRate
        '
        Me.LabelBaudRate.Location = New System.Drawing.Point(952, 424)
        Me.LabelBaudRate.Name = "LabelBaudRate"
        Me.LabelBaudRate.Size = New System.Drawing.Size(80, 16)
        Me.LabelBaudRate.TabIndex = 365
        Me.LabelBaudRate.Text = "9600"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(808, 424)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 16)
        Me.Label3.TabIndex = 364
        Me.Label3.Text = "Baud Rate"
        '
        'LabelSerialPortNumber
        '
        Me.LabelSerialPortNumber.Location = New System.Drawing.Point(952, 408)
        Me.LabelSerialPortNumber.Name = "LabelSerialPortNumber"
        Me.LabelSerialPortNumber.Size = New System.Drawing.Size(80, 16)
        Me.LabelSerialPortNumber.TabIndex = 363
        Me.LabelSerialPortNumber.Text = "0"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(808, 408)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 16)
        Me.Label2.TabIndex = 362
        Me.Label2.Text = "Serial Port Number"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(792, 384)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(184, 24)
        Me.Label1.TabIndex = 361
        Me.Label1.Text = "Serial Port Parameters"
        '
        'BatteryVoltageLabel
        '
        Me.BatteryVoltageLabel.Location = New System.Drawing.Point(240, 792)
        Me.BatteryVoltageLabel.Name = "BatteryVoltageLabel"
        Me.BatteryVoltageLabel.Size = New System.Drawing.Size(104, 16)
        Me.BatteryVoltageLabel.TabIndex = 360
        Me.BatteryVoltageLabel.Text = "0"
        '
        'Label68
        '
        Me.Label68.Location = New System.Drawing.Point(16, 792)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(216, 16)
        Me.Label68.TabIndex = 359
        Me.Label68.Text = "Battery Voltage (volts)"
        '
        'PowerSupplyIDLabel
        '
        Me.PowerSupplyIDLabel.Location = New System.Drawing.Point(240, 776)
        Me.PowerSupplyIDLabel.Name = "PowerSupplyIDLabel"
        Me.PowerSupplyIDLabel.Size = New System.Drawing.Size(104, 16)
        Me.PowerSupplyIDLabel.TabIndex = 358
        Me.PowerSupplyIDLabel.Text = "0"
        '
        'Label67
        '
        Me.Label67.Location = New System.Drawing.Point(16, 776)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(216, 16)
        Me.Label67.TabIndex = 357
        Me.Label67.Text = "Power Supply ID"
        '
        'PowerSupplySoftwareVersionLabel
        '
        Me.PowerSupplySoftwareVersionLabel.Location = New System.Drawing.Point(240, 760)
        Me.PowerSupplySoftwareVersionLabel.Name = "PowerSupplySoftwareVersionLabel"
        Me.PowerSupplySoftwareVersionLabel.Size = New System.Drawing.Size(104, 16)
        Me.PowerSupplySoftwareVersionLabel.TabIndex = 356
        Me.PowerSupplySoftwareVersionLabel.Text = "0"
        '
        'Label66
        '
        Me.Label66.Location = New System.Drawing.Point(16, 760)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(216, 16)
        Me.Label66.TabIndex = 355
        Me.Label66.Text = "Power Supply Software Version"
        '
        'HeadHoursLabel
        '
        Me.HeadHoursLabel.Location = New System.Drawing.Point(240, 744)
        Me.HeadHoursLabel.Name = "HeadHoursLabel"
        Me.HeadHoursLabel.Size = New System.Drawing.Size(104, 16)
        Me.HeadHoursLabel.TabIndex = 354
        Me.HeadHoursLabel.Text = "0"
        '
        'Label65
        '
        Me.Label65.Location = New System.Drawing.Point(16, 744)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(216, 16)
        Me.Label65.TabIndex = 353
        Me.Label65.Text = "Head Hours"
        '
        'LightLoopServoStatusLabel
        '
        Me.LightLoopServoStatusLabel.Location = New System.Drawing.Point(240, 728)
        Me.LightLoopServoStatusLabel.Name = "LightLoopServoStatusLabel"
        Me.LightLoopServoStatusLabel.Size = New System.Drawing.Size(104, 16)
        Me.LightLoopServoStatusLabel.TabIndex = 352
        Me.LightLoopServoStatusLabel.Text = "0"
        '
        'Label63
        '
        Me.Label63.Location = New System.Drawing.Point(16, 728)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(216, 16)
        Me.Label63.TabIndex = 351
        Me.Label63.Text = "Light Loop Servo Status"
        '
        'Diode2ServoDriveSettingLabel
        '
        Me.Diode2ServoDriveSettingLabel.Location = New System.Drawing.Point(616, 536)
        Me.Diode2ServoDriveSettingLabel.Name = "Diode2ServoDriveSettingLabel"
        Me.Diode2ServoDriveSettingLabel.Size = New System.Drawing.Size(104, 16)
        Me.Diode2ServoDriveSettingLabel.TabIndex = 350
        Me.Diode2ServoDriveSettingLabel.Text = "0"
        '
        'Label64
        '
        Me.Label64.Location = New System.Drawing.Point(392, 536)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(216, 16)
        Me.Label64.TabIndex = 349
        Me.Label64.Text = "Diode 2 Servo Drive Setting"
        '
        'Diode1ServoDriveSettingLabel
        '
        Me.Diode1ServoDriveSettingLabel.Location = New System.Drawing.Point(240, 536)
        Me.Diode1ServoDriveSettingLabel.Name = "Diode1ServoDriveSettingLabel"
        Me.Diode1ServoDriveSettingLabel.Size = New System.Drawing.Size(104, 16)
        Me.Diode1ServoDriveSettingLabel.TabIndex = 348
        Me.Diode1ServoDriveSettingLabel.Text = "0"
        '
        'Label61
        '
        Me.Label61.Location = New System.Drawing.Point(16, 536)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(216, 16)
        Me.Label61.TabIndex = 347
        Me.Label61.Text = "Diode 1 Servo Drive Setting"
        '
        'BasePlateTemperatureLabel
        '
        Me.BasePlateTemperatureLabel.Location = New System.Drawing.Point(240, 712)
        Me.BasePlateTemperatureLabel.Name = "BasePlateTemperatureLabel"
        Me.BasePlateTemperatureLabel.Size = New System.Drawing.Size(104, 16)
        Me.BasePlateTemperatureLabel.TabIndex = 346
        Me.BasePlateTemperatureLabel.Text = "0"
        '
        'Label59
        '
        Me.Label59.Location = New System.Drawing.Point(16, 712)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(216, 16)
        Me.Label59.TabIndex = 345
        Me.Label59.Text = "Baseplate Temperature (Celcius)"
        '
        'PumpPowerSetpointLabel
        '
        Me.PumpPowerSetpointLabel.Location = New System.Drawing.Point(240, 696)
        Me.PumpPowerSetpointLabel.Name = "PumpPowerSetpointLabel"
        Me.PumpPowerSetpointLabel.Size = New System.Drawing.Size(104, 16)
        Me.PumpPowerSetpointLabel.TabIndex = 344
        Me.PumpPowerSetpointLabel.Text = "0"
        '
        'Label55
        '
        Me.Label55.Location = New System.Drawing.Point(16, 696)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(216, 16)
        Me.Label55.TabIndex = 343
        Me.Label55.Text = "Pump Power Setpoint"
        '
        'EtalonTemperatureServoStatusLabel
        '
        Me.EtalonTemperatureServoStatusLabel.Location = New System.Drawing.Point(616, 856)
        Me.EtalonTemperatureServoStatusLabel.Name = "EtalonTemperatureServoStatusLabel"
        Me.EtalonTemperatureServoStatusLabel.Size = New System.Drawing.Size(104, 16)
        Me.EtalonTemperatureServoStatusLabel.TabIndex = 342
        Me.EtalonTemperatureServoStatusLabel.Text = "0"
        '
        'Label53
        '
        Me.Label53.Location = New System.Drawing.Point(392, 856)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(216, 16)
        Me.Label53.TabIndex = 341
        Me.Label53.Text = "Etalon Temperature Servo Status"
        '
        'EtalonTemperatureServoDriveSettingLabel
        '
        Me.EtalonTemperatureServoDriveSettingLabel.Location = New System.Drawing.Point(616, 840)
        Me.EtalonTemperatureServoDriveSettingLabel.Name = "EtalonTemperatureServoDriveSettingLabel"
        Me.EtalonTemperatureServoDriveSettingLabel.Size = New System.Drawing.Size(104, 16)
        Me.EtalonTemperatureServoDriveSettingLabel.TabIndex = 340
        Me.EtalonTemperatureServoDriveSettingLabel.Text = "0"
        '
        'Label57
        '
        Me.Label57.Location = New System.Drawing.Point(392, 840)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(224, 16)
        Me.Label57.TabIndex = 339
        Me.Label57.Text = "Etalon Temperature Servo Drive Setting"
        '
        'EtalonSetTemperatureLabel
        '
        Me.EtalonSetTemperatureLabel.Location = New System.Drawing.Point(616, 824)
        Me.EtalonSetTemperatureLabel.Name = "EtalonSetTemperatureLabel"
        Me.EtalonSetTemperatureLabel.Size = New System.Drawing.Size(104, 16)
        Me.EtalonSetTemperatureLabel.TabIndex = 338
        Me.EtalonSetTemperatureLabel.Text = "0"
        '
        'Label60
        '
        Me.Label60.Location = New System.Drawing.Point(392, 824)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(216, 16)
        Me.Label60.TabIndex = 337
        Me.Label60.Text = "Etalon Set Temperature (Celcius)"
        '
        'EtalonTemperatureLabel
        '
        Me.EtalonTemperatureLabel.Location = New System.Drawing.Point(616, 808)
        Me.EtalonTemperatureLabel.Name = "EtalonTemperatureLabel"
        Me.EtalonTemperatureLabel.Size = New System.Drawing.Size(104, 16)
        Me.EtalonTemperatureLabel.TabIndex = 336
        Me.EtalonTemperatureLabel.Text = "0"
        '
        'Label62
        '
        Me.Label62.Location = New System.Drawing.Point(392, 808)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(216, 16)
        Me.Label62.TabIndex = 335
        Me.Label62.Text = "Etalon Temperature (Celcius)"
        '
        'LBOTemperatureServoStatusLabel
        '
        Me.LBOTemperatureServoStatusLabel.Location = New System.Drawing.Point(616, 776)
        Me.LBOTemperatureServoStatusLabel.Name = "LBOTemperatureServoStatusLabel"
        Me.LBOTemperatureServoStatusLabel.Size = New System.Drawing.Size(104, 16)
        Me.LBOTemperatureServoStatusLabel.TabIndex = 334
        Me.LBOTemperatureServoStatusLabel.Text = "0"
        '
        'Label51
        '
        Me.Label51.Location = New System.Drawing.Point(392, 776)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(216, 16)
        Me.Label51.TabIndex = 333
        Me.Label51.Text = "LBO Temperature Servo Status"
        '
        'LBOTemperatureServoDriveSettingLabel
        '
        Me.LBOTemperatureServoDriveSettingLabel.Location = New System.Drawing.Point(616, 760)
        Me.LBOTemperatureServoDriveSettingLabel.Name = "LBOTemperatureServoDriveSettingLabel"
        Me.LBOTemperatureServoDriveSettingLabel.Size = New System.Drawing.Size(104, 16)
        Me.LBOTemperatureServoDriveSettingLabel.TabIndex = 332
        Me.LBOTemperatureServoDriveSettingLabel.Text = "0"
        '
        'Label54
        '
        Me.Label54.Location = New System.Drawing.Point(392, 760)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(224, 16)
        Me.Label54.TabIndex = 331
        Me.Label54.Text = "LBO Temperature Servo Drive Setting"
        '
        'LBOSetTemperatureLabel
        '
        Me.LBOSetTemperatureLabel.Location = New System.Drawing.Point(616, 744)
        Me.LBOSetTemperatureLabel.Name = "LBOSetTemperatureLabel"
        Me.LBOSetTemperatureLabel.Size = New System.Drawing.Size(104, 16)
        Me.LBOSetTemperatureLabel.TabIndex = 330
        Me.LBOSetTemperatureLabel.Text = "0"
        '
        'Label56
        '
        Me.Label56.Location = New System.Drawing.Point(392, 744)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(216, 16)
        Me.Label56.TabIndex = 329
        Me.Label56.Text = "LBO Set Temperature (Celcius)"
        '
        'LBOTemperatureLabel
        '
        Me.LBOTemperatureLabel.Location = New System.Drawing.Point(616, 728)
        Me.LBOTemperatureLabel.Name = "LBOTemperatureLabel"
        Me.LBOTemperatureLabel.Size = New System.Drawing.Size(104, 16)
        Me.LBOTemperatureLabel.TabIndex = 328
        Me.LBOTemperatureLabel.Text = "0"
        '
        'Label58
        '
        Me.Label58.Location = New System.Drawing.Point(392, 728)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(216, 16)
        Me.Label58.TabIndex = 327
        Me.Label58.Text = "LBO Temperature (Celcius)"
        '
        'VanadateTemperatureServoStatusLabel
        '
        Me.VanadateTemperatureServoStatusLabel.Location = New System.Drawing.Point(616, 696)
        Me.VanadateTemperatureServoStatusLabel.Name = "VanadateTemperatureServoStatusLabel"
        Me.VanadateTemperatureServoStatusLabel.Size = New System.Drawing.Size(104, 16)
        Me.VanadateTemperatureServoStatusLabel.TabIndex = 326
        Me.VanadateTemperatureServoStatusLabel.Text = "0"
        '
        'Label52
        '
        Me.Label52.Location = New System.Drawing.Point(392, 696)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(216, 16)
        Me.Label52.TabIndex = 325
        Me.Label52.Text = "Vanadate Temperature Servo Status"
        '
        'VanadateTemperatureServoDriveSettingLabel
        '
        Me.VanadateTemperatureServoDriveSettingLabel.Location = New System.Drawing.Point(616, 680)
        Me.VanadateTemperatureServoDriveSettingLabel.Name = "VanadateTemperatureServoDriveSettingLabel"
        Me.VanadateTemperatureServoDriveSettingLabel.Size = New System.Drawing.Size(104, 16)
        Me.VanadateTemperatureServoDriveSettingLabel.TabIndex = 324
        Me.VanadateTemperatureServoDriveSettingLabel.Text = "0"
        '
        'Label50
        '
        Me.Label50.Location = New System.Drawing.Point(392, 680)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(224, 16)
        Me.Label50.TabIndex = 323
        Me.Label50.Text = "Vanadate Temperature Servo Drive Setting"
        '
        'VanadateSetTemperatureLabel
        '
        Me.VanadateSetTemperatureLabel.Location = New System.Drawing.Point(616, 664)
        Me.VanadateSetTemperatureLabel.Name = "VanadateSetTemperatureLabel"
        Me.VanadateSetTemperatureLabel.Size = New System.Drawing.Size(104, 16)
        Me.VanadateSetTemperatureLabel.TabIndex = 322
        Me.VanadateSetTemperatureLabel.Text = "0"
        '
        'Label49
        '
        Me.Label49.Location = New System.Drawing.Point(392, 664)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(216, 16)
        Me.Label49.TabIndex = 321
        Me.Label49.Text = "Vanadate Set Temperature (Celcius)"
        '
        'VanadateTemperatureLabel
        '
        Me.VanadateTemperatureLabel.Location = New System.Drawing.Point(616, 648)
        Me.VanadateTemperatureLabel.Name = "VanadateTemperatureLabel"
        Me.VanadateTemperatureLabel.Size = New System.Drawing.Size(104, 16)
        Me.VanadateTemperatureLabel.TabIndex = 320
        Me.VanadateTemperatureLabel.Text = "0"
        '
        'Label48
        '
        Me.Label48.Location = New System.Drawing.Point(392, 648)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(216, 16)
        Me.Label48.TabIndex = 319
        Me.Label48.Text = "Vanadate Temperature (Celcius)"
        '
        'AverageDiodeCurrentLabel
        '
        Me.AverageDiodeCurrentLabel.Location = New System.Drawing.Point(240, 680)
        Me.AverageDiodeCurrentLabel.Name = "AverageDiodeCurrentLabel"
        Me.AverageDiodeCurrentLabel.Size = New System.Drawing.Size(104, 16)
        Me.AverageDiodeCurrentLabel.TabIndex = 318
        Me.AverageDiodeCurrentLabel.Text = "0"
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(16, 680)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(216, 16)
        Me.Label47.TabIndex = 317
        Me.Label47.Text = "Average Diode Current (amps)"
        '
        'TuningMotorPositionLabel
        '
        Me.TuningMotorPositionLabel.Location = New System.Drawing.Point(240, 664)
        Me.TuningMotorPositionLabel.Name = "TuningMotorPositionLabel"
        Me.TuningMotorPositionLabel.Size = New System.Drawing.Size(104, 16)
        Me.TuningMotorPositionLabel.TabIndex = 316
        Me.TuningMotorPositionLabel.Text = "0"
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(16, 664)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(216, 16)
        Me.Label45.TabIndex = 315
        Me.Label45.Text = "Tuning Motor Position (steps)"
        '
        'PowerTrackLabel
        '
        Me.PowerTrackLabel.Location = New System.Drawing.Point(240, 648)
        Me.PowerTrackLabel.Name = "PowerTrackLabel"
        Me.PowerTrackLabel.Size = New System.Drawing.Size(104, 16)
        Me.PowerTrackLabel.TabIndex = 314
        Me.PowerTrackLabel.Text = "0"
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(16, 648)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(216, 16)
        Me.Label43.TabIndex = 313
        Me.Label43.Text = "Power Track"
        '
        'ModeLockedLabel
        '
        Me.ModeLockedLabel.Location = New System.Drawing.Point(240, 856)
        Me.ModeLockedLabel.Name = "ModeLockedLabel"
        Me.ModeLockedLabel.Size = New System.Drawing.Size(104, 16)
        Me.ModeLockedLabel.TabIndex = 312
        Me.ModeLockedLabel.Text = "0"
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(16, 856)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(216, 16)
        Me.Label40.TabIndex = 311
        Me.Label40.Text = "Mode Locked"
        '
        'PumpPZTModeLabel
        '
        Me.PumpPZTModeLabel.Location = New System.Drawing.Point(616, 584)
        Me.PumpPZTModeLabel.Name = "PumpPZTModeLabel"
        Me.PumpPZTModeLabel.Size = New System.Drawing.Size(104, 16)
        Me.PumpPZTModeLabel.TabIndex = 310
        Me.PumpPZTModeLabel.Text = "Auto"
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(392, 584)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(216, 16)
        Me.Label38.TabIndex = 309
        Me.Label38.Text = "Pump PZT Mode"
        '
        'PumpPZTYLabel
        '
        Me.PumpPZTYLabel.Location = New System.Drawing.Point(616, 616)
        Me.PumpPZTYLabel.Name = "PumpPZTYLabel"
        Me.PumpPZTYLabel.Size = New System.Drawing.Size(104, 16)
        Me.PumpPZTYLabel.TabIndex = 308
        Me.PumpPZTYLabel.Text = "0"
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(392, 616)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(216, 16)
        Me.Label42.TabIndex = 307
        Me.Label42.Text = "Pump PZT Y (volts)"
        '
        'PumpPZTXLabel
        '
        Me.PumpPZTXLabel.Location = New System.Drawing.Point(616, 600)
        Me.PumpPZTXLabel.Name = "PumpPZTXLabel"
        Me.PumpPZTXLabel.Size = New System.Drawing.Size(104, 16)
        Me.PumpPZTXLabel.TabIndex = 306
        Me.PumpPZTXLabel.Text = "0"
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(392, 600)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(216, 16)
        Me.Label44.TabIndex = 305
        Me.Label44.Text = "Pump PZT X (volts)"
        '
        'PumpPeakHoldLabel
        '
        Me.PumpPeakHoldLabel.Location = New System.Drawing.Point(616, 568)
        Me.PumpPeakHoldLabel.Name = "PumpPeakHoldLabel"
        Me.PumpPeakHoldLabel.Size = New System.Drawing.Size(104, 16)
        Me.PumpPeakHoldLabel.TabIndex = 304
        Me.PumpPeakHoldLabel.Text = "On"
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(392, 568)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(216, 16)
        Me.Label46.TabIndex = 303
        Me.Label46.Text = "Pump Peak Hold"
        '
        'CavityPZTModeLabel
        '
        Me.CavityPZTModeLabel.Location = New System.Drawing.Point(240, 584)
        Me.CavityPZTModeLabel.Name = "CavityPZTModeLabel"
        Me.CavityPZTModeLabel.Size = New System.Drawing.Size(104, 16)
        Me.CavityPZTModeLabel.TabIndex = 302
        Me.CavityPZTModeLabel.Text = "Auto"
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(16, 584)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(216, 16)
        Me.Label36.TabIndex = 301
        Me.Label36.Text = "Cavity PZT Mode"
        '
        'CavityPZTYLabel
        '
        Me.CavityPZTYLabel.Location = New System.Drawing.Point(240, 616)
        Me.CavityPZTYLabel.Name = "CavityPZTYLabel"
        Me.CavityPZTYLabel.Size = New System.Drawing.Size(104, 16)
        Me.CavityPZTYLabel.TabIndex = 300
        Me.CavityPZTYLabel.Text = "0"
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(16, 616)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(216, 16)
        Me.Label34.TabIndex = 299
        Me.Label34.Text = "Cavity PZT Y (volts)"
        '
        'CavityPZTXLabel
        '
        Me.CavityPZTXLabel.Location = New System.Drawing.Point(240, 600)
        Me.CavityPZTXLabel.Name = "CavityPZTXLabel"
        Me.CavityPZTXLabel.Size = New System.Drawing.Size(104, 16)
        Me.CavityPZTXLabel.TabIndex = 298
        Me.CavityPZTXLabel.Text = "0"
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(16, 600)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(216, 16)
        Me.Label32.TabIndex = 297
        Me.Label32.Text = "Cavity PZT X (volts)"
        '
        'CavityPeakHoldLabel
        '
        Me.CavityPeakHoldLabel.Location = New System.Drawing.Point(240, 568)
        Me.CavityPeakHoldLabel.Name = "CavityPeakHoldLabel"
        Me.CavityPeakHoldLabel.Size = New System.Drawing.Size(104, 16)
        Me.CavityPeakHoldLabel.TabIndex = 296
        Me.CavityPeakHoldLabel.Text = "On"
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(16, 568)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(216, 16)
        Me.Label30.TabIndex = 295
        Me.Label30.Text = "Cavity Peak Hold"
        '
        'Diode2VoltageLabel
        '
        Me.Diode2VoltageLabel.Location = New System.Drawing.Point(616, 520)
        Me.Diode2VoltageLabel.Name = "Diode2VoltageLabel"
        Me.Diode2VoltageLabel.Size = New System.Drawing.Size(104, 16)
        Me.Diode2VoltageLabel.TabIndex = 294
        Me.Diode2VoltageLabel.Text = "0"
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(392, 520)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(216, 16)
        Me.Label29.TabIndex = 293
        Me.Label29.Text = "Diode 2 Voltage (volts)"
        '
        'Diode2HoursLabel
        '
        Me.Diode2HoursLabel.Location = New System.Drawing.Point(616, 504)
        Me.Diode2HoursLabel.Name = "Diode2HoursLabel"
        Me.Diode2HoursLabel.Size = New System.Drawing.Size(104, 16)
        Me.Diode2HoursLabel.TabIndex = 292
        Me.Diode2HoursLabel.Text = "0"
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(392, 504)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(216, 16)
        Me.Label31.TabIndex = 291
        Me.Label31.Text = "Diode 2 Hours"
        '
        'Diode2TempServoStatusLabel
        '
        Me.Diode2TempServoStatusLabel.Location = New System.Drawing.Point(616, 488)
        Me.Diode2TempServoStatusLabel.Name = "Diode2TempServoStatusLabel"
        Me.Diode2TempServoStatusLabel.Size = New System.Drawing.Size(104, 16)
        Me.Diode2TempServoStatusLabel.TabIndex = 290
        Me.Diode2TempServoStatusLabel.Text = "0"
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(392, 488)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(216, 16)
        Me.Label33.TabIndex = 289
        Me.Label33.Text = "Diode 2 Temperature Servo Status"
        '
        'Diode2HeatSinkTempLabel
        '
        Me.Diode2HeatSinkTempLabel.Location = New System.Drawing.Point(616, 472)
        Me.Diode2HeatSinkTempLabel.Name = "Diode2HeatSinkTempLabel"
        Me.Diode2HeatSinkTempLabel.Size = New System.Drawing.Size(104, 16)
        Me.Diode2HeatSinkTempLabel.TabIndex = 288
        Me.Diode2HeatSinkTempLabel.Text = "0"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(392, 472)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(216, 16)
        Me.Label35.TabIndex = 287
        Me.Label35.Text = "Diode 2 Heat Sink Temperature (Celcius)"
        '
        'Diode2SetTempLabel
        '
        Me.Diode2SetTempLabel.Location = New System.Drawing.Point(616, 456)
        Me.Diode2SetTempLabel.Name = "Diode2SetTempLabel"
        Me.Diode2SetTempLabel.Size = New System.Drawing.Size(104, 16)
        Me.Diode2SetTempLabel.TabIndex = 286
        Me.Diode2SetTempLabel.Text = "0"
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(392, 456)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(216, 16)
        Me.Label37.TabIndex = 285
        Me.Label37.Text = "Diode 2 Set Temperature (Celcius)"
        '
        'Diode2TempLabel
        '
        Me.Diode2TempLabel.Location = New System.Drawing.Point(616, 440)
        Me.Diode2TempLabel.Name = "Diode2TempLabel"
        Me.Diode2TempLabel.Size = New System.Drawing.Size(104, 16)
        Me.Diode2TempLabel.TabIndex = 284
        Me.Diode2TempLabel.Text = "0"
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(392, 440)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(216, 16)
        Me.Label39.TabIndex = 283
        Me.Label39.Text = "Diode 2 Temperature  (Celcius)"
        '
        'Diode2CurrentLabel
        '
        Me.Diode2CurrentLabel.Location = New System.Drawing.Point(616, 424)
        Me.Diode2CurrentLabel.Name = "Diode2CurrentLabel"
        Me.Diode2CurrentLabel.Size = New System.Drawing.Size(104, 16)
        Me.Diode2CurrentLabel.TabIndex = 282
        Me.Diode2CurrentLabel.Text = "0"
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(392, 424)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(216, 16)
        Me.Label41.TabIndex = 281
        Me.Label41.Text = "Diode 2 Current (amps)"
        '
        'Diode1VoltageLabel
        '
        Me.Diode1VoltageLabel.Location = New System.Drawing.Point(240, 520)
        Me.Diode1VoltageLabel.Name = "Diode1VoltageLabel"
        Me.Diode1VoltageLabel.Size = New System.Drawing.Size(104, 16)
        Me.Diode1VoltageLabel.TabIndex = 280
        Me.Diode1VoltageLabel.Text = "0"
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(16, 520)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(216, 16)
        Me.Label28.TabIndex = 279
        Me.Label28.Text = "Diode 1 Voltage (volts)"
        '
        'Diode1HoursLabel
        '
        Me.Diode1HoursLabel.Location = New System.Drawing.Point(240, 504)
        Me.Diode1HoursLabel.Name = "Diode1HoursLabel"
        Me.Diode1HoursLabel.Size = New System.Drawing.Size(104, 16)
        Me.Diode1HoursLabel.TabIndex = 278
        Me.Diode1HoursLabel.Text = "0"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(16, 504)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(216, 16)
        Me.Label27.TabIndex = 277
        Me.Label27.Text = "Diode 1 Hours"
        '
        'Diode1TempServoStatusLabel
        '
        Me.Diode1TempServoStatusLabel.Location = New System.Drawing.Point(240, 488)
        Me.Diode1TempServoStatusLabel.Name = "Diode1TempServoStatusLabel"
        Me.Diode1TempServoStatusLabel.Size = New System.Drawing.Size(104, 16)
        Me.Diode1TempServoStatusLabel.TabIndex = 276
        Me.Diode1TempServoStatusLabel.Text = "0"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(16, 488)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(216, 16)
        Me.Label26.TabIndex = 275
        Me.Label26.Text = "Diode 1 Temperature Servo Status"
        '
        'Diode1HeatSinkTempLabel
        '
        Me.Diode1HeatSinkTempLabel.Location = New System.Drawing.Point(240, 472)
        Me.Diode1HeatSinkTempLabel.Name = "Diode1HeatSinkTempLabel"
        Me.Diode1HeatSinkTempLabel.Size = New System.Drawing.Size(104, 16)
        Me.Diode1HeatSinkTempLabel.TabIndex = 274
        Me.Diode1HeatSinkTempLabel.Text = "0"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(16, 472)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(216, 16)
        Me.Label25.TabIndex = 273
        Me.Label25.Text = "Diode 1 Heat Sink Temperature (Celcius)"
        '
        'Diode1SetTempLabel
        '
        Me.Diode1SetTempLabel.Location = New System.Drawing.Point(240, 456)
        Me.Diode1SetTempLabel.Name = "Diode1SetTempLabel"
        Me.Diode1SetTempLabel.Size = New System.Drawing.Size(104, 16)
        Me.Diode1SetTempLabel.TabIndex = 272
        Me.Diode1SetTempLabel.Text = "0"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(16, 456)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(216, 16)
        Me.Label24.TabIndex = 271
        Me.Label24.Text = "Diode 1 Set Temperature (Celcius)"
        '
        'Diode1TempLabel
        '
        Me.Diode1TempLabel.Location = New System.Drawing.Point(240, 440)
        Me.Diode1TempLabel.Name = "Diode1TempLabel"
        Me.Diode1TempLabel.Size = New System.Drawing.Size(104, 16)
        Me.Diode1TempLabel.TabIndex = 270
        Me.Diode1TempLabel.Text = "0"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(16, 440)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(216, 16)
        Me.Label23.TabIndex = 269
        Me.Label23.Text = "Diode 1 Temperature  (Celcius)"
        '
        'Diode1CurrentLabel
        '
        Me.Diode1CurrentLabel.Location = New System.Drawing.Point(240, 424)
        Me.Diode1CurrentLabel.Name = "Diode1CurrentLabel"
        Me.Diode1CurrentLabel.Size = New System.Drawing.Size(104, 16)
        Me.Diode1CurrentLabel.TabIndex = 268
        Me.Diode1CurrentLabel.Text = "0"
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(16, 424)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(216, 16)
        Me.Label22.TabIndex = 267
        Me.Label22.Text = "Diode 1 Current (amps)"
        '
        'ChameleonUpdateButton
        '
        Me.ChameleonUpdateButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChameleonUpdateButton.Location = New System.Drawing.Point(456, 376)
        Me.ChameleonUpdateButton.Name = "ChameleonUpdateButton"
        Me.ChameleonUpdateButton.Size = New System.Drawing.Size(80, 32)
        Me.ChameleonUpdateButton.TabIndex = 266
        Me.ChameleonUpdateButton.Text = "Update"
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(176, 384)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(272, 24)
        Me.Label17.TabIndex = 265
        Me.Label17.Text = "Status - press ""Update"" button"
        '
        'SearchModeLockingLabel
        '
        Me.SearchModeLockingLabel.Location = New System.Drawing.Point(240, 872)
        Me.SearchModeLockingLabel.Name = "SearchModeLockingLabel"
        Me.SearchModeLockingLabel.Size = New System.Drawing.Size(104, 16)
        Me.SearchModeLockingLabel.TabIndex = 264
        Me.SearchModeLockingLabel.Text = "0"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(16, 872)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(216, 16)
        Me.Label20.TabIndex = 263
        Me.Label20.Text = "Search Modelocking"
        '
        'LBOHeaterStatusLabel
        '
        Me.LBOHeaterStatusLabel.Location = New System.Drawing.Point(240, 840)
        Me.LBOHeaterStatusLabel.Name = "LBOHeaterStatusLabel"
        Me.LBOHeaterStatusLabel.Size = New System.Drawing.Size(104, 16)
        Me.LBOHeaterStatusLabel.TabIndex = 262
        Me.LBOHeaterStatusLabel.Text = "0"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(16, 840)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(216, 16)
        Me.Label19.TabIndex = 261
        Me.Label19.Text = "LBO Heater"
        '
        'TuningMotorHomeStatusLabel
        '
        Me.TuningMotorHomeStatusLabel.Location = New System.Drawing.Point(240, 824)
        Me.TuningMotorHomeStatusLabel.Name = "TuningMotorHomeStatusLabel"
        Me.TuningMotorHomeStatusLabel.Size = New System.Drawing.Size(104, 16)
        Me.TuningMotorHomeStatusLabel.TabIndex = 260
        Me.TuningMotorHomeStatusLabel.Text = "0"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(16, 824)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(216, 16)
        Me.Label18.TabIndex = 259
        Me.Label18.Text = "Tuning Motor Homed"
        '
        'ChameleonHomeTuningMotorButton
        '
        Me.ChameleonHomeTuningMotorButton.Location = New System.Drawing.Point(32, 248)
        Me.ChameleonHomeTuningMotorButton.Name = "ChameleonHomeTuningMotorButton"
        Me.ChameleonHomeTuningMotorButton.Size = New System.Drawing.Size(120, 32)
        Me.ChameleonHomeTuningMotorButton.TabIndex = 98
        Me.ChameleonHomeTuningMotorButton.Text = "Home Tuning Motor"
        '
        'FaultsTextBox
        '
        Me.FaultsTextBox.Location = New System.Drawing.Point(784, 168)
        Me.FaultsTextBox.Multiline = True
        Me.FaultsTextBox.Name = "FaultsTextBox"
        Me.FaultsTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.FaultsTextBox.Size = New System.Drawing.Size(280, 128)
        Me.FaultsTextBox.TabIndex = 97
        Me.FaultsTextBox.Text = ""
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(640, 168)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(100, 16)
        Me.Label16.TabIndex = 96
        Me.Label16.Text = "Faults"
        '
        'Label14
        '
        Me.Label14.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label14.Location = New System.Drawing.Point(168, 208)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 16)
        Me.Label14.TabIndex = 95
        Me.Label14.Text = "Wavelength"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'ChameleonChangeAndWaitWavelengthButton
        '
        Me.ChameleonChangeAndWaitWavelengthButton.Location = New System.Drawing.Point(320, 200)
        Me.ChameleonChangeAndWaitWavelengthButton.Name = "ChameleonChangeAndWaitWavelengthButton"
        Me.ChameleonChangeAndWaitWavelengthButton.Size = New System.Drawing.Size(120, 32)
        Me.ChameleonChangeAndWaitWavelengthButton.TabIndex = 94
        Me.ChameleonChangeAndWaitWavelengthButton.Text = "Change Wavelength"
        '
        'ChangeAndWaitWavelengthValue
        '
        Me.ChangeAndWaitWavelengthValue.Location = New System.Drawing.Point(240, 208)
        Me.ChangeAndWaitWavelengthValue.Name = "ChangeAndWaitWavelengthValue"
        Me.ChangeAndWaitWavelengthValue.Size = New System.Drawing.Size(72, 20)
        Me.ChangeAndWaitWavelengthValue.TabIndex = 93
        '
        'WavelengthTuningStatusLabel
        '
        Me.WavelengthTuningStatusLabel.Location = New System.Drawing.Point(784, 136)
        Me.WavelengthTuningStatusLabel.Name = "WavelengthTuningStatusLabel"
        Me.WavelengthTuningStatusLabel.Size = New System.Drawing.Size(104, 16)
        Me.WavelengthTuningStatusLabel.TabIndex = 92
        Me.WavelengthTuningStatusLabel.Text = "0"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(640, 136)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(144, 16)
        Me.Label15.TabIndex = 91
        Me.Label15.Text = "Wavelength Tuning Status"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(480, 112)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(56, 32)
        Me.Label13.TabIndex = 90
        Me.Label13.Text = "milliwatts"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'LaserPowerLabel
        '
        Me.LaserPowerLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LaserPowerLabel.Location = New System.Drawing.Point(368, 112)
        Me.LaserPowerLabel.Name = "LaserPowerLabel"
        Me.LaserPowerLabel.Size = New System.Drawing.Size(112, 32)
        Me.LaserPowerLabel.TabIndex = 89
        Me.LaserPowerLabel.Text = "0.00"
        Me.LaserPowerLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(280, 112)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 32)
        Me.Label12.TabIndex = 88
        Me.Label12.Text = "nanometers at"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(384, 72)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 32)
        Me.Label10.TabIndex = 87
        Me.Label10.Text = "Hard Shutter"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ChameleonShutterButton
        '
        Me.ChameleonShutterButton.Location = New System.Drawing.Point(472, 72)
        Me.ChameleonShutterButton.Name = "ChameleonShutterButton"
        Me.ChameleonShutterButton.Size = New System.Drawing.Size(75, 32)
        Me.ChameleonShutterButton.TabIndex = 86
        Me.ChameleonShutterButton.Text = "Closed"
        '
        'KeySwitchStatusLabel
        '
        Me.KeySwitchStatusLabel.Location = New System.Drawing.Point(784, 120)
        Me.KeySwitchStatusLabel.Name = "KeySwitchStatusLabel"
        Me.KeySwitchStatusLabel.Size = New System.Drawing.Size(104, 16)
        Me.KeySwitchStatusLabel.TabIndex = 85
        Me.KeySwitchStatusLabel.Text = "0"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(640, 120)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(100, 16)
        Me.Label11.TabIndex = 84
        Me.Label11.Text = "Key Switch"
        '
        'LaserStatusLabel
        '
        Me.LaserStatusLabel.Location = New System.Drawing.Point(784, 104)
        Me.LaserStatusLabel.Name = "LaserStatusLabel"
        Me.LaserStatusLabel.Size = New System.Drawing.Size(104, 16)
        Me.LaserStatusLabel.TabIndex = 83
        Me.LaserStatusLabel.Text = "0"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(640, 104)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(100, 16)
        Me.Label9.TabIndex = 82
        Me.Label9.Text = "Laser Status"
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(624, 64)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 24)
        Me.Label8.TabIndex = 81
        Me.Label8.Text = "Live Status"
        '
        'MaximumWavelengthLabel
        '
        Me.MaximumWavelengthLabel.Location = New System.Drawing.Point(544, 152)
        Me.MaximumWavelengthLabel.Name = "MaximumWavelengthLabel"
        Me.MaximumWavelengthLabel.Size = New System.Drawing.Size(32, 24)
        Me.MaximumWavelengthLabel.TabIndex = 80
        Me.MaximumWavelengthLabel.Text = "1000"
        Me.MaximumWavelengthLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MinimumWavelengthLabel
        '
        Me.MinimumWavelengthLabel.Location = New System.Drawing.Point(16, 152)
        Me.MinimumWavelengthLabel.Name = "MinimumWavelengthLabel"
        Me.MinimumWavelengthLabel.Size = New System.Drawing.Size(32, 24)
        Me.MinimumWavelengthLabel.TabIndex = 79
        Me.MinimumWavelengthLabel.Text = "700"
        Me.MinimumWavelengthLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(64, 112)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(112, 32)
        Me.Label7.TabIndex = 78
        Me.Label7.Text = "Current Wavelength"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CurrentWavelengthLabel
        '
        Me.CurrentWavelengthLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CurrentWavelengthLabel.Location = New System.Drawing.Point(184, 112)
        Me.CurrentWavelengthLabel.Name = "CurrentWavelengthLabel"
        Me.CurrentWavelengthLabel.Size = New System.Drawing.Size(96, 32)
        Me.CurrentWavelengthLabel.TabIndex = 77
        Me.CurrentWavelengthLabel.Text = "000"
        Me.CurrentWavelengthLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DeviceLabel
        '
        Me.DeviceLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DeviceLabel.Location = New System.Drawing.Point(32, 8)
        Me.DeviceLabel.Name = "DeviceLabel"
        Me.DeviceLabel.Size = New System.Drawing.Size(352, 23)
        Me.DeviceLabel.TabIndex = 76
        Me.DeviceLabel.Text = "Label7"
        '
        'ChameleonWavelengthScrollBar
        '
        Me.ChameleonWavelengthScrollBar.Location = New System.Drawing.Point(56, 152)
        Me.ChameleonWavelengthScrollBar.Name = "ChameleonWavelengthScrollBar"
        Me.ChameleonWavelengthScrollBar.Size = New System.Drawing.Size(480, 24)
        Me.ChameleonWavelengthScrollBar.TabIndex = 75
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.MaiTaiPanel)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(1088, 918)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Spectra Physics Mai Tai"
        '
        'MaiTaiPanel
        '
        Me.MaiTaiPanel.Controls.Add(Me.MaiTaiPumpLaserErrorCode)
        Me.MaiTaiPanel.Controls.Add(Me.Label88)
        Me.MaiTaiPanel.Controls.Add(Me.MaiTaiDiode2Temperature)
        Me.MaiTaiPanel.Controls.Add(Me.Label87)
        Me.MaiTaiPanel.Controls.Add(Me.MaiTaiDiode2Current)
        Me.MaiTaiPanel.Controls.Add(Me.Label90)
        Me.MaiTaiPanel.Controls.Add(Me.MaiTaiDiode1Temperature)
        Me.MaiTaiPanel.Controls.Add(Me.Label89)
        Me.MaiTaiPanel.Controls.Add(Me.MaiTaiDiode1Current)
        Me.MaiTaiPanel.Controls.Add(Me.Label86)
        Me.MaiTaiPanel.Controls.Add(Me.MaiTaiPumpLaserSHGStatus)
        Me.MaiTaiPanel.Controls.Add(Me.Label83)
        Me.MaiTaiPanel.Controls.Add(Me.MaiTaiPumpLaserPower)
        Me.MaiTaiPanel.Controls.Add(Me.Label81)
        Me.MaiTaiPanel.Controls.Add(Me.MaiTaiPumpLaserCurrentPercent)
        Me.MaiTaiPanel.Controls.Add(Me.Label79)
        Me.MaiTaiPanel.Controls.Add(Me.MaiTaiMode)
        Me.MaiTaiPanel.Controls.Add(Me.Label77)
        Me.MaiTaiPanel.Controls.Add(Me.MaiTaiUpdateButton)
        Me.MaiTaiPanel.Controls.Add(Me.Label73)
        Me.MaiTaiPanel.Controls.Add(Me.Label70)
        Me.MaiTaiPanel.Controls.Add(Me.MaiTaiOnOffButton)
        Me.MaiTaiPanel.Controls.Add(Me.MaiTaiParity)
        Me.MaiTaiPanel.Controls.Add(Me.Label76)
        Me.MaiTaiPanel.Controls.Add(Me.MaiTaiStopBits)
        Me.MaiTaiPanel.Controls.Add(Me.Label78)
        Me.MaiTaiPanel.Controls.Add(Me.MaiTaiDataBits)
        Me.MaiTaiPanel.Controls.Add(Me.Label80)
        Me.MaiTaiPanel.Controls.Add(Me.MaiTaiBaudRate)
        Me.MaiTaiPanel.Controls.Add(Me.Label82)
        Me.MaiTaiPanel.Controls.Add(Me.MaiTaiSerialPortNumber)
        Me.MaiTaiPanel.Controls.Add(Me.Label84)
        Me.MaiTaiPanel.Controls.Add(Me.Label85)
        Me.MaiTaiPanel.Controls.Add(Me.Label21)
        Me.MaiTaiPanel.Controls.Add(Me.MaiTaiChangeAndWaitWavelengthButton)
        Me.MaiTaiPanel.Controls.Add(Me.MaiTaiChangeAndWaitWavelengthValue)
        Me.MaiTaiPanel.Controls.Add(Me.Label69)
        Me.MaiTaiPanel.Controls.Add(Me.MaiTaiLaserPowerLabel)
        Me.MaiTaiPanel.Controls.Add(Me.Label71)
        Me.MaiTaiPanel.Controls.Add(Me.Label72)
        Me.MaiTaiPanel.Controls.Add(Me.MaiTaiShutterButton)
        Me.MaiTaiPanel.Controls.Add(Me.MaiTaiMaximumWavelengthLabel)
        Me.MaiTaiPanel.Controls.Add(Me.MaiTaiMinimumWavelengthLabel)
        Me.MaiTaiPanel.Controls.Add(Me.Label75)
        Me.MaiTaiPanel.Controls.Add(Me.MaiTaiCurrentWavelengthLabel)
        Me.MaiTaiPanel.Controls.Add(Me.MaiTaiLabel)
        Me.MaiTaiPanel.Controls.Add(Me.MaiTaiWavelengthScrollBar)
        Me.MaiTaiPanel.Location = New System.Drawing.Point(8, 8)
        Me.MaiTaiPanel.Name = "MaiTaiPanel"
        Me.MaiTaiPanel.Size = New System.Drawing.Size(1088, 736)
        Me.MaiTaiPanel.TabIndex = 86
        '
        'MaiTaiPumpLaserErrorCode
        '
        Me.MaiTaiPumpLaserErrorCode.Location = New System.Drawing.Point(240, 552)
        Me.MaiTaiPumpLaserErrorCode.Name = "MaiTaiPumpLaserErrorCode"
        Me.MaiTaiPumpLaserErrorCode.Size = New System.Drawing.Size(104, 16)
        Me.MaiTaiPumpLaserErrorCode.TabIndex = 406
        Me.MaiTaiPumpLaserErrorCode.Text = "0"
        '
        'Label88
        '
        Me.Label88.Location = New System.Drawing.Point(16, 552)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(216, 16)
        Me.Label88.TabIndex = 405
        Me.Label88.Text = "Pump Laser Error Code"
        '
        'MaiTaiDiode2Temperature
        '
        Me.MaiTaiDiode2Temperature.Location = New System.Drawing.Point(240, 536)
        Me.MaiTaiDiode2Temperature.Name = "MaiTaiDiode2Temperature"
        Me.MaiTaiDiode2Temperature.Size = New System.Drawing.Size(104, 16)
        Me.MaiTaiDiode2Temperature.TabIndex = 404
        Me.MaiTaiDiode2Temperature.Text = "0"
        '
        'Label87
        '
        Me.Label87.Location = New System.Drawing.Point(16, 536)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(216, 16)
        Me.Label87.TabIndex = 403
        Me.Label87.Text = "Diode 2 Temperature"
        '
        'MaiTaiDiode2Current
        '
        Me.MaiTaiDiode2Current.Location = New System.Drawing.Point(240, 520)
        Me.MaiTaiDiode2Current.Name = "MaiTaiDiode2Current"
        Me.MaiTaiDiode2Current.Size = New System.Drawing.Size(104, 16)
        Me.MaiTaiDiode2Current.TabIndex = 402
        Me.MaiTaiDiode2Current.Text = "0"
        '
        'Label90
        '
        Me.Label90.Location = New System.Drawing.Point(16, 520)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(216, 16)
        Me.Label90.TabIndex = 401
        Me.Label90.Text = "Diode 2 Current"
        '
        'MaiTaiDiode1Temperature
        '
        Me.MaiTaiDiode1Temperature.Location = New System.Drawing.Point(240, 504)
        Me.MaiTaiDiode1Temperature.Name = "MaiTaiDiode1Temperature"
        Me.MaiTaiDiode1Temperature.Size = New System.Drawing.Size(104, 16)
        Me.MaiTaiDiode1Temperature.TabIndex = 400
        Me.MaiTaiDiode1Temperature.Text = "0"
        '
        'Label89
        '
        Me.Label89.Location = New System.Drawing.Point(16, 504)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(216, 16)
        Me.Label89.TabIndex = 399
        Me.Label89.Text = "Diode 1 Temperature"
        '
        'MaiTaiDiode1Current
        '
        Me.MaiTaiDiode1Current.Location = New System.Drawing.Point(240, 488)
        Me.MaiTaiDiode1Current.Name = "MaiTaiDiode1Current"
        Me.MaiTaiDiode1Current.Size = New System.Drawing.Size(104, 16)
        Me.MaiTaiDiode1Current.TabIndex = 396
        Me.MaiTaiDiode1Current.Text = "0"
        '
        'Label86
        '
        Me.Label86.Location = New System.Drawing.Point(16, 488)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(216, 16)
        Me.Label86.TabIndex = 395
        Me.Label86.Text = "Diode 1 Current"
        '
        'MaiTaiPumpLaserSHGStatus
        '
        Me.MaiTaiPumpLaserSHGStatus.Location = New System.Drawing.Point(240, 472)
        Me.MaiTaiPumpLaserSHGStatus.Name = "MaiTaiPumpLaserSHGStatus"
        Me.MaiTaiPumpLaserSHGStatus.Size = New System.Drawing.Size(104, 16)
        Me.MaiTaiPumpLaserSHGStatus.TabIndex = 394
        Me.MaiTaiPumpLaserSHGStatus.Text = "0"
        '
        'Label83
        '
        Me.Label83.Location = New System.Drawing.Point(16, 472)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(216, 16)
        Me.Label83.TabIndex = 393
        Me.Label83.Text = "Pump Laser SHG Status"
        '
        'MaiTaiPumpLaserPower
        '
        Me.MaiTaiPumpLaserPower.Location = New System.Drawing.Point(240, 456)
        Me.MaiTaiPumpLaserPower.Name = "MaiTaiPumpLaserPower"
        Me.MaiTaiPumpLaserPower.Size = New System.Drawing.Size(104, 16)
        Me.MaiTaiPumpLaserPower.TabIndex = 392
        Me.MaiTaiPumpLaserPower.Text = "0"
        '
        'Label81
        '
        Me.Label81.Location = New System.Drawing.Point(16, 456)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(216, 16)
        Me.Label81.TabIndex = 391
        Me.Label81.Text = "Pump Laser Power"
        '
        'MaiTaiPumpLaserCurrentPercent
        '
        Me.MaiTaiPumpLaserCurrentPercent.Location = New System.Drawing.Point(240, 440)
        Me.MaiTaiPumpLaserCurrentPercent.Name = "MaiTaiPumpLaserCurrentPercent"
        Me.MaiTaiPumpLaserCurrentPercent.Size = New System.Drawing.Size(104, 16)
        Me.MaiTaiPumpLaserCurrentPercent.TabIndex = 390
        Me.MaiTaiPumpLaserCurrentPercent.Text = "0"
        '
        'Label79
        '
        Me.Label79.Location = New System.Drawing.Point(16, 440)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(216, 16)
        Me.Label79.TabIndex = 389
        Me.Label79.Text = "Pump Laser Current Percentage"
        '
        'MaiTaiMode
        '
        Me.MaiTaiMode.Location = New System.Drawing.Point(240, 424)
        Me.MaiTaiMode.Name = "MaiTaiMode"
        Me.MaiTaiMode.Size = New System.Drawing.Size(104, 16)
        Me.MaiTaiMode.TabIndex = 388
        Me.MaiTaiMode.Text = "0"
        '
        'Label77
        '
        Me.Label77.Location = New System.Drawing.Point(16, 424)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(216, 16)
        Me.Label77.TabIndex = 387
        Me.Label77.Text = "Mode"
        '
        'MaiTaiUpdateButton
        '
        Me.MaiTaiUpdateButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaiTaiUpdateButton.Location = New System.Drawing.Point(456, 376)
        Me.MaiTaiUpdateButton.Name = "MaiTaiUpdateButton"
        Me.MaiTaiUpdateButton.Size = New System.Drawing.Size(80, 32)
        Me.MaiTaiUpdateButton.TabIndex = 386
        Me.MaiTaiUpdateButton.Text = "Update"
        '
        'Label73
        '
        Me.Label73.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.Location = New System.Drawing.Point(176, 384)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(272, 24)
        Me.Label73.TabIndex = 385
        Me.Label73.Text = "Status - press ""Update"" button"
        '
        'Label70
        '
        Me.Label70.Location = New System.Drawing.Point(48, 72)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(80, 32)
        Me.Label70.TabIndex = 384
        Me.Label70.Text = "Laser On/Off"
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MaiTaiOnOffButton
        '
        Me.MaiTaiOnOffButton.Location = New System.Drawing.Point(136, 72)
        Me.MaiTaiOnOffButton.Name = "MaiTaiOnOffButton"
        Me.MaiTaiOnOffButton.Size = New System.Drawing.Size(75, 32)
        Me.MaiTaiOnOffButton.TabIndex = 383
        Me.MaiTaiOnOffButton.Text = "Off"
        '
        'MaiTaiParity
        '
        Me.MaiTaiParity.Location = New System.Drawing.Point(952, 472)
        Me.MaiTaiParity.Name = "MaiTaiParity"
        Me.MaiTaiParity.Size = New System.Drawing.Size(80, 16)
        Me.MaiTaiParity.TabIndex = 382
        Me.MaiTaiParity.Text = "None"
        '
        'Label76
        '
        Me.Label76.Location = New System.Drawing.Point(808, 472)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(100, 16)
        Me.Label76.TabIndex = 381
        Me.Label76.Text = "Parity"
        '
        'MaiTaiStopBits
        '
        Me.MaiTaiStopBits.Location = New System.Drawing.Point(952, 456)
        Me.MaiTaiStopBits.Name = "MaiTaiStopBits"
        Me.MaiTaiStopBits.Size = New System.Drawing.Size(80, 16)
        Me.MaiTaiStopBits.TabIndex = 380
        Me.MaiTaiStopBits.Text = "0"
        '
        'Label78
        '
        Me.Label78.Location = New System.Drawing.Point(808, 456)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(100, 16)
        Me.Label78.TabIndex = 379
        Me.Label78.Text = "Stop Bits"
        '
        'MaiTaiDataBits
        '
        Me.MaiTaiDataBits.Location = New System.Drawing.Point(952, 440)
        Me.MaiTaiDataBits.Name = "MaiTaiDataBits"
        Me.MaiTaiDataBits.Size = New System.Drawing.Size(80, 16)
        Me.MaiTaiDataBits.TabIndex = 378
        Me.MaiTaiDataBits.Text = "0"
        '
        'Label80
        '
        Me.Label80.Location = New System.Drawing.Point(808, 440)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(100, 16)
        Me.Label80.TabIndex = 377
        Me.Label80.Text = "Data Bits"
        '
        'MaiTaiBaudRate
        '
        Me.MaiTaiBaudRate.Location = New System.Drawing.Point(952, 424)
        Me.MaiTaiBaudRate.Name = "MaiTaiBaudRate"
        Me.MaiTaiBaudRate.Size = New System.Drawing.Size(80, 16)
        Me.MaiTaiBaudRate.TabIndex = 376
        Me.MaiTaiBaudRate.Text = "9600"
        '
        'Label82
        '
        Me.Label82.Location = New System.Drawing.Point(808, 424)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(100, 16)
        Me.Label82.TabIndex = 375
        Me.Label82.Text = "Baud Rate"
        '
        'MaiTaiSerialPortNumber
        '
        Me.MaiTaiSerialPortNumber.Location = New System.Drawing.Point(952, 408)
        Me.MaiTaiSerialPortNumber.Name = "MaiTaiSerialPortNumber"
        Me.MaiTaiSerialPortNumber.Size = New System.Drawing.Size(80, 16)
        Me.MaiTaiSerialPortNumber.TabIndex = 374
        Me.MaiTaiSerialPortNumber.Text = "0"
        '
        'Label84
        '
        Me.Label84.Location = New System.Drawing.Point(808, 408)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(100, 16)
        Me.Label84.TabIndex = 373
        Me.Label84.Text = "Serial Port Number"
        '
        'Label85
        '
        Me.Label85.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label85.Location = New System.Drawing.Point(792, 384)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(184, 24)
        Me.Label85.TabIndex = 372
        Me.Label85.Text = "Serial Port Parameters"
        '
        'Label21
        '
        Me.Label21.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.Label21.Location = New System.Drawing.Point(168, 208)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(64, 16)
        Me.Label21.TabIndex = 99
        Me.Label21.Text = "Wavelength"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'MaiTaiChangeAndWaitWavelengthButton
        '
        Me.MaiTaiChangeAndWaitWavelengthButton.Location = New System.Drawing.Point(320, 200)
        Me.MaiTaiChangeAndWaitWavelengthButton.Name = "MaiTaiChangeAndWaitWavelengthButton"
        Me.MaiTaiChangeAndWaitWavelengthButton.Size = New System.Drawing.Size(120, 32)
        Me.MaiTaiChangeAndWaitWavelengthButton.TabIndex = 98
        Me.MaiTaiChangeAndWaitWavelengthButton.Text = "Change Wavelength"
        '
        'MaiTaiChangeAndWaitWavelengthValue
        '
        Me.MaiTaiChangeAndWaitWavelengthValue.Location = New System.Drawing.Point(240, 208)
        Me.MaiTaiChangeAndWaitWavelengthValue.Name = "MaiTaiChangeAndWaitWavelengthValue"
        Me.MaiTaiChangeAndWaitWavelengthValue.Size = New System.Drawing.Size(72, 20)
        Me.MaiTaiChangeAndWaitWavelengthValue.TabIndex = 97
        '
        'Label69
        '
        Me.Label69.Location = New System.Drawing.Point(480, 112)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(56, 32)
        Me.Label69.TabIndex = 96
        Me.Label69.Text = "milliwatts"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MaiTaiLaserPowerLabel
        '
        Me.MaiTaiLaserPowerLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaiTaiLaserPowerLabel.Location = New System.Drawing.Point(368, 112)
        Me.MaiTaiLaserPowerLabel.Name = "MaiTaiLaserPowerLabel"
        Me.MaiTaiLaserPowerLabel.Size = New System.Drawing.Size(112, 32)
        Me.MaiTaiLaserPowerLabel.TabIndex = 95
        Me.MaiTaiLaserPowerLabel.Text = "0.00"
        Me.MaiTaiLaserPowerLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label71
        '
        Me.Label71.Location = New System.Drawing.Point(280, 112)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(80, 32)
        Me.Label71.TabIndex = 94
        Me.Label71.Text = "nanometers at"
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label72
        '
        Me.Label72.Location = New System.Drawing.Point(384, 72)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(80, 32)
        Me.Label72.TabIndex = 93
        Me.Label72.Text = "Hard Shutter"
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MaiTaiShutterButton
        '
        Me.MaiTaiShutterButton.Location = New System.Drawing.Point(472, 72)
        Me.MaiTaiShutterButton.Name = "MaiTaiShutterButton"
        Me.MaiTaiShutterButton.Size = New System.Drawing.Size(75, 32)
        Me.MaiTaiShutterButton.TabIndex = 92
        Me.MaiTaiShutterButton.Text = "Closed"
        '
        'MaiTaiMaximumWavelengthLabel
        '
        Me.MaiTaiMaximumWavelengthLabel.Location = New System.Drawing.Point(544, 152)
        Me.MaiTaiMaximumWavelengthLabel.Name = "MaiTaiMaximumWavelengthLabel"
        Me.MaiTaiMaximumWavelengthLabel.Size = New System.Drawing.Size(32, 24)
        Me.MaiTaiMaximumWavelengthLabel.TabIndex = 91
        Me.MaiTaiMaximumWavelengthLabel.Text = "1000"
        Me.MaiTaiMaximumWavelengthLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MaiTaiMinimumWavelengthLabel
        '
        Me.MaiTaiMinimumWavelengthLabel.Location = New System.Drawing.Point(16, 152)
        Me.MaiTaiMinimumWavelengthLabel.Name = "MaiTaiMinimumWavelengthLabel"
        Me.MaiTaiMinimumWavelengthLabel.Size = New System.Drawing.Size(32, 24)
        Me.MaiTaiMinimumWavelengthLabel.TabIndex = 90
        Me.MaiTaiMinimumWavelengthLabel.Text = "700"
        Me.MaiTaiMinimumWavelengthLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label75
        '
        Me.Label75.Location = New System.Drawing.Point(64, 112)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(112, 32)
        Me.Label75.TabIndex = 89
        Me.Label75.Text = "Current Wavelength"
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MaiTaiCurrentWavelengthLabel
        '
        Me.MaiTaiCurrentWavelengthLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaiTaiCurrentWavelengthLabel.Location = New System.Drawing.Point(184, 112)
        Me.MaiTaiCurrentWavelengthLabel.Name = "MaiTaiCurrentWavelengthLabel"
        Me.MaiTaiCurrentWavelengthLabel.Size = New System.Drawing.Size(96, 32)
        Me.MaiTaiCurrentWavelengthLabel.TabIndex = 88
        Me.MaiTaiCurrentWavelengthLabel.Text = "000"
        Me.MaiTaiCurrentWavelengthLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MaiTaiLabel
        '
        Me.MaiTaiLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaiTaiLabel.Location = New System.Drawing.Point(32, 8)
        Me.MaiTaiLabel.Name = "MaiTaiLabel"
        Me.MaiTaiLabel.Size = New System.Drawing.Size(992, 32)
        Me.MaiTaiLabel.TabIndex = 87
        Me.MaiTaiLabel.Text = "Label7"
        '
        'MaiTaiWavelengthScrollBar
        '
        Me.MaiTaiWavelengthScrollBar.Location = New System.Drawing.Point(56, 152)
        Me.MaiTaiWavelengthScrollBar.Name = "MaiTaiWavelengthScrollBar"
        Me.MaiTaiWavelengthScrollBar.Size = New System.Drawing.Size(480, 24)
        Me.MaiTaiWavelengthScrollBar.TabIndex = 86
        '
        'LaserSelectionComboBox
        '
        Me.LaserSelectionComboBox.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LaserSelectionComboBox.Location = New System.Drawing.Point(192, 8)
        Me.LaserSelectionComboBox.Name = "LaserSelectionComboBox"
        Me.LaserSelectionComboBox.Size = New System.Drawing.Size(272, 28)
        Me.LaserSelectionComboBox.TabIndex = 158
        Me.LaserSelectionComboBox.Text = "ComboBox1"
        '
        'Label74
        '
        Me.Label74.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.Location = New System.Drawing.Point(8, 10)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(176, 24)
        Me.Label74.TabIndex = 159
        Me.Label74.Text = "Laser Selection:"
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1112, 1009)
        Me.Controls.Add(Me.Label74)
        Me.Controls.Add(Me.LaserSelectionComboBox)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ChameleonPanel.ResumeLayout(False)
        CType(Me.ChangeAndWaitWavelengthValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.MaiTaiPanel.ResumeLayout(False)
        CType(Me.MaiTaiChangeAndWaitWavelengthValue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
