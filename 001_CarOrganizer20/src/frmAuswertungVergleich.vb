Imports System.Math
Imports System.Globalization
Imports System.Data

''' <summary>
''' Compares all vehicles in Fahrzeuge over one period. Ermittle_Daten fills both arrays below once,
''' when the form loads. Index i of each array always belongs to Fahrzeuge(i), so the drawing and
''' printing code can look up a vehicle's values by its position in Fahrzeuge.
''' </summary>
Public Class frmAuswertungVergleich

    'Private Variablen
    Private GesamtKostenFahrzeuge() As Uebers
    ''' <summary>
    ''' Holds one average consumption per vehicle, taken from DurchSchnVerbr of
    ''' Kraftstoffverbrauch. A value of 0 means no bar is drawn for that vehicle, but its name is
    ''' still written.
    ''' </summary>
    Private DurchschnVebrFahrzeuge() As Single

    ''' <summary>
    ''' The order of steps matters. Ermittle_Daten fills StartDatumGraf and EndDatumGraf, which the
    ''' title built in Sprache_Einstellen_AuswertungVergleich needs. The list must be filled before
    ''' drawing, because both charts select vehicles through CheckedItems. Every entry starts
    ''' checked, which matches the "Deselect all" caption set by the language step.
    ''' </summary>
    Private Sub frmAuswertungVergleich_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Ruft die Unterprozedur auf, um die Daten zu ermitteln
        Call Ermittle_Daten()

        'Ruft die Unterprozedur auf, um die Werte dieses Form einzustellen
        Call Sprache_Einstellen_AuswertungVergleich()

        'Löscht die Itemlist der Listbox für die Fahrzeuge
        lstFahrzeuge.Items.Clear()

        'Wenn 'Fahrzeuge' nicht nothing ist
        If Not IsNothing(Fahrzeuge) Then

            'Durchläuft eine Schleife für alle Fahrzeuge
            For i = 0 To UBound(Fahrzeuge, 1)

                'Fügt die Itemliste mit einem Fahrzeug hinzu
                lstFahrzeuge.Items.Add(Fahrzeuge(i).Name)

                'Selektiert den Eintrag in der Itemlist
                lstFahrzeuge.SetItemChecked(i, True)

            Next i

        End If

        'Ruft die Unterprozedur auf, um den Kraftstoffverbrauch zu zeichnen
        Call Zeichne_Kraftstoffverbrauch()

        'Ruft die Unterprozedur auf, um die Gesamtkosten zu zeichnen
        Call Zeichne_Gesamtkosten()

    End Sub

    ''' <summary>
    ''' Redraws on MouseUp rather than ItemCheck. ItemCheck is raised before the check state
    ''' changes, so CheckedItems would still hold the old selection there. By MouseUp the new state
    ''' is in place.
    ''' </summary>
    Private Sub lstFahrzeuge_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstFahrzeuge.MouseUp

        'Ruft die Unterprozedur auf, um den Kraftstoffverbrauch zu zeichnen
        Call Zeichne_Kraftstoffverbrauch()

        'Ruft die Unterprozedur auf, um die Gesamtkosten zu zeichnen
        Call Zeichne_Gesamtkosten()

    End Sub

    ''' <summary>
    ''' The button caption is the only record of the toggle state. A caption equal to the language's
    ''' "select all" text checks every entry. Any other caption unchecks them all. The fallback
    ''' language uses the German captions. The charts are redrawn even when the list is empty.
    ''' </summary>
    Private Sub cmdSelektieren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelektieren.Click

        'Schaut, ob es min. 1 Eintrag in der Fahrzeugliste gibt
        If lstFahrzeuge.Items.Count > 0 Then

            'Stellt fest, welche Sprache eingestellt wurde
            Select Case Optionen.Sprache
                    'Sprache: Deutsch
                Case "Deutsch"
                    'Überprüft, ob der Button "Alle selektieren" muss auf die entsprechende Sprache passend eingestellt ist
                    If cmdSelektieren.Text = "Alle selektieren" Then
                        'Schleife, worin jeder Eintrag in der Fahrzeugliste selektiert wird
                        For i = 0 To (lstFahrzeuge.Items.Count - 1)

                            'Auswahl für Eintrag an
                            lstFahrzeuge.SetItemChecked(i, True)

                        Next

                        'Setzt den Button "Alle selektieren" auf "Alle deselektieren", da nun alle Einträge ausgewählt sind
                        cmdSelektieren.Text = "Alle deselektieren"

                    Else

                        'Schleife, worin jeder Eintrag in der Fahrzeugliste deselektiert wird
                        For i = 0 To (lstFahrzeuge.Items.Count - 1)

                            'Auswahl für Eintrag aus
                            lstFahrzeuge.SetItemChecked(i, False)

                        Next

                        'Setzt den Button "Alle deselektieren" auf "Alle selektieren", da nun alle Einträge deselektiert wurden
                        cmdSelektieren.Text = "Alle selektieren"

                    End If

                    'Sprache: Englisch
                Case "English"
                    'Überprüft, ob der Button "Alle selektieren" muss auf die entsprechende Sprache passend eingestellt ist
                    If cmdSelektieren.Text = "Select all" Then
                        'Schleife, worin jeder Eintrag in der Fahrzeugliste selektiert wird
                        For i = 0 To (lstFahrzeuge.Items.Count - 1)

                            'Auswahl für Eintrag an
                            lstFahrzeuge.SetItemChecked(i, True)

                        Next

                        'Setzt den Button "Alle selektieren" auf "Alle deselektieren", da nun alle Einträge ausgewählt sind
                        cmdSelektieren.Text = "Deselect all"

                    Else

                        'Schleife, worin jeder Eintrag in der Fahrzeugliste deselektiert wird
                        For i = 0 To (lstFahrzeuge.Items.Count - 1)

                            'Auswahl für Eintrag aus
                            lstFahrzeuge.SetItemChecked(i, False)

                        Next

                        'Setzt den Button "Alle deselektieren" auf "Alle selektieren", da nun alle Einträge deselektiert wurden
                        cmdSelektieren.Text = "Select all"

                    End If
                    'Sonstiges
                Case Else
                    'Überprüft, ob der Button "Alle selektieren" muss auf die entsprechende Sprache passend eingestellt ist
                    If cmdSelektieren.Text = "Alle selektieren" Then
                        'Schleife, worin jeder Eintrag in der Fahrzeugliste selektiert wird
                        For i = 0 To (lstFahrzeuge.Items.Count - 1)

                            'Auswahl für Eintrag an
                            lstFahrzeuge.SetItemChecked(i, True)

                        Next

                        'Setzt den Button "Alle selektieren" auf "Alle deselektieren", da nun alle Einträge ausgewählt sind
                        cmdSelektieren.Text = "Alle deselektieren"

                    Else

                        'Schleife, worin jeder Eintrag in der Fahrzeugliste deselektiert wird
                        For i = 0 To (lstFahrzeuge.Items.Count - 1)

                            'Auswahl für Eintrag aus
                            lstFahrzeuge.SetItemChecked(i, False)

                        Next

                        'Setzt den Button "Alle deselektieren" auf "Alle selektieren", da nun alle Einträge deselektiert wurden
                        cmdSelektieren.Text = "Alle selektieren"

                    End If
            End Select

        End If

        'Ruft die Unterprozedur auf, um den Kraftstoffverbrauch zu zeichnen
        Call Zeichne_Kraftstoffverbrauch()

        'Ruft die Unterprozedur auf, um die Gesamtkosten zu zeichnen
        Call Zeichne_Gesamtkosten()

    End Sub
    Private Sub cmdDrucken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrucken.Click

        'Stellt fest, welche Sprache eingestellt wurde
        Select Case Optionen.Sprache
            'Sprache Deutsch
            Case "Deutsch"
                'Weist den Namen des Dokuments zu
                prtDocVergl.DocumentName = "CarOrg_Vergleich"
                'Sprache Englisch
            Case "English"
                'Weist den Namen des Dokuments zu
                prtDocVergl.DocumentName = "CarOrg_Comparison"
                'Sonstiges
            Case Else
                'Weist den Namen des Dokuments zu
                prtDocVergl.DocumentName = "CarOrg_Vergleich"
        End Select

        'Weist dem Druckdialog das Printdokument zu
        dlgPrintVergl.Document = prtDocVergl

        'Entsprechend wird der Druckdialog angezeigt und im Fall, dass im Druckdialog auf 'Drucken' gedrückt wurde wird das Fenster gedruckt
        If dlgPrintVergl.ShowDialog = Windows.Forms.DialogResult.OK Then
            'Druckt das entsprechende Dokument
            prtDocVergl.Print()
        End If

    End Sub

    Private Sub cmdSchließen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSchließen.Click

        'Schließt das Formular
        Me.Close()

    End Sub

    Private Sub Sprache_Einstellen_AuswertungVergleich()

        'Stellt fest, welche Sprache eingestellt wurde
        Select Case Optionen.Sprache
            'Sprache: Deutsch
            Case "Deutsch"
                With Me
                    Me.Text = "Fahrzeugvergleich (" & _
                          Format(StartDatumGraf(2), "00") & _
                    "." & Format(StartDatumGraf(1), "00") & _
                    "." & StartDatumGraf(0) & "..." & _
                    Format(EndDatumGraf(2), "00") & _
                    "." & Format(EndDatumGraf(1), "00") & _
                    "." & EndDatumGraf(0) & ")"

                    Me.lblFahrzeuge.Text = "Fahrzeuge"
                    Me.lblKraftstoffVerbr.Text = "Kraftstoffverbrauch (Durchschnitt)"
                    Me.lblGesamtKosten.Text = "Gesamtkosten"

                    Me.cmdSelektieren.Text = "Alle deselektieren"
                    Me.cmdDrucken.Text = "Drucken"
                    Me.cmdSchließen.Text = "Schließen"

                End With
                'Sprache: Englisch
            Case "English"
                With Me
                    Me.Text = "Vehicle comparison (" & _
                         Format(StartDatumGraf(2), "00") & _
                    "." & Format(StartDatumGraf(1), "00") & _
                    "." & StartDatumGraf(0) & "..." & _
                    Format(EndDatumGraf(2), "00") & _
                    "." & Format(EndDatumGraf(1), "00") & _
                    "." & EndDatumGraf(0) & ")"

                    Me.lblFahrzeuge.Text = "Vehicles"
                    Me.lblKraftstoffVerbr.Text = "Fuel consumption (Average)"
                    Me.lblGesamtKosten.Text = "Overall costs"

                    Me.cmdSelektieren.Text = "Deselect all"
                    Me.cmdDrucken.Text = "Print"
                    Me.cmdSchließen.Text = "Close"
                End With
                'Sonstiges
            Case Else
                With Me
                    Me.Text = "Fahrzeugvergleich (" & _
                        Format(StartDatumGraf(2), "00") & _
                   "." & Format(StartDatumGraf(1), "00") & _
                   "." & StartDatumGraf(0) & "..." & _
                   Format(EndDatumGraf(2), "00") & _
                   "." & Format(EndDatumGraf(1), "00") & _
                   "." & EndDatumGraf(0) & ")"

                    Me.lblFahrzeuge.Text = "Fahrzeuge"
                    Me.lblKraftstoffVerbr.Text = "Kraftstoffverbrauch (Durchschnitt)"
                    Me.lblGesamtKosten.Text = "Gesamtkosten"

                    Me.cmdSelektieren.Text = "Alle deselektieren"
                    Me.cmdDrucken.Text = "Drucken"
                    Me.cmdSchließen.Text = "Schließen"
                End With
        End Select

    End Sub

    ''' <summary>
    ''' Draws the consumption chart straight onto the picture box through CreateGraphics. Nothing
    ''' drawn this way is kept, so the chart is rebuilt in full on every call. Refresh first wipes
    ''' the previous bars with the background colour. After ScaleTransform, the box is a 105 × 100
    ''' unit grid whatever its pixel size. The 235 × 224 box gives about 2.24 pixels per unit each
    ''' way. The axis origin is at (10, 85), and the tallest bar is 65 units high. The fonts use
    ''' sizes 2 and 4 because the transform scales text as well.
    ''' </summary>
    Private Sub Zeichne_Kraftstoffverbrauch()

        'Deklariert die Variable
        Dim n As Integer
        Dim Text As SolidBrush, BalkenText As Font, Beschriftung As Font, g As Graphics
        Dim x As Integer, y As Integer
        Dim HintergrundDurchschVebr As Single
        Dim AchsenAbstand As Single, BalkenPosX As Single, AchseX As Single
        Dim AbstandBalken As Single, Balken As SolidBrush, BalkenStartX As Single
        Dim BalkenRand As Pen, StartWert As Pen
        Dim Faktor As Single
        Dim Farben(3) As Color

        'Setzt die Startposition der Achse
        AchseX = 10

        'Erstellt ein Pen Objekt für den Rahmen des Strahens
        BalkenRand = New Pen(Color.Black, 0.1)
        'Erstellt ein Pen Objekt für den Ursprung der Strahlen
        StartWert = New Pen(Color.Red, 0.5)

        'Erstellt ein Font Objekt für die Balkenbeschriftung
        BalkenText = New Font("Microsoft Sans Serif", 2, FontStyle.Bold)
        'Erstellt ein Font Objekt für die Beschriftung
        Beschriftung = New Font("Microsoft Sans Serif", 4)
        'Erstellt ein SolidBrush Objekt für den Text
        Text = New SolidBrush(Color.Black)
        'Erstellt ein SolidBrush Objekt das dann für die Balken benötigt wird
        Balken = New SolidBrush(Color.Gray)

        'Setzt die Hintergrundfarbe der PictureBox
        picKraftstVerbr.BackColor = GrafikOptionen.Farbe_Hintergrund_Vergleich
        'Refresht das Dokument um das Hintergundbild wieder auszublenden
        picKraftstVerbr.Refresh()

        'Weist dem PictureBox Objekt ein Graphics Objekt zu
        g = picKraftstVerbr.CreateGraphics

        'Skaliert das Objekt über die komplette Größe der PictureBox
        g.ScaleTransform(picKraftstVerbr.Width / 105, picKraftstVerbr.Height / 100)

        'Zeichnet die Rechtsseitige abschnitte der Achsen
        g.DrawLine(BalkenRand, AchseX, 85, AchseX, 10)
        ' Draws the x axis from the origin to x = 100; the y axis above runs up to y = 10.
        ' RotateTransform(270) turns the text so it reads upward. With the scale set first, a
        ' rotated point (-30, 1) lands at x = 1, y = 30 of the grid. Rotating by -270 afterwards
        ' restores the normal orientation for the bars.
        g.DrawLine(BalkenRand, AchseX, 85, 100, 85)

        'Dreht die Textausgabe auf eine Ausrichtung altwärts um 90°
        g.RotateTransform(270)
        'schreibt den Text
        g.DrawString(Optionen.EinheitVerbrauch, Beschriftung, Text, -30, 1)
        'Rotiert den Ausgabetext wieder in die Standardansicht
        g.RotateTransform(-270)

        'Überprüft, ob das Fahrzeug Array nicht nothing ist
        If Not IsNothing(Fahrzeuge) Then

            'Setzt die Fahrzeugzahl auf 0
            n = 0

            'Durchläuft eine Schleife für alle Fahrzeuge
            For i = 0 To UBound(Fahrzeuge, 1)

                'Überprüft, ob das Fahrzeug selektiert ist
                If lstFahrzeuge.CheckedItems.Contains(Fahrzeuge(i).Name) Then
                    'Erhöht die Fahrzeugzahl
                    n = n + 1
                End If

            Next

            'Definiert die Größe der Balken
            AbstandBalken = CSng(90 / (n * 2))

            'Setzt den Hintergundwert für den durchschn. Verbrauch auf 0
            HintergrundDurchschVebr = 0

            'Durchläuft eine Schleife für alle Fahrzeuge
            For i = 0 To UBound(DurchschnVebrFahrzeuge, 1)

                'Schaut, ob der Verbrauch größer als das bisherige Max. ist
                If DurchschnVebrFahrzeuge(i) > HintergrundDurchschVebr Then
                    'Setzt den Wert als neues Max.
                    HintergrundDurchschVebr = DurchschnVebrFahrzeuge(i)
                End If

            Next

            ' Four colours are used in a cycle. The counter y moves on for every vehicle in
            ' Fahrzeuge, checked or not, so a vehicle keeps its colour when others are unchecked.
            ' The fifth vehicle uses the first colour again. y is a local Integer, so it starts at
            ' 0 on each call. AbstandBalken = 90 / (2n) is both the bar width and the gap. For n =
            ' 3 checked vehicles it is 15, so the bars start at 17.5, 47.5 and 77.5, and the last
            ' ends at 92.5.
            Farben(0) = GrafikOptionen.Farbe_VerglFzg_1
            Farben(1) = GrafikOptionen.Farbe_VerglFzg_2
            Farben(2) = GrafikOptionen.Farbe_VerglFzg_3
            Farben(3) = GrafikOptionen.Farbe_VerglFzg_4

            'Berechnet den Wert des Faktors
            Faktor = 65 / HintergrundDurchschVebr

            'Setzt die Startposition des ersten Balkens
            BalkenPosX = AchseX + AbstandBalken / 2

            'Setzt den Wert der Fahrzeugzahl auf 0
            n = 0

            'Durchläuft eine Schleife für alle Fahrzeuge
            For i = 0 To UBound(Fahrzeuge, 1)

                'Hält fest, wann das Maximum der Fahrzeuge übschritten wird um, somit wie bei einem Array, wieder von 0 anzufangen
                If y > 3 Then
                    'Setzt den Wert auf 0
                    y = 0
                End If

                'Setzt den Farbwert für den Balken
                Balken.Color = Farben(y)

                'Überprüft, ob das Fahrzeug selektiert ist
                If lstFahrzeuge.CheckedItems.Contains(Fahrzeuge(i).Name) Then

                    'Schaut, ob es mind. 1 Eintrag gibt
                    If DurchschnVebrFahrzeuge(i) > 0 Then

                        ' Faktor = 65 / maximum. The maximum is taken over all vehicles, not only
                        ' the checked ones, so the scale stays the same when entries are
                        ' unchecked. With a maximum of 8.0, Faktor is 8.125, and a value of 6.4
                        ' gives a bar 52 units high whose top is at 85 − 52 = 33. After the bar, a
                        ' background strip 100 units wide is filled from the bar's x before the
                        ' name is written. A long name is therefore covered where the next
                        ' vehicle's strip begins.
                        g.FillRectangle(Balken, BalkenPosX, 85 - Faktor * DurchschnVebrFahrzeuge(i), AbstandBalken, Faktor * DurchschnVebrFahrzeuge(i))
                        g.DrawRectangle(BalkenRand, BalkenPosX, 85 - Faktor * DurchschnVebrFahrzeuge(i), AbstandBalken, Faktor * DurchschnVebrFahrzeuge(i))

                        If GrafikOptionen.Check_Vergl_WerteAnz Then
                            ' The value is written 8 units above the top of the bar, because 77 =
                            ' 85 − 8.
                            g.DrawString(Format(DurchschnVebrFahrzeuge(i), "0.00"), Beschriftung, Text, BalkenPosX, 77 - Faktor * DurchschnVebrFahrzeuge(i))
                        End If

                    End If

                    'Setzt die Hintergundfarbe
                    Balken.Color = GrafikOptionen.Farbe_Hintergrund_Vergleich

                    'Zeichnet den Name des Fahrzeugs an der unteren X-Achse mit dem Hintergund des Balkens
                    g.FillRectangle(Balken, BalkenPosX, 86, 100, 12)

                    'Zeichnet den Name des Fahrzeugs an der unteren X-Achse
                    g.DrawString(Fahrzeuge(i).Name, Beschriftung, Text, BalkenPosX, 86)

                    'Verschiebt die Position für den nächsten Balken
                    BalkenPosX = BalkenPosX + 2 * AbstandBalken

                End If

                'Erhöt den Zählwert für die Farben
                y = y + 1

            Next

        End If

        'Zeichenmittel freigeben
        g.Dispose() : BalkenRand.Dispose() : StartWert.Dispose() : BalkenText.Dispose() : Beschriftung.Dispose()
        Text.Dispose() : Balken.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the total-cost chart on the same 105 × 100 grid as the consumption chart. There are
    ''' two modes. With Check_Vergl_GesamtkostAuft off, one bar per vehicle shows the sum of the
    ''' four cost types, in the vehicle colours. With it on, each bar is stacked from the four cost
    ''' types and a legend fills the top band. In that mode the y axis stops at 15 instead of 10 to
    ''' leave room for the legend. The scale always comes from the largest total over all vehicles.
    ''' </summary>
    Private Sub Zeichne_Gesamtkosten()

        'Deklariert die Variable
        Dim n As Integer
        ' BeschArt holds the legend texts in the order fuel, service, fixed, other. This is the
        ' same order as the legend boxes and the stacked segments.
        Dim BeschArt(3) As String, Balken As SolidBrush, BalkenKostenart As SolidBrush, Text As SolidBrush
        Dim BalkenText As Font, Beschriftung As Font, g As Graphics, x As Integer, y As Integer
        Dim HintergrundGesamtkost As Single
        Dim AchsenAbstand As Single, BalkenPosX As Single, AchseX As Single
        Dim AbstandBalken As Single, KostenSumme As Single
        Dim BalkenRand As Pen, StartWert As Pen
        Dim Faktor As Single, HintergrundKosten As Single
        Dim Farben(3) As System.Drawing.Color
        Dim AchseY2 As Single


        'Setzt die Startposition der Achse
        AchseX = 10

        'Erstellt ein Pen Objekt für Rahmen der Strahlen
        BalkenRand = New Pen(Color.Black, 0.1)
        'Erstellt ein Pen Objekt für die Startwerte der Strahlen
        StartWert = New Pen(Color.Red, 0.5)

        'Erstellt ein Font Objekt für die Beschriftung der Balken
        BalkenText = New Font("Microsoft Sans Serif", 2, FontStyle.Bold)
        'Erstellt ein Font Objekt für die Beschriftung
        Beschriftung = New Font("Microsoft Sans Serif", 4)
        'Erstellt ein SolidBrush Objekt das für den Text benötigt wird
        Text = New SolidBrush(Color.Black)
        'Erstellt ein SolidBrush Objekt das für die Balken benötigt wird
        Balken = New SolidBrush(Color.Gray)
        'Erstellt ein SolidBrush Objekt das für die aufgesplitteten Balken benötigt wird
        BalkenKostenart = New SolidBrush(Color.Gray)

        'Schaut, welche Sprache eingestellt wurde
        Select Case Optionen.Sprache

            'Sprache Deutsch
            Case "Deutsch"
                BeschArt(0) = "Tanken"
                BeschArt(1) = "Serv."
                BeschArt(2) = "Fix"
                BeschArt(3) = "Sonst."

                'Sprache Englisch
            Case "English"
                BeschArt(0) = "Fuel"
                BeschArt(1) = "Serv."
                BeschArt(2) = "Fix"
                BeschArt(3) = "Misc."

                'Sonstiges
            Case Else
                ' The fallback labels the service box "Service", while the German case uses
                ' "Serv.".
                BeschArt(0) = "Tanken"
                BeschArt(1) = "Service"
                BeschArt(2) = "Fix"
                BeschArt(3) = "Sonst."

        End Select

        'Erzeugt das neue Hintergrundbild
        With GrafikOptionen
            'Setzt die Hintergrundfarbe der PictureBox
            picGesamtKosten.BackColor = .Farbe_Hintergrund_Vergleich
            'Refresht das Dokument um das Hintergundbild wieder auszublenden
            picGesamtKosten.Refresh()
        End With

        'Weist dem PictureBox Objekt ein Graphics Objekt zu
        g = picGesamtKosten.CreateGraphics

        'Skaliert das Objekt über die komplette Größe der PictureBox
        g.ScaleTransform(picGesamtKosten.Width / 105, picGesamtKosten.Height / 100)

        'Wenn die Gesamtkosten aufgesplittet angezeigt werden
        If GrafikOptionen.Check_Vergl_GesamtkostAuft = True Then

            'Zeichnet die Rechtsseitige abschnitte der Achsen
            g.DrawLine(BalkenRand, AchseX, 85, AchseX, 15)
            g.DrawLine(BalkenRand, AchseX, 85, 100, 85)

            'Dreht die Textausgabe auf eine Ausrichtung altwärts um 90°
            g.RotateTransform(270)
            'schreibt den Text
            g.DrawString(Optionen.StdWaehrung.Name, Beschriftung, Text, -35, 1)
            'Rotiert den Ausgabetext wieder in die Standardansicht
            g.RotateTransform(-270)

            'Setzt die Startposition der Beschriftung der Kostenarten
            BalkenPosX = AchseX

            'Zeichnet die Beschriftung der Kostenart
            Balken.Color = GrafikOptionen.Farbe_Saeule_Tanken
            ' Legend boxes sit at y = 3 to 11, each 20 units wide. Each label is centred
            ' vertically on y = 7, the middle of its box.
            g.FillRectangle(Balken, BalkenPosX, 3, 20, 8)
            g.DrawRectangle(BalkenRand, BalkenPosX, 3, 20, 8)
            g.DrawString(BeschArt(0), Beschriftung, Text, BalkenPosX, 7 - g.MeasureString("X", Beschriftung).Height / 2)


            ' The step is 20 + 3.63333 units. The boxes start at 10, 33.63, 57.27 and 80.9, so the
            ' last one ends at about 100.9, next to the end of the x axis.
            BalkenPosX = BalkenPosX + 20 + 3.63333

            'Zeichnet die Beschriftung der Kostenart
            Balken.Color = GrafikOptionen.Farbe_Saeule_Service
            g.FillRectangle(Balken, BalkenPosX, 3, 20, 8)
            g.DrawRectangle(BalkenRand, BalkenPosX, 3, 20, 8)
            g.DrawString(BeschArt(1), Beschriftung, Text, BalkenPosX, 7 - g.MeasureString("X", Beschriftung).Height / 2)

            BalkenPosX = BalkenPosX + 20 + 3.63333

            'Zeichnet die Beschriftung der Kostenart
            Balken.Color = GrafikOptionen.Farbe_Saeule_FixeKosten
            g.FillRectangle(Balken, BalkenPosX, 3, 20, 8)
            g.DrawRectangle(BalkenRand, BalkenPosX, 3, 20, 8)
            g.DrawString(BeschArt(2), Beschriftung, Text, BalkenPosX, 7 - g.MeasureString("X", Beschriftung).Height / 2)

            BalkenPosX = BalkenPosX + 20 + 3.63333

            'Zeichnet die Beschriftung der Kostenart
            Balken.Color = GrafikOptionen.Farbe_Saeule_Sonstiges
            g.FillRectangle(Balken, BalkenPosX, 3, 20, 8)
            g.DrawRectangle(BalkenRand, BalkenPosX, 3, 20, 8)
            g.DrawString(BeschArt(3), Beschriftung, Text, BalkenPosX, 7 - g.MeasureString("X", Beschriftung).Height / 2)

            'Wenn die Gesamtkosten nicht aufgesplittet angezeigt wird
        Else

            'Zeichnet die Rechtsseitige abschnitte der Achsen
            g.DrawLine(BalkenRand, AchseX, 85, AchseX, 10)
            g.DrawLine(BalkenRand, AchseX, 85, 100, 85)

            'Dreht die Textausgabe auf eine Ausrichtung altwärts um 90°
            g.RotateTransform(270)
            'schreibt den Text
            g.DrawString(Optionen.StdWaehrung.Name, Beschriftung, Text, -30, 1)
            'Rotiert den Ausgabetext wieder in die Standardansicht
            g.RotateTransform(-270)

        End If

        'Überprüft, ob das Fahrzeug-Array nicht nothing ist
        If Not IsNothing(Fahrzeuge) Then

            'Setzt den Wert für n auf 0
            n = 0

            'Durchläuft eine Schleife für alle Fahrzeuge
            For i = 0 To UBound(Fahrzeuge, 1)
                'Überprüft, ob das Fahrzeug selektiert ist
                If lstFahrzeuge.CheckedItems.Contains(Fahrzeuge(i).Name) Then
                    ' Erhöt die Fahrzeugzahl
                    n = n + 1
                End If
            Next

            'Berechnet die Breite eines Balkens
            AbstandBalken = CSng(90 / (n * 2))

            'Setzt den Wert des Hintergrundes der Gesamtkosten auf 0
            HintergrundGesamtkost = 0

            'Durchläuft eine Schleife für alle Fahrzeuge
            For i = 0 To UBound(GesamtKostenFahrzeuge, 1)

                'Schaut, ob die Gesamtkosten eines Fahrzeugs größer als die bisherigen Gesamtkosten ist
                If (GesamtKostenFahrzeuge(i).SummeTanken + GesamtKostenFahrzeuge(i).SummeService + GesamtKostenFahrzeuge(i).SummeFixKosten + _
                    GesamtKostenFahrzeuge(i).SummeSonstiges) > HintergrundGesamtkost Then

                    'Weist ihm die Gesamtkosten des Fahrzeugs zu
                    HintergrundGesamtkost = GesamtKostenFahrzeuge(i).SummeTanken + GesamtKostenFahrzeuge(i).SummeService + GesamtKostenFahrzeuge(i).SummeFixKosten + _
                        GesamtKostenFahrzeuge(i).SummeSonstiges

                End If

            Next

            'Berechnet den Wert des Faktors
            Faktor = 65 / HintergrundGesamtkost


            'Wenn die Gesamtkosten nicht aufgesplittet angezeigt wird
            If GrafikOptionen.Check_Vergl_GesamtkostAuft = False Then

                'Stellt den Farbwert ein
                Farben(0) = GrafikOptionen.Farbe_VerglFzg_1
                Farben(1) = GrafikOptionen.Farbe_VerglFzg_2
                Farben(2) = GrafikOptionen.Farbe_VerglFzg_3
                Farben(3) = GrafikOptionen.Farbe_VerglFzg_4

                'Setzt die Startposition des ersten Balkens
                BalkenPosX = AchseX + AbstandBalken / 2

                y = 0

                'Zeichnet all Ausgewählten Fahrzeuge
                For i = 0 To UBound(Fahrzeuge, 1)

                    'Hält fest, wann das Maximum der Fahrzeuge übschritten wird um, somit wie bei einem Array, wieder von 0 anzufangen
                    If y > 3 Then
                        'Setzt den Wert auf 0
                        y = 0
                    End If

                    'Setzt den Farbwert für den Balken
                    Balken.Color = Farben(y)

                    'Überprüft, ob das Fahrzeug selektiert ist
                    If lstFahrzeuge.CheckedItems.Contains(Fahrzeuge(i).Name) Then

                        ' The total is the sum of the four category sums. Any of them can be the
                        ' marker −1 set in Ermittle_Daten.
                        HintergrundKosten = GesamtKostenFahrzeuge(i).SummeTanken + GesamtKostenFahrzeuge(i).SummeService + GesamtKostenFahrzeuge(i).SummeFixKosten + _
                            GesamtKostenFahrzeuge(i).SummeSonstiges

                        'Schaut, ob mind. 1 Eintrag für das Fahrzeug vorhanden ist
                        If HintergrundKosten > 0 Then

                            ' The total is scaled as in the consumption chart. With a maximum
                            ' total of 600, Faktor is about 0.108, and a total of 300 gives a bar
                            ' 32.5 units high.
                            g.FillRectangle(Balken, BalkenPosX, 85 - Faktor * HintergrundKosten, AbstandBalken, Faktor * HintergrundKosten)
                            g.DrawRectangle(BalkenRand, BalkenPosX, 85 - Faktor * HintergrundKosten, AbstandBalken, Faktor * HintergrundKosten)

                            'Schaut, ob die Wertanzeige eingeschaltet ist
                            If GrafikOptionen.Check_Vergl_WerteAnz = True Then
                                g.DrawString(Format(HintergrundKosten, "0.00"), Beschriftung, Text, BalkenPosX, 77 - Faktor * HintergrundKosten)
                            End If

                        End If

                        'Setzt die Hintergundfarbe
                        Balken.Color = GrafikOptionen.Farbe_Hintergrund_Vergleich

                        'Zeichnet den Name des Fahrzeugs an der unteren X-Achse mit dem Hintergund des Balkens
                        g.FillRectangle(Balken, BalkenPosX, 86, 100, 12)

                        'Zeichnet den Name des Fahrzeugs an der unteren X-Achse
                        g.DrawString(Fahrzeuge(i).Name, Beschriftung, Text, BalkenPosX, 86)

                        'Verschiebt die Position für den nächsten Balken
                        BalkenPosX = BalkenPosX + 2 * AbstandBalken

                    End If

                    'Erhöt den Zählwert für die Farben
                    y = y + 1

                Next

                'Wnn die Gesamtkosten für die jeweiligen Kostenarten aufgesplittet werden soll
            Else

                'Setzt die Startposition des ersten Balkens
                BalkenPosX = AchseX + AbstandBalken / 2

                'Zeichnet alle Ausgewählten Fahrzeuge
                For i = 0 To UBound(Fahrzeuge, 1)

                    'Überprüft, ob das Fahrzeug selektiert ist
                    If lstFahrzeuge.CheckedItems.Contains(Fahrzeuge(i).Name) Then

                        KostenSumme = GesamtKostenFahrzeuge(i).SummeTanken + GesamtKostenFahrzeuge(i).SummeService + GesamtKostenFahrzeuge(i).SummeFixKosten + _
                             GesamtKostenFahrzeuge(i).SummeSonstiges

                        'Schaut, ob die Höhe des Balkens größer 0 ist
                        If KostenSumme > 0 Then

                            ' Segments are stacked from the top of the whole bar downward: fuel,
                            ' service, fixed, other. The last segment therefore ends on the axis
                            ' at 85. Take fuel 300, service 100, fixed 200, other 0, with a
                            ' maximum of 600. The top is at 20, fuel covers 20 to 52.5, service
                            ' 52.5 to 63.33, and fixed 63.33 to 85.
                            AchseY2 = 85 - Faktor * KostenSumme
                            BalkenKostenart.Color = GrafikOptionen.Farbe_Saeule_Tanken
                            g.FillRectangle(BalkenKostenart, BalkenPosX, AchseY2, AbstandBalken, Faktor * GesamtKostenFahrzeuge(i).SummeTanken)
                            g.DrawRectangle(BalkenRand, BalkenPosX, AchseY2, AbstandBalken, Faktor * GesamtKostenFahrzeuge(i).SummeTanken)

                            AchseY2 = AchseY2 + Faktor * GesamtKostenFahrzeuge(i).SummeTanken
                            BalkenKostenart.Color = GrafikOptionen.Farbe_Saeule_Service
                            g.FillRectangle(BalkenKostenart, BalkenPosX, AchseY2, AbstandBalken, Faktor * GesamtKostenFahrzeuge(i).SummeService)
                            g.DrawRectangle(BalkenRand, BalkenPosX, AchseY2, AbstandBalken, Faktor * GesamtKostenFahrzeuge(i).SummeService)

                            AchseY2 = AchseY2 + Faktor * GesamtKostenFahrzeuge(i).SummeService
                            BalkenKostenart.Color = GrafikOptionen.Farbe_Saeule_FixeKosten
                            g.FillRectangle(BalkenKostenart, BalkenPosX, AchseY2, AbstandBalken, Faktor * GesamtKostenFahrzeuge(i).SummeFixKosten)
                            g.DrawRectangle(BalkenRand, BalkenPosX, AchseY2, AbstandBalken, Faktor * GesamtKostenFahrzeuge(i).SummeFixKosten)

                            AchseY2 = AchseY2 + Faktor * GesamtKostenFahrzeuge(i).SummeFixKosten
                            BalkenKostenart.Color = GrafikOptionen.Farbe_Saeule_Sonstiges
                            g.FillRectangle(BalkenKostenart, BalkenPosX, AchseY2, AbstandBalken, Faktor * GesamtKostenFahrzeuge(i).SummeSonstiges)
                            g.DrawRectangle(BalkenRand, BalkenPosX, AchseY2, AbstandBalken, Faktor * GesamtKostenFahrzeuge(i).SummeSonstiges)

                            'Schaut, ob die Wertanzeige eingeschaltet ist
                            If GrafikOptionen.Check_Vergl_WerteAnz = True Then
                                ' The total is written 8 units above the top of the full stack.
                                g.DrawString(Format(KostenSumme, "0.00"), Beschriftung, Text, BalkenPosX, 77 - Faktor * KostenSumme)
                            End If

                        End If

                        'Setzt die Hintergundfarbe
                        Balken.Color = GrafikOptionen.Farbe_Hintergrund_Vergleich

                        'Zeichnet den Name des Fahrzeugs an der unteren X-Achse mit dem Hintergund des Balkens
                        g.FillRectangle(Balken, BalkenPosX, 86, 100, 12)

                        'Zeichnet den Name des Fahrzeugs an der unteren X-Achse
                        g.DrawString(Fahrzeuge(i).Name, Beschriftung, Text, BalkenPosX, 86)

                        'Verschiebt die Position für den nächsten Balken
                        BalkenPosX = BalkenPosX + 2 * AbstandBalken

                    End If

                Next
            End If

        End If

        'Zeichenmittel freigeben
        g.Dispose() : BalkenRand.Dispose() : StartWert.Dispose() : BalkenText.Dispose() : Beschriftung.Dispose()
        Text.Dispose() : Balken.Dispose() : BalkenKostenart.Dispose()
    End Sub
    ''' <summary>
    ''' Rebuilds both per-vehicle arrays. For each vehicle in Fahrzeuge it loads the cost entries
    ''' and sets the period. The fuel entries in that period are passed to Kraftstoffverbrauch, and
    ''' only DurchSchnVerbr is kept, as the average. All entries in the period are then summed per
    ''' cost type, converted to the standard currency. The columns of Daten are, by position: 0
    ''' cost type, 1 date, 2 and 3 remarks, 4 amount, 5 currency name. Fuel entries carry the km
    ''' reading in column 2 and the litres in column 3.
    ''' </summary>
    Private Sub Ermittle_Daten()

        'Deklariert die Variablen
        Dim Daten As New DataTable, n As Integer, x As Integer, y As Integer
        ' GregKalend is used only to find the last day of the selected month.
        Dim Dtr As DataRow, GregKalend As New GregorianCalendar
        Dim WaehrFaktor As Single, Summe As Single, MinVerbr As Single
        Dim Tankenoption As Vebrauch(), Kosten As Single, KostProLit As Single
        Dim DurchSchnVerbr As Single
        Dim MaxVerbr As Single

        'Überprüft, ob das Fahrzeug-Array nicht nothing ist
        If Not IsNothing(Fahrzeuge) Then

            ' The arrays grow by one per vehicle, which keeps index i aligned with Fahrzeuge(i).
            For i = 0 To UBound(Fahrzeuge, 1)

                'Erhöt das Fahrzeug-Array
                If i = 0 Then
                    ' ReDim without Preserve drops any earlier content. Each call therefore starts
                    ' the arrays anew at the first vehicle.
                    ReDim GesamtKostenFahrzeuge(0)
                    ReDim DurchschnVebrFahrzeuge(0)
                Else
                    ReDim Preserve GesamtKostenFahrzeuge(UBound(GesamtKostenFahrzeuge, 1) + 1)
                    ReDim Preserve DurchschnVebrFahrzeuge(UBound(DurchschnVebrFahrzeuge, 1) + 1)
                End If

                'Setzt den Wert zum Anfang auf 0
                GesamtKostenFahrzeuge(UBound(GesamtKostenFahrzeuge, 1)).SummeTanken = 0
                GesamtKostenFahrzeuge(UBound(GesamtKostenFahrzeuge, 1)).SummeFixKosten = 0
                GesamtKostenFahrzeuge(UBound(GesamtKostenFahrzeuge, 1)).SummeService = 0
                GesamtKostenFahrzeuge(UBound(GesamtKostenFahrzeuge, 1)).SummeSonstiges = 0

                DurchschnVebrFahrzeuge(UBound(DurchschnVebrFahrzeuge, 1)) = 0

                'Überprüft, ob das Fahrzeug das Standardfahrzeug ist
                If Fahrzeuge(i).ID = Optionen.DefFzgID Then

                    'Instanziert des Datatable Objekt, für den Kraftstoffverbrauch
                    Daten = New DataTable

                    'Definiert die Anzahl und den Namen der Spalten des Datatable Objekts
                    Daten.Columns.Add("Kostenart")
                    Daten.Columns.Add("Datum")
                    Daten.Columns.Add("Bemerkungen_1")
                    Daten.Columns.Add("Bemerkungen_2")
                    Daten.Columns.Add("Betrag")
                    Daten.Columns.Add("Waehrung")

                    'Zuweisen des Datentyps in welcher Form die Daten sein müssen
                    Daten.Columns(1).DataType = GetType(Date)
                    ' The Date and Single types are set while the table has no rows. A column's
                    ' DataType cannot be changed once it holds data.
                    Daten.Columns(4).DataType = GetType(Single)

                    'Schaut, ob min. 1 Eintrag vorhanden ist
                    If TabelleKostenGesamt.Rows.Count > 0 Then

                        'Setzt die Allgemeinen Werte aus der Tabelle in das Datatable ein
                        For x = 0 To (TabelleKostenGesamt.Rows.Count - 1)
                            'Weist dem Datatable Objekt eine extra Datazeile zu
                            Dtr = Daten.NewRow
                            'Weist ein Array den Werten der TabelleStandard mit Nummer der Zeile und Spalte
                            Dtr.Item(0) = TabelleKostenGesamt.Rows(x).Item(0)
                            ' Copies the six columns by position, so TabelleKostenGesamt must have
                            ' at least six columns in this order.
                            Dtr.Item(1) = TabelleKostenGesamt.Rows(x).Item(1)
                            Dtr.Item(2) = TabelleKostenGesamt.Rows(x).Item(2)
                            Dtr.Item(3) = TabelleKostenGesamt.Rows(x).Item(3)
                            Dtr.Item(4) = TabelleKostenGesamt.Rows(x).Item(4)
                            Dtr.Item(5) = TabelleKostenGesamt.Rows(x).Item(5)
                            'Fügt die Datazeile den Datatable Objekt hinzu
                            Daten.Rows.Add(Dtr)
                        Next
                    End If

                Else
                    'Ruft eine Funktion auf, um die Werte des bestimmten fahrzeugs in das Datatable einzulesen
                    Call Read_KostenGesamt(Daten, Fahrzeuge(i).ID)
                End If

                'Schaut, ob Monat, Jahr oder Gesamtauswahl für den Datumsrahmen genommen werden soll
                If FormAuswertung.mnuMonat.Checked Then

                    'Speichert das Start- und Enddatum der Einträge ab
                    StartDatumGraf(0) = Datum.Year
                    ' Month view: the first to the last day of the month of Datum. GetDaysInMonth
                    ' gives 29 for February in a leap year. StartDatumGraf and EndDatumGraf store
                    ' year, month and day at index 0, 1 and 2.
                    StartDatumGraf(1) = Datum.Month
                    StartDatumGraf(2) = 1

                    EndDatumGraf(0) = Datum.Year
                    EndDatumGraf(1) = Datum.Month
                    EndDatumGraf(2) = GregKalend.GetDaysInMonth(Datum.Year, Datum.Month)

                ElseIf FormAuswertung.mnuJahr.Checked Then

                    'Speichert das Start- und Enddatum der Einträge ab
                    StartDatumGraf(0) = Datum.Year
                    ' Year view: the first of January to the 31st of December of the year of
                    ' Datum.
                    StartDatumGraf(1) = 1
                    StartDatumGraf(2) = 1

                    EndDatumGraf(0) = Datum.Year
                    EndDatumGraf(1) = 12
                    EndDatumGraf(2) = 31

                Else

                    'Speichert das Start- und Enddatum für die Berechnung der Gesamtkosten
                    StartDatumGraf(0) = BenDefStartDatum.Year
                    ' Any other view uses the user-defined range BenDefStartDatum to
                    ' BenDefEndDatum.
                    StartDatumGraf(1) = BenDefStartDatum.Month
                    StartDatumGraf(2) = BenDefStartDatum.Day

                    EndDatumGraf(0) = BenDefEndDatum.Year
                    EndDatumGraf(1) = BenDefEndDatum.Month
                    EndDatumGraf(2) = BenDefEndDatum.Day

                End If

                'Stellt das Tankenoption Array auf 0 ein
                Tankenoption = Nothing

                'Schaut, ob das Datatable Objekt >= 1 Einträge enthält
                If Daten.Rows.Count > 0 Then

                    'Durchläuft eine Schleife für jede Daten-Zeile
                    For x = 0 To (Daten.Rows.Count - 1)

                        'Überprüft, ob die angewählten Daten dem gewählten Datumsbereich entsprechen
                        If CType(Daten.Rows(x).Item(1), Date).Year > StartDatumGraf(0) Or (CType(Daten.Rows(x).Item(1), Date).Year = StartDatumGraf(0) And _
                            CType(Daten.Rows(x).Item(1), Date).Month > StartDatumGraf(1)) Or (CType(Daten.Rows(x).Item(1), Date).Year = StartDatumGraf(0) And _
                            CType(Daten.Rows(x).Item(1), Date).Month = StartDatumGraf(1) And CType(Daten.Rows(x).Item(1), Date).Day >= StartDatumGraf(2)) Then

                            ' The check above passes dates on or after the start. This one passes
                            ' dates on or before the end, so both bounds are included. It compares
                            ' year, then month, then day. With a start of month 3, day 15, an
                            ' entry in month 4 of the same year passes by the month test. An entry
                            ' on day 14 of month 3 fails.
                            If CType(Daten.Rows(x).Item(1), Date).Year < EndDatumGraf(0) Or (CType(Daten.Rows(x).Item(1), Date).Year = EndDatumGraf(0) And _
                                CType(Daten.Rows(x).Item(1), Date).Month < EndDatumGraf(1)) Or (CType(Daten.Rows(x).Item(1), Date).Year = EndDatumGraf(0) And _
                                CType(Daten.Rows(x).Item(1), Date).Month = EndDatumGraf(1) And CType(Daten.Rows(x).Item(1), Date).Day <= EndDatumGraf(2)) Then

                                'Schaut, ob das gespeicherte Objekt Tanken ist
                                If (Daten.Rows(x).Item(0) = "Tanken" Or Daten.Rows(x).Item(0) = "Fuel") Then

                                    'Schaut, ob das Array schon einmal zugewiesen wurde
                                    'Erhöt die Anzahl von den gespeicherten Objekten
                                    If IsNothing(Tankenoption) Then
                                        ' Tankenoption stays Nothing when the period holds no fuel
                                        ' entry. In that case it is passed to Kraftstoffverbrauch
                                        ' as Nothing. Each fuel entry in the period adds one
                                        ' element. Its Kosten is −1 when the entry's currency is
                                        ' not found or has a factor of 0 or less.
                                        ReDim Tankenoption(0)
                                    Else
                                        ReDim Preserve Tankenoption(UBound(Tankenoption, 1) + 1)
                                    End If

                                    'Weist dem Array die Werte zu

                                    'Speichert den Wert ab
                                    Tankenoption(UBound(Tankenoption, 1)).Datum = Daten.Rows(x).Item(1)

                                    'Speichert den Wert ab
                                    If Not CStr(Daten.Rows(x).Item(2)) = "" Then
                                        ' An empty km reading is stored as 0.
                                        Tankenoption(UBound(Tankenoption, 1)).KmStand = Daten.Rows(x).Item(2)
                                    Else
                                        Tankenoption(UBound(Tankenoption, 1)).KmStand = 0
                                    End If

                                    'Speichert den Wert ab
                                    If Not CStr(Daten.Rows(x).Item(3)) = "" Then
                                        ' An empty litre value is stored as 0.
                                        Tankenoption(UBound(Tankenoption, 1)).Liter = Daten.Rows(x).Item(3)
                                    Else
                                        Tankenoption(UBound(Tankenoption, 1)).Liter = 0
                                    End If

                                    'Setzt den Wert auf 0
                                    WaehrFaktor = 0

                                    'Ermittelt das Waehrungsel und weist den Wert zu
                                    'Durchläuft eine Schleife so oft wie es Waehrungen gibt
                                    For n = 0 To UBound(Waehrung, 1)

                                        'Schaut, ob die Waehrung des Elements gleich ist wie die angezeigte
                                        'und weist den Wert dann zu
                                        If Waehrung(n).Name = Daten.Rows(x).Item(5) Then

                                            'Weist den Stedard Faktor so ein, wie es auch beim Eingeben im Einstellungsfenster berechnet wird
                                            WaehrFaktor = Waehrung(n).Faktor

                                            'Springt aus der Schleife
                                            Exit For

                                        End If

                                    Next

                                    'Schaut, ob Wert im Faktor dem Standartfaktor (gleiche Währung) entspricht
                                    If WaehrFaktor > 0 Then

                                        'Rechnet die Werte aus und speichert sie in das Array
                                        Tankenoption(UBound(Tankenoption, 1)).Kosten = Daten.Rows(x).Item(4) * WaehrFaktor
                                    Else

                                        'Setzt den Wert auf -1
                                        Tankenoption(UBound(Tankenoption, 1)).Kosten = -1

                                    End If

                                End If

                            End If

                        End If

                    Next

                End If

                'Setzt den durchschn. Verbrauch vor der Berechnung auf 0
                DurchSchnVerbr = 0

                'Ruft die Unterprozedur zum Berechnen des Kraftstoffverbrauchs auf
                Call Kraftstoffverbrauch(Tankenoption, Kosten, KostProLit, DurchSchnVerbr, MaxVerbr, MinVerbr, StartDatumGraf, EndDatumGraf)

                'Weist den durchschn. Verbrauch dem Array zu
                DurchschnVebrFahrzeuge(i) = DurchSchnVerbr

                'Schaut, ob das Datatable Objekt >= 1 Einträge enthält
                If Daten.Rows.Count > 0 Then

                    'Durchläuft eine Schleife für jede Daten-Zeile
                    For x = 0 To (Daten.Rows.Count - 1)

                        'Überprüft, ob die angewählten Daten dem gewählten Datumsbereich entsprechen
                        If CType(Daten.Rows(x).Item(1), Date).Year > StartDatumGraf(0) Or (CType(Daten.Rows(x).Item(1), Date).Year = StartDatumGraf(0) And _
                            CType(Daten.Rows(x).Item(1), Date).Month > StartDatumGraf(1)) Or (CType(Daten.Rows(x).Item(1), Date).Year = StartDatumGraf(0) And _
                            CType(Daten.Rows(x).Item(1), Date).Month = StartDatumGraf(1) And CType(Daten.Rows(x).Item(1), Date).Day >= StartDatumGraf(2)) Then

                            ' The amount is converted with the factor of the first currency whose
                            ' name equals column 5. An amount of 50 with factor 1.2 gives 60. With
                            ' no match, or a factor of 0 or less, Summe becomes −1 to mark the
                            ' entry as not convertible.
                            If CType(Daten.Rows(x).Item(1), Date).Year < EndDatumGraf(0) Or (CType(Daten.Rows(x).Item(1), Date).Year = EndDatumGraf(0) And _
                                CType(Daten.Rows(x).Item(1), Date).Month < EndDatumGraf(1)) Or (CType(Daten.Rows(x).Item(1), Date).Year = EndDatumGraf(0) And _
                                CType(Daten.Rows(x).Item(1), Date).Month = EndDatumGraf(1) And CType(Daten.Rows(x).Item(1), Date).Day <= EndDatumGraf(2)) Then

                                'Setzt den Wert auf 0
                                WaehrFaktor = 0

                                'Ermittelt das Waehrungsel und weist den Wert zu
                                'Durchläuft eine Schleife so oft wie es Waehrungen gibt
                                For y = 0 To UBound(Waehrung, 1)

                                    'Schaut, ob die Waehrung des Elements gleich ist wie die angezeigte
                                    'und weist den Wert dann zu
                                    If Waehrung(y).Name = Daten.Rows(x).Item(5) Then

                                        'Weist den Stedard Faktor so ein, wie es auch beim Eingeben im Einstellungsfenster berechnet wird
                                        WaehrFaktor = Waehrung(y).Faktor

                                        'Springt aus der Schleife
                                        Exit For

                                    End If

                                Next

                                'Schaut, ob Wert im Faktor dem Standartfaktor (gleiche Währung) entspricht
                                If WaehrFaktor > 0 Then

                                    'Rechnet die Werte aus und speichert sie in das Array
                                    Summe = Daten.Rows(x).Item(4) * WaehrFaktor / Optionen.StdWaehrung.Faktor

                                Else

                                    'Setzt sie auf -1 um
                                    Summe = -1

                                End If

                                'Überprüft, ob eingetragener Kostenwert Tanken ist
                                If (Daten.Rows(x).Item(0) = "Tanken" Or Daten.Rows(x).Item(0) = "Fuel") Then
                                    ' The −1 marker sticks. Once a cost type has one entry that
                                    ' cannot be converted, later amounts are not added. Entries of
                                    ' 40, then an unknown currency, then 30 leave the fuel sum at
                                    ' −1. Fuel and fixed costs are matched by their German or
                                    ' English name. "Service" is the same in both languages, and
                                    ' every other type counts as other costs.
                                    If GesamtKostenFahrzeuge(i).SummeTanken > -1 Then
                                        If Summe > -1 Then
                                            'An vorhandene Summe der jeweiligen Kostenart den wert anhängen
                                            GesamtKostenFahrzeuge(i).SummeTanken = (GesamtKostenFahrzeuge(i).SummeTanken + Summe)
                                        Else
                                            GesamtKostenFahrzeuge(i).SummeTanken = -1
                                        End If
                                    End If
                                ElseIf Daten.Rows(x).Item(0) = "Service" Then
                                    ' Same sticky −1 rule for service costs.
                                    If GesamtKostenFahrzeuge(i).SummeService > -1 Then
                                        If Summe > -1 Then
                                            'An vorhandene Summe der jeweiligen Kostenart den wert anhängen
                                            GesamtKostenFahrzeuge(i).SummeService = (GesamtKostenFahrzeuge(i).SummeService + Summe)
                                        Else
                                            GesamtKostenFahrzeuge(i).SummeService = -1
                                        End If
                                    End If
                                ElseIf (Daten.Rows(x).Item(0) = "Fixe Kosten" Or Daten.Rows(x).Item(0) = "Fix costs") Then
                                    ' Same sticky −1 rule for fixed costs.
                                    If GesamtKostenFahrzeuge(i).SummeFixKosten > -1 Then
                                        If Summe > -1 Then
                                            'An vorhandene Summe der jeweiligen Kostenart den wert anhängen
                                            GesamtKostenFahrzeuge(i).SummeFixKosten = (GesamtKostenFahrzeuge(i).SummeFixKosten + Summe)
                                        Else
                                            GesamtKostenFahrzeuge(i).SummeFixKosten = -1
                                        End If
                                    End If
                                Else
                                    ' Same sticky −1 rule for all other cost types.
                                    If GesamtKostenFahrzeuge(i).SummeSonstiges > -1 Then
                                        If Summe > -1 Then
                                            'An vorhandene Summe der jeweiligen Kostenart den wert anhängen
                                            GesamtKostenFahrzeuge(i).SummeSonstiges = (GesamtKostenFahrzeuge(i).SummeSonstiges + Summe)
                                        Else
                                            GesamtKostenFahrzeuge(i).SummeSonstiges = -1
                                        End If
                                    End If
                                End If

                            End If

                        End If

                    Next

                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' Prints both charts on one page, laid out from DefaultPageSettings in hundredths of an inch.
    ''' The layout uses fractions of the page. It repeats the screen logic with the same colours,
    ''' the same colour cycle, the same value labels and the same two cost modes. Only the
    ''' proportions differ.
    ''' </summary>
    Private Sub prtDocVergl_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles prtDocVergl.PrintPage

        'Deklaration der Variablen
        Dim n As Integer, BeschArt(6) As String
        Dim PgWeite As Integer = prtDocVergl.DefaultPageSettings.PaperSize.Width
        Dim PgHoehe As Integer = prtDocVergl.DefaultPageSettings.PaperSize.Height
        Dim MargLinks As Integer = prtDocVergl.DefaultPageSettings.Margins.Left
        Dim MargRechts As Integer = prtDocVergl.DefaultPageSettings.Margins.Right
        Dim MargOben As Integer = prtDocVergl.DefaultPageSettings.Margins.Top
        Dim MargUnten As Integer = prtDocVergl.DefaultPageSettings.Margins.Bottom
        Dim PgBreiteHelp As Integer

        'Tauscht Breite und Höhe, wenn im Querformat gedruckt wird
        If prtDocVergl.DefaultPageSettings.Landscape Then
            ' PaperSize gives the sheet in portrait, so for landscape the width and height are
            ' swapped before the frames are sized and the title is centred.
            PgBreiteHelp = PgWeite
            PgWeite = PgHoehe
            PgHoehe = PgBreiteHelp
        End If
        'Erstellt die Rechtecke für den Kopfbereich und die beiden Diagramme
        Dim FrameHintergrund As New Rectangle(MargLinks, MargOben, PgWeite - MargLinks - MargRechts, CInt(PgHoehe * 0.05))
        ' The header is 5% of the page height, each chart 30%, with 2% gaps. Take an 827 × 1169
        ' page with margins of 100. The frames are 627 wide. The header is 58 high, the gaps are
        ' 23, and each chart is 351 high. The fuel chart starts at 181.
        Dim FrameKraftstVerbr As New Rectangle(MargLinks, CInt(FrameHintergrund.Bottom + PgHoehe * 0.02), FrameHintergrund.Width, CInt(PgHoehe * 0.3))
        Dim FrameGesamtKosten As New Rectangle(MargLinks, CInt(FrameKraftstVerbr.Bottom + PgHoehe * 0.02), FrameHintergrund.Width, CInt(PgHoehe * 0.3))
        'Erstellt die Font Objekte für die Beschriftung, die Diagrammtitel und die Ueberschrift
        Dim FontLabel As New Font("Arial", 12, FontStyle.Regular)
        Dim FontText As New Font("Arial", 12, FontStyle.Bold)
        Dim FontUeberschr As New Font("Arial", 16, FontStyle.Bold)
        'Erstellt die SolidBrush Objekte für den Text, die Balken und den Hintergrund
        Dim SolidText As New SolidBrush(Color.Black)
        Dim SolidBalken As New SolidBrush(Color.Gray)
        Dim SolidHintergrund As New SolidBrush(Color.Gray)
        'Erstellt ein Pen Objekt für den Rahmen
        Dim StiftRahmen As New Pen(Color.Black)
        Dim Farben(3) As Color
        'Erstellt ein SolidBrush Objekt für die aufgesplitteten Balken
        Dim SolidKostenart As New SolidBrush(Color.Gray)
        Dim Faktor As Single, HintergrundDurchschVebr As Single, HintergrundGesamtkost As Single
        Dim AchsenAbstand As Single, AchseY As Single, AchseX As Single
        Dim AbstandBalken As Single, Balken As SolidBrush, BalkenStartX As Single
        Dim AchseY2 As Single
        Dim HintergrundKosten As Single


        'Überprüft, ob Fahrzeugliste größer als 0 ist
        If Not IsNothing(Fahrzeuge) Then

            'Stellt fest, welche Sprache eingestellt wurde
            Select Case Optionen.Sprache
                'Sprache: Deutsch
                Case "Deutsch"
                    ' The title has the same period format as the window title: day and month
                    ' padded to two digits, then the full year.
                    BeschArt(0) = "Fahrzeugvergleich (" & _
                      Format(StartDatumGraf(2), "00") & _
                    "." & Format(StartDatumGraf(1), "00") & _
                    "." & StartDatumGraf(0) & "..." & _
                    Format(EndDatumGraf(2), "00") & _
                    "." & Format(EndDatumGraf(1), "00") & _
                    "." & EndDatumGraf(0) & ")"
                    BeschArt(1) = "Kraftstoffverbrauch"
                    BeschArt(2) = "Gesamtkosten"
                    BeschArt(3) = "Tanken"
                    BeschArt(4) = "Serv."
                    BeschArt(5) = "Fix"
                    BeschArt(6) = "Sonst."
                    'Sprache: Englisch
                Case "English"
                    BeschArt(0) = "Vehicle comparison (" & _
                      Format(StartDatumGraf(2), "00") & _
                    "." & Format(StartDatumGraf(1), "00") & _
                    "." & StartDatumGraf(0) & "..." & _
                    Format(EndDatumGraf(2), "00") & _
                    "." & Format(EndDatumGraf(1), "00") & _
                    "." & EndDatumGraf(0) & ")"
                    BeschArt(1) = "Fuel consumption"
                    BeschArt(2) = "Overall costs"
                    BeschArt(3) = "Fuel"
                    BeschArt(4) = "Serv."
                    BeschArt(5) = "Fix"
                    BeschArt(6) = "Misc."

                    'Sonstiges    
                Case Else
                    BeschArt(0) = "Fahrzeugvergleich (" & _
                      Format(StartDatumGraf(2), "00") & _
                    "." & Format(StartDatumGraf(1), "00") & _
                    "." & StartDatumGraf(0) & "..." & _
                    Format(EndDatumGraf(2), "00") & _
                    "." & Format(EndDatumGraf(1), "00") & _
                    "." & EndDatumGraf(0) & ")"
                    BeschArt(1) = "Kraftstoffverbrauch"
                    BeschArt(2) = "Gesamtkosten"
                    BeschArt(3) = "Tanken"
                    BeschArt(4) = "Serv."
                    BeschArt(5) = "Fix"
                    BeschArt(6) = "Sonst."
            End Select

            '//////Header-Frame//////

            'Füllt den Hintergrund des Rahmens
            e.Graphics.FillRectangle(SolidHintergrund, FrameHintergrund)

            'Zeichnet den Rahmen
            e.Graphics.DrawRectangle(StiftRahmen, FrameHintergrund)

            'Zeichnet die Ueberschrift
            e.Graphics.DrawString(BeschArt(0), FontUeberschr, SolidText, _
                                  MargLinks + (PgWeite - MargLinks - MargRechts - _
                                               e.Graphics.MeasureString(BeschArt(0), FontUeberschr).Width) / 2, _
                                  MargOben + (FrameHintergrund.Height - _
                                              e.Graphics.MeasureString(BeschArt(0), FontUeberschr).Height) / 2)


            '////// Frame #1 - Kraftstoffverbrauch //////

            'Ermittelt die Anzahl an Fahrzeugen, die selektiert wurde
            n = 0
            ' Counts the checked vehicles for the bar width below. The bars fill 85% of the frame
            ' width, between the y axis at 10% and the end at 95%. AbstandBalken is 0.85 × width /
            ' (2n). For a width of 627 and n = 3, that is about 88.8.
            For i = 0 To UBound(Fahrzeuge, 1)

                If lstFahrzeuge.CheckedItems.Contains(Fahrzeuge(i).Name) Then
                    n = n + 1
                End If

            Next

            'Definiert die Größe der Balken
            AbstandBalken = CSng((FrameKraftstVerbr.Width - FrameKraftstVerbr.Width * 0.1 - _
                                 FrameKraftstVerbr.Width * 0.05) / (n * 2))

            'definiert das Array für die Balkenfarbdefinierung
            Farben(0) = GrafikOptionen.Farbe_VerglFzg_1
            ' The same four-colour cycle as on screen. The index counts every vehicle, so colours
            ' match the window.
            Farben(1) = GrafikOptionen.Farbe_VerglFzg_2
            Farben(2) = GrafikOptionen.Farbe_VerglFzg_3
            Farben(3) = GrafikOptionen.Farbe_VerglFzg_4

            'Erstellt den Rahmen des Kraftstoffverbrauchs
            e.Graphics.DrawRectangle(StiftRahmen, FrameKraftstVerbr)

            'Erstellt die Überschrift mit die Überschrift
            e.Graphics.DrawString(BeschArt(1), FontText, SolidText, MargLinks + PgWeite * 0.01, FrameKraftstVerbr.Top + FrameKraftstVerbr.Height * 0.01)

            'Weist die Wert für die Einheit zu 
            AchseX = MargLinks + FrameKraftstVerbr.Width * 0.005
            ' The unit is placed at 0.5% of the width and 11% of the height inside the frame.
            AchseY = FrameKraftstVerbr.Top + FrameKraftstVerbr.Height * 0.11

            'Erstellt die Einheitenumschreibung mit der Größe 100 für den Kraftstoffverbrauch
            If Optionen.EinheitVerbrauch = "l/100km" Then

                ' "l/100km" is drawn as a fraction. "l" is centred over a rule as wide as "100km",
                ' and "100km" is written under it.
                e.Graphics.DrawString("l", FontLabel, SolidText, AchseX + e.Graphics.MeasureString("100km", FontLabel).Width / 2 - _
                                       e.Graphics.MeasureString("l", FontLabel).Width / 2, AchseY)

                ' The rule sits 1.1 line heights below the top of "l".
                AchseY = AchseY + e.Graphics.MeasureString("X", FontLabel).Height * 1.1
                e.Graphics.DrawLine(StiftRahmen, AchseX, AchseY, AchseX + _
                                    e.Graphics.MeasureString("100km", FontLabel).Width, AchseY)

                ' "100km" starts 0.1 line heights below the rule.
                AchseY = AchseY + e.Graphics.MeasureString("X", FontLabel).Height * 0.1
                e.Graphics.DrawString("100km", FontLabel, SolidText, AchseX, AchseY)

            Else

                ' Any other unit is written as it is.
                e.Graphics.DrawString(Optionen.EinheitVerbrauch, FontLabel, SolidText, AchseX, AchseY)

            End If

            'Erstellt die Ordinaten Achsen
            e.Graphics.DrawLine(StiftRahmen, CSng(MargLinks + FrameKraftstVerbr.Width * 0.1), CSng(FrameKraftstVerbr.Bottom - FrameKraftstVerbr.Height * 0.1), _
                             CSng(FrameKraftstVerbr.Right - FrameKraftstVerbr.Width * 0.05), CSng(FrameKraftstVerbr.Bottom - FrameKraftstVerbr.Height * 0.1))
            ' The x axis lies 10% above the frame bottom and runs from 10% to 95% of the width.
            ' The y axis rises to 10% below the frame top.
            e.Graphics.DrawLine(StiftRahmen, CSng(MargLinks + FrameKraftstVerbr.Width * 0.1), CSng(FrameKraftstVerbr.Bottom - FrameKraftstVerbr.Height * 0.1), _
                             CSng(MargLinks + FrameKraftstVerbr.Width * 0.1), CSng(FrameKraftstVerbr.Top + FrameKraftstVerbr.Height * 0.1))

            'Findet den höchsten Wert, um das Maximum in den Balken einzutragen
            HintergrundDurchschVebr = 0

            'Durchläuft eine Schleife für alle Fahrzeuge
            For i = 0 To UBound(DurchschnVebrFahrzeuge, 1)

                'Schaut, ob der Verbrauch größer als das bisherige Max. ist
                If DurchschnVebrFahrzeuge(i) > HintergrundDurchschVebr Then
                    'Setzt den Wert als neues Max.
                    HintergrundDurchschVebr = DurchschnVebrFahrzeuge(i)
                End If

            Next

            ' n held the count of checked vehicles and is reused from here as the colour index.
            n = 0
            ' The first bar starts half a bar width to the right of the y axis.
            AchseX = CSng(FrameKraftstVerbr.Left + FrameKraftstVerbr.Width * 0.1 + AbstandBalken / 2)

            'Zeichnet Alle gewählten Fzg. in Form von Rektangeln als Balken
            For i = 0 To UBound(Fahrzeuge, 1)

                'Hält fest, wann das Maximum der Fahrzeuge übschritten wird um, somit wie bei einem Array, wieder von 0 anzufangen
                If n > 3 Then
                    'Setzt den Wert auf 0
                    n = 0
                End If

                'Setzt die Farbe des Balkens (perioden-Array)
                SolidBalken.Color = Farben(n)

                'Schaut, ob das Element ausgewählt wurde
                If lstFahrzeuge.CheckedItems.Contains(Fahrzeuge(i).Name) Then

                    'Schaut, ob mind. 1 Element in der Auswertung vorhanden ist
                    If DurchschnVebrFahrzeuge(i) > 0 Then

                        'Erstellt den Balken und den Rahmen des Balkens
                        AchseY = CSng(FrameKraftstVerbr.Bottom - FrameKraftstVerbr.Height * 0.1 - _
                                      FrameKraftstVerbr.Height * 0.7 / HintergrundDurchschVebr * _
                                      DurchschnVebrFahrzeuge(i))
                        ' The tallest bar is 70% of the frame height. With a frame height of 351,
                        ' a maximum of 8 and a value of 6.4, the bar is about 196.6 high. Its top
                        ' is 35.1 + 196.6 above the frame bottom. The name below is backed by a
                        ' strip as wide as the name itself.
                        e.Graphics.FillRectangle(SolidBalken, AchseX, AchseY, AbstandBalken, _
                                                 CSng(FrameKraftstVerbr.Height * 0.7 / HintergrundDurchschVebr * _
                                                      DurchschnVebrFahrzeuge(i)))
                        e.Graphics.DrawRectangle(StiftRahmen, AchseX, AchseY, AbstandBalken, _
                                                 CSng(FrameKraftstVerbr.Height * 0.7 / HintergrundDurchschVebr * _
                                                      DurchschnVebrFahrzeuge(i)))

                        'Ueberprueft, ob die Funktion der Wertausgabe aktiviert ist
                        If GrafikOptionen.Check_Vergl_WerteAnz Then
                            'Zeichnet den Wert über der dazugehörigen Balken
                            e.Graphics.DrawString(Format(DurchschnVebrFahrzeuge(i), "0.00"), FontLabel, SolidText, AchseX, AchseY - e.Graphics.MeasureString("X", FontLabel).Height * 1.3)
                        End If

                    End If

                    'Setzt die Hintergundfarbe
                    SolidBalken.Color = GrafikOptionen.Farbe_Hintergrund_Vergleich

                    'Zeichnet den Name des Fahrzeugs an der unteren X-Achse mit dem Hintergund des Balkens
                    e.Graphics.FillRectangle(SolidBalken, AchseX, FrameKraftstVerbr.Bottom - FrameKraftstVerbr.Height * 0.09F, e.Graphics.MeasureString(Fahrzeuge(i).Name, FontLabel).Width, _
                                             e.Graphics.MeasureString("X", FontLabel).Height)

                    'Zeichnet den Name des Fahrzeugs an der unteren X-Achse
                    e.Graphics.DrawString(Fahrzeuge(i).Name, FontLabel, SolidText, AchseX, FrameKraftstVerbr.Bottom - FrameKraftstVerbr.Height * 0.09)

                    'Verschiebt die Achsenposition für die Nächste Balkenposition
                    AchseX = AchseX + 2 * AbstandBalken

                End If

                'Erhöt den Zählwert für die Farben
                n = n + 1

            Next


            '////// Frame #2 - Gesamtkosten //////

            'Erstellt den Rahmen und weist den Rahmen den Koordinaten zu
            e.Graphics.DrawRectangle(StiftRahmen, FrameGesamtKosten)

            'Erstellt die Überschrift mit die Überschrift
            e.Graphics.DrawString(BeschArt(2), FontText, SolidText, MargLinks + PgWeite * 0.01, FrameGesamtKosten.Top + FrameGesamtKosten.Height * 0.01)

            'Weist die Wert für die Einheit zu 
            AchseX = MargLinks + FrameGesamtKosten.Width * 0.005
            ' Both frames have the same height, so using the fuel frame's height gives the same
            ' offset as the cost frame's own height.
            AchseY = FrameGesamtKosten.Top + FrameKraftstVerbr.Height * 0.11

            'Schreibt die Währung als Einheit
            e.Graphics.DrawString(Optionen.StdWaehrung.Name, FontLabel, SolidText, AchseX, AchseY)

            ' The maximum total is taken over all vehicles, not only the checked ones, as on
            ' screen.
            HintergrundGesamtkost = 0

            'Durchläuft eine Schleife für alle Fahrzeuge
            For i = 0 To UBound(GesamtKostenFahrzeuge, 1)

                'Schaut, ob die Gesamtkosten eines Fahrzeugs größer als die bisherigen Gesamtkosten ist
                If (GesamtKostenFahrzeuge(i).SummeTanken + GesamtKostenFahrzeuge(i).SummeService + GesamtKostenFahrzeuge(i).SummeFixKosten + _
                    GesamtKostenFahrzeuge(i).SummeSonstiges) > HintergrundGesamtkost Then
                    'Weist ihm die Gesamtkosten des Fahrzeugs zu
                    HintergrundGesamtkost = GesamtKostenFahrzeuge(i).SummeTanken + GesamtKostenFahrzeuge(i).SummeService + GesamtKostenFahrzeuge(i).SummeFixKosten + _
                        GesamtKostenFahrzeuge(i).SummeSonstiges

                End If

            Next

            'Schaut, ob die Auswertung als Stacked-Chart ausgegeben werden soll
            If GrafikOptionen.Check_Vergl_GesamtkostAuft Then

                'Erstellt die Ordinaten Achsen
                e.Graphics.DrawLine(StiftRahmen, CSng(MargLinks + FrameGesamtKosten.Width * 0.1), CSng(FrameGesamtKosten.Bottom - FrameGesamtKosten.Height * 0.1), _
                                 CSng(FrameGesamtKosten.Right - FrameGesamtKosten.Width * 0.05), CSng(FrameGesamtKosten.Bottom - FrameGesamtKosten.Height * 0.1))
                ' In split mode, the y axis stops at 15% below the frame top. The legend takes the
                ' band from 8% to 17%.
                e.Graphics.DrawLine(StiftRahmen, CSng(MargLinks + FrameGesamtKosten.Width * 0.1), CSng(FrameGesamtKosten.Bottom - FrameGesamtKosten.Height * 0.1), _
                                 CSng(MargLinks + FrameGesamtKosten.Width * 0.1), CSng(FrameGesamtKosten.Top + FrameGesamtKosten.Height * 0.15))


                'Erstellt den Block für die definierten Farben
                AchseX = MargLinks + FrameGesamtKosten.Width * 0.1 + FrameKraftstVerbr.Width * 0.1 / 3

                ' Four legend boxes are spaced 0.85 × width / 4 apart. Each is narrower by a gap
                ' of width × 0.1 / 3. For a width of 627, the spacing is about 133.2, the gap
                ' about 20.9, and each box about 112.3 wide. The first box starts one gap to the
                ' right of the y axis.
                SolidBalken.Color = GrafikOptionen.Farbe_Saeule_Tanken
                e.Graphics.FillRectangle(SolidBalken, AchseX, CSng(FrameGesamtKosten.Top + FrameGesamtKosten.Height * 0.08), CSng(0.85 * FrameGesamtKosten.Width / 4 - FrameKraftstVerbr.Width * 0.1 / 3), CSng(FrameGesamtKosten.Height * 0.09))
                e.Graphics.DrawRectangle(StiftRahmen, AchseX, CSng(FrameGesamtKosten.Top + FrameGesamtKosten.Height * 0.08), CSng(0.85 * FrameGesamtKosten.Width / 4 - FrameKraftstVerbr.Width * 0.1 / 3), CSng(FrameGesamtKosten.Height * 0.09))
                e.Graphics.DrawString(BeschArt(3), FontLabel, SolidText, AchseX, CSng(FrameGesamtKosten.Top + FrameGesamtKosten.Height * 0.08 + FrameGesamtKosten.Height * 0.09 / 2 - e.Graphics.MeasureString("X", FontLabel).Height / 2))

                AchseX = CSng(AchseX + 0.85 * FrameGesamtKosten.Width / 4)

                SolidBalken.Color = GrafikOptionen.Farbe_Saeule_Service
                e.Graphics.FillRectangle(SolidBalken, AchseX, CSng(FrameGesamtKosten.Top + FrameGesamtKosten.Height * 0.08), CSng(0.85 * FrameGesamtKosten.Width / 4 - FrameKraftstVerbr.Width * 0.1 / 3), CSng(FrameGesamtKosten.Height * 0.09))
                e.Graphics.DrawRectangle(StiftRahmen, AchseX, CSng(FrameGesamtKosten.Top + FrameGesamtKosten.Height * 0.08), CSng(0.85 * FrameGesamtKosten.Width / 4 - FrameKraftstVerbr.Width * 0.1 / 3), CSng(FrameGesamtKosten.Height * 0.09))
                e.Graphics.DrawString(BeschArt(4), FontLabel, SolidText, AchseX, CSng(FrameGesamtKosten.Top + FrameGesamtKosten.Height * 0.08 + FrameGesamtKosten.Height * 0.09 / 2 - e.Graphics.MeasureString("X", FontLabel).Height / 2))

                AchseX = CSng(AchseX + 0.85 * FrameGesamtKosten.Width / 4)

                SolidBalken.Color = GrafikOptionen.Farbe_Saeule_FixeKosten
                e.Graphics.FillRectangle(SolidBalken, AchseX, CSng(FrameGesamtKosten.Top + FrameGesamtKosten.Height * 0.08), CSng(0.85 * FrameGesamtKosten.Width / 4 - FrameKraftstVerbr.Width * 0.1 / 3), CSng(FrameGesamtKosten.Height * 0.09))
                e.Graphics.DrawRectangle(StiftRahmen, AchseX, CSng(FrameGesamtKosten.Top + FrameGesamtKosten.Height * 0.08), CSng(0.85 * FrameGesamtKosten.Width / 4 - FrameKraftstVerbr.Width * 0.1 / 3), CSng(FrameGesamtKosten.Height * 0.09))
                e.Graphics.DrawString(BeschArt(5), FontLabel, SolidText, AchseX, CSng(FrameGesamtKosten.Top + FrameGesamtKosten.Height * 0.08 + FrameGesamtKosten.Height * 0.09 / 2 - e.Graphics.MeasureString("X", FontLabel).Height / 2))

                AchseX = CSng(AchseX + 0.85 * FrameGesamtKosten.Width / 4)

                SolidBalken.Color = GrafikOptionen.Farbe_Saeule_Sonstiges
                e.Graphics.FillRectangle(SolidBalken, AchseX, CSng(FrameGesamtKosten.Top + FrameGesamtKosten.Height * 0.08), CSng(0.85 * FrameGesamtKosten.Width / 4 - FrameKraftstVerbr.Width * 0.1 / 3), CSng(FrameGesamtKosten.Height * 0.09))
                e.Graphics.DrawRectangle(StiftRahmen, AchseX, CSng(FrameGesamtKosten.Top + FrameGesamtKosten.Height * 0.08), CSng(0.85 * FrameGesamtKosten.Width / 4 - FrameKraftstVerbr.Width * 0.1 / 3), CSng(FrameGesamtKosten.Height * 0.09))
                e.Graphics.DrawString(BeschArt(6), FontLabel, SolidText, AchseX, CSng(FrameGesamtKosten.Top + FrameGesamtKosten.Height * 0.08 + FrameGesamtKosten.Height * 0.09 / 2 - e.Graphics.MeasureString("X", FontLabel).Height / 2))

            Else

                'erstellt die Ordinaten Achsen
                e.Graphics.DrawLine(StiftRahmen, CSng(MargLinks + FrameGesamtKosten.Width * 0.1), CSng(FrameGesamtKosten.Bottom - FrameGesamtKosten.Height * 0.1), _
                                 CSng(FrameGesamtKosten.Right - FrameGesamtKosten.Width * 0.05), CSng(FrameGesamtKosten.Bottom - FrameGesamtKosten.Height * 0.1))
                e.Graphics.DrawLine(StiftRahmen, CSng(MargLinks + FrameGesamtKosten.Width * 0.1), CSng(FrameGesamtKosten.Bottom - FrameGesamtKosten.Height * 0.1), _
                                 CSng(MargLinks + FrameGesamtKosten.Width * 0.1), CSng(FrameGesamtKosten.Top + FrameGesamtKosten.Height * 0.15))

            End If

            'Wenn die Gesamtkosten nicht aufgesplittet angezeigt werden
            If Not GrafikOptionen.Check_Vergl_GesamtkostAuft Then


                ' n is reset so the colour cycle starts again with the first vehicle.
                n = 0
                AchseX = CSng(FrameGesamtKosten.Left + FrameGesamtKosten.Width * 0.1 + AbstandBalken / 2)

                For i = 0 To UBound(Fahrzeuge, 1)

                    'Hält fest, wann das Maximum der Fahrzeuge übschritten wird um, somit wie bei einem Array, wieder von 0 anzufangen
                    If n > 3 Then
                        'Setzt den Wert auf 0
                        n = 0
                    End If

                    'Setzt die Farbe des Balkens (perioden-Array)
                    SolidBalken.Color = Farben(n)

                    If lstFahrzeuge.CheckedItems.Contains(Fahrzeuge(i).Name) Then

                        HintergrundKosten = GesamtKostenFahrzeuge(i).SummeTanken + GesamtKostenFahrzeuge(i).SummeService + GesamtKostenFahrzeuge(i).SummeFixKosten + _
                            GesamtKostenFahrzeuge(i).SummeSonstiges

                        ' A total of 0 or less draws no bar, but the name is still written.
                        If HintergrundKosten > 0 Then

                            AchseY = CSng(FrameGesamtKosten.Bottom - FrameGesamtKosten.Height * 0.1 - _
                            FrameGesamtKosten.Height * 0.7 / HintergrundGesamtkost * HintergrundKosten)

                            e.Graphics.FillRectangle(SolidBalken, AchseX, AchseY, AbstandBalken, CSng(FrameGesamtKosten.Height * 0.7 / HintergrundGesamtkost * HintergrundKosten))
                            e.Graphics.DrawRectangle(StiftRahmen, AchseX, AchseY, AbstandBalken, CSng(FrameGesamtKosten.Height * 0.7 / HintergrundGesamtkost * HintergrundKosten))

                            'Ueberprueft, ob die Funktion der Wertausgabe aktiviert ist
                            If GrafikOptionen.Check_Vergl_WerteAnz Then
                                e.Graphics.DrawString(Format(HintergrundKosten, "0.00"), FontLabel, SolidText, AchseX, AchseY - e.Graphics.MeasureString("X", FontLabel).Height * 1.3)
                            End If

                        End If

                        'Setzt die Hintergundfarbe
                        SolidBalken.Color = GrafikOptionen.Farbe_Hintergrund_Vergleich

                        'Zeichnet den Name des Fahrzeugs an der unteren X-Achse mit dem Hintergund des Balkens
                        e.Graphics.FillRectangle(SolidBalken, AchseX, FrameGesamtKosten.Bottom - FrameGesamtKosten.Height * 0.09F, _
                                                 e.Graphics.MeasureString(Fahrzeuge(i).Name, FontLabel).Width, e.Graphics.MeasureString("X", FontLabel).Height)

                        'Zeichnet den Name des Fahrzeugs an der unteren X-Achse
                        e.Graphics.DrawString(Fahrzeuge(i).Name, FontLabel, SolidText, AchseX, FrameGesamtKosten.Bottom - FrameGesamtKosten.Height * 0.09)

                        'Verschiebt die Achsenposition für die nächste Balkenposition
                        AchseX = AchseX + 2 * AbstandBalken

                    End If

                    'Erhöt den Zählwert für die Farben
                    n = n + 1

                Next

            Else

                AchseX = CSng(FrameGesamtKosten.Left + FrameGesamtKosten.Width * 0.1 + AbstandBalken / 2)

                For i = 0 To UBound(Fahrzeuge, 1)

                    If lstFahrzeuge.CheckedItems.Contains(Fahrzeuge(i).Name) Then

                        HintergrundKosten = GesamtKostenFahrzeuge(i).SummeTanken + GesamtKostenFahrzeuge(i).SummeService + GesamtKostenFahrzeuge(i).SummeFixKosten + _
                            GesamtKostenFahrzeuge(i).SummeSonstiges

                        If HintergrundKosten > 0 Then

                            ' Stacked bars use 64% of the frame height instead of 70%. The tallest
                            ' stack therefore tops out 26% below the frame top, under the legend,
                            ' which ends at 17%.
                            AchseY = CSng(FrameGesamtKosten.Bottom - FrameGesamtKosten.Height * 0.1 - _
                            FrameGesamtKosten.Height * 0.64 / HintergrundGesamtkost * HintergrundKosten)

                            SolidKostenart.Color = GrafikOptionen.Farbe_Saeule_Tanken
                            e.Graphics.FillRectangle(SolidKostenart, AchseX, AchseY, AbstandBalken, CSng(FrameGesamtKosten.Height * 0.64 / HintergrundGesamtkost * GesamtKostenFahrzeuge(i).SummeTanken))
                            e.Graphics.DrawRectangle(StiftRahmen, AchseX, AchseY, AbstandBalken, CSng(FrameGesamtKosten.Height * 0.64 / HintergrundGesamtkost * GesamtKostenFahrzeuge(i).SummeTanken))

                            ' Segments follow downward in the order fuel, service, fixed, other,
                            ' as on screen. The last one ends on the x axis.
                            AchseY = CSng(AchseY + FrameGesamtKosten.Height * 0.64 / HintergrundGesamtkost * GesamtKostenFahrzeuge(i).SummeTanken)
                            SolidKostenart.Color = GrafikOptionen.Farbe_Saeule_Service
                            e.Graphics.FillRectangle(SolidKostenart, AchseX, AchseY, AbstandBalken, CSng(FrameGesamtKosten.Height * 0.64 / HintergrundGesamtkost * GesamtKostenFahrzeuge(i).SummeService))
                            e.Graphics.DrawRectangle(StiftRahmen, AchseX, AchseY, AbstandBalken, CSng(FrameGesamtKosten.Height * 0.64 / HintergrundGesamtkost * GesamtKostenFahrzeuge(i).SummeService))

                            AchseY = CSng(AchseY + FrameGesamtKosten.Height * 0.64 / HintergrundGesamtkost * GesamtKostenFahrzeuge(i).SummeService)
                            SolidKostenart.Color = GrafikOptionen.Farbe_Saeule_FixeKosten
                            e.Graphics.FillRectangle(SolidKostenart, AchseX, AchseY, AbstandBalken, CSng(FrameGesamtKosten.Height * 0.64 / HintergrundGesamtkost * GesamtKostenFahrzeuge(i).SummeFixKosten))
                            e.Graphics.DrawRectangle(StiftRahmen, AchseX, AchseY, AbstandBalken, CSng(FrameGesamtKosten.Height * 0.64 / HintergrundGesamtkost * GesamtKostenFahrzeuge(i).SummeFixKosten))

                            AchseY = CSng(AchseY + FrameGesamtKosten.Height * 0.64 / HintergrundGesamtkost * GesamtKostenFahrzeuge(i).SummeFixKosten)
                            SolidKostenart.Color = GrafikOptionen.Farbe_Saeule_Sonstiges
                            e.Graphics.FillRectangle(SolidKostenart, AchseX, AchseY, AbstandBalken, CSng(FrameGesamtKosten.Height * 0.64 / HintergrundGesamtkost * GesamtKostenFahrzeuge(i).SummeSonstiges))
                            e.Graphics.DrawRectangle(StiftRahmen, AchseX, AchseY, AbstandBalken, CSng(FrameGesamtKosten.Height * 0.64 / HintergrundGesamtkost * GesamtKostenFahrzeuge(i).SummeSonstiges))

                            'Ueberprueft, ob die Funktion der Wertausgabe aktiviert ist
                            If GrafikOptionen.Check_Vergl_WerteAnz Then
                                ' AchseY was moved down while stacking, so the top of the whole
                                ' stack is worked out again for the value label.
                                AchseY = CSng(FrameGesamtKosten.Bottom - FrameGesamtKosten.Height * 0.1 - _
                                            FrameGesamtKosten.Height * 0.64 / HintergrundGesamtkost * HintergrundKosten)
                                e.Graphics.DrawString(Format(HintergrundKosten, "0.00"), FontLabel, SolidText, AchseX, AchseY - e.Graphics.MeasureString("X", FontLabel).Height * 1.3)
                            End If

                        End If

                        'Setzt die Hintergundfarbe
                        SolidBalken.Color = GrafikOptionen.Farbe_Hintergrund_Vergleich

                        'Zeichnet den Name des Fahrzeugs an der unteren X-Achse mit dem Hintergund des Balkens
                        e.Graphics.FillRectangle(SolidBalken, AchseX, FrameGesamtKosten.Bottom - FrameGesamtKosten.Height * 0.09F, _
                                                 e.Graphics.MeasureString(Fahrzeuge(i).Name, FontLabel).Width, e.Graphics.MeasureString("X", FontLabel).Height)

                        'Zeichnet den Name des Fahrzeugs an der unteren X-Achse
                        e.Graphics.DrawString(Fahrzeuge(i).Name, FontLabel, SolidText, AchseX, FrameGesamtKosten.Bottom - FrameGesamtKosten.Height * 0.09)

                        'Verschiebt die Achsenposition für die nächste Balkenposition
                        AchseX = AchseX + 2 * AbstandBalken

                    End If

                Next

            End If

        End If

        'Zeichenmittel freigeben
        FontLabel.Dispose() : FontText.Dispose() : FontUeberschr.Dispose() : StiftRahmen.Dispose()
        SolidText.Dispose() : SolidBalken.Dispose() : SolidHintergrund.Dispose() : SolidKostenart.Dispose()
    End Sub

    ''' <summary>
    ''' Redraws both charts whenever the form paints. What CreateGraphics draws is lost when the
    ''' picture boxes repaint, so without this the charts would disappear after the window is
    ''' covered or restored.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        MyBase.OnPaint(e)

        'Ruft die Unterprozedur auf, um den Kraftstoffverbrauch zu zeichnen
        Call Zeichne_Kraftstoffverbrauch()

        'Ruft die Unterprozedur auf, um die Gesamtkosten zu zeichnen
        Call Zeichne_Gesamtkosten()

    End Sub

End Class
