' Drives a Spectra-Physics Mai Tai laser over an NI-VISA serial session by sending text commands
' and parsing the text replies. The constructor reads the port settings and wavelength limits from
' an XML element. If asked to connect, it opens and configures the session, then queries the
' laser's limits and identity. Every getter goes through one of the read helpers. Each helper
' writes a command, collects characters until one line feed arrives or a timeout passes, and falls
' back to a caller-supplied last value when the reply cannot be used. Setters either write and
' return at once, or poll a getter until a target state is reached or a deadline passes.
Imports NationalInstruments.VisaNS
Imports System.String


<System.Security.Permissions.PermissionSetAttribute(System.Security.Permissions.SecurityAction.LinkDemand, Name:="FullTrust"), _
System.Security.Permissions.PermissionSetAttribute(System.Security.Permissions.SecurityAction.InheritanceDemand, Name:="FullTrust")> _
Public Class clsSpectraPhysicsMaiTaiLaser

    ''' <summary>
    ''' Default identity string. It is replaced by the raw `*IDN?` reply when the constructor
    ''' connects.
    ''' </summary>
    Private m_DeviceName As String = "Spectra Physics Mai Tai"
    Private m_SerialPort As Integer = 1
    Private m_BaudRate As Integer = 9600
    Private m_DataBits As Short = 8
    Private m_StopBits As Integer = 1 'in VISA, 1 = VI_ASRL_STOP_ONE constant which is used for 1 stop bit
    Private m_Parity As Integer = 0 'in VISA, 0 = VI_ASRL_PAR_NONE constant which is used for no parity
    Private m_CommandTerminator As Integer = 0 'VI_ASRL_END_TERMCHAR 0
    Private m_CommandTerminatorString As String = vbCrLf 'vb10, vb13, or semicolon are the only possible values; default to carriage return-line feed
    'watchdog - the number of seconds for which the timed command(1) must be received 
    'by the laser before the 'Watchdog Timer Expired' alarm will trigger. If set to 0, 
    'the watchdog timer is disabled. 
    '(1 The timed command is [PUMP ON]. This command is repeated automatically by 
    'the laser control console when in local control mode.)
    Private m_TimerWatchdog As Integer = 0
    ''' <summary>
    ''' Fallback returned by GetMode when the `MODE?` reply carries no line feed.
    ''' </summary>
    Private m_Mode As String = "PPOW"
    Private m_PumpLaserCurrentPercent As String = "0.0"   '% of current for pump laser
    Private m_PumpLaserPower As String = "0.0"
    Private m_PumpLaserSHGStatus As String = "0.0"
    Private m_DiodeCurrent As String = "0.0" 'amperes
    Private m_DiodeTemperature As String = "0.0" 'celsius
    ''' <summary>
    ''' Each of these string fields is only a fallback for its matching getter; no getter writes its
    ''' reply back into the field.
    ''' </summary>
    Private m_PumpLaserErrorCode As String = "0"
    'below variables are for laser tunable in 750-1080nm range
    Private m_MinimumWavelength As Integer = 750
    Private m_MaximumWavelength As Integer = 1850
    ''' <summary>
    ''' Fallback for the minimum and current wavelength queries. Only the constructor assigns it,
    ''' first to the XML minimum and then to the queried minimum.
    ''' </summary>
    Private m_LastWavelength As Double = 0
    ''' <summary>
    ''' Fallback for GetPower and GetSystemWarmedUp. No method here assigns it after initialization,
    ''' so a failed power or warm-up read yields 0.
    ''' </summary>
    Private m_LastPower As Double = 0
    ''' <summary>
    ''' Updated by GetShutterStatus after each query, so a failed read repeats the previous status.
    ''' </summary>
    Private m_LastShutterStatus As Integer = 0
    ''' <summary>
    ''' Remembers whether the constructor was asked to open a session; Close checks it before
    ''' disposing.
    ''' </summary>
    Private m_EstablishComm As Boolean = False
    'For lasers, readonly timeout values in seconds
    Const ReadMinimumWavelengthCommandTimeout As Integer = 2
    ''' <summary>
    ''' Deadline in whole seconds for every getter's read loop, measured with DateDiff from just
    ''' before the write.
    ''' </summary>
    Const QueryCommandTimeout As Integer = 5
    ''' <summary>
    ''' Used by SetShutterState's read loop and passed to WriteValue by the plain setters.
    ''' </summary>
    Const SetShutterCommandTimeout As Integer = 2
    ''' <summary>
    ''' Upper bound on how long SetWavelengthAndWait polls for the wavelength to arrive.
    ''' </summary>
    Const SetWavelengthAndWaitCommandTimeout As Integer = 60
    ''' <summary>
    ''' SetOnOffState polls warm-up for at most this long before refusing to switch on.
    ''' </summary>
    Const TurnLaserOnTimeout As Integer = 300 '5 minutes for laser to warm up

    'http://www.simplecomps.com/articles/entries/visa_net_intro.php  simple intro into visa.net and serial communications


    Dim m_NIVisaSerialSession As SerialSession
    ''' <summary>
    ''' Builds the element name from the laser number; for example, 2 selects
    ''' `PV2PLaserSpectraPhysicsLaser2` under node. Each listed attribute must be present and
    ''' convertible to the field's numeric type. If the element is absent, the constructor returns
    ''' with the field defaults and opens no session. The getters and setters then have no session
    ''' to use, so they require EstablishComm True and a matching element.
    ''' </summary>
    Public Sub New(ByVal intLaserNum As Integer, ByVal EstablishComm As Boolean, ByRef serialComm As SerialSession, ByVal node As System.Xml.XmlNode)


        Dim resourceName As String


        Me.m_EstablishComm = EstablishComm
        Dim elementName As String
        '-----   SPECTRA PHYSICS LASER     -----
        elementName = "./PV2PLaserSpectraPhysicsLaser" + intLaserNum.ToString()

        ' The relative XPath searches only the direct children of the node passed in.
        Dim laserNode As System.Xml.XmlNode = node.SelectSingleNode(elementName)

        ' Returning here skips both the XML settings and the session setup.
        If laserNode Is Nothing Then
            Exit Sub
        End If

        ' Attribute strings are converted implicitly to the field types, so a non-numeric value
        ' fails at this point.
        m_SerialPort = laserNode.Attributes("serialPort").Value
        m_BaudRate = laserNode.Attributes("baudRate").Value
        m_DataBits = laserNode.Attributes("dataBits").Value
        m_StopBits = laserNode.Attributes("stopBits").Value
        m_Parity = laserNode.Attributes("parity").Value
        m_CommandTerminator = laserNode.Attributes("commandTerminator").Value
        ' Maps the configured code to the suffix appended to every outgoing command: 0 is CR+LF, 1
        ' is CR, 2 is LF, 3 is a semicolon, and any other code falls back to CR+LF. Replies are
        ' always read up to a line feed, whatever the code is.
        Select Case m_CommandTerminator
            Case 0
                m_CommandTerminatorString = vbCrLf
            Case 1
                m_CommandTerminatorString = vbCr
            Case 2
                m_CommandTerminatorString = vbLf
            Case 3
                m_CommandTerminatorString = ";"
            Case Else
                m_CommandTerminatorString = vbCrLf
        End Select
        m_MinimumWavelength = laserNode.Attributes("minimumWavelength").Value 'should be 750 (750nm)
        m_MaximumWavelength = laserNode.Attributes("maximumWavelength").Value
        ' Seeds the fallback so that a failed minimum query at connection time keeps the XML
        ' minimum.
        m_LastWavelength = m_MinimumWavelength
        m_TimerWatchdog = laserNode.Attributes("watchdog").Value

        If EstablishComm = True Then
            ' For example, serial port 3 gives the VISA resource `ASRL3::INSTR`.
            resourceName = "ASRL" + Me.m_SerialPort.ToString() + "::INSTR"
            m_NIVisaSerialSession = New SerialSession(resourceName)
            m_NIVisaSerialSession.FlowControl = FlowControlTypes.XOnXOff
            m_NIVisaSerialSession.BaudRate = Me.m_BaudRate
            m_NIVisaSerialSession.DataBits = Me.m_DataBits
            ' Any stop-bit code other than 1 or 2 selects one and a half stop bits.
            If Me.m_StopBits = 1 Then
                m_NIVisaSerialSession.StopBits = StopBitType.One
            ElseIf Me.m_StopBits = 2 Then
                m_NIVisaSerialSession.StopBits = StopBitType.Two
            Else
                m_NIVisaSerialSession.StopBits = StopBitType.OneAndOneHalf
            End If
            ' Parity codes 0 to 4 map to none, odd, even, mark and space; anything else falls back
            ' to none.
            If Me.m_Parity = 0 Then
                m_NIVisaSerialSession.Parity = NationalInstruments.VisaNS.Parity.None
            ElseIf Me.m_Parity = 1 Then
                m_NIVisaSerialSession.Parity = NationalInstruments.VisaNS.Parity.Odd
            ElseIf Me.m_Parity = 2 Then
                m_NIVisaSerialSession.Parity = NationalInstruments.VisaNS.Parity.Even
            ElseIf Me.m_Parity = 3 Then
                m_NIVisaSerialSession.Parity = NationalInstruments.VisaNS.Parity.Mark
            ElseIf Me.m_Parity = 4 Then
                m_NIVisaSerialSession.Parity = NationalInstruments.VisaNS.Parity.Space
            Else
                m_NIVisaSerialSession.Parity = NationalInstruments.VisaNS.Parity.None
            End If

            'Added 8/6/2012
            m_NIVisaSerialSession.TerminationCharacterEnabled = True
            ' Makes each VISA read stop at the line feed. This is the single terminator that every
            ' read loop below counts.
            m_NIVisaSerialSession.TerminationCharacter = CByte(&HA) 'ASCII code for "\n"

            ' The session must be fully configured before this point, because the watchdog write
            ' and the following queries all go through it.
            Me.SetTimerWatchdog(Me.m_TimerWatchdog)
            Me.m_MinimumWavelength = Me.GetMinimumWavelength()
            ' Resets the wavelength fallback to the minimum the laser reported.
            Me.m_LastWavelength = Me.m_MinimumWavelength
            ' Falls back to the XML maximum when the reply cannot be parsed.
            Me.m_MaximumWavelength = Me.GetMaximumWavelength()
            ' Stores the raw identity reply, including its line feed, in place of the default
            ' name.
            Me.m_DeviceName = Me.GetDeviceName()
        End If

    End Sub

    ''' <summary>
    ''' Disposes the session only when the constructor was asked to open one and opened it; with
    ''' no matching element it opened none.
    ''' </summary>
    Public Sub Close()
        If Me.m_EstablishComm = True And m_NIVisaSerialSession IsNot Nothing Then
            m_NIVisaSerialSession.Dispose()
        End If
    End Sub

