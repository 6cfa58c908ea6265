''' <summary>
''' Shows the trips of the default vehicle's driver's log for a month, a year or a chosen range, and
''' lets the user add, change, import and print trips. TabelleFahrtenbuchGesamt holds every trip,
''' and Fahrtenbuch_Anzeigen copies the trips whose start day falls in the period into
''' TabelleFahrtenbuchAnzeige, which is bound to the grid. A new trip is built from the input group
''' as a row of the full table, placed by SelZeile_Einfuegen_Fahrtenbuch, saved with
''' Write_Fahrtenbuch and then shown by rebuilding the display table. The change and import dialogs
''' are followed by the same write-and-rebuild pair. Keyword suggestions for destination, purpose
''' and visited people are stored and looked up per field, and column widths go from Optionen into
''' the grid on load and back on closing.
''' </summary>
Public Class frmFahrtenbuch

    ''' <summary>
    ''' Wie im Änderungsdialog: nach einer Rücktaste in einem Feld werden dort keine Stichwörter
    ''' mehr vorgeschlagen, bis die nächste Fahrt eingetragen ist.
    ''' </summary>
    Private BemAnzeigenAbbr_ReiseZiel As Boolean = False
    Private BemAnzeigenAbbr_ReiseZweck As Boolean = False
    Private BemAnzeigenAbbr_BesPers As Boolean = False

#Region "Load / Closing"

    ''' <summary>
    ''' Liest das Fahrtenbuch des Standardfahrzeugs (alte 1.0- und 2.0-Dateien werden dabei
    ''' umgewandelt) und zeigt die Fahrten des Monats von Datum. Ohne Standardfahrzeug wird keine
    ''' Eingabe angeboten, da nichts gespeichert werden könnte.
    ''' </summary>
    Private Sub frmFahrtenbuch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Anzeigetabelle mit den Spalten der Gesamttabelle
        If TabelleFahrtenbuchAnzeige.Columns.Count = 0 Then
            ' Columns are added only when the table has none. The table is kept outside this form,
            ' so opening the form a second time would otherwise try to add the same column names
            ' again.
            TabelleFahrtenbuchAnzeige.Columns.Add("Start", GetType(Date))
            TabelleFahrtenbuchAnzeige.Columns.Add("Ende", GetType(Date))
            ' Columns added without a type are string columns, so the km values are held as text
            ' and Fahrtenbuch_Anzeigen can put "" into empty fields.
            TabelleFahrtenbuchAnzeige.Columns.Add("km-Start")
            TabelleFahrtenbuchAnzeige.Columns.Add("km-Ende")
            TabelleFahrtenbuchAnzeige.Columns.Add("km-gefahren")
            TabelleFahrtenbuchAnzeige.Columns.Add("Art")
            TabelleFahrtenbuchAnzeige.Columns.Add("Reiseziel")
            TabelleFahrtenbuchAnzeige.Columns.Add("Reisezweck")
            TabelleFahrtenbuchAnzeige.Columns.Add("Besuchte Personen")
        End If
        ' Clear removes rows left from an earlier opening but keeps the columns.
        TabelleFahrtenbuchAnzeige.Clear()

        Call Befuellen_ZeitComboBoxen(cmbStartStunde, cmbStartMinute)
        Call Befuellen_ZeitComboBoxen(cmbEndeStunde, cmbEndeMinute)

        ' Captions must be set before the grid is bound, because the loop below copies each
        ' column's Caption into the grid header.
        Call Sprache_Einstellen_Fahrtenbuch()

        'Tabelle anbinden: Zeile i des Grids ist Zeile i der Anzeigetabelle
        grdFahrtenbuch.DataSource = TabelleFahrtenbuchAnzeige
        ' Sorting is switched off to keep grid row i equal to table row i. A sorted grid would
        ' reorder its rows against the display table.
        For i As Integer = 0 To grdFahrtenbuch.Columns.Count - 1
            grdFahrtenbuch.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
            grdFahrtenbuch.Columns(i).HeaderText = TabelleFahrtenbuchAnzeige.Columns(i).Caption
        Next
        ' Format "g" shows date and short time, so start and end show hours and minutes.
        grdFahrtenbuch.Columns(0).DefaultCellStyle.Format = "g"
        grdFahrtenbuch.Columns(1).DefaultCellStyle.Format = "g"
        ' The widths come from Optionen and are written back in FormClosing. Both places address
        ' the columns by index 0 to 8, so the column order must stay the same in both.
        grdFahrtenbuch.Columns(0).Width = Optionen.SpaltenLayOut.BreiteFBStart
        grdFahrtenbuch.Columns(1).Width = Optionen.SpaltenLayOut.BreiteFBEnde
        grdFahrtenbuch.Columns(2).Width = Optionen.SpaltenLayOut.BreiteFBStartKm
        grdFahrtenbuch.Columns(3).Width = Optionen.SpaltenLayOut.BreiteFBEndeKm
        grdFahrtenbuch.Columns(4).Width = Optionen.SpaltenLayOut.BreiteFBKMGef
        grdFahrtenbuch.Columns(5).Width = Optionen.SpaltenLayOut.BreiteFBArt
        grdFahrtenbuch.Columns(6).Width = Optionen.SpaltenLayOut.BreiteFBZiel
        grdFahrtenbuch.Columns(7).Width = Optionen.SpaltenLayOut.BreiteFBZweck
        grdFahrtenbuch.Columns(8).Width = Optionen.SpaltenLayOut.BreiteFBBesPers

        'Eingabefelder vorbelegen
        dtpStart.Value = Datum
        dtpEnde.Value = Datum
        cmbStartStunde.Text = "00"
        cmbStartMinute.Text = "00"
        cmbEndeStunde.Text = "00"
        cmbEndeMinute.Text = "00"
        ' The index picks from the two items Sprache_Einstellen_Fahrtenbuch added above: 0 is
        ' Privat and 1 is Geschäftlich.
        cmbPrivGesch.SelectedIndex = Optionen.StdFahrtPrivGesch
        ' Eintragen stays disabled until txtKm_TextChanged finds text in both km fields.
        cmdEintragen.Enabled = False

        'Fahrtenbuch einlesen (das Fortschrittsfenster der Konvertierung danach schließen)
        If Optionen.DefFzgID > -1 Then
            Call Read_Fahrtenbuch()
            ' Read_Fahrtenbuch may have shown the default PBar instance while converting old
            ' files, and it is closed here.
            PBar.Close()
        Else
            ' Without a default vehicle, new entries, changes and imports are disabled. The grid
            ' still shows whatever the full table holds.
            grpNeuerEintrag.Enabled = False
            cmdAendern.Enabled = False
            mnuImport.Enabled = False
        End If

        ' Setting dtpDatum raises ValueChanged only when the value actually differs, so the
        ' explicit call below rebuilds the view even when the date is unchanged.
        dtpDatum.Value = Datum
        Call Fahrtenbuch_Anzeigen()

        'Haftungshinweis
        If Optionen.HinwFahrtBuchAnz = True Then
            ' The notice is shown modally only after the form and its data are loaded.
            frmFahrtenbuchHinweis.ShowDialog()
        End If
    End Sub

    Private Sub frmFahrtenbuch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Spaltenbreiten merken (Write_Optionen schreibt sie)
        Optionen.SpaltenLayOut.BreiteFBStart = grdFahrtenbuch.Columns(0).Width
        Optionen.SpaltenLayOut.BreiteFBEnde = grdFahrtenbuch.Columns(1).Width
        Optionen.SpaltenLayOut.BreiteFBStartKm = grdFahrtenbuch.Columns(2).Width
        Optionen.SpaltenLayOut.BreiteFBEndeKm = grdFahrtenbuch.Columns(3).Width
        Optionen.SpaltenLayOut.BreiteFBKMGef = grdFahrtenbuch.Columns(4).Width
        Optionen.SpaltenLayOut.BreiteFBArt = grdFahrtenbuch.Columns(5).Width
        Optionen.SpaltenLayOut.BreiteFBZiel = grdFahrtenbuch.Columns(6).Width
        Optionen.SpaltenLayOut.BreiteFBZweck = grdFahrtenbuch.Columns(7).Width
        Optionen.SpaltenLayOut.BreiteFBBesPers = grdFahrtenbuch.Columns(8).Width
    End Sub

