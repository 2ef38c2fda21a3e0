<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_audio_mode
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_audio_mode))
        Me.img_sair = New System.Windows.Forms.PictureBox()
        Me.img_header = New System.Windows.Forms.PictureBox()
        Me.cmd_ok = New System.Windows.Forms.Button()
        Me.cmd_cancelar = New System.Windows.Forms.Button()
        Me.cbx_audio_mic_headset = New System.Windows.Forms.ComboBox()
        Me.cbx_audio_speaker_headset = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lbl_speacker = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.cbx_audio_mic_speaker = New System.Windows.Forms.ComboBox()
        Me.cbx_audio_speaker_speaker = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.trk_ring_volume = New MetroFramework.Controls.MetroTrackBar()
        Me.cmd_testar_volume = New System.Windows.Forms.Button()
        Me.Volume = New System.Windows.Forms.Label()
        Me.cbx_audio_ring = New System.Windows.Forms.ComboBox()
        Me.lbl_audio_ring = New System.Windows.Forms.Label()
        CType(Me.img_sair, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img_header, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.SuspendLayout()
        '
        'img_sair
        '
        Me.img_sair.Cursor = System.Windows.Forms.Cursors.Hand
        Me.img_sair.Image = CType(resources.GetObject("img_sair.Image"), System.Drawing.Image)
        Me.img_sair.Location = New System.Drawing.Point(335, 11)
        Me.img_sair.Name = "img_sair"
        Me.img_sair.Size = New System.Drawing.Size(12, 11)
        Me.img_sair.TabIndex = 94
        Me.img_sair.TabStop = False
        '
        'img_header
        '
        Me.img_header.Image = CType(resources.GetObject("img_header.Image"), System.Drawing.Image)
        Me.img_header.Location = New System.Drawing.Point(0, 0)
        Me.img_header.Margin = New System.Windows.Forms.Padding(0)
        Me.img_header.Name = "img_header"
        Me.img_header.Size = New System.Drawing.Size(419, 40)
        Me.img_header.TabIndex = 93
        Me.img_header.TabStop = False
        '
        'cmd_ok
        '
        Me.cmd_ok.BackColor = System.Drawing.Color.White
        Me.cmd_ok.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.cmd_ok.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_ok.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_ok.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.cmd_ok.Location = New System.Drawing.Point(278, 184)
        Me.cmd_ok.Name = "cmd_ok"
        Me.cmd_ok.Size = New System.Drawing.Size(61, 24)
        Me.cmd_ok.TabIndex = 91
        Me.cmd_ok.Text = "Ok"
        Me.cmd_ok.UseVisualStyleBackColor = False
        '
        'cmd_cancelar
        '
        Me.cmd_cancelar.BackColor = System.Drawing.Color.White
        Me.cmd_cancelar.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.cmd_cancelar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_cancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_cancelar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.cmd_cancelar.Location = New System.Drawing.Point(213, 184)
        Me.cmd_cancelar.Name = "cmd_cancelar"
        Me.cmd_cancelar.Size = New System.Drawing.Size(61, 24)
        Me.cmd_cancelar.TabIndex = 92
        Me.cmd_cancelar.Text = "Cancelar"
        Me.cmd_cancelar.UseVisualStyleBackColor = False
        '
        'cbx_audio_mic_headset
        '
        Me.cbx_audio_mic_headset.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cbx_audio_mic_headset.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbx_audio_mic_headset.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.cbx_audio_mic_headset.FormattingEnabled = True
        Me.cbx_audio_mic_headset.Location = New System.Drawing.Point(68, 45)
        Me.cbx_audio_mic_headset.Name = "cbx_audio_mic_headset"
        Me.cbx_audio_mic_headset.Size = New System.Drawing.Size(234, 21)
        Me.cbx_audio_mic_headset.TabIndex = 90
        '
        'cbx_audio_speaker_headset
        '
        Me.cbx_audio_speaker_headset.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cbx_audio_speaker_headset.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbx_audio_speaker_headset.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.cbx_audio_speaker_headset.FormattingEnabled = True
        Me.cbx_audio_speaker_headset.Location = New System.Drawing.Point(68, 17)
        Me.cbx_audio_speaker_headset.Name = "cbx_audio_speaker_headset"
        Me.cbx_audio_speaker_headset.Size = New System.Drawing.Size(234, 21)
        Me.cbx_audio_speaker_headset.TabIndex = 89
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(9, 45)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(54, 13)
        Me.Label11.TabIndex = 88
        Me.Label11.Text = "Microfone"
        '
        'lbl_speacker
        '
        Me.lbl_speacker.AutoSize = True
        Me.lbl_speacker.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.lbl_speacker.Location = New System.Drawing.Point(32, 17)
        Me.lbl_speacker.Name = "lbl_speacker"
        Me.lbl_speacker.Size = New System.Drawing.Size(31, 13)
        Me.lbl_speacker.TabIndex = 87
        Me.lbl_speacker.Text = "Fone"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(5, 48)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(344, 128)
        Me.TabControl1.TabIndex = 95
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.cbx_audio_speaker_headset)
        Me.TabPage1.Controls.Add(Me.lbl_speacker)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.cbx_audio_mic_headset)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(336, 102)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Modo Headset"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.Controls.Add(Me.cbx_audio_mic_speaker)
        Me.TabPage2.Controls.Add(Me.cbx_audio_speaker_speaker)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(336, 102)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Modo Viva Voz"
        '
        'cbx_audio_mic_speaker
        '
        Me.cbx_audio_mic_speaker.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cbx_audio_mic_speaker.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbx_audio_mic_speaker.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.cbx_audio_mic_speaker.FormattingEnabled = True
        Me.cbx_audio_mic_speaker.Location = New System.Drawing.Point(68, 45)
        Me.cbx_audio_mic_speaker.Name = "cbx_audio_mic_speaker"
        Me.cbx_audio_mic_speaker.Size = New System.Drawing.Size(234, 21)
        Me.cbx_audio_mic_speaker.TabIndex = 99
        '
        'cbx_audio_speaker_speaker
        '
        Me.cbx_audio_speaker_speaker.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cbx_audio_speaker_speaker.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbx_audio_speaker_speaker.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.cbx_audio_speaker_speaker.FormattingEnabled = True
        Me.cbx_audio_speaker_speaker.Location = New System.Drawing.Point(68, 17)
        Me.cbx_audio_speaker_speaker.Name = "cbx_audio_speaker_speaker"
        Me.cbx_audio_speaker_speaker.Size = New System.Drawing.Size(234, 21)
        Me.cbx_audio_speaker_speaker.TabIndex = 98
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(32, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 13)
        Me.Label2.TabIndex = 96
        Me.Label2.Text = "Fone"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(9, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 97
        Me.Label1.Text = "Microfone"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.White
        Me.TabPage3.Controls.Add(Me.trk_ring_volume)
        Me.TabPage3.Controls.Add(Me.cmd_testar_volume)
        Me.TabPage3.Controls.Add(Me.Volume)
        Me.TabPage3.Controls.Add(Me.cbx_audio_ring)
        Me.TabPage3.Controls.Add(Me.lbl_audio_ring)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(336, 102)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Tom de chamada"
        '
        'trk_ring_volume
        '
        Me.trk_ring_volume.BackColor = System.Drawing.Color.FromArgb(CType(CType(237, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(236, Byte), Integer))
        Me.trk_ring_volume.BackgroundImage = CType(resources.GetObject("trk_ring_volume.BackgroundImage"), System.Drawing.Image)
        Me.trk_ring_volume.ForeColor = System.Drawing.Color.SteelBlue
        Me.trk_ring_volume.Location = New System.Drawing.Point(73, 45)
        Me.trk_ring_volume.Maximum = 10
        Me.trk_ring_volume.Minimum = 1
        Me.trk_ring_volume.Name = "trk_ring_volume"
        Me.trk_ring_volume.Size = New System.Drawing.Size(174, 23)
        Me.trk_ring_volume.TabIndex = 103
        Me.trk_ring_volume.Text = "Volume"
        Me.trk_ring_volume.Value = 10
        '
        'cmd_testar_volume
        '
        Me.cmd_testar_volume.BackColor = System.Drawing.Color.White
        Me.cmd_testar_volume.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.cmd_testar_volume.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_testar_volume.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_testar_volume.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.cmd_testar_volume.Location = New System.Drawing.Point(253, 45)
        Me.cmd_testar_volume.Name = "cmd_testar_volume"
        Me.cmd_testar_volume.Size = New System.Drawing.Size(49, 23)
        Me.cmd_testar_volume.TabIndex = 96
        Me.cmd_testar_volume.Text = "Testar"
        Me.cmd_testar_volume.UseVisualStyleBackColor = False
        '
        'Volume
        '
        Me.Volume.AutoSize = True
        Me.Volume.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.Volume.Location = New System.Drawing.Point(21, 45)
        Me.Volume.Name = "Volume"
        Me.Volume.Size = New System.Drawing.Size(42, 13)
        Me.Volume.TabIndex = 102
        Me.Volume.Text = "Volume"
        '
        'cbx_audio_ring
        '
        Me.cbx_audio_ring.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cbx_audio_ring.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbx_audio_ring.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.cbx_audio_ring.FormattingEnabled = True
        Me.cbx_audio_ring.Location = New System.Drawing.Point(68, 17)
        Me.cbx_audio_ring.Name = "cbx_audio_ring"
        Me.cbx_audio_ring.Size = New System.Drawing.Size(234, 21)
        Me.cbx_audio_ring.TabIndex = 100
        '
        'lbl_audio_ring
        '
        Me.lbl_audio_ring.AutoSize = True
        Me.lbl_audio_ring.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.lbl_audio_ring.Location = New System.Drawing.Point(25, 17)
        Me.lbl_audio_ring.Name = "lbl_audio_ring"
        Me.lbl_audio_ring.Size = New System.Drawing.Size(38, 13)
        Me.lbl_audio_ring.TabIndex = 99
        Me.lbl_audio_ring.Text = "Toque"
        '
        'frm_audio_mode
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(356, 215)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.img_sair)
        Me.Controls.Add(Me.img_header)
        Me.Controls.Add(Me.cmd_ok)
        Me.Controls.Add(Me.cmd_cancelar)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_audio_mode"
        Me.Text = "Configurações"
        CType(Me.img_sair, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img_header, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents img_sair As PictureBox
    Friend WithEvents img_header As PictureBox
    Friend WithEvents cmd_ok As Button
    Friend WithEvents cmd_cancelar As Button
    Friend WithEvents cbx_audio_mic_headset As ComboBox
    Friend WithEvents cbx_audio_speaker_headset As ComboBox
    Friend WithEvents Label11 As Label
    Friend WithEvents lbl_speacker As Label
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents cbx_audio_mic_speaker As ComboBox
    Friend WithEvents cbx_audio_speaker_speaker As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents TabPage3 As TabPage
    Friend WithEvents cbx_audio_ring As ComboBox
    Friend WithEvents lbl_audio_ring As Label
    Friend WithEvents Volume As Label
    Friend WithEvents cmd_testar_volume As Button
    Friend WithEvents trk_ring_volume As MetroFramework.Controls.MetroTrackBar
End Class
