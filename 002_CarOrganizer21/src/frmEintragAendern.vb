''' <summary>
''' Lets the user edit one cost entry that is selected in the main form's cost grid, working on the
''' matching row of TabelleKostenGesamt whose index is kept in SelTabelleZeile. On load the form
''' sets its language texts and finds the grid's selected row, then the table row with the same
''' values, closing itself if either is missing. Fenster_Anzeigen then fills the fields, showing
''' kilometre and fuel fields for "Tanken"/"Fuel" entries and a remarks box for all others. Enter
''' moves through the fields and finally triggers cmdOK_Click, which builds a replacement row,
''' removes the old one, places the new row at the InsertPos that SelZeile_Einfuegen sets, and
''' restores the old row when it reports an error.
''' </summary>
Public Class frmEintragAendern

    ''' <summary>
    ''' Index into TabelleKostenGesamt of the entry being edited; it stays -1 until the load
    ''' matching finds a row, and the Enter, OK and display routines index the table with it, so
    ''' they rely on a successful load.
    ''' </summary>
    Private SelTabelleZeile As Integer = -1


    Private Sub frmEintragAendern_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'OK: Routine überprüft, ob eine Kosteneintrag auf dem Tacho selektiert, und sucht zugehörigen Tabelleneintrag
        Dim TachoZeile As Integer = -1 'Tacho Selektierte Zeile default = -1
        Dim i As Integer

        'Spracheinstellungen im Fenster einstellen
        Sprache_Einstellen_EintragAendern()

        'Sender/Quellzeile finden
        For i = 0 To mdlDateiInOut.TabelleKostenAnzeige.Rows.Count - 1
            ' The loop bound comes from TabelleKostenAnzeige while the rows are read from
            ' grdKosten, so the grid is taken to show that table's rows; the first selected grid
            ' row wins.
            If mdlDateiInOut.FormHaupt.grdKosten.Rows(i).Selected = True Then
                TachoZeile = i
                Exit For
            End If
        Next

        'Quellzeile ist in Tabelle vorhanden, Komponenten in Optionsform anzeigen
        If TachoZeile > -1 Then
            'Ziel/Quellzeile Tabelle finden
            For i = 0 To mdlDateiInOut.TabelleKostenGesamt.Rows.Count - 1
                ' A table row matches when category and date equal grid columns 0 and 1, the
                ' amount in table column 5 equals grid column 3 once both are converted to Single,
                ' and the currency in column 6 equals grid column 4; comparing as Single lets
                ' differing text forms of the same number still match.
                If mdlDateiInOut.FormHaupt.grdKosten.Item(0, TachoZeile).Value = mdlDateiInOut.TabelleKostenGesamt.Rows(i).Item(0) _
                                        And mdlDateiInOut.FormHaupt.grdKosten.Item(1, TachoZeile).Value = mdlDateiInOut.TabelleKostenGesamt.Rows(i).Item(1) _
                                        And CType(mdlDateiInOut.FormHaupt.grdKosten.Item(3, TachoZeile).Value, Single) = CType(mdlDateiInOut.TabelleKostenGesamt.Rows(i).Item(5), Single) _
                                        And mdlDateiInOut.FormHaupt.grdKosten.Item(4, TachoZeile).Value = mdlDateiInOut.TabelleKostenGesamt.Rows(i).Item(6) Then

                    'Prüfen ob Bemerkung oder Zählerstand/Tankmenge leere Felder enthalten
                    If mdlDateiInOut.FormHaupt.grdKosten.Item(2, TachoZeile).Value = "" Then
                        If mdlDateiInOut.TabelleKostenGesamt.Rows(i).Item(2) = "" _
                            And mdlDateiInOut.TabelleKostenGesamt.Rows(i).Item(3) = "" Then
                            ' With an empty grid column 2, only a table row whose columns 2 and 3
                            ' are both empty counts, so an entry without remark or fuel data is
                            ' not confused with one that has them.
                            SelTabelleZeile = i
                            Exit For
                        End If

                    Else
                        'Prüfen ob Bemerkung übereinstimmt
                        If InStr(mdlDateiInOut.FormHaupt.grdKosten.Item(2, TachoZeile).Value, mdlDateiInOut.TabelleKostenGesamt.Rows(i).Item(2)) Then
                            ' InStr returns the 1-based position of table column 2 inside the grid
                            ' text, or 0 if it is absent, and any nonzero value counts as True; an
                            ' empty column 2 gives 1 and so matches as well, and the first match
                            ' in table order is taken.
                            SelTabelleZeile = i
                            Exit For
                        End If
                    End If

                End If

            Next

            'Falls Tabellenzeile nicht gefunden, Fenster schließen
            If SelTabelleZeile = -1 Then
                ' Exit Sub keeps Fenster_Anzeigen from indexing the table with -1 while the form
                ' closes during Load.
                Me.Close()
                Exit Sub
            End If

        Else
            'Quellzeile nicht vorhanden, kein Tacholistenzeile selektiert
            Me.Close()
            Exit Sub

        End If
        'OK

        Fenster_Anzeigen()

    End Sub

    Private Sub dtpDatum_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtpDatum.KeyPress

        'Fokus auf nächstes Eingabefeld setzen
        If e.KeyChar = Chr(13) Then

            ' Fuel entries are recognised by either the German or the English category text; they
            ' continue to the kilometre box and all others to the remarks box, matching the fields
            ' that Fenster_Anzeigen made visible.
            If mdlDateiInOut.TabelleKostenGesamt.Rows(SelTabelleZeile).Item(0) = "Tanken" _
                        Or mdlDateiInOut.TabelleKostenGesamt.Rows(SelTabelleZeile).Item(0) = "Fuel" Then

                txtKmStand.Focus()

            Else
                txtBemerkungen.Focus()

            End If

        End If

    End Sub

    Private Sub txtKmStand_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKmStand.TextChanged

        'Integerzahl prüfen
        Dim SelStart As Integer = txtKmStand.SelectionStart
        Dim IntStr As String = txtKmStand.Text
        ' The helper gets the text and caret position and may change both; Text is written back
        ' first because assigning it resets the caret, which SelectionStart then restores.
        Kontr_TextBox_Integer(IntStr, SelStart)
        txtKmStand.Text = IntStr
        txtKmStand.SelectionStart = SelStart

    End Sub

    Private Sub txtKmStand_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtKmStand.KeyPress

        'Fokus auf nächstes Eingabefeld setzen
        If e.KeyChar = Chr(13) Then
            txtKraftstMenge.Focus()
        End If

    End Sub

    Private Sub txtKraftstMenge_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKraftstMenge.TextChanged

        'Zahl prüfen
        Dim SelStart As Integer = txtKraftstMenge.SelectionStart
        Dim KommaStr As String = txtKraftstMenge.Text
        ' Same write-back pattern as txtKmStand_TextChanged, using the decimal check.
        Kontr_TextBox_Zahl(KommaStr, SelStart) 'Kommazahl, beim Tanken kann Menge auch eine Kommazahl sein
        txtKraftstMenge.Text = KommaStr
        txtKraftstMenge.SelectionStart = SelStart

    End Sub

    Private Sub txtKraftstMenge_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtKraftstMenge.KeyPress

        'Fokus auf nächstes Eingabefeld setzen
        If e.KeyChar = Chr(13) Then
            txtBetrag.Focus()
        End If

    End Sub

    Private Sub txtBetrag_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBetrag.TextChanged

        'Kommazahl prüfen
        Dim SelStart As Integer = txtBetrag.SelectionStart
        Dim KommaStr As String = txtBetrag.Text
        Kontr_TextBox_Zahl(KommaStr, SelStart)
        txtBetrag.Text = KommaStr
        txtBetrag.SelectionStart = SelStart

    End Sub

    Private Sub txtBetrag_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBetrag.KeyPress

        'Eintrag bestätigen
        If e.KeyChar = Chr(13) Then
            ' Enter in the amount field saves at once, handing the key event args on as the
            ' click's EventArgs.
            cmdOK_Click(sender, e)
        End If

    End Sub

    Private Sub txtBemerkungen_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBemerkungen.KeyPress

        'Fokus auf nächstes Eingabefeld setzen
        If e.KeyChar = Chr(13) Then
            txtBetrag.Focus()

        End If

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        'OK: Kostenarteintrag Frmliste Zeile ersetzen
        '  OK: Betragseitrag eingegeben ?
        '  OK: Quellzeile in Tabellendatei vorhanden ?

        If Not (txtBetrag.Text = "") Then
            'OK: Prüfen ob Tanken Eintrag geändert wird
            Dim NeueZeile As DataRow

            ' The replacement row always fills the table's 7 columns; category and currency come
            ' from labels filled from the old row, so only the date, the detail fields and the
            ' amount can change.
            If mdlDateiInOut.TabelleKostenGesamt.Rows(SelTabelleZeile).Item(0) = "Tanken" _
                Or mdlDateiInOut.TabelleKostenGesamt.Rows(SelTabelleZeile).Item(0) = "Fuel" Then

                NeueZeile = mdlDateiInOut.TabelleKostenGesamt.NewRow

                'OK: Tanken Eintrag vollständig ausgeben - 7 Spalten
                NeueZeile.Item(0) = lblKostenart.Text
                NeueZeile.Item(1) = dtpDatum.Value
                NeueZeile.Item(2) = txtKmStand.Text 'KmStand
                NeueZeile.Item(3) = txtKraftstMenge.Text 'Menge [l]
                ' For fuel, column 2 takes the kilometre reading and column 3 the quantity, both
                ' as text, and column 4 the full-tank flag.
                NeueZeile.Item(4) = chkVoll.Checked
                NeueZeile.Item(5) = CSng(txtBetrag.Text)
                NeueZeile.Item(6) = lblWaehr.Text
            Else

                'OK: Restliche Eintragsarten ausgeben - 7 Spalten
                NeueZeile = mdlDateiInOut.TabelleKostenGesamt.NewRow

                NeueZeile.Item(0) = lblKostenart.Text
                NeueZeile.Item(1) = dtpDatum.Value
                NeueZeile.Item(2) = txtBemerkungen.Text
                ' Non-fuel rows keep column 3 empty and the full flag False, so column 2 alone
                ' carries the remark.
                NeueZeile.Item(3) = ""
                NeueZeile.Item(4) = False
                NeueZeile.Item(5) = CSng(txtBetrag.Text)
                NeueZeile.Item(6) = lblWaehr.Text
            End If

            Dim Fehler As Boolean
            Dim InsertPos As Integer

            'OK: Neue Zeile in Kostentabelle einfügen
            If mdlDateiInOut.TabelleKostenGesamt.Rows.Count > 0 Then
                'Alter Eintrag wird zuerst entfernt, sonst ist er sein eigener Km-Nachbar
                Dim AlteWerte() As Object = mdlDateiInOut.TabelleKostenGesamt.Rows(SelTabelleZeile).ItemArray
                ' The values are copied out first because Remove detaches the row; afterwards
                ' every later row's index drops by one, so InsertPos refers to the table without
                ' the old entry.
                mdlDateiInOut.TabelleKostenGesamt.Rows.Remove(mdlDateiInOut.TabelleKostenGesamt.Rows(SelTabelleZeile))
                'Aktuelle Datenbank Einfügeposition finden, und Eintrag in Datenbank einfügen
                SelZeile_Einfuegen(InsertPos, NeueZeile, Fehler)
                ' A True result (Cancel) puts the old entry back at its place, and the dialog stays open.
                If Fehler = True Then 'Tabelleneintrag nicht möglich, da nicht alle Pflichtfelder gefüllt ?
                    ' The old values return as a fresh row at the same index, so SelTabelleZeile
                    ' still points at them when the user corrects the input and presses OK again.
                    mdlDateiInOut.TabelleKostenGesamt.Rows.InsertAt(mdlDateiInOut.TabelleKostenGesamt.NewRow, SelTabelleZeile)
                    mdlDateiInOut.TabelleKostenGesamt.Rows(SelTabelleZeile).ItemArray = AlteWerte
                    Exit Sub
                Else
                    If InsertPos > -1 Then
                        'Neuen Eintrag an Einfügeposition setzen
                        mdlDateiInOut.TabelleKostenGesamt.Rows.InsertAt(NeueZeile, InsertPos)
                    Else
                        mdlDateiInOut.TabelleKostenGesamt.Rows.Add(NeueZeile)
                    End If
                End If
            Else
                'Keine Zeile in Kostentabelle, neue Zeile einfügen
                mdlDateiInOut.TabelleKostenGesamt.Rows.Add(NeueZeile)
            End If

            ' Only a saved entry closes the form; an empty amount makes the click do nothing and
            ' leaves the dialog open.
            Me.Close()

        End If

    End Sub

    ''' <summary>
    ''' Sets the fixed captions once at load; any Optionen.Sprache value other than "English" gets
    ''' the German texts, the same fallback Fenster_Anzeigen uses for the field labels.
    ''' </summary>
    Private Sub Sprache_Einstellen_EintragAendern()

        'OK: Readonly: Überträgt alle nicht änderbaren Texte in Formular
        'OK: Bei Formularöffnung ausführen

        Select Case Optionen.Sprache

            Case "Deutsch"
                'Text in Formular übertragen
                Me.Text = "Eintrag ändern"
                lblBezKostenArt.Text = "Kostenart"
                chkVoll.Text = "voll getankt"
                lblDatum.Text = "Datum"
                lblBetrag.Text = "Betrag"

            Case "English"
                Me.Text = "Change entry"
                lblBezKostenArt.Text = "Category"
                chkVoll.Text = "filled up"
                lblDatum.Text = "Date"
                lblBetrag.Text = "Price"

            Case Else
                Me.Text = "Eintrag ändern"
                lblBezKostenArt.Text = "Kostenart"
                chkVoll.Text = "voll getankt"
                lblDatum.Text = "Datum"
                lblBetrag.Text = "Betrag"

        End Select

    End Sub

    ''' <summary>
    ''' Copies the stored entry into the fields and switches the layout between fuel and other
    ''' entries; it needs a valid SelTabelleZeile, which Load ensures before calling it.
    ''' </summary>
    Private Sub Fenster_Anzeigen()

        'OK: Alle Fensterfelder mit aktuellen Strings füllen - alter Kostenwert anzeigen
        lblKostenart.Text = mdlDateiInOut.TabelleKostenGesamt.Rows(SelTabelleZeile).Item(0)

        Try
            ' If column 1 can't be assigned as a date, for example when it holds DBNull, the
            ' picker shows today's date, which OK would then save.
            dtpDatum.Value = mdlDateiInOut.TabelleKostenGesamt.Rows(SelTabelleZeile).Item(1)
        Catch ex As Exception
            dtpDatum.Value = Today
        End Try


        If mdlDateiInOut.TabelleKostenGesamt.Rows(SelTabelleZeile).Item(0) = "Tanken" _
                Or mdlDateiInOut.TabelleKostenGesamt.Rows(SelTabelleZeile).Item(0) = "Fuel" Then

            Select Case Optionen.Sprache
                Case "Deutsch"
                    lblBem_1.Text = "Km Stand"
                    lblBem_2.Text = "Menge [l]"

                Case "English"
                    lblBem_1.Text = "Mileage"
                    lblBem_2.Text = "Amount [l]"

                Case Else
                    lblBem_1.Text = "Km Stand"
                    lblBem_2.Text = "Menge [l]"
            End Select

            ' Only fuel entries show kilometre, quantity and full-tank controls, and the remarks
            ' box is hidden.
            txtKmStand.Visible = True
            txtKraftstMenge.Visible = True
            lblBem_2.Visible = True
            chkVoll.Visible = True
            txtBemerkungen.Visible = False
            txtKmStand.Text = mdlDateiInOut.TabelleKostenGesamt.Rows(SelTabelleZeile).Item(2)
            txtKraftstMenge.Text = mdlDateiInOut.TabelleKostenGesamt.Rows(SelTabelleZeile).Item(3)
        Else

            Select Case Optionen.Sprache
                Case "Deutsch"
                    lblBem_1.Text = "Bemerkungen"

                Case "English"
                    lblBem_1.Text = "Remarks"

                Case Else
                    lblBem_1.Text = "Bemerkungen"

            End Select

            txtKmStand.Visible = False
            txtKraftstMenge.Visible = False
            lblBem_2.Visible = False
            chkVoll.Visible = False
            ' For non-fuel entries the remarks box takes the kilometre box's position and is
            ' enlarged to a height of 56 pixels.
            txtBemerkungen.Left = txtKmStand.Left
            txtBemerkungen.Top = txtKmStand.Top
            txtBemerkungen.Height = 56
            txtBemerkungen.Visible = True
            txtBemerkungen.Text = mdlDateiInOut.TabelleKostenGesamt.Rows(SelTabelleZeile).Item(2)
        End If

        'allgemein: Voll getankt, Betrag und Währung einfügen
        chkVoll.Checked = mdlDateiInOut.TabelleKostenGesamt.Rows(SelTabelleZeile).Item(4)
        ' chkVoll is set from column 4 even when it is hidden, and the amount is shown with two
        ' decimals in the current culture, so a stored 12.5 appears as 12.50 or 12,50.
        txtBetrag.Text = Format(mdlDateiInOut.TabelleKostenGesamt.Rows(SelTabelleZeile).Item(5), "0.00")
        ' The currency label is written back unchanged by cmdOK_Click as column 6.
        lblWaehr.Text = mdlDateiInOut.TabelleKostenGesamt.Rows(SelTabelleZeile).Item(6)
        'OK

    End Sub
End Class
