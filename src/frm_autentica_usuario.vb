' Runs a login dialog that the user can drag by its header image. On load it fills the server
' field from the saved settings. Saving checks that all three fields are filled, stores the server
' address and calls autentica_usuario. On the reply "0@Ok" it hides and opens frm_basic_settings;
' any other reply is shown without its first two characters.
Imports SOFTPHONE.mdl_commons
Imports System.Windows.Forms
Imports System

Public Class frm_autentica_usuario

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Const CS_DROPSHADOW = &H20000  ' add a shadow effect to the form.
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ClassStyle = cp.ClassStyle Or CS_DROPSHADOW
            Return cp
        End Get
    End Property

    Private drag_from As Boolean
    Private mousex_from As Integer
    Private mousey_from As Integer
    ''' <summary>
    ''' Stores the cursor's offset from the form's top-left corner so MouseMove keeps the same grab
    ''' point; e.g. cursor X=500 and Left=420 give 80, so moving the cursor to X=600 sets Left to
    ''' 520.
    ''' </summary>
    Private Sub img_header_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles img_header.MouseDown
        drag_from = True
        mousex_from = Cursor.Position.X - Me.Left
        mousey_from = Cursor.Position.Y - Me.Top
    End Sub

    Private Sub img_header_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles img_header.MouseMove
        If drag_from Then
            Me.Top = Cursor.Position.Y - mousey_from
            Me.Left = Cursor.Position.X - mousex_from
        End If
    End Sub

    Private Sub img_header_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles img_header.MouseUp
        drag_from = False
    End Sub

    Private Sub frm_autentica_usuario_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Caps the size at the size the form has on load, so it can't be enlarged.
        Me.MaximumSize = New Drawing.Size(Me.Width, Me.Height)
        txtIP.Text = My.Settings.sip_server
    End Sub

    Private Sub txtSalvar_Click(sender As Object, e As EventArgs) Handles txtSalvar.Click
        If (txtIP.Text = "") Then
            MsgBox("O endereço do callbox deve ser informado", MsgBoxStyle.Information, "Atenção")
            Exit Sub
        End If

        If (txt_login.Text = "") Then
            MsgBox("O seu login do callbox deve ser informado", MsgBoxStyle.Information, "Atenção")
            Exit Sub
        End If

        If (txt_senha.Text = "") Then
            MsgBox("A sua senha do callbox deve ser informada", MsgBoxStyle.Information, "Atenção")
            txt_senha.Text = ""
            Exit Sub
        End If

        ' The server address is saved before authenticating, so it is kept even when the login
        ' fails.
        My.Settings.sip_server = txtIP.Text

        Dim ret As String = autentica_usuario(txt_login.Text, txt_senha.Text)

        ret = ret.Trim()
        ' The password is cleared after every attempt, whether it succeeds or fails.
        txt_senha.Text = ""

        If (ret.Trim() = "0@Ok") Then
            Me.Hide()
            frm_basic_settings.Show()
            Exit Sub
        End If

        Dim mensagem As String
        ' Drops the two-character status prefix, e.g. "1@text" becomes "text".
        mensagem = ret.Substring(2)

        MsgBox(mensagem, MsgBoxStyle.Information, "Atenção")
    End Sub

    Private Sub txtCancel_Click(sender As Object, e As EventArgs) Handles txtCancel.Click
        Me.Hide()
    End Sub

    Private Sub frm_autentica_usuario_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Undoes maximizing and returns the form to normal size.
        If Me.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Normal
        End If
    End Sub

End Class
