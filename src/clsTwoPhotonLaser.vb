' Holds up to four configured lasers and sends each request to the driver object that matches a
' slot's numeric type, 0 or 1, so callers can use one set of members for both kinds. The
' constructor reads the laser count and each laser's type, name and on/off flag from attributes of
' one XML node. It then builds one driver per slot and copies that driver's device name and
' wavelength limits into parallel arrays. Slots are numbered from 1 in the XML but stored from 0,
' and every later indexed member takes the zero-based slot except LaserOnOffControl, which takes
' the 1-based number. A slot whose type is neither 0 nor 1 gets no driver, and the dispatching
' members then do nothing or return a default; Close closes each driver the constructor made.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports NationalInstruments.VisaNS
Imports System.Xml

''' <summary>
''' Code access security demands that any caller linking to this class, and any class deriving from
''' it, hold the FullTrust permission set.
''' </summary>
<System.Security.Permissions.PermissionSetAttribute(System.Security.Permissions.SecurityAction.LinkDemand, Name:="FullTrust")> _
<System.Security.Permissions.PermissionSetAttribute(System.Security.Permissions.SecurityAction.InheritanceDemand, Name:="FullTrust")> Public Class clsTwoPhotonLaser
    ''' <summary>
    ''' Count of configured slots. The constructor overwrites this default of 1 from the numLasers
    ''' attribute, and both the constructor and Close loop over laser numbers 1 to this value.
    ''' </summary>
    Dim m_NumLasers As Integer = 1
    ''' <summary>
    ''' Per-slot arrays of four entries, indexed 0 to 3. The constructor's ReDim replaces these
    ''' initial values with defaults (Nothing, 0, False) before any slot is read from XML, so the
    ''' initializers here never reach a caller.
    ''' </summary>
    Dim m_LaserName() As String = New String() {"", "", "", ""}
    ''' <summary>
    ''' Type code per slot: 0 and 1 select one of the two public driver arrays below. After the
    ''' constructor's ReDim, slots above the configured count hold 0.
    ''' </summary>
    Dim m_LaserType() As Integer = New Integer() {-1, -1, -1, -1}
    ''' <summary>
    ''' Whether a slot's on/off state is read from hardware; GetLaserOnOffState reports False for
    ''' any slot whose flag is False.
    ''' </summary>
    Dim m_LaserOnOffControl() As Boolean = New Boolean() {False, False, False, False}
    Dim m_DeviceName() As String = New String() {"Spectra Physics Mai Tai", "Spectra Physics Mai Tai", _
            "Spectra Physics Mai Tai", "Spectra Physics Mai Tai"}
    ''' <summary>
    ''' Lower and upper wavelength limits per slot, copied from that slot's driver in the
    ''' constructor; a slot without a driver keeps 0 in both.
    ''' </summary>
    Dim m_MinimumWavelength() As Integer = New Integer() {700, 700, 700, 700}
    Dim m_MaximumWavelength() As Integer = New Integer() {1000, 1000, 1000, 1000}
    ''' <summary>
    ''' Serial session per slot, passed to the driver constructor for the same slot.
    ''' </summary>
    Dim m_NIVisaSerialSession(3) As SerialSession
    ''' <summary>
    ''' Driver objects per slot. A slot holds an object only in the array that matches its type, and
    ''' the other array's element for that slot stays Nothing, so code indexing either array
    ''' directly must check LaserType first.
    ''' </summary>
    Public CoherentLaser(3) As clsCoherentLaser
    Public MaiTaiLaser(3) As clsSpectraPhysicsMaiTaiLaser

    ''' <summary>
    ''' For each laser number from 1 to numLasers, reads that laser's type, name and on/off
    ''' attributes, builds the matching driver, and copies the driver's name and wavelength range.
    ''' The whole node goes to every driver. A missing attribute makes node.Attributes(...) return
    ''' Nothing, and reading .Value on it throws.
    ''' </summary>
    Public Sub New(ByVal node As XmlNode)
        Dim LaserNum As Integer

        ' ReDim without Preserve creates new four-element arrays (0 to 3) and drops the field
        ' initializers, so every slot starts at Nothing, 0 or False.
        ReDim m_LaserName(3)
        ReDim m_LaserType(3)
        ReDim m_LaserOnOffControl(3)
        ReDim m_DeviceName(3)
        ReDim m_MinimumWavelength(3)
        ReDim m_MaximumWavelength(3)
        ' CType accepts a numeric string such as "2", and a non-numeric value throws. The arrays
        ' hold four slots, so the count must be 0 to 4; with 0 the loop does not run and no driver
        ' is built.
        m_NumLasers = CType(node.Attributes("numLasers").Value, Integer)

        ' LaserNum is 1-based to match the attribute names, and every array write uses LaserNum -
        ' 1, so laser 1 fills slot 0 and laser 4 fills slot 3.
        For LaserNum = 1 To m_NumLasers
            ' Each case reads the three attributes for one laser; for example, LaserNum 2 reads
            ' laser2Type, laser2Name and laser2OnOff into index 1.
            Select Case (LaserNum)
                Case 1
                    m_LaserType(LaserNum - 1) = CType(node.Attributes("laser1Type").Value, Integer)
                    m_LaserName(LaserNum - 1) = node.Attributes("laser1Name").Value
                    ' CType to Boolean accepts "True" or "False" text and numeric strings, where
                    ' "0" gives False and any other number gives True.
                    m_LaserOnOffControl(LaserNum - 1) = CType(node.Attributes("laser1OnOff").Value, Boolean)
                Case 2
                    m_LaserType(LaserNum - 1) = CType(node.Attributes("laser2Type").Value, Integer)
                    m_LaserName(LaserNum - 1) = node.Attributes("laser2Name").Value
                    m_LaserOnOffControl(LaserNum - 1) = CType(node.Attributes("laser2OnOff").Value, Boolean)
                Case 3
                    m_LaserType(LaserNum - 1) = CType(node.Attributes("laser3Type").Value, Integer)
                    m_LaserName(LaserNum - 1) = node.Attributes("laser3Name").Value
                    m_LaserOnOffControl(LaserNum - 1) = CType(node.Attributes("laser3OnOff").Value, Boolean)
                Case 4
                    m_LaserType(LaserNum - 1) = CType(node.Attributes("laser4Type").Value, Integer)
                    m_LaserName(LaserNum - 1) = node.Attributes("laser4Name").Value
                    m_LaserOnOffControl(LaserNum - 1) = CType(node.Attributes("laser4OnOff").Value, Boolean)
            End Select

            ' Type 0 builds the first driver kind and type 1 the second, each given the 1-based
            ' laser number, True, the slot's serial session and the node. Any other type code
            ' leaves both driver arrays empty for this slot.
            If (m_LaserType(LaserNum - 1) = 0) Then
                CoherentLaser(LaserNum - 1) = New clsCoherentLaser(LaserNum, True, m_NIVisaSerialSession(LaserNum - 1), node)
            End If
            If (m_LaserType(LaserNum - 1) = 1) Then
                MaiTaiLaser(LaserNum - 1) = New clsSpectraPhysicsMaiTaiLaser(LaserNum, True, m_NIVisaSerialSession(LaserNum - 1), node)
            End If

            ' Name and limits come from the driver just built. For another type code no case
            ' matches, and the slot keeps its ReDim defaults, Nothing and 0.
            Select Case (m_LaserType(LaserNum - 1))
                Case 0
                    m_DeviceName(LaserNum - 1) = CoherentLaser(LaserNum - 1).DeviceName
                    m_MinimumWavelength(LaserNum - 1) = CoherentLaser(LaserNum - 1).MinimumWavelength
                    m_MaximumWavelength(LaserNum - 1) = CoherentLaser(LaserNum - 1).MaximumWavelength
                Case 1
                    m_DeviceName(LaserNum - 1) = MaiTaiLaser(LaserNum - 1).DeviceName
                    ' The type 1 driver gives its limits through Get methods, and their results
                    ' are converted to Integer before storing.
                    m_MinimumWavelength(LaserNum - 1) = CType(MaiTaiLaser(LaserNum - 1).GetMinimumWavelength(), Integer)
                    m_MaximumWavelength(LaserNum - 1) = CType(MaiTaiLaser(LaserNum - 1).GetMaximumWavelength(), Integer)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Walks laser numbers 1 to the count and calls Close on the driver matching each slot's type.
    ''' Slots of any other type have no driver and are skipped.
    ''' </summary>
    Public Sub Close()
        Dim LaserNum As Integer

        For LaserNum = 1 To m_NumLasers
            Select Case (m_LaserType(LaserNum - 1))
                Case 0
                    CoherentLaser(LaserNum - 1).Close()
                Case 1
                    MaiTaiLaser(LaserNum - 1).Close()
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Number of configured slots. The zero-based index taken by the other members runs from 0 to
    ''' NumLasers - 1.
    ''' </summary>
    ReadOnly Property NumLasers() As Integer
        Get
            Return m_NumLasers
        End Get
    End Property

    ''' <summary>
    ''' Default property, so instance(i) returns the type of zero-based slot i: 0 or 1 select a
    ''' driver kind, and any other value means the slot has no driver.
    ''' </summary>
    Default ReadOnly Property LaserType(ByVal intLaserNum As Integer) As Integer
        Get
            Return m_LaserType(intLaserNum)
        End Get
    End Property

    ''' <summary>
    ''' Zero-based slot; the name is the laserNName attribute text as read from XML.
    ''' </summary>
    ReadOnly Property LaserName(ByVal intLaserNum As Integer) As String
        Get
            Return m_LaserName(intLaserNum)
        End Get
    End Property

    ''' <summary>
    ''' Zero-based slot; the value is the driver's DeviceName, or Nothing for a slot that got no
    ''' driver.
    ''' </summary>
    ReadOnly Property DeviceName(ByVal intLaserNum As Integer) As String
        Get
            Return m_DeviceName(intLaserNum)
        End Get
    End Property

    ''' <summary>
    ''' Zero-based slot; the value is 0 for a slot that got no driver, as is MaximumWavelength
    ''' below.
    ''' </summary>
    ReadOnly Property MinimumWavelength(ByVal intLaserNum As Integer) As Integer
        Get
            Return m_MinimumWavelength(intLaserNum)
        End Get
    End Property

    ReadOnly Property MaximumWavelength(ByVal intLaserNum As Integer) As Integer
        Get
            Return m_MaximumWavelength(intLaserNum)
        End Get
    End Property

    ''' <summary>
    ''' Unlike the other indexed members, this takes the 1-based laser number: LaserOnOffControl(1)
    ''' reads slot 0, and passing 0 throws IndexOutOfRangeException.
    ''' </summary>
    ReadOnly Property LaserOnOffControl(ByVal intLaserNum As Integer) As Boolean
        Get
            Return m_LaserOnOffControl(intLaserNum - 1)
        End Get
    End Property

    ''' <summary>
    ''' Forwards the shutter request to the driver of zero-based slot intLaserNum. A slot of another
    ''' type ignores the call without raising an error.
    ''' </summary>
    Public Sub SetShutterState(ByVal shutterState As Boolean, ByVal intLaserNum As Integer)
        Select Case (m_LaserType(intLaserNum))
            Case 0
                CoherentLaser(intLaserNum).SetShutterState(shutterState)
            Case 1
                MaiTaiLaser(intLaserNum).SetShutterState(shutterState)
        End Select
    End Sub

    ''' <summary>
    ''' Any nonzero status from the driver maps to True, so codes 1 and 2 both give True. A slot
    ''' without a driver keeps the initial 0 and returns False.
    ''' </summary>
    Public Function GetShutterState(ByVal intLaserNum As Integer) As Boolean
        Dim ShutterState As Integer = 0

        Select Case (m_LaserType(intLaserNum))
            Case 0
                ShutterState = CoherentLaser(intLaserNum).GetShutterStatus()
            Case 1
                ShutterState = MaiTaiLaser(intLaserNum).GetShutterStatus()
        End Select

        If ShutterState = 0 Then Return False Else Return True
    End Function

    ''' <summary>
    ''' For type 0 nothing is sent to the device, and the requested state is returned unchanged.
    ''' Type 1 returns the driver's result. For any other type no Return runs, so the function
    ''' yields the Boolean default, False.
    ''' </summary>
    Public Function SetLaserOnOffState(ByVal laserState As Boolean, ByVal intLaserNum As Integer) As Boolean
        Select Case (m_LaserType(intLaserNum))
            Case 0
                Return laserState
            Case 1
                Return MaiTaiLaser(intLaserNum).SetOnOffState(laserState)
        End Select
    End Function

    ''' <summary>
    ''' The hardware is queried only when the slot's on/off flag from XML is set; here the flag is
    ''' indexed by the zero-based slot. With the flag off, LaserState stays 0 and the result is
    ''' False whatever the laser is doing.
    ''' </summary>
    Public Function GetLaserOnOffState(ByVal intLaserNum As Integer) As Boolean
        Dim LaserState As Integer = 0

        If m_LaserOnOffControl(intLaserNum) Then
            Select Case (m_LaserType(intLaserNum))
                Case 0
                    LaserState = CoherentLaser(intLaserNum).GetLaserStatus()
                Case 1
                    LaserState = MaiTaiLaser(intLaserNum).GetOnOffState()
            End Select
        End If

        ' Nonzero means on: a driver status of 1 gives True and 0 gives False.
        If LaserState = 0 Then Return False Else Return True
    End Function

    ''' <summary>
    ''' The wavelength goes to the slot's driver unchanged. The limits stored in this class are not
    ''' consulted here.
    ''' </summary>
    Public Sub SetLaserWavelength(ByVal wavelength As Integer, ByVal intLaserNum As Integer)
        Select Case (m_LaserType(intLaserNum))
            Case 0
                CoherentLaser(intLaserNum).SetWavelengthAndWait(wavelength)
            Case 1
                MaiTaiLaser(intLaserNum).SetWavelengthAndWait(wavelength)
        End Select
    End Sub

    ''' <summary>
    ''' Reads the driver's wavelength and converts it to Integer; a slot without a driver returns
    ''' the initial 0.
    ''' </summary>
    Public Function GetLaserWavelength(ByVal intLaserNum As Integer) As Integer
        Dim Wavelength As Integer = 0

        Select Case (m_LaserType(intLaserNum))
            Case 0
                Wavelength = CType(CoherentLaser(intLaserNum).GetWavelength(), Integer)
            Case 1
                Wavelength = CType(MaiTaiLaser(intLaserNum).GetWavelength(), Integer)
        End Select

        Return Wavelength
    End Function

    ''' <summary>
    ''' The two driver kinds name their power query differently. The result is returned as Double,
    ''' or 0 for a slot without a driver.
    ''' </summary>
    Public Function GetLaserPower(ByVal intLaserNum As Integer) As Double
        Dim LaserPower As Double = 0

        Select Case (m_LaserType(intLaserNum))
            Case 0
                LaserPower = CoherentLaser(intLaserNum).GetLaserPower()
            Case 1
                LaserPower = MaiTaiLaser(intLaserNum).GetPower()
        End Select

        Return LaserPower
    End Function

    ''' <summary>
    ''' With intAction 0 the report is returned as CR LF separated lines. With any other value it is
    ''' appended to diagCalleZaLaserStatus.txt in the application startup folder and the function
    ''' returns Nothing. An unknown laser type also returns Nothing.
    ''' </summary>
    Public Function GetStatus(ByVal intLaserNum As Integer, ByVal intAction As Integer) As String
        'intAction:  0 =  Display
        '            1 =  Diagnostics Printout
        Dim LaserStatusString As String
        ' Each Integer holds a raw status code from the type 0 driver, and its paired String holds
        ' the decoded text. The type 1 branch uses none of them and concatenates driver values
        ' directly.
        Dim ShutterStatus As Integer
        Dim CavityPeakHold As Integer
        Dim CavityPeakHoldString As String
        Dim CavityPZTMode As Integer
        Dim CavityPZTModeString As String
        Dim KeySwitchStatus As Integer
        Dim KeySwitchStatusString As String
        Dim Diode1ServoStatus As Integer
        Dim Diode1ServoStatusString As String
        Dim Diode2ServoStatus As Integer
        Dim Diode2ServoStatusString As String
        Dim TuningStatus As Integer
        Dim TuningStatusString As String
        Dim VanadateTemperatureServoStatus As Integer
        Dim VanadateTemperatureServoStatusString As String
        Dim LBOTemperatureServoStatus As Integer
        Dim LBOTemperatureServoStatusString As String
        Dim EtalonTemperatureServoStatus As Integer
        Dim EtalonTemperatureServoStatusString As String
        Dim LightLoopServoStatus As Integer
        Dim LightLoopServoStatusString As String
        Dim PowerTrack As Integer
        Dim PowerTrackString As String
        Dim PumpPeakHold As Integer
        Dim PumpPeakHoldString As String
        Dim PumpPZTMode As Integer
        Dim PumpPZTModeString As String
        Dim ModeLockedStatus As Integer
        Dim ModeLockedStatusString As String
        Dim SearchModelockingStatus As Integer
        Dim SearchModelockingStatusString As String
        Dim HomedStatus As Integer
        Dim HomedStatusString As String
        Dim LBOHeaterStatus As Integer
        Dim LBOHeaterStatusString As String

        ' Writer for the diagnostics file, opened only when intAction is not 0.
        Dim afile As System.IO.TextWriter

        ' Type 0 first queries and decodes every coded status, whatever intAction is, then builds
        ' the report. Numeric readings such as currents, voltages and temperatures are queried
        ' only while the report lines are built.
        Select Case (m_LaserType(intLaserNum))
            Case 0
                ' Key switch: 0 is OFF, 1 is ON, and any other code is shown as a fault with its
                ' number; for example, 5 gives "Fault = 5".
                KeySwitchStatus = CoherentLaser(intLaserNum).GetKeySwitchStatus()
                If KeySwitchStatus = 0 Then
                    KeySwitchStatusString = "OFF"
                ElseIf KeySwitchStatus = 1 Then
                    KeySwitchStatusString = "ON"
                Else
                    KeySwitchStatusString = "Fault = " & KeySwitchStatus.ToString()
                End If

                ' Codes 0 to 2 each have their own text. Every other value, negatives included,
                ' reads as a recovery operation and never as a fault.
                TuningStatus = CoherentLaser(intLaserNum).GetTuningStatus()
                If TuningStatus = 0 Then
                    TuningStatusString = "Ready"
                ElseIf TuningStatus = 1 Then
                    TuningStatusString = "Tuning in Progress"
                ElseIf TuningStatus = 2 Then
                    TuningStatusString = "Search for Modelock in progress"
                Else
                    TuningStatusString = "Recovery Operation in progress"
                End If

                ' This decode and those for diode 2, light loop, vanadate, LBO and etalon share
                ' one scheme: 0 Open, 1 Locked, 2 Seeking, anything else "Fault = n". For example,
                ' a code of 3 gives "Fault = 3".
                Diode1ServoStatus = CoherentLaser(intLaserNum).GetDiode1TemperatureServoStatus()
                If Diode1ServoStatus = 0 Then
                    Diode1ServoStatusString = "Open"
                ElseIf Diode1ServoStatus = 1 Then
                    Diode1ServoStatusString = "Locked"
                ElseIf Diode1ServoStatus = 2 Then
                    Diode1ServoStatusString = "Seeking"
                Else
                    Diode1ServoStatusString = "Fault = " & Diode1ServoStatus.ToString()
                End If

                Diode2ServoStatus = CoherentLaser(intLaserNum).GetDiode2TemperatureServoStatus()
                If Diode2ServoStatus = 0 Then
                    Diode2ServoStatusString = "Open"
                ElseIf Diode2ServoStatus = 1 Then
                    Diode2ServoStatusString = "Locked"
                ElseIf Diode2ServoStatus = 2 Then
                    Diode2ServoStatusString = "Seeking"
                Else
                    Diode2ServoStatusString = "Fault = " & Diode2ServoStatus.ToString()
                End If

                ' Cavity peak hold, pump peak hold, power track, LBO heater and search-modelocking
                ' flags all treat 0 as off and any nonzero code as on.
                CavityPeakHold = CoherentLaser(intLaserNum).GetCavityPeakHold()
                If CavityPeakHold = 0 Then
                    CavityPeakHoldString = "Off"
                Else
                    CavityPeakHoldString = "On"
                End If

                ' PZT mode, here and for the pump: 0 is Auto and any nonzero code is Manual.
                CavityPZTMode = CoherentLaser(intLaserNum).GetCavityPZTMode()
                If CavityPZTMode = 0 Then
                    CavityPZTModeString = "Auto"
                Else
                    CavityPZTModeString = "Manual"
                End If

                PumpPeakHold = CoherentLaser(intLaserNum).GetPumpPeakHold()
                If PumpPeakHold = 0 Then
                    PumpPeakHoldString = "Off"
                Else
                    PumpPeakHoldString = "On"
                End If

                PumpPZTMode = CoherentLaser(intLaserNum).GetPumpPZTMode()
                If PumpPZTMode = 0 Then
                    PumpPZTModeString = "Auto"
                Else
                    PumpPZTModeString = "Manual"
                End If

                PowerTrack = CoherentLaser(intLaserNum).GetPowerTrack()
                If PowerTrack = 0 Then
                    PowerTrackString = "Off"
                Else
                    PowerTrackString = "On"
                End If

                LightLoopServoStatus = CoherentLaser(intLaserNum).GetLightLoopServoStatus()
                If LightLoopServoStatus = 0 Then
                    LightLoopServoStatusString = "Open"
                ElseIf LightLoopServoStatus = 1 Then
                    LightLoopServoStatusString = "Locked"
                ElseIf LightLoopServoStatus = 2 Then
                    LightLoopServoStatusString = "Seeking"
                Else
                    LightLoopServoStatusString = "Fault = " & LightLoopServoStatus.ToString()
                End If

                ' Homing has two known codes. Anything else is reported as an unknown status
                ' rather than as a fault.
                HomedStatus = CoherentLaser(intLaserNum).GetTuningMotorHomeStatus()
                If HomedStatus = 0 Then
                    HomedStatusString = "Motor Not Homed"
                ElseIf HomedStatus = 1 Then
                    HomedStatusString = "Motor Homed"
                Else
                    HomedStatusString = "Unknown Status"
                End If

                LBOHeaterStatus = CoherentLaser(intLaserNum).GetLBOHeaterStatus()
                If LBOHeaterStatus = 0 Then
                    LBOHeaterStatusString = "LBO Heater Off"
                Else
                    LBOHeaterStatusString = "LBO Heater On"
                End If

                SearchModelockingStatus = CoherentLaser(intLaserNum).GetSearchModeLockingStatus()
                If SearchModelockingStatus = 0 Then
                    SearchModelockingStatusString = "Disabled"
                Else
                    SearchModelockingStatusString = "Enabled"
                End If

                ' Mode-lock: 0 is Standby, 1 is Modelocked, and every other code, such as 2 or -1,
                ' is shown as CW.
                ModeLockedStatus = CoherentLaser(intLaserNum).GetModeLockedStatus()
                If ModeLockedStatus = 0 Then
                    ModeLockedStatusString = "Standby"
                ElseIf ModeLockedStatus = 1 Then
                    ModeLockedStatusString = "Modelocked"
                Else
                    ModeLockedStatusString = "CW"
                End If

                VanadateTemperatureServoStatus = CoherentLaser(intLaserNum).GetVanadateTemperatureServoStatus()
                If VanadateTemperatureServoStatus = 0 Then
                    VanadateTemperatureServoStatusString = "Open"
                ElseIf VanadateTemperatureServoStatus = 1 Then
                    VanadateTemperatureServoStatusString = "Locked"
                ElseIf VanadateTemperatureServoStatus = 2 Then
                    VanadateTemperatureServoStatusString = "Seeking"
                Else
                    VanadateTemperatureServoStatusString = "Fault = " & VanadateTemperatureServoStatus.ToString()
                End If

                LBOTemperatureServoStatus = CoherentLaser(intLaserNum).GetLBOTemperatureServoStatus()
                If LBOTemperatureServoStatus = 0 Then
                    LBOTemperatureServoStatusString = "Open"
                ElseIf LBOTemperatureServoStatus = 1 Then
                    LBOTemperatureServoStatusString = "Locked"
                ElseIf LBOTemperatureServoStatus = 2 Then
                    LBOTemperatureServoStatusString = "Seeking"
                Else
                    LBOTemperatureServoStatusString = "Fault = " & LBOTemperatureServoStatus.ToString()
                End If

                EtalonTemperatureServoStatus = CoherentLaser(intLaserNum).GetEtalonTemperatureServoStatus()
                If EtalonTemperatureServoStatus = 0 Then
                    EtalonTemperatureServoStatusString = "Open"
                ElseIf EtalonTemperatureServoStatus = 1 Then
                    EtalonTemperatureServoStatusString = "Locked"
                ElseIf EtalonTemperatureServoStatus = 2 Then
                    EtalonTemperatureServoStatusString = "Seeking"
                Else
                    EtalonTemperatureServoStatusString = "Fault = " & EtalonTemperatureServoStatus.ToString()
                End If

                ' Display lines are joined into one string in a fixed order. The diagnostics
                ' branch below writes the same labels in the same order, so a label change must be
                ' made in both places.
                If intAction = 0 Then
                    ' Each display line ends with vbCrLf, the Windows CR LF line break.
                    LaserStatusString = "Error Code:  " & CoherentLaser(intLaserNum).GetFaultStatus() & vbCrLf
                    LaserStatusString = LaserStatusString & "Key Switch:  " & KeySwitchStatusString & vbCrLf
                    LaserStatusString = LaserStatusString & "Wavelength Tuning Status:  " & TuningStatusString & vbCrLf
                    LaserStatusString = LaserStatusString & "Diode 1 Current (amps):  " & CoherentLaser(intLaserNum).GetDiode1Current().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Diode 1 Temperature (Celcius):  " & CoherentLaser(intLaserNum).GetDiode1Temperature().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Diode 1 Set Temperature (Celcius):  " & CoherentLaser(intLaserNum).GetDiode1SetTemperature().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Diode 1 Heat Sink Temperature (Celcius):  " & CoherentLaser(intLaserNum).GetDiode1HeatSinkTemperature().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Diode 1 Temperature Servo Status:  " & Diode1ServoStatusString & vbCrLf
                    LaserStatusString = LaserStatusString & "Diode 1 Hours:  " & CoherentLaser(intLaserNum).GetDiode1Hours().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Diode 1 Voltage (volts):  " & CoherentLaser(intLaserNum).GetDiode1Voltage().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Diode 1 Servo Drive Setting:  " & CoherentLaser(intLaserNum).GetDiode1ServoDriveSetting().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Diode 2 Current (amps):  " & CoherentLaser(intLaserNum).GetDiode2Current().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Diode 2 Temperature (Celcius):  " & CoherentLaser(intLaserNum).GetDiode2Temperature().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Diode 2 Set Temperature (Celcius):  " & CoherentLaser(intLaserNum).GetDiode2SetTemperature().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Diode 2 Heat Sink Temperature (Celcius):  " & CoherentLaser(intLaserNum).GetDiode2HeatSinkTemperature().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Diode 2 Temperature Servo Status:  " & Diode2ServoStatusString & vbCrLf
                    LaserStatusString = LaserStatusString & "Diode 2 Hours:  " & CoherentLaser(intLaserNum).GetDiode2Hours().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Diode 2 Voltage (volts):  " & CoherentLaser(intLaserNum).GetDiode2Voltage().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Diode 2 Servo Drive Setting:  " & CoherentLaser(intLaserNum).GetDiode2ServoDriveSetting().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Cavity Peak Hold:  " & CavityPeakHoldString & vbCrLf
                    LaserStatusString = LaserStatusString & "Cavity PZT Mode:  " & CavityPZTModeString & vbCrLf
                    LaserStatusString = LaserStatusString & "Cavity PZT X (volts):  " & CoherentLaser(intLaserNum).GetCavityPZTX().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Cavity PZT Y (volts):  " & CoherentLaser(intLaserNum).GetCavityPZTY().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Pump Peak Hold:  " & PumpPeakHoldString & vbCrLf
                    LaserStatusString = LaserStatusString & "Pump PZT Mode:  " & PumpPZTModeString & vbCrLf
                    LaserStatusString = LaserStatusString & "Pump PZT X (volts):  " & CoherentLaser(intLaserNum).GetPumpPZTX().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Pump PZT Y (volts):  " & CoherentLaser(intLaserNum).GetpumpPZTY().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Power Track:  " & PowerTrackString & vbCrLf
                    LaserStatusString = LaserStatusString & "Tuning Motor Position (steps):  " & CoherentLaser(intLaserNum).GetTuningMotorPosition().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Average Diode Current (amps):  " & CoherentLaser(intLaserNum).GetAverageDiodeCurrent().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Pump Power Setpoint:  " & CoherentLaser(intLaserNum).GetPumpPowerSetpoint().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Baseplate Temperature (Celcius):  " & CoherentLaser(intLaserNum).GetBasePlateTemperature().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Light Loop Servo Status:  " & LightLoopServoStatusString & vbCrLf
                    LaserStatusString = LaserStatusString & "Head Hours:  " & CoherentLaser(intLaserNum).GetHeadHours().ToString() & vbCrLf
                    ' These two values are appended without ToString; & converts whatever the
                    ' driver returns into text.
                    LaserStatusString = LaserStatusString & "Power Supply Software Version:  " & CoherentLaser(intLaserNum).GetPowerSupplySoftwareVersion & vbCrLf
                    LaserStatusString = LaserStatusString & "Power Supply ID:  " & CoherentLaser(intLaserNum).GetPowerSupplyID & vbCrLf
                    LaserStatusString = LaserStatusString & "Battery Voltage (volts):  " & CoherentLaser(intLaserNum).GetBatteryVoltage().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Tuning Motor Homed:  " & HomedStatusString & vbCrLf
                    ' The LBO heater text appears twice, under two labels, both from the same
                    ' decoded value.
                    LaserStatusString = LaserStatusString & "LBO Heater:  " & LBOHeaterStatusString & vbCrLf
                    LaserStatusString = LaserStatusString & "LBO Heater Status:  " & LBOHeaterStatusString & vbCrLf
                    LaserStatusString = LaserStatusString & "Mode Locked:  " & ModeLockedStatusString & vbCrLf
                    LaserStatusString = LaserStatusString & "Search Modelocking:  " & SearchModelockingStatusString & vbCrLf
                    LaserStatusString = LaserStatusString & "Vanadate Temperature (Celcius):  " & CoherentLaser(intLaserNum).GetVanadateTemperature().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Vanadate Set Temperature (Celcius):  " & CoherentLaser(intLaserNum).GetVanadateSetTemperature().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Vanadate Temperature Servo Drive Setting:  " & CoherentLaser(intLaserNum).GetVanadateTemperatureServoSetting().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Vanadate Temperature Servo Status:  " & VanadateTemperatureServoStatusString & vbCrLf
                    LaserStatusString = LaserStatusString & "LBO Temperature (Celcius):  " & CoherentLaser(intLaserNum).GetLBOTemperature().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "LBO Set Temperature (Celcius):  " & CoherentLaser(intLaserNum).GetLBOSetTemperature().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "LBO Temperature Servo Drive Setting:  " & CoherentLaser(intLaserNum).GetLBOTemperatureServoSetting().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "LBO Temperature Servo Status:  " & LBOTemperatureServoStatusString & vbCrLf
                    LaserStatusString = LaserStatusString & "Etalon Temperature (Celcius):  " & CoherentLaser(intLaserNum).GetEtalonTemperature().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Etalon Set Temperature (Celcius):  " & CoherentLaser(intLaserNum).GetEtalonSetTemperature().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Etalon Temperature Servo Drive Setting:  " & CoherentLaser(intLaserNum).GetEtalonTemperatureServoSetting().ToString() & vbCrLf
                    LaserStatusString = LaserStatusString & "Etalon Temperature Servo Status:  " & EtalonTemperatureServoStatusString & vbCrLf
                Else
                    ' An existing diagnostics file is appended to and a missing one is created, so
                    ' reports accumulate across calls and program runs.
                    If System.IO.File.Exists(Application.StartupPath & "\diagCalleZaLaserStatus.txt") Then
                        afile = System.IO.File.AppendText(Application.StartupPath & "\diagCalleZaLaserStatus.txt")
                    Else
                        afile = System.IO.File.CreateText(Application.StartupPath & "\diagCalleZaLaserStatus.txt")
                    End If

                    ' Each report starts with three blank lines, the current long date and short
                    ' time, and a header built from intLaserNum. That value is the zero-based
                    ' slot, so the first laser is headed "Laser 0 Status".
                    Try
                        afile.WriteLine()
                        afile.WriteLine()
                        afile.WriteLine()
                        afile.WriteLine(System.DateTime.Now.ToLongDateString + "  " + System.DateTime.Now.ToShortTimeString())
                        afile.WriteLine()
                        afile.WriteLine("Laser " + intLaserNum.ToString() + " Status")
                        afile.WriteLine()
                        ' From here the lines match the display branch label for label, each
                        ' written as its own line instead of being joined with CR LF.
                        afile.WriteLine("Error Code:  " & CoherentLaser(intLaserNum).GetFaultStatus)
                        afile.WriteLine("Key Switch:  " & KeySwitchStatusString)
                        afile.WriteLine("Wavelength Tuning Status:  " & TuningStatusString)
                        afile.WriteLine("Diode 1 Current (amps):  " & CoherentLaser(intLaserNum).GetDiode1Current().ToString())
                        afile.WriteLine("Diode 1 Temperature (Celcius):  " & CoherentLaser(intLaserNum).GetDiode1Temperature().ToString())
                        afile.WriteLine("Diode 1 Set Temperature (Celcius):  " & CoherentLaser(intLaserNum).GetDiode1SetTemperature().ToString())
                        afile.WriteLine("Diode 1 Heat Sink Temperature (Celcius):  " & CoherentLaser(intLaserNum).GetDiode1HeatSinkTemperature().ToString())
                        afile.WriteLine("Diode 1 Temperature Servo Status:  " & Diode1ServoStatusString)
                        afile.WriteLine("Diode 1 Hours:  " & CoherentLaser(intLaserNum).GetDiode1Hours().ToString())
                        afile.WriteLine("Diode 1 Voltage (volts):  " & CoherentLaser(intLaserNum).GetDiode1Voltage().ToString())
                        afile.WriteLine("Diode 1 Servo Drive Setting:  " & CoherentLaser(intLaserNum).GetDiode1ServoDriveSetting().ToString())
                        afile.WriteLine("Diode 2 Current (amps):  " & CoherentLaser(intLaserNum).GetDiode2Current().ToString())
                        afile.WriteLine("Diode 2 Temperature (Celcius):  " & CoherentLaser(intLaserNum).GetDiode2Temperature().ToString())
                        afile.WriteLine("Diode 2 Set Temperature (Celcius):  " & CoherentLaser(intLaserNum).GetDiode2SetTemperature().ToString())
                        afile.WriteLine("Diode 2 Heat Sink Temperature (Celcius):  " & CoherentLaser(intLaserNum).GetDiode2HeatSinkTemperature().ToString())
                        afile.WriteLine("Diode 2 Temperature Servo Status:  " & Diode2ServoStatusString)
                        afile.WriteLine("Diode 2 Hours:  " & CoherentLaser(intLaserNum).GetDiode2Hours().ToString())
                        afile.WriteLine("Diode 2 Voltage (volts):  " & CoherentLaser(intLaserNum).GetDiode2Voltage().ToString())
                        afile.WriteLine("Diode 2 Servo Drive Setting:  " & CoherentLaser(intLaserNum).GetDiode2ServoDriveSetting().ToString())
                        afile.WriteLine("Cavity Peak Hold:  " & CavityPeakHoldString)
                        afile.WriteLine("Cavity PZT Mode:  " & CavityPZTModeString)
                        afile.WriteLine("Cavity PZT X (volts):  " & CoherentLaser(intLaserNum).GetCavityPZTX().ToString())
                        afile.WriteLine("Cavity PZT Y (volts):  " & CoherentLaser(intLaserNum).GetCavityPZTY().ToString())
                        afile.WriteLine("Pump Peak Hold:  " & PumpPeakHoldString)
                        afile.WriteLine("Pump PZT Mode:  " & PumpPZTModeString)
                        afile.WriteLine("Pump PZT X (volts):  " & CoherentLaser(intLaserNum).GetPumpPZTX().ToString())
                        afile.WriteLine("Pump PZT Y (volts):  " & CoherentLaser(intLaserNum).GetpumpPZTY().ToString())
                        afile.WriteLine("Power Track:  " & PowerTrackString)
                        afile.WriteLine("Tuning Motor Position (steps):  " & CoherentLaser(intLaserNum).GetTuningMotorPosition().ToString())
                        afile.WriteLine("Average Diode Current (amps):  " & CoherentLaser(intLaserNum).GetAverageDiodeCurrent().ToString())
                        afile.WriteLine("Pump Power Setpoint:  " & CoherentLaser(intLaserNum).GetPumpPowerSetpoint().ToString())
                        afile.WriteLine("Baseplate Temperature (Celcius):  " & CoherentLaser(intLaserNum).GetBasePlateTemperature().ToString())
                        afile.WriteLine("Light Loop Servo Status:  " & LightLoopServoStatusString)
                        afile.WriteLine("Head Hours:  " & CoherentLaser(intLaserNum).GetHeadHours().ToString())
                        afile.WriteLine("Power Supply Software Version:  " & CoherentLaser(intLaserNum).GetPowerSupplySoftwareVersion)
                        afile.WriteLine("Power Supply ID:  " & CoherentLaser(intLaserNum).GetPowerSupplyID)
                        afile.WriteLine("Battery Voltage (volts):  " & CoherentLaser(intLaserNum).GetBatteryVoltage().ToString())
                        afile.WriteLine("Tuning Motor Homed:  " & HomedStatusString)
                        afile.WriteLine("LBO Heater:  " & LBOHeaterStatusString)
                        afile.WriteLine("LBO Heater Status:  " & LBOHeaterStatusString)
                        afile.WriteLine("Mode Locked:  " & ModeLockedStatusString)
                        afile.WriteLine("Search Modelocking:  " & SearchModelockingStatusString)
                        afile.WriteLine("Vanadate Temperature (Celcius):  " & CoherentLaser(intLaserNum).GetVanadateTemperature().ToString())
                        afile.WriteLine("Vanadate Set Temperature (Celcius):  " & CoherentLaser(intLaserNum).GetVanadateSetTemperature().ToString())
                        afile.WriteLine("Vanadate Temperature Servo Drive Setting:  " & CoherentLaser(intLaserNum).GetVanadateTemperatureServoSetting().ToString())
                        afile.WriteLine("Vanadate Temperature Servo Status:  " & VanadateTemperatureServoStatusString)
                        afile.WriteLine("LBO Temperature (Celcius):  " & CoherentLaser(intLaserNum).GetLBOTemperature().ToString())
                        afile.WriteLine("LBO Set Temperature (Celcius):  " & CoherentLaser(intLaserNum).GetLBOSetTemperature().ToString())
                        afile.WriteLine("LBO Temperature Servo Drive Setting:  " & CoherentLaser(intLaserNum).GetLBOTemperatureServoSetting().ToString())
                        afile.WriteLine("LBO Temperature Servo Status:  " & LBOTemperatureServoStatusString)
                        afile.WriteLine("Etalon Temperature (Celcius):  " & CoherentLaser(intLaserNum).GetEtalonTemperature().ToString())
                        afile.WriteLine("Etalon Set Temperature (Celcius):  " & CoherentLaser(intLaserNum).GetEtalonSetTemperature().ToString())
                        afile.WriteLine("Etalon Temperature Servo Drive Setting:  " & CoherentLaser(intLaserNum).GetEtalonTemperatureServoSetting().ToString())
                        afile.WriteLine("Etalon Temperature Servo Status:  " & EtalonTemperatureServoStatusString)

                        ' Flush pushes the buffered lines to the file before the writer is closed
                        ' in Finally.
                        afile.Flush()
                    Finally
                        ' Closing the writer releases the file, so the next report can open it again,
                        ' also after a query above has failed.
                        afile.Close()
                    End Try
                End If
            ' Type 1 reports fewer fields and decodes nothing: each driver result is concatenated
            ' as returned, with & converting numbers to text.
            Case 1
                If intAction = 0 Then
                    LaserStatusString = "Error Code:  " & MaiTaiLaser(intLaserNum).GetPumpLaserErrorCode() & vbCrLf
                    LaserStatusString = LaserStatusString & "Mode:  " & MaiTaiLaser(intLaserNum).GetMode() & vbCrLf
                    LaserStatusString = LaserStatusString & "Pump Laser Current Percentage:  " & MaiTaiLaser(intLaserNum).GetPumpLaserCurrentPercent() & vbCrLf
                    LaserStatusString = LaserStatusString & "Pump Laser Power:  " & MaiTaiLaser(intLaserNum).GetPumpLaserPower() & vbCrLf
                    LaserStatusString = LaserStatusString & "Pump Laser SHG Status:  " & MaiTaiLaser(intLaserNum).GetPumpLaserSHGStatus() & vbCrLf
                    ' Both diodes are read through the same driver methods, selected by passing 1
                    ' or 2.
                    LaserStatusString = LaserStatusString & "Diode 1 Current:  " & MaiTaiLaser(intLaserNum).GetDiodeCurrent(1) & vbCrLf
                    LaserStatusString = LaserStatusString & "Diode 1 Temperature:  " & MaiTaiLaser(intLaserNum).GetDiodeTemperature(1) & vbCrLf
                    LaserStatusString = LaserStatusString & "Diode 2 Current:  " & MaiTaiLaser(intLaserNum).GetDiodeCurrent(2) & vbCrLf
                    LaserStatusString = LaserStatusString & "Diode 2 Temperature:  " & MaiTaiLaser(intLaserNum).GetDiodeTemperature(2) & vbCrLf
                Else
                    ' Same file and header layout as the type 0 diagnostics branch, so reports
                    ' from both laser kinds interleave in one file in call order.
                    If System.IO.File.Exists(Application.StartupPath & "\diagCalleZaLaserStatus.txt") Then
                        afile = System.IO.File.AppendText(Application.StartupPath & "\diagCalleZaLaserStatus.txt")
                    Else
                        afile = System.IO.File.CreateText(Application.StartupPath & "\diagCalleZaLaserStatus.txt")
                    End If

                    Try
                        afile.WriteLine()
                        afile.WriteLine()
                        afile.WriteLine()
                        afile.WriteLine(System.DateTime.Now.ToLongDateString() + "  " + System.DateTime.Now.ToShortTimeString())
                        afile.WriteLine()
                        afile.WriteLine("Laser " + intLaserNum.ToString() + " Status")
                        afile.WriteLine()
                        ' The same nine values as the display branch, in the same order, each
                        ' written as its own line.
                        afile.WriteLine("Error Code:  " & MaiTaiLaser(intLaserNum).GetPumpLaserErrorCode)
                        afile.WriteLine("Mode:  " & MaiTaiLaser(intLaserNum).GetMode)
                        afile.WriteLine("Pump Laser Current Percentage:  " & MaiTaiLaser(intLaserNum).GetPumpLaserCurrentPercent)
                        afile.WriteLine("Pump Laser Power:  " & MaiTaiLaser(intLaserNum).GetPumpLaserPower)
                        afile.WriteLine("Pump Laser SHG Status:  " & MaiTaiLaser(intLaserNum).GetPumpLaserSHGStatus)
                        afile.WriteLine("Diode 1 Current:  " & MaiTaiLaser(intLaserNum).GetDiodeCurrent(1))
                        afile.WriteLine("Diode 1 Temperature:  " & MaiTaiLaser(intLaserNum).GetDiodeTemperature(1))
                        afile.WriteLine("Diode 2 Current:  " & MaiTaiLaser(intLaserNum).GetDiodeCurrent(2))
                        afile.WriteLine("Diode 2 Temperature:  " & MaiTaiLaser(intLaserNum).GetDiodeTemperature(2))

                        afile.Flush()
                    Finally
                        ' Close runs even when a driver query above throws, releasing the file for
                        ' the next report. With no Catch, the exception still reaches the caller.
                        afile.Close()
                    End Try
                End If
        End Select

        Return LaserStatusString
    End Function

End Class
