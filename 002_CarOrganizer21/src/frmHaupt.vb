Public Class frmHaupt
    Inherits System.Windows.Forms.Form
    Friend WithEvents grdKosten As New DataGridView
End Class
