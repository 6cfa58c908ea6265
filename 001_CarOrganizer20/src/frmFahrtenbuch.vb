Public Class frmFahrtenbuch
    Inherits System.Windows.Forms.Form
    Friend WithEvents grdFahrtenbuch As New DataGridView
End Class
