''' <summary>
''' Shows live statistics for up to two call sessions held by frm_softphone, refreshed on each
''' tmr_qualidade_chamada tick through qualidade_chamada. Each refresh counts the sessions whose
''' state is "UP". With none, it shows a no-calls label and blanks the fields; otherwise it reads
''' the status arrays and fills latency, jitter, packet counts, loss percentage and a coloured
''' quality word, merging two calls into the worse figures. The window is dragged by its header
''' image through three mouse handlers that share the drag fields, and both close controls stop the
''' timer before hiding the form.
''' </summary>
Public Class frm_estatisticas

    Dim linha_ativa = 0


    ''' <summary>
    ''' The offsets hold the cursor position relative to the form's top-left corner at MouseDown, so
    ''' the same point of the form stays under the cursor while dragging.
    ''' </summary>
    Private drag_from As Boolean  'Used for moving the window by its header
    Private mousex_from As Integer
    Private mousey_from As Integer

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' Adds an extra bit to the window class style taken from the base parameters and
            ' leaves the other bits untouched.
            cp.ClassStyle = cp.ClassStyle Or 131072
            Return cp
        End Get
    End Property

    Private Sub img_header_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles img_header.MouseDown
        'Start moving the window
        drag_from = True
        mousex_from = Windows.Forms.Cursor.Position.X - Me.Left
        mousey_from = Windows.Forms.Cursor.Position.Y - Me.Top
    End Sub

    Private Sub img_header_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles img_header.MouseMove
        'While we move the window
        If drag_from = True Then
            ' Subtracting the stored offset keeps the grab point fixed; for example, a cursor Y of
            ' 500 with an offset of 40 puts Top at 460.
            Me.Top = Windows.Forms.Cursor.Position.Y - mousey_from
            Me.Left = Windows.Forms.Cursor.Position.X - mousex_from
        End If
    End Sub

    Private Sub img_header_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles img_header.MouseUp
        'Stop moving the window
        drag_from = False
    End Sub

    Private Sub img_sair_Click(sender As Object, e As EventArgs) Handles img_sair.Click
        ' Stops the timer before hiding so no refresh runs while the form is hidden.
        tmr_qualidade_chamada.Enabled = False
        Me.Hide()
    End Sub

    Private Sub qualidade_chamada()
        Dim cont_chamadas = 0
        Dim qualidade As Integer = 10
        Dim qualidade_atual As Integer = 10
        Dim state_CallSessions1 As String
        Dim state_CallSessions2 As String
        state_CallSessions1 = frm_softphone._CallSessions(1).wn_get_session_state()
        state_CallSessions2 = frm_softphone._CallSessions(2).wn_get_session_state()

        If state_CallSessions1 = "UP" Then
            cont_chamadas += 1
        End If
        If state_CallSessions2 = "UP" Then
            cont_chamadas += 1
        End If

        ' The fields are cleared only when the label first becomes visible, so repeated idle ticks
        ' do not rewrite them.
        If cont_chamadas = 0 Then
            If lbl_sem_chamadas.Visible = False Then
                lbl_sem_chamadas.Visible = True
                txt_qualidade_chamada.Text = ""
                txt_latencia.Text = ""
                txt_jitter.Text = ""
                txt_pacotes.Text = ""
                txt_pacotes_perdidos.Text = ""
                txt_porcentagem_perda.Text = ""
            End If
        Else
            lbl_sem_chamadas.Visible = False

            Dim ms_jitter As Integer = 0
            Dim ms_latency As Integer = 0
            Dim pacotes_recebidos As Integer = 0
            Dim pacotes_perdidos As Integer = 0
            Dim porcentagem_perda As Integer = 0

            Select Case cont_chamadas
                Case 1
                    If lbl_sem_chamadas.Visible = True Then
                        lbl_sem_chamadas.Visible = False
                    End If

                    ' Exactly one session is UP here, so one of the two branches assigns stats.
                    Dim stats() As Integer
                    If state_CallSessions1 = "UP" Then
                        stats = frm_softphone._CallSessions(1).wn_get_session_status()
                    ElseIf state_CallSessions2 = "UP" Then
                        stats = frm_softphone._CallSessions(2).wn_get_session_status()

                    End If

                    ms_jitter = stats(0)
                    ms_latency = stats(1)
                    pacotes_recebidos = stats(2)
                    pacotes_perdidos = stats(3)
                    porcentagem_perda = stats(4)
                    qualidade_atual = stats(7)
                Case 2
                    If lbl_sem_chamadas.Visible = True Then
                        lbl_sem_chamadas.Visible = False
                    End If

                    Dim stats1() As Integer = frm_softphone._CallSessions(1).wn_get_session_status()
                    Dim stats2() As Integer = frm_softphone._CallSessions(2).wn_get_session_status()

                    ms_jitter = stats1(0)
                    ms_latency = stats1(1)
                    pacotes_recebidos = stats1(2)
                    pacotes_perdidos = stats1(3)
                    qualidade_atual = stats1(7)

                    ' Jitter and latency take the larger of the two calls, packet counts are
                    ' summed and quality takes the lower value, so the display reflects the worse
                    ' call.
                    If stats2(0) > ms_jitter Then
                        ms_jitter = stats2(0)
                    End If
                    If stats2(1) > ms_latency Then
                        ms_latency = stats2(1)
                    End If
                    pacotes_recebidos += stats2(2)
                    pacotes_perdidos += stats2(3)
                    ' The loss percentage is recomputed from the summed counts rather than taken
                    ' from either session's own figure. For example, 5 lost of 200 received gives
                    ' 2.5, which CInt rounds to 2. With zero lost or zero received it stays 0.
                    If pacotes_perdidos > 0 And pacotes_recebidos > 0 Then
                        porcentagem_perda = CInt((pacotes_perdidos / pacotes_recebidos) * 100)
                    End If
                    If stats2(7) < qualidade_atual Then
                        qualidade_atual = stats2(7)
                    End If

            End Select


            ' Integer quality above 6 shows as Boa, exactly 6 as Regular, and 5 or below as Ruim;
            ' for example, 7 is green, 6 yellow and 3 red.
            If qualidade_atual > 6 Then
                txt_qualidade_chamada.Text = "Boa"
                txt_qualidade_chamada.ForeColor = Color.Green
            ElseIf qualidade_atual > 5 Then
                txt_qualidade_chamada.Text = "Regular"
                txt_qualidade_chamada.ForeColor = Color.Yellow
            Else
                txt_qualidade_chamada.Text = "Ruim"
                txt_qualidade_chamada.ForeColor = Color.Red
            End If

            txt_latencia.Text = ms_latency.ToString + "ms"
            txt_jitter.Text = ms_jitter.ToString + "ms"
            txt_pacotes.Text = pacotes_recebidos.ToString
            txt_pacotes_perdidos.Text = pacotes_perdidos.ToString
            txt_porcentagem_perda.Text = porcentagem_perda.ToString + "%"
        End If

    End Sub

    Private Sub tmr_qualidade_chamada_Tick(sender As Object, e As EventArgs) Handles tmr_qualidade_chamada.Tick
        qualidade_chamada()
    End Sub

    ''' <summary>
    ''' Like img_sair, this stops the timer and then hides the form rather than closing it.
    ''' </summary>
    Private Sub cmd_fechar_Click(sender As Object, e As EventArgs) Handles cmd_fechar.Click
        tmr_qualidade_chamada.Enabled = False
        Me.Hide()
    End Sub
End Class
