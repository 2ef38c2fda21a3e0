<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_sobre
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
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

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_sobre))
        Me.img_sair = New System.Windows.Forms.PictureBox()
        Me.img_header = New System.Windows.Forms.PictureBox()
        Me.lbl_titulo = New System.Windows.Forms.Label()
        Me.lbl_versao = New System.Windows.Forms.Label()
        Me.cmd_ok = New System.Windows.Forms.Button()
        CType(Me.img_sair, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img_header, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'img_sair
        '
        Me.img_sair.Cursor = System.Windows.Forms.Cursors.Hand
        Me.img_sair.Image = CType(resources.GetObject("img_sair.Image"), System.Drawing.Image)
        Me.img_sair.Location = New System.Drawing.Point(178, 12)
        Me.img_sair.Name = "img_sair"
        Me.img_sair.Size = New System.Drawing.Size(12, 11)
        Me.img_sair.TabIndex = 1005
        Me.img_sair.TabStop = False
        '
        'img_header
        '
        Me.img_header.Image = CType(resources.GetObject("img_header.Image"), System.Drawing.Image)
        Me.img_header.Location = New System.Drawing.Point(0, 0)
        Me.img_header.Margin = New System.Windows.Forms.Padding(0)
        Me.img_header.Name = "img_header"
        Me.img_header.Size = New System.Drawing.Size(305, 40)
        Me.img_header.TabIndex = 1004
        Me.img_header.TabStop = False
        '
        'lbl_titulo
        '
        Me.lbl_titulo.AutoSize = True
        Me.lbl_titulo.Location = New System.Drawing.Point(12, 53)
        Me.lbl_titulo.Name = "lbl_titulo"
        Me.lbl_titulo.Size = New System.Drawing.Size(93, 13)
        Me.lbl_titulo.TabIndex = 1006
        Me.lbl_titulo.Text = "Softphone Callbox"
        '
        'lbl_versao
        '
        Me.lbl_versao.AutoSize = True
        Me.lbl_versao.Location = New System.Drawing.Point(12, 80)
        Me.lbl_versao.Name = "lbl_versao"
        Me.lbl_versao.Size = New System.Drawing.Size(40, 13)
        Me.lbl_versao.TabIndex = 1007
        Me.lbl_versao.Text = "v 1.0.0"
        '
        'cmd_ok
        '
        Me.cmd_ok.BackColor = System.Drawing.Color.White
        Me.cmd_ok.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.cmd_ok.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmd_ok.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd_ok.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.cmd_ok.Location = New System.Drawing.Point(135, 102)
        Me.cmd_ok.Name = "cmd_ok"
        Me.cmd_ok.Size = New System.Drawing.Size(55, 24)
        Me.cmd_ok.TabIndex = 1008
        Me.cmd_ok.Text = "Ok"
        Me.cmd_ok.UseVisualStyleBackColor = False
        '
        'frm_sobre
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(203, 134)
        Me.Controls.Add(Me.cmd_ok)
        Me.Controls.Add(Me.lbl_versao)
        Me.Controls.Add(Me.lbl_titulo)
        Me.Controls.Add(Me.img_sair)
        Me.Controls.Add(Me.img_header)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_sobre"
        Me.Text = "frm_sobre"
        CType(Me.img_sair, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img_header, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents img_sair As PictureBox
    Friend WithEvents img_header As PictureBox
    Friend WithEvents lbl_titulo As Label
    Friend WithEvents lbl_versao As Label
    Friend WithEvents cmd_ok As Button
End Class
