Public Class contact_card
    Public Property backgroundColor As Color = Color.White
    Private contactNumber As String = ""
    '================================================= Função que definem as opções do usuario para uso na api do contact_card
    '================================================= enableVideo ativa/desativa a opção de chamada de vídeo
    '================================================= enableOption ativa/desativa a exibição do botão de opções do contact card
    Dim enableVideo As Boolean = False
    Dim enableOption As Boolean = False
    '================================================= função que oculta os botões que foram desativados
    Private Sub renderMenuOption()
        ' Icons sit 38 px apart (22, 60, 98). Each hidden icon moves off-card to -50 and the icons
        ' to its right shift 38 px left. Shifts are relative, so this must run only once.
        If Me.enableVideo = False Then
            img_video_call.Visible = False
            img_video_call.Left = -50
            img_call.Left = img_call.Left - 38
            img_options.Left = img_options.Left - 38
        End If
        If Me.enableCall = False Then
            img_call.Visible = False
            img_call.Left = -50
            img_options.Left = img_options.Left - 38
        End If
        If Me.enableOption = False Then
            img_options.Visible = False
            img_options.Left = -50
        End If
    End Sub
    '================================================= funções prublicas exemplo
    ' setContactIconColor("red")
    ' setContactCategory("Personal Business")
    '===================================================================================
    Public Sub setContactIconColor(color As String)
        ' Takes HTML colour names like "red" or "#RRGGBB".
        img_contact_picture.BackColor = ColorTranslator.FromHtml(color)
    End Sub
    Public Sub setContactName(name As String)
        lbl_nome.Text = name
    End Sub
    Public Sub setContactCategory(category As String)
        lbl_categoria.Text = category
    End Sub
    Public Sub setContactDisplayNumber(number As String)
        lbl_display_number.Text = number
    End Sub
    ''' <summary>
    ''' This is the number dialled; the label text is only shown. If unset, an empty string is
    ''' dialled.
    ''' </summary>
    Public Sub setContactNumber(number As String)
        contactNumber = number
    End Sub
    Private enableCall As Boolean = True

    Private Sub contact_card_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        renderMenuOption()
    End Sub

    Private Sub Img_call_Click(sender As Object, e As EventArgs) Handles img_call.Click
        ' The number goes into the dialer display before the call is placed, so the call uses this
        ' card's number.
        frm_softphone.lbl_display.Text = contactNumber
        frm_softphone.softphone_chamar(False)
    End Sub
End Class
