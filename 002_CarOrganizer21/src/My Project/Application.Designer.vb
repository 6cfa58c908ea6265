Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.CarOrganizer_2._1.frmHaupt
        End Sub
    End Class
End Namespace
