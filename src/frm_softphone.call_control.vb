' Runs the softphone's call lifecycle on top of the _sdkLib SIP object and the per-line
' _CallSessions array: dialing, answering, rejecting, hanging up, muting, selecting lines, and
' starting or stopping video. Most actions first check _SIPInited and, when sip_register is on,
' _SIPLogined, then write a state string (IDLE, SELECTED, INCOMMING, UP, HOLD) that the other
' methods here branch on. The tmr_session tick polls every line, rearranges panels and labels by
' how many lines are in use, and fills the call labels through update_display_status. Shared flags
' such as APP_MUTE_MIC, CALL_CONFERENCE, FORCE_UNHOLD and clean_display carry state from one call
' or tick to the next.
Imports System.Deployment.Application
Imports System.Threading
Imports System.IO.Path
Imports System.Media
Imports System.Management
Imports NAudio.Wave
Imports NAudio
Imports SOFTPHONE.PortSIP
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports Newtonsoft.Json.Linq

Partial Public Class frm_softphone

    ''' <summary>
    ''' When auto is True the mute argument is ignored and the stored APP_MUTE_MIC is toggled;
    ''' otherwise mute is taken as given. Muted means input scaling 0 and unmuted means 100. For
    ''' example, auto=True with APP_MUTE_MIC=True gives mute=False and volume 100.
    ''' </summary>
    Public Sub softphone_mute(ByVal auto As Boolean, ByVal mute As Boolean)

        Dim volume As Integer = 0
        If auto Then
            If APP_MUTE_MIC Then
                mute = False
                volume = 100
            Else
                mute = True
                volume = 0
            End If
        ElseIf Not mute Then
            volume = 100
        End If


        add_debug_log("MUTE : " & mute.ToString, 1)

        ' The flag is stored before the loop so later callers, such as softphone_desligar, see the
        ' new state.
        APP_MUTE_MIC = mute
        ' Only lines that are ringing, up or on hold get their input scaling changed; lines in any
        ' other state are skipped.
        For linha As Integer = LINE_BASE To MAX_LINES
            Dim this_session_state As String = _CallSessions(linha).wn_get_session_state()
            If this_session_state = "INCOMMING" Or
            this_session_state = "UP" Or
            this_session_state = "HOLD" Then
                _sdkLib.setChannelInputVolumeScaling(_CallSessions(linha).getSessionId(), volume)
            End If
        Next

        If mute Then
            btn_Mute.Image = img_mudo_ativo.Image
        Else
            btn_Mute.Image = img_mudo.Image
        End If



    End Sub


    ''' <summary>
    ''' Dials the display text on the current line after handling maintenance codes, registration,
    ''' redial and busy checks, then fills the line's session fields and shows the calling panel.
    ''' </summary>
    Public Sub softphone_chamar(video_chamada As Boolean)


        My.Computer.Audio.Stop()
        ' The integer zeros convert to False, so this is a non-auto unmute that puts every live
        ' line back to volume 100 before dialing.
        softphone_mute(0, 0)
        ' Fixed display codes open maintenance forms or turn on the video setting instead of
        ' dialing; the first three clear the display, the last leaves it as is.
        Select Case lbl_display.Text
            Case "#9#73887##"
                lbl_display.Text = ""
                frm_reset_settings.ShowDialog()
                Exit Sub
            Case "#9#78187##"
                show_log_form = True
                lbl_display.Text = ""
                frm_estatisticas.Show()
                frm_estatisticas.tmr_qualidade_chamada.Enabled = True

                Exit Sub
            Case "#9#33284##"
                show_log_form = True
                lbl_display.Text = ""
                frm_sip_log.Show()
                Exit Sub
            Case "#9#84336##"
                My.Settings.app_enable_video = True
                My.Settings.Save()
                Exit Sub

        End Select

        ' And binds tighter than Or, so this reads as: not initialized, or registration is
        ' required and not logged in.
        If _SIPInited = False Or
        My.Settings.sip_register = True And
        _SIPLogined = False Then
            add_sip_log("O ramal não encontra-se registrado", 0)
            Exit Sub
        End If

        If Not lbl_display.Text.Length > 0 Then
            add_sip_log("Informe o número", 0)
            Exit Sub
        End If

        ' After a finished or rejected call, the first press refills the display with
        ' redial_history and stops; the next press dials it. The four blocks cover both
        ' capitalizations of the two messages.
        If lbl_message.Text = "Chamada Finalizada" Then
            If redial_history <> "" Then
                lbl_display.Text = redial_history
                lbl_message.Text = ""
                Exit Sub
            End If
        End If

        If lbl_message.Text = "Chamada finalizada" Then
            If redial_history <> "" Then
                lbl_display.Text = redial_history
                lbl_message.Text = ""
                Exit Sub
            End If
        End If

        If lbl_message.Text = "Chamada Rejeitada" Then
            If redial_history <> "" Then
                lbl_display.Text = redial_history
                lbl_message.Text = ""
                Exit Sub
            End If
        End If

        If lbl_message.Text = "Chamada rejeitada" Then
            If redial_history <> "" Then
                lbl_display.Text = redial_history
                lbl_message.Text = ""
                Exit Sub
            End If
        End If


        ' The stripped copy is only for validation; the SDK dials the unmodified display text. For
        ' example, "+55*11" becomes "5511", passes IsNumeric, and "+55*11" is what gets dialed.
        Dim numero As String = lbl_display.Text

        numero = numero.Replace("*", "")
        numero = numero.Replace("#", "")
        numero = numero.Replace("+", "")
        If Not IsNumeric(numero) Then
            lbl_display.Text = ""
            add_sip_log("Informe o número", 0)
            Exit Sub
        End If

        ' Dialing the configured SIP username is ignored without a message.
        If lbl_display.Text = My.Settings.sip_username Then
            Exit Sub
        End If

        ' A line that already has a session or a ringing inbound call blocks dialing; an exception
        ' in the check is swallowed and dialing goes on.
        Try
            If _CallSessions(_CurrentlyLine).getSessionState = True Or
            _CallSessions(_CurrentlyLine).getRecvCallState = True Then
                add_sip_log("Linha ocupada", 0)
                Exit Sub
            End If
        Catch ex As Exception

        End Try

        Console.WriteLine(" softphone_chamar debug 04")
        Dim numero_tmp As String = lbl_display.Text
        ' History is written before the SDK call, so attempts that then fail are still recorded.
        add_call_history("EFETUADA", numero_tmp, numero_tmp)

        ' Codec lists are refreshed from settings each time, with the default audio codecs loaded
        ' if none are set.
        UpdateAudioCodecs()
        UpdateVideoCodecs()
        If _sdkLib.isAudioCodecEmpty() Then
            InitDefaultAudioCodecs()
        End If

        Dim send_sdp As Boolean = True
        If My.Settings.disable_dsp Then
            send_sdp = False
        End If

        ' The SDK returns the new session id; zero or negative means failure and the line's
        ' session is left untouched.
        Dim sessionId As Integer = _sdkLib.call(numero_tmp, send_sdp, video_chamada)
        If sessionId <= 0 Then
            add_sip_log("Erro", 0)
        Else
            ' The line is marked UP right away, before the remote side answers; the outgoing way
            ' is what update_display_status checks to show the dialed number.
            _CallSessions(_CurrentlyLine).setSessionId(sessionId)
            _CallSessions(_CurrentlyLine).setSessionState(True)
            _CallSessions(_CurrentlyLine).wn_set_session_state("UP")
            _CallSessions(_CurrentlyLine).wn_set_sessionCallDST(numero_tmp)
            _CallSessions(_CurrentlyLine).wn_set_sessionWay("outgoing")
            _CallSessions(_CurrentlyLine).wn_set_sessionCallStart(_getCallTimeStart())
            ' pega_nome_agenda returns the number itself when there is no contact, so only a real
            ' name is stored.
            Dim contact_name As String = pega_nome_agenda(numero_tmp)
            If contact_name <> numero_tmp Then
                _CallSessions(_CurrentlyLine).wn_set_sessionCallerIdName(contact_name)
            End If


            ' The new session starts at full volume, matching the unmute done at the start.
            _sdkLib.setChannelInputVolumeScaling(sessionId, 100)
            add_sip_log("Chamando...", 0)
            add_debug_log("Chamando " & numero_tmp, 0)

            lbl_voltar_chamada.Visible = False

            If is_adding_call Then
                is_adding_call = False
            End If
            lbl_chamando_numero.Text = numero_tmp

            ' Panels are shown by moving them to the origin and hidden elsewhere by setting Left
            ' to -500.
            pnl_chamando.BringToFront()
            pnl_chamando.Top = 0
            pnl_chamando.Left = 0


        End If


    End Sub


    ''' <summary>
    ''' Starts sending video on the current line only when video calls are enabled and the line has
    ''' a session or a ringing call; any exception is swallowed.
    ''' </summary>
    Public Sub softphone_enviar_video()
        Try
            If APP_VIDEO_CALL Then
                If (_CallSessions(_CurrentlyLine).getSessionState() = False And _CallSessions(_CurrentlyLine).getRecvCallState() = False) Then
                    Exit Sub
                End If

                ' The video form is shown and events are pumped before its panel handle is passed
                ' to the SDK as the remote video window.
                frm_video.Show()
                Application.DoEvents()

                ' Set the window for remote video
                _sdkLib.setRemoteVideoWindow(_CallSessions(_CurrentlyLine).getSessionId(), frm_video.remoteVideoPanel.Handle)
                Dim result As Integer = _sdkLib.sendVideo(_CallSessions(_CurrentlyLine).getSessionId(), True)
                ' A non-zero result means the SDK refused; the form is hidden again.
                If (result <> 0) Then
                    add_sip_log("Falha ao enviar video", 0)
                    frm_video.Hide()
                    Exit Sub
                End If


            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmd_hangup_Click(sender As Object, e As EventArgs)
        softphone_desligar()
    End Sub


    ''' <summary>
    ''' Each step has its own Try so a failure stopping the stream does not keep the video form from
    ''' being refreshed and hidden.
    ''' </summary>
    Public Sub softphone_parar_video()
        Try
            _sdkLib.sendVideo(_CallSessions(_CurrentlyLine).getSessionId(), False)

        Catch ex As Exception

        End Try

        Try
            frm_video.localVideoPanel.Refresh()

        Catch ex As Exception

        End Try

        Try
            frm_video.Hide()

        Catch ex As Exception

        End Try



    End Sub

    ''' <summary>
    ''' Ends the current line: a ringing inbound call is rejected, a live session is hung up, and
    ''' the panels are hidden or another busy line is selected.
    ''' </summary>
    Public Sub softphone_desligar()


        ' The video form and clean_display are set before the registration checks, so they happen
        ' even when SIP is not ready.
        frm_video.Hide()
        clean_display = True


        If Not _SIPInited Then
            Exit Sub
        End If
        If My.Settings.sip_register = True Then
            If Not _SIPLogined Then
                Exit Sub
            End If
        End If

        ' 486 is the SIP Busy Here status sent back to the caller.
        If _CallSessions(_CurrentlyLine).getRecvCallState() Then
            _sdkLib.rejectCall(_CallSessions(_CurrentlyLine).getSessionId(), 486)
            _CallSessions(_CurrentlyLine).reset()
            add_sip_log("Chamada Rejeitada", 0)
            hide_from_popup()
        Else
            If _CallSessions(_CurrentlyLine).getSessionState() Then
                _sdkLib.hangUp(_CallSessions(_CurrentlyLine).getSessionId())
                on_hangup()
                _CallSessions(_CurrentlyLine).reset()
                add_sip_log("Chamada Finalizada", 0)
                softphone_parar_video()
                hide_from_popup()
                ' Once the last active channel is gone, a muted mic is unmuted so the next call
                ' does not start muted.
                If APP_MUTE_MIC Then
                    If count_active_channels() < 1 Then
                        softphone_mute(False, False)
                    End If
                End If
            End If


            ' This tail runs whenever the line was not ringing, whether or not a session was hung
            ' up.
            lbl_display.Text = ""
            clean_display = True
            hide_from_popup()

            ' With no lines left in use, every call panel is pushed off-screen; otherwise the
            ' first busy line becomes current.
            If conta_linhas_em_uso() = 0 Then

                pnl_novo_atender.Left = -500

                pnl_em_chamada.Left = -500

                pnl_dtmf.Left = -500

                pnl_chamando.Left = -500


                lbl_dtmf.Text = ""
                lbl_display.Text = ""
            Else
                softphone_seleciona_linha(pega_primeira_linha_ocupada, False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Stamps last_change_idle_time while the current line is IDLE or SELECTED; tmr_session
    ''' measures its 30-second timeout from this stamp.
    ''' </summary>
    Public Sub softphone_idle_time_update()

        If _CallSessions(_CurrentlyLine).wn_get_session_state = "IDLE" Or
           _CallSessions(_CurrentlyLine).wn_get_session_state = "SELECTED" Then
            last_change_idle_time = Date.Now
        End If

    End Sub

    ''' <summary>
    ''' The state switch reads _CurrentlyLine after the combo selection and DoEvents, so it acts on
    ''' whatever line that selection leaves current. Ringing is answered audio-only, SELECTED is
    ''' cleared, and IDLE becomes SELECTED with an optional dial tone when ton is True.
    ''' </summary>
    Public Sub softphone_seleciona_linha(linha As Integer, ton As Boolean)
        softphone_idle_time_update()

        Try
            ComboBoxLines.SelectedIndex = linha
        Catch ex As Exception

        End Try
        add_debug_log("Linha: " & (linha + 1).ToString & " selecionada ", 0)
        Application.DoEvents()

        Select Case _CallSessions(_CurrentlyLine).wn_get_session_state()
            Case "INCOMMING"
                softphone_atender(False)
            Case "SELECTED"
                softphone_limpar()
            Case "IDLE"
                _CallSessions(_CurrentlyLine).wn_set_session_state("SELECTED")
                If ton Then
                    start_dial_tone()
                End If
        End Select
    End Sub

    Private Sub cmd_answer_Click(sender As Object, e As EventArgs)
        softphone_atender(False)
    End Sub


    ''' <summary>
    ''' Numbers longer than 7 characters are searched as mobile: "11987654321" gives is_mobile True,
    ''' "4020" gives False. Any exception or empty result returns the input, so callers compare the
    ''' result with the number to know whether a contact was found.
    ''' </summary>
    Public Function pega_nome_agenda(numero As String) As String
        Dim item_encontrado As String
        Dim is_mobile As Boolean = False
        If numero.Length > 7 Then
            is_mobile = True
        End If
        Try
            Dim db_contatos = New cls_local_data
            db_contatos.inicialize()

            item_encontrado = db_contatos.contatoBuscarAgenda(numero, is_mobile)
            db_contatos = Nothing
        Catch ex As Exception
            pega_nome_agenda = numero
            Exit Function
        End Try


        If item_encontrado = "" Then
            pega_nome_agenda = numero
            Exit Function
        End If

        pega_nome_agenda = item_encontrado

    End Function

    ''' <summary>
    ''' Shows the incoming-call panel with the contact name when one is found, storing that name on
    ''' the given line; otherwise the cleaned number is shown.
    ''' </summary>
    Public Sub softphone_nova_chamda(numero As String, nome As String, linha As Integer)

        numero = clean_caller_id(numero, "")
        Dim contact_name As String = pega_nome_agenda(numero)
        If contact_name = numero Then
            lbl_atender_nome.Text = numero
        Else
            _CallSessions(linha).wn_set_sessionCallerIdName(contact_name)
            lbl_atender_nome.Text = contact_name
        End If


        pnl_novo_atender.Top = 0
        pnl_novo_atender.Left = 0

        pnl_novo_atender.BringToFront()

    End Sub

    ''' <summary>
    ''' Answers the ringing call on the current line; video is dropped when the session has none.
    ''' </summary>
    Public Sub softphone_atender(video_chamadas As Boolean)
        If _SIPInited = False Then
            Exit Sub
        End If
        If My.Settings.sip_register = True Then
            If _SIPLogined = False Then
                Exit Sub
            End If
        End If

        If _CallSessions(_CurrentlyLine).getRecvCallState() = False Then
            add_sip_log("Não há chamada tocando na linha atual", 0)
            Exit Sub
        End If

        Dim have_video As Boolean = _CallSessions(_CurrentlyLine).getSessionVideo()
        If have_video = False Then video_chamadas = False
        ' Session state is set to UP before answerCall; a non-zero result resets the line and logs
        ' the SDK error text.
        _CallSessions(_CurrentlyLine).setRecvCallState(False)
        _CallSessions(_CurrentlyLine).setSessionState(True)
        _CallSessions(_CurrentlyLine).wn_set_session_state("UP")
        _sdkLib.setRemoteVideoWindow(_CallSessions(_CurrentlyLine).getSessionId(), frm_video.remoteVideoPanel.Handle)
        _CallSessions(_CurrentlyLine).wn_set_sessionCallStart(_getCallTimeStart())
        Try

            Dim result As Integer
            result = _sdkLib.answerCall(_CallSessions(_CurrentlyLine).getSessionId(), video_chamadas)

            If (result = 0) Then

                add_sip_log("Chamada Atendida", 0)
                pnl_em_chamada.Top = 0
                pnl_em_chamada.Left = 0
                pnl_em_chamada.BringToFront()

            Else
                _CallSessions(_CurrentlyLine).reset()
                add_sip_log(display_error_message(result), 0)

            End If

            ' Fields 1 and 2 of the session feed the history: when field 2 is non-blank the caller
            ' id is field 1 alone, otherwise it equals the combined display. History is added
            ' whether or not answerCall returned 0.
            Dim arr_call_session() As String = _CallSessions(_CurrentlyLine).wn_get_session
            Dim call_display As String = clean_caller_id(arr_call_session(1), arr_call_session(2))
            Dim caller_id As String

            If arr_call_session(2).Trim <> "" Then
                caller_id = clean_caller_id(arr_call_session(1), "")
            Else
                caller_id = call_display
            End If
            add_call_history("ATENDIDA", call_display, caller_id)


        Catch ex As Exception

        End Try

        ' Ringing sound and popup are stopped and the window is maximized even if the answer
        ' failed.
        hide_from_popup()
        My.Computer.Audio.Stop()
        incoming_answer()


        pnl_novo_atender.Left = -500


        Me.WindowState = FormWindowState.Maximized
        Me.Show()

    End Sub

    ''' <summary>
    ''' Replaces the calling panel with the in-call panel.
    ''' </summary>
    Private Sub seta_atendimento_saida()
        pnl_em_chamada.Top = 0
        pnl_em_chamada.Left = 0

        pnl_em_chamada.BringToFront()
        pnl_chamando.Left = -500

    End Sub

    Private Sub cmd_reject_Click(sender As Object, e As EventArgs)
        softphone_rejeitar()
    End Sub

    ''' <summary>
    ''' Rejects the first ringing line with 486, records it as a missed call and resets that line.
    ''' </summary>
    Public Sub softphone_rejeitar()


        stop_ring_phone()
        clean_display = True

        Try

            Dim linha As Integer
            ' The line index is taken as pega_primeira_linha_tocando plus one.
            linha = 1 + (pega_primeira_linha_tocando())
            _sdkLib.rejectCall(_CallSessions(linha).getSessionId(), 486)

            Dim arr_call_session() As String = _CallSessions(linha).wn_get_session
            Dim call_display As String = clean_caller_id(arr_call_session(1), arr_call_session(2))
            Dim caller_id As String

            If arr_call_session(2).Trim <> "" Then
                caller_id = clean_caller_id(arr_call_session(1), "")
            Else
                caller_id = call_display
            End If
            add_call_history("PERDIDA", call_display, caller_id)


            _CallSessions(linha).reset()
            lbl_display.Text = ""

        Catch ex As Exception
        End Try
        ' An exception skips the reject and history, but the popup is still hidden and the message
        ' logged.
        hide_from_popup()
        add_sip_log("Chamada rejeitada", 0)


    End Sub

    ''' <summary>
    ''' The date part is fixed as yyyy-MM-dd while the time uses the current culture's long time
    ''' pattern; update_display_status reads it back with DateTime.Parse.
    ''' </summary>
    Public Function _getCallTimeStart() As String

        Dim data_stamp As DateTime = Now
        Dim output_date As String = data_stamp.ToString("yyyy-MM-dd") & " " & data_stamp.ToLongTimeString
        Return output_date

    End Function

    ''' <summary>
    ''' Counts lines whose session field 11 or 12 is true, or whose field 19 is SELECTED.
    ''' </summary>
    Public Function count_open_channels() As Integer
        Dim canais As Integer = 0
        For linha As Integer = LINE_BASE To MAX_LINES
            Dim em_uso = _CallSessions(linha).wn_get_session()
            If em_uso(11) = "True" Or
            em_uso(12) = True Or
            em_uso(19) = "SELECTED" Then
                canais += 1
            End If
        Next

        Return canais

    End Function

    ''' <summary>
    ''' Counts only lines whose session field 11 is "True"; softphone_desligar uses it to decide
    ''' whether to unmute.
    ''' </summary>
    Public Function count_active_channels() As Integer
        Dim canais As Integer = 0
        For linha As Integer = LINE_BASE To MAX_LINES
            Dim em_uso = _CallSessions(linha).wn_get_session()
            If em_uso(11) = "True" Then
                canais += 1
            End If
        Next

        Return canais

    End Function

    ''' <summary>
    ''' Z-order index among siblings, 0 being the front; the tick re-raises the answer panel when
    ''' this is above 1.
    ''' </summary>
    Private Function get_object_layer(control As Control) As Integer
        Return control.Parent.Controls.GetChildIndex(control)
    End Function


    ''' <summary>
    ''' The push registration is fired once on a background task, on the tenth tick.
    ''' </summary>
    Private Sub tmr_session_Tick(sender As Object, e As EventArgs) Handles tmr_session.Tick

        If sent_register_push = False Then
            sleep_befor_register_push += 1
            If sleep_befor_register_push = 10 Then
                Task.Run(Sub() mdl_commons.registraPush())
                sent_register_push = True
            End If
        End If


        ' While dial_after_init is set, the tick does nothing else for 15 ticks, then clears it
        ' and the counter.
        If dial_after_init <> "" Then

            If loop_startup < 15 Then
                loop_startup += 1
                Exit Sub
            Else
                loop_startup = 0
                dial_after_init = ""
            End If


        End If

        Dim comprimento As Integer
        comprimento = lbl_display.Text.Length

        ' A current line left SELECTED more than 30 seconds after last_change_idle_time is
        ' cleared.
        If _CallSessions(_CurrentlyLine).wn_get_session_state() = "SELECTED" Then
            Dim now_call As Date = Date.Now
            Dim span_call As Long = DateDiff(DateInterval.Second, last_change_idle_time, now_call)
            If span_call > 30 Then
                softphone_limpar()
            End If
        End If


        ' FORCE_UNHOLD is set below when a conference ends, so softphone_espera runs on the
        ' following tick.
        If FORCE_UNHOLD Then
            softphone_espera()
            FORCE_UNHOLD = False
        End If

        Dim linhas_em_uso As Integer = conta_linhas_em_uso()

        ' No lines in use while CALL_CONFERENCE is set ends the conference; the Sleep blocks the
        ' UI thread for 500 ms.
        If linhas_em_uso < 1 And CALL_CONFERENCE = True Then
            finaliza_conferencia()
            select_ative_channel()
            Thread.Sleep(500)

            FORCE_UNHOLD = True
        End If

        ' On a wide form the debug grid is cleared here and refilled row by row in the loop below,
        ' on every tick.
        If Me.Width > 400 Then

            dgv_test_call_conference.Rows.Clear()

        End If
        ' With 0 or 1 lines, CALL_CONFERENCE is cleared after more than two consecutive ticks: the
        ' counter goes 0 to 1, 1 to 2, 2 to 3, and the fourth tick clears it.
        Select Case linhas_em_uso
            Case 0

                If CALL_CONFERENCE Then
                    If timer_conference_loops > 2 Then
                        CALL_CONFERENCE = False
                        timer_conference_loops = 0
                    Else
                        timer_conference_loops += 1
                    End If
                Else
                    timer_conference_loops = 0
                End If


                lbl_em_chamada_display.Visible = True
                lbl_em_chamada_tempo.Visible = True
                lbl_em_chamada_display.Text = ""
                lbl_em_chamada_tempo.Text = "00:00"

                lbNome1.Visible = False
                lbTime1.Visible = False
                lbNome2.Visible = False
                lbTime2.Visible = False
                lbNome1.Text = ""
                lbTime1.Text = ""
                lbNome2.Text = ""
                lbTime2.Text = ""

                If lbl_wait_or_switch.Text = "Trocar" Then
                    lbl_wait_or_switch.Text = "Espera"
                    btn_pause.Image = img_espera.Image
                End If
                If lbl_addCall.Text = "Separar" Or lbl_addCall.Text = "Conferencia" Then
                    lbl_addCall.Text = "Nova Ligação"
                    btn_NewCall.Image = imgAdd.Image
                End If

                If lbl_voltar_chamada.Visible Then
                    lbl_voltar_chamada.Visible = False
                End If

                If pnl_chamando.Left > -500 Then
                    pnl_chamando.Left = -500
                End If
                If pnl_dtmf.Left > -500 Then
                    pnl_dtmf.Left = -500
                End If
                If pnl_em_chamada.Left > -500 Then
                    pnl_em_chamada.Left = -500
                End If
                If pnl_novo_atender.Left > -500 Then
                    pnl_novo_atender.Left = -500
                End If
                If pnl_transferir.Left > -500 Then
                    pnl_transferir.Left = -500
                End If
                If pnl_transferir_contato.Left > -500 Then
                    pnl_transferir_contato.Left = -500
                End If

            Case 1

                If CALL_CONFERENCE Then
                    If timer_conference_loops > 2 Then
                        CALL_CONFERENCE = False
                        timer_conference_loops = 0
                    Else

                        timer_conference_loops += 1
                    End If
                Else
                    timer_conference_loops = 0
                End If

                lbl_em_chamada_display.Visible = True
                lbl_em_chamada_tempo.Visible = True

                lbNome1.Visible = False
                lbTime1.Visible = False
                lbNome2.Visible = False
                lbTime2.Visible = False
                If lbl_wait_or_switch.Text = "Trocar" Then
                    lbl_wait_or_switch.Text = "Espera"
                    btn_pause.Image = img_espera.Image
                End If
                If lbl_addCall.Text = "Separar" Or lbl_addCall.Text = "Conferencia" Then
                    lbl_addCall.Text = "Nova Ligação"
                    btn_NewCall.Image = imgAdd.Image
                End If

            ' Two lines switch to the paired labels; the button texts flip only while the pause
            ' label still reads Espera, choosing Separar in a conference and Conferencia
            ' otherwise.
            Case 2

                lbl_em_chamada_display.Visible = False
                lbl_em_chamada_tempo.Visible = False
                lbNome1.Visible = True
                lbTime1.Visible = True
                lbNome2.Visible = True
                lbTime2.Visible = True

                If lbl_wait_or_switch.Text = "Espera" Then
                    lbl_wait_or_switch.Text = "Trocar"
                    btn_pause.Image = img_swapcall.Image
                    If CALL_CONFERENCE Then
                        lbl_addCall.Text = "Separar"
                        btn_NewCall.Image = img_split_conf.Image
                    Else
                        lbl_addCall.Text = "Conferencia"
                        btn_NewCall.Image = img_lib_call_conference.Image
                    End If
                End If

        End Select

        Dim y As Integer = 0
        Dim qualidate1 As Integer = 10
        Dim qualidate2 As Integer = 10
        For linha As Integer = LINE_BASE To MAX_LINES
            Dim em_uso() As String = _CallSessions(linha).wn_get_session()
            Dim _this_session_state As String
            _this_session_state = _CallSessions(linha).wn_get_session_state()

            Select Case _this_session_state
                Case "IDLE"

                ' A SELECTED line that is no longer current goes back to IDLE.
                Case "SELECTED"
                    If linha <> _CurrentlyLine Then
                        _CallSessions(linha).wn_set_session_state("IDLE")
                    End If

                Case "INCOMMING"
                    If linha = _CurrentlyLine Then

                        ' A ringing current line whose answer panel has fallen behind other panels
                        ' is brought to the front.
                        If (get_object_layer(pnl_novo_atender) > 1) Then
                            pnl_novo_atender.Top = 0
                            pnl_novo_atender.Left = 0
                            pnl_novo_atender.BringToFront()
                        End If

                    End If

                Case "UP"
                    getCallStats(_CallSessions(linha).getSessionId(), linha)
                    y += 1
                    Select Case linha
                        Case 1
                            qualidate1 = _CallSessions(linha).wn_get_session_score()
                        Case 2
                            qualidate2 = _CallSessions(linha).wn_get_session_score()
                    End Select

                Case "HOLD"

                Case Else

            End Select

            ' Visibility is recomputed each iteration, so it ends up following the scores gathered
            ' by the last one.
            If linhas_em_uso > 0 Then
                If qualidate1 < 6 Or qualidate2 < 6 Then
                    lbl_qualidade_chamada.Visible = True
                Else
                    lbl_qualidade_chamada.Visible = False
                End If
            Else
                lbl_qualidade_chamada.Visible = False
            End If

            Select Case linhas_em_uso
                Case 1
                    If linha = _CurrentlyLine Then
                        update_display_status(em_uso, linhas_em_uso, linha, _this_session_state)
                    End If
                Case 2

                    update_display_status(em_uso, linhas_em_uso, linha, _this_session_state)

            End Select

            If Me.Width > 400 Then
                dgv_test_call_conference.Rows.Add(em_uso)
            End If


        Next

    End Sub

    ''' <summary>
    ''' Fills the name and timer labels for one line from its session fields.
    ''' </summary>
    Private Sub update_display_status(session As String(), chamadas As Integer, chamada As Integer, state As String)
        Dim _call_display As String = ""
        Dim _call_timer As String = ""

        ' Held calls show Espera; otherwise the time since field 4 is shown while field 11 or 12
        ' is "True". TimeSpan.ToString gives hh:mm:ss, so 75 seconds shows 00:01:15, and a parse
        ' failure shows 00:00.
        If state = "HOLD" Then
            _call_timer = "Espera"
        Else
            Try
                If session(11) = "True" Or session(12) = "True" Then

                    Dim now_call As Date = Date.Now
                    Dim start_call As DateTime = DateTime.Parse(session(4))
                    Dim span_call As Long = DateDiff(DateInterval.Second, start_call, now_call)
                    _call_timer = TimeSpan.FromSeconds(span_call).ToString
                End If

            Catch ex As Exception
                _call_timer = "00:00"
            End Try


        End If


        If session(11) = "True" Or session(12) = "True" Then

            Try
                ' Outgoing calls show field 3 with field 2; incoming calls prefer field 2 alone
                ' when it is non-blank, else field 1 with field 2.
                If session(5) = "outgoing" Then
                    _call_display = clean_caller_id(session(3), session(2))
                Else

                    _call_display = clean_caller_id(session(1), session(2))
                    If session(2).Trim <> "" Then
                        _call_display = clean_caller_id(session(2), "")
                    End If
                End If

            Catch ex As Exception

            End Try
        End If

        Select Case chamadas

            Case 1

                lbl_em_chamada_display.Text = _call_display
                lbl_em_chamada_tempo.Text = _call_timer

            Case 2

                If chamada = 1 Then

                    lbNome1.Text = _call_display
                    lbTime1.Text = _call_timer
                Else
                    lbNome2.Text = _call_display
                    lbTime2.Text = _call_timer
                End If


        End Select

    End Sub


End Class
