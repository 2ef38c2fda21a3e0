' Drives the softphone form's call controls. Keypad buttons become SIP DTMF codes during an active
' call, or digits on the display otherwise. The current line (_CurrentlyLine indexing
' _CallSessions) is put on hold or resumed through the SDK, and calls from LINE_BASE through
' MAX_LINES are joined into or released from an audio conference. Incoming calls show a sliding
' popup. Ringing is played through NAudio by a timer. start_ring_phone must run before
' stop_ring_phone so that SF_IS_RINGING, tmr_play_ring and ring_sound stay consistent, and the
' local hold flags and wn session states are changed only here alongside the SDK calls.
Imports System.Drawing.Text
Imports MetroFramework
Imports NAudio.Wave
Imports SOFTPHONE.PortSIP
Imports System.Threading

Partial Public Class frm_softphone

    Friend WithEvents callerId As System.Windows.Forms.DataGridViewTextBoxColumn


    ''' <summary>
    ''' Drag state for moving the borderless form by its header: set on mouse down, cleared on mouse
    ''' up, and the offsets keep the grab point fixed under the cursor.
    ''' </summary>
    Dim drag_from As Boolean
    Dim mousex_from As Integer, mousey_from As Integer



    ''' <summary>
    ''' The session array is positional: element 1 is the caller URI, 2 the caller name, 3 the
    ''' dialled target, 5 the direction, and 11 or 12 must be the exact string "True" for the
    ''' display to change.
    ''' </summary>
    Private Sub updateCallStatus(session() As String)


        If session(11) = "True" Or session(12) = "True" Then 'mostra apenas se estiver na linha atual
            Try
                Try
                    Dim session_id_ts() As String = session(8).Split("#")

                    Dim date1 As DateTime = Now
                    Dim date2 As DateTime = DateTime.Parse(session(4))

                    Dim secDifference = DateDiff(DateInterval.Second, date2, date1)
                    Dim duration As String = TimeSpan.FromSeconds(secDifference).ToString()
                Catch ex As Exception

                End Try

                ' An outgoing call shows the dialled value as stored. An incoming call shows the
                ' name when element 2 is non-blank, and the bare number then goes to
                ' lbl_atender_nome.
                If session(5) = "outgoing" Then
                    lbl_display.Text = session(3)
                Else
                    lbl_display.Text = clean_caller_id(session(1), session(2))
                    If session(2).Trim() <> "" Then
                        lbl_atender_nome.Text = clean_caller_id(session(1), "")
                    End If
                End If

            Catch ex As Exception

            End Try
        Else
        End If
    End Sub

    Function clean_caller_id(str As String, caller_name As String) As String
        Try
            If caller_name.Trim <> "" Then Return caller_name

            str = str.Replace("<", "")
            str = str.Replace(">", "")

            If str.StartsWith("sip:") Then str = str.Substring(4)

            ' A "sips:" address never matches the "sip:" test above, because its fourth character
            ' is "s" rather than ":", so the order of these two checks does not matter.
            If str.StartsWith("sips:") Then str = str.Substring(5)

            Dim arroba_pos As Integer = str.IndexOf("@")

            ' The test is greater than zero, so text that starts with "@" is kept whole rather
            ' than cut to an empty string.
            If arroba_pos > 0 Then
                str = str.Substring(0, arroba_pos)
            End If

            If multi_tenancy Then
                Dim separator_pos As Integer = str.IndexOf(multi_tenancy_account_separator)

                ' In multi-tenant mode, everything up to and including the first separator is
                ' dropped when the separator is not the first character, leaving only the
                ' extension after the tenant prefix.
                If separator_pos > 0 Then
                    str = str.Substring(separator_pos + 1)
                End If
            End If

            Return str
        Catch ex As Exception
            Return ""
        End Try

    End Function
    Private Sub cmd_hold_Click(sender As Object, e As EventArgs)
        softphone_espera()
    End Sub

    ''' <summary>
    ''' Toggles hold on the current line. It does nothing unless the SDK is initialised, the account
    ''' is logged in (only when registration is enabled), and the line has an active session.
    ''' </summary>
    Sub softphone_espera()

        If Not _SIPInited Then Exit Sub

        If My.Settings.sip_register Then
            If Not _SIPLogined Then Exit Sub
        End If

        If _CallSessions(_CurrentlyLine).getSessionState = False Then
            Exit Sub
        End If

        If _CallSessions(_CurrentlyLine).getHoldState = False Then
            ' The SDK returns 0 on success. Only then are the local hold flag, session state and
            ' pause button image changed; a failure is only logged.
            Dim hold_result As Long = _sdkLib.hold(_CallSessions(_CurrentlyLine).getSessionId)


            If hold_result <> 0 Then
                Dim log_str As String
                log_str = "Linha " + _CurrentlyLine.ToString
                log_str = log_str & ": Falha ao colocar chamada em espera."
                mdl_commons.add_sip_log(log_str, 0)
            Else

                _CallSessions(_CurrentlyLine).setHoldState(True)
                _CallSessions(_CurrentlyLine).wn_set_session_state("HOLD")
                Me.btn_pause.Image = img_hold_ativo.Image


                Dim log_str As String
                log_str = "Linha " + _CurrentlyLine.ToString
                log_str = log_str & ": Em espera"
                mdl_commons.add_sip_log(log_str, 0)
            End If

        Else

            ' unhold_update_call runs before the result is checked. Both branches reset the local
            ' state to not held and "UP", and only the success branch restores the pause button
            ' image.
            Dim hold_result As Long = _sdkLib.unHold(_CallSessions(_CurrentlyLine).getSessionId)

            unhold_update_call(_CurrentlyLine)

            If hold_result <> 0 Then

                _CallSessions(_CurrentlyLine).setHoldState(False)
                _CallSessions(_CurrentlyLine).wn_set_session_state("UP")

                Dim log_str As String
                log_str = "Linha " + _CurrentlyLine.ToString
                log_str = log_str & ": Falha ao retornar chamada."
                mdl_commons.add_sip_log(log_str, 0)

            Else
                _CallSessions(_CurrentlyLine).setHoldState(False)
                _CallSessions(_CurrentlyLine).wn_set_session_state("UP")
                Me.btn_pause.Image = img_espera.Image

                Dim log_str As String
                log_str = "Linha " + _CurrentlyLine.ToString
                log_str = log_str & ": Retornada"
                mdl_commons.add_sip_log(log_str, 0)
            End If

        End If
    End Sub



    Private Sub show_change_hardware_popup()
    End Sub


    ''' <summary>
    ''' The raw source is stripped to a number and looked up in the address book. A different result
    ''' replaces the supplied callerId, so sub_str becomes the saved name, the given name, or the
    ''' bare number, in that order of preference.
    ''' </summary>
    Friend Sub display_frm_popup(src As String, callerId As String, line As Integer, sessionId As Integer)

        Dim str As String = clean_caller_id(src, "")
        Dim saved_str As String = pega_nome_agenda(str)

        If saved_str <> str Then callerId = saved_str

        Dim sub_str As String = clean_caller_id(src, callerId)

        ' When the main form is hidden, it is moved to the bottom-right of the primary screen's
        ' working area and shown with the session timer running, and the popup is not shown.
        If Me.Visible = False Then
            Me.Top = Screen.PrimaryScreen.WorkingArea.Height - Me.Height
            Me.Left = Screen.PrimaryScreen.WorkingArea.Width - Me.Width
            tmr_session.Enabled = True
            Me.Visible = True
        Else
            frm_popup_call.lbl_sub.Text = sub_str
            frm_popup_call.lbl_linha.Text = "Linha " + line.ToString
            frm_popup_call.lbl_selected_line.Text = line.ToString
            frm_popup_call.lbl_session_id.Text = sessionId.ToString
            ' The popup starts at zero width and grows 10 pixels per pass with its right edge
            ' pinned to the screen edge. For example, a target of 255 goes 0, 10 … 250, then 250 +
            ' 10 ≥ 255 snaps it to exactly 255.
            frm_popup_call.Width = 0

            frm_popup_call.Top = Screen.PrimaryScreen.WorkingArea.Height - frm_popup_call.Height
            frm_popup_call.Left = Screen.PrimaryScreen.WorkingArea.Width - frm_popup_call.Width

            frm_popup_call.Opacity = 0.2

            ' DoEvents lets each width step paint before the next one. Without it, the form would
            ' only repaint once the loop ends.
            Application.DoEvents()

            frm_popup_call.Show()
            frm_popup_call.Visible = True

            Dim incremento As Integer = 10
            Dim limite_tela As Integer = Screen.PrimaryScreen.WorkingArea.Width

            While frm_popup_call.Width < FRM_POPUP_WIDTH

                If ((frm_popup_call.Width + incremento) >= FRM_POPUP_WIDTH) Then
                    frm_popup_call.Width = FRM_POPUP_WIDTH
                    frm_popup_call.Left = limite_tela - frm_popup_call.Width
                    Application.DoEvents()
                Else
                    frm_popup_call.Width = frm_popup_call.Width + incremento
                    frm_popup_call.Left = limite_tela - frm_popup_call.Width
                    Application.DoEvents()

                End If
            End While

            ' Form opacity is limited to the 0 to 1 range, so this leaves the popup fully opaque
            ' after it was shown at 0.2 during the slide-in.
            frm_popup_call.Opacity = 100
            Application.DoEvents()


        End If

    End Sub

    Friend Sub hide_from_popup()
        frm_popup_call.Hide()
    End Sub

    Private Sub img_header_MouseDown(sender As Object, e As MouseEventArgs) Handles img_header.MouseDown
        drag_from = True
        mousex_from = Cursor.Position.X - Me.Left
        mousey_from = Cursor.Position.Y - Me.Top
    End Sub

    Private Sub img_header_MouseMove(sender As Object, e As MouseEventArgs) Handles img_header.MouseMove
        If (drag_from) Then
            Me.Top = Cursor.Position.Y - mousey_from
            Me.Left = Cursor.Position.X - mousex_from
        End If
    End Sub

    Private Sub img_header_MouseUp(sender As Object, e As MouseEventArgs) Handles img_header.MouseUp
        drag_from = False
    End Sub

    ''' <summary>
    ''' Stops and releases the ringer output and then its file reader. Each step has its own Try so
    ''' a failure in one still lets the rest run. The fields are not cleared, and the next tick
    ''' replaces them.
    ''' </summary>
    Sub limpa_ring()
        Console.WriteLine("limpa ring")
        If ring_sound IsNot Nothing Then
            Try
                ring_sound.Stop()
            Catch ex As Exception
                writeExeption(ex)
            End Try
        End If
        If ring_sound IsNot Nothing Then
            Try
                ring_sound.Dispose()
            Catch ex As Exception
                writeExeption(ex)
            End Try
        End If

        If ring_file IsNot Nothing Then
            Try
                ring_file.Dispose()
            Catch ex As Exception
                writeExeption(ex)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The first tick comes 10 ms after start_ring_phone enables the timer. The interval is then
    ''' raised to 5000, so the wave file is reopened and replayed from the start every 5 seconds on
    ''' a fresh WaveOut.
    ''' </summary>
    Private Sub tmr_play_ring_Tick(sender As Object, e As EventArgs) Handles tmr_play_ring.Tick

        limpa_ring()

        Try
            ring_file = New NAudio.Wave.WaveFileReader(ring_file_path)
            ring_sound = New NAudio.Wave.WaveOut
            tmr_play_ring.Interval = 5000
            ring_file.Position = 0
            ring_sound.Volume = 1.0
            ring_sound.DeviceNumber = My.Settings.audio_device_ring

            ' A stored device of -1 is mapped to device 0, so playback has a concrete output to
            ' open.
            If ring_sound.DeviceNumber = -1 Then
                ring_sound.DeviceNumber = 0
            End If

            ring_sound.Init(ring_file)
            ring_sound.Play()

        Catch ex As Exception
            writeExeption(ex)
        End Try

    End Sub

    Private Sub tmr_play_ringback_Tick(sender As Object, e As EventArgs) Handles tmr_play_ringback.Tick

    End Sub

    ''' <summary>
    ''' Picks the headset or speaker setting by APP_AUDIO_MODE. The stored value is shifted down by
    ''' one, so a stored 1 selects device 0.
    ''' </summary>
    Function get_device_to_play() As Integer
        Dim device_to_play As Integer = 0


        If APP_AUDIO_MODE = "Headset" Then
            device_to_play = My.Settings.audio_device_speaker - 1
        Else
            device_to_play = My.Settings.audio_device_speaker_speaker - 1
        End If

        Return device_to_play
    End Function

    ''' <summary>
    ''' With another call already active, a looping Beep.wav serves as a waiting tone instead of the
    ''' ringer. Otherwise the ringer starts only once, guarded by SF_IS_RINGING, and any system
    ''' sound is stopped.
    ''' </summary>
    Sub start_ring_phone()

        If count_active_channels() > 0 Then
            Dim wavePath As String = AppDomain.CurrentDomain.BaseDirectory + "Beep.wav"
            My.Computer.Audio.Play(wavePath, AudioPlayMode.BackgroundLoop)
        Else
            If Not SF_IS_RINGING Then
                SF_IS_RINGING = True
                Me.tmr_play_ring.Interval = 10
                Me.tmr_play_ring.Enabled = True
                My.Computer.Audio.Stop()
            End If
        End If
    End Sub

    ''' <summary>
    ''' System audio is always stopped. The timer and the ringer instance from the last tick are
    ''' stopped only while SF_IS_RINGING is set, and the flag is cleared first.
    ''' </summary>
    Sub stop_ring_phone()

        My.Computer.Audio.Stop()

        If SF_IS_RINGING Then
            SF_IS_RINGING = False
            Me.tmr_play_ring.Enabled = False
            ring_sound.Stop()
        End If
    End Sub

    ''' <summary>
    ''' Plays Line.wav once, and only when the current line's state is "SELECTED". Any exception,
    ''' such as a missing session, is swallowed.
    ''' </summary>
    Sub start_dial_tone()
        Try
            Dim sess_state As String = _CallSessions(_CurrentlyLine).wn_get_session_state

            If sess_state = "SELECTED" Then
                Dim wavePath As String = AppDomain.CurrentDomain.BaseDirectory + "Line.wav"
                My.Computer.Audio.Play(wavePath)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btn_key_1_Click(sender As Object, e As EventArgs) Handles btn_key_1.Click
        keypad("1")
    End Sub

    Private Sub btn_key_2_Click(sender As Object, e As EventArgs) Handles btn_key_2.Click
        keypad("2")
    End Sub


    Private Sub btn_key_3_Click(sender As Object, e As EventArgs) Handles btn_key_3.Click
        keypad("3")
    End Sub


    Private Sub btn_key_4_Click(sender As Object, e As EventArgs) Handles btn_key_4.Click
        keypad("4")
    End Sub


    Private Sub btn_key_5_Click(sender As Object, e As EventArgs) Handles btn_key_5.Click
        keypad("5")
    End Sub

    Private Sub btn_key_6_Click(sender As Object, e As EventArgs) Handles btn_key_6.Click
        keypad("6")
    End Sub


    Private Sub btn_key_7_Click(sender As Object, e As EventArgs) Handles btn_key_7.Click
        keypad("7")
    End Sub


    Private Sub btn_key_8_Click(sender As Object, e As EventArgs) Handles btn_key_8.Click
        keypad("8")
    End Sub


    Private Sub btn_key_9_Click(sender As Object, e As EventArgs) Handles btn_key_9.Click
        keypad("9")
    End Sub


    Private Sub btn_key_ast_Click(sender As Object, e As EventArgs) Handles btn_key_ast.Click
        keypad("*")
    End Sub


    Private Sub btn_key_0_Click(sender As Object, e As EventArgs) Handles btn_key_0.Click
        keypad("0")
    End Sub


    Private Sub btn_key_sharp_Click(sender As Object, e As EventArgs) Handles btn_key_sharp.Click
        keypad("#")
    End Sub


    Private Sub softphone_clean_display()
        If clean_display = True Then
            softphone_limpar()
        End If
    End Sub

    ''' <summary>
    ''' Only 0–9, * and # have sound files in the Sounds folder; any other key plays nothing.
    ''' Background play replaces whatever system sound is running, including the Beep.wav loop.
    ''' </summary>
    Private Sub play_local_dtmf(key As String)
        Dim key_file As String = ""

        Select Case key
            Case "0"
                key_file = "dtmf-0.wav"
            Case "1"
                key_file = "dtmf-1.wav"
            Case "2"
                key_file = "dtmf-2.wav"
            Case "3"
                key_file = "dtmf-3.wav"
            Case "4"
                key_file = "dtmf-4.wav"
            Case "5"
                key_file = "dtmf-5.wav"
            Case "6"
                key_file = "dtmf-6.wav"
            Case "7"
                key_file = "dtmf-7.wav"
            Case "8"
                key_file = "dtmf-8.wav"
            Case "9"
                key_file = "dtmf-9.wav"
            Case "*"
                key_file = "dtmf-asterisco.wav"
            Case "#"
                key_file = "dtmf-tralha.wav"
            Case Else
                Exit Sub
        End Select

        Dim wavePath As String = AppDomain.CurrentDomain.BaseDirectory + "Sounds\" + key_file
        My.Computer.Audio.Play(wavePath, AudioPlayMode.Background)

    End Sub

    ''' <summary>
    ''' Maps the key to a DTMF event code: digits map to themselves, * to 10, # to 11, A–D to 12–15
    ''' and FLASH to 16. An unlisted key stays at 0.
    ''' </summary>
    Private Sub keypad(key As String)

        Dim keydn As Integer = 0

        Select Case key
            Case "0"
                keydn = 0
            Case "1"
                keydn = 1
            Case "2"
                keydn = 2
            Case "3"
                keydn = 3
            Case "4"
                keydn = 4
            Case "5"
                keydn = 5
            Case "6"
                keydn = 6
            Case "7"
                keydn = 7
            Case "8"
                keydn = 8
            Case "9"
                keydn = 9
            Case "*"
                keydn = 10
            Case "#"
                keydn = 11
            Case "A"
                keydn = 12
            Case "B"
                keydn = 13
            Case "C"
                keydn = 14
            Case "D"
                keydn = 15
            Case "FLASH"
                keydn = 16
        End Select

        Try

            ' With an active session, the DTMF is sent before the mode checks. Digits typed into
            ' the DTMF or transfer fields therefore also reach the remote side, and only the echo
            ' target differs.
            If _SIPInited AndAlso _CallSessions(_CurrentlyLine).getSessionState = True Then
                Dim dtmf_result As Long = _sdkLib.sendDtmf(_CallSessions(_CurrentlyLine).getSessionId, DTMF_METHOD.DTMF_RFC2833, keydn, 160, False)

                play_local_dtmf(key)

                If is_sending_dtmf Then
                    lbl_dtmf.Text = lbl_dtmf.Text & key
                    Exit Sub
                ElseIf is_tranfering Then
                    txt_destino_transferir.Text = txt_destino_transferir.Text + key
                    Exit Sub
                Else
                    If is_config_contact Then
                        Exit Sub
                    End If
                End If

            Else
                If is_config_contact Then
                    Exit Sub
                End If

                softphone_clean_display()

                seleciona_linha_livre()

                lbl_display.Text = lbl_display.Text & key
                softphone_idle_time_update()
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' ShowDialog blocks until the confirmation form closes, so the Focus call that follows runs
    ''' only afterwards.
    ''' </summary>
    Private Sub img_sair_Click(sender As Object, e As EventArgs) Handles img_sair.Click
        frm_confirmacao.ShowDialog()
        frm_confirmacao.cmd_minimizar.Focus()
    End Sub

    Private Sub img_chamar_video_Click(sender As Object, e As EventArgs)
        softphone_chamar(True)
    End Sub

    Private Sub img_minimizar_Click(sender As Object, e As EventArgs) Handles img_minimizar.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub


    ''' <summary>
    ''' Sizes the display font by text length: up to 19 characters gives 18 pt bold, 20 to 25 gives
    ''' 13 pt regular, and longer text gives 9 pt. For example, a 22-character address gets 13 pt. A
    ''' new Font is created only when the rounded current size differs.
    ''' </summary>
    Sub update_display_font_size()
        Dim displayLen As Integer = lbl_display.Text.Length
        Dim currentSize As Integer = CInt(lbl_display.Font.Size)
        Dim newSize As Integer

        If displayLen <= 19 Then
            newSize = 18
        ElseIf displayLen <= 25 Then
            newSize = 13
        Else
            newSize = 9
        End If

        If currentSize <> newSize Then

            If newSize = 18 Then
                lbl_display.Font = New Font("Microsoft Sans Serif", newSize, System.Drawing.FontStyle.Bold)
            Else
                lbl_display.Font = New Font("Microsoft Sans Serif", newSize, System.Drawing.FontStyle.Regular)
            End If

        End If

    End Sub


    ''' <summary>
    ''' Every change to the display text, from keypad input or call status, adjusts the font size.
    ''' </summary>
    Private Sub lbl_display_TextChanged(sender As Object, e As EventArgs) Handles lbl_display.TextChanged
        update_display_font_size()
    End Sub

    ''' <summary>
    ''' When the SDK creates the conference, CALL_CONFERENCE is set and every line from LINE_BASE
    ''' through MAX_LINES inclusive is visited. Each active session is joined, with the join result
    ''' only written to the console. On failure, the conference is destroyed and the flag and loop
    ''' counter are reset.
    ''' </summary>
    Public Sub cria_conferencia()

        Dim conf_result As Long = _sdkLib.createAudioConference
        Dim log_str As String

        If conf_result = 0 Then
            log_str = "Conferencia criada com sucesso."
            mdl_commons.add_sip_log(log_str, 0)
            CALL_CONFERENCE = True

            Dim session_index As Integer = LINE_BASE

            While session_index <= MAX_LINES
                Try

                    ' The 100 ms pause runs on the calling thread for every line, active or not,
                    ' so the whole pass takes at least 100 ms per line.
                    Thread.Sleep(100)

                    If _CallSessions(session_index).getSessionState() Then
                        Application.DoEvents()
                        ' The local state is set to not held and "UP" before the join is
                        ' attempted, so the UI shows the line as active whatever the join returns.
                        _CallSessions(session_index).setHoldState(False)
                        _CallSessions(session_index).wn_set_session_state("UP")

                        conf_result = _sdkLib.joinToConference(_CallSessions(session_index).getSessionId)

                        System.Console.WriteLine("JoinConference: linha " + session_index.ToString + " resultado: " + conf_result.ToString())

                        unhold_update_call(session_index)


                    End If
                Catch ex As Exception

                End Try

                session_index = session_index + 1
            End While
        Else
            _sdkLib.destroyConference()
            log_str = "Falha ao criar conferencia"
            mdl_commons.add_sip_log(log_str, 0)
            CALL_CONFERENCE = False
            timer_conference_loops = 0
        End If

    End Sub


    ''' <summary>
    ''' Puts every active line on hold, and only a successful hold updates the local flags. The
    ''' conference is then destroyed and CALL_CONFERENCE and the loop counter are cleared. A failing
    ''' line is skipped without stopping the loop.
    ''' </summary>
    Public Sub finaliza_conferencia()
        Try


            Dim session_index As Integer = LINE_BASE

            While session_index <= MAX_LINES
                Try
                    If _CallSessions(session_index).getSessionState() Then

                        Dim hold_result As Long = _sdkLib.hold(_CallSessions(session_index).getSessionId)

                        If hold_result = 0 Then
                            _CallSessions(session_index).setHoldState(True)
                            _CallSessions(session_index).wn_set_session_state("HOLD")
                            System.Console.WriteLine("Finalizando conferencia:  Linha " + session_index.ToString + " em espera")
                        End If

                    End If
                Catch ex As Exception

                End Try

                session_index = session_index + 1
            End While

            _sdkLib.destroyConference()
            Dim log_str As String
            log_str = "Conferencia Finalizada"
            mdl_commons.add_sip_log(log_str, 0)
            CALL_CONFERENCE = False
            timer_conference_loops = 0

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The loop ends after index 1, so only lines from LINE_BASE up to 1 are examined. The first
    ''' one that is active and held is selected, with its index reduced by one for
    ''' softphone_seleciona_linha.
    ''' </summary>
    Public Sub select_ative_channel()

        Dim session_index As Integer = LINE_BASE
        While session_index <= 1

            If _CallSessions(session_index).getSessionState AndAlso _CallSessions(session_index).getHoldState Then

                softphone_seleciona_linha(session_index - 1, True)

                Exit While
            End If
            session_index = session_index + 1
        End While

    End Sub


End Class
