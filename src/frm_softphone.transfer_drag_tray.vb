' Handles the softphone form's UI events: the history and transfer-contact search boxes with
' placeholder text, saving and running the contact import, dragging the window by its call panels,
' the transfer keypad, tray clicks and resuming a held call. Every drag handler shares drag_from,
' mousex_from and mousey_from. MouseDown records the cursor's offset from the form's corner,
' MouseMove applies that offset while the flag is set, and MouseUp clears the flag. Transfer to a
' contact takes two steps, tracked by the text of lbl_acao_transferir_busca. A placeholder is
' recognised only by an exact string match, so the text written on LostFocus must equal the text
' tested on GotFocus and TextChanged.
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Diagnostics
Imports SOFTPHONE.PortSIP
Partial Public Class frm_softphone

    Friend WithEvents txt_search_history As TextBox
    Friend WithEvents lbl_acao_transferir_busca As Label
    Friend WithEvents txt_search_transferencia As TextBox
    Friend WithEvents pnl_contact_list_transferencia As FlowLayoutPanel

    ''' <summary>
    ''' Searches only on Enter, using the current text. Escape clears the box and reloads the list
    ''' with an empty filter. Other keys do nothing, so unlike the transfer box this one does not
    ''' filter as you type.
    ''' </summary>
    Private Sub txt_search_history_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_search_history.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            buscar_historico(txt_search_history.Text)
        ElseIf e.KeyChar = Chr(Keys.Escape) Then
            txt_search_history.Text = ""
            buscar_historico("")
        Else

        End If
    End Sub

    ''' <summary>
    ''' Puts the placeholder back in gray only when the box was left empty, so a typed search
    ''' survives losing focus.
    ''' </summary>
    Private Sub txt_search_history_LostFocus(sender As Object, e As EventArgs) Handles txt_search_history.LostFocus
        If txt_search_history.Text = "" Then
            txt_search_history.Text = "Localizar no histórico"
            txt_search_history.ForeColor = Color.DarkGray
        End If
    End Sub

    ''' <summary>
    ''' Clears only the exact placeholder and switches to black, so a real search term is kept when
    ''' the box is focused again.
    ''' </summary>
    Private Sub txt_search_history_GotFocus(sender As Object, e As EventArgs) Handles txt_search_history.GotFocus
        If txt_search_history.Text = "Localizar no histórico" Then
            txt_search_history.Text = ""
            txt_search_history.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' Saves the import choice and address without importing anything.
    ''' </summary>
    Private Sub cmd_importar_callbox_salvar_Click(sender As Object, e As EventArgs) Handles cmd_importar_callbox_salvar.Click
        My.Settings.importar_contatos_callbox = chk_importar_agenda_callbox.Checked
        My.Settings.url_callbox_agenda = txt_url_callbox_agenda.Text
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Runs only when the box ends up checked. It unchecks the custom-address option and fills the
    ''' address from the sip_server setting. Unchecking it changes nothing.
    ''' </summary>
    Private Sub chk_agenda_endereco_callbox_Click(sender As Object, e As EventArgs) Handles chk_agenda_endereco_callbox.Click
        If chk_agenda_endereco_callbox.Checked = True Then
            chk_agenda_endereco_personalizado.Checked = False
            txt_url_callbox_agenda.Text = My.Settings.sip_server
        End If
    End Sub

    ''' <summary>
    ''' Keeps the two address options mutually exclusive in this direction, since checking the
    ''' custom one unchecks the callbox one.
    ''' </summary>
    Private Sub chk_agenda_endereco_personalizado_CheckedChanged(sender As Object, e As EventArgs) Handles chk_agenda_endereco_personalizado.CheckedChanged
        If chk_agenda_endereco_personalizado.Checked = True Then
            chk_agenda_endereco_callbox.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Hides the import tab by moving it off-screen to Left -500, the same way the transfer panels
    ''' are hidden.
    ''' </summary>
    Private Sub cmd_importar_callbox_voltar_Click(sender As Object, e As EventArgs) Handles cmd_importar_callbox_voltar.Click
        tab_contatos.Left = -500
        is_contatc_list = True
    End Sub

    ''' <summary>
    ''' Saves the same settings as the save button, then shows the progress panel.
    ''' </summary>
    Private Async Sub cmd_importar_callbox_importar_Click(sender As Object, e As EventArgs) Handles cmd_importar_callbox_importar.Click
        My.Settings.importar_contatos_callbox = chk_importar_agenda_callbox.Checked
        My.Settings.url_callbox_agenda = txt_url_callbox_agenda.Text
        My.Settings.Save()

        Me.pnl_importacao_andamento.Top = 50
        Me.pnl_importacao_andamento.BringToFront()
        Me.pnl_importacao_andamento.Visible = True
        ' Refresh paints the panel now, because the contact load and search below run
        ' synchronously on the UI thread.
        Me.pnl_importacao_andamento.Refresh()
        mdl_contatos.carregaContatos()
        buscar_contatos("")
        ' The progress panel stays up 5 seconds more while the window keeps responding.
        Await Task.Delay(5000)
        ' Puts the panel back at Top 183 behind the other controls, so the next import can raise
        ' it again at 50.
        Me.pnl_importacao_andamento.Top = 183
        Me.pnl_importacao_andamento.Visible = False
        Me.pnl_importacao_andamento.SendToBack()
    End Sub

    Private Sub cmd_config_audio_Click(sender As Object, e As EventArgs) Handles cmd_config_audio.Click
        frm_audio_mode.Show()
    End Sub

    Private Sub img_header_Click(sender As Object, e As EventArgs) Handles img_header.Click

    End Sub

    ''' <summary>
    ''' Stores the cursor's offset from the form's top-left corner. For example, cursor X 800 with
    ''' form Left 600 gives 200; moving the cursor to 850 then sets Left to 650.
    ''' </summary>
    Private Sub pnl_novo_atender_MouseDown(sender As Object, e As MouseEventArgs) Handles pnl_novo_atender.MouseDown
        drag_from = True
        mousex_from = Cursor.Position.X - Me.Left
        mousey_from = Cursor.Position.Y - Me.Top
    End Sub

    ''' <summary>
    ''' Moves the form only while a drag started on a panel, keeping the grab point under the
    ''' cursor.
    ''' </summary>
    Private Sub pnl_novo_atender_MouseMove(sender As Object, e As MouseEventArgs) Handles pnl_novo_atender.MouseMove
        If drag_from = True Then
            Me.Top = Cursor.Position.Y - mousey_from
            Me.Left = Cursor.Position.X - mousex_from
        End If
    End Sub

    ''' <summary>
    ''' Ends the drag, so later mouse moves no longer reposition the form.
    ''' </summary>
    Private Sub pnl_novo_atender_MouseUp(sender As Object, e As MouseEventArgs) Handles pnl_novo_atender.MouseUp
        drag_from = False
    End Sub

    Private Sub pnl_em_chamada_Paint(sender As Object, e As PaintEventArgs) Handles pnl_em_chamada.Paint

    End Sub

    ''' <summary>
    ''' Same drag start as the other panels, sharing the same offset fields.
    ''' </summary>
    Private Sub pnl_em_chamada_MouseDown(sender As Object, e As MouseEventArgs) Handles pnl_em_chamada.MouseDown
        drag_from = True
        mousex_from = Cursor.Position.X - Me.Left
        mousey_from = Cursor.Position.Y - Me.Top
    End Sub

    Private Sub pnl_em_chamada_MouseMove(sender As Object, e As MouseEventArgs) Handles pnl_em_chamada.MouseMove
        If drag_from = True Then
            Me.Top = Cursor.Position.Y - mousey_from
            Me.Left = Cursor.Position.X - mousex_from
        End If
    End Sub

    Private Sub pnl_em_chamada_MouseUp(sender As Object, e As MouseEventArgs) Handles pnl_em_chamada.MouseUp
        drag_from = False
    End Sub

    ''' <summary>
    ''' Same drag start, for the calling panel.
    ''' </summary>
    Private Sub pnl_chamando_MouseDown(sender As Object, e As MouseEventArgs) Handles pnl_chamando.MouseDown
        drag_from = True
        mousex_from = Cursor.Position.X - Me.Left
        mousey_from = Cursor.Position.Y - Me.Top
    End Sub

    Private Sub pnl_chamando_MouseMove(sender As Object, e As MouseEventArgs) Handles pnl_chamando.MouseMove
        If drag_from = True Then
            Me.Top = Cursor.Position.Y - mousey_from
            Me.Left = Cursor.Position.X - mousex_from
        End If
    End Sub

    Private Sub pnl_chamando_MouseUp(sender As Object, e As MouseEventArgs) Handles pnl_chamando.MouseUp
        drag_from = False
    End Sub

    ''' <summary>
    ''' Same drag start, for the transfer panel.
    ''' </summary>
    Private Sub pnl_transferir_MouseDown(sender As Object, e As MouseEventArgs) Handles pnl_transferir.MouseDown
        drag_from = True
        mousex_from = Cursor.Position.X - Me.Left
        mousey_from = Cursor.Position.Y - Me.Top
    End Sub
    Private Sub pnl_transferir_MouseMove(sender As Object, e As MouseEventArgs) Handles pnl_transferir.MouseMove
        If drag_from = True Then
            Me.Top = Cursor.Position.Y - mousey_from
            Me.Left = Cursor.Position.X - mousex_from
        End If
    End Sub

    Private Sub pnl_transferir_MouseUp(sender As Object, e As MouseEventArgs) Handles pnl_transferir.MouseUp
        drag_from = False
    End Sub


    ''' <summary>
    ''' Ends a drag begun on the DTMF panel.
    ''' </summary>
    Private Sub pnl_dtmf_MouseUp(sender As Object, e As MouseEventArgs) Handles pnl_dtmf.MouseUp
        drag_from = False
    End Sub

    ''' <summary>
    ''' Same drag start, for the DTMF panel.
    ''' </summary>
    Private Sub pnl_dtmf_MouseDown(sender As Object, e As MouseEventArgs) Handles pnl_dtmf.MouseDown
        drag_from = True
        mousex_from = Cursor.Position.X - Me.Left
        mousey_from = Cursor.Position.Y - Me.Top
    End Sub

    Private Sub pnl_dtmf_MouseMove(sender As Object, e As MouseEventArgs) Handles pnl_dtmf.MouseMove
        If drag_from = True Then
            Me.Top = Cursor.Position.Y - mousey_from
            Me.Left = Cursor.Position.X - mousex_from
        End If
    End Sub

    ''' <summary>
    ''' Each transfer keypad button sends its digit through keypad.
    ''' </summary>
    Private Sub bt_transfer_1_Click(sender As Object, e As EventArgs) Handles bt_transfer_1.Click
        keypad("1")
    End Sub

    Private Sub bt_transfer_2_Click(sender As Object, e As EventArgs) Handles bt_transfer_2.Click
        keypad("2")
    End Sub

    Private Sub bt_transfer_3_Click(sender As Object, e As EventArgs) Handles bt_transfer_3.Click
        keypad("3")
    End Sub

    Private Sub bt_transfer_4_Click(sender As Object, e As EventArgs) Handles bt_transfer_4.Click
        keypad("4")
    End Sub

    Private Sub bt_transfer_5_Click(sender As Object, e As EventArgs) Handles bt_transfer_5.Click
        keypad("5")
    End Sub

    Private Sub bt_transfer_6_Click(sender As Object, e As EventArgs) Handles bt_transfer_6.Click
        keypad("6")
    End Sub

    Private Sub bt_transfer_7_Click(sender As Object, e As EventArgs) Handles bt_transfer_7.Click
        keypad("7")
    End Sub

    Private Sub bt_transfer_8_Click(sender As Object, e As EventArgs) Handles bt_transfer_8.Click
        keypad("8")
    End Sub

    Private Sub bt_transfer_9_Click(sender As Object, e As EventArgs) Handles bt_transfer_9.Click
        keypad("9")
    End Sub

    ''' <summary>
    ''' Button 10 sends "*", not "10".
    ''' </summary>
    Private Sub bt_transfer_10_Click(sender As Object, e As EventArgs) Handles bt_transfer_10.Click
        keypad("*")
    End Sub

    Private Sub bt_transfer_0_Click(sender As Object, e As EventArgs) Handles bt_transfer_0.Click
        keypad("0")
    End Sub

    ''' <summary>
    ''' Button 11 sends "#".
    ''' </summary>
    Private Sub bt_transfer_11_Click(sender As Object, e As EventArgs) Handles bt_transfer_11.Click
        keypad("#")
    End Sub

    Private Sub tmr_play_busy_Tick(sender As Object, e As EventArgs) Handles tmr_play_busy.Tick

    End Sub

    ''' <summary>
    ''' Sets TopMost to True before BringToFront and then restores the user's always-on-top setting,
    ''' so the window is raised above others even when that setting is off.
    ''' </summary>
    Public Sub softphone_trazer_para_Frente()
        Me.WindowState = FormWindowState.Normal
        Me.TopMost = True
        Me.BringToFront()
        Me.TopMost = My.Settings.app_aways_on_top
    End Sub


    ''' <summary>
    ''' Resumes the call on the given line index into _CallSessions, then sends a call update for
    ''' its session id.
    ''' </summary>
    Public Sub unhold_update_call(ByVal linha As Integer)

        Dim sessid As Integer
        sessid = _CallSessions(linha).getSessionId()

        Console.WriteLine("Unhold/Update: SessionId = " & sessid)

        Dim nRet As Integer
        ' Tries unHold a second time if the first call returns non-zero. The second result is not
        ' checked, because nRet is overwritten by updateCall.
        nRet = _sdkLib.unHold(sessid)
        If nRet <> 0 Then
            nRet = _sdkLib.unHold(sessid)
        End If

        Try

            ' A return of 0 counts as success; any other value starts the retry loop.
            nRet = _sdkLib.updateCall(sessid, True, False)

            If nRet = 0 Then
                Console.WriteLine("update call  - Linha : " & linha.ToString & "ok...")
            Else
                Dim cont As Integer = 0
                ' Retries every 5 ms. When cont reaches 100 the loop forces nRet to 0 and exits,
                ' so there are at most 99 retries and about half a second of blocking on the
                ' calling thread. No failure is reported beyond the console.
                While nRet <> 0
                    cont = cont + 1

                    Threading.Thread.Sleep(5)

                    If cont = 100 Then
                        nRet = 0
                    Else
                        nRet = _sdkLib.updateCall(sessid, True, False)
                        Console.WriteLine("update_call  - Linha : " & linha.ToString & "tentativa: " & cont.ToString & " Resultado:" & nRet.ToString)
                    End If

                End While

            End If
        Catch ex As Exception
            Console.WriteLine("update call erro try ")

        End Try

    End Sub


    ''' <summary>
    ''' Any mouse button on the tray icon enables tmr_session.
    ''' </summary>
    Private Sub tray_MouseDown(sender As Object, e As MouseEventArgs) Handles tray.MouseDown
        tmr_session.Enabled = True

        ' A left click shows and restores the form; any other button shows the tray menu instead.
        If e.Button = MouseButtons.Left Then
            Me.Show()
            Me.WindowState = FormWindowState.Normal
        Else
            mod_systray.mnuSoftphone.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the statistics window and starts its quality timer, so the figures start refreshing.
    ''' </summary>
    Private Sub lbl_qualidade_chamada_Click(sender As Object, e As EventArgs) Handles lbl_qualidade_chamada.Click
        frm_estatisticas.Show()
        frm_estatisticas.tmr_qualidade_chamada.Enabled = True
    End Sub

    ''' <summary>
    ''' Filters as you type. An empty box or the placeholder text lists every contact.
    ''' </summary>
    Private Sub txt_search_transferencia_TextChanged(sender As Object, e As EventArgs) Handles txt_search_transferencia.TextChanged
        If txt_search_transferencia.Text.Length > 0 And txt_search_transferencia.Text <> "Digite o nome ou numero" Then
            buscar_contatos_transferencia(txt_search_transferencia.Text)
        Else
            buscar_contatos_transferencia("")
        End If
    End Sub

    ''' <summary>
    ''' On Enter, the transfer step runs first and clears the contact panel, and the search then
    ''' runs again with the same text.
    ''' </summary>
    Private Sub txt_search_transferencia_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_search_transferencia.KeyPress
        If e.KeyChar = Chr(Keys.Enter) Then
            transferir_conntato_agenda()
        End If

        If e.KeyChar = Chr(Keys.Enter) Then
            buscar_contatos_transferencia(txt_search_transferencia.Text)
        ElseIf e.KeyChar = Chr(Keys.Escape) Then
            txt_search_transferencia.Text = ""
            buscar_contatos_transferencia("")
        Else

        End If
    End Sub

    ''' <summary>
    ''' Writing the placeholder raises TextChanged, which treats it as an empty filter.
    ''' </summary>
    Private Sub txt_search_transferencia_LostFocus(sender As Object, e As EventArgs) Handles txt_search_transferencia.LostFocus
        If txt_search_transferencia.Text = "" Then
            ' Setting the placeholder raises TextChanged, which lists all contacts for it.
            txt_search_transferencia.Text = "Digite o nome ou numero"
        End If

    End Sub

    ''' <summary>
    ''' Clearing the placeholder raises TextChanged with an empty string, which reloads all
    ''' contacts.
    ''' </summary>
    Private Sub txt_search_transferencia_GotFocus(sender As Object, e As EventArgs) Handles txt_search_transferencia.GotFocus
        If txt_search_transferencia.Text = "Digite o nome ou numero" Then
            txt_search_transferencia.Text = ""
        End If
    End Sub

    Private Sub btn_cancelar_transferencia_contato_Click(sender As Object, e As EventArgs) Handles btn_cancelar_transferencia_contato.Click
        cancelar_transferencia_agenda()
    End Sub

    Private Sub btn_transferir_contato_Click(sender As Object, e As EventArgs) Handles btn_transferir_contato.Click
        transferir_conntato_agenda()
    End Sub

    ''' <summary>
    ''' First press, while the label reads "Transferir": the label becomes "Completar" and the call
    ''' is transferred to the typed text. Next press: the call is hung up, the label is reset and
    ''' is_tranfering is cleared, ready for the next transfer.
    ''' </summary>
    Public Sub transferir_conntato_agenda()

        ' Empties the contact list before either step.
        pnl_contact_list_transferencia.Controls.Clear()

        If lbl_acao_transferir_busca.Text = "Transferir" Then
            lbl_acao_transferir_busca.Text = "Completar"
            transferir_ligacao(txt_search_transferencia.Text)
        Else
            softphone_desligar()
            lbl_acao_transferir_busca.Text = "Transferir"
            is_tranfering = False
        End If

    End Sub

    ''' <summary>
    ''' Deletes the last typed character only while the current line's session state is False. An
    ''' empty display is left unchanged.
    ''' </summary>
    Public Sub backspace_display()
        If _CallSessions(_CurrentlyLine).getSessionState = False Then
            If lbl_display.Text.Length > 0 Then
                Dim myNewtext = lbl_display.Text
                myNewtext = myNewtext.Substring(0, myNewtext.Length - 1)
                lbl_display.Text = myNewtext
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the transfer flag and sends "*" as DTMF, then empties both target boxes. Clearing the
    ''' search box raises TextChanged, which reloads all contacts.
    ''' </summary>
    Sub cancelar_transferencia_agenda()
        is_tranfering = False
        send_dtmf("*")
        txt_destino_transferir.Text = ""
        txt_search_transferencia.Text = ""
        ' Moves both transfer panels off-screen to hide them.
        pnl_transferir.Left = -500
        pnl_transferir_contato.Left = -500
    End Sub

    ''' <summary>
    ''' Same drag start, for the transfer-to-contact panel.
    ''' </summary>
    Private Sub pnl_transferir_contato_MouseDown(sender As Object, e As MouseEventArgs) Handles pnl_transferir_contato.MouseDown
        drag_from = True
        mousex_from = Cursor.Position.X - Me.Left
        mousey_from = Cursor.Position.Y - Me.Top
    End Sub

    Private Sub pnl_transferir_contato_MouseMove(sender As Object, e As MouseEventArgs) Handles pnl_transferir_contato.MouseMove
        If drag_from = True Then
            Me.Top = Cursor.Position.Y - mousey_from
            Me.Left = Cursor.Position.X - mousex_from
        End If
    End Sub

    Private Sub pnl_transferir_contato_MouseUp(sender As Object, e As MouseEventArgs) Handles pnl_transferir_contato.MouseUp
        drag_from = False
    End Sub

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposes the designer's component container only on explicit disposal. The base Dispose
        ' always runs, even if that throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

#End Region

End Class
