Partial Public Class frmAuswertung
    Inherits System.Windows.Forms.Form

#Region "Laden und Daten"
    '**********************************************************
    'Subroutine:    'Zeitraum_Einstellen'                     *
    '..........................................................
    'Zeitraum nach Menü in StartDatumGraf / EndDatumGraf      *
    '(Jahr, Monat, Tag), wie im Fahrzeugvergleich             *
    '**********************************************************
    Private Sub Zeitraum_Einstellen()
        ' The menu checks decide the period. StartDatumGraf and EndDatumGraf hold year, month and
        ' day at indexes 0, 1 and 2, and Daten_Ermitteln builds its Von and Bis from them, so this
        ' routine must run before it.
        If Me.mnuMonat.Checked = True Then
            StartDatumGraf(0) = Datum.Year : StartDatumGraf(1) = Datum.Month : StartDatumGraf(2) = 1
            EndDatumGraf(0) = Datum.Year : EndDatumGraf(1) = Datum.Month
            ' DaysInMonth gives the last day of the month, so a February in a leap year ends on
            ' day 29 and April ends on day 30.
            EndDatumGraf(2) = Date.DaysInMonth(Datum.Year, Datum.Month)
        ElseIf Me.mnuJahr.Checked = True Then
            ' The year view spans the whole calendar year of Datum, from January 1 to December 31.
            StartDatumGraf(0) = Datum.Year : StartDatumGraf(1) = 1 : StartDatumGraf(2) = 1
            EndDatumGraf(0) = Datum.Year : EndDatumGraf(1) = 12 : EndDatumGraf(2) = 31
        Else
            ' With neither month nor year checked, the custom period in BenDefStartDatum and
            ' BenDefEndDatum is split into its parts.
            StartDatumGraf(0) = BenDefStartDatum.Year : StartDatumGraf(1) = BenDefStartDatum.Month : StartDatumGraf(2) = BenDefStartDatum.Day
            EndDatumGraf(0) = BenDefEndDatum.Year : EndDatumGraf(1) = BenDefEndDatum.Month : EndDatumGraf(2) = BenDefEndDatum.Day
        End If
    End Sub

    '**********************************************************
    'Subroutine:    'Daten_Ermitteln'                         *
    '..........................................................
    'KraftstVerbrauch: Tankungen im Zeitraum, davor (Index 0) *
    'die letzte Tankung vor dem Zeitraum als km-Basis.        *
    'KostenUebersicht: Summen je Kostenart (-1 bleibt -1)     *
    '**********************************************************
    Private Sub Daten_Ermitteln()
        Dim i, Vorher As Integer
        Dim Zeile As DataRow
        Dim Tag, Von, Bis As Date

        ' Von and Bis carry no time of day and each row is cut to its day, so both ends count: a
        ' row at 18:00 on the last day still lies within Bis.
        Von = New Date(StartDatumGraf(0), StartDatumGraf(1), StartDatumGraf(2))
        Bis = New Date(EndDatumGraf(0), EndDatumGraf(1), EndDatumGraf(2))
        ' The results are rebuilt from scratch on every call. The fuel array goes back to Nothing
        ' and all four sums go back to 0, so a -1 seen below can only have been set during this
        ' pass.
        KraftstVerbrauch = Nothing
        KostenUebersicht.SummeTanken = 0
        KostenUebersicht.SummeService = 0
        KostenUebersicht.SummeFixKosten = 0
        KostenUebersicht.SummeSonstiges = 0
        ' Vorher stays -1 until a fuel row dated before Von turns up. Later rows of that kind
        ' overwrite it, so it ends as the last such row in table order.
        Vorher = -1

        For i = 0 To TabelleKostenGesamt.Rows.Count - 1
            Zeile = TabelleKostenGesamt.Rows(i)
            Tag = CDate(Zeile.Item(1)).Date
            ' Fuel rows are recognised by either the German or the English category name, because
            ' the category text of the chosen language is stored in column 0.
            If Zeile.Item(0) = "Tanken" Or Zeile.Item(0) = "Fuel" Then
                If Tag < Von Then
                    Vorher = i
                ElseIf Tag <= Bis Then
                    'Beim ersten Eintrag im Zeitraum die Tankung davor voranstellen
                    If IsNothing(KraftstVerbrauch) And Vorher > -1 Then
                        ' Two slots are made: index 0 holds the earlier fill as the km base, and
                        ' index 1 takes the first fill of the period through the assignment after
                        ' the If.
                        ReDim KraftstVerbrauch(1)
                        KraftstVerbrauch(0) = Tankung(TabelleKostenGesamt.Rows(Vorher))
                    ElseIf IsNothing(KraftstVerbrauch) Then
                        ' Without an earlier fill there is no base, so the array starts with the
                        ' first fill of the period at index 0.
                        ReDim KraftstVerbrauch(0)
                    Else
                        ' Each further fill in the period grows the array by one slot and lands at
                        ' the new upper bound.
                        ReDim Preserve KraftstVerbrauch(UBound(KraftstVerbrauch) + 1)
                    End If
                    KraftstVerbrauch(UBound(KraftstVerbrauch)) = Tankung(Zeile)
                End If
            End If

            'Summen je Kostenart im Zeitraum
            If Tag >= Von And Tag <= Bis Then
                ' Column 4 holds the amount and column 5 the currency name. Both are passed to
                ' Berechne_Summe together with the running sum of the category.
                Select Case Zeile.Item(0)
                    Case "Tanken", "Fuel"
                        If KostenUebersicht.SummeTanken > -1 Then Berechne_Summe(KostenUebersicht.SummeTanken, Zeile.Item(4), Zeile.Item(5))
                    Case "Service"
                        If KostenUebersicht.SummeService > -1 Then Berechne_Summe(KostenUebersicht.SummeService, Zeile.Item(4), Zeile.Item(5))
                    Case "Fixe Kosten", "Fix costs"
                        If KostenUebersicht.SummeFixKosten > -1 Then Berechne_Summe(KostenUebersicht.SummeFixKosten, Zeile.Item(4), Zeile.Item(5))
                    Case Else
                        ' Every category other than fuel, service and fixed costs is added to the
                        ' sum of other costs.
                        If KostenUebersicht.SummeSonstiges > -1 Then Berechne_Summe(KostenUebersicht.SummeSonstiges, Zeile.Item(4), Zeile.Item(5))
                End Select
            End If
        Next i
    End Sub

    'Tankung aus einer Kostenzeile: km (Spalte 2), Liter (3), Kosten = Betrag * Faktor der Währung
    '(-1 bei unbekannter Währung)
    Private Function Tankung(ByVal Zeile As DataRow) As Vebrauch
        Dim Faktor As Single = 0
        Tankung.Datum = Zeile.Item(1)
        ' The km reading and the litres are taken only from non-empty texts, so an empty cell
        ' leaves that field at its default.
        If CStr(Zeile.Item(2)) <> "" Then Tankung.KmStand = Zeile.Item(2)
        If CStr(Zeile.Item(3)) <> "" Then Tankung.Liter = Zeile.Item(3)
        ' The currency name from column 5 is looked up in Waehrung. The first match supplies the
        ' factor and ends the search.
        For i As Integer = 0 To UBound(Waehrung)
            If Waehrung(i).Name = Zeile.Item(5) Then
                Faktor = Waehrung(i).Faktor
                Exit For
            End If
        Next i
        ' Faktor stays 0 when no currency matches or the matching factor is not above 0. Example:
        ' an amount of 50 with a factor of 1.2 gives costs of 60.
        If Faktor > 0 Then
            Tankung.Kosten = Zeile.Item(4) * Faktor
        Else
            Tankung.Kosten = -1
        End If
    End Function

    '**********************************************************
    'Subroutine:    'Anzeige_Erneuern'                        *
    '..........................................................
    'Werte, Texte und Diagramm neu darstellen                 *
    '**********************************************************
    Private Sub Anzeige_Erneuern()
        ' Both set-up routines run before Refresh, which invalidates the form and its child
        ' controls and repaints them at once.
        Call Fenster_Einstellen_Auswertung()
        Call Sprache_Einstellen_Auswertung()
        Me.Refresh()
    End Sub
#End Region

#Region "Menü und Buttons"
    Private Sub mnuBenutzerdef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBenutzerdef.Click
        Dim FormZeitraum As New frmMiscZeitrBenDef
        BenutzerZeitr = "Auswertung"
        FormZeitraum.ShowDialog()
        Call Zeitraum_Waehlen(mnuBenutzerdef)
    End Sub

    Private Sub mnuVergleich_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVergleich.Click
        Dim FormVergleich As New frmAuswertungVergleich
        FormVergleich.ShowDialog()
    End Sub

    Private Sub mnuDrucken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDrucken.Click, cmdDrucken.Click
        prtDocAusw.Print()
    End Sub
#End Region

End Class
