' Defines the main window of a Windows Forms program whose controls are split between a
' MaiTaiPanel and a ChameleonPanel, each made of readout labels and wavelength controls. Main
' starts the message loop on the default Form1 instance, which runs the constructor and so
' InitializeComponent; that call must finish before any control field is read. The control fields
' are declared WithEvents so handlers can attach through Handles clauses, and StatusQueryTimer
' gives a recurring tick on the UI thread for refreshing readouts. Dispose releases the components
' container before the base form releases its own resources.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared without WithEvents, so events of this object cannot be bound with Handles clauses,
    ''' and it stays Nothing until something assigns it, so code that uses it must run after that
    ''' assignment.
    ''' </summary>
    Private TwoPhotonLaser As Two_Photon__Laser.clsTwoPhotonLaser

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment on the UI thread for COM-based features such
    ''' as the clipboard and drag-and-drop, so the attribute must stay on the entry point.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        ' My.Forms.Form1 creates the default instance on first access, which runs New;
        ' Application.Run then pumps messages until that form closes, and the program ends when
        ' Run returns.
        Application.Run(My.Forms.Form1)
    End Sub

    ''' <summary>
    ''' Any setup that touches controls belongs after InitializeComponent, because the control
    ''' fields are still Nothing before it runs.
    ''' </summary>
    Public Sub New()
        ' The base Form must be constructed first, before InitializeComponent adds controls to it.
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when the call comes from the finalizer, and other managed objects may
        ' already be finalized then, so the container is released only on an explicit Dispose.
        If disposing Then
            ' The container is Nothing when the form never created one, so the check avoids a
            ' NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call comes last so child components are released while the form still exists;
        ' omitting it would leak the form's window handle.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so a Tick handler can set label text
    ''' directly without Invoke, but a slow handler blocks the whole window while it runs.
    ''' </summary>
    Friend WithEvents StatusQueryTimer As System.Windows.Forms.Timer
    ''' <summary>
    ''' TabPage1 and TabPage2 below are the two pages of this control.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The controls from here through MaiTaiWavelengthScrollBar form the MaiTai group.
    ''' </summary>
    Friend WithEvents MaiTaiPanel As System.Windows.Forms.Panel
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents MaiTaiChangeAndWaitWavelengthButton As System.Windows.Forms.Button
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal clamped to the control's Minimum and Maximum, so reading it
    ''' as a wavelength needs a conversion.
    ''' </summary>
    Friend WithEvents MaiTaiChangeAndWaitWavelengthValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents MaiTaiLaserPowerLabel As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents MaiTaiShutterButton As System.Windows.Forms.Button
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents MaiTaiCurrentWavelengthLabel As System.Windows.Forms.Label
    Friend WithEvents MaiTaiLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' An HScrollBar's Value never goes above Maximum minus LargeChange plus one when moved by the
    ''' user, so any mapping from scroll position to wavelength has to allow for that.
    ''' </summary>
    Friend WithEvents MaiTaiWavelengthScrollBar As System.Windows.Forms.HScrollBar
    ''' <summary>
    ''' The controls from here to the end of the region form the Chameleon group.
    ''' </summary>
    Friend WithEvents ChameleonPanel As System.Windows.Forms.Panel
    ''' <summary>
    ''' A TextBox rather than a Label, so its text can be selected and copied.
    ''' </summary>
    Friend WithEvents FaultsTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    ''' <summary>
    ''' Holds a Decimal like the MaiTai value box, and is clamped to its own Minimum and Maximum.
    ''' </summary>
    Friend WithEvents ChangeAndWaitWavelengthValue As System.Windows.Forms.NumericUpDown
    Friend WithEvents WavelengthTuningStatusLabel As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents LaserPowerLabel As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents KeySwitchStatusLabel As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents LaserStatusLabel As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' This label and MinimumWavelengthLabel display the allowed tuning range; nothing in this
    ''' class ties them to the numeric control's limits.
    ''' </summary>
    Friend WithEvents MaximumWavelengthLabel As System.Windows.Forms.Label
    Friend WithEvents MinimumWavelengthLabel As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CurrentWavelengthLabel As System.Windows.Forms.Label
    Friend WithEvents DeviceLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' The labels from here down are diagnostic readouts, each paired with a numbered caption label
    ''' as declared.
    ''' </summary>
    Friend WithEvents BatteryVoltageLabel As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents PowerSupplyIDLabel As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents PowerSupplySoftwareVersionLabel As System.Windows.Forms.Label
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents HeadHoursLabel As System.Windows.Forms.Label
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents LightLoopServoStatusLabel As System.Windows.Forms.Label
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Diode2ServoDriveSettingLabel As System.Windows.Forms.Label
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents Diode1ServoDriveSettingLabel As System.Windows.Forms.Label
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents BasePlateTemperatureLabel As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents PumpPowerSetpointLabel As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents EtalonTemperatureServoStatusLabel As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents EtalonTemperatureServoDriveSettingLabel As System.Windows.Forms.Label
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents EtalonSetTemperatureLabel As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents EtalonTemperatureLabel As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents LBOTemperatureServoStatusLabel As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents LBOTemperatureServoDriveSettingLabel As System.Windows.Forms.Label
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents LBOSetTemperatureLabel As System.Windows.Forms.Label
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents LBOTemperatureLabel As System.Windows.Forms.Label
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents VanadateTemperatureServoStatusLabel As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents VanadateTemperatureServoDriveSettingLabel As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents VanadateSetTemperatureLabel As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents VanadateTemperatureLabel As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents AverageDiodeCurrentLabel As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents TuningMotorPositionLabel As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents PowerTrackLabel As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents ModeLockedLabel As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents PumpPZTModeLabel As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents PumpPZTYLabel As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents PumpPZTXLabel As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents PumpPeakHoldLabel As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents CavityPZTModeLabel As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents CavityPZTYLabel As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents CavityPZTXLabel As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents CavityPeakHoldLabel As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Diode2VoltageLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Last field of the designer region; adding controls means keeping these declarations in step
    ''' with the code that InitializeComponent runs.
    ''' </summary>
    Friend WithEvents Label29 As System.Windows.Forms.Label

#End Region

End Class
