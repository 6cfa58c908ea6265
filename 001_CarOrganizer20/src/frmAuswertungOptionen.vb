''' <summary>
''' Lets the user edit the chart colors and display switches for three evaluation views (fuel
''' consumption, overviews and vehicle comparison), working on a copy of the shared GrafikOptionen
''' values. Load copies each setting into a control. For a color, the BackColor of a label is the
''' pending value. Each color button opens the shared dlgColAusw seeded from its label and writes
''' back to that label only on OK. Only cmdOK_Click copies all control values back into
''' GrafikOptionen, so closing any other way discards the edits. Load also reads Fahrzeuge to show
''' up to four comparison rows, Optionen.Vollversion to lock the comparison settings, and
''' Optionen.Sprache for the captions.
''' </summary>
Public Class frmAuswertungOptionen

    ''' <summary>
    ''' These three parallel arrays map a comparison row index 0 to 3 to its name label, color label
    ''' and color button, so Load can address row i for vehicle Fahrzeuge(i); they are filled only
    ''' in Load and hold Nothing until then.
    ''' </summary>
    Dim LabelArrVergl(3) As Label     'Label-Arrays für Fahrzeugauswahl
    Dim LabelArrVerglWert(3) As Label
    Dim CmdArrVergl(3) As Button

    ''' <summary>
    ''' The arrays must be filled before both loops below index them, and every row is hidden before
    ''' the vehicle loop shows only the rows that exist.
    ''' </summary>
    Private Sub frmAuswertungOptionen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Sprache_Einstellen_AuswertungOptionen()     'Einstellen der Sprache

        ' Each color label's BackColor doubles as the stored value; cmdOK_Click reads these same
        ' labels back, so a label and its GrafikOptionen field must stay paired in both methods.
        lblHintergrFarbeKraftstWert.BackColor = GrafikOptionen.Farbe_Hintergrund_Kraftst     'Einstellen der Farben
        lblSaeulenFarbeKraftst.BackColor = GrafikOptionen.Farbe_Saeule_KraftstVerbr
        lblLinienFarbenKraftst_01.BackColor = GrafikOptionen.Farbe_Linie_KraftstKosten
        lblLinienFarbenKraftst_02.BackColor = GrafikOptionen.Farbe_Linie_Mittelwert
        chkWerteAnzKraftst.Checked = GrafikOptionen.Check_WerteAnzeigen_Kraftst

        lblHintergrFarbeGesamtWert.BackColor = GrafikOptionen.Farbe_Hintergrund_Gesamt
        lblDiagrFarben_01.BackColor = GrafikOptionen.Farbe_Saeule_Tanken
        lblDiagrFarben_02.BackColor = GrafikOptionen.Farbe_Saeule_Service
        lblDiagrFarben_03.BackColor = GrafikOptionen.Farbe_Saeule_FixeKosten
        lblDiagrFarben_04.BackColor = GrafikOptionen.Farbe_Saeule_Sonstiges

        ' Saeulendiagramm False selects the pie chart and True the column chart; both buttons are
        ' set explicitly so the designer default does not decide the initial state.
        If GrafikOptionen.Saeulendiagramm = False Then       'Rad-Buttons
            rdbTorte.Checked = True
            rdbSaeule.Checked = False
        Else
            rdbTorte.Checked = False
            rdbSaeule.Checked = True
        End If
        chkWerteAnzGesamt.Checked = GrafikOptionen.Check_WerteAnzeigen_Gesamt

        lblHintergrFarbeVergleichWert.BackColor = GrafikOptionen.Farbe_Hintergrund_Vergleich
        lblVerglFzg1Wert.BackColor = GrafikOptionen.Farbe_VerglFzg_1
        lblVerglFzg2Wert.BackColor = GrafikOptionen.Farbe_VerglFzg_2
        lblVerglFzg3Wert.BackColor = GrafikOptionen.Farbe_VerglFzg_3
        lblVerglFzg4Wert.BackColor = GrafikOptionen.Farbe_VerglFzg_4

        ' Row i here corresponds to Farbe_VerglFzg_(i+1) and to the vehicle at index i of
        ' Fahrzeuge.
        LabelArrVergl(0) = lblVergleichFzg1     'Alle nicht-verfügbaren ausblenden
        LabelArrVergl(1) = lblVergleichFzg2
        LabelArrVergl(2) = lblVergleichFzg3
        LabelArrVergl(3) = lblVergleichFzg4
        LabelArrVerglWert(0) = lblVerglFzg1Wert
        LabelArrVerglWert(1) = lblVerglFzg2Wert
        LabelArrVerglWert(2) = lblVerglFzg3Wert
        LabelArrVerglWert(3) = lblVerglFzg4Wert
        CmdArrVergl(0) = cmdVergleichFzg1
        CmdArrVergl(1) = cmdVergleichFzg2
        CmdArrVergl(2) = cmdVergleichFzg3
        CmdArrVergl(3) = cmdVergleichFzg4

        ' Hiding all four rows first means rows without a vehicle stay hidden; with two vehicles,
        ' rows 0 and 1 are shown again below while rows 2 and 3 remain invisible.
        For i As Integer = 0 To 3
            LabelArrVergl(i).Visible = False
            LabelArrVerglWert(i).Visible = False
            CmdArrVergl(i).Visible = False
        Next

        chkVergleichWerteAnz.Checked = GrafikOptionen.Check_Vergl_WerteAnz      'Check-Boxen

        chkVergleichKompAuft.Checked = GrafikOptionen.Check_Vergl_GesamtkostAuft

        ' The hint about the four-row limit starts hidden and is shown only when a fifth vehicle
        ' is reached in the loop below.
        lblVergleichHinweis.Visible = False
        ' If Fahrzeuge is Nothing, no row becomes visible. Otherwise the loop stops at i = 4
        ' before indexing the arrays, so only indexes 0 to 3 are touched. With six vehicles
        ' (UBound 5), rows 0 to 3 receive the first four names, then i = 4 shows the hint and
        ' exits.
        If Not (IsNothing(Fahrzeuge)) Then                                    'Vergleichs-Array aufbauen
            For i As Integer = 0 To UBound(Fahrzeuge)
                If i > 3 Then
                    lblVergleichHinweis.Visible = True
                    Exit For
                End If
                LabelArrVergl(i).Text = Fahrzeuge(i).Name
                LabelArrVergl(i).Visible = True
                LabelArrVerglWert(i).Visible = True
                CmdArrVergl(i).Visible = True
            Next
        End If

        ' Without the full version, the comparison background color, the vehicle group and both
        ' comparison check boxes are disabled but still show the loaded values; cmdOK_Click writes
        ' them back unchanged because the user cannot alter them.
        If Optionen.Vollversion = False Then                                        'Nicht-Vollversion
            lblHintergrFarbeVergleich.Enabled = False
            lblHintergrFarbeVergleichWert.Enabled = False
            cmdHintergrFarbeVergleich.Enabled = False
            grpVergleichFahrzeuge.Enabled = False
            chkVergleichWerteAnz.Enabled = False
            chkVergleichKompAuft.Enabled = False
        Else
            lblHintergrFarbeVergleich.Enabled = True
            lblHintergrFarbeVergleichWert.Enabled = True
            cmdHintergrFarbeVergleich.Enabled = True
            grpVergleichFahrzeuge.Enabled = True
            chkVergleichWerteAnz.Enabled = True
            chkVergleichKompAuft.Enabled = True
        End If

    End Sub

    Private Sub cmdHintergrFarbeKraftst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHintergrFarbeKraftst.Click

        ' Every color handler follows this pattern: seed the shared dialog with the label's
        ' current color so it opens on the present choice, and overwrite the label only on OK, so
        ' Cancel leaves the pending value as it was.
        dlgColAusw.Color = lblHintergrFarbeKraftstWert.BackColor        'Farbe für Hintergrundfarbe Kraftstoffverbrauch wählen
        If dlgColAusw.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblHintergrFarbeKraftstWert.BackColor = dlgColAusw.Color
        End If

    End Sub

    Private Sub cmdSaeuleKraftst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaeuleKraftst.Click

        dlgColAusw.Color = lblSaeulenFarbeKraftst.BackColor        'Farbe für Säule Kraftstoffverbrauch wählen
        If dlgColAusw.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblSaeulenFarbeKraftst.BackColor = dlgColAusw.Color
        End If

    End Sub

    ''' <summary>
    ''' Button _01 edits the color stored as Farbe_Linie_KraftstKosten.
    ''' </summary>
    Private Sub cmdLinienFarben_01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLinienFarben_01.Click

        dlgColAusw.Color = lblLinienFarbenKraftst_01.BackColor        'Farbe für Linie Kraftstoffkosten wählen
        If dlgColAusw.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblLinienFarbenKraftst_01.BackColor = dlgColAusw.Color
        End If

    End Sub

    ''' <summary>
    ''' Button _02 edits the color stored as Farbe_Linie_Mittelwert.
    ''' </summary>
    Private Sub cmdLinienFarben_02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLinienFarben_02.Click

        dlgColAusw.Color = lblLinienFarbenKraftst_02.BackColor        'Farbe für Linie Mittelwert Kraftstoffkosten wählen
        If dlgColAusw.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblLinienFarbenKraftst_02.BackColor = dlgColAusw.Color
        End If

    End Sub

    Private Sub cmdHintergrFarbeGesamt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHintergrFarbeGesamt.Click

        dlgColAusw.Color = lblHintergrFarbeGesamtWert.BackColor        'Farbe für Hintergrundfarbe Gesamt wählen
        If dlgColAusw.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblHintergrFarbeGesamtWert.BackColor = dlgColAusw.Color
        End If

    End Sub

    ''' <summary>
    ''' The four _01 to _04 buttons map in order to Farbe_Saeule_Tanken, _Service, _FixeKosten and
    ''' _Sonstiges in cmdOK_Click.
    ''' </summary>
    Private Sub cmdDiagrFarben_01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDiagrFarben_01.Click

        dlgColAusw.Color = lblDiagrFarben_01.BackColor        'Farbe für Tanken wählen
        If dlgColAusw.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblDiagrFarben_01.BackColor = dlgColAusw.Color
        End If

    End Sub

    Private Sub cmdDiagrFarben_02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDiagrFarben_02.Click

        dlgColAusw.Color = lblDiagrFarben_02.BackColor        'Farbe für Service wählen
        If dlgColAusw.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblDiagrFarben_02.BackColor = dlgColAusw.Color
        End If

    End Sub

    Private Sub cmdDiagrFarben_03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDiagrFarben_03.Click

        dlgColAusw.Color = lblDiagrFarben_03.BackColor        'Farbe für Fixe Kosten wählen
        If dlgColAusw.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblDiagrFarben_03.BackColor = dlgColAusw.Color
        End If

    End Sub

    Private Sub cmdDiagrFarben_04_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDiagrFarben_04.Click

        dlgColAusw.Color = lblDiagrFarben_04.BackColor        'Farbe für Sonstiges wählen
        If dlgColAusw.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblDiagrFarben_04.BackColor = dlgColAusw.Color
        End If

    End Sub

    Private Sub cmdHintergrFarbeVergleich_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHintergrFarbeVergleich.Click

        dlgColAusw.Color = lblHintergrFarbeVergleichWert.BackColor        'Farbe für Hintergrundfarbe Vergleich wählen
        If dlgColAusw.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblHintergrFarbeVergleichWert.BackColor = dlgColAusw.Color
        End If

    End Sub

    ''' <summary>
    ''' Row 1 belongs to the first vehicle in Fahrzeuge and is stored as Farbe_VerglFzg_1; the
    ''' buttons for rows 2 to 4 follow the same offset.
    ''' </summary>
    Private Sub cmdVergleichFzg1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVergleichFzg1.Click

        dlgColAusw.Color = lblVerglFzg1Wert.BackColor        'Farbe für Vergleich Fahrzeug 1 wählen
        If dlgColAusw.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblVerglFzg1Wert.BackColor = dlgColAusw.Color
        End If

    End Sub

    Private Sub cmdVergleichFzg2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVergleichFzg2.Click

        dlgColAusw.Color = lblVerglFzg2Wert.BackColor        'Farbe für Vergleich Fahrzeug 2 wählen
        If dlgColAusw.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblVerglFzg2Wert.BackColor = dlgColAusw.Color
        End If

    End Sub

    Private Sub cmdVergleichFzg3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVergleichFzg3.Click

        dlgColAusw.Color = lblVerglFzg3Wert.BackColor        'Farbe für Vergleich Fahrzeug 3 wählen
        If dlgColAusw.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblVerglFzg3Wert.BackColor = dlgColAusw.Color
        End If

    End Sub

    Private Sub cmdVergleichFzg4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVergleichFzg4.Click

        dlgColAusw.Color = lblVerglFzg4Wert.BackColor        'Farbe für Vergleich Fahrzeug 4 wählen
        If dlgColAusw.ShowDialog = Windows.Forms.DialogResult.OK Then
            lblVerglFzg4Wert.BackColor = dlgColAusw.Color
        End If

    End Sub

    ''' <summary>
    ''' Closing here skips every write to GrafikOptionen, so colors picked in the labels are lost
    ''' and the next Load starts again from the stored values.
    ''' </summary>
    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' The assignments are independent of each other, so their order does not matter; this is the
    ''' only place where the form changes GrafikOptionen.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        GrafikOptionen.Farbe_Hintergrund_Kraftst = lblHintergrFarbeKraftstWert.BackColor        'Farben übergeben
        GrafikOptionen.Farbe_Saeule_KraftstVerbr = lblSaeulenFarbeKraftst.BackColor
        GrafikOptionen.Farbe_Linie_KraftstKosten = lblLinienFarbenKraftst_01.BackColor
        GrafikOptionen.Farbe_Linie_Mittelwert = lblLinienFarbenKraftst_02.BackColor
        GrafikOptionen.Check_WerteAnzeigen_Kraftst = chkWerteAnzKraftst.Checked

        GrafikOptionen.Farbe_Hintergrund_Gesamt = lblHintergrFarbeGesamtWert.BackColor
        GrafikOptionen.Farbe_Saeule_Tanken = lblDiagrFarben_01.BackColor
        GrafikOptionen.Farbe_Saeule_Service = lblDiagrFarben_02.BackColor
        GrafikOptionen.Farbe_Saeule_FixeKosten = lblDiagrFarben_03.BackColor
        GrafikOptionen.Farbe_Saeule_Sonstiges = lblDiagrFarben_04.BackColor

        ' This is the inverse of the mapping in Load: only a checked pie button yields False, and
        ' any other state, including neither button checked, stores True.
        If rdbTorte.Checked = True Then
            GrafikOptionen.Saeulendiagramm = False
        Else
            GrafikOptionen.Saeulendiagramm = True
        End If
        GrafikOptionen.Check_WerteAnzeigen_Gesamt = chkWerteAnzGesamt.Checked

        ' All four vehicle colors are written even when rows are hidden; hidden labels still hold
        ' the values loaded in Load, so those entries are stored unchanged.
        GrafikOptionen.Farbe_Hintergrund_Vergleich = lblHintergrFarbeVergleichWert.BackColor
        GrafikOptionen.Farbe_VerglFzg_1 = lblVerglFzg1Wert.BackColor
        GrafikOptionen.Farbe_VerglFzg_2 = lblVerglFzg2Wert.BackColor
        GrafikOptionen.Farbe_VerglFzg_3 = lblVerglFzg3Wert.BackColor
        GrafikOptionen.Farbe_VerglFzg_4 = lblVerglFzg4Wert.BackColor
        GrafikOptionen.Check_Vergl_WerteAnz = chkVergleichWerteAnz.Checked
        GrafikOptionen.Check_Vergl_GesamtkostAuft = chkVergleichKompAuft.Checked

        ' The form closes only after every value has been assigned.
        Me.Close()

    End Sub

    ''' <summary>
    ''' Selects captions by the exact string in Optionen.Sprache. Only "Deutsch" and "English" have
    ''' their own branches; any other value, Nothing included, reaches Case Else, which sets the
    ''' same German texts, so German is the default.
    ''' </summary>
    Private Sub Sprache_Einstellen_AuswertungOptionen()           'Textboxen gemäß Programmsprache einstellen

        Select Case Optionen.Sprache
            Case "Deutsch"
                Me.Text = "Optionen"
                Me.tabKraftst.Text = "Kraftstoffverbrauch"
                Me.lblHintergrFarbeKraftst.Text = "Hintergrundfarbe"
                Me.lblFarbenKraftst.Text = "Farben"
                Me.lblVerbrauch.Text = "Verbrauch"
                Me.lblKraftstKost.Text = "Kraftstoffkosten"
                Me.lblMittelwert.Text = "Mittelwert"
                Me.chkWerteAnzKraftst.Text = "Werte anzeigen"

                Me.tabGesamt.Text = "Übersichten"
                Me.lblHintergrFarbeGesamt.Text = "Hintergrundfarbe"
                Me.lblDiagrFarben.Text = "Diagrammfarben"
                Me.lblTanken.Text = "Tanken"
                Me.lblService.Text = "Service"
                Me.lblFixeKosten.Text = "Fixe Kosten"
                Me.lblSonstiges.Text = "Sonstiges"
                Me.grpDarst.Text = "Darstellung"
                Me.rdbTorte.Text = "Tortendiagramm"
                Me.rdbSaeule.Text = "Säulendiagramm"
                Me.chkWerteAnzGesamt.Text = "Werte anzeigen"

                Me.tabVergleich.Text = "Vergleich"
                Me.lblHintergrFarbeVergleich.Text = "Hintergrundfarbe"
                Me.grpVergleichFahrzeuge.Text = "Fahrzeuge"
                ' This text describes the cutoff in Load, where only the first four vehicles get a
                ' row.
                Me.lblVergleichHinweis.Text = "Nur für die ersten 4 Fahrzeuge können die Farben gespeichert werden. Danach beginn" & _
            "t die Farbreihe automatisch von vorn."

                Me.chkVergleichWerteAnz.Text = "Werte anzeigen"
                Me.chkVergleichKompAuft.Text = "Gesamtkosten in Komponenten aufteilen"

            ' This branch must set the same controls as the German branches; a control left out
            ' keeps the text from the previous language or from the designer.
            Case "English"
                Me.Text = "Options"
                Me.tabKraftst.Text = "Fuel consumption"
                Me.lblHintergrFarbeKraftst.Text = "Backgroundcolor"
                Me.lblFarbenKraftst.Text = "Colors"
                Me.lblVerbrauch.Text = "Consumption"
                Me.lblKraftstKost.Text = "Fuel costs"
                Me.lblMittelwert.Text = "Average"
                Me.chkWerteAnzKraftst.Text = "Show values"

                Me.tabGesamt.Text = "Overview"
                Me.lblHintergrFarbeGesamt.Text = "Backgroundcolor"
                Me.lblDiagrFarben.Text = "Chart colors"
                Me.lblTanken.Text = "Fuel"
                Me.lblService.Text = "Service"
                Me.lblFixeKosten.Text = "Fix costs"
                Me.lblSonstiges.Text = "Miscellaneous"
                Me.grpDarst.Text = "Chart typ"
                Me.rdbTorte.Text = "Pie chart"
                Me.rdbSaeule.Text = "Column chart"
                Me.chkWerteAnzGesamt.Text = "Show values"

                Me.tabVergleich.Text = "Comparison"
                Me.lblHintergrFarbeVergleich.Text = "Backgroundcolor"
                Me.grpVergleichFahrzeuge.Text = "Vehicles"
                Me.lblVergleichHinweis.Text = "Only the colors for the first four vehicles can be saved. Beyond that, the 'color-row' will start from the beginning."

                Me.chkVergleichWerteAnz.Text = "Show values"
                Me.chkVergleichKompAuft.Text = "Split overall costs in components"

            ' This branch repeats the Deutsch captions exactly, so a new control needs its text
            ' added here as well as in the other two branches.
            Case Else
                Me.Text = "Optionen"
                Me.tabKraftst.Text = "Kraftstoffverbrauch"
                Me.lblHintergrFarbeKraftst.Text = "Hintergrundfarbe"
                Me.lblFarbenKraftst.Text = "Farben"
                Me.lblVerbrauch.Text = "Verbrauch"
                Me.lblKraftstKost.Text = "Kraftstoffkosten"
                Me.lblMittelwert.Text = "Mittelwert"
                Me.chkWerteAnzKraftst.Text = "Werte anzeigen"

                Me.tabGesamt.Text = "Übersichten"
                Me.lblHintergrFarbeGesamt.Text = "Hintergrundfarbe"
                Me.lblDiagrFarben.Text = "Diagrammfarben"
                Me.lblTanken.Text = "Tanken"
                Me.lblService.Text = "Service"
                Me.lblFixeKosten.Text = "Fixe Kosten"
                Me.lblSonstiges.Text = "Sonstiges"
                Me.grpDarst.Text = "Darstellung"
                Me.rdbTorte.Text = "Tortendiagramm"
                Me.rdbSaeule.Text = "Säulendiagramm"
                Me.chkWerteAnzGesamt.Text = "Werte anzeigen"

                Me.tabVergleich.Text = "Vergleich"
                Me.lblHintergrFarbeVergleich.Text = "Hintergrundfarbe"
                Me.grpVergleichFahrzeuge.Text = "Fahrzeuge"
                Me.lblVergleichHinweis.Text = "Nur für die ersten 4 Fahrzeuge können die Farben gespeichert werden. Danach beginn" & _
            "t die Farbreihe automatisch von vorn."

                Me.chkVergleichWerteAnz.Text = "Werte anzeigen"
                Me.chkVergleichKompAuft.Text = "Gesamtkosten in Komponenten aufteilen"

        End Select

    End Sub

End Class
