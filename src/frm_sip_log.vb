''' <summary>
''' Shows SIP log entries, sets the shared debug level and hides itself when closed. Closing resets
''' the debug level to 0 and clears frm_softphone's show_log_form flag.
''' </summary>
Public Class frm_sip_log
    Private Sub cmd_clean_logs_Click(sender As Object, e As EventArgs) Handles cmd_clean_logs.Click
        lst_sip_log.Items.Clear()
    End Sub
    Private Sub lst_sip_log_DoubleClick(sender As Object, e As EventArgs) Handles lst_sip_log.DoubleClick
        If lst_sip_log.SelectedItem IsNot Nothing Then
            ' Shows the chosen entry and copies it to the clipboard.
            MsgBox(lst_sip_log.SelectedItem)
            My.Computer.Clipboard.SetText(lst_sip_log.SelectedItem)
        End If
    End Sub
    Private Sub lst_sip_log_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lst_sip_log.SelectedIndexChanged

    End Sub
    Private Sub cbx_debug_level_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbx_debug_level.SelectedIndexChanged
        ' Uses the list index itself as the level, so the first item sets level 0.
        app_debug_level = cbx_debug_level.SelectedIndex
        lbl_debug_level.Text = "Nivel: " & cbx_debug_level.SelectedIndex
    End Sub
    Private Sub cmd_sair_Click(sender As Object, e As EventArgs) Handles cmd_sair.Click
        app_debug_level = 0
        ' If the index changes, this raises SelectedIndexChanged, and the label then also shows
        ' level 0.
        cbx_debug_level.SelectedIndex = 0
        frm_softphone.show_log_form = False
        Me.Hide()
    End Sub
End Class
