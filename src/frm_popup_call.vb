''' <summary>
''' Popup window for a call on one softphone line, which passes every user action on to the main
''' frm_softphone form. Clicking or dragging the header image moves the window, using the offset
''' saved on mouse-down. The answer controls select a line in frm_softphone.ComboBoxLines from the
''' number held in lbl_selected_line, answer the call and hide the popup. img_sair rejects the call,
''' logs it as missed and resets that line's session. Hangup and hold pass straight through to
''' frm_softphone.
''' </summary>
Public Class frm_popup_call
    'inicio dragdrop
    Private drag_from As Boolean
    Private mousex_from As Integer
    Private mousey_from As Integer
    ''' <summary>
    ''' Takes the base creation parameters and ORs one extra class style bit into them, so all other
    ''' base settings stay as they are.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim p As CreateParams = MyBase.CreateParams
            p.ClassStyle = p.ClassStyle Or &H20000
            Return p
        End Get
    End Property
    ''' <summary>
    ''' Stores the cursor's distance from the form's top-left corner so the grab point stays fixed
    ''' while the window is dragged.
    ''' </summary>
    Private Sub img_header_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        drag_from = True
        mousex_from = Windows.Forms.Cursor.Position.X - Me.Left
        mousey_from = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub
    ''' <summary>
    ''' Keeps the saved offset constant. With Left 100 and the cursor at X 130, the offset is 30, so
    ''' moving the cursor to X 180 sets Left to 150.
    ''' </summary>
    Private Sub img_header_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If drag_from Then
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey_from
            Me.Left = Windows.Forms.Cursor.Position.X - mousex_from
        End If
    End Sub
    ''' <summary>
    ''' Clearing the flag ends the drag, so later mouse moves no longer reposition the form.
    ''' </summary>
    Private Sub img_header_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        drag_from = False
    End Sub
    'fim dragdrop
    Private Sub cmd_hangup_Click(ByVal sender As Object, ByVal e As EventArgs) 'HANGUP
        frm_softphone.softphone_desligar()

    End Sub

    Private Sub cmd_hold_Click(ByVal sender As Object, ByVal e As EventArgs) 'espera
        frm_softphone.softphone_espera()
    End Sub

    Private Sub lbl_fechar_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.Hide()
    End Sub

    Private Sub cmd_rejeitar_Click_1(ByVal sender As Object, ByVal e As EventArgs)
        Call frm_softphone.softphone_rejeitar()
    End Sub

    ''' <summary>
    ''' Uses the label's number as the combo index directly, while the other answer handlers
    ''' subtract 1. Non-numeric label text makes Convert.ToInt32 throw.
    ''' </summary>
    Private Sub img_atender_Click(ByVal sender As Object, e As EventArgs)
        frm_softphone.ComboBoxLines.SelectedIndex = Convert.ToInt32(lbl_selected_line.Text)
        frm_softphone.softphone_atender(False)
        frm_softphone.Show()
        Me.Hide()
    End Sub

    Private Sub Panel2_Click(sender As Object, e As EventArgs) Handles Panel2.Click
        Me.Hide()
        ' The label holds a 1-based line number, so "2" selects combo index 1.
        frm_softphone.ComboBoxLines.SelectedIndex = Convert.ToInt32(lbl_selected_line.Text) - 1
        frm_softphone.softphone_atender(False)
        frm_softphone.Show()
    End Sub

    Private Sub img_sair_Click(sender As Object, e As EventArgs) Handles img_sair.Click
        ' The label's number is used directly as the index into _CallSessions.
        Dim call_index As Integer = Convert.ToInt32(lbl_selected_line.Text)
        Dim idSession As Integer = frm_softphone._CallSessions(call_index).getSessionId()
        Dim call_session() As String

        call_session = frm_softphone._CallSessions(call_index).wn_get_session()

        'a - garante o callerid limpo
        Dim caller_id As String
        ' Builds the number to log from session fields 1 and 2.
        caller_id = frm_softphone.clean_caller_id(call_session(1), call_session(2)) 'so so numeros
        'b - setar o nome correto
        Dim call_caller_id_name As String
        ' If field 2 is not blank, the name is cleaned from field 1 alone. Otherwise the name
        ' falls back to the cleaned number.
        If call_session(2).Trim() <> "" Then
            call_caller_id_name = frm_softphone.clean_caller_id(call_session(1), "")
        Else
            call_caller_id_name = caller_id
        End If
        ' The history entry is written from session data read before the call is rejected and its
        ' session is reset.
        add_call_history("PERDIDA", caller_id, call_caller_id_name)

        ' SIP status 486 (Busy Here) is sent to the caller, as for every other rejected call.
        frm_softphone._sdkLib.rejectCall(idSession, 486)
        'tratar a perda de qualquer forma
        frm_softphone._CallSessions(call_index).reset()

        ' Ringing is stopped only after the session is reset.
        frm_softphone.stop_ring_phone()

        Me.Hide()
    End Sub

    Private Sub img_background_Click(sender As Object, e As EventArgs) Handles img_background.Click
        Me.Hide()
        frm_softphone.ComboBoxLines.SelectedIndex = Convert.ToInt32(lbl_selected_line.Text) - 1
        frm_softphone.softphone_atender(False)
        frm_softphone.Show()
    End Sub

    Private Sub frm_popup_call_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click
        Me.Hide()
        frm_softphone.ComboBoxLines.SelectedIndex = Convert.ToInt32(lbl_selected_line.Text) - 1
        frm_softphone.softphone_atender(False)
        frm_softphone.Show()
    End Sub

    Private Sub lbl_sub_Click(sender As Object, e As EventArgs) Handles lbl_sub.Click
        Me.Hide()
        frm_softphone.ComboBoxLines.SelectedIndex = Convert.ToInt32(lbl_selected_line.Text) - 1
        frm_softphone.softphone_atender(False)
        frm_softphone.Show()
    End Sub

    Private Sub lbl_linha_Click(sender As Object, e As EventArgs) Handles lbl_linha.Click
        Me.Hide()
        frm_softphone.ComboBoxLines.SelectedIndex = Convert.ToInt32(lbl_selected_line.Text) - 1
        ' Selects and answers the line but does not call frm_softphone.Show, unlike the other
        ' answer handlers.
        frm_softphone.softphone_atender(False)
    End Sub


End Class
