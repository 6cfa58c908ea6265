''' <summary>
''' Keeps the cost entries of the default vehicle in TabelleKostenGesamt and shows in the grid,
''' through TabelleKostenAnzeige, either the month of Datum or the custom period; Anzeige_Fuellen
''' clears and refills that display after every change. Load reads options, vehicle list,
''' currencies, graphic options, remarks and costs in a fixed order and builds the display table
''' once, and FormClosing writes the data back. New entries go through cmdEintragen_Click, which
''' builds a row, lets SelZeile_Einfuegen choose its place and passes its month to
''' Aktualisiere_KostenVeraenderung. The handlers for custom period, evaluation, logbook and options
''' share the globals Datum, Optionen and BenDefStartDatum/BenDefEndDatum with their dialogs, so
''' each refills the list when its dialog closes.
''' </summary>
Public Class frmHaupt

#Region "Variablen Deklaration"
    ''' <summary>
    ''' True, solange der benutzerdefinierte Zeitraum BenDefStartDatum..BenDefEndDatum angezeigt
    ''' wird; der Datumsschieber schaltet zurück auf den Monat von Datum.
    ''' </summary>
    Dim BenDefAnzeige As Boolean = False
#End Region

#Region "Laden, Initialisieren, Schliessen des Formulars"

    Private Sub frmHaupt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form puts itself into FormHaupt first. Datum is set before dtpDatum, so a
        ' ValueChanged raised by that assignment already sees the same day.
        FormHaupt = Me
        Datum = Today
        dtpDatum.Value = Datum

        ' Create_Ordner runs before any of the Read_ calls.
        Create_Ordner()
        Read_Optionen()
        Read_FzgListe()                                 'setzt DefFzgID zurück, also nach Read_Optionen
        Read_Waehrungen()
        Read_GrafikOptionen()
        Read_Bemerkungen()                              'hängt an, also nur einmal
        Read_HinwZeitGest()
        Establish_Kostenarten()
        Del_LeereDateien("Costs")                       'leere Monatsdateien entfernen
        ' The costs are loaded for Optionen.DefFzgID only after the options and the vehicle list,
        ' because both of those calls bear on that value.
        Read_KostenGesamt(TabelleKostenGesamt, Optionen.DefFzgID)

        ' TabelleKostenAnzeige wird nur einmal aufgebaut und danach nur geleert und neu gefüllt.
        If TabelleKostenAnzeige.Columns.Count = 0 Then
            TabelleKostenAnzeige.Columns.Add("Kostenart")
            ' Datum is typed Date and Betrag is typed Single, so the grid formats "d" and "0.00"
            ' below take effect; a format string has no effect on plain text values.
            TabelleKostenAnzeige.Columns.Add("Datum", GetType(Date))
            TabelleKostenAnzeige.Columns.Add("Bemerkungen")
            TabelleKostenAnzeige.Columns.Add("Betrag", GetType(Single))
            TabelleKostenAnzeige.Columns.Add("Waehrung")
        End If
        grdKosten.DataSource = ViewTabelleKostenAnzeige
        grdKosten.Columns(1).DefaultCellStyle.Format = "d"
        grdKosten.Columns(3).DefaultCellStyle.Format = "0.00"
        grdKosten.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Sprache_Einstellen_Haupt fills the category box, the currency box and the headers before
        ' Anzeige_Fuellen shows the rows.
        Sprache_Einstellen_Haupt()
        Anzeige_Fuellen()
    End Sub

    Private Sub frmHaupt_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Shown follows Load once the window is visible, so the hints open over the main form.
        If Optionen.HinwAnz Then Hinweise_Anzeigen()
    End Sub

    Private Sub frmHaupt_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing saves in the same order as mnuOptionen_Click: costs first, then
        ' KostenVeraenderung is cleared and empty cost files are removed, then the logbook and the
        ' remaining settings are written.
        Write_KostenGesamt()
        KostenVeraenderung = Nothing
        Del_LeereDateien("Costs")
        Write_Fahrtenbuch()
        Write_Optionen()
        Write_GrafikOptionen()
        Write_Waehrungen()
        Write_FzgListe()
        Write_Bemerkungen()
        Write_HinwZeitGest()
    End Sub

    Private Sub mnuBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBeenden.Click
        Me.Close()
    End Sub

#End Region

#Region "Menü"

    ''' <summary>
    ''' After the dialog, BenDefAnzeige switches Anzeige_Fuellen from the month of Datum to the
    ''' range BenDefStartDatum..BenDefEndDatum.
    ''' </summary>
    Private Sub mnuBenutzerdef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBenutzerdef.Click
        Dim ZeitrBenDef As New frmMiscZeitrBenDef
        BenutzerZeitr = "Kosten"
        ZeitrBenDef.ShowDialog()
        BenDefAnzeige = True
        Anzeige_Fuellen()
    End Sub

    Private Sub mnuAuswertung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAuswertung.Click
        ' FormAuswertung is assigned before the dialog opens, and the list is refilled after it
        ' closes.
        FormAuswertung = New frmAuswertung
        FormAuswertung.ShowDialog()
        Anzeige_Fuellen()
    End Sub

    Private Sub mnuFahrtenbuch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFahrtenbuch.Click
        FormFahrtenbuch = New frmFahrtenbuch
        ' A ValueChanged raised by the assignment below also sets BenDefAnzeige to False. When
        ' Datum is unchanged, assigning it would raise no event, so Anzeige_Fuellen is called
        ' directly instead.
        FormFahrtenbuch.ShowDialog()
        'Das Fahrtenbuch stellt Datum mit seinem eigenen Datumsfeld; dtpDatum_ValueChanged füllt dann die Liste
        If dtpDatum.Value <> Datum Then dtpDatum.Value = Datum Else Anzeige_Fuellen()
    End Sub

    Private Sub mnuOptionen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptionen.Click
        ' Die Dateinamen folgen Optionen.DefFzgID, das die Optionen ändern können: vorher sichern,
        ' danach für das Standardfahrzeug neu einlesen.
        Write_KostenGesamt()
        KostenVeraenderung = Nothing
        Del_LeereDateien("Costs")
        Write_Fahrtenbuch()
        ' The flag is cleared after saving, so a later Write_Fahrtenbuch finds nothing pending.
        AenderungFahrtenbuch = False

        FormOptionen = New frmOptionen
        FormOptionen.ShowDialog()

        ' The costs are read again for Optionen.DefFzgID as the dialog left it, and the texts are
        ' renewed in case the language changed.
        Read_KostenGesamt(TabelleKostenGesamt, Optionen.DefFzgID)
        Sprache_Einstellen_Haupt()
        Anzeige_Fuellen()
    End Sub

    Private Sub mnuAnmeldung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAnmeldung.Click
        Dim Anmeldung As New frmAnmeldung
        Anmeldung.ShowDialog()
        ' The options are written right after the registration dialog, not only on closing.
        Write_Optionen()
    End Sub

#End Region

#Region "Eingabe und Ändern"

    Private Sub dtpDatum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDatum.ValueChanged
        Datum = dtpDatum.Value
        ' Moving the date leaves the custom period and returns to the month of the new Datum.
        BenDefAnzeige = False
        Anzeige_Fuellen()
    End Sub

    Private Sub cmbKostenart_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKostenart.SelectedIndexChanged
        Eingabe_Einstellen()
    End Sub

    Private Sub txtKmStand_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKmStand.TextChanged
        Dim txtStr As String, txtInd As Integer

        ' The caret is saved because assigning Text resets it. The integer check works on the
        ' copies, which are then written back to the box.
        txtInd = txtKmStand.SelectionStart
        txtStr = txtKmStand.Text()
        Call Kontr_TextBox_Integer(txtStr, txtInd)
        txtKmStand.Text = txtStr
        txtKmStand.SelectionStart = txtInd
    End Sub

    Private Sub txtKraftstMenge_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKraftstMenge.TextChanged
        Dim txtStr As String, txtInd As Integer

        txtInd = txtKraftstMenge.SelectionStart
        txtStr = txtKraftstMenge.Text()
        ' Litres go through Kontr_TextBox_Zahl rather than the integer check used for km.
        Call Kontr_TextBox_Zahl(txtStr, txtInd)
        txtKraftstMenge.Text = txtStr
        txtKraftstMenge.SelectionStart = txtInd
    End Sub

    Private Sub txtBetrag_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBetrag.TextChanged
        Dim txtStr As String, txtInd As Integer

        txtInd = txtBetrag.SelectionStart
        txtStr = txtBetrag.Text()
        Call Kontr_TextBox_Zahl(txtStr, txtInd)
        txtBetrag.Text = txtStr
        txtBetrag.SelectionStart = txtInd
    End Sub

    Private Sub txtBetrag_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBetrag.KeyPress
        ' Enter (character 13) in the amount box adds the entry just as the button would.
        If e.KeyChar = ChrW(13) Then Call cmdEintragen_Click(sender, e)
    End Sub

    Private Sub cmdEintragen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEintragen.Click
        Dim datZeile As DataRow, SelZeile As Integer, Abbruch As Boolean

        ' Ohne Betrag wird nichts eingetragen, wie in frmEintragAendern.
        If txtBetrag.Text = "" Then Exit Sub

        ' NewRow only creates a row with the table's columns. The row is added below, after
        ' SelZeile_Einfuegen.
        datZeile = TabelleKostenGesamt.NewRow()
        datZeile.Item(0) = cmbKostenart.Text
        datZeile.Item(1) = dtpDatum.Value.Date
        ' Index 0 is the first category of the current list, which is fuel: for it, columns 2 and
        ' 3 hold the km reading and the litres. Other categories keep the remark in column 2 and
        ' "#" in column 3.
        If cmbKostenart.SelectedIndex = 0 Then                  'Tanken
            datZeile.Item(2) = txtKmStand.Text
            datZeile.Item(3) = txtKraftstMenge.Text
        Else
            datZeile.Item(2) = cmbBemerkungen.Text
            datZeile.Item(3) = "#"
        End If
        ' CSng reads the amount in the current culture, and Format stores it as text with two
        ' decimals: "12,5" under a German culture becomes "12,50".
        datZeile.Item(4) = Format(CSng(txtBetrag.Text), "0.00")
        datZeile.Item(5) = cmbWaehrung.Text

        ' SelZeile_Einfuegen kann das Datum korrigieren; Abbrechen fügt nichts ein.
        Call SelZeile_Einfuegen(SelZeile, datZeile, Abbruch)
        ' Abbruch leaves the table unchanged. A SelZeile above -1 places the row at that index;
        ' otherwise the row goes to the end.
        If Abbruch Then Exit Sub
        If SelZeile > -1 Then
            TabelleKostenGesamt.Rows.InsertAt(datZeile, SelZeile)
        Else
            TabelleKostenGesamt.Rows.Add(datZeile)
        End If
        ' Year and month are read from the row after SelZeile_Einfuegen, so a corrected date is
        ' reported with its own month.
        Call Aktualisiere_KostenVeraenderung(CDate(datZeile.Item(1)).Year, CDate(datZeile.Item(1)).Month)

        If Optionen.BemSpeichern Then
            ' Remarks are kept for category indexes 1 to 3 only, because fuel has no remark list.
            Select Case cmbKostenart.SelectedIndex
                Case 1 : Bemerkung_Merken(Bemerkungen.Service, cmbBemerkungen.Text)
                Case 2 : Bemerkung_Merken(Bemerkungen.FixeKosten, cmbBemerkungen.Text)
                Case 3 : Bemerkung_Merken(Bemerkungen.Sonstiges, cmbBemerkungen.Text)
            End Select
        End If

        txtKmStand.Text = ""
        txtKraftstMenge.Text = ""
        txtBetrag.Text = ""
        cmbBemerkungen.Text = ""
        ' Eingabe_Einstellen reloads the remark list, so a remark that was just kept shows up at
        ' once.
        Eingabe_Einstellen()
        Anzeige_Fuellen()
    End Sub

    Private Sub cmdAendern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAendern.Click
        Dim EintragAendern As New frmEintragAendern

        If grdKosten.SelectedRows.Count = 0 Then Exit Sub
        EintragAendern.ShowDialog()

        ' Bei "Alle Daten" reicht der Zeitraum vom ersten bis zum letzten Eintrag, auch wenn die
        ' Änderung ihn verschoben hat.
        If BenDefAnzeige And ZeigeAlleDaten And TabelleKostenGesamt.Rows.Count > 0 Then
            BenDefStartDatum = CDate(TabelleKostenGesamt.Rows(0).Item(1))
            BenDefEndDatum = CDate(TabelleKostenGesamt.Rows(TabelleKostenGesamt.Rows.Count - 1).Item(1))
        End If
        Anzeige_Fuellen()
    End Sub

    Private Sub grdKosten_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdKosten.CellDoubleClick
        ' RowIndex -1 is the header row, so double-clicking a header opens nothing.
        If e.RowIndex > -1 Then Call cmdAendern_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Hängt eine neue, nicht leere Bemerkung an ihre Liste an; vorhandene bleiben einmalig.
    ''' </summary>
    Private Sub Bemerkung_Merken(ByRef Liste() As String, ByVal Bemerkung As String)
        ' Empty remarks are never stored. Liste is ByRef, so ReDim replaces the caller's array.
        ' With {"Oil"}, adding "Oil" changes nothing and adding "Tyres" gives {"Oil", "Tyres"};
        ' IndexOf compares exactly, so "oil" would still be added.
        If Bemerkung = "" Then Exit Sub
        If IsNothing(Liste) Then
            ReDim Liste(0)
        ElseIf Array.IndexOf(Liste, Bemerkung) > -1 Then
            Exit Sub
        Else
            ReDim Preserve Liste(UBound(Liste) + 1)
        End If
        Liste(UBound(Liste)) = Bemerkung
    End Sub

