' Stand-in for the phone system (PBX) the softphone talks to, written from the project's calls: SIP registrar and far end of every call over UDP.

''' <summary>A SIP request or response as received.</summary>
Class SipMsg
    Public First As String
    Public Headers As New List(Of String())
    Public Body As String = ""
    Public Source As IPEndPoint

    Shared Function Parse(text As String) As SipMsg
        Dim m As New SipMsg
        Dim cut = text.IndexOf(vbCrLf & vbCrLf)
        If cut >= 0 Then m.Body = text.Substring(cut + 4)
        Dim lines = If(cut < 0, text, text.Substring(0, cut)).Split(New String() {vbCrLf}, StringSplitOptions.None)
        m.First = lines(0).Trim
        For Each l In lines.Skip(1)
            Dim c = l.IndexOf(":"c)
            If (l.StartsWith(" ") OrElse l.StartsWith(vbTab)) AndAlso m.Headers.Count > 0 Then
                m.Headers.Last()(1) &= " " & l.Trim
            ElseIf c > 0 Then
                m.Headers.Add(New String() {LongName(l.Substring(0, c).Trim), l.Substring(c + 1).Trim})
            End If
        Next
        Return m
    End Function

    Private Shared Function LongName(n As String) As String
        Dim i = "vftimlcrb".IndexOf(n.ToLower)
        If n.Length <> 1 OrElse i < 0 Then Return n
        Return {"Via", "From", "To", "Call-ID", "Contact", "Content-Length", "Content-Type", "Refer-To", "Referred-By"}(i)
    End Function

    Function H(name As String) As String
        Dim a = All(name)
        Return If(a.Count > 0, a(0), "")
    End Function

    Function All(name As String) As List(Of String)
        Return Headers.Where(Function(x) String.Equals(x(0), name, StringComparison.OrdinalIgnoreCase)).Select(Function(x) x(1)).ToList
    End Function

    ReadOnly Property IsRequest As Boolean
        Get
            Return Not First.StartsWith("SIP/")
        End Get
    End Property
    ReadOnly Property Method As String
        Get
            Return First.Split(" "c)(0)
        End Get
    End Property
    ReadOnly Property RUri As String
        Get
            Return First.Split(" "c)(1)
        End Get
    End Property
    ReadOnly Property Code As Integer
        Get
            Return CInt(First.Split(" "c)(1))
        End Get
    End Property
    ReadOnly Property CSeqMethod As String
        Get
            Return H("CSeq").Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries).Last
        End Get
    End Property
End Class

''' <summary>One call between this PBX and a softphone; "Outgoing" when the PBX placed it (command call).</summary>
Class SipCall
    Public CallId, LocalTag, RemoteTag, LocalAddr, RemoteAddr, Target, Ext, Branch, LastResponse As String
    Public Ep As IPEndPoint
    Public Outgoing, Held, Rang, Cancelled As Boolean
    Public State As String = "ringing"   ' ringing, up, ended
    Public Invite As SipMsg               ' the softphone's INVITE (incoming calls)
    Public Offer As Sdp
    Public CSeq As Integer = 1
    Public Media As Rtp
End Class

