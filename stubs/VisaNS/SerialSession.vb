' Stand-in for NI-VISA's NationalInstruments.VisaNS, which needs NI's Windows runtime. It holds
' only what the laser drivers call. A serial session does its real work over a local TCP
' connection: "ASRLn::INSTR" connects to localhost on the port that the environment variable
' ASRLn names. The serial settings are kept on the session; a read that gets nothing within 2 s
' throws, as VISA does.

Public Enum FlowControlTypes
    XOnXOff = 1
End Enum

Public Enum StopBitType
    One = 10
    OneAndOneHalf = 15
    Two = 20
End Enum

Public Enum Parity
    None = 0
    Odd = 1
    Even = 2
    Mark = 3
    Space = 4
End Enum

Public MustInherit Class MessageBasedSession
    Implements IDisposable

    Private Const TimeoutMilliseconds As Integer = 2000
    Protected m_Client As System.Net.Sockets.TcpClient

    Public Property TerminationCharacterEnabled As Boolean
    Public Property TerminationCharacter As Byte = 10

    Public Sub Write(ByVal data As String)
        Dim bytes() As Byte = System.Text.Encoding.GetEncoding(28591).GetBytes(data)
        m_Client.GetStream().Write(bytes, 0, bytes.Length)
    End Sub

    ''' <summary>
    ''' Returns at most countToRead characters: what has arrived, up to and including the
    ''' termination character when it is enabled.
    ''' </summary>
    Public Function ReadString(ByVal countToRead As Integer) As String
        Dim text As New System.Text.StringBuilder()
        If Not m_Client.Client.Poll(TimeoutMilliseconds * 1000, System.Net.Sockets.SelectMode.SelectRead) Then
            Throw New TimeoutException("Timeout expired before operation completed.")
        End If
        Do
            Dim value As Integer = m_Client.GetStream().ReadByte()
            If value < 0 Then Throw New System.IO.IOException("The instrument closed the connection.")
            text.Append(ChrW(value))
            If TerminationCharacterEnabled AndAlso value = TerminationCharacter Then Exit Do
        Loop While text.Length < countToRead AndAlso m_Client.Available > 0
        Return text.ToString()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Client.Close()
    End Sub
End Class

Public Class SerialSession
    Inherits MessageBasedSession

    Public Property FlowControl As FlowControlTypes
    Public Property BaudRate As Integer
    Public Property DataBits As Short
    Public Property StopBits As StopBitType
    Public Property Parity As Parity

    Public Sub New(ByVal resourceName As String)
        Dim portName As String = resourceName.Split(":"c)(0)
        Dim port As String = Environment.GetEnvironmentVariable(portName)
        If String.IsNullOrEmpty(port) Then
            Throw New ArgumentException("No port is set for " & resourceName & ": set " & portName & " to the TCP port of the instrument.")
        End If
        m_Client = New System.Net.Sockets.TcpClient("127.0.0.1", CInt(port))
        m_Client.NoDelay = True
    End Sub

    ''' <summary>The count of bytes waiting to be read.</summary>
    Public ReadOnly Property AvailableNumber As Integer
        Get
            Return m_Client.Available
        End Get
    End Property
End Class
