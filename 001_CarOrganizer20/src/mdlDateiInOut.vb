''' <summary>
''' Holds the program's shared state in module-level fields and moves it between those fields and
''' text or binary files under the Documents\CarOrganizer folder. Each Read_ routine fills a global
''' (settings, chart colours, currencies, vehicles, remarks, hint flags, driver log, costs) and
''' falls back to defaults or an empty value when its file is missing. The matching Write_ routine
''' recreates the whole file from that global with FileMode.Create, so its line order must match the
''' reader's exactly. Create_Ordner has to run before any writer, because the writers fail when a
''' folder is missing. Read_Optionen has to run before the driver-log and cost routines, because
''' Optionen.DefFzgID chooses which vehicle's files they open, and -1 makes them skip reading.
''' </summary>
Module mdlDateiInOut
    ''' <summary>
    ''' Current settings, filled by Read_Optionen and saved by Write_Optionen. DefFzgID picks the
    ''' vehicle whose cost and driver-log files are used; -1 means there is no vehicle.
    ''' </summary>
    Public Optionen As StdEinst
    ''' <summary>
    ''' Currency list. Read_Waehrungen puts a fixed EUR entry with factor 1 at index 0, and
    ''' Write_Waehrungen stores only indexes 1 and up, so index 0 never comes from the file.
    ''' </summary>
    Public Waehrung() As Waehr
    ''' <summary>
    ''' Vehicle list, or Nothing when Read_FzgListe finds no file. Each entry's ID, not its array
    ''' index, is the number that prefixes that vehicle's cost and driver-log file names.
    ''' </summary>
    Public Fahrzeuge() As Fzg
    ''' <summary>
    ''' IDs whose files Del_AlteDaten deletes; while this is Nothing, Del_AlteDaten does nothing.
    ''' </summary>
    Public LoeschenFzgID() As Integer
    ''' <summary>
    ''' Three remark lists, loaded by Read_Bemerkungen and saved by Write_Bemerkungen.
    ''' </summary>
    Public Bemerkungen As Bemerk                'lediglich für Combobox
    Public BemerkungenLoeschen As Boolean = False
    Public TempOptionen As StdEinst             'in TempOptionen
    Public TempWaehrungen() As Waehr            'sind Daten, die vorübergehend hier gespeichert sind, bis man sie 
    Public TempFahrzeuge() As Fzg               'bestätigt (Ok, übernehmen) oder verwirft (Cancel).
    Public TempLoeschenFzgID() As Integer
    Public TempBemerkungenLoeschen As Boolean = False
    ''' <summary>
    ''' Two flags read by Read_HinwZeitGest, which always sizes the array to indexes 0 and 1, and
    ''' saved by Write_HinwZeitGest.
    ''' </summary>
    Public HinwZeitGest() As Boolean
    Public StartDatumGraf(2) As Integer
    Public EndDatumGraf(2) As Integer
    ''' <summary>
    ''' Write_Fahrtenbuch writes the driver log only while this is True. Read_Fahrtenbuch clears it
    ''' after a normal read and sets it after converting old files, so any code that edits
    ''' TabelleFahrtenbuchGesamt has to set it for the change to be saved.
    ''' </summary>
    Public AenderungFahrtenbuch As Boolean = False
    Public ZeigeAlleDaten As Boolean = False

    Public KostenUebersicht As Uebers
    Public KraftstVerbrauch As Vebrauch()
    ''' <summary>
    ''' Months whose costs have changed. Write_KostenGesamt rewrites exactly one month file per
    ''' entry and leaves every other month file as it is.
    ''' </summary>
    Public KostenVeraenderung As KostVeraend()

    Public TabelleKostenAnzeige As DataTable = New DataTable("KostenAnzeige")       'wenn der Anwender mit dem DateTimeSchieber 
    Public ViewTabelleKostenAnzeige As New DataView(TabelleKostenAnzeige)           'umstellt, wird diese Tabelle geleert
    Public TabelleFahrtenbuchGesamt As DataTable = New DataTable("Fahrtenbuch")     'und aus den entsprechenden Dateien gefüllt.
    ''' <summary>
    ''' Each DataView here is bound to the table instance that exists at module start.
    ''' Read_Fahrtenbuch and Konvertiere_AltesFahrtenbuch assign a new DataTable to
    ''' TabelleFahrtenbuchGesamt, and this view does not follow that new instance.
    ''' </summary>
    Public ViewTabelleFahrtenbuchGesamt As New DataView(TabelleFahrtenbuchGesamt)   'Nur so läßt sich verhindern, daß man ständig die
    Public TabelleFahrtenbuchAnzeige As DataTable = New DataTable("FahrtenbuchAnzeige") 'sehr tiefe Abhängigkeit von DateTimeSchieber
    Public ViewTabelleFahrtenbuchAnzeige As New DataView(TabelleFahrtenbuchAnzeige)     'und Tabellen hat (war eigentlich nie vorhanden).
    ''' <summary>
    ''' Source for Write_KostenGesamt, which needs the rows sorted by date, column 1 convertible
    ''' with CDate, and the six columns in the order the cost readers produce.
    ''' </summary>
    Public TabelleKostenGesamt As DataTable = New DataTable("KostenGesamt")
    ''' <summary>
    ''' Filled by Establish_Kostenarten; the same index names the same cost type in both language
    ''' arrays.
    ''' </summary>
    Public Kostenarten_De() As String
    Public Kostenarten_Eng() As String

    Public Datum As Date
    Public BenDefStartDatum As Date
    Public BenDefEndDatum As Date
    Public MsgTitle As String = "CarOrganizer 2.0"

    ''' <summary>
    ''' Ends with a backslash, so folder names such as "Costs\" are appended directly. Paths that
    ''' add "\Preferences" therefore contain a doubled separator.
    ''' </summary>
    Public HomePfad As String = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & "\CarOrganizer\"
    Public BenutzerZeitr As String = ""
    Public MinMonatFuerDurchSchnitt As Integer = 3
    Public PreisVollversion As Single = 3.95

    Public FormHaupt As frmHaupt
    Public FormFahrtenbuch As frmFahrtenbuch
    Public FormOptionen As frmOptionen
    Public FormAuswertung As frmAuswertung


    ''' <summary>
    ''' Stored in Optionen.km one field per line, with StdWaehrung spread over three lines (name,
    ''' factor, date). VerbrauchKmStand is neither read nor written by the routines in this module.
    ''' </summary>
    Public Structure StdEinst
        Dim StdWaehrung As Waehr
        Dim DefFzgID As Integer
        Dim Sprache As String
        Dim BemSpeichern As Boolean
        Dim HinwAnz As Boolean
        Dim HinwFahrtBuchAnz As Boolean
        Dim VerbrauchKmStand As Boolean
        Dim EinheitVerbrauch As String
        Dim Vollversion As Boolean
    End Structure

    ''' <summary>
    ''' Each array stays Nothing until its first entry is added. Read_Bemerkungen and
    ''' Write_Bemerkungen handle them in declaration order, and each block in the file ends with a
    ''' "#" line.
    ''' </summary>
    Public Structure Bemerk
        Dim Service() As String
        Dim FixeKosten() As String
        Dim Sonstiges() As String
    End Structure

    Public Structure Uebers
        Dim SummeTanken As Single
        Dim SummeService As Single
        Dim SummeFixKosten As Single
        Dim SummeSonstiges As Single
    End Structure

    Public Structure Vebrauch
        Dim Datum As Date
        Dim KmStand As Integer
        Dim Liter As Single
        Dim Kosten As Single
    End Structure

    Public Structure JahresVebrauch
        Dim Datum() As Date
        Dim KmStand() As Integer
        Dim Liter() As Single
        Dim Kosten() As Single
    End Structure

    ''' <summary>
    ''' Both members are Object. Write_KostenGesamt concatenates them into a file name and also
    ''' compares them with the Year and Month of dates, which depends on late-bound conversion to
    ''' numbers.
    ''' </summary>
    Public Structure KostVeraend
        Dim Jahr As Object
        Dim Monat As Object
    End Structure

    ''' <summary>
    ''' Makes sure the root folder and its Costs, DriverLog and Preferences subfolders exist; an
    ''' existing root only gets the missing subfolders added.
    ''' </summary>
    Public Sub Create_Ordner()
        ' CreateDirectory creates missing parent folders and does nothing for a folder that
        ' already exists. Either branch therefore ends with the root and its three subfolders in
        ' place.
        If Not (IO.Directory.Exists(HomePfad)) Then
            System.IO.Directory.CreateDirectory(HomePfad)
            System.IO.Directory.CreateDirectory(HomePfad & "Costs")
            System.IO.Directory.CreateDirectory(HomePfad & "DriverLog")
            System.IO.Directory.CreateDirectory(HomePfad & "Preferences")
        Else
            If Not (IO.Directory.Exists(HomePfad & "Costs")) Then System.IO.Directory.CreateDirectory(HomePfad & "Costs")
            If Not (IO.Directory.Exists(HomePfad & "DriverLog")) Then System.IO.Directory.CreateDirectory(HomePfad & "DriverLog")
            If Not (IO.Directory.Exists(HomePfad & "Preferences")) Then System.IO.Directory.CreateDirectory(HomePfad & "Preferences")
        End If
    End Sub

    ''' <summary>
    ''' Reads the ten lines that Write_Optionen writes, in the same order, and converts each line
    ''' implicitly to the type of its field. Any exception, whether from a missing file or from a
    ''' line that does not convert, jumps to the catch, which overwrites every field with defaults.
    ''' Values read before the failure are not kept.
    ''' </summary>
    Public Sub Read_Optionen()
        Dim Datei As String
        Dim Reader As IO.StreamReader = Nothing
        Datei = HomePfad & "\Preferences\Optionen.km"
        Try
            Dim Stream As New IO.FileStream(Datei, IO.FileMode.Open, IO.FileAccess.Read)
            Reader = New IO.StreamReader(Stream)
            ' Faktor and Datum are written with CStr and read back here by implicit conversion,
            ' and both use the current culture, so the file reads back correctly under the culture
            ' it was written in.
            Optionen.StdWaehrung.Name = Reader.ReadLine
            Optionen.StdWaehrung.Faktor = Reader.ReadLine
            Optionen.StdWaehrung.Datum = Reader.ReadLine
            Optionen.DefFzgID = Reader.ReadLine
            Optionen.Sprache = Reader.ReadLine
            Optionen.BemSpeichern = Reader.ReadLine
            Optionen.HinwAnz = Reader.ReadLine
            Optionen.HinwFahrtBuchAnz = Reader.ReadLine
            Optionen.Vollversion = Reader.ReadLine
            Optionen.EinheitVerbrauch = Reader.ReadLine
            ' At the end of the file ReadLine returns Nothing, which VB treats as equal to "". A
            ' file that stops before the unit line therefore gets Vollversion False and the
            ' l/100km unit.
            If Optionen.EinheitVerbrauch = "" Then
                Optionen.Vollversion = False
                Optionen.EinheitVerbrauch = "l/100km"
            End If

            Reader.Close()
        Catch ex As Exception
            If Not Reader Is Nothing Then Reader.Close() 'sonst bleibt die Datei für Write_Optionen gesperrt
            ' Defaults: EUR with factor 1 dated today, and DefFzgID -1. With -1 the driver-log and
            ' cost readers leave their tables empty until a vehicle is chosen.
            Optionen.StdWaehrung.Name = "EUR"
            Optionen.StdWaehrung.Faktor = 1
            Optionen.StdWaehrung.Datum = Today.Date
            Optionen.DefFzgID = -1
            Optionen.Sprache = "Deutsch"
            Optionen.BemSpeichern = True
            Optionen.HinwAnz = True
            Optionen.HinwFahrtBuchAnz = True
            Optionen.Vollversion = False
            Optionen.EinheitVerbrauch = "l/100km"
        End Try
    End Sub

    ''' <summary>
    ''' Recreates Optionen.km with one line per field, in the order Read_Optionen expects.
    ''' Vollversion comes before EinheitVerbrauch because the reader looks for an empty last line to
    ''' spot a shorter file. Throws if the Preferences folder does not exist.
    ''' </summary>
    Public Sub Write_Optionen()
        Dim Datei As String
        Datei = HomePfad & "\Preferences\Optionen.km"
        Dim Stream As New IO.FileStream(Datei, IO.FileMode.Create, IO.FileAccess.Write)
        Dim Writer As New IO.StreamWriter(Stream)
        Writer.WriteLine(Optionen.StdWaehrung.Name)
        Writer.WriteLine(CStr(Optionen.StdWaehrung.Faktor))
        Writer.WriteLine(CStr(Optionen.StdWaehrung.Datum))
        Writer.WriteLine(CStr(Optionen.DefFzgID))
        Writer.WriteLine(Optionen.Sprache)
        Writer.WriteLine(CStr(Optionen.BemSpeichern))
        Writer.WriteLine(CStr(Optionen.HinwAnz))
        Writer.WriteLine(CStr(Optionen.HinwFahrtBuchAnz))
        Writer.WriteLine(CStr(Optionen.Vollversion))
        Writer.WriteLine(Optionen.EinheitVerbrauch)
        Writer.Close()
    End Sub


    '============================================================================================
    Public Structure GrafikEinst
        'Die Konstruktion wurde gewählt, um die Anzahl der Dateien gering zu halten
        Dim Farbe_Hintergrund_Kraftst As Color
        Dim Farbe_Saeule_KraftstVerbr As Color
        Dim Farbe_Linie_Mittelwert As Color
        Dim Farbe_Linie_KraftstKosten As Color
        Dim Check_WerteAnzeigen_Kraftst As Boolean

        Dim Farbe_Hintergrund_Gesamt As Color
        Dim Farbe_Saeule_Tanken As Color
        Dim Farbe_Saeule_Service As Color
        Dim Farbe_Saeule_FixeKosten As Color
        Dim Farbe_Saeule_Sonstiges As Color
        Dim Check_WerteAnzeigen_Gesamt As Boolean
        Dim Saeulendiagramm As Boolean

        Dim Farbe_Hintergrund_Vergleich As Color
        Dim Farbe_VerglFzg_1 As Color
        Dim Farbe_VerglFzg_2 As Color
        Dim Farbe_VerglFzg_3 As Color
        Dim Farbe_VerglFzg_4 As Color
        Dim Check_Vergl_WerteAnz As Boolean
        Dim Check_Vergl_GesamtkostAuft As Boolean
    End Structure
    ''' <summary>
    ''' Filled by Read_GrafikOptionen and saved by Write_GrafikOptionen as 19 lines: five for the
    ''' fuel chart, seven for the total-cost chart and seven for the comparison chart, in
    ''' declaration order.
    ''' </summary>
    Public GrafikOptionen As GrafikEinst

    ''' <summary>
    ''' Colours are stored as HTML colour strings and parsed with ColorTranslator.FromHtml; TrimEnd
    ''' removes trailing blanks first. A missing file, a line that does not parse, or a file that
    ''' ends early all reach the catch, because ReadLine returns Nothing at the end and calling
    ''' TrimEnd on Nothing throws. The catch then resets all 19 fields.
    ''' </summary>
    Public Sub Read_GrafikOptionen()
        Dim Datei As String
        Dim Reader As IO.StreamReader = Nothing
        Datei = HomePfad & "\Preferences\GrafikOptionen.km"
        Try
            Dim Stream As New IO.FileStream(Datei, IO.FileMode.Open, IO.FileAccess.Read)
            Reader = New IO.StreamReader(Stream)
            GrafikOptionen.Farbe_Hintergrund_Kraftst = ColorTranslator.FromHtml(Reader.ReadLine.TrimEnd)
            GrafikOptionen.Farbe_Saeule_KraftstVerbr = ColorTranslator.FromHtml(Reader.ReadLine.TrimEnd)
            GrafikOptionen.Farbe_Linie_Mittelwert = ColorTranslator.FromHtml(Reader.ReadLine.TrimEnd)
            GrafikOptionen.Farbe_Linie_KraftstKosten = ColorTranslator.FromHtml(Reader.ReadLine.TrimEnd)
            GrafikOptionen.Check_WerteAnzeigen_Kraftst = CBool(Reader.ReadLine.TrimEnd)
            GrafikOptionen.Farbe_Hintergrund_Gesamt = ColorTranslator.FromHtml(Reader.ReadLine.TrimEnd)
            GrafikOptionen.Farbe_Saeule_Tanken = ColorTranslator.FromHtml(Reader.ReadLine.TrimEnd)
            GrafikOptionen.Farbe_Saeule_Service = ColorTranslator.FromHtml(Reader.ReadLine.TrimEnd)
            GrafikOptionen.Farbe_Saeule_FixeKosten = ColorTranslator.FromHtml(Reader.ReadLine.TrimEnd)
            GrafikOptionen.Farbe_Saeule_Sonstiges = ColorTranslator.FromHtml(Reader.ReadLine.TrimEnd)
            GrafikOptionen.Check_WerteAnzeigen_Gesamt = CBool(Reader.ReadLine.TrimEnd)
            GrafikOptionen.Saeulendiagramm = CBool(Reader.ReadLine.TrimEnd)
            GrafikOptionen.Farbe_Hintergrund_Vergleich = ColorTranslator.FromHtml(Reader.ReadLine.TrimEnd)
            GrafikOptionen.Farbe_VerglFzg_1 = ColorTranslator.FromHtml(Reader.ReadLine.TrimEnd)
            GrafikOptionen.Farbe_VerglFzg_2 = ColorTranslator.FromHtml(Reader.ReadLine.TrimEnd)
            GrafikOptionen.Farbe_VerglFzg_3 = ColorTranslator.FromHtml(Reader.ReadLine.TrimEnd)
            GrafikOptionen.Farbe_VerglFzg_4 = ColorTranslator.FromHtml(Reader.ReadLine.TrimEnd)
            GrafikOptionen.Check_Vergl_WerteAnz = CBool(Reader.ReadLine.TrimEnd)
            GrafikOptionen.Check_Vergl_GesamtkostAuft = CBool(Reader.ReadLine.TrimEnd)

            Reader.Close()
        Catch ex As Exception
            If Not Reader Is Nothing Then Reader.Close() 'sonst bleibt die Datei für Write_GrafikOptionen gesperrt
            ' Defaults apply to every field, so a single bad line discards all stored colours.
            GrafikOptionen.Farbe_Hintergrund_Kraftst = Color.White
            GrafikOptionen.Farbe_Saeule_KraftstVerbr = Color.Gray
            GrafikOptionen.Farbe_Linie_Mittelwert = Color.Red
            GrafikOptionen.Farbe_Linie_KraftstKosten = Color.Black
            GrafikOptionen.Check_WerteAnzeigen_Kraftst = True
            GrafikOptionen.Farbe_Hintergrund_Gesamt = Color.White
            GrafikOptionen.Farbe_Saeule_Tanken = Color.Gray
            GrafikOptionen.Farbe_Saeule_Service = Color.Green
            GrafikOptionen.Farbe_Saeule_FixeKosten = Color.Blue
            GrafikOptionen.Farbe_Saeule_Sonstiges = Color.Yellow
            GrafikOptionen.Check_WerteAnzeigen_Gesamt = True
            GrafikOptionen.Saeulendiagramm = False
            GrafikOptionen.Farbe_Hintergrund_Vergleich = Color.White
            GrafikOptionen.Farbe_VerglFzg_1 = Color.Red
            GrafikOptionen.Farbe_VerglFzg_2 = Color.Green
            GrafikOptionen.Farbe_VerglFzg_3 = Color.Blue
            GrafikOptionen.Farbe_VerglFzg_4 = Color.Yellow
            GrafikOptionen.Check_Vergl_WerteAnz = True
            GrafikOptionen.Check_Vergl_GesamtkostAuft = True
        End Try
    End Sub

    ''' <summary>
    ''' ToHtml writes known colours by name and others as #RRGGBB, and FromHtml reads both forms
    ''' back. The order of the lines must stay identical to Read_GrafikOptionen.
    ''' </summary>
    Public Sub Write_GrafikOptionen()
        Dim Datei As String
        Datei = HomePfad & "\Preferences\GrafikOptionen.km"
        Dim Stream As New IO.FileStream(Datei, IO.FileMode.Create, IO.FileAccess.Write)
        Dim Writer As New IO.StreamWriter(Stream)
        Writer.WriteLine(ColorTranslator.ToHtml(GrafikOptionen.Farbe_Hintergrund_Kraftst))
        Writer.WriteLine(ColorTranslator.ToHtml(GrafikOptionen.Farbe_Saeule_KraftstVerbr))
        Writer.WriteLine(ColorTranslator.ToHtml(GrafikOptionen.Farbe_Linie_Mittelwert))
        Writer.WriteLine(ColorTranslator.ToHtml(GrafikOptionen.Farbe_Linie_KraftstKosten))
        Writer.WriteLine(CStr(GrafikOptionen.Check_WerteAnzeigen_Kraftst))
        Writer.WriteLine(ColorTranslator.ToHtml(GrafikOptionen.Farbe_Hintergrund_Gesamt))
        Writer.WriteLine(ColorTranslator.ToHtml(GrafikOptionen.Farbe_Saeule_Tanken))
        Writer.WriteLine(ColorTranslator.ToHtml(GrafikOptionen.Farbe_Saeule_Service))
        Writer.WriteLine(ColorTranslator.ToHtml(GrafikOptionen.Farbe_Saeule_FixeKosten))
        Writer.WriteLine(ColorTranslator.ToHtml(GrafikOptionen.Farbe_Saeule_Sonstiges))
        Writer.WriteLine(CStr(GrafikOptionen.Check_WerteAnzeigen_Gesamt))
        Writer.WriteLine(CStr(GrafikOptionen.Saeulendiagramm))
        Writer.WriteLine(ColorTranslator.ToHtml(GrafikOptionen.Farbe_Hintergrund_Vergleich))
        Writer.WriteLine(ColorTranslator.ToHtml(GrafikOptionen.Farbe_VerglFzg_1))
        Writer.WriteLine(ColorTranslator.ToHtml(GrafikOptionen.Farbe_VerglFzg_2))
        Writer.WriteLine(ColorTranslator.ToHtml(GrafikOptionen.Farbe_VerglFzg_3))
        Writer.WriteLine(ColorTranslator.ToHtml(GrafikOptionen.Farbe_VerglFzg_4))
        Writer.WriteLine(CStr(GrafikOptionen.Check_Vergl_WerteAnz))
        Writer.WriteLine(CStr(GrafikOptionen.Check_Vergl_GesamtkostAuft))
        Writer.Close()
    End Sub
    '============================================================================================

    Public Structure Waehr
        Dim Name As String
        Dim Faktor As Single
        Dim Datum As Date
    End Structure

    ''' <summary>
    ''' Rebuilds Waehrung: EUR comes first, then one entry per stored record, each made of three
    ''' length-prefixed strings (name, factor, date) converted implicitly. OpenOrCreate turns a
    ''' missing file into an empty one, which leaves the list as EUR alone; two stored records give
    ''' indexes 0 to 2.
    ''' </summary>
    Public Sub Read_Waehrungen()
        Dim Datei As String
        Datei = HomePfad & "\Preferences\Waehrungen.km"
        Dim Stream As New IO.FileStream(Datei, IO.FileMode.OpenOrCreate, IO.FileAccess.Read)
        Dim Reader As New IO.BinaryReader(Stream)
        Dim i As Integer

        ReDim Waehrung(0)
        Waehrung(0).Name = "EUR"
        Waehrung(0).Faktor = 1
        Waehrung(0).Datum = Today
        Try
            i = 1
            ' PeekChar returns -1 once no data is left, which ends the loop after the last
            ' complete record.
            While Reader.PeekChar <> -1
                ' The array grows before the three fields are read, so a record cut off in the
                ' middle still leaves its slot in the array.
                ReDim Preserve Waehrung(i)
                Waehrung(i).Name = Reader.ReadString
                Waehrung(i).Faktor = Reader.ReadString
                Waehrung(i).Datum = Reader.ReadString
                i += 1
            End While
        Catch EndOfStream As IO.EndOfStreamException
            ' Leaving the Try with GoTo still runs the Finally block, so the reader is closed on
            ' this path as well.
            GoTo Skip
        Finally
            Reader.Close()
        End Try
Skip:
    End Sub

    ''' <summary>
    ''' Writes only indexes 1 and up, because Read_Waehrungen rebuilds the EUR entry at index 0
    ''' itself. BinaryWriter.Write(String) adds the length prefix that ReadString expects. The date
    ''' is cut to its day before it is turned into text.
    ''' </summary>
    Public Sub Write_Waehrungen()
        Dim Datei As String
        Datei = HomePfad & "\Preferences\Waehrungen.km"
        Dim Stream As New IO.FileStream(Datei, IO.FileMode.Create, IO.FileAccess.Write)
        Dim Writer As New IO.BinaryWriter(Stream)
        Dim i As Integer

        ' When only the EUR entry exists, FileMode.Create has already emptied the file, and an
        ' empty file reads back as EUR alone.
        If UBound(Waehrung) > 0 Then
            For i = 1 To UBound(Waehrung)
                Writer.Write(Waehrung(i).Name)
                Writer.Write(CStr(Waehrung(i).Faktor))
                Writer.Write(CStr(Waehrung(i).Datum.Date))
            Next
        End If
        Writer.Close()
    End Sub

    ''' <summary>
    ''' ID is the number in front of the vehicle's file names and the value held in
    ''' Optionen.DefFzgID and LoeschenFzgID.
    ''' </summary>
    Public Structure Fzg
        Dim Name As String
        Dim KmStand As Integer
        Dim Kraftstoff As String
        Dim Baujahr As Integer
        Dim ID As Integer
    End Structure

    ''' <summary>
    ''' Reads five-line records until a line equal to "#". The file order is name, fuel, odometer,
    ''' build year, ID, which differs from the field order of Fzg. ReDim Preserve grows the array by
    ''' one slot per record.
    ''' </summary>
    Public Sub Read_FzgListe()
        Dim i As Integer
        Dim Datei As String
        Datei = HomePfad & "\Preferences\Fahrzeuge.km"
        Try
            Dim Stream As New IO.FileStream(Datei, IO.FileMode.Open, IO.FileAccess.Read)
            Dim Reader As New IO.StreamReader(Stream)
            Dim Name As String
            i = 0
            Do
                Name = Reader.ReadLine
                If Name = "#" Then Exit Do
                ReDim Preserve Fahrzeuge(i)
                Fahrzeuge(i).Name = Name
                Fahrzeuge(i).Kraftstoff = Reader.ReadLine
                Fahrzeuge(i).KmStand = Reader.ReadLine
                Fahrzeuge(i).Baujahr = Reader.ReadLine
                Fahrzeuge(i).ID = Reader.ReadLine
                i += 1
            Loop
            Reader.Close()
        Catch ex As IO.FileNotFoundException
            Fahrzeuge = Nothing
            Optionen.DefFzgID = -1                  'Keine Dateien, also kein Fahrzeug angelegt.
        End Try
    End Sub

    ''' <summary>
    ''' Writes records in the order Read_FzgListe expects and always ends with "#". An empty list
    ''' therefore produces a file holding only that marker, which reads back as no entries.
    ''' </summary>
    Public Sub Write_FzgListe()
        Dim i As Integer
        Dim Datei As String
        Datei = HomePfad & "\Preferences\Fahrzeuge.km"
        Dim Stream As New IO.FileStream(Datei, IO.FileMode.Create, IO.FileAccess.Write)
        Dim Writer As New IO.StreamWriter(Stream)

        If Not (IsNothing(Fahrzeuge)) Then
            For i = 0 To UBound(Fahrzeuge)
                Writer.WriteLine(Fahrzeuge(i).Name)
                Writer.WriteLine(Fahrzeuge(i).Kraftstoff)
                Writer.WriteLine(CStr(Fahrzeuge(i).KmStand))
                Writer.WriteLine(CStr(Fahrzeuge(i).Baujahr))
                Writer.WriteLine(CStr(Fahrzeuge(i).ID))
            Next
        End If
        Writer.WriteLine("#")
        Writer.Close()

    End Sub

    ''' <summary>
    ''' Loads one cost file given by Pfad into a new six-column table with string columns, and
    ''' reports through DateiVorhanden whether the file exists and holds records. DateiVorhanden is
    ''' assigned only when DefFzgID is above -1; otherwise the caller's value stays unchanged.
    ''' </summary>
    Public Sub Read_TempKosten(ByRef TempTabelle As DataTable, ByVal Pfad As String, ByRef DateiVorhanden As Boolean)
        TempTabelle = New DataTable("Kosten")
        TempTabelle.Columns.Add("Kostenart")
        TempTabelle.Columns.Add("Datum")
        TempTabelle.Columns.Add("Bemerkungen_1")
        TempTabelle.Columns.Add("Bemerkungen_2")
        TempTabelle.Columns.Add("Betrag")
        TempTabelle.Columns.Add("Waehrung")

        If Optionen.DefFzgID > -1 Then
            Try
                Dim Stream As New IO.FileStream(Pfad, IO.FileMode.Open, IO.FileAccess.Read)
                Dim Reader As New IO.StreamReader(Stream)
                Dim KostAktuell As DataRow
                Dim Eingabe As String
                DateiVorhanden = True
                Do
                    ' A record is a "$" line, then type, date, one or more lines of the first
                    ' remark ending with "#", then the second remark, the amount and the currency.
                    ' For example, the lines Oil, Filter, # give Bemerkungen_1 = "Oil; Filter".
                    If Reader.ReadLine = "$" Then
                        KostAktuell = TempTabelle.NewRow
                        KostAktuell(0) = Reader.ReadLine
                        KostAktuell(1) = CDate(Reader.ReadLine)
                        KostAktuell(2) = Reader.ReadLine
                        Eingabe = Reader.ReadLine
                        Do While Not (Eingabe = "#")
                            KostAktuell(2) = KostAktuell(2) & "; " & Eingabe
                            Eingabe = Reader.ReadLine
                        Loop
                        KostAktuell(3) = Reader.ReadLine
                        ' CSng parses the amount and Format stores it as text with two decimals,
                        ' so 12.5 becomes 12.50 with the current culture's decimal separator.
                        KostAktuell(4) = Format(CSng(Reader.ReadLine), "0.00")
                        KostAktuell(5) = Reader.ReadLine
                        TempTabelle.Rows.Add(KostAktuell)
                    ElseIf Reader.ReadLine = "" Then
                        If TempTabelle.Rows.Count = 0 Then DateiVorhanden = False
                        Exit Do
                    End If
                Loop
                Reader.Close()
            Catch ex As IO.FileNotFoundException
                DateiVorhanden = False
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reads three blocks of remarks, each ending with "#", into Service, FixeKosten and Sonstiges
    ''' in that order. i counts the markers seen so far and picks the target array. Entries are
    ''' appended to whatever the arrays already hold. For example, Oil, #, #, Toll, # gives Service
    ''' = {Oil}, leaves FixeKosten as Nothing and gives Sonstiges = {Toll}.
    ''' </summary>
    Public Sub Read_Bemerkungen()
        Dim i As Integer
        Dim Datei As String
        Datei = HomePfad & "\Preferences\Bemerkungen.km"
        Try
            Dim Stream As New IO.FileStream(Datei, IO.FileMode.Open, IO.FileAccess.Read)
            Dim Reader As New IO.StreamReader(Stream)
            Dim Bem As String
            i = 0
            Do
                Bem = Reader.ReadLine
                If Bem = "#" Then
                    i += 1
                    ' The third marker ends the file, so the first two markers only switch to the
                    ' next array.
                    If i = 3 Then Exit Do
                Else
                    Select Case i
                        Case 0
                            If Not (IsNothing(Bemerkungen.Service)) Then
                                ' ReDim Preserve adds one slot and the remark goes into that new
                                ' last slot.
                                ReDim Preserve Bemerkungen.Service(UBound(Bemerkungen.Service) + 1)
                                Bemerkungen.Service(UBound(Bemerkungen.Service)) = Bem
                            Else
                                ReDim Bemerkungen.Service(0)                            'Bem.Service wurde geleert / existiert noch
                                Bemerkungen.Service(0) = Bem                            'nicht und wird erstmalig definiert.
                            End If

                        Case 1
                            If Not (IsNothing(Bemerkungen.FixeKosten)) Then
                                ReDim Preserve Bemerkungen.FixeKosten(UBound(Bemerkungen.FixeKosten) + 1)
                                Bemerkungen.FixeKosten(UBound(Bemerkungen.FixeKosten)) = Bem
                            Else
                                ReDim Bemerkungen.FixeKosten(0)                         'Bem.Service wurde geleert / existiert noch
                                Bemerkungen.FixeKosten(0) = Bem                         'nicht und wird erstmalig definiert.
                            End If

                        Case 2
                            If Not (IsNothing(Bemerkungen.Sonstiges)) Then
                                ReDim Preserve Bemerkungen.Sonstiges(UBound(Bemerkungen.Sonstiges) + 1)
                                Bemerkungen.Sonstiges(UBound(Bemerkungen.Sonstiges)) = Bem
                            Else
                                ReDim Bemerkungen.Sonstiges(0)                          'Bem.Service wurde geleert / existiert noch
                                Bemerkungen.Sonstiges(0) = Bem                          'nicht und wird erstmalig definiert.
                            End If

                        Case Else : Exit Do
                    End Select
                End If
            Loop
            Reader.Close()
        Catch ex As IO.FileNotFoundException
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Writes the three arrays in the order Read_Bemerkungen expects. Each block gets its closing
    ''' "#" even when its array is Nothing, so the reader finds all three markers.
    ''' </summary>
    Public Sub Write_Bemerkungen()
        Dim i As Integer
        Dim Datei As String
        Datei = HomePfad & "\Preferences\Bemerkungen.km"
        Dim Stream As New IO.FileStream(Datei, IO.FileMode.Create, IO.FileAccess.Write)
        Dim Writer As New IO.StreamWriter(Stream)

        If Not (IsNothing(Bemerkungen.Service)) Then
            For i = 0 To UBound(Bemerkungen.Service)
                Writer.WriteLine(Bemerkungen.Service(i))
            Next
        End If
        Writer.WriteLine("#")

        If Not (IsNothing(Bemerkungen.FixeKosten)) Then
            For i = 0 To UBound(Bemerkungen.FixeKosten)
                Writer.WriteLine(Bemerkungen.FixeKosten(i))
            Next
        End If
        Writer.WriteLine("#")

        If Not (IsNothing(Bemerkungen.Sonstiges)) Then
            For i = 0 To UBound(Bemerkungen.Sonstiges)
                Writer.WriteLine(Bemerkungen.Sonstiges(i))
            Next
        End If
        Writer.WriteLine("#")

        Writer.Close()
    End Sub

    ''' <summary>
    ''' Rebuilds TabelleFahrtenbuchGesamt for the vehicle in Optionen.DefFzgID, with Start and Ende
    ''' as DateTime columns and the other columns as text. If any old &lt;ID&gt;_Fahrtenbuch*.km
    ''' file exists, the conversion routine fills the table and the flag is set so that
    ''' Write_Fahrtenbuch saves the result as &lt;ID&gt;_Fahrtenbuch.co. Otherwise the .co file is
    ''' read. With DefFzgID -1 the table stays empty.
    ''' </summary>
    Public Sub Read_Fahrtenbuch()
        Dim Datei As String
        TabelleFahrtenbuchGesamt = New DataTable("Fahrtenbuch")
        TabelleFahrtenbuchGesamt.Columns.Add("Start")
        TabelleFahrtenbuchGesamt.Columns.Add("Ende")
        TabelleFahrtenbuchGesamt.Columns.Add("km-Start")
        TabelleFahrtenbuchGesamt.Columns.Add("km-Ende")
        TabelleFahrtenbuchGesamt.Columns.Add("km-gefahren")
        TabelleFahrtenbuchGesamt.Columns.Add("Reiseziel")
        TabelleFahrtenbuchGesamt.Columns.Add("Reisezweck")
        TabelleFahrtenbuchGesamt.Columns.Add("Besuchte Personen")
        TabelleFahrtenbuchGesamt.Columns(0).DataType = GetType(DateTime)
        TabelleFahrtenbuchGesamt.Columns(1).DataType = GetType(DateTime)
        ' Cleared here because a table just read from its file has nothing left to save.
        AenderungFahrtenbuch = False

        If Optionen.DefFzgID > -1 Then
            ' Only whether a match exists matters here, because Konvertiere_AltesFahrtenbuch
            ' starts its own Dir search from the beginning.
            Datei = Dir(HomePfad & "DriverLog\" & CStr(Optionen.DefFzgID) & "_Fahrtenbuch*.km", FileAttribute.Normal)
            If Not (Datei = "") Then                                                'Konvertiert ein altes Fahrtenbuch.
                Konvertiere_AltesFahrtenbuch()
                AenderungFahrtenbuch = True
                Exit Sub
            Else
                Try
                    Datei = HomePfad & "DriverLog\" & CStr(Optionen.DefFzgID) & "_Fahrtenbuch.co"
                    ' Each trip is eight lines and the file ends with "#". OpenOrCreate creates
                    ' the file when it is missing; reading also ends at the end of the file, so an
                    ' empty file is closed like a full one. Any exception ends reading, and rows
                    ' already added stay in the table.
                    Dim Stream As New IO.FileStream(Datei, IO.FileMode.OpenOrCreate, IO.FileAccess.Read)
                    Dim Reader As New IO.StreamReader(Stream)
                    Dim FbAktuell As DataRow
                    Dim Eingabe As String

                    Do
                        Eingabe = Reader.ReadLine
                        If Eingabe = "#" Or IsNothing(Eingabe) Then Exit Do
                        FbAktuell = TabelleFahrtenbuchGesamt.NewRow

                        ' Start reuses the line that was just tested for the end marker. The
                        ' DateTime column type converts Start and Ende from text under the current
                        ' culture, and a line that does not convert goes to the catch.
                        FbAktuell(0) = Eingabe
                        FbAktuell(1) = Reader.ReadLine
                        FbAktuell(2) = Reader.ReadLine
                        FbAktuell(3) = Reader.ReadLine
                        FbAktuell(4) = Reader.ReadLine
                        FbAktuell(5) = Reader.ReadLine
                        FbAktuell(6) = Reader.ReadLine
                        FbAktuell(7) = Reader.ReadLine
                        TabelleFahrtenbuchGesamt.Rows.Add(FbAktuell)

                    Loop
                    Reader.Close()

                Catch ex As Exception
                    Exit Sub
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does nothing unless AenderungFahrtenbuch is True. Writes eight lines per row in column
    ''' order, followed by "#". An empty table gives a file holding only "#", which Read_Fahrtenbuch
    ''' reads back as an empty log.
    ''' </summary>
    Public Sub Write_Fahrtenbuch()
        Dim i As Integer
        Dim Datei As String
        If AenderungFahrtenbuch Then
            Datei = HomePfad & "DriverLog\" & CStr(Optionen.DefFzgID) & "_Fahrtenbuch.co"
            Dim Stream As New IO.FileStream(Datei, IO.FileMode.Create, IO.FileAccess.Write)
            Dim Writer As New IO.StreamWriter(Stream)

            If TabelleFahrtenbuchGesamt.Rows.Count > 0 Then
                For i = 0 To (TabelleFahrtenbuchGesamt.Rows.Count - 1)
                    ' CStr turns the DateTime values into text in the current culture, and
                    ' Read_Fahrtenbuch parses them back through the column type.
                    Writer.WriteLine(CStr(TabelleFahrtenbuchGesamt.Rows(i).Item(0)))
                    Writer.WriteLine(CStr(TabelleFahrtenbuchGesamt.Rows(i).Item(1)))
                    Writer.WriteLine(CStr(TabelleFahrtenbuchGesamt.Rows(i).Item(2)))
                    Writer.WriteLine(CStr(TabelleFahrtenbuchGesamt.Rows(i).Item(3)))
                    Writer.WriteLine(CStr(TabelleFahrtenbuchGesamt.Rows(i).Item(4)))
                    Writer.WriteLine(CStr(TabelleFahrtenbuchGesamt.Rows(i).Item(5)))
                    Writer.WriteLine(CStr(TabelleFahrtenbuchGesamt.Rows(i).Item(6)))
                    Writer.WriteLine(CStr(TabelleFahrtenbuchGesamt.Rows(i).Item(7)))
                Next
                Writer.WriteLine("#")
            Else                                 'soll Datei löschen
                Writer.WriteLine("#")
            End If
            Writer.Close()
        End If
    End Sub

    ''' <summary>
    ''' Resizes the array to indexes 0 and 1 before anything else, so Write_HinwZeitGest can index
    ''' it even after a failed read.
    ''' </summary>
    Public Sub Read_HinwZeitGest()
        Dim Datei As String
        ReDim HinwZeitGest(1)

        Datei = HomePfad & "\Preferences\HinwZeitGest.km"
        Try
            Dim Stream As New IO.FileStream(Datei, IO.FileMode.Open, IO.FileAccess.Read)
            Dim Reader As New IO.StreamReader(Stream)
            HinwZeitGest(0) = CBool(Reader.ReadLine)
            HinwZeitGest(1) = CBool(Reader.ReadLine)
            Reader.Close()
        Catch ex As IO.FileNotFoundException
            HinwZeitGest(0) = False                             'Hinweise wieder aktivieren
            HinwZeitGest(1) = False
            Exit Sub
        End Try

        ' In January to April both flags are set back to False whatever the file holds; a True
        ' read in March becomes False, while one read in May is kept.
        If Today.Month < 5 Then                                 'Hinweise nur zwischen Mai und Januar einschalten
            HinwZeitGest(0) = False
            HinwZeitGest(1) = False
        End If
    End Sub

    ''' <summary>
    ''' Each Boolean is written as its text form, which CBool in Read_HinwZeitGest converts back.
    ''' </summary>
    Public Sub Write_HinwZeitGest()
        Dim Datei As String
        Datei = HomePfad & "\Preferences\HinwZeitGest.km"
        Dim Stream As New IO.FileStream(Datei, IO.FileMode.Create, IO.FileAccess.Write)
        Dim Writer As New IO.StreamWriter(Stream)

        Writer.WriteLine(HinwZeitGest(0))
        Writer.WriteLine(HinwZeitGest(1))
        Writer.Close()
    End Sub

    ''' <summary>
    ''' Fills two parallel arrays of four entries so that a cost type has the same index in both
    ''' languages; index 2 is "Fixe Kosten" and "Fix costs".
    ''' </summary>
    Public Sub Establish_Kostenarten()
        Kostenarten_De = New String(3) {}
        Kostenarten_De(0) = "Tanken"
        Kostenarten_De(1) = "Service"
        Kostenarten_De(2) = "Fixe Kosten"
        Kostenarten_De(3) = "Sonstiges"

        Kostenarten_Eng = New String(3) {}
        Kostenarten_Eng(0) = "Fuel"
        Kostenarten_Eng(1) = "Service"
        Kostenarten_Eng(2) = "Fix costs"
        Kostenarten_Eng(3) = "Miscellaneous"
    End Sub

    ''' <summary>
    ''' Builds a typed cost table (Datum as Date, Betrag as Single) for vehicle ID from all
    ''' Costs\&lt;ID&gt;_Kosten*.km files. The first file found is read straight into Tabelle. Each
    ''' further file is read into its own table and then inserted before the first existing row from
    ''' a later month, or appended when there is none. This keeps the table ordered by month, which
    ''' Write_KostenGesamt relies on, as long as each file holds a single month. With ID -1 or no
    ''' matching file, the table comes back empty but with its columns.
    ''' </summary>
    Public Sub Read_KostenGesamt(ByRef Tabelle As DataTable, ByVal ID As Integer)
        Dim Datei As String
        Dim i, ii As Integer
        Dim Eingabe As String
        Dim TempTabelle As DataTable
        Dim KostAktuell As DataRow
        'Für Tabelle:
        Tabelle = New DataTable("Kosten")
        Tabelle.Columns.Add("Kostenart")
        Tabelle.Columns.Add("Datum")
        Tabelle.Columns.Add("Bemerkungen_1")
        Tabelle.Columns.Add("Bemerkungen_2")
        Tabelle.Columns.Add("Betrag")
        Tabelle.Columns.Add("Waehrung")
        Tabelle.Columns(1).DataType = GetType(Date)
        Tabelle.Columns(4).DataType = GetType(Single)


        If ID > -1 Then
            ' Dir with a pattern starts a search, and each later Dir() call returns the next match
            ' or "". That search state is shared by the whole program, so no other pattern call to
            ' Dir may run before this loop ends.
            Datei = Dir(HomePfad & "Costs\" & CStr(ID) & "_Kosten*.km", FileAttribute.Normal)

            If Datei = "" Then
                Exit Sub
            Else
                Try
                    Dim Stream As New IO.FileStream(HomePfad & "Costs\" & Datei, IO.FileMode.Open, IO.FileAccess.Read)
                    Dim Reader As New IO.StreamReader(Stream)
                    Do
                        ' Same record format as in Read_TempKosten: "$", type, date, remark lines
                        ' ending with "#", second remark, amount, currency.
                        If Reader.ReadLine = "$" Then
                            KostAktuell = Tabelle.NewRow
                            KostAktuell(0) = Reader.ReadLine
                            KostAktuell(1) = CDate(Reader.ReadLine)
                            KostAktuell(2) = Reader.ReadLine
                            Eingabe = Reader.ReadLine
                            Do While Not (Eingabe = "#")
                                KostAktuell.Item(2) = KostAktuell.Item(2) & "; " & Eingabe
                                Eingabe = Reader.ReadLine
                            Loop
                            KostAktuell.Item(3) = Reader.ReadLine
                            ' Format gives text such as 12.50, which the Single column converts
                            ' back into a number.
                            KostAktuell.Item(4) = Format(CSng(Reader.ReadLine), "0.00")
                            KostAktuell.Item(5) = Reader.ReadLine
                            Tabelle.Rows.Add(KostAktuell)
                        Else
                            If Reader.ReadLine = "" Then Exit Do
                        End If
                    Loop
                    Reader.Close()
                Catch ex As IO.FileNotFoundException
                    Exit Sub
                End Try

                Do              'leserische Durchlaufschleife, die bei Misserfolg immer wiederholt wird. Ansonsten DoWhile-Schleife.
                    ' Continues the search started above; an empty string means every file has
                    ' been handled.
                    Datei = Dir()
                    If Datei = "" Then Exit Do
                    ' A new table for each file, so only that file's rows are merged in.
                    TempTabelle = New DataTable("Kosten")
                    TempTabelle.Columns.Add("Kostenart")
                    TempTabelle.Columns.Add("Datum")
                    TempTabelle.Columns.Add("Bemerkungen_1")
                    TempTabelle.Columns.Add("Bemerkungen_2")
                    TempTabelle.Columns.Add("Betrag")
                    TempTabelle.Columns.Add("Waehrung")
                    TempTabelle.Columns(1).DataType = GetType(Date)
                    TempTabelle.Columns(4).DataType = GetType(Single)

                    Try
                        Dim Stream As New IO.FileStream(HomePfad & "Costs\" & Datei, IO.FileMode.Open, IO.FileAccess.Read)
                        Dim Reader As New IO.StreamReader(Stream)
                        Do
                            If Reader.ReadLine = "$" Then
                                KostAktuell = TempTabelle.NewRow
                                KostAktuell(0) = Reader.ReadLine
                                KostAktuell(1) = CDate(Reader.ReadLine)
                                KostAktuell(2) = Reader.ReadLine
                                Eingabe = Reader.ReadLine
                                Do While Not (Eingabe = "#")
                                    KostAktuell.Item(2) = KostAktuell.Item(2) & "; " & Eingabe
                                    Eingabe = Reader.ReadLine
                                Loop
                                KostAktuell.Item(3) = Reader.ReadLine
                                KostAktuell.Item(4) = Format(CSng(Reader.ReadLine), "0.00")
                                KostAktuell.Item(5) = Reader.ReadLine
                                TempTabelle.Rows.Add(KostAktuell)
                            Else
                                If Reader.ReadLine = "" Then Exit Do
                            End If
                        Loop
                        Reader.Close()

                        If TempTabelle.Rows.Count > 0 Then                                  'Tabelle sieht noch Pärchenweise sortiert aus,
                            i = -1                                                          'was nicht der Fall bleiben soll.
                            ' Only the first row of the new file decides where its rows go: before
                            ' the first existing row with a later year, or with the same year and
                            ' a later month. For example, if Tabelle holds January and March rows
                            ' of one year, a file for February of that year gets i = 1.
                            For ii = 0 To (Tabelle.Rows.Count - 1)
                                If CDate(TempTabelle.Rows(0).Item(1)).Year < CDate(Tabelle.Rows(ii).Item(1)).Year Or _
                                        (CDate(TempTabelle.Rows(0).Item(1)).Year = CDate(Tabelle.Rows(ii).Item(1)).Year _
                                        And CDate(TempTabelle.Rows(0).Item(1)).Month < CDate(Tabelle.Rows(ii).Item(1)).Month) Then
                                    i = ii
                                    Exit For
                                End If
                            Next
                            ' i grows after each insert, so the file's rows stay in their original
                            ' order in front of the later month.
                            If i > -1 Then                                                  'wird irgendwo eingeschoben
                                For ii = 0 To (TempTabelle.Rows.Count - 1)
                                    ' Rows are copied into new rows of Tabelle because a DataRow
                                    ' belongs to the table that created it and cannot be added to
                                    ' a different table.
                                    KostAktuell = Tabelle.NewRow
                                    KostAktuell(0) = TempTabelle.Rows(ii).Item(0)
                                    KostAktuell(1) = TempTabelle.Rows(ii).Item(1)
                                    KostAktuell(2) = TempTabelle.Rows(ii).Item(2)
                                    KostAktuell(3) = TempTabelle.Rows(ii).Item(3)
                                    KostAktuell(4) = TempTabelle.Rows(ii).Item(4)
                                    KostAktuell(5) = TempTabelle.Rows(ii).Item(5)
                                    Tabelle.Rows.InsertAt(KostAktuell, i)
                                    i = i + 1
                                Next
                            Else                                                            'anhängen
                                For ii = 0 To (TempTabelle.Rows.Count - 1)
                                    KostAktuell = Tabelle.NewRow
                                    KostAktuell(0) = TempTabelle.Rows(ii).Item(0)
                                    KostAktuell(1) = TempTabelle.Rows(ii).Item(1)
                                    KostAktuell(2) = TempTabelle.Rows(ii).Item(2)
                                    KostAktuell(3) = TempTabelle.Rows(ii).Item(3)
                                    KostAktuell(4) = TempTabelle.Rows(ii).Item(4)
                                    KostAktuell(5) = TempTabelle.Rows(ii).Item(5)
                                    Tabelle.Rows.Add(KostAktuell)
                                Next
                            End If
                        End If
                    Catch ex As IO.FileNotFoundException
                        Exit Do
                    End Try
                Loop
            End If
        End If
        'Tabelle ist fertig eingelesen
    End Sub

    ''' <summary>
    ''' For each month in KostenVeraenderung, recreates that month's file from TabelleKostenGesamt
    ''' and leaves all other month files untouched. For ID 3 and month 4 of year Y, the file is
    ''' 3_Kosten_Y_4.km. A month with no rows is still created, as an empty file. The table has to
    ''' be sorted by date, because the scan for each month stops at the first row after it.
    ''' </summary>
    Public Sub Write_KostenGesamt()
        Dim Datei As String
        Dim i, ii As Integer

        If Optionen.DefFzgID > -1 Then
            If Not (IsNothing(KostenVeraenderung)) Then             'Nur die manipulierten Dateien speichern
                For i = 0 To UBound(KostenVeraenderung)
                    Datei = HomePfad & "Costs\" & CStr(Optionen.DefFzgID) & "_Kosten_" & KostenVeraenderung(i).Jahr & "_" & KostenVeraenderung(i).Monat & ".km"
                    Dim Stream As New IO.FileStream(Datei, IO.FileMode.Create, IO.FileAccess.Write)
                    Dim Writer As New IO.StreamWriter(Stream)

                    If TabelleKostenGesamt.Rows.Count > 0 Then
                        For ii = 0 To (TabelleKostenGesamt.Rows.Count - 1)
                            ' Exit For here depends on the date order: once a row from a later
                            ' month appears, no more rows of this month are expected.
                            If CDate(TabelleKostenGesamt.Rows(ii).Item(1)).Year > KostenVeraenderung(i).Jahr Or _
                                    ((CDate(TabelleKostenGesamt.Rows(ii).Item(1)).Year = KostenVeraenderung(i).Jahr) And _
                                    CDate(TabelleKostenGesamt.Rows(ii).Item(1)).Month > KostenVeraenderung(i).Monat) Then Exit For
                            If CDate(TabelleKostenGesamt.Rows(ii).Item(1)).Year = KostenVeraenderung(i).Jahr And _
                                    CDate(TabelleKostenGesamt.Rows(ii).Item(1)).Month = KostenVeraenderung(i).Monat Then
                                ' Writes the record in the format the readers parse. Remark lines
                                ' joined with "; " during reading stay on one line, so they come
                                ' back as a single remark.
                                Writer.WriteLine("$")
                                Writer.WriteLine(CStr(TabelleKostenGesamt.Rows(ii).Item(0)).TrimEnd)
                                Writer.WriteLine(CStr(TabelleKostenGesamt.Rows(ii).Item(1)).TrimEnd)
                                Writer.WriteLine(CStr(TabelleKostenGesamt.Rows(ii).Item(2)).TrimEnd)
                                Writer.WriteLine("#")
                                If TabelleKostenGesamt.Rows(ii).Item(3) <> "#" Then
                                    Writer.WriteLine(CStr(TabelleKostenGesamt.Rows(ii).Item(3)).TrimEnd)
                                Else
                                    Writer.WriteLine("#")
                                End If
                                Writer.WriteLine(CStr(TabelleKostenGesamt.Rows(ii).Item(4)).TrimEnd)
                                Writer.WriteLine(CStr(TabelleKostenGesamt.Rows(ii).Item(5)).TrimEnd)
                            End If
                        Next
                    End If
                    ' Closing flushes the file and releases it before the next month's file is
                    ' created.
                    Writer.Close()
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes each file in HomePfad\OrdnerName ending with Endung whose leading number, taken as
    ''' the characters before the first "_", is in LoeschenFzgID. With LoeschenFzgID = {3} and
    ''' Endung "_Fahrtenbuch.co", 3_Fahrtenbuch.co is deleted and 12_Fahrtenbuch.co is kept. The
    ''' first match is handled before the loop because the pattern call starts the search and Dir()
    ''' only continues it.
    ''' </summary>
    Public Sub Del_AlteDaten(ByVal OrdnerName As String, ByVal Endung As String)
        Dim Datei As String
        Dim i, ii As Integer
        Dim DFzgID As String

        If Not (IsNothing(LoeschenFzgID)) Then
            Datei = Dir(HomePfad & OrdnerName & "\*" & Endung, FileAttribute.Normal)    'DriverLog: Endung = "_Fahrtenbuch.co"
            If Datei = "" Then Exit Sub
            DFzgID = ""
            ii = 1
            Do
                ' Collects characters up to the first underscore; 12_Kosten_Y_4.km gives "12",
                ' which CDbl then compares as a number with each ID.
                If Mid(Datei, ii, 1) = "_" Then Exit Do
                DFzgID = DFzgID & Mid(Datei, ii, 1)
                ii = ii + 1
            Loop
            For i = 0 To UBound(LoeschenFzgID)
                If CDbl(DFzgID) = LoeschenFzgID(i) Then IO.File.Delete(HomePfad & OrdnerName & "\" & Datei)
            Next

            Do                                                                          'Dir-Durchlauf-Endlosschleife
                ' Each further match of the same search, handled the same way as the first.
                Datei = Dir()                                                           'alle weiteren Dateien
                If Datei = "" Then Exit Do
                ii = 1
                DFzgID = ""
                Do
                    If Mid(Datei, ii, 1) = "_" Then Exit Do
                    DFzgID = DFzgID & Mid(Datei, ii, 1)
                    ii = ii + 1
                Loop
                For i = 0 To UBound(LoeschenFzgID)
                    If CDbl(DFzgID) = LoeschenFzgID(i) Then IO.File.Delete(HomePfad & OrdnerName & "\" & Datei)
                Next
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Deletes each .km file in the folder whose first line is empty, "#", or missing at end of
    ''' file, since ReadLine then returns Nothing, which equals "". One example is the empty file
    ''' Write_KostenGesamt creates for a month with no rows. The reader is closed before Delete
    ''' because the open stream keeps the file locked.
    ''' </summary>
    Public Sub Del_LeereDateien(ByVal Ordner As String)
        Dim Datei As String
        Dim Eingabe As String

        Datei = Dir(HomePfad & "\" & Ordner & "\*.km", FileAttribute.Normal)
        If Not (Datei = "") Then
            Dim Stream As New IO.FileStream(HomePfad & "\" & Ordner & "\" & Datei, IO.FileMode.Open, IO.FileAccess.Read)
            Dim Reader As New IO.StreamReader(Stream)
            Eingabe = Reader.ReadLine
            Try
                If Eingabe = "" Or Eingabe = "#" Then
                    Reader.Close()
                    IO.File.Delete(HomePfad & "\" & Ordner & "\" & Datei)
                End If
            Catch ex As IO.EndOfStreamException
                Reader.Close()
                IO.File.Delete(HomePfad & "\" & Ordner & "\" & Datei)
            Finally
                Reader.Close()
            End Try
        Else
            Exit Sub
        End If

        Do
            ' Continues the search started above, until Dir() returns an empty string.
            Datei = Dir()
            If Datei = "" Then Exit Do
            Dim Stream As New IO.FileStream(HomePfad & "\" & Ordner & "\" & Datei, IO.FileMode.Open, IO.FileAccess.Read)
            Dim Reader As New IO.StreamReader(Stream)
            Eingabe = Reader.ReadLine
            Try
                If Eingabe = "" Or Eingabe = "#" Then
                    Reader.Close()
                    IO.File.Delete(HomePfad & "\" & Ordner & "\" & Datei)
                End If
            Catch ex As IO.EndOfStreamException
                Reader.Close()
                IO.File.Delete(HomePfad & "\" & Ordner & "\" & Datei)
            Finally
                Reader.Close()
            End Try
        Loop
    End Sub

    ''' <summary>
    ''' Converts old driver logs named &lt;ID&gt;_Fahrtenbuch_&lt;year&gt;...km into
    ''' TabelleFahrtenbuchGesamt. Each old file covers one year, and its start and end lines carry
    ''' no year. Files are read in Dir order and merged by year and month, in the same way as cost
    ''' files. The old files are deleted only after all of them have been read. An error in any file
    ''' returns early and leaves them in place, so the conversion runs again on the next read.
    ''' </summary>
    Public Sub Konvertiere_AltesFahrtenbuch()
        Dim Datei As String
        Dim i, ii As Integer
        Dim Eingabe As String
        Dim Hour, Min, Jahr, Monat, Tag As Integer
        Dim Konvertierung As DataTable
        Dim FbAktuell As DataRow
        Dim Zeichenkette As String = ""
        TabelleFahrtenbuchGesamt = New DataTable("Fahrtenbuch")
        TabelleFahrtenbuchGesamt.Columns.Add("Start")
        TabelleFahrtenbuchGesamt.Columns.Add("Ende")
        TabelleFahrtenbuchGesamt.Columns.Add("km-Start")
        TabelleFahrtenbuchGesamt.Columns.Add("km-Ende")
        TabelleFahrtenbuchGesamt.Columns.Add("km-gefahren")
        TabelleFahrtenbuchGesamt.Columns.Add("Reiseziel")
        TabelleFahrtenbuchGesamt.Columns.Add("Reisezweck")
        TabelleFahrtenbuchGesamt.Columns.Add("Besuchte Personen")
        TabelleFahrtenbuchGesamt.Columns(0).DataType = GetType(DateTime)
        TabelleFahrtenbuchGesamt.Columns(1).DataType = GetType(DateTime)

        If Optionen.DefFzgID > -1 Then
            Datei = Dir(HomePfad & "DriverLog\" & CStr(Optionen.DefFzgID) & "_Fahrtenbuch*.km", FileAttribute.Normal)
            If Datei = "" Then
                Exit Sub
            Else
                Try
                    Dim Stream As New IO.FileStream(HomePfad & "DriverLog\" & Datei, IO.FileMode.Open, IO.FileAccess.Read)
                    Dim Reader As New IO.StreamReader(Stream)

                    ' The year is the four characters after "<ID>_Fahrtenbuch_". For ID 7 the
                    ' prefix has 14 characters, so the year is characters 15 to 18 of a name such
                    ' as 7_Fahrtenbuch_YYYY.km.
                    Jahr = CInt(Mid(Datei, Len(CStr(Optionen.DefFzgID) & "_Fahrtenbuch_") + 1, 4))
                    Do
                        Eingabe = Reader.ReadLine
                        ' Old files end with a "#" line, which stops reading the records.
                        If Eingabe = "#" Then Exit Do
                        FbAktuell = TabelleFahrtenbuchGesamt.NewRow
                        ' Monat, Tag, Hour and Min are passed with the line to
                        ' Erm_DatumZeit_Fahrtenbuch_Alt and then combined with Jahr. A combination
                        ' that is not a valid date makes New Date throw, which ends the conversion
                        ' through the catch.
                        Erm_DatumZeit_Fahrtenbuch_Alt(Eingabe, Monat, Tag, Hour, Min)
                        FbAktuell.Item(0) = New Date(Jahr, Monat, Tag, Hour, Min, 0)
                        Eingabe = Reader.ReadLine
                        Erm_DatumZeit_Fahrtenbuch_Alt(Eingabe, Monat, Tag, Hour, Min)
                        FbAktuell.Item(1) = New Date(Jahr, Monat, Tag, Hour, Min, 0)
                        FbAktuell.Item(2) = Reader.ReadLine
                        FbAktuell.Item(3) = Reader.ReadLine
                        FbAktuell.Item(4) = Reader.ReadLine
                        FbAktuell.Item(5) = Reader.ReadLine
                        FbAktuell.Item(6) = Reader.ReadLine
                        FbAktuell.Item(7) = Reader.ReadLine
                        TabelleFahrtenbuchGesamt.Rows.Add(FbAktuell)
                    Loop
                    Reader.Close()
                Catch ex As Exception
                    Exit Sub
                End Try

                Do                                                                          'Dir-Durchlauf-Endlosschleife
                    Datei = Dir()
                    If Datei = "" Then Exit Do
                    Konvertierung = New DataTable("Fahrtenbuch")
                    Konvertierung.Columns.Add("Start")
                    Konvertierung.Columns.Add("Ende")
                    Konvertierung.Columns.Add("km-Start")
                    Konvertierung.Columns.Add("km-Ende")
                    Konvertierung.Columns.Add("km-gefahren")
                    Konvertierung.Columns.Add("Reiseziel")
                    Konvertierung.Columns.Add("Reisezweck")
                    Konvertierung.Columns.Add("Besuchte Personen")
                    Konvertierung.Columns(0).DataType = GetType(DateTime)
                    Konvertierung.Columns(1).DataType = GetType(DateTime)

                    Try
                        Dim Stream As New IO.FileStream(HomePfad & "DriverLog\" & Datei, IO.FileMode.Open, IO.FileAccess.Read)
                        Dim Reader As New IO.StreamReader(Stream)
                        ' The year comes from this file's own name, so every row of the file gets
                        ' the same year.
                        Jahr = CInt(Mid(Datei, Len(CStr(Optionen.DefFzgID) & "_Fahrtenbuch_") + 1, 4))
                        Do
                            Eingabe = Reader.ReadLine
                            If Eingabe = "#" Then Exit Do
                            FbAktuell = Konvertierung.NewRow
                            Erm_DatumZeit_Fahrtenbuch_Alt(Eingabe, Monat, Tag, Hour, Min)
                            FbAktuell.Item(0) = New Date(Jahr, Monat, Tag, Hour, Min, 0)
                            Eingabe = Reader.ReadLine
                            Erm_DatumZeit_Fahrtenbuch_Alt(Eingabe, Monat, Tag, Hour, Min)
                            FbAktuell.Item(1) = New Date(Jahr, Monat, Tag, Hour, Min, 0)
                            FbAktuell.Item(2) = Reader.ReadLine
                            FbAktuell.Item(3) = Reader.ReadLine
                            FbAktuell.Item(4) = Reader.ReadLine
                            FbAktuell.Item(5) = Reader.ReadLine
                            FbAktuell.Item(6) = Reader.ReadLine
                            FbAktuell.Item(7) = Reader.ReadLine
                            Konvertierung.Rows.Add(FbAktuell)
                        Loop
                        Reader.Close()

                        If Konvertierung.Rows.Count > 0 Then
                            i = -1
                            ' The insert position uses Jahr and the month of the file's first row.
                            ' In VB, And binds more tightly than Or, so the test means an earlier
                            ' year, or the same year with an earlier month.
                            For ii = 0 To (TabelleFahrtenbuchGesamt.Rows.Count - 1)
                                If Jahr < CDate(TabelleFahrtenbuchGesamt.Rows(ii).Item(0)).Year Or _
                                        Jahr = CDate(TabelleFahrtenbuchGesamt.Rows(ii).Item(0)).Year And _
                                        CDate(Konvertierung.Rows(0).Item(0)).Month < CDate(TabelleFahrtenbuchGesamt.Rows(ii).Item(0)).Month Then
                                    i = ii
                                    Exit For
                                End If
                            Next
                            If i > -1 Then
                                For ii = 0 To (Konvertierung.Rows.Count - 1)
                                    ' Rows are copied because a DataRow cannot be added to a table
                                    ' other than the one that created it. i grows after each
                                    ' insert, which keeps the file's order.
                                    FbAktuell = TabelleFahrtenbuchGesamt.NewRow
                                    FbAktuell.Item(0) = Konvertierung.Rows(ii).Item(0)
                                    FbAktuell.Item(1) = Konvertierung.Rows(ii).Item(1)
                                    FbAktuell.Item(2) = Konvertierung.Rows(ii).Item(2)
                                    FbAktuell.Item(3) = Konvertierung.Rows(ii).Item(3)
                                    FbAktuell.Item(4) = Konvertierung.Rows(ii).Item(4)
                                    FbAktuell.Item(5) = Konvertierung.Rows(ii).Item(5)
                                    FbAktuell.Item(6) = Konvertierung.Rows(ii).Item(6)
                                    FbAktuell.Item(7) = Konvertierung.Rows(ii).Item(7)
                                    TabelleFahrtenbuchGesamt.Rows.InsertAt(FbAktuell, i)
                                    i = i + 1
                                Next
                            Else
                                For ii = 0 To (Konvertierung.Rows.Count - 1)
                                    FbAktuell = TabelleFahrtenbuchGesamt.NewRow
                                    FbAktuell.Item(0) = Konvertierung.Rows(ii).Item(0)
                                    FbAktuell.Item(1) = Konvertierung.Rows(ii).Item(1)
                                    FbAktuell.Item(2) = Konvertierung.Rows(ii).Item(2)
                                    FbAktuell.Item(3) = Konvertierung.Rows(ii).Item(3)
                                    FbAktuell.Item(4) = Konvertierung.Rows(ii).Item(4)
                                    FbAktuell.Item(5) = Konvertierung.Rows(ii).Item(5)
                                    FbAktuell.Item(6) = Konvertierung.Rows(ii).Item(6)
                                    FbAktuell.Item(7) = Konvertierung.Rows(ii).Item(7)
                                    TabelleFahrtenbuchGesamt.Rows.Add(FbAktuell)
                                Next
                            End If
                        End If
                    Catch ex As Exception
                        ' As for the first file: the old files stay and conversion is tried again.
                        Exit Sub
                    End Try
                Loop
                ' A new search is started because the earlier one has run out. It lists the same
                ' old files, and each one is deleted now that its rows are in the table.
                Datei = Dir(HomePfad & "DriverLog\" & CStr(Optionen.DefFzgID) & "_Fahrtenbuch*.km", FileAttribute.Normal) 'Neu einlesen und Alte Dateien löschen
                If Datei = "" Then Exit Sub
                IO.File.Delete(HomePfad & "DriverLog\" & Datei)
                Do
                    Datei = Dir()
                    If Datei = "" Then Exit Do
                    IO.File.Delete(HomePfad & "DriverLog\" & Datei)
                Loop
            End If
        End If
    End Sub


End Module