#End Region

#Region "Formular-Inhalte anzeigen"

    ''' <summary>
    ''' Füllt TabelleKostenAnzeige aus TabelleKostenGesamt mit dem Monat von Datum oder dem
    ''' benutzerdefinierten Zeitraum; verglichen wird nach Tagen.
    ''' </summary>
    Public Sub Anzeige_Fuellen()
        Dim i As Integer
        Dim Tag As Date
        Dim Zeile As DataRow
        Dim Bemerkung As String

        ' On every call the display is refilled in the row order of TabelleKostenGesamt.
        TabelleKostenAnzeige.Rows.Clear()
        For i = 0 To TabelleKostenGesamt.Rows.Count - 1
            Zeile = TabelleKostenGesamt.Rows(i)
            Tag = CDate(Zeile.Item(1)).Date
            ' Custom mode compares whole days with both bounds included. Month mode needs only the
            ' year and month of Datum, so any day of that month qualifies.
            If (BenDefAnzeige And Tag >= BenDefStartDatum.Date And Tag <= BenDefEndDatum.Date) Or _
               (Not BenDefAnzeige And Tag.Year = Datum.Year And Tag.Month = Datum.Month) Then
                ' Tanken: km und Liter wie im Ausdruck der Auswertung, sonst die Bemerkung.
                If Zeile.Item(0) = "Tanken" Or Zeile.Item(0) = "Fuel" Then
                    ' Example: km "12500" and litres "45" give "12500 km (45 l)". With one of the
                    ' two values missing, only the other is shown.
                    If Zeile.Item(2) <> "" And Zeile.Item(3) <> "" Then
                        Bemerkung = Zeile.Item(2) & " km (" & Zeile.Item(3) & " l)"
                    ElseIf Zeile.Item(2) <> "" Then
                        Bemerkung = Zeile.Item(2) & " km"
                    ElseIf Zeile.Item(3) <> "" Then
                        Bemerkung = Zeile.Item(3) & " l"
                    Else : Bemerkung = ""
                    End If
                Else
                    Bemerkung = Zeile.Item(2)
                End If
                ' The values are passed in the column order created in Load: category, date,
                ' remark, amount, currency.
                TabelleKostenAnzeige.Rows.Add(Zeile.Item(0), Zeile.Item(1), Bemerkung, Zeile.Item(4), Zeile.Item(5))
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Tanken zeigt km und Liter, die übrigen Kostenarten die Bemerkungen ihrer Liste. Ohne
    ''' Standardfahrzeug kann nichts gespeichert werden, also wird keine Eingabe angeboten.
    ''' </summary>
    Private Sub Eingabe_Einstellen()
        Dim Tanken As Boolean = (cmbKostenart.SelectedIndex = 0)

        ' An Optionen.DefFzgID of -1 means there is no default vehicle, and entry and change are
        ' then disabled.
        grpEingabe.Enabled = (Optionen.DefFzgID > -1)
        cmdAendern.Enabled = (Optionen.DefFzgID > -1)
        txtKmStand.Visible = Tanken
        txtKraftstMenge.Visible = Tanken
        lblBem_2.Visible = Tanken
        cmbBemerkungen.Visible = Not Tanken
        ' The remark box is cleared and refilled for the chosen category. A list that is still
        ' Nothing leaves the box empty.
        cmbBemerkungen.Items.Clear()
        Select Case cmbKostenart.SelectedIndex
            Case 1 : If Not IsNothing(Bemerkungen.Service) Then cmbBemerkungen.Items.AddRange(Bemerkungen.Service)
            Case 2 : If Not IsNothing(Bemerkungen.FixeKosten) Then cmbBemerkungen.Items.AddRange(Bemerkungen.FixeKosten)
            Case 3 : If Not IsNothing(Bemerkungen.Sonstiges) Then cmbBemerkungen.Items.AddRange(Bemerkungen.Sonstiges)
        End Select

        Select Case Optionen.Sprache
            Case "Deutsch"
                If Tanken Then lblBem_1.Text = "Km Stand" Else lblBem_1.Text = "Bemerkungen"
            Case "English"
                If Tanken Then lblBem_1.Text = "Mileage" Else lblBem_1.Text = "Remarks"
            Case Else
                If Tanken Then lblBem_1.Text = "Km Stand" Else lblBem_1.Text = "Bemerkungen"
        End Select
    End Sub

    Private Sub Sprache_Einstellen_Haupt()
        Dim Kostenarten() As String
        Dim i As Integer

        Select Case Optionen.Sprache
            Case "Deutsch"
                ' The category list follows the language, and only the English setting uses
                ' Kostenarten_Eng.
                Kostenarten = Kostenarten_De
                mnuDatei.Text = "Datei"
                mnuBeenden.Text = "Beenden"
                mnuExtras.Text = "Extras"
                mnuBenutzerdef.Text = "Benutzerdefinierter Zeitraum..."
                mnuAuswertung.Text = "Auswertung..."
                mnuFahrtenbuch.Text = "Fahrtenbuch..."
                mnuOptionen.Text = "Optionen..."
                mnuAnmeldung.Text = "Vollversion kaufen / anmelden"
                cmdAendern.Text = "Eintrag ändern"
                grpEingabe.Text = "Neuer Eintrag"
                lblKostenart.Text = "Kostenart"
                lblBem_2.Text = "Menge [l]"
                lblBetrag.Text = "Betrag"
                cmdEintragen.Text = "Eintragen"
                TabelleKostenAnzeige.Columns(0).Caption = "Kostenart"
                TabelleKostenAnzeige.Columns(1).Caption = "Datum"
                TabelleKostenAnzeige.Columns(2).Caption = "Bemerkungen"
                TabelleKostenAnzeige.Columns(3).Caption = "Betrag"
                TabelleKostenAnzeige.Columns(4).Caption = "Währung"
            Case "English"
                Kostenarten = Kostenarten_Eng
                mnuDatei.Text = "File"
                mnuBeenden.Text = "Exit"
                mnuExtras.Text = "Extras"
                mnuBenutzerdef.Text = "Userdefined timespan..."
                mnuAuswertung.Text = "Evaluation..."
                mnuFahrtenbuch.Text = "Driver's log..."
                mnuOptionen.Text = "Options..."
                mnuAnmeldung.Text = "Purchase / activate fullversion"
                cmdAendern.Text = "Change entry"
                grpEingabe.Text = "New entry"
                lblKostenart.Text = "Category"
                lblBem_2.Text = "Amount [l]"
                lblBetrag.Text = "Price"
                cmdEintragen.Text = "Add"
                TabelleKostenAnzeige.Columns(0).Caption = "Category"
                TabelleKostenAnzeige.Columns(1).Caption = "Date"
                TabelleKostenAnzeige.Columns(2).Caption = "Remarks"
                TabelleKostenAnzeige.Columns(3).Caption = "Price"
                TabelleKostenAnzeige.Columns(4).Caption = "Currency"
            Case Else
                Kostenarten = Kostenarten_De
                mnuDatei.Text = "Datei"
                mnuBeenden.Text = "Beenden"
                mnuExtras.Text = "Extras"
                mnuBenutzerdef.Text = "Benutzerdefinierter Zeitraum..."
                mnuAuswertung.Text = "Auswertung..."
                mnuFahrtenbuch.Text = "Fahrtenbuch..."
                mnuOptionen.Text = "Optionen..."
                mnuAnmeldung.Text = "Vollversion kaufen / anmelden"
                cmdAendern.Text = "Eintrag ändern"
                grpEingabe.Text = "Neuer Eintrag"
                lblKostenart.Text = "Kostenart"
                lblBem_2.Text = "Menge [l]"
                lblBetrag.Text = "Betrag"
                cmdEintragen.Text = "Eintragen"
                TabelleKostenAnzeige.Columns(0).Caption = "Kostenart"
                TabelleKostenAnzeige.Columns(1).Caption = "Datum"
                TabelleKostenAnzeige.Columns(2).Caption = "Bemerkungen"
                TabelleKostenAnzeige.Columns(3).Caption = "Betrag"
                TabelleKostenAnzeige.Columns(4).Caption = "Währung"
        End Select

        ' The grid headers are copied from the captions by index, because the grid columns follow
        ' the column order of the display table.
        For i = 0 To grdKosten.Columns.Count - 1
            grdKosten.Columns(i).HeaderText = TabelleKostenAnzeige.Columns(i).Caption
        Next i

        cmbKostenart.Items.Clear()
        cmbKostenart.Items.AddRange(Kostenarten)
        ' Selecting index 0 starts the form on the first category, which is fuel.
        cmbKostenart.SelectedIndex = 0

        cmbWaehrung.Items.Clear()
        For i = 0 To UBound(Waehrung)
            cmbWaehrung.Items.Add(Waehrung(i).Name)
        Next i
        ' The standard currency is picked by name. If that name is not in Waehrung, SelectedIndex
        ' stays -1 and the first currency is taken instead.
        cmbWaehrung.SelectedItem = Optionen.StdWaehrung.Name
        If cmbWaehrung.SelectedIndex = -1 Then cmbWaehrung.SelectedIndex = 0

        ' Eingabe_Einstellen runs last, so the labels and the remark list match the language and
        ' category just set.
        Eingabe_Einstellen()
    End Sub

#End Region

End Class
