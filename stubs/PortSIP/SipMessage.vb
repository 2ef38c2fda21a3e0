' Stand-in for the SIP SDK's message layer, written from the project's calls: parsing SIP messages and SDP bodies.
Namespace PortSIP
    Friend Class SipMsg
        Public IsRequest As Boolean
        Public Method As String = "", Uri As String = "", Reason As String = "", Body As String = "", Raw As String = ""
        Public Code As Integer
        Private ReadOnly _headers As New List(Of String())
        Private Shared ReadOnly Compact As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"v", "Via"}, {"f", "From"}, {"t", "To"}, {"i", "Call-ID"}, {"m", "Contact"}, {"l", "Content-Length"},
            {"c", "Content-Type"}, {"r", "Refer-To"}, {"b", "Referred-By"}, {"o", "Event"}, {"k", "Supported"}}

        ' Nothing when the text is not a SIP message.
        Public Shared Function Parse(text As String) As SipMsg
            If text Is Nothing Then Return Nothing
            ' Line ends are folded to LF first, so Body holds LF where the wire text had CRLF;
            ' only Raw keeps the text as received.
            Dim norm = text.Replace(vbCrLf, vbLf)
            Dim cut = norm.IndexOf(vbLf & vbLf)
            If cut < 0 Then Return Nothing
            Dim lines = norm.Substring(0, cut).Split(CChar(vbLf))
            Dim m As New SipMsg With {.Raw = text, .Body = norm.Substring(cut + 2)}
            Dim first = lines(0).Split({" "c}, 3)
            If first.Length < 2 Then Return Nothing
            If first(0) = "SIP/2.0" Then
                If Not Integer.TryParse(first(1), m.Code) Then Return Nothing
                m.Reason = If(first.Length > 2, first(2).Trim(), "")
            ElseIf first.Length = 3 AndAlso first(2).Trim() = "SIP/2.0" Then
                m.IsRequest = True : m.Method = first(0).ToUpperInvariant() : m.Uri = first(1)
            Else
                Return Nothing
            End If
            For i = 1 To lines.Length - 1
                Dim l = lines(i)
                If (l.StartsWith(" ") OrElse l.StartsWith(vbTab)) AndAlso m._headers.Count > 0 Then
                    m._headers(m._headers.Count - 1)(1) &= " " & l.Trim()
                ElseIf l.Contains(":") Then
                    Dim name = l.Substring(0, l.IndexOf(":"c)).Trim()
                    ' Only the eleven short names in Compact are expanded; any other compact name
                    ' stays as written.
                    If Compact.ContainsKey(name) Then name = Compact(name)
                    m._headers.Add({name, l.Substring(l.IndexOf(":"c) + 1).Trim()})
                End If
            Next
            Dim len As Integer
            ' Content-Length can only shorten the body; it is counted in characters after the CRLF
            ' folding, and a missing or bad value keeps the whole body.
            If Integer.TryParse(m.H("Content-Length"), len) AndAlso len < m.Body.Length Then m.Body = m.Body.Substring(0, len)
            Return m
        End Function

        ' First value of a header, or "".
        Public Function H(name As String) As String
            For Each kv In _headers
                If String.Equals(kv(0), name, StringComparison.OrdinalIgnoreCase) Then Return kv(1)
            Next
            Return ""
        End Function

        Public Function All(name As String) As List(Of String)
            Return _headers.Where(Function(kv) String.Equals(kv(0), name, StringComparison.OrdinalIgnoreCase)).Select(Function(kv) kv(1)).ToList()
        End Function

        Public ReadOnly Property CSeqNum As Integer
            Get
                Return CInt(Val(H("CSeq")))
            End Get
        End Property

        Public ReadOnly Property CSeqMethod As String
            Get
                Dim p = H("CSeq").Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                Return If(p.Length > 1, p(1).ToUpperInvariant(), "")
            End Get
        End Property

        Public ReadOnly Property Branch As String
            Get
                Return Param(H("Via").Split(","c)(0), "branch")
            End Get
        End Property

        ' A ;name=value parameter of a header value (after the <uri> if there is one), or "".
        Public Shared Function Param(value As String, name As String) As String
            Dim rest = If(value.Contains(">"), value.Substring(value.IndexOf(">"c) + 1), value)
            For Each p In rest.Split(";"c).Skip(1)
                Dim kv = p.Split({"="c}, 2)
                If String.Equals(kv(0).Trim(), name, StringComparison.OrdinalIgnoreCase) Then Return If(kv.Length > 1, kv(1).Trim().Trim(""""c), "")
            Next
            Return ""
        End Function

        ' The URI of a name-addr ("Name" <sip:u@h>;tag=x -> sip:u@h).
        Public Shared Function UriOf(value As String) As String
            If value.Contains("<") Then
                Dim a = value.IndexOf("<"c) + 1
                Return value.Substring(a, Math.Max(0, value.IndexOf(">"c, a) - a))
            End If
            Return value.Split(";"c)(0).Trim()
        End Function

        ' The display name of a name-addr, or "".
        Public Shared Function DisplayOf(value As String) As String
            If Not value.Contains("<") Then Return ""
            Return value.Substring(0, value.IndexOf("<"c)).Trim().Trim(""""c).Trim()
        End Function

        ' The name-addr without its tag parameter.
        Public Shared Function WithoutTag(value As String) As String
            Return System.Text.RegularExpressions.Regex.Replace(value, ";\s*tag=[^;]*", "", System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        End Function
    End Class

    Friend Class Sdp
        Public Addr As String = "", Dir As String = "sendrecv"
        Public Port As Integer
        Public ReadOnly Pts As New List(Of Integer)
        Public ReadOnly Names As New Dictionary(Of Integer, String)

        ' Nothing when the body has no audio stream.
        Public Shared Function Parse(body As String) As Sdp
            If body Is Nothing OrElse Not body.Contains("m=audio") Then Return Nothing
            Dim s As New Sdp, media = ""
            For Each raw In body.Split(CChar(vbLf))
                Dim l = raw.Trim()
                If l.StartsWith("m=") Then
                    Dim p = l.Substring(2).Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
                    media = p(0)
                    ' Only the first audio m= line counts; a later one sets media to "other", so
                    ' its rtpmap and c= lines are skipped.
                    If media = "audio" AndAlso s.Pts.Count = 0 AndAlso s.Port = 0 Then
                        s.Port = CInt(Val(p(1)))
                        For Each f In p.Skip(3)
                            s.Pts.Add(CInt(Val(f)))
                        Next
                    ElseIf media = "audio" Then
                        media = "other"
                    End If
                ElseIf l.StartsWith("c=IN IP4 ") AndAlso (media = "" OrElse media = "audio") Then
                    s.Addr = l.Substring(9).Split("/"c)(0).Trim()
                ElseIf l.StartsWith("a=rtpmap:") AndAlso media = "audio" Then
                    Dim p = l.Substring(9).Split({" "c}, 2)
                    If p.Length = 2 Then s.Names(CInt(Val(p(0)))) = p(1).Split("/"c)(0).ToUpperInvariant()
                ElseIf (l = "a=sendrecv" OrElse l = "a=sendonly" OrElse l = "a=recvonly" OrElse l = "a=inactive") AndAlso (media = "" OrElse media = "audio") Then
                    s.Dir = l.Substring(2)
                End If
            Next
            If s.Addr = "0.0.0.0" AndAlso s.Dir = "sendrecv" Then s.Dir = "sendonly"     ' the old way to put a call on hold
            Return s
        End Function

        Public Function CodecOf(pt As Integer) As String
            If Names.ContainsKey(pt) Then Return Names(pt)
            ' Without an rtpmap line, only static payload types 0 and 8 get a name; others such as
            ' 9 (G722) or 18 (G729) give an empty string.
            Return If(pt = 0, "PCMU", If(pt = 8, "PCMA", ""))
        End Function

        ' The first offered codec this engine speaks (PCMU or PCMA), as its payload type; -1 if none.
        Public Function AudioPt() As Integer
            For Each pt In Pts
                If CodecOf(pt) = "PCMU" OrElse CodecOf(pt) = "PCMA" Then Return pt
            Next
            Return -1
        End Function

        Public Function DtmfPt() As Integer
            For Each pt In Pts
                If CodecOf(pt) = "TELEPHONE-EVENT" Then Return pt
            Next
            Return -1
        End Function
    End Class
End Namespace
