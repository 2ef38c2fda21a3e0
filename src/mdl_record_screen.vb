''' <summary>
''' Gravação da tela durante as chamadas (record_screen), feita pelo ffmpeg (x11grab) como processo filho.
''' </summary>
Module mdl_record_screen

    Dim processo_gravacao As Process = Nothing

    ''' <summary>
    ''' True começa e False termina a gravação. Um pedido repetido não faz nada; com record_screen
    ''' desligado nada começa. Roda dentro dos eventos do SIP e de cliques sem Try: nada escapa.
    ''' O arquivo vai para get_video_record_path()\aaaa\MM\dd\HH-mm-ss-ramal.formato, como as gravações
    ''' das chamadas, com a taxa de quadros, a taxa de bits (kb/s) e o tamanho (% da tela) escolhidos.
    ''' </summary>
    Public Sub start_stop_record_scrren(ByVal start As Boolean)
        Try
            Dim gravando As Boolean = processo_gravacao IsNot Nothing AndAlso Not processo_gravacao.HasExited
            If start = gravando Then Return

            If Not start Then
                ' "q" encerra o ffmpeg fechando o arquivo.
                processo_gravacao.StandardInput.WriteLine("q")
                If Not processo_gravacao.WaitForExit(5000) Then processo_gravacao.Kill()
                processo_gravacao = Nothing
                Return
            End If

            If My.Settings.record_screen = False Then Return

            Dim pasta As String = get_video_record_path() + "\" + DateTime.Now.ToString("yyyy") + "\" + DateTime.Now.ToString("MM") + "\" + DateTime.Now.ToString("dd")
            create_record_path(pasta)
            Dim arquivo As String = pasta + "\" + DateTime.Now.ToString("HH-mm-ss") + "-" + My.Settings.sip_username + "." + My.Settings.video_record_format.ToLower
            ' O ffmpeg recebe o caminho do sistema, sem as barras invertidas do resto do código.
            arquivo = arquivo.Replace("\", System.IO.Path.DirectorySeparatorChar)

            Dim tela As Rectangle = Screen.PrimaryScreen.Bounds
            Dim tamanho As Integer = My.Settings.video_record_size
            Dim args As String = "-y -loglevel error -f x11grab -framerate " & My.Settings.video_record_frame_rate &
                " -video_size " & tela.Width & "x" & tela.Height & " -i " & Environment.GetEnvironmentVariable("DISPLAY") &
                " -vf scale=trunc(iw*" & tamanho & "/200)*2:trunc(ih*" & tamanho & "/200)*2" &
                " -b:v " & My.Settings.video_record_bit_rate & "k """ & arquivo & """"

            Dim info As New ProcessStartInfo("ffmpeg", args)
            info.UseShellExecute = False
            info.RedirectStandardInput = True
            processo_gravacao = Process.Start(info)
        Catch ex As System.ComponentModel.Win32Exception
            processo_gravacao = Nothing
            add_sip_log("Gravação de tela indisponível: ffmpeg não encontrado.", 3)
        Catch ex As Exception
            processo_gravacao = Nothing
            writeExeption(ex)
        End Try
    End Sub

End Module
