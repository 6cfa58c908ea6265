''' <summary>
''' Lets the user choose which parts of a vehicle cost evaluation to print: an overview of all
''' costs, a fuel consumption and price chart, a mileage chart and a month-by-month cost list. It
''' then prints them through pdcAuswDrucken. The check box states are loaded from Optionen and
''' written back to it, so the choice is kept between openings. cmdDrucken_Click sets the month
''' cursor TempJahr/TempMonat and starts the job, and pdcAuswDrucken_PrintPage then runs once per
''' page. Each page draws the charts through Drucken_Gesamt, Drucken_Kraftst and Drucken_FahrtStr in
''' that order before the list. Progress from one page to the next is held in the TeilDruckFertig
''' flags, the month cursor and two static counters inside PrintPage, and every page ends by setting
''' HasMorePages.
''' </summary>
Public Class frmAuswertungDrucken
    Private TeilDruckFertig_Tabelle As Boolean = False
    ''' <summary>
    ''' Each of these three flags becomes True once its chart has been drawn or its check box is
    ''' found unchecked. PrintPage draws a chart only while every chart before it is True and its
    ''' own flag is still False. This keeps the order overview, fuel, mileage when a page break
    ''' falls between two charts, and stops a chart drawn on an earlier page from being drawn again.
    ''' </summary>
    Private TeilDruckFertig_GraphGesamt As Boolean = False
    Private TeilDruckFertig_GraphKraftst As Boolean = False
    Private TeilDruckFertig_GraphFahrtst As Boolean = False
    ''' <summary>
    ''' TempJahr and TempMonat form the month cursor of the cost list, as a year and a month.
    ''' cmdDrucken_Click sets them from StartDatumGraf before printing, and PrintPage moves them
    ''' forward one month after each finished month. Because they are fields and not locals, a list
    ''' that spans several pages picks up at the right month on the next PrintPage call.
    ''' </summary>
    Private TempJahr As Integer
    Private TempMonat As Integer

    ''' <summary>
    ''' Wird nach dem Erzeugen und Laden des Formulars ausgeführt.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>Setzt die Sprache und die gespeicherten Druckoptionen.</remarks>
    Private Sub frmAuswertungDrucken_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Vorbereitungen
        Call Sprache_Einstellen_Drucken()
        ' Shows the last saved print choice. FormClosed writes the same four options back, so the
        ' two handlers must stay in step if a check box is added or removed.
        chkTabelle.Checked = Optionen.DruckTabelle
        chkGesamtUebers.Checked = Optionen.DruckGesamt
        chkKraftst.Checked = Optionen.DruckKraftst
        chkFahrtstr.Checked = Optionen.DruckFahrtst
    End Sub

    Private Sub frmAuswertungDrucken_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        'Vorbereitungen
        Optionen.DruckTabelle = chkTabelle.Checked
        Optionen.DruckGesamt = chkGesamtUebers.Checked
        Optionen.DruckKraftst = chkKraftst.Checked
        Optionen.DruckFahrtst = chkFahrtstr.Checked
    End Sub

    ''' <summary>
    ''' Closing here still raises FormClosed, so the check box states are saved even though nothing
    ''' is printed.
    ''' </summary>
    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        ' Abbrechen
        Me.Close()
    End Sub

    Private Sub cmdDrucken_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDrucken.Click
        'Dokumentenname festlegen
        pdcAuswDrucken.DocumentName = "CarOrg_" & Erm_FzgName(Optionen.DefFzgID) & "_" & Format(System.DateTime.Today, "yyMMdd")
        ' The dialog must hold the document before ShowDialog, so that the printer and page
        ' settings the user picks are applied to pdcAuswDrucken, whose DefaultPageSettings
        ' PrintPage reads.
        pdgAuswDrucken.Document = pdcAuswDrucken
        If pdgAuswDrucken.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            ' The cursor must be set before Print, because the list in PrintPage starts at this
            ' year and month. StartDatumGraf holds the year at index 0, the month at 1 and the day
            ' at 2. The day is not part of the cursor; it only filters rows of the first month.
            TempJahr = StartDatumGraf(0)
            TempMonat = StartDatumGraf(1)
            ' Print raises PrintPage for each page on this call and returns after the last page.
            ' Only then is the form closed.
            pdcAuswDrucken.Print()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Handles one printed page. It lays out a header, then places each chosen chart from top to
    ''' bottom at the cursor DiaY, then fills the rest of the page with list rows month by month.
    ''' When a part does not fit, ZuschneideFlag ends the page and HasMorePages asks for another
    ''' call. The static counters and the class fields carry the position over to that next call.
    ''' </summary>
    Private Sub pdcAuswDrucken_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pdcAuswDrucken.PrintPage
        ' AktZeile is the index of the next row to print in the current month's sorted view. It is
        ' static so that a month split across pages resumes at its first unprinted row. It is set
        ' back to 0 after a month's sum line is drawn, after an empty month, and after the last
        ' page of a job.
        Static AktZeile As Integer
        ' SeitenNr counts the pages already finished in this job, starting at 0, and is printed as
        ' SeitenNr + 1. It is reset to 0 on the last page, so the next job starts again at page 1.
        Static SeitenNr As Integer
        Dim Breite, Hoehe As Integer
        Dim LinkerRand, RechterRand, ObererRand, UntererRand As Integer
        ' KopfZeile is the gray title band. The four Rahmen rectangles are the areas for the three
        ' charts and the list; their final Y is set from DiaY only when the part is actually
        ' drawn.
        Dim KopfZeile, RahmenGesamt, RahmenKraftst, RahmenFahrtst, RahmenTabelle As Rectangle
        ' Texte holds the four cell strings of one list row: cost type, remark, amount and
        ' currency. It goes to Drucken_ZeilenHoehe_Ermitteln and Drucken_Zeile together with
        ' SpaltenBreite_Zelle.
        Dim Texte(3) As String
        Dim SpaltenBreite_Zelle(3) As Single
        Dim ZeilenHoehe, ZeilenHoehe_Inhalt As Single
        Dim SummeMonat As Single
        ' DatenBreite is the running x offset while the four column heads are drawn from left to
        ' right. It is reset for each month heading.
        Dim DatenBreite As Single = 0
        ' MonatAusgegeben becomes True once every row of the current month has been handled. Only
        ' then may the sum line be printed and the cursor moved to the next month.
        Dim MonatAusgegeben As Boolean = False
        ' ZuschneideFlag marks that this page is full. Later parts are skipped, and the footer is
        ' drawn with HasMorePages True unless LetzteSeite is set as well.
        Dim ZuschneideFlag As Boolean = False
        ' LetzteSeite is set when nothing is left to print after this page, which ends the job and
        ' resets the static counters.
        Dim LetzteSeite As Boolean
        Dim RestPlatz As Single
        Dim Eintragen As Boolean
        Dim i As Integer
        'DataTable's für Tabellen-Temp + View-Temp
        Dim TabelleKostenFilterTemp As New DataTable
        Dim TabelleKostenFilterViewTemp As New DataView(TabelleKostenFilterTemp)
        Dim RowNeu As DataRow

        'Seitenparameter ermitteln
        Breite = Me.pdcAuswDrucken.DefaultPageSettings.PaperSize.Width
        Hoehe = Me.pdcAuswDrucken.DefaultPageSettings.PaperSize.Height
        LinkerRand = Me.pdcAuswDrucken.DefaultPageSettings.Margins.Left
        RechterRand = Me.pdcAuswDrucken.DefaultPageSettings.Margins.Right
        ObererRand = Me.pdcAuswDrucken.DefaultPageSettings.Margins.Top
        UntererRand = Me.pdcAuswDrucken.DefaultPageSettings.Margins.Bottom

        'Papierausrichtung?
        Dim PaperTausch As Integer
        ' PaperSize always describes the sheet in its upright form. For landscape, width and
        ' height are swapped so that Breite is the horizontal extent and Hoehe the vertical one in
        ' every layout formula below.
        If Me.pdcAuswDrucken.DefaultPageSettings.Landscape = True Then
            PaperTausch = Breite
            Breite = Hoehe
            Hoehe = PaperTausch
        End If

        'Größe und Position der Rahmen festlegen:
        KopfZeile = New Rectangle(LinkerRand, ObererRand, Breite - LinkerRand - RechterRand, CInt(Hoehe * 0.05))
        ' All four rectangles start at the same Y, just below the header plus a gap of 2 % of the
        ' page height, before DiaY moves them. Example: 158 + 23.38 gives Y 181; the overview
        ' chart is CInt(350.7) = 351 high, so its bottom is 532.
        RahmenGesamt = New Rectangle(LinkerRand, CInt(KopfZeile.Bottom + Hoehe * 0.02), KopfZeile.Width, CInt(Hoehe * 0.3))
        ' The fuel chart takes the height left under a 30 % overview chart, minus the gap, the
        ' bottom margin and 5 % kept for the footer. Example: 1169 - 532 - 23.38 - 100 - 58.45 =
        ' 455.17, which gives 455.
        RahmenKraftst = New Rectangle(LinkerRand, CInt(KopfZeile.Bottom + Hoehe * 0.02), KopfZeile.Width, CInt(Hoehe - RahmenGesamt.Bottom - Hoehe * 0.02 - UntererRand - Hoehe * 0.05))
        RahmenFahrtst = New Rectangle(LinkerRand, CInt(KopfZeile.Bottom + Hoehe * 0.02), KopfZeile.Width, CInt(Hoehe * 0.3))
        ' The list area runs from below the header to 5 % of the page height above the bottom
        ' margin. Example: 1169 - 100 - 58 - 23.38 - 100 - 58.45 = 829.17, which gives 829, so its
        ' bottom lies at 181 + 829 = 1010. Every fit test for list rows compares against this
        ' bottom.
        RahmenTabelle = New Rectangle(LinkerRand, CInt(KopfZeile.Bottom + Hoehe * 0.02), KopfZeile.Width, CInt(Hoehe - ObererRand - KopfZeile.Height - Hoehe * 0.02 - UntererRand - Hoehe * 0.05))

        'Schriften festlegen
        Dim SchriftArialN10 As New Font("Arial", 10, FontStyle.Regular)
        Dim SchriftArialN12 As New Font("Arial", 12, FontStyle.Regular)
        Dim SchriftArialF12 As New Font("Arial", 12, FontStyle.Bold)
        Dim SchriftArialN14 As New Font("Arial", 14, FontStyle.Regular)
        Dim SchriftArialF16 As New Font("Arial", 16, FontStyle.Bold)

        'Stift + Pinsel
        Dim PinselSchwarz As New SolidBrush(Color.Black)
        Dim PinselGrau As New SolidBrush(Color.Gray)
        Dim StiftSchwarz As New Pen(Color.Black)

        'Spaltenbreiten festlegen
        SpaltenBreite_Zelle(0) = CSng((Breite - LinkerRand - RechterRand) * 0.25)
        SpaltenBreite_Zelle(1) = CSng((Breite - LinkerRand - RechterRand) * 0.45)
        SpaltenBreite_Zelle(2) = CSng((Breite - LinkerRand - RechterRand) * 0.15)
        SpaltenBreite_Zelle(3) = CSng((Breite - LinkerRand - RechterRand) * 0.15)


        'Nach dem Normalbetrieb

        'Kopfzeile
        ' The base line height is 1.2 times the height of "X" in Arial 12. The month heading,
        ' column heads and sum line use it. Content rows use the measured height from
        ' Drucken_ZeilenHoehe_Ermitteln instead.
        ZeilenHoehe = CSng(e.Graphics.MeasureString("X", SchriftArialN12).Height * 1.2)
        Dim AngezeigterZeitraum As String

        ' The heading shows the vehicle name and the date range, both dates written as
        ' day.month.year from index 2, 1 and 0 of StartDatumGraf and EndDatumGraf. Any language
        ' other than English uses the German text.
        If Optionen.Sprache = "Deutsch" Then
            AngezeigterZeitraum = "Übersicht für " & Erm_FzgName(Optionen.DefFzgID) & " (" & StartDatumGraf(2) & "." & StartDatumGraf(1) & "." & StartDatumGraf(0) & " bis " & EndDatumGraf(2) & "." & EndDatumGraf(1) & "." & EndDatumGraf(0) & ")"
        ElseIf Optionen.Sprache = "English" Then
            AngezeigterZeitraum = "Overview for " & Erm_FzgName(Optionen.DefFzgID) & " (" & StartDatumGraf(2) & "." & StartDatumGraf(1) & "." & StartDatumGraf(0) & " to " & EndDatumGraf(2) & "." & EndDatumGraf(1) & "." & EndDatumGraf(0) & ")"
        Else
            AngezeigterZeitraum = "Übersicht für " & Erm_FzgName(Optionen.DefFzgID) & " (" & StartDatumGraf(2) & "." & StartDatumGraf(1) & "." & StartDatumGraf(0) & " bis " & EndDatumGraf(2) & "." & EndDatumGraf(1) & "." & EndDatumGraf(0) & ")"
        End If

        e.Graphics.FillRectangle(PinselGrau, KopfZeile)
        e.Graphics.DrawRectangle(StiftSchwarz, KopfZeile)
        ' The title is centered both ways in the header band: half the leftover width is added to
        ' the left margin, and half the leftover height to the top margin.
        e.Graphics.DrawString(AngezeigterZeitraum, SchriftArialF16, PinselSchwarz, LinkerRand + (Breite - LinkerRand - RechterRand - e.Graphics.MeasureString(AngezeigterZeitraum, SchriftArialF16).Width) / 2, ObererRand + (KopfZeile.Height - e.Graphics.MeasureString(AngezeigterZeitraum, SchriftArialF16).Height) / 2)

        ' DiaX is the left edge of every list line. DiaY is the vertical drawing cursor: it starts
        ' below the header plus the gap and moves down after each part, so each part is placed
        ' directly below the one before it.
        Dim DiaX As Single = RahmenTabelle.Left
        Dim DiaY As Single = CSng(KopfZeile.Bottom + Hoehe * 0.02)

        'Gesamtübersicht, wenn gewählt:
        If chkGesamtUebers.Checked = True Then
            ' The overview chart is drawn only on the first page that reaches this point, because
            ' its flag stays True afterwards. It is never checked for fit, since it is the first
            ' part on the page.
            If TeilDruckFertig_GraphGesamt = False Then
                RahmenGesamt.Y = CInt(DiaY)
                e.Graphics.DrawRectangle(StiftSchwarz, RahmenGesamt)
                Drucken_Gesamt(sender, e, RahmenGesamt)
                TeilDruckFertig_GraphGesamt = True
                DiaY = CSng(RahmenGesamt.Bottom + Hoehe * 0.02)
            End If
        Else
            ' An unchecked chart counts as done, so it does not hold back the charts and the list
            ' that wait for it.
            TeilDruckFertig_GraphGesamt = True
        End If

        'Kraftstoff-Überblick wenn gewählt:
        If chkKraftst.Checked = True Then
            ' The fuel chart waits until the overview is done, whether it was drawn on this page
            ' or on an earlier one.
            If TeilDruckFertig_GraphGesamt = True And TeilDruckFertig_GraphKraftst = False Then
                RahmenKraftst.Y = CInt(DiaY)
                e.Graphics.DrawRectangle(StiftSchwarz, RahmenKraftst)
                Drucken_Kraftst(sender, e, RahmenKraftst)
                TeilDruckFertig_GraphKraftst = True
                DiaY = CSng(RahmenKraftst.Bottom + Hoehe * 0.02)

                'Bei knapper Platzierung: "neue" Seite beginnen
                If DiaY > 0.75 * Hoehe Then
                    ZuschneideFlag = True
                    If chkFahrtstr.Checked = False And chkTabelle.Checked = False Then
                        LetzteSeite = True
                    End If
                End If
            End If
        Else
            TeilDruckFertig_GraphKraftst = True
        End If

        'Fahrtstreckenübersicht, wenn gewählt:
        If ZuschneideFlag = False Then
            If chkFahrtstr.Checked = True Then
                ' The mileage chart needs both earlier flags to be True, which keeps it from ever
                ' being drawn above a pending overview or fuel chart.
                If TeilDruckFertig_GraphGesamt = True And TeilDruckFertig_GraphKraftst = True And TeilDruckFertig_GraphFahrtst = False Then
                    RahmenFahrtst.Y = CInt(DiaY)
                    e.Graphics.DrawRectangle(StiftSchwarz, RahmenFahrtst)
                    Drucken_FahrtStr(sender, e, RahmenFahrtst)
                    TeilDruckFertig_GraphFahrtst = True
                    DiaY = CSng(RahmenFahrtst.Bottom + Hoehe * 0.02)

                    'Bei knapper Platzierung: "neue" Seite beginnen
                    If DiaY > 0.75 * Hoehe Then
                        ZuschneideFlag = True
                        If chkTabelle.Checked = False Then
                            LetzteSeite = True
                        End If
                    End If
                End If
            Else
                TeilDruckFertig_GraphFahrtst = True
            End If
        End If

        'Tabellen-Übersicht, wenn gewählt:
        If ZuschneideFlag = False Then
            If chkTabelle.Checked = True Then
                ' The list starts only after all three charts are done, either on this page or on
                ' earlier ones.
                If TeilDruckFertig_GraphGesamt = True And TeilDruckFertig_GraphKraftst = True And TeilDruckFertig_GraphFahrtst = True Then
                    ' Each pass handles the month given by TempJahr/TempMonat. The loop is left at
                    ' the end of the range, when a page break is needed, or after the cursor has
                    ' moved on.
                    While True
                        'Nicht weiterdrucken, wenn alles gedruckt
                        If TempJahr > EndDatumGraf(0) Or (TempJahr = EndDatumGraf(0) And TempMonat > EndDatumGraf(1)) Then
                            LetzteSeite = True
                            Exit While
                        End If

                        'View zu einem Monat filtern
                        If TabelleKostenGesamt.Rows.Count > 0 Then
                            ' A new table and view are built for every month. The view is bound to
                            ' the new table, since a view made for the old one would still show
                            ' the previous month.
                            TabelleKostenFilterTemp = New DataTable
                            TabelleKostenFilterViewTemp = New DataView(TabelleKostenFilterTemp)

                            'TabelleKostenFilterTemp vorbereiten
                            TabelleKostenFilterTemp.Columns.Add("Kostenart")
                            TabelleKostenFilterTemp.Columns.Add("Datum")
                            TabelleKostenFilterTemp.Columns.Add("Bemerkungen_1")
                            TabelleKostenFilterTemp.Columns.Add("Bemerkungen_2")
                            TabelleKostenFilterTemp.Columns.Add("Vollgetankt")
                            TabelleKostenFilterTemp.Columns.Add("Betrag")
                            TabelleKostenFilterTemp.Columns.Add("Waehrung")
                            ' The column types can still be changed here because the table has no
                            ' rows yet. The date column allows sorting and Day tests, and the
                            ' amount column is what the sum multiplies.
                            TabelleKostenFilterTemp.Columns(1).DataType = GetType(System.DateTime)
                            TabelleKostenFilterTemp.Columns(4).DataType = GetType(Boolean)
                            TabelleKostenFilterTemp.Columns(5).DataType = GetType(Single)

                            'Relevante Rows übertragen
                            'Alle durchlaufen und passende raussuchen
                            For i = 0 To (TabelleKostenGesamt.Rows.Count - 1)
                                'Reihe passt zum angez. Monat
                                If CDate(TabelleKostenGesamt.Rows(i).Item(1)).Year = TempJahr And CDate(TabelleKostenGesamt.Rows(i).Item(1)).Month = TempMonat Then
                                    'Temp-Row erstellen
                                    RowNeu = TabelleKostenFilterTemp.NewRow
                                    'Spalte 0
                                    RowNeu.Item(0) = TabelleKostenGesamt.Rows(i).Item(0)
                                    'Spalte 1
                                    RowNeu.Item(1) = TabelleKostenGesamt.Rows(i).Item(1)
                                    'Spalte 2
                                    RowNeu.Item(2) = TabelleKostenGesamt.Rows(i).Item(2)
                                    'Spalte 3
                                    RowNeu.Item(3) = TabelleKostenGesamt.Rows(i).Item(3)
                                    'Spalte 4
                                    RowNeu.Item(4) = TabelleKostenGesamt.Rows(i).Item(4)
                                    'Spalte 5
                                    RowNeu.Item(5) = TabelleKostenGesamt.Rows(i).Item(5)
                                    'Spalte 6
                                    RowNeu.Item(6) = TabelleKostenGesamt.Rows(i).Item(6)
                                    'Dann einfach hinzufuegen!
                                    TabelleKostenFilterTemp.Rows.Add(RowNeu)
                                End If
                                'Beenden, wenn schon größeres Datum als geplant
                                If CDate(TabelleKostenGesamt.Rows(i).Item(1)).Year > TempJahr Or (CDate(TabelleKostenGesamt.Rows(i).Item(1)).Year = TempJahr And CDate(TabelleKostenGesamt.Rows(i).Item(1)).Month > TempMonat) Then
                                    Exit For
                                End If
                            Next
                            ' Sorting by cost type groups the printed rows by type. The sum below
                            ' walks the unsorted table, which gives the same total because
                            ' addition does not depend on order.
                            TabelleKostenFilterViewTemp.Sort = "Kostenart"
                            'Summe berechnen, falls nötig
                            SummeMonat = 0
                            If TabelleKostenFilterTemp.Rows.Count > 0 Then
                                For i = 0 To (TabelleKostenFilterTemp.Rows.Count - 1)
                                    Eintragen = False
                                    'Row überprüfen!
                                    'Bedingung für Monat+Jahr: "Monatsansicht"
                                    If TempJahr = StartDatumGraf(0) And TempMonat = StartDatumGraf(1) And TempJahr = EndDatumGraf(0) And TempMonat = EndDatumGraf(1) Then
                                        If CDate(TabelleKostenFilterTemp.Rows(i).Item(1)).Day >= StartDatumGraf(2) And CDate(TabelleKostenFilterTemp.Rows(i).Item(1)).Day <= EndDatumGraf(2) Then
                                            Eintragen = True
                                        End If
                                    ElseIf TempJahr = StartDatumGraf(0) And TempMonat = StartDatumGraf(1) And (TempJahr <> EndDatumGraf(0) Or TempMonat <> EndDatumGraf(1)) Then
                                        If CDate(TabelleKostenFilterTemp.Rows(i).Item(1)).Day >= StartDatumGraf(2) Then
                                            Eintragen = True
                                        End If
                                    ElseIf TempJahr = EndDatumGraf(0) And TempMonat = EndDatumGraf(1) And (TempJahr <> StartDatumGraf(0) Or TempMonat <> StartDatumGraf(1)) Then
                                        If CDate(TabelleKostenFilterTemp.Rows(i).Item(1)).Day <= EndDatumGraf(2) Then
                                            Eintragen = True
                                        End If
                                    Else
                                        Eintragen = True
                                    End If
                                    If Eintragen = True Then
                                        'Betrag umrechnen
                                        Dim Faktor As Single = 0
                                        ' Each amount is scaled by its currency factor relative to
                                        ' the standard currency. A currency name not found in
                                        ' Waehrung sets the whole sum to -1 and stops summing. A sum
                                        ' of -1 prints as the error text instead of a number.
                                        For k As Integer = 0 To UBound(Waehrung)
                                            If Waehrung(k).Name = TabelleKostenFilterTemp.Rows(i).Item(6) Then
                                                ' The factor converts the row's currency into the
                                                ' standard currency. Example: a currency factor of
                                                ' 1.5 with a standard factor of 1 turns an amount of
                                                ' 10.00 into 15.00 in the sum.
                                                Faktor = Waehrung(k).Faktor / Optionen.StdWaehrung.Faktor
                                                Exit For
                                            End If
                                        Next
                                        'Nur wenn Faktor höher 0
                                        If Faktor > 0 Then
                                            SummeMonat += TabelleKostenFilterTemp.Rows(i).Item(5) * Faktor
                                        Else
                                            SummeMonat = -1
                                            ' This Exit For leaves the row loop, not the currency
                                            ' loop, which has already ended. Rows after the
                                            ' failing one are not added, and the -1 is kept.
                                            Exit For
                                        End If
                                    End If
                                Next
                            End If
                        End If

                        'View ausgeben:
                        If TabelleKostenFilterTemp.Rows.Count > 0 Then
                            ' A month starting fresh (AktZeile 0) gets its heading and column
                            ' heads first. A month resumed on a new page continues with its rows
                            ' and gets no heading again.
                            If AktZeile = 0 Then
                                DatenBreite = 0

                                'Prüfen, ob Spaltenköpfe + Monat noch auf die Seite passen:
                                'ZeilenHoehe zuerst grob berechnen
                                'Muss getan werden, damit überhaupt etwas überprüft werden kann
                                'findet natürlich auch in der Funktion "Drucken_ZeilenHoehe_Ermitteln" statt
                                RestPlatz = DiaY + 3 * ZeilenHoehe
                                If RestPlatz <= RahmenTabelle.Bottom Then
                                    ' The month heading reads month.year with a two-digit month;
                                    ' month 3 is written as 03.
                                    e.Graphics.DrawString(Format(TempMonat, "00") & "." & TempJahr, SchriftArialF12, PinselSchwarz, DiaX, DiaY)
                                    DiaY += ZeilenHoehe

                                    'Tabellenkopf ausgeben
                                    e.Graphics.FillRectangle(PinselGrau, RahmenTabelle.Left, DiaY, RahmenTabelle.Width, ZeilenHoehe)
                                    ' Head captions come from TabelleKostenAnzeige: column 0 for
                                    ' the first cell, then columns 2, 3 and 4 for the other three,
                                    ' so column 1 of that table is not printed. Each caption is
                                    ' vertically centered within ZeilenHoehe using the height of
                                    ' "X".
                                    For i = 0 To 3
                                        e.Graphics.DrawRectangle(StiftSchwarz, RahmenTabelle.Left + DatenBreite, DiaY, SpaltenBreite_Zelle(i), ZeilenHoehe)
                                        If i = 0 Then
                                            e.Graphics.DrawString(TabelleKostenAnzeige.Columns(i).Caption, SchriftArialN12, PinselSchwarz, RahmenTabelle.Left + DatenBreite, DiaY + ZeilenHoehe / 2 - e.Graphics.MeasureString("X", SchriftArialN12).Height / 2)
                                        Else
                                            e.Graphics.DrawString(TabelleKostenAnzeige.Columns(i + 1).Caption, SchriftArialN12, PinselSchwarz, RahmenTabelle.Left + DatenBreite, DiaY + ZeilenHoehe / 2 - e.Graphics.MeasureString("X", SchriftArialN12).Height / 2)
                                        End If
                                        DatenBreite += SpaltenBreite_Zelle(i)
                                    Next
                                    DiaY += ZeilenHoehe

                                Else
                                    'Neue Seite anfangen!!!
                                    ZuschneideFlag = True
                                    MonatAusgegeben = False
                                    LetzteSeite = False
                                    Exit While
                                End If
                            End If

                            'Alle Rows in dem View ausgeben
                            While True
                                'Wenn alle bearbeitet -> Abbrechen:
                                If AktZeile > (TabelleKostenFilterTemp.Rows.Count - 1) Then
                                    MonatAusgegeben = True
                                    Exit While
                                End If
                                Eintragen = False
                                'Row überprüfen!
                                'Bedingung für Monat+Jahr: "Monatsansicht"
                                If TempJahr = StartDatumGraf(0) And TempMonat = StartDatumGraf(1) And TempJahr = EndDatumGraf(0) And TempMonat = EndDatumGraf(1) Then
                                    If CDate(TabelleKostenFilterViewTemp(AktZeile).Item(1)).Day >= StartDatumGraf(2) And CDate(TabelleKostenFilterViewTemp(AktZeile).Item(1)).Day <= EndDatumGraf(2) Then
                                        Eintragen = True
                                    End If
                                ElseIf TempJahr = StartDatumGraf(0) And TempMonat = StartDatumGraf(1) And (TempJahr <> EndDatumGraf(0) Or TempMonat <> EndDatumGraf(1)) Then
                                    If CDate(TabelleKostenFilterViewTemp(AktZeile).Item(1)).Day >= StartDatumGraf(2) Then
                                        Eintragen = True
                                    End If
                                ElseIf TempJahr = EndDatumGraf(0) And TempMonat = EndDatumGraf(1) And (TempJahr <> StartDatumGraf(0) Or TempMonat <> StartDatumGraf(1)) Then
                                    If CDate(TabelleKostenFilterViewTemp(AktZeile).Item(1)).Day <= EndDatumGraf(2) Then
                                        Eintragen = True
                                    End If
                                Else
                                    Eintragen = True
                                End If
                                'Eintragen
                                If Eintragen = True Then
                                    'Inhalt der Zelle constructen:
                                    Texte(0) = CStr(TabelleKostenFilterViewTemp(AktZeile).Item(0))
                                    ' For fuel rows the middle cell joins the distance in column 2
                                    ' and the litres in column 3. Example: "512" and "40.5" give
                                    ' "512 km (40.5 l)"; with only the distance it is "512 km",
                                    ' with only the litres "40.5 l", and with neither the cell is
                                    ' empty.
                                    If TabelleKostenFilterViewTemp(AktZeile).Item(0) = "Tanken" Or TabelleKostenFilterViewTemp(AktZeile).Item(0) = "Fuel" Then
                                        If TabelleKostenFilterViewTemp(AktZeile).Item(2) <> "" And TabelleKostenFilterViewTemp(AktZeile).Item(3) <> "" Then
                                            Texte(1) = TabelleKostenFilterViewTemp(AktZeile).Item(2) & " km (" & TabelleKostenFilterViewTemp(AktZeile).Item(3) & " l)"
                                        ElseIf TabelleKostenFilterViewTemp(AktZeile).Item(2) <> "" And TabelleKostenFilterViewTemp(AktZeile).Item(3) = "" Then
                                            Texte(1) = TabelleKostenFilterViewTemp(AktZeile).Item(2) & " km"
                                        ElseIf TabelleKostenFilterViewTemp(AktZeile).Item(2) = "" And TabelleKostenFilterViewTemp(AktZeile).Item(3) <> "" Then
                                            Texte(1) = TabelleKostenFilterViewTemp(AktZeile).Item(3) & " l"
                                        Else
                                            Texte(1) = ""
                                        End If
                                    Else
                                        ' For every other cost type only the first remark is
                                        ' shown; column 3 is not printed.
                                        If TabelleKostenFilterViewTemp(AktZeile).Item(2) <> "" Then
                                            Texte(1) = CStr(TabelleKostenFilterViewTemp(AktZeile).Item(2))
                                        Else
                                            Texte(1) = ""
                                        End If
                                    End If
                                    ' The amount is printed with two decimals in its own currency,
                                    ' without conversion. The currency name goes into the last
                                    ' cell, while only the sum line is in the standard currency.
                                    Texte(2) = Format(CSng(TabelleKostenFilterViewTemp(AktZeile).Item(5)), "0.00")
                                    Texte(3) = CStr(TabelleKostenFilterViewTemp(AktZeile).Item(6))

                                    'Passt die Zeile überhaupt noch auf die Seite?
                                    ZeilenHoehe_Inhalt = Drucken_ZeilenHoehe_Ermitteln(SpaltenBreite_Zelle, Texte, SchriftArialN12, sender, e)
                                    RestPlatz = DiaY + ZeilenHoehe_Inhalt
                                    If RestPlatz > RahmenTabelle.Bottom Then
                                        MonatAusgegeben = False
                                        LetzteSeite = False
                                        ZuschneideFlag = True
                                        Exit While
                                    End If
                                    ' Draws the four cells of the row with the widths in
                                    ' SpaltenBreite_Zelle, starting at DiaX/DiaY.
                                    Drucken_Zeile(DiaX, DiaY, SchriftArialN12, Texte, SpaltenBreite_Zelle, False, sender, e)
                                End If
                                ' AktZeile also advances over rows left out by the day filter, so
                                ' those rows are never tested again on a later page.
                                AktZeile += 1
                            End While
                        Else
                            'Kein Eintrag nötig
                            MonatAusgegeben = True
                        End If

                        'Summe eintragen, sofern es zu Beginn eine wollte
                        If MonatAusgegeben = True Then
                            ' A month with rows gets a sum line. A month with none skips straight
                            ' to the next month in the Else branch below.
                            If TabelleKostenFilterTemp.Rows.Count > 0 Then
                                ' The fit test uses ZeilenHoehe_Inhalt, the height measured last
                                ' for a content row, while the sum line itself moves DiaY by
                                ' ZeilenHoehe. If it does not fit, AktZeile remains past the last
                                ' row, so the next page skips both the heading and the rows and
                                ' goes straight to this sum line.
                                RestPlatz = DiaY + ZeilenHoehe_Inhalt
                                If RestPlatz <= RahmenTabelle.Bottom Then
                                    'Summe eintragen:
                                    If Optionen.Sprache = "Deutsch" Then
                                        ' The label is right-aligned to the end of the second
                                        ' column, so it sits just left of the amount column.
                                        e.Graphics.DrawString("Summe:", SchriftArialN12, PinselSchwarz, RahmenTabelle.Left + SpaltenBreite_Zelle(0) + SpaltenBreite_Zelle(1) - e.Graphics.MeasureString("Summe:", SchriftArialN12).Width, DiaY + ZeilenHoehe / 2 - e.Graphics.MeasureString("X", SchriftArialN12).Height / 2)
                                    ElseIf Optionen.Sprache = "English" Then
                                        e.Graphics.DrawString("Total:", SchriftArialN12, PinselSchwarz, RahmenTabelle.Left + SpaltenBreite_Zelle(0) + SpaltenBreite_Zelle(1) - e.Graphics.MeasureString("Total:", SchriftArialN12).Width, DiaY + ZeilenHoehe / 2 - e.Graphics.MeasureString("X", SchriftArialN12).Height / 2)
                                    Else
                                        e.Graphics.DrawString("Summe:", SchriftArialN12, PinselSchwarz, RahmenTabelle.Left + SpaltenBreite_Zelle(0) + SpaltenBreite_Zelle(1) - e.Graphics.MeasureString("Summe:", SchriftArialN12).Width, DiaY + ZeilenHoehe / 2 - e.Graphics.MeasureString("X", SchriftArialN12).Height / 2)
                                    End If
                                    ' The sum is right-aligned in the amount column, followed by
                                    ' the standard currency name in the last column. A sum of -1
                                    ' prints the error text in the amount column instead.
                                    If SummeMonat > -1 Then
                                        e.Graphics.DrawString(Format(SummeMonat, "0.00"), SchriftArialN12, PinselSchwarz, RahmenTabelle.Left + SpaltenBreite_Zelle(0) + SpaltenBreite_Zelle(1) + SpaltenBreite_Zelle(2) - e.Graphics.MeasureString(Format(SummeMonat, "0.00"), SchriftArialN12).Width, DiaY + ZeilenHoehe / 2 - e.Graphics.MeasureString("X", SchriftArialN12).Height / 2)
                                        e.Graphics.DrawString(Optionen.StdWaehrung.Name, SchriftArialN12, PinselSchwarz, RahmenTabelle.Left + SpaltenBreite_Zelle(0) + SpaltenBreite_Zelle(1) + SpaltenBreite_Zelle(2), DiaY + ZeilenHoehe / 2 - e.Graphics.MeasureString("X", SchriftArialN12).Height / 2)
                                    Else
                                        If Optionen.Sprache = "Deutsch" Then
                                            e.Graphics.DrawString("Fehler", SchriftArialN12, PinselSchwarz, RahmenTabelle.Left + SpaltenBreite_Zelle(0) + SpaltenBreite_Zelle(1) + SpaltenBreite_Zelle(2) - e.Graphics.MeasureString("Fehler", SchriftArialN12).Width, DiaY + ZeilenHoehe / 2 - e.Graphics.MeasureString("X", SchriftArialN12).Height / 2)
                                        ElseIf Optionen.Sprache = "English" Then
                                            e.Graphics.DrawString("Error", SchriftArialN12, PinselSchwarz, RahmenTabelle.Left + SpaltenBreite_Zelle(0) + SpaltenBreite_Zelle(1) + SpaltenBreite_Zelle(2) - e.Graphics.MeasureString("Error", SchriftArialN12).Width, DiaY + ZeilenHoehe / 2 - e.Graphics.MeasureString("X", SchriftArialN12).Height / 2)
                                        Else
                                            e.Graphics.DrawString("Fehler", SchriftArialN12, PinselSchwarz, RahmenTabelle.Left + SpaltenBreite_Zelle(0) + SpaltenBreite_Zelle(1) + SpaltenBreite_Zelle(2) - e.Graphics.MeasureString("Fehler", SchriftArialN12).Width, DiaY + ZeilenHoehe / 2 - e.Graphics.MeasureString("X", SchriftArialN12).Height / 2)
                                        End If
                                    End If
                                    DiaY += ZeilenHoehe
                                    'TempDatum auf neuen Monat stellen
                                    If TempMonat < 12 Then
                                        TempMonat += 1
                                    Else
                                        TempMonat = 1
                                        TempJahr += 1
                                    End If
                                    AktZeile = 0 'Reset
                                Else
                                    'Passt nur die Summe nicht mehr auf die Seite -> neue anfangen
                                    ZuschneideFlag = True
                                End If
                            Else
                                'TempDatum auf neuen Monat stellen
                                If TempMonat < 12 Then
                                    TempMonat += 1
                                Else
                                    TempMonat = 1
                                    TempJahr += 1
                                End If
                                AktZeile = 0 'Reset
                            End If
                        End If
                        ' A page break anywhere inside the month ends the loop and leaves the
                        ' cursor and AktZeile where the next page needs them.
                        If ZuschneideFlag = True Then Exit While
                    End While
                End If
            Else
                ' With the list unchecked and all charts drawn, this page is the last one.
                ZuschneideFlag = True
                LetzteSeite = True
            End If
        End If

        'Seitenzahlen ausgeben
        If ZuschneideFlag = True Or LetzteSeite = True Then
            If Optionen.Sprache = "Deutsch" Then
                ' The page number is drawn at the left margin, 1.5 % of the page height above the
                ' bottom margin, inside the 5 % kept free at the bottom of every layout.
                e.Graphics.DrawString("Seite " & SeitenNr + 1, SchriftArialN10, PinselSchwarz, LinkerRand, Hoehe - UntererRand - Hoehe * 0.015)
            ElseIf Optionen.Sprache = "English" Then
                e.Graphics.DrawString("Page " & SeitenNr + 1, SchriftArialN10, PinselSchwarz, LinkerRand, Hoehe - UntererRand - Hoehe * 0.015)
            Else
                e.Graphics.DrawString("Seite " & SeitenNr + 1, SchriftArialN10, PinselSchwarz, LinkerRand, Hoehe - UntererRand - Hoehe * 0.015)
            End If
            ' A fixed text is right-aligned against the right margin on the same line as the page
            ' number.
            e.Graphics.DrawString("www.carorganizer.example", SchriftArialN10, PinselSchwarz, Breite - RechterRand - e.Graphics.MeasureString("www.carorganizer.example", SchriftArialN10).Width, Hoehe - UntererRand - Hoehe * 0.015)

            'Weiterdrucken?
            If LetzteSeite = True Then
                ' The last page resets both static counters, so a later job with this form starts
                ' at page 1 and with the first row of a month.
                AktZeile = 0
                SeitenNr = 0
                e.HasMorePages = False
            Else
                ' Another page follows, and PrintPage will be called again with all progress state
                ' unchanged.
                SeitenNr += 1
                e.HasMorePages = True
            End If
        End If
        'Zeichenmittel freigeben
        SchriftArialN10.Dispose() : SchriftArialN12.Dispose() : SchriftArialF12.Dispose() : SchriftArialN14.Dispose() : SchriftArialF16.Dispose()
        PinselSchwarz.Dispose() : PinselGrau.Dispose() : StiftSchwarz.Dispose()
    End Sub


    'SUB 1/3
    ''' <summary>
    ''' Prüft und setzt die Sprache des Programms und setzt die Texte und Beschriftungen auf das entsprechende Bildnis.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Sprache_Einstellen_Drucken()
        ' Sets the window title and all check box and button captions. English has its own texts;
        ' any other value of Optionen.Sprache gets the German ones.
        Select Case Optionen.Sprache
            Case "Deutsch"
                Me.Text = "Drucken..."
                chkTabelle.Text = "Tabellenübersicht"
                chkGesamtUebers.Text = "Grafik Gesamtübersicht"
                chkKraftst.Text = "Grafik Kraftstoffverbrauch"
                chkFahrtstr.Text = "Grafik Fahrtstrecke"
                cmdAbbrechen.Text = "Abbrechen"
                cmdDrucken.Text = "Drucken"

            Case "English"
                Me.Text = "Print..."
                chkTabelle.Text = "List overview"
                chkGesamtUebers.Text = "Chart overview"
                chkKraftst.Text = "Chart fuel consumption"
                chkFahrtstr.Text = "Chart mileage"
                cmdAbbrechen.Text = "Cancel"
                cmdDrucken.Text = "Print"

            Case Else
                Me.Text = "Drucken..."
                chkTabelle.Text = "Tabellenübersicht"
                chkGesamtUebers.Text = "Grafik Gesamtübersicht"
                chkKraftst.Text = "Grafik Kraftstoffverbrauch"
                chkFahrtstr.Text = "Grafik Fahrtstrecke"
                cmdAbbrechen.Text = "Abbrechen"
                cmdDrucken.Text = "Drucken"
        End Select

    End Sub


    'SUB 1.a
    ''' <summary>
    ''' Zeichnet die Graphen in Gesamtübersicht, sofern welche vorhanden sind.
    ''' </summary>
    ''' <param name="sender">Objekt</param>
    ''' <param name="e">PrintPageEventsArg für das Graphics-Objekt. z.B. e.Graphics...</param>
    ''' <remarks>Erwartet das Graphics-Objekt am Ende und das Objekt, welches sie aufgerufen hat. Es werden alle benötigten Daten aus den globalen Variablen genommen.</remarks>
    Private Sub Drucken_Gesamt(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal Rahmen As Rectangle)
        'Festlegen der Optionen
        Dim Summe As Single = 0
        ' Index 0 to 3 of BetragKostenart and FarbeKostenart always mean fuel, service, fixed
        ' costs and other costs, in the order used by Kostenarten_De and Kostenarten_Eng for the
        ' labels.
        Dim BetragKostenart(3) As Single
        Dim gesamtstr As String
        Dim EndWinkel As Single
        Dim StartWinkel As Single = 0
        Dim Skala As Single = 0
        ' Both side gaps are 5 % of the frame width, and the bar chart divides the width left
        ' between them.
        Dim AbstandLinks As Single = CSng(Rahmen.Width * 0.05)
        Dim AbstandRechts As Single = CSng(Rahmen.Width * 0.05)
        Dim BreiteSaeule As Single
        Dim w As Integer
        Dim X_Pos, Y_Pos As Single

        'Festlegen der Farben und Größen
        Dim FarbeKostenart(3) As Color
        Dim StiftSchwarz As New Pen(Color.Black)
        Dim SchriftArialF14 As New Font("Arial", 14, FontStyle.Bold)
        Dim SchriftArialN12 As New Font("Arial", 12)
        Dim SchriftArialF12 As New Font("Arial", 12, FontStyle.Bold)
        Dim PinselSchwarz As New SolidBrush(Color.Black)
        Dim PinselAusfuellen As New SolidBrush(Color.Gray)

        'Zeichenfläche wählen
        Dim g As Graphics = e.Graphics

        'Überschrift
        If Optionen.Sprache = "Deutsch" Then
            g.DrawString("Übersicht aller Ausgaben", SchriftArialF14, PinselSchwarz, CSng(Rahmen.Left + Rahmen.Width * 0.05), CSng(Rahmen.Top + Rahmen.Height * 0.05))
        ElseIf Optionen.Sprache = "English" Then
            g.DrawString("Overview of all costs", SchriftArialF14, PinselSchwarz, CSng(Rahmen.Left + Rahmen.Width * 0.05), CSng(Rahmen.Top + Rahmen.Height * 0.05))
        Else
            g.DrawString("Übersicht aller Ausgaben", SchriftArialF14, PinselSchwarz, CSng(Rahmen.Left + Rahmen.Width * 0.05), CSng(Rahmen.Top + Rahmen.Height * 0.05))
        End If

        ' Any of the four sums at -1 leaves the chart out, and only the heading is drawn in the
        ' frame.
        If KostenUebersicht.SummeTanken > -1 And KostenUebersicht.SummeService > -1 And KostenUebersicht.SummeFixKosten > -1 And KostenUebersicht.SummeSonstiges > -1 Then
            'Farben festlegen
            FarbeKostenart(0) = GrafikOptionen.Farbe_Saeule_Tanken
            FarbeKostenart(1) = GrafikOptionen.Farbe_Saeule_Service
            FarbeKostenart(2) = GrafikOptionen.Farbe_Saeule_FixeKosten
            FarbeKostenart(3) = GrafikOptionen.Farbe_Saeule_Sonstiges
            ' Dividing by the standard currency factor gives every amount and the total in the
            ' standard currency. Example: sums of 300, 100, 50 and 50 with a factor of 1 give a
            ' total of 500.
            Summe = (KostenUebersicht.SummeTanken + KostenUebersicht.SummeService + KostenUebersicht.SummeFixKosten + KostenUebersicht.SummeSonstiges) / Optionen.StdWaehrung.Faktor
            BetragKostenart(0) = KostenUebersicht.SummeTanken / Optionen.StdWaehrung.Faktor
            BetragKostenart(1) = KostenUebersicht.SummeService / Optionen.StdWaehrung.Faktor
            BetragKostenart(2) = KostenUebersicht.SummeFixKosten / Optionen.StdWaehrung.Faktor
            BetragKostenart(3) = KostenUebersicht.SummeSonstiges / Optionen.StdWaehrung.Faktor

            ' Skala bestimmen
            Skala = BetragKostenart(0)
            For w = 0 To 3
                'Skala adjustieren
                If Skala < BetragKostenart(w) Then Skala = BetragKostenart(w)
            Next
            ' GrafikOptionen.Saeulendiagramm picks the chart type: False draws a pie with a
            ' legend, True draws four bars.
            If GrafikOptionen.Saeulendiagramm = False Then

                If Skala > 0 Then
                    ' Kuchendiagramm drucken:
                    For w = 0 To 3
                        ' Pinsel wechseln
                        PinselAusfuellen.Color = FarbeKostenart(w)
                        'Stück positionieren:
                        EndWinkel = StartWinkel + BetragKostenart(w) / Summe * 360
                        ' The pie is a circle whose diameter is 70 % of the frame height, placed 5
                        ' % from the left and 20 % from the top of the frame.
                        g.FillPie(PinselAusfuellen, CSng(Rahmen.Left + Rahmen.Width * 0.05), CSng(Rahmen.Top + Rahmen.Height * 0.2), CSng(Rahmen.Height * 0.7), CSng(Rahmen.Height * 0.7), StartWinkel, EndWinkel - StartWinkel)
                        g.DrawPie(StiftSchwarz, CSng(Rahmen.Left + Rahmen.Width * 0.05), CSng(Rahmen.Top + Rahmen.Height * 0.2), CSng(Rahmen.Height * 0.7), CSng(Rahmen.Height * 0.7), StartWinkel, EndWinkel - StartWinkel)
                        StartWinkel = EndWinkel 'Setzen des "alten" Wertes
                    Next
                    'Legende zeichnen
                    X_Pos = CSng(Rahmen.Left + Rahmen.Width * 0.46)
                    Y_Pos = CSng(Rahmen.Top + Rahmen.Height * 0.3)
                    For w = 0 To 3
                        PinselAusfuellen.Color = FarbeKostenart(w)
                        g.FillRectangle(PinselAusfuellen, X_Pos, Y_Pos, CSng(Rahmen.Width * 0.05), CSng(Rahmen.Height * 0.03))
                        g.DrawRectangle(StiftSchwarz, X_Pos, Y_Pos, CSng(Rahmen.Width * 0.05), CSng(Rahmen.Height * 0.03))

                        If Optionen.Sprache = "Deutsch" Then
                            g.DrawString(Kostenarten_De(w), SchriftArialN12, PinselSchwarz, CSng(X_Pos + Rahmen.Width * 0.07), Y_Pos)
                        ElseIf Optionen.Sprache = "English" Then
                            g.DrawString(Kostenarten_Eng(w), SchriftArialN12, PinselSchwarz, CSng(X_Pos + Rahmen.Width * 0.07), Y_Pos)
                        Else
                            g.DrawString(Kostenarten_De(w), SchriftArialN12, PinselSchwarz, CSng(X_Pos + Rahmen.Width * 0.07), Y_Pos)
                        End If

                        If GrafikOptionen.Check_WerteAnzeigen_Gesamt = True Then
                            'Betrag:
                            g.DrawString(Format(BetragKostenart(w), "0.00"), SchriftArialN12, PinselSchwarz, CSng(X_Pos + Rahmen.Width * 0.33 - g.MeasureString(Format(BetragKostenart(w), "0.00"), SchriftArialN12).Width), Y_Pos)
                            'Währung:
                            g.DrawString(Optionen.StdWaehrung.Name & " (" & Format(BetragKostenart(w) / Summe * 100, "0") & " %)", SchriftArialN12, PinselSchwarz, CSng(X_Pos + Rahmen.Width * 0.34), Y_Pos)
                        Else
                            g.DrawString(Format(BetragKostenart(w) / Summe * 100, "0") & " %", SchriftArialN12, PinselSchwarz, CSng(X_Pos + Rahmen.Width * 0.34), Y_Pos)
                        End If
                        Y_Pos += g.MeasureString("X", SchriftArialN12).Height * 2
                    Next w
                    ' After the four entries a line as wide as half the frame separates them from
                    ' the bold total, which uses the same two alignment points.
                    g.DrawLine(StiftSchwarz, X_Pos, Y_Pos, CSng(X_Pos + Rahmen.Width * 0.5), Y_Pos)
                    Y_Pos += g.MeasureString("X", SchriftArialN12).Height

                    If Optionen.Sprache = "Deutsch" Then
                        g.DrawString("Summe:", SchriftArialF12, PinselSchwarz, CSng(X_Pos + Rahmen.Width * 0.07), Y_Pos)
                    ElseIf Optionen.Sprache = "English" Then
                        g.DrawString("Sum:", SchriftArialF12, PinselSchwarz, CSng(X_Pos + Rahmen.Width * 0.07), Y_Pos)
                    Else
                        g.DrawString("Summe:", SchriftArialF12, PinselSchwarz, CSng(X_Pos + Rahmen.Width * 0.07), Y_Pos)
                    End If
                    g.DrawString(Format(Summe, "0.00"), SchriftArialF12, PinselSchwarz, CSng(X_Pos + Rahmen.Width * 0.33 - g.MeasureString(Format(Summe, "0.00"), SchriftArialF12).Width), Y_Pos)
                    g.DrawString(Optionen.StdWaehrung.Name, SchriftArialF12, PinselSchwarz, CSng(X_Pos + Rahmen.Width * 0.34), Y_Pos)
                End If
            Else
                ' Säulendiagramm drucken:
                If Skala > 0 Then
                    ' Each bar is 15 % of the usable width, and the four bars are centered at one,
                    ' two, three and four fifths of it. Example: a usable width of 500 gives bars
                    ' 75 wide whose left edges lie at 62.5, 162.5, 262.5 and 362.5.
                    BreiteSaeule = CSng((Rahmen.Width - AbstandLinks - AbstandRechts) * 0.15)
                    g.DrawLine(StiftSchwarz, Rahmen.Left + AbstandLinks, CSng(Rahmen.Top + Rahmen.Height * 0.9), Rahmen.Right - AbstandRechts, CSng(Rahmen.Top + Rahmen.Height * 0.9))
                    X_Pos = Rahmen.Left + AbstandLinks + (Rahmen.Width - AbstandLinks - AbstandRechts) / 5 - BreiteSaeule / 2

                    For w = 0 To 3
                        'Beschriftung
                        If Optionen.Sprache = "Deutsch" Then
                            g.DrawString(Kostenarten_De(w), SchriftArialN12, PinselSchwarz, X_Pos, CSng(Rahmen.Top + Rahmen.Height * 0.92))
                        ElseIf Optionen.Sprache = "English" Then
                            g.DrawString(Kostenarten_Eng(w), SchriftArialN12, PinselSchwarz, X_Pos, CSng(Rahmen.Top + Rahmen.Height * 0.92))
                        Else
                            g.DrawString(Kostenarten_De(w), SchriftArialN12, PinselSchwarz, X_Pos, CSng(Rahmen.Top + Rahmen.Height * 0.92))
                        End If
                        'Säule
                        PinselAusfuellen.Color = FarbeKostenart(w)
                        ' The top of a bar is its amount divided by Skala, times the usable
                        ' height: 85 % of the frame minus one heading text height minus 10 %,
                        ' measured up from the baseline at 90 %. The largest amount therefore
                        ' always reaches the full usable height.
                        Y_Pos = CSng(Rahmen.Top + Rahmen.Height * 0.9 - BetragKostenart(w) / Skala * (Rahmen.Height * 0.85 - g.MeasureString("X", SchriftArialF14).Height - Rahmen.Height * 0.1))
                        g.FillRectangle(PinselAusfuellen, X_Pos, Y_Pos, BreiteSaeule, CSng(Rahmen.Top + Rahmen.Height * 0.9 - Y_Pos))
                        g.DrawRectangle(StiftSchwarz, X_Pos, Y_Pos, BreiteSaeule, CSng(Rahmen.Top + Rahmen.Height * 0.9 - Y_Pos))

                        If GrafikOptionen.Check_WerteAnzeigen_Gesamt = True Then
                            gesamtstr = Format(BetragKostenart(w), "0.00") & " (" & Format(BetragKostenart(w) / Summe * 100, "0") & " %)"
                        Else
                            gesamtstr = Format(BetragKostenart(w) / Summe * 100, "0") & " %"
                        End If
                        ' The value label sits just above the top of its bar: the amount with its
                        ' percent share when values are shown, otherwise only the percent share.
                        g.DrawString(gesamtstr, SchriftArialN12, PinselSchwarz, X_Pos, CSng(Y_Pos - g.MeasureString("X", SchriftArialN12).Height - Rahmen.Height * 0.01))
                        X_Pos += (Rahmen.Width - AbstandLinks - AbstandRechts) / 5
                    Next w
                End If
            End If
        End If
        'Zeichenmittel freigeben
        StiftSchwarz.Dispose() : SchriftArialF14.Dispose() : SchriftArialN12.Dispose() : SchriftArialF12.Dispose()
        PinselSchwarz.Dispose() : PinselAusfuellen.Dispose()
    End Sub

    'SUB 1.b
    ''' <summary>
    ''' Zeichnet die Kraftstoffverbrauch-Übersicht, sofern ausreichend Vorlagen vorhanden sind.
    ''' </summary>
    ''' <param name="sender">Objekt</param>
    ''' <param name="e">PrintPageEventsArg für das Graphics-Objekt. z.B. e.Graphics...</param>
    ''' <remarks>Es werden alle benötigten Daten aus den globalen Variablen genommen.</remarks>
    Private Sub Drucken_Kraftst(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal Rahmen As Rectangle)
        'Optionen
        Dim MaxHoeche As Single = CSng(Rahmen.Height * 0.25)
        Dim i As Integer
        Dim BreiteSaeule As Single
        Dim MittelwertKraftst As Single
        Dim MittelWertKosten As Single
        Dim SkalaMax As Single
        Dim SkalaAnzeige As Single
        Dim KostenGesamt, MinVerbr As Single
        ' The left 5 % of the frame holds the y scale labels; the axes start at this offset.
        Dim BreiteMaßstab As Single = CSng(Rahmen.Width * 0.05)
        Dim AbstandRechts As Single = CSng(Rahmen.Width * 0.05)
        ' The price points are circles with a diameter of 2 % of the frame height.
        Dim DurchmesserOel As Single = CSng(Rahmen.Height * 0.02)
        Dim x, y As Single

        'Festlegen der Farben und Größen
        Dim StiftSchwarz As New Pen(Color.Black)
        Dim Stiftrot As New Pen(Color.Red)
        Dim SchriftArialF14 As New Font("Arial", 14, FontStyle.Bold)
        Dim SchriftArialN12 As New Font("Arial", 12)
        Dim SchriftArialF12 As New Font("Arial", 12, FontStyle.Bold)
        Dim SchriftArialN10 As New Font("Arial", 10)
        Dim PinselSchwarz As New SolidBrush(Color.Black)
        Dim PinselGrau As New SolidBrush(Color.Gray)

        'Pic vorbereiten:
        Dim g As Graphics = e.Graphics

        'Kraftstoff-Überblick Beschriftung setzen:
        If Optionen.Sprache = "Deutsch" Then
            ' The upper half is titled with the unit from Optionen.EinheitVerbrauch, and the lower
            ' half with the cost per litre.
            g.DrawString("Kraftstoffverbrauch in " & Optionen.EinheitVerbrauch, SchriftArialF14, PinselSchwarz, CSng(Rahmen.Left + Rahmen.Width * 0.05), CSng(Rahmen.Top + Rahmen.Height * 0.05))
            g.DrawString("Kosten pro Liter", SchriftArialF14, PinselSchwarz, Rahmen.Left + BreiteMaßstab, CSng(Rahmen.Top + Rahmen.Height * 0.5))
        ElseIf Optionen.Sprache = "English" Then
            g.DrawString("Fuel consumption in " & Optionen.EinheitVerbrauch, SchriftArialF14, PinselSchwarz, CSng(Rahmen.Left + Rahmen.Width * 0.05), CSng(Rahmen.Top + Rahmen.Height * 0.05))
            g.DrawString("Cost per liter", SchriftArialF14, PinselSchwarz, Rahmen.Left + BreiteMaßstab, CSng(Rahmen.Top + Rahmen.Height * 0.5))
        Else
            g.DrawString("Kraftstoffverbrauch in " & Optionen.EinheitVerbrauch, SchriftArialF14, PinselSchwarz, CSng(Rahmen.Left + Rahmen.Width * 0.05), CSng(Rahmen.Top + Rahmen.Height * 0.05))
            g.DrawString("Kosten pro Liter", SchriftArialF14, PinselSchwarz, Rahmen.Left + BreiteMaßstab, CSng(Rahmen.Top + Rahmen.Height * 0.5))
        End If

        ' Two baselines at 45 % and 90 % of the frame height and two vertical axes rising from
        ' them to 15 % and 60 % frame the consumption bars and the price line.
        g.DrawLine(StiftSchwarz, Rahmen.Left + BreiteMaßstab, CSng(Rahmen.Top + Rahmen.Height * 0.45), Rahmen.Left + Rahmen.Width - AbstandRechts, CSng(Rahmen.Top + Rahmen.Height * 0.45))
        g.DrawLine(StiftSchwarz, Rahmen.Left + BreiteMaßstab, CSng(Rahmen.Top + Rahmen.Height * 0.9), Rahmen.Left + Rahmen.Width - AbstandRechts, CSng(Rahmen.Top + Rahmen.Height * 0.9))
        g.DrawLine(StiftSchwarz, Rahmen.Left + BreiteMaßstab, CSng(Rahmen.Top + Rahmen.Height * 0.45), Rahmen.Left + BreiteMaßstab, CSng(Rahmen.Top + Rahmen.Height * 0.15))
        g.DrawLine(StiftSchwarz, Rahmen.Left + BreiteMaßstab, CSng(Rahmen.Top + Rahmen.Height * 0.9), Rahmen.Left + BreiteMaßstab, CSng(Rahmen.Top + Rahmen.Height * 0.6))
        ' Without KraftstVerbrauch data only the frame, the titles and the bare axes are printed.
        If Not IsNothing(KraftstVerbrauch) Then

            ' BreiteSaeule is one slot of the plot width. Each entry takes a bar slot and a gap
            ' slot, plus one leading slot, so n entries need 2n + 1 slots. Up to 10 entries always
            ' use 21 slots, which keeps the bar width fixed and leaves the right part empty.
            ' Example: 25 entries give 51 slots.
            If UBound(KraftstVerbrauch) <= 9 Then
                BreiteSaeule = (Rahmen.Width - AbstandRechts - BreiteMaßstab) / 21
            Else
                BreiteSaeule = (Rahmen.Width - AbstandRechts - BreiteMaßstab) / (2 * (UBound(KraftstVerbrauch) + 1) + 1)
            End If
            'Skalieren
            Kraftstoffverbrauch(KraftstVerbrauch, KostenGesamt, MittelWertKosten, MittelwertKraftst, SkalaMax, MinVerbr, AnzeigeStartDatum, AnzeigeEndDatum)
            'In km/l ist der größte Wert das Minimum des Verbrauchs: die Skala reicht bis zum größeren der beiden
            If MinVerbr > SkalaMax Then SkalaMax = MinVerbr

            'Y-Skala zeichnen
            Zeichne_YSkalaDiagramm(g, SkalaAnzeige, SkalaMax, CSng(Rahmen.Top + Rahmen.Height * 0.45), CSng(Rahmen.Top + Rahmen.Height * 0.15), Rahmen.Left + BreiteMaßstab, StiftSchwarz, SchriftArialN12, PinselSchwarz, CSng(Rahmen.Width * 0.01))

            'Säulendiagramm Kraftsoff:
            If SkalaMax > 0 Then
                ' SkalaAnzeige is handed to Zeichne_YSkalaDiagramm before it becomes the divisor
                ' for every bar height below.
                PinselGrau.Color = GrafikOptionen.Farbe_Saeule_KraftstVerbr
                'Säulen zeichnen:
                x = Rahmen.Left + BreiteMaßstab + BreiteSaeule
                For i = 0 To UBound(KraftstVerbrauch)
                    ' An entry of -1 leaves its bar slot empty, but x still advances, so later
                    ' bars stay above their own date labels.
                    If KraftstVerbrauch(i).KraftstVerbr > -1 Then
                        ' The bar height is the consumption over SkalaAnzeige times MaxHoeche,
                        ' measured up from the baseline at 45 %. Example: 6.0 with SkalaAnzeige 8
                        ' and MaxHoeche 100 gives a bar 75 high whose top is 75 above the
                        ' baseline.
                        g.FillRectangle(PinselGrau, x, CSng(Rahmen.Top + Rahmen.Height * 0.45 - KraftstVerbrauch(i).KraftstVerbr / SkalaAnzeige * MaxHoeche), BreiteSaeule, KraftstVerbrauch(i).KraftstVerbr / SkalaAnzeige * MaxHoeche)
                        g.DrawRectangle(StiftSchwarz, x, CSng(Rahmen.Top + Rahmen.Height * 0.45 - KraftstVerbrauch(i).KraftstVerbr / SkalaAnzeige * MaxHoeche), BreiteSaeule, KraftstVerbrauch(i).KraftstVerbr / SkalaAnzeige * MaxHoeche)

                        ' A value label is printed above its bar only if "XX.XX" in the 10-point
                        ' font fits within two slots, so crowded charts drop the labels.
                        If GrafikOptionen.Check_WerteAnzeigen_Kraftst = True And g.MeasureString("XX.XX", SchriftArialN10).Width <= 2 * BreiteSaeule Then
                            'Ausgabewerte zeichnen:
                            g.DrawString(Format(KraftstVerbrauch(i).KraftstVerbr, "0.00"), SchriftArialN10, PinselSchwarz, x, CSng(Rahmen.Top + Rahmen.Height * 0.45 - KraftstVerbrauch(i).KraftstVerbr / SkalaAnzeige * MaxHoeche - g.MeasureString("X", SchriftArialN10).Height))
                        End If
                    End If
                    x += 2 * BreiteSaeule
                Next i
                ' The average label is drawn only when values are shown and "XX.XX" in the
                ' 12-point font is wider than two slots. It sits on a white box at 62 % of the
                ' frame width, near the height of the average.
                If GrafikOptionen.Check_WerteAnzeigen_Kraftst = True And g.MeasureString("XX.XX", SchriftArialN12).Width > 2 * BreiteSaeule Then
                    'Mittelwert, aber nur, wenn schön groß:
                    PinselGrau.Color = Color.White
                    g.FillRectangle(PinselGrau, CSng(Rahmen.Left + Rahmen.Width * 0.62), CSng(Rahmen.Top + Rahmen.Height * 0.43 - MittelwertKraftst / SkalaAnzeige * MaxHoeche - g.MeasureString("X", SchriftArialN12).Height * 0.75), g.MeasureString("Mittelwert: XX.XX l / 100 km", SchriftArialN12).Width, CSng(g.MeasureString("X", SchriftArialN12).Height * 1.5))
                    'Mittelwert zeichnen:
                    If Optionen.Sprache = "Deutsch" Then
                        g.DrawString("Mittelwert: " & Format(MittelwertKraftst, "0.00") & " " & Optionen.EinheitVerbrauch, SchriftArialN12, PinselSchwarz, CSng(Rahmen.Left + Rahmen.Width * 0.62), CSng(Rahmen.Top + Rahmen.Height * 0.43 - MittelwertKraftst / SkalaAnzeige * MaxHoeche - g.MeasureString("X", SchriftArialN12).Height / 2))
                    ElseIf Optionen.Sprache = "English" Then
                        g.DrawString("Average: " & Format(MittelwertKraftst, "0.00") & " " & Optionen.EinheitVerbrauch, SchriftArialN12, PinselSchwarz, CSng(Rahmen.Left + Rahmen.Width * 0.62), CSng(Rahmen.Top + Rahmen.Height * 0.43 - MittelwertKraftst / SkalaAnzeige * MaxHoeche - g.MeasureString("X", SchriftArialN12).Height / 2))
                    Else
                        g.DrawString("Mittelwert: " & Format(MittelwertKraftst, "0.00") & " " & Optionen.EinheitVerbrauch, SchriftArialN12, PinselSchwarz, CSng(Rahmen.Left + Rahmen.Width * 0.62), CSng(Rahmen.Top + Rahmen.Height * 0.43 - MittelwertKraftst / SkalaAnzeige * MaxHoeche - g.MeasureString("X", SchriftArialN12).Height / 2))
                    End If
                End If
            End If

            ' Im Folgenden Kraftstoffkosten-Skala berechnen
            SkalaMax = 0
            ' The price scale is the highest cost per litre over all entries with litres above 0,
            ' converted to the standard currency. Entries without litres would divide by zero and
            ' are left out.
            For i = 0 To UBound(KraftstVerbrauch)
                If KraftstVerbrauch(i).Liter > 0 Then
                    If KraftstVerbrauch(i).Kosten / KraftstVerbrauch(i).Liter > SkalaMax Then
                        SkalaMax = KraftstVerbrauch(i).Kosten / KraftstVerbrauch(i).Liter
                    End If
                End If
            Next i
            'Skalieren:
            SkalaMax = SkalaMax / Optionen.StdWaehrung.Faktor
            Zeichne_YSkalaDiagramm(g, SkalaAnzeige, SkalaMax, CSng(Rahmen.Top + Rahmen.Height * 0.9), CSng(Rahmen.Top + Rahmen.Height * 0.6), Rahmen.Left + BreiteMaßstab, StiftSchwarz, SchriftArialN12, PinselSchwarz, CSng(Rahmen.Width * 0.01))

            ' Liniendiagramm Kraftsoff-Kosten:
            If SkalaMax > 0 Then
                Stiftrot.Color = GrafikOptionen.Farbe_Linie_KraftstKosten
                PinselGrau.Color = GrafikOptionen.Farbe_Linie_KraftstKosten
                ' The price points start one and a half slots right of the axis, which is the
                ' center of the first bar slot, so each point lines up above its date.
                x = CSng(Rahmen.Left + BreiteMaßstab + BreiteSaeule * 1.5)
                For i = 0 To UBound(KraftstVerbrauch)

                    ' A point is drawn only for entries with litres and with a cost other than -1.
                    ' Example: 60.00 for 40 litres with a factor of 1 gives 1.50 per litre.
                    If KraftstVerbrauch(i).Liter > 0 And KraftstVerbrauch(i).Kosten > -1 Then
                        y = KraftstVerbrauch(i).Kosten / KraftstVerbrauch(i).Liter
                        y = y / Optionen.StdWaehrung.Faktor
                        g.FillEllipse(PinselGrau, CSng(x - DurchmesserOel / 2), CSng(Rahmen.Top + Rahmen.Height * 0.9 - y / SkalaAnzeige * MaxHoeche - DurchmesserOel / 2), DurchmesserOel, DurchmesserOel)
                        g.DrawEllipse(Stiftrot, CSng(x - DurchmesserOel / 2), CSng(Rahmen.Top + Rahmen.Height * 0.9 - y / SkalaAnzeige * MaxHoeche - DurchmesserOel / 2), DurchmesserOel, DurchmesserOel)

                        ' Each price value is centered over its point, only if "X.XX" fits within
                        ' two slots.
                        If GrafikOptionen.Check_WerteAnzeigen_Kraftst = True And g.MeasureString("X.XX", SchriftArialN10).Width <= 2 * BreiteSaeule Then
                            g.DrawString(Format(y, "0.00"), SchriftArialN10, PinselSchwarz, CSng(x - g.MeasureString("X.XX", SchriftArialN10).Width / 2), CSng(Rahmen.Top + Rahmen.Height * 0.9 - y / SkalaAnzeige * MaxHoeche - g.MeasureString("X", SchriftArialN10).Height - 2))
                        End If
                    End If
                    ' The date label dd.MM. goes below the baseline for every entry, even one
                    ' without a point, as long as "XX.XX." fits within two slots.
                    If g.MeasureString("XX.XX.", SchriftArialN10).Width <= 2 * BreiteSaeule Then
                        g.DrawString(Format(KraftstVerbrauch(i).Datum.Day, "00") & "." & Format(KraftstVerbrauch(i).Datum.Month, "00") & ".", SchriftArialN10, PinselSchwarz, x - BreiteSaeule / 2, CSng(Rahmen.Top + Rahmen.Height * 0.91))
                    End If
                    x += 2 * BreiteSaeule
                Next i
                ' x goes back to the first point, since the connecting lines are drawn in a second
                ' pass over the entries.
                x = CSng(Rahmen.Left + BreiteMaßstab + BreiteSaeule * 1.5)
                'Linien zwischen den Werten:
                If UBound(KraftstVerbrauch) > 0 Then
                    ' A segment joins two neighbours only if both have a point by the same test as
                    ' above. An entry without a point therefore splits the line into separate
                    ' pieces.
                    For i = 1 To UBound(KraftstVerbrauch)
                        If KraftstVerbrauch(i).Liter > 0 And KraftstVerbrauch(i - 1).Liter > 0 And KraftstVerbrauch(i).Kosten > -1 And KraftstVerbrauch(i - 1).Kosten > -1 Then
                            ' The y values repeat the point formula, cost over litres times the
                            ' currency factor, so the segments meet the circles exactly.
                            g.DrawLine(Stiftrot, x, CSng(Rahmen.Top + Rahmen.Height * 0.9 - KraftstVerbrauch(i - 1).Kosten / (KraftstVerbrauch(i - 1).Liter * Optionen.StdWaehrung.Faktor) / SkalaAnzeige * MaxHoeche), x + 2 * BreiteSaeule, CSng(Rahmen.Top + Rahmen.Height * 0.9 - KraftstVerbrauch(i).Kosten / (KraftstVerbrauch(i).Liter * Optionen.StdWaehrung.Faktor) / SkalaAnzeige * MaxHoeche))
                        End If
                        x += 2 * BreiteSaeule
                    Next i
                End If

                ' The average price line is dashed in its own color. Changing the DashStyle only
                ' here keeps the points and segments drawn before it solid.
                If MittelWertKosten > -1 Then
                    ' Mittelwert einzeichnen
                    Stiftrot.Color = GrafikOptionen.Farbe_Linie_Mittelwert
                    Stiftrot.DashStyle = System.Drawing.Drawing2D.DashStyle.Dash
                    g.DrawLine(Stiftrot, CSng(Rahmen.Left + BreiteMaßstab + Rahmen.Width * 0.05), CSng(Rahmen.Top + Rahmen.Height * 0.9 - MittelWertKosten / SkalaAnzeige * MaxHoeche), CSng(Rahmen.Left + Rahmen.Width - AbstandRechts - Rahmen.Width * 0.05), CSng(Rahmen.Top + Rahmen.Height * 0.9 - MittelWertKosten / SkalaAnzeige * MaxHoeche))

                    'Mittelwert beschreiben
                    PinselGrau.Color = Color.White
                    ' A white box just below the dashed line keeps the average text readable where
                    ' it crosses points or segments.
                    g.FillRectangle(PinselGrau, CSng(Rahmen.Left + Rahmen.Width * 0.62), CSng(Rahmen.Top + Rahmen.Height * 0.9 - MittelWertKosten / SkalaAnzeige * MaxHoeche + g.MeasureString("X", SchriftArialN12).Height * 0.3), g.MeasureString("Mittelwert: X.XX XXX/l", SchriftArialN12).Width, g.MeasureString("X", SchriftArialN12).Height)
                    If Optionen.Sprache = "Deutsch" Then
                        g.DrawString("Mittelwert: " & Format(MittelWertKosten, "0.00") & " " & Optionen.StdWaehrung.Name & " / l", SchriftArialN12, PinselSchwarz, CSng(Rahmen.Left + Rahmen.Width * 0.62), CSng(Rahmen.Top + Rahmen.Height * 0.9 - MittelWertKosten / SkalaAnzeige * MaxHoeche + g.MeasureString("X", SchriftArialN12).Height * 0.3))
                    ElseIf Optionen.Sprache = "English" Then
                        g.DrawString("Average: " & Format(MittelWertKosten, "0.00") & " " & Optionen.StdWaehrung.Name & " / l", SchriftArialN12, PinselSchwarz, CSng(Rahmen.Left + Rahmen.Width * 0.62), CSng(Rahmen.Top + Rahmen.Height * 0.9 - MittelWertKosten / SkalaAnzeige * MaxHoeche + g.MeasureString("X", SchriftArialN12).Height * 0.3))
                    Else
                        g.DrawString("Mittelwert: " & Format(MittelWertKosten, "0.00") & " " & Optionen.StdWaehrung.Name & " / l", SchriftArialN12, PinselSchwarz, CSng(Rahmen.Left + Rahmen.Width * 0.62), CSng(Rahmen.Top + Rahmen.Height * 0.9 - MittelWertKosten / SkalaAnzeige * MaxHoeche + g.MeasureString("X", SchriftArialN12).Height * 0.3))
                    End If
                End If
            End If
        End If
        'Zeichenmittel freigeben
        StiftSchwarz.Dispose() : Stiftrot.Dispose() : SchriftArialF14.Dispose() : SchriftArialN12.Dispose() : SchriftArialF12.Dispose() : SchriftArialN10.Dispose()
        PinselSchwarz.Dispose() : PinselGrau.Dispose()
    End Sub

    'SUB 1.c
    ''' <summary>
    ''' Zeichnet die Fahrtstreckeübersicht.
    ''' </summary>
    ''' <param name="sender">Objekt</param>
    ''' <param name="e">PrintPageEventsArg für das Graphics-Objekt. z.B. e.Graphics...</param>
    ''' <remarks>Es werden alle benötigten Daten aus den globalen Variablen genommen.</remarks>
    Private Sub Drucken_FahrtStr(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal Rahmen As Rectangle)
        'Festlegen der Optionen
        Dim KMMax As Single = 0
        Dim KMAnzeigeSkala As Single = 0
        Dim KMProMonat As Single
        Dim StiftSchwarz As Pen
        Dim BreiteMaßstab, AbstandRechts, BreiteSaeule As Single
        Dim MonatsBalkenPosistionX As Single = 0
        Dim AnzeigeJahr, AnzeigeMonat As Integer
        Dim hstr As String
        Dim BalkenEndPositionNeu, BalkenEndPositionAlt As Single
        Dim LinienPositionBeschriftungY As Single = 0
        Dim i As Integer

        'Festlegen der Optionen
        BreiteMaßstab = CSng(Rahmen.Width * 0.09)
        AbstandRechts = CSng(Rahmen.Width * 0.05)

        BreiteSaeule = 0
        KMProMonat = 0
        i = 0
        hstr = ""

        StiftSchwarz = New Pen(Color.Black)

        'Definieren
        Dim SchriftArialF14 As New Font("Arial", 14, FontStyle.Bold)
        Dim SchriftArialN12 As New Font("Arial", 12)
        Dim SchriftArialF12 As New Font("Arial", 12, FontStyle.Bold)
        Dim SchriftArialN10 As New Font("Arial", 10)
        Dim PinselSchwarz As New SolidBrush(Color.Black)
        Dim PinselGrau As New SolidBrush(Color.Gray)

        'Pic vorbereiten:
        Dim g As Graphics = e.Graphics

        'Fahrtstrecken-Überblick Beschriftung setzen:
        If Optionen.Sprache = "Deutsch" Then
            g.DrawString("Fahrtstrecke in km", SchriftArialF14, PinselSchwarz, CSng(Rahmen.Left + Rahmen.Width * 0.05), CSng(Rahmen.Top + Rahmen.Height * 0.05))
        ElseIf Optionen.Sprache = "English" Then
            g.DrawString("Mileage in km", SchriftArialF14, PinselSchwarz, CSng(Rahmen.Left + Rahmen.Width * 0.05), CSng(Rahmen.Top + Rahmen.Height * 0.05))
        Else
            g.DrawString("Fahrtstrecke in km", SchriftArialF14, PinselSchwarz, CSng(Rahmen.Left + Rahmen.Width * 0.05), CSng(Rahmen.Top + Rahmen.Height * 0.05))
        End If

        g.DrawLine(StiftSchwarz, Rahmen.Left + BreiteMaßstab, CSng(Rahmen.Top + Rahmen.Height * 0.9), Rahmen.Left + Rahmen.Width - AbstandRechts, CSng(Rahmen.Top + Rahmen.Height * 0.9))
        ' The km axis rises from the baseline at 90 % up to 25 % of the frame height, a span of 65
        ' % that every bar height is scaled to.
        g.DrawLine(StiftSchwarz, Rahmen.Left + BreiteMaßstab, CSng(Rahmen.Top + Rahmen.Height * 0.9), Rahmen.Left + BreiteMaßstab, CSng(Rahmen.Top + Rahmen.Height * 0.25))
        If Not IsNothing(KraftstVerbrauch) Then
            ' The same slot rule as in Drucken_Kraftst applies: up to 10 entries share 21 slots,
            ' and n larger entries take 2n + 1 slots.
            If UBound(KraftstVerbrauch) <= 9 Then
                BreiteSaeule = (Rahmen.Width - AbstandRechts - BreiteMaßstab) / 21
            Else
                BreiteSaeule = (Rahmen.Width - AbstandRechts - BreiteMaßstab) / (2 * (UBound(KraftstVerbrauch) + 1) + 1)
            End If

            ' Maximale Kilometer suchen
            KMMax = 0
            ' KMMax ends up as the largest single km value, and it sets the top of the scale.
            For i = 0 To UBound(KraftstVerbrauch)
                If KMMax < KraftstVerbrauch(i).KMGefahren Then
                    KMMax = KraftstVerbrauch(i).KMGefahren
                End If
            Next i
            ' Skalierung machen:
            Zeichne_YSkalaDiagramm(g, KMAnzeigeSkala, KMMax, CSng(Rahmen.Top + Rahmen.Height * 0.9), CSng(Rahmen.Top + Rahmen.Height * 0.25), Rahmen.Left + BreiteMaßstab, StiftSchwarz, SchriftArialN12, PinselSchwarz, CSng(Rahmen.Width * 0.01))

            ' Säulendiagramm Kilometer:
            If KMMax > 0 Then
                'Positionien berechnen
                MonatsBalkenPosistionX = Rahmen.Left + BreiteMaßstab + BreiteSaeule
                PinselGrau.Color = GrafikOptionen.Farbe_Saeule_Fahrstrecke

                ' Months are marked with brackets at 22 % of the frame height. Alt is the start of
                ' the open bracket and Neu its end, beginning half a slot left of the first bar.
                ' Each entry of the same month moves Neu two slots. Example with months A, A, B:
                ' after two A entries the A bracket spans four slots; at the B entry it is drawn,
                ' Alt moves to its end, and B gets two slots that are closed after the last entry.
                BalkenEndPositionAlt = CSng(MonatsBalkenPosistionX - 0.5 * BreiteSaeule)
                BalkenEndPositionNeu = BalkenEndPositionAlt

                ' Grouping starts with the month of the first entry. It depends on the entries
                ' being in date order, since a month that comes back later gets a second bracket.
                AnzeigeJahr = KraftstVerbrauch(0).Datum.Year
                AnzeigeMonat = KraftstVerbrauch(0).Datum.Month

                'Säulen zeichnen:
                For i = 0 To UBound(KraftstVerbrauch)
                    If KraftstVerbrauch(i).KMGefahren > -1 Then
                        ' The bar height is the km over KMAnzeigeSkala times 65 % of the frame
                        ' height. Example: 400 km with a scale of 500 in a frame 1000 high gives a
                        ' bar 520 high. Entries of -1 leave an empty slot.
                        g.FillRectangle(PinselGrau, MonatsBalkenPosistionX, CSng(Rahmen.Top + Rahmen.Height * 0.9 - KraftstVerbrauch(i).KMGefahren / KMAnzeigeSkala * (Rahmen.Height * 0.65)), BreiteSaeule, CSng(KraftstVerbrauch(i).KMGefahren / KMAnzeigeSkala * (Rahmen.Height * 0.65)))
                        g.DrawRectangle(StiftSchwarz, MonatsBalkenPosistionX, CSng(Rahmen.Top + Rahmen.Height * 0.9 - KraftstVerbrauch(i).KMGefahren / KMAnzeigeSkala * (Rahmen.Height * 0.65)), BreiteSaeule, CSng(KraftstVerbrauch(i).KMGefahren / KMAnzeigeSkala * (Rahmen.Height * 0.65)))

                        If GrafikOptionen.Check_WerteAnzeigen_Kraftst = True Then
                            hstr = Format(KraftstVerbrauch(i).KMGefahren, "0")
                            If g.MeasureString(hstr, SchriftArialN10).Width <= 2 * BreiteSaeule Then
                                g.DrawString(hstr, SchriftArialN10, PinselSchwarz, CSng(MonatsBalkenPosistionX + BreiteSaeule * 0.5 - g.MeasureString(hstr, SchriftArialN10).Width / 2), CSng(Rahmen.Top + Rahmen.Height * 0.9 - KraftstVerbrauch(i).KMGefahren / KMAnzeigeSkala * (Rahmen.Height * 0.65)) - g.MeasureString("X", SchriftArialN10).Height)
                            End If
                        End If
                    End If
                    ' The date label dd.MM. is centered under the bar slot and drawn only when it
                    ' fits within two slots.
                    hstr = Format(KraftstVerbrauch(i).Datum.Day, "00") & "." & Format(KraftstVerbrauch(i).Datum.Month, "00") & "."
                    If g.MeasureString(hstr, SchriftArialN10).Width <= 2 * BreiteSaeule Then
                        g.DrawString(hstr, SchriftArialN10, PinselSchwarz, CSng(MonatsBalkenPosistionX + BreiteSaeule * 0.5 - g.MeasureString(hstr, SchriftArialN10).Width / 2), CSng(Rahmen.Top + Rahmen.Height * 0.91))
                    End If

                    MonatsBalkenPosistionX = MonatsBalkenPosistionX + 2 * BreiteSaeule

                    ' Same month: the entry's km are added to the month total. An entry of -1
                    ' turns the total into -1, and it stays there for the rest of the month, which
                    ' then shows "-".
                    If AnzeigeJahr = KraftstVerbrauch(i).Datum.Year And AnzeigeMonat = KraftstVerbrauch(i).Datum.Month Then
                        'kein Datumswechsel
                        If KMProMonat > -1 Then
                            If KraftstVerbrauch(i).KMGefahren > -1 Then
                                KMProMonat = KMProMonat + KraftstVerbrauch(i).KMGefahren
                            Else
                                KMProMonat = -1
                            End If
                        End If
                        BalkenEndPositionNeu = BalkenEndPositionNeu + 2 * BreiteSaeule
                    Else
                        ' Datumswechsel
                        g.DrawLine(StiftSchwarz, BalkenEndPositionAlt, CSng(Rahmen.Top + Rahmen.Height * 0.22), BalkenEndPositionNeu, CSng(Rahmen.Top + Rahmen.Height * 0.22))
                        g.DrawLine(StiftSchwarz, BalkenEndPositionAlt, CSng(Rahmen.Top + Rahmen.Height * 0.22), BalkenEndPositionAlt, CSng(Rahmen.Top + Rahmen.Height * 0.24))
                        g.DrawLine(StiftSchwarz, BalkenEndPositionNeu, CSng(Rahmen.Top + Rahmen.Height * 0.22), BalkenEndPositionNeu, CSng(Rahmen.Top + Rahmen.Height * 0.24))
                        ' Two text lines sit above the bracket, 1.1 text heights apart: the month
                        ' name first, then the km total.
                        LinienPositionBeschriftungY = CSng(CSng(Rahmen.Top + Rahmen.Height * 0.22) - (g.MeasureString("X", SchriftArialN10).Height * 2) * 1.1)
                        'Beschriftungs-Optionen wählen
                        If g.MeasureString(Erm_MonatsName(AnzeigeMonat, 1), SchriftArialN10).Width <= BalkenEndPositionNeu - BalkenEndPositionAlt Then
                            g.DrawString(Erm_MonatsName(AnzeigeMonat, 1), SchriftArialN10, PinselSchwarz, BalkenEndPositionAlt + (BalkenEndPositionNeu - BalkenEndPositionAlt) / 2 - g.MeasureString(Erm_MonatsName(AnzeigeMonat, 1), SchriftArialN10).Width / 2, LinienPositionBeschriftungY)
                        Else
                            If g.MeasureString(Erm_MonatsName(AnzeigeMonat, 2), SchriftArialN10).Width <= BalkenEndPositionNeu - BalkenEndPositionAlt Then
                                g.DrawString(Erm_MonatsName(AnzeigeMonat, 2), SchriftArialN10, PinselSchwarz, BalkenEndPositionAlt + (BalkenEndPositionNeu - BalkenEndPositionAlt) / 2 - g.MeasureString(Erm_MonatsName(AnzeigeMonat, 2), SchriftArialN10).Width / 2, LinienPositionBeschriftungY)
                            End If
                        End If
                        LinienPositionBeschriftungY = CSng(LinienPositionBeschriftungY + g.MeasureString("X", SchriftArialN10).Height * 1.1)
                        'Eintragen:
                        If KMProMonat > 0 Then
                            If g.MeasureString(Format(KMProMonat, "0"), SchriftArialN10).Width <= BalkenEndPositionNeu - BalkenEndPositionAlt Then
                                g.DrawString(Format(KMProMonat, "0"), SchriftArialN10, PinselSchwarz, BalkenEndPositionAlt + (BalkenEndPositionNeu - BalkenEndPositionAlt) / 2 - g.MeasureString(Format(KMProMonat, "0"), SchriftArialN10).Width / 2, LinienPositionBeschriftungY)
                            Else
                                g.DrawString("...", SchriftArialN10, PinselSchwarz, BalkenEndPositionAlt + (BalkenEndPositionNeu - BalkenEndPositionAlt) / 2 - g.MeasureString("...", SchriftArialN10).Width / 2, LinienPositionBeschriftungY)
                            End If
                        Else
                            g.DrawString("-", SchriftArialN10, PinselSchwarz, BalkenEndPositionAlt + (BalkenEndPositionNeu - BalkenEndPositionAlt) / 2 - g.MeasureString("-", SchriftArialN10).Width / 2, LinienPositionBeschriftungY)
                        End If
                        'Neuen Monat eintragen:
                        BalkenEndPositionAlt = BalkenEndPositionNeu
                        BalkenEndPositionNeu = BalkenEndPositionNeu + 2 * BreiteSaeule
                        AnzeigeJahr = KraftstVerbrauch(i).Datum.Year
                        AnzeigeMonat = KraftstVerbrauch(i).Datum.Month
                        'Neue Km eintragen
                        If KraftstVerbrauch(i).KMGefahren <> 0 Then
                            KMProMonat = KraftstVerbrauch(i).KMGefahren
                        Else
                            KMProMonat = -1
                        End If
                    End If
                    'Den letzten eintragen
                    If i = UBound(KraftstVerbrauch) Then
                        g.DrawLine(StiftSchwarz, BalkenEndPositionAlt, CSng(Rahmen.Top + Rahmen.Height * 0.22), BalkenEndPositionNeu, CSng(Rahmen.Top + Rahmen.Height * 0.22))
                        g.DrawLine(StiftSchwarz, BalkenEndPositionAlt, CSng(Rahmen.Top + Rahmen.Height * 0.22), BalkenEndPositionAlt, CSng(Rahmen.Top + Rahmen.Height * 0.24))
                        g.DrawLine(StiftSchwarz, BalkenEndPositionNeu, CSng(Rahmen.Top + Rahmen.Height * 0.22), BalkenEndPositionNeu, CSng(Rahmen.Top + Rahmen.Height * 0.24))

                        LinienPositionBeschriftungY = CSng(CSng(Rahmen.Top + Rahmen.Height * 0.22) - (g.MeasureString("X", SchriftArialN10).Height * 2) * 1.1)
                        'Beschriftungs-Optionen wählen
                        If g.MeasureString(Erm_MonatsName(AnzeigeMonat, 1), SchriftArialN10).Width <= BalkenEndPositionNeu - BalkenEndPositionAlt Then
                            g.DrawString(Erm_MonatsName(AnzeigeMonat, 1), SchriftArialN10, PinselSchwarz, BalkenEndPositionAlt + (BalkenEndPositionNeu - BalkenEndPositionAlt) / 2 - g.MeasureString(Erm_MonatsName(AnzeigeMonat, 1), SchriftArialN10).Width / 2, LinienPositionBeschriftungY)
                        Else
                            If g.MeasureString(Erm_MonatsName(AnzeigeMonat, 2), SchriftArialN10).Width <= BalkenEndPositionNeu - BalkenEndPositionAlt Then
                                g.DrawString(Erm_MonatsName(AnzeigeMonat, 2), SchriftArialN10, PinselSchwarz, BalkenEndPositionAlt + (BalkenEndPositionNeu - BalkenEndPositionAlt) / 2 - g.MeasureString(Erm_MonatsName(AnzeigeMonat, 2), SchriftArialN10).Width / 2, LinienPositionBeschriftungY)
                            End If
                        End If
                        LinienPositionBeschriftungY = CSng(LinienPositionBeschriftungY + g.MeasureString("X", SchriftArialN10).Height * 1.1)
                        'Eintragen:
                        If KMProMonat > 0 Then
                            If g.MeasureString(Format(KMProMonat, "0"), SchriftArialN10).Width <= BalkenEndPositionNeu - BalkenEndPositionAlt Then
                                g.DrawString(Format(KMProMonat, "0"), SchriftArialN10, PinselSchwarz, BalkenEndPositionAlt + (BalkenEndPositionNeu - BalkenEndPositionAlt) / 2 - g.MeasureString(Format(KMProMonat, "0"), SchriftArialN10).Width / 2, LinienPositionBeschriftungY)
                            Else
                                g.DrawString("...", SchriftArialN10, PinselSchwarz, BalkenEndPositionAlt + (BalkenEndPositionNeu - BalkenEndPositionAlt) / 2 - g.MeasureString("...", SchriftArialN10).Width / 2, LinienPositionBeschriftungY)
                            End If
                        Else
                            g.DrawString("-", SchriftArialN10, PinselSchwarz, BalkenEndPositionAlt + (BalkenEndPositionNeu - BalkenEndPositionAlt) / 2 - g.MeasureString("-", SchriftArialN10).Width / 2, LinienPositionBeschriftungY)
                        End If
                    End If
                Next i
            End If
        End If
        'Zeichenmittel freigeben
        StiftSchwarz.Dispose() : SchriftArialF14.Dispose() : SchriftArialN12.Dispose() : SchriftArialF12.Dispose() : SchriftArialN10.Dispose()
        PinselSchwarz.Dispose() : PinselGrau.Dispose()
    End Sub
End Class
