' Line state (PortSIP.Session) as the main window drives it, against the PBX stand-in.
Public Class SessionTests
    Inherits MainWindowTest

    Private ReadOnly f As frm_softphone = StartRegistered("201")

    Private Function Estado(linha As Integer) As String
        Return f._CallSessions(linha).wn_get_session_state()
    End Function

    ' The PBX rings from a number and waits until the softphone's line shows it ringing.
    Private Sub Tocar(numero As String, linha As Integer)
        pbx.Send("call 201 " & numero & " Maria")
        Assert.True(WaitFor(Function() Estado(linha) = "INCOMMING"), "line " & linha & " not ringing")
    End Sub

    <Fact>
    Public Sub IncomingCallRingsThenIsUpWhenAnswered()
        Tocar("5551000", 1)
        Assert.True(WaitFor(Function() f.pnl_novo_atender.Left = 0))
        Assert.Equal("True", f._CallSessions(1).wn_get_session()(12))

        Clique(f.btn_atender)

        Assert.True(pbx.WaitLine("ANSWERED 201"))
        Dim linha = f._CallSessions(1).wn_get_session()
        Assert.Equal(New String() {"UP", "True", "False", "incoming"}, {linha(19), linha(11), linha(12), linha(5)})
        Assert.Contains("5551000", linha(1))
        Assert.Equal(0, f.pnl_em_chamada.Left)
    End Sub

    <Fact>
    Public Sub HangUpResetsTheLineForTheNextCall()
        f.lbl_display.Text = "5552000"
        Clique(f.img_novo_chamar)
        Assert.True(pbx.WaitLine("INVITE 5552000"))
        Assert.Equal("UP", Estado(1))
        ' A late callback for a session on neither line leaves the current call alone.
        f.onInviteClosed(0, 0, f._CallSessions(1).getSessionId() + 1000)
        Assert.Equal("UP", Estado(1))

        Clique(f.btn_chamando_desligar)

        Assert.True(pbx.WaitLine("CANCEL 201"))
        Assert.Equal("IDLE", Estado(1))
        ' The next call takes line 1 again and carries nothing of the dialled one.
        Tocar("5552001", 1)
        Dim linha = f._CallSessions(1).wn_get_session()
        Assert.Equal({"", "incoming", "False"}, {linha(3), linha(5), linha(11)})
    End Sub

    <Fact>
    Public Sub SecondCallUsesLineTwoAndAThirdGetsBusy()
        Tocar("5553000", 1)
        Clique(f.btn_atender)
        Assert.True(pbx.WaitLine("ANSWERED 201"))

        Tocar("5553001", 2)
        Assert.Equal(1, f.count_active_channels())
        Assert.True(WaitFor(Function() f.lbl_wait_or_switch.Text = "Trocar"), "two-line view not shown")

        Dim n = pbx.Lines.Count
        pbx.Send("call 201 5553002")
        Assert.True(pbx.WaitLine("REJECTED 486 201", from:=n))
        Assert.Equal({"UP", "INCOMMING"}, {Estado(1), Estado(2)})
    End Sub

    <Fact>
    Public Sub ScoreDropsBelowSixOnBadStatistics()
        Dim s As New PortSIP.Session
        s.reset()
        s.wn_set_sesstion_stats(20, 80, 500, 0, 0)
        Assert.True(s.wn_get_session_score() > 6)
        s.wn_set_sesstion_stats(30, 250, 500, 25, 5)
        Assert.True(s.wn_get_session_score() < 6)
        Assert.Equal(s.wn_get_session_score(), s.wn_get_session_status()(7))
    End Sub
End Class
