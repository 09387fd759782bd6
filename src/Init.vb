Imports System.IO
Imports System.Xml

''' <summary>
''' Gemeinsame Daten und Hilfsfunktionen des Symbolgruppen-Editors: Optionen, Pfade der
''' Symboltabellen, Daten des Symbol-Editors, XML-Dateien und DAT-Dateien der Tabellen.
''' </summary>
Public Module Init

#Region "Programm und Optionen"
    Public Beta As Boolean = False
    Public Expertenmodus As Boolean = False
    Public NoTooltip As Boolean = False
    Public Splash As Boolean = False
    Public SGEPos As Boolean = True
    Public WDPVersion As Boolean = False
    Public Clear_FileList As Boolean = False
    Public ChangeSymbol As Boolean = False
    Public ChangeTemplate As Boolean = False
    Public Hervorheben As Boolean = False
    Public KoorWeg As Boolean = False

    Public StartProg As Integer = 1
    Public BzS_aktiv As Integer = 1
    Public Letzte_BzS_aktiv As Integer = 1
    ''' <summary>
    ''' Both coordinates start at -1, the same value Einstellungen_laden uses as the default when
    ''' the options file has no stored window position.
    ''' </summary>
    Public SGEPosX As Integer = -1
    Public SGEPosY As Integer = -1
    Public SplitterGruppen As Integer = 200
    Public KleinstesSGTemplate As Integer = 3
    Public Anzahl_UT As Integer = 0
    ''' <summary>
    ''' The arrays in TabellenSymbole are declared with this constant as their upper bound, so each
    ''' has one slot per symbol number from 0 up to and including it, indexed by the number
    ''' directly.
    ''' </summary>
    Public Const MaxSymbolNummer As Integer = 1379
    Public MyProgVer As String = ""

    Public Hauptordner As String = ""
    Public Options_Datei As String = ""
    Public Verlaufordner As String = ""
    Public Bildordner As String = ""
    Public WDPordner As String = ""
    Public WDPSymbolordner As String = "Symbole"
    Public WDPProjektordner As String = "Projekte"
    Public LetzteVorlage As String = ""
    Public LetzterVorlagenpfad As String = ""
    ''' <summary>
    ''' A VB array declared with upper bound 8 holds nine paths, indices 0 through 8.
    ''' </summary>
    Public Help_Datei(8) As String
    ''' <summary>Index 0 zählt die Originaltabellen des WDP, die Einträge 1 … n sind ihre Ordnernamen in Kleinschrift.</summary>
    Public SymOriginal() As String
    Public Kategorienamen() As String
    ''' <summary>
    ''' Set by Einstellungen_laden to LastFiles.txt in the per-user data folder, next to the options
    ''' file.
    ''' </summary>
    Public _Datafile As FileInfo
#End Region

#Region "Template-Editor: Werte für seine Dialoge"
    Public XAusdehnung, YAusdehnung As Integer
    Public TempNoTab() As String
    Public TempNoTabGesamt As Integer
    '''<summary>0: Gruppe, 1: Symbolgruppe.</summary>
    Public TempNoTabVar As Integer
    Public Gruppensymbolnummer As Integer
    '''<summary>Mausposition beim Klick in die Tabelle; dort öffnet NoTabelCheck.</summary>
    Public pNFS As Point
#End Region

#Region "Symboltabellen (Index 1 … Anzahl_UT)"
    Public Sprache() As String
    Public Symbolpfad() As String
    Public NameDAT_Datei() As String
    Public Template_Datei() As String
    Public Sym12Bild_Datei(), Sym16Bild_Datei(), Sym20Bild_Datei(), Sym24Bild_Datei(), Sym28Bild_Datei() As String
    Public Sym12Bild_Datei_PNG(), Sym16Bild_Datei_PNG(), Sym20Bild_Datei_PNG(), Sym24Bild_Datei_PNG(), Sym28Bild_Datei_PNG() As String
    Public User_Symboltabellen() As String
    ''' <summary>
    ''' A single shared instance; its arrays are allocated when it is constructed and keep their
    ''' size, so reloading a table overwrites slots rather than resizing.
    ''' </summary>
    Public TabSymbole As New TabellenSymbole
#End Region

#Region "Symbol-Editor"
    Public SymbolH As Integer = 1
    Public SymbolV As Integer = 1
    Public Symbolnummer As Integer = 0
    Public TextBildNummer As Integer = 1
    ''' <summary>
    ''' Like SyNrManuell and Koordinaten, sized with upper bound 64, giving 65 slots indexed 0
    ''' through 64.
    ''' </summary>
    Public Symboltyp(64) As Integer
    Public SyNrManuell(64) As Integer
    Public Koordinaten(64) As Integer
    Public Kategorie As String = "Sonstiges"
    Public NotizInhalt As String = ""
    ''' <summary>
    ''' The initializer runs when the module is first used and goes through Standardfarbe, FarbenHex
    ''' and Farbliste, so the colour list must have an entry at index 138 before anything else in
    ''' the module can be touched.
    ''' </summary>
    Public MyColor As Color = Standardfarbe()
    Public Farbe1 As Color
    Public Farbe2 As Color
    Public zentrieren As Boolean = True
    Public AusrichtungOL, AusrichtungOR, AusrichtungUL, AusrichtungUR As Boolean

    Public Text1 As String = "", Text2 As String = "", Text3 As String = "", Text4 As String = ""
    Public Textfontname1 As String = "Arial", Textfontname2 As String = "Arial", Textfontname3 As String = "Arial", Textfontname4 As String = "Arial"
    Public Textgröße1 As Integer = 20, Textgröße2 As Integer = 20, Textgröße3 As Integer = 20, Textgröße4 As Integer = 20
    Public Textfarbe1 As Color = Color.Black, Textfarbe2 As Color = Color.Black, Textfarbe3 As Color = Color.Black, Textfarbe4 As Color = Color.Black
    Public Textfett1, Textfett2, Textfett3, Textfett4 As Boolean
    Public Textkursiv1, Textkursiv2, Textkursiv3, Textkursiv4 As Boolean
    Public Textunterstrichen1, Textunterstrichen2, Textunterstrichen3, Textunterstrichen4 As Boolean
    Public Textdurchgestrichen1, Textdurchgestrichen2, Textdurchgestrichen3, Textdurchgestrichen4 As Boolean
    Public Textposition1_X, Textposition1_Y, Textposition2_X, Textposition2_Y As Integer
    Public Textposition3_X, Textposition3_Y, Textposition4_X, Textposition4_Y As Integer
    Public Textwinkel1, Textwinkel2, Textwinkel3, Textwinkel4 As Integer

    Public Einfügen_Ok As Boolean = False

    ''' <summary>Verkleinerung der Schriftgröße in Pixel für die Vorschauen 28, 24, 20, 16 und 12 (Index 0 … 4).</summary>
    Public Punktweite20() As Integer = {0, 3, 6, 9, 11}
    ''' <summary>
    ''' Each Punktweite array follows the same layout as Punktweite20: five reductions in the order
    ''' of the previews 28, 24, 20, 16 and 12, growing with the base font size.
    ''' </summary>
    Public Punktweite22() As Integer = {0, 3, 6, 9, 13}
    Public Punktweite24() As Integer = {0, 3, 7, 10, 14}
    Public Punktweite26() As Integer = {0, 4, 7, 11, 15}
    Public Punktweite28() As Integer = {0, 4, 8, 12, 16}
    Public Punktweite36() As Integer = {0, 5, 10, 15, 21}
    Public Punktweite48() As Integer = {0, 7, 14, 21, 27}
    ''' <summary>
    ''' Arrays are reference types, so this points at the same array as Punktweite20; writing an
    ''' element through PunktweiteTemp changes Punktweite20 as well, and switching sizes means
    ''' assigning another array.
    ''' </summary>
    Public PunktweiteTemp() As Integer = Punktweite20
