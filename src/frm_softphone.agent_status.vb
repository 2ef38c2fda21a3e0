' Adds to the partial frm_softphone class an enumeration of five statuses numbered 0 through 4.
Imports NAudio.CoreAudioApi
Imports System.Management
Imports NAudio.Wave
Imports SOFTPHONE.PortSIP
Imports System.Data.SQLite


Partial Public Class frm_softphone

    ''' <summary>
    ''' Explicit values keep each member's integer fixed even if members are reordered.
    ''' </summary>
    Public Enum ag_status
        OFFLINE = 0
        DISPONIVEL = 1
        PAUSA = 2
        ATIVO = 3
        RECEPTIVO = 4
    End Enum

End Class
