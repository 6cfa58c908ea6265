' Draws one printed page with two charts from the entries in KraftstVerbrauch: an upper bar chart
' of consumption per fill-up and a lower chart of cost per litre shown as dots joined by a line,
' with tick scales, optional value labels, date labels and average markers. Every position is a
' share of the Rahmen rectangle, so the layout follows whatever page area the caller passes. The
' upper chart's baseline is at 45% of the height and the lower one's at 90%, and each chart is
' DiagrammHoehe (25%) tall. Both charts use one column grid of width BreiteSaeule and one starting
' index StartBalken, so a bar, its cost dot and its date line up vertically. Language, units,
' currency factor and colours come from Optionen and GrafikOptionen.
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Partial Public Class frmAuswertung
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws onto e.Graphics inside Rahmen; the caller provides the print event arguments and the
    ''' printable area.
    ''' </summary>
    Private Sub Drucken_Kraftst(ByVal sender As Object, _
                                ByVal e As System.Drawing.Printing.PrintPageEventArgs, _
                                ByVal Rahmen As Rectangle)

        'Seitenränder:
        Dim AbstandLinks As Single          'Abstand links
        Dim AbstandRechts As Single         'Abstand rechts
        Dim DiagrammHoehe As Single         'Höhe der Diagramme
        Dim BreiteLiniensymbol As Single    'Breite/Höhe der ellipsenförmigen Liniensymbole

        ' For a 1000-high, 700-wide area this gives charts 250 high, margins of 35 on each side
        ' and a dot diameter of 20.
        DiagrammHoehe = Rahmen.Height * 0.25                    '(25% der Seitenhöhe)
        AbstandLinks = Rahmen.Width * 0.05                      'linker Rand (5%)
        AbstandRechts = Rahmen.Width * 0.05                     'rechter Rand (5%)
        BreiteLiniensymbol = Rahmen.Height * 0.02                '(2% der Seitenhöhe)

        Dim schwarzerStift As New Pen(Color.Black)              'Stift für die Balken und Linien
        ' Red is only its starting colour. The cost section recolours it from GrafikOptionen and
        ' later makes it dashed for the average line, so it carries that style for the rest of the
        ' method.
        Dim roterStift As New Pen(Color.Red)                    'Stift für die Liniensymbole

        'Schriftarten:
        Dim SchriftartTitel As New Font("Arial", 14, FontStyle.Bold)
        ' Used for tick labels, values, dates and averages, and for measuring the placeholder
        ' strings that decide whether labels fit.
        Dim Schriftart As New Font("Arial", 12)
        Dim SchriftartFett As New Font("Arial", 12, FontStyle.Bold)

        'Farbe der Schriften:
        Dim PinselSchrift As New SolidBrush(Color.Black)
        'Farbe der Balken:
        Dim PinselBalken As New SolidBrush(Color.Gray)
        'Zeichenoberfläche:
        Dim Oberflaeche As Graphics = e.Graphics

        Dim X As Integer                                'für Schleifen
        Dim Kfz_Kosten As Single
        Dim Kfz_VerbrauchMittel As Single               'Durchschnitt des Verbrauchs
        Dim Kfz_KostenMittel As Single                  'Durchschnitt der Kosten pro Liter
        Dim Einstellung_Hoechstwert As Single           'Höchstwert der Werte des Diagramms
        Dim Kfz_VerbrauchMin As Single
        Dim Skala_Hoechstwert As Single                 'Höchstwert der Skala des aktuellen Diagramms
        ' Width of one column slot. Each entry takes two slots, one for the bar and one for the
        ' gap, plus one extra slot closes the grid.
        Dim BreiteSaeule As Single
        Dim PosX As Single              'horizontale Position
        Dim PosY As Single              'vertikale Position
        Dim StartBalken As Integer      'erster Balken (0 oder 1), je nachdem ob der erste Eintrag im Zeitraum liegt
        Dim H As Single                 'Höhe der Balken
        Dim KostenLiter As Single       'Kosten pro Liter des aktuellen Eintrags

        ' Only "English" gives English captions; "Deutsch" and any other value give the German
        ' ones.
        Select Case Optionen.Sprache
            Case "Deutsch"
                'Überschrift Kraftstoffverbr.:
                Oberflaeche.DrawString("Kraftstoffverbrauch in " & Optionen.EinheitVerbrauch, SchriftartTitel, PinselSchrift, Rahmen.Left + Rahmen.Width * 0.05, Rahmen.Top + Rahmen.Height * 0.05)
                'Überschrift Kosten/Liter:
                Oberflaeche.DrawString("Kosten pro Liter", SchriftartTitel, PinselSchrift, Rahmen.Left + AbstandLinks, Rahmen.Top + Rahmen.Height * 0.5)
            Case "English"
                Oberflaeche.DrawString("Fuel consumption in " & Optionen.EinheitVerbrauch, SchriftartTitel, PinselSchrift, Rahmen.Left + Rahmen.Width * 0.05, Rahmen.Top + Rahmen.Height * 0.05)
                Oberflaeche.DrawString("Cost per liter", SchriftartTitel, PinselSchrift, Rahmen.Left + AbstandLinks, Rahmen.Top + Rahmen.Height * 0.5)
            Case Else
                Oberflaeche.DrawString("Kraftstoffverbrauch in " & Optionen.EinheitVerbrauch, SchriftartTitel, PinselSchrift, Rahmen.Left + Rahmen.Width * 0.05, Rahmen.Top + Rahmen.Height * 0.05)
                Oberflaeche.DrawString("Kosten pro Liter", SchriftartTitel, PinselSchrift, Rahmen.Left + AbstandLinks, Rahmen.Top + Rahmen.Height * 0.5)
        End Select

        'obere Linie Kraftstoffverbr.:
        Oberflaeche.DrawLine(schwarzerStift, Rahmen.Left + AbstandLinks, Rahmen.Top + Rahmen.Height * 0.45F, Rahmen.Left + Rahmen.Width - AbstandRechts, Rahmen.Top + Rahmen.Height * 0.45F)
        'untere Linie Kosten/Liter:
        Oberflaeche.DrawLine(schwarzerStift, Rahmen.Left + AbstandLinks, Rahmen.Top + Rahmen.Height * 0.9F, Rahmen.Left + Rahmen.Width - AbstandRechts, Rahmen.Top + Rahmen.Height * 0.9F)
        'linke Linie Kraftstoffverbr.:
        Oberflaeche.DrawLine(schwarzerStift, Rahmen.Left + AbstandLinks, Rahmen.Top + Rahmen.Height * 0.45F, Rahmen.Left + AbstandLinks, Rahmen.Top + Rahmen.Height * 0.15F)
        'linke Linie Kosten/Liter:
        Oberflaeche.DrawLine(schwarzerStift, Rahmen.Left + AbstandLinks, Rahmen.Top + Rahmen.Height * 0.9F, Rahmen.Left + AbstandLinks, Rahmen.Top + Rahmen.Height * 0.6F)

        'Kraftstoffverbrauch auf Balken aufteilen:
        If Not IsNothing(KraftstVerbrauch) Then
            ' With at most ten entries the grid is fixed at 21 slots, the same as for ten entries.
            ' Beyond that, n entries need 2n+1 slots; for example, 15 entries (UBound 14) divide
            ' the usable width by 31.
            If UBound(KraftstVerbrauch) <= 9 Then
                BreiteSaeule = (Rahmen.Width - AbstandRechts - AbstandLinks) / 21
            Else
                BreiteSaeule = (Rahmen.Width - AbstandRechts - AbstandLinks) / (2 * (UBound(KraftstVerbrauch) + 1) + 1)
            End If
            'Parameter des Kraftstoffverbrauchs und evt. Anpassung der Skalierung:
            Call Kraftstoffverbrauch(KraftstVerbrauch, Kfz_Kosten, Kfz_KostenMittel, Kfz_VerbrauchMittel, Einstellung_Hoechstwert, Kfz_VerbrauchMin, StartDatumGraf, EndDatumGraf)
            ' The maximum checked here and the averages used further down keep their initial 0
            ' unless the Kraftstoffverbrauch call above fills them. The maximum is rounded up to a
            ' scale of 5, 10, 15 or 20.
            If Einstellung_Hoechstwert > 0 And Einstellung_Hoechstwert <= 5 Then
                Skala_Hoechstwert = 5
                'Skalenstriche und Beschriftung:
                For X = 1 To 5
                    ' The lower chart has its baseline at 45% of the height and is DiagrammHoehe (25%)
                    ' tall. With a height of 1000 the scale-5 ticks sit at 400, 350 … 200 from the top.
                    PosY = Rahmen.Top + (Rahmen.Height * 0.45 - DiagrammHoehe / 5 * X)
                    ' Each tick is a short stroke, 1% of the width long, drawn rightwards from the
                    ' axis.
                    Oberflaeche.DrawLine(schwarzerStift, Rahmen.Left + AbstandLinks, PosY, Rahmen.Left + AbstandLinks + Rahmen.Width * 0.01F, PosY)
                    ' The label is shifted left by the width of a one-character placeholder and
                    ' raised by half a text height, so it sits centred on the tick to the left of
                    ' the axis. X is converted to text implicitly.
                    Oberflaeche.DrawString(X, Schriftart, PinselSchrift, Rahmen.Left + AbstandLinks - Oberflaeche.MeasureString("X", Schriftart).Width, PosY - Oberflaeche.MeasureString("X", Schriftart).Height / 2)
                Next X
            ElseIf Einstellung_Hoechstwert > 5 And Einstellung_Hoechstwert <= 10 Then
                Skala_Hoechstwert = 10
                For X = 1 To 4
                    ' Ticks every 2.5. For a 1000-high area, X = 1 gives 450 - 250/10*2.5 = 387.5
                    ' from the top.
                    PosY = Rahmen.Top + (Rahmen.Height * 0.45 - DiagrammHoehe / 10 * (X * 2.5))
                    Oberflaeche.DrawLine(schwarzerStift, Rahmen.Left + AbstandLinks, PosY, Rahmen.Left + AbstandLinks + Rahmen.Width * 0.01F, PosY)
                    ' The "X.X" placeholder leaves room for labels such as 7.5.
                    Oberflaeche.DrawString(X * 2.5, Schriftart, PinselSchrift, Rahmen.Left + AbstandLinks - Oberflaeche.MeasureString("X.X", Schriftart).Width, PosY - Oberflaeche.MeasureString("X", Schriftart).Height / 2)
                Next X
            ElseIf Einstellung_Hoechstwert > 10 And Einstellung_Hoechstwert <= 15 Then
                Skala_Hoechstwert = 15
                For X = 1 To 3
                    ' Three ticks, at 5, 10 and 15.
                    PosY = Rahmen.Top + (Rahmen.Height * 0.45 - DiagrammHoehe / 15 * (X * 5))
                    Oberflaeche.DrawLine(schwarzerStift, Rahmen.Left + AbstandLinks, PosY, Rahmen.Left + AbstandLinks + Rahmen.Width * 0.01F, PosY)
                    Oberflaeche.DrawString(X * 5, Schriftart, PinselSchrift, Rahmen.Left + AbstandLinks - Oberflaeche.MeasureString("XX", Schriftart).Width, PosY - Oberflaeche.MeasureString("X", Schriftart).Height / 2)
                Next X
            ElseIf Einstellung_Hoechstwert > 15 And Einstellung_Hoechstwert <= 20 Then
                Skala_Hoechstwert = 20
                For X = 1 To 4
                    ' Four ticks, at 5, 10, 15 and 20. On scale 20 with height 1000, the tick at 5
                    ' sits 62.5 above the baseline.
                    PosY = Rahmen.Top + (Rahmen.Height * 0.45 - DiagrammHoehe / 20 * (X * 5))
                    Oberflaeche.DrawLine(schwarzerStift, Rahmen.Left + AbstandLinks, PosY, Rahmen.Left + AbstandLinks + Rahmen.Width * 0.01F, PosY)
                    Oberflaeche.DrawString(X * 5, Schriftart, PinselSchrift, Rahmen.Left + AbstandLinks - Oberflaeche.MeasureString("XX", Schriftart).Width, PosY - Oberflaeche.MeasureString("X", Schriftart).Height / 2)
                Next X
            Else
                ' Above 20 the tallest bar reaches exactly DiagrammHoehe and no ticks are drawn.
                ' At zero or below, the bar block that divides by this scale is skipped.
                Skala_Hoechstwert = Einstellung_Hoechstwert
            End If

            'falls die Einstellung nicht 0 ist, Säulen erstellen:
            If Einstellung_Hoechstwert > 0 Then
                ' And binds tighter than Or, so this compares year, then month, then day. It is
                ' true when the first entry's date is on or after the start date held in
                ' StartDatumGraf as year, month and day.
                If KraftstVerbrauch(0).Datum.Year > StartDatumGraf(0) _
                Or KraftstVerbrauch(0).Datum.Year = StartDatumGraf(0) And KraftstVerbrauch(0).Datum.Month > StartDatumGraf(1) _
                Or KraftstVerbrauch(0).Datum.Year = StartDatumGraf(0) And KraftstVerbrauch(0).Datum.Month = StartDatumGraf(1) And KraftstVerbrauch(0).Datum.Day >= StartDatumGraf(2) Then
                    ' The first entry is in range. It gets no bar of its own, since consumption
                    ' needs a previous reading, but its slot is kept, so the bar of entry 1 starts
                    ' at column 3.
                    StartBalken = 0
                    PosX = Rahmen.Left + AbstandLinks + 3 * BreiteSaeule
                Else
                    ' The first entry lies before the range and serves only as the previous
                    ' reading for entry 1, whose bar starts at column 1.
                    StartBalken = 1
                    PosX = Rahmen.Left + AbstandLinks + BreiteSaeule
                End If
                'Balken aufzeichnen:
                PinselBalken.Color = GrafikOptionen.Farbe_Saeule_KraftstVerbr
                ' Bars need at least two entries, because each bar is computed from an entry and
                ' the one before it.
                If UBound(KraftstVerbrauch) > 0 Then
                    For X = StartBalken To UBound(KraftstVerbrauch)
                        ' Entry 0 never gets a bar and does not advance PosX; its slot is already
                        ' counted in the starting position.
                        If X > 0 Then
                            ' Skips entries with a missing reading, no litres, or an odometer that
                            ' did not increase. This also keeps the divisions below from dividing
                            ' by zero.
                            If KraftstVerbrauch(X).KmStand > 0 And KraftstVerbrauch(X).Liter > 0 And KraftstVerbrauch(X - 1).KmStand > 0 And KraftstVerbrauch(X).KmStand > KraftstVerbrauch(X - 1).KmStand Then
                                'Skalierung überprüfen (Verbrauch=Höhe der Balken)(Skala 1 = Liter/100km, Skala 2 = km/Liter)
                                If Optionen.EinheitVerbrauch = "l/100km" Then
                                    ' For example, 45 litres between readings 12000 and 12600 give
                                    ' 45/600*100 = 7.5 l/100km. Any other unit setting gives km
                                    ' per litre, here 600/45 = 13.33.
                                    H = KraftstVerbrauch(X).Liter / (KraftstVerbrauch(X).KmStand - KraftstVerbrauch(X - 1).KmStand) * 100
                                Else
                                    H = (KraftstVerbrauch(X).KmStand - KraftstVerbrauch(X - 1).KmStand) / KraftstVerbrauch(X).Liter
                                End If
                                'Balken mit Rand aufzeichnen:
                                Oberflaeche.FillRectangle(PinselBalken, PosX, Rahmen.Top + Rahmen.Height * 0.45F - H / Skala_Hoechstwert * DiagrammHoehe, BreiteSaeule, H / Skala_Hoechstwert * DiagrammHoehe)
                                ' Bar height is H as a share of the scale times DiagrammHoehe; for
                                ' example, 7.5 on scale 10 with height 250 gives 187.5, rising
                                ' from the 45% baseline. The outline repeats the fill's geometry.
                                Oberflaeche.DrawRectangle(schwarzerStift, PosX, Rahmen.Top + Rahmen.Height * 0.45F - H / Skala_Hoechstwert * DiagrammHoehe, BreiteSaeule, H / Skala_Hoechstwert * DiagrammHoehe)
                                'Werte anzeigen, falls's passt:
                                If GrafikOptionen.Check_WerteAnzeigen_Kraftst And Oberflaeche.MeasureString("XX.XX", Schriftart).Width <= 2 * BreiteSaeule Then
                                    ' The value is placed one text height above the bar's top,
                                    ' left-aligned with the bar, and only when a "XX.XX" label
                                    ' fits within two slots.
                                    Oberflaeche.DrawString(Format(H, "0.00"), Schriftart, PinselSchrift, PosX, Rahmen.Top + Rahmen.Height * 0.45 - H / Skala_Hoechstwert * DiagrammHoehe - Oberflaeche.MeasureString("X", Schriftart).Height)
                                End If
                            End If
                            ' PosX advances even for skipped entries, so every entry after the
                            ' first keeps its own column above its date and cost dot.
                            PosX = PosX + 2 * BreiteSaeule
                        End If
                    Next X
                End If

                'Durchschnittswerte aufzeichnen:
                If GrafikOptionen.Check_WerteAnzeigen_Kraftst And Oberflaeche.MeasureString("XX.XX", Schriftart).Width > 2 * BreiteSaeule Then
                    ' Reached only when values are wanted but too wide for the columns. The
                    ' average text then replaces the per-bar labels, drawn on a white box that
                    ' blanks the bars beneath it.
                    PinselBalken.Color = Color.White
                    'Durchschnittsverbrauch:
                    Oberflaeche.FillRectangle(PinselBalken, Rahmen.Left + Rahmen.Width * 0.62F, Rahmen.Top + Rahmen.Height * 0.43F - Kfz_VerbrauchMittel / Skala_Hoechstwert * DiagrammHoehe - Oberflaeche.MeasureString("X", Schriftart).Height * 0.75F, Oberflaeche.MeasureString("Mittelwert: XX.XX l / 100 km", Schriftart).Width, Oberflaeche.MeasureString("X", Schriftart).Height * 1.5F)
                    ' The label is placed at 62% of the width, at the average's height on the
                    ' current scale raised by 2% of the page height, so it floats just above that
                    ' level.
                    Select Case Optionen.Sprache
                        Case "Deutsch"
                            Oberflaeche.DrawString("Mittelwert: " & Format(Kfz_VerbrauchMittel, "0.00") & " " & Optionen.EinheitVerbrauch, Schriftart, PinselSchrift, Rahmen.Left + Rahmen.Width * 0.62, Rahmen.Top + Rahmen.Height * 0.43 - Kfz_VerbrauchMittel / Skala_Hoechstwert * DiagrammHoehe - Oberflaeche.MeasureString("X", Schriftart).Height / 2)
                        Case "English"
                            Oberflaeche.DrawString("Average: " & Format(Kfz_VerbrauchMittel, "0.00") & " " & Optionen.EinheitVerbrauch, Schriftart, PinselSchrift, Rahmen.Left + Rahmen.Width * 0.62, Rahmen.Top + Rahmen.Height * 0.43 - Kfz_VerbrauchMittel / Skala_Hoechstwert * DiagrammHoehe - Oberflaeche.MeasureString("X", Schriftart).Height / 2)
                        Case Else
                            Oberflaeche.DrawString("Mittelwert: " & Format(Kfz_VerbrauchMittel, "0.00") & " " & Optionen.EinheitVerbrauch, Schriftart, PinselSchrift, Rahmen.Left + Rahmen.Width * 0.62, Rahmen.Top + Rahmen.Height * 0.43 - Kfz_VerbrauchMittel / Skala_Hoechstwert * DiagrammHoehe - Oberflaeche.MeasureString("X", Schriftart).Height / 2)
                    End Select
                End If
            End If
            'über 'KraftstVerbrauch(X).Kosten>-1' wird überprüft, ob die Kosten nicht leer sind
            '(Wenn eine Kraftstoffrechnung in die Datenbank übertragen wird, ist noch nicht bekannt, welche Kosten anfallen und es wird der Wert '-1' übertragen)

            '-----------------------------------------------------------------------
            'Kosten pro Liter -----------------------------------------------------
            '-----------------------------------------------------------------------
            'höchste Kosten pro Liter ermitteln:
            Einstellung_Hoechstwert = 0
            ' Scans every entry, regardless of StartBalken, for the highest cost per litre. An
            ' unknown cost of -1 gives a negative ratio and never raises the maximum.
            For X = 0 To UBound(KraftstVerbrauch)
                If KraftstVerbrauch(X).Liter > 0 Then
                    If KraftstVerbrauch(X).Kosten / KraftstVerbrauch(X).Liter > Einstellung_Hoechstwert Then
                        Einstellung_Hoechstwert = KraftstVerbrauch(X).Kosten / KraftstVerbrauch(X).Liter
                    End If
                End If
            Next X
            ' Converts to the display currency by dividing by its factor. Every plotted value
            ' below gets the same division, so points and scale agree.
            Einstellung_Hoechstwert = Einstellung_Hoechstwert / Optionen.StdWaehrung.Faktor
            'Skalierung überprüfen:
            If Einstellung_Hoechstwert > 0 And Einstellung_Hoechstwert <= 1 Then
                ' Scale 1 with four ticks in steps of 0.25. For height 1000, X = 2 gives 900 -
                ' 250*0.5 = 775 from the top.
                Skala_Hoechstwert = 1
                For X = 1 To 4
                    PosY = Rahmen.Top + Rahmen.Height * 0.9 - DiagrammHoehe / 1 * X * 0.25
                    Oberflaeche.DrawLine(schwarzerStift, Rahmen.Left + AbstandLinks, PosY, Rahmen.Left + AbstandLinks + Rahmen.Width * 0.01F, PosY)
                    Oberflaeche.DrawString(X * 0.25, Schriftart, PinselSchrift, Rahmen.Left + AbstandLinks - (Oberflaeche.MeasureString("X.XX", Schriftart).Width), PosY - Oberflaeche.MeasureString("X", Schriftart).Height / 2)
                Next X
            ElseIf Einstellung_Hoechstwert > 1 And Einstellung_Hoechstwert <= 2 Then
                ' Scale 2 with ticks in steps of 0.5.
                Skala_Hoechstwert = 2
                For X = 1 To 4
                    PosY = Rahmen.Top + Rahmen.Height * 0.9 - DiagrammHoehe / 2 * (X * 0.5)
                    Oberflaeche.DrawLine(schwarzerStift, Rahmen.Left + AbstandLinks, PosY, Rahmen.Left + AbstandLinks + Rahmen.Width * 0.01F, PosY)
                    Oberflaeche.DrawString(X * 0.5, Schriftart, PinselSchrift, Rahmen.Left + AbstandLinks - (Oberflaeche.MeasureString("X.X", Schriftart).Width), PosY - Oberflaeche.MeasureString("X", Schriftart).Height / 2)
                Next X
            ElseIf Einstellung_Hoechstwert > 2 And Einstellung_Hoechstwert <= 3 Then
                ' Scale 3 with ticks at 1, 2 and 3.
                Skala_Hoechstwert = 3
                For X = 1 To 3
                    PosY = Rahmen.Top + Rahmen.Height * 0.9 - DiagrammHoehe / 3 * X
                    Oberflaeche.DrawLine(schwarzerStift, Rahmen.Left + AbstandLinks, PosY, Rahmen.Left + AbstandLinks + Rahmen.Width * 0.01F, PosY)
                    Oberflaeche.DrawString(X, Schriftart, PinselSchrift, Rahmen.Left + AbstandLinks - (Oberflaeche.MeasureString("X", Schriftart).Width), PosY - Oberflaeche.MeasureString("X", Schriftart).Height / 2)
                Next X
            Else
                ' Above 3 the highest point reaches the full chart height and no ticks are drawn.
                ' At zero or below, the whole cost section is skipped.
                Skala_Hoechstwert = Einstellung_Hoechstwert
            End If
            '--------------------------------------------------------------------------------------------------
            'Durchschnittswert Kosten pro Liter:---------------------------------------------------------------
            If Einstellung_Hoechstwert > 0 Then

                    'Werte eintragen: -------------------------------------------------------------------------------
                    roterStift.Color = GrafikOptionen.Farbe_Linie_KraftstKosten
                    ' Dots are filled with the line colour and outlined with the same colour
                    ' through roterStift.
                    PinselBalken.Color = GrafikOptionen.Farbe_Linie_KraftstKosten
                    ' Column centres start 1.5 slots from the left margin, the middle of the first
                    ' bar slot. With StartBalken 0, entry 0 sits at 1.5 and entry 1 at 3.5, the
                    ' centre of its bar that starts at 3. StartBalken keeps its value from the bar
                    ' section, or 0 when that section was skipped.
                    PosX = Rahmen.Left + AbstandLinks + BreiteSaeule * 1.5
                    For X = StartBalken To UBound(KraftstVerbrauch)
                        ' Dots are drawn only for entries with litres and a known cost; -1 marks a
                        ' cost that is not yet known.
                        If KraftstVerbrauch(X).Liter > 0 And KraftstVerbrauch(X).Kosten > -1 Then
                            'Kraftstoffkosten/Liter:---------
                            KostenLiter = KraftstVerbrauch(X).Kosten / KraftstVerbrauch(X).Liter
                            ' For example, 65.00 for 40 litres is 1.625 per litre, which is then
                            ' divided by the currency factor.
                            KostenLiter = KostenLiter / Optionen.StdWaehrung.Faktor
                            ' A circle of diameter BreiteLiniensymbol, centred on the column
                            ' centre at the value's height above the 90% baseline.
                            Oberflaeche.FillEllipse(PinselBalken, PosX - BreiteLiniensymbol / 2, Rahmen.Top + Rahmen.Height * 0.9F - KostenLiter / Skala_Hoechstwert * DiagrammHoehe - BreiteLiniensymbol / 2, BreiteLiniensymbol, BreiteLiniensymbol)
                            Oberflaeche.DrawEllipse(roterStift, PosX - BreiteLiniensymbol / 2, Rahmen.Top + Rahmen.Height * 0.9F - KostenLiter / Skala_Hoechstwert * DiagrammHoehe - BreiteLiniensymbol / 2, BreiteLiniensymbol, BreiteLiniensymbol)
                            If GrafikOptionen.Check_WerteAnzeigen_Kraftst And Oberflaeche.MeasureString("X.XX", Schriftart).Width <= 2 * BreiteSaeule Then
                                ' Centred horizontally on the dot by half the placeholder width,
                                ' and lifted one text height plus 2 units above the dot's centre.
                                Oberflaeche.DrawString(Format(KostenLiter, "0.00"), Schriftart, PinselSchrift, PosX - Oberflaeche.MeasureString("X.XX", Schriftart).Width / 2, Rahmen.Top + Rahmen.Height * 0.9 - KostenLiter / Skala_Hoechstwert * DiagrammHoehe - Oberflaeche.MeasureString("X", Schriftart).Height - 2)
                            End If
                        End If
                        ' The dd.mm. date is drawn for every entry from StartBalken on, with or
                        ' without a cost, just below the baseline at 91%, if it fits within two
                        ' slots.
                        If Oberflaeche.MeasureString("XX.XX.", Schriftart).Width <= 2 * BreiteSaeule Then
                            Oberflaeche.DrawString(Format(KraftstVerbrauch(X).Datum.Day, "00") & "." & Format(KraftstVerbrauch(X).Datum.Month, "00") & ".", Schriftart, PinselSchrift, PosX - BreiteSaeule / 2, Rahmen.Top + Rahmen.Height * 0.91)
                        End If
                        ' Advances once per entry, keeping each dot in its bar's column.
                        PosX = PosX + 2 * BreiteSaeule
                    Next X
                    'Linie zwischen den Liniensymbolen aufzeichnen:--------------------
                    PosX = Rahmen.Left + AbstandLinks + BreiteSaeule * 1.5
                    ' A segment needs at least two entries from StartBalken on.
                    If StartBalken = 0 And UBound(KraftstVerbrauch) > 0 Or StartBalken = 1 And UBound(KraftstVerbrauch) > 1 Then
                        ' PosX restarts at the centre of entry StartBalken, the left end of the
                        ' first segment.
                        For X = StartBalken + 1 To UBound(KraftstVerbrauch)
                            ' A segment joins entry X-1 to entry X, going two columns to the
                            ' right. Both entries need litres and a known cost, as on screen.
                            If KraftstVerbrauch(X).Liter > 0 And KraftstVerbrauch(X - 1).Liter > 0 And KraftstVerbrauch(X).Kosten > -1 And KraftstVerbrauch(X - 1).Kosten > -1 Then
                                ' Both ends use Kosten / (Liter * Faktor), the same value as the
                                ' dots, so the segments meet the dot centres.
                                Oberflaeche.DrawLine(roterStift, PosX, Rahmen.Top + Rahmen.Height * 0.9F - (KraftstVerbrauch(X - 1).Kosten / (KraftstVerbrauch(X - 1).Liter * Optionen.StdWaehrung.Faktor)) / Skala_Hoechstwert * DiagrammHoehe, PosX + 2 * BreiteSaeule, Rahmen.Top + Rahmen.Height * 0.9F - KraftstVerbrauch(X).Kosten / (KraftstVerbrauch(X).Liter * Optionen.StdWaehrung.Faktor) / Skala_Hoechstwert * DiagrammHoehe)
                            End If
                            ' Advances even when a segment is skipped, so later segments stay
                            ' aligned with their dots.
                            PosX = PosX + 2 * BreiteSaeule
                        Next X
                    End If

                    'Linie und Durchschnitt Kosten
                    If Kfz_KostenMittel > -1 Then
                        ' -1 means no known average cost. Otherwise a dashed line in the average
                        ' colour spans the chart, inset by 5% of the width on each side.
                        roterStift.Color = GrafikOptionen.Farbe_Linie_Mittelwert
                        ' Changes the shared pen for the rest of the method; nothing solid is
                        ' drawn with it afterwards.
                        roterStift.DashStyle = Drawing2D.DashStyle.Dash
                        Oberflaeche.DrawLine(roterStift, Rahmen.Left + AbstandLinks + Rahmen.Width * 0.05F, Rahmen.Top + Rahmen.Height * 0.9F - Kfz_KostenMittel / Skala_Hoechstwert * DiagrammHoehe, Rahmen.Left + Rahmen.Width - AbstandRechts - Rahmen.Width * 0.05F, Rahmen.Top + Rahmen.Height * 0.9F - Kfz_KostenMittel / Skala_Hoechstwert * DiagrammHoehe)
                        PinselBalken.Color = Color.White
                        ' A white box just below the dashed line, offset by 0.3 of a text height,
                        ' keeps the label readable over dots and segments.
                        Oberflaeche.FillRectangle(PinselBalken, Rahmen.Left + Rahmen.Width * 0.62F, Rahmen.Top + Rahmen.Height * 0.9F - Kfz_KostenMittel / Skala_Hoechstwert * DiagrammHoehe + Oberflaeche.MeasureString("X", Schriftart).Height * 0.3F, Oberflaeche.MeasureString("Mittelwert: X.XX XXX/l", Schriftart).Width, Oberflaeche.MeasureString("X", Schriftart).Height)
                        Select Case Optionen.Sprache
                            Case "Deutsch"
                                Oberflaeche.DrawString("Mittelwert: " & Format(Kfz_KostenMittel, "0.00") & " " & Optionen.StdWaehrung.Name & " / l", Schriftart, PinselSchrift, Rahmen.Left + Rahmen.Width * 0.62, Rahmen.Top + Rahmen.Height * 0.9 - Kfz_KostenMittel / Skala_Hoechstwert * DiagrammHoehe + Oberflaeche.MeasureString("X", Schriftart).Height * 0.3)
                            Case "English"
                                Oberflaeche.DrawString("Average: " & Format(Kfz_KostenMittel, "0.00") & " " & Optionen.StdWaehrung.Name & " / l", Schriftart, PinselSchrift, Rahmen.Left + Rahmen.Width * 0.62, Rahmen.Top + Rahmen.Height * 0.9 - Kfz_KostenMittel / Skala_Hoechstwert * DiagrammHoehe + Oberflaeche.MeasureString("X", Schriftart).Height * 0.3)
                            Case Else
                                Oberflaeche.DrawString("Mittelwert: " & Format(Kfz_KostenMittel, "0.00") & " " & Optionen.StdWaehrung.Name & " / l", Schriftart, PinselSchrift, Rahmen.Left + Rahmen.Width * 0.62, Rahmen.Top + Rahmen.Height * 0.9 - Kfz_KostenMittel / Skala_Hoechstwert * DiagrammHoehe + Oberflaeche.MeasureString("X", Schriftart).Height * 0.3)
                        End Select
                    End If
                End If
        End If
        'Zeichenmittel freigeben
        schwarzerStift.Dispose() : roterStift.Dispose()
        ' Releases every pen, font and brush created here. The Graphics object comes from the
        ' print event and is not disposed here.
        SchriftartTitel.Dispose() : Schriftart.Dispose() : SchriftartFett.Dispose() : PinselSchrift.Dispose() : PinselBalken.Dispose()
    End Sub
End Class
