''' <summary>
''' Declares the public class frm_messages, which defines no fields, methods or event handlers here.
''' </summary>
Public Class frm_messages

End Class
