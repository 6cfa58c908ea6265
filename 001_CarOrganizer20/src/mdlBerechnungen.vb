''' <summary>
''' Berechnungen für die Auswertung. Ergebnisse von -1 bedeuten "unbekannt" (z.B. eine unbekannte
''' Währung); die Daten kommen als (Jahr, Monat, Tag) in StartDatumGraf / EndDatumGraf.
''' </summary>
Module mdlBerechnungen

    '**********************************************************
    'Subroutine:    'Kraftstoffverbrauch'                     *
    'Aufruf durch:  Auswertung, Druck, Fahrzeugvergleich      *
    '..........................................................
    'Kosten, Kosten pro Liter und Verbrauch im Zeitraum       *
    '**********************************************************
    ''' <summary>
    ''' Daten(0) darf die letzte Tankung vor dem Zeitraum sein; sie dient dann nur als km-Basis für
    ''' Daten(1). Kosten und KostProLit sind in der Standardwährung (-1 bei unbekannter Währung),
    ''' MaxVerbr ist der größte, MinVerbr der kleinste Verbrauchswert; ohne Werte bleibt alles 0.
    ''' </summary>
    Public Sub Kraftstoffverbrauch(ByVal Daten() As Vebrauch, ByRef Kosten As Single, ByRef KostProLit As Single, _
                                   ByRef DurchSchnVerbr As Single, ByRef MaxVerbr As Single, ByRef MinVerbr As Single, _
                                   ByVal StartDatum() As Integer, ByVal EndDatum() As Integer)
        Dim i, Erster, Anzahl As Integer
        Dim LitSumme, KostenLiter, Wert As Single

        Kosten = 0 : KostProLit = 0 : DurchSchnVerbr = 0 : MaxVerbr = 0 : MinVerbr = 0
        If IsNothing(Daten) Then Exit Sub

        'Liegt der erste Eintrag vor dem Zeitraum, zählen seine Kosten nicht mit
        Erster = 0
        If Daten(0).Datum.Date < New Date(StartDatum(0), StartDatum(1), StartDatum(2)) Then Erster = 1

        'Kosten und Kosten pro Liter
        For i = Erster To UBound(Daten)
            If Daten(i).Kosten > -1 Then
                Kosten += Daten(i).Kosten
                If Daten(i).Liter > 0 Then
                    KostenLiter += Daten(i).Kosten
                    LitSumme += Daten(i).Liter
                End If
            Else
                'Unbekannte Währung
                Kosten = -1
                KostProLit = -1
                Exit For
            End If
        Next i
        If Kosten > -1 Then
            Kosten = Kosten / Optionen.StdWaehrung.Faktor
            If LitSumme > 0 Then KostProLit = KostenLiter / LitSumme / Optionen.StdWaehrung.Faktor
        End If

        'Verbrauch je Tankintervall (km-Stände steigend, Liter vorhanden)
        For i = 1 To UBound(Daten)
            If Daten(i).KmStand > 0 And Daten(i).Liter > 0 And Daten(i - 1).KmStand > 0 And Daten(i).KmStand > Daten(i - 1).KmStand Then
                If Optionen.EinheitVerbrauch = "l/100km" Then
                    Wert = Daten(i).Liter / (Daten(i).KmStand - Daten(i - 1).KmStand) * 100
                Else
                    Wert = (Daten(i).KmStand - Daten(i - 1).KmStand) / Daten(i).Liter
                End If
                If Anzahl = 0 Or Wert > MaxVerbr Then MaxVerbr = Wert
                If Anzahl = 0 Or Wert < MinVerbr Then MinVerbr = Wert
                DurchSchnVerbr += Wert
                Anzahl += 1
            End If
        Next i
        If Anzahl > 0 Then DurchSchnVerbr = DurchSchnVerbr / Anzahl
    End Sub

    '**********************************************************
    'Funktion:      'SaeulenWert'                             *
    'Aufruf durch:  'Zeichne_Kraftst'                         *
    '..........................................................
    'Verbrauch der Säule von Daten(ii), -1: keine Säule       *
    '**********************************************************
    Public Function SaeulenWert(ByVal Daten() As Vebrauch, ByVal ii As Integer) As Single
        SaeulenWert = -1
        If ii > 0 Then
            ' The gap to the previous reading must be positive, or a division by zero or a
            ' negative bar would result.
            If Daten(ii).KmStand > 0 And Daten(ii).Liter > 0 And Daten(ii - 1).KmStand > 0 And Daten(ii).KmStand > Daten(ii - 1).KmStand Then
                If Optionen.EinheitVerbrauch = "l/100km" Then
                    ' Example: 45 l over 600 km gives 7.5 l/100km. Otherwise 600 / 45 ≈ 13.33 km/l.
                    SaeulenWert = Daten(ii).Liter / (Daten(ii).KmStand - Daten(ii - 1).KmStand) * 100
                Else
                    SaeulenWert = (Daten(ii).KmStand - Daten(ii - 1).KmStand) / Daten(ii).Liter
                End If
            End If
        End If
    End Function

    '**********************************************************
    'Subroutine:    'DurchschnittsWerte_Gesamt'               *
    'Aufruf durch:  'Fenster_Einstellen_Auswertung'           *
    '..........................................................
    'Durchschnittskosten pro Monat bzw. pro Tag               *
    '**********************************************************
    ''' <summary>
    ''' Mit mehr als MinMonatFuerDurchSchnitt abgeschlossenen Monaten: Kosten dieser Monate aus
    ''' TabelleKostenGesamt je Monat; sonst die Summe der KostenUebersicht je Tag des Zeitraums.
    ''' Beides in der Standardwährung; -1 bei einer unbekannten Währung.
    ''' </summary>
    Public Sub DurchschnittsWerte_Gesamt(ByRef Ergebnis As Single, ByVal StartDatum() As Integer, ByVal EndDatum() As Integer)
        Dim i, AnzahlMonate, AnzahlTage As Integer
        Dim Betrag As Single = 0
        Dim Von, Bis, ZeilenDatum As Date
        Dim o_Kalender As New System.Globalization.GregorianCalendar()

        Ergebnis = 0
        AnzahlMonate = Erm_Anzahl_Abgeschl_Monate(StartDatum, EndDatum)

        If AnzahlMonate > MinMonatFuerDurchSchnitt Then
            'Nur ganze Monate: angebrochener Start- bzw. Endmonat fällt weg
            Von = New Date(StartDatum(0), StartDatum(1), 1)
            If StartDatum(2) > 1 Then Von = Von.AddMonths(1)
            Bis = New Date(EndDatum(0), EndDatum(1), 1)
            If EndDatum(2) < o_Kalender.GetDaysInMonth(EndDatum(0), EndDatum(1)) Then Bis = Bis.AddMonths(-1)
            Bis = Bis.AddMonths(1).AddDays(-1)

            For i = 0 To TabelleKostenGesamt.Rows.Count - 1
                ZeilenDatum = CDate(TabelleKostenGesamt.Rows(i).Item(1)).Date
                If ZeilenDatum >= Von And ZeilenDatum <= Bis Then
                    Call Berechne_Summe(Betrag, TabelleKostenGesamt.Rows(i).Item(4), TabelleKostenGesamt.Rows(i).Item(5))
                    If Betrag = -1 Then
                        Ergebnis = -1
                        Exit Sub
                    End If
                End If
            Next i
            Ergebnis = Betrag / AnzahlMonate / Optionen.StdWaehrung.Faktor
        Else
            'Tage des Zeitraums, beide Enden eingeschlossen
            AnzahlTage = (New Date(EndDatum(0), EndDatum(1), EndDatum(2)) - New Date(StartDatum(0), StartDatum(1), StartDatum(2))).Days + 1
            If AnzahlTage > 0 Then
                Ergebnis = (KostenUebersicht.SummeTanken + KostenUebersicht.SummeService + KostenUebersicht.SummeFixKosten + _
                            KostenUebersicht.SummeSonstiges) / Optionen.StdWaehrung.Faktor / AnzahlTage
            End If
        End If
    End Sub

End Module
