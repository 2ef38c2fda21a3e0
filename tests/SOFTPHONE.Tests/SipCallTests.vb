' Registration and calls through the main window, the SIP stack of stubs/PortSIP and the PBX stand-in.
Public Class SipCallTests
    Inherits MainWindowTest

    ''' <summary>
    ''' Set by Registrar, EmChamada, Tocando or the test itself; Nothing until then.
    ''' </summary>
    Private f As frm_softphone

    ''' <summary>
    ''' The PBX always accepts 1001 with "senha", while the account uses the given password, so
    ''' passing any other password makes the PBX refuse the registration.
    ''' </summary>
    Private Sub Registrar(Optional senha As String = "senha")
        pbx = New Pbx("--user", "1001:senha")
        UseAccount(pbx, "1001", senha)
        f = StartMainWindow()
    End Sub

    ' A dialled call the far end answers: the in-call screen comes up.
    Private Sub EmChamada(numero As String)
        f = StartRegistered("1001")
        Disca(f, numero)
        Assert.True(pbx.WaitLine("INVITE " & numero & " from 1001"))
        Assert.Equal(0, f.pnl_chamando.Left)
        Assert.Equal(numero, f.lbl_chamando_numero.Text)
        ' Tells the PBX's far end to pick up the dialled call.
        pbx.Send("answer")
        Assert.True(WaitFor(Function() f.pnl_em_chamada.Left = 0), "in-call screen not shown")
    End Sub

    ' The far end rings the softphone and its incoming screen comes up.
    Private Sub Tocando(numero As String)
        ' The caller name "Maria" is what the in-call display shows once answered.
        f = StartRegistered("1001")
        pbx.Send("call 1001 " & numero & " Maria")
        Assert.True(WaitFor(Function() f.pnl_novo_atender.Left = 0), "incoming screen not shown")
    End Sub

    ''' <summary>
    ''' Opens the local database and returns the "sentido" column of the first row found for the
    ''' number: EFETUADA, ATENDIDA or PERDIDA in these tests.
    ''' </summary>
    Private Shared Function Historico(numero As String) As String
        Dim db As New cls_local_data
        db.inicialize()
        Return db.buscaHistorico(numero).First()("sentido")
    End Function

    <Fact>
    Public Sub RegistersAndShowsTheExtension()
        Registrar()
        Assert.True(pbx.WaitLine("REGISTER 1001 ok"))
        Assert.True(WaitFor(Function() f.lbl_ramal.Text = "1001"))
        Assert.Equal("Pronto", f.lbl_message.Text)
    End Sub

    <Fact>
    Public Sub WrongPasswordIsRefusedAndOpensTheSettings()
        Registrar("errada")
        ' The PBX refuses the wrong password with 403.
        Assert.True(pbx.WaitLine("REGISTER 1001 403"))
        Assert.True(WaitFor(Function() f.pnl_config.Left = 0), "settings not shown")
        Assert.Equal("Erro de registro", f.lbl_message.Text)
        Assert.NotEqual("1001", f.lbl_ramal.Text)
        Assert.False(f._SIPLogined)
    End Sub

    <Fact>
    Public Sub ServerNameThatDoesNotResolveIsRefusedWithAMessage()
        With SOFTPHONE.My.Settings
            ' The .invalid top-level domain is reserved and never resolves.
            .sip_server = "pbx.invalid"
            .sip_username = "1001"
            .sip_password = "senha"
        End With
        ' The error box appears during start-up, so the window is assigned inside the action that
        ' FecharMsgBox runs.
        Assert.Equal("Erro ao configurar usuario.", FecharMsgBox(Sub() f = StartMainWindow()))
        Assert.False(f._SIPInited)
    End Sub

    <Fact>
    Public Sub OutgoingCallAnsweredAndHungUpHere()
        EmChamada("5511999990001")
        Clique(f.btn_em_chamada_desligar)
        Assert.True(pbx.WaitLine("BYE 1001"))
        Assert.Equal(-500, f.pnl_em_chamada.Left)
        Assert.Equal("Chamada Finalizada", f.lbl_message.Text)
        Assert.Equal("EFETUADA", Historico("5511999990001"))
    End Sub

    <Fact>
    Public Sub CallToAShortExtensionShowsItsNumber()
        EmChamada("2002")
        ' A short extension is shown as dialled on the in-call display.
        Assert.True(WaitFor(Function() f.lbl_em_chamada_display.Text = "2002"))
    End Sub

    <Fact>
    Public Sub HangingUpHereOpensTheCtiUrlWithTheNumber()
        EmChamada("5511999990007")
        ' Set after the call is up, so they are read when hanging up, not at start-up.
        With SOFTPHONE.My.Settings
            .cti_softphone = True
            .cti_desligar = True
            .cti_tipo = "Background"
            .cti_url_desligar = $"http://127.0.0.1:{pbx.HttpPort}/des?n=[numero]&r=[ramal]"
        End With
        Clique(f.btn_em_chamada_desligar)
        ' The [numero] and [ramal] placeholders are replaced by the dialled number and the
        ' extension.
        Assert.True(pbx.WaitLine("HTTP GET /des?n=5511999990007&r=1001"))
    End Sub

    <Fact>
    Public Sub OutgoingCallHungUpByTheFarEnd()
        EmChamada("5511999990002")
        pbx.Send("bye")
        ' The softphone answers the far end's BYE with 200 OK.
        Assert.True(pbx.WaitLine("<< SIP/2.0 200 OK (BYE)"))
        Assert.True(WaitFor(Function() f.pnl_em_chamada.Left = -500), "in-call screen still shown")
        Assert.Equal("IDLE", f._CallSessions(1).wn_get_session_state())
    End Sub

    <Fact>
    Public Sub IncomingCallAnswered()
        Tocando("5511999990003")
        Clique(f.btn_atender)
        Assert.True(pbx.WaitLine("ANSWERED 1001"))
        Assert.Equal(0, f.pnl_em_chamada.Left)
        Assert.True(WaitFor(Function() f.lbl_em_chamada_display.Text = "Maria"))
        Assert.Equal("ATENDIDA", Historico("5511999990003"))
    End Sub

    <Fact>
    Public Sub IncomingCallRejected()
        Tocando("5511999990004")
        Clique(f.btn_desligar)
        Assert.True(pbx.WaitLine("REJECTED 486 1001"))
        Assert.Equal(-500, f.pnl_novo_atender.Left)
        Assert.Equal("Chamada rejeitada", f.lbl_message.Text)
        ' A rejected incoming call is stored as PERDIDA.
        Assert.Equal("PERDIDA", Historico("5511999990004"))
    End Sub

    <Fact>
    Public Sub HoldAndResumeReachThePeer()
        EmChamada("5511999990005")
        Clique(f.btn_pause)
        Assert.True(pbx.WaitLine("HOLD 1001"))
        ' While the call is held, the time label reads "Espera".
        Assert.True(WaitFor(Function() f.lbl_em_chamada_tempo.Text = "Espera"))
        Clique(f.btn_pause)
        Assert.True(pbx.WaitLine("RESUME 1001"))
        Assert.Equal("UP", f._CallSessions(1).wn_get_session_state())
    End Sub

    <Fact>
    Public Sub DtmfPadDigitsReachThePeer()
        EmChamada("5511999990006")
        Clique(f.btn_Keyboard)
        Assert.Equal(0, f.pnl_dtmf.Left)
        ' bt_10 and bt_11 are the * and # keys, as the expected display "1*0#" shows.
        For Each b In {f.bt_1, f.bt_10, f.bt_0, f.bt_11}
            b.PerformClick()
        Next
        Assert.Equal("1*0#", f.lbl_dtmf.Text)
        ' Waits for the last digit before reading all DTMF lines.
        Assert.True(pbx.WaitLine("DTMF #"))
        ' Reads from the start of the PBX log, in order, so this also checks that no other digits
        ' were sent.
        Assert.Equal({"DTMF 1", "DTMF *", "DTMF 0", "DTMF #"}, Linhas(pbx, 0, "DTMF"))
    End Sub

    <Fact>
    Public Sub CallOffersNoG711CodecTheSettingsTurnedOff()
        f = StartRegistered("1001")
        ' Both G.711 codecs are turned off after registration and before dialling. The call's
        ' offer then leaves them out, and the PBX answers 488.
        SOFTPHONE.My.Settings.audiocodec_pcmu = False
        SOFTPHONE.My.Settings.audiocodec_pcma = False
        Disca(f, "2002")
        Assert.True(pbx.WaitLine(">> SIP/2.0 488 Not Acceptable Here (INVITE)"))
        ' No INVITE line is logged for 2002, so the PBX never accepted the call.
        Assert.Empty(Linhas(pbx, 0, "INVITE 2002"))
    End Sub
End Class
