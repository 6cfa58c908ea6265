''' <summary>
''' Lets the user edit one cost entry that is selected in the main window's cost grid. On load, the
''' form finds the first selected grid row and searches TabelleKostenGesamt for a row that matches
''' it. The index of that row is kept in SelTabelleZeile, and the form closes at once if no row
''' matches. Fenster_Anzeigen then fills the controls: mileage and fuel-amount boxes for
''' "Tanken"/"Fuel" entries, a remark box for all others. Enter moves focus field by field.
''' cmdOK_Click builds a replacement row, removes the old one, asks SelZeile_Einfuegen where the new
''' row belongs, inserts it there, then calls Aktualisiere_KostenVeraenderung for the entry's year
''' and month.
''' </summary>
Public Class frmEintragAendern

#Region "Variablen Deklaration"
    ''' <summary>
    ''' Index into TabelleKostenGesamt of the entry being edited, or -1 if none. Only the load
    ''' handler sets it, and every other method reads it as a valid row, so the form must close
    ''' whenever load leaves it at -1.
    ''' </summary>
    Dim SelTabelleZeile As Integer = -1
#End Region

#Region "Laden, Initialisieren, Schliessen des Formulars"

    Private Sub frmEintragAendern_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim SelGridZeile As Integer = -1
        Dim i As Integer

        Sprache_Einstellen_EintragAendern()

        ' The first selected grid row wins. If no row is selected, SelGridZeile stays -1 and the
        ' form closes without showing anything.
        For i = 0 To TabelleKostenAnzeige.Rows.Count - 1
            If FormHaupt.grdKosten.Rows(i).Selected Then
                SelGridZeile = i
                Exit For
            End If
        Next i

        If SelGridZeile > -1 Then
            For i = 0 To TabelleKostenGesamt.Rows.Count - 1
                ' Grid columns 0, 1, 3 and 4 are compared with table items 0, 1, 4 and 5. The
                ' amount is compared as a Single on both sides, so a text such as "12.50" equals a
                ' stored 12.5. The loop exits on the first match, so identical duplicates always
                ' resolve to the earliest one.
                If FormHaupt.grdKosten(0, SelGridZeile).Value = TabelleKostenGesamt.Rows(i).Item(0) And _
                    FormHaupt.grdKosten(1, SelGridZeile).Value = TabelleKostenGesamt.Rows(i).Item(1) And _
                    CSng(FormHaupt.grdKosten(3, SelGridZeile).Value) = CSng(TabelleKostenGesamt.Rows(i).Item(4)) And _
                    FormHaupt.grdKosten(4, SelGridZeile).Value = TabelleKostenGesamt.Rows(i).Item(5) Then
                    ' An empty grid remark only matches a row whose column 2 is empty and whose
                    ' column 3 is empty or "#", the placeholder 2.0 stores for a remark-less entry;
                    ' otherwise the grid text only has to contain the row's column 2.
                    If FormHaupt.grdKosten(2, SelGridZeile).Value = "" Then
                        If TabelleKostenGesamt.Rows(i).Item(2) = "" And (TabelleKostenGesamt.Rows(i).Item(3) = "" Or TabelleKostenGesamt.Rows(i).Item(3) = "#") Then
                            SelTabelleZeile = i
                            Exit For
                        End If
                    Else
                        ' InStr returns a position, and any non-zero position counts as a match.
                        ' For example, with grid text "12000 / 40" and item 2 "12000", it returns
                        ' 1. An empty item 2 also returns 1, so it matches any non-empty grid
                        ' text.
                        If InStr(FormHaupt.grdKosten(2, SelGridZeile).Value, TabelleKostenGesamt.Rows(i).Item(2)) Then
                            SelTabelleZeile = i
                            Exit For
                        End If
                    End If
                End If
            Next i
            ' Closing here keeps Fenster_Anzeigen and the key handlers from ever indexing row -1.
            If SelTabelleZeile = -1 Then
                Me.Close()
                Exit Sub
            End If
        Else
            Me.Close()
            Exit Sub
        End If

        Fenster_Anzeigen()

        ' Refreshes for the month of the date now shown in the picker, which is today's date if
        ' the stored date could not be read.
        Aktualisiere_KostenVeraenderung(dtpDatum.Value.Year, dtpDatum.Value.Month)
    End Sub

    Private Sub dtpDatum_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dtpDatum.KeyPress
        If e.KeyChar = ChrW(13) Then
            ' Focus goes to the mileage box for fuel entries and to the remarks box otherwise,
            ' matching the boxes Fenster_Anzeigen made visible.
            If TabelleKostenGesamt.Rows(SelTabelleZeile).Item(0) = "Tanken" Or TabelleKostenGesamt.Rows(SelTabelleZeile).Item(0) = "Fuel" Then
                txtKmStand.Focus()
            Else
                txtBemerkungen.Focus()
            End If
        End If
    End Sub

    Private Sub txtKmStand_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKmStand.TextChanged
        Dim txtStr As String, txtInd As Integer

        ' The caret position is saved before Kontr_TextBox_Integer may rewrite the text. The text
        ' and index from the call are then written back, so the caret does not jump to the start
        ' after a correction.
        txtInd = txtKmStand.SelectionStart
        txtStr = txtKmStand.Text()
        Call Kontr_TextBox_Integer(txtStr, txtInd)
        txtKmStand.Text = txtStr
        txtKmStand.SelectionStart = txtInd
    End Sub

    Private Sub txtKmStand_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtKmStand.KeyPress
        If e.KeyChar = ChrW(13) Then txtKraftstMenge.Focus()
    End Sub

    Private Sub txtKraftstMenge_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKraftstMenge.TextChanged
        Dim txtStr As String, txtInd As Integer

        txtInd = txtKraftstMenge.SelectionStart
        txtStr = txtKraftstMenge.Text()
        ' Same pattern as the mileage box, but checked with Kontr_TextBox_Zahl.
        Call Kontr_TextBox_Zahl(txtStr, txtInd)
        txtKraftstMenge.Text = txtStr
        txtKraftstMenge.SelectionStart = txtInd
    End Sub

    Private Sub txtKraftstMenge_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtKraftstMenge.KeyPress
        If e.KeyChar = ChrW(13) Then txtBetrag.Focus()
    End Sub

    Private Sub txtBetrag_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBetrag.TextChanged
        Dim txtStr As String, txtInd As Integer

        txtInd = txtBetrag.SelectionStart
        txtStr = txtBetrag.Text()
        Call Kontr_TextBox_Zahl(txtStr, txtInd)
        txtBetrag.Text = txtStr
        txtBetrag.SelectionStart = txtInd
    End Sub

    Private Sub txtBetrag_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBetrag.KeyPress
        ' Enter in the amount box confirms the form directly, passing the key arguments on as
        ' plain EventArgs.
        If e.KeyChar = ChrW(13) Then Call cmdOK_Click(sender, e)
    End Sub

    Private Sub txtBemerkungen_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBemerkungen.KeyPress
        If e.KeyChar = ChrW(13) Then txtBetrag.Focus()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim datZeile As DataRow, SelZeile As Integer, Abbruch As Boolean, AlteWerte As Object()

        ' With an empty amount nothing is saved and the form stays open.
        If txtBetrag.Text <> "" Then
            If TabelleKostenGesamt.Rows(SelTabelleZeile).Item(0) = "Tanken" Or TabelleKostenGesamt.Rows(SelTabelleZeile).Item(0) = "Fuel" Then
                datZeile = TabelleKostenGesamt.NewRow()
                datZeile.Item(0) = lblKostenart.Text
                datZeile.Item(1) = dtpDatum.Value
                datZeile.Item(2) = txtKmStand.Text
                datZeile.Item(3) = txtKraftstMenge.Text
                ' The amount is stored as two-decimal text using the current culture's separator.
                ' For example, 12.5 is stored as "12.50".
                datZeile.Item(4) = Format(CSng(txtBetrag.Text), "0.00")
                datZeile.Item(5) = lblWaehr.Text
            Else
                datZeile = TabelleKostenGesamt.NewRow()
                datZeile.Item(0) = lblKostenart.Text
                datZeile.Item(1) = dtpDatum.Value
                datZeile.Item(2) = txtBemerkungen.Text()
                ' "#" in column 3 marks a remark-style entry; the load search accepts it like an
                ' empty column 3.
                datZeile.Item(3) = "#"
                datZeile.Item(4) = Format(CSng(txtBetrag.Text), "0.00")
                datZeile.Item(5) = lblWaehr.Text
            End If
            If TabelleKostenGesamt.Rows.Count > 0 Then
                ' The old row is removed first, so it is not its own mileage neighbour; a cancel
                ' puts it back at its place and leaves the table unchanged.
                AlteWerte = TabelleKostenGesamt.Rows(SelTabelleZeile).ItemArray
                TabelleKostenGesamt.Rows.RemoveAt(SelTabelleZeile)
                Call SelZeile_Einfuegen(SelZeile, datZeile, Abbruch)
                If Abbruch Then
                    ' A fresh row is inserted at the old index and filled from the saved
                    ' ItemArray, so a cancel leaves order and values as they were.
                    TabelleKostenGesamt.Rows.InsertAt(TabelleKostenGesamt.NewRow, SelTabelleZeile)
                    TabelleKostenGesamt.Rows(SelTabelleZeile).ItemArray = AlteWerte
                    Exit Sub
                End If
                ' SelZeile is then used as the insert position, and -1 appends the row at the
                ' end.
                If SelZeile > -1 Then
                    TabelleKostenGesamt.Rows.InsertAt(datZeile, SelZeile)
                Else
                    TabelleKostenGesamt.Rows.Add(datZeile)
                End If
            Else
                TabelleKostenGesamt.Rows.Add(datZeile)
            End If

            ' The refresh uses the edited date, which may lie in a different month from the
            ' original entry.
            Call Aktualisiere_KostenVeraenderung(CDate(datZeile.Item(1)).Year, CDate(datZeile.Item(1)).Month)

            Me.Close()
        End If
    End Sub

#End Region

#Region "Formular-Inhalte anzeigen"

    Private Sub Sprache_Einstellen_EintragAendern()
        ' Any language other than English falls back to the German texts.
        Select Case Optionen.Sprache
            Case "Deutsch"
                Me.Text = "Eintrag ändern"
                lblBezKostenArt.Text = "Kostenart"
                lblDatum.Text = "Datum"
                lblBetrag.Text = "Betrag"
            Case "English"
                Me.Text = "Change entry"
                lblBezKostenArt.Text = "Category"
                lblDatum.Text = "Date"
                lblBetrag.Text = "Price"
            Case Else
                Me.Text = "Eintrag ändern"
                lblBezKostenArt.Text = "Kostenart"
                lblDatum.Text = "Datum"
                lblBetrag.Text = "Betrag"
        End Select
    End Sub

    Private Sub Fenster_Anzeigen()
        lblKostenart.Text = TabelleKostenGesamt.Rows(SelTabelleZeile).Item(0)
        ' If column 1 cannot be converted to a date, the picker shows today's date instead of
        ' failing the load.
        Try
            dtpDatum.Value = CDate(TabelleKostenGesamt.Rows(SelTabelleZeile).Item(1))
        Catch ex As Exception
            dtpDatum.Value = Today()
        End Try
        If TabelleKostenGesamt.Rows(SelTabelleZeile).Item(0) = "Tanken" Or TabelleKostenGesamt.Rows(SelTabelleZeile).Item(0) = "Fuel" Then
            Select Case Optionen.Sprache
                Case "Deutsch"
                    lblBem_1.Text = "Km Stand"
                    lblBem_2.Text = "Menge [l]"
                Case "English"
                    lblBem_1.Text = "Mileage"
                    lblBem_2.Text = "Amount [l]"
                Case Else
                    lblBem_1.Text = "Km Stand"
                    lblBem_2.Text = "Menge [l]"
            End Select
            txtKmStand.Visible = True
            txtKraftstMenge.Visible = True
            lblBem_2.Visible = True
            txtBemerkungen.Visible = False
            ' For fuel entries, column 2 holds the mileage and column 3 the fuel amount.
            ' cmdOK_Click writes them back in the same order.
            txtKmStand.Text = TabelleKostenGesamt.Rows(SelTabelleZeile).Item(2)
            txtKraftstMenge.Text = TabelleKostenGesamt.Rows(SelTabelleZeile).Item(3)
        Else
            Select Case Optionen.Sprache
                Case "Deutsch"
                    lblBem_1.Text = "Bemerkungen"
                Case "English"
                    lblBem_1.Text = "Remarks"
                Case Else
                    lblBem_1.Text = "Bemerkungen"
            End Select
            txtKmStand.Visible = False
            txtKraftstMenge.Visible = False
            lblBem_2.Visible = False
            ' The remark box takes the mileage box's place and is made 56 pixels high, filling the
            ' space of the two hidden fields.
            txtBemerkungen.Left = txtKmStand.Left
            txtBemerkungen.Top = txtKmStand.Top
            txtBemerkungen.Height = 56
            txtBemerkungen.Visible = True
            txtBemerkungen.Text = TabelleKostenGesamt.Rows(SelTabelleZeile).Item(2)
        End If
        ' The stored amount is shown with two decimals, the same format cmdOK_Click writes back.
        txtBetrag.Text = Format(TabelleKostenGesamt.Rows(SelTabelleZeile).Item(4), "0.00")
        lblWaehr.Text = TabelleKostenGesamt.Rows(SelTabelleZeile).Item(5)
    End Sub

#End Region

End Class
