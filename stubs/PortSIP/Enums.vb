' Stand-in for the SIP SDK's enumerations, written from the project's calls (only the members it names).
Namespace PortSIP
    Public Enum TRANSPORT_TYPE
        TRANSPORT_UDP
        TRANSPORT_TLS
        TRANSPORT_TCP
        TRANSPORT_PERS
    End Enum
    Public Enum SRTP_POLICY
        SRTP_POLICY_NONE
        SRTP_POLICY_FORCE
        SRTP_POLICY_PREFER
    End Enum
    Public Enum AUDIOCODEC_TYPE
        AUDIOCODEC_PCMU = 0
        AUDIOCODEC_GSM = 3
        AUDIOCODEC_PCMA = 8
        AUDIOCODEC_G722 = 9
        AUDIOCODEC_G729 = 18
        AUDIOCODEC_ILBC = 97
        AUDIOCODEC_AMR = 98
        AUDIOCODEC_SPEEX = 99
        AUDIOCODEC_DTMF = 101
        AUDIOCODEC_G7221 = 121
        AUDIOCODEC_OPUS = 120
    End Enum
    Public Enum VIDEOCODEC_TYPE
        VIDEO_CODEC_H264 = 125
    End Enum
    Public Enum VIDEOSTREAM_CALLBACK_MODE
        VIDEOSTREAM_LOCAL = 1
        VIDEOSTREAM_REMOTE = 2
    End Enum
    Public Enum AUDIOSTREAM_CALLBACK_MODE
        AUDIOSTREAM_LOCAL_MIX = 1
        AUDIOSTREAM_LOCAL_PER_CHANNEL = 2
        AUDIOSTREAM_REMOTE_MIX = 3
        AUDIOSTREAM_REMOTE_PER_CHANNEL = 4
    End Enum
    Public Enum DTMF_METHOD
        DTMF_RFC2833
    End Enum
    Public Enum RECORD_MODE
        RECORD_RECV = 1
        RECORD_BOTH = 3
    End Enum
    Public Enum AUDIO_RECORDING_FILEFORMAT
        FILEFORMAT_WAVE = 1
    End Enum
    Public Enum PORTSIP_LOG_LEVEL
        PORTSIP_LOG_NONE = -1
    End Enum
    Public Enum NS_MODES
        NS_NONE
        NS_VERY_HIGH_SUPPRESSION = 4
    End Enum
    Public Enum EC_MODES
        EC_NONE
        EC_DEFAULT
    End Enum
    Public Enum AGC_MODES
        AGC_NONE
        AGC_DEFAULT
    End Enum
End Namespace
