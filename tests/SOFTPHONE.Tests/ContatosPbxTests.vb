' Contacts imported from the PBX directory (mdl_contatos) into the local contacts as tipo "callbox".
Public Class ContatosPbxTests
    Implements IDisposable

    Private ReadOnly db As New cls_local_data

    ''' <summary>
    ''' Every test starts from reset settings with sip_username 1001 and two seeded contacts, one of
    ''' tipo "callbox" and one "local", all with numbers starting 553 so that Contatos and Dispose
    ''' can find them by that prefix.
    ''' </summary>
    Public Sub New()
        SOFTPHONE.My.Settings.Reset()
        SOFTPHONE.My.Settings.sip_username = "1001"
        db.inicialize()
        db.contatoInserirAtualisar("5530001", "Agenda Antiga", "callbox")
        db.contatoInserirAtualisar("5530002", "Rita Local", "local")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Every row matched by a search on "553" is removed, which covers both the seeded contacts
        ' and any a test imported.
        For Each row In db.contatoBuscar("553")
            db.contatoDeletarContatoUnico(row("numero"), row("nome"))
        Next
        SOFTPHONE.My.Settings.Reset()
    End Sub

    Private Function Contatos() As String()
        ' The rows are sorted as "nome|numero|tipo" strings, so the assertions do not depend on
        ' row order.
        Return db.contatoBuscar("553").Select(Function(r) r("nome") & "|" & r("numero") & "|" & r("tipo")).OrderBy(Function(c) c).ToArray()
    End Function

    <Fact>
    Public Sub DirectoryReplacesTheEarlierPbxContactsOncePerInterval()
        Using pbx As New Pbx("--user", "1001:senha", "--contact", """Ana Souza;5530003""", "--contact", """Bruno Dias;5530004""")
            SOFTPHONE.My.Settings.url_callbox_agenda = "127.0.0.1:" & pbx.HttpPort

            sf_check_conatos()
            ' The earlier callbox contact 5530001 is replaced by the two directory entries, while
            ' the local contact is kept.
            Assert.Equal({"Ana Souza|5530003|callbox", "Bruno Dias|5530004|callbox", "Rita Local|5530002|local"}, Contatos())

            ' A second check made right away must not query the directory again: after the pause,
            ' pbx.Lines holds exactly one line containing ContatosRamal.
            sf_check_conatos()
            ' The condition is never true, so this call only waits half a second.
            WaitFor(Function() False, 0.5)
            SyncLock pbx.Lines
                Assert.Single(pbx.Lines.Where(Function(l) l.Contains("ContatosRamal")))
            End SyncLock
        End Using
    End Sub

    <Fact>
    Public Sub ImportButtonShowsItsProgressWhileTheWindowKeepsResponding()
        Using pbx As New Pbx("--user", "1001:senha", "--contact", """Ana Souza;5530003""")
            Dim f = StartMainWindow()
            Try
                f.txt_url_callbox_agenda.Text = "127.0.0.1:" & pbx.HttpPort
                Dim inicio = DateTime.Now
                Clique(f.cmd_importar_callbox_importar)

                ' The click must return within three seconds, with the panel still showing and the
                ' contact already stored; the panel must then hide within eight seconds.
                Assert.True(DateTime.Now - inicio < TimeSpan.FromSeconds(3), "the window stopped responding")
                Assert.True(f.pnl_importacao_andamento.Visible)
                Assert.Contains("Ana Souza|5530003|callbox", Contatos())
                Assert.True(WaitFor(Function() Not f.pnl_importacao_andamento.Visible, 8))
            Finally
                CloseMainWindow()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub UnreachableDirectoryLeavesTheContactsAsTheyWere()
        ' With the agenda pointed at the port FreePort gives, the load is expected to fail and
        ' leave both seeded contacts unchanged.
        SOFTPHONE.My.Settings.url_callbox_agenda = "127.0.0.1:" & FreePort()

        mdl_contatos.carregaContatos()

        Assert.Equal({"Agenda Antiga|5530001|callbox", "Rita Local|5530002|local"}, Contatos())
    End Sub
End Class
