Partial Public Class frm_softphone

#Region "atributes"

    Friend WithEvents Linha As DataGridViewTextBoxColumn
    ''' <summary>
    ''' Each border image is stretched to 10 px beyond the fixed form size and placed at an edge in
    ''' frm_softphone_Load, so the images frame the form.
    ''' </summary>
    Friend WithEvents img_borda_header As PictureBox
    Friend WithEvents img_borda_menu As PictureBox
    Friend WithEvents img_borda_direita As PictureBox
    Friend WithEvents img_borda_esquerda As PictureBox
    Friend WithEvents img_borda_logo As PictureBox
    ''' <summary>
    ''' When a transfer is cancelled with Escape, this panel and pnl_transferir are moved off-screen
    ''' to Left = -500.
    ''' </summary>
    Friend WithEvents pnl_transferir_contato As Panel
#End Region

#Region "form action"
    ''' <summary>
    ''' Builds and configures the SIP SDK instance in a fixed order: settings check, port and
    ''' transport choice, callback handlers, initialize, devices, license, registrar choice, user,
    ''' MIME types, SRTP, keep-alive, codecs, then registration. A failure before initialize only
    ''' releases the callback handlers. A later failure also calls unInitialize and clears
    ''' _SIPInited. frm_softphone_Load calls it once, after the call sessions are created.
    ''' </summary>
    Public Sub startup_softphone()
        ' Pending window messages are processed first, then the UI thread pauses half a second
        ' before the SDK work starts.
        Application.DoEvents()
        Threading.Thread.Sleep(500)
        ' With incomplete settings the configuration tab is shown and no SDK object is created, so
        ' _SIPInited stays False.
        If Not check_init_settings() Then
            mostrar_abas("configuracoes")
            Return
        End If
        Dim random As New Random
        ' Next excludes its upper bound, so randomInt is 1000–4999 and PORT is 5000–8999. For
        ' example, randomInt 2345 gives local port 6345.
        Dim randomInt As Integer = random.Next(1000, 5000)
        Dim PORT As Integer = 4000 + randomInt

        Dim TRANSPORT_TYPE As PortSIP.TRANSPORT_TYPE = PortSIP.TRANSPORT_TYPE.TRANSPORT_UDP
        ' Maps the stored transport name to the SDK enum. Unknown or empty values fall back to
        ' UDP, the same as the initial value.
        Select Case My.Settings.sip_transport_type
            Case "UDP"
                TRANSPORT_TYPE = PortSIP.TRANSPORT_TYPE.TRANSPORT_UDP
            Case "TLS"
                TRANSPORT_TYPE = PortSIP.TRANSPORT_TYPE.TRANSPORT_TLS
            Case "TCP"
                TRANSPORT_TYPE = PortSIP.TRANSPORT_TYPE.TRANSPORT_TCP
            Case "PERS"
                TRANSPORT_TYPE = PortSIP.TRANSPORT_TYPE.TRANSPORT_PERS
            Case Else
                TRANSPORT_TYPE = PortSIP.TRANSPORT_TYPE.TRANSPORT_UDP
        End Select
        ' The form is passed as the callback target, so the SDK events arrive in the functions
        ' below that implement PortSIP.SIPCallbackEvents.
        _sdkLib = New PortSIP.PortSIPLib(0, 0, Me)
        Application.DoEvents()
        ''Create the SDK Callbaks component ,
        Dim ret As Boolean = _sdkLib.createCallbackHandlers()
        If Not ret Then
            _sdkLib.releaseCallbackHandlers()
            Return
        End If

        Dim log_path As String = get_log_path()

        Dim user_agent As String = "Callbox Softphone v" & sf_version & "@windows"

        ' Binds on all local interfaces at PORT with SDK logging off and MAX_LINES lines. The user
        ' agent carries sf_version.
        Dim result As Integer = _sdkLib.initialize(TRANSPORT_TYPE, "0.0.0.0", PORT,
            PortSIP.PORTSIP_LOG_LEVEL.PORTSIP_LOG_NONE,
            log_path,
            MAX_LINES, user_agent,
            0, 0, "\", "", False)


        ' A nonzero result means failure. Only the callback handlers are released here, because
        ' the SDK never initialized. The user is pointed to antivirus and audio device checks.
        If result <> 0 Then
            _sdkLib.releaseCallbackHandlers()
            MessageBox.Show("Não foi possivel inicializar o softphone." & vbNewLine &
                            "Por favor verifique o antivirus, windows defender e os dispositivos de audio.", "Erro de inicialização", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ' From here on every failure path calls unInitialize before clearing this flag, keeping
        ' the flag and the SDK state in step.
        _SIPInited = True
        add_sip_log("Inicializado.", 0)

        ' Audio devices are loaded only after initialize has succeeded.
        loadDevices()

        ''################ licensa ##############
        Dim _dk As String = "<ENCODED_LICENSE_KEY>"
        result = _sdkLib.setLicenseKey(_a_decode(CStr(_b_decode(_dk)), _a_k, _a_iK))

        ''#####################

        'Settings login in
        checa_servidores_sip()
        atualiza_tentativa_registro()
        atualiza_check_sip_failover()
        ' The register tracking timer is enabled before any registration is attempted, even if
        ' setUser later fails.
        tmr_register_track.Enabled = True
        Dim server As String
        ' servidor_sip_registrar picks the registrar: 1 uses sip_server, and any other value uses
        ' sip_server2.
        If servidor_sip_registrar = 1 Then
            server = My.Settings.sip_server
        Else
            server = My.Settings.sip_server2
        End If

        Dim user As String = My.Settings.sip_username
        Dim pass As String = My.Settings.sip_password
        Dim domain As String = My.Settings.sip_domain
        Dim displayName As String = My.Settings.sip_display_name
        Dim authName As String = My.Settings.sip_auth_name
        Dim sip_port As Integer = My.Settings.sip_port
        Dim stun_port As Integer = My.Settings.stun_port
        Dim stun_server As String = My.Settings.stun_server
        Dim userTLSCert As Integer = 0
        Dim pcsc As String = ""
        random = Nothing
        ' A GUID is generated and saved on the first run only, so every later startup sends the
        ' same instance id.
        If My.Settings.app_uuid = "" Then
            My.Settings.app_uuid = System.Guid.NewGuid.ToString
            My.Settings.Save()
        End If
        Dim config_app_uuid As String = My.Settings.app_uuid
        Dim contactHeader As New System.Text.StringBuilder

        Dim contact As String = CStr(_sdkLib.getSipMessageHeaderValue("REGISTER",
                                                             "Contact", contactHeader, 500))
        result = _sdkLib.setInstanceId(config_app_uuid) 'REGISTER Contact header paramter "+sip.instance"
        ' The user is set against the registrar chosen above. pcsc is empty and userTLSCert is 0,
        ' so no TLS certificate index is supplied.
        result = _sdkLib.setUser(user, displayName, authName, pass, domain, server, sip_port, stun_server, stun_port, pcsc, userTLSCert)
        ' rport is enabled only when setUser returned 0, so a nonzero code from either call
        ' reaches the check below.
        If result = 0 Then result = _sdkLib.enableRport(True) 'enable the client symmetric response routing with RPORT.

        ' Teardown runs in reverse order of setup: unInitialize first, then release the callbacks,
        ' clear the flag and the SIP log.
        If (result <> 0) Then
            _sdkLib.unInitialize()
            _sdkLib.releaseCallbackHandlers()
            _SIPInited = False
            clean_sip_log()
            MessageBox.Show("Erro ao configurar usuario.", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        'Add some support Mime types
        _sdkLib.addSupportedMimeType("INFO", "text", "plain")
        _sdkLib.addSupportedMimeType("NOTIFY", "application", "media_control+xml")
        add_sip_log("Succeeded set user information.", 0)
        SetSRTPType()

        ' A keep_alive of 0 disables RTP keep-alive, and any other value enables it with payload
        ' 126 and 3600. In both branches setKeepAliveTime receives the raw setting.
        If My.Settings.keep_alive = 0 Then
            result = _sdkLib.setRtpKeepAlive(False, 126, 3600)
            result = _sdkLib.setKeepAliveTime(My.Settings.keep_alive)
        Else
            result = _sdkLib.setRtpKeepAlive(True, 126, 3600)
            result = _sdkLib.setKeepAliveTime(My.Settings.keep_alive)
        End If

        If My.Settings.keep_alive = 0 Then result = _sdkLib.setRtpKeepAlive(False, 128, 5000)
        softphone_mute(False, False)

        ' Codecs and call settings are applied after the user is set and before registering.
        UpdateAudioCodecs()
        call_settings()


        ' Registration happens only when sip_register is on, using tempo_registro as the expiry.
        ' If it fails, both flags are cleared and the SDK is torn down. With sip_register off, the
        ' SDK stays initialized but unregistered.
        If My.Settings.sip_register Then
            result = _sdkLib.registerServer(My.Settings.tempo_registro, 0)
            If result <> 0 Then
                _SIPInited = False
                _SIPLogined = False
                _sdkLib.unInitialize()
                _sdkLib.releaseCallbackHandlers()
                clean_sip_log()
                Return
            End If
            add_sip_log("Registrando...", 0)
        End If
        ' The session timer is enabled only when startup reaches this point; every early return
        ' leaves it off.
        tmr_session.Enabled = True

    End Sub

    ''' <summary>
    ''' Routes keyboard input to softphone actions. Enter dials or recalls the last number,
    ''' Backspace edits the display, Escape acts according to call state, and digits, * and # go to
    ''' the keypad. All keys are ignored while the contact editor, the history or a transfer is
    ''' open.
    ''' </summary>
    Private Sub frm_softphone_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If is_config_contact Or is_history Or is_tranfering Then
            Return
        End If

        If Not is_config_contact And Not is_history Then
            ' Focus is moved to the emptied txt_keep_focus box before the key is handled.
            txt_keep_focus.Text = ""
            txt_keep_focus.Focus()
        End If


        If e.KeyChar = ControlChars.Cr Then
            ' Enter acts only when the current line has no active session. With an empty display
            ' and atalho_rediscar on, the first Enter only copies redial_history into the display.
            ' The second Enter then finds the display filled and dials via softphone_chamar, if
            ' atalho_chamar is on.
            If Not _CallSessions(_CurrentlyLine).getSessionState() Then
                If lbl_display.Text = "" Then
                    If My.Settings.atalho_rediscar Then
                        If redial_history <> "" Then
                            Me.lbl_display.Text = redial_history
                            Me.lbl_message.Text = ""
                            e.Handled = True
                            Return
                        End If
                    End If
                End If
                If My.Settings.atalho_chamar Then
                    softphone_chamar(False)
                End If
                e.Handled = True
                Return
            End If
        End If
        ' The state is compared as a string: "IDLE", "SELECTED", "INCOMMING", "UP" or "HOLD".
        ' These spellings must match what the session returns.
        Dim call_state As String = _CallSessions(_CurrentlyLine).wn_get_session_state()
        ' Backspace edits the display only in IDLE or SELECTED, so the number cannot change during
        ' a call.
        If e.KeyChar = ChrW(8) Then
            Select Case call_state
                Case "IDLE"
                    backspace_display()
                Case "SELECTED"
                    backspace_display()
            End Select
        End If
        ' Escape first closes the DTMF panel. Otherwise it clears in IDLE, SELECTED or any unknown
        ' state, rejects an INCOMMING call, and hangs up in UP or HOLD. Each action is gated by
        ' its atalho_ setting. e.Handled is set even when the setting is off.
        If e.KeyChar = ChrW(27) Then
            If is_sending_dtmf Then
                bt_Ocultar.PerformClick()
                Return
            End If
            If is_config_contact Then
                Return
            End If
            Select Case call_state
                Case "IDLE"
                    If My.Settings.atalho_limpar Then
                        softphone_limpar()
                    End If
                Case "SELECTED"
                    If My.Settings.atalho_limpar Then
                        softphone_limpar()
                    End If
                Case "INCOMMING"
                    If My.Settings.atalho_rejeitar Then
                        softphone_rejeitar()
                    End If
                Case "UP"
                    If My.Settings.atalho_desligar Then
                        softphone_desligar()
                    End If
                Case "HOLD"
                    If My.Settings.atalho_desligar Then
                        softphone_desligar()
                    End If
                Case Else
                    If My.Settings.atalho_limpar Then
                        softphone_limpar()
                    End If
            End Select


            e.Handled = True
        Else
            ' Other keys are compared as one-character strings, and digits, * and # are forwarded
            ' to keypad.
            Dim teclado As String = e.KeyChar.ToString
            Select Case teclado
                Case "\n"
                    If findSession(_CurrentlyLine) = -1 Then
                        softphone_chamar(False)
                    End If
                    If lbl_display.Text = "" Then
                        If redial_history <> "" Then
                            lbl_display.Text = redial_history
                            e.Handled = True
                            Return
                        End If
                    End If
                Case "Escape"
                    If is_sending_dtmf Then
                        bt_Ocultar.PerformClick()
                        Return
                    End If
                    ' Cancelling a transfer sends * as DTMF, clears the destination and moves both
                    ' transfer panels off-screen.
                    If is_tranfering Then
                        is_tranfering = False
                        send_dtmf("*")
                        txt_destino_transferir.Text = ""
                        pnl_transferir.Left = -500
                        pnl_transferir_contato.Left = -500
                        Return
                    End If
                    If is_config_contact Then
                        Return
                    End If
                    If Not (findSession(_CurrentlyLine) = -1) Then
                        softphone_desligar()
                    Else
                        softphone_limpar()
                    End If
                Case "0"
                    keypad("0")
                Case "1"
                    keypad("1")
                Case "2"
                    keypad("2")
                Case "3"
                    keypad("3")
                Case "4"
                    keypad("4")
                Case "5"
                    keypad("5")
                Case "6"
                    keypad("6")
                Case "7"
                    keypad("7")
                Case "8"
                    keypad("8")
                Case "9"
                    keypad("9")
                Case "*"
                    keypad("*")
                Case "#"
                    keypad("#")
            End Select

            If Not is_config_contact Then
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Prepares the form in order: command-line arguments, a settings reset on version change,
    ''' fixed layout, tray, call sessions, SIP flags, then startup_softphone. The form is shown only
    ''' at the end. redial_history is read after startup, so it is empty while startup runs.
    ''' </summary>
    Private Sub frm_softphone_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Check for local SF update

        Dim args As String() = Environment.GetCommandLineArgs()
        NewArgumentsReceived(args)

        Try
            ' reset_settings_update runs when the stored version differs from sf_version, and also
            ' when reading the stored version throws.
            If My.Settings.softphone_versao <> sf_version Then
                reset_settings_update()
            End If
        Catch ex As Exception
            reset_settings_update()
        End Try


