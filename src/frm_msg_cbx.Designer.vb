<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_msg_cbx
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_msg_cbx))
        Me.img_header = New System.Windows.Forms.PictureBox()
        Me.lbl_mensagem = New System.Windows.Forms.Label()
        Me.cmd_sair = New System.Windows.Forms.Button()
        Me.cmd_minimizar = New System.Windows.Forms.Button()
        Me.img_sair = New System.Windows.Forms.PictureBox()
        CType(Me.img_header, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img_sair, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'img_header
        '
        Me.img_header.Image = CType(resources.GetObject("img_header.Image"), System.Drawing.Image)
        Me.img_header.Location = New System.Drawing.Point(0, -1)
        Me.img_header.Margin = New System.Windows.Forms.Padding(0)
        Me.img_header.Name = "img_header"
        Me.img_header.Size = New System.Drawing.Size(305, 40)
        Me.img_header.TabIndex = 1002
        Me.img_header.TabStop = False
        '
        'lbl_mensagem
        '
        Me.lbl_mensagem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_mensagem.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.lbl_mensagem.Location = New System.Drawing.Point(17, 49)
        Me.lbl_mensagem.Name = "lbl_mensagem"
        Me.lbl_mensagem.Size = New System.Drawing.Size(253, 49)
        Me.lbl_mensagem.TabIndex = 1001
        Me.lbl_mensagem.Text = "Importação em andamento, por favor aguarde..."
        '
        'cmd_sair
        '
        Me.cmd_sair.BackColor = System.Drawing.Color.White
        Me.cmd_sair.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.cmd_sair.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_sair.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_sair.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.cmd_sair.Location = New System.Drawing.Point(27, 102)
        Me.cmd_sair.Name = "cmd_sair"
        Me.cmd_sair.Size = New System.Drawing.Size(80, 26)
        Me.cmd_sair.TabIndex = 1003
        Me.cmd_sair.TabStop = False
        Me.cmd_sair.Text = "Cancelar"
        Me.cmd_sair.UseVisualStyleBackColor = False
        Me.cmd_sair.Visible = False
        '
        'cmd_minimizar
        '
        Me.cmd_minimizar.BackColor = System.Drawing.Color.White
        Me.cmd_minimizar.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.cmd_minimizar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_minimizar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_minimizar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.cmd_minimizar.Location = New System.Drawing.Point(163, 102)
        Me.cmd_minimizar.Name = "cmd_minimizar"
        Me.cmd_minimizar.Size = New System.Drawing.Size(80, 26)
        Me.cmd_minimizar.TabIndex = 1000
        Me.cmd_minimizar.Text = "Ok"
        Me.cmd_minimizar.UseVisualStyleBackColor = False
        Me.cmd_minimizar.Visible = False
        '
        'img_sair
        '
        Me.img_sair.Cursor = System.Windows.Forms.Cursors.Hand
        Me.img_sair.Image = CType(resources.GetObject("img_sair.Image"), System.Drawing.Image)
        Me.img_sair.Location = New System.Drawing.Point(263, 12)
        Me.img_sair.Name = "img_sair"
        Me.img_sair.Size = New System.Drawing.Size(12, 11)
        Me.img_sair.TabIndex = 1004
        Me.img_sair.TabStop = False
        '
        'frm_msg_cbx
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(283, 138)
        Me.Controls.Add(Me.img_sair)
        Me.Controls.Add(Me.img_header)
        Me.Controls.Add(Me.lbl_mensagem)
        Me.Controls.Add(Me.cmd_sair)
        Me.Controls.Add(Me.cmd_minimizar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_msg_cbx"
        Me.Text = "frm_msg_cbx"
        CType(Me.img_header, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img_sair, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents img_header As PictureBox
    Friend WithEvents lbl_mensagem As Label
    Friend WithEvents cmd_sair As Button
    Friend WithEvents cmd_minimizar As Button
    Friend WithEvents img_sair As PictureBox
End Class
