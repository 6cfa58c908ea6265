Public Class frmOptionen
    Inherits System.Windows.Forms.Form
    Friend WithEvents lstFzg As New ListBox
End Class
