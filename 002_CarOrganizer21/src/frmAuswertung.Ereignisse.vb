Partial Public Class frmAuswertung
    Inherits System.Windows.Forms.Form

#Region "Laden und Daten"
    '**********************************************************
    'Subroutine:    'Zeitraum_Einstellen'                     *
    '..........................................................
    'Zeitraum nach Menü in AnzeigeStartDatum / AnzeigeEndDatum*
    'und StartDatumGraf / EndDatumGraf (Jahr, Monat, Tag)     *
    '**********************************************************
    Private Sub Zeitraum_Einstellen()
        ' Monat and Jahr derive the range from Datum. With neither checked, both dates stay as
        ' they are, so a custom range keeps its dates. Example for a Datum in a 30-day month: the
        ' 1st plus one month gives the 1st of the next month, and AddDays(-1) then gives day 30.
        If Me.mnuMonat.Checked = True Then
            AnzeigeStartDatum = New Date(Datum.Year, Datum.Month, 1)
            AnzeigeEndDatum = AnzeigeStartDatum.AddMonths(1).AddDays(-1)
        ElseIf Me.mnuJahr.Checked = True Then
            ' The year range runs from the first to the last day of Datum's year. Neither date has
            ' a time part, so comparisons by day include both ends.
            AnzeigeStartDatum = New Date(Datum.Year, 1, 1)
            AnzeigeEndDatum = New Date(Datum.Year, 12, 31)
        End If
        'Benutzerdefiniert: AnzeigeStartDatum / AnzeigeEndDatum kommen aus frmMiscZeitrBenDef
        StartDatumGraf(0) = AnzeigeStartDatum.Year : StartDatumGraf(1) = AnzeigeStartDatum.Month : StartDatumGraf(2) = AnzeigeStartDatum.Day
        ' The arrays hold the year at index 0, the month at 1 and the day at 2. mdlBerechnungen
        ' rebuilds dates from them with New Date(x(0), x(1), x(2)), so all three must be set
        ' together each time the display range changes.
        EndDatumGraf(0) = AnzeigeEndDatum.Year : EndDatumGraf(1) = AnzeigeEndDatum.Month : EndDatumGraf(2) = AnzeigeEndDatum.Day
    End Sub

    '**********************************************************
    'Subroutine:    'Daten_Ermitteln'                         *
    '..........................................................
    'GlobalKraftstVerbrauch über alle Kosten, KraftstVerbrauch*
    'dessen Einträge im Zeitraum, KostenUebersicht: Summen je *
    'Kostenart im Zeitraum (-1 bleibt -1)                     *
    '**********************************************************
    Private Sub Daten_Ermitteln()
        Dim i As Integer
        Dim Zeile As DataRow
        Dim Tag As Date

        ' GlobalKraftstVerbrauch is rebuilt from TabelleKostenGesamt on every call, so the period
        ' copy below always starts from the current cost table.
        Call Berechne_GlobalKraftstVerbr(GlobalKraftstVerbrauch, TabelleKostenGesamt)
        ' This is reset to Nothing so that a period without fuel entries leaves it Nothing.
        ' Kraftstoffverbrauch treats Nothing as no data and returns zeros.
        KraftstVerbrauch = Nothing
        If Not IsNothing(GlobalKraftstVerbrauch) Then
            For i = 0 To UBound(GlobalKraftstVerbrauch)
                If GlobalKraftstVerbrauch(i).Datum.Date >= AnzeigeStartDatum.Date And GlobalKraftstVerbrauch(i).Datum.Date <= AnzeigeEndDatum.Date Then
                    If IsNothing(KraftstVerbrauch) Then
                        ' The array grows by one per match, and the first match creates a
                        ' one-element array. Only entries dated inside the range, with both ends
                        ' included, are taken, and they keep their order from
                        ' GlobalKraftstVerbrauch.
                        ReDim KraftstVerbrauch(0)
                    Else
                        ReDim Preserve KraftstVerbrauch(UBound(KraftstVerbrauch) + 1)
                    End If
                    KraftstVerbrauch(UBound(KraftstVerbrauch)) = GlobalKraftstVerbrauch(i)
                End If
            Next i
        End If

        ' The sums are reset first because each one is only added to while it is above -1. A -1
        ' left over from an earlier period would otherwise block the new sums.
        KostenUebersicht.SummeTanken = 0
        KostenUebersicht.SummeService = 0
        KostenUebersicht.SummeFixKosten = 0
        KostenUebersicht.SummeSonstiges = 0
        For i = 0 To TabelleKostenGesamt.Rows.Count - 1
            Zeile = TabelleKostenGesamt.Rows(i)
            ' Column 1 holds the date. Comparing by day only keeps entries on AnzeigeEndDatum even
            ' when they carry a time of day.
            Tag = CDate(Zeile.Item(1)).Date
            If Tag >= AnzeigeStartDatum.Date And Tag <= AnzeigeEndDatum.Date Then
                ' Column 0 is the cost type, matched by its German or English name. Any other type
                ' is counted under SummeSonstiges.
                Select Case Zeile.Item(0)
                    Case "Tanken", "Fuel"
                        ' The guard stops calls to Berechne_Summe once a sum is -1, so that sum
                        ' stays -1 for the rest of the loop.
                        If KostenUebersicht.SummeTanken > -1 Then Berechne_Summe(KostenUebersicht.SummeTanken, Zeile.Item(5), Zeile.Item(6))
                    Case "Service"
                        If KostenUebersicht.SummeService > -1 Then Berechne_Summe(KostenUebersicht.SummeService, Zeile.Item(5), Zeile.Item(6))
                    Case "Fixe Kosten", "Fix costs"
                        If KostenUebersicht.SummeFixKosten > -1 Then Berechne_Summe(KostenUebersicht.SummeFixKosten, Zeile.Item(5), Zeile.Item(6))
                    Case Else
                        If KostenUebersicht.SummeSonstiges > -1 Then Berechne_Summe(KostenUebersicht.SummeSonstiges, Zeile.Item(5), Zeile.Item(6))
                End Select
            End If
        Next i
    End Sub

    '**********************************************************
    'Subroutine:    'Anzeige_Erneuern'                        *
    '..........................................................
    'Werte, Texte, Fahrstrecke und Diagramm neu darstellen    *
    '**********************************************************
    Private Sub Anzeige_Erneuern()
        ' Fahrstrecke_Einstellen reads KraftstVerbrauch, so Daten_Ermitteln must already have run
        ' for the current range. Refresh repaints only after all three calls have set their
        ' labels.
        Call Fenster_Einstellen_Auswertung()
        Call Sprache_Einstellen_Auswertung()
        Call Fahrstrecke_Einstellen()
        Me.Refresh()
    End Sub

    '**********************************************************
    'Subroutine:    'Fahrstrecke_Einstellen'                  *
    '..........................................................
    'Fahrstrecke im Zeitraum und ihr Durchschnitt pro Monat   *
    '(mehr als MinMonatFuerDurchSchnitt volle Monate) bzw. Tag*
    'in der Kraftstoffansicht; -1 (unbekannt) zeigt "-"        *
    '**********************************************************
    Private Sub Fahrstrecke_Einstellen()
        Dim Gesamt As Single = 0
        Dim Durchschnitt As Single = 0
        Dim ProMonat As Boolean

        ' The distance labels are visible only in the fuel view, but the values below are computed
        ' and written in every view.
        Me.lblFahrstrecke.Visible = Me.mnuKraftstVerbr.Checked
        Me.lblFahrstreckeWert.Visible = Me.mnuKraftstVerbr.Checked
        Me.lblFahrstreckeEinheit.Visible = Me.mnuKraftstVerbr.Checked
        Me.lblFahrstrDurchSchn.Visible = Me.mnuKraftstVerbr.Checked
        Me.lblFahrstrDurchSchnWert.Visible = Me.mnuKraftstVerbr.Checked
        Me.lblFahrstrDurchSchnEinheit.Visible = Me.mnuKraftstVerbr.Checked

        Call DurchschnittsWerte_Fahrstrecke(KraftstVerbrauch, Gesamt, Durchschnitt, AnzeigeStartDatum, AnzeigeEndDatum)
        ' ProMonat uses the same threshold as DurchschnittsWerte_Gesamt, more than
        ' MinMonatFuerDurchSchnitt completed months, so the caption reads per month or per day to
        ' match that rule.
        ProMonat = Erm_Anzahl_Abgeschl_Monate(AnzeigeStartDatum, AnzeigeEndDatum) > MinMonatFuerDurchSchnitt

        ' Format "0" rounds to whole kilometres, so 1234.6 shows as 1235. The average keeps two
        ' decimals.
        If Gesamt > -1 Then
            Me.lblFahrstreckeWert.Text = Format(Gesamt, "0")
        Else
            Me.lblFahrstreckeWert.Text = "-"
        End If
        If Durchschnitt > -1 Then
            Me.lblFahrstrDurchSchnWert.Text = Format(Durchschnitt, "0.00")
        Else
            Me.lblFahrstrDurchSchnWert.Text = "-"
        End If

        ' Any language other than German or English falls back to the German texts.
        Select Case Optionen.Sprache
            Case "Deutsch"
                Me.lblFahrstrecke.Text = "Fahrstrecke"
                If ProMonat = True Then
                    Me.lblFahrstrDurchSchn.Text = "Fahrstrecke pro Monat (Durchschnitt)"
                Else
                    Me.lblFahrstrDurchSchn.Text = "Fahrstrecke pro Tag (Durchschnitt)"
                End If
            Case "English"
                Me.lblFahrstrecke.Text = "Mileage"
                If ProMonat = True Then
                    Me.lblFahrstrDurchSchn.Text = "Mileage per month (average)"
                Else
                    Me.lblFahrstrDurchSchn.Text = "Mileage per day (average)"
                End If
            Case Else
                Me.lblFahrstrecke.Text = "Fahrstrecke"
                If ProMonat = True Then
                    Me.lblFahrstrDurchSchn.Text = "Fahrstrecke pro Monat (Durchschnitt)"
                Else
                    Me.lblFahrstrDurchSchn.Text = "Fahrstrecke pro Tag (Durchschnitt)"
                End If
        End Select
    End Sub
#End Region

#Region "Menü und Buttons"
    Private Sub mnuBenutzerdef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBenutzerdef.Click
        Dim FormZeitraum As New frmMiscZeitrBenDef
        FormZeitraum.StartDatum = AnzeigeStartDatum
        FormZeitraum.EndDatum = AnzeigeEndDatum
        FormZeitraum.AufrufForm = "Kosten"
        FormZeitraum.ShowDialog()
        ' The dates are read back after the modal dialog closes. Zeitraum_Einstellen leaves them
        ' unchanged for a custom range, so they reach StartDatumGraf and EndDatumGraf exactly as
        ' chosen.
        AnzeigeStartDatum = FormZeitraum.StartDatum
        AnzeigeEndDatum = FormZeitraum.EndDatum
        Call Zeitraum_Waehlen(mnuBenutzerdef)
    End Sub

    'Drucken über frmAuswertungDrucken (druckt aus den globalen Daten des Zeitraums)
    Private Sub mnuDrucken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDrucken.Click, cmdDrucken.Click
        Dim FormDrucken As New frmAuswertungDrucken
        FormDrucken.ShowDialog()
    End Sub
#End Region

End Class
