Imports System.IO
Imports Symbolgruppen_Editor2021

Public Class ModulTests

    <Fact>
    Public Sub Einstellungen_Rundlauf_mit_Leerzeichen_und_Standardwerten()
        ' A fresh GUID folder keeps this options file apart from other runs; the file does not
        ' exist yet, so the first read returns the default "weg".
        Dim Datei As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"), "Optionen.xml")
        Assert.Equal("weg", Init.XMLRead(Datei, "Option", "SGE Location X", "weg"))
        ' Section names may contain backslashes and a colon, and keys may contain spaces; writing
        ' "letzte Tabelle" twice keeps only the second value.
        Init.XMLWrite(Datei, "C:\WDP\Symbole\US", "0042", "Gleis gerade")
        Init.XMLWrite(Datei, "Option", "letzte Tabelle", "US")
        Init.XMLWrite(Datei, "Option", "letzte Tabelle", "EU")
        Assert.Equal("Gleis gerade", Init.XMLRead(Datei, "C:\WDP\Symbole\US", "0042", ""))
        Assert.Equal("EU", Init.XMLRead(Datei, "Option", "letzte Tabelle", ""))
        ' A key that was never written returns the default it is given.
        Assert.Equal("-1", Init.XMLRead(Datei, "Option", "SGE Location Y", "-1"))
        Directory.Delete(Path.GetDirectoryName(Datei), True)
    End Sub

    ''' <summary>SetWidth bricht vor dem Wort um, das die Zeile zu breit macht; ein Wort allein bleibt ganz.</summary>
    <Fact>
    Public Sub Zeilenumbruch_und_XML_Element_des_Hauptfensters()
        Using u As New Umgebung
            Dim f As Hauptfenster = u.Starten()
            Using Schrift As New Font(FontFamily.GenericSansSerif, 10), g As Graphics = f.CreateGraphics()
                ' The limit is the width of "ab L" plus 2, so "ab " fits and "ab Langeswort" does
                ' not. "Langeswort " is wider than the limit yet stays whole on its own line, and
                ' "x y z" shares the last line.
                Dim Breite As Integer = CInt(g.MeasureString("ab L", Schrift).Width) + 2
                Assert.Equal(String.Join(Environment.NewLine, "ab ", "Langeswort ", "x y z"), f.SetWidth("ab Langeswort x y z", Schrift, Breite))
            End Using
            Dim Dokument As New Xml.XmlDocument
            Dim Wurzel As Xml.XmlElement = Dokument.CreateElement("Daten")
            f.CreateXMLElement(Dokument, Wurzel, "Name", "Weiche")
            Assert.Equal("<Daten><Name>Weiche</Name></Daten>", Wurzel.OuterXml)
        End Using
    End Sub

    <Fact>
    Public Sub Backslash_hängt_den_Trenner_an_und_nimmt_ihn_weg()
        Dim t As Char = Path.DirectorySeparatorChar
        ' Backslash adds the separator only when it is missing and removes it only when it is
        ' present.
        Assert.Equal("a" & t, Init.Backslash("a", True))
        Assert.Equal("a" & t, Init.Backslash("a" & t, True))
        Assert.Equal("a", Init.Backslash("a" & t, False))
        Assert.Equal("a", Init.Backslash("a", False))
    End Sub

    ''' <summary>Zellen, die eine Nummer höchstens belegt: Ebenen 0 … 4 und die Seitenkopien (Ebenen 0 … 3) wie Uebertragen und Symbole_löschen.</summary>
    <Fact>
    Public Sub Keine_zwei_Symbolnummern_teilen_eine_Zelle()
        ' The matrix must be filled before it is read.
        Symbol.SetSymbolMatrix()
        Dim Belegt As New Dictionary(Of Point, Integer)
        For nr As Integer = 0 To Init.MaxSymbolNummer
            ' By default the side copies lie 24 and 48 columns to the right; the ranges below
            ' change this, for example 28 and 36 for numbers 0 to 7.
            Dim VersatzX As Integer = 24, VersatzY As Integer = 48
            If nr > 587 And nr < 597 Then VersatzX = 40
            If nr < 8 Then VersatzX = 28 : VersatzY = 36
            If nr > 23 And nr < 28 Then VersatzX = 28 : VersatzY = 32
            If nr > 595 And nr < 604 Then VersatzX = 48 : VersatzY = 56
            Dim m = Symbol.Matrix(nr)
            Dim Zellen As New List(Of Point)
            ' For 390 (x 2, y 90) this claims column 2 at rows 90 to 94, plus columns 26 and 50 at
            ' rows 90 to 93.
            For Ebene As Integer = 0 To Symbol.Ebenen - 1
                Zellen.Add(New Point(m.xMatrix, m.yMatrix + Ebene))
            Next
            For Ebene As Integer = 0 To 3
                Zellen.Add(New Point(m.xMatrix + VersatzX, m.yMatrix + Ebene))
                Zellen.Add(New Point(m.xMatrix + VersatzY, m.yMatrix + Ebene))
            Next
            For Each z As Point In Zellen
                Assert.True(z.X < Symbol.Spalten And z.Y < Symbol.Zeilen, "Nummer " & nr & " liegt außerhalb")
                ' Each cell may be claimed only once; on a clash the message names both numbers.
                Assert.False(Belegt.ContainsKey(z), "Nummer " & nr & " trifft Nummer " & If(Belegt.ContainsKey(z), Belegt(z), 0))
                Belegt(z) = nr
            Next
        Next
    End Sub

    <Fact>
    Public Sub Drehen_führt_zum_Zwilling_und_nach_vier_Vierteln_zurück()
        SkipRotateSymbol.SetSkipRotateSymbolnummer()
        Dim nr As Integer = 3
        ' A quarter turn takes 3 to 4, and four quarter turns bring it back to 3.
        Assert.Equal(4, SkipRotateSymbol.GetSkipRotateSymbolnummer(nr, 90, False))
        For i As Integer = 1 To 4
            nr = SkipRotateSymbol.GetSkipRotateSymbolnummer(nr, 90, False)
        Next
        Assert.Equal(3, nr)
        Assert.Equal(3, SkipRotateSymbol.GetSkipRotateSymbolnummer(3, 0, False))
        ' With the flag True at 0 degrees, applying the mapping twice returns 3; the special
        ' numbers -1, -2, -300, 4010 and 500 pass through unchanged.
        Assert.Equal(3, SkipRotateSymbol.GetSkipRotateSymbolnummer(SkipRotateSymbol.GetSkipRotateSymbolnummer(3, 0, True), 0, True))
        For Each Sonder As Integer In {-1, -2, -300, 4010, 500}
            Assert.Equal(Sonder, SkipRotateSymbol.GetSkipRotateSymbolnummer(Sonder, 90, True))
        Next
    End Sub

End Class
