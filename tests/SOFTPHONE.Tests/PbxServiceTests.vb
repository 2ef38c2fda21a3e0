' The PBX's web service and the update server as the tray drives them: update check, admin login, extension permissions.
Public Class PbxServiceTests
    Inherits MainWindowTest

    ''' <summary>
    ''' The My.Forms object exposes both the default form properties and their m_ backing fields,
    ''' which stay Nothing until a form is first used.
    ''' </summary>
    Private ReadOnly Telas As SOFTPHONE.My.MyProject.MyForms = SOFTPHONE.My.MyProject.Forms
    ''' <summary>
    ''' up_check_url is program-wide state that Iniciar points at the test PBX, so its value is kept
    ''' here and restored in Dispose.
    ''' </summary>
    Private ReadOnly urlOriginal As String = up_check_url

    ' The stand-in with extension 1001 and the given options, and the main window registered to it.
    Private Sub Iniciar(ParamArray opcoes As String())
        ' Extension 1001 is always present, and each test appends the flags its scenario needs.
        pbx = New Pbx({"--user", "1001:senha"}.Concat(opcoes).ToArray())
        UseAccount(pbx, "1001", "senha")
        ' The URL has no scheme and ends in "?". The logged request in
        ' NoUpdateOfferedWhenTheVersionIsNotNewer shows the query appended to it.
        up_check_url = "127.0.0.1:" & pbx.HttpPort & "/softwares/checa_update?"
        StartMainWindow()
    End Sub

    Public Overrides Sub Dispose()
        ' Reading the m_ fields hides only forms that a test actually opened, with no new ones
        ' created here. The ?. skips those still Nothing.
        For Each janela As Form In {Telas.m_frm_check_update, Telas.m_frm_sf_update, Telas.m_frm_autentica_usuario, Telas.m_frm_basic_settings}
            janela?.Hide()
        Next
        MyBase.Dispose()
        ' Restored after the base Dispose, so the original URL is back for the next test.
        up_check_url = urlOriginal
    End Sub

    <Fact>
    Public Sub UpdateCheckOffersTheNewVersionAndDownloadsIt()
        Dim arquivo = Path.GetTempFileName()
        ' The bytes are arbitrary; they are only compared, byte for byte, with the downloaded
        ' file.
        File.WriteAllBytes(arquivo, {77, 90, 1, 2, 3})
        ' The program reports itself as 1.2.37 (v=1, m=2, p=37 in the check request), so 1.2.38 is
        ' newer and gets offered.
        Iniciar("--update-version", "1.2.38", "--update-file", arquivo)

        mod_systray.mnu_check_update.PerformClick()

        Assert.True(Telas.frm_sf_update.Visible)
        Assert.False(Telas.frm_check_update.Visible)
        Assert.Equal("1.2.38", up_dw_nv)
        ' The first click downloads; only the second ("Continuar") would start the installer and end the program.
        Telas.frm_sf_update.cmd_atualizar.PerformClick()
        Assert.Equal("Continuar", Telas.frm_sf_update.cmd_atualizar.Text)
        ' The download lands under the application-data folder in softphone/update, named with the
        ' offered version.
        Dim baixado = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "softphone", "update", "LansaLio_1.2.38.exe")
        Assert.Equal(File.ReadAllBytes(arquivo), File.ReadAllBytes(baixado))
        File.Delete(arquivo)
    End Sub

    <Fact>
    Public Sub NoUpdateOfferedWhenTheVersionIsNotNewer()
        ' The same version as the running one, so no update window should open.
        Iniciar("--update-version", "1.2.37", "--update-file", "/dev/null")

        mod_systray.mnu_check_update.PerformClick()

        Assert.True(pbx.WaitLine("HTTP GET /softwares/checa_update?a=LansaLio&v=1&m=2&p=37"))
        Assert.False(Telas.frm_sf_update.Visible)
        Assert.Equal("Não existem atualizações disponiveis", Telas.frm_check_update.lbl_status.Text)
        Assert.True(Telas.frm_check_update.cmd_sair.Visible)
    End Sub

    <Fact>
    Public Sub AdminLoginOpensTheSettings()
        ' The password contains "&". The login succeeding shows the value reached the PBX intact.
        Iniciar("--http-port", "80", "--admin", "admin:seg&redo")
        ' With this setting, the tray's settings item asks for an admin login before opening the
        ' settings.
        SOFTPHONE.My.Settings.require_cbx_admin = True

        mod_systray.mnuConfig.PerformClick()
        Assert.False(Telas.frm_basic_settings.Visible)
        Telas.frm_autentica_usuario.txt_login.Text = "admin"
        Telas.frm_autentica_usuario.txt_senha.Text = "seg&redo"
        Telas.frm_autentica_usuario.txtSalvar.PerformClick()

        ' This is the PBX's log of its own reply to the login request.
        Assert.True(pbx.WaitLine("HTTP 200 0@Ok"))
        Assert.True(Telas.frm_basic_settings.Visible)
        Assert.False(Telas.frm_autentica_usuario.Visible)
    End Sub

    <Fact>
    Public Sub WrongAdminPasswordShowsThePbxMessageAndKeepsTheSettingsClosed()
        Iniciar("--http-port", "80", "--admin", "admin:segredo")
        SOFTPHONE.My.Settings.require_cbx_admin = True
        mod_systray.mnuConfig.PerformClick()
        Telas.frm_autentica_usuario.txt_login.Text = "admin"
        Telas.frm_autentica_usuario.txt_senha.Text = "errada"

        Dim mensagem = FecharMsgBox(Sub() Telas.frm_autentica_usuario.txtSalvar.PerformClick())

        Assert.Equal("Login ou senha inválidos", mensagem)
        Assert.False(Telas.frm_basic_settings.Visible)
        Assert.True(Telas.frm_autentica_usuario.Visible)
        ' After a failed login, the password box is cleared and the login form stays open.
        Assert.Equal("", Telas.frm_autentica_usuario.txt_senha.Text)
    End Sub

    <Fact>
    Public Sub PermissionsWithDndFalseDisableTheTrayDnd()
        ' Set before Iniciar, because the permission query is made while the window starts.
        SOFTPHONE.My.Settings.permissoes_ramal_callbox = True
        Iniciar("--http-port", "80", "--perm", "dnd=false,transfer=true,follow=true")

        Assert.True(pbx.WaitLine("HTTP GET /webservice/index_sp.php?comando=PermissoesRamal&data=1001"))
        ' dnd=false turns off the tray's do-not-disturb item, and follow=true leaves the
        ' forwarding item enabled.
        Assert.False(mod_systray.mnudnd.Enabled)
        Assert.True(mod_systray.mnucwf.Enabled)
    End Sub
End Class
