' Keeps the symbol editor's preview pictures and its shared cell grid in step when the symbol is
' resized, aligned, rotated or mirrored. Each event handler here writes its setting into Init and
' redraws through Bild_Symbol, which scales each of the four original pictures with AutoSizeImage
' into five preview sizes. It then calls Gitter, sets Init.ChangeSymbol and refreshes the info
' area and menu. The rotate and mirror buttons first turn the original images, then Rotate_Mirror
' remaps the per-cell arrays in Init (8 cells per row) and the corner radio buttons. StopRefresh
' stays True during that remap, so the handlers it triggers do not draw a half-changed grid.
Partial Public Class Hauptfenster
    Inherits System.Windows.Forms.Form

    '----------------------------------------------------------------------
    '   Das Bild für das aktuelle Symbol erzegen und zuweisen
    '----------------------------------------------------------------------
    Public Sub Bild_Symbol()
        ' StopRefresh is True while Rotate_Mirror rewrites the grid, and the controls it changes
        ' raise handlers that call this method; this exit keeps them from drawing until the button
        ' handler redraws once at the end.
        If (StopRefresh) Then Exit Sub

        '   Grössernderung zuweisen
        PBoxMA1_28.Height = Init.SymbolV * 28
        ' Each of the four picture sets gets five previews at 28, 24, 20, 16 and 12 pixels per
        ' cell: width is columns (SymbolH) times the cell size, and height is rows (SymbolV) times
        ' it. For 2 columns by 3 rows, the 28 box becomes 56 by 84 and the 12 box becomes 24 by
        ' 36.
        PBoxMA1_28.Width = Init.SymbolH * 28
        PBoxMA1_24.Height = Init.SymbolV * 24
        PBoxMA1_24.Width = Init.SymbolH * 24
        PBoxMA1_20.Height = Init.SymbolV * 20
        PBoxMA1_20.Width = Init.SymbolH * 20
        PBoxMA1_16.Height = Init.SymbolV * 16
        PBoxMA1_16.Width = Init.SymbolH * 16
        PBoxMA1_12.Height = Init.SymbolV * 12
        PBoxMA1_12.Width = Init.SymbolH * 12

        PBoxMA2_28.Height = Init.SymbolV * 28
        PBoxMA2_28.Width = Init.SymbolH * 28
        PBoxMA2_24.Height = Init.SymbolV * 24
        PBoxMA2_24.Width = Init.SymbolH * 24
        PBoxMA2_20.Height = Init.SymbolV * 20
        PBoxMA2_20.Width = Init.SymbolH * 20
        PBoxMA2_16.Height = Init.SymbolV * 16
        PBoxMA2_16.Width = Init.SymbolH * 16
        PBoxMA2_12.Height = Init.SymbolV * 12
        PBoxMA2_12.Width = Init.SymbolH * 12

        PBoxMA3_28.Height = Init.SymbolV * 28
        PBoxMA3_28.Width = Init.SymbolH * 28
        PBoxMA3_24.Height = Init.SymbolV * 24
        PBoxMA3_24.Width = Init.SymbolH * 24
        PBoxMA3_20.Height = Init.SymbolV * 20
        PBoxMA3_20.Width = Init.SymbolH * 20
        PBoxMA3_16.Height = Init.SymbolV * 16
        PBoxMA3_16.Width = Init.SymbolH * 16
        PBoxMA3_12.Height = Init.SymbolV * 12
        PBoxMA3_12.Width = Init.SymbolH * 12

        PBoxMA4_28.Height = Init.SymbolV * 28
        PBoxMA4_28.Width = Init.SymbolH * 28
        PBoxMA4_24.Height = Init.SymbolV * 24
        PBoxMA4_24.Width = Init.SymbolH * 24
        PBoxMA4_20.Height = Init.SymbolV * 20
        PBoxMA4_20.Width = Init.SymbolH * 20
        PBoxMA4_16.Height = Init.SymbolV * 16
        PBoxMA4_16.Width = Init.SymbolH * 16
        PBoxMA4_12.Height = Init.SymbolV * 12
        PBoxMA4_12.Width = Init.SymbolH * 12

        '   Hintergrundfarbe zuweisen
        PBoxMA1_28.BackColor = Init.MyColor
        ' AutoSizeImage clears its bitmap with the same Init.MyColor, so the box background and
        ' the margins beside the scaled picture match.
        PBoxMA1_24.BackColor = Init.MyColor
        PBoxMA1_20.BackColor = Init.MyColor
        PBoxMA1_16.BackColor = Init.MyColor
        PBoxMA1_12.BackColor = Init.MyColor
        PBoxMA2_28.BackColor = Init.MyColor
        PBoxMA2_24.BackColor = Init.MyColor
        PBoxMA2_20.BackColor = Init.MyColor
        PBoxMA2_16.BackColor = Init.MyColor
        PBoxMA2_12.BackColor = Init.MyColor
        PBoxMA3_28.BackColor = Init.MyColor
        PBoxMA3_24.BackColor = Init.MyColor
        PBoxMA3_20.BackColor = Init.MyColor
        PBoxMA3_16.BackColor = Init.MyColor
        PBoxMA3_12.BackColor = Init.MyColor
        PBoxMA4_28.BackColor = Init.MyColor
        PBoxMA4_24.BackColor = Init.MyColor
        PBoxMA4_20.BackColor = Init.MyColor
        PBoxMA4_16.BackColor = Init.MyColor
        PBoxMA4_12.BackColor = Init.MyColor

        ''image zuweisen
        If (Not PBoxOriginal1.Image Is Nothing) Then
            ' A set whose original box has no image keeps its previous previews and skips its text
            ' step. The working copy is drawn into each preview at the client size just set above.
            ' It is disposed once all five are done, because AutoSizeImage returns new bitmaps
            ' that it only drew into.
            Dim oBitmap As New Bitmap(PBoxOriginal1.Image)

            PBoxMA1_28.Image = AutoSizeImage(oBitmap, PBoxMA1_28.ClientRectangle.Width, PBoxMA1_28.ClientRectangle.Height)
            PBoxMA1_24.Image = AutoSizeImage(oBitmap, PBoxMA1_24.ClientRectangle.Width, PBoxMA1_24.ClientRectangle.Height)
            PBoxMA1_20.Image = AutoSizeImage(oBitmap, PBoxMA1_20.ClientRectangle.Width, PBoxMA1_20.ClientRectangle.Height)
            PBoxMA1_16.Image = AutoSizeImage(oBitmap, PBoxMA1_16.ClientRectangle.Width, PBoxMA1_16.ClientRectangle.Height)
            PBoxMA1_12.Image = AutoSizeImage(oBitmap, PBoxMA1_12.ClientRectangle.Width, PBoxMA1_12.ClientRectangle.Height)
            oBitmap.Dispose()

            ' The text method for set 1 runs only after its five previews are in place, and the
            ' other three sets follow the same order with their own text method.
            Text1_zu_Bild1()
        End If

        If (Not PBoxOriginal2.Image Is Nothing) Then
            Dim oBitmap As New Bitmap(PBoxOriginal2.Image)

            PBoxMA2_28.Image = AutoSizeImage(oBitmap, PBoxMA2_28.ClientRectangle.Width, PBoxMA2_28.ClientRectangle.Height)
            PBoxMA2_24.Image = AutoSizeImage(oBitmap, PBoxMA2_24.ClientRectangle.Width, PBoxMA2_24.ClientRectangle.Height)
            PBoxMA2_20.Image = AutoSizeImage(oBitmap, PBoxMA2_20.ClientRectangle.Width, PBoxMA2_20.ClientRectangle.Height)
            PBoxMA2_16.Image = AutoSizeImage(oBitmap, PBoxMA2_16.ClientRectangle.Width, PBoxMA2_16.ClientRectangle.Height)
            PBoxMA2_12.Image = AutoSizeImage(oBitmap, PBoxMA2_12.ClientRectangle.Width, PBoxMA2_12.ClientRectangle.Height)
            oBitmap.Dispose()

            Text2_zu_Bild2()
        End If

        If (Not PBoxOriginal3.Image Is Nothing) Then
            Dim oBitmap As New Bitmap(PBoxOriginal3.Image)

            PBoxMA3_28.Image = AutoSizeImage(oBitmap, PBoxMA3_28.ClientRectangle.Width, PBoxMA3_28.ClientRectangle.Height)
            PBoxMA3_24.Image = AutoSizeImage(oBitmap, PBoxMA3_24.ClientRectangle.Width, PBoxMA3_24.ClientRectangle.Height)
            PBoxMA3_20.Image = AutoSizeImage(oBitmap, PBoxMA3_20.ClientRectangle.Width, PBoxMA3_20.ClientRectangle.Height)
            PBoxMA3_16.Image = AutoSizeImage(oBitmap, PBoxMA3_16.ClientRectangle.Width, PBoxMA3_16.ClientRectangle.Height)
            PBoxMA3_12.Image = AutoSizeImage(oBitmap, PBoxMA3_12.ClientRectangle.Width, PBoxMA3_12.ClientRectangle.Height)
            oBitmap.Dispose()

            Text3_zu_Bild3()
        End If

        If (Not PBoxOriginal4.Image Is Nothing) Then
            Dim oBitmap As New Bitmap(PBoxOriginal4.Image)

            PBoxMA4_28.Image = AutoSizeImage(oBitmap, PBoxMA4_28.ClientRectangle.Width, PBoxMA4_28.ClientRectangle.Height)
            PBoxMA4_24.Image = AutoSizeImage(oBitmap, PBoxMA4_24.ClientRectangle.Width, PBoxMA4_24.ClientRectangle.Height)
            PBoxMA4_20.Image = AutoSizeImage(oBitmap, PBoxMA4_20.ClientRectangle.Width, PBoxMA4_20.ClientRectangle.Height)
            PBoxMA4_16.Image = AutoSizeImage(oBitmap, PBoxMA4_16.ClientRectangle.Width, PBoxMA4_16.ClientRectangle.Height)
            PBoxMA4_12.Image = AutoSizeImage(oBitmap, PBoxMA4_12.ClientRectangle.Width, PBoxMA4_12.ClientRectangle.Height)
            oBitmap.Dispose()

            Text4_zu_Bild4()
        End If

        'Symbole(aktuell) und im Baum überprüfen
        Ueberpruefe_leere_Symbole()
    End Sub

    ''' <summary>
    ''' Swaps columns and rows after a quarter turn. SymbolH is saved first because assigning
    ''' NumericUD_X.Value raises NumericUD_X_ValueChanged when the value differs, and that handler
    ''' already overwrites SymbolH from the control. The explicit writes below also cover equal
    ''' values, where no event fires. Example: 3 columns by 2 rows becomes 2 columns by 3 rows.
    ''' </summary>
    Private Sub RotateDimension()
        Dim TempValue As Integer


        TempValue = Init.SymbolH

        '   Symbolbreite zuweisen
        NumericUD_X.Value = Init.SymbolV
        Init.SymbolH = Init.SymbolV

        NumericUD_Y.Value = TempValue
        Init.SymbolV = TempValue
    End Sub

    ''' <summary>
    ''' Moves the checked states of the four corner radio buttons using the same codes as
    ''' Rotate_Mirror; any other value changes nothing. All four states are read before any write,
    ''' because each assignment overwrites a state that a later line still needs. Each write can
    ''' raise that button's CheckedChanged handler, which stores the state into Init.
    ''' </summary>
    Private Sub SkipPosition(ByVal skip As Integer)
        Dim vObenLinks As Boolean
        Dim vUntenLinks As Boolean
        Dim vUntenRechts As Boolean
        Dim vObenRechts As Boolean

        vObenLinks = RButtonOL.Checked
        vUntenLinks = RButtonUL.Checked
        vUntenRechts = RButtonUR.Checked
        vObenRechts = RButtonOR.Checked

        ' Code 1 moves OL's state to UL, UL's to UR, UR's to OR and OR's to OL, and code 2 runs
        ' the same cycle the other way. Code 3 swaps OL with UL and OR with UR, and code 4 swaps
        ' OL with OR and UL with UR.
        Select Case skip
            Case Is = 1
                RButtonUL.Checked = vObenLinks
                RButtonUR.Checked = vUntenLinks
                RButtonOR.Checked = vUntenRechts
                RButtonOL.Checked = vObenRechts
            Case Is = 2
                RButtonUL.Checked = vUntenRechts
                RButtonUR.Checked = vObenRechts
                RButtonOR.Checked = vObenLinks
                RButtonOL.Checked = vUntenLinks
            Case Is = 3
                RButtonUL.Checked = vObenLinks
                RButtonUR.Checked = vObenRechts
                RButtonOR.Checked = vUntenRechts
                RButtonOL.Checked = vUntenLinks
            Case Is = 4
                RButtonUL.Checked = vUntenRechts
                RButtonUR.Checked = vUntenLinks
                RButtonOR.Checked = vObenLinks
                RButtonOL.Checked = vObenRechts
        End Select
    End Sub

    '-----------------------------------------------------------------------------
    '   drehen und spiegeln
    '-----------------------------------------------------------------------------
    Private Sub Rotate_Mirror(ByVal RotMir As Integer)
        ' Slots 1 to 64 are used and slot 0 is not. A cell at row r, column c (both 1-based) sits
        ' at (r - 1) * 8 + c, so the grid holds at most 8 by 8 and rows keep a stride of 8
        ' whatever SymbolH is.
        Dim TempSymboltyp(64) As Integer
        Dim TempSyNrManuell(64) As Integer
        Dim TempKoordinaten(64) As Integer

        Dim SollKoordinate As Integer
        Dim IstKoordinate As Integer
        Dim x As Integer

        ' Blocks Bild_Symbol while arrays, dimensions and radio buttons change; it is cleared only
        ' at the very end, and the calling handler redraws after that.
        StopRefresh = True

        '   Zwischenspeicher erstellen
        For x = 1 To 64
            ' The remap reads only from these snapshots, because source and target cells overlap
            ' in the Init arrays and writing in place would read cells that were already moved.
            TempSymboltyp(x) = Init.Symboltyp(x)
            TempSyNrManuell(x) = Init.SyNrManuell(x)
            TempKoordinaten(x) = Init.Koordinaten(x)
        Next

        '   Neues Symbol inkl. Koordinaten eintragen
        Symboltyp_eintragen(0)
        ' These resets run before the remap, and the loops below write only cells inside the new
        ' shape, so every cell they skip keeps what these calls leave there.
        SyNrManuell_Reset()
        Koordinaten_Reset()

        ' Every case loops over the old shape, with rows i from 1 to SymbolV and columns f from 1
        ' to SymbolH, and writes each cell to its new place. Koordinaten bits are permuted in two
        ' groups, 0 to 3 and 4 to 7, and each bit stays in its group.
        Select Case RotMir
            Case Is = 1                                         '   links
                ' Quarter turn left: old row i, column f lands at new row SymbolH - f + 1, column
                ' i. With 3 columns and 2 rows, old index 1 (row 1, column 1) goes to (3 - 1) * 8
                ' + 1 = 17, and old index 3 (row 1, column 3) goes to index 1.
                For i = 1 To Init.SymbolV
                    For f = 1 To Init.SymbolH
                        Init.Symboltyp((Init.SymbolH - f) * 8 + i) = TempSymboltyp((i - 1) * 8 + f)
                        Init.SyNrManuell((Init.SymbolH - f) * 8 + i) = TempSyNrManuell((i - 1) * 8 + f)
                        SollKoordinate = TempKoordinaten((i - 1) * 8 + f)
                        IstKoordinate = 0

                        ' Each group shifts down by one and wraps around: bits 0, 1, 2, 3 become
                        ' 3, 0, 1, 2, and bits 4, 5, 6, 7 become 7, 4, 5, 6. Example: 17 (bits 0
                        ' and 4) becomes 136 (bits 3 and 7).
                        For y = 0 To 3
                            If (Init.IsBitSet(SollKoordinate, y) = True) Then
                                If (y + 3 > 3) Then
                                    IstKoordinate = Init.BitSet(IstKoordinate, y - 1)
                                Else
                                    IstKoordinate = Init.BitSet(IstKoordinate, y + 3)
                                End If
                            End If
                        Next
                        For y = 4 To 7
                            If (Init.IsBitSet(SollKoordinate, y) = True) Then
                                If (y + 3 > 7) Then
                                    IstKoordinate = Init.BitSet(IstKoordinate, y - 1)
                                Else
                                    IstKoordinate = Init.BitSet(IstKoordinate, y + 3)
                                End If

                            End If
                        Next

                        Init.Koordinaten((Init.SymbolH - f) * 8 + i) = IstKoordinate
                    Next
                Next

                ' The loops above still need the old SymbolH and SymbolV for their bounds and
                ' index formulas, so the swap must come after them.
                RotateDimension()

            Case Is = 2                                         '   rechts
                ' Quarter turn right: new row f, column i takes old row SymbolV - i + 1, column f.
                ' With 3 columns and 2 rows, new index 1 comes from old index (2 - 1) * 8 + 1 = 9,
                ' the first cell of the bottom row.
                For i = 1 To Init.SymbolV
                    For f = 1 To Init.SymbolH
                        Init.Symboltyp((f - 1) * 8 + i) = TempSymboltyp((Init.SymbolV - i) * 8 + f)
                        Init.SyNrManuell((f - 1) * 8 + i) = TempSyNrManuell((Init.SymbolV - i) * 8 + f)
                        SollKoordinate = TempKoordinaten((Init.SymbolV - i) * 8 + f)
                        IstKoordinate = 0

                        ' Each group shifts up by one and wraps around, the inverse of the left
                        ' turn: bits 0 to 3 become 1, 2, 3, 0, and bits 4 to 7 become 5, 6, 7, 4.
                        ' Example: 17 becomes 34 (bits 1 and 5).
                        For y = 0 To 3
                            If (Init.IsBitSet(SollKoordinate, y) = True) Then
                                If (y + 1 > 3) Then
                                    IstKoordinate = Init.BitSet(IstKoordinate, y - 3)
                                Else
                                    IstKoordinate = Init.BitSet(IstKoordinate, y + 1)
                                End If

                            End If
                        Next
                        For y = 4 To 7
                            If (Init.IsBitSet(SollKoordinate, y) = True) Then
                                If (y + 1 > 7) Then
                                    IstKoordinate = Init.BitSet(IstKoordinate, y - 3)
                                Else
                                    IstKoordinate = Init.BitSet(IstKoordinate, y + 1)
                                End If
                            End If
                        Next

                        Init.Koordinaten((f - 1) * 8 + i) = IstKoordinate
                    Next
                Next

                RotateDimension()

            Case Is = 3                                         '   vertikal
                ' Vertical mirror: old row i moves to row SymbolV - i + 1 in the same column, and
                ' the shape stays the same, so RotateDimension is not called. With 2 rows, old
                ' index 3 goes to (2 - 1) * 8 + 3 = 11.
                For i = 1 To Init.SymbolV
                    For f = 1 To Init.SymbolH
                        Init.Symboltyp((Init.SymbolV - i) * 8 + f) = TempSymboltyp((i - 1) * 8 + f)
                        Init.SyNrManuell((Init.SymbolV - i) * 8 + f) = TempSyNrManuell((i - 1) * 8 + f)
                        SollKoordinate = TempKoordinaten((i - 1) * 8 + f)
                        IstKoordinate = 0

                        ' Swaps bit 0 with bit 2 and keeps bits 1 and 3; in the upper group it
                        ' swaps 4 with 5 and 6 with 7. Example: 17 becomes 36 (bits 2 and 5).
                        For y = 0 To 3
                            If (Init.IsBitSet(SollKoordinate, y) = True) Then
                                Select Case y
                                    Case Is = 0
                                        IstKoordinate = Init.BitSet(IstKoordinate, 2)
                                    Case Is = 2
                                        IstKoordinate = Init.BitSet(IstKoordinate, 0)
                                    Case Else
                                        IstKoordinate = Init.BitSet(IstKoordinate, y)
                                End Select
                            End If
                        Next
                        For y = 4 To 7
                            If (Init.IsBitSet(SollKoordinate, y) = True) Then
                                Select Case y
                                    Case Is = 4
                                        IstKoordinate = Init.BitSet(IstKoordinate, 5)
                                    Case Is = 5
                                        IstKoordinate = Init.BitSet(IstKoordinate, 4)
                                    Case Is = 6
                                        IstKoordinate = Init.BitSet(IstKoordinate, 7)
                                    Case Is = 7
                                        IstKoordinate = Init.BitSet(IstKoordinate, 6)
                                End Select
                            End If
                        Next

                        Init.Koordinaten((Init.SymbolV - i) * 8 + f) = IstKoordinate
                    Next
                Next

            Case Is = 4                                         '   horizontal
                ' Horizontal mirror: columns are reversed within each row, so old column f goes to
                ' SymbolH + 1 - f. With 3 columns, old index 1 goes to 3, old index 3 goes to 1,
                ' and index 2 stays.
                For i = 1 To Init.SymbolV
                    For f = 1 To Init.SymbolH
                        Init.Symboltyp((i - 1) * 8 + Init.SymbolH + 1 - f) = TempSymboltyp((i - 1) * 8 + f)
                        Init.SyNrManuell((i - 1) * 8 + Init.SymbolH + 1 - f) = TempSyNrManuell((i - 1) * 8 + f)
                        SollKoordinate = TempKoordinaten((i - 1) * 8 + f)
                        IstKoordinate = 0

                        ' Swaps bit 1 with bit 3 and keeps bits 0 and 2; in the upper group it
                        ' swaps 4 with 7 and 5 with 6. Example: 17 becomes 129 (bits 0 and 7).
                        For y = 0 To 3
                            If (Init.IsBitSet(SollKoordinate, y) = True) Then
                                Select Case y
                                    Case Is = 1
                                        IstKoordinate = Init.BitSet(IstKoordinate, 3)
                                    Case Is = 3
                                        IstKoordinate = Init.BitSet(IstKoordinate, 1)
                                    Case Else
                                        IstKoordinate = Init.BitSet(IstKoordinate, y)
                                End Select
                            End If
                        Next
                        For y = 4 To 7
                            If (Init.IsBitSet(SollKoordinate, y) = True) Then
                                Select Case y
                                    Case Is = 4
                                        IstKoordinate = Init.BitSet(IstKoordinate, 7)
                                    Case Is = 7
                                        IstKoordinate = Init.BitSet(IstKoordinate, 4)
                                    Case Is = 5
                                        IstKoordinate = Init.BitSet(IstKoordinate, 6)
                                    Case Is = 6
                                        IstKoordinate = Init.BitSet(IstKoordinate, 5)
                                End Select
                            End If
                        Next

                        Init.Koordinaten((i - 1) * 8 + Init.SymbolH + 1 - f) = IstKoordinate
                    Next
                Next

        End Select

        ' Position bei drehen vertauschen
        SkipPosition(RotMir)

        ' StopRefresh is cleared only after SkipPosition, so the CheckedChanged handlers that it
        ' raises still skip drawing.
        StopRefresh = False
    End Sub

    ''' <summary>
    ''' Rotate270FlipNone turns each original 270 degrees clockwise, a quarter turn left, which
    ''' matches code 1 of Rotate_Mirror; the ?. operator skips boxes without an image. Bild_Symbol
    ''' comes after Rotate_Mirror has cleared StopRefresh, so the previews are drawn once, from the
    ''' turned images and the new shape.
    ''' </summary>
    Private Sub Button_RotLinks_Click(sender As Object, e As EventArgs) Handles Button_RotLinks.Click
        '   SymbolbildV1_1, SymbolbildV1_2, SymbolbildV1_3, SymbolbildV1_4 drehen
        PBoxOriginal1.Image?.RotateFlip(RotateFlipType.Rotate270FlipNone)
        PBoxOriginal2.Image?.RotateFlip(RotateFlipType.Rotate270FlipNone)
        PBoxOriginal3.Image?.RotateFlip(RotateFlipType.Rotate270FlipNone)
        PBoxOriginal4.Image?.RotateFlip(RotateFlipType.Rotate270FlipNone)

        Rotate_Mirror(1)
        Bild_Symbol()
        Gitter()

        Init.ChangeSymbol = True
        Infobereich()
        Menuleiste_Refresh()
    End Sub

    ''' <summary>
    ''' Same sequence as the left turn, with a 90 degree clockwise turn that matches code 2 of
    ''' Rotate_Mirror.
    ''' </summary>
    Private Sub Button_RotRechts_Click(sender As Object, e As EventArgs) Handles Button_RotRechts.Click
        '   SymbolbildV1_1, SymbolbildV1_2, SymbolbildV1_3, SymbolbildV1_4 drehen
        PBoxOriginal1.Image?.RotateFlip(RotateFlipType.Rotate90FlipNone)
        PBoxOriginal2.Image?.RotateFlip(RotateFlipType.Rotate90FlipNone)
        PBoxOriginal3.Image?.RotateFlip(RotateFlipType.Rotate90FlipNone)
        PBoxOriginal4.Image?.RotateFlip(RotateFlipType.Rotate90FlipNone)

        Rotate_Mirror(2)
        Bild_Symbol()
        Gitter()

        Init.ChangeSymbol = True
        Infobereich()
        Menuleiste_Refresh()
    End Sub

    Private Sub Button_MirVertikal_Click(sender As Object, e As EventArgs) Handles Button_MirVertikal.Click
        '   SymbolbildV1_1, SymbolbildV1_2, SymbolbildV1_3, SymbolbildV1_4 drehen
        ' libgdiplus spiegelt ein schon gezeichnetes Bild ohne Drehung nicht, eine Kopie davon schon.
        PBoxOriginal1.Image = PBoxOriginal1.Image?.Clone
        PBoxOriginal2.Image = PBoxOriginal2.Image?.Clone
        PBoxOriginal3.Image = PBoxOriginal3.Image?.Clone
        PBoxOriginal4.Image = PBoxOriginal4.Image?.Clone
        ' Rotate180FlipX gives the same result as RotateNoneFlipY, an upside-down mirror, which
        ' matches code 3 of Rotate_Mirror, where rows are reversed.
        PBoxOriginal1.Image?.RotateFlip(RotateFlipType.Rotate180FlipX)
        PBoxOriginal2.Image?.RotateFlip(RotateFlipType.Rotate180FlipX)
        PBoxOriginal3.Image?.RotateFlip(RotateFlipType.Rotate180FlipX)
        PBoxOriginal4.Image?.RotateFlip(RotateFlipType.Rotate180FlipX)

        Rotate_Mirror(3)
        Bild_Symbol()
        Gitter()

        Init.ChangeSymbol = True
        Infobereich()
        Menuleiste_Refresh()
    End Sub

    Private Sub Button_MirHorizontal_Click(sender As Object, e As EventArgs) Handles Button_MirHorizontal.Click
        '   SymbolbildV1_1, SymbolbildV1_2, SymbolbildV1_3, SymbolbildV1_4 drehen
        ' libgdiplus spiegelt ein schon gezeichnetes Bild ohne Drehung nicht, eine Kopie davon schon.
        PBoxOriginal1.Image = PBoxOriginal1.Image?.Clone
        PBoxOriginal2.Image = PBoxOriginal2.Image?.Clone
        PBoxOriginal3.Image = PBoxOriginal3.Image?.Clone
        PBoxOriginal4.Image = PBoxOriginal4.Image?.Clone
        ' RotateNoneFlipX swaps left and right, matching code 4 of Rotate_Mirror, where the
        ' columns in each row are reversed.
        PBoxOriginal1.Image?.RotateFlip(RotateFlipType.RotateNoneFlipX)
        PBoxOriginal2.Image?.RotateFlip(RotateFlipType.RotateNoneFlipX)
        PBoxOriginal3.Image?.RotateFlip(RotateFlipType.RotateNoneFlipX)
        PBoxOriginal4.Image?.RotateFlip(RotateFlipType.RotateNoneFlipX)

        Rotate_Mirror(4)
        Bild_Symbol()
        Gitter()

        Init.ChangeSymbol = True
        Infobereich()
        Menuleiste_Refresh()
    End Sub

    ''' <summary>
    ''' AutoSizeImage tests Init.zentrieren before any corner flag, so while it is True the corner
    ''' buttons have no effect on drawing.
    ''' </summary>
    Private Sub RButtonZentriert_CheckedChanged(sender As Object, e As EventArgs) Handles RButtonZentriert.CheckedChanged
        Init.zentrieren = RButtonZentriert.Checked
        Bild_Symbol()
        Gitter()

        Init.ChangeSymbol = True
        Infobereich()
        Menuleiste_Refresh()
    End Sub

    ''' <summary>
    ''' A RadioButton raises CheckedChanged both when it is checked and when it is cleared, so each
    ''' corner flag in Init follows its own button. AutoSizeImage tests the flags in the order OL,
    ''' OR, UL, UR and uses the first one that is set.
    ''' </summary>
    Private Sub RButtonOL_CheckedChanged(sender As Object, e As EventArgs) Handles RButtonOL.CheckedChanged
        Init.AusrichtungOL = RButtonOL.Checked
        Bild_Symbol()
        Gitter()

        Init.ChangeSymbol = True
        Infobereich()
        Menuleiste_Refresh()
    End Sub

    Private Sub RButtonOR_CheckedChanged(sender As Object, e As EventArgs) Handles RButtonOR.CheckedChanged
        Init.AusrichtungOR = RButtonOR.Checked
        Bild_Symbol()
        Gitter()

        Init.ChangeSymbol = True
        Infobereich()
        Menuleiste_Refresh()
    End Sub

    Private Sub RButtonUL_CheckedChanged(sender As Object, e As EventArgs) Handles RButtonUL.CheckedChanged
        Init.AusrichtungUL = RButtonUL.Checked
        Bild_Symbol()
        Gitter()

        Init.ChangeSymbol = True
        Infobereich()
        Menuleiste_Refresh()
    End Sub

    Private Sub RButtonUR_CheckedChanged(sender As Object, e As EventArgs) Handles RButtonUR.CheckedChanged
        Init.AusrichtungUR = RButtonUR.Checked
        Bild_Symbol()
        Gitter()

        Init.ChangeSymbol = True
        Infobereich()
        Menuleiste_Refresh()
    End Sub

    ''' <summary>
    ''' NumericUpDown.Value is a Decimal and is converted to Integer here. RotateDimension also
    ''' raises this handler; Bild_Symbol then returns at once because StopRefresh is True.
    ''' </summary>
    Private Sub NumericUD_X_ValueChanged(sender As Object, e As EventArgs) Handles NumericUD_X.ValueChanged
        Init.SymbolH = NumericUD_X.Value
        Bild_Symbol()
        Gitter()

        Init.ChangeSymbol = True
        Infobereich()
        Menuleiste_Refresh()
    End Sub

    Private Sub NumericUD_Y_ValueChanged(sender As Object, e As EventArgs) Handles NumericUD_Y.ValueChanged
        Init.SymbolV = NumericUD_Y.Value
        Bild_Symbol()
        Gitter()

        Init.ChangeSymbol = True
        Infobereich()
        Menuleiste_Refresh()
    End Sub

    ''' <summary>
    ''' Returns a new bitmap of exactly maxWidth by maxHeight, cleared to Init.MyColor. The source
    ''' is scaled to fit inside it with its aspect ratio kept, then placed by Init.zentrieren or the
    ''' first corner flag that is set. The source is only read. A zero width or height makes the
    ''' Bitmap constructor throw ArgumentException.
    ''' </summary>
    Public Overloads Function AutoSizeImage(ByVal oBitmap As System.Drawing.Image, ByVal maxWidth As Integer, ByVal maxHeight As Integer) As System.Drawing.Image

        Dim FormAspectRatio As Single = maxWidth / maxHeight
        Dim iWidth As Integer = oBitmap.Width
        Dim iHeight As Integer = oBitmap.Height
        Dim ImageAspectRatio As Single = iWidth / iHeight
        ' Both ratios are width over height, and the Double results are rounded when stored in the
        ' Integer sizes. A 100 by 50 image in a 56 by 84 box has ratio 2 against 0.667, so it is
        ' scaled by width: height = 50 / (100 / 56) = 28, width = 56. A 50 by 100 image has ratio
        ' 0.5, so it is scaled by height: width = 50 / (100 / 84) = 42, height = 84.
        If ImageAspectRatio <= FormAspectRatio Then
            'The aspect ratio of the image is less than or equal
            'to the aspect ratio of the pic box. Therefore,
            '"the height of the image is the limiting factor"
            'and we scale based on the height.
            iWidth = iWidth / (iHeight / maxHeight)
            iHeight = maxHeight
        Else
            'The aspect ratio of this image is greater than
            'the aspect ratio of the image box, so scale
            '"based on the width"
            iHeight = iHeight / (iWidth / maxWidth)
            iWidth = maxWidth
        End If
        'Create a new bmp with the new height and width
        Dim bmpResized As New Bitmap(maxWidth, maxHeight)

        ' color des hintergrunds bestimmen
        Using canvas As Graphics = Graphics.FromImage(bmpResized)
            ' The whole canvas is filled first, so any margin beside the fitted picture shows the
            ' background colour.
            canvas.Clear(Init.MyColor)


            ' Centring splits each margin in half, and CInt rounds exact halves to even. For the
            ' 50 by 100 image in the 56 by 84 box, the picture starts at x = (56 - 42) / 2 = 7, y
            ' = 0.
            If (Init.zentrieren = True) Then
                '   zentrieren
                canvas.DrawImage(oBitmap, New Rectangle(CInt((maxWidth - iWidth) / 2), CInt((maxHeight - iHeight) / 2), iWidth, iHeight))
            Else
                '   positionieren
                If (Init.AusrichtungOL = True) Then
                    ' OL draws at the origin, OR shifts right by maxWidth - iWidth, UL shifts down
                    ' by maxHeight - iHeight, and UR shifts both ways. For the 100 by 50 image in
                    ' the 56 by 84 box, UL and UR draw at y = 84 - 28 = 56. With no flag set, the
                    ' picture goes to the origin, as with OL.
                    canvas.DrawImage(oBitmap, New Rectangle(0, 0, iWidth, iHeight))
                ElseIf (Init.AusrichtungOR = True) Then
                    canvas.DrawImage(oBitmap, New Rectangle(0 + maxWidth - iWidth, 0, iWidth, iHeight))
                ElseIf (Init.AusrichtungUL = True) Then
                    canvas.DrawImage(oBitmap, New Rectangle(0, 0 + maxHeight - iHeight, iWidth, iHeight))
                ElseIf (Init.AusrichtungUR = True) Then
                    canvas.DrawImage(oBitmap, New Rectangle(0 + maxWidth - iWidth, 0 + maxHeight - iHeight, iWidth, iHeight))
                Else
                    '   default
                    canvas.DrawImage(oBitmap, New Rectangle(0, 0, iWidth, iHeight))
                End If
            End If
        End Using

        ' The caller gets a new bitmap on every call, and Bild_Symbol assigns it straight to a
        ' preview box.
        Return bmpResized
    End Function
End Class
