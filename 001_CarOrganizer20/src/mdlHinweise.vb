''' <summary>
''' Shows seasonal tire reminders in a modal dialog, with the text chosen by
''' mdlDateiInOut.Optionen.Sprache. The winter reminder can appear from 15 to 31 October and the
''' summer reminder during May. Each appears only while its mdlDateiInOut.HinwZeitGest flag is
''' False, and that flag is then set. One form instance serves both reminders.
''' </summary>
Module mdlHinweise

    Sub Hinweise_Anzeigen()
        'blendet ein Hinweisfenster mit Saisonhinweisen ein

        Const Anz As Integer = 2

        Dim HinwFrm As New frmHinweise
        ' Index 0 holds the winter text and index 1 the summer text; the same indices pick the
        ' image from imgHinweise.
        Dim HinwText(Anz - 1) As String

        Select Case mdlDateiInOut.Optionen.Sprache

            Case "Deutsch"
                HinwText(0) = "Haben Sie schon Winterreifen aufgezogen?" & "..." & "Wenn die Temperaturen dauerhaft unter 8°C sinken, sollten Sie nur noch mit Winterreifen fahren."
                HinwText(1) = "Haben Sie schon Sommerreifen aufgezogen?" & "..." & "Dauerhafte Temperaturen von über 10°C führen zu erhöhtem Verschleiß Ihrer Winterreifen."

            Case "English"
                HinwText(0) = "Have you already had your tires changed to winter tires?" & "..." & "When the temperatures drop below 8°C you should only drive with winter tires."
                HinwText(1) = "Have you already had your tires changed to summer tires?" & "..." & "When the temperatures are steadily above 10°C your winter tires will be weared off more quickly."

            Case Else
                ' For any other language there is no text, so the form is released and nothing is
                ' shown.
                HinwFrm.Dispose()
                Exit Sub

        End Select

        'Hinweis auf Winterreifen -> ab Mitte Oktober
        If mdlDateiInOut.HinwZeitGest(0) = False And Today.Month = 10 And Today.Day >= 15 Then

            ' The month must equal 10, so 20 November shows nothing even if the flag is still
            ' False.
            HinwFrm.lblHinweisText.Text = HinwText(0)
            HinwFrm.picBild.Image = HinwFrm.imgHinweise.Images(0)
            HinwFrm.ShowDialog()
            ' The flag is set only after the modal dialog closes, which suppresses a repeat on
            ' later calls.
            mdlDateiInOut.HinwZeitGest(0) = True

        End If

        'Hinweis auf Sommerreifen -> ab Anfang Mai
        If mdlDateiInOut.HinwZeitGest(1) = False And Today.Month = 5 And Today.Day >= 1 Then

            ' Day >= 1 always holds, so any day in May qualifies.
            HinwFrm.lblHinweisText.Text = HinwText(1)
            HinwFrm.picBild.Image = HinwFrm.imgHinweise.Images(1)
            HinwFrm.ShowDialog()
            mdlDateiInOut.HinwZeitGest(1) = True

        End If

        HinwFrm.Dispose()

    End Sub

End Module
