' Holds the softphone form's shared state and manages the PortSIP library's lifecycle. It applies
' settings for codecs, video resolution, SRTP and audio processing, lists devices, and tears the
' SIP stack down. _CallSessions is indexed by line and scanned from LINE_BASE to MAX_LINES by
' findSession and the teardown routines. _SIPInited and _SIPLogined gate the configuration and
' teardown methods, so they do nothing until the library is initialized. Each teardown runs in the
' same order: reject or hang up every line, reset its session, unregister if logged in, then
' uninitialize and release the callbacks, clearing each flag on the way.
Imports System.Security.Permissions
Imports System.Text
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Header
Imports System.Threading
Imports SOFTPHONE.PortSIP
Imports NAudio.Wave
Imports System.IO.File
Imports Newtonsoft.Json
Imports System.Data.Common

Partial Public Class frm_softphone

    ''' <summary>
    ''' One session object per line, with indices 0 to MAX_LINES because a VB array bound is
    ''' inclusive; findSession maps an SDK session id back to its index here.
    ''' </summary>
    Friend _CallSessions(MAX_LINES) As PortSIP.Session


    Dim SESSION_COUNTER As Double = 0


    Public SF_IS_RINGING As Boolean = False
    Public SF_DIAL_TONE As Boolean = False

    Public FORCE_UNHOLD As Boolean = False

    Friend _SIPInited As Boolean = False
    Friend _SIPLogined As Boolean = False
    ''' <summary>
    ''' Starts at 1, and restartFromServer and deRegisterFromServer put it back to 1 while also
    ''' selecting index 1 in ComboBoxLines, so the two stay in step.
    ''' </summary>
    Friend _CurrentlyLine As Integer = 1
    Friend _sdkLib As PortSIP.PortSIPLib


    ''' <summary>
    ''' Read once when the form is built, so a later change to geral_debug does not reach this field
    ''' unless it is assigned again.
    ''' </summary>
    Public show_log_form As Boolean = My.Settings.geral_debug

    Dim tmr_blink_state_hold As Integer = 0
    Dim tmr_blink_way_hold As Boolean = True
    Dim multi_tenancy As Boolean = False
    Dim multi_tenancy_account_separator As String = "$"


    Dim img_line_blink_state_incoming As Boolean = False


    Public main_panel_mode As String = "keypad"

    Dim FRM_MAX_WIDTH As Integer = 300
    Dim FRM_MAX_HEIGH As Integer = 537
    ''' <summary>
    ''' Read from the default frm_popup_call instance once, at construction, so later resizing of
    ''' that form is not reflected here.
    ''' </summary>
    Dim FRM_POPUP_HEIGH As Integer = frm_popup_call.Height
    Dim FRM_POPUP_WIDTH As Integer = frm_popup_call.Width

    Dim clean_display = False

    Dim CALL_CONFERENCE As Boolean = False





    Public list_speaker_devices As New Generic.List(Of String)
    Public list_mic_devices As New Generic.List(Of String)
    Public list_camera_devices As New Generic.List(Of String)
    Public list_ring_device As New Generic.List(Of String)
    Public total_speaker_devices As Integer = 0
    Public total_mic_devices As Integer = 0

    Public show_change_hardware_form As Boolean = False

    Public is_reconrding_call As Boolean = False


    Public APP_NAME As String = "Mivetro Softphone"
    Public APP_SIP_UA As String = "MIVETRO-SF V1.0"
    Public APP_DND As Boolean = False
    Public APP_AUTO_ANSWER As Boolean = False
    Public APP_CFW As String = ""
    Dim APP_ANSWER_VIDEO As Boolean = True
    Dim APP_VIDEO_CALL As Boolean = True
    Dim APP_MUTE_MIC As Boolean = False
    Dim callCounter As Double = 0

    ''' <summary>
    ''' The reader is opened by a field initializer, so if Ring.wav is missing from the base
    ''' directory, WaveFileReader throws while the form is being created; update_ring_file later
    ''' swaps this path and reader.
    ''' </summary>
    Public ring_file_path As String = System.AppDomain.CurrentDomain.BaseDirectory + "Ring.wav"
    Public ring_file As New WaveFileReader(ring_file_path)
    Public ring_sound As New WaveOut


    Public delay_sf_update_contatos As Integer = 0


    Public APP_AUDIO_MODE As String = "Headset"

    Public UA_expected As String = "MivetroPBX"
    Public UA_error As Integer = 0


    Public is_adding_call As Boolean = False
    Public is_sending_dtmf As Boolean = False
    Public is_tranfering As Boolean = False
    Public is_config_contact As Boolean = False
    Public is_contatc_list As Boolean = False

    Public is_history As Boolean = False

    Public full_activate As Boolean = False

    Public timer_conference_loops As Integer = 0

    Public sleep_befor_register_push As Integer = 0
    Public sent_register_push As Boolean = False


    ''' <summary>
    ''' True while startup is still running; NewArgumentsReceived uses it to park a number in
    ''' dial_after_init instead of dialing at once.
    ''' </summary>
    Public init_status As Boolean = True
    Public dial_after_init As String = ""
    Public loop_startup As Integer = 0


    Public update_checked As Boolean = False

    Public redial_history As String = ""

    Public status_agente As Integer = ag_status.OFFLINE
    Public last_update_status_agente As DateTime = DateTime.Now

    Public motivo_pausa As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub


    Public Sub NewArgumentsReceived(args As String())

        Me.WindowState = FormWindowState.Normal
        Me.ShowInTaskbar = True

        For Each cmdLine As String In args

            cmdLine = cmdLine.Trim

            If cmdLine.StartsWith("l5://", StringComparison.Ordinal) Then
                Try
                    lbl_message.Text = ""
                    Dim phone As String = cmdLine.Replace("l5://", "")
                    phone = phone.Replace("/", "")
                    Console.WriteLine("chamar:" & phone)

                    ' Once startup is done, the number goes on the display and softphone_chamar
                    ' dials it; before that only one number is kept, so a later argument
                    ' overwrites an earlier parked one.
                    If init_status = False Then
                        lbl_display.Text = phone
                        softphone_chamar(False)
                    Else
                        dial_after_init = phone
                    End If

                Catch ex As Exception
                    ' The failure is logged and the loop moves on to the next argument rather than
                    ' aborting.
                    writeExeption(ex)
                End Try

            End If

            If cmdLine.StartsWith("tel:", StringComparison.Ordinal) Then
                Try
                    lbl_message.Text = ""
                    Dim phone As String = cmdLine.Replace("tel:", "")
                    phone = phone.Replace("/", "")
                    Console.WriteLine("chamar:" & phone)

                    If init_status = False Then
                        lbl_display.Text = phone
                        softphone_chamar(False)
                    Else
                        dial_after_init = phone
                    End If

                Catch ex As Exception
                    writeExeption(ex)
                End Try

            End If

            If cmdLine.StartsWith("sip:", StringComparison.Ordinal) Then
                Try
                    lbl_message.Text = ""
                    Dim phone As String = cmdLine.Replace("sip:", "")
                    phone = phone.Replace("/", "")
                    Console.WriteLine("chamar:" & phone)

                    If init_status = False Then
                        lbl_display.Text = phone
                        softphone_chamar(False)
                    Else
                        dial_after_init = phone
                    End If


                Catch ex As Exception
                    writeExeption(ex)
                End Try

            End If
            Console.WriteLine("Argumento:" & cmdLine)

        Next

    End Sub

    Public Sub botoes_windows_mouse_enter(sender As Object, e As EventArgs) Handles img_minimizar.MouseEnter, img_sair.MouseEnter
        ' DirectCast throws unless the sender is a PictureBox, which holds for the two controls
        ' listed in Handles.
        Dim c As Control = DirectCast(sender, PictureBox)
        c.BackColor = Color.Gainsboro
    End Sub

    Public Sub botoes_windows_mouse_leave(sender As Object, e As EventArgs) Handles img_minimizar.MouseLeave, img_sair.MouseLeave
        Dim c As Control = DirectCast(sender, PictureBox)
        c.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Picks the ring tone: the configured file if the setting is non-blank and the file exists,
    ''' otherwise Ring.wav in the application folder.
    ''' </summary>
    Public Sub update_ring_file()
        If My.Settings.tom_chamada.Trim <> "" Then
            ' The blank test trims the setting, but the existence check and the stored path use
            ' the untrimmed value.
            If My.Computer.FileSystem.FileExists(My.Settings.tom_chamada) Then
                ring_file_path = My.Settings.tom_chamada

            Else
                ring_file_path = System.AppDomain.CurrentDomain.BaseDirectory + "Ring.wav"

            End If

        Else
            ring_file_path = System.AppDomain.CurrentDomain.BaseDirectory + "Ring.wav"

        End If

        ' The previous reader is disposed before the new one is opened, so its file handle is
        ' released.
        If ring_file IsNot Nothing Then ring_file.Dispose()
        ring_file = New WaveFileReader(ring_file_path)
    End Sub

    Private Function findSession(ByVal sessionId As Integer) As Integer

        findSession = -1
        ' Only slots 1 and 2 are searched, so slot 0 of _CallSessions is never used by the loops
        ' here. When no slot holds sessionId, -1 is returned.
        For i = LINE_BASE To MAX_LINES
            ' The first matching line wins; callers must test for -1 before using the result as an
            ' index into _CallSessions.
            If _CallSessions(i).getSessionId() = sessionId Then
                findSession = i
                Exit For
            End If
        Next i
    End Function

    Private Sub InitDefaultAudioCodecs()
        If Not _SIPInited Then
            Exit Sub
        End If

        ' The list is cleared first, so repeated calls do not pile up duplicate codecs; DTMF is
        ' added last, as in UpdateAudioCodecs.
        _sdkLib.clearAudioCodec()
        'You can call addAudioCodec to add the codec that you want
        _sdkLib.addAudioCodec(PortSIP.AUDIOCODEC_TYPE.AUDIOCODEC_PCMU)
        _sdkLib.addAudioCodec(PortSIP.AUDIOCODEC_TYPE.AUDIOCODEC_PCMA)
        _sdkLib.addAudioCodec(PortSIP.AUDIOCODEC_TYPE.AUDIOCODEC_G729)
        _sdkLib.addAudioCodec(PortSIP.AUDIOCODEC_TYPE.AUDIOCODEC_DTMF)

        Return
    End Sub
    '***********************************************************
    Friend Sub SetVideoResolution()

        If Not _SIPInited Then
            Exit Sub
        End If

        ' 352x288 is only the starting value, because every branch below overwrites it; an
        ' unrecognised or empty setting ends up at 320x240, the same as "QVGA", and "XVGA", for
        ' example, gives 1024x768.
        Dim videoWidth As Integer = 352
        Dim videoHeight As Integer = 288
        Select Case My.Settings.video_resolution
            Case "QCIF"
                videoWidth = 176
                videoHeight = 144
            Case "CIF"
                videoWidth = 352
                videoHeight = 288
            Case "VGA"
                videoWidth = 640
                videoHeight = 480
            Case "SVGA"
                videoWidth = 800
                videoHeight = 600
            Case "XVGA"
                videoWidth = 1024
                videoHeight = 768
            Case "720P"
                videoWidth = 1280
                videoHeight = 720
            Case "QVGA"
                videoWidth = 320
                videoHeight = 240
            Case Else
                videoWidth = 320
                videoHeight = 240
        End Select
        _sdkLib.setVideoResolution(videoWidth, videoHeight)
    End Sub

    Private Sub SetSRTPType()
        If Not _SIPInited Then
            Exit Sub
        End If

        Dim SRTPType As PortSIP.SRTP_POLICY = PortSIP.SRTP_POLICY.SRTP_POLICY_NONE

        ' Any value other than the three names, including an empty one, falls back to no SRTP.
        Select Case My.Settings.sip_srtp
            Case Is = "None"
                SRTPType = PortSIP.SRTP_POLICY.SRTP_POLICY_NONE
            Case Is = "Prefer"
                SRTPType = PortSIP.SRTP_POLICY.SRTP_POLICY_PREFER
            Case Is = "Force"
                SRTPType = PortSIP.SRTP_POLICY.SRTP_POLICY_FORCE
            Case Else
                SRTPType = PortSIP.SRTP_POLICY.SRTP_POLICY_NONE
        End Select

        _sdkLib.setSrtpPolicy(SRTPType, True)
        Return
    End Sub
    Private Function getLocalIP() As String
        ' The builder is pre-sized to 64 characters to act as the output buffer the SDK fills,
        ' matching the 64 passed as its size.
        Dim localIP As New StringBuilder()
        localIP.Length = 64

        Dim i As Integer
        Dim totalNIC As Integer = _sdkLib.getNICNums()

        For i = 0 To totalNIC - 1
            _sdkLib.getLocalIpAddress(i, localIP, 64)
            ' Stops at the first address with no colon, that is the first IPv4 address; if every
            ' address has a colon, the last one read is returned, and with no NICs the buffer is
            ' returned without the SDK writing to it.
            If localIP.ToString().IndexOf(":") = -1 Then
                Exit For
            End If
        Next i

        Return localIP.ToString()
    End Function

    Friend Sub restartFromServer()
        _SIPInited = False
        _SIPLogined = False
        _CurrentlyLine = 1

        Try
            ' The Catch swallows the failure when the combo box has fewer than two items.
            ComboBoxLines.SelectedIndex = 1
        Catch ex As Exception

        End Try

        startup_softphone()

    End Sub

    Friend Sub deRegisterFromServer()

        If Not _SIPInited Then
            Exit Sub
        End If

        For i = LINE_BASE To MAX_LINES
            ' A line still ringing in is refused with SIP 486 Busy Here, an established session is
            ' hung up, and every slot is reset whatever its state.
            If _CallSessions(i).getRecvCallState() = True Then
                _sdkLib.rejectCall(_CallSessions(i).getSessionId(), 486)
            ElseIf _CallSessions(i).getSessionState() = True Then
                _sdkLib.hangUp(_CallSessions(i).getSessionId())
            End If

            _CallSessions(i).reset()
        Next i

        If _SIPLogined Then
            ' Here the user is removed before unregistering, while unregister_sofphone does the
            ' reverse.
            _sdkLib.removeUser()
            _sdkLib.unRegisterServer()
            _SIPLogined = False
        End If

        ' Always true at this point because of the early exit; clearing _SIPInited makes the gated
        ' methods no-ops until the next init.
        If _SIPInited Then
            _sdkLib.unInitialize()
            _sdkLib.releaseCallbackHandlers()
            _SIPInited = False
        End If

        Try
            ComboBoxLines.SelectedIndex = 1
        Catch ex As Exception

        End Try

        _CurrentlyLine = 1
    End Sub

    ''' <summary>
    ''' Rebuilds the four device lists and pushes them to the settings forms and the audio panel; it
    ''' does not check _SIPInited, and loadDevices is the gated entry point.
    ''' </summary>
    Public sub update_device_list ()


        list_camera_devices.Clear
        list_mic_devices.Clear
        list_speaker_devices.Clear
        list_ring_device.Clear

        ' The default entry sits at index 0, so an SDK device index i appears at list index i + 1
        ' whenever every name lookup succeeds.
        list_speaker_devices.Add("Padrão do sistema")

        Dim playout_devices As Integer = _sdkLib.getNumOfPlayoutDevices()
        ' Counts every SDK device, including those whose name lookup fails; for example, 2 devices
        ' with one failed lookup give a total of 2 but only one named entry after the default.
        total_speaker_devices = playout_devices

        For i = 0 To playout_devices - 1

            Dim playout_name As New System.Text.StringBuilder()
            playout_name.Length = 256
            If _sdkLib.getPlayoutDeviceName(i,playout_name,256) = 0 Then
                    list_speaker_devices.Add(playout_name.ToString) 
            End If
            playout_name = Nothing

        Next
        list_mic_devices.Add("Padrão do sistema")

        Dim stream_devices As Integer = _sdkLib.getNumOfRecordingDevices
        total_mic_devices = stream_devices

            For i = 0 To stream_devices - 1

                Dim mic_name As New System.Text.StringBuilder()
                mic_name.Length = 256
                If _sdkLib.getRecordingDeviceName(i,mic_name,256) = 0 Then
                    list_mic_devices.Add(mic_name.ToString)
                End If
                mic_name = Nothing

            Next

        Dim video_devices As Integer = _sdkLib.getNumOfVideoCaptureDevices()

        For i2 = 0 To video_devices - 1

            Dim camera_name As New System.Text.StringBuilder()
            camera_name.Length = 256
            Dim uniqueid As New System.Text.StringBuilder()
            uniqueid.Length = 256
            If _sdkLib.getVideoCaptureDeviceName(i2,camera_name,256,uniqueid,256) = 0 Then
                    ' Cameras are stored by their unique id, not by the display name read
                    ' alongside it.
                    list_camera_devices.Add(uniqueid.ToString)
            End If
            camera_name = nothing
            uniqueid = nothing

        Next

       
        Try


            ' Ring devices come from NAudio's WaveOut enumeration and have no default entry, so a
            ' list index equals the WaveOut device number.
            For i As Integer = 0 To (NAudio.Wave.WaveOut.DeviceCount - 1)
                list_ring_device.Add(NAudio.Wave.WaveOut.GetCapabilities(i).ProductName)
            Next i
        Catch dex As Exception
            writeExeption(dex)
        End Try
        


        frm_basic_settings.update_audio_devices()
        frm_settings.update_audio_devices()

        frm_audio_mode.update_audio_devices()


        update_panel_audio_devices()
    End Sub

    Private Sub loadDevices()
        'Set audio devices 
        If Not _SIPInited Then
            Exit Sub
        End If


        update_device_list()
        ' The hardware monitor timer is only enabled after the first successful device refresh.
        tmr_hardware_monitor.Enabled = True

    End Sub


    ''' <summary>
    ''' Builds the codec list from the per-codec settings in a fixed order; DTMF is always appended,
    ''' so with every setting off the list holds DTMF alone.
    ''' </summary>
    Private Sub UpdateAudioCodecs()
        ' Add the codec that you want only
        If Not _SIPInited Then
            Exit Sub
        End If


        _sdkLib.clearAudioCodec()

        If My.Settings.audiocodec_pcmu Then
            _sdkLib.addAudioCodec(PortSIP.AUDIOCODEC_TYPE.AUDIOCODEC_PCMU)
        End If

        If My.Settings.audiocodec_pcma Then
            _sdkLib.addAudioCodec(PortSIP.AUDIOCODEC_TYPE.AUDIOCODEC_PCMA)
        End If

        If My.Settings.audiocodec_g729 Then
            _sdkLib.addAudioCodec(PortSIP.AUDIOCODEC_TYPE.AUDIOCODEC_G729)
        End If

        If My.Settings.audiocodec_ilbc Then
            _sdkLib.addAudioCodec(PortSIP.AUDIOCODEC_TYPE.AUDIOCODEC_ILBC)
        End If

        If My.Settings.audiocodec_gsm Then
            _sdkLib.addAudioCodec(PortSIP.AUDIOCODEC_TYPE.AUDIOCODEC_GSM)
        End If

        If My.Settings.audiocodec_amr Then
            _sdkLib.addAudioCodec(PortSIP.AUDIOCODEC_TYPE.AUDIOCODEC_AMR)
        End If

        If My.Settings.audiocodec_g722 Then
            _sdkLib.addAudioCodec(PortSIP.AUDIOCODEC_TYPE.AUDIOCODEC_G722)
        End If

        If My.Settings.audiocodec_speex Then
            _sdkLib.addAudioCodec(PortSIP.AUDIOCODEC_TYPE.AUDIOCODEC_SPEEX)
        End If

        If My.Settings.audiocodec_g7221 Then
            _sdkLib.addAudioCodec(PortSIP.AUDIOCODEC_TYPE.AUDIOCODEC_G7221)
        End If

        If My.Settings.audiocodec_opus Then
            _sdkLib.addAudioCodec(PortSIP.AUDIOCODEC_TYPE.AUDIOCODEC_OPUS)
        End If

        _sdkLib.addAudioCodec(PortSIP.AUDIOCODEC_TYPE.AUDIOCODEC_DTMF)

    End Sub

    Private Sub UpdateVideoCodecs()
        If Not _SIPInited Then
            Exit Sub
        End If

        _sdkLib.clearVideoCodec()

    End Sub

    ''' <summary>
    ''' Reads settings only and makes no SDK calls, so it can run before init; it returns False at
    ''' the first blank value, and a port of 0 counts as unset.
    ''' </summary>
    Public Function check_init_settings() As Boolean

        If My.Settings.sip_password = "" Then
            Return False
        End If

        If My.Settings.sip_port = 0 Then
            Return False
        End If

        If My.Settings.sip_server = "" Then
            Return False
        End If

        If My.Settings.sip_username = "" Then
            Return False
        End If

        If My.Settings.sip_transport_type = "" Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Applies each audio-processing setting as an on/off choice; enabled noise suppression uses
    ''' the very-high mode, and the audio_cgn setting drives CNG.
    ''' </summary>
    Public Sub call_settings()
        If Not _SIPInited Then
            Exit Sub
        End If

        If My.Settings.audio_aec Then
            _sdkLib.enableAEC(PortSIP.EC_MODES.EC_DEFAULT)

        Else
            _sdkLib.enableAEC(PortSIP.EC_MODES.EC_NONE)

        End If
        If My.Settings.audio_vad Then
            _sdkLib.enableVAD(True)

        Else
            _sdkLib.enableVAD(False)

        End If
        If My.Settings.audio_cgn Then
            _sdkLib.enableCNG(True)

        Else
            _sdkLib.enableCNG(False)

        End If
        If My.Settings.audio_agc Then
            _sdkLib.enableAGC(PortSIP.AGC_MODES.AGC_DEFAULT)

        Else
            _sdkLib.enableAGC(PortSIP.AGC_MODES.AGC_NONE)

        End If
        If My.Settings.audio_ans Then
            _sdkLib.enableANS(PortSIP.NS_MODES.NS_VERY_HIGH_SUPPRESSION)

        Else
            _sdkLib.enableANS(PortSIP.NS_MODES.NS_NONE)

        End If

            ' Do-not-disturb comes from the APP_DND field, not from My.Settings, so the field must
            ' be set before this call.
            _sdkLib.setDoNotDisturb (APP_DND)
    End Sub

    ''' <summary>
    ''' Returns False only when the SDK was not initialized, and True after a full teardown.
    ''' </summary>
    Public Function unregister_sofphone() As Boolean

        If Not _SIPInited Then

            Return False
        End If

        For i = LINE_BASE To MAX_LINES
            If _CallSessions(i).getRecvCallState() = True Then
                _sdkLib.rejectCall(_CallSessions(i).getSessionId(), 486)
            ElseIf _CallSessions(i).getSessionState() = True Then
                _sdkLib.hangUp(_CallSessions(i).getSessionId())
            End If

            _CallSessions(i).reset()
        Next i

        If _SIPLogined Then
            ' An Expires: 0 header is added to REGISTER messages, which in SIP asks the registrar
            ' to drop the binding instead of refreshing it.
            _sdkLib.addSipMessageHeader(-1, "REGISTER", 3, "Expires", "0")
            Dim ret As Integer = _sdkLib.unRegisterServer()
            ' Blocks the calling thread for half a second after unregistering, before the user is
            ' removed and the library is uninitialized.
            Thread.Sleep(500)
            Console.WriteLine("unregister retur -> " & ret.ToString)
            _SIPLogined = False
            _sdkLib.removeUser()

        End If

        If _SIPInited Then
            _sdkLib.unInitialize()
            _sdkLib.releaseCallbackHandlers()
            _SIPInited = False
        End If


        Return True
    End Function
    ''' <summary>
    ''' Runs the same teardown as deRegisterFromServer but leaves ComboBoxLines and _CurrentlyLine
    ''' unchanged.
    ''' </summary>
    Public Sub unregister_sip()

        If Not _SIPInited Then
            Exit Sub
        End If

        For i = LINE_BASE To MAX_LINES
            If _CallSessions(i).getRecvCallState() = True Then
                _sdkLib.rejectCall(_CallSessions(i).getSessionId(), 486)
            ElseIf _CallSessions(i).getSessionState() = True Then
                _sdkLib.hangUp(_CallSessions(i).getSessionId())
            End If

            _CallSessions(i).reset()
        Next i

        If _SIPLogined Then
            _sdkLib.removeUser()
            _sdkLib.unRegisterServer()
            _SIPLogined = False
        End If

        If _SIPInited Then
            _sdkLib.unInitialize()
            _sdkLib.releaseCallbackHandlers()
            _SIPInited = False
        End If

    End Sub



End Class
