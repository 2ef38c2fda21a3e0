' Issue 3: registration and calls through the main window, the SIP stack of stubs/PortSIP and the PBX stand-in.
Public Class SipCallTests
    Implements IDisposable

    Private f As frm_softphone

    Public Sub New()
        SOFTPHONE.My.Settings.Reset()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseMainWindow()
        SOFTPHONE.My.Settings.Reset()
    End Sub

    Private Sub Registrar(pbx As Pbx, Optional senha As String = "senha")
        UseAccount(pbx, "1001", senha)
        f = StartMainWindow()
    End Sub

    ' Typed on the keypad and dialled with the call button.
    Private Sub Discar(numero As String)
        Dim teclas = {f.btn_key_0, f.btn_key_1, f.btn_key_2, f.btn_key_3, f.btn_key_4, f.btn_key_5, f.btn_key_6, f.btn_key_7, f.btn_key_8, f.btn_key_9}
        For Each d In numero
            teclas(AscW(d) - AscW("0"c)).PerformClick()
        Next
        Clique(f.img_novo_chamar)
    End Sub

    ' A dialled call the far end answers: the in-call screen comes up.
    Private Sub EmChamada(pbx As Pbx, numero As String)
        Registrar(pbx)
        Assert.True(WaitFor(Function() f._SIPLogined), "not registered")
        Discar(numero)
        Assert.True(pbx.WaitLine("INVITE " & numero & " from 1001"))
        Assert.Equal(0, f.pnl_chamando.Left)
        Assert.Equal(numero, f.lbl_chamando_numero.Text)
        pbx.Send("answer")
        Assert.True(WaitFor(Function() f.pnl_em_chamada.Left = 0), "in-call screen not shown")
    End Sub

    ' The far end rings the softphone and its incoming screen comes up.
    Private Sub Tocando(pbx As Pbx, numero As String)
        Registrar(pbx)
        Assert.True(WaitFor(Function() f._SIPLogined), "not registered")
        pbx.Send("call 1001 " & numero & " Maria")
        Assert.True(WaitFor(Function() f.pnl_novo_atender.Left = 0), "incoming screen not shown")
    End Sub

    Private Shared Function Historico(numero As String) As String
        Dim db As New cls_local_data
        db.inicialize()
        Return db.buscaHistorico(numero).First()("sentido")
    End Function

    <Fact>
    Public Sub RegistersAndShowsTheExtension()
        Using pbx As New Pbx("--user", "1001:senha")
            Registrar(pbx)
            Assert.True(pbx.WaitLine("REGISTER 1001 ok"))
            Assert.True(WaitFor(Function() f.lbl_ramal.Text = "1001"))
            Assert.Equal("Pronto", f.lbl_message.Text)
        End Using
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefusedAndOpensTheSettings()
        Using pbx As New Pbx("--user", "1001:senha")
            Registrar(pbx, "errada")
            Assert.True(pbx.WaitLine("REGISTER 1001 403"))
            Assert.True(WaitFor(Function() f.pnl_config.Left = 0), "settings not shown")
            Assert.Equal("Erro de registro", f.lbl_message.Text)
            Assert.NotEqual("1001", f.lbl_ramal.Text)
            Assert.False(f._SIPLogined)
        End Using
    End Sub

    <Fact>
    Public Sub OutgoingCallAnsweredAndHungUpHere()
        Using pbx As New Pbx("--user", "1001:senha")
            EmChamada(pbx, "5511999990001")
            Clique(f.btn_em_chamada_desligar)
            Assert.True(pbx.WaitLine("BYE 1001"))
            Assert.Equal(-500, f.pnl_em_chamada.Left)
            Assert.Equal("Chamada Finalizada", f.lbl_message.Text)
            Assert.Equal("EFETUADA", Historico("5511999990001"))
        End Using
    End Sub

    <Fact>
    Public Sub OutgoingCallHungUpByTheFarEnd()
        Using pbx As New Pbx("--user", "1001:senha")
            EmChamada(pbx, "5511999990002")
            pbx.Send("bye")
            Assert.True(pbx.WaitLine("<< SIP/2.0 200 OK (BYE)"))
            Assert.True(WaitFor(Function() f.pnl_em_chamada.Left = -500), "in-call screen still shown")
            Assert.Equal("IDLE", f._CallSessions(1).wn_get_session_state())
        End Using
    End Sub

    <Fact>
    Public Sub IncomingCallAnswered()
        Using pbx As New Pbx("--user", "1001:senha")
            Tocando(pbx, "5511999990003")
            Clique(f.btn_atender)
            Assert.True(pbx.WaitLine("ANSWERED 1001"))
            Assert.Equal(0, f.pnl_em_chamada.Left)
            Assert.True(WaitFor(Function() f.lbl_em_chamada_display.Text = "Maria"))
            Assert.Equal("ATENDIDA", Historico("5511999990003"))
        End Using
    End Sub

    <Fact>
    Public Sub IncomingCallRejected()
        Using pbx As New Pbx("--user", "1001:senha")
            Tocando(pbx, "5511999990004")
            Clique(f.btn_desligar)
            Assert.True(pbx.WaitLine("REJECTED 486 1001"))
            Assert.Equal(-500, f.pnl_novo_atender.Left)
            Assert.Equal("Chamada rejeitada", f.lbl_message.Text)
            Assert.Equal("PERDIDA", Historico("5511999990004"))
        End Using
    End Sub

    <Fact>
    Public Sub HoldAndResumeReachThePeer()
        Using pbx As New Pbx("--user", "1001:senha")
            EmChamada(pbx, "5511999990005")
            Clique(f.btn_pause)
            Assert.True(pbx.WaitLine("HOLD 1001"))
            Assert.True(WaitFor(Function() f.lbl_em_chamada_tempo.Text = "Espera"))
            Clique(f.btn_pause)
            Assert.True(pbx.WaitLine("RESUME 1001"))
            Assert.Equal("UP", f._CallSessions(1).wn_get_session_state())
        End Using
    End Sub

    <Fact>
    Public Sub DtmfPadDigitsReachThePeer()
        Using pbx As New Pbx("--user", "1001:senha")
            EmChamada(pbx, "5511999990006")
            Clique(f.btn_Keyboard)
            Assert.Equal(0, f.pnl_dtmf.Left)
            For Each b In {f.bt_1, f.bt_10, f.bt_0, f.bt_11}
                b.PerformClick()
            Next
            Assert.Equal("1*0#", f.lbl_dtmf.Text)
            Assert.True(pbx.WaitLine("DTMF #"))
            Dim tons As String()
            SyncLock pbx.Lines : tons = pbx.Lines.Where(Function(l) l.StartsWith("DTMF")).ToArray() : End SyncLock
            Assert.Equal({"DTMF 1", "DTMF *", "DTMF 0", "DTMF #"}, tons)
        End Using
    End Sub
End Class
