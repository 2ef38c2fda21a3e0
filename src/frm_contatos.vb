''' <summary>
''' Implements a borderless contacts window that the user moves by dragging the header image and
''' resizes with three thin edge panels, relaying out its child controls on every size change. The
''' header mouse handlers share a drag flag and a cursor offset, while the three resize grips share
''' one flag, GripDrag, and a pair of stored sizes; each gesture is armed on MouseDown, applied on
''' MouseMove and cleared on MouseUp. The search box shows a grey placeholder text that is removed
''' on focus and restored when left empty. An offscreen text box takes focus, so the search box
''' keeps its placeholder until the user clicks it.
''' </summary>
Public Class frm_contatos
    ''' <summary>
    ''' Set only between MouseDown and MouseUp on the header, so the form moves only while the
    ''' button is held.
    ''' </summary>
    Private drag_from As Boolean
    Private mousex_from As Integer
    Private mousey_from As Integer

    Dim GripDrag As Boolean
    Dim InitialSizeX As Integer
    Dim InitialSizeY As Integer

    ''' <summary>
    ''' ORs one extra bit into the window class style and keeps every other flag the base class set.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            Dim cp = MyBase.CreateParams
            cp.ClassStyle = cp.ClassStyle Or &H20000
            Return cp
        End Get
    End Property

    ''' <summary>
    ''' Maps ids 1 to 10 to fixed colour strings; any other id, such as 0 or 11, falls to Case Else
    ''' and gets the same colour as id 1.
    ''' </summary>
    Private Function getColorById(ByVal id As Integer) As String
        Select Case id
            Case 1 : Return "#85d9f8"
            Case 2 : Return "#f495bf"
            Case 3 : Return "#f7b189"
            Case 4 : Return "#61d6d6"
            Case 5 : Return "#a8e5c2"
            Case 6 : Return "#cae0d9"
            Case 7 : Return "#b5b5e2"
            Case 8 : Return "#a992d4"
            Case 9 : Return "#e476c1"
            Case 10 : Return "#ffbfbf"
            Case Else : Return "#85d9f8"
        End Select
    End Function

    Private Sub img_header_MouseDown(sender As Object, e As MouseEventArgs) Handles img_header.MouseDown
        drag_from = True
        ' Keeps the cursor's offset from the form's corner, so the grabbed point stays under the
        ' cursor. For example, Left 100 and cursor X 150 give 50; a later cursor X of 200 moves
        ' Left to 150.
        mousex_from = Cursor.Position.X - Me.Left
        mousey_from = Cursor.Position.Y - Me.Top
    End Sub

    Private Sub img_header_MouseMove(sender As Object, e As MouseEventArgs) Handles img_header.MouseMove
        If drag_from Then
            Me.Top = Cursor.Position.Y - mousey_from
            Me.Left = Cursor.Position.X - mousex_from
        End If
    End Sub

    Private Sub img_header_MouseUp(sender As Object, e As MouseEventArgs) Handles img_header.MouseUp
        drag_from = False
    End Sub

    Private Sub startup_components()
        ' At -100 the box is off the visible client area but can still hold focus, keeping focus
        ' away from the search box.
        Me.txt_keep_focus.Left = -100
        Me.txt_keep_focus.Focus()
        Me.pnl_resize_both.BackColor = Me.BackColor
        Me.pnl_resize_height.BackColor = Me.BackColor
        Me.pnl_resize_widith.BackColor = Me.BackColor
    End Sub

    ''' <summary>
    ''' Every size and position is derived from the form's current size, so this can run on each
    ''' Resize, including maximize and restore.
    ''' </summary>
    Private Sub resizeContactForm()
        Me.img_header.Width = (Me.Width * 2)
        Me.img_sair.Left = (Me.Width - 17)
        Me.pnl_contact_list.Width = (Me.Width - 6)
        ' Fills the space from the list's top down to just above the corner grip.
        Me.pnl_contact_list.Height = ((Me.Height - Me.pnl_contact_list.Top) - Me.pnl_resize_both.Height)
        Me.txt_search.Left = ((Me.Width - Me.txt_search.Width) - 6)
        Me.pnl_line.Width = pnl_contact_list.Width
        Me.pnl_resize_both.Top = (Me.Height - Me.pnl_resize_both.Height)
        Me.pnl_resize_both.Left = (Me.Width - Me.pnl_resize_both.Width)
        Me.pnl_resize_widith.Top = 40
        ' The width grip is a 2-pixel strip on the right edge that starts 40 pixels down; the
        ' height grip below is a 2-pixel strip on the bottom edge that stops short of the corner
        ' grip.
        Me.pnl_resize_widith.Left = (Me.Width - 2)
        Me.pnl_resize_widith.Height = ((Me.Height - Me.pnl_resize_both.Height))
        Me.pnl_resize_height.Left = 0
        Me.pnl_resize_height.Top = (Me.Height - 2)
        Me.pnl_resize_height.Width = (Me.Width - Me.pnl_resize_both.Width)
    End Sub

    Private Sub Img_sair_Click(sender As Object, e As EventArgs) Handles img_sair.Click
        ' Hiding keeps the form instance alive, so it can be shown again with its state.
        Me.Hide()
    End Sub

    Private Sub frm_contatos_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ControlPaint.DrawBorder(e.Graphics, e.ClipRectangle, Color.Black, ButtonBorderStyle.None)
    End Sub

    Private Sub img_header_DoubleClick(sender As Object, e As EventArgs) Handles img_header.DoubleClick
        If (Me.WindowState <> Windows.Forms.FormWindowState.Maximized) Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If
    End Sub

    Private Sub frm_contatos_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        resizeContactForm()
    End Sub

    Private Sub pnl_resize_both_MouseDown(sender As Object, e As MouseEventArgs) Handles pnl_resize_both.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            GripDrag = True
            InitialSizeX = Me.Width
            InitialSizeY = Me.Height
        End If
    End Sub

    ''' <summary>
    ''' Because InitialSizeX equals Width after each move, the new width reduces to cursor X minus
    ''' the form's Left, so the right edge follows the cursor. For example, Left 100 and cursor X
    ''' 450 give a width of 350.
    ''' </summary>
    Private Sub pnl_resize_both_MouseMove(sender As Object, e As MouseEventArgs) Handles pnl_resize_both.MouseMove
        If GripDrag = True Then
            Me.Width = InitialSizeX + (Cursor.Position.X - (Me.Width + Me.Location.X))
            Me.Height = InitialSizeY + (Cursor.Position.Y - (Me.Height + Me.Location.Y))
            InitialSizeX = Me.Width
            InitialSizeY = Me.Height
            Me.Refresh()
        End If
    End Sub

    Private Sub pnl_resize_both_MouseUp(sender As Object, e As MouseEventArgs) Handles pnl_resize_both.MouseUp
        ' GripDrag is shared by all three grips, so releasing on any of them ends every resize.
        GripDrag = False
    End Sub

    Private Sub pnl_resize_widith_MouseDown(sender As Object, e As MouseEventArgs) Handles pnl_resize_widith.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            GripDrag = True
            InitialSizeX = Me.Width
        End If
    End Sub

    Private Sub pnl_resize_widith_MouseMove(sender As Object, e As MouseEventArgs) Handles pnl_resize_widith.MouseMove
        If GripDrag = True Then
            Me.Width = InitialSizeX + (Cursor.Position.X - (Me.Width + Me.Location.X))
            InitialSizeX = Me.Width
            Me.Refresh()
        End If
    End Sub

    Private Sub pnl_resize_widith_MouseUp(sender As Object, e As MouseEventArgs) Handles pnl_resize_widith.MouseUp
        GripDrag = False
    End Sub

    Private Sub pnl_resize_height_MouseDown(sender As Object, e As MouseEventArgs) Handles pnl_resize_height.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Left Then
            GripDrag = True
            InitialSizeY = Me.Height
        End If
    End Sub

    Private Sub pnl_resize_height_MouseMove(sender As Object, e As MouseEventArgs) Handles pnl_resize_height.MouseMove
        If GripDrag = True Then
            Me.Height = InitialSizeY + (Cursor.Position.Y - (Me.Height + Me.Location.Y))
            InitialSizeY = Me.Height
            Me.Refresh()
        End If
    End Sub

    Private Sub pnl_resize_height_MouseUp(sender As Object, e As MouseEventArgs) Handles pnl_resize_height.MouseUp
        GripDrag = False
    End Sub

    Private Sub txt_search_GotFocus(sender As Object, e As EventArgs) Handles txt_search.GotFocus
        ' The grey text is only a placeholder, so it is cleared on focus and never treated as a
        ' search term.
        If txt_search.Text = "Localizar um contato" Then
            txt_search.Text = ""
            txt_search.ForeColor = Color.Black
        End If
    End Sub

    Private Sub txt_search_LostFocus(sender As Object, e As EventArgs) Handles txt_search.LostFocus
        If txt_search.Text = "" Then
            txt_search.Text = "Localizar um contato"
            txt_search.ForeColor = Color.DarkGray
        End If
    End Sub

    Private Sub txt_search_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txt_search.KeyPress

    End Sub

    Private Sub frm_contatos_BindingContextChanged(sender As Object, e As EventArgs) Handles Me.BindingContextChanged
        ' Sends focus back to the offscreen box, so the search box does not get focus and clear
        ' its placeholder.
        txt_keep_focus.Focus()
    End Sub

    Private Sub txt_search_TextChanged(sender As Object, e As EventArgs) Handles txt_search.TextChanged

    End Sub
End Class
