' Draws the fourth text setting onto five picture boxes of decreasing size, and reads a
' symbol-group template from XML into the form's shared arrays. Text4_zu_Bild4 renders the text on
' a transparent layer per box, rotates it about its anchor and stacks it on the box's current
' image. The four button handlers choose which text slot the Text_im_Bild dialog edits and then
' redraw the form. XML_laden resets Gruppen, SortGroup, Symbolgruppen, SortSG and their ID
' counters before LeseXML appends entries, so LeseXML relies on that reset having run first; index
' 0 of each array stays an unused slot.
Imports System.IO
Imports System.Xml
Imports System.Drawing.Drawing2D
Imports System.Runtime.CompilerServices

Partial Public Class Hauptfenster
    Inherits System.Windows.Forms.Form

#Region "Bild laden, Text in Bild"

    ''' <summary>
    ''' Composites Init.Text4 onto PBoxMA4_28, _24, _20, _16 and _12 in place, each box getting its
    ''' own font size and a position scaled by box number over 28. Every box must already hold an
    ''' image, because that image is copied in as the background layer.
    ''' </summary>
    Private Sub Text4_zu_Bild4()
        Dim MyBrush As SolidBrush = New SolidBrush(Init.Textfarbe4)
        Dim Style As FontStyle

        ' Nothing converts to 0, which is FontStyle.Regular, so the Or steps below start from
        ' plain text and add only the flags that are set.
        Style = Nothing
        If Init.Textfett4 Then Style = Style Or FontStyle.Bold
        If Init.Textunterstrichen4 Then Style = Style Or FontStyle.Underline
        If Init.Textdurchgestrichen4 Then Style = Style Or FontStyle.Strikeout
        If Init.Textkursiv4 Then Style = Style Or FontStyle.Italic

        ' Picks one of seven size-reduction tables by Textgröße4. Ranges that share a bound go to
        ' the earlier Case, so 23 takes Punktweite22 and 25 takes Punktweite24. A size above 50
        ' matches no Case, and PunktweiteTemp keeps whatever it held before.
        Select Case Init.Textgröße4
            Case Is < 21
                Init.PunktweiteTemp = Init.Punktweite20
            Case 21 To 23
                Init.PunktweiteTemp = Init.Punktweite22
            Case 23 To 25
                Init.PunktweiteTemp = Init.Punktweite24
            Case 25 To 27
                Init.PunktweiteTemp = Init.Punktweite26
            Case 27 To 29
                Init.PunktweiteTemp = Init.Punktweite28
            Case 29 To 37
                Init.PunktweiteTemp = Init.Punktweite36
            Case 37 To 50
                Init.PunktweiteTemp = Init.Punktweite48
        End Select

        Dim MyFont4 As Font
        Dim MyFont3 As Font
        Dim MyFont2 As Font
        Dim MyFont1 As Font
        Dim MyFont0 As Font
        ' Each font is Textgröße4 minus one table entry, in pixels. Entry 0 belongs to the largest
        ' box and entry 4 to the smallest. Any result that is not positive makes the Font
        ' constructor throw.
        MyFont4 = New Font(Init.Textfontname4, Init.Textgröße4 - Init.PunktweiteTemp(0), Style, GraphicsUnit.Pixel)
        MyFont3 = New Font(Init.Textfontname4, Init.Textgröße4 - Init.PunktweiteTemp(1), Style, GraphicsUnit.Pixel)
        MyFont2 = New Font(Init.Textfontname4, Init.Textgröße4 - Init.PunktweiteTemp(2), Style, GraphicsUnit.Pixel)
        MyFont1 = New Font(Init.Textfontname4, Init.Textgröße4 - Init.PunktweiteTemp(3), Style, GraphicsUnit.Pixel)
        MyFont0 = New Font(Init.Textfontname4, Init.Textgröße4 - Init.PunktweiteTemp(4), Style, GraphicsUnit.Pixel)

        ' Each text canvas is a fixed 500 by 500, so text drawn past that edge is cut off before
        ' rotation. The bm layers match their box and receive the rotated text. The bm_I layers
        ' become the boxes' new images.
        Dim bmText4 As Bitmap = New Bitmap(500, 500)
        Dim bm4 As Bitmap = New Bitmap(PBoxMA4_28.Width, PBoxMA4_28.Height)
        Dim bm4_I As Bitmap = New Bitmap(PBoxMA4_28.Width, PBoxMA4_28.Height)
        Dim GrText4 As Graphics = Graphics.FromImage(bmText4)
        Dim Gr4 As Graphics = Graphics.FromImage(bm4)
        Dim Gr4_I As Graphics = Graphics.FromImage(bm4_I)

        Dim bmText3 As Bitmap = New Bitmap(500, 500)
        Dim bm3 As Bitmap = New Bitmap(PBoxMA4_24.Width, PBoxMA4_24.Height)
        Dim bm3_I As Bitmap = New Bitmap(PBoxMA4_24.Width, PBoxMA4_24.Height)
        Dim GrText3 As Graphics = Graphics.FromImage(bmText3)
        Dim Gr3 As Graphics = Graphics.FromImage(bm3)
        Dim Gr3_I As Graphics = Graphics.FromImage(bm3_I)

        Dim bmText2 As Bitmap = New Bitmap(500, 500)
        Dim bm2 As Bitmap = New Bitmap(PBoxMA4_20.Width, PBoxMA4_20.Height)
        Dim bm2_I As Bitmap = New Bitmap(PBoxMA4_20.Width, PBoxMA4_20.Height)
        Dim GrText2 As Graphics = Graphics.FromImage(bmText2)
        Dim Gr2 As Graphics = Graphics.FromImage(bm2)
        Dim Gr2_I As Graphics = Graphics.FromImage(bm2_I)

        Dim bmText1 As Bitmap = New Bitmap(500, 500)
        Dim bm1 As Bitmap = New Bitmap(PBoxMA4_16.Width, PBoxMA4_16.Height)
        Dim bm1_I As Bitmap = New Bitmap(PBoxMA4_16.Width, PBoxMA4_16.Height)
        Dim GrText1 As Graphics = Graphics.FromImage(bmText1)
        Dim Gr1 As Graphics = Graphics.FromImage(bm1)
        Dim Gr1_I As Graphics = Graphics.FromImage(bm1_I)

        Dim bmText0 As Bitmap = New Bitmap(500, 500)
        Dim bm0 As Bitmap = New Bitmap(PBoxMA4_12.Width, PBoxMA4_12.Height)
        Dim bm0_I As Bitmap = New Bitmap(PBoxMA4_12.Width, PBoxMA4_12.Height)
        Dim GrText0 As Graphics = Graphics.FromImage(bmText0)
        Dim Gr0 As Graphics = Graphics.FromImage(bm0)
        Dim Gr0_I As Graphics = Graphics.FromImage(bm0_I)

        ' Anti-aliasing is set on the text canvases for glyphs, and on all fifteen surfaces for
        ' the rotated and composited drawing below.
        GrText4.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        GrText3.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        GrText2.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        GrText1.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        GrText0.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

        GrText4.SmoothingMode = SmoothingMode.AntiAlias
        Gr4.SmoothingMode = SmoothingMode.AntiAlias
        Gr4_I.SmoothingMode = SmoothingMode.AntiAlias
        GrText3.SmoothingMode = SmoothingMode.AntiAlias
        Gr3.SmoothingMode = SmoothingMode.AntiAlias
        Gr3_I.SmoothingMode = SmoothingMode.AntiAlias
        GrText2.SmoothingMode = SmoothingMode.AntiAlias
        Gr2.SmoothingMode = SmoothingMode.AntiAlias
        Gr2_I.SmoothingMode = SmoothingMode.AntiAlias
        GrText1.SmoothingMode = SmoothingMode.AntiAlias
        Gr1.SmoothingMode = SmoothingMode.AntiAlias
        Gr1_I.SmoothingMode = SmoothingMode.AntiAlias
        GrText0.SmoothingMode = SmoothingMode.AntiAlias
        Gr0.SmoothingMode = SmoothingMode.AntiAlias
        Gr0_I.SmoothingMode = SmoothingMode.AntiAlias

        ' Clearing to transparent matters because later layers are drawn over the box image, and
        ' only the text pixels should cover it.
        GrText4.Clear(Color.Transparent)
        Gr4.Clear(Color.Transparent)
        Gr4_I.Clear(Color.Transparent)

        GrText3.Clear(Color.Transparent)
        Gr3.Clear(Color.Transparent)
        Gr3_I.Clear(Color.Transparent)

        GrText2.Clear(Color.Transparent)
        Gr2.Clear(Color.Transparent)
        Gr2_I.Clear(Color.Transparent)

        GrText1.Clear(Color.Transparent)
        Gr1.Clear(Color.Transparent)
        Gr1_I.Clear(Color.Transparent)

        GrText0.Clear(Color.Transparent)
        Gr0.Clear(Color.Transparent)
        Gr0_I.Clear(Color.Transparent)

        ' Each smaller box gets the position scaled by its size over 28. With Textposition4_X =
        ' 14, X is 12 for box 24, 10 for 20, 8 for 16 and 6 for 12. Because / is floating
        ' division, X = 10 gives about 8.57 on box 24.
        GrText4.DrawString(Init.Text4, MyFont4, MyBrush, Init.Textposition4_X, Init.Textposition4_Y)
        GrText3.DrawString(Init.Text4, MyFont3, MyBrush, Init.Textposition4_X / 28 * 24, Init.Textposition4_Y / 28 * 24)
        GrText2.DrawString(Init.Text4, MyFont2, MyBrush, Init.Textposition4_X / 28 * 20, Init.Textposition4_Y / 28 * 20)
        GrText1.DrawString(Init.Text4, MyFont1, MyBrush, Init.Textposition4_X / 28 * 16, Init.Textposition4_Y / 28 * 16)
        GrText0.DrawString(Init.Text4, MyFont0, MyBrush, Init.Textposition4_X / 28 * 12, Init.Textposition4_Y / 28 * 12)

        ' Translate, rotate, translate back turns the layer about the text's start point rather
        ' than the bitmap origin. The angle is negated because GDI+ rotates clockwise on screen,
        ' so a positive Textwinkel4 turns the text counterclockwise.
        Gr4.TranslateTransform(Init.Textposition4_X, Init.Textposition4_Y)
        Gr4.RotateTransform(Init.Textwinkel4 * -1)
        Gr4.TranslateTransform(-Init.Textposition4_X, -Init.Textposition4_Y)
        Gr4.DrawImage(bmText4, New Point(0, 0))

        ' Same pivot rotation as for box 28, using the point scaled by 24/28 so it matches where
        ' bmText3 holds the text.
        Gr3.TranslateTransform(Init.Textposition4_X / 28 * 24, Init.Textposition4_Y / 28 * 24)
        Gr3.RotateTransform(Init.Textwinkel4 * -1)
        Gr3.TranslateTransform(-Init.Textposition4_X / 28 * 24, -Init.Textposition4_Y / 28 * 24)
        Gr3.DrawImage(bmText3, New Point(0, 0))

        ' Pivot rotation for box 20 with the point scaled by 20/28.
        Gr2.TranslateTransform(Init.Textposition4_X / 28 * 20, Init.Textposition4_Y / 28 * 20)
        Gr2.RotateTransform(Init.Textwinkel4 * -1)
        Gr2.TranslateTransform(-Init.Textposition4_X / 28 * 20, -Init.Textposition4_Y / 28 * 20)
        Gr2.DrawImage(bmText2, New Point(0, 0))

        ' Pivot rotation for box 16 with the point scaled by 16/28.
        Gr1.TranslateTransform(Init.Textposition4_X / 28 * 16, Init.Textposition4_Y / 28 * 16)
        Gr1.RotateTransform(Init.Textwinkel4 * -1)
        Gr1.TranslateTransform(-Init.Textposition4_X / 28 * 16, -Init.Textposition4_Y / 28 * 16)
        Gr1.DrawImage(bmText1, New Point(0, 0))

        ' Pivot rotation for box 12 with the point scaled by 12/28.
        Gr0.TranslateTransform(Init.Textposition4_X / 28 * 12, Init.Textposition4_Y / 28 * 12)
        Gr0.RotateTransform(Init.Textwinkel4 * -1)
        Gr0.TranslateTransform(-Init.Textposition4_X / 28 * 12, -Init.Textposition4_Y / 28 * 12)
        Gr0.DrawImage(bmText0, New Point(0, 0))


        ' The current box image goes down first as the background. Source and destination
        ' rectangles are both the box size, so it is copied unscaled and cropped if larger.
        Gr4_I.DrawImage(PBoxMA4_28.Image, New Rectangle(0, 0, PBoxMA4_28.Width, PBoxMA4_28.Height), New Rectangle(0, 0, PBoxMA4_28.Width, PBoxMA4_28.Height), GraphicsUnit.Pixel)
        Gr3_I.DrawImage(PBoxMA4_24.Image, New Rectangle(0, 0, PBoxMA4_24.Width, PBoxMA4_24.Height), New Rectangle(0, 0, PBoxMA4_24.Width, PBoxMA4_24.Height), GraphicsUnit.Pixel)
        Gr2_I.DrawImage(PBoxMA4_20.Image, New Rectangle(0, 0, PBoxMA4_20.Width, PBoxMA4_20.Height), New Rectangle(0, 0, PBoxMA4_20.Width, PBoxMA4_20.Height), GraphicsUnit.Pixel)
        Gr1_I.DrawImage(PBoxMA4_16.Image, New Rectangle(0, 0, PBoxMA4_16.Width, PBoxMA4_16.Height), New Rectangle(0, 0, PBoxMA4_16.Width, PBoxMA4_16.Height), GraphicsUnit.Pixel)
        Gr0_I.DrawImage(PBoxMA4_12.Image, New Rectangle(0, 0, PBoxMA4_12.Width, PBoxMA4_12.Height), New Rectangle(0, 0, PBoxMA4_12.Width, PBoxMA4_12.Height), GraphicsUnit.Pixel)

        ' The rotated text layers go on top, so repeated calls keep adding text over earlier
        ' output instead of replacing it.
        Gr4_I.DrawImage(bm4, New Rectangle(0, 0, PBoxMA4_28.Width, PBoxMA4_28.Height), New Rectangle(0, 0, PBoxMA4_28.Width, PBoxMA4_28.Height), GraphicsUnit.Pixel)
        Gr3_I.DrawImage(bm3, New Rectangle(0, 0, PBoxMA4_24.Width, PBoxMA4_24.Height), New Rectangle(0, 0, PBoxMA4_24.Width, PBoxMA4_24.Height), GraphicsUnit.Pixel)
        Gr2_I.DrawImage(bm2, New Rectangle(0, 0, PBoxMA4_20.Width, PBoxMA4_20.Height), New Rectangle(0, 0, PBoxMA4_20.Width, PBoxMA4_20.Height), GraphicsUnit.Pixel)
        Gr1_I.DrawImage(bm1, New Rectangle(0, 0, PBoxMA4_16.Width, PBoxMA4_16.Height), New Rectangle(0, 0, PBoxMA4_16.Width, PBoxMA4_16.Height), GraphicsUnit.Pixel)
        Gr0_I.DrawImage(bm0, New Rectangle(0, 0, PBoxMA4_12.Width, PBoxMA4_12.Height), New Rectangle(0, 0, PBoxMA4_12.Width, PBoxMA4_12.Height), GraphicsUnit.Pixel)

        ' The new bitmaps now belong to the picture boxes and must not be disposed here; the text
        ' canvases, the rotation bitmaps, the fonts and the brush are disposed at the end.
        PBoxMA4_28.Image = bm4_I
        PBoxMA4_24.Image = bm3_I
        PBoxMA4_20.Image = bm2_I
        PBoxMA4_16.Image = bm1_I
        PBoxMA4_12.Image = bm0_I

        GrText4.Dispose()
        Gr4.Dispose()
        Gr4_I.Dispose()
        GrText3.Dispose()
        Gr3.Dispose()
        Gr3_I.Dispose()
        GrText2.Dispose()
        Gr2.Dispose()
        Gr2_I.Dispose()
        GrText1.Dispose()
        Gr1.Dispose()
        Gr1_I.Dispose()
        GrText0.Dispose()
        Gr0.Dispose()
        Gr0_I.Dispose()
        For Each Hilfsobjekt As IDisposable In {bmText4, bm4, bmText3, bm3, bmText2, bm2, bmText1, bm1, bmText0, bm0,
                MyFont4, MyFont3, MyFont2, MyFont1, MyFont0, MyBrush}
            Hilfsobjekt.Dispose()
        Next
    End Sub

    ''' <summary>
    ''' Slot numbers 1 to 4 tell the modal Text_im_Bild dialog which text to edit. ShowDialog blocks
    ''' until the dialog closes, then the symbol, grid, info area, menu and tabs are redrawn,
    ''' whatever way the dialog was closed.
    ''' </summary>
    Private Sub Button_Load_Text1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Load_Text1.Click
        Init.TextBildNummer = 1
        Text_im_Bild.ShowDialog()
        Bild_Symbol()
        Gitter()
        Infobereich()
        Menuleiste_Refresh()
        TabControlSymbole.Refresh()
    End Sub
    ''' <summary>
    ''' Same sequence as the slot 1 handler, for text slot 2.
    ''' </summary>
    Private Sub Button_Load_Text2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Load_Text2.Click
        Init.TextBildNummer = 2
        Text_im_Bild.ShowDialog()
        Bild_Symbol()
        Gitter()
        Infobereich()
        Menuleiste_Refresh()
        TabControlSymbole.Refresh()
    End Sub
    ''' <summary>
    ''' Same sequence as the slot 1 handler, for text slot 3.
    ''' </summary>
    Private Sub Button_Load_Text3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Load_Text3.Click
        Init.TextBildNummer = 3
        Text_im_Bild.ShowDialog()
        Bild_Symbol()
        Gitter()
        Infobereich()
        Menuleiste_Refresh()
        TabControlSymbole.Refresh()
    End Sub
    ''' <summary>
    ''' Same sequence as the slot 1 handler, for text slot 4.
    ''' </summary>
    Private Sub Button_Load_Text4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Load_Text4.Click
        Init.TextBildNummer = 4
        Text_im_Bild.ShowDialog()
        Bild_Symbol()
        Gitter()
        Infobereich()
        Menuleiste_Refresh()
        TabControlSymbole.Refresh()
    End Sub

#End Region

#Region "XML Lesen"

    ''' <summary>
    ''' Replaces the loaded template with the contents of Datei. If the file is missing, the arrays
    ''' stay empty but still reset. A malformed file makes XmlDocument.Load throw before
    ''' ChangeTemplate is cleared.
    ''' </summary>
    Private Sub XML_laden(ByVal Datei As String)
        ' Each array is reset to one element because LeseXML grows them with UBound + 1, which
        ' makes the first real entry index 1.
        ReDim Gruppen(0)
        ReDim SortGroup(0)
        ReDim Symbolgruppen(0)
        ReDim SortSG(0)

        GroupMaxID = 0
        SgMaxID = 0
        ' XMLMaxID starts at 1, so after loading it is the larger of 1 and the highest ID
        ' attribute found on any Group or SymbolGroup.
        XMLMaxID = 1

        Dim xmlDOC As XmlDocument = New XmlDocument
        If File.Exists(Datei) Then
            xmlDOC.Load(Datei)
            If xmlDOC IsNot Nothing Then
                ' Only the Group elements directly inside the first Group of the first
                ' SymbolGroups root are read. That outer Group is a container and gets no entry
                ' itself.
                Dim Top_group As XmlElement = xmlDOC.SelectSingleNode("/SymbolGroups[1]/Group[1]")
                If Top_group IsNot Nothing Then LeseXML(Top_group)
            End If
        End If
        ' The template is marked unchanged after every call, including when nothing could be
        ' loaded.
        Init.ChangeTemplate = False
    End Sub

    ''' <summary>
    ''' Appends one Gruppen entry per child Group and one Symbolgruppen entry per nested
    ''' SymbolGroup. Both use the next free index, and both are linked by the sequential GroupMaxID.
    ''' </summary>
    Private Sub LeseXML(ByVal Topgroup As XmlElement)
        For Each xmlGroup As Xml.XmlElement In Topgroup.SelectNodes("Group")
            GroupMaxID += 1

            ' SortGroup grows with Gruppen and starts as the identity order, so entry i points at
            ' group i.
            ReDim Preserve Gruppen(UBound(Gruppen) + 1)
            ReDim Preserve SortGroup(UBound(Gruppen))
            With Gruppen(UBound(Gruppen))
                SortGroup(UBound(Gruppen)) = UBound(Gruppen)
                ' ID is the load order from 1, which is separate from XMLID, the ID attribute
                ' parsed with Val. A missing or empty attribute gives 0, and "12x" gives 12.
                .ID = GroupMaxID
                .Name = GetXMLElementAttribute(xmlGroup, "Name", "")
                .Icon = Val(GetXMLElementAttribute(xmlGroup, "GroupSymNr", ""))
                .XMLID = Val(GetXMLElementAttribute(xmlGroup, "ID", ""))
                If .XMLID > XMLMaxID Then XMLMaxID = .XMLID
                .Clear = False

                Gruppen(UBound(Gruppen)).NoTabelGesamt = 0
                ' Excluded symbol names are stored from index 1 and counted in NoTabelGesamt. With
                ' two NotForSym elements, NoTabel ends with indices 0 to 2, and slot 0 is left
                ' unset.
                For Each xmlNotFor As Xml.XmlElement In xmlGroup.SelectNodes("NotForSym")
                    Gruppen(UBound(Gruppen)).NoTabelGesamt += 1
                    ReDim Preserve Gruppen(UBound(Gruppen)).NoTabel(Gruppen(UBound(Gruppen)).NoTabelGesamt)
                    Gruppen(UBound(Gruppen)).NoTabel(Gruppen(UBound(Gruppen)).NoTabelGesamt) = xmlNotFor.InnerText
                Next

                ' Symbolgruppen is one flat list across all groups. GroupID holds the parent's ID,
                ' not its XMLID, and that link is what ties each entry to its group.
                For Each xmlSymbolgroup As Xml.XmlElement In xmlGroup.SelectNodes("SymbolGroup")
                    SgMaxID += 1

                    ReDim Preserve Symbolgruppen(UBound(Symbolgruppen) + 1)
                    ReDim Preserve SortSG(UBound(Symbolgruppen))
                    With Symbolgruppen(UBound(Symbolgruppen))
                        ' SgMaxID and UBound(Symbolgruppen) both start at 0 and rise together, so
                        ' SortSG(i) is i, an identity order like SortGroup.
                        SortSG(UBound(Symbolgruppen)) = SgMaxID
                        .GroupID = GroupMaxID
                        .Name = GetXMLElementAttribute(xmlSymbolgroup, "Name", "")
                        .Info = GetXMLElementAttribute(xmlSymbolgroup, "Info", "")
                        .DimensionX = Val(GetXMLElementAttribute(xmlSymbolgroup, "DimensionX", ""))
                        .DimensionY = Val(GetXMLElementAttribute(xmlSymbolgroup, "DimensionY", ""))
                        ' Flexible is kept as the raw attribute text, not converted.
                        .Flexible = GetXMLElementAttribute(xmlSymbolgroup, "Flexible", "")
                        .XMLID = Val(GetXMLElementAttribute(xmlSymbolgroup, "ID", ""))
                        .SymbolGroupID = SgMaxID
                        If .XMLID > XMLMaxID Then XMLMaxID = .XMLID
                        .Clear = False

                        Symbolgruppen(UBound(Symbolgruppen)).NoTabelGesamtSG = 0
                        ' Same 1-based exclusion list as for groups, counted in NoTabelGesamtSG.
                        For Each xmlNotFor As Xml.XmlElement In xmlSymbolgroup.SelectNodes("NotForSym")
                            Symbolgruppen(UBound(Symbolgruppen)).NoTabelGesamtSG += 1
                            ReDim Preserve Symbolgruppen(UBound(Symbolgruppen)).NoTabelSG(Symbolgruppen(UBound(Symbolgruppen)).NoTabelGesamtSG)
                            Symbolgruppen(UBound(Symbolgruppen)).NoTabelSG(Symbolgruppen(UBound(Symbolgruppen)).NoTabelGesamtSG) = xmlNotFor.InnerText
                        Next

                        Dim varianten As Integer = 0
                        ' Variante is reset to a single unused slot so the variants read below
                        ' occupy indices 1 upward.
                        ReDim .Variante(0)
                        ' A Main element is read into .Main with RotateID 0. Without one, only
                        ' Main.Elemente is sized to a single element, and the other Main fields
                        ' keep their defaults.
                        If xmlSymbolgroup.SelectSingleNode("Main") IsNot Nothing Then
                            Dim xmlVar As XmlElement = xmlSymbolgroup.SelectSingleNode("Main")
                            ReadVariante(xmlVar, .Main)
                            .Main.RotateID = 0
                        Else
                            ReDim .Main.Elemente(0)
                        End If
                        ' Each Variant element is appended in document order. RotateID equals its
                        ' array index, so the third variant sits at Variante(3) with RotateID 3.
                        For Each xmlVariante As Xml.XmlElement In xmlSymbolgroup.SelectNodes("Variant")
                            varianten += 1
                            ReDim Preserve .Variante(UBound(.Variante) + 1)
                            ReadVariante(xmlVariante, .Variante(UBound(.Variante)))
                            .Variante(UBound(.Variante)).RotateID = varianten
                        Next
                    End With
                Next
            End With

        Next xmlGroup
    End Sub

#End Region

End Class
