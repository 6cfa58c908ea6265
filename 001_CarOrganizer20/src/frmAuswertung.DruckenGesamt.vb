' Prints one page that summarizes all costs inside the rectangle Rahmen, using the Graphics object
' of a PrintPageEventArgs. It prints a headline, then the four cost sums from KostenUebersicht as
' either a pie chart with a legend and total, or a bar chart, depending on
' GrafikOptionen.Saeulendiagramm. The amounts are divided by Optionen.StdWaehrung.Faktor before
' drawing, and the colors come from GrafikOptionen. The category labels come from Kostenarten_De
' or Kostenarten_Eng, chosen by Optionen.Sprache. Every position and size is a fraction of Rahmen,
' so the layout scales with the page area, and all pens, fonts and brushes are created at the
' start and disposed at the end.
Imports System.Drawing.Printing

Partial Public Class frmAuswertung
    Inherits System.Windows.Forms.Form

    Private Sub Drucken_Gesamt(ByVal sender As Object, ByVal e As PrintPageEventArgs, ByVal Rahmen As Rectangle)

        Dim EndWinkel As Single
        Dim i As Integer
        Dim Farben() As Color
        Dim MaxSaeulenhoehe As Single = 0
        ' Holds four entries: index 0 is fuel, 1 service, 2 fixed costs and 3 other. The same
        ' index i picks the color in Farben and the label in the Kostenarten arrays, so all three
        ' must stay in this order.
        Dim Saeulenhoehe() As Single = New [Single](3) {}
        Dim Summe As Single = 0
        Dim Text As String
        Dim SaeulenBreite As Single
        Dim StartWinkel As Single = 0
        Dim X_Pos As Single
        Dim Y_Pos As Single
        Dim AbstandLinks As Single
        Dim AbstandRechts As Single

        ' These side margins of 5% each are used only by the bar chart. The pie chart and its
        ' legend use their own fixed offsets.
        AbstandLinks = Rahmen.Width * 0.05
        AbstandRechts = Rahmen.Width * 0.05

        Farben = New Color(3) {}


        Dim R_Stift As New Pen(Color.Black)
        Dim Font_Headline As New Font("Arial", 14, FontStyle.Bold)
        Dim Font_Kleiner As New Font("Arial", 12, FontStyle.Regular)
        Dim Font_Groesser As New Font("Arial", 12, FontStyle.Bold)
        Dim TextBrush_Schwarz As New SolidBrush(Color.Black)
        Dim R_Fuellung As New SolidBrush(Color.Gray)

        Dim g As Graphics = e.Graphics

        ' Any language setting other than "English" falls back to the German text, here and in the
        ' later language switches.
        Select Case Optionen.Sprache
            Case "Deutsch"
                g.DrawString("Übersicht aller Ausgaben", Font_Headline, TextBrush_Schwarz, Rahmen.Left + Rahmen.Width * 0.05, Rahmen.Top + Rahmen.Height * 0.05)
            Case "English"
                g.DrawString("Overview of all costs", Font_Headline, TextBrush_Schwarz, Rahmen.Left + Rahmen.Width * 0.05, Rahmen.Top + Rahmen.Height * 0.05)
            Case Else
                g.DrawString("Übersicht aller Ausgaben", Font_Headline, TextBrush_Schwarz, Rahmen.Left + Rahmen.Width * 0.05, Rahmen.Top + Rahmen.Height * 0.05)
        End Select

        ' The rest of the page is drawn only if every sum is greater than -1. Otherwise only the
        ' headline is printed.
        If KostenUebersicht.SummeTanken > -1 And KostenUebersicht.SummeService > -1 And KostenUebersicht.SummeFixKosten > -1 And KostenUebersicht.SummeSonstiges > -1 Then
            Farben(0) = GrafikOptionen.Farbe_Saeule_Tanken
            Farben(1) = GrafikOptionen.Farbe_Saeule_Service
            Farben(2) = GrafikOptionen.Farbe_Saeule_FixeKosten
            Farben(3) = GrafikOptionen.Farbe_Saeule_Sonstiges

            ' Example with Faktor 2 and sums 100, 50, 50 and 0: the column values become 50, 25,
            ' 25 and 0, and Summe becomes 100.
            Summe = (KostenUebersicht.SummeTanken + KostenUebersicht.SummeService + KostenUebersicht.SummeFixKosten + KostenUebersicht.SummeSonstiges) / Optionen.StdWaehrung.Faktor

            Saeulenhoehe(0) = KostenUebersicht.SummeTanken / Optionen.StdWaehrung.Faktor
            Saeulenhoehe(1) = KostenUebersicht.SummeService / Optionen.StdWaehrung.Faktor
            Saeulenhoehe(2) = KostenUebersicht.SummeFixKosten / Optionen.StdWaehrung.Faktor
            Saeulenhoehe(3) = KostenUebersicht.SummeSonstiges / Optionen.StdWaehrung.Faktor

            'Max Saeulenhoehen bestimmen
            MaxSaeulenhoehe = Saeulenhoehe(0)

            ' MaxSaeulenhoehe is the largest single category. It serves both as the guard against
            ' an empty chart and as the scale for bar heights.
            For i = 0 To 3
                If MaxSaeulenhoehe < Saeulenhoehe(i) Then
                    MaxSaeulenhoehe = Saeulenhoehe(i)
                End If
            Next

            If GrafikOptionen.Saeulendiagramm = False Then 'Anzeige als Tortendiagramm

                ' When all four values are zero, Summe is zero too and every share would divide by
                ' it, so only the headline stays on the page.
                If MaxSaeulenhoehe > 0 Then 'Nur wenn mindestens  eine Kostenart vorhanden ist wird LEGENDE angezeigt

                    For i = 0 To 3
                        R_Fuellung.Color = Farben(i)
                        ' EndWinkel accumulates the shares in degrees, so with non-negative values
                        ' the last slice ends at 360.
                        EndWinkel = StartWinkel + Saeulenhoehe(i) / Summe * 360
                        ' Each slice starts where the previous one ended (StartWinkel, in
                        ' degrees) and sweeps the difference. Width and height are both taken from
                        ' Rahmen.Height, so the pie stays round. Example with Faktor 1 and values
                        ' 50, 25, 25, 0: sweeps of 180, 90, 90 and 0 degrees.
                        g.FillPie(R_Fuellung, CSng(Rahmen.Left + Rahmen.Width * 0.05), CSng(Rahmen.Top + Rahmen.Height * 0.2), CSng(Rahmen.Height * 0.7), CSng(Rahmen.Height * 0.7), StartWinkel, EndWinkel - StartWinkel)
                        g.DrawPie(R_Stift, CSng(Rahmen.Left + Rahmen.Width * 0.05), CSng(Rahmen.Top + Rahmen.Height * 0.2), CSng(Rahmen.Height * 0.7), CSng(Rahmen.Height * 0.7), StartWinkel, EndWinkel - StartWinkel)
                        StartWinkel = EndWinkel
                    Next

                    'LEGENDAninzeigen
                    X_Pos = Rahmen.Left + Rahmen.Width * 0.46
                    ' The legend sits to the right of the pie, starting at 46% of the width and
                    ' 30% of the height.
                    Y_Pos = Rahmen.Top + Rahmen.Height * 0.3
                    For i = 0 To 3
                        R_Fuellung.Color = Farben(i)
                        g.FillRectangle(R_Fuellung, X_Pos, Y_Pos, CSng(Rahmen.Width * 0.05), CSng(Rahmen.Height * 0.03))
                        g.DrawRectangle(R_Stift, X_Pos, Y_Pos, CSng(Rahmen.Width * 0.05), CSng(Rahmen.Height * 0.03))
                        Select Case Optionen.Sprache
                            Case "Deutsch"
                                g.DrawString(Kostenarten_De(i), Font_Kleiner, TextBrush_Schwarz, X_Pos + Rahmen.Width * 0.07, Y_Pos)
                            Case "English"
                                g.DrawString(Kostenarten_Eng(i), Font_Kleiner, TextBrush_Schwarz, X_Pos + Rahmen.Width * 0.07, Y_Pos)
                            Case Else
                                g.DrawString(Kostenarten_De(i), Font_Kleiner, TextBrush_Schwarz, X_Pos + Rahmen.Width * 0.07, Y_Pos)
                        End Select

                        If GrafikOptionen.Check_WerteAnzeigen_Gesamt = True Then
                            ' The amount is right-aligned at 33% of the width by subtracting its
                            ' measured width, so the numbers line up by their right edge. The
                            ' currency name and percentage then start at 34%.
                            g.DrawString(Format(Saeulenhoehe(i), "0.00"), Font_Kleiner, TextBrush_Schwarz, X_Pos + Rahmen.Width * 0.33 - g.MeasureString(Format(Saeulenhoehe(i), "0.00"), Font_Kleiner).Width, Y_Pos)
                            g.DrawString(Optionen.StdWaehrung.Name + " (" + Format(Saeulenhoehe(i) / Summe * 100, "0") + " %)", Font_Kleiner, TextBrush_Schwarz, X_Pos + Rahmen.Width * 0.34, Y_Pos)
                        Else
                            ' The "0" format rounds percentages to whole numbers, so the rows need
                            ' not add up to 100. For example, three equal shares each show 33 %.
                            g.DrawString(Format(Saeulenhoehe(i) / Summe * 100, "0") + " %", Font_Kleiner, TextBrush_Schwarz, X_Pos + Rahmen.Width * 0.34, Y_Pos)
                        End If

                        ' Each legend row advances by two text heights.
                        Y_Pos += g.MeasureString("X", Font_Kleiner).Height * 2
                    Next

                    'Trenner und Summenbezeichnung anzeigen

                    g.DrawLine(R_Stift, X_Pos, Y_Pos, CSng(X_Pos + Rahmen.Width * 0.5), Y_Pos)
                    ' The separator is drawn at the position after the last row, and the sum row
                    ' follows one text height below it.
                    Y_Pos += g.MeasureString("X", Font_Kleiner).Height

                    Select Case Optionen.Sprache
                        Case "Deutsch"
                            g.DrawString("Summe:", Font_Groesser, TextBrush_Schwarz, X_Pos + Rahmen.Width * 0.07, Y_Pos)
                        Case "English"
                            g.DrawString("Sum:", Font_Groesser, TextBrush_Schwarz, X_Pos + Rahmen.Width * 0.07, Y_Pos)
                        Case Else
                            g.DrawString("Summe:", Font_Groesser, TextBrush_Schwarz, X_Pos + Rahmen.Width * 0.07, Y_Pos)
                    End Select
                    ' The total is already in the default currency, the same as each single amount.
                    g.DrawString(Format(Summe, "0.00"), Font_Groesser, TextBrush_Schwarz, X_Pos + Rahmen.Width * 0.33 - g.MeasureString(Format(Summe, "0.00"), Font_Groesser).Width, Y_Pos)
                    g.DrawString(Optionen.StdWaehrung.Name, Font_Groesser, TextBrush_Schwarz, X_Pos + Rahmen.Width * 0.34, Y_Pos)

                End If

            Else 'Anzeige als Säulendiagramm

                If MaxSaeulenhoehe > 0 Then 'Nur wenn mindestens  eine Kostenart vorhanden ist werden SÄULEN und LEGENDE angezeigt


                    ' Each bar is 15% of the width between the margins.
                    SaeulenBreite = (Rahmen.Width - AbstandLinks - AbstandRechts) * 0.15
                    ' The baseline for all bars lies at 90% of the height.
                    g.DrawLine(R_Stift, Rahmen.Left + AbstandLinks, CSng(Rahmen.Top + Rahmen.Height * 0.9), Rahmen.Right - AbstandRechts, CSng(Rahmen.Top + Rahmen.Height * 0.9))
                    ' Bar centers fall at 1/5, 2/5, 3/5 and 4/5 of the inner width, and X_Pos is
                    ' the left edge, half a bar width before the center. Example: with an inner
                    ' width of 500, the bar width is 75 and the first left edge is 100 - 37.5 =
                    ' 62.5 from the inner left edge.
                    X_Pos = Rahmen.Left + AbstandLinks + (Rahmen.Width - AbstandLinks - AbstandRechts) / 5 - SaeulenBreite / 2

                    For i = 0 To 3
                        Select Case Optionen.Sprache
                            Case "Deutsch"
                                ' Category names are printed just below the baseline, at 92% of
                                ' the height.
                                g.DrawString(Kostenarten_De(i), Font_Kleiner, TextBrush_Schwarz, X_Pos, Rahmen.Top + Rahmen.Height * 0.92)
                            Case "English"
                                g.DrawString(Kostenarten_Eng(i), Font_Kleiner, TextBrush_Schwarz, X_Pos, Rahmen.Top + Rahmen.Height * 0.92)
                            Case Else
                                g.DrawString(Kostenarten_De(i), Font_Kleiner, TextBrush_Schwarz, X_Pos, Rahmen.Top + Rahmen.Height * 0.92)
                        End Select


                        R_Fuellung.Color = Farben(i)
                        ' The tallest bar spans 0.75 of the height minus one headline text height,
                        ' and the others scale linearly. Example: with a height of 1000 and a
                        ' headline height of 25, the tallest bar is 725 high, and one with half
                        ' the maximum is 362.5 high.
                        Y_Pos = Rahmen.Top + Rahmen.Height * 0.9 - (Saeulenhoehe(i) / MaxSaeulenhoehe * (Rahmen.Height * 0.85 - g.MeasureString("X", Font_Headline).Height - Rahmen.Height * 0.1))
                        ' The height is measured from the bar top down to the baseline.
                        g.FillRectangle(R_Fuellung, X_Pos, Y_Pos, SaeulenBreite, CSng(Rahmen.Top + Rahmen.Height * 0.9 - Y_Pos))
                        g.DrawRectangle(R_Stift, X_Pos, Y_Pos, SaeulenBreite, CSng(Rahmen.Top + Rahmen.Height * 0.9 - Y_Pos))

                        If GrafikOptionen.Check_WerteAnzeigen_Gesamt = True Then
                            ' Unlike the pie legend, the bar label omits the currency name.
                            Text = Format(Saeulenhoehe(i), "0.00") + " (" + Format(Saeulenhoehe(i) / Summe * 100, "0") + " %)"
                        Else
                            Text = Format(Saeulenhoehe(i) / Summe * 100, "0") + " %"
                        End If

                        ' The value label sits one text line plus 1% of the height above the bar
                        ' top.
                        g.DrawString(Text, Font_Kleiner, TextBrush_Schwarz, X_Pos, Y_Pos - g.MeasureString("X", Font_Kleiner).Height - Rahmen.Height * 0.01)
                        ' Move one fifth of the inner width to the next bar center.
                        X_Pos += (Rahmen.Width - AbstandLinks - AbstandRechts) / 5
                    Next

                End If

            End If

        End If

        'Zeichenmittel freigeben
        R_Stift.Dispose() : Font_Headline.Dispose() : Font_Kleiner.Dispose() : Font_Groesser.Dispose()
        ' No branch returns early, so this cleanup runs after either chart type and also when only
        ' the headline was drawn.
        TextBrush_Schwarz.Dispose() : R_Fuellung.Dispose()
    End Sub

End Class
