<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_mediaplayer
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_mediaplayer))
        Me.img_sair = New System.Windows.Forms.PictureBox()
        Me.img_header = New System.Windows.Forms.PictureBox()
        Me.lst_audios = New System.Windows.Forms.ListBox()
        Me.cmd_play = New System.Windows.Forms.Button()
        Me.cmd_stop = New System.Windows.Forms.Button()
        Me.cmd_sair = New System.Windows.Forms.Button()
        CType(Me.img_sair, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img_header, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'img_sair
        '
        Me.img_sair.Cursor = System.Windows.Forms.Cursors.Hand
        Me.img_sair.Image = CType(resources.GetObject("img_sair.Image"), System.Drawing.Image)
        Me.img_sair.Location = New System.Drawing.Point(299, 11)
        Me.img_sair.Name = "img_sair"
        Me.img_sair.Size = New System.Drawing.Size(12, 11)
        Me.img_sair.TabIndex = 83
        Me.img_sair.TabStop = False
        '
        'img_header
        '
        Me.img_header.BackColor = System.Drawing.Color.Transparent
        Me.img_header.Image = CType(resources.GetObject("img_header.Image"), System.Drawing.Image)
        Me.img_header.Location = New System.Drawing.Point(-1, -1)
        Me.img_header.Margin = New System.Windows.Forms.Padding(0)
        Me.img_header.Name = "img_header"
        Me.img_header.Size = New System.Drawing.Size(547, 40)
        Me.img_header.TabIndex = 82
        Me.img_header.TabStop = False
        '
        'lst_audios
        '
        Me.lst_audios.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lst_audios.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.lst_audios.FormattingEnabled = True
        Me.lst_audios.Location = New System.Drawing.Point(6, 45)
        Me.lst_audios.Name = "lst_audios"
        Me.lst_audios.Size = New System.Drawing.Size(306, 221)
        Me.lst_audios.TabIndex = 84
        '
        'cmd_play
        '
        Me.cmd_play.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_play.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.cmd_play.Location = New System.Drawing.Point(6, 276)
        Me.cmd_play.Name = "cmd_play"
        Me.cmd_play.Size = New System.Drawing.Size(31, 22)
        Me.cmd_play.TabIndex = 86
        Me.cmd_play.Text = ">"
        Me.cmd_play.UseVisualStyleBackColor = True
        '
        'cmd_stop
        '
        Me.cmd_stop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_stop.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.cmd_stop.Location = New System.Drawing.Point(43, 276)
        Me.cmd_stop.Name = "cmd_stop"
        Me.cmd_stop.Size = New System.Drawing.Size(31, 22)
        Me.cmd_stop.TabIndex = 87
        Me.cmd_stop.Text = "|  |"
        Me.cmd_stop.UseVisualStyleBackColor = True
        '
        'cmd_sair
        '
        Me.cmd_sair.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_sair.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.cmd_sair.Location = New System.Drawing.Point(247, 276)
        Me.cmd_sair.Name = "cmd_sair"
        Me.cmd_sair.Size = New System.Drawing.Size(61, 22)
        Me.cmd_sair.TabIndex = 88
        Me.cmd_sair.Text = "Sair"
        Me.cmd_sair.UseVisualStyleBackColor = True
        '
        'frm_mediaplayer
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(320, 308)
        Me.Controls.Add(Me.cmd_sair)
        Me.Controls.Add(Me.cmd_stop)
        Me.Controls.Add(Me.cmd_play)
        Me.Controls.Add(Me.lst_audios)
        Me.Controls.Add(Me.img_sair)
        Me.Controls.Add(Me.img_header)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frm_mediaplayer"
        Me.Text = "Media Player"
        CType(Me.img_sair, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img_header, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents img_sair As PictureBox
    Friend WithEvents img_header As PictureBox
    Friend WithEvents lst_audios As ListBox
    Friend WithEvents cmd_play As Button
    Friend WithEvents cmd_stop As Button
    Friend WithEvents cmd_sair As Button
End Class
