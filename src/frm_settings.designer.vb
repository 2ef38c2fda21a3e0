<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_settings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_settings))
        Me.cbx_srtp = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.chk_sip_register = New System.Windows.Forms.CheckBox()
        Me.cbx_transport_type = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txt_stun_port = New System.Windows.Forms.TextBox()
        Me.txt_stun_server = New System.Windows.Forms.TextBox()
        Me.txt_sip_port = New System.Windows.Forms.TextBox()
        Me.txt_sip_server = New System.Windows.Forms.TextBox()
        Me.txt_sip_domain = New System.Windows.Forms.TextBox()
        Me.txt_sip_password = New System.Windows.Forms.TextBox()
        Me.txt_sip_authname = New System.Windows.Forms.TextBox()
        Me.txt_sip_displayname = New System.Windows.Forms.TextBox()
        Me.txt_sip_username = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tab_config_audio = New System.Windows.Forms.TabPage()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.cbx_audio_ring = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.chk_disable_dsp = New System.Windows.Forms.CheckBox()
        Me.chk_audio_ans = New System.Windows.Forms.CheckBox()
        Me.chk_audio_agc = New System.Windows.Forms.CheckBox()
        Me.chk_audio_gcn = New System.Windows.Forms.CheckBox()
        Me.chk_audio_vad = New System.Windows.Forms.CheckBox()
        Me.chk_audio_aec = New System.Windows.Forms.CheckBox()
        Me.chk_audiocodec_speex = New System.Windows.Forms.CheckBox()
        Me.chk_audiocodec_opus = New System.Windows.Forms.CheckBox()
        Me.chk_audiocodec_g7221 = New System.Windows.Forms.CheckBox()
        Me.chk_audiocodec_g722 = New System.Windows.Forms.CheckBox()
        Me.chk_audiocodec_amr = New System.Windows.Forms.CheckBox()
        Me.chk_audiocodec_gsm = New System.Windows.Forms.CheckBox()
        Me.chk_audiocodec_ilbc = New System.Windows.Forms.CheckBox()
        Me.chk_audiocodec_g729 = New System.Windows.Forms.CheckBox()
        Me.chk_audiocodec_pcma = New System.Windows.Forms.CheckBox()
        Me.chk_audiocodec_pcmu = New System.Windows.Forms.CheckBox()
        Me.blb_codecs = New System.Windows.Forms.Label()
        Me.cbx_audio_mic = New System.Windows.Forms.ComboBox()
        Me.cbx_audio_speaker = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lbl_speacker = New System.Windows.Forms.Label()
        Me.cmd_tom_chamada = New System.Windows.Forms.Button()
        Me.txt_ton_chamada = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.chk_auto_answer_video = New System.Windows.Forms.CheckBox()
        Me.chk_enable_video_calls = New System.Windows.Forms.CheckBox()
        Me.cbx_video_resolution = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.chk_videocodec_vp8 = New System.Windows.Forms.CheckBox()
        Me.chk_videocodec_h264 = New System.Windows.Forms.CheckBox()
        Me.chk_videocodec_h2631998 = New System.Windows.Forms.CheckBox()
        Me.chk_videocodec_h263 = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cbx_video_camera = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cmd_open_folder_audio = New System.Windows.Forms.Button()
        Me.txt_record_call_path = New System.Windows.Forms.TextBox()
        Me.chk_record_call = New System.Windows.Forms.CheckBox()
        Me.cmd_clean_all = New System.Windows.Forms.Button()
        Me.cmdSaveSettings = New System.Windows.Forms.Button()
        Me.cmdCancelSettings = New System.Windows.Forms.Button()
        Me.fdl_brorwser = New System.Windows.Forms.FolderBrowserDialog()
        Me.tab_config_sip = New System.Windows.Forms.TabPage()
        Me.txt_tempo_registro = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txt_sip_server2 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txt_keep_alive = New System.Windows.Forms.TextBox()
        Me.lbl_keep_alive = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tab_config_video = New System.Windows.Forms.TabPage()
        Me.tab_config_cti = New System.Windows.Forms.TabPage()
        Me.chk_cti_perder = New System.Windows.Forms.CheckBox()
        Me.txt_cti_url_perder = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.chk_cti_desligar = New System.Windows.Forms.CheckBox()
        Me.chk_cti_efetuar = New System.Windows.Forms.CheckBox()
        Me.chk_cti_atender = New System.Windows.Forms.CheckBox()
        Me.chk_cti_receber = New System.Windows.Forms.CheckBox()
        Me.txt_cti_url_desligar = New System.Windows.Forms.TextBox()
        Me.txt_cti_url_efetuar = New System.Windows.Forms.TextBox()
        Me.txt_cti_url_atender = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cbx_tipo_cti = New System.Windows.Forms.ComboBox()
        Me.txt_cti_url_receber = New System.Windows.Forms.TextBox()
        Me.chk_cti = New System.Windows.Forms.CheckBox()
        Me.tab_config_outros = New System.Windows.Forms.TabPage()
        Me.chk_verificar_atualizacoes = New System.Windows.Forms.CheckBox()
        Me.chk_admin_callbox = New System.Windows.Forms.CheckBox()
        Me.chk_desabilitar_failover = New System.Windows.Forms.CheckBox()
        Me.chk_permissoes_ramal_callbox = New System.Windows.Forms.CheckBox()
        Me.chk_agenda_centralizada = New System.Windows.Forms.CheckBox()
        Me.txt_mediaplayer_path = New System.Windows.Forms.TextBox()
        Me.chk_habilitar_mediaplayer = New System.Windows.Forms.CheckBox()
        Me.cmd_open_folder_mediaplayer = New System.Windows.Forms.Button()
        Me.txt_record_screen_path = New System.Windows.Forms.TextBox()
        Me.trk_record_tamanho = New System.Windows.Forms.TrackBar()
        Me.chk_record_screen = New System.Windows.Forms.CheckBox()
        Me.trk_record_bit_rate = New System.Windows.Forms.TrackBar()
        Me.lbl_video_size = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.trk_record_frame_rate = New System.Windows.Forms.TrackBar()
        Me.lbl_frame_rate = New System.Windows.Forms.Label()
        Me.lbl_bit_rate = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cmd_open_folder_video = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.chk_multiplas_instancias = New System.Windows.Forms.CheckBox()
        Me.chk_forcar_auto_atendimento = New System.Windows.Forms.CheckBox()
        Me.cbx_record_screen_video_format = New System.Windows.Forms.ComboBox()
        Me.Formato = New System.Windows.Forms.Label()
        Me.img_sair = New System.Windows.Forms.PictureBox()
        Me.img_header = New System.Windows.Forms.PictureBox()
        Me.txt_transfer_code = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ringFileDialog = New System.Windows.Forms.OpenFileDialog()
        Me.tab_config_atalhos = New System.Windows.Forms.TabPage()
        Me.chk_atalho_chamar = New System.Windows.Forms.CheckBox()
        Me.chk_atalho_rediscar = New System.Windows.Forms.CheckBox()
        Me.chk_atalho_desligar = New System.Windows.Forms.CheckBox()
        Me.chk_atalho_limpar = New System.Windows.Forms.CheckBox()
        Me.chk_atalho_rejeitar = New System.Windows.Forms.CheckBox()
        Me.tab_config_audio.SuspendLayout()
        Me.tab_config_sip.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tab_config_video.SuspendLayout()
        Me.tab_config_cti.SuspendLayout()
        Me.tab_config_outros.SuspendLayout()
        CType(Me.trk_record_tamanho, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trk_record_bit_rate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trk_record_frame_rate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img_sair, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img_header, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tab_config_atalhos.SuspendLayout()
        Me.SuspendLayout()
        '
        'cbx_srtp
        '
        Me.cbx_srtp.FormattingEnabled = True
        Me.cbx_srtp.Location = New System.Drawing.Point(347, 17)
        Me.cbx_srtp.Name = "cbx_srtp"
        Me.cbx_srtp.Size = New System.Drawing.Size(149, 21)
        Me.cbx_srtp.TabIndex = 22
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(320, 17)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(26, 13)
        Me.Label14.TabIndex = 21
        Me.Label14.Text = "Srtp"
        '
        'chk_sip_register
        '
        Me.chk_sip_register.AutoSize = True
        Me.chk_sip_register.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chk_sip_register.Location = New System.Drawing.Point(83, 207)
        Me.chk_sip_register.Name = "chk_sip_register"
        Me.chk_sip_register.Size = New System.Drawing.Size(115, 17)
        Me.chk_sip_register.TabIndex = 20
        Me.chk_sip_register.Text = "Registrar conta SIP"
        Me.chk_sip_register.UseVisualStyleBackColor = True
        '
        'cbx_transport_type
        '
        Me.cbx_transport_type.FormattingEnabled = True
        Me.cbx_transport_type.Location = New System.Drawing.Point(347, 73)
        Me.cbx_transport_type.Name = "cbx_transport_type"
        Me.cbx_transport_type.Size = New System.Drawing.Size(149, 21)
        Me.cbx_transport_type.TabIndex = 19
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(288, 73)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 13)
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Transporte"
        '
        'txt_stun_port
        '
        Me.txt_stun_port.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_stun_port.Location = New System.Drawing.Point(347, 128)
        Me.txt_stun_port.Name = "txt_stun_port"
        Me.txt_stun_port.Size = New System.Drawing.Size(149, 20)
        Me.txt_stun_port.TabIndex = 17
        '
        'txt_stun_server
        '
        Me.txt_stun_server.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_stun_server.Location = New System.Drawing.Point(347, 102)
        Me.txt_stun_server.Name = "txt_stun_server"
        Me.txt_stun_server.Size = New System.Drawing.Size(149, 20)
        Me.txt_stun_server.TabIndex = 16
        '
        'txt_sip_port
        '
        Me.txt_sip_port.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_sip_port.Location = New System.Drawing.Point(347, 47)
        Me.txt_sip_port.Name = "txt_sip_port"
        Me.txt_sip_port.Size = New System.Drawing.Size(149, 20)
        Me.txt_sip_port.TabIndex = 15
        '
        'txt_sip_server
        '
        Me.txt_sip_server.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_sip_server.Location = New System.Drawing.Point(83, 125)
        Me.txt_sip_server.Name = "txt_sip_server"
        Me.txt_sip_server.Size = New System.Drawing.Size(149, 20)
        Me.txt_sip_server.TabIndex = 14
        '
        'txt_sip_domain
        '
        Me.txt_sip_domain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_sip_domain.Location = New System.Drawing.Point(83, 181)
        Me.txt_sip_domain.Name = "txt_sip_domain"
        Me.txt_sip_domain.Size = New System.Drawing.Size(149, 20)
        Me.txt_sip_domain.TabIndex = 13
        '
        'txt_sip_password
        '
        Me.txt_sip_password.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_sip_password.Location = New System.Drawing.Point(83, 99)
        Me.txt_sip_password.Name = "txt_sip_password"
        Me.txt_sip_password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_sip_password.Size = New System.Drawing.Size(149, 20)
        Me.txt_sip_password.TabIndex = 12
        '
        'txt_sip_authname
        '
        Me.txt_sip_authname.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_sip_authname.Location = New System.Drawing.Point(83, 73)
        Me.txt_sip_authname.Name = "txt_sip_authname"
        Me.txt_sip_authname.Size = New System.Drawing.Size(149, 20)
        Me.txt_sip_authname.TabIndex = 11
        '
        'txt_sip_displayname
        '
        Me.txt_sip_displayname.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_sip_displayname.Location = New System.Drawing.Point(83, 47)
        Me.txt_sip_displayname.Name = "txt_sip_displayname"
        Me.txt_sip_displayname.Size = New System.Drawing.Size(149, 20)
        Me.txt_sip_displayname.TabIndex = 10
        '
        'txt_sip_username
        '
        Me.txt_sip_username.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_sip_username.Location = New System.Drawing.Point(83, 18)
        Me.txt_sip_username.Name = "txt_sip_username"
        Me.txt_sip_username.Size = New System.Drawing.Size(149, 20)
        Me.txt_sip_username.TabIndex = 9
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(289, 128)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(57, 13)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Porta Stun"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(294, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(52, 13)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Porta SIP"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(48, 76)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(33, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Login"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(43, 102)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Senha"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(275, 102)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(71, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Servidor Stun"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Servidor SIP"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(36, 184)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Domínio"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(46, 50)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Nome"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(44, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Ramal"
        '
        'tab_config_audio
        '
        Me.tab_config_audio.BackColor = System.Drawing.Color.White
        Me.tab_config_audio.Controls.Add(Me.Label19)
        Me.tab_config_audio.Controls.Add(Me.Label23)
        Me.tab_config_audio.Controls.Add(Me.cbx_audio_ring)
        Me.tab_config_audio.Controls.Add(Me.Label18)
        Me.tab_config_audio.Controls.Add(Me.chk_disable_dsp)
        Me.tab_config_audio.Controls.Add(Me.chk_audio_ans)
        Me.tab_config_audio.Controls.Add(Me.chk_audio_agc)
        Me.tab_config_audio.Controls.Add(Me.chk_audio_gcn)
        Me.tab_config_audio.Controls.Add(Me.chk_audio_vad)
        Me.tab_config_audio.Controls.Add(Me.chk_audio_aec)
        Me.tab_config_audio.Controls.Add(Me.chk_audiocodec_speex)
        Me.tab_config_audio.Controls.Add(Me.chk_audiocodec_opus)
        Me.tab_config_audio.Controls.Add(Me.chk_audiocodec_g7221)
        Me.tab_config_audio.Controls.Add(Me.chk_audiocodec_g722)
        Me.tab_config_audio.Controls.Add(Me.chk_audiocodec_amr)
        Me.tab_config_audio.Controls.Add(Me.chk_audiocodec_gsm)
        Me.tab_config_audio.Controls.Add(Me.chk_audiocodec_ilbc)
        Me.tab_config_audio.Controls.Add(Me.chk_audiocodec_g729)
        Me.tab_config_audio.Controls.Add(Me.chk_audiocodec_pcma)
        Me.tab_config_audio.Controls.Add(Me.chk_audiocodec_pcmu)
        Me.tab_config_audio.Controls.Add(Me.blb_codecs)
        Me.tab_config_audio.Controls.Add(Me.cbx_audio_mic)
        Me.tab_config_audio.Controls.Add(Me.cbx_audio_speaker)
        Me.tab_config_audio.Controls.Add(Me.Label11)
        Me.tab_config_audio.Controls.Add(Me.lbl_speacker)
        Me.tab_config_audio.Location = New System.Drawing.Point(4, 22)
        Me.tab_config_audio.Name = "tab_config_audio"
        Me.tab_config_audio.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_config_audio.Size = New System.Drawing.Size(511, 277)
        Me.tab_config_audio.TabIndex = 1
        Me.tab_config_audio.Text = "Áudio"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(9, 177)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(84, 13)
        Me.Label19.TabIndex = 29
        Me.Label19.Text = "Efeitos de Audio"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(557, 246)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(55, 13)
        Me.Label23.TabIndex = 28
        Me.Label23.Text = "Instancias"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cbx_audio_ring
        '
        Me.cbx_audio_ring.FormattingEnabled = True
        Me.cbx_audio_ring.Location = New System.Drawing.Point(107, 70)
        Me.cbx_audio_ring.Name = "cbx_audio_ring"
        Me.cbx_audio_ring.Size = New System.Drawing.Size(348, 21)
        Me.cbx_audio_ring.TabIndex = 26
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(63, 70)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(38, 13)
        Me.Label18.TabIndex = 25
        Me.Label18.Text = "Toque"
        '
        'chk_disable_dsp
        '
        Me.chk_disable_dsp.AutoSize = True
        Me.chk_disable_dsp.Location = New System.Drawing.Point(247, 223)
        Me.chk_disable_dsp.Name = "chk_disable_dsp"
        Me.chk_disable_dsp.Size = New System.Drawing.Size(100, 17)
        Me.chk_disable_dsp.TabIndex = 24
        Me.chk_disable_dsp.Text = "Desabilitar DSP"
        Me.chk_disable_dsp.UseVisualStyleBackColor = True
        '
        'chk_audio_ans
        '
        Me.chk_audio_ans.Location = New System.Drawing.Point(107, 223)
        Me.chk_audio_ans.Name = "chk_audio_ans"
        Me.chk_audio_ans.Size = New System.Drawing.Size(122, 17)
        Me.chk_audio_ans.TabIndex = 23
        Me.chk_audio_ans.Text = "Supressão de ruido"
        Me.chk_audio_ans.UseVisualStyleBackColor = True
        '
        'chk_audio_agc
        '
        Me.chk_audio_agc.Location = New System.Drawing.Point(247, 200)
        Me.chk_audio_agc.Name = "chk_audio_agc"
        Me.chk_audio_agc.Size = New System.Drawing.Size(124, 17)
        Me.chk_audio_agc.TabIndex = 22
        Me.chk_audio_agc.Text = "Controle de ganho automático"
        Me.chk_audio_agc.UseVisualStyleBackColor = True
        '
        'chk_audio_gcn
        '
        Me.chk_audio_gcn.Location = New System.Drawing.Point(247, 177)
        Me.chk_audio_gcn.Name = "chk_audio_gcn"
        Me.chk_audio_gcn.Size = New System.Drawing.Size(144, 17)
        Me.chk_audio_gcn.TabIndex = 21
        Me.chk_audio_gcn.Text = "Gerar ruido de conforto"
        Me.chk_audio_gcn.UseVisualStyleBackColor = True
        '
        'chk_audio_vad
        '
        Me.chk_audio_vad.Location = New System.Drawing.Point(107, 200)
        Me.chk_audio_vad.Name = "chk_audio_vad"
        Me.chk_audio_vad.Size = New System.Drawing.Size(110, 17)
        Me.chk_audio_vad.TabIndex = 20
        Me.chk_audio_vad.Text = "Detecção de voz"
        Me.chk_audio_vad.UseVisualStyleBackColor = True
        '
        'chk_audio_aec
        '
        Me.chk_audio_aec.Location = New System.Drawing.Point(107, 177)
        Me.chk_audio_aec.Name = "chk_audio_aec"
        Me.chk_audio_aec.Size = New System.Drawing.Size(134, 17)
        Me.chk_audio_aec.TabIndex = 19
        Me.chk_audio_aec.Text = "Cancelamento de eco"
        Me.chk_audio_aec.UseVisualStyleBackColor = True
        '
        'chk_audiocodec_speex
        '
        Me.chk_audiocodec_speex.Location = New System.Drawing.Point(317, 136)
        Me.chk_audiocodec_speex.Name = "chk_audiocodec_speex"
        Me.chk_audiocodec_speex.Size = New System.Drawing.Size(64, 17)
        Me.chk_audiocodec_speex.TabIndex = 17
        Me.chk_audiocodec_speex.Text = "SPEEX"
        Me.chk_audiocodec_speex.UseVisualStyleBackColor = True
        '
        'chk_audiocodec_opus
        '
        Me.chk_audiocodec_opus.Location = New System.Drawing.Point(317, 113)
        Me.chk_audiocodec_opus.Name = "chk_audiocodec_opus"
        Me.chk_audiocodec_opus.Size = New System.Drawing.Size(64, 17)
        Me.chk_audiocodec_opus.TabIndex = 16
        Me.chk_audiocodec_opus.Text = "OPUS"
        Me.chk_audiocodec_opus.UseVisualStyleBackColor = True
        '
        'chk_audiocodec_g7221
        '
        Me.chk_audiocodec_g7221.Location = New System.Drawing.Point(387, 136)
        Me.chk_audiocodec_g7221.Name = "chk_audiocodec_g7221"
        Me.chk_audiocodec_g7221.Size = New System.Drawing.Size(64, 17)
        Me.chk_audiocodec_g7221.TabIndex = 14
        Me.chk_audiocodec_g7221.Text = "G.722.1"
        Me.chk_audiocodec_g7221.UseVisualStyleBackColor = True
        '
        'chk_audiocodec_g722
        '
        Me.chk_audiocodec_g722.Location = New System.Drawing.Point(387, 113)
        Me.chk_audiocodec_g722.Name = "chk_audiocodec_g722"
        Me.chk_audiocodec_g722.Size = New System.Drawing.Size(64, 17)
        Me.chk_audiocodec_g722.TabIndex = 13
        Me.chk_audiocodec_g722.Text = "G.722"
        Me.chk_audiocodec_g722.UseVisualStyleBackColor = True
        '
        'chk_audiocodec_amr
        '
        Me.chk_audiocodec_amr.Location = New System.Drawing.Point(247, 136)
        Me.chk_audiocodec_amr.Name = "chk_audiocodec_amr"
        Me.chk_audiocodec_amr.Size = New System.Drawing.Size(64, 17)
        Me.chk_audiocodec_amr.TabIndex = 12
        Me.chk_audiocodec_amr.Text = "AMR"
        Me.chk_audiocodec_amr.UseVisualStyleBackColor = True
        '
        'chk_audiocodec_gsm
        '
        Me.chk_audiocodec_gsm.Location = New System.Drawing.Point(177, 136)
        Me.chk_audiocodec_gsm.Name = "chk_audiocodec_gsm"
        Me.chk_audiocodec_gsm.Size = New System.Drawing.Size(64, 17)
        Me.chk_audiocodec_gsm.TabIndex = 11
        Me.chk_audiocodec_gsm.Text = "GSM"
        Me.chk_audiocodec_gsm.UseVisualStyleBackColor = True
        '
        'chk_audiocodec_ilbc
        '
        Me.chk_audiocodec_ilbc.Location = New System.Drawing.Point(107, 136)
        Me.chk_audiocodec_ilbc.Name = "chk_audiocodec_ilbc"
        Me.chk_audiocodec_ilbc.Size = New System.Drawing.Size(64, 17)
        Me.chk_audiocodec_ilbc.TabIndex = 10
        Me.chk_audiocodec_ilbc.Text = "ILBC"
        Me.chk_audiocodec_ilbc.UseVisualStyleBackColor = True
        '
        'chk_audiocodec_g729
        '
        Me.chk_audiocodec_g729.Location = New System.Drawing.Point(247, 113)
        Me.chk_audiocodec_g729.Name = "chk_audiocodec_g729"
        Me.chk_audiocodec_g729.Size = New System.Drawing.Size(64, 17)
        Me.chk_audiocodec_g729.TabIndex = 9
        Me.chk_audiocodec_g729.Text = "G.729"
        Me.chk_audiocodec_g729.UseVisualStyleBackColor = True
        '
        'chk_audiocodec_pcma
        '
        Me.chk_audiocodec_pcma.Location = New System.Drawing.Point(177, 113)
        Me.chk_audiocodec_pcma.Name = "chk_audiocodec_pcma"
        Me.chk_audiocodec_pcma.Size = New System.Drawing.Size(64, 17)
        Me.chk_audiocodec_pcma.TabIndex = 8
        Me.chk_audiocodec_pcma.Text = "PCMA"
        Me.chk_audiocodec_pcma.UseVisualStyleBackColor = True
        '
        'chk_audiocodec_pcmu
        '
        Me.chk_audiocodec_pcmu.Location = New System.Drawing.Point(107, 113)
        Me.chk_audiocodec_pcmu.Name = "chk_audiocodec_pcmu"
        Me.chk_audiocodec_pcmu.Size = New System.Drawing.Size(64, 17)
        Me.chk_audiocodec_pcmu.TabIndex = 7
        Me.chk_audiocodec_pcmu.Text = "PCMU"
        Me.chk_audiocodec_pcmu.UseVisualStyleBackColor = True
        '
        'blb_codecs
        '
        Me.blb_codecs.AutoSize = True
        Me.blb_codecs.Location = New System.Drawing.Point(50, 114)
        Me.blb_codecs.Name = "blb_codecs"
        Me.blb_codecs.Size = New System.Drawing.Size(43, 13)
        Me.blb_codecs.TabIndex = 6
        Me.blb_codecs.Text = "Codecs"
        '
        'cbx_audio_mic
        '
        Me.cbx_audio_mic.FormattingEnabled = True
        Me.cbx_audio_mic.Location = New System.Drawing.Point(107, 43)
        Me.cbx_audio_mic.Name = "cbx_audio_mic"
        Me.cbx_audio_mic.Size = New System.Drawing.Size(348, 21)
        Me.cbx_audio_mic.TabIndex = 3
        '
        'cbx_audio_speaker
        '
        Me.cbx_audio_speaker.FormattingEnabled = True
        Me.cbx_audio_speaker.Location = New System.Drawing.Point(107, 15)
        Me.cbx_audio_speaker.Name = "cbx_audio_speaker"
        Me.cbx_audio_speaker.Size = New System.Drawing.Size(348, 21)
        Me.cbx_audio_speaker.TabIndex = 2
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(47, 43)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(54, 13)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Microfone"
        '
        'lbl_speacker
        '
        Me.lbl_speacker.AutoSize = True
        Me.lbl_speacker.Location = New System.Drawing.Point(70, 18)
        Me.lbl_speacker.Name = "lbl_speacker"
        Me.lbl_speacker.Size = New System.Drawing.Size(31, 13)
        Me.lbl_speacker.TabIndex = 0
        Me.lbl_speacker.Text = "Fone"
        '
        'cmd_tom_chamada
        '
        Me.cmd_tom_chamada.Location = New System.Drawing.Point(1034, 224)
        Me.cmd_tom_chamada.Name = "cmd_tom_chamada"
        Me.cmd_tom_chamada.Size = New System.Drawing.Size(29, 21)
        Me.cmd_tom_chamada.TabIndex = 29
        Me.cmd_tom_chamada.Text = "..."
        Me.cmd_tom_chamada.UseVisualStyleBackColor = True
        '
        'txt_ton_chamada
        '
        Me.txt_ton_chamada.Location = New System.Drawing.Point(714, 225)
        Me.txt_ton_chamada.Name = "txt_ton_chamada"
        Me.txt_ton_chamada.Size = New System.Drawing.Size(313, 20)
        Me.txt_ton_chamada.TabIndex = 28
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(618, 226)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(90, 13)
        Me.Label17.TabIndex = 27
        Me.Label17.Text = "Tom de chamada"
        '
        'chk_auto_answer_video
        '
        Me.chk_auto_answer_video.AutoSize = True
        Me.chk_auto_answer_video.Location = New System.Drawing.Point(693, 79)
        Me.chk_auto_answer_video.Name = "chk_auto_answer_video"
        Me.chk_auto_answer_video.Size = New System.Drawing.Size(141, 17)
        Me.chk_auto_answer_video.TabIndex = 36
        Me.chk_auto_answer_video.Text = "Enviar video ao atendier"
        Me.chk_auto_answer_video.UseVisualStyleBackColor = True
        '
        'chk_enable_video_calls
        '
        Me.chk_enable_video_calls.AutoSize = True
        Me.chk_enable_video_calls.Location = New System.Drawing.Point(88, 26)
        Me.chk_enable_video_calls.Name = "chk_enable_video_calls"
        Me.chk_enable_video_calls.Size = New System.Drawing.Size(156, 17)
        Me.chk_enable_video_calls.TabIndex = 35
        Me.chk_enable_video_calls.Text = "Permitir chamadas de video"
        Me.chk_enable_video_calls.UseVisualStyleBackColor = True
        '
        'cbx_video_resolution
        '
        Me.cbx_video_resolution.FormattingEnabled = True
        Me.cbx_video_resolution.Location = New System.Drawing.Point(88, 49)
        Me.cbx_video_resolution.Name = "cbx_video_resolution"
        Me.cbx_video_resolution.Size = New System.Drawing.Size(141, 21)
        Me.cbx_video_resolution.TabIndex = 34
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(12, 57)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(58, 13)
        Me.Label15.TabIndex = 33
        Me.Label15.Text = "Resolução"
        '
        'chk_videocodec_vp8
        '
        Me.chk_videocodec_vp8.AutoSize = True
        Me.chk_videocodec_vp8.Location = New System.Drawing.Point(317, 108)
        Me.chk_videocodec_vp8.Name = "chk_videocodec_vp8"
        Me.chk_videocodec_vp8.Size = New System.Drawing.Size(46, 17)
        Me.chk_videocodec_vp8.TabIndex = 32
        Me.chk_videocodec_vp8.Text = "VP8"
        Me.chk_videocodec_vp8.UseVisualStyleBackColor = True
        '
        'chk_videocodec_h264
        '
        Me.chk_videocodec_h264.AutoSize = True
        Me.chk_videocodec_h264.Location = New System.Drawing.Point(247, 108)
        Me.chk_videocodec_h264.Name = "chk_videocodec_h264"
        Me.chk_videocodec_h264.Size = New System.Drawing.Size(52, 17)
        Me.chk_videocodec_h264.TabIndex = 31
        Me.chk_videocodec_h264.Text = "H264"
        Me.chk_videocodec_h264.UseVisualStyleBackColor = True
        '
        'chk_videocodec_h2631998
        '
        Me.chk_videocodec_h2631998.AutoSize = True
        Me.chk_videocodec_h2631998.Location = New System.Drawing.Point(151, 108)
        Me.chk_videocodec_h2631998.Name = "chk_videocodec_h2631998"
        Me.chk_videocodec_h2631998.Size = New System.Drawing.Size(79, 17)
        Me.chk_videocodec_h2631998.TabIndex = 30
        Me.chk_videocodec_h2631998.Text = "H263-1998"
        Me.chk_videocodec_h2631998.UseVisualStyleBackColor = True
        '
        'chk_videocodec_h263
        '
        Me.chk_videocodec_h263.AutoSize = True
        Me.chk_videocodec_h263.Location = New System.Drawing.Point(88, 108)
        Me.chk_videocodec_h263.Name = "chk_videocodec_h263"
        Me.chk_videocodec_h263.Size = New System.Drawing.Size(52, 17)
        Me.chk_videocodec_h263.TabIndex = 29
        Me.chk_videocodec_h263.Text = "H263"
        Me.chk_videocodec_h263.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(26, 108)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(43, 13)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "Codecs"
        '
        'cbx_video_camera
        '
        Me.cbx_video_camera.FormattingEnabled = True
        Me.cbx_video_camera.Location = New System.Drawing.Point(88, 78)
        Me.cbx_video_camera.Name = "cbx_video_camera"
        Me.cbx_video_camera.Size = New System.Drawing.Size(348, 21)
        Me.cbx_video_camera.TabIndex = 27
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(26, 81)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(43, 13)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "Camera"
        '
        'cmd_open_folder_audio
        '
        Me.cmd_open_folder_audio.Location = New System.Drawing.Point(460, 13)
        Me.cmd_open_folder_audio.Name = "cmd_open_folder_audio"
        Me.cmd_open_folder_audio.Size = New System.Drawing.Size(29, 21)
        Me.cmd_open_folder_audio.TabIndex = 7
        Me.cmd_open_folder_audio.Text = "..."
        Me.cmd_open_folder_audio.UseVisualStyleBackColor = True
        '
        'txt_record_call_path
        '
        Me.txt_record_call_path.Location = New System.Drawing.Point(128, 13)
        Me.txt_record_call_path.Name = "txt_record_call_path"
        Me.txt_record_call_path.Size = New System.Drawing.Size(326, 20)
        Me.txt_record_call_path.TabIndex = 5
        '
        'chk_record_call
        '
        Me.chk_record_call.AutoSize = True
        Me.chk_record_call.Location = New System.Drawing.Point(7, 15)
        Me.chk_record_call.Name = "chk_record_call"
        Me.chk_record_call.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chk_record_call.Size = New System.Drawing.Size(111, 17)
        Me.chk_record_call.TabIndex = 3
        Me.chk_record_call.Text = "Gravar Chamadas"
        Me.chk_record_call.UseVisualStyleBackColor = True
        '
        'cmd_clean_all
        '
        Me.cmd_clean_all.Location = New System.Drawing.Point(635, 278)
        Me.cmd_clean_all.Name = "cmd_clean_all"
        Me.cmd_clean_all.Size = New System.Drawing.Size(146, 21)
        Me.cmd_clean_all.TabIndex = 3
        Me.cmd_clean_all.Text = "Limpar Configuraçoes"
        Me.cmd_clean_all.UseVisualStyleBackColor = True
        '
        'cmdSaveSettings
        '
        Me.cmdSaveSettings.FlatAppearance.BorderSize = 0
        Me.cmdSaveSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdSaveSettings.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.cmdSaveSettings.Location = New System.Drawing.Point(460, 354)
        Me.cmdSaveSettings.Name = "cmdSaveSettings"
        Me.cmdSaveSettings.Size = New System.Drawing.Size(57, 21)
        Me.cmdSaveSettings.TabIndex = 1
        Me.cmdSaveSettings.Text = "OK"
        Me.cmdSaveSettings.UseVisualStyleBackColor = True
        '
        'cmdCancelSettings
        '
        Me.cmdCancelSettings.FlatAppearance.BorderSize = 0
        Me.cmdCancelSettings.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCancelSettings.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.cmdCancelSettings.Location = New System.Drawing.Point(397, 355)
        Me.cmdCancelSettings.Name = "cmdCancelSettings"
        Me.cmdCancelSettings.Size = New System.Drawing.Size(57, 21)
        Me.cmdCancelSettings.TabIndex = 2
        Me.cmdCancelSettings.Text = "Cancelar"
        Me.cmdCancelSettings.UseVisualStyleBackColor = True
        '
        'tab_config_sip
        '
        Me.tab_config_sip.BackColor = System.Drawing.Color.White
        Me.tab_config_sip.Controls.Add(Me.txt_tempo_registro)
        Me.tab_config_sip.Controls.Add(Me.Label28)
        Me.tab_config_sip.Controls.Add(Me.txt_sip_server2)
        Me.tab_config_sip.Controls.Add(Me.Label22)
        Me.tab_config_sip.Controls.Add(Me.txt_keep_alive)
        Me.tab_config_sip.Controls.Add(Me.lbl_keep_alive)
        Me.tab_config_sip.Controls.Add(Me.cbx_srtp)
        Me.tab_config_sip.Controls.Add(Me.Label14)
        Me.tab_config_sip.Controls.Add(Me.chk_sip_register)
        Me.tab_config_sip.Controls.Add(Me.cbx_transport_type)
        Me.tab_config_sip.Controls.Add(Me.Label10)
        Me.tab_config_sip.Controls.Add(Me.txt_stun_port)
        Me.tab_config_sip.Controls.Add(Me.txt_stun_server)
        Me.tab_config_sip.Controls.Add(Me.txt_sip_port)
        Me.tab_config_sip.Controls.Add(Me.txt_sip_server)
        Me.tab_config_sip.Controls.Add(Me.txt_sip_domain)
        Me.tab_config_sip.Controls.Add(Me.txt_sip_password)
        Me.tab_config_sip.Controls.Add(Me.txt_sip_authname)
        Me.tab_config_sip.Controls.Add(Me.txt_sip_displayname)
        Me.tab_config_sip.Controls.Add(Me.txt_sip_username)
        Me.tab_config_sip.Controls.Add(Me.Label9)
        Me.tab_config_sip.Controls.Add(Me.Label8)
        Me.tab_config_sip.Controls.Add(Me.Label7)
        Me.tab_config_sip.Controls.Add(Me.Label6)
        Me.tab_config_sip.Controls.Add(Me.Label5)
        Me.tab_config_sip.Controls.Add(Me.Label4)
        Me.tab_config_sip.Controls.Add(Me.Label3)
        Me.tab_config_sip.Controls.Add(Me.Label2)
        Me.tab_config_sip.Controls.Add(Me.Label1)
        Me.tab_config_sip.Location = New System.Drawing.Point(4, 22)
        Me.tab_config_sip.Name = "tab_config_sip"
        Me.tab_config_sip.Padding = New System.Windows.Forms.Padding(3)
        Me.tab_config_sip.Size = New System.Drawing.Size(511, 277)
        Me.tab_config_sip.TabIndex = 0
        Me.tab_config_sip.Text = "SIP"
        '
        'txt_tempo_registro
        '
        Me.txt_tempo_registro.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_tempo_registro.Location = New System.Drawing.Point(347, 182)
        Me.txt_tempo_registro.Name = "txt_tempo_registro"
        Me.txt_tempo_registro.Size = New System.Drawing.Size(149, 20)
        Me.txt_tempo_registro.TabIndex = 29
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(238, 182)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(108, 20)
        Me.Label28.TabIndex = 28
        Me.Label28.Text = "Tempo de Registro"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_sip_server2
        '
        Me.txt_sip_server2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_sip_server2.Location = New System.Drawing.Point(83, 154)
        Me.txt_sip_server2.Name = "txt_sip_server2"
        Me.txt_sip_server2.Size = New System.Drawing.Size(149, 20)
        Me.txt_sip_server2.TabIndex = 27
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(8, 157)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(75, 13)
        Me.Label22.TabIndex = 26
        Me.Label22.Text = "Servidor SIP 2"
        '
        'txt_keep_alive
        '
        Me.txt_keep_alive.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_keep_alive.Location = New System.Drawing.Point(347, 154)
        Me.txt_keep_alive.Name = "txt_keep_alive"
        Me.txt_keep_alive.Size = New System.Drawing.Size(149, 20)
        Me.txt_keep_alive.TabIndex = 25
        '
        'lbl_keep_alive
        '
        Me.lbl_keep_alive.Location = New System.Drawing.Point(262, 154)
        Me.lbl_keep_alive.Name = "lbl_keep_alive"
        Me.lbl_keep_alive.Size = New System.Drawing.Size(84, 20)
        Me.lbl_keep_alive.TabIndex = 24
        Me.lbl_keep_alive.Text = "Keep Alive"
        Me.lbl_keep_alive.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tab_config_sip)
        Me.TabControl1.Controls.Add(Me.tab_config_audio)
        Me.TabControl1.Controls.Add(Me.tab_config_video)
        Me.TabControl1.Controls.Add(Me.tab_config_cti)
        Me.TabControl1.Controls.Add(Me.tab_config_atalhos)
        Me.TabControl1.Controls.Add(Me.tab_config_outros)
        Me.TabControl1.Location = New System.Drawing.Point(9, 44)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(519, 303)
        Me.TabControl1.TabIndex = 0
        '
        'tab_config_video
        '
        Me.tab_config_video.BackColor = System.Drawing.Color.White
        Me.tab_config_video.Controls.Add(Me.chk_enable_video_calls)
        Me.tab_config_video.Controls.Add(Me.Label12)
        Me.tab_config_video.Controls.Add(Me.cbx_video_camera)
        Me.tab_config_video.Controls.Add(Me.Label13)
        Me.tab_config_video.Controls.Add(Me.chk_videocodec_h263)
        Me.tab_config_video.Controls.Add(Me.chk_videocodec_h2631998)
        Me.tab_config_video.Controls.Add(Me.chk_videocodec_h264)
        Me.tab_config_video.Controls.Add(Me.cbx_video_resolution)
        Me.tab_config_video.Controls.Add(Me.chk_videocodec_vp8)
        Me.tab_config_video.Controls.Add(Me.Label15)
        Me.tab_config_video.Location = New System.Drawing.Point(4, 22)
        Me.tab_config_video.Name = "tab_config_video"
        Me.tab_config_video.Size = New System.Drawing.Size(511, 277)
        Me.tab_config_video.TabIndex = 5
        Me.tab_config_video.Text = "Video"
        '
        'tab_config_cti
        '
        Me.tab_config_cti.BackColor = System.Drawing.Color.White
        Me.tab_config_cti.Controls.Add(Me.chk_cti_perder)
        Me.tab_config_cti.Controls.Add(Me.txt_cti_url_perder)
        Me.tab_config_cti.Controls.Add(Me.Label20)
        Me.tab_config_cti.Controls.Add(Me.chk_cti_desligar)
        Me.tab_config_cti.Controls.Add(Me.chk_cti_efetuar)
        Me.tab_config_cti.Controls.Add(Me.chk_cti_atender)
        Me.tab_config_cti.Controls.Add(Me.chk_cti_receber)
        Me.tab_config_cti.Controls.Add(Me.txt_cti_url_desligar)
        Me.tab_config_cti.Controls.Add(Me.txt_cti_url_efetuar)
        Me.tab_config_cti.Controls.Add(Me.txt_cti_url_atender)
        Me.tab_config_cti.Controls.Add(Me.Label27)
        Me.tab_config_cti.Controls.Add(Me.cbx_tipo_cti)
        Me.tab_config_cti.Controls.Add(Me.txt_cti_url_receber)
        Me.tab_config_cti.Controls.Add(Me.chk_cti)
        Me.tab_config_cti.Location = New System.Drawing.Point(4, 22)
        Me.tab_config_cti.Name = "tab_config_cti"
        Me.tab_config_cti.Size = New System.Drawing.Size(511, 277)
        Me.tab_config_cti.TabIndex = 4
        Me.tab_config_cti.Text = "Integrações"
        '
        'chk_cti_perder
        '
        Me.chk_cti_perder.AutoSize = True
        Me.chk_cti_perder.Location = New System.Drawing.Point(9, 177)
        Me.chk_cti_perder.Name = "chk_cti_perder"
        Me.chk_cti_perder.Size = New System.Drawing.Size(119, 17)
        Me.chk_cti_perder.TabIndex = 19
        Me.chk_cti_perder.Text = "Ao perder chamada"
        Me.chk_cti_perder.UseVisualStyleBackColor = True
        '
        'txt_cti_url_perder
        '
        Me.txt_cti_url_perder.Location = New System.Drawing.Point(135, 175)
        Me.txt_cti_url_perder.Name = "txt_cti_url_perder"
        Me.txt_cti_url_perder.Size = New System.Drawing.Size(349, 20)
        Me.txt_cti_url_perder.TabIndex = 18
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(7, 224)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(444, 43)
        Me.Label20.TabIndex = 17
        Me.Label20.Text = resources.GetString("Label20.Text")
        '
        'chk_cti_desligar
        '
        Me.chk_cti_desligar.AutoSize = True
        Me.chk_cti_desligar.Location = New System.Drawing.Point(10, 151)
        Me.chk_cti_desligar.Name = "chk_cti_desligar"
        Me.chk_cti_desligar.Size = New System.Drawing.Size(125, 17)
        Me.chk_cti_desligar.TabIndex = 16
        Me.chk_cti_desligar.Text = "Ao desligar chamada"
        Me.chk_cti_desligar.UseVisualStyleBackColor = True
        '
        'chk_cti_efetuar
        '
        Me.chk_cti_efetuar.AutoSize = True
        Me.chk_cti_efetuar.Location = New System.Drawing.Point(10, 125)
        Me.chk_cti_efetuar.Name = "chk_cti_efetuar"
        Me.chk_cti_efetuar.Size = New System.Drawing.Size(122, 17)
        Me.chk_cti_efetuar.TabIndex = 15
        Me.chk_cti_efetuar.Text = "Ao efetuar chamada"
        Me.chk_cti_efetuar.UseVisualStyleBackColor = True
        '
        'chk_cti_atender
        '
        Me.chk_cti_atender.AutoSize = True
        Me.chk_cti_atender.Location = New System.Drawing.Point(10, 99)
        Me.chk_cti_atender.Name = "chk_cti_atender"
        Me.chk_cti_atender.Size = New System.Drawing.Size(125, 17)
        Me.chk_cti_atender.TabIndex = 14
        Me.chk_cti_atender.Text = "Ao atender chamada"
        Me.chk_cti_atender.UseVisualStyleBackColor = True
        '
        'chk_cti_receber
        '
        Me.chk_cti_receber.AutoSize = True
        Me.chk_cti_receber.Location = New System.Drawing.Point(10, 74)
        Me.chk_cti_receber.Name = "chk_cti_receber"
        Me.chk_cti_receber.Size = New System.Drawing.Size(125, 17)
        Me.chk_cti_receber.TabIndex = 13
        Me.chk_cti_receber.Text = "Ao receber chamada"
        Me.chk_cti_receber.UseVisualStyleBackColor = True
        '
        'txt_cti_url_desligar
        '
        Me.txt_cti_url_desligar.Location = New System.Drawing.Point(136, 149)
        Me.txt_cti_url_desligar.Name = "txt_cti_url_desligar"
        Me.txt_cti_url_desligar.Size = New System.Drawing.Size(349, 20)
        Me.txt_cti_url_desligar.TabIndex = 12
        '
        'txt_cti_url_efetuar
        '
        Me.txt_cti_url_efetuar.Location = New System.Drawing.Point(136, 123)
        Me.txt_cti_url_efetuar.Name = "txt_cti_url_efetuar"
        Me.txt_cti_url_efetuar.Size = New System.Drawing.Size(349, 20)
        Me.txt_cti_url_efetuar.TabIndex = 11
        '
        'txt_cti_url_atender
        '
        Me.txt_cti_url_atender.Location = New System.Drawing.Point(136, 97)
        Me.txt_cti_url_atender.Name = "txt_cti_url_atender"
        Me.txt_cti_url_atender.Size = New System.Drawing.Size(349, 20)
        Me.txt_cti_url_atender.TabIndex = 10
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(68, 50)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(63, 13)
        Me.Label27.TabIndex = 9
        Me.Label27.Text = "Executar url"
        '
        'cbx_tipo_cti
        '
        Me.cbx_tipo_cti.FormattingEnabled = True
        Me.cbx_tipo_cti.Location = New System.Drawing.Point(136, 46)
        Me.cbx_tipo_cti.Name = "cbx_tipo_cti"
        Me.cbx_tipo_cti.Size = New System.Drawing.Size(166, 21)
        Me.cbx_tipo_cti.TabIndex = 8
        '
        'txt_cti_url_receber
        '
        Me.txt_cti_url_receber.Location = New System.Drawing.Point(136, 72)
        Me.txt_cti_url_receber.Name = "txt_cti_url_receber"
        Me.txt_cti_url_receber.Size = New System.Drawing.Size(349, 20)
        Me.txt_cti_url_receber.TabIndex = 7
        '
        'chk_cti
        '
        Me.chk_cti.AutoSize = True
        Me.chk_cti.Location = New System.Drawing.Point(141, 22)
        Me.chk_cti.Name = "chk_cti"
        Me.chk_cti.Size = New System.Drawing.Size(118, 17)
        Me.chk_cti.TabIndex = 0
        Me.chk_cti.Text = "Habilitar Integração"
        Me.chk_cti.UseVisualStyleBackColor = True
        '
        'tab_config_outros
        '
        Me.tab_config_outros.BackColor = System.Drawing.Color.White
        Me.tab_config_outros.Controls.Add(Me.chk_verificar_atualizacoes)
        Me.tab_config_outros.Controls.Add(Me.chk_admin_callbox)
        Me.tab_config_outros.Controls.Add(Me.chk_desabilitar_failover)
        Me.tab_config_outros.Controls.Add(Me.chk_permissoes_ramal_callbox)
        Me.tab_config_outros.Controls.Add(Me.chk_agenda_centralizada)
        Me.tab_config_outros.Controls.Add(Me.txt_mediaplayer_path)
        Me.tab_config_outros.Controls.Add(Me.chk_habilitar_mediaplayer)
        Me.tab_config_outros.Controls.Add(Me.cmd_open_folder_mediaplayer)
        Me.tab_config_outros.Controls.Add(Me.txt_record_call_path)
        Me.tab_config_outros.Controls.Add(Me.chk_record_call)
        Me.tab_config_outros.Controls.Add(Me.txt_record_screen_path)
        Me.tab_config_outros.Controls.Add(Me.cmd_open_folder_audio)
        Me.tab_config_outros.Controls.Add(Me.trk_record_tamanho)
        Me.tab_config_outros.Controls.Add(Me.chk_record_screen)
        Me.tab_config_outros.Controls.Add(Me.trk_record_bit_rate)
        Me.tab_config_outros.Controls.Add(Me.lbl_video_size)
        Me.tab_config_outros.Controls.Add(Me.Label21)
        Me.tab_config_outros.Controls.Add(Me.trk_record_frame_rate)
        Me.tab_config_outros.Controls.Add(Me.lbl_frame_rate)
        Me.tab_config_outros.Controls.Add(Me.lbl_bit_rate)
        Me.tab_config_outros.Controls.Add(Me.Label25)
        Me.tab_config_outros.Controls.Add(Me.cmd_open_folder_video)
        Me.tab_config_outros.Controls.Add(Me.Label24)
        Me.tab_config_outros.Location = New System.Drawing.Point(4, 22)
        Me.tab_config_outros.Name = "tab_config_outros"
        Me.tab_config_outros.Size = New System.Drawing.Size(511, 277)
        Me.tab_config_outros.TabIndex = 3
        Me.tab_config_outros.Text = "Outros"
        '
        'chk_verificar_atualizacoes
        '
        Me.chk_verificar_atualizacoes.AutoSize = True
        Me.chk_verificar_atualizacoes.Location = New System.Drawing.Point(105, 250)
        Me.chk_verificar_atualizacoes.Name = "chk_verificar_atualizacoes"
        Me.chk_verificar_atualizacoes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_verificar_atualizacoes.Size = New System.Drawing.Size(213, 17)
        Me.chk_verificar_atualizacoes.TabIndex = 28
        Me.chk_verificar_atualizacoes.Text = "Verificar atualizações automaticamente."
        Me.chk_verificar_atualizacoes.UseVisualStyleBackColor = True
        '
        'chk_admin_callbox
        '
        Me.chk_admin_callbox.AutoSize = True
        Me.chk_admin_callbox.Location = New System.Drawing.Point(105, 158)
        Me.chk_admin_callbox.Name = "chk_admin_callbox"
        Me.chk_admin_callbox.Size = New System.Drawing.Size(317, 17)
        Me.chk_admin_callbox.TabIndex = 0
        Me.chk_admin_callbox.Text = "Checar administrador do Callbox para editar as configurações."
        Me.chk_admin_callbox.UseVisualStyleBackColor = True
        '
        'chk_desabilitar_failover
        '
        Me.chk_desabilitar_failover.AutoSize = True
        Me.chk_desabilitar_failover.Location = New System.Drawing.Point(105, 227)
        Me.chk_desabilitar_failover.Name = "chk_desabilitar_failover"
        Me.chk_desabilitar_failover.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_desabilitar_failover.Size = New System.Drawing.Size(115, 17)
        Me.chk_desabilitar_failover.TabIndex = 27
        Me.chk_desabilitar_failover.Text = "Desabilitar Failover"
        Me.chk_desabilitar_failover.UseVisualStyleBackColor = True
        '
        'chk_permissoes_ramal_callbox
        '
        Me.chk_permissoes_ramal_callbox.AutoSize = True
        Me.chk_permissoes_ramal_callbox.Location = New System.Drawing.Point(105, 204)
        Me.chk_permissoes_ramal_callbox.Name = "chk_permissoes_ramal_callbox"
        Me.chk_permissoes_ramal_callbox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_permissoes_ramal_callbox.Size = New System.Drawing.Size(245, 17)
        Me.chk_permissoes_ramal_callbox.TabIndex = 25
        Me.chk_permissoes_ramal_callbox.Text = "Controlar permissões pela categoria do Callbox"
        Me.chk_permissoes_ramal_callbox.UseVisualStyleBackColor = True
        '
        'chk_agenda_centralizada
        '
        Me.chk_agenda_centralizada.AutoSize = True
        Me.chk_agenda_centralizada.Location = New System.Drawing.Point(105, 181)
        Me.chk_agenda_centralizada.Name = "chk_agenda_centralizada"
        Me.chk_agenda_centralizada.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_agenda_centralizada.Size = New System.Drawing.Size(163, 17)
        Me.chk_agenda_centralizada.TabIndex = 23
        Me.chk_agenda_centralizada.Text = "Habilitar agenda centralizada"
        Me.chk_agenda_centralizada.UseVisualStyleBackColor = True
        '
        'txt_mediaplayer_path
        '
        Me.txt_mediaplayer_path.Location = New System.Drawing.Point(128, 127)
        Me.txt_mediaplayer_path.Name = "txt_mediaplayer_path"
        Me.txt_mediaplayer_path.Size = New System.Drawing.Size(326, 20)
        Me.txt_mediaplayer_path.TabIndex = 21
        '
        'chk_habilitar_mediaplayer
        '
        Me.chk_habilitar_mediaplayer.AutoSize = True
        Me.chk_habilitar_mediaplayer.Location = New System.Drawing.Point(35, 129)
        Me.chk_habilitar_mediaplayer.Name = "chk_habilitar_mediaplayer"
        Me.chk_habilitar_mediaplayer.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chk_habilitar_mediaplayer.Size = New System.Drawing.Size(83, 17)
        Me.chk_habilitar_mediaplayer.TabIndex = 19
        Me.chk_habilitar_mediaplayer.Text = "Mediaplayer"
        Me.chk_habilitar_mediaplayer.UseVisualStyleBackColor = True
        '
        'cmd_open_folder_mediaplayer
        '
        Me.cmd_open_folder_mediaplayer.Location = New System.Drawing.Point(460, 127)
        Me.cmd_open_folder_mediaplayer.Name = "cmd_open_folder_mediaplayer"
        Me.cmd_open_folder_mediaplayer.Size = New System.Drawing.Size(29, 21)
        Me.cmd_open_folder_mediaplayer.TabIndex = 22
        Me.cmd_open_folder_mediaplayer.Text = "..."
        Me.cmd_open_folder_mediaplayer.UseVisualStyleBackColor = True
        '
        'txt_record_screen_path
        '
        Me.txt_record_screen_path.Location = New System.Drawing.Point(128, 40)
        Me.txt_record_screen_path.Name = "txt_record_screen_path"
        Me.txt_record_screen_path.Size = New System.Drawing.Size(326, 20)
        Me.txt_record_screen_path.TabIndex = 10
        '
        'trk_record_tamanho
        '
        Me.trk_record_tamanho.AutoSize = False
        Me.trk_record_tamanho.BackColor = System.Drawing.Color.White
        Me.trk_record_tamanho.Location = New System.Drawing.Point(187, 66)
        Me.trk_record_tamanho.Maximum = 100
        Me.trk_record_tamanho.Minimum = 30
        Me.trk_record_tamanho.Name = "trk_record_tamanho"
        Me.trk_record_tamanho.Size = New System.Drawing.Size(92, 25)
        Me.trk_record_tamanho.SmallChange = 10
        Me.trk_record_tamanho.TabIndex = 16
        Me.trk_record_tamanho.TickFrequency = 5
        Me.trk_record_tamanho.TickStyle = System.Windows.Forms.TickStyle.None
        Me.trk_record_tamanho.Value = 30
        '
        'chk_record_screen
        '
        Me.chk_record_screen.AutoSize = True
        Me.chk_record_screen.Location = New System.Drawing.Point(40, 42)
        Me.chk_record_screen.Name = "chk_record_screen"
        Me.chk_record_screen.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chk_record_screen.Size = New System.Drawing.Size(78, 17)
        Me.chk_record_screen.TabIndex = 8
        Me.chk_record_screen.Text = "Gravar tela"
        Me.chk_record_screen.UseVisualStyleBackColor = True
        '
        'trk_record_bit_rate
        '
        Me.trk_record_bit_rate.AutoSize = False
        Me.trk_record_bit_rate.BackColor = System.Drawing.Color.White
        Me.trk_record_bit_rate.Location = New System.Drawing.Point(359, 66)
        Me.trk_record_bit_rate.Maximum = 2048
        Me.trk_record_bit_rate.Minimum = 128
        Me.trk_record_bit_rate.Name = "trk_record_bit_rate"
        Me.trk_record_bit_rate.Size = New System.Drawing.Size(92, 25)
        Me.trk_record_bit_rate.SmallChange = 4
        Me.trk_record_bit_rate.TabIndex = 13
        Me.trk_record_bit_rate.TickFrequency = 5
        Me.trk_record_bit_rate.TickStyle = System.Windows.Forms.TickStyle.None
        Me.trk_record_bit_rate.Value = 128
        '
        'lbl_video_size
        '
        Me.lbl_video_size.AutoSize = True
        Me.lbl_video_size.Location = New System.Drawing.Point(277, 69)
        Me.lbl_video_size.Name = "lbl_video_size"
        Me.lbl_video_size.Size = New System.Drawing.Size(19, 13)
        Me.lbl_video_size.TabIndex = 18
        Me.lbl_video_size.Text = "10"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(125, 95)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(62, 13)
        Me.Label21.TabIndex = 11
        Me.Label21.Text = "Frame Rate"
        '
        'trk_record_frame_rate
        '
        Me.trk_record_frame_rate.AutoSize = False
        Me.trk_record_frame_rate.BackColor = System.Drawing.Color.White
        Me.trk_record_frame_rate.Location = New System.Drawing.Point(187, 89)
        Me.trk_record_frame_rate.Maximum = 30
        Me.trk_record_frame_rate.Minimum = 1
        Me.trk_record_frame_rate.Name = "trk_record_frame_rate"
        Me.trk_record_frame_rate.Size = New System.Drawing.Size(92, 25)
        Me.trk_record_frame_rate.TabIndex = 10
        Me.trk_record_frame_rate.TickStyle = System.Windows.Forms.TickStyle.None
        Me.trk_record_frame_rate.Value = 5
        '
        'lbl_frame_rate
        '
        Me.lbl_frame_rate.AutoSize = True
        Me.lbl_frame_rate.Location = New System.Drawing.Point(277, 92)
        Me.lbl_frame_rate.Name = "lbl_frame_rate"
        Me.lbl_frame_rate.Size = New System.Drawing.Size(19, 13)
        Me.lbl_frame_rate.TabIndex = 13
        Me.lbl_frame_rate.Text = "10"
        '
        'lbl_bit_rate
        '
        Me.lbl_bit_rate.AutoSize = True
        Me.lbl_bit_rate.Location = New System.Drawing.Point(451, 69)
        Me.lbl_bit_rate.Name = "lbl_bit_rate"
        Me.lbl_bit_rate.Size = New System.Drawing.Size(19, 13)
        Me.lbl_bit_rate.TabIndex = 15
        Me.lbl_bit_rate.Text = "10"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(125, 72)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(52, 13)
        Me.Label25.TabIndex = 17
        Me.Label25.Text = "Tamanho"
        '
        'cmd_open_folder_video
        '
        Me.cmd_open_folder_video.Location = New System.Drawing.Point(460, 40)
        Me.cmd_open_folder_video.Name = "cmd_open_folder_video"
        Me.cmd_open_folder_video.Size = New System.Drawing.Size(29, 21)
        Me.cmd_open_folder_video.TabIndex = 11
        Me.cmd_open_folder_video.Text = "..."
        Me.cmd_open_folder_video.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(317, 72)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(45, 13)
        Me.Label24.TabIndex = 14
        Me.Label24.Text = "Bit Rate"
        '
        'chk_multiplas_instancias
        '
        Me.chk_multiplas_instancias.AutoSize = True
        Me.chk_multiplas_instancias.Location = New System.Drawing.Point(693, 326)
        Me.chk_multiplas_instancias.Name = "chk_multiplas_instancias"
        Me.chk_multiplas_instancias.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chk_multiplas_instancias.Size = New System.Drawing.Size(153, 17)
        Me.chk_multiplas_instancias.TabIndex = 27
        Me.chk_multiplas_instancias.Text = "Permitir multiplas instancias"
        Me.chk_multiplas_instancias.UseVisualStyleBackColor = True
        '
        'chk_forcar_auto_atendimento
        '
        Me.chk_forcar_auto_atendimento.AutoSize = True
        Me.chk_forcar_auto_atendimento.Location = New System.Drawing.Point(693, 111)
        Me.chk_forcar_auto_atendimento.Name = "chk_forcar_auto_atendimento"
        Me.chk_forcar_auto_atendimento.Size = New System.Drawing.Size(142, 17)
        Me.chk_forcar_auto_atendimento.TabIndex = 1
        Me.chk_forcar_auto_atendimento.Text = "Forçar Auto atendimento"
        Me.chk_forcar_auto_atendimento.UseVisualStyleBackColor = True
        '
        'cbx_record_screen_video_format
        '
        Me.cbx_record_screen_video_format.FormattingEnabled = True
        Me.cbx_record_screen_video_format.Location = New System.Drawing.Point(693, 44)
        Me.cbx_record_screen_video_format.Name = "cbx_record_screen_video_format"
        Me.cbx_record_screen_video_format.Size = New System.Drawing.Size(157, 21)
        Me.cbx_record_screen_video_format.TabIndex = 20
        '
        'Formato
        '
        Me.Formato.AutoSize = True
        Me.Formato.Location = New System.Drawing.Point(642, 53)
        Me.Formato.Name = "Formato"
        Me.Formato.Size = New System.Drawing.Size(45, 13)
        Me.Formato.TabIndex = 19
        Me.Formato.Text = "Formato"
        '
        'img_sair
        '
        Me.img_sair.Cursor = System.Windows.Forms.Cursors.Hand
        Me.img_sair.Image = CType(resources.GetObject("img_sair.Image"), System.Drawing.Image)
        Me.img_sair.Location = New System.Drawing.Point(504, 7)
        Me.img_sair.Name = "img_sair"
        Me.img_sair.Size = New System.Drawing.Size(12, 11)
        Me.img_sair.TabIndex = 81
        Me.img_sair.TabStop = False
        '
        'img_header
        '
        Me.img_header.BackColor = System.Drawing.Color.Transparent
        Me.img_header.Image = CType(resources.GetObject("img_header.Image"), System.Drawing.Image)
        Me.img_header.Location = New System.Drawing.Point(0, 0)
        Me.img_header.Margin = New System.Windows.Forms.Padding(0)
        Me.img_header.Name = "img_header"
        Me.img_header.Size = New System.Drawing.Size(547, 40)
        Me.img_header.TabIndex = 80
        Me.img_header.TabStop = False
        '
        'txt_transfer_code
        '
        Me.txt_transfer_code.Location = New System.Drawing.Point(701, 137)
        Me.txt_transfer_code.Name = "txt_transfer_code"
        Me.txt_transfer_code.Size = New System.Drawing.Size(149, 20)
        Me.txt_transfer_code.TabIndex = 23
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(625, 140)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(72, 13)
        Me.Label16.TabIndex = 23
        Me.Label16.Text = "Transferencia"
        '
        'ringFileDialog
        '
        Me.ringFileDialog.DefaultExt = "wav"
        Me.ringFileDialog.Filter = "*.wav|*.wav"
        '
        'tab_config_atalhos
        '
        Me.tab_config_atalhos.BackColor = System.Drawing.Color.White
        Me.tab_config_atalhos.Controls.Add(Me.chk_atalho_rejeitar)
        Me.tab_config_atalhos.Controls.Add(Me.chk_atalho_limpar)
        Me.tab_config_atalhos.Controls.Add(Me.chk_atalho_desligar)
        Me.tab_config_atalhos.Controls.Add(Me.chk_atalho_rediscar)
        Me.tab_config_atalhos.Controls.Add(Me.chk_atalho_chamar)
        Me.tab_config_atalhos.Location = New System.Drawing.Point(4, 22)
        Me.tab_config_atalhos.Name = "tab_config_atalhos"
        Me.tab_config_atalhos.Size = New System.Drawing.Size(511, 277)
        Me.tab_config_atalhos.TabIndex = 6
        Me.tab_config_atalhos.Text = "Atalhos"
        '
        'chk_atalho_chamar
        '
        Me.chk_atalho_chamar.AutoSize = True
        Me.chk_atalho_chamar.Location = New System.Drawing.Point(32, 43)
        Me.chk_atalho_chamar.Name = "chk_atalho_chamar"
        Me.chk_atalho_chamar.Size = New System.Drawing.Size(168, 17)
        Me.chk_atalho_chamar.TabIndex = 14
        Me.chk_atalho_chamar.Text = "Chamar ao pressionar ENTER"
        Me.chk_atalho_chamar.UseVisualStyleBackColor = True
        '
        'chk_atalho_rediscar
        '
        Me.chk_atalho_rediscar.AutoSize = True
        Me.chk_atalho_rediscar.Location = New System.Drawing.Point(32, 66)
        Me.chk_atalho_rediscar.Name = "chk_atalho_rediscar"
        Me.chk_atalho_rediscar.Size = New System.Drawing.Size(177, 17)
        Me.chk_atalho_rediscar.TabIndex = 15
        Me.chk_atalho_rediscar.Text = "Rediscar  ao pressionar ENTER"
        Me.chk_atalho_rediscar.UseVisualStyleBackColor = True
        '
        'chk_atalho_desligar
        '
        Me.chk_atalho_desligar.AutoSize = True
        Me.chk_atalho_desligar.Location = New System.Drawing.Point(32, 89)
        Me.chk_atalho_desligar.Name = "chk_atalho_desligar"
        Me.chk_atalho_desligar.Size = New System.Drawing.Size(204, 17)
        Me.chk_atalho_desligar.TabIndex = 16
        Me.chk_atalho_desligar.Text = "Desligar chamada  ao pressionar ESC"
        Me.chk_atalho_desligar.UseVisualStyleBackColor = True
        '
        'chk_atalho_limpar
        '
        Me.chk_atalho_limpar.AutoSize = True
        Me.chk_atalho_limpar.Location = New System.Drawing.Point(32, 112)
        Me.chk_atalho_limpar.Name = "chk_atalho_limpar"
        Me.chk_atalho_limpar.Size = New System.Drawing.Size(184, 17)
        Me.chk_atalho_limpar.TabIndex = 18
        Me.chk_atalho_limpar.Text = "Limpar Display ao pressionar ESC"
        Me.chk_atalho_limpar.UseVisualStyleBackColor = True
        '
        'chk_atalho_rejeitar
        '
        Me.chk_atalho_rejeitar.AutoSize = True
        Me.chk_atalho_rejeitar.Location = New System.Drawing.Point(32, 135)
        Me.chk_atalho_rejeitar.Name = "chk_atalho_rejeitar"
        Me.chk_atalho_rejeitar.Size = New System.Drawing.Size(200, 17)
        Me.chk_atalho_rejeitar.TabIndex = 19
        Me.chk_atalho_rejeitar.Text = "Rejeitar Chamada ao pressionar ESC"
        Me.chk_atalho_rejeitar.UseVisualStyleBackColor = True
        '
        'frm_settings
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(534, 381)
        Me.ControlBox = False
        Me.Controls.Add(Me.chk_forcar_auto_atendimento)
        Me.Controls.Add(Me.cmd_tom_chamada)
        Me.Controls.Add(Me.chk_multiplas_instancias)
        Me.Controls.Add(Me.txt_ton_chamada)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.cbx_record_screen_video_format)
        Me.Controls.Add(Me.Formato)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.txt_transfer_code)
        Me.Controls.Add(Me.chk_auto_answer_video)
        Me.Controls.Add(Me.img_sair)
        Me.Controls.Add(Me.img_header)
        Me.Controls.Add(Me.cmd_clean_all)
        Me.Controls.Add(Me.cmdCancelSettings)
        Me.Controls.Add(Me.cmdSaveSettings)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_settings"
        Me.Text = "Configurações"
        Me.TopMost = True
        Me.tab_config_audio.ResumeLayout(False)
        Me.tab_config_audio.PerformLayout()
        Me.tab_config_sip.ResumeLayout(False)
        Me.tab_config_sip.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tab_config_video.ResumeLayout(False)
        Me.tab_config_video.PerformLayout()
        Me.tab_config_cti.ResumeLayout(False)
        Me.tab_config_cti.PerformLayout()
        Me.tab_config_outros.ResumeLayout(False)
        Me.tab_config_outros.PerformLayout()
        CType(Me.trk_record_tamanho, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trk_record_bit_rate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trk_record_frame_rate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img_sair, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img_header, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tab_config_atalhos.ResumeLayout(False)
        Me.tab_config_atalhos.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txt_stun_port As System.Windows.Forms.TextBox
    Friend WithEvents txt_stun_server As System.Windows.Forms.TextBox
    Friend WithEvents txt_sip_port As System.Windows.Forms.TextBox
    Friend WithEvents txt_sip_server As System.Windows.Forms.TextBox
    Friend WithEvents txt_sip_domain As System.Windows.Forms.TextBox
    Friend WithEvents txt_sip_password As System.Windows.Forms.TextBox
    Friend WithEvents txt_sip_authname As System.Windows.Forms.TextBox
    Friend WithEvents txt_sip_displayname As System.Windows.Forms.TextBox
    Friend WithEvents txt_sip_username As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tab_config_audio As System.Windows.Forms.TabPage
    Friend WithEvents cmdSaveSettings As System.Windows.Forms.Button
    Friend WithEvents cmdCancelSettings As System.Windows.Forms.Button
    Friend WithEvents cbx_transport_type As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cbx_audio_mic As System.Windows.Forms.ComboBox
    Friend WithEvents cbx_audio_speaker As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lbl_speacker As System.Windows.Forms.Label
    Friend WithEvents chk_audiocodec_speex As System.Windows.Forms.CheckBox
    Friend WithEvents chk_audiocodec_opus As System.Windows.Forms.CheckBox
    Friend WithEvents chk_audiocodec_g7221 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_audiocodec_g722 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_audiocodec_amr As System.Windows.Forms.CheckBox
    Friend WithEvents chk_audiocodec_gsm As System.Windows.Forms.CheckBox
    Friend WithEvents chk_audiocodec_ilbc As System.Windows.Forms.CheckBox
    Friend WithEvents chk_audiocodec_g729 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_audiocodec_pcma As System.Windows.Forms.CheckBox
    Friend WithEvents chk_audiocodec_pcmu As System.Windows.Forms.CheckBox
    Friend WithEvents blb_codecs As System.Windows.Forms.Label
    Friend WithEvents chk_sip_register As System.Windows.Forms.CheckBox
    Friend WithEvents cbx_srtp As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents chk_enable_video_calls As System.Windows.Forms.CheckBox
    Friend WithEvents cbx_video_resolution As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents chk_videocodec_vp8 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_videocodec_h264 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_videocodec_h2631998 As System.Windows.Forms.CheckBox
    Friend WithEvents chk_videocodec_h263 As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cbx_video_camera As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents chk_audio_ans As System.Windows.Forms.CheckBox
    Friend WithEvents chk_audio_agc As System.Windows.Forms.CheckBox
    Friend WithEvents chk_audio_gcn As System.Windows.Forms.CheckBox
    Friend WithEvents chk_audio_vad As System.Windows.Forms.CheckBox
    Friend WithEvents chk_audio_aec As System.Windows.Forms.CheckBox
    Friend WithEvents chk_disable_dsp As System.Windows.Forms.CheckBox
    Friend WithEvents chk_auto_answer_video As System.Windows.Forms.CheckBox
    Friend WithEvents cmd_open_folder_audio As System.Windows.Forms.Button
    Friend WithEvents txt_record_call_path As System.Windows.Forms.TextBox
    Friend WithEvents chk_record_call As System.Windows.Forms.CheckBox
    Friend WithEvents fdl_brorwser As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents cmd_clean_all As System.Windows.Forms.Button
    Friend WithEvents tab_config_sip As System.Windows.Forms.TabPage
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents img_sair As System.Windows.Forms.PictureBox
    Friend WithEvents img_header As System.Windows.Forms.PictureBox
    Friend WithEvents txt_transfer_code As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cbx_audio_ring As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents chk_admin_callbox As System.Windows.Forms.CheckBox
    Friend WithEvents tab_config_video As System.Windows.Forms.TabPage
    Friend WithEvents tab_config_cti As System.Windows.Forms.TabPage
    Friend WithEvents txt_record_screen_path As System.Windows.Forms.TextBox
    Friend WithEvents chk_record_screen As System.Windows.Forms.CheckBox
    Friend WithEvents cmd_open_folder_video As System.Windows.Forms.Button
    Friend WithEvents lbl_video_size As System.Windows.Forms.Label
    Friend WithEvents trk_record_tamanho As System.Windows.Forms.TrackBar
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents trk_record_bit_rate As System.Windows.Forms.TrackBar
    Friend WithEvents lbl_bit_rate As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents trk_record_frame_rate As System.Windows.Forms.TrackBar
    Friend WithEvents lbl_frame_rate As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cbx_record_screen_video_format As System.Windows.Forms.ComboBox
    Friend WithEvents Formato As System.Windows.Forms.Label
    Friend WithEvents chk_cti As System.Windows.Forms.CheckBox
    Friend WithEvents txt_cti_url_desligar As System.Windows.Forms.TextBox
    Friend WithEvents txt_cti_url_efetuar As System.Windows.Forms.TextBox
    Friend WithEvents txt_cti_url_atender As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents cbx_tipo_cti As System.Windows.Forms.ComboBox
    Friend WithEvents txt_cti_url_receber As System.Windows.Forms.TextBox
    Friend WithEvents chk_cti_desligar As System.Windows.Forms.CheckBox
    Friend WithEvents chk_cti_efetuar As System.Windows.Forms.CheckBox
    Friend WithEvents chk_cti_atender As System.Windows.Forms.CheckBox
    Friend WithEvents chk_cti_receber As System.Windows.Forms.CheckBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents chk_cti_perder As System.Windows.Forms.CheckBox
    Friend WithEvents txt_cti_url_perder As System.Windows.Forms.TextBox
    Friend WithEvents tab_config_outros As System.Windows.Forms.TabPage
    Friend WithEvents txt_keep_alive As System.Windows.Forms.TextBox
    Friend WithEvents lbl_keep_alive As System.Windows.Forms.Label
    Friend WithEvents txt_sip_server2 As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents chk_forcar_auto_atendimento As System.Windows.Forms.CheckBox
    Friend WithEvents txt_mediaplayer_path As System.Windows.Forms.TextBox
    Friend WithEvents chk_habilitar_mediaplayer As System.Windows.Forms.CheckBox
    Friend WithEvents cmd_open_folder_mediaplayer As System.Windows.Forms.Button
    Friend WithEvents chk_agenda_centralizada As System.Windows.Forms.CheckBox
    Friend WithEvents chk_permissoes_ramal_callbox As System.Windows.Forms.CheckBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents chk_multiplas_instancias As System.Windows.Forms.CheckBox
    Friend WithEvents chk_desabilitar_failover As System.Windows.Forms.CheckBox
    Friend WithEvents txt_tempo_registro As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txt_ton_chamada As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmd_tom_chamada As System.Windows.Forms.Button
    Friend WithEvents ringFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents chk_verificar_atualizacoes As System.Windows.Forms.CheckBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents tab_config_atalhos As System.Windows.Forms.TabPage
    Friend WithEvents chk_atalho_rejeitar As CheckBox
    Friend WithEvents chk_atalho_limpar As CheckBox
    Friend WithEvents chk_atalho_desligar As CheckBox
    Friend WithEvents chk_atalho_rediscar As CheckBox
    Friend WithEvents chk_atalho_chamar As CheckBox
End Class