Module Sip
    Const Realm As String = "pbx"
    Private sock As UdpClient
    Private ReadOnly Regs As New Dictionary(Of String, String)        ' extension -> contact URI
    Private ReadOnly RegEp As New Dictionary(Of String, IPEndPoint)   ' extension -> where its REGISTER came from
    Private ReadOnly Calls As New List(Of SipCall)
    Private ReadOnly Nonces As New HashSet(Of String)
    Private ReadOnly Gate As New Object

    ReadOnly Property HostPort As String
        Get
            Return Host & ":" & SipPort
        End Get
    End Property

    Sub Start()
        ' Only UDP is served here, with no TCP or TLS listener, whereas SIP elements are required
        ' to support TCP as well as UDP.
        sock = New UdpClient(New IPEndPoint(IPAddress.Parse(Host), SipPort))
        Dim t As New Thread(AddressOf Listen) With {.IsBackground = True}
        t.Start()
    End Sub

    Private Sub Listen()
        Do
            Dim from As IPEndPoint = Nothing
            Dim data As Byte()
            Try
                data = sock.Receive(from)
            Catch ex As SocketException
                Continue Do
            End Try
            Dim text = Encoding.UTF8.GetString(data)
            If text.Trim = "" Then Continue Do   ' keep-alive
            Try
                Dim m = SipMsg.Parse(text)
                m.Source = from
                Dim cl = m.H("Content-Length")
                If cl <> "" AndAlso CInt(cl) < m.Body.Length Then m.Body = m.Body.Substring(0, CInt(cl))
                Log("<< ", m.First, m)
                SyncLock Gate
                    If m.IsRequest Then OnRequest(m) Else OnResponse(m)
                End SyncLock
            Catch ex As Exception
                Say("ERROR " & ex.Message)
            End Try
        Loop
    End Sub

    Private Sub Log(dir As String, first As String, m As SipMsg)
        Say(dir & first & If(first.StartsWith("SIP/"), " (" & m.CSeqMethod & ")", ""))
    End Sub

    ''' <summary>
    ''' Each message goes out exactly once, and nothing here retransmits a request or a final
    ''' response. Over UDP, SIP's transaction layer resends these on timers until they are answered
    ''' or acknowledged.
    ''' </summary>
    Private Sub Send(text As String, ep As IPEndPoint)
        Log(">> ", text.Substring(0, text.IndexOf(vbCrLf)), SipMsg.Parse(text))
        Dim b = Encoding.UTF8.GetBytes(text)
        sock.Send(b, b.Length, ep)
    End Sub

    ' ---- helpers on header values ----

    ''' <summary>A ;name=value parameter of a header, outside the &lt;URI&gt;.</summary>
    Function Param(v As String, name As String) As String
        Dim gt = v.LastIndexOf(">"c)
        For Each p In v.Substring(gt + 1).Split(";"c)
            Dim kv = p.Split(New Char() {"="c}, 2)
            If kv(0).Trim.ToLower = name AndAlso kv.Length = 2 Then Return kv(1).Trim
        Next
        Return ""
    End Function

    Function UriOf(v As String) As String
        Dim lt = v.IndexOf("<"c)
        If lt >= 0 Then Return v.Substring(lt + 1, v.IndexOf(">"c) - lt - 1)
        Return v.Split(";"c)(0).Trim
    End Function

    Function UserOf(uri As String) As String
        Dim u = Regex.Replace(uri, "^sips?:", "")
        Return If(u.Contains("@"), u.Substring(0, u.IndexOf("@"c)), "")
    End Function

    Function StripTag(v As String) As String
        Return Regex.Replace(v, ";\s*tag=[^;]*", "")
    End Function

    Function NewTag() As String
        Return Guid.NewGuid().ToString("N").Substring(0, 10)
    End Function

    Function Md5(s As String) As String
        Using h = Security.Cryptography.MD5.Create()
            Return BitConverter.ToString(h.ComputeHash(Encoding.UTF8.GetBytes(s))).Replace("-", "").ToLower
        End Using
    End Function

    Function Reason(code As Integer) As String
        Select Case code
            Case 100 : Return "Trying"
            Case 180 : Return "Ringing"
            Case 200 : Return "OK"
            Case 202 : Return "Accepted"
            Case 301 : Return "Moved Permanently"
            Case 302 : Return "Moved Temporarily"
            Case 401 : Return "Unauthorized"
            Case 403 : Return "Forbidden"
            Case 404 : Return "Not Found"
            Case 480 : Return "Temporarily Unavailable"
            Case 481 : Return "Call/Transaction Does Not Exist"
            Case 486 : Return "Busy Here"
            Case 487 : Return "Request Terminated"
            Case 488 : Return "Not Acceptable Here"
            Case 491 : Return "Request Pending"
            Case 501 : Return "Not Implemented"
            Case 603 : Return "Decline"
        End Select
        Return "Error"
    End Function

    ' ---- building messages ----

    Private Function Finish(sb As StringBuilder, extra As String, body As String, contentType As String) As String
        sb.Append(extra & "User-Agent: pbx stand-in" & vbCrLf)
        If body <> "" Then sb.Append("Content-Type: " & contentType & vbCrLf)
        sb.Append("Content-Length: " & Encoding.UTF8.GetByteCount(body) & vbCrLf & vbCrLf & body)
        Return sb.ToString
    End Function

    ''' <summary>A response to req; the To gets toTag (a new one if empty) above 100; extra are whole header lines.</summary>
    Function Response(req As SipMsg, code As Integer, Optional toTag As String = "", Optional extra As String = "", Optional body As String = "") As String
        Dim sb As New StringBuilder("SIP/2.0 " & code & " " & Reason(code) & vbCrLf)
        Dim vias = req.All("Via")
        For i As Integer = 0 To vias.Count - 1
            Dim v = vias(i)
            If i = 0 Then v = New Regex(";\s*rport(?=;|\s*$|,)").Replace(v, ";received=" & req.Source.Address.ToString & ";rport=" & req.Source.Port, 1)
            sb.Append("Via: " & v & vbCrLf)
        Next
        Dim toH = req.H("To")
        If code > 100 AndAlso Param(toH, "tag") = "" Then toH &= ";tag=" & If(toTag = "", NewTag(), toTag)
        sb.Append("From: " & req.H("From") & vbCrLf & "To: " & toH & vbCrLf & "Call-ID: " & req.H("Call-ID") & vbCrLf & "CSeq: " & req.H("CSeq") & vbCrLf)
        Return Finish(sb, extra, body, "application/sdp")
    End Function

    Private Sub Reply(req As SipMsg, code As Integer, Optional toTag As String = "", Optional extra As String = "", Optional body As String = "")
        Send(Response(req, code, toTag, extra, body), req.Source)
    End Sub

    ''' <summary>A request within call c (or its INVITE / CANCEL / ACK with the given branch and CSeq number).</summary>
    Private Function Request(c As SipCall, method As String, branch As String, cseq As Integer, Optional extra As String = "",
                             Optional body As String = "", Optional contentType As String = "application/sdp") As String
        Dim sb As New StringBuilder(method & " " & c.Target & " SIP/2.0" & vbCrLf)
        sb.Append("Via: SIP/2.0/UDP " & HostPort & ";branch=" & branch & ";rport" & vbCrLf & "Max-Forwards: 70" & vbCrLf)
        sb.Append("From: " & c.LocalAddr & ";tag=" & c.LocalTag & vbCrLf)
        sb.Append("To: " & c.RemoteAddr & If(c.RemoteTag <> "", ";tag=" & c.RemoteTag, "") & vbCrLf)
        sb.Append("Call-ID: " & c.CallId & vbCrLf & "CSeq: " & cseq & " " & method & vbCrLf)
        If method <> "ACK" AndAlso method <> "CANCEL" Then extra = "Contact: <sip:" & UserOf(UriOf(c.LocalAddr)) & "@" & HostPort & ">" & vbCrLf & extra
        Return Finish(sb, extra, body, contentType)
    End Function

    Private Sub InDialog(c As SipCall, method As String, Optional extra As String = "", Optional body As String = "", Optional contentType As String = "")
        c.CSeq += 1
        Send(Request(c, method, "z9hG4bK" & NewTag(), c.CSeq, extra, body, contentType), c.Ep)
    End Sub

    Private Function FindCall(id As String) As SipCall
        Return Calls.LastOrDefault(Function(x) x.CallId = id)
    End Function

    Private Function LastCall(fits As Func(Of SipCall, Boolean)) As SipCall
        Return Calls.LastOrDefault(Function(x) x.State <> "ended" AndAlso fits(x))
    End Function

    Private Sub EndCall(c As SipCall)
        If c.Media IsNot Nothing Then c.Media.Stop(c.State = "up")
        c.State = "ended"
    End Sub

    ' ---- requests from the softphone ----

    Private Sub OnRequest(m As SipMsg)
        Dim c = FindCall(m.H("Call-ID"))
        Select Case m.Method
            Case "REGISTER" : OnRegister(m)
            Case "INVITE" : OnInvite(m, c)
            Case "ACK"
            Case "OPTIONS" : Reply(m, 200)
            Case "INFO", "NOTIFY", "CANCEL", "BYE", "REFER"
                If c Is Nothing Then
                    Reply(m, 481)
                    Return
                End If
                Select Case m.Method
                    Case "INFO" : Reply(m, 200, c.LocalTag)
                    Case "NOTIFY"
                        Reply(m, 200, c.LocalTag)
                        Say("NOTIFY " & m.Body.Split(ChrW(13), ChrW(10))(0))
                    Case "CANCEL"
                        Reply(m, 200, c.LocalTag)
                        If c.State = "ringing" AndAlso Not c.Outgoing Then
                            c.LastResponse = Response(c.Invite, 487, c.LocalTag)
                            Send(c.LastResponse, c.Ep)
                            EndCall(c)
                            Say("CANCEL " & c.Ext)
                        End If
                    Case "BYE"
                        Reply(m, 200, c.LocalTag)
                        If c.State <> "ended" Then
                            Say("BYE " & c.Ext)
                            EndCall(c)
                        End If
                    Case "REFER"
                        Dim target = UserOf(UriOf(m.H("Refer-To")))
                        Reply(m, 202, c.LocalTag, "Contact: <sip:" & HostPort & ">" & vbCrLf)
                        Say("REFER " & target & " from " & c.Ext)
                        ' The far end is this PBX: it takes the transfer at once and reports it done.
                        InDialog(c, "NOTIFY", "Event: refer" & vbCrLf & "Subscription-State: terminated;reason=noresource" & vbCrLf,
                                 "SIP/2.0 200 OK" & vbCrLf, "message/sipfrag;version=2.0")
                End Select
            Case Else : Reply(m, 501)
        End Select
    End Sub

    Private Sub OnRegister(m As SipMsg)
        Dim ext = UserOf(UriOf(m.H("To")))
        Dim auth = m.H("Authorization")
        Dim d As New Dictionary(Of String, String)
        For Each k In {"username", "nonce", "uri", "response", "qop", "nc", "cnonce"}
            d(k) = ""
        Next
        For Each x As Match In Regex.Matches(auth, "(\w+)\s*=\s*(?:""([^""]*)""|([^,\s]+))")
            d(x.Groups(1).Value.ToLower) = x.Groups(2).Value & x.Groups(3).Value
        Next
        If auth = "" OrElse Not Nonces.Contains(d("nonce")) Then
            Dim nonce = Guid.NewGuid().ToString("N")
            Nonces.Add(nonce)
            Reply(m, 401, "", "WWW-Authenticate: Digest realm=""" & Realm & """, nonce=""" & nonce & """, algorithm=MD5, qop=""auth""" & vbCrLf)
            Say("REGISTER " & ext & " 401")
            Return
        End If
        Dim pass As String = Nothing
        Dim ok = Users.TryGetValue(d("username"), pass)
        If ok Then
            Dim ha1 = Md5(d("username") & ":" & Realm & ":" & pass)
            Dim ha2 = Md5("REGISTER:" & d("uri"))
            Dim want = If(d("qop") = "", Md5(ha1 & ":" & d("nonce") & ":" & ha2),
                          Md5(ha1 & ":" & d("nonce") & ":" & d("nc") & ":" & d("cnonce") & ":" & d("qop") & ":" & ha2))
            ok = want = d("response").ToLower
        End If
        If Not ok Then
            Reply(m, 403)
            Say("REGISTER " & ext & " 403")
            Return
        End If
        Dim contact = m.H("Contact")
        Dim expires = Param(contact, "expires")
        If expires = "" Then expires = m.H("Expires")
        If expires = "" Then expires = "3600"
        ' A REGISTER without a Contact header lists the binding only when one exists. With none,
        ' it falls into the unregister branch below and prints UNREGISTER, whereas in SIP such a
        ' request only queries the bindings.
        If contact = "" AndAlso Regs.ContainsKey(ext) Then
            Reply(m, 200, "", "Contact: <" & Regs(ext) & ">" & vbCrLf)   ' a query of the binding
        ElseIf contact = "*" OrElse CInt(expires) = 0 OrElse contact = "" Then
            Regs.Remove(ext)
            Reply(m, 200)
            Say("UNREGISTER " & ext)
        Else
            ' Requests go back to where the REGISTER came from (as with rport), to the URI it gave.
            Regs(ext) = UriOf(contact)
            ' Each extension keeps one binding, and the latest REGISTER replaces the one before.
            ' No timer removes it when the granted expiry passes. A SIP registrar may hold several
            ' contacts per address of record and drops each one once it expires.
            RegEp(ext) = m.Source
            Reply(m, 200, "", "Contact: <" & UriOf(contact) & ">;expires=" & expires & vbCrLf & "Expires: " & expires & vbCrLf)
            Say("REGISTER " & ext & " ok")
        End If
    End Sub

    Private Sub OnInvite(m As SipMsg, c As SipCall)
        If c IsNot Nothing AndAlso Param(m.H("To"), "tag") = "" Then
            If c.LastResponse <> "" Then Send(c.LastResponse, m.Source)   ' the INVITE sent again
            Return
        End If
        If c Is Nothing AndAlso Param(m.H("To"), "tag") <> "" Then
            Reply(m, 481)
            Return
        End If
        Dim offer = Sdp.Parse(m.Body)
        If c IsNot Nothing Then   ' re-INVITE: hold or resume
            If c.State <> "up" OrElse c.Media Is Nothing Then
                Reply(m, 491, c.LocalTag)
                Return
            End If
            Dim held = offer.Dir = "sendonly" OrElse offer.Dir = "inactive" OrElse offer.Addr = "0.0.0.0"
            If held <> c.Held Then Say(If(held, "HOLD ", "RESUME ") & c.Ext)
            c.Held = held
            If m.Body.Trim <> "" Then c.Media.Update(offer)
            Dim dir = If(offer.Dir = "sendonly", "recvonly", If(offer.Dir = "recvonly", "sendonly", offer.Dir))
            Reply(m, 200, c.LocalTag, "Contact: <sip:" & HostPort & ">" & vbCrLf, c.Media.MakeSdp(m.Body.Trim = "", dir))
            Return
        End If
        c = New SipCall With {.CallId = m.H("Call-ID"), .LocalTag = NewTag(), .RemoteTag = Param(m.H("From"), "tag"),
            .LocalAddr = StripTag(m.H("To")), .RemoteAddr = StripTag(m.H("From")), .Target = UriOf(m.H("Contact")),
            .Ep = m.Source, .Ext = UserOf(UriOf(m.H("From"))), .Invite = m, .Offer = offer}
        Calls.Add(c)
        If offer.Codec < 0 Then
            c.LastResponse = Response(m, 488, c.LocalTag)
            Send(c.LastResponse, m.Source)
            EndCall(c)
            Return
        End If
        Reply(m, 100)
        Say("INVITE " & UserOf(m.RUri) & " from " & c.Ext)
        c.LastResponse = Response(m, 180, c.LocalTag, "Contact: <sip:" & HostPort & ">" & vbCrLf)
        Send(c.LastResponse, m.Source)
    End Sub

    ' ---- responses to what the PBX sent ----

    Private Sub OnResponse(m As SipMsg)
        Dim c = FindCall(m.H("Call-ID"))
        If c Is Nothing Then Return
        Dim code = m.Code
        Select Case m.CSeqMethod
            Case "INVITE"
                If code < 200 Then
                    If (code = 180 OrElse code = 183) AndAlso Not c.Rang Then
                        c.Rang = True
                        Say("RINGING " & c.Ext)
                    End If
                    Return
                End If
                c.RemoteTag = Param(m.H("To"), "tag")
                If code < 300 Then
                    If m.H("Contact") <> "" Then c.Target = UriOf(m.H("Contact"))
                    Send(Request(c, "ACK", "z9hG4bK" & NewTag(), 1), c.Ep)
                    If c.State <> "ringing" Then Return   ' the 200 OK sent again
                    If c.Cancelled Then
                        InDialog(c, "BYE")
                        EndCall(c)
                        Return
                    End If
                    c.State = "up"
                    c.Media.Update(Sdp.Parse(m.Body))
                    Say("ANSWERED " & c.Ext)
                Else
                    Send(Request(c, "ACK", c.Branch, 1), c.Ep)   ' same branch as the INVITE
                    If c.State = "ended" Then Return
                    EndCall(c)
                    If code = 487 AndAlso c.Cancelled Then
                        Say("CANCELLED " & c.Ext)
                    ElseIf code < 400 Then
                        Say("REDIRECTED " & code & " " & c.Ext & " to " & UserOf(UriOf(m.H("Contact"))))
                    Else
                        Say("REJECTED " & code & " " & c.Ext)
                    End If
                End If
            Case "REFER"
                If code >= 200 Then Say(If(code < 300, "REFER accepted by ", "REFER refused " & code & " by ") & c.Ext)
        End Select
    End Sub

    ' ---- console commands ----

    Sub Command(line As String)
        Dim w = line.Trim.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        If w.Length = 0 Then Return
        SyncLock Gate
            Select Case w(0).ToLower
                Case "call"
                    If w.Length < 3 Then Throw New ArgumentException("call EXT NUMBER [NAME]")
                    PlaceCall(w(1), w(2), String.Join(" ", w.Skip(3)))
                Case "answer"
                    Dim c = LastCall(Function(x) Not x.Outgoing AndAlso x.State = "ringing")
                    If c Is Nothing Then Throw New InvalidOperationException("no call ringing here")
                    c.Media = New Rtp(c.Offer)
                    c.State = "up"
                    Dim dir = If(c.Offer.Dir = "sendonly", "recvonly", If(c.Offer.Dir = "recvonly", "sendonly", c.Offer.Dir))
                    c.LastResponse = Response(c.Invite, 200, c.LocalTag, "Contact: <sip:" & HostPort & ">" & vbCrLf, c.Media.MakeSdp(False, dir))
                    Send(c.LastResponse, c.Ep)
                Case "reject"
                    Dim c = LastCall(Function(x) Not x.Outgoing AndAlso x.State = "ringing")
                    If c Is Nothing Then Throw New InvalidOperationException("no call ringing here")
                    Dim code = If(w.Length > 1, CInt(w(1)), 486)
                    If code < 300 OrElse code > 699 Then Throw New ArgumentException("reject CODE: 300-699")
                    Dim extra = If(code < 400 AndAlso w.Length > 2, "Contact: <sip:" & w(2) & "@" & HostPort & ">" & vbCrLf, "")
                    c.LastResponse = Response(c.Invite, code, c.LocalTag, extra)
                    Send(c.LastResponse, c.Ep)
                    EndCall(c)
                Case "bye"
                    Dim c = LastCall(Function(x) x.State = "up" OrElse (x.Outgoing AndAlso Not x.Cancelled))
                    If c Is Nothing Then Throw New InvalidOperationException("no call to end")
                    If c.State = "up" Then
                        InDialog(c, "BYE")
                        EndCall(c)
                    Else
                        c.Cancelled = True
                        Send(Request(c, "CANCEL", c.Branch, 1), c.Ep)
                    End If
                Case "refer"
                    Dim c = LastCall(Function(x) x.State = "up")
                    If c Is Nothing OrElse w.Length < 2 Then Throw New InvalidOperationException("refer NUMBER, during a call")
                    InDialog(c, "REFER", "Refer-To: <sip:" & w(1) & "@" & HostPort & ">" & vbCrLf & "Referred-By: <" & UriOf(c.LocalAddr) & ">" & vbCrLf)
                Case "status"
                    For Each r In Regs
                        Say("REG " & r.Key & " " & r.Value & " from " & RegEp(r.Key).ToString)
                    Next
                    For Each c In Calls.Where(Function(x) x.State <> "ended")
                        Say("CALL " & c.Ext & If(c.Outgoing, " called by pbx ", " calling ") & c.State & If(c.Held, " held", ""))
                    Next
                Case Else
                    Throw New ArgumentException("unknown command " & w(0) & " (call, answer, reject, bye, refer, status, quit)")
            End Select
        End SyncLock
    End Sub

    ''' <summary>Rings a registered softphone from number / name (command call).</summary>
    Private Sub PlaceCall(ext As String, number As String, name As String)
        If Not Regs.ContainsKey(ext) Then Throw New InvalidOperationException(ext & " is not registered")
        Dim c As New SipCall With {.Outgoing = True, .CallId = NewTag() & "@" & Host, .LocalTag = NewTag(), .RemoteTag = "",
            .Ext = ext, .Target = Regs(ext), .Ep = RegEp(ext), .Branch = "z9hG4bK" & NewTag(),
            .LocalAddr = If(name <> "", """" & name.Replace("""", "") & """ ", "") & "<sip:" & number & "@" & HostPort & ">",
            .RemoteAddr = "<sip:" & ext & "@" & HostPort & ">"}
        c.Media = New Rtp(Nothing)
        Calls.Add(c)
        Send(Request(c, "INVITE", c.Branch, 1, "", c.Media.MakeSdp(True, "sendrecv")), c.Ep)
        Say("CALLING " & ext & " from " & number)
    End Sub
End Module
