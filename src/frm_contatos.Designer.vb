<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_contatos
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_contatos))
        Me.lbl_titulo = New System.Windows.Forms.Label()
        Me.pnl_line = New System.Windows.Forms.Panel()
        Me.txt_search = New System.Windows.Forms.TextBox()
        Me.pnl_contact_list = New System.Windows.Forms.FlowLayoutPanel()
        Me.img_sair = New System.Windows.Forms.PictureBox()
        Me.img_header = New System.Windows.Forms.PictureBox()
        Me.pnl_resize_both = New System.Windows.Forms.Panel()
        Me.pnl_resize_widith = New System.Windows.Forms.Panel()
        Me.pnl_resize_height = New System.Windows.Forms.Panel()
        Me.txt_keep_focus = New System.Windows.Forms.TextBox()
        CType(Me.img_sair, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img_header, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_titulo
        '
        Me.lbl_titulo.AutoSize = True
        Me.lbl_titulo.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_titulo.Location = New System.Drawing.Point(10, 42)
        Me.lbl_titulo.Name = "lbl_titulo"
        Me.lbl_titulo.Size = New System.Drawing.Size(72, 21)
        Me.lbl_titulo.TabIndex = 116
        Me.lbl_titulo.Text = "Contatos"
        '
        'pnl_line
        '
        Me.pnl_line.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.pnl_line.Location = New System.Drawing.Point(10, 67)
        Me.pnl_line.Name = "pnl_line"
        Me.pnl_line.Size = New System.Drawing.Size(657, 1)
        Me.pnl_line.TabIndex = 117
        '
        'txt_search
        '
        Me.txt_search.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_search.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_search.ForeColor = System.Drawing.Color.DarkGray
        Me.txt_search.Location = New System.Drawing.Point(424, 43)
        Me.txt_search.Name = "txt_search"
        Me.txt_search.Size = New System.Drawing.Size(243, 18)
        Me.txt_search.TabIndex = 0
        Me.txt_search.Text = "Localizar um contato"
        '
        'pnl_contact_list
        '
        Me.pnl_contact_list.AutoScroll = True
        Me.pnl_contact_list.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.pnl_contact_list.Location = New System.Drawing.Point(10, 74)
        Me.pnl_contact_list.Name = "pnl_contact_list"
        Me.pnl_contact_list.Size = New System.Drawing.Size(658, 412)
        Me.pnl_contact_list.TabIndex = 119
        '
        'img_sair
        '
        Me.img_sair.Cursor = System.Windows.Forms.Cursors.Hand
        Me.img_sair.Image = CType(resources.GetObject("img_sair.Image"), System.Drawing.Image)
        Me.img_sair.Location = New System.Drawing.Point(656, 8)
        Me.img_sair.Name = "img_sair"
        Me.img_sair.Size = New System.Drawing.Size(12, 12)
        Me.img_sair.TabIndex = 115
        Me.img_sair.TabStop = False
        '
        'img_header
        '
        Me.img_header.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.img_header.Image = CType(resources.GetObject("img_header.Image"), System.Drawing.Image)
        Me.img_header.Location = New System.Drawing.Point(0, -3)
        Me.img_header.Margin = New System.Windows.Forms.Padding(0)
        Me.img_header.Name = "img_header"
        Me.img_header.Size = New System.Drawing.Size(677, 40)
        Me.img_header.TabIndex = 114
        Me.img_header.TabStop = False
        '
        'pnl_resize_both
        '
        Me.pnl_resize_both.BackColor = System.Drawing.Color.Black
        Me.pnl_resize_both.Cursor = System.Windows.Forms.Cursors.SizeNWSE
        Me.pnl_resize_both.Location = New System.Drawing.Point(667, 492)
        Me.pnl_resize_both.Name = "pnl_resize_both"
        Me.pnl_resize_both.Size = New System.Drawing.Size(10, 10)
        Me.pnl_resize_both.TabIndex = 120
        '
        'pnl_resize_widith
        '
        Me.pnl_resize_widith.BackColor = System.Drawing.Color.Black
        Me.pnl_resize_widith.Cursor = System.Windows.Forms.Cursors.SizeWE
        Me.pnl_resize_widith.Location = New System.Drawing.Point(670, 37)
        Me.pnl_resize_widith.Name = "pnl_resize_widith"
        Me.pnl_resize_widith.Size = New System.Drawing.Size(11, 449)
        Me.pnl_resize_widith.TabIndex = 121
        '
        'pnl_resize_height
        '
        Me.pnl_resize_height.BackColor = System.Drawing.Color.Black
        Me.pnl_resize_height.Cursor = System.Windows.Forms.Cursors.SizeNS
        Me.pnl_resize_height.Location = New System.Drawing.Point(0, 492)
        Me.pnl_resize_height.Name = "pnl_resize_height"
        Me.pnl_resize_height.Size = New System.Drawing.Size(665, 10)
        Me.pnl_resize_height.TabIndex = 121
        '
        'txt_keep_focus
        '
        Me.txt_keep_focus.Location = New System.Drawing.Point(754, 139)
        Me.txt_keep_focus.Name = "txt_keep_focus"
        Me.txt_keep_focus.Size = New System.Drawing.Size(102, 20)
        Me.txt_keep_focus.TabIndex = 122
        '
        'frm_contatos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(882, 500)
        Me.Controls.Add(Me.txt_keep_focus)
        Me.Controls.Add(Me.pnl_resize_height)
        Me.Controls.Add(Me.pnl_resize_widith)
        Me.Controls.Add(Me.pnl_resize_both)
        Me.Controls.Add(Me.txt_search)
        Me.Controls.Add(Me.pnl_contact_list)
        Me.Controls.Add(Me.pnl_line)
        Me.Controls.Add(Me.lbl_titulo)
        Me.Controls.Add(Me.img_sair)
        Me.Controls.Add(Me.img_header)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frm_contatos"
        Me.Text = "frm_contatos"
        CType(Me.img_sair, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img_header, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents img_sair As PictureBox
    Friend WithEvents img_header As PictureBox
    Friend WithEvents lbl_titulo As Label
    Friend WithEvents pnl_line As Panel
    Friend WithEvents txt_search As TextBox
    Friend WithEvents pnl_contact_list As FlowLayoutPanel
    Friend WithEvents pnl_resize_both As Panel
    Friend WithEvents pnl_resize_widith As Panel
    Friend WithEvents pnl_resize_height As Panel
    Friend WithEvents txt_keep_focus As TextBox
End Class
