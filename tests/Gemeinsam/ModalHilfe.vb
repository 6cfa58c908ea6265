''' <summary>
''' Hilfen für beide Testprojekte: modale Fenster, die ein Test öffnet, werden hier bedient.
''' </summary>
Module ModalHilfe

    Private Wartende As New List(Of Timer)

    ''' <summary>
    ''' Ruft Aktion mit dem nächsten modalen Fenster (MsgBox oder Dialog) auf, sobald es offen ist,
    ''' damit ein Test nicht hängen bleibt. Fenster, die schon offen sind, zählen nicht, so dass
    ''' auch ein Fenster über einem Dialog bedient wird.
    ''' </summary>
    Public Sub Modal_Bearbeiten(ByVal Aktion As Action(Of Form))
        Dim Zeitgeber As New Timer
        Dim Vorher As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList
        Zeitgeber.Interval = 200
        Wartende.Add(Zeitgeber)
        AddHandler Zeitgeber.Tick, Sub()
                                       For Each Fenster As Form In Application.OpenForms
                                           If Fenster.Modal And Not Vorher.Contains(Fenster) Then
                                               Zeitgeber.Stop()
                                               Aktion(Fenster)
                                               Exit For
                                           End If
                                       Next
                                   End Sub
        Zeitgeber.Start()
    End Sub

    ''' <summary>
    ''' Hält die Zeitgeber an, deren Fenster nie erschien, damit sie keinen späteren Test bedienen.
    ''' </summary>
    Public Sub Modal_Aufraeumen()
        For Each Zeitgeber As Timer In Wartende
            Zeitgeber.Stop()
        Next
        Wartende.Clear()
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
