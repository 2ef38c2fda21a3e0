' A confirmation dialog that offers to exit, minimize or cancel for the softphone. Dragging the
' header image moves the form by the cursor offset captured on mouse down. Exiting tries to
' unregister from the SIP server and clears the tray before ending the process. Minimizing
' minimizes frm_softphone and closes the dialog, and the form cannot be enlarged or maximized.
Imports System.ComponentModel
Public Class frm_confirmacao
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' Adds the Win32 CS_DROPSHADOW class style so the window draws a shadow.
            cp.ClassStyle = cp.ClassStyle Or &H20000
            Return cp
        End Get
    End Property
    Dim drag_from As Boolean
    Dim mousex_from, mousey_from As Integer
    ''' <summary>
    ''' Stores the cursor's offset from the form's corner. With the cursor at X 500 and Left at 300
    ''' the offset is 200, so moving the cursor to 550 puts Left at 350.
    ''' </summary>
    Private Sub img_header_MouseDown(sender As Object, e As MouseEventArgs) Handles img_header.MouseDown
        drag_from = True
        mousex_from = Cursor.Position.X - Me.Left
        mousey_from = Cursor.Position.Y - Me.Top
    End Sub
    Private Sub img_header_MouseMove(sender As Object, e As MouseEventArgs) Handles img_header.MouseMove
        If drag_from = True Then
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
    Private Sub cmd_sair_Click(sender As Object, e As EventArgs) Handles cmd_sair.Click
        ' Exceptions from the SDK call are swallowed so that unregistering and tray cleanup still
        ' run.
        Try
            If frm_softphone._SIPInited Then
                Dim rt = frm_softphone._sdkLib.registerServer(-1, 0)
                Console.WriteLine("rt->" + rt.ToString)

            End If
        Catch ex As Exception

        End Try
        If frm_softphone.unregister_sofphone() Then
            Console.WriteLine(" unregister concluido com sucesso ")
        End If
        ' End stops the process at once, so cleanup must come before it.
        sysTrayEnd()

        End
    End Sub
    Private Sub cmd_minimizar_Click(sender As Object, e As EventArgs) Handles cmd_minimizar.Click
        frm_softphone.WindowState = FormWindowState.Minimized
        Me.Close()
    End Sub
    Private Sub cmd_cancelar_Click(sender As Object, e As EventArgs) Handles cmd_cancelar.Click
        Me.Close()
    End Sub
    Private Sub frm_confirmacao_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim s As New Size
        s.Width = Me.Width
        s.Height = Me.Height
        ' Caps the size at the size the form has when it loads.
        Me.MaximumSize = s
    End Sub
    Private Sub frm_confirmacao_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        ' Any maximize is turned back to Normal.
        If WindowState = FormWindowState.Maximized Then WindowState = FormWindowState.Normal
    End Sub
End Class
