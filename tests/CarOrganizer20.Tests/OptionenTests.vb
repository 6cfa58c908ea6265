''' <summary>
''' Das Optionsfenster frmOptionen: Sprache, Fahrzeuge, Standardfahrzeug, Währungen,
''' Einstellungen, gespeicherte Bemerkungen; OK / Übernehmen / Abbrechen auf den Temp*-Kopien.
''' </summary>
Public Class OptionenTests

    ''' <summary>
    ''' Builds the window through the global FormOptionen and shows it without blocking, so the
    ''' tests can click its controls directly. Each call replaces the previous instance.
    ''' </summary>
    Private Function Oeffnen() As frmOptionen
        FormOptionen = New frmOptionen
        FormOptionen.Show()
        Return FormOptionen
    End Function

    ''' <summary>Neues Fahrzeug über cmdFzgNeu; Name "" bricht frmOptFzgBearb ab.</summary>
    Private Sub Fzg_Neu(ByVal F As frmOptionen, ByVal Name As String)
        ' The vehicle tab is selected first, and the edit dialog handler is registered before
        ' cmdFzgNeu opens that dialog.
        F.tabOptionen.SelectedTab = F.tabFahrzeuge
        Modal_Bearbeiten(Sub(Fenster)
                             Dim B As frmOptFzgBearb = Fenster
                             If Name = "" Then
                                 B.cmdFzgBearbAbbrechen.PerformClick()
                             Else
                                 B.txtFzgBearbName.Text = Name
                                 ' Every created vehicle gets the same km reading and build year,
                                 ' which the expected Fahrzeuge.km lines repeat.
                                 B.txtFzgBearbKmStand.Text = "12500"
                                 B.cmbFzgBearbBaujahr.Text = "2004"
                                 B.cmdFzgBearbOK.PerformClick()
                             End If
                         End Sub)
        F.cmdFzgNeu.PerformClick()
    End Sub

    Private Function Eintraege(ByVal Liste As ListBox) As String()
        ' VB array bounds are inclusive, so the size is Count - 1; an empty list gives an empty
        ' array.
        Dim Ergebnis(Liste.Items.Count - 1) As String
        Liste.Items.CopyTo(Ergebnis, 0)
        Return Ergebnis
    End Function

    Private Function Dateien(ByVal Ordner As String) As String()
        ' Returns bare file names from a folder under the home path, in the order GetFiles returns
        ' them.
        Return Array.ConvertAll(IO.Directory.GetFiles(HomePfad & Ordner), Function(d) IO.Path.GetFileName(d))
    End Function

    Private Function Zeilen(ByVal Datei As String) As String()
        ' Reads a file from the Preferences folder as an array of lines.
        Return IO.File.ReadAllLines(HomePfad & "Preferences/" & Datei)
    End Function

    <Fact>
    Public Sub Sprache_English_nach_OK_und_beim_naechsten_Oeffnen()
        Neuer_HomePfad()
        Dim F = Oeffnen()
        ' The caption is German at first. It turns English only after OK saves the language and a
        ' new window is created.
        Assert.Equal("Optionen", F.Text)
        F.rdbEnglish.PerformClick()
        F.cmdOK.PerformClick()
        Assert.Equal("English", Optionen.Sprache)
        ' Line index 4 of Optionen.km holds the language, in the same place Fahrzeug_Anlegen
        ' writes it.
        Assert.Equal("English", Zeilen("Optionen.km")(4))
        F = Oeffnen()
        Assert.Equal("Options", F.Text)
        F.Close()
    End Sub

    <Fact>
    Public Sub Fahrzeug_anlegen_erstes_wird_Standard_ohne_Namen_verworfen()
        Neuer_HomePfad()
        Dim F = Oeffnen()
        Fzg_Neu(F, "Golf")
        Fzg_Neu(F, "")
        Fzg_Neu(F, "Polo")
        Assert.Equal(New String() {"Golf", "Polo"}, Eintraege(F.lstFzg))
        ' The first vehicle created becomes the default, and the cancelled attempt adds nothing to
        ' the list.
        Assert.Equal("Golf", F.cmbDefFzg.Text)
        F.cmdOK.PerformClick()
        ' Fahrzeuge.km stores five lines per vehicle, with the ID last, and ends with a closing
        ' "#" line.
        Assert.Equal(0, Optionen.DefFzgID)
        ' Die ID des verworfenen Fahrzeugs (1) wird nicht wieder vergeben.
        Assert.Equal(New String() {"Golf", "Benzin", "12500", "2004", "0", "Polo", "Benzin", "12500", "2004", "2", "#"}, Zeilen("Fahrzeuge.km"))
    End Sub

    <Fact>
    Public Sub Fahrzeug_aendern_zeigt_neuen_Namen_Abbrechen_verwirft_alles()
        Neuer_HomePfad()
        Dim F = Oeffnen()
        Fzg_Neu(F, "Golf")
        F.cmdOK.PerformClick()
        ' A cost file for vehicle 0 is planted to show later that a cancelled deletion leaves it
        ' on disk.
        IO.File.WriteAllText(HomePfad & "Costs/0_Kosten_2020_1.km", "$")

        F = Oeffnen()
        F.tabOptionen.SelectedTab = F.tabFahrzeuge
        F.lstFzg.SelectedIndex = 0
        Modal_Bearbeiten(Sub(Fenster)
                             CType(Fenster, frmOptFzgBearb).txtFzgBearbName.Text = "Golf V"
                             CType(Fenster, frmOptFzgBearb).cmdFzgBearbOK.PerformClick()
                         End Sub)
        ' The new name shows in the list at once, even though only the temporary copy holds it
        ' until OK.
        F.cmdFzgBearbeiten.PerformClick()
        Assert.Equal("Golf V", F.lstFzg.Items(0))
        Fzg_Neu(F, "Polo")
        F.lstFzg.SelectedIndex = 0
        F.cmdFzgLoeschen.PerformClick()
        F.tabOptionen.SelectedTab = F.tabAllgemein
        F.rdbEnglish.PerformClick()
        ' Cancel discards the rename, the new vehicle, the deletion and the language change
        ' together, so the globals and Fahrzeuge.km keep the state saved by the first OK.
        F.cmdAbbrechen.PerformClick()

        Assert.Equal(1, Fahrzeuge.Length)
        Assert.Equal("Golf", Fahrzeuge(0).Name)
        Assert.Equal("Deutsch", Optionen.Sprache)
        Assert.Equal(0, Optionen.DefFzgID)
        Assert.True(IO.File.Exists(HomePfad & "Costs/0_Kosten_2020_1.km"))
        Assert.Equal("Golf", Zeilen("Fahrzeuge.km")(0))
    End Sub

    <Fact>
    Public Sub Fahrzeug_loeschen_entfernt_seine_Dateien_und_gibt_Standard_weiter()
        Neuer_HomePfad()
        Dim F = Oeffnen()
        Fzg_Neu(F, "Golf")
        Fzg_Neu(F, "Polo")
        ' Making Polo (ID 1) the default lets the test check that deleting it hands the default to
        ' Golf.
        F.cmbDefFzg.SelectedIndex = 1
        F.cmdOK.PerformClick()
        Assert.Equal(1, Optionen.DefFzgID)
        ' Files for both IDs in Costs and DriverLog, including a driver-log file with a year
        ' suffix, show that deletion removes exactly the files with the deleted ID's prefix.
        For Each Datei In New String() {"Costs/0_Kosten_2020_1.km", "Costs/1_Kosten_2020_1.km", "Costs/1_Kosten_2021_5.km",
                                        "DriverLog/0_Fahrtenbuch.co", "DriverLog/1_Fahrtenbuch.co", "DriverLog/1_Fahrtenbuch_2004.km"}
            IO.File.WriteAllText(HomePfad & Datei, "$")
        Next

        F = Oeffnen()
        F.tabOptionen.SelectedTab = F.tabFahrzeuge
        F.lstFzg.SelectedIndex = 1
        ' Deleting only marks the vehicle; its files stay on disk until OK.
        F.cmdFzgLoeschen.PerformClick()
        Assert.Equal(New String() {"Golf"}, Eintraege(F.lstFzg))
        Assert.True(IO.File.Exists(HomePfad & "Costs/1_Kosten_2020_1.km"))
        ' Eine neue ID ist nie die eines zu löschenden Fahrzeugs.
        Fzg_Neu(F, "Up")
        ' The new vehicle gets ID 2, not the ID 1 that is still pending deletion.
        Assert.Equal(2, TempFahrzeuge(1).ID)
        F.cmdOK.PerformClick()

        Assert.Equal(0, Optionen.DefFzgID)
        ' After OK the pending deletion is cleared and only the ID 0 files remain, since the new
        ' vehicle Up has none yet.
        Assert.Null(LoeschenFzgID)
        Assert.Equal(New String() {"0_Kosten_2020_1.km"}, Dateien("Costs"))
        Assert.Equal(New String() {"0_Fahrtenbuch.co"}, Dateien("DriverLog"))

        ' Das letzte Fahrzeug gelöscht: kein Standardfahrzeug mehr.
        F = Oeffnen()
        F.tabOptionen.SelectedTab = F.tabFahrzeuge
        F.lstFzg.SelectedIndex = 0
        F.cmdFzgLoeschen.PerformClick()
        F.lstFzg.SelectedIndex = 0
        ' Index 0 is deleted twice because the list then holds Golf and Up.
        F.cmdFzgLoeschen.PerformClick()
        F.cmdOK.PerformClick()
        Assert.Equal(-1, Optionen.DefFzgID)
        Assert.Null(Fahrzeuge)
        ' With no vehicles left, the file holds only the closing "#".
        Assert.Equal(New String() {"#"}, Zeilen("Fahrzeuge.km"))
    End Sub

    <Fact>
    Public Sub Waehrung_anlegen_aendern_loeschen_EUR_bleibt()
        Neuer_HomePfad()
        Dim F = Oeffnen()
        F.tabOptionen.SelectedTab = F.tabWaehrungen
        ' Before a currency is selected, change and delete are disabled.
        Assert.False(F.cmdWaehrAendern.Enabled)
        Assert.False(F.cmdWaehrLoeschen.Enabled)

        ' Faktor 0 wird abgewiesen; der Filter lässt nur Ziffern und ein Komma stehen.
        F.txtWaehrName.Text = "USD"
        F.txtWaehrFaktor.Text = "0"
        Dim Titel = Modal_Beantworten(DialogResult.OK)
        F.cmdWaehrNeu.PerformClick()
        Assert.Equal(MsgTitle, Titel())
        ' The rejected USD leaves EUR as the only list entry.
        Assert.Equal(1, F.lstWaehr.Items.Count)
        F.txtWaehrFaktor.Text = "0,92"
        F.txtWaehrFaktor.AppendText("x,")
        Assert.Equal("0,92", F.txtWaehrFaktor.Text)
        F.cmdWaehrNeu.PerformClick()
        F.txtWaehrName.Text = "CHF"
        F.txtWaehrFaktor.Text = "0,6"
        F.cmdWaehrNeu.PerformClick()
        F.txtWaehrFaktor.Text = "0,65"
        ' The change is expected to affect the just-added CHF, as its final factor of 0,65 shows.
        ' Index 1 is then USD, so deleting it leaves EUR and CHF.
        F.cmdWaehrAendern.PerformClick()
        F.lstWaehr.SelectedIndex = 1
        F.cmdWaehrLoeschen.PerformClick()
        F.cmdOK.PerformClick()

        Read_Waehrungen()
        Assert.Equal(2, Waehrung.Length)
        Assert.Equal("EUR", Waehrung(0).Name)
        Assert.Equal("CHF", Waehrung(1).Name)
        Assert.Equal(0.65F, Waehrung(1).Faktor)
        ' A changed currency carries today's date.
        Assert.Equal(Today, Waehrung(1).Datum)
    End Sub

    <Fact>
    Public Sub Standardwaehrung_wird_aufgefrischt_und_faellt_auf_EUR_zurueck()
        Neuer_HomePfad()
        Dim F = Oeffnen()
        F.tabOptionen.SelectedTab = F.tabWaehrungen
        F.txtWaehrName.Text = "USD"
        F.txtWaehrFaktor.Text = "0,92"
        F.cmdWaehrNeu.PerformClick()
        F.cmbStdWaehr.SelectedIndex = 1
        F.cmdUebernehmen.PerformClick()
        Assert.Equal("USD", Optionen.StdWaehrung.Name)
        Assert.Equal("USD", Zeilen("Optionen.km")(0))
        Assert.Equal("0,92", Zeilen("Optionen.km")(1))

        ' Faktor und Name geändert: die Standardwährung folgt.
        F.lstWaehr.SelectedIndex = 1
        F.txtWaehrName.Text = "US$"
        F.txtWaehrFaktor.Text = "0,95"
        ' Changing the currency that is the default also updates Optionen.StdWaehrung once the
        ' change is applied.
        F.cmdWaehrAendern.PerformClick()
        F.cmdUebernehmen.PerformClick()
        Assert.Equal("US$", Optionen.StdWaehrung.Name)
        Assert.Equal(0.95F, Optionen.StdWaehrung.Faktor)

        F.lstWaehr.SelectedIndex = 1
        ' Deleting the default currency makes OK fall back to EUR with factor 1.
        F.cmdWaehrLoeschen.PerformClick()
        F.cmdOK.PerformClick()
        Assert.Equal("EUR", Optionen.StdWaehrung.Name)
        Assert.Equal(1.0F, Optionen.StdWaehrung.Faktor)
    End Sub

    <Fact>
    Public Sub Einstellungen_werden_gespeichert()
        Neuer_HomePfad()
        Dim F = Oeffnen()
        ' Only the three changed settings differ after saving; the driver-log notice flag keeps
        ' its default, and the file still has ten lines.
        F.rdbKmProLiter.PerformClick()
        F.chkBemSpeichern.Checked = False
        F.chkHinwAnz.Checked = False
        F.cmdOK.PerformClick()
        Read_Optionen()
        Assert.Equal("km/l", Optionen.EinheitVerbrauch)
        Assert.False(Optionen.BemSpeichern)
        Assert.False(Optionen.HinwAnz)
        Assert.True(Optionen.HinwFahrtBuchAnz)
        Assert.Equal(10, Zeilen("Optionen.km").Length)
    End Sub

    <Fact>
    Public Sub Gespeicherte_Bemerkungen_loeschen_erst_mit_OK()
        Neuer_HomePfad()
        ' The remark file uses the three-group layout: "Öl" in the first group and "Steuer" in the
        ' second, each group closed by "#".
        IO.File.WriteAllText(HomePfad & "Preferences/Bemerkungen.km", "Öl" & vbCrLf & "#" & vbCrLf & "Steuer" & vbCrLf & "#" & vbCrLf & "#" & vbCrLf)
        ' The global is reset before reading so that only the file's content is loaded.
        Bemerkungen = Nothing
        Read_Bemerkungen()
        Dim F = Oeffnen()
        F.cmdBemLoeschen.PerformClick()
        ' Cancel keeps the remarks, which shows that cmdBemLoeschen only marks them for deletion.
        F.cmdAbbrechen.PerformClick()
        Assert.Equal("Öl", Bemerkungen.Service(0))

        F = Oeffnen()
        F.cmdBemLoeschen.PerformClick()
        F.cmdOK.PerformClick()
        Assert.Null(Bemerkungen.Service)
        Assert.Null(Bemerkungen.FixeKosten)
        ' After OK both remark lists are empty, the pending flag is reset, and the file holds only
        ' the three group ends.
        Assert.False(BemerkungenLoeschen)
        Assert.Equal(New String() {"#", "#", "#"}, Zeilen("Bemerkungen.km"))
    End Sub

End Class
