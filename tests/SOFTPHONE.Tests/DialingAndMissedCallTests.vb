Imports System.Reflection

' Redial and paste, the missed call, the reset dial code and calling a contact, through the main window.
Public Class DialingAndMissedCallTests
    Inherits MainWindowTest

    ' Enter as the window system hands it to the control with the focus (WM_CHAR); the form previews it.
    Private Shared Sub Enter(f As Form)
        Dim m = Message.Create(f.ActiveControl.Handle, &H102, New IntPtr(13), IntPtr.Zero)
        GetType(Control).GetMethod("ProcessKeyMessage", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.ActiveControl, {m})
    End Sub

    <Fact>
    Public Sub EnterOnAnEmptyDisplayRecallsTheLastNumberAndCtrlVPastesOne()
        Dim f = StartRegistered("1001")
        Disca(f, "5521009")
        Assert.True(pbx.WaitLine("INVITE 5521009 from 1001"))
        Clique(f.btn_chamando_desligar)
        Assert.Equal("", f.lbl_display.Text)

        Enter(f)
        Assert.Equal("5521009", f.lbl_display.Text)

        ' Mono takes Ctrl from the X keyboard state, which no message carries: the key goes to the form's KeyDown.
        Clipboard.SetText("(11) 3456-7890")
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {New KeyEventArgs(Keys.Control Or Keys.V)})
        Assert.Equal("1134567890", f.lbl_display.Text)
    End Sub

    <Fact>
    Public Sub CallerHangingUpWhileRingingIsAMissedCall()
        Dim f = StartRegistered("1001")
        With SOFTPHONE.My.Settings
            .cti_softphone = True
            .cti_perdida = True
            .cti_tipo = "Background"
            .cti_url_perdida = $"http://127.0.0.1:{pbx.HttpPort}/perdida?n=[numero]&r=[ramal]"
        End With
        pbx.Send("call 1001 5541009 Maria")
        Assert.True(WaitFor(Function() f.pnl_novo_atender.Left = 0), "incoming screen not shown")

        pbx.Send("bye")

        Assert.True(pbx.WaitLine("HTTP GET /perdida?n=5541009&r=1001"))
        Assert.True(WaitFor(Function() f.pnl_novo_atender.Left = -500), "incoming screen still shown")
        Assert.Equal("IDLE", f._CallSessions(1).wn_get_session_state())
        ' The missed path writes no history row: only a rejected call is recorded as PERDIDA.
        Dim db As New cls_local_data
        db.inicialize()
        Assert.Empty(db.buscaHistorico("5541009"))
    End Sub

    <Fact>
    Public Sub ResetCodeOpensTheResetDialog()
        ' With no account the settings panel is up and the keypad ignores digits: the user goes to the keypad first.
        Dim f = StartMainWindow()
        f.btKeyboard.PerformClick()
        Dim dialogo = SOFTPHONE.My.MyProject.Forms.frm_reset_settings
        Dim modal = False

        ' Its "Sim, continue" resets and then ends the process (End): the user cancels here.
        NoDialogo(dialogo, Sub()
                               modal = dialogo.Modal
                               dialogo.cmd_cancelar.PerformClick()
                           End Sub, Sub() Disca(f, "#9#73887##"))

        Assert.True(modal)
        Assert.False(dialogo.Visible)
        Assert.Equal("", f.lbl_display.Text)
    End Sub

    <Fact>
    Public Sub ContactCardCallButtonDialsTheContact()
        Dim f = StartRegistered("1001")
        f.btContacts.PerformClick()
        Clique(f.img_add_contato)
        f.txt_add_contato_nome.Text = "Ivo Rocha"
        f.txt_add_contato_telefone.Text = "5580001"
        f.cmd_salvar_contato.PerformClick()
        f.txt_search.Text = "Roc"

        Dim cartao = f.pnl_contact_list.Controls.OfType(Of ucContato).Single()
        Assert.InRange(cartao.Left + cartao.img_call.Right, 1, f.pnl_contact_list.ClientSize.Width)
        Clique(cartao.img_call)

        Assert.True(pbx.WaitLine("INVITE 5580001 from 1001"))
        Assert.Equal(0, f.pnl_chamando.Left)
    End Sub
End Class
