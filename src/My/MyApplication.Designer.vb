Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = True
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterAllFormsClose
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.SOFTPHONE.frm_softphone
        End Sub

        Private Sub MyApplication_StartupNextInstance(sender As Object, e As Global.Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            Dim o As Form = My.Application.MainForm
            o.WindowState = FormWindowState.Normal
            o.Show()
            o.ShowInTaskbar = True
            If o.GetType() Is GetType(Global.SOFTPHONE.frm_softphone) Then DirectCast(o, Global.SOFTPHONE.frm_softphone).NewArgumentsReceived(e.CommandLine.ToArray())
            o.Show()
        End Sub
    End Class
End Namespace
