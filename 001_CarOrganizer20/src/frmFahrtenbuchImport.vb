' Imports a driver's log from a CSV file into the shared table TabelleFahrtenbuchGesamt, either
' appending rows to it or replacing it. Loading the form sets captions for the chosen language and
' selects append mode, and choosing replace shows a warning label. The OK handler asks for a file,
' optionally confirms the deletion and rebuilds the table, then reads the header line to map
' columns by name and adds one row for each following line. On a read failure the earlier table
' reference is put back; on success AenderungFahrtenbuch is set and the form closes.
Imports System.IO

Public Class frmFahrtenbuchImport

    ''' <summary>
    ''' Captions are set before the radio button is checked, and the hint is hidden explicitly
    ''' because setting Checked to a value it already has raises no CheckedChanged event.
    ''' </summary>
    Private Sub frmFahrtenbuchImport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call Sprache_Einst_FahrtenbuchImport()
        rdbAnhaengen.Checked = True
        lblHinweis.Visible = False
    End Sub

    ''' <summary>
    ''' Only rdbAnhaengen is handled, but the handler reads rdbErsetzen, so the hint follows
    ''' whichever mode is selected whenever the append button changes state.
    ''' </summary>
    Private Sub rdbAnhaengen_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbAnhaengen.CheckedChanged
        If rdbErsetzen.Checked = True Then
            lblHinweis.Visible = True
        Else
            lblHinweis.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Closes without touching the table or the change flag.
    ''' </summary>
    Private Sub cmdAbbrechen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbbrechen.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim Kopf(), Inhalt() As String
        Dim Quellpfad As String
        ' Keeps the current table reference so failures can restore it. In append mode it is the
        ' same object that receives the new rows, so restoring it does not undo them.
        Dim AltesFahrtenbuch As DataTable = TabelleFahrtenbuchGesamt

        opnFahrtenbuchImport.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments)

        ' Any language other than English falls back to the German filter text, as in every
        ' language switch in this form.
        Select Case Optionen.Sprache
            Case "Deutsch"
                opnFahrtenbuchImport.Filter = "CSV Dateien (*.csv)|*.csv|Alle Dateien(*.*)|*.*"
            Case "English"
                opnFahrtenbuchImport.Filter = "CSV Files (*.csv)|*.csv|All Files(*.*)|*.*"
            Case Else
                opnFahrtenbuchImport.Filter = "CSV Dateien (*.csv)|*.csv|Alle Dateien(*.*)|*.*"
        End Select

        ' Cancelling the file dialog ends the handler with nothing changed.
        If opnFahrtenbuchImport.ShowDialog = Windows.Forms.DialogResult.OK Then
            Quellpfad = opnFahrtenbuchImport.FileName
            If rdbErsetzen.Checked Then
                ' Confirmation is asked only when the existing table has rows. An empty table is
                ' replaced silently, and answering No leaves before anything is modified.
                If TabelleFahrtenbuchGesamt.Rows.Count > 0 Then
                    Dim antwort As MsgBoxResult
                    Select Case Optionen.Sprache
                        Case "Deutsch"
                            antwort = MsgBox("Das vorhandene Fahrtenbuch wird unwiederruflich gelöscht. Wollen Sie fortfahren?", MsgBoxStyle.YesNo, MsgTitle)
                        Case "English"
                            antwort = MsgBox("The currently saved driver's log will be deleted permanentely. Do you want to proceed?", MsgBoxStyle.YesNo, MsgTitle)
                        Case Else
                            antwort = MsgBox("Das vorhandene Fahrtenbuch wird unwiederruflich gelöscht. Wollen Sie fortfahren?", MsgBoxStyle.YesNo, MsgTitle)
                    End Select
                    If antwort = MsgBoxResult.No Then Exit Sub
                End If
                ' The table is replaced before the file is opened; a file that cannot be read
                ' puts the old one back. Only in this mode are the columns recreated; appending
                ' relies on the existing table's columns.
                TabelleFahrtenbuchGesamt = New DataTable("Fahrtenbuch")
                TabelleFahrtenbuchGesamt.Columns.Add("Start")
                TabelleFahrtenbuchGesamt.Columns.Add("Ende")
                TabelleFahrtenbuchGesamt.Columns.Add("km-Start")
                TabelleFahrtenbuchGesamt.Columns.Add("km-Ende")
                TabelleFahrtenbuchGesamt.Columns.Add("km-gefahren")
                TabelleFahrtenbuchGesamt.Columns.Add("Reiseziel")
                TabelleFahrtenbuchGesamt.Columns.Add("Reisezweck")
                TabelleFahrtenbuchGesamt.Columns.Add("Besuchte Personen")
                ' Only the two date columns get a type. The other six stay strings, so in replace
                ' mode the mileage values are stored as text.
                TabelleFahrtenbuchGesamt.Columns(0).DataType = Type.GetType("System.DateTime")
                TabelleFahrtenbuchGesamt.Columns(1).DataType = Type.GetType("System.DateTime")
            End If
            Dim fs As FileStream
            Dim sr As StreamReader
            Dim Eingabe As String
            Dim FbAktuell As DataRow
            Dim i As Integer
            Try
                ' If the file cannot be opened, the outer Catch restores the old table; no reader
                ' exists yet at that point.
                fs = New FileStream(Quellpfad, FileMode.Open, FileAccess.Read)
                sr = New StreamReader(fs)
                Try
                    Eingabe = sr.ReadLine
                    ' Len of Nothing is 0, so an empty file and a blank first line both get the
                    ' same message.
                    If Len(Eingabe) > 0 Then
                        ' The header fields decide, by position, which table column each later
                        ' field is written to.
                        Call Zerlege_CSV_Zeile(Kopf, Eingabe)
                        Do
                            Eingabe = sr.ReadLine
                            ' ReadLine returns Nothing at end of file, and VB treats Nothing as
                            ' equal to "". Reading therefore stops at the end or at the first
                            ' blank line, and lines after a blank line are ignored.
                            If Eingabe = "" Then Exit Do
                            Call Zerlege_CSV_Zeile(Inhalt, Eingabe)
                            ' Defaults are today's date for start and end, 0 for the three mileage
                            ' values and empty text. Columns the file lacks still get a value.
                            FbAktuell = TabelleFahrtenbuchGesamt.NewRow
                            FbAktuell(0) = Today()
                            FbAktuell(1) = Today()
                            FbAktuell(2) = 0
                            FbAktuell(3) = 0
                            FbAktuell(4) = 0
                            FbAktuell(5) = ""
                            FbAktuell(6) = ""
                            FbAktuell(7) = ""
                            ' Header names are compared in lower case, and unknown names are
                            ' skipped. A data field past the last header field ends the loop.
                            ' Example: for headers Start and Ziel and a line with three fields,
                            ' field 0 goes to column 0, field 1 goes to column 5, and field 2
                            ' exits the loop.
                            For i = 0 To UBound(Inhalt)
                                If UBound(Kopf) >= i Then
                                    If Kopf(i).ToLower = "start" Then
                                        ' CDate and CSng parse with the current culture. A value
                                        ' that fails throws, the import stops with the read error,
                                        ' and when appending, rows added from earlier lines stay.
                                        FbAktuell(0) = CDate(Inhalt(i))
                                    ElseIf Kopf(i).ToLower = "ende" Or Kopf(i).ToLower = "end" Then
                                        FbAktuell(1) = CDate(Inhalt(i))
                                    ElseIf Kopf(i).ToLower = "km-start" Or Kopf(i).ToLower = "km start" Or Kopf(i).ToLower = "mileage-start" Or Kopf(i).ToLower = "mileage start" Then
                                        ' The raw text is stored, and any conversion depends on
                                        ' the column's type, unlike the difference column, which
                                        ' goes through CSng.
                                        FbAktuell(2) = Inhalt(i)
                                    ElseIf Kopf(i).ToLower = "km-ende" Or Kopf(i).ToLower = "km ende" Or Kopf(i).ToLower = "mileage-end" Or Kopf(i).ToLower = "mileage end" Then
                                        FbAktuell(3) = Inhalt(i)
                                    ElseIf Kopf(i).ToLower = "km-gefahren" Or Kopf(i).ToLower = "km gefahren" Or Kopf(i).ToLower = "mileagediff." Or Kopf(i).ToLower = "mileagedifference" Or Kopf(i).ToLower = "mileage difference" Then
                                        ' CSng uses the current culture's decimal separator, so a
                                        ' value written with the other separator may be read
                                        ' wrongly or throw.
                                        FbAktuell(4) = CSng(Inhalt(i))
                                    ElseIf Kopf(i).ToLower = "reiseziel" Or Kopf(i).ToLower = "ziel" Or Kopf(i).ToLower = "destination" Then
                                        FbAktuell(5) = Inhalt(i)
                                    ElseIf Kopf(i).ToLower = "reisezweck" Or Kopf(i).ToLower = "zweck" Or Kopf(i).ToLower = "purpose" Then
                                        FbAktuell(6) = Inhalt(i)
                                    ElseIf Kopf(i).ToLower = "besuchte personen" Or Kopf(i).ToLower = "people visited" Then
                                        FbAktuell(7) = Inhalt(i)
                                    End If
                                Else
                                    Exit For
                                End If
                            Next
                            ' A row is added only after all its fields have been processed, so a
                            ' line that throws partway through adds nothing.
                            TabelleFahrtenbuchGesamt.Rows.Add(FbAktuell)
                        Loop
                    Else
                        Select Case Optionen.Sprache
                            Case "Deutsch"
                                MsgBox("Inhalt der Datei kann nicht gelesen werden! Die erste Zeile enthält keine Daten.", MsgBoxStyle.OkOnly, MsgTitle)
                            Case "English"
                                MsgBox("The content of the file cannot be read! The first row does not contain any data.", MsgBoxStyle.OkOnly, MsgTitle)
                            Case Else
                                MsgBox("Inhalt der Datei kann nicht gelesen werden! Die erste Zeile enthält keine Daten.", MsgBoxStyle.OkOnly, MsgTitle)
                        End Select
                        sr.Close()
                        ' In replace mode this discards the freshly built empty table and brings
                        ' back the original one.
                        TabelleFahrtenbuchGesamt = AltesFahrtenbuch
                        Exit Sub
                    End If
                Catch ex As Exception
                    Select Case Optionen.Sprache
                        Case "Deutsch"
                            MsgBox("Inhalt der Datei kann nicht gelesen werden!", MsgBoxStyle.OkOnly, MsgTitle)
                        Case "English"
                            MsgBox("The content of the file cannot be read!", MsgBoxStyle.OkOnly, MsgTitle)
                        Case Else
                            MsgBox("Inhalt der Datei kann nicht gelesen werden!", MsgBoxStyle.OkOnly, MsgTitle)
                    End Select
                    sr.Close()
                    TabelleFahrtenbuchGesamt = AltesFahrtenbuch
                    Exit Sub
                End Try
                sr.Close()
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
            ' Set only on this path, so every early exit above leaves the flag unchanged.
            AenderungFahrtenbuch = True
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Sets the captions of the Cancel button, both radio buttons and the hint label. Any language
    ''' other than English gets the German texts.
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
