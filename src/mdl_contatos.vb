''' <summary>
''' Agenda do PBX (callbox): os contatos do tipo "callbox" vêm do webservice do endereço em
''' url_callbox_agenda e são somente leitura no softphone.
''' </summary>
Module mdl_contatos

    ''' <summary>
    ''' Pede a agenda do ramal (comando ContatosRamal, resposta {"status":200,"dados":[{"nome":..,"numero":..}]})
    ''' e troca os contatos "callbox" gravados pelos recebidos. Em qualquer erro os contatos ficam como
    ''' estavam e nada escapa: o botão de importar chama sem Try.
    ''' </summary>
    Public Sub carregaContatos()
        Try
            Dim url As String = "http://" & My.Settings.url_callbox_agenda.Trim & "/webservice/index_sp.php?comando=ContatosRamal&data=" & My.Settings.sip_username

            Dim WC As New System.Net.WebClient
            WC.Encoding = System.Text.Encoding.UTF8
            WC.Headers.Add("user-agent", "Mozilla/4.0 (compatible; MSIE 6.0; Windows NT 5.2; .NET CLR 1.0.3705;)")
            Dim objectJson As Newtonsoft.Json.Linq.JObject = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Object)(WC.DownloadString(url))

            If objectJson.SelectToken("status").ToString <> "200" Then
                add_sip_log("Agenda do PBX não importada.", 2)
                Exit Sub
            End If
            ' Lidos todos antes de apagar os antigos, para que uma resposta incompleta não apague nada.
            Dim contatos As New List(Of String())
            For Each contato In objectJson.SelectToken("dados")
                contatos.Add({contato("nome").ToString, contato("numero").ToString})
            Next

            Dim db As New cls_local_data
            db.inicialize()
            For Each row In db.contatoBuscar("")
                If row("tipo") = "callbox" Then db.contatoDeletarContatoUnico(row("numero"), row("nome"))
            Next
            For Each contato In contatos
                db.contatoInserirAtualisar(contato(1), contato(0), "callbox")
            Next
            db = Nothing
            add_sip_log(contatos.Count & " contatos importados do PBX.", 0)
        Catch ex As Exception
            writeExeption(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Importação automática, no máximo uma vez a cada contatos_ts_dif segundos. A marca é salva antes
    ''' do pedido, como em sf_check_update: uma falha também conta.
    ''' </summary>
    Public Sub sf_check_conatos()
        Try
            Dim unixTime As Long = Math.Round(DateTime.UtcNow.Subtract(New DateTime(1970, 1, 1)).TotalSeconds)
            If My.Settings.ts_update_contatos > (unixTime - contatos_ts_dif) Then
                Exit Sub
            End If
            My.Settings.ts_update_contatos = unixTime
            My.Settings.Save()
            carregaContatos()
        Catch ex As Exception
            writeExeption(ex)
        End Try
    End Sub

End Module
