Partial Class frm_softphone

    'Layout of the main window: the controls the code uses, each in its screen. Screens are hidden
    'at Left = -500 (never docked) and shown at Left = 0. Pictures are plain colours; there is no .resx.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SuspendLayout()
        '
        'timers and tray icon
        '
        Me.tmr_session = New System.Windows.Forms.Timer(Me.components) With {.Interval = 1000}
        Me.tmr_play_ring = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_play_ringback = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_play_busy = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_form_rezise = New System.Windows.Forms.Timer(Me.components)
        Me.tmr_hardware_monitor = New System.Windows.Forms.Timer(Me.components) With {.Interval = 1000}
        Me.tmr_register_track = New System.Windows.Forms.Timer(Me.components) With {.Interval = 1000}
        Me.tmr_update_contatos = New System.Windows.Forms.Timer(Me.components) With {.Interval = 1000, .Enabled = True}
        Me.tray = New System.Windows.Forms.NotifyIcon(Me.components)
        '
        'image library: never shown, its images are copied to buttons, menus and history cards
        '
        Me.img_lib_background_tela_chamada_idle = New PictureBox With {.BackgroundImage = Img(Color.FromArgb(60, 60, 60))}
        Me.img_lib_background_tela_chamada_over = New PictureBox With {.BackgroundImage = Img(Color.Gray)}
        Me.img_mudo = LibPicture(Img(Color.LightGray))
        Me.img_mudo_ativo = LibPicture(Img(Color.Red))
        Me.img_espera = LibPicture(Img(Color.LightSkyBlue))
        Me.img_hold_ativo = LibPicture(Img(Color.Orange))
        Me.img_swapcall = LibPicture(Img(Color.MediumPurple))
        Me.imgAdd = LibPicture(Img(Color.LimeGreen))
        Me.img_split_conf = LibPicture(Img(Color.Gold))
        Me.img_lib_call_conference = LibPicture(Img(Color.Turquoise))
        Me.img_lib_menu_update = LibPicture(Img(Color.CornflowerBlue, 16, 16))
        Me.img_lib_menu_item_on = LibPicture(Img(Color.LimeGreen, 16, 16))
        Me.img_lib_menu_item_off = LibPicture(Img(Color.LightGray, 16, 16))
        Me.img_lib_config_preto = LibPicture(Img(Color.Black, 16, 16))
        Me.img_lib_close = LibPicture(Img(Color.Red, 16, 16))
        Me.img_lib_menu_player = LibPicture(Img(Color.Orange, 16, 16))
        Me.img_grafico = LibPicture(Img(Color.Gold, 16, 16))
        Me.img_lib_headset = LibPicture(Img(Color.SteelBlue, 16, 16))
        Me.img_lib_speaker = LibPicture(Img(Color.Tomato, 16, 16))
        Me.img_lib_chamada_perdida = LibPicture(Img(Color.Red))
        Me.img_lib_chamada_efetuada = LibPicture(Img(Color.DodgerBlue))
        Me.img_lib_chamada_recebida = LibPicture(Img(Color.Green))
        Me.img_menu_idle_phone = New Button With {.BackgroundImage = Img(Color.Gainsboro, 75, 50)}
        Me.img_menu_idle_history = New Button With {.BackgroundImage = Img(Color.Gainsboro, 75, 50)}
        Me.img_menu_idle_contact = New Button With {.BackgroundImage = Img(Color.Gainsboro, 75, 50)}
        Me.img_menu_idle_settings = New Button With {.BackgroundImage = Img(Color.Gainsboro, 75, 50)}
        Me.img_menu_selected_phone = New Button With {.BackgroundImage = Img(Color.LightSkyBlue, 75, 50)}
        Me.img_menu_selected_history = New Button With {.BackgroundImage = Img(Color.LightSkyBlue, 75, 50)}
        Me.img_menu_selected_contact = New Button With {.BackgroundImage = Img(Color.LightSkyBlue, 75, 50)}
        Me.img_menu_selected_settings = New Button With {.BackgroundImage = Img(Color.LightSkyBlue, 75, 50)}
        '
        'window chrome: borders first, so they lie on top
        '
        Me.img_borda_header = Put(New PictureBox With {.BackColor = Color.Gray}, Me, 0, 0, 300, 1)
        Me.img_borda_logo = Put(New PictureBox With {.BackColor = Color.Gray}, Me, 0, 57, 300, 1)
        Me.img_borda_esquerda = Put(New PictureBox With {.BackColor = Color.Gray}, Me, 0, 0, 1, 537)
        Me.img_borda_direita = Put(New PictureBox With {.BackColor = Color.Gray}, Me, 299, 0, 1, 537)
        Me.img_borda_menu = Put(New PictureBox With {.BackColor = Color.Gray}, Me, 0, 536, 300, 1)
        Me.lbl_voltar_chamada = Put(New Label With {.Visible = False, .ForeColor = Color.Blue, .TextAlign = ContentAlignment.MiddleCenter, .Cursor = Cursors.Hand}, Me, 10, 462, 280, 22, "Voltar para a chamada")
        Me.img_sair = Put(New PictureBox With {.Image = Img(Color.Red, 12, 12), .SizeMode = PictureBoxSizeMode.CenterImage, .BackColor = Color.White}, Me, 270, 0, 30, 30)
        Me.img_minimizar = Put(New PictureBox With {.Image = Img(Color.Gray, 12, 3), .SizeMode = PictureBoxSizeMode.CenterImage, .BackColor = Color.White}, Me, 240, 0, 30, 30)
        Me.lbl_ramal = Put(New Label With {.ForeColor = Color.DimGray, .Font = New Font("Microsoft Sans Serif", 12.0!)}, Me, 10, 20, 200, 24)
        Me.img_header = Put(New PictureBox With {.BackColor = Color.White}, Me, 0, 0, 300, 58)
        '
        'bottom menu: the four buttons above their strip
        '
        Me.btKeyboard = MenuButton(0, "Teclado", img_menu_selected_phone)
        Me.btHistory = MenuButton(75, "Histórico", img_menu_idle_history)
        Me.btContacts = MenuButton(150, "Contatos", img_menu_idle_contact)
        Me.btConfig = MenuButton(225, "Config.", img_menu_idle_settings)
        Me.pnl_menu_baixo = Put(New PictureBox With {.BackColor = Color.Gainsboro}, Me, 0, 488, 300, 50)
        '
        'keypad screen, drawn on the form; helpers that must keep focus or state sit off-window
        '
        Me.lbl_display = Put(New Label With {.TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Microsoft Sans Serif", 18.0!, FontStyle.Bold)}, Me, 10, 68, 240, 36)
        Me.img_backspace = Put(New PictureBox With {.BackColor = Color.LightGray, .Cursor = Cursors.Hand}, Me, 255, 72, 32, 28)
        Me.lbl_message = Put(New Label With {.TextAlign = ContentAlignment.MiddleCenter, .ForeColor = Color.Gray}, Me, 10, 108, 280, 20)
        Me.btn_key_1 = Key(Me, "1", 0, 0, 135, False)
        Me.btn_key_2 = Key(Me, "2", 1, 0, 135, False)
        Me.btn_key_3 = Key(Me, "3", 2, 0, 135, False)
        Me.btn_key_4 = Key(Me, "4", 0, 1, 135, False)
        Me.btn_key_5 = Key(Me, "5", 1, 1, 135, False)
        Me.btn_key_6 = Key(Me, "6", 2, 1, 135, False)
        Me.btn_key_7 = Key(Me, "7", 0, 2, 135, False)
        Me.btn_key_8 = Key(Me, "8", 1, 2, 135, False)
        Me.btn_key_9 = Key(Me, "9", 2, 2, 135, False)
        Me.btn_key_ast = Key(Me, "*", 0, 3, 135, False)
        Me.btn_key_0 = Key(Me, "0", 1, 3, 135, False)
        Me.btn_key_sharp = Key(Me, "#", 2, 3, 135, False)
        Me.img_novo_chamar = Put(New PictureBox With {.BackColor = Color.LimeGreen, .Cursor = Cursors.Hand}, Me, 115, 380, 70, 60)
        Me.txt_keep_focus = Put(New TextBox(), Me, 310, 10, 100, 20)
        Me.ComboBoxLines = Put(New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}, Me, 310, 40, 100, 21)
        Me.txt_log = Put(New TextBox With {.Multiline = True}, Me, 310, 70, 200, 100)
        Me.dgv_test_call_conference = Put(New DataGridView With {.AllowUserToAddRows = False, .ReadOnly = True}, Me, 310, 180, 400, 150)
        For Each coluna As String In ("Linha callerId callerIdName callDST callStart callWay Count vCodec ACodec sessionId HoldState " &
                                      "State recvState OSId isRefer dmID oDmId cbx_uid cbx_ura session_state conference").Split(" "c)
            Me.dgv_test_call_conference.Columns.Add(coluna, coluna)
        Next
        '
        'history screen
        '
        Me.main_historico = Put(New Panel With {.BackColor = Color.White}, Me, -500, 58, 300, 430)
        Me.txt_search_history = Put(New TextBox With {.ForeColor = Color.DarkGray}, main_historico, 10, 10, 280, 20, "Localizar no histórico")
        Me.pnl_call_history = Put(ListPanel(), main_historico, 0, 40, 300, 390)
        '
        'contacts screen, with its add/import tabs and its edit panel (both hidden at Left = -500)
        '
        Me.pnl_contatos = Put(New Panel With {.BackColor = Color.White}, Me, -500, 58, 300, 430)
        Me.pnl_aviso_importacao = Put(New Panel With {.Visible = False, .BorderStyle = BorderStyle.FixedSingle}, pnl_contatos, 20, 150, 260, 60)
        Me.lbl_importando_contatos = Put(New Label With {.TextAlign = ContentAlignment.MiddleCenter}, pnl_aviso_importacao, 0, 0, 258, 58, "Importando contatos...")
        Me.pnl_importacao_andamento = Put(New Panel With {.Visible = False, .BorderStyle = BorderStyle.FixedSingle}, pnl_contatos, 20, 183, 260, 60)
        Me.lbl_importacao_andamento = Put(New Label With {.TextAlign = ContentAlignment.MiddleCenter}, pnl_importacao_andamento, 0, 0, 258, 58, "Importando agenda do Callbox...")
        Me.tab_contatos = Put(New TabControl(), pnl_contatos, -500, 0, 304, 430)
        Me.tab_contato_adicionar = New TabPage("Adicionar")
        Me.tab_contato_importar = New TabPage("Importar")
        Me.tab_contatos_callbox = New TabPage("Callbox")
        Me.tab_contatos.TabPages.AddRange({tab_contato_adicionar, tab_contato_importar, tab_contatos_callbox})
        Me.Label22 = Put(New Label(), tab_contato_adicionar, 10, 15, 270, 18, "Nome")
        Me.txt_add_contato_nome = Put(New TextBox(), tab_contato_adicionar, 10, 35, 270, 20)
        Me.Label23 = Put(New Label(), tab_contato_adicionar, 10, 65, 270, 18, "Telefone")
        Me.txt_add_contato_telefone = Put(New TextBox(), tab_contato_adicionar, 10, 85, 270, 20)
        Me.cmd_salvar_contato = Put(New Button(), tab_contato_adicionar, 10, 120, 130, 30, "Salvar")
        Me.cmd_cancelar_add_contato = Put(New Button(), tab_contato_adicionar, 150, 120, 130, 30, "Cancelar")
        Me.lbl_importar_contatos_arquivo = Put(New Label(), tab_contato_importar, 10, 15, 270, 18, "Arquivo (nome;número)")
        Me.txt_importar_conatos_arquivo = Put(New TextBox(), tab_contato_importar, 10, 35, 230, 20)
        Me.cmd_importar_contatos_arquivo = Put(New Button(), tab_contato_importar, 245, 34, 35, 22, "...")
        Me.cmd_importar_contatos = Put(New Button(), tab_contato_importar, 10, 70, 130, 30, "Importar")
        Me.cmd_cancelar_importar_contatos = Put(New Button(), tab_contato_importar, 150, 70, 130, 30, "Cancelar")
        Me.chk_importar_agenda_callbox = Put(New CheckBox(), tab_contatos_callbox, 10, 10, 270, 22, "Importar agenda do Callbox")
        Me.chk_agenda_endereco_callbox = Put(New CheckBox(), tab_contatos_callbox, 10, 35, 270, 22, "Endereço do Callbox")
        Me.chk_agenda_endereco_personalizado = Put(New CheckBox(), tab_contatos_callbox, 10, 60, 270, 22, "Endereço personalizado")
        Me.Label27 = Put(New Label(), tab_contatos_callbox, 10, 90, 270, 18, "Endereço da agenda")
        Me.txt_url_callbox_agenda = Put(New TextBox(), tab_contatos_callbox, 10, 110, 270, 20)
        Me.cmd_importar_callbox_salvar = Put(New Button(), tab_contatos_callbox, 10, 145, 85, 30, "Salvar")
        Me.cmd_importar_callbox_importar = Put(New Button(), tab_contatos_callbox, 100, 145, 85, 30, "Importar")
        Me.cmd_importar_callbox_voltar = Put(New Button(), tab_contatos_callbox, 190, 145, 85, 30, "Voltar")
        Me.pnl_editar_contatos = Put(New Panel With {.BackColor = Color.White}, pnl_contatos, -500, 0, 300, 430)
        Me.Label19 = Put(New Label(), pnl_editar_contatos, 10, 15, 270, 18, "Nome")
        Me.txt_editar_contato_nome = Put(New TextBox(), pnl_editar_contatos, 10, 35, 280, 20)
        Me.Label20 = Put(New Label(), pnl_editar_contatos, 10, 65, 270, 18, "Número")
        Me.txt_editar_contato_numero = Put(New TextBox(), pnl_editar_contatos, 10, 85, 280, 20)
        Me.cmd_editar_contato_salvar = Put(New Button(), pnl_editar_contatos, 10, 120, 88, 30, "Salvar")
        Me.cmd_apagar_contato = Put(New Button(), pnl_editar_contatos, 106, 120, 88, 30, "Apagar")
        Me.cmd_editar_contato_voltar = Put(New Button(), pnl_editar_contatos, 202, 120, 88, 30, "Voltar")
        Me.lbl_editar_contato_nome_original = Put(New Label With {.Visible = False}, pnl_editar_contatos, 10, 160, 10, 10)
        Me.lbl_editar_contato_numero_original = Put(New Label With {.Visible = False}, pnl_editar_contatos, 30, 160, 10, 10)
        Me.img_add_contato = Put(New PictureBox With {.BackColor = Color.LimeGreen, .Cursor = Cursors.Hand}, pnl_contatos, 262, 6, 28, 28)
        Me.txt_search = Put(New TextBox With {.ForeColor = Color.DarkGray}, pnl_contatos, 10, 10, 245, 20, "Localizar um contato")
        Me.pnl_contact_list = Put(ListPanel(), pnl_contatos, 0, 40, 300, 390)
        Me.list_contacts = Put(New ListView(), pnl_contatos, -500, 40, 300, 390)
        '
        'settings screen
        '
        Me.pnl_config = Put(New Panel With {.BackColor = Color.White}, Me, -500, 58, 300, 430)
        Me.txt_username = Put(New TextBox(), pnl_config, 110, 8, 180, 20)
        Me.txt_password = Put(New TextBox With {.UseSystemPasswordChar = True}, pnl_config, 110, 35, 180, 20)
        Me.txt_sip_server = Put(New TextBox(), pnl_config, 110, 62, 180, 20)
        Me.txt_sip_server2 = Put(New TextBox(), pnl_config, 110, 89, 180, 20)
        Me.txt_sip_port = Put(New TextBox(), pnl_config, 110, 116, 180, 20)
        Me.cbx_transport_type = Put(New ComboBox(), pnl_config, 110, 143, 180, 21)
        Me.cbx_srtp = Put(New ComboBox(), pnl_config, 110, 170, 180, 21)
        Me.cbx_audio_mic = Put(New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}, pnl_config, 110, 197, 180, 21)
        Me.cbx_audio_speaker = Put(New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}, pnl_config, 110, 224, 180, 21)
        Me.cbx_audio_ring = Put(New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}, pnl_config, 110, 251, 180, 21)
        Me.Label9 = Put(New Label(), pnl_config, 10, 10, 95, 18, "Usuário")
        Me.Label10 = Put(New Label(), pnl_config, 10, 37, 95, 18, "Senha")
        Me.Label11 = Put(New Label(), pnl_config, 10, 64, 95, 18, "Servidor SIP")
        Me.Label12 = Put(New Label(), pnl_config, 10, 91, 95, 18, "Servidor 2")
        Me.Label13 = Put(New Label(), pnl_config, 10, 118, 95, 18, "Porta")
        Me.Label14 = Put(New Label(), pnl_config, 10, 145, 95, 18, "Transporte")
        Me.Label15 = Put(New Label(), pnl_config, 10, 172, 95, 18, "SRTP")
        Me.Label16 = Put(New Label(), pnl_config, 10, 199, 95, 18, "Microfone")
        Me.lbl_speacker = Put(New Label(), pnl_config, 10, 226, 95, 18, "Alto-falante")
        Me.lbl_audio_ring = Put(New Label(), pnl_config, 10, 253, 95, 18, "Toque")
        Me.chk_startup_with_windows = Put(New CheckBox(), pnl_config, 10, 282, 280, 22, "Iniciar com o Windows")
        Me.cmd_ok = Put(New Button(), pnl_config, 10, 315, 88, 30, "Salvar")
        Me.cmd_config_audio = Put(New Button(), pnl_config, 106, 315, 88, 30, "Áudio")
        Me.cmd_config_avancado = Put(New Button(), pnl_config, 202, 315, 88, 30, "Avançado")
        Me.lbl_versao = Put(New Label With {.ForeColor = Color.Gray}, pnl_config, 10, 400, 280, 18)
        '
        'call screens: whole-window overlays, parked at Left = -500, last so they start buried
        '
        Me.pnl_transferir_contato = Put(CallPanel(), Me, -500, 0, 300, 537)
        Me.txt_search_transferencia = Put(New TextBox(), pnl_transferir_contato, 10, 20, 280, 20)
        Me.pnl_contact_list_transferencia = Put(ListPanel(), pnl_transferir_contato, 0, 55, 300, 350)
        Me.btn_transferir_contato = Put(New PictureBox With {.BackColor = Color.LimeGreen, .Cursor = Cursors.Hand}, pnl_transferir_contato, 50, 420, 70, 70)
        Me.lbl_acao_transferir_busca = Put(New Label With {.TextAlign = ContentAlignment.MiddleCenter}, pnl_transferir_contato, 35, 492, 100, 20, "Transferir")
        Me.btn_cancelar_transferencia_contato = Put(New PictureBox With {.BackColor = Color.Red, .Cursor = Cursors.Hand}, pnl_transferir_contato, 180, 420, 70, 70)

        Me.pnl_transferir = Put(CallPanel(), Me, -500, 0, 300, 537)
        Me.txt_destino_transferir = Put(New TextBox With {.Font = New Font("Microsoft Sans Serif", 14.0!)}, pnl_transferir, 20, 60, 260, 30)
        Me.bt_transfer_1 = Key(pnl_transferir, "1", 0, 0, 110, True)
        Me.bt_transfer_2 = Key(pnl_transferir, "2", 1, 0, 110, True)
        Me.bt_transfer_3 = Key(pnl_transferir, "3", 2, 0, 110, True)
        Me.bt_transfer_4 = Key(pnl_transferir, "4", 0, 1, 110, True)
        Me.bt_transfer_5 = Key(pnl_transferir, "5", 1, 1, 110, True)
        Me.bt_transfer_6 = Key(pnl_transferir, "6", 2, 1, 110, True)
        Me.bt_transfer_7 = Key(pnl_transferir, "7", 0, 2, 110, True)
        Me.bt_transfer_8 = Key(pnl_transferir, "8", 1, 2, 110, True)
        Me.bt_transfer_9 = Key(pnl_transferir, "9", 2, 2, 110, True)
        Me.bt_transfer_10 = Key(pnl_transferir, "*", 0, 3, 110, True)
        Me.bt_transfer_0 = Key(pnl_transferir, "0", 1, 3, 110, True)
        Me.bt_transfer_11 = Key(pnl_transferir, "#", 2, 3, 110, True)
        Me.btn_transferir = Put(New PictureBox With {.BackColor = Color.LimeGreen, .Cursor = Cursors.Hand}, pnl_transferir, 50, 420, 70, 70)
        Me.lbl_acao_transferir = Put(New Label With {.TextAlign = ContentAlignment.MiddleCenter}, pnl_transferir, 35, 492, 100, 20, "Transferir")
        Me.btn_cancelar_transferencia = Put(New PictureBox With {.BackColor = Color.Red, .Cursor = Cursors.Hand}, pnl_transferir, 180, 420, 70, 70)

        Me.pnl_dtmf = Put(CallPanel(), Me, -500, 0, 300, 537)
        Me.lbl_dtmf = Put(New Label With {.TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Microsoft Sans Serif", 16.0!)}, pnl_dtmf, 0, 60, 300, 36)
        Me.bt_1 = Key(pnl_dtmf, "1", 0, 0, 110, True)
        Me.bt_2 = Key(pnl_dtmf, "2", 1, 0, 110, True)
        Me.bt_3 = Key(pnl_dtmf, "3", 2, 0, 110, True)
        Me.bt_4 = Key(pnl_dtmf, "4", 0, 1, 110, True)
        Me.bt_5 = Key(pnl_dtmf, "5", 1, 1, 110, True)
        Me.bt_6 = Key(pnl_dtmf, "6", 2, 1, 110, True)
        Me.bt_7 = Key(pnl_dtmf, "7", 0, 2, 110, True)
        Me.bt_8 = Key(pnl_dtmf, "8", 1, 2, 110, True)
        Me.bt_9 = Key(pnl_dtmf, "9", 2, 2, 110, True)
        Me.bt_10 = Key(pnl_dtmf, "*", 0, 3, 110, True)
        Me.bt_0 = Key(pnl_dtmf, "0", 1, 3, 110, True)
        Me.bt_11 = Key(pnl_dtmf, "#", 2, 3, 110, True)
        Me.bt_Ocultar = Put(New Button(), pnl_dtmf, 20, 350, 260, 34, "Ocultar")
        Me.btn_desligar_dtmf = Put(New PictureBox With {.BackColor = Color.Red, .Cursor = Cursors.Hand}, pnl_dtmf, 115, 420, 70, 70)

        Me.pnl_em_chamada = Put(CallPanel(), Me, -500, 0, 300, 537)
        Me.lbl_em_chamada_display = Put(New Label With {.TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Microsoft Sans Serif", 16.0!)}, pnl_em_chamada, 0, 80, 300, 40)
        Me.lbl_em_chamada_tempo = Put(New Label With {.TextAlign = ContentAlignment.MiddleCenter}, pnl_em_chamada, 0, 125, 300, 24)
        Me.lbNome1 = Put(New Label With {.Visible = False}, pnl_em_chamada, 10, 80, 190, 24)
        Me.lbTime1 = Put(New Label With {.Visible = False}, pnl_em_chamada, 210, 80, 80, 24)
        Me.lbNome2 = Put(New Label With {.Visible = False}, pnl_em_chamada, 10, 110, 190, 24)
        Me.lbTime2 = Put(New Label With {.Visible = False}, pnl_em_chamada, 210, 110, 80, 24)
        Me.lbl_qualidade_chamada = Put(New Label With {.Visible = False, .ForeColor = Color.Orange, .TextAlign = ContentAlignment.MiddleCenter, .Cursor = Cursors.Hand}, pnl_em_chamada, 0, 160, 300, 20, "Qualidade da chamada baixa")
        Me.btn_Mute = CallButton(img_mudo.Image, 30, 220)
        Me.lbl_Mudo = Caption("Mudo", 30, 220)
        Me.btn_Keyboard = CallButton(Img(Color.White), 120, 220)
        Me.lbl_keypad = Caption("Teclado", 120, 220)
        Me.btn_auto_falante = CallButton(Img(Color.SteelBlue), 210, 220)
        Me.lbl_audio_mode = Caption("Fone", 210, 220)
        Me.btn_NewCall = CallButton(imgAdd.Image, 30, 320)
        Me.lbl_addCall = Caption("Nova Ligação", 30, 320)
        Me.btn_pause = CallButton(img_espera.Image, 120, 320)
        Me.lbl_wait_or_switch = Caption("Espera", 120, 320)
        Me.btn_Transfer = CallButton(Img(Color.Khaki), 210, 320)
        Me.lbl_transfer = Caption("Transferir", 210, 320)
        Me.btn_em_chamada_desligar = Put(New PictureBox With {.BackColor = Color.Red, .Cursor = Cursors.Hand}, pnl_em_chamada, 115, 430, 70, 70)

        Me.pnl_chamando = Put(CallPanel(), Me, -500, 0, 300, 537)
        Me.lbl_chamando_titulo = Put(New Label With {.TextAlign = ContentAlignment.MiddleCenter}, pnl_chamando, 0, 120, 300, 24, "Chamando...")
        Me.lbl_chamando_numero = Put(New Label With {.TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Microsoft Sans Serif", 16.0!)}, pnl_chamando, 0, 160, 300, 60)
        Me.btn_chamando_desligar = Put(New PictureBox With {.BackColor = Color.Red, .Cursor = Cursors.Hand}, pnl_chamando, 115, 400, 70, 70)

        Me.pnl_novo_atender = Put(CallPanel(), Me, -500, 0, 300, 537)
        Me.lbl_atender_mensagem = Put(New Label With {.TextAlign = ContentAlignment.MiddleCenter}, pnl_novo_atender, 0, 120, 300, 24, "Chamada recebida")
        Me.lbl_atender_nome = Put(New Label With {.TextAlign = ContentAlignment.MiddleCenter, .Font = New Font("Microsoft Sans Serif", 16.0!)}, pnl_novo_atender, 0, 160, 300, 60)
        Me.btn_atender = Put(New PictureBox With {.BackColor = Color.LimeGreen, .Cursor = Cursors.Hand}, pnl_novo_atender, 50, 400, 70, 70)
        Me.Label2 = Put(New Label With {.TextAlign = ContentAlignment.MiddleCenter}, pnl_novo_atender, 35, 472, 100, 20, "Atender")
        Me.btn_desligar = Put(New PictureBox With {.BackColor = Color.Red, .Cursor = Cursors.Hand}, pnl_novo_atender, 180, 400, 70, 70)
        Me.lbl_callOff = Put(New Label With {.TextAlign = ContentAlignment.MiddleCenter}, pnl_novo_atender, 165, 472, 100, 20, "Recusar")
        '
        'frm_softphone
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(300, 537)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.Name = "frm_softphone"
        Me.Text = "frm_softphone"
        Me.ResumeLayout(False)
    End Sub

    'Places a new control in its container at the given bounds, with an optional text.
    Private Shared Function Put(Of T As Control)(c As T, parent As Control, x As Integer, y As Integer, w As Integer, h As Integer, Optional text As String = Nothing) As T
        c.SetBounds(x, y, w, h)
        If text IsNot Nothing Then c.Text = text
        parent.Controls.Add(c)
        Return c
    End Function

    'A plain-colour picture standing in for the designer's images.
    Private Shared Function Img(color As Color, Optional w As Integer = 24, Optional h As Integer = 24) As Bitmap
        Dim b As New Bitmap(w, h)
        Using g As Graphics = Graphics.FromImage(b)
            g.Clear(color)
        End Using
        Return b
    End Function

    Private Shared Function LibPicture(image As Image) As PictureBox
        Return New PictureBox With {.Image = image}
    End Function

    'Dark full-window panel of the call screens; its labels inherit the white text.
    Private Shared Function CallPanel() As Panel
        Return New Panel With {.BackColor = Color.FromArgb(33, 32, 32), .ForeColor = Color.White}
    End Function

    'A card that a wider font scaled up (as under Mono) is scaled back to the list's width, beside its scroll bar.
    Private Shared Function ListPanel() As FlowLayoutPanel
        Dim p As New FlowLayoutPanel With {.AutoScroll = True, .FlowDirection = FlowDirection.TopDown, .WrapContents = False}
        AddHandler p.ControlAdded, Sub(s, e) e.Control.Scale(New SizeF(CSng(p.Width - SystemInformation.VerticalScrollBarWidth) / e.Control.Width, 1))
        Return p
    End Function

    'Keypad key in a 3 x 4 grid; dark keys take the call screens' hover backgrounds.
    Private Function Key(parent As Control, text As String, col As Integer, row As Integer, top As Integer, dark As Boolean) As Button
        Dim b As Button = Put(New Button With {.Font = New Font("Microsoft Sans Serif", 14.0!)}, parent, 20 + col * 90, top + row * 58, 80, 52, text)
        If dark Then
            b.FlatStyle = FlatStyle.Flat
            b.BackgroundImage = img_lib_background_tela_chamada_idle.BackgroundImage
        End If
        Return b
    End Function

    Private Function MenuButton(x As Integer, text As String, background As Button) As Button
        Dim b As Button = Put(New Button With {.FlatStyle = FlatStyle.Flat, .BackgroundImageLayout = ImageLayout.Stretch}, Me, x, 488, 75, 50, text)
        b.FlatAppearance.BorderSize = 0
        b.BackgroundImage = background.BackgroundImage
        Return b
    End Function

    'In-call button (a PictureBox) and its caption below it.
    Private Function CallButton(image As Image, x As Integer, y As Integer) As PictureBox
        Return Put(New PictureBox With {.Image = image, .SizeMode = PictureBoxSizeMode.CenterImage, .Cursor = Cursors.Hand,
                                        .BackgroundImage = img_lib_background_tela_chamada_idle.BackgroundImage}, pnl_em_chamada, x, y, 60, 60)
    End Function

    Private Function Caption(text As String, x As Integer, y As Integer) As Label
        Return Put(New Label With {.TextAlign = ContentAlignment.MiddleCenter}, pnl_em_chamada, x - 15, y + 62, 90, 20, text)
    End Function

End Class
