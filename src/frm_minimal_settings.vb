''' <summary>
''' Collects a SIP server, username and password, saves them as application settings, and then hands
''' control to the softphone form at this window's screen position. An alternative button hands off
''' to the email settings form in the same way. Dragging the header image moves the window, using a
''' cursor offset captured on mouse-down and reused on every move until mouse-up. The window's size
''' is capped on load, and maximizing is undone.
''' </summary>
Public Class frm_minimal_settings

    'Variáveis que gerenciam o drag do componentes 
    Dim drag_from As Boolean
    ''' <summary>
    ''' Cursor offset from the form's top-left corner, captured when a drag starts so the window
    ''' keeps the same grip point while it moves.
    ''' </summary>
    Dim mousex_from, mousey_from As Integer

    ''' <summary>
    ''' Adiciona sombra ao Form (estilo de classe CS_DROPSHADOW)
    ''' </summary>
    ''' <returns>Parâmetros de criação com o estilo de sombra</returns>
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim CP As System.Windows.Forms.CreateParams = MyBase.CreateParams
            ' ORs the shadow bit into the existing class style rather than replacing it, so the
            ' base styles are kept.
            CP.ClassStyle = CP.ClassStyle Or &H20000
            Return CP
        End Get
    End Property

    Private Sub img_header_MouseDown(sender As Object, e As MouseEventArgs) Handles img_header.MouseDown

        drag_from = True
        ' Example: with the cursor at screen X 500 and the form's Left at 420, this stores 80;
        ' moving the cursor to 600 later sets Left to 520.
        mousex_from = Cursor.Position.X - Me.Left
        mousey_from = Cursor.Position.Y - Me.Top
    End Sub
    Private Sub img_header_MouseMove(sender As Object, e As MouseEventArgs) Handles img_header.MouseMove
        ' The window moves only between MouseDown and MouseUp on the header, so simply hovering
        ' over it leaves the form in place.
        If drag_from Then

            Me.Top = Cursor.Position.Y - mousey_from
            Me.Left = Cursor.Position.X - mousex_from

        End If
    End Sub
    Private Sub img_header_MouseUp(sender As Object, e As MouseEventArgs) Handles img_header.MouseUp
        drag_from = False
    End Sub

    Private Sub cmd_ok_Click(sender As Object, e As EventArgs) Handles cmd_ok.Click
        ' Fields are checked in order; the first empty one is shaded and focused, and nothing is
        ' saved. Text made only of spaces passes the check.
        If txt_sip_server.Text = "" Then
            txt_sip_server.BackColor = Color.Gainsboro
            txt_sip_server.Focus()
        Else
            txt_sip_server.BackColor = Color.White
            If txt_username.Text = "" Then
                txt_username.BackColor = Color.Gainsboro
                txt_username.Focus()
            Else
                txt_username.BackColor = Color.White
                If txt_password.Text = "" Then
                    txt_password.BackColor = Color.Gainsboro
                    txt_password.Focus()
                Else
                    txt_password.BackColor = Color.White
                    ' Port and transport are always reset to 5060 and UDP here, and starting with
                    ' Windows is switched on; only the server and the credentials come from the
                    ' form.
                    My.Settings.sip_port() = 5060
                    My.Settings.sip_transport_type() = "UDP"
                    My.Settings.sip_server() = txt_sip_server.Text
                    My.Settings.sip_username() = txt_username.Text
                    My.Settings.sip_password() = txt_password.Text
                    My.Settings.iniciar_com_windows = True
                    My.Settings.Save()
                    Call setStartup(True)

                    ' The form is hidden before Show and moved before it is revealed, so the
                    ' softphone appears exactly where this window was.
                    frm_softphone.Visible = False
                    frm_softphone.Show()
                    frm_softphone.Left = Me.Location.X
                    frm_softphone.Top = Me.Location.Y
                    frm_softphone.Visible = True
                    Me.Hide()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' End stops the whole application at once, without closing the forms or saving the settings.
    ''' </summary>
    Private Sub cmd_cancelar_Click(sender As Object, e As EventArgs) Handles cmd_cancelar.Click
        End
    End Sub

    Private Sub img_sair_Click(sender As Object, e As EventArgs) Handles img_sair.Click
        End
    End Sub

    Private Sub cmd_configuracao_automatica_Click(sender As Object, e As EventArgs) Handles cmd_configuracao_automatica.Click
        ' Uses the same hand-off as the softphone: the email settings form takes over at this
        ' window's position.
        frm_email_setting.Visible = False
        frm_email_setting.Show()
        frm_email_setting.Left = Me.Location.X
        frm_email_setting.Top = Me.Location.Y
        frm_email_setting.Visible = True
        Me.Hide()
    End Sub

    Private Sub frm_minimal_settings_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim tamanho_fixo As New Size
        tamanho_fixo.Width = Width
        tamanho_fixo.Height = Height
        ' Caps the size at the size the form has on load, so the window can shrink but cannot
        ' grow.
        MaximumSize = tamanho_fixo
    End Sub

    Private Sub frm_minimal_settings_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Maximizing is reverted at once, which keeps the window at its normal size.
        If Me.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Normal
        End If
    End Sub

End Class
