' Edits one trip of the logbook, the one selected in the grid of FormFahrtenbuch. On load,
' Fenster_Anzeigen takes the grid's selected row in TabelleFahrtenbuchAnzeige and finds the first
' row of TabelleFahrtenbuchGesamt whose eight columns all equal it. It copies that entry into the
' controls, and the captions are then set for the chosen language. While editing, the date pickers
' keep the end date from falling before the start date, and the two time boxes are checked on
' every change and formatted on leaving. On OK the same lookup runs again and the edited values
' are written into TabelleFahrtenbuchGesamt. AenderungFahrtenbuch is then set, and when
' ZeigeAlleDaten is set, the shared bounds BenDefStartDatum and BenDefEndDatum are widened to
' cover every trip.
Option Explicit On


Public Class frmFahrtenbuchAendern

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    '####################################################################################################################################################

    Private Sub frmFahrtenbuchAendern_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Filling the controls comes before the captions. It may close the form when no row is
        ' selected or no entry matches.
        Call Fenster_Anzeigen()
        Call Sprache_Einstellen_FahrtenbuchAendern()

    End Sub

    '####################################################################################################################################################

    Private Sub dtpStart_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpStart.ValueChanged

        ' Pulls the end date up to a new start date that passes it, so a trip never ends before it
        ' begins.
        If dtpEnde.Value < dtpStart.Value Then dtpEnde.Value = dtpStart.Value

    End Sub

    '###################################################################################################################################################

    Private Sub dtpEnde_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpEnde.ValueChanged

        ' An end date set before the start is reset to the start. That assignment raises this
        ' event again, but the condition is then false, so it stops after one repeat.
        If dtpEnde.Value < dtpStart.Value Then dtpEnde.Value = dtpStart.Value

    End Sub

    '#####################################################################################################################################################

    Private Sub txtStartZeit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartZeit.Click

        ' Selecting the whole time on click lets the next keystrokes replace it at once.
        txtStartZeit.SelectionStart = 0
        txtStartZeit.SelectionLength = txtStartZeit.Text.Length

    End Sub

    '#####################################################################################################################################################

    Private Sub txtStartZeit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartZeit.TextChanged

        ' The caret is saved before the check because assigning Text moves it back to the start.
        ' It is restored afterwards from whatever value CursorPosition holds once the check has
        ' run.
        Dim CursorPosition As Integer = txtStartZeit.SelectionStart
        Dim Text As String = txtStartZeit.Text
        Call Kontr_TextBox_UhrZeit(Text, CursorPosition)
        txtStartZeit.Text = Text
        txtStartZeit.SelectionStart = CursorPosition

    End Sub

    '#####################################################################################################################################################

    Private Sub txtStartZeit_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStartZeit.Leave

        ' On leaving, the typed time is passed through Format_TextBox_Uhrzeit and shown again.
        ' cmdOK_Click later parses that shown text by character position.
        Dim Text As String = txtStartZeit.Text
        Call Format_TextBox_Uhrzeit(Text)
        txtStartZeit.Text = Text

    End Sub

    '#####################################################################################################################################################

    Private Sub txtEndeZeit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEndeZeit.Click

        ' Same select-all behaviour as the start time box.
        txtEndeZeit.SelectionStart = 0
        txtEndeZeit.SelectionLength = txtEndeZeit.Text.Length

    End Sub

    '#####################################################################################################################################################

    Private Sub txtEndeZeit_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEndeZeit.TextChanged

        ' Same check and caret handling as for the start time.
        Dim CursorPosition As Integer = txtEndeZeit.SelectionStart
        Dim Text As String = txtEndeZeit.Text
        Call Kontr_TextBox_UhrZeit(Text, CursorPosition)
        txtEndeZeit.Text = Text
        txtEndeZeit.SelectionStart = CursorPosition

    End Sub

    '#####################################################################################################################################################

    Private Sub txtEndeZeit_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEndeZeit.Leave

        ' Same formatting on leaving as for the start time.
        Dim Text As String = txtEndeZeit.Text
        Call Format_TextBox_Uhrzeit(Text)
        txtEndeZeit.Text = Text

    End Sub

    '#####################################################################################################################################################

    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click

        ' Cancel closes without touching TabelleFahrtenbuchGesamt or AenderungFahrtenbuch.
        Me.Close()

    End Sub

    '#####################################################################################################################################################

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' -1 means no entry of TabelleFahrtenbuchGesamt has been matched yet.
        Dim FahrtGefunden As Integer = -1
        ' The selection is resolved against TabelleFahrtenbuchAnzeige again at the moment OK is
        ' pressed. A value of -1 leads to no write at all, only to closing.
        Dim SelZeile As Integer = Erm_SelZeile_Grd(FormFahrtenbuch.grdFahrtenbuch, TabelleFahrtenbuchAnzeige)

        ' Without two numeric km readings the distance cannot be computed: OK does nothing, the
        ' dialog stays open and the trip is left as it was.
        If Not (IsNumeric(txtKmStart.Text) And IsNumeric(txtKmEnde.Text)) Then Exit Sub

        If SelZeile > -1 Then

            If TabelleFahrtenbuchGesamt.Rows.Count > 0 Then

                ' An entry has no key and is identified by value: all eight columns of the
                ' displayed row must equal those of a row in the full table, with the first two
                ' compared as Date. With duplicate entries the first match is edited, which is the
                ' same one Fenster_Anzeigen loaded.
                For i As Integer = 0 To TabelleFahrtenbuchGesamt.Rows.Count - 1
                    If CDate(TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(0)) = CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(0)) And CDate(TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(1)) = CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(1)) And TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(2) = TabelleFahrtenbuchGesamt.Rows(i).Item(2) And TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(3) = TabelleFahrtenbuchGesamt.Rows(i).Item(3) And TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(4) = TabelleFahrtenbuchGesamt.Rows(i).Item(4) And TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(5) = TabelleFahrtenbuchGesamt.Rows(i).Item(5) And TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(6) = TabelleFahrtenbuchGesamt.Rows(i).Item(6) And TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(7) = TabelleFahrtenbuchGesamt.Rows(i).Item(7) Then
                        FahrtGefunden = i
                        Exit For
                    End If
                Next i

                If FahrtGefunden > -1 Then
                    ' Hours come from the first two characters and minutes from the last two, so
                    ' "08:30" gives 8 and 30. The time is joined to the picker's date with seconds
                    ' set to zero, and the picker's own time of day is ignored.
                    Dim StundeStart As Integer = CInt(Mid(txtStartZeit.Text, 1, 2))
                    Dim MinutenStart As Integer = CInt(Mid(txtStartZeit.Text, Len(txtStartZeit.Text) - 1, 2))
                    Dim NeuStartDatum As Date = New Date(dtpStart.Value.Year, dtpStart.Value.Month, dtpStart.Value.Day, StundeStart, MinutenStart, 0)
                    TabelleFahrtenbuchGesamt.Rows(FahrtGefunden).Item(0) = NeuStartDatum

                    Dim StundeEnde As Integer = CInt(Mid(txtEndeZeit.Text, 1, 2))
                    Dim MinutenEnde As Integer = CInt(Mid(txtEndeZeit.Text, Len(txtEndeZeit.Text) - 1, 2))
                    Dim NeuEndeDatum As Date = New Date(dtpEnde.Value.Year, dtpEnde.Value.Month, dtpEnde.Value.Day, StundeEnde, MinutenEnde, 0)
                    TabelleFahrtenbuchGesamt.Rows(FahrtGefunden).Item(1) = NeuEndeDatum

                    ' The km readings are stored as the typed text, not as numbers.
                    TabelleFahrtenbuchGesamt.Rows(FahrtGefunden).Item(2) = txtKmStart.Text
                    TabelleFahrtenbuchGesamt.Rows(FahrtGefunden).Item(3) = txtKmEnde.Text
                    ' The distance is recomputed from the two km readings and stored as text, for
                    ' example 12735 - 12500 gives "235". Both fields are numeric, checked above.
                    TabelleFahrtenbuchGesamt.Rows(FahrtGefunden).Item(4) = CStr(CInt(txtKmEnde.Text) - CInt(txtKmStart.Text))
                    ' Destination, purpose and visited people are copied unchanged, and empty text
                    ' is stored as empty.
                    TabelleFahrtenbuchGesamt.Rows(FahrtGefunden).Item(5) = txtReiseZiel.Text
                    TabelleFahrtenbuchGesamt.Rows(FahrtGefunden).Item(6) = txtReiseZweck.Text
                    TabelleFahrtenbuchGesamt.Rows(FahrtGefunden).Item(7) = txtBesPers.Text
                End If
            End If

            ' Set whenever a grid row was selected, whether or not an entry was updated above.
            AenderungFahrtenbuch = True

            ' Both bounds start at Datum, so the widened range always still contains Datum, even
            ' when every trip lies on one side of it.
            If ZeigeAlleDaten = True Then
                BenDefStartDatum = Datum
                BenDefEndDatum = Datum

                If TabelleFahrtenbuchGesamt.Rows.Count > 0 Then
                    For i As Integer = 0 To TabelleFahrtenbuchGesamt.Rows.Count - 1
                        ' Lower bound: year, then month, then day are compared, so the time of day
                        ' is ignored. A trip starting earlier on the same day as the bound leaves
                        ' it unchanged, while a replacing value keeps its time. The end date is
                        ' only tried when the start date did not already lower the bound.
                        If CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(0)).Year < BenDefStartDatum.Year Or (CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(0)).Year = BenDefStartDatum.Year And CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(0)).Month < BenDefStartDatum.Month) Or (CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(0)).Year = BenDefStartDatum.Year And CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(0)).Month = BenDefStartDatum.Month And CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(0)).Day < BenDefStartDatum.Day) Then
                            BenDefStartDatum = CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(0))
                        ElseIf CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(1)).Year < BenDefStartDatum.Year Or (CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(1)).Year = BenDefStartDatum.Year And CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(1)).Month < BenDefStartDatum.Month) Or (CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(1)).Year = BenDefStartDatum.Year And CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(1)).Month = BenDefStartDatum.Month And CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(1)).Day < BenDefStartDatum.Day) Then
                            BenDefStartDatum = CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(1))
                        End If

                        ' This mirrors the lower bound, but the end date is checked also when the
                        ' start date already raised the upper bound, as a trip may end days later.
                        If CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(0)).Year > BenDefEndDatum.Year Or (CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(0)).Year = BenDefEndDatum.Year And CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(0)).Month > BenDefEndDatum.Month) Or (CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(0)).Year = BenDefEndDatum.Year And CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(0)).Month = BenDefEndDatum.Month And CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(0)).Day > BenDefEndDatum.Day) Then
                            BenDefEndDatum = CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(0))
                        End If
                        If CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(1)).Year > BenDefEndDatum.Year Or (CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(1)).Year = BenDefEndDatum.Year And CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(1)).Month > BenDefEndDatum.Month) Or (CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(1)).Year = BenDefEndDatum.Year And CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(1)).Month = BenDefEndDatum.Month And CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(1)).Day > BenDefEndDatum.Day) Then
                            BenDefEndDatum = CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(1))
                        End If
                    Next i
                End If
            End If
        End If

        ' Reached in every case except the non-numeric km exit above, so OK always closes once the
        ' readings are numeric.
        Me.Close()

    End Sub

    '###########################################################################################################################################################################
    '###########################################################################################################################################################################
    '###########################################################################################################################################################################

    Private Sub Sprache_Einstellen_FahrtenbuchAendern()

        ' Any value other than "Deutsch" or "English" falls back to the German captions.
        Select Case Optionen.Sprache

            Case "Deutsch"
                Me.Text = "Eintrag ändern"
                lblStart.Text = "Start"
                lblEnde.Text = "Ende"
                lblKmStart.Text = "km-Stand"
                lblKmEnde.Text = "km-Stand"
                lblZiel.Text = "Reiseziel"
                lblZweck.Text = "Reisezweck"
                lblBesPersonen.Text = "Besuchte Personen"
                cmdAbbrechen.Text = "Abbrechen"

            Case "English"
                Me.Text = "Change entry"
                lblStart.Text = "Start"
                lblEnde.Text = "Finish"
                lblKmStart.Text = "Mileage"
                lblKmEnde.Text = "Mileage"
                lblZiel.Text = "Destination"
                lblZweck.Text = "Purpose"
                lblBesPersonen.Text = "Visited people"
                cmdAbbrechen.Text = "Cancel"

            Case Else
                Me.Text = "Eintrag ändern"
                lblStart.Text = "Start"
                lblEnde.Text = "Ende"
                lblKmStart.Text = "km-Stand"
                lblKmEnde.Text = "km-Stand"
                lblZiel.Text = "Reiseziel"
                lblZweck.Text = "Reisezweck"
                lblBesPersonen.Text = "Besuchte Personen"
                cmdAbbrechen.Text = "Abbrechen"
        End Select

    End Sub

    '###########################################################################################################################################################################

    Private Sub Fenster_Anzeigen()

        ' Uses the same lookup as cmdOK_Click, so both refer to the same entry as long as the
        ' tables are unchanged between them.
        Dim FahrtGefunden As Integer = -1
        Dim SelZeile As Integer = Erm_SelZeile_Grd(FormFahrtenbuch.grdFahrtenbuch, TabelleFahrtenbuchAnzeige)

        ' Without a selected row or a matching entry there is nothing to edit, so the form closes
        ' itself from within Load.
        If SelZeile > -1 Then
            If TabelleFahrtenbuchGesamt.Rows.Count > 0 Then
                For i As Integer = 0 To TabelleFahrtenbuchGesamt.Rows.Count - 1
                    If CDate(TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(0)) = CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(0)) And CDate(TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(1)) = CDate(TabelleFahrtenbuchGesamt.Rows(i).Item(1)) And TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(2) = TabelleFahrtenbuchGesamt.Rows(i).Item(2) And TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(3) = TabelleFahrtenbuchGesamt.Rows(i).Item(3) And TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(4) = TabelleFahrtenbuchGesamt.Rows(i).Item(4) And TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(5) = TabelleFahrtenbuchGesamt.Rows(i).Item(5) And TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(6) = TabelleFahrtenbuchGesamt.Rows(i).Item(6) And TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(7) = TabelleFahrtenbuchGesamt.Rows(i).Item(7) Then
                        FahrtGefunden = i
                        Exit For
                    End If
                Next i
            End If

            If FahrtGefunden > -1 Then
                Dim DieseZeile As DataRow
                DieseZeile = TabelleFahrtenbuchGesamt.Rows(FahrtGefunden)

                ' Start is assigned before end. dtpStart_ValueChanged may pull dtpEnde up to the
                ' new start, and the stored end then overwrites that.
                dtpStart.Value = CDate(TabelleFahrtenbuchGesamt.Rows(FahrtGefunden).Item(0))
                dtpEnde.Value = CDate(TabelleFahrtenbuchGesamt.Rows(FahrtGefunden).Item(1))
                ' Times are shown as two-digit hours and minutes, so 8:05 becomes "08:05". That is
                ' the layout cmdOK_Click reads back by position.
                txtStartZeit.Text = Format(CDate(TabelleFahrtenbuchGesamt.Rows(FahrtGefunden).Item(0)).Hour, "00") & ":" & Format(CDate(TabelleFahrtenbuchGesamt.Rows(FahrtGefunden).Item(0)).Minute, "00")
                txtEndeZeit.Text = Format(CDate(TabelleFahrtenbuchGesamt.Rows(FahrtGefunden).Item(1)).Hour, "00") & ":" & Format(CDate(TabelleFahrtenbuchGesamt.Rows(FahrtGefunden).Item(1)).Minute, "00")
                ' The distance in column 4 gets no control of its own, because cmdOK_Click
                ' recomputes it from these two readings.
                txtKmStart.Text = CStr(DieseZeile.Item(2))
                txtKmEnde.Text = CStr(DieseZeile.Item(3))
                txtReiseZiel.Text = CStr(DieseZeile.Item(5))
                txtReiseZweck.Text = CStr(DieseZeile.Item(6))
                txtBesPers.Text = CStr(DieseZeile.Item(7))

            Else
                Me.Close()
            End If

        Else
            Me.Close()
        End If

    End Sub

    '###########################################################################################################################################################################

End Class
