Imports System.Drawing.SizeF
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Runtime.Serialization.Formatters.Binary


Partial Public Class frmAuswertung
    Inherits System.Windows.Forms.Form

    Private d As Integer
    Friend WithEvents picGrafik As System.Windows.Forms.PictureBox


#Region "Code"

    Private Sub Zeichne_Kraftst()
        'Seitenränder, Flächen und Linien
        Dim stdAbstand As Single = 30 'Abstand zwischen den Ticks der Grafik (für 5 u/km)
        Const HintergrundHoehe As Single = 10
        Dim HintergrundLinks As Single = 11
        Dim KostenMittel, y, Diff As Single
        Dim ii As Integer
        Dim r As Single
        Dim p As Pen
        Dim p2 As Pen
        Dim Schrf1 As Font
        Dim Schrf2 As Font 'Für den Text auf den Koordinatenachsen
        Dim Schrb As SolidBrush
        Dim Saeulb As SolidBrush 'Zum Zeichnen der Säulen
        Dim taf As Graphics
        Dim ymax As Single
        Dim MaxWert As Single
        Dim Faktor_Abstand As Single
        Dim XPos As Single 'Startposition
        Dim YTick As Single 'Die Positionen der Ticks auf der Y-Achse
        Dim YKoord As Single
        Dim e As Integer

        p = New Pen(Color.Black, 0.1F)
        p2 = New Pen(Color.Red, 0.5)
        Schrf1 = New Font("Microsoft Sans Serif", 2, FontStyle.Bold)
        Schrf2 = New Font("Microsoft Sans Serif", 2)
        Schrb = New SolidBrush(Color.Black)
        Saeulb = New SolidBrush(Color.Gray)
        picGrafik.BackColor = GrafikOptionen.Farbe_Hintergrund_Kraftst
        ' The repaint with the new background must come first; drawing done before it would be
        ' wiped out.
        picGrafik.Refresh()
        taf = picGrafik.CreateGraphics()
        ' All coordinates below are in a fixed grid of 135 by 100 units, stretched to the picture
        ' box; a 540 by 400 box gives a factor of 4 in each direction. Pen widths and font sizes
        ' scale with it.
        taf.ScaleTransform(picGrafik.Width / 135, picGrafik.Height / 100)
        'Die Linien für die Achsen zeichnen
        taf.DrawLine(p, HintergrundLinks, 45, 130, 45) 'Die untere horizontale Linie
        taf.DrawLine(p, HintergrundLinks, 90, 130, 90)
        taf.DrawLine(p, HintergrundLinks, 45, HintergrundLinks, HintergrundHoehe)
        taf.DrawLine(p, HintergrundLinks, 90, HintergrundLinks, 55)
        '-------------------Schriftzüge auf den Achsen----------------------------------------------------------------------------------------------------------
        Select Case Optionen.Sprache
            Case "Deutsch"
                taf.DrawString("Kraftstoffverbrauch", Schrf1, Schrb, HintergrundLinks, 5)
                taf.DrawString("Kosten pro Liter", Schrf1, Schrb, HintergrundLinks, 50)
            Case "English"
                taf.DrawString("Fuel consumption", Schrf1, Schrb, HintergrundLinks, 5)
                taf.DrawString("Cost per Liter", Schrf1, Schrb, HintergrundLinks, 50)
            Case Else
                taf.DrawString("Kraftstoffverbrauch", Schrf1, Schrb, HintergrundLinks, 5)
                taf.DrawString("Kosten pro Liter", Schrf1, Schrb, HintergrundLinks, 50)
        End Select
        ' After a 270 degree turn a point (x, y) lands on screen at (y, -x). So (-30, 1) puts the
        ' unit label at x = 1, y = 30 beside the upper chart, and (-70, 1) at y = 70 beside the
        ' lower one, with text running upward. The turn must be undone before the bars are drawn.
        taf.RotateTransform(270)
        taf.DrawString(Optionen.EinheitVerbrauch, Schrf2, Schrb, -30, 1)
        taf.DrawString(Optionen.StdWaehrung.Name & " / l", Schrf2, Schrb, -70, 1)
        taf.RotateTransform(-270)

        'Die Säulen für den Kraftstoffverbrauch zeichnen
        If Not IsNothing(KraftstVerbrauch) Then
            ' Each bar and each gap take one slot, so n entries need 2n + 1 slots. Up to 10
            ' entries the width stays at 119 / 21 ≈ 5.67 so that few bars do not grow wide; 20
            ' entries give 119 / 41 ≈ 2.9.
            If UBound(KraftstVerbrauch) <= 9 Then
                Diff = (130 - HintergrundLinks) / 21 'Verfügbarer Platz auf der Y-Achse pro Säule und Lücke
            Else
                Diff = (130 - HintergrundLinks) / (2 * (UBound(KraftstVerbrauch) + 1) + 1) 'Wenn mehr Säulen als Lücken gezeichnet werden müssen, so wird ihre Breite automatisch
            End If
            'die momentanen Kraftstoffwerte ermitteln
            Kraftstoffverbrauch(KraftstVerbrauch, y, KostenMittel, r, ymax, MaxWert, StartDatumGraf, EndDatumGraf)
            'Die Skala reicht bis zum größeren der beiden Werte (in km/l liefert 2.1 den größten als Minimum)
            If MaxWert > ymax Then ymax = MaxWert
            'Die Achsenbeschriftung unter Berücksichtigung des maximalen Wertes durchführen
            'Die Ticks der Achse und die TextHoehe der Beschriftung ermitteln
            If ymax > 0 And ymax <= 5 Then 'Der Werte-Bereich auf der y-Achse geht jeweils bis 5, 10, 15 oder 20. und jedesmal
                Faktor_Abstand = 5 'teilen sich die gegebenen Abstände den Wert Faktor_Abstand auf
                For ii = 1 To 5
                    ' Example: ii = 1 gives 45 - 30 / 5 = 39.
                    YTick = 45 - stdAbstand / 5 * ii 'So soll der Einteilungs-Tick berechnet werden
                    taf.DrawLine(p, HintergrundLinks, YTick, HintergrundLinks + 1, YTick)
                    taf.DrawString(ii, Schrf2, Schrb, HintergrundLinks - taf.MeasureString("X", Schrf2).Width, YTick - taf.MeasureString("X", Schrf2).Height / 2) 'Schreibt die Zahlen neben die Ticks
                Next
            ElseIf ymax > 5 And ymax <= 10 Then
                Faktor_Abstand = 10
                For ii = 1 To 4
                    YTick = 45 - stdAbstand / 10 * (ii * 2.5)
                    taf.DrawLine(p, HintergrundLinks, YTick, HintergrundLinks + 1, YTick)
                    taf.DrawString(ii * 2.5, Schrf2, Schrb, HintergrundLinks - taf.MeasureString("X.X", Schrf2).Width, YTick - taf.MeasureString("X", Schrf2).Height / 2)
                Next
            ElseIf ymax > 10 And ymax <= 15 Then
                Faktor_Abstand = 15
                For ii = 1 To 3
                    YTick = 45 - stdAbstand / 15 * (ii * 5)
                    taf.DrawLine(p, HintergrundLinks, YTick, HintergrundLinks + 1, YTick)
                    taf.DrawString(ii * 5, Schrf2, Schrb, HintergrundLinks - taf.MeasureString("XX", Schrf2).Width, YTick - taf.MeasureString("X", Schrf2).Height / 2)
                Next
            ElseIf ymax > 15 And ymax <= 20 Then
                Faktor_Abstand = 20
                For ii = 1 To 4
                    YTick = 45 - stdAbstand / 20 * (ii * 5)
                    taf.DrawLine(p, HintergrundLinks, YTick, HintergrundLinks + 1, YTick)
                    taf.DrawString(ii * 5, Schrf2, Schrb, HintergrundLinks - taf.MeasureString("XX", Schrf2).Width, YTick - taf.MeasureString("X", Schrf2).Height / 2)
                Next
            Else
                ' Above 20 the scale is the maximum itself, so the tallest bar fills the 30 units
                ' and no ticks are drawn. At 0 or below nothing is drawn because of the check that
                ' follows.
                Faktor_Abstand = ymax
            End If
            'So werden die Säulen auf der Grafik eingetragen
            If ymax > 0 Then
                ' And binds tighter than Or, so this reads as year, month and day of the first
                ' entry on or after StartDatumGraf. If the first entry is earlier, it serves only
                ' as the km reference for the second.
                If KraftstVerbrauch(0).Datum.Year > StartDatumGraf(0) Or KraftstVerbrauch(0).Datum.Year = StartDatumGraf(0) And KraftstVerbrauch(0).Datum.Month > StartDatumGraf(1) Or KraftstVerbrauch(0).Datum.Year = StartDatumGraf(0) And KraftstVerbrauch(0).Datum.Month = StartDatumGraf(1) And KraftstVerbrauch(0).Datum.Day >= StartDatumGraf(2) Then
                    e = 0
                Else
                    e = 1
                End If 'e=0: die erste Säule beginnt oben, e=1: die erste Säule beginnt in der zweiten Zeile
                XPos = HintergrundLinks + Diff
                Saeulb.Color = GrafikOptionen.Farbe_Saeule_KraftstVerbr
                For ii = e To UBound(KraftstVerbrauch)
                    ' SaeulenWert gives -1 where there is no bar (in 2.0 for index 0, which has no
                    ' previous reading). The slot then stays empty, but XPos still advances, so the
                    ' bars stay aligned with the dates below.
                    r = SaeulenWert(KraftstVerbrauch, ii)
                    If r > -1 Then
                        'Die Säulen zeichnen
                        taf.FillRectangle(Saeulb, XPos, 45 - ((r / Faktor_Abstand) * stdAbstand), Diff, ((r / Faktor_Abstand) * stdAbstand))
                        taf.DrawRectangle(p, XPos, 45 - ((r / Faktor_Abstand) * stdAbstand), Diff, ((r / Faktor_Abstand) * stdAbstand))
                        ' Values are written only when "X.XX" fits into two slot widths,
                        ' so labels of neighbouring bars do not overlap.
                        If GrafikOptionen.Check_WerteAnzeigen_Kraftst = True And taf.MeasureString("X.XX", Schrf2).Width <= 2 * Diff Then
                            taf.DrawString(Format(r, "0.00"), Schrf2, Schrb, XPos, 45 - ((r / Faktor_Abstand) * stdAbstand) - taf.MeasureString("X", Schrf2).Height)
                        End If
                    End If
                    XPos = XPos + 2 * Diff
                Next
            End If
            'Die Axenbeschriftung für den Kostenbetrag durchführen
            'Zunächst den maximalen Wert ermitteln
            ymax = 0
            For ii = 0 To UBound(KraftstVerbrauch)
                ' Entries without litres are skipped to avoid a division by zero.
                If KraftstVerbrauch(ii).Liter > 0 Then
                    If KraftstVerbrauch(ii).Kosten / KraftstVerbrauch(ii).Liter > ymax Then
                        ymax = KraftstVerbrauch(ii).Kosten / KraftstVerbrauch(ii).Liter
                    End If
                End If
            Next
            ' The price axis shows the amount in the chosen currency, so the maximum is divided by
            ' its factor, the same as each point.
            ymax = ymax / Optionen.StdWaehrung.Faktor
            'Die Ticks der Achse und die TextHoehe der Beschriftung ermitteln
            If ymax > 0 And ymax <= 1 Then 'Der Werte-Bereich auf der y-Achse geht jeweils bis 1, 2 oder 3 und jedesmal
                Faktor_Abstand = 1 'teilen sich die gegebenen Abstände den Wert Faktor_Abstand auf
                For ii = 1 To 4
                    ' Ticks at 0.25 steps: ii = 2 gives 90 - 30 × 0.5 = 75.
                    YTick = 90 - stdAbstand / 1 * ii * 0.25 'So soll der Einteilungs-Tick berechnet werden
                    taf.DrawLine(p, HintergrundLinks, YTick, HintergrundLinks + 1, YTick)
                    taf.DrawString(ii * 0.25, Schrf2, Schrb, HintergrundLinks - taf.MeasureString("X.XX", Schrf2).Width, YTick - taf.MeasureString("X", Schrf2).Height / 2) 'Schreibt die Zahlen neben die Ticks
                Next
            ElseIf ymax > 1 And ymax <= 2 Then
                Faktor_Abstand = 2
                For ii = 1 To 4
                    YTick = 90 - stdAbstand / 2 * (ii * 0.5)
                    taf.DrawLine(p, HintergrundLinks, YTick, HintergrundLinks + 1, YTick)
                    taf.DrawString(ii * 0.5, Schrf2, Schrb, HintergrundLinks - taf.MeasureString("X.X", Schrf2).Width, YTick - taf.MeasureString("X", Schrf2).Height / 2)
                Next
            ElseIf ymax > 2 And ymax <= 3 Then
                Faktor_Abstand = 3
                For ii = 1 To 3
                    YTick = 90 - stdAbstand / 3 * ii
                    taf.DrawLine(p, HintergrundLinks, YTick, HintergrundLinks + 1, YTick)
                    taf.DrawString(ii, Schrf2, Schrb, HintergrundLinks - taf.MeasureString("X", Schrf2).Width, YTick - taf.MeasureString("X", Schrf2).Height / 2)
                Next
            Else
                Faktor_Abstand = ymax
            End If
            If ymax > 0 Then
                p2.Color = GrafikOptionen.Farbe_Linie_KraftstKosten
                Saeulb.Color = GrafikOptionen.Farbe_Linie_KraftstKosten
                ' The centre of the slot of entry e, so each point sits over its bar.
                XPos = HintergrundLinks + Diff * 1.5
                For ii = e To UBound(KraftstVerbrauch)
                    ' Entries whose cost is -1 or less get no point and no connecting line, but
                    ' their date is still written.
                    If KraftstVerbrauch(ii).Liter > 0 And KraftstVerbrauch(ii).Kosten > -1 Then
                        'YKoord berechnen
                        YKoord = KraftstVerbrauch(ii).Kosten / KraftstVerbrauch(ii).Liter
                        YKoord = YKoord / Optionen.StdWaehrung.Faktor
                        'Die Punkte zeichnen
                        taf.FillEllipse(Saeulb, CSng(XPos - 0.5), CSng(90 - ((YKoord / Faktor_Abstand) * stdAbstand) - 0.5), 1, 1)
                        taf.DrawEllipse(p2, CSng(XPos - 0.5), CSng(90 - ((YKoord / Faktor_Abstand) * stdAbstand) - 0.5), 1, 1)
                        'Den Kostenwert anschreiben
                        If GrafikOptionen.Check_WerteAnzeigen_Kraftst = True And taf.MeasureString("X.XX", Schrf2).Width <= 2 * Diff Then
                            taf.DrawString(Format(YKoord, "0.00"), Schrf2, Schrb, XPos - taf.MeasureString("X.XX", Schrf2).Width / 2, 90 - ((YKoord / Faktor_Abstand) * stdAbstand) - taf.MeasureString("X", Schrf2).Height - 2)
                        End If
                    End If
                    'Das Datum anschreiben
                    If taf.MeasureString("XX.XX.", Schrf2).Width <= (2 * Diff) Then
                        taf.DrawString(Format(KraftstVerbrauch(ii).Datum.Day, "00") & "." & Format(KraftstVerbrauch(ii).Datum.Month, "00") & ".", Schrf2, Schrb, XPos - Diff / 2, 91)
                    End If
                    XPos = XPos + 2 * Diff
                Next
                'Linie durch alle vorhandenen Werte ziehen
                XPos = HintergrundLinks + Diff * 1.5
                ' A line needs at least two entries from e onward.
                If (e = 0 And UBound(KraftstVerbrauch) > 0) Or (e = 1 And UBound(KraftstVerbrauch) > 1) Then
                    For ii = e + 1 To UBound(KraftstVerbrauch)
                        If KraftstVerbrauch(ii).Liter > 0 And KraftstVerbrauch(ii - 1).Liter > 0 And KraftstVerbrauch(ii).Kosten > -1 And KraftstVerbrauch(ii - 1).Kosten > -1 Then
                            ' Kosten / (Liter × Faktor) equals the YKoord of the points, so the
                            ' segments meet the point centres.
                            taf.DrawLine(p2, XPos, 90 - ((KraftstVerbrauch(ii - 1).Kosten / (KraftstVerbrauch(ii - 1).Liter * Optionen.StdWaehrung.Faktor)) / Faktor_Abstand) * stdAbstand, XPos + 2 * Diff, 90 - ((KraftstVerbrauch(ii).Kosten / (KraftstVerbrauch(ii).Liter * Optionen.StdWaehrung.Faktor)) / Faktor_Abstand) * stdAbstand)
                        End If
                        XPos = XPos + 2 * Diff
                    Next
                End If
                'Die durchschnittlichen Kosten einzeichnen
                If KostenMittel > -1 Then
                    ' The pen is changed only after the cost line is drawn; changing it earlier
                    ' would turn that line into dashes.
                    p2.Width = 0.1
                    p2.Color = GrafikOptionen.Farbe_Linie_Mittelwert
                    p2.DashStyle = DashStyle.Dash
                    taf.DrawLine(p2, HintergrundLinks + 1, 90 - ((KostenMittel / Faktor_Abstand) * stdAbstand), 129, 90 - ((KostenMittel / Faktor_Abstand) * stdAbstand))
                    ' A box in the background colour is painted under the label so the dashed line
                    ' does not run through the text; its width is measured from a sample string.
                    Saeulb.Color = GrafikOptionen.Farbe_Hintergrund_Kraftst
                    taf.FillRectangle(Saeulb, 90, CSng((90 - ((KostenMittel / Faktor_Abstand) * stdAbstand)) + taf.MeasureString("X", Schrf2).Height * 0.3), taf.MeasureString("Mittelwert: X.XX XXX/l", Schrf2).Width, taf.MeasureString("X", Schrf2).Height)
                    Select Case Optionen.Sprache
                        Case "Deutsch"
                            taf.DrawString("Mittelwert: " & Format(KostenMittel, "0.00") & " " & Optionen.StdWaehrung.Name & " / l", Schrf2, Schrb, 90, (90 - ((KostenMittel / Faktor_Abstand) * stdAbstand)) + taf.MeasureString("X", Schrf2).Height * 0.3)
                        Case "English"
                            taf.DrawString("Average: " & Format(KostenMittel, "0.00") & " " & Optionen.StdWaehrung.Name & " / l", Schrf2, Schrb, 90, (90 - ((KostenMittel / Faktor_Abstand) * stdAbstand)) + taf.MeasureString("X", Schrf2).Height * 0.3)
                        Case Else
                            taf.DrawString("Mittelwert: " & Format(KostenMittel, "0.00") & " " & Optionen.StdWaehrung.Name & " / l", Schrf2, Schrb, 90, (90 - ((KostenMittel / Faktor_Abstand) * stdAbstand)) + taf.MeasureString("X", Schrf2).Height * 0.3)
                    End Select
                End If
            End If
        End If
        'Zeichenmittel freigeben
        taf.Dispose() : p.Dispose() : p2.Dispose()
        Schrf1.Dispose() : Schrf2.Dispose() : Schrb.Dispose() : Saeulb.Dispose()
    End Sub

#End Region

End Class
