' Lets the user pick which logbook columns to print, then prints the rows of
' TabelleFahrtenbuchAnzeige as a paged table. The checkbox choices are loaded from Optionen when
' the form opens and written back when it closes or before printing. Printing does not read the
' checkboxes: the PrintPage handler rebuilds its column list from Optionen on every page. Static
' counters inside PrintPage carry the current page number and the next row index from one page
' event to the next. They are reset to zero only after the last row has been printed.
Imports System.Drawing.Printing

Public Class frmFahrtenbuchDrucken

    ''' <summary>
    ''' Sets the localized captions first, then restores the column choices saved in Optionen.
    ''' </summary>
    Private Sub frmFahrtenbuchDrucken_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        Sprache_Einstellen_FahrtenbuchDrucken()

        chkStart.Checked = Optionen.DruckStart
        chkEnde.Checked = Optionen.DruckEnde
        chkKMStart.Checked = Optionen.DruckKMStart
        chkKMEnde.Checked = Optionen.DruckKMEnde
        chkKMGefahren.Checked = Optionen.DruckKMGef
        chkArt.Checked = Optionen.DruckArt
        chkReiseZiel.Checked = Optionen.DruckReiseZiel
        chkReiseZweck.Checked = Optionen.DruckReiseZweck
        chkBesPers.Checked = Optionen.DruckBesPers
    End Sub

    ''' <summary>
    ''' Saves the checkbox states back to Optionen whenever the form closes, so closing or
    ''' cancelling still keeps the user's column choices.
    ''' </summary>
    Private Sub frmFahrtenbuchDrucken_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Optionen.DruckStart = chkStart.Checked
        Optionen.DruckEnde = chkEnde.Checked
        Optionen.DruckKMStart = chkKMStart.Checked
        Optionen.DruckKMEnde = chkKMEnde.Checked
        Optionen.DruckKMGef = chkKMGefahren.Checked
        Optionen.DruckArt = chkArt.Checked
        Optionen.DruckReiseZiel = chkReiseZiel.Checked
        Optionen.DruckReiseZweck = chkReiseZweck.Checked
        Optionen.DruckBesPers = chkBesPers.Checked
    End Sub

    Private Sub cmdAbbrechen_Click(sender As System.Object, e As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Printing runs only if at least one column is ticked, so PrintPage always gets a non-empty
    ''' column list.
    ''' </summary>
    Private Sub cmdDrucken_Click(sender As System.Object, e As System.EventArgs) Handles cmdDrucken.Click
        If chkStart.Checked Or chkEnde.Checked Or chkKMStart.Checked Or chkKMEnde.Checked Or chkKMGefahren.Checked Or chkArt.Checked Or chkReiseZiel.Checked Or chkReiseZweck.Checked Or chkBesPers.Checked Then
            Select Case Optionen.Sprache
                Case "Deutsch"
                    ' Every language branch builds the document name from the name of the vehicle
                    ' stored in Optionen.DefFzgID; unknown languages fall back to the German
                    ' prefix.
                    prtDocFahrtenbuch.DocumentName = "Fahrtenbuch_" & Erm_FzgName(Optionen.DefFzgID) 'Damit der Name der Datei als Vorschlag in der WindowsForm erscheint
                Case "English"
                    prtDocFahrtenbuch.DocumentName = "DriversLog_" & Erm_FzgName(Optionen.DefFzgID) 'Damit der Name der Datei als Vorschlag in der WindowsForm erscheint
                Case Else
                    prtDocFahrtenbuch.DocumentName = "Fahrtenbuch_" & Erm_FzgName(Optionen.DefFzgID) 'Damit der Name der Datei als Vorschlag in der WindowsForm erscheint
            End Select

            dlgPrintFahrtenbuch.Document = prtDocFahrtenbuch
            If dlgPrintFahrtenbuch.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The choices must be copied to Optionen before Print is called, because
                ' prtDocFahrtenbuch_PrintPage reads Optionen and not the checkboxes.
                Optionen.DruckStart = chkStart.Checked
                Optionen.DruckEnde = chkEnde.Checked
                Optionen.DruckKMStart = chkKMStart.Checked
                Optionen.DruckKMEnde = chkKMEnde.Checked
                Optionen.DruckKMGef = chkKMGefahren.Checked
                Optionen.DruckArt = chkArt.Checked
                Optionen.DruckReiseZiel = chkReiseZiel.Checked
                Optionen.DruckReiseZweck = chkReiseZweck.Checked
                Optionen.DruckBesPers = chkBesPers.Checked
                prtDocFahrtenbuch.Print()
                Me.Close()
            End If
        Else
            'Auswahl
            Select Case Optionen.Sprache
                ' Shown when no column is ticked; any language other than English gets the German
                ' text.
                Case "Deutsch"
                    MsgBox("Bitte wählen Sie mindestens eine Spalte aus!", , MsgTitle)
                Case "English"
                    MsgBox("Please select at least one column!", , MsgTitle)
                Case Else
                    MsgBox("Bitte wählen Sie mindestens eine Spalte aus!", , MsgTitle)
            End Select

        End If
    End Sub

    ''' <summary>
    ''' Draws one page per call. Static Seite and i_RowCount survive between calls, so each call
    ''' resumes at the row where the previous page stopped. Layout, column list and total height are
    ''' recomputed on every page.
    ''' </summary>
    Private Sub prtDocFahrtenbuch_PrintPage(sender As System.Object, e As System.Drawing.Printing.PrintPageEventArgs) Handles prtDocFahrtenbuch.PrintPage
        Static Seite As Integer
        Static Anzahl_Zeilen_pro_Seite As Integer
        Static i_RowCount As Integer
        Dim BreiteBlatt As Integer
        Dim HoeheBlatt As Integer
        Dim RechterRand As Integer
        Dim LinkerRand As Integer
        Dim ObererRand As Integer
        Dim UntererRand As Integer
        Dim ZeileAnfang As Single
        Dim SeitenHoeheErgebnis As Single
        Dim i, j As Integer 'Zähler
        Dim AnfangNeuerSeite As Boolean = False
        Dim Font_Header_Standard, Font_Header_Fett, Font_FuerErm_Standard, Font_FuerErm_Fett, Font_Kopfzeile As Font
        Dim Schreibfarbe, Hintergrundfarbe As SolidBrush
        Dim Linienstift As Pen
        Dim ZeileSpaltenArray As String() = Nothing
        Dim ZeileSpalten As String = ""
        Dim Texte As String() = Nothing
        Dim Formater As StringFormat 'zum Positionieren
        Dim DruckRechteck, DruckRechteckKopfzeile As Rectangle 'ein Rechteck, in dessen Grenzen Text formatiert werden soll
        Dim Punkt_Y_aktuelle_Zeile As Single
        Dim ActualY As Single
        Dim ColumnWidth(7) As Single
        Dim Caption As String = ""
        Dim DatumString As String = ""
        Dim Faktor_BlattSpalten As Single
        Dim Start_Ende_HoeheErmittelnZeilen As Single

        'BlattEinrichtung abrufen
        BreiteBlatt = prtDocFahrtenbuch.DefaultPageSettings.PaperSize.Width
        ' PaperSize and Margins both come from DefaultPageSettings, so all layout values share one
        ' unit.
        HoeheBlatt = prtDocFahrtenbuch.DefaultPageSettings.PaperSize.Height

        ' PaperSize gives the sheet in portrait orientation, so width and height are swapped for
        ' landscape.
        If prtDocFahrtenbuch.DefaultPageSettings.Landscape = True Then
            Dim tmp As Integer
            tmp = BreiteBlatt
            BreiteBlatt = HoeheBlatt
            HoeheBlatt = tmp
        End If
        'Ränder abrufen
        LinkerRand = prtDocFahrtenbuch.DefaultPageSettings.Margins.Left
        RechterRand = prtDocFahrtenbuch.DefaultPageSettings.Margins.Right
        ObererRand = prtDocFahrtenbuch.DefaultPageSettings.Margins.Top
        UntererRand = prtDocFahrtenbuch.DefaultPageSettings.Margins.Bottom
        ' The title band spans the printable width and is 5% of the sheet height tall.
        DruckRechteckKopfzeile = New Rectangle(LinkerRand, ObererRand, BreiteBlatt - LinkerRand - RechterRand, HoeheBlatt * 0.05)
        ' The table area starts 2% of the sheet height below the title band. Its height leaves out
        ' both margins, the band, that gap and a further 3% at the bottom, where the page number
        ' is drawn.
        DruckRechteck = New Rectangle(LinkerRand, ObererRand + DruckRechteckKopfzeile.Height + HoeheBlatt * 0.02, DruckRechteckKopfzeile.Width, HoeheBlatt - ObererRand - DruckRechteckKopfzeile.Height - HoeheBlatt * 0.02 - UntererRand - HoeheBlatt * 0.03)
        Font_FuerErm_Standard = New Font("Arial", 10, FontStyle.Regular)
        Font_Header_Standard = New Font("Arial", 12, FontStyle.Regular)
        Font_Header_Fett = New Font("Arial", 12, FontStyle.Bold)
        Font_Kopfzeile = New Font("Arial", 14, FontStyle.Regular)
        Font_FuerErm_Fett = New Font("Arial", 16, FontStyle.Bold)
        Schreibfarbe = New SolidBrush(Color.Black)
        Hintergrundfarbe = New SolidBrush(Color.Gray)
        Linienstift = New Pen(Color.Black)
        Formater = New StringFormat(StringFormatFlags.LineLimit)
        'Welche Spalten werden ausgedruckt?
        If Optionen.DruckStart = True Then ZeileSpalten = ";0"
        If Optionen.DruckEnde = True Then ZeileSpalten &= ";1"
        If Optionen.DruckKMStart = True Then ZeileSpalten &= ";2"
        If Optionen.DruckKMEnde = True Then ZeileSpalten &= ";3"
        If Optionen.DruckKMGef = True Then ZeileSpalten &= ";4"
        If Optionen.DruckArt = True Then ZeileSpalten &= ";5"
        If Optionen.DruckReiseZiel = True Then ZeileSpalten &= ";6"
        If Optionen.DruckReiseZweck = True Then ZeileSpalten &= ";7"
        If Optionen.DruckBesPers = True Then ZeileSpalten &= ";8"
        ZeileSpalten = Mid(ZeileSpalten, 2)
        ZeileSpaltenArray = Split(ZeileSpalten, ";")
        If IsNothing(ZeileSpaltenArray) = False Then ' müssen die ColumnWidth ermittelt werden
            ' Every chosen column gets an equal share of the printable width: three columns on 750
            ' units give 250 each.
            ReDim ColumnWidth(UBound(ZeileSpaltenArray))
            Faktor_BlattSpalten = BreiteBlatt - LinkerRand - RechterRand
            For i = 0 To UBound(ZeileSpaltenArray)
                ColumnWidth(i) = Faktor_BlattSpalten * 1 / (UBound(ZeileSpaltenArray) + 1)
            Next
        End If

        'Ermittlung Anzahl Zeilen (schreibt in SeitenHoeheErgebnis)
        ReDim Texte(UBound(ZeileSpaltenArray))
        For i = 0 To UBound(Texte)
            Texte(i) = TabelleFahrtenbuchAnzeige.Columns(CInt(ZeileSpaltenArray(i))).Caption
        Next
        Start_Ende_HoeheErmittelnZeilen = Drucken_ZeilenHoehe_Ermitteln(ColumnWidth, Texte, Font_Header_Standard, sender, e) '= Kopfzeile
        '''' Cells

        For i = 0 To TabelleFahrtenbuchAnzeige.Rows.Count - 1

            For j = 0 To UBound(Texte)
                Texte(j) = TabelleFahrtenbuchAnzeige.Rows(i).Item(CInt(ZeileSpaltenArray(j)))
            Next
            SeitenHoeheErgebnis += Drucken_ZeilenHoehe_Ermitteln(ColumnWidth, Texte, Font_FuerErm_Standard, sender, e) 'Zeilen
        Next

        ' Divides the total row height by the usable height minus the header row and adds one. For
        ' example 2500 over 900 gives 1 + 2 = 3.
        Anzahl_Zeilen_pro_Seite = 1 + Math.Floor(SeitenHoeheErgebnis / (DruckRechteck.Height - Start_Ende_HoeheErmittelnZeilen))

        'Datum ermitteln für Anzeige
        If FormFahrtenbuch.mnuMonat.Checked = True Then
            DatumString = "(" & MonthName(Datum.Month, False) & " " & Datum.Year & ")"
        ElseIf FormFahrtenbuch.mnuJahr.Checked = True Then
            DatumString = "(" & Datum.Year & ")"
        Else
            DatumString = "(" & Format(AnzeigeStartDatum, "dd.MM.yyyy") & " - " & Format(AnzeigeEndDatum, "dd.MM.yyyy") & ")"
        End If

        ' The title combines a localized prefix, the vehicle name and the period in brackets;
        ' unknown languages get the German text.
        Select Case Optionen.Sprache
            Case "Deutsch"
                Caption = "Fahrtenbuch für " & Erm_FzgName(Optionen.DefFzgID) & " " & DatumString
            Case "English"
                Caption = "Driver's log for " & Erm_FzgName(Optionen.DefFzgID) & " " & DatumString
            Case Else
                Caption = "Fahrtenbuch für " & Erm_FzgName(Optionen.DefFzgID) & " " & DatumString
        End Select

        '' Beginn des Ausdruckens '''''

        'Kopfzeile
        e.Graphics.FillRectangle(Hintergrundfarbe, DruckRechteckKopfzeile)
        e.Graphics.DrawRectangle(Linienstift, DruckRechteckKopfzeile)
        'Überschrift ausschreiben
        e.Graphics.DrawString(Caption, Font_FuerErm_Fett, Schreibfarbe, LinkerRand + (BreiteBlatt - LinkerRand - RechterRand - e.Graphics.MeasureString(Caption, Font_FuerErm_Fett).Width) / 2, ObererRand + (DruckRechteckKopfzeile.Height - e.Graphics.MeasureString(Caption, Font_FuerErm_Fett).Height) / 2)
        'Seite
        Select Case Optionen.Sprache
            Case "Deutsch"
                e.Graphics.DrawString("Seite " & (Seite + 1), Font_Header_Standard, Schreibfarbe, LinkerRand, DruckRechteck.Bottom + HoeheBlatt * 0.01)
            Case "English"
                e.Graphics.DrawString("Page " & (Seite + 1), Font_Header_Standard, Schreibfarbe, LinkerRand, DruckRechteck.Bottom + HoeheBlatt * 0.01)
            Case Else
                e.Graphics.DrawString("Seite " & (Seite + 1), Font_Header_Standard, Schreibfarbe, LinkerRand, DruckRechteck.Bottom + HoeheBlatt * 0.01)
        End Select

        ' Texte held the last data row after the height pass, so it is refilled with the captions
        ' before the header row is drawn.
        For i = 0 To UBound(Texte)
            Texte(i) = TabelleFahrtenbuchAnzeige.Columns(CInt(ZeileSpaltenArray(i))).Caption
        Next

        ZeileAnfang = LinkerRand
        Punkt_Y_aktuelle_Zeile = DruckRechteck.Top
        ' The header row is drawn at the top of the table area on every page; the True argument
        ' marks it as the header for Drucken_Zeile.
        Drucken_Zeile(ZeileAnfang, Punkt_Y_aktuelle_Zeile, Font_Header_Standard, Texte, ColumnWidth, True, sender, e)
        ActualY = 0
        ' With an empty table the loop is skipped, so only the title and the header row are
        ' printed and no further page is requested.
        If TabelleFahrtenbuchAnzeige.Rows.Count = 0 Then AnfangNeuerSeite = True
        Do Until AnfangNeuerSeite
            For j = 0 To UBound(Texte)
                ' Columns 0 and 1 are converted to dates and printed as day.month.two-digit year,
                ' a dash, then hour and minute each padded to two digits with "00".
                If ZeileSpaltenArray(j) = "0" Or ZeileSpaltenArray(j) = "1" Then
                    Texte(j) = Format(CDate(TabelleFahrtenbuchAnzeige.Rows(i_RowCount)(CInt(ZeileSpaltenArray(j)))), "dd.MM.yy") & "-" & Format(CDate(TabelleFahrtenbuchAnzeige.Rows(i_RowCount)(CInt(ZeileSpaltenArray(j)))).Hour, "00") & ":" & Format(CDate(TabelleFahrtenbuchAnzeige.Rows(i_RowCount)(CInt(ZeileSpaltenArray(j)))).Minute, "00")
                Else
                    Texte(j) = TabelleFahrtenbuchAnzeige.Rows(i_RowCount).Item(CInt(ZeileSpaltenArray(j)))
                End If
            Next

            ' ActualY adds up the heights of this page's rows. A row that would reach the usable
            ' height minus the header row is not drawn, and because i_RowCount is not advanced, it
            ' starts the next page.
            ActualY += Drucken_ZeilenHoehe_Ermitteln(ColumnWidth, Texte, Font_FuerErm_Standard, sender, e)
            If ActualY >= DruckRechteck.Height - Start_Ende_HoeheErmittelnZeilen Then Exit Do

            Drucken_Zeile(ZeileAnfang, Punkt_Y_aktuelle_Zeile, Font_FuerErm_Standard, Texte, ColumnWidth, False, sender, e)

            i_RowCount += 1
            ' After the last row the flag ends the loop and marks the job as finished.
            If i_RowCount > TabelleFahrtenbuchAnzeige.Rows.Count - 1 Then
                AnfangNeuerSeite = True
                Exit Do
            End If
        Loop

        ' A finished job resets the static counters, so the next print starts at row 0 and page 1;
        ' otherwise the page number advances and another PrintPage call is requested.
        If AnfangNeuerSeite = True Then
            i_RowCount = 0
            Seite = 0
            e.HasMorePages = False
        Else
            Seite += 1
            e.HasMorePages = True
        End If
        'Zeichenmittel freigeben
        Font_FuerErm_Standard.Dispose() : Font_Header_Standard.Dispose() : Font_Header_Fett.Dispose() : Font_Kopfzeile.Dispose() : Font_FuerErm_Fett.Dispose()
        Schreibfarbe.Dispose() : Hintergrundfarbe.Dispose() : Linienstift.Dispose() : Formater.Dispose()
    End Sub

    ''' <summary>
    ''' Sets the form title, checkbox texts and button texts for the language in Optionen.Sprache;
    ''' any value other than "English" gets the German texts.
    ''' </summary>
    Private Sub Sprache_Einstellen_FahrtenbuchDrucken()
        Select Case Optionen.Sprache
            Case "Deutsch"
                Me.Text = "Drucken...(Spalten wählen)"
                chkStart.Text = "Start"
                chkEnde.Text = "Ende"
                chkKMStart.Text = "km-Start"
                chkKMEnde.Text = "km-Ende"
                chkKMGefahren.Text = "km-gefahren"
                chkArt.Text = "Art"
                chkReiseZiel.Text = "Reiseziel"
                chkReiseZweck.Text = "Reisezweck"
                chkBesPers.Text = "Besuchte Personen"
                cmdAbbrechen.Text = "Abbrechen"
                cmdDrucken.Text = "Drucken"
            Case "English"
                Me.Text = "Print...(select columns)"
                chkStart.Text = "Start"
                chkEnde.Text = "End"
                chkKMStart.Text = "Mileage-start"
                chkKMEnde.Text = "Mileage-end"
                chkKMGefahren.Text = "Mileagediff."
                chkArt.Text = "Type"
                chkReiseZiel.Text = "Destination"
                chkReiseZweck.Text = "Purpose"
                chkBesPers.Text = "People visited"
                cmdAbbrechen.Text = "Cancel"
                cmdDrucken.Text = "Print"
            Case Else
                Me.Text = "Drucken...(Spalten wählen)"
                chkStart.Text = "Start"
                chkEnde.Text = "Ende"
                chkKMStart.Text = "km-Start"
                chkKMEnde.Text = "km-Ende"
                chkKMGefahren.Text = "km-gefahren"
                chkArt.Text = "Art"
                chkReiseZiel.Text = "Reiseziel"
                chkReiseZweck.Text = "Reisezweck"
                chkBesPers.Text = "Besuchte Personen"
                cmdAbbrechen.Text = "Abbrechen"
                cmdDrucken.Text = "Drucken"
        End Select
    End Sub
End Class
