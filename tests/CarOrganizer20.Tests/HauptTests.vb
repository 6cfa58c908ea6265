''' <summary>
''' Die Aufgaben des Hauptfensters von 2.0, so wie das Programm sie zusammensetzt.
''' </summary>
Public Class HauptTests

    ''' <summary>
    ''' Reads one column of the displayed cost table as strings, in row order, so assertions can
    ''' compare the visible content with a plain array. Column 2 holds the remark text, which for
    ''' fuel rows is the km and litre text.
    ''' </summary>
    Private Function Texte(ByVal Spalte As Integer) As String()
        Return TabelleKostenAnzeige.Rows.Cast(Of DataRow).Select(Function(Z) CStr(Z(Spalte))).ToArray
    End Function

    <Fact>
    Public Sub Start_ohne_Fahrzeug_bietet_keine_Eingabe()
        ' Only a fresh home path is prepared and no vehicle is written, unlike the other tests, so
        ' the main window starts with nothing to edit.
        Neuer_HomePfad()
        Dim Haupt = Haupt_Oeffnen(Today)
        Assert.False(Haupt.grpEingabe.Enabled)
        Assert.Equal(0, TabelleKostenAnzeige.Rows.Count)
        Assert.Equal(6, TabelleKostenGesamt.Columns.Count)
        Assert.Equal("Kostenart", Haupt.grdKosten.Columns(0).HeaderText)
        Haupt.Close()
    End Sub

    <Fact>
    Public Sub Tanken_eintragen_zeigt_km_und_Liter()
        Neuer_HomePfad() : Fahrzeug_Anlegen()
        Dim Haupt = Haupt_Oeffnen(#3/1/2024#)
        Eintragen(Haupt, #3/5/2024#, 0, "10000;40", "")
        Assert.Equal(0, TabelleKostenGesamt.Rows.Count)                   'ohne Betrag nichts
        Eintragen(Haupt, #3/5/2024#, 0, "10000;40", "60,5")
        ' The second fill-up gives a km reading but no quantity, so its displayed text has no
        ' litre part, as the expected "10600 km" shows.
        Eintragen(Haupt, #3/20/2024#, 0, "10600;", "49")
        Assert.Equal({"10000 km (40 l)", "10600 km"}, Texte(2))
        ' Columns 2 to 4 of the total table keep km, litres and amount as entered, including the
        ' comma decimal "60,5", and column 5 holds the currency.
        Assert.Equal({"10000", "40", "60,5"}, {CStr(TabelleKostenGesamt.Rows(0)(2)), CStr(TabelleKostenGesamt.Rows(0)(3)), CStr(TabelleKostenGesamt.Rows(0)(4))})
        Assert.Equal("EUR", TabelleKostenGesamt.Rows(0)(5))
        ' KostenVeraenderung records the month that the first saved entry touched, March here.
        Assert.Equal(3, KostenVeraenderung(0).Monat)
        Haupt.Close()
    End Sub

    <Fact>
    Public Sub Bemerkung_eintragen_und_merken()
        Neuer_HomePfad() : Fahrzeug_Anlegen()
        Dim Haupt = Haupt_Oeffnen(#3/1/2024#)
        Eintragen(Haupt, #3/10/2024#, 1, "Ölwechsel", "120")
        ' A row that is not a fuel entry has the placeholder "#" in the litre column instead of a
        ' quantity.
        Assert.Equal("#", TabelleKostenGesamt.Rows(0)(3))
        ' Kind index 1 stores its remark in Bemerkungen.Service, and choosing that kind again
        ' offers exactly the one saved remark.
        Assert.Equal({"Ölwechsel"}, Bemerkungen.Service)
        Haupt.cmbKostenart.SelectedIndex = 1
        Assert.Equal(1, Haupt.cmbBemerkungen.Items.Count)
        Haupt.Close()
        ' Closing writes the remark file with each group of remarks ended by a "#" line, so one
        ' Service remark plus two empty groups gives four lines.
        Assert.Equal({"Ölwechsel", "#", "#", "#"}, IO.File.ReadAllLines(HomePfad & "Preferences\Bemerkungen.km"))
    End Sub

    <Fact>
    Public Sub Monate_blaettern_Zeitraum_und_alle_Daten()
        Neuer_HomePfad() : Fahrzeug_Anlegen()
        Dim Haupt = Haupt_Oeffnen(#3/1/2024#)
        Eintragen(Haupt, #2/25/2024#, 0, "10000;35", "52")
        Eintragen(Haupt, #3/5/2024#, 3, "Wäsche", "8")
        Eintragen(Haupt, #4/2/2024#, 3, "Parken", "3")
        ' Moving the date picker to the end of March limits the view to March, which hides the
        ' February fuel entry and the April parking entry.
        Haupt.dtpDatum.Value = #3/31/2024#
        Assert.Equal({"Wäsche"}, Texte(2))

        ' The dialog handler is registered before the menu click because that click itself opens
        ' the modal frmMiscZeitrBenDef.
        Modal_Bearbeiten(Sub(F)
                             Dim Zeitraum = CType(F, frmMiscZeitrBenDef)
                             ' The range from 26 February to 2 April takes in the washing on 5
                             ' March and the parking on 2 April but not the fill-up on 25
                             ' February, giving two rows.
                             Zeitraum.dtpStartDatum.Value = #2/26/2024#
                             Zeitraum.dtpEndDatum.Value = #4/2/2024#
                             Zeitraum.cmdOK.PerformClick()
                         End Sub)
        Haupt.mnuBenutzerdef.PerformClick()
        Assert.Equal({"Wäsche", "Parken"}, Texte(2))

        Modal_Bearbeiten(Sub(F)
                             Dim Zeitraum = CType(F, frmMiscZeitrBenDef)
                             ' With all data checked, no range is set; all three entries appear
                             ' and the global ZeigeAlleDaten is set.
                             Zeitraum.chkAlleDaten.Checked = True
                             Zeitraum.cmdOK.PerformClick()
                         End Sub)
        Haupt.mnuBenutzerdef.PerformClick()
        Assert.Equal(3, TabelleKostenAnzeige.Rows.Count)
        Assert.True(ZeigeAlleDaten)

        ' Ein späterer fester Zeitraum setzt "Alle Daten" zurück.
        Modal_Bearbeiten(Sub(F)
                             Dim Zeitraum = CType(F, frmMiscZeitrBenDef)
                             Zeitraum.chkAlleDaten.Checked = False
                             ' April alone leaves only the parking entry from 2 April.
                             Zeitraum.dtpStartDatum.Value = #4/1/2024#
                             Zeitraum.dtpEndDatum.Value = #4/30/2024#
                             Zeitraum.cmdOK.PerformClick()
                         End Sub)
        Haupt.mnuBenutzerdef.PerformClick()
        Assert.False(ZeigeAlleDaten)
        Assert.Equal({"Parken"}, Texte(2))
        Haupt.Close()
    End Sub

    ''' <summary>
    ''' Öffnet frmEintragAendern für Zeile Zeile des Gitters und ändert dort Betrag und Datum.
    ''' </summary>
    Private Sub Aendern(ByVal Haupt As frmHaupt, ByVal Zeile As Integer, ByVal Betrag As String, ByVal Tag As Date)
        ' The row selection tells cmdAendern which entry to edit, and the handler for
        ' frmEintragAendern must be in place before that click opens it.
        Haupt.grdKosten.Rows(Zeile).Selected = True
        Modal_Bearbeiten(Sub(F)
                             Dim Dialog = CType(F, frmEintragAendern)
                             Dialog.txtBetrag.Text = Betrag
                             Dialog.dtpDatum.Value = Tag
                             Dialog.cmdOK.PerformClick()
                         End Sub)
        Haupt.cmdAendern.PerformClick()
    End Sub

    <Fact>
    Public Sub Eintrag_ohne_Bemerkung_aendern()
        Neuer_HomePfad() : Fahrzeug_Anlegen()
        Dim Haupt = Haupt_Oeffnen(#3/1/2024#)
        ' Kind index 2 with an empty remark exercises the change path for entries without a
        ' remark.
        Eintragen(Haupt, #3/10/2024#, 2, "", "300")
        Aendern(Haupt, 0, "310", #3/11/2024#)
        ' The amount is expected as a Single. The date check drops the time part, so only the day
        ' has to move.
        Assert.Equal(310.0!, TabelleKostenGesamt.Rows(0)(4))
        Assert.Equal(#3/11/2024#, CDate(TabelleKostenGesamt.Rows(0)(1)).Date)
        Haupt.Close()
    End Sub

    <Fact>
    Public Sub Tanken_auf_frueheres_Datum_verschieben()
        Neuer_HomePfad() : Fahrzeug_Anlegen()
        Dim Haupt = Haupt_Oeffnen(#3/1/2024#)
        Eintragen(Haupt, #2/25/2024#, 0, "10000;35", "52")
        Eintragen(Haupt, #3/20/2024#, 0, "11100;32", "49")
        ' With the picker on 20 March the grid shows only the March fill-up as row 0. Moving it to
        ' 5 March keeps it after the 25 February entry, at row 1 of the total table.
        Haupt.dtpDatum.Value = #3/20/2024#
        Aendern(Haupt, 0, "49", #3/5/2024#)
        Assert.Equal(#3/5/2024#, CDate(TabelleKostenGesamt.Rows(1)(1)).Date)
        Haupt.Close()
    End Sub

    <Fact>
    Public Sub Behalten_nach_Neustart_und_leerer_Monat_ohne_Datei()
        Neuer_HomePfad() : Fahrzeug_Anlegen()
        Dim Haupt = Haupt_Oeffnen(#3/1/2024#)
        Eintragen(Haupt, #2/25/2024#, 1, "Inspektion", "200")
        Eintragen(Haupt, #3/5/2024#, 3, "Wäsche", "8")
        Haupt.Close()
        ' Each month with costs is saved in its own file under Costs, named with the vehicle ID,
        ' year and month, here vehicle 0 in February.
        Assert.True(IO.File.Exists(HomePfad & "Costs\0_Kosten_2024_2.km"))

        Haupt = Haupt_Oeffnen(#2/1/2024#)
        Assert.Equal({"Inspektion"}, Texte(2))
        Aendern(Haupt, 0, "200", #3/6/2024#)                          'Februar wird leer
        ' Leaving through the menu saves. The February file, which now has no entries, is expected
        ' to be removed instead of being kept empty.
        Haupt.mnuBeenden.PerformClick()
        Assert.False(IO.File.Exists(HomePfad & "Costs\0_Kosten_2024_2.km"))

        Haupt = Haupt_Oeffnen(#3/1/2024#)
        ' Reopening in March shows both entries in date order: the washing on the 5th, then the
        ' moved inspection on the 6th.
        Assert.Equal({"Wäsche", "Inspektion"}, Texte(2))
        Haupt.Close()

        ' Eine leere Monatsdatei, die Dir vor den anderen liefert, verdeckt deren Kosten nicht.
        Dim Maerz As String = IO.File.ReadAllText(HomePfad & "Costs\0_Kosten_2024_3.km")
        Dim Folge = Dateien_in_Dir_Folge(HomePfad & "Costs\", "0_Kosten*.km", "", "0_Kosten_2024_1.km", "0_Kosten_2024_3.km")
        IO.File.WriteAllText(HomePfad & "Costs\" & Folge(1), Maerz)
        ' Reloading vehicle 0's totals with the extra file present must still give exactly the two
        ' stored entries.
        Read_KostenGesamt(TabelleKostenGesamt, 0)
        Assert.Equal(2, TabelleKostenGesamt.Rows.Count)
    End Sub

    <Fact>
    Public Sub Reifenhinweis_nur_in_seiner_Zeit_und_einmal()
        Neuer_HomePfad()
        Read_HinwZeitGest()
        ' The OK answer is set up before the notices run. The returned function later gives the
        ' title of the shown message, or Nothing if none appeared.
        Dim Titel = Modal_Beantworten(DialogResult.OK)
        Hinweise_Anzeigen()
        ' The tyre notice is expected from 15 October to the end of October and throughout May.
        ' Computing this from today's date lets the test pass in any season; a shown notice must
        ' set one of the first two HinwZeitGest flags.
        Dim Zeit As Boolean = (Today.Month = 10 And Today.Day >= 15) Or Today.Month = 5
        Assert.Equal(Zeit, Titel() IsNot Nothing)
        Assert.Equal(Zeit, HinwZeitGest(0) Or HinwZeitGest(1))
        ' A second run in the same period must show nothing, because the stored flag now marks the
        ' notice as given.
        Titel = Modal_Beantworten(DialogResult.OK)
        Hinweise_Anzeigen()
        Assert.Null(Titel())
    End Sub

    <Fact>
    Public Sub Anmeldung_weist_falschen_Code_ab()
        Neuer_HomePfad()
        Dim Haupt = Haupt_Oeffnen(Today)
        Dim Meldung As Func(Of String) = Nothing
        Modal_Bearbeiten(Sub(F)
                             Dim Anmeldung = CType(F, frmAnmeldung)
                             Anmeldung.txtCode.Text = "abc"
                             ' The message answer is set up inside the dialog handler, so it is
                             ' waiting when cmdAnmelden raises the rejection message.
                             Meldung = Modal_Beantworten(DialogResult.OK)
                             Anmeldung.cmdAnmelden.PerformClick()
                             Anmeldung.Close()
                         End Sub)
        Haupt.mnuAnmeldung.PerformClick()
        Assert.Equal(MsgTitle, Meldung())
        Assert.False(Optionen.Vollversion)
        ' The rejected code leaves Vollversion off both in memory and at line index 8 of the saved
        ' options file.
        Assert.Equal("False", IO.File.ReadAllLines(HomePfad & "Preferences\Optionen.km")(8))
        Haupt.Close()
    End Sub

    <Fact>
    Public Sub Menues_oeffnen_Fenster_und_Optionen_sichern_vorher()
        Neuer_HomePfad() : Fahrzeug_Anlegen()
        Dim Haupt = Haupt_Oeffnen(#3/1/2024#)
        Eintragen(Haupt, #3/5/2024#, 3, "Wäsche", "8")
        Dim Geoeffnet As New List(Of Type)
        ' One shared handler records the type of each opened window and closes it. For the driver
        ' log it first sets a February date, which the main window is then expected to take over.
        Dim Schliessen = Sub(Fenster As Form)
                             Geoeffnet.Add(Fenster.GetType)
                             If TypeOf Fenster Is frmFahrtenbuch Then CType(Fenster, frmFahrtenbuch).dtpDatum.Value = #2/10/2024#
                             Fenster.Close()
                         End Sub
        Modal_Bearbeiten(Schliessen)
        Haupt.mnuOptionen.PerformClick()
        ' Opening the options writes the pending March costs to disk first, so the file exists
        ' once the window is closed.
        Assert.True(IO.File.Exists(HomePfad & "Costs\0_Kosten_2024_3.km"))
        Assert.Equal({"Wäsche"}, Texte(2))
        Modal_Bearbeiten(Schliessen)
        Haupt.mnuFahrtenbuch.PerformClick()
        Assert.Equal(2, Haupt.dtpDatum.Value.Month)                   'Datumsfeld und Liste folgen dem Fahrtenbuch
        ' February has no entries, so following the driver log's date empties the list.
        Assert.Empty(Texte(2))
        Modal_Bearbeiten(Schliessen)
        Haupt.mnuAuswertung.PerformClick()
        ' The recorded types, in click order, show that each menu opened its own window once.
        Assert.Equal({GetType(frmOptionen), GetType(frmFahrtenbuch), GetType(frmAuswertung)}, Geoeffnet.ToArray)
        Haupt.mnuBeenden.PerformClick()
        Assert.False(Haupt.Visible)
    End Sub

    <Fact>
    Public Sub SelZeile_Einfuegen_fragt_bei_unpassendem_Datum()
        Neuer_HomePfad() : Fahrzeug_Anlegen()
        ' Loading vehicle 0's totals first leaves the table set up, with its columns, for the rows
        ' added by hand.
        Read_KostenGesamt(TabelleKostenGesamt, 0)
        TabelleKostenGesamt.Rows.Add("Tanken", #3/1/2024#, "10000", "40", 60, "EUR")
        TabelleKostenGesamt.Rows.Add("Tanken", #3/20/2024#, "11000", "40", 60, "EUR")
        Dim Zeile = TabelleKostenGesamt.NewRow
        Zeile.ItemArray = {"Tanken", #3/25/2024#, "10500", "30", 45, "EUR"}
        Dim Stelle As Integer, Fehler As Boolean

        ' The 25 March fill-up with 10500 km lies below the 11000 km recorded on 20 March, so its
        ' date does not fit the km order. A message is shown, and answering Cancel reports Fehler.
        Dim Titel = Modal_Beantworten(DialogResult.Cancel)
        SelZeile_Einfuegen(Stelle, Zeile, Fehler)
        Assert.Equal(MsgTitle, Titel())
        Assert.True(Fehler)

        ' Answering OK accepts the adjustment: the row takes the 20 March date and its place is
        ' index 1, between the two existing fill-ups.
        Modal_Beantworten(DialogResult.OK)
        SelZeile_Einfuegen(Stelle, Zeile, Fehler)
        Assert.False(Fehler)
        Assert.Equal(#3/20/2024#, Zeile(1))
        Assert.Equal(1, Stelle)

        ' A service row dated 10 March with no km reading is also expected at index 1, after the 1
        ' March entry.
        Zeile.ItemArray = {"Service", #3/10/2024#, "", "#", 100, "EUR"}
        SelZeile_Einfuegen(Stelle, Zeile, Fehler)
        Assert.Equal(1, Stelle)
    End Sub

End Class
