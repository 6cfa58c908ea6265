Public Class frmAnmeldung

    Private Sub frmAnmeldung_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'this procedure is used to set the language of this form

        Sprache_Einstellen_Anmeldung()

    End Sub

    Private Sub cmdAnmelden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAnmelden.Click

        'fill this array with your own codes!
        'please note that it is possible to generate several activation codes for different customers
        'please note that each customer you sold a key to must have his/her own (active) key

        Dim arrKeys(9) As String
        Dim blnAnmeldung_Erfolgreich As Boolean = False

        'you can generate up to 10 keys

        arrKeys(0) = "zh3d84fja1hm78m"
        arrKeys(1) = "kegd2m49okpa1ms"
        arrKeys(2) = "m2svd61z83wgb3a"
        arrKeys(3) = "hqs204mb4bd2bsd"
        arrKeys(4) = "ph3bwqm391wy7hd"
        arrKeys(5) = "nd492dn5f7k1mas"
        arrKeys(6) = "jd38f6bfs2n5f67"
        arrKeys(7) = "ks3b5fg5h294g56"
        arrKeys(8) = "hb4f2h196shbeas"
        arrKeys(9) = "h4n672u9hab3dfa"


        If Not Me.txtCode.Text = "" And Optionen.Vollversion = False Then

            'the procedure will be aborted if the user has not entered any code
            'If the program has already been regstered then it will also be aborted

            Dim int_x As Integer

            'do the follwing loop as long as your user has entered a valid code OR as many times as you created
            For i As Integer = 0 To 9

                'check if the entered code is equal to any of your created activation codes
                If Me.txtCode.Text = arrKeys(int_x) Then
                    blnAnmeldung_Erfolgreich = True

                    'exit the loop
                    Exit For

                End If

                int_x += 1
            Next

            If blnAnmeldung_Erfolgreich = True Then

                'show a message
                'set the variable "Vollversion" (Used throughout the whole program) to TRUE

                Optionen.Vollversion = True

                Select Case Optionen.Sprache

                    Case "Deutsch"
                        MsgBox("Ihnen steht ab jetzt die Vollversion CarOrganizer 2.0 PREMIUM zur Verfügung.", MsgBoxStyle.OkOnly, MsgTitle)

                    Case "English"
                        MsgBox("From now on the fullversion of CarOrganizer 2.0 PREMIUM is available to you.", MsgBoxStyle.OkOnly, MsgTitle)

                    Case Else
                        MsgBox("Ihnen steht ab jetzt die Vollversion CarOrganizer 2.0 PREMIUM zur Verfügung", MsgBoxStyle.OkOnly, MsgTitle)

                End Select

                Me.Close()

            Else

                'the entered code was wrong - inform the user about it, clear the textbox
                'so that the user can try again
                'highlight all entered code so that the user can retype it in order to avoid mistakes

                Select Case Optionen.Sprache

                    Case "Deutsch"
                        MsgBox("Anmeldung fehlgeschlagen. Bitte überprüfen Sie den eingegebenen Code! Bei Fragen wenden Sie sich bitte an den Autor unter www.talmera-software.de!", MsgBoxStyle.OkOnly, MsgTitle)

                    Case "English"
                        MsgBox("Activation aborted. Please check for  errors in the entered activation code! If you have questions, please contact the author at www.talmera-software.de!", MsgBoxStyle.OkOnly, MsgTitle)

                    Case Else
                        MsgBox("Anmeldung fehlgeschlagen. Bitte überprüfen Sie den eingegebenen Code! Bei Fragen wenden Sie sich bitte an den Autor unter www.talmera-software.de!", MsgBoxStyle.OkOnly, MsgTitle)

                End Select

                Me.txtCode.Focus()
                Me.txtCode.SelectionStart = 0
                Me.txtCode.SelectionLength = Me.txtCode.Text.Length

            End If
        End If


    End Sub

    Private Sub txtCode_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCode.KeyPress

        'if the user has pressed "enter" then simulate clicking the login button

        If e.KeyChar = Chr(13) Then
            'Auslösen des Klick Ereignisses
            cmdAnmelden_Click(sender, e)
        End If
    End Sub

    Private Sub cmdKaufen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdKaufen.Click

        'user clicked on "Purchase premium version"

        'open the language version of the webpage for the premium version

        Select Case Optionen.Sprache

            Case "Deutsch"
                Call Process.Start("Source\Help\vollvers.htm")

            Case "English"
                Call Process.Start("Source\Help\vollvers_eng.htm")

            Case Else
                Call Process.Start("Source\Help\vollvers.htm")
        End Select

    End Sub

    Private Sub Sprache_Einstellen_Anmeldung()

        'show messages etc. in the right language

        Select Case Optionen.Sprache

            Case "Deutsch"

                Me.Text = "Vollversion kaufen / anmelden"
                lblAnmeld_01.Text = "Um die Vollversion 'CarOrganizer 2.0 Premium' für nur " & PreisVollversion & " € zu kaufen, klicken Sie bitte hier..."
                lblAnmeld_02.Text = _
                "Um eine bereits gekaufte Version anzumelden, geben Sie bitte hier Ihren Anmeldecode ein und klicken Sie auf 'Anmelden'..."
                cmdAnmelden.Text = "Anmelden"
                cmdKaufen.Text = "CarOrganizer 2.0 PREMIUM  kaufen"

            Case "English"
                Me.Text = "Purchase / activate fullversion"
                lblAnmeld_01.Text = "If you would like to purchase 'CarOrganizer 2.0 Premium' for only " & PreisVollversion & " €, click here..."
                lblAnmeld_02.Text = "To activate your fullversion, please enter your actication-code here and click 'Activate'..."
                cmdAnmelden.Text = "Activate"
                cmdKaufen.Text = "Purchase CarOrganizer 2.0 PREMIUM"

            Case Else
                Me.Text = "Vollversion kaufen / anmelden"
                lblAnmeld_01.Text = "Um die Vollversion 'CarOrganizer 2.0 Premium' für nur " & PreisVollversion & " € zu kaufen, klicken Sie bitte hier..."
                lblAnmeld_02.Text = _
                "Um eine bereits gekaufte Version anzumelden, geben Sie bitte hier Ihren Anmeldecode ein und klicken Sie auf 'Anmelden'..."
                cmdAnmelden.Text = "Anmelden"
                cmdKaufen.Text = "CarOrganizer 2.0 PREMIUM  kaufen"

        End Select

    End Sub

End Class
