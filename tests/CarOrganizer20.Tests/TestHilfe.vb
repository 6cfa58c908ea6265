<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Gemeinsame Vorbereitung der Tests: jeder Test bekommt einen eigenen, leeren HomePfad und die
''' deutsche Kultur, in der das Programm Zahlen und Daten schreibt.
''' </summary>
Module TestHilfe

    Public Sub Neuer_HomePfad()
        Modal_Aufraeumen()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        HomePfad = IO.Path.Combine(IO.Path.GetTempPath(), "co20test_" & Guid.NewGuid.ToString("N")) & "\"
        Create_Ordner()
        Read_Optionen()
        Read_FzgListe()
        Read_Waehrungen()
        Establish_Kostenarten()
        KostenVeraenderung = Nothing
        Bemerkungen = New Bemerk
        ZeigeAlleDaten = False
        BenDefStartDatum = Nothing
        BenDefEndDatum = Nothing
    End Sub

    ''' <summary>
    ''' Legt wie ein Anwender von Hand das Fahrzeug "Golf" mit ID 0 als Standardfahrzeug an
    ''' (Fahrzeuge.km, Optionen.km Zeile 4); Reifenhinweise aus, damit kein Fenster blockiert.
    ''' </summary>
    Public Sub Fahrzeug_Anlegen()
        IO.File.WriteAllLines(HomePfad & "Preferences\Fahrzeuge.km", {"Golf", "Benzin", "12500", "2004", "0", "#"})
        IO.File.WriteAllLines(HomePfad & "Preferences\Optionen.km", {"EUR", "1", CStr(Today), "0", "Deutsch", "True", "False", "False", "False", "l/100km"})
    End Sub

    ''' <summary>
    ''' Öffnet das Hauptfenster wie beim Programmstart und stellt den Datumsschieber auf Tag.
    ''' </summary>
    Public Function Haupt_Oeffnen(ByVal Tag As Date) As frmHaupt
        Dim Haupt As New frmHaupt
        Haupt.Show()
        Application.DoEvents()
        Haupt.dtpDatum.Value = Tag
        Return Haupt
    End Function

    ''' <summary>
    ''' Trägt eine Zeile über das Eingabefeld des Hauptfensters ein; Bemerkung bei Tanken "km;l".
    ''' </summary>
    Public Sub Eintragen(ByVal Haupt As frmHaupt, ByVal Tag As Date, ByVal Art As Integer, ByVal Bemerkung As String, ByVal Betrag As String)
        Haupt.dtpDatum.Value = Tag
        Haupt.cboKostenart.SelectedIndex = Art
        If Art = 0 Then
            Haupt.txtKmStand.Text = Split(Bemerkung, ";")(0)
            Haupt.txtKraftstMenge.Text = Split(Bemerkung, ";")(1)
        Else
            Haupt.cboBemerkungen.Text = Bemerkung
        End If
        Haupt.txtBetrag.Text = Betrag
        Haupt.cmdEintragen.PerformClick()
    End Sub

End Module
