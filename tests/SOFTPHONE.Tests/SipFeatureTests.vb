Imports System.Reflection

' The call features behind the in-call buttons, the tray menu and the dial codes, through the main window,
' the SIP stand-in and the PBX stand-in.
Public Class SipFeatureTests
    Inherits MainWindowTest

    ''' <summary>
    ''' A unique folder per test instance, created in the constructor and deleted with its contents
    ''' in Dispose. It holds call recordings and media-player files.
    ''' </summary>
    Private ReadOnly pasta As String = Path.Combine(Path.GetTempPath(), "sipfeat-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(pasta)
    End Sub

    ''' <summary>
    ''' Assigning Nothing to a My.Forms property disposes that default form, so the next test gets
    ''' new transfer, media-player and statistics windows.
    ''' </summary>
    Public Overrides Sub Dispose()
        MyBase.Dispose()
        With SOFTPHONE.My.MyProject.Forms
            .frm_transfer = Nothing
            .frm_mediaplayer = Nothing
            .frm_estatisticas = Nothing
        End With
        ' Deleted after the base Dispose, so the folder is removed only once the window is gone.
        Directory.Delete(pasta, True)
    End Sub

    ' The input scaling the SDK holds for the session of the current line.
    Private Shared Function EscalaNoSdk(f As frm_softphone) As Integer
        ' Reads the session id of the current line, then the SDK object's private _sessions
        ' dictionary by reflection. It returns InputScale from the single entry with that Id;
        ' Single throws if there is none or more than one.
        Dim id = f._CallSessions(f._CurrentlyLine).getSessionId()
        Dim sessoes = DirectCast(f._sdkLib.GetType().GetField("_sessions", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f._sdkLib), Collections.IDictionary)
        Return sessoes.Values.Cast(Of Object)().Where(Function(s) CInt(s.GetType().GetField("Id").GetValue(s)) = id).Select(Function(s) CInt(s.GetType().GetField("InputScale").GetValue(s))).Single()
    End Function

    <Fact>
    Public Sub MuteButtonSilencesTheMicrophoneOfTheCallAndSwitchesBack()
        Using pbx As New Pbx("--user", "1001:senha")
            Dim f = Registra(pbx)
            LigaAtendida(f, pbx, "2002")

            Clique(f.btn_Mute)
            Assert.Same(f.img_mudo_ativo.Image, f.btn_Mute.Image)
            ' Muting sets the SDK's input scale for this call to 0, and unmuting sets it back to
            ' 100.
            Assert.Equal(0, EscalaNoSdk(f))

            Clique(f.btn_Mute)
            Assert.Same(f.img_mudo.Image, f.btn_Mute.Image)
            Assert.Equal(100, EscalaNoSdk(f))
        End Using
    End Sub

    <Fact>
    Public Sub TransferToAContactSendsTheFeatureCodeThenHangsUp()
        Dim db As New cls_local_data
        db.inicialize()
        ' The contact is written straight to the database before the window starts, and the
        ' Finally block deletes it so later tests do not find it.
        db.contatoInserirAtualisar("2003", "Ana Transferencia", "local")
        Try
            Using pbx As New Pbx("--user", "1001:senha")
                Dim f = Registra(pbx)
                LigaAtendida(f, pbx, "2002")

                Clique(f.btn_Transfer)
                Assert.Equal(0, f.pnl_transferir_contato.Left)
                f.txt_search_transferencia.Text = "Ana Transf"
                Dim cartao = f.pnl_contact_list_transferencia.Controls.OfType(Of ucContato)().Single()
                ' Index of the next PBX log line. The WaitLine and Linhas calls below look only
                ' from here on, so lines from setting up the call cannot match.
                Dim de = pbx.Lines.Count
                Clique(cartao.img_call)

                Assert.True(pbx.WaitLine("DTMF #", 10, de))
                ' The DTMF lines sent after the click, joined together: "*2", then the contact's
                ' number 2003, then "#".
                Assert.Equal("*22003#", String.Concat(Linhas(pbx, de, "DTMF ").Select(Function(l) l.Substring(5))))
                Assert.Equal("Completar", f.lbl_acao_transferir_busca.Text)

                ' Completing the transfer hangs up this leg with BYE and moves the transfer panel
                ' away.
                Clique(f.btn_transferir_contato)
                Assert.True(pbx.WaitLine("BYE 1001", 10, de))
                Assert.True(WaitFor(Function() f.pnl_transferir_contato.Left = -500))
            End Using
        Finally
            db.contatoDeletarContatoUnico("2003", "Ana Transferencia")
        End Try
    End Sub

    <Fact>
    Public Sub ConferenceJoinsTheTwoLinesAndSplitPutsThemOnHold()
        Using pbx As New Pbx("--user", "1001:senha")
            Dim f = Registra(pbx)
            LigaAtendida(f, pbx, "2002")
            Dim de = pbx.Lines.Count
            ' Starting a new call puts the first one on hold.
            Clique(f.btn_NewCall)
            Assert.True(pbx.WaitLine("HOLD 1001", 10, de))
            LigaAtendida(f, pbx, "2003")
            ' With two calls up, the button label offers "Conferencia".
            Assert.True(WaitFor(Function() f.lbl_addCall.Text = "Conferencia"))

            de = pbx.Lines.Count
            ' Joining resumes the held line, so both lines are UP, and the label switches to
            ' "Separar".
            Clique(f.btn_NewCall)
            Assert.Equal("Separar", f.lbl_addCall.Text)
            Assert.True(pbx.WaitLine("RESUME 1001", 10, de))
            Assert.Equal("UP UP", f._CallSessions(1).wn_get_session_state() & " " & f._CallSessions(2).wn_get_session_state())

            de = pbx.Lines.Count
            ' Splitting puts both lines on hold, giving two HOLD lines after de, and the label
            ' reads "Conferencia" again.
            Clique(f.btn_NewCall)
            Assert.Equal("Conferencia", f.lbl_addCall.Text)
            Assert.True(WaitFor(Function() Linhas(pbx, de, "HOLD 1001").Length = 2))
        End Using
    End Sub

    <Fact>
    Public Sub HangingUpOneOfTwoLinesFromTheDtmfPadShowsTheOtherCall()
        Using pbx As New Pbx("--user", "1001:senha")
            Dim f = Registra(pbx)
            LigaAtendida(f, pbx, "2002")
            Clique(f.btn_NewCall)
            LigaAtendida(f, pbx, "2003")
            Clique(f.btn_Keyboard)
            Dim de = pbx.Lines.Count

            ' Hangs up the current line from the DTMF pad. The other call stays, the in-call
            ' screen returns and the pad moves away.
            Clique(f.btn_desligar_dtmf)

            Assert.True(pbx.WaitLine("BYE 1001", 10, de))
            Assert.Equal(1, f.conta_linhas_em_uso())
            Assert.Equal(0, f.pnl_em_chamada.Left)
            Assert.Equal(-500, f.pnl_dtmf.Left)
        End Using
    End Sub

    <Fact>
    Public Sub ReferFromThePbxMovesTheLineToACallToTheNewNumber()
        Using pbx As New Pbx("--user", "1001:senha")
            Dim f = Registra(pbx)
            LigaAtendida(f, pbx, "2003")
            Dim antiga = f._CallSessions(1).getSessionId()
            Dim de = pbx.Lines.Count

            pbx.Send("refer 2002")

            Assert.True(pbx.WaitLine("INVITE 2002 from 1001", 10, de))
            Assert.True(pbx.WaitLine("REFER accepted by 1001", 10, de))
            Assert.True(pbx.WaitLine("BYE 1001", 10, de))
            Assert.NotEqual(antiga, f._CallSessions(1).getSessionId())
            Assert.Equal("UP", f._CallSessions(1).wn_get_session_state())
        End Using
    End Sub

    <Fact>
    Public Sub AnsweredCallIsRecordedAsAWavUnderTheDayFolder()
        ' Call recording is turned on into the test folder before the window starts.
        SOFTPHONE.My.Settings.record_call = True
        SOFTPHONE.My.Settings.record_call_path = pasta
        Using pbx As New Pbx("--user", "1001:senha")
            Dim f = Registra(pbx)
            pbx.Send("call 1001 5511999990000 Maria")
            Assert.True(WaitFor(Function() f.pnl_novo_atender.Left = 0))
            Clique(f.btn_atender)
            ' A one-second pause so the recording holds audio.
            WaitFor(Function() False, 1)
            Clique(f.btn_em_chamada_desligar)
            Assert.True(pbx.WaitLine("BYE 1001"))
        End Using

        ' Recordings go under the chosen path, in year, month and day folders for today.
        Dim dia = Path.Combine(pasta, Now.ToString("yyyy"), Now.ToString("MM"), Now.ToString("dd"))
        Dim wav = Directory.GetFiles(dia, "*.wav").Single()
        ' The file name starts with three two-digit time fields and the extension.
        Assert.Matches("^\d\d-\d\d-\d\d-1001", Path.GetFileName(wav))
        Dim bytes = File.ReadAllBytes(wav)
        Assert.Equal("RIFF", Text.Encoding.ASCII.GetString(bytes, 0, 4))
        ' The file must hold more than 8000 bytes of audio after the 44-byte header.
        Assert.True(bytes.Length > 8044)
        ' The data-size field at offset 40 equals the file length minus 44, so the header was
        ' completed when the recording stopped.
        Assert.Equal(bytes.Length - 44, BitConverter.ToInt32(bytes, 40))
    End Sub

    <Fact>
    Public Sub StatisticsDialCodeOpensTheWindowThatCountsTheCallsPackets()
        Using pbx As New Pbx("--user", "1001:senha")
            Dim f = Registra(pbx)
            Dim est = SOFTPHONE.My.MyProject.Forms.frm_estatisticas

            ' The dial code opens the statistics window and leaves the display empty.
            Disca(f, "#9#78187##")
            Assert.True(est.Visible)
            Assert.Equal("", f.lbl_display.Text)
            Assert.True(WaitFor(Function() est.lbl_sem_chamadas.Visible))

            LigaAtendida(f, pbx, "2002")
            ' Once a call is up, the packet count grows above zero, the no-call label hides and
            ' the jitter is shown in ms.
            Assert.True(WaitFor(Function() Val(est.txt_pacotes.Text) > 0))
            Assert.False(est.lbl_sem_chamadas.Visible)
            Assert.EndsWith("ms", est.txt_jitter.Text)
        End Using
    End Sub

    <Fact>
    Public Sub MediaplayerListsTheFolderAndPlaysTheFileIntoTheCall()
        ' Half a second of a 400 Hz tone, 8 kHz 16-bit mono.
        Dim amostras = Enumerable.Range(0, 4000).SelectMany(Function(i) BitConverter.GetBytes(CShort(8000 * Math.Sin(i * Math.PI / 10)))).ToArray()
        ' Writes a 44-byte WAV header by hand. The RIFF size is 36 plus the data length, and the
        ' 16-byte fmt chunk is PCM (1), mono (1), 8000 Hz, 16000 bytes/s (8000 × 2), block align
        ' 2, 16 bits. The samples are sin(i·π/10), a 20-sample period, so 8000 / 20 gives 400 Hz,
        ' and 4000 samples give half a second.
        Using w As New BinaryWriter(File.Create(Path.Combine(pasta, "aviso.wav")))
            w.Write(Text.Encoding.ASCII.GetBytes("RIFF")) : w.Write(36 + amostras.Length) : w.Write(Text.Encoding.ASCII.GetBytes("WAVEfmt "))
            w.Write(16) : w.Write(CShort(1)) : w.Write(CShort(1)) : w.Write(8000) : w.Write(16000) : w.Write(CShort(2)) : w.Write(CShort(16))
            w.Write(Text.Encoding.ASCII.GetBytes("data")) : w.Write(amostras.Length) : w.Write(amostras)
        End Using
        ' A file that is not a WAV must not appear in the list.
        File.WriteAllText(Path.Combine(pasta, "leia-me.txt"), "")
        SOFTPHONE.My.Settings.habilitar_mediaplayer = True
        SOFTPHONE.My.Settings.mediaplayer_path = pasta
        Using pbx As New Pbx("--user", "1001:senha")
            Dim f = Registra(pbx)
            LigaAtendida(f, pbx, "2002")

            ' With the media player enabled, its item is on the tray menu.
            Assert.Contains(mod_systray.mnu_media_player, mod_systray.MainMenu.Items.Cast(Of ToolStripItem)())
            mod_systray.mnu_media_player.PerformClick()
            Dim mp = SOFTPHONE.My.MyProject.Forms.frm_mediaplayer
            Assert.Equal({"aviso.wav"}, mp.lst_audios.Items.Cast(Of String)())
            mp.lst_audios.SelectedIndex = 0
            mp.cmd_play.PerformClick()

            Assert.True(WaitFor(Function() f.lbl_message.Text.EndsWith("aviso.wav end on line: 1"), 5))
        End Using
    End Sub

    <Fact>
    Public Sub DoNotDisturbFromTheTrayRefusesIncomingCalls()
        Using pbx As New Pbx("--user", "1001:senha")
            Dim f = Registra(pbx)
            mod_systray.mnudnd.PerformClick()
            ' The tray item shows the "on" image once do-not-disturb is active.
            Assert.Same(f.img_lib_menu_item_on.Image, mod_systray.mnudnd.Image)

            Dim de = pbx.Lines.Count
            pbx.Send("call 1001 5511999990000 Maria")

            ' With do-not-disturb on, the call is refused with 486 and the incoming screen never
            ' comes up.
            Assert.True(pbx.WaitLine("REJECTED 486 1001", 10, de))
            Assert.Equal(-500, f.pnl_novo_atender.Left)
        End Using
    End Sub

    <Fact>
    Public Sub ForwardingFromTheTrayRedirectsCallsUntilItIsTurnedOff()
        Using pbx As New Pbx("--user", "1001:senha")
            Dim f = Registra(pbx)
            Dim dialogo = SOFTPHONE.My.MyProject.Forms.frm_transfer
            ' The tray opens the forwarding dialog modally: it is filled in as the user would.
            NoDialogo(dialogo, Sub()
                                   ' Forwarding destination typed into the modal dialog, then
                                   ' confirmed.
                                   dialogo.txt_destino.Text = "2002"
                                   dialogo.cmd_ok.PerformClick()
                               End Sub, Sub() mod_systray.mnucwf.PerformClick())
            ' The dialog is labelled "Desvio" for forwarding.
            Assert.Equal("Desvio", dialogo.lbl_acao.Text)
            Assert.Same(f.img_lib_menu_item_on.Image, mod_systray.mnucwf.Image)

            Dim de = pbx.Lines.Count
            pbx.Send("call 1001 5511999990000 Maria")
            ' The incoming call is redirected with 302 to 2002 and never shows the incoming
            ' screen.
            Assert.True(pbx.WaitLine("REDIRECTED 302 1001 to 2002", 10, de))
            Assert.Equal(-500, f.pnl_novo_atender.Left)

            ' A second click on the active item turns forwarding off; no dialog is handled here.
            mod_systray.mnucwf.PerformClick()
            de = pbx.Lines.Count
            pbx.Send("call 1001 5511999990000 Maria")
            ' Without forwarding, the next call rings and the incoming screen comes up.
            Assert.True(pbx.WaitLine("RINGING 1001", 10, de))
            Assert.True(WaitFor(Function() f.pnl_novo_atender.Left = 0))
        End Using
    End Sub
End Class
