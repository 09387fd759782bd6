' Renders the text layer Text1 into five preview picture boxes that show the same design at sizes
' 28, 24, 20, 16 and 12. For each size, the text is first drawn unrotated on a transparent scratch
' bitmap. That bitmap is then drawn, rotated about the scaled text position, onto a second bitmap
' the size of the box. Finally, the box's current image and the rotated text are layered onto a
' third bitmap, which replaces the box's image. Font, colour, style flags, size, angle and
' position all come from shared form fields, and each box must already hold an image because it
' becomes the bottom layer. SystemFontExists separately checks whether a font family name is
' installed.
#Region "Imports"

Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

#End Region

Partial Public Class Hauptfenster
    Inherits System.Windows.Forms.Form

#Region "Deklarationen"

#End Region

    ''' <summary>
    ''' Walks the installed font families and compares names case-insensitively by upper-casing both
    ''' sides, returning True at the first match; with no match, or with no installed families, it
    ''' falls through to False.
    ''' </summary>
    Public Function SystemFontExists(ByVal FontfileName As String) As Boolean

        For i As Integer = 0 To FontFamily.Families.Length - 1
            ' "Arial" and "ARIAL" both match, but partial names or file names such as "arial.ttf"
            ' do not, since the whole family name must be equal.
            If UCase(FontFamily.Families(i).Name) = UCase(FontfileName) Then
                Return True
            End If
        Next

        Return False

    End Function


#Region "Text1 zu Bild1"

    ''' <summary>
    ''' All five sizes run the same pipeline with their own fonts, bitmaps and Graphics objects;
    ''' they differ only in the offset taken from PunktweiteTemp and the factor size/28 applied to
    ''' the position.
    ''' </summary>
    Private Sub Text1_zu_Bild1()

        Dim sbrush_Text1 As New SolidBrush(Textfarbe1) 'Brushobjekt zuweisen oder löschen für die Farbe
        Dim textstil As FontStyle 'Definition von textstil, um mehrere Styles benutzen zu können.

        ' Starts with no flags (Regular); each enabled option below is OR-ed in, so bold plus
        ' italic yields Bold Or Italic.
        textstil = New FontStyle()

        If Textfett1 = True Then
            textstil = textstil Or FontStyle.Bold
        End If

        If Textunterstrichen1 = True Then
            textstil = textstil Or FontStyle.Underline
        End If

        If Textdurchgestrichen1 = True Then
            textstil = textstil Or FontStyle.Strikeout
        End If

        If Textkursiv1 = True Then
            textstil = textstil Or FontStyle.Italic
        End If

        Dim font1_28 As Font
        Dim font1_24 As Font
        Dim font1_20 As Font
        Dim font1_16 As Font
        Dim font1_12 As Font

        ' For each size, bitmapNN holds the unrotated text, bitmapNNneu the rotated text and
        ' bitmapNN_fertig the final composite; gmain, gtexture and gNNneu_fertig draw onto them in
        ' that order.
        Dim bitmap28 As Bitmap
        Dim bitmap28neu As Bitmap
        Dim bitmap28_fertig As Bitmap
        Dim gmain1_28 As Graphics
        Dim gtexture1_28 As Graphics
        Dim g28neu_fertig As Graphics

        Dim bitmap24 As Bitmap
        Dim bitmap24neu As Bitmap
        Dim bitmap24_fertig As Bitmap
        Dim gmain1_24 As Graphics
        Dim gtexture1_24 As Graphics
        Dim g24neu_fertig As Graphics

        Dim bitmap20 As Bitmap
        Dim bitmap20neu As Bitmap
        Dim bitmap20_fertig As Bitmap
        Dim gmain1_20 As Graphics
        Dim gtexture1_20 As Graphics
        Dim g20neu_fertig As Graphics

        Dim bitmap16 As Bitmap
        Dim bitmap16neu As Bitmap
        Dim bitmap16_fertig As Bitmap
        Dim gmain1_16 As Graphics
        Dim gtexture1_16 As Graphics
        Dim g16neu_fertig As Graphics

        Dim bitmap12 As Bitmap
        Dim bitmap12neu As Bitmap
        Dim bitmap12_fertig As Bitmap
        Dim gmain1_12 As Graphics
        Dim gtexture1_12 As Graphics
        Dim g12neu_fertig As Graphics

        ' Select Case takes the first matching branch, so a value on a shared range end goes to
        ' the lower branch: 23 picks Punktweite22 and 25 picks Punktweite24. Above 50 no branch
        ' matches, and PunktweiteTemp keeps whatever array it held before.
        Select Case Textgröße1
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


        ' Each preview font is the chosen size minus the offset at index 0 to 4, in pixels, for
        ' the 28, 24, 20, 16 and 12 boxes in that order. The Font constructor throws if that
        ' difference is zero or negative.
        font1_28 = New Font(Textfontname1, (Textgröße1 - PunktweiteTemp(0)), textstil, GraphicsUnit.Pixel)
        font1_24 = New Font(Textfontname1, (Textgröße1 - PunktweiteTemp(1)), textstil, GraphicsUnit.Pixel)
        font1_20 = New Font(Textfontname1, (Textgröße1 - PunktweiteTemp(2)), textstil, GraphicsUnit.Pixel)
        font1_16 = New Font(Textfontname1, (Textgröße1 - PunktweiteTemp(3)), textstil, GraphicsUnit.Pixel)
        font1_12 = New Font(Textfontname1, (Textgröße1 - PunktweiteTemp(4)), textstil, GraphicsUnit.Pixel)

        'Ohne Transformation wird auf die Bitmap zu gezeichnet
        bitmap28 = New Bitmap(500, 500)
        ' The rotated-text bitmap and the final bitmap match the picture box exactly, so
        ' everything composed for this size is cut off at the box's edges.
        bitmap28neu = New Bitmap(PBoxMA1_28.Width, PBoxMA1_28.Height)
        bitmap28_fertig = New Bitmap(PBoxMA1_28.Width, PBoxMA1_28.Height)
        gmain1_28 = Graphics.FromImage(bitmap28)
        gtexture1_28 = Graphics.FromImage(bitmap28neu)
        g28neu_fertig = Graphics.FromImage(bitmap28_fertig)

        bitmap24 = New Bitmap(500, 500)
        bitmap24neu = New Bitmap(PBoxMA1_24.Width, PBoxMA1_24.Height)
        bitmap24_fertig = New Bitmap(PBoxMA1_24.Width, PBoxMA1_24.Height)
        gmain1_24 = Graphics.FromImage(bitmap24)
        gtexture1_24 = Graphics.FromImage(bitmap24neu)
        g24neu_fertig = Graphics.FromImage(bitmap24_fertig)

        bitmap20 = New Bitmap(500, 500)
        bitmap20neu = New Bitmap(PBoxMA1_20.Width, PBoxMA1_20.Height)
        bitmap20_fertig = New Bitmap(PBoxMA1_20.Width, PBoxMA1_20.Height)
        gmain1_20 = Graphics.FromImage(bitmap20)
        gtexture1_20 = Graphics.FromImage(bitmap20neu)
        g20neu_fertig = Graphics.FromImage(bitmap20_fertig)

        bitmap16 = New Bitmap(500, 500)
        bitmap16neu = New Bitmap(PBoxMA1_16.Width, PBoxMA1_16.Height)
        bitmap16_fertig = New Bitmap(PBoxMA1_16.Width, PBoxMA1_16.Height)
        gmain1_16 = Graphics.FromImage(bitmap16)
        gtexture1_16 = Graphics.FromImage(bitmap16neu)
        g16neu_fertig = Graphics.FromImage(bitmap16_fertig)

        bitmap12 = New Bitmap(500, 500)
        bitmap12neu = New Bitmap(PBoxMA1_12.Width, PBoxMA1_12.Height)
        bitmap12_fertig = New Bitmap(PBoxMA1_12.Width, PBoxMA1_12.Height)
        gmain1_12 = Graphics.FromImage(bitmap12)
        gtexture1_12 = Graphics.FromImage(bitmap12neu)
        g12neu_fertig = Graphics.FromImage(bitmap12_fertig)

        ' Anti-aliased text rendering is set only on the scratch surfaces, because they are the
        ' only ones that receive DrawString; the other surfaces only get images drawn onto them.
        gmain1_28.TextRenderingHint = TextRenderingHint.AntiAlias
        gmain1_24.TextRenderingHint = TextRenderingHint.AntiAlias
        gmain1_20.TextRenderingHint = TextRenderingHint.AntiAlias
        gmain1_16.TextRenderingHint = TextRenderingHint.AntiAlias
        gmain1_12.TextRenderingHint = TextRenderingHint.AntiAlias

        gmain1_28.SmoothingMode = SmoothingMode.AntiAlias
        gtexture1_28.SmoothingMode = SmoothingMode.AntiAlias
        g28neu_fertig.SmoothingMode = SmoothingMode.AntiAlias

        gmain1_24.SmoothingMode = SmoothingMode.AntiAlias
        gtexture1_24.SmoothingMode = SmoothingMode.AntiAlias
        g24neu_fertig.SmoothingMode = SmoothingMode.AntiAlias

        gmain1_20.SmoothingMode = SmoothingMode.AntiAlias
        gtexture1_20.SmoothingMode = SmoothingMode.AntiAlias
        g20neu_fertig.SmoothingMode = SmoothingMode.AntiAlias

        gmain1_16.SmoothingMode = SmoothingMode.AntiAlias
        gtexture1_16.SmoothingMode = SmoothingMode.AntiAlias
        g16neu_fertig.SmoothingMode = SmoothingMode.AntiAlias

        gmain1_12.SmoothingMode = SmoothingMode.AntiAlias
        gtexture1_12.SmoothingMode = SmoothingMode.AntiAlias
        g12neu_fertig.SmoothingMode = SmoothingMode.AntiAlias


        'gtexture als Zeichenebene durchsichtig machen
        gmain1_28.Clear(Color.Transparent)
        ' Clearing to transparent keeps every pixel outside the glyphs see-through, so the lower
        ' layer shows through when the rotated text is overlaid later.
        gtexture1_28.Clear(Color.Transparent)
        g28neu_fertig.Clear(Color.Transparent)

        gmain1_24.Clear(Color.Transparent)
        gtexture1_24.Clear(Color.Transparent)
        g24neu_fertig.Clear(Color.Transparent)

        gmain1_20.Clear(Color.Transparent)
        gtexture1_20.Clear(Color.Transparent)
        g20neu_fertig.Clear(Color.Transparent)

        gmain1_16.Clear(Color.Transparent)
        gtexture1_16.Clear(Color.Transparent)
        g16neu_fertig.Clear(Color.Transparent)

        gmain1_12.Clear(Color.Transparent)
        gtexture1_12.Clear(Color.Transparent)
        g12neu_fertig.Clear(Color.Transparent)


        ' Positions are scaled from the size-28 layout by size/28, e.g. X = 56 gives 48, 40, 32
        ' and 24 for the smaller boxes. The scratch bitmap is 500 by 500 pixels, so any part of
        ' the text beyond that area is lost before rotation.
        gmain1_28.DrawString(Text1, font1_28, sbrush_Text1, CSng(Textposition1_X), CSng(Textposition1_Y))
        gmain1_24.DrawString(Text1, font1_24, sbrush_Text1, CSng(Textposition1_X / 28 * 24), CSng(Textposition1_Y / 28 * 24))
        gmain1_20.DrawString(Text1, font1_20, sbrush_Text1, CSng(Textposition1_X / 28 * 20), CSng(Textposition1_Y / 28 * 20))
        gmain1_16.DrawString(Text1, font1_16, sbrush_Text1, CSng(Textposition1_X / 28 * 16), CSng(Textposition1_Y / 28 * 16))
        gmain1_12.DrawString(Text1, font1_12, sbrush_Text1, CSng(Textposition1_X / 28 * 12), CSng(Textposition1_Y / 28 * 12))

        ' Translating to the anchor, rotating and translating back turns the scratch image about
        ' the text's own start point instead of the bitmap's corner. The angle is negated because
        ' positive GDI+ angles turn clockwise on the y-down screen, so a positive Textwinkel1
        ' turns the text counterclockwise and 0 leaves it unrotated. The transforms must be set
        ' before DrawImage, since they apply only to later drawing.
        gtexture1_28.TranslateTransform(CSng(Textposition1_X), CSng(Textposition1_Y))
        gtexture1_28.RotateTransform(CSng(Textwinkel1 * -1)) 'Drehung um X / Y
        gtexture1_28.TranslateTransform(CSng((Textposition1_X * -1)), CSng((Textposition1_Y * -1)))
        gtexture1_28.DrawImage(bitmap28, New Point(0, 0))

        'Differenz zur Schriftgröße 28-Schriftgröße / 28 * Schriftgröße
        gtexture1_24.TranslateTransform(CSng(Textposition1_X / 28 * 24), CSng(Textposition1_Y / 28 * 24))
        gtexture1_24.RotateTransform(CSng(Textwinkel1 * -1)) 'Drehung um X / Y
        ' The same pivot is used, scaled by 24/28, so an anchor at (56, 28) becomes (48, 24) here.
        gtexture1_24.TranslateTransform(CSng((Textposition1_X * -1) / 28 * 24), CSng((Textposition1_Y * -1) / 28 * 24))
        gtexture1_24.DrawImage(bitmap24, New Point(0, 0))

        gtexture1_20.TranslateTransform(CSng(Textposition1_X / 28 * 20), CSng(Textposition1_Y / 28 * 20))
        gtexture1_20.RotateTransform(CSng(Textwinkel1 * -1)) 'Drehung um X / Y
        gtexture1_20.TranslateTransform(CSng((Textposition1_X * -1) / 28 * 20), CSng((Textposition1_Y * -1) / 28 * 20))
        gtexture1_20.DrawImage(bitmap20, New Point(0, 0))

        gtexture1_16.TranslateTransform(CSng(Textposition1_X / 28 * 16), CSng(Textposition1_Y / 28 * 16))
        gtexture1_16.RotateTransform(CSng(Textwinkel1 * -1)) 'Drehung um X / Y
        gtexture1_16.TranslateTransform(CSng((Textposition1_X * -1) / 28 * 16), CSng((Textposition1_Y * -1) / 28 * 16))
        gtexture1_16.DrawImage(bitmap16, New Point(0, 0))

        gtexture1_12.TranslateTransform(CSng(Textposition1_X / 28 * 12), CSng(Textposition1_Y / 28 * 12))
        gtexture1_12.RotateTransform(CSng(Textwinkel1 * -1)) 'Drehung um X / Y
        gtexture1_12.TranslateTransform(CSng((Textposition1_X * -1) / 28 * 12), CSng((Textposition1_Y * -1) / 28 * 12))
        gtexture1_12.DrawImage(bitmap12, New Point(0, 0))

        ' The box's current image is copied pixel for pixel as the bottom layer. It must not be
        ' Nothing, because DrawImage throws on a null image.
        g28neu_fertig.DrawImage(PBoxMA1_28.Image, New Rectangle(0, 0, PBoxMA1_28.Width, PBoxMA1_28.Height), New Rectangle(0, 0, PBoxMA1_28.Width, PBoxMA1_28.Height), GraphicsUnit.Pixel)
        g24neu_fertig.DrawImage(PBoxMA1_24.Image, New Rectangle(0, 0, PBoxMA1_24.Width, PBoxMA1_24.Height), New Rectangle(0, 0, PBoxMA1_24.Width, PBoxMA1_24.Height), GraphicsUnit.Pixel)
        g20neu_fertig.DrawImage(PBoxMA1_20.Image, New Rectangle(0, 0, PBoxMA1_20.Width, PBoxMA1_20.Height), New Rectangle(0, 0, PBoxMA1_20.Width, PBoxMA1_20.Height), GraphicsUnit.Pixel)
        g16neu_fertig.DrawImage(PBoxMA1_16.Image, New Rectangle(0, 0, PBoxMA1_16.Width, PBoxMA1_16.Height), New Rectangle(0, 0, PBoxMA1_16.Width, PBoxMA1_16.Height), GraphicsUnit.Pixel)
        g12neu_fertig.DrawImage(PBoxMA1_12.Image, New Rectangle(0, 0, PBoxMA1_12.Width, PBoxMA1_12.Height), New Rectangle(0, 0, PBoxMA1_12.Width, PBoxMA1_12.Height), GraphicsUnit.Pixel)

        ' Drawn second, the rotated text lands on top of the previous content, and its transparent
        ' background leaves the old image visible around the glyphs.
        g28neu_fertig.DrawImage(bitmap28neu, New Rectangle(0, 0, PBoxMA1_28.Width, PBoxMA1_28.Height), New Rectangle(0, 0, PBoxMA1_28.Width, PBoxMA1_28.Height), GraphicsUnit.Pixel)
        g24neu_fertig.DrawImage(bitmap24neu, New Rectangle(0, 0, PBoxMA1_24.Width, PBoxMA1_24.Height), New Rectangle(0, 0, PBoxMA1_24.Width, PBoxMA1_24.Height), GraphicsUnit.Pixel)
        g20neu_fertig.DrawImage(bitmap20neu, New Rectangle(0, 0, PBoxMA1_20.Width, PBoxMA1_20.Height), New Rectangle(0, 0, PBoxMA1_20.Width, PBoxMA1_20.Height), GraphicsUnit.Pixel)
        g16neu_fertig.DrawImage(bitmap16neu, New Rectangle(0, 0, PBoxMA1_16.Width, PBoxMA1_16.Height), New Rectangle(0, 0, PBoxMA1_16.Width, PBoxMA1_16.Height), GraphicsUnit.Pixel)
        g12neu_fertig.DrawImage(bitmap12neu, New Rectangle(0, 0, PBoxMA1_12.Width, PBoxMA1_12.Height), New Rectangle(0, 0, PBoxMA1_12.Width, PBoxMA1_12.Height), GraphicsUnit.Pixel)

        ' The composed bitmaps become the new box images, so the next call reads them back at the
        ' bottom-layer step and layers further text onto them.
        PBoxMA1_28.Image = bitmap28_fertig
        PBoxMA1_24.Image = bitmap24_fertig
        PBoxMA1_20.Image = bitmap20_fertig
        PBoxMA1_16.Image = bitmap16_fertig
        PBoxMA1_12.Image = bitmap12_fertig

        ' The finished bitmaps stay in use by the picture boxes. The Graphics objects, the scratch
        ' bitmaps, the fonts and the brush are released here.
        gmain1_28.Dispose()
        gtexture1_28.Dispose()
        g28neu_fertig.Dispose()

        gmain1_24.Dispose()
        gtexture1_24.Dispose()
        g24neu_fertig.Dispose()

        gmain1_20.Dispose()
        gtexture1_20.Dispose()
        g20neu_fertig.Dispose()

        gmain1_16.Dispose()
        gtexture1_16.Dispose()
        g16neu_fertig.Dispose()

        gmain1_12.Dispose()
        gtexture1_12.Dispose()
        g12neu_fertig.Dispose()

        ' The scratch and rotated bitmaps are disposed only after the Graphics objects that drew
        ' on them, so no drawing surface outlives the image it writes to.
        For Each Hilfsobjekt As IDisposable In {bitmap28, bitmap28neu, bitmap24, bitmap24neu, bitmap20, bitmap20neu, bitmap16, bitmap16neu, bitmap12, bitmap12neu,
                font1_28, font1_24, font1_20, font1_16, font1_12, sbrush_Text1}
            Hilfsobjekt.Dispose()
        Next

    End Sub

#End Region

End Class
