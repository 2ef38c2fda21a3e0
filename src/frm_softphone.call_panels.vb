' Drives the softphone's call screens: the keypad that sends DTMF tones, the panels for incoming,
' outgoing and active calls, transfer and conference, and the tab menu. It also has timers that
' watch the number of audio devices, run registration checks and start the update and contact
' import. Panels are shown by moving them to Left = 0 and hidden by moving them to Left = -500, so
' most handlers just swap these positions. Flags shared across handlers (is_sending_dtmf,
' is_tranfering, is_config_contact and others) decide where typed digits go and which keys are
' handled. Line lookups scan _CallSessions from LINE_BASE to MAX_LINES and compare each state
' string exactly.
Imports System.ComponentModel
Imports System.Threading
Imports System.Text
Partial Public Class frm_softphone

    ''' <summary>
    ''' Sends one keypad key as an RFC 2833 DTMF event on the current line's session. Digits map to
    ''' their own value, and "*" and "#" map to the RFC 2833 events 10 and 11. Every key uses the
    ''' same fixed arguments. A code outside these twelve sends nothing but is still appended to the
    ''' on-screen text below.
    ''' </summary>
    Public Sub send_dtmf(codigo As String)

        Select Case codigo
            Case "1"
                _sdkLib.sendDtmf(_CallSessions(_CurrentlyLine).getSessionId(), PortSIP.DTMF_METHOD.DTMF_RFC2833, 1, 160, True)
            Case "2"
                _sdkLib.sendDtmf(_CallSessions(_CurrentlyLine).getSessionId(), PortSIP.DTMF_METHOD.DTMF_RFC2833, 2, 160, True)
            Case "3"
                _sdkLib.sendDtmf(_CallSessions(_CurrentlyLine).getSessionId(), PortSIP.DTMF_METHOD.DTMF_RFC2833, 3, 160, True)
            Case "4"
                _sdkLib.sendDtmf(_CallSessions(_CurrentlyLine).getSessionId(), PortSIP.DTMF_METHOD.DTMF_RFC2833, 4, 160, True)
            Case "5"
                _sdkLib.sendDtmf(_CallSessions(_CurrentlyLine).getSessionId(), PortSIP.DTMF_METHOD.DTMF_RFC2833, 5, 160, True)
            Case "6"
                _sdkLib.sendDtmf(_CallSessions(_CurrentlyLine).getSessionId(), PortSIP.DTMF_METHOD.DTMF_RFC2833, 6, 160, True)
            Case "7"
                _sdkLib.sendDtmf(_CallSessions(_CurrentlyLine).getSessionId(), PortSIP.DTMF_METHOD.DTMF_RFC2833, 7, 160, True)
            Case "8"
                _sdkLib.sendDtmf(_CallSessions(_CurrentlyLine).getSessionId(), PortSIP.DTMF_METHOD.DTMF_RFC2833, 8, 160, True)
            Case "9"
                _sdkLib.sendDtmf(_CallSessions(_CurrentlyLine).getSessionId(), PortSIP.DTMF_METHOD.DTMF_RFC2833, 9, 160, True)
            Case "0"
                _sdkLib.sendDtmf(_CallSessions(_CurrentlyLine).getSessionId(), PortSIP.DTMF_METHOD.DTMF_RFC2833, 0, 160, True)
            Case "*"
                _sdkLib.sendDtmf(_CallSessions(_CurrentlyLine).getSessionId(), PortSIP.DTMF_METHOD.DTMF_RFC2833, 10, 160, True)
            Case "#"
                _sdkLib.sendDtmf(_CallSessions(_CurrentlyLine).getSessionId(), PortSIP.DTMF_METHOD.DTMF_RFC2833, 11, 160, True)
        End Select

        ' The echo goes to the DTMF label when the keypad panel is open. During a transfer it goes
        ' to the destination box instead. In every other case it goes to the DTMF label.
        If is_sending_dtmf Then
            lbl_dtmf.Text = lbl_dtmf.Text + codigo
        Else
            If is_tranfering Then
                txt_destino_transferir.Text = txt_destino_transferir.Text + codigo
            Else
                lbl_dtmf.Text = lbl_dtmf.Text + codigo
            End If
        End If

    End Sub


    ''' <summary>
    ''' Routes audio to the headset devices or the speakerphone devices, depending on
    ''' APP_AUDIO_MODE, and then logs the SDK result.
    ''' </summary>
    Sub set_audio_mode()

        ' Pumps pending window messages and pauses 50 ms on the UI thread before the device
        ' switch.
        Application.DoEvents()
        Thread.Sleep(50)
        Console.WriteLine(" set audio mode")

        Dim iRet As Integer
        Dim speaker_id As Integer = 0
        Dim mic_id As Integer = 0

        ' Any mode other than "Headset" falls to the speakerphone pair. The stored settings are
        ' one higher than the ids passed to the SDK, so a stored value of 1 becomes device id 0.
        If APP_AUDIO_MODE = "Headset" Then
            mic_id = My.Settings.audio_device_mic - 1
            speaker_id = My.Settings.audio_device_speaker - 1
            lbl_audio_mode.Text = "Fone"
        Else
            mic_id = My.Settings.audio_device_speaker_mic - 1
            speaker_id = My.Settings.audio_device_speaker_speaker - 1
            lbl_audio_mode.Text = "Viva Voz"
        End If

        iRet = _sdkLib.setAudioDeviceId(mic_id, speaker_id)
        Console.WriteLine(" set audio mode" + iRet.ToString())

        Dim log_message As String = "Setando modo de audio: " + iRet.ToString()
        add_debug_log(log_message, 0)
        log_message = "Id Microphone: " + mic_id.ToString()
        add_debug_log(log_message, 0)
        log_message = "Id Autofalante: " + speaker_id.ToString()
        add_debug_log(log_message, 0)

    End Sub


    ''' <summary>
    ''' Polls the SDK device counts, alternating between two states. When a count differs from the
    ''' stored total, every audio device list is refreshed, a change popup is shown, the interval is
    ''' raised to 5 s and the flag is set. On the next tick the popup form is hidden, the interval
    ''' goes back to 1 s and the flag is cleared. No count is checked on that tick.
    ''' </summary>
    Private Sub tmr_hardware_monitor_Tick(sender As Object, e As EventArgs) Handles tmr_hardware_monitor.Tick


        If show_change_hardware_form = True Then
            tmr_hardware_monitor.Interval = 1000
            show_change_hardware_form = False
            frm_change_audio_devices.Hide()
        Else

            ' Playout devices are checked first. The Return skips the recording check on that
            ' tick, so a microphone change is only noticed on a later tick.
            Dim num_speaker_device As Integer = _sdkLib.getNumOfPlayoutDevices()

            If num_speaker_device <> total_speaker_devices Then

                tmr_hardware_monitor.Interval = 5000
                update_device_list()
                show_change_hardware_form = True
                frm_audio_mode.update_audio_devices()
                frm_settings.update_audio_devices()
                frm_basic_settings.update_audio_devices()
                update_panel_audio_devices()
                show_change_hardware_popup()
                Return

            End If


            Dim num_mic_device As Integer = _sdkLib.getNumOfRecordingDevices()
            ' Same handling as the speaker branch, except that the popup is shown before the other
            ' forms refresh their device lists.
            If num_mic_device <> total_mic_devices Then

                tmr_hardware_monitor.Interval = 5000
                update_device_list()
                show_change_hardware_form = True
                show_change_hardware_popup()
                frm_audio_mode.update_audio_devices()
                frm_settings.update_audio_devices()
                frm_basic_settings.update_audio_devices()
                update_panel_audio_devices()
                Return

            End If

        End If

    End Sub

    ''' <summary>
    ''' Handles copy and paste of the dial display. Both keys are ignored while is_config_contact is
    ''' set, which holds on the contacts and settings tabs. Modifiers must equal Control exactly, so
    ''' Ctrl+Shift+V matches neither branch.
    ''' </summary>
    Private Sub frm_softphone_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If is_config_contact = True Then Return

        If e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.V Then

            ' Clipboard.GetText gives an empty string when there is no text. The filter then
            ' returns empty, but the display is still cleared.
            Dim valor As String = Clipboard.GetText()
            valor = limpa_string_clip_board(valor)
            softphone_clean_display()
            lbl_display.Text = lbl_display.Text + valor
        ElseIf e.Modifiers = Keys.Control AndAlso e.KeyCode = Keys.C Then
            Dim valor As String = lbl_display.Text
            ' Clipboard.SetText rejects an empty string, so an empty display is never copied.
            If valor <> "" Then Clipboard.SetText(valor)
        End If

    End Sub

    ''' <summary>
    ''' Keeps only the characters that IsNumeric accepts one at a time, so "abc123x" becomes "123".
    ''' Characters are tested one by one, so separators such as "." or "," are not kept as part of a
    ''' number.
    ''' </summary>
    Function limpa_string_clip_board(value As String) As String
        Dim builder As StringBuilder = New StringBuilder()


        For i As Integer = 0 To value.Length - 1
            If IsNumeric(value(i)) = True Then

                builder.Append(value(i))

            End If
        Next


        Return builder.ToString()
    End Function

    Private Sub img_backspace_Click(sender As Object, e As EventArgs) Handles img_backspace.Click
        backspace_display()
    End Sub

    ''' <summary>
    ''' If a move happens while the form is maximized, the form is restored to normal size, so it
    ''' never stays maximized.
    ''' </summary>
    Private Sub frm_softphone_Move(sender As Object, e As EventArgs) Handles Me.Move

        If Me.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Normal
        End If

    End Sub

    ''' <summary>
    ''' Starts (True) or stops (False) recording the current line. When the record_call setting is
    ''' off, the flag is forced to False and nothing is sent to the SDK. A request that equals the
    ''' current is_reconrding_call state does nothing.
    ''' </summary>
    Sub start_stop_recording_call(comando As Boolean)

        If My.Settings.record_call = False Then
            is_reconrding_call = False
            Return
        End If

        If comando = is_reconrding_call Then Return


        If comando Then
            Dim recording_path As String
            ' A blank configured path falls back to get_audio_record_path().
            If My.Settings.record_call_path.Trim() = "" Then
                recording_path = get_audio_record_path()
            Else
                recording_path = My.Settings.record_call_path
            End If

            ' Recordings go under base\yyyy\MM\dd. The file name is the time plus the SIP user, so
            ' at 14:05:09 with username 1001 the name is "14-05-09-1001".
            recording_path = recording_path + "\" + DateTime.Now.ToString("yyyy") + "\" + DateTime.Now.ToString("MM") + "\" + DateTime.Now.ToString("dd")
            create_record_path(recording_path)
            Dim call_record_filename As String
            call_record_filename = DateTime.Now.ToString("HH-mm-ss") + "-" + My.Settings.sip_username

            Dim audio_file_format As PortSIP.AUDIO_RECORDING_FILEFORMAT = PortSIP.AUDIO_RECORDING_FILEFORMAT.FILEFORMAT_WAVE

            Dim record_result As Integer = _sdkLib.startRecord(_CallSessions(_CurrentlyLine).getSessionId(), recording_path, call_record_filename, True, audio_file_format, PortSIP.RECORD_MODE.RECORD_BOTH, PortSIP.VIDEOCODEC_TYPE.VIDEO_CODEC_H264, PortSIP.RECORD_MODE.RECORD_RECV)

            ' The SDK returns 0 on success. Any other value is only logged at level 3, and the
            ' call continues unrecorded.
            If record_result <> 0 Then

                add_sip_log("Erro ao iniciar gravação", 3)

            End If
        Else

            _sdkLib.stopRecord(_CallSessions(_CurrentlyLine).getSessionId())

        End If

    End Sub

    ''' <summary>
    ''' On each tick the registration attempt is checked first, then failover.
    ''' </summary>
    Private Sub Tmr_register_track_Tick(sender As Object, e As EventArgs) Handles tmr_register_track.Tick

        mdl_controle_registro.checa_tentativa_registro()
        mdl_controle_registro.checa_fail_over()


    End Sub

    ''' <summary>
    ''' Uses delay_sf_update_contatos as a tick counter that grows by one on every tick. At count 5
    ''' the update check runs once, guarded by update_checked. At count 10 the timer disables itself
    ''' and the contact import may run.
    ''' </summary>
    Private Sub Tmr_update_contatos_Tick(sender As Object, e As EventArgs) Handles tmr_update_contatos.Tick

        If delay_sf_update_contatos = 5 Then

            If update_checked = False Then
                update_checked = True
                check_update_softphone()
            End If
        End If

        If delay_sf_update_contatos = 10 Then
            tmr_update_contatos.Enabled = False
            ' The import needs both the import flag and a non-blank agenda URL. "And" evaluates
            ' both operands.
            If My.Settings.importar_contatos_callbox = True And My.Settings.url_callbox_agenda.Trim() <> "" Then


                Me.Invoke(New MethodInvoker(Sub()
                                                sf_check_conatos()
                                            End Sub))

            End If
        End If


        delay_sf_update_contatos = delay_sf_update_contatos + 1

    End Sub

    ''' <summary>
    ''' Unregisters from SIP and removes the tray icon. The bare End then stops the whole process at
    ''' once, so nothing after it, and no further closing logic, runs.
    ''' </summary>
    Private Sub frm_softphone_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing

        Dim ret As Boolean = unregister_sofphone()

        sysTrayEnd()
        End

    End Sub


    ''' <summary>
    ''' Starts a window drag on the extension label by storing the cursor's offset from the form's
    ''' top-left corner. With the cursor at (500,300) and the form at (400,250), the offset is
    ''' (100,50).
    ''' </summary>
    Private Sub lbl_ramal_MouseDown(sender As Object, e As MouseEventArgs) Handles lbl_ramal.MouseDown

        drag_from = True
        mousex_from = Windows.Forms.Cursor.Position.X - Me.Left
        mousey_from = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub lbl_ramal_MouseMove(sender As Object, e As MouseEventArgs) Handles lbl_ramal.MouseMove

        ' Continuing that example, moving the cursor to (600,320) places the form at (500,270), so
        ' the grab point stays under the cursor.
        If Not drag_from Then Return

        Me.Top = Windows.Forms.Cursor.Position.Y - mousey_from
        Me.Left = Windows.Forms.Cursor.Position.X - mousex_from

    End Sub

    Private Sub lbl_ramal_MouseUp(sender As Object, e As MouseEventArgs) Handles lbl_ramal.MouseUp
        drag_from = False
    End Sub

    ''' <summary>
    ''' With an empty display, the first click only fills in the last dialed number without dialing.
    ''' A second click then dials it.
    ''' </summary>
    Private Sub img_novo_chamar_Click(sender As Object, e As EventArgs) Handles img_novo_chamar.Click

        If lbl_display.Text = "" Then
            If redial_history <> "" Then lbl_display.Text = redial_history
        Else
            softphone_chamar(False)
        End If

    End Sub

    Private Sub btn_desligar_Click(sender As Object, e As EventArgs) Handles btn_desligar.Click
        ' rejeita ligacao
        softphone_rejeitar()
        ' Hides the incoming-call panel once the call is rejected.
        pnl_novo_atender.Left = -500

    End Sub

    Private Sub btn_atender_Click(sender As Object, e As EventArgs) Handles btn_atender.Click

        ' atende ligacao
        softphone_seleciona_linha(pega_primeira_linha_tocando, False)
        Dim total_linhas As Integer = conta_linhas_em_uso()
        softphone_atender(False)
        pnl_novo_atender.Left = -500

    End Sub

    ''' <summary>
    ''' Cancels an outgoing call. Clearing dial_after_init stops any pending automatic dial. If
    ''' other lines are still in use, the in-call panel comes back before the calling panel is
    ''' hidden.
    ''' </summary>
    Private Sub btn_chamando_desligar_Click(sender As Object, e As EventArgs) Handles btn_chamando_desligar.Click
        dial_after_init = ""
        softphone_desligar()
        Dim total_linhas As Integer = conta_linhas_em_uso()
        If total_linhas > 0 Then
            pnl_em_chamada.Left = 0
            pnl_em_chamada.BringToFront()


        End If

        pnl_chamando.Left = -500


    End Sub

    Private Sub btn_em_chamada_desligar_Click(sender As Object, e As EventArgs) Handles btn_em_chamada_desligar.Click

        ' The count is taken before hanging up. A count below 2 means this was the only call, so
        ' the panel is hidden and the pause button goes back to its hold image. With 2 calls the
        ' panel stays.
        Dim total_linhas As Integer = conta_linhas_em_uso()

        softphone_desligar()

        If total_linhas < 2 Then
            pnl_em_chamada.Left = -500
            btn_pause.Image = img_espera.Image
        End If


    End Sub

    ''' <summary>
    ''' The same hover handler serves all six in-call buttons by casting sender to PictureBox. The
    ''' keypad version below casts to Button instead, so each handler must only be attached to
    ''' controls of that type.
    ''' </summary>
    Private Sub mouse_over(sender As Object, e As EventArgs) Handles btn_auto_falante.MouseEnter, btn_Mute.MouseEnter, btn_pause.MouseEnter, btn_Keyboard.MouseEnter, btn_Transfer.MouseEnter, btn_NewCall.MouseEnter

        Dim bt As PictureBox = sender
        bt.BackgroundImage = img_lib_background_tela_chamada_over.BackgroundImage
    End Sub

    Private Sub mouse_leave(sender As Object, e As EventArgs) Handles btn_auto_falante.MouseLeave, btn_Mute.MouseLeave, btn_pause.MouseLeave, btn_Keyboard.MouseLeave, btn_Transfer.MouseLeave, btn_NewCall.MouseLeave

        Dim bt As PictureBox = sender
        bt.BackgroundImage = img_lib_background_tela_chamada_idle.BackgroundImage
    End Sub

    Private Sub dtmf_mouse_over(sender As Object, e As EventArgs) Handles bt_1.MouseEnter, bt_2.MouseEnter, bt_3.MouseEnter, bt_4.MouseEnter, bt_5.MouseEnter, bt_6.MouseEnter, bt_7.MouseEnter, bt_8.MouseEnter,
        bt_9.MouseEnter, bt_10.MouseEnter, bt_0.MouseEnter, bt_11.MouseEnter

        Dim bt As Button = sender
        bt.BackgroundImage = img_lib_background_tela_chamada_over.BackgroundImage

    End Sub

    Private Sub dtmf_mouse_leave(sender As Object, e As EventArgs) Handles bt_1.MouseLeave, bt_2.MouseLeave, bt_3.MouseLeave, bt_4.MouseLeave, bt_5.MouseLeave, bt_6.MouseLeave, bt_7.MouseLeave, bt_8.MouseLeave,
        bt_9.MouseLeave, bt_10.MouseLeave, bt_0.MouseLeave, bt_11.MouseLeave


        Dim bt As Button = sender
        bt.BackgroundImage = img_lib_background_tela_chamada_idle.BackgroundImage
    End Sub

    ''' <summary>
    ''' Counts lines that are ringing, up or on hold. The range LINE_BASE To MAX_LINES is inclusive.
    ''' The states are exact, case-sensitive strings, including the spelling "INCOMMING".
    ''' </summary>
    Function conta_linhas_em_uso() As Integer

        Dim total As Integer = 0
        For i = LINE_BASE To MAX_LINES
            Dim session_state As String = _CallSessions(i).wn_get_session_state()

            If session_state = "INCOMMING" Or session_state = "UP" Or session_state = "HOLD" Then

                total = total + 1

            End If

        Next
        Return total
    End Function

    ''' <summary>
    ''' Same scan, counting only lines in the "UP" state.
    ''' </summary>
    Function conta_linhas_up() As Integer

        Dim total As Integer = 0

        For i = LINE_BASE To MAX_LINES

            Dim session_state As String = _CallSessions(i).wn_get_session_state()

            If session_state = "UP" Then

                total = total + 1

            End If

        Next
        Return total

    End Function

    ''' <summary>
    ''' Same scan, counting only held lines.
    ''' </summary>
    Function conta_linhas_hold() As Integer

        Dim total As Integer = 0

        For i = LINE_BASE To MAX_LINES



            Dim session_state As String = _CallSessions(i).wn_get_session_state()

            If session_state = "HOLD" Then

                total = total + 1

            End If

        Next
        Return total
    End Function

    ''' <summary>
    ''' Same scan, counting only ringing lines.
    ''' </summary>
    Function conta_linhas_em_entrada() As Integer

        Dim total As Integer = 0

        For i = LINE_BASE To MAX_LINES

            Dim session_state As String = _CallSessions(i).wn_get_session_state()

            If session_state = "INCOMMING" Then

                total = total + 1

            End If

        Next

        Return total
    End Function

    ''' <summary>
    ''' Hangs up from the keypad panel. The line count is taken before the hangup, so with 2 or more
    ''' calls the in-call panel is shown again for the remaining line.
    ''' </summary>
    Private Sub btn_desligar_dtmf_Click(sender As Object, e As EventArgs) Handles btn_desligar_dtmf.Click

        is_sending_dtmf = False

        Dim total_linhas As Integer = conta_linhas_em_uso()

        softphone_desligar()

        If total_linhas < 2 Then
            pnl_em_chamada.Left = -500
        Else
            pnl_em_chamada.Left = 0
        End If

        pnl_dtmf.Left = -500

    End Sub

    ''' <summary>
    ''' Opens the keypad panel. Setting is_sending_dtmf makes send_dtmf echo digits to lbl_dtmf even
    ''' during a transfer.
    ''' </summary>
    Private Sub btn_Keyboard_Click(sender As Object, e As EventArgs) Handles btn_Keyboard.Click
        is_sending_dtmf = True
        lbl_dtmf.Text = ""
        pnl_dtmf.Top = 0
        pnl_dtmf.Left = 0
        pnl_em_chamada.Left = -500
        pnl_dtmf.BringToFront()


    End Sub

    ''' <summary>
    ''' Closes the keypad and returns to the in-call panel. The flag and the label are reset so the
    ''' next keypad session starts empty.
    ''' </summary>
    Private Sub bt_Ocultar_Click(sender As Object, e As EventArgs) Handles bt_Ocultar.Click
        is_sending_dtmf = False
        pnl_em_chamada.Top = 0
        pnl_em_chamada.Left = 0
        pnl_em_chamada.BringToFront()
        pnl_dtmf.Left = -500
        lbl_dtmf.Text = ""
    End Sub

    Private Sub bt_1_Click(sender As Object, e As EventArgs) Handles bt_1.Click
        send_dtmf("1")
    End Sub

    Private Sub bt_2_Click(sender As Object, e As EventArgs) Handles bt_2.Click
        send_dtmf("2")
    End Sub

    Private Sub bt_3_Click(sender As Object, e As EventArgs) Handles bt_3.Click
        send_dtmf("3")
    End Sub

    Private Sub bt_4_Click(sender As Object, e As EventArgs) Handles bt_4.Click
        send_dtmf("4")
    End Sub

    Private Sub bt_5_Click(sender As Object, e As EventArgs) Handles bt_5.Click
        send_dtmf("5")
    End Sub

    Private Sub bt_6_Click(sender As Object, e As EventArgs) Handles bt_6.Click
        send_dtmf("6")
    End Sub

    Private Sub bt_7_Click(sender As Object, e As EventArgs) Handles bt_7.Click
        send_dtmf("7")
    End Sub

    Private Sub bt_8_Click(sender As Object, e As EventArgs) Handles bt_8.Click
        send_dtmf("8")
    End Sub

    Private Sub bt_9_Click(sender As Object, e As EventArgs) Handles bt_9.Click
        send_dtmf("9")
    End Sub

    ''' <summary>
    ''' bt_10 is the "*" key and bt_11 below is the "#" key.
    ''' </summary>
    Private Sub bt_10_Click(sender As Object, e As EventArgs) Handles bt_10.Click
        send_dtmf("*")
    End Sub

    Private Sub bt_0_Click(sender As Object, e As EventArgs) Handles bt_0.Click
        send_dtmf("0")
    End Sub

    Private Sub bt_11_Click(sender As Object, e As EventArgs) Handles bt_11.Click
        send_dtmf("#")
    End Sub

    ''' <summary>
    ''' The label text selects the action: "Espera" puts the current call on hold. Any other text
    ''' switches to the first held line, unless a conference is active, in which case the click does
    ''' nothing.
    ''' </summary>
    Private Sub btn_pause_Click(sender As Object, e As EventArgs) Handles btn_pause.Click


        If lbl_wait_or_switch.Text = "Espera" Then
            softphone_espera()
        Else
            If CALL_CONFERENCE = False Then
                softphone_seleciona_linha(pega_primeira_linha_espera(), False)

            End If
        End If
    End Sub

    Private Sub btn_Mute_Click(sender As Object, e As EventArgs) Handles btn_Mute.Click

        softphone_mute(True, False)

    End Sub

    ''' <summary>
    ''' The transfer flag is cleared before the "*" is sent, so that key is echoed to the DTMF label
    ''' and not to the destination box, which is emptied next.
    ''' </summary>
    Private Sub btn_cancelar_transferencia_Click(sender As Object, e As EventArgs) Handles btn_cancelar_transferencia.Click

        is_tranfering = False
        send_dtmf("*")
        txt_destino_transferir.Text = ""
        pnl_transferir.Left = -500
        pnl_transferir_contato.Left = -500

    End Sub

    ''' <summary>
    ''' Enters transfer mode. While is_tranfering is set and the keypad panel is closed, keypad
    ''' digits fill txt_destino_transferir. The contact search opens with an empty filter and the
    ''' search box gets focus.
    ''' </summary>
    Private Sub btn_Transfer_Click(sender As Object, e As EventArgs) Handles btn_Transfer.Click

        is_tranfering = True
        lbl_acao_transferir.Text = "Transferir"
        lbl_acao_transferir_busca.Text = "Transferir"

        buscar_contatos_transferencia("")

        txt_destino_transferir.Text = ""

        txt_search_transferencia.Text = ""
        txt_search_transferencia.Focus()
        pnl_transferir_contato.Top = 0
        pnl_transferir_contato.Left = 0
        pnl_transferir_contato.BringToFront()

    End Sub


    ''' <summary>
    ''' Sends the key sequence "*", "2", waits 2 s, then sends each character of destino and ends
    ''' with "#". The sleep blocks the UI thread, so DoEvents runs before and after it to handle
    ''' pending messages. Characters that are not keypad keys are skipped by send_dtmf, though they
    ''' are still echoed.
    ''' </summary>
    Sub transferir_ligacao(destino As String)

        send_dtmf("*")
        send_dtmf("2")

        Application.DoEvents()
        Thread.Sleep(2000)
        Application.DoEvents()

        For Each c In destino
            send_dtmf(c.ToString())
        Next
        send_dtmf("#")


    End Sub

    ''' <summary>
    ''' Works as a two-step button. The first click, while the label reads "Transferir", relabels it
    ''' "Completar" and sends the transfer sequence. A later click hangs up. The flag is cleared
    ''' first, so the digits sent during the transfer are not echoed into the destination box.
    ''' </summary>
    Private Sub btn_transferir_Click(sender As Object, e As EventArgs) Handles btn_transferir.Click

        is_tranfering = False

        If lbl_acao_transferir.Text = "Transferir" Then

            lbl_acao_transferir.Text = "Completar"
            transferir_ligacao(txt_destino_transferir.Text)

        Else

            softphone_desligar()

        End If

    End Sub

    Private Sub btn_NewCall_Click(sender As Object, e As EventArgs) Handles btn_NewCall.Click


        If lbl_addCall.Text = "Nova Ligação" Then
            is_adding_call = True
            lbl_voltar_chamada.Visible = True
            lbl_voltar_chamada.BringToFront()
            pnl_em_chamada.Left = -500
            lbl_display.Text = ""
            seleciona_linha_livre()


        Else

            ' conferencia
            If CALL_CONFERENCE = False Then
                lbl_addCall.Text = "Separar"
                btn_NewCall.Image = img_split_conf.Image
                cria_conferencia()
            Else
                lbl_addCall.Text = "Conferencia"
                btn_NewCall.Image = img_lib_call_conference.Image
                finaliza_conferencia()
                Application.DoEvents()
                Thread.Sleep(500)
                CALL_CONFERENCE = False
                softphone_seleciona_linha(1, False)

            End If

        End If

    End Sub

    ''' <summary>
    ''' Leaves add-call mode, shows the in-call panel again, selects the first busy line and returns
    ''' to the keypad tab.
    ''' </summary>
    Private Sub lbl_voltar_chamada_Click(sender As Object, e As EventArgs) Handles lbl_voltar_chamada.Click
        lbl_voltar_chamada.Visible = False
        is_adding_call = False
        pnl_em_chamada.BringToFront()
        pnl_em_chamada.Left = 0
        softphone_seleciona_linha(pega_primeira_linha_ocupada(), False)
        mostrar_abas("teclado")

    End Sub

    ''' <summary>
    ''' Returns the loop index minus one for the first line that is ringing, up or on hold. A busy
    ''' entry at index 3 gives 2. When no line matches, it returns -1.
    ''' </summary>
    Function pega_primeira_linha_ocupada()

        For i = LINE_BASE To MAX_LINES

            Dim ret As String() = _CallSessions(i).wn_get_session()
            Dim session_state As String = _CallSessions(i).wn_get_session_state()

            If session_state = "INCOMMING" Or session_state = "UP" Or session_state = "HOLD" Then

                Return i - 1

            End If

        Next

        Return -1
    End Function

    ''' <summary>
    ''' Moves every call panel to the top and off-screen to the left, so none of them is visible.
    ''' </summary>
    Private Sub set_panel_inicial_state()
        pnl_novo_atender.Top = 0
        pnl_novo_atender.Left = -500
        pnl_em_chamada.Top = 0
        pnl_em_chamada.Left = -500
        pnl_dtmf.Top = 0
        pnl_dtmf.Left = -500
        pnl_chamando.Top = 0
        pnl_chamando.Left = -500
        pnl_transferir.Top = 0
        pnl_transferir.Left = -500
        pnl_transferir_contato.Top = 0
        pnl_transferir_contato.Left = -500

    End Sub

    ''' <summary>
    ''' After ringing stops, either resets the call UI when no line is in use, or selects the first
    ''' busy line so the screen follows the call that remains.
    ''' </summary>
    Private Sub parou_de_tocar()

        Dim total As Integer = conta_linhas_em_uso()

        If total = 0 Then

            pnl_novo_atender.Left = -500
            pnl_em_chamada.Left = -500
            pnl_dtmf.Left = -500
            pnl_chamando.Left = -500
            lbl_dtmf.Text = ""
            lbl_display.Text = ""


        Else

            softphone_seleciona_linha(pega_primeira_linha_ocupada(), False)

        End If


    End Sub

    ''' <summary>
    ''' Same lookup as pega_primeira_linha_ocupada, limited to ringing lines. It returns the index
    ''' minus one, or -1 when none is ringing.
    ''' </summary>
    Function pega_primeira_linha_tocando()

        For i = LINE_BASE To MAX_LINES

            Dim ret As String() = _CallSessions(i).wn_get_session()
            Dim session_state As String = _CallSessions(i).wn_get_session_state()

            If session_state = "INCOMMING" Then
                Return i - 1

            End If

        Next

        Return -1

    End Function

    ''' <summary>
    ''' Same lookup, limited to held lines.
    ''' </summary>
    Function pega_primeira_linha_espera()

        For i = LINE_BASE To MAX_LINES

            Dim ret As String() = _CallSessions(i).wn_get_session()
            Dim session_state As String = _CallSessions(i).wn_get_session_state()

            If session_state = "HOLD" Then
                Return i - 1

            End If

        Next

        Return -1

    End Function

    Private Sub btn_auto_falante_MouseUp(sender As Object, e As MouseEventArgs) Handles btn_auto_falante.MouseUp
        audioModeMenu.Show(btn_auto_falante, e.Location)
    End Sub

    ''' <summary>
    ''' Switches the main tab. When leaving the contacts or history tab, the flags are used to clear
    ''' that tab's controls. is_config_contact is set for contacts and settings, which disables the
    ''' paste and copy keys. An unknown tab name changes no panel.
    ''' </summary>
    Private Sub mostrar_abas(aba As String)


        Dim total_linhas_em_chamada As Integer = conta_linhas_em_uso()

        Select Case aba

            Case "teclado"

                main_historico.Left = -500
                pnl_config.Left = -500
                pnl_contatos.Left = -500
                If is_contatc_list = True Then pnl_contact_list.Controls.Clear()
                If is_history = True Then pnl_call_history.Controls.Clear()
                is_config_contact = False
                is_contatc_list = False
                txt_keep_focus.Focus()
                is_history = False
                If total_linhas_em_chamada > 0 Then lbl_voltar_chamada.BringToFront()
                btKeyboard.BackgroundImage = img_menu_selected_phone.BackgroundImage
                btHistory.BackgroundImage = img_menu_idle_history.BackgroundImage
                btContacts.BackgroundImage = img_menu_idle_contact.BackgroundImage
                btConfig.BackgroundImage = img_menu_idle_settings.BackgroundImage

            Case "historico"

                main_historico.Top = 58
                main_historico.Left = 0
                main_historico.BringToFront()
                pnl_config.Left = -500
                pnl_contatos.Left = -500
                If is_contatc_list = True Then pnl_contact_list.Controls.Clear()
                is_history = True
                is_config_contact = False
                is_contatc_list = False
                If total_linhas_em_chamada > 0 Then lbl_voltar_chamada.BringToFront()
                btKeyboard.BackgroundImage = img_menu_idle_phone.BackgroundImage
                btHistory.BackgroundImage = img_menu_selected_history.BackgroundImage
                btContacts.BackgroundImage = img_menu_idle_contact.BackgroundImage
                btConfig.BackgroundImage = img_menu_idle_settings.BackgroundImage
                buscar_historico("")

            Case "contatos"

                pnl_contatos.Left = 0

                pnl_contatos.BringToFront()
                main_historico.Left = -500
                pnl_config.Left = -500

                If is_history = True Then pnl_call_history.Controls.Clear()
                is_config_contact = True
                is_contatc_list = True
                is_history = False
                If total_linhas_em_chamada > 0 Then lbl_voltar_chamada.BringToFront()
                btKeyboard.BackgroundImage = img_menu_idle_phone.BackgroundImage
                btHistory.BackgroundImage = img_menu_idle_history.BackgroundImage
                btContacts.BackgroundImage = img_menu_selected_contact.BackgroundImage
                btConfig.BackgroundImage = img_menu_idle_settings.BackgroundImage
                buscar_contatos("")

            Case "configuracoes"

                ' Settings cannot be opened while any call is in use. The Return also skips the
                ' border reordering below.
                If total_linhas_em_chamada > 0 Then Return

                pnl_config.Left = 0
                pnl_config.BringToFront()
                main_historico.Left = -500
                btKeyboard.BackgroundImage = img_menu_idle_phone.BackgroundImage
                btHistory.BackgroundImage = img_menu_idle_history.BackgroundImage
                btContacts.BackgroundImage = img_menu_idle_contact.BackgroundImage
                btConfig.BackgroundImage = img_menu_selected_settings.BackgroundImage

                If is_contatc_list = True Then pnl_contact_list.Controls.Clear()
                If is_history = True Then pnl_call_history.Controls.Clear()
                is_config_contact = True
                is_contatc_list = False
                is_history = False


        End Select

        ' The border images are raised last so they stay on top of whichever panel was just
        ' brought to the front.
        img_borda_direita.BringToFront()


        img_borda_esquerda.BringToFront()
        img_borda_header.BringToFront()
        img_borda_logo.BringToFront()
        img_borda_menu.BringToFront()


    End Sub

End Class
