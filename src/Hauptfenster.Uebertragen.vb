Option Explicit On
Option Strict On
Imports System.Drawing.Imaging
Partial Public Class Hauptfenster
    Inherits System.Windows.Forms.Form

    '-------------------------------------------------------------------------------------
    Private Sub Uebertragen()
        ' Redraws the five sheets of the selected group. Each listed symbol is copied from its
        ' template into its tile slots, chosen slots are filled with MyColor, and the sheets are
        ' saved as PNG. Entry n+1 of every path array belongs to combo item n.
        PBox12.Image = Image.FromFile(Sym12Bild_Datei(CB_Usertabellen.SelectedIndex + 1))
        ' SelectedIndex is -1 when no combo item is chosen, and then entry 0 of each path array is
        ' read. Each of these five loads throws FileNotFoundException if its sheet file does not
        ' exist, and that happens before any drawing starts.
        PBox16.Image = Image.FromFile(Sym16Bild_Datei(CB_Usertabellen.SelectedIndex + 1))
        PBox20.Image = Image.FromFile(Sym20Bild_Datei(CB_Usertabellen.SelectedIndex + 1))
        PBox24.Image = Image.FromFile(Sym24Bild_Datei(CB_Usertabellen.SelectedIndex + 1))
        PBox28.Image = Image.FromFile(Sym28Bild_Datei(CB_Usertabellen.SelectedIndex + 1))
        ' Working copies with the same pixel size as the loaded sheets. Drawing happens on these,
        ' so the loaded images can be released and their files deleted.
        Dim Sym12 As Bitmap = New Bitmap(PBox12.Image.Width, PBox12.Image.Height)
        ' New Bitmap(width, height) creates a 32-bit ARGB image that starts fully transparent. The
        ' copy below therefore keeps transparent pixels of the loaded sheet instead of laying them
        ' on a solid background.
        Dim Sym16 As Bitmap = New Bitmap(PBox16.Image.Width, PBox16.Image.Height)
        Dim Sym20 As Bitmap = New Bitmap(PBox20.Image.Width, PBox20.Image.Height)
        Dim Sym24 As Bitmap = New Bitmap(PBox24.Image.Width, PBox24.Image.Height)
        Dim Sym28 As Bitmap = New Bitmap(PBox28.Image.Width, PBox28.Image.Height)
        ' These five Graphics objects stay open for the whole loop and take every tile draw. They
        ' are released at the end, before the bitmaps they draw into.
        Dim Grafbild12 As Graphics = Graphics.FromImage(Sym12)
        Dim Grafbild16 As Graphics = Graphics.FromImage(Sym16)
        Dim Grafbild20 As Graphics = Graphics.FromImage(Sym20)
        Dim Grafbild24 As Graphics = Graphics.FromImage(Sym24)
        Dim Grafbild28 As Graphics = Graphics.FromImage(Sym28)
        ' Passing the image's own width and height forces a one-to-one pixel copy. DrawImage with
        ' only a position scales by the image's resolution, which could change the drawn size when
        ' the file's DPI differs from the screen's.
        Grafbild12.DrawImage(PBox12.Image, 0, 0, PBox12.Image.Width, PBox12.Image.Height)
        Grafbild16.DrawImage(PBox16.Image, 0, 0, PBox16.Image.Width, PBox16.Image.Height)
        Grafbild20.DrawImage(PBox20.Image, 0, 0, PBox20.Image.Width, PBox20.Image.Height)
        Grafbild24.DrawImage(PBox24.Image, 0, 0, PBox24.Image.Width, PBox24.Image.Height)
        Grafbild28.DrawImage(PBox28.Image, 0, 0, PBox28.Image.Width, PBox28.Image.Height)
        'Neu: 28x28 Matte Fläche initialisieren:
        Dim Symbol28Maskiert As New Bitmap(28, 28)
        ' 28 is the largest tile size. Each fill uses the top-left s by s corner of this patch, so
        ' one patch serves all five sizes.
        Dim Graf28Maskiert As Graphics = Graphics.FromImage(Symbol28Maskiert)
        ' Drawing composites over what is already in the sheet. These patches fully replace a tile
        ' only when MyColor is opaque. Transparent template pixels likewise leave the old sheet
        ' pixels visible.
        Graf28Maskiert.Clear(MyColor)

        ' Image.FromFile keeps each sheet file locked until its image is disposed. These five
        ' Dispose calls must run before the File.Delete calls after the loop, or the deletes fail
        ' with an IOException. The boxes let go of the disposed images, so they never paint them.
        PBox12.Image.Dispose()
        PBox16.Image.Dispose()
        PBox20.Image.Dispose()
        PBox24.Image.Dispose()
        PBox28.Image.Dispose()
        PBox12.Image = Nothing
        PBox16.Image = Nothing
        PBox20.Image = Nothing
        PBox24.Image = Nothing
        PBox28.Image = Nothing

        Dim Zielrechteck12 As Rectangle = New Rectangle(0, 0, 12, 12)
        Dim Zielrechteck16 As Rectangle = New Rectangle(30, 0, 16, 16)
        Dim Zielrechteck20 As Rectangle = New Rectangle(60, 0, 20, 20)
        Dim Zielrechteck24 As Rectangle = New Rectangle(90, 0, 24, 24)
        Dim Zielrechteck28 As Rectangle = New Rectangle(120, 0, 28, 28)
        Dim ZielrechteckI12 As Rectangle = New Rectangle(0, 30, 12, 12)
        Dim ZielrechteckI16 As Rectangle = New Rectangle(30, 30, 16, 16)
        Dim ZielrechteckI20 As Rectangle = New Rectangle(60, 30, 20, 20)
        Dim ZielrechteckI24 As Rectangle = New Rectangle(90, 30, 24, 24)
        Dim ZielrechteckI28 As Rectangle = New Rectangle(120, 30, 28, 28)
        Dim ZielrechteckII12 As Rectangle = New Rectangle(0, 60, 12, 12)
        Dim ZielrechteckII16 As Rectangle = New Rectangle(30, 60, 16, 16)
        Dim ZielrechteckII20 As Rectangle = New Rectangle(60, 60, 20, 20)
        Dim ZielrechteckII24 As Rectangle = New Rectangle(90, 60, 24, 24)
        Dim ZielrechteckII28 As Rectangle = New Rectangle(120, 60, 28, 28)
        Dim ZielrechteckIII12 As Rectangle = New Rectangle(0, 90, 12, 12)
        Dim ZielrechteckIII16 As Rectangle = New Rectangle(30, 90, 16, 16)
        Dim ZielrechteckIII20 As Rectangle = New Rectangle(60, 90, 20, 20)
        Dim ZielrechteckIII24 As Rectangle = New Rectangle(90, 90, 24, 24)
        Dim ZielrechteckIII28 As Rectangle = New Rectangle(120, 90, 28, 28)
        Dim ZielrechteckIV12 As Rectangle = New Rectangle(0, 120, 12, 12)
        Dim ZielrechteckIV16 As Rectangle = New Rectangle(30, 120, 16, 16)
        Dim ZielrechteckIV20 As Rectangle = New Rectangle(60, 120, 20, 20)
        Dim ZielrechteckIV24 As Rectangle = New Rectangle(90, 120, 24, 24)
        Dim ZielrechteckIV28 As Rectangle = New Rectangle(120, 120, 28, 28)
        ' The rows at y = 180 and 210 are read only for Art 4 and 5, as sources for the AI and AII
        ' tiles. The row at y = 150 is never read.
        Dim ZielrechteckV12 As Rectangle = New Rectangle(0, 180, 12, 12)
        Dim ZielrechteckV16 As Rectangle = New Rectangle(30, 180, 16, 16)
        Dim ZielrechteckV20 As Rectangle = New Rectangle(60, 180, 20, 20)
        Dim ZielrechteckV24 As Rectangle = New Rectangle(90, 180, 24, 24)
        Dim ZielrechteckV28 As Rectangle = New Rectangle(120, 180, 28, 28)
        Dim ZielrechteckVI12 As Rectangle = New Rectangle(0, 210, 12, 12)
        Dim ZielrechteckVI16 As Rectangle = New Rectangle(30, 210, 16, 16)
        Dim ZielrechteckVI20 As Rectangle = New Rectangle(60, 210, 20, 20)
        Dim ZielrechteckVI24 As Rectangle = New Rectangle(90, 210, 24, 24)
        Dim ZielrechteckVI28 As Rectangle = New Rectangle(120, 210, 28, 28)
        ' Rows are processed in grid order. When two rows place tiles on the same sheet position,
        ' the later row draws over the earlier one.
        For i As Integer = 0 To DGV_Übertrag.RowCount - 1
            ' Cell 6 holds the symbol index, cell 5 the template file name and cell 4 the Art
            ' code. An empty cell 4 or 6 converts to 0. A negative index throws an
            ' OverflowException at CUInt.
            Dim SymIndex As UInteger = CUInt(CInt(DGV_Übertrag.Rows(i).Cells(6).Value))
            ' This is plain concatenation, so LetzterVorlagenpfad must end with a path separator.
            ' An empty cell 5 throws a NullReferenceException at ToString.
            Dim Bilddatei As String = LetzterVorlagenpfad & DGV_Übertrag.Rows(i).Cells(5).Value.ToString
            ' Art selects which tile rows are written for this symbol. The If blocks below are
            ' independent, so several can apply to one value. A cell text that is not a number
            ' makes CInt throw an InvalidCastException.
            Dim Art As Integer = CInt(DGV_Übertrag.Rows(i).Cells(4).Value)
            ' This row's template is shown in PBoxSymbol and is the source for every template copy
            ' below. If the file is missing, Image.FromFile throws before this row draws anything,
            ' and the old sheet files are still in place at that point.
            PBoxSymbol.Image = Image.FromFile(Bilddatei)
            ' A sheet with tile size s uses a pitch of s+1 and a one-pixel offset. Example: s=16,
            ' xMatrix=3, yMatrix=2 places the tile at (3*17+1, 2*17+1) = (52, 35). Symbol.Matrix
            ' must hold an entry for SymIndex.
            Dim Ziel12 As Rectangle = New Rectangle(Symbol.Matrix(CInt(SymIndex)).xMatrix * 13 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 13 + 1, 12, 12)
            ' The same pitch rule holds for every size, with pitches of 17, 21, 25 and 29. All
            ' five sizes use the same xMatrix and yMatrix, so one symbol lands on the same grid
            ' cell in every sheet.
            Dim Ziel16 As Rectangle = New Rectangle(Symbol.Matrix(CInt(SymIndex)).xMatrix * 17 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 17 + 1, 16, 16)
            Dim Ziel20 As Rectangle = New Rectangle(Symbol.Matrix(CInt(SymIndex)).xMatrix * 21 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 21 + 1, 20, 20)
            Dim Ziel24 As Rectangle = New Rectangle(Symbol.Matrix(CInt(SymIndex)).xMatrix * 25 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 25 + 1, 24, 24)
            Dim Ziel28 As Rectangle = New Rectangle(Symbol.Matrix(CInt(SymIndex)).xMatrix * 29 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 29 + 1, 28, 28)
            Dim ZielI12 As Rectangle = New Rectangle(Symbol.Matrix(CInt(SymIndex)).xMatrix * 13 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 13 + 14, 12, 12)
            Dim ZielI16 As Rectangle = New Rectangle(Symbol.Matrix(CInt(SymIndex)).xMatrix * 17 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 17 + 18, 16, 16)
            Dim ZielI20 As Rectangle = New Rectangle(Symbol.Matrix(CInt(SymIndex)).xMatrix * 21 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 21 + 22, 20, 20)
            Dim ZielI24 As Rectangle = New Rectangle(Symbol.Matrix(CInt(SymIndex)).xMatrix * 25 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 25 + 26, 24, 24)
            Dim ZielI28 As Rectangle = New Rectangle(Symbol.Matrix(CInt(SymIndex)).xMatrix * 29 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 29 + 30, 28, 28)
            Dim ZielII12 As Rectangle = New Rectangle(Symbol.Matrix(CInt(SymIndex)).xMatrix * 13 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 13 + 27, 12, 12)
            Dim ZielII16 As Rectangle = New Rectangle(Symbol.Matrix(CInt(SymIndex)).xMatrix * 17 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 17 + 35, 16, 16)
            Dim ZielII20 As Rectangle = New Rectangle(Symbol.Matrix(CInt(SymIndex)).xMatrix * 21 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 21 + 43, 20, 20)
            Dim ZielII24 As Rectangle = New Rectangle(Symbol.Matrix(CInt(SymIndex)).xMatrix * 25 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 25 + 51, 24, 24)
            Dim ZielII28 As Rectangle = New Rectangle(Symbol.Matrix(CInt(SymIndex)).xMatrix * 29 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 29 + 59, 28, 28)
            ' Example: s=20 and yMatrix=2 give y = 2*21+64 = 106, which equals (2+3)*21+1. That is
            ' the third tile below the base tile.
            Dim ZielIII12 As Rectangle = New Rectangle(Symbol.Matrix(CInt(SymIndex)).xMatrix * 13 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 13 + 40, 12, 12)
            Dim ZielIII16 As Rectangle = New Rectangle(Symbol.Matrix(CInt(SymIndex)).xMatrix * 17 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 17 + 52, 16, 16)
            Dim ZielIII20 As Rectangle = New Rectangle(Symbol.Matrix(CInt(SymIndex)).xMatrix * 21 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 21 + 64, 20, 20)
            Dim ZielIII24 As Rectangle = New Rectangle(Symbol.Matrix(CInt(SymIndex)).xMatrix * 25 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 25 + 76, 24, 24)
            Dim ZielIII28 As Rectangle = New Rectangle(Symbol.Matrix(CInt(SymIndex)).xMatrix * 29 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 29 + 88, 28, 28)
            ' Row IV has targets for every size but is written only when Art is 7.
            Dim ZielIV12 As Rectangle = New Rectangle(Symbol.Matrix(CInt(SymIndex)).xMatrix * 13 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 13 + 53, 12, 12)
            Dim ZielIV16 As Rectangle = New Rectangle(Symbol.Matrix(CInt(SymIndex)).xMatrix * 17 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 17 + 69, 16, 16)
            Dim ZielIV20 As Rectangle = New Rectangle(Symbol.Matrix(CInt(SymIndex)).xMatrix * 21 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 21 + 85, 20, 20)
            Dim ZielIV24 As Rectangle = New Rectangle(Symbol.Matrix(CInt(SymIndex)).xMatrix * 25 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 25 + 101, 24, 24)
            Dim ZielIV28 As Rectangle = New Rectangle(Symbol.Matrix(CInt(SymIndex)).xMatrix * 29 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 29 + 117, 28, 28)
            ' Versatz1 and Versatz2 are column offsets, counted in tiles, for the A and B blocks.
            ' The defaults are 24 and 48. Indexes 588 to 595 move A to 40, and indexes 0 to 7 use
            ' 28 and 36. The two ranges do not overlap, so the order of the two Ifs does not
            ' matter.
            Dim Versatz1 As Integer = 24
            Dim Versatz2 As Integer = 48
            ' SymIndex is a UInteger after CUInt, so no negative value can reach these range
            ' tests.
            If SymIndex > 587 And SymIndex < 596 Then Versatz1 = 40
            If SymIndex < 8 Then
                ' For indexes 0 to 7 both blocks move closer, A to column 28 and B to 36. That
                ' puts them 8 tile columns apart instead of the default 24.
                Versatz1 = 28
                Versatz2 = 36
            End If
            ' Example: s=12, xMatrix=1 and the default Versatz1 of 24 give x = 25*13+1 = 326.
            Dim ZielA12 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz1) * 13 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 13 + 1, 12, 12)
            Dim ZielA16 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz1) * 17 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 17 + 1, 16, 16)
            Dim ZielA20 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz1) * 21 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 21 + 1, 20, 20)
            Dim ZielA24 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz1) * 25 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 25 + 1, 24, 24)
            Dim ZielA28 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz1) * 29 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 29 + 1, 28, 28)
            Dim ZielAI12 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz1) * 13 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 13 + 14, 12, 12)
            Dim ZielAI16 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz1) * 17 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 17 + 18, 16, 16)
            Dim ZielAI20 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz1) * 21 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 21 + 22, 20, 20)
            Dim ZielAI24 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz1) * 25 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 25 + 26, 24, 24)
            Dim ZielAI28 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz1) * 29 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 29 + 30, 28, 28)
            Dim ZielAII12 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz1) * 13 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 13 + 27, 12, 12)
            Dim ZielAII16 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz1) * 17 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 17 + 35, 16, 16)
            Dim ZielAII20 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz1) * 21 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 21 + 43, 20, 20)
            Dim ZielAII24 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz1) * 25 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 25 + 51, 24, 24)
            Dim ZielAII28 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz1) * 29 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 29 + 59, 28, 28)
            ' Example for B: s=28, xMatrix=0 and the default Versatz2 of 48 give x = 48*29+1 =
            ' 1393. For an index below 8, Versatz2 is 36 and x = 36*29+1 = 1045. Tiles that fall
            ' beyond the sheet's width are clipped by GDI+ and do not appear.
            Dim ZielB12 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz2) * 13 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 13 + 1, 12, 12)
            Dim ZielB16 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz2) * 17 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 17 + 1, 16, 16)
            Dim ZielB20 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz2) * 21 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 21 + 1, 20, 20)
            Dim ZielB24 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz2) * 25 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 25 + 1, 24, 24)
            Dim ZielB28 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz2) * 29 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 29 + 1, 28, 28)
            Dim ZielBI12 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz2) * 13 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 13 + 14, 12, 12)
            Dim ZielBI16 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz2) * 17 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 17 + 18, 16, 16)
            Dim ZielBI20 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz2) * 21 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 21 + 22, 20, 20)
            Dim ZielBI24 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz2) * 25 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 25 + 26, 24, 24)
            Dim ZielBI28 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz2) * 29 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 29 + 30, 28, 28)
            Dim ZielBII12 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz2) * 13 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 13 + 27, 12, 12)
            Dim ZielBII16 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz2) * 17 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 17 + 35, 16, 16)
            Dim ZielBII20 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz2) * 21 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 21 + 43, 20, 20)
            Dim ZielBII24 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz2) * 25 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 25 + 51, 24, 24)
            Dim ZielBII28 As Rectangle = New Rectangle((Symbol.Matrix(CInt(SymIndex)).xMatrix + Versatz2) * 29 + 1, Symbol.Matrix(CInt(SymIndex)).yMatrix * 29 + 59, 28, 28)
            If Art < 9 Then
                ' In this DrawImage overload the first rectangle is the destination in the sheet
                ' and the second is the source in the template. Both are s by s, so the tile is
                ' copied without scaling.
                Grafbild12.DrawImage(PBoxSymbol.Image, Ziel12, Zielrechteck12, GraphicsUnit.Pixel)
                Grafbild16.DrawImage(PBoxSymbol.Image, Ziel16, Zielrechteck16, GraphicsUnit.Pixel)
                Grafbild20.DrawImage(PBoxSymbol.Image, Ziel20, Zielrechteck20, GraphicsUnit.Pixel)
                Grafbild24.DrawImage(PBoxSymbol.Image, Ziel24, Zielrechteck24, GraphicsUnit.Pixel)
                Grafbild28.DrawImage(PBoxSymbol.Image, Ziel28, Zielrechteck28, GraphicsUnit.Pixel)
            End If
            If Art > 0 And Art < 8 Then
                Grafbild12.DrawImage(PBoxSymbol.Image, ZielI12, ZielrechteckI12, GraphicsUnit.Pixel)
                Grafbild16.DrawImage(PBoxSymbol.Image, ZielI16, ZielrechteckI16, GraphicsUnit.Pixel)
                Grafbild20.DrawImage(PBoxSymbol.Image, ZielI20, ZielrechteckI20, GraphicsUnit.Pixel)
                Grafbild24.DrawImage(PBoxSymbol.Image, ZielI24, ZielrechteckI24, GraphicsUnit.Pixel)
                Grafbild28.DrawImage(PBoxSymbol.Image, ZielI28, ZielrechteckI28, GraphicsUnit.Pixel)
            End If
            If Art = 8 Then
                Grafbild12.DrawImage(Symbol28Maskiert, ZielI12, 0, 0, 12, 12, GraphicsUnit.Pixel)
                Grafbild16.DrawImage(Symbol28Maskiert, ZielI16, 0, 0, 16, 16, GraphicsUnit.Pixel)
                Grafbild20.DrawImage(Symbol28Maskiert, ZielI20, 0, 0, 20, 20, GraphicsUnit.Pixel)
                Grafbild24.DrawImage(Symbol28Maskiert, ZielI24, 0, 0, 24, 24, GraphicsUnit.Pixel)
                Grafbild28.DrawImage(Symbol28Maskiert, ZielI28, 0, 0, 28, 28, GraphicsUnit.Pixel)
            End If
            If Art > 0 Then
                ' This block has no upper bound on Art, so row II is the only row written for
                ' values of 9 and above.
                Grafbild12.DrawImage(PBoxSymbol.Image, ZielII12, ZielrechteckII12, GraphicsUnit.Pixel)
                Grafbild16.DrawImage(PBoxSymbol.Image, ZielII16, ZielrechteckII16, GraphicsUnit.Pixel)
                Grafbild20.DrawImage(PBoxSymbol.Image, ZielII20, ZielrechteckII20, GraphicsUnit.Pixel)
                Grafbild24.DrawImage(PBoxSymbol.Image, ZielII24, ZielrechteckII24, GraphicsUnit.Pixel)
                Grafbild28.DrawImage(PBoxSymbol.Image, ZielII28, ZielrechteckII28, GraphicsUnit.Pixel)
            End If
            If Art = 1 Or Art = 3 Or Art = 7 Then
                Grafbild12.DrawImage(PBoxSymbol.Image, ZielIII12, ZielrechteckIII12, GraphicsUnit.Pixel)
                Grafbild16.DrawImage(PBoxSymbol.Image, ZielIII16, ZielrechteckIII16, GraphicsUnit.Pixel)
                Grafbild20.DrawImage(PBoxSymbol.Image, ZielIII20, ZielrechteckIII20, GraphicsUnit.Pixel)
                Grafbild24.DrawImage(PBoxSymbol.Image, ZielIII24, ZielrechteckIII24, GraphicsUnit.Pixel)
                Grafbild28.DrawImage(PBoxSymbol.Image, ZielIII28, ZielrechteckIII28, GraphicsUnit.Pixel)
            End If
            If Art = 8 Then
                ' For Art 8, row III gets the same MyColor fill as row I, while row II between
                ' them keeps its template copy.
                Grafbild12.DrawImage(Symbol28Maskiert, ZielIII12, 0, 0, 12, 12, GraphicsUnit.Pixel)
                Grafbild16.DrawImage(Symbol28Maskiert, ZielIII16, 0, 0, 16, 16, GraphicsUnit.Pixel)
                Grafbild20.DrawImage(Symbol28Maskiert, ZielIII20, 0, 0, 20, 20, GraphicsUnit.Pixel)
                Grafbild24.DrawImage(Symbol28Maskiert, ZielIII24, 0, 0, 24, 24, GraphicsUnit.Pixel)
                Grafbild28.DrawImage(Symbol28Maskiert, ZielIII28, 0, 0, 28, 28, GraphicsUnit.Pixel)
            End If
            If Art = 7 Then
                ' Art 7 is the only code that fills all five vertical slots: base, I, II, III and
                ' IV.
                Grafbild12.DrawImage(PBoxSymbol.Image, ZielIV12, ZielrechteckIV12, GraphicsUnit.Pixel)
                Grafbild16.DrawImage(PBoxSymbol.Image, ZielIV16, ZielrechteckIV16, GraphicsUnit.Pixel)
                Grafbild20.DrawImage(PBoxSymbol.Image, ZielIV20, ZielrechteckIV20, GraphicsUnit.Pixel)
                Grafbild24.DrawImage(PBoxSymbol.Image, ZielIV24, ZielrechteckIV24, GraphicsUnit.Pixel)
                Grafbild28.DrawImage(PBoxSymbol.Image, ZielIV28, ZielrechteckIV28, GraphicsUnit.Pixel)
            End If
            If Art = 4 Or Art = 5 Then
                Grafbild12.DrawImage(Symbol28Maskiert, ZielA12, 0, 0, 12, 12, GraphicsUnit.Pixel)
                Grafbild16.DrawImage(Symbol28Maskiert, ZielA16, 0, 0, 16, 16, GraphicsUnit.Pixel)
                Grafbild20.DrawImage(Symbol28Maskiert, ZielA20, 0, 0, 20, 20, GraphicsUnit.Pixel)
                Grafbild24.DrawImage(Symbol28Maskiert, ZielA24, 0, 0, 24, 24, GraphicsUnit.Pixel)
                Grafbild28.DrawImage(Symbol28Maskiert, ZielA28, 0, 0, 28, 28, GraphicsUnit.Pixel)
                Grafbild12.DrawImage(PBoxSymbol.Image, ZielAI12, ZielrechteckV12, GraphicsUnit.Pixel)
                Grafbild16.DrawImage(PBoxSymbol.Image, ZielAI16, ZielrechteckV16, GraphicsUnit.Pixel)
                Grafbild20.DrawImage(PBoxSymbol.Image, ZielAI20, ZielrechteckV20, GraphicsUnit.Pixel)
                Grafbild24.DrawImage(PBoxSymbol.Image, ZielAI24, ZielrechteckV24, GraphicsUnit.Pixel)
                Grafbild28.DrawImage(PBoxSymbol.Image, ZielAI28, ZielrechteckV28, GraphicsUnit.Pixel)
                ' AII copies from row VI at y = 210, the lowest template row this method reads.
                Grafbild12.DrawImage(PBoxSymbol.Image, ZielAII12, ZielrechteckVI12, GraphicsUnit.Pixel)
                Grafbild16.DrawImage(PBoxSymbol.Image, ZielAII16, ZielrechteckVI16, GraphicsUnit.Pixel)
                Grafbild20.DrawImage(PBoxSymbol.Image, ZielAII20, ZielrechteckVI20, GraphicsUnit.Pixel)
                Grafbild24.DrawImage(PBoxSymbol.Image, ZielAII24, ZielrechteckVI24, GraphicsUnit.Pixel)
                Grafbild28.DrawImage(PBoxSymbol.Image, ZielAII28, ZielrechteckVI28, GraphicsUnit.Pixel)
                ' The B block gets only fills, so its content does not depend on the template file
                ' at all.
                Grafbild12.DrawImage(Symbol28Maskiert, ZielB12, 0, 0, 12, 12, GraphicsUnit.Pixel)
                Grafbild16.DrawImage(Symbol28Maskiert, ZielB16, 0, 0, 16, 16, GraphicsUnit.Pixel)
                Grafbild20.DrawImage(Symbol28Maskiert, ZielB20, 0, 0, 20, 20, GraphicsUnit.Pixel)
                Grafbild24.DrawImage(Symbol28Maskiert, ZielB24, 0, 0, 24, 24, GraphicsUnit.Pixel)
                Grafbild28.DrawImage(Symbol28Maskiert, ZielB28, 0, 0, 28, 28, GraphicsUnit.Pixel)
                Grafbild12.DrawImage(Symbol28Maskiert, ZielBI12, 0, 0, 12, 12, GraphicsUnit.Pixel)
                Grafbild16.DrawImage(Symbol28Maskiert, ZielBI16, 0, 0, 16, 16, GraphicsUnit.Pixel)
                Grafbild20.DrawImage(Symbol28Maskiert, ZielBI20, 0, 0, 20, 20, GraphicsUnit.Pixel)
                Grafbild24.DrawImage(Symbol28Maskiert, ZielBI24, 0, 0, 24, 24, GraphicsUnit.Pixel)
                Grafbild28.DrawImage(Symbol28Maskiert, ZielBI28, 0, 0, 28, 28, GraphicsUnit.Pixel)
                Grafbild12.DrawImage(Symbol28Maskiert, ZielBII12, 0, 0, 12, 12, GraphicsUnit.Pixel)
                Grafbild16.DrawImage(Symbol28Maskiert, ZielBII16, 0, 0, 16, 16, GraphicsUnit.Pixel)
                Grafbild20.DrawImage(Symbol28Maskiert, ZielBII20, 0, 0, 20, 20, GraphicsUnit.Pixel)
                Grafbild24.DrawImage(Symbol28Maskiert, ZielBII24, 0, 0, 24, 24, GraphicsUnit.Pixel)
                Grafbild28.DrawImage(Symbol28Maskiert, ZielBII28, 0, 0, 28, 28, GraphicsUnit.Pixel)
            End If
        Next
        ' The old sheet files are deleted only once every row has been drawn, so a row that fails
        ' leaves them as they were.
        System.IO.File.Delete(Sym12Bild_Datei(CB_Usertabellen.SelectedIndex + 1))
        ' ProgBar is called once after each delete, five times per run. File.Delete does not throw
        ' when the file is already gone, but it does throw an IOException if another process still
        ' holds the file open.
        ProgBar()
        System.IO.File.Delete(Sym16Bild_Datei(CB_Usertabellen.SelectedIndex + 1))
        ProgBar()
        System.IO.File.Delete(Sym20Bild_Datei(CB_Usertabellen.SelectedIndex + 1))
        ProgBar()
        System.IO.File.Delete(Sym24Bild_Datei(CB_Usertabellen.SelectedIndex + 1))
        ProgBar()
        System.IO.File.Delete(Sym28Bild_Datei(CB_Usertabellen.SelectedIndex + 1))
        ProgBar()
        ' Saved only after every row has been drawn. The path arrays are switched below, so later
        ' loads read these PNG files.
        Sym12.Save(Sym12Bild_Datei_PNG(CB_Usertabellen.SelectedIndex + 1), ImageFormat.Png)
        ' The working bitmaps exist only in memory and hold no file lock, so Save can write even
        ' to a path that was just deleted above.
        Sym16.Save(Sym16Bild_Datei_PNG(CB_Usertabellen.SelectedIndex + 1), ImageFormat.Png)
        Sym20.Save(Sym20Bild_Datei_PNG(CB_Usertabellen.SelectedIndex + 1), ImageFormat.Png)
        Sym24.Save(Sym24Bild_Datei_PNG(CB_Usertabellen.SelectedIndex + 1), ImageFormat.Png)
        Sym28.Save(Sym28Bild_Datei_PNG(CB_Usertabellen.SelectedIndex + 1), ImageFormat.Png)

        ' Only the entry for the selected combo item is switched, and the paths of all other items
        ' stay as they were.
        Sym12Bild_Datei(CB_Usertabellen.SelectedIndex + 1) =
            Sym12Bild_Datei_PNG(CB_Usertabellen.SelectedIndex + 1)
        Sym16Bild_Datei(CB_Usertabellen.SelectedIndex + 1) =
            Sym16Bild_Datei_PNG(CB_Usertabellen.SelectedIndex + 1)
        Sym20Bild_Datei(CB_Usertabellen.SelectedIndex + 1) =
            Sym20Bild_Datei_PNG(CB_Usertabellen.SelectedIndex + 1)
        Sym24Bild_Datei(CB_Usertabellen.SelectedIndex + 1) =
            Sym24Bild_Datei_PNG(CB_Usertabellen.SelectedIndex + 1)
        Sym28Bild_Datei(CB_Usertabellen.SelectedIndex + 1) =
            Sym28Bild_Datei_PNG(CB_Usertabellen.SelectedIndex + 1)
        ' The Graphics objects are released before the bitmaps they were created from. The PNG
        ' files written above no longer depend on any of these objects.
        Grafbild12.Dispose()
        Grafbild16.Dispose()
        Grafbild20.Dispose()
        Grafbild24.Dispose()
        Grafbild28.Dispose()
        Graf28Maskiert.Dispose()
        ' The solid patch Symbol28Maskiert is released together with the five working sheets,
        ' after its own Graphics has been disposed on the line above.
        For Each Arbeitsbild As Bitmap In {Sym12, Sym16, Sym20, Sym24, Sym28, Symbol28Maskiert}
            Arbeitsbild.Dispose()
        Next
    End Sub
    '----------------------------------------------------

End Class