#End Region

    ''' <summary>Was die DAT-Datei einer Tabelle über jede Symbolnummer sagt.</summary>
    Public Class TabellenSymbole
        Public Exist(MaxSymbolNummer) As Boolean
        Public Free(MaxSymbolNummer) As Boolean
        Public Typ(MaxSymbolNummer) As Integer
        Public ViewImage(MaxSymbolNummer) As Integer
        Public Image(MaxSymbolNummer) As Image
    End Class

    Public Structure MultiScreenBounds
        ''' <summary>
        ''' The four edges of the rectangle that encloses the working areas of all screens, as
        ''' filled by getMultiScreenBounds.
        ''' </summary>
        Public outerLeft, outerTop, outerRight, outerBottom As Integer
    End Structure

    ''' <summary>
    ''' Hängt den Pfadtrenner an (True) oder entfernt ihn am Ende (False). Der Trenner ist der des Systems
    ''' (unter Windows der Backslash), damit auch Image.FromFile die zusammengesetzten Pfade öffnet.
    ''' </summary>
    Public Function Backslash(ByVal Pfad As String, ByVal Anhaengen As Boolean) As String
        If Pfad Is Nothing Then Pfad = ""
        ' TrimEnd removes every trailing separator, so both "C:\WDP\\" and "C:\WDP" give "C:\WDP";
        ' appending then yields exactly one "C:\WDP\". A Nothing path becomes "" and, when
        ' appending, just the separator.
        Pfad = Pfad.TrimEnd("\"c, Path.DirectorySeparatorChar)
        If Anhaengen Then Return Pfad & Path.DirectorySeparatorChar
        Return Pfad
    End Function

    Public Function MyVersion() As String
        Return My.Application.Info.Version.Major.ToString & "." & My.Application.Info.Version.Minor.ToString
    End Function

    ''' <summary>Originaltabellen des WDP, die der Editor nicht bearbeitet, und die Kategorien der Symbole.</summary>
    Public Sub SymZuweisen()
        SymOriginal = {"1", "sym"}
        ' Seven categories; the default Kategorie of the symbol editor, "Sonstiges", is the last
        ' of them.
        Kategorienamen = {"Gleise", "Weichen", "Signale", "Bahnübergänge", "Gebäude", "Beschriftung", "Sonstiges"}
    End Sub

    Public Sub Einstellungen_laden()
        Hauptordner = My.Application.Info.DirectoryPath
        ' All per-user files live in one folder under the roaming application data; the paths are
        ' fixed here before any XMLRead below, because each read uses Options_Datei.
        Dim Datenordner As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Symbolgruppen Editor 2021")
        Options_Datei = Path.Combine(Datenordner, "SGE_Optionen.xml")
        Verlaufordner = Path.Combine(Datenordner, "Verlauf")
        ' CreateDirectory also creates the missing parent data folder and does nothing when both
        ' already exist.
        Directory.CreateDirectory(Verlaufordner)
        _Datafile = New FileInfo(Path.Combine(Datenordner, "LastFiles.txt"))
        ' XMLRead returns the given default when the options file does not exist yet, so a first
        ' start fills every option with its default without any file being written.
        Bildordner = XMLRead(Options_Datei, "Option", "Bildordner", Environment.GetFolderPath(Environment.SpecialFolder.MyPictures))
        WDPordner = XMLRead(Options_Datei, "Option", "WDP Verzeichnis", "")
        WDPSymbolordner = XMLRead(Options_Datei, "Option", "WDP Symbolordner", "Symbole")
        WDPProjektordner = XMLRead(Options_Datei, "Option", "WDP Projektordner", "Projekte")
        ' Needs WDPordner and WDPSymbolordner from the two reads above; for example "D:\WDP" and
        ' "Symbole" test the folder "D:\WDP\Symbole", and an empty WDPordner gives False without
        ' touching the disk.
        WDPVersion = WDPordner <> "" AndAlso Directory.Exists(Backslash(WDPordner, True) & WDPSymbolordner)
        ' Only the exact text "True" switches an option on; "true" or any other stored text leaves
        ' it False.
        Expertenmodus = XMLRead(Options_Datei, "Option", "Expertenmodus", "False") = "True"
        NoTooltip = XMLRead(Options_Datei, "Option", "Keine Tooltips", "False") = "True"
        Clear_FileList = XMLRead(Options_Datei, "Option", "Dateiliste löschen", "False") = "True"
        SGEPos = XMLRead(Options_Datei, "Option", "SGE Position merken", "True") = "True"
        ' CInt needs the stored text to be numeric; a missing entry yields the default in quotes,
        ' while an entry without a Wert attribute yields "", which CInt cannot convert.
        StartProg = CInt(XMLRead(Options_Datei, "Option", "Startanzeige", "1"))
        Letzte_BzS_aktiv = CInt(XMLRead(Options_Datei, "Option", "letzte Anzeige", "1"))
        SGEPosX = CInt(XMLRead(Options_Datei, "Option", "SGE Location X", "-1"))
        SGEPosY = CInt(XMLRead(Options_Datei, "Option", "SGE Location Y", "-1"))
        SplitterGruppen = CInt(XMLRead(Options_Datei, "Option", "SplitterGruppen", "200"))
    End Sub

    ''' <summary>Umfasst alle Bildschirme, damit eine gespeicherte Fensterposition geprüft werden kann.</summary>
    Public Function getMultiScreenBounds() As MultiScreenBounds
        ' The edges start at the opposite extremes so the first screen sets all four; for two
        ' screens spanning 0 to 1920 and 1920 to 3840 in X the result is left 0 and right 3840.
        Dim b As New MultiScreenBounds With {.outerLeft = Integer.MaxValue, .outerTop = Integer.MaxValue, .outerRight = Integer.MinValue, .outerBottom = Integer.MinValue}
        For Each s As Screen In Screen.AllScreens
            b.outerLeft = Math.Min(b.outerLeft, s.WorkingArea.Left)
            b.outerTop = Math.Min(b.outerTop, s.WorkingArea.Top)
            b.outerRight = Math.Max(b.outerRight, s.WorkingArea.Right)
            b.outerBottom = Math.Max(b.outerBottom, s.WorkingArea.Bottom)
        Next
        Return b
    End Function

#Region "XML-Dateien: <Daten><Abschnitt Name=…><Eintrag Name=… Wert=…/></Abschnitt></Daten>"
    Public Sub XMLCreate(ByVal Datei As String)
        ' GetFullPath first, because for a bare file name GetDirectoryName returns "" and
        ' CreateDirectory rejects an empty path; this way the current folder is used.
        Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(Datei)))
        Dim doc As New XmlDocument
        doc.AppendChild(doc.CreateXmlDeclaration("1.0", "utf-8", Nothing))
        ' The root element Daten is what XMLEintrag expects as DocumentElement when it looks for
        ' sections.
        doc.AppendChild(doc.CreateElement("Daten"))
        doc.Save(Datei)
    End Sub

    Private Function XMLEintrag(ByVal doc As XmlDocument, ByVal Abschnitt As String, ByVal Schluessel As String, ByVal Anlegen As Boolean) As XmlElement
        Dim sektion As XmlElement = Nothing
        ' GetElementsByTagName searches descendants at any depth; the loop does not stop, so with
        ' duplicate section names the last one wins, whereas the entry loop below returns the
        ' first match.
        For Each el As XmlElement In doc.DocumentElement.GetElementsByTagName("Abschnitt")
            If el.GetAttribute("Name") = Abschnitt Then sektion = el
        Next
        If sektion Is Nothing Then
            ' In read mode the document is left unchanged and Nothing tells the caller to use its
            ' default; in write mode a missing section and entry are created and appended at the
            ' end.
            If Not Anlegen Then Return Nothing
            sektion = doc.CreateElement("Abschnitt")
            sektion.SetAttribute("Name", Abschnitt)
            doc.DocumentElement.AppendChild(sektion)
        End If
        For Each el As XmlElement In sektion.GetElementsByTagName("Eintrag")
            If el.GetAttribute("Name") = Schluessel Then Return el
        Next
        If Not Anlegen Then Return Nothing
        Dim eintrag As XmlElement = doc.CreateElement("Eintrag")
        eintrag.SetAttribute("Name", Schluessel)
        sektion.AppendChild(eintrag)
        Return eintrag
    End Function

    Public Function XMLRead(ByVal Datei As String, ByVal Abschnitt As String, ByVal Schluessel As String, ByVal Standard As String) As String
        ' A missing file is not created here; only XMLWrite creates files.
        If String.IsNullOrEmpty(Datei) OrElse Not File.Exists(Datei) Then Return Standard
        Try
            Dim doc As New XmlDocument
            doc.Load(Datei)
            Dim eintrag As XmlElement = XMLEintrag(doc, Abschnitt, Schluessel, False)
            If eintrag Is Nothing Then Return Standard
            ' GetAttribute returns an empty string when Wert is absent, so an entry without a
            ' value reads as "" rather than as the default.
            Return eintrag.GetAttribute("Wert")
        Catch ex As XmlException
            Return Standard
        End Try
    End Function

    Public Sub XMLWrite(ByVal Datei As String, ByVal Abschnitt As String, ByVal Schluessel As String, ByVal Wert As String)
        ' Each call loads the whole file, changes a single entry and saves it again, so a series
        ' of writes reads and rewrites the file once per value.
        If Not File.Exists(Datei) Then XMLCreate(Datei)
        Dim doc As New XmlDocument
        doc.Load(Datei)
        XMLEintrag(doc, Abschnitt, Schluessel, True).SetAttribute("Wert", Wert)
        doc.Save(Datei)
    End Sub
#End Region

#Region "Bits"
    Public Function BitSet(ByVal Wert As Integer, ByVal Bit As Integer) As Integer
        ' Sets one bit without touching the others, e.g. BitSet(1, 1) gives 3.
        Return Wert Or (1 << Bit)
    End Function

    Public Function IsBitSet(ByVal Wert As Integer, ByVal Bit As Integer) As Boolean
        Return (Wert And (1 << Bit)) <> 0
    End Function

    ''' <summary>Flex-Markierung: Bit 0 dehnt in X, Bit 1 in Y; 1 gesetzt, 0 nicht (Wert der Attribute FlexibleX, FlexibleY).</summary>
    Public Function IsFlexX_Bit(ByVal Flex As Integer) As Integer
        ' For Flex 2 only bit 1 is set, so IsFlexX_Bit returns 0 and IsFlexY_Bit returns 1; Flex 3
        ' gives 1 for both.
        Return If(IsBitSet(Flex, 0), 1, 0)
    End Function

    Public Function IsFlexY_Bit(ByVal Flex As Integer) As Integer
        Return If(IsBitSet(Flex, 1), 1, 0)
    End Function
