''' <summary>
''' Shared helpers that work on module-level state declared outside this module (Fahrzeuge,
''' Waehrung, KostenVeraenderung, TabelleKostenGesamt, Optionen). The printing pair works together:
''' Drucken_Zeile first asks Drucken_ZeilenHoehe_Ermitteln for the height of the tallest wrapped
''' cell, draws every column with that height, and then moves the caller's Y position down by the
''' same amount, so repeated calls stack rows down a page. Both printing routines wrap text with the
''' same character-by-character loop, so they must be changed together or borders and text will
''' drift apart. The other routines look up vehicles and currencies, count whole months, keep a
''' year/month list, choose the chronological insertion row for a cost entry, split semicolon lines
''' and parse old logbook date/time text.
''' </summary>
Module mdlMisc
    ''' <summary>
    ''' Scans Fahrzeuge in order and returns the Name of the first entry whose ID matches. It
    ''' returns "" when the array is Nothing or when no ID matches.
    ''' </summary>
    Public Function Erm_FzgName(ByVal ident As Integer) As String
        Erm_FzgName = ""
        If Not IsNothing(Fahrzeuge) Then
            For i = 0 To UBound(Fahrzeuge)
                If Fahrzeuge(i).ID = ident Then
                    Erm_FzgName = Fahrzeuge(i).Name
                    Exit Function
                End If
            Next i
        End If
    End Function

    ''' <summary>
    ''' Uses the same first-match search as Erm_FzgName, but returns KmStand converted to String. It
    ''' returns "" when the array is Nothing or when no ID matches.
    ''' </summary>
    Public Function Erm_FzgKM(ByVal ident As Integer) As String
        Erm_FzgKM = ""
        If Not IsNothing(Fahrzeuge) Then
            For i = 0 To UBound(Fahrzeuge)
                If Fahrzeuge(i).ID = ident Then
                    Erm_FzgKM = Fahrzeuge(i).KmStand
                    Exit Function
                End If
            Next i
        End If
    End Function

    ''' <summary>
    ''' Returns the index of the first selected grid row, or -1 when none is selected. Only the
    ''' first Tabelle.Rows.Count grid rows are checked, so the grid must have at least that many
    ''' rows.
    ''' </summary>
    Public Function Erm_SelZeile_Grd(ByVal Grid As DataGridView, ByVal Tabelle As DataTable) As Integer
        Dim i As Integer
        Erm_SelZeile_Grd = -1
        If Tabelle.Rows.Count > 0 Then
            For i = 0 To Tabelle.Rows.Count - 1
                If Grid.Rows(i).Selected = True Then
                    Erm_SelZeile_Grd = i
                    Exit For
                End If
            Next i
        End If
    End Function

    ''' <summary>
    ''' Returns the row height in whole units. For each column it simulates the wrapping done in
    ''' Drucken_Zeile and counts the line breaks k, so that column needs (1 + k) lines of "XX"
    ''' height times 1.2. The tallest column wins, and the result is never less than one line.
    ''' Example: with a line height of 10 and one column breaking twice, the height is 10 * 3 * 1.2
    ''' = 36.
    ''' </summary>
    Public Function Drucken_ZeilenHoehe_Ermitteln(ByVal SpaltenBreite() As Single, ByVal Daten() As String, _
                                                    ByVal Font As Font, ByVal sender As Object, _
                                                    ByVal e As System.Drawing.Printing.PrintPageEventArgs) As Integer
        Dim i, j, k As Integer
        Dim n_Pos As Integer
        Dim StringTempZeile As String
        Dim ZeilenHoehe As Single

        'ermittel Zeilenhoehe
        ZeilenHoehe = e.Graphics.MeasureString("XX", Font).Height * 1.2
        For j = 0 To UBound(Daten)
            i = 1
            k = 0
            n_Pos = 0
            StringTempZeile = ""
            Do
                ' Mid is 1-based, so i = Len + 1 means every character has been consumed.
                If i = Len(Daten(j)) + 1 Then Exit Do
                ' Alle Wörter bleiben zusammen in einer Zeile (nach einem Wort ist kein automat. Umbruch)
                ' n_Pos zählt in der angefangenen Zeile, nicht im ganzen Text
                If Mid(Daten(j), i, 1) = " " Or Mid(Daten(j), i, 1) = "-" Then n_Pos = Len(StringTempZeile) + 1

                If StringTempZeile = "" Then
                    StringTempZeile = Mid(Daten(j), i, 1)
                Else : StringTempZeile = StringTempZeile + Mid(Daten(j), i, 1)
                End If

                ' The buffer has reached the column width, so one break is counted.
                If e.Graphics.MeasureString(StringTempZeile, Font).Width >= SpaltenBreite(j) Then 'zeichenkette umbrechen

                    If n_Pos > 0 Then 'zeichenkette umbrechen nach Leerzeichen bzw Bindestrich
                        ' Only the text after the last space or hyphen carries over to the next
                        ' line; the separator stays on the finished line. n_Pos is reset because
                        ' it pointed into the old buffer.
                        StringTempZeile = Mid(StringTempZeile, n_Pos + 1)
                        n_Pos = 0
                    Else : StringTempZeile = ""
                    End If
                    k = k + 1
                End If
                i = i + 1
            Loop
            ' Keeps the maximum over all columns. A column that never wraps (k = 0) cannot lower
            ' the initial one-line height.
            If e.Graphics.MeasureString("XX", Font).Height * (1 + k) * 1.2 > ZeilenHoehe Then ZeilenHoehe = e.Graphics.MeasureString("XX", Font).Height * (1 + k) * 1.2
        Next j
        Drucken_ZeilenHoehe_Ermitteln = CInt(ZeilenHoehe)
    End Function

    ''' <summary>
    ''' Each array holds year, month and day at indexes 0, 1 and 2; GetDaysInMonth is called with
    ''' index 0 as year and index 1 as month. The result counts whole calendar months: it first
    ''' counts the months inclusively, then drops a partial first month and a partial last month.
    ''' </summary>
    Public Function Erm_Anzahl_Abgeschl_Monate(ByVal StartDatum() As Integer, ByVal EndDatum() As Integer) As Integer
        Dim DeltaJahr, TempMonat As Integer
        DeltaJahr = 0
        Dim o_Kalender As New System.Globalization.GregorianCalendar()

        If EndDatum(0) > StartDatum(0) Then
            DeltaJahr = EndDatum(0) - StartDatum(0)
            ' (12 - start month + 1) counts the start month through December, the end month adds
            ' January through the end month, and 12 is added for each full year in between.
            ' Example: start month 11, day 15; end one year later, month 2, day 28 in a 28-day
            ' month. This gives 13 - 11 + 2 + 0 = 4. The start day > 1 reduces this to 3, and the
            ' last-day end keeps it at 3.
            TempMonat = 13 - StartDatum(1) + EndDatum(1) + ((DeltaJahr - 1) * 12)

        Else : TempMonat = EndDatum(1) + 1 - StartDatum(1)
        End If

        ' A start after day 1 makes the first month incomplete. The inner If stops the count from
        ' going below zero.
        If StartDatum(2) > 1 Then If TempMonat > 0 Then TempMonat = TempMonat - 1

        ' An end before the last day of its month makes the final month incomplete. Example: same
        ' year, start month 3 day 1, end month 5 day 31 gives 5 + 1 - 3 = 3, with no deductions.
        If EndDatum(2) < o_Kalender.GetDaysInMonth(EndDatum(0), EndDatum(1)) Then If TempMonat > 0 Then TempMonat = TempMonat - 1

        Return TempMonat

    End Function

    ''' <summary>
    ''' Draws one table row whose cells start at X_Start and sit side by side. Each cell gets an
    ''' optional gray fill, a black border and its text. The brushes and the pen are created per
    ''' call and disposed at the end.
    ''' </summary>
    Public Sub Drucken_Zeile(ByVal X_Start As Single, ByRef Y_Start As Single, ByVal Font As Font, _
                             ByVal Daten() As String, ByVal SpaltenBreite() As Single, _
                             ByVal Shaded As Boolean, ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim ZeilenHoehe, DeltaX As Single
        Dim ZeilenFaktor As Single
        Dim i, j, k, n_Pos As Integer
        Dim StringTempZeile, StringEndZeile As String

        DeltaX = 0

        Dim ShadeBrush As New SolidBrush(Color.Gray)
        Dim TextBrush As New SolidBrush(Color.Black)
        Dim TextPen As New Pen(Color.Black)

        ' The height is known before any drawing, so every cell border spans the tallest wrapped
        ' cell.
        ZeilenHoehe = Drucken_ZeilenHoehe_Ermitteln(SpaltenBreite, Daten, Font, sender, e)

        For j = 0 To UBound(Daten)

            If Shaded = True Then e.Graphics.FillRectangle(ShadeBrush, X_Start + DeltaX, Y_Start, SpaltenBreite(j), ZeilenHoehe)

            e.Graphics.DrawRectangle(TextPen, X_Start + DeltaX, Y_Start, SpaltenBreite(j), ZeilenHoehe)

            ' Numeric text that fits is right-aligned by starting it at the column's right edge
            ' minus its measured width. Numeric text that does not fit falls through to the
            ' wrapping branch.
            If IsNumeric(Daten(j)) = True And e.Graphics.MeasureString(Daten(j), Font).Width < SpaltenBreite(j) Then
                StringTempZeile = Daten(j)

                e.Graphics.DrawString(StringTempZeile, Font, TextBrush, X_Start + DeltaX + SpaltenBreite(j) - e.Graphics.MeasureString(Daten(j), Font).Width, Y_Start)

            Else

                i = 1
                StringTempZeile = ""
                StringEndZeile = ""
                n_Pos = 0
                k = 0
                ZeilenFaktor = 1.2

                Do
                    ' After the last character, whatever remains in the buffer is drawn as the
                    ' final line, below the k lines already drawn.
                    If i = Len(Daten(j)) + 1 Then
                        e.Graphics.DrawString(StringTempZeile, Font, TextBrush, X_Start + DeltaX, Y_Start + (k * ZeilenFaktor * e.Graphics.MeasureString("XX", Font).Height))
                        Exit Do
                    End If


                    ' n_Pos zählt in der angefangenen Zeile, nicht im ganzen Text
                    If Mid(Daten(j), i, 1) = " " Or Mid(Daten(j), i, 1) = "-" Then n_Pos = Len(StringTempZeile) + 1

                    If StringTempZeile = "" Then
                        StringTempZeile = Mid(Daten(j), i, 1)
                    Else : StringTempZeile = StringTempZeile + Mid(Daten(j), i, 1)
                    End If

                    ' Lines are placed k * 1.2 line heights below the row top, which matches the
                    ' spacing used by the height routine.
                    If e.Graphics.MeasureString(StringTempZeile, Font).Width >= SpaltenBreite(j) Then
                        If n_Pos > 0 Then
                            ' The finished line keeps the separator at position n_Pos, and the
                            ' rest carries over. Without a separator, the whole buffer is drawn
                            ' and the next line starts empty.
                            StringEndZeile = Mid(StringTempZeile, 1, n_Pos)
                            StringTempZeile = Mid(StringTempZeile, n_Pos + 1)
                            n_Pos = 0
                        Else : StringEndZeile = StringTempZeile
                            StringTempZeile = ""
                        End If

                        e.Graphics.DrawString(StringEndZeile, Font, TextBrush, X_Start + DeltaX, Y_Start + (k * ZeilenFaktor * e.Graphics.MeasureString("XX", Font).Height))
                        k = k + 1
                    End If

                    i = i + 1
                Loop
            End If

            ' The offset grows by each column's width, so the next cell starts at this cell's
            ' right edge.
            DeltaX = DeltaX + SpaltenBreite(j)

        Next j

        ' Y_Start is ByRef, so the caller's next row begins directly below this one.
        Y_Start = Y_Start + ZeilenHoehe

        ShadeBrush.Dispose() : TextBrush.Dispose() : TextPen.Dispose()
    End Sub

    ''' <summary>
    ''' Adds Wert times the Faktor of the Waehrung entry whose Name equals WaehrWert to the running
    ''' Ergebnis. Example: Ergebnis 10, Wert 5, Faktor 2 gives 20. If no name matches, or the factor
    ''' is 0, Ergebnis is replaced by -1 instead of being added to.
    ''' </summary>
    Public Sub Berechne_Summe(ByRef Ergebnis As Single, ByVal Wert As Single, ByVal WaehrWert As String)
        Dim i As Integer
        Dim WaehrFaktor As Single
        WaehrFaktor = 0
        ' There is no Nothing check here, unlike the vehicle lookups, so Waehrung must already be
        ' allocated.
        For i = 0 To UBound(Waehrung)
            If Waehrung(i).Name = WaehrWert Then
                WaehrFaktor = Waehrung(i).Faktor
                Exit For
            End If
        Next i

        If WaehrFaktor = 0 Then
            Ergebnis = -1
        Else : Ergebnis = Ergebnis + (Wert * WaehrFaktor)
        End If

    End Sub

    ''' <summary>
    ''' Makes sure KostenVeraenderung holds the given year/month pair exactly once. A missing pair
    ''' is appended, and a Nothing array becomes a one-element array. Fields other than Jahr and
    ''' Monat stay at their defaults.
    ''' </summary>
    Public Sub Aktualisiere_KostenVeraenderung(ByVal Jahr As Integer, ByVal Monat As Integer)
        Dim ii As Integer
        Dim Gefunden As Boolean = False
        If Not IsNothing(KostenVeraenderung) Then
            For ii = 0 To UBound(KostenVeraenderung)
                If Jahr = KostenVeraenderung(ii).Jahr And Monat = KostenVeraenderung(ii).Monat Then
                    Gefunden = True
                    Exit For
                End If
            Next ii

            If Gefunden = False Then
                ReDim Preserve KostenVeraenderung(UBound(KostenVeraenderung) + 1)
                KostenVeraenderung(UBound(KostenVeraenderung)).Jahr = Jahr
                KostenVeraenderung(UBound(KostenVeraenderung)).Monat = Monat
            End If

        Else : ReDim KostenVeraenderung(0)
            KostenVeraenderung(0).Jahr = Jahr
            KostenVeraenderung(0).Monat = Monat

        End If

    End Sub

    ''' <summary>
    ''' Finds the index in TabelleKostenGesamt before which Zeile should be inserted to keep
    ''' chronological order; -1 means no position was found. Column 0 is the cost type, 1 the date
    ''' and 2 the mileage. A fuel row with mileage is placed by mileage first and then by date; if
    ''' its date contradicts the neighbouring fuel rows, the user is asked. Cancel sets Fehler and
    ''' leaves the routine.
    ''' </summary>
    Public Sub SelZeile_Einfuegen(ByRef SelZeile As Integer, ByRef Zeile As DataRow, ByRef Fehler As Boolean)
        Dim i As Integer
        Dim Antwort As MsgBoxResult
        Dim i_kuerzere_Tankfrist As Integer
        Dim i_laengere_Tankfrist As Integer
        Dim l_Zeile_Gefunden As Integer
        Dim Max_Tankdatum_Gross_Km As Date
        Dim merken As Boolean
        SelZeile = -1
        l_Zeile_Gefunden = -1
        Fehler = False
        merken = True

        If TabelleKostenGesamt.Rows.Count > 0 Then
            If (Zeile(0) = "Tanken" Or Zeile(0) = "Fuel") And Zeile(2) <> "" Then
                'aktuellen KM-Stand mit letzten cronologischen Eintrag in Tabelle vergleichen
                'Vorgehensweise: Erst nach älteren CSV-Einträgen suchen, dann nach jüngeren
                i_kuerzere_Tankfrist = -1
                i_laengere_Tankfrist = -1
                ' Walks the rows in table order. Fuel rows with mileage not above the new one
                ' update i_kuerzere_Tankfrist, and the first fuel row with a higher mileage is
                ' stored in i_laengere_Tankfrist and ends the scan.
                For i = 0 To TabelleKostenGesamt.Rows.Count - 1
                    If (TabelleKostenGesamt.Rows(i)(0) = "Tanken" Or TabelleKostenGesamt.Rows(i)(0) = "Fuel") And TabelleKostenGesamt.Rows(i)(2) <> "" Then
                        If CSng(Zeile(2)) < CSng(TabelleKostenGesamt.Rows(i)(2)) Then
                            i_laengere_Tankfrist = i
                            Exit For
                        Else : i_kuerzere_Tankfrist = i
                        End If

                    End If
                Next i

                If i_kuerzere_Tankfrist > -1 Then 'eine deutlich kürzere Tankfrist liegt vor, CSV-Eintrag passt zeitlich zur vorhergehenden Zeile
                    If (TabelleKostenGesamt.Rows(i_kuerzere_Tankfrist)(0) = "Tanken" Or TabelleKostenGesamt.Rows(i_kuerzere_Tankfrist)(0) = "Fuel") And TabelleKostenGesamt.Rows(i_kuerzere_Tankfrist)(2) <> "" Then
                        If CDate(Zeile(1)).Year < CDate(TabelleKostenGesamt.Rows(i_kuerzere_Tankfrist)(1)).Year Or (CDate(Zeile(1)).Year = CDate(TabelleKostenGesamt.Rows(i_kuerzere_Tankfrist)(1)).Year And CDate(Zeile(1)).Month < CDate(TabelleKostenGesamt.Rows(i_kuerzere_Tankfrist)(1)).Month) Or _
                           (CDate(Zeile(1)).Year = CDate(TabelleKostenGesamt.Rows(i_kuerzere_Tankfrist)(1)).Year And CDate(Zeile(1)).Month = CDate(TabelleKostenGesamt.Rows(i_kuerzere_Tankfrist)(1)).Month And CDate(Zeile(1)).Day < CDate(TabelleKostenGesamt.Rows(i_kuerzere_Tankfrist)(1)).Day) Then 'Datumsübereinstimmung

                            merken = False
                            ' The replacement date is that of the lower-mileage fuel row.
                            Max_Tankdatum_Gross_Km = CDate(TabelleKostenGesamt.Rows(i_kuerzere_Tankfrist)(1))

                        End If
                    End If

                End If

                ' This check runs after the lower-mileage one, so if both fail, the higher-mileage
                ' row's date is the one used.
                If i_laengere_Tankfrist > -1 Then 'eine deutlich längere Tankfrist liegt vor, CSV-Eintrag passt zeitlich zur nachfolgenden Zeile
                    If (TabelleKostenGesamt.Rows(i_laengere_Tankfrist)(0) = "Tanken" Or TabelleKostenGesamt.Rows(i_laengere_Tankfrist)(0) = "Fuel") And TabelleKostenGesamt.Rows(i_laengere_Tankfrist)(2) <> "" Then
                        If CDate(Zeile(1)).Year > CDate(TabelleKostenGesamt.Rows(i_laengere_Tankfrist)(1)).Year Or (CDate(Zeile(1)).Year = CDate(TabelleKostenGesamt.Rows(i_laengere_Tankfrist)(1)).Year And CDate(Zeile(1)).Month > CDate(TabelleKostenGesamt.Rows(i_laengere_Tankfrist)(1)).Month) Or _
                           (CDate(Zeile(1)).Year = CDate(TabelleKostenGesamt.Rows(i_laengere_Tankfrist)(1)).Year And CDate(Zeile(1)).Month = CDate(TabelleKostenGesamt.Rows(i_laengere_Tankfrist)(1)).Month And CDate(Zeile(1)).Day > CDate(TabelleKostenGesamt.Rows(i_laengere_Tankfrist)(1)).Day) Then 'Datumsübereinstimmung

                            merken = False
                            Max_Tankdatum_Gross_Km = CDate(TabelleKostenGesamt.Rows(i_laengere_Tankfrist)(1))
                        End If
                    End If

                End If

                If merken = False Then
                    ' Any language setting other than "English" gets the German message.
                    Select Case Optionen.Sprache
                        Case "Deutsch"
                            Antwort = MsgBox("Das von Ihnen eingegebene Datum passt nicht zum Kilometerstand. Das Datum wird automatisch auf das letzte Tankdatum korrigiert!", MsgBoxStyle.OkCancel, MsgTitle)
                        Case "English"
                            Antwort = MsgBox("The date you entered does not fit the mileage. The date will automatically corrected to the last cronological fueling-date!", MsgBoxStyle.OkCancel, MsgTitle)

                        Case Else
                            Antwort = MsgBox("Das von Ihnen eingegebene Datum passt nicht zum Kilometerstand. Das Datum wird automatisch auf das letzte Tankdatum korrigiert!", MsgBoxStyle.OkCancel, MsgTitle)
                    End Select

                    If Antwort = MsgBoxResult.Cancel Then
                        Fehler = True
                        SelZeile = -1
                        Exit Sub
                    Else
                        ' Writing the corrected date into Zeile means the window search below
                        ' compares against it.
                        Zeile.Item(1) = Max_Tankdatum_Gross_Km
                    End If

                End If

                ' The date search window runs from just after the last lower-mileage fuel row (or
                ' row 0) up to the first higher-mileage fuel row (or the last row).
                If i_kuerzere_Tankfrist = -1 Then i_kuerzere_Tankfrist = 0 Else i_kuerzere_Tankfrist = i_kuerzere_Tankfrist + 1
                If i_laengere_Tankfrist = -1 Then i_laengere_Tankfrist = TabelleKostenGesamt.Rows.Count - 1

                ' Example: lower at row 1 and higher at row 3 give a window of rows 2 to 3. The
                ' first row in that window whose date is on or after the new date becomes
                ' SelZeile; if there is none, SelZeile stays -1.
                If i_laengere_Tankfrist >= i_kuerzere_Tankfrist Then
                    For i = i_kuerzere_Tankfrist To i_laengere_Tankfrist
                        ' Compares year, then month, then day, so the time of day is ignored.
                        ' Using <= on the day places a fuel entry before existing rows with the
                        ' same date.
                        If CDate(Zeile(1)).Year < CDate(TabelleKostenGesamt.Rows(i)(1)).Year Or (CDate(Zeile(1)).Year = CDate(TabelleKostenGesamt.Rows(i)(1)).Year And CDate(Zeile(1)).Month < CDate(TabelleKostenGesamt.Rows(i)(1)).Month) Or _
                           (CDate(Zeile(1)).Year = CDate(TabelleKostenGesamt.Rows(i)(1)).Year And CDate(Zeile(1)).Month = CDate(TabelleKostenGesamt.Rows(i)(1)).Month And CDate(Zeile(1)).Day <= CDate(TabelleKostenGesamt.Rows(i)(1)).Day) Then 'Datumsübereinstimmung
                            SelZeile = i
                            Exit For
                        End If

                    Next i
                End If
            Else 'Zeile(0) ist kein Tanken
                ' Non-fuel rows use a strictly later date, so an entry with an equal date lands
                ' after existing rows of that day.
                For i = 0 To TabelleKostenGesamt.Rows.Count - 1
                    If CDate(Zeile(1)).Year < CDate(TabelleKostenGesamt.Rows(i)(1)).Year Or (CDate(Zeile(1)).Year = CDate(TabelleKostenGesamt.Rows(i)(1)).Year And CDate(Zeile(1)).Month < CDate(TabelleKostenGesamt.Rows(i)(1)).Month) Or _
                       (CDate(Zeile(1)).Year = CDate(TabelleKostenGesamt.Rows(i)(1)).Year And CDate(Zeile(1)).Month = CDate(TabelleKostenGesamt.Rows(i)(1)).Month And CDate(Zeile(1)).Day < CDate(TabelleKostenGesamt.Rows(i)(1)).Day) Then 'Datumsübereinstimmung
                        SelZeile = i
                        Exit For
                    End If
                Next i
            End If
        End If


    End Sub

    ''' <summary>
    ''' Splits TextZeile at every ";" into ZerlegteZeile, with no quoting. Example: "a; b;c" gives
    ''' "a", " b", "c", and trimming then gives "a", "b", "c". An empty line gives one empty
    ''' element.
    ''' </summary>
    Public Sub Zerlege_CSV_Zeile(ByRef ZerlegteZeile() As String, ByVal TextZeile As String)
        Dim i, i_Trenn As Integer
        Dim TempText As String = ""

        If Len(TextZeile) > 0 Then

            'Test, wie oft ";" in der Zeile vorkommen, nach der letzen Trennung alle Zeichen übernehmen
            TempText = ""
            i_Trenn = 0
            For i = 0 To Len(TextZeile) - 1
                ' The final character is added to the current field, and the field is stored here
                ' because no separator follows it.
                If i = Len(TextZeile) - 1 Then 'letztes Zeichen wg Format "Datum;Betrag"
                    TempText = TempText & TextZeile.Substring(i, 1)

                    ' The first stored field re-creates the array, which discards whatever the
                    ' caller passed in. Each later field grows it by one while keeping the earlier
                    ' fields.
                    If i_Trenn = 0 Then
                        ReDim ZerlegteZeile(0)
                    Else : ReDim Preserve ZerlegteZeile(i_Trenn)
                    End If
                    ZerlegteZeile(i_Trenn) = TempText
                Else
                    If TextZeile.Substring(i, 1) <> ";" Then
                        TempText = TempText & TextZeile.Substring(i, 1)
                    Else
                        If i_Trenn = 0 Then
                            ReDim ZerlegteZeile(0)
                        Else : ReDim Preserve ZerlegteZeile(i_Trenn)
                        End If
                        ZerlegteZeile(i_Trenn) = TempText
                        i_Trenn = i_Trenn + 1
                        TempText = ""
                    End If
                End If
            Next i

            ' Spaces are trimmed only when there are at least two fields; a line without ";" keeps
            ' its spaces.
            If UBound(ZerlegteZeile) > 0 Then
                For i = 0 To UBound(ZerlegteZeile)
                    'Für nachfolgende Suche nach Keys und anschl. Entf. der Sonderzeichen
                    ZerlegteZeile(i) = ZerlegteZeile(i).TrimEnd(" ")
                    ZerlegteZeile(i) = ZerlegteZeile(i).TrimStart(" ")
                Next i
            End If

        Else
            ReDim ZerlegteZeile(0)
            ZerlegteZeile(0) = ""
        End If
    End Sub

    ''' <summary>
    ''' Reads day, month, hour and minute from a logbook text, converting substrings implicitly to
    ''' Integer. A "." in position 2 means a one-digit day with the month starting at position 3;
    ''' otherwise the day has two digits and the month starts at position 4.
    ''' </summary>
    Public Sub Erm_DatumZeit_Fahrtenbuch_Alt(ByVal TextZeile As String, ByRef Monat As Integer, ByRef Tag As Integer, ByRef Stunde As Integer, ByRef Minute As Integer)
        '"800" steht für "08:00", sehr alte Eintragung im Fahrtenbuch

        Monat = -1
        ' -1 in every output means the text was empty and nothing was parsed.
        Tag = -1
        Stunde = -1
        Minute = -1

        If TextZeile <> "" Then
            'Datum bestimmen

            If Mid(TextZeile, 2, 1) = "." Then
                Tag = Mid(TextZeile, 1, 1)

                ' The month is one digit only when the text ends right after it; otherwise two
                ' characters are taken.
                If Mid(TextZeile, 4, 1) = "" Then Monat = Mid(TextZeile, 3, 1) Else Monat = Mid(TextZeile, 3, 2)
            Else : Tag = Mid(TextZeile, 1, 2)
                If Mid(TextZeile, 5, 1) = "" Then Monat = Mid(TextZeile, 4, 1) Else Monat = Mid(TextZeile, 4, 2)
            End If

            'Zeit bestimmen
            Minute = Right(TextZeile, 2)
            ' The hour is the two characters at Len - 4 and Len - 3, which skips one separator
            ' before the minutes. Example: "5.12 08:00" gives Tag 5, Monat 12, Stunde 8 and Minute
            ' 0.
            Stunde = Mid(TextZeile, Len(TextZeile) - 4, 2)
        End If
    End Sub

End Module
