''' <summary>
''' Shared helpers for a vehicle cost and logbook program, all working on globals such as Fahrzeuge,
''' Optionen.Sprache, Waehrung, TabelleKostenGesamt, TabelleFahrtenbuchGesamt and
''' TabelleBemerkungen. Lookups find a vehicle's name or mileage by ID, the selected grid row and
''' localized month names, and parse logbook date strings. Printing runs through Drucken_Zeile,
''' which first calls Drucken_ZeilenHoehe_Ermitteln to size the row with the same word-wrap rules
''' and then draws each cell, advancing the caller's Y position. Other helpers count complete
''' months, sum amounts by currency factor, find where a new row belongs in the cost or logbook
''' tables, draw a Y-axis scale and fill time combo boxes. Bemerkung_Speichern and
''' Bemerkung_Vorschlagen share a per-column keyword list, so the suggestion helper can only offer
''' keywords that saving has already stored.
''' </summary>
Module mdlMisc

    ''' <summary>
    ''' Linear search of Fahrzeuge by ID; the first match wins, and an empty string comes back when
    ''' the array is Nothing or no ID matches.
    ''' </summary>
    Function Erm_FzgName(ByVal ident As Integer) As String
        Dim n As Integer

        Erm_FzgName = ""

        If Not IsNothing(Fahrzeuge) Then
            For n = 0 To UBound(Fahrzeuge)
                If Fahrzeuge(n).ID = ident Then
                    Erm_FzgName = Fahrzeuge(n).Name
                    Exit For
                End If
            Next n
        End If

    End Function

    ''' <summary>
    ''' Same search as Erm_FzgName, but it returns the matching vehicle's KmStand converted to
    ''' String, or an empty string when nothing matches.
    ''' </summary>
    Function Erm_FzgKM(ByVal ident As Integer) As String
        Dim n As Integer

        Erm_FzgKM = ""

        If Not IsNothing(Fahrzeuge) Then
            For n = 0 To UBound(Fahrzeuge)
                If Fahrzeuge(n).ID = ident Then
                    Erm_FzgKM = Fahrzeuge(n).KmStand
                    Exit For
                End If
            Next n
        End If

    End Function

    ''' <summary>
    ''' Returns the index of the first selected grid row, or -1 when the table is empty or no row is
    ''' selected. The loop is bounded by the table's row count but reads Grid.Rows, so the grid must
    ''' have at least as many rows as the table, as a grid bound to that table has.
    ''' </summary>
    Function Erm_SelZeile_Grd(ByVal Grid As System.Windows.Forms.DataGridView, ByVal Tabelle As System.Data.DataTable) As Integer
        Dim n As Integer

        Erm_SelZeile_Grd = -1

        If Tabelle.Rows.Count > 0 Then
            For n = 0 To Tabelle.Rows.Count - 1
                If Grid.Rows(n).Selected = True Then
                    Erm_SelZeile_Grd = n
                    Exit For
                End If
            Next n
        End If

    End Function

    ''' <summary>
    ''' Kurz picks the form: 0 gives the full name, 1 the abbreviation and any other value a single
    ''' letter. "English" selects English names; "Deutsch" and every other language setting give
    ''' German ones. Example: Monat 3, Kurz 1, English gives "Mar.".
    ''' </summary>
    Function Erm_MonatsName(ByVal Monat As Integer, ByVal Kurz As Integer) As String

        Dim MonatsName(11) As String

        Erm_MonatsName = ""

        If Optionen.Sprache = "Deutsch" Then
            If Kurz = 0 Then
                MonatsName(0) = "Januar"
                MonatsName(1) = "Februar"
                MonatsName(2) = "März"
                MonatsName(3) = "April"
                MonatsName(4) = "Mai"
                MonatsName(5) = "Juni"
                MonatsName(6) = "Juli"
                MonatsName(7) = "August"
                MonatsName(8) = "September"
                MonatsName(9) = "Oktober"
                MonatsName(10) = "November"
                MonatsName(11) = "Dezember"
            ElseIf Kurz = 1 Then
                MonatsName(0) = "Jan."
                MonatsName(1) = "Feb."
                MonatsName(2) = "Mär."
                MonatsName(3) = "Apr."
                MonatsName(4) = "Mai"
                MonatsName(5) = "Jun."
                MonatsName(6) = "Jul."
                MonatsName(7) = "Aug."
                MonatsName(8) = "Sep."
                MonatsName(9) = "Okt."
                MonatsName(10) = "Nov."
                MonatsName(11) = "Dez."
            Else
                MonatsName(0) = "J"
                MonatsName(1) = "F"
                MonatsName(2) = "M"
                MonatsName(3) = "A"
                MonatsName(4) = "M"
                MonatsName(5) = "J"
                MonatsName(6) = "J"
                MonatsName(7) = "A"
                MonatsName(8) = "S"
                MonatsName(9) = "O"
                MonatsName(10) = "N"
                MonatsName(11) = "D"
            End If

        ElseIf Optionen.Sprache = "English" Then
            If Kurz = 0 Then
                MonatsName(0) = "January"
                MonatsName(1) = "February"
                MonatsName(2) = "March"
                MonatsName(3) = "April"
                MonatsName(4) = "May"
                MonatsName(5) = "June"
                MonatsName(6) = "July"
                MonatsName(7) = "August"
                MonatsName(8) = "September"
                MonatsName(9) = "October"
                MonatsName(10) = "November"
                MonatsName(11) = "December"
            ElseIf Kurz = 1 Then
                MonatsName(0) = "Jan."
                MonatsName(1) = "Feb."
                MonatsName(2) = "Mar."
                MonatsName(3) = "Apr."
                MonatsName(4) = "May"
                MonatsName(5) = "Jun."
                MonatsName(6) = "Jul."
                MonatsName(7) = "Aug."
                MonatsName(8) = "Sep."
                MonatsName(9) = "Oct."
                MonatsName(10) = "Nov."
                MonatsName(11) = "Dec."
            Else
                MonatsName(0) = "J"
                MonatsName(1) = "F"
                MonatsName(2) = "M"
                MonatsName(3) = "A"
                MonatsName(4) = "M"
                MonatsName(5) = "J"
                MonatsName(6) = "J"
                MonatsName(7) = "A"
                MonatsName(8) = "S"
                MonatsName(9) = "O"
                MonatsName(10) = "N"
                MonatsName(11) = "D"
            End If
        Else
            If Kurz = 0 Then
                MonatsName(0) = "Januar"
                MonatsName(1) = "Februar"
                MonatsName(2) = "März"
                MonatsName(3) = "April"
                MonatsName(4) = "Mai"
                MonatsName(5) = "Juni"
                MonatsName(6) = "Juli"
                MonatsName(7) = "August"
                MonatsName(8) = "September"
                MonatsName(9) = "Oktober"
                MonatsName(10) = "November"
                MonatsName(11) = "Dezember"
            ElseIf Kurz = 1 Then
                MonatsName(0) = "Jan."
                MonatsName(1) = "Feb."
                MonatsName(2) = "Mär."
                MonatsName(3) = "Apr."
                MonatsName(4) = "Mai"
                MonatsName(5) = "Jun."
                MonatsName(6) = "Jul."
                MonatsName(7) = "Aug."
                MonatsName(8) = "Sep."
                MonatsName(9) = "Okt."
                MonatsName(10) = "Nov."
                MonatsName(11) = "Dez."
            Else
                MonatsName(0) = "J"
                MonatsName(1) = "F"
                MonatsName(2) = "M"
                MonatsName(3) = "A"
                MonatsName(4) = "M"
                MonatsName(5) = "J"
                MonatsName(6) = "J"
                MonatsName(7) = "A"
                MonatsName(8) = "S"
                MonatsName(9) = "O"
                MonatsName(10) = "N"
                MonatsName(11) = "D"
            End If
        End If

        ' Monat is 1-based, so 1 to 12 maps to indices 0 to 11; any other value raises an index
        ' exception.
        Erm_MonatsName = MonatsName(Monat - 1)

    End Function

    ''' <summary>
    ''' Works out how tall one printed table row must be. Each cell is wrapped with exactly the
    ''' rules Drucken_Zeile uses to draw it, so the two must change together or text will spill past
    ''' the cell frame. Daten and SpaltenBreite are parallel arrays, and SpaltenBreite needs at
    ''' least as many entries as Daten. The result is the Single height converted to Integer on
    ''' return, so it is rounded to whole units.
    ''' </summary>
    Function Drucken_ZeilenHoehe_Ermitteln(ByVal SpaltenBreite() As Single, ByVal Daten() As String, ByVal Font As System.Drawing.Font, ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) As Integer

        Dim ZeilenHoehe As Single
        Dim ZeilenAnzahl As Integer
        Dim SpaltenNr As Integer
        Dim SpaltenBez As String
        Dim ZeichenPos As Integer
        Dim LeerZeichenPos As Integer

        ' One-line height with 20% spacing, which is the minimum even when every cell fits on a
        ' single line.
        ZeilenHoehe = e.Graphics.MeasureString("XX", Font).Height * 1.2

        ' Each column starts a fresh simulation; the row height is the tallest column's result.
        For SpaltenNr = 0 To UBound(Daten)
            ZeichenPos = 1
            ZeilenAnzahl = 0
            LeerZeichenPos = 0
            SpaltenBez = ""
            Do
                ' Mid positions are 1-based, so Len + 1 means every character has been consumed.
                If ZeichenPos = Len(Daten(SpaltenNr)) + 1 Then
                    Exit Do
                End If

                ' A space or hyphen is a possible break point. Its position is taken before the
                ' character is appended, so it is the separator's own index in the current line.
                If Mid(Daten(SpaltenNr), ZeichenPos, 1) = " " Or Mid(Daten(SpaltenNr), ZeichenPos, 1) = "-" Then
                    'Position in der angefangenen Zeile, nicht im ganzen Text
                    LeerZeichenPos = Len(SpaltenBez) + 1
                End If

                If SpaltenBez = "" Then
                    SpaltenBez = Mid(Daten(SpaltenNr), ZeichenPos, 1)
                Else
                    SpaltenBez = SpaltenBez & Mid(Daten(SpaltenNr), ZeichenPos, 1)
                End If

                ' On overflow, a line counts as emitted. Example: current line "ab c", adding "d"
                ' overflows with the break point at 3, so "ab " is the finished line and Mid from
                ' 4 keeps "cd" as the start of the next. Without a break point the whole current
                ' line, including the overflowing character, is the finished line.
                If e.Graphics.MeasureString(SpaltenBez, Font).Width >= SpaltenBreite(SpaltenNr) Then
                    If LeerZeichenPos > 0 Then
                        SpaltenBez = Mid(SpaltenBez, LeerZeichenPos + 1)
                        LeerZeichenPos = 0
                    Else
                        SpaltenBez = ""
                    End If
                    ZeilenAnzahl = ZeilenAnzahl + 1
                End If

                ZeichenPos = ZeichenPos + 1
            Loop

            ' The unfinished last line is covered by the 1 +. Example: font height 10 and two
            ' breaks give 10 * 3 * 1.2 = 36, which replaces the base 12 if it is larger.
            If e.Graphics.MeasureString("XX", Font).Height * (1 + ZeilenAnzahl) * 1.2 > ZeilenHoehe Then
                ZeilenHoehe = e.Graphics.MeasureString("XX", Font).Height * (1 + ZeilenAnzahl) * 1.2
            End If
        Next SpaltenNr

        Drucken_ZeilenHoehe_Ermitteln = ZeilenHoehe

    End Function

    ''' <summary>
    ''' Counts calendar months lying fully between the two dates. A month is counted at the start
    ''' only if StartDatum is the 1st, and at the end only if EndDatum is the last day of its month.
    ''' Example: 15 Mar 2020 to 10 Feb 2021 gives 13 - 3 + 2 + 0 = 12, minus 1 for day 15 and minus
    ''' 1 for day 10 = 10, which is April to January.
    ''' </summary>
    Function Erm_Anzahl_Abgeschl_Monate(ByVal StartDatum As Date, ByVal EndDatum As Date) As Integer

        Dim GregCal As System.Globalization.GregorianCalendar
        Dim JahrDiff As Integer

        Erm_Anzahl_Abgeschl_Monate = 0
        GregCal = New System.Globalization.GregorianCalendar
        JahrDiff = 0

        If EndDatum.Year > StartDatum.Year Then
            JahrDiff = EndDatum.Year - StartDatum.Year
            ' Across years: the months left in the start year including the start month (13 -
            ' start month), plus the end year's months up to the end month, plus 12 for each whole
            ' year in between.
            Erm_Anzahl_Abgeschl_Monate = 13 - StartDatum.Month + EndDatum.Month + (JahrDiff - 1) * 12
        Else
            ' Same year. The result is not clamped below, so an end month before the start month
            ' (start March, end January) gives 1 + 1 - 3 = -1.
            Erm_Anzahl_Abgeschl_Monate = EndDatum.Month + 1 - StartDatum.Month
        End If

        ' The decrements only apply while the count is positive, so a span shorter than a month
        ' ends at zero rather than below.
        If StartDatum.Day > 1 Then
            If Erm_Anzahl_Abgeschl_Monate > 0 Then
                Erm_Anzahl_Abgeschl_Monate = Erm_Anzahl_Abgeschl_Monate - 1
            End If
        End If

        ' GetDaysInMonth accounts for leap years, so 29 Feb 2024 counts as a month end while 28
        ' Feb 2024 does not.
        If EndDatum.Day < GregCal.GetDaysInMonth(EndDatum.Year, EndDatum.Month) Then
            If Erm_Anzahl_Abgeschl_Monate > 0 Then
                Erm_Anzahl_Abgeschl_Monate = Erm_Anzahl_Abgeschl_Monate - 1
            End If
        End If

    End Function

    'Erm_Anzahl_Abgeschl_Monate mit den Daten als (Jahr, Monat, Tag), wie StartDatumGraf / EndDatumGraf der Auswertung
    Function Erm_Anzahl_Abgeschl_Monate(ByVal StartDatum() As Integer, ByVal EndDatum() As Integer) As Integer
        ' New Date raises an exception for an impossible combination such as month 13 or 31 April.
        Return Erm_Anzahl_Abgeschl_Monate(New Date(StartDatum(0), StartDatum(1), StartDatum(2)), New Date(EndDatum(0), EndDatum(1), EndDatum(2)))
    End Function

    ''' <summary>
    ''' Prints one table row at X_Start/Y_Start: every cell gets a frame and, if Shaded, a gray
    ''' fill. Numeric text that fits is right-aligned; anything else is word-wrapped line by line.
    ''' Y_Start is ByRef and moves down by the row height, so consecutive calls stack rows without
    ''' overlap.
    ''' </summary>
    Sub Drucken_Zeile(ByVal X_Start As Single, ByRef Y_Start As Single, ByVal Font As System.Drawing.Font, ByVal Daten() As String, ByVal SpaltenBreite() As Single, ByVal Shaded As Boolean, ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim SpaltenNr As Integer
        Dim SpaltenBez As String
        Dim ZeilenAnzahl As Integer
        Dim ZusatzText As String
        Dim LeerZeichenPos As Integer
        Dim ZeichenPos As Integer
        Dim X_Zusatz As Single
        Dim ZeilenHoehe As Single
        Dim HintergrundBrush As System.Drawing.SolidBrush
        Dim VorderGrundBrush As System.Drawing.SolidBrush
        Dim RahmenPen As System.Drawing.Pen
        Dim ZeilenFaktor As Single

        X_Zusatz = 0
        HintergrundBrush = New System.Drawing.SolidBrush(Color.Gray)
        VorderGrundBrush = New System.Drawing.SolidBrush(Color.Black)
        RahmenPen = New System.Drawing.Pen(Color.Black)

        ' The height has to be known before any cell is drawn, because each frame and fill is
        ' sized to the full row.
        ZeilenHoehe = Drucken_ZeilenHoehe_Ermitteln(SpaltenBreite, Daten, Font, sender, e)

        ' The same 1.2 line spacing that Drucken_ZeilenHoehe_Ermitteln uses, so drawn lines land
        ' inside the height it computed.
        ZeilenFaktor = 1.2

        For SpaltenNr = 0 To UBound(Daten)

            If Shaded = True Then
                e.Graphics.FillRectangle(HintergrundBrush, X_Start + X_Zusatz, Y_Start, SpaltenBreite(SpaltenNr), ZeilenHoehe)
            End If
            e.Graphics.DrawRectangle(RahmenPen, X_Start + X_Zusatz, Y_Start, SpaltenBreite(SpaltenNr), ZeilenHoehe)

            ' Both conditions are evaluated, since VB And does not short-circuit. A number too
            ' wide for its column falls through to wrapping like text.
            If IsNumeric(Daten(SpaltenNr)) And e.Graphics.MeasureString(Daten(SpaltenNr), Font).Width < SpaltenBreite(SpaltenNr) Then
                SpaltenBez = Daten(SpaltenNr)
                ' Right-aligned by starting at the cell's right edge minus the measured text
                ' width.
                e.Graphics.DrawString(SpaltenBez, Font, VorderGrundBrush, X_Start + X_Zusatz + SpaltenBreite(SpaltenNr) - e.Graphics.MeasureString(Daten(SpaltenNr), Font).Width, Y_Start)
            Else
                ZeichenPos = 1
                SpaltenBez = ""
                ZusatzText = ""
                LeerZeichenPos = 0
                ZeilenAnzahl = 0
                Do
                    If ZeichenPos = Len(Daten(SpaltenNr)) + 1 Then
                        ' At the end of the text, whatever is left in the current line is drawn as
                        ' the last line of the cell.
                        e.Graphics.DrawString(SpaltenBez, Font, VorderGrundBrush, X_Start + X_Zusatz, Y_Start + ZeilenAnzahl * ZeilenFaktor * e.Graphics.MeasureString("XX", Font).Height)
                        Exit Do
                    End If

                    If Mid(Daten(SpaltenNr), ZeichenPos, 1) = " " Or Mid(Daten(SpaltenNr), ZeichenPos, 1) = "-" Then
                        'Position in der angefangenen Zeile, nicht im ganzen Text
                        LeerZeichenPos = Len(SpaltenBez) + 1
                    End If

                    If SpaltenBez = "" Then
                        SpaltenBez = Mid(Daten(SpaltenNr), ZeichenPos, 1)
                    Else
                        SpaltenBez = SpaltenBez & Mid(Daten(SpaltenNr), ZeichenPos, 1)
                    End If

                    ' Same overflow rule as the height calculation. The part up to and including
                    ' the separator is drawn, and the remainder carries over into the next line.
                    If e.Graphics.MeasureString(SpaltenBez, Font).Width >= SpaltenBreite(SpaltenNr) Then
                        If LeerZeichenPos > 0 Then
                            ZusatzText = Mid(SpaltenBez, 1, LeerZeichenPos)
                            SpaltenBez = Mid(SpaltenBez, LeerZeichenPos + 1)
                            LeerZeichenPos = 0
                        Else
                            ZusatzText = SpaltenBez
                            SpaltenBez = ""
                        End If
                        ' Each emitted line drops one spaced line height (1.2 times the "XX"
                        ' height) below the previous one.
                        e.Graphics.DrawString(ZusatzText, Font, VorderGrundBrush, X_Start + X_Zusatz, Y_Start + ZeilenAnzahl * ZeilenFaktor * e.Graphics.MeasureString("XX", Font).Height)
                        ZeilenAnzahl = ZeilenAnzahl + 1
                    End If

                    ZeichenPos = ZeichenPos + 1
                Loop

            End If

            ' Columns are laid out left to right, each starting where the previous column's width
            ' ends.
            X_Zusatz = X_Zusatz + SpaltenBreite(SpaltenNr)

        Next SpaltenNr

        ' Advances the caller's Y by the height used for this row.
        Y_Start = Y_Start + ZeilenHoehe

        ' The pens and brushes are created per call and disposed here.
        HintergrundBrush.Dispose() : VorderGrundBrush.Dispose() : RahmenPen.Dispose()
    End Sub

    ''' <summary>
    ''' Converts Wert with the factor of the currency named WaehrWert in Waehrung and adds it to the
    ''' running Ergebnis. Example: Ergebnis 10, Wert 5, Faktor 2 gives 20. The first entry with that
    ''' name is used.
    ''' </summary>
    Sub Berechne_Summe(ByRef Ergebnis As Single, ByVal Wert As Single, ByVal WaehrWert As String)

        Dim Faktor As Single = 0
        Dim Zf As Integer

        For Zf = 0 To UBound(Waehrung)
            If Waehrung(Zf).Name = WaehrWert Then
                Faktor = Waehrung(Zf).Faktor
                Exit For
            End If
        Next Zf

        ' An unknown currency name, or a factor of 0, overwrites Ergebnis with -1 and discards the
        ' sum built so far.
        If Faktor = 0 Then
            Ergebnis = -1 'Fehler
        Else
            Ergebnis = Ergebnis + (Wert * Faktor)
        End If

    End Sub

    ''' <summary>
    ''' Finds the index at which the new row Zeile should be inserted into TabelleKostenGesamt,
    ''' which is kept in date order. Columns: 0 is the entry type, 1 the date, 2 the mileage.
    ''' SelZeile stays -1 when no later row is found. Fehler is set only when the user cancels the
    ''' date correction.
    ''' </summary>
    Sub SelZeile_Einfuegen(ByRef SelZeile As Integer, ByRef Zeile As System.Data.DataRow, ByRef Fehler As Boolean)

        Dim Zf As Integer
        Dim Antwort As MsgBoxResult
        Dim MaxZeile As Integer
        Dim MinZeile As Integer
        Dim DatumMerk As Date
        Dim DatumOK As Boolean

        SelZeile = -1
        MaxZeile = -1
        Fehler = False
        DatumOK = True

        If TabelleKostenGesamt.Rows.Count > 0 Then
            ' Fuel entries with a mileage are placed by mileage as well as by date, so their dates
            ' and readings stay consistent with each other.
            If (Zeile.Item(0) = "Tanken" Or Zeile.Item(0) = "Fuel") And Zeile.Item(2) <> "" Then
                MinZeile = -1
                MaxZeile = -1
                ' Walks fuel rows with a mileage in table order. MinZeile ends on the last one not
                ' above the new mileage, and MaxZeile on the first one above it. Example: rows at
                ' 1000, 2000 and 3000 km with new 2500 give MinZeile at the 2000 row and MaxZeile
                ' at the 3000 row.
                For Zf = 0 To TabelleKostenGesamt.Rows.Count - 1
                    If (TabelleKostenGesamt.Rows(Zf).Item(0) = "Tanken" Or TabelleKostenGesamt.Rows(Zf).Item(0) = "Fuel") And TabelleKostenGesamt.Rows(Zf).Item(2) <> "" Then
                        If CSng(Zeile.Item(2)) < CSng(TabelleKostenGesamt.Rows(Zf).Item(2)) Then
                            MaxZeile = Zf
                            Exit For
                        Else
                            MinZeile = Zf
                        End If
                    End If
                Next Zf
                If MinZeile > -1 Then
                    If (TabelleKostenGesamt.Rows(MinZeile).Item(0) = "Tanken" Or TabelleKostenGesamt.Rows(MinZeile).Item(0) = "Fuel") And TabelleKostenGesamt.Rows(MinZeile).Item(2) <> "" Then
                        ' Field-wise comparison of year, month and day, so times of day are
                        ' ignored. The new date may not lie before the date of the preceding fuel
                        ' entry.
                        If CDate(Zeile.Item(1)).Year < CDate(TabelleKostenGesamt.Rows(MinZeile).Item(1)).Year Or (CDate(Zeile.Item(1)).Year = CDate(TabelleKostenGesamt.Rows(MinZeile).Item(1)).Year And CDate(Zeile.Item(1)).Month < CDate(TabelleKostenGesamt.Rows(MinZeile).Item(1)).Month) Or (CDate(Zeile.Item(1)).Year = CDate(TabelleKostenGesamt.Rows(MinZeile).Item(1)).Year And CDate(Zeile.Item(1)).Month = CDate(TabelleKostenGesamt.Rows(MinZeile).Item(1)).Month And CDate(Zeile.Item(1)).Day < CDate(TabelleKostenGesamt.Rows(MinZeile).Item(1)).Day) Then
                            DatumOK = False
                            DatumMerk = CDate(TabelleKostenGesamt.Rows(MinZeile).Item(1))
                        End If
                    End If
                End If
                If MaxZeile > -1 Then
                    If (TabelleKostenGesamt.Rows(MaxZeile).Item(0) = "Tanken" Or TabelleKostenGesamt.Rows(MaxZeile).Item(0) = "Fuel") And TabelleKostenGesamt.Rows(MaxZeile).Item(2) <> "" Then
                        ' The new date also may not lie after the following fuel entry's date. If
                        ' both checks fail, this later one decides DatumMerk.
                        If CDate(Zeile.Item(1)).Year > CDate(TabelleKostenGesamt.Rows(MaxZeile).Item(1)).Year Or (CDate(Zeile.Item(1)).Year = CDate(TabelleKostenGesamt.Rows(MaxZeile).Item(1)).Year And CDate(Zeile.Item(1)).Month > CDate(TabelleKostenGesamt.Rows(MaxZeile).Item(1)).Month) Or (CDate(Zeile.Item(1)).Year = CDate(TabelleKostenGesamt.Rows(MaxZeile).Item(1)).Year And CDate(Zeile.Item(1)).Month = CDate(TabelleKostenGesamt.Rows(MaxZeile).Item(1)).Month And CDate(Zeile.Item(1)).Day > CDate(TabelleKostenGesamt.Rows(MaxZeile).Item(1)).Day) Then
                            DatumOK = False
                            DatumMerk = CDate(TabelleKostenGesamt.Rows(MaxZeile).Item(1))
                        End If
                    End If
                End If
                If Not DatumOK Then
                    If Optionen.Sprache = "Deutsch" Then
                        Antwort = MsgBox("Das von Ihnen eingegebene Datum passt nicht zum Kilometerstand. Das Datum wird automatisch auf das letzte Tankdatum korrigiert!", MsgBoxStyle.OkCancel, MsgTitle)
                    ElseIf Optionen.Sprache = "English" Then
                        Antwort = MsgBox("The date you entered does not fit the mileage. The date will automatically corrected to the last cronological fueling-date!", MsgBoxStyle.OkCancel, MsgTitle)
                    Else
                        Antwort = MsgBox("Das von Ihnen eingegebene Datum passt nicht zum Kilometerstand. Das Datum wird automatisch auf das letzte Tankdatum korrigiert!", MsgBoxStyle.OkCancel, MsgTitle)
                    End If
                    If Antwort = MsgBoxResult.Cancel Then
                        Fehler = True
                        SelZeile = -1
                        Exit Sub
                    Else
                        ' On OK the entered date is replaced with the neighbor date that was
                        ' violated. In the example, 10 Mar against a following entry on 1 Mar
                        ' becomes 1 Mar.
                        Zeile.Item(1) = DatumMerk
                    End If
                End If

                ' The search window is from just after the preceding fuel entry up to the
                ' following one, or to the end of the table.
                If MinZeile = -1 Then
                    MinZeile = 0
                Else
                    MinZeile = MinZeile + 1
                End If

                If MaxZeile = -1 Then
                    MaxZeile = TabelleKostenGesamt.Rows.Count - 1
                End If

                If MaxZeile >= MinZeile Then
                    For Zf = MinZeile To MaxZeile
                        ' Uses <= on the day, so the new fuel entry goes before existing rows with
                        ' the same date. In the example, 15 Feb inside the window gives the 1 Mar
                        ' row's index.
                        If CDate(Zeile.Item(1)).Year < CDate(TabelleKostenGesamt.Rows(Zf).Item(1)).Year Or (CDate(Zeile.Item(1)).Year = CDate(TabelleKostenGesamt.Rows(Zf).Item(1)).Year And CDate(Zeile.Item(1)).Month < CDate(TabelleKostenGesamt.Rows(Zf).Item(1)).Month) Or (CDate(Zeile.Item(1)).Year = CDate(TabelleKostenGesamt.Rows(Zf).Item(1)).Year And CDate(Zeile.Item(1)).Month = CDate(TabelleKostenGesamt.Rows(Zf).Item(1)).Month And CDate(Zeile.Item(1)).Day <= CDate(TabelleKostenGesamt.Rows(Zf).Item(1)).Day) Then
                            SelZeile = Zf
                            Exit For
                        End If
                    Next Zf
                End If

            Else
                ' Other entries use a strict < comparison, so they go after existing rows with the
                ' same date.
                For Zf = 0 To TabelleKostenGesamt.Rows.Count - 1
                    If CDate(Zeile.Item(1)).Year < CDate(TabelleKostenGesamt.Rows(Zf).Item(1)).Year Or (CDate(Zeile.Item(1)).Year = CDate(TabelleKostenGesamt.Rows(Zf).Item(1)).Year And CDate(Zeile.Item(1)).Month < CDate(TabelleKostenGesamt.Rows(Zf).Item(1)).Month) Or (CDate(Zeile.Item(1)).Year = CDate(TabelleKostenGesamt.Rows(Zf).Item(1)).Year And CDate(Zeile.Item(1)).Month = CDate(TabelleKostenGesamt.Rows(Zf).Item(1)).Month And CDate(Zeile.Item(1)).Day < CDate(TabelleKostenGesamt.Rows(Zf).Item(1)).Day) Then
                        SelZeile = Zf
                        Exit For
                    End If
                Next Zf
            End If

        End If

    End Sub

    ''' <summary>
    ''' Finds the insertion index for a new logbook row in TabelleFahrtenbuchGesamt: the first row
    ''' with a later date and time, or -1 for appending at the end. The comparisons treat column 2
    ''' as a trip's start mileage and column 3 as its end mileage. SelZeile is set even when Fehler
    ''' is raised; Fehler only triggers the message.
    ''' </summary>
    Sub SelZeile_Einfuegen_Fahrtenbuch(ByRef SelZeile As Integer, ByRef Zeile As System.Data.DataRow, ByRef Fehler As Boolean)

        Dim Zf As Integer
        Dim Sprache As String

        SelZeile = -1
        Fehler = False

        If TabelleFahrtenbuchGesamt.Rows.Count > 0 Then
            For Zf = 0 To TabelleFahrtenbuchGesamt.Rows.Count - 1
                If CDate(TabelleFahrtenbuchGesamt.Rows(Zf).Item(0)) > CDate(Zeile.Item(0)) Then
                    SelZeile = Zf
                    Exit For
                End If
            Next Zf

            ' Appending at the end: the new start mileage must not be below the last row's end
            ' mileage.
            If SelZeile = -1 Then
                If CInt(Zeile.Item(2)) < CInt(TabelleFahrtenbuchGesamt.Rows(TabelleFahrtenbuchGesamt.Rows.Count - 1).Item(3)) Then
                    Fehler = True
                End If
            ElseIf SelZeile = 0 Then
                If CInt(Zeile.Item(3)) > CInt(TabelleFahrtenbuchGesamt.Rows(0).Item(2)) Then
                    Fehler = True
                End If
            Else
                ' In between, the new trip has to fit both neighbors: it must end no later than
                ' the next trip starts, and start no earlier than the previous trip ends.
                If CInt(Zeile.Item(3)) > CInt(TabelleFahrtenbuchGesamt.Rows(SelZeile).Item(2)) Or CInt(Zeile.Item(2)) < CInt(TabelleFahrtenbuchGesamt.Rows(SelZeile - 1).Item(3)) Then
                    Fehler = True
                End If
            End If

            If Fehler = True Then
                Sprache = Optionen.Sprache
                If Sprache = "Deutsch" Then
                    MsgBox("Der Kilometerstand passt nicht zum Datum. Bitte korrigieren Sie den Eintrag manuell!", MsgBoxStyle.OkOnly, MsgTitle)
                ElseIf Sprache = "English" Then
                    MsgBox("The mileage does not correspond to the date. Please revise the entry manually!", MsgBoxStyle.OkOnly, MsgTitle)
                Else
                    MsgBox("Der Kilometerstand passt nicht zum Datum. Bitte korrigieren Sie den Eintrag manuell!", MsgBoxStyle.OkOnly, MsgTitle)
                End If
            End If


        End If

    End Sub

    ''' <summary>
    ''' Parses a logbook text such as "24.12.2010 08:15" into day 24, month 12, hour 8 and minute
    ''' 15. All four outputs stay -1 for empty input, and non-numeric parts raise a conversion
    ''' exception.
    ''' </summary>
    Sub Erm_DatumZeit_Fahrtenbuch_Alt(ByVal TextZeile As String, ByRef Monat As Integer, ByRef Tag As Integer, ByRef Stunde As Integer, ByRef Minute As Integer)

        Monat = -1
        Tag = -1
        Stunde = -1
        Minute = -1

        If TextZeile <> "" Then

            ' A dot in position 2 means a one-digit day, which moves the month one position to the
            ' left.
            If Mid(TextZeile, 2, 1) = "." Then
                Tag = CInt(Mid(TextZeile, 1, 1))
                ' Mid returns an empty string past the end of the text, so this checks whether the
                ' text ends after a one-digit month.
                If Mid(TextZeile, 4, 1) = "" Then
                    Monat = CInt(Mid(TextZeile, 3, 1))
                Else
                    Monat = CInt(Mid(TextZeile, 3, 2))
                End If

            Else
                Tag = CInt(Mid(TextZeile, 1, 2))
                If Mid(TextZeile, 5, 1) = "" Then
                    Monat = CInt(Mid(TextZeile, 4, 1))
                Else
                    Monat = CInt(Mid(TextZeile, 4, 2))
                End If

            End If

            ' Time is read from the end: the last two characters are the minutes, and the two
            ' characters four from the end are the hours, which assumes one separator between
            ' them.
            Minute = CInt(Right(TextZeile, 2))
            Stunde = CInt(Mid(TextZeile, Len(TextZeile) - 4, 2))

        End If

    End Sub

    ''' <summary>
    ''' Draws Y-axis tick marks and labels at the left margin RandLinks between Y_0 (the zero line)
    ''' and Y_Max (the top). The smallest fixed step that is at least Maximum is chosen and returned
    ''' through SkalMax. Example: Maximum 180 gives SkalMax 250 and marks at 50 to 250; the 100 mark
    ''' sits at Y_0 - Delta_Y * 100 / 250.
    ''' </summary>
    Sub Zeichne_YSkalaDiagramm(ByRef Grafik As System.Drawing.Graphics, ByRef SkalMax As Single, ByVal Maximum As Single, ByVal Y_0 As Single, ByVal Y_Max As Single, ByVal RandLinks As Single, ByVal ScalPen As System.Drawing.Pen, ByVal ScalFont As System.Drawing.Font, ByVal ScalBrush As System.Drawing.Brush, ByVal WidthMarks As Single)

        Dim Zf As Integer
        Dim Delta_Y As Single
        Dim MarksPosY As Single

        Delta_Y = Y_0 - Y_Max
        Zf = 0

        ' Each label is placed left of the axis by the width of a placeholder as wide as the
        ' label, and raised by half a text height so it centers on its mark.
        If Maximum > 0 And Maximum <= 1 Then
            SkalMax = 1
            For Zf = 1 To 4
                MarksPosY = Y_0 - Delta_Y / 1 * Zf * 0.25
                Grafik.DrawLine(ScalPen, RandLinks, MarksPosY, RandLinks + WidthMarks, MarksPosY)
                Grafik.DrawString(Zf * 0.25, ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("X.XX", ScalFont).Width, MarksPosY - Grafik.MeasureString("X", ScalFont).Height / 2)
            Next Zf
        ElseIf Maximum > 1 And Maximum <= 2 Then
            SkalMax = 2
            For Zf = 1 To 4
                MarksPosY = Y_0 - Delta_Y / 2 * Zf * 0.5
                Grafik.DrawLine(ScalPen, RandLinks, MarksPosY, RandLinks + WidthMarks, MarksPosY)
                Grafik.DrawString(Zf * 0.5, ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("X.X", ScalFont).Width, MarksPosY - Grafik.MeasureString("X", ScalFont).Height / 2)
            Next Zf
        ElseIf Maximum > 2 And Maximum <= 3 Then
            SkalMax = 3
            For Zf = 1 To 3
                MarksPosY = Y_0 - Delta_Y / 3 * Zf
                Grafik.DrawLine(ScalPen, RandLinks, MarksPosY, RandLinks + WidthMarks, MarksPosY)
                Grafik.DrawString(Zf, ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("X", ScalFont).Width, MarksPosY - Grafik.MeasureString("X", ScalFont).Height / 2)
            Next Zf
        ElseIf Maximum > 2 And Maximum <= 5 Then
            SkalMax = 5
            For Zf = 1 To 5
                MarksPosY = Y_0 - Delta_Y / 5 * Zf
                Grafik.DrawLine(ScalPen, RandLinks, MarksPosY, RandLinks + WidthMarks, MarksPosY)
                Grafik.DrawString(Zf, ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("X", ScalFont).Width, MarksPosY - Grafik.MeasureString("X", ScalFont).Height / 2)
            Next Zf
        ElseIf Maximum > 5 And Maximum <= 10 Then
            SkalMax = 10
            For Zf = 1 To 4
                MarksPosY = Y_0 - Delta_Y / 10 * (Zf * 2.5)
                Grafik.DrawLine(ScalPen, RandLinks, MarksPosY, RandLinks + WidthMarks, MarksPosY)
                Grafik.DrawString(Zf * 2.5, ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("X.X", ScalFont).Width, MarksPosY - Grafik.MeasureString("X", ScalFont).Height / 2)
            Next Zf
        ElseIf Maximum > 10 And Maximum <= 15 Then
            SkalMax = 15
            For Zf = 1 To 3
                MarksPosY = Y_0 - Delta_Y / 15 * (Zf * 5)
                Grafik.DrawLine(ScalPen, RandLinks, MarksPosY, RandLinks + WidthMarks, MarksPosY)
                Grafik.DrawString(Zf * 5, ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("XX", ScalFont).Width, MarksPosY - Grafik.MeasureString("X", ScalFont).Height / 2)
            Next Zf
        ElseIf Maximum > 15 And Maximum <= 20 Then
            SkalMax = 20
            For Zf = 1 To 4
                MarksPosY = Y_0 - Delta_Y / 20 * (Zf * 5)
                Grafik.DrawLine(ScalPen, RandLinks, MarksPosY, RandLinks + WidthMarks, MarksPosY)
                Grafik.DrawString(Zf * 5, ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("XX", ScalFont).Width, MarksPosY - Grafik.MeasureString("X", ScalFont).Height / 2)
            Next Zf
        ElseIf Maximum > 20 And Maximum <= 50 Then
            ' Marks at fifths of the height, labelled 10 to 50, which matches SkalMax 50.
            SkalMax = 50
            For Zf = 1 To 5
                MarksPosY = Y_0 - Delta_Y / 5 * Zf
                Grafik.DrawLine(ScalPen, RandLinks, MarksPosY, RandLinks + WidthMarks, MarksPosY)
                Grafik.DrawString(Zf * 10, ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("XX", ScalFont).Width, MarksPosY - Grafik.MeasureString("X", ScalFont).Height / 2)
            Next Zf
        ElseIf Maximum > 50 And Maximum <= 100 Then
            SkalMax = 100
            For Zf = 1 To 4
                MarksPosY = Y_0 - Delta_Y / 100 * (Zf * 25)
                Grafik.DrawLine(ScalPen, RandLinks, MarksPosY, RandLinks + WidthMarks, MarksPosY)
                Grafik.DrawString(Zf * 25, ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("XXX", ScalFont).Width, MarksPosY - Grafik.MeasureString("X", ScalFont).Height / 2)
            Next Zf
        ElseIf Maximum > 100 And Maximum <= 250 Then
            SkalMax = 250
            For Zf = 1 To 5
                MarksPosY = Y_0 - Delta_Y / 250 * (Zf * 50)
                Grafik.DrawLine(ScalPen, RandLinks, MarksPosY, RandLinks + WidthMarks, MarksPosY)
                Grafik.DrawString(Zf * 50, ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("XXX", ScalFont).Width, MarksPosY - Grafik.MeasureString("X", ScalFont).Height / 2)
            Next Zf
        ElseIf Maximum > 250 And Maximum <= 1000 Then
            SkalMax = 1000
            For Zf = 1 To 4
                MarksPosY = Y_0 - Delta_Y / 1000 * (Zf * 250)
                Grafik.DrawLine(ScalPen, RandLinks, MarksPosY, RandLinks + WidthMarks, MarksPosY)
                Grafik.DrawString(Zf * 250, ScalFont, ScalBrush, RandLinks - Grafik.MeasureString("XXXX", ScalFont).Width, MarksPosY - Grafik.MeasureString("X", ScalFont).Height / 2)
            Next Zf
        Else
            ' For Maximum of 0 or less, or above 1000, no marks are drawn and the scale top is
            ' Maximum itself.
            SkalMax = Maximum
        End If

    End Sub

    ''' <summary>
    ''' Refills both combo boxes from scratch with two-digit strings produced by Format: hours from
    ''' 0 to 23, and minutes in steps of 5.
    ''' </summary>
    Sub Befuellen_ZeitComboBoxen(ByRef cmbStunde As System.Windows.Forms.ComboBox, ByRef cmbMinute As System.Windows.Forms.ComboBox)

        Dim Zf As Integer = 0

        cmbStunde.Items.Clear()
        cmbMinute.Items.Clear()

        For Zf = 0 To 23
            cmbStunde.Items.Add(Format(Zf, "00"))
        Next Zf
        For Zf = 0 To 60 Step 5
            cmbMinute.Items.Add(Format(Zf, "00"))
        Next Zf

    End Sub

    ''' <summary>
    ''' Stores Stichwort in TabelleBemerkungen, where column 0 holds a column name and column 1 a
    ''' semicolon-separated list of keywords for that column. A new row is created for an unseen
    ''' column, and a keyword already in the list is not added again.
    ''' </summary>
    Sub Bemerkung_Speichern(ByVal Stichwort As String, ByVal SpaltenName As String)

        Dim Zf As Integer
        Dim StichWortVorhanden As Boolean = False
        Dim StichWortIndex As Integer = -1
        Dim NewBemerkungsRow As System.Data.DataRow = Nothing
        Dim StichWortListe() As String

        If Not TabelleBemerkungen Is Nothing Then
            If TabelleBemerkungen.Rows.Count > 0 Then
                For Zf = 0 To TabelleBemerkungen.Rows.Count - 1
                    If TabelleBemerkungen.Rows(Zf).Item(0) = SpaltenName Then
                        StichWortIndex = Zf
                        Exit For
                    End If
                Next Zf
            Else
                StichWortIndex = -1
            End If

            If StichWortIndex = -1 Then
                NewBemerkungsRow = TabelleBemerkungen.NewRow()
                NewBemerkungsRow.Item(0) = SpaltenName
                NewBemerkungsRow.Item(1) = Stichwort
                TabelleBemerkungen.Rows.Add(NewBemerkungsRow)
            Else
                If TabelleBemerkungen.Rows(StichWortIndex).Item(1) <> "" Then
                    ' Split on ";" so that an exact match is needed. A keyword that is only a
                    ' substring of another one still counts as new.
                    StichWortListe = Split(TabelleBemerkungen.Rows(StichWortIndex).Item(1), ";")
                    If Not StichWortListe Is Nothing Then
                        For Zf = 0 To UBound(StichWortListe)
                            If StichWortListe(Zf) = Stichwort Then
                                StichWortVorhanden = True
                                Exit For
                            End If
                        Next Zf
                    End If
                    If Not StichWortVorhanden Then
                        TabelleBemerkungen.Rows(StichWortIndex).Item(1) = TabelleBemerkungen.Rows(StichWortIndex).Item(1) & ";" & Stichwort
                    End If
                Else
                    TabelleBemerkungen.Rows(StichWortIndex).Item(1) = Stichwort
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Autocompletes txtText from the keyword list stored for SpaltenName. The first keyword that
    ''' starts with the typed text and is longer than it replaces the text. Example: "Rei" with list
    ''' "Reifen;Reinigung" becomes "Reifen" with "fen" selected.
    ''' </summary>
    Sub Bemerkung_Vorschlagen(ByRef txtText As System.Windows.Forms.TextBox, ByVal SpaltenName As String)

        Dim Zf As Integer = 0
        Dim StichWortIndex As Integer
        Dim Text As String

        ' The typed text is kept before the box is changed, because its length marks where the
        ' selection has to begin.
        Text = txtText.Text
        StichWortIndex = -1
        Dim StichWortListe() As String = Nothing

        If Not TabelleBemerkungen Is Nothing Then
            If TabelleBemerkungen.Rows.Count > 0 Then
                For Zf = 0 To TabelleBemerkungen.Rows.Count - 1
                    If SpaltenName = TabelleBemerkungen.Rows(Zf).Item(0) Then
                        StichWortIndex = Zf
                        Exit For
                    End If
                Next Zf

                If StichWortIndex > -1 Then
                    StichWortListe = Split(TabelleBemerkungen.Rows(StichWortIndex).Item(1), ";")
                    If Not StichWortListe Is Nothing Then
                        For Zf = 0 To UBound(StichWortListe)
                            ' The inequality skips a keyword that exactly equals the typed text,
                            ' so a longer keyword with the same prefix can still be offered.
                            If txtText.Text = Mid(StichWortListe(Zf), 1, Len(txtText.Text)) And txtText.Text <> StichWortListe(Zf) Then
                                txtText.Text = StichWortListe(Zf)
                                ' Selecting only the added part lets the next keystroke overwrite
                                ' the suggestion, so typing continues naturally.
                                txtText.SelectionStart = Len(Text)
                                txtText.SelectionLength = Len(txtText.Text) - txtText.SelectionStart
                                Exit For
                            End If
                        Next Zf
                    End If
                End If
            End If
        End If

    End Sub

End Module
