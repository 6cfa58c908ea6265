''' <summary>
''' Main window of the cost log. It loads all settings and the default vehicle's costs into the
''' shared TabelleKostenGesamt, then shows one period of them through TabelleKostenAnzeige, a
''' five-column copy bound to grdKosten. Every change of period or data ends in Anzeige_Fuellen,
''' which rebuilds the display table from the full table and then recomputes the totals. The period
''' is held in the shared AnzeigeStartDatum, AnzeigeEndDatum, Datum and ZeigeAlleDaten, which the
''' dialogs opened from here can also change, so the evaluation's changes are undone afterwards. New
''' entries are added to the full table in memory, and the costs are written to file when the window
''' closes and before the options dialog opens.
''' </summary>
Public Class frmHaupt

    ''' <summary>
    ''' Wie im Fahrtenbuch: nach einer Rücktaste schlägt das Bemerkungsfeld bis zum nächsten Eintrag
    ''' keine Stichwörter mehr vor, sonst ließe sich ein Vorschlag nicht kürzen.
    ''' </summary>
    Private BemAnzeigenAbbr_Bemerkung As Boolean = False

    Private Sub frmHaupt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Stored in the shared FormHaupt before anything else runs, giving other code a reference
        ' to this window.
        FormHaupt = Me

        'Ordner und Einstellungen einlesen
        Create_Ordner()
        Read_Optionen()
        Read_GrafikOptionen()
        Read_Waehrungen()
        ' Read_FzgListe setzt DefFzgID zurück, wenn es keine Fahrzeugliste gibt; daher nach Read_Optionen.
        Read_FzgListe()
        Read_Bemerkungen()
        Read_HinwZeitGest()
        Establish_Kostenarten()

        'Leere alte Monatsdateien löschen
        Del_LeereDateien("Costs")
        Del_LeereDateien("DriverLog")

        'Anzeigetabelle einmal anlegen; sie wird danach nur geleert und neu gefüllt
        If TabelleKostenAnzeige.Columns.Count = 0 Then
            TabelleKostenAnzeige.Columns.Add("Kostenart", GetType(String))
            TabelleKostenAnzeige.Columns.Add("Datum", GetType(Date))
            TabelleKostenAnzeige.Columns.Add("Bemerkung", GetType(String))
            TabelleKostenAnzeige.Columns.Add("Betrag", GetType(Single))
            TabelleKostenAnzeige.Columns.Add("Waehrung", GetType(String))
        End If

        ' Fills TabelleKostenGesamt; the display table stays empty until Anzeige_Fuellen runs at
        ' the end.
        Kosten_Einlesen()

        'Spaltenbreiten aus den Optionen
        grdKosten.Columns(0).Width = CInt(Optionen.SpaltenLayOut.BreiteKateg)
        grdKosten.Columns(1).Width = CInt(Optionen.SpaltenLayOut.BreiteDatum)
        grdKosten.Columns(2).Width = CInt(Optionen.SpaltenLayOut.BreiteBemerkung)
        grdKosten.Columns(3).Width = CInt(Optionen.SpaltenLayOut.BreiteBetrag)
        grdKosten.Columns(4).Width = CInt(Optionen.SpaltenLayOut.BreiteWaehr)

        ' With AutoGenerateColumns off, the grid keeps its own five columns instead of adding one
        ' per table column, so it is switched off before DataSource is set.
        grdKosten.AutoGenerateColumns = False
        grdKosten.DataSource = TabelleKostenAnzeige

        ' Runs after binding, because it copies the display table's captions into the grid headers
        ' and refills the category and currency lists.
        Sprache_Einstellen_Haupt()

        'Anzeige des aktuellen Monats
        Datum = Today
        ' Assigning dtpDatum.Value raises ValueChanged only when the value differs, so the
        ' explicit Zeitraum_Monat and Anzeige_Fuellen below make sure the first month is shown
        ' either way.
        dtpDatum.Value = Datum
        dtpEingDatum.Value = Datum
        ZeigeAlleDaten = False
        Zeitraum_Monat()
        Anzeige_Fuellen()

    End Sub

    Private Sub frmHaupt_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Gespeicherte Sortierung (SortRichtung 2 = absteigend); erst hier, da das Gitter in Load noch nicht gebunden ist.
        If Optionen.SpaltenLayOut.SortSpalte >= 0 And Optionen.SpaltenLayOut.SortSpalte < grdKosten.Columns.Count Then
            If Optionen.SpaltenLayOut.SortRichtung = CInt(SortOrder.Descending) Then
                grdKosten.Sort(grdKosten.Columns(Optionen.SpaltenLayOut.SortSpalte), System.ComponentModel.ListSortDirection.Descending)
            Else
                grdKosten.Sort(grdKosten.Columns(Optionen.SpaltenLayOut.SortSpalte), System.ComponentModel.ListSortDirection.Ascending)
            End If
            ' Leaves no row marked after sorting, so the subtotal starts from an empty selection.
            grdKosten.ClearSelection()
        End If

        'Saisonhinweise (Reifenwechsel)
        If Optionen.HinwAnz = True Then
            Hinweise_Anzeigen()
        End If
    End Sub

    Private Sub frmHaupt_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Write_Optionen liest Spaltenbreiten und Sortierung aus grdKosten, daher solange das Gitter noch besteht.
        Write_Optionen()
        Write_GrafikOptionen()
        Write_Waehrungen()
        Write_FzgListe()
        Write_Bemerkungen()
        Write_HinwZeitGest()
        ' Costs go to the files of Optionen.DefFzgID, the same vehicle Kosten_Einlesen read them
        ' for.
        Write_Kosten(TabelleKostenGesamt, Optionen.DefFzgID)
    End Sub

    ''' <summary>
    ''' Liest die Kosten des Standardfahrzeugs; liegen noch Monatsdateien von 2.0 vor, konvertiert
    ''' Read_Kosten sie und löscht sie, daher werden sie gleich als CSV geschrieben.
    ''' </summary>
    Private Sub Kosten_Einlesen()
        Dim Konvertiert As Boolean

        ' This must be tested before Read_Kosten runs. Dir returns an empty string when nothing
        ' matches, so with ID 3 any Costs\3_Kosten*.km file in HomePfad makes this True, while ID
        ' -1 always gives False.
        Konvertiert = (Optionen.DefFzgID > -1 And Dir(HomePfad & "Costs\" & Optionen.DefFzgID & "_Kosten" & "*.km") <> "")
        Read_Kosten(TabelleKostenGesamt, Optionen.DefFzgID)
        If Konvertiert Then
            Write_Kosten(TabelleKostenGesamt, Optionen.DefFzgID)
        End If

    End Sub

    ''' <summary>
    ''' Zeitraum = der Monat von Datum.
    ''' </summary>
    Private Sub Zeitraum_Monat()
        ' The range runs from the first of Datum's month to the day before the first of the next
        ' month, so month lengths and leap years need no special case: any day in February of a
        ' leap year gives the 1st to the 29th.
        AnzeigeStartDatum = New Date(Datum.Year, Datum.Month, 1)
        AnzeigeEndDatum = AnzeigeStartDatum.AddMonths(1).AddDays(-1)
    End Sub

    ''' <summary>
    ''' Füllt TabelleKostenAnzeige mit den Kosten von AnzeigeStartDatum bis AnzeigeEndDatum (nach
    ''' Tagen verglichen) und zeigt die Summen. Bei "Alle Daten" reicht der Zeitraum vom ersten bis
    ''' zum letzten Eintrag, auch nach einer Änderung.
    ''' </summary>
    Friend Sub Anzeige_Fuellen()
        Dim Zf As Integer
        Dim Zeile As DataRow
        Dim AnzZeile As DataRow

        ' Takes the date column of the first and last row as the range, so it covers all rows only
        ' while TabelleKostenGesamt is kept in date order. With an empty table the previous range
        ' stays.
        If ZeigeAlleDaten = True And TabelleKostenGesamt.Rows.Count > 0 Then
            AnzeigeStartDatum = CDate(TabelleKostenGesamt.Rows(0).Item(1))
            AnzeigeEndDatum = CDate(TabelleKostenGesamt.Rows(TabelleKostenGesamt.Rows.Count - 1).Item(1))
        End If

        ' The display table is rebuilt from scratch on each call, so it never holds rows outside
        ' the current range.
        TabelleKostenAnzeige.Rows.Clear()
        For Zf = 0 To TabelleKostenGesamt.Rows.Count - 1
            Zeile = TabelleKostenGesamt.Rows(Zf)
            ' Only the day is compared, so an entry carrying a time of day on AnzeigeEndDatum's
            ' date is still included. Both ends are inclusive.
            If CDate(Zeile.Item(1)).Date >= AnzeigeStartDatum.Date And CDate(Zeile.Item(1)).Date <= AnzeigeEndDatum.Date Then
                AnzZeile = TabelleKostenAnzeige.NewRow
                AnzZeile.Item(0) = Zeile.Item(0)
                AnzZeile.Item(1) = Zeile.Item(1)
                'Tanken: Km-Stand und Menge wie im Ausdruck, sonst die Bemerkung
                If Zeile.Item(0) = "Tanken" Or Zeile.Item(0) = "Fuel" Then
                    ' In a fuel row, columns 2 and 3 hold odometer and litres; for example, 45210
                    ' and 38,5 give 45210 km (38,5 l). An empty part is left out.
                    If Zeile.Item(2) <> "" And Zeile.Item(3) <> "" Then
                        AnzZeile.Item(2) = Zeile.Item(2) & " km (" & Zeile.Item(3) & " l)"
                    ElseIf Zeile.Item(2) <> "" Then
                        AnzZeile.Item(2) = Zeile.Item(2) & " km"
                    ElseIf Zeile.Item(3) <> "" Then
                        AnzZeile.Item(2) = Zeile.Item(3) & " l"
                    Else
                        AnzZeile.Item(2) = ""
                    End If
                Else
                    AnzZeile.Item(2) = Zeile.Item(2)
                End If
                ' Full-table columns 5 and 6 (amount and currency) become display columns 3 and 4.
                ' The full table's column 4, the filled-up flag, is not shown.
                AnzZeile.Item(3) = Zeile.Item(5)
                AnzZeile.Item(4) = Zeile.Item(6)
                TabelleKostenAnzeige.Rows.Add(AnzZeile)
            End If
        Next Zf

        ' Fixed day.month.year format, whatever the interface language.
        lblZeitraum.Text = Format(AnzeigeStartDatum, "dd.MM.yyyy") & " - " & Format(AnzeigeEndDatum, "dd.MM.yyyy")
        ' The rows were replaced, so any old selection is dropped before the subtotal is computed.
        grdKosten.ClearSelection()
        Summen_Anzeigen()

    End Sub

    ''' <summary>
    ''' Gesamtsumme der Anzeige und Zwischensumme der markierten Zeilen in der Standardwährung; -1
    ''' heißt, eine Währung ist unbekannt.
    ''' </summary>
    Private Sub Summen_Anzeigen()
        Dim Summe As Single

        ' Summe first receives the total of all displayed rows, then the subtotal of the rows
        ' marked in grdKosten.
        GesamtSumme(TabelleKostenAnzeige, Summe)
        lblGesamtSumme.Text = Summe_Text(Summe)
        ZwischenSumme(grdKosten, Summe)
        lblZwischenSumme.Text = Summe_Text(Summe)

    End Sub

    Private Function Summe_Text(ByVal Summe As Single) As String
        ' -1 is the error value of the sum routines and is shown as a word instead of an amount.
        ' Otherwise 12.5 becomes 12.50 followed by the standard currency name, using the current
        ' culture's decimal sign.
        If Summe = -1 Then
            Select Case Optionen.Sprache
                Case "Deutsch"
                    Summe_Text = "Fehler"
                Case "English"
                    Summe_Text = "Error"
                Case Else
                    Summe_Text = "Fehler"
            End Select
        Else
            Summe_Text = Format(Summe, "0.00") & " " & Optionen.StdWaehrung.Name
        End If
    End Function

    ''' <summary>
    ''' Only the subtotal depends on the selection, so the total is not recomputed here.
    ''' </summary>
    Private Sub grdKosten_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdKosten.SelectionChanged
        Dim Summe As Single

        ZwischenSumme(grdKosten, Summe)
        lblZwischenSumme.Text = Summe_Text(Summe)

    End Sub

    Private Sub dtpDatum_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDatum.ValueChanged
        'Monat blättern: zurück zur Monatsanzeige
        Datum = dtpDatum.Value
        ' Picking a date always leaves the all-data and custom views, because Zeitraum_Monat
        ' replaces the range with Datum's month.
        ZeigeAlleDaten = False
        Zeitraum_Monat()
        Anzeige_Fuellen()
    End Sub

    Private Sub mnuZeitraum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuZeitraum.Click
        Dim FormZeitraum As New frmMiscZeitrBenDef

        ' The dialog opens on the current range, and its StartDatum and EndDatum are read back
        ' after it closes. AufrufForm is set to Kosten for this window.
        FormZeitraum.StartDatum = AnzeigeStartDatum
        FormZeitraum.EndDatum = AnzeigeEndDatum
        FormZeitraum.AufrufForm = "Kosten"
        FormZeitraum.ShowDialog()
        AnzeigeStartDatum = FormZeitraum.StartDatum
        AnzeigeEndDatum = FormZeitraum.EndDatum
        Anzeige_Fuellen()

    End Sub

#Region "Neuer Eintrag"

    Private Sub cmbKostenart_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKostenart.SelectedIndexChanged
        ' Index 0 of both category lists is fuel. The same index test decides in
        ' cmdEintragen_Click which fields are stored.
        Dim Tanken As Boolean = (cmbKostenart.SelectedIndex = 0)

        'Tanken: Km-Stand, Menge, voll getankt; sonst Bemerkungen
        lblKmStand.Visible = Tanken
        txtKmStand.Visible = Tanken
        lblMenge.Visible = Tanken
        txtMenge.Visible = Tanken
        chkVoll.Visible = Tanken
        lblBemerkung.Visible = Not Tanken
        txtBemerkung.Visible = Not Tanken

    End Sub

    Private Sub txtKmStand_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKmStand.TextChanged
        'Integerzahl prüfen
        Dim SelStart As Integer = txtKmStand.SelectionStart
        Dim IntStr As String = txtKmStand.Text
        Kontr_TextBox_Integer(IntStr, SelStart)
        txtKmStand.Text = IntStr
        txtKmStand.SelectionStart = SelStart
    End Sub

    Private Sub txtMenge_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMenge.TextChanged
        'Kommazahl prüfen
        Dim SelStart As Integer = txtMenge.SelectionStart
        ' Same pattern as the odometer box, but with the decimal-number check.
        Dim KommaStr As String = txtMenge.Text
        Kontr_TextBox_Zahl(KommaStr, SelStart)
        txtMenge.Text = KommaStr
        txtMenge.SelectionStart = SelStart
    End Sub

    Private Sub txtBetrag_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBetrag.TextChanged
        'Kommazahl prüfen
        Dim SelStart As Integer = txtBetrag.SelectionStart
        ' Filtered like txtMenge; cmdEintragen_Click converts this text with CSng.
        Dim KommaStr As String = txtBetrag.Text
        Kontr_TextBox_Zahl(KommaStr, SelStart)
        txtBetrag.Text = KommaStr
        txtBetrag.SelectionStart = SelStart
    End Sub

    Private Sub txtBetrag_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBetrag.KeyPress
        'Eintrag bestätigen
        If e.KeyChar = Chr(13) Then
            cmdEintragen_Click(sender, e)
        End If
    End Sub

    Private Sub txtBemerkung_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBemerkung.KeyUp
        ' Schlüssel wie im Fahrtenbuch: Tabellenname, "_" und Name des Steuerelements.
        If txtBemerkung.Text <> "" And Optionen.BemSpeichern = True Then
            If BemAnzeigenAbbr_Bemerkung = False Then
                Call Bemerkung_Vorschlagen(txtBemerkung, TabelleKostenGesamt.TableName & "_" & txtBemerkung.Name)
            End If
        End If
    End Sub

    Private Sub txtBemerkung_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBemerkung.KeyPress
        ' Enter moves on to the amount field, where a second Enter submits. Backspace sets the
        ' flag that stops suggestions.
        If e.KeyChar = Chr(13) Then
            txtBetrag.Focus()
        ElseIf e.KeyChar = Chr(8) Then
            BemAnzeigenAbbr_Bemerkung = True
        End If
    End Sub

    Private Sub cmdEintragen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEintragen.Click
        Dim NeueZeile As DataRow
        Dim Fehler As Boolean
        Dim InsertPos As Integer

        ' Ohne Betrag oder ohne Standardfahrzeug wird nichts eingetragen (Write_Kosten speichert bei -1 nichts).
        If txtBetrag.Text = "" Or Optionen.DefFzgID = -1 Or cmbKostenart.SelectedIndex = -1 Then Exit Sub

        'Zeile wie in frmEintragAendern.cmdOK - 7 Spalten
        NeueZeile = TabelleKostenGesamt.NewRow
        ' The category is stored as its visible text, not its index, which is why Anzeige_Fuellen
        ' checks both language names for fuel.
        NeueZeile.Item(0) = cmbKostenart.Text
        NeueZeile.Item(1) = dtpEingDatum.Value.Date
        ' Fuel rows use columns 2 to 4 for odometer, litres and the filled-up flag. Other rows put
        ' the remark in column 2 and blank the rest, so every row has all seven columns set.
        If cmbKostenart.SelectedIndex = 0 Then
            NeueZeile.Item(2) = txtKmStand.Text
            NeueZeile.Item(3) = txtMenge.Text
            NeueZeile.Item(4) = chkVoll.Checked
        Else
            NeueZeile.Item(2) = txtBemerkung.Text
            NeueZeile.Item(3) = ""
            NeueZeile.Item(4) = False
        End If
        ' CSng reads the text with the current culture's decimal sign.
        NeueZeile.Item(5) = CSng(txtBetrag.Text)
        NeueZeile.Item(6) = cmbWaehrung.Text

        'Einfügeposition finden (Abbrechen der Datumsfrage fügt nichts ein)
        SelZeile_Einfuegen(InsertPos, NeueZeile, Fehler)
        If Fehler = True Then Exit Sub
        If InsertPos > -1 Then
            TabelleKostenGesamt.Rows.InsertAt(NeueZeile, InsertPos)
        Else
            TabelleKostenGesamt.Rows.Add(NeueZeile)
        End If

        'Neues Stichwort merken
        If cmbKostenart.SelectedIndex > 0 And Optionen.BemSpeichern = True And txtBemerkung.Text <> "" Then
            Call Bemerkung_Speichern(txtBemerkung.Text, TabelleKostenGesamt.TableName & "_" & txtBemerkung.Name)
        End If

        ' All inputs except category, date and currency are cleared for the next entry, and
        ' suggestions are allowed again.
        txtKmStand.Text = ""
        txtMenge.Text = ""
        chkVoll.Checked = False
        txtBemerkung.Text = ""
        txtBetrag.Text = ""
        BemAnzeigenAbbr_Bemerkung = False

        Anzeige_Fuellen()

    End Sub

#End Region

    Private Sub cmdAendern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAendern.Click
        Dim FormEintragAendern As New frmEintragAendern

        'frmEintragAendern sucht die markierte Zeile selbst und schließt sich, wenn keine markiert ist
        FormEintragAendern.ShowDialog()
        ' Refilled whether or not anything was changed, since the dialog's result is not checked.
        Anzeige_Fuellen()

    End Sub

    Private Sub grdKosten_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdKosten.CellDoubleClick
        ' RowIndex -1 is the header row, so a double-click there is ignored.
        If e.RowIndex >= 0 Then
            cmdAendern_Click(sender, e)
        End If
    End Sub

#Region "Menü"

    Private Sub mnuBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBeenden.Click
        Me.Close()
    End Sub

    Private Sub mnuFahrtenbuch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFahrtenbuch.Click
        ' Kept in the shared FormFahrtenbuch while the modal dialog runs.
        FormFahrtenbuch = New frmFahrtenbuch
        FormFahrtenbuch.ShowDialog()
    End Sub

    Private Sub mnuAuswertung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAuswertung.Click
        Dim MerkStart As Date = AnzeigeStartDatum
        Dim MerkEnde As Date = AnzeigeEndDatum
        Dim MerkAlle As Boolean = ZeigeAlleDaten

        FormAuswertung = New frmAuswertung
        FormAuswertung.ShowDialog()
        'Die Auswertung setzt den Anzeigezeitraum auf ihren eigenen: danach wieder den des Hauptfensters
        AnzeigeStartDatum = MerkStart
        AnzeigeEndDatum = MerkEnde
        ZeigeAlleDaten = MerkAlle
        Anzeige_Fuellen()
    End Sub

    Private Sub mnuOptionen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptionen.Click
        ' Die Dateinamen folgen Optionen.DefFzgID, das die Optionen ändern können: vorher speichern, danach neu einlesen.
        Write_Kosten(TabelleKostenGesamt, Optionen.DefFzgID)
        FormOptionen = New frmOptionen
        FormOptionen.ShowDialog()
        ' Kosten_Einlesen reads the costs of whichever vehicle is now the default. The language
        ' call also renews the title and whether the entry group is enabled.
        Kosten_Einlesen()
        Sprache_Einstellen_Haupt()
        Anzeige_Fuellen()
    End Sub

    Private Sub mnuVollversion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVollversion.Click
        Dim FormAnmeldung As New frmAnmeldung

        FormAnmeldung.ShowDialog()
        ' The options are written as soon as the dialog closes instead of when the window closes.
        Write_Optionen()

    End Sub

#End Region

    ''' <summary>
    ''' Texte des Hauptfensters, Spaltenüberschriften (auch der Anzeigetabelle, die die Auswertung
    ''' druckt), Kostenarten und Währungen. Jede Sprache außer English erhält die deutschen Texte.
    ''' </summary>
    Private Sub Sprache_Einstellen_Haupt()
        Dim Zf As Integer
        Dim KostenartIndex As Integer

        Select Case Optionen.Sprache
            Case "Deutsch"
                mnuDatei.Text = "Datei"
                mnuBeenden.Text = "Beenden"
                mnuAnsicht.Text = "Ansicht"
                mnuZeitraum.Text = "Benutzerdefinierter Zeitraum..."
                mnuExtras.Text = "Extras"
                mnuFahrtenbuch.Text = "Fahrtenbuch"
                mnuAuswertung.Text = "Auswertung"
                mnuOptionen.Text = "Optionen"
                mnuVollversion.Text = "Vollversion kaufen / anmelden"
                lblMonat.Text = "Monat:"
                lblGesamt.Text = "Gesamtsumme:"
                lblZwischen.Text = "Zwischensumme:"
                cmdAendern.Text = "Eintrag ändern"
                grpEintrag.Text = "Neuer Eintrag"
                lblKostenart.Text = "Kostenart"
                lblEingDatum.Text = "Datum"
                lblKmStand.Text = "Km Stand"
                lblMenge.Text = "Menge [l]"
                chkVoll.Text = "voll getankt"
                lblBemerkung.Text = "Bemerkungen"
                lblBetrag.Text = "Betrag"
                cmdEintragen.Text = "Eintragen"
                TabelleKostenAnzeige.Columns(0).Caption = "Kostenart"
                TabelleKostenAnzeige.Columns(1).Caption = "Datum"
                TabelleKostenAnzeige.Columns(2).Caption = "Bemerkungen"
                TabelleKostenAnzeige.Columns(3).Caption = "Betrag"
                TabelleKostenAnzeige.Columns(4).Caption = "Währung"

            Case "English"
                mnuDatei.Text = "File"
                mnuBeenden.Text = "Exit"
                mnuAnsicht.Text = "View"
                mnuZeitraum.Text = "Userdefined timespan..."
                mnuExtras.Text = "Extras"
                mnuFahrtenbuch.Text = "Driver's log"
                mnuAuswertung.Text = "Evaluation"
                mnuOptionen.Text = "Options"
                mnuVollversion.Text = "Purchase / activate fullversion"
                lblMonat.Text = "Month:"
                lblGesamt.Text = "Total:"
                lblZwischen.Text = "Subtotal:"
                cmdAendern.Text = "Change entry"
                grpEintrag.Text = "New entry"
                lblKostenart.Text = "Category"
                lblEingDatum.Text = "Date"
                lblKmStand.Text = "Mileage"
                lblMenge.Text = "Amount [l]"
                chkVoll.Text = "filled up"
                lblBemerkung.Text = "Remarks"
                lblBetrag.Text = "Price"
                cmdEintragen.Text = "Enter"
                TabelleKostenAnzeige.Columns(0).Caption = "Category"
                TabelleKostenAnzeige.Columns(1).Caption = "Date"
                TabelleKostenAnzeige.Columns(2).Caption = "Remarks"
                TabelleKostenAnzeige.Columns(3).Caption = "Price"
                TabelleKostenAnzeige.Columns(4).Caption = "Currency"

            Case Else
                mnuDatei.Text = "Datei"
                mnuBeenden.Text = "Beenden"
                mnuAnsicht.Text = "Ansicht"
                mnuZeitraum.Text = "Benutzerdefinierter Zeitraum..."
                mnuExtras.Text = "Extras"
                mnuFahrtenbuch.Text = "Fahrtenbuch"
                mnuAuswertung.Text = "Auswertung"
                mnuOptionen.Text = "Optionen"
                mnuVollversion.Text = "Vollversion kaufen / anmelden"
                lblMonat.Text = "Monat:"
                lblGesamt.Text = "Gesamtsumme:"
                lblZwischen.Text = "Zwischensumme:"
                cmdAendern.Text = "Eintrag ändern"
                grpEintrag.Text = "Neuer Eintrag"
                lblKostenart.Text = "Kostenart"
                lblEingDatum.Text = "Datum"
                lblKmStand.Text = "Km Stand"
                lblMenge.Text = "Menge [l]"
                chkVoll.Text = "voll getankt"
                lblBemerkung.Text = "Bemerkungen"
                lblBetrag.Text = "Betrag"
                cmdEintragen.Text = "Eintragen"
                TabelleKostenAnzeige.Columns(0).Caption = "Kostenart"
                TabelleKostenAnzeige.Columns(1).Caption = "Datum"
                TabelleKostenAnzeige.Columns(2).Caption = "Bemerkungen"
                TabelleKostenAnzeige.Columns(3).Caption = "Betrag"
                TabelleKostenAnzeige.Columns(4).Caption = "Währung"
        End Select

        ' The grid uses the captions set above as its headers, for all five columns.
        For Zf = 0 To 4
            grdKosten.Columns(Zf).HeaderText = TabelleKostenAnzeige.Columns(Zf).Caption
        Next Zf

        'Kostenarten in der eingestellten Sprache
        KostenartIndex = cmbKostenart.SelectedIndex
        cmbKostenart.Items.Clear()
        If Optionen.Sprache = "English" Then
            cmbKostenart.Items.AddRange(Kostenarten_Eng)
        Else
            cmbKostenart.Items.AddRange(Kostenarten_De)
        End If
        ' With nothing selected before, fuel (index 0) is preselected.
        If KostenartIndex = -1 Then KostenartIndex = 0
        cmbKostenart.SelectedIndex = KostenartIndex

        'Währungen, vorgewählt die Standardwährung
        cmbWaehrung.Items.Clear()
        For Zf = 0 To UBound(Waehrung)
            cmbWaehrung.Items.Add(Waehrung(Zf).Name)
        Next Zf
        ' FindStringExact returns -1 when the standard currency's name is not in the list, and
        ' then the first currency is chosen.
        cmbWaehrung.SelectedIndex = cmbWaehrung.FindStringExact(Optionen.StdWaehrung.Name)
        If cmbWaehrung.SelectedIndex = -1 Then cmbWaehrung.SelectedIndex = 0

        'Ohne Standardfahrzeug kann nichts gespeichert werden: keine Eingabe anbieten
        grpEintrag.Enabled = (Optionen.DefFzgID > -1)
        Me.Text = MsgTitle
        ' The title is MsgTitle alone, or MsgTitle with the vehicle name that Erm_FzgName gives
        ' for the default ID.
        If Optionen.DefFzgID > -1 Then
            Me.Text = MsgTitle & " - " & Erm_FzgName(Optionen.DefFzgID)
        End If

    End Sub

End Class
