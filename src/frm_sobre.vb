''' <summary>
''' Shows a dialog window that the user moves by dragging its header image and closes from either of
''' two controls. The three header mouse handlers share the drag flag and offset fields: press
''' records the offset, move applies it while the flag is set, and release clears it.
''' </summary>
Public Class frm_sobre
    Private [file] As String
    Private url As String

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim oldcp = MyBase.CreateParams
            ' ORs in the Win32 window class style 0x20000 (CS_DROPSHADOW), so the window is drawn
            ' with a drop shadow.
            oldcp.ClassStyle = oldcp.ClassStyle Or &H20000
            Return oldcp
        End Get
    End Property


    '-- Sistema de arrastar janela
    Private drag_from As Boolean
    Private mousex_from As Integer
    Private mousey_from As Integer

    '-- Mover janela
    Private Sub img_header_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles img_header.MouseDown
        drag_from = True
        ' Stores the cursor's screen offset from the form's left edge; for example, Left 100 and
        ' cursor X 130 give 30.
        mousex_from = Cursor.Position.X - Left
        mousey_from = Cursor.Position.Y - Top
    End Sub

    Private Sub img_header_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles img_header.MouseMove
        If (drag_from) Then
            ' Keeps the press-time offset fixed, so a cursor moving to X 200 with offset 30 sets
            ' Left to 170.
            Top = Cursor.Position.Y - mousey_from
            Left = Cursor.Position.X - mousex_from
        End If
    End Sub

    Private Sub img_header_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles img_header.MouseUp
        ' Without clearing the flag, later mouse moves over the header would keep moving the
        ' window.
        drag_from = False
    End Sub

    Private Sub cmd_ok_Click(sender As Object, e As EventArgs) Handles cmd_ok.Click
        ' Close does not dispose a form shown with ShowDialog, so this instance (version label set at start) is shown again.
        Me.Close()
    End Sub

    Private Sub img_sair_Click(sender As Object, e As EventArgs) Handles img_sair.Click
        Me.Close()
    End Sub

    Private Sub img_header_Click(sender As Object, e As EventArgs) Handles img_header.Click

    End Sub
End Class
