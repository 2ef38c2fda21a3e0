<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class contact_card
    Inherits System.Windows.Forms.UserControl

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(contact_card))
        Me.lbl_nome = New System.Windows.Forms.Label()
        Me.lbl_categoria = New System.Windows.Forms.Label()
        Me.lbl_display_number = New System.Windows.Forms.Label()
        Me.img_options = New System.Windows.Forms.PictureBox()
        Me.img_call = New System.Windows.Forms.PictureBox()
        Me.img_video_call = New System.Windows.Forms.PictureBox()
        Me.img_contact_picture = New System.Windows.Forms.PictureBox()
        CType(Me.img_options, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img_call, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img_video_call, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img_contact_picture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_nome
        '
        Me.lbl_nome.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_nome.Location = New System.Drawing.Point(105, 30)
        Me.lbl_nome.Name = "lbl_nome"
        Me.lbl_nome.Size = New System.Drawing.Size(170, 18)
        Me.lbl_nome.TabIndex = 0
        Me.lbl_nome.Text = "Contact Name"
        '
        'lbl_categoria
        '
        Me.lbl_categoria.Font = New System.Drawing.Font("Segoe UI Semilight", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_categoria.Location = New System.Drawing.Point(105, 47)
        Me.lbl_categoria.Name = "lbl_categoria"
        Me.lbl_categoria.Size = New System.Drawing.Size(170, 18)
        Me.lbl_categoria.TabIndex = 1
        Me.lbl_categoria.Text = "Contact Category"
        '
        'lbl_display_number
        '
        Me.lbl_display_number.Font = New System.Drawing.Font("Segoe UI Semilight", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_display_number.Location = New System.Drawing.Point(105, 65)
        Me.lbl_display_number.Name = "lbl_display_number"
        Me.lbl_display_number.Size = New System.Drawing.Size(170, 18)
        Me.lbl_display_number.TabIndex = 2
        Me.lbl_display_number.Text = "Contact Nunber"
        '
        'img_options
        '
        Me.img_options.Cursor = System.Windows.Forms.Cursors.Hand
        Me.img_options.Image = CType(resources.GetObject("img_options.Image"), System.Drawing.Image)
        Me.img_options.Location = New System.Drawing.Point(98, 105)
        Me.img_options.Name = "img_options"
        Me.img_options.Size = New System.Drawing.Size(16, 16)
        Me.img_options.TabIndex = 6
        Me.img_options.TabStop = False
        '
        'img_call
        '
        Me.img_call.Cursor = System.Windows.Forms.Cursors.Hand
        Me.img_call.Image = CType(resources.GetObject("img_call.Image"), System.Drawing.Image)
        Me.img_call.Location = New System.Drawing.Point(60, 105)
        Me.img_call.Name = "img_call"
        Me.img_call.Size = New System.Drawing.Size(16, 16)
        Me.img_call.TabIndex = 5
        Me.img_call.TabStop = False
        '
        'img_video_call
        '
        Me.img_video_call.Cursor = System.Windows.Forms.Cursors.Hand
        Me.img_video_call.Image = CType(resources.GetObject("img_video_call.Image"), System.Drawing.Image)
        Me.img_video_call.Location = New System.Drawing.Point(22, 105)
        Me.img_video_call.Name = "img_video_call"
        Me.img_video_call.Size = New System.Drawing.Size(16, 16)
        Me.img_video_call.TabIndex = 4
        Me.img_video_call.TabStop = False
        '
        'img_contact_picture
        '
        Me.img_contact_picture.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.img_contact_picture.ErrorImage = Nothing
        Me.img_contact_picture.Image = CType(resources.GetObject("img_contact_picture.Image"), System.Drawing.Image)
        Me.img_contact_picture.Location = New System.Drawing.Point(22, 22)
        Me.img_contact_picture.Name = "img_contact_picture"
        Me.img_contact_picture.Size = New System.Drawing.Size(64, 63)
        Me.img_contact_picture.TabIndex = 3
        Me.img_contact_picture.TabStop = False
        '
        'contact_card
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Inherit
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.img_options)
        Me.Controls.Add(Me.img_call)
        Me.Controls.Add(Me.img_video_call)
        Me.Controls.Add(Me.img_contact_picture)
        Me.Controls.Add(Me.lbl_display_number)
        Me.Controls.Add(Me.lbl_categoria)
        Me.Controls.Add(Me.lbl_nome)
        Me.Name = "contact_card"
        Me.Size = New System.Drawing.Size(278, 124)
        CType(Me.img_options, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img_call, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img_video_call, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img_contact_picture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lbl_nome As Label
    Friend WithEvents lbl_categoria As Label
    Friend WithEvents lbl_display_number As Label
    Friend WithEvents img_contact_picture As PictureBox
    Friend WithEvents img_video_call As PictureBox
    Friend WithEvents img_call As PictureBox
    Friend WithEvents img_options As PictureBox
End Class
