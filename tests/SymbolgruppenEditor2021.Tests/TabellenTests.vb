Imports System.IO
Imports Symbolgruppen_Editor2021

Public Class TabellenTests

    ''' <summary>
    ''' Matching on the code plus a space keeps E from matching an EU entry. If several entries
    ''' match, the last one wins; if none match, the selection is left unchanged.
    ''' </summary>
    Friend Shared Sub WähleTabelle(ByVal f As Hauptfenster, ByVal cc As String)
        For Each Eintrag As Object In f.CB_Usertabellen.Items
            If Eintrag.ToString.StartsWith(cc & " ") Then f.CB_Usertabellen.SelectedItem = Eintrag
        Next
    End Sub

    <Fact>
    Public Sub Verzeichnis_wählen_sucht_die_Tabellen_dort()
        Using u As New Umgebung
            ' Overwriting the options without a WDP directory makes the start find no tables.
            File.WriteAllText(u.OptionsDatei, "<?xml version=""1.0""?><Daten />")
            Dim f As Hauptfenster = u.Starten()
            Assert.Equal(0, f.CB_Usertabellen.Items.Count)
            ' SelectedPath is set inside the dialog answer before confirming. Afterwards the
            ' label, the stored option and the two stub tables must reflect the chosen directory.
            Umgebung.Beantworte(Of Form)(Sub(d)
                                             f.FolderBrowserDialog1.SelectedPath = u.WDP
                                             d.DialogResult = DialogResult.OK
                                         End Sub)
            f.TS_Button_Tabelle.PerformClick()
            f.Button_Verzeichnis.PerformClick()
            Assert.Equal(u.WDP, f.Label_WDPVerz.Text)
            Assert.Equal(u.WDP, Init.XMLRead(u.OptionsDatei, "Option", "WDP Verzeichnis", ""))
            Assert.Equal(2, f.CB_Usertabellen.Items.Count)
        End Using
    End Sub

    ''' <summary>
    ''' Anlage1 nutzt 364, 365 (zweimal), 370 und 1400: drei verschiedene, 1400 liegt über 1380; Zeilen ohne Nummer
    ''' im fünften Feld (leer, Text, negativ) zählen nicht.
    ''' </summary>
    <Fact>
    Public Sub Tabelle_wählen_zeigt_Projekte_und_freie_Symbole()
        Using u As New Umgebung
            ' Three extra plan lines with an empty, a text and a negative fifth field must not
            ' change the count.
            File.AppendAllText(Path.Combine(u.WDP, "Projekte", "Anlage1", "GPLAN.DAT"), "7|1|1|0|" & vbCrLf & "8|1|1|0|Text" & vbCrLf & "9|1|1|0|-1" & vbCrLf)
            Dim f As Hauptfenster = u.Starten()
            f.TS_Button_Tabelle.PerformClick()
            WähleTabelle(f, "US")
            Assert.Equal(1, f.DGV_Projekte.RowCount)
            Assert.Equal("Anlage1", f.DGV_Projekte.Rows(0).Cells(0).Value)
            ' From the numbers in the summary, 364, 365 and 370 count once each and 1400 is left
            ' out, giving 3.
            Assert.Equal("3", f.DGV_Projekte.Rows(0).Cells(1).Value)
            ' Choosing a table also stores it as letzte Tabelle.
            Assert.Equal("US", Init.XMLRead(u.OptionsDatei, "Option", "letzte Tabelle", ""))
            Dim Frei As List(Of String) = f.DGV_freieSymbole.Rows.Cast(Of DataGridViewRow).Select(Function(z) CStr(z.Cells(0).Value)).ToList
            ' Numbers are four digits with leading zeros. 0370 is used by Anlage1, so it must not
            ' be free.
            Assert.Contains("0367", Frei)
            Assert.DoesNotContain("0370", Frei)
            Assert.Contains("0390", f.DGV_belegteSymbole.Rows.Cast(Of DataGridViewRow).Select(Function(z) CStr(z.Cells(0).Value)))
            Assert.Equal("US (Stand-in US)", f.CB_Usertabellen.Text)
            Assert.True(f.Button1.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Neue_Tabelle_wird_angelegt_und_gewählt()
        Using u As New Umgebung
            Dim f As Hauptfenster = u.Starten()
            f.TS_Button_Tabelle.PerformClick()
            Umgebung.Beantworte(Of Neue_UT)(Sub(d)
                                                d.TextBoxKuerzel.Text = "NT"
                                                d.TextBoxBeschreibung.Text = "Neue Tabelle"
                                                d.ButtonOK.PerformClick()
                                            End Sub)
            ' The new table NT gets its own folder with a 28 sheet and a template file, becomes
            ' the third entry and is selected at once.
            f.Button_Tabelle_erstellen.PerformClick()
            Assert.True(File.Exists(Path.Combine(u.WDP, "Symbole", "NT", "NT28_v11.PNG")))
            Assert.True(File.Exists(Path.Combine(u.WDP, "Symbole", "NT", "NT_SGTemplate.DAT")))
            Assert.Equal(3, f.CB_Usertabellen.Items.Count)
            Assert.StartsWith("NT ", f.CB_Usertabellen.Text)
        End Using
    End Sub

    ''' <summary>Läuft ein Prozess namens WDP, sperrt Timer2 die Tabellenansichten und schließt Neue_UT; endet er, gibt er sie frei.</summary>
    <Fact>
    Public Sub Laufendes_WDP_sperrt_die_Tabellenansichten()
        Using u As New Umgebung
            Dim f As Hauptfenster = u.Starten()
            ' A copy of /bin/sleep named WDP gives a process with that name, and the argument 30
            ' keeps it alive long enough.
            Dim Programm As String = Path.Combine(Directory.CreateDirectory(Path.Combine(u.Ordner, "bin")).FullName, "WDP")
            File.Copy("/bin/sleep", Programm)
            ' Warten polls for up to 6000 ms and pumps messages so Timer2 can tick on the UI
            ' thread. It returns the condition's last value, so it gives false on a timeout.
            Dim Warten = Function(Bedingung As Func(Of Boolean)) As Boolean
                             Dim Uhr As Stopwatch = Stopwatch.StartNew
                             Do Until Bedingung() Or Uhr.ElapsedMilliseconds > 6000
                                 Application.DoEvents()
                                 Threading.Thread.Sleep(50)
                             Loop
                             Return Bedingung()
                         End Function
            Using WDP As Process = Process.Start(New ProcessStartInfo(Programm, "30") With {.UseShellExecute = False})
                Try
                    ' Neue_UT is shown first so the test can see it being closed.
                    Symbolgruppen_Editor2021.My.MyProject.Forms.Neue_UT.Show()
                    Assert.True(Warten(Function() Not f.TS_Button_Tabelle.Enabled))
                    Assert.False(f.PanelSzT.Enabled)
                    Assert.False(Symbolgruppen_Editor2021.My.MyProject.Forms.Neue_UT.Visible)
                Finally
                    ' Killing in Finally ends the process even if an assertion fails. After that
                    ' the buttons must be enabled again.
                    WDP.Kill()
                End Try
            End Using
            Assert.True(Warten(Function() f.TS_Button_Tabelle.Enabled))
        End Using
    End Sub

    <Fact>
    Public Sub Übertrag_zeichnet_das_Symbol_in_die_Tabelle()
        Using u As New Umgebung
            Dim f As Hauptfenster = u.Starten()
            Dim Datei As String = SymboldateiTests.SymbolSpeichern(u, f)
            f.TS_Button_Tabelle.PerformClick()
            WähleTabelle(f, "US")
            Assert.True(f.ButtonÜbertrag.Enabled)
            Assert.Equal({"5", "1"}, f.DGV_Soll.Rows.Cast(Of DataGridViewRow).Select(Function(z) CStr(z.Cells(0).Value)))
            Dim Nummern As List(Of Integer) = f.DGV_Übertrag.Rows.Cast(Of DataGridViewRow).Select(Function(z) CInt(z.Cells(6).Value)).ToList
            ' There is one table number per cell of the 3 x 2 symbol. 367 is the first free
            ' number, and 370 is skipped because Anlage1 uses it.
            Assert.Equal({367, 381, 368, 369, 371, 372}, Nummern)
            ' The Yes answers the confirmation asked before the transfer.
            Umgebung.BeantworteMeldung(DialogResult.Yes)
            f.ButtonÜbertrag.PerformClick()
            ' Die verborgenen Blattbilder halten kein entsorgtes Bild, das beim Zeichnen scheitert.
            f.PBox12.DrawToBitmap(New Bitmap(30, 30), New Rectangle(0, 0, 30, 30))
            ' Feld 1 (Nummer 367) trägt die rechte Hälfte des mittig gesetzten Bildes, Feld 2 (381) ist ganz rot.
            Dim m As Symbol.SymbolMatrix = Symbol.Matrix(367), m2 As Symbol.SymbolMatrix = Symbol.Matrix(381)
            ' The pixel positions are computed from each number's matrix coordinates on the 28
            ' sheet of US.
            Using Blatt As New Bitmap(Path.Combine(u.WDP, "Symbole", "US", "US28_v11.PNG"))
                Assert.Equal(Color.Red.ToArgb, Blatt.GetPixel(m.xMatrix * 29 + 22, m.yMatrix * 29 + 22).ToArgb)
                Assert.Equal(Color.Red.ToArgb, Blatt.GetPixel(m2.xMatrix * 29 + 5, m2.yMatrix * 29 + 5).ToArgb)
            End Using
            ' The data file must now hold the Karo line for 0381 in Weichen, and the template must
            ' hold a Karo symbol group.
            Dim DAT() As String = File.ReadAllLines(Path.Combine(u.WDP, "Symbole", "US", "US_DATA.DAT"), Text.Encoding.Default)
            Assert.Contains("Weichen|0|0381|Karo|0|0|1", DAT)
            Assert.Contains("<SymbolGroup Name=""Karo""", File.ReadAllText(Path.Combine(u.WDP, "Symbole", "US", "US_SGTemplate.DAT")))
            ' 0367 is taken now, so it leaves the free list.
            Assert.DoesNotContain("0367", f.DGV_freieSymbole.Rows.Cast(Of DataGridViewRow).Select(Function(z) CStr(z.Cells(0).Value)))
        End Using
    End Sub

    ''' <summary>Pruefe_Uebertrag: ein Symbol mit einer Art, für die die Tabelle keinen Platz hat, geht nicht hinein.</summary>
    <Fact>
    Public Sub Übertrag_nur_mit_gespeichertem_Symbol_und_freien_Plätzen()
        Using u As New Umgebung
            Dim f As Hauptfenster = u.Starten()
            SymboldateiTests.SymbolSpeichern(u, f)
            f.TS_Button_Tabelle.PerformClick()
            WähleTabelle(f, "US")
            Assert.True(f.ButtonÜbertrag.Enabled)
            ' Fehlt eine Vorlage, bricht der Übertrag ab, und die Blätter der Tabelle bleiben.
            File.Delete(Path.Combine(Init.LetzterVorlagenpfad, CStr(f.DGV_Übertrag.Rows(0).Cells(5).Value)))
            Umgebung.BeantworteMeldung(DialogResult.Yes)
            Assert.Throws(Of FileNotFoundException)(Sub() f.ButtonÜbertrag.PerformClick())
            ' All five sheet sizes, 12 to 28, must still exist after the aborted transfer.
            For Each Größe As Integer In {12, 16, 20, 24, 28}
                Assert.True(File.Exists(Path.Combine(u.WDP, "Symbole", "US", "US" & Größe & "_v11.PNG")))
            Next
            f.TS_Button_BzS.PerformClick()
            ' The right click at (54, 5) with ToolStripMenuItem18 gives a cell a type that US has
            ' no place for. After saving, row 2 gets no number and the transfer button is
            ' disabled.
            Umgebung.Klicke(f.PBoxSymbolart, MouseButtons.Right, 54, 5)
            f.ContextMenuStrip1.Close()
            f.ToolStripMenuItem18.PerformClick()
            f.TS_Button_Save.PerformClick()
            f.TS_Button_Tabelle.PerformClick()
            Assert.False(f.ButtonÜbertrag.Enabled)
            Assert.Null(f.DGV_Übertrag.Rows(2).Cells(6).Value)
        End Using
    End Sub

End Class
