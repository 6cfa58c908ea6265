Public Class frmFahrtenbuch
    Inherits System.Windows.Forms.Form
    Friend WithEvents grdFahrtenbuch As New DataGridView
    Friend WithEvents mnuMonat As New ToolStripMenuItem
    Friend WithEvents mnuJahr As New ToolStripMenuItem
End Class
