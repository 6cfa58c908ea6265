''' <summary>
''' Imports a driver's log from a semicolon-separated text file into the shared table
''' TabelleFahrtenbuchGesamt, either adding rows to it or replacing it. Loading the form sets the
''' captions for the current language and preselects appending, and the radio handler shows the
''' warning label only while replacing is chosen. The OK handler asks for a file, rebuilds the table
''' when replacing, takes the first line as column names and turns each later line into one row,
''' matching values to columns by those names. Every failure puts the table reference captured at
''' the start back and leaves the form open, while a completed import closes it.
''' </summary>
Public Class frmFahrtenbuchImport
    Private Sub frmFahrtenbuchImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Sprache_Einst_FahrtenbuchImport()
        rdbAnhaengen.Checked = True
        lblHinweis.Visible = False
    End Sub

    ''' <summary>
    ''' This handler reads rdbErsetzen rather than its own button, so the warning label follows the
    ''' state of the replace option whenever the append button's state changes.
    ''' </summary>
    Private Sub rdbAnhaengen_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbAnhaengen.CheckedChanged
        If rdbErsetzen.Checked = True Then
            lblHinweis.Visible = True
        Else
            lblHinweis.Visible = False
        End If
    End Sub

    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim Meldung As MsgBoxResult
        Dim Pfad As String
        Dim Kopf() As String = Nothing
        Dim Inhalt() As String = Nothing
        Dim Zeile_Fahrtenbuch As DataRow
        ' Keeps the reference to the current table so the failure paths can restore it; when
        ' replacing it still holds the old rows, but when appending it is the same object that
        ' receives the new rows.
        Dim AltesFahrtenbuch As DataTable = TabelleFahrtenbuchGesamt

        ' The dialog starts in the user's documents folder.
        opnFahrtenbuchImport.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Personal)

        Select Case Optionen.Sprache
            Case "Deutsch"
                opnFahrtenbuchImport.Filter = "CSV Dateien (*.csv)|*.csv|Alle Dateien(*.*)|*.*"
            Case "English"
                opnFahrtenbuchImport.Filter = "CSV Files (*.csv)|*.csv|All Files(*.*)|*.*"
            Case Else
                opnFahrtenbuchImport.Filter = "CSV Dateien (*.csv)|*.csv|Alle Dateien(*.*)|*.*"
        End Select

        ' Cancelling the dialog leaves the form open and the table unchanged.
        If opnFahrtenbuchImport.ShowDialog = Windows.Forms.DialogResult.OK Then
            Pfad = opnFahrtenbuchImport.FileName

            'Überprüfen, ob das vorhandene Fahrtenbuch gelöscht oder erhalten bleiben soll 
            If rdbErsetzen.Checked = True Then
                ' Confirmation is asked only when the log has rows, so an empty log is replaced
                ' silently; answering No returns before the table is touched.
                If TabelleFahrtenbuchGesamt.Rows.Count > 0 Then
                    Select Case Optionen.Sprache
                        Case "Deutsch"
                            Meldung = MsgBox("Das vorhandene Fahrtenbuch wird unwiederruflich gelöscht. Wollen Sie fortfahren?", MsgBoxStyle.YesNo, MsgTitle)
                        Case "English"
                            Meldung = MsgBox("The currently saved driver's log will be deleted permanentely. Do you want to proceed?", MsgBoxStyle.YesNo, MsgTitle)
                        Case Else
                            Meldung = MsgBox("Das vorhandene Fahrtenbuch wird unwiederruflich gelöscht. Wollen Sie fortfahren?", MsgBoxStyle.YesNo, MsgTitle)
                    End Select
                    If Meldung = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
                ' From here the previous rows are no longer in the table; a file below that cannot
                ' be opened or read puts them back.
                TabelleFahrtenbuchGesamt = New DataTable("Fahrtenbuch")
                'Tabelle versorgen
                TabelleFahrtenbuchGesamt.Columns.Add("Start")
                TabelleFahrtenbuchGesamt.Columns.Add("Ende")
                TabelleFahrtenbuchGesamt.Columns.Add("km-Start")
                TabelleFahrtenbuchGesamt.Columns.Add("km-Ende")
                TabelleFahrtenbuchGesamt.Columns.Add("km-gefahren")
                TabelleFahrtenbuchGesamt.Columns.Add("Art")
                TabelleFahrtenbuchGesamt.Columns.Add("Reiseziel")
                TabelleFahrtenbuchGesamt.Columns.Add("Reisezweck")
                TabelleFahrtenbuchGesamt.Columns.Add("Besuchte Personen")

                ' Only the two date columns get a type; Columns.Add with just a name creates
                ' String columns, so the kilometre values and texts are stored as text in a
                ' rebuilt table.
                TabelleFahrtenbuchGesamt.Columns(0).DataType = GetType(Date)
                TabelleFahrtenbuchGesamt.Columns(1).DataType = GetType(Date)
            End If

            'Import durchführen
            'WICHTIG: keine Überprüfung ob der Inhalt stimmt!!!
            Try
                ' A file that cannot be opened throws here and lands in the outer Catch, which
                ' restores the table reference.
                Dim FS As New System.IO.FileStream(Pfad, IO.FileMode.Open, IO.FileAccess.Read) 'Datei öffnen
                Dim Lese As New System.IO.StreamReader(FS) 'Lesevorgang initialisieren
                Dim Zeile_Text As String
                Dim j As Integer
                Try
                    'Kopfdaten lesen
                    Zeile_Text = Lese.ReadLine()
                    ' ReadLine returns Nothing for an empty file and Len of Nothing is 0, so an
                    ' empty file and a blank first line both end here. The header is split on
                    ' every semicolon, so "km-Start;Ziel" gives two names.
                    If Len(Zeile_Text) > 0 Then
                        Kopf = Split(Zeile_Text, ";")
                    Else
                        Select Case Optionen.Sprache
                            Case "Deutsch"
                                MsgBox("Inhalt der Datei kann nicht gelesen werden! Die erste Zeile enthält keine Daten.", MsgBoxStyle.OkOnly, MsgTitle)
                            Case "English"
                                MsgBox("The content of the file cannot be read! The first row does not contain any data.", MsgBoxStyle.OkOnly, MsgTitle)
                            Case Else
                                MsgBox("Inhalt der Datei kann nicht gelesen werden! Die erste Zeile enthält keine Daten.", MsgBoxStyle.OkOnly, MsgTitle)
                        End Select
                        Lese.Close()
                        TabelleFahrtenbuchGesamt = AltesFahrtenbuch
                        Exit Sub
                    End If

                    'Inhalt lesen
                    Do
                        Zeile_Text = Lese.ReadLine()
                        ' Nothing compares equal to "" in VB, so the loop ends at the end of the
                        ' file and also at the first blank line; any lines after a blank line are
                        ' not imported.
                        If Zeile_Text = "" Then
                            Exit Do
                        End If
                        Inhalt = Split(Zeile_Text, ";")
                        Zeile_Fahrtenbuch = TabelleFahrtenbuchGesamt.NewRow()
                        'Default werte definieren
                        Zeile_Fahrtenbuch.Item(0) = DateTime.Today
                        Zeile_Fahrtenbuch.Item(1) = DateTime.Today
                        Zeile_Fahrtenbuch.Item(2) = 0
                        Zeile_Fahrtenbuch.Item(3) = 0
                        Zeile_Fahrtenbuch.Item(4) = 0
                        Select Case Optionen.Sprache
                            Case "Deutsch"
                                Zeile_Fahrtenbuch.Item(5) = "Geschäftlich"
                            Case "English"
                                Zeile_Fahrtenbuch.Item(5) = "Geschäftlich"
                            Case Else
                                Zeile_Fahrtenbuch.Item(5) = "Geschäftlich"
                        End Select
                        Zeile_Fahrtenbuch.Item(6) = ""
                        Zeile_Fahrtenbuch.Item(7) = ""
                        Zeile_Fahrtenbuch.Item(8) = ""
                        'Zeile einlesen
                        For j = 0 To UBound(Inhalt)
                            'Spalten der neuen Zeile füllen
                            If UBound(Kopf) >= j Then
                                If Kopf(j).ToLower = "start" Then
                                    ' CDate and CSng parse using the current culture; text they
                                    ' cannot convert throws, which stops the import at that line
                                    ' through the inner Catch.
                                    Zeile_Fahrtenbuch.Item(0) = CDate(Inhalt(j))
                                ElseIf Kopf(j).ToLower = "ende" Or Kopf(j).ToLower = "end" Then
                                    Zeile_Fahrtenbuch.Item(1) = CDate(Inhalt(j))
                                ElseIf Kopf(j).ToLower = "km-start" Or Kopf(j).ToLower = "km start" Or Kopf(j).ToLower = "mileage-start" Or Kopf(j).ToLower = "mileage start" Then
                                    ' The start and end readings are stored exactly as read,
                                    ' without conversion, unlike the distance column.
                                    Zeile_Fahrtenbuch.Item(2) = Inhalt(j)
                                ElseIf Kopf(j).ToLower = "km-ende" Or Kopf(j).ToLower = "km ende" Or Kopf(j).ToLower = "mileage-end" Or Kopf(j).ToLower = "mileage end" Then
                                    Zeile_Fahrtenbuch.Item(3) = Inhalt(j)
                                ElseIf Kopf(j).ToLower = "km-gefahren" Or Kopf(j).ToLower = "km gefahren" Or Kopf(j).ToLower = "mileagediff." Or Kopf(j).ToLower = "mileagedifference" Or Kopf(j).ToLower = "mileage difference" Then
                                    Zeile_Fahrtenbuch.Item(4) = CSng(Inhalt(j))
                                ElseIf Kopf(j).ToLower = "art" Or Kopf(j).ToLower = "type" Then
                                    Zeile_Fahrtenbuch.Item(5) = Inhalt(j)
                                ElseIf Kopf(j).ToLower = "reiseziel" Or Kopf(j).ToLower = "ziel" Or Kopf(j).ToLower = "destination" Then
                                    Zeile_Fahrtenbuch.Item(6) = Inhalt(j)
                                ElseIf Kopf(j).ToLower = "reisezweck" Or Kopf(j).ToLower = "zweck" Or Kopf(j).ToLower = "purpose" Then
                                    Zeile_Fahrtenbuch.Item(7) = Inhalt(j)
                                ElseIf Kopf(j).ToLower = "besuchte personen" Or Kopf(j).ToLower = "people visited" Then
                                    Zeile_Fahrtenbuch.Item(8) = Inhalt(j)
                                End If
                            Else
                                Exit For
                            End If
                        Next

                        ' Rows are added one at a time, so when appending and a later line throws,
                        ' the rows added before it stay in the log.
                        TabelleFahrtenbuchGesamt.Rows.Add(Zeile_Fahrtenbuch)
                    Loop
                Catch ex As Exception
                    ' Any error while reading or converting a line ends here; the reader is closed
                    ' and the table reference restored, and the form stays open.
                    Select Case Optionen.Sprache
                        Case "Deutsch"
                            MsgBox("Inhalt der Datei kann nicht gelesen werden!", MsgBoxStyle.OkOnly, MsgTitle)
                        Case "English"
                            MsgBox("The content of the file cannot be read!", MsgBoxStyle.OkOnly, MsgTitle)
                        Case Else
                            MsgBox("Inhalt der Datei kann nicht gelesen werden!", MsgBoxStyle.OkOnly, MsgTitle)
                    End Select
                    Lese.Close()
                    TabelleFahrtenbuchGesamt = AltesFahrtenbuch
                    Exit Sub
                End Try
                ' Closing the StreamReader also closes the FileStream under it.
                Lese.Close() 'FileStream schließen
            Catch ex As Exception
                Select Case Optionen.Sprache
                    Case "Deutsch"
                        MsgBox("Inhalt der Datei kann nicht gelesen werden!", MsgBoxStyle.OkOnly, MsgTitle)
                    Case "English"
                        MsgBox("The content of the file cannot be read!", MsgBoxStyle.OkOnly, MsgTitle)
                    Case Else
                        MsgBox("Inhalt der Datei kann nicht gelesen werden!", MsgBoxStyle.OkOnly, MsgTitle)
                End Select
                TabelleFahrtenbuchGesamt = AltesFahrtenbuch
                Exit Sub
            End Try
            ' The form closes only after every line up to the end of the file or a blank line has
            ' been added.
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Any language setting other than "English" falls back to the German captions.
    ''' </summary>
    Private Sub Sprache_Einst_FahrtenbuchImport()
        Select Case Optionen.Sprache
            Case "Deutsch"
                cmdAbbrechen.Text = "Abbrechen"
                rdbAnhaengen.Text = "Daten an bestehendes Fahrtenbuch anhängen"
                rdbErsetzen.Text = "Bestehendes Fahrtenbuch mit neuen Daten ersetzen"
                lblHinweis.Text = "Achtung: Bestehende Daten werden gelöscht!"
            Case "English"
                cmdAbbrechen.Text = "Cancel"
                rdbAnhaengen.Text = "Add data to current driver's log"
                rdbErsetzen.Text = "Replace current driver's log with new data"
                lblHinweis.Text = "Caution: Current data will be deleted!"
            Case Else
                cmdAbbrechen.Text = "Abbrechen"
                rdbAnhaengen.Text = "Daten an bestehendes Fahrtenbuch anhängen"
                rdbErsetzen.Text = "Bestehendes Fahrtenbuch mit neuen Daten ersetzen"
                lblHinweis.Text = "Achtung: Bestehende Daten werden gelöscht!"
        End Select
    End Sub

End Class
