''' <summary>
''' Checks that preparing a fresh home path leaves both the DriverLog and the Costs folder in place.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Create_Ordner_legt_DriverLog_an()
        Neuer_HomePfad()
        Assert.True(IO.Directory.Exists(HomePfad & "DriverLog"))
        Assert.True(IO.Directory.Exists(HomePfad & "Costs"))
    End Sub

End Class
