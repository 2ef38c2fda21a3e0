<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_change_audio_devices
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_change_audio_devices))
        Me.img_background = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lbl_sub = New System.Windows.Forms.Label()
        CType(Me.img_background, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'img_background
        '
        Me.img_background.Image = CType(resources.GetObject("img_background.Image"), System.Drawing.Image)
        Me.img_background.Location = New System.Drawing.Point(0, 0)
        Me.img_background.Name = "img_background"
        Me.img_background.Size = New System.Drawing.Size(360, 80)
        Me.img_background.TabIndex = 0
        Me.img_background.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(92, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(210, 16)
        Me.Label1.TabIndex = 1006
        Me.Label1.Text = "Dispositivos de audio atualizados"
        '
        'lbl_sub
        '
        Me.lbl_sub.BackColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(32, Byte), Integer), CType(CType(32, Byte), Integer))
        Me.lbl_sub.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_sub.ForeColor = System.Drawing.Color.White
        Me.lbl_sub.Location = New System.Drawing.Point(92, 34)
        Me.lbl_sub.Name = "lbl_sub"
        Me.lbl_sub.Size = New System.Drawing.Size(256, 37)
        Me.lbl_sub.TabIndex = 1007
        Me.lbl_sub.Text = "Foram detectadas alterações em seus dispositivos de audio. "
        '
        'frm_change_audio_devices
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(360, 80)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lbl_sub)
        Me.Controls.Add(Me.img_background)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_change_audio_devices"
        Me.Text = "Dispositivos de audio"
        Me.TopMost = True
        CType(Me.img_background, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents img_background As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents lbl_sub As Label
End Class
