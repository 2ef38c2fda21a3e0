''' <summary>
''' Keeps the form at its designed size: loading caps the maximum size at the starting dimensions,
''' and any maximize is undone; the click handler hides the form without closing it.
''' </summary>
Public Class frm_change_audio_devices

    Private Sub frm_change_audio_devices_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MaximumSize = New Size With {
            .Width = Width,
            .Height = Height
        }
    End Sub

    Private Sub frm_change_audio_devices_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If WindowState = FormWindowState.Maximized Then
            WindowState = FormWindowState.Normal
        End If
    End Sub

    Private Sub img_sair_Click(sender As Object, e As EventArgs)
        Hide()
    End Sub
End Class
