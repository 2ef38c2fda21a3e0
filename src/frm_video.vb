' Video call window with a header image that drags the form, a close image that only hides it, and
' buttons that pass stop-video and hang-up to frm_softphone. Its starting size comes from the
' video_resolution setting plus the header height. Every resize, and load itself, runs
' resize_form. That routine stretches the header, places the close button, sizes the remote panel
' to 4:3 through panel_size, and then anchors the action panel and local preview against the
' remote panel's new size.
Imports System.Windows.Forms.Cursor
Imports System.Windows.Forms

Public Class frm_video
    ''' <summary>
    ''' True only while the header is held down; the two offsets record where the cursor sat
    ''' relative to the form's top-left corner, so dragging keeps that point under the cursor.
    ''' </summary>
    Private drag_from As Boolean
    Private mousex_from As Integer
    Private mousey_from As Integer

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            cp.ClassStyle = cp.ClassStyle Or &H20000
            Return cp
        End Get
    End Property

    Private Sub img_header_MouseDown(sender As Object, e As MouseEventArgs) Handles img_header.MouseDown
        drag_from = True
        mousex_from = Position.X - Me.Left
        mousey_from = Position.Y - Me.Top
    End Sub

    Private Sub img_header_MouseMove(sender As Object, e As MouseEventArgs) Handles img_header.MouseMove
        If drag_from = True Then
            ' Example: with Left at 100 and cursor X at 130 the stored offset is 30, so moving the
            ' cursor to X 200 puts Left at 170.
            Me.Top = Position.Y - mousey_from
            Me.Left = Position.X - mousex_from
        End If
    End Sub

    Private Sub img_header_MouseUp(sender As Object, e As MouseEventArgs) Handles img_header.MouseUp
        drag_from = False
    End Sub

    Private Sub frm_video_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        resize_form()
    End Sub

    Private Sub frm_video_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        resize_form()
    End Sub

    Private Sub img_sair_Click(sender As Object, e As EventArgs) Handles img_sair.Click
        ' Hiding rather than closing keeps this form instance for the next time it is shown.
        Me.Hide()
    End Sub

    Private Sub frm_video_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = "..."
        Me.ControlBox = False
        ' Each known name maps to its pixel size, with the header height added to the height; any
        ' other value falls back to 640 by 480. Example: CIF gives 352 wide and 288 plus the
        ' header tall.
        Select Case My.Settings.video_resolution
            Case "QCIF"
                Me.Width = 176
                Me.Height = 144 + img_header.Height
            Case "CIF"
                Me.Width = 352
                Me.Height = 288 + img_header.Height
            Case "VGA"
                Me.Width = 640
                Me.Height = 480 + img_header.Height
            Case "SVGA"
                Me.Width = 800
                Me.Height = 600 + img_header.Height
            Case "XVGA"
                Me.Width = 1024
                Me.Height = 768 + img_header.Height
            Case "720P"
                Me.Width = 1280
                Me.Height = 720 + img_header.Height
            Case "QVGA"
                Me.Width = 320
                Me.Height = 240 + img_header.Height
            Case Else
                Me.Width = 640
                Me.Height = 480 + img_header.Height
        End Select

        resize_form()
    End Sub

    Private Sub frm_video_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ControlPaint.DrawBorder(e.Graphics, e.ClipRectangle, Color.Black, ButtonBorderStyle.None)
    End Sub

    Private Sub resize_form()
        ' Offsetting by -1 and widening by 2 lets the header overhang one pixel on each side; the
        ' close button sits 5 pixels from the top and 7 pixels in from the header's right end.
        img_header.Top = -1
        img_header.Left = -1
        img_header.Width = Me.Width + 2

        img_sair.Top = 5
        img_sair.Left = img_header.Width - (img_sair.Width + 7)

        ' panel_size must run first, because the action panel is then bottom-aligned and centered,
        ' and the local preview placed in the bottom-right corner, using the remote panel's new
        ' size.
        panel_size()

        pnl_action.Top = remoteVideoPanel.Height - pnl_action.Height
        pnl_action.Left = ((remoteVideoPanel.Width / 2) - (pnl_action.Width / 2))

        localVideoPanel.Top = remoteVideoPanel.Height - localVideoPanel.Height
        localVideoPanel.Left = remoteVideoPanel.Width - localVideoPanel.Width
    End Sub

    Private Sub Img_header_Click(sender As Object, e As EventArgs) Handles img_header.Click

    End Sub

    Private Sub img_header_DoubleClick(sender As Object, e As EventArgs) Handles img_header.DoubleClick
        ' Toggles between maximized and normal; the Resize event that follows re-runs the layout.
        If Not Me.WindowState = FormWindowState.Maximized Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.WindowState = FormWindowState.Normal
        End If
    End Sub

    Private Sub Img_parar_video_Click(sender As Object, e As EventArgs) Handles img_parar_video.Click
        frm_softphone.softphone_parar_video()
    End Sub

    Private Sub Img_desligar_Click(sender As Object, e As EventArgs) Handles img_desligar.Click
        frm_softphone.softphone_desligar()
    End Sub

    ''' <summary>
    ''' Fills the height below the header and derives the width at 4:3, centered horizontally; the
    ''' divisions produce Double values that are rounded back to Integer on assignment. Example: a
    ''' form 176 wide with 144 below the header gives a width of 192 and Left of (176-192)/2 = -8,
    ''' so the overhang is equal on both edges.
    ''' </summary>
    Private Sub panel_size()
        Dim w As Integer = Me.Width
        Dim h As Integer = Me.Height - img_header.Height

        remoteVideoPanel.Height = h
        remoteVideoPanel.Width = 4 * h / 3
        remoteVideoPanel.Top = img_header.Height
        remoteVideoPanel.Left = (Me.Width - remoteVideoPanel.Width) / 2
    End Sub
End Class
