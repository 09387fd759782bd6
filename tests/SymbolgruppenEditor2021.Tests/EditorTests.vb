Imports System.IO
Imports Symbolgruppen_Editor2021

''' <summary>
''' Each test opens an Umgebung in a Using block, starts the main window from it and drives the form
''' only through its controls, then reads the results back from the shared state in Init and from
''' the preview pictures.
''' </summary>
Public Class EditorTests

    Private Shared Function Mitte(ByVal p As PictureBox) As Color
        ' Reads the centre pixel, for example (14, 14) for a 28 x 28 preview; the image must be a
        ' Bitmap, or the CType cast throws.
        Return CType(p.Image, Bitmap).GetPixel(p.Image.Width \ 2, p.Image.Height \ 2)
    End Function

    <Fact>
    Public Sub Bild_laden_zeigt_es_in_allen_Vorschauen()
        Using u As New Umgebung
            Dim f As Hauptfenster = u.Starten()
            ' The file answer is registered before the click, because the load button opens its
            ' dialog during PerformClick.
            Umgebung.BeantworteDateidialog(u.Bilddatei("rot", Color.Red))
            f.ButtonMA1_Load.PerformClick()
            ' One loaded picture feeds all five preview sizes, so every one of them must show red
            ' at its centre.
            For Each p As PictureBox In {f.PBoxMA1_28, f.PBoxMA1_24, f.PBoxMA1_20, f.PBoxMA1_16, f.PBoxMA1_12}
                Assert.Equal(Color.Red.ToArgb, Mitte(p).ToArgb)
            Next
            ' Loading counts as a change, and that change is what enables the save button.
            Assert.True(Init.ChangeSymbol)
            Assert.True(f.TS_Button_Save.Enabled)
        End Using
    End Sub

    ''' <summary>Mono gibt Bilder aus der Zwischenablage nicht zurück (GetImage ist Nothing): geprüft werden Dialog und Antwort.</summary>
    <Fact>
    Public Sub Einfügen_fragt_mit_Vorschau_und_Löschen_leert_das_Bild()
        Using u As New Umgebung
            Dim f As Hauptfenster = u.Starten()
            f.TabControlSymbole.SelectedTab = f.TabPageMA2
            Dim Bild As New Bitmap(28, 28)
            Graphics.FromImage(Bild).Clear(Color.Blue)
            Clipboard.SetImage(Bild)
            Dim Meldung As String = ""
            ' The handler runs when the Einfügen dialog appears: it records the message shown and
            ' confirms, which sets Einfügen_Ok and marks the symbol as changed.
            Umgebung.Beantworte(Of Einfügen)(Sub(d)
                                                 Meldung = d.LabelMessage.Text
                                                 d.ButtonOK.PerformClick()
                                             End Sub)
            f.Button2_einfügen.PerformClick()
            Assert.Equal(Textbausteine.EF_Hinweis, Meldung)
            Assert.True(Init.Einfügen_Ok)
            Assert.True(Init.ChangeSymbol)
            ' Unter Mono bleibt Bild 2 danach leer: Drehen und Spiegeln lassen ein leeres Bild aus.
            f.Button_RotLinks.PerformClick()
            f.Button_MirVertikal.PerformClick()
            f.TabControlSymbole.SelectedTab = f.TabPageMA3
            ' Cancelling on tab 3 must leave Einfügen_Ok false, so the flag follows each dialog's
            ' own answer and not the earlier one.
            Umgebung.Beantworte(Of Einfügen)(Sub(d) d.ButtonAbbrechen.PerformClick())
            f.Button3_einfügen.PerformClick()
            Assert.False(Init.Einfügen_Ok)
            f.TabControlSymbole.SelectedTab = f.TabPageMA2
            ' A blue picture in image 2 gives the clear button something visible to remove.
            Umgebung.BeantworteDateidialog(u.Bilddatei("blau", Color.Blue))
            f.ButtonMA2_Load.PerformClick()
            Assert.Equal(Color.Blue.ToArgb, Mitte(f.PBoxMA2_28).ToArgb)
            Umgebung.BeantworteMeldung(DialogResult.Yes)
            f.ButtonMA2_Clear.PerformClick()
            Assert.NotEqual(Color.Blue.ToArgb, Mitte(f.PBoxMA2_28).ToArgb)
        End Using
    End Sub

    <Fact>
    Public Sub Hintergrundfarbe_wählen_und_zurücksetzen()
        Using u As New Umgebung
            Dim f As Hauptfenster = u.Starten()
            ' Choosing a colour sets Init.MyColor and the preview background together and marks
            ' the symbol as changed.
            f.ComboBoxColor.SelectedItem = Color.Red
            Assert.Equal(Color.Red.ToArgb, Init.MyColor.ToArgb)
            Assert.Equal(Color.Red.ToArgb, f.PBoxMA1_28.BackColor.ToArgb)
            Assert.True(Init.ChangeSymbol)
            f.Button_Standardfarbe.PerformClick()
            Assert.Equal(Color.WhiteSmoke.ToArgb, Init.MyColor.ToArgb)
        End Using
    End Sub

    <Fact>
    Public Sub Text_im_Bild_erscheint_in_der_Vorschau()
        Using u As New Umgebung
            Dim f As Hauptfenster = u.Starten()
            f.NumericUD_X.Value = 2
            f.TabControlSymbole.SelectedTab = f.TabPageMA3
            ' Two full block characters at size 40 in black cover a large dark area, which the
            ' pixel count below can find.
            Umgebung.Beantworte(Of Text_im_Bild)(Sub(d)
                                                     d.TextBoxText.Text = "██"
                                                     d.NumericGröße.Value = 40
                                                     d.ButtonFarbe.BackColor = Color.Black
                                                     d.ButtonOK.PerformClick()
                                                 End Sub)
            f.Button_Load_Text3.PerformClick()
            Assert.Equal("██", Init.Text3)
            Dim Bild As Bitmap = CType(f.PBoxMA3_28.Image, Bitmap)
            ' Counts pixels that are dark (brightness under 0.3) and nearly opaque (alpha over
            ' 200); anti-aliased edges and transparent background do not count, and more than 50
            ' such pixels mean the text was drawn.
            Dim Dunkel As Integer = 0
            For x As Integer = 0 To Bild.Width - 1
                For y As Integer = 0 To Bild.Height - 1
                    If Bild.GetPixel(x, y).GetBrightness < 0.3 And Bild.GetPixel(x, y).A > 200 Then Dunkel += 1
                Next
            Next
            Assert.True(Dunkel > 50, "Text nicht gezeichnet: " & Dunkel)
        End Using
    End Sub

    <Fact>
    Public Sub Zellen_Symbolart_Koordinaten_und_Nummer_über_das_Kontextmenü()
        ' Starts with expert mode switched on in the options file.
        Using u As New Umgebung("<Eintrag Name=""Expertenmodus"" Wert=""True"" />")
            Dim f As Hauptfenster = u.Starten()
            f.NumericUD_X.Value = 3
            f.NumericUD_Y.Value = 2
            Umgebung.BeantworteDateidialog(u.Bilddatei("rot", Color.Red))
            f.ButtonMA1_Load.PerformClick()
            ' A right click opens the context menu and selects the cell under the pointer; (30,
            ' 30) lies in the second column and second row, which the test expects as number 10.
            Umgebung.Klicke(f.PBoxSymbolart, MouseButtons.Right, 30, 30)
            Assert.True(f.ContextMenuStrip1.Visible)
            f.ContextMenuStrip1.Close()
            Assert.Equal(10, Init.Symbolnummer)
            f.ToolStripMenuItem2.PerformClick()
            Assert.Equal(1, Init.Symboltyp(10))
            ' Points are stored as bits, so checking points 0 and 5 gives 2^0 + 2^5 = 1 + 32 = 33
            ' in Koordinaten(10).
            Umgebung.Beantworte(Of KoorManuell)(Sub(d)
                                                    d.Punkte(0).Checked = True
                                                    d.Punkte(5).Checked = True
                                                    d.ButtonOK.PerformClick()
                                                End Sub)
            f.ToolStripMenuItem22.PerformClick()
            Assert.Equal(1 + 32, Init.Koordinaten(10))
            Umgebung.Beantworte(Of SymNumManuell)(Sub(d)
                                                      d.NumericNummer.Value = 400
                                                      d.ButtonOK.PerformClick()
                                                  End Sub)
            f.ToolStripMenuItem23.PerformClick()
            Assert.Equal(400, Init.SyNrManuell(10))
            ' Checking column 3 of the first path row sets the coordinate value 4 on cell 1, not
            ' on the selected cell 10.
            Umgebung.Beantworte(Of Koordinatenweg)(Sub(d)
                                                       d.DGV_Weg(3, 0).Value = True
                                                       d.ButtonOK.PerformClick()
                                                   End Sub)
            f.ToolStripMenuItem24.PerformClick()
            Assert.Equal(4, Init.Koordinaten(1))
            ' After the Yes answer, menu item 13 gives cell 3 the symbol type 4 and removes the
            ' manual number of cell 10, which then reads -1.
            Umgebung.BeantworteMeldung(DialogResult.Yes)
            f.ToolStripMenuItem13.PerformClick()
            Assert.Equal(4, Init.Symboltyp(3))
            Assert.Equal(-1, Init.SyNrManuell(10))
            Umgebung.BeantworteMeldung(DialogResult.Yes)
            f.AlleKoordinatenLöschenToolStripMenuItem.PerformClick()
            Assert.Equal(0, Init.Koordinaten(1))
        End Using
    End Sub

    ''' <summary>Ein Bild 56 x Höhe: oben links ein rotes Feld 28 x 28, sonst in der Hintergrundfarbe.</summary>
    Private Shared Function HalbRot(ByVal u As Umgebung, Optional ByVal Höhe As Integer = 28) As String
        Dim Datei As String = Path.Combine(u.Ordner, "halb.png")
        ' At width 56 and the default height of 28 this gives two cells side by side; a height of
        ' 56 adds a second row. The Standardfarbe background makes every cell outside the red
        ' square empty.
        Using b As New Bitmap(56, Höhe), g As Graphics = Graphics.FromImage(b)
            g.Clear(Init.Standardfarbe)
            g.FillRectangle(Brushes.Red, 0, 0, 28, 28)
            b.Save(Datei, Imaging.ImageFormat.Png)
        End Using
        Return Datei
    End Function

    <Fact>
    Public Sub Leere_Felder_zählen_nicht_und_nehmen_keinen_Klick_an()
        Using u As New Umgebung
            Dim f As Hauptfenster = u.Starten()
            f.NumericUD_X.Value = 2
            Umgebung.BeantworteDateidialog(HalbRot(u))
            f.ButtonMA1_Load.PerformClick()
            ' Only the red cell is counted, so the label shows 1 for a 2 x 1 grid.
            Assert.Equal("1", f.LabelSaveSymbol.Text)
            ' A click at (5, 5) hits the red cell and selects 1. Clicks on the empty cells at (30,
            ' 5) and (5, 30), and a click left of the picture at x = -3, all reset Symbolnummer to
            ' 0.
            Umgebung.Klicke(f.PBoxSymbolart, MouseButtons.Left, 5, 5)
            Assert.Equal(1, Init.Symbolnummer)
            Umgebung.Klicke(f.PBoxSymbolart, MouseButtons.Left, 30, 5)
            Assert.Equal(0, Init.Symbolnummer)
            Umgebung.Klicke(f.PBoxSymbolart, MouseButtons.Left, 5, 30)
            Assert.Equal(0, Init.Symbolnummer)
            Umgebung.Klicke(f.PBoxSymbolart, MouseButtons.Left, -3, 5)
            Assert.Equal(0, Init.Symbolnummer)
        End Using
    End Sub

    <Fact>
    Public Sub Drehen_verlegt_Symbolart_Nummer_und_Koordinaten()
        Using u As New Umgebung
            Dim f As Hauptfenster = u.Starten()
            f.NumericUD_X.Value = 2
            Init.Symboltyp(1) = 1
            Init.SyNrManuell(2) = 400
            Init.Koordinaten(1) = 1 + 16
            ' A left turn changes the 2 x 1 grid to 1 wide and 2 high. Cell 1's type moves to cell
            ' 9 and cell 2's manual number moves to cell 1, which fits a cell number of row × 8 +
            ' column + 1. The coordinate bits turn as well: 1 + 16 becomes 8 + 128.
            f.Button_RotLinks.PerformClick()
            Assert.Equal(1, Init.SymbolH)
            Assert.Equal(2, Init.SymbolV)
            Assert.Equal(1, Init.Symboltyp(9))
            Assert.Equal(0, Init.Symboltyp(1))
            Assert.Equal(400, Init.SyNrManuell(1))
            Assert.Equal(8 + 128, Init.Koordinaten(9))
            ' A right turn undoes the left one, so the coordinate bits and the manual number are
            ' back on cells 1 and 2.
            f.Button_RotRechts.PerformClick()
            Assert.Equal(1 + 16, Init.Koordinaten(1))
            Assert.Equal(400, Init.SyNrManuell(2))
        End Using
    End Sub

    ''' <summary>Ein Bild 56 x 56 mit rotem Viertel oben links: horizontal gespiegelt liegt es oben rechts, dann vertikal unten rechts.</summary>
    <Fact>
    Public Sub Spiegeln_spiegelt_das_Bild_und_seine_Vorschau()
        Using u As New Umgebung
            Dim f As Hauptfenster = u.Starten()
            f.NumericUD_X.Value = 2
            f.NumericUD_Y.Value = 2
            Umgebung.BeantworteDateidialog(HalbRot(u, 56))
            f.ButtonMA1_Load.PerformClick()
            ' Samples the preview at fractions of its size; 0.25 and 0.75 hit the centres of the
            ' left or top and the right or bottom quarters.
            Dim Rot = Function(x As Double, y As Double) CType(f.PBoxMA1_28.Image, Bitmap).GetPixel(CInt(f.PBoxMA1_28.Image.Width * x), CInt(f.PBoxMA1_28.Image.Height * y)).ToArgb = Color.Red.ToArgb
            Assert.True(Rot(0.25, 0.25))
            f.Button_MirHorizontal.PerformClick()
            Assert.False(Rot(0.25, 0.25))
            Assert.True(Rot(0.75, 0.25))
            ' The original picture is mirrored too; (42, 14) is the centre of its top-right 28 x
            ' 28 quarter.
            Assert.Equal(Color.Red.ToArgb, CType(f.PBoxOriginal1.Image, Bitmap).GetPixel(42, 14).ToArgb)
            f.Button_MirVertikal.PerformClick()
            Assert.True(Rot(0.75, 0.75))
            Assert.False(Rot(0.75, 0.25))
        End Using
    End Sub

    <Fact>
    Public Sub Name_Kategorie_und_Notiz_zeigt_der_Infobereich()
        Using u As New Umgebung
            Dim f As Hauptfenster = u.Starten()
            ' Each of the three fields feeds the info area directly: the status text contains the
            ' name, and the two display boxes copy the category and the note.
            f.TextBoxSymbolname.Text = "Weiche"
            f.CB_Kategorie.Text = "Weichen"
            f.TextBoxNotiz.Text = "links"
            Assert.Contains("Weiche", f.ToolStripStatusLabel1.Text)
            Assert.Equal("Weichen", f.TextBoxKategorieanzeige.Text)
            Assert.Equal("links", f.TextBoxNotizanzeige.Text)
            Assert.True(Init.ChangeSymbol)
        End Using
    End Sub

End Class
