' A plain stand-in for the two tunable lasers, a Coherent Chameleon and a Spectra Physics Mai Tai,
' on their serial lines. It listens on a local TCP port, where the NI-VISA stand-in connects,
' answers every command that the drivers send and keeps the laser's state, so what a command
' sets, its query reads back. Run: LaserStandIn.exe chameleon|maitai port

Imports System.Net
Imports System.Net.Sockets

Public MustInherit Class LaserStandIn
    Private ReadOnly m_Listener As TcpListener
    ''' <summary>What the commands have set, by name.</summary>
    Public ReadOnly State As New Dictionary(Of String, String)
    ''' <summary>Every command received, in order.</summary>
    Public ReadOnly Received As New List(Of String)
    ''' <summary>Fixed readings, by the name that the query asks for.</summary>
    Protected ReadOnly Readings As New Dictionary(Of String, String)

    Public Shared Sub Main(ByVal args() As String)
        Dim laser As LaserStandIn
        If args.Length = 2 AndAlso args(0) = "chameleon" Then
            laser = New ChameleonStandIn(CInt(args(1)))
        ElseIf args.Length = 2 AndAlso args(0) = "maitai" Then
            laser = New MaiTaiStandIn(CInt(args(1)))
        Else
            Console.Error.WriteLine("usage: LaserStandIn.exe chameleon|maitai port")
            Environment.Exit(2)
            Return
        End If
        Console.WriteLine(args(0) & " stand-in listening on port " & laser.Port.ToString)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ''' <summary>Listens on port, or on a free one where port is 0.</summary>
    Protected Sub New(ByVal port As Integer)
        m_Listener = New TcpListener(IPAddress.Loopback, port)
        m_Listener.Start()
        Dim acceptThread As New Threading.Thread(AddressOf Accept)
        acceptThread.IsBackground = True
        acceptThread.Start()
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return CType(m_Listener.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    Public Sub [Stop]()
        m_Listener.Stop()
    End Sub

    Private Sub Accept()
        Try
            Do
                Dim client As TcpClient = m_Listener.AcceptTcpClient()
                Dim serveThread As New Threading.Thread(Sub() Serve(client))
                serveThread.IsBackground = True
                serveThread.Start()
            Loop
        Catch ex As SocketException
            ' The listener was stopped.
        End Try
    End Sub

    ''' <summary>A command ends in CR, LF or ";", whichever terminator the driver is set to.</summary>
    Private Sub Serve(ByVal client As TcpClient)
        Dim stream As NetworkStream = client.GetStream()
        Dim command As New Text.StringBuilder()
        Try
            Do
                Dim value As Integer = stream.ReadByte()
                If value < 0 Then Exit Do
                If value = 13 OrElse value = 10 OrElse value = AscW(";"c) Then
                    If command.Length > 0 Then
                        Dim reply As String
                        SyncLock State
                            Received.Add(command.ToString())
                            reply = Answer(command.ToString())
                        End SyncLock
                        command.Clear()
                        If reply IsNot Nothing Then
                            Dim bytes() As Byte = Text.Encoding.ASCII.GetBytes(reply)
                            stream.Write(bytes, 0, bytes.Length)
                        End If
                    End If
                Else
                    command.Append(ChrW(value))
                End If
            Loop
        Catch ex As IO.IOException
            ' The driver closed the session.
        End Try
        client.Close()
    End Sub

    ''' <summary>Fills values from "name=value" pairs separated by spaces.</summary>
    Protected Shared Sub Fill(ByVal values As Dictionary(Of String, String), ByVal pairs As String)
        For Each pair As String In pairs.Split(" "c)
            values(pair.Substring(0, pair.IndexOf("="c))) = pair.Substring(pair.IndexOf("="c) + 1)
        Next
    End Sub

    ''' <summary>The whole reply to one command, with its line endings, or Nothing for none.</summary>
    Protected MustOverride Function Answer(ByVal command As String) As String
End Class

''' <summary>
''' "X=v" stores v and "?X" answers it; every command gets a reply line ending in CRLF. ECHO=1
''' echoes the command line first and PROMPT=1 ends each reply with a prompt.
''' </summary>
Public Class ChameleonStandIn
    Inherits LaserStandIn

    Private m_TuningUntil As Date = Date.MinValue

    Public Sub New(ByVal port As Integer)
        MyBase.New(port)
        Fill(State, "S=0 VW=800 L=1 LBOH=1 SM=0 HM=0 LFP=1 ECHO=0 PROMPT=0")
        Fill(Readings, "K=1 UF=1250 F=0 MDLK=1 D1C=28.5 D1T=20 D1ST=20 D1HST=23.1 D1SS=1 D1H=1520 D1V=1.8 D1TD=35 " &
                "D2C=28.7 D2T=20.1 D2ST=20 D2HST=23.3 D2SS=1 D2H=1518 D2V=1.9 D2TD=36 PHLDC=1 PZTMC=0 PZTXC=12.5 PZTYC=-3.2 " &
                "PHLDP=1 PZTMP=0 PZTXP=8.4 PZTYP=1.1 PTRK=1 STPRPOS=15230 C=28.6 VT=30 VST=30 VD=40 VSS=1 LBOT=148 LBOST=148 " &
                "LBOD=55 LBOSS=1 ET=45 EST=45 ED=30 ESS=1 PP=18 BT=25.4 LRS=1 HH=3040 SV=4.11 PI=PS0815 BB=3.1")
    End Sub

    Protected Overrides Function Answer(ByVal command As String) As String
        Dim reply As String = ""
        If command.StartsWith("?") Then
            Dim name As String = command.Substring(1)
            If name = "TS" Then
                ' Tuning is in progress for a moment after each VW=.
                reply = If(Now < m_TuningUntil, "1", "0")
            ElseIf State.ContainsKey(name) Then
                reply = State(name)
            ElseIf Readings.ContainsKey(name) Then
                reply = Readings(name)
            End If
        ElseIf command.Contains("=") Then
            Dim name As String = command.Substring(0, command.IndexOf("="c))
            State(name) = command.Substring(command.IndexOf("="c) + 1)
            If name = "VW" Then m_TuningUntil = Now.AddMilliseconds(300)
        End If
        Dim text As String = reply & vbCrLf
        If State("ECHO") = "1" Then text = command & vbCrLf & text
        If State("PROMPT") = "1" Then text = text & "CHAMELEON>"
        Return text
    End Function
End Class

''' <summary>
''' Set commands ("WAV n", "SHUT n", "ON", "OFF", "TIME:WATC n") get no reply; a query's reply
''' ends in LF alone and carries the unit that the driver strips.
''' </summary>
Public Class MaiTaiStandIn
    Inherits LaserStandIn

    Public Sub New(ByVal port As Integer)
        MyBase.New(port)
        Fill(State, "WAV=800 SHUT=0 ON=0 TIME:WATC=0")
        Fill(Readings, "WAV:MIN?=690nm WAV:MAX?=1040nm READ:PCTW?=100% *IDN?=Spectra-Physics,MaiTai,0,1.0 MODE?=PPOW " &
                "PLAS:PCUR?=75.0 PLAS:POW?=10.50 READ:PLAS:SHGS?=1 PLAS:ERRC?=0 READ:PLAS:DIOD1:CURR?=25.1A " &
                "READ:PLAS:DIOD1:TEMP?=20.5C READ:PLAS:DIOD2:CURR?=25.3A READ:PLAS:DIOD2:TEMP?=20.7C")
    End Sub

    Protected Overrides Function Answer(ByVal command As String) As String
        If command = "ON" OrElse command = "OFF" Then
            State("ON") = If(command = "ON", "1", "0")
            Return Nothing
        ElseIf Not command.EndsWith("?") Then
            State(command.Split(" "c)(0)) = command.Substring(command.IndexOf(" "c) + 1)
            Return Nothing
        ElseIf command = "READ:WAV?" Then
            Return State("WAV") & "nm" & vbLf
        ElseIf command = "READ:POW?" Then
            Return If(State("ON") = "1", "1.50W", "0.00W") & vbLf
        ElseIf command = "SHUT?" Then
            Return State("SHUT") & vbLf
        ElseIf Readings.ContainsKey(command) Then
            Return Readings(command) & vbLf
        End If
        Return vbLf
    End Function
End Class