#Region "Parameter Properties"

    ''' <summary>
    ''' Starts as the XML or default limit, and is overwritten by the laser's reported limit when
    ''' communication was established.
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

#End Region

#Region "Com Port Config Properties"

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

#End Region

#Region "User Methods - Getters and Setters"

    ''' <summary>
    ''' Parses a reply such as `750nm` followed by a line feed: two characters are cut before the
    ''' line feed, leaving 750. CInt then rounds the parsed value to a whole number before it is
    ''' returned as a Double.
    ''' </summary>
    Public Function GetMinimumWavelength() As Double
        Dim commandStr As String = "WAV:MIN?" + Me.m_CommandTerminatorString
        Dim dResult As Double
        dResult = CInt(Me.ReadNumberAndParseValue(commandStr, Me.QueryCommandTimeout, Me.m_LastWavelength, 2)) 'need to strip off "nm"
        Return dResult
    End Function

    ''' <summary>
    ''' Works the same way as GetMinimumWavelength; for example, a reply of `1040nm` returns 1040.
    ''' </summary>
    Public Function GetMaximumWavelength() As Double
        Dim commandStr As String = "WAV:MAX?" + Me.m_CommandTerminatorString
        Dim dResult As Double
        ' A reply that does not parse keeps the maximum already held, at first the one from the XML.
        dResult = CInt(Me.ReadNumberAndParseValue(commandStr, Me.QueryCommandTimeout, Me.m_MaximumWavelength, 2)) 'need to strip off "nm"
        Return dResult
    End Function

    ''' <summary>
    ''' On failure this returns m_LastWavelength, which stays at the minimum set in the constructor,
    ''' because this getter does not store what it reads.
    ''' </summary>
    Public Function GetWavelength() As Double
        Dim commandStr As String = "READ:WAV?" + Me.m_CommandTerminatorString
        Dim dResult As Double = CInt(Me.ReadNumberAndParseValue(commandStr, Me.QueryCommandTimeout, Me.m_LastWavelength, 2)) 'need to strip off "nm"
        Return dResult
    End Function

    Public Function GetPower() As Double
        'WARNING - need to multiply by 1000 to convert from watts to milliwatts
        Dim commandStr As String = "READ:POW?" + Me.m_CommandTerminatorString
        ' One unit character is cut before the line feed. For example, a reply of `1.5W` parses to
        ' 1.5 and is returned as 1500, so callers get milliwatts.
        Dim dResult As Double = Me.ReadNumberAndParseValue(commandStr, Me.QueryCommandTimeout, Me.m_LastPower, 1) * 1000  'need to strip off "w"
        Return dResult
    End Function

    Public Function GetSystemWarmedUp() As Integer
        'returns % 0 to 100
        Dim commandStr As String = "READ:PCTW?" + Me.m_CommandTerminatorString
        ' A reply such as `52%` loses its last character before the line feed and parses to 52. A
        ' failed read returns m_LastPower, not a warm-up value.
        Dim dResult As Integer = CInt(Me.ReadNumberAndParseValue(commandStr, Me.QueryCommandTimeout, Me.m_LastPower, 1)) 'the 1 strips off the % sign
        Return dResult
    End Function


    ''' <summary>
    ''' Passing a String fallback selects the string overload of ReadValue, so the reply is returned
    ''' as received, line feed included.
    ''' </summary>
    Public Function GetDeviceName() As String
        Dim commandStr As String = "*IDN?" + Me.m_CommandTerminatorString
        Dim sResult As String = Me.ReadValue(commandStr, Me.QueryCommandTimeout, Me.m_DeviceName)
        Return sResult
    End Function

    ''' <summary>
    ''' Like every string getter here, this returns the raw reply only if it contains a line feed;
    ''' otherwise it returns the field's default.
    ''' </summary>
    Public Function GetMode() As String
        Dim commandStr As String = "MODE?" + Me.m_CommandTerminatorString
        Dim sResult As String = Me.ReadValue(commandStr, Me.QueryCommandTimeout, Me.m_Mode)
        Return sResult
    End Function

    Public Function GetPumpLaserCurrentPercent() As String
        Dim commandStr As String = "PLAS:PCUR?" + Me.m_CommandTerminatorString
        Dim sResult As String = Me.ReadValue(commandStr, Me.QueryCommandTimeout, Me.m_PumpLaserCurrentPercent)
        Return sResult
    End Function

    Public Function GetPumpLaserPower() As String
        Dim commandStr As String = "PLAS:POW?" + Me.m_CommandTerminatorString
        Dim sResult As String = Me.ReadValue(commandStr, Me.QueryCommandTimeout, Me.m_PumpLaserPower)
        Return sResult
    End Function

    ''' <summary>
    ''' Returns the raw reply, or m_PumpLaserSHGStatus when no line feed arrived in time.
    ''' </summary>
    Public Function GetPumpLaserSHGStatus() As String
        Dim commandStr As String = "READ:PLAS:SHGS?" + Me.m_CommandTerminatorString  'under pp
        Dim sResult As String = Me.ReadValue(commandStr, Me.QueryCommandTimeout, Me.m_PumpLaserSHGStatus)
        Return sResult
    End Function

    ''' <summary>
    ''' The diode number is put straight into the command; for example, 1 gives
    ''' `READ:PLAS:DIOD1:CURR?`.
    ''' </summary>
    Public Function GetDiodeCurrent(ByVal diode As Integer) As String
        Dim commandStr As String = "READ:PLAS:DIOD" + diode.ToString + ":CURR?" + Me.m_CommandTerminatorString
        Dim sResult As String = Me.ReadValue(commandStr, Me.QueryCommandTimeout, Me.m_DiodeCurrent)
        'take out the last carriage return and line feed 
        Dim k As Integer = sResult.IndexOf(vbLf)
        ' A reply with no line feed (index -1), or one that starts with it (index 0), is returned
        ' unchanged.
        If k < 1 Then
            Return sResult
        End If
        ' Keeps the text before the character that precedes the line feed, then adds the line feed
        ' back. For example, `3.2A` followed by CR+LF becomes `3.2A` followed by LF, and `3.2A`
        ' followed by LF alone becomes `3.2` followed by LF.
        Return sResult.Substring(0, k - 1) + vbLf
    End Function

    ''' <summary>
    ''' Built and trimmed exactly as in GetDiodeCurrent, with `TEMP?` in place of `CURR?`.
    ''' </summary>
    Public Function GetDiodeTemperature(ByVal diode As Integer) As String
        Dim commandStr As String = "READ:PLAS:DIOD" + diode.ToString + ":TEMP?" + Me.m_CommandTerminatorString
        Dim sResult As String = Me.ReadValue(commandStr, Me.QueryCommandTimeout, Me.m_DiodeTemperature)
        'take out the last carriage return and line feed 
        Dim j As Integer
        j = sResult.IndexOf(vbLf)
        ' An index of -1 or 0 returns the reply as read.
        If j < 1 Then
            Return sResult
        End If
        ' Drops the character just before the first line feed, which is the CR when the reply ends
        ' in CR+LF.
        Return sResult.Substring(0, j - 1) + vbLf
    End Function

    ''' <summary>
    ''' Returns the raw reply, or m_PumpLaserErrorCode when no line feed arrived in time.
    ''' </summary>
    Public Function GetPumpLaserErrorCode() As String
        Dim commandStr As String = "PLAS:ERRC?" + Me.m_CommandTerminatorString
        Dim sResult As String = Me.ReadValue(commandStr, Me.QueryCommandTimeout, Me.m_PumpLaserErrorCode)
        Return sResult
    End Function

