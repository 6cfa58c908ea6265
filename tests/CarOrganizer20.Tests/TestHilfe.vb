<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Gemeinsame Vorbereitung der Tests: jeder Test bekommt einen eigenen, leeren HomePfad und die
''' deutsche Kultur, in der das Programm Zahlen und Daten schreibt.
''' </summary>
Module TestHilfe

    Public Sub Neuer_HomePfad()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        HomePfad = IO.Path.Combine(IO.Path.GetTempPath(), "co20test_" & Guid.NewGuid.ToString("N")) & "\"
        Create_Ordner()
        Read_Optionen()
        Read_FzgListe()
        Read_Waehrungen()
        Establish_Kostenarten()
        KostenVeraenderung = Nothing
    End Sub

    ''' <summary>
    ''' Schließt das nächste modale Fenster (MsgBox oder Dialog) über einen Timer, damit ein Test
    ''' nicht hängen bleibt; Aktion bekommt das aktive Fenster, bevor es geschlossen wird.
    ''' </summary>
    Public Sub Modal_Schliessen(ByVal Taste As String)
        Dim Zeitgeber As New Timer
        Zeitgeber.Interval = 300
        AddHandler Zeitgeber.Tick, Sub()
                                       Zeitgeber.Stop()
                                       SendKeys.SendWait(Taste)
                                   End Sub
        Zeitgeber.Start()
    End Sub

End Module
