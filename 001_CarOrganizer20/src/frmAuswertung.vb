' Shows a cost evaluation for the default vehicle in one of two views, picked by whether
' mnuKraftstVerbr is checked: a fuel view with consumption average, maximum and minimum, or an
' overall view with total and average costs. Fenster_Einstellen_Auswertung computes the values for
' the period StartDatumGraf to EndDatumGraf and shows or hides rows. It also enables or disables
' menu entries by licence state. Sprache_Einstellen_Auswertung writes every caption in the
' language from Optionen.Sprache. Both read the Checked state of the view and period menu items,
' so those must be set before either routine runs.
Partial Public Class frmAuswertung
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the caption of cmdOK is set here; both buttons get their text per language in
    ''' Sprache_Einstellen_Auswertung.
    ''' </summary>
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    ''' <summary>
    ''' cmdDrucken is disabled together with mnuDrucken when Optionen.Vollversion is False, so both
    ''' print paths are locked as a pair.
    ''' </summary>
    Friend WithEvents cmdDrucken As System.Windows.Forms.Button
    Friend WithEvents lblAuswertung As System.Windows.Forms.Label
    Friend WithEvents grpUebersicht As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The value labels (…Wert) receive numbers formatted as "0.00" or a localized error word; the
    ''' unit and currency labels beside them get their text from Optionen.
    ''' </summary>
    Friend WithEvents lblDurchSchnVerbrWert As System.Windows.Forms.Label
    Friend WithEvents lblMaxVerbr As System.Windows.Forms.Label
    Friend WithEvents lblMaxVerbrWert As System.Windows.Forms.Label
    ''' <summary>
    ''' The three consumption unit labels all show Optionen.EinheitVerbrauch and are only visible in
    ''' the fuel view.
    ''' </summary>
    Friend WithEvents lblMaxVerbrEinheit As System.Windows.Forms.Label
    Friend WithEvents lblMinVerbr As System.Windows.Forms.Label
    Friend WithEvents lblMinVerbrWert As System.Windows.Forms.Label
    Friend WithEvents lblMinVerbrEinheit As System.Windows.Forms.Label
    Friend WithEvents lblGesamtKost As System.Windows.Forms.Label
    ''' <summary>
    ''' Both currency labels show Optionen.StdWaehrung.Name, the same currency that the overall
    ''' total is divided into by its Faktor.
    ''' </summary>
    Friend WithEvents lblGesamtKostWaehr As System.Windows.Forms.Label
    Friend WithEvents lblGesamtKostWert As System.Windows.Forms.Label
    Friend WithEvents lblKostDurchSchn As System.Windows.Forms.Label
    Friend WithEvents lblKostDurchSchnWert As System.Windows.Forms.Label
    Friend WithEvents lblKostDurchSchnWaehr As System.Windows.Forms.Label
    Friend WithEvents lblDurchSchnVerbr As System.Windows.Forms.Label
    Friend WithEvents lblDurchSchnVerbrEinheit As System.Windows.Forms.Label
    Friend WithEvents mnuDatei As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDrucken As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBeenden As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuExtras As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The checked state of mnuMonat and mnuJahr decides the window title, the group box caption
    ''' and whether the overall average is labelled per day or per month; mnuMonat wins when both
    ''' are checked.
    ''' </summary>
    Friend WithEvents mnuZeitraum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuMonat As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuJahr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBenutzerdef As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAnsicht As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' When checked, both setup routines take the fuel-consumption branch; otherwise they build the
    ''' overall cost view.
    ''' </summary>
    Friend WithEvents mnuKraftstVerbr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuOptionen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuGesamt As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVergleich As System.Windows.Forms.ToolStripMenuItem

#Region "Fensterbehandlung"
    '**********************************************************
    'Subroutine:    'Fenster_Einstellen_Auswertung'           *
    'Parameter:     -                                         *
    'Aufruf durch:  'form_LOAD' und 'frmOptionen_FormClosing'*
    '..........................................................
    'Lade und positioniere die Elemente auf dem Fenster       *
    '**********************************************************
    Private Sub Fenster_Einstellen_Auswertung()

        ' Although prefixed dbl, these locals are Single, so totals keep only about seven
        ' significant digits before being formatted to two decimals.
        Dim dblKostenGesamt As Single = 0
        Dim intTage As Integer = 0
        Dim dblVerbrauchGesamt As Single = 0
        Dim dblVerbrauchMittel As Single = 0
        Dim dblVerbrauchMAX As Single = 0
        Dim dblVerbrauchMIN As Single = 0
        Dim dblKostenMittel As Single = 0
        Dim dblKostenDurchschnitt As Single = 0

        'Läd die Elemente der Form
        If mnuKraftstVerbr.Checked = True Then
            ' A height of 304 gives room for the three consumption rows; the overall branch
            ' shrinks the box to 128 and hides them. Visibility is set explicitly in both
            ' directions because the same form instance switches between views.
            Me.grpUebersicht.Height = 304
            Me.lblDurchSchnVerbr.Visible = True
            Me.lblDurchSchnVerbrWert.Visible = True
            Me.lblDurchSchnVerbrEinheit.Visible = True
            Me.lblMaxVerbr.Visible = True
            Me.lblMaxVerbrWert.Visible = True
            Me.lblMaxVerbrEinheit.Visible = True
            Me.lblMinVerbr.Visible = True
            Me.lblMinVerbrWert.Visible = True
            Me.lblMinVerbrEinheit.Visible = True


            ' The unit text is set on every call, so a unit changed in the options shows up when
            ' this routine is run again.
            Me.lblDurchSchnVerbrEinheit.Text = Optionen.EinheitVerbrauch
            Me.lblMaxVerbrEinheit.Text = Optionen.EinheitVerbrauch
            Me.lblMinVerbrEinheit.Text = Optionen.EinheitVerbrauch

            ' The totals, averages and extremes are read back from the variables passed here after
            ' the call; any that it leaves untouched stay at their initial 0 and display as 0.00.
            Call Kraftstoffverbrauch(KraftstVerbrauch, dblKostenGesamt, dblKostenMittel, _
                                     dblVerbrauchMittel, dblVerbrauchMAX, dblVerbrauchMIN, _
                                     StartDatumGraf, EndDatumGraf)

            ' A total of -1 or below is treated as a failure marker. A total of exactly 0 still
            ' counts as valid and shows "0.00". Only the two cost labels switch to the error word;
            ' the consumption values below are formatted in either case.
            If dblKostenGesamt > -1 Then
                'Gesamtkosten
                Me.lblGesamtKostWert.Text = Format(dblKostenGesamt, "0.00")
                'Durchschnittskosten
                Me.lblKostDurchSchnWert.Text = Format(dblKostenMittel, "0.00")
            Else
                ' The error word follows the UI language; any language other than "English" gets
                ' the German word, matching the fallback in Sprache_Einstellen_Auswertung.
                Select Case Optionen.Sprache
                    Case "Deutsch"
                        Me.lblGesamtKostWert.Text = "Fehler"
                        Me.lblKostDurchSchnWert.Text = "Fehler"
                    Case "English"
                        Me.lblGesamtKostWert.Text = "Error"
                        Me.lblKostDurchSchnWert.Text = "Error"
                    Case Else
                        Me.lblKostDurchSchnWert.Text = "Fehler"
                        Me.lblGesamtKostWert.Text = "Fehler"
                End Select
            End If
            'Durchschnittlicher Verbrauch
            Me.lblDurchSchnVerbrWert.Text = Format(dblVerbrauchMittel, "0.00")
            'Maximaler Verbrauch
            Me.lblMaxVerbrWert.Text = Format(dblVerbrauchMAX, "0.00")
            'Minimaler Verbrauch
            Me.lblMinVerbrWert.Text = Format(dblVerbrauchMIN, "0.00")

            'Sofern Summenwerte zur Verfügung stehen...
        ElseIf KostenUebersicht.SummeTanken > -1 And _
            KostenUebersicht.SummeService > -1 And _
            KostenUebersicht.SummeFixKosten > -1 And _
            KostenUebersicht.SummeSonstiges > -1 Then


            ' This branch runs only when all four cost sums are above -1, so -1 in any one of them
            ' means no summary data yet. Because And is not short-circuiting, all four sums are
            ' read every time.
            Me.grpUebersicht.Height = 128
            Me.lblKostDurchSchn.Visible = True
            Me.lblKostDurchSchnWert.Visible = True
            Me.lblKostDurchSchnWaehr.Visible = True
            Me.lblDurchSchnVerbr.Visible = False
            Me.lblDurchSchnVerbrWert.Visible = False
            Me.lblDurchSchnVerbrEinheit.Visible = False
            Me.lblMaxVerbr.Visible = False
            Me.lblMaxVerbrWert.Visible = False
            Me.lblMaxVerbrEinheit.Visible = False
            Me.lblMinVerbr.Visible = False
            Me.lblMinVerbrWert.Visible = False
            Me.lblMinVerbrEinheit.Visible = False

            'Gesamtkosten ausgeben
            dblKostenGesamt = (KostenUebersicht.SummeTanken + KostenUebersicht.SummeService _
                                + KostenUebersicht.SummeFixKosten + KostenUebersicht.SummeSonstiges) _
                               / Optionen.StdWaehrung.Faktor
            ' The four sums are added and then divided by the default currency's Faktor. For
            ' example, sums of 120, 80, 300 and 0 with a Faktor of 2 give 500 / 2 = 250, shown as
            ' "250.00".
            Me.lblGesamtKostWert.Text = Format(dblKostenGesamt, "0.00")

            'Durchschn-Kosten pro Tag bzw. Monat anzeigen
            Call DurchschnittsWerte_Gesamt(dblKostenDurchschnitt, _
                                            StartDatumGraf, EndDatumGraf)

            ' The average comes from DurchschnittsWerte_Gesamt for the same period as the total.
            ' Whether it means per day or per month is decided separately by the label logic in
            ' Sprache_Einstellen_Auswertung, so both must use the same rule.
            Me.lblKostDurchSchnWert.Text = Format(dblKostenDurchschnitt, "0.00")
        Else
            'Wenn noch keine Summenwerte vorliegen

            Select Case Optionen.Sprache
                Case "Deutsch"
                    ' With no summary data, only the total label is overwritten. The average label
                    ' and row visibility keep whatever an earlier call left in them.
                    Me.lblGesamtKostWert.Text = "Fehler"
                Case "English"
                    Me.lblGesamtKostWert.Text = "Error"
                Case Else
                    Me.lblGesamtKostWert.Text = "Fehler"
            End Select
        End If

        'Bei nicht registrierter Version gewisse Funktionen sperren!
        If Optionen.Vollversion = False Then
            ' An unregistered version locks the yearly and custom periods, vehicle comparison and
            ' both print paths; mnuMonat stays usable.
            Me.mnuJahr.Enabled = False 'Jahresübersicht
            Me.mnuBenutzerdef.Enabled = False 'benutzerdefinierter Zeitraum
            Me.mnuVergleich.Enabled = False 'Fahrzeugvergleich
            Me.mnuDrucken.Enabled = False 'Drucken über Menüeinträge
            Me.cmdDrucken.Enabled = False 'Drucken über den Button
        Else
            ' Enabling is written out explicitly, so running this routine again after the licence
            ' state changes updates the menus without reopening the form.
            Me.mnuJahr.Enabled = True
            Me.mnuBenutzerdef.Enabled = True
            Me.mnuVergleich.Enabled = True
            Me.mnuDrucken.Enabled = True
            Me.cmdDrucken.Enabled = True
        End If

    End Sub


    '**********************************************************
    'Subroutine:    'Sprache_Einstellen_Auswertung'           *
    'Parameter:     -                                         *
    'Aufgerufen durch: 'form_load','frmOptionen_FormClosing'  *
    '..........................................................
    'Lade die vorgegebene Sprache in das Formular             *
    '**********************************************************
    Private Sub Sprache_Einstellen_Auswertung()
        ' The Case Else block repeats the German texts, so any unknown language shows German. A
        ' text changed in one block has to be changed in the matching block too.
        'Elemente an die Sprache anpassen!

        Select Case Optionen.Sprache
            'Deutsche Texte auf dem Schirm
            Case "Deutsch"
                ' The title joins the vehicle name from Erm_FzgName(Optionen.DefFzgID) with the
                ' month name and year of Datum. MonthName follows the current system culture, not
                ' Optionen.Sprache, so the month may appear in a different language than the rest
                ' of the title.
                If Me.mnuMonat.Checked = True Then
                    'Titel (Monat) ausgeben
                    Me.Text = "Auswertung..." & Erm_FzgName(Optionen.DefFzgID) & _
                      " (" & MonthName(Datum.Month) & " " & Datum.Year & ")"
                ElseIf Me.mnuJahr.Checked = True Then
                    'Titel (Jahr) ausgeben
                    Me.Text = "Auswertung..." & Erm_FzgName(Optionen.DefFzgID) & _
                        " (" & Datum.Year & ")"
                Else
                    ' Without a monthly or yearly period, for example with a user-defined range,
                    ' the title shows only the vehicle name.
                    Me.Text = "Auswertung..." & Erm_FzgName(Optionen.DefFzgID)
                End If

                'Menübezeichnungen
                Me.mnuDatei.Text = "Datei"
                Me.mnuDrucken.Text = "Drucken"
                Me.mnuBeenden.Text = "Beenden"
                Me.mnuExtras.Text = "Extras"
                Me.mnuZeitraum.Text = "Zeitraum"
                Me.mnuMonat.Text = "Monatsübersicht"
                Me.mnuJahr.Text = "Jahresübersicht"
                Me.mnuBenutzerdef.Text = "Benutzerdefiniert"
                Me.mnuAnsicht.Text = "Ansicht"
                Me.mnuKraftstVerbr.Text = "Kraftstoffverbrauch"
                Me.mnuGesamt.Text = "Gesamtübersicht"
                Me.mnuVergleich.Text = "Fahrzeugvergleich"
                Me.mnuOptionen.Text = "Optionen"

                ''Buttons
                Me.cmdDrucken.Text = "Drucken"
                Me.cmdOK.Text = "OK"
                ' The heading and labels depend on the active view, so this routine must run again
                ' after the view menu changes, just as Fenster_Einstellen_Auswertung must.
                If Me.mnuKraftstVerbr.Checked = True Then
                    Me.lblAuswertung.Text = "Kraftstoffverbrauch"
                    Me.lblGesamtKost.Text = "Gesamtkosten"
                    Me.lblGesamtKostWaehr.Text = Optionen.StdWaehrung.Name
                    ' In the fuel view the average cost label speaks of cost per litre, matching
                    ' the average returned by Kraftstoffverbrauch rather than a per-day or
                    ' per-month value.
                    Me.lblKostDurchSchn.Text = "Kosten pro Liter (Durchschnitt)"
                    Me.lblKostDurchSchnWaehr.Text = Optionen.StdWaehrung.Name
                    ' The hyphen and space in the caption let the label break the word across two
                    ' lines in its fixed width.
                    Me.lblDurchSchnVerbr.Text = "Durchschnitts- verbrauch"
                    Me.lblMaxVerbr.Text = "Maximalverbrauch"
                    Me.lblMinVerbr.Text = "Minimalverbrauch"
                Else
                    Me.lblAuswertung.Text = "Gesamtübersicht"
                    Me.lblGesamtKost.Text = "Gesamtkosten"
                    Me.lblGesamtKostWaehr.Text = Optionen.StdWaehrung.Name
                    ' The monthly view always shows a per-day average. For other periods, a range
                    ' with N completed months is labelled per month only when N is strictly
                    ' greater than MinMonatFuerDurchSchnitt. When N is equal or smaller, the label
                    ' falls back to per day.
                    If Me.mnuMonat.Checked = True Then
                        lblKostDurchSchn.Text = "Kosten pro Tag (Durchschnitt)"
                    ElseIf Erm_Anzahl_Abgeschl_Monate(StartDatumGraf, EndDatumGraf) > MinMonatFuerDurchSchnitt Then
                        lblKostDurchSchn.Text = "Kosten pro Monat (Durchschnitt)"
                    Else
                        lblKostDurchSchn.Text = "Kosten pro Tag (Durchschnitt)"
                    End If
                    Me.lblKostDurchSchnWaehr.Text = Optionen.StdWaehrung.Name
                End If

                'Gruppenbox definieren
                If Me.mnuMonat.Checked = True Then
                    ' The group box caption repeats the chosen period, so the period is visible
                    ' even when the title is cut off.
                    Me.grpUebersicht.Text = "Monatsübersicht"
                ElseIf Me.mnuJahr.Checked = True Then
                    Me.grpUebersicht.Text = "Jahresübersicht"
                Else
                    ' For a custom period the caption is cleared rather than left over from an
                    ' earlier monthly or yearly view.
                    Me.grpUebersicht.Text = ""
                End If
                '----------------------------------------------------------------------------------------------------
            Case "English"
                ' The English block follows the same branch structure as the German one and
                ' differs only in text, so any change to the conditions must be made in all three
                ' language blocks.
                If Me.mnuMonat.Checked = True Then
                    'Titel (Monat) ausgeben
                    Me.Text = "Evaluation..." & Erm_FzgName(Optionen.DefFzgID) & _
                      " (" & MonthName(Datum.Month) & " " & Datum.Year & ")"
                ElseIf Me.mnuJahr.Checked = True Then
                    'Titel (Jahr) ausgeben
                    Me.Text = "Evaluation..." & Erm_FzgName(Optionen.DefFzgID) & _
                        " (" & Datum.Year & ")"
                Else
                    ' As in the German block, the vehicle name alone forms the title when neither
                    ' monthly nor yearly is checked.
                    Me.Text = "Evaluation..." & Erm_FzgName(Optionen.DefFzgID)
                End If

                'Menübezeichnungen
                Me.mnuDatei.Text = "File"
                Me.mnuDrucken.Text = "Print"
                Me.mnuBeenden.Text = "Close"
                Me.mnuExtras.Text = "Tools"
                Me.mnuZeitraum.Text = "Period of time"
                Me.mnuMonat.Text = "Monthly overview"
                Me.mnuJahr.Text = "Yearly overview"
                Me.mnuBenutzerdef.Text = "User defined"
                Me.mnuAnsicht.Text = "View"
                Me.mnuKraftstVerbr.Text = "Fuel consumtion"
                Me.mnuGesamt.Text = "Overall view"
                Me.mnuVergleich.Text = "Vehicle comparison"
                Me.mnuOptionen.Text = "Options"

                ''Buttons
                Me.cmdDrucken.Text = "Print"
                Me.cmdOK.Text = "OK"
                If Me.mnuKraftstVerbr.Checked = True Then
                    ' The English fuel-view captions mirror the German ones line for line,
                    ' including the hyphenated labels that wrap inside the fixed-width labels.
                    Me.lblAuswertung.Text = "Fuel consumption"
                    Me.lblGesamtKost.Text = "Overall cost"
                    Me.lblGesamtKostWaehr.Text = Optionen.StdWaehrung.Name
                    Me.lblKostDurchSchn.Text = "Cost per Liter (average)"
                    Me.lblKostDurchSchnWaehr.Text = Optionen.StdWaehrung.Name
                    Me.lblDurchSchnVerbr.Text = "Average- consumption"
                    Me.lblMaxVerbr.Text = "Maximum- consumption"
                    Me.lblMinVerbr.Text = "Minimum- consumption"
                Else
                    Me.lblAuswertung.Text = "Overall view"
                    Me.lblGesamtKost.Text = "Overall cost"
                    Me.lblGesamtKostWaehr.Text = Optionen.StdWaehrung.Name
                    If Me.mnuMonat.Checked = True Then
                        lblKostDurchSchn.Text = "Cost per day (average)"
                    ElseIf Erm_Anzahl_Abgeschl_Monate(StartDatumGraf, EndDatumGraf) > MinMonatFuerDurchSchnitt Then
                        lblKostDurchSchn.Text = "Cost per month (average)"
                    Else
                        lblKostDurchSchn.Text = "Cost per day (average)"
                    End If
                    Me.lblKostDurchSchnWaehr.Text = Optionen.StdWaehrung.Name
                End If

                'Gruppenbox definieren
                If Me.mnuMonat.Checked = True Then
                    ' Group box captions for the English UI, chosen by the same period checks as
                    ' the title.
                    Me.grpUebersicht.Text = "Monthly overview"
                ElseIf Me.mnuJahr.Checked = True Then
                    Me.grpUebersicht.Text = "Yearly overview"
                Else
                    Me.grpUebersicht.Text = ""
                End If
                '-------------------------------------------------------------------------------------------------
            Case Else

                ' Reached for any value of Optionen.Sprache other than the two known names,
                ' including an empty setting.
                If Me.mnuMonat.Checked = True Then
                    'Titel (Monat) ausgeben
                    Me.Text = "Auswertung..." & Erm_FzgName(Optionen.DefFzgID) & _
                      " (" & MonthName(Datum.Month) & " " & Datum.Year & ")"
                ElseIf Me.mnuJahr.Checked = True Then
                    'Titel (Jahr) ausgeben
                    Me.Text = "Auswertung..." & Erm_FzgName(Optionen.DefFzgID) & _
                        " (" & Datum.Year & ")"
                Else
                    Me.Text = "Auswertung..." & Erm_FzgName(Optionen.DefFzgID)
                End If

                'Menübezeichnungen
                Me.mnuDatei.Text = "Datei"
                Me.mnuDrucken.Text = "Drucken"
                Me.mnuBeenden.Text = "Beenden"
                Me.mnuExtras.Text = "Extras"
                Me.mnuZeitraum.Text = "Zeitraum"
                Me.mnuMonat.Text = "Monatsübersicht"
                Me.mnuJahr.Text = "Jahresübersicht"
                Me.mnuBenutzerdef.Text = "Benutzerdefiniert"
                Me.mnuAnsicht.Text = "Ansicht"
                Me.mnuKraftstVerbr.Text = "Kraftstoffverbrauch"
                Me.mnuGesamt.Text = "Gesamtübersicht"
                Me.mnuVergleich.Text = "Fahrzeugvergleich"
                Me.mnuOptionen.Text = "Optionen"

                ''Buttons
                Me.cmdDrucken.Text = "Drucken"
                Me.cmdOK.Text = "OK"
                If Me.mnuKraftstVerbr.Checked = True Then
                    Me.lblAuswertung.Text = "Kraftstoffverbrauch"
                    Me.lblGesamtKost.Text = "Gesamtkosten"
                    Me.lblGesamtKostWaehr.Text = Optionen.StdWaehrung.Name
                    Me.lblKostDurchSchn.Text = "Kosten pro Liter (Durchschnitt)"
                    Me.lblKostDurchSchnWaehr.Text = Optionen.StdWaehrung.Name
                    Me.lblDurchSchnVerbr.Text = "Durchschnitts- verbrauch"
                    Me.lblMaxVerbr.Text = "Maximalverbrauch"
                    Me.lblMinVerbr.Text = "Minimalverbrauch"
                Else
                    Me.lblAuswertung.Text = "Gesamtübersicht"
                    Me.lblGesamtKost.Text = "Gesamtkosten"
                    Me.lblGesamtKostWaehr.Text = Optionen.StdWaehrung.Name
                    If Me.mnuMonat.Checked = True Then
                        lblKostDurchSchn.Text = "Kosten pro Tag (Durchschnitt)"
                    ElseIf Erm_Anzahl_Abgeschl_Monate(StartDatumGraf, EndDatumGraf) > MinMonatFuerDurchSchnitt Then
                        ' Same per-month rule as the other two blocks, so the label agrees with
                        ' the average computed in the overall view.
                        lblKostDurchSchn.Text = "Kosten pro Monat (Durchschnitt)"
                    Else
                        lblKostDurchSchn.Text = "Kosten pro Tag (Durchschnitt)"
                    End If
                    Me.lblKostDurchSchnWaehr.Text = Optionen.StdWaehrung.Name
                End If

                'Gruppenbox definieren
                If Me.mnuMonat.Checked = True Then
                    Me.grpUebersicht.Text = "Monatsübersicht"
                ElseIf Me.mnuJahr.Checked = True Then
                    Me.grpUebersicht.Text = "Jahresübersicht"
                Else
                    ' As in the other blocks, a user-defined period leaves the group box without a
                    ' caption.
                    Me.grpUebersicht.Text = ""
                End If
        End Select
    End Sub
#End Region
End Class