#End Region
    ''' <summary>
    ''' Sends a command without reading any reply. Anything the laser answers stays in the input
    ''' buffer for the next read.
    ''' </summary>
    Private Sub WriteValue(ByVal commandStr As String, ByVal commandTimeout As Integer)
        Const NumberOfTerminationCharsExpected As Integer = 1
        Dim counter As Integer = 0
        Dim index As Integer = 0
        Dim bResponseReceived As Boolean = False
        Dim response As String = Nothing
        Dim i As Integer = 0

        m_NIVisaSerialSession.Write(commandStr)
        ' Every write in this class is followed by a 20 ms pause, so consecutive commands are
        ' spaced at least that far apart.
        System.Threading.Thread.Sleep(20)

    End Sub

    'used to deal with commands that return integer value
    Private Function ReadValue(ByVal commandStr As String, ByVal commandTimeout As Integer, ByVal lastValue As Integer) As Integer
        ' Integer overload of the shared read loop. Overload resolution picks it whenever the
        ' lastValue argument is an Integer, as in GetShutterStatus.
        Const NumberOfTerminationCharsExpected As Integer = 1 'note that THIS SPECTRA-PHYSICS LASER USES A NEW LINE CHARACTER AS ITS TERMINATOR!
        Dim index As Integer = 0
        Dim bResponseReceived As Boolean = False
        Dim i As Long
        Dim j As Integer
        Dim t2 As DateTime

        ' The timeout is measured from this moment, before the write, so the write and the 20 ms
        ' pause count toward it.
        Dim t As DateTime = Now
        Dim numTermChars As Integer = 1
        Dim termCharCounter As Integer = 0
        Dim notComplete As Boolean = False
        Dim answer As String = Nothing
        Dim counterOne As Integer = 0

        m_NIVisaSerialSession.Write(commandStr)
        System.Threading.Thread.Sleep(20)
        Dim response As String = Nothing
        ' Each pass appends up to 10 characters. The line-feed count is then added over the whole
        ' accumulated text, not just the new chunk. The loop ends only when that running total is
        ' exactly 1, or when commandTimeout seconds have passed. If two line feeds arrive in one
        ' pass, the total skips past 1 and the loop runs until the deadline.
        While bResponseReceived = False
            response = response + m_NIVisaSerialSession.ReadString(10)
            index = response.IndexOf(vbLf)
            Dim arr() As Char = response.ToCharArray
            For j = 0 To response.Length - 1
                If arr(j) = vbLf Then
                    termCharCounter = termCharCounter + 1
                End If
            Next
            If termCharCounter = numTermChars Then
                bResponseReceived = True
            Else
                t2 = Now
                ' DateDiff in seconds counts whole-second boundaries crossed, so with a 5 s
                ' timeout the loop exits after 4 to 5 real seconds.
                i = DateDiff(DateInterval.Second, t, t2)
                If i >= commandTimeout Then
                    bResponseReceived = True
                End If
            End If
        End While 'While waiting for response
        'strip off string terminators after the read
        response = response.TrimEnd(ControlChars.NullChar)
        ' A reply without a line feed, as after a timeout, gives -1 here and selects the fallback.
        index = response.IndexOf(vbLf)
        Try
            'assume just integer
            If index <> -1 Then
                ' A reply that CInt cannot convert lands in the Catch and also returns lastValue.
                ReadValue = CInt(response)
            Else
                ReadValue = lastValue
            End If
        Catch
            ReadValue = lastValue
        End Try
    End Function

    ''' <summary>
    ''' Double overload with the same loop. It is selected when the fallback passed in is a Double.
    ''' </summary>
    Private Function ReadValue(ByVal commandStr As String, ByVal commandTimeout As Integer, ByVal lastValue As Double) As Double
        Const NumberOfTerminationCharsExpected As Integer = 1 'note that THIS SPECTRA-PHYSICS LASER USES A NEW LINE CHARACTER AS ITS TERMINATOR!
        Dim index As Integer = 0
        Dim bResponseReceived As Boolean = False
        Dim i As Long
        Dim j As Integer
        Dim t2 As DateTime

        Dim t As DateTime = Now
        Dim numTermChars As Integer = 1
        Dim termCharCounter As Integer = 0
        Dim notComplete As Boolean = False
        Dim answer As String = Nothing
        Dim counterOne As Integer = 0

        m_NIVisaSerialSession.Write(commandStr)
        System.Threading.Thread.Sleep(20)
        Dim response As String = Nothing
        While bResponseReceived = False
            response = response + m_NIVisaSerialSession.ReadString(10)
            index = response.IndexOf(vbLf)
            Dim arr() As Char = response.ToCharArray
            For j = 0 To response.Length - 1
                If arr(j) = vbLf Then
                    termCharCounter = termCharCounter + 1
                End If
            Next
            If termCharCounter = numTermChars Then
                bResponseReceived = True
            Else
                t2 = Now
                i = DateDiff(DateInterval.Second, t, t2)
                If i >= commandTimeout Then
                    bResponseReceived = True
                End If
            End If
        End While 'While waiting for response
        'strip off string terminators after the read
        response = response.TrimEnd(ControlChars.NullChar)
        ' The conversion below needs both a line feed in the reply and a reply that CDbl accepts;
        ' otherwise lastValue is returned.
        index = response.IndexOf(vbLf)
        Try
            'assume just doubles
            If index <> -1 Then
                ReadValue = CDbl(response)
            Else
                ReadValue = lastValue
            End If
        Catch
            ReadValue = lastValue
        End Try
    End Function

    'used to deal with commands that return a string value
    Private Function ReadValue(ByVal commandStr As String, ByVal commandTimeout As Integer, ByVal lastValue As String) As String
        ' String overload used by every text getter. It returns the reply as received, terminators
        ' included.
        Const NumberOfTerminationCharsExpected As Integer = 1 'note that THIS SPECTRA-PHYSICS LASER USES A NEW LINE CHARACTER AS ITS TERMINATOR!
        Dim index As Integer = 0
        Dim bResponseReceived As Boolean = False
        Dim i As Long
        Dim j As Integer
        Dim t2 As DateTime

        Dim t As DateTime = Now
        Dim numTermChars As Integer = 1
        Dim termCharCounter As Integer = 0
        Dim notComplete As Boolean = False
        Dim answer As String = Nothing
        Dim counterOne As Integer = 0

        m_NIVisaSerialSession.Write(commandStr)
        System.Threading.Thread.Sleep(20)
        Dim response As String = Nothing
        While bResponseReceived = False
            response = response + m_NIVisaSerialSession.ReadString(10)
            ' This index is recomputed after the loop, where the check uses a line feed alone
            ' rather than CR+LF.
            index = response.IndexOf(vbCrLf)
            Dim arr() As Char = response.ToCharArray
            For j = 0 To response.Length - 1
                If arr(j) = vbLf Then
                    termCharCounter = termCharCounter + 1
                End If
            Next
            If termCharCounter = numTermChars Then
                bResponseReceived = True
            Else
                t2 = Now
                i = DateDiff(DateInterval.Second, t, t2)
                If i >= commandTimeout Then
                    bResponseReceived = True
                End If
            End If
        End While 'While waiting for response
        'strip off string terminators after the read
        response = response.TrimEnd(ControlChars.NullChar)
        index = response.IndexOf(vbLf)
        Try
            If index <> -1 Then
                ' The reply is returned without trimming, so callers receive the trailing line
                ' feed and any CR before it.
                ReadValue = response
            Else
                ReadValue = lastValue
            End If
        Catch
            ReadValue = lastValue
        End Try
    End Function

    'used to deal with commands that return a value in the (number + string) format
    Private Function ReadNumberAndParseValue(ByVal commandStr As String, ByVal commandTimeout As Integer, ByVal lastValue As Double, ByVal numCharsToParse As Integer) As Double
        ' Reads a reply of the form number, then unit text, then line feed, and cuts
        ' numCharsToParse characters before the line feed before converting.
        Dim t As DateTime = Now

        Const NumberOfTerminationCharsExpected As Integer = 1 'note that THIS SPECTRA-PHYSICS LASER USES A NEW LINE CHARACTER AS ITS TERMINATOR!
        Dim counter As Integer = 0
        Dim index As Integer = 0
        Dim bResponseReceived As Boolean = False
        Dim j As Integer
        Dim i As Long
        Dim t2 As DateTime
        'index = -1 means returned string from laser does not contain EOT (end of termination) character identified so far during read

        m_NIVisaSerialSession.Write(commandStr)
        System.Threading.Thread.Sleep(20)
        Dim response As String = Nothing
        While bResponseReceived = False
            ' Same accumulation and single-line-feed stop rule as the ReadValue loops, bounded by
            ' commandTimeout seconds.
            response = response + m_NIVisaSerialSession.ReadString(10)
            index = response.IndexOf(vbLf)
            Dim arr() As Char = response.ToCharArray
            For j = 0 To response.Length - 1
                If arr(j) = vbLf Then
                    counter = counter + 1
                End If
            Next
            If counter = NumberOfTerminationCharsExpected Then
                bResponseReceived = True
            Else
                t2 = Now
                i = DateDiff(DateInterval.Second, t, t2)
                If i >= commandTimeout Then
                    bResponseReceived = True
                End If
            End If
        End While 'While waiting for response
        index = response.IndexOf(vbLf)
        Try
            'assume just doubles
            If index <> -1 Then
                ' For example, `800nm` followed by LF has its line feed at index 5, and with
                ' numCharsToParse 2 the substring is `800`. A reply too short for the cut gives a
                ' negative length; Substring throws, and the Catch returns lastValue.
                ReadNumberAndParseValue = CDbl(response.Substring(0, index - numCharsToParse))
            Else
                ReadNumberAndParseValue = lastValue
            End If
        Catch
            ReadNumberAndParseValue = lastValue
        End Try
    End Function

#Region "Special Parameters"

    ''' <summary>
    ''' Sends `SHUT 1` or `SHUT 0` and then waits up to SetShutterCommandTimeout for one line feed.
    ''' The reply is discarded, so callers must use GetShutterStatus to see the result.
    ''' </summary>
    Public Sub SetShutterState(ByVal shutterState As Boolean)
        'retuns void
        Dim bResponseReceived As Boolean = False
        Dim commandStr As String
        Dim queryTimeout As Long
        Dim j As Integer
        Dim t2 As DateTime
        Dim t As DateTime = Now
        Const NumberOfTerminationCharsExpected As Integer = 1 'note that MOST LASERS USE A LINE FEED AS ITS COMMAND TERMINATOR!
        Dim counter As Integer = 0
        Dim index As Integer = 0

        If shutterState = True Then
            commandStr = "SHUT 1" + Me.m_CommandTerminatorString
        Else
            commandStr = "SHUT 0" + Me.m_CommandTerminatorString
        End If
        Dim response As String = Nothing
        Dim acquireCounter As Integer = 0

        m_NIVisaSerialSession.Write(commandStr)
        System.Threading.Thread.Sleep(20)
        Dim timeOutAnswer As String = Nothing
        While (bResponseReceived = False)

            ' Reads only when characters are already waiting, so this loop polls without blocking
            ' rather than waiting inside ReadString.
            If m_NIVisaSerialSession.AvailableNumber > 0 Then
                timeOutAnswer = timeOutAnswer + m_NIVisaSerialSession.ReadString(10)
            End If

            ' Comparing with Nothing treats an empty string as Nothing, so the line-feed count is
            ' skipped until some text has arrived.
            If timeOutAnswer <> Nothing Then

                index = timeOutAnswer.IndexOf(vbLf)
                Dim arr() As Char = timeOutAnswer.ToCharArray
                For j = 0 To timeOutAnswer.Length - 1
                    If arr(j) = vbLf Then
                        counter = counter + 1
                    End If
                Next
            End If
            If counter = NumberOfTerminationCharsExpected Then
                bResponseReceived = True
            Else
                t2 = Now
                queryTimeout = DateDiff(DateInterval.Second, t, t2)
                ' Unlike the query helpers, this loop uses the fixed shutter timeout rather than a
                ' parameter.
                If queryTimeout >= SetShutterCommandTimeout Then
                    bResponseReceived = True
                End If
            End If
        End While 'While waiting for response
    End Sub


    Public Function GetShutterStatus() As Integer
        Dim commandStr As String = "SHUT?" + Me.m_CommandTerminatorString
        ' The Integer fallback selects the integer ReadValue. A reply such as `1` followed by a
        ' line feed gives 1; a failed read repeats the stored status, which is then stored again.
        Dim iResult As Integer = Me.ReadValue(commandStr, Me.QueryCommandTimeout, m_LastShutterStatus) '1, 0, or m_lastShutterStatus
        Me.m_LastShutterStatus = iResult
        Return iResult
    End Function

    ''' <summary>
    ''' Switching off sends `OFF` and returns False at once. Switching on polls warm-up every 50 ms
    ''' or so, each poll taking up to QueryCommandTimeout. It sends `ON` and returns True only after
    ''' a reading of exactly 100. If TurnLaserOnTimeout passes first, it shows a message box and
    ''' returns False.
    ''' </summary>
    Public Function SetOnOffState(ByVal laserState As Boolean) As Boolean

        Dim t As DateTime = Now
        Dim commandStr As String
        Dim warmUpTime As Long
        Dim answer As Boolean = False
        Dim t2 As DateTime
        Dim warmUpResponse As Boolean = False
        Dim warmEnough As Integer

        If laserState = False Then
            commandStr = "OFF" + Me.m_CommandTerminatorString
            Me.WriteValue(commandStr, SetShutterCommandTimeout)
            Return False
        End If

        If laserState = True Then
            While answer = False
                warmEnough = GetSystemWarmedUp()
                ' Only an exact 100 counts as warmed up; a reading of 99 keeps polling.
                If warmEnough = 100 Then
                    answer = True
                    warmUpResponse = True
                Else
                    t2 = Now
                    warmUpTime = DateDiff(DateInterval.Second, t, t2) 'don't want to try to get a response from the laser forever
                    If warmUpTime >= TurnLaserOnTimeout Then
                        answer = True
                    End If
                End If
                ' The pause is skipped once 100 is read, so the ON command follows immediately.
                If warmEnough <> 100 Then
                    System.Threading.Thread.Sleep(50)
                End If
            End While
            ' warmUpResponse separates reaching 100 from leaving the loop on the deadline.
            If warmUpResponse = True Then 'warmUpResponse reaches 100 meaning the laser was on warm up properly
                commandStr = "ON" + Me.m_CommandTerminatorString
                Me.WriteValue(commandStr, SetShutterCommandTimeout)
                Return True
            Else
                ' A modal message box, so the calling thread blocks until the user dismisses it.
                MsgBox("The laser did not reach a 'warmed up' state of 100 so power could not be turned on!", MsgBoxStyle.Information, "Mai Tai Laser Power")
                'message the user that the laser couldn't get a warm up response of 100 to turn on the laser for use.
                Return False
            End If
        End If

    End Function

    ''' <summary>
    ''' Infers the on state from output power, not from a state query. GetPower returns milliwatts,
    ''' so it is divided back to watts. For example, 5 mW becomes 0.005 W and reports 0, while 20 mW
    ''' reports 1.
    ''' </summary>
    Public Function GetOnOffState() As Integer
        Dim powerWatts As Double = Me.GetPower() / 1000  'convert to watts
        ' The threshold is 0.01 W, which is 10 mW.
        If powerWatts > 0.01 Then
            Return 1 'on
        Else
            Return 0  'off
        End If
    End Function

    ''' <summary>
    ''' A negative time sends nothing. For example, 30 sends `TIME:WATC 30` plus the configured
    ''' terminator.
    ''' </summary>
    Public Sub SetTimerWatchdog(ByVal time As Integer)
        'eg, at time equal to 15, means the watchdog will trigger within 15 seconds unless the laser receives a timed command
        If time >= 0 Then
            Dim commandStr As String = "TIME:WATC " + time.ToString + Me.m_CommandTerminatorString
            Me.WriteValue(commandStr, SetShutterCommandTimeout)
        End If
    End Sub

    ''' <summary>
    ''' Clamps the request into the current limits before sending. For example, with a minimum of
    ''' 750, a request of 700 sends `WAV 750`. The call returns after the 20 ms write pause without
    ''' confirming that the laser has moved.
    ''' </summary>
    Public Sub SetWavelength(ByVal wavelength As Integer)
        If wavelength < Me.m_MinimumWavelength Then
            wavelength = Me.m_MinimumWavelength
        End If
        If wavelength > Me.m_MaximumWavelength Then
            wavelength = Me.m_MaximumWavelength
        End If
        Dim commandStr As String = "WAV " + wavelength.ToString + Me.m_CommandTerminatorString
        Me.WriteValue(commandStr, SetShutterCommandTimeout)
    End Sub

    ''' <summary>
    ''' Clamps the target the same way as SetWavelength, writes it, then polls GetWavelength until
    ''' the reported value equals the clamped target or SetWavelengthAndWait's deadline passes. The
    ''' caller cannot tell which of the two ended the wait.
    ''' </summary>
    Public Sub SetWavelengthAndWait(ByVal wavelength As Integer)
        'waits until the laser is set to an appropriate wavelength
        Dim wavelengthSet As Boolean = False
        Dim t As DateTime = Now
        Dim commandStr As String
        Dim queryTimeout As Long
        Dim t2 As DateTime
        Dim wavelengthReached As Integer
        Dim bResponseReceived As Boolean = False

        Const NumberOfTerminationCharsExpected As Integer = 1
        Dim counter As Integer = 0

        If wavelength < Me.m_MinimumWavelength Then
            wavelength = Me.m_MinimumWavelength
        End If
        If wavelength > Me.m_MaximumWavelength Then
            wavelength = Me.m_MaximumWavelength
        End If
        commandStr = "WAV " + wavelength.ToString + Me.m_CommandTerminatorString
        m_NIVisaSerialSession.Write(commandStr)
        System.Threading.Thread.Sleep(20)
        wavelengthSet = False
        ' Restarts the clock after the write, so the deadline covers only the polling.
        t = Now
        While (wavelengthSet = False)
            ' Each poll can itself take up to QueryCommandTimeout. A failed poll returns the
            ' stored minimum, which matches the target only when the target is that minimum.
            wavelengthReached = CInt(GetWavelength)
            If (wavelengthReached = wavelength) Then
                wavelengthSet = True
            Else
                t2 = Now
                queryTimeout = DateDiff(DateInterval.Second, t, t2)
                ' With the 60 s constant, the last poll can start just before the deadline and run
                ' up to 5 s past it.
                If queryTimeout >= SetWavelengthAndWaitCommandTimeout Then
                    wavelengthSet = True
                End If
            End If

            ' The 50 ms pause between polls is skipped once the target is reached.
            If wavelengthReached <> wavelength Then
                System.Threading.Thread.Sleep(50)
            End If
        End While 'While waiting for response

    End Sub

#End Region

End Class
