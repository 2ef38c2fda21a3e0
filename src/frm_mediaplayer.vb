''' <summary>
''' Lists the .wav files in the folder held in My.Settings.mediaplayer_path, then plays the selected
''' one both into the current call session of frm_softphone and on the local sound device. Dragging
''' the header image moves the form: MouseDown stores the cursor offset, MouseMove applies it while
''' the drag flag is set, and MouseUp clears the flag. The Play button and a double-click run the
''' same guards and calls, and Stop halts both outputs for the current line.
''' </summary>
Public Class frm_mediaplayer
    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ClassStyle = cp.ClassStyle Or &H20000 ' Caixa de sombra, efeito drop-shadow para o form.
            Return cp
        End Get
    End Property

    ''' <summary>
    ''' Set only between MouseDown and MouseUp on the header, so MouseMove moves the form only while
    ''' the button is held down.
    ''' </summary>
    Private drag_from As Boolean = False

    Private mousex_from As Integer

    Private mousey_from As Integer

    '' Fecha o formulário.
    Private Sub img_sair_Click(sender As Object, e As EventArgs) Handles img_sair.Click
        Me.Hide()
    End Sub

    Private Sub img_header_MouseDown(sender As Object, e As MouseEventArgs) Handles img_header.MouseDown
        drag_from = True

        ' Offset of the cursor from the form's corner, e.g. cursor X 500 with Left 300 stores 200,
        ' so a later cursor X 650 puts Left at 450.
        mousex_from = Cursor.Position.X - Me.Left
        mousey_from = Cursor.Position.Y - Me.Top
    End Sub

    Private Sub img_header_MouseMove(sender As Object, e As MouseEventArgs) Handles img_header.MouseMove
        If drag_from Then
            Me.Top = Cursor.Position.Y - mousey_from
            Me.Left = Cursor.Position.X - mousex_from
        End If
    End Sub

    Private Sub img_header_MouseUp(sender As Object, e As MouseEventArgs) Handles img_header.MouseUp
        drag_from = False
    End Sub

    ''' <summary>
    ''' Clears the list first, so an empty or missing folder leaves it empty, and only file names
    ''' are added, not full paths.
    ''' </summary>
    Private Sub update_list_audios()
        lst_audios.Items.Clear()

        If My.Settings.mediaplayer_path.Trim = "" Then
            Exit Sub
        End If
        If System.IO.Directory.Exists(My.Settings.mediaplayer_path) = False Then
            Exit Sub
        End If

        Dim lista() As String = System.IO.Directory.GetFiles(My.Settings.mediaplayer_path)
        Dim extensao As String = ""
        For Each arquivo_audio As String In lista
            ' Compares the last four characters in lower case, so Intro.WAV is listed while
            ' track.wave is not.
            extensao = arquivo_audio.Substring(arquivo_audio.Length - 4, 4)
            If extensao.ToLower = ".wav" Then
                lst_audios.Items.Add(System.IO.Path.GetFileName(arquivo_audio))
            End If
        Next
    End Sub
    Private Sub frm_mediaplayer_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        update_list_audios()
    End Sub

    Private Sub cmd_sair_Click(sender As Object, e As EventArgs) Handles cmd_sair.Click
        Me.Hide()
    End Sub

    Private Sub cmd_play_Click(sender As Object, e As EventArgs) Handles cmd_play.Click
        Try
            ' Returns silently unless the SDK is initialised and, when sip_register is set, the
            ' account is logged in.
            If frm_softphone._SIPInited = False Then
                Exit Sub
            End If

            If My.Settings.sip_register Then
                If frm_softphone._SIPLogined = False Then
                    Exit Sub
                End If
            End If


            ' The full path is rebuilt as the folder, a backslash and the selected name, then sent
            ' to the session of frm_softphone._CurrentlyLine.
            frm_softphone._sdkLib.playAudioFileToRemote(frm_softphone._CallSessions(frm_softphone._CurrentlyLine).getSessionId, My.Settings.mediaplayer_path & "\" & lst_audios.SelectedItem, 8000, False)

            My.Computer.Audio.Play(My.Settings.mediaplayer_path & "\" & lst_audios.SelectedItem, AudioPlayMode.Background)

        Catch ex As Exception
            writeExeption(ex)
        End Try
    End Sub

    Private Sub cmd_stop_Click(sender As Object, e As EventArgs) Handles cmd_stop.Click
        Try
            frm_softphone._sdkLib.stopPlayAudioFileToRemote(frm_softphone._CallSessions(frm_softphone._CurrentlyLine).getSessionId)
            My.Computer.Audio.Stop()
        Catch ex As Exception
            writeExeption(ex)
        End Try
    End Sub

    Private Sub lst_audios_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lst_audios.SelectedIndexChanged

    End Sub

    Private Sub lst_audios_DoubleClick(sender As Object, e As EventArgs) Handles lst_audios.DoubleClick
        Try
            If frm_softphone._SIPInited = False Then
                Exit Sub
            End If

            If My.Settings.sip_register Then
                If frm_softphone._SIPLogined = False Then
                    Exit Sub
                End If
            End If

            ' Same call as in cmd_play_Click, but any exception here is dropped without being
            ' passed to writeExeption.
            frm_softphone._sdkLib.playAudioFileToRemote(frm_softphone._CallSessions(frm_softphone._CurrentlyLine).getSessionId, My.Settings.mediaplayer_path & "\" & lst_audios.SelectedItem, 8000, False)
            My.Computer.Audio.Play(My.Settings.mediaplayer_path & "\" & lst_audios.SelectedItem, AudioPlayMode.Background)
        Catch ex As Exception

        End Try

    End Sub
End Class
