''' <summary>
''' Shows one contact row that works in one of two modes held in action. In the default "call" mode,
''' the icon dials the stored number, clicking the name or number opens editing on frm_softphone,
''' and hovering highlights the row. After set_action_transfer, the icon writes the number into
''' frm_softphone's transfer search box and starts the transfer, label clicks do nothing, and
''' hovering no longer changes the colour. No method switches back to "call".
''' </summary>
Public Class ucContato
    Public Property backgroundColor As Color = Color.White

    Dim contactNumber As String = ""
    Dim contactTipo As String = ""

    ''' <summary>
    ''' Compared against "call" and "transfer"; any other value still dials in Img_call_Click but
    ''' turns off the hover highlight.
    ''' </summary>
    Dim action As String = "call"

    ''' <summary>
    ''' Transparent lets the parent's background show through when the row is idle.
    ''' </summary>
    Public Property color_idle As Color = Color.Transparent
    Public Property color_over As Color = Color.WhiteSmoke

    Public Sub setContactName(name As String)
        lbl_nome.Text = name
    End Sub
    Public Sub setContactDisplayNumber(number As String)
        lbl_display_number.Text = number
    End Sub

    Public Sub setContactNumber(number As String)
        contactNumber = number
    End Sub

    ''' <summary>
    ''' White text and the default cursor show that the labels no longer react to clicks in this
    ''' mode.
    ''' </summary>
    Public Sub set_action_transfer()
        action = "transfer"

        lbl_display_number.ForeColor = Color.White
        lbl_nome.ForeColor = Color.White
        lbl_display_number.Cursor = Cursors.Default
        lbl_nome.Cursor = Cursors.Default

    End Sub
    Public Sub setContactTipo(tipo As String)
        contactTipo = tipo

    End Sub
    Private Sub Img_call_Click(sender As Object, e As EventArgs) Handles img_call.Click
        Select Case action
            Case "call"
                frm_softphone.softphone_chamar_contato(contactNumber)
            Case "transfer"
                ' The search box is filled first so that it holds this contact's number when
                ' transferir_conntato_agenda runs.
                frm_softphone.txt_search_transferencia.Text = contactNumber
                frm_softphone.transferir_conntato_agenda()
            Case Else
                frm_softphone.softphone_chamar_contato(contactNumber)
        End Select

    End Sub

    Private Sub lbl_nome_Click(sender As Object, e As EventArgs) Handles lbl_nome.Click
        If action = "transfer" Then
            Return

        Else

        ' Passes the label texts shown on screen, not contactNumber, so the editor gets whatever
        ' setContactName and setContactDisplayNumber set.
        frm_softphone.editar_contato(lbl_nome.Text, lbl_display_number.Text, contactTipo)
        End If
    End Sub

    Private Sub lbl_display_number_Click(sender As Object, e As EventArgs) Handles lbl_display_number.Click
        If action = "transfer" Then
            Return
        Else
            frm_softphone.editar_contato(lbl_nome.Text, lbl_display_number.Text, contactTipo)
        End If
    End Sub

    Private Sub ucContato_MouseEnter(sender As Object, e As EventArgs) Handles MyBase.MouseEnter, img_call.MouseEnter, lbl_nome.MouseEnter, lbl_display_number.MouseEnter
        ' In transfer mode BackColor keeps its current value, so the row never highlights.
        If action = "call" Then

            Me.BackColor = color_over
        End If

    End Sub

    Private Sub ucContato_MouseLeave(sender As Object, e As EventArgs) Handles MyBase.MouseLeave, img_call.MouseLeave, lbl_nome.MouseLeave, lbl_display_number.MouseLeave
        If action = "call" Then

            Me.BackColor = color_idle
        End If

    End Sub
End Class
