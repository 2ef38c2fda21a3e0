Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "17.3.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)

#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region

        Public Shared ReadOnly Property [Default]() As MySettings
            Get

#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property sip_username() As String
            Get
                Return CType(Me("sip_username"),String)
            End Get
            Set
                Me("sip_username") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property sip_display_name() As String
            Get
                Return CType(Me("sip_display_name"),String)
            End Get
            Set
                Me("sip_display_name") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property sip_auth_name() As String
            Get
                Return CType(Me("sip_auth_name"),String)
            End Get
            Set
                Me("sip_auth_name") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property sip_password() As String
            Get
                Return CType(Me("sip_password"),String)
            End Get
            Set
                Me("sip_password") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property sip_domain() As String
            Get
                Return CType(Me("sip_domain"),String)
            End Get
            Set
                Me("sip_domain") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property sip_server() As String
            Get
                Return CType(Me("sip_server"),String)
            End Get
            Set
                Me("sip_server") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("5060")>  _
        Public Property sip_port() As Integer
            Get
                Return CType(Me("sip_port"),Integer)
            End Get
            Set
                Me("sip_port") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property stun_server() As String
            Get
                Return CType(Me("stun_server"),String)
            End Get
            Set
                Me("stun_server") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property stun_port() As Integer
            Get
                Return CType(Me("stun_port"),Integer)
            End Get
            Set
                Me("stun_port") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("UDP")>  _
        Public Property sip_transport_type() As String
            Get
                Return CType(Me("sip_transport_type"),String)
            End Get
            Set
                Me("sip_transport_type") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property audio_device_mic() As Integer
            Get
                Return CType(Me("audio_device_mic"),Integer)
            End Get
            Set
                Me("audio_device_mic") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property audio_device_speaker() As Integer
            Get
                Return CType(Me("audio_device_speaker"),Integer)
            End Get
            Set
                Me("audio_device_speaker") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property video_device_camera() As Integer
            Get
                Return CType(Me("video_device_camera"),Integer)
            End Get
            Set
                Me("video_device_camera") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property audiocodec_pcmu() As Boolean
            Get
                Return CType(Me("audiocodec_pcmu"),Boolean)
            End Get
            Set
                Me("audiocodec_pcmu") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property audiocodec_pcma() As Boolean
            Get
                Return CType(Me("audiocodec_pcma"),Boolean)
            End Get
            Set
                Me("audiocodec_pcma") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property audiocodec_g729() As Boolean
            Get
                Return CType(Me("audiocodec_g729"),Boolean)
            End Get
            Set
                Me("audiocodec_g729") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property audiocodec_opus() As Boolean
            Get
                Return CType(Me("audiocodec_opus"),Boolean)
            End Get
            Set
                Me("audiocodec_opus") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property audiocodec_ilbc() As Boolean
            Get
                Return CType(Me("audiocodec_ilbc"),Boolean)
            End Get
            Set
                Me("audiocodec_ilbc") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property audiocodec_gsm() As Boolean
            Get
                Return CType(Me("audiocodec_gsm"),Boolean)
            End Get
            Set
                Me("audiocodec_gsm") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property audiocodec_arm() As Boolean
            Get
                Return CType(Me("audiocodec_arm"),Boolean)
            End Get
            Set
                Me("audiocodec_arm") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property audiocodec_g722() As Boolean
            Get
                Return CType(Me("audiocodec_g722"),Boolean)
            End Get
            Set
                Me("audiocodec_g722") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property audiocodec_g7221() As Boolean
            Get
                Return CType(Me("audiocodec_g7221"),Boolean)
            End Get
            Set
                Me("audiocodec_g7221") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property audiocodec_speex() As Boolean
            Get
                Return CType(Me("audiocodec_speex"),Boolean)
            End Get
            Set
                Me("audiocodec_speex") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property videocodec_h263() As Boolean
            Get
                Return CType(Me("videocodec_h263"),Boolean)
            End Get
            Set
                Me("videocodec_h263") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property videocodec_h2631998() As Boolean
            Get
                Return CType(Me("videocodec_h2631998"),Boolean)
            End Get
            Set
                Me("videocodec_h2631998") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property videocodec_h264() As Boolean
            Get
                Return CType(Me("videocodec_h264"),Boolean)
            End Get
            Set
                Me("videocodec_h264") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property videocodec_vp8() As Boolean
            Get
                Return CType(Me("videocodec_vp8"),Boolean)
            End Get
            Set
                Me("videocodec_vp8") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property audiocodec_amr() As Boolean
            Get
                Return CType(Me("audiocodec_amr"),Boolean)
            End Get
            Set
                Me("audiocodec_amr") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property sip_register() As Boolean
            Get
                Return CType(Me("sip_register"),Boolean)
            End Get
            Set
                Me("sip_register") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property sip_srtp() As String
            Get
                Return CType(Me("sip_srtp"),String)
            End Get
            Set
                Me("sip_srtp") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property enable_video_calls() As Boolean
            Get
                Return CType(Me("enable_video_calls"),Boolean)
            End Get
            Set
                Me("enable_video_calls") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property video_resolution() As String
            Get
                Return CType(Me("video_resolution"),String)
            End Get
            Set
                Me("video_resolution") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property audio_aec() As Boolean
            Get
                Return CType(Me("audio_aec"),Boolean)
            End Get
            Set
                Me("audio_aec") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property audio_vad() As Boolean
            Get
                Return CType(Me("audio_vad"),Boolean)
            End Get
            Set
                Me("audio_vad") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property audio_agc() As Boolean
            Get
                Return CType(Me("audio_agc"),Boolean)
            End Get
            Set
                Me("audio_agc") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property audio_cgn() As Boolean
            Get
                Return CType(Me("audio_cgn"),Boolean)
            End Get
            Set
                Me("audio_cgn") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property audio_ans() As Boolean
            Get
                Return CType(Me("audio_ans"),Boolean)
            End Get
            Set
                Me("audio_ans") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property disable_dsp() As Boolean
            Get
                Return CType(Me("disable_dsp"),Boolean)
            End Get
            Set
                Me("disable_dsp") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property auto_answer_video() As Boolean
            Get
                Return CType(Me("auto_answer_video"),Boolean)
            End Get
            Set
                Me("auto_answer_video") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property record_screen() As Boolean
            Get
                Return CType(Me("record_screen"),Boolean)
            End Get
            Set
                Me("record_screen") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property record_call() As Boolean
            Get
                Return CType(Me("record_call"),Boolean)
            End Get
            Set
                Me("record_call") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property record_screen_path() As String
            Get
                Return CType(Me("record_screen_path"),String)
            End Get
            Set
                Me("record_screen_path") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property record_call_path() As String
            Get
                Return CType(Me("record_call_path"),String)
            End Get
            Set
                Me("record_call_path") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property callbox_ws() As String
            Get
                Return CType(Me("callbox_ws"),String)
            End Get
            Set
                Me("callbox_ws") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property callbox_ws_key() As String
            Get
                Return CType(Me("callbox_ws_key"),String)
            End Get
            Set
                Me("callbox_ws_key") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("10")>  _
        Public Property record_quality() As String
            Get
                Return CType(Me("record_quality"),String)
            End Get
            Set
                Me("record_quality") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property cti_softphone() As Boolean
            Get
                Return CType(Me("cti_softphone"),Boolean)
            End Get
            Set
                Me("cti_softphone") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ldap_enable() As Boolean
            Get
                Return CType(Me("ldap_enable"),Boolean)
            End Get
            Set
                Me("ldap_enable") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ldap_sip_settings() As Boolean
            Get
                Return CType(Me("ldap_sip_settings"),Boolean)
            End Get
            Set
                Me("ldap_sip_settings") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ldap_sip_settings_field() As String
            Get
                Return CType(Me("ldap_sip_settings_field"),String)
            End Get
            Set
                Me("ldap_sip_settings_field") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ldap_agent_settings() As Boolean
            Get
                Return CType(Me("ldap_agent_settings"),Boolean)
            End Get
            Set
                Me("ldap_agent_settings") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ldap_agent_auto_login() As Boolean
            Get
                Return CType(Me("ldap_agent_auto_login"),Boolean)
            End Get
            Set
                Me("ldap_agent_auto_login") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ldap_agent_settings_field() As String
            Get
                Return CType(Me("ldap_agent_settings_field"),String)
            End Get
            Set
                Me("ldap_agent_settings_field") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property app_aways_on_top() As Boolean
            Get
                Return CType(Me("app_aways_on_top"),Boolean)
            End Get
            Set
                Me("app_aways_on_top") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property geral_debug() As Boolean
            Get
                Return CType(Me("geral_debug"),Boolean)
            End Get
            Set
                Me("geral_debug") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("48")>  _
        Public Property video_record_bit_rate() As Integer
            Get
                Return CType(Me("video_record_bit_rate"),Integer)
            End Get
            Set
                Me("video_record_bit_rate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("MP4")>  _
        Public Property video_record_format() As String
            Get
                Return CType(Me("video_record_format"),String)
            End Get
            Set
                Me("video_record_format") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100")>  _
        Public Property video_record_size() As Integer
            Get
                Return CType(Me("video_record_size"),Integer)
            End Get
            Set
                Me("video_record_size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property transfer_video_host() As String
            Get
                Return CType(Me("transfer_video_host"),String)
            End Get
            Set
                Me("transfer_video_host") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property transfer_video_user() As String
            Get
                Return CType(Me("transfer_video_user"),String)
            End Get
            Set
                Me("transfer_video_user") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property transfer_video_pass() As String
            Get
                Return CType(Me("transfer_video_pass"),String)
            End Get
            Set
                Me("transfer_video_pass") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property transfer_video_detino() As String
            Get
                Return CType(Me("transfer_video_detino"),String)
            End Get
            Set
                Me("transfer_video_detino") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property callcenter_ldap_grupos() As String
            Get
                Return CType(Me("callcenter_ldap_grupos"),String)
            End Get
            Set
                Me("callcenter_ldap_grupos") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property callcenter_lista_pausas() As String
            Get
                Return CType(Me("callcenter_lista_pausas"),String)
            End Get
            Set
                Me("callcenter_lista_pausas") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property call_auto_answer() As Boolean
            Get
                Return CType(Me("call_auto_answer"),Boolean)
            End Get
            Set
                Me("call_auto_answer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("3")>  _
        Public Property app_debug_level() As Integer
            Get
                Return CType(Me("app_debug_level"),Integer)
            End Get
            Set
                Me("app_debug_level") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("467")>  _
        Public Property app_sf_size() As Integer
            Get
                Return CType(Me("app_sf_size"),Integer)
            End Get
            Set
                Me("app_sf_size") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property call_history_1() As String
            Get
                Return CType(Me("call_history_1"),String)
            End Get
            Set
                Me("call_history_1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property call_history_2() As String
            Get
                Return CType(Me("call_history_2"),String)
            End Get
            Set
                Me("call_history_2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property call_history_3() As String
            Get
                Return CType(Me("call_history_3"),String)
            End Get
            Set
                Me("call_history_3") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property call_history_4() As String
            Get
                Return CType(Me("call_history_4"),String)
            End Get
            Set
                Me("call_history_4") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property call_history_5() As String
            Get
                Return CType(Me("call_history_5"),String)
            End Get
            Set
                Me("call_history_5") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property call_history_6() As String
            Get
                Return CType(Me("call_history_6"),String)
            End Get
            Set
                Me("call_history_6") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property call_history_7() As String
            Get
                Return CType(Me("call_history_7"),String)
            End Get
            Set
                Me("call_history_7") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property call_history_8() As String
            Get
                Return CType(Me("call_history_8"),String)
            End Get
            Set
                Me("call_history_8") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property call_history_9() As String
            Get
                Return CType(Me("call_history_9"),String)
            End Get
            Set
                Me("call_history_9") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property call_history_10() As String
            Get
                Return CType(Me("call_history_10"),String)
            End Get
            Set
                Me("call_history_10") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property call_history_11() As String
            Get
                Return CType(Me("call_history_11"),String)
            End Get
            Set
                Me("call_history_11") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property call_history_12() As String
            Get
                Return CType(Me("call_history_12"),String)
            End Get
            Set
                Me("call_history_12") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property call_history_13() As String
            Get
                Return CType(Me("call_history_13"),String)
            End Get
            Set
                Me("call_history_13") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property call_history_14() As String
            Get
                Return CType(Me("call_history_14"),String)
            End Get
            Set
                Me("call_history_14") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property call_history_15() As String
            Get
                Return CType(Me("call_history_15"),String)
            End Get
            Set
                Me("call_history_15") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property call_history_16() As String
            Get
                Return CType(Me("call_history_16"),String)
            End Get
            Set
                Me("call_history_16") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property call_history_17() As String
            Get
                Return CType(Me("call_history_17"),String)
            End Get
            Set
                Me("call_history_17") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property call_history_18() As String
            Get
                Return CType(Me("call_history_18"),String)
            End Get
            Set
                Me("call_history_18") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property call_history_19() As String
            Get
                Return CType(Me("call_history_19"),String)
            End Get
            Set
                Me("call_history_19") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property call_history_20() As String
            Get
                Return CType(Me("call_history_20"),String)
            End Get
            Set
                Me("call_history_20") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("*2")>  _
        Public Property transfer_code() As String
            Get
                Return CType(Me("transfer_code"),String)
            End Get
            Set
                Me("transfer_code") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property audio_device_ring() As Integer
            Get
                Return CType(Me("audio_device_ring"),Integer)
            End Get
            Set
                Me("audio_device_ring") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property audio_device_speaker_speaker() As Integer
            Get
                Return CType(Me("audio_device_speaker_speaker"),Integer)
            End Get
            Set
                Me("audio_device_speaker_speaker") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property audio_device_speaker_mic() As Integer
            Get
                Return CType(Me("audio_device_speaker_mic"),Integer)
            End Get
            Set
                Me("audio_device_speaker_mic") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property ts_update_check() As Long
            Get
                Return CType(Me("ts_update_check"),Long)
            End Get
            Set
                Me("ts_update_check") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("10")>  _
        Public Property audio_device_ring_volume() As Integer
            Get
                Return CType(Me("audio_device_ring_volume"),Integer)
            End Get
            Set
                Me("audio_device_ring_volume") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property require_cbx_admin() As Boolean
            Get
                Return CType(Me("require_cbx_admin"),Boolean)
            End Get
            Set
                Me("require_cbx_admin") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("5")>  _
        Public Property video_record_frame_rate() As Integer
            Get
                Return CType(Me("video_record_frame_rate"),Integer)
            End Get
            Set
                Me("video_record_frame_rate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Background")>  _
        Public Property cti_tipo() As String
            Get
                Return CType(Me("cti_tipo"),String)
            End Get
            Set
                Me("cti_tipo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property cti_receber() As Boolean
            Get
                Return CType(Me("cti_receber"),Boolean)
            End Get
            Set
                Me("cti_receber") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property cti_atender() As Boolean
            Get
                Return CType(Me("cti_atender"),Boolean)
            End Get
            Set
                Me("cti_atender") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property cti_efetuar() As Boolean
            Get
                Return CType(Me("cti_efetuar"),Boolean)
            End Get
            Set
                Me("cti_efetuar") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property cti_desligar() As Boolean
            Get
                Return CType(Me("cti_desligar"),Boolean)
            End Get
            Set
                Me("cti_desligar") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property cti_url_receber() As String
            Get
                Return CType(Me("cti_url_receber"),String)
            End Get
            Set
                Me("cti_url_receber") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property cti_url_atender() As String
            Get
                Return CType(Me("cti_url_atender"),String)
            End Get
            Set
                Me("cti_url_atender") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property cti_url_efetuar() As String
            Get
                Return CType(Me("cti_url_efetuar"),String)
            End Get
            Set
                Me("cti_url_efetuar") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property cti_url_desligar() As String
            Get
                Return CType(Me("cti_url_desligar"),String)
            End Get
            Set
                Me("cti_url_desligar") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property cti_perdida() As Boolean
            Get
                Return CType(Me("cti_perdida"),Boolean)
            End Get
            Set
                Me("cti_perdida") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property cti_url_perdida() As String
            Get
                Return CType(Me("cti_url_perdida"),String)
            End Get
            Set
                Me("cti_url_perdida") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property habilitar_mediaplayer() As Boolean
            Get
                Return CType(Me("habilitar_mediaplayer"),Boolean)
            End Get
            Set
                Me("habilitar_mediaplayer") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property mediaplayer_path() As String
            Get
                Return CType(Me("mediaplayer_path"),String)
            End Get
            Set
                Me("mediaplayer_path") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property sip_server2() As String
            Get
                Return CType(Me("sip_server2"),String)
            End Get
            Set
                Me("sip_server2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("60")>  _
        Public Property keep_alive() As Integer
            Get
                Return CType(Me("keep_alive"),Integer)
            End Get
            Set
                Me("keep_alive") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property forcar_auto_atendimento() As Boolean
            Get
                Return CType(Me("forcar_auto_atendimento"),Boolean)
            End Get
            Set
                Me("forcar_auto_atendimento") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property app_enable_video() As Boolean
            Get
                Return CType(Me("app_enable_video"),Boolean)
            End Get
            Set
                Me("app_enable_video") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property ts_update_contatos() As Long
            Get
                Return CType(Me("ts_update_contatos"),Long)
            End Get
            Set
                Me("ts_update_contatos") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ativar_contatos() As Boolean
            Get
                Return CType(Me("ativar_contatos"),Boolean)
            End Get
            Set
                Me("ativar_contatos") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property agenda_centralizada() As Boolean
            Get
                Return CType(Me("agenda_centralizada"),Boolean)
            End Get
            Set
                Me("agenda_centralizada") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property permissoes_ramal_callbox() As Boolean
            Get
                Return CType(Me("permissoes_ramal_callbox"),Boolean)
            End Get
            Set
                Me("permissoes_ramal_callbox") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property importar_contatos_callbox() As Boolean
            Get
                Return CType(Me("importar_contatos_callbox"),Boolean)
            End Get
            Set
                Me("importar_contatos_callbox") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property url_callbox_agenda() As String
            Get
                Return CType(Me("url_callbox_agenda"),String)
            End Get
            Set
                Me("url_callbox_agenda") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property iniciar_com_windows() As Boolean
            Get
                Return CType(Me("iniciar_com_windows"),Boolean)
            End Get
            Set
                Me("iniciar_com_windows") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property softphone_versao() As String
            Get
                Return CType(Me("softphone_versao"),String)
            End Get
            Set
                Me("softphone_versao") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property softphone_multiplas_instancias() As Boolean
            Get
                Return CType(Me("softphone_multiplas_instancias"),Boolean)
            End Get
            Set
                Me("softphone_multiplas_instancias") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property resgistrar_protocolo_l5() As Boolean
            Get
                Return CType(Me("resgistrar_protocolo_l5"),Boolean)
            End Get
            Set
                Me("resgistrar_protocolo_l5") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property resgistrar_protocolo_sip() As Boolean
            Get
                Return CType(Me("resgistrar_protocolo_sip"),Boolean)
            End Get
            Set
                Me("resgistrar_protocolo_sip") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property resgistrar_protocolo_tel() As Boolean
            Get
                Return CType(Me("resgistrar_protocolo_tel"),Boolean)
            End Get
            Set
                Me("resgistrar_protocolo_tel") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property resgistrar_protocolo_customizado_protocolo() As String
            Get
                Return CType(Me("resgistrar_protocolo_customizado_protocolo"),String)
            End Get
            Set
                Me("resgistrar_protocolo_customizado_protocolo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property resgistrar_protocolo_customizado() As Boolean
            Get
                Return CType(Me("resgistrar_protocolo_customizado"),Boolean)
            End Get
            Set
                Me("resgistrar_protocolo_customizado") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property desabilitar_failover() As Boolean
            Get
                Return CType(Me("desabilitar_failover"),Boolean)
            End Get
            Set
                Me("desabilitar_failover") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property app_uuid() As String
            Get
                Return CType(Me("app_uuid"),String)
            End Get
            Set
                Me("app_uuid") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("120")>  _
        Public Property tempo_registro() As Integer
            Get
                Return CType(Me("tempo_registro"),Integer)
            End Get
            Set
                Me("tempo_registro") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Configuração() As Integer
            Get
                Return CType(Me("Configuração"),Integer)
            End Get
            Set
                Me("Configuração") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property historico_convertido() As Boolean
            Get
                Return CType(Me("historico_convertido"),Boolean)
            End Get
            Set
                Me("historico_convertido") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property redial_history() As String
            Get
                Return CType(Me("redial_history"),String)
            End Get
            Set
                Me("redial_history") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property tom_chamada() As String
            Get
                Return CType(Me("tom_chamada"),String)
            End Get
            Set
                Me("tom_chamada") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property verificar_atualizacoes() As Boolean
            Get
                Return CType(Me("verificar_atualizacoes"),Boolean)
            End Get
            Set
                Me("verificar_atualizacoes") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property atalho_chamar() As Boolean
            Get
                Return CType(Me("atalho_chamar"),Boolean)
            End Get
            Set
                Me("atalho_chamar") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property atalho_rediscar() As Boolean
            Get
                Return CType(Me("atalho_rediscar"),Boolean)
            End Get
            Set
                Me("atalho_rediscar") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property atalho_desligar() As Boolean
            Get
                Return CType(Me("atalho_desligar"),Boolean)
            End Get
            Set
                Me("atalho_desligar") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property atalho_limpar() As Boolean
            Get
                Return CType(Me("atalho_limpar"),Boolean)
            End Get
            Set
                Me("atalho_limpar") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property atalho_rejeitar() As Boolean
            Get
                Return CType(Me("atalho_rejeitar"),Boolean)
            End Get
            Set
                Me("atalho_rejeitar") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.SOFTPHONE.My.MySettings
            Get
                Return Global.SOFTPHONE.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