#Region "ajusta frm para nãop vazar e aparecer piscando"
        'ajusta frm para não vazar e aparecer piscando
        Me.Width = 300
        Me.pnl_contatos.Width = 300
        Me.lbl_versao.Text = "v" & sf_version

        frm_sobre.lbl_versao.Text = "v " & up_sfv & "." & up_sfs & "." & up_sfp
        set_panel_inicial_state()
        ' On every load the video tab is removed, and both video options are forced off and saved.
        frm_settings.TabControl1.TabPages.Remove(frm_settings.tab_config_video)
        My.Settings.enable_video_calls = False
        My.Settings.auto_answer_video = False
        My.Settings.Save()
        If dial_after_init <> "" Then
            softphone_fake_call(dial_after_init)
        End If


#End Region

        Me.Text = APP_NAME
        tray.Text = APP_NAME
        load_panel_settings()

        lbl_display.Text = ""
        lbl_message.Text = ""

        ' FRM_MAX_HEIGH ends one pixel above the bottom of pnl_menu_baixo. Setting MinimumSize and
        ' MaximumSize to the same size makes the form non-resizable.
        FRM_MAX_HEIGH = Me.pnl_menu_baixo.Top + Me.pnl_menu_baixo.Height - 1


        'Redimensiona o formulario conforme o no tamanho das imagns de b
        Me.Width = FRM_MAX_WIDTH
        Me.Height = FRM_MAX_HEIGH
        Dim form_size As System.Drawing.Size
        form_size.Width = FRM_MAX_WIDTH
        form_size.Height = FRM_MAX_HEIGH
        Me.MaximumSize = form_size
        Me.MinimumSize = form_size

        'tamanho em regra justado com -1 para nao haver vazamento de tela
        'por algum motivo estou sempre vazando 2 pixers
        ' redimensiona borda conforme novo tamanho da tela --- importante muder as bordas importante descobrir a largura de uma forma alternativa. evitar numeros magicos.

        Me.img_borda_direita.Height = FRM_MAX_HEIGH + 10
        Me.img_borda_esquerda.Height = FRM_MAX_HEIGH + 10
        Me.img_borda_header.Width = FRM_MAX_WIDTH + 10
        Me.img_borda_logo.Width = FRM_MAX_WIDTH + 10
        Me.img_borda_menu.Width = FRM_MAX_WIDTH + 10
        'relocalizando bordas. importante manter tudo no seu lugar.
        Me.img_borda_header.Left = 0
        Me.img_borda_header.Top = 0
        Me.img_borda_menu.Left = 0
        Me.img_borda_menu.Top = FRM_MAX_HEIGH - 1
        Me.img_borda_esquerda.Top = 0
        Me.img_borda_direita.Top = 0
        Me.img_borda_esquerda.Left = 0
        Me.img_borda_direita.Left = FRM_MAX_WIDTH - 1


        Dim margem As Integer = 0

        img_minimizar.Top = margem
        img_sair.Top = margem

        ' Close sits flush right and minimize sits directly to its left. For example, with width
        ' 300, margem 0 and two 20 px icons, close is at 280 and minimize at 260.
        img_sair.Left = FRM_MAX_WIDTH - (img_sair.Width + margem)
        img_minimizar.Left = FRM_MAX_WIDTH - (img_sair.Width + margem + img_minimizar.Width + margem)

        Dim retorno As Object
        retorno = registraComandoLocal("l5", "l5")
        retorno = registraComandoLocal("Tel", "tel")
        retorno = registraComandoLocal("SIP", "sip")

        'set up call sessions
        For i As Integer = LINE_BASE To MAX_LINES
            _CallSessions(i) = New PortSIP.Session
            _CallSessions(i).reset()

            Me.ComboBoxLines.Items.Add("Linha " & i)
            System.Console.WriteLine("Add Linha --> " & i.ToString)
        Next

        _SIPInited = False
        _SIPLogined = False

        _CurrentlyLine = 1 'Default first "Line".
        ' The exception is swallowed, so a combo box with fewer than two entries leaves the
        ' selection unchanged instead of aborting the load.
        Try
            Me.ComboBoxLines.SelectedIndex = 1
        Catch ex As Exception

        End Try

        systemTray()
        aways_on_top(My.Settings.app_aways_on_top)
        sf_checa_permissoes_ramal()
        ' SDK startup runs before the form is shown. The window only appears after startup
        ' returns, whether startup succeeded or not.
        startup_softphone()
        redial_history = My.Settings.redial_history

        Me.WindowState = FormWindowState.Normal
        Me.Show()
        Me.ShowInTaskbar = True

    End Sub

