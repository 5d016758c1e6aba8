' Drives a laser controller over a VISA serial session. The constructor reads port settings,
' wavelength limits and reply modes from an XML element, opens and configures the session, and
' then sends the device its echo and prompt settings. Every exchange follows one pattern: write a
' text command ending in the configured terminator, pause 20 ms, then gather 10-character reads
' until a prompt character, an exact count of carriage returns, or a time limit ends the wait.
' Query methods parse the reply through three ReadValue overloads and fall back to a per-query
' cached field when parsing fails. Setters discard the reply, and SetWavelengthAndWait splits a
' wavelength change into bounded steps and polls tuning status after each one.
Option Strict On

Imports System.Math
Imports NationalInstruments.VisaNS
Imports System.Xml

''' <summary>
''' Both permission attributes demand full trust: the link demand applies to each immediate caller
''' and the inheritance demand to any class that derives from this one.
''' </summary>
<System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.LinkDemand, Name:="FullTrust"), System.Security.Permissions.PermissionSet(System.Security.Permissions.SecurityAction.InheritanceDemand, Name:="FullTrust")> Public Class clsCoherentLaser

    'coherent constants
    Private m_DeviceName As String = "Coherent Chameleon"
    ''' <summary>
    ''' These defaults stay in force when the constructor finds no matching XML element, and the
    ''' read-only properties then report them unchanged.
    ''' </summary>
    Private m_SerialPort As Integer = 0
    Private m_BaudRate As Integer = 19200
    Private m_DataBits As Short = 8
    Private m_StopBits As Integer = 1
    Private m_Parity As Integer = 0
    ''' <summary>
    ''' This is the code read from the commandTerminator attribute. The constructor maps 0, 1, 2 and
    ''' 3 to CR LF, CR, LF and semicolon, and maps any other code to CR LF.
    ''' </summary>
    Private m_CommandTerminator As Integer = 0
    ''' <summary>
    ''' This text is appended to every command. Replies are still searched for CR LF and counted by
    ''' CR no matter which terminator is chosen here.
    ''' </summary>
    Private m_CommandTerminatorString As String = vbCrLf
    ''' <summary>
    ''' These are inclusive limits. Setters use them to clamp requested wavelengths, and
    ''' GetWavelength uses them to reject readings outside the range.
    ''' </summary>
    Private m_MinimumWavelength As Integer = 700
    Private m_MaximumWavelength As Integer = 1000
    ''' <summary>
    ''' This is the largest change SetWavelengthAndWait sends in one command. That method also
    ''' divides by it, so a zero step makes it throw DivideByZeroException.
    ''' </summary>
    Private m_WavelengthStep As Integer = 40
    ''' <summary>
    ''' When True, the device is expected to echo each command. Reply waits then expect one more
    ''' carriage return, and the parsers skip text equal in length to the command.
    ''' </summary>
    Private m_EchoMode As Boolean = False
    ''' <summary>
    ''' When True, a reply counts as complete as soon as the prompt terminator appears anywhere in
    ''' the received text. The value is then taken from before the first CR LF.
    ''' </summary>
    Private m_PromptMode As Boolean = False
    Private m_Prompt As String = "VERDI"
    ''' <summary>
    ''' This is the character matched as a prompt in received text. It is never loaded from XML, so
    ''' it is the same for every instance.
    ''' </summary>
    Private m_PromptTerminator As String = ">"
    'coherent variables
    Private m_LastWavelength As Integer = 0
    ''' <summary>
    ''' Each m_Last field keeps the previous result of its query. It is also passed to ReadValue as
    ''' the value to return when no complete reply arrives or the reply can't be converted.
    ''' </summary>
    Private m_LastLaserStatus As Integer = 0
    Private m_LastKeySwitchStatus As Integer = 0
    Private m_LastShutterStatus As Integer = 0
    Private m_LastLaserPower As Double = 0
    Private m_LastTuningStatus As Integer = 0
    ''' <summary>
    ''' Holds the raw fault reply text, not the decoded description that GetFaultStatus returns.
    ''' </summary>
    Private m_LastFaultStatus As String = ""
    Private m_LastTuningMotorHomedStatus As Integer = 0
    Private m_LastLBOHeaterStatus As Integer = 0
    Private m_LastModeLockingStatus As Integer = 0
    Private m_LastModeLockedStatus As Integer = 0
    Private m_LastDiode1Current As Double = 0
    Private m_LastDiode1Temperature As Double = 0
    Private m_LastDiode1SetTemperature As Double = 0
    Private m_LastDiode1TemperatureServoStatus As Integer = 0
    Private m_LastDiode1HeatSinkTemperature As Double = 0
    Private m_LastDiode1Hours As Integer = 0
    Private m_LastDiode1Voltage As Double = 0
    Private m_LastDiode1ServoDriveSetting As Integer = 0
    Private m_LastDiode2Current As Double = 0
    Private m_LastDiode2Temperature As Double = 0
    Private m_LastDiode2SetTemperature As Double = 0
    Private m_LastDiode2TemperatureServoStatus As Integer = 0
    Private m_LastDiode2HeatSinkTemperature As Double = 0
    Private m_LastDiode2Hours As Integer = 0
    Private m_LastDiode2Voltage As Double = 0
    Private m_LastDiode2ServoDriveSetting As Integer = 0
    Private m_LastCavityPeakHold As Integer = 0
    Private m_LastCavityPZTMode As Integer = 0
    Private m_LastCavityPZTX As Double = 0
    Private m_LastCavityPZTY As Double = 0
    Private m_LastPumpPeakHold As Integer = 0
    Private m_LastPumpPZTMode As Integer = 0
    Private m_LastPumpPZTX As Double = 0
    Private m_LastPumpPZTY As Double = 0
    Private m_LastPowerTrack As Integer = 0
    Private m_LastTuningMotorPosition As Integer = 0
    Private m_LastAverageDiodeCurrent As Double = 0
    Private m_LastVanadateTemperature As Double = 0
    Private m_LastVanadateSetTemperature As Double = 0
    Private m_LastVanadateTemperatureServoDriveSetting As Integer = 0
    Private m_LastVanadateTemperatureServoStatus As Integer = 0
    Private m_LastLBOTemperature As Double = 0
    Private m_LastLBOSetTemperature As Double = 0
    Private m_LastLBOTemperatureServoDriveSetting As Integer = 0
    Private m_LastLBOTemperatureServoStatus As Integer = 0
    Private m_LastEtalonTemperature As Double = 0
    Private m_LastEtalonSetTemperature As Double = 0
    Private m_LastEtalonTemperatureServoDriveSetting As Integer = 0
    Private m_LastEtalonTemperatureServoStatus As Integer = 0
    Private m_LastPumpPowerSetpoint As Double = 0
    Private m_LastBasePlateTemperature As Double = 0
    Private m_LastLightLoopServoStatus As Integer = 0
    Private m_LastHeadHours As Integer = 0
    Private m_LastPowerSupplySoftwareVersion As String = ""
    Private m_LastPowerSupplyID As String = ""
    Private m_LastBatteryVoltage As Double = 0
    ''' <summary>
    ''' The table is indexed directly by fault code, so entry n must describe code n.
    ''' GenerateFaultString reports any code below 0 or above 47, the last index, as undefined.
    ''' </summary>
    Private FaultStrings() As String = {"0 = No Faults", _
                                        "1 = Laser Head Interlock Fault", _
                                        "2 = External Interlock Fault", _
                                        "3 = PS Cover Interlock Fault", _
                                        "4 = LBO Temperature Fault", _
                                        "5 = LBO Not Locked at Set Temp", _
                                        "6 = Vanadate Temp. Fault", _
                                        "7 = Etalon Temp. Fault", _
                                        "8 = Diode 1 Temp. Fault", _
                                        "9 = Diode 2 Temp. Fault", _
                                        "10 = Baseplate Temp. Fault", _
                                        "11 = Heatsink 1 Temp. Fault", _
                                        "12 = Heatsink 2 Temp. Fault", _
                                        "13 = PS Temperature Fault", _
                                        "14 = PS DC Voltage Fault", _
                                        "15 = PS AC Voltage Fault", _
                                        "16 = Diode 1 Over Current Fault", _
                                        "17 = Diode 2 Over Current Fault", _
                                        "18 = Over Current Fault", _
                                        "19 = Diode 1 Under Volt Fault", _
                                        "20 = Diode 2 Under Volt Fault", _
                                        "21 = Diode 1 Over Volt Fault", _
                                        "22 = Diode 2 Over Volt Fault", _
                                        "23 = Diode 1 Current Low Fault", _
                                        "24 = Diode 2 Current Low Fault", _
                                        "25 = Diode 1 EEPROM Fault", _
                                        "26 = Diode 2 EEPROM Fault", _
                                        "27 = Laser Head EEPROM Fault", _
                                        "28 = Power Supply EEPROM Fault", _
                                        "29 = PS-Head Mismatch Fault", _
                                        "30 = LBO Battery Fault", _
                                        "31 = Shutter State Mismatch Fault", _
                                        "32 = CPU PROM Checksum Fault", _
                                        "33 = Head PROM Checksum Fault", _
                                        "34 = Diode 1 PROM Checksum Fault", _
                                        "35 = Diode 2 PROM Checksum Fault", _
                                        "36 = CPU PROM Range Fault", _
                                        "37 = Head PROM Range Fault", _
                                        "38 = Diode 1 PROM Range Fault", _
                                        "39 = Diode 2 PROM Range Fault", _
                                        "40 = Lost Modelock Fault", _
                                        "41 = Lost Pwer Track Fault", _
                                        "42 = N/A", _
                                        "43 = N/A", _
                                        "44 = Ti-Sapphire Temp. Fault", _
                                        "45 = Lost UF Lasing Fault", _
                                        "46 = Cavity PZT X Fault", _
                                        "47 = Cavity PZT Y Fault"}

    'coherent constants
    Private Const EchoModeCommandTimeout As Integer = 2 '(sec)
    ''' <summary>
    ''' All of these limits are whole seconds, compared against DateDiff with a second interval from
    ''' the moment each wait starts.
    ''' </summary>
    Private Const PromptModeCommandTimeout As Integer = 2 '(sec)
    Private Const HomeStepperCommandTimeout As Integer = 2 '(sec)
    Private Const QueryCommandTimeout As Integer = 2 '(sec)
    Private Const SetShutterCommandTimeout As Integer = 2 '(sec)
    Private Const SetWavelengthCommandTimeout As Integer = 2 '(sec)
    ''' <summary>
    ''' Applies to the tuning-status polling of each single step in SetWavelengthAndWait, not to the
    ''' whole wavelength change.
    ''' </summary>
    Private Const SetWavelengthAndWaitCommandTimeout As Integer = 60 '(sec)
    Private Const LaserStandbyCommandTimeout As Integer = 2 '(sec)
    Private Const LBOHeaterCommandTimeout As Integer = 2 '(sec)
    Private Const FrontPanelCommandTimeout As Integer = 2 '(sec)
    Private Const ModeLockingCommandTimeout As Integer = 2 '(sec)
    ''' <summary>
    ''' SetWavelengthAndWait needs this many zero tuning-status readings before it moves on to the
    ''' next step. The readings need not come one after another.
    ''' </summary>
    Private Const NumSuccessfulTuningStatusOK As Integer = 5

    ''' <summary>
    ''' Keeps the constructor flag so Close only disposes a session that this instance was asked to
    ''' open.
    ''' </summary>
    Private m_EstablishComm As Boolean = False
    ''' <summary>
    ''' Every command method writes and reads through this session. It stays Nothing unless the
    ''' constructor opened it, so command methods need a session opened with EstablishComm True.
    ''' </summary>
    Private m_NIVisaSerialSession As SerialSession

    ''' <summary>
    ''' Looks for the child element named PV2PLaserCoherentLaser followed by intLaserNum, so laser 2
    ''' uses PV2PLaserCoherentLaser2, and loads its attributes. When EstablishComm is True, it then
    ''' opens and configures the serial session and sends the echo and prompt modes.
    ''' </summary>
    Public Sub New(ByVal intLaserNum As Integer, ByVal EstablishComm As Boolean, ByRef serialComm As SerialSession, ByVal node As XmlNode)
        Dim strRsrcName As String
        Dim selNode As XmlNode

        m_EstablishComm = EstablishComm

        ' The relative path "./" searches only the direct children of node.
        selNode = node.SelectSingleNode("./PV2PLaserCoherentLaser" & intLaserNum.ToString)
        ' With no element, every field keeps its default and no session is opened.
        If selNode Is Nothing Then Exit Sub

        ' Every attribute read from here on must exist and convert. A missing attribute makes
        ' Attributes(name) return Nothing, so reading .Value throws, and non-numeric text makes
        ' CInt throw; either way construction is aborted.
        m_SerialPort = CInt(selNode.Attributes("serialPort").Value)
        m_BaudRate = CInt(selNode.Attributes("baudRate").Value)
        m_DataBits = CShort(selNode.Attributes("dataBits").Value)
        m_StopBits = CInt(selNode.Attributes("stopBits").Value)
        m_Parity = CInt(selNode.Attributes("parity").Value)
        m_CommandTerminator = CInt(selNode.Attributes("commandTerminator").Value)

        Select Case m_CommandTerminator
            Case 0 '\r\n
                m_CommandTerminatorString = vbCrLf
            Case 1 '\r
                m_CommandTerminatorString = vbCr
            Case 2 '\n
                m_CommandTerminatorString = vbLf
            Case 3 ';
                m_CommandTerminatorString = ";"
            Case Else '\r\n
                m_CommandTerminatorString = vbCrLf
        End Select
        m_MinimumWavelength = CInt(selNode.Attributes("minimumWavelength").Value)
        m_MaximumWavelength = CInt(selNode.Attributes("maximumWavelength").Value)
        ' Seeds the wavelength cache with the lower limit, so the first failed wavelength read
        ' still returns a value inside the range.
        m_LastWavelength = m_MinimumWavelength
        m_WavelengthStep = CInt(selNode.Attributes("wavelengthStep").Value)
        ' CBool accepts "True" or "False" and also numeric text, where any nonzero number counts
        ' as True.
        m_EchoMode = CBool(selNode.Attributes("echoMode").Value)
        m_PromptMode = CBool(selNode.Attributes("promptMode").Value)
        m_Prompt = selNode.Attributes("prompt").Value

        If EstablishComm = True Then
            'open NI Visa Serial Port Session
            strRsrcName = "ASRL" & m_SerialPort.ToString & "::INSTR"
            ' For serialPort 3 the resource name becomes ASRL3::INSTR, the VISA form for a serial
            ' instrument.
            m_NIVisaSerialSession = New SerialSession(strRsrcName)
            ' Flow control is fixed to XON/XOFF and is not read from the XML.
            m_NIVisaSerialSession.FlowControl = NationalInstruments.VisaNS.FlowControlTypes.XOnXOff
            m_NIVisaSerialSession.BaudRate = m_BaudRate
            m_NIVisaSerialSession.DataBits = m_DataBits
            ' A stopBits value other than 1 or 2, such as 0 or 3, selects one and a half stop
            ' bits.
            If m_StopBits = 1 Then
                m_NIVisaSerialSession.StopBits = NationalInstruments.VisaNS.StopBitType.One
            ElseIf m_StopBits = 2 Then
                m_NIVisaSerialSession.StopBits = NationalInstruments.VisaNS.StopBitType.Two
            Else
                m_NIVisaSerialSession.StopBits = NationalInstruments.VisaNS.StopBitType.OneAndOneHalf
            End If
            ' Parity codes 0 to 4 map to None, Odd, Even, Mark and Space, and any other code falls
            ' back to None.
            If m_Parity = 0 Then
                m_NIVisaSerialSession.Parity = NationalInstruments.VisaNS.Parity.None
            ElseIf m_Parity = 1 Then
                m_NIVisaSerialSession.Parity = NationalInstruments.VisaNS.Parity.Odd
            ElseIf m_Parity = 2 Then
                m_NIVisaSerialSession.Parity = NationalInstruments.VisaNS.Parity.Even
            ElseIf m_Parity = 3 Then
                m_NIVisaSerialSession.Parity = NationalInstruments.VisaNS.Parity.Mark
            ElseIf m_Parity = 4 Then
                m_NIVisaSerialSession.Parity = NationalInstruments.VisaNS.Parity.Space
            Else
                m_NIVisaSerialSession.Parity = NationalInstruments.VisaNS.Parity.None
            End If
            ' With the line-feed termination character enabled, each ReadString call ends at a
            ' line feed or after the requested count, whichever comes first. The reply loops can
            ' therefore recheck the text after every line.
            m_NIVisaSerialSession.TerminationCharacterEnabled = True
            ' Byte 10 is the line-feed character. m_EchoMode and m_PromptMode are already set from
            ' the XML before the two mode commands below, so their replies are awaited as if the
            ' new modes were already in force.
            m_NIVisaSerialSession.TerminationCharacter = CByte(10)
            'set echoMode
            SetEchoMode(m_EchoMode)
            'Set promptMode
            SetPromptMode(m_PromptMode)
        End If

    End Sub

    ''' <summary>
    ''' The session is disposed only when communication was requested at construction and a session
    ''' was opened, which a missing element prevents. Calling this more than once disposes the same
    ''' session again.
    ''' </summary>
    Public Sub Close()
        If m_EstablishComm = True And m_NIVisaSerialSession IsNot Nothing Then
            'close serial port
            m_NIVisaSerialSession.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' These read-only properties return the settings loaded by the constructor, or the field
    ''' defaults when no element was found.
    ''' </summary>
    Public ReadOnly Property MinimumWavelength() As Integer
        Get
            Return Me.m_MinimumWavelength
        End Get
    End Property

    Public ReadOnly Property MaximumWavelength() As Integer
        Get
            Return Me.m_MaximumWavelength
        End Get
    End Property

    Public ReadOnly Property DeviceName() As String
        Get
            Return Me.m_DeviceName
        End Get
    End Property

    Public ReadOnly Property SerialPort() As Integer
        Get
            Return Me.m_SerialPort
        End Get
    End Property

    Public ReadOnly Property BaudRate() As Integer
        Get
            Return Me.m_BaudRate
        End Get
    End Property

    Public ReadOnly Property DataBits() As Integer
        Get
            Return Me.m_DataBits
        End Get
    End Property
    Public ReadOnly Property StopBits() As Integer
        Get
            Return Me.m_StopBits
        End Get
    End Property


    Public ReadOnly Property Parity() As Integer
        Get
            Return Me.m_Parity
        End Get
    End Property

    Public ReadOnly Property EchoMode() As Boolean
        Get
            Return Me.m_EchoMode
        End Get
    End Property

    Public ReadOnly Property PromptMode() As Boolean
        Get
            Return Me.m_PromptMode
        End Get
    End Property

    Public ReadOnly Property Prompt() As String
        Get
            Return Me.m_Prompt
        End Get
    End Property

    ''' <summary>
    ''' Sends ECHO=1 or ECHO=0 through WriteValue. The echo state is never read back from the
    ''' device, so m_EchoMode has to agree with what is sent for later replies to parse.
    ''' </summary>
    Private Sub SetEchoMode(ByVal mode As Boolean)
        Dim commandStr As String

        If mode = True Then
            commandStr = "ECHO=1" & m_CommandTerminatorString
        Else
            commandStr = "ECHO=0" & m_CommandTerminatorString
        End If
        WriteValue(commandStr, EchoModeCommandTimeout)

    End Sub

    ''' <summary>
    ''' Sends PROMPT=1 or PROMPT=0 the same way. Reply handling in every method afterwards depends
    ''' on m_PromptMode matching this setting.
    ''' </summary>
    Private Sub SetPromptMode(ByVal mode As Boolean)
        Dim commandStr As String

        If mode = True Then
            commandStr = "PROMPT=1" & m_CommandTerminatorString
        Else
            commandStr = "PROMPT=0" & m_CommandTerminatorString
        End If
        WriteValue(commandStr, PromptModeCommandTimeout)

    End Sub

    ''' <summary>
    ''' Writes one command and blocks until the reply looks complete or the time limit passes, then
    ''' throws the received text away. It shares the waiting loop used by ReadValue, SetShutterState
    ''' and the wavelength setters.
    ''' </summary>
    Private Sub WriteValue(ByVal commandStr As String, ByVal commandTimeout As Integer)
        Dim commandTermIndex As Integer
        Dim bReadCommandTerminator As Boolean = False
        Dim dateDiffInSeconds As Long
        Dim cnt As Integer
        Dim tNow As Date
        Dim timeoutCount As Integer = 1
        Dim receivedCommandTermCount As Integer = 0
        Dim startTime As Date
        Dim promptFound As Boolean = False
        Dim EchoStr As String = Nothing
        Dim EchoLen As Integer = 0
        'add length of echo string to timeout count
        If m_EchoMode = True Then
            EchoStr = EchoStr & commandStr
            EchoLen = EchoStr.Length
            ' timeoutCount is the number of carriage returns that ends a reply outside prompt
            ' mode. It is 1 normally, and 2 in echo mode because the echoed command line comes
            ' first.
            timeoutCount = timeoutCount + 1
        End If

        m_NIVisaSerialSession.Write(commandStr)
        ' Gives the device 20 ms to start answering before the first read.
        System.Threading.Thread.Sleep(20)
        bReadCommandTerminator = False
        'now check for the commandTerminator
        startTime = Now()
        Dim receivedStr As String = Nothing
        While bReadCommandTerminator = False
            ' Each read is appended, so every pass sees all text received since the write, and a
            ' reply split across several 10-character reads is judged as a whole.
            receivedStr = receivedStr & m_NIVisaSerialSession.ReadString(10)
            commandTermIndex = receivedStr.IndexOf(vbCrLf)
            'check the string for number of echo termination character and the prompt termination character
            Dim receivedStrArray() As Char = receivedStr.ToCharArray
            ' The whole text read so far is counted again on each pass, so the count starts over.
            receivedCommandTermCount = 0
            ' Only carriage returns are counted, so each CR LF line adds one. Prompt mode ignores
            ' the count and ends on the first prompt character found.
            For cnt = 0 To receivedStr.Length - 1
                If receivedStrArray(cnt) = vbCr Then
                    receivedCommandTermCount = receivedCommandTermCount + 1
                End If
                If m_PromptMode = True Then
                    If receivedStrArray(cnt) = m_PromptTerminator Then
                        promptFound = True
                    End If
                End If
            Next cnt
            If m_PromptMode = True And promptFound = True Then
                bReadCommandTerminator = True
            ElseIf m_PromptMode = False And receivedCommandTermCount = timeoutCount Then
                bReadCommandTerminator = True
            Else
                tNow = Now()
                ' The clock is checked only on passes that end without a match, so the wait stops
                ' within one read after the limit.
                dateDiffInSeconds = DateDiff(DateInterval.Second, startTime, tNow)
                If dateDiffInSeconds >= EchoModeCommandTimeout Then
                    bReadCommandTerminator = True
                End If
            End If
        End While
    End Sub

    ''' <summary>
    ''' Runs the same send-and-wait loop with commandTimeout as the limit, starting the clock before
    ''' the write, then pulls a Double out of the reply according to the two modes. Callers pass
    ''' their cached field as lastValue, so a failed parse leaves the cache effectively unchanged.
    ''' </summary>
    Private Function ReadValue(ByVal commandStr As String, _
                               ByVal commandTimeout As Integer, _
                               ByVal lastValue As Double) As Double
        Dim commandTermIndex As Integer
        Dim bReadCommandTerminator As Boolean = False
        Dim dateDiffInSeconds As Long
        Dim cnt As Integer
        Dim tNow As Date
        Dim timeoutCount As Integer = 1
        Dim receivedCommandTermCount As Integer = 0
        Dim startTime As Date
        Dim promptFound As Boolean = False
        Dim EchoStr As String = Nothing
        Dim EchoLen As Integer = 0

        'launch start time
        startTime = Now()
        'add length of echo string to timeout count
        If m_EchoMode = True Then
            EchoStr = EchoStr & commandStr
            EchoLen = EchoStr.Length
            timeoutCount = timeoutCount + 1
        End If
        'write the command 
        m_NIVisaSerialSession.Write(commandStr)
        System.Threading.Thread.Sleep(20)
        '------now look for command terminators, or prompts, or timeout-----------------
        'look for command terminator in receive string

        Dim receivedStr As String = Nothing
        ' ReadString is called outside the Try below, so an exception from the session leaves this
        ' method instead of turning into lastValue.
        While bReadCommandTerminator = False
            'check the string for number of echo termination character and the prompt termination character
            receivedStr = receivedStr & m_NIVisaSerialSession.ReadString(10)
            commandTermIndex = receivedStr.IndexOf(vbCrLf)
            Dim receivedStrArray() As Char = receivedStr.ToCharArray
            receivedCommandTermCount = 0
            For cnt = 0 To receivedStr.Length - 1
                If receivedStrArray(cnt) = vbCr Then
                    receivedCommandTermCount = receivedCommandTermCount + 1
                End If
                If m_PromptMode = True Then
                    If receivedStrArray(cnt) = m_PromptTerminator Then
                        promptFound = True
                    End If
                End If
            Next cnt
            If m_PromptMode = True And promptFound = True Then
                bReadCommandTerminator = True
            ElseIf m_PromptMode = False And receivedCommandTermCount = timeoutCount Then
                bReadCommandTerminator = True
            Else
                tNow = Now()
                dateDiffInSeconds = DateDiff(DateInterval.Second, startTime, tNow)
                If dateDiffInSeconds >= commandTimeout Then
                    bReadCommandTerminator = True
                End If
            End If
        End While
        'Now look for error code and return substring
        Dim valueString As String = Nothing
        Dim correctString As String = Nothing
        ' If the collected text has no CR LF, for example a partial reply cut off by the time
        ' limit, lastValue is returned.
        commandTermIndex = receivedStr.IndexOf(vbCrLf)
        Try
            If commandTermIndex <> -1 Then
                ' With neither mode on, the whole received text, line break included, goes to
                ' CDbl. Any conversion failure is caught below.
                If m_PromptMode = False And m_EchoMode = False Then
                    'return the number
                    ReadValue = CDbl(receivedStr)
                ElseIf m_PromptMode = False And m_EchoMode = True Then
                    ' In echo-only mode the echo is taken to be exactly commandStr, and that many
                    ' characters are skipped. "?UF" plus CR LF is 5 characters, so
                    ' "?UF\r\n1.25\r\n" leaves "1.25\r\n".
                    correctString = receivedStr.Substring(EchoLen)
                    ReadValue = CDbl(correctString)
                ElseIf m_PromptMode = True And m_EchoMode = False Then
                    ' In prompt-only mode the value is the text before the first CR LF, so the
                    ' prompt that follows it is dropped.
                    correctString = receivedStr.Substring(0, commandTermIndex)
                    ReadValue = CDbl(correctString)
                ElseIf m_PromptMode = True And m_EchoMode = True Then
                    'extract string after echo termString
                    'search for vbCrLf
                    valueString = receivedStr.Substring(EchoLen)
                    ' With both modes on, the value runs from after the echo up to the next CR LF.
                    ' If none follows, Substring gets a length of -1 and throws, and the Catch
                    ' then returns lastValue.
                    commandTermIndex = valueString.IndexOf(vbCrLf)
                    correctString = valueString.Substring(0, commandTermIndex)
                    ReadValue = CDbl(correctString)
                End If
            Else
                ReadValue = lastValue
            End If
        Catch
            ' Any exception while slicing or converting, including a Substring past the end of a
            ' short reply, yields lastValue.
            ReadValue = lastValue
        End Try
    End Function

    ''' <summary>
    ''' This Integer version waits and slices the reply exactly like the Double version. CInt does
    ''' the conversion, so a reply of "750.6" gives 751 instead of failing.
    ''' </summary>
    Private Function ReadValue(ByVal commandStr As String, _
                               ByVal commandTimeout As Integer, _
                               ByVal lastValue As Integer) As Integer
        Dim commandTermIndex As Integer
        Dim bReadCommandTerminator As Boolean = False
        Dim dateDiffInSeconds As Long
        Dim cnt As Integer
        Dim tNow As Date
        Dim timeoutCount As Integer = 1
        Dim receivedCommandTermCount As Integer = 0
        Dim startTime As Date
        Dim promptFound As Boolean = False
        Dim EchoStr As String = Nothing
        Dim EchoLen As Integer = 0

        'launch start time
        startTime = Now()
        'add length of echo string to timeout count
        If m_EchoMode = True Then
            EchoStr = EchoStr & commandStr
            EchoLen = EchoStr.Length
            timeoutCount = timeoutCount + 1
        End If
        'write the command 
        m_NIVisaSerialSession.Write(commandStr)
        System.Threading.Thread.Sleep(20)
        '------now look for command terminators, or prompts, or timeout-----------------
        'look for command terminator in receive string
        Dim receivedStr As String = Nothing
        While bReadCommandTerminator = False
            'check the string for number of echo termination character and the prompt termination character
            receivedStr = receivedStr & m_NIVisaSerialSession.ReadString(10)
            commandTermIndex = receivedStr.IndexOf(vbCrLf)
            Dim receivedStrArray() As Char = receivedStr.ToCharArray
            receivedCommandTermCount = 0
            For cnt = 0 To receivedStr.Length - 1
                If receivedStrArray(cnt) = vbCr Then
                    receivedCommandTermCount = receivedCommandTermCount + 1
                End If
                If m_PromptMode = True Then
                    If receivedStrArray(cnt) = m_PromptTerminator Then
                        promptFound = True
                    End If
                End If
            Next cnt
            If m_PromptMode = True And promptFound = True Then
                bReadCommandTerminator = True
            ElseIf m_PromptMode = False And receivedCommandTermCount = timeoutCount Then
                bReadCommandTerminator = True
            Else
                tNow = Now()
                dateDiffInSeconds = DateDiff(DateInterval.Second, startTime, tNow)
                If dateDiffInSeconds >= commandTimeout Then
                    bReadCommandTerminator = True
                End If
            End If
        End While
        'Now look for error code and return substring
        Dim valueString As String = Nothing
        Dim correctString As String = Nothing
        commandTermIndex = receivedStr.IndexOf(vbCrLf)
        Try
            ' The four mode branches match the Double version, and only the conversion differs.
            If commandTermIndex <> -1 Then
                If m_PromptMode = False And m_EchoMode = False Then
                    'return the number
                    ReadValue = CInt(receivedStr)
                ElseIf m_PromptMode = False And m_EchoMode = True Then
                    correctString = receivedStr.Substring(EchoLen)
                    ReadValue = CInt(correctString)
                ElseIf m_PromptMode = True And m_EchoMode = False Then
                    correctString = receivedStr.Substring(0, commandTermIndex)
                    ReadValue = CInt(correctString)
                ElseIf m_PromptMode = True And m_EchoMode = True Then
                    'extract string after echo termString
                    'search for vbCrLf
                    valueString = receivedStr.Substring(EchoLen)
                    commandTermIndex = valueString.IndexOf(vbCrLf)
                    correctString = valueString.Substring(0, commandTermIndex)
                    ReadValue = CInt(correctString)
                End If
            Else
                ReadValue = lastValue
            End If
        Catch
            ReadValue = lastValue
        End Try
    End Function

    ''' <summary>
    ''' This String version returns the text with no conversion. Outside prompt mode the trailing CR
    ''' LF stays in the result, and only a missing CR LF or a Substring that throws gives lastValue.
    ''' </summary>
    Private Function ReadValue(ByVal commandStr As String, _
                               ByVal commandTimeout As Integer, _
                               ByVal lastValue As String) As String
        Dim commandTermIndex As Integer
        Dim bReadCommandTerminator As Boolean = False
        Dim dateDiffInSeconds As Long
        Dim cnt As Integer
        Dim tNow As Date
        Dim timeoutCount As Integer = 1
        Dim receivedCommandTermCount As Integer = 0
        Dim startTime As Date
        Dim promptFound As Boolean = False
        Dim EchoStr As String = Nothing
        Dim EchoLen As Integer = 0

        'launch start time
        startTime = Now()
        'add length of echo string to timeout count
        If m_EchoMode = True Then
            EchoStr = EchoStr & commandStr
            EchoLen = EchoStr.Length
            timeoutCount = timeoutCount + 1
        End If
        'write the command 
        m_NIVisaSerialSession.Write(commandStr)
        System.Threading.Thread.Sleep(20)
        '------now look for command terminators, or prompts, or timeout-----------------
        'look for command terminator in receive string
        Dim receivedStr As String = Nothing
        While bReadCommandTerminator = False
            'check the string for number of echo termination character and the prompt termination character
            receivedStr = receivedStr & m_NIVisaSerialSession.ReadString(10)
            commandTermIndex = receivedStr.IndexOf(vbCrLf)
            Dim receivedStrArray() As Char = receivedStr.ToCharArray
            receivedCommandTermCount = 0
            For cnt = 0 To receivedStr.Length - 1
                If receivedStrArray(cnt) = vbCr Then
                    receivedCommandTermCount = receivedCommandTermCount + 1
                End If
                If m_PromptMode = True Then
                    If receivedStrArray(cnt) = m_PromptTerminator Then
                        promptFound = True
                    End If
                End If
            Next cnt
            If m_PromptMode = True And promptFound = True Then
                bReadCommandTerminator = True
            ElseIf m_PromptMode = False And receivedCommandTermCount = timeoutCount Then
                bReadCommandTerminator = True
            Else
                tNow = Now()
                dateDiffInSeconds = DateDiff(DateInterval.Second, startTime, tNow)
                If dateDiffInSeconds >= commandTimeout Then
                    bReadCommandTerminator = True
                End If
            End If
        End While
        'Now look for error code and return substring
        Dim valueString As String = ""
        Dim correctString As String = Nothing
        commandTermIndex = receivedStr.IndexOf(vbCrLf)
        Try
            If commandTermIndex <> -1 Then
                ' With neither mode on, everything received is returned, including the reply's
                ' line break.
                If m_PromptMode = False And m_EchoMode = False Then
                    'return the number
                    ReadValue = receivedStr
                ElseIf m_PromptMode = False And m_EchoMode = True Then
                    ' In echo-only mode, everything after the echoed command is kept, terminators
                    ' included.
                    correctString = receivedStr.Substring(EchoLen)
                    ReadValue = correctString
                ElseIf m_PromptMode = True And m_EchoMode = False Then
                    correctString = receivedStr.Substring(0, commandTermIndex)
                    ReadValue = correctString
                ElseIf m_PromptMode = True And m_EchoMode = True Then
                    'extract string after echo termString
                    'search for vbCrLf
                    valueString = receivedStr.Substring(EchoLen)
                    commandTermIndex = valueString.IndexOf(vbCrLf)
                    correctString = valueString.Substring(0, commandTermIndex)
                    ReadValue = correctString
                End If
            Else
                ReadValue = lastValue
            End If
        Catch
            ReadValue = lastValue
        End Try
    End Function

    ''' <summary>
    ''' Queries ?VW through the Integer version of ReadValue, even though it returns a Double. A
    ''' reading outside the limits is replaced by the cached wavelength and not stored. With limits
    ''' 700 to 1000 and a cached 800, a reply of 650 returns 800, while 920 is returned and cached.
    ''' </summary>
    Public Function GetWavelength() As Double
        Dim commandStr As String
        Dim tempInt As Integer
        commandStr = "?VW" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastWavelength)
        If ((tempInt < m_MinimumWavelength) Or (tempInt > m_MaximumWavelength)) Then
            'an erroneous wavelength was found, return the last wavelength
            tempInt = m_LastWavelength
        Else
            m_LastWavelength = tempInt
        End If
        GetWavelength = tempInt
    End Function

    ''' <summary>
    ''' The ReadValue version is chosen by the type of the cached field passed as lastValue, so
    ''' changing a field's type changes how its reply is parsed. This getter and those below store
    ''' whatever ReadValue returns, so after a failed read the previous value is reported again.
    ''' </summary>
    Public Function GetLaserStatus() As Integer
        Dim commandStr As String
        Dim tempInt As Integer
        commandStr = "?L" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastLaserStatus)
        m_LastLaserStatus = tempInt
        GetLaserStatus = tempInt
    End Function

    ''' <summary>
    ''' Queries ?TS. SetWavelengthAndWait polls this getter and treats a result of 0 as a finished
    ''' step.
    ''' </summary>
    Public Function GetTuningStatus() As Integer
        Dim commandStr As String
        Dim tempInt As Integer
        commandStr = "?TS" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastTuningStatus)
        m_LastTuningStatus = tempInt
        GetTuningStatus = tempInt
    End Function

    ''' <summary>
    ''' Queries ?K. Unlike GetWavelength there is no range check, so any integer the device sends is
    ''' accepted and cached.
    ''' </summary>
    Public Function GetKeySwitchStatus() As Integer
        Dim commandStr As String
        Dim tempInt As Integer
        commandStr = "?K" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastKeySwitchStatus)
        m_LastKeySwitchStatus = tempInt
        GetKeySwitchStatus = tempInt
    End Function

    ''' <summary>
    ''' Queries ?S. SetShutterState never updates this cache, so the cached value changes only when
    ''' this getter runs.
    ''' </summary>
    Public Function GetShutterStatus() As Integer
        Dim commandStr As String
        Dim tempInt As Integer
        commandStr = "?S" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastShutterStatus)
        m_LastShutterStatus = tempInt
        GetShutterStatus = tempInt
    End Function

    ''' <summary>
    ''' Queries ?UF and parses it as a Double, so a fractional reply keeps its decimals, unlike the
    ''' Integer getters.
    ''' </summary>
    Public Function GetLaserPower() As Double
        Dim commandStr As String
        Dim tempDouble As Double
        commandStr = "?UF" & m_CommandTerminatorString
        tempDouble = ReadValue(commandStr, QueryCommandTimeout, m_LastLaserPower)
        m_LastLaserPower = tempDouble
        GetLaserPower = tempDouble
    End Function

    ''' <summary>
    ''' Queries ?LBOH. LBOHeater sends the matching LBOH= command but doesn't refresh this cache.
    ''' </summary>
    Public Function GetLBOHeaterStatus() As Integer
        Dim commandStr As String
        Dim tempInt As Integer
        commandStr = "?LBOH" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastLBOHeaterStatus)
        m_LastLBOHeaterStatus = tempInt
        GetLBOHeaterStatus = tempInt
    End Function

    ''' <summary>
    ''' Queries ?SM, the setting that SearchModeLocking writes with SM=.
    ''' </summary>
    Public Function GetSearchModeLockingStatus() As Integer
        Dim commandStr As String
        Dim tempInt As Integer
        commandStr = "?SM" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastModeLockingStatus)
        m_LastModeLockingStatus = tempInt
        GetSearchModeLockingStatus = tempInt
    End Function

    ''' <summary>
    ''' Queries ?MDLK through the Integer version, so any non-integer reply is rounded by CInt.
    ''' </summary>
    Public Function GetModeLockedStatus() As Integer
        Dim commandStr As String
        Dim tempInt As Integer
        commandStr = "?MDLK" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastModeLockedStatus)
        m_LastModeLockedStatus = tempInt
        GetModeLockedStatus = tempInt
    End Function

    ''' <summary>
    ''' The diode 1 getters from here on each send one query, parse it by the cached field's type
    ''' and store the result. Values, units and ranges are not checked.
    ''' </summary>
    Public Function GetDiode1Current() As Double
        Dim commandStr As String
        Dim tempDouble As Double

        commandStr = "?D1C" & m_CommandTerminatorString
        tempDouble = ReadValue(commandStr, QueryCommandTimeout, m_LastDiode1Current)
        m_LastDiode1Current = tempDouble
        GetDiode1Current = tempDouble

    End Function

    ''' <summary>
    ''' Queries ?D1T as a Double. The cache is also the fallback for the next read.
    ''' </summary>
    Public Function GetDiode1Temperature() As Double
        Dim commandStr As String
        Dim tempDouble As Double

        commandStr = "?D1T" & m_CommandTerminatorString
        tempDouble = ReadValue(commandStr, QueryCommandTimeout, m_LastDiode1Temperature)
        m_LastDiode1Temperature = tempDouble
        GetDiode1Temperature = tempDouble
    End Function

    Public Function GetDiode1SetTemperature() As Double
        Dim commandStr As String
        Dim tempDouble As Double

        ' Queries ?D1ST. The set-point and the measured temperature from ?D1T are kept in separate
        ' caches, so each falls back only to its own previous value.
        commandStr = "?D1ST" & m_CommandTerminatorString
        tempDouble = ReadValue(commandStr, QueryCommandTimeout, m_LastDiode1SetTemperature)
        m_LastDiode1SetTemperature = tempDouble
        GetDiode1SetTemperature = tempDouble
    End Function

    Public Function GetDiode1HeatSinkTemperature() As Double
        Dim commandStr As String
        Dim tempDouble As Double

        ' Queries ?D1HST as a Double.
        commandStr = "?D1HST" & m_CommandTerminatorString
        tempDouble = ReadValue(commandStr, QueryCommandTimeout, m_LastDiode1HeatSinkTemperature)
        m_LastDiode1HeatSinkTemperature = tempDouble
        GetDiode1HeatSinkTemperature = tempDouble
    End Function

    Public Function GetDiode1TemperatureServoStatus() As Integer
        Dim commandStr As String
        Dim tempInt As Integer
        ' Queries ?D1SS through the Integer version.
        commandStr = "?D1SS" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastDiode1TemperatureServoStatus)
        m_LastDiode1TemperatureServoStatus = tempInt
        GetDiode1TemperatureServoStatus = tempInt
    End Function

    ''' <summary>
    ''' Queries ?D1H as an Integer, so a fractional reply is rounded.
    ''' </summary>
    Public Function GetDiode1Hours() As Integer
        Dim commandStr As String
        Dim tempInt As Integer
        commandStr = "?D1H" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastDiode1Hours)
        m_LastDiode1Hours = tempInt
        GetDiode1Hours = tempInt
    End Function

    Public Function GetDiode1Voltage() As Double
        Dim commandStr As String
        Dim tempDouble As Double

        ' Queries ?D1V as a Double.
        commandStr = "?D1V" & m_CommandTerminatorString
        tempDouble = ReadValue(commandStr, QueryCommandTimeout, m_LastDiode1Voltage)
        m_LastDiode1Voltage = tempDouble
        GetDiode1Voltage = tempDouble

    End Function

    ''' <summary>
    ''' Queries ?D1TD as an Integer.
    ''' </summary>
    Public Function GetDiode1ServoDriveSetting() As Integer
        Dim commandStr As String
        Dim tempInt As Integer
        commandStr = "?D1TD" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastDiode1ServoDriveSetting)
        m_LastDiode1ServoDriveSetting = tempInt
        GetDiode1ServoDriveSetting = tempInt
    End Function

    ''' <summary>
    ''' The diode 2 getters mirror the diode 1 set, with D2 in place of D1 in every query and their
    ''' own cache fields.
    ''' </summary>
    Public Function GetDiode2Current() As Double
        Dim commandStr As String
        Dim tempDouble As Double

        commandStr = "?D2C" & m_CommandTerminatorString
        tempDouble = ReadValue(commandStr, QueryCommandTimeout, m_LastDiode2Current)
        m_LastDiode2Current = tempDouble

        GetDiode2Current = tempDouble

    End Function

    Public Function GetDiode2Temperature() As Double
        Dim commandStr As String
        Dim tempDouble As Double

        commandStr = "?D2T" & m_CommandTerminatorString
        tempDouble = ReadValue(commandStr, QueryCommandTimeout, m_LastDiode2Temperature)
        m_LastDiode2Temperature = tempDouble
        GetDiode2Temperature = tempDouble

    End Function

    Public Function GetDiode2SetTemperature() As Double
        Dim commandStr As String
        Dim tempDouble As Double

        commandStr = "?D2ST" & m_CommandTerminatorString
        tempDouble = ReadValue(commandStr, QueryCommandTimeout, m_LastDiode2SetTemperature)
        m_LastDiode2SetTemperature = tempDouble
        GetDiode2SetTemperature = tempDouble

    End Function

    Public Function GetDiode2HeatSinkTemperature() As Double
        Dim commandStr As String
        Dim tempDouble As Double

        ' Queries ?D2HST as a Double.
        commandStr = "?D2HST" & m_CommandTerminatorString
        tempDouble = ReadValue(commandStr, QueryCommandTimeout, m_LastDiode2HeatSinkTemperature)
        m_LastDiode2HeatSinkTemperature = tempDouble
        GetDiode2HeatSinkTemperature = tempDouble

    End Function

    Public Function GetDiode2TemperatureServoStatus() As Integer
        Dim commandStr As String
        Dim tempInt As Integer
        commandStr = "?D2SS" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastDiode2TemperatureServoStatus)
        m_LastDiode2TemperatureServoStatus = tempInt
        GetDiode2TemperatureServoStatus = tempInt
    End Function

    Public Function GetDiode2Hours() As Integer
        Dim commandStr As String
        Dim tempInt As Integer
        ' Queries ?D2H as an Integer, like the diode 1 hours getter.
        commandStr = "?D2H" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastDiode2Hours)
        m_LastDiode2Hours = tempInt
        GetDiode2Hours = tempInt
    End Function

    Public Function GetDiode2Voltage() As Double
        Dim commandStr As String
        Dim tempDouble As Double

        commandStr = "?D2V" & m_CommandTerminatorString
        tempDouble = ReadValue(commandStr, QueryCommandTimeout, m_LastDiode2Voltage)
        m_LastDiode2Voltage = tempDouble
        GetDiode2Voltage = tempDouble

    End Function

    Public Function GetDiode2ServoDriveSetting() As Integer
        Dim commandStr As String
        Dim tempInt As Integer
        commandStr = "?D2TD" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastDiode2ServoDriveSetting)
        m_LastDiode2ServoDriveSetting = tempInt
        GetDiode2ServoDriveSetting = tempInt
    End Function

    ''' <summary>
    ''' The getters from here send ?PHLDC and the related queries. Peak hold and PZT mode are parsed
    ''' as integers, while the X and Y readings are parsed as doubles.
    ''' </summary>
    Public Function GetCavityPeakHold() As Integer
        Dim commandStr As String
        Dim tempInt As Integer
        commandStr = "?PHLDC" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastCavityPeakHold)
        m_LastCavityPeakHold = tempInt
        GetCavityPeakHold = tempInt
    End Function

    Public Function GetCavityPZTMode() As Integer
        Dim commandStr As String
        Dim tempInt As Integer
        commandStr = "?PZTMC" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastCavityPZTMode)
        m_LastCavityPZTMode = tempInt
        GetCavityPZTMode = tempInt
    End Function

    ''' <summary>
    ''' Queries ?PZTXC as a Double.
    ''' </summary>
    Public Function GetCavityPZTX() As Double
        Dim commandStr As String
        Dim tempDouble As Double
        commandStr = "?PZTXC" & m_CommandTerminatorString
        tempDouble = ReadValue(commandStr, QueryCommandTimeout, m_LastCavityPZTX)
        m_LastCavityPZTX = tempDouble
        GetCavityPZTX = tempDouble
    End Function

    Public Function GetCavityPZTY() As Double
        Dim commandStr As String
        Dim tempDouble As Double
        commandStr = "?PZTYC" & m_CommandTerminatorString
        tempDouble = ReadValue(commandStr, QueryCommandTimeout, m_LastCavityPZTY)
        m_LastCavityPZTY = tempDouble
        GetCavityPZTY = tempDouble
    End Function

    ''' <summary>
    ''' The pump getters mirror the cavity set, with P in place of C at the end of each query.
    ''' </summary>
    Public Function GetPumpPeakHold() As Integer
        Dim commandStr As String
        Dim tempInt As Integer
        commandStr = "?PHLDP" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastPumpPeakHold)
        m_LastPumpPeakHold = tempInt
        GetPumpPeakHold = tempInt
    End Function

    Public Function GetPumpPZTMode() As Integer
        Dim commandStr As String
        Dim tempInt As Integer
        commandStr = "?PZTMP" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastPumpPZTMode)
        m_LastPumpPZTMode = tempInt
        GetPumpPZTMode = tempInt
    End Function

    Public Function GetPumpPZTX() As Double
        Dim commandStr As String
        Dim tempDouble As Double
        commandStr = "?PZTXP" & m_CommandTerminatorString
        tempDouble = ReadValue(commandStr, QueryCommandTimeout, m_LastPumpPZTX)
        m_LastPumpPZTX = tempDouble
        GetPumpPZTX = tempDouble
    End Function

    ''' <summary>
    ''' Despite its lowercase name, it sends ?PZTYP and caches into m_LastPumpPZTY like the other
    ''' pump getters.
    ''' </summary>
    Public Function GetpumpPZTY() As Double
        Dim commandStr As String
        Dim tempDouble As Double
        commandStr = "?PZTYP" & m_CommandTerminatorString
        tempDouble = ReadValue(commandStr, QueryCommandTimeout, m_LastPumpPZTY)
        m_LastPumpPZTY = tempDouble
        GetpumpPZTY = tempDouble
    End Function

    ''' <summary>
    ''' Queries ?PTRK as an Integer.
    ''' </summary>
    Public Function GetPowerTrack() As Integer
        Dim commandStr As String
        Dim tempInt As Integer
        commandStr = "?PTRK" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastPowerTrack)
        m_LastPowerTrack = tempInt
        GetPowerTrack = tempInt
    End Function

    ''' <summary>
    ''' Queries ?STPRPOS as an Integer. This position is separate from the wavelength cache and is
    ''' not used by the wavelength setters.
    ''' </summary>
    Public Function GetTuningMotorPosition() As Integer
        Dim commandStr As String
        Dim tempInt As Integer
        commandStr = "?STPRPOS" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastTuningMotorPosition)
        m_LastTuningMotorPosition = tempInt
        GetTuningMotorPosition = tempInt
    End Function

    ''' <summary>
    ''' Queries ?C as a Double.
    ''' </summary>
    Public Function GetAverageDiodeCurrent() As Double
        Dim commandStr As String
        Dim tempDouble As Double
        commandStr = "?C" & m_CommandTerminatorString
        tempDouble = ReadValue(commandStr, QueryCommandTimeout, m_LastAverageDiodeCurrent)
        m_LastAverageDiodeCurrent = tempDouble
        GetAverageDiodeCurrent = tempDouble
    End Function

    Public Function GetVanadateTemperature() As Double
        Dim commandStr As String
        Dim tempDouble As Double

        ' Queries ?VT as a Double.
        commandStr = "?VT" & m_CommandTerminatorString
        tempDouble = ReadValue(commandStr, QueryCommandTimeout, m_LastVanadateTemperature)
        m_LastVanadateTemperature = tempDouble
        GetVanadateTemperature = tempDouble

    End Function

    Public Function GetVanadateSetTemperature() As Double
        Dim commandStr As String
        Dim tempDouble As Double

        commandStr = "?VST" & m_CommandTerminatorString
        tempDouble = ReadValue(commandStr, QueryCommandTimeout, m_LastVanadateSetTemperature)
        m_LastVanadateSetTemperature = tempDouble
        GetVanadateSetTemperature = tempDouble

    End Function

    ''' <summary>
    ''' The method name says "ServoSetting", but it sends ?VD and stores into
    ''' m_LastVanadateTemperatureServoDriveSetting.
    ''' </summary>
    Public Function GetVanadateTemperatureServoSetting() As Integer
        Dim commandStr As String
        Dim tempInt As Integer
        commandStr = "?VD" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastVanadateTemperatureServoDriveSetting)
        m_LastVanadateTemperatureServoDriveSetting = tempInt
        GetVanadateTemperatureServoSetting = tempInt
    End Function

    ''' <summary>
    ''' Queries ?VSS as an Integer.
    ''' </summary>
    Public Function GetVanadateTemperatureServoStatus() As Integer
        Dim commandStr As String
        Dim tempInt As Integer
        commandStr = "?VSS" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastVanadateTemperatureServoStatus)
        m_LastVanadateTemperatureServoStatus = tempInt
        GetVanadateTemperatureServoStatus = tempInt
    End Function

    Public Function GetLBOTemperature() As Double
        Dim commandStr As String
        Dim tempDouble As Double

        ' The LBO temperature getters follow the same four-query pattern as the vanadate ones:
        ' ?LBOT, ?LBOST, ?LBOD and ?LBOSS.
        commandStr = "?LBOT" & m_CommandTerminatorString
        tempDouble = ReadValue(commandStr, QueryCommandTimeout, m_LastLBOTemperature)
        m_LastLBOTemperature = tempDouble
        GetLBOTemperature = tempDouble

    End Function

    Public Function GetLBOSetTemperature() As Double
        Dim commandStr As String
        Dim tempDouble As Double

        commandStr = "?LBOST" & m_CommandTerminatorString
        tempDouble = ReadValue(commandStr, QueryCommandTimeout, m_LastLBOSetTemperature)
        m_LastLBOSetTemperature = tempDouble
        GetLBOSetTemperature = tempDouble

    End Function

    Public Function GetLBOTemperatureServoSetting() As Integer
        Dim commandStr As String
        Dim tempInt As Integer
        commandStr = "?LBOD" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastLBOTemperatureServoDriveSetting)
        m_LastLBOTemperatureServoDriveSetting = tempInt
        GetLBOTemperatureServoSetting = tempInt
    End Function

    Public Function GetLBOTemperatureServoStatus() As Integer
        Dim commandStr As String
        Dim tempInt As Integer
        commandStr = "?LBOSS" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastLBOTemperatureServoStatus)
        m_LastLBOTemperatureServoStatus = tempInt
        GetLBOTemperatureServoStatus = tempInt
    End Function

    ''' <summary>
    ''' The etalon getters repeat the pattern with ?ET, ?EST, ?ED and ?ESS.
    ''' </summary>
    Public Function GetEtalonTemperature() As Double
        Dim commandStr As String
        Dim tempDouble As Double

        commandStr = "?ET" & m_CommandTerminatorString
        tempDouble = ReadValue(commandStr, QueryCommandTimeout, m_LastEtalonTemperature)
        m_LastEtalonTemperature = tempDouble
        GetEtalonTemperature = tempDouble

    End Function

    Public Function GetEtalonSetTemperature() As Double
        Dim commandStr As String
        Dim tempDouble As Double

        commandStr = "?EST" & m_CommandTerminatorString
        tempDouble = ReadValue(commandStr, QueryCommandTimeout, m_LastEtalonSetTemperature)
        m_LastEtalonSetTemperature = tempDouble
        GetEtalonSetTemperature = tempDouble

    End Function

    Public Function GetEtalonTemperatureServoSetting() As Integer
        Dim commandStr As String
        Dim tempInt As Integer
        commandStr = "?ED" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastEtalonTemperatureServoDriveSetting)
        m_LastEtalonTemperatureServoDriveSetting = tempInt
        GetEtalonTemperatureServoSetting = tempInt
    End Function

    Public Function GetEtalonTemperatureServoStatus() As Integer
        Dim commandStr As String
        Dim tempInt As Integer
        commandStr = "?ESS" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastEtalonTemperatureServoStatus)
        m_LastEtalonTemperatureServoStatus = tempInt
        GetEtalonTemperatureServoStatus = tempInt
    End Function

    ''' <summary>
    ''' Queries ?PP as a Double.
    ''' </summary>
    Public Function GetPumpPowerSetpoint() As Double
        Dim commandStr As String
        Dim tempDouble As Double

        commandStr = "?PP" & m_CommandTerminatorString
        tempDouble = ReadValue(commandStr, QueryCommandTimeout, m_LastPumpPowerSetpoint)
        m_LastPumpPowerSetpoint = tempDouble
        GetPumpPowerSetpoint = tempDouble

    End Function

    ''' <summary>
    ''' Queries ?BT as a Double.
    ''' </summary>
    Public Function GetBasePlateTemperature() As Double
        Dim commandStr As String
        Dim tempDouble As Double
        commandStr = "?BT" & m_CommandTerminatorString
        tempDouble = ReadValue(commandStr, QueryCommandTimeout, m_LastBasePlateTemperature)
        m_LastBasePlateTemperature = tempDouble
        GetBasePlateTemperature = tempDouble
    End Function

    ''' <summary>
    ''' Queries ?LRS as an Integer.
    ''' </summary>
    Public Function GetLightLoopServoStatus() As Integer
        Dim commandStr As String
        Dim tempInt As Integer
        commandStr = "?LRS" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastLightLoopServoStatus)
        m_LastLightLoopServoStatus = tempInt
        GetLightLoopServoStatus = tempInt
    End Function

    ''' <summary>
    ''' Queries ?HH as an Integer.
    ''' </summary>
    Public Function GetHeadHours() As Integer
        Dim commandStr As String
        Dim tempInt As Integer
        commandStr = "?HH" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastHeadHours)
        m_LastHeadHours = tempInt
        GetHeadHours = tempInt
    End Function

    ''' <summary>
    ''' Uses the String version, so the returned text may still carry its CR LF outside prompt mode,
    ''' and no conversion can fail.
    ''' </summary>
    Public Function GetPowerSupplySoftwareVersion() As String
        Dim commandStr As String
        Dim tempString As String
        commandStr = "?SV" & m_CommandTerminatorString
        tempString = ReadValue(commandStr, QueryCommandTimeout, m_LastPowerSupplySoftwareVersion)
        m_LastPowerSupplySoftwareVersion = tempString
        GetPowerSupplySoftwareVersion = tempString
    End Function

    ''' <summary>
    ''' Queries ?PI as text, with the same line-break behaviour as the version getter above.
    ''' </summary>
    Public Function GetPowerSupplyID() As String
        Dim commandStr As String
        Dim tempString As String
        commandStr = "?PI" & m_CommandTerminatorString
        tempString = ReadValue(commandStr, QueryCommandTimeout, m_LastPowerSupplyID)
        m_LastPowerSupplyID = tempString
        GetPowerSupplyID = tempString
    End Function

    ''' <summary>
    ''' Queries ?BB as a Double.
    ''' </summary>
    Public Function GetBatteryVoltage() As Double
        Dim commandStr As String
        Dim tempDouble As Double
        commandStr = "?BB" & m_CommandTerminatorString
        tempDouble = ReadValue(commandStr, QueryCommandTimeout, m_LastBatteryVoltage)
        m_LastBatteryVoltage = tempDouble
        GetBatteryVoltage = tempDouble
    End Function

    ''' <summary>
    ''' Turns a fault reply such as "4&amp;8" into text by looking up each "&amp;"-separated code in
    ''' FaultStrings. The pieces are joined with no separator, so "4&amp;8" gives "4 = LBO
    ''' Temperature Fault8 = Diode 1 Temp. Fault". A code outside the table, like 52, becomes "52 =
    ''' Undefined". A piece that isn't numeric makes CInt throw, and nothing here catches it.
    ''' </summary>
    Public Function GenerateFaultString(ByVal faultList As String) As String
        Dim separatorIndex As Integer
        Dim nextDigit As String
        Dim tempStr As String
        Dim numErr As Integer
        Dim faultString As String = ""
        Dim cnt As Integer = 0

        'Generate the fault description string
        'find the index of the first "&" separator
        separatorIndex = faultList.IndexOf("&")
        ' With no "&", the whole text is one code, for example "0" gives the first table entry.
        If separatorIndex = -1 Then
            'only one error, return the error string
            numErr = CInt(faultList)
            If numErr < 0 Or numErr > FaultStrings.Length - 1 Then
                faultString = numErr.ToString & " = Undefined"
            Else
                faultString = Me.FaultStrings(numErr)
            End If
        Else
            'must cascase more than one error
            tempStr = String.Copy(faultList)
            ' The loop removes one code per pass. For "1&4&8" it adds code 1, then code 4, and
            ' leaves "8" for the conversion after the loop.
            While separatorIndex <> -1
                ' separatorIndex always refers to the current tempStr, so the slice before it is
                ' the next code.
                nextDigit = tempStr.Substring(0, separatorIndex)
                Dim tempStr1 As String = tempStr.Substring(separatorIndex + 1)
                numErr = CInt(nextDigit)
                If numErr < 0 Or numErr > FaultStrings.Length - 1 Then
                    faultString = faultString & numErr.ToString & " = Undefined"
                Else
                    faultString = faultString & Me.FaultStrings(numErr)
                End If
                tempStr = String.Copy(tempStr1)
                separatorIndex = tempStr.IndexOf("&")
            End While
            'pick out and convert the last fault number
            numErr = CInt(tempStr)
            ' The text after the last "&" is converted and looked up in the same way as the
            ' earlier codes.
            If numErr < 0 Or numErr > FaultStrings.Length - 1 Then
                faultString = faultString & numErr.ToString & " = Undefined"
            Else
                faultString = faultString & Me.FaultStrings(numErr)
            End If
        End If
        'return a valid string
        Return faultString
    End Function

    ''' <summary>
    ''' Caches the raw reply text before decoding it, so an exception thrown by GenerateFaultString
    ''' reaches the caller but the raw text is already cached.
    ''' </summary>
    Public Function GetFaultStatus() As String
        Dim commandStr As String
        Dim tempString As String
        Dim result As String
        commandStr = "?F" & m_CommandTerminatorString
        tempString = ReadValue(commandStr, QueryCommandTimeout, m_LastFaultStatus)
        m_LastFaultStatus = tempString
        result = GenerateFaultString(tempString)
        GetFaultStatus = result
    End Function

    ''' <summary>
    ''' Queries ?HM as an Integer. HomeTuningMotor sends HM=1 but doesn't read this value.
    ''' </summary>
    Public Function GetTuningMotorHomeStatus() As Integer
        Dim commandStr As String
        Dim tempInt As Integer
        commandStr = "?HM" & m_CommandTerminatorString
        tempInt = ReadValue(commandStr, QueryCommandTimeout, m_LastTuningMotorHomedStatus)
        m_LastTuningMotorHomedStatus = tempInt
        GetTuningMotorHomeStatus = tempInt
    End Function

    ''' <summary>
    ''' Sends S=1 for True and S=0 for False, then runs the reply wait inline with
    ''' SetShutterCommandTimeout as the limit. The reply is discarded and m_LastShutterStatus is
    ''' left unchanged.
    ''' </summary>
    Public Sub SetShutterState(ByVal shutterState As Boolean)
        Dim commandTermIndex As Integer
        Dim bReadCommandTerminator As Boolean = False
        Dim commandStr As String
        Dim dateDiffInSeconds As Long
        Dim cnt As Integer
        Dim tNow As Date
        Dim Data As Double = Nothing
        Dim receivedStr As String = String.Empty
        Dim timeoutCount As Integer = 1
        Dim receivedCommandTermCount As Integer = 0
        Dim startTime As Date
        Dim promptFound As Boolean = False
        Dim EchoStr As String = String.Empty
        Dim EchoLen As Integer = 0

        receivedCommandTermCount = 0
        'start timer
        startTime = Now()
        'create command str
        If shutterState = True Then
            commandStr = "S=1" & m_CommandTerminatorString
        Else
            commandStr = "S=0" & m_CommandTerminatorString
        End If
        'add length of echo string to timeout count
        If m_EchoMode = True Then
            EchoStr = EchoStr & commandStr
            EchoLen = EchoStr.Length
            timeoutCount = timeoutCount + 1
        End If
        'write the command
        m_NIVisaSerialSession.Write(commandStr)
        System.Threading.Thread.Sleep(20)
        '------now look for command terminators, or prompts, or timeout-----------------
        'look for command terminator in receive string
        Dim returnStr As String = Nothing
        ' The clock started before the command was built, so the two-second limit also covers the
        ' write and the 20 ms pause.
        While bReadCommandTerminator = False
            'count the number of returns, and command terminators
            returnStr = returnStr & m_NIVisaSerialSession.ReadString(10)
            commandTermIndex = returnStr.IndexOf(vbCrLf)
            'check the string for number of echo termination character and the prompt termination character
            Dim receivedStrArray() As Char = returnStr.ToCharArray
            receivedCommandTermCount = 0
            For cnt = 0 To returnStr.Length - 1
                If receivedStrArray(cnt) = vbCr Then
                    receivedCommandTermCount = receivedCommandTermCount + 1
                End If
                If m_PromptMode = True Then
                    If receivedStrArray(cnt) = m_PromptTerminator Then
                        promptFound = True
                    End If
                End If
            Next cnt
            If m_PromptMode = True And promptFound = True Then
                bReadCommandTerminator = True
            ElseIf m_PromptMode = False And receivedCommandTermCount = timeoutCount Then
                bReadCommandTerminator = True
            Else
                tNow = Now()
                dateDiffInSeconds = DateDiff(DateInterval.Second, startTime, tNow)
                If dateDiffInSeconds >= SetShutterCommandTimeout Then
                    bReadCommandTerminator = True
                End If
            End If
        End While
    End Sub

    ''' <summary>
    ''' Clamps the request to the limits, sends VW= with the result and waits only for the command's
    ''' reply, not for tuning to finish. For example, 1200 with a 1000 maximum sends VW=1000.
    ''' m_LastWavelength is not changed here and moves only when GetWavelength reads an in-range
    ''' value.
    ''' </summary>
    Public Sub SetWavelength(ByVal wavelength As Integer)
        Dim commandTermIndex As Integer
        Dim bReadCommandTerminator As Boolean = False
        Dim commandStr As String
        Dim dateDiffInSeconds As Long
        Dim cnt As Integer
        Dim tNow As Date
        Dim receivedStr As String = String.Empty
        Dim timeoutCount As Integer = 1
        Dim receivedCommandTermCount As Integer = 0
        Dim startTime As Date
        Dim promptFound As Boolean = False
        Dim EchoStr As String = String.Empty
        Dim EchoLen As Integer = 0

        receivedCommandTermCount = 0
        'start timer
        startTime = Now()
        'enforce the limits on wavelength 
        If wavelength < m_MinimumWavelength Then
            wavelength = m_MinimumWavelength
        End If
        If wavelength > m_MaximumWavelength Then
            wavelength = m_MaximumWavelength
        End If
        'create command str
        commandStr = "VW=" & wavelength.ToString & m_CommandTerminatorString
        'add length of echo string to timeout count
        If m_EchoMode = True Then
            EchoStr = EchoStr & commandStr
            EchoLen = EchoStr.Length
            timeoutCount = timeoutCount + 1
        End If
        'write the command
        m_NIVisaSerialSession.Write(commandStr)
        System.Threading.Thread.Sleep(20)
        '------now look for command terminators, or prompts, or timeout-----------------
        'look for command terminator in receive string
        Dim returnStr As String = Nothing
        While bReadCommandTerminator = False
            'count the number of returns, and command terminators
            returnStr = returnStr & m_NIVisaSerialSession.ReadString(10)
            commandTermIndex = returnStr.IndexOf(vbCrLf)
            'check the string for number of echo termination character and the prompt termination character
            Dim receivedStrArray() As Char = returnStr.ToCharArray
            receivedCommandTermCount = 0
            For cnt = 0 To returnStr.Length - 1
                If receivedStrArray(cnt) = vbCr Then
                    receivedCommandTermCount = receivedCommandTermCount + 1
                End If
                If m_PromptMode = True Then
                    If receivedStrArray(cnt) = m_PromptTerminator Then
                        promptFound = True
                    End If
                End If
            Next cnt
            If m_PromptMode = True And promptFound = True Then
                bReadCommandTerminator = True
            ElseIf m_PromptMode = False And receivedCommandTermCount = timeoutCount Then
                bReadCommandTerminator = True
            Else
                tNow = Now()
                dateDiffInSeconds = DateDiff(DateInterval.Second, startTime, tNow)
                If dateDiffInSeconds >= SetWavelengthCommandTimeout Then
                    bReadCommandTerminator = True
                End If
            End If
        End While
    End Sub

    ''' <summary>
    ''' Moves from the current reading to the target in steps no larger than m_WavelengthStep. Each
    ''' step is sent with VW= and followed by its own reply wait, then by tuning-status polling
    ''' before the next step. The method returns only after the last step has been polled and
    ''' paused.
    ''' </summary>
    Public Sub SetWavelengthAndWait(ByVal wavelength As Integer)
        Dim commandTermIndex As Integer
        Dim bReadCommandTerminator As Boolean = False
        Dim commandStr As String
        Dim currentWavelength As Integer
        Dim dateDiffInSeconds As Long
        Dim cnt As Integer
        Dim stepIndex As Integer
        Dim tNow As Date
        Dim receivedStr As String = String.Empty
        Dim timeoutCount As Integer = 1
        Dim receivedCommandTermCount As Integer = 0
        Dim startTime As Date
        Dim promptFound As Boolean = False
        Dim EchoStr As String = String.Empty
        Dim EchoLen As Integer = 0
        Dim numSteps, remain, direction, stepcnt As Integer
        Dim numGoodTuningStatusValues As Integer
        Dim tuningStatusValue As Integer

        receivedCommandTermCount = 0
        'start timer
        startTime = Now()
        'enforce the limits on wavelength 
        If wavelength < m_MinimumWavelength Then
            wavelength = m_MinimumWavelength
        End If
        If wavelength > m_MaximumWavelength Then
            wavelength = m_MaximumWavelength
        End If

        'The SetWavelengthAndWait command slowly steps the laser wavelength from its current value
        'to the desired wavelength.  The step size is in multiples of m_WavelengthStep specifically
        'less than or equal to m_WavelengthStep.  That is, lasing wavelength values are sent to the 
        'laser for tuning.  After each tuning step, it is necessary to sleep the program so that the
        'laser can finish tuning to the desired wavelength.  Once tuning is finished, the next laser
        'tuning value is supplied to the laser.  This sequence is repeated until the desired final 
        'wavelength value is achieved.

        'First, get the current wavelength
        currentWavelength = CInt(GetWavelength())
        ' The starting point is whatever GetWavelength returns, which may be the cached value
        ' after a failed read. With current 750, target 900 and step 40 the distance is 150, so
        ' remain is 30 and numSteps is 3. Because remain isn't 0, a fourth, shorter step is added,
        ' giving stepcnt 4.
        remain = Abs(wavelength - currentWavelength) Mod m_WavelengthStep
        numSteps = (Abs(wavelength - currentWavelength) - remain) \ m_WavelengthStep
        ' When the distance is under one step, including zero, a single step is planned. That
        ' entry is then overwritten with the target, so the target is sent directly.
        If numSteps = 0 Then
            'make one nonzero step
            stepcnt = 1
        ElseIf numSteps > 0 And remain = 0 Then
            stepcnt = numSteps
        Else
            stepcnt = numSteps + 1
        End If
        ' Visual Basic sizes the array by its upper bound, so it has stepcnt + 1 slots, and only
        ' indices 0 to stepcnt - 1 are sent.
        Dim wavelengthStepArray(stepcnt) As Integer
        Dim tempWavelength As Integer
        'is the final wavelength an increase/decrease of current wavelength
        If wavelength >= currentWavelength Then
            direction = 1
        Else
            direction = -1
        End If
        'now create wavelengthArray
        tempWavelength = currentWavelength
        ' Builds full-size steps from the current value, 790, 830, 870 and 910 in the example. The
        ' last slot is then overwritten with the target, so 910 becomes 900 and the final step is
        ' 30, never overshooting.
        For cnt = 0 To stepcnt - 1
            wavelengthStepArray(cnt) = tempWavelength + (m_WavelengthStep * direction)
            tempWavelength = wavelengthStepArray(cnt)
        Next cnt
        'final value
        wavelengthStepArray(stepcnt - 1) = wavelength

        'Loop through the values in the wavelengthStepArray.  Send the next wavelength value to the laser
        'pause until the laser has finished changing the wavelength
        For stepIndex = 0 To stepcnt - 1
            ' Each step waits for its own reply, so the reply wait starts afresh.
            bReadCommandTerminator = False
            timeoutCount = 1
            promptFound = False
            EchoStr = String.Empty
            startTime = Now()
            'create command str
            commandStr = "VW=" & wavelengthStepArray(stepIndex).ToString & m_CommandTerminatorString
            'add length of echo string to timeout count
            If m_EchoMode = True Then
                EchoStr = EchoStr & commandStr
                EchoLen = EchoStr.Length
                timeoutCount = timeoutCount + 1
            End If
            'write the command
            m_NIVisaSerialSession.Write(commandStr)
            System.Threading.Thread.Sleep(20)
            '------now look for command terminators, or prompts, or timeout-----------------
            'look for command terminator in receive string
            Dim returnStr As String = Nothing
            ' Each step's reply wait works like the one in SetWavelength, and the tuning poll
            ' below starts only after this reply or its time limit.
            While bReadCommandTerminator = False
                'count the number of returns, and command terminators
                returnStr = returnStr & m_NIVisaSerialSession.ReadString(10)
                commandTermIndex = returnStr.IndexOf(vbCrLf)
                'check the string for number of echo termination character and the prompt termination character
                Dim receivedStrArray() As Char = returnStr.ToCharArray
                receivedCommandTermCount = 0
                For cnt = 0 To returnStr.Length - 1
                    If receivedStrArray(cnt) = vbCr Then
                        receivedCommandTermCount = receivedCommandTermCount + 1
                    End If
                    If m_PromptMode = True Then
                        If receivedStrArray(cnt) = m_PromptTerminator Then
                            promptFound = True
                        End If
                    End If
                Next cnt
                If m_PromptMode = True And promptFound = True Then
                    bReadCommandTerminator = True
                ElseIf m_PromptMode = False And receivedCommandTermCount = timeoutCount Then
                    bReadCommandTerminator = True
                Else
                    tNow = Now()
                    dateDiffInSeconds = DateDiff(DateInterval.Second, startTime, tNow)
                    If dateDiffInSeconds >= SetWavelengthCommandTimeout Then
                        bReadCommandTerminator = True
                    End If
                End If
            End While

            'The next portion of this algorithm forces the system to pause until the Coherent laser
            'has finished tuning to the current wavelength

            'start timer at last known laser tuning status value
            bReadCommandTerminator = False
            ' The tuning clock restarts after the reply wait, so the 60-second limit counts only
            ' this step's polling time.
            startTime = Now()
            numGoodTuningStatusValues = 0
            ' numGoodTuningStatusValues is never reset by a nonzero reading, so any five zero
            ' readings within the step end the wait. A failed read returns the cached tuning
            ' status, so a cached 0 also counts.
            While Not bReadCommandTerminator And numGoodTuningStatusValues < NumSuccessfulTuningStatusOK
                ' Each poll first sleeps 200 ms. Together with the one-second pause after the
                ' loop, every step takes at least about 2 s, so the four-step example needs at
                ' least about 8 s plus its reply waits.
                System.Threading.Thread.Sleep(200)
                tuningStatusValue = GetTuningStatus()
                'If the Coherent Laser has "0" tuning status value, then the 
                'laser has completed the current tuning step.
                If (tuningStatusValue = 0) Then
                    numGoodTuningStatusValues = numGoodTuningStatusValues + 1
                    If numGoodTuningStatusValues >= NumSuccessfulTuningStatusOK Then
                        bReadCommandTerminator = True
                    End If
                Else
                    tNow = Now()
                    dateDiffInSeconds = DateDiff(DateInterval.Second, startTime, tNow)
                    ' The time limit is checked only after a nonzero reading. Forcing the counter
                    ' to its target also makes the loop condition false.
                    If dateDiffInSeconds >= SetWavelengthAndWaitCommandTimeout Then
                        bReadCommandTerminator = True
                        numGoodTuningStatusValues = NumSuccessfulTuningStatusOK
                    End If
                End If
            End While
            'Let the system breathe for about 1 sec
            System.Threading.Thread.Sleep(1000)
        Next stepIndex
    End Sub

    ''' <summary>
    ''' Sends HM=1 and returns once the command's reply arrives or the wait times out.
    ''' </summary>
    Public Sub HomeTuningMotor()
        Dim commandStr As String

        commandStr = "HM=1" & m_CommandTerminatorString
        WriteValue(commandStr, HomeStepperCommandTimeout)
    End Sub

    ''' <summary>
    ''' True sends L=1 and False sends L=0. Like the switches below, the reply is read and
    ''' discarded, and no cached status is updated.
    ''' </summary>
    Public Sub LaserStandby(ByVal state As Boolean)
        Dim commandStr As String

        If state = True Then
            commandStr = "L=1" & m_CommandTerminatorString
        Else
            commandStr = "L=0" & m_CommandTerminatorString
        End If
        WriteValue(commandStr, LaserStandbyCommandTimeout)
    End Sub

    ''' <summary>
    ''' Sends LBOH=1 or LBOH=0. GetLBOHeaterStatus reads the matching ?LBOH value.
    ''' </summary>
    Public Sub LBOHeater(ByVal state As Boolean)
        Dim commandStr As String

        If state = True Then
            commandStr = "LBOH=1" & m_CommandTerminatorString
        Else
            commandStr = "LBOH=0" & m_CommandTerminatorString
        End If
        WriteValue(commandStr, LBOHeaterCommandTimeout)
    End Sub

    ''' <summary>
    ''' Sends LFP=1 or LFP=0. No method here reads this setting back.
    ''' </summary>
    Public Sub FrontPanel(ByVal state As Boolean)
        Dim commandStr As String

        If state = True Then
            commandStr = "LFP=1" & m_CommandTerminatorString
        Else
            commandStr = "LFP=0" & m_CommandTerminatorString
        End If
        WriteValue(commandStr, FrontPanelCommandTimeout)
    End Sub

    ''' <summary>
    ''' Sends SM=1 or SM=0. GetSearchModeLockingStatus reads the matching ?SM value.
    ''' </summary>
    Public Sub SearchModeLocking(ByVal state As Boolean)
        Dim commandStr As String

        If state = True Then
            commandStr = "SM=1" & m_CommandTerminatorString
        Else
            commandStr = "SM=0" & m_CommandTerminatorString
        End If
        WriteValue(commandStr, ModeLockingCommandTimeout)
    End Sub

End Class
