Imports System.Diagnostics
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection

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

    ' The main window registered as extension 1001 of the PBX stand-in: the extension shows on it.
    Public Function Registra(pbx As Pbx) As frm_softphone
        UseAccount(pbx, "1001", "senha")
        Dim f = StartMainWindow()
        Assert.True(WaitFor(Function() f.lbl_ramal.Text = "1001"), "not registered")
        Return f
    End Function

    ' A click as the user makes it on controls without PerformClick (PictureBox, Label).
    Public Sub Clique(c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ' Types the number on the keypad and presses the call button.
    Public Sub Disca(f As frm_softphone, numero As String)
        Dim teclas = {f.btn_key_0, f.btn_key_1, f.btn_key_2, f.btn_key_3, f.btn_key_4, f.btn_key_5, f.btn_key_6, f.btn_key_7, f.btn_key_8, f.btn_key_9}
        For Each c In numero
            If c = "*"c Then f.btn_key_ast.PerformClick() Else If c = "#"c Then f.btn_key_sharp.PerformClick() Else teclas(AscW(c) - 48).PerformClick()
        Next
        Clique(f.img_novo_chamar)
    End Sub

    ' Dials the number and has the PBX answer it; the in-call panel comes up.
    Public Sub LigaAtendida(f As frm_softphone, pbx As Pbx, numero As String)
        Dim de = pbx.Lines.Count
        Disca(f, numero)
        Assert.True(pbx.WaitLine("INVITE " & numero & " from 1001", 10, de))
        pbx.Send("answer")
        Assert.True(WaitFor(Function() f.pnl_em_chamada.Left = 0))
    End Sub

    ' The PBX's output lines from line `de` on that start with the text.
    Public Function Linhas(pbx As Pbx, de As Integer, inicio As String) As String()
        SyncLock pbx.Lines
            Return pbx.Lines.Skip(de).Where(Function(l) l.StartsWith(inicio)).ToArray()
        End SyncLock
    End Function

    ' Runs `acao` on the dialog once it is up: the program opens it modally, so a timer acts in its loop.
    Public Sub NoDialogo(dialogo As Form, acao As Action, abre As Action)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   If Not dialogo.Visible Then Return
                                   t.Stop()
                                   acao()
                               End Sub
            t.Start()
            abre()
        End Using
    End Sub

    ' Runs the action while closing the message box it shows; returns the box's text.
    Public Function FecharMsgBox(acao As Action) As String
        Dim texto As String = Nothing
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each janela As Form In Application.OpenForms
                                   If janela.GetType().Name = "MessageBoxForm" Then
                                       texto = janela.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(janela)
                                       janela.Close()
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        acao()
        t.Dispose()
        Return texto
    End Function
End Module

' A test class around the main window: the settings start from their defaults, and after each test the window
' and the PBX stand-in in `pbx` are closed and the settings put back.
Public MustInherit Class MainWindowTest
    Implements IDisposable

    Protected pbx As Pbx

    Public Sub New()
        SOFTPHONE.My.Settings.Reset()
    End Sub

    ' A PBX stand-in with the extension (password "senha") and the main window logged in to it. If a step fails,
    ' what was started is closed at once: xunit disposes no test object whose constructor threw.
    Protected Function StartRegistered(user As String) As frm_softphone
        Try
            pbx = New Pbx("--user", user & ":senha")
            UseAccount(pbx, user, "senha")
            Dim f = StartMainWindow()
            Assert.True(WaitFor(Function() f._SIPLogined), "not registered")
            Return f
        Catch
            Dispose()
            Throw
        End Try
    End Function

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
        pbx?.Dispose()
        SOFTPHONE.My.Settings.Reset()
    End Sub
End Class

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
