<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_autentica_usuario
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_autentica_usuario))
        Me.img_header = New System.Windows.Forms.PictureBox()
        Me.txt_senha = New System.Windows.Forms.TextBox()
        Me.lblSenha = New System.Windows.Forms.Label()
        Me.txtCancel = New System.Windows.Forms.Button()
        Me.txtSalvar = New System.Windows.Forms.Button()
        Me.txt_login = New System.Windows.Forms.TextBox()
        Me.txtIP = New System.Windows.Forms.TextBox()
        Me.lblRamal = New System.Windows.Forms.Label()
        Me.lblIp = New System.Windows.Forms.Label()
        CType(Me.img_header, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'img_header
        '
        Me.img_header.Image = CType(resources.GetObject("img_header.Image"), System.Drawing.Image)
        Me.img_header.Location = New System.Drawing.Point(-3, 0)
        Me.img_header.Margin = New System.Windows.Forms.Padding(0)
        Me.img_header.Name = "img_header"
        Me.img_header.Size = New System.Drawing.Size(320, 35)
        Me.img_header.TabIndex = 104
        Me.img_header.TabStop = False
        '
        'txt_senha
        '
        Me.txt_senha.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_senha.Location = New System.Drawing.Point(117, 99)
        Me.txt_senha.Name = "txt_senha"
        Me.txt_senha.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_senha.Size = New System.Drawing.Size(152, 20)
        Me.txt_senha.TabIndex = 100
        '
        'lblSenha
        '
        Me.lblSenha.AutoSize = True
        Me.lblSenha.Location = New System.Drawing.Point(73, 99)
        Me.lblSenha.Name = "lblSenha"
        Me.lblSenha.Size = New System.Drawing.Size(38, 13)
        Me.lblSenha.TabIndex = 103
        Me.lblSenha.Text = "Senha"
        '
        'txtCancel
        '
        Me.txtCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtCancel.Location = New System.Drawing.Point(117, 135)
        Me.txtCancel.Name = "txtCancel"
        Me.txtCancel.Size = New System.Drawing.Size(75, 23)
        Me.txtCancel.TabIndex = 102
        Me.txtCancel.Text = "Cancelar"
        Me.txtCancel.UseVisualStyleBackColor = True
        '
        'txtSalvar
        '
        Me.txtSalvar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.txtSalvar.Location = New System.Drawing.Point(194, 135)
        Me.txtSalvar.Name = "txtSalvar"
        Me.txtSalvar.Size = New System.Drawing.Size(75, 23)
        Me.txtSalvar.TabIndex = 101
        Me.txtSalvar.Text = "Ok"
        Me.txtSalvar.UseVisualStyleBackColor = True
        '
        'txt_login
        '
        Me.txt_login.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_login.Location = New System.Drawing.Point(117, 73)
        Me.txt_login.Name = "txt_login"
        Me.txt_login.Size = New System.Drawing.Size(152, 20)
        Me.txt_login.TabIndex = 99
        '
        'txtIP
        '
        Me.txtIP.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtIP.Location = New System.Drawing.Point(117, 47)
        Me.txtIP.Name = "txtIP"
        Me.txtIP.Size = New System.Drawing.Size(154, 20)
        Me.txtIP.TabIndex = 97
        '
        'lblRamal
        '
        Me.lblRamal.AutoSize = True
        Me.lblRamal.Location = New System.Drawing.Point(74, 70)
        Me.lblRamal.Name = "lblRamal"
        Me.lblRamal.Size = New System.Drawing.Size(33, 13)
        Me.lblRamal.TabIndex = 98
        Me.lblRamal.Text = "Login"
        '
        'lblIp
        '
        Me.lblIp.AutoSize = True
        Me.lblIp.Location = New System.Drawing.Point(7, 47)
        Me.lblIp.Name = "lblIp"
        Me.lblIp.Size = New System.Drawing.Size(104, 13)
        Me.lblIp.TabIndex = 96
        Me.lblIp.Text = "Endereço do callbox"
        '
        'frm_autentica_usuario
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(284, 172)
        Me.Controls.Add(Me.img_header)
        Me.Controls.Add(Me.txt_senha)
        Me.Controls.Add(Me.lblSenha)
        Me.Controls.Add(Me.txtCancel)
        Me.Controls.Add(Me.txtSalvar)
        Me.Controls.Add(Me.txt_login)
        Me.Controls.Add(Me.txtIP)
        Me.Controls.Add(Me.lblRamal)
        Me.Controls.Add(Me.lblIp)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_autentica_usuario"
        Me.Text = "frm_autentica_usuario"
        CType(Me.img_header, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents img_header As PictureBox
    Friend WithEvents txt_senha As TextBox
    Friend WithEvents lblSenha As Label
    Friend WithEvents txtCancel As Button
    Friend WithEvents txtSalvar As Button
    Friend WithEvents txt_login As TextBox
    Friend WithEvents txtIP As TextBox
    Friend WithEvents lblRamal As Label
    Friend WithEvents lblIp As Label
End Class
