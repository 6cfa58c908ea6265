''' <summary>
''' Closes the window when OK is clicked; it holds no other logic.
''' </summary>
Public Class frmHinweise

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

End Class
