''' <summary>
''' Reacts to call events by updating the default frm_softphone instance and telling the CTI side
''' through open_cti_url. The event names passed are "receber", "efetuar", "atender", "desligar" and
''' "perder". Answering an incoming call, and connect_call, start call and screen recording;
''' on_hangup stops the ring and both recordings. after_register shows the extension and dials any
''' number queued before registration finished.
''' </summary>
Module mdl_softphone_events

    ' Logica de Softphone
    Public Sub softphone_fake_call(numero As String)
        frm_softphone.lbl_chamando_numero.Text = numero
        frm_softphone.pnl_chamando.BringToFront()
        ' Moving the panel to the top-left after BringToFront lets it cover the form while the
        ' number is shown.
        frm_softphone.pnl_chamando.Top = 0
        frm_softphone.pnl_chamando.Left = 0
    End Sub
    Public Sub after_register()
        ' SIPUA_USERNAME
        frm_softphone.lbl_ramal.Text = My.Settings.sip_username
        frm_softphone.init_status = False
        ' A number requested before registration finished is dialed now. Clearing it first keeps a
        ' later after_register from dialing it again, and DoEvents lets the display repaint before
        ' the call starts.
        If frm_softphone.dial_after_init <> "" Then
            frm_softphone.loop_startup = 0
            frm_softphone.lbl_display.Text = frm_softphone.dial_after_init
            frm_softphone.dial_after_init = ""
            Application.DoEvents()
            frm_softphone.softphone_chamar(False)
        End If
        add_sip_log("Pronto", 0)
    End Sub

    Public Sub incoming_answer()

        frm_softphone.stop_ring_phone()
        ' Pending UI messages are processed here, so the ring has stopped before recording starts.
        Application.DoEvents()

        frm_softphone.start_stop_recording_call(True)
        mdl_record_screen.start_stop_record_scrren(True)
        open_cti_url("atender")
    End Sub
    Public Sub outgoing_answer()

    End Sub
    Public Sub on_hangup()
        Console.WriteLine("on hangup")

        frm_softphone.stop_ring_phone()
        frm_softphone.start_stop_recording_call(False)
        mdl_record_screen.start_stop_record_scrren(False)

        open_cti_url("desligar")
    End Sub
    Public Sub incoming_start_ring()
        open_cti_url("receber")

    End Sub
    Public Sub outgoing_start()

        open_cti_url("efetuar")

    End Sub
    Public Sub outgoing_start_ring()

    End Sub
    Public Sub incoming_missed()
        add_sip_log("incoming missed", 3)
        open_cti_url("perder")
    End Sub
    Public Sub connect_call()
        frm_softphone.start_stop_recording_call(True)
        mdl_record_screen.start_stop_record_scrren(True)

    End Sub
    Public Sub session_progress()

    End Sub

End Module
