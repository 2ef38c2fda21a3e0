' Stand-in for the phone system (PBX) the softphone talks to, written from the project's calls: its web service and the update server over HTTP.
Module Http
    Sub Start()
        Dim listener As New TcpListener(IPAddress.Parse(Host), HttpPort)
        listener.Start()
        Dim t As New Thread(Sub()
                                Do
                                    Dim client = listener.AcceptTcpClient()
                                    Dim w As New Thread(Sub() Serve(client)) With {.IsBackground = True}
                                    w.Start()
                                Loop
                            End Sub) With {.IsBackground = True}
        t.Start()
    End Sub

    ''' <summary>One GET, answered and closed.</summary>
    Private Sub Serve(client As TcpClient)
        Try
            Using client
                Dim s = client.GetStream()
                s.ReadTimeout = 10000
                Dim head As New StringBuilder
                ' Header bytes become chars one to one, so non-ASCII bytes are not decoded as
                ' UTF-8, and a request body is never read.
                Do Until head.Length >= 4 AndAlso head.ToString(head.Length - 4, 4) = vbCrLf & vbCrLf
                    Dim b = s.ReadByte()
                    If b < 0 Then Exit Do
                    head.Append(ChrW(b))
                Loop
                Dim lines = head.ToString.Split(New String() {vbCrLf}, StringSplitOptions.None)
                ' The method is not checked: any method gets the same reply as GET.
                Dim req = lines(0).Split(" "c)
                If req.Length < 2 Then Return
                Dim hostHdr = lines.FirstOrDefault(Function(l) l.ToLower.StartsWith("host:"))
                hostHdr = If(hostHdr Is Nothing, Host & ":" & HttpPort, hostHdr.Substring(5).Trim)
                Dim path = req(1).Split("?"c)(0)
                Dim q As New Dictionary(Of String, String)
                If req(1).Contains("?") Then
                    For Each kv In req(1).Substring(req(1).IndexOf("?"c) + 1).Split("&"c)
                        Dim p = kv.Split(New Char() {"="c}, 2)
                        ' Only values are unescaped, and unlike form decoding a '+' stays '+'
                        ' instead of becoming a space; a repeated key keeps its last value.
                        q(p(0)) = If(p.Length > 1, Uri.UnescapeDataString(p(1)), "")
                    Next
                End If
                Say("HTTP " & req(0) & " " & req(1))

                Dim status = "200 OK"
                Dim contentType = "text/plain; charset=utf-8"
                Dim body As Byte()
                Dim fileUrl = "/softwares/" & IO.Path.GetFileName(UpdateFile)
                If path = "/webservice/index_sp.php" Then
                    body = Encoding.UTF8.GetBytes(WebService(q))
                ElseIf path = "/softwares/checa_update" Then
                    body = Encoding.UTF8.GetBytes(UpdateReply(q, "http://" & hostHdr & fileUrl))
                ElseIf UpdateFile <> "" AndAlso path = fileUrl AndAlso IO.File.Exists(UpdateFile) Then
                    body = IO.File.ReadAllBytes(UpdateFile)
                    contentType = "application/octet-stream"
                Else
                    status = "404 Not Found"
                    body = Encoding.UTF8.GetBytes("not found")
                End If
                Say("HTTP " & status.Split(" "c)(0) & " " & If(contentType.StartsWith("text"), Encoding.UTF8.GetString(body), body.Length & " bytes"))
                ' One request per connection, which is then closed; keep-alive is not offered.
                Dim hdr = Encoding.ASCII.GetBytes("HTTP/1.1 " & status & vbCrLf & "Content-Type: " & contentType & vbCrLf &
                                                  "Content-Length: " & body.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
                s.Write(hdr, 0, hdr.Length)
                s.Write(body, 0, body.Length)
            End Using
        Catch ex As Exception
            Say("ERROR http " & ex.Message)
        End Try
    End Sub

    Private Function Arg(q As Dictionary(Of String, String), name As String) As String
        Return If(q.ContainsKey(name), q(name), "")
    End Function

    Private Function Json(s As String) As String
        Return """" & s.Replace("\", "\\").Replace("""", "\""") & """"
    End Function

    ''' <summary>/webservice/index_sp.php?comando=...: AutenticaUsuario, PermissoesRamal, ContatosRamal.</summary>
    Private Function WebService(q As Dictionary(Of String, String)) As String
        Dim ext = Arg(q, "data")
        Select Case Arg(q, "comando")
            Case "AutenticaUsuario"
                If AdminLogin <> "" AndAlso Arg(q, "Login") = AdminLogin AndAlso Arg(q, "Senha") = AdminPass Then Return "0@Ok"
                Return "1@Login ou senha inválidos"
            Case "PermissoesRamal"
                If Not Users.ContainsKey(ext) Then Return "{""status"":404,""mensagem"":""Ramal não encontrado""}"
                Return "{""status"":200,""dados"":{" & String.Join(",", Perms.Select(Function(p) Json(p(0)) & ":" & Json(p(1)))) & "}}"
            Case "ContatosRamal"
                If Not Users.ContainsKey(ext) Then Return "{""status"":404,""mensagem"":""Ramal não encontrado""}"
                Return "{""status"":200,""dados"":[" &
                    String.Join(",", Contacts.Select(Function(c) "{""nome"":" & Json(c(0)) & ",""numero"":" & Json(c(1)) & "}")) & "]}"
        End Select
        Return "1@Comando desconhecido"
    End Function

    ''' <summary>/softwares/checa_update?a=..&amp;v=..&amp;m=..&amp;p=..: "version|url" when the given version is newer, else empty.</summary>
    Private Function UpdateReply(q As Dictionary(Of String, String), url As String) As String
        Dim newer As Version = Nothing
        Dim current As Version = Nothing
        If Not Version.TryParse(UpdateVersion, newer) Then Return ""
        If Version.TryParse(Arg(q, "v") & "." & Arg(q, "m") & "." & Arg(q, "p"), current) AndAlso newer <= current Then Return ""
        Return UpdateVersion & "|" & url
    End Function
End Module
