' Draws the overall cost summary into the picGrafik picture box, as a pie chart or a column chart
' depending on GrafikOptionen.Saeulendiagramm. Every repaint of the form runs OnPaint, then
' Zeichne_Diagramm. That calls Zeichne_Kraftst when mnuKraftstVerbr is checked and Zeichne_Gesamt
' otherwise. Zeichne_Gesamt reads the four sums of KostenUebersicht and divides each by the
' standard currency's Faktor. It draws them in one fixed index order shared by the colour array
' and the label arrays Kostenarten_De and Kostenarten_Eng, all in a 135 by 100 logical coordinate
' space.
Partial Public Class frmAuswertung
    Inherits System.Windows.Forms.Form

    Private intZustand As Integer

#Region "Diagramm / Grafik"

    Private Sub Zeichne_Gesamt()

        'Diagramm für die Gesamtübersicht
        ' Konstanten die zur Berechnung der Grafik gebraucht werden
        Dim Farben(3) As Color
        Dim Summe As Single = 0
        Dim SummeGes() As Single = New Single(3) {}

        Dim maxSumme As Single = 0
        Dim Textstring As String
        Dim Winkel As Single = 0
        Dim Winkel2 As Single
        Dim MyPointPosX As Single
        Dim MyPointPosY As Single
        Dim SaeulenBreite As Single = 17
        Dim Stiftfarbe As New Pen(Color.Black, 0.1)
        Dim Stiftfarbe2 As New Pen(Color.Red, 0.5)
        Dim Schriftart As New Font("Microsoft Sans Serif", 2, FontStyle.Bold)
        Dim Schriftart2 As New Font("Microsoft Sans Serif", 2)
        Dim SchriftFarbeB As SolidBrush = New SolidBrush(Color.Black)
        Dim SaeulenFarbeB As SolidBrush = New SolidBrush(Color.Gray)
        Dim g As Graphics

        'Daten Löschen
        picGrafik.BackColor = GrafikOptionen.Farbe_Hintergrund_Gesamt
        ' Setting the background colour and forcing a synchronous repaint wipes whatever chart was
        ' drawn on the picture box before.
        picGrafik.Refresh()

        g = picGrafik.CreateGraphics()
        ' From here on every coordinate and size is in logical units, so the picture box is always
        ' treated as 135 wide and 100 high whatever its pixel size.
        g.ScaleTransform(picGrafik.Width / 135, picGrafik.Height / 100)

        ' Any language other than "English" falls back to the German text, and the legend labels
        ' below follow the same rule.
        Select Case Optionen.Sprache
            Case "Deutsch"
                g.DrawString("Übersicht aller Ausgaben", Schriftart, SchriftFarbeB, 10, 5)
            Case "English"
                g.DrawString("Overview of all costs", Schriftart, SchriftFarbeB, 10, 5)
            Case Else
                g.DrawString("Übersicht aller Ausgaben", Schriftart, SchriftFarbeB, 10, 5)
        End Select


        ' If any of the four sums is -1 or lower, no chart is drawn and only the title appears.
        If KostenUebersicht.SummeTanken > -1 And KostenUebersicht.SummeService > -1 And KostenUebersicht.SummeFixKosten > -1 And KostenUebersicht.SummeSonstiges > -1 Then

            Farben(0) = GrafikOptionen.Farbe_Saeule_Tanken
            Farben(1) = GrafikOptionen.Farbe_Saeule_Service
            Farben(2) = GrafikOptionen.Farbe_Saeule_FixeKosten
            Farben(3) = GrafikOptionen.Farbe_Saeule_Sonstiges

            'Gesamte Summe
            Summe = (KostenUebersicht.SummeTanken + KostenUebersicht.SummeService + KostenUebersicht.SummeFixKosten + KostenUebersicht.SummeSonstiges) / Optionen.StdWaehrung.Faktor
            SummeGes(0) = KostenUebersicht.SummeTanken / Optionen.StdWaehrung.Faktor
            SummeGes(1) = KostenUebersicht.SummeService / Optionen.StdWaehrung.Faktor
            SummeGes(2) = KostenUebersicht.SummeFixKosten / Optionen.StdWaehrung.Faktor
            SummeGes(3) = KostenUebersicht.SummeSonstiges / Optionen.StdWaehrung.Faktor

            'Finde Maximale Summe
            maxSumme = SummeGes(0)
            For i As Integer = 0 To 3
                If maxSumme < SummeGes(i) Then
                    maxSumme = SummeGes(i)
                End If
            Next i


            'Kreissegmente erstellen 
            ' Wenn noch kein Kostenurp gesetzt wurde oder alle Kosten null sind kein Diagramm anzeigen
            If GrafikOptionen.Saeulendiagramm = False Then
                ' With all sums at zero no pie is drawn, which also keeps the percentage divisions
                ' by Summe below from running on a zero total.
                If maxSumme > 0 Then

                    For i As Integer = 0 To 3

                        ' Bereich aufschraffieren und einrahmen
                        SaeulenFarbeB.Color = Farben(i)
                        ' Angles add up segment by segment. In the example, index 0 sweeps from 0
                        ' to 180 degrees (200/400 of 360) and index 1 from 180 to 270, so the four
                        ' segments close the circle.
                        Winkel2 = Winkel + (SummeGes(i) / Summe * 360)
                        ' The pie sits in a 60 by 60 square whose top-left corner is at (10, 20),
                        ' left of the legend column at x 75.
                        g.FillPie(SaeulenFarbeB, 10, 20, 60, 60, Winkel, Winkel2 - Winkel)
                        g.DrawPie(Stiftfarbe, 10, 20, 60, 60, Winkel, Winkel2 - Winkel)
                        Winkel = Winkel2

                    Next i

                    'Legende zeichnen
                    MyPointPosX = 75 ' Selbe X Koordinate für alle Legendenfelder
                    MyPointPosY = 20 'Y Koordinate für den ersten punkt

                    For i As Integer = 0 To 3

                        ' Legende Kreissegment hinzufügen
                        SaeulenFarbeB.Color = Farben(i)
                        g.FillRectangle(SaeulenFarbeB, MyPointPosX, MyPointPosY, 10, 3.5F)
                        g.DrawRectangle(Stiftfarbe, MyPointPosX, MyPointPosY, 10, 3.5F)

                        'Beschriftung Legende hinzufügen
                        Select Case Optionen.Sprache
                            Case "Deutsch"
                                g.DrawString(Kostenarten_De(i), Schriftart2, SchriftFarbeB, MyPointPosX + 12, MyPointPosY)
                            Case "English"
                                g.DrawString(Kostenarten_Eng(i), Schriftart2, SchriftFarbeB, MyPointPosX + 12, MyPointPosY)
                            Case Else
                                g.DrawString(Kostenarten_De(i), Schriftart2, SchriftFarbeB, MyPointPosX + 12, MyPointPosY)
                        End Select


                        'Beschriftung der Prozentangaben und Faktoren hinzufügen

                        If GrafikOptionen.Check_WerteAnzeigen_Gesamt Then
                            Textstring = Format((SummeGes(i)), "0.00") + " " + Optionen.StdWaehrung.Name
                            ' The amount is right-aligned so that its right edge lands at x 123
                            ' (75 + 48).
                            g.DrawString(Textstring, Schriftart2, SchriftFarbeB, MyPointPosX + 48 - g.MeasureString(Textstring, Schriftart2).Width, MyPointPosY)
                            Textstring = " (" + Format(SummeGes(i) / Summe * 100, "0") + " %)"
                            ' The percentage is right-aligned to x 133, just inside the 135-unit
                            ' width.
                            g.DrawString(Textstring, Schriftart2, SchriftFarbeB, 133 - g.MeasureString(Textstring, Schriftart2).Width, MyPointPosY)
                        Else
                            Textstring = Format(SummeGes(i) / Summe * 100, "0") + " %"
                            g.DrawString(Textstring, Schriftart2, SchriftFarbeB, MyPointPosX + 48 - g.MeasureString(Textstring, Schriftart2).Width, MyPointPosY)
                        End If

                        ' Each legend row moves down by twice the height of one text line.
                        MyPointPosY = MyPointPosY + g.MeasureString("X", Schriftart2).Height * 2

                    Next i
                End If

            Else
                ' This baseline at y 90 is drawn even when all sums are zero, so an empty column
                ' chart still shows its axis.
                g.DrawLine(Stiftfarbe, 10, 90, 125, 90)
                If maxSumme > 0 Then
                    ' The first column is centred on x 33, so its left edge is at 24.5. The step
                    ' of 23 then centres the columns at 33, 56, 79 and 102.
                    MyPointPosX = 33 - SaeulenBreite / 2
                    For i As Integer = 0 To 3
                        'Legende hinzufügen 
                        Select Case Optionen.Sprache
                            Case "Deutsch"
                                g.DrawString(Kostenarten_De(i), Schriftart2, SchriftFarbeB, MyPointPosX, 92)
                            Case "English"
                                g.DrawString(Kostenarten_Eng(i), Schriftart2, SchriftFarbeB, MyPointPosX, 92)
                            Case Else
                                g.DrawString(Kostenarten_De(i), Schriftart2, SchriftFarbeB, MyPointPosX, 92)
                        End Select

                        'Säule darstellen 
                        SaeulenFarbeB.Color = Farben(i)
                        ' The largest sum gets the full height, 75 minus the title font's line
                        ' height, measured up from the baseline at 90. In the example, the 100
                        ' column reaches half that height.
                        MyPointPosY = 90 - (SummeGes(i) / maxSumme * (85 - g.MeasureString("X", Schriftart).Height - 10))
                        g.FillRectangle(SaeulenFarbeB, MyPointPosX, MyPointPosY, SaeulenBreite, 90 - MyPointPosY)
                        g.DrawRectangle(Stiftfarbe, MyPointPosX, MyPointPosY, SaeulenBreite, 90 - MyPointPosY)

                        'Beschriftung hinzufügen 
                        If GrafikOptionen.Check_WerteAnzeigen_Gesamt Then
                            ' In the column chart, amounts are shown without the currency name,
                            ' unlike the pie legend.
                            Textstring = Format((SummeGes(i)), "0.00") + " (" + Format(SummeGes(i) / Summe * 100, "0") + " %)"
                        Else
                            Textstring = Format(SummeGes(i) / Summe * 100, "0") + " %"
                        End If

                        ' The label is placed one text line plus one unit above the top of its
                        ' column.
                        g.DrawString(Textstring, Schriftart2, SchriftFarbeB, MyPointPosX, MyPointPosY - g.MeasureString("X", Schriftart2).Height - 1)

                        MyPointPosX = MyPointPosX + 23

                    Next i
                End If

            End If

        End If


        'Zeichenmittel freigeben
        g.Dispose() : Stiftfarbe.Dispose() : Stiftfarbe2.Dispose()
        Schriftart.Dispose() : Schriftart2.Dispose() : SchriftFarbeB.Dispose() : SaeulenFarbeB.Dispose()
    End Sub
#End Region

    '**********************************************************
    'Subroutine:    'Zeichne_Diagramm'                        *
    'Aufruf durch:  'OnPaint'                                 *
    '..........................................................
    'Zeichnet die Grafik der gewählten Ansicht                *
    '**********************************************************
    Private Sub Zeichne_Diagramm()
        ' The menu check alone decides which chart is drawn, so toggling it only takes effect on
        ' the next repaint.
        If mnuKraftstVerbr.Checked = True Then
            Call Zeichne_Kraftst()
        Else
            Call Zeichne_Gesamt()
        End If
    End Sub

    ''' <summary>
    ''' The base handler runs first, then the chart is redrawn on every paint of the form.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        Zeichne_Diagramm()
    End Sub

End Class
