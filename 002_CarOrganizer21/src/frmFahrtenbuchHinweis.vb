''' <summary>
''' Shows a notice about the driver's log and lets the user choose whether it appears again, keeping
''' that choice in the shared Optionen setting HinwFahrtBuchAnz. On loading, the form sets its texts
''' for the current language and then ticks the checkbox from the setting. On closing, it copies the
''' checkbox state back to the setting.
''' </summary>
Public Class frmFahrtenbuchHinweis

    Private Sub frmFahrtenbuchHinweis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Sprache einstellen
        Sprache_Einstellen_FahrtenbuchHinweise()

        'Einstellungen wiederherstellen
        chkHinwAnz.Checked = Optionen.HinwFahrtBuchAnz

    End Sub


    ''' <summary>
    ''' Runs on every close, including via the title bar, so the choice is saved even when OK is not
    ''' pressed.
    ''' </summary>
    Private Sub frmFahrtenbuchHinweis_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed

        'Einstellung speichern
        Optionen.HinwFahrtBuchAnz = chkHinwAnz.Checked

    End Sub

    ''' <summary>
    ''' Saves before closing; the Closed handler then stores the same value again.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        'Einstellung speichern
        Optionen.HinwFahrtBuchAnz = chkHinwAnz.Checked

        'Fenster schließen
        Me.Close()

    End Sub

    Private Sub Sprache_Einstellen_FahrtenbuchHinweise()

        ' Any language value other than these two takes Case Else, which uses the German texts.
        Select Case Optionen.Sprache

            Case "Deutsch"
                chkHinwAnz.Text = "Hinweis bei jedem Start anzeigen"
                lblHinweis.Text = "Die Firma Talmera Software kann keine Garantie geben, dass dieses Fahrtenbuch von Ihrem zuständigen Finanzamt anerkannt wird. Im Falle einer Nichtanerkennung übernimmt Talmera Software keine Haftung für Schäden irgendeiner Art."

            Case "English"
                chkHinwAnz.Text = "Always show this remark"
                lblHinweis.Text = "Talmera Software cannot guarantee that this elektronic driver's log will be accepted by your tax office. In case of unacceptance, Talmera Software will not be liable for any damage."

            Case Else
                chkHinwAnz.Text = "Hinweis bei jedem Start anzeigen"
                lblHinweis.Text = "Die Firma Talmera Software kann keine Garantie geben, dass dieses Fahrtenbuch von Ihrem zuständigen Finanzamt anerkannt wird. Im Falle einer Nichtanerkennung übernimmt Talmera Software keine Haftung für Schäden irgendeiner Art."

        End Select

    End Sub

End Class