#End Region

#Region "chamadas"

    ''' <summary>
    ''' Reads the SIP message one line at a time, with the header name before the first colon and
    ''' the value after it. X-Callbox-CTI "teams", P-Auto-answer "normal" and Call-Info
    ''' "answer-after=0" mark the session for auto-answer. CBX_UID, cti_id and cti_agente_id are
    ''' stored on the session. Session lookup happens only for "invite" messages, except CBX_UID,
    ''' which always looks up the session. Every line is written to the debug log at level 4.
    ''' </summary>
    Public Sub get_session_headers(signal As String, tipo As String, sessionId As Integer)
        atualiza_check_sip_failover()
        Dim x As Integer = -1
        Dim key_cti As String = ""

        Dim headers As String() = signal.Split(vbCrLf)

        For Each s In headers
            ' x is reset for each line, so a session found for one header is never reused for the
            ' next.
            x = -1
            ' The split happens at every colon, so the value is only the text up to the next
            ' colon. For example, "Call-Info: answer-after=0" yields "answer-after=0".
            ' header_data(1) is read only inside the matched cases.
            Dim header_data As String() = s.Split(":")
            header_data(0) = header_data(0).Trim()
            Select Case header_data(0)
                Case "X-Callbox-CTI"
                    key_cti = header_data(1).Trim
                    If tipo = "invite" Then
                        x = findSession(sessionId)
                    End If

                    If x <> -1 Then
                        If key_cti = "teams" Then
                            _CallSessions(x).wn_set_auto_answer(True)
                        End If
                    End If
                Case "P-Auto-answer", "Call-Info"
                    If header_data(0) = "P-Auto-answer" And header_data(1).Trim = "normal" Then
                        If tipo = "invite" Then
                            x = findSession(sessionId)
                        End If

                        If x <> -1 Then
                            _CallSessions(x).wn_set_auto_answer(True)
                        End If
                    End If
                    If header_data(0) = "Call-Info" And header_data(1).Trim = "answer-after=0" Then
                        If tipo = "invite" Then
                            x = findSession(sessionId)
                        End If
                        If x <> -1 Then
                            _CallSessions(x).wn_set_auto_answer(True)
                        End If
                    End If
                Case "CBX_UID"
                    x = findSession(sessionId)
                    If x <> -1 Then
                        _CallSessions(x).setSessionUid(header_data(1).Trim)
                    End If
                Case "cti_id"
                    If tipo = "invite" Then
                        x = findSession(sessionId)
                    End If
                    If x <> -1 Then
                        _CallSessions(x).wn_set_cti_id(header_data(1).Trim)
                    End If
                Case "cti_agente_id"
                    If tipo = "invite" Then
                        x = findSession(sessionId)
                    End If
                    If x <> -1 Then
                        _CallSessions(x).wn_set_cti_agent_id(header_data(1).Trim)
                    End If
            End Select


            Dim debug_str As String = "protocol --> [" & tipo.ToUpper & "] " & s
            add_debug_log(debug_str, 4)
        Next
    End Sub

    Function onDialogStateUpdated(callbackIndex As Integer, callbackObject As Integer, BLFMonitoredUri As String, BLFDialogState As String, BLFDialogId As String, BLFDialogDirection As String) As Integer Implements PortSIP.SIPCallbackEvents.onDialogStateUpdated
        Dim message As String = "The user "
        message += BLFMonitoredUri
        message += " dialog state is updated: "
        message += BLFDialogState
        message += ", dialog id: "
        message += BLFDialogId
        message += ", direction: "
        message += BLFDialogDirection

        Return 0
    End Function

    Function onRecvNotifyOfSubscription(callbackIndex As Integer, callbackObject As Integer, subscribeId As Integer, notifyMsg As System.Text.StringBuilder, contentData() As Byte, contentLenght As Integer) As Integer Implements PortSIP.SIPCallbackEvents.onRecvNotifyOfSubscription

        Return 0
    End Function

    Function onSubscriptionFailure(callbackIndex As Integer, callbackObject As Integer, subscribeId As Integer, statusCode As Integer) As Integer Implements PortSIP.SIPCallbackEvents.onSubscriptionFailure
        Return 0
    End Function

    Function onSubscriptionTerminated(callbackIndex As Integer, callbackObject As Integer, subscribeId As Integer) As Integer Implements PortSIP.SIPCallbackEvents.onSubscriptionTerminated
        Return 0
    End Function

    ''' <summary>
    ''' The event is ignored for sessions not found on a line. Labels are updated through Me.Invoke
    ''' so they change on the form's thread.
    ''' </summary>
    Function onACTVTransferFailure(callbackIndex As Integer, callbackObject As Integer, sessionId As Integer, reason As String, code As Integer) As Integer Implements PortSIP.SIPCallbackEvents.onACTVTransferFailure
        Dim x As Integer = findSession(sessionId)
        If x = -1 Then
            Return 0
        End If
        Me.Invoke(Sub()
                      lbl_display.Text = "Erro ao tranferir"
                  End Sub)
        Return 0
    End Function

    ''' <summary>
    ''' After a successful transfer the local leg is hung up and its line slot is reset, so the line
    ''' can be reused.
    ''' </summary>
    Function onACTVTransferSuccess(callbackIndex As Integer, callbackObject As Integer, sessionId As Integer) As Integer Implements PortSIP.SIPCallbackEvents.onACTVTransferSuccess
        Dim x As Integer = findSession(sessionId)
        If x = -1 Then
            Return 0
        End If
        _sdkLib.hangUp(_CallSessions(x).getSessionId())
        _CallSessions(x).reset()
        Me.Invoke(Sub() lbl_display.Text = "Chamada transferida.")
        Return 0
    End Function

    Function onAudioRawCallback(callbackObject As IntPtr, sessionId As Integer, callbackType As Integer, data() As Byte, dataLength As Integer, samplingFreqHz As Integer) As Integer Implements PortSIP.SIPCallbackEvents.onAudioRawCallback
        Dim audioType As PortSIP.AUDIOSTREAM_CALLBACK_MODE = callbackType
        Select Case audioType
            Case PortSIP.AUDIOSTREAM_CALLBACK_MODE.AUDIOSTREAM_LOCAL_MIX
                'The data contains the local device audio data that send to remote side
            Case PortSIP.AUDIOSTREAM_CALLBACK_MODE.AUDIOSTREAM_REMOTE_MIX
                'The data contains all remote parties mixed audio data
            Case PortSIP.AUDIOSTREAM_CALLBACK_MODE.AUDIOSTREAM_LOCAL_PER_CHANNEL
                'The data contain local current channel audio data
            Case PortSIP.AUDIOSTREAM_CALLBACK_MODE.AUDIOSTREAM_REMOTE_PER_CHANNEL
                'The data contain remote current channel audio data

        End Select
        Return 0
    End Function

    ''' <summary>
    ''' Marks the answered session as up, records the start time and codecs, and starts sending
    ''' video when the session has video. The UI is then updated through Me.Invoke. Unknown session
    ''' ids are ignored.
    ''' </summary>
    Function onInviteAnswered(callbackIndex As Integer, callbackObject As Integer, sessionId As Integer, callerDisplayName As String, caller As String, calleeDisplayName As String, callee As String, audioCodecNames As String, videoCodecNames As String, existsAudio As Boolean, existsVideo As Boolean, sipMessage As System.Text.StringBuilder) As Integer Implements PortSIP.SIPCallbackEvents.onInviteAnswered
        Dim x As Integer = findSession(sessionId)

        If x = -1 Then
            Return 0
        End If

        ' The video flag is only ever set to True here, so a session already marked for video
        ' keeps it even when the answer has no video.
        If existsVideo Then
            _CallSessions(x).setSessionVideo(True)
        End If

        If _CallSessions(x).getSessionVideo() = True Then

            Me.Invoke(Sub()
                          softphone_enviar_video()
                      End Sub)
        End If
        ' Setting the session state to True is what makes KeyPress treat Enter as "call in
        ' progress" on this line.
        _CallSessions(x).setSessionState(True)
        _CallSessions(x).wn_set_session_state("UP")
        _CallSessions(x).wn_set_sessionCallStart(_getCallTimeStart())
        _CallSessions(x).wn_set_sessionAudioCodec(audioCodecNames)
        _CallSessions(x).wn_set_sessionVideoCodec(videoCodecNames)
        Me.Invoke(Sub() lbl_display.Text = "Chamada ativa...")

        Me.Invoke(Sub() outgoing_answer())
        Me.Invoke(Sub() seta_atendimento_saida())

        ' A refer call flag is cleared once the call is answered.
        If _CallSessions(x).isReferCall() Then
            _CallSessions(x).setReferCall(False, 0)
        End If
        Return 0
    End Function

    Function onInviteBeginingForward(callbackIndex As Integer, callbackObject As Integer, forwardTo As String) As Integer Implements PortSIP.SIPCallbackEvents.onInviteBeginingForward
        Return 0
    End Function


#End Region


End Class
