''' <summary>
''' A dialog that the user can move by dragging its header image; it either closes itself or calls
''' frm_settings.reset_sip_settings and then ends the application.
''' </summary>
Public Class frm_reset_settings

    ''' <summary>
    ''' drag_from is true only between a MouseDown and a MouseUp on the header, so MouseMove moves
    ''' the form only during that time.
    ''' </summary>
    Private drag_from As Boolean
    Private mousex_from, mousey_from As Integer

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' ORs one extra window class style bit onto the styles the base form already has.
            cp.ClassStyle = cp.ClassStyle Or &H20000
            Return cp
        End Get
    End Property

    Private Sub img_header_MouseDown(sender As Object, e As MouseEventArgs) Handles img_header.MouseDown
        drag_from = True
        ' Stores the cursor's offset from the form's corner. For example, a cursor at X 500 over a
        ' form at Left 300 gives 200, and MouseMove keeps that gap.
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

    Private Sub img_sair_Click(sender As Object, e As EventArgs) Handles img_sair.Click
        Me.Close()
    End Sub

    Private Sub cmd_reset_softphone_Click(sender As Object, e As EventArgs) Handles cmd_reset_softphone.Click
        ' After the reset, End stops the whole application at once instead of only closing this
        ' dialog.
        frm_settings.reset_sip_settings()
        End
    End Sub

    Private Sub cmd_cancelar_Click(sender As Object, e As EventArgs) Handles cmd_cancelar.Click
        Me.Close()
    End Sub

End Class
