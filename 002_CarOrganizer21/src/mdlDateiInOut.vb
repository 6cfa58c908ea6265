Imports System.Drawing
Imports System.Data
Imports System.IO
Imports System.Text
Imports System.Math
Imports System.Windows.Forms

''' <summary>
''' Keeps the program's shared state in module-level variables (options, chart colours, currencies,
''' vehicles, cost and driver-log tables) and moves it between memory and files below HomePfad in
''' the Preferences, DriverLog and Costs folders. Most settings files hold one value per line, so
''' each Read_ routine must consume lines in exactly the order its Write_ partner emits them, and on
''' a missing or unreadable file most readers fill in defaults instead. Per-vehicle cost and
''' driver-log data live in semicolon-separated files named after the vehicle ID and pass through
''' Read_CSV_DEF and Write_CSV. Older .km and .co files are first turned into tables by the
''' Konvertiere_ routines, which delete them afterwards. Create_Ordner has to run before any writer,
''' because FileMode.Create does not create missing folders.
''' </summary>
Module mdlDateiInOut
  'Strukturen
    Structure StdEinst
        ''' <summary>
        ''' Occupies the first three lines of Optionen.km: name, factor and date.
        ''' </summary>
        Dim StdWaehrung As Waehr
        Dim SpaltenLayOut As SpaltenGroesse
        ''' <summary>
        ''' ID of the vehicle whose costs and driver log are loaded; -1 means none, and
        ''' Read_TempKosten, Read_Fahrtenbuch and the two driver-log converters then do no file
        ''' work.
        ''' </summary>
        Dim DefFzgID As Integer
        ''' <summary>
        ''' Compared against "Deutsch" and "English" when message texts are chosen; any other value
        ''' gets the German text.
        ''' </summary>
        Dim Sprache As String
        Dim BemSpeichern As Boolean
        Dim HinwAnz As Boolean
        Dim HinwFahrtBuchAnz As Boolean
        Dim VerbrauchKmStand As Boolean
        Dim EinheitVerbrauch As String
        Dim Vollversion As Boolean
        Dim DruckTabelle As Boolean
        Dim DruckGesamt As Boolean
        Dim DruckKraftst As Boolean
        Dim DruckFahrtst As Boolean
        Dim DruckStart As Boolean
        Dim DruckEnde As Boolean
        Dim DruckKMStart As Boolean
        Dim DruckKMEnde As Boolean
        Dim DruckKMGef As Boolean
        Dim DruckArt As Boolean
        Dim DruckReiseZiel As Boolean
        Dim DruckReiseZweck As Boolean
        Dim DruckBesPers As Boolean
        Dim StdFahrtPrivGesch As Integer
        Dim AnzMarkierteDigitsAutom As Boolean
        Dim AnzMarkierteDigits As Integer
    End Structure
    ''' <summary>
    ''' Chart colours and switches kept in Preferences\GrafikOptionen.km, one per line in
    ''' declaration order; colours pass through ColorTranslator as HTML colour strings, so a
    ''' colour's alpha value is not kept.
    ''' </summary>
    Structure GrafikEinst
        Dim Farbe_Hintergrund_Kraftst As Color
        Dim Farbe_Saeule_KraftstVerbr As Color
        Dim Farbe_Linie_Mittelwert As Color
        Dim Farbe_Linie_KraftstKosten As Color
        Dim Farbe_Saeule_Fahrstrecke As Color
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
    ''' One vehicle; Fahrzeuge.km stores it as five lines in the order Name, Kraftstoff, KmStand,
    ''' Baujahr, ID, which is not the declaration order.
    ''' </summary>
    Structure Fzg
        Dim Name As String
        Dim KmStand As Integer
        Dim Kraftstoff As String
        Dim Baujahr As Integer
        ''' <summary>
        ''' Becomes the numeric prefix of the vehicle's file names such as "&lt;ID&gt;_Kosten.csv";
        ''' Del_AlteDaten matches files to vehicles by the text before the first underscore.
        ''' </summary>
        Dim ID As Integer
    End Structure
    ''' <summary>
    ''' All three fields are stored as strings and converted back with CSng and CDate, so the stored
    ''' values depend on the regional number and date format.
    ''' </summary>
    Structure Waehr
        Dim Name As String
        Dim Faktor As Single
        Dim Datum As Date
    End Structure
    Structure Uebers
        Dim SummeTanken As Single
        Dim SummeService As Single
        Dim SummeFixKosten As Single
        Dim SummeSonstiges As Single
    End Structure
    Structure Verbrauch
        Dim Datum As Date
        Dim KmStand As Integer
        Dim Liter As Single
        Dim Vollgetankt As Boolean
        Dim Kosten As Single
        Dim KraftstVerbr As Single
        Dim KMGefahren As Integer
    End Structure
    ''' <summary>
    ''' Column layout. Write_Optionen takes the first five widths and the sort column and direction
    ''' from FormHaupt.grdKosten rather than from this structure, while the nine BreiteFB widths are
    ''' written from the structure itself.
    ''' </summary>
    Structure SpaltenGroesse
        Dim BreiteKateg As Single
        Dim BreiteDatum As Single
        Dim BreiteBemerkung As Single
        Dim BreiteBetrag As Single
        Dim BreiteWaehr As Single
        Dim SortSpalte As Integer
        ''' <summary>
        ''' Holds a SortOrder value as its integer; the default CInt(SortOrder.Ascending) is 1, the
        ''' same form Write_Optionen writes.
        ''' </summary>
        Dim SortRichtung As Integer
        Dim BreiteFBStart As Single
        Dim BreiteFBEnde As Single
        Dim BreiteFBStartKm As Single
        Dim BreiteFBEndeKm As Single
        Dim BreiteFBKMGef As Single
        Dim BreiteFBArt As Single
        Dim BreiteFBZiel As Single
        Dim BreiteFBZweck As Single
        Dim BreiteFBBesPers As Single
    End Structure

    ''' <summary>
    ''' Read_Optionen sets Optionen.Vollversion to True whenever this is "CD" or "ST", whatever the
    ''' file says.
    ''' </summary>
    Public ApplicationType As String = "DL"
    ''' <summary>
    ''' Ends with a backslash; paths are formed by appending folder and file names directly to it.
    ''' </summary>
    Public HomePfad As String = Environment.GetFolderPath(System.Environment.SpecialFolder.Personal) & "\CarOrganizer\"
    Public MinMonatFuerDurchSchnitt As Integer = 3
    Public PreisVollversion As Single = 4.75
    Public MsgTitle As String = "CarOrganizer 2.1"

    'Optionen
    Public Optionen As StdEinst
    ''' <summary>
    ''' Index 0 is always the EUR entry built by Read_Waehrungen; only indexes 1 and above are
    ''' stored by Write_Waehrungen.
    ''' </summary>
    Public Waehrung() As Waehr
    ''' <summary>
    ''' Stays Nothing when Fahrzeuge.km is missing, so code that indexes it must test IsNothing
    ''' first, as Write_FzgListe does.
    ''' </summary>
    Public Fahrzeuge() As Fzg
    ''' <summary>
    ''' IDs whose files Del_AlteDaten removes; Nothing means there is nothing to delete.
    ''' </summary>
    Public LoeschenFzgID() As Integer

    'temporäre Optionen
    Public TempOptionen As StdEinst
    Public TempWaehrungen() As Waehr
    Public TempFahrzeuge() As Fzg
    Public TempLoeschenFzgID() As Integer

    'Hinweise für Anwender
    Public HinwZeitGest() As Boolean

    'Kosten der Berichtsperiode
    Public KostenUebersicht As Uebers
    Public KraftstVerbrauch() As Verbrauch
    Public GlobalKraftstVerbrauch() As Verbrauch
    Public Kostenarten_De() As String
    Public Kostenarten_Eng() As String

    'Fahrtenbuch
    Public TabelleFahrtenbuchGesamt As New DataTable("Fahrtenbuch")
    Public ViewTabelleFahrtenbuchGesamt As New DataView(TabelleFahrtenbuchGesamt)
    Public TabelleFahrtenbuchAnzeige As New DataTable("FahrtenbuchAnzeige")
    Public ViewTabelleFahrtenbuchAnzeige As New DataView(TabelleFahrtenbuchAnzeige)
    Public ZeigeAlleDaten As Boolean = False

    'Kosten Tabellen
    Public TabelleKostenGesamt As New DataTable("KostenGesamt")
    Public TabelleKostenAnzeige As New DataTable("KostenAnzeige")

    'Bemerkungen
    Public TabelleBemerkungen As New DataTable("Bemerkungen")

    'Datumsvariablen
    Public Datum As Date
    Public AnzeigeStartDatum As Date
    Public AnzeigeEndDatum As Date

    'Grafik Anzeige
    Public StartDatumGraf(2) As Integer
    Public EndDatumGraf(2) As Integer
    Public GrafikOptionen As GrafikEinst

    'Formen
    Public FormHaupt As frmHaupt
    Public FormFahrtenbuch As frmFahrtenbuch
    Public FormOptionen As frmOptionen
    Public FormAuswertung As frmAuswertung

    ''' <summary>
    ''' Makes sure HomePfad and its Costs, DriverLog and Preferences subfolders exist. When the root
    ''' is missing, all four are created. Otherwise each subfolder is checked on its own, so a
    ''' deleted subfolder is recreated on the next call while existing files are left untouched.
    ''' </summary>
    Public Sub Create_Ordner()
        Dim ApDatenOrdner As String = HomePfad
        Dim ApDaPre As String = HomePfad & "Preferences"
        Dim ApDaDriv As String = HomePfad & "DriverLog"
        Dim ApDaCost As String = HomePfad & "Costs"
        If Directory.Exists(ApDatenOrdner) = False Then
            Directory.CreateDirectory(ApDatenOrdner)
            Directory.CreateDirectory(ApDaCost)
            Directory.CreateDirectory(ApDaDriv)
            Directory.CreateDirectory(ApDaPre)
        Else
            If Directory.Exists(ApDaCost) = False Then Directory.CreateDirectory(ApDaCost)
            If Directory.Exists(ApDaDriv) = False Then Directory.CreateDirectory(ApDaDriv)
            If Directory.Exists(ApDaPre) = False Then Directory.CreateDirectory(ApDaPre)
        End If
    End Sub
    ''' <summary>
    ''' Reads Optionen.km one line per field in the order Write_Optionen writes them. Any exception
    ''' jumps to the Catch block, whether from a missing file or from a line that CSng, CDate, CInt
    ''' or CBool cannot convert. The Catch block overwrites every field with defaults, including
    ''' those already read. CStr and CDate follow the current culture, so a file written under one
    ''' regional format may fail to convert under another and fall back to defaults.
    ''' </summary>
    Public Sub Read_Optionen()
        Dim Pfad As String = HomePfad & "\Preferences\Optionen.km"
        Dim Reader As StreamReader = Nothing
        Try
            Dim InFile As New FileStream(Pfad, FileMode.Open, FileAccess.Read)
            Reader = New StreamReader(InFile)
            Optionen.StdWaehrung.Name = Reader.ReadLine
            Optionen.StdWaehrung.Faktor = CSng(Reader.ReadLine)
            Optionen.StdWaehrung.Datum = CDate(Reader.ReadLine)
            Optionen.DefFzgID = CInt(Reader.ReadLine)
            Optionen.Sprache = Reader.ReadLine
            Optionen.BemSpeichern = CBool(Reader.ReadLine)
            Optionen.HinwAnz = CBool(Reader.ReadLine)
            Optionen.HinwFahrtBuchAnz = CBool(Reader.ReadLine)
            Optionen.Vollversion = CBool(Reader.ReadLine)
            Optionen.EinheitVerbrauch = Reader.ReadLine
            ' An empty tenth line is taken as a file lacking the unit value: Vollversion is set
            ' back to False and the unit becomes "l/100km", and reading continues with the column
            ' widths on the following lines.
            If Optionen.EinheitVerbrauch = "" Then
                Optionen.Vollversion = False
                Optionen.EinheitVerbrauch = "l/100km"
            End If
            ' Widths are read as Single although the first five are stored from integer grid
            ' widths; a line "75", for example, becomes 75.0.
            Optionen.SpaltenLayOut.BreiteKateg = CSng(Reader.ReadLine)
            Optionen.SpaltenLayOut.BreiteDatum = CSng(Reader.ReadLine)
            Optionen.SpaltenLayOut.BreiteBemerkung = CSng(Reader.ReadLine)
            Optionen.SpaltenLayOut.BreiteBetrag = CSng(Reader.ReadLine)
            Optionen.SpaltenLayOut.BreiteWaehr = CSng(Reader.ReadLine)
            Optionen.SpaltenLayOut.SortSpalte = CInt(Reader.ReadLine)
            Optionen.SpaltenLayOut.SortRichtung = CInt(Reader.ReadLine)
            Optionen.SpaltenLayOut.BreiteFBStart = CSng(Reader.ReadLine)
            Optionen.SpaltenLayOut.BreiteFBEnde = CSng(Reader.ReadLine)
            Optionen.SpaltenLayOut.BreiteFBStartKm = CSng(Reader.ReadLine)
            Optionen.SpaltenLayOut.BreiteFBEndeKm = CSng(Reader.ReadLine)
            Optionen.SpaltenLayOut.BreiteFBKMGef = CSng(Reader.ReadLine)
            Optionen.SpaltenLayOut.BreiteFBArt = CSng(Reader.ReadLine)
            Optionen.SpaltenLayOut.BreiteFBZiel = CSng(Reader.ReadLine)
            Optionen.SpaltenLayOut.BreiteFBZweck = CSng(Reader.ReadLine)
            Optionen.SpaltenLayOut.BreiteFBBesPers = CSng(Reader.ReadLine)
            Optionen.DruckTabelle = CBool(Reader.ReadLine)
            Optionen.DruckGesamt = CBool(Reader.ReadLine)
            Optionen.DruckKraftst = CBool(Reader.ReadLine)
            Optionen.DruckFahrtst = CBool(Reader.ReadLine)
            Optionen.DruckStart = CBool(Reader.ReadLine)
            Optionen.DruckEnde = CBool(Reader.ReadLine)
            Optionen.DruckKMStart = CBool(Reader.ReadLine)
            Optionen.DruckKMEnde = CBool(Reader.ReadLine)
            Optionen.DruckKMGef = CBool(Reader.ReadLine)
            Optionen.DruckArt = CBool(Reader.ReadLine)
            Optionen.DruckReiseZiel = CBool(Reader.ReadLine)
            Optionen.DruckReiseZweck = CBool(Reader.ReadLine)
            Optionen.DruckBesPers = CBool(Reader.ReadLine)
            Optionen.StdFahrtPrivGesch = CInt(Reader.ReadLine)
            Optionen.AnzMarkierteDigitsAutom = CBool(Reader.ReadLine)
            Optionen.AnzMarkierteDigits = CInt(Reader.ReadLine)
            Reader.Close()
        Catch Ex As Exception
            Optionen.StdWaehrung.Name = "EUR"
            Optionen.StdWaehrung.Faktor = 1
            Optionen.StdWaehrung.Datum = Today.Date
            Optionen.DefFzgID = -1
            Optionen.Sprache = "English"
            Optionen.BemSpeichern = True
            Optionen.HinwAnz = True
            Optionen.HinwFahrtBuchAnz = True
            Optionen.Vollversion = False
            Optionen.EinheitVerbrauch = "l/100km"
            Optionen.SpaltenLayOut.BreiteKateg = 75
            Optionen.SpaltenLayOut.BreiteDatum = 75
            Optionen.SpaltenLayOut.BreiteBemerkung = 85
            Optionen.SpaltenLayOut.BreiteBetrag = 50
            Optionen.SpaltenLayOut.BreiteWaehr = 55
            Optionen.SpaltenLayOut.SortSpalte = 0
            Optionen.SpaltenLayOut.SortRichtung = CInt(SortOrder.Ascending)
            Optionen.SpaltenLayOut.BreiteFBStart = 85
            Optionen.SpaltenLayOut.BreiteFBEnde = 85
            Optionen.SpaltenLayOut.BreiteFBStartKm = 65
            Optionen.SpaltenLayOut.BreiteFBEndeKm = 65
            Optionen.SpaltenLayOut.BreiteFBKMGef = 70
            Optionen.SpaltenLayOut.BreiteFBArt = 65
            Optionen.SpaltenLayOut.BreiteFBZiel = 80
            Optionen.SpaltenLayOut.BreiteFBZweck = 85
            Optionen.SpaltenLayOut.BreiteFBBesPers = 150
            Optionen.DruckTabelle = True
            Optionen.DruckGesamt = True
            Optionen.DruckKraftst = True
            Optionen.DruckFahrtst = True
            Optionen.DruckStart = True
            Optionen.DruckEnde = True
            Optionen.DruckKMStart = True
            Optionen.DruckKMEnde = True
            Optionen.DruckKMGef = True
            Optionen.DruckArt = True
            Optionen.DruckReiseZiel = True
            Optionen.DruckReiseZweck = True
            Optionen.DruckBesPers = True
            Optionen.StdFahrtPrivGesch = 1
            Optionen.AnzMarkierteDigitsAutom = True
            Optionen.AnzMarkierteDigits = 2
        Finally
            If Not Reader Is Nothing Then Reader.Close() 'auch wenn eine Zeile nicht umgewandelt werden konnte
            ' Because this runs in Finally, the override applies both after a successful read and
            ' after the defaults were filled in.
            If ApplicationType = "CD" Or ApplicationType = "ST" Then
                Optionen.Vollversion = True
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Writes Optionen.km in the exact line order Read_Optionen expects. Lines eleven to fifteen
    ''' and the two sort lines come from the live FormHaupt.grdKosten grid, so FormHaupt must
    ''' already exist with at least five columns. The Preferences folder must exist too, as
    ''' FileMode.Create only creates the file, replacing any earlier content.
    ''' </summary>
    Public Sub Write_Optionen()
        Dim Pfad As String = HomePfad & "\Preferences\Optionen.km"
        Dim OutFile As New FileStream(Pfad, FileMode.Create, FileAccess.Write)
        Dim Writer As New StreamWriter(OutFile)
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
        ' Widths are taken from the grid as currently shown; Read_Optionen loads them back into
        ' SpaltenLayOut.BreiteKateg through BreiteWaehr.
        Writer.WriteLine(CStr(FormHaupt.grdKosten.Columns(0).Width))
        Writer.WriteLine(CStr(FormHaupt.grdKosten.Columns(1).Width))
        Writer.WriteLine(CStr(FormHaupt.grdKosten.Columns(2).Width))
        Writer.WriteLine(CStr(FormHaupt.grdKosten.Columns(3).Width))
        Writer.WriteLine(CStr(FormHaupt.grdKosten.Columns(4).Width))
        ' SortedColumn is Nothing while the grid has not been sorted, so reading its Index throws
        ' before anything is written. The Catch then writes column 0 and Ascending, keeping
        ' exactly two lines at this position either way; both are written with CStr and read back
        ' with CInt.
        Try
            Writer.WriteLine(CStr(FormHaupt.grdKosten.SortedColumn.Index))
            Writer.WriteLine(CStr(FormHaupt.grdKosten.SortOrder))
        Catch Ex As Exception
            Writer.WriteLine(CStr(0))
            Writer.WriteLine(CStr(SortOrder.Ascending))
        End Try
        Writer.WriteLine(CStr(Optionen.SpaltenLayOut.BreiteFBStart))
        Writer.WriteLine(CStr(Optionen.SpaltenLayOut.BreiteFBEnde))
        Writer.WriteLine(CStr(Optionen.SpaltenLayOut.BreiteFBStartKm))
        Writer.WriteLine(CStr(Optionen.SpaltenLayOut.BreiteFBEndeKm))
        Writer.WriteLine(CStr(Optionen.SpaltenLayOut.BreiteFBKMGef))
        Writer.WriteLine(CStr(Optionen.SpaltenLayOut.BreiteFBArt))
        Writer.WriteLine(CStr(Optionen.SpaltenLayOut.BreiteFBZiel))
        Writer.WriteLine(CStr(Optionen.SpaltenLayOut.BreiteFBZweck))
        Writer.WriteLine(CStr(Optionen.SpaltenLayOut.BreiteFBBesPers))
        Writer.WriteLine(CStr(Optionen.DruckTabelle))
        Writer.WriteLine(CStr(Optionen.DruckGesamt))
        Writer.WriteLine(CStr(Optionen.DruckKraftst))
        Writer.WriteLine(CStr(Optionen.DruckFahrtst))
        Writer.WriteLine(CStr(Optionen.DruckStart))
        Writer.WriteLine(CStr(Optionen.DruckEnde))
        Writer.WriteLine(CStr(Optionen.DruckKMStart))
        Writer.WriteLine(CStr(Optionen.DruckKMEnde))
        Writer.WriteLine(CStr(Optionen.DruckKMGef))
        Writer.WriteLine(CStr(Optionen.DruckArt))
        Writer.WriteLine(CStr(Optionen.DruckReiseZiel))
        Writer.WriteLine(CStr(Optionen.DruckReiseZweck))
        Writer.WriteLine(CStr(Optionen.DruckBesPers))
        Writer.WriteLine(CStr(Optionen.StdFahrtPrivGesch))
        Writer.WriteLine(CStr(Optionen.AnzMarkierteDigitsAutom))
        Writer.WriteLine(CStr(Optionen.AnzMarkierteDigits))
        Writer.Close()
    End Sub
    ''' <summary>
    ''' Reads GrafikOptionen.km line by line in declaration order. TrimEnd drops trailing spaces
    ''' before ColorTranslator.FromHtml or CBool parses a line. If the file is missing, has fewer
    ''' than twenty lines (TrimEnd on Nothing throws) or any value fails to parse, all twenty fields
    ''' are reset to the defaults below, including those already read.
    ''' </summary>
    Public Sub Read_GrafikOptionen()
        Dim Pfad As String = HomePfad & "\Preferences\GrafikOptionen.km"
        Dim Reader As StreamReader = Nothing
        Try
            Dim InFile As New FileStream(Pfad, FileMode.Open, FileAccess.Read)
            Reader = New StreamReader(InFile)
            GrafikOptionen.Farbe_Hintergrund_Kraftst = ColorTranslator.FromHtml(Reader.ReadLine.TrimEnd)
            GrafikOptionen.Farbe_Saeule_KraftstVerbr = ColorTranslator.FromHtml(Reader.ReadLine.TrimEnd)
            GrafikOptionen.Farbe_Linie_Mittelwert = ColorTranslator.FromHtml(Reader.ReadLine.TrimEnd)
            GrafikOptionen.Farbe_Linie_KraftstKosten = ColorTranslator.FromHtml(Reader.ReadLine.TrimEnd)
            GrafikOptionen.Farbe_Saeule_Fahrstrecke = ColorTranslator.FromHtml(Reader.ReadLine.TrimEnd)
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
        Catch Ex As Exception
            If Not Reader Is Nothing Then Reader.Close() 'sonst bleibt die Datei für Write_GrafikOptionen gesperrt
            GrafikOptionen.Farbe_Hintergrund_Kraftst = Color.White
            GrafikOptionen.Farbe_Saeule_KraftstVerbr = Color.Gray
            GrafikOptionen.Farbe_Linie_Mittelwert = Color.Red
            GrafikOptionen.Farbe_Linie_KraftstKosten = Color.Black
            GrafikOptionen.Farbe_Saeule_Fahrstrecke = Color.Gray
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
    ''' Writes the twenty values in the order Read_GrafikOptionen reads them. ColorTranslator.ToHtml
    ''' yields a name for named colours such as White and a "#RRGGBB" string otherwise, and FromHtml
    ''' accepts both.
    ''' </summary>
    Public Sub Write_GrafikOptionen()
        Dim Pfad As String = HomePfad & "\Preferences\GrafikOptionen.km"
        Dim OutFile As New FileStream(Pfad, FileMode.Create, FileAccess.Write)
        Dim Writer As New StreamWriter(OutFile)
        Writer.WriteLine(ColorTranslator.ToHtml(GrafikOptionen.Farbe_Hintergrund_Kraftst))
        Writer.WriteLine(ColorTranslator.ToHtml(GrafikOptionen.Farbe_Saeule_KraftstVerbr))
        Writer.WriteLine(ColorTranslator.ToHtml(GrafikOptionen.Farbe_Linie_Mittelwert))
        Writer.WriteLine(ColorTranslator.ToHtml(GrafikOptionen.Farbe_Linie_KraftstKosten))
        Writer.WriteLine(ColorTranslator.ToHtml(GrafikOptionen.Farbe_Saeule_Fahrstrecke))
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
    ''' <summary>
    ''' Builds the currency list with the fixed EUR entry at index 0 (factor 1, today's date), then
    ''' appends entries from Waehrungen.km. Each entry is three length-prefixed strings written by
    ''' BinaryWriter: name, factor and date. FileMode.OpenOrCreate creates an empty file when none
    ''' exists, so a first start yields just the EUR entry.
    ''' </summary>
    Public Sub Read_Waehrungen()
        Dim Pfad As String = HomePfad & "\Preferences\Waehrungen.km"
        Dim InFile As New FileStream(Pfad, FileMode.OpenOrCreate, FileAccess.Read)
        Dim Reader As New BinaryReader(InFile)
        Dim i As Integer
        ReDim Waehrung(0)
        Waehrung(0).Name = "EUR"
        Waehrung(0).Faktor = 1
        Waehrung(0).Datum = Today
        Try
            i = 1
            ' PeekChar returns -1 at the end of the stream, so each pass reads one full
            ' three-string entry. If the file ends inside an entry, the EndOfStreamException is
            ' swallowed, and the element already added by ReDim Preserve keeps only the fields
            ' read so far. A factor or date that CSng or CDate rejects is not caught here and
            ' reaches the caller after Finally has closed the reader.
            Do Until Reader.PeekChar = -1
                ReDim Preserve Waehrung(i)
                Waehrung(i).Name = Reader.ReadString()
                Waehrung(i).Faktor = CSng(Reader.ReadString())
                Waehrung(i).Datum = CDate(Reader.ReadString())
                i = i + 1
            Loop
        Catch ex As EndOfStreamException
        Finally
            Reader.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Stores entries from index 1 upward. Index 0, the built-in EUR entry, is never written
    ''' because Read_Waehrungen recreates it. Only the date part of Datum is saved, converted with
    ''' CStr.
    ''' </summary>
    Public Sub Write_Waehrungen()
        Dim Pfad As String = HomePfad & "\Preferences\Waehrungen.km"
        Dim OutFile As New FileStream(Pfad, FileMode.Create, FileAccess.Write)
        Dim Writer As New BinaryWriter(OutFile)
        Dim i As Integer
        ' With only the EUR entry UBound is 0, so the file is rewritten empty.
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
    ''' Reads Fahrzeuge.km as blocks of five lines (Name, Kraftstoff, KmStand, Baujahr and ID) until
    ''' a line holding only "#". ReDim Preserve Fahrzeuge(Iterator) resizes on every record, so the
    ''' first record shrinks any previous array to one element, and the list ends as long as the
    ''' file's block count. A file holding only "#" leaves Fahrzeuge as it was before the call.
    ''' </summary>
    Public Sub Read_FzgListe()
        Dim Iterator As Integer
        Dim ZeilenWert As String
        Dim Pfad As String = HomePfad & "\Preferences\Fahrzeuge.km"
        Try
            Dim InFile As New FileStream(Pfad, FileMode.Open, FileAccess.Read)
            Dim Reader As New StreamReader(InFile)
            Iterator = 0
            Do
                ZeilenWert = Reader.ReadLine
                If ZeilenWert = "#" Then Exit Do
                ReDim Preserve Fahrzeuge(Iterator)
                Fahrzeuge(Iterator).Name = ZeilenWert
                Fahrzeuge(Iterator).Kraftstoff = Reader.ReadLine
                Fahrzeuge(Iterator).KmStand = CInt(Reader.ReadLine)
                Fahrzeuge(Iterator).Baujahr = CInt(Reader.ReadLine)
                Fahrzeuge(Iterator).ID = CInt(Reader.ReadLine)
                Iterator = Iterator + 1
            Loop
            Reader.Close()
        Catch Ex As FileNotFoundException
            Fahrzeuge = Nothing
            Optionen.DefFzgID = -1
        End Try
    End Sub
    ''' <summary>
    ''' Writes the five-line block of every vehicle and then the "#" terminator that Read_FzgListe
    ''' waits for. The terminator is written even when Fahrzeuge is Nothing, giving a one-line file.
    ''' </summary>
    Public Sub Write_FzgListe()
        Dim Pfad As String = HomePfad & "\Preferences\Fahrzeuge.km"
        Dim OutFile As New FileStream(Pfad, FileMode.Create, FileAccess.Write)
        Dim Writer As New StreamWriter(OutFile)
        Dim Iterator As Integer
        If IsNothing(Fahrzeuge) = False Then
            For Iterator = 0 To UBound(Fahrzeuge)
                Writer.WriteLine(Fahrzeuge(Iterator).Name)
                Writer.WriteLine(Fahrzeuge(Iterator).Kraftstoff)
                Writer.WriteLine(CStr(Fahrzeuge(Iterator).KmStand))
                Writer.WriteLine(CStr(Fahrzeuge(Iterator).Baujahr))
                Writer.WriteLine(CStr(Fahrzeuge(Iterator).ID))
            Next
        End If
        Writer.WriteLine("#")
        Writer.Close()
    End Sub
    ''' <summary>
    ''' Loads a cost file from the given path into a new six-column table without a Vollgetankt
    ''' column, replacing whatever TempTabelle referenced. When Optionen.DefFzgID is -1, nothing is
    ''' read and DateiVorhanden keeps the caller's value, even though the path itself is passed in.
    ''' DateiVorhanden becomes False for a missing file or for one that yields no record.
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
            Dim DatenZeile As DataRow
            Dim TempZeile As String
            Dim InFile As FileStream
            Dim Reader As StreamReader
            Try
                InFile = New FileStream(Pfad, FileMode.Open, FileAccess.Read)
                Reader = New StreamReader(InFile)
                DateiVorhanden = True
                Do
                    ' A record starts with a "$" line, followed by Kostenart, Datum, the first
                    ' remark, any continuation remark lines up to "#", the second remark, the
                    ' amount and the currency. For example, remark lines "A", "B", "#" give
                    ' Bemerkungen_1 "A; B". An amount line that converts to 12.5 is stored as the
                    ' text "12.50", using the current decimal separator.
                    If Reader.ReadLine = "$" Then
                        DatenZeile = TempTabelle.NewRow
                        DatenZeile(0) = Reader.ReadLine
                        DatenZeile(1) = CDate(Reader.ReadLine)
                        DatenZeile(2) = Reader.ReadLine
                        TempZeile = Reader.ReadLine
                        Do While TempZeile <> "#"
                            DatenZeile(2) = DatenZeile(2) & "; " & TempZeile
                            TempZeile = Reader.ReadLine
                        Loop
                        DatenZeile(3) = Reader.ReadLine
                        DatenZeile(4) = Format(CSng(Reader.ReadLine), "0.00")
                        DatenZeile(5) = Reader.ReadLine
                        TempTabelle.Rows.Add(DatenZeile)
                    Else
                        ' A line other than "$" makes the loop read one more line. Reading stops
                        ' only when that line is empty, and ReadLine's Nothing at the end of the
                        ' file also compares equal to "" in VB.
                        If Reader.ReadLine = "" Then
                            If TempTabelle.Rows.Count = 0 Then DateiVorhanden = False
                            Exit Do
                        End If
                    End If
                Loop
                Reader.Close()
            Catch Ex As FileNotFoundException
                DateiVorhanden = False
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Write_XML stores only the rows, and DataTable.ReadXml cannot infer columns. The table is
    ''' therefore rebuilt with the same name and its two columns before loading. When
    ''' Bemerkungen.xml does not exist, the table simply stays empty.
    ''' </summary>
    Public Sub Read_Bemerkungen()
        Dim Pfad As String = HomePfad & "\Preferences\Bemerkungen.xml"
        TabelleBemerkungen = New DataTable("Bemerkungen")
        TabelleBemerkungen.Columns.Add("Feldname", GetType(String))
        TabelleBemerkungen.Columns.Add("Stichwoerter", GetType(String))
        If File.Exists(Pfad) Then Read_XML(TabelleBemerkungen, Pfad)
    End Sub
    ''' <summary>
    ''' Saves the remarks table through Write_XML, which reports errors in a message box instead of
    ''' throwing.
    ''' </summary>
    Public Sub Write_Bemerkungen()
        Dim Pfad As String = HomePfad & "\Preferences\Bemerkungen.xml"
        Write_XML(TabelleBemerkungen, Pfad)
    End Sub

    ''' <summary>
    ''' Loads the driver log of Optionen.DefFzgID. Old "&lt;ID&gt;_Fahrtenbuch*.km" files take
    ''' priority, then a .co file. Either is converted into TabelleFahrtenbuchGesamt and saved at
    ''' once as "&lt;ID&gt;_Fahrtenbuch.csv", so later calls find only the CSV and take the last
    ''' branch. Nothing happens for ID -1.
    ''' </summary>
    Public Sub Read_Fahrtenbuch()
        If Optionen.DefFzgID > -1 Then
            Dim DateiName As String
            DateiName = Dir(HomePfad & "DriverLog\" & Optionen.DefFzgID & "_Fahrtenbuch" & "*.km")
            If DateiName <> "" Then
                Konvertiere_Fahrtenbuch10()
                Write_Fahrtenbuch()
                Exit Sub
            End If
            DateiName = Dir(HomePfad & "DriverLog\" & Optionen.DefFzgID & "_Fahrtenbuch" & "*.co")
            If DateiName <> "" Then
                Konvertiere_Fahrtenbuch20()
                Write_Fahrtenbuch()
                Exit Sub
            End If
            ' Nine columns with Start and Ende typed as Date. Read_CSV_DEF requires the CSV header
            ' to have exactly nine fields and fills columns by position, so this order must match
            ' what Write_CSV produced.
            TabelleFahrtenbuchGesamt = New DataTable("Fahrtenbuch")
            TabelleFahrtenbuchGesamt.Columns.Add("Start")
            TabelleFahrtenbuchGesamt.Columns.Add("Ende")
            TabelleFahrtenbuchGesamt.Columns.Add("km-Start")
            TabelleFahrtenbuchGesamt.Columns.Add("km-Ende")
            TabelleFahrtenbuchGesamt.Columns.Add("km-gefahren")
            TabelleFahrtenbuchGesamt.Columns.Add("Art")
            TabelleFahrtenbuchGesamt.Columns.Add("Reiseziel")
            TabelleFahrtenbuchGesamt.Columns.Add("Reisezweck")
            TabelleFahrtenbuchGesamt.Columns.Add("Besuchte Personen")
            TabelleFahrtenbuchGesamt.Columns(0).DataType = GetType(Date)
            TabelleFahrtenbuchGesamt.Columns(1).DataType = GetType(Date)
            DateiName = HomePfad & "DriverLog\" & Optionen.DefFzgID & "_Fahrtenbuch.csv"
            Read_CSV_DEF(TabelleFahrtenbuchGesamt, DateiName)
        End If
    End Sub
    ''' <summary>
    ''' Saves the whole driver-log table as "&lt;ID&gt;_Fahrtenbuch.csv" in DriverLog, naming it
    ''' after the current Optionen.DefFzgID.
    ''' </summary>
    Public Sub Write_Fahrtenbuch()
        Dim Pfad As String = HomePfad & "DriverLog\" & Optionen.DefFzgID & "_Fahrtenbuch.csv"
        Write_CSV(TabelleFahrtenbuchGesamt, Pfad)
    End Sub

    ''' <summary>
    ''' Loads the two hint flags. A missing file sets both to False and returns early, skipping the
    ''' month check. Otherwise the flags read are cleared whenever the current month is January to
    ''' April, so a flag saved as True survives only a start from May onward. In March, for example,
    ''' both read as False whatever the file holds.
    ''' </summary>
    Public Sub Read_HinwZeitGest()
        ReDim HinwZeitGest(1)
        Dim Pfad As String = HomePfad & "\Preferences\HinwZeitGest.km"
        Try
            Dim InFile As New FileStream(Pfad, FileMode.Open, FileAccess.Read)
            Dim Reader As New StreamReader(InFile)
            HinwZeitGest(0) = CBool(Reader.ReadLine)
            HinwZeitGest(1) = CBool(Reader.ReadLine)
            Reader.Close()
        Catch ex As FileNotFoundException
            HinwZeitGest(0) = False
            HinwZeitGest(1) = False
            Exit Sub
        End Try
        'Reset der Hinweise auch am Beginne des Jahres
        If Today.Month < 5 Then
            HinwZeitGest(0) = False
            HinwZeitGest(1) = False
        End If
    End Sub
    ''' <summary>
    ''' WriteLine of a Boolean produces "True" or "False", the text CBool reads back in
    ''' Read_HinwZeitGest.
    ''' </summary>
    Public Sub Write_HinwZeitGest()
        Dim Pfad As String = HomePfad & "\Preferences\" & "HinwZeitGest.km"
        Dim OutFile As New FileStream(Pfad, FileMode.Create, FileAccess.Write)
        Dim Writer As New StreamWriter(OutFile)
        Writer.WriteLine(HinwZeitGest(0))
        Writer.WriteLine(HinwZeitGest(1))
        Writer.Close()
    End Sub

    ''' <summary>
    ''' Fills German and English cost-type names as parallel arrays, so the same index names the
    ''' same type in both languages. Konvertiere_Kosten20 compares Kostenart with the same texts as
    ''' index 0, "Tanken" and "Fuel".
    ''' </summary>
    Public Sub Establish_Kostenarten()
        ReDim Kostenarten_De(3)
        Kostenarten_De(0) = "Tanken"
        Kostenarten_De(1) = "Service"
        Kostenarten_De(2) = "Fixe Kosten"
        Kostenarten_De(3) = "Sonstiges"
        ReDim Kostenarten_Eng(3)
        Kostenarten_Eng(0) = "Fuel"
        Kostenarten_Eng(1) = "Service"
        Kostenarten_Eng(2) = "Fix costs"
        Kostenarten_Eng(3) = "Miscellaneous"
    End Sub

    ''' <summary>
    ''' Builds a seven-column cost table with Datum as Date, Vollgetankt as Boolean and Betrag as
    ''' Single, then fills it for vehicle ID. Old "&lt;ID&gt;_Kosten*.km" files take priority and
    ''' are converted by Konvertiere_Kosten20, which deletes each one as it reads it. The converted
    ''' rows therefore exist only in Tabelle until Write_Kosten saves them as CSV. Without old files
    ''' the CSV is read, and ID -1 leaves the table empty.
    ''' </summary>
    Public Sub Read_Kosten(ByRef Tabelle As DataTable, ByVal ID As Integer)
        Dim Pfad As String = ""
        Dim FileName As String = ""
        Tabelle = New DataTable("Kosten")
        Tabelle.Columns.Add("Kostenart")
        Tabelle.Columns.Add("Datum")
        Tabelle.Columns.Add("Bemerkungen_1")
        Tabelle.Columns.Add("Bemerkungen_2")
        Tabelle.Columns.Add("Vollgetankt")
        Tabelle.Columns.Add("Betrag")
        Tabelle.Columns.Add("Waehrung")
        Tabelle.Columns(1).DataType = GetType(Date)
        Tabelle.Columns(4).DataType = GetType(Boolean)
        Tabelle.Columns(5).DataType = GetType(Single)
        If ID > -1 Then
            FileName = Dir(HomePfad & "Costs\" & ID & "_Kosten" & "*.km")
            If FileName <> "" Then
                Konvertiere_Kosten20(Tabelle, ID)
            Else
                Pfad = HomePfad & "Costs\" & ID & "_Kosten.csv"
                Read_CSV_DEF(Tabelle, Pfad)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Saves Tabelle as "&lt;ID&gt;_Kosten.csv" in Costs; nothing is written for ID -1.
    ''' </summary>
    Public Sub Write_Kosten(ByRef Tabelle As DataTable, ByVal ID As Integer)
        Dim Pfad As String = ""
        If ID > -1 Then
            Pfad = HomePfad & "Costs\" & ID & "_Kosten.csv"
            Write_CSV(Tabelle, Pfad)
        End If
    End Sub
    ''' <summary>
    ''' Fills ImportTable from a semicolon-separated file whose first line is a header. The header
    ''' is checked only for its field count, which must equal the table's column count; names are
    ''' not compared. Data lines fill columns by position until the first empty line or the end of
    ''' the file, and a line with fewer fields leaves its remaining columns null. Text put into
    ''' Date, Boolean or Single columns is converted by the DataRow; a failure ends the import with
    ''' a message, keeping the rows already added.
    ''' </summary>
    Public Sub Read_CSV_DEF(ByRef ImportTable As DataTable, ByVal Path As String)
        Dim i As Integer = 0
        Dim TempZeile As String = ""
        Dim ArrayZeile() As String
        Dim DatenZeile As DataRow

        ' The outer Try returns silently when the file cannot be opened, for instance when it does
        ' not exist, leaving the table unchanged; the inner Try handles errors while reading.
        Try
            Dim InFile As New FileStream(Path, FileMode.Open, FileAccess.Read)
            Dim Reader As New StreamReader(InFile)

            Try
                TempZeile = Reader.ReadLine
                ArrayZeile = Split(TempZeile, ";")
                If UBound(ArrayZeile) = ImportTable.Columns.Count - 1 Then
                    Do
                        TempZeile = Reader.ReadLine
                        If TempZeile = "" Then Exit Do
                        ArrayZeile = Nothing
                        ArrayZeile = Split(TempZeile, ";")
                        'Mehr Felder als Spalten: ein Feld mit ";" steht in Anführungszeichen (Write_CSV)
                        If UBound(ArrayZeile) > ImportTable.Columns.Count - 1 Then
                            ' Split ignores quotes, so a quoted field containing ";" is cut apart.
                            ' TextFieldParser, whose HasFieldsEnclosedInQuotes is on by default,
                            ' re-reads the line honouring the quotes CSV_Feld writes. With three
                            ' columns, for example, a;"x; y";b splits into four pieces, while the
                            ' parser returns a, x; y and b.
                            Dim Zerleger As New FileIO.TextFieldParser(New StringReader(TempZeile))
                            Zerleger.SetDelimiters(";")
                            ' Keeps leading and trailing spaces inside fields, just as the plain
                            ' Split path does.
                            Zerleger.TrimWhiteSpace = False
                            ArrayZeile = Zerleger.ReadFields
                        End If
                        If UBound(ArrayZeile) >= 0 Then
                            DatenZeile = ImportTable.NewRow
                            ' A line that still has more fields than columns makes DatenZeile(i)
                            ' throw here, and the inner Catch reports it in a message box.
                            For i = 0 To UBound(ArrayZeile)
                                DatenZeile(i) = ArrayZeile(i)
                            Next
                            ImportTable.Rows.Add(DatenZeile)
                        End If
                    Loop
                Else
                    ' On a header mismatch, the message language follows Optionen.Sprache and
                    ' nothing at all is imported from the file.
                    Select Case Optionen.Sprache
                        Case "Deutsch"
                            MsgBox("Datei enstpricht nicht dem definiertem Tabellenformat! Einlesen nicht möglich.", MsgBoxStyle.OkOnly, MsgTitle)
                        Case "English"
                            MsgBox("File does not correspond to the defined table-format! Read-in not possible.", MsgBoxStyle.OkOnly, MsgTitle)
                        Case Else
                            MsgBox("Datei enstpricht nicht dem definiertem Tabellenformat! Einlesen nicht möglich.", MsgBoxStyle.OkOnly, MsgTitle)
                    End Select
                    Reader.Close()
                    Exit Sub
                End If
                Reader.Close()
            Catch e As Exception
                Reader.Close()
                MsgBox(e.Message)
            End Try
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Writes ExportTable as text: a header of column captions joined by ";", then one line per
    ''' row. Each value passes through CSV_Feld so that Read_CSV_DEF can split it back correctly.
    ''' FileMode.Create replaces an existing file. Errors, including a missing folder, are shown in
    ''' a message box rather than thrown, so callers cannot tell whether the file was written.
    ''' </summary>
    Public Sub Write_CSV(ByVal ExportTable As DataTable, ByVal Path As String)
        Dim i As Integer
        Dim k As Integer
        Dim j As Integer
        Dim TempZeile As String
        Try
            Dim OutFile As New FileStream(Path, FileMode.Create, FileAccess.Write)
            ' Encoding.UTF8 writes a byte-order mark at the start of the file, which StreamReader
            ' detects when the file is read back.
            Dim Writer As New StreamWriter(OutFile, System.Text.Encoding.UTF8)
            TempZeile = ""
            If ExportTable IsNot Nothing Then
                ' Every column but the last is followed by a separator and the last is appended on
                ' its own, so columns A, B, C give the header "A;B;C" without a trailing ";".
                If ExportTable.Columns.Count > 1 Then
                    For i = 0 To ExportTable.Columns.Count - 2
                        TempZeile = TempZeile & ExportTable.Columns.Item(i).Caption & ";"
                    Next
                End If
                ' Caption equals the column name unless set otherwise, so the header repeats the
                ' names given to Columns.Add.
                TempZeile = TempZeile & ExportTable.Columns.Item(ExportTable.Columns.Count - 1).Caption
                Writer.WriteLine(TempZeile)
                If ExportTable.Rows.Count > 0 Then
                    For j = 0 To ExportTable.Rows.Count - 1
                        TempZeile = ""
                        If ExportTable.Columns.Count > 1 Then
                            For k = 0 To ExportTable.Columns.Count - 2
                                TempZeile = TempZeile & CSV_Feld(ExportTable.Rows.Item(j).Item(k)) & ";"
                            Next
                        End If
                        TempZeile = TempZeile & CSV_Feld(ExportTable.Rows.Item(j).Item(ExportTable.Columns.Count - 1))
                        Writer.WriteLine(TempZeile)
                    Next
                End If
            End If
            Writer.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, MsgTitle)
        End Try
    End Sub
    'Ein Wert mit ";" wird in Anführungszeichen geschrieben (innere verdoppelt), damit seine Zeile ihre Spalten behält
    Private Function CSV_Feld(ByVal Wert As Object) As String
        ' Concatenating with "" turns the value into text and Nothing into an empty field. Quotes
        ' are added only when the text contains ";": a value a;"b" is written as "a;""b""", while
        ' a value with quotes but no ";" is written unchanged.
        CSV_Feld = "" & Wert
        If InStr(CSV_Feld, ";") > 0 Then CSV_Feld = """" & Replace(CSV_Feld, """", """""") & """"
    End Function

    ''' <summary>
    ''' ReadXml needs the table's columns to exist already; errors are shown in a message box
    ''' instead of being thrown to the caller.
    ''' </summary>
    Public Sub Read_XML(ByVal ImportTable As DataTable, ByVal Path As String) 'ImportTable wird mit Daten aus einer XMl-Datei gefüllt. 
        Try
            ImportTable.ReadXml(Path)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' WriteXml with only a path writes the rows without a schema, which is why Read_Bemerkungen
    ''' defines the columns itself before reading.
    ''' </summary>
    Public Sub Write_XML(ByVal ExportTable As DataTable, ByVal Path As String) 'ExportTable wird in eine XML-Datei geschrieben. 
        Try
            ExportTable.WriteXml(Path)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the files of removed vehicles. It lists the files in HomePfad\OrdnerName that end in
    ''' Endung, takes the text before the first "_" as the vehicle ID, and deletes the file when
    ''' that ID is in LoeschenFzgID. For example, "12_Kosten.csv" yields "12" and is deleted when 12
    ''' is listed. The first name comes from Dir with a pattern; the rest come from repeated
    ''' argument-less Dir calls, which continue the same listing.
    ''' </summary>
    Public Sub Del_AlteDaten(ByVal OrdnerName As String, ByVal Endung As String)
        Dim FileName As String
        Dim DFzgID As String
        Dim Iterator As Integer
        Dim Pos As Integer
        If IsNothing(LoeschenFzgID) = False Then
            FileName = Dir(HomePfad & OrdnerName & "\" & "*" & Endung)
            If FileName <> "" Then
                'Falls die Datei gelöscht werden soll
                DFzgID = ""
                Pos = 1
                ' Collects characters up to the first underscore; this prefix must convert with
                ' CDbl for the comparison below.
                Do Until Mid(FileName, Pos, 1) = "_"
                    DFzgID = DFzgID & Mid(FileName, Pos, 1)
                    Pos = Pos + 1
                Loop
                For Iterator = 0 To UBound(LoeschenFzgID)
                    If CDbl(DFzgID) = LoeschenFzgID(Iterator) Then
                        ' File.Delete does nothing when the file is already gone, so an ID listed
                        ' twice does no harm.
                        File.Delete(HomePfad & OrdnerName & "\" & FileName)
                    End If
                Next
                While True
                    FileName = Dir()
                    If FileName = "" Then Exit While
                    'Falls eine Datei gelöscht werden soll
                    Pos = 1
                    DFzgID = ""
                    Do Until Mid(FileName, Pos, 1) = "_"
                        DFzgID = DFzgID & Mid(FileName, Pos, 1)
                        Pos = Pos + 1
                    Loop
                    For Iterator = 0 To UBound(LoeschenFzgID)
                        If CDbl(DFzgID) = LoeschenFzgID(Iterator) Then
                            File.Delete(HomePfad & OrdnerName & "\" & FileName)
                        End If
                    Next
                End While
            End If
        End If
    End Sub
    ''' <summary>
    ''' Deletes the .km files in the given subfolder whose first line is empty or "#", or that have
    ''' no line at all, since ReadLine's Nothing equals "" in a VB comparison. In Preferences, a
    ''' vehicle list written by Write_FzgListe with no vehicles (a single "#" line) would match.
    ''' Each reader is closed before File.Delete, because the open stream would otherwise block the
    ''' deletion. Finally closes it again, which has no effect on a closed reader.
    ''' </summary>
    Public Sub Del_LeereDateien(ByVal Ordner As String)
        Dim FileName As String
        Dim HelpString As String
        FileName = Dir(HomePfad & "\" & Ordner & "\" & "*.km")
        If FileName = "" Then
            Exit Sub
        End If
        Dim File1 As New FileStream(HomePfad & "\" & Ordner & "\" & FileName, FileMode.Open, FileAccess.Read)
        Dim Reader As New StreamReader(File1)
        HelpString = Reader.ReadLine
        Try
            If HelpString = "" Or HelpString = "#" Then
                Reader.Close()
                File.Delete(HomePfad & "\" & Ordner & "\" & FileName)
            End If
        Catch Ex As EndOfStreamException
            Reader.Close()
            File.Delete(HomePfad & "\" & Ordner & "\" & FileName)
        Finally
            Reader.Close()
        End Try
        ' The remaining files come from argument-less Dir calls that continue the listing started
        ' above.
        While True
            FileName = Dir()
            If FileName = "" Then Exit While
            Dim File2 As New FileStream(HomePfad & "\" & Ordner & "\" & FileName, FileMode.Open, FileAccess.Read)
            Dim Reader1 As New StreamReader(File2)
            HelpString = Reader1.ReadLine
            Try
                If HelpString = "" Or HelpString = "#" Then
                    Reader1.Close()
                    File.Delete(HomePfad & "\" & Ordner & "\" & FileName)
                End If
            Catch Ex As EndOfStreamException
                Reader1.Close()
                File.Delete(HomePfad & "\" & Ordner & "\" & FileName)
            Finally
                Reader1.Close()
            End Try
        End While
    End Sub

    ''' <summary>
    ''' Rebuilds TabelleFahrtenbuchGesamt from all old "&lt;ID&gt;_Fahrtenbuch*.km" files of
    ''' Optionen.DefFzgID, taking each file's year from its name, and deletes those files once all
    ''' were read. The first file's rows go straight into the table; each further file is read into
    ''' TempTable and inserted by year and month. An error in any file ends the routine before the
    ''' deletion. The old files then stay and are converted again on the next call, while the table
    ''' keeps the rows read so far.
    ''' </summary>
    Public Sub Konvertiere_Fahrtenbuch10()
        Dim DateiName As String
        Dim Datei1 As FileStream
        Dim Reader1 As StreamReader
        Dim TempZeile As String
        Dim Iterator As Integer
        Dim Jahr As Integer
        Dim Monat As Integer
        Dim Tag As Integer
        Dim Std As Integer
        Dim Minute As Integer
        Dim DatenZeile As DataRow
        Dim TempTable As DataTable = Nothing
        Dim Zielindex As Integer

        TabelleFahrtenbuchGesamt = New DataTable("Fahrtenbuch")
        TabelleFahrtenbuchGesamt.Columns.Add("Start")
        TabelleFahrtenbuchGesamt.Columns.Add("Ende")
        TabelleFahrtenbuchGesamt.Columns.Add("km-Start")
        TabelleFahrtenbuchGesamt.Columns.Add("km-Ende")
        TabelleFahrtenbuchGesamt.Columns.Add("km-gefahren")
        TabelleFahrtenbuchGesamt.Columns.Add("Art")
        TabelleFahrtenbuchGesamt.Columns.Add("Reiseziel")
        TabelleFahrtenbuchGesamt.Columns.Add("Reisezweck")
        TabelleFahrtenbuchGesamt.Columns.Add("Besuchte Personen")
        TabelleFahrtenbuchGesamt.Columns(0).DataType = GetType(Date)
        TabelleFahrtenbuchGesamt.Columns(1).DataType = GetType(Date)

        If Optionen.DefFzgID > -1 Then
            ' PBar is given a label and the value 10 here, and 30 once the first file is open.
            PBar.Lbl = "Konvertieren des Fahrtenbuches auf das neue Format"
            PBar.Value = 10
            PBar.Show()
            PBar.Refresh()
            'Einlesen alter Datei, zuweisen des Jahres aus dem Dateinamen
            DateiName = Dir(HomePfad & "DriverLog\" & Optionen.DefFzgID & "_Fahrtenbuch" & "*.km")
            If DateiName = "" Then
                Exit Sub
            End If
            Try
                Datei1 = New FileStream(HomePfad & "DriverLog\" & DateiName, FileMode.Open, FileAccess.Read)
                Reader1 = New StreamReader(Datei1)
                PBar.Value = 30
                PBar.Refresh()
                ' The year is the four characters after "<ID>_Fahrtenbuch_" in the file name. For
                ' ID 7 that prefix has 14 characters, so the year is taken from positions 15 to
                ' 18.
                Jahr = CInt(Mid(DateiName, Len(Optionen.DefFzgID & "_Fahrtenbuch" & "_") + 1, 4))
                'Einlesen der alten Daten und zuweisen, Datenanpassungen
                While True
                    ' Each record starts with a start line and an end line. Both go to
                    ' Erm_DatumZeit_Fahrtenbuch_Alt, and the values left in Monat, Tag, Std and
                    ' Minute are combined with the file's year. Then come km-Start, km-Ende,
                    ' km-gefahren, Reiseziel, Reisezweck and Besuchte Personen, and a "#" line
                    ' ends the file. Art is not in the file and is set to "Geschäftlich" for every
                    ' converted trip.
                    TempZeile = Reader1.ReadLine
                    If TempZeile = "#" Then Exit While
                    DatenZeile = TabelleFahrtenbuchGesamt.NewRow
                    Erm_DatumZeit_Fahrtenbuch_Alt(TempZeile, Monat, Tag, Std, Minute)
                    DatenZeile.Item(0) = New DateTime(Jahr, Monat, Tag, Std, Minute, 0)
                    TempZeile = Reader1.ReadLine
                    Erm_DatumZeit_Fahrtenbuch_Alt(TempZeile, Monat, Tag, Std, Minute)
                    DatenZeile.Item(1) = New DateTime(Jahr, Monat, Tag, Std, Minute, 0)
                    DatenZeile.Item(2) = Reader1.ReadLine
                    DatenZeile.Item(3) = Reader1.ReadLine
                    DatenZeile.Item(4) = Reader1.ReadLine
                    DatenZeile.Item(5) = "Geschäftlich"
                    DatenZeile.Item(6) = Reader1.ReadLine
                    DatenZeile.Item(7) = Reader1.ReadLine
                    DatenZeile.Item(8) = Reader1.ReadLine
                    TabelleFahrtenbuchGesamt.Rows.Add(DatenZeile)
                End While
                Reader1.Close()
            Catch
                'Wie bei den weiteren Dateien: die alten Dateien bleiben und werden beim nächsten Mal erneut umgewandelt
                If Not Reader1 Is Nothing Then Reader1.Close()
                Exit Sub
            End Try
            'Einlesen der restlichen alten Dateien, sortieren und einreihen in Gesamttabelle
            While True
                ' Argument-less Dir continues the listing of the pattern used above, yielding the
                ' vehicle's other .km driver-log files.
                DateiName = Dir()
                If DateiName = "" Then
                    Exit While
                End If
                TempTable = New DataTable("Fahrtenbuch")
                TempTable.Columns.Add("Start")
                TempTable.Columns.Add("Ende")
                TempTable.Columns.Add("km-Start")
                TempTable.Columns.Add("km-Ende")
                TempTable.Columns.Add("km-gefahren")
                TempTable.Columns.Add("Art")
                TempTable.Columns.Add("Reiseziel")
                TempTable.Columns.Add("Reisezweck")
                TempTable.Columns.Add("Besuchte Personen")
                TempTable.Columns(0).DataType = GetType(Date)
                TempTable.Columns(1).DataType = GetType(Date)
                Try
                    Datei1 = New FileStream(HomePfad & "DriverLog\" & DateiName, FileMode.Open, FileAccess.Read)
                    Reader1 = New StreamReader(Datei1)
                    'Einlesen der alten Daten und zuweisen, Datenanpassungen
                    Jahr = CInt(Mid(DateiName, Len(Optionen.DefFzgID & "_Fahrtenbuch" & "_") + 1, 4))
                    'Einlesen der alten Daten und zuweisen, Datenanpassungen
                    While True
                        TempZeile = Reader1.ReadLine
                        If TempZeile = "#" Then Exit While
                        DatenZeile = TempTable.NewRow
                        Erm_DatumZeit_Fahrtenbuch_Alt(TempZeile, Monat, Tag, Std, Minute)
                        DatenZeile.Item(0) = New DateTime(Jahr, Monat, Tag, Std, Minute, 0)
                        TempZeile = Reader1.ReadLine
                        Erm_DatumZeit_Fahrtenbuch_Alt(TempZeile, Monat, Tag, Std, Minute)
                        DatenZeile.Item(1) = New DateTime(Jahr, Monat, Tag, Std, Minute, 0)
                        DatenZeile.Item(2) = Reader1.ReadLine
                        DatenZeile.Item(3) = Reader1.ReadLine
                        DatenZeile.Item(4) = Reader1.ReadLine
                        DatenZeile.Item(5) = "Geschäftlich"
                        DatenZeile.Item(6) = Reader1.ReadLine
                        DatenZeile.Item(7) = Reader1.ReadLine
                        DatenZeile.Item(8) = Reader1.ReadLine
                        TempTable.Rows.Add(DatenZeile)
                    End While
                    Reader1.Close()
                    'Prüfen ob zu Beginn oder ans Ende der GesamtTabelle eingereiht werden muss
                    If TempTable.Rows.Count > 0 Then
                        Zielindex = -1
                        For Iterator = 0 To TabelleFahrtenbuchGesamt.Rows.Count - 1
                            ' And binds tighter than Or in VB, so the test reads: the file's year
                            ' is earlier, or the year is equal and its first trip's month is
                            ' earlier. With existing rows from months 1 and 5 of a year, a file of
                            ' that year starting in month 3 gets the index of the month-5 row and
                            ' is inserted before it. A file from a later year matches no row and
                            ' is appended.
                            If Jahr < CDate(TabelleFahrtenbuchGesamt.Rows.Item(Iterator).Item(0)).Year Or Jahr = CDate(TabelleFahrtenbuchGesamt.Rows.Item(Iterator).Item(0)).Year And CDate(TempTable.Rows.Item(0).Item(0)).Month < CDate(TabelleFahrtenbuchGesamt.Rows.Item(Iterator).Item(0)).Month Then
                                Zielindex = Iterator
                                Exit For
                            End If
                        Next
                        If Zielindex > -1 Then
                            For Iterator = 0 To TempTable.Rows.Count - 1
                                DatenZeile = TabelleFahrtenbuchGesamt.NewRow
                                DatenZeile.Item(0) = TempTable.Rows(Iterator).Item(0)
                                DatenZeile.Item(1) = TempTable.Rows(Iterator).Item(1)
                                DatenZeile.Item(2) = TempTable.Rows(Iterator).Item(2)
                                DatenZeile.Item(3) = TempTable.Rows(Iterator).Item(3)
                                DatenZeile.Item(4) = TempTable.Rows(Iterator).Item(4)
                                DatenZeile.Item(5) = TempTable.Rows(Iterator).Item(5)
                                DatenZeile.Item(6) = TempTable.Rows(Iterator).Item(6)
                                DatenZeile.Item(7) = TempTable.Rows(Iterator).Item(7)
                                DatenZeile.Item(8) = TempTable.Rows(Iterator).Item(8)
                                ' Zielindex grows with each insertion, so the file's rows keep
                                ' their own order ahead of the row found above.
                                TabelleFahrtenbuchGesamt.Rows.InsertAt(DatenZeile, Zielindex)
                                Zielindex = Zielindex + 1
                            Next
                        Else
                            For Iterator = 0 To TempTable.Rows.Count - 1
                                DatenZeile = TabelleFahrtenbuchGesamt.NewRow
                                DatenZeile.Item(0) = TempTable.Rows(Iterator).Item(0)
                                DatenZeile.Item(1) = TempTable.Rows(Iterator).Item(1)
                                DatenZeile.Item(2) = TempTable.Rows(Iterator).Item(2)
                                DatenZeile.Item(3) = TempTable.Rows(Iterator).Item(3)
                                DatenZeile.Item(4) = TempTable.Rows(Iterator).Item(4)
                                DatenZeile.Item(5) = TempTable.Rows(Iterator).Item(5)
                                DatenZeile.Item(6) = TempTable.Rows(Iterator).Item(6)
                                DatenZeile.Item(7) = TempTable.Rows(Iterator).Item(7)
                                DatenZeile.Item(8) = TempTable.Rows(Iterator).Item(8)
                                TabelleFahrtenbuchGesamt.Rows.Add(DatenZeile)
                            Next
                        End If
                    End If
                Catch
                    If Not Reader1 Is Nothing Then Reader1.Close()
                    Exit Sub
                End Try
            End While
            'Alle alten Dateien die für das FZG gelten löschen
            DateiName = Dir(HomePfad & "DriverLog\" & Optionen.DefFzgID & "_Fahrtenbuch" & "*.km")
            If DateiName = "" Then
                Exit Sub
            End If
            File.Delete(HomePfad & "DriverLog\" & DateiName)
            While True
                DateiName = Dir()
                If DateiName = "" Then
                    Exit While
                End If
                File.Delete(HomePfad & "DriverLog\" & DateiName)
            End While
        End If
    End Sub
    ''' <summary>
    ''' Reads the single file "&lt;ID&gt;_Fahrtenbuch.co" into a fresh nine-column table and deletes
    ''' the file after a complete read. Each record is eight lines: Start, Ende, km-Start, km-Ende,
    ''' km-gefahren, Reiseziel, Reisezweck and Besuchte Personen; Art is set to "Geschäftlich".
    ''' Start and Ende arrive as text and are converted by the Date columns. On any error the reader
    ''' is closed, the file is kept and the rows read so far stay in the table.
    ''' </summary>
    Public Sub Konvertiere_Fahrtenbuch20()
        Dim DateiName As String
        Dim InFile As FileStream
        Dim Reader As StreamReader
        Dim TempZeile As String
        Dim DatenZeile As DataRow

        TabelleFahrtenbuchGesamt = New DataTable("Fahrtenbuch")
        TabelleFahrtenbuchGesamt.Columns.Add("Start")
        TabelleFahrtenbuchGesamt.Columns.Add("Ende")
        TabelleFahrtenbuchGesamt.Columns.Add("km-Start")
        TabelleFahrtenbuchGesamt.Columns.Add("km-Ende")
        TabelleFahrtenbuchGesamt.Columns.Add("km-gefahren")
        TabelleFahrtenbuchGesamt.Columns.Add("Art")
        TabelleFahrtenbuchGesamt.Columns.Add("Reiseziel")
        TabelleFahrtenbuchGesamt.Columns.Add("Reisezweck")
        TabelleFahrtenbuchGesamt.Columns.Add("Besuchte Personen")
        TabelleFahrtenbuchGesamt.Columns(0).DataType = GetType(Date)
        TabelleFahrtenbuchGesamt.Columns(1).DataType = GetType(Date)
        If Optionen.DefFzgID > -1 Then
            DateiName = HomePfad & "DriverLog\" & Optionen.DefFzgID & "_Fahrtenbuch.co"
            If DateiName <> "" Then
                Try
                    InFile = New FileStream(DateiName, FileMode.Open, FileAccess.Read)
                    Reader = New StreamReader(InFile)
                    While True
                        TempZeile = Reader.ReadLine
                        If TempZeile = "#" Or IsNothing(TempZeile) Then Exit While 'auch am Dateiende: 2.0 legt ein leeres Fahrtenbuch an
                        DatenZeile = TabelleFahrtenbuchGesamt.NewRow
                        DatenZeile.Item(0) = TempZeile
                        DatenZeile.Item(1) = Reader.ReadLine
                        DatenZeile.Item(2) = Reader.ReadLine
                        DatenZeile.Item(3) = Reader.ReadLine
                        DatenZeile.Item(4) = Reader.ReadLine
                        Select Case (Optionen.Sprache)
                            Case "Deutsch"
                                DatenZeile.Item(5) = "Geschäftlich"
                            Case "English"
                                DatenZeile.Item(5) = "Geschäftlich"
                            Case Else
                                DatenZeile.Item(5) = "Geschäftlich"
                        End Select
                        DatenZeile.Item(6) = Reader.ReadLine
                        DatenZeile.Item(7) = Reader.ReadLine
                        DatenZeile.Item(8) = Reader.ReadLine
                        TabelleFahrtenbuchGesamt.Rows.Add(DatenZeile)
                    End While
                    Reader.Close()
                    File.Delete(DateiName)
                Catch Ex As Exception
                    If Not Reader Is Nothing Then Reader.Close()
                    Exit Sub
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Appends the rows of every "&lt;ID&gt;_Kosten*.km" file to Tabelle, which must already have
    ''' the seven columns built by Read_Kosten. Each file is deleted right after it has been read.
    ''' Only FileNotFoundException is caught, so any other error reaches the caller with the earlier
    ''' files already gone and their rows held only in Tabelle.
    ''' </summary>
    Public Sub Konvertiere_Kosten20(ByRef Tabelle As DataTable, ByVal ID As Integer)
        Dim FileName As String = ""
        Dim Iterator As Integer
        Dim TempZeile As String = ""
        Dim TempTable As DataTable
        Dim DatenZeile As DataRow = Nothing
        Dim Zielindex As Integer

        TempTable = Nothing
        Zielindex = -1

        If ID > -1 Then
            FileName = Dir(HomePfad & "Costs\" & ID & "_Kosten" & "*.km")
            If FileName = "" Then
                Exit Sub
            End If
            Try
                Dim File1 As New FileStream(HomePfad & "Costs\" & FileName, FileMode.Open, FileAccess.Read)
                Dim Reader As New StreamReader(File1)
                Do
                    ' Same record layout as in Read_TempKosten. Vollgetankt is not stored in these
                    ' files and is derived from the cost type.
                    If Reader.ReadLine = "$" Then
                        DatenZeile = Tabelle.NewRow
                        DatenZeile.Item(0) = Reader.ReadLine
                        DatenZeile.Item(1) = CDate(Reader.ReadLine)
                        DatenZeile.Item(2) = Reader.ReadLine
                        TempZeile = Reader.ReadLine
                        Do While TempZeile <> "#"
                            DatenZeile.Item(2) = DatenZeile.Item(2) & "; " & TempZeile
                            TempZeile = Reader.ReadLine
                        Loop
                        DatenZeile.Item(3) = Reader.ReadLine
                        If DatenZeile.Item(3) = "#" Then DatenZeile.Item(3) = "" '2.0 schreibt "#" für eine leere zweite Bemerkung, 2.1 ""
                        ' Every record whose Kostenart is "Tanken" or "Fuel" is marked True; all
                        ' other types get False.
                        If DatenZeile.Item(0) = "Tanken" Or DatenZeile.Item(0) = "Fuel" Then
                            DatenZeile.Item(4) = True
                        Else
                            DatenZeile.Item(4) = False
                        End If
                        ' Format rounds the amount to two decimals before it is stored in the
                        ' Single column.
                        DatenZeile.Item(5) = Format(CSng(Reader.ReadLine), "0.00")
                        DatenZeile.Item(6) = Reader.ReadLine
                        Tabelle.Rows.Add(DatenZeile)
                    Else
                        ' As in Read_TempKosten, a non-"$" line costs one more read, and an empty
                        ' line or the end of the file ends this file.
                        If Reader.ReadLine = "" Then Exit Do
                    End If
                Loop
                Reader.Close()
                File.Delete(HomePfad & "Costs\" & FileName)
            Catch Ex As FileNotFoundException
                Exit Sub
            End Try
            'Weitere im Ordner befindliche Kosten-Dateien laden
            While True
                ' Dir without arguments continues the "<ID>_Kosten*.km" listing begun above.
                FileName = Dir()
                If FileName = "" Then Exit While
                TempTable = New DataTable("TempKosten")
                TempTable.Columns.Add("Kostenart")
                TempTable.Columns.Add("Datum")
                TempTable.Columns.Add("Bemerkungen_1")
                TempTable.Columns.Add("Bemerkungen_2")
                TempTable.Columns.Add("Vollgetankt")
                TempTable.Columns.Add("Betrag")
                TempTable.Columns.Add("Waehrung")
                TempTable.Columns(1).DataType = GetType(Date)
                TempTable.Columns(4).DataType = GetType(Boolean)
                TempTable.Columns(5).DataType = GetType(Single)
                Try
                    Dim File2 As New FileStream(HomePfad & "Costs\" & FileName, FileMode.Open, FileAccess.Read)
                    Dim Reader2 As New StreamReader(File2)
                    Do
                        If Reader2.ReadLine = "$" Then
                            DatenZeile = TempTable.NewRow
                            DatenZeile.Item(0) = Reader2.ReadLine
                            DatenZeile.Item(1) = CDate(Reader2.ReadLine)
                            DatenZeile.Item(2) = Reader2.ReadLine
                            TempZeile = Reader2.ReadLine
                            Do While TempZeile <> "#"
                                DatenZeile.Item(2) = DatenZeile.Item(2) & "; " & TempZeile
                                TempZeile = Reader2.ReadLine
                            Loop
                            DatenZeile.Item(3) = Reader2.ReadLine
                            If DatenZeile.Item(3) = "#" Then DatenZeile.Item(3) = "" '2.0 schreibt "#" für eine leere zweite Bemerkung, 2.1 ""
                            If DatenZeile.Item(0) = "Tanken" Or DatenZeile.Item(0) = "Fuel" Then
                                DatenZeile.Item(4) = True
                            Else
                                DatenZeile.Item(4) = False
                            End If
                            DatenZeile.Item(5) = Format(CSng(Reader2.ReadLine), "0.00")
                            DatenZeile.Item(6) = Reader2.ReadLine
                            TempTable.Rows.Add(DatenZeile)
                        Else
                            If Reader2.ReadLine = "" Then Exit Do
                        End If
                    Loop
                    Reader2.Close()
                    File.Delete(HomePfad & "Costs\" & FileName)
                    'Prüfen ob zu Beginn oder ans Ende der GesamtTabelle eingereiht werden muss
                    If TempTable.Rows.Count > 0 Then
                        Zielindex = -1
                        For Iterator = 0 To Tabelle.Rows.Count - 1
                            ' Same ordering rule as in Konvertiere_Fahrtenbuch10, but based on the
                            ' Datum of the file's first row. The file's rows go before the first
                            ' existing row with a later year, or with the same year and a later
                            ' month; otherwise they go at the end.
                            If CDate(TempTable.Rows(0).Item(1)).Year < CDate(Tabelle.Rows(Iterator).Item(1)).Year Or CDate(TempTable.Rows(0).Item(1)).Year = CDate(Tabelle.Rows(Iterator).Item(1)).Year And CDate(TempTable.Rows(0).Item(1)).Month < CDate(Tabelle.Rows(Iterator).Item(1)).Month Then
                                Zielindex = Iterator
                                Exit For
                            End If
                        Next
                        If Zielindex > -1 Then
                            For Iterator = 0 To TempTable.Rows.Count - 1
                                DatenZeile = Tabelle.NewRow
                                DatenZeile.Item(0) = TempTable.Rows(Iterator).Item(0)
                                DatenZeile.Item(1) = TempTable.Rows(Iterator).Item(1)
                                DatenZeile.Item(2) = TempTable.Rows(Iterator).Item(2)
                                DatenZeile.Item(3) = TempTable.Rows(Iterator).Item(3)
                                DatenZeile.Item(4) = TempTable.Rows(Iterator).Item(4)
                                DatenZeile.Item(5) = TempTable.Rows(Iterator).Item(5)
                                DatenZeile.Item(6) = TempTable.Rows(Iterator).Item(6)
                                ' Zielindex is advanced after each insert, so the file's rows stay
                                ' in their own order.
                                Tabelle.Rows.InsertAt(DatenZeile, Zielindex)
                                Zielindex = Zielindex + 1
                            Next
                        Else
                            For Iterator = 0 To TempTable.Rows.Count - 1
                                DatenZeile = Tabelle.NewRow
                                DatenZeile.Item(0) = TempTable.Rows(Iterator).Item(0)
                                DatenZeile.Item(1) = TempTable.Rows(Iterator).Item(1)
                                DatenZeile.Item(2) = TempTable.Rows(Iterator).Item(2)
                                DatenZeile.Item(3) = TempTable.Rows(Iterator).Item(3)
                                DatenZeile.Item(4) = TempTable.Rows(Iterator).Item(4)
                                DatenZeile.Item(5) = TempTable.Rows(Iterator).Item(5)
                                DatenZeile.Item(6) = TempTable.Rows(Iterator).Item(6)
                                Tabelle.Rows.Add(DatenZeile)
                            Next
                        End If
                    End If
                Catch Ex As FileNotFoundException
                    Exit Sub
                End Try
            End While
        End If
    End Sub

End Module
