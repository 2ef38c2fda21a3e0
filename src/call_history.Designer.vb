<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class call_history
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(call_history))
        Me.lbl_titulo = New System.Windows.Forms.Label()
        Me.lbl_duracao = New System.Windows.Forms.Label()
        Me.img_sentido = New System.Windows.Forms.PictureBox()
        Me.lbl_subtitulo = New System.Windows.Forms.Label()
        Me.img_call = New System.Windows.Forms.PictureBox()
        CType(Me.img_sentido, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img_call, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_titulo
        '
        Me.lbl_titulo.BackColor = System.Drawing.Color.Transparent
        Me.lbl_titulo.CausesValidation = False
        Me.lbl_titulo.Enabled = False
        Me.lbl_titulo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl_titulo.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_titulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.lbl_titulo.Location = New System.Drawing.Point(37, 2)
        Me.lbl_titulo.Name = "lbl_titulo"
        Me.lbl_titulo.Size = New System.Drawing.Size(148, 20)
        Me.lbl_titulo.TabIndex = 0
        Me.lbl_titulo.Text = "Maria Souza"
        Me.lbl_titulo.UseCompatibleTextRendering = True
        '
        'lbl_duracao
        '
        Me.lbl_duracao.BackColor = System.Drawing.Color.Transparent
        Me.lbl_duracao.Enabled = False
        Me.lbl_duracao.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_duracao.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.lbl_duracao.Location = New System.Drawing.Point(186, 9)
        Me.lbl_duracao.Name = "lbl_duracao"
        Me.lbl_duracao.Size = New System.Drawing.Size(63, 18)
        Me.lbl_duracao.TabIndex = 1
        Me.lbl_duracao.Text = "05/04/2017"
        Me.lbl_duracao.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'img_sentido
        '
        Me.img_sentido.BackColor = System.Drawing.Color.Transparent
        Me.img_sentido.Enabled = False
        Me.img_sentido.Image = CType(resources.GetObject("img_sentido.Image"), System.Drawing.Image)
        Me.img_sentido.Location = New System.Drawing.Point(9, 9)
        Me.img_sentido.Name = "img_sentido"
        Me.img_sentido.Size = New System.Drawing.Size(20, 20)
        Me.img_sentido.TabIndex = 2
        Me.img_sentido.TabStop = False
        '
        'lbl_subtitulo
        '
        Me.lbl_subtitulo.BackColor = System.Drawing.Color.Transparent
        Me.lbl_subtitulo.Enabled = False
        Me.lbl_subtitulo.Font = New System.Drawing.Font("Segoe UI Semilight", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_subtitulo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.lbl_subtitulo.Location = New System.Drawing.Point(39, 20)
        Me.lbl_subtitulo.Name = "lbl_subtitulo"
        Me.lbl_subtitulo.Size = New System.Drawing.Size(148, 20)
        Me.lbl_subtitulo.TabIndex = 3
        Me.lbl_subtitulo.Text = "3030"
        '
        'img_call
        '
        Me.img_call.Cursor = System.Windows.Forms.Cursors.Hand
        Me.img_call.Image = CType(resources.GetObject("img_call.Image"), System.Drawing.Image)
        Me.img_call.Location = New System.Drawing.Point(253, 7)
        Me.img_call.Name = "img_call"
        Me.img_call.Size = New System.Drawing.Size(24, 24)
        Me.img_call.TabIndex = 17
        Me.img_call.TabStop = False
        '
        'call_history
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Controls.Add(Me.lbl_duracao)
        Me.Controls.Add(Me.img_call)
        Me.Controls.Add(Me.lbl_titulo)
        Me.Controls.Add(Me.lbl_subtitulo)
        Me.Controls.Add(Me.img_sentido)
        Me.Name = "call_history"
        Me.Size = New System.Drawing.Size(280, 38)
        CType(Me.img_sentido, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img_call, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lbl_titulo As Label
    Friend WithEvents lbl_duracao As Label
    Friend WithEvents img_sentido As PictureBox
    Friend WithEvents lbl_subtitulo As Label
    Friend WithEvents img_call As PictureBox
End Class
