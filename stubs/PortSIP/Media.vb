' Stand-in for the SIP SDK's media engine, written from the project's calls: there is no sound device here, so the
' microphone is silence. One RTP stream per call: G.711 frames every 20 ms, RFC 4733 DTMF events, receive statistics,
' a WAV recording of what is sent, and a WAV file played to the far end.
Namespace PortSIP
    Friend Class RtpStream
        Public Shared ReadOnly Clock As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        Private ReadOnly _sync As Object
        Private ReadOnly _sock As Socket
        Public ReadOnly LocalPort As Integer
        Public Remote As IPEndPoint            ' the far end's SDP address
        Public PayloadType As Integer = 0      ' 0 PCMU, 8 PCMA
        Public Codec As String = "PCMU"
        Public DtmfPayloadType As Integer = 101
        Public CanSend As Boolean
        Public OnDtmf As Action(Of Integer)    ' a telephone-event received from the far end
        Private _closed As Boolean
        Private ReadOnly _ssrc As Long
        Private _seq As Integer, _ts As Long, _first As Boolean = True
        ' DTMF being sent: queued (code, packets), current event
        Private ReadOnly _dtmf As New Queue(Of Integer())
        Private _evCode As Integer = -1, _evTs As Long, _evSent As Integer, _evTotal As Integer, _gap As Integer
        ' statistics
        Public TxPackets, TxBytes, RxPackets, RxBytes As Integer
        Private _rxBase, _rxMax As Long, _jitter, _lastTransit As Double, _lastEvTs As Long = -1
        Private ReadOnly _startedAt As Long = Clock.ElapsedMilliseconds
        ' recording and playback
        Private _rec As BinaryWriter
        Private _play As Short(), _playPos As Integer, _playRepeat As Boolean
        Public PlayFile As String = ""

        Private Sub New(sync As Object, sock As Socket)
            _sync = sync : _sock = sock
            LocalPort = CType(sock.LocalEndPoint, IPEndPoint).Port
            Dim r As New Random()
            _seq = r.Next(0, 65536) : _ts = r.Next() : _ssrc = r.Next()
            Dim t As New Thread(AddressOf ReceiveLoop) With {.IsBackground = True, .Name = "RTP " & LocalPort}
            t.Start()
        End Sub

        ' Binds an even UDP port for RTP; Nothing when none can be had.
        Public Shared Function Open(sync As Object) As RtpStream
            Dim r As New Random()
            For i = 1 To 50
                Dim s As New Socket(AddressFamily.InterNetwork, SocketType.Dgram, ProtocolType.Udp)
                Try
                    s.Bind(New IPEndPoint(IPAddress.Any, 10000 + 2 * r.Next(0, 5000)))
                    s.ReceiveTimeout = 500
                    Return New RtpStream(sync, s)
                Catch ex As SocketException
                    s.Close()
                End Try
            Next
            Return Nothing
        End Function

        Public Sub Close()
            _closed = True
            StopRecord()
            _play = Nothing
            _sock.Close()
        End Sub

        Private Sub ReceiveLoop()
            Dim buf(2047) As Byte
            Do Until _closed
                Dim ep As EndPoint = New IPEndPoint(IPAddress.Any, 0)
                Dim n As Integer
                Try
                    n = _sock.ReceiveFrom(buf, ep)
                Catch ex As Exception
                    Continue Do
                End Try
                SyncLock _sync
                    If Not _closed Then OnPacket(buf, n)
                End SyncLock
            Loop
        End Sub

        ''' <summary>
        ''' Received packets only feed the DTMF callback and the loss, jitter and byte counts. The
        ''' audio in them is never decoded or played, unlike the SDK, which plays the far end's
        ''' voice on the speaker.
        ''' </summary>
        Private Sub OnPacket(b As Byte(), n As Integer)
            If n < 12 OrElse (b(0) >> 6) <> 2 Then Return
            Dim head = 12 + 4 * (b(0) And &HF)
            If (b(0) And &H10) <> 0 AndAlso n >= head + 4 Then head += 4 + 4 * ((CInt(b(head + 2)) << 8) Or b(head + 3))
            Dim size = n - head - If((b(0) And &H20) <> 0, CInt(b(n - 1)), 0)
            If size < 0 Then Return
            Dim pt = b(1) And &H7F
            Dim seq As Long = (CInt(b(2)) << 8) Or b(3)
            Dim ts As Long = (CLng(b(4)) << 24) Or (CLng(b(5)) << 16) Or (CLng(b(6)) << 8) Or b(7)
            ' sequence numbers extended past 65535; losses are the gaps in them
            If RxPackets = 0 Then
                _rxBase = seq : _rxMax = seq
            Else
                Dim delta = (seq - (_rxMax And &HFFFF) + 65536) Mod 65536
                If delta < 32768 Then _rxMax += delta
            End If
            RxPackets += 1 : RxBytes += size
            If pt = DtmfPayloadType Then
                If size >= 4 AndAlso ts <> _lastEvTs Then
                    _lastEvTs = ts
                    If OnDtmf IsNot Nothing Then OnDtmf(b(head))
                End If
                Return
            End If
            ' interarrival jitter (RFC 3550), in 8 kHz timestamp units
            Dim transit = Clock.Elapsed.TotalMilliseconds * 8 - ts
            If RxPackets > 1 Then _jitter += (Math.Abs(transit - _lastTransit) - _jitter) / 16
            _lastTransit = transit
        End Sub

        Public ReadOnly Property RxLost As Integer
            Get
                Return CInt(Math.Max(0, _rxMax - _rxBase + 1 - RxPackets))
            End Get
        End Property

        Public ReadOnly Property JitterMs As Integer
            Get
                Return CInt(_jitter / 8)
            End Get
        End Property

        Public Function Bitrate(bytes As Integer) As Integer
            Dim ms = Clock.ElapsedMilliseconds - _startedAt
            Return If(ms > 0, CInt(CLng(bytes) * 8000 \ ms), 0)
        End Function

        Public Sub QueueDtmf(code As Integer, durationMs As Integer)
            _dtmf.Enqueue({code, Math.Max(1, durationMs \ 20)})
        End Sub

        ' One 20 ms step; True when a file being played to the far end has just ended.
        Public Function Tick() As Boolean
            Dim pcm(159) As Short       ' the stand-in microphone: silence
            Dim finished = False
            If _play IsNot Nothing Then
                Array.Copy(_play, _playPos, pcm, 0, 160)
                _playPos += 160
                If _playPos >= _play.Length Then
                    _playPos = 0
                    If Not _playRepeat Then _play = Nothing : finished = True
                End If
            End If
            ' Only the outgoing frame is written here, which is silence or the file being played.
            ' Received audio never reaches the recording, unlike the SDK, whose RECORD_BOTH mode
            ' records both sides of the call.
            If _rec IsNot Nothing Then
                For Each v In pcm
                    _rec.Write(v)
                Next
            End If
            If CanSend AndAlso Remote IsNot Nothing Then
                If _evCode < 0 AndAlso _gap = 0 AndAlso _dtmf.Count > 0 Then
                    Dim d = _dtmf.Dequeue()
                    _evCode = d(0) : _evTotal = d(1) : _evSent = 0 : _evTs = _ts
                End If
                If _evCode >= 0 Then
                    SendEvent()
                Else
                    If _gap > 0 Then _gap -= 1
                    Dim payload(159) As Byte
                    For i = 0 To 159
                        ' Every payload type other than 8 is encoded as μ-law, and Codec is not
                        ' read here. A call set to G.729, Opus or another codec that the SDK
                        ' encodes itself therefore gets G.711 bytes under that payload type in
                        ' this stub.
                        payload(i) = If(PayloadType = 8, LinToAlaw(pcm(i)), LinToUlaw(pcm(i)))
                    Next
                    SendRtp(PayloadType, _ts, payload, _first)
                    _first = False
                End If
            End If
            _ts = (_ts + 160) And &HFFFFFFFFL
            Return finished
        End Function

        ' RFC 4733: one packet per 20 ms with the event's start timestamp and growing duration; the last one
        ' carries the end bit and goes out three times.
        Private Sub SendEvent()
            _evSent += 1
            Dim last = _evSent >= _evTotal
            Dim dur = _evSent * 160
            Dim p As Byte() = {CByte(_evCode), CByte(If(last, &H80, 0) Or 10), CByte(dur >> 8), CByte(dur And &HFF)}
            SendRtp(DtmfPayloadType, _evTs, p, _evSent = 1)
            If last Then
                For i = 1 To 2
                    _seq = (_seq + &HFFFF) And &HFFFF
                    SendRtp(DtmfPayloadType, _evTs, p, False)
                Next
                _evCode = -1 : _gap = 2
            End If
        End Sub

        Private Sub SendRtp(pt As Integer, ts As Long, payload As Byte(), marker As Boolean)
            Dim b(11 + payload.Length) As Byte
            b(0) = &H80 : b(1) = CByte(pt Or If(marker, &H80, 0))
            b(2) = CByte(_seq >> 8) : b(3) = CByte(_seq And &HFF)
            For i = 0 To 3
                b(4 + i) = CByte((ts >> (24 - 8 * i)) And &HFF)
                b(8 + i) = CByte((_ssrc >> (24 - 8 * i)) And &HFF)
            Next
            payload.CopyTo(b, 12)
            _seq = (_seq + 1) And &HFFFF
            Try
                _sock.SendTo(b, Remote)
                TxPackets += 1 : TxBytes += payload.Length
            Catch ex As SocketException
            End Try
        End Sub

        Public ReadOnly Property Recording As Boolean
            Get
                Return _rec IsNot Nothing
            End Get
        End Property

        ' 8 kHz 16-bit mono WAV; the sizes in the header are written when the file is closed.
        Public Function StartRecord(path As String) As Boolean
            Try
                _rec = New BinaryWriter(New FileStream(path, FileMode.Create, FileAccess.Write))
            Catch ex As Exception
                Return False
            End Try
            _rec.Write(Encoding.ASCII.GetBytes("RIFF")) : _rec.Write(0) : _rec.Write(Encoding.ASCII.GetBytes("WAVEfmt "))
            _rec.Write(16) : _rec.Write(CShort(1)) : _rec.Write(CShort(1)) : _rec.Write(8000) : _rec.Write(16000)
            _rec.Write(CShort(2)) : _rec.Write(CShort(16)) : _rec.Write(Encoding.ASCII.GetBytes("data")) : _rec.Write(0)
            Return True
        End Function

        Public Function StopRecord() As Integer
            If _rec Is Nothing Then Return 0
            Dim len = CInt(_rec.BaseStream.Length)
            _rec.Seek(4, SeekOrigin.Begin) : _rec.Write(len - 8)
            _rec.Seek(40, SeekOrigin.Begin) : _rec.Write(len - 44)
            _rec.Close()
            _rec = Nothing
            Return 0
        End Function

        ' Nothing stops the playing.
        Public Function Play(samples As Short(), repeat As Boolean, file As String) As Integer
            _play = samples : _playPos = 0 : _playRepeat = repeat : PlayFile = file
            Return 0
        End Function

        ' Reads a PCM WAV file (8 or 16 bit, any rate and channel count) as 8 kHz mono samples,
        ' padded to whole 20 ms frames; Nothing when it is not such a file.
        Public Shared Function ReadWav(path As String) As Short()
            Try
                Dim b = File.ReadAllBytes(path)
                If Encoding.ASCII.GetString(b, 0, 4) <> "RIFF" OrElse Encoding.ASCII.GetString(b, 8, 4) <> "WAVE" Then Return Nothing
                Dim fmt = 0, channels = 1, rate = 8000, bits = 16, pos = 12
                While pos + 8 <= b.Length
                    Dim id = Encoding.ASCII.GetString(b, pos, 4), size = BitConverter.ToInt32(b, pos + 4)
                    If id = "fmt " Then
                        fmt = BitConverter.ToInt16(b, pos + 8) : channels = BitConverter.ToInt16(b, pos + 10)
                        rate = BitConverter.ToInt32(b, pos + 12) : bits = BitConverter.ToInt16(b, pos + 22)
                    ElseIf id = "data" Then
                        Dim width = channels * bits \ 8
                        If width <= 0 OrElse rate <= 0 Then Return Nothing
                        Dim frames = Math.Min(size, b.Length - pos - 8) \ width
                        Dim count = CInt(CLng(frames) * 8000 \ rate)
                        Dim out(Math.Max(1, (count + 159) \ 160) * 160 - 1) As Short
                        If fmt <> 1 OrElse (bits <> 8 AndAlso bits <> 16) Then Return Nothing
                        For i = 0 To count - 1
                            Dim at = pos + 8 + CInt(CLng(i) * rate \ 8000) * width
                            out(i) = If(bits = 8, CShort((CInt(b(at)) - 128) << 8), BitConverter.ToInt16(b, at))
                        Next
                        Return out
                    End If
                    pos += 8 + size + (size And 1)
                End While
            Catch ex As Exception
            End Try
            Return Nothing
        End Function

        ' G.711 (ITU-T), the usual segment-table formulation.
        Public Shared Function LinToUlaw(s As Short) As Byte
            Dim v = CInt(s) >> 2, mask = &HFF
            If v < 0 Then v = -v : mask = &H7F
            v = Math.Min(v, 8159) + &H21
            Dim seg = 0
            While seg < 8 AndAlso v > (&H40 << seg) - 1
                seg += 1
            End While
            If seg >= 8 Then Return CByte(&H7F Xor mask)
            Return CByte(((seg << 4) Or ((v >> (seg + 1)) And &HF)) Xor mask)
        End Function

        Public Shared Function LinToAlaw(s As Short) As Byte
            Dim v = CInt(s) >> 3, mask = &HD5
            If v < 0 Then v = -v - 1 : mask = &H55
            Dim seg = 0
            While seg < 8 AndAlso v > (&H20 << seg) - 1
                seg += 1
            End While
            If seg >= 8 Then Return CByte(&H7F Xor mask)
            Return CByte(((seg << 4) Or If(seg < 2, (v >> 1) And &HF, (v >> seg) And &HF)) Xor mask)
        End Function
    End Class
End Namespace
