' Manages symbol groups in the main form. It creates groups, soft-deletes them, edits their
' NoTabelSG lists and maintains each group's Main layout plus its 1-based rotation variants in
' DGV_Rotation. A variant's RotateID equals its slot in Variante, and grid column 1 carries that
' ID, so handlers can index back into the array even though cleared entries are hidden. Editing
' handlers change Symbolgruppen, then call FülleDGVSymbolgruppen, FülleDGVRotation and
' FülleDGVSGzeichnen in that order, and set ChangeTemplate. The flags GruppenRefresh,
' SymbolgruppenRefresh and RotationRefresh make the refill methods return early while another grid
' is being rebuilt, so selection events raised mid-rebuild do not draw half-filled data.
Option Explicit On

Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Partial Public Class Hauptfenster
    Inherits Form

    Private Sub ButtonNeuSG_Click(sender As Object, e As EventArgs) Handles ButtonNeuSG.Click

        Dim GroupID As Integer = 0

        ' Both extents are set to 2 before the dialog opens, and whatever values they hold once it
        ' returns OK size the new group.
        XAusdehnung = 2
        YAusdehnung = 2

        If NeuesTemplateDimension.ShowDialog = DialogResult.OK Then

            ' A group is created only when a row of the group grid is current, and that row's
            ' column 0 value becomes the new entry's GroupID.
            If DGV_Group.CurrentCell.RowIndex > -1 Then
                GroupID = DGV_Group.Item(0, DGV_Group.CurrentCell.RowIndex).Value

                ' Both counters grow by one per new group, so the new SymbolGroupID and XMLID are
                ' one above the previous maximum.
                SgMaxID += 1
                XMLMaxID += 1

                ' Symbolgruppen grows by one slot, SortSG is resized to the same upper bound, and
                ' its new slot receives the new ID.
                ReDim Preserve Symbolgruppen(UBound(Symbolgruppen) + 1)
                ReDim Preserve SortSG(UBound(Symbolgruppen))
                With Symbolgruppen(UBound(Symbolgruppen))
                    SortSG(UBound(Symbolgruppen)) = SgMaxID
                    .GroupID = GroupID
                    .SymbolGroupID = SgMaxID
                    .Name = "Neu"
                    .DimensionX = XAusdehnung
                    .DimensionY = YAusdehnung
                    .XMLID = XMLMaxID
                    .Clear = False

                    ' The upper bound is X*Y with slot 0 unused; cells are 1-based and row-major
                    ' at (y-1)*X+x. For example, in a 3x2 group the cell x=2, y=2 sits at slot
                    ' 3+2=5.
                    ReDim .Main.Elemente(XAusdehnung * YAusdehnung)

                    For y As Integer = 1 To YAusdehnung
                        For x As Integer = 1 To XAusdehnung
                            .Main.Elemente(((y - 1) * XAusdehnung) + x).X = x
                            .Main.Elemente(((y - 1) * XAusdehnung) + x).Y = y
                            ' FülleDGVSGzeichnen draws -1 as the empty field.
                            .Main.Elemente(((y - 1) * XAusdehnung) + x).SymNr = -1
                        Next
                    Next

                    ' Only slot 0 is created; the variant loops start at 1, and NeueVariante
                    ' appends from there.
                    ReDim .Variante(0)
                End With
                ' The group grid is refilled first so that the rotation and drawing refills read
                ' the new current row.
                FülleDGVSymbolgruppen(0)
                FülleDGVRotation()
                FülleDGVSGzeichnen()
                ChangeTemplate = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' The group is marked Clear instead of removed, so indices held in grid column 0 keep pointing
    ''' at the same entries. The confirmation defaults to No.
    ''' </summary>
    Private Sub ButtonLöschenSG_Click(sender As Object, e As EventArgs) Handles ButtonLöschenSG.Click
        If DGV_Symbolgroup.CurrentCell.RowIndex > -1 Then
            If MessageBox.Show(Me, Clear_6, TE_Programname, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                Exit Sub
            End If
            ' Column 0 of the symbol-group grid holds the array index into Symbolgruppen.
            Symbolgruppen(DGV_Symbolgroup.Item(0, DGV_Symbolgroup.CurrentRow.Index).Value).Clear = True
            FülleDGVSymbolgruppen(0)
            FülleDGVRotation()
            FülleDGVSGzeichnen()
            ChangeTemplate = True
        End If
    End Sub
    Private Sub DGV_Symbolgroup_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGV_Symbolgroup.CellMouseClick
        ' The cursor position is stored on every click, before the column check.
        pNFS = Windows.Forms.Cursor.Position
        ' Only a data row in column 4, which shows the NoTabelSG count, opens the list editor.
        If e.ColumnIndex = 4 And e.RowIndex > -1 Then

            ' The SymbolGroupID read here then serves as the array index for reading and writing
            ' back, so it has to equal that entry's slot.
            Dim SGID As Integer = Symbolgruppen(DGV_Symbolgroup.Item(0, DGV_Symbolgroup.CurrentRow.Index).Value).SymbolGroupID

            ' Copies the 1-based list into the shared TempNoTab buffer that NoTabelCheck works on.
            ' With a count of 0 the buffer holds only the unused slot 0.
            TempNoTabGesamt = Symbolgruppen(SGID).NoTabelGesamtSG
            ReDim TempNoTab(TempNoTabGesamt)

            If TempNoTabGesamt > 0 Then
                For i As Integer = 1 To TempNoTabGesamt
                    TempNoTab(i) = Symbolgruppen(SGID).NoTabelSG(i)
                Next
            End If
            ' The form is disabled while the dialog runs and is re-enabled afterwards on both OK
            ' and cancel.
            Enabled = False
            ' TempNoTabVar is set to 1 before the dialog opens; the dialog itself decides what the
            ' value selects.
            TempNoTabVar = 1
            If NoTabelCheck.ShowDialog = DialogResult.OK Then
                ' On OK the buffer replaces the stored list wholesale, resized to the new count.
                ' Cancel leaves the stored list untouched.
                Symbolgruppen(SGID).NoTabelGesamtSG = TempNoTabGesamt
                ReDim Symbolgruppen(SGID).NoTabelSG(TempNoTabGesamt)
                If TempNoTabGesamt > 0 Then
                    For i As Integer = 1 To TempNoTabGesamt
                        Symbolgruppen(SGID).NoTabelSG(i) = TempNoTab(i)
                    Next
                End If
                ChangeTemplate = True
                ' Column 4 is updated in place instead of refilling the grid, so the current
                ' selection stays.
                DGV_Symbolgroup.Item(4, DGV_Symbolgroup.CurrentRow.Index).Value = TempNoTabGesamt
            End If
            Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' Row 0 is the read-only Main layout, so delete and both copy buttons need a variant row. Move
    ''' up needs index 2 or more, because a variant cannot pass Main. Move down needs a row that is
    ''' neither Main nor the last. With Main plus three variants, row 1 can only move down, row 3
    ''' only up, and row 2 both ways.
    ''' </summary>
    Private Sub RefreshButtonsRotation()
        ButtonNeuRotation.Enabled = False
        ButtonLöschenRotation.Enabled = False
        ButtonMoveUpRotation.Enabled = False
        ButtonMoveDownRotation.Enabled = False

        ButtonCopyRotation.Enabled = False
        ButtonCopyRotationMirror.Enabled = False
        ButtonClear.Enabled = False
        If DGV_Rotation.Rows.Count > 0 Then
            ButtonNeuRotation.Enabled = True
            ButtonClear.Enabled = True
            If DGV_Rotation.Rows.Count > 1 Then
                If DGV_Rotation.CurrentRow.Index > 0 Then
                    ButtonLöschenRotation.Enabled = True
                    ButtonCopyRotation.Enabled = True
                    ButtonCopyRotationMirror.Enabled = True
                End If
            End If
            If DGV_Rotation.Rows.Count > 2 Then
                If DGV_Rotation.CurrentRow.Index > 1 Then
                    ButtonMoveUpRotation.Enabled = True
                End If
                If DGV_Rotation.CurrentRow.Index > 0 And DGV_Rotation.CurrentRow.Index < DGV_Rotation.Rows.Count - 1 Then
                    ButtonMoveDownRotation.Enabled = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds DGV_Rotation for the current symbol group: row 0 is Main, followed by one row per
    ''' variant not marked Clear, each with its RotateID in column 1. oldRo names the ID of the row
    ''' to select again.
    ''' </summary>
    Private Sub FülleDGVRotation(Optional oldRo As Integer = 0)
        ' Returns at once while the group or symbol-group grid is being rebuilt.
        If GruppenRefresh Then
            Exit Sub
        End If
        If SymbolgruppenRefresh Then
            Exit Sub
        End If
        ' While RotationRefresh is set, FülleDGVSGzeichnen returns early on the SelectionChanged
        ' events raised by the rebuild. The flag is cleared at the end, so callers that set it
        ' themselves get it back as False.
        RotationRefresh = True
        DGV_Rotation.Rows.Clear()
        Dim RowIndex As Integer
        If DGV_Symbolgroup.Rows.Count > 0 Then
            ' Slot 0 of Symbolgruppen is unused, so a real entry exists only when the upper bound
            ' is above 0.
            If UBound(Symbolgruppen) > 0 Then
                With Symbolgruppen(DGV_Symbolgroup.Item(0, DGV_Symbolgroup.CurrentCell.RowIndex).Value)
                    DGV_Rotation.Rows.Add(.Main.Rotate.ToString + " - read only")
                    DGV_Rotation.Rows(0).Cells(1).Value = .Main.RotateID.ToString

                    ' Distinct selection colours mark the Main row as read only.
                    DGV_Rotation.Rows(0).Cells(0).Style.SelectionForeColor = Color.DarkRed
                    DGV_Rotation.Rows(0).Cells(0).Style.SelectionBackColor = Color.LightBlue

                    ButtonNeuRotation.Enabled = True
                    If UBound(.Variante) > 0 Then
                        For k As Integer = 1 To UBound(.Variante)
                            If Not .Variante(k).Clear Then
                                ' RowIndex counts only rows actually added, so hidden cleared
                                ' variants make grid rows differ from array slots. This is why the
                                ' other handlers look variants up by the column 1 ID, not by row
                                ' index.
                                RowIndex += 1
                                DGV_Rotation.Rows.Add(.Variante(k).Rotate.ToString)
                                DGV_Rotation.Rows(RowIndex).Cells(1).Value = .Variante(k).RotateID.ToString
                            End If
                        Next
                    End If
                    ' Every row whose ID equals oldRo becomes selected and current; if none
                    ' matches, no row is chosen here.
                    For i As Integer = 0 To DGV_Rotation.Rows.Count - 1
                        If CInt(DGV_Rotation.Item(1, i).Value) = oldRo Then
                            DGV_Rotation.Rows(i).Selected = True
                            DGV_Rotation.CurrentCell = DGV_Rotation.Item(0, i)
                        End If
                    Next
                End With
            End If
        End If
        RefreshButtonsRotation()
        RotationRefresh = False
    End Sub
    ''' <summary>
    ''' Moves the selected variant one place up by exchanging its Rotate and Elemente with the
    ''' variant above, while both keep their RotateID and slot. Afterwards the upper row's ID is
    ''' reselected, so the highlight follows the moved content.
    ''' </summary>
    Private Sub ButtonMoveUpRotation_Click(sender As Object, e As EventArgs) Handles ButtonMoveUpRotation.Click
        If DGV_Rotation.Rows.Count > 2 Then
            If DGV_Rotation.CurrentRow.Index > 1 Then
                RotationRefresh = True
                Dim RoID As Integer
                Dim RoIDB As Integer
                ' Column 1 IDs are read because cleared variants are hidden and grid rows do not
                ' map to slots.
                RoID = DGV_Rotation.Item(1, DGV_Rotation.CurrentRow.Index).Value
                RoIDB = DGV_Rotation.Item(1, DGV_Rotation.CurrentRow.Index - 1).Value

                Dim AnzahlFlex As Integer
                Dim SG_ID As Integer = DGV_Symbolgroup(0, DGV_Symbolgroup.CurrentCell.RowIndex).Value

                Dim CountVariante As Integer

                Dim AnzahlX As Integer

                Dim AnzahlXB As Integer
                Dim AnzahlYB As Integer

                ' The buffers are sized from Main.Elemente, which assumes every variant's element
                ' array has the same upper bound. A length of AnzahlFlex+1 copies slot 0 as well.
                AnzahlFlex = UBound(Symbolgruppen(SG_ID).Main.Elemente)

                ReDim KopieElementeUp.Elemente(AnzahlFlex)
                ReDim KopieElementeDown.Elemente(AnzahlFlex)

                ' One pass finds both slots by ID: AnzahlX is the selected variant's slot and
                ' CountVariante the slot above it.
                For i As Integer = 1 To UBound(Symbolgruppen(SG_ID).Variante)

                    If Symbolgruppen(SG_ID).Variante(i).RotateID = RoID Then 'Up

                        AnzahlX = i

                        AnzahlXB = Symbolgruppen(SG_ID).Variante(i).Rotate

                        Array.Copy(Symbolgruppen(SG_ID).Variante(AnzahlX).Elemente, KopieElementeUp.Elemente, AnzahlFlex + 1)

                    ElseIf Symbolgruppen(SG_ID).Variante(i).RotateID = RoIDB Then 'Down

                        CountVariante = i

                        AnzahlYB = Symbolgruppen(SG_ID).Variante(i).Rotate

                        Array.Copy(Symbolgruppen(SG_ID).Variante(CountVariante).Elemente, KopieElementeDown.Elemente, AnzahlFlex + 1)

                    End If
                Next


                ' Each slot receives the other's angle and elements. Both buffers were filled
                ' before either slot is overwritten, so the exchange loses nothing.
                Symbolgruppen(SG_ID).Variante(AnzahlX).Rotate = AnzahlYB
                Array.Copy(KopieElementeUp.Elemente, Symbolgruppen(SG_ID).Variante(CountVariante).Elemente, AnzahlFlex + 1)

                Symbolgruppen(SG_ID).Variante(CountVariante).Rotate = AnzahlXB
                Array.Copy(KopieElementeDown.Elemente, Symbolgruppen(SG_ID).Variante(AnzahlX).Elemente, AnzahlFlex + 1)

                ' FülleDGVRotation clears RotationRefresh itself, so the drawing call that follows
                ' runs and shows the reselected variant.
                FülleDGVRotation(RoIDB)

                RotationRefresh = False
                FülleDGVSGzeichnen()
                ChangeTemplate = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the move-up handler and exchanges angle and elements with the variant below. The row
    ''' must be neither Main nor the last row, and the lower row's ID is reselected.
    ''' </summary>
    Private Sub ButtonMoveDownRotation_Click(sender As Object, e As EventArgs) Handles ButtonMoveDownRotation.Click
        If DGV_Rotation.Rows.Count > 2 Then
            If DGV_Rotation.CurrentRow.Index > 0 And DGV_Rotation.CurrentRow.Index < DGV_Rotation.Rows.Count - 1 Then
                RotationRefresh = True
                Dim RoID As Integer
                Dim RoIDB As Integer
                RoID = DGV_Rotation.Item(1, DGV_Rotation.CurrentRow.Index).Value
                RoIDB = DGV_Rotation.Item(1, DGV_Rotation.CurrentRow.Index + 1).Value

                Dim SG_ID As Integer = DGV_Symbolgroup(0, DGV_Symbolgroup.CurrentCell.RowIndex).Value
                Dim AnzahlFlex As Integer

                Dim CountVarianteUp As Integer
                Dim CountVarianteDown As Integer

                Dim AnzahlXUp As Integer
                Dim AnzahlXDown As Integer

                AnzahlFlex = UBound(Symbolgruppen(SG_ID).Main.Elemente)

                ReDim KopieElementeUp.Elemente(AnzahlFlex)
                ReDim KopieElementeDown.Elemente(AnzahlFlex)

                For i As Integer = 1 To UBound(Symbolgruppen(SG_ID).Variante)

                    ' In this loop "Up" refers to the lower neighbour's slot (RoIDB) and "Down" to
                    ' the selected one.
                    If Symbolgruppen(SG_ID).Variante(i).RotateID = RoIDB Then 'Up
                        CountVarianteUp = i
                        AnzahlXUp = Symbolgruppen(SG_ID).Variante(CountVarianteUp).Rotate
                        Array.Copy(Symbolgruppen(SG_ID).Variante(CountVarianteUp).Elemente, KopieElementeUp.Elemente, AnzahlFlex + 1)

                    ElseIf Symbolgruppen(SG_ID).Variante(i).RotateID = RoID Then 'Down
                        CountVarianteDown = i
                        AnzahlXDown = Symbolgruppen(SG_ID).Variante(CountVarianteDown).Rotate
                        Array.Copy(Symbolgruppen(SG_ID).Variante(CountVarianteDown).Elemente, KopieElementeDown.Elemente, AnzahlFlex + 1)

                    End If
                Next

                ' The same buffered exchange as in moving up; both buffers are filled before
                ' either slot is written.
                Symbolgruppen(SG_ID).Variante(CountVarianteUp).Rotate = AnzahlXDown
                Array.Copy(KopieElementeUp.Elemente, Symbolgruppen(SG_ID).Variante(CountVarianteDown).Elemente, AnzahlFlex + 1)

                Symbolgruppen(SG_ID).Variante(CountVarianteDown).Rotate = AnzahlXUp
                Array.Copy(KopieElementeDown.Elemente, Symbolgruppen(SG_ID).Variante(CountVarianteUp).Elemente, AnzahlFlex + 1)

                FülleDGVRotation(RoIDB)

                RotationRefresh = False
                FülleDGVSGzeichnen()
                ChangeTemplate = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' While RotationRefresh is set the redraw is skipped, but the buttons still update.
    ''' </summary>
    Private Sub DGV_Rotation_SelectionChanged(sender As Object, e As EventArgs) Handles DGV_Rotation.SelectionChanged
        RefreshButtonsRotation()
        FülleDGVSGzeichnen()
    End Sub
    ''' <summary>
    ''' Soft-deletes the selected variant. The button is enabled only on variant rows, so Main
    ''' cannot be reached here.
    ''' </summary>
    Private Sub ButtonLöschenRotation_Click(sender As Object, e As EventArgs) Handles ButtonLöschenRotation.Click
        If MessageBox.Show(Me, Clear_7, TE_Programname, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.No Then
            Exit Sub
        End If
        ' The column 1 RotateID doubles as the Variante slot, which NeueVariante ensures by
        ' setting RotateID to the slot.
        Dim RotateID As Integer = DGV_Rotation.Item(1, DGV_Rotation.CurrentCell.RowIndex).Value

        With Symbolgruppen(DGV_Symbolgroup.Item(0, DGV_Symbolgroup.CurrentCell.RowIndex).Value)
            .Variante(RotateID).Clear = True
            FülleDGVRotation()
            FülleDGVSGzeichnen()
            ChangeTemplate = True
        End With
    End Sub


    ''' <summary>
    ''' Rebuilds variant nrCopy from the Main layout. Each Main cell keeps its array slot but gets
    ''' new X/Y from the variant's angle; flex flags swap at 90 and 270, and the symbol number
    ''' passes through GetSkipRotateSymbolnummer. The variant's Elemente must already hold
    ''' DimensionX*DimensionY cells. The drawing places cells by their X/Y, so slot order need not
    ''' follow the rotated layout.
    ''' </summary>
    Private Sub Variante_laden_drehen(SG_ID As Integer, nrCopy As Integer, Optional Mirror As Boolean = False)
        Dim CpX As Integer
        Dim CpY As Integer
        Dim CpFlexX As Integer
        Dim CpFlexY As Integer
        Dim CpSymNr As Integer
        Dim X As Integer
        Dim Y As Integer
        Dim FlexX As Integer
        Dim FlexY As Integer
        Dim SymNr As Integer

        Dim XDimension As Integer = Symbolgruppen(SG_ID).DimensionX
        Dim YDimension As Integer = Symbolgruppen(SG_ID).DimensionY

        Dim Grad As Integer = Symbolgruppen(SG_ID).Variante(nrCopy).Rotate

        Dim AnzahlFlex As Integer = XDimension * YDimension

        For Count As Integer = 1 To AnzahlFlex

            X = Symbolgruppen(SG_ID).Main.Elemente(Count).X
            Y = Symbolgruppen(SG_ID).Main.Elemente(Count).Y
            FlexX = Symbolgruppen(SG_ID).Main.Elemente(Count).FlexibleX
            FlexY = Symbolgruppen(SG_ID).Main.Elemente(Count).FlexibleY
            SymNr = Symbolgruppen(SG_ID).Main.Elemente(Count).SymNr

            Select Case Grad
                ' At 0° the cell is copied unchanged. With Mirror, rows flip top to bottom: Y=1 in
                ' a 2-tall group becomes 2.
                Case 0
                    CpX = X
                    CpY = Y
                    CpFlexX = FlexX
                    CpFlexY = FlexY
                    CpSymNr = SymNr
                    If Mirror Then
                        CpY = YDimension - CpY + 1
                    End If
                    CpSymNr = GetSkipRotateSymbolnummer(CpSymNr, Grad, Mirror)
                ' At 90° the grid becomes YDimension wide and XDimension tall. Without mirror, in
                ' a 3x2 group the cell X=1,Y=1 goes to CpX=2-1+1=2, CpY=1, and X=3,Y=2 goes to
                ' CpX=1, CpY=3. Mirror uses CpX=Y instead.
                Case 90
                    If Mirror Then
                        CpX = Y
                    Else
                        CpX = YDimension - Y + 1
                    End If
                    CpY = X
                    ' Width and height swap, so the flex flags swap too.
                    CpFlexX = FlexY
                    CpFlexY = FlexX
                    CpSymNr = SymNr
                    CpSymNr = GetSkipRotateSymbolnummer(CpSymNr, Grad, Mirror)
                ' At 180° X is reversed, so X=1 of 3 becomes 3. Without mirror Y is reversed as
                ' well; with mirror Y is kept, which leaves only a left-right flip.
                Case 180
                    CpX = XDimension - X + 1
                    If Mirror Then
                        CpY = Y
                    Else
                        CpY = YDimension - Y + 1
                    End If
                    CpFlexX = FlexX
                    CpFlexY = FlexY
                    CpSymNr = SymNr
                    CpSymNr = GetSkipRotateSymbolnummer(CpSymNr, Grad, Mirror)
                ' At 270° CpY is XDimension-X+1, so in a 3x2 group X=1,Y=1 goes to CpX=1, CpY=3.
                ' Mirror reverses CpX instead.
                Case 270
                    If Mirror Then
                        CpX = YDimension - Y + 1
                    Else
                        CpX = Y
                    End If
                    CpY = XDimension - X + 1
                    CpFlexX = FlexY
                    CpFlexY = FlexX
                    CpSymNr = SymNr
                    CpSymNr = GetSkipRotateSymbolnummer(CpSymNr, Grad, Mirror)
            End Select
            ' The result is written back to the same slot Count in the variant.
            Symbolgruppen(SG_ID).Variante(nrCopy).Elemente(Count).X = CpX
            Symbolgruppen(SG_ID).Variante(nrCopy).Elemente(Count).Y = CpY
            Symbolgruppen(SG_ID).Variante(nrCopy).Elemente(Count).FlexibleX = CpFlexX
            Symbolgruppen(SG_ID).Variante(nrCopy).Elemente(Count).FlexibleY = CpFlexY
            Symbolgruppen(SG_ID).Variante(nrCopy).Elemente(Count).SymNr = CpSymNr
        Next

    End Sub
    ''' <summary>
    ''' Rebuilds the selected variant from Main with the variant's own angle and no mirror. On the
    ''' Main row nothing is rebuilt, yet the grid still redraws and ChangeTemplate is set.
    ''' </summary>
    Private Sub ButtonCopyRotation_Click(sender As Object, e As EventArgs) Handles ButtonCopyRotation.Click
        If DGV_Rotation.CurrentRow.Index > 0 Then
            RotationRefresh = True
            Dim sgid As Integer = DGV_Symbolgroup(0, DGV_Symbolgroup.CurrentCell.RowIndex).Value
            Dim cp As Integer = DGV_Rotation(1, DGV_Rotation.CurrentRow.Index).Value
            Variante_laden_drehen(sgid, cp, False)
        End If
        RotationRefresh = False
        FülleDGVSGzeichnen()
        ChangeTemplate = True
    End Sub
    ''' <summary>
    ''' The same as plain copying, but with Mirror passed as True.
    ''' </summary>
    Private Sub ButtonCopyRotationMirror_Click(sender As Object, e As EventArgs) Handles ButtonCopyRotationMirror.Click
        If DGV_Rotation.CurrentRow.Index > 0 Then
            RotationRefresh = True
            Dim sgid As Integer = DGV_Symbolgroup(0, DGV_Symbolgroup.CurrentCell.RowIndex).Value
            Dim cp As Integer = DGV_Rotation(1, DGV_Rotation.CurrentRow.Index).Value
            Variante_laden_drehen(sgid, cp, True)
        End If
        RotationRefresh = False
        FülleDGVSGzeichnen()
        ChangeTemplate = True
    End Sub
    ''' <summary>
    ''' Empties every cell of the selected layout: symbol -1 and both flex flags 0. X/Y stay as they
    ''' are, so the layout still draws. Row 0 clears Main, and any other row clears the variant
    ''' whose ID is in column 1.
    ''' </summary>
    Private Sub ButtonClear_Click(sender As Object, e As EventArgs) Handles ButtonClear.Click
        Dim AnzahlFlex As Integer
        Dim VarianteID As Integer
        RotationRefresh = True
        Dim sgid As Integer = DGV_Symbolgroup(0, DGV_Symbolgroup.CurrentCell.RowIndex).Value
        If DGV_Rotation.CurrentRow.Index > 0 Then
            VarianteID = DGV_Rotation(1, DGV_Rotation.CurrentRow.Index).Value
            AnzahlFlex = Symbolgruppen(sgid).DimensionX * Symbolgruppen(sgid).DimensionY
            For i As Integer = 1 To AnzahlFlex
                With Symbolgruppen(sgid).Variante(VarianteID).Elemente(i)
                    .SymNr = -1
                    .FlexibleX = 0
                    .FlexibleY = 0
                End With
            Next
        ElseIf DGV_Rotation.CurrentRow.Index = 0 Then
            AnzahlFlex = Symbolgruppen(sgid).DimensionX * Symbolgruppen(sgid).DimensionY
            For i As Integer = 1 To AnzahlFlex
                With Symbolgruppen(sgid).Main.Elemente(i)
                    .SymNr = -1
                    .FlexibleX = 0
                    .FlexibleY = 0
                End With
            Next
        End If
        RotationRefresh = False
        FülleDGVSGzeichnen()
        ChangeTemplate = True
    End Sub
    Private Sub ButtonNeuRotation_Click(sender As Object, e As EventArgs) Handles ButtonNeuRotation.Click
        ' Opens the angle menu at 20,20 relative to the button; each of the four items below
        ' creates a variant with its angle.
        ContextMenuRotation.Show(ButtonNeuRotation, New Point(20, 20))
    End Sub
    Private Sub ToolStripMenuItem32_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem32.Click
        NeueVariante(0)
    End Sub
    Private Sub ToolStripMenuItem34_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem34.Click
        NeueVariante(90)
    End Sub
    Private Sub ToolStripMenuItem35_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem35.Click
        NeueVariante(180)
    End Sub
    Private Sub ToolStripMenuItem36_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem36.Click
        NeueVariante(270)
    End Sub
    ''' <summary>
    ''' Appends a variant with angle Grad in a new slot at UBound+1 and sets its RotateID to that
    ''' slot, which grid column 1 and the delete and copy handlers rely on.
    ''' </summary>
    Private Sub NeueVariante(Grad As Integer)
        Dim SymGrID As Integer = DGV_Symbolgroup.Item(0, DGV_Symbolgroup.CurrentCell.RowIndex).Value

        With Symbolgruppen(SymGrID)

            Dim VarianteID As Integer = UBound(.Variante) + 1
            Dim AnzahlX As Integer
            Dim AnzahlY As Integer

            ReDim Preserve .Variante(VarianteID)
            .Variante(VarianteID).RotateID = VarianteID
            .Variante(VarianteID).Rotate = Grad
            .Variante(VarianteID).Clear = False

            ' The cell count is the same for every angle, but at 90 and 270 width and height swap.
            ' A 3x2 group at 90 becomes 2 wide and 3 tall, and its last cell x=2, y=3 lands at
            ' (3-1)*2+2=6=3*2.
            ReDim .Variante(VarianteID).Elemente(.DimensionX * .DimensionY)
            If Grad = 0 Or Grad = 180 Then
                AnzahlX = .DimensionX
                AnzahlY = .DimensionY
            Else
                AnzahlX = .DimensionY
                AnzahlY = .DimensionX
            End If
            For y As Integer = 1 To AnzahlY
                For x As Integer = 1 To AnzahlX
                    .Variante(VarianteID).Elemente(((y - 1) * AnzahlX) + x).X = x
                    .Variante(VarianteID).Elemente(((y - 1) * AnzahlX) + x).Y = y
                    ' Every cell starts empty (-1).
                    .Variante(VarianteID).Elemente(((y - 1) * AnzahlX) + x).SymNr = -1
                Next
            Next
            FülleDGVRotation()
            FülleDGVSGzeichnen()
            ChangeTemplate = True
        End With
    End Sub


    ''' <summary>
    ''' Draws the selected layout into DGV_SGzeichnen (symbols) and DGV_FlexZeichnen (flex flags),
    ''' with one 17-pixel image column per cell, and decides which DGV_Flex rows are visible. It is
    ''' skipped while any of the three upstream grids is rebuilding; FlexRefresh is held True during
    ''' the rebuild and cleared on both exits.
    ''' </summary>
    Private Sub FülleDGVSGzeichnen()
        If GruppenRefresh Then
            Exit Sub
        End If
        If SymbolgruppenRefresh Then
            Exit Sub
        End If
        If RotationRefresh Then
            Exit Sub
        End If
        FlexRefresh = True
        DGV_SGzeichnen.Rows.Clear()
        DGV_SGzeichnen.Columns.Clear()

        DGV_FlexZeichnen.Rows.Clear()
        DGV_FlexZeichnen.Columns.Clear()

        ' Panel_Verschub is enabled only when there is a rotation row to show.
        Panel_Verschub.Enabled = False
        If DGV_Rotation.Rows.Count < 1 Then
            FlexRefresh = False
            Exit Sub
        End If
        Panel_Verschub.Enabled = True

        Dim sgid As Integer = DGV_Symbolgroup(0, DGV_Symbolgroup.CurrentCell.RowIndex).Value

        With Symbolgruppen(sgid)

            Dim AnzahlX As Integer
            Dim AnzahlY As Integer

            Dim flexX As Integer = 0
            Dim flexY As Integer = 0

            ' ID 0 reads the Main layout; any other ID reads the Variante slot with that ID.
            Dim varID As Integer = DGV_Rotation(1, DGV_Rotation.CurrentCell.RowIndex).Value

            Dim sortflex As String = .Flexible

            Dim Grad As Integer
            If varID = 0 Then
                Grad = .Main.Rotate
            Else
                Grad = .Variante(varID).Rotate
            End If

            ' Width and height swap at 90 and 270, matching the layout NeueVariante and
            ' Variante_laden_drehen build.
            If Grad = 0 Or Grad = 180 Then
                AnzahlX = .DimensionX
                AnzahlY = .DimensionY
            Else
                AnzahlX = .DimensionY
                AnzahlY = .DimensionX
            End If
            ' DGV_Flex needs at least four rows. All four are hidden first, then shown according
            ' to the group's Flexible setting.
            DGV_Flex.Rows(0).Visible = False
            DGV_Flex.Rows(1).Visible = False
            DGV_Flex.Rows(2).Visible = False
            DGV_Flex.Rows(3).Visible = False
            ' Flexible is relative to the Main orientation, so an "X" group at 90 stretches
            ' vertically on screen: it shows rows 0 and 2 and sets flexY. flexX and flexY hold the
            ' directions allowed in the displayed orientation; any other Flexible value leaves
            ' both at 0.
            If (sortflex = "X" And (Grad = 0 Or Grad = 180)) Or (sortflex = "Y" And (Grad = 90 Or Grad = 270)) Then
                DGV_Flex.Rows(0).Visible = True
                DGV_Flex.Rows(1).Visible = True
                flexX = 1
            ElseIf (sortflex = "Y" And (Grad = 0 Or Grad = 180)) Or (sortflex = "X" And (Grad = 90 Or Grad = 270)) Then
                DGV_Flex.Rows(0).Visible = True
                DGV_Flex.Rows(2).Visible = True
                flexY = 1
            ElseIf sortflex = "XY" Then
                DGV_Flex.Rows(0).Visible = True
                DGV_Flex.Rows(1).Visible = True
                DGV_Flex.Rows(2).Visible = True
                DGV_Flex.Rows(3).Visible = True
                flexX = 1
                flexY = 1
            End If
            For Spalte As Integer = 1 To AnzahlX
                Dim iColSg As New DataGridViewImageColumn
                Dim iColFlex As New DataGridViewImageColumn
                iColSg.Width = 17
                iColFlex.Width = 17
                DGV_SGzeichnen.Columns.Add(iColSg)
                DGV_FlexZeichnen.Columns.Add(iColFlex)
            Next
            For Zeile As Integer = 1 To AnzahlY
                DGV_SGzeichnen.Rows.Add()
                DGV_FlexZeichnen.Rows.Add()
            Next

            'Zeichenroutine
            Dim SymNummer As Integer
            Dim X As Integer
            Dim Y As Integer
            Dim XF As Integer
            Dim YF As Integer
            Dim AnzahlFlex As Integer = AnzahlY * AnzahlX

            ' Each cell is placed by its own X/Y rather than its slot, so variants rebuilt by
            ' Variante_laden_drehen draw correctly.
            For Count As Integer = 1 To AnzahlFlex
                SymNummer = 0 : X = 0 : Y = 0 : XF = 0 : YF = 0
                If varID = 0 Then 'MainGroup
                    SymNummer = .Main.Elemente(Count).SymNr
                    X = .Main.Elemente(Count).X
                    Y = .Main.Elemente(Count).Y
                    XF = .Main.Elemente(Count).FlexibleX
                    YF = .Main.Elemente(Count).FlexibleY
                Else
                    SymNummer = .Variante(varID).Elemente(Count).SymNr
                    X = .Variante(varID).Elemente(Count).X
                    Y = .Variante(varID).Elemente(Count).Y
                    XF = .Variante(varID).Elemente(Count).FlexibleX
                    YF = .Variante(varID).Elemente(Count).FlexibleY
                End If
                ' Numbers inside the image list draw that image, while 4010, -1, -2 and -300 use
                ' panel backgrounds. Any other number leaves the cell without an image, but the
                ' cell is still tagged.
                If SymNummer > -1 And SymNummer < ImageListTemplate.Images.Count Then
                    DGV_SGzeichnen(X - 1, Y - 1).Value = ImageListTemplate.Images(SymNummer)
                    If SymNummer = 300 Then
                        DGV_SGzeichnen(X - 1, Y - 1).ToolTipText = "Fahrzeuganzeiger Bahn"
                    Else
                        DGV_SGzeichnen(X - 1, Y - 1).ToolTipText = "Symbolnummer " & SymNummer.ToString
                    End If
                ElseIf SymNummer = 4010 Then
                    DGV_SGzeichnen(X - 1, Y - 1).Value = Panel_Zähler.BackgroundImage
                    DGV_SGzeichnen(X - 1, Y - 1).ToolTipText = "Zähler"
                ElseIf SymNummer = -1 Then
                    DGV_SGzeichnen(X - 1, Y - 1).Value = Panel_Leer.BackgroundImage
                    DGV_SGzeichnen(X - 1, Y - 1).ToolTipText = "Leerfeld"
                ElseIf SymNummer = -2 Then
                    DGV_SGzeichnen(X - 1, Y - 1).Value = Panel_Transparent.BackgroundImage
                    DGV_SGzeichnen(X - 1, Y - 1).ToolTipText = "transparent"
                ElseIf SymNummer = -300 Then
                    DGV_SGzeichnen(X - 1, Y - 1).Value = Panel_ZNFklein_Car.BackgroundImage
                    DGV_SGzeichnen(X - 1, Y - 1).ToolTipText = "Fahrzeuganzeiger Car"
                End If
                ' The Tag keeps the element slot, so a clicked cell leads back to its element.
                DGV_SGzeichnen(X - 1, Y - 1).Tag = Count

                ' The flex image index is XF+2*YF, which gives 0 to 3 for flags of 0 or 1.
                DGV_FlexZeichnen(X - 1, Y - 1).Value = ImageListFlex.Images(XF + (YF * 2))

                ' A cell flexible in a direction the displayed orientation does not allow uses the
                ' image three further on and forces DGV_Flex row 0 visible. For example, group "X"
                ' at 0 (flexX=1, flexY=0) with XF=0, YF=1 gives image 2+3=5.
                If flexX < XF Or flexY < YF Or flexX + flexY < XF + YF Then
                    DGV_FlexZeichnen(X - 1, Y - 1).Value = ImageListFlex.Images(XF + (YF * 2) + 3)
                    DGV_Flex.Rows(0).Visible = True
                End If
                ' This runs for each cell, so after every redraw the flex preview shows image 0,
                ' DGV_Flex row 0 is selected and TempFlex is 0.
                PanelFlexAnzeige.BackgroundImage = ImageListFlex.Images(0)
                DGV_Flex.Rows(0).Selected = True
                TempFlex = 0
                DGV_FlexZeichnen(X - 1, Y - 1).Tag = Count

            Next

        End With
        FlexRefresh = False
    End Sub


    ''' <summary>
    ''' The row's Tag supplies the symbol number stored in TempSyNr, and the template grid's
    ''' selection is cleared. The preview uses the same images as the drawing routine; any other
    ''' number leaves the preview unchanged.
    ''' </summary>
    Private Sub DGV_Sondersymbole_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGV_Sondersymbole.CellMouseClick
        DGV_Template.ClearSelection()
        TempSyNr = DGV_Sondersymbole.CurrentRow.Tag
        Select Case TempSyNr
            Case -1
                PanelSyAnzeige.BackgroundImage = Panel_Leer.BackgroundImage
            Case -2
                PanelSyAnzeige.BackgroundImage = Panel_Transparent.BackgroundImage
            Case -300
                PanelSyAnzeige.BackgroundImage = Panel_ZNFklein_Car.BackgroundImage
            Case 300
                PanelSyAnzeige.BackgroundImage = ImageListTemplate.Images(TempSyNr)
            Case 4010
                PanelSyAnzeige.BackgroundImage = Panel_Zähler.BackgroundImage
        End Select
    End Sub


End Class
