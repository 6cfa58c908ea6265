''' <summary>
''' Lets the user unlock the full version by typing one of five fixed activation codes, or opens a
''' local help page about buying it. On load, all captions are set from the shared language option,
''' and every message box uses the same option, falling back to German for any other value. A
''' successful code sets the shared full-version flag and closes the form. A failed code keeps the
''' form open and selects the text for retyping.
''' </summary>
Public Class frmAnmeldung

    Private Sub frmAnmeldung_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Sprache_Einstellen_Anmeldung()
    End Sub

    Private Sub cmdAnmelden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnmelden.Click
        ' The array is declared with upper bound 4, so it holds five codes at indices 0 through 4,
        ' which the loop below relies on.
        Dim Passwort(4) As String
        Dim Erfolgreich As Boolean = False

        Passwort(0) = "ghr57h3fm8z6s2n"
        Passwort(1) = "t5b3dhz69kmd3sb"
        Passwort(2) = "g3bdvr8rfv2hahg"
        Passwort(3) = "6hndk5gbdab3dgs"
        Passwort(4) = "5bg4k3dkr5nw2mf"

        ' When the box is empty or the full version is already active, the click does nothing and
        ' shows no message.
        If txtCode.Text <> "" And Not Optionen.Vollversion Then
            Dim i As Integer = 0

            ' The counter is checked only after it is incremented, so each of the five entries is
            ' compared once, and the loop stops at i = 5 before indexing past the array. A match
            ' exits early with the flag set.
            Do
                If txtCode.Text = Passwort(i) Then
                    Erfolgreich = True
                    Exit Do
                End If

                i = i + 1
            Loop Until i > 4

            If Erfolgreich Then
                ' This shared flag is the only state changed here, and it is also what blocks
                ' later activation attempts in the check above.
                Optionen.Vollversion = True

                Select Case Optionen.Sprache
                    Case "Deutsch"
                        MsgBox("Ihnen steht ab jetzt die Vollversion CarOrganizer 2.1 PREMIUM zur Verfügung.", MsgBoxStyle.OkOnly, MsgTitle)
                    Case "English"
                        MsgBox("From now on the fullversion of CarOrganizer 2.1 PREMIUM is available to you.", MsgBoxStyle.OkOnly, MsgTitle)
                    Case Else
                        MsgBox("Ihnen steht ab jetzt die Vollversion CarOrganizer 2.1 PREMIUM zur Verfügung", MsgBoxStyle.OkOnly, MsgTitle)
                End Select

                ' The form closes only on success, so after a failure the user stays on the form
                ' to correct the code.
                Me.Close()
            Else
                Select Case Optionen.Sprache
                    Case "Deutsch"
                        MsgBox("Anmeldung fehlgeschlagen. Bitte überprüfen Sie den eingegebenen Code! Bei Fragen wenden Sie sich bitte an den Autor unter www.vendor.example!", MsgBoxStyle.OkOnly, MsgTitle)
                    Case "English"
                        MsgBox("Activation aborted. Please check for  errors in the entered activation code! If you have questions, please contact the author at www.vendor.example!", MsgBoxStyle.OkOnly, MsgTitle)
                    Case Else
                        MsgBox("Anmeldung fehlgeschlagen. Bitte überprüfen Sie den eingegebenen Code! Bei Fragen wenden Sie sich bitte an den Autor unter www.vendor.example!", MsgBoxStyle.OkOnly, MsgTitle)
                End Select
                txtCode.Focus()
                ' Selecting the whole entry means the next keystroke replaces the wrong code
                ' rather than appending to it.
                txtCode.SelectionStart = 0
                txtCode.SelectionLength = txtCode.Text.Length
            End If
        End If


    End Sub

    Private Sub txtCode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCode.KeyPress
        ' Character 13 is Enter, so pressing it in the code box runs the same path as clicking the
        ' activate button.
        If e.KeyChar = Microsoft.VisualBasic.ChrW(13) Then
            cmdAnmelden_Click(sender, e)
        End If
    End Sub

    Private Sub cmdKaufen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKaufen.Click

        Select Case Optionen.Sprache
            Case "Deutsch"
                ' The relative path is resolved against the process's current working directory,
                ' and the page opens in whatever program is associated with HTML files.
                Process.Start("Source\Help\vollvers.html")
            Case "English"
                Process.Start("Source\Help\vollvers_eng.html")
            Case Else
                Process.Start("Source\Help\vollvers.html")
        End Select

    End Sub

    ''' <summary>
    ''' Called only from Load, so captions reflect the language set when the form opens. The price
    ''' is inserted as given into both the German and English text.
    ''' </summary>
    Private Sub Sprache_Einstellen_Anmeldung()

        Select Case Optionen.Sprache
            Case "Deutsch"
                Me.Text = "Vollversion kaufen / anmelden"
                lblAnmeld_01.Text = "Um die Vollversion '" & _
                    "CarOrganizer 2.1 Premium'" & " für nur " & _
                    PreisVollversion & " € zu kaufen, klicken Sie bitte hier..."
                lblAnmeld_02.Text = "Um eine bereits gekaufte Version anzumelden, geben Sie bitte hier Ihren Anmeldecode ein und klicken Sie auf 'Anmelden'..."
                cmdAnmelden.Text = "Anmelden"
                cmdKaufen.Text = "CarOrganizer 2.1 PREMIUM  kaufen"
            Case "English"
                Me.Text = "Purchase / activate fullversion"
                lblAnmeld_01.Text = "If you would like to purchase '" & _
                    "CarOrganizer 2.1 Premium'" & " for only " & _
                    PreisVollversion & " €, click here..."
                lblAnmeld_02.Text = "To activate your fullversion, please enter your actication-code here and click 'Activate'..."
                cmdAnmelden.Text = "Activate"
                cmdKaufen.Text = "Purchase CarOrganizer 2.1 PREMIUM"
            Case Else
                Me.Text = "Vollversion kaufen / anmelden"
                lblAnmeld_01.Text = "Um die Vollversion '" & _
                    "CarOrganizer 2.1 Premium'" & " für nur " & _
                    PreisVollversion & " € zu kaufen, klicken Sie bitte hier..."
                lblAnmeld_02.Text = "Um eine bereits gekaufte Version anzumelden, geben Sie bitte hier Ihren Anmeldecode ein und klicken Sie auf 'Anmelden'..."
                cmdAnmelden.Text = "Anmelden"
                cmdKaufen.Text = "CarOrganizer 2.1 PREMIUM  kaufen"
        End Select

    End Sub

End Class
