''' <summary>
''' Shows the driver's-log disclaimer in the selected language and lets the user choose whether it
''' appears again. Load fills in the texts and copies the stored option into the checkbox. Closing
''' the form writes the checkbox back to Optionen.HinwFahrtBuchAnz, so the choice is kept however
''' the dialog is dismissed.
''' </summary>
Public Class frmFahrtenbuchHinweis

    Private Sub frmFahrtenbuchHinweis_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Sprache_Einstellen_FahrtenbuchHinweise()
        chkHinwAnz.Checked = Optionen.HinwFahrtBuchAnz
    End Sub

    Private Sub frmFahrtenbuchHinweis_Closed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closed
        ' Runs for every close, including the window's close box; after OK it stores the same
        ' value a second time.
        Optionen.HinwFahrtBuchAnz = chkHinwAnz.Checked
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Optionen.HinwFahrtBuchAnz = chkHinwAnz.Checked
        Me.Close()
    End Sub

    Private Sub Sprache_Einstellen_FahrtenbuchHinweise()
        ' Any value other than "English", including an unknown or empty one, gets the German
        ' texts.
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
