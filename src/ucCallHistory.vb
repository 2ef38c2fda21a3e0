''' <summary>
''' Shows one call-history row: the setters fill the name, display-number and date labels, store the
''' number to dial, and pick a direction icon from images held on frm_softphone. Clicking the call
''' icon hands the stored number to frm_softphone.softphone_chamar_contato, and any exception is
''' passed to writeExeption. Hovering the row or any child control switches BackColor between
''' color_over and color_idle.
''' </summary>
Public Class ucCallHistory
    Public Property backgroundColor As Color = Color.White

    Dim contactNumber As String = ""
    Public Property color_idle As Color = Color.White
    Public Property color_over As Color = Color.WhiteSmoke


    Public Sub setContactName(name As String)
        lbl_nome.Text = name
    End Sub
    Public Sub setContactDisplayNumber(number As String)
        lbl_display_number.Text = number
    End Sub
    Public Sub SetContactData(data_hora As String)
        lbl_data_hora.Text = data_hora
    End Sub
    Public Sub setContactNumber(number As String)
        contactNumber = number
    End Sub

    ''' <summary>
    ''' Only "PERDIDA", "EFETUADA" and "ATENDIDA" match; any other value leaves img_sentido's
    ''' current image unchanged.
    ''' </summary>
    Public Sub setContactSentido(sentido As String)

        Select Case sentido
            Case "PERDIDA"

                img_sentido.Image = frm_softphone.img_lib_chamada_perdida.Image
            Case "EFETUADA"

                img_sentido.Image = frm_softphone.img_lib_chamada_efetuada.Image
            Case "ATENDIDA"

                img_sentido.Image = frm_softphone.img_lib_chamada_recebida.Image
        End Select
    End Sub



    Private Sub img_call_Click(sender As Object, e As EventArgs) Handles img_call.Click
        Try
            ' contactNumber stays "" until setContactNumber is called, so an unset row dials an
            ' empty string.
            frm_softphone.softphone_chamar_contato(contactNumber)

        Catch ex As Exception
            writeExeption(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Child controls raise their own mouse events, so each is listed here to keep the highlight
    ''' while the pointer is over them.
    ''' </summary>
    Private Sub appContactOver(sender As Object, e As EventArgs) Handles MyBase.MouseEnter, lbl_data_hora.MouseEnter, lbl_nome.MouseEnter, lbl_display_number.MouseEnter, img_sentido.MouseEnter, img_call.MouseEnter
        Me.BackColor = color_over
    End Sub

    Private Sub appContactIdle(sender As Object, e As EventArgs) Handles MyBase.MouseLeave, lbl_data_hora.MouseLeave, lbl_nome.MouseLeave, lbl_display_number.MouseLeave, img_sentido.MouseLeave, img_call.MouseLeave
        Me.BackColor = color_idle
    End Sub


End Class
