''' <summary>
''' Auswertung 2.1: frmAuswertung aus 2.0 mit der Verknüpfung von 2.1, Druck über
''' frmAuswertungDrucken, Diagrammoptionen. Beispieldaten (EUR, l/100km): Tankungen 20.02.2024
''' 9400 km 30 l voll 45,00; 01.03. 10000 km 40 l voll 60,00; 15.03. 10600 km 45 l voll 72,00;
''' 29.03. 11100 km 20 l nicht voll 33,00; 30.03. 11200 km 28 l voll 44,80; Service 05.03. 120,00;
''' Fixe Kosten 20.03. 300,00; Sonstiges 31.03. 20,00.
''' </summary>
Public Class AuswertungTests

    ''' <summary>
    ''' Header of the cost CSV; Daten_Anlegen writes it above the given rows, so the field order of
    ''' every row in the tests must match it.
    ''' </summary>
    Private Const Kopf As String = "Kostenart;Datum;Bemerkungen_1;Bemerkungen_2;Vollgetankt;Betrag;Waehrung"

    ''' <summary>
    ''' The rows follow Kopf: for Tanken the two remark fields hold km reading and litres and the
    ''' fifth field marks a full tank. Amounts use a decimal comma ("44,8"). The rows are in date
    ''' order, and Zeitraum_Fuellung_und_Fehler_bleibt inserts a row by index, so that order
    ''' matters.
    ''' </summary>
    Private Shared ReadOnly Beispiel() As String = {
        "Tanken;20.02.2024;9400;30;True;45;EUR",
        "Tanken;01.03.2024;10000;40;True;60;EUR",
        "Service;05.03.2024;Inspektion;;False;120;EUR",
        "Tanken;15.03.2024;10600;45;True;72;EUR",
        "Fixe Kosten;20.03.2024;Versicherung;;False;300;EUR",
        "Tanken;29.03.2024;11100;20;False;33;EUR",
        "Tanken;30.03.2024;11200;28;True;44,8;EUR",
        "Sonstiges;31.03.2024;Wäsche;;False;20;EUR"}

    ''' <summary>
    ''' Fahrzeug 1 (Standard), deutsch, ohne Hinweise; Kosten aus Zeilen; Datum im März 2024.
    ''' </summary>
    Private Sub Daten_Anlegen(ByVal ParamArray Zeilen() As String)
        ' Each call starts from a new home path, so the vehicle, cost and chart option files
        ' written here are the only data the following reads can find.
        Neuer_HomePfad()
        IO.File.WriteAllText(HomePfad & "Preferences\Fahrzeuge.km", "Golf" & vbCrLf & "Benzin" & vbCrLf & "9000" & vbCrLf & "2015" & vbCrLf & "1" & vbCrLf & "#" & vbCrLf)
        Read_FzgListe()
        Optionen.DefFzgID = 1
        Optionen.Sprache = "Deutsch"
        Optionen.HinwAnz = False
        Optionen.EinheitVerbrauch = "l/100km"
        IO.File.WriteAllText(HomePfad & "Costs\1_Kosten.csv", Kopf & vbCrLf & String.Join(vbCrLf, Zeilen) & vbCrLf)
        ' Loads vehicle 1's costs into TabelleKostenGesamt and then the chart options. Tests that
        ' change GrafikOptionen do so after this call, so the read does not overwrite their
        ' changes.
        Read_Kosten(TabelleKostenGesamt, 1)
        Read_GrafikOptionen()
        ' 15.03.2024 puts the month view in March 2024: 60 + 120 + 72 + 300 + 33 + 44,80 + 20 =
        ' 649,80, and 649,80 / 31 days = 20,96.
        Datum = #3/15/2024#
        ' TabelleKostenAnzeige is shared by all tests, so the columns are added only on the first
        ' call; adding a column name a second time would throw.
        If TabelleKostenAnzeige.Columns.Count = 0 Then                'wie im Hauptfenster (der Druck liest die Spaltentitel)
            For Each Spalte As String In {"Kostenart", "Datum", "Bemerkung", "Betrag", "Waehrung"}
                TabelleKostenAnzeige.Columns.Add(Spalte)
            Next
        End If
    End Sub

    Private Function Auswertung_Oeffnen() As frmAuswertung
        FormAuswertung = New frmAuswertung
        FormAuswertung.Show()
        ' DoEvents lets the messages queued by Show, such as painting, run before a test reads
        ' labels or copies the screen.
        Application.DoEvents()
        Return FormAuswertung
    End Function

    ''' <summary>
    ''' Druckt die Auswertung über frmAuswertungDrucken (Menü der Auswertung) in eine Vorschau und
    ''' gibt die Seiten zurück; Teile wählt, welche Kästchen angehakt sind (Tabelle, Gesamt, Kraftstoff, Fahrstrecke).
    ''' </summary>
    Private Function Drucken(ByVal Ausw As frmAuswertung, ByVal Teile() As Boolean) As Drawing.Printing.PreviewPageInfo()
        ' Printed pages go to this controller instead of a printer; afterwards GetPreviewPageInfo
        ' returns one entry with an image for each page.
        Dim Vorschau As New Drawing.Printing.PreviewPrintController
        ' The callback must be registered before the menu handler runs, because the print window
        ' that mnuDrucken_Click opens is modal. Teile(0) to Teile(3) map to table, overview, fuel
        ' and distance.
        Modal_Bearbeiten(Sub(Fenster)
                             Dim Druck = CType(Fenster, frmAuswertungDrucken)
                             Druck.chkTabelle.Checked = Teile(0)
                             Druck.chkGesamtUebers.Checked = Teile(1)
                             Druck.chkKraftst.Checked = Teile(2)
                             Druck.chkFahrtstr.Checked = Teile(3)
                             ' The controller must be set before cmdDrucken is clicked, otherwise
                             ' the pages would not reach Vorschau.
                             Druck.pdcAuswDrucken.PrintController = Vorschau
                             ' Queued before the click so that the print dialog cmdDrucken shows
                             ' is answered with OK and printing goes on.
                             Modal_Beantworten(DialogResult.OK)                  'Druckdialog
                             Druck.cmdDrucken.PerformClick()
                         End Sub)
        Handler(Ausw, "mnuDrucken_Click")
        Return Vorschau.GetPreviewPageInfo
    End Function

    Private Function Pixel(ByVal Bild As Drawing.Image) As Byte()
        ' Copying into a new Bitmap and locking it as Format32bppArgb gives the same 4-byte layout
        ' for any page image. Two pages can then be compared byte by byte. The buffer is Stride *
        ' Height because Stride may include row padding.
        Dim Bmp As New Drawing.Bitmap(Bild)
        Dim Daten = Bmp.LockBits(New Drawing.Rectangle(0, 0, Bmp.Width, Bmp.Height), Drawing.Imaging.ImageLockMode.ReadOnly, Drawing.Imaging.PixelFormat.Format32bppArgb)
        Dim Bytes(Daten.Stride * Bmp.Height - 1) As Byte
        Runtime.InteropServices.Marshal.Copy(Daten.Scan0, Bytes, 0, Bytes.Length)
        Bmp.UnlockBits(Daten)
        Return Bytes
    End Function

    'Die Grafik der Auswertung, wie sie auf dem Bildschirm steht (gezeichnet wird mit CreateGraphics)
    Private Function Grafik_vom_Bildschirm(ByVal Ausw As frmAuswertung) As Drawing.Bitmap
        Dim Bild As New Drawing.Bitmap(Ausw.picGrafik.Width, Ausw.picGrafik.Height)
        ' The chart is drawn with CreateGraphics, so it exists only on screen. CopyFromScreen
        ' takes the picGrafik area, which must be visible and uncovered at this moment.
        Drawing.Graphics.FromImage(Bild).CopyFromScreen(Ausw.picGrafik.PointToScreen(Drawing.Point.Empty), Drawing.Point.Empty, Bild.Size)
        Return Bild
    End Function

    'Oberste Zeile (relativ zur Bildhöhe), in der die Farbe vorkommt
    Private Function Oberste_Zeile(ByVal Bild As Drawing.Bitmap, ByVal Farbe As Drawing.Color) As Single
        ' Rows are scanned from the top, so the first hit is the highest pixel of the colour. x
        ' steps by 2, which halves the GetPixel calls and still hits bars wider than one pixel.
        ' The result is y / Height; for example, row 50 of 200 gives 0,25.
        For y As Integer = 0 To Bild.Height - 1
            For x As Integer = 0 To Bild.Width - 1 Step 2
                If Bild.GetPixel(x, y).ToArgb = Farbe.ToArgb Then Return y / Bild.Height
            Next
        Next
        ' 1 means the colour was not found, which is below every row; callers test for < 1.
        Return 1
    End Function

    ' --- Aufgaben ---

    <Fact>
    Public Sub Gesamtuebersicht_des_Monats_aus_dem_Hauptfenster()
        Daten_Anlegen(Beispiel)
        FormHaupt = New frmHaupt
        ' Write_Optionen reads the main window's cost grid, so a temporary frmHaupt must exist. It
        ' saves the options set by Daten_Anlegen and is disposed before the main window under test
        ' is opened.
        Write_Optionen()
        FormHaupt.Dispose()
        Dim Haupt As New frmHaupt
        Haupt.Show()
        Application.DoEvents()
        Haupt.dtpDatum.Value = #3/15/2024#
        Dim Werte As New List(Of String)
        ' The callback runs while the modal evaluation is open; it captures the labels before
        ' cmdOK closes the window.
        Modal_Bearbeiten(Sub(Fenster)
                             Dim Ausw = CType(Fenster, frmAuswertung)
                             Werte.AddRange({Ausw.Text, Ausw.lblGesamtKostWert.Text, Ausw.lblKostDurchSchnWert.Text, Ausw.lblKostDurchSchn.Text, _
                                             CStr(Ausw.mnuVergleich.Visible), CStr(Ausw.cmdDrucken.Enabled), CStr(Ausw.lblFahrstrecke.Visible)})
                             Ausw.cmdOK.PerformClick()
                         End Sub)
        ' The menu opens the evaluation modally for the month of dtpDatum, March 2024. In this
        ' view the comparison menu is hidden, the print button is disabled and the distance label
        ' is hidden, as the last three expected values show.
        Haupt.mnuAuswertung.PerformClick()
        Assert.Equal({"Auswertung...Golf (März 2024)", "649,80", "20,96", "Kosten pro Tag (Durchschnitt)", "False", "False", "False"}, Werte.ToArray)
        ' Cross-checks the label against the four sums in KostenUebersicht to three decimal
        ' places.
        Assert.Equal(649.8!, KostenUebersicht.SummeTanken + KostenUebersicht.SummeService + KostenUebersicht.SummeFixKosten + KostenUebersicht.SummeSonstiges, 3)
        Haupt.Close()
    End Sub

    <Fact>
    Public Sub Kraftstoffansicht_mit_Fahrstrecke()
        Daten_Anlegen(Beispiel)
        Dim Ausw = Auswertung_Oeffnen()
        ' Only the March refuels count: 60 + 72 + 33 + 44,80 = 209,80 and 133 l, which gives 1,58
        ' per litre. The distance is 11200 − 9400 = 1800 km, with the February refuel as start
        ' reading, so 133 l / 1800 km = 7,39 l/100km and 1800 / 31 = 58,06 km per day. Per fill:
        ' 40/600 = 6,67, 45/600 = 7,50, and (20 + 28)/600 = 8,00, because the partial fill counts
        ' with the next full one.
        Ausw.mnuKraftstVerbr.PerformClick()
        Assert.Equal(3, UBound(KraftstVerbrauch))                         'nur Tankungen im März
        Assert.Equal({"209,80", "1,58", "7,39", "8,00", "6,67", "1800", "58,06"}, _
                     {Ausw.lblGesamtKostWert.Text, Ausw.lblKostDurchSchnWert.Text, Ausw.lblDurchSchnVerbrWert.Text, Ausw.lblMaxVerbrWert.Text, _
                      Ausw.lblMinVerbrWert.Text, Ausw.lblFahrstreckeWert.Text, Ausw.lblFahrstrDurchSchnWert.Text})
        Assert.Equal("Fahrstrecke pro Tag (Durchschnitt)", Ausw.lblFahrstrDurchSchn.Text)
        Assert.True(Ausw.lblFahrstrDurchSchnWert.Visible)
        ' Switching back to the overall view hides the distance values and unchecks the fuel menu.
        Ausw.mnuGesamt.PerformClick()
        Assert.False(Ausw.lblFahrstreckeWert.Visible Or Ausw.mnuKraftstVerbr.Checked)
        Ausw.Close()
    End Sub

    <Fact>
    Public Sub Zeitraum_Monat_Jahr_und_Benutzerdefiniert()
        Daten_Anlegen(Beispiel)
        Dim Ausw = Auswertung_Oeffnen()
        ' Year 2024 adds the February refuel: 649,80 + 45,00 = 694,80.
        Handler(Ausw, "mnuJahr_Click")
        Assert.True(Ausw.mnuJahr.Checked And Not Ausw.mnuMonat.Checked)
        Assert.Equal({#1/1/2024#, #12/31/2024#}, {AnzeigeStartDatum, AnzeigeEndDatum})
        Assert.Equal("694,80", Ausw.lblGesamtKostWert.Text)
        Assert.Equal("57,90", Ausw.lblKostDurchSchnWert.Text)              '694,80 / 12 Monate
        Assert.Equal("Kosten pro Monat (Durchschnitt)", Ausw.lblKostDurchSchn.Text)

        ' The callback is prepared before the handler opens the period dialog.
        Modal_Bearbeiten(Sub(Fenster)
                             Dim Zeitraum = CType(Fenster, frmMiscZeitrBenDef)
                             Zeitraum.dtpStartDatum.Value = #3/1/2024#
                             Zeitraum.dtpEndDatum.Value = #3/15/2024#
                             Zeitraum.cmdOK.PerformClick()
                         End Sub)
        Handler(Ausw, "mnuBenutzerdef_Click")
        Assert.True(Ausw.mnuBenutzerdef.Checked And Not Ausw.mnuJahr.Checked)
        ' StartDatumGraf and EndDatumGraf hold year, month and day as separate numbers.
        Assert.Equal({2024, 3, 1, 2024, 3, 15}, StartDatumGraf.Concat(EndDatumGraf).ToArray)
        ' 1.–15.3. contains 60 + 120 + 72 = 252,00.
        Assert.Equal("252,00", Ausw.lblGesamtKostWert.Text)
        Assert.Equal("16,80", Ausw.lblKostDurchSchnWert.Text)              '252 / 15 Tage

        ' Monat returns to the month of Datum, March, so the end date becomes 31.3. and the total
        ' is again 649,80.
        Ausw.mnuMonat.PerformClick()
        Assert.Equal(#3/31/2024#, AnzeigeEndDatum)
        Assert.Equal("649,80", Ausw.lblGesamtKostWert.Text)
        Ausw.Close()
    End Sub

    <Fact>
    Public Sub Diagrammoptionen_bleiben_nach_Neustart()
        Daten_Anlegen(Beispiel)
        Dim Ausw = Auswertung_Oeffnen()
        Modal_Bearbeiten(Sub(Fenster)
                             Dim Opt = CType(Fenster, frmAuswertungOptionen)
                             ' The back colour of lblDiagrFarben_02 ends up as
                             ' Farbe_Saeule_Service, as the last assertion checks.
                             Opt.lblDiagrFarben_02.BackColor = Drawing.Color.Red
                             Opt.rdbSaeule.Checked = True
                             Opt.cmdOK.PerformClick()
                         End Sub)
        Ausw.mnuOptionen.PerformClick()
        Ausw.Close()
        ' GrafikOptionen is cleared, so the assertions can pass only if the values come back from
        ' disk.
        GrafikOptionen = Nothing
        Read_GrafikOptionen()
        Assert.True(GrafikOptionen.Saeulendiagramm)
        Assert.Equal(Drawing.Color.Red.ToArgb, GrafikOptionen.Farbe_Saeule_Service.ToArgb)
    End Sub

    <Fact>
    Public Sub Druck_mit_Tabelle_und_drei_Grafiken()
        Daten_Anlegen(Beispiel)
        Dim Ausw = Auswertung_Oeffnen()
        ' All four parts are checked.
        Dim Seiten = Drucken(Ausw, {True, True, True, True})
        Assert.Equal(2, Seiten.Length)                  'Gesamt + Kraftstoff, dann Fahrstrecke + März
        Ausw.Close()
    End Sub

    ' --- Regeln ---

    <Fact>
    Public Sub Zeitraum_Fuellung_und_Fehler_bleibt()
        ' Adds a "Sonstiges" row in currency XYZ right before Beispiel(7). The March checks below
        ' expect it to turn the other-costs sum into −1 and the total into "Fehler".
        Daten_Anlegen(Beispiel.Take(7).Concat({"Sonstiges;30.03.2024;Maut;;False;5;XYZ", Beispiel(7)}).ToArray)
        ' With Datum in January the window opens on a month without refuels.
        Datum = #1/15/2024#
        Dim Ausw = Auswertung_Oeffnen()
        Assert.Null(KraftstVerbrauch)                                     'kein Tanken im Januar
        Assert.Equal(4, UBound(GlobalKraftstVerbrauch))                   'GlobalKraftstVerbrauch über alle Kosten
        Datum = #3/15/2024#
        ' Monat evaluates again using the new Datum.
        Ausw.mnuMonat.PerformClick()
        Assert.Equal(#3/1/2024#, KraftstVerbrauch(0).Datum)
        Assert.Equal(-1.0!, KostenUebersicht.SummeSonstiges)               'XYZ vor 20,00 EUR
        Assert.Equal("Fehler", Ausw.lblGesamtKostWert.Text)
        Ausw.Close()
        Dim Monatsmittel As Single
        ' The −1 marker carries into the monthly average over January to April.
        DurchschnittsWerte_Gesamt(Monatsmittel, #1/1/2024#, #4/30/2024#)  'vier volle Monate
        Assert.Equal(-1.0!, Monatsmittel)
    End Sub

    <Fact>
    Public Sub Fahrstrecke_pro_Monat_ohne_km_Stand_am_Rand_des_Zeitraums()
        Neuer_HomePfad()
        Dim Streckenmittel As Single
        ' Zwei Tankungen ohne km-Stand im ersten vollen Monat (Januar): er fällt weg, es zählen
        ' Februar bis April mit 3000 km.
        Dim Daten() As Verbrauch = {New Verbrauch With {.Datum = #12/20/2023#}, New Verbrauch With {.Datum = #1/5/2024#},
                                    New Verbrauch With {.Datum = #1/20/2024#}, New Verbrauch With {.Datum = #2/5/2024#, .KmStand = 10000},
                                    New Verbrauch With {.Datum = #4/10/2024#, .KmStand = 13000}}
        GlobalKraftstVerbrauch = Daten
        DurchschnittsWerte_Fahrstrecke(Daten, 0, Streckenmittel, #12/15/2023#, #4/30/2024#)
        ' 13000 − 10000 = 3000 km over February to April gives 1000 km per month.
        Assert.Equal(1000.0!, Streckenmittel)
        ' Zwei ohne km-Stand im letzten vollen Monat (April): es zählen Januar bis März.
        Daten = {New Verbrauch With {.Datum = #12/25/2023#, .KmStand = 9000}, New Verbrauch With {.Datum = #1/10/2024#, .KmStand = 10000},
                 New Verbrauch With {.Datum = #3/5/2024#, .KmStand = 12000}, New Verbrauch With {.Datum = #4/10/2024#},
                 New Verbrauch With {.Datum = #4/20/2024#}}
        GlobalKraftstVerbrauch = Daten
        DurchschnittsWerte_Fahrstrecke(Daten, 0, Streckenmittel, #1/1/2024#, #5/15/2024#)
        ' The expected 1000 km per month is spread over January to March.
        Assert.Equal(1000.0!, Streckenmittel)
    End Sub

    <Fact>
    Public Sub Volltanken_ohne_Liter_zaehlt_keine_Liter()
        Daten_Anlegen("Tanken;01.03.2024;10000;40;True;60;EUR", "Tanken;10.03.2024;10300;20;False;30;EUR",
                      "Tanken;15.03.2024;10600;;True;40;EUR", "Tanken;30.03.2024;11100;35;True;50;EUR")
        ' The array indices follow the four rows. Index 2 is the full fill with an empty litre
        ' field; index 3 covers 30.03., from 10600 to 11100 km.
        Berechne_GlobalKraftstVerbr(GlobalKraftstVerbrauch, TabelleKostenGesamt)
        Assert.Equal(-1.0!, GlobalKraftstVerbrauch(2).KraftstVerbr)        'Liter unbekannt
        Assert.Equal(7.0!, GlobalKraftstVerbrauch(3).KraftstVerbr, 3)      '35 l auf 500 km
    End Sub

    <Fact>
    Public Sub Skala_in_km_pro_Liter_reicht_bis_zum_groessten_Wert()
        'Verbrauch 12 und 18: in l/100km (12 l, 18 l auf je 100 km) und in km/l (600 km, 900 km auf je 50 l)
        Dim Oben(1, 1) As Single
        ' Pass 0 measures in l/100km and pass 1 in km/l. Each pass opens the window, measures the
        ' screen and the print, and closes it.
        For Einheit As Integer = 0 To 1
            If Einheit = 0 Then
                Daten_Anlegen("Tanken;01.03.2024;10000;40;True;60;EUR", "Tanken;10.03.2024;10100;12;True;18;EUR", "Tanken;20.03.2024;10200;18;True;27;EUR")
            Else
                Daten_Anlegen("Tanken;01.03.2024;10000;40;True;60;EUR", "Tanken;10.03.2024;10600;50;True;75;EUR", "Tanken;20.03.2024;11500;50;True;75;EUR")
                Optionen.EinheitVerbrauch = "km/l"
            End If
            ' Lime marks the bars for Oberste_Zeile. Value labels are turned off, so the measured
            ' top is the bar itself.
            GrafikOptionen.Farbe_Saeule_KraftstVerbr = Drawing.Color.Lime
            GrafikOptionen.Check_WerteAnzeigen_Kraftst = False
            Dim Ausw = Auswertung_Oeffnen()
            Ausw.mnuKraftstVerbr.PerformClick()
            Application.DoEvents()
            Dim Bild = Grafik_vom_Bildschirm(Ausw)
            Oben(Einheit, 0) = Oberste_Zeile(Bild, Drawing.Color.Lime)
            ' Prints only the fuel chart and measures the first page.
            Oben(Einheit, 1) = Oberste_Zeile(New Drawing.Bitmap(Drucken(Ausw, {False, False, True, False})(0).Image), Drawing.Color.Lime)
            Ausw.Close()
        Next
        ' Both values below 1 prove the bars were found. Equal tops show that the scale ends at
        ' the largest value in both units: 18 l/100km and 18 km/l reach the same row.
        Assert.True(Oben(0, 0) < 1 And Oben(0, 1) < 1)
        Assert.Equal(Oben(0, 0), Oben(1, 0), 2)                           'Bildschirm: gleich hohe Säule
        Assert.Equal(Oben(0, 1), Oben(1, 1), 2)                           'Druck
    End Sub

    <Fact>
    Public Sub Kraftstoffsaeulen_je_Tankung_wie_im_Druck()
        'Säulen vom Bildschirm: je Tankung die Höhe in der Mitte ihres Platzes (Raster 135 x 100, Platz 119 / 21,
        'Grundlinie 45, 30 hoch bis zur Skala), -1 = keine Säule. Soll: KraftstVerbr aus Berechne_GlobalKraftstVerbr
        '(wie im Druck): 01.03. 40 l, 15.03. 45 l, 30.03. 20 + 28 l auf je 600 km; 29.03. nicht voll. Skala bis 10 bzw. 15
        Dim Soll = {New Single() {6.667, 7.5, -1, 8}, New Single() {15, 13.333, -1, 12.5}}
        Dim Ist(3) As Single
        For Einheit As Integer = 0 To 1
            Daten_Anlegen(Beispiel)
            If Einheit = 1 Then Optionen.EinheitVerbrauch = "km/l"
            GrafikOptionen.Farbe_Saeule_KraftstVerbr = Drawing.Color.Lime
            Dim Ausw = Auswertung_Oeffnen()
            Ausw.mnuKraftstVerbr.PerformClick()
            Application.DoEvents()
            Dim Bild = Grafik_vom_Bildschirm(Ausw)
            Ausw.Close()
            For i As Integer = 0 To 3
                Ist(i) = -1
                For y As Integer = 0 To Bild.Height * 0.45
                    ' x: a margin of 11 plus 119/21 per half slot, with bar i centred at 1,5 + 2i,
                    ' scaled from 135 grid units to pixels; for i = 0 that is 11 + 5,667 × 1,5 ≈
                    ' 19,5 units. y only runs to 45% of the height, the base line.
                    If Bild.GetPixel((11 + 119 / 21 * (1.5 + 2 * i)) * Bild.Width / 135, y).ToArgb = Drawing.Color.Lime.ToArgb Then
                        ' Height in grid units up to the scale (30 units = 10 or 15). For example,
                        ' a top at 25 of 100 units gives (45 − 25) / 30 × 10 = 6,67. If no lime
                        ' pixel is found, as for the partial fill at index 2, Ist stays −1.
                        Ist(i) = (45 - y * 100 / Bild.Height) / 30 * If(Einheit = 0, 10, 15)
                        Exit For
                    End If
                Next
                ' ±0,2 absorbs pixel rounding of the measured top.
                Assert.InRange(Ist(i), Soll(Einheit)(i) - 0.2!, Soll(Einheit)(i) + 0.2!)
            Next
        Next
    End Sub

    <Fact>
    Public Sub Druck_Monatssumme_in_fremder_Waehrung()
        'Gleiche Seite, nur der Faktor der Zeilenwährung CHF (0,92 oder 1) unterscheidet die Summe
        Dim Seiten(1)() As Byte
        For Fall As Integer = 0 To 1
            ' A single service cost of 100 in CHF.
            Daten_Anlegen("Service;05.03.2024;Inspektion;;False;100;CHF")
            ' ReDim Preserve keeps Waehrung(0) and adds the CHF entry, whose factor differs
            ' between the two passes.
            ReDim Preserve Waehrung(1)
            Waehrung(1).Name = "CHF" : Waehrung(1).Faktor = If(Fall = 0, 0.92!, 1.0!)
            Dim Ausw = Auswertung_Oeffnen()
            ' Prints only the table part and compares the first pages pixel by pixel.
            Seiten(Fall) = Pixel(Drucken(Ausw, {True, False, False, False})(0).Image)
            Ausw.Close()
        Next
        Assert.NotEqual(Seiten(0), Seiten(1))                             'ganzzahlig gerundet stünde zweimal 100,00
    End Sub

End Class
