''' <summary>
''' Shows a status window while an update check runs, then routes on its result. check_for_updates
''' makes the window visible and topmost, pumps messages so the status text paints, and then calls
''' mdl_update.check_update. A False result hides this window and opens frm_sf_update; otherwise the
''' window reports that no update exists and shows its close button again. The header image works as
''' a drag handle, and its three mouse handlers share the drag flag and the cursor offset fields.
''' </summary>
Public Class frm_check_update

#Region "MOVE FORM"
    Dim drag_from As Boolean
    Dim mousex_from As Integer
    Dim mousey_from As Integer

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim parms As CreateParams = MyBase.CreateParams
            ' The OR keeps every style bit the base class already set and adds this one.
            parms.ClassStyle = parms.ClassStyle Or &H20000
            Return parms
        End Get
    End Property

    Private Sub img_header_MouseDown(sender As Object, e As MouseEventArgs) Handles img_header.MouseDown
        drag_from = True
        ' Offset from the cursor to the form corner; MouseMove subtracts it so the form moves with
        ' the cursor without jumping.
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
#End Region

    Private Sub cmd_sair_Click(sender As Object, e As EventArgs) Handles cmd_sair.Click
        Hide()
    End Sub

    Public Sub check_for_updates()
        lbl_status.Text = "Verificando atualização, aguarde..."
        cmd_sair.Visible = False

        TopMost = True
        Show()

        ' Lets the newly shown window and status text paint before the blocking check starts.
        Application.DoEvents()

        If mdl_update.check_update() = False Then
            Hide()
            ' Syncs the checkbox with the saved setting before the update form appears.
            My.Forms.frm_sf_update.chk_verificar_atualizacoes.Checked = My.Settings.verificar_atualizacoes
            My.Forms.frm_sf_update.Show()
        Else
            lbl_status.Text = "Não existem atualizações disponiveis"
            cmd_sair.Visible = True
        End If
    End Sub

    Private Sub frm_check_update_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MaximumSize = New Size With {
            .Width = Width,
            .Height = Height
        }
    End Sub

    Private Sub frm_check_update_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If WindowState = FormWindowState.Maximized Then
            WindowState = FormWindowState.Normal
        End If
    End Sub
End Class
