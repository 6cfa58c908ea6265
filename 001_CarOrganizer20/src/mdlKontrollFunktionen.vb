Module mdlKontrollFunktionen

    ''' <summary>
    ''' Keeps digits and only the first decimal separator of the current culture, removing every
    ''' other character. Empty input is left unchanged. SelIndex drops by one for each removed
    ''' character so the caller can put the caret back.
    ''' </summary>
    Public Sub Kontr_TextBox_Zahl(ByRef Eingabe As String, ByRef SelIndex As Integer)
        'ACHTUNG: Komma schon korrekt

        Dim i As Integer                            'Laufvariable
        Dim Symbol As String                        'ausgewaehltes Symbol
        Dim FlagKomma As Boolean                    'Gibts schon ein Komma ?
        Dim NumFormInfo As Globalization.NumberFormatInfo = Globalization.NumberFormatInfo.CurrentInfo

        If Not Eingabe = "" Then

            'Variablen initalisieren
            i = 0
            FlagKomma = False

            ' i only advances past a character that is kept. After Remove, the next character
            ' moves into index i, so advancing there would skip it.
            Do While i < Eingabe.Length             'Solange Text verarbeiten, bis kompletter Text überprüft wurde...

                Symbol = Eingabe.Substring(i, 1)    'Symbol nach ausgewähltem Index suchen

                Select Case Symbol                  'Case nach Zahl oder Komma unterscheiden

                    Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"       'wenn eine Zahl, dann Symbol in Ordnung ->nur einen Schritt weiter

                        i += 1

                    ' The separator comes from the current culture, so it is "," or "." depending
                    ' on the Windows settings. Any later separator is removed like any other
                    ' character.
                    Case NumFormInfo.NumberDecimalSeparator   'wenn ne Komma, dann schauen, ob schon eins reingeschrieben wurde
                        If FlagKomma = False Then               'wenn noch kein Komma im Text drin ist, dann einen Schritt weiter
                            i += 1
                            FlagKomma = True                    'zeigt an, dass nun ein Komma vorhanden ist
                        Else
                            ' i stays put because the following character now sits at index i.
                            Eingabe = Eingabe.Remove(i, 1)      'sonst Zeichen entfernen
                            SelIndex -= 1                       'Selection Start um einen Schritt zurückgehen
                        End If

                    Case Else           'keine Zahl, nicht -> egal was reingeschrieben wurde -> raus damit

                        Eingabe = Eingabe.Remove(i, 1)  'neuen Text erstellen ohne das entfernte Zeichen (Eingabe ist Byref)
                        SelIndex -= 1                   'Selection Start um einen Schritt zurückgehen

                End Select

            Loop

        End If

    End Sub

    ''' <summary>
    ''' Cuts the text to 4 characters before filtering. For example, "20a45" becomes "20a4" and then
    ''' "204", so removed characters are not refilled from the rest.
    ''' </summary>
    Public Sub Kontr_TextBox_Jahr(ByRef Eingabe As String, ByRef SelIndex As Integer)
        'macht aus jedem Text einen Int32-kompatiblen Text

        Dim i As Integer                            'Laufvariable
        Dim Symbol As String                        'ausgewaehltes Symbol

        If Not Eingabe = "" Then

            'Wenn die Zahl größer als 4 Stellen ist -> Inc auf 4 setzen
            If Eingabe.Length > 4 Then Eingabe = Microsoft.VisualBasic.Left(Eingabe, 4)

            'Variablen initalisieren
            i = 0

            Do While i < Eingabe.Length             'Solange Text verarbeiten, bis kompletter Text überprüft wurde...

                Symbol = Eingabe.Substring(i, 1)    'Symbol nach ausgewähltem Index suchen

                Select Case Symbol                  'Case nach Zahl oder Komma unterscheiden

                    Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"       'wenn Zahl dann nur einen Schritt weiter
                        i += 1

                    Case Else           'keine Zahl, nicht -> egal was reingeschrieben wurde -> raus damit
                        Eingabe = Eingabe.Remove(i, 1)  'neuen Text erstellen ohne das entfernte Zeichen (Eingabe ist Byref)
                        SelIndex -= 1                   'Selection Start um einen Schritt zurückgehen

                End Select

            Loop

        End If

    End Sub

    ''' <summary>
    ''' Seven characters at most are kept, and 9999999 is well inside Int32. Cutting happens before
    ''' filtering, so the result can be shorter than 7 digits.
    ''' </summary>
    Public Sub Kontr_TextBox_Integer(ByRef Eingabe As String, ByRef SelIndex As Integer)
        'Wandelt den Textinhalt in eine integer-kompatiblen Typ um

        Dim i As Integer                            'Laufvariable
        Dim Symbol As String                        'ausgewaehltes Symbol

        If Not Eingabe = "" Then

            'Wenn die Zahl größer als 7 Stellen ist -> Inc auf 7 setzen
            If Eingabe.Length > 7 Then Eingabe = Microsoft.VisualBasic.Left(Eingabe, 7)

            'Variablen initalisieren
            i = 0

            Do While i < Eingabe.Length             'Solange Text verarbeiten, bis kompletter Text überprüft wurde...

                Symbol = Eingabe.Substring(i, 1)    'Symbol nach ausgewähltem Index suchen

                Select Case Symbol                  'Case nach Zahl oder Komma unterscheiden

                    Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"       'wenn Zahl dann nur einen Schritt weiter
                        i += 1

                    Case Else           'keine Zahl, nicht -> egal was reingeschrieben wurde -> raus damit
                        Eingabe = Eingabe.Remove(i, 1)  'neuen Text erstellen ohne das entfernte Zeichen (Eingabe ist Byref)
                        SelIndex -= 1                   'Selection Start um einen Schritt zurückgehen

                End Select
            Loop

        End If

    End Sub

    ''' <summary>
    ''' Keeps digits and only the first colon. Empty input becomes "00:00".
    ''' </summary>
    Public Sub Kontr_TextBox_UhrZeit(ByRef Eingabe As String, ByRef SelIndex As Integer)
        'lässt nur Ziffern und einen einzigen Doppelpunkt zu

        Dim i As Integer                            'Laufvariable
        Dim Symbol As String                        'ausgewaehltes Symbol
        Dim FlagDoppelpunkt As Boolean              'Gibts schon ein Doppelpunkt ?

        If Not Eingabe = "" Then

            'Variablen initalisieren
            i = 0
            FlagDoppelpunkt = False

            Do While i < Eingabe.Length             'Solange Text verarbeiten, bis kompletter Text überprüft wurde...

                Symbol = Eingabe.Substring(i, 1)    'Symbol nach ausgewähltem Index suchen

                Select Case Symbol                  'Case nach Zahl oder Doppelpunkt unterscheiden

                    Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"       'wenn eine Zahl, dann Symbol in Ordnung ->nur einen Schritt weiter

                        i += 1

                    Case ":"   'wenn ein Doppelpunkt, dann schauen, ob schon eins reingeschrieben wurde
                        If FlagDoppelpunkt = False Then               'wenn noch kein Doppelpunkt im Text drin ist, dann einen Schritt weiter
                            i += 1
                            FlagDoppelpunkt = True                    'zeigt an, dass nun ein Doppelpunkt vorhanden ist
                        Else
                            Eingabe = Eingabe.Remove(i, 1)      'sonst Zeichen entfernen
                            SelIndex -= 1                       'Selection Start um einen Schritt zurückgehen
                        End If

                    Case Else           'keine Zahl, nicht -> egal was reingeschrieben wurde -> raus damit

                        Eingabe = Eingabe.Remove(i, 1)  'neuen Text erstellen ohne das entfernte Zeichen (Eingabe ist Byref)
                        SelIndex -= 1                   'Selection Start um einen Schritt zurückgehen

                End Select

            Loop

        Else

            Eingabe = "00:00"

        End If

    End Sub

    ''' <summary>
    ''' Expects text already filtered by Kontr_TextBox_UhrZeit. CInt throws on anything that is not
    ''' digits. Examples: "7:5" gives "07:05", "123:456" gives "12:45", "9" gives "09:00", ":" gives
    ''' "00:00", "25:70" gives "00:00". Empty text stays empty.
    ''' </summary>
    Public Sub Format_TextBox_Uhrzeit(ByRef Text As String)
        'formatiert den Text der Textbox -> wird bei Validating benötigt um den letzten Formatfehler auszubügeln

        Dim Stunden As String
        Dim Minuten As String
        Dim Index As Integer

        ' InStr is 1-based and returns 0 when there is no colon.
        Index = InStr(Text, ":")

        If Not Text = "" Then       'Text nur anrühren, wenn er nicht leer ist

            If Index > 0 Then       'Wenn ein Doppelpunkt da ist, dann den auswerten ansonsten beide Zahlen auf "00" setzen

                If Index > 1 Then   'Wenn vor dem Doppelpunkt was steht, das auch auswerten, ansonsten auf "00" setzen

                    'Stunden ermitteln
                    Stunden = Microsoft.VisualBasic.Mid(Text, 1, (Index - 1))
                    ' A single digit is the hour, so "7" means 07. Two digits are kept as they
                    ' are.
                    If Len(Stunden) = 1 Then    'wenn nur eine Ziffer vor dem Doppelpunkt steht -> führende Null anhängen
                        Stunden = "0" & Stunden
                    ElseIf Len(Stunden) > 2 Then    'wenn mehr als zwei Ziffern vor dem Doppelpunkt stehen, nur die ersten beiden verwenden
                        Stunden = Mid(Stunden, 1, 2)
                    End If
                Else
                    Stunden = "00"
                End If

                'Rest ermitteln
                If Not Len(Text) <= Index Then    'wenn hinter dem Doppelpunkt was steht, den Rest auswerten

                    'Minuten ermitteln
                    Minuten = Microsoft.VisualBasic.Mid(Text, Index + 1, Len(Text) - Index)
                    ' A single minute digit is padded in front, so "5" means 05 and not 50.
                    If Len(Minuten) = 1 Then    'wenn nur eine Ziffer hinter dem Doppelpunkt steht -> führende Null anhängen
                        Minuten = "0" & Minuten
                    ElseIf Len(Minuten) > 2 Then    'wenn mehr als zwei Ziffern hinter dem Doppelpunkt stehen, nur die ersten beiden verwenden
                        Minuten = Mid(Minuten, 1, 2)
                    End If

                Else

                    Minuten = "00"

                End If

            Else    'Es gibt keinen Doppelpunkt in Text

                'Stunden ermitteln
                If Len(Text) >= 2 Then
                    Stunden = Microsoft.VisualBasic.Mid(Text, 1, 2)
                Else
                    ' Text is not empty here and shorter than 2, so it holds exactly one
                    ' character.
                    Stunden = "0" & Text
                End If

                'Minuten immer auf Null setzen
                Minuten = "00"

            End If

            'Überprüfen, ob wir als Stunden und Minuten nicht größer als 23...59 sind
            If CInt(Stunden) > 23 Then Stunden = "00"
            ' Out-of-range parts are reset to zero each on their own. So "24:30" becomes "00:30".
            If CInt(Minuten) > 59 Then Minuten = "00"

            Text = Stunden & ":" & Minuten

        End If

    End Sub

End Module
