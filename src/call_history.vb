''' <summary>
''' A history row that takes the color_over background while the pointer is over it and color_idle
''' otherwise, and passes its subtitle label text to frm_softphone.softphone_chamar when img_call is
''' clicked.
''' </summary>
Public Class call_history
    Property color_idle As Color = Color.White
    Property color_over As Color = Color.WhiteSmoke

    Private Sub call_history_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
        ' Moving onto a child control such as img_call raises MouseLeave here, so the row goes
        ' back to color_idle.
        Me.BackColor = color_over
    End Sub
    Private Sub call_history_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
        Me.BackColor = color_idle

    End Sub


    Private Sub img_call_Click(sender As Object, e As EventArgs) Handles img_call.Click
        ' The text is passed unchecked, so an empty subtitle is still sent.
        frm_softphone.softphone_chamar(lbl_subtitulo.Text)
    End Sub
End Class
