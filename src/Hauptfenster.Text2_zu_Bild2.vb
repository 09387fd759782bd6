' Renders the text held in Text2 into the five picture boxes PBoxMA2_28, PBoxMA2_24, PBoxMA2_20,
' PBoxMA2_16 and PBoxMA2_12, with the anchor position scaled by 28, 24, 20, 16 and 12 over 28.
' Colour, style flags, size, angle and position come from form-level fields, and the size also
' chooses which offset array is placed in the shared PunktweiteTemp to set the five font sizes.
' For each box the text is drawn on a staging bitmap, rotated about its anchor onto a box-sized
' bitmap, and then laid over the box's current image on a third bitmap that replaces that image.
' Each box must already hold an image, and every call stacks the new text on top of the previous
' result.
Partial Public Class Hauptfenster
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works phase by phase: fonts, bitmaps, render settings, drawing, rotating, combining and
    ''' disposing each run for all five boxes before the next phase starts. A change to one box's
    ''' handling therefore has to be repeated in each of the five parallel blocks.
    ''' </summary>
    Private Sub Text2_zu_Bild2()

        ' One brush in Textfarbe2 is shared by all five DrawString calls and is disposed in the
        ' loop at the end.
        Dim Textpinsel2 As New SolidBrush(Textfarbe2)
        ' Nothing converts to 0 for an enum, which is FontStyle.Regular. Each flag below is ORed
        ' onto it, so any combination of bold, underline, strikeout and italic is possible.
        Dim Textstil2 As FontStyle = Nothing
        If Textfett2 = True Then Textstil2 = Textstil2 Or FontStyle.Bold
        If Textunterstrichen2 = True Then Textstil2 = Textstil2 Or FontStyle.Underline
        If Textdurchgestrichen2 = True Then Textstil2 = Textstil2 Or FontStyle.Strikeout
        If Textkursiv2 = True Then Textstil2 = Textstil2 Or FontStyle.Italic

        ' One font per box. All five share Textfontname2 and Textstil2 and differ only in size.
        Dim Font_Textgröße_Ursprung_MA2_28, Font_Textgröße_Ursprung_MA2_24, Font_Textgröße_Ursprung_MA2_20, Font_Textgröße_Ursprung_MA2_16,
            Font_Textgröße_Ursprung_MA2_12 As Font

        ' This Single copy is used only to choose the offset array. The font sizes further down
        ' read Textgröße2 directly.
        Dim Selbst_erzeugte_Textgröße As Single = Textgröße2
        ' Branches are tested in order and the first match wins, so a shared bound goes to the
        ' lower array: 23 gives Punktweite22, 25 gives Punktweite24, 29 gives Punktweite28, and 37
        ' gives Punktweite36. Sizes above 50 match no branch, so PunktweiteTemp keeps whatever
        ' array it held before, and the result then depends on earlier calls.
        If Selbst_erzeugte_Textgröße < 21 Then
            PunktweiteTemp = Punktweite20
        ElseIf Selbst_erzeugte_Textgröße >= 21 AndAlso Selbst_erzeugte_Textgröße <= 23 Then
            PunktweiteTemp = Punktweite22
        ElseIf Selbst_erzeugte_Textgröße >= 23 AndAlso Selbst_erzeugte_Textgröße <= 25 Then
            PunktweiteTemp = Punktweite24
        ElseIf Selbst_erzeugte_Textgröße >= 25 AndAlso Selbst_erzeugte_Textgröße <= 27 Then
            PunktweiteTemp = Punktweite26
        ElseIf Selbst_erzeugte_Textgröße >= 27 AndAlso Selbst_erzeugte_Textgröße <= 29 Then
            PunktweiteTemp = Punktweite28
        ElseIf Selbst_erzeugte_Textgröße >= 29 AndAlso Selbst_erzeugte_Textgröße <= 37 Then
            PunktweiteTemp = Punktweite36
        ElseIf Selbst_erzeugte_Textgröße >= 37 AndAlso Selbst_erzeugte_Textgröße <= 50 Then
            PunktweiteTemp = Punktweite48
        End If

        ' Font size is Textgröße2 minus element 0 of the chosen array, in pixels rather than
        ' points. Elements 0 to 4 serve the 28, 24, 20, 16 and 12 boxes, so the array needs at
        ' least five entries. Each difference must stay above zero, otherwise the Font constructor
        ' throws ArgumentException.
        Font_Textgröße_Ursprung_MA2_28 = New Font(Textfontname2, CSng(Textgröße2 - PunktweiteTemp(0)), Textstil2, GraphicsUnit.Pixel)
        Font_Textgröße_Ursprung_MA2_24 = New Font(Textfontname2, CSng(Textgröße2 - PunktweiteTemp(1)), Textstil2, GraphicsUnit.Pixel)
        Font_Textgröße_Ursprung_MA2_20 = New Font(Textfontname2, CSng(Textgröße2 - PunktweiteTemp(2)), Textstil2, GraphicsUnit.Pixel)
        Font_Textgröße_Ursprung_MA2_16 = New Font(Textfontname2, CSng(Textgröße2 - PunktweiteTemp(3)), Textstil2, GraphicsUnit.Pixel)
        Font_Textgröße_Ursprung_MA2_12 = New Font(Textfontname2, CSng(Textgröße2 - PunktweiteTemp(4)), Textstil2, GraphicsUnit.Pixel)


        ' The staging bitmap is a fixed 500 by 500 whatever the box size, so text extending past
        ' 500 pixels is lost. The default pixel format here has an alpha channel, which lets the
        ' transparent clear carry through to the combine step.
        Dim TextBitmap_Font_28G As New Bitmap(500, 500)
        ' The rotated and final bitmaps match the box size, so the later copies are one to one,
        ' with no scaling.
        Dim TextBitmap_Font_28G_gedreht As New Bitmap(PBoxMA2_28.Width, PBoxMA2_28.Height)
        Dim TextBitmap_Font_28G_fertig As New Bitmap(PBoxMA2_28.Width, PBoxMA2_28.Height)
        ' Each box gets three surfaces: one for drawing the text, one for rotating it and one for
        ' combining it with the box image. Each surface stays bound to its bitmap until it is
        ' disposed at the end.
        Dim Zeichenfläche_Font_Textgröße_Ursprung_MA2_28 As Graphics = Graphics.FromImage(TextBitmap_Font_28G)
        Dim Zeichenfläche_Font_Textgröße_Ursprung_MA2_28_drehen As Graphics = Graphics.FromImage(TextBitmap_Font_28G_gedreht)
        Dim Zeichenfläche_Font_Textgröße_Ursprung_MA2_28_fertig As Graphics = Graphics.FromImage(TextBitmap_Font_28G_fertig)

        Dim TextBitmap_Font_24G As New Bitmap(500, 500)
        Dim TextBitmap_Font_24G_gedreht As New Bitmap(PBoxMA2_24.Width, PBoxMA2_24.Height)
        Dim TextBitmap_Font_24G_fertig As New Bitmap(PBoxMA2_24.Width, PBoxMA2_24.Height)
        Dim Zeichenfläche_Font_Textgröße_Ursprung_MA2_24 As Graphics = Graphics.FromImage(TextBitmap_Font_24G)
        Dim Zeichenfläche_Font_Textgröße_Ursprung_MA2_24_drehen As Graphics = Graphics.FromImage(TextBitmap_Font_24G_gedreht)
        Dim Zeichenfläche_Font_Textgröße_Ursprung_MA2_24_fertig As Graphics = Graphics.FromImage(TextBitmap_Font_24G_fertig)

        Dim TextBitmap_Font_20G As New Bitmap(500, 500)
        Dim TextBitmap_Font_20G_gedreht As New Bitmap(PBoxMA2_20.Width, PBoxMA2_20.Height)
        Dim TextBitmap_Font_20G_fertig As New Bitmap(PBoxMA2_20.Width, PBoxMA2_20.Height)
        Dim Zeichenfläche_Font_Textgröße_Ursprung_MA2_20 As Graphics = Graphics.FromImage(TextBitmap_Font_20G)
        Dim Zeichenfläche_Font_Textgröße_Ursprung_MA2_20_drehen As Graphics = Graphics.FromImage(TextBitmap_Font_20G_gedreht)
        Dim Zeichenfläche_Font_Textgröße_Ursprung_MA2_20_fertig As Graphics = Graphics.FromImage(TextBitmap_Font_20G_fertig)

        Dim TextBitmap_Font_16G As New Bitmap(500, 500)
        Dim TextBitmap_Font_16G_gedreht As New Bitmap(PBoxMA2_16.Width, PBoxMA2_16.Height)
        Dim TextBitmap_Font_16G_fertig As New Bitmap(PBoxMA2_16.Width, PBoxMA2_16.Height)
        Dim Zeichenfläche_Font_Textgröße_Ursprung_MA2_16 As Graphics = Graphics.FromImage(TextBitmap_Font_16G)
        Dim Zeichenfläche_Font_Textgröße_Ursprung_MA2_16_drehen As Graphics = Graphics.FromImage(TextBitmap_Font_16G_gedreht)
        Dim Zeichenfläche_Font_Textgröße_Ursprung_MA2_16_fertig As Graphics = Graphics.FromImage(TextBitmap_Font_16G_fertig)

        Dim TextBitmap_Font_12G As New Bitmap(500, 500)
        Dim TextBitmap_Font_12G_gedreht As New Bitmap(PBoxMA2_12.Width, PBoxMA2_12.Height)
        Dim TextBitmap_Font_12G_fertig As New Bitmap(PBoxMA2_12.Width, PBoxMA2_12.Height)
        Dim Zeichenfläche_Font_Textgröße_Ursprung_MA2_12 As Graphics = Graphics.FromImage(TextBitmap_Font_12G)
        Dim Zeichenfläche_Font_Textgröße_Ursprung_MA2_12_drehen As Graphics = Graphics.FromImage(TextBitmap_Font_12G_gedreht)
        Dim Zeichenfläche_Font_Textgröße_Ursprung_MA2_12_fertig As Graphics = Graphics.FromImage(TextBitmap_Font_12G_fertig)


        ' The text hint is set only on the staging surfaces, because they are the only ones that
        ' draw text.
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_28.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_24.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_20.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_16.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_12.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias

        ' SmoothingMode affects the edges of lines and shapes, not image resampling. Image
        ' resampling during the rotated DrawImage follows InterpolationMode, which is not set
        ' here.
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_28.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_28_drehen.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_28_fertig.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_24.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_24_drehen.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_24_fertig.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_20.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_20_drehen.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_20_fertig.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_16.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_16_drehen.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_16_fertig.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_12.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_12_drehen.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_12_fertig.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        ' Clearing to transparent lets every pixel that receives no text show the box image
        ' underneath in the combine step.
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_28.Clear(System.Drawing.Color.Transparent)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_28_drehen.Clear(System.Drawing.Color.Transparent)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_28_fertig.Clear(System.Drawing.Color.Transparent)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_24.Clear(System.Drawing.Color.Transparent)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_24_drehen.Clear(System.Drawing.Color.Transparent)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_24_fertig.Clear(System.Drawing.Color.Transparent)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_20.Clear(System.Drawing.Color.Transparent)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_20_drehen.Clear(System.Drawing.Color.Transparent)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_20_fertig.Clear(System.Drawing.Color.Transparent)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_16.Clear(System.Drawing.Color.Transparent)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_16_drehen.Clear(System.Drawing.Color.Transparent)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_16_fertig.Clear(System.Drawing.Color.Transparent)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_12.Clear(System.Drawing.Color.Transparent)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_12_drehen.Clear(System.Drawing.Color.Transparent)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_12_fertig.Clear(System.Drawing.Color.Transparent)

        ' The 28 box uses the stored position as is. The other boxes scale it by their own factor
        ' over 28.
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_28.DrawString(Text2, Font_Textgröße_Ursprung_MA2_28, Textpinsel2, Textposition2_X, Textposition2_Y)
        ' Example: with Textposition2_X 140 and Textposition2_Y 70, this gives 120, 60, the 20 box
        ' gets 100, 50, the 16 box 80, 40 and the 12 box 60, 30. The / operator yields a Double,
        ' so dividing first does not truncate.
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_24.DrawString(Text2, Font_Textgröße_Ursprung_MA2_24, Textpinsel2, Textposition2_X / 28 * 24, Textposition2_Y / 28 * 24)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_20.DrawString(Text2, Font_Textgröße_Ursprung_MA2_20, Textpinsel2, Textposition2_X / 28 * 20, Textposition2_Y / 28 * 20)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_16.DrawString(Text2, Font_Textgröße_Ursprung_MA2_16, Textpinsel2, Textposition2_X / 28 * 16, Textposition2_Y / 28 * 16)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_12.DrawString(Text2, Font_Textgröße_Ursprung_MA2_12, Textpinsel2, Textposition2_X / 28 * 12, Textposition2_Y / 28 * 12)

        ' Translating to the anchor, rotating and translating back makes the rotation pivot on the
        ' point where DrawString placed the text's upper-left corner, not on the bitmap origin.
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_28_drehen.TranslateTransform(Textposition2_X, Textposition2_Y)
        ' The angle is negated because positive GDI+ angles turn clockwise with y pointing down. A
        ' positive Textwinkel2 therefore turns the text counterclockwise on screen; for example,
        ' 90 becomes -90 and the text runs upward from its anchor.
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_28_drehen.RotateTransform(Textwinkel2 * -1)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_28_drehen.TranslateTransform(-Textposition2_X, -Textposition2_Y)
        ' The staging bitmap is drawn at the origin through the transform. Any part that rotates
        ' outside the box-sized bitmap is cut off.
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_28_drehen.DrawImage(TextBitmap_Font_28G, New Point(0, 0))

        ' Here the anchor is scaled by 24 over 28, matching where the text was drawn, so each
        ' box's text pivots on its own start point.
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_24_drehen.TranslateTransform(Textposition2_X / 28 * 24, Textposition2_Y / 28 * 24)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_24_drehen.RotateTransform(Textwinkel2 * -1)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_24_drehen.TranslateTransform(-Textposition2_X / 28 * 24, -Textposition2_Y / 28 * 24)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_24_drehen.DrawImage(TextBitmap_Font_24G, New Point(0, 0))

        Zeichenfläche_Font_Textgröße_Ursprung_MA2_20_drehen.TranslateTransform(Textposition2_X / 28 * 20, Textposition2_Y / 28 * 20)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_20_drehen.RotateTransform(Textwinkel2 * -1)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_20_drehen.TranslateTransform(-Textposition2_X / 28 * 20, -Textposition2_Y / 28 * 20)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_20_drehen.DrawImage(TextBitmap_Font_20G, New Point(0, 0))

        Zeichenfläche_Font_Textgröße_Ursprung_MA2_16_drehen.TranslateTransform(Textposition2_X / 28 * 16, Textposition2_Y / 28 * 16)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_16_drehen.RotateTransform(Textwinkel2 * -1)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_16_drehen.TranslateTransform(-Textposition2_X / 28 * 16, -Textposition2_Y / 28 * 16)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_16_drehen.DrawImage(TextBitmap_Font_16G, New Point(0, 0))

        Zeichenfläche_Font_Textgröße_Ursprung_MA2_12_drehen.TranslateTransform(Textposition2_X / 28 * 12, Textposition2_Y / 28 * 12)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_12_drehen.RotateTransform(Textwinkel2 * -1)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_12_drehen.TranslateTransform(-Textposition2_X / 28 * 12, -Textposition2_Y / 28 * 12)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_12_drehen.DrawImage(TextBitmap_Font_12G, New Point(0, 0))

        ' The box's current image is copied first, with identical source and destination
        ' rectangles, so nothing is scaled and the image becomes the background. If the image is
        ' smaller than the box, the remaining area stays transparent. A box whose Image is Nothing
        ' makes DrawImage throw ArgumentNullException.
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_28_fertig.DrawImage(PBoxMA2_28.Image, New Rectangle(0, 0, PBoxMA2_28.Width, PBoxMA2_28.Height), New Rectangle(0, 0, PBoxMA2_28.Width, PBoxMA2_28.Height), GraphicsUnit.Pixel)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_24_fertig.DrawImage(PBoxMA2_24.Image, New Rectangle(0, 0, PBoxMA2_24.Width, PBoxMA2_24.Height), New Rectangle(0, 0, PBoxMA2_24.Width, PBoxMA2_24.Height), GraphicsUnit.Pixel)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_20_fertig.DrawImage(PBoxMA2_20.Image, New Rectangle(0, 0, PBoxMA2_20.Width, PBoxMA2_20.Height), New Rectangle(0, 0, PBoxMA2_20.Width, PBoxMA2_20.Height), GraphicsUnit.Pixel)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_16_fertig.DrawImage(PBoxMA2_16.Image, New Rectangle(0, 0, PBoxMA2_16.Width, PBoxMA2_16.Height), New Rectangle(0, 0, PBoxMA2_16.Width, PBoxMA2_16.Height), GraphicsUnit.Pixel)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_12_fertig.DrawImage(PBoxMA2_12.Image, New Rectangle(0, 0, PBoxMA2_12.Width, PBoxMA2_12.Height), New Rectangle(0, 0, PBoxMA2_12.Width, PBoxMA2_12.Height), GraphicsUnit.Pixel)

        ' The rotated text goes on top of the box image. Its transparent background leaves the
        ' image visible, and swapping this block with the one above would hide the text under the
        ' image.
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_28_fertig.DrawImage(TextBitmap_Font_28G_gedreht, New Rectangle(0, 0, PBoxMA2_28.Width, PBoxMA2_28.Height), New Rectangle(0, 0, PBoxMA2_28.Width, PBoxMA2_28.Height), GraphicsUnit.Pixel)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_24_fertig.DrawImage(TextBitmap_Font_24G_gedreht, New Rectangle(0, 0, PBoxMA2_24.Width, PBoxMA2_24.Height), New Rectangle(0, 0, PBoxMA2_24.Width, PBoxMA2_24.Height), GraphicsUnit.Pixel)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_20_fertig.DrawImage(TextBitmap_Font_20G_gedreht, New Rectangle(0, 0, PBoxMA2_20.Width, PBoxMA2_20.Height), New Rectangle(0, 0, PBoxMA2_20.Width, PBoxMA2_20.Height), GraphicsUnit.Pixel)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_16_fertig.DrawImage(TextBitmap_Font_16G_gedreht, New Rectangle(0, 0, PBoxMA2_16.Width, PBoxMA2_16.Height), New Rectangle(0, 0, PBoxMA2_16.Width, PBoxMA2_16.Height), GraphicsUnit.Pixel)
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_12_fertig.DrawImage(TextBitmap_Font_12G_gedreht, New Rectangle(0, 0, PBoxMA2_12.Width, PBoxMA2_12.Height), New Rectangle(0, 0, PBoxMA2_12.Width, PBoxMA2_12.Height), GraphicsUnit.Pixel)

        ' The combined bitmaps stay in use by the boxes. For that reason they are not disposed
        ' here, while their Graphics objects, the staging and rotated bitmaps, the fonts and the
        ' brush are.
        PBoxMA2_28.Image = TextBitmap_Font_28G_fertig
        ' Each box now shows its new combined bitmap. The next call reads that bitmap back as its
        ' background, which is why text accumulates.
        PBoxMA2_24.Image = TextBitmap_Font_24G_fertig
        PBoxMA2_20.Image = TextBitmap_Font_20G_fertig
        PBoxMA2_16.Image = TextBitmap_Font_16G_fertig
        PBoxMA2_12.Image = TextBitmap_Font_12G_fertig

        ' The Graphics objects are released before the bitmaps they draw into, which are disposed
        ' in the loop below.
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_28.Dispose()
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_28_drehen.Dispose()
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_28_fertig.Dispose()
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_24.Dispose()
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_24_drehen.Dispose()
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_24_fertig.Dispose()
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_20.Dispose()
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_20_drehen.Dispose()
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_20_fertig.Dispose()
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_16.Dispose()
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_16_drehen.Dispose()
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_16_fertig.Dispose()
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_12.Dispose()
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_12_drehen.Dispose()
        Zeichenfläche_Font_Textgröße_Ursprung_MA2_12_fertig.Dispose()
        ' The array literal is typed as IDisposable, so bitmaps, fonts and the brush can share one
        ' loop. The five combined bitmaps are left out because the boxes still display them.
        For Each Hilfsobjekt As IDisposable In {TextBitmap_Font_28G, TextBitmap_Font_28G_gedreht, TextBitmap_Font_24G, TextBitmap_Font_24G_gedreht,
                TextBitmap_Font_20G, TextBitmap_Font_20G_gedreht, TextBitmap_Font_16G, TextBitmap_Font_16G_gedreht,
                TextBitmap_Font_12G, TextBitmap_Font_12G_gedreht, Font_Textgröße_Ursprung_MA2_28, Font_Textgröße_Ursprung_MA2_24,
                Font_Textgröße_Ursprung_MA2_20, Font_Textgröße_Ursprung_MA2_16, Font_Textgröße_Ursprung_MA2_12, Textpinsel2}
            Hilfsobjekt.Dispose()
        Next

    End Sub

End Class
