''' <summary>
''' Holds the program name and version parts, asks an update endpoint whether a newer build exists,
''' and carries user settings across a reset of My.Settings. Both update checks post the same name
''' and version body through http_requestC. On a non-error reply they split it on "|" into up_dw_nv
''' and up_dw_url and return False; otherwise they return True, including on any exception.
''' sf_check_update also throttles itself with a timestamp kept in My.Settings.
''' reset_settings_update copies chosen settings aside, resets to defaults, writes them back,
''' reapplies the startup registry entry and saves.
''' </summary>
Module mdl_update
    Public up_sfn As String = "LansaLio"
    Public up_sfv As String = "1"
    Public up_sfs As String = "2"
    Public up_sfp As String = "37"
    ''' <summary>
    ''' Built once at load from the parts above, giving "1.2.37"; reset_settings_update stores it as
    ''' softphone_versao.
    ''' </summary>
    Public sf_version As String = up_sfv & "." & up_sfs & "." & up_sfp
    ''' <summary>
    ''' The name and version go in the POST body built by the checks, not appended after the
    ''' trailing "?".
    ''' </summary>
    Public up_check_url As String = "download.example/softwares/checa_update?"
    ''' <summary>
    ''' Only check_update reads this flag; sf_check_update runs regardless of it.
    ''' </summary>
    Public disable_updates As Boolean = False
    ' Cópias dos ajustes de áudio e codecs que reset_settings_update guarda durante o My.Settings.Reset().
    Dim _audio_aec_, _audio_agc_, _audio_ans_, _audio_cgn_, _audio_vad_, _disable_dsp_ As Boolean
    Dim _audiocodec_pcmu_, _audiocodec_pcma_, _audiocodec_g729_, _audiocodec_opus_, _audiocodec_ilbc_ As Boolean
    Dim _audiocodec_gsm_, _audiocodec_amr_, _audiocodec_g722_, _audiocodec_g7221_, _audiocodec_speex_ As Boolean
    Dim _videocodec_h263_, _videocodec_h2631998_, _videocodec_h264_, _videocodec_vp8_ As Boolean

    Public Function sf_check_update() As Boolean
        Try
            ' Seconds since the Unix epoch; the Double from Math.Round is narrowed to Long.
            Dim unixTime As Long = Math.Round(DateTime.UtcNow.Subtract(New DateTime(1970, 1, 1)).TotalSeconds)
            ' The stored stamp is the last check time plus up_ts_diff, so a check is skipped while
            ' now is less than last + 2 × up_ts_diff. With up_ts_diff = 3600 and a check at 1000,
            ' 4600 is stored. At 8000, 4600 > 4400 skips; at 8300, 4600 > 4700 is false, so the
            ' check runs.
            If My.Settings.ts_update_check > (unixTime - up_ts_diff) Then
                Return True
            End If

            ' The stamp is saved before the request, so a failed or erroring request still starts
            ' a new waiting period.
            My.Settings.ts_update_check = unixTime + up_ts_diff
            My.Settings.Save()
            ' The body looks like "a=LansaLio&v=1&m=2&p=37".
            Dim post As String = "a=" & up_sfn & "&v=" & up_sfv & "&m=" & up_sfs & "&p=" & up_sfp
            Dim req1 As String = http_requestC(up_check_url, post)

            ' The two sentinel strings are the error results this code expects from http_requestC.
            ' Any other reply is read as "version|url", so "1.2.38|x" sets up_dw_nv to "1.2.38". A
            ' reply without "|" makes index 1 throw, which the Catch turns into True.
            If req1 <> "ERRO_EMPTY" And req1 <> "ERRO_EXEPTION" Then
                Dim tmp_update_check() As String = req1.Split("|")
                up_dw_nv = tmp_update_check(0)
                up_dw_url = tmp_update_check(1)
                Return False
            End If
            Return True

        Catch ex As Exception
            writeExeption(ex)
            Return True
        End Try
    End Function
    ''' <summary>
    ''' Same request and parsing as sf_check_update, but with no timestamp throttle; it is gated
    ''' only by disable_updates.
    ''' </summary>
    Public Function check_update()
        Try
            If disable_updates = True Then
                Return True
            End If
            Dim post As String = "a=" & up_sfn & "&v=" & up_sfv & "&m=" & up_sfs & "&p=" & up_sfp
            Dim req1 As String = http_requestC(up_check_url, post)

            If req1 <> "ERRO_EMPTY" And req1 <> "ERRO_EXEPTION" Then
                Dim tmp_update_check() As String = req1.Split("|")
                up_dw_nv = tmp_update_check(0)
                up_dw_url = tmp_update_check(1)

                Return False
            End If
            Return True

        Catch ex As Exception
            writeExeption(ex)
            Return True
        End Try
    End Function
    Public Sub reset_settings_update()
        ' Any failing statement is skipped and execution continues at the next one. If a settings
        ' read throws, its local keeps its declared default, and the restore goes on instead of
        ' aborting half-way.
        On Error Resume Next
        Dim user_sip_auth_name As String = My.Settings.sip_auth_name
        Dim user_sip_display_name As String = My.Settings.sip_display_name
        Dim user_sip_domain As String = My.Settings.sip_domain
        Dim user_sip_password As String = My.Settings.sip_password
        ' Both ports are captured as strings; the assignments back to sip_port and stun_port
        ' depend on Visual Basic's implicit conversion to the setting's type.
        Dim user_sip_port As String = My.Settings.sip_port.ToString
        Dim user_sip_server As String = My.Settings.sip_server
        Dim user_sip_server2 As String = My.Settings.sip_server2
        Dim user_sip_keep_alive As String = My.Settings.keep_alive
        Dim user_sip_username As String = My.Settings.sip_username
        Dim user_stun_port As String = My.Settings.stun_port.ToString
        Dim user_stun_server As String = My.Settings.stun_server
        Dim user_sip_transport_type As String = My.Settings.sip_transport_type
        Dim user_sip_srtp As String = My.Settings.sip_srtp
        Dim user_record_call_path As String = My.Settings.record_call_path
        Dim user_sip_register As Boolean = My.Settings.sip_register
        _audio_aec_ = My.Settings.audio_aec
        _audio_agc_ = My.Settings.audio_agc
        _audio_ans_ = My.Settings.audio_ans
        _audio_cgn_ = My.Settings.audio_cgn
        _audio_vad_ = My.Settings.audio_vad
        _disable_dsp_ = My.Settings.disable_dsp
        _audiocodec_pcmu_ = My.Settings.audiocodec_pcmu
        _audiocodec_pcma_ = My.Settings.audiocodec_pcma
        _audiocodec_g729_ = My.Settings.audiocodec_g729
        _audiocodec_opus_ = My.Settings.audiocodec_opus
        _audiocodec_ilbc_ = My.Settings.audiocodec_ilbc
        _audiocodec_gsm_ = My.Settings.audiocodec_gsm
        _audiocodec_amr_ = My.Settings.audiocodec_amr
        _audiocodec_g722_ = My.Settings.audiocodec_g722
        _audiocodec_g7221_ = My.Settings.audiocodec_g7221
        _audiocodec_speex_ = My.Settings.audiocodec_speex
        _videocodec_h263_ = My.Settings.videocodec_h263
        _videocodec_h2631998_ = My.Settings.videocodec_h2631998
        _videocodec_h264_ = My.Settings.videocodec_h264
        _videocodec_vp8_ = My.Settings.videocodec_vp8
        Dim user_record_call As Boolean = My.Settings.record_call
        Dim user_record_screen As Boolean = My.Settings.record_screen
        Dim user_call_in_progress As Boolean = False
        Dim user_require_cbx_admin As Boolean = My.Settings.require_cbx_admin
        Dim user_cti_softphone As Boolean = My.Settings.cti_softphone
        Dim user_cti_atender As Boolean = My.Settings.cti_atender
        Dim user_cti_desligar As Boolean = My.Settings.cti_desligar
        Dim user_cti_efetuar As Boolean = My.Settings.cti_efetuar
        Dim user_cti_receber As Boolean = My.Settings.cti_receber
        Dim user_cti_perdida As Boolean = My.Settings.cti_perdida
        Dim user_habilitar_mediaplayer As Boolean = My.Settings.habilitar_mediaplayer
        Dim user_agenda_centralizada As Boolean = My.Settings.agenda_centralizada
        Dim user_permissoes_ramal_callbox As Boolean = My.Settings.permissoes_ramal_callbox
        Dim user_record_screen_path As String = My.Settings.record_screen_path
        Dim user_transfer_code As String = My.Settings.transfer_code
        Dim user_cti_url_atender As String = My.Settings.cti_url_atender
        Dim user_cti_url_desligar As String = My.Settings.cti_url_desligar
        Dim user_cti_url_receber As String = My.Settings.cti_url_receber
        Dim user_cti_url_efetuar As String = My.Settings.cti_url_efetuar
        Dim user_cti_url_perdida As String = My.Settings.cti_url_perdida
        Dim user_mediaplayer_path As String = My.Settings.mediaplayer_path
        ' tom_chamada is never read here; this empty value is what gets written back below.
        Dim user_tom_chamada As String = ""
        Dim user_iniciar_com_windows As Boolean = True
        Dim user_multiplas_instancias As Boolean = False
        Dim user_resgistrar_protocolo_l5 As Boolean = True
        Dim user_resgistrar_protocolo_sip As Boolean = False
        Dim user_resgistrar_protocolo_tel As Boolean = False
        Dim user_resgistrar_protocolo_customizado As Boolean = False
        Dim user_resgistrar_protocolo_customizado_protocolo As String = ""

        user_iniciar_com_windows = My.Settings.iniciar_com_windows
        user_multiplas_instancias = My.Settings.softphone_multiplas_instancias
        user_resgistrar_protocolo_l5 = My.Settings.resgistrar_protocolo_l5
        user_resgistrar_protocolo_sip = My.Settings.resgistrar_protocolo_sip
        user_resgistrar_protocolo_tel = My.Settings.resgistrar_protocolo_tel
        user_resgistrar_protocolo_customizado = My.Settings.resgistrar_protocolo_customizado
        user_resgistrar_protocolo_customizado_protocolo = My.Settings.resgistrar_protocolo_customizado_protocolo
        Dim user_verifica_atualizacoes As Boolean = My.Settings.verificar_atualizacoes
        ' These three audio options are forced on regardless of what was saved, while ans, vad and
        ' dsp keep the user's values.
        _audio_aec_ = True
        _audio_agc_ = True
        _audio_cgn_ = True

        ' Reset restores every setting to its configured default, and Save persists that. Only
        ' settings explicitly written below get their earlier values back; everything else,
        ' including ts_update_check, stays at its default.
        My.Settings.Reset()
        My.Settings.Save()

        My.Settings.sip_auth_name = user_sip_auth_name
        My.Settings.sip_display_name = user_sip_display_name
        My.Settings.sip_domain = user_sip_domain
        My.Settings.sip_password = user_sip_password
        My.Settings.sip_port = user_sip_port
        My.Settings.sip_server = user_sip_server
        My.Settings.sip_server2 = user_sip_server2
        My.Settings.keep_alive = user_sip_keep_alive
        My.Settings.sip_username = user_sip_username
        My.Settings.stun_port = user_stun_port
        My.Settings.stun_server = user_stun_server
        My.Settings.sip_transport_type = user_sip_transport_type
        My.Settings.sip_srtp = user_sip_srtp
        My.Settings.record_call_path = user_record_call_path
        My.Settings.sip_register = user_sip_register
        My.Settings.audio_aec = _audio_aec_
        My.Settings.audio_agc = _audio_agc_
        My.Settings.audio_ans = _audio_ans_
        My.Settings.audio_cgn = _audio_cgn_
        My.Settings.audio_vad = _audio_vad_
        My.Settings.disable_dsp = _disable_dsp_
        My.Settings.audiocodec_pcmu = _audiocodec_pcmu_
        My.Settings.audiocodec_pcma = _audiocodec_pcma_
        My.Settings.audiocodec_g729 = _audiocodec_g729_
        My.Settings.audiocodec_opus = _audiocodec_opus_
        My.Settings.audiocodec_ilbc = _audiocodec_ilbc_
        My.Settings.audiocodec_gsm = _audiocodec_gsm_
        My.Settings.audiocodec_amr = _audiocodec_amr_
        My.Settings.audiocodec_g722 = _audiocodec_g722_
        My.Settings.audiocodec_g7221 = _audiocodec_g7221_
        My.Settings.audiocodec_speex = _audiocodec_speex_
        My.Settings.videocodec_h263 = _videocodec_h263_
        My.Settings.videocodec_h2631998 = _videocodec_h2631998_
        My.Settings.videocodec_h264 = _videocodec_h264_
        My.Settings.videocodec_vp8 = _videocodec_vp8_
        My.Settings.record_call = user_record_call
        My.Settings.record_screen = user_record_screen
        My.Settings.require_cbx_admin = user_require_cbx_admin
        My.Settings.cti_softphone = user_cti_softphone
        My.Settings.cti_atender = user_cti_atender
        My.Settings.cti_desligar = user_cti_desligar
        My.Settings.cti_efetuar = user_cti_efetuar
        My.Settings.cti_receber = user_cti_receber
        My.Settings.cti_perdida = user_cti_perdida
        My.Settings.habilitar_mediaplayer = user_habilitar_mediaplayer
        My.Settings.agenda_centralizada = user_agenda_centralizada
        My.Settings.permissoes_ramal_callbox = user_permissoes_ramal_callbox
        My.Settings.record_screen_path = user_record_screen_path
        My.Settings.record_call_path = user_record_call_path
        My.Settings.transfer_code = user_transfer_code
        My.Settings.cti_url_atender = user_cti_url_atender
        My.Settings.cti_url_desligar = user_cti_url_desligar
        My.Settings.cti_url_receber = user_cti_url_receber
        My.Settings.cti_url_efetuar = user_cti_url_efetuar
        My.Settings.cti_url_perdida = user_cti_url_perdida
        My.Settings.mediaplayer_path = user_mediaplayer_path
        My.Settings.softphone_multiplas_instancias = user_multiplas_instancias
        My.Settings.iniciar_com_windows = user_iniciar_com_windows
        My.Settings.tom_chamada = user_tom_chamada
        My.Settings.verificar_atualizacoes = user_verifica_atualizacoes
        ' Records the version that this restored settings set now belongs to.
        My.Settings.softphone_versao = sf_version
        ' Re-creates or removes the Run-key entry to match the restored flag; its Boolean result
        ' is ignored.
        setStartup(user_iniciar_com_windows)
        ' This second Save persists the restored values. Until it runs, the stored settings are
        ' the bare defaults written at 327.
        My.Settings.Save()

    End Sub
End Module
