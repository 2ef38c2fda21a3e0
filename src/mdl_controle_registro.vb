''' <summary>
''' Controle do registro do ramal, conferido a cada tick de tmr_register_track: nova tentativa quando o
''' registro se perde e troca para sip_server2 (failover) quando o servidor em uso não registra.
''' </summary>
Module mdl_controle_registro

    ' Servidor do registro: 1 = sip_server, 2 = sip_server2.
    Public servidor_sip_registrar As Integer = 1
    Dim ultima_tentativa_registro As DateTime = DateTime.Now
    Dim ultimo_contato_servidor As DateTime = DateTime.Now

    ''' <summary>
    ''' Escolhe o servidor antes do registro: sem failover (desabilitado ou sem sip_server2) é sempre o
    ''' primeiro; com failover fica o que checa_fail_over escolheu.
    ''' </summary>
    Public Sub checa_servidores_sip()
        If My.Settings.desabilitar_failover Or My.Settings.sip_server2.Trim = "" Then
            servidor_sip_registrar = 1
        End If
    End Sub

    Public Sub atualiza_tentativa_registro()
        ultima_tentativa_registro = DateTime.Now
    End Sub

    ''' <summary>
    ''' O servidor em uso respondeu (ou acabou de ser escolhido).
    ''' </summary>
    Public Sub atualiza_check_sip_failover()
        ultimo_contato_servidor = DateTime.Now
    End Sub

    ''' <summary>
    ''' Sem registro por mais que o intervalo de registro (tempo_registro) desde a última tentativa,
    ''' registra de novo no mesmo servidor, como fazem as telas de configuração.
    ''' </summary>
    Public Sub checa_tentativa_registro()
        If frm_softphone._SIPLogined Or Not My.Settings.sip_register Then Exit Sub
        If DateTime.Now.Subtract(ultima_tentativa_registro).TotalSeconds <= My.Settings.tempo_registro Then Exit Sub

        add_sip_log("Ramal não registrado, registrando novamente...", 2)
        registra_novamente()
    End Sub

    ''' <summary>
    ''' Com failover, o servidor que fica sem registro por metade do intervalo de registro é trocado
    ''' pelo outro, antes que checa_tentativa_registro tente de novo no mesmo.
    ''' </summary>
    Public Sub checa_fail_over()
        If frm_softphone._SIPLogined Then
            atualiza_check_sip_failover()
            Exit Sub
        End If
        If My.Settings.desabilitar_failover Or My.Settings.sip_server2.Trim = "" Or Not My.Settings.sip_register Then Exit Sub
        If DateTime.Now.Subtract(ultimo_contato_servidor).TotalSeconds <= My.Settings.tempo_registro / 2 Then Exit Sub

        If servidor_sip_registrar = 1 Then
            servidor_sip_registrar = 2
        Else
            servidor_sip_registrar = 1
        End If
        add_sip_log("Servidor SIP sem resposta, registrando no servidor " & servidor_sip_registrar & "...", 2)
        registra_novamente()
    End Sub

    ' As marcas vêm antes: startup_softphone chama Application.DoEvents e um tick no meio não
    ' deve reiniciar de novo.
    Private Sub registra_novamente()
        atualiza_tentativa_registro()
        atualiza_check_sip_failover()
        frm_softphone.deRegisterFromServer()
        frm_softphone.restartFromServer()
    End Sub

End Module
