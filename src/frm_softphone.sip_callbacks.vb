' Handles the SIP SDK's callbacks for the softphone form and the line-switching and transfer
' actions that share the same per-line state. Most call callbacks first turn the SDK session id
' into a line slot with findSession, then update that slot in _CallSessions and run any UI or
' event-module work through Me.Invoke. Incoming invites claim the first free slot, ring, and may
' answer on their own. Close and failure callbacks reset the slot, and REFER callbacks move a slot
' onto a new session. The registration callbacks set _SIPLogined and _SIPInited, and
' ComboBoxLines_SelectedIndexChanged and softphone_transferir check both before acting;
' _CurrentlyLine is kept one higher than the combo box index.
Imports System.Text
Imports SOFTPHONE.PortSIP
Partial Public Class frm_softphone

    ''' <summary>
    ''' A call that closes while its slot still carries the "INCOMMING" marker is reported as
    ''' missed; any other close is reported as a hangup. In both cases the slot is then reset and
    ''' the ringing and popup are cleared. An id that findSession cannot match returns 0 before any
    ''' slot is touched.
    ''' </summary>
    Public Function onInviteClosed(callbackIndex As Integer, callbackObject As Integer, sessionId As Integer) As Integer Implements PortSIP.SIPCallbackEvents.onInviteClosed
        Console.WriteLine("on invite closed")
        ' findSession returns -1 when no line slot holds this SDK session id, and every callback
        ' here that calls it stops at that point.
        Dim sessionIdx As Integer = findSession(sessionId)
        If sessionIdx = -1 Then
            Return 0
        End If
        ' The session array is read by position: index 19 is tested for the incoming marker, and
        ' indexes 1 and 2 are passed to clean_caller_id as the two caller-id parts.
        Dim call_session = _CallSessions(sessionIdx).wn_get_session()
        If call_session(19) = "INCOMMING" Then
            Dim caller_display As String = clean_caller_id(call_session(1), call_session(2))
            Dim caller_number As String
            ' When part 2 is non-blank, the number is rebuilt from part 1 alone, so the number and
            ' the display text can differ; when it is blank, both hold the same string.
            If call_session(2).Trim() <> "" Then
                caller_number = clean_caller_id(call_session(1), "")
            Else
                caller_number = caller_display
            End If
            ' Me.Invoke runs the delegate synchronously on the thread that owns the form's handle,
            ' which WinForms needs for control access, so this callback waits until each step has
            ' finished.
            Me.Invoke(New MethodInvoker(
                Sub()
                    frm_popup_call.lbl_display.Text = caller_display
                End Sub))
            Me.Invoke(New MethodInvoker(
                Sub()
                    mdl_softphone_events.incoming_missed()
                End Sub))
        Else
            Me.Invoke(New MethodInvoker(
                Sub()
                    mdl_softphone_events.on_hangup()
                End Sub))
            Console.WriteLine("after on hangup")
        End If

        ' The slot is reset only after its fields have been read for the missed-call and hangup
        ' branches above; reading them afterwards would give the reset values.
        _CallSessions(sessionIdx).reset()

        Dim message As String = "Chamada finalizada..."
        ' clean_display is raised here, and softphone_limpar lowers it again when the display is
        ' cleared.
        clean_display = True
        ' The microphone is unmuted only when mute is configured and no channel is still active,
        ' so closing one of several calls leaves the mute state unchanged.
        If APP_MUTE_MIC Then
            If count_active_channels() < 1 Then
                Me.Invoke(New MethodInvoker(
                    Sub()
                        Call softphone_mute(False, False)
                    End Sub))
            End If
        End If
        Me.Invoke(New MethodInvoker(
            Sub()
            End Sub))
        ' Ring stop, popup hide and parou_de_tocar run as separate UI calls, in this order.
        Me.Invoke(New MethodInvoker(
            Sub()
                stop_ring_phone()
            End Sub))
        Me.Invoke(New MethodInvoker(
            Sub()
                hide_from_popup()
            End Sub))
        Me.Invoke(New MethodInvoker(
            Sub()
                parou_de_tocar()
            End Sub))

        Console.WriteLine("on invite closed end")
        Return 0
    End Function

    ''' <summary>
    ''' After the lookup, only the connect_call event is raised. The slot's state flags are not
    ''' changed here; onInviteSessionProgress and onReceivedRefer set them.
    ''' </summary>
    Public Function onInviteConnected(callbackIndex As Integer, callbackObject As Integer, sessionId As Integer) As Integer Implements PortSIP.SIPCallbackEvents.onInviteConnected
        Dim sessionIdx As Integer = findSession(sessionId)
        If sessionIdx = -1 Then
            Return 0
        End If
        Dim message As String = "Chamada ativa..."
        Me.Invoke(New MethodInvoker(
            Sub()
            End Sub))

        Me.Invoke(New MethodInvoker(
            Sub()
                mdl_softphone_events.connect_call()
            End Sub))
        Return 0
    End Function

    ''' <summary>
    ''' When the failed call was started by a REFER, the line it came from is found by its session
    ''' id, taken off hold and made the current line. The failed slot is reset in every case.
    ''' </summary>
    Public Function onInviteFailure(callbackIndex As Integer, callbackObject As Integer, sessionId As Integer, reason As String, code As Integer, sipMessage As StringBuilder) As Integer Implements PortSIP.SIPCallbackEvents.onInviteFailure
        Dim sessionIdx As Integer = findSession(sessionId)
        If sessionIdx = -1 Then
            Return 0
        End If
        Dim message As String = "Falha na chamada, "
        message += reason
        message += ", "
        message += code.ToString()
        Me.Invoke(New MethodInvoker(
            Sub()
            End Sub))
        'Lidar com a falha de refer retornando para onde estava
        If _CallSessions(sessionIdx).isReferCall() Then
            Dim callIdx As Integer = -1
            ' The scan covers LINE_BASE through MAX_LINES inclusive. If no slot holds the origin
            ' session id, callIdx stays -1 and nothing is resumed.
            For i As Integer = LINE_BASE To MAX_LINES
                If _CallSessions(i).getSessionId() = _CallSessions(sessionIdx).getOriginCallSessionId() Then
                    callIdx = i
                    Exit For
                End If
            Next

            If callIdx <> -1 Then
                'Ação para na espera

                unhold_update_call(callIdx)
                ' Hold is cleared and _CurrentlyLine is moved before the combo box is changed, so
                ' the handler that setting SelectedIndex fires finds nothing to switch.
                _CallSessions(callIdx).setHoldState(False)
                _CurrentlyLine = callIdx
                Try

                    Me.Invoke(Sub() ComboBoxLines.SelectedIndex = _CurrentlyLine - 1)
                Catch ex As Exception

                End Try

                message = "Linha selecionada: "
                message += _CurrentlyLine.ToString()
                Me.Invoke(New MethodInvoker(
                    Sub()
                    End Sub))
            End If
        End If

        Dim call_session = _CallSessions(sessionIdx).wn_get_session()

        If call_session(5) = "outgoing" Then
        End If


        ' The failed slot is reset whether or not it was a refer call, which frees it for the next
        ' call.
        _CallSessions(sessionIdx).reset()
        Return 0
    End Function

    ''' <summary>
    ''' Claims the first free line for the new call, stores the caller and codecs, starts ringing
    ''' and raises the incoming events, then may answer at once. Every path returns 0; a full set of
    ''' lines ends in a 486 reject instead.
    ''' </summary>
    Public Function onInviteIncoming(callbackIndex As Integer, callbackObject As Integer, sessionId As Integer, callerDisplayName As String, caller As String, calleeDisplayName As String, callee As String, audioCodecNames As String, videoCodecNames As String, existsAudio As Boolean, existsVideo As Boolean, sipMessage As StringBuilder) As Integer Implements PortSIP.SIPCallbackEvents.onInviteIncoming
        Dim freeSession As Integer = 0
        Me.Invoke(New MethodInvoker(
            Sub()
            End Sub))
        ' call_count is taken before a line is claimed and is reused by the auto-answer checks
        ' below. With no active channels, the current line goes back to 1.
        Dim call_count As Integer = count_active_channels()
        If call_count = 0 Then
            _CurrentlyLine = 1
        End If
        freeSession = -1

        ' A line is free when it has no session, is not already receiving a call, and has not been
        ' reserved as "SELECTED" by the line picker. Setting the receive flag and the "INCOMMING"
        ' marker straight away stops a second invite from taking the same line.
        For i As Integer = LINE_BASE To MAX_LINES

            If Not _CallSessions(i).getSessionState() AndAlso
               (Not _CallSessions(i).getRecvCallState()) AndAlso
               (_CallSessions(i).wn_get_session_state() <> "SELECTED") Then
                freeSession = i
                _CallSessions(i).setRecvCallState(True)
                _CallSessions(i).wn_set_session_state("INCOMMING")
                Exit For
            End If
        Next

        ' 486 is the SIP "Busy Here" response and is sent when every line from LINE_BASE to
        ' MAX_LINES is taken.
        If freeSession = -1 Then
            'Incoming call on busy -- reject it or replay busy to the server here
            _sdkLib.rejectCall(sessionId, 486)
            Return 0
        End If
        _CallSessions(freeSession).setSessionId(sessionId)
        _CallSessions(freeSession).wn_set_sessionAudioCodec(audioCodecNames)
        _CallSessions(freeSession).wn_set_sessionVideoCodec(videoCodecNames)

        Dim callerDisplayText As [String]
        callerDisplayText = [String].Empty

        ' This scan looks for any line whose session state is set. The newly claimed line has only
        ' its receive flag set so far, so it does not count here.
        Dim bhas_active_call As Boolean = False
        Dim k As Integer = 0
        For k = LINE_BASE To MAX_LINES
            If _CallSessions(k).getSessionState() Then
                bhas_active_call = True
                Exit For
            End If
        Next

        Dim autoAnswer As Boolean = APP_AUTO_ANSWER
        Dim autoAnswerVideo As Boolean = APP_ANSWER_VIDEO

        ' The line number stored in the session is the slot index itself, so the session record
        ' and _CallSessions agree on which line it is.
        _CallSessions(freeSession).wn_set_sessionWay("incoming")
        _CallSessions(freeSession).wn_set_sessionLine(freeSession)
        _CallSessions(freeSession).wn_set_sessionCallerId(caller)
        _CallSessions(freeSession).wn_set_sessionCallerIdName(callerDisplayName)
        _CallSessions(freeSession).wn_set_sessionAudioCodec(audioCodecNames)
        _CallSessions(freeSession).wn_set_sessionVideoCodec(videoCodecNames)

        ' softphone_nova_chamda gets the raw caller URI, the display name and the claimed line
        ' index.
        Me.Invoke(New MethodInvoker(
            Sub()
                softphone_nova_chamda(caller, callerDisplayName, freeSession)
            End Sub))


        Me.Invoke(New MethodInvoker(
            Sub()
                start_ring_phone()
            End Sub))


        ' The text is built as name<uri>; for example, display name "Desk" and caller
        ' "sip:200@pbx" give "Desk<sip:200@pbx>".
        callerDisplayText = callerDisplayName
        callerDisplayText += "<"
        callerDisplayText += caller
        callerDisplayText += ">"

        Me.Invoke(New MethodInvoker(
            Sub()
            End Sub))

        Me.Invoke(New MethodInvoker(
            Sub()
                mdl_softphone_events.incoming_start_ring()
            End Sub))

        Me.Invoke(New MethodInvoker(
            Sub()
            End Sub))

        ' Auto-answer is only considered when no channel was active as the call arrived. The
        ' forced setting is checked first, then APP_AUTO_ANSWER when no other line has a session,
        ' and last the per-session auto-answer flag, which also brings the window to the front.
        If call_count = 0 Then
            If My.Settings.forcar_auto_atendimento Then
                Me.Invoke(New MethodInvoker(
                    Sub()
                        softphone_atender(False)
                    End Sub))
                Return 0
            End If
            If Not bhas_active_call AndAlso autoAnswer Then
                Me.Invoke(New MethodInvoker(
                    Sub()
                        softphone_atender(False)
                    End Sub))
                Return 0
            Else
                If _CallSessions(freeSession).wn_get_auto_answer = True Then
                    Me.Invoke(New MethodInvoker(
                        Sub()
                            softphone_atender(False)
                        End Sub))
                    Me.Invoke(New MethodInvoker(
                        Sub()
                            softphone_trazer_para_Frente()
                        End Sub))
                    Return 0
                End If
            End If
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Raises the outgoing-ringing event for a known session. The early-media flag read here is the
    ''' one onInviteSessionProgress stores.
    ''' </summary>
    Public Function onInviteRinging(callbackIndex As Integer, callbackObject As Integer, sessionId As Integer, statusText As String, statusCode As Integer, sipMessage As StringBuilder) As Integer Implements PortSIP.SIPCallbackEvents.onInviteRinging
        Dim sessionIdx As Integer = findSession(sessionId)
        If sessionIdx = -1 Then
            Return 0
        End If

        If _CallSessions(sessionIdx).hasEarlyMeida() Then
        End If

        Dim message As String = "Chamando..."
        Me.Invoke(New MethodInvoker(
            Sub()
            End Sub))

        Me.Invoke(New MethodInvoker(
            Sub()
                mdl_softphone_events.outgoing_start_ring()
            End Sub))
        Return 0
    End Function

    ''' <summary>
    ''' Progress on a known session marks the line as in session with state "UP", which makes
    ''' onInviteIncoming and the line picker treat it as busy. The codecs are refreshed and the
    ''' progress event is raised.
    ''' </summary>
    Public Function onInviteSessionProgress(callbackIndex As Integer, callbackObject As Integer, sessionId As Integer, audioCodecNames As String, videoCodecNames As String, existsEarlyMedia As Boolean, existsAudio As Boolean, existsVideo As Boolean, sipMessage As StringBuilder) As Integer Implements PortSIP.SIPCallbackEvents.onInviteSessionProgress
        Dim sessionIdx As Integer = findSession(sessionId)
        If sessionIdx = -1 Then
            Return 0
        End If

        If existsVideo Then
        End If

        If existsAudio Then
        End If

        _CallSessions(sessionIdx).setSessionState(True)
        _CallSessions(sessionIdx).wn_set_session_state("UP")

        _CallSessions(sessionIdx).wn_set_sessionAudioCodec(audioCodecNames)
        _CallSessions(sessionIdx).wn_set_sessionVideoCodec(videoCodecNames)
        Dim message As String = "Sessão em andamento..."
        Me.Invoke(New MethodInvoker(
            Sub()
            End Sub))

        Me.Invoke(New MethodInvoker(
             Sub()
                 mdl_softphone_events.session_progress()
             End Sub))

        ' The early-media flag is stored last, and onInviteRinging reads it back through
        ' hasEarlyMeida.
        _CallSessions(sessionIdx).setEarlyMeida(existsEarlyMedia)
        Return 0
    End Function

    ''' <summary>
    ''' Raises the outgoing-start event once the SDK reports the invite is being tried for a known
    ''' session.
    ''' </summary>
    Public Function onInviteTrying(callbackIndex As Integer, callbackObject As Integer, sessionId As Integer) As Integer Implements PortSIP.SIPCallbackEvents.onInviteTrying
        Dim sessionIdx As Integer = findSession(sessionId)
        If sessionIdx = -1 Then
            Return 0
        End If
        Dim message As String = "Chamando..."
        Me.Invoke(New MethodInvoker(
            Sub()
            End Sub))

        Me.Invoke(New MethodInvoker(
            Sub()
                mdl_softphone_events.outgoing_start()
            End Sub))
        Return 0
    End Function

    ''' <summary>
    ''' Only the stored audio and video codec names change when a known session is updated.
    ''' </summary>
    Public Function onInviteUpdated(callbackIndex As Integer, callbackObject As Integer, sessionId As Integer, audioCodecNames As String, videoCodecNames As String, existsAudio As Boolean, existsVideo As Boolean, sipMessage As StringBuilder) As Integer Implements PortSIP.SIPCallbackEvents.onInviteUpdated
        Dim sessionIdx As Integer = findSession(sessionId)
        If sessionIdx = -1 Then
            Return 0
        End If
        Dim message As String = "Chamada Atualziada"
        Me.Invoke(New MethodInvoker(
            Sub()
            End Sub))

        _CallSessions(sessionIdx).wn_set_sessionAudioCodec(audioCodecNames)
        _CallSessions(sessionIdx).wn_set_sessionVideoCodec(videoCodecNames)
        Return 0
    End Function

    ''' <summary>
    ''' The log reports the line slot index, not the SDK session id; for example, a file tone.wav
    ''' finishing on slot 2 logs "Play audio file - tone.wav end on line: 2".
    ''' </summary>
    Public Function onPlayAudioFileFinished(callbackIndex As Integer, callbackObject As Integer, sessionId As Integer, fileName As String) As Integer Implements PortSIP.SIPCallbackEvents.onPlayAudioFileFinished
        Dim sessionIdx As Integer = findSession(sessionId)
        If sessionIdx = -1 Then
            Return 0
        End If

        Dim message As String = "Play audio file - "
        message += fileName
        message += " end on line: "
        message += sessionIdx.ToString()

        Me.Invoke(New MethodInvoker(
            Sub()
                Call add_sip_log(message, 0)
            End Sub))
        Return 0
    End Function

    Public Function onPlayVideoFileFinished(callbackIndex As Integer, callbackObject As Integer, sessionId As Integer) As Integer Implements PortSIP.SIPCallbackEvents.onPlayVideoFileFinished
        Dim sessionIdx As Integer = findSession(sessionId)
        If sessionIdx = -1 Then
            Return 0
        End If

        Dim message As String = "Play video file end on line: "
        message += sessionIdx.ToString()
        Me.Invoke(New MethodInvoker(
            Sub()
            End Sub))
        Return 0
    End Function

    ''' <summary>
    ''' The presence, RTP, message, remote-hold and signaling callbacks in this file just return 0;
    ''' the interface requires each one to be present.
    ''' </summary>
    Public Function onPresenceOffline(callbackIndex As Integer, callbackObject As Integer, fromDisplayName As String, from As String) As Integer Implements PortSIP.SIPCallbackEvents.onPresenceOffline
        Return 0
    End Function

    Public Function onPresenceOnline(callbackIndex As Integer, callbackObject As Integer, fromDisplayName As String, from As String, stateText As String) As Integer Implements PortSIP.SIPCallbackEvents.onPresenceOnline
        Return 0
    End Function

    Public Function onPresenceRecvSubscribe(callbackIndex As Integer, callbackObject As Integer, subscribeId As Integer, fromDisplayName As String, from As String, subject As String) As Integer Implements PortSIP.SIPCallbackEvents.onPresenceRecvSubscribe
        Return 0
    End Function

    Public Function onSendingRtpPacket(callbackObject As IntPtr, sessionId As Integer, isAudio As Boolean, RTPPacket() As Byte, packetSize As Integer) As Integer Implements SIPCallbackEvents.onSendingRtpPacket
        Return 0
    End Function

    Public Function onReceivedSignaling(callbackIndex As Integer, callbackObject As Integer, sessionId As Integer, signaling As StringBuilder) As Integer Implements PortSIP.SIPCallbackEvents.onReceivedSignaling
        Me.Invoke(New MethodInvoker(
            Sub()
            End Sub))
        Return 0
    End Function

    ''' <summary>
    ''' An unmatched session id gets its REFER rejected. Otherwise the REFER is accepted, and on
    ''' success the old session is hung up and the same line slot is reused for the new session, so
    ''' the line number the user sees does not change.
    ''' </summary>
    Public Function onReceivedRefer(callbackIndex As Integer, callbackObject As Integer, sessionId As Integer, referId As Integer, [to] As String, from As String, referSipMessage As StringBuilder) As Integer Implements PortSIP.SIPCallbackEvents.onReceivedRefer
        Me.Invoke(New MethodInvoker(
            Sub()
            End Sub))
        Dim newSessionId As Integer
        Dim replaceSessionId As Integer
        Dim sessionIdx As Integer = findSession(sessionId)
        If sessionIdx = -1 Then
            _sdkLib.rejectRefer(referId)
            Return 0
        End If

        Dim message As String = "Received REFER on line "
        message += sessionIdx.ToString()
        message += ", refer to "
        message += [to]

        Me.Invoke(New MethodInvoker(
            Sub()
            End Sub))

        newSessionId = _sdkLib.acceptRefer(referId, referSipMessage.ToString())
        ' A new session id of zero or less is treated as a failed accept, and the existing call on
        ' the line is left as it was.
        If newSessionId <= 0 Then
            'Refer failure Handling
            message = "Failed to accept REFER on line"

            Me.Invoke(New MethodInvoker(
                Sub()
                End Sub))
            Return 0
        Else
            ' The old session id is read before reset, then the old session is hung up and the
            ' slot cleared before the new id is written. This keeps a single session per slot.
            replaceSessionId = _CallSessions(sessionIdx).getSessionId()
            _sdkLib.hangUp(replaceSessionId)
            _CallSessions(sessionIdx).reset()

            _CallSessions(sessionIdx).setSessionId(newSessionId)

            ' The new session is marked in session and "UP" at once, without waiting for a
            ' progress callback.
            _CallSessions(sessionIdx).setSessionState(True)
            _CallSessions(sessionIdx).wn_set_session_state("UP")


            message = "Accepted the REFER."
            Me.Invoke(New MethodInvoker(
                Sub()
                End Sub))
        End If

        Return 0
    End Function

    Public Function onReceivedRtpPacket(callbackObject As IntPtr, sessionId As Integer, isAudio As Boolean, RTPPacket() As Byte, packetSize As Integer) As Integer Implements SIPCallbackEvents.onReceivedRtpPacket
        Return 0
    End Function

    ''' <summary>
    ''' Tones 0 to 9 keep their digit text from ToString, while 10 to 16 map to *, #, A, B, C, D and
    ''' FLASH; for example, tone 11 becomes "#". Any other value stays as its number.
    ''' </summary>
    Public Function onRecvDtmfTone(callbackIndex As Integer, callbackObject As Integer, sessionId As Integer, tone As Integer) As Integer Implements PortSIP.SIPCallbackEvents.onRecvDtmfTone
        Dim sessionIdx As Integer = findSession(sessionId)
        If sessionIdx = -1 Then
            Return 0
        End If


        Dim strDTMF As [String] = tone.ToString()
        Select Case tone
            Case 10
                strDTMF = "*"
                Exit Select
            Case 11
                strDTMF = "#"
                Exit Select
            Case 12
                strDTMF = "A"
                Exit Select
            Case 13
                strDTMF = "B"
                Exit Select
            Case 14
                strDTMF = "C"
                Exit Select
            Case 15
                strDTMF = "D"
                Exit Select
            Case 16
                strDTMF = "FLASH"
                Exit Select
        End Select

        Dim message As String = "Tom DTMF: "
        message += strDTMF

        Me.Invoke(New MethodInvoker(
            Sub()
            End Sub))
        Return 0
    End Function

    Public Function onRecvInfo(callbackIndex As Integer, callbackObject As Integer, infoMessage As StringBuilder) As Integer Implements PortSIP.SIPCallbackEvents.onRecvInfo
        Me.Invoke(New MethodInvoker(
            Sub()
            End Sub))
        Return 0
    End Function

    Public Function onRecvMessage(callbackIndex As Integer, callbackObject As Integer, sessionId As Integer, mimeType As String, subMimeType As String, messageData() As Byte, messageDataLength As Integer) As Integer Implements PortSIP.SIPCallbackEvents.onRecvMessage
        Return 0
    End Function

    Public Function onRecvOptions(callbackIndex As Integer, callbackObject As Integer, optionsMessage As StringBuilder) As Integer Implements PortSIP.SIPCallbackEvents.onRecvOptions
        Me.Invoke(New MethodInvoker(
            Sub()
            End Sub))
        Return 0
    End Function

    Public Function onRecvOutOfDialogMessage(callbackIndex As Integer, callbackObject As Integer, fromDisplayName As String, from As String, toDisplayName As String, [to] As String, mimeType As String, subMimeType As String, messageData() As Byte, messageDataLength As Integer) As Integer Implements PortSIP.SIPCallbackEvents.onRecvOutOfDialogMessage
        Return 0
    End Function

    Public Function onReferAccepted(callbackIndex As Integer, callbackObject As Integer, sessionId As Integer) As Integer Implements PortSIP.SIPCallbackEvents.onReferAccepted
        Dim sessionIdx As Integer = findSession(sessionId)
        If sessionIdx = -1 Then
            Return 0
        End If

        Dim message As String
        message = "Linha "
        message += sessionIdx.ToString()
        message += ", the REFER was accepted"
        Me.Invoke(New MethodInvoker(
            Sub()
            End Sub))
        Return 0
    End Function

    Public Function onReferRejected(callbackIndex As Integer, callbackObject As Integer, sessionId As Integer, reason As String, code As Integer) As Integer Implements PortSIP.SIPCallbackEvents.onReferRejected
        Dim sessionIdx As Integer = findSession(sessionId)
        If sessionIdx = -1 Then
            Return 0
        End If

        Dim message As String
        message = "Linha "
        message += sessionIdx.ToString()
        message += ", the REFER was rejected"

        Me.Invoke(New MethodInvoker(
            Sub()
            End Sub))
        Return 0
    End Function

    ''' <summary>
    ''' Logs the failure, shows the settings tab, and clears both the login and init flags.
    ''' ComboBoxLines_SelectedIndexChanged and softphone_transferir then refuse to act until they
    ''' are set again.
    ''' </summary>
    Public Function onRegisterFailure(callbackIndex As Integer, callbackObject As Integer, statusText As String, statusCode As Integer, sipMessage As StringBuilder) As Integer Implements PortSIP.SIPCallbackEvents.onRegisterFailure
        Me.Invoke(New MethodInvoker(
        Sub()
            Dim message As String = "Erro de registro"
            Call add_sip_log(message, 0)
        End Sub))
        Me.Invoke(New MethodInvoker(
        Sub()
        End Sub))
        Me.Invoke(New MethodInvoker(
        Sub()
        End Sub))


        Me.Invoke(New MethodInvoker(
            Sub()
                mostrar_abas("configuracoes")
            End Sub))
        _SIPLogined = False
        _SIPInited = False
        Return 0
    End Function

    Public Function onRegisterSuccess(callbackIndex As Integer, callbackObject As Integer, statusText As String, statusCode As Integer, sipMessage As StringBuilder) As Integer Implements PortSIP.SIPCallbackEvents.onRegisterSuccess
        ' The login flag is set before the UI work, so after_register already sees the extension
        ' as logged in.
        _SIPLogined = True
        Me.Invoke(New MethodInvoker(
        Sub()
            Dim message As String = "Ramal " & My.Settings.sip_username & " registrado"
            Call add_sip_log(message, 0)
        End Sub))
        Me.Invoke(New MethodInvoker(
        Sub()
            mdl_softphone_events.after_register()
        End Sub))
        Return 0
    End Function

    Public Function onRemoteHold(callbackIndex As Integer, callbackObject As Integer, sessionId As Integer) As Integer Implements PortSIP.SIPCallbackEvents.onRemoteHold
        Return 0
    End Function

    Public Function onRemoteUnHold(callbackIndex As Integer, callbackObject As Integer, sessionId As Integer, audioCodecNames As String, videoCodecNames As String, existsAudio As Boolean, existsVideo As Boolean) As Integer Implements PortSIP.SIPCallbackEvents.onRemoteUnHold
        Return 0
    End Function

    Public Function onSendingSignaling(callbackIndex As Integer, callbackObject As Integer, sessionId As Integer, signaling As StringBuilder) As Integer Implements PortSIP.SIPCallbackEvents.onSendingSignaling
        Return 0
    End Function

    Public Function onSendMessageFailure(callbackIndex As Integer, callbackObject As Integer, sessionId As Integer, messageId As Integer, reason As String, code As Integer) As Integer Implements PortSIP.SIPCallbackEvents.onSendMessageFailure
        Return 0
    End Function

    Public Function onSendMessageSuccess(callbackIndex As Integer, callbackObject As Integer, sessionId As Integer, messageId As Integer) As Integer Implements PortSIP.SIPCallbackEvents.onSendMessageSuccess
        Return 0
    End Function

    Public Function onSendOutOfDialogMessageFailure(callbackIndex As Integer, callbackObject As Integer, messageId As Integer, fromDisplayName As String, from As String, toDisplayName As String, [to] As String, reason As String, code As Integer) As Integer Implements PortSIP.SIPCallbackEvents.onSendOutOfDialogMessageFailure
        Return 0
    End Function

    Public Function onSendOutOfDialogMessageSuccess(callbackIndex As Integer, callbackObject As Integer, messageId As Integer, fromDisplayName As String, from As String, toDisplayName As String, [to] As String) As Integer Implements PortSIP.SIPCallbackEvents.onSendOutOfDialogMessageSuccess
        Return 0
    End Function

    Public Function onTransferRinging(callbackIndex As Integer, callbackObject As Integer, sessionId As Integer) As Integer Implements PortSIP.SIPCallbackEvents.onTransferRinging
        Dim sessionIdx As Integer = findSession(sessionId)
        If sessionIdx = -1 Then
            Return 0
        End If
        Dim message As String = "Transfer Ringing"
        Me.Invoke(New MethodInvoker(
            Sub()
            End Sub))
        Return 0
    End Function

    Public Function onTransferTrying(callbackIndex As Integer, callbackObject As Integer, sessionId As Integer) As Integer Implements PortSIP.SIPCallbackEvents.onTransferTrying
        Dim sessionIdx As Integer = findSession(sessionId)
        If sessionIdx = -1 Then
            Return 0
        End If

        Dim message As String = "Transfer Trying"
        Me.Invoke(New MethodInvoker(
            Sub()
            End Sub))
        Return 0
    End Function

    ''' <summary>
    ''' The raw callback type is cast to VIDEOSTREAM_CALLBACK_MODE to tell local preview frames from
    ''' remote decoded frames.
    ''' </summary>
    Public Function onVideoRawCallback(callbackObject As IntPtr, sessionId As Integer, callbackType As Integer, width As Integer, height As Integer, data() As Byte, dataLength As Integer) As Integer Implements SIPCallbackEvents.onVideoRawCallback
        Dim type As VIDEOSTREAM_CALLBACK_MODE = CType(callbackType, VIDEOSTREAM_CALLBACK_MODE)
        If type = VIDEOSTREAM_CALLBACK_MODE.VIDEOSTREAM_LOCAL Then
            'Local preview video.
        ElseIf type = VIDEOSTREAM_CALLBACK_MODE.VIDEOSTREAM_REMOTE Then
            'Remote decoded video.
        End If

        Return 0
    End Function

    ''' <summary>
    ''' The notice text starts with the account name reported by the server.
    ''' </summary>
    Public Function onWaitingFaxMessage(callbackIndex As Integer, callbackObject As Integer, messageAccount As String, urgentNewMessageCount As Integer, urgentOldMessageCount As Integer, newMessageCount As Integer, oldMessageCount As Integer) As Integer Implements PortSIP.SIPCallbackEvents.onWaitingFaxMessage
        Dim message As String

        message = messageAccount
        message += " has FAX message."


        Me.Invoke(New MethodInvoker(
            Sub()
            End Sub))

        Return 0
    End Function

    Public Function onWaitingVoiceMessage(callbackIndex As Integer, callbackObject As Integer, messageAccount As String, urgentNewMessageCount As Integer, urgentOldMessageCount As Integer, newMessageCount As Integer, oldMessageCount As Integer) As Integer Implements PortSIP.SIPCallbackEvents.onWaitingVoiceMessage
        Dim message As String
        ' As with fax, the account name starts the voice-message notice.
        message = messageAccount
        message += " has voice message."

        Return 0
    End Function

    ''' <summary>
    ''' Runs whenever the selected line changes, including changes made in code. It holds the line
    ''' being left, resumes or answers the line chosen, and reserves an idle line as "SELECTED".
    ''' </summary>
    Private Sub ComboBoxLines_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxLines.SelectedIndexChanged
        txt_log.Text = "selected index " & ComboBoxLines.SelectedIndex.ToString
        lbl_message.Text = "Linha" & (ComboBoxLines.SelectedIndex + 1).ToString
        lbl_display.Text = ""
        If Not _SIPInited OrElse (My.Settings.sip_register AndAlso Not _SIPLogined) Then
            Try
                ComboBoxLines.SelectedIndex = 0
            Catch ex As Exception

            End Try
            Return
        End If

        ' Selecting the line that is already current does nothing, which is what onInviteFailure
        ' relies on when it selects the resumed line.
        If _CurrentlyLine = ComboBoxLines.SelectedIndex + 1 Then
            Return
        End If

        ' In conference mode only the current-line number moves, so no line is held or resumed by
        ' switching.
        If CALL_CONFERENCE Then
            _CurrentlyLine = ComboBoxLines.SelectedIndex + 1
            Return
        End If

        If _CallSessions(_CurrentlyLine).getSessionState() AndAlso (Not _CallSessions(_CurrentlyLine).getHoldState()) Then
            _sdkLib.hold(_CallSessions(_CurrentlyLine).getSessionId())
            _sdkLib.setRemoteVideoWindow(_CallSessions(_CurrentlyLine).getSessionId(), IntPtr.Zero)
            _CallSessions(_CurrentlyLine).setHoldState(True)
            _CallSessions(_CurrentlyLine).wn_set_session_state("HOLD")
            Dim message As String = "Linha "
            message = message & _CurrentlyLine.ToString() + ": Em espera"
            Call add_sip_log(message, 0)
        End If

        _CurrentlyLine = (ComboBoxLines.SelectedIndex + 1)

        ' The newly chosen line is resumed only if it is in session and marked held, and its
        ' remote video is reattached to the video panel.
        If _CallSessions(_CurrentlyLine).getSessionState() AndAlso _CallSessions(_CurrentlyLine).getHoldState() Then
            unhold_update_call(_CurrentlyLine)
            _sdkLib.setRemoteVideoWindow(_CallSessions(_CurrentlyLine).getSessionId(), frm_video.remoteVideoPanel.Handle)
            _CallSessions(_CurrentlyLine).setHoldState(False)
            _CallSessions(_CurrentlyLine).wn_set_session_state("UP")
            Dim message As String = "Linha "
            message = message & _CurrentlyLine.ToString() + ": Chamada atendida"
            Call add_sip_log(message, 0)
        End If

        ' Choosing a line that is still ringing hides the popup and answers it.
        If _CallSessions(_CurrentlyLine).wn_get_session_state = "INCOMMING" Then
            frm_popup_call.Hide()
            Call softphone_atender(False)
        End If

        ' An idle or already selected line is marked "SELECTED", which reserves it:
        ' onInviteIncoming and seleciona_linha_livre both skip lines in that state.
        If _CallSessions(_CurrentlyLine).wn_get_session_state = "IDLE" Or _CallSessions(_CurrentlyLine).wn_get_session_state = "SELECTED" Then
            _CallSessions(_CurrentlyLine).wn_set_session_state("SELECTED")
        End If

    End Sub

    ''' <summary>
    ''' Clears the display and resets the current line through softphone_limpar.
    ''' </summary>
    Private Sub cmd_clean_Click(sender As Object, e As EventArgs)
        softphone_limpar()

    End Sub

    ''' <summary>
    ''' Starts a call through softphone_chamar with False as its argument.
    ''' </summary>
    Private Sub btn_dial_Click(sender As Object, e As EventArgs)
        softphone_chamar(False)


    End Sub

    ''' <summary>
    ''' Keeps a line that is already reserved; otherwise it selects the first line that passes the
    ''' same free test as onInviteIncoming. It passes i - 1, the same zero-based offset used between
    ''' line numbers and ComboBoxLines indexes.
    ''' </summary>
    Public Sub seleciona_linha_livre()
        If _CallSessions(_CurrentlyLine).wn_get_session_state = "SELECTED" Then
            Return
        End If
        Dim free As Integer
        free = -1

        For i As Integer = LINE_BASE To MAX_LINES

            If Not _CallSessions(i).getSessionState() AndAlso
            (Not _CallSessions(i).getRecvCallState()) AndAlso
            (_CallSessions(i).wn_get_session_state() <> "SELECTED") Then
                softphone_seleciona_linha(i - 1, False)
                Exit For
            End If
        Next
    End Sub

    Public Sub seleciona_linha_em_uso()
        Dim sessions_in_use As String
        Dim session_state As String
        Dim call_session As String()
        sessions_in_use = conta_linhas_em_uso()
        If sessions_in_use = 0 Then Return

        For i As Integer = LINE_BASE To MAX_LINES
            call_session = _CallSessions(i).wn_get_session
            session_state = _CallSessions(i).wn_get_session_state()
            Select Case session_state
                Case "HOLD"
                    softphone_seleciona_linha(i - 1, False)
                    softphone_espera()
                Case "INCOMMING"
                    softphone_seleciona_linha(i - 1, False)
                Case "UP"
                    softphone_seleciona_linha(i - 1, False)
                Case Else

            End Select
        Next
    End Sub

    ''' <summary>
    ''' Stops any sound played through My.Computer.Audio, shows the extension in place of the
    ''' caller, and sets the current line back to "IDLE". The line picker can then reserve it as
    ''' "SELECTED" again.
    ''' </summary>
    Public Sub softphone_limpar()
        My.Computer.Audio.Stop()
        clean_display = False
        lbl_display.Text = ""
        lbl_message.Text = ""
        lbl_message.Text = "Ramal " & clean_caller_id(My.Settings.sip_username, "")
        _CallSessions(_CurrentlyLine).wn_set_session_state("IDLE")


    End Sub

    ''' <summary>
    ''' Opens the transfer dialog modally with its action label set to "Transferir".
    ''' </summary>
    Public Sub softphone_start_transfer()
        frm_transfer.lbl_acao.Text = "Transferir"
        frm_transfer.ShowDialog()
    End Sub

    ''' <summary>
    ''' clean_display is raised before the checks, so it stays set even when the transfer does not
    ''' go ahead.
    ''' </summary>
    Public Sub softphone_transferir(referTo As String)
        clean_display = True
        If Not _SIPInited OrElse (My.Settings.sip_register AndAlso Not _SIPLogined) Then
            Return
        End If

        ' A transfer needs a live session on the current line; with none, nothing is sent.
        If Not _CallSessions(_CurrentlyLine).getSessionState() Then
            Return
        End If
        frm_video.localVideoPanel.Refresh()

        Dim result As Integer
        ' The SDK refer call for the current line's session returns 0 on success. Any other value
        ' is logged as a transfer error for that line.
        result = _sdkLib.refer(_CallSessions(_CurrentlyLine).getSessionId(), referTo)
        If result <> 0 Then

            Dim message As String = "Linha " + _CurrentlyLine.ToString()
            message += ": Erro ao transferir"
            Call add_sip_log(message, 0)
        Else
            Dim message As String = "Linha " + _CurrentlyLine.ToString()
            message += ": Transferindo"
            Call add_sip_log(message, 0)
        End If
    End Sub


End Class
