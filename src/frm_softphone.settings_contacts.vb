' Drives the softphone window's settings panel and its local contact and call-history lists.
' Settings flow from My.Settings into the panel controls through load_panel_settings and
' update_panel_audio_devices. They flow back through save_panel_settings, which saves,
' de-registers and restarts against the server, and then reloads the panel. Contact and history
' searches query cls_local_data and rebuild their panels as docked user controls; add, edit,
' delete and file import write through the same data class and then call buscar_contatos("") to
' refresh. Sliding panels are shown by moving them to Left 0 or -2 and hidden at Left -500, and
' is_contatc_list is set back to True whenever a panel is hidden and the contact list returns.
Imports SOFTPHONE.PortSIP
Imports System.IO

Partial Public Class frm_softphone

    'Audio Devices
    Public Sub update_panel_audio_devices()
        ' The three combo boxes are rebuilt from the shared device lists, so calling this again
        ' does not accumulate duplicate entries.
        cbx_audio_mic.Items.Clear()
        cbx_audio_speaker.Items.Clear()
        cbx_audio_ring.Items.Clear()
        For Each device In list_mic_devices
            cbx_audio_mic.Items.Add(device)
        Next

        For Each device In list_speaker_devices
            cbx_audio_speaker.Items.Add(device)
        Next

        For Each device In list_ring_device
            cbx_audio_ring.Items.Add(device)
        Next

        ' A stored index can exceed the current device list, for example index 3 when only two
        ' speakers exist, and SelectedIndex then throws ArgumentOutOfRangeException; each device
        ' gets its own Try so one bad index does not stop the other two from being selected.
        Try
            cbx_audio_speaker.SelectedIndex = My.Settings.audio_device_speaker
        Catch ex As Exception

        End Try

        Try
            cbx_audio_mic.SelectedIndex = My.Settings.audio_device_mic
        Catch ex As Exception

        End Try

        Try
            cbx_audio_ring.SelectedIndex = My.Settings.audio_device_ring
        Catch ex As Exception

        End Try

    End Sub

    'Settings Panel
    Public Sub load_panel_settings()
        ' change counts the settings that were defaulted, so Save is called at most once and only
        ' when something was filled in; both empty gives change = 2 and a single Save.
        Dim change As Integer = 0
        If My.Settings.sip_srtp = "" Then
            change += 1
            My.Settings.sip_srtp = "None"
        End If

        If My.Settings.sip_transport_type = "" Then
            change += 1
            My.Settings.sip_transport_type = "UDP"
        End If

        If change > 0 Then
            My.Settings.Save()
        End If

        chk_importar_agenda_callbox.Checked = My.Settings.importar_contatos_callbox

        txt_url_callbox_agenda.Text = My.Settings.url_callbox_agenda
        ' With import enabled, the radio choice follows whether the agenda URL equals the SIP
        ' server; with import disabled neither option is touched and both keep their previous
        ' state.
        If txt_url_callbox_agenda.Text = My.Settings.sip_server And chk_importar_agenda_callbox.Checked = True Then
            chk_agenda_endereco_callbox.Checked = True
        ElseIf txt_url_callbox_agenda.Text <> My.Settings.sip_server And chk_importar_agenda_callbox.Checked = True Then
            chk_agenda_endereco_personalizado.Checked = True
        End If

        'transport types
        cbx_transport_type.Items.Clear()
        ' Both combos are cleared before items are added, because this method runs again after
        ' every save.
        cbx_srtp.Items.Clear()

        cbx_transport_type.Items.Add("UDP")
        cbx_transport_type.Items.Add("TLS")
        cbx_transport_type.Items.Add("TCP")
        cbx_transport_type.Items.Add("PERS")


        If My.Settings.sip_transport_type = "" Then
            Try
                cbx_transport_type.SelectedIndex = 1
            Catch ex As Exception

            End Try
        Else
            ' Each selection is wrapped so an index the item list cannot hold leaves the combo's
            ' selection unchanged instead of aborting the whole panel load.
            Select Case My.Settings.sip_transport_type
                Case "UDP"
                    Try
                        cbx_transport_type.SelectedIndex = 1
                    Catch ex As Exception

                    End Try
                Case "TLS"
                    Try
                        cbx_transport_type.SelectedIndex = 2
                    Catch ex As Exception

                    End Try
                Case "TCP"
                    Try
                        cbx_transport_type.SelectedIndex = 3
                    Catch ex As Exception

                    End Try
                Case "PERS"
                    Try
                        cbx_transport_type.SelectedIndex = 4
                    Catch ex As Exception

                    End Try
                Case Else
                    Try
                        cbx_transport_type.SelectedIndex = 5
                    Catch ex As Exception

                    End Try
            End Select
        End If

        'SRTP
        cbx_srtp.Items.Add("None")
        cbx_srtp.Items.Add("Prefer")
        cbx_srtp.Items.Add("Force")

        If My.Settings.sip_srtp = "" Then
            Try
                cbx_srtp.SelectedIndex = 1
            Catch ex As Exception

            End Try
        Else
            ' Any stored value other than the three names falls to Case Else.
            Select Case My.Settings.sip_srtp
                Case "None"
                    Try
                        cbx_srtp.SelectedIndex = 1
                    Catch ex As Exception

                    End Try

                Case "Prefer"
                    Try
                        cbx_srtp.SelectedIndex = 2
                    Catch ex As Exception

                    End Try

                Case "Force"
                    Try
                        cbx_srtp.SelectedIndex = 3
                    Catch ex As Exception

                    End Try

                Case Else
                    Try
                        cbx_srtp.SelectedIndex = 1
                    Catch ex As Exception

                    End Try
            End Select
        End If

        txt_username.Text = My.Settings.sip_username
        txt_password.Text = My.Settings.sip_password
        txt_sip_port.Text = My.Settings.sip_port.ToString
        txt_sip_server.Text = My.Settings.sip_server

        ' When failover is disabled the secondary-server box is locked and its text is not
        ' reloaded, so it keeps whatever it held before.
        If My.Settings.desabilitar_failover Then
            txt_sip_server2.Enabled = False
            txt_sip_server2.ReadOnly = True

        Else
            txt_sip_server2.Text = My.Settings.sip_server2
            txt_sip_server2.Enabled = True
            txt_sip_server2.ReadOnly = False
        End If

        ' Setting Text makes the combo select the item whose text matches the stored string, so
        ' the final displayed transport and SRTP follow the saved settings after the index
        ' assignments above.
        cbx_transport_type.Text = My.Settings.sip_transport_type
        cbx_srtp.Text = My.Settings.sip_srtp

        'startup
        chk_startup_with_windows.Checked = My.Settings.iniciar_com_windows

        'config audio
        Try
            ' All three audio selections share one Try, so an out-of-range mic index also leaves
            ' the speaker and ring unset here, unlike update_panel_audio_devices, which guards
            ' each one separately.
            cbx_audio_mic.SelectedIndex = My.Settings.audio_device_mic
            cbx_audio_speaker.SelectedIndex = My.Settings.audio_device_speaker
            cbx_audio_ring.SelectedIndex = My.Settings.audio_device_ring

        Catch ex As Exception

        End Try
        ' Connection fields are editable only when require_cbx_admin is False. These assignments
        ' run last, so they override the failover state set earlier: with admin required,
        ' txt_sip_server2 ends disabled even if failover is on; without it, the box ends enabled
        ' even when failover is disabled, though it stays ReadOnly.
        Dim habilitar As Boolean = False
        If My.Settings.require_cbx_admin = False Then
            habilitar = True
        End If

        txt_username.Enabled = habilitar
        txt_password.Enabled = habilitar
        txt_sip_port.Enabled = habilitar
        txt_sip_server.Enabled = habilitar
        txt_password.Enabled = habilitar
        txt_sip_server2.Enabled = habilitar
        cbx_transport_type.Enabled = habilitar
        cbx_srtp.Enabled = habilitar
        chk_startup_with_windows.Enabled = habilitar
    End Sub

    ''' <summary>
    ''' Runs only when verificar_atualizacoes is set; when check_update returns False, the main
    ''' window hides and frm_sf_update opens with its checkbox mirroring the same setting.
    ''' </summary>
    Sub check_update_softphone()
        If My.Settings.verificar_atualizacoes Then
            Dim is_update As Boolean = check_update()
            If is_update = False Then
                Me.Hide()
                frm_sf_update.chk_verificar_atualizacoes.Checked = My.Settings.verificar_atualizacoes
                frm_sf_update.Show()

            End If
        End If


    End Sub

    'settings actions
    Private Sub save_panel_settings()
        'this percedure will be called by the cmd_ok_Click sub or will be called separatedly
        ' it will store the data on the aplication configuration file
        ' it also will update the application config on miscalaneos form
        If Not IsNumeric(txt_sip_port.Text) Then
            ' The port is validated before anything is written, so a non-numeric port returns with
            ' no setting changed and no reconnect.
            MsgBox("A porta deve ser informada em números", MsgBoxStyle.Information, "Atenção")
            Return
        End If
        ' From here any runtime error skips to the next statement, so a failing assignment or call
        ' does not stop the save, reconnect and reload that follow.
        On Error Resume Next
        My.Settings.sip_username = txt_username.Text
        ' The auth name is overwritten with the username only when it already holds a value; an
        ' empty auth name stays empty.
        If My.Settings.sip_auth_name <> "" Then
            My.Settings.sip_auth_name = txt_username.Text
        End If

        My.Settings.sip_password = txt_password.Text
        My.Settings.sip_port = CInt(txt_sip_port.Text)
        My.Settings.sip_server = txt_sip_server.Text
        My.Settings.sip_server2 = txt_sip_server2.Text
        My.Settings.sip_transport_type = cbx_transport_type.Text
        My.Settings.sip_srtp = cbx_srtp.Text
        ' Audio devices are stored as combo indices, which are -1 when nothing is selected.
        My.Settings.audio_device_mic = cbx_audio_mic.SelectedIndex
        My.Settings.audio_device_speaker = cbx_audio_speaker.SelectedIndex
        My.Settings.audio_device_ring = cbx_audio_ring.SelectedIndex


        My.Settings.iniciar_com_windows = chk_startup_with_windows.Checked
        ' setStartup receives the same checkbox value that is stored, keeping the flag and the
        ' call in step.
        setStartup(chk_startup_with_windows.Checked)


        ' Settings are persisted before the tab switch and the server calls, so they are kept even
        ' if a later step fails.
        My.Settings.Save()
        mostrar_abas("teclado")
        lbl_ramal.Text = ""
        ' DoEvents lets the cleared extension label and the keypad tab paint before the server
        ' calls run.
        Application.DoEvents()


        ' De-register comes before the restart; afterwards both frm_settings and this panel reload
        ' so every view reflects the saved values, and update_ring_file runs last.
        deRegisterFromServer()
        restartFromServer()

        frm_settings.load_sip_settigns()
        load_panel_settings()
        update_ring_file()

    End Sub

    Private Sub btHistory_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btHistory.Click
        mostrar_abas("historico")
    End Sub

    Private Sub btKeyboard_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btKeyboard.Click
        mostrar_abas("teclado")
    End Sub

    Private Sub btConfig_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btConfig.Click
        mostrar_abas("configuracoes")
    End Sub

    Private Sub cmd_config_avancado_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd_config_avancado.Click
        ' When require_cbx_admin is set, advanced settings open through frm_autentica_usuario
        ' instead of frm_settings directly.
        If My.Settings.require_cbx_admin = False Then
            frm_settings.Show()
        Else
            frm_autentica_usuario.Show()
        End If
    End Sub

    Private Sub cmd_ok_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmd_ok.Click
        save_panel_settings()
    End Sub


    ' Removes the cards of a list and disposes them, so their window handles are freed.
    Private Sub limpa_lista(lista As Control)
        ' Disposing a child also removes it from its parent's Controls, so index 0 is always the
        ' next card and the loop ends once the collection is empty.
        Do While lista.Controls.Count > 0
            lista.Controls(0).Dispose()
        Loop
    End Sub

    ''' <summary>
    ''' Rebuilds pnl_contact_list from dao.contatoBuscar(busca); each row supplies "nome", "numero"
    ''' and "tipo", and the number is used both as the displayed text and as the number to dial.
    ''' </summary>
    Private Sub buscar_contatos(ByVal busca As String)
        Dim tipo As Integer = 0
        If tipo = 0 Then
            limpa_lista(pnl_contact_list)
        Else
            list_contacts.BorderStyle = BorderStyle.None
            list_contacts.Clear()
            pnl_contact_list.Left = -500
            list_contacts.Left = 0

            list_contacts.View = View.Details
            list_contacts.FullRowSelect = True
            list_contacts.Columns.Add("Nome", 280) ' prepare the column
            list_contacts.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        End If

        Dim id As Integer = 1
        Try

            Dim dao As New cls_local_data
            dao.inicialize()
            For Each row In dao.contatoBuscar(busca)

                If tipo = 0 Then


                    If id = 10 Then
                        id = 1
                    Else
                        id += 1
                    End If

                    Dim ucContato As New ucContato
                    ucContato.setContactName(row("nome"))
                    ucContato.setContactDisplayNumber(row("numero"))
                    ucContato.setContactNumber(row("numero"))
                    ucContato.setContactTipo(row("tipo"))
                    ucContato.Parent = Me.pnl_contact_list
                    ucContato.Dock = DockStyle.Top
                    pnl_contact_list.Controls.Add(ucContato)
                Else
                    Dim name As String = " " & row("nome")

                    list_contacts.Items.Add(name, 0)
                End If

                ' DoEvents after each card keeps the window responsive and paints cards as they
                ' arrive, but it also lets other UI events, such as further keystrokes in the
                ' search box, run mid-loop.
                Application.DoEvents()

            Next
            dao = Nothing

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Works like buscar_contatos but fills the transfer panel from contatoBuscarTransferencia, and
    ''' each card is switched to its transfer action with a transparent background.
    ''' </summary>
    Private Sub buscar_contatos_transferencia(ByVal busca As String)
        pnl_contact_list_transferencia.Controls.Clear()
        Dim id As Integer = 1
        Try

            Dim dao As New cls_local_data
            dao.inicialize()
            For Each row In dao.contatoBuscarTransferencia(busca)
                If id = 10 Then
                    id = 1
                Else
                    id += 1
                End If

                Dim ucContato As New ucContato
                ucContato.setContactName(row("nome"))
                ucContato.setContactDisplayNumber(row("numero"))
                ucContato.setContactNumber(row("numero"))
                ucContato.setContactTipo(row("tipo"))
                ucContato.Parent = Me.pnl_contact_list_transferencia
                ucContato.Dock = DockStyle.Top
                ucContato.set_action_transfer()
                ucContato.BackColor = Color.Transparent
                pnl_contact_list_transferencia.Controls.Add(ucContato)
                Application.DoEvents()

            Next
            dao = Nothing

        Catch ex As Exception

        End Try

    End Sub

    Private Sub buscar_historico(ByVal busca As String)
        Dim tipo As Integer = 0
        limpa_lista(pnl_call_history)
        Try
            Dim dao As New cls_local_data
            dao.inicialize()
            Dim lista = dao.buscaHistorico(busca)
            ' Only day and month are compared. A "data" value such as "14/03 10:22" shows "10:22"
            ' when today is 14/03 and "14/03" on any other day.
            Dim hoje As String = Now.ToString("dd/MM")
            Dim exibicao As String = ""
            For Each row In lista

                ' The split assumes a date part, a space and a time part; a value without a space
                ' fails on data(1) only when its date matches today, and the Catch then ends the
                ' list at that row.
                Dim data() As String = row("data").Split(" ")
                If data(0) = hoje Then
                    exibicao = data(1)
                Else
                    exibicao = data(0)
                End If

                Dim ucCallHistory As New ucCallHistory
                ucCallHistory.setContactName(row("nome"))
                ucCallHistory.setContactDisplayNumber(row("numero"))
                ucCallHistory.setContactNumber(row("numero"))
                ucCallHistory.setContactSentido(row("sentido"))
                ucCallHistory.SetContactData(exibicao)

                ucCallHistory.Parent = Me.pnl_call_history
                ucCallHistory.Dock = DockStyle.Top
                pnl_call_history.Controls.Add(ucCallHistory)
                Application.DoEvents()

            Next
            dao = Nothing

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Slides the add-contact tab into view at Left -2; the cancel handlers reverse this by moving
    ''' it back to -500 and restoring is_contatc_list.
    ''' </summary>
    Private Sub img_add_contato_Click(sender As Object, e As EventArgs) Handles img_add_contato.Click
        tab_contatos.SelectedTab = tab_contato_adicionar
        tab_contatos.Left = -2
        tab_contatos.BringToFront()
        is_contatc_list = False
    End Sub

    Private Sub btContacts_Click(sender As Object, e As EventArgs) Handles btContacts.Click
        mostrar_abas("contatos")
    End Sub

    Private Sub cmd_cancelar_add_contato_Click(sender As Object, e As EventArgs) Handles cmd_cancelar_add_contato.Click
        tab_contatos.Left = -500
        is_contatc_list = True
    End Sub

    Private Sub cmd_cancelar_importar_contatos_Click(sender As Object, e As EventArgs) Handles cmd_cancelar_importar_contatos.Click
        tab_contatos.Left = -500
        is_contatc_list = True
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs)
        tab_contatos.Left = -500
        is_contatc_list = True
    End Sub

    Private Sub cmd_salvar_contato_Click(sender As Object, e As EventArgs) Handles cmd_salvar_contato.Click
        Dim dao As New cls_local_data
        dao.inicialize()

        Dim numero As String = txt_add_contato_telefone.Text
        Dim nome As String = txt_add_contato_nome.Text

        ' Both fields must be non-blank after trimming, or the handler returns with the form still
        ' open and nothing saved.
        If numero.Trim = "" Then
            Return
        End If

        If nome.Trim = "" Then
            Return
        End If

        ' New contacts are stored with type "local". An insert error is only logged, and the form
        ' still resets and the list still refreshes.
        Try
            dao.contatoInserirAtualisar(numero, nome, "local")
        Catch ex As Exception
            writeExeption(ex)
        End Try
        dao = Nothing


        txt_add_contato_telefone.Text = ""
        txt_add_contato_nome.Text = ""
        tab_contatos.Left = -500
        is_contatc_list = True

        buscar_contatos("")
    End Sub

    ''' <summary>
    ''' Each line of the file is split on ";" with field 0 as the name and field 1 as the number. A
    ''' file with "Ana;1234" and ";5678" reports Importados: 1 Erros: 1. A line with fewer than two
    ''' fields, or a failing insert, jumps to the Catch and ends the import, and rows already
    ''' inserted stay.
    ''' </summary>
    Private Sub cmd_importar_contatos_Click(sender As Object, e As EventArgs) Handles cmd_importar_contatos.Click
        Dim fileName As String = txt_importar_conatos_arquivo.Text
        If System.IO.File.Exists(fileName) = False Then
            txt_importar_conatos_arquivo.Text = ""
            MsgBox("Não foi possivel localizar o arquivo")
        Else
            Dim name As String
            Dim number As String
            Try
                ' The warning panel is painted before parsing starts and hidden again on both the
                ' success and failure paths.
                pnl_aviso_importacao.BringToFront()
                pnl_aviso_importacao.Visible = True
                Application.DoEvents()
                Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(fileName)

                    MyReader.Delimiters = New String() {";"}
                    MyReader.TextFieldType = FileIO.FieldType.Delimited

                    Dim linhas As Int32 = 0
                    Dim [imports] As Int32 = 0
                    Dim erros As Int32 = 0
                    Dim valida_pula As Boolean = False
                    Dim dao As New cls_local_data
                    dao.inicialize()

                    While Not MyReader.EndOfData

                        valida_pula = False
                        linhas = linhas + 1
                        Dim currentRow As String() = MyReader.ReadFields

                        name = currentRow(0)
                        number = currentRow(1)
                        If name.Trim = "" Then
                            valida_pula = True
                        End If

                        If number.Trim = "" Then
                            valida_pula = True
                        End If

                        ' Only rows with both fields non-blank are inserted, as type "local"; a
                        ' skipped row counts as an error but does not stop the loop.
                        If valida_pula = False Then
                            dao.contatoInserirAtualisar(number, name, "local")
                            [imports] = [imports] + 1

                        Else
                            erros = erros + 1
                        End If

                    End While

                    dao = Nothing
                    pnl_aviso_importacao.SendToBack()
                    pnl_aviso_importacao.Visible = False
                    Application.DoEvents()

                    MsgBox("Importação concluida" & vbNewLine & "Importados: " & [imports] & " Erros: " & erros)
                    txt_importar_conatos_arquivo.Text = ""
                    ' After the summary, the import view slides away and the contact list reloads
                    ' unfiltered so imported entries appear.
                    tab_contatos.Left = -500
                    is_contatc_list = True
                    buscar_contatos("")
                End Using
            Catch ex As Exception
                pnl_aviso_importacao.SendToBack()
                pnl_aviso_importacao.Visible = False
                Application.DoEvents()


                txt_importar_conatos_arquivo.Text = ""
                MsgBox("Nâo foi possivel importar o arquivo informado")

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Only fills the file textbox; the import itself runs from cmd_importar_contatos_Click.
    ''' Cancelling the dialog leaves fileName empty, which clears the textbox.
    ''' </summary>
    Private Sub cmd_importar_contatos_arquivo_Click(sender As Object, e As EventArgs) Handles cmd_importar_contatos_arquivo.Click
        Dim OpenFileDialog1 As New OpenFileDialog
        Dim fileName As String = ""
        OpenFileDialog1.Title = "Selecionar arquivo"
        OpenFileDialog1.InitialDirectory = "C:\"
        OpenFileDialog1.Filter = "All files (*.*)|*.*|All files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 2
        OpenFileDialog1.RestoreDirectory = True
        If (OpenFileDialog1.ShowDialog() = DialogResult.OK) Then
            fileName = OpenFileDialog1.FileName
        End If

        txt_importar_conatos_arquivo.Text = fileName
    End Sub

    ''' <summary>
    ''' The original name and number are kept in labels so save and delete can find the stored
    ''' record after the text boxes are edited. Contacts of tipo "callbox" open read-only, with
    ''' their fields and both buttons disabled.
    ''' </summary>
    Sub editar_contato(ByVal nome As String, ByVal numero As String, ByVal tipo As String)
        txt_editar_contato_numero.Text = numero
        txt_editar_contato_nome.Text = nome
        lbl_editar_contato_nome_original.Text = nome
        lbl_editar_contato_numero_original.Text = numero

        If tipo = "callbox" Then
            txt_editar_contato_nome.Enabled = False
            txt_editar_contato_numero.Enabled = False
            cmd_editar_contato_salvar.Enabled = False
            cmd_apagar_contato.Enabled = False
        Else
            txt_editar_contato_nome.Enabled = True
            txt_editar_contato_numero.Enabled = True
            cmd_editar_contato_salvar.Enabled = True
            cmd_apagar_contato.Enabled = True
        End If

        pnl_editar_contatos.BringToFront()
        pnl_editar_contatos.Left = 0

    End Sub
    ''' <summary>
    ''' Strips formatting characters before dialing, so "(11) 1234-5678" becomes "1112345678". The
    ''' display is cleared and a free line is picked before the number is written to lbl_display, so
    ''' the cleanup cannot wipe it; softphone_chamar(False) runs last.
    ''' </summary>
    Sub softphone_chamar_contato(ByVal numero As String)
        numero = numero.Replace("(", "")
        numero = numero.Replace(")", "")
        numero = numero.Replace("-", "")
        numero = numero.Replace(" ", "")
        numero = numero.Replace("/", "")
        numero = numero.Replace("\", "")
        numero = numero.Replace("@", "")
        numero = numero.Replace(",", "")
        mostrar_abas("teclado")
        softphone_clean_display()
        seleciona_linha_livre()
        lbl_display.Text = numero
        softphone_idle_time_update()
        softphone_chamar(False)

    End Sub
    Private Sub cmd_editar_contato_voltar_Click(sender As Object, e As EventArgs) Handles cmd_editar_contato_voltar.Click
        pnl_editar_contatos.Left = -500
        is_contatc_list = True


    End Sub

    Private Sub cmd_apagar_contato_Click(sender As Object, e As EventArgs) Handles cmd_apagar_contato.Click
        Dim dao As New cls_local_data
        dao.inicialize()

        ' Deletion uses the original number and name from the labels, so text typed into the edit
        ' boxes does not change which record is removed.
        Dim new_numero As String = txt_editar_contato_numero.Text
        Dim new_nome As String = txt_editar_contato_nome.Text
        Dim nome As String = lbl_editar_contato_nome_original.Text
        Dim numero As String = lbl_editar_contato_numero_original.Text


        Try
            dao.contatoDeletarContatoUnico(numero, nome)

        Catch ex As Exception
            writeExeption(ex)
        End Try
        dao = Nothing


        pnl_editar_contatos.Left = -500
        is_contatc_list = True

        buscar_contatos("")

    End Sub

    Private Sub cmd_editar_contato_salvar_Click(sender As Object, e As EventArgs) Handles cmd_editar_contato_salvar.Click
        Dim dao As New cls_local_data
        dao.inicialize()

        Dim new_numero As String = txt_editar_contato_numero.Text
        Dim new_nome As String = txt_editar_contato_nome.Text
        Dim nome As String = lbl_editar_contato_nome_original.Text
        Dim numero As String = lbl_editar_contato_numero_original.Text

        ' Same blank-field rule as adding; the update receives the new values together with the
        ' original number and name, which identify the record.
        If new_numero.Trim = "" Then
            Return
        End If

        If new_nome.Trim = "" Then
            Return
        End If

        Try
            dao.contatoInserirAtualisarFull(new_numero, new_nome, numero, nome)

        Catch ex As Exception
            writeExeption(ex)
        End Try
        dao = Nothing


        pnl_editar_contatos.Left = -500
        is_contatc_list = True

        buscar_contatos("")
    End Sub

    ''' <summary>
    ''' Searches run only when the length is at least 2 and a multiple of 3, so typing "mar"
    ''' searches at 3 characters while "ma" does not. Enter searches at any length.
    ''' </summary>
    Private Sub txt_search_TextChanged(sender As Object, e As EventArgs) Handles txt_search.TextChanged
        If txt_search.Text.Length < 2 Then
            Return
        End If

        Dim resto As Int32 = txt_search.Text.Length Mod 3
        If resto = 0 Then
            buscar_contatos(txt_search.Text)

        End If
    End Sub

    Private Sub txt_search_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_search.KeyPress
        Select Case e.KeyChar
            Case Microsoft.VisualBasic.ChrW(Keys.Enter)
                buscar_contatos(txt_search.Text)

            ' Escape clears the box and reloads every contact with an empty search.
            Case Microsoft.VisualBasic.ChrW(Keys.Escape)
                txt_search.Text = ""
                buscar_contatos("")

        End Select
    End Sub

    Private Sub txt_search_LostFocus(sender As Object, e As EventArgs) Handles txt_search.LostFocus
        If txt_search.Text = "" Then
            ' Writing the 20-character placeholder raises TextChanged, but 20 Mod 3 = 2, so it
            ' starts no search.
            txt_search.Text = "Localizar um contato"
            txt_search.ForeColor = Color.DarkGray
        End If
    End Sub

    Private Sub txt_search_GotFocus(sender As Object, e As EventArgs) Handles txt_search.GotFocus
        ' Only the exact placeholder text is removed on focus; the resulting empty text is shorter
        ' than 2 characters, so TextChanged returns without searching.
        If txt_search.Text = "Localizar um contato" Then
            txt_search.Text = ""
            txt_search.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' History search follows the same length rule as the contact search: at least 2 characters and
    ''' a length that is a multiple of 3.
    ''' </summary>
    Private Sub txt_search_history_TextChanged(sender As Object, e As EventArgs) Handles txt_search_history.TextChanged
        If txt_search_history.Text.Length < 2 Then
            Return
        End If

        Dim resto As Int32 = txt_search_history.Text.Length Mod 3
        If resto = 0 Then
            buscar_historico(txt_search_history.Text)

        End If
    End Sub

End Class