#End Region

    ''' <summary>Die benannten Farben (ohne Systemfarben) der Farbauswahl.</summary>
    Public Function Farbliste() As KnownColor()
        ' The list follows the order of the KnownColor enum with system colours removed and is
        ' rebuilt on every call, including each call of FarbenHex.
        Return CType([Enum].GetValues(GetType(KnownColor)), KnownColor()).Where(Function(k) Not Color.FromKnownColor(k).IsSystemColor).ToArray
    End Function

    ''' <summary>Farbe Index der Farbliste als HTML-Code; Index 138 (WhiteSmoke) ist der Hintergrund der Symboltabellen.</summary>
    Public Function FarbenHex(ByVal Index As Integer) As String
        Dim c As Color = Color.FromKnownColor(Farbliste()(Index))
        ' "X2" pads each channel to two uppercase hex digits, e.g. R = 5 becomes "05"; the alpha
        ' channel is not part of the code.
        Return "#" & c.R.ToString("X2") & c.G.ToString("X2") & c.B.ToString("X2")
    End Function

    ''' <summary>Hintergrund eines neuen Symbols: der Hintergrund der Symboltabellen.</summary>
    Public Function Standardfarbe() As Color
        ' The colour is rebuilt from the six-digit code, so it carries that entry's RGB values
        ' rather than the KnownColor itself.
        Return ColorTranslator.FromHtml(FarbenHex(138))
    End Function

#Region "DAT-Datei einer Symboltabelle: Zeilen 'Gruppe|Typ|Nummer|Name|Frei|Bild|Zustand', Kopfzeile '#Beschreibung|Text'"
    Public Function TableBeschreibungRead(ByVal NameDAT As String) As String
        ' Read with the system's default ANSI encoding, as in every DAT routine here; the first
        ' description line wins and Substring(14) skips the 14 characters of "#Beschreibung|".
        For Each Zeile As String In File.ReadAllLines(NameDAT, Text.Encoding.Default)
            If Zeile.StartsWith("#Beschreibung|") Then Return Zeile.Substring(14)
        Next
        Return ""
    End Function

    ''' <summary>Ersetzt den Eintrag der Symbolnummer (oder hängt ihn an); der Zustand des Platzes bleibt.</summary>
    Public Sub SymbolnummerClearWrite(ByVal NameDAT As String, ByVal Gruppe As String, ByVal Typ As String, ByVal Nummer As String, ByVal Name As String, ByVal Frei As String, ByVal Bild As Integer)
        Dim Zeilen As New List(Of String)(File.ReadAllLines(NameDAT, Text.Encoding.Default))
        Dim i As Integer = DATZeile(Zeilen, Nummer)
        ' Val in DATZeile matches numerically, so Nummer "12" finds a line stored as "0012".
        Dim Alt() As String = If(i >= 0, Split(Zeilen(i), "|"), {})
        ' The old seventh field is carried over; for a new line, or an old line with fewer than
        ' seven fields, it becomes "0".
        Dim Zustand As String = If(Alt.Length > 6, Alt(6), "0")
        ' The number is written with at least four digits: "12" becomes "0012", while 12345 stays
        ' "12345". An old line "A|1|0012|Alt|1|0|3" becomes "Gruppe|Typ|0012|Name|Frei|Bild|3".
        Dim Eintrag As String = String.Join("|", {Gruppe, Typ, CInt(Nummer).ToString("0000"), Name, Frei, Bild.ToString, Zustand})
        If i >= 0 Then Zeilen(i) = Eintrag Else Zeilen.Add(Eintrag)
        File.WriteAllLines(NameDAT, Zeilen, Text.Encoding.Default)
    End Sub

    ''' <summary>Gibt die Symbolnummer frei: ihr Eintrag verliert die Markierung als freies Symbol.</summary>
    Public Sub SymbolnummerFreeClear(ByVal NameDAT As String, ByVal Nummer As String)
        Dim Zeilen As New List(Of String)(File.ReadAllLines(NameDAT, Text.Encoding.Default))
        Dim i As Integer = DATZeile(Zeilen, Nummer)
        ' An unknown number leaves the file untouched, not even rewritten.
        If i < 0 Then Exit Sub
        Dim Felder() As String = Split(Zeilen(i), "|")
        ' A line with five or more fields gets its fifth field set to "0"; a shorter line is
        ' written back unchanged.
        If Felder.Length > 4 Then Felder(4) = "0"
        Zeilen(i) = String.Join("|", Felder)
        File.WriteAllLines(NameDAT, Zeilen, Text.Encoding.Default)
    End Sub

    ''' <summary>Entfernt leere Zeilen und Einträge ohne Nummer.</summary>
    Public Sub ClearNothingFolder(ByVal NameDAT As String)
        Dim Zeilen As New List(Of String)
        For Each Zeile As String In File.ReadAllLines(NameDAT, Text.Encoding.Default)
            ' Lines starting with "#" are kept; every other line needs at least three fields with
            ' a numeric third one, so "" and "A|B" are dropped while "G|1|0012|Name" stays.
            If Zeile.StartsWith("#") OrElse (Split(Zeile, "|").Length > 2 AndAlso IsNumeric(Split(Zeile, "|")(2))) Then Zeilen.Add(Zeile)
        Next
        File.WriteAllLines(NameDAT, Zeilen, Text.Encoding.Default)
    End Sub

    ''' <summary>Index der Zeile mit der Symbolnummer, -1 ohne.</summary>
    Private Function DATZeile(ByVal Zeilen As List(Of String), ByVal Nummer As String) As Integer
        ' Returns the first match only; header lines are skipped, and since Val of non-numeric
        ' text is 0, a line with a non-numeric third field matches Nummer "0".
        Return Zeilen.FindIndex(Function(Zeile) Not Zeile.StartsWith("#") AndAlso Split(Zeile, "|").Length > 2 AndAlso Val(Split(Zeile, "|")(2)) = Val(Nummer))
    End Function
#End Region

End Module
