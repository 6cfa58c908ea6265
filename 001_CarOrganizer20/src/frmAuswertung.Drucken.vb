' Prints the cost evaluation as a multi-page print job: the first page holds a heading plus two
' framed areas filled by Drucken_Gesamt and Drucken_Kraftst, and every later page lists cost
' entries month by month between StartDatumGraf and EndDatumGraf. The PrintPage handler runs once
' per page and keeps its place between calls in the form fields PageCount, Counter, Jahr and
' Monat, which the first page seeds with the start year and month. For each month the matching
' rows of TabelleKostenGesamt are copied into a temporary table, sorted by cost type, summed in
' the standard currency and drawn with Drucken_ZeilenHoehe_Ermitteln and Drucken_Zeile until the
' page is full. HasMorePages then asks for another call, which resumes the same month at the row
' that did not fit.
Partial Public Class frmAuswertung
    Inherits System.Windows.Forms.Form

#Region "=== Vars ==="
    ''' <summary>
    ''' Zero-based number of the page being printed: 0 selects the summary page, any higher value
    ''' the cost list. It is set back to 0 when the last page is done, so the next print job starts
    ''' with the summary page again.
    ''' </summary>
    Private PageCount As Integer
    ''' <summary>
    ''' Index into the sorted rows of the current month. It survives between pages so that a month
    ''' split across pages resumes at the row that did not fit. A value of 0 means the month heading
    ''' and column header row still have to be drawn.
    ''' </summary>
    Private Counter As Integer
    ''' <summary>
    ''' Jahr and Monat form the month cursor of the cost list. The summary page sets them from
    ''' StartDatumGraf, and they advance only after a month, including its sum row, has been printed
    ''' completely.
    ''' </summary>
    Private Jahr As Integer
    Private Monat As Integer
#End Region

    ''' <summary>
    ''' Its PrintPage event drives the handler below. Paper size and margins are read from its
    ''' DefaultPageSettings, not from the page settings passed in the event arguments.
    ''' </summary>
    Friend WithEvents prtDocAusw As System.Drawing.Printing.PrintDocument


#Region "=== Print ==="
    ''' <summary>
    ''' Draws one page per call. With PageCount 0 it prints the summary areas. Otherwise it walks
    ''' the months from Jahr/Monat and prints, for each month, a heading, a column header, the rows
    ''' in the date range and a sum row. It stops when the page is full (HoeheFlag) or when the
    ''' cursor has passed the end month (Fertig). Fertig alone decides whether more pages follow.
    ''' </summary>
    Private Sub prtDocAusw_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles prtDocAusw.PrintPage

        'Variablendeklaration und Werte zuweisen ------------------------------------------------------------
        Dim Texte(3) As String ' Array für die Ausgabetexte der einzelnen Zellen der Zeile
        Dim ZeilenHoehe, ZeilenHoehe_Vorher, ColumnBegin As Single 'Hoehen für Zeilen; linker Aussenrand der Tabelle 
        Dim HoeheFlag, Fertig, ColumnFertig As Boolean 'Flags für Abbruchbedingungen
        Dim ProzReiheBreiten(3) As Single 'Array für Spaltenbreiten für Kosten_Printing
        Dim ColumnPos, ZeilenHoehePos As Single 'Position des Spaltenbeginns/der Zeilenoberkante
        Dim Eintragen As Boolean
        Dim WaehrFaktor As Single
        Dim Summe As Single
        Dim Ueberschrift As String
        ' Starts out as an empty table so the Rows.Count check after the filter step still works
        ' when TabelleKostenGesamt has no rows. In that case each month counts as finished at once
        ' and is skipped.
        Dim TabelleKostenTemp As New DataTable
        Dim ColumnTemp As New DataView(TabelleKostenTemp)

        'Rander, Fonts und Brushes
        Dim PaperSizeRahmen As New System.Drawing.Rectangle
        Dim PaperSizeGrafik As New System.Drawing.Rectangle
        Dim PaperSizeKostenGesamt, PaperSizeKraftst As New System.Drawing.Rectangle
        ' PaperSize and Margins are in hundredths of an inch, so every layout value below uses
        ' that unit.
        Dim PaperBreite As Integer = prtDocAusw.DefaultPageSettings.PaperSize.Width
        Dim PaperHoehe As Integer = prtDocAusw.DefaultPageSettings.PaperSize.Height
        Dim RandLinks As Integer = prtDocAusw.DefaultPageSettings.Margins.Left
        Dim RandRechts As Integer = prtDocAusw.DefaultPageSettings.Margins.Right
        Dim RandOben As Integer = prtDocAusw.DefaultPageSettings.Margins.Top
        Dim RandUnten As Integer = prtDocAusw.DefaultPageSettings.Margins.Bottom

        Dim FontText As New Font("Arial", 10, FontStyle.Regular)
        Dim FontTabText As New Font("Arial", 12, FontStyle.Regular)
        Dim FontTabHead As New Font("Arial", 12, FontStyle.Bold)
        Dim FontGrafText As New Font("Arial", 14, FontStyle.Regular)
        Dim FontGrafHead As New Font("Arial", 16, FontStyle.Bold)
        Dim BrushSchwarz As New System.Drawing.SolidBrush(Color.Black)
        Dim BrushGrau As New System.Drawing.SolidBrush(Color.Gray)
        Dim MyPen As New Pen(Color.Black)

        Dim PaperTausch As Integer

        ' PaperSize gives the sheet in portrait orientation, so width and height are swapped for
        ' landscape before any layout is computed.
        Dim Landscape As Boolean = prtDocAusw.DefaultPageSettings.Landscape
        If Landscape Then
            PaperTausch = PaperBreite
            PaperBreite = PaperHoehe
            PaperHoehe = PaperTausch
        End If

        ' Splits the printable width 25/45/15/15 percent across the four columns: type, remarks,
        ' amount and currency. Example: a width of 850 with margins of 100 each leaves 650, giving
        ' 162.5, 292.5, 97.5 and 97.5.
        ProzReiheBreiten(0) = (PaperBreite - RandLinks - RandRechts) * 0.25
        ProzReiheBreiten(1) = (PaperBreite - RandLinks - RandRechts) * 0.45
        ProzReiheBreiten(2) = (PaperBreite - RandLinks - RandRechts) * 0.15
        ProzReiheBreiten(3) = (PaperBreite - RandLinks - RandRechts) * 0.15

        'Einzelnen Text messen
        Dim TextGroesse As SizeF
        ' The fixed row height is the height of one "X" plus 20 %. It is used for the month
        ' heading, the column header row and the sum row. Entry rows get their height measured
        ' separately.
        TextGroesse = e.Graphics.MeasureString("X", FontTabText)
        ZeilenHoehe = TextGroesse.Height * 1.2

        ' StartDatumGraf and EndDatumGraf hold year at index 0, month at 1 and day at 2, so the
        ' heading shows day.month.year. Any language other than English falls back to the German
        ' text.
        Select Case Optionen.Sprache
            Case "Deutsch"
                Ueberschrift = "Übersicht für " & Erm_FzgName(Optionen.DefFzgID) & " (" & _
                               StartDatumGraf(2) & "." & StartDatumGraf(1) & "." & StartDatumGraf(0) & " bis " & _
                               EndDatumGraf(2) & "." & EndDatumGraf(1) & "." & EndDatumGraf(0) & ")"
            Case "English"
                Ueberschrift = "Overview for " & Erm_FzgName(Optionen.DefFzgID) & " (" & _
                               StartDatumGraf(2) & "." & StartDatumGraf(1) & "." & StartDatumGraf(0) & " to " & _
                               EndDatumGraf(2) & "." & EndDatumGraf(1) & "." & EndDatumGraf(0) & ")"
            Case Else
                Ueberschrift = "Übersicht für " & Erm_FzgName(Optionen.DefFzgID) & " (" & _
                               StartDatumGraf(2) & "." & StartDatumGraf(1) & "." & StartDatumGraf(0) & " bis " & _
                               EndDatumGraf(2) & "." & EndDatumGraf(1) & "." & EndDatumGraf(0) & ")"
        End Select


        'Ausdrucken vorbereiten -----------------------------------------------------------------------------
        'Ausdrucksbereich abstecken (Rahmen für Überschrift, Kostenart, Graf usw.)
        PaperSizeRahmen = New System.Drawing.Rectangle(RandLinks, RandOben, _
                                                              PaperBreite - RandLinks - RandRechts, _
                                                              PaperHoehe * 0.05)
        ' The heading frame is 5 % of the paper height. Below it, after a 2 % gap, the totals area
        ' takes 30 %. The fuel area fills the rest down to the bottom margin, minus 5 % kept free
        ' for the footer. Example with height 1100 and margins 100: heading 100–155, totals
        ' 177–507, fuel 529–945.
        PaperSizeKostenGesamt = New System.Drawing.Rectangle(RandLinks, PaperSizeRahmen.Bottom + PaperHoehe * 0.02, _
                                                             PaperSizeRahmen.Width, PaperHoehe * 0.3)
        PaperSizeKraftst = New System.Drawing.Rectangle(RandLinks, PaperSizeKostenGesamt.Bottom + PaperHoehe * 0.02, _
                                                             PaperSizeRahmen.Width, _
                                                             PaperHoehe - PaperSizeKostenGesamt.Bottom - PaperHoehe * 0.02 - _
                                                             RandUnten - PaperHoehe * 0.05)
        ' The cost-list area covers the space of both summary areas together. Its height is chosen
        ' so that it ends exactly where the fuel area ends (945 in the example above), so the
        ' footer position taken from PaperSizeKraftst fits both page types.
        PaperSizeGrafik = New System.Drawing.Rectangle(RandLinks, PaperSizeRahmen.Bottom + PaperHoehe * 0.02, _
                                                             PaperSizeRahmen.Width, _
                                                             PaperHoehe - RandOben - PaperSizeRahmen.Height - PaperHoehe * 0.02 - _
                                                             RandUnten - PaperHoehe * 0.05)

        'Überschrift drucken
        e.Graphics.FillRectangle(BrushGrau, PaperSizeRahmen) 'Hintergrund
        ' The heading text is centred horizontally within the printable width and vertically
        ' within the grey frame, using its measured size.
        e.Graphics.DrawRectangle(MyPen, PaperSizeRahmen) 'Rahmen
        e.Graphics.DrawString(Ueberschrift, FontGrafHead, BrushSchwarz, _
             RandLinks + ((PaperBreite - RandLinks - RandRechts) - e.Graphics.MeasureString(Ueberschrift, FontGrafHead).Width) / 2, _
             RandOben + ((PaperSizeRahmen.Height - e.Graphics.MeasureString(Ueberschrift, FontGrafHead).Height) / 2))

        ' The summary page also seeds the month cursor. Fertig stays False here, so a second page
        ' is always requested, even when there are no cost entries.
        If PageCount <= 0 Then
            e.Graphics.DrawRectangle(MyPen, PaperSizeKostenGesamt)
            Drucken_Gesamt(sender, e, PaperSizeKostenGesamt)

            e.Graphics.DrawRectangle(MyPen, PaperSizeKraftst)
            Drucken_Kraftst(sender, e, PaperSizeKraftst)

            Jahr = StartDatumGraf(0)
            Monat = StartDatumGraf(1)
        Else
            'Kostenliste drucken
            ColumnBegin = PaperSizeGrafik.Left
            ' Every cost-list page starts writing at the top of the list area, whatever month it
            ' resumes in.
            ZeilenHoehePos = PaperSizeGrafik.Top

            ' One pass of this loop handles one month. It ends when the cursor passes the end
            ' month (Fertig) or when something no longer fits on the page (HoeheFlag).
            Do
                ' The cursor is past the end once its year exceeds the end year, or the year
                ' matches and the month exceeds the end month. Only this path sets Fertig and so
                ' ends the print job.
                If (Jahr > EndDatumGraf(0)) Or (Jahr = EndDatumGraf(0) And Monat > EndDatumGraf(1)) Then
                    Fertig = True
                    Exit Do
                End If

                'Alle Kosteneinträge aus dem betreffenden Monat in eine temporäre Tabelle kopieren, die dann nach den Kostenarten sortiert wird
                If TabelleKostenGesamt.Rows.Count > 0 Then

                    'Neue temporäre Tabelle erstellen, die die Einträge des betroffenen Monats umfasst
                    TabelleKostenTemp = New DataTable
                    ColumnTemp = New DataView(TabelleKostenTemp)

                    'Spalten der temporäre Tabelle festlegen
                    TabelleKostenTemp.Columns.Add("Kostenart")
                    TabelleKostenTemp.Columns.Add("Datum")
                    TabelleKostenTemp.Columns.Add("Bemerkungen_1")
                    TabelleKostenTemp.Columns.Add("Bemerkungen_2")
                    TabelleKostenTemp.Columns.Add("Betrag")
                    TabelleKostenTemp.Columns.Add("Waehrung")

                    'Alle Kosteneinträge aus dem betreffenden Monat in die temporäre Tabelle schreiben
                    Dim rowKoTemp As DataRow
                    ' Copies the rows of the current month, reading column 1 as the date. The scan
                    ' stops at the first row dated after the month. All rows of the month are
                    ' found only if TabelleKostenGesamt is in ascending date order.
                    For i As Integer = 0 To (TabelleKostenGesamt.Rows.Count - 1)

                        If CType(TabelleKostenGesamt.Rows(i).Item(1), Date).Year = Jahr And _
                            CType(TabelleKostenGesamt.Rows(i).Item(1), Date).Month = Monat Then

                            ' Neue Zeile in der Durchsichts-Tabelle erstellen 
                            rowKoTemp = TabelleKostenTemp.NewRow

                            ' Und Eintrag in die Durchsichts-Tabelle aufnehmen 
                            rowKoTemp.Item(0) = TabelleKostenGesamt.Rows(i).Item(0) ' = Kostenart
                            rowKoTemp.Item(1) = TabelleKostenGesamt.Rows(i).Item(1) ' = Datum 
                            rowKoTemp.Item(2) = TabelleKostenGesamt.Rows(i).Item(2) ' = Bemerkungen 1
                            rowKoTemp.Item(3) = TabelleKostenGesamt.Rows(i).Item(3) ' = Bemerkungen 2
                            rowKoTemp.Item(4) = TabelleKostenGesamt.Rows(i).Item(4) ' = Betrag 
                            rowKoTemp.Item(5) = TabelleKostenGesamt.Rows(i).Item(5) ' = Waehrung

                            TabelleKostenTemp.Rows.Add(rowKoTemp)
                        End If

                        ' Durchsuchen beendet, wenn Jahr schon größer ist, oder wenn Jahr gleich, aber Monat bereits größer ist
                        If (CType(TabelleKostenGesamt.Rows(i).Item(1), Date).Year > Jahr) Or _
                           (CType(TabelleKostenGesamt.Rows(i).Item(1), Date).Year = Jahr And _
                            CType(TabelleKostenGesamt.Rows(i).Item(1), Date).Month > Monat) Then
                            Exit For
                        End If
                    Next

                    ' Die temporäre Tabelle nach den Kostenarten sortieren
                    ColumnTemp.Sort = "Kostenart"

                    'Gesamtumme für den betreffenden Monat berechnen und einfügen
                    Summe = 0
                    ' The sum uses the unsorted table, since row order does not affect it. It
                    ' applies the same day filter as the printing loop, so the total covers
                    ' exactly the rows that are printed.
                    If TabelleKostenTemp.Rows.Count > 0 Then
                        For i As Integer = 0 To (TabelleKostenTemp.Rows.Count - 1)
                            Eintragen = False
                            ' Day filter, which applies only at the ends of the range. If the
                            ' month is both the start and the end month, days from start day to
                            ' end day count. In the start month only days ≥ start day count, in
                            ' the end month only days ≤ end day, and in months between all days
                            ' count. Example: 15.3. to 10.5. takes March from the 15th, all of
                            ' April, and May up to the 10th.
                            If (Jahr = StartDatumGraf(0) And Monat = StartDatumGraf(1)) And (Jahr = EndDatumGraf(0) And Monat = EndDatumGraf(1)) Then
                                If CType(TabelleKostenTemp.Rows(i).Item(1), Date).Day >= StartDatumGraf(2) And _
                                   CType(TabelleKostenTemp.Rows(i).Item(1), Date).Day <= EndDatumGraf(2) Then _
                                    Eintragen = True
                            ElseIf (Jahr = StartDatumGraf(0) And Monat = StartDatumGraf(1)) And _
                                   (Jahr <> EndDatumGraf(0) Or Monat <> EndDatumGraf(1)) Then
                                If CType(TabelleKostenTemp.Rows(i).Item(1), Date).Day >= StartDatumGraf(2) Then _
                                    Eintragen = True
                            ElseIf (Jahr = EndDatumGraf(0) And Monat = EndDatumGraf(1)) And _
                                   (Jahr <> StartDatumGraf(0) Or Monat <> StartDatumGraf(1)) Then
                                If CType(TabelleKostenTemp.Rows(i).Item(1), Date).Day <= EndDatumGraf(2) Then _
                                    Eintragen = True
                            Else
                                Eintragen = True
                            End If

                            If Eintragen Then
                                WaehrFaktor = 0
                                ' Converts each amount into the standard currency with the
                                ' currency factor divided by the standard currency's factor.
                                ' Example: factor 0.5 against 1.0 turns 10 into 5. A currency name
                                ' not found in Waehrung leaves the factor at 0. Summe then becomes
                                ' the marker -1 and summing stops, and the sum row prints an error
                                ' word instead of a number.
                                For k As Integer = 0 To UBound(Waehrung)
                                    If Waehrung(k).Name = TabelleKostenTemp.Rows(i).Item(5) Then
                                        WaehrFaktor = Waehrung(k).Faktor / Optionen.StdWaehrung.Faktor
                                        Exit For
                                    End If
                                Next

                                If WaehrFaktor > 0 Then
                                    Summe += TabelleKostenTemp.Rows(i).Item(4) * WaehrFaktor
                                Else
                                    Summe = -1
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                End If

                'Kosten für den betreffenden Monat drucken
                If TabelleKostenTemp.Rows.Count > 0 Then

                    'Überschriften drucken
                    If Counter = 0 Then
                        ' The heading block is drawn only when the month starts (Counter 0). It
                        ' needs room for three fixed rows: month heading, column header and one
                        ' more. If that room is missing, the page ends with Counter still 0, so
                        ' the next page starts this month with its heading.
                        ColumnPos = 0
                        If ZeilenHoehePos + (3 * ZeilenHoehe) <= PaperSizeGrafik.Bottom Then
                            e.Graphics.DrawString(Format(Monat, "00") & "." & Jahr, FontTabHead, BrushSchwarz, ColumnBegin, ZeilenHoehePos)
                            ZeilenHoehePos += ZeilenHoehe

                            e.Graphics.FillRectangle(BrushGrau, PaperSizeGrafik.Left, ZeilenHoehePos, PaperSizeGrafik.Width, ZeilenHoehe) 'Hintergrund
                            ' Captions come from columns 0, 2, 3 and 4 of TabelleKostenAnzeige,
                            ' because every column after the first uses index j+1. Each caption is
                            ' centred vertically in its grey header cell.
                            For j As Integer = 0 To 3
                                e.Graphics.DrawRectangle(MyPen, PaperSizeGrafik.Left + ColumnPos, ZeilenHoehePos, ProzReiheBreiten(j), ZeilenHoehe)
                                If j = 0 Then
                                    e.Graphics.DrawString(TabelleKostenAnzeige.Columns(j).Caption, FontTabText, BrushSchwarz, _
                                                          PaperSizeGrafik.Left + ColumnPos, ZeilenHoehePos + (ZeilenHoehe / 2) - (e.Graphics.MeasureString("X", FontTabText).Height / 2))
                                Else
                                    e.Graphics.DrawString(TabelleKostenAnzeige.Columns(j + 1).Caption, FontTabText, BrushSchwarz, _
                                                          PaperSizeGrafik.Left + ColumnPos, ZeilenHoehePos + (ZeilenHoehe / 2) - (e.Graphics.MeasureString("X", FontTabText).Height / 2))
                                End If
                                ColumnPos += ProzReiheBreiten(j)
                            Next
                            ZeilenHoehePos += ZeilenHoehe
                        Else
                            HoeheFlag = True
                            ColumnFertig = False
                            Fertig = False
                            Exit Do
                        End If
                    End If

                    ' Walks the sorted view from Counter onward. Counter also advances for rows
                    ' the day filter rejects. Once it passes the last row, ColumnFertig marks the
                    ' month as ready for its sum row.
                    Do
                        If Counter > (TabelleKostenTemp.Rows.Count - 1) Then
                            ColumnFertig = True
                            Exit Do
                        End If

                        Eintragen = False
                        ' Same day filter as in the sum step, applied here to the sorted view.
                        If ((Jahr = StartDatumGraf(0) And Monat = StartDatumGraf(1)) And (Jahr = EndDatumGraf(0) And Monat = EndDatumGraf(1))) Then
                            If CType(ColumnTemp.Item(Counter)(1), Date).Day >= StartDatumGraf(2) And _
                               CType(ColumnTemp.Item(Counter)(1), Date).Day <= EndDatumGraf(2) Then _
                                Eintragen = True

                        ElseIf (Jahr = StartDatumGraf(0) And Monat = StartDatumGraf(1)) And _
                               (Jahr <> EndDatumGraf(0) Or Monat <> EndDatumGraf(1)) Then
                            If CType(ColumnTemp.Item(Counter)(1), Date).Day >= StartDatumGraf(2) Then _
                                Eintragen = True

                        ElseIf (Jahr = EndDatumGraf(0) And Monat = EndDatumGraf(1)) And _
                               (Jahr <> StartDatumGraf(0) Or Monat <> StartDatumGraf(1)) Then
                            If CType(ColumnTemp.Item(Counter)(1), Date).Day <= EndDatumGraf(2) Then _
                                Eintragen = True

                        Else : Eintragen = True
                        End If

                        If Eintragen Then

                            Texte(0) = ColumnTemp.Item(Counter)(0)

                            ' For fuel entries the two remark columns are read as distance and
                            ' volume. Example: "450" and "38" give "450 km (38 l)", "450" alone
                            ' gives "450 km", and "38" alone gives "38 l". Other cost types show
                            ' only the first remark.
                            If ColumnTemp.Item(Counter)(0) = "Tanken" Or ColumnTemp.Item(Counter)(0) = "Fuel" Then
                                If ColumnTemp.Item(Counter)(2) <> "" And ColumnTemp.Item(Counter)(3) <> "" Then
                                    Texte(1) = ColumnTemp.Item(Counter)(2) & " km (" & ColumnTemp.Item(Counter)(3) & " l)"
                                ElseIf ColumnTemp.Item(Counter)(2) <> "" And ColumnTemp.Item(Counter)(3) = "" Then
                                    Texte(1) = ColumnTemp.Item(Counter)(2) & " km"
                                ElseIf ColumnTemp.Item(Counter)(2) = "" And ColumnTemp.Item(Counter)(3) <> "" Then
                                    Texte(1) = ColumnTemp.Item(Counter)(3) & " l"
                                Else : Texte(1) = ""
                                End If
                            Else
                                If ColumnTemp.Item(Counter)(2) <> "" Then
                                    Texte(1) = ColumnTemp.Item(Counter)(2)
                                Else : Texte(1) = ""
                                End If
                            End If
                            ' The amount is shown with two decimals, for example 12.5 as "12.50",
                            ' using the current culture's decimal separator. The currency column
                            ' shows the entry's own currency, not the standard one.
                            Texte(2) = Format(CSng(ColumnTemp.Item(Counter)(4)), "0.00")
                            Texte(3) = ColumnTemp.Item(Counter)(5)

                            'Abschätzung ob Zeile noch auf die Seite passt
                            ZeilenHoehe_Vorher = Drucken_ZeilenHoehe_Ermitteln(ProzReiheBreiten, _
                                                                          Texte, FontTabText, sender, e)
                            ' The height this row needs is measured with its four texts and column
                            ' widths before it is drawn. If it does not fit, the page ends without
                            ' advancing Counter, so the next page prints this row first. That page
                            ' shows no heading block, because Counter is no longer 0.
                            If ZeilenHoehePos + ZeilenHoehe_Vorher <= PaperSizeGrafik.Bottom Then
                                Drucken_Zeile(ColumnBegin, ZeilenHoehePos, FontTabText, Texte, ProzReiheBreiten, False, sender, e)
                            Else
                                HoeheFlag = True
                                ColumnFertig = False
                                Fertig = False
                                Exit Do
                            End If
                        End If
                        Counter += 1
                    Loop
                Else
                    ColumnFertig = True
                End If

                'Gesamtpreis am Ende der Spalte drucken
                If ColumnFertig Then
                    ' A sum row appears only for months that had entries. The space it needs is
                    ' taken to be the height measured for the last entry row.
                    If TabelleKostenTemp.Rows.Count > 0 Then
                        If ZeilenHoehePos + ZeilenHoehe_Vorher <= PaperSizeGrafik.Bottom Then
                            Select Case Optionen.Sprache
                                Case "Deutsch"
                                    ' "Summe:"/"Total:" is right-aligned to the end of the remarks
                                    ' column. The amount below is right-aligned to the end of the
                                    ' amount column, and the standard currency name starts at the
                                    ' currency column.
                                    e.Graphics.DrawString("Summe:", FontTabText, BrushSchwarz, _
                                                          PaperSizeGrafik.Left + ProzReiheBreiten(0) + ProzReiheBreiten(1) - _
                                                          e.Graphics.MeasureString("Summe:", FontTabText).Width, _
                                                          ZeilenHoehePos + (ZeilenHoehe / 2) - (e.Graphics.MeasureString("X", FontTabText).Height / 2))
                                Case "English"
                                    e.Graphics.DrawString("Total:", FontTabText, BrushSchwarz, _
                                                          PaperSizeGrafik.Left + ProzReiheBreiten(0) + ProzReiheBreiten(1) - _
                                                          e.Graphics.MeasureString("Total:", FontTabText).Width, _
                                                          ZeilenHoehePos + (ZeilenHoehe / 2) - (e.Graphics.MeasureString("X", FontTabText).Height / 2))
                                Case Else
                                    e.Graphics.DrawString("Summe:", FontTabText, BrushSchwarz, _
                                                          PaperSizeGrafik.Left + ProzReiheBreiten(0) + ProzReiheBreiten(1) - _
                                                          e.Graphics.MeasureString("Summe:", FontTabText).Width, _
                                                          ZeilenHoehePos + (ZeilenHoehe / 2) - (e.Graphics.MeasureString("X", FontTabText).Height / 2))
                            End Select

                            ' -1 is the marker set when a currency could not be converted.
                            If Summe > -1 Then
                                e.Graphics.DrawString(Format(Summe, "0.00"), FontTabText, BrushSchwarz, _
                                                      PaperSizeGrafik.Left + ProzReiheBreiten(0) + ProzReiheBreiten(1) + ProzReiheBreiten(2) - _
                                                      e.Graphics.MeasureString(Format(Summe, "0.00"), FontTabText).Width, _
                                                      ZeilenHoehePos + (ZeilenHoehe / 2) - (e.Graphics.MeasureString("X", FontTabText).Height / 2))
                                e.Graphics.DrawString(Optionen.StdWaehrung.Name, FontTabText, BrushSchwarz, PaperSizeGrafik.Left + ProzReiheBreiten(0) + _
                                                              ProzReiheBreiten(1) + ProzReiheBreiten(2), _
                                                              ZeilenHoehePos + (ZeilenHoehe / 2) - (e.Graphics.MeasureString("X", FontTabText).Height / 2))
                            Else
                                Select Case Optionen.Sprache
                                    Case "Deutsch"
                                        e.Graphics.DrawString("Fehler", FontTabText, BrushSchwarz, _
                                                              PaperSizeGrafik.Left + ProzReiheBreiten(0) + ProzReiheBreiten(1) + ProzReiheBreiten(2) - _
                                                              e.Graphics.MeasureString("Fehler", FontTabText).Width, _
                                                              ZeilenHoehePos + (ZeilenHoehe / 2) - (e.Graphics.MeasureString("X", FontTabText).Height / 2))
                                    Case "English"
                                        e.Graphics.DrawString("Error", FontTabText, BrushSchwarz, _
                                                              PaperSizeGrafik.Left + ProzReiheBreiten(0) + ProzReiheBreiten(1) + ProzReiheBreiten(2) - _
                                                              e.Graphics.MeasureString("Error", FontTabText).Width, _
                                                              ZeilenHoehePos + (ZeilenHoehe / 2) - (e.Graphics.MeasureString("X", FontTabText).Height / 2))
                                    Case Else
                                        e.Graphics.DrawString("Fehler", FontTabText, BrushSchwarz, _
                                                              PaperSizeGrafik.Left + ProzReiheBreiten(0) + ProzReiheBreiten(1) + ProzReiheBreiten(2) - _
                                                              e.Graphics.MeasureString("Fehler", FontTabText).Width, _
                                                              ZeilenHoehePos + (ZeilenHoehe / 2) - (e.Graphics.MeasureString("X", FontTabText).Height / 2))
                                End Select
                            End If

                            ' After the sum row the month cursor moves on. A December rolls over
                            ' to January of the next year (12.2020 becomes 01.2021), and Counter
                            ' goes back to 0 so the next month gets its heading block.
                            ZeilenHoehePos += ZeilenHoehe

                            'Monat hochzählen
                            If Monat < 12 Then
                                Monat += 1
                            Else
                                Monat = 1
                                Jahr += 1
                            End If

                            'Zähler "Newpage" löschen, wird für Überschrift "Kosten" benötigt
                            Counter = 0
                        Else
                            ' The sum row did not fit, so the page ends while the month and
                            ' Counter stay as they are. Counter already points past the last row,
                            ' so on the next page the row loop exits at once and only the sum row
                            ' is printed there.
                            HoeheFlag = True
                        End If
                    Else
                        'Monat hochzählen
                        If Monat < 12 Then
                            ' A month without entries in the temporary table is skipped with no
                            ' output and the cursor moves to the next month.
                            Monat += 1
                        Else
                            Monat = 1
                            Jahr += 1
                        End If

                        'Zähler "Newpage" löschen, wird für Überschrift "Kosten" benötigt
                        Counter = 0
                    End If
                End If

                ' Leaves the month loop with Fertig still False, so the end of the handler
                ' requests another page.
                If HoeheFlag Then Exit Do
            Loop
        End If

        'Seitenzahl drucken
        Select Case Optionen.Sprache
            Case "Deutsch"
                ' The page number is PageCount + 1, so the summary page is "1". It sits 1.5 % of
                ' the paper height below the lower area, which ends at the same height on both
                ' page types.
                e.Graphics.DrawString("Seite " & (PageCount + 1), FontText, BrushSchwarz, _
                                      RandLinks, PaperSizeKraftst.Bottom + (PaperHoehe * 0.015))
            Case "English"
                e.Graphics.DrawString("Page " & (PageCount + 1), FontText, BrushSchwarz, _
                                      RandLinks, PaperSizeKraftst.Bottom + (PaperHoehe * 0.015))
            Case Else
                e.Graphics.DrawString("Seite " & (PageCount + 1), FontText, BrushSchwarz, _
                                      RandLinks, PaperSizeKraftst.Bottom + (PaperHoehe * 0.015))
        End Select

        'Website drucken
        e.Graphics.DrawString("www.car-organizer.example", FontText, BrushSchwarz, _
                              PaperBreite - RandRechts - e.Graphics.MeasureString("www.car-organizer.example", FontText).Width, _
                              PaperSizeKraftst.Bottom + (PaperHoehe * 0.015))

        'Nächste Seite ausdrucken
        If Fertig Then
            ' Resetting the state after the last page lets the same PrintDocument be printed again
            ' from the summary page. Jahr and Monat need no reset, because the summary page sets
            ' them anew.
            Counter = 0 'Counter auf Anfang zurückstellen für Newpage "Kosten"
            PageCount = 0 'Counter auf Anfang zurückstellen fuer Newpage "Seite"
            e.HasMorePages = False
        Else
            ' PageCount is never 0 again during this job, so every later call goes to the
            ' cost-list branch.
            PageCount += 1
            e.HasMorePages = True
        End If
        'Zeichenmittel freigeben
        FontText.Dispose() : FontTabText.Dispose() : FontTabHead.Dispose() : FontGrafText.Dispose() : FontGrafHead.Dispose()
        ' Fonts, brushes and the pen are created anew on each call and released here at the end of
        ' every page.
        BrushSchwarz.Dispose() : BrushGrau.Dispose() : MyPen.Dispose()
    End Sub
#End Region

End Class
