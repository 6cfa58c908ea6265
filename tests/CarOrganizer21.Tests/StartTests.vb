''' <summary>
''' Checks that setup creates the DriverLog folder, and that option files in an older, shorter
''' layout fall back to their defaults when read and can then be rewritten at full length. Each test
''' starts from its own fresh home path through Neuer_HomePfad.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Create_Ordner_legt_DriverLog_an()
        Neuer_HomePfad()
        Assert.True(IO.Directory.Exists(HomePfad & "DriverLog"))
    End Sub

    <Fact>
    Public Sub Optionen_von_2_0_geben_die_Vorgaben_und_die_Datei_bleibt_frei()
        Neuer_HomePfad()
        ' Only ten lines, far fewer than the 42 that Write_Optionen produces.
        IO.File.WriteAllLines(HomePfad & "Preferences\Optionen.km", {"EUR", "1", "01.03.2024", "0", "Deutsch", "True", "False", "False", "False", "l/100km"})
        Read_Optionen()
        Assert.Equal(-1, Optionen.DefFzgID)                               'nicht umwandelbar: Vorgaben
        FormHaupt = New frmHaupt                                          'Write_Optionen liest die Spaltenbreiten
        For i As Integer = 1 To 5
            FormHaupt.grdKosten.Columns.Add("Spalte" & i, "")
        Next
        Write_Optionen()
        ' A length of 42 shows that Write_Optionen replaced the ten-line file with its own full
        ' layout.
        Assert.Equal(42, IO.File.ReadAllLines(HomePfad & "Preferences\Optionen.km").Length)
    End Sub

    <Fact>
    Public Sub GrafikOptionen_von_2_0_geben_die_Vorgaben_und_die_Datei_bleibt_frei()
        Neuer_HomePfad()
        IO.File.WriteAllLines(HomePfad & "Preferences\GrafikOptionen.km", {"White", "Gray", "Red", "Black", "True", "White", "Gray", "Green", "Blue", "Yellow", "True", "False", "White", "Red", "Green", "Blue", "Yellow", "True", "True"})
        ' Cleared first, so the asserted colour can only come from this read.
        GrafikOptionen = Nothing
        Read_GrafikOptionen()
        Assert.Equal(Drawing.Color.Gray, GrafikOptionen.Farbe_Saeule_Fahrstrecke) 'nicht umwandelbar: Vorgaben
        Write_GrafikOptionen()
        Assert.Equal(20, IO.File.ReadAllLines(HomePfad & "Preferences\GrafikOptionen.km").Length)
    End Sub

End Class
