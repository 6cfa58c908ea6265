''' <summary>
''' Das Fahrtenbuch (frmFahrtenbuch) mit seinen Dialogen, geöffnet wie vom Hauptfenster: ein
''' Fahrzeug mit ID 1 als Standardfahrzeug, Datum im Juni 2026.
''' </summary>
Public Class FahrtenbuchTests

    Private Shared Sub Fahrzeug_Anlegen()
        Neuer_HomePfad()
        ReDim Fahrzeuge(0)
        Fahrzeuge(0).Name = "Golf"
        Fahrzeuge(0).ID = 1
        Optionen.DefFzgID = 1
        Optionen.HinwFahrtBuchAnz = False
        Datum = New Date(2026, 6, 15)
        ZeigeAlleDaten = False
    End Sub

    Private Shared Function Oeffnen() As frmFahrtenbuch
        FormFahrtenbuch = New frmFahrtenbuch
        FormFahrtenbuch.Show()
        Return FormFahrtenbuch
    End Function

    Private Shared ReadOnly Property CoDatei As String
        Get
            Return HomePfad & "DriverLog\1_Fahrtenbuch.co"
        End Get
    End Property

    ''' <summary>Schreibt Fahrten (Start, km-Start, km-Ende, Ziel) im Format von Write_Fahrtenbuch.</summary>
    Private Shared Sub Fahrten_Schreiben(ParamArray Fahrten()() As Object)
        Dim Zeilen As New Collections.Generic.List(Of String)
        For Each F In Fahrten
            Zeilen.AddRange({CStr(F(0)), CStr(CDate(F(0)).AddHours(1)), F(1), F(2), CStr(CInt(F(2)) - CInt(F(1))), F(3), "Kunde", ""})
        Next
        Zeilen.Add("#")
        IO.File.WriteAllLines(CoDatei, Zeilen)
    End Sub

    ''' <summary>
    ''' Bedient frmFahrtenbuchImport samt Dateiauswahl (Monos Dialog: Dateiname ins Eingabefeld,
    ''' dann Öffnen) und beantwortet die folgenden Meldungen der Reihe nach mit Antworten.
    ''' </summary>
    Private Shared Function Importieren(ByVal Fb As frmFahrtenbuch, ByVal Inhalt As String, ByVal Ersetzen As Boolean, ByVal ParamArray Antworten() As DialogResult) As Func(Of String)
        Dim Datei As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".csv")
        Dim Meldung As String = Nothing
        IO.File.WriteAllText(Datei, Inhalt)
        Modal_Bearbeiten(Sub(Fenster)
                        Dim Import As frmFahrtenbuchImport = Fenster
                        Import.rdbErsetzen.Checked = Ersetzen
                        Modal_Bearbeiten(Sub(Dialog)
                                        For Each Feld As Control In Dialog.Controls
                                            If TypeOf Feld Is ComboBox AndAlso CType(Feld, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then Feld.Text = Datei
                                        Next
                                        Dim Beantworten As Action(Of Integer) = Nothing
                                        Beantworten = Sub(k)
                                                          Modal_Bearbeiten(Sub(Box)
                                                                               Meldung = Box.Text
                                                                               If k < UBound(Antworten) Then Beantworten(k + 1)
                                                                               Box.DialogResult = Antworten(k)
                                                                           End Sub)
                                                      End Sub
                                        Beantworten(0)
                                        CType(Dialog.AcceptButton, Button).PerformClick()
                                    End Sub)
                        Import.cmdOK.PerformClick()
                        If Import.Visible Then Import.Close()
                    End Sub)
        Fb.cmdImport.PerformClick()
        Return Function() Meldung
    End Function

    ''' <summary>Die Felder ab km-Start, mit "|" verbunden.</summary>
    Private Shared Function Felder(ByVal Zeile As DataRow) As String
        Return String.Join("|", Array.ConvertAll(Zeile.ItemArray, Function(Wert) CStr(Wert)), 2, 6)
    End Function

    <Fact>
    Public Sub Zeitraeume_Monat_Jahr_Benutzerdefiniert_AlleDaten()
        Fahrzeug_Anlegen()
        Fahrten_Schreiben({New Date(2026, 6, 3, 8, 0, 0), "100", "150", "Bonn"},
                          {New Date(2026, 6, 30, 23, 0, 0), "150", "200", "Köln"},
                          {New Date(2026, 5, 10, 8, 0, 0), "50", "100", "Mai"},
                          {New Date(2025, 2, 1, 8, 0, 0), "10", "50", "Alt"})
        Dim Fb = Oeffnen()
        Assert.Equal(2, TabelleFahrtenbuchAnzeige.Rows.Count)
        Assert.Equal(2, Fb.grdFahrtenbuch.Rows.Count)
        Assert.Equal("Bonn", Fb.grdFahrtenbuch.Rows(0).Cells(5).Value)
        Assert.Equal("Reiseziel", Fb.grdFahrtenbuch.Columns(5).HeaderText)
        Assert.Contains("Juni 2026", Fb.Text)

        Fb.mnuJahr.PerformClick()
        Assert.Equal(3, TabelleFahrtenbuchAnzeige.Rows.Count)
        Fb.mnuMonat.PerformClick()
        Fb.dtpDatum.Value = New Date(2026, 5, 20)
        Assert.Equal(New Date(2026, 5, 20), Datum.Date)
        Assert.Equal("Mai", TabelleFahrtenbuchAnzeige.Rows(0).Item(5))
        Assert.Equal(1, TabelleFahrtenbuchAnzeige.Rows.Count)

        Modal_Bearbeiten(Sub(Fenster)
                             Dim Zeitraum As frmMiscZeitrBenDef = Fenster
                             Zeitraum.dtpStartDatum.Value = New Date(2026, 5, 1)
                             Zeitraum.dtpEndDatum.Value = New Date(2026, 6, 3)
                             Zeitraum.cmdOK.PerformClick()
                         End Sub)
        Fb.mnuBenutzerdef.PerformClick()
        Assert.Equal(2, TabelleFahrtenbuchAnzeige.Rows.Count)
        Assert.True(Fb.mnuBenutzerdef.Checked And Not Fb.mnuMonat.Checked)

        Modal_Bearbeiten(Sub(Fenster)
                             Dim Zeitraum As frmMiscZeitrBenDef = Fenster
                             Zeitraum.chkAlleDaten.Checked = True
                             Zeitraum.cmdOK.PerformClick()
                         End Sub)
        Fb.mnuBenutzerdef.PerformClick()
        Assert.Equal(4, TabelleFahrtenbuchAnzeige.Rows.Count)
        Fb.Close()
    End Sub

    <Fact>
    Public Sub Haftungshinweis_beim_Oeffnen_und_abgewaehlt_nicht_mehr()
        Fahrzeug_Anlegen()
        Optionen.HinwFahrtBuchAnz = True
        Dim Gezeigt As String = Nothing
        Modal_Bearbeiten(Sub(Fenster)
                             Dim Hinweis As frmFahrtenbuchHinweis = Fenster
                             Gezeigt = Hinweis.lblHinweis.Text
                             Hinweis.chkHinwAnz.Checked = False
                             Hinweis.cmdOK.PerformClick()
                         End Sub)
        Oeffnen().Close()
        Assert.Contains("Finanzamt", Gezeigt)
        Write_Optionen()
        Read_Optionen()
        Assert.False(Optionen.HinwFahrtBuchAnz)

        Gezeigt = Nothing
        Modal_Bearbeiten(Sub(Fenster)
                                        Gezeigt = Fenster.Text
                                        Fenster.Close()
                                    End Sub)
        Oeffnen().Close()
        Modal_Aufraeumen()
        Assert.Null(Gezeigt)
    End Sub

    <Fact>
    Public Sub Neue_Fahrt_eintragen()
        Fahrzeug_Anlegen()
        Dim Fb = Oeffnen()
        Fb.dtpStart.Value = New Date(2026, 6, 12)
        Fb.dtpEnde.Value = New Date(2026, 6, 12)
        Fb.txtStartZeit.Text = "8:5"
        Fb.txtEndeZeit.Text = "9:40"
        Fb.txtKmStart.Text = "12500"
        Fb.txtReiseZiel.Text = "Köln"
        ' Ohne km-Ende kann km-gefahren nicht berechnet werden: nichts wird eingetragen.
        Fb.cmdEintragen.PerformClick()
        Assert.Equal(0, TabelleFahrtenbuchGesamt.Rows.Count)

        Fb.txtKmEnde.Text = "12735"
        Fb.cmdEintragen.PerformClick()
        Assert.Equal(1, TabelleFahrtenbuchGesamt.Rows.Count)
        Dim Zeile = TabelleFahrtenbuchGesamt.Rows(0)
        Assert.Equal(New Date(2026, 6, 12, 8, 5, 0), Zeile(0))
        Assert.Equal(New Date(2026, 6, 12, 9, 40, 0), Zeile(1))
        Assert.Equal("12500|12735|235|Köln||", Felder(Zeile))
        Assert.True(AenderungFahrtenbuch)
        Assert.Equal(1, Fb.grdFahrtenbuch.Rows.Count)
        Assert.Equal("", Fb.txtKmEnde.Text)
        Fb.Close()
    End Sub

    ''' <summary>Wählt die Gitterzeile und bedient den Dialog "Ändern" mit Aktion.</summary>
    Private Shared Sub Zeile_Aendern(ByVal Fb As frmFahrtenbuch, ByVal Zeile As Integer, ByVal Aktion As Action(Of frmFahrtenbuchAendern))
        Fb.grdFahrtenbuch.CurrentCell = Fb.grdFahrtenbuch.Rows(Zeile).Cells(0)
        Modal_Bearbeiten(Sub(Fenster) Aktion(CType(Fenster, frmFahrtenbuchAendern)))
        Fb.cmdAendern.PerformClick()
    End Sub

    <Fact>
    Public Sub Fahrt_aendern()
        Fahrzeug_Anlegen()
        Fahrten_Schreiben({New Date(2026, 6, 3, 8, 0, 0), "100", "150", "Bonn"},
                          {New Date(2026, 6, 4, 8, 0, 0), "150", "200", "Köln"})
        Dim Fb = Oeffnen()
        Zeile_Aendern(Fb, 1, Sub(Aendern)
                                 Aendern.txtKmEnde.Text = "260"
                                 Aendern.txtEndeZeit.Text = "18:30"
                                 Aendern.cmdOK.PerformClick()
                             End Sub)
        Dim Zeile = TabelleFahrtenbuchGesamt.Rows(1)
        Assert.Equal("150|260|110|Köln|Kunde|", Felder(Zeile))
        Assert.Equal(New Date(2026, 6, 4, 18, 30, 0), Zeile(1))
        Assert.Equal("260", TabelleFahrtenbuchAnzeige.Rows(1).Item(3))
        Assert.Equal("150", TabelleFahrtenbuchGesamt.Rows(0).Item(3))

        ' Ohne km-Ende tut OK nichts: der Dialog bleibt offen, die Fahrt wie sie war.
        Dim Offen As Boolean
        Zeile_Aendern(Fb, 1, Sub(Aendern)
                                 Aendern.txtKmEnde.Text = ""
                                 Aendern.txtEndeZeit.Text = "20:00"
                                 Aendern.cmdOK.PerformClick()
                                 Offen = Aendern.Visible
                                 Aendern.cmdAbbrechen.PerformClick()
                             End Sub)
        Assert.True(Offen)
        Assert.Equal("150|260|110|Köln|Kunde|", Felder(TabelleFahrtenbuchGesamt.Rows(1)))
        Assert.Equal(New Date(2026, 6, 4, 18, 30, 0), TabelleFahrtenbuchGesamt.Rows(1).Item(1))
        Fb.Close()
        Assert.Contains("260", IO.File.ReadAllText(CoDatei))
    End Sub

    <Fact>
    Public Sub Import_Anhaengen_deutsch_und_englisch_Ersetzen_mit_Rueckfrage()
        Fahrzeug_Anlegen()
        Fahrten_Schreiben({New Date(2026, 6, 3, 8, 0, 0), "100", "150", "Bonn"})
        Dim Fb = Oeffnen()
        Importieren(Fb, "Start;Ende;km-Start;km-Ende;km-gefahren;Reiseziel;Reisezweck;Besuchte Personen" & vbCrLf &
                        "16.06.2026 08:00;16.06.2026 09:00;150;190;40;Bonn;Kunde;Herr A" & vbCrLf, False, DialogResult.None)
        Importieren(Fb, "Start;End;Mileage start;Mileage end;Mileage difference;Destination;Purpose;People visited" & vbCrLf &
                        "17.06.2026 10:00;17.06.2026 11:00;190;220;30;Paris;Fair;Ms B" & vbCrLf, False, DialogResult.None)
        Assert.Equal(3, TabelleFahrtenbuchAnzeige.Rows.Count)
        Assert.Equal("190|220|30|Paris|Fair|Ms B", Felder(TabelleFahrtenbuchAnzeige.Rows(2)))
        Assert.Equal(New Date(2026, 6, 17, 10, 0, 0), TabelleFahrtenbuchAnzeige.Rows(2).Item(0))
        Assert.True(AenderungFahrtenbuch)

        Dim Neu = "Start;Reiseziel" & vbCrLf & "20.06.2026 07:00;Ersatz" & vbCrLf
        Dim Frage = Importieren(Fb, Neu, True, DialogResult.No)
        Assert.Equal(MsgTitle, Frage())
        Assert.Equal(3, TabelleFahrtenbuchGesamt.Rows.Count)
        Importieren(Fb, Neu, True, DialogResult.Yes)
        Assert.Equal(1, TabelleFahrtenbuchGesamt.Rows.Count)
        Assert.Equal(1, Fb.grdFahrtenbuch.Rows.Count)
        Assert.Equal("0|0|0|Ersatz||", Felder(TabelleFahrtenbuchAnzeige.Rows(0)))
        Fb.Close()
        Assert.Contains("Ersatz", IO.File.ReadAllText(CoDatei))
        Assert.DoesNotContain("Paris", IO.File.ReadAllText(CoDatei))
    End Sub

    <Fact>
    Public Sub Import_unlesbares_Datum_meldet_Fehler_und_aendert_nichts()
        Fahrzeug_Anlegen()
        Dim Fb = Oeffnen()
        Dim Meldung = Importieren(Fb, "Start;Reiseziel" & vbCrLf & "gestern;Bonn" & vbCrLf, False, DialogResult.OK)
        Assert.Equal(MsgTitle, Meldung())
        Assert.Equal(0, TabelleFahrtenbuchGesamt.Rows.Count)
        Assert.False(AenderungFahrtenbuch)

        ' Auch beim Ersetzen (nach der Rückfrage) bleibt das Fahrtenbuch, wenn die Datei nicht lesbar ist.
        TabelleFahrtenbuchGesamt.Rows.Add(New Date(2026, 6, 3, 8, 0, 0), New Date(2026, 6, 3, 9, 0, 0), "100", "150", "50", "Bonn", "", "")
        Meldung = Importieren(Fb, "Start;Reiseziel" & vbCrLf & "20.06.2026 07:00;Ersatz" & vbCrLf & "gestern;Bonn" & vbCrLf, True, DialogResult.Yes, DialogResult.OK)
        Assert.Equal(MsgTitle, Meldung())
        Assert.Equal(1, TabelleFahrtenbuchGesamt.Rows.Count)
        Assert.Equal("Bonn", TabelleFahrtenbuchGesamt.Rows(0).Item(5))
        Meldung = Importieren(Fb, "", True, DialogResult.Yes, DialogResult.OK)
        Assert.Equal(MsgTitle, Meldung())
        Assert.Equal(1, TabelleFahrtenbuchGesamt.Rows.Count)
        Fb.Close()
    End Sub

    <Fact>
    Public Sub Altes_Jahresfahrtenbuch_wird_beim_Oeffnen_konvertiert()
        Fahrzeug_Anlegen()
        Datum = New Date(2004, 3, 1)
        IO.File.WriteAllLines(HomePfad & "DriverLog\1_Fahrtenbuch_2004.km",
            {"07.03. 08:15", "07.03. 09:45", "10000", "10080", "80", "Köln", "Kunde", "Herr X",
             "15.11. 14:00", "15.11. 16:30", "10080", "10200", "120", "Bonn", "Messe", "", "#"})
        ' Leere Jahresdateien dürfen die Übernahme nicht verhindern, wenn Dir eine von ihnen zuerst
        ' liefert (die Reihenfolge hängt vom Dateisystem ab, daher mehrere).
        For Each Jahr In {1997, 2003, 2010}
            IO.File.WriteAllLines(HomePfad & "DriverLog\1_Fahrtenbuch_" & Jahr & ".km", {"#"})
        Next
        Dim Fb = Oeffnen()
        Assert.Equal(2, TabelleFahrtenbuchGesamt.Rows.Count)
        Assert.Equal(New Date(2004, 3, 7, 8, 15, 0), TabelleFahrtenbuchGesamt.Rows(0).Item(0))
        Assert.Equal(New Date(2004, 11, 15, 16, 30, 0), TabelleFahrtenbuchGesamt.Rows(1).Item(1))
        Assert.Equal("Köln", TabelleFahrtenbuchAnzeige.Rows(0).Item(5))
        Assert.Empty(IO.Directory.GetFiles(HomePfad & "DriverLog", "*.km"))
        Dim Zeilen = IO.File.ReadAllLines(CoDatei)
        Assert.Equal(17, Zeilen.Length)
        Assert.Equal("Messe", Zeilen(14))
        Fb.Close()

        ' Ohne das Löschen leerer Dateien vorher: eine leere erste Jahresdatei verliert die Fahrten
        ' der nächsten nicht, und eine unlesbare spätere lässt alle alten Dateien stehen.
        Dim Ordner As String = HomePfad & "DriverLog\"
        Dim Folge = Dateien_in_Dir_Folge(Ordner, "1_Fahrtenbuch*.km", "#", "1_Fahrtenbuch_2001.km", "1_Fahrtenbuch_2002.km")
        IO.File.WriteAllLines(Ordner & Folge(1), {"07.03. 08:15", "07.03. 09:45", "10000", "10080", "80", "Köln", "Kunde", "", "#"})
        Read_Fahrtenbuch()
        Assert.Equal(1, TabelleFahrtenbuchGesamt.Rows.Count)
        Assert.Empty(IO.Directory.GetFiles(Ordner, "*.km"))
        Folge = Dateien_in_Dir_Folge(Ordner, "1_Fahrtenbuch*.km", "31.02. 08:00", "1_Fahrtenbuch_2001.km", "1_Fahrtenbuch_2002.km")
        IO.File.WriteAllLines(Ordner & Folge(0), {"07.03. 08:15", "07.03. 09:45", "10000", "10080", "80", "Köln", "Kunde", "", "#"})
        Read_Fahrtenbuch()
        Assert.Equal(2, IO.Directory.GetFiles(Ordner, "*.km").Length)
    End Sub

    <Fact>
    Public Sub Fahrten_bleiben_nach_Schliessen_erhalten()
        Fahrzeug_Anlegen()
        Dim Fb = Oeffnen()
        Fb.txtKmStart.Text = "100"
        Fb.txtKmEnde.Text = "180"
        Fb.txtReiseZweck.Text = "Einkauf"
        Fb.cmdEintragen.PerformClick()
        Fb.Close()
        Assert.Equal("100|180|80||Einkauf||#", String.Join("|", IO.File.ReadAllLines(CoDatei), 2, 7))

        Fb = Oeffnen()
        Assert.Equal(1, Fb.grdFahrtenbuch.Rows.Count)
        Assert.Equal("Einkauf", TabelleFahrtenbuchAnzeige.Rows(0).Item(6))
        Fb.Close()
    End Sub

    <Fact>
    Public Sub Leere_co_Datei_lesen_und_danach_schreiben()
        Fahrzeug_Anlegen()
        IO.File.WriteAllText(CoDatei, "")
        Read_Fahrtenbuch()
        Assert.Equal(0, TabelleFahrtenbuchGesamt.Rows.Count)
        TabelleFahrtenbuchGesamt.Rows.Add(New Date(2026, 6, 1), New Date(2026, 6, 1), "1", "2", "1", "", "", "")
        AenderungFahrtenbuch = True
        Write_Fahrtenbuch()
        Assert.Equal(9, IO.File.ReadAllLines(CoDatei).Length)
    End Sub

    <Fact>
    Public Sub Ohne_Standardfahrzeug_keine_Eingabe()
        Fahrzeug_Anlegen()
        Optionen.DefFzgID = -1
        Dim Fb = Oeffnen()
        Assert.False(Fb.grpNeueFahrt.Enabled)
        Assert.False(Fb.cmdImport.Enabled)
        Assert.False(Fb.cmdAendern.Enabled)
        Fb.Close()
    End Sub

End Class
