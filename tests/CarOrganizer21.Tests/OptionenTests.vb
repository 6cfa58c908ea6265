''' <summary>
''' Das Optionenfenster von 2.1 (frmOptionen mit frmOptFzgBearb aus 2.0), geöffnet wie vom
''' Hauptfenster, bedient über seine Knöpfe.
''' </summary>
Public Class OptionenTests

    ''' <summary>Öffnet frmOptionen; Write_Optionen liest die Spaltenbreiten des Hauptfensters.</summary>
    Private Function Optionen_Oeffnen() As frmOptionen
        FormHaupt = New frmHaupt
        ' The unshown form may have fewer columns than Write_Optionen needs. The loop adds
        ' placeholders named "Spalte" plus the count until five exist.
        Do While FormHaupt.grdKosten.Columns.Count < 5
            FormHaupt.grdKosten.Columns.Add("Spalte" & FormHaupt.grdKosten.Columns.Count, "")
        Loop
        ' The window goes into the shared FormOptionen and is shown modelessly, so the tests can
        ' click its buttons directly.
        FormOptionen = New frmOptionen
        FormOptionen.Show()
        Return FormOptionen
    End Function

    ''' <summary>Füllt das nächste frmOptFzgBearb aus (Name "" = Abbrechen) und klickt.</summary>
    Private Sub FzgBearb_Ausfuellen(ByVal Name As String)
        Modal_Bearbeiten(Sub(Fenster)
                             Dim Bearb As frmOptFzgBearb = CType(Fenster, frmOptFzgBearb)
                             If Name = "" Then
                                 Bearb.cmdFzgBearbAbbrechen.PerformClick()
                             Else
                                 Bearb.txtFzgBearbName.Text = Name
                                 ' Every vehicle gets the same km reading and year; only the name
                                 ' varies.
                                 Bearb.txtFzgBearbKmStand.Text = "12500"
                                 Bearb.cmbFzgBearbBaujahr.Text = "2004"
                                 Bearb.cmdFzgBearbOK.PerformClick()
                             End If
                         End Sub)
    End Sub

    Private Sub Fzg_Anlegen(ByVal Fenster As frmOptionen, ByVal Name As String)
        ' The vehicle tab is selected first. The handler is set before cmdFzgNeu because the edit
        ' dialog is modal.
        Fenster.tabOptionen.SelectedTab = Fenster.tabFahrzeuge
        FzgBearb_Ausfuellen(Name)
        Fenster.cmdFzgNeu.PerformClick()
    End Sub

    Private Sub Datei_Anlegen(ByVal Pfad As String)
        IO.File.WriteAllText(HomePfad & Pfad, "x")
    End Sub

    Private Function Datei_Vorhanden(ByVal Pfad As String) As Boolean
        Return IO.File.Exists(HomePfad & Pfad)
    End Function

    <Fact>
    Public Sub Sprache_English_gilt_nach_OK_und_beim_naechsten_Oeffnen()
        Neuer_HomePfad()
        Optionen.Sprache = "Deutsch"
        Dim Fenster = Optionen_Oeffnen()
        Assert.Equal("Optionen", Fenster.Text)
        Fenster.cmbSprache.SelectedItem = "English"
        Fenster.cmdOK.PerformClick()
        Assert.Equal("English", Optionen.Sprache)
        ' Index 4 of the options file holds the language. Index 3 holds the default vehicle ID, as
        ' Standardfahrzeug_waehlen checks.
        Assert.Equal("English", IO.File.ReadAllLines(HomePfad & "Preferences\Optionen.km")(4))
        Dim Neu = Optionen_Oeffnen()
        Assert.Equal("Options", Neu.Text)
        Assert.Equal("Cancel", Neu.cmdAbbrechen.Text)
        Neu.Close()
    End Sub

    <Fact>
    Public Sub Fahrzeuge_anlegen_aendern_loeschen()
        Neuer_HomePfad()
        Dim Fenster = Optionen_Oeffnen()
        Fzg_Anlegen(Fenster, "Golf")
        Fzg_Anlegen(Fenster, "Polo")
        ' IDs come from TempFahrzeuge, the working copy. The first vehicle becomes the default in
        ' TempOptionen without being chosen.
        Dim GolfID = TempFahrzeuge(0).ID, PoloID = TempFahrzeuge(1).ID
        Assert.Equal(GolfID, TempOptionen.DefFzgID)
        Assert.Equal(2, Fenster.lstFzg.Items.Count)
        Assert.Equal("Polo", Fenster.lstFzg.Items(1))
        Fenster.cmdOK.PerformClick()
        Assert.Equal(2, Fahrzeuge.Length)
        Assert.Equal(GolfID, Optionen.DefFzgID)

        ' Dummy files are made for both IDs. Only the deleted vehicle's files may disappear later.
        For Each Endung In {"_Kosten.csv", "_Kosten_2007.km"}
            Datei_Anlegen("Costs\" & GolfID & Endung)
            Datei_Anlegen("Costs\" & PoloID & Endung)
        Next
        For Each Endung In {"_Fahrtenbuch.csv", "_Fahrtenbuch_2006.km", "_Fahrtenbuch.co"}
            Datei_Anlegen("DriverLog\" & GolfID & Endung)
            Datei_Anlegen("DriverLog\" & PoloID & Endung)
        Next

        Fenster = Optionen_Oeffnen()
        Fenster.tabOptionen.SelectedTab = Fenster.tabFahrzeuge
        Fenster.lstFzg.SelectedIndex = 1
        FzgBearb_Ausfuellen("Polo GTI")
        Fenster.cmdFzgBearb.PerformClick()
        Assert.Equal("Polo GTI", Fenster.lstFzg.Items(1))
        Fenster.lstFzg.SelectedIndex = 0
        Fenster.cmdFzgLoeschen.PerformClick()
        ' Deleting in the window keeps the files. They are removed only when OK is pressed.
        Assert.True(Datei_Vorhanden("Costs\" & GolfID & "_Kosten.csv"))
        Fenster.cmdOK.PerformClick()

        Assert.Equal(0, UBound(Fahrzeuge))
        Assert.Equal("Polo GTI", Fahrzeuge(0).Name)
        Assert.Equal(PoloID, Optionen.DefFzgID)
        ' After OK, LoeschenFzgID is back to Nothing and the default has moved to the remaining
        ' vehicle.
        Assert.Null(LoeschenFzgID)
        Assert.Empty(IO.Directory.GetFiles(HomePfad & "Costs", GolfID & "_*"))
        Assert.Empty(IO.Directory.GetFiles(HomePfad & "DriverLog", GolfID & "_*"))
        ' 2 and 3 are exactly the files made for Polo in each folder.
        Assert.Equal(2, IO.Directory.GetFiles(HomePfad & "Costs", PoloID & "_*").Length)
        Assert.Equal(3, IO.Directory.GetFiles(HomePfad & "DriverLog", PoloID & "_*").Length)
        ' The list is cleared and read again from disk to prove the change was saved.
        Fahrzeuge = Nothing
        Read_FzgListe()
        Assert.Equal(0, UBound(Fahrzeuge))
        Assert.Equal("Polo GTI", Fahrzeuge(0).Name)
    End Sub

    <Fact>
    Public Sub Standardfahrzeug_waehlen()
        Neuer_HomePfad()
        Dim Fenster = Optionen_Oeffnen()
        Fzg_Anlegen(Fenster, "Golf")
        Fzg_Anlegen(Fenster, "Polo")
        Fenster.cmbStdFzg.SelectedIndex = 1
        Fenster.cmdOK.PerformClick()
        Assert.Equal(Fahrzeuge(1).ID, Optionen.DefFzgID)
        Assert.Equal(CStr(Fahrzeuge(1).ID), IO.File.ReadAllLines(HomePfad & "Preferences\Optionen.km")(3))
    End Sub

    <Fact>
    Public Sub Waehrung_braucht_Namen_und_Faktor_ueber_0()
        Neuer_HomePfad()
        Dim Fenster = Optionen_Oeffnen()
        Fenster.tabOptionen.SelectedTab = Fenster.tabWaehrungen
        ' An empty name, factor 0, and "," as the factor are each refused with a MsgTitle message.
        ' The answer is set again before each click.
        For Each Eingabe As String() In {({"", "1"}), ({"USD", "0"}), ({"USD", ","})}
            Fenster.txtWaehrName.Text = Eingabe(0)
            Fenster.txtWaehrFaktor.Text = Eingabe(1)
            Dim Titel = Modal_Beantworten(DialogResult.OK)
            Fenster.cmdWaehrNeu.PerformClick()
            Assert.Equal(MsgTitle, Titel())
        Next
        Assert.Equal(1, Fenster.lstWaehr.Items.Count)
        Fenster.lstWaehr.SelectedIndex = 0
        ' Only the base entry is left, and it cannot be deleted.
        Assert.False(Fenster.cmdWaehrLoeschen.Enabled)
        Fenster.Close()
    End Sub

    <Fact>
    Public Sub Waehrung_anlegen_als_Standard_auffrischen_und_auf_EUR_zurueck()
        Neuer_HomePfad()
        Dim Fenster = Optionen_Oeffnen()
        Fenster.tabOptionen.SelectedTab = Fenster.tabWaehrungen
        Fenster.txtWaehrName.Text = "USD"
        Fenster.txtWaehrFaktor.Text = "0,92"
        Fenster.cmdWaehrNeu.PerformClick()
        Fenster.cmbStdWaehr.SelectedItem = "USD"
        ' Uebernehmen applies without closing. Read_Waehrungen shows USD saved at index 1, after
        ' the base entry.
        Fenster.cmdUebernehmen.PerformClick()
        Assert.Equal("USD", Optionen.StdWaehrung.Name)
        Assert.Equal(0.92F, Optionen.StdWaehrung.Faktor)
        Read_Waehrungen()
        Assert.Equal("USD", Waehrung(1).Name)
        Assert.Equal(0.92F, Waehrung(1).Faktor)
        Fenster.lstWaehr.SelectedIndex = 1
        Fenster.txtWaehrFaktor.Text = "0,95"
        ' Changing the default currency's factor updates StdWaehrung after the next apply.
        Fenster.cmdWaehrAendern.PerformClick()
        Fenster.cmdUebernehmen.PerformClick()
        Assert.Equal(0.95F, Optionen.StdWaehrung.Faktor)
        Fenster.lstWaehr.SelectedIndex = 1
        Fenster.cmdWaehrLoeschen.PerformClick()
        ' Deleting the default currency makes the default fall back to EUR with factor 1. Upper
        ' bound 0 means only the base entry remains.
        Fenster.cmdOK.PerformClick()
        Assert.Equal("EUR", Optionen.StdWaehrung.Name)
        Assert.Equal(1.0F, Optionen.StdWaehrung.Faktor)
        Assert.Equal(0, Waehrung.GetUpperBound(0))
    End Sub

    <Fact>
    Public Sub Einstellungen_werden_uebernommen()
        Neuer_HomePfad()
        Dim Fenster = Optionen_Oeffnen()
        Fenster.chkBemSpeichern.Checked = False
        Fenster.chkHinwAnz.Checked = False
        Fenster.chkHinwFahrtBuchAnz.Checked = False
        Fenster.rdbKmLiter.Checked = True
        Fenster.cmbStdFahrtArt.SelectedItem = "Privat"
        Fenster.cmdUebernehmen.PerformClick()
        ' The window stays open after Uebernehmen. Read_Optionen after Close without OK still
        ' finds the applied values.
        Assert.True(Fenster.Visible)
        Assert.False(Optionen.BemSpeichern Or Optionen.HinwAnz Or Optionen.HinwFahrtBuchAnz)
        Assert.Equal("km/l", Optionen.EinheitVerbrauch)
        ' "Privat" is stored as 0.
        Assert.Equal(0, Optionen.StdFahrtPrivGesch)
        Fenster.Close()
        Read_Optionen()
        Assert.Equal("km/l", Optionen.EinheitVerbrauch)
        Assert.Equal(0, Optionen.StdFahrtPrivGesch)
        Assert.False(Optionen.HinwAnz)
    End Sub

    <Fact>
    Public Sub Abbrechen_verwirft_alles()
        Neuer_HomePfad()
        Dim Fenster = Optionen_Oeffnen()
        Fzg_Anlegen(Fenster, "Golf")
        Fzg_Anlegen(Fenster, "Polo")
        Fenster.cmdOK.PerformClick()
        Dim GolfID = Fahrzeuge(0).ID
        Datei_Anlegen("Costs\" & GolfID & "_Kosten.csv")
        ' A snapshot of the options file, compared byte for byte after the cancel.
        Dim OptionenDatei = IO.File.ReadAllText(HomePfad & "Preferences\Optionen.km")

        Fenster = Optionen_Oeffnen()
        Fenster.cmbSprache.SelectedItem = "Deutsch"
        Fenster.rdbKmLiter.Checked = True
        Fenster.tabOptionen.SelectedTab = Fenster.tabFahrzeuge
        Fenster.lstFzg.SelectedIndex = 1
        FzgBearb_Ausfuellen("Polo GTI")
        Fenster.cmdFzgBearb.PerformClick()
        Fenster.lstFzg.SelectedIndex = 0
        Fenster.cmdFzgLoeschen.PerformClick()
        Fzg_Anlegen(Fenster, "Passat")
        Fenster.tabOptionen.SelectedTab = Fenster.tabWaehrungen
        Fenster.txtWaehrName.Text = "USD"
        Fenster.txtWaehrFaktor.Text = "0,92"
        Fenster.cmdWaehrNeu.PerformClick()
        ' Cancel throws away the vehicle edits, the deletion, the new vehicle, the currency, the
        ' language and the unit. The Golf file also stays.
        Fenster.cmdAbbrechen.PerformClick()

        Assert.Equal(1, UBound(Fahrzeuge))
        Assert.Equal("Polo", Fahrzeuge(1).Name)
        Assert.Equal(GolfID, Optionen.DefFzgID)
        Assert.Equal("English", Optionen.Sprache)
        Assert.Equal("l/100km", Optionen.EinheitVerbrauch)
        Assert.Equal(0, Waehrung.GetUpperBound(0))
        Assert.True(Datei_Vorhanden("Costs\" & GolfID & "_Kosten.csv"))
        Assert.Equal(OptionenDatei, IO.File.ReadAllText(HomePfad & "Preferences\Optionen.km"))
    End Sub

    <Fact>
    Public Sub Neue_FzgID_nie_eine_geloeschte_und_ohne_Namen_kein_Fahrzeug()
        Neuer_HomePfad()
        Dim Fenster = Optionen_Oeffnen()
        ' An empty name takes the cancel branch, so TempFahrzeuge stays Nothing.
        Fzg_Anlegen(Fenster, "")
        Assert.Null(TempFahrzeuge)
        Assert.Equal(0, Fenster.lstFzg.Items.Count)
        Fzg_Anlegen(Fenster, "Golf")
        Dim GolfID = TempFahrzeuge(0).ID
        Fenster.lstFzg.SelectedIndex = 0
        Fenster.cmdFzgLoeschen.PerformClick()
        ' Deleting the only vehicle leaves the default at -1.
        Assert.Equal(-1, TempOptionen.DefFzgID)
        Fzg_Anlegen(Fenster, "Polo")
        Dim PoloID = TempFahrzeuge(0).ID
        Assert.NotEqual(GolfID, PoloID)
        Assert.Equal(PoloID, TempOptionen.DefFzgID)
        Fenster.lstFzg.SelectedIndex = 0
        Fenster.cmdFzgLoeschen.PerformClick()
        Fenster.cmdOK.PerformClick()

        Fenster = Optionen_Oeffnen()
        Fzg_Anlegen(Fenster, "Passat")
        ' Even after OK and reopening, a new ID reuses neither deleted ID and is not negative.
        Assert.DoesNotContain(TempFahrzeuge(0).ID, {GolfID, PoloID})
        Assert.True(TempFahrzeuge(0).ID >= 0)
        Fenster.Close()
    End Sub

    <Fact>
    Public Sub Del_AlteDaten_loescht_bei_zwei_IDs_alle_ihre_Dateien()
        Neuer_HomePfad()
        Datei_Anlegen("Costs\1_Kosten.csv")
        Datei_Anlegen("Costs\2_Kosten.csv")
        Datei_Anlegen("DriverLog\3_Fahrtenbuch.csv")
        ' Files for IDs 1 and 2 go. ID 7 has no files, and ID 3 is not listed, so its file stays.
        ' The list is reset afterwards so later tests do not see it.
        LoeschenFzgID = {7, 1, 2}
        Del_AlteDaten("Costs", ".csv")
        Del_AlteDaten("DriverLog", ".csv")
        LoeschenFzgID = Nothing
        Assert.Empty(IO.Directory.GetFiles(HomePfad & "Costs"))
        Assert.True(Datei_Vorhanden("DriverLog\3_Fahrtenbuch.csv"))
    End Sub

End Class
