''' <summary>
''' The logbook of the default vehicle. The grid is bound to TabelleFahrtenbuchAnzeige without sort
''' or filter, so grid row i is row i of that table; frmFahrtenbuchAendern relies on it through
''' Erm_SelZeile_Grd(FormFahrtenbuch.grdFahrtenbuch, TabelleFahrtenbuchAnzeige).
''' </summary>
Public Class frmFahrtenbuch

    '####################################################################################################################################################

    Private Sub frmFahrtenbuch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Anzeigetabelle nur einmal anlegen, danach wird sie nur geleert und neu befüllt.
        If TabelleFahrtenbuchAnzeige.Columns.Count = 0 Then
            ' Columns.Add with only a name creates String columns, so the km readings and trip
            ' texts are stored as text.
            TabelleFahrtenbuchAnzeige.Columns.Add("Start")
            TabelleFahrtenbuchAnzeige.Columns.Add("Ende")
            TabelleFahrtenbuchAnzeige.Columns.Add("km-Start")
            TabelleFahrtenbuchAnzeige.Columns.Add("km-Ende")
            TabelleFahrtenbuchAnzeige.Columns.Add("km-gefahren")
            TabelleFahrtenbuchAnzeige.Columns.Add("Reiseziel")
            TabelleFahrtenbuchAnzeige.Columns.Add("Reisezweck")
            TabelleFahrtenbuchAnzeige.Columns.Add("Besuchte Personen")
            ' Only Start and End are switched to DateTime. The table still allows this here
            ' because it has no rows yet.
            TabelleFahrtenbuchAnzeige.Columns(0).DataType = GetType(DateTime)
            TabelleFahrtenbuchAnzeige.Columns(1).DataType = GetType(DateTime)
        End If
        ' The grid generates its columns from the table behind the view, in the same order, and
        ' the header texts set by index later rely on that order.
        grdFahrtenbuch.DataSource = ViewTabelleFahrtenbuchAnzeige
        For i As Integer = 0 To grdFahrtenbuch.Columns.Count - 1
            ' Sorting in the grid would break the row order that the change dialog relies on.
            grdFahrtenbuch.Columns(i).SortMode = DataGridViewColumnSortMode.NotSortable
        Next i
        ' The "g" format shows the short date with the short time, so the hour and minute of each
        ' trip stay visible.
        grdFahrtenbuch.Columns(0).DefaultCellStyle.Format = "g"
        grdFahrtenbuch.Columns(1).DefaultCellStyle.Format = "g"

        ' Empty old yearly files are removed first.
        Del_LeereDateien("DriverLog")
        ' Read_Fahrtenbuch fills TabelleFahrtenbuchGesamt, which is the source for every refill of
        ' the display.
        Read_Fahrtenbuch()
        'Ein altes Fahrtenbuch wurde konvertiert und wird gleich als .co gespeichert.
        If AenderungFahrtenbuch = True Then Write_Fahrtenbuch()

        'Ohne Standardfahrzeug kann nichts gespeichert werden, also auch nichts eingetragen.
        If Optionen.DefFzgID = -1 Then
            ' Import and change are disabled along with the entry group, so no control on this
            ' form can add or alter trips.
            grpNeueFahrt.Enabled = False
            cmdAendern.Enabled = False
            cmdImport.Enabled = False
            mnuImport.Enabled = False
        End If

        ' Assigning dtpDatum raises ValueChanged only if the value differs, and that handler
        ' already refills the display; the explicit call below covers the case where the value
        ' stays the same. Setting dtpStart before dtpEnde lets the start handler keep the end from
        ' lying before it.
        dtpDatum.Value = Datum
        dtpStart.Value = Datum
        dtpEnde.Value = Datum
        Call Fahrtenbuch_Anzeigen()

        ' Load runs before the form is first shown, so this hint dialog appears before the logbook
        ' window itself.
        If Optionen.HinwFahrtBuchAnz = True Then
            Dim Hinweis As New frmFahrtenbuchHinweis
            Hinweis.ShowDialog()
        End If

    End Sub

    '####################################################################################################################################################

    Private Sub frmFahrtenbuch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Write_Fahrtenbuch writes only when AenderungFahrtenbuch is True.
        Write_Fahrtenbuch()

    End Sub

    '####################################################################################################################################################

    Private Sub dtpDatum_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDatum.ValueChanged

        ' Datum is shared with frmHaupt, which compares its own picker with Datum after this
        ' dialog closes and follows the new day.
        Datum = dtpDatum.Value
        Call Fahrtenbuch_Anzeigen()

    End Sub

    '####################################################################################################################################################

    Private Sub mnuMonat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMonat.Click

        ' The three checks are exclusive. Fahrtenbuch_Anzeigen and the title text both read them
        ' to choose the period.
        mnuMonat.Checked = True
        mnuJahr.Checked = False
        mnuBenutzerdef.Checked = False
        Call Fahrtenbuch_Anzeigen()

    End Sub

    '####################################################################################################################################################

    Private Sub mnuJahr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuJahr.Click

        mnuMonat.Checked = False
        mnuJahr.Checked = True
        mnuBenutzerdef.Checked = False
        Call Fahrtenbuch_Anzeigen()

    End Sub

    '####################################################################################################################################################

    Private Sub mnuBenutzerdef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBenutzerdef.Click

        ' frmMiscZeitrBenDef leaves its result in BenDefStartDatum / BenDefEndDatum; with "Alle
        ' Daten" it spans all trips of TabelleFahrtenbuchGesamt.
        ZeigeAlleDaten = False
        ' BenutzerZeitr is set before ShowDialog, so it already holds "Fahrtenbuch" while the
        ' dialog runs.
        BenutzerZeitr = "Fahrtenbuch"
        Dim Zeitraum As New frmMiscZeitrBenDef
        Zeitraum.ShowDialog()

        ' The custom period becomes the active one however the dialog was closed.
        mnuMonat.Checked = False
        mnuJahr.Checked = False
        mnuBenutzerdef.Checked = True
        Call Fahrtenbuch_Anzeigen()

    End Sub

    '####################################################################################################################################################

    Private Sub mnuBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBeenden.Click, cmdOK.Click

        Me.Close()

    End Sub

    '####################################################################################################################################################

    Private Sub cmdAendern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAendern.Click

        ' Erm_SelZeile_Grd returns -1 when no row applies, and the change dialog opens only for a
        ' valid row. The dialog reaches this grid through the global FormFahrtenbuch, which
        ' frmHaupt assigns before showing this form.
        If Erm_SelZeile_Grd(grdFahrtenbuch, TabelleFahrtenbuchAnzeige) > -1 Then
            Dim Aendern As New frmFahrtenbuchAendern
            Aendern.ShowDialog()
            ' After editing, the display is rebuilt from TabelleFahrtenbuchGesamt, because the
            ' display rows are only copies.
            Call Fahrtenbuch_Anzeigen()
        End If

    End Sub

    '####################################################################################################################################################

    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click, mnuImport.Click

        ' In replace mode the import puts a new table into TabelleFahrtenbuchGesamt, so the
        ' display is always refilled from the global and never from a kept reference.
        Dim Import As New frmFahrtenbuchImport
        Import.ShowDialog()
        Call Fahrtenbuch_Anzeigen()

    End Sub

    '####################################################################################################################################################

    Private Sub dtpStart_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpStart.ValueChanged

        'Wie in frmFahrtenbuchAendern: das Ende liegt nie vor dem Start.
        If dtpEnde.Value < dtpStart.Value Then dtpEnde.Value = dtpStart.Value

    End Sub

    '####################################################################################################################################################

    Private Sub dtpEnde_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpEnde.ValueChanged

        ' Moving the end before the start snaps it back to the start. That assignment raises
        ' ValueChanged once more, but the condition is then false, so the handler stops.
        If dtpEnde.Value < dtpStart.Value Then dtpEnde.Value = dtpStart.Value

    End Sub

    '####################################################################################################################################################

    Private Sub txtZeit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartZeit.Click, txtEndeZeit.Click

        ' Clicking a time box selects all of its text, so typing replaces the time instead of
        ' inserting into it.
        Dim Box As TextBox = sender
        Box.SelectionStart = 0
        Box.SelectionLength = Box.Text.Length

    End Sub

    '####################################################################################################################################################

    Private Sub txtZeit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartZeit.TextChanged, txtEndeZeit.TextChanged

        Dim Box As TextBox = sender
        ' The caret is saved before the text is rewritten, because assigning Text puts it back to
        ' the start. Kontr_TextBox_UhrZeit works on the copies in Text and CursorPosition, which
        ' are then written back to the box.
        Dim CursorPosition As Integer = Box.SelectionStart
        Dim Text As String = Box.Text
        Call Kontr_TextBox_UhrZeit(Text, CursorPosition)
        Box.Text = Text
        Box.SelectionStart = CursorPosition

    End Sub

    '####################################################################################################################################################

    Private Sub txtZeit_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartZeit.Leave, txtEndeZeit.Leave

        Dim Box As TextBox = sender
        Dim Text As String = Box.Text
        ' On leaving the box the time is normalised by Format_TextBox_Uhrzeit, the same call that
        ' cmdEintragen_Click makes before it parses the time.
        Call Format_TextBox_Uhrzeit(Text)
        Box.Text = Text

    End Sub

    '####################################################################################################################################################

    Private Sub txtKm_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKmStart.TextChanged, txtKmEnde.TextChanged

        Dim Box As TextBox = sender
        Dim CursorPosition As Integer = Box.SelectionStart
        Dim Text As String = Box.Text
        ' This follows the same pattern as the time boxes, but uses the integer check for km
        ' readings.
        Call Kontr_TextBox_Integer(Text, CursorPosition)
        Box.Text = Text
        Box.SelectionStart = CursorPosition
        ' km-gefahren is computed with CInt from both readings, so both are needed.
        cmdEintragen.Enabled = txtKmStart.Text <> "" And txtKmEnde.Text <> ""

    End Sub

    '####################################################################################################################################################

    Private Sub cmdEintragen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEintragen.Click

        Dim FbAktuell As DataRow
        Dim Text As String

        ' The button is normally disabled in this state. The check repeats the rule because the
        ' CInt calls below need both readings.
        If txtKmStart.Text = "" Or txtKmEnde.Text = "" Then Exit Sub

        'Zeiten wie beim Verlassen der Felder auf HH:MM bringen.
        Text = txtStartZeit.Text : Call Format_TextBox_Uhrzeit(Text) : txtStartZeit.Text = Text
        Text = txtEndeZeit.Text : Call Format_TextBox_Uhrzeit(Text) : txtEndeZeit.Text = Text

        ' The row is built as frmFahrtenbuchAendern.cmdOK_Click fills it: date from the picker,
        ' hour and minutes from the HH:MM text, km-gefahren as text.
        FbAktuell = TabelleFahrtenbuchGesamt.NewRow
        ' Hours come from the first two characters and minutes from the last two: "07:45" has
        ' length 5, so Mid starts at 4 and gives "45". The parts must be valid for the Date
        ' constructor, with hours from 0 to 23 and minutes from 0 to 59.
        FbAktuell(0) = New Date(dtpStart.Value.Year, dtpStart.Value.Month, dtpStart.Value.Day, CInt(Mid(txtStartZeit.Text, 1, 2)), CInt(Mid(txtStartZeit.Text, Len(txtStartZeit.Text) - 1, 2)), 0)
        FbAktuell(1) = New Date(dtpEnde.Value.Year, dtpEnde.Value.Month, dtpEnde.Value.Day, CInt(Mid(txtEndeZeit.Text, 1, 2)), CInt(Mid(txtEndeZeit.Text, Len(txtEndeZeit.Text) - 1, 2)), 0)
        FbAktuell(2) = txtKmStart.Text
        FbAktuell(3) = txtKmEnde.Text
        ' The distance is the difference of the two readings, stored as text like the other
        ' columns: 12500 to 12620 gives "120".
        FbAktuell(4) = CStr(CInt(txtKmEnde.Text) - CInt(txtKmStart.Text))
        FbAktuell(5) = txtReiseZiel.Text
        FbAktuell(6) = txtReiseZweck.Text
        FbAktuell(7) = txtBesPers.Text
        ' The trip is added at the end of the full table, not to the display. Fahrtenbuch_Anzeigen
        ' below copies it over if its start day lies in the period.
        TabelleFahrtenbuchGesamt.Rows.Add(FbAktuell)
        ' The flag makes Write_Fahrtenbuch save the logbook on closing.
        AenderungFahrtenbuch = True

        ' Emptying the km boxes raises their TextChanged handler, which disables cmdEintragen
        ' again until both boxes are filled.
        txtKmStart.Text = ""
        txtKmEnde.Text = ""
        txtReiseZiel.Text = ""
        txtReiseZweck.Text = ""
        txtBesPers.Text = ""
        Call Fahrtenbuch_Anzeigen()

    End Sub

    '###########################################################################################################################################################################
    '###########################################################################################################################################################################

    ''' <summary>
    ''' Clears TabelleFahrtenbuchAnzeige and fills it with copies of the trips whose Start day lies
    ''' in the period: the month or the year of Datum, or BenDefStartDatum..BenDefEndDatum.
    ''' </summary>
    Private Sub Fahrtenbuch_Anzeigen()

        Dim StartDatum, EndDatum As Date
        Dim FbAktuell As DataRow

        If mnuMonat.Checked = True Then
            ' AddMonths(1).AddDays(-1) gives the last day of the month: for a month of 30 days,
            ' day 1 plus one month minus one day is day 30.
            StartDatum = New Date(Datum.Year, Datum.Month, 1)
            EndDatum = StartDatum.AddMonths(1).AddDays(-1)
        ElseIf mnuJahr.Checked = True Then
            StartDatum = New Date(Datum.Year, 1, 1)
            EndDatum = New Date(Datum.Year, 12, 31)
        Else
            ' .Date drops any time part, so the comparison below works on whole days at both ends.
            StartDatum = BenDefStartDatum.Date
            EndDatum = BenDefEndDatum.Date
        End If

        ' Clear removes the rows but keeps the columns set up in Load.
        TabelleFahrtenbuchAnzeige.Clear()
        For i As Integer = 0 To TabelleFahrtenbuchGesamt.Rows.Count - 1
            ' Only the start column decides: a trip that starts on the last day of the period and
            ' ends the next day is still shown.
            If CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(0)).Date >= StartDatum And CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(0)).Date <= EndDatum Then
                FbAktuell = TabelleFahrtenbuchAnzeige.NewRow
                ' ItemArray copies the values into a new row of the display table. This keeps the
                ' display rows separate from the full table while row i here still matches grid
                ' row i.
                FbAktuell.ItemArray = TabelleFahrtenbuchGesamt.Rows(i).ItemArray
                TabelleFahrtenbuchAnzeige.Rows.Add(FbAktuell)
            End If
        Next i

        ' The title carries the period, so the texts are set again after every refill.
        Call Sprache_Einstellen_Fahrtenbuch()

    End Sub

    '###########################################################################################################################################################################

    Private Sub Sprache_Einstellen_Fahrtenbuch()

        Dim Zeitraum As String

        If mnuMonat.Checked = True Then
            ' MonthName gives the month name in the current culture, whatever Optionen.Sprache is.
            Zeitraum = " (" & MonthName(Datum.Month) & " " & Datum.Year & ")"
        ElseIf mnuJahr.Checked = True Then
            Zeitraum = " (" & Datum.Year & ")"
        Else
            ' The custom period is always written as dd.MM.yyyy, even with the English texts.
            Zeitraum = " (" & Format(BenDefStartDatum, "dd.MM.yyyy") & " - " & Format(BenDefEndDatum, "dd.MM.yyyy") & ")"
        End If

        ' Any language other than "English" falls back to the German texts.
        Select Case Optionen.Sprache

            Case "Deutsch"
                ' The title joins the vehicle name looked up for DefFzgID with the period text
                ' built above.
                Me.Text = "Fahrtenbuch..." & Erm_FzgName(Optionen.DefFzgID) & Zeitraum
                mnuDatei.Text = "Datei"
                mnuImport.Text = "Importieren..."
                mnuBeenden.Text = "Beenden"
                mnuZeitraum.Text = "Zeitraum"
                mnuMonat.Text = "Monatsübersicht"
                mnuJahr.Text = "Jahresübersicht"
                mnuBenutzerdef.Text = "Benutzerdefiniert..."
                lblDatum.Text = "Datum"
                grpNeueFahrt.Text = "Neue Fahrt"
                lblStart.Text = "Start"
                lblEnde.Text = "Ende"
                lblKmStart.Text = "km-Stand"
                lblKmEnde.Text = "km-Stand"
                lblZiel.Text = "Reiseziel"
                lblZweck.Text = "Reisezweck"
                lblBesPersonen.Text = "Besuchte Personen"
                cmdEintragen.Text = "Eintragen"
                cmdAendern.Text = "Ändern..."
                cmdImport.Text = "Import..."
                ' The header texts are set by index, which matches the column order created in
                ' Load.
                grdFahrtenbuch.Columns(0).HeaderText = "Start"
                grdFahrtenbuch.Columns(1).HeaderText = "Ende"
                grdFahrtenbuch.Columns(2).HeaderText = "km-Start"
                grdFahrtenbuch.Columns(3).HeaderText = "km-Ende"
                grdFahrtenbuch.Columns(4).HeaderText = "km-gefahren"
                grdFahrtenbuch.Columns(5).HeaderText = "Reiseziel"
                grdFahrtenbuch.Columns(6).HeaderText = "Reisezweck"
                grdFahrtenbuch.Columns(7).HeaderText = "Besuchte Personen"

            Case "English"
                Me.Text = "Driver's log..." & Erm_FzgName(Optionen.DefFzgID) & Zeitraum
                mnuDatei.Text = "File"
                mnuImport.Text = "Import..."
                mnuBeenden.Text = "Close"
                mnuZeitraum.Text = "Period of time"
                mnuMonat.Text = "Monthly overview"
                mnuJahr.Text = "Yearly overview"
                mnuBenutzerdef.Text = "User defined..."
                lblDatum.Text = "Date"
                grpNeueFahrt.Text = "New trip"
                lblStart.Text = "Start"
                lblEnde.Text = "Finish"
                lblKmStart.Text = "Mileage"
                lblKmEnde.Text = "Mileage"
                lblZiel.Text = "Destination"
                lblZweck.Text = "Purpose"
                lblBesPersonen.Text = "Visited people"
                cmdEintragen.Text = "Add"
                cmdAendern.Text = "Change..."
                cmdImport.Text = "Import..."
                ' The same words the import accepts as English headers.
                grdFahrtenbuch.Columns(0).HeaderText = "Start"
                grdFahrtenbuch.Columns(1).HeaderText = "End"
                grdFahrtenbuch.Columns(2).HeaderText = "Mileage start"
                grdFahrtenbuch.Columns(3).HeaderText = "Mileage end"
                grdFahrtenbuch.Columns(4).HeaderText = "Mileage difference"
                grdFahrtenbuch.Columns(5).HeaderText = "Destination"
                grdFahrtenbuch.Columns(6).HeaderText = "Purpose"
                grdFahrtenbuch.Columns(7).HeaderText = "People visited"

            Case Else
                Me.Text = "Fahrtenbuch..." & Erm_FzgName(Optionen.DefFzgID) & Zeitraum
                mnuDatei.Text = "Datei"
                mnuImport.Text = "Importieren..."
                mnuBeenden.Text = "Beenden"
                mnuZeitraum.Text = "Zeitraum"
                mnuMonat.Text = "Monatsübersicht"
                mnuJahr.Text = "Jahresübersicht"
                mnuBenutzerdef.Text = "Benutzerdefiniert..."
                lblDatum.Text = "Datum"
                grpNeueFahrt.Text = "Neue Fahrt"
                lblStart.Text = "Start"
                lblEnde.Text = "Ende"
                lblKmStart.Text = "km-Stand"
                lblKmEnde.Text = "km-Stand"
                lblZiel.Text = "Reiseziel"
                lblZweck.Text = "Reisezweck"
                lblBesPersonen.Text = "Besuchte Personen"
                cmdEintragen.Text = "Eintragen"
                cmdAendern.Text = "Ändern..."
                cmdImport.Text = "Import..."
                grdFahrtenbuch.Columns(0).HeaderText = "Start"
                grdFahrtenbuch.Columns(1).HeaderText = "Ende"
                grdFahrtenbuch.Columns(2).HeaderText = "km-Start"
                grdFahrtenbuch.Columns(3).HeaderText = "km-Ende"
                grdFahrtenbuch.Columns(4).HeaderText = "km-gefahren"
                grdFahrtenbuch.Columns(5).HeaderText = "Reiseziel"
                grdFahrtenbuch.Columns(6).HeaderText = "Reisezweck"
                grdFahrtenbuch.Columns(7).HeaderText = "Besuchte Personen"
        End Select

    End Sub

    '###########################################################################################################################################################################

End Class
