''' <summary>
''' Results in this module use -1 to mean unknown or failed, such as an unknown currency or a
''' missing reading, so callers must tell -1 apart from real values.
''' </summary>
Module mdlBerechnungen
    '##################################################################################################################################
    'Berechnungen welche einer Datagridview bzw. Datatable bzw. einer Collection entstammen
    '##################################################################################################################################

    'GesamteKosten allerdatensätze bzw. von mehreren ausgewählten/angefügten continuierlich
    Sub GesamtSumme(ByVal Tabelle As DataTable, ByRef Ergebnis As Single)

        ' Sums column 3 of every row, converted by the row's currency factor (currency name in
        ' column 4) divided by the default currency's factor. Example: factor 2 with default
        ' factor 0.5 turns 10 into 40. An empty table gives 0.
        Dim RowsCount, WaehrungsCount As Integer
        Dim WaehrungsFaktor As Single

        'Summe auf Null
        Ergebnis = 0

        'Tabelleneinträge?
        If Tabelle.Rows.Count > 0 Then

            'Gemeine Durchläufe der vorhandenen Reihen
            For RowsCount = 0 To (Tabelle.Rows.Count - 1)

                'Währungsfaktor für die aktuelle Zeile zurücksetzen
                WaehrungsFaktor = 0

                'Währungsfaktor ermitteln
                For WaehrungsCount = 0 To UBound(Waehrung)
                    'Währung gefunden?
                    If Waehrung(WaehrungsCount).Name = Tabelle.Rows.Item(RowsCount).Item(4) Then
                        'Ja
                        WaehrungsFaktor = (Waehrung(WaehrungsCount).Faktor / Optionen.StdWaehrung.Faktor)
                        ' The first currency with a matching name wins, so a duplicate name later
                        ' in Waehrung is never used.
                        Exit For
                    End If

                Next

                'Hat die ermittelte Währung einen Faktor?
                If WaehrungsFaktor = 0 Then

                    'Rückgabewert auf -1 für Währungsfehler
                    Ergebnis = -1
                    ' An unknown currency ends the sum at once with -1 and drops the amounts
                    ' already added, so the result must be checked for -1 before it is shown as a
                    ' total.
                    Exit Sub

                End If

                'Betrag umrechnen und aufzählen
                Ergebnis = Ergebnis + Tabelle.Rows.Item(RowsCount).Item(3) * WaehrungsFaktor

            Next 'Nächste Zeile im Datagrid?-Schleife

        End If

    End Sub

    'Die der Anzahl der selektierten Reihenn an währungsgomrechneten Beträgen im Zwischenergebnis
    Sub ZwischenSumme(ByVal Grid As DataGridView, ByRef Ergebnis As Single)

        ' Same conversion as GesamtSumme, but only for selected grid rows, reading cells 3 and 4.
        ' No selected rows gives 0.
        Dim RowsCount, WaehrungsCount As Integer
        Dim WaehrungsFaktor As Single

        'Zwischensumme auf Null
        Ergebnis = 0

        'Tabelleneinträge?
        If Grid.Rows.Count > 0 Then

            'Gemeine Durchläufe der vorhandenen Reihen
            For RowsCount = 0 To (Grid.Rows.Count - 1)

                'Zeile selektiert?
                If Grid.Rows.Item(RowsCount).Selected Then

                    'Währungsfaktor für die aktuelle Zeile zurücksetzen
                    WaehrungsFaktor = 0

                    'Währungsfaktor ermitteln
                    For WaehrungsCount = 0 To UBound(Waehrung)

                        'Währung gefunden?
                        If Waehrung(WaehrungsCount).Name = Grid.Item(4, RowsCount).Value Then
                            'Ja
                            WaehrungsFaktor = (Waehrung(WaehrungsCount).Faktor / Optionen.StdWaehrung.Faktor)
                            Exit For
                        End If

                    Next

                    'Hat die ermittelte Währung einen Faktor?
                    If WaehrungsFaktor = 0 Then

                        'Rückgabewert auf -1 für Währungsfehler
                        Ergebnis = -1
                        ' One selected row with an unknown currency makes the whole result -1,
                        ' even when the other rows convert.
                        Exit Sub

                    End If

                    'Betrag umrechnen und aufzählen
                    Ergebnis = Ergebnis + Grid.Item(3, RowsCount).Value * WaehrungsFaktor

                End If

            Next 'Nächste Zeile im Datagrid?-Schleife

        End If

    End Sub

    'Datenanalyse für globalen Kraftstoffverbrauch
    Sub Berechne_GlobalKraftstVerbr(ByRef GlobalVerbrauch() As Verbrauch, ByVal TabelleKosten As DataTable)

        ' Builds one entry per row whose Kostenart is "Tanken" or "Fuel", in table order.
        ' GlobalVerbrauch stays Nothing when there is no such row. Distances come from differences
        ' between successive readings, so the table order must follow the odometer.
        Dim RowsCount As Integer
        Dim x As Integer = 0
        Dim WaehrungsCount As Integer
        ' Litres filled since the last full fill. -1 means a fill without a litre value broke the
        ' chain.
        Dim Liter As Single = 0
        ' -1 means there is no usable full-fill reading yet, so the first full fill only sets the
        ' baseline and gets no consumption.
        Dim VorherigerKm As Single = -1
        Dim WaehrungsFaktor As Single = 0
        Dim KostIsOkay As Boolean = False


        'Datenbereich von GlobalKraftstoffverbrauch löschen
        GlobalVerbrauch = Nothing

        'Daten vorhanden?
        If Not TabelleKosten Is Nothing Then
            'Ja
            If TabelleKosten.Rows.Count > 0 Then

                'Kosten Durchläufe nach Art: Ja
                For RowsCount = 0 To (TabelleKosten.Rows.Count - 1)

                    'Tanken oder Service
                    If TabelleKosten.Rows.Item(RowsCount).Item("Kostenart") = "Tanken" Or TabelleKosten.Rows.Item(RowsCount).Item("Kostenart") = "Fuel" Then
                        '________________________________________________GlobalVerbrauch()______________________________________________________________________

                        'Speicherfläche für aktuellen Durchläufe erstellen
                        ReDim Preserve GlobalVerbrauch(x)

                        'Datum des Tankens
                        GlobalVerbrauch(x).Datum = TabelleKosten.Rows.Item(RowsCount).Item("Datum")
                        'KmStand (Bem.1)
                        If TabelleKosten.Rows.Item(RowsCount).Item("Bemerkungen_1") <> "" Then
                            ' The reading comes from the text in Bemerkungen_1 and is converted
                            ' implicitly. -1 marks an empty field.
                            GlobalVerbrauch(x).KmStand = TabelleKosten.Rows.Item(RowsCount).Item("Bemerkungen_1")
                        Else
                            GlobalVerbrauch(x).KmStand = -1
                        End If
                        'Liter (Bem.2)
                        If TabelleKosten.Rows.Item(RowsCount).Item("Bemerkungen_2") <> "" Then
                            GlobalVerbrauch(x).Liter = TabelleKosten.Rows.Item(RowsCount).Item("Bemerkungen_2")
                        Else
                            ' -1 marks a fill with no litre value.
                            GlobalVerbrauch(x).Liter = -1
                        End If
                        'Vollgetankt
                        GlobalVerbrauch(x).Vollgetankt = TabelleKosten.Rows.Item(RowsCount).Item("Vollgetankt")
                        'Kosten in Standartwährung (Schaun ma mal)
                        'Währungsfaktor ermitteln
                        WaehrungsFaktor = 0
                        For WaehrungsCount = 0 To UBound(Waehrung)
                            'Währung gefunden?
                            If Waehrung(WaehrungsCount).Name = TabelleKosten.Rows.Item(RowsCount).Item("Waehrung") Then
                                'Ja
                                WaehrungsFaktor = Waehrung(WaehrungsCount).Faktor
                                Exit For
                            End If
                        Next
                        'Kosten An GlobalVerbrauch(x).Kosten weitergeben
                        If WaehrungsFaktor > 0 Then
                            ' Only multiplied by the row's factor here. The division by the
                            ' default currency's factor happens in Kraftstoffverbrauch.
                            GlobalVerbrauch(x).Kosten = TabelleKosten.Rows.Item(RowsCount).Item("Betrag") * WaehrungsFaktor
                        Else
                            ' -1 makes Kraftstoffverbrauch report its cost results as -1.
                            GlobalVerbrauch(x).Kosten = -1
                        End If

                        'Nun Jahr, Monat, Liter, WaehrungsFaktor zuhanden
                        GlobalVerbrauch(x).KraftstVerbr = -1
                        ' Consumption is computed only at a full fill and covers every fill since
                        ' the previous full fill. Example: a partial fill of 20 l, then a full
                        ' fill of 25 l, 600 km after the previous full fill, gives 45 / 600 * 100
                        ' = 7.5 l/100km, or 600 / 45 ≈ 13.3 km/l.
                        If GlobalVerbrauch(x).Vollgetankt Then

                            'Verbrauchsberechnung
                            'Ist ein vorheriges Vollgetanken dokumentiert und km-Stände vorhanden?
                            If VorherigerKm > -1 And GlobalVerbrauch(x).KmStand > 0 Then
                                'Ja

                                'Wurden die dazwischen liegenden Ltr. fortlaufendAddiert und hat das Volltanken Liter?
                                If Liter > -1 And GlobalVerbrauch(x).Liter > -1 Then
                                    'Ja, Tankmenge hinzuzählen
                                    Liter += GlobalVerbrauch(x).Liter

                                    'Einheit: Kilometer je Liter oder Liter je Kilometer?
                                    If Optionen.EinheitVerbrauch = "l/100km" Then

                                        'Liter pro 100 Km
                                        GlobalVerbrauch(x).KraftstVerbr = (Liter / (GlobalVerbrauch(x).KmStand - VorherigerKm)) * 100
                                    Else
                                        'Km pro Liter
                                        GlobalVerbrauch(x).KraftstVerbr = (GlobalVerbrauch(x).KmStand - VorherigerKm) / (Liter)
                                    End If
                                End If
                            End If

                            'Nach Vollgetankt --> Literzähler auf 0 und VorherigerKm auf aktuell, bzw. -1 wenn nicht vorhanden
                            Liter = 0
                            ' A full fill without a reading leaves no baseline, so the next full
                            ' fill also yields no consumption.
                            If GlobalVerbrauch(x).KmStand > -1 Then
                                VorherigerKm = GlobalVerbrauch(x).KmStand
                            Else
                                'km Stand ist mir unbekannt, keine Berechnung möglich
                                VorherigerKm = -1
                            End If

                        Else
                            'Nach TeilGetanken --> Addieren wenn Lit.vorhanden und Liter aufzählender Wert noch nicht gescheitert >> Eins von beiden reicht um zu scheitern
                            If GlobalVerbrauch(x).Liter > -1 And Liter > -1 Then
                                ' Partial fills only add up their litres. Consumption waits for
                                ' the next full fill.
                                Liter += GlobalVerbrauch(x).Liter
                            Else
                                ' Once -1, this stays -1 until the next full fill resets it to 0,
                                ' so that interval gets no consumption.
                                Liter = -1
                            End If
                        End If


                        'KmGefahren von kam her
                        GlobalVerbrauch(x).KMGefahren = -1
                        ' Distance is measured from the previous fuel entry, full or partial. x >
                        ' 0 makes sure that entry exists. The value stays -1 if either reading is
                        ' missing or the odometer went backwards. CInt rounds the reading to a
                        ' whole number.
                        If RowsCount > 0 And x > 0 Then
                            If TabelleKosten.Rows.Item(RowsCount).Item("Bemerkungen_1") <> "" And GlobalVerbrauch(x - 1).KmStand > -1 Then
                                If CInt(TabelleKosten.Rows.Item(RowsCount).Item("Bemerkungen_1")) >= GlobalVerbrauch(x - 1).KmStand Then
                                    GlobalVerbrauch(x).KMGefahren = CInt(TabelleKosten.Rows.Item(RowsCount).Item("Bemerkungen_1")) - GlobalVerbrauch(x - 1).KmStand
                                End If
                            End If
                        End If


                        ' x counts only fuel rows, so it indexes GlobalVerbrauch, not the table.
                        x += 1

                    End If

                Next
            End If

        End If


    End Sub

    'Verbrauchsanalyse innerhalb vom zeitlichen Bereich
    Sub Kraftstoffverbrauch(ByVal Daten() As Verbrauch, ByRef Kosten As Single, ByRef KostProLit As Single, ByRef DurchSchnVerbr As Single, ByRef MaxVerbr As Single, ByRef MinVerbr As Single, ByVal AnzStartDate As Date, ByVal AnzEndDate As Date)
        ' Kosten and KostProLit are not reset here. Kosten adds onto the value passed in, and
        ' KostProLit must come in above -1 for the conversion below to run. Nothing is changed
        ' when Daten is Nothing.
        Dim CountA As Integer
        Dim KostenSumL As Single = 0
        Dim LitSum As Single = 0
        Dim x As Single
        Dim Ext() As Single = Nothing

        '######################################################################################################
        'Kosten zusammen zählen
        x = 0
        'Datensätze vorhanden?
        If Not IsNothing(Daten) Then
            'Ja
            For CountA = 0 To UBound(Daten)
                'Kosten ist ein Wert über -1
                If Daten(CountA).Kosten > -1 Then

                    'Kosten von einem Datensatz aufzählen
                    Kosten += Daten(CountA).Kosten

                    'Insofern Liter vorhanden - Für Durchschnittspreis pro Liter
                    If Daten(CountA).Liter > 0 Then
                        ' Only entries with litres count toward the price per litre. Example: 60
                        ' for 40 l gives 1.5 before dividing by the default factor.
                        KostenSumL += Daten(CountA).Kosten
                        LitSum += Daten(CountA).Liter
                    End If

                Else
                    'Übermittlung eines Fehlerwertes
                    Kosten = -1
                    KostProLit = -1
                    ' One entry with an unknown currency turns both cost results into -1 and stops
                    ' the sum.
                    Exit For
                End If
            Next

            'Durchschnittliche Kosten pro Liter berechnen
            If Kosten > -1 And KostProLit > -1 Then
                ' Completes the currency conversion started in Berechne_GlobalKraftstVerbr, which
                ' only multiplied by each row's factor.
                Kosten = Kosten / Optionen.StdWaehrung.Faktor
                'Mind. ein Tanken mit Liter > 0 wegen Div. durch 0 Verhindung
                If LitSum > 0 Then
                    KostProLit = KostenSumL / LitSum / Optionen.StdWaehrung.Faktor
                Else
                    ' With no litres at all, the price per litre is 0 instead of a division by
                    ' zero.
                    KostProLit = 0
                End If
            End If

            '######################################################################################################
            'Durchschnittsverbrauch

            For CountA = 0 To UBound(Daten)
                'Daten über Null
                If Daten(CountA).KraftstVerbr <> -1 Then
                    'zwei oder mehr Datensätze?
                    If IsNothing(Ext) Then
                        'Nein
                        ReDim Ext(0)
                    Else
                        'Ja
                        ReDim Preserve Ext(UBound(Ext) + 1)
                    End If
                    'Kraftstoffverbrauch in Array zur Getrennten Berechnung
                    Ext(UBound(Ext)) = Daten(CountA).KraftstVerbr
                End If
            Next

            'Durchschnittssumme berechnen und Maximal Min Werte definieren
            If Not IsNothing(Ext) Then

                ' In km/l a higher figure means lower consumption, so Max and Min are swapped
                ' below and MaxVerbr holds the smallest km/l. Example: 12 and 15 km/l give
                ' MaxVerbr 12 and MinVerbr 15.
                Dim t As Single
                ' Both start at the first value, so no value ever needs to update both, and ElseIf
                ' is enough.
                MaxVerbr = Ext(0) : MinVerbr = Ext(0)
                For CountA = 0 To UBound(Ext)

                    'Is Maximum und Minimum - Jeder x Wert
                    If Ext(CountA) >= MaxVerbr Then
                        MaxVerbr = Ext(CountA)
                    ElseIf Ext(CountA) <= MinVerbr Then
                        MinVerbr = Ext(CountA)
                    End If

                    'Durchschnitt Vorsummieren
                    x += Ext(CountA)

                Next

                'Ergebnisse anpassen
                If Optionen.EinheitVerbrauch = "km/l" Then
                    't = MinVerbrauch mit Max tauschen
                    t = MaxVerbr : MaxVerbr = MinVerbr : MinVerbr = t
                End If

                'Durchschnitt des Kraftstoffverbrauchs ermitteln
                DurchSchnVerbr = x / (UBound(Ext) + 1)
            Else
                ' Without any consumption value the average is 0, and MaxVerbr and MinVerbr keep
                ' the values passed in.
                DurchSchnVerbr = 0
            End If
        End If
    End Sub

    'Kraftstoffverbrauch mit den Daten als (Jahr, Monat, Tag), wie StartDatumGraf / EndDatumGraf der Auswertung
    Sub Kraftstoffverbrauch(ByVal Daten() As Verbrauch, ByRef Kosten As Single, ByRef KostProLit As Single, ByRef DurchSchnVerbr As Single, ByRef MaxVerbr As Single, ByRef MinVerbr As Single, ByVal StartDatum() As Integer, ByVal EndDatum() As Integer)
        Call Kraftstoffverbrauch(Daten, Kosten, KostProLit, DurchSchnVerbr, MaxVerbr, MinVerbr, New Date(StartDatum(0), StartDatum(1), StartDatum(2)), New Date(EndDatum(0), EndDatum(1), EndDatum(2)))
    End Sub

    'Säulenwert der Auswertung: der Verbrauch von Daten(ii) aus Berechne_GlobalKraftstVerbr, -1 = keine Säule
    Public Function SaeulenWert(ByVal Daten() As Verbrauch, ByVal ii As Integer) As Single
        SaeulenWert = Daten(ii).KraftstVerbr
    End Function

    'Alles Durchschnitts werte für die Übersicht ------------------------------------------------------------------------
    Sub DurchschnittsWerte_Gesamt(ByRef Ergebnis As Single, ByVal StartDatum As Date, ByVal EndDatum As Date)

        ' If there are more than MinMonatFuerDurchSchnitt full months, this gives a monthly
        ' average from TabelleKostenGesamt. Otherwise it gives a daily average of the
        ' KostenUebersicht totals.
        Dim WaehrungFaktor As Single
        Dim Betrag As Single
        Dim AnzahlMonate As Integer = 0
        Dim AnzahlTage As Integer = 0
        Dim Jahr As Integer
        Dim Monat As Integer
        Dim CountA As Integer
        Dim CountB As Integer
        Dim GregCalC As New Globalization.GregorianCalendar
        Dim MonatJahr(1) As Integer
        Dim EndMonatJahr(1) As Integer

        'Ergebnis auf Null
        Ergebnis = 0

        '---------------------------------------------------------SummeGesamtKosten/AnzMonate
        AnzahlMonate = Erm_Anzahl_Abgeschl_Monate(StartDatum, EndDatum)

        ' The start month counts only if StartDatum is the 1st, and the end month only if EndDatum
        ' is the month's last day. December and January wrap the year. Example: 15 Mar to 20 Jul
        ' uses April to June.
        If AnzahlMonate > MinMonatFuerDurchSchnitt Then

            ' An empty table leaves the result at 0.
            If TabelleKostenGesamt.Rows.Count > 0 Then

                'Ermittlung der korrekten Grenzen für die Einzubeziehende Monate
                If StartDatum.Day = 1 Then
                    'Startmonat als ganzer Monat enthalten
                    MonatJahr(0) = StartDatum.Year : MonatJahr(1) = StartDatum.Month
                Else
                    'Anpassung für unvollständigen Monat
                    If StartDatum.Month = 12 Then
                        'Dezember ab 2 oder weniger Tage überspulen
                        MonatJahr(0) = StartDatum.Year + 1 : MonatJahr(1) = 1
                    Else
                        'keine Dezemberangelegenheit
                        MonatJahr(0) = StartDatum.Year : MonatJahr(1) = StartDatum.Month + 1
                    End If
                End If

                ' GetDaysInMonth covers leap years, so 29 Feb 2024 counts as a month end.
                If EndDatum.Day = GregCalC.GetDaysInMonth(EndDatum.Year, EndDatum.Month) Then
                    'Monat Global inkludiert
                    EndMonatJahr(0) = EndDatum.Year : EndMonatJahr(1) = EndDatum.Month
                Else
                    'Anpassung für unvollständigen Monat
                    If EndDatum.Month = 1 Then
                        'Januar, 1 bis ? Tage überspulen
                        EndMonatJahr(0) = EndDatum.Year - 1 : EndMonatJahr(1) = 12
                    Else
                        'keine Januarangelegenheit
                        EndMonatJahr(0) = EndDatum.Year : EndMonatJahr(1) = EndDatum.Month - 1
                    End If
                End If

                'Kosten zusammen zählen
                Betrag = 0
                ' Column 1 holds the date, 5 the amount and 6 the currency. The window is compared
                ' by year first, then by month.
                For CountA = 0 To (TabelleKostenGesamt.Rows.Count - 1)
                    'Datensatz innerhalb der vollen Monate?
                    If CDate(TabelleKostenGesamt.Rows.Item(CountA).Item(1)).Year > MonatJahr(0) Or (CDate(TabelleKostenGesamt.Rows.Item(CountA).Item(1)).Year = MonatJahr(0) And CDate(TabelleKostenGesamt.Rows.Item(CountA).Item(1)).Month >= MonatJahr(1)) Then
                        If CDate(TabelleKostenGesamt.Rows.Item(CountA).Item(1)).Year < EndMonatJahr(0) Or (CDate(TabelleKostenGesamt.Rows.Item(CountA).Item(1)).Year = EndMonatJahr(0) And CDate(TabelleKostenGesamt.Rows.Item(CountA).Item(1)).Month <= EndMonatJahr(1)) Then

                            'Jetzige Waehrung
                            WaehrungFaktor = 0
                            For CountB = 0 To UBound(Waehrung)
                                'Währung gefunden?
                                If Waehrung(CountB).Name = TabelleKostenGesamt.Rows.Item(CountA).Item(6) Then
                                    'Ja
                                    WaehrungFaktor = Waehrung(CountB).Faktor
                                    Exit For
                                End If
                            Next

                            If WaehrungFaktor > 0 Then
                                'Betrag aufzählen und Faktor anpassen
                                Betrag += TabelleKostenGesamt.Rows.Item(CountA).Item(5) * WaehrungFaktor
                            Else
                                ' -1 marks an unknown currency and is the result, not divided.
                                Ergebnis = -1
                                Exit Sub
                            End If
                        End If
                    End If
                Next

                'Durchschnittsberechnung durchführen
                If AnzahlMonate > 0 Then
                    'Datasatz enthalten und Währungen vorhanden?
                    'Durchschnitt auf Cent ausrechnen und Rückgabe
                    Ergebnis = Betrag / AnzahlMonate / Optionen.StdWaehrung.Faktor
                End If
            End If
            'TotalFixkosten im laufenden Monat, auf die Tage aufgeheilt. Und schon ists ein Durchschnitts Tag?!
        Else
            'TotalKosten auf angebrochene Tage rechnen ---------------------------------------------------------------------------------------------------------------------------------------------
            Jahr = StartDatum.Year : Monat = StartDatum.Month : AnzahlTage = 0
            ' Counts days with both ends included. Example: 20 Feb 2023 to 10 Apr 2023 gives 28 +
            ' 1 - 20 = 9, plus 31, plus 10, for 50 days. An end before the start gives 0 days, and
            ' the result stays 0.
            Do
                'Monate und Tage einzeln
                If Jahr > EndDatum.Year Or (Jahr = EndDatum.Year And Monat > EndDatum.Month) Then
                    'Endjahr eröhet oder Jahr gleich und Endmonat schon eröhet
                    Exit Do
                ElseIf EndDatum.Year = StartDatum.Year And EndDatum.Month = StartDatum.Month Then
                    'Wenn Start- und Endmonat gleich
                    AnzahlTage = EndDatum.Day + 1 - StartDatum.Day
                ElseIf Jahr = StartDatum.Year And Monat = StartDatum.Month Then
                    'Startmonat
                    AnzahlTage = GregCalC.GetDaysInMonth(Jahr, Monat) + 1 - StartDatum.Day
                ElseIf Jahr = EndDatum.Year And Monat = EndDatum.Month Then
                    'Endmonat
                    AnzahlTage += EndDatum.Day
                Else
                    'Übrige Monate ganz rechnen
                    AnzahlTage += GregCalC.GetDaysInMonth(Jahr, Monat)
                End If

                'Ermittlung nächster Monat
                If Monat < 12 Then
                    Monat += 1
                Else
                    ' December rolls over to January of the next year.
                    Monat = 1 : Jahr += 1
                End If
            Loop
            ' The KostenUebersicht totals are not filtered by date here, and they are divided by
            ' the default currency's factor.
            Betrag = (KostenUebersicht.SummeTanken + KostenUebersicht.SummeService + KostenUebersicht.SummeFixKosten + KostenUebersicht.SummeSonstiges) / Optionen.StdWaehrung.Faktor
            'Ab einem Tag Betrag geteilt durch Tage ergibt Durchschnitt
            If AnzahlTage > 0 Then Ergebnis = Betrag / AnzahlTage
        End If
    End Sub

    'DurchschnittsWerte_Gesamt mit den Daten als (Jahr, Monat, Tag), wie StartDatumGraf / EndDatumGraf der Auswertung
    Sub DurchschnittsWerte_Gesamt(ByRef Ergebnis As Single, ByVal StartDatum() As Integer, ByVal EndDatum() As Integer)
        Call DurchschnittsWerte_Gesamt(Ergebnis, New Date(StartDatum(0), StartDatum(1), StartDatum(2)), New Date(EndDatum(0), EndDatum(1), EndDatum(2)))
    End Sub

    'Alles Durchschnitts werte für die Fahrstrecken Ansicht -------------------------------------------------------------
    Sub DurchschnittsWerte_Fahrstrecke(ByVal Daten() As Verbrauch, ByRef Gesamtsumme As Single, ByRef Durchschnitt As Single, ByVal StartDatum As Date, ByVal EndDatum As Date)
        ' Needs both arrays, and at least two entries in GlobalKraftstVerbrauch. Otherwise
        ' Gesamtsumme and Durchschnitt keep the values passed in.
        Dim x As Integer = 0
        Dim CountA As Integer
        Dim AnzahlMonate As Integer = 0
        Dim Jahr As Integer
        Dim Monat As Integer
        Dim MonatJahr(1) As Integer
        Dim VorherigerKm As Single
        Dim LetzterKm As Single = 0
        Dim GregCalC As New Globalization.GregorianCalendar
        Dim EndMonatJahr(1) As Integer
        Dim AnzahlTage As Integer = 0

        'Gemuegbare Parameter überspülen
        If Not GlobalKraftstVerbrauch Is Nothing And Not Daten Is Nothing Then
            '------------------------------------------------------------------------------------summeAlles
            If UBound(GlobalKraftstVerbrauch) > 0 Then

                'Alle Fahrstrecken: Ermitteln des letzten KM-stands vor Anzeige
                VorherigerKm = -1
                ' The window here is AnzeigeStartDatum to AnzeigeEndDatum, not the parameters. The
                ' baseline is the reading just before the first entry in that window. If that
                ' first entry is index 0, the next entry in the window takes index 0's reading as
                ' the baseline.
                For x = 0 To UBound(GlobalKraftstVerbrauch)
                    'Vorheriger km stand
                    If GlobalKraftstVerbrauch(x).Datum >= AnzeigeStartDatum And GlobalKraftstVerbrauch(x).Datum <= AnzeigeEndDatum Then
                        If x > 0 Then
                            VorherigerKm = GlobalKraftstVerbrauch(x - 1).KmStand
                            Exit For
                        End If
                    End If
                Next

                ' Example: a baseline of 12000 and a last reading of 12800 give 800 km. A missing
                ' or lower last reading gives -1.
                If VorherigerKm > -1 And Daten(UBound(Daten)).KmStand >= VorherigerKm Then
                    'Gesamtt km der Periode
                    Gesamtsumme = Daten(UBound(Daten)).KmStand - VorherigerKm
                Else
                    Gesamtsumme = -1
                End If

                '--------------------------------------------------------------------------------------------Durchschnitt
                AnzahlMonate = Erm_Anzahl_Abgeschl_Monate(StartDatum, EndDatum)

                ' Uses the same full-month window as DurchschnittsWerte_Gesamt.
                If AnzahlMonate > MinMonatFuerDurchSchnitt Then
                    'Mehr als 2 volle Monate? Vorherige Durchschnittsberechnung nach Monat/Fahrstrecke

                    'Ermittlung der korrekten Grenzen für die Einzubeziehende Monate
                    If StartDatum.Day = 1 Then
                        'Startmonat als ganzer Monat enthalten
                        MonatJahr(0) = StartDatum.Year : MonatJahr(1) = StartDatum.Month
                    Else
                        'Anpassung für unvollständigen Monat
                        If StartDatum.Month = 12 Then
                            'Dezember ab 2 oder weniger Tage überspulen
                            MonatJahr(0) = StartDatum.Year + 1 : MonatJahr(1) = 1
                        Else
                            MonatJahr(0) = StartDatum.Year : MonatJahr(1) = StartDatum.Month + 1
                        End If
                    End If

                    If EndDatum.Day = GregCalC.GetDaysInMonth(EndDatum.Year, EndDatum.Month) Then
                        EndMonatJahr(0) = EndDatum.Year : EndMonatJahr(1) = EndDatum.Month
                    Else
                        'Anpassung für unvollständigen Monat
                        If EndDatum.Month = 1 Then
                            'Januar, 1 bis ? Tage überspulen
                            EndMonatJahr(0) = EndDatum.Year - 1 : EndMonatJahr(1) = 12
                        Else
                            'keine Januarangelegenheit
                            EndMonatJahr(0) = EndDatum.Year : EndMonatJahr(1) = EndDatum.Month - 1
                        End If
                    End If

                    'Vorherigen meazugleichenden Vollmonat ermitteln und von da an mit km zählen schema sprung mitzählen
                    VorherigerKm = 0
                    ' The start reading is the entry just before the first entry in the window, if
                    ' that reading is above 0. Otherwise it is that entry's own reading.
                    For CountA = 0 To UBound(Daten)
                        'Monate kleiner der max jahre und gleich startjahr aber max Monat
                        If Daten(CountA).Datum.Year > MonatJahr(0) Or (Daten(CountA).Datum.Year = MonatJahr(0) And Daten(CountA).Datum.Month >= MonatJahr(1)) Then
                            'Monate größer der min jahre und gleich startjahr aber min Monat
                            If Daten(CountA).Datum.Year < EndMonatJahr(0) Or (Daten(CountA).Datum.Year = EndMonatJahr(0) And Daten(CountA).Datum.Month <= EndMonatJahr(1)) Then
                                'Vorheriger Vorheriger KM-Stand vorhanden, für start beim Start des Vollmonats?
                                If CountA > 0 Then
                                    If Daten(CountA - 1).KmStand > 0 Then
                                        VorherigerKm = Daten(CountA - 1).KmStand
                                        Exit For
                                    End If
                                End If

                                'Ansonsten vorherigen Eintrag (km_Nächsten Vollmonat) als Start definieren
                                If Daten(CountA).KmStand > 0 Then
                                    'KM Stand enthalten
                                    VorherigerKm = Daten(CountA).KmStand
                                    ' An entry without a reading moves the window start one month
                                    ' on and counts one month fewer, so further entries of the
                                    ' month it left no longer count.
                                    Exit For
                                Else
                                    'Nochmal versuchen:
                                    'KM-Stand nächster Monat
                                    If MonatJahr(1) = 12 Then
                                        MonatJahr(0) = MonatJahr(0) + 1 : MonatJahr(1) = 1
                                    Else
                                        MonatJahr(1) = MonatJahr(1) + 1
                                    End If
                                    'Monat von Anzeige abziehen, da er leider nicht als vollmonat erwähnt werden konnte
                                    AnzahlMonate -= 1
                                End If
                            End If
                        End If
                    Next 'CountA Schlaufe Ebene

                    'Ermitteln des Letzten vorherigen KM-Stands bzw. anfangskm - Idiotensicherung (Dies: Ich)
                    LetzterKm = 0
                    ' Searches backwards for the last entry in the window with a reading. Index 0
                    ' is not checked. An entry without a reading pulls the window end back one
                    ' month and counts one month fewer, so further entries of the month it left no
                    ' longer count.
                    If VorherigerKm > 0 Then
                        'Beginenden Km-stand enthalten
                        For CountA = UBound(Daten) To 1 Step -1
                            'Monate kleiner der max jahre und gleich startjahr aber max Monat
                            If Daten(CountA).Datum.Year > MonatJahr(0) Or (Daten(CountA).Datum.Year = MonatJahr(0) And Daten(CountA).Datum.Month >= MonatJahr(1)) Then
                                'Monate größer der min jahre und gleich startjahr aber min Monat
                                If Daten(CountA).Datum.Year < EndMonatJahr(0) Or (Daten(CountA).Datum.Year = EndMonatJahr(0) And Daten(CountA).Datum.Month <= EndMonatJahr(1)) Then
                                    If Daten(CountA).KmStand > 0 Then
                                        'KM Stand enthalten
                                        LetzterKm = Daten(CountA).KmStand
                                        Exit For
                                    Else
                                        'KM-Stand vorheriger Monat
                                        If EndMonatJahr(1) = 1 Then
                                            EndMonatJahr(0) = EndMonatJahr(0) - 1 : EndMonatJahr(1) = 12
                                        Else
                                            EndMonatJahr(1) = EndMonatJahr(1) - 1
                                        End If
                                        'Monat von Anzeige abziehen, da er leider nicht als vollmonat erwähnt werden konnte
                                        AnzahlMonate -= 1
                                    End If
                                End If
                            End If
                        Next
                    End If

                    ' Example: 12000 to 15000 km over 3 months gives 1000 km per month. Zero
                    ' months, or no increase, gives -1.
                    If AnzahlMonate > 0 And LetzterKm - VorherigerKm > 0 Then
                        'Durchschnitts km
                        Durchschnitt = (LetzterKm - VorherigerKm) / AnzahlMonate
                    Else
                        Durchschnitt = -1
                    End If

                Else
                    '-----------------------------------------------------------------------------------------------------------Durchschnittstag
                    'Unter 2 Volle monate durchschnitt nach Tag ermitteln oder Fixkosten Fahrstrecken Fälle

                    'Tage Total
                    Jahr = StartDatum.Year : Monat = StartDatum.Month : AnzahlTage = 0
                    ' Counts days the same way as in DurchschnittsWerte_Gesamt. Example: 300 km
                    ' over 10 days gives 30 km per day. An unknown total gives -1, and zero days
                    ' leaves Durchschnitt unchanged.
                    Do
                        'Monate und Tage einzeln
                        If Jahr > EndDatum.Year Or (Jahr = EndDatum.Year And Monat > EndDatum.Month) Then
                            'Endjahr eröhet oder Jahr gleich und Endmonat schon eröhet
                            Exit Do
                        ElseIf Jahr = StartDatum.Year And Monat = StartDatum.Month And Jahr = EndDatum.Year And Monat = EndDatum.Month Then
                            'Start- und Endmonat gleich
                            AnzahlTage = EndDatum.Day + 1 - StartDatum.Day
                        ElseIf Jahr = StartDatum.Year And Monat = StartDatum.Month Then
                            'Startmonat
                            AnzahlTage = GregCalC.GetDaysInMonth(Jahr, Monat) + 1 - StartDatum.Day
                        ElseIf Jahr = EndDatum.Year And Monat = EndDatum.Month Then
                            'Endmonat
                            AnzahlTage += EndDatum.Day
                        Else
                            'Übrige Monate ganz rechnen
                            AnzahlTage += GregCalC.GetDaysInMonth(Jahr, Monat)
                        End If

                        'Ermittlung nächster Monat
                        If Monat < 12 Then
                            Monat += 1
                        Else
                            Monat = 1 : Jahr += 1
                        End If
                    Loop
                    'Betragsberechnung bei einem Tag
                    If AnzahlTage > 0 Then
                        'Ja
                        If Gesamtsumme > -1 Then
                            'Ja
                            Durchschnitt = Gesamtsumme / AnzahlTage
                        Else
                            'Nein
                            Durchschnitt = -1
                        End If
                    End If

                End If

            End If 'GlobalKraftstVerbrauch Is Nothing Then

        End If 'IF Gültig 

    End Sub

End Module
