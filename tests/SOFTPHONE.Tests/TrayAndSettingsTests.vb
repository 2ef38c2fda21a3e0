Imports System.Reflection
Imports Microsoft.Win32

' The tray menu, the audio menu, the settings screens, links and the exit dialog, through the main window
' against the PBX stand-in.
Public Class TrayAndSettingsTests
    Inherits MainWindowTest

    ''' <summary>
    ''' The program's default dialog instances are cleared after the base cleanup. The next test
    ''' then builds new dialogs instead of getting the ones this test opened, with their state.
    ''' </summary>
    Public Overrides Sub Dispose()
        MyBase.Dispose()
        With SOFTPHONE.My.MyProject.Forms
            .frm_sobre = Nothing
            .frm_confirmacao = Nothing
            .frm_audio_mode = Nothing
            .frm_basic_settings = Nothing
            .frm_settings = Nothing
            .frm_sip_log = Nothing
        End With
    End Sub

    ' The microphone and speaker ids the SDK was last given.
    Private Shared Function Dispositivos(f As frm_softphone) As Integer()
        ' This reads the SDK object's private _settings dictionary by reflection. Its
        ' "audioDevices" entry holds the microphone and speaker ids as an Integer array.
        Dim s = DirectCast(f._sdkLib.GetType().GetField("_settings", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f._sdkLib), IDictionary(Of String, Object))
        Return DirectCast(s("audioDevices"), Integer())
    End Function

    <Fact>
    Public Sub LinkHandedOnByASecondLaunchDialsTheNumber()
        ' The local pbx shadows the inherited field, so the Using block is what stops this
        ' process. The base Dispose finds its own field still Nothing.
        Using pbx As New Pbx("--user", "1001:senha")
            Dim f = Registra(pbx)
            ' The argument array has the same shape a second launch hands on: an executable path,
            ' then the link. The window dials the number after "tel:".
            f.NewArgumentsReceived({"x.exe", "tel:5511999990002"})
            Assert.True(pbx.WaitLine("INVITE 5511999990002 from 1001"))
            ' Left 0 is how these tests tell which panel is in view, as with pnl_em_chamada in
            ' LigaAtendida.
            Assert.Equal(0, f.pnl_chamando.Left)
        End Using
    End Sub

    <Fact>
    Public Sub SobreporKeepsTheWindowsOnTopAndSwitchesBack()
        Dim f = StartMainWindow()
        ' The first click turns on-top mode on. The setting becomes true, the main window and the
        ' frm_settings default instance become TopMost, and the item takes the window's "on"
        ' image.
        mod_systray.mnuontop.PerformClick()
        Assert.True(SOFTPHONE.My.Settings.app_aways_on_top)
        Assert.True(f.TopMost And SOFTPHONE.My.MyProject.Forms.frm_settings.TopMost)
        Assert.Same(f.img_lib_menu_item_on.Image, mod_systray.mnuontop.Image)

        mod_systray.mnuontop.PerformClick()
        ' Reload reads the stored settings back, so the false value shows that the second click
        ' saved the change and did not only make it in memory.
        SOFTPHONE.My.Settings.Reload()
        Assert.False(SOFTPHONE.My.Settings.app_aways_on_top)
        Assert.False(f.TopMost)
        Assert.Same(f.img_lib_menu_item_off.Image, mod_systray.mnuontop.Image)
    End Sub

    <Fact>
    Public Sub AudioButtonMenuSwitchesBetweenSpeakerAndHeadsetDevices()
        Using pbx As New Pbx("--user", "1001:senha")
            Dim f = Registra(pbx)
            ' Chosen after the start: the first start of a new version puts the audio choices back to defaults.
            SOFTPHONE.My.Settings.audio_device_speaker_mic = 1
            SOFTPHONE.My.Settings.audio_device_speaker_speaker = 1
            ' The call is dialed and answered, so the audio menu acts on a live call.
            LigaAtendida(f, pbx, "2002")

            ' The button's mouse-up handler is raised directly with a left click at (5, 5),
            ' because the menu opens from mouse-up and not from Click.
            GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.btn_auto_falante, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
            Assert.True(mod_systray.audioModeMenu.Visible)
            mod_systray.mnu_speaker_mode.PerformClick()
            Assert.Equal("Viva Voz", f.lbl_audio_mode.Text)
            ' The saved speaker ids of 1 reach the SDK as 0, one less than the setting, as in the
            ' audio settings test, where index 1 also gives 0.
            Assert.Equal({0, 0}, Dispositivos(f))

            mod_systray.mnu_headset_mode.PerformClick()
            Assert.Equal("Fone", f.lbl_audio_mode.Text)
            ' Headset mode sends the headset choices instead; under the reset settings they come
            ' out as -1 for both.
            Assert.Equal({-1, -1}, Dispositivos(f))
        End Using
    End Sub

    <Fact>
    Public Sub AudioSettingsListTheDevicesAndSaveTheChoice()
        Using pbx As New Pbx("--user", "1001:senha")
            Dim f = Registra(pbx)
            ' PerformClick returns with the dialog still open, so it is shown modelessly and can
            ' be filled directly, without NoDialogo.
            mod_systray.mnu_config_mode.PerformClick()
            Dim a = SOFTPHONE.My.MyProject.Forms.frm_audio_mode
            Assert.True(a.Visible)
            ' Each list starts with the system-default entry, followed by the devices found.
            Assert.Equal({"Padrão do sistema", "Playout (stand-in)"}, a.cbx_audio_speaker_headset.Items.Cast(Of String)())
            Assert.Equal({"Padrão do sistema", "Recording (stand-in)"}, a.cbx_audio_mic_headset.Items.Cast(Of String)())

            a.cbx_audio_speaker_headset.SelectedIndex = 1
            a.cbx_audio_mic_headset.SelectedIndex = 1
            ' (The ring test button plays through NAudio's WaveOut, which needs winmm: not driven here.)
            a.cmd_ok.PerformClick()
            ' OK saves and hides the dialog. Index 1 is stored as 1, and the SDK gets 1 − 1 = 0
            ' for each device.
            Assert.False(a.Visible)
            Assert.Equal(1, SOFTPHONE.My.Settings.audio_device_speaker)
            Assert.Equal({0, 0}, Dispositivos(f))
        End Using
    End Sub

    <Fact>
    Public Sub SettingsPanelSavesTheNewExtensionAndRegistersIt()
        ' Two accounts let the change go from 1001 to 1002, with its own password.
        Using pbx As New Pbx("--user", "1001:senha", "--user", "1002:outra")
            Dim f = Registra(pbx)
            f.btConfig.PerformClick()
            Assert.Equal(0, f.pnl_config.Left)
            Assert.Equal("1001", f.txt_username.Text)
            f.txt_username.Text = "1002"
            f.txt_password.Text = "outra"
            ' The line count is taken before saving, so the waits below only match output that the
            ' save produces and not the first "REGISTER 1001 ok".
            Dim de = pbx.Lines.Count

            f.cmd_ok.PerformClick()

            ' Saving unregisters the old extension and registers the new one. The label changes
            ' once the window sees the new registration.
            Assert.True(pbx.WaitLine("UNREGISTER 1001", 10, de))
            Assert.True(pbx.WaitLine("REGISTER 1002 ok", 10, de))
            Assert.True(WaitFor(Function() f.lbl_ramal.Text = "1002"))
            SOFTPHONE.My.Settings.Reload()
            Assert.Equal("outra", SOFTPHONE.My.Settings.sip_password)
        End Using
    End Sub

    <Fact>
    Public Sub BasicSettingsFromTheTraySaveAndRegister()
        ' The basic settings have no port or auth name field: they always save 5060, and the account
        ' authenticates as its extension.
        Using pbx As New Pbx(5060, FreePort(), {"--user", "1001:senha", "--user", "1002:outra"})
            UseAccount(pbx, "1001", "senha")
            SOFTPHONE.My.Settings.sip_auth_name = ""
            Dim f = StartMainWindow()
            Assert.True(WaitFor(Function() f.lbl_ramal.Text = "1001"))
            ' The tray's settings item opens the basic settings without blocking, so the form's
            ' fields can be set straight away.
            mod_systray.mnuConfig.PerformClick()
            Dim b = SOFTPHONE.My.MyProject.Forms.frm_basic_settings
            Assert.True(b.Visible)
            Assert.Equal("1001", b.txt_username.Text)
            b.txt_username.Text = "1002"
            b.txt_password.Text = "outra"
            Dim de = pbx.Lines.Count

            b.cmd_ok.PerformClick()

            Assert.False(b.Visible)
            Assert.True(pbx.WaitLine("REGISTER 1002 ok", 10, de))
            Assert.True(WaitFor(Function() f.lbl_ramal.Text = "1002"))
        End Using
    End Sub

    <Fact>
    Public Sub AdvancedSettingsSaveACodecAndTheCtiUrlThenRegisterAgain()
        Using pbx As New Pbx("--user", "1001:senha")
            Dim f = Registra(pbx)
            f.btConfig.PerformClick()
            f.cmd_config_avancado.PerformClick()
            Dim s = SOFTPHONE.My.MyProject.Forms.frm_settings
            Assert.True(s.Visible)
            ' G.729 starts checked under the default settings, so saving it unchecked must store
            ' false.
            Assert.True(s.chk_audiocodec_g729.Checked)
            s.chk_audiocodec_g729.Checked = False
            s.txt_cti_url_receber.Text = "http://127.0.0.1/cti?n=[numero]"
            Dim de = pbx.Lines.Count
            Dim porta = s.txt_sip_port.Text
            s.txt_sip_port.Text = ""
            ' An empty port is refused. FecharMsgBox's timer reads and closes the message box, the
            ' dialog stays open, and nothing is saved, as the unchanged G.729 setting shows.
            Assert.Equal("A porta deve ser informada em números", FecharMsgBox(Sub() s.cmdSaveSettings.PerformClick()))
            Assert.True(s.Visible)
            Assert.True(SOFTPHONE.My.Settings.audiocodec_g729)
            ' With the port restored, the second save goes through and registers 1001 again.
            ' Reload then shows that both changes were stored.
            s.txt_sip_port.Text = porta

            s.cmdSaveSettings.PerformClick()

            Assert.False(s.Visible)
            Assert.True(pbx.WaitLine("REGISTER 1001 ok", 10, de))
            SOFTPHONE.My.Settings.Reload()
            Assert.False(SOFTPHONE.My.Settings.audiocodec_g729)
            Assert.Equal("http://127.0.0.1/cti?n=[numero]", SOFTPHONE.My.Settings.cti_url_receber)
        End Using
    End Sub

    <Fact>
    Public Sub SipLogDialCodeOpensTheLogThatShowsTheCall()
        Using pbx As New Pbx("--user", "1001:senha")
            Dim f = Registra(pbx)
            ' Dialed on the keypad and sent with the call button, this code opens the SIP log
            ' window instead of calling, and the display is left empty.
            Disca(f, "#9#33284##")
            Dim log = SOFTPHONE.My.MyProject.Forms.frm_sip_log
            Assert.True(log.Visible)
            Assert.Equal("", f.lbl_display.Text)

            Disca(f, "2002")
            Assert.True(pbx.WaitLine("INVITE 2002 from 1001"))
            ' The log window stays open and lists the new call's progress, each line ending with
            ' its level and message.
            Assert.Contains(log.lst_sip_log.Items.Cast(Of String)(), Function(l) l.EndsWith("[VERBOSE] Chamando..."))
        End Using
    End Sub

    <Fact>
    Public Sub SobreFromTheTrayShowsTheVersion()
        Dim f = StartMainWindow()
        Dim sobre = SOFTPHONE.My.MyProject.Forms.frm_sobre
        Dim versao = ""
        ' The tray item opens frm_sobre modally, so NoDialogo's timer reads the version label and
        ' presses OK from within that dialog's loop.
        NoDialogo(sobre, Sub()
                             versao = sobre.lbl_versao.Text
                             sobre.cmd_ok.PerformClick()
                         End Sub, Sub() mod_systray.mnu_frm_sobre.PerformClick())
        Assert.Equal("v 1.2.37", versao)
        Assert.False(sobre.Visible)
        ' Once the modal dialog closes, the main window must be enabled again.
        Assert.True(f.Enabled, "main window left disabled")
    End Sub

    <Fact>
    Public Sub CloseAsksFirstAndCancelOrMinimizeKeepTheProgram()
        Dim f = StartMainWindow()
        Dim c = SOFTPHONE.My.MyProject.Forms.frm_confirmacao
        ' The exit image opens the confirmation modally. Cancel closes it and leaves the window in
        ' its normal state.
        NoDialogo(c, Sub() c.cmd_cancelar.PerformClick(), Sub() Clique(f.img_sair))
        Assert.False(c.Visible)
        Assert.Equal(FormWindowState.Normal, f.WindowState)

        ' Minimize asks the window system to iconify the window; with no window manager under Xvfb it stays
        ' as it is, so what holds here is that the dialog goes and the program stays.
        NoDialogo(c, Sub() c.cmd_minimizar.PerformClick(), Sub() Clique(f.img_sair))
        Assert.False(c.Visible)
        Assert.False(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub IncomingCallOpensTheCtiUrlWithTheNumberInTheBackground()
        Using pbx As New Pbx("--user", "1001:senha")
            With SOFTPHONE.My.Settings
                ' These settings are made before Registra starts the window, so the incoming call
                ' finds CTI on, in Background mode, with a URL aimed at the test PBX's HTTP port.
                .cti_softphone = True
                .cti_receber = True
                .cti_tipo = "Background"
                .cti_url_receber = $"http://127.0.0.1:{pbx.HttpPort}/cti?n=[numero]&r=[ramal]"
            End With
            Registra(pbx)
            ' The PBX calls 1001 from 5511999990000. The GET that it logs shows [numero] replaced
            ' by the caller's number and [ramal] by the extension.
            pbx.Send("call 1001 5511999990000 Maria")
            Assert.True(pbx.WaitLine("HTTP GET /cti?n=5511999990000&r=1001"))
        End Using
    End Sub

    <Fact>
    Public Sub StartRegistersTheLinkHandlersAndStartupIsNotAvailable()
        StartMainWindow()
        ' At start, each scheme gets a key under the user's Classes with a "URL:" description, an
        ' empty URL Protocol value and an open command that passes the link as "%1" to the
        ' executable. That is the path a link takes in the second-launch test.
        For Each tipo In {"l5", "Tel", "SIP"}
            Using k = Registry.CurrentUser.OpenSubKey("SOFTWARE\Classes\" & tipo)
                Assert.Equal("URL:" & tipo.ToLower(), k.GetValue(""))
                Assert.Equal("", k.GetValue("URL Protocol"))
                Dim comando = CStr(k.OpenSubKey("shell\open\command").GetValue(""))
                Assert.Equal("""" & Application.ExecutablePath & """ ""%1""", comando)
            End Using
        Next
        ' Mono's registry has no ...\CurrentVersion\Run key.
        Assert.False(setStartup(True))
    End Sub

    <Fact>
    Public Sub HardwareWatchRebuildsTheDeviceListsWhenTheCountChanges()
        Using pbx As New Pbx("--user", "1001:senha")
            Dim f = Registra(pbx)
            ' As if a USB headset had been listed and then unplugged.
            f.list_speaker_devices.Add("Fone USB")
            f.total_speaker_devices = 2

            ' Within 5 seconds the window's hardware watch sees 2 against 1, rebuilds the list
            ' from the devices present and sets the count back to 1. It also refills the speaker
            ' lists on the window and on frm_audio_mode.
            Assert.True(WaitFor(Function() f.total_speaker_devices = 1, 5))
            Dim esperado = {"Padrão do sistema", "Playout (stand-in)"}
            Assert.Equal(esperado, f.list_speaker_devices)
            Assert.Equal(esperado, f.cbx_audio_speaker.Items.Cast(Of String)())
            Assert.Equal(esperado, SOFTPHONE.My.MyProject.Forms.frm_audio_mode.cbx_audio_speaker_speaker.Items.Cast(Of String)())
        End Using
    End Sub
End Class
