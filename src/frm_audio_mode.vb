' Edits the audio settings: which microphone and speaker to use in headset mode and in speaker
' mode, plus a ring device and ring volume, all kept in My.Settings. On load the form fixes its
' size and fills the combo boxes from device lists held by frm_softphone, then restores the saved
' selections. OK saves the selections and calls frm_softphone.set_audio_mode before hiding. The
' header image drags the window through three mouse handlers that share the drag flag and offsets.
Imports System.Windows.Forms
Imports NAudio.Wave

Public Class frm_audio_mode
    Dim drag_from As Boolean
    Dim mousex_from As Integer
    Dim mousey_from As Integer
    Dim ring_file_path As String = AppDomain.CurrentDomain.BaseDirectory & "Ring.wav"
    ''' <summary>
    ''' The reader opens when the form is constructed, so Ring.wav must be in the application folder
    ''' for the form to be created.
    ''' </summary>
    Dim ring_file As New NAudio.Wave.WaveFileReader(ring_file_path)
    Dim ring_sound As New NAudio.Wave.WaveOut()
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' Adds the Win32 CS_DROPSHADOW class style, which draws a shadow under the window.
            cp.ClassStyle = cp.ClassStyle Or &H20000
            Return cp
        End Get
    End Property

    Private Sub img_header_MouseDown(sender As Object, e As MouseEventArgs) Handles img_header.MouseDown
        drag_from = True
        ' Stores the cursor's offset from the form's corner. For example, with the cursor at X 500
        ' and the form at Left 300 the offset is 200, so moving the cursor to 520 puts Left at
        ' 320.
        mousex_from = Windows.Forms.Cursor.Position.X - Me.Left
        mousey_from = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub img_header_MouseMove(sender As Object, e As MouseEventArgs) Handles img_header.MouseMove
        If drag_from = True Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey_from
            Me.Left = Windows.Forms.Cursor.Position.X - mousex_from
        End If
    End Sub

    Private Sub img_header_MouseUp(sender As Object, e As MouseEventArgs) Handles img_header.MouseUp
        drag_from = False
    End Sub

    Private Sub cmd_cancelar_Click(sender As Object, e As EventArgs) Handles cmd_cancelar.Click
        Me.Hide()
    End Sub

    Private Sub img_sair_Click(sender As Object, e As EventArgs) Handles img_sair.Click
        Me.Hide()
    End Sub

    Private Sub frm_audio_mode_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim max_size As New Drawing.Size
        max_size.Width = Me.Width
        max_size.Height = Me.Height
        ' Capping the size at the loaded size stops the user enlarging the form.
        Me.MaximumSize = max_size
        update_audio_devices()
    End Sub

    Private Sub cmd_ok_Click(sender As Object, e As EventArgs) Handles cmd_ok.Click
        ' Devices are stored as list indexes, so a saved value points to the same device only
        ' while the lists keep the same order.
        My.Settings.audio_device_ring_volume = trk_ring_volume.Value
        My.Settings.audio_device_speaker = cbx_audio_speaker_headset.SelectedIndex
        My.Settings.audio_device_mic = cbx_audio_mic_headset.SelectedIndex
        My.Settings.audio_device_speaker_speaker = cbx_audio_speaker_speaker.SelectedIndex
        My.Settings.audio_device_speaker_mic = cbx_audio_mic_speaker.SelectedIndex
        My.Settings.audio_device_ring = cbx_audio_ring.SelectedIndex
        My.Settings.Save()
        frm_softphone.set_audio_mode()
        Me.Hide()
    End Sub

    Public Sub update_audio_devices()
        trk_ring_volume.Value = My.Settings.audio_device_ring_volume
        ' Clearing first stops entries being duplicated when this method runs again.
        cbx_audio_mic_speaker.Items.Clear()
        cbx_audio_speaker_speaker.Items.Clear()
        cbx_audio_mic_headset.Items.Clear()
        cbx_audio_speaker_headset.Items.Clear()
        cbx_audio_ring.Items.Clear()
        For Each mic In frm_softphone.list_mic_devices
            cbx_audio_mic_speaker.Items.Add(mic)
            cbx_audio_mic_headset.Items.Add(mic)
        Next
        For Each spk In frm_softphone.list_speaker_devices
            cbx_audio_speaker_speaker.Items.Add(spk)
            cbx_audio_speaker_headset.Items.Add(spk)
        Next
        For Each ring_dev In frm_softphone.list_ring_device
            cbx_audio_ring.Items.Add(ring_dev)
        Next

        ' A saved index past the end of a shorter device list throws. That error is ignored, and
        ' the box is left as it was.
        Try
            cbx_audio_speaker_headset.SelectedIndex = My.Settings.audio_device_speaker
        Catch ex As Exception
        End Try
        Try
            cbx_audio_mic_headset.SelectedIndex = My.Settings.audio_device_mic
        Catch ex As Exception

        End Try
        Try
            cbx_audio_speaker_speaker.SelectedIndex = My.Settings.audio_device_speaker_speaker
        Catch ex As Exception
        End Try
        Try
            cbx_audio_mic_speaker.SelectedIndex = My.Settings.audio_device_speaker_mic
        Catch ex As Exception
        End Try
        Try
            cbx_audio_ring.SelectedIndex = My.Settings.audio_device_ring
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmd_testar_volume_Click(sender As Object, e As EventArgs) Handles cmd_testar_volume.Click
        ' Stopping and rewinding lets each click replay the sound from the start.
        ring_sound.Stop()
        ring_file.Position = 0

        ' A track bar value of 7 gives a volume of 0.7.
        ring_sound.Volume = trk_ring_volume.Value / 10
        ' The selected index is used directly as the WaveOut device number.
        ring_sound.DeviceNumber = cbx_audio_ring.SelectedIndex
        ring_sound.Init(ring_file)
        ring_sound.Play()

    End Sub

    Private Sub frm_audio_mode_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' A maximize is undone immediately, so the window keeps its fixed size.
        If Me.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Normal
        End If
    End Sub
End Class
