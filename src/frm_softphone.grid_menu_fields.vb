Partial Public Class frm_softphone

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses can bind event handlers to these fields.
    ''' Renaming or removing a field breaks every Handles clause that names it.
    ''' </summary>
    Friend WithEvents ACodec As DataGridViewTextBoxColumn
    ''' <summary>
    ''' The column fields from here through callerIdName all share the type
    ''' DataGridViewTextBoxColumn, so every cell they define holds text.
    ''' </summary>
    Friend WithEvents vCodec As DataGridViewTextBoxColumn
    Friend WithEvents Count As DataGridViewTextBoxColumn
    Friend WithEvents callWay As DataGridViewTextBoxColumn
    Friend WithEvents callStart As DataGridViewTextBoxColumn
    Friend WithEvents callDST As DataGridViewTextBoxColumn
    Friend WithEvents callerIdName As DataGridViewTextBoxColumn
    ''' <summary>
    ''' None of these fields has an initializer, so each stays Nothing until something assigns it,
    ''' and a Handles clause on it takes effect only from that assignment.
    ''' </summary>
    Friend WithEvents dgv_test_call_conference As DataGridView
    Friend WithEvents pnl_call_history As FlowLayoutPanel
    ''' <summary>
    ''' Being Friend, this field can be replaced by any code in the assembly, and replacing a
    ''' WithEvents field moves its event bindings to the new object.
    ''' </summary>
    Friend WithEvents Call_history2 As call_history
    ''' <summary>
    ''' Four idle and four selected buttons are declared, pairing the same four names: history,
    ''' settings, phone and contact.
    ''' </summary>
    Friend WithEvents img_menu_idle_history As Button
    Friend WithEvents img_menu_idle_settings As Button
    Friend WithEvents img_menu_idle_phone As Button
    Friend WithEvents img_menu_idle_contact As Button
    Friend WithEvents img_menu_selected_history As Button
    Friend WithEvents img_menu_selected_settings As Button
    Friend WithEvents img_menu_selected_phone As Button
    Friend WithEvents img_menu_selected_contact As Button
    Friend WithEvents Label8 As Label
    Friend WithEvents PictureBox9 As PictureBox
    Friend WithEvents PictureBox8 As PictureBox
    Friend WithEvents PictureBox7 As PictureBox
    Friend WithEvents PictureBox6 As PictureBox
    Friend WithEvents PictureBox5 As PictureBox
    Friend WithEvents PictureBox4 As PictureBox
    Friend WithEvents PictureBox3 As PictureBox
    Friend WithEvents PictureBox2 As PictureBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents txt_username As TextBox
    Friend WithEvents Label29 As Label
    Friend WithEvents lbl_qualidade_chamada As Label
    Friend WithEvents img_grafico As PictureBox
    Friend WithEvents Label30 As Label
    ''' <summary>
    ''' These two are PictureBox controls rather than Button, so handlers bound to them use
    ''' PictureBox events.
    ''' </summary>
    Friend WithEvents btn_transferir_contato As PictureBox
    Friend WithEvents btn_cancelar_transferencia_contato As PictureBox
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
End Class
