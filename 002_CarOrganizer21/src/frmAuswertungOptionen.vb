''' <summary>
''' An options dialog for the evaluation charts, with three tabs: fuel consumption and mileage,
''' overall overview, and vehicle comparison. On load it copies the shared GrafikOptionen values
''' into the form: colors go into label background colors, flags into checkboxes and radio buttons.
''' Each color button opens the shared dlgColAusw dialog, pre-set to its label's color, and writes
''' the choice back into that label only on OK. The labels therefore hold the pending choices until
''' cmdOK copies every value back into GrafikOptionen, while cmdAbbrechen closes without saving. The
''' comparison tab shows one row per vehicle in Fahrzeuge, up to four, and its controls are locked
''' unless Optionen.Vollversion is True.
''' </summary>
Public Class frmAuswertungOptionen
    'Es werden mal alle Objekte der drei tabs erstellt
    Private LabelArrVergl(3) As Label
    ''' <summary>
    ''' Color swatch labels of the four comparison rows, indexed 0 to 3 like the name labels; a VB
    ''' array declared with (3) has four elements.
    ''' </summary>
    Private LabelArrVerglWert(3) As Label
    ''' <summary>
    ''' Color buttons of the four comparison rows, filled and hidden together with the two label
    ''' arrays so that one index addresses one whole row.
    ''' </summary>
    Private CmdArrVergl(3) As Button

    ''' <summary>
    ''' Captions are set first, then stored values are copied in, then row visibility and edition
    ''' locks are applied; the comparison arrays must be filled before the loops below index them.
    ''' </summary>
    Private Sub frmAuswertungOptionen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Sprache einstellen:
        Sprache_Einstellen_AuswertungOptionen()

        'Die Optionen, welche vom Datei-In/Outputmodul eingelesen wurden, müssen jetzt übernommen werden:

        'Kraftstoffkosten / Fahrstrecken - Tab:
        lblHintergrFarbeKraftstWert.BackColor = GrafikOptionen.Farbe_Hintergrund_Kraftst
        ' A label's BackColor is the only place a chosen color is kept until OK, so each mapping
        ' here must match the reverse assignment in cmdOK_Click.
        lblSaeulenFarbeKraftst.BackColor = GrafikOptionen.Farbe_Saeule_KraftstVerbr
        lblLinienFarbenKraftst_01.BackColor = GrafikOptionen.Farbe_Linie_KraftstKosten
        lblLinienFarbenKraftst_02.BackColor = GrafikOptionen.Farbe_Linie_Mittelwert
        ' The third "line" label holds the mileage column color, Farbe_Saeule_Fahrstrecke;
        ' cmdOK_Click reads it back into the same field.
        lblLinienFarbenKraftst_03.BackColor = GrafikOptionen.Farbe_Saeule_Fahrstrecke
        chkWerteAnzKraftst.Checked = GrafikOptionen.Check_WerteAnzeigen_Kraftst

        'Gesamtübersicht - Tab:
        lblHintergrFarbeGesamtWert.BackColor = GrafikOptionen.Farbe_Hintergrund_Gesamt
        lblDiagrFarben_01.BackColor = GrafikOptionen.Farbe_Saeule_Tanken
        lblDiagrFarben_02.BackColor = GrafikOptionen.Farbe_Saeule_Service
        lblDiagrFarben_03.BackColor = GrafikOptionen.Farbe_Saeule_FixeKosten
        lblDiagrFarben_04.BackColor = GrafikOptionen.Farbe_Saeule_Sonstiges
        ' Both radio buttons are set explicitly: False in Saeulendiagramm selects the pie chart
        ' and True selects the column chart.
        If GrafikOptionen.Saeulendiagramm = False Then
            rdbTorte.Checked = True
            rdbSaeule.Checked = False
        Else
            rdbTorte.Checked = False
            rdbSaeule.Checked = True
        End If
        chkWerteAnzGesamt.Checked = GrafikOptionen.Check_WerteAnzeigen_Gesamt

        'Vergleich - Tab:
        lblHintergrFarbeVergleichWert.BackColor = GrafikOptionen.Farbe_Hintergrund_Vergleich
        ' All four vehicle colors are loaded even if fewer rows become visible, so hidden slots
        ' keep their stored colors and are written back unchanged on OK.
        lblVerglFzg1Wert.BackColor = GrafikOptionen.Farbe_VerglFzg_1
        lblVerglFzg2Wert.BackColor = GrafikOptionen.Farbe_VerglFzg_2
        lblVerglFzg3Wert.BackColor = GrafikOptionen.Farbe_VerglFzg_3
        lblVerglFzg4Wert.BackColor = GrafikOptionen.Farbe_VerglFzg_4

        ' The arrays are filled at load time, when the designer controls exist, so that the loops
        ' below can handle rows by index.
        LabelArrVergl(0) = lblVergleichFzg1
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

        ' All four rows start hidden; only rows that get a vehicle name are shown again below, so
        ' unused slots never appear.
        For I = 0 To 3
            LabelArrVergl(I).Visible = False
            LabelArrVerglWert(I).Visible = False
            CmdArrVergl(I).Visible = False
        Next

        chkVergleichWerteAnz.Checked = GrafikOptionen.Check_Vergl_WerteAnz
        chkVergleichKompAuft.Checked = GrafikOptionen.Check_Vergl_GesamtkostAuft

        lblVergleichHinweis.Visible = False
        'Sind unter Umständen überhaupt keine Autos eingetragen, muss man noch nach IsNothing fragen, sonst gibt es einen Fehler
        If IsNothing(Fahrzeuge) = False Then
            ' Example: with six vehicles UBound is 5; X = 0 to 3 fill the four rows, and X = 4
            ' shows the hint and leaves the loop before indexing past the four-element arrays.
            ' With two vehicles only rows 0 and 1 become visible.
            For X = 0 To UBound(Fahrzeuge)
                If X > 3 Then
                    lblVergleichHinweis.Visible = True
                    Exit For
                End If
                LabelArrVergl(X).Text = Fahrzeuge(X).Name
                LabelArrVergl(X).Visible = True
                LabelArrVerglWert(X).Visible = True
                CmdArrVergl(X).Visible = True
            Next
        End If

        ' Outside the full version every comparison control is disabled; their loaded values still
        ' go back to GrafikOptionen on OK, unchanged because the user cannot edit them.
        If Optionen.Vollversion = False Then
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
        'Bei deisem und allen weiteren Farbbuttons wird der Windows-Farbdialog aufgerufen 
        dlgColAusw.Color = lblHintergrFarbeKraftstWert.BackColor
        ' The dialog was pre-set to the current color, so only an OK result changes the label; on
        ' cancel the pending color stays as it was. Every color button below follows the same
        ' pattern.
        If dlgColAusw.ShowDialog() = DialogResult.OK Then
            lblHintergrFarbeKraftstWert.BackColor = dlgColAusw.Color
        End If
    End Sub

    Private Sub cmdSaeuleKraftst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaeuleKraftst.Click
        ' Column color for fuel consumption, saved to Farbe_Saeule_KraftstVerbr on OK.
        dlgColAusw.Color = lblSaeulenFarbeKraftst.BackColor
        If dlgColAusw.ShowDialog() = DialogResult.OK Then
            lblSaeulenFarbeKraftst.BackColor = dlgColAusw.Color
        End If
    End Sub

    Private Sub cmdLinienFarben_01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLinienFarben_01.Click
        ' Fuel cost line color, saved to Farbe_Linie_KraftstKosten on OK.
        dlgColAusw.Color = lblLinienFarbenKraftst_01.BackColor
        If dlgColAusw.ShowDialog() = DialogResult.OK Then
            lblLinienFarbenKraftst_01.BackColor = dlgColAusw.Color
        End If
    End Sub

    Private Sub cmdLinienFarben_02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLinienFarben_02.Click
        ' Average line color, saved to Farbe_Linie_Mittelwert on OK.
        dlgColAusw.Color = lblLinienFarbenKraftst_02.BackColor
        If dlgColAusw.ShowDialog() = DialogResult.OK Then
            lblLinienFarbenKraftst_02.BackColor = dlgColAusw.Color
        End If
    End Sub

    Private Sub cmdLinienFarben_03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLinienFarben_03.Click
        ' Mileage column color; its label is named like a line color but maps to
        ' Farbe_Saeule_Fahrstrecke.
        dlgColAusw.Color = lblLinienFarbenKraftst_03.BackColor
        If dlgColAusw.ShowDialog() = DialogResult.OK Then
            lblLinienFarbenKraftst_03.BackColor = dlgColAusw.Color
        End If
    End Sub

    Private Sub cmdHintergrFarbeGesamt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHintergrFarbeGesamt.Click
        ' Background color of the overview chart, saved to Farbe_Hintergrund_Gesamt on OK.
        dlgColAusw.Color = lblHintergrFarbeGesamtWert.BackColor
        If dlgColAusw.ShowDialog() = DialogResult.OK Then
            lblHintergrFarbeGesamtWert.BackColor = dlgColAusw.Color
        End If
    End Sub

    Private Sub cmdDiagrFarben_01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDiagrFarben_01.Click
        ' Refuelling share color, saved to Farbe_Saeule_Tanken, and used whether pie or column
        ' chart is chosen.
        dlgColAusw.Color = lblDiagrFarben_01.BackColor
        If dlgColAusw.ShowDialog() = DialogResult.OK Then
            lblDiagrFarben_01.BackColor = dlgColAusw.Color
        End If
    End Sub

    Private Sub cmdDiagrFarben_02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDiagrFarben_02.Click
        ' Service share color, saved to Farbe_Saeule_Service on OK.
        dlgColAusw.Color = lblDiagrFarben_02.BackColor
        If dlgColAusw.ShowDialog() = DialogResult.OK Then
            lblDiagrFarben_02.BackColor = dlgColAusw.Color
        End If
    End Sub

    Private Sub cmdDiagrFarben_03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDiagrFarben_03.Click
        ' Fixed cost share color, saved to Farbe_Saeule_FixeKosten on OK.
        dlgColAusw.Color = lblDiagrFarben_03.BackColor
        If dlgColAusw.ShowDialog() = DialogResult.OK Then
            lblDiagrFarben_03.BackColor = dlgColAusw.Color
        End If
    End Sub

    Private Sub cmdDiagrFarben_04_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDiagrFarben_04.Click
        ' Miscellaneous share color, saved to Farbe_Saeule_Sonstiges on OK.
        dlgColAusw.Color = lblDiagrFarben_04.BackColor
        If dlgColAusw.ShowDialog() = DialogResult.OK Then
            lblDiagrFarben_04.BackColor = dlgColAusw.Color
        End If
    End Sub

    Private Sub cmdHintergrFarbeVergleich_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHintergrFarbeVergleich.Click
        ' Comparison background color; this button is disabled outside the full version, so the
        ' handler only runs in it.
        dlgColAusw.Color = lblHintergrFarbeVergleichWert.BackColor
        If dlgColAusw.ShowDialog() = DialogResult.OK Then
            lblHintergrFarbeVergleichWert.BackColor = dlgColAusw.Color
        End If
    End Sub

    Private Sub cmdVergleichFzg1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVergleichFzg1.Click
        ' Vehicle buttons are bound to fixed slots, not to vehicle identities: slot 1 is whichever
        ' vehicle is at index 0 of Fahrzeuge.
        dlgColAusw.Color = lblVerglFzg1Wert.BackColor
        If dlgColAusw.ShowDialog() = DialogResult.OK Then
            lblVerglFzg1Wert.BackColor = dlgColAusw.Color
        End If
    End Sub

    Private Sub cmdVergleichFzg2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVergleichFzg2.Click
        ' Slot 2 color, for the vehicle at index 1, saved to Farbe_VerglFzg_2 on OK.
        dlgColAusw.Color = lblVerglFzg2Wert.BackColor
        If dlgColAusw.ShowDialog() = DialogResult.OK Then
            lblVerglFzg2Wert.BackColor = dlgColAusw.Color
        End If
    End Sub

    Private Sub cmdVergleichFzg3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVergleichFzg3.Click
        ' Slot 3 color, for the vehicle at index 2, saved to Farbe_VerglFzg_3 on OK.
        dlgColAusw.Color = lblVerglFzg3Wert.BackColor
        If dlgColAusw.ShowDialog() = DialogResult.OK Then
            lblVerglFzg3Wert.BackColor = dlgColAusw.Color
        End If
    End Sub

    Private Sub cmdVergleichFzg4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVergleichFzg4.Click
        ' Slot 4 color, for the vehicle at index 3; vehicles beyond the fourth have no button
        ' here.
        dlgColAusw.Color = lblVerglFzg4Wert.BackColor
        If dlgColAusw.ShowDialog() = DialogResult.OK Then
            lblVerglFzg4Wert.BackColor = dlgColAusw.Color
        End If
    End Sub

    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        ' Nothing is copied to GrafikOptionen, so every color or checkbox change made in this
        ' session is dropped, and the next load shows the stored values again.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Reverses the Load mapping field by field, so GrafikOptionen afterwards holds exactly what
    ''' the controls show.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        'In einer Variable mussen alle gemachten Einstellungen der Optionen gespeichert werden, um sie später bei der, vor dem 
        'Programmende stattfindenden Dateiausgabe, verfügbar zu haben.

        'Kraftstoffkosten / Fahrstrecken - Tab:
        GrafikOptionen.Farbe_Hintergrund_Kraftst = lblHintergrFarbeKraftstWert.BackColor
        ' Each label color must be read back into the same field it was loaded from, or colors
        ' would swap between chart elements.
        GrafikOptionen.Farbe_Saeule_KraftstVerbr = lblSaeulenFarbeKraftst.BackColor
        GrafikOptionen.Farbe_Linie_KraftstKosten = lblLinienFarbenKraftst_01.BackColor
        GrafikOptionen.Farbe_Linie_Mittelwert = lblLinienFarbenKraftst_02.BackColor
        GrafikOptionen.Farbe_Saeule_Fahrstrecke = lblLinienFarbenKraftst_03.BackColor
        GrafikOptionen.Check_WerteAnzeigen_Kraftst = chkWerteAnzKraftst.Checked

        'Gesamtübersicht - Tab:
        GrafikOptionen.Farbe_Hintergrund_Gesamt = lblHintergrFarbeGesamtWert.BackColor
        GrafikOptionen.Farbe_Saeule_Tanken = lblDiagrFarben_01.BackColor
        GrafikOptionen.Farbe_Saeule_Service = lblDiagrFarben_02.BackColor
        GrafikOptionen.Farbe_Saeule_FixeKosten = lblDiagrFarben_03.BackColor
        GrafikOptionen.Farbe_Saeule_Sonstiges = lblDiagrFarben_04.BackColor
        ' Only the pie radio button is tested; any other state, including the column button being
        ' checked, stores True.
        If rdbTorte.Checked = True Then
            GrafikOptionen.Saeulendiagramm = False
        Else
            GrafikOptionen.Saeulendiagramm = True
        End If
        GrafikOptionen.Check_WerteAnzeigen_Gesamt = chkWerteAnzGesamt.Checked

        'Vergleich - Tab:
        GrafikOptionen.Farbe_Hintergrund_Vergleich = lblHintergrFarbeVergleichWert.BackColor
        ' All four slot colors are stored whether or not their rows were visible, so hidden slots
        ' keep their loaded colors.
        GrafikOptionen.Farbe_VerglFzg_1 = lblVerglFzg1Wert.BackColor
        GrafikOptionen.Farbe_VerglFzg_2 = lblVerglFzg2Wert.BackColor
        GrafikOptionen.Farbe_VerglFzg_3 = lblVerglFzg3Wert.BackColor
        GrafikOptionen.Farbe_VerglFzg_4 = lblVerglFzg4Wert.BackColor
        ' In the restricted edition these checkboxes are disabled, so their loaded values pass
        ' through unchanged.
        GrafikOptionen.Check_Vergl_WerteAnz = chkVergleichWerteAnz.Checked
        GrafikOptionen.Check_Vergl_GesamtkostAuft = chkVergleichKompAuft.Checked

        ' The form closes only after all values are stored, so callers reading GrafikOptionen
        ' after the dialog see the new settings.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets every caption on the form from Optionen.Sprache; Load calls it before filling values,
    ''' and only Text properties change here.
    ''' </summary>
    Private Sub Sprache_Einstellen_AuswertungOptionen()
        'Wenn die Sprache eingestellt wurde, müssen natürlich alle Texte übersetzt werden

        Select Case Optionen.Sprache
            ' Only the exact strings "Deutsch" and "English" select a branch; any other value
            ' reaches Case Else.
            Case "Deutsch"
                Me.Text = "Optionen"
                Me.tabKraftst.Text = "Kraftstoffverbrauch/Fahrstrecke"
                Me.lblHintergrFarbeKraftst.Text = "Hintergrundfarbe"
                Me.lblFarbenKraftst.Text = "Farben"
                Me.lblVerbrauch.Text = "Verbrauch"
                Me.lblKraftstKost.Text = "Kraftstoffkosten"
                Me.lblMittelwert.Text = "Mittelwert"
                Me.lblFahrstrecke.Text = "Fahrstrecke"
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
                ' Shown only when Load finds more than four vehicles; it explains that only four
                ' colors are saved.
                Me.lblVergleichHinweis.Text = "Nur für die ersten 4 Fahrzeuge können die Farben gespeichert werden. Danach beginnt die Farbreihe automatisch von vorn."
                Me.chkVergleichWerteAnz.Text = "Werte anzeigen"
                Me.chkVergleichKompAuft.Text = "Gesamtkosten in Komponenten aufteilen"
            ' The English branch sets the same controls as the German one, so a caption added to
            ' one branch must also be added to the other two.
            Case "English"
                Me.Text = "Options"
                Me.tabKraftst.Text = "Fuel consumption/Mileage"
                Me.lblHintergrFarbeKraftst.Text = "Backgroundcolor"
                Me.lblFarbenKraftst.Text = "Colors"
                Me.lblVerbrauch.Text = "Consumption"
                Me.lblKraftstKost.Text = "Fuel costs"
                Me.lblMittelwert.Text = "Average"
                Me.lblFahrstrecke.Text = "Mileage"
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
            Case Else ' Als Standartsprache wird eben Deutsch verwendet
                ' Repeats the Deutsch texts, so changes to the German captions must be made in
                ' both branches.
                Me.Text = "Optionen"
                Me.tabKraftst.Text = "Kraftstoffverbrauch/Fahrstrecke"
                Me.lblHintergrFarbeKraftst.Text = "Hintergrundfarbe"
                Me.lblFarbenKraftst.Text = "Farben"
                Me.lblVerbrauch.Text = "Verbrauch"
                Me.lblKraftstKost.Text = "Kraftstoffkosten"
                Me.lblMittelwert.Text = "Mittelwert"
                Me.lblFahrstrecke.Text = "Fahrstrecke"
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
                ' Same hint as in the Deutsch branch; it stays hidden unless Load counts more than
                ' four vehicles.
                Me.lblVergleichHinweis.Text = "Nur für die ersten 4 Fahrzeuge können die Farben gespeichert werden. Danach beginnt die Farbreihe automatisch von vorn."
                Me.chkVergleichWerteAnz.Text = "Werte anzeigen"
                Me.chkVergleichKompAuft.Text = "Gesamtkosten in Komponenten aufteilen"
        End Select
    End Sub

End Class
