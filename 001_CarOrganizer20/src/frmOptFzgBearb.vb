''' <summary>
''' Edits one vehicle entry in the shared TempFahrzeuge collection: the entry at the index selected
''' in FormOptionen.lstFzg. On load it sets the captions for the chosen language, fills the
''' build-year list and copies the entry's name, fuel, mileage and year into the controls. OK writes
''' the values back and closes only when all three text fields are non-empty. Mileage and year are
''' filtered on every text change through Kontr_TextBox_Integer and Kontr_TextBox_Jahr. OK reads the
''' selected index again, so the list selection must stay unchanged while this form is open.
''' </summary>
Public Class frmOptFzgBearb

    'Loads
    '######################################################################
    Private Sub frmOptFzgBearb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Ab dieser Prozedur wird die Sprache eingestellt.
        '------------------------------------------------------------------
        Sprache_Einstellen_OptFzgBearb()

        'Für diese Form Prozedur werden die Baujahr Werte für das CmbBox festgelegt. 
        '------------------------------------------------------------------
        Dim intJahr As Integer

        ' Counts down so the newest year comes first, giving 16 entries: if the current year is Y,
        ' the list runs Y, Y-1 … Y-15. Older years can still be typed.
        For intJahr = Today.Year To Today.Year - 15 Step -1

            cmbFzgBearbBaujahr.Items.Add(intJahr)

        Next intJahr

        '------------------------------------------------------------------
        Dim intFzgIndex As Integer

        ' Needs a selected entry in the options list. The same index is read again in
        ' cmdFzgBearbOK_Click to write the values back.
        intFzgIndex = FormOptionen.lstFzg.SelectedIndex

        txtFzgBearbName.Text = TempFahrzeuge(intFzgIndex).Name

        ' Only the exact text "Benzin" checks the Benzin button; any other stored value, empty
        ' included, checks Diesel.
        If TempFahrzeuge(intFzgIndex).Kraftstoff = "Benzin" Then
            rdbFzgBearbBenzin.Checked = True
        Else
            rdbFzgBearbDiesel.Checked = True
        End If

        txtFzgBearbKmStand.Text = TempFahrzeuge(intFzgIndex).KmStand

        ' Assigning Text raises the TextChanged handlers, so the stored mileage and year already
        ' pass through their filters when the form opens.
        cmbFzgBearbBaujahr.Text = TempFahrzeuge(intFzgIndex).Baujahr

    End Sub

    'Buttons .................
    '######################################################################
    Private Sub cmdFzgBearbAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFzgBearbAbbrechen.Click
        Me.Close()
    End Sub


    Private Sub cmdFzgBearbOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFzgBearbOK.Click

        Dim intFzgIndex As Integer

        intFzgIndex = FormOptionen.lstFzg.SelectedIndex

        'Wenn alle TextBoxen ausgefüllt sind wird das Fahrzeuginterface
        'mit den Daten gefüllt. 
        '------------------------------------------------------------------
        If txtFzgBearbName.Text <> "" And txtFzgBearbKmStand.Text <> "" And cmbFzgBearbBaujahr.Text <> "" Then

            TempFahrzeuge(intFzgIndex).Name = txtFzgBearbName.Text

            If rdbFzgBearbBenzin.Checked = True Then
                TempFahrzeuge(intFzgIndex).Kraftstoff = "Benzin"
            Else
                TempFahrzeuge(intFzgIndex).Kraftstoff = "Diesel"
            End If

            TempFahrzeuge(intFzgIndex).KmStand = txtFzgBearbKmStand.Text

            TempFahrzeuge(intFzgIndex).Baujahr = cmbFzgBearbBaujahr.Text

            Me.Close()

        Else
            ' This message is fixed German text and does not follow Optionen.Sprache.
            MsgBox("Ihre Eingabe ist unvollständig. Bitte beachten Sie, dass alle Felder ausgefüllt sein müssen.", , "KfzManager 1.0")
        End If

    End Sub

    'TextBoxen .............
    '######################################################################
    Private Sub txtFzgBearbKmStand_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFzgBearbKmStand.TextChanged
        'Die Eingabe in dieses Textfeld wird auf numerische Werte geprüft!

        Dim pos As Integer
        Dim wert As String

        ' The caret position is saved first because reassigning Text moves it. The filter receives
        ' both the text and the position and may change them; both are then written back so typing
        ' continues at the right place.
        pos = txtFzgBearbKmStand.SelectionStart
        wert = txtFzgBearbKmStand.Text

        Kontr_TextBox_Integer(wert, pos)

        txtFzgBearbKmStand.Text = wert
        txtFzgBearbKmStand.SelectionStart = pos

    End Sub

    Private Sub cmbFzgBearbBaujahr_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFzgBearbBaujahr.TextChanged

        'Die Eingabe in dieses Textfeld wird auf numerische Werte geprüft!

        Dim pos As Integer
        Dim wert As String

        ' Works like the mileage handler but uses the year filter.
        pos = cmbFzgBearbBaujahr.SelectionStart
        wert = cmbFzgBearbBaujahr.Text

        Kontr_TextBox_Jahr(wert, pos)

        cmbFzgBearbBaujahr.Text = wert
        cmbFzgBearbBaujahr.SelectionStart = pos

    End Sub

    'KeyEventses ..........
    '######################################################################
    Private Sub txtFzgBearbName_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFzgBearbName.KeyPress
        ' Character code 13 is Enter. It moves focus from name to mileage, then to year.
        If AscW(e.KeyChar) = 13 Then txtFzgBearbKmStand.Focus()
    End Sub

    Private Sub txtFzgBearbKmStand_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFzgBearbKmStand.KeyPress
        If AscW(e.KeyChar) = 13 Then cmbFzgBearbBaujahr.Focus()
    End Sub

    Private Sub cmbFzgBearbBaujahr_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbFzgBearbBaujahr.KeyPress
        ' Enter in the year box submits through the OK handler, with the same completeness check
        ' and close.
        If AscW(e.KeyChar) = 13 Then cmdFzgBearbOK_Click(sender, e)
    End Sub

    'Prozeduren
    '######################################################################
    'Sprache einstellen
    Private Sub Sprache_Einstellen_OptFzgBearb()

        ' Only "Deutsch" and "English" set captions; any other value leaves the designer texts
        ' unchanged.
        Select Case Optionen.Sprache

            'Deutsch
            '------------------------------------------------------------------
            Case "Deutsch"

                lblFzgBearbName.Text = "Name"
                lblFzgBearbKraftstoff.Text = "Kraftstoff"
                lblFzgBearbKmStand.Text = "km Stand"
                lblFzgBearbBaujahr.Text = "Baujahr"

                rdbFzgBearbBenzin.Text = "Benzin"
                rdbFzgBearbDiesel.Text = "Diesel"

                cmdFzgBearbAbbrechen.Text = "Abbrechen"
                cmdFzgBearbOK.Text = "OK"

                '------------------------------------------------------------------
            Case "English"

                lblFzgBearbName.Text = "Name"
                lblFzgBearbKraftstoff.Text = "Fuel"
                lblFzgBearbKmStand.Text = "Mileage"
                lblFzgBearbBaujahr.Text = "Year of construction"

                rdbFzgBearbBenzin.Text = "Gasoline"
                rdbFzgBearbDiesel.Text = "Diesel"

                cmdFzgBearbAbbrechen.Text = "Cancel"
                cmdFzgBearbOK.Text = "OK"

            Case Else
        End Select


    End Sub
End Class
