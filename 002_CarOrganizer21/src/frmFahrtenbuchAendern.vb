''' <summary>
''' Edits one logbook entry in a dialog. On load it sets the labels for the chosen language, then
''' finds the row of TabelleFahrtenbuchGesamt that equals the grid's selected row of
''' TabelleFahrtenbuchAnzeige in all nine columns, and copies it into the controls; it closes at
''' once if nothing matches. While the user types, the handlers clamp the hour and minute boxes,
''' keep the end date from falling before the start date, and move focus on Enter from field to
''' field until the last field triggers OK. OK searches the same row again, writes the controls back
''' into it, stores the text fields as remarks, and may widen the shared display range
''' AnzeigeStartDatum/AnzeigeEndDatum.
''' </summary>
Public Class frmFahrtenbuchAendern

    ''' <summary>
    ''' Set True by Backspace in txtReiseZiel; while True, KeyUp stops offering suggestions for that
    ''' box. Nothing in this form sets it back to False, so it stays True while the form is open.
    ''' The two fields below do the same for txtReiseZweck and txtBesPers.
    ''' </summary>
    Private BemAnzeigenAbbr_ReiseZiel As Boolean = False
    Private BemAnzeigenAbbr_ReiseZweck As Boolean = False
    Private BemAnzeigenAbbr_BesPers As Boolean = False

#Region "Load"


    Private Sub frmFahrtenbuchAendern_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Language comes first because it clears and refills cmbPrivGesch, and Fenster_Anzeigen
        ' then sets that box's text from the row.
        Call Sprache_Einstellen_FahrtenbuchAendern()
        Call Fenster_Anzeigen()
    End Sub


#End Region

#Region "Benutzereingaben"

#Region "Start/Ende - Datum/Zeit"

    Private Sub dtpStart_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtpStart.KeyPress
        ' Chr(13) is Enter. Every KeyPress handler uses it to move focus: start date, hour,
        ' minute, start km, end date, hour, minute, end km, destination, purpose, visited people,
        ' and then OK.
        If e.KeyChar = Chr(13) Then
            cmbStartStunde.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Only the picker dates are compared, not the hour and minute boxes, so on the same day an end
    ''' time such as 08:00 can still be saved after a start time of 10:00.
    ''' </summary>
    Private Sub dtpStart_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpStart.ValueChanged
        If dtpEnde.Value < dtpStart.Value Then
            dtpEnde.Value = dtpStart.Value
        End If
    End Sub

    Private Sub dtpEnde_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtpEnde.KeyPress
        If e.KeyChar = Chr(13) Then
            cmbEndeStunde.Focus()
        End If
    End Sub

    Private Sub dtpEnde_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpEnde.ValueChanged
        ' Assigning dtpEnde inside its own ValueChanged raises the event again, but the second
        ' pass finds end equal to start and stops.
        If dtpEnde.Value < dtpStart.Value Then
            dtpEnde.Value = dtpStart.Value
        End If
    End Sub

    Private Sub cmbStartStunde_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbStartStunde.KeyPress
        If e.KeyChar = Chr(13) Then
            cmbStartMinute.Focus()
        End If
    End Sub

    Private Sub cmbStartStunde_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStartStunde.Leave
        ' Val reads only leading digits, so an empty box becomes "00", "7" becomes "07" and "7a"
        ' becomes "07" when focus leaves.
        cmbStartStunde.Text = Format(CInt(Val(cmbStartStunde.Text)), "00")
    End Sub

    Private Sub cmbStartStunde_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStartStunde.TextChanged
        Dim Start As Integer
        Dim Text As String

        ' The caret is saved before the text is replaced and restored afterwards, so typing goes
        ' on at the same place. Kontr_TextBox_Integer gets the text and caret, and whatever it
        ' leaves in them is written back.
        Start = cmbStartStunde.SelectionStart
        Text = cmbStartStunde.Text
        Kontr_TextBox_Integer(Text, Start)
        cmbStartStunde.Text = Text
        cmbStartStunde.SelectionStart = Start

        ' Two digits at most: "245" is cut to "24", and the check below then lowers it to "23".
        If cmbStartStunde.Text.Length > 2 Then
            cmbStartStunde.Text = Mid(cmbStartStunde.Text, 1, 2)
            cmbStartStunde.SelectionStart = 2
        End If

        If cmbStartStunde.Text <> "" Then
            ' Hours above 23 are clamped to 23 rather than rejected.
            If CInt(cmbStartStunde.Text) > 23 Then
                cmbStartStunde.Text = "23"
            End If
        End If
    End Sub

    Private Sub cmbStartMinute_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbStartMinute.KeyPress
        If e.KeyChar = Chr(13) Then
            txtKmStart.Focus()
        End If
    End Sub

    Private Sub cmbStartMinute_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStartMinute.Leave
        ' Same padding as the start hour: empty or one digit becomes a two-digit minute such as
        ' "05".
        cmbStartMinute.Text = Format(CInt(Val(cmbStartMinute.Text)), "00")
    End Sub

    Private Sub cmbStartMinute_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbStartMinute.TextChanged
        Dim Start As Integer
        Dim Text As String

        Start = cmbStartMinute.SelectionStart
        Text = cmbStartMinute.Text
        Kontr_TextBox_Integer(Text, Start)
        cmbStartMinute.Text = Text
        cmbStartMinute.SelectionStart = Start

        ' The minute box is cut to two digits in the same way as the hour box.
        If cmbStartMinute.Text.Length > 2 Then
            cmbStartMinute.Text = Mid(cmbStartMinute.Text, 1, 2)
            cmbStartMinute.SelectionStart = 2
        End If

        If cmbStartMinute.Text <> "" Then
            ' Unlike the hour boxes, a minute above 59 is reset to "00" and not clamped: typing
            ' "75" leaves "00".
            If CInt(cmbStartMinute.Text) > 59 Then
                cmbStartMinute.Text = "00"
            End If
        End If
    End Sub

    Private Sub cmbEndeStunde_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbEndeStunde.KeyPress
        If e.KeyChar = Chr(13) Then
            cmbEndeMinute.Focus()
        End If
    End Sub

    Private Sub cmbEndeStunde_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEndeStunde.Leave
        ' End hour gets the same two-digit padding on Leave as the start hour.
        cmbEndeStunde.Text = Format(CInt(Val(cmbEndeStunde.Text)), "00")
    End Sub

    Private Sub cmbEndeStunde_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEndeStunde.TextChanged
        Dim Start As Integer
        Dim Text As String

        Start = cmbEndeStunde.SelectionStart
        Text = cmbEndeStunde.Text
        Kontr_TextBox_Integer(Text, Start)
        cmbEndeStunde.Text = Text
        cmbEndeStunde.SelectionStart = Start

        ' The end hour is cut to two digits and then clamped to 23, in the same way as the start
        ' hour.
        If cmbEndeStunde.Text.Length > 2 Then
            cmbEndeStunde.Text = Mid(cmbEndeStunde.Text, 1, 2)
            cmbEndeStunde.SelectionStart = 2
        End If

        If cmbEndeStunde.Text <> "" Then
            If CInt(cmbEndeStunde.Text) > 23 Then
                cmbEndeStunde.Text = "23"
            End If
        End If
    End Sub

    Private Sub cmbEndeMinute_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbEndeMinute.KeyPress
        If e.KeyChar = Chr(13) Then
            txtKmEnde.Focus()
        End If
    End Sub

    Private Sub cmbEndeMinute_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEndeMinute.Leave
        cmbEndeMinute.Text = Format(CInt(Val(cmbEndeMinute.Text)), "00")
    End Sub

    Private Sub cmbEndeMinute_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEndeMinute.TextChanged
        Dim Start As Integer
        Dim Text As String

        Start = cmbEndeMinute.SelectionStart
        Text = cmbEndeMinute.Text
        Kontr_TextBox_Integer(Text, Start)
        cmbEndeMinute.Text = Text
        cmbEndeMinute.SelectionStart = Start

        If cmbEndeMinute.Text.Length > 2 Then
            cmbEndeMinute.Text = Mid(cmbEndeMinute.Text, 1, 2)
            cmbEndeMinute.SelectionStart = 2
        End If

        If cmbEndeMinute.Text <> "" Then
            ' As with the start minute, values above 59 become "00".
            If CInt(cmbEndeMinute.Text) > 59 Then
                cmbEndeMinute.Text = "00"
            End If
        End If
    End Sub

#End Region

#Region "km Stand"

    Private Sub txtKmStart_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKmStart.TextChanged
        Dim Start As Integer
        Dim Text As String

        ' The km fields go through the same digit filter as the time boxes, but with no length
        ' limit or upper bound.
        Start = txtKmStart.SelectionStart
        Text = txtKmStart.Text
        Kontr_TextBox_Integer(Text, Start)
        txtKmStart.Text = Text
        txtKmStart.SelectionStart = Start
    End Sub

    Private Sub txtKmStart_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtKmStart.KeyPress
        ' Enter jumps from the start mileage to the end date, so the start block is filled in
        ' before the end block.
        If e.KeyChar = Chr(13) Then
            dtpEnde.Focus()
        End If
    End Sub

    Private Sub txtKmEnde_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKmEnde.TextChanged
        Dim Start As Integer
        Dim Text As String

        Start = txtKmEnde.SelectionStart
        Text = txtKmEnde.Text
        Kontr_TextBox_Integer(Text, Start)
        txtKmEnde.Text = Text
        txtKmEnde.SelectionStart = Start
    End Sub

    Private Sub txtKmEnde_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtKmEnde.KeyPress
        ' After the end mileage, focus goes to the free-text fields.
        If e.KeyChar = Chr(13) Then
            txtReiseZiel.Focus()
        End If
    End Sub

#End Region

#Region "Reiseziel"

    Private Sub txtReiseZiel_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtReiseZiel.KeyUp
        ' KeyUp runs after the key has changed the text, so the suggestion works on the current
        ' contents. The key is the table name, "_" and the control name, the same key that
        ' cmdOK_Click uses with Bemerkung_Speichern, so what is saved for a field can be offered
        ' for that field again.
        If txtReiseZiel.Text <> "" And Optionen.BemSpeichern = True Then
            If BemAnzeigenAbbr_ReiseZiel = False Then
                Call Bemerkung_Vorschlagen(txtReiseZiel, TabelleFahrtenbuchGesamt.TableName & "_" & txtReiseZiel.Name)
            End If
        End If
    End Sub

    Private Sub txtReiseZiel_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtReiseZiel.KeyPress
        If e.KeyChar = Chr(13) Then
            txtReiseZweck.Focus()
        ElseIf e.KeyChar = Chr(8) Then
            ' Chr(8) is Backspace. Once it is pressed here, suggestions for the destination stay
            ' off while the form is open.
            BemAnzeigenAbbr_ReiseZiel = True
        End If
    End Sub

#End Region

#Region "Reisezweck"

    Private Sub txtReiseZweck_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtReiseZweck.KeyUp
        ' Same suggestion rule as the destination, with this box's own key and flag.
        If txtReiseZweck.Text <> "" And Optionen.BemSpeichern = True Then
            If BemAnzeigenAbbr_ReiseZweck = False Then
                Call Bemerkung_Vorschlagen(txtReiseZweck, TabelleFahrtenbuchGesamt.TableName & "_" & txtReiseZweck.Name)
            End If
        End If
    End Sub

    Private Sub txtReiseZweck_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtReiseZweck.KeyPress
        If e.KeyChar = Chr(13) Then
            txtBesPers.Focus()
        ElseIf e.KeyChar = Chr(8) Then
            ' Backspace turns off suggestions for the purpose box.
            BemAnzeigenAbbr_ReiseZweck = True
        End If
    End Sub

#End Region

#Region "Besuchte Personen"

    Private Sub txtBesPers_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBesPers.KeyUp
        ' Suggestions for visited people use the same key scheme and their own flag.
        If txtBesPers.Text <> "" And Optionen.BemSpeichern = True Then
            If BemAnzeigenAbbr_BesPers = False Then
                Call Bemerkung_Vorschlagen(txtBesPers, TabelleFahrtenbuchGesamt.TableName & "_" & txtBesPers.Name)
            End If
        End If
    End Sub

    Private Sub txtBesPers_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBesPers.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter in the last field calls the OK handler directly, passing the KeyPressEventArgs
            ' as plain EventArgs.
            cmdOK_Click(sender, e)
        ElseIf e.KeyChar = Chr(8) Then
            ' Backspace turns off suggestions for visited people.
            BemAnzeigenAbbr_BesPers = True
        End If
    End Sub

#End Region

#Region "Buttons"

    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        ' Cancel closes without touching either table or the remark store.
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' -1 means no row of the full table has matched yet.
        Dim GefundeneZeile As Integer = -1
        Dim SelZeile As Integer

        ' Without both km readings the distance cannot be computed: OK does nothing and the dialog
        ' stays open with the edit.
        If txtKmStart.Text = "" Or txtKmEnde.Text = "" Then Exit Sub

        ' SelZeile indexes TabelleFahrtenbuchAnzeige, not the full table. At -1 (nothing selected)
        ' nothing is written and the dialog just closes.
        SelZeile = Erm_SelZeile_Grd(FormFahrtenbuch.grdFahrtenbuch, TabelleFahrtenbuchAnzeige)
        If SelZeile > -1 Then
            If TabelleFahrtenbuchGesamt.Rows.Count > 0 Then
                For x As Integer = 0 To TabelleFahrtenbuchGesamt.Rows.Count - 1
                    ' All nine columns are compared, as in Fenster_Anzeigen, so the row shown is the
                    ' row changed. The display row must still hold the values from before the edit,
                    ' because this search runs before the full table is changed.
                    If CDate(TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(0)) = CDate(TabelleFahrtenbuchGesamt.Rows(x).Item(0)) And CDate(TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(1)) = CDate(TabelleFahrtenbuchGesamt.Rows(x).Item(1)) And _
                        TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(2) = TabelleFahrtenbuchGesamt.Rows(x).Item(2) And TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(3) = TabelleFahrtenbuchGesamt.Rows(x).Item(3) And _
                        TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(4) = TabelleFahrtenbuchGesamt.Rows(x).Item(4) And TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(5) = TabelleFahrtenbuchGesamt.Rows(x).Item(5) And _
                        TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(6) = TabelleFahrtenbuchGesamt.Rows(x).Item(6) And TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(7) = TabelleFahrtenbuchGesamt.Rows(x).Item(7) And _
                        TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(8) = TabelleFahrtenbuchGesamt.Rows(x).Item(8) Then
                        ' With several identical rows the first match is the one that gets
                        ' changed; Fenster_Anzeigen picks the same one.
                        GefundeneZeile = x
                        Exit For
                    End If
                Next

                If GefundeneZeile > -1 Then
                    Dim NeuStartStunde As Integer
                    Dim NeuStartMinute As Integer
                    Dim NeuEndeStunde As Integer
                    Dim NeuEndeMinute As Integer
                    Dim NeuStartDatum As Date
                    Dim NeuEndeDatum As Date
                    NeuStartStunde = cmbStartStunde.Text
                    NeuStartMinute = cmbStartMinute.Text
                    ' The day comes from the picker and the time from the two boxes, with seconds
                    ' set to 0: a picked day with "08" and "30" gives that day at 08:30:00. The
                    ' hour and minute strings are converted to Integer by implicit conversion.
                    NeuStartDatum = New Date(dtpStart.Value.Year, dtpStart.Value.Month, dtpStart.Value.Day, NeuStartStunde, NeuStartMinute, 0)
                    TabelleFahrtenbuchGesamt.Rows(GefundeneZeile).Item(0) = NeuStartDatum
                    NeuEndeStunde = cmbEndeStunde.Text
                    NeuEndeMinute = cmbEndeMinute.Text
                    NeuEndeDatum = New Date(dtpEnde.Value.Year, dtpEnde.Value.Month, dtpEnde.Value.Day, NeuEndeStunde, NeuEndeMinute, 0)
                    TabelleFahrtenbuchGesamt.Rows(GefundeneZeile).Item(1) = NeuEndeDatum
                    ' The mileage readings are stored as the text typed, without conversion.
                    TabelleFahrtenbuchGesamt.Rows(GefundeneZeile).Item(2) = txtKmStart.Text
                    TabelleFahrtenbuchGesamt.Rows(GefundeneZeile).Item(3) = txtKmEnde.Text
                    ' The distance is stored as text, for example start 12500 and end 12620 give
                    ' "120". Both km fields hold digits here: an empty one ends OK above.
                    TabelleFahrtenbuchGesamt.Rows(GefundeneZeile).Item(4) = CStr(CInt(txtKmEnde.Text) - CInt(txtKmStart.Text))
                    ' Category, destination, purpose and visited people are copied as text, in
                    ' column order 5 to 8.
                    TabelleFahrtenbuchGesamt.Rows(GefundeneZeile).Item(5) = cmbPrivGesch.Text
                    TabelleFahrtenbuchGesamt.Rows(GefundeneZeile).Item(6) = txtReiseZiel.Text
                    TabelleFahrtenbuchGesamt.Rows(GefundeneZeile).Item(7) = txtReiseZweck.Text
                    TabelleFahrtenbuchGesamt.Rows(GefundeneZeile).Item(8) = txtBesPers.Text
                End If

                ' Each non-empty text field is stored as a remark under its own key whenever the
                ' option is on. This runs whether or not a matching row was found above.
                If Optionen.BemSpeichern = True And txtReiseZiel.Text <> "" Then
                    Call Bemerkung_Speichern(txtReiseZiel.Text, TabelleFahrtenbuchGesamt.TableName & "_" & txtReiseZiel.Name)
                End If
                If Optionen.BemSpeichern = True And txtReiseZweck.Text <> "" Then
                    Call Bemerkung_Speichern(txtReiseZweck.Text, TabelleFahrtenbuchGesamt.TableName & "_" & txtReiseZweck.Name)
                End If
                If Optionen.BemSpeichern = True And txtBesPers.Text <> "" Then
                    Call Bemerkung_Speichern(txtBesPers.Text, TabelleFahrtenbuchGesamt.TableName & "_" & txtBesPers.Name)
                End If
            End If

            ' ZeigeAlleDaten makes the range span every entry. Both bounds start at Datum and are
            ' only widened, by comparing year, then month, then day, so times of day are ignored.
            ' The new bound takes the row's full date value, time included. Example: with both
            ' bounds on the 15th, a row from the 3rd to the 20th of that month moves the start to
            ' the 3rd and the end to the 20th.
            If ZeigeAlleDaten = True Then
                AnzeigeStartDatum = Datum
                AnzeigeEndDatum = Datum
                If TabelleFahrtenbuchGesamt.Rows.Count > 0 Then
                    For t As Integer = 0 To TabelleFahrtenbuchGesamt.Rows.Count - 1

                        'Start. Datum

                        If CDate(TabelleFahrtenbuchGesamt.Rows(t).Item(0)).Year < AnzeigeStartDatum.Year _
                            Or (CDate(TabelleFahrtenbuchGesamt.Rows(t).Item(0)).Year = AnzeigeStartDatum.Year And CDate(TabelleFahrtenbuchGesamt.Rows(t).Item(0)).Month < AnzeigeStartDatum.Month) _
                            Or (CDate(TabelleFahrtenbuchGesamt.Rows(t).Item(0)).Year = AnzeigeStartDatum.Year And CDate(TabelleFahrtenbuchGesamt.Rows(t).Item(0)).Month = AnzeigeStartDatum.Month And CDate(TabelleFahrtenbuchGesamt.Rows(t).Item(0)).Day < AnzeigeStartDatum.Day) Then

                            ' The start bound moves to the row's start date when that day is
                            ' earlier than the current bound.
                            AnzeigeStartDatum = CDate(TabelleFahrtenbuchGesamt.Rows(t).Item(0))

                        Else
                            ' A row's end date can lower the start bound only when its start date
                            ' did not.
                            If CDate(TabelleFahrtenbuchGesamt.Rows(t).Item(1)).Year < AnzeigeStartDatum.Year _
                                Or (CDate(TabelleFahrtenbuchGesamt.Rows(t).Item(1)).Year = AnzeigeStartDatum.Year And CDate(TabelleFahrtenbuchGesamt.Rows(t).Item(1)).Month < AnzeigeStartDatum.Month) _
                                Or (CDate(TabelleFahrtenbuchGesamt.Rows(t).Item(1)).Year = AnzeigeStartDatum.Year And CDate(TabelleFahrtenbuchGesamt.Rows(t).Item(1)).Month = AnzeigeStartDatum.Month And CDate(TabelleFahrtenbuchGesamt.Rows(t).Item(1)).Day < AnzeigeStartDatum.Day) Then

                                AnzeigeStartDatum = CDate(TabelleFahrtenbuchGesamt.Rows(t).Item(1))

                            End If
                        End If

                        'End. Datum

                        If CDate(TabelleFahrtenbuchGesamt.Rows(t).Item(0)).Year > AnzeigeEndDatum.Year _
                            Or (CDate(TabelleFahrtenbuchGesamt.Rows(t).Item(0)).Year = AnzeigeEndDatum.Year And CDate(TabelleFahrtenbuchGesamt.Rows(t).Item(0)).Month > AnzeigeEndDatum.Month) _
                            Or (CDate(TabelleFahrtenbuchGesamt.Rows(t).Item(0)).Year = AnzeigeEndDatum.Year And CDate(TabelleFahrtenbuchGesamt.Rows(t).Item(0)).Month = AnzeigeEndDatum.Month And CDate(TabelleFahrtenbuchGesamt.Rows(t).Item(0)).Day > AnzeigeEndDatum.Day) Then

                            ' The row's start date can raise the end bound as well.
                            AnzeigeEndDatum = CDate(TabelleFahrtenbuchGesamt.Rows(t).Item(0))

                        End If
                        ' The end date is checked also when the start date already raised the
                        ' bound, as a trip may end days after it starts.
                        If CDate(TabelleFahrtenbuchGesamt.Rows(t).Item(1)).Year > AnzeigeEndDatum.Year _
                            Or (CDate(TabelleFahrtenbuchGesamt.Rows(t).Item(1)).Year = AnzeigeEndDatum.Year And CDate(TabelleFahrtenbuchGesamt.Rows(t).Item(1)).Month > AnzeigeEndDatum.Month) _
                            Or (CDate(TabelleFahrtenbuchGesamt.Rows(t).Item(1)).Year = AnzeigeEndDatum.Year And CDate(TabelleFahrtenbuchGesamt.Rows(t).Item(1)).Month = AnzeigeEndDatum.Month And CDate(TabelleFahrtenbuchGesamt.Rows(t).Item(1)).Day > AnzeigeEndDatum.Day) Then

                            AnzeigeEndDatum = CDate(TabelleFahrtenbuchGesamt.Rows(t).Item(1))

                        End If
                    Next t
                End If
            End If
        End If

        ' The dialog closes after every path that gets past the km check, including when no row
        ' matched or nothing was selected.
        Me.Close()
    End Sub

#End Region

#End Region

#Region "Sonstige Routinen"

    Private Sub Sprache_Einstellen_FahrtenbuchAendern()
        ' "Deutsch" and "English" are matched exactly, and any other value falls back to the
        ' German texts. In every branch cmbPrivGesch offers the same two German words, so column 5
        ' gets the same choices whatever the language.
        Select Case Optionen.Sprache

#Region "Deutsch"

            Case Is = "Deutsch"
                Me.Text = "Eintrag ändern"

                lblStart.Text = "Start"
                lblEnde.Text = "Ende"
                lblKmStart.Text = "km-Stand"
                lblKmEnde.Text = "km-Stand"

                ' The list is cleared before it is filled, so running this again does not add the
                ' items twice.
                cmbPrivGesch.Items.Clear()
                cmbPrivGesch.Items.Add("Privat")
                cmbPrivGesch.Items.Add("Geschäftlich")

                lblZiel.Text = "Reiseziel"
                lblZweck.Text = "Reisezweck"
                lblBesPersonen.Text = "Besuchte Personen"

                cmdAbbrechen.Text = "Abbrechen"

#End Region

#Region "Englisch"

            Case Is = "English"
                Me.Text = "Change entry"

                lblStart.Text = "Start"
                lblEnde.Text = "Finish"
                lblKmStart.Text = "Mileage"
                lblKmEnde.Text = "Mileage"

                ' The category items stay in German in the English branch as well.
                cmbPrivGesch.Items.Clear()
                cmbPrivGesch.Items.Add("Privat")
                cmbPrivGesch.Items.Add("Geschäftlich")

                lblZiel.Text = "Destination"
                lblZweck.Text = "Purpose"
                lblBesPersonen.Text = "Visited people"

                cmdAbbrechen.Text = "Cancel"
#End Region

#Region "Fallback"

            Case Else
                ' The fallback branch repeats the German texts.
                Me.Text = "Eintrag ändern"

                lblStart.Text = "Start"
                lblEnde.Text = "Ende"
                lblKmStart.Text = "km-Stand"
                lblKmEnde.Text = "km-Stand"

                cmbPrivGesch.Items.Clear()
                cmbPrivGesch.Items.Add("Privat")
                cmbPrivGesch.Items.Add("Geschäftlich")

                lblZiel.Text = "Reiseziel"
                lblZweck.Text = "Reisezweck"
                lblBesPersonen.Text = "Besuchte Personen"

                cmdAbbrechen.Text = "Abbrechen"

#End Region

        End Select

    End Sub

    ''' <summary>
    ''' Fills the dialog from the selected entry. The row is found with the same nine-column
    ''' comparison that cmdOK_Click uses, and the form closes from inside Load when there is no
    ''' selection, no data or no match.
    ''' </summary>
    Private Sub Fenster_Anzeigen()
        Dim GefundeneZeile As Integer = -1
        Dim SelZeile As Integer

        ' The hour and minute boxes are filled first, so setting their text below meets lists that
        ' are already filled.
        Call Befuellen_ZeitComboBoxen(cmbStartStunde, cmbStartMinute)
        Call Befuellen_ZeitComboBoxen(cmbEndeStunde, cmbEndeMinute)

        SelZeile = Erm_SelZeile_Grd(FormFahrtenbuch.grdFahrtenbuch, TabelleFahrtenbuchAnzeige)
        If SelZeile > -1 Then
            If TabelleFahrtenbuchGesamt.Rows.Count > 0 Then
                For x As Integer = 0 To TabelleFahrtenbuchGesamt.Rows.Count - 1
                    ' Columns 0 and 1 are compared as dates. The other columns are compared with =
                    ' on Object values, so their comparison depends on the stored types.
                    If CDate(TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(0)) = CDate(TabelleFahrtenbuchGesamt.Rows(x).Item(0)) And CDate(TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(1)) = CDate(TabelleFahrtenbuchGesamt.Rows(x).Item(1)) And _
                        TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(2) = TabelleFahrtenbuchGesamt.Rows(x).Item(2) And TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(3) = TabelleFahrtenbuchGesamt.Rows(x).Item(3) And _
                        TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(4) = TabelleFahrtenbuchGesamt.Rows(x).Item(4) And TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(5) = TabelleFahrtenbuchGesamt.Rows(x).Item(5) And _
                        TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(6) = TabelleFahrtenbuchGesamt.Rows(x).Item(6) And TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(7) = TabelleFahrtenbuchGesamt.Rows(x).Item(7) And _
                        TabelleFahrtenbuchAnzeige.Rows(SelZeile).Item(8) = TabelleFahrtenbuchGesamt.Rows(x).Item(8) Then
                        GefundeneZeile = x
                        Exit For
                    End If
                Next

                If GefundeneZeile > -1 Then
                    Dim GefundeneDatenZeile As DataRow = TabelleFahrtenbuchGesamt.Rows(GefundeneZeile)
                    ' Start is set before end. Setting dtpStart may push dtpEnde up to it, and the
                    ' row's end date is written afterwards. The other order would let
                    ' dtpEnde_ValueChanged pull a row's end date back up to the old start.
                    dtpStart.Value = CDate(TabelleFahrtenbuchGesamt.Rows(GefundeneZeile).Item(0))
                    dtpEnde.Value = CDate(TabelleFahrtenbuchGesamt.Rows(GefundeneZeile).Item(1))
                    ' Hour and Minute are always within 0–23 and 0–59, so the TextChanged clamps
                    ' leave these values unchanged.
                    cmbStartStunde.Text = Format(CDate(TabelleFahrtenbuchGesamt.Rows(GefundeneZeile).Item(0)).Hour, "00")
                    cmbStartMinute.Text = Format(CDate(TabelleFahrtenbuchGesamt.Rows(GefundeneZeile).Item(0)).Minute, "00")
                    cmbEndeStunde.Text = Format(CDate(TabelleFahrtenbuchGesamt.Rows(GefundeneZeile).Item(1)).Hour, "00")
                    cmbEndeMinute.Text = Format(CDate(TabelleFahrtenbuchGesamt.Rows(GefundeneZeile).Item(1)).Minute, "00")
                    ' The remaining fields are read through the DataRow held above, by column
                    ' index.
                    txtKmStart.Text = GefundeneDatenZeile(2)
                    txtKmEnde.Text = GefundeneDatenZeile(3)
                    cmbPrivGesch.Text = GefundeneDatenZeile(5)
                    txtReiseZiel.Text = GefundeneDatenZeile(6)
                    txtReiseZweck.Text = GefundeneDatenZeile(7)
                    txtBesPers.Text = GefundeneDatenZeile(8)
                Else
                    ' Closing here ends the dialog before the user sees it, leaving both tables as
                    ' they were.
                    Me.Close()
                End If
            Else
                ' An empty full table also closes the dialog at once.
                Me.Close()
            End If
        Else
            ' No grid selection (-1) closes the dialog in the same way.
            Me.Close()
        End If
    End Sub

#End Region

End Class
