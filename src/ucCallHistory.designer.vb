<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucCallHistory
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucCallHistory))
        Me.lbl_data_hora = New System.Windows.Forms.Label()
        Me.img_call = New System.Windows.Forms.PictureBox()
        Me.lbl_nome = New System.Windows.Forms.Label()
        Me.lbl_display_number = New System.Windows.Forms.Label()
        Me.img_sentido = New System.Windows.Forms.PictureBox()
        CType(Me.img_call, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.img_sentido, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_data_hora
        '
        Me.lbl_data_hora.BackColor = System.Drawing.Color.Transparent
        Me.lbl_data_hora.Enabled = False
        Me.lbl_data_hora.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_data_hora.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.lbl_data_hora.Location = New System.Drawing.Point(186, 9)
        Me.lbl_data_hora.Name = "lbl_data_hora"
        Me.lbl_data_hora.Size = New System.Drawing.Size(63, 18)
        Me.lbl_data_hora.TabIndex = 19
        Me.lbl_data_hora.Text = "05/04/2017"
        Me.lbl_data_hora.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'img_call
        '
        Me.img_call.Cursor = System.Windows.Forms.Cursors.Hand
        Me.img_call.Image = CType(resources.GetObject("img_call.Image"), System.Drawing.Image)
        Me.img_call.Location = New System.Drawing.Point(253, 8)
        Me.img_call.Name = "img_call"
        Me.img_call.Size = New System.Drawing.Size(24, 24)
        Me.img_call.TabIndex = 22
        Me.img_call.TabStop = False
        '
        'lbl_nome
        '
        Me.lbl_nome.BackColor = System.Drawing.Color.Transparent
        Me.lbl_nome.CausesValidation = False
        Me.lbl_nome.Enabled = False
        Me.lbl_nome.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lbl_nome.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_nome.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.lbl_nome.Location = New System.Drawing.Point(37, 2)
        Me.lbl_nome.Name = "lbl_nome"
        Me.lbl_nome.Size = New System.Drawing.Size(148, 20)
        Me.lbl_nome.TabIndex = 18
        Me.lbl_nome.Text = "Maria Souza"
        Me.lbl_nome.UseCompatibleTextRendering = True
        '
        'lbl_display_number
        '
        Me.lbl_display_number.BackColor = System.Drawing.Color.Transparent
        Me.lbl_display_number.Enabled = False
        Me.lbl_display_number.Font = New System.Drawing.Font("Segoe UI Semilight", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_display_number.ForeColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.lbl_display_number.Location = New System.Drawing.Point(39, 20)
        Me.lbl_display_number.Name = "lbl_display_number"
        Me.lbl_display_number.Size = New System.Drawing.Size(148, 20)
        Me.lbl_display_number.TabIndex = 21
        Me.lbl_display_number.Text = "3030"
        '
        'img_sentido
        '
        Me.img_sentido.BackColor = System.Drawing.Color.Transparent
        Me.img_sentido.Enabled = False
        Me.img_sentido.Image = CType(resources.GetObject("img_sentido.Image"), System.Drawing.Image)
        Me.img_sentido.Location = New System.Drawing.Point(7, 8)
        Me.img_sentido.Name = "img_sentido"
        Me.img_sentido.Size = New System.Drawing.Size(24, 24)
        Me.img_sentido.TabIndex = 20
        Me.img_sentido.TabStop = False
        '
        'ucCallHistory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.lbl_data_hora)
        Me.Controls.Add(Me.img_call)
        Me.Controls.Add(Me.lbl_nome)
        Me.Controls.Add(Me.lbl_display_number)
        Me.Controls.Add(Me.img_sentido)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "ucCallHistory"
        Me.Size = New System.Drawing.Size(285, 40)
        CType(Me.img_call, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.img_sentido, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lbl_data_hora As Label
    Friend WithEvents img_call As PictureBox
    Friend WithEvents lbl_nome As Label
    Friend WithEvents lbl_display_number As Label
    Friend WithEvents img_sentido As PictureBox
End Class
