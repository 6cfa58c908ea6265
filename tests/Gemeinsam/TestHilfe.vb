<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Gemeinsame Vorbereitung der Tests beider Teile: jeder Test bekommt einen eigenen, leeren
''' HomePfad und die deutsche Kultur, in der das Programm Zahlen und Daten schreibt.
''' </summary>
Partial Module TestHilfe

    Public Sub Neuer_HomePfad()
        Modal_Aufraeumen()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        HomePfad = IO.Path.Combine(IO.Path.GetTempPath(), "cotest_" & Guid.NewGuid.ToString("N")) & "\"
        Create_Ordner()
        Read_Optionen()
        Read_FzgListe()
        Read_Waehrungen()
        Establish_Kostenarten()
        Zustand_Zuruecksetzen()
    End Sub

    'Was ein Teil darüber hinaus zwischen zwei Tests zurücksetzt
    Partial Private Sub Zustand_Zuruecksetzen()
    End Sub

    'Ruft einen Handler hinter der Vollversions-Sperre direkt auf
    Public Sub Handler(ByVal Form As Form, ByVal Name As String)
        Form.GetType().GetMethod(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Form, {Form, EventArgs.Empty})
    End Sub

End Module
