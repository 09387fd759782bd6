Imports System.IO
Imports Symbolgruppen_Editor2021

''' <summary>
''' Öffne starts the window, chooses table US and clicks TS_Button_Clear before each test marks rows
''' in the free and used tables.
''' </summary>
Public Class FreiBelegtTests

    Friend Shared Function Nummern(ByVal Tabelle As DataGridView) As List(Of String)
        ' Reads column 0 of every row as text, meaning four-digit numbers such as "0390".
        Return Tabelle.Rows.Cast(Of DataGridViewRow).Select(Function(z) CStr(z.Cells(0).Value)).ToList
    End Function

    ''' <summary>Ein Mausklick in die Spalte der Zeile mit der Symbolnummer, wie ihn die Tabelle meldet.</summary>
    Friend Shared Sub Markiere(ByVal Tabelle As DataGridView, ByVal Nummer As String, ByVal Spalte As Integer)
        ' The number must be listed, because IndexOf returns -1 otherwise. OnCellMouseClick is
        ' protected, so reflection calls it with the given column and row to raise the event a
        ' real click raises.
        Dim Zeile As Integer = Nummern(Tabelle).IndexOf(Nummer)
        GetType(DataGridView).GetMethod("OnCellMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Tabelle, {New DataGridViewCellMouseEventArgs(Spalte, Zeile, 1, 1, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))})
    End Sub

    Friend Shared Function Öffne(ByVal u As Umgebung) As Hauptfenster
        Dim f As Hauptfenster = u.Starten()
        TabellenTests.WähleTabelle(f, "US")
        f.TS_Button_Clear.PerformClick()
        Return f
    End Function

    Friend Shared Function Blattpixel(ByVal u As Umgebung, ByVal Größe As Integer, ByVal Nummer As Integer) As Integer
        Using Blatt As New Bitmap(Path.Combine(u.WDP, "Symbole", "US", "US" & Größe & "_v11.PNG"))
            ' The cell pitch is size + 1. SetSymbolMatrix places 390 in the block starting at 28:
            ' 362 = 15 × 24 + 2 gives x 2 and block 3 + 15 = 18, so y is 18 × 5 = 90; at size 28
            ' the sampled pixel is (2·29 + 14, 90·29 + 14) = (72, 2624).
            Return Blatt.GetPixel(Symbol.Matrix(Nummer).xMatrix * (Größe + 1) + Größe \ 2, Symbol.Matrix(Nummer).yMatrix * (Größe + 1) + Größe \ 2).ToArgb
        End Using
    End Function

    ''' <summary>366 bekommt den Zustand 4, der wie Zustand 5 gezeichnet wird.</summary>
    <Fact>
    Public Sub Löschen_leert_das_Symbol_in_allen_Blättern_und_gibt_es_frei()
        Using u As New Umgebung
            Dim USDAT As String = Path.Combine(u.WDP, "Symbole", "US", "US_DATA.DAT")
            ' Reading and writing with Encoding.Default keeps the file's umlauts intact while 366
            ' gets state 4.
            File.WriteAllText(USDAT, File.ReadAllText(USDAT, Text.Encoding.Default).Replace("|0366|Prellbock|0|0|0", "|0366|Prellbock|0|0|4"), Text.Encoding.Default)
            Dim f As Hauptfenster = Öffne(u)
            Dim Größen() As Integer = {12, 16, 20, 24, 28}
            ' Before deleting, 390 must be drawn in every size, so that the later checks show a
            ' real change.
            Assert.All(Größen, Sub(g) Assert.NotEqual(Standardfarbe.ToArgb, Blattpixel(u, g, 390)))
            ' Column 4 of the used table marks a symbol for deletion; both numbers are marked
            ' before a single confirmed clear.
            Markiere(f.DGV_belegteSymbole, "0366", 4)
            Markiere(f.DGV_belegteSymbole, "0390", 4)
            Umgebung.BeantworteMeldung(DialogResult.Yes)
            f.Button_Clear.PerformClick()
            Assert.All(Größen, Sub(g) Assert.Equal(Standardfarbe.ToArgb, Blattpixel(u, g, 390)))
            Assert.All(Größen, Sub(g) Assert.Equal(Standardfarbe.ToArgb, Blattpixel(u, g, 366)))
            Assert.Contains("0390", Nummern(f.DGV_freieSymbole))
            Assert.DoesNotContain("0390", Nummern(f.DGV_belegteSymbole))
            Dim DAT() As String = File.ReadAllLines(Path.Combine(u.WDP, "Symbole", "US", "US_DATA.DAT"), Text.Encoding.Default)
            Dim Eintrag As String = DAT.Single(Function(z) z.Contains("|0390|"))
            ' The deleted 390 keeps one line, now in group "gelöschte Symbole" with -13 and a name
            ' starting "(frei) ".
            Assert.StartsWith("gelöschte Symbole|-13|0390|(frei) ", Eintrag)
            Assert.EndsWith("|1|0|2", Eintrag)
            ' Exactly one SGE_Clear_*.VSL log must name 390, and exactly one US_* backup folder
            ' may exist.
            Dim Log As String = Directory.GetFiles(Init.Verlaufordner, "SGE_Clear_*.VSL").Single
            Assert.Contains("0390", File.ReadAllText(Log))
            Assert.True(Directory.GetDirectories(Init.Verlaufordner, "US_*").Length = 1)
        End Using
    End Sub

    <Fact>
    Public Sub Freigeben_nimmt_das_Symbol_aus_der_Liste_der_freien()
        Using u As New Umgebung
            Dim f As Hauptfenster = Öffne(u)
            ' Column 6 of the free table marks a symbol for release; after the confirmed clear,
            ' 367 moves to the used list.
            Markiere(f.DGV_freieSymbole, "0367", 6)
            Umgebung.BeantworteMeldung(DialogResult.Yes)
            f.Button_Clear.PerformClick()
            Assert.DoesNotContain("0367", Nummern(f.DGV_freieSymbole))
            Assert.Contains("0367", Nummern(f.DGV_belegteSymbole))
            Assert.Contains("freie Symbole|-13|0367|(frei) Symbol|0|0|0", File.ReadAllLines(Path.Combine(u.WDP, "Symbole", "US", "US_DATA.DAT"), Text.Encoding.Default))
        End Using
    End Sub

    ''' <summary>Ohne Expertenmodus fehlen in Projekten verwendete Symbole (370 in Anlage1); mit ihm zeigt sie der Filter rot.</summary>
    <Fact>
    Public Sub Verwendete_Symbole_nur_im_Expertenmodus_ohne_Filter()
        Using u As New Umgebung
            Assert.DoesNotContain("0370", Nummern(Öffne(u).DGV_freieSymbole))
        End Using
        Using u As New Umgebung("<Eintrag Name=""Expertenmodus"" Wert=""True"" />")
            Dim f As Hauptfenster = Öffne(u)
            ' Turning the checkbox off is what brings 370 into the free list, drawn in red.
            f.CheckBox_verwendeteSymbole.Checked = True
            Assert.DoesNotContain("0370", Nummern(f.DGV_freieSymbole))
            f.CheckBox_verwendeteSymbole.Checked = False
            Dim Zeile As Integer = Nummern(f.DGV_freieSymbole).IndexOf("0370")
            Assert.Equal(Color.Red, f.DGV_freieSymbole.Rows(Zeile).DefaultCellStyle.ForeColor)
            Assert.Contains("0365", Nummern(f.DGV_belegteSymbole))
        End Using
    End Sub

    ''' <summary>Löschen und Freigeben schließen sich je Zeile aus; die Abwahl zeigt die Nummern, Zurücksetzen nimmt alle Marken.</summary>
    <Fact>
    Public Sub Marken_schließen_sich_aus_und_lassen_sich_zurücksetzen()
        Using u As New Umgebung
            Dim f As Hauptfenster = Öffne(u)
            Assert.False(f.Button_ResetAuswahl.Enabled)
            ' Marking 367 for deletion and then for release leaves only the release mark, and any
            ' mark enables the reset button.
            Markiere(f.DGV_freieSymbole, "0367", 4)
            Markiere(f.DGV_freieSymbole, "0367", 6)
            Dim Zeile As Integer = Nummern(f.DGV_freieSymbole).IndexOf("0367")
            Assert.False(CBool(f.DGV_freieSymbole(4, Zeile).Value))
            Assert.True(CBool(f.DGV_freieSymbole(6, Zeile).Value))
            Assert.True(f.Button_ResetAuswahl.Enabled)
            Markiere(f.DGV_belegteSymbole, "0390", 4)
            ' The Abwahl panel lists the marked numbers from both tables, separated by commas.
            f.CBox_Abwahl.Checked = True
            Assert.True(f.Panel_Abwahl.Visible)
            Assert.Equal("0367, 0390", f.TBox_Abwahl.Text)
            f.Button_ResetAuswahl.PerformClick()
            Assert.False(f.Button_ResetAuswahl.Enabled)
            Assert.False(CBool(f.DGV_freieSymbole(6, Zeile).Value))
            Assert.Equal("", f.TBox_Abwahl.Text)
            ' Ohne Marken meldet Button_Clear nur, dass nichts gewählt ist, und sichert nichts.
            Umgebung.BeantworteMeldung(DialogResult.OK)
            f.Button_Clear.PerformClick()
            ' No backup folder may appear; the check also passes when the history folder does not
            ' exist at all.
            Assert.False(Directory.Exists(Init.Verlaufordner) AndAlso Directory.GetDirectories(Init.Verlaufordner).Length > 0)
        End Using
    End Sub

End Class
