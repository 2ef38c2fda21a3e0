<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frm_email_setting
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_email_setting))
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txt_email = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.img_sair = New System.Windows.Forms.PictureBox()
        Me.img_header = New System.Windows.Forms.PictureBox()
        Me.cmd_email_ok = New System.Windows.Forms.Button()
        Me.cmd_config_manual = New System.Windows.Forms.Button()
        Me.pnl_email = New System.Windows.Forms.Panel()
        Me.lbl_email_validation = New System.Windows.Forms.Label()
        Me.pnl_codigo = New System.Windows.Forms.Panel()
        Me.txt_codigo_6 = New System.Windows.Forms.TextBox()
        Me.txt_codigo_5 = New System.Windows.Forms.TextBox()
        Me.txt_codigo_4 = New System.Windows.Forms.TextBox()
        Me.txt_codigo_3 = New System.Windows.Forms.TextBox()
        Me.txt_codigo_2 = New System.Windows.Forms.TextBox()
        Me.txt_codigo_1 = New System.Windows.Forms.TextBox()
        Me.cmd_codigo_voltar = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmd_codigo_ok = New System.Windows.Forms.Button()
        Me.pnl_aguarde = New System.Windows.Forms.Panel()
        Me.cmd_msg_voltar = New System.Windows.Forms.Button()
        Me.cmd_msg_proximo = New System.Windows.Forms.Button()
        Me.lbl_mensagem = New System.Windows.Forms.Label()
        Me.pnl_final_message = New System.Windows.Forms.Panel()
        Me.cmd_msg_final_voltar = New System.Windows.Forms.Button()
        Me.lbl_mensagem_final = New System.Windows.Forms.Label()
        Me.cmd_finalizar = New System.Windows.Forms.Button()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        CType(Me.img_sair, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img_header, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_email.SuspendLayout()
        Me.pnl_codigo.SuspendLayout()
        Me.pnl_aguarde.SuspendLayout()
        Me.pnl_final_message.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(18, 55)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(179, 24)
        Me.Label5.TabIndex = 88
        Me.Label5.Text = "Configure seu ramal"
        '
        'txt_email
        '
        Me.txt_email.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txt_email.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_email.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_email.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.txt_email.Location = New System.Drawing.Point(10, 40)
        Me.txt_email.Name = "txt_email"
        Me.txt_email.Size = New System.Drawing.Size(289, 22)
        Me.txt_email.TabIndex = 0
        Me.txt_email.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(10, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 13)
        Me.Label4.TabIndex = 87
        Me.Label4.Text = "Informe seu email"
        '
        'img_sair
        '
        Me.img_sair.Cursor = System.Windows.Forms.Cursors.Hand
        Me.img_sair.Image = CType(resources.GetObject("img_sair.Image"), System.Drawing.Image)
        Me.img_sair.Location = New System.Drawing.Point(299, 13)
        Me.img_sair.Name = "img_sair"
        Me.img_sair.Size = New System.Drawing.Size(12, 11)
        Me.img_sair.TabIndex = 86
        Me.img_sair.TabStop = False
        '
        'img_header
        '
        Me.img_header.Image = CType(resources.GetObject("img_header.Image"), System.Drawing.Image)
        Me.img_header.Location = New System.Drawing.Point(0, 0)
        Me.img_header.Margin = New System.Windows.Forms.Padding(0)
        Me.img_header.Name = "img_header"
        Me.img_header.Size = New System.Drawing.Size(331, 40)
        Me.img_header.TabIndex = 85
        Me.img_header.TabStop = False
        '
        'cmd_email_ok
        '
        Me.cmd_email_ok.BackColor = System.Drawing.Color.White
        Me.cmd_email_ok.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.cmd_email_ok.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_email_ok.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.cmd_email_ok.Location = New System.Drawing.Point(241, 105)
        Me.cmd_email_ok.Name = "cmd_email_ok"
        Me.cmd_email_ok.Size = New System.Drawing.Size(65, 24)
        Me.cmd_email_ok.TabIndex = 84
        Me.cmd_email_ok.Text = "Ok"
        Me.cmd_email_ok.UseVisualStyleBackColor = False
        '
        'cmd_config_manual
        '
        Me.cmd_config_manual.BackColor = System.Drawing.Color.White
        Me.cmd_config_manual.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.cmd_config_manual.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_config_manual.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.cmd_config_manual.Location = New System.Drawing.Point(10, 105)
        Me.cmd_config_manual.Name = "cmd_config_manual"
        Me.cmd_config_manual.Size = New System.Drawing.Size(120, 24)
        Me.cmd_config_manual.TabIndex = 89
        Me.cmd_config_manual.Text = "Configuração Manual"
        Me.cmd_config_manual.UseVisualStyleBackColor = False
        '
        'pnl_email
        '
        Me.pnl_email.Controls.Add(Me.lbl_email_validation)
        Me.pnl_email.Controls.Add(Me.txt_email)
        Me.pnl_email.Controls.Add(Me.cmd_config_manual)
        Me.pnl_email.Controls.Add(Me.Label4)
        Me.pnl_email.Controls.Add(Me.cmd_email_ok)
        Me.pnl_email.Location = New System.Drawing.Point(5, 90)
        Me.pnl_email.Name = "pnl_email"
        Me.pnl_email.Size = New System.Drawing.Size(312, 133)
        Me.pnl_email.TabIndex = 90
        '
        'lbl_email_validation
        '
        Me.lbl_email_validation.AutoSize = True
        Me.lbl_email_validation.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.lbl_email_validation.Location = New System.Drawing.Point(10, 67)
        Me.lbl_email_validation.Name = "lbl_email_validation"
        Me.lbl_email_validation.Size = New System.Drawing.Size(71, 13)
        Me.lbl_email_validation.TabIndex = 90
        Me.lbl_email_validation.Text = "Email inválido"
        '
        'pnl_codigo
        '
        Me.pnl_codigo.Controls.Add(Me.txt_codigo_6)
        Me.pnl_codigo.Controls.Add(Me.txt_codigo_5)
        Me.pnl_codigo.Controls.Add(Me.txt_codigo_4)
        Me.pnl_codigo.Controls.Add(Me.txt_codigo_3)
        Me.pnl_codigo.Controls.Add(Me.txt_codigo_2)
        Me.pnl_codigo.Controls.Add(Me.txt_codigo_1)
        Me.pnl_codigo.Controls.Add(Me.cmd_codigo_voltar)
        Me.pnl_codigo.Controls.Add(Me.Label1)
        Me.pnl_codigo.Location = New System.Drawing.Point(672, 91)
        Me.pnl_codigo.Name = "pnl_codigo"
        Me.pnl_codigo.Size = New System.Drawing.Size(312, 133)
        Me.pnl_codigo.TabIndex = 91
        '
        'txt_codigo_6
        '
        Me.txt_codigo_6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txt_codigo_6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_codigo_6.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_codigo_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_codigo_6.ForeColor = System.Drawing.Color.SteelBlue
        Me.txt_codigo_6.Location = New System.Drawing.Point(253, 40)
        Me.txt_codigo_6.Name = "txt_codigo_6"
        Me.txt_codigo_6.Size = New System.Drawing.Size(40, 28)
        Me.txt_codigo_6.TabIndex = 94
        Me.txt_codigo_6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_codigo_5
        '
        Me.txt_codigo_5.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txt_codigo_5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_codigo_5.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_codigo_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_codigo_5.ForeColor = System.Drawing.Color.SteelBlue
        Me.txt_codigo_5.Location = New System.Drawing.Point(205, 40)
        Me.txt_codigo_5.Name = "txt_codigo_5"
        Me.txt_codigo_5.Size = New System.Drawing.Size(40, 28)
        Me.txt_codigo_5.TabIndex = 93
        Me.txt_codigo_5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_codigo_4
        '
        Me.txt_codigo_4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txt_codigo_4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_codigo_4.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_codigo_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_codigo_4.ForeColor = System.Drawing.Color.SteelBlue
        Me.txt_codigo_4.Location = New System.Drawing.Point(157, 40)
        Me.txt_codigo_4.Name = "txt_codigo_4"
        Me.txt_codigo_4.Size = New System.Drawing.Size(40, 28)
        Me.txt_codigo_4.TabIndex = 92
        Me.txt_codigo_4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_codigo_3
        '
        Me.txt_codigo_3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txt_codigo_3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_codigo_3.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_codigo_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_codigo_3.ForeColor = System.Drawing.Color.SteelBlue
        Me.txt_codigo_3.Location = New System.Drawing.Point(109, 40)
        Me.txt_codigo_3.Name = "txt_codigo_3"
        Me.txt_codigo_3.Size = New System.Drawing.Size(40, 28)
        Me.txt_codigo_3.TabIndex = 91
        Me.txt_codigo_3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_codigo_2
        '
        Me.txt_codigo_2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txt_codigo_2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_codigo_2.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_codigo_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_codigo_2.ForeColor = System.Drawing.Color.SteelBlue
        Me.txt_codigo_2.Location = New System.Drawing.Point(61, 40)
        Me.txt_codigo_2.Name = "txt_codigo_2"
        Me.txt_codigo_2.Size = New System.Drawing.Size(40, 28)
        Me.txt_codigo_2.TabIndex = 90
        Me.txt_codigo_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txt_codigo_1
        '
        Me.txt_codigo_1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txt_codigo_1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt_codigo_1.CharacterCasing = System.Windows.Forms.CharacterCasing.Upper
        Me.txt_codigo_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_codigo_1.ForeColor = System.Drawing.Color.SteelBlue
        Me.txt_codigo_1.Location = New System.Drawing.Point(13, 40)
        Me.txt_codigo_1.Name = "txt_codigo_1"
        Me.txt_codigo_1.Size = New System.Drawing.Size(40, 28)
        Me.txt_codigo_1.TabIndex = 83
        Me.txt_codigo_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmd_codigo_voltar
        '
        Me.cmd_codigo_voltar.BackColor = System.Drawing.Color.White
        Me.cmd_codigo_voltar.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.cmd_codigo_voltar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_codigo_voltar.ForeColor = System.Drawing.Color.SteelBlue
        Me.cmd_codigo_voltar.Location = New System.Drawing.Point(7, 105)
        Me.cmd_codigo_voltar.Name = "cmd_codigo_voltar"
        Me.cmd_codigo_voltar.Size = New System.Drawing.Size(65, 24)
        Me.cmd_codigo_voltar.TabIndex = 89
        Me.cmd_codigo_voltar.Text = "Voltar"
        Me.cmd_codigo_voltar.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.SteelBlue
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(197, 13)
        Me.Label1.TabIndex = 87
        Me.Label1.Text = "Insira o código enviado para o seu email"
        '
        'cmd_codigo_ok
        '
        Me.cmd_codigo_ok.BackColor = System.Drawing.Color.White
        Me.cmd_codigo_ok.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.cmd_codigo_ok.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_codigo_ok.ForeColor = System.Drawing.Color.SteelBlue
        Me.cmd_codigo_ok.Location = New System.Drawing.Point(877, 26)
        Me.cmd_codigo_ok.Name = "cmd_codigo_ok"
        Me.cmd_codigo_ok.Size = New System.Drawing.Size(65, 24)
        Me.cmd_codigo_ok.TabIndex = 84
        Me.cmd_codigo_ok.Text = "Proximo"
        Me.cmd_codigo_ok.UseVisualStyleBackColor = False
        '
        'pnl_aguarde
        '
        Me.pnl_aguarde.Controls.Add(Me.cmd_msg_voltar)
        Me.pnl_aguarde.Controls.Add(Me.cmd_msg_proximo)
        Me.pnl_aguarde.Controls.Add(Me.lbl_mensagem)
        Me.pnl_aguarde.Location = New System.Drawing.Point(341, 91)
        Me.pnl_aguarde.Name = "pnl_aguarde"
        Me.pnl_aguarde.Size = New System.Drawing.Size(312, 133)
        Me.pnl_aguarde.TabIndex = 92
        '
        'cmd_msg_voltar
        '
        Me.cmd_msg_voltar.BackColor = System.Drawing.Color.White
        Me.cmd_msg_voltar.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.cmd_msg_voltar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_msg_voltar.ForeColor = System.Drawing.Color.SteelBlue
        Me.cmd_msg_voltar.Location = New System.Drawing.Point(10, 105)
        Me.cmd_msg_voltar.Name = "cmd_msg_voltar"
        Me.cmd_msg_voltar.Size = New System.Drawing.Size(65, 24)
        Me.cmd_msg_voltar.TabIndex = 91
        Me.cmd_msg_voltar.Text = "Volar"
        Me.cmd_msg_voltar.UseVisualStyleBackColor = False
        '
        'cmd_msg_proximo
        '
        Me.cmd_msg_proximo.BackColor = System.Drawing.Color.White
        Me.cmd_msg_proximo.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.cmd_msg_proximo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_msg_proximo.ForeColor = System.Drawing.Color.SteelBlue
        Me.cmd_msg_proximo.Location = New System.Drawing.Point(241, 105)
        Me.cmd_msg_proximo.Name = "cmd_msg_proximo"
        Me.cmd_msg_proximo.Size = New System.Drawing.Size(65, 24)
        Me.cmd_msg_proximo.TabIndex = 90
        Me.cmd_msg_proximo.Text = "Proximo"
        Me.cmd_msg_proximo.UseVisualStyleBackColor = False
        '
        'lbl_mensagem
        '
        Me.lbl_mensagem.ForeColor = System.Drawing.Color.SteelBlue
        Me.lbl_mensagem.Location = New System.Drawing.Point(10, 10)
        Me.lbl_mensagem.Name = "lbl_mensagem"
        Me.lbl_mensagem.Size = New System.Drawing.Size(288, 60)
        Me.lbl_mensagem.TabIndex = 87
        Me.lbl_mensagem.Text = "Aguarde...."
        '
        'pnl_final_message
        '
        Me.pnl_final_message.Controls.Add(Me.cmd_msg_final_voltar)
        Me.pnl_final_message.Controls.Add(Me.lbl_mensagem_final)
        Me.pnl_final_message.Location = New System.Drawing.Point(1004, 91)
        Me.pnl_final_message.Name = "pnl_final_message"
        Me.pnl_final_message.Size = New System.Drawing.Size(312, 133)
        Me.pnl_final_message.TabIndex = 93
        '
        'cmd_msg_final_voltar
        '
        Me.cmd_msg_final_voltar.BackColor = System.Drawing.Color.White
        Me.cmd_msg_final_voltar.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.cmd_msg_final_voltar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_msg_final_voltar.ForeColor = System.Drawing.Color.SteelBlue
        Me.cmd_msg_final_voltar.Location = New System.Drawing.Point(7, 105)
        Me.cmd_msg_final_voltar.Name = "cmd_msg_final_voltar"
        Me.cmd_msg_final_voltar.Size = New System.Drawing.Size(65, 24)
        Me.cmd_msg_final_voltar.TabIndex = 91
        Me.cmd_msg_final_voltar.Text = "Volar"
        Me.cmd_msg_final_voltar.UseVisualStyleBackColor = False
        '
        'lbl_mensagem_final
        '
        Me.lbl_mensagem_final.AutoSize = True
        Me.lbl_mensagem_final.ForeColor = System.Drawing.Color.SteelBlue
        Me.lbl_mensagem_final.Location = New System.Drawing.Point(10, 10)
        Me.lbl_mensagem_final.Name = "lbl_mensagem_final"
        Me.lbl_mensagem_final.Size = New System.Drawing.Size(59, 13)
        Me.lbl_mensagem_final.TabIndex = 87
        Me.lbl_mensagem_final.Text = "Aguarde...."
        '
        'cmd_finalizar
        '
        Me.cmd_finalizar.BackColor = System.Drawing.Color.White
        Me.cmd_finalizar.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.cmd_finalizar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_finalizar.ForeColor = System.Drawing.Color.SteelBlue
        Me.cmd_finalizar.Location = New System.Drawing.Point(940, 26)
        Me.cmd_finalizar.Name = "cmd_finalizar"
        Me.cmd_finalizar.Size = New System.Drawing.Size(65, 24)
        Me.cmd_finalizar.TabIndex = 90
        Me.cmd_finalizar.Text = "Finalizar"
        Me.cmd_finalizar.UseVisualStyleBackColor = False
        '
        'frm_email_setting
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(323, 230)
        Me.Controls.Add(Me.pnl_final_message)
        Me.Controls.Add(Me.cmd_finalizar)
        Me.Controls.Add(Me.pnl_aguarde)
        Me.Controls.Add(Me.pnl_codigo)
        Me.Controls.Add(Me.pnl_email)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.img_sair)
        Me.Controls.Add(Me.img_header)
        Me.Controls.Add(Me.cmd_codigo_ok)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_email_setting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frm_email_settings"
        CType(Me.img_sair, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img_header, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_email.ResumeLayout(False)
        Me.pnl_email.PerformLayout()
        Me.pnl_codigo.ResumeLayout(False)
        Me.pnl_codigo.PerformLayout()
        Me.pnl_aguarde.ResumeLayout(False)
        Me.pnl_final_message.ResumeLayout(False)
        Me.pnl_final_message.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txt_email As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents img_sair As System.Windows.Forms.PictureBox
    Friend WithEvents img_header As System.Windows.Forms.PictureBox
    Friend WithEvents cmd_email_ok As System.Windows.Forms.Button
    Friend WithEvents cmd_config_manual As System.Windows.Forms.Button
    Friend WithEvents pnl_email As System.Windows.Forms.Panel
    Friend WithEvents pnl_codigo As System.Windows.Forms.Panel
    Friend WithEvents txt_codigo_1 As System.Windows.Forms.TextBox
    Friend WithEvents cmd_codigo_voltar As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmd_codigo_ok As System.Windows.Forms.Button
    Friend WithEvents pnl_aguarde As System.Windows.Forms.Panel
    Friend WithEvents cmd_msg_voltar As System.Windows.Forms.Button
    Friend WithEvents cmd_msg_proximo As System.Windows.Forms.Button
    Friend WithEvents lbl_email_validation As System.Windows.Forms.Label
    Friend WithEvents txt_codigo_4 As System.Windows.Forms.TextBox
    Friend WithEvents txt_codigo_3 As System.Windows.Forms.TextBox
    Friend WithEvents txt_codigo_2 As System.Windows.Forms.TextBox
    Friend WithEvents pnl_final_message As System.Windows.Forms.Panel
    Friend WithEvents cmd_msg_final_voltar As System.Windows.Forms.Button
    Friend WithEvents cmd_finalizar As System.Windows.Forms.Button
    Friend WithEvents lbl_mensagem_final As System.Windows.Forms.Label
    Public WithEvents lbl_mensagem As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents txt_codigo_6 As System.Windows.Forms.TextBox
    Friend WithEvents txt_codigo_5 As System.Windows.Forms.TextBox
End Class
