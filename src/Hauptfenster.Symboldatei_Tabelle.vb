Imports System.IO
Imports System.IO.Compression
Imports System.Drawing.Imaging
Imports System.Text.RegularExpressions

Partial Public Class Hauptfenster
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Zustand der Tabellenplätze (DAT-Datei, Symbole_löschen) für jede Symbolart des Editors 0 … 8:
    ''' einfach, Rückmelder, MA 2, MA 3, Weiche, Dreiwegeweiche, Taster, MA 4, Rückmelder 2.
    ''' </summary>
    Private ReadOnly ZustandDerSymbolart() As Integer = {0, 1, 2, 3, 5, 100, 6, 7, 101}
    ''' <summary>Erste Symbolnummer, die nicht zu den elementaren Symbolen des WDP gehört.</summary>
    Private Const ErsteUserNummer As Integer = 364
    ''' <summary>Transferbilder eines Feldes: Zeilen der Ebenen (30 px Abstand, Seitenkopien bei 180 und 210).</summary>
    Private ReadOnly TransferZeilen() As Integer = {0, 30, 60, 90, 120, 180, 210}

#Region "Infobereich"
    ''' <summary>
    ''' Rebuilds the status strip, the info labels and the Soll/Haben grids from the current symbol
    ''' and table. It ends with Pruefe_Uebertrag, so ButtonÜbertrag always matches what is shown.
    ''' The colour, new, load, folder, table and transfer handlers call it after they change state.
    ''' </summary>
    Private Sub Infobereich()
        ' The placeholder text in the name box counts as no name, so the status strip shows
        ' "(neu)".
        Dim Name As String = If(TextBoxSymbolname.Text = TE_TextboxSymbolname, "", TextBoxSymbolname.Text)
        ' Table arrays such as User_Symboltabellen start at 1, so a table is usable only when
        ' tables exist and the combo has a selection. That selection is mapped by SelectedIndex +
        ' 1.
        Dim TabelleGewählt As Boolean = Anzahl_UT > 0 And CB_Usertabellen.SelectedIndex > -1
        ToolStripStatusLabel1.Text = "Symbol: " & If(Name = "", "(neu)", Name) & If(ChangeSymbol, " *", "")
        ToolStripStatusLabel2.Text = "Felder: " & LabelSaveSymbol.Text
        ToolStripStatusLabel3.Text = If(TabelleGewählt, "Tabelle: " & User_Symboltabellen(CB_Usertabellen.SelectedIndex + 1), "keine Tabelle")
        ' WDPVersion is true only when the WDP symbol folder was found, so otherwise the folder
        ' path is replaced by a notice.
        Label_WDPVerz.Text = If(WDPVersion, WDPordner, "WDP-Verzeichnis nicht gefunden")
        TextBoxKategorieanzeige.Text = CB_Kategorie.Text
        TextBoxNotizanzeige.Text = TextBoxNotiz.Text
        PBox_Anzeige.SizeMode = PictureBoxSizeMode.Zoom
        ' The info picture is the 28 px preview of picture 1.
        PBox_Anzeige.Image = PBoxMA1_28.Image

        ' Benötigt: die belegten Felder je Symbolart; frei: die freien Plätze der Tabelle in dieser Art.
        Dim Soll(8), Frei(8) As Integer
        ' Only the used SymbolV rows and SymbolH columns of the 8-column field grid are visited.
        For v As Integer = 1 To SymbolV
            For h As Integer = 1 To SymbolH
                ' Symboltyp uses a fixed stride of 8, while Symbol_Dateninhalt below uses SymbolH.
                ' With SymbolH = 3, field v = 2, h = 1 reads Symboltyp(9) but
                ' Symbol_Dateninhalt(4).
                Dim t As Integer = Symboltyp((v - 1) * 8 + h)
                ' Fields flagged in Symbol_Dateninhalt are not counted, and the t < 9 test keeps
                ' kind 9 out of the nine-slot Soll array.
                If Not Symbol_Dateninhalt((v - 1) * SymbolH + h) And t < 9 Then Soll(t) += 1
            Next
        Next
        ' Without a table, Frei stays all zero, so every needed kind later shows 0 free places.
        If TabelleGewählt Then
            For t As Integer = 0 To 8
                ' FreieNummern scans the whole number range on each call, nine times per refresh.
                Frei(t) = FreieNummern(t).Count
            Next
        End If
        DGV_Soll.Rows.Clear()
        DGV_Haben.Rows.Clear()
        DGV_Haben2.Rows.Clear()
        Dim Typnamen() As String = {TT_Symboltyp0, TT_Symboltyp1, TT_Symboltyp2, TT_Symboltyp3, TT_Symboltyp4, TT_Symboltyp5, TT_Symboltyp6, TT_Symboltyp7, TT_Symboltyp8}
        For t As Integer = 0 To 8
            ' Soll and Haben list only kinds the symbol needs. For example, Soll(4) = 3 and
            ' Frei(4) = 2 gives a red Haben row, because two places cannot hold three fields.
            If Soll(t) > 0 Then
                DGV_Soll.Rows.Add(Soll(t).ToString, ":", Typnamen(t))
                Dim z As Integer = DGV_Haben.Rows.Add(Frei(t).ToString, ":", Typnamen(t))
                If Frei(t) < Soll(t) Then DGV_Haben.Rows(z).DefaultCellStyle.ForeColor = Color.Red
            End If
            ' DGV_Haben2 lists every kind that has free places, whether or not the symbol needs
            ' it.
            If Frei(t) > 0 Then DGV_Haben2.Rows.Add(Frei(t).ToString, ":", Typnamen(t))
        Next
        Pruefe_Uebertrag()
    End Sub

    ''' <summary>Freie Plätze der gewählten Tabelle für die Symbolart: nicht elementar und in keinem Projekt verwendet.</summary>
    Private Function FreieNummern(ByVal Symbolart As Integer) As List(Of Integer)
        ' Returns the numbers in ascending order, so callers take the lowest free place first.
        Dim Liste As New List(Of Integer)
        ' Starting at ErsteUserNummer keeps the elementary WDP symbols out of the list.
        For nr As Integer = ErsteUserNummer To MaxSymbolNummer
            ' The editor kind is translated to the table's code through ZustandDerSymbolart; for
            ' example, editor kind 5 must match table type 100. If SymboleImProjekt is Nothing, no
            ' number is excluded for project use.
            If TabSymbole.Exist(nr) AndAlso TabSymbole.Free(nr) AndAlso TabSymbole.Typ(nr) = ZustandDerSymbolart(Symbolart) AndAlso
               Not (SymboleImProjekt IsNot Nothing AndAlso SymboleImProjekt(nr)) Then Liste.Add(nr)
        Next
        Return Liste
    End Function

    ''' <summary>
    ''' Gibt jedem Feld in DGV_Übertrag seine Symbolnummer in der gewählten Tabelle (die manuelle Nummer oder
    ''' den nächsten freien Platz seiner Art) und hält in Übertrag fest, ob das gespeicherte Symbol hinein passt.
    ''' </summary>
    Private Sub Pruefe_Uebertrag()
        ' Gives every DGV_Übertrag row a table number in column 6 and decides in Übertrag whether
        ' the saved symbol can be transferred.
        Dim TabelleGewählt As Boolean = Anzahl_UT > 0 And CB_Usertabellen.SelectedIndex > -1
        ' Alle starts false for an empty grid, so a symbol with no transfer fields can never be
        ' transferred.
        Dim Alle As Boolean = DGV_Übertrag.RowCount > 0
        Dim Vergeben As New List(Of Integer)
        For Each Zeile As DataGridViewRow In DGV_Übertrag.Rows
            ' Column 6 is cleared first, so numbers from an earlier table or layout never remain
            ' visible.
            Zeile.Cells(6).Value = Nothing
            If Not TabelleGewählt Then Continue For
            ' Column 0 holds the field number that was written by TS_Button_Save and read back by
            ' SymboleLaden.
            Dim Feld As Integer = CInt(Zeile.Cells(0).Value)
            ' A negative SyNrManuell means no manual number, so the next free place of the row's
            ' kind (column 4) is looked up instead.
            Dim nr As Integer = SyNrManuell(Feld)
            If nr < 0 Then
                nr = -1
                For Each n As Integer In FreieNummern(CInt(Zeile.Cells(4).Value))
                    ' Vergeben holds numbers given to earlier rows in grid order. For example, two
                    ' kind-0 rows with free places 364 and 370 receive 364 and 370, not 364 twice.
                    If Not Vergeben.Contains(n) Then
                        nr = n
                        Exit For
                    End If
                Next
            End If
            ' No free place left for this row's kind means the symbol does not fit, but the
            ' remaining rows are still numbered.
            If nr < 0 Then
                Alle = False
            Else
                Vergeben.Add(nr)
                Zeile.Cells(6).Value = nr.ToString
            End If
        Next
        Übertrag = TabelleGewählt And Alle And LetzteVorlage <> "" And Not ChangeSymbol
        ButtonÜbertrag.Enabled = Übertrag
    End Sub
#End Region

#Region "Hilfsfunktionen für Bilder"
    ''' <summary>Das Bild verkleinert und mittig in einer Fläche von Breite x Höhe.</summary>
    Private Function CenterImage(ByVal Bild As Image, ByVal Breite As Integer, ByVal Höhe As Integer) As Image
        ' The smaller of the two ratios keeps the aspect ratio and fits the whole image. This
        ' factor can exceed 1, so small images are enlarged. For example, a 56x28 image into 28x28
        ' gives factor 0.5, size 28x14, and a top offset of 7.
        Dim Faktor As Double = Math.Min(Breite / Bild.Width, Höhe / Bild.Height)
        Dim w As Integer = CInt(Bild.Width * Faktor), hh As Integer = CInt(Bild.Height * Faktor)
        Dim Ziel As New Bitmap(Breite, Höhe)
        Using g As Graphics = Graphics.FromImage(Ziel)
            g.DrawImage(Bild, (Breite - w) \ 2, (Höhe - hh) \ 2, w, hh)
        End Using
        Return Ziel
    End Function

    Private Function GrayScale(ByVal Bild As Image) As Image
        Dim Grau As New Bitmap(Bild.Width, Bild.Height)
        ' Each of the first three rows gives an input channel's weight in every output channel, so
        ' each output equals 0.3R + 0.59G + 0.11B. Pure red 255,0,0 becomes grey of about 77;
        ' alpha passes unchanged.
        Dim Matrix As New ColorMatrix(New Single()() {
            New Single() {0.3F, 0.3F, 0.3F, 0, 0}, New Single() {0.59F, 0.59F, 0.59F, 0, 0},
            New Single() {0.11F, 0.11F, 0.11F, 0, 0}, New Single() {0, 0, 0, 1, 0}, New Single() {0, 0, 0, 0, 1}})
        Using g As Graphics = Graphics.FromImage(Grau), Attribute As New ImageAttributes
            Attribute.SetColorMatrix(Matrix)
            g.DrawImage(Bild, New Rectangle(0, 0, Bild.Width, Bild.Height), 0, 0, Bild.Width, Bild.Height, GraphicsUnit.Pixel, Attribute)
        End Using
        Return Grau
    End Function

    ''' <summary>Der Name eines Tabellenplatzes ohne vorangestellte Symbolnummer ("0412 Gleis" → "Gleis").</summary>
    Private Function ClearNumber(ByVal Name As String) As String
        ' Nothing yields an empty string, so callers never receive Nothing.
        If Name Is Nothing Then Return ""
        ' Removes leading blanks, the digits, one optional "-", ":" or "." and the following
        ' blanks. For example, "12: Weiche" becomes "Weiche"; a name without leading digits is
        ' returned unchanged.
        Return Regex.Replace(Name, "^\s*\d+\s*[-:.]?\s*", "")
    End Function

    ''' <summary>
    ''' Koordinaten der Felder auf PBoxSymbolart (24 px je Feld): Punkte (Art 1), Linien von der Feldmitte (Art 2)
    ''' oder beides (3); h und v wählen ein Feld, -1 alle. Bit 0 … 3 Ecken ab oben links, 4 … 7 Kantenmitten ab oben.
    ''' </summary>
    Private Sub Koordinaten_zeichnen(ByVal Art As Integer, ByVal h As Integer, ByVal v As Integer)
        ' Indexed by bit number: 0 to 3 are the corners clockwise from top left, and 4 to 7 are
        ' the edge midpoints clockwise from the top, all relative to a 24 px field.
        Dim Lage() As Point = {New Point(0, 0), New Point(24, 0), New Point(24, 24), New Point(0, 24),
                               New Point(12, 0), New Point(24, 12), New Point(12, 24), New Point(0, 12)}
        ' Draws onto the picture box's existing image, so earlier drawings stay; the image must
        ' already be set.
        Using g As Graphics = Graphics.FromImage(PBoxSymbolart.Image)
            For vv As Integer = 0 To SymbolV - 1
                For hh As Integer = 0 To SymbolH - 1
                    ' With h > -1 only the field h, v is drawn; v is evaluated only in that case.
                    If h > -1 And (hh <> h Or vv <> v) Then Continue For
                    ' Koordinaten uses the same stride-8 field numbering as Symboltyp, counted
                    ' from 1.
                    Dim Wert As Integer = Koordinaten(vv * 8 + hh + 1)
                    For b As Integer = 0 To 7
                        ' For example, a value of 17 has bits 0 and 4 set, which marks the top
                        ' left corner and the top edge midpoint.
                        If IsBitSet(Wert, b) Then
                            Dim P As New Point(hh * 24 + Lage(b).X, vv * 24 + Lage(b).Y)
                            ' Art is tested as a bit mask against KoorLinie and KoorPunkt, so one
                            ' value can request both. Lines start at the field centre, at hh*24+12
                            ' and vv*24+12.
                            If (Art And KoorLinie) <> 0 Then g.DrawLine(yellowPenLinie, hh * 24 + 12, vv * 24 + 12, P.X, P.Y)
                            If (Art And KoorPunkt) <> 0 Then g.DrawEllipse(yellowPenPunkte, P.X - 1, P.Y - 1, 2, 2)
                        End If
                    Next
                Next
            Next
        End Using
        ' Drawing into the image does not invalidate the control, so it is refreshed explicitly.
        PBoxSymbolart.Refresh()
    End Sub

    Private Sub Text3_zu_Bild3()
        ' The four style flags are combined with Or, so any mix of bold, underline, strikeout and
        ' italic is possible.
        Dim Textstil3 As FontStyle = FontStyle.Regular
        If Textfett3 Then Textstil3 = Textstil3 Or FontStyle.Bold
        If Textunterstrichen3 Then Textstil3 = Textstil3 Or FontStyle.Underline
        If Textdurchgestrichen3 Then Textstil3 = Textstil3 Or FontStyle.Strikeout
        If Textkursiv3 Then Textstil3 = Textstil3 Or FontStyle.Italic
        ' The first matching Case wins, so the shared borders go to the lower band: 23 uses
        ' Punktweite22 and 25 uses Punktweite24. A size above 50 matches no case and keeps the
        ' previous PunktweiteTemp.
        Select Case Textgröße3
            Case Is < 21
                PunktweiteTemp = Punktweite20
            Case 21 To 23
                PunktweiteTemp = Punktweite22
            Case 23 To 25
                PunktweiteTemp = Punktweite24
            Case 25 To 27
                PunktweiteTemp = Punktweite26
            Case 27 To 29
                PunktweiteTemp = Punktweite28
            Case 29 To 37
                PunktweiteTemp = Punktweite36
            Case 37 To 50
                PunktweiteTemp = Punktweite48
        End Select
        ' Wie bei Bild 2: der Text wird je Vorschau um die Textposition gedreht über das Bild gezeichnet.
        Dim Vorschau() As PictureBox = {PBoxMA3_28, PBoxMA3_24, PBoxMA3_20, PBoxMA3_16, PBoxMA3_12}
        ' Order 28 down to 12 matches Vorschau, and it is also the order in which
        ' PunktweiteTemp(i) is subtracted from the font size.
        Dim Größe() As Integer = {28, 24, 20, 16, 12}
        For i As Integer = 0 To 4
            ' Text positions are stored on the 28 px scale and scaled per preview. For example, X
            ' = 14 becomes 6 in the 12 px preview.
            Dim X As Single = CSng(Textposition3_X / 28 * Größe(i)), Y As Single = CSng(Textposition3_Y / 28 * Größe(i))
            Dim Fertig As New Bitmap(Vorschau(i).Width, Vorschau(i).Height)
            Using g As Graphics = Graphics.FromImage(Fertig), Schrift As New Font(Textfontname3, CSng(Textgröße3 - PunktweiteTemp(i)), Textstil3, GraphicsUnit.Pixel), Pinsel As New SolidBrush(Textfarbe3)
                g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
                g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                ' The current preview image is the base, so the text is added on top of whatever
                ' the preview already shows.
                g.DrawImage(Vorschau(i).Image, New Rectangle(0, 0, Fertig.Width, Fertig.Height), New Rectangle(0, 0, Fertig.Width, Fertig.Height), GraphicsUnit.Pixel)
                ' Translating to the text point, rotating and translating back turns the text
                ' about its own anchor. The angle is negated because GDI+ rotates clockwise for
                ' positive values.
                g.TranslateTransform(X, Y)
                g.RotateTransform(Textwinkel3 * -1)
                g.TranslateTransform(-X, -Y)
                g.DrawString(Text3, Schrift, Pinsel, X, Y)
            End Using
            Vorschau(i).Image = Fertig
        Next
    End Sub
#End Region

#Region "Hintergrundfarbe"
    Private Sub ComboBox_Colors()
        ' The list comes from Farbliste and is rebuilt on each call.
        ComboBoxColor.Items.Clear()
        For Each Farbe As KnownColor In Farbliste()
            ComboBoxColor.Items.Add(Color.FromKnownColor(Farbe))
        Next
        Dim Index As Integer = 0
        For i As Integer = 0 To ComboBoxColor.Items.Count - 1
            ' The last list entry with the same ARGB as MyColor wins; with no match, the index
            ' stays 0.
            If CType(ComboBoxColor.Items(i), Color).ToArgb = MyColor.ToArgb Then Index = i
        Next
        ' Setting SelectedIndex raises SelectedIndexChanged, which copies the item back into
        ' MyColor. A colour not found in the list therefore becomes the first list colour.
        ComboBoxColor.SelectedIndex = Index
    End Sub

    Private Sub ComboBoxColor_DrawItem(sender As Object, e As DrawItemEventArgs) Handles ComboBoxColor.DrawItem
        ' Owner drawing is used so each entry shows a colour swatch before its name.
        e.DrawBackground()
        ' An index of -1 occurs when there is no item to draw, so only the background is painted.
        If e.Index < 0 Then Exit Sub
        Dim Farbe As Color = CType(ComboBoxColor.Items(e.Index), Color)
        Using Pinsel As New SolidBrush(Farbe), Schrift As New SolidBrush(e.ForeColor)
            ' The swatch is 24 px wide and inset by 2 px, and the name starts at 30 px, just right
            ' of it.
            e.Graphics.FillRectangle(Pinsel, e.Bounds.Left + 2, e.Bounds.Top + 2, 24, e.Bounds.Height - 4)
            e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 24, e.Bounds.Height - 4)
            e.Graphics.DrawString(Farbe.Name, e.Font, Schrift, e.Bounds.Left + 30, e.Bounds.Top + 1)
        End Using
        e.DrawFocusRectangle()
    End Sub

    Private Sub ComboBoxColor_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBoxColor.SelectedIndexChanged
        If ComboBoxColor.SelectedIndex < 0 Then Exit Sub
        MyColor = CType(ComboBoxColor.SelectedItem, Color)
        ' While not loaded or while StopRefresh is set, only MyColor is taken, so loading or
        ' resetting does not mark the symbol as changed.
        If Not Load_Ok Or StopRefresh Then Exit Sub
        ' Outside loading, a colour choice redraws symbol and grid and marks the symbol changed,
        ' which disables export and transfer until it is saved again.
        Bild_Symbol()
        Gitter()
        ChangeSymbol = True
        Infobereich()
        Menuleiste_Refresh()
    End Sub

    Private Sub Button_Standardfarbe_Click(sender As Object, e As EventArgs) Handles Button_Standardfarbe.Click
        ' ComboBox_Colors selects the matching entry. Only if the index actually changes does the
        ' change handler redraw and mark the symbol changed.
        MyColor = Standardfarbe()
        ComboBox_Colors()
    End Sub
