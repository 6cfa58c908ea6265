''' <summary>
''' The options work only on the Temp* copies of Optionen, Waehrung and Fahrzeuge. OK and
''' Übernehmen copy them back and write the files, Abbrechen drops them.
''' </summary>
Public Class frmOptionen

    ''' <summary>
    ''' Highest vehicle ID handed out in this session, so an ID whose files were just deleted is
    ''' not given again.
    ''' </summary>
    Private Shared HoechsteFzgID As Integer = -1

    'Loads
    '######################################################################
    Private Sub frmOptionen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Temporäre Kopien anlegen (frmOptFzgBearb schreibt in TempFahrzeuge)
        '------------------------------------------------------------------
        TempOptionen = Optionen
        ' Clone gives the dialog its own array, so adding or removing currencies here leaves the
        ' shared Waehrung as it is until Optionen_Uebernehmen.
        TempWaehrungen = Waehrung.Clone
        ' Fahrzeuge is Nothing when there are no vehicles, and Clone cannot be called on Nothing,
        ' so TempFahrzeuge then starts as Nothing too.
        If IsNothing(Fahrzeuge) Then
            TempFahrzeuge = Nothing
        Else
            TempFahrzeuge = Fahrzeuge.Clone
        End If
        ' Deletions still pending from an earlier opening are dropped, so only vehicles deleted in
        ' this session lose their files.
        TempLoeschenFzgID = Nothing

        'Sprache einstellen
        Sprache_Einstellen_Optionen()

        'Allgemein
        '------------------------------------------------------------------
        If Optionen.Sprache = "English" Then
            ' Index 0 is German and 1 is English; any other stored language is shown as German.
            cmbSprache.SelectedIndex = 1
        Else
            cmbSprache.SelectedIndex = 0
        End If
        chkBemSpeichern.Checked = Optionen.BemSpeichern
        chkHinwAnz.Checked = Optionen.HinwAnz
        chkHinwFahrtBuchAnz.Checked = Optionen.HinwFahrtBuchAnz
        ' Only the exact text km/l selects km per litre; any other value shows l/100km.
        If Optionen.EinheitVerbrauch = "km/l" Then
            rdbKmLiter.Checked = True
        Else
            rdbLiter100km.Checked = True
        End If
        ' 0 = Privat, 1 = Geschäftlich
        If Optionen.StdFahrtPrivGesch = 0 Then
            ' cmbStdFahrtArt was filled by Sprache_Einstellen_Optionen above, so these indices
            ' exist here. Any value other than 0 shows as business.
            cmbStdFahrtArt.SelectedIndex = 0
        Else
            cmbStdFahrtArt.SelectedIndex = 1
        End If

        'Fahrzeuge und Währungen
        '------------------------------------------------------------------
        Fzg_Liste_Anzeigen(-1)
        Waehr_Liste_Anzeigen(-1)

    End Sub

    'Buttons .................
    '######################################################################
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Optionen_Uebernehmen()
        Me.Close()
    End Sub

    Private Sub cmdUebernehmen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUebernehmen.Click
        ' The dialog stays open. Optionen_Uebernehmen emptied TempLoeschenFzgID, so a later OK
        ' does not delete the same files again.
        Optionen_Uebernehmen()
    End Sub

    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        ' Nothing is copied back, so all Temp* changes are dropped.
        Me.Close()
    End Sub

    'Fahrzeuge ...............
    '######################################################################
    ''' <summary>
    ''' Adds an empty vehicle with a new ID and lets frmOptFzgBearb fill it. A vehicle left without
    ''' a name (Abbrechen) is not kept. The first vehicle becomes the default vehicle.
    ''' </summary>
    Private Sub cmdFzgNeu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFzgNeu.Click
        ' The ID is taken before the dialog opens and is used up even if the vehicle is discarded,
        ' because Erm_NeueFzgID records it in HoechsteFzgID.
        Dim NeueID As Integer = Erm_NeueFzgID()
        Dim Index As Integer

        If IsNothing(TempFahrzeuge) Then
            ' TempFahrzeuge is Nothing rather than empty when there are no vehicles, so the first
            ' entry needs a plain ReDim.
            ReDim TempFahrzeuge(0)
        Else
            ReDim Preserve TempFahrzeuge(UBound(TempFahrzeuge) + 1)
        End If
        Index = UBound(TempFahrzeuge)
        ' Defaults for the new vehicle: no name, fuel type Benzin, 0 km and the current year as
        ' build year.
        TempFahrzeuge(Index).Name = ""
        TempFahrzeuge(Index).Kraftstoff = "Benzin"
        TempFahrzeuge(Index).KmStand = 0
        TempFahrzeuge(Index).Baujahr = Today.Year
        TempFahrzeuge(Index).ID = NeueID

        ' frmOptFzgBearb edits the entry selected in lstFzg.
        lstFzg.Items.Add("")
        ' The new empty list item sits at the same index as the new array entry, which
        ' frmOptFzgBearb reads through lstFzg.SelectedIndex.
        lstFzg.SelectedIndex = Index
        Dim FormFzgBearb As New frmOptFzgBearb
        FormFzgBearb.ShowDialog()

        ' An empty name after the dialog means the vehicle was not completed, so it is removed
        ' again.
        If TempFahrzeuge(Index).Name = "" Then
            Fzg_Entfernen(Index)
            Index = -1
        ElseIf TempOptionen.DefFzgID = -1 Then
            TempOptionen.DefFzgID = NeueID
        End If
        ' Rebuilds both lists from TempFahrzeuge, showing the new name and selecting it, or
        ' selecting nothing if it was removed.
        Fzg_Liste_Anzeigen(Index)
    End Sub

    Private Sub cmdFzgBearb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFzgBearb.Click
        Dim Index As Integer = lstFzg.SelectedIndex
        ' With nothing selected, the dialog is not opened.
        If Index < 0 Then Exit Sub
        Dim FormFzgBearb As New frmOptFzgBearb
        FormFzgBearb.ShowDialog()
        ' Refilled so an edited name shows, with the same entry still selected.
        Fzg_Liste_Anzeigen(Index)
    End Sub

    Private Sub lstFzg_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstFzg.DoubleClick
        cmdFzgBearb_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Removes the selected vehicle; its ID waits in TempLoeschenFzgID until OK deletes its files.
    ''' A deleted default vehicle passes the default on to the first remaining one, or -1.
    ''' </summary>
    Private Sub cmdFzgLoeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFzgLoeschen.Click
        Dim Index As Integer = lstFzg.SelectedIndex
        Dim FzgID As Integer
        If Index < 0 Then Exit Sub

        ' The ID is read before Fzg_Entfernen shifts the later entries down onto this index.
        FzgID = TempFahrzeuge(Index).ID
        ' The pending list grows by one. The files themselves are deleted only in
        ' Optionen_Uebernehmen, so Abbrechen keeps them.
        If IsNothing(TempLoeschenFzgID) Then
            ReDim TempLoeschenFzgID(0)
        Else
            ReDim Preserve TempLoeschenFzgID(UBound(TempLoeschenFzgID) + 1)
        End If
        TempLoeschenFzgID(UBound(TempLoeschenFzgID)) = FzgID

        Fzg_Entfernen(Index)
        ' After removal, TempFahrzeuge is Nothing if this was the last vehicle; otherwise entry 0
        ' is the first remaining one.
        If TempOptionen.DefFzgID = FzgID Then
            If IsNothing(TempFahrzeuge) Then
                TempOptionen.DefFzgID = -1
            Else
                TempOptionen.DefFzgID = TempFahrzeuge(0).ID
            End If
        End If
        Fzg_Liste_Anzeigen(-1)
    End Sub

    Private Sub cmbStdFzg_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStdFzg.SelectedIndexChanged
        ' Index -1 (no selection) is ignored. Other indices match TempFahrzeuge one to one,
        ' because Fzg_Liste_Anzeigen fills both lists in array order.
        If cmbStdFzg.SelectedIndex < 0 Then Exit Sub
        TempOptionen.DefFzgID = TempFahrzeuge(cmbStdFzg.SelectedIndex).ID
    End Sub

    'Währungen ...............
    '######################################################################
    ''' <summary>
    ''' EUR (index 0) stays as it is: Read_Waehrungen rebuilds it and Write_Waehrungen never stores it.
    ''' </summary>
    Private Sub lstWaehr_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstWaehr.SelectedIndexChanged
        Dim Index As Integer = lstWaehr.SelectedIndex
        ' Fills the edit fields from the selected entry. For -1, Waehr_Liste_Anzeigen clears them
        ' instead.
        If Index < 0 Then Exit Sub
        txtWaehrName.Text = TempWaehrungen(Index).Name
        txtWaehrFaktor.Text = CStr(TempWaehrungen(Index).Faktor)
        ' Index 0 can only be viewed, never changed or deleted.
        cmdWaehrAendern.Enabled = Index > 0
        cmdWaehrLoeschen.Enabled = Index > 0
    End Sub

    Private Sub cmdWaehrNeu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWaehrNeu.Click
        Dim Index As Integer
        ' An invalid name or factor shows a message and adds nothing.
        If Waehrung_Pruefen() = False Then Exit Sub
        ReDim Preserve TempWaehrungen(UBound(TempWaehrungen) + 1)
        Index = UBound(TempWaehrungen)
        TempWaehrungen(Index).Name = txtWaehrName.Text
        TempWaehrungen(Index).Faktor = CSng(txtWaehrFaktor.Text)
        ' The entry is stamped with today's date whenever it is added or changed.
        TempWaehrungen(Index).Datum = Today
        ' Refills the lists with the new currency selected.
        Waehr_Liste_Anzeigen(Index)
    End Sub

    Private Sub cmdWaehrAendern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWaehrAendern.Click
        Dim Index As Integer = lstWaehr.SelectedIndex
        ' Below 1 covers both no selection and index 0.
        If Index < 1 Then Exit Sub
        If Waehrung_Pruefen() = False Then Exit Sub
        ' A renamed standard currency stays the standard currency.
        If TempOptionen.StdWaehrung.Name = TempWaehrungen(Index).Name Then
            TempOptionen.StdWaehrung.Name = txtWaehrName.Text
        End If
        TempWaehrungen(Index).Name = txtWaehrName.Text
        TempWaehrungen(Index).Faktor = CSng(txtWaehrFaktor.Text)
        TempWaehrungen(Index).Datum = Today
        Waehr_Liste_Anzeigen(Index)
    End Sub

    Private Sub cmdWaehrLoeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWaehrLoeschen.Click
        Dim Index As Integer = lstWaehr.SelectedIndex
        Dim i As Integer
        If Index < 1 Then Exit Sub
        ' Entries after Index move down by one and the last slot is cut off. For example, deleting
        ' index 1 of three entries moves entry 2 to index 1 and leaves two entries.
        For i = Index To UBound(TempWaehrungen) - 1
            TempWaehrungen(i) = TempWaehrungen(i + 1)
        Next
        ReDim Preserve TempWaehrungen(UBound(TempWaehrungen) - 1)
        ' If the deleted currency was the standard, Waehr_Liste_Anzeigen finds no matching name
        ' and selects index 0, and that selection change makes the first currency the standard.
        Waehr_Liste_Anzeigen(-1)
    End Sub

    Private Sub cmbStdWaehr_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStdWaehr.SelectedIndexChanged
        ' -1 is ignored. Otherwise the chosen entry becomes the standard currency, which
        ' Optionen_Uebernehmen refreshes by name before saving.
        If cmbStdWaehr.SelectedIndex < 0 Then Exit Sub
        TempOptionen.StdWaehrung = TempWaehrungen(cmbStdWaehr.SelectedIndex)
    End Sub

    Private Sub txtWaehrFaktor_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWaehrFaktor.TextChanged
        'Die Eingabe in dieses Textfeld wird auf numerische Werte geprüft!
        Dim pos As Integer
        Dim wert As String

        ' The caret position is kept across the check, as in the main window's number fields.
        pos = txtWaehrFaktor.SelectionStart
        wert = txtWaehrFaktor.Text

        Kontr_TextBox_Zahl(wert, pos)

        txtWaehrFaktor.Text = wert
        txtWaehrFaktor.SelectionStart = pos
    End Sub

    'Prozeduren
    '######################################################################
    ''' <summary>
    ''' Copies the Temp* values back, writes the files and deletes the files of the deleted
    ''' vehicles.
    ''' </summary>
    Private Sub Optionen_Uebernehmen()
        Dim i As Integer

        'Einstellungen aus den Steuerelementen
        TempOptionen.Sprache = cmbSprache.Text
        TempOptionen.BemSpeichern = chkBemSpeichern.Checked
        TempOptionen.HinwAnz = chkHinwAnz.Checked
        TempOptionen.HinwFahrtBuchAnz = chkHinwFahrtBuchAnz.Checked
        If rdbKmLiter.Checked = True Then
            TempOptionen.EinheitVerbrauch = "km/l"
        Else
            TempOptionen.EinheitVerbrauch = "l/100km"
        End If
        ' Stores index 0 or 1 of the trip-type list, the same values Load maps back.
        TempOptionen.StdFahrtPrivGesch = cmbStdFahrtArt.SelectedIndex

        'Standardwährung ist eine Kopie: auffrischen, EUR falls sie gelöscht wurde
        Dim StdWaehrung As Waehr = TempWaehrungen(0)
        For i = 0 To UBound(TempWaehrungen)
            If TempWaehrungen(i).Name = TempOptionen.StdWaehrung.Name Then
                StdWaehrung = TempWaehrungen(i)
                Exit For
            End If
        Next
        TempOptionen.StdWaehrung = StdWaehrung

        ' Only now are the shared values replaced. Cloning again keeps further edits in the
        ' still-open dialog away from them after Übernehmen.
        Optionen = TempOptionen
        Waehrung = TempWaehrungen.Clone
        If IsNothing(TempFahrzeuge) Then
            Fahrzeuge = Nothing
        Else
            Fahrzeuge = TempFahrzeuge.Clone
        End If

        Write_Optionen()
        Write_Waehrungen()
        Write_FzgListe()

        'Dateien gelöschter Fahrzeuge löschen, auch alte noch nicht konvertierte
        If IsNothing(TempLoeschenFzgID) = False Then
            LoeschenFzgID = TempLoeschenFzgID.Clone
            Del_AlteDaten("Costs", ".csv")
            Del_AlteDaten("DriverLog", ".csv")
            Del_AlteDaten("Costs", ".km")
            Del_AlteDaten("DriverLog", ".km")
            Del_AlteDaten("DriverLog", ".co")
            LoeschenFzgID = Nothing
            TempLoeschenFzgID = Nothing
        End If
    End Sub

    ''' <summary>
    ''' A new ID lies above every ID in use, pending deletion or handed out before in this session,
    ''' as the files of a vehicle carry its ID.
    ''' </summary>
    Private Function Erm_NeueFzgID() As Integer
        ' Starts above the highest ID handed out in this session, then moves above each ID in the
        ' edited list, the saved list and the pending deletions. Example: HoechsteFzgID 3 gives 4;
        ' IDs 0 and 2 leave it at 4, and a pending 5 raises it to 6, which is returned and stored.
        Dim NeueID As Integer = HoechsteFzgID + 1
        Dim i As Integer

        If IsNothing(TempFahrzeuge) = False Then
            For i = 0 To UBound(TempFahrzeuge)
                If TempFahrzeuge(i).ID >= NeueID Then NeueID = TempFahrzeuge(i).ID + 1
            Next
        End If
        If IsNothing(Fahrzeuge) = False Then
            For i = 0 To UBound(Fahrzeuge)
                If Fahrzeuge(i).ID >= NeueID Then NeueID = Fahrzeuge(i).ID + 1
            Next
        End If
        If IsNothing(TempLoeschenFzgID) = False Then
            For i = 0 To UBound(TempLoeschenFzgID)
                If TempLoeschenFzgID(i) >= NeueID Then NeueID = TempLoeschenFzgID(i) + 1
            Next
        End If

        ' Stored in the Shared field, so the next call starts above this ID, even from a new
        ' instance of this form.
        HoechsteFzgID = NeueID
        Return NeueID
    End Function

    Private Sub Fzg_Entfernen(ByVal Index As Integer)
        Dim i As Integer
        ' Removing the last vehicle leaves Nothing instead of an empty array, which is the state
        ' every IsNothing check in this form expects.
        If UBound(TempFahrzeuge) = 0 Then
            TempFahrzeuge = Nothing
        Else
            ' Later entries move down one place and the last slot is dropped.
            For i = Index To UBound(TempFahrzeuge) - 1
                TempFahrzeuge(i) = TempFahrzeuge(i + 1)
            Next
            ReDim Preserve TempFahrzeuge(UBound(TempFahrzeuge) - 1)
        End If
    End Sub

    ''' <summary>
    ''' lstFzg and cmbStdFzg list TempFahrzeuge in its order, as frmOptFzgBearb indexes
    ''' TempFahrzeuge with lstFzg.SelectedIndex.
    ''' </summary>
    Private Sub Fzg_Liste_Anzeigen(ByVal Auswahl As Integer)
        Dim i As Integer
        ' Read once before the loop, because selecting an entry in cmbStdFzg raises its
        ' SelectedIndexChanged, which writes DefFzgID.
        Dim DefFzgID As Integer = TempOptionen.DefFzgID

        lstFzg.Items.Clear()
        cmbStdFzg.Items.Clear()
        If IsNothing(TempFahrzeuge) = False Then
            For i = 0 To UBound(TempFahrzeuge)
                lstFzg.Items.Add(TempFahrzeuge(i).Name)
                cmbStdFzg.Items.Add(TempFahrzeuge(i).Name)
                ' If no vehicle has the default ID, cmbStdFzg is left without a selection.
                If TempFahrzeuge(i).ID = DefFzgID Then cmbStdFzg.SelectedIndex = i
            Next
        End If
        ' Auswahl -1 leaves no vehicle selected.
        lstFzg.SelectedIndex = Auswahl
    End Sub

    Private Sub Waehr_Liste_Anzeigen(ByVal Auswahl As Integer)
        Dim i As Integer
        ' Captured first, because setting cmbStdWaehr.SelectedIndex below raises an event that
        ' replaces TempOptionen.StdWaehrung.
        Dim StdName As String = TempOptionen.StdWaehrung.Name

        lstWaehr.Items.Clear()
        cmbStdWaehr.Items.Clear()
        For i = 0 To UBound(TempWaehrungen)
            lstWaehr.Items.Add(TempWaehrungen(i).Name)
            cmbStdWaehr.Items.Add(TempWaehrungen(i).Name)
            If TempWaehrungen(i).Name = StdName Then cmbStdWaehr.SelectedIndex = i
        Next
        ' A deleted standard currency falls back to EUR.
        If cmbStdWaehr.SelectedIndex < 0 Then cmbStdWaehr.SelectedIndex = 0
        ' A selection of 0 or more raises lstWaehr_SelectedIndexChanged, which fills the fields;
        ' -1 is handled here instead.
        lstWaehr.SelectedIndex = Auswahl
        If Auswahl < 0 Then
            txtWaehrName.Text = ""
            txtWaehrFaktor.Text = ""
            cmdWaehrAendern.Enabled = False
            cmdWaehrLoeschen.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' A currency needs a name and a factor above 0, as a factor of 0 makes every sum an error
    ''' (Berechne_Summe).
    ''' </summary>
    Private Function Waehrung_Pruefen() As Boolean
        ' IsNumeric is checked before CSng, so text that is not a number gives the message instead
        ' of an exception. A factor such as 0 or -2 also fails.
        If txtWaehrName.Text <> "" And IsNumeric(txtWaehrFaktor.Text) Then
            If CSng(txtWaehrFaktor.Text) > 0 Then Return True
        End If
        ' The message uses the saved language, not the one chosen in this dialog before OK.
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

    'Sprache einstellen
    Private Sub Sprache_Einstellen_Optionen()

        ' The trip types are the same German words in every language, as in frmFahrtenbuchAendern.
        cmbStdFahrtArt.Items.Clear()
        ' Fixed order: index 0 is Privat and 1 is Geschäftlich, matching StdFahrtPrivGesch 0 and
        ' 1.
        cmbStdFahrtArt.Items.Add("Privat")
        cmbStdFahrtArt.Items.Add("Geschäftlich")

        ' Uses the saved language, so a language chosen in this dialog changes the dialog's own
        ' texts only when it is opened again.
        Select Case Optionen.Sprache

            'Deutsch
            '------------------------------------------------------------------
            Case "Deutsch"
                Me.Text = "Optionen"
                tabAllgemein.Text = "Allgemein"
                tabFahrzeuge.Text = "Fahrzeuge"
                tabWaehrungen.Text = "Währungen"

                lblSprache.Text = "Sprache"
                chkBemSpeichern.Text = "Bemerkungen für Vorschläge speichern"
                chkHinwAnz.Text = "Hinweise (Reifenwechsel) anzeigen"
                chkHinwFahrtBuchAnz.Text = "Hinweis zum Fahrtenbuch anzeigen"
                grpEinheitVerbrauch.Text = "Einheit des Kraftstoffverbrauchs"
                lblStdFahrtArt.Text = "Art einer neuen Fahrt"

                lblFzg.Text = "Fahrzeuge"
                cmdFzgNeu.Text = "Neu"
                cmdFzgBearb.Text = "Bearbeiten"
                cmdFzgLoeschen.Text = "Löschen"
                lblStdFzg.Text = "Standardfahrzeug"

                lblWaehr.Text = "Währungen"
                lblWaehrName.Text = "Name"
                lblWaehrFaktor.Text = "Wert einer Einheit in EUR"
                cmdWaehrNeu.Text = "Hinzufügen"
                cmdWaehrAendern.Text = "Ändern"
                cmdWaehrLoeschen.Text = "Löschen"
                lblStdWaehr.Text = "Standardwährung"

                cmdOK.Text = "OK"
                cmdUebernehmen.Text = "Übernehmen"
                cmdAbbrechen.Text = "Abbrechen"

            'Englisch
            '------------------------------------------------------------------
            Case "English"
                Me.Text = "Options"
                tabAllgemein.Text = "General"
                tabFahrzeuge.Text = "Vehicles"
                tabWaehrungen.Text = "Currencies"

                lblSprache.Text = "Language"
                chkBemSpeichern.Text = "Store remarks for suggestions"
                chkHinwAnz.Text = "Show reminders (tyre change)"
                chkHinwFahrtBuchAnz.Text = "Show the note on the driver's log"
                grpEinheitVerbrauch.Text = "Unit of fuel consumption"
                lblStdFahrtArt.Text = "Type of a new trip"

                lblFzg.Text = "Vehicles"
                cmdFzgNeu.Text = "New"
                cmdFzgBearb.Text = "Edit"
                cmdFzgLoeschen.Text = "Delete"
                lblStdFzg.Text = "Default vehicle"

                lblWaehr.Text = "Currencies"
                lblWaehrName.Text = "Name"
                lblWaehrFaktor.Text = "Value of one unit in EUR"
                cmdWaehrNeu.Text = "Add"
                cmdWaehrAendern.Text = "Change"
                cmdWaehrLoeschen.Text = "Delete"
                lblStdWaehr.Text = "Standard currency"

                cmdOK.Text = "OK"
                cmdUebernehmen.Text = "Apply"
                cmdAbbrechen.Text = "Cancel"

            ' Any other language value gets the German texts.
            Case Else
                Me.Text = "Optionen"
                tabAllgemein.Text = "Allgemein"
                tabFahrzeuge.Text = "Fahrzeuge"
                tabWaehrungen.Text = "Währungen"

                lblSprache.Text = "Sprache"
                chkBemSpeichern.Text = "Bemerkungen für Vorschläge speichern"
                chkHinwAnz.Text = "Hinweise (Reifenwechsel) anzeigen"
                chkHinwFahrtBuchAnz.Text = "Hinweis zum Fahrtenbuch anzeigen"
                grpEinheitVerbrauch.Text = "Einheit des Kraftstoffverbrauchs"
                lblStdFahrtArt.Text = "Art einer neuen Fahrt"

                lblFzg.Text = "Fahrzeuge"
                cmdFzgNeu.Text = "Neu"
                cmdFzgBearb.Text = "Bearbeiten"
                cmdFzgLoeschen.Text = "Löschen"
                lblStdFzg.Text = "Standardfahrzeug"

                lblWaehr.Text = "Währungen"
                lblWaehrName.Text = "Name"
                lblWaehrFaktor.Text = "Wert einer Einheit in EUR"
                cmdWaehrNeu.Text = "Hinzufügen"
                cmdWaehrAendern.Text = "Ändern"
                cmdWaehrLoeschen.Text = "Löschen"
                lblStdWaehr.Text = "Standardwährung"

                cmdOK.Text = "OK"
                cmdUebernehmen.Text = "Übernehmen"
                cmdAbbrechen.Text = "Abbrechen"

        End Select

    End Sub

End Class
