' Registration watchdog (tmr_register_track → mdl_controle_registro), with a short registration interval.
Public Class ControleRegistroTests
    Inherits MainWindowTest

    Public Sub New()
        SOFTPHONE.My.Settings.tempo_registro = 4
        ' The same version: no settings reset at start.
        SOFTPHONE.My.Settings.softphone_versao = sf_version
        servidor_sip_registrar = 1
    End Sub

    <Fact>
    Public Sub RegistersAgainAfterThePbxDropsTheRegistration()
        pbx = New Pbx("--user", "1001:senha")
        UseAccount(pbx, "1001", "senha")
        Dim f = StartMainWindow()
        Assert.True(pbx.WaitLine("REGISTER 1001 ok"))

        ' The PBX starts again without the extension: the next refresh is refused.
        pbx.Dispose()
        pbx = New Pbx(pbx.SipPort, pbx.HttpPort, {})
        Assert.True(WaitFor(Function() Not f._SIPLogined))

        ' With the extension back, the watchdog registers again by itself.
        pbx.Dispose()
        pbx = New Pbx(pbx.SipPort, pbx.HttpPort, {"--user", "1001:senha"})
        Assert.True(pbx.WaitLine("REGISTER 1001 ok", 20))
        Assert.True(WaitFor(Function() f._SIPLogined))
    End Sub

    <Fact>
    Public Sub SwitchesToTheSecondServerWhenTheFirstDoesNotAnswer()
        Using pbx As New Pbx("--user", "1001:senha")
            UseAccount(pbx, "1001", "senha")
            ' The stand-in listens on 127.0.0.1 only: nothing answers on 127.0.0.2.
            SOFTPHONE.My.Settings.sip_server = "127.0.0.2"
            SOFTPHONE.My.Settings.sip_server2 = "127.0.0.1"
            Dim f = StartMainWindow()

            Assert.True(pbx.WaitLine("REGISTER 1001 ok", 20))
            Assert.Equal(2, servidor_sip_registrar)
            Assert.True(WaitFor(Function() f._SIPLogined))
        End Using
    End Sub
End Class
