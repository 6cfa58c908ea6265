''' <summary>
''' A dialog for choosing a custom date range, which also offers an option to span all data. The
''' StartDatum, EndDatum and AufrufForm properties must be set before the form loads, because Load
''' copies the dates into the two pickers. Load also ticks the "all data" box when the passed range
''' matches the whole of TabelleKostenGesamt. The two ValueChanged handlers keep the end date from
''' falling before the start date. On OK, the properties are overwritten, either with the picker
''' values or with the full span of the data for the calling form, and the global ZeigeAlleDaten is
''' set to True only in the all-data case.
''' </summary>
Public Class frmMiscZeitrBenDef

    ''' <summary>
    ''' An unset DateTime field holds Nothing, which is DateTime.MinValue.
    ''' </summary>
    Private _StartDatum As DateTime = Nothing
    Private _EndDatum As DateTime = Nothing
    ''' <summary>
    ''' Compared against "Kosten" and "Fahrtenbuch". Any other value skips the check in Load and
    ''' takes the cost-table branch in cmdOK_Click.
    ''' </summary>
    Private _AufrufForm As String = ""

    Public Property StartDatum() As DateTime
        Get
            Return _StartDatum
        End Get
        Set(ByVal value As DateTime)
            _StartDatum = value
        End Set
    End Property

    Public Property EndDatum() As DateTime
        Get
            Return _EndDatum
        End Get
        Set(ByVal value As DateTime)
            _EndDatum = value
        End Set
    End Property

    Public Property AufrufForm() As String
        Get
            Return _AufrufForm
        End Get
        Set(ByVal value As String)
            _AufrufForm = value
        End Set
    End Property


    Private Sub frmMiscZeitrBenDef_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '// Sprache
        Call Sprache_Einst_AuswZeitrBenDef()

        '// Bei den benutzerdefinierten Auswahlen die Datenübernehmen, die vom Hauptfenster übergeben wurden
        dtpStartDatum.Value = StartDatum
        ' Each assignment raises the matching ValueChanged handler. If EndDatum is before
        ' StartDatum, the end picker is raised to StartDatum, so the form shows a valid range.
        dtpEndDatum.Value = EndDatum

        '// Alle Daten Anzeigen nicht aktivieren
        ZeigeAlleDaten = False

        '// Prüfen ob Alle Daten angezeigt werden
        If AufrufForm = "Kosten" Then
            If Not TabelleKostenGesamt Is Nothing Then 'Tabelle TabelleKostenGesamt vorhanden?
                If TabelleKostenGesamt.Rows.Count > 0 Then 'TabelleKostenGesamt mit Daten gefüllt?
                    'Prüfen ob Start- und Enddatum mit dem ersten und letzten Datum in TabelleKostenGesamt gleich sind
                    If StartDatum = CDate(TabelleKostenGesamt.Rows(0).Item(1)) And EndDatum = CDate(TabelleKostenGesamt.Rows(TabelleKostenGesamt.Rows.Count - 1).Item(1)) Then
                        chkAlleDaten.Checked = True 'Alle Daten werden angezeigt
                    Else
                        chkAlleDaten.Checked = False
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub dtpStartDatum_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpStartDatum.ValueChanged
        If dtpEndDatum.Value < dtpStartDatum.Value Then
            ' Setting the value here raises ValueChanged again. The condition is then false, so
            ' there is no recursion loop.
            dtpEndDatum.Value = dtpStartDatum.Value
        End If
    End Sub

    Private Sub dtpEndDatum_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpEndDatum.ValueChanged
        If dtpEndDatum.Value < dtpStartDatum.Value Then
            ' An end date chosen before the start snaps back to the start date. The start picker
            ' is never moved by this handler.
            dtpEndDatum.Value = dtpStartDatum.Value
        End If
    End Sub

    Private Sub chkAlleDaten_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAlleDaten.CheckedChanged
        If chkAlleDaten.Checked = True Then
            ' Ticking the box in Load also fires this handler, so the form opens with both pickers
            ' disabled when all data is shown.
            dtpStartDatum.Enabled = False
            dtpEndDatum.Enabled = False
        Else
            dtpStartDatum.Enabled = True
            dtpEndDatum.Enabled = True
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim z As Integer

        If chkAlleDaten.Checked = False Then 'Startdatum / Enddatum - verwenden
            StartDatum = dtpStartDatum.Value
            EndDatum = dtpEndDatum.Value
        Else 'Alle Daten anzeigen - Startdatum / Enddatum:
            'Startdatum / Enddatum aus den ersten Einträgen verwenden in der die DatenTabellen sortiert sind

            ZeigeAlleDaten = True

            ' Both dates are seeded with the global Datum and then widened over both date columns
            ' of every row. So the result always includes Datum itself, even if all the rows lie
            ' after it.
            If AufrufForm = "Fahrtenbuch" Then
                'Übergabe des eingefügten Datums an die Start- und Enddatumsvariable 
                '- es existiert nur ein Datum (bei Fahrtenbuch)
                StartDatum = Datum
                EndDatum = Datum

                'StartDatum feststellen als das kleinste Datum der Abschnitte (VonDatum und BisDatum)
                If TabelleFahrtenbuchGesamt.Rows.Count > 0 Then 'TabelleFahrtenbuchGesamt enthält datum und km/m Daten
                    'StartDatum durch das kleinste Datum überschreiben (VonDatum und BisDatum)
                    For z = 0 To TabelleFahrtenbuchGesamt.Rows.Count - 1

                        'Vergleich von StartDatum mit VonDatum
                        If CType(TabelleFahrtenbuchGesamt.Rows(z).Item(0), Date).Year < StartDatum.Year Or CType(TabelleFahrtenbuchGesamt.Rows(z).Item(0), Date).Year = StartDatum.Year And CType(TabelleFahrtenbuchGesamt.Rows(z).Item(0), Date).Month < StartDatum.Month Or CType(TabelleFahrtenbuchGesamt.Rows(z).Item(0), Date).Year = StartDatum.Year And CType(TabelleFahrtenbuchGesamt.Rows(z).Item(0), Date).Month = StartDatum.Month And CType(TabelleFahrtenbuchGesamt.Rows(z).Item(0), Date).Day < StartDatum.Day Then
                            StartDatum = CType(TabelleFahrtenbuchGesamt.Rows(z).Item(0), Date)
                        Else 'Vergleich von StartDatum mit BisDatum
                            If CType(TabelleFahrtenbuchGesamt.Rows(z).Item(1), Date).Year < StartDatum.Year Or CType(TabelleFahrtenbuchGesamt.Rows(z).Item(1), Date).Year = StartDatum.Year And CType(TabelleFahrtenbuchGesamt.Rows(z).Item(1), Date).Month < StartDatum.Month Or CType(TabelleFahrtenbuchGesamt.Rows(z).Item(1), Date).Year = StartDatum.Year And CType(TabelleFahrtenbuchGesamt.Rows(z).Item(1), Date).Month = StartDatum.Month And CType(TabelleFahrtenbuchGesamt.Rows(z).Item(1), Date).Day < StartDatum.Day Then
                                StartDatum = CType(TabelleFahrtenbuchGesamt.Rows(z).Item(1), Date)
                            End If
                        End If

                        'EndDatum feststellen als das größte Datum der Abschnitte (VonDatum und BisDatum)

                        'Vergleich von EndDatum mit VonDatum
                        If CType(TabelleFahrtenbuchGesamt.Rows(z).Item(0), Date).Year > EndDatum.Year Or CType(TabelleFahrtenbuchGesamt.Rows(z).Item(0), Date).Year = EndDatum.Year And CType(TabelleFahrtenbuchGesamt.Rows(z).Item(0), Date).Month > EndDatum.Month Or CType(TabelleFahrtenbuchGesamt.Rows(z).Item(0), Date).Year = EndDatum.Year And CType(TabelleFahrtenbuchGesamt.Rows(z).Item(0), Date).Month = EndDatum.Month And CType(TabelleFahrtenbuchGesamt.Rows(z).Item(0), Date).Day > EndDatum.Day Then
                            EndDatum = CType(TabelleFahrtenbuchGesamt.Rows(z).Item(0), Date)
                        End If
                        'Vergleich von EndDatum mit BisDatum, auch wenn VonDatum EndDatum schon erhöht hat
                        If CType(TabelleFahrtenbuchGesamt.Rows(z).Item(1), Date).Year > EndDatum.Year Or CType(TabelleFahrtenbuchGesamt.Rows(z).Item(1), Date).Year = EndDatum.Year And CType(TabelleFahrtenbuchGesamt.Rows(z).Item(1), Date).Month > EndDatum.Month Or CType(TabelleFahrtenbuchGesamt.Rows(z).Item(1), Date).Year = EndDatum.Year And CType(TabelleFahrtenbuchGesamt.Rows(z).Item(1), Date).Month = EndDatum.Month And CType(TabelleFahrtenbuchGesamt.Rows(z).Item(1), Date).Day > EndDatum.Day Then
                            EndDatum = CType(TabelleFahrtenbuchGesamt.Rows(z).Item(1), Date)
                        End If
                    Next
                End If
            Else
                ' AndAlso keeps Rows from being read on a missing table. An empty or missing table
                ' falls back to Datum for both dates. Otherwise the first and last rows give the
                ' span, which again assumes the table is sorted by column 1.
                If Not TabelleKostenGesamt Is Nothing AndAlso TabelleKostenGesamt.Rows.Count > 0 Then
                    StartDatum = TabelleKostenGesamt.Rows(0).Item(1)
                    EndDatum = TabelleKostenGesamt.Rows(TabelleKostenGesamt.Rows.Count - 1).Item(1)
                Else
                    StartDatum = Datum
                    EndDatum = Datum
                End If
            End If
        End If

        ' The chosen range remains in StartDatum and EndDatum after the form closes.
        Me.Close()
    End Sub

    Private Sub Sprache_Einst_AuswZeitrBenDef()

        '// Globale Einstellungen - Auslesen
        Select Case Optionen.Sprache
            '=======================================================================================
            Case "Deutsch"
                Me.Text = "Benutzerdefinierter Zeitraum..."
                lblVon.Text = "Von:"
                lblBis.Text = "...bis:"
                chkAlleDaten.Text = "Alle Daten anzeigen"

                '=======================================================================================
            Case "English"
                Me.Text = "Userdefined timespan..."
                lblVon.Text = "From:"
                lblBis.Text = "...until:"
                chkAlleDaten.Text = "Show all data"

                '=======================================================================================
            Case Else
                Me.Text = "Benutzerdefinierter Zeitraum..."
                lblVon.Text = "Von:"
                lblBis.Text = "...bis:"
                chkAlleDaten.Text = "Alle Daten anzeigen"

        End Select
    End Sub

End Class
