Partial Module TestHilfe

    'Globale Werte von 2.0, die nur ein Programmstart leer vorfindet
    Private Sub Zustand_Zuruecksetzen()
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
        Haupt.cmbKostenart.SelectedIndex = Art
        If Art = 0 Then
            Haupt.txtKmStand.Text = Split(Bemerkung, ";")(0)
            Haupt.txtKraftstMenge.Text = Split(Bemerkung, ";")(1)
        Else
            Haupt.cmbBemerkungen.Text = Bemerkung
        End If
        Haupt.txtBetrag.Text = Betrag
        Haupt.cmdEintragen.PerformClick()
    End Sub

End Module
