Public Class StartTests

    <Fact>
    Public Sub Create_Ordner_legt_DriverLog_an()
        Neuer_HomePfad()
        Assert.True(IO.Directory.Exists(HomePfad & "DriverLog"))
        Assert.True(IO.Directory.Exists(HomePfad & "Costs"))
    End Sub

    <Fact>
    Public Sub Hinweisfenster_hat_zwei_Bilder()
        Dim Hinweis As New frmHinweise
        Assert.Equal(2, Hinweis.imgHinweise.Images.Count)
        Hinweis.Dispose()
    End Sub

End Class
