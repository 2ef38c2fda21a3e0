''' <summary>
''' Reads a session's audio statistics from the softphone SDK, combines the receive and transmit
''' counts into totals, derives a loss percentage and a jitter value, and stores them on the
''' call-session object for the given line.
''' </summary>
Module mdl_estatisticas_chamada
    Sub getCallStats(ByVal session As Integer, ByVal linha As Integer)
        Dim success As Integer

        Dim unused As Integer, rtt As Integer
        Dim rxBytes As Integer, rxPackets As Integer, rxPacketsLost As Integer, rxBitrate As Integer, rxDelay As Integer, rxFractionLost As Integer
        Dim txBytes As Integer, txPackets As Integer, txPacketsLost As Integer, txBitrate As Integer, txDelay As Integer, txFractionLost As Integer
        ' Both positions that receive unused share one variable, so those two outputs are
        ' discarded.
        success = frm_softphone._sdkLib.getAudioStatistics(session, rxBytes, rxPackets, rxPacketsLost, rxFractionLost, rtt,
                                                                        unused, rxDelay, rxBitrate, txBytes, txPackets,
                                                                        txPacketsLost, txFractionLost, unused, txDelay, txBitrate)



        Dim packets As Integer = rxPackets + txPackets
        Dim packetsLost As Integer = rxPacketsLost + txPacketsLost
        Dim percentualPerda As Integer = 0

        If packets > 0 Then
            ' The division yields a Double that is rounded on assignment to Integer, e.g. 3 lost
            ' of 200 gives 1.5, stored as 2.
            percentualPerda = (packetsLost / packets) * 100
        End If

        Dim jitterIn As Integer

        ' Jitter is the larger of the two delays; when neither is positive it keeps its default of
        ' 0.
        If rxDelay > 0 Or txDelay > 0 Then
            If rxDelay > txDelay Then
                jitterIn = rxDelay
            Else
                jitterIn = txDelay
            End If
        End If
        frm_softphone._CallSessions(linha).wn_set_sesstion_stats(jitterIn, rtt, packets, packetsLost, percentualPerda)
    End Sub
End Module
