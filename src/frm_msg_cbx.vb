''' <summary>
''' A message form that can be dragged by its header, with the header following the cursor through
''' the same stored-offset logic as the media player form. Closing ends the whole application,
''' minimizing shows frm_minimal_settings and hides this form, and Load fixes its maximum size at
''' the size it has when loaded.
''' </summary>
Public Class frm_msg_cbx
    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ClassStyle = cp.ClassStyle Or &H20000 ' Caixa de sombra, efeito drop-shadow para o form.
            Return cp
        End Get
    End Property

    Private drag_from As Boolean = False

    Private mousex_from As Integer

    Private mousey_from As Integer

    Private Sub img_header_MouseDown(sender As Object, e As MouseEventArgs) Handles img_header.MouseDown
        drag_from = True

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
    ''' End stops the whole process at once rather than only closing this form.
    ''' </summary>
    Private Sub cmd_sair_Click(sender As Object, e As EventArgs) Handles cmd_sair.Click
        End
    End Sub

    Private Sub cmd_minimizar_Click(sender As Object, e As EventArgs) Handles cmd_minimizar.Click
        frm_minimal_settings.Show()
        Me.Hide()
    End Sub

    Private Sub frm_msg_cbx_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim tamanho As New Size
        tamanho.Width = Me.Width
        tamanho.Height = Me.Height
        ' Width and height are copied when Load runs, so the form can shrink but never grow past
        ' that size.
        Me.MaximumSize = tamanho
    End Sub
End Class
