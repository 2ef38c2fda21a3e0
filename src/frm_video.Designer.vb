<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_video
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_video))
        Me.remoteVideoPanel = New System.Windows.Forms.Panel()
        Me.pnl_action = New System.Windows.Forms.Panel()
        Me.img_desligar = New System.Windows.Forms.PictureBox()
        Me.img_parar_video = New System.Windows.Forms.PictureBox()
        Me.localVideoPanel = New System.Windows.Forms.Panel()
        Me.img_sair = New System.Windows.Forms.PictureBox()
        Me.img_header = New System.Windows.Forms.PictureBox()
        Me.remoteVideoPanel.SuspendLayout()
        Me.pnl_action.SuspendLayout()
        CType(Me.img_desligar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img_parar_video, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img_sair, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img_header, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'remoteVideoPanel
        '
        Me.remoteVideoPanel.BackColor = System.Drawing.Color.Black
        Me.remoteVideoPanel.Controls.Add(Me.pnl_action)
        Me.remoteVideoPanel.Controls.Add(Me.localVideoPanel)
        Me.remoteVideoPanel.Location = New System.Drawing.Point(1, 34)
        Me.remoteVideoPanel.Name = "remoteVideoPanel"
        Me.remoteVideoPanel.Size = New System.Drawing.Size(621, 432)
        Me.remoteVideoPanel.TabIndex = 2
        '
        'pnl_action
        '
        Me.pnl_action.BackColor = System.Drawing.Color.Transparent
        Me.pnl_action.Controls.Add(Me.img_desligar)
        Me.pnl_action.Controls.Add(Me.img_parar_video)
        Me.pnl_action.Location = New System.Drawing.Point(154, 371)
        Me.pnl_action.Name = "pnl_action"
        Me.pnl_action.Size = New System.Drawing.Size(112, 58)
        Me.pnl_action.TabIndex = 115
        '
        'img_desligar
        '
        Me.img_desligar.BackColor = System.Drawing.Color.Red
        Me.img_desligar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.img_desligar.Image = CType(resources.GetObject("img_desligar.Image"), System.Drawing.Image)
        Me.img_desligar.InitialImage = CType(resources.GetObject("img_desligar.InitialImage"), System.Drawing.Image)
        Me.img_desligar.Location = New System.Drawing.Point(13, 9)
        Me.img_desligar.Name = "img_desligar"
        Me.img_desligar.Size = New System.Drawing.Size(40, 40)
        Me.img_desligar.TabIndex = 112
        Me.img_desligar.TabStop = False
        '
        'img_parar_video
        '
        Me.img_parar_video.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.img_parar_video.Cursor = System.Windows.Forms.Cursors.Hand
        Me.img_parar_video.Image = CType(resources.GetObject("img_parar_video.Image"), System.Drawing.Image)
        Me.img_parar_video.Location = New System.Drawing.Point(60, 9)
        Me.img_parar_video.Name = "img_parar_video"
        Me.img_parar_video.Size = New System.Drawing.Size(40, 40)
        Me.img_parar_video.TabIndex = 113
        Me.img_parar_video.TabStop = False
        '
        'localVideoPanel
        '
        Me.localVideoPanel.BackColor = System.Drawing.Color.DimGray
        Me.localVideoPanel.Location = New System.Drawing.Point(442, 301)
        Me.localVideoPanel.Name = "localVideoPanel"
        Me.localVideoPanel.Size = New System.Drawing.Size(160, 120)
        Me.localVideoPanel.TabIndex = 111
        '
        'img_sair
        '
        Me.img_sair.Cursor = System.Windows.Forms.Cursors.Hand
        Me.img_sair.Image = CType(resources.GetObject("img_sair.Image"), System.Drawing.Image)
        Me.img_sair.Location = New System.Drawing.Point(632, 12)
        Me.img_sair.Name = "img_sair"
        Me.img_sair.Size = New System.Drawing.Size(12, 12)
        Me.img_sair.TabIndex = 113
        Me.img_sair.TabStop = False
        '
        'img_header
        '
        Me.img_header.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.img_header.Image = CType(resources.GetObject("img_header.Image"), System.Drawing.Image)
        Me.img_header.Location = New System.Drawing.Point(-1, 0)
        Me.img_header.Margin = New System.Windows.Forms.Padding(0)
        Me.img_header.Name = "img_header"
        Me.img_header.Size = New System.Drawing.Size(677, 40)
        Me.img_header.TabIndex = 112
        Me.img_header.TabStop = False
        '
        'frm_video
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer), CType(CType(33, Byte), Integer))
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(656, 467)
        Me.ControlBox = False
        Me.Controls.Add(Me.img_sair)
        Me.Controls.Add(Me.img_header)
        Me.Controls.Add(Me.remoteVideoPanel)
        Me.ForeColor = System.Drawing.Color.SteelBlue
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_video"
        Me.Text = " "
        Me.remoteVideoPanel.ResumeLayout(False)
        Me.pnl_action.ResumeLayout(False)
        CType(Me.img_desligar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img_parar_video, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img_sair, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img_header, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents remoteVideoPanel As System.Windows.Forms.Panel
    Public WithEvents localVideoPanel As System.Windows.Forms.Panel
    Friend WithEvents img_sair As System.Windows.Forms.PictureBox
    Friend WithEvents img_header As System.Windows.Forms.PictureBox
    Friend WithEvents pnl_action As System.Windows.Forms.Panel
    Friend WithEvents img_desligar As System.Windows.Forms.PictureBox
    Friend WithEvents img_parar_video As System.Windows.Forms.PictureBox
End Class
