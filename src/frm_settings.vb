''' <summary>
''' Edits the softphone's stored My.Settings values through a borderless-style form whose header
''' image is dragged to move it. On Load the fixed-choice combo boxes are filled and preselected,
''' device lists are pulled from frm_softphone, and load_sip_settigns then copies every stored value
''' into the controls. The Save button checks the recording paths and ports, and save_sip_settigns
''' copies the controls back and saves them once at the end. After saving, the form hides and calls
''' frm_softphone's deregister, restart and panel-reload methods before reloading its own controls
''' and showing frm_softphone.
''' </summary>
Public Class frm_settings

    ''' <summary>
    ''' True only between a MouseDown and the next MouseUp on img_header; MouseMove ignores the
    ''' cursor while it is False.
    ''' </summary>
    Private drag_from As Boolean
    ''' <summary>
    ''' Cursor offset from the form's left and top edges, captured at MouseDown so the form keeps
    ''' the same grab point while dragged.
    ''' </summary>
    Private mousex_from As Integer
    Private mousey_from As Integer

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Read when the window handle is created; the extra &amp;H20000 bit is ORed in so the base
    ''' class styles are kept.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim myCp As CreateParams = MyBase.CreateParams
            myCp.ClassStyle = myCp.ClassStyle Or &H20000
            Return myCp
        End Get
    End Property

    ''' <summary>
    ''' Records where inside the form the header was grabbed: with the form at Left 100 and the
    ''' cursor at X 130, mousex_from becomes 30.
    ''' </summary>
    Private Sub img_header_MouseDown(sender As Object, e As MouseEventArgs) Handles img_header.MouseDown
        drag_from = True
        mousex_from = Cursor.Position.X - Me.Left
        mousey_from = Cursor.Position.Y - Me.Top
    End Sub

    ''' <summary>
    ''' Re-places the form from the saved offset: continuing the example, a cursor at X 200 puts
    ''' Left at 200 - 30 = 170, so the grab point stays under the cursor.
    ''' </summary>
    Private Sub img_header_MouseMove(sender As Object, e As MouseEventArgs) Handles img_header.MouseMove
        If drag_from Then
            Me.Top = Cursor.Position.Y - mousey_from
            Me.Left = Cursor.Position.X - mousex_from

        End If
    End Sub

    Private Sub img_header_MouseUp(sender As Object, e As MouseEventArgs) Handles img_header.MouseUp
        drag_from = False
    End Sub

    ''' <summary>
    ''' Returns False as soon as any listed character appears in the path and True otherwise, so an
    ''' empty path passes; cmdSaveSettings_Click uses it to refuse recording folders.
    ''' </summary>
    Private Function check_path_chars(ByVal path As String) As Boolean
        Dim escaped_chars As String = "áàâãäÁÀÂÃÄéèêÉÈÊíìÍÌóòôõöÓÒÔÕÖúùüÚÙÜÇç><}{)(;,!?*%~^`@]["
        For Each char0 As Char In escaped_chars
            If path.Contains(char0) Then
                Return False
            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Public so it can run both from frm_settings_Load and after a save, always overwriting what
    ''' the controls currently show with the stored values.
    ''' </summary>
    Public Sub load_sip_settigns()
        txt_sip_authname.Text = My.Settings.sip_auth_name
        txt_sip_displayname.Text = My.Settings.sip_display_name
        txt_sip_domain.Text = My.Settings.sip_domain
        txt_sip_password.Text = My.Settings.sip_password
        txt_sip_port.Text = My.Settings.sip_port.ToString
        txt_sip_server.Text = My.Settings.sip_server
        ' With failover disabled, the second server box is locked and greyed, and still shows the
        ' stored server so that saving keeps it.
        If My.Settings.desabilitar_failover Then
            txt_sip_server2.Text = My.Settings.sip_server2
            txt_sip_server2.Enabled = False
            txt_sip_server2.ReadOnly = True
            txt_sip_server2.BackColor = Color.WhiteSmoke
        Else
            txt_sip_server2.Enabled = True
            txt_sip_server2.ReadOnly = False
            txt_sip_server2.BackColor = Color.White
            txt_sip_server2.Text = My.Settings.sip_server2
        End If

        txt_keep_alive.Text = My.Settings.keep_alive
        txt_sip_username.Text = My.Settings.sip_username
        txt_stun_port.Text = My.Settings.stun_port.ToString
        txt_stun_server.Text = My.Settings.stun_server
        cbx_transport_type.Text = My.Settings.sip_transport_type
        cbx_srtp.Text = My.Settings.sip_srtp
        ' SelectedIndex throws when the stored index is beyond the item count, for example after a
        ' device list shrinks; the catch keeps whatever selection update_audio_devices or Load
        ' already made, and any later device in this block is skipped.
        Try
            cbx_audio_mic.SelectedIndex = My.Settings.audio_device_mic
            cbx_audio_speaker.SelectedIndex = My.Settings.audio_device_speaker
            cbx_video_camera.SelectedIndex = My.Settings.video_device_camera
            cbx_audio_ring.SelectedIndex = My.Settings.audio_device_ring
        Catch ex As Exception

        End Try

        If My.Settings.record_call_path = "" Then
            txt_record_call_path.Text = get_audio_record_path()
        Else
            txt_record_call_path.Text = My.Settings.record_call_path
        End If


        ' Frame rates below 5 are raised and saved at once, so the value given to
        ' trk_record_frame_rate further down is at least 5.
        If My.Settings.video_record_frame_rate < 5 Then
            My.Settings.video_record_frame_rate = 5
            My.Settings.Save()
        End If
        chk_sip_register.Checked = My.Settings.sip_register
        chk_audio_aec.Checked = My.Settings.audio_aec
        chk_audio_agc.Checked = My.Settings.audio_agc
        chk_audio_ans.Checked = My.Settings.audio_ans
        chk_audio_gcn.Checked = My.Settings.audio_cgn
        chk_audio_vad.Checked = My.Settings.audio_vad
        chk_disable_dsp.Checked = My.Settings.disable_dsp
        chk_audiocodec_pcmu.Checked = My.Settings.audiocodec_pcmu
        chk_audiocodec_pcma.Checked = My.Settings.audiocodec_pcma
        chk_audiocodec_g729.Checked = My.Settings.audiocodec_g729
        chk_audiocodec_opus.Checked = My.Settings.audiocodec_opus
        chk_audiocodec_ilbc.Checked = My.Settings.audiocodec_ilbc
        chk_audiocodec_gsm.Checked = My.Settings.audiocodec_gsm
        chk_audiocodec_amr.Checked = My.Settings.audiocodec_amr
        chk_audiocodec_g722.Checked = My.Settings.audiocodec_g722
        chk_audiocodec_g7221.Checked = My.Settings.audiocodec_g7221
        chk_audiocodec_speex.Checked = My.Settings.audiocodec_speex
        chk_videocodec_h263.Checked = My.Settings.videocodec_h263
        chk_videocodec_h2631998.Checked = My.Settings.videocodec_h2631998
        chk_videocodec_h264.Checked = My.Settings.videocodec_h264
        chk_videocodec_vp8.Checked = My.Settings.videocodec_vp8
        chk_enable_video_calls.Checked = My.Settings.enable_video_calls
        chk_auto_answer_video.Checked = My.Settings.auto_answer_video
        cbx_video_resolution.Text = My.Settings.video_resolution
        chk_record_call.Checked = My.Settings.record_call

        chk_record_screen.Checked = My.Settings.record_screen
        txt_record_screen_path.Text = My.Settings.record_screen_path
        txt_record_call_path.Text = get_audio_record_path()
        ' This box is cleared on every load, just as save_sip_settigns always stores
        ' forcar_auto_atendimento as False.
        chk_forcar_auto_atendimento.Checked = False
        trk_record_frame_rate.Value = My.Settings.video_record_frame_rate
        ' TrackBar.Value throws outside its Minimum to Maximum range; a stored bit rate out of
        ' range falls back to the maximum, while lbl_bit_rate below still shows the stored number.
        Try
            trk_record_bit_rate.Value = My.Settings.video_record_bit_rate
        Catch

            trk_record_bit_rate.Value = trk_record_bit_rate.Maximum
        End Try

        trk_record_tamanho.Value = My.Settings.video_record_size
        lbl_bit_rate.Text = My.Settings.video_record_bit_rate & "kb/s"
        lbl_frame_rate.Text = My.Settings.video_record_frame_rate & " fps"
        lbl_video_size.Text = My.Settings.video_record_size & "%"
        txt_transfer_code.Text = My.Settings.transfer_code
        chk_admin_callbox.Checked = My.Settings.require_cbx_admin
        chk_cti.Checked = My.Settings.cti_softphone
        chk_cti_atender.Checked = My.Settings.cti_atender
        chk_cti_desligar.Checked = My.Settings.cti_desligar
        chk_cti_efetuar.Checked = My.Settings.cti_efetuar
        chk_cti_receber.Checked = My.Settings.cti_receber
        chk_cti_perder.Checked = My.Settings.cti_perdida
        txt_cti_url_atender.Text = My.Settings.cti_url_atender
        txt_cti_url_desligar.Text = My.Settings.cti_url_desligar
        txt_cti_url_receber.Text = My.Settings.cti_url_receber
        txt_cti_url_efetuar.Text = My.Settings.cti_url_efetuar
        txt_cti_url_perder.Text = My.Settings.cti_url_perdida
        chk_habilitar_mediaplayer.Checked = My.Settings.habilitar_mediaplayer
        txt_mediaplayer_path.Text = My.Settings.mediaplayer_path
        chk_agenda_centralizada.Checked = My.Settings.agenda_centralizada
        chk_permissoes_ramal_callbox.Checked = My.Settings.permissoes_ramal_callbox
        chk_multiplas_instancias.Checked = My.Settings.softphone_multiplas_instancias
        chk_desabilitar_failover.Checked = My.Settings.desabilitar_failover
        txt_tempo_registro.Text = My.Settings.tempo_registro

        chk_atalho_chamar.Checked = My.Settings.atalho_chamar
        chk_atalho_rediscar.Checked = My.Settings.atalho_rediscar
        chk_atalho_desligar.Checked = My.Settings.atalho_desligar
        chk_atalho_limpar.Checked = My.Settings.atalho_limpar
        chk_atalho_rejeitar.Checked = My.Settings.atalho_rejeitar


        ' The ringtone path is shown only when it is non-blank and the file still exists;
        ' otherwise the box is emptied.
        If My.Settings.tom_chamada.Trim <> "" Then
            If My.Computer.FileSystem.FileExists(My.Settings.tom_chamada) Then
                txt_ton_chamada.Text = My.Settings.tom_chamada
            Else
                txt_ton_chamada.Text = ""

            End If
        Else
            txt_ton_chamada.Text = ""

        End If

        chk_verificar_atualizacoes.Checked = My.Settings.verificar_atualizacoes
    End Sub

    ''' <summary>
    ''' Writes every control back into My.Settings and persists all of it with the single Save near
    ''' the end; the two port conversions rely on cmdSaveSettings_Click having run IsNumeric first.
    ''' </summary>
    Private Sub save_sip_settigns()
        My.Settings.sip_auth_name = txt_sip_authname.Text
        My.Settings.sip_display_name = txt_sip_displayname.Text
        My.Settings.sip_domain = txt_sip_domain.Text
        My.Settings.sip_password = txt_sip_password.Text
        ' cmdSaveSettings_Click has checked that both ports are numbers.
        My.Settings.sip_port = CType(txt_sip_port.Text, Integer)
        My.Settings.sip_server = txt_sip_server.Text
        My.Settings.sip_server2 = txt_sip_server2.Text
        My.Settings.keep_alive = txt_keep_alive.Text

        My.Settings.sip_username = txt_sip_username.Text
        My.Settings.stun_port = CType(txt_stun_port.Text, Integer)
        My.Settings.stun_server = txt_stun_server.Text
        My.Settings.sip_transport_type = cbx_transport_type.Text
        My.Settings.sip_srtp = cbx_srtp.Text
        ' A combo with nothing selected stores -1, which load later assigns back and which leaves
        ' the box with no selection.
        My.Settings.audio_device_mic = cbx_audio_mic.SelectedIndex
        My.Settings.audio_device_speaker = cbx_audio_speaker.SelectedIndex
        My.Settings.video_device_camera = cbx_video_camera.SelectedIndex
        My.Settings.audio_device_ring = cbx_audio_ring.SelectedIndex
        My.Settings.sip_register = chk_sip_register.Checked
        My.Settings.audio_aec = chk_audio_aec.Checked
        My.Settings.audio_agc = chk_audio_agc.Checked
        My.Settings.audio_ans = chk_audio_ans.Checked
        My.Settings.audio_cgn = chk_audio_gcn.Checked
        My.Settings.audio_vad = chk_audio_vad.Checked
        My.Settings.disable_dsp = chk_disable_dsp.Checked
        My.Settings.audiocodec_pcmu = chk_audiocodec_pcmu.Checked
        My.Settings.audiocodec_pcma = chk_audiocodec_pcma.Checked
        My.Settings.audiocodec_g729 = chk_audiocodec_g729.Checked
        My.Settings.audiocodec_opus = chk_audiocodec_opus.Checked
        My.Settings.audiocodec_ilbc = chk_audiocodec_ilbc.Checked
        My.Settings.audiocodec_gsm = chk_audiocodec_gsm.Checked
        My.Settings.audiocodec_amr = chk_audiocodec_amr.Checked
        My.Settings.audiocodec_g722 = chk_audiocodec_g722.Checked
        My.Settings.audiocodec_g7221 = chk_audiocodec_g7221.Checked
        My.Settings.audiocodec_speex = chk_audiocodec_speex.Checked
        My.Settings.videocodec_h263 = chk_videocodec_h263.Checked
        My.Settings.videocodec_h2631998 = chk_videocodec_h2631998.Checked
        My.Settings.videocodec_h264 = chk_videocodec_h264.Checked
        My.Settings.videocodec_vp8 = chk_videocodec_vp8.Checked
        My.Settings.enable_video_calls = chk_enable_video_calls.Checked
        My.Settings.auto_answer_video = chk_auto_answer_video.Checked
        My.Settings.video_resolution = cbx_video_resolution.Text
        My.Settings.video_record_format = cbx_record_screen_video_format.SelectedItem
        My.Settings.video_record_bit_rate = trk_record_bit_rate.Value
        My.Settings.video_record_size = trk_record_tamanho.Value
        My.Settings.video_record_size = trk_record_tamanho.Value
        My.Settings.record_call_path = txt_record_call_path.Text
        My.Settings.record_call = chk_record_call.Checked
        My.Settings.record_screen_path = txt_record_screen_path.Text
        My.Settings.record_screen = chk_record_screen.Checked
        My.Settings.video_record_frame_rate = trk_record_frame_rate.Value
        My.Settings.transfer_code = txt_transfer_code.Text
        My.Settings.require_cbx_admin = chk_admin_callbox.Checked
        My.Settings.cti_softphone = chk_cti.Checked
        My.Settings.cti_tipo = cbx_tipo_cti.Text
        My.Settings.cti_atender = chk_cti_atender.Checked
        My.Settings.cti_desligar = chk_cti_desligar.Checked
        My.Settings.cti_efetuar = chk_cti_efetuar.Checked
        My.Settings.cti_receber = chk_cti_receber.Checked
        My.Settings.cti_perdida = chk_cti_perder.Checked

        My.Settings.cti_url_atender = txt_cti_url_atender.Text
        My.Settings.cti_url_desligar = txt_cti_url_desligar.Text
        My.Settings.cti_url_receber = txt_cti_url_receber.Text
        My.Settings.cti_url_efetuar = txt_cti_url_efetuar.Text
        My.Settings.cti_url_perdida = txt_cti_url_perder.Text
        My.Settings.habilitar_mediaplayer = chk_habilitar_mediaplayer.Checked
        My.Settings.mediaplayer_path = txt_mediaplayer_path.Text
        ' Stored as False on every save whatever the form shows.
        My.Settings.forcar_auto_atendimento = False
        My.Settings.agenda_centralizada = chk_agenda_centralizada.Checked
        My.Settings.permissoes_ramal_callbox = chk_permissoes_ramal_callbox.Checked
        My.Settings.softphone_multiplas_instancias = chk_multiplas_instancias.Checked
        My.Settings.desabilitar_failover = chk_desabilitar_failover.Checked
        ' If assigning the text throws, 120 is stored instead.
        Try
            My.Settings.tempo_registro = txt_tempo_registro.Text
        Catch ex As Exception

            My.Settings.tempo_registro = 120

        End Try

        ' The ringtone setting is only replaced by a non-blank path to an existing file; otherwise
        ' the box is cleared and the earlier stored value stays.
        If txt_ton_chamada.Text.Trim <> "" Then
            If My.Computer.FileSystem.FileExists(txt_ton_chamada.Text) Then
                My.Settings.tom_chamada = txt_ton_chamada.Text
            Else
                txt_ton_chamada.Text = ""

            End If
        Else
            txt_ton_chamada.Text = ""

        End If

        My.Settings.verificar_atualizacoes = chk_verificar_atualizacoes.Checked

        My.Settings.atalho_chamar = chk_atalho_chamar.Checked
        My.Settings.atalho_rediscar = chk_atalho_rediscar.Checked
        My.Settings.atalho_desligar = chk_atalho_desligar.Checked
        My.Settings.atalho_limpar = chk_atalho_limpar.Checked
        My.Settings.atalho_rejeitar = chk_atalho_rejeitar.Checked
        My.Settings.Save()
        ' Runs only after Save has persisted the new values.
        frm_softphone.update_ring_file()
    End Sub

    ''' <summary>
    ''' Reset puts every setting back to its default and Save persists those defaults.
    ''' </summary>
    Public Sub reset_sip_settings()
        My.Settings.Reset()
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' End stops the application straight after the reset, so nothing else in this run reads the
    ''' restored defaults.
    ''' </summary>
    Private Sub cmd_clean_all_Click(sender As Object, e As EventArgs) Handles cmd_clean_all.Click
        reset_sip_settings()
        End
    End Sub

    ''' <summary>
    ''' Hides without saving; the controls are not reverted here, and they are next refreshed from
    ''' My.Settings only when load_sip_settigns runs.
    ''' </summary>
    Private Sub cmdCancelSettings_Click(sender As Object, e As EventArgs) Handles cmdCancelSettings.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Validation order: recording paths first, each only if its recording checkbox is ticked, then
    ''' both ports; any failure shows a message and returns before anything is saved.
    ''' </summary>
    Private Sub cmdSaveSettings_Click(sender As Object, e As EventArgs) Handles cmdSaveSettings.Click
        If chk_record_call.Checked Then
            If Not check_path_chars(txt_record_call_path.Text) Then
                MsgBox("O caminho da gravação não pode conter caracteres especiais")
                Return
            End If
        End If



        If chk_record_screen.Checked Then
            If Not check_path_chars(txt_record_screen_path.Text) Then
                MsgBox("O caminho da gravação não pode conter caracteres especiais")
                Return
            End If

        End If

        ' Or evaluates both checks, and one message covers either port being non-numeric.
        If Not IsNumeric(txt_sip_port.Text) Or Not IsNumeric(txt_stun_port.Text) Then
            MsgBox("A porta deve ser informada em números", MsgBoxStyle.Information, "Atenção")
            Return
        End If

        ' Saving must come before the frm_softphone calls; load_sip_settigns then refreshes the
        ' form from the values just stored.
        save_sip_settigns()
        Me.Hide()
        frm_softphone.deRegisterFromServer()
        frm_softphone.restartFromServer()
        frm_softphone.load_panel_settings()
        load_sip_settigns()
        frm_softphone.Show()
    End Sub
    ''' <summary>
    ''' Public so the three audio device lists can be refilled from frm_softphone's device lists;
    ''' each list is cleared first so repeat calls don't duplicate entries.
    ''' </summary>
    Public Sub update_audio_devices()
        cbx_audio_mic.Items.Clear()
        cbx_audio_speaker.Items.Clear()
        cbx_audio_ring.Items.Clear()

        For Each device_mic As String In frm_softphone.list_mic_devices
            cbx_audio_mic.Items.Add(device_mic)
        Next
        For Each i As String In frm_softphone.list_speaker_devices
            cbx_audio_speaker.Items.Add(i)
        Next
        For Each ring_device As String In frm_softphone.list_ring_device
            cbx_audio_ring.Items.Add(ring_device)
        Next
        ' Each selection has its own Try so a stored index that no longer fits one list does not
        ' stop the others from being restored.
        Try

            cbx_audio_speaker.SelectedIndex = My.Settings.audio_device_speaker
        Catch ex As Exception

        End Try

        Try

            cbx_audio_mic.SelectedIndex = My.Settings.audio_device_mic
        Catch ex As Exception

        End Try

        Try

            cbx_audio_ring.SelectedIndex = My.Settings.audio_device_ring
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Fills the fixed-choice combos and maps stored strings to item positions, so reordering or
    ''' inserting items means updating the index numbers in the matching Select Case.
    ''' </summary>
    Private Sub frm_settings_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim my_size As Size

        cbx_transport_type.Items.Clear()
        cbx_srtp.Items.Clear()
        cbx_video_resolution.Items.Clear()
        cbx_video_camera.Items.Clear()
        cbx_record_screen_video_format.Items.Clear()
        cbx_tipo_cti.Items.Clear()
        ' The design-time size becomes the maximum size, so the form can't be enlarged;
        ' frm_settings_Resize also undoes maximizing.
        my_size.Width = Me.Width
        my_size.Height = Me.Height
        Me.MaximumSize = my_size
        ' Device lists are filled before load_sip_settigns so that its SelectedIndex assignments
        ' have items to select.
        update_audio_devices()
        cbx_transport_type.Items.Add("UDP")
        cbx_transport_type.Items.Add("TLS")
        cbx_transport_type.Items.Add("TCP")
        cbx_transport_type.Items.Add("PERS")
        ' An empty stored transport selects index 1 (TLS), while an unrecognised one selects index
        ' 0 (UDP).
        If My.Settings.sip_transport_type = "" Then
            cbx_transport_type.SelectedIndex = 1
        Else
            Select Case My.Settings.sip_transport_type
                Case "UDP"
                    cbx_transport_type.SelectedIndex = 0
                Case "TLS"
                    cbx_transport_type.SelectedIndex = 1
                Case "TCP"
                    cbx_transport_type.SelectedIndex = 2
                Case "PERS"
                    cbx_transport_type.SelectedIndex = 3
                Case Else
                    cbx_transport_type.SelectedIndex = 0


            End Select
        End If


        ' Items sit at indices 0 to 2 in the order None, Prefer, Force.
        cbx_srtp.Items.Add("None")
        cbx_srtp.Items.Add("Prefer")
        cbx_srtp.Items.Add("Force")
        Try

            cbx_srtp.SelectedIndex = 1
        Catch ex As Exception

        End Try

        If My.Settings.sip_srtp = "" Then
            cbx_srtp.SelectedIndex = 1
        Else

            Select Case My.Settings.sip_srtp
                Case "None"
                    Try
                        cbx_srtp.SelectedIndex = 1
                    Catch ex As Exception

                    End Try

                Case "Prefer"
                    Try
                        cbx_srtp.SelectedIndex = 2
                    Catch ex As Exception

                    End Try

                Case "Force"
                    Try
                        cbx_srtp.SelectedIndex = 3
                    Catch ex As Exception

                    End Try

                Case Else
                    Try
                        cbx_srtp.SelectedIndex = 4
                    Catch ex As Exception

                    End Try

            End Select
        End If
        cbx_video_resolution.Items.Add("QCIF")
        cbx_video_resolution.Items.Add("CIF")
        cbx_video_resolution.Items.Add("VGA")
        cbx_video_resolution.Items.Add("SVGA")
        cbx_video_resolution.Items.Add("XVGA")
        cbx_video_resolution.Items.Add("720P")
        cbx_video_resolution.Items.Add("QVGA")
        ' An empty stored resolution selects index 2 (VGA), while an unrecognised string falls to
        ' index 5 (720P) in Case Else.
        If My.Settings.video_resolution = "" Then
            Try
                cbx_video_resolution.SelectedIndex = 2
            Catch ex As Exception

            End Try

        Else

            Select Case My.Settings.video_resolution
                Case "QCIF"
                    Try
                        cbx_video_resolution.SelectedIndex = 0
                    Catch ex As Exception

                    End Try

                Case "CIF"
                    Try
                        cbx_video_resolution.SelectedIndex = 1
                    Catch ex As Exception

                    End Try

                Case "VGA"
                    Try
                        cbx_video_resolution.SelectedIndex = 2
                    Catch ex As Exception

                    End Try

                Case "SVGA"
                    Try
                        cbx_video_resolution.SelectedIndex = 3
                    Catch ex As Exception

                    End Try

                Case "XVGA"
                    Try
                        cbx_video_resolution.SelectedIndex = 4
                    Catch ex As Exception

                    End Try

                Case "720P"
                    Try
                        cbx_video_resolution.SelectedIndex = 5
                    Catch ex As Exception

                    End Try

                Case "QVGA"
                    Try
                        cbx_video_resolution.SelectedIndex = 6
                    Catch ex As Exception

                    End Try

                Case Else
                    Try
                        cbx_video_resolution.SelectedIndex = 5
                    Catch ex As Exception

                    End Try

            End Select

        End If

        ' Camera names come from frm_softphone; the stored camera index is applied only if it fits
        ' the list, otherwise the catch leaves no selection.
        For Each i As String In frm_softphone.list_camera_devices
            cbx_video_camera.Items.Add(i)
        Next
        Try

            cbx_video_camera.SelectedIndex = My.Settings.video_device_camera
        Catch ex As Exception

        End Try


        cbx_record_screen_video_format.Items.Add("MP4")
        cbx_record_screen_video_format.Items.Add("FLV")
        cbx_record_screen_video_format.Items.Add("AVI")
        cbx_record_screen_video_format.Items.Add("WMV")
        ' Any stored format other than the four listed falls back to index 0 (MP4).
        Select Case My.Settings.video_record_format
            Case "MP4"
                cbx_record_screen_video_format.SelectedIndex = 0
            Case "FLV"
                cbx_record_screen_video_format.SelectedIndex = 1
            Case "AVI"
                cbx_record_screen_video_format.SelectedIndex = 2
            Case "WMV"
                cbx_record_screen_video_format.SelectedIndex = 3
            Case Else
                cbx_record_screen_video_format.SelectedIndex = 0

        End Select

        cbx_tipo_cti.Items.Add("Background")
        cbx_tipo_cti.Items.Add("Abrir navegador")

        ' Any stored CTI type other than the two listed falls back to index 0, Background.
        Select Case My.Settings.cti_tipo
            Case "Background"
                cbx_tipo_cti.SelectedIndex = 0
            Case "Abrir navegador"
                cbx_tipo_cti.SelectedIndex = 1
            Case Else
                cbx_tipo_cti.SelectedIndex = 0
        End Select
        ' Runs last, so the transport, SRTP and resolution boxes end up with the Text stored in
        ' My.Settings, written over the selections made above.
        load_sip_settigns()
    End Sub

    Private Sub cmd_open_folder_tela_Click(sender As Object, e As EventArgs)
        fdl_brorwser.ShowDialog()

    End Sub

    ''' <summary>
    ''' The same folder dialog serves the call, screen and media player paths; only an OK result
    ''' replaces the box text, so Cancel leaves it unchanged.
    ''' </summary>
    Private Sub cmd_open_folder_audio_Click(sender As Object, e As EventArgs) Handles cmd_open_folder_audio.Click
        If fdl_brorwser.ShowDialog() = DialogResult.OK Then txt_record_call_path.Text = fdl_brorwser.SelectedPath
    End Sub

    ''' <summary>
    ''' The labels use the same "fps", "%" and "kb/s" formats as load_sip_settigns, so dragging a
    ''' slider and reopening the form show matching text.
    ''' </summary>
    Private Sub trk_record_frame_rate_Scroll(sender As Object, e As EventArgs) Handles trk_record_frame_rate.Scroll
        lbl_frame_rate.Text = trk_record_frame_rate.Value & " fps"
    End Sub

    Private Sub cmd_testar_ldap_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub trk_record_tamanho_Scroll(sender As Object, e As EventArgs) Handles trk_record_tamanho.Scroll
        lbl_video_size.Text = trk_record_tamanho.Value & "%"
    End Sub

    Private Sub trk_record_bit_rate_Scroll(sender As Object, e As EventArgs) Handles trk_record_bit_rate.Scroll
        lbl_bit_rate.Text = trk_record_bit_rate.Value & "kb/s"
    End Sub

    ''' <summary>
    ''' Hides without saving, the same as cmdCancelSettings_Click.
    ''' </summary>
    Private Sub img_sair_Click(sender As Object, e As EventArgs) Handles img_sair.Click
        Me.Hide()
    End Sub

    Private Sub cmd_open_folder_video_Click(sender As Object, e As EventArgs) Handles cmd_open_folder_video.Click
        If fdl_brorwser.ShowDialog() = DialogResult.OK Then txt_record_screen_path.Text = fdl_brorwser.SelectedPath
    End Sub

    ''' <summary>
    ''' Any attempt to maximize is undone at once, keeping the form at its fixed size.
    ''' </summary>
    Private Sub frm_settings_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Me.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Normal
        End If

    End Sub

    Private Sub cmd_open_folder_mediaplayer_Click_1(sender As Object, e As EventArgs) Handles cmd_open_folder_mediaplayer.Click
        If fdl_brorwser.ShowDialog() = DialogResult.OK Then txt_mediaplayer_path.Text = fdl_brorwser.SelectedPath
    End Sub

    ''' <summary>
    ''' The chosen file is only put in the box here; save_sip_settigns stores it only if the file
    ''' still exists then.
    ''' </summary>
    Private Sub cmd_tom_chamada_Click(sender As Object, e As EventArgs) Handles cmd_tom_chamada.Click
        If ringFileDialog.ShowDialog() = DialogResult.OK Then txt_ton_chamada.Text = ringFileDialog.FileName

    End Sub
End Class
