''' <summary>
''' Das Fahrtenbuch von 2.1 (frmFahrtenbuch), wie das Hauptfenster es öffnet: Zeitraum, Hinweis,
''' neue Fahrt, Ändern, Import, Drucken, Umwandlung alter Fahrtenbücher, Behalten; danach die Regeln,
''' auf denen diese Aufgaben ruhen.
''' </summary>
Public Class FahrtenbuchTests

    ''' <summary>
    ''' Header of the trip CSV, nine columns. Fahrzeug_Anlegen writes it above the trips, and tests
    ''' compare file lines against it.
    ''' </summary>
    Private Const Kopf As String = "Start;Ende;km-Start;km-Ende;km-gefahren;Art;Reiseziel;Reisezweck;Besuchte Personen"

    ''' <summary>Was das Hauptfenster vorher setzt: ein Fahrzeug als Standard, Datum, Zeitraum.</summary>
    Private Sub Fahrzeug_Anlegen(ByVal ParamArray Fahrten() As String)
        ' Vehicle ID 0 gives the file name 0_Fahrtenbuch; DefFzgID 0 makes it the default vehicle.
        Fahrzeuge = {New Fzg With {.Name = "Golf", .ID = 0}}
        Optionen.DefFzgID = 0
        Optionen.Sprache = "Deutsch"
        ' The hint is off, so opening the log does not stop at the modal hint dialog;
        ' Haftungshinweis_beim_Oeffnen_und_abschaltbar turns it on again.
        Optionen.HinwFahrtBuchAnz = False
        ZeigeAlleDaten = False
        ' The window starts from these shared values: Datum 15.12.2026 inside a December 2026
        ' display period.
        Datum = #12/15/2026#
        AnzeigeStartDatum = #12/1/2026#
        AnzeigeEndDatum = #12/31/2026#
        ' A new remarks table with the two columns that are queried later, so entries from earlier
        ' tests do not remain.
        TabelleBemerkungen = New DataTable("Bemerkungen")
        TabelleBemerkungen.Columns.Add("Feldname", GetType(String))
        TabelleBemerkungen.Columns.Add("Stichwoerter", GetType(String))
        ' Without trips no file is written, so old-format tests start without a CSV. The lines are
        ' joined with LF only.
        If Fahrten.Length > 0 Then
            IO.File.WriteAllText(HomePfad & "DriverLog/0_Fahrtenbuch.csv", Kopf & vbLf & String.Join(vbLf, Fahrten) & vbLf)
        End If
    End Sub

    Private Function Fahrtenbuch_Oeffnen() As frmFahrtenbuch
        FormFahrtenbuch = New frmFahrtenbuch
        ' The form's Load runs during the first Show, so dialogs it opens need their callbacks
        ' registered before this call.
        FormFahrtenbuch.Show()
        Return FormFahrtenbuch
    End Function

    Private Function Csv_Zeilen() As String()
        ' Index 0 is the header, so the first trip is Csv_Zeilen(1).
        Return IO.File.ReadAllLines(HomePfad & "DriverLog/0_Fahrtenbuch.csv")
    End Function

    <Fact>
    Public Sub Zeitraum_Monat_Jahr_Benutzerdefiniert_und_alle_Daten()
        Neuer_HomePfad()
        Fahrzeug_Anlegen("03.12.2026 08:00:00;03.12.2026 09:00:00;100;150;50;Geschäftlich;A;B;C",
                         "20.11.2026 08:00:00;20.11.2026 09:00:00;50;80;30;Privat;D;E;",
                         "01.06.2025 08:00:00;01.06.2025 09:00:00;10;40;30;Geschäftlich;F;G;H")
        Dim F As frmFahrtenbuch = Fahrtenbuch_Oeffnen()

        ' Only the 03.12. trip lies in December 2026.
        Assert.Equal(1, TabelleFahrtenbuchAnzeige.Rows.Count)
        Assert.Equal(1, F.grdFahrtenbuch.Rows.Count)
        Assert.Equal("km-gefahren", F.grdFahrtenbuch.Columns(4).HeaderText)
        ' The year 2026 adds the November trip, giving 2 rows.
        F.mnuJahr.PerformClick()
        Assert.Equal(2, TabelleFahrtenbuchAnzeige.Rows.Count)
        F.dtpDatum.Value = #11/20/2026#
        ' After the date change, Monat uses the picker's date, so Datum follows and November shows
        ' trip "D".
        F.mnuMonat.PerformClick()
        Assert.Equal(#11/20/2026#, Datum)
        Assert.Equal("D", TabelleFahrtenbuchAnzeige.Rows(0).Item(6))

        ' Vom Juni 2025 bis 20.11.2026: Start am letzten Tag zählt mit
        Modal_Bearbeiten(Sub(Fenster)
                             Dim Zeitraum As frmMiscZeitrBenDef = Fenster
                             Zeitraum.dtpStartDatum.Value = #6/1/2025#
                             Zeitraum.dtpEndDatum.Value = #11/20/2026#
                             Zeitraum.cmdOK.PerformClick()
                         End Sub)
        ' The callback for the modal period dialog is already queued when the handler runs.
        F.mnuBenutzerdef.PerformClick()
        Assert.False(F.mnuMonat.Checked Or F.mnuJahr.Checked)
        ' The range holds the June 2025 trip and the 20.11.2026 trip; the December trip lies
        ' outside.
        Assert.Equal(2, TabelleFahrtenbuchAnzeige.Rows.Count)

        ' Alle Daten reichen bis zum Ende der letzten Fahrt, auch wenn sie Tage nach ihrem Start endet.
        TabelleFahrtenbuchGesamt.Rows.Add(#12/20/2026 8:00:00 AM#, #12/23/2026 6:00:00 PM#, "150", "900", "750", "Privat", "Rom", "", "")
        Modal_Bearbeiten(Sub(Fenster)
                             Dim Zeitraum As frmMiscZeitrBenDef = Fenster
                             Zeitraum.chkAlleDaten.Checked = True
                             Zeitraum.cmdOK.PerformClick()
                         End Sub)
        F.mnuBenutzerdef.PerformClick()
        Assert.True(ZeigeAlleDaten)
        Assert.Equal(4, TabelleFahrtenbuchAnzeige.Rows.Count)
        Assert.Equal(#12/23/2026#, AnzeigeEndDatum.Date)
        F.Close()
    End Sub

    <Fact>
    Public Sub Haftungshinweis_beim_Oeffnen_und_abschaltbar()
        Neuer_HomePfad()
        Fahrzeug_Anlegen()
        Optionen.HinwFahrtBuchAnz = True
        Dim Gezeigt As Boolean = False
        ' Registered before opening, because the hint appears while the window opens; Gezeigt
        ' proves that it came up.
        Modal_Bearbeiten(Sub(Fenster)
                             Dim Hinweis As frmFahrtenbuchHinweis = Fenster
                             Gezeigt = True
                             Hinweis.chkHinwAnz.Checked = False
                             Hinweis.cmdOK.PerformClick()
                         End Sub)
        Fahrtenbuch_Oeffnen().Close()
        Assert.True(Gezeigt)
        Assert.False(Optionen.HinwFahrtBuchAnz)
    End Sub

    <Fact>
    Public Sub Neue_Fahrt_wird_eingereiht_gespeichert_und_bei_falschem_km_abgelehnt()
        Neuer_HomePfad()
        Fahrzeug_Anlegen("15.12.2026 08:00:00;15.12.2026 09:00:00;1000;1100;100;Geschäftlich;A;B;C",
                         "15.12.2026 18:00:00;15.12.2026 19:00:00;1300;1400;100;Privat;D;E;F")
        ' With BemSpeichern the entered destination is stored in TabelleBemerkungen, checked below
        ' under 'Fahrtenbuch_txtReiseZiel'.
        Optionen.BemSpeichern = True
        Dim F As frmFahrtenbuch = Fahrtenbuch_Oeffnen()
        Assert.Equal("Geschäftlich", F.cmbPrivGesch.Text)
        Assert.Equal(24, F.cmbStartStunde.Items.Count)

        F.dtpStart.Value = #12/15/2026#
        F.cmbStartStunde.Text = "12"
        F.cmbStartMinute.Text = "15"
        F.dtpEnde.Value = #12/15/2026#
        F.cmbEndeStunde.Text = "13"
        F.cmbEndeMinute.Text = "30"
        F.txtKmStart.Text = "1100"
        F.txtKmEnde.Text = "1250"
        ' Index 0 is "Privat", as the saved row shows, while the preset text is "Geschäftlich".
        F.cmbPrivGesch.SelectedIndex = 0
        F.txtReiseZiel.Text = "Ulm"
        F.txtReiseZweck.Text = "Einkauf"
        F.txtBesPers.Text = ""
        ' 12:15–13:30 at 1100–1250 km fits between the 08:00 trip ending at 1100 and the 18:00
        ' trip starting at 1300.
        F.cmdEintragen.PerformClick()

        Assert.Equal(3, TabelleFahrtenbuchGesamt.Rows.Count)
        Assert.Equal({CObj(#12/15/2026 12:15:00 PM#), #12/15/2026 1:30:00 PM#, "1100", "1250", "150", "Privat", "Ulm", "Einkauf", ""},
                     TabelleFahrtenbuchGesamt.Rows(1).ItemArray)
        Assert.Equal("15.12.2026 12:15:00;15.12.2026 13:30:00;1100;1250;150;Privat;Ulm;Einkauf;", Csv_Zeilen(2))
        Assert.Equal(3, F.grdFahrtenbuch.Rows.Count)
        Assert.Equal("Ulm", TabelleBemerkungen.Select("Feldname = 'Fahrtenbuch_txtReiseZiel'")(0).Item(1))
        ' A successful entry clears the km start field; the rejected entry below keeps its fields.
        Assert.Equal("", F.txtKmStart.Text)

        ' 14:00 liegt vor der 18-Uhr-Fahrt, die bei 1300 km beginnt: 1350 passt nicht
        F.cmbStartStunde.Text = "14"
        F.cmbEndeStunde.Text = "15"
        F.txtKmStart.Text = "1250"
        F.txtKmEnde.Text = "1350"
        ' Answers the coming message box with OK and returns a function that later gives that
        ' box's title.
        Dim Titel As Func(Of String) = Modal_Beantworten(DialogResult.OK)
        F.cmdEintragen.PerformClick()
        Assert.Equal(MsgTitle, Titel())
        ' Nothing is added: still 3 rows, and the file holds the header plus 3 trips.
        Assert.Equal(3, TabelleFahrtenbuchGesamt.Rows.Count)
        Assert.Equal(4, Csv_Zeilen.Length)
        Assert.Equal("1350", F.txtKmEnde.Text)
        F.Close()
    End Sub

    <Fact>
    Public Sub Ohne_Standardfahrzeug_keine_Eingabe()
        Neuer_HomePfad()
        Fahrzeug_Anlegen()
        ' −1 means there is no default vehicle, so entry, import and change are disabled.
        Optionen.DefFzgID = -1
        Dim F As frmFahrtenbuch = Fahrtenbuch_Oeffnen()
        Assert.False(F.grpNeuerEintrag.Enabled)
        Assert.False(F.mnuImport.Enabled)
        Assert.False(F.cmdAendern.Enabled)
        F.Close()
    End Sub

    ''' <summary>Markiert die Gitterzeile und bedient den Dialog "Ändern" mit Aktion.</summary>
    Private Sub Zeile_Aendern(ByVal F As frmFahrtenbuch, ByVal Zeile As Integer, ByVal Aktion As Action(Of frmFahrtenbuchAendern))
        ' Clears the selection so that only row Zeile is selected, because the change works on the
        ' selection.
        F.grdFahrtenbuch.ClearSelection()
        F.grdFahrtenbuch.Rows(Zeile).Selected = True
        ' The callback must be in place before the click, because the change dialog is modal.
        Modal_Bearbeiten(Sub(Fenster) Aktion(CType(Fenster, frmFahrtenbuchAendern)))
        F.cmdAendern.PerformClick()
    End Sub

    <Fact>
    Public Sub Aendern_schreibt_und_zeigt_neu()
        Neuer_HomePfad()
        Fahrzeug_Anlegen("03.12.2026 08:00:00;03.12.2026 09:00:00;100;150;50;Geschäftlich;A;B;C",
                         "04.12.2026 08:00:00;04.12.2026 09:00:00;150;180;30;Privat;D;E;")
        Dim F As frmFahrtenbuch = Fahrtenbuch_Oeffnen()
        Zeile_Aendern(F, 1, Sub(Aendern)
                                Aendern.txtKmEnde.Text = "200"
                                Aendern.cmdOK.PerformClick()
                            End Sub)
        ' 180 becomes 200 in row 1, and the difference is recomputed as 200 − 150 = 50 in the file
        ' and the display.
        Assert.Equal("04.12.2026 08:00:00;04.12.2026 09:00:00;150;200;50;Privat;D;E;", Csv_Zeilen(2))
        Assert.Equal("50", TabelleFahrtenbuchAnzeige.Rows(1).Item(4))

        ' Ein leeres km-Feld: OK tut nichts, der Dialog bleibt mit der Änderung offen.
        Dim Offen As Boolean
        ' The callback reads Visible after OK to see whether the dialog stayed open, then cancels.
        ' The stored value stays 200.
        Zeile_Aendern(F, 1, Sub(Aendern)
                                Aendern.txtKmEnde.Text = ""
                                Aendern.cmdOK.PerformClick()
                                Offen = Aendern.Visible
                                Aendern.cmdAbbrechen.PerformClick()
                            End Sub)
        Assert.True(Offen)
        Assert.Equal("200", TabelleFahrtenbuchGesamt.Rows(1).Item(3))
        F.Close()

        ' Zwei Fahrten, die sich nur in den besuchten Personen unterscheiden: geändert wird die gewählte.
        Fahrzeug_Anlegen("05.12.2026 08:00:00;05.12.2026 09:00:00;100;150;50;Privat;D;E;Frau A",
                         "05.12.2026 08:00:00;05.12.2026 09:00:00;100;150;50;Privat;D;E;Herr B")
        ' Fahrzeug_Anlegen has overwritten the CSV, and the reopened window shows the two new
        ' trips.
        F = Fahrtenbuch_Oeffnen()
        Zeile_Aendern(F, 1, Sub(Aendern)
                                Aendern.txtReiseZweck.Text = "Besuch"
                                Aendern.cmdOK.PerformClick()
                            End Sub)
        ' Only row 1's purpose changes and row 0 keeps "E", so fields that are equal apart from
        ' the persons do not send the change to the first match.
        Assert.Equal({"E", "Besuch"}, {TabelleFahrtenbuchGesamt.Rows(0).Item(7), TabelleFahrtenbuchGesamt.Rows(1).Item(7)})
        F.Close()
    End Sub

    ''' <summary>Wählt im Dateidialog von Mono die Datei und bestätigt ihn.</summary>
    Private Sub Datei_Waehlen(ByVal Dialog As Form, ByVal Pfad As String)
        ' A depth-first walk over all nested controls using a stack. The editable combo box gets
        ' the path, and the button whose text without "&" is "Open" is clicked. If no such button
        ' is found, Oeffnen stays Nothing and PerformClick throws.
        Dim Felder As New Stack(Of Control)({Dialog})
        Dim Oeffnen As Button = Nothing
        While Felder.Count > 0
            Dim Feld As Control = Felder.Pop()
            If TypeOf Feld Is ComboBox AndAlso CType(Feld, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then Feld.Text = Pfad
            If TypeOf Feld Is Button AndAlso Feld.Text.Replace("&", "") = "Open" Then Oeffnen = Feld
            For Each Kind As Control In Feld.Controls
                Felder.Push(Kind)
            Next
        End While
        Oeffnen.PerformClick()
    End Sub

    <Fact>
    Public Sub Import_mit_deutschen_und_englischen_Spalten()
        Neuer_HomePfad()
        Fahrzeug_Anlegen("03.12.2026 08:00:00;03.12.2026 09:00:00;100;150;50;Geschäftlich;A;B;C")
        ' With English set, the import reads the English column names.
        Optionen.Sprache = "English"
        Dim Englisch As String = HomePfad & "en.csv"
        ' The English header has eight columns and no column for the trip type.
        IO.File.WriteAllLines(Englisch, {"Start;End;Mileage-start;Mileage-end;Mileagediff.;Destination;Purpose;People visited",
                                         "05.12.2026 10:00:00;05.12.2026 11:00:00;150;170;20;Bonn;Visit;Mr X"})
        Dim F As frmFahrtenbuch = Fahrtenbuch_Oeffnen()
        ' The outer callback handles the import window and the inner one the file dialog opened
        ' from it; both are registered before the menu click.
        Modal_Bearbeiten(Sub(Fenster)
                             Dim Import As frmFahrtenbuchImport = Fenster
                             Modal_Bearbeiten(Sub(Dialog) Datei_Waehlen(Dialog, Englisch))
                             Import.cmdOK.PerformClick()
                         End Sub)
        F.mnuImport.PerformClick()
        ' Ohne Spalte Type wird die Fahrt "Geschäftlich", auch auf Englisch
        Assert.Equal("05.12.2026 10:00:00;05.12.2026 11:00:00;150;170;20;Geschäftlich;Bonn;Visit;Mr X", Csv_Zeilen(2))
        ' The imported trip follows the 03.12. trip in December, so 2 rows are shown.
        Assert.Equal(2, TabelleFahrtenbuchAnzeige.Rows.Count)

        ' Ersetzen mit deutschen Spalten, nach der Rückfrage
        Optionen.Sprache = "Deutsch"
        Dim Deutsch As String = HomePfad & "de.csv"
        IO.File.WriteAllLines(Deutsch, {Kopf, "06.12.2026 10:00:00;06.12.2026 11:00:00;170;190;20;Privat;Zoo;Ausflug;"})
        Modal_Bearbeiten(Sub(Fenster)
                             Dim Import As frmFahrtenbuchImport = Fenster
                             ' Replace mode asks for confirmation; the Yes is queued inside the
                             ' file dialog callback, after the file is chosen.
                             Import.rdbErsetzen.Checked = True
                             Modal_Bearbeiten(Sub(Dialog)
                                                  Datei_Waehlen(Dialog, Deutsch)
                                                  Modal_Beantworten(DialogResult.Yes)
                                              End Sub)
                             Import.cmdOK.PerformClick()
                         End Sub)
        F.mnuImport.PerformClick()
        ' The whole file is replaced: only the header and the new trip remain.
        Assert.Equal({Kopf, "06.12.2026 10:00:00;06.12.2026 11:00:00;170;190;20;Privat;Zoo;Ausflug;"}, Csv_Zeilen)
        Assert.Equal("Zoo", TabelleFahrtenbuchAnzeige.Rows(0).Item(6))
        F.Close()
    End Sub

    <Fact>
    Public Sub Drucken_der_gewaehlten_Spalten()
        Neuer_HomePfad()
        Fahrzeug_Anlegen("03.12.2026 08:00:00;03.12.2026 09:00:00;100;150;50;Geschäftlich;A;B;C")
        Dim F As frmFahrtenbuch = Fahrtenbuch_Oeffnen()
        Dim Vorschau As New Drawing.Printing.PreviewPrintController
        ' Five columns are unchecked, leaving start, km driven, type and destination.
        Modal_Bearbeiten(Sub(Fenster)
                             Dim Drucken As frmFahrtenbuchDrucken = Fenster
                             Drucken.chkEnde.Checked = False
                             Drucken.chkKMStart.Checked = False
                             Drucken.chkKMEnde.Checked = False
                             Drucken.chkBesPers.Checked = False
                             Drucken.chkReiseZweck.Checked = False
                             Drucken.prtDocFahrtenbuch.PrintController = Vorschau
                             Modal_Beantworten(DialogResult.OK)
                             Drucken.cmdDrucken.PerformClick()
                         End Sub)
        F.mnuDrucken.PerformClick()
        Assert.Single(Vorschau.GetPreviewPageInfo())
        ' The checkbox choices are kept in Optionen.
        Assert.True(Optionen.DruckStart And Optionen.DruckKMGef And Optionen.DruckArt And Optionen.DruckReiseZiel)
        Assert.False(Optionen.DruckEnde Or Optionen.DruckReiseZweck)
        F.Close()
    End Sub

    <Fact>
    Public Sub Alte_Fahrtenbuecher_werden_beim_Oeffnen_umgewandelt()
        Neuer_HomePfad()
        Fahrzeug_Anlegen()
        Optionen.Sprache = "English"
        Dim Ordner As String = HomePfad & "DriverLog/"
        ' A 2.0 record: one line per field, without a type field, ending with "#".
        IO.File.WriteAllLines(Ordner & "0_Fahrtenbuch.co", {"03.12.2026 08:00:00", "03.12.2026 09:00:00", "100", "150", "50", "A", "B", "", "#"})
        Dim F As frmFahrtenbuch = Fahrtenbuch_Oeffnen()
        ' The missing type becomes "Geschäftlich", even with English set.
        Assert.Equal("Geschäftlich", TabelleFahrtenbuchAnzeige.Rows(0).Item(5))
        Assert.False(IO.File.Exists(Ordner & "0_Fahrtenbuch.co"))
        ' The empty persons field gives the trailing semicolon.
        Assert.Equal("03.12.2026 08:00:00;03.12.2026 09:00:00;100;150;50;Geschäftlich;A;B;", Csv_Zeilen(1))
        F.Close()

        ' A yearly file with dates like "7.3." without a year; the result shows the year 2004 from
        ' the file name, giving 07.03.2004 08:15:00.
        IO.File.WriteAllLines(Ordner & "0_Fahrtenbuch_2004.km", {"7.3. 08:15", "7.3. 10:00", "10", "40", "30", "Ziel", "Zweck", "Leute", "#"})
        F = Fahrtenbuch_Oeffnen()
        Assert.Equal({Kopf, "07.03.2004 08:15:00;07.03.2004 10:00:00;10;40;30;Geschäftlich;Ziel;Zweck;Leute"}, Csv_Zeilen)
        Assert.False(IO.File.Exists(Ordner & "0_Fahrtenbuch_2004.km"))
        ' No progress window of type PBar is left open after the conversion.
        For Each Fenster As Form In Application.OpenForms
            Assert.IsNotType(Of PBar)(Fenster)
        Next
        F.Close()

        ' 2.0 legt für ein Fahrzeug ohne Fahrten ein leeres Fahrtenbuch an: es wird umgewandelt und
        ' gelöscht, sonst ersetzte es bei jedem Start die Fahrten der CSV-Datei.
        IO.File.WriteAllText(Ordner & "0_Fahrtenbuch.co", "")
        ' Called without a window: the empty file is still converted and deleted.
        Read_Fahrtenbuch()
        Assert.False(IO.File.Exists(Ordner & "0_Fahrtenbuch.co"))
    End Sub

    <Fact>
    Public Sub Fahrten_und_Spaltenbreiten_bleiben_nach_Neustart()
        Neuer_HomePfad()
        Fahrzeug_Anlegen("03.12.2026 08:00:00;03.12.2026 09:00:00;100;150;50;Geschäftlich;A;B;C")
        Dim F As frmFahrtenbuch = Fahrtenbuch_Oeffnen()
        ' Column 6 is the destination column; its width should survive a restart.
        F.grdFahrtenbuch.Columns(6).Width = 222
        F.Close()
        ' Beenden des Hauptfensters: Write_Optionen liest auch dessen Kostentabelle
        FormHaupt = New frmHaupt
        ' Write_Optionen reads the main window's cost grid, so placeholder columns are added until
        ' there are 5.
        While FormHaupt.grdKosten.Columns.Count < 5
            FormHaupt.grdKosten.Columns.Add("S" & FormHaupt.grdKosten.Columns.Count, "")
        End While
        Write_Optionen()

        ' Reloads the options as on start; the hint is then turned off again so opening does not
        ' stop at the modal dialog.
        Read_Optionen()
        Optionen.HinwFahrtBuchAnz = False
        ' The overall table is emptied, so the trips can only come from the file.
        TabelleFahrtenbuchGesamt = New DataTable("Fahrtenbuch")
        F = Fahrtenbuch_Oeffnen()
        Assert.Equal(222, F.grdFahrtenbuch.Columns(6).Width)
        Assert.Equal("A", TabelleFahrtenbuchAnzeige.Rows(0).Item(6))
        F.Close()
    End Sub

    ' --- Regeln ---

    <Fact>
    Public Sub SelZeile_Einfuegen_Fahrtenbuch_Position_und_Fehler()
        Neuer_HomePfad()
        Fahrzeug_Anlegen("10.12.2026 08:00:00;10.12.2026 09:00:00;100;150;50;Geschäftlich;A;B;C",
                         "12.12.2026 08:00:00;12.12.2026 09:00:00;200;250;50;Geschäftlich;A;B;C")
        Read_Fahrtenbuch()
        Dim SelZeile As Integer
        Dim Fehler As Boolean
        ' One detached row is reused for all three cases.
        Dim Neu As DataRow = TabelleFahrtenbuchGesamt.NewRow

        ' dazwischen und passend
        Neu.ItemArray = {#12/11/2026#, #12/11/2026#, "150", "200", "50", "Privat", "", "", ""}
        ' 11.12. at 150–200 km sits between 10.12. (ending at 150) and 12.12. (starting at 200).
        ' Equal km at the joins are accepted, giving index 1.
        SelZeile_Einfuegen_Fahrtenbuch(SelZeile, Neu, Fehler)
        Assert.Equal(1, SelZeile)
        Assert.False(Fehler)
        ' danach, aber Start unter dem letzten Ende
        Neu.ItemArray = {#12/13/2026#, #12/13/2026#, "240", "260", "20", "Privat", "", "", ""}
        ' OK answers the error message box that each rejected row shows.
        Modal_Beantworten(DialogResult.OK)
        SelZeile_Einfuegen_Fahrtenbuch(SelZeile, Neu, Fehler)
        ' Start 240 is below the last end 250, so SelZeile is −1 and Fehler is set.
        Assert.Equal(-1, SelZeile)
        Assert.True(Fehler)
        ' davor, aber Ende über dem ersten Start
        Neu.ItemArray = {#12/9/2026#, #12/9/2026#, "50", "120", "70", "Privat", "", "", ""}
        Modal_Beantworten(DialogResult.OK)
        SelZeile_Einfuegen_Fahrtenbuch(SelZeile, Neu, Fehler)
        ' End 120 is above the first start 100, so SelZeile is 0 and Fehler is still set.
        Assert.Equal(0, SelZeile)
        Assert.True(Fehler)
    End Sub

    <Fact>
    Public Sub Csv_Hin_und_zurueck()
        Neuer_HomePfad()
        ' Minutes 08:05 and the empty eighth field must survive the read, write, read cycle
        ' unchanged.
        Fahrzeug_Anlegen("03.12.2026 08:05:00;03.12.2026 09:00:00;100;150;50;Privat;A;;C")
        Read_Fahrtenbuch()
        Write_Fahrtenbuch()
        Read_Fahrtenbuch()
        Assert.Equal({CObj(#12/3/2026 8:05:00 AM#), #12/3/2026 9:00:00 AM#, "100", "150", "50", "Privat", "A", "", "C"},
                     TabelleFahrtenbuchGesamt.Rows(0).ItemArray)
    End Sub

    <Fact>
    Public Sub Umwandlung_10_mehrerer_Jahre_mit_Art_und_lesbar()
        Neuer_HomePfad()
        Fahrzeug_Anlegen()
        Dim Ordner As String = HomePfad & "DriverLog/"
        ' 2005 is written before 2004; the rows come back in time order with 2004 first.
        IO.File.WriteAllLines(Ordner & "0_Fahrtenbuch_2005.km", {"2.5. 07:05", "2.5. 09:40", "61000", "61150", "150", "Bonn", "Termin", "Vogt", "#"})
        IO.File.WriteAllLines(Ordner & "0_Fahrtenbuch_2004.km", {"07.03. 08:15", "07.03. 10:00", "60000", "60100", "100", "Koeln", "Vortrag", "Lang", "#"})
        Read_Fahrtenbuch()
        ' Copied into an ArrayList because closing a form changes OpenForms during the loop.
        For Each Fenster As Form In New ArrayList(Application.OpenForms)
            If TypeOf Fenster Is PBar Then Fenster.Close()
        Next
        For Each Zeile As String In Csv_Zeilen()
            ' Every line, the header included, has 9 fields, so empty fields are kept as empty
            ' columns.
            Assert.Equal(9, Split(Zeile, ";").Length)
        Next
        Read_Fahrtenbuch()
        Assert.Equal(2, TabelleFahrtenbuchGesamt.Rows.Count)
        Assert.Equal(#3/7/2004 8:15:00 AM#, TabelleFahrtenbuchGesamt.Rows(0).Item(0))
        ' The second row holds the fields of the 2005 file, and its type defaults to
        ' "Geschäftlich".
        Assert.Equal({"Geschäftlich", "Bonn", "Termin", "Vogt"}, {TabelleFahrtenbuchGesamt.Rows(1).Item(5), TabelleFahrtenbuchGesamt.Rows(1).Item(6), TabelleFahrtenbuchGesamt.Rows(1).Item(7), TabelleFahrtenbuchGesamt.Rows(1).Item(8)})

        ' Eine leere erste Jahresdatei verliert die Fahrten der nächsten nicht; eine unlesbare erste
        ' lässt alle alten Dateien stehen.
        Dim Fahrt As String() = {"2.5. 07:05", "2.5. 09:40", "61000", "61150", "150", "Bonn", "Termin", "Vogt", "#"}
        Dim Folge = Dateien_in_Dir_Folge(Ordner, "0_Fahrtenbuch*.km", "#", "0_Fahrtenbuch_2001.km", "0_Fahrtenbuch_2002.km")
        IO.File.WriteAllLines(Ordner & Folge(1), Fahrt)
        Read_Fahrtenbuch()
        ' One row: the trip in the second file is read although the first is empty.
        Assert.Equal(1, TabelleFahrtenbuchGesamt.Rows.Count)
        ' "31.02." is no valid date, so the first file cannot be read.
        Folge = Dateien_in_Dir_Folge(Ordner, "0_Fahrtenbuch*.km", "31.02. 08:00", "0_Fahrtenbuch_2001.km", "0_Fahrtenbuch_2002.km")
        IO.File.WriteAllLines(Ordner & Folge(1), Fahrt)
        Read_Fahrtenbuch()
        ' Both .km files remain after the failed conversion.
        Assert.Equal(2, IO.Directory.GetFiles(Ordner, "*.km").Length)
        For Each Fenster As Form In New ArrayList(Application.OpenForms)
            If TypeOf Fenster Is PBar Then Fenster.Close()
        Next
    End Sub

End Class