#End Region

#Region "Zeitraum"

    Private Sub dtpDatum_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDatum.ValueChanged
        ' The time part is dropped because Datum only serves as the reference day for the month
        ' and year filters in Fahrtenbuch_Anzeigen.
        Datum = dtpDatum.Value.Date
        Call Fahrtenbuch_Anzeigen()
    End Sub

    Private Sub mnuMonat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMonat.Click
        ' Exactly one of the three items stays checked. Fahrtenbuch_Anzeigen tests Monat first,
        ' then Jahr, and otherwise uses the custom range.
        mnuMonat.Checked = True
        mnuJahr.Checked = False
        mnuBenutzerdef.Checked = False
        Call Fahrtenbuch_Anzeigen()
    End Sub

    Private Sub mnuJahr_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuJahr.Click
        mnuMonat.Checked = False
        mnuJahr.Checked = True
        mnuBenutzerdef.Checked = False
        Call Fahrtenbuch_Anzeigen()
    End Sub

    ''' <summary>
    ''' Benutzerdefinierter Zeitraum oder alle Daten; der Dialog gibt den Zeitraum in StartDatum
    ''' und EndDatum zurück (bei allen Daten vom ersten bis zum letzten Fahrtdatum).
    ''' </summary>
    Private Sub mnuBenutzerdef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBenutzerdef.Click
        Dim ZeitrBenDef As New frmMiscZeitrBenDef
        ZeitrBenDef.StartDatum = AnzeigeStartDatum
        ZeitrBenDef.EndDatum = AnzeigeEndDatum
        ZeitrBenDef.AufrufForm = "Fahrtenbuch"
        ZeitrBenDef.ShowDialog()
        ' The dates are read back once the modal dialog has closed, and only the custom branch of
        ' Fahrtenbuch_Anzeigen uses them.
        AnzeigeStartDatum = ZeitrBenDef.StartDatum
        AnzeigeEndDatum = ZeitrBenDef.EndDatum
        mnuMonat.Checked = False
        mnuJahr.Checked = False
        mnuBenutzerdef.Checked = True
        Call Fahrtenbuch_Anzeigen()
    End Sub

