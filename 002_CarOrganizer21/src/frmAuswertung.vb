Public Class frmAuswertung
    Inherits System.Windows.Forms.Form
End Class
