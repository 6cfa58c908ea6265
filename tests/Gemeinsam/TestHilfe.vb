<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Gemeinsame Vorbereitung der Tests beider Teile: jeder Test bekommt einen eigenen, leeren
''' HomePfad und die deutsche Kultur, in der das Programm Zahlen und Daten schreibt.
''' </summary>
Partial Module TestHilfe

    Public Sub Neuer_HomePfad()
        Modal_Aufraeumen()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        HomePfad = IO.Path.Combine(IO.Path.GetTempPath(), "cotest_" & Guid.NewGuid.ToString("N")) & "\"
        Create_Ordner()
        Read_Optionen()
        Read_FzgListe()
        Read_Waehrungen()
        Establish_Kostenarten()
        Zustand_Zuruecksetzen()
    End Sub

    'Was ein Teil darüber hinaus zwischen zwei Tests zurücksetzt
    Partial Private Sub Zustand_Zuruecksetzen()
    End Sub

    ''' <summary>
    ''' Legt die Dateien Namen mit Inhalt in Ordner an und gibt sie in der Reihenfolge zurück, in der
    ''' Dir(Ordner &amp; Muster) sie liefert; sie hängt vom Dateisystem ab.
    ''' </summary>
    Public Function Dateien_in_Dir_Folge(ByVal Ordner As String, ByVal Muster As String, ByVal Inhalt As String, ByVal ParamArray Namen() As String) As List(Of String)
        Dim Folge As New List(Of String)
        For Each Name As String In Namen
            IO.File.WriteAllText(Ordner & Name, Inhalt)
        Next
        Dim Datei As String = Dir(Ordner & Muster, FileAttribute.Normal)
        While Datei <> ""
            Folge.Add(Datei)
            Datei = Dir()
        End While
        Return Folge
    End Function

    'Ruft einen Handler hinter der Vollversions-Sperre direkt auf
    Public Sub Handler(ByVal Form As Form, ByVal Name As String)
        Form.GetType().GetMethod(Name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Form, {Form, EventArgs.Empty})
    End Sub

End Module