#End Region

#Region "Symboldatei: neu, speichern, laden, Export und Import"
    Private Sub TS_Button_New_Click(sender As Object, e As EventArgs) Handles TS_Button_New.Click
        ' Asks only when there are unsaved changes; answering No keeps the current symbol, and No
        ' is the default button.
        If ChangeSymbol AndAlso MessageBox.Show(Me, MB_speichern1 & vbNewLine & MB_speichern2 & vbNewLine & MB_speichern3 & vbNewLine & MB_speichern7, TE_Programname, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
        SymboleNeu()
    End Sub

    ''' <summary>Ein leeres Symbol: Bilder, Texte, Symbolarten, Nummern, Koordinaten, Name, Kategorie und Notiz zurückgesetzt.</summary>
    Private Sub SymboleNeu()
        ' StopRefresh makes handlers that check it, such as ComboBoxColor_SelectedIndexChanged,
        ' skip redrawing while fields are reset; one redraw follows at the end.
        StopRefresh = True
        ' One empty 224x224 bitmap is shared by all four original picture boxes.
        Dim Leer As New Bitmap(224, 224)
        PBoxOriginal1.Image = Leer
        PBoxOriginal2.Image = Leer
        PBoxOriginal3.Image = Leer
        PBoxOriginal4.Image = Leer
        ' The Pic flags decide whether an original picture exists; TS_Button_Save saves only
        ' pictures whose flag is set.
        Pic1 = False : Pic2 = False : Pic3 = False : Pic4 = False
        Text1 = "" : Text2 = "" : Text3 = "" : Text4 = ""
        Symboltyp_eintragen(0)
        SyNrManuell_Reset()
        Koordinaten_Reset()
        NumericUD_X.Value = 1
        NumericUD_Y.Value = 1
        RButtonZentriert.Checked = True
        TextBoxSymbolname.Text = TE_TextboxSymbolname
        CB_Kategorie.Text = "Sonstiges"
        TextBoxNotiz.Text = ""
        NotizInhalt = ""
        ' Clearing LetzteVorlage means export and transfer stay blocked until the new symbol is
        ' saved.
        LetzteVorlage = ""
        LetzterVorlagenpfad = ""
        DGV_Übertrag.Rows.Clear()
        StopRefresh = False
        Bild_Symbol()
        Gitter()
        ' ChangeSymbol is reset after Bild_Symbol and Gitter, so the reset redraw does not count
        ' as a change.
        ChangeSymbol = False
        TabControlSymbole.Refresh()
        Infobereich()
        Menuleiste_Refresh()
    End Sub

    ''' <summary>Ordner, in dem jedes Symbol einen Ordner mit seinem Namen bekommt; er wird angelegt, falls er fehlt.</summary>
    Private Function Symbolordner() As String
        ' Uses a "Symbole" folder next to Options_Datei. CreateDirectory returns an existing
        ' folder without error, so this is safe to call repeatedly.
        Return Directory.CreateDirectory(Path.Combine(Path.GetDirectoryName(Options_Datei), "Symbole")).FullName
    End Function

    ''' <summary>
    ''' Speichert das Symbol als &lt;Name&gt;.xml im Ordner &lt;Name&gt;, mit seinen Bildern, dem Vorschaubild &lt;Name&gt;.PNG
    ''' und je belegtem Feld einem Transferbild Feld_&lt;n&gt;.png (150 px breit: die Größen bei x = 0, 30, 60, 90, 120,
    ''' die Ebenen bei y = 0, 30, 60, 90, 120 und die Seitenkopien bei 180 und 210).
    ''' </summary>
    Private Sub TS_Button_Save_Click(sender As Object, e As EventArgs) Handles TS_Button_Save.Click
        Dim Name As String = TextBoxSymbolname.Text.Trim
        ' Both tests are evaluated; the placeholder text is rejected like an empty name.
        If Name = "" Or Name = TE_TextboxSymbolname Then
            MessageBox.Show(Me, "Bitte zuerst einen Symbolnamen eingeben.", TE_Programname, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim Ordner As String = Path.Combine(Symbolordner(), Name)
        ' The old folder is removed completely, so transfer images of fields that no longer exist
        ' do not remain from an earlier save.
        If Directory.Exists(Ordner) Then Directory.Delete(Ordner, True)
        Directory.CreateDirectory(Ordner)
        Dim Datei As String = Path.Combine(Ordner, Name & ".xml")
        XMLCreate(Datei)
        Dim Werte As New List(Of String())
        ' W only collects section, key and value triples; all of them are written together by
        ' XMLWriteAll near the end.
        Dim W = Sub(Abschnitt As String, Schluessel As String, Wert As Object) Werte.Add({Abschnitt, Schluessel, CStr(Wert)})
        W("Einstellungen", "Symbolname", Name)
        W("Einstellungen", "Kategorie", CB_Kategorie.Text)
        W("Einstellungen", "Notiz", TextBoxNotiz.Text)
        W("Einstellungen", "Spalten", SymbolH)
        W("Einstellungen", "Zeilen", SymbolV)
        ' Alignment is stored as OL, OR, UL, UR or Z, the same codes that SymboleLaden maps back,
        ' with Z as its fallback.
        W("Einstellungen", "Ausrichtung", If(RButtonOL.Checked, "OL", If(RButtonOR.Checked, "OR", If(RButtonUL.Checked, "UL", If(RButtonUR.Checked, "UR", "Z")))))
        ' Colours are stored as signed ARGB integers and restored with Color.FromArgb.
        W("Einstellungen", "Farbe", MyColor.ToArgb)
        Dim Original() As PictureBox = {PBoxOriginal1, PBoxOriginal2, PBoxOriginal3, PBoxOriginal4}
        Dim Bilder() As Boolean = {Pic1, Pic2, Pic3, Pic4}
        For i As Integer = 0 To 3
            Dim B As String = "Bild" & (i + 1).ToString
            ' Only pictures that exist get a file and a Datei key; SymboleLaden treats a missing
            ' key as no picture.
            If Bilder(i) Then
                Original(i).Image.Save(Path.Combine(Ordner, B & ".png"), ImageFormat.Png)
                W(B, "Datei", B & ".png")
            End If
        Next
        W("Bild1", "Text", Text1) : W("Bild1", "Schrift", Textfontname1) : W("Bild1", "Größe", Textgröße1) : W("Bild1", "Farbe", Textfarbe1.ToArgb) : W("Bild1", "Stil", StilText(Textfett1, Textkursiv1, Textunterstrichen1, Textdurchgestrichen1)) : W("Bild1", "X", Textposition1_X) : W("Bild1", "Y", Textposition1_Y) : W("Bild1", "Winkel", Textwinkel1)
        W("Bild2", "Text", Text2) : W("Bild2", "Schrift", Textfontname2) : W("Bild2", "Größe", Textgröße2) : W("Bild2", "Farbe", Textfarbe2.ToArgb) : W("Bild2", "Stil", StilText(Textfett2, Textkursiv2, Textunterstrichen2, Textdurchgestrichen2)) : W("Bild2", "X", Textposition2_X) : W("Bild2", "Y", Textposition2_Y) : W("Bild2", "Winkel", Textwinkel2)
        W("Bild3", "Text", Text3) : W("Bild3", "Schrift", Textfontname3) : W("Bild3", "Größe", Textgröße3) : W("Bild3", "Farbe", Textfarbe3.ToArgb) : W("Bild3", "Stil", StilText(Textfett3, Textkursiv3, Textunterstrichen3, Textdurchgestrichen3)) : W("Bild3", "X", Textposition3_X) : W("Bild3", "Y", Textposition3_Y) : W("Bild3", "Winkel", Textwinkel3)
        W("Bild4", "Text", Text4) : W("Bild4", "Schrift", Textfontname4) : W("Bild4", "Größe", Textgröße4) : W("Bild4", "Farbe", Textfarbe4.ToArgb) : W("Bild4", "Stil", StilText(Textfett4, Textkursiv4, Textunterstrichen4, Textdurchgestrichen4)) : W("Bild4", "X", Textposition4_X) : W("Bild4", "Y", Textposition4_Y) : W("Bild4", "Winkel", Textwinkel4)
        ' Fields use stride-8 numbers, so 1 to 64 covers the full 8x8 grid. Only non-default
        ' values are written (type 0, number -1 and coordinates 0 are omitted), matching the
        ' defaults SymboleLaden uses.
        For n As Integer = 1 To 64
            If Symboltyp(n) <> 0 Then W("Felder", "Typ " & n.ToString, Symboltyp(n))
            If SyNrManuell(n) <> -1 Then W("Felder", "Nummer " & n.ToString, SyNrManuell(n))
            If Koordinaten(n) <> 0 Then W("Felder", "Koordinaten " & n.ToString, Koordinaten(n))
        Next
        W("Symbolgruppe", "Kategorie", CB_Kategorie.Text)
        W("Symbolgruppe", "Gruppenname", Name)
        W("Symbolgruppe", "Spalten", SymbolH)
        W("Symbolgruppe", "Zeilen", SymbolV)
        ' Je belegtem Feld (nicht leer und nicht Symbolart 9) ein Transferbild aus den Vorschauen der vier Bilder.
        Dim Vorschau(,) As PictureBox = {{PBoxMA1_12, PBoxMA1_16, PBoxMA1_20, PBoxMA1_24, PBoxMA1_28}, {PBoxMA2_12, PBoxMA2_16, PBoxMA2_20, PBoxMA2_24, PBoxMA2_28},
                                         {PBoxMA3_12, PBoxMA3_16, PBoxMA3_20, PBoxMA3_24, PBoxMA3_28}, {PBoxMA4_12, PBoxMA4_16, PBoxMA4_20, PBoxMA4_24, PBoxMA4_28}}
        ' A picture counts as used when it has an image or a text; unused ones are replaced by
        ' picture 1 in the transfer image.
        Dim Belegt() As Boolean = {Pic1 Or Text1 <> "", Pic2 Or Text2 <> "", Pic3 Or Text3 <> "", Pic4 Or Text4 <> ""}
        Dim Anzahl As Integer = 0
        For v As Integer = 1 To SymbolV
            For h As Integer = 1 To SymbolH
                Dim Feld As Integer = (v - 1) * 8 + h
                ' Fields flagged in Symbol_Dateninhalt and fields of kind 9 get no transfer image
                ' and no Übertrag entry.
                If Symbol_Dateninhalt((v - 1) * SymbolH + h) Or Symboltyp(Feld) = 9 Then Continue For
                Using Transfer As New Bitmap(150, 570), g As Graphics = Graphics.FromImage(Transfer)
                    For k As Integer = 0 To TransferZeilen.Length - 1
                        ' k Mod 4 maps rows 0 to 3 to pictures 1 to 4. The rows at 120, 180 and
                        ' 210 (k = 4, 5, 6) repeat pictures 1, 2 and 3.
                        Dim Quelle As Integer = If(Belegt(k Mod 4), k Mod 4, 0)
                        For s As Integer = 0 To 4
                            ' Sizes 12, 16, 20, 24 and 28 sit at x = 0, 30, 60, 90 and 120, and s
                            ' also indexes the matching preview box.
                            Dim Größe As Integer = 12 + 4 * s
                            Dim Ziel As New Rectangle(30 * s, TransferZeilen(k), Größe, Größe)
                            ' The background colour is filled first, so transparent parts of the
                            ' preview show MyColor.
                            Using Pinsel As New SolidBrush(MyColor)
                                g.FillRectangle(Pinsel, Ziel)
                            End Using
                            ' The source rectangle cuts this field's cell out of the whole
                            ' preview. For example, h = 2, v = 1 at size 16 takes 16,0,16,16.
                            g.DrawImage(Vorschau(Quelle, s).Image, Ziel, New Rectangle((h - 1) * Größe, (v - 1) * Größe, Größe, Größe), GraphicsUnit.Pixel)
                        Next
                    Next
                    Transfer.Save(Path.Combine(Ordner, "Feld_" & Feld.ToString & ".png"), ImageFormat.Png)
                End Using
                Anzahl += 1
                ' Entries are numbered 1 to Anzahl as Feld|v|h|kind|file. SymboleLaden needs all
                ' five parts, and the kind ends up in the grid column that Pruefe_Uebertrag uses.
                W("Übertrag", "Feld " & Anzahl.ToString, String.Join("|", {Feld.ToString, v.ToString, h.ToString, Symboltyp(Feld).ToString, "Feld_" & Feld.ToString & ".png"}))
            Next
        Next
        W("Übertrag", "Anzahl", Anzahl)
        XMLWriteAll(Datei, Werte)
        ' The symbol's preview image is the 28 px view of picture 1.
        PBoxMA1_28.Image.Save(Path.Combine(Ordner, Name & ".PNG"), ImageFormat.Png)
        AddLastFile(_Datafile.FullName, Datei)
        ' Reloading the file just written makes the form show exactly the saved state, sets
        ' LetzteVorlage and clears ChangeSymbol.
        SymboleLaden(Datei)
    End Sub

    ''' <summary>Schreibt viele Werte in einem Zug (XMLWrite liest und schreibt die Datei je Wert).</summary>
    Private Sub XMLWriteAll(ByVal Datei As String, ByVal Werte As List(Of String()))
        ' Values are written one call each, in the order they were collected.
        For Each Wert As String() In Werte
            XMLWrite(Datei, Wert(0), Wert(1), Wert(2))
        Next
    End Sub

    Private Shared Function StilText(ByVal Fett As Boolean, ByVal Kursiv As Boolean, ByVal Unter As Boolean, ByVal Durch As Boolean) As String
        ' Letters F, K, U and D stand for bold, italic, underline and strikeout, with "" for none;
        ' for example, bold plus underline gives "FU". Loading tests with Contains, so letter
        ' order does not matter.
        Return If(Fett, "F", "") & If(Kursiv, "K", "") & If(Unter, "U", "") & If(Durch, "D", "")
    End Function

    ''' <summary>Lädt ein mit TS_Button_Save gespeichertes Symbol; fehlende Werte bekommen ihren Standard.</summary>
    Private Sub SymboleLaden(ByVal Datei As String)
        ' R reads one value from this file and falls back to the given default when the value is
        ' missing.
        Dim R = Function(Abschnitt As String, Schluessel As String, Standard As String) XMLRead(Datei, Abschnitt, Schluessel, Standard)
        ' Picture and transfer file names in the XML are relative to the folder of the XML file.
        Dim Ordner As String = Path.GetDirectoryName(Path.GetFullPath(Datei))
        ' StopRefresh keeps handlers that check it from redrawing while the controls are filled
        ' one by one.
        StopRefresh = True
        Dim Original() As PictureBox = {PBoxOriginal1, PBoxOriginal2, PBoxOriginal3, PBoxOriginal4}
        Dim Bilder(3) As Boolean
        For i As Integer = 0 To 3
            Dim B As String = R("Bild" & (i + 1).ToString, "Datei", "")
            ' A picture counts only when its key is set and its file exists; otherwise an empty
            ' 224x224 bitmap is used.
            Bilder(i) = B <> "" AndAlso File.Exists(Path.Combine(Ordner, B))
            If Bilder(i) Then
                ' The image is copied and the loaded file disposed at once, so the file is not
                ' kept locked and a later save can delete the folder.
                Using Geladen As Image = Image.FromFile(Path.Combine(Ordner, B))
                    Original(i).Image = New Bitmap(Geladen)
                End Using
            Else
                Original(i).Image = New Bitmap(224, 224)
            End If
        Next
        Pic1 = Bilder(0) : Pic2 = Bilder(1) : Pic3 = Bilder(2) : Pic4 = Bilder(3)
        Dim Stil As String
        ' Defaults are an empty text, Arial, size 20, black and position 0,0 at angle 0. A stored
        ' value that is not numeric makes CInt throw.
        Text1 = R("Bild1", "Text", "") : Textfontname1 = R("Bild1", "Schrift", "Arial") : Textgröße1 = CInt(R("Bild1", "Größe", "20")) : Textfarbe1 = Color.FromArgb(CInt(R("Bild1", "Farbe", Color.Black.ToArgb.ToString))) : Textposition1_X = CInt(R("Bild1", "X", "0")) : Textposition1_Y = CInt(R("Bild1", "Y", "0")) : Textwinkel1 = CInt(R("Bild1", "Winkel", "0"))
        Stil = R("Bild1", "Stil", "") : Textfett1 = Stil.Contains("F") : Textkursiv1 = Stil.Contains("K") : Textunterstrichen1 = Stil.Contains("U") : Textdurchgestrichen1 = Stil.Contains("D")
        Text2 = R("Bild2", "Text", "") : Textfontname2 = R("Bild2", "Schrift", "Arial") : Textgröße2 = CInt(R("Bild2", "Größe", "20")) : Textfarbe2 = Color.FromArgb(CInt(R("Bild2", "Farbe", Color.Black.ToArgb.ToString))) : Textposition2_X = CInt(R("Bild2", "X", "0")) : Textposition2_Y = CInt(R("Bild2", "Y", "0")) : Textwinkel2 = CInt(R("Bild2", "Winkel", "0"))
        Stil = R("Bild2", "Stil", "") : Textfett2 = Stil.Contains("F") : Textkursiv2 = Stil.Contains("K") : Textunterstrichen2 = Stil.Contains("U") : Textdurchgestrichen2 = Stil.Contains("D")
        Text3 = R("Bild3", "Text", "") : Textfontname3 = R("Bild3", "Schrift", "Arial") : Textgröße3 = CInt(R("Bild3", "Größe", "20")) : Textfarbe3 = Color.FromArgb(CInt(R("Bild3", "Farbe", Color.Black.ToArgb.ToString))) : Textposition3_X = CInt(R("Bild3", "X", "0")) : Textposition3_Y = CInt(R("Bild3", "Y", "0")) : Textwinkel3 = CInt(R("Bild3", "Winkel", "0"))
        Stil = R("Bild3", "Stil", "") : Textfett3 = Stil.Contains("F") : Textkursiv3 = Stil.Contains("K") : Textunterstrichen3 = Stil.Contains("U") : Textdurchgestrichen3 = Stil.Contains("D")
        Text4 = R("Bild4", "Text", "") : Textfontname4 = R("Bild4", "Schrift", "Arial") : Textgröße4 = CInt(R("Bild4", "Größe", "20")) : Textfarbe4 = Color.FromArgb(CInt(R("Bild4", "Farbe", Color.Black.ToArgb.ToString))) : Textposition4_X = CInt(R("Bild4", "X", "0")) : Textposition4_Y = CInt(R("Bild4", "Y", "0")) : Textwinkel4 = CInt(R("Bild4", "Winkel", "0"))
        Stil = R("Bild4", "Stil", "") : Textfett4 = Stil.Contains("F") : Textkursiv4 = Stil.Contains("K") : Textunterstrichen4 = Stil.Contains("U") : Textdurchgestrichen4 = Stil.Contains("D")
        ' Defaults 0, -1 and 0 restore the values that TS_Button_Save leaves out.
        For n As Integer = 1 To 64
            Symboltyp(n) = CInt(R("Felder", "Typ " & n.ToString, "0"))
            SyNrManuell(n) = CInt(R("Felder", "Nummer " & n.ToString, "-1"))
            Koordinaten(n) = CInt(R("Felder", "Koordinaten " & n.ToString, "0"))
        Next
        NumericUD_X.Value = CInt(R("Einstellungen", "Spalten", "1"))
        NumericUD_Y.Value = CInt(R("Einstellungen", "Zeilen", "1"))
        Select Case R("Einstellungen", "Ausrichtung", "Z")
            Case "OL" : RButtonOL.Checked = True
            Case "OR" : RButtonOR.Checked = True
            Case "UL" : RButtonUL.Checked = True
            Case "UR" : RButtonUR.Checked = True
            Case Else : RButtonZentriert.Checked = True
        End Select
        MyColor = Color.FromArgb(CInt(R("Einstellungen", "Farbe", Standardfarbe.ToArgb.ToString)))
        ' With StopRefresh still set, selecting the colour entry updates only MyColor. A stored
        ' colour absent from the list becomes the first list colour.
        ComboBox_Colors()
        Dim Name As String = R("Einstellungen", "Symbolname", "")
        TextBoxSymbolname.Text = If(Name = "", TE_TextboxSymbolname, Name)
        ' The placeholder is shown in Farbe2 and a real name in Farbe1.
        TextBoxSymbolname.ForeColor = If(Name = "", Farbe2, Farbe1)
        CB_Kategorie.Text = R("Einstellungen", "Kategorie", "Sonstiges")
        TextBoxNotiz.Text = R("Einstellungen", "Notiz", "")
        NotizInhalt = TextBoxNotiz.Text
        ' LetzteVorlage marks the symbol as saved on disk, which export and transfer require.
        LetzteVorlage = Datei
        LetzterVorlagenpfad = Backslash(Ordner, True)
        DGV_Übertrag.Rows.Clear()
        For i As Integer = 1 To CInt(R("Übertrag", "Anzahl", "0"))
            Dim Teile() As String = Split(R("Übertrag", "Feld " & i.ToString, ""), "|")
            ' Entries with fewer than five parts or a missing transfer image are skipped, so grid
            ' rows may be fewer than Anzahl.
            If Teile.Length < 5 OrElse Not File.Exists(Path.Combine(Ordner, Teile(4))) Then Continue For
            Dim Vorschau As New Bitmap(28, 28)
            Using Transfer As Image = Image.FromFile(Path.Combine(Ordner, Teile(4))), g As Graphics = Graphics.FromImage(Vorschau)
                ' The 28x28 block at 120,0 is the 28 px copy of picture 1 in the top row of the
                ' transfer image, used as the row thumbnail.
                g.DrawImage(Transfer, New Rectangle(0, 0, 28, 28), New Rectangle(120, 0, 28, 28), GraphicsUnit.Pixel)
            End Using
            ' Columns hold field, thumbnail, v, h, kind and file name; column 6 is left empty for
            ' Pruefe_Uebertrag to fill.
            DGV_Übertrag.Rows.Add(Teile(0), Vorschau, Teile(1), Teile(2), Teile(3), Teile(4), Nothing)
        Next
        StopRefresh = False
        Bild_Symbol()
        Gitter()
        ' ChangeSymbol is cleared after the redraw, so loading does not count as a change.
        ChangeSymbol = False
        AddLastFile(_Datafile.FullName, Datei)
        Refresh_LastFiles()
        TabControlSymbole.Refresh()
        ' Infobereich also runs Pruefe_Uebertrag, which assigns table numbers to the freshly
        ' loaded rows.
        Infobereich()
        Menuleiste_Refresh()
    End Sub

    Private Sub TS_SplitButton_Load_ButtonClick(sender As Object, e As EventArgs) Handles TS_SplitButton_Load.ButtonClick
        OpenFileDialog1.Title = "Symbol öffnen"
        OpenFileDialog1.Filter = "Symbol|*.xml"
        OpenFileDialog1.FileName = ""
        ' The dialog starts in the folder of the last symbol if it still exists, otherwise in the
        ' symbols folder.
        OpenFileDialog1.InitialDirectory = If(LetzterVorlagenpfad <> "" AndAlso Directory.Exists(LetzterVorlagenpfad), LetzterVorlagenpfad, Symbolordner())
        If OpenFileDialog1.ShowDialog(Me) = DialogResult.OK Then SymboleLaden(OpenFileDialog1.FileName)
    End Sub

    Private Sub TS_SplitButton_Load_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles TS_SplitButton_Load.DropDownItemClicked
        Dim Index As Integer = TS_SplitButton_Load.DropDownItems.IndexOf(e.ClickedItem)
        ' The drop-down items are assumed to be in the same order as ListBox1, whose items are
        ' FileInfo objects; out-of-range indexes are ignored.
        If Index > -1 And Index < ListBox1.Items.Count Then SymboleLaden(CType(ListBox1.Items(Index), FileInfo).FullName)
    End Sub

    ''' <summary>Der Ordner des geladenen Symbols als ZIP-Datei in einen gewählten Ordner.</summary>
    Private Sub TS_Button_Export_Click(sender As Object, e As EventArgs) Handles TS_Button_Export.Click
        ' The ZIP is made from the folder on disk, so an unsaved or changed symbol is refused.
        If LetzteVorlage = "" Or ChangeSymbol Then
            MessageBox.Show(Me, "Bitte das Symbol zuerst speichern.", TE_Programname, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        FolderBrowserDialog1.Description = "Ordner für die Exportdatei"
        If FolderBrowserDialog1.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        ' The symbol's folder is zipped whole, and the ZIP is named after that folder, which is
        ' the symbol name.
        Dim Ordner As String = Path.GetDirectoryName(Path.GetFullPath(LetzteVorlage))
        Dim Ziel As String = Path.Combine(FolderBrowserDialog1.SelectedPath, Path.GetFileName(Ordner) & ".zip")
        ' ZipFile.CreateFromDirectory throws if the target file exists, so an older export is
        ' deleted first.
        If File.Exists(Ziel) Then File.Delete(Ziel)
        ZipFile.CreateFromDirectory(Ordner, Ziel)
        MessageBox.Show(Me, "Exportiert nach " & Ziel, TE_Programname, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>Eine exportierte ZIP-Datei in einen Ordner ihres Namens im gewählten Ordner (zuerst dem der ZIP-Datei) entpacken und das Symbol laden.</summary>
    Private Sub TS_Button_Import_Click(sender As Object, e As EventArgs) Handles TS_Button_Import.Click
        OpenFileDialog1.Title = "Symbol importieren"
        OpenFileDialog1.Filter = "ZIP|*.zip"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.InitialDirectory = Symbolordner()
        If OpenFileDialog1.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        FolderBrowserDialog1.Description = "Ordner für das importierte Symbol"
        ' Offers the last import folder, or on first use the folder of the ZIP file.
        FolderBrowserDialog1.SelectedPath = If(NewImportZIPordner <> "", NewImportZIPordner, Path.GetDirectoryName(OpenFileDialog1.FileName))
        If FolderBrowserDialog1.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        NewImportZIPordner = FolderBrowserDialog1.SelectedPath
        Dim Ziel As String = Path.Combine(NewImportZIPordner, Path.GetFileNameWithoutExtension(OpenFileDialog1.FileName))
        ' ExtractToDirectory throws when files already exist, so an earlier import of the same
        ' name is removed first.
        If Directory.Exists(Ziel) Then Directory.Delete(Ziel, True)
        ZipFile.ExtractToDirectory(OpenFileDialog1.FileName, Ziel)
        Dim Symbole() As String = Directory.GetFiles(Ziel, "*.xml")
        ' The first XML file found is loaded; if there is none, the files are only extracted.
        If Symbole.Length > 0 Then SymboleLaden(Symbole(0))
    End Sub
#End Region

#Region "Symboltabellen"
    Private Sub Button_Verzeichnis_Click(sender As Object, e As EventArgs) Handles Button_Verzeichnis.Click
        FolderBrowserDialog1.Description = "WDP-Verzeichnis"
        FolderBrowserDialog1.SelectedPath = WDPordner
        If FolderBrowserDialog1.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        ' The chosen folder is saved in the options file before it is used.
        XMLWrite(Options_Datei, "Option", "WDP Verzeichnis", FolderBrowserDialog1.SelectedPath)
        WDPordner = FolderBrowserDialog1.SelectedPath
        ' WDPVersion is true only when the symbol subfolder exists inside the chosen folder.
        WDPVersion = Directory.Exists(Backslash(WDPordner, True) & WDPSymbolordner)
        ' letzteTabelle is reset before Symboltabellen_ermitteln re-reads the tables of the new
        ' folder.
        letzteTabelle = 0
        Symboltabellen_ermitteln()
        Infobereich()
        Menuleiste_Refresh()
    End Sub

    Private Sub Button_Tabelle_erstellen_Click(sender As Object, e As EventArgs) Handles Button_Tabelle_erstellen.Click
        If Not WDPVersion Then
            MessageBox.Show(Me, "Das WDP-Verzeichnis wurde nicht gefunden.", TE_Programname, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If Neue_UT.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        ' The short name of the new table is stored as "letzte Tabelle" in the options before the
        ' tables are re-read.
        XMLWrite(Options_Datei, "Option", "letzte Tabelle", Neue_UT.Kuerzel)
        Symboltabellen_ermitteln()
        Infobereich()
    End Sub

    ''' <summary>Expertenmodus: die gewählte Tabelle neu einlesen (Projekte, freie Symbole, Template).</summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Calls the selection handler directly, with the combo box as sender, so the current table
        ' is read again without changing the selection.
        CB_Usertabellen_SelectedIndexChanged(CB_Usertabellen, EventArgs.Empty)
    End Sub

    ''' <summary>Die Tabellendateien vor einer Änderung in den Ordner &lt;cc&gt;&lt;Nachsatz&gt; im Verlaufordner sichern.</summary>
    Private Sub BackupTabelle(ByVal Nachsatz As String)
        Dim i As Integer = CB_Usertabellen.SelectedIndex + 1
        ' The backup folder is named after the table plus the suffix, inside Verlaufordner.
        Dim Ziel As String = Path.Combine(Verlaufordner, User_Symboltabellen(i) & Nachsatz)
        Directory.CreateDirectory(Ziel)
        ' Missing files are skipped and existing backups overwritten, so a repeated suffix
        ' replaces the earlier copy.
        For Each Datei As String In {NameDAT_Datei(i), Template_Datei(i), Sym12Bild_Datei(i), Sym16Bild_Datei(i), Sym20Bild_Datei(i), Sym24Bild_Datei(i), Sym28Bild_Datei(i)}
            If File.Exists(Datei) Then File.Copy(Datei, Path.Combine(Ziel, Path.GetFileName(Datei)), True)
        Next
        ' Tabelle.txt records which table the backup belongs to.
        File.WriteAllText(Path.Combine(Ziel, "Tabelle.txt"), User_Symboltabellen(i))
    End Sub

    Private Sub ButtonÜbertrag_Click(sender As Object, e As EventArgs) Handles ButtonÜbertrag.Click
        ' Checked again here because the table or symbol may have changed since the button was
        ' enabled.
        Pruefe_Uebertrag()
        If Not Übertrag Then
            MessageBox.Show(Me, "Das gespeicherte Symbol passt nicht in die gewählte Tabelle.", TE_Programname, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim i As Integer = CB_Usertabellen.SelectedIndex + 1
        If MessageBox.Show(Me, "Das Symbol wird in die Tabelle '" & User_Symboltabellen(i) & "' übertragen." & vbNewLine & "Die Tabelle wird vorher gesichert. Fortfahren?",
                           TE_Programname, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
        Cursor = Cursors.WaitCursor
        ProgressBar1.Maximum = 8
        ProgressBar1.Value = 0
        ProgressBar1.Visible = True
        ' Dots, colons, blanks, slashes and dashes of the current time are replaced by underscores
        ' so it can be part of folder and file names.
        Dim Datum1 As String = Date.Now.ToString
        Dim Datum2 As String = "_" & Datum1.Replace(".", "_").Replace(":", "_").Replace(" ", "_").Replace("/", "_").Replace("-", "_")
        ' The table is backed up before anything is written to it.
        BackupTabelle(Datum2)
        ProgBar()
        Uebertragen()
        Dim Historyfile As String = Backslash(Verlaufordner, True) & "SGE_Tabelle_" & Datum2 & ".VST"
        XMLCreate(Historyfile)
        XMLWrite(Historyfile, Symbolpfad(i), "Time", Datum1)
        XMLWrite(Historyfile, Symbolpfad(i), "Action", "Übertrag")
        ' The name is taken from the saved file, which equals the form's name because Übertrag
        ' requires no unsaved change.
        Dim Name As String = XMLRead(LetzteVorlage, "Einstellungen", "Symbolname", "")
        For Each Zeile As DataGridViewRow In DGV_Übertrag.Rows
            ' Every row has a number here because Übertrag was true; numbers are padded to four
            ' digits, for example 412 becomes "0412".
            Dim nr As String = CInt(Zeile.Cells(6).Value).ToString("0000")
            SymbolnummerClearWrite(NameDAT_Datei(i), CB_Kategorie.Text, "0", nr, Name, "0", 0)
            ' The history file records each used number with the symbol name under the table's
            ' section.
            XMLWrite(Historyfile, Symbolpfad(i), nr, Name)
        Next
        ProgBar()
        Template_übertragen()
        SchreibeXML(Template_Datei(i))
        ProgBar()
        ' Re-reading the table makes the numbers just used no longer count as free, and
        ' Infobereich then recomputes the grids.
        Freie_Symbole_ermitteln()
        Infobereich()
        ProgressBar1.Visible = False
        Cursor = Cursors.Default
    End Sub

    Private Sub ProgBar()
        ' Capped at Maximum, since setting Value above Maximum throws.
        If ProgressBar1.Value < ProgressBar1.Maximum Then ProgressBar1.Value += 1
        ' Refreshed directly because the UI thread is busy and would not repaint the bar
        ' otherwise.
        ProgressBar1.Refresh()
    End Sub

    Private Sub TextBoxNotizanzeige_GotFocus(sender As Object, e As EventArgs) Handles TextBoxNotizanzeige.GotFocus
        ' The box is display-only; focus moves on to the next control at once.
        SelectNextControl(TextBoxNotizanzeige, True, True, True, True)
    End Sub
#End Region

#Region "Freie und belegte Symbole"
    ''' <summary>
    ''' Liest die gewählte Tabelle: ihr 16er-Symbolbild nach SymQuellBmp, ihre DAT-Datei nach TabSymbole, die freien und
    ''' belegten Symbole in ihre Tabellen, dann ihr Template.
    ''' </summary>
    Private Sub Freie_Symbole_ermitteln()
        ' The grids are cleared first, so they stay empty when no table is chosen.
        DGV_freieSymbole.Rows.Clear()
        DGV_belegteSymbole.Rows.Clear()
        If Anzahl_UT = 0 Or CB_Usertabellen.SelectedIndex < 0 Then Exit Sub
        Dim i As Integer = CB_Usertabellen.SelectedIndex + 1
        ' Copying and disposing the loaded image keeps the table's picture file unlocked.
        Using Geladen As Image = Image.FromFile(Sym16Bild_Datei(i))
            SymQuellBmp = New Bitmap(Geladen)
        End Using
        ' Allocated only once; an existing array keeps its entries.
        If SymboleImProjekt Is Nothing Then ReDim SymboleImProjekt(MaxSymbolNummer)
        TabSymbole = New TabellenSymbole
        Dim Namen(MaxSymbolNummer), Gruppen(MaxSymbolNummer) As String
        ' Lines are split on "|": column 0 is the group, 2 the number, 3 the name, 4 the free
        ' flag, 5 the view image and 6 an optional type. Encoding.Default reads them with the
        ' system ANSI code page.
        For Each Zeile As String In File.ReadAllLines(NameDAT_Datei(i), System.Text.Encoding.Default)
            Dim Felder() As String = Split(Zeile, "|")
            ' Comment lines starting with "#", lines with fewer than six columns and non-numeric
            ' numbers are skipped; OrElse keeps Felder(2) from being read on short lines.
            If Zeile.StartsWith("#") Or Felder.Length < 6 OrElse Not IsNumeric(Felder(2)) Then Continue For
            Dim nr As Integer = CInt(Felder(2))
            ' Numbers outside 0 to MaxSymbolNummer are ignored, so they cannot overflow the
            ' arrays.
            If nr < 0 Or nr > MaxSymbolNummer Then Continue For
            TabSymbole.Exist(nr) = True
            ' A place is free only when column 4 is exactly "1".
            TabSymbole.Free(nr) = Felder(4) = "1"
            ' Val yields 0 for non-numeric text, and a missing column 6 gives type 0.
            TabSymbole.ViewImage(nr) = CInt(Val(Felder(5)))
            TabSymbole.Typ(nr) = If(Felder.Length > 6, CInt(Val(Felder(6))), 0)
            Namen(nr) = Felder(3)
            Gruppen(nr) = Felder(0)
        Next
        DGV_freieSymbole.SuspendLayout()
        DGV_belegteSymbole.SuspendLayout()
        ' Numbers are visited in ascending order, and each existing one goes to the free or the
        ' occupied grid by its flag.
        For nr As Integer = 0 To MaxSymbolNummer
            If Not TabSymbole.Exist(nr) Then Continue For
            If TabSymbole.Free(nr) Then
                LeereSymboleClear(nr, Namen(nr), TabSymbole.ViewImage(nr), Gruppen(nr), TabSymbole.Typ(nr))
            Else
                BelegteSymboleClear(nr, Namen(nr), TabSymbole.ViewImage(nr), Gruppen(nr), TabSymbole.Typ(nr))
            End If
        Next
        DGV_freieSymbole.ResumeLayout()
        DGV_belegteSymbole.ResumeLayout()
        ' The template is loaded last, after TabSymbole has been filled.
        Template_laden()
    End Sub

    ''' <summary>Ob Symbole zum Löschen (SymClear) oder Freigeben (SymResetFrei) markiert sind, und was davon abhängt.</summary>
    Private Sub Check_Clear()
        ' Both flags are reset and set again from the grids, so unchecking the last mark clears
        ' them.
        SymClear = False
        SymResetFrei = False
        For Each Zeile As DataGridViewRow In DGV_freieSymbole.Rows
            ' Column 4 marks deletion in both grids; column 6 marks release to free and exists
            ' only in the free grid.
            If CBool(Zeile.Cells(4).Value) Then SymClear = True
            If CBool(Zeile.Cells(6).Value) Then SymResetFrei = True
        Next
        For Each Zeile As DataGridViewRow In DGV_belegteSymbole.Rows
            If CBool(Zeile.Cells(4).Value) Then SymClear = True
        Next
        ' Image 1 of ImageListClear is shown when anything is marked, image 0 otherwise.
        Button_Clear.Image = ImageListClear.Images(If(SymClear Or SymResetFrei, 1, 0))
        Button_ResetAuswahl.Enabled = SymClear Or SymResetFrei
        ' When the list is open it is rebuilt, so it follows every change of the marks.
        If CBox_Abwahl.Checked Then CBox_Abwahl_CheckedChanged(CBox_Abwahl, EventArgs.Empty)
    End Sub

    ''' <summary>Zeigt in TBox_Abwahl die markierten Symbolnummern, die Button_Clear löscht oder freigibt.</summary>
    Private Sub CBox_Abwahl_CheckedChanged(sender As Object, e As EventArgs) Handles CBox_Abwahl.CheckedChanged
        Panel_Abwahl.Visible = CBox_Abwahl.Checked
        Dim Nummern As New List(Of String)
        For Each Zeile As DataGridViewRow In DGV_freieSymbole.Rows
            ' Free grid first, then occupied grid, each in row order; a row with both marks
            ' appears once.
            If CBool(Zeile.Cells(4).Value) Or CBool(Zeile.Cells(6).Value) Then Nummern.Add(CStr(Zeile.Cells(0).Value))
        Next
        For Each Zeile As DataGridViewRow In DGV_belegteSymbole.Rows
            If CBool(Zeile.Cells(4).Value) Then Nummern.Add(CStr(Zeile.Cells(0).Value))
        Next
        TBox_Abwahl.Text = String.Join(", ", Nummern)
    End Sub

    Private Sub ProgBar2()
        If ProgressBar2.Value < ProgressBar2.Maximum Then ProgressBar2.Value += 1
        ProgressBar2.Refresh()
    End Sub
#End Region

#Region "Timer"
    ''' <summary>Nach dem Start (Splash) zeigt Timer1 kurz das Infobild und schließt es beim nächsten Takt.</summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Needs two ticks: the first shows the splash screen, the second stops the timer and
        ' closes it.
        If Splash Then
            Splash = False
            SplashScreen.Show(Me)
        Else
            Timer1.Enabled = False
            ' Closed only if still visible, since it may already have been closed.
            If My.Forms.SplashScreen.Visible Then SplashScreen.Close()
        End If
    End Sub

    ''' <summary>Timer2 prüft, ob das WDP läuft (wdpAktiv); dann sperrt Menuleiste_Refresh die Tabellenansichten.</summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' Checks by process name "WDP" on each tick.
        Dim Aktiv As Boolean = Process.GetProcessesByName("WDP").Length > 0
        ' Menuleiste_Refresh runs only when the running state changes, not on every tick.
        If Aktiv <> wdpAktiv Then
            wdpAktiv = Aktiv
            Menuleiste_Refresh()
        End If
    End Sub
#End Region

End Class
