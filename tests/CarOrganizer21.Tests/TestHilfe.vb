<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Gemeinsame Vorbereitung der Tests: jeder Test bekommt einen eigenen, leeren HomePfad und die
''' deutsche Kultur, in der das Programm Zahlen und Daten schreibt.
''' </summary>
Module TestHilfe

    Public Sub Neuer_HomePfad()
        Modal_Aufraeumen()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        HomePfad = IO.Path.Combine(IO.Path.GetTempPath(), "co21test_" & Guid.NewGuid.ToString("N")) & "\"
        Create_Ordner()
        Read_Optionen()
        Read_FzgListe()
        Read_Waehrungen()
        Establish_Kostenarten()
    End Sub

End Module
