Namespace PortSIP

    ''' <summary>
    ''' Estado de uma linha: a sessao do SDK, as flags da chamada e os dados wn_* que a tela, o CTI,
    ''' o historico e a grade de depuracao leem por wn_get_session.
    ''' Estados da linha: "IDLE", "SELECTED", "INCOMMING", "UP", "HOLD".
    ''' </summary>
    Public Class Session

        ''' <summary>
        ''' SDK session id of the call on this line, and 0 after reset. The form treats an SDK id of
        ''' 0 or less as a failed call, so 0 here means there is no call.
        ''' </summary>
        Dim sessionId As Integer
        ''' <summary>
        ''' True while a call on this line is established. wn_get_session exposes it as field 11
        ''' through Boolean.ToString, so readers compare that field against "True".
        ''' </summary>
        Dim sessionState As Boolean
        ''' <summary>
        ''' True while an incoming call rings on this line and has not been answered. It is field 12
        ''' of wn_get_session.
        ''' </summary>
        Dim recvCallState As Boolean
        Dim holdState As Boolean
        Dim sessionVideo As Boolean
        Dim earlyMedia As Boolean
        Dim referCall As Boolean
        Dim originCallSessionId As Integer
        Dim sessionUid As String

        ''' <summary>
        ''' Text state read by the form. It is set apart from the Boolean flags above, so each one
        ''' needs its own setter call.
        ''' </summary>
        Dim session_state As String
        Dim linha As Integer
        Dim callerId As String
        Dim callerIdName As String
        Dim callDST As String
        ''' <summary>
        ''' Holds the text built by _getCallTimeStart. update_display_status parses it back with
        ''' DateTime.Parse and shows 00:00 when the parse fails.
        ''' </summary>
        Dim callStart As String
        Dim callWay As String
        Dim audioCodec As String
        Dim videoCodec As String
        Dim auto_answer As Boolean
        Dim cti_id As String
        Dim cti_agent_id As String

        ' 0 jitter ms, 1 latencia ms, 2 pacotes, 3 pacotes perdidos, 4 % de perda, 5 e 6 livres, 7 nota 0-10.
        Dim stats(7) As Integer

        ''' <summary>
        ''' Returns the line to IDLE with every flag False, the ids at 0 and the texts empty. The
        ''' stats array is replaced rather than cleared, so an array fetched earlier by
        ''' wn_get_session_status keeps its old numbers.
        ''' </summary>
        Public Sub reset()
            sessionId = 0
            sessionState = False
            recvCallState = False
            holdState = False
            sessionVideo = False
            earlyMedia = False
            referCall = False
            originCallSessionId = 0
            sessionUid = ""
            session_state = "IDLE"
            linha = 0
            callerId = ""
            callerIdName = ""
            callDST = ""
            callStart = ""
            callWay = ""
            audioCodec = ""
            videoCodec = ""
            auto_answer = False
            cti_id = ""
            cti_agent_id = ""
            stats = New Integer(7) {}
            ' The new array has eight slots, all zero. Only the score is set to 10, the value a
            ' call with no jitter, latency or loss would get.
            stats(7) = 10
        End Sub

        Public Function getSessionId() As Integer
            Return sessionId
        End Function
        Public Sub setSessionId(id As Integer)
            sessionId = id
        End Sub

        Public Function getSessionState() As Boolean
            Return sessionState
        End Function
        Public Sub setSessionState(state As Boolean)
            sessionState = state
        End Sub

        Public Function getRecvCallState() As Boolean
            Return recvCallState
        End Function
        Public Sub setRecvCallState(state As Boolean)
            recvCallState = state
        End Sub

        Public Function getHoldState() As Boolean
            Return holdState
        End Function
        Public Sub setHoldState(state As Boolean)
            holdState = state
        End Sub

        Public Function getSessionVideo() As Boolean
            Return sessionVideo
        End Function
        Public Sub setSessionVideo(video As Boolean)
            sessionVideo = video
        End Sub

        Public Function hasEarlyMeida() As Boolean
            Return earlyMedia
        End Function
        Public Sub setEarlyMeida(early As Boolean)
            earlyMedia = early
        End Sub

        Public Function isReferCall() As Boolean
            Return referCall
        End Function
        ''' <summary>
        ''' The origin id is overwritten on every call, even when refer is False.
        ''' </summary>
        Public Sub setReferCall(refer As Boolean, originSessionId As Integer)
            referCall = refer
            originCallSessionId = originSessionId
        End Sub
        Public Function getOriginCallSessionId() As Integer
            Return originCallSessionId
        End Function

        Public Sub setSessionUid(uid As String)
            sessionUid = uid
        End Sub

        ''' <summary>
        ''' The text is stored without any check. The form's Select Case blocks act only on the five
        ''' known states.
        ''' </summary>
        Public Sub wn_set_session_state(state As String)
            session_state = state
        End Sub
        Public Function wn_get_session_state() As String
            Return session_state
        End Function

        Public Sub wn_set_sessionLine(line As Integer)
            linha = line
        End Sub
        Public Sub wn_set_sessionCallerId(caller As String)
            callerId = caller
        End Sub
        Public Sub wn_set_sessionCallerIdName(name As String)
            callerIdName = name
        End Sub
        Public Sub wn_set_sessionCallDST(dst As String)
            callDST = dst
        End Sub
        Public Sub wn_set_sessionCallStart(start As String)
            callStart = start
        End Sub
        Public Sub wn_set_sessionWay(way As String)
            callWay = way
        End Sub
        Public Sub wn_set_sessionAudioCodec(codecs As String)
            audioCodec = codecs
        End Sub
        Public Sub wn_set_sessionVideoCodec(codecs As String)
            videoCodec = codecs
        End Sub

        Public Sub wn_set_auto_answer(answer As Boolean)
            auto_answer = answer
        End Sub
        Public Function wn_get_auto_answer() As Boolean
            Return auto_answer
        End Function

        Public Sub wn_set_cti_id(id As String)
            cti_id = id
        End Sub
        Public Function wn_get_cti_id() As String
            Return cti_id
        End Function
        Public Sub wn_set_cti_agent_id(id As String)
            cti_agent_id = id
        End Sub
        Public Function wn_get_cti_agent_id() As String
            Return cti_agent_id
        End Function

        ''' <summary>
        ''' Os campos na ordem das colunas da grade de depuracao: Linha, callerId, callerIdName, callDST,
        ''' callStart, callWay, Count, vCodec, ACodec, sessionId, HoldState, State, recvState, OSId,
        ''' isRefer, dmID, oDmId, cbx_uid, cbx_ura, session_state, conference.
        ''' </summary>
        Public Function wn_get_session() As String()
            ' A new array is built on every call, so editing it leaves the session unchanged.
            ' Booleans become "True" or "False", and empty strings fill the columns with no field
            ' behind them. auto_answer, the CTI ids and stats are left out.
            Return New String() {linha.ToString(), callerId, callerIdName, callDST, callStart, callWay, "",
                                 videoCodec, audioCodec, sessionId.ToString(), holdState.ToString(), sessionState.ToString(),
                                 recvCallState.ToString(), originCallSessionId.ToString(), referCall.ToString(), "", "",
                                 sessionUid, "", session_state, ""}
        End Function

        ''' <summary>
        ''' A nota parte de 10 e perde 1 ponto por 10 ms de jitter, por 100 ms de latencia e por 1% de
        ''' perda: uma chamada limpa fica com 10 e abaixo de 6 a tela avisa da qualidade.
        ''' </summary>
        Public Sub wn_set_sesstion_stats(jitter As Integer, rtt As Integer, packets As Integer, packetsLost As Integer, lossPercent As Integer)
            stats(0) = jitter
            stats(1) = rtt
            stats(2) = packets
            stats(3) = packetsLost
            stats(4) = lossPercent
            ' Integer division drops remainders, and the result is floored at 0. For example,
            ' jitter 25, rtt 150 and loss 2 give 10 - 2 - 1 - 2 = 5. The packet counts are stored
            ' but do not change the score, and slots 5 and 6 are never written.
            stats(7) = Math.Max(0, 10 - jitter \ 10 - rtt \ 100 - lossPercent)
        End Sub

        Public Function wn_get_session_status() As Integer()
            ' Returns the live array, not a copy. A caller's writes change this session's stats,
            ' and later stats updates show through it until reset swaps in a new array.
            Return stats
        End Function

        Public Function wn_get_session_score() As Integer
            ' The score from the last stats update, or 10 after reset.
            Return stats(7)
        End Function

    End Class

End Namespace
