<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_sip_log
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_sip_log))
        Me.lst_sip_log = New System.Windows.Forms.ListBox()
        Me.cmd_clean_logs = New System.Windows.Forms.Button()
        Me.cbx_debug_level = New System.Windows.Forms.ComboBox()
        Me.lbl_debug_level = New System.Windows.Forms.Label()
        Me.cmd_sair = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'lst_sip_log
        '
        Me.lst_sip_log.FormattingEnabled = True
        Me.lst_sip_log.Location = New System.Drawing.Point(12, 12)
        Me.lst_sip_log.Name = "lst_sip_log"
        Me.lst_sip_log.Size = New System.Drawing.Size(673, 316)
        Me.lst_sip_log.TabIndex = 0
        '
        'cmd_clean_logs
        '
        Me.cmd_clean_logs.Location = New System.Drawing.Point(605, 334)
        Me.cmd_clean_logs.Name = "cmd_clean_logs"
        Me.cmd_clean_logs.Size = New System.Drawing.Size(80, 23)
        Me.cmd_clean_logs.TabIndex = 1
        Me.cmd_clean_logs.Text = "Limpar Logs"
        Me.cmd_clean_logs.UseVisualStyleBackColor = True
        '
        'cbx_debug_level
        '
        Me.cbx_debug_level.FormattingEnabled = True
        Me.cbx_debug_level.Items.AddRange(New Object() {"VERBOSE", "INFO", "WARNING", "ERRO", "FULL"})
        Me.cbx_debug_level.Location = New System.Drawing.Point(478, 334)
        Me.cbx_debug_level.Name = "cbx_debug_level"
        Me.cbx_debug_level.Size = New System.Drawing.Size(121, 21)
        Me.cbx_debug_level.TabIndex = 2
        '
        'lbl_debug_level
        '
        Me.lbl_debug_level.AutoSize = True
        Me.lbl_debug_level.Location = New System.Drawing.Point(425, 337)
        Me.lbl_debug_level.Name = "lbl_debug_level"
        Me.lbl_debug_level.Size = New System.Drawing.Size(43, 13)
        Me.lbl_debug_level.TabIndex = 3
        Me.lbl_debug_level.Text = "Nivel: 0"
        '
        'cmd_sair
        '
        Me.cmd_sair.Location = New System.Drawing.Point(12, 334)
        Me.cmd_sair.Name = "cmd_sair"
        Me.cmd_sair.Size = New System.Drawing.Size(80, 23)
        Me.cmd_sair.TabIndex = 4
        Me.cmd_sair.Text = "Sair"
        Me.cmd_sair.UseVisualStyleBackColor = True
        '
        'frm_sip_log
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(702, 368)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmd_sair)
        Me.Controls.Add(Me.lbl_debug_level)
        Me.Controls.Add(Me.cbx_debug_level)
        Me.Controls.Add(Me.cmd_clean_logs)
        Me.Controls.Add(Me.lst_sip_log)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frm_sip_log"
        Me.Text = "SIP Log"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents lst_sip_log As ListBox
    Friend WithEvents cmd_clean_logs As Button
    Friend WithEvents cbx_debug_level As ComboBox
    Friend WithEvents lbl_debug_level As Label
    Friend WithEvents cmd_sair As Button
End Class
