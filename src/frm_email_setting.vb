''' <summary>
''' Runs a guided email setup in a borderless window with four stacked panels: email entry, waiting
''' message, six-box code entry and final message. Load stacks the panels at one position, and each
''' step shows its panel with BringToFront. A valid email is passed to email_setup_sf. Once all six
''' code boxes hold one character, the joined code and the email are passed to email_setup_sf_code.
''' The header image drags the window, and the size stays fixed at the size it has on load.
''' </summary>
Public Class frm_email_setting

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            ' ORs an extra bit into the window class style when the window class is created.
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ClassStyle = cp.ClassStyle Or 131072
            Return cp
        End Get
    End Property

    'tornando o form movel
    Dim drag_from As Boolean
    ''' <summary>
    ''' Cursor offset from the form's top-left corner, recorded at MouseDown so the window keeps the
    ''' same grab point while it moves.
    ''' </summary>
    Dim mousex_from, mousey_from As Integer

    Private Sub img_header_MouseDown(sender As Object, e As MouseEventArgs) Handles img_header.MouseDown
        drag_from = True
        ' If the cursor is at X=500 and the form's Left is 300, the offset is 200.
        mousex_from = Cursor.Position.X - Me.Left
        mousey_from = Cursor.Position.Y - Me.Top
    End Sub

    Private Sub img_header_MouseMove(sender As Object, e As MouseEventArgs) Handles img_header.MouseMove
        If drag_from Then
            ' Continuing the example, the cursor moving to X=520 gives Left=320, so the window
            ' follows the cursor without jumping.
            Me.Top = Cursor.Position.Y - mousey_from
            Me.Left = Cursor.Position.X - mousex_from
        End If
    End Sub
    Private Sub img_header_MouseUp(sender As Object, e As MouseEventArgs) Handles img_header.MouseUp
        drag_from = False
    End Sub

    Private Sub cmd_config_manual_Click(sender As Object, e As EventArgs) Handles cmd_config_manual.Click
        ' The form is shown hidden and only made visible after being moved onto this window's
        ' position, so it appears in place.
        frm_minimal_settings.Visible = False
        frm_minimal_settings.Show()
        frm_minimal_settings.Left = Me.Location.X
        frm_minimal_settings.Top = Me.Location.Y
        frm_minimal_settings.Visible = True
        Me.Hide()

    End Sub

    Private Sub frm_email_setting_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The current size becomes the maximum size, and the Resize handler also undoes
        ' maximizing, so the window can't grow beyond this size.
        Me.MaximumSize = New Size With {.Width = Me.Width, .Height = Me.Height}


        'resize das textbox
        txt_email.AutoSize = False
        ' Height only takes effect on these single-line boxes because AutoSize was turned off
        ' first.
        txt_email.Height = 25
        txt_codigo_1.AutoSize = False
        txt_codigo_2.AutoSize = False
        txt_codigo_3.AutoSize = False
        txt_codigo_4.AutoSize = False
        txt_codigo_5.AutoSize = False
        txt_codigo_6.AutoSize = False

        txt_codigo_1.Height = 30
        txt_codigo_2.Height = 30
        txt_codigo_3.Height = 30
        txt_codigo_4.Height = 30
        txt_codigo_5.Height = 30
        txt_codigo_6.Height = 30

        ' All step panels share pnl_email's position, so whichever one was last brought to front
        ' is the only visible step.
        pnl_aguarde.Top = pnl_email.Top
        pnl_aguarde.Left = pnl_email.Left

        pnl_codigo.Top = pnl_email.Top
        pnl_codigo.Left = pnl_email.Left

        pnl_final_message.Top = pnl_email.Top
        pnl_final_message.Left = pnl_email.Left

        pnl_email.BringToFront()
        lbl_email_validation.Text = ""

    End Sub

    Private Sub cmd_email_ok_Click(sender As Object, e As EventArgs) Handles cmd_email_ok.Click
        ' A blank or all-space entry stops here with a message before the pattern check.
        If txt_email.Text.Trim = "" Then
            lbl_email_validation.Text = "Por favor informe seu email"
            Exit Sub
        End If

        Dim emailPattern As String =
            "^[a-z][a-z0-9]*([_][a-z0-9]+)*([.][a-z0-9]+([_][a-z0-9]+)*)?@" +
            "[a-z][a-z0-9-]*\.([a-z][a-z0-9-]*(\.[a-z][a-z0-9-]*)?)$"
        Dim emailAddressMatch As System.Text.RegularExpressions.Match =
            System.Text.RegularExpressions.Regex.Match(txt_email.Text.Trim, emailPattern, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        If emailAddressMatch.Success Then
            '  email matched emailPattern
        Else
            lbl_email_validation.Text = "O email informado não é válido"
            txt_email.Clear()
            Return
        End If

        lbl_mensagem.Text = "Aguarde..."
        cmd_msg_proximo.Enabled = False
        pnl_aguarde.BringToFront()
        ' Lets the waiting panel repaint before email_setup_sf runs on the same thread.
        Application.DoEvents()

        email_setup_sf(txt_email.Text.Trim)

    End Sub

    Private Sub cmd_msg_voltar_Click(sender As Object, e As EventArgs) Handles cmd_msg_voltar.Click
        lbl_mensagem.Text = ""
        pnl_email.BringToFront()
    End Sub

    Private Sub cmd_msg_proximo_Click(sender As Object, e As EventArgs) Handles cmd_msg_proximo.Click
        cmd_codigo_ok.Enabled = False
        pnl_codigo.BringToFront()
    End Sub

    ''' <summary>
    ''' End stops the whole application, not just this form.
    ''' </summary>
    Private Sub img_sair_Click(sender As Object, e As EventArgs) Handles img_sair.Click
        End
    End Sub

    Private Sub cmd_codigo_voltar_Click(sender As Object, e As EventArgs) Handles cmd_codigo_voltar.Click
        lbl_mensagem.Text = ""
        pnl_email.BringToFront()
    End Sub

    ''' <summary>
    ''' Each box moves focus to the next box once it holds one character, so a code can be typed
    ''' straight through.
    ''' </summary>
    Private Sub txt_codigo_1_TextChanged(sender As Object, e As EventArgs) Handles txt_codigo_1.TextChanged
        If txt_codigo_1.Text.Length = 1 Then
            ativa_codigo_ok()
            txt_codigo_2.Focus()
        End If
    End Sub

    Private Sub txt_codigo_2_TextChanged(sender As Object, e As EventArgs) Handles txt_codigo_2.TextChanged
        If txt_codigo_2.Text.Length = 1 Then
            ativa_codigo_ok()
            txt_codigo_3.Focus()
        End If
    End Sub

    Private Sub txt_codigo_3_TextChanged(sender As Object, e As EventArgs) Handles txt_codigo_3.TextChanged
        If txt_codigo_3.Text.Length = 1 Then
            ativa_codigo_ok()
            txt_codigo_4.Focus()
        End If
    End Sub

    Private Sub txt_codigo_4_TextChanged(sender As Object, e As EventArgs) Handles txt_codigo_4.TextChanged
        If txt_codigo_4.Text.Length = 1 Then
            ativa_codigo_ok()
            txt_codigo_5.Focus()
        End If
    End Sub

    Private Sub txt_codigo_5_TextChanged(sender As Object, e As EventArgs) Handles txt_codigo_5.TextChanged
        If txt_codigo_5.Text.Length = 1 Then
            ativa_codigo_ok()
            txt_codigo_6.Focus()
        End If
    End Sub

    Private Sub txt_codigo_6_TextChanged(sender As Object, e As EventArgs) Handles txt_codigo_6.TextChanged
        If txt_codigo_6.Text.Length = 1 Then
            ativa_codigo_ok()
            cmd_codigo_ok.Focus()
        End If
    End Sub

    Private Sub cmd_codigo_ok_Click(sender As Object, e As EventArgs) Handles cmd_codigo_ok.Click

        lbl_mensagem_final.Text = "Aguarde..."
        cmd_finalizar.Enabled = False
        pnl_final_message.BringToFront()

        ' Joined in box order, so boxes holding 1 to 6 give "123456".
        Dim codigo_auth = txt_codigo_1.Text & txt_codigo_2.Text & txt_codigo_3.Text & txt_codigo_4.Text & txt_codigo_5.Text & txt_codigo_6.Text
        Dim email = txt_email.Text.Trim

        email_setup_sf_code(codigo_auth, email)

    End Sub

    ''' <summary>
    ''' Called after each box fills. Only when all six boxes hold exactly one character does it
    ''' enable the OK button and submit the code right away, the same way the OK click does.
    ''' Otherwise it disables the button.
    ''' </summary>
    Public Sub ativa_codigo_ok()

        If txt_codigo_1.Text.Length = 1 And txt_codigo_2.Text.Length = 1 And txt_codigo_3.Text.Length = 1 And txt_codigo_4.Text.Length = 1 And txt_codigo_5.Text.Length = 1 And txt_codigo_6.Text.Length = 1 Then
            cmd_codigo_ok.Enabled = True

            lbl_mensagem_final.Text = "Aguarde..."
            cmd_finalizar.Enabled = False
            pnl_final_message.BringToFront()

            Dim codigo_auth = txt_codigo_1.Text & txt_codigo_2.Text & txt_codigo_3.Text & txt_codigo_4.Text & txt_codigo_5.Text & txt_codigo_6.Text
            Dim email = txt_email.Text.Trim

            email_setup_sf_code(codigo_auth, email)

        Else
            cmd_codigo_ok.Enabled = False
        End If

    End Sub

    Private Sub cmd_msg_final_voltar_Click(sender As Object, e As EventArgs) Handles cmd_msg_final_voltar.Click
        pnl_codigo.BringToFront()
    End Sub

    Private Sub cmd_finalizar_Click(sender As Object, e As EventArgs) Handles cmd_finalizar.Click
        Me.Hide()
        ' The form is only hidden, not closed, so its instance stays loaded.
        frm_softphone.Show()
    End Sub

    Private Sub img_header_Click(sender As Object, e As EventArgs) Handles img_header.Click

    End Sub

    Private Sub txt_email_KeyUp(sender As Object, e As KeyEventArgs) Handles txt_email.KeyUp
        ' Pressing Enter in the email box runs the same validation as clicking OK.
        If e.KeyCode = Keys.Return Then
            cmd_email_ok.PerformClick()
        End If
    End Sub

    Private Sub frm_email_setting_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Me.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Normal ' trava o form no tamanho do original
        End If
    End Sub
End Class
