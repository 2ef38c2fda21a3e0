''' <summary>
''' A settings window where the user picks microphone, speaker and ring devices and enters the SIP
''' server, username and password, all kept in My.Settings. On Load it caps its size at the current
''' size, fills the three device lists from frm_softphone, and restores the saved selections and
''' text. OK checks the three text boxes in order, saves, hides the window, then calls
''' deRegisterFromServer and restartFromServer on frm_softphone before showing it. Dragging the
''' header image moves the window, using offsets kept in shared fields between mouse events.
''' </summary>
Public Class frm_basic_settings
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' ORs one extra class style bit into the base parameters, so existing style bits are
            ' kept.
            cp.ClassStyle = cp.ClassStyle Or &H20000
            Return cp
        End Get
    End Property

    Private drag_from As Boolean
    ''' <summary>
    ''' Cursor offset from the form's top-left corner, in screen coordinates, captured on MouseDown
    ''' and reused on every MouseMove.
    ''' </summary>
    Private mousex_from As Integer, mousey_from As Integer

    Private Sub img_header_MouseDown(sender As Object, e As MouseEventArgs) Handles img_header.MouseDown
        drag_from = True
        ' Example: cursor at X 500 with Left 420 gives 80, so moving the cursor to 600 sets Left
        ' to 520 and the grab point stays under the cursor.
        mousex_from = Windows.Forms.Cursor.Position.X - Me.Left
        mousey_from = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub img_header_MouseMove(sender As Object, e As MouseEventArgs) Handles img_header.MouseMove
        If drag_from Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey_from
            Me.Left = Windows.Forms.Cursor.Position.X - mousex_from
        End If
    End Sub

    Private Sub img_header_MouseUp(sender As Object, e As MouseEventArgs) Handles img_header.MouseUp
        drag_from = False
    End Sub

    ''' <summary>
    ''' Lists are cleared first so that repeated calls do not duplicate entries.
    ''' </summary>
    Sub update_audio_devices()
        cbx_audio_mic.Items.Clear()
        cbx_audio_speaker.Items.Clear()
        cbx_audio_ring.Items.Clear()

        For Each device_name In frm_softphone.list_mic_devices
            cbx_audio_mic.Items.Add(device_name)
        Next

        For Each device_name In frm_softphone.list_speaker_devices
            cbx_audio_speaker.Items.Add(device_name)
        Next

        For Each device_name In frm_softphone.list_ring_device
            cbx_audio_ring.Items.Add(device_name)
        Next

        ' A saved index outside the current item count makes SelectedIndex throw, and the
        ' selection is then left as it is; separate Try blocks let each list recover on its own.
        Try
            cbx_audio_speaker.SelectedIndex = My.Settings.audio_device_speaker
        Catch ex As Exception

        End Try

        Try
            cbx_audio_mic.SelectedIndex = My.Settings.audio_device_mic
        Catch ex As Exception

        End Try

        Try
            cbx_audio_ring.SelectedIndex = My.Settings.audio_device_ring
        Catch ex As Exception

        End Try

    End Sub

    Private Sub frm_basic_settings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim s As New Size
        s.Width = Me.Width
        s.Height = Me.Height
        ' Capping at the starting size stops the user from enlarging the window.
        Me.MaximumSize = s

        update_audio_devices()
        load_sip_settigns()
    End Sub

    Private Sub load_sip_settigns()
        txt_password.Text = My.Settings.sip_password
        txt_username.Text = My.Settings.sip_username
        txt_sip_server.Text = My.Settings.sip_server
        ' Repeats the selections made in update_audio_devices; in this single Try, a failure on
        ' the mic index skips the two lines after it.
        Try
            cbx_audio_mic.SelectedIndex = My.Settings.audio_device_mic
            cbx_audio_speaker.SelectedIndex = My.Settings.audio_device_speaker
            cbx_audio_ring.SelectedIndex = My.Settings.audio_device_ring
        Catch ex As Exception

        End Try

    End Sub

    Private Sub save_sip_settigns()
        ' Port and transport are written as fixed values on every save, whatever was stored
        ' before.
        My.Settings.sip_port = 5060
        My.Settings.sip_transport_type = "UDP"
        My.Settings.sip_server = txt_sip_server.Text
        My.Settings.sip_username = txt_username.Text
        My.Settings.sip_password = txt_password.Text

        ' An empty selection stores -1, which clears the selection on the next load.
        My.Settings.audio_device_mic = cbx_audio_mic.SelectedIndex
        My.Settings.audio_device_speaker = cbx_audio_speaker.SelectedIndex
        My.Settings.audio_device_ring = cbx_audio_ring.SelectedIndex

        My.Settings.Save()
    End Sub

    Private Sub cmd_ok_Click(sender As Object, e As EventArgs) Handles cmd_ok.Click
        ' Fields are checked in order; the first empty one is shaded and focused and nothing is
        ' saved.
        If txt_sip_server.Text = "" Then
            txt_sip_server.BackColor = Color.Gainsboro
            txt_sip_server.Focus()
            Return
        Else
            txt_sip_server.BackColor = Color.White
        End If

        If txt_username.Text = "" Then
            txt_username.BackColor = Color.Gainsboro
            txt_username.Focus()
            Return
        Else
            txt_username.BackColor = Color.White
        End If

        If txt_password.Text = "" Then
            txt_password.BackColor = Color.Gainsboro
            txt_password.Focus()
            Return
        Else
            txt_password.BackColor = Color.White
        End If

        Me.save_sip_settigns()

        ' Settings are saved before the softphone is restarted, so the restart runs after
        ' My.Settings holds the new values.
        Me.Hide()
        frm_softphone.deRegisterFromServer()
        frm_softphone.restartFromServer()
        frm_softphone.Show()
    End Sub

    ''' <summary>
    ''' Closes without saving; the form is only hidden, so it is reused.
    ''' </summary>
    Private Sub img_sair_Click(sender As Object, e As EventArgs) Handles img_sair.Click
        Me.Hide()
    End Sub

    Private Sub cmd_cancelar_Click(sender As Object, e As EventArgs) Handles cmd_cancelar.Click
        Me.Hide()
    End Sub

    Private Sub cmd_avancado_Click(sender As Object, e As EventArgs) Handles cmd_avancado.Click
        frm_settings.Show()
        Me.Hide()
    End Sub

    Private Sub frm_basic_settings_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Maximizing is undone at once, so the window stays at Normal size.
        If Me.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Normal
        End If
    End Sub

    Private Sub txt_sip_server_TextChanged(sender As Object, e As EventArgs) Handles txt_sip_server.TextChanged

    End Sub
End Class
