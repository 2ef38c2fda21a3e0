' Stand-in for the SIP SDK (not to be had here), written from the project's calls. It speaks SIP over UDP on the port
' initialize gets, whatever transport the settings name: registration with digest authentication and refresh, calls
' both ways, hold, REFER, DTMF and media (Media.vb). Callbacks come from one dispatch thread, one at a time, after the
' API call that caused them has returned; none after unInitialize.
Namespace PortSIP
    Public Class PortSIPLib
        Private Class CallSession
            Public Id, CSeq, InviteCSeq, SdpVersion, ReferCSeq As Integer
            Public InputScale As Integer = 100
            Public CallId, LocalTag, LocalHdr, RemoteHdr, Target, InviteBranch, InviteRuri As String
            Public RemoteTag As String = "", LastResponse As String = ""
            Public LocalDir As String = "sendrecv", RemoteDir As String = "sendrecv"
            Public Peer As IPEndPoint                 ' where this dialog's requests go
            Public Incoming, Provisional, Answered, Confirmed, Ended, CancelSent As Boolean
            Public Held, RemoteHeld, OfferPending, ReinvitePending, ReinviteAgain As Boolean
            Public EndedAt As Long
            Public Invite As SipMsg                   ' an incoming call's INVITE
            Public Offer As Sdp                       ' its SDP offer
            Public Media As RtpStream
            Public ReferredBy As CallSession          ' the dialog whose REFER made this call
            Public ReadOnly Sent As New Dictionary(Of String, Object())   ' method -> extra headers, body, type, on timeout
            Public ReadOnly AuthTried As New HashSet(Of String)
        End Class

        Private Class Retransmit
            Public Branch, Method As String, Data As Byte(), Target As IPEndPoint
            Public NextAt, GiveUpAt As Long, Interval As Integer, OnTimeout As Action
        End Class

        Private Const Allow = "INVITE, ACK, CANCEL, BYE, REFER, NOTIFY, OPTIONS, INFO"
        Private Shared _lastId, _lastReferId As Integer
        Private ReadOnly _cbIndex, _cbObject As Integer
        Private ReadOnly _events As SIPCallbackEvents
        Private ReadOnly _sync As New Object
        Private _queue As BlockingCollection(Of Action(Of SIPCallbackEvents))
        Private _callbacksOn As Boolean, _closed As Boolean = True
        Private _sock As Socket, _port As Integer, _maxLines As Integer = 2
        Private _bindIp As String = "", _localIp As String = "127.0.0.1", _userAgent As String = ""
        ' account and registration
        Private _hasUser As Boolean, _serverEP As IPEndPoint
        Private _user As String = "", _display As String = "", _authName As String = "", _password As String = "", _domain As String = ""
        Private _instanceId As String = "", _regCallId As String = "", _regTag As String = ""
        Private _regCSeq, _regExpires, _regSentExpires, _nc As Integer
        Private _regRefreshAt As Long, _registered, _regAuthTried As Boolean, _regChallenge As Object()
        ' calls and settings
        Private ReadOnly _sessions As New Dictionary(Of String, CallSession)     ' by Call-ID
        Private ReadOnly _refers As New Dictionary(Of Integer, Tuple(Of CallSession, SipMsg, IPEndPoint))
        Private ReadOnly _pending As New List(Of Retransmit)
        Private _conference As HashSet(Of Integer)
        Private _dnd, _forwardBusyOnly As Boolean, _forwardTo As String = ""
        Private ReadOnly _codecs As New List(Of AUDIOCODEC_TYPE)
        Private ReadOnly _extraHeaders As New List(Of String())
        Private ReadOnly _settings As New Dictionary(Of String, Object)           ' settings-only values, kept

        Public Sub New(callbackIndex As Integer, callbackObject As Integer, events As SIPCallbackEvents)
            _cbIndex = callbackIndex : _cbObject = callbackObject : _events = events
        End Sub

        ' ---------------------------------------------------------------- lifecycle

        Public Function createCallbackHandlers() As Boolean
            _callbacksOn = True
            Return True
        End Function

        Public Sub releaseCallbackHandlers()
            _callbacksOn = False
        End Sub

        ''' <summary>
        ''' logLevel and logPath are ignored in this stub, so no log is written, unlike PortSIP,
        ''' which logs at that level into logPath; certPath, which PortSIP uses for TLS, is ignored
        ''' here too.
        ''' </summary>
        Public Function initialize(transport As TRANSPORT_TYPE, localIp As String, localSipPort As Integer, logLevel As PORTSIP_LOG_LEVEL, logPath As String, maxLines As Integer, userAgent As String, arg8 As Integer, arg9 As Integer, certPath As String, arg11 As String, arg12 As Boolean) As Integer
            SyncLock _sync
                If Not _closed Then Return -1
                Dim ip = IPAddress.Any
                If Not String.IsNullOrEmpty(localIp) AndAlso localIp <> "0.0.0.0" AndAlso Not IPAddress.TryParse(localIp, ip) Then Return -1
                Dim s As New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
                Try
                    s.Bind(New IPEndPoint(ip, localSipPort))
                    s.ReceiveTimeout = 500
                Catch ex As SocketException
                    s.Close()
                    Return -1
                End Try
                _sock = s : _port = CType(s.LocalEndPoint, IPEndPoint).Port
                _bindIp = If(ip.Equals(IPAddress.Any), "", ip.ToString())
                _localIp = If(_bindIp <> "", _bindIp, "127.0.0.1")
                _userAgent = If(userAgent, "") : _maxLines = maxLines
                _settings("transport") = transport
                _closed = False
                _queue = New BlockingCollection(Of Action(Of SIPCallbackEvents))
                Dim q = _queue
                StartThread(Sub() ReceiveLoop(s), "SIP receive")
                StartThread(Sub() TickLoop(s), "SIP timer")
                StartThread(Sub() DispatchLoop(q), "SIP callbacks")
                Return 0
            End SyncLock
        End Function

        Public Sub unInitialize()
            SyncLock _sync
                If _closed Then Return
                _closed = True
                For Each s In _sessions.Values
                    If Not s.Ended Then EndSession(s)
                Next
                _sessions.Clear() : _refers.Clear() : _pending.Clear()
                _registered = False : _regRefreshAt = 0 : _conference = Nothing
                _sock.Close()
                _queue.CompleteAdding()
            End SyncLock
        End Sub

        Private Shared Sub StartThread(work As ThreadStart, name As String)
            Dim t As New Thread(work) With {.IsBackground = True, .Name = name}
            t.Start()
        End Sub

        Private Sub ReceiveLoop(sock As Socket)
            Dim buf(65535) As Byte
            Do
                Dim ep As EndPoint = New IPEndPoint(IPAddress.Any, 0)
                Dim n As Integer
                Try
                    n = sock.ReceiveFrom(buf, ep)
                Catch ex As Exception
                    If sock Is _sock AndAlso Not _closed Then Continue Do
                    Exit Do
                End Try
                SyncLock _sync
                    If _closed OrElse sock IsNot _sock Then Exit Do
                    Dim m = SipMsg.Parse(Encoding.UTF8.GetString(buf, 0, n))
                    Try
                        If m Is Nothing Then
                        ElseIf m.IsRequest Then
                            OnRequest(m, CType(ep, IPEndPoint))
                        Else
                            OnResponse(m)
                        End If
                    Catch ex As Exception
                    End Try
                End SyncLock
            Loop
        End Sub

        ' Every 20 ms: media frames, retransmissions, registration refresh.
        Private Sub TickLoop(sock As Socket)
            Dim nextAt = Ms()
            Do
                nextAt += 20
                Dim wait = nextAt - Ms()
                If wait > 0 Then Thread.Sleep(CInt(wait)) Else If wait < -200 Then nextAt = Ms()
                SyncLock _sync
                    If _closed OrElse sock IsNot _sock Then Exit Do
                    Try
                        OnTick()
                    Catch ex As Exception
                    End Try
                End SyncLock
            Loop
        End Sub

        ' One callback at a time; each waits for any API call in progress to return.
        Private Sub DispatchLoop(q As BlockingCollection(Of Action(Of SIPCallbackEvents)))
            For Each a In q.GetConsumingEnumerable()
                Monitor.Enter(_sync)
                Monitor.Exit(_sync)
                If _closed OrElse q IsNot _queue OrElse Not _callbacksOn Then Continue For
                Try
                    a(_events)
                Catch ex As Exception
                End Try
            Next
        End Sub

        Private Sub Raise(a As Action(Of SIPCallbackEvents))
            If _callbacksOn AndAlso Not _closed AndAlso _events IsNot Nothing Then _queue.Add(a)
        End Sub

        Private Shared Function Ms() As Long
            Return RtpStream.Clock.ElapsedMilliseconds
        End Function

        ' ---------------------------------------------------------------- account and registration

        Public Function setUser(userName As String, displayName As String, authName As String, password As String, domain As String, server As String, serverPort As Integer, stunServer As String, stunPort As Integer, arg10 As String, arg11 As Integer) As Integer
            SyncLock _sync
                If _closed OrElse String.IsNullOrEmpty(userName) OrElse String.IsNullOrEmpty(server) Then Return -1
                Dim addr As IPAddress = Nothing
                If Not IPAddress.TryParse(server, addr) Then
                    Try
                        addr = Dns.GetHostAddresses(server).FirstOrDefault(Function(a) a.AddressFamily = AddressFamily.InterNetwork)
                    Catch ex As SocketException
                    End Try
                End If
                If addr Is Nothing Then Return -1
                _serverEP = New IPEndPoint(addr, If(serverPort > 0, serverPort, 5060))
                _user = userName : _display = If(displayName, "") : _password = If(password, "")
                _authName = If(String.IsNullOrEmpty(authName), userName, authName)
                _domain = If(String.IsNullOrEmpty(domain), server, domain)
                _localIp = _bindIp
                If _localIp = "" Then
                    Try
                        Using probe As New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
                            probe.Connect(_serverEP)
                            _localIp = CType(probe.LocalEndPoint, IPEndPoint).Address.ToString()
                        End Using
                    Catch ex As SocketException
                        _localIp = "127.0.0.1"
                    End Try
                End If
                _hasUser = True
                Return 0
            End SyncLock
        End Function

        Public Sub removeUser()
            SyncLock _sync
                _hasUser = False : _regRefreshAt = 0 : _registered = False
            End SyncLock
        End Sub

        ''' <summary>
        ''' retryTimes is ignored in this stub: a failed or timed-out REGISTER raises
        ''' onRegisterFailure at once, where PortSIP first retries a failed refresh that many times.
        ''' </summary>
        Public Function registerServer(expires As Integer, retryTimes As Integer) As Integer
            SyncLock _sync
                If _closed OrElse Not _hasUser OrElse expires <= 0 Then Return -1
                If _regCallId = "" Then _regCallId = NewTag() & NewTag() & "@" & _localIp : _regTag = NewTag()
                _regExpires = expires : _regAuthTried = False
                SendRegister(expires)
                Return 0
            End SyncLock
        End Function

        Public Function unRegisterServer() As Integer
            SyncLock _sync
                If _closed OrElse _regCallId = "" Then Return -1
                _regRefreshAt = 0 : _registered = False : _regAuthTried = False
                SendRegister(0)
                Return 0
            End SyncLock
        End Function

        Private Sub SendRegister(expires As Integer)
            _regCSeq += 1 : _regSentExpires = expires
            Dim ruri = "sip:" & _domain, branch = NewBranch()
            Dim extra = "Expires: " & expires & vbCrLf
            If _regChallenge IsNot Nothing Then extra &= AuthLine(_regChallenge(0), _regChallenge(1), "REGISTER", ruri)
            SendTx(MakeRequest("REGISTER", ruri, LocalAddr() & ";tag=" & _regTag, LocalAddr(), _regCallId, _regCSeq, branch, extra, ""),
                   _serverEP, branch, "REGISTER", Sub()
                                                      If _regSentExpires = 0 Then Return
                                                      _registered = False
                                                      Raise(Sub(e) e.onRegisterFailure(_cbIndex, _cbObject, "Request Timeout", 408, New StringBuilder()))
                                                  End Sub)
        End Sub

        Private Sub OnRegisterResponse(m As SipMsg)
            If m.CSeqNum <> _regCSeq OrElse m.Code < 200 Then Return
            Dim ch = m.H(If(m.Code = 401, "WWW-Authenticate", "Proxy-Authenticate"))
            If (m.Code = 401 OrElse m.Code = 407) AndAlso ch <> "" AndAlso (Not _regAuthTried OrElse AuthParam(ch, "stale").ToLower() = "true") Then
                _regAuthTried = True : _regChallenge = {m.Code, ch}
                SendRegister(_regSentExpires)
                Return
            End If
            _regAuthTried = False
            If _regSentExpires = 0 Then Return      ' un-registration: nothing is reported
            Dim text = m.Reason, code = m.Code, msg As New StringBuilder(m.Raw)
            If code < 300 Then
                Dim granted = If(m.H("Expires") <> "", CInt(Val(m.H("Expires"))), _regSentExpires)
                For Each c In m.All("Contact").SelectMany(Function(v) v.Split(","c))
                    If c.Contains(HostPort()) AndAlso SipMsg.Param(c, "expires") <> "" Then granted = CInt(Val(SipMsg.Param(c, "expires")))
                Next
                _regRefreshAt = Ms() + 1000L * Math.Max(1, granted - Math.Min(granted \ 2, 30))
                If Not _registered Then
                    _registered = True
                    Raise(Sub(e) e.onRegisterSuccess(_cbIndex, _cbObject, text, code, msg))
                End If
            Else
                _registered = False : _regRefreshAt = 0
                Raise(Sub(e) e.onRegisterFailure(_cbIndex, _cbObject, text, code, msg))
            End If
        End Sub

        Private Function AuthLine(code As Integer, challenge As String, method As String, uri As String) As String
            Dim realm = AuthParam(challenge, "realm"), nonce = AuthParam(challenge, "nonce"), opaque = AuthParam(challenge, "opaque")
            Dim ha1 = Md5(_authName & ":" & realm & ":" & _password), ha2 = Md5(method & ":" & uri)
            Dim r = "Digest username=""" & _authName & """, realm=""" & realm & """, nonce=""" & nonce & """, uri=""" & uri & """"
            If AuthParam(challenge, "qop").Split(","c).Any(Function(q) q.Trim() = "auth") Then
                _nc += 1
                Dim nc = _nc.ToString("x8"), cnonce = NewTag()
                r &= ", qop=auth, nc=" & nc & ", cnonce=""" & cnonce & """, response=""" & Md5(ha1 & ":" & nonce & ":" & nc & ":" & cnonce & ":auth:" & ha2) & """"
            Else
                r &= ", response=""" & Md5(ha1 & ":" & nonce & ":" & ha2) & """"
            End If
            r &= ", algorithm=MD5" & If(opaque <> "", ", opaque=""" & opaque & """", "")
            Return If(code = 401, "Authorization: ", "Proxy-Authorization: ") & r & vbCrLf
        End Function

        Private Shared Function AuthParam(challenge As String, name As String) As String
            Dim m = System.Text.RegularExpressions.Regex.Match(challenge, "(?:^|[\s,])" & name & "\s*=\s*(?:""([^""]*)""|([^\s,]+))", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            Return If(m.Success, m.Groups(1).Value & m.Groups(2).Value, "")
        End Function

        Private Shared Function Md5(s As String) As String
            Using h = Security.Cryptography.MD5.Create()
                Return String.Concat(h.ComputeHash(Encoding.UTF8.GetBytes(s)).Select(Function(b) b.ToString("x2")))
            End Using
        End Function

        ' ---------------------------------------------------------------- settings kept as given

        Private Function Keep(name As String, value As Object) As Integer
            SyncLock _sync
                _settings(name) = value
            End SyncLock
            Return 0
        End Function
        ' The key is kept, never checked, and unlocks nothing.
        Public Function setLicenseKey(key As String) As Integer
            Return Keep("licenseKey", key)
        End Function
        Public Function setInstanceId(instanceId As String) As Integer
            _instanceId = If(instanceId, "")
            Return 0
        End Function
        ''' <summary>
        ''' In this stub the value is only kept, and every Via carries ;rport whatever it is, unlike
        ''' PortSIP, where this call turns rport on or off.
        ''' </summary>
        Public Function enableRport(enable As Boolean) As Integer
            Return Keep("rport", enable)
        End Function
        Public Function addSupportedMimeType(methodName As String, mimeType As String, subMimeType As String) As Integer
            Return Keep("mime " & methodName & " " & mimeType & "/" & subMimeType, True)
        End Function
        Public Function setRtpKeepAlive(enable As Boolean, payloadType As Integer, intervalMs As Integer) As Integer
            Return Keep("rtpKeepAlive", {enable, payloadType, intervalMs})
        End Function
        Public Function setKeepAliveTime(seconds As Integer) As Integer
            Return Keep("keepAliveTime", seconds)
        End Function
        Public Function setSrtpPolicy(policy As SRTP_POLICY, arg2 As Boolean) As Integer
            Return Keep("srtp", policy)
        End Function
        Public Function getSipMessageHeaderValue(sipMessage As String, headerName As String, headerValue As StringBuilder, headerValueLength As Integer) As Integer
            Dim m = SipMsg.Parse(sipMessage)
            If m Is Nothing OrElse m.H(headerName) = "" Then Return -1
            headerValue.Clear().Append(m.H(headerName))
            Return 0
        End Function
        ' The header goes into (or replaces the same header of) every later message of that method.
        Public Function addSipMessageHeader(sessionId As Integer, methodName As String, msgType As Integer, headerName As String, headerValue As String) As Integer
            SyncLock _sync
                _extraHeaders.Add({methodName, headerName, headerValue})
            End SyncLock
            Return 0
        End Function
        Public Function setDoNotDisturb(enable As Boolean) As Integer
            _dnd = enable
            Return 0
        End Function
        Public Function enableCallForward(busyOnly As Boolean, forwardTo As String) As Integer
            If String.IsNullOrEmpty(forwardTo) Then Return -1
            _forwardBusyOnly = busyOnly : _forwardTo = forwardTo
            Return 0
        End Function
        Public Function disableCallForward() As Integer
            _forwardTo = ""
            Return 0
        End Function
        Public Sub clearAudioCodec()
            SyncLock _sync
                _codecs.Clear()
            End SyncLock
        End Sub
        Public Function addAudioCodec(codec As AUDIOCODEC_TYPE) As Integer
            SyncLock _sync
                _codecs.Add(codec)
            End SyncLock
            Return 0
        End Function
        Public Function isAudioCodecEmpty() As Boolean
            Return _codecs.Count = 0
        End Function
        Public Sub clearVideoCodec()
            Keep("videoCodecs", Nothing)
        End Sub
        Public Function setVideoResolution(width As Integer, height As Integer) As Integer
            Return Keep("videoResolution", {width, height})
        End Function
        ''' <summary>
        ''' In this stub the echo, voice activity, comfort noise, gain and noise settings are only
        ''' kept and change no audio, where PortSIP applies them to the audio path.
        ''' </summary>
        Public Function enableAEC(mode As EC_MODES) As Integer
            Return Keep("aec", mode)
        End Function
        Public Function enableVAD(enable As Boolean) As Integer
            Return Keep("vad", enable)
        End Function
        Public Function enableCNG(enable As Boolean) As Integer
            Return Keep("cng", enable)
        End Function
        Public Function enableAGC(mode As AGC_MODES) As Integer
            Return Keep("agc", mode)
        End Function
        Public Function enableANS(mode As NS_MODES) As Integer
            Return Keep("ans", mode)
        End Function
        Public Function setRemoteVideoWindow(sessionId As Integer, window As IntPtr) As Integer
            Return Keep("videoWindow " & sessionId, window)
        End Function
        Public Function sendVideo(sessionId As Integer, send As Boolean) As Integer
            Return Keep("sendVideo " & sessionId, send)
        End Function

        ' ---------------------------------------------------------------- devices: one stand-in of each, no camera

        Public Function getNumOfPlayoutDevices() As Integer
            Return 1
        End Function
        Public Function getNumOfRecordingDevices() As Integer
            Return 1
        End Function
        Public Function getNumOfVideoCaptureDevices() As Integer
            Return 0
        End Function
        Public Function getPlayoutDeviceName(index As Integer, name As StringBuilder, nameLength As Integer) As Integer
            If index <> 0 Then Return -1
            name.Clear().Append("Playout (stand-in)")
            Return 0
        End Function
        Public Function getRecordingDeviceName(index As Integer, name As StringBuilder, nameLength As Integer) As Integer
            If index <> 0 Then Return -1
            name.Clear().Append("Recording (stand-in)")
            Return 0
        End Function
        Public Function getVideoCaptureDeviceName(index As Integer, name As StringBuilder, nameLength As Integer, uniqueId As StringBuilder, uniqueIdLength As Integer) As Integer
            Return -1
        End Function
        ' -1 is the system default, 0 the one stand-in device.
        Public Function setAudioDeviceId(recordingDeviceId As Integer, playoutDeviceId As Integer) As Integer
            If recordingDeviceId < -1 OrElse recordingDeviceId > 0 OrElse playoutDeviceId < -1 OrElse playoutDeviceId > 0 Then Return -1
            Return Keep("audioDevices", {recordingDeviceId, playoutDeviceId})
        End Function
        ' One network address here: the one SIP uses.
        Public Function getNICNums() As Integer
            Return 1
        End Function
        Public Function getLocalIpAddress(index As Integer, ip As StringBuilder, ipLength As Integer) As Integer
            If index <> 0 Then Return -1
            ip.Clear().Append(_localIp)
            Return 0
        End Function

        ' ---------------------------------------------------------------- calls

        ' Returns the new session id at once; the progress comes by callbacks.
        Public Function [call](callee As String, sendSdp As Boolean, videoCall As Boolean) As Integer
            SyncLock _sync
                If _closed OrElse Not _hasUser OrElse String.IsNullOrEmpty(callee) Then Return -1
                Return StartCall(TargetUri(callee), sendSdp)
            End SyncLock
        End Function

        Private Function StartCall(uri As String, sendSdp As Boolean) As Integer
            If _serverEP Is Nothing Then Return -1
            Dim s As New CallSession With {.Id = Interlocked.Increment(_lastId), .CallId = NewTag() & NewTag() & "@" & _localIp,
                .LocalTag = NewTag(), .LocalHdr = LocalAddr(), .RemoteHdr = "<" & uri & ">", .Target = uri, .Peer = _serverEP}
            s.Media = OpenMedia(s)
            If s.Media Is Nothing Then Return -1
            _sessions(s.CallId) = s
            s.OfferPending = Not sendSdp
            SendInDialog(s, "INVITE", "", If(sendSdp, LocalSdp(s, Nothing), ""), onTimeout:=Sub() InviteTimeout(s))
            Return s.Id
        End Function

        Private Sub InviteTimeout(s As CallSession)
            If s.ReinvitePending Then s.ReinvitePending = False : Return
            If s.Answered OrElse s.Ended Then Return
            EndSession(s)
            Dim id = s.Id
            Raise(Sub(e) e.onInviteFailure(_cbIndex, _cbObject, id, "Request Timeout", 408, New StringBuilder()))
        End Sub

        ' Runs f on a live call, under the lock; -1 when there is no such call.
        Private Function OnCall(sessionId As Integer, f As Func(Of CallSession, Integer)) As Integer
            SyncLock _sync
                Dim s = Find(sessionId)
                Return If(s Is Nothing, -1, f(s))
            End SyncLock
        End Function

        Public Function answerCall(sessionId As Integer, videoCall As Boolean) As Integer
            Return OnCall(sessionId, Function(s)
                                         If Not s.Incoming OrElse s.Answered Then Return -1
                                         s.Media = OpenMedia(s)
                                         If s.Media Is Nothing Then Return -1
                                         ApplyRemote(s, s.Offer)
                                         s.OfferPending = s.Offer Is Nothing
                                         s.LastResponse = MakeResponse(s.Invite, 200, s.LocalTag, "", LocalSdp(s, s.Offer))
                                         Send(s.LastResponse, s.Peer)
                                         s.Answered = True
                                         Return 0
                                     End Function)
        End Function

        Public Function rejectCall(sessionId As Integer, code As Integer) As Integer
            Return OnCall(sessionId, Function(s) If(s.Incoming AndAlso Not s.Answered, Refuse(s, code), -1))
        End Function

        Private Function Refuse(s As CallSession, code As Integer) As Integer
            s.LastResponse = MakeResponse(s.Invite, code, s.LocalTag)
            Send(s.LastResponse, s.Peer)
            EndSession(s)
            Return 0
        End Function

        ' BYE once answered, CANCEL before (sent as soon as a provisional response allows it); no callback follows.
        Public Function hangUp(sessionId As Integer) As Integer
            Return OnCall(sessionId, Function(s)
                                         If s.Incoming AndAlso Not s.Answered Then Return Refuse(s, 603)
                                         If s.Answered Then
                                             SendInDialog(s, "BYE", "", "")
                                         ElseIf s.Provisional Then
                                             SendCancel(s)
                                         End If
                                         EndSession(s)
                                         Return 0
                                     End Function)
        End Function

        Public Function hold(sessionId As Integer) As Integer
            Return OnCall(sessionId, Function(s) Reinvite(s, True, False))
        End Function

        Public Function unHold(sessionId As Integer) As Integer
            Return OnCall(sessionId, Function(s) Reinvite(s, False, False))
        End Function

        Public Function updateCall(sessionId As Integer, audio As Boolean, video As Boolean) As Integer
            Return OnCall(sessionId, Function(s) Reinvite(s, s.Held, True))
        End Function

        ' A re-INVITE (sendonly when held, else sendrecv) if the hold state changes or force; one at a time, a later
        ' one waits for the answer to the one in progress.
        Private Function Reinvite(s As CallSession, held As Boolean, force As Boolean) As Integer
            If Not s.Answered Then Return -1
            If s.Held = held AndAlso Not force Then Return 0
            s.Held = held
            If s.ReinvitePending Then s.ReinviteAgain = True : Return 0
            s.ReinvitePending = True
            SendInDialog(s, "INVITE", "", LocalSdp(s, Nothing), onTimeout:=Sub() InviteTimeout(s))
            Return 0
        End Function

        Public Function refer(sessionId As Integer, referTo As String) As Integer
            Return OnCall(sessionId, Function(s)
                                         If Not s.Answered OrElse String.IsNullOrEmpty(referTo) Then Return -1
                                         Dim id = s.Id
                                         SendInDialog(s, "REFER", "Refer-To: <" & TargetUri(referTo) & ">" & vbCrLf & "Referred-By: <" & LocalUri() & ">" & vbCrLf, "",
                                                      onTimeout:=Sub() Raise(Sub(e) e.onReferRejected(_cbIndex, _cbObject, id, "Request Timeout", 408)))
                                         Return 0
                                     End Function)
        End Function

        ' Answers the REFER with 202 and calls its target as a new session, whose id it returns.
        Public Function acceptRefer(referId As Integer, referSipMessage As String) As Integer
            SyncLock _sync
                Dim r As Tuple(Of CallSession, SipMsg, IPEndPoint) = Nothing
                If Not _refers.TryGetValue(referId, r) Then Return -1
                _refers.Remove(referId)
                Send(MakeResponse(r.Item2, 202, r.Item1.LocalTag), r.Item3)
                If Not r.Item1.Ended Then SendNotify(r.Item1, "SIP/2.0 100 Trying", False)
                Dim newId = StartCall(SipMsg.UriOf(r.Item2.H("Refer-To")).Split("?"c)(0), True)
                If newId > 0 Then
                    Find(newId).ReferredBy = r.Item1
                ElseIf Not r.Item1.Ended Then
                    SendNotify(r.Item1, "SIP/2.0 503 Service Unavailable", True)
                End If
                Return newId
            End SyncLock
        End Function

        Public Function rejectRefer(referId As Integer) As Integer
            SyncLock _sync
                Dim r As Tuple(Of CallSession, SipMsg, IPEndPoint) = Nothing
                If Not _refers.TryGetValue(referId, r) Then Return -1
                _refers.Remove(referId)
                Send(MakeResponse(r.Item2, 603, r.Item1.LocalTag), r.Item3)
                Return 0
            End SyncLock
        End Function

        ' ---------------------------------------------------------------- media

        Public Function sendDtmf(sessionId As Integer, method As DTMF_METHOD, code As Integer, durationMs As Integer, playTone As Boolean) As Integer
            Return OnCall(sessionId, Function(s)
                                         If s.Media Is Nothing OrElse method <> DTMF_METHOD.DTMF_RFC2833 OrElse code < 0 OrElse code > 16 Then Return -1
                                         s.Media.QueueDtmf(code, durationMs)
                                         Return 0
                                     End Function)
        End Function

        ' The microphone is silence whatever the scale; the value is kept.
        Public Function setChannelInputVolumeScaling(sessionId As Integer, scale As Integer) As Integer
            Return OnCall(sessionId, Function(s)
                                         s.InputScale = scale
                                         Return 0
                                     End Function)
        End Function

        ' Conference: the membership is kept (with silent microphones there is nothing to mix).
        Public Function createAudioConference() As Integer
            If _conference Is Nothing Then _conference = New HashSet(Of Integer)
            Return 0
        End Function

        Public Function joinToConference(sessionId As Integer) As Integer
            Return OnCall(sessionId, Function(s) If(_conference IsNot Nothing AndAlso _conference.Add(s.Id), 0, -1))
        End Function

        Public Sub destroyConference()
            _conference = Nothing
        End Sub

        ' Writes <folder>\<fileName>[_yyyyMMdd-HHmmss].wav until stopRecord or the end of the call; a second start is a no-op.
        Public Function startRecord(sessionId As Integer, folder As String, fileName As String, appendTimestamp As Boolean, audioFormat As AUDIO_RECORDING_FILEFORMAT, audioMode As RECORD_MODE, videoCodec As VIDEOCODEC_TYPE, videoMode As RECORD_MODE) As Integer
            Return OnCall(sessionId, Function(s)
                                         If s.Media Is Nothing Then Return -1
                                         If s.Media.Recording Then Return 0
                                         Dim name = fileName & If(appendTimestamp, "_" & DateTime.Now.ToString("yyyyMMdd-HHmmss"), "")
                                         If Not name.EndsWith(".wav", StringComparison.OrdinalIgnoreCase) Then name &= ".wav"
                                         Return If(s.Media.StartRecord(Path.Combine(folder, name)), 0, -1)
                                     End Function)
        End Function

        Public Function stopRecord(sessionId As Integer) As Integer
            Return OnCall(sessionId, Function(s) If(s.Media Is Nothing, -1, s.Media.StopRecord()))
        End Function

        ' Sends the WAV file's sound to the far end for its duration, then raises onPlayAudioFileFinished.
        Public Function playAudioFileToRemote(sessionId As Integer, filePath As String, samplingRate As Integer, repeatPlay As Boolean) As Integer
            Return OnCall(sessionId, Function(s)
                                         Dim samples = RtpStream.ReadWav(filePath)
                                         If s.Media Is Nothing OrElse samples Is Nothing Then Return -1
                                         s.Media.Play(samples, repeatPlay, filePath)
                                         Return 0
                                     End Function)
        End Function

        Public Function stopPlayAudioFileToRemote(sessionId As Integer) As Integer
            Return OnCall(sessionId, Function(s) If(s.Media Is Nothing, -1, s.Media.Play(Nothing, False, "")))
        End Function

        ' Receive counters come from the RTP stream; with no RTCP here, RTT and the far end's losses are 0.
        Public Function getAudioStatistics(sessionId As Integer, ByRef rxBytes As Integer, ByRef rxPackets As Integer, ByRef rxPacketsLost As Integer, ByRef rxFractionLost As Integer, ByRef rtt As Integer, ByRef reserved1 As Integer, ByRef rxJitter As Integer, ByRef rxBitrate As Integer, ByRef txBytes As Integer, ByRef txPackets As Integer, ByRef txPacketsLost As Integer, ByRef txFractionLost As Integer, ByRef reserved2 As Integer, ByRef txJitter As Integer, ByRef txBitrate As Integer) As Integer
            SyncLock _sync
                Dim s = Find(sessionId)
                If s Is Nothing OrElse s.Media Is Nothing Then Return -1
                Dim m = s.Media
                rxBytes = m.RxBytes : rxPackets = m.RxPackets : rxPacketsLost = m.RxLost
                rxFractionLost = If(m.RxPackets + m.RxLost > 0, 100 * m.RxLost \ (m.RxPackets + m.RxLost), 0)
                rtt = 0 : reserved1 = 0 : rxJitter = m.JitterMs : rxBitrate = m.Bitrate(m.RxBytes)
                txBytes = m.TxBytes : txPackets = m.TxPackets : txPacketsLost = 0 : txFractionLost = 0
                reserved2 = 0 : txJitter = 0 : txBitrate = m.Bitrate(m.TxBytes)
                Return 0
            End SyncLock
        End Function

        Private Function OpenMedia(s As CallSession) As RtpStream
            Dim m = RtpStream.Open(_sync)
            If m Is Nothing Then Return Nothing
            Dim id = s.Id
            m.OnDtmf = Sub(tone) Raise(Sub(e) e.onRecvDtmfTone(_cbIndex, _cbObject, id, tone))
            Return m
        End Function

        Private Sub OnTick()
            Dim now = Ms()
            For Each p In _pending.ToArray()
                If now >= p.GiveUpAt Then
                    _pending.Remove(p)
                    If p.OnTimeout IsNot Nothing Then p.OnTimeout()
                ElseIf now >= p.NextAt Then
                    SendBytes(p.Data, p.Target)
                    p.Interval = If(p.Method = "INVITE", p.Interval * 2, Math.Min(p.Interval * 2, 4000))
                    p.NextAt = now + p.Interval
                End If
            Next
            If _regRefreshAt > 0 AndAlso now >= _regRefreshAt Then
                _regRefreshAt = 0 : _regAuthTried = False
                SendRegister(_regExpires)
            End If
            For Each s In _sessions.Values.Where(Function(x) Not x.Ended AndAlso x.Media IsNot Nothing)
                If s.Media.Tick() Then
                    Dim id = s.Id, f = s.Media.PlayFile
                    Raise(Sub(e) e.onPlayAudioFileFinished(_cbIndex, _cbObject, id, f))
                End If
            Next
            For Each k In _sessions.Where(Function(kv) kv.Value.Ended AndAlso now - kv.Value.EndedAt > 32000).Select(Function(kv) kv.Key).ToList()
                _sessions.Remove(k)
            Next
        End Sub

        ' ---------------------------------------------------------------- SIP messages

        Private Function HostPort() As String
            Return _localIp & ":" & _port
        End Function
        Private Function LocalUri() As String
            Return "sip:" & _user & "@" & _domain
        End Function
        Private Function LocalAddr() As String
            Return If(_display <> "", """" & _display & """ ", "") & "<" & LocalUri() & ">"
        End Function

        ' A number becomes sip:number@domain (# escaped as %23); a SIP URI stays as it is.
        Private Function TargetUri(x As String) As String
            x = x.Trim()
            If x.StartsWith("sip:", StringComparison.OrdinalIgnoreCase) OrElse x.StartsWith("sips:", StringComparison.OrdinalIgnoreCase) Then Return x
            Return "sip:" & x.Replace("#", "%23") & If(x.Contains("@"), "", "@" & _domain)
        End Function
        Private Function Find(id As Integer) As CallSession
            Return _sessions.Values.FirstOrDefault(Function(s) s.Id = id AndAlso Not s.Ended)
        End Function
        Private Shared Function NewTag() As String
            Return Guid.NewGuid().ToString("N").Substring(0, 10)
        End Function
        Private Shared Function NewBranch() As String
            Return "z9hG4bK" & Guid.NewGuid().ToString("N").Substring(0, 16)
        End Function

        Private Shared ReadOnly Reasons As New Dictionary(Of Integer, String) From {{100, "Trying"}, {180, "Ringing"}, {200, "OK"},
            {202, "Accepted"}, {302, "Moved Temporarily"}, {400, "Bad Request"}, {404, "Not Found"}, {406, "Not Acceptable"},
            {480, "Temporarily Unavailable"}, {481, "Call/Transaction Does Not Exist"}, {486, "Busy Here"}, {487, "Request Terminated"},
            {488, "Not Acceptable Here"}, {491, "Request Pending"}, {501, "Not Implemented"}, {603, "Decline"}}

        Private Function MakeRequest(method As String, ruri As String, fromH As String, toH As String, callId As String, cseq As Integer, branch As String, extra As String, body As String, Optional contentType As String = "application/sdp") As String
            Dim h As New List(Of String) From {method & " " & ruri & " SIP/2.0", "Via: SIP/2.0/UDP " & HostPort() & ";branch=" & branch & ";rport",
                "Max-Forwards: 70", "From: " & fromH, "To: " & toH, "Call-ID: " & callId, "CSeq: " & cseq & " " & method}
            If method <> "ACK" AndAlso method <> "CANCEL" Then
                Dim c = "Contact: <sip:" & _user & "@" & HostPort() & ">"
                If method = "REGISTER" AndAlso _instanceId <> "" Then c &= ";+sip.instance=""" & If(_instanceId.StartsWith("<"), _instanceId, "<urn:uuid:" & _instanceId.Trim("{"c, "}"c) & ">") & """"
                h.Add(c) : h.Add("Allow: " & Allow)
            End If
            h.Add("User-Agent: " & _userAgent)
            h.AddRange(extra.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries))
            Return Finish(h, method, body, contentType)
        End Function

        Private Function MakeResponse(req As SipMsg, code As Integer, toTag As String, Optional extra As String = "", Optional body As String = "") As String
            Dim h As New List(Of String) From {"SIP/2.0 " & code & " " & If(Reasons.ContainsKey(code), Reasons(code), "Status " & code)}
            h.AddRange(req.All("Via").Select(Function(v) "Via: " & v))
            Dim t = req.H("To")
            If toTag <> "" AndAlso code > 100 AndAlso SipMsg.Param(t, "tag") = "" Then t &= ";tag=" & toTag
            h.AddRange({"From: " & req.H("From"), "To: " & t, "Call-ID: " & req.H("Call-ID"), "CSeq: " & req.H("CSeq")})
            If req.Method = "INVITE" AndAlso code > 100 AndAlso code < 300 Then h.Add("Contact: <sip:" & _user & "@" & HostPort() & ">") : h.Add("Allow: " & Allow)
            h.Add("User-Agent: " & _userAgent)
            h.AddRange(extra.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries))
            Return Finish(h, req.Method, body, "application/sdp")
        End Function

        Private Function Finish(h As List(Of String), method As String, body As String, contentType As String) As String
            For Each x In _extraHeaders.Where(Function(e) String.Equals(e(0), method, StringComparison.OrdinalIgnoreCase))
                Dim i = h.FindIndex(Function(l) l.StartsWith(x(1) & ":", StringComparison.OrdinalIgnoreCase))
                If i > 0 Then h(i) = x(1) & ": " & x(2) Else h.Add(x(1) & ": " & x(2))
            Next
            If body <> "" Then h.Add("Content-Type: " & contentType)
            h.Add("Content-Length: " & Encoding.UTF8.GetByteCount(body))
            Return String.Join(vbCrLf, h) & vbCrLf & vbCrLf & body
        End Function

        Private Sub Send(text As String, ep As IPEndPoint)
            SendBytes(Encoding.UTF8.GetBytes(text), ep)
        End Sub

        Private Sub SendBytes(data As Byte(), ep As IPEndPoint)
            Try
                _sock.SendTo(data, ep)
            Catch ex As Exception
            End Try
        End Sub

        ' Sends a request and repeats it (RFC 3261 timers A/E) until a response comes; gives up after 32 s.
        Private Sub SendTx(text As String, ep As IPEndPoint, branch As String, method As String, onTimeout As Action)
            Dim data = Encoding.UTF8.GetBytes(text)
            SendBytes(data, ep)
            _pending.Add(New Retransmit With {.Branch = branch, .Method = method, .Data = data, .Target = ep, .Interval = 500,
                         .NextAt = Ms() + 500, .GiveUpAt = Ms() + 32000, .OnTimeout = onTimeout})
        End Sub

        Private Sub SendInDialog(s As CallSession, method As String, extra As String, body As String, Optional contentType As String = "application/sdp", Optional auth As String = "", Optional onTimeout As Action = Nothing)
            s.CSeq += 1
            Dim branch = NewBranch()
            If method = "INVITE" Then s.InviteBranch = branch : s.InviteCSeq = s.CSeq : s.InviteRuri = s.Target
            s.Sent(method) = {extra, body, contentType, onTimeout}
            SendTx(MakeRequest(method, s.Target, s.LocalHdr & ";tag=" & s.LocalTag, RemoteTo(s), s.CallId, s.CSeq, branch, extra & auth, body, contentType),
                   s.Peer, branch, method, onTimeout)
        End Sub

        Private Function RemoteTo(s As CallSession) As String
            Return s.RemoteHdr & If(s.RemoteTag <> "", ";tag=" & s.RemoteTag, "")
        End Function

        ' Answers a 401/407 to a request of this dialog once with the password; False if it is not such a challenge.
        Private Function Challenge(s As CallSession, m As SipMsg) As Boolean
            If m.Code <> 401 AndAlso m.Code <> 407 Then Return False
            Dim method = m.CSeqMethod, ch = m.H(If(m.Code = 401, "WWW-Authenticate", "Proxy-Authenticate"))
            If ch = "" OrElse Not s.Sent.ContainsKey(method) OrElse (s.AuthTried.Contains(method) AndAlso AuthParam(ch, "stale").ToLower() <> "true") Then Return False
            s.AuthTried.Add(method)
            Dim r = s.Sent(method)
            SendInDialog(s, method, r(0), r(1), r(2), AuthLine(m.Code, ch, method, s.Target), r(3))
            Return True
        End Function

        Private Sub SendAck(s As CallSession, m As SipMsg, body As String)
            If m.Code >= 300 Then
                Send(MakeRequest("ACK", s.InviteRuri, s.LocalHdr & ";tag=" & s.LocalTag, m.H("To"), s.CallId, m.CSeqNum, m.Branch, "", ""), s.Peer)
            Else
                Send(MakeRequest("ACK", s.Target, s.LocalHdr & ";tag=" & s.LocalTag, RemoteTo(s), s.CallId, m.CSeqNum, NewBranch(), "", body), s.Peer)
            End If
        End Sub

        Private Sub SendCancel(s As CallSession)
            s.CancelSent = True
            SendTx(MakeRequest("CANCEL", s.InviteRuri, s.LocalHdr & ";tag=" & s.LocalTag, s.RemoteHdr, s.CallId, s.InviteCSeq, s.InviteBranch, "", ""),
                   s.Peer, s.InviteBranch, "CANCEL", Nothing)
        End Sub

        Private Sub SendNotify(s As CallSession, sipfrag As String, final As Boolean)
            SendInDialog(s, "NOTIFY", "Event: refer" & vbCrLf & "Subscription-State: " & If(final, "terminated;reason=noresource", "active;expires=60") & vbCrLf,
                         sipfrag & vbCrLf, "message/sipfrag;version=2.0")
        End Sub

        ' Tells the dialog that sent a REFER how the call it asked for ended up.
        Private Sub NotifyReferrer(s As CallSession, status As String)
            If s.ReferredBy IsNot Nothing AndAlso Not s.ReferredBy.Ended Then SendNotify(s.ReferredBy, "SIP/2.0 " & status, True)
            s.ReferredBy = Nothing
        End Sub

        Private Sub EndSession(s As CallSession)
            s.Ended = True : s.EndedAt = Ms()
            If s.Media IsNot Nothing Then s.Media.Close()
            If _conference IsNot Nothing Then _conference.Remove(s.Id)
        End Sub

        ' ---------------------------------------------------------------- SDP

        ' Our SDP: the answer to offer, or (offer Nothing) an offer of the enabled PCMU/PCMA, in their order, and telephone-event.
        Private Function LocalSdp(s As CallSession, offer As Sdp) As String
            Dim pts As New List(Of Integer), te = 101, agreed = offer IsNot Nothing OrElse s.Answered
            If offer IsNot Nothing Then
                Select Case offer.Dir
                    Case "sendonly" : s.LocalDir = If(s.Held, "inactive", "recvonly")
                    Case "recvonly" : s.LocalDir = "sendonly"
                    Case "inactive" : s.LocalDir = "inactive"
                    Case Else : s.LocalDir = If(s.Held, "sendonly", "sendrecv")
                End Select
                pts.Add(s.Media.PayloadType) : te = offer.DtmfPt()
            Else
                s.LocalDir = If(s.Held, "sendonly", "sendrecv")
                If agreed Then
                    pts.Add(s.Media.PayloadType) : te = s.Media.DtmfPayloadType
                Else
                    pts.AddRange(_codecs.Where(Function(c) c = AUDIOCODEC_TYPE.AUDIOCODEC_PCMU OrElse c = AUDIOCODEC_TYPE.AUDIOCODEC_PCMA).Select(Function(c) CInt(c)).Distinct())
                End If
            End If
            If te >= 0 Then pts.Add(te)
            s.SdpVersion += 1
            Dim b As New StringBuilder()
            b.Append("v=0" & vbCrLf & "o=- " & s.Id & " " & s.SdpVersion & " IN IP4 " & _localIp & vbCrLf & "s=-" & vbCrLf & "c=IN IP4 " & _localIp & vbCrLf)
            b.Append("t=0 0" & vbCrLf & "m=audio " & s.Media.LocalPort & " RTP/AVP " & String.Join(" ", pts) & vbCrLf)
            For Each pt In pts
                Dim name = If(pt = te, "telephone-event", If(agreed, s.Media.Codec, If(pt = 8, "PCMA", "PCMU")))
                b.Append("a=rtpmap:" & pt & " " & name & "/8000" & vbCrLf)
            Next
            If te >= 0 Then b.Append("a=fmtp:" & te & " 0-16" & vbCrLf)
            b.Append("a=ptime:20" & vbCrLf & "a=" & s.LocalDir & vbCrLf)
            UpdateSend(s)
            Return b.ToString()
        End Function

        ' Takes the far end's codec, DTMF payload type, direction and RTP address; False if it has no usable audio.
        Private Function ApplyRemote(s As CallSession, sdp As Sdp) As Boolean
            If sdp Is Nothing OrElse s.Media Is Nothing OrElse sdp.AudioPt() < 0 Then Return False
            s.Media.PayloadType = sdp.AudioPt() : s.Media.Codec = sdp.CodecOf(s.Media.PayloadType)
            If sdp.DtmfPt() >= 0 Then s.Media.DtmfPayloadType = sdp.DtmfPt()
            s.RemoteDir = sdp.Dir
            Dim ip As IPAddress = Nothing
            s.Media.Remote = If(sdp.Port > 0 AndAlso IPAddress.TryParse(sdp.Addr, ip), New IPEndPoint(ip, sdp.Port), Nothing)
            UpdateSend(s)
            Return True
        End Function

        Private Shared Sub UpdateSend(s As CallSession)
            If s.Media Is Nothing Then Return
            s.Media.CanSend = (s.LocalDir = "sendrecv" OrElse s.LocalDir = "sendonly") AndAlso (s.RemoteDir = "sendrecv" OrElse s.RemoteDir = "recvonly")
        End Sub

        ' ---------------------------------------------------------------- incoming SIP

        Private Sub OnRequest(m As SipMsg, src As IPEndPoint)
            Dim s As CallSession = Nothing
            _sessions.TryGetValue(m.H("Call-ID"), s)
            Dim tag = If(s IsNot Nothing, s.LocalTag, NewTag())
            Dim id = If(s IsNot Nothing, s.Id, 0), msg As New StringBuilder(m.Raw)
            Select Case m.Method
                Case "INVITE"
                    If s Is Nothing Then
                        OnNewInvite(m, src)
                    ElseIf SipMsg.Param(m.H("To"), "tag") = "" Then
                        If s.LastResponse <> "" Then Send(s.LastResponse, src)      ' a repeated INVITE
                    ElseIf s.Ended Then
                        Send(MakeResponse(m, 481, tag), src)
                    ElseIf s.ReinvitePending Then
                        Send(MakeResponse(m, 491, tag), src)
                    Else
                        OnReinvite(s, m, src)
                    End If
                Case "ACK"
                    If s IsNot Nothing AndAlso s.Incoming AndAlso s.Answered AndAlso Not s.Confirmed AndAlso Not s.Ended Then
                        s.Confirmed = True
                        If s.OfferPending AndAlso ApplyRemote(s, Sdp.Parse(m.Body)) Then s.OfferPending = False
                        Raise(Sub(e) e.onInviteConnected(_cbIndex, _cbObject, id))
                    End If
                Case "CANCEL"
                    Send(MakeResponse(m, If(s Is Nothing, 481, 200), tag), src)
                    If s IsNot Nothing AndAlso s.Incoming AndAlso Not s.Answered AndAlso Not s.Ended Then
                        s.LastResponse = MakeResponse(s.Invite, 487, s.LocalTag)
                        Send(s.LastResponse, s.Peer)
                        EndSession(s)
                        Raise(Sub(e) e.onInviteClosed(_cbIndex, _cbObject, id))
                    End If
                Case "BYE"
                    Send(MakeResponse(m, If(s Is Nothing, 481, 200), tag), src)
                    If s IsNot Nothing AndAlso Not s.Ended Then
                        EndSession(s)
                        Raise(Sub(e) e.onInviteClosed(_cbIndex, _cbObject, id))
                    End If
                Case "REFER"
                    If s Is Nothing OrElse s.Ended OrElse m.H("Refer-To") = "" Then
                        Send(MakeResponse(m, If(s Is Nothing OrElse s.Ended, 481, 400), tag), src)
                    ElseIf m.CSeqNum <> s.ReferCSeq Then                            ' not a repeat of the last one
                        s.ReferCSeq = m.CSeqNum
                        Dim rid = Interlocked.Increment(_lastReferId)
                        _refers(rid) = Tuple.Create(s, m, src)
                        Dim target = SipMsg.UriOf(m.H("Refer-To")).Split("?"c)(0), from = SipMsg.UriOf(m.H("From"))
                        Raise(Sub(e) e.onReceivedRefer(_cbIndex, _cbObject, id, rid, target, from, msg))
                    End If
                Case "NOTIFY"
                    Send(MakeResponse(m, 200, tag), src)
                    If s IsNot Nothing AndAlso m.H("Event").StartsWith("refer", StringComparison.OrdinalIgnoreCase) Then
                        ' the far end's progress on our REFER, as a status line (sipfrag)
                        Dim p = m.Body.Trim().Split(CChar(vbLf))(0).Trim().Split({" "c}, 3)
                        Dim code = If(p.Length > 1, CInt(Val(p(1))), 0), reason = If(p.Length > 2, p(2), "")
                        If code = 0 Then
                        ElseIf code < 180 Then
                            Raise(Sub(e) e.onTransferTrying(_cbIndex, _cbObject, id))
                        ElseIf code < 200 Then
                            Raise(Sub(e) e.onTransferRinging(_cbIndex, _cbObject, id))
                        ElseIf code < 300 Then
                            Raise(Sub(e) e.onACTVTransferSuccess(_cbIndex, _cbObject, id))
                        Else
                            Raise(Sub(e) e.onACTVTransferFailure(_cbIndex, _cbObject, id, reason, code))
                        End If
                    End If
                Case "OPTIONS", "INFO"
                    Send(MakeResponse(m, 200, tag), src)
                Case Else
                    Send(MakeResponse(m, 501, tag), src)
            End Select
        End Sub

        ' A new call: forwarded (302) or refused (DND: 486) here, else 100 + 180 and onInviteIncoming.
        Private Sub OnNewInvite(m As SipMsg, src As IPEndPoint)
            Dim tag = NewTag()
            If _forwardTo <> "" AndAlso (Not _forwardBusyOnly OrElse _sessions.Values.Where(Function(x) Not x.Ended).Count() >= _maxLines) Then
                Dim fwd = _forwardTo
                Send(MakeResponse(m, 302, tag, "Contact: <" & TargetUri(fwd) & ">"), src)
                Raise(Sub(e) e.onInviteBeginingForward(_cbIndex, _cbObject, fwd))
                Return
            End If
            If _dnd Then Send(MakeResponse(m, 486, tag), src) : Return
            Dim offer = Sdp.Parse(m.Body)
            If m.Body.Trim() <> "" AndAlso (offer Is Nothing OrElse offer.AudioPt() < 0) Then Send(MakeResponse(m, 488, tag), src) : Return
            Dim fromH = m.H("From"), toH = m.H("To")
            Dim s As New CallSession With {.Id = Interlocked.Increment(_lastId), .CallId = m.H("Call-ID"), .LocalTag = tag,
                .RemoteTag = SipMsg.Param(fromH, "tag"), .LocalHdr = SipMsg.WithoutTag(toH), .RemoteHdr = SipMsg.WithoutTag(fromH),
                .Target = SipMsg.UriOf(If(m.H("Contact") <> "", m.H("Contact"), fromH)), .Peer = src, .Incoming = True, .Invite = m, .Offer = offer}
            _sessions(s.CallId) = s
            Send(MakeResponse(m, 100, ""), src)
            s.LastResponse = MakeResponse(m, 180, tag)
            Send(s.LastResponse, src)
            Dim id = s.Id, codec = If(offer Is Nothing, "", offer.CodecOf(offer.AudioPt())), msg As New StringBuilder(m.Raw)
            Raise(Sub(e) e.onInviteIncoming(_cbIndex, _cbObject, id, SipMsg.DisplayOf(fromH), SipMsg.UriOf(fromH), SipMsg.DisplayOf(toH), SipMsg.UriOf(toH), codec, "", True, False, msg))
        End Sub

        ' A re-INVITE: sendonly/inactive from the far end is its hold, sendrecv after that its resume.
        Private Sub OnReinvite(s As CallSession, m As SipMsg, src As IPEndPoint)
            Dim offer = Sdp.Parse(m.Body), id = s.Id, msg As New StringBuilder(m.Raw)
            If m.H("Contact") <> "" Then s.Target = SipMsg.UriOf(m.H("Contact"))
            If offer IsNot Nothing AndAlso Not ApplyRemote(s, offer) Then Send(MakeResponse(m, 488, s.LocalTag), src) : Return
            If offer Is Nothing Then s.OfferPending = True
            Send(MakeResponse(m, 200, s.LocalTag, "", LocalSdp(s, offer)), src)
            If offer Is Nothing Then Return
            Dim wasHeld = s.RemoteHeld, codec = s.Media.Codec
            s.RemoteHeld = offer.Dir = "sendonly" OrElse offer.Dir = "inactive"
            If s.RemoteHeld AndAlso Not wasHeld Then
                Raise(Sub(e) e.onRemoteHold(_cbIndex, _cbObject, id))
            ElseIf wasHeld AndAlso Not s.RemoteHeld Then
                Raise(Sub(e) e.onRemoteUnHold(_cbIndex, _cbObject, id, codec, "", True, False))
            Else
                Raise(Sub(e) e.onInviteUpdated(_cbIndex, _cbObject, id, codec, "", True, False, msg))
            End If
        End Sub

        Private Sub OnResponse(m As SipMsg)
            _pending.RemoveAll(Function(p) p.Branch = m.Branch AndAlso p.Method = m.CSeqMethod)
            If m.H("Call-ID") = _regCallId AndAlso m.CSeqMethod = "REGISTER" Then OnRegisterResponse(m) : Return
            Dim s As CallSession = Nothing
            If Not _sessions.TryGetValue(m.H("Call-ID"), s) Then Return
            Dim method = m.CSeqMethod, id = s.Id, code = m.Code, reason = m.Reason
            If code >= 200 AndAlso code <> 401 AndAlso code <> 407 Then s.AuthTried.Remove(method)
            Select Case method
                Case "INVITE"
                    OnInviteResponse(s, m)
                Case "REFER"
                    If code < 200 OrElse Challenge(s, m) Then Return
                    If code < 300 Then
                        Raise(Sub(e) e.onReferAccepted(_cbIndex, _cbObject, id))
                    Else
                        Raise(Sub(e) e.onReferRejected(_cbIndex, _cbObject, id, reason, code))
                    End If
                Case "BYE", "NOTIFY"
                    Challenge(s, m)
            End Select
        End Sub

        Private Sub OnInviteResponse(s As CallSession, m As SipMsg)
            Dim code = m.Code, id = s.Id, reason = m.Reason, msg As New StringBuilder(m.Raw)
            If m.CSeqNum <> s.InviteCSeq OrElse (s.Answered AndAlso Not s.ReinvitePending) Then
                If code >= 200 AndAlso code < 300 Then SendAck(s, m, "")      ' a repeated 2xx still wants its ACK
                Return
            End If
            If s.ReinvitePending Then
                If code < 200 Then Return
                SendAck(s, m, "")
                If Challenge(s, m) Then Return
                s.ReinvitePending = False
                If code < 300 Then ApplyRemote(s, Sdp.Parse(m.Body))
                If s.ReinviteAgain Then s.ReinviteAgain = False : Reinvite(s, s.Held, True)
                Return
            End If
            If code > 100 AndAlso code < 300 Then
                If SipMsg.Param(m.H("To"), "tag") <> "" Then s.RemoteTag = SipMsg.Param(m.H("To"), "tag")
                If m.H("Contact") <> "" Then s.Target = SipMsg.UriOf(m.H("Contact"))
            End If
            If code < 200 Then s.Provisional = True
            If s.Ended Then                           ' hung up before the answer
                If code >= 200 Then SendAck(s, m, "")
                If code >= 200 AndAlso code < 300 Then SendInDialog(s, "BYE", "", "")
                If code < 200 AndAlso Not s.CancelSent Then SendCancel(s)
                Return
            End If
            If code = 100 Then
                Raise(Sub(e) e.onInviteTrying(_cbIndex, _cbObject, id))
            ElseIf code < 200 Then
                Dim early = ApplyRemote(s, Sdp.Parse(m.Body)), codec = s.Media.Codec
                If code = 183 Then
                    Raise(Sub(e) e.onInviteSessionProgress(_cbIndex, _cbObject, id, codec, "", early, True, False, msg))
                Else
                    Raise(Sub(e) e.onInviteRinging(_cbIndex, _cbObject, id, reason, code, msg))
                End If
            ElseIf code < 300 Then
                Dim answer = Sdp.Parse(m.Body), ackBody = ""
                ApplyRemote(s, answer)
                If s.OfferPending AndAlso answer IsNot Nothing Then ackBody = LocalSdp(s, answer) : s.OfferPending = False
                SendAck(s, m, ackBody)
                s.Answered = True
                NotifyReferrer(s, "200 OK")
                Dim codec = s.Media.Codec, toH = m.H("To"), caller = LocalUri()
                Raise(Sub(e) e.onInviteAnswered(_cbIndex, _cbObject, id, _display, caller, SipMsg.DisplayOf(toH), SipMsg.UriOf(toH), codec, "", True, False, msg))
                Raise(Sub(e) e.onInviteConnected(_cbIndex, _cbObject, id))
            Else
                SendAck(s, m, "")
                If Challenge(s, m) Then Return
                NotifyReferrer(s, code & " " & reason)
                EndSession(s)
                Raise(Sub(e) e.onInviteFailure(_cbIndex, _cbObject, id, reason, code, msg))
            End If
        End Sub
    End Class
End Namespace
