<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_sf_update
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_sf_update))
        Me.img_sair = New System.Windows.Forms.PictureBox()
        Me.img_header = New System.Windows.Forms.PictureBox()
        Me.lbl_message = New System.Windows.Forms.Label()
        Me.cmd_sair = New System.Windows.Forms.Button()
        Me.cmd_atualizar = New System.Windows.Forms.Button()
        Me.chk_verificar_atualizacoes = New System.Windows.Forms.CheckBox()
        CType(Me.img_sair, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img_header, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'img_sair
        '
        Me.img_sair.Cursor = System.Windows.Forms.Cursors.Hand
        Me.img_sair.Image = CType(resources.GetObject("img_sair.Image"), System.Drawing.Image)
        Me.img_sair.Location = New System.Drawing.Point(283, 16)
        Me.img_sair.Name = "img_sair"
        Me.img_sair.Size = New System.Drawing.Size(12, 11)
        Me.img_sair.TabIndex = 1003
        Me.img_sair.TabStop = False
        '
        'img_header
        '
        Me.img_header.Image = CType(resources.GetObject("img_header.Image"), System.Drawing.Image)
        Me.img_header.Location = New System.Drawing.Point(-1, 0)
        Me.img_header.Margin = New System.Windows.Forms.Padding(0)
        Me.img_header.Name = "img_header"
        Me.img_header.Size = New System.Drawing.Size(305, 40)
        Me.img_header.TabIndex = 1002
        Me.img_header.TabStop = False
        '
        'lbl_message
        '
        Me.lbl_message.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_message.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.lbl_message.Location = New System.Drawing.Point(17, 55)
        Me.lbl_message.Name = "lbl_message"
        Me.lbl_message.Size = New System.Drawing.Size(276, 47)
        Me.lbl_message.TabIndex = 1001
        Me.lbl_message.Text = "Uma nova versão do Softphone está disponivel. Deseja atualizar?"
        '
        'cmd_sair
        '
        Me.cmd_sair.BackColor = System.Drawing.Color.White
        Me.cmd_sair.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.cmd_sair.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_sair.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_sair.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.cmd_sair.Location = New System.Drawing.Point(22, 108)
        Me.cmd_sair.Name = "cmd_sair"
        Me.cmd_sair.Size = New System.Drawing.Size(128, 29)
        Me.cmd_sair.TabIndex = 1004
        Me.cmd_sair.TabStop = False
        Me.cmd_sair.Text = "Não atualizar"
        Me.cmd_sair.UseVisualStyleBackColor = False
        '
        'cmd_atualizar
        '
        Me.cmd_atualizar.BackColor = System.Drawing.Color.White
        Me.cmd_atualizar.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.cmd_atualizar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_atualizar.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_atualizar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.cmd_atualizar.Location = New System.Drawing.Point(156, 108)
        Me.cmd_atualizar.Name = "cmd_atualizar"
        Me.cmd_atualizar.Size = New System.Drawing.Size(128, 29)
        Me.cmd_atualizar.TabIndex = 1000
        Me.cmd_atualizar.Text = "Atualizar agora"
        Me.cmd_atualizar.UseVisualStyleBackColor = False
        '
        'chk_verificar_atualizacoes
        '
        Me.chk_verificar_atualizacoes.AutoSize = True
        Me.chk_verificar_atualizacoes.Location = New System.Drawing.Point(22, 147)
        Me.chk_verificar_atualizacoes.Name = "chk_verificar_atualizacoes"
        Me.chk_verificar_atualizacoes.Size = New System.Drawing.Size(213, 17)
        Me.chk_verificar_atualizacoes.TabIndex = 1005
        Me.chk_verificar_atualizacoes.Text = "Verificar atualizações automaticamente."
        Me.chk_verificar_atualizacoes.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.chk_verificar_atualizacoes.UseVisualStyleBackColor = True
        '
        'frm_sf_update
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(303, 169)
        Me.Controls.Add(Me.chk_verificar_atualizacoes)
        Me.Controls.Add(Me.img_sair)
        Me.Controls.Add(Me.img_header)
        Me.Controls.Add(Me.lbl_message)
        Me.Controls.Add(Me.cmd_sair)
        Me.Controls.Add(Me.cmd_atualizar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_sf_update"
        Me.Text = "frm_sf_update"
        CType(Me.img_sair, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img_header, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents img_sair As PictureBox
    Friend WithEvents img_header As PictureBox
    Friend WithEvents lbl_message As Label
    Friend WithEvents cmd_sair As Button
    Friend WithEvents cmd_atualizar As Button
    Friend WithEvents chk_verificar_atualizacoes As CheckBox
End Class
