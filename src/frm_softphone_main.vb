' Declares part of the softphone form, which implements the PortSIP SIP callback interface, and
' holds two line constants and the last idle-time change.
Imports System.ComponentModel
Imports SOFTPHONE.PortSIP
Imports System.Threading
Imports System.Runtime.InteropServices
Imports Newtonsoft.Json
Imports MetroFramework
Imports NAudio.Wave


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frm_softphone
    Inherits System.Windows.Forms.Form
    Implements PortSIP.SIPCallbackEvents


#Region "SESSION VARIABLES"
    Private Const MAX_LINES As Integer = 2
    Private Const LINE_BASE As Integer = 1

#End Region
#Region "PORTSIP SDK VARIABLES"

#End Region
#Region "puclic custom variables"


    ''' <summary>
    ''' Holds Date.MinValue until something assigns it.
    ''' </summary>
    Dim last_change_idle_time As Date



#End Region

    'Required by the Windows Form Designer

End Class
