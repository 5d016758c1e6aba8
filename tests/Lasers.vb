Imports System.Diagnostics
Imports System.Reflection

''' <summary>
''' Joins the program's own code to the laser stand-ins as the program does: a stand-in on a free
''' port, ASRLn pointed at it, and the shipped Configuration.xml.
''' </summary>
Public Module Lasers
    Public ReadOnly TestFolder As String = AppDomain.CurrentDomain.BaseDirectory

    Public Function StartChameleon(ByVal serialPort As Integer) As ChameleonStandIn
        Dim laser As New ChameleonStandIn(0)
        Environment.SetEnvironmentVariable("ASRL" & serialPort.ToString, laser.Port.ToString)
        Return laser
    End Function

    Public Function StartMaiTai(ByVal serialPort As Integer) As MaiTaiStandIn
        Dim laser As New MaiTaiStandIn(0)
        Environment.SetEnvironmentVariable("ASRL" & serialPort.ToString, laser.Port.ToString)
        Return laser
    End Function

    ''' <summary>
    ''' The PV2PLaser element of the shipped Configuration.xml, with each change given as
    ''' "element attribute value" made to it.
    ''' </summary>
    Public Function Configuration(ParamArray changes() As String) As XmlNode
        Dim doc As New XmlDocument
        doc.Load(Path.Combine(TestFolder, "Configuration.xml"))
        For Each change As String In changes
            Dim parts() As String = change.Split(" "c)
            CType(doc.SelectSingleNode("//" & parts(0)), XmlElement).SetAttribute(parts(1), parts(2))
        Next
        Return doc.SelectSingleNode("//PV2PLaser")
    End Function

    ''' <summary>
    ''' Lays out the program as it is installed, "Prairie View.exe" in the parent of its working
    ''' folder and Configuration.xml where that host keeps it, then opens Form1. Without the host
    ''' program, only the working folder is made.
    ''' </summary>
    Public Function OpenForm(ByVal withHost As Boolean) As Form1
        Dim folder As String = Path.Combine(Path.GetTempPath(), "TwoPhotonLaser" & withHost.ToString, "program")
        Directory.CreateDirectory(folder)
        If withHost Then
            File.Copy(Path.Combine(TestFolder, "Prairie View.exe"), Path.Combine(folder, "..", "Prairie View.exe"), True)
            Dim host As FileVersionInfo = FileVersionInfo.GetVersionInfo(Path.Combine(TestFolder, "Prairie View.exe"))
            Dim configFolder As String = Path.Combine("/usr/share", host.CompanyName, "Prairie View", host.ProductVersion, "Configuration")
            Directory.CreateDirectory(configFolder)
            File.Copy(Path.Combine(TestFolder, "Configuration.xml"), Path.Combine(configFolder, "Configuration.xml"), True)
        End If
        Environment.CurrentDirectory = folder
        Dim form As New Form1()
        form.Show()
        Return form
    End Function

    ''' <summary>Moves a scroll bar to value as a user's drag does, raising its Scroll event.</summary>
    Public Sub Drag(ByVal bar As ScrollBar, ByVal value As Integer)
        bar.Value = value
        GetType(ScrollBar).GetMethod("OnScroll", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(bar, {New ScrollEventArgs(ScrollEventType.EndScroll, value)})
    End Sub

    ''' <summary>Runs the window's messages until condition holds, for five seconds at most.</summary>
    Public Function WaitUntil(ByVal condition As Func(Of Boolean)) As Boolean
        Dim deadline As Date = Now.AddSeconds(5)
        Do Until condition() OrElse Now > deadline
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return condition()
    End Function
End Module

''' <summary>Both laser stand-ins, and Form1 once a test opens it; all closed after the test.</summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Protected ReadOnly chameleon As ChameleonStandIn = StartChameleon(1)
    Protected ReadOnly maiTai As MaiTaiStandIn = StartMaiTai(2)
    Protected form As Form1

    Public Sub Dispose() Implements IDisposable.Dispose
        If form IsNot Nothing AndAlso Not form.IsDisposed Then form.Close()
        chameleon.Stop()
        maiTai.Stop()
    End Sub
End Class
