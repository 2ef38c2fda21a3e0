<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_estatisticas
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_estatisticas))
        Me.img_sair = New System.Windows.Forms.PictureBox()
        Me.img_header = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.tmr_qualidade_chamada = New System.Windows.Forms.Timer(Me.components)
        Me.lbl_sem_chamadas = New System.Windows.Forms.Label()
        Me.cmd_fechar = New System.Windows.Forms.Button()
        Me.txt_qualidade_chamada = New System.Windows.Forms.Label()
        Me.txt_latencia = New System.Windows.Forms.Label()
        Me.txt_jitter = New System.Windows.Forms.Label()
        Me.txt_pacotes = New System.Windows.Forms.Label()
        Me.txt_pacotes_perdidos = New System.Windows.Forms.Label()
        Me.txt_porcentagem_perda = New System.Windows.Forms.Label()
        CType(Me.img_sair, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img_header, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'img_sair
        '
        Me.img_sair.Cursor = System.Windows.Forms.Cursors.Hand
        Me.img_sair.Image = CType(resources.GetObject("img_sair.Image"), System.Drawing.Image)
        Me.img_sair.Location = New System.Drawing.Point(313, 6)
        Me.img_sair.Name = "img_sair"
        Me.img_sair.Size = New System.Drawing.Size(12, 11)
        Me.img_sair.TabIndex = 88
        Me.img_sair.TabStop = False
        '
        'img_header
        '
        Me.img_header.Image = CType(resources.GetObject("img_header.Image"), System.Drawing.Image)
        Me.img_header.Location = New System.Drawing.Point(0, 0)
        Me.img_header.Margin = New System.Windows.Forms.Padding(0)
        Me.img_header.Name = "img_header"
        Me.img_header.Size = New System.Drawing.Size(331, 40)
        Me.img_header.TabIndex = 87
        Me.img_header.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(16, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(206, 24)
        Me.Label5.TabIndex = 89
        Me.Label5.Text = "Qualidade da chamada"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Gainsboro
        Me.PictureBox1.Location = New System.Drawing.Point(17, 164)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(300, 1)
        Me.PictureBox1.TabIndex = 156
        Me.PictureBox1.TabStop = False
        '
        'Label14
        '
        Me.Label14.ForeColor = System.Drawing.Color.Gray
        Me.Label14.Location = New System.Drawing.Point(17, 168)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(98, 13)
        Me.Label14.TabIndex = 154
        Me.Label14.Text = "Pacotes"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Gainsboro
        Me.PictureBox2.Location = New System.Drawing.Point(17, 187)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(300, 1)
        Me.PictureBox2.TabIndex = 162
        Me.PictureBox2.TabStop = False
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.Gray
        Me.Label3.Location = New System.Drawing.Point(17, 191)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 13)
        Me.Label3.TabIndex = 161
        Me.Label3.Text = "Pacotes perdidos"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Gainsboro
        Me.PictureBox3.Location = New System.Drawing.Point(17, 210)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(300, 1)
        Me.PictureBox3.TabIndex = 166
        Me.PictureBox3.TabStop = False
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.Gray
        Me.Label4.Location = New System.Drawing.Point(17, 215)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(115, 13)
        Me.Label4.TabIndex = 165
        Me.Label4.Text = "Porcentagem de perda"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Gainsboro
        Me.PictureBox4.Location = New System.Drawing.Point(17, 118)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(300, 1)
        Me.PictureBox4.TabIndex = 170
        Me.PictureBox4.TabStop = False
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Location = New System.Drawing.Point(17, 122)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(98, 13)
        Me.Label1.TabIndex = 169
        Me.Label1.Text = "Latencia"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox5
        '
        Me.PictureBox5.BackColor = System.Drawing.Color.Gainsboro
        Me.PictureBox5.Location = New System.Drawing.Point(17, 233)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(300, 1)
        Me.PictureBox5.TabIndex = 173
        Me.PictureBox5.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.BackColor = System.Drawing.Color.Gainsboro
        Me.PictureBox6.Location = New System.Drawing.Point(17, 141)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(300, 1)
        Me.PictureBox6.TabIndex = 176
        Me.PictureBox6.TabStop = False
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.Gray
        Me.Label6.Location = New System.Drawing.Point(17, 145)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(98, 13)
        Me.Label6.TabIndex = 175
        Me.Label6.Text = "Jitter"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.ForeColor = System.Drawing.Color.Gray
        Me.Label8.Location = New System.Drawing.Point(17, 100)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(119, 13)
        Me.Label8.TabIndex = 181
        Me.Label8.Text = "Qualidade da chamada"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tmr_qualidade_chamada
        '
        Me.tmr_qualidade_chamada.Interval = 1000
        '
        'lbl_sem_chamadas
        '
        Me.lbl_sem_chamadas.ForeColor = System.Drawing.Color.Gray
        Me.lbl_sem_chamadas.Location = New System.Drawing.Point(17, 74)
        Me.lbl_sem_chamadas.Name = "lbl_sem_chamadas"
        Me.lbl_sem_chamadas.Size = New System.Drawing.Size(205, 13)
        Me.lbl_sem_chamadas.TabIndex = 183
        Me.lbl_sem_chamadas.Text = "Não há chamadas ativas no momento"
        Me.lbl_sem_chamadas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lbl_sem_chamadas.Visible = False
        '
        'cmd_fechar
        '
        Me.cmd_fechar.FlatAppearance.BorderSize = 0
        Me.cmd_fechar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_fechar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.cmd_fechar.Location = New System.Drawing.Point(256, 260)
        Me.cmd_fechar.Name = "cmd_fechar"
        Me.cmd_fechar.Size = New System.Drawing.Size(57, 21)
        Me.cmd_fechar.TabIndex = 184
        Me.cmd_fechar.Text = "Fechar"
        Me.cmd_fechar.UseVisualStyleBackColor = True
        '
        'txt_qualidade_chamada
        '
        Me.txt_qualidade_chamada.ForeColor = System.Drawing.Color.Gray
        Me.txt_qualidade_chamada.Location = New System.Drawing.Point(163, 100)
        Me.txt_qualidade_chamada.Name = "txt_qualidade_chamada"
        Me.txt_qualidade_chamada.Size = New System.Drawing.Size(154, 13)
        Me.txt_qualidade_chamada.TabIndex = 185
        Me.txt_qualidade_chamada.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_latencia
        '
        Me.txt_latencia.ForeColor = System.Drawing.Color.Gray
        Me.txt_latencia.Location = New System.Drawing.Point(163, 122)
        Me.txt_latencia.Name = "txt_latencia"
        Me.txt_latencia.Size = New System.Drawing.Size(154, 13)
        Me.txt_latencia.TabIndex = 186
        Me.txt_latencia.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_jitter
        '
        Me.txt_jitter.ForeColor = System.Drawing.Color.Gray
        Me.txt_jitter.Location = New System.Drawing.Point(163, 145)
        Me.txt_jitter.Name = "txt_jitter"
        Me.txt_jitter.Size = New System.Drawing.Size(154, 13)
        Me.txt_jitter.TabIndex = 187
        Me.txt_jitter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_pacotes
        '
        Me.txt_pacotes.ForeColor = System.Drawing.Color.Gray
        Me.txt_pacotes.Location = New System.Drawing.Point(163, 168)
        Me.txt_pacotes.Name = "txt_pacotes"
        Me.txt_pacotes.Size = New System.Drawing.Size(154, 13)
        Me.txt_pacotes.TabIndex = 188
        Me.txt_pacotes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_pacotes_perdidos
        '
        Me.txt_pacotes_perdidos.ForeColor = System.Drawing.Color.Gray
        Me.txt_pacotes_perdidos.Location = New System.Drawing.Point(163, 191)
        Me.txt_pacotes_perdidos.Name = "txt_pacotes_perdidos"
        Me.txt_pacotes_perdidos.Size = New System.Drawing.Size(154, 13)
        Me.txt_pacotes_perdidos.TabIndex = 189
        Me.txt_pacotes_perdidos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txt_porcentagem_perda
        '
        Me.txt_porcentagem_perda.ForeColor = System.Drawing.Color.Gray
        Me.txt_porcentagem_perda.Location = New System.Drawing.Point(163, 215)
        Me.txt_porcentagem_perda.Name = "txt_porcentagem_perda"
        Me.txt_porcentagem_perda.Size = New System.Drawing.Size(154, 13)
        Me.txt_porcentagem_perda.TabIndex = 190
        Me.txt_porcentagem_perda.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frm_estatisticas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(333, 292)
        Me.Controls.Add(Me.txt_porcentagem_perda)
        Me.Controls.Add(Me.txt_pacotes_perdidos)
        Me.Controls.Add(Me.txt_pacotes)
        Me.Controls.Add(Me.txt_jitter)
        Me.Controls.Add(Me.txt_latencia)
        Me.Controls.Add(Me.txt_qualidade_chamada)
        Me.Controls.Add(Me.cmd_fechar)
        Me.Controls.Add(Me.lbl_sem_chamadas)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.PictureBox6)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.img_sair)
        Me.Controls.Add(Me.img_header)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_estatisticas"
        Me.Text = "Estatisticas da chamada"
        CType(Me.img_sair, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img_header, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents img_sair As PictureBox
    Friend WithEvents img_header As PictureBox
    Friend WithEvents Label5 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label14 As Label
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents Label3 As Label
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents Label4 As Label
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents tmr_qualidade_chamada As Timer
    Friend WithEvents lbl_sem_chamadas As Label
    Friend WithEvents cmd_fechar As Button
    Friend WithEvents txt_qualidade_chamada As Label
    Friend WithEvents txt_latencia As Label
    Friend WithEvents txt_jitter As Label
    Friend WithEvents txt_pacotes As Label
    Friend WithEvents txt_pacotes_perdidos As Label
    Friend WithEvents txt_porcentagem_perda As Label
End Class
