''' <summary>
''' Laden, Menü und Buttons der Auswertung, die 2.0 und 2.1 gleich haben; Zeitraum_Einstellen,
''' Daten_Ermitteln und Anzeige_Erneuern stellt jeder Teil selbst.
''' </summary>
Partial Public Class frmAuswertung

    '**********************************************************
    'Subroutine:    'frmAuswertung_Load'                      *
    '..........................................................
    'Monatsübersicht in der Gesamtansicht                     *
    '**********************************************************
    Private Sub frmAuswertung_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both checks must be set before Zeitraum_Einstellen reads the menu, so the form opens on
        ' the month of Datum in the overall view.
        Me.mnuMonat.Checked = True
        Me.mnuGesamt.Checked = True
        Call Zeitraum_Einstellen()
        Call Daten_Ermitteln()
        Call Anzeige_Erneuern()
    End Sub

    Private Sub mnuMonat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMonat.Click
        Call Zeitraum_Waehlen(mnuMonat)
    End Sub

    Private Sub mnuJahr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuJahr.Click
        Call Zeitraum_Waehlen(mnuJahr)
    End Sub

    'Nur ein Zeitraum ist gewählt
    Private Sub Zeitraum_Waehlen(ByVal Eintrag As ToolStripMenuItem)
        ' Each item is compared by reference with the chosen one, so exactly one period stays
        ' checked: passing mnuJahr yields False, True, False.
        Me.mnuMonat.Checked = (Eintrag Is Me.mnuMonat)
        Me.mnuJahr.Checked = (Eintrag Is Me.mnuJahr)
        Me.mnuBenutzerdef.Checked = (Eintrag Is Me.mnuBenutzerdef)
        ' The order is period, then data, then display, because each step reads what the step
        ' before it has set.
        Call Zeitraum_Einstellen()
        Call Daten_Ermitteln()
        Call Anzeige_Erneuern()
    End Sub

    Private Sub mnuKraftstVerbr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuKraftstVerbr.Click
        ' Switching the view only redraws, so the period and the computed data stay as they are.
        Me.mnuKraftstVerbr.Checked = True
        Me.mnuGesamt.Checked = False
        Call Anzeige_Erneuern()
    End Sub

    Private Sub mnuGesamt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGesamt.Click
        Me.mnuGesamt.Checked = True
        Me.mnuKraftstVerbr.Checked = False
        Call Anzeige_Erneuern()
    End Sub

    'Nach den Diagrammoptionen neu darstellen und die Farben speichern
    Private Sub mnuOptionen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOptionen.Click
        Dim FormOptionen As New frmAuswertungOptionen
        FormOptionen.ShowDialog()
        ' The display is renewed once the options dialog closes, and only after that are the
        ' graphic options written.
        Call Anzeige_Erneuern()
        Call Write_GrafikOptionen()
    End Sub

    Private Sub mnuBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuBeenden.Click, cmdOK.Click
        Me.Close()
    End Sub

End Class
