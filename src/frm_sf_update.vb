''' <summary>
''' Shows an update offer, downloads the installer, and then launches it. A single button does both
''' jobs and uses its own caption as the state: the first click saves the checkbox setting,
''' downloads the file and changes the caption to "Continuar", and the next click runs that file and
''' ends the program. The file field carries the installer path from one click to the next. The
''' header image lets the user drag this window by storing the cursor offset on mouse down and
''' reapplying it on each move.
''' </summary>
Public Class frm_sf_update

    ''' <summary>
    ''' Set only on the downloading click and read on the "Continuar" click.
    ''' </summary>
    Private file As String
    Private url As String
    Private drag_from As Boolean
    Private mousex_from As Integer
    Private mousey_from As Integer

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' ORs one extra bit onto the base class style and keeps every other style bit.
            cp.ClassStyle = cp.ClassStyle Or 131072
            Return cp
        End Get
    End Property
    Private Sub img_header_MouseDown(sender As Object, e As MouseEventArgs) Handles img_header.MouseDown
        drag_from = True

        ' Stores the cursor's offset from the form's corner. For example, a cursor at X 500 over a
        ' form at Left 300 gives an offset of 200.
        mousex_from = Windows.Forms.Cursor.Position.X - Me.Left
        mousey_from = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    Private Sub img_header_MouseMove(sender As Object, e As MouseEventArgs) Handles img_header.MouseMove
        If drag_from = True Then
            ' Keeps the stored offset. With an offset of 200 and the cursor at X 520, Left becomes
            ' 320.
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey_from
            Me.Left = Windows.Forms.Cursor.Position.X - mousex_from
        End If
    End Sub
    Private Sub img_header_MouseUp(sender As Object, e As MouseEventArgs) Handles img_header.MouseUp
        drag_from = False
    End Sub
    Private Sub cmd_sair_Click(sender As Object, e As EventArgs) Handles cmd_sair.Click
        ' Saves the setting only when the checkbox differs from it, then reloads the settings on
        ' frm_settings.
        If Not My.Settings.verificar_atualizacoes = chk_verificar_atualizacoes.Checked Then
            My.Settings.verificar_atualizacoes = chk_verificar_atualizacoes.Checked
            My.Settings.Save()

            frm_settings.load_sip_settigns()
        End If

        Me.Hide()
        frm_softphone.Show()
    End Sub
    Private Sub cmd_atualizar_Click(sender As Object, e As EventArgs) Handles cmd_atualizar.Click

        If cmd_atualizar.Text = "Atualizar agora" Then
            If Not My.Settings.verificar_atualizacoes = chk_verificar_atualizacoes.Checked Then
                My.Settings.verificar_atualizacoes = chk_verificar_atualizacoes.Checked
                My.Settings.Save()

                frm_settings.load_sip_settigns()
            End If

            Dim file_path As String = getUpdateFolder()
            ' Builds the file name from up_sfn and up_dw_nv joined by an underscore, with ".exe"
            ' added.
            file = file_path + "\" + up_sfn + "_" + up_dw_nv + ".exe"
            url = up_dw_url

            Dim myWebClient As New Net.WebClient

            Try
                cmd_atualizar.Enabled = False
                cmd_atualizar.Visible = False
                cmd_sair.Enabled = False
                cmd_sair.Visible = False
                chk_verificar_atualizacoes.Enabled = False
                chk_verificar_atualizacoes.Visible = False
                lbl_message.Text = "Baixando atualização, por favor aguarde..."
                ' Repaints the label before DownloadFile blocks the UI thread.
                Application.DoEvents()
                myWebClient.DownloadFile(url, file)
            Catch ex As Exception
                ' Only the exit button comes back, so the "Continuar" branch stays unreachable
                ' after a failed download.
                lbl_message.Text = "Não foi possivel baixar atualização, tente novamente mais tarde."
                cmd_sair.Text = "Abrir softphone"
                cmd_sair.Enabled = True
                cmd_sair.Visible = True
                Application.DoEvents()
                Exit Sub
            End Try

            myWebClient = Nothing

            lbl_message.Text = "O softphone está pronto para ser atualizado"
            cmd_atualizar.Text = "Continuar"

            cmd_atualizar.Visible = True
            cmd_atualizar.Enabled = True
        Else

            ' Starts the installer, then End stops the whole application.
            Process.Start(file)
            End

        End If
    End Sub

    Private Sub img_sair_Click(sender As Object, e As EventArgs) Handles img_sair.Click

        If Not My.Settings.verificar_atualizacoes = chk_verificar_atualizacoes.Checked Then
            My.Settings.verificar_atualizacoes = chk_verificar_atualizacoes.Checked
            My.Settings.Save()

            frm_settings.load_sip_settigns()
        End If

        Me.Hide()
        frm_softphone.Show()

    End Sub

End Class
