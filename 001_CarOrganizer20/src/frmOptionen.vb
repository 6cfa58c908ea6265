''' <summary>
''' Options of the program. The window works only on the Temp* copies from mdlDateiInOut; OK and
''' Übernehmen copy them back and write the files, Abbrechen drops them.
''' </summary>
Public Class frmOptionen

    ''' <summary>
    ''' Highest vehicle ID known in this window, including IDs pending deletion and IDs given to
    ''' vehicles added here; a new vehicle gets the next one, so it never takes over old files.
    ''' </summary>
    Dim LetzteFzgID As Integer = -1

    'Loads
    '######################################################################
    Private Sub frmOptionen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Temporäre Kopien anlegen (Arrays von Strukturen: Clone kopiert die Werte)
        '------------------------------------------------------------------
        TempOptionen = Optionen
        ' The currency array is cloned without a Nothing check, unlike the vehicles; the window
        ' treats index 0 as EUR and selects it at load.
        TempWaehrungen = Waehrung.Clone
        ' Nothing stands for an empty vehicle list, and this window keeps that convention instead
        ' of a zero-length array.
        If IsNothing(Fahrzeuge) Then TempFahrzeuge = Nothing Else TempFahrzeuge = Fahrzeuge.Clone
        ' Pending deletions start empty each time the window opens, so nothing from an earlier
        ' cancelled session is carried over.
        TempLoeschenFzgID = Nothing
        TempBemerkungenLoeschen = False

        ' LetzteFzgID starts at -1, so with no vehicles the first new one gets ID 0; with IDs 0, 3
        ' and 5 it becomes 5 and the next new vehicle gets 6.
        If Not (IsNothing(TempFahrzeuge)) Then
            For i As Integer = 0 To UBound(TempFahrzeuge)
                If TempFahrzeuge(i).ID > LetzteFzgID Then LetzteFzgID = TempFahrzeuge(i).ID
            Next
        End If

        ' Captions follow the saved Optionen.Sprache, not TempOptionen, and are set only here, so
        ' switching the language buttons does not relabel this open window.
        Sprache_Einstellen_Optionen()

        'Steuerelemente füllen
        '------------------------------------------------------------------
        If TempOptionen.Sprache = "English" Then rdbEnglish.Checked = True Else rdbDeutsch.Checked = True
        ' Any unit other than km/l is shown as l/100km.
        If TempOptionen.EinheitVerbrauch = "km/l" Then rdbKmProLiter.Checked = True Else rdbLiterPro100km.Checked = True
        chkBemSpeichern.Checked = TempOptionen.BemSpeichern
        chkHinwAnz.Checked = TempOptionen.HinwAnz
        chkHinwFahrtBuchAnz.Checked = TempOptionen.HinwFahrtBuchAnz

        ' Both fill routines also preselect the default vehicle and the standard currency in the
        ' combo boxes, which raises their SelectedIndexChanged handlers.
        Fzg_Liste_Fuellen()
        Waehr_Liste_Fuellen()
        ' Selecting EUR fills the currency text boxes and, through lstWaehr_SelectedIndexChanged,
        ' disables Ändern and Löschen for it.
        lstWaehr.SelectedIndex = 0

    End Sub

    'Buttons .................
    '######################################################################
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' OK writes everything and then closes; Übernehmen writes the same way but leaves the
        ' window open on its Temp* copies.
        Optionen_Uebernehmen()
        Me.Close()
    End Sub

    Private Sub cmdUebernehmen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUebernehmen.Click
        Optionen_Uebernehmen()
    End Sub

    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        ' Optionen, Waehrung and Fahrzeuge were never touched, so closing drops every change.
        Me.Close()
    End Sub

    'Fahrzeuge
    '------------------------------------------------------------------
    Private Sub cmdFzgNeu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFzgNeu.Click
        Dim n As Integer

        ' A Nothing list puts the new vehicle at index 0; otherwise it is appended after the last
        ' entry.
        If IsNothing(TempFahrzeuge) Then n = 0 Else n = UBound(TempFahrzeuge) + 1
        ReDim Preserve TempFahrzeuge(n)
        ' The ID comes from LetzteFzgID, not from the array size: with IDs 0, 1, 2, deleting 2 and
        ' then adding gives ID 3, not 2.
        LetzteFzgID += 1
        TempFahrzeuge(n).ID = LetzteFzgID
        ' An empty name marks the entry as unconfirmed; the check after the dialog depends on it.
        TempFahrzeuge(n).Name = ""
        TempFahrzeuge(n).Kraftstoff = "Benzin"
        TempFahrzeuge(n).KmStand = 0
        TempFahrzeuge(n).Baujahr = Today.Year

        ' frmOptFzgBearb edits the entry selected in lstFzg.
        lstFzg.Items.Add("")
        lstFzg.SelectedIndex = n
        Dim FormFzgBearb As New frmOptFzgBearb
        FormFzgBearb.ShowDialog()

        ' A new entry still without a name after the dialog is dropped; for n = 0 the list returns
        ' to Nothing. LetzteFzgID is not rolled back, so that ID stays unused.
        If TempFahrzeuge(n).Name = "" Then                                  'Abgebrochen: Fahrzeug verwerfen
            If n = 0 Then TempFahrzeuge = Nothing Else ReDim Preserve TempFahrzeuge(n - 1)
        ElseIf TempOptionen.DefFzgID = -1 Then                              'Erstes Fahrzeug wird Standard
            TempOptionen.DefFzgID = TempFahrzeuge(n).ID
        End If
        ' Rebuilding the list replaces the placeholder with the entered name and selects the
        ' default vehicle in cmbDefFzg.
        Fzg_Liste_Fuellen()
    End Sub

    Private Sub cmdFzgBearbeiten_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFzgBearbeiten.Click
        ' Without a selection, frmOptFzgBearb would have no entry to edit.
        If lstFzg.SelectedIndex = -1 Then Exit Sub
        Dim FormFzgBearb As New frmOptFzgBearb
        FormFzgBearb.ShowDialog()
        ' Refilling shows a changed name and keeps the selection on the same index.
        Fzg_Liste_Fuellen()
    End Sub

    Private Sub cmdFzgLoeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFzgLoeschen.Click
        Dim i, n, ID As Integer

        i = lstFzg.SelectedIndex
        If i = -1 Then Exit Sub
        ' The ID is read before the array is shifted, since the entry at i is overwritten below.
        ID = TempFahrzeuge(i).ID

        ' The files of the vehicle are deleted only on OK / Übernehmen.
        If IsNothing(TempLoeschenFzgID) Then n = 0 Else n = UBound(TempLoeschenFzgID) + 1
        ' The ID is appended to the pending list, which Optionen_Uebernehmen hands on for deleting
        ' the files.
        ReDim Preserve TempLoeschenFzgID(n)
        TempLoeschenFzgID(n) = ID

        ' Entries after i move one slot left: deleting index 1 of [A, B, C] gives [A, C, C] before
        ' the last slot is cut off.
        For n = i To UBound(TempFahrzeuge) - 1
            TempFahrzeuge(n) = TempFahrzeuge(n + 1)
        Next
        ' The last slot now holds a duplicate and is dropped; a list of one becomes Nothing, the
        ' empty state used throughout.
        If UBound(TempFahrzeuge) = 0 Then TempFahrzeuge = Nothing Else ReDim Preserve TempFahrzeuge(UBound(TempFahrzeuge) - 1)

        ' If the default vehicle was deleted, the first remaining one becomes default, or -1 when
        ' none are left.
        If TempOptionen.DefFzgID = ID Then
            If IsNothing(TempFahrzeuge) Then TempOptionen.DefFzgID = -1 Else TempOptionen.DefFzgID = TempFahrzeuge(0).ID
        End If
        Fzg_Liste_Fuellen()
    End Sub

    'Währungen
    '------------------------------------------------------------------
    Private Sub cmdWaehrNeu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWaehrNeu.Click
        Dim n As Integer

        If Not (Waehr_Eingabe_OK()) Then Exit Sub
        ' New currencies are appended, so EUR stays at index 0.
        n = UBound(TempWaehrungen) + 1
        ReDim Preserve TempWaehrungen(n)
        TempWaehrungen(n).Name = txtWaehrName.Text
        ' No check for duplicate names is made; Datum records the day of the last change and is
        ' shown as Stand.
        TempWaehrungen(n).Faktor = CSng(txtWaehrFaktor.Text)
        TempWaehrungen(n).Datum = Today
        Waehr_Liste_Fuellen()
        ' Selecting the new entry reloads the text boxes from it.
        lstWaehr.SelectedIndex = n
    End Sub

    Private Sub cmdWaehrAendern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWaehrAendern.Click
        Dim i As Integer

        ' A missing selection (-1) fails the same test as EUR, so both leave without a change.
        i = lstWaehr.SelectedIndex
        If i < 1 Then Exit Sub                                              'EUR bleibt unverändert
        If Not (Waehr_Eingabe_OK()) Then Exit Sub
        ' A renamed standard currency keeps being the standard currency.
        If TempOptionen.StdWaehrung.Name = TempWaehrungen(i).Name Then TempOptionen.StdWaehrung.Name = txtWaehrName.Text
        TempWaehrungen(i).Name = txtWaehrName.Text
        TempWaehrungen(i).Faktor = CSng(txtWaehrFaktor.Text)
        TempWaehrungen(i).Datum = Today
        Waehr_Liste_Fuellen()
        ' The list is rebuilt, so the changed entry is selected again by its index.
        lstWaehr.SelectedIndex = i
    End Sub

    Private Sub cmdWaehrLoeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWaehrLoeschen.Click
        Dim i, n As Integer

        i = lstWaehr.SelectedIndex
        If i < 1 Then Exit Sub                                              'EUR bleibt erhalten
        ' Entries after i move one slot left over the deleted currency.
        For n = i To UBound(TempWaehrungen) - 1
            TempWaehrungen(n) = TempWaehrungen(n + 1)
        Next
        ' Since i is at least 1, there are at least two entries here, so the new upper bound is at
        ' least 0 and EUR survives.
        ReDim Preserve TempWaehrungen(UBound(TempWaehrungen) - 1)
        ' A deleted standard currency is not found again, so EUR becomes the standard currency.
        Waehr_Liste_Fuellen()
        ' The previous entry becomes the selection, at least EUR: deleting index 2 selects index
        ' 1.
        lstWaehr.SelectedIndex = i - 1
    End Sub

    'Bemerkungen
    '------------------------------------------------------------------
    Private Sub cmdBemLoeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBemLoeschen.Click
        ' Deleted only on OK / Übernehmen.
        TempBemerkungenLoeschen = True
        ' The button stays disabled so the request is not repeated; Optionen_Uebernehmen enables
        ' it again and hides the label once the remarks are gone.
        cmdBemLoeschen.Enabled = False
        lblBemLoeschen.Visible = True
    End Sub

    'Listen, ComboBoxen, Check- und RadioButtons .............
    '######################################################################
    Private Sub lstWaehr_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstWaehr.SelectedIndexChanged
        Dim i As Integer = lstWaehr.SelectedIndex
        If i = -1 Then Exit Sub
        ' The boxes show the selected currency, so Hinzufügen and Ändern start from its values
        ' until they are edited.
        txtWaehrName.Text = TempWaehrungen(i).Name
        txtWaehrFaktor.Text = CStr(TempWaehrungen(i).Faktor)
        lblWaehrDatumWert.Text = TempWaehrungen(i).Datum.ToShortDateString
        ' EUR (index 0) is rebuilt by Read_Waehrungen and cannot be changed.
        cmdWaehrAendern.Enabled = (i > 0)
        cmdWaehrLoeschen.Enabled = (i > 0)
    End Sub

    Private Sub cmbDefFzg_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDefFzg.SelectedIndexChanged
        ' cmbDefFzg holds the vehicles in TempFahrzeuge order, so its index maps straight to a
        ' vehicle; Fzg_Liste_Fuellen also raises this while refilling.
        If cmbDefFzg.SelectedIndex > -1 Then TempOptionen.DefFzgID = TempFahrzeuge(cmbDefFzg.SelectedIndex).ID
    End Sub

    Private Sub cmbStdWaehr_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbStdWaehr.SelectedIndexChanged
        ' The whole currency structure, factor and date included, is copied into
        ' TempOptionen.StdWaehrung.
        If cmbStdWaehr.SelectedIndex > -1 Then TempOptionen.StdWaehrung = TempWaehrungen(cmbStdWaehr.SelectedIndex)
    End Sub

    Private Sub rdbDeutsch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbDeutsch.CheckedChanged
        ' Only the button that becomes checked writes, since the other one also raises
        ' CheckedChanged when it is unchecked.
        If rdbDeutsch.Checked Then TempOptionen.Sprache = "Deutsch"
    End Sub

    Private Sub rdbEnglish_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbEnglish.CheckedChanged
        If rdbEnglish.Checked Then TempOptionen.Sprache = "English"
    End Sub

    Private Sub rdbLiterPro100km_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbLiterPro100km.CheckedChanged
        ' Same pattern as the language buttons: only the newly checked unit is stored.
        If rdbLiterPro100km.Checked Then TempOptionen.EinheitVerbrauch = "l/100km"
    End Sub

    Private Sub rdbKmProLiter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbKmProLiter.CheckedChanged
        If rdbKmProLiter.Checked Then TempOptionen.EinheitVerbrauch = "km/l"
    End Sub

    Private Sub chkBemSpeichern_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBemSpeichern.CheckedChanged
        ' The check boxes write straight into TempOptionen; nothing reaches Optionen before OK or
        ' Übernehmen.
        TempOptionen.BemSpeichern = chkBemSpeichern.Checked
    End Sub

    Private Sub chkHinwAnz_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHinwAnz.CheckedChanged
        TempOptionen.HinwAnz = chkHinwAnz.Checked
    End Sub

    Private Sub chkHinwFahrtBuchAnz_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkHinwFahrtBuchAnz.CheckedChanged
        TempOptionen.HinwFahrtBuchAnz = chkHinwFahrtBuchAnz.Checked
    End Sub

    'TextBoxen .............
    '######################################################################
    Private Sub txtWaehrFaktor_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWaehrFaktor.TextChanged
        'Die Eingabe in dieses Textfeld wird auf numerische Werte geprüft!

        Dim pos As Integer
        Dim wert As String

        ' Text and caret position go through Kontr_TextBox_Zahl and are written back, so the caret
        ' is restored after Text is reassigned.
        pos = txtWaehrFaktor.SelectionStart
        wert = txtWaehrFaktor.Text

        Kontr_TextBox_Zahl(wert, pos)

        txtWaehrFaktor.Text = wert
        txtWaehrFaktor.SelectionStart = pos

    End Sub

    'Prozeduren
    '######################################################################
    ''' <summary>
    ''' Copies the Temp* values back, writes the files and deletes the files of removed vehicles
    ''' and, if asked for, the stored remarks. The Temp* values stay separate copies, so the
    ''' window can go on.
    ''' </summary>
    Private Sub Optionen_Uebernehmen()
        Optionen = TempOptionen
        ' The arrays are cloned again, so edits made later in the still open window stay out of
        ' Waehrung and Fahrzeuge until the next Übernehmen.
        Waehrung = TempWaehrungen.Clone
        If IsNothing(TempFahrzeuge) Then Fahrzeuge = Nothing Else Fahrzeuge = TempFahrzeuge.Clone
        ' TempOptionen.StdWaehrung already carries the current factor (or EUR, if it was deleted):
        ' Waehr_Liste_Fuellen selects it again after every change of the currencies.

        Write_Optionen()
        Write_Waehrungen()
        Write_FzgListe()

        'Dateien gelöschter Fahrzeuge entfernen
        LoeschenFzgID = TempLoeschenFzgID
        Del_AlteDaten("Costs", ".km")
        Del_AlteDaten("DriverLog", "_Fahrtenbuch.co")
        Del_AlteDaten("DriverLog", ".km")                                   'alte, nicht konvertierte Fahrtenbücher
        LoeschenFzgID = Nothing
        TempLoeschenFzgID = Nothing

        'Gespeicherte Bemerkungen löschen
        BemerkungenLoeschen = TempBemerkungenLoeschen
        ' The three remark lists are emptied and the empty set is written; the flags and controls
        ' are reset so remarks can be deleted again in the same window.
        If BemerkungenLoeschen Then
            Bemerkungen.Service = Nothing
            Bemerkungen.FixeKosten = Nothing
            Bemerkungen.Sonstiges = Nothing
            Write_Bemerkungen()
            BemerkungenLoeschen = False
            TempBemerkungenLoeschen = False
            cmdBemLoeschen.Enabled = True
            lblBemLoeschen.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Name and a factor above 0 are required: a factor of 0 makes every sum "Fehler".
    ''' </summary>
    Private Function Waehr_Eingabe_OK() As Boolean
        ' The factor is converted only after IsNumeric has passed: "0" passes IsNumeric but fails
        ' the test for > 0.
        If txtWaehrName.Text <> "" And IsNumeric(txtWaehrFaktor.Text) Then
            If CSng(txtWaehrFaktor.Text) > 0 Then Return True
        End If
        ' The message follows the saved Optionen.Sprache; any value other than English gets the
        ' German text.
        Select Case Optionen.Sprache
            Case "Deutsch"
                MsgBox("Bitte geben Sie einen Namen und einen Wert größer 0 ein.", MsgBoxStyle.OkOnly, MsgTitle)
            Case "English"
                MsgBox("Please enter a name and a value greater than 0.", MsgBoxStyle.OkOnly, MsgTitle)
            Case Else
                MsgBox("Bitte geben Sie einen Namen und einen Wert größer 0 ein.", MsgBoxStyle.OkOnly, MsgTitle)
        End Select
        Return False
    End Function

    ''' <summary>
    ''' lstFzg and cmbDefFzg hold the names of TempFahrzeuge in the same order, since
    ''' frmOptFzgBearb indexes TempFahrzeuge with lstFzg.SelectedIndex.
    ''' </summary>
    Private Sub Fzg_Liste_Fuellen()
        ' The selection is read before Clear, which resets it to -1.
        Dim Auswahl As Integer = lstFzg.SelectedIndex
        Dim i As Integer

        lstFzg.Items.Clear()
        cmbDefFzg.Items.Clear()
        If Not (IsNothing(TempFahrzeuge)) Then
            For i = 0 To UBound(TempFahrzeuge)
                lstFzg.Items.Add(TempFahrzeuge(i).Name)
                cmbDefFzg.Items.Add(TempFahrzeuge(i).Name)
                ' If DefFzgID matches no vehicle, for example -1, cmbDefFzg is left without a
                ' selection.
                If TempFahrzeuge(i).ID = TempOptionen.DefFzgID Then cmbDefFzg.SelectedIndex = i
            Next
        End If
        ' A selection past the end is not restored: deleting the last of three vehicles leaves
        ' none selected, while deleting the first selects the vehicle now at index 0.
        If Auswahl < lstFzg.Items.Count Then lstFzg.SelectedIndex = Auswahl
    End Sub

    Private Sub Waehr_Liste_Fuellen()
        Dim i As Integer
        Dim Std As Integer = 0

        lstWaehr.Items.Clear()
        cmbStdWaehr.Items.Clear()
        ' There is no Nothing check; the loop needs at least EUR in TempWaehrungen, and the delete
        ' button here never removes index 0.
        For i = 0 To UBound(TempWaehrungen)
            lstWaehr.Items.Add(TempWaehrungen(i).Name)
            cmbStdWaehr.Items.Add(TempWaehrungen(i).Name)
            ' Std = 0 means not found yet, so the first match after EUR wins: with [EUR, USD, CHF]
            ' and standard CHF, Std ends at 2. A match at index 0 leaves Std at 0, so a later
            ' currency with the same name would replace it.
            If TempWaehrungen(i).Name = TempOptionen.StdWaehrung.Name And Std = 0 Then Std = i
        Next
        ' Selecting sets TempOptionen.StdWaehrung again, with the current factor; a currency no
        ' longer in the list falls back to EUR.
        cmbStdWaehr.SelectedIndex = Std
    End Sub

    'Sprache einstellen
    Private Sub Sprache_Einstellen_Optionen()

        ' Only Deutsch and English have their own captions; any other value gets the German text
        ' through Case Else.
        Select Case Optionen.Sprache

            'Deutsch
            '------------------------------------------------------------------
            Case "Deutsch"

                Me.Text = "Optionen"
                tabAllgemein.Text = "Allgemein"
                tabFahrzeuge.Text = "Fahrzeuge"
                tabWaehrungen.Text = "Währungen"

                grpSprache.Text = "Sprache"
                grpVerbrauch.Text = "Verbrauch in"
                grpEinstellungen.Text = "Einstellungen"
                chkBemSpeichern.Text = "Bemerkungen für die Auswahl speichern"
                chkHinwAnz.Text = "Hinweise zu Winter- und Sommerreifen anzeigen"
                chkHinwFahrtBuchAnz.Text = "Hinweis zum Fahrtenbuch anzeigen"
                grpBemerkungen.Text = "Gespeicherte Bemerkungen"
                cmdBemLoeschen.Text = "Bemerkungen löschen"
                lblBemLoeschen.Text = "Die Bemerkungen werden mit OK / Übernehmen gelöscht."

                cmdFzgNeu.Text = "Neu"
                cmdFzgBearbeiten.Text = "Bearbeiten"
                cmdFzgLoeschen.Text = "Löschen"
                lblDefFzg.Text = "Standardfahrzeug"

                lblWaehrName.Text = "Name"
                lblWaehrFaktor.Text = "Wert in EUR"
                lblWaehrDatum.Text = "Stand"
                cmdWaehrNeu.Text = "Hinzufügen"
                cmdWaehrAendern.Text = "Ändern"
                cmdWaehrLoeschen.Text = "Löschen"
                lblStdWaehr.Text = "Standardwährung"

                cmdOK.Text = "OK"
                cmdAbbrechen.Text = "Abbrechen"
                cmdUebernehmen.Text = "Übernehmen"

                '------------------------------------------------------------------
            Case "English"

                Me.Text = "Options"
                tabAllgemein.Text = "General"
                tabFahrzeuge.Text = "Vehicles"
                tabWaehrungen.Text = "Currencies"

                grpSprache.Text = "Language"
                grpVerbrauch.Text = "Consumption in"
                grpEinstellungen.Text = "Settings"
                chkBemSpeichern.Text = "Save remarks for the selection"
                chkHinwAnz.Text = "Show reminders for winter and summer tires"
                chkHinwFahrtBuchAnz.Text = "Show the driver's log remark"
                grpBemerkungen.Text = "Saved remarks"
                cmdBemLoeschen.Text = "Delete remarks"
                lblBemLoeschen.Text = "The remarks will be deleted with OK / Apply."

                cmdFzgNeu.Text = "New"
                cmdFzgBearbeiten.Text = "Edit"
                cmdFzgLoeschen.Text = "Delete"
                lblDefFzg.Text = "Default vehicle"

                lblWaehrName.Text = "Name"
                lblWaehrFaktor.Text = "Value in EUR"
                lblWaehrDatum.Text = "Date"
                cmdWaehrNeu.Text = "Add"
                cmdWaehrAendern.Text = "Change"
                cmdWaehrLoeschen.Text = "Delete"
                lblStdWaehr.Text = "Default currency"

                cmdOK.Text = "OK"
                cmdAbbrechen.Text = "Cancel"
                cmdUebernehmen.Text = "Apply"

            ' Case Else repeats the German captions, so a changed German caption must be edited in
            ' both places.
            Case Else

                Me.Text = "Optionen"
                tabAllgemein.Text = "Allgemein"
                tabFahrzeuge.Text = "Fahrzeuge"
                tabWaehrungen.Text = "Währungen"

                grpSprache.Text = "Sprache"
                grpVerbrauch.Text = "Verbrauch in"
                grpEinstellungen.Text = "Einstellungen"
                chkBemSpeichern.Text = "Bemerkungen für die Auswahl speichern"
                chkHinwAnz.Text = "Hinweise zu Winter- und Sommerreifen anzeigen"
                chkHinwFahrtBuchAnz.Text = "Hinweis zum Fahrtenbuch anzeigen"
                grpBemerkungen.Text = "Gespeicherte Bemerkungen"
                cmdBemLoeschen.Text = "Bemerkungen löschen"
                lblBemLoeschen.Text = "Die Bemerkungen werden mit OK / Übernehmen gelöscht."

                cmdFzgNeu.Text = "Neu"
                cmdFzgBearbeiten.Text = "Bearbeiten"
                cmdFzgLoeschen.Text = "Löschen"
                lblDefFzg.Text = "Standardfahrzeug"

                lblWaehrName.Text = "Name"
                lblWaehrFaktor.Text = "Wert in EUR"
                lblWaehrDatum.Text = "Stand"
                cmdWaehrNeu.Text = "Hinzufügen"
                cmdWaehrAendern.Text = "Ändern"
                cmdWaehrLoeschen.Text = "Löschen"
                lblStdWaehr.Text = "Standardwährung"

                cmdOK.Text = "OK"
                cmdAbbrechen.Text = "Abbrechen"
                cmdUebernehmen.Text = "Übernehmen"

        End Select

    End Sub

End Class
