''' <summary>
''' Borderless dialog, draggable by its header, that reads a destination and either transfers the
''' current call or turns on call forwarding, chosen by the text of lbl_acao. Transfer hands the
''' text to frm_softphone; forwarding stores it there, calls the SDK, logs the change and switches
''' the menu icon to its on image.
''' </summary>
Public Class frm_transfer

    'drag the form
    Dim drag_from As Boolean
    ''' <summary>
    ''' Cursor offset from the form's top-left corner, captured at mouse down.
    ''' </summary>
    Dim mousex_from As Integer
    Dim mousey_from As Integer


    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' Adds the Win32 CS_DROPSHADOW class style, so the window draws a drop shadow.
            cp.ClassStyle = cp.ClassStyle Or &H20000
            Return cp
        End Get
    End Property

    Private Sub img_header_MouseDown(sender As Object, e As MouseEventArgs) Handles img_header.MouseDown
        drag_from = True
        ' Example: cursor X 500 with form Left 450 stores 50, so cursor X 600 later moves Left to
        ' 550.
        mousex_from = Windows.Forms.Cursor.Position.X - Me.Left
        mousey_from = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub img_header_MouseMove(sender As Object, e As MouseEventArgs) Handles img_header.MouseMove
        ' Moves the form only between MouseDown and MouseUp on the header.
        If drag_from Then Me.Top = Windows.Forms.Cursor.Position.Y - mousey_from
        If drag_from Then Me.Left = Windows.Forms.Cursor.Position.X - mousex_from
    End Sub

    Private Sub img_header_MouseUp(sender As Object, e As MouseEventArgs) Handles img_header.MouseUp
        drag_from = False
    End Sub

    Private Sub img_sair_Click(sender As Object, e As EventArgs) Handles img_sair.Click
        Me.Close()
    End Sub

    Private Sub cmd_cancel_Click(sender As Object, e As EventArgs) Handles cmd_cancel.Click
        Me.Close()
    End Sub

    Private Sub cmd_ok_Click(sender As Object, e As EventArgs) Handles cmd_ok.Click
        ' Blank or spaces-only input just closes the dialog; otherwise the untrimmed text is sent.
        If Not txt_destino.Text.Trim = "" Then
            ' Any label text other than "Transferir" takes the forwarding branch.
            If lbl_acao.Text = "Transferir" Then
                frm_softphone.softphone_transferir(txt_destino.Text)
            Else
                'desvio
                frm_softphone.APP_CFW = txt_destino.Text
                ' The softphone form records the destination before the SDK is told to forward.
                frm_softphone._sdkLib.enableCallForward(False, txt_destino.Text)
                add_sip_log("Desvio ativado", 0)
                mnucwf.Image = frm_softphone.img_lib_menu_item_on.Image
            End If
        End If
        Me.Close()
    End Sub

    Private Sub img_header_Click(sender As Object, e As EventArgs) Handles img_header.Click

    End Sub
End Class
