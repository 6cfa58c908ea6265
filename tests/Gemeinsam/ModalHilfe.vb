''' <summary>
''' Hilfen für beide Testprojekte: modale Fenster, die ein Test öffnet, werden hier bedient.
''' </summary>
Module ModalHilfe

    ''' <summary>
    ''' Ruft Aktion mit dem nächsten modalen Fenster (MsgBox oder Dialog) auf, sobald es offen ist,
    ''' damit ein Test nicht hängen bleibt.
    ''' </summary>
    Public Sub Modal_Bearbeiten(ByVal Aktion As Action(Of Form))
        Dim Zeitgeber As New Timer
        Zeitgeber.Interval = 200
        AddHandler Zeitgeber.Tick, Sub()
                                       For Each Fenster As Form In Application.OpenForms
                                           If Fenster.Modal Then
                                               Zeitgeber.Stop()
                                               Aktion(Fenster)
                                               Exit For
                                           End If
                                       Next
                                   End Sub
        Zeitgeber.Start()
    End Sub

    ''' <summary>
    ''' Schließt das nächste modale Fenster mit Antwort; die zurückgegebene Funktion nennt seinen
    ''' Titel (Nothing, solange keines erschien).
    ''' </summary>
    Public Function Modal_Beantworten(ByVal Antwort As DialogResult) As Func(Of String)
        Dim Titel As String = Nothing
        Modal_Bearbeiten(Sub(Fenster)
                             Titel = Fenster.Text
                             Fenster.DialogResult = Antwort
                         End Sub)
        Return Function() Titel
    End Function

End Module
