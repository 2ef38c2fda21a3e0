''' <summary>
''' Builds and drives the notification-area icon and its right-click menu for the softphone window,
''' turning clicks into changes on frm_softphone, My.Settings and the SIP library. systemTray must
''' run before any handler can fire: it creates every menu item, and because the fields are
''' WithEvents, assigning them is what attaches the Handles methods below. Which items appear
''' depends on disable_actions, frm_softphone.show_log_form and the habilitar_mediaplayer setting,
''' read once when the menu is built. A separate audio-mode menu of headset, speaker and settings
''' items is built at the same time. The toggle items (do-not-disturb, always-on-top, call
''' forwarding) keep their on/off state only in the item image and in frm_softphone or My.Settings.
''' </summary>
Module mod_systray


    Public WithEvents Tray As NotifyIcon
    Public WithEvents MainMenu As ContextMenuStrip

    ''' <summary>
    ''' These fields stay Nothing until systemTray assigns them, and mnuDebug is assigned only when
    ''' show_log_form is true, so its handler can fire only in that case.
    ''' </summary>
    Public WithEvents mnuConfig, mnuConfig2, mnuSoftphone, mnuDebug, mnu_check_update, mnudnd, mnuontop, mnucwf As ToolStripMenuItem
    Public WithEvents mnuSep1, mnuSep2, mnuSep3 As ToolStripSeparator
    Public WithEvents mnuEstatisticasChamada As ToolStripMenuItem
    Public WithEvents mnuExit As ToolStripMenuItem
    Public WithEvents mnu_media_player As ToolStripMenuItem

    ''' <summary>
    ''' Filled in systemTray but not attached to the tray icon there; the menu's items only work
    ''' after systemTray has run.
    ''' </summary>
    Public WithEvents audioModeMenu As ContextMenuStrip
    Public WithEvents mnu_speaker_mode, mnu_headset_mode, mnu_config_mode As ToolStripMenuItem
    Public WithEvents mnu_frm_sobre As ToolStripMenuItem


    ''' <summary>
    ''' Creates each item with its caption and icon taken from frm_softphone image controls, picks
    ''' one of five item layouts, and attaches the menu to frm_softphone.tray.
    ''' </summary>
    Public Sub systemTray()

        'item manual atualização
        mnu_check_update = New ToolStripMenuItem("Verificar atualização")
        mnu_check_update.Image = frm_softphone.img_lib_menu_update.Image

        ' The three toggles start with the off image; only mnuontop is then corrected from saved
        ' settings near the end.
        mnudnd = New ToolStripMenuItem("Não Perturbe")
        mnudnd.Image = frm_softphone.img_lib_menu_item_off.Image
        mnuontop = New ToolStripMenuItem("Sobrepor")
        mnuontop.Image = frm_softphone.img_lib_menu_item_off.Image
        mnucwf = New ToolStripMenuItem("Desvio")
        mnucwf.Image = frm_softphone.img_lib_menu_item_off.Image
        mnuSep1 = New ToolStripSeparator

        mnuSoftphone = New ToolStripMenuItem("Abrir Softphone")
        mnuConfig = New ToolStripMenuItem("Configurações")
        mnuConfig.Image = frm_softphone.img_lib_config_preto.Image
        mnuConfig2 = New ToolStripMenuItem("Configurações Avançadas")

        mnuSep2 = New ToolStripSeparator
        mnuExit = New ToolStripMenuItem("Sair")
        mnuExit.Image = frm_softphone.img_lib_close.Image

        mnu_frm_sobre = New ToolStripMenuItem("Sobre")
        mnu_frm_sobre.Image = frm_softphone.img_lib_menu_item_on.Image

        mnuEstatisticasChamada = New ToolStripMenuItem("Estatisticas de Chamada")
        mnuEstatisticasChamada.Image = frm_softphone.img_grafico.Image

        mnuSep3 = New ToolStripSeparator
        mnu_media_player = New ToolStripMenuItem("Mediaplayer")
        mnu_media_player.Image = frm_softphone.img_lib_menu_player.Image

        MainMenu = New ContextMenuStrip

        ' With disable_actions the menu keeps only open, settings, statistics, an optional debug
        ' item and exit, and drops the toggles, update, about and media player.
        If disable_actions Then
            If frm_softphone.show_log_form Then
                mnuDebug = New ToolStripMenuItem("Debug")
                MainMenu.Items.AddRange(New ToolStripItem() {mnuSoftphone, mnuConfig, mnuEstatisticasChamada, mnuSep2, mnuDebug, mnuExit})
            Else
                MainMenu.Items.AddRange(New ToolStripItem() {mnuSoftphone, mnuConfig, mnuEstatisticasChamada, mnuSep2, mnuExit})
            End If
        Else

            'exibe console na bandeja
            If frm_softphone.show_log_form Then
                mnuDebug = New ToolStripMenuItem("Debug")
                MainMenu.Items.AddRange(New ToolStripItem() {mnudnd, mnuontop, mnucwf, mnuSep1, mnu_check_update, mnuConfig, mnuEstatisticasChamada, mnuSep2, mnuDebug, mnu_frm_sobre, mnuExit})
            Else
                ' Example: with disable_actions False, show_log_form False and
                ' habilitar_mediaplayer True, the menu gets 12 entries: the three toggles, a
                ' separator, the media player, a second separator, update, settings, statistics, a
                ' third separator, about and exit.
                If My.Settings.habilitar_mediaplayer Then
                    MainMenu.Items.AddRange(New ToolStripItem() {mnudnd, mnuontop, mnucwf, mnuSep1, mnu_media_player, mnuSep3, mnu_check_update, mnuConfig, mnuEstatisticasChamada, mnuSep2, mnu_frm_sobre, mnuExit})
                Else
                    MainMenu.Items.AddRange(New ToolStripItem() {mnudnd, mnuontop, mnucwf, mnuSep1, mnu_check_update, mnuConfig, mnuEstatisticasChamada, mnuSep2, mnu_frm_sobre, mnuExit})
                End If

            End If
        End If


        frm_softphone.tray.Icon = frm_softphone.Icon
        frm_softphone.tray.Visible = True
        frm_softphone.tray.ContextMenuStrip = MainMenu

        'Menu de alterar audio
        mnu_config_mode = New ToolStripMenuItem("Configurações")
        mnu_config_mode.Image = frm_softphone.img_lib_config_preto.Image
        mnu_headset_mode = New ToolStripMenuItem("Fone")
        mnu_headset_mode.Image = frm_softphone.img_lib_headset.Image
        mnu_speaker_mode = New ToolStripMenuItem("Viva voz")
        mnu_speaker_mode.Image = frm_softphone.img_lib_speaker.Image
        audioModeMenu = New ContextMenuStrip
        audioModeMenu.Items.AddRange(New ToolStripItem() {mnu_headset_mode, mnu_speaker_mode, mnu_config_mode})

        ' Hidden at start; mnuSoftphone_Click hides it again after reopening the window.
        mnuSoftphone.Visible = False

        ' Matches the on/off image to the persisted always-on-top value, since the item was
        ' created with the off image.
        If My.Settings.app_aways_on_top Then
            mnuontop.Image = frm_softphone.img_lib_menu_item_on.Image
        Else
            mnuontop.Image = frm_softphone.img_lib_menu_item_off.Image
        End If



    End Sub

    Private Sub mnu_mediaplayer_Click(sender As Object, e As EventArgs) Handles mnu_media_player.Click
        frm_mediaplayer.Show()
    End Sub

    Private Sub mnu_frm_sobre_Click(sender As Object, e As EventArgs) Handles mnu_frm_sobre.Click
        frm_sobre.ShowDialog()
    End Sub

    Private Sub mnu_check_update_Click(sender As Object, e As EventArgs) Handles mnu_check_update.Click
        frm_check_update.check_for_updates()
    End Sub

    Private Sub mnu_config_mode_Click(sender As Object, e As EventArgs) Handles mnu_config_mode.Click
        frm_audio_mode.Show()
    End Sub

    Private Sub mnu_headset_mode_Click(sender As Object, e As EventArgs) Handles mnu_headset_mode.Click
        ' The mode string is set before set_audio_mode is called, which runs without arguments, so
        ' the order of these two lines matters.
        frm_softphone.APP_AUDIO_MODE = "Headset"
        frm_softphone.set_audio_mode()
        add_sip_log("Modo Headset", 0)
    End Sub

    Private Sub mnu_speaker_mode_Click(sender As Object, e As EventArgs) Handles mnu_speaker_mode.Click
        frm_softphone.APP_AUDIO_MODE = "Speaker"
        frm_softphone.set_audio_mode()
        add_sip_log("Modo Viva Voz", 0)
    End Sub

    ''' <summary>
    ''' The icon is hidden before it is disposed so it leaves the notification area right away.
    ''' </summary>
    Public Sub sysTrayEnd()
        frm_softphone.tray.Visible = False
        frm_softphone.tray.Dispose()
    End Sub

    Private Sub mnuConfig_Click(sender As Object, e As EventArgs) Handles mnuConfig.Click
        ' When require_cbx_admin is set, the user goes through the authentication form instead of
        ' opening the basic settings directly.
        If Not My.Settings.require_cbx_admin Then
            frm_basic_settings.Show()
        Else
            frm_autentica_usuario.Show()
        End If
    End Sub

    Private Sub mnuConfig2_Click(sender As Object, e As EventArgs) Handles mnuConfig2.Click
        frm_settings.Show()
    End Sub

    Private Sub mnuDebug_Click(sender As Object, e As EventArgs) Handles mnuDebug.Click
        ' Setting show_log_form here also changes which layout systemTray builds if it runs again.
        frm_softphone.show_log_form = True
        frm_sip_log.Show()
    End Sub

    Private Sub mnuExit_Click(sender As Object, e As EventArgs) Handles mnuExit.Click
        ' Stops the four frm_softphone timers before tearing down the tray so none of them ticks
        ' during shutdown.
        frm_softphone.tmr_session.Enabled = False
        frm_softphone.tmr_play_ring.Enabled = False
        frm_softphone.tmr_form_rezise.Enabled = False
        frm_softphone.tmr_hardware_monitor.Enabled = False

        sysTrayEnd()

        End
    End Sub

    Private Sub mnuEstatisticasChamada_click(sender As Object, e As EventArgs) Handles mnuEstatisticasChamada.Click
        frm_estatisticas.Show()
        ' The statistics form is shown and then its call-quality timer is enabled.
        frm_estatisticas.tmr_qualidade_chamada.Enabled = True
    End Sub


    Private Sub mnuSoftphone_Click(sender As Object, e As EventArgs) Handles mnuSoftphone.Click
        frm_softphone.Show()
        frm_softphone.tmr_session.Enabled = True
        mnuSoftphone.Visible = False

    End Sub

    Private Sub mncfw_Click(sender As Object, e As EventArgs) Handles mnucwf.Click

        ' An empty APP_CFW means forwarding is off: the dialog is opened with its label set to
        ' "Desvio". Otherwise the click turns forwarding off, clears the target, resets the
        ' caption and image, and tells the SIP library.
        If frm_softphone.APP_CFW = "" Then
            frm_transfer.lbl_acao.Text = "Desvio"
            frm_transfer.ShowDialog()
        Else
            frm_softphone.APP_CFW = ""
            mnucwf.Text = "Desvio"
            mnucwf.Image = frm_softphone.img_lib_menu_item_off.Image
            frm_softphone._sdkLib.disableCallForward()
            add_sip_log("Desvio desativado", 0)
        End If

    End Sub

    Private Sub mnudnd_Click(sender As Object, e As EventArgs) Handles mnudnd.Click
        Dim sip_log As String

        If Not frm_softphone.APP_DND Then
            frm_softphone.APP_DND = True
            mnudnd.Image = frm_softphone.img_lib_menu_item_on.Image
            sip_log = "Não perturbe ativado"
            add_sip_log(sip_log, 0)
        Else
            frm_softphone.APP_DND = False
            mnudnd.Image = frm_softphone.img_lib_menu_item_off.Image
            sip_log = "Não perturbe desativado"
            add_sip_log(sip_log, 0)
        End If

        frm_softphone._sdkLib.setDoNotDisturb(frm_softphone.APP_DND)
    End Sub

    Private Sub mnuontop_Click(sender As Object, e As EventArgs) Handles mnuontop.Click
        ' Flips the saved flag and saves it at once, so the choice survives a restart, then
        ' applies it through aways_on_top.
        If My.Settings.app_aways_on_top Then
            My.Settings.app_aways_on_top = False
        Else
            My.Settings.app_aways_on_top = True
        End If
        My.Settings.Save()
        aways_on_top(My.Settings.app_aways_on_top)
    End Sub

End Module
