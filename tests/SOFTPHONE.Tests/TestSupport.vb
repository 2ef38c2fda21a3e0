Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets

' Forms created by two tests at once crash Mono's font code now and then: run one test at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module TestSupport

    ' Pumps the window messages until the condition holds or the time is up.
    Public Function WaitFor(condition As Func(Of Boolean), Optional seconds As Double = 15) As Boolean
        Dim limit = DateTime.Now.AddSeconds(seconds)
        Do
            Application.DoEvents()
            If condition() Then Return True
            Threading.Thread.Sleep(20)
        Loop While DateTime.Now < limit
        Return condition()
    End Function

    Public Function FreePort(Optional udp As Boolean = False) As Integer
        If udp Then
            Using s As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
                Return DirectCast(s.Client.LocalEndPoint, IPEndPoint).Port
            End Using
        End If
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port = DirectCast(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return port
    End Function

    ' Points the program's settings at a PBX stand-in on this machine, as a user would in the settings panel.
    Public Sub UseAccount(pbx As Pbx, user As String, password As String)
        With SOFTPHONE.My.Settings
            .sip_server = "127.0.0.1"
            .sip_server2 = ""
            .sip_port = pbx.SipPort
            .sip_username = user
            .sip_auth_name = user
            .sip_password = password
            .sip_domain = ""
            .sip_display_name = user
            .Save()
        End With
    End Sub

    ' A fresh main window: the program's own default instance, shown as the program shows it.
    Public Function StartMainWindow() As frm_softphone
        CloseMainWindow()
        ' Under Mono the test domain's BaseDirectory has no final "/": the window opens "<BaseDirectory>Ring.wav".
        Dim dir = AppDomain.CurrentDomain.BaseDirectory
        If Not File.Exists(dir & "Ring.wav") Then File.Copy(Path.Combine(dir, "Ring.wav"), dir & "Ring.wav")
        Dim f = SOFTPHONE.My.MyProject.Forms.frm_softphone
        f.Show()
        WaitFor(Function() False, 0.3)
        Return f
    End Function

    Public Sub CloseMainWindow()
        Dim f = SOFTPHONE.My.MyProject.Forms.m_frm_softphone
        If f Is Nothing Then Return
        Try
            f.deRegisterFromServer()
            f._sdkLib?.unInitialize()
        Catch
        End Try
        f.Dispose()
        SOFTPHONE.My.MyProject.Forms.frm_softphone = Nothing
    End Sub
End Module

' The PBX stand-in of stubs/pbx run as its own process; its standard output is kept line by line.
Public Class Pbx
    Implements IDisposable

    Public ReadOnly SipPort, HttpPort As Integer
    Public ReadOnly Lines As New List(Of String)
    Private ReadOnly proc As Process

    Public Sub New(ParamArray args As String())
        Me.New(FreePort(True), FreePort(), args)
    End Sub

    ' On given ports: the same PBX started again.
    Public Sub New(sip As Integer, http As Integer, args As String())
        SipPort = sip
        HttpPort = http
        Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "pbx.exe")
        Dim info As New ProcessStartInfo("mono", $"""{exe}"" --sip-port {SipPort} --http-port {HttpPort} " & String.Join(" ", args)) With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True}
        proc = Process.Start(info)
        AddHandler proc.OutputDataReceived, Sub(s, e)
                                                If e.Data IsNot Nothing Then SyncLock Lines : Lines.Add(e.Data) : End SyncLock
                                            End Sub
        proc.BeginOutputReadLine()
        WaitLine("READY", 20)
    End Sub

    ' Waits (pumping the window messages) for an output line containing the text, counting from line `from`.
    Public Function WaitLine(text As String, Optional seconds As Double = 15, Optional from As Integer = 0) As Boolean
        Return WaitFor(Function()
                           SyncLock Lines
                               Return Lines.Skip(from).Any(Function(l) l.Contains(text))
                           End SyncLock
                       End Function, seconds)
    End Function

    Public Sub Send(command As String)
        proc.StandardInput.WriteLine(command)
        proc.StandardInput.Flush()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            proc.Kill()
            proc.WaitForExit(5000)
        Catch
        End Try
    End Sub
End Class
