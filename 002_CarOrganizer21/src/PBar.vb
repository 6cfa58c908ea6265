''' <summary>
''' Kleines Fortschrittsfenster, das Konvertiere_Fahrtenbuch10 über die Standardinstanz zeigt; wer
''' Read_Fahrtenbuch aufruft, schließt es danach.
''' </summary>
Public Class PBar

    Public Property Lbl() As String
        Get
            Return lblText.Text
        End Get
        Set(ByVal value As String)
            lblText.Text = value
        End Set
    End Property

    Public Property Value() As Integer
        Get
            Return prgFortschritt.Value
        End Get
        Set(ByVal value As Integer)
            prgFortschritt.Value = value
        End Set
    End Property

End Class
