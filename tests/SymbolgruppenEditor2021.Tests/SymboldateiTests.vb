Imports System.IO
Imports Symbolgruppen_Editor2021

Public Class SymboldateiTests

    ''' <summary>Ein Symbol 3 x 2 aus einem Bild, einem Text und einer typisierten Zelle, gespeichert als „Karo“.</summary>
    Friend Shared Function SymbolSpeichern(ByVal u As Umgebung, ByVal f As Hauptfenster) As String
        f.NumericUD_X.Value = 3
        f.NumericUD_Y.Value = 2
        Umgebung.BeantworteDateidialog(u.Bilddatei("rot", Color.Red))
        f.ButtonMA1_Load.PerformClick()
        Umgebung.Beantworte(Of Text_im_Bild)(Sub(d)
                                                 d.TextBoxText.Text = "K"
                                                 d.NumericX.Value = 4
                                                 d.ButtonOK.PerformClick()
                                             End Sub)
        f.Button_Load_Text1.PerformClick()
        ' The right click at (30, 5) followed by ToolStripMenuItem2 types a cell; a reload later
        ' shows Init.Symboltyp(2) as 1, while a new symbol has 0. The opened context menu is
        ' closed first.
        Umgebung.Klicke(f.PBoxSymbolart, MouseButtons.Right, 30, 5)
        f.ContextMenuStrip1.Close()
        f.ToolStripMenuItem2.PerformClick()
        f.TextBoxSymbolname.Text = "Karo"
        f.CB_Kategorie.Text = "Weichen"
        f.TextBoxNotiz.Text = "Notiz"
        f.TS_Button_Save.PerformClick()
        Return Init.LetzteVorlage
    End Function

    <Fact>
    Public Sub Speichern_Neu_und_Öffnen_bringen_das_Symbol_zurück()
        Using u As New Umgebung
            Dim f As Hauptfenster = u.Starten()
            Dim Datei As String = SymbolSpeichern(u, f)
            Assert.True(File.Exists(Path.Combine(Path.GetDirectoryName(Datei), "Karo.PNG")))
            Assert.False(Init.ChangeSymbol)
            ' New resets the name to its default text, the cell type to 0 and LetzteVorlage to
            ' empty, so the following load has to restore everything from the file.
            f.TS_Button_New.PerformClick()
            Assert.Equal(Textbausteine.TE_TextboxSymbolname, f.TextBoxSymbolname.Text)
            Assert.Equal(0, Init.Symboltyp(2))
            Assert.Equal("", Init.LetzteVorlage)
            Umgebung.BeantworteDateidialog(Datei)
            ' PerformButtonClick triggers only the button half of the split button, which opens
            ' the file dialog answered above.
            f.TS_SplitButton_Load.PerformButtonClick()
            Assert.Equal("Karo", f.TextBoxSymbolname.Text)
            Assert.Equal("Weichen", f.CB_Kategorie.Text)
            Assert.Equal("Notiz", f.TextBoxNotiz.Text)
            Assert.Equal(3, Init.SymbolH)
            Assert.Equal(1, Init.Symboltyp(2))
            Assert.Equal("K", Init.Text1)
            Assert.Equal(4, Init.Textposition1_X)
            ' The red picture must appear in the 28 preview, and the 3 x 2 symbol gives six
            ' transfer rows, one per cell.
            Assert.Equal(Color.Red.ToArgb, CType(f.PBoxMA1_28.Image, Bitmap).GetPixel(42, 28).ToArgb)
            Assert.Equal(6, f.DGV_Übertrag.RowCount)
            Assert.EndsWith(Path.DirectorySeparatorChar, Init.LetzterVorlagenpfad)
            f.TS_Button_New.PerformClick()
            ' Dropdown item 0 reopens the file just loaded; no file dialog answer is registered,
            ' so none may open.
            f.TS_SplitButton_Load.DropDownItems(0).PerformClick()
            Assert.Equal("Karo", f.TextBoxSymbolname.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Export_und_Import_geben_dieselben_Dateien()
        Using u As New Umgebung
            Dim f As Hauptfenster = u.Starten()
            Dim Ordner As String = Path.GetDirectoryName(SymbolSpeichern(u, f))
            Dim Ziel As String = Path.Combine(u.Ordner, "export")
            Directory.CreateDirectory(Ziel)
            ' The folder dialog is preset and only confirmed. Its answer queues the OK for the
            ' next message only after the folder dialog is found.
            f.FolderBrowserDialog1.SelectedPath = Ziel
            Umgebung.Beantworte(Of Form)(Sub(d)
                                             Umgebung.BeantworteMeldung(DialogResult.OK)
                                             d.DialogResult = DialogResult.OK
                                         End Sub)
            f.TS_Button_Export.PerformClick()
            Dim Zip As String = Path.Combine(Ziel, "Karo.zip")
            Assert.True(File.Exists(Zip))
            Dim Import As String = Path.Combine(u.Ordner, "import")
            Directory.CreateDirectory(Import)
            ' The zip goes into its own folder, so the import unpacks into Import/Karo apart from
            ' the saved files. Every saved file must come back byte for byte.
            File.Move(Zip, Path.Combine(Import, "Karo.zip"))
            Zip = Path.Combine(Import, "Karo.zip")
            ' Danach runs just before the file is chosen, queuing the OK for the message after the
            ' import.
            Umgebung.BeantworteDateidialog(Zip, Sub() Umgebung.BeantworteMeldung(DialogResult.OK))
            f.TS_Button_Import.PerformClick()
            For Each Datei As String In Directory.GetFiles(Ordner)
                Assert.Equal(File.ReadAllBytes(Datei), File.ReadAllBytes(Path.Combine(Import, "Karo", Path.GetFileName(Datei))))
            Next
            Assert.Equal(Path.Combine(Import, "Karo", "Karo.xml"), Init.LetzteVorlage)
        End Using
    End Sub

    <Fact>
    Public Sub Datei_mit_fehlenden_Werten_öffnet_mit_Standardwerten()
        Using u As New Umgebung
            Dim f As Hauptfenster = u.Starten()
            ' The file holds only a Symbolname. Everything else must fall back: category
            ' Sonstiges, height 1, the standard colour and no transfer rows.
            Dim Datei As String = Path.Combine(u.Ordner, "Alt", "Alt.xml")
            Init.XMLWrite(Datei, "Einstellungen", "Symbolname", "Alt")
            Umgebung.BeantworteDateidialog(Datei)
            f.TS_SplitButton_Load.PerformButtonClick()
            Assert.Equal("Alt", f.TextBoxSymbolname.Text)
            Assert.Equal("Sonstiges", f.CB_Kategorie.Text)
            Assert.Equal(1, Init.SymbolH)
            Assert.Equal(Init.Standardfarbe.ToArgb, Init.MyColor.ToArgb)
            Assert.Equal(0, f.DGV_Übertrag.RowCount)
        End Using
    End Sub

    <Fact>
    Public Sub Löschen_entfernt_Ordner_und_Eintrag_der_Liste()
        Using u As New Umgebung
            Dim f As Hauptfenster = u.Starten()
            Dim Ordner As String = Path.GetDirectoryName(SymbolSpeichern(u, f))
            ' The save added exactly one recent entry. After the Yes, deleting removes the symbol
            ' folder, that entry and the current template path.
            Assert.Equal(1, f.TS_SplitButton_Load.DropDownItems.Count)
            Umgebung.BeantworteMeldung(DialogResult.Yes)
            f.TS_Button_Löschen.PerformClick()
            Assert.False(Directory.Exists(Ordner))
            Assert.Equal(0, f.TS_SplitButton_Load.DropDownItems.Count)
            Assert.Equal("", Init.LetzteVorlage)
        End Using
    End Sub

End Class