#End Region

#Region "Neue Fahrt"

    Private Sub cmbZeit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStartStunde.TextChanged, cmbStartMinute.TextChanged, cmbEndeStunde.TextChanged, cmbEndeMinute.TextChanged
        Dim Feld As System.Windows.Forms.ComboBox = sender
        Dim Start As Integer
        Dim Text As String

        ' The caret position is saved and handed to Kontr_TextBox_Integer together with the text.
        ' Both come back in the same variables and are written back to the field.
        Start = Feld.SelectionStart
        Text = Feld.Text
        Kontr_TextBox_Integer(Text, Start)
        Feld.Text = Text
        Feld.SelectionStart = Start

        ' Anything after two digits is cut off and the caret is placed at the end, so typing "123"
        ' leaves "12".
        If Feld.Text.Length > 2 Then
            Feld.Text = Mid(Feld.Text, 1, 2)
            Feld.SelectionStart = 2
        End If

        'Stunden über 23 werden 23, Minuten über 59 werden 00 (wie im Änderungsdialog)
        If Feld.Text <> "" Then
            If (Feld Is cmbStartStunde Or Feld Is cmbEndeStunde) And CInt(Feld.Text) > 23 Then
                Feld.Text = "23"
            ElseIf (Feld Is cmbStartMinute Or Feld Is cmbEndeMinute) And CInt(Feld.Text) > 59 Then
                Feld.Text = "00"
            End If
        End If
    End Sub

    Private Sub cmbZeit_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStartStunde.Leave, cmbStartMinute.Leave, cmbEndeStunde.Leave, cmbEndeMinute.Leave
        Dim Feld As System.Windows.Forms.ComboBox = sender
        ' Val returns 0 for empty or non-numeric text, so leaving an empty field gives "00" and
        ' "7" becomes "07".
        Feld.Text = Format(CInt(Val(Feld.Text)), "00")
    End Sub

    Private Sub dtpStart_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpStart.ValueChanged, dtpEnde.ValueChanged
        'Das Ende liegt nie vor dem Start
        If dtpEnde.Value < dtpStart.Value Then
            ' Setting dtpEnde raises this handler again, and that second pass finds the end no
            ' longer before the start. The comparison includes the pickers' time of day.
            dtpEnde.Value = dtpStart.Value
        End If
    End Sub

    Private Sub txtKm_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKmStart.TextChanged, txtKmEnde.TextChanged
        Dim Feld As System.Windows.Forms.TextBox = sender
        Dim Start As Integer
        Dim Text As String

        Start = Feld.SelectionStart
        Text = Feld.Text
        Kontr_TextBox_Integer(Text, Start)
        Feld.Text = Text
        Feld.SelectionStart = Start

        'Beide km-Stände werden für km-gefahren gebraucht
        cmdEintragen.Enabled = (txtKmStart.Text <> "" And txtKmEnde.Text <> "")
    End Sub

    Private Sub txtReiseZiel_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtReiseZiel.KeyUp
        ' Suggestions are only offered when there is text, the option is on and this field has had
        ' no backspace since the last trip. The key combines the table name with the control name,
        ' so each field has its own keyword list. cmdEintragen_Click saves keywords under the same
        ' key.
        If txtReiseZiel.Text <> "" And Optionen.BemSpeichern = True And BemAnzeigenAbbr_ReiseZiel = False Then
            Call Bemerkung_Vorschlagen(txtReiseZiel, TabelleFahrtenbuchGesamt.TableName & "_" & txtReiseZiel.Name)
        End If
    End Sub

    Private Sub txtReiseZweck_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtReiseZweck.KeyUp
        If txtReiseZweck.Text <> "" And Optionen.BemSpeichern = True And BemAnzeigenAbbr_ReiseZweck = False Then
            Call Bemerkung_Vorschlagen(txtReiseZweck, TabelleFahrtenbuchGesamt.TableName & "_" & txtReiseZweck.Name)
        End If
    End Sub

    Private Sub txtBesPers_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBesPers.KeyUp
        If txtBesPers.Text <> "" And Optionen.BemSpeichern = True And BemAnzeigenAbbr_BesPers = False Then
            Call Bemerkung_Vorschlagen(txtBesPers, TabelleFahrtenbuchGesamt.TableName & "_" & txtBesPers.Name)
        End If
    End Sub

    Private Sub txtBem_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtReiseZiel.KeyPress, txtReiseZweck.KeyPress, txtBesPers.KeyPress
        ' Chr(8) is backspace. KeyPress comes before KeyUp, so the KeyUp of the same backspace
        ' already sees the flag and offers no suggestion.
        If e.KeyChar = Chr(8) Then
            If sender Is txtReiseZiel Then BemAnzeigenAbbr_ReiseZiel = True
            If sender Is txtReiseZweck Then BemAnzeigenAbbr_ReiseZweck = True
            If sender Is txtBesPers Then BemAnzeigenAbbr_BesPers = True
        End If
    End Sub

    ''' <summary>
    ''' Baut die Zeile wie frmFahrtenbuchAendern.cmdOK und reiht sie mit
    ''' SelZeile_Einfuegen_Fahrtenbuch nach dem Startzeitpunkt ein. Passt der km-Stand nicht zum
    ''' Datum (Meldung dort), wird nichts eingetragen und die Eingabe bleibt zum Korrigieren stehen.
    ''' </summary>
    Private Sub cmdEintragen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEintragen.Click
        Dim Zeile As DataRow
        Dim SelZeile As Integer
        Dim Fehler As Boolean

        Zeile = TabelleFahrtenbuchGesamt.NewRow
        ' Hours and minutes come through Val, so an empty box counts as 0, and seconds are always
        ' 0.
        Zeile.Item(0) = New Date(dtpStart.Value.Year, dtpStart.Value.Month, dtpStart.Value.Day, CInt(Val(cmbStartStunde.Text)), CInt(Val(cmbStartMinute.Text)), 0)
        Zeile.Item(1) = New Date(dtpEnde.Value.Year, dtpEnde.Value.Month, dtpEnde.Value.Day, CInt(Val(cmbEndeStunde.Text)), CInt(Val(cmbEndeMinute.Text)), 0)
        Zeile.Item(2) = txtKmStart.Text
        Zeile.Item(3) = txtKmEnde.Text
        ' The km driven are stored as text: for example, 12500 to 12730 gives "230". Both fields
        ' hold text here, because the button is enabled only then.
        Zeile.Item(4) = CStr(CInt(txtKmEnde.Text) - CInt(txtKmStart.Text))
        Zeile.Item(5) = cmbPrivGesch.Text
        Zeile.Item(6) = txtReiseZiel.Text
        Zeile.Item(7) = txtReiseZweck.Text
        Zeile.Item(8) = txtBesPers.Text

        ' SelZeile returns the insert position and Fehler returns whether the km reading conflicts
        ' with the date. On an error the row is dropped, and the inputs stay in place for
        ' correction.
        Call SelZeile_Einfuegen_Fahrtenbuch(SelZeile, Zeile, Fehler)
        If Fehler = True Then
            Exit Sub
        End If
        ' A SelZeile of -1 appends the row at the end. Any other value inserts it before that
        ' index, which keeps the full table ordered by start time.
        If SelZeile = -1 Then
            TabelleFahrtenbuchGesamt.Rows.Add(Zeile)
        Else
            TabelleFahrtenbuchGesamt.Rows.InsertAt(Zeile, SelZeile)
        End If

        'Stichwörter merken
        If Optionen.BemSpeichern = True And txtReiseZiel.Text <> "" Then
            ' Keywords are saved under the same per-field key that the KeyUp handlers use for
            ' suggestions.
            Call Bemerkung_Speichern(txtReiseZiel.Text, TabelleFahrtenbuchGesamt.TableName & "_" & txtReiseZiel.Name)
        End If
        If Optionen.BemSpeichern = True And txtReiseZweck.Text <> "" Then
            Call Bemerkung_Speichern(txtReiseZweck.Text, TabelleFahrtenbuchGesamt.TableName & "_" & txtReiseZweck.Name)
        End If
        If Optionen.BemSpeichern = True And txtBesPers.Text <> "" Then
            Call Bemerkung_Speichern(txtBesPers.Text, TabelleFahrtenbuchGesamt.TableName & "_" & txtBesPers.Name)
        End If

        ' The log is written to file after every single trip, before the view is rebuilt from the
        ' updated full table.
        Call Write_Fahrtenbuch()
        Call Fahrtenbuch_Anzeigen()

        'Eingabe für die nächste Fahrt leeren
        txtKmStart.Text = ""
        txtKmEnde.Text = ""
        txtReiseZiel.Text = ""
        txtReiseZweck.Text = ""
        txtBesPers.Text = ""
        ' Only the km and text fields are cleared. Dates, times and the trip type stay as they
        ' were for the next entry, and resetting the flags lets suggestions resume.
        BemAnzeigenAbbr_ReiseZiel = False
        BemAnzeigenAbbr_ReiseZweck = False
        BemAnzeigenAbbr_BesPers = False
    End Sub

#End Region

#Region "Ändern / Import / Drucken / Schließen"

    Private Sub cmdAendern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAendern.Click
        Dim FahrtenbuchAendern As New frmFahrtenbuchAendern
        ' Once the modal dialog closes, the log is written and the view rebuilt in every case,
        ' whether or not anything changed.
        FahrtenbuchAendern.ShowDialog()
        Call Write_Fahrtenbuch()
        Call Fahrtenbuch_Anzeigen()
    End Sub

    Private Sub mnuImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuImport.Click
        Dim FahrtenbuchImport As New frmFahrtenbuchImport
        ' As with the change dialog, writing and rebuilding run in every case after the modal
        ' import dialog closes.
        FahrtenbuchImport.ShowDialog()
        Call Write_Fahrtenbuch()
        Call Fahrtenbuch_Anzeigen()
    End Sub

    Private Sub mnuDrucken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDrucken.Click
        Dim FahrtenbuchDrucken As New frmFahrtenbuchDrucken
        ' Printing runs in its own modal dialog. Nothing is written or rebuilt afterwards.
        FahrtenbuchDrucken.ShowDialog()
    End Sub

    Private Sub cmdSchliessen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSchliessen.Click, mnuSchliessen.Click
        ' Close raises FormClosing, which stores the column widths in Optionen.
        Me.Close()
    End Sub

#End Region

#Region "Sonstige Routinen"

    ''' <summary>
    ''' Füllt die Anzeigetabelle neu mit Kopien der Fahrten des Zeitraums, gewählt nach dem
    ''' Startdatum (tageweise verglichen): Monat oder Jahr von Datum, sonst
    ''' AnzeigeStartDatum..AnzeigeEndDatum. Leere Felder werden "", damit der Änderungsdialog
    ''' alle Spalten vergleichen kann.
    ''' </summary>
    Private Sub Fahrtenbuch_Anzeigen()
        Dim StartTag As Date
        Dim ImZeitraum As Boolean
        Dim NeueZeile As DataRow

        ' The bound grid follows the display table, so clearing and refilling it is enough to
        ' update the view.
        TabelleFahrtenbuchAnzeige.Clear()
        For Each Zeile As DataRow In TabelleFahrtenbuchGesamt.Rows
            ' Column 0 holds the start time, and only its day counts. A trip starting on the last
            ' day of a month at 23:30 belongs to that month even if it ends in the next one.
            StartTag = CDate(Zeile.Item(0)).Date
            If mnuMonat.Checked = True Then
                ImZeitraum = (StartTag.Year = Datum.Year And StartTag.Month = Datum.Month)
            ElseIf mnuJahr.Checked = True Then
                ImZeitraum = (StartTag.Year = Datum.Year)
            Else
                ' For a custom range, both the first and the last day are included.
                ImZeitraum = (StartTag >= AnzeigeStartDatum.Date And StartTag <= AnzeigeEndDatum.Date)
            End If
            If ImZeitraum = True Then
                NeueZeile = TabelleFahrtenbuchAnzeige.NewRow
                ' Columns are copied by index, so both tables must keep the same nine-column order
                ' that the load handler builds.
                For i As Integer = 0 To 8
                    If IsDBNull(Zeile.Item(i)) Then
                        NeueZeile.Item(i) = ""
                    Else
                        NeueZeile.Item(i) = Zeile.Item(i)
                    End If
                Next
                TabelleFahrtenbuchAnzeige.Rows.Add(NeueZeile)
            End If
        Next
    End Sub

    Private Sub Sprache_Einstellen_Fahrtenbuch()
        ' These captions reach the grid headers only through the copy loop in the load handler, so
        ' calling this later would not relabel a grid that is already bound.
        Select Case Optionen.Sprache

#Region "Deutsch"

            Case "Deutsch"
                Me.Text = "Fahrtenbuch"
                mnuDatei.Text = "Datei"
                mnuImport.Text = "Importieren..."
                mnuDrucken.Text = "Drucken..."
                mnuSchliessen.Text = "Schließen"
                mnuZeitraum.Text = "Zeitraum"
                mnuMonat.Text = "Monat"
                mnuJahr.Text = "Jahr"
                mnuBenutzerdef.Text = "Benutzerdefiniert..."
                lblDatum.Text = "Datum"
                grpNeuerEintrag.Text = "Neue Fahrt"
                lblStart.Text = "Start"
                lblEnde.Text = "Ende"
                lblKmStart.Text = "km-Stand"
                lblKmEnde.Text = "km-Stand"
                lblArt.Text = "Art"
                lblZiel.Text = "Reiseziel"
                lblZweck.Text = "Reisezweck"
                lblBesPersonen.Text = "Besuchte Personen"
                cmdEintragen.Text = "Eintragen"
                cmdAendern.Text = "Ändern..."
                cmdSchliessen.Text = "Schließen"

                TabelleFahrtenbuchAnzeige.Columns(0).Caption = "Start"
                TabelleFahrtenbuchAnzeige.Columns(1).Caption = "Ende"
                TabelleFahrtenbuchAnzeige.Columns(2).Caption = "km-Start"
                TabelleFahrtenbuchAnzeige.Columns(3).Caption = "km-Ende"
                TabelleFahrtenbuchAnzeige.Columns(4).Caption = "km-gefahren"
                TabelleFahrtenbuchAnzeige.Columns(5).Caption = "Art"
                TabelleFahrtenbuchAnzeige.Columns(6).Caption = "Reiseziel"
                TabelleFahrtenbuchAnzeige.Columns(7).Caption = "Reisezweck"
                TabelleFahrtenbuchAnzeige.Columns(8).Caption = "Besuchte Personen"

#End Region

#Region "Englisch"

            Case "English"
                Me.Text = "Driver's log"
                mnuDatei.Text = "File"
                mnuImport.Text = "Import..."
                mnuDrucken.Text = "Print..."
                mnuSchliessen.Text = "Close"
                mnuZeitraum.Text = "Period"
                mnuMonat.Text = "Month"
                mnuJahr.Text = "Year"
                mnuBenutzerdef.Text = "User-defined..."
                lblDatum.Text = "Date"
                grpNeuerEintrag.Text = "New trip"
                lblStart.Text = "Start"
                lblEnde.Text = "Finish"
                lblKmStart.Text = "Mileage"
                lblKmEnde.Text = "Mileage"
                lblArt.Text = "Type"
                lblZiel.Text = "Destination"
                lblZweck.Text = "Purpose"
                lblBesPersonen.Text = "Visited people"
                cmdEintragen.Text = "Add"
                cmdAendern.Text = "Change..."
                cmdSchliessen.Text = "Close"

                TabelleFahrtenbuchAnzeige.Columns(0).Caption = "Start"
                TabelleFahrtenbuchAnzeige.Columns(1).Caption = "End"
                TabelleFahrtenbuchAnzeige.Columns(2).Caption = "Mileage-start"
                TabelleFahrtenbuchAnzeige.Columns(3).Caption = "Mileage-end"
                TabelleFahrtenbuchAnzeige.Columns(4).Caption = "Mileagediff."
                TabelleFahrtenbuchAnzeige.Columns(5).Caption = "Type"
                TabelleFahrtenbuchAnzeige.Columns(6).Caption = "Destination"
                TabelleFahrtenbuchAnzeige.Columns(7).Caption = "Purpose"
                TabelleFahrtenbuchAnzeige.Columns(8).Caption = "People visited"

#End Region

#Region "Fallback"

            ' Any language other than German or English gets the German texts.
            Case Else
                Me.Text = "Fahrtenbuch"
                mnuDatei.Text = "Datei"
                mnuImport.Text = "Importieren..."
                mnuDrucken.Text = "Drucken..."
                mnuSchliessen.Text = "Schließen"
                mnuZeitraum.Text = "Zeitraum"
                mnuMonat.Text = "Monat"
                mnuJahr.Text = "Jahr"
                mnuBenutzerdef.Text = "Benutzerdefiniert..."
                lblDatum.Text = "Datum"
                grpNeuerEintrag.Text = "Neue Fahrt"
                lblStart.Text = "Start"
                lblEnde.Text = "Ende"
                lblKmStart.Text = "km-Stand"
                lblKmEnde.Text = "km-Stand"
                lblArt.Text = "Art"
                lblZiel.Text = "Reiseziel"
                lblZweck.Text = "Reisezweck"
                lblBesPersonen.Text = "Besuchte Personen"
                cmdEintragen.Text = "Eintragen"
                cmdAendern.Text = "Ändern..."
                cmdSchliessen.Text = "Schließen"

                TabelleFahrtenbuchAnzeige.Columns(0).Caption = "Start"
                TabelleFahrtenbuchAnzeige.Columns(1).Caption = "Ende"
                TabelleFahrtenbuchAnzeige.Columns(2).Caption = "km-Start"
                TabelleFahrtenbuchAnzeige.Columns(3).Caption = "km-Ende"
                TabelleFahrtenbuchAnzeige.Columns(4).Caption = "km-gefahren"
                TabelleFahrtenbuchAnzeige.Columns(5).Caption = "Art"
                TabelleFahrtenbuchAnzeige.Columns(6).Caption = "Reiseziel"
                TabelleFahrtenbuchAnzeige.Columns(7).Caption = "Reisezweck"
                TabelleFahrtenbuchAnzeige.Columns(8).Caption = "Besuchte Personen"

#End Region

        End Select

        'Die Art heißt in jeder Sprache "Privat" / "Geschäftlich" (wie im Änderungsdialog)
        cmbPrivGesch.Items.Clear()
        ' Items are cleared first so that repeated calls don't duplicate them. The order matters,
        ' because Optionen.StdFahrtPrivGesch is applied as an index: 0 is Privat and 1 is
        ' Geschäftlich.
        cmbPrivGesch.Items.Add("Privat")
        cmbPrivGesch.Items.Add("Geschäftlich")
    End Sub

#End Region

End Class
