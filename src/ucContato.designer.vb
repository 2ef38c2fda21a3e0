<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucContato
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucContato))
        Me.img_call = New System.Windows.Forms.PictureBox()
        Me.lbl_display_number = New System.Windows.Forms.Label()
        Me.lbl_nome = New System.Windows.Forms.Label()
        CType(Me.img_call, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'img_call
        '
        Me.img_call.Cursor = System.Windows.Forms.Cursors.Hand
        Me.img_call.Image = CType(resources.GetObject("img_call.Image"), System.Drawing.Image)
        Me.img_call.Location = New System.Drawing.Point(248, 8)
        Me.img_call.Name = "img_call"
        Me.img_call.Size = New System.Drawing.Size(24, 24)
        Me.img_call.TabIndex = 16
        Me.img_call.TabStop = False
        '
        'lbl_display_number
        '
        Me.lbl_display_number.BackColor = System.Drawing.Color.Transparent
        Me.lbl_display_number.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl_display_number.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl_display_number.Font = New System.Drawing.Font("Segoe UI Semilight", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_display_number.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.lbl_display_number.Location = New System.Drawing.Point(9, 22)
        Me.lbl_display_number.Name = "lbl_display_number"
        Me.lbl_display_number.Size = New System.Drawing.Size(227, 13)
        Me.lbl_display_number.TabIndex = 14
        Me.lbl_display_number.Text = "Contact Nunber"
        '
        'lbl_nome
        '
        Me.lbl_nome.BackColor = System.Drawing.Color.Transparent
        Me.lbl_nome.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lbl_nome.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl_nome.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_nome.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.lbl_nome.Location = New System.Drawing.Point(8, 4)
        Me.lbl_nome.Name = "lbl_nome"
        Me.lbl_nome.Size = New System.Drawing.Size(229, 18)
        Me.lbl_nome.TabIndex = 13
        Me.lbl_nome.Text = "Contact Name"
        '
        'ucContato
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.img_call)
        Me.Controls.Add(Me.lbl_display_number)
        Me.Controls.Add(Me.lbl_nome)
        Me.Name = "ucContato"
        Me.Size = New System.Drawing.Size(285, 40)
        CType(Me.img_call, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents img_call As PictureBox
    Friend WithEvents lbl_display_number As Label
    Friend WithEvents lbl_nome As Label
End Class
