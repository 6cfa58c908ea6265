''' <summary>
''' Dialog for choosing a custom date range or an "all data" option, with the choice kept in the
''' shared values BenDefStartDatum, BenDefEndDatum and ZeigeAlleDaten. On load it sets its labels
''' for the chosen language and restores the earlier choice into the date pickers and the checkbox.
''' The two ValueChanged handlers keep the end date from falling before the start date. OK writes
''' the picked range, or one worked out from the loaded tables when "all data" is ticked, into the
''' shared values and closes the form so the caller can read them.
''' </summary>
Public Class frmMiscZeitrBenDef

    Private Sub frmMiscZeitrBenDef_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Sprache_Einst_AuswZeitrBenDef()
        ' Comparing a Date with Nothing tests for the default Date value, so either bound still
        ' unset means no saved range, and both pickers fall back to Datum.
        If BenDefStartDatum = Nothing Or BenDefEndDatum = Nothing Then
            dtpStartDatum.Value = Datum
            dtpEndDatum.Value = Datum
            ZeigeAlleDaten = False
            chkAlleDaten.Checked = False
        Else
            If TabelleKostenGesamt.Rows.Count > 0 Then
                ' A saved range that equals the first and last rows' column 1 dates is what OK
                ' stores for "all data" in the costs case, so the checkbox is restored as ticked
                ' instead of showing that range in the pickers.
                If BenDefStartDatum = CDate(TabelleKostenGesamt.Rows(0).Item(1)) And BenDefEndDatum = CDate(TabelleKostenGesamt.Rows(TabelleKostenGesamt.Rows.Count - 1).Item(1)) Then
                    dtpStartDatum.Value = Datum
                    dtpEndDatum.Value = Datum
                    chkAlleDaten.Checked = True
                Else
                    dtpStartDatum.Value = BenDefStartDatum
                    dtpEndDatum.Value = BenDefEndDatum
                    chkAlleDaten.Checked = False
                End If
            End If
        End If
    End Sub

    Private Sub dtpStartDatum_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpStartDatum.ValueChanged
        ' Moving the start past the end drags the end along with it. Setting the value raises
        ' ValueChanged again, but the condition is then false, so the handlers do not loop.
        If dtpEndDatum.Value < dtpStartDatum.Value Then dtpEndDatum.Value = dtpStartDatum.Value
    End Sub

    Private Sub dtpEndDatum_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpEndDatum.ValueChanged
        ' Moving the end before the start snaps it back to the start, so the range keeps end >=
        ' start.
        If dtpEndDatum.Value < dtpStartDatum.Value Then dtpEndDatum.Value = dtpStartDatum.Value
    End Sub

    Private Sub chkAlleDaten_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAlleDaten.CheckedChanged
        If chkAlleDaten.Checked = True Then
            ' While "all data" is ticked the pickers are locked, because OK ignores their values
            ' in that case.
            dtpStartDatum.Enabled = False
            dtpEndDatum.Enabled = False
        Else
            dtpStartDatum.Enabled = True
            dtpEndDatum.Enabled = True
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If chkAlleDaten.Checked = False Then
            ZeigeAlleDaten = False
            BenDefStartDatum = dtpStartDatum.Value
            BenDefEndDatum = dtpEndDatum.Value
        Else
            ZeigeAlleDaten = True
            ' For "Fahrtenbuch" the range starts as Datum on both ends and widens over both date
            ' columns of every row. It therefore always contains Datum, even when the table is
            ' empty.
            If BenutzerZeitr = "Fahrtenbuch" Then
                BenDefStartDatum = Datum : BenDefEndDatum = Datum
                If TabelleFahrtenbuchGesamt.Rows.Count > 0 Then
                    For I As Integer = 0 To TabelleFahrtenbuchGesamt.Rows.Count - 1
                        ' The Year, then Month, then Day checks compare only the calendar date and
                        ' ignore the time of day. For example, day 3 against day 10 of the same
                        ' month and year lowers the start, while the same day at a later hour does
                        ' not.
                        If CDate(TabelleFahrtenbuchGesamt.Rows(I).Item(0)).Year < BenDefStartDatum.Year Or (CDate(TabelleFahrtenbuchGesamt.Rows(I).Item(0)).Year = BenDefStartDatum.Year And CDate(TabelleFahrtenbuchGesamt.Rows(I).Item(0)).Month < BenDefStartDatum.Month) Or (CDate(TabelleFahrtenbuchGesamt.Rows(I).Item(0)).Year = BenDefStartDatum.Year And CDate(TabelleFahrtenbuchGesamt.Rows(I).Item(0)).Month = BenDefStartDatum.Month And CDate(TabelleFahrtenbuchGesamt.Rows(I).Item(0)).Day < BenDefStartDatum.Day) Then
                            BenDefStartDatum = CDate(TabelleFahrtenbuchGesamt.Rows(I).Item(0))
                        ElseIf CDate(TabelleFahrtenbuchGesamt.Rows(I).Item(1)).Year < BenDefStartDatum.Year Or (CDate(TabelleFahrtenbuchGesamt.Rows(I).Item(1)).Year = BenDefStartDatum.Year And CDate(TabelleFahrtenbuchGesamt.Rows(I).Item(1)).Month < BenDefStartDatum.Month) Or (CDate(TabelleFahrtenbuchGesamt.Rows(I).Item(1)).Year = BenDefStartDatum.Year And CDate(TabelleFahrtenbuchGesamt.Rows(I).Item(1)).Month = BenDefStartDatum.Month And CDate(TabelleFahrtenbuchGesamt.Rows(I).Item(1)).Day < BenDefStartDatum.Day) Then
                            BenDefStartDatum = CDate(TabelleFahrtenbuchGesamt.Rows(I).Item(1))
                        End If
                        If CDate(TabelleFahrtenbuchGesamt.Rows(I).Item(0)).Year > BenDefEndDatum.Year Or (CDate(TabelleFahrtenbuchGesamt.Rows(I).Item(0)).Year = BenDefEndDatum.Year And CDate(TabelleFahrtenbuchGesamt.Rows(I).Item(0)).Month > BenDefEndDatum.Month) Or (CDate(TabelleFahrtenbuchGesamt.Rows(I).Item(0)).Year = BenDefEndDatum.Year And CDate(TabelleFahrtenbuchGesamt.Rows(I).Item(0)).Month = BenDefEndDatum.Month And CDate(TabelleFahrtenbuchGesamt.Rows(I).Item(0)).Day > BenDefEndDatum.Day) Then
                            BenDefEndDatum = CDate(TabelleFahrtenbuchGesamt.Rows(I).Item(0))
                        End If
                        If CDate(TabelleFahrtenbuchGesamt.Rows(I).Item(1)).Year > BenDefEndDatum.Year Or (CDate(TabelleFahrtenbuchGesamt.Rows(I).Item(1)).Year = BenDefEndDatum.Year And CDate(TabelleFahrtenbuchGesamt.Rows(I).Item(1)).Month > BenDefEndDatum.Month) Or (CDate(TabelleFahrtenbuchGesamt.Rows(I).Item(1)).Year = BenDefEndDatum.Year And CDate(TabelleFahrtenbuchGesamt.Rows(I).Item(1)).Month = BenDefEndDatum.Month And CDate(TabelleFahrtenbuchGesamt.Rows(I).Item(1)).Day > BenDefEndDatum.Day) Then
                            BenDefEndDatum = CDate(TabelleFahrtenbuchGesamt.Rows(I).Item(1))
                        End If
                    Next
                End If
            Else
                ' For other views the bounds are simply the first and last rows' column 1 dates,
                ' so the result depends on the row order of TabelleKostenGesamt.
                If TabelleKostenGesamt.Rows.Count > 0 Then
                    BenDefStartDatum = CDate(TabelleKostenGesamt.Rows(0).Item(1))
                    BenDefEndDatum = CDate(TabelleKostenGesamt.Rows(TabelleKostenGesamt.Rows.Count - 1).Item(1))
                Else
                    BenDefStartDatum = Datum : BenDefEndDatum = Datum
                End If
            End If
        End If
        Me.Close()
    End Sub

    Private Sub Sprache_Einst_AuswZeitrBenDef()
        ' Any language other than "English" falls back to the German texts.
        Select Case Optionen.Sprache
            Case "Deutsch"
                Me.Text = "Benutzerdefinierter Zeitraum..."
                lblVon.Text = "Von:"
                lblBis.Text = "...bis:"
                chkAlleDaten.Text = "Alle Daten anzeigen"
            Case "English"
                Me.Text = "Userdefined timespan..."
                lblVon.Text = "From:"
                lblBis.Text = "...until:"
                chkAlleDaten.Text = "Show all data"
            Case Else
                Me.Text = "Benutzerdefinierter Zeitraum..."
                lblVon.Text = "Von:"
                lblBis.Text = "...bis:"
                chkAlleDaten.Text = "Alle Daten anzeigen"
        End Select
    End Sub
End Class
