' Stand-in for the phone system (PBX) the softphone talks to, written from the project's calls: SDP and the RTP peer of a call.

''' <summary>The parts of an SDP body this peer uses.</summary>
Class Sdp
    Public Addr As String = ""
    Public Port As Integer
    Public Codec As Integer = -1   ' first of PCMU (0) / PCMA (8) in the m= line
    Public Dtmf As Integer = -1    ' telephone-event payload type
    Public Dir As String = "sendrecv"

    Shared Function Parse(body As String) As Sdp
        Dim s As New Sdp
        Dim pts As New List(Of Integer)
        For Each raw In body.Split(ChrW(10))
            Dim l = raw.Trim
            If l.StartsWith("c=IN IP4 ") Then
                s.Addr = l.Substring(9).Split("/"c)(0).Trim
            ElseIf l.StartsWith("m=audio ") Then
                Dim f = l.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
                s.Port = CInt(f(1))
                For Each p In f.Skip(3)
                    pts.Add(CInt(p))
                Next
            ElseIf l.StartsWith("a=rtpmap:") AndAlso l.ToLower.Contains("telephone-event/") Then
                s.Dtmf = CInt(l.Substring(9).Split(" "c)(0))
            ElseIf l = "a=sendonly" OrElse l = "a=recvonly" OrElse l = "a=inactive" OrElse l = "a=sendrecv" Then
                s.Dir = l.Substring(2)
            End If
        Next
        For Each p In pts
            If p = 0 OrElse p = 8 Then
                s.Codec = p
                Exit For
            End If
        Next
        Return s
    End Function
End Class

''' <summary>One call's RTP: sends 20 ms of silence to the far end, counts what comes back and prints RFC 4733 digits.</summary>
Class Rtp
    Public ReadOnly Sock As UdpClient
    Public Codec As Integer = 0
    Public Dtmf As Integer = 101
    Public Received As Integer
    Public Sent As Integer
    Private peer As IPEndPoint
    Private sending As Boolean
    Private running As Boolean = True
    Private lastDigitTs As Long = -1
    Private version As Integer = 1

    ''' <summary>Binds a port; remote is the far end's SDP, or Nothing while this side makes the offer.</summary>
    Sub New(remote As Sdp)
        Sock = New UdpClient(New IPEndPoint(IPAddress.Parse(Host), 0))
        If remote IsNot Nothing Then Update(remote)
        Dim rx As New Thread(AddressOf ReceiveLoop) With {.IsBackground = True}
        Dim tx As New Thread(AddressOf SendLoop) With {.IsBackground = True}
        rx.Start()
        tx.Start()
    End Sub

    ReadOnly Property Port As Integer
        Get
            Return CType(Sock.Client.LocalEndPoint, IPEndPoint).Port
        End Get
    End Property

    ''' <summary>Takes the far end's address, codec and direction from its SDP (answer or re-INVITE).</summary>
    Sub Update(remote As Sdp)
        If remote.Codec >= 0 Then Codec = remote.Codec
        Dtmf = remote.Dtmf
        Dim ip As IPAddress = Nothing
        If IPAddress.TryParse(remote.Addr, ip) AndAlso Not ip.Equals(IPAddress.Any) AndAlso remote.Port > 0 Then
            peer = New IPEndPoint(ip, remote.Port)
        Else
            peer = Nothing
        End If
        sending = remote.Dir = "sendrecv" OrElse remote.Dir = "recvonly"
    End Sub

    ''' <summary>This side's SDP: an offer lists PCMU, PCMA and telephone-event 101; an answer the chosen ones.</summary>
    Function MakeSdp(offer As Boolean, dir As String) As String
        version += 1
        Dim pts As String = If(offer, "0 8 101", Codec & If(Dtmf >= 0, " " & Dtmf, ""))
        Dim sb As New StringBuilder
        sb.Append("v=0" & vbCrLf & "o=pbx " & Port & " " & version & " IN IP4 " & Host & vbCrLf & "s=pbx" & vbCrLf)
        sb.Append("c=IN IP4 " & Host & vbCrLf & "t=0 0" & vbCrLf & "m=audio " & Port & " RTP/AVP " & pts & vbCrLf)
        If offer OrElse Codec = 0 Then sb.Append("a=rtpmap:0 PCMU/8000" & vbCrLf)
        If offer OrElse Codec = 8 Then sb.Append("a=rtpmap:8 PCMA/8000" & vbCrLf)
        Dim te As Integer = If(offer, 101, Dtmf)
        If te >= 0 Then sb.Append("a=rtpmap:" & te & " telephone-event/8000" & vbCrLf & "a=fmtp:" & te & " 0-16" & vbCrLf)
        sb.Append("a=ptime:20" & vbCrLf & "a=" & dir & vbCrLf)
        Return sb.ToString
    End Function

    Sub [Stop](report As Boolean)
        If Not running Then Return
        running = False
        Sock.Close()
        If report Then Say("RTP " & Received & " packets received, " & Sent & " sent")
    End Sub

    Private Sub SendLoop()
        Dim rng As New Random
        Dim seq As Integer = rng.Next(65536)
        Dim ts As UInteger = CUInt(rng.Next())
        Dim ssrc As UInteger = CUInt(rng.Next())
        Dim pkt(171) As Byte
        Dim clock = Stopwatch.StartNew()
        Dim n As Long = 0
        Do While running
            Dim p = peer
            If sending AndAlso p IsNot Nothing Then
                pkt(0) = &H80
                pkt(1) = CByte(Codec)
                PutBE(pkt, 2, CUInt(seq), 2)
                PutBE(pkt, 4, ts, 4)
                PutBE(pkt, 8, ssrc, 4)
                For i As Integer = 12 To 171
                    pkt(i) = If(Codec = 8, &HD5, &HFF)   ' silence
                Next
                Try
                    Sock.Send(pkt, pkt.Length, p)
                    Sent += 1
                Catch ex As Exception
                End Try
                seq = (seq + 1) And &HFFFF
            End If
            ts = CUInt((ts + 160L) And &HFFFFFFFFL)
            n += 1
            Dim wait = n * 20 - clock.ElapsedMilliseconds
            If wait > 0 Then Thread.Sleep(CInt(wait))
        Loop
    End Sub

    Private Sub ReceiveLoop()
        Dim digits As String = "0123456789*#ABCD"
        Do While running
            Dim d As Byte()
            Try
                Dim from As IPEndPoint = Nothing
                d = Sock.Receive(from)
            Catch ex As Exception
                If running Then Continue Do
                Exit Do
            End Try
            If d.Length < 12 OrElse (d(0) >> 6) <> 2 Then Continue Do
            Received += 1
            Dim off As Integer = 12 + 4 * (d(0) And &HF)
            If (d(1) And &H7F) = Dtmf AndAlso d.Length >= off + 4 Then
                Dim ts As Long = (CLng(d(4)) << 24) Or (CLng(d(5)) << 16) Or (CLng(d(6)) << 8) Or d(7)
                ' An event ends with its end bit set (sent three times): print it once per timestamp.
                If (d(off + 1) And &H80) <> 0 AndAlso ts <> lastDigitTs Then
                    lastDigitTs = ts
                    Say("DTMF " & If(d(off) < 16, digits.Substring(d(off), 1), If(d(off) = 16, "FLASH", CStr(d(off)))))
                End If
            End If
        Loop
    End Sub

    Private Shared Sub PutBE(b As Byte(), at As Integer, v As UInteger, len As Integer)
        For i As Integer = len - 1 To 0 Step -1
            b(at + i) = CByte(v And &HFF)
            v >>= 8
        Next
    End Sub
End Class
