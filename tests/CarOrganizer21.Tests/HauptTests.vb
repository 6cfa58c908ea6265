''' <summary>
''' Hauptfenster 2.1: je Aufgabe ein Test durch frmHaupt, danach die Regeln, auf denen
''' die Aufgaben ruhen.
''' </summary>
Public Class HauptTests

    ''' <summary>
    ''' Header line that Kosten_Schreiben puts before the rows. Its seven names fix the column order
    ''' that every test row follows, and the same seven columns appear in TabelleKostenGesamt even
    ''' when no vehicle exists. A file with any other header is reported and not read, as
    ''' Kosten_CSV_Hin_und_Zurueck checks.
    ''' </summary>
    Private Const Kopf As String = "Kostenart;Datum;Bemerkungen_1;Bemerkungen_2;Vollgetankt;Betrag;Waehrung"

    ''' <summary>
    ''' Fahrzeug 1 als Standardfahrzeug (von Hand, wie vor dem Optionen-Fenster), deutsch, ohne
    ''' Saisonhinweis.
    ''' </summary>
    Private Sub Fahrzeug_Anlegen()
        IO.File.WriteAllText(HomePfad & "Preferences\Fahrzeuge.km", "Golf" & vbCrLf & "Benzin" & vbCrLf & "11000" & vbCrLf & "2015" & vbCrLf & "1" & vbCrLf & "#" & vbCrLf)
        Optionen.DefFzgID = 1
        Optionen.Sprache = "Deutsch"
        Optionen.HinwAnz = False
        ' Write_Optionen is given a frmHaupt in FormHaupt because it reads the main window's
        ' column widths. The form is never shown and is disposed at once; it only has to exist
        ' while the options are written.
        FormHaupt = New frmHaupt
        Write_Optionen()
        FormHaupt.Dispose()
    End Sub

    Private Sub Kosten_Schreiben(ByVal ParamArray Zeilen() As String)
        ' Overwrites the whole cost file for ID 1: the header, the given rows joined by CRLF, then
        ' a final CRLF. Rows use ";" between fields and the German decimal comma, for example
        ' "60,5".
        IO.File.WriteAllText(HomePfad & "Costs\1_Kosten.csv", Kopf & vbCrLf & String.Join(vbCrLf, Zeilen) & vbCrLf)
    End Sub

    Private Function Tag(ByVal d As Date) As String
        ' Gives the day-first form used in every cost row, for example 1 March 2026 gives
        ' "01.03.2026".
        Return Format(d, "dd.MM.yyyy")
    End Function

    Private Function Haupt_Oeffnen() As frmHaupt
        Dim Haupt As New frmHaupt
        ' Show runs Load before returning. DoEvents then handles queued messages, so the grid and
        ' total labels are filled before the asserts read them.
        Haupt.Show()
        Application.DoEvents()
        Return Haupt
    End Function

    ''' <summary>
    ''' Nach Modal_Beantworten: True, wenn kein modales Fenster kam; dessen Zeitgeber wird angehalten.
    ''' </summary>
    Private Function Kein_Modal_Erschienen(ByVal Titel As Func(Of String)) As Boolean
        ' The cleanup runs first, so the pending answerer is stopped even when nothing appeared. A
        ' Nothing title then means no modal window was shown.
        Modal_Aufraeumen()
        Return Titel() Is Nothing
    End Function

    ''' <summary>
    ''' Markiert die Gitterzeile, deren Zelle in Spalte mit Wert beginnt (die Reihenfolge folgt der Sortierung).
    ''' </summary>
    Private Sub Zeile_Markieren(ByVal Haupt As frmHaupt, ByVal Spalte As Integer, ByVal Wert As String)
        For Each Zeile As DataGridViewRow In Haupt.grdKosten.Rows
            ' Only adds to the selection and never clears it, so repeated calls mark several rows.
            ' Callers clear the selection first when only one row may be marked.
            If CStr(Zeile.Cells(Spalte).Value).StartsWith(Wert) Then Zeile.Selected = True
        Next
    End Sub

    ' --- Aufgaben ---

    <Fact>
    Public Sub Start_zeigt_Monat_mit_Summe_und_blaettert()
        Neuer_HomePfad()
        Fahrzeug_Anlegen()
        ' One row from last month and two from this month. The grid shows only the current month,
        ' so it has 2 rows and the total is 60,50 + 120 = 180,50 EUR.
        Kosten_Schreiben("Service;" & Tag(Today.AddMonths(-1)) & ";Reifen;;False;30;EUR",
                         "Tanken;" & Tag(Today) & ";12000;40;True;60,5;EUR",
                         "Service;" & Tag(Today) & ";Inspektion;;False;120;EUR")
        Dim Haupt = Haupt_Oeffnen()
        Assert.Equal(2, Haupt.grdKosten.Rows.Count)
        Assert.Equal("180,50 EUR", Haupt.lblGesamtSumme.Text)
        ' The caption of the first display column is the German name, which matches the language
        ' set in Fahrzeug_Anlegen.
        Assert.Equal("Kostenart", TabelleKostenAnzeige.Columns(0).Caption)
        ' Moving the month picker reloads the grid. Only the 30 EUR row from last month is left.
        Haupt.dtpDatum.Value = Today.AddMonths(-1)
        Assert.Equal(1, Haupt.grdKosten.Rows.Count)
        Assert.Equal("30,00 EUR", Haupt.lblGesamtSumme.Text)
        Haupt.Close()
    End Sub

    <Fact>
    Public Sub Ohne_Fahrzeug_wird_keine_Eingabe_angeboten()
        Neuer_HomePfad()
        Dim Haupt = Haupt_Oeffnen()
        ' With no vehicle file the input group stays disabled. The total table still exists with
        ' its seven columns and no rows.
        Assert.False(Haupt.grpEintrag.Enabled)
        Assert.Equal(0, TabelleKostenGesamt.Rows.Count)
        Assert.Equal(7, TabelleKostenGesamt.Columns.Count)
        Haupt.Close()
    End Sub

    <Fact>
    Public Sub Zeitraum_und_alle_Daten()
        Neuer_HomePfad()
        Fahrzeug_Anlegen()
        ' Amounts 30, 10 and 120 fall two months ago, one month ago and today.
        Kosten_Schreiben("Service;" & Tag(Today.AddMonths(-2)) & ";Reifen;;False;30;EUR",
                         "Service;" & Tag(Today.AddMonths(-1)) & ";Wäsche;;False;10;EUR",
                         "Service;" & Tag(Today) & ";Inspektion;;False;120;EUR")
        Dim Haupt = Haupt_Oeffnen()
        ' The handler is set up before the menu click because the range dialog is modal. The click
        ' returns only after the handler has pressed OK.
        Modal_Bearbeiten(Sub(f)
                             Dim Zeitraum = DirectCast(f, frmMiscZeitrBenDef)
                             Zeitraum.dtpStartDatum.Value = Today.AddMonths(-1)
                             Zeitraum.cmdOK.PerformClick()
                         End Sub)
        Haupt.mnuZeitraum.PerformClick()
        ' Starting one month back keeps the 10 and 120 rows: 2 rows, 130,00 EUR.
        Assert.Equal(2, Haupt.grdKosten.Rows.Count)
        Assert.Equal("130,00 EUR", Haupt.lblGesamtSumme.Text)
        Modal_Bearbeiten(Sub(f)
                             Dim Zeitraum = DirectCast(f, frmMiscZeitrBenDef)
                             Zeitraum.chkAlleDaten.Checked = True
                             Zeitraum.cmdOK.PerformClick()
                         End Sub)
        Haupt.mnuZeitraum.PerformClick()
        ' "All data" sets the shared flag ZeigeAlleDaten and shows all three rows.
        Assert.True(ZeigeAlleDaten)
        Assert.Equal(3, Haupt.grdKosten.Rows.Count)
        Haupt.Close()

        ' Ohne geladene Kostentabelle (Load prüft das auch) gilt bei "Alle Daten" das eingefügte Datum.
        TabelleKostenGesamt = Nothing
        ' The dialog is built directly with its own dates. The result is compared with the shared
        ' Datum rather than Today, so the test follows whatever value that field holds.
        Dim Dialog As New frmMiscZeitrBenDef With {.StartDatum = Today.AddDays(-3), .EndDatum = Today.AddDays(-3), .AufrufForm = "Kosten"}
        Modal_Bearbeiten(Sub(f)
                             Dialog.chkAlleDaten.Checked = True
                             Dialog.cmdOK.PerformClick()
                         End Sub)
        Dialog.ShowDialog()
        Assert.Equal(Datum, Dialog.EndDatum)
    End Sub

    <Fact>
    Public Sub Tanken_eintragen()
        Neuer_HomePfad()
        Fahrzeug_Anlegen()
        Dim Haupt = Haupt_Oeffnen()
        ' Index 0 is the fuel entry, as the stored "Tanken" shows.
        Haupt.cmbKostenart.SelectedIndex = 0
        Haupt.txtKmStand.Text = "12000"
        Haupt.txtMenge.Text = "40"
        Haupt.chkVoll.Checked = True
        Haupt.txtBetrag.Text = "60,50"
        Haupt.cmdEintragen.PerformClick()
        Dim Zeile = TabelleKostenGesamt.Rows(0)
        ' Fuel rows keep the km reading in Bemerkungen_1 and the quantity in Bemerkungen_2. The
        ' amount is stored as a Single, 60.5F, so the comparison needs the exact types.
        Assert.Equal(New Object() {"Tanken", Today, "12000", "40", True, 60.5F, "EUR"}, Zeile.ItemArray)
        ' Grid column 2 joins both values for display, "12000 km (40 l)".
        Assert.Equal("12000 km (40 l)", Haupt.grdKosten.Item(2, 0).Value)
        Assert.Equal("60,50 EUR", Haupt.lblGesamtSumme.Text)
        Haupt.Close()
    End Sub

    <Fact>
    Public Sub Service_mit_Bemerkung_und_Vorschlag()
        Neuer_HomePfad()
        Fahrzeug_Anlegen()
        Dim Haupt = Haupt_Oeffnen()
        ' Index 1 is "Service", which shows the remark box.
        Haupt.cmbKostenart.SelectedIndex = 1
        Assert.True(Haupt.txtBemerkung.Visible)
        Haupt.txtBemerkung.Text = "Inspektion"
        Haupt.txtBetrag.Text = "120"
        Haupt.cmdEintragen.PerformClick()
        Assert.Equal(New Object() {"Service", Today, "Inspektion", "", False, 120.0F, "EUR"}, TabelleKostenGesamt.Rows(0).ItemArray)
        ' The saved remark list is keyed by the form and field name "Kosten_txtBemerkung".
        Assert.Equal("Kosten_txtBemerkung", TabelleBemerkungen.Rows(0).Item(0))
        ' Zweiter Eintrag: "In" wird beim Tippen zu "Inspektion" ergänzt.
        Haupt.txtBemerkung.Text = "In"
        ' The KeyUp handler is private and setting Text does not raise it, so it is called through
        ' reflection. Keys.N stands for an ordinary typed letter.
        GetType(frmHaupt).GetMethod("txtBemerkung_KeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Haupt, New Object() {Haupt.txtBemerkung, New KeyEventArgs(Keys.N)})
        Assert.Equal("Inspektion", Haupt.txtBemerkung.Text)
        Haupt.Close()
    End Sub

    <Fact>
    Public Sub Zwischensumme_der_markierten_Zeilen()
        Neuer_HomePfad()
        Fahrzeug_Anlegen()
        Kosten_Schreiben("Service;" & Tag(Today) & ";A;;False;10;EUR",
                         "Service;" & Tag(Today) & ";B;;False;20;EUR",
                         "Service;" & Tag(Today) & ";C;;False;40;EUR")
        Dim Haupt = Haupt_Oeffnen()
        ' The marks add up: A (10) plus C (40) gives 50,00 EUR, and B is left out.
        Zeile_Markieren(Haupt, 2, "A")
        Zeile_Markieren(Haupt, 2, "C")
        Assert.Equal("50,00 EUR", Haupt.lblZwischenSumme.Text)
        Haupt.Close()
    End Sub

    <Fact>
    Public Sub Eintrag_aendern()
        Neuer_HomePfad()
        Fahrzeug_Anlegen()
        Kosten_Schreiben("Service;" & Tag(Today) & ";Inspektion;;False;120;EUR")
        Dim Haupt = Haupt_Oeffnen()
        ' The change dialog works on the selected grid row, so the row must be marked before
        ' cmdAendern.
        Haupt.grdKosten.Rows(0).Selected = True
        Modal_Bearbeiten(Sub(f)
                             Dim Aendern = DirectCast(f, frmEintragAendern)
                             Aendern.txtBetrag.Text = "130"
                             Aendern.cmdOK.PerformClick()
                         End Sub)
        Haupt.cmdAendern.PerformClick()
        ' Column 5 holds the amount as a Single.
        Assert.Equal(130.0F, TabelleKostenGesamt.Rows(0).Item(5))
        Assert.Equal("130,00 EUR", Haupt.lblGesamtSumme.Text)
        Haupt.Close()
    End Sub

    <Fact>
    Public Sub Beenden_und_Neustart_behalten_Zeilen_Breiten_und_Sortierung()
        Neuer_HomePfad()
        Fahrzeug_Anlegen()
        Kosten_Schreiben("Service;" & Tag(Today) & ";A;;False;10;EUR",
                         "Service;" & Tag(Today) & ";B;;False;20;EUR")
        Dim Haupt = Haupt_Oeffnen()
        ' Width and sort order are set before closing through the menu. After reopening, their
        ' return shows they were saved.
        Haupt.grdKosten.Columns(2).Width = 170
        Haupt.grdKosten.Sort(Haupt.grdKosten.Columns(3), System.ComponentModel.ListSortDirection.Descending)
        Haupt.mnuBeenden.PerformClick()
        Assert.True(Haupt.IsDisposed)
        Haupt = Haupt_Oeffnen()
        Assert.Equal(2, TabelleKostenGesamt.Rows.Count)
        Assert.Equal(170, Haupt.grdKosten.Columns(2).Width)
        Assert.Equal(3, Haupt.grdKosten.SortedColumn.Index)
        Assert.Equal(SortOrder.Descending, Haupt.grdKosten.SortOrder)
        ' Column 3 holds the amount. Descending order puts 20 before 10.
        Assert.Equal(20.0F, Haupt.grdKosten.Item(3, 0).Value)
        Haupt.Close()
    End Sub

    <Fact>
    Public Sub Kosten_von_2_0_werden_uebernommen()
        Neuer_HomePfad()
        Fahrzeug_Anlegen()
        Dim Monat As Date = Today.AddMonths(-1)
        ' A monthly file in the older format, named after year and month, with two records that
        ' each begin with "$". Their amounts 63,00 and 250,00 give the 313,00 EUR checked below.
        IO.File.WriteAllText(HomePfad & "Costs\1_Kosten_" & Monat.Year & "_" & Monat.Month & ".km",
            "$" & vbCrLf & "Tanken" & vbCrLf & Tag(Monat) & vbCrLf & "11500" & vbCrLf & "#" & vbCrLf & "42" & vbCrLf & "63,00" & vbCrLf & "EUR" & vbCrLf &
            "$" & vbCrLf & "Fixe Kosten" & vbCrLf & Tag(Monat) & vbCrLf & vbCrLf & "#" & vbCrLf & "#" & vbCrLf & "250,00" & vbCrLf & "EUR" & vbCrLf)
        ' Eine leere alte Monatsdatei löscht der Start vorher (Del_LeereDateien).
        IO.File.WriteAllText(HomePfad & "Costs\1_Kosten_2001_1.km", "")
        Dim Haupt = Haupt_Oeffnen()
        Haupt.dtpDatum.Value = Monat
        Assert.Equal(2, Haupt.grdKosten.Rows.Count)
        Assert.Equal("313,00 EUR", Haupt.lblGesamtSumme.Text)
        ' Dir returns "" when nothing matches. After the import, no .km cost file is left,
        ' including the empty 2001 one.
        Assert.Equal("", Dir(HomePfad & "Costs\*.km"))
        ' The empty remarks of the imported record become empty CSV fields, not "#".
        Assert.Contains("Fixe Kosten;" & Tag(Monat) & ";;;False;250;EUR", IO.File.ReadAllText(HomePfad & "Costs\1_Kosten.csv"))
        ' Der Eintrag ohne Bemerkung lässt sich ändern (2.1 speichert "" statt "#").
        Haupt.grdKosten.ClearSelection()
        Zeile_Markieren(Haupt, 0, "Fixe Kosten")
        Modal_Bearbeiten(Sub(f)
                             Dim Aendern = DirectCast(f, frmEintragAendern)
                             Aendern.txtBemerkungen.Text = "Versicherung"
                             Aendern.cmdOK.PerformClick()
                         End Sub)
        Haupt.cmdAendern.PerformClick()
        Assert.Equal(1, TabelleKostenGesamt.Select("Bemerkungen_1 = 'Versicherung'").Length)
        Haupt.Close()

        ' Ohne das Löschen vorher: eine leere erste Monatsdatei verliert die Kosten der nächsten nicht.
        Dim Folge = Dateien_in_Dir_Folge(HomePfad & "Costs\", "1_Kosten*.km", "", "1_Kosten_2001_1.km", "1_Kosten_2001_2.km")
        IO.File.WriteAllText(HomePfad & "Costs\" & Folge(1), "$" & vbCrLf & "Service" & vbCrLf & "10.02.2001" & vbCrLf & "Öl" & vbCrLf & "#" & vbCrLf & "#" & vbCrLf & "50,00" & vbCrLf & "EUR" & vbCrLf)
        Dim Tabelle As DataTable = Nothing
        ' Tabelle goes in as Nothing and comes back filled, so Read_Kosten creates the table
        ' through its ByRef argument.
        Read_Kosten(Tabelle, 1)
        Assert.Equal(1, Tabelle.Rows.Count)
        Assert.Equal("Öl", Tabelle.Rows(0).Item(2))
    End Sub

    <Fact>
    Public Sub Anmeldung_aus_dem_Menue_schreibt_danach_die_Optionen()
        Neuer_HomePfad()
        Fahrzeug_Anlegen()
        Dim Haupt = Haupt_Oeffnen()
        ' The options file is deleted after opening, so its existence afterwards can only come
        ' from the menu action.
        IO.File.Delete(HomePfad & "Preferences\Optionen.km")
        Modal_Bearbeiten(Sub(f) f.Close())
        Haupt.mnuVollversion.PerformClick()
        Assert.True(IO.File.Exists(HomePfad & "Preferences\Optionen.km"))
        Haupt.Close()
    End Sub

    <Fact>
    Public Sub Optionen_aus_dem_Menue_speichern_vorher_und_laden_danach()
        Neuer_HomePfad()
        Fahrzeug_Anlegen()
        Dim Haupt = Haupt_Oeffnen()
        Haupt.cmbKostenart.SelectedIndex = 1
        Haupt.txtBetrag.Text = "15"
        Haupt.cmdEintragen.PerformClick()
        ' These are filled inside the handler while the options window is open. They record which
        ' form opened and what the cost file held at that moment.
        Dim Gespeichert As String = ""
        Dim Geoeffnet As Type = Nothing
        Modal_Bearbeiten(Sub(f)
                             Geoeffnet = f.GetType
                             Gespeichert = IO.File.ReadAllText(HomePfad & "Costs\1_Kosten.csv")
                             ' The cost file is replaced while the window is open. The single
                             ' "Parken" row after closing shows that the main window reloads the
                             ' file.
                             Kosten_Schreiben("Sonstiges;" & Tag(Today) & ";Parken;;False;3;EUR")
                             f.Close()
                         End Sub)
        Haupt.mnuOptionen.PerformClick()
        Assert.Equal(GetType(frmOptionen), Geoeffnet)
        ' The 15 EUR entry was already in the file before the options window appeared.
        Assert.Contains(";15;EUR", Gespeichert)
        Assert.Equal(1, TabelleKostenGesamt.Rows.Count)
        Assert.Equal("Parken", Haupt.grdKosten.Item(2, 0).Value)
        Haupt.Close()
    End Sub

    ' --- Regeln ---

    <Fact>
    Public Sub Summen_rechnen_Waehrungen_um_und_melden_unbekannte()
        Neuer_HomePfad()
        Fahrzeug_Anlegen()
        ' BinaryWriter writes each string with a length prefix: the currency name, its factor and
        ' a date.
        Dim Schreiber As New IO.BinaryWriter(IO.File.Create(HomePfad & "Preferences\Waehrungen.km"))
        Schreiber.Write("USD") : Schreiber.Write("0,9") : Schreiber.Write(CStr(Today))
        Schreiber.Close()
        Kosten_Schreiben("Service;" & Tag(Today) & ";A;;False;100;USD",
                         "Service;" & Tag(Today) & ";B;;False;10;EUR")
        Dim Haupt = Haupt_Oeffnen()
        ' 100 USD × 0,9 = 90 EUR, plus 10 EUR, gives 100,00 EUR.
        Assert.Equal("100,00 EUR", Haupt.lblGesamtSumme.Text)
        ' An unknown currency, refreshed with Anzeige_Fuellen, turns the total into "Fehler". The
        ' subtotal over both rows below does the same.
        TabelleKostenGesamt.Rows(1).Item(6) = "XYZ"
        Haupt.Anzeige_Fuellen()
        Assert.Equal("Fehler", Haupt.lblGesamtSumme.Text)
        Haupt.grdKosten.Rows(0).Selected = True
        Haupt.grdKosten.Rows(1).Selected = True
        Assert.Equal("Fehler", Haupt.lblZwischenSumme.Text)
        Haupt.Close()
    End Sub

    <Fact>
    Public Sub Kosten_CSV_Hin_und_Zurueck()
        Neuer_HomePfad()
        Dim Tabelle As DataTable = Nothing
        ' On an empty home path Read_Kosten still returns a table with columns, so rows can be
        ' added.
        Read_Kosten(Tabelle, 1)
        Tabelle.Rows.Add("Tanken", New Date(2026, 3, 1), "12000", "40,5", True, 60.5F, "EUR")
        Tabelle.Rows.Add("Service", New Date(2026, 3, 2), "Inspektion", "", False, 120.0F, "USD")
        ' Eine Bemerkung mit ";" (so fügt auch die Umwandlung von 2.0 Zeilen zusammen) bleibt in ihrer Spalte.
        Tabelle.Rows.Add("Service", New Date(2026, 3, 3), "Öl; ""Filter""", "", False, 80.0F, "EUR")
        Tabelle.Rows.Add("Sonstiges", New Date(2026, 3, 4), "Parken", "", False, 3.0F, "EUR")
        Write_Kosten(Tabelle, 1)
        Dim Gelesen As DataTable = Nothing
        ' The answerer is set before reading, so an unexpected message box would not block the
        ' test and would be detected afterwards.
        Dim Meldung As Func(Of String) = Modal_Beantworten(DialogResult.OK)
        Read_Kosten(Gelesen, 1)
        Assert.True(Kein_Modal_Erschienen(Meldung))
        Assert.Equal(4, Gelesen.Rows.Count)
        For i As Integer = 0 To 3
            ' ItemArray equality also checks the value types: Date, Boolean and Single must come
            ' back unchanged.
            Assert.Equal(Tabelle.Rows(i).ItemArray, Gelesen.Rows(i).ItemArray)
        Next

        ' Eine Datei mit fremdem Kopf wird gemeldet und nicht gelesen; sie bleibt danach beschreibbar.
        IO.File.WriteAllText(HomePfad & "Costs\1_Kosten.csv", "Datum;Betrag" & vbCrLf & "03.03.2026;80" & vbCrLf)
        ' The message about the foreign header is answered with OK. The table comes back empty,
        ' not Nothing.
        Modal_Beantworten(DialogResult.OK)
        Read_Kosten(Gelesen, 1)
        Assert.Equal(0, Gelesen.Rows.Count)
        Meldung = Modal_Beantworten(DialogResult.OK)
        Write_Kosten(Tabelle, 1)
        Assert.True(Kein_Modal_Erschienen(Meldung))
    End Sub

    <Fact>
    Public Sub Stichwoerter_ohne_Doppel_gespeichert_und_gelesen()
        Neuer_HomePfad()
        ' Erster Start: keine Bemerkungen.xml, und kein Meldungsfenster.
        Dim Titel = Modal_Beantworten(DialogResult.OK)
        Read_Bemerkungen()
        Assert.True(Kein_Modal_Erschienen(Titel))
        ' The second "Wäsche" is not stored again, and the first-seen order is kept. The list is
        ' stored as one ";"-joined string.
        Bemerkung_Speichern("Wäsche", "Kosten_txtBemerkung")
        Bemerkung_Speichern("Wachs", "Kosten_txtBemerkung")
        Bemerkung_Speichern("Wäsche", "Kosten_txtBemerkung")
        Write_Bemerkungen()
        Read_Bemerkungen()
        Assert.Equal("Wäsche;Wachs", TabelleBemerkungen.Rows(0).Item(1))
        Dim Feld As New TextBox
        Feld.Text = "Wa"
        ' "Wäsche" does not match because "ä" differs from "a", so "Wa" becomes "Wachs". The added
        ' "chs" is selected so that further typing replaces it.
        Bemerkung_Vorschlagen(Feld, "Kosten_txtBemerkung")
        Assert.Equal("Wachs", Feld.Text)
        Assert.Equal("chs", Feld.SelectedText)
    End Sub

    <Fact>
    Public Sub Tankeintrag_frueher_legen_ohne_Rueckfrage_und_Abbrechen_behaelt_ihn()
        Neuer_HomePfad()
        Fahrzeug_Anlegen()
        ' First day of the month, for example on the 17th: AddDays(-16). The rows fall on the 10th
        ' (12000 km) and the 20th (12500 km).
        Dim Erster As Date = Today.AddDays(-Today.Day + 1)
        Kosten_Schreiben("Tanken;" & Tag(Erster.AddDays(9)) & ";12000;40;True;60;EUR",
                         "Tanken;" & Tag(Erster.AddDays(19)) & ";12500;35;True;55;EUR")
        Dim Haupt = Haupt_Oeffnen()
        Zeile_Markieren(Haupt, 2, "12000")
        ' Gleicher Km-Stand, früheres Datum: die alte Zeile ist nicht mehr ihr eigener Nachbar.
        Dim Aendern As New frmEintragAendern
        Aendern.Show()
        Aendern.dtpDatum.Value = Erster.AddDays(4)
        ' Cancel is set as the answer, so a question here would have stopped the change. Row 0
        ' taking the new date shows that no question came.
        Dim Titel = Modal_Beantworten(DialogResult.Cancel)
        Aendern.cmdOK.PerformClick()
        Assert.True(Kein_Modal_Erschienen(Titel))
        Assert.Equal(Erster.AddDays(4), TabelleKostenGesamt.Rows(0).Item(1))
        ' Km 12600 vor dem 20.: Rückfrage, Abbrechen lässt die Tabelle wie sie war.
        Haupt.Anzeige_Fuellen()
        Zeile_Markieren(Haupt, 2, "12000")
        Aendern = New frmEintragAendern
        Aendern.Show()
        ' 12600 km is higher than the 12500 km of the later entry on the 20th. That triggers the
        ' question, and Cancel keeps 12000 and both rows.
        Aendern.txtKmStand.Text = "12600"
        Titel = Modal_Beantworten(DialogResult.Cancel)
        Aendern.cmdOK.PerformClick()
        Assert.Equal(MsgTitle, Titel())
        Assert.Equal("12000", TabelleKostenGesamt.Rows(0).Item(2))
        Assert.Equal(2, TabelleKostenGesamt.Rows.Count)
        Aendern.Close()
        Haupt.Close()
    End Sub

End Class
