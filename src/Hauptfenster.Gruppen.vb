' Edits two levels of the template data in the main window: groups in DGV_Group, and in
' DGV_Symbolgroup the symbol groups that belong to the selected group. Both grids are views over
' the arrays Gruppen and Symbolgruppen, ordered by SortGroup and SortSG, and column 0 of each row
' holds the ID that the handlers use directly as the array index. Deleting or cutting only sets an
' entry's Clear flag, so the entry stays in its array and is simply not listed. Each change writes
' to the array, rebuilds the dependent grids in the order groups, symbol groups, rotation,
' drawing, and sets ChangeTemplate. GruppenRefresh and SymbolgruppenRefresh mark a refill in
' progress, and FülleDGVSymbolgruppen leaves its grid empty while the group grid is being
' refilled.
Partial Public Class Hauptfenster
    Inherits System.Windows.Forms.Form

#Region "Symbolgruppe"
#Region "Symbolgruppen"
    ''' <summary>
    ''' Rebuilds the group grid in SortGroup order, skipping cleared groups, then reselects the row
    ''' whose ID equals oldGruppe; with the default 0 this loop selects nothing. GruppenRefresh
    ''' stays True for the whole rebuild, so the SelectionChanged events raised by clearing and
    ''' adding rows make FülleDGVSymbolgruppen return with an empty grid instead of reading a
    ''' half-built group list.
    ''' </summary>
    Private Sub FülleDGVGruppen(Optional oldGruppe As Integer = 0)
        GruppenRefresh = True
        DGV_Group.Rows.Clear()
        Dim n As Integer
        ' Index 0 of the arrays is unused, so an upper bound of 0 means there are no groups and
        ' the grid stays empty.
        If UBound(SortGroup) > 0 Then
            For i As Integer = 1 To UBound(Gruppen)
                ' SortGroup(i) is the ID at sort position i and also the index into Gruppen; row n
                ' - 1 is the row just added, since rows are only appended after the clear.
                If Not Gruppen(SortGroup(i)).Clear Then
                    n += 1
                    DGV_Group.Rows.Add(New Object() {Gruppen(SortGroup(i)).ID.ToString()})
                    DGV_Group.Rows(n - 1).Height = 23
                    ' The stored Icon number is used as a key into ImageListTreeGesamt, so the
                    ' image in column 1 depends on that value matching a key.
                    DGV_Group.Rows(n - 1).Cells(1).Value = ImageListTreeGesamt.Images(ImageListTreeGesamt.Images.IndexOfKey(Gruppen(SortGroup(i)).Icon))
                    DGV_Group.Rows(n - 1).Cells(2).Value = Gruppen(SortGroup(i)).Name
                    DGV_Group.Rows(n - 1).Cells(3).Value = Gruppen(SortGroup(i)).NoTabelGesamt.ToString()
                End If
            Next
            If DGV_Group.Rows.Count > 0 Then
                For i As Integer = 0 To DGV_Group.Rows.Count - 1
                    ' Column 0 holds the ID as text, and CInt turns it back for the comparison.
                    ' Setting CurrentCell to column 1 also moves the current row, which the other
                    ' handlers read.
                    If CInt(DGV_Group.Rows(i).Cells(0).Value) = oldGruppe Then
                        DGV_Group.Rows(i).Selected = True
                        DGV_Group.CurrentCell = DGV_Group(1, i)
                    End If
                Next
            End If
        End If
        ' Buttons are refreshed while GruppenRefresh is still True, once the final selection is
        ' known.
        RefreshButtonsGroup()
        GruppenRefresh = False
    End Sub
    ''' <summary>
    ''' Appends a group named Neu with icon -20 and a count of 0, giving it the next group ID and
    ''' the next XML ID. Gruppen grows first and SortGroup is then sized to the same upper bound, so
    ''' the new group comes last in display order. Because handlers index Gruppen by ID, this relies
    ''' on GroupMaxID matching the new upper bound.
    ''' </summary>
    Private Sub ButtonNeuGruppe_Click(sender As Object, e As EventArgs) Handles ButtonNeuGruppe.Click
        GroupMaxID = GroupMaxID + 1
        ReDim Preserve Gruppen(UBound(Gruppen) + 1)
        ReDim Preserve SortGroup(UBound(Gruppen))
        XMLMaxID = XMLMaxID + 1
        With Gruppen(UBound(Gruppen))
            SortGroup(UBound(Gruppen)) = GroupMaxID
            .ID = GroupMaxID
            .Name = "Neu"
            .Icon = -20
            .XMLID = XMLMaxID
            .Clear = False
            .NoTabelGesamt = 0
        End With
        ' All dependent grids are rebuilt; the group grid is refilled without an ID to reselect.
        FülleDGVGruppen()
        FülleDGVSymbolgruppen()
        FülleDGVRotation(0)
        FülleDGVSGzeichnen()
        ChangeTemplate = True
    End Sub

    ''' <summary>
    ''' Deletion only sets Clear, and only after Yes in the warning dialog, where No is the default
    ''' button. The group keeps its place in the arrays and drops out of FülleDGVGruppen; its symbol
    ''' groups are not changed by this handler.
    ''' </summary>
    Private Sub ButtonLöschenGruppe_Click(sender As Object, e As EventArgs) Handles ButtonLöschenGruppe.Click
        If DGV_Group.Rows.Count > 0 Then
            If DGV_Group.CurrentCell.RowIndex > -1 Then
                If MessageBox.Show(Me, Clear_3 & vbCrLf & Clear_4 & vbCrLf & Clear_5, TE_Programname, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
                Gruppen(DGV_Group.Item(0, DGV_Group.CurrentRow.Index).Value).Clear = True
                FülleDGVGruppen()
                FülleDGVSymbolgruppen()
                FülleDGVRotation(0)
                FülleDGVSGzeichnen()
                ChangeTemplate = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Takes the edited name from column 2 and stores it on the group whose ID is in column 0. An
    ''' unchanged value returns without setting ChangeTemplate. Double quotes are removed, and an
    ''' empty result becomes the placeholder Name eingeben; for example, typing two quote characters
    ''' ends up as Name eingeben. The cleaned text is written back to the cell so the grid and the
    ''' array agree.
    ''' </summary>
    Private Sub DGV_Group_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_Group.CellEndEdit
        If DGV_Group.CurrentCell.RowIndex > -1 Then
            Dim old As String = Gruppen(DGV_Group.Item(0, DGV_Group.CurrentRow.Index).Value).Name
            Dim neu As String = DGV_Group.Item(2, DGV_Group.CurrentRow.Index).Value
            ' VB string comparison treats Nothing like an empty string, so clearing the cell of an
            ' already empty name also returns here; the IsNothing check covers a Nothing that gets
            ' past this.
            If neu = old Then Exit Sub
            If IsNothing(neu) Then neu = ""
            If neu.Length > 0 Then neu = neu.Replace("""", "")
            If neu.Length = 0 Then neu = "Name eingeben"
            Gruppen(DGV_Group.Item(0, DGV_Group.CurrentRow.Index).Value).Name = neu
            DGV_Group.Item(2, DGV_Group.CurrentRow.Index).Value = neu
            ChangeTemplate = True
        End If
    End Sub
    ''' <summary>
    ''' Gruppensymbolnummer is the value shared with the Gruppensymbol dialog. It is preset with the
    ''' group's current icon and read back only when the dialog returns OK, so Cancel leaves the
    ''' group unchanged. The main window is disabled while the dialog is open and re-enabled in
    ''' either case.
    ''' </summary>
    Private Sub ButtonICO_Click(sender As Object, e As EventArgs) Handles ButtonICO.Click
        If DGV_Group.Rows.Count > 0 Then
            If DGV_Group.CurrentCell.RowIndex > -1 Then
                Gruppensymbolnummer = Gruppen(DGV_Group.Item(0, DGV_Group.CurrentRow.Index).Value).Icon
                Me.Enabled = False
                If Gruppensymbol.ShowDialog() = DialogResult.OK Then
                    Gruppen(DGV_Group.Item(0, DGV_Group.CurrentRow.Index).Value).Icon = Gruppensymbolnummer
                    ' The new icon is looked up in the same image list as in FülleDGVGruppen, so
                    ' only this cell needs updating, not the whole grid.
                    DGV_Group.Item(1, DGV_Group.CurrentRow.Index).Value = ImageListTreeGesamt.Images(ImageListTreeGesamt.Images.IndexOfKey(Gruppensymbolnummer))
                    ChangeTemplate = True
                End If
                Me.Enabled = True
            End If
        End If
    End Sub

    Private Sub DGV_Group_SelectionChanged(sender As Object, e As EventArgs) Handles DGV_Group.SelectionChanged
        ' Mono meldet SelectionChanged auch, während Tab oder ein Pfeil die Zelle wechselt und keine Zeile aktuell ist.
        If DGV_Group.CurrentRow Is Nothing Then Exit Sub
        ' Rebuilds everything that depends on the selected group from the top down: buttons, the
        ' symbol-group list for that group, then rotation and drawing, which read the symbol-group
        ' selection just made.
        RefreshButtonsGroup()
        FülleDGVSymbolgruppen()
        FülleDGVRotation(0)
        FülleDGVSGzeichnen()
    End Sub
    ''' <summary>
    ''' Turns all five group buttons off, then enables them from the current state. New needs
    ''' Anzahl_UT above 0, while delete and icon need a current row. Move up is off on the first row
    ''' and move down on the last; for example, with 3 rows and index 1 current, both move buttons
    ''' are enabled.
    ''' </summary>
    Private Sub RefreshButtonsGroup()
        ButtonNeuGruppe.Enabled = False
        ButtonLöschenGruppe.Enabled = False
        ButtonICO.Enabled = False
        ButtonMoveUpGruppe.Enabled = False
        ButtonMoveDownGruppe.Enabled = False
        If Anzahl_UT > 0 Then ButtonNeuGruppe.Enabled = True
        If DGV_Group.Rows.Count > 0 Then
            If DGV_Group.CurrentRow.Index > -1 Then
                Dim x As Integer = DGV_Group.CurrentRow.Index
                Dim max As Integer = DGV_Group.Rows.Count - 1
                If x < max Then ButtonMoveDownGruppe.Enabled = True
                If x > 0 Then ButtonMoveUpGruppe.Enabled = True
                ButtonLöschenGruppe.Enabled = True
                ButtonICO.Enabled = True
            End If
        End If
    End Sub
    Private Sub DGV_Group_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGV_Group.CellMouseClick
        ' pNFS records the screen position of the cursor at the click, before the column is
        ' checked.
        pNFS = System.Windows.Forms.Cursor.Position()
        ' A click in column 3, the count column, opens NoTabelCheck on a working copy of the
        ' group's NoTabel list in TempNoTab and TempNoTabGesamt, 1-based with index 0 unused. Only
        ' on OK is the copy written back, the array resized to the new count and the cell updated,
        ' so Cancel discards the edits.
        If e.ColumnIndex = 3 And e.RowIndex > -1 Then
            ' Reading ID from the entry addressed by column 0 and then indexing Gruppen with it
            ' again relies on each group's ID equalling its array index.
            Dim zahl0 As Integer = Gruppen(DGV_Group.Item(0, DGV_Group.CurrentRow.Index).Value).ID
            TempNoTabGesamt = Gruppen(zahl0).NoTabelGesamt
            ReDim TempNoTab(TempNoTabGesamt)
            If TempNoTabGesamt > 0 Then
                For n As Integer = 1 To TempNoTabGesamt
                    TempNoTab(n) = Gruppen(zahl0).NoTabel(n)
                Next
            End If
            Me.Enabled = False
            ' TempNoTabVar is reset before every opening of the dialog.
            TempNoTabVar = 0
            If NoTabelCheck.ShowDialog() = DialogResult.OK Then
                Gruppen(zahl0).NoTabelGesamt = TempNoTabGesamt
                ReDim Gruppen(zahl0).NoTabel(TempNoTabGesamt)
                If TempNoTabGesamt > 0 Then
                    For n As Integer = 1 To TempNoTabGesamt
                        Gruppen(zahl0).NoTabel(n) = TempNoTab(n)
                    Next
                End If
                ChangeTemplate = True
                DGV_Group.Item(3, DGV_Group.CurrentRow.Index).Value = TempNoTabGesamt
            End If
            Me.Enabled = True
        End If
    End Sub
#End Region
#Region "Symbolgruppe"
    ''' <summary>
    ''' Enables the symbol-group buttons from two selections. New and Paste need a current group
    ''' row, and Paste also needs a cut entry held in CutCopy. The remaining buttons need a current
    ''' symbol-group row.
    ''' </summary>
    Private Sub RefreshButtonsSymbolgroup()
        ButtonNeuSG.Enabled = False
        ButtonLöschenSG.Enabled = False
        ButtonAusschneidenSG.Enabled = False
        ButtonEinfügenSG.Enabled = False
        ButtonMoveUpSG.Enabled = False
        ButtonMoveDownSG.Enabled = False
        ButtonAbmessungSG.Enabled = False
        ButtonNoFlexSG.Enabled = False
        ButtonFlexXSG.Enabled = False
        ButtonFlexYSG.Enabled = False
        ButtonFlexXYSG.Enabled = False
        If DGV_Group.Rows.Count > 0 Then
            If DGV_Group.CurrentRow.Index > -1 Then
                ButtonNeuSG.Enabled = True
                If CutCopy > 0 Then ButtonEinfügenSG.Enabled = True
            End If
        End If
        If DGV_Symbolgroup.Rows.Count > 0 Then
            If DGV_Symbolgroup.CurrentRow.Index > -1 Then
                Dim x As Integer = DGV_Symbolgroup.CurrentRow.Index
                Dim max As Integer = DGV_Symbolgroup.Rows.Count - 1
                If x < max Then ButtonMoveDownSG.Enabled = True
                If x > 0 Then ButtonMoveUpSG.Enabled = True
                ButtonLöschenSG.Enabled = True
                ButtonAusschneidenSG.Enabled = True
                ButtonAbmessungSG.Enabled = True
                If UBound(Symbolgruppen) > 0 Then
                    ' Of the four flex buttons, the one matching the entry's Flexible value is
                    ' disabled and the other three are enabled; for example, Y disables only
                    ' ButtonFlexYSG. Any other Flexible value leaves all four disabled.
                    Select Case Symbolgruppen(DGV_Symbolgroup.Item(0, DGV_Symbolgroup.CurrentRow.Index).Value).Flexible
                        Case ""
                            ButtonNoFlexSG.Enabled = False
                            ButtonFlexXSG.Enabled = True
                            ButtonFlexYSG.Enabled = True
                            ButtonFlexXYSG.Enabled = True
                        Case "X"
                            ButtonNoFlexSG.Enabled = True
                            ButtonFlexXSG.Enabled = False
                            ButtonFlexYSG.Enabled = True
                            ButtonFlexXYSG.Enabled = True
                        Case "Y"
                            ButtonNoFlexSG.Enabled = True
                            ButtonFlexXSG.Enabled = True
                            ButtonFlexYSG.Enabled = False
                            ButtonFlexXYSG.Enabled = True
                        Case "XY"
                            ButtonNoFlexSG.Enabled = True
                            ButtonFlexXSG.Enabled = True
                            ButtonFlexYSG.Enabled = True
                            ButtonFlexXYSG.Enabled = False
                    End Select
                End If
            End If
        End If

    End Sub

    Private Sub DGV_Symbolgroup_SelectionChanged(sender As Object, e As EventArgs) Handles DGV_Symbolgroup.SelectionChanged
        ' Mono meldet SelectionChanged auch, während Tab oder ein Pfeil die Zelle wechselt und keine Zeile aktuell ist.
        If DGV_Symbolgroup.CurrentRow Is Nothing Then Exit Sub
        ' Refreshes the buttons and the rotation and drawing views for the newly selected symbol
        ' group; the symbol-group list itself is not rebuilt.
        RefreshButtonsSymbolgroup()
        FülleDGVRotation(0)
        FülleDGVSGzeichnen()
    End Sub
    ''' <summary>
    ''' Lists, in SortSG order, the uncleared symbol groups whose GroupID equals the ID of the
    ''' current group row, applying the filter below, then reselects the entry whose ID is oldSG.
    ''' The grid is cleared before the GruppenRefresh check, so during a group refill it shows no
    ''' entries from the previous group.
    ''' </summary>
    Private Sub FülleDGVSymbolgruppen(Optional oldSG As Integer = 0)
        DGV_Symbolgroup.Rows.Clear()
        If GruppenRefresh Then Exit Sub
        SymbolgruppenRefresh = True
        If DGV_Group.Rows.Count > 0 Then
            If UBound(SortSG) > 0 Then
                Dim x As Integer = DGV_Group.Item(0, DGV_Group.CurrentRow.Index).Value
                Dim n As Integer
                For i = 1 To UBound(SortSG)
                    If Not Symbolgruppen(SortSG(i)).Clear Then
                        If Symbolgruppen(SortSG(i)).GroupID = x Then
                            ' Outside Beta, only entries with no flex, no variants and an area of
                            ' at least KleinstesSGTemplate are listed. For example, a 2 x 3 entry
                            ' (area 6) shows when KleinstesSGTemplate is 6 or less.
                            If Beta Or (Symbolgruppen(SortSG(i)).Flexible = "" And UBound(Symbolgruppen(SortSG(i)).Variante) = 0 And Symbolgruppen(SortSG(i)).DimensionX * Symbolgruppen(SortSG(i)).DimensionY > KleinstesSGTemplate - 1) Then
                                n += 1
                                ' Columns are 0 for the ID as text, 1 for the name, 2 for the
                                ' info, 3 for the flex mode and 4 for the NoTabel count.
                                DGV_Symbolgroup.Rows.Add(New Object() {Symbolgruppen(SortSG(i)).SymbolGroupID.ToString()})
                                DGV_Symbolgroup.Rows(n - 1).Height = 23
                                DGV_Symbolgroup.Rows(n - 1).Cells(1).Value = Symbolgruppen(SortSG(i)).Name
                                DGV_Symbolgroup.Rows(n - 1).Cells(2).Value = Symbolgruppen(SortSG(i)).Info
                                DGV_Symbolgroup.Rows(n - 1).Cells(3).Value = Symbolgruppen(SortSG(i)).Flexible
                                DGV_Symbolgroup.Rows(n - 1).Cells(4).Value = Symbolgruppen(SortSG(i)).NoTabelGesamtSG.ToString()
                            End If
                        End If
                    End If
                Next
            End If
            If DGV_Symbolgroup.Rows.Count > 0 Then
                For i As Integer = 0 To DGV_Symbolgroup.Rows.Count - 1
                    If CInt(DGV_Symbolgroup.Rows(i).Cells(0).Value) = oldSG Then
                        DGV_Symbolgroup.Rows(i).Selected = True
                        DGV_Symbolgroup.CurrentCell = DGV_Symbolgroup(1, i)
                    End If
                Next
            End If
        End If
        RefreshButtonsSymbolgroup()
        SymbolgruppenRefresh = False
    End Sub
    ''' <summary>
    ''' Handles edits of column 1 (name) and column 2 (info) of the current symbol group. Both drop
    ''' double quotes; an empty name becomes Name eingeben, while an empty info stays empty. An
    ''' unchanged value returns early, and any other finished edit, in any column, sets
    ''' ChangeTemplate.
    ''' </summary>
    Private Sub DGV_Symbolgroup_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_Symbolgroup.CellEndEdit
        If DGV_Group.CurrentCell.RowIndex > -1 Then
            Dim old As String
            Dim neu As String
            If DGV_Symbolgroup.CurrentCell.ColumnIndex = 1 Then
                old = Symbolgruppen(DGV_Symbolgroup.Item(0, DGV_Symbolgroup.CurrentRow.Index).Value).Name
                neu = DGV_Symbolgroup.CurrentCell.Value
                If neu = old Then Exit Sub
                If IsNothing(neu) Then neu = ""
                If neu.Length > 0 Then neu = neu.Replace("""", "")
                If neu.Length = 0 Then neu = "Name eingeben"
                Symbolgruppen(DGV_Symbolgroup.Item(0, DGV_Symbolgroup.CurrentRow.Index).Value).Name = neu
                DGV_Symbolgroup.CurrentCell.Value = neu
            ElseIf DGV_Symbolgroup.CurrentCell.ColumnIndex = 2 Then
                old = Symbolgruppen(DGV_Symbolgroup.Item(0, DGV_Symbolgroup.CurrentRow.Index).Value).Info
                neu = DGV_Symbolgroup.CurrentCell.Value
                If neu = old Then Exit Sub
                If IsNothing(neu) Then neu = ""
                If neu.Length > 0 Then neu = neu.Replace("""", "")
                If neu.Length = 0 Then neu = ""
                Symbolgruppen(DGV_Symbolgroup.Item(0, DGV_Symbolgroup.CurrentRow.Index).Value).Info = neu
                DGV_Symbolgroup.CurrentCell.Value = neu
            End If
            ChangeTemplate = True
        End If
    End Sub
    ''' <summary>
    ''' Resizes the current symbol group. XAusdehnung and YAusdehnung are shared with the
    ''' NeuesTemplateDimension dialog: they are preset with the current size and read back on OK.
    ''' Elemente is a 1-based grid stored row by row, with cell (x, y) at index x + (y - 1) * width.
    ''' Main and every variant are copied into KopieSymbolgruppe, rebuilt empty at the new size, and
    ''' refilled with each old cell whose X and Y still fit.
    ''' </summary>
    Private Sub ButtonAbmessungSG_Click(sender As Object, e As EventArgs) Handles ButtonAbmessungSG.Click
        Dim sg As Integer = DGV_Symbolgroup.Item(0, DGV_Symbolgroup.CurrentCell.RowIndex).Value
        XAusdehnung = Symbolgruppen(sg).DimensionX
        YAusdehnung = Symbolgruppen(sg).DimensionY
        Dim oldx As Integer = XAusdehnung
        Dim oldy As Integer = YAusdehnung
        If NeuesTemplateDimension.ShowDialog() = DialogResult.OK Then
            With Symbolgruppen(sg)
                ' The copy includes the unused index 0, hence oldx * oldy + 1 elements.
                ReDim KopieSymbolgruppe.Main.Elemente(oldx * oldy)
                Array.Copy(.Main.Elemente, KopieSymbolgruppe.Main.Elemente, oldx * oldy + 1)
                ReDim KopieSymbolgruppe.Variante(UBound(.Variante))
                For i As Integer = 1 To UBound(.Variante)
                    ReDim KopieSymbolgruppe.Variante(i).Elemente(oldx * oldy)
                    Array.Copy(.Variante(i).Elemente, KopieSymbolgruppe.Variante(i).Elemente, oldx * oldy + 1)
                Next
                .DimensionX = XAusdehnung
                .DimensionY = YAusdehnung
                ' In the fresh grid each cell holds its own X and Y, SymNr -1 and no flex.
                ReDim .Main.Elemente(XAusdehnung * YAusdehnung)
                For y As Integer = 1 To YAusdehnung
                    For x As Integer = 1 To XAusdehnung
                        .Main.Elemente(x + (y - 1) * XAusdehnung).X = x
                        .Main.Elemente(x + (y - 1) * XAusdehnung).Y = y
                        .Main.Elemente(x + (y - 1) * XAusdehnung).SymNr = -1
                        .Main.Elemente(x + (y - 1) * XAusdehnung).FlexibleX = 0
                        .Main.Elemente(x + (y - 1) * XAusdehnung).FlexibleY = 0
                    Next
                Next
                For i As Integer = 1 To oldx * oldy
                    Dim x As Integer = KopieSymbolgruppe.Main.Elemente(i).X
                    Dim y As Integer = KopieSymbolgruppe.Main.Elemente(i).Y
                    Dim fx As Integer = KopieSymbolgruppe.Main.Elemente(i).FlexibleX
                    Dim fy As Integer = KopieSymbolgruppe.Main.Elemente(i).FlexibleY
                    Dim nr As Integer = KopieSymbolgruppe.Main.Elemente(i).SymNr
                    ' Cells outside the new size are dropped. For example, shrinking 3 x 2 to 2 x
                    ' 2 drops cells (3, 1) and (3, 2), and old cell (2, 2) moves from index 5 to
                    ' index 4.
                    If x < XAusdehnung + 1 And y < YAusdehnung + 1 Then
                        With .Main.Elemente(x + (y - 1) * XAusdehnung)
                            .X = x
                            .Y = y
                            .FlexibleX = fx
                            .FlexibleY = fy
                            .SymNr = nr
                        End With
                    End If
                Next
                If UBound(.Variante) > 0 Then
                    Dim XA, YA As Integer
                    For n As Integer = 1 To UBound(.Variante)
                        ReDim .Variante(n).Elemente(XAusdehnung * YAusdehnung)
                        ' Variants rotated by 90 or 270 are stored with width and height swapped,
                        ' so a new 4 x 2 size gives such a variant a 2 x 4 grid. The cell count is
                        ' the same either way, so the old copy is still read over oldx * oldy
                        ' cells.
                        If .Variante(n).Rotate = 90 Or .Variante(n).Rotate = 270 Then
                            XA = YAusdehnung
                            YA = XAusdehnung
                        Else
                            XA = XAusdehnung
                            YA = YAusdehnung
                        End If
                        ReDim .Variante(n).Elemente(XA * YA)
                        For y As Integer = 1 To YA
                            For x As Integer = 1 To XA
                                .Variante(n).Elemente(x + (y - 1) * XA).X = x
                                .Variante(n).Elemente(x + (y - 1) * XA).Y = y
                                .Variante(n).Elemente(x + (y - 1) * XA).SymNr = -1
                                .Variante(n).Elemente(x + (y - 1) * XA).FlexibleX = 0
                                .Variante(n).Elemente(x + (y - 1) * XA).FlexibleY = 0
                            Next
                        Next
                        For i As Integer = 1 To oldx * oldy
                            Dim x As Integer = KopieSymbolgruppe.Variante(n).Elemente(i).X
                            Dim y As Integer = KopieSymbolgruppe.Variante(n).Elemente(i).Y
                            Dim fx As Integer = KopieSymbolgruppe.Variante(n).Elemente(i).FlexibleX
                            Dim fy As Integer = KopieSymbolgruppe.Variante(n).Elemente(i).FlexibleY
                            Dim nr As Integer = KopieSymbolgruppe.Variante(n).Elemente(i).SymNr
                            If x < XA + 1 And y < YA + 1 Then
                                With .Variante(n).Elemente(x + (y - 1) * XA)
                                    .X = x
                                    .Y = y
                                    .FlexibleX = fx
                                    .FlexibleY = fy
                                    .SymNr = nr
                                End With
                            End If
                        Next
                    Next
                End If
            End With
            ' The symbol-group grid shows no dimensions, so only rotation and drawing are rebuilt.
            FülleDGVRotation(0)
            FülleDGVSGzeichnen()
            ChangeTemplate = True
        End If
    End Sub
    ''' <summary>
    ''' Sets the flex mode of the current symbol group, where the empty default means no flex. The
    ''' value is upper-cased and written to both the array and column 3. Buttons are then refreshed
    ''' so that the button for the active mode becomes disabled.
    ''' </summary>
    Private Sub NewFlex(Optional newflex As String = "")
        If DGV_Symbolgroup.CurrentCell.RowIndex > -1 Then
            newflex = UCase(newflex)
            Symbolgruppen(DGV_Symbolgroup.Item(0, DGV_Symbolgroup.CurrentRow.Index).Value).Flexible = newflex
            DGV_Symbolgroup.Item(3, DGV_Symbolgroup.CurrentRow.Index).Value = newflex
            RefreshButtonsSymbolgroup()
            FülleDGVSGzeichnen()
            ChangeTemplate = True
        End If
    End Sub
    Private Sub ButtonNoFlexSG_Click(sender As Object, e As EventArgs) Handles ButtonNoFlexSG.Click
        NewFlex()
    End Sub
    Private Sub ButtonFlexXSG_Click(sender As Object, e As EventArgs) Handles ButtonFlexXSG.Click
        NewFlex("X")
    End Sub
    Private Sub ButtonFlexYSG_Click(sender As Object, e As EventArgs) Handles ButtonFlexYSG.Click
        NewFlex("Y")
    End Sub
    Private Sub ButtonFlexXYSG_Click(sender As Object, e As EventArgs) Handles ButtonFlexXYSG.Click
        NewFlex("XY")
    End Sub
    ''' <summary>
    ''' Swaps the current symbol group with the one listed above it by exchanging the two IDs
    ''' wherever they stand in SortSG, so entries of other groups or hidden ones between them keep
    ''' their places. The work is done on the copy zw because the second test in the same pass would
    ''' undo an in-place change: with 9 and 7 at positions 1 and 2 and 7 moving up, position 1 would
    ''' become 7 and then 9 again.
    ''' </summary>
    Private Sub ButtonMoveUpSG_Click(sender As Object, e As EventArgs) Handles ButtonMoveUpSG.Click
        If DGV_Symbolgroup.Rows.Count > 1 Then
            If DGV_Symbolgroup.CurrentCell.RowIndex > 0 Then
                SymbolgruppenRefresh = True
                Dim zw(UBound(SortSG)) As Integer
                Dim zahl1, zahl2 As Integer
                Array.Copy(SortSG, zw, UBound(SortSG) + 1)
                zahl1 = DGV_Symbolgroup.Item(0, DGV_Symbolgroup.CurrentCell.RowIndex).Value
                zahl2 = DGV_Symbolgroup.Item(0, DGV_Symbolgroup.CurrentCell.RowIndex - 1).Value
                For i As Integer = 1 To UBound(SortSG)
                    If SortSG(i) = zahl2 Then zw(i) = zahl1
                    If SortSG(i) = zahl1 Then zw(i) = zahl2
                Next
                Array.Copy(zw, SortSG, UBound(SortSG) + 1)
                ' Passing zahl1 reselects the moved entry in its new row.
                FülleDGVSymbolgruppen(zahl1)
                SymbolgruppenRefresh = False
                FülleDGVRotation(0)
                FülleDGVSGzeichnen()
                ChangeTemplate = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the move up: exchanges the current ID with the one in the next row, again through
    ''' the copy zw, and reselects the moved entry.
    ''' </summary>
    Private Sub ButtonMoveDownSG_Click(sender As Object, e As EventArgs) Handles ButtonMoveDownSG.Click
        If DGV_Symbolgroup.Rows.Count > 1 Then
            If DGV_Symbolgroup.CurrentCell.RowIndex < DGV_Symbolgroup.Rows.Count - 1 Then
                SymbolgruppenRefresh = True
                Dim zw(UBound(SortSG)) As Integer
                Dim zahl1, zahl2 As Integer
                Array.Copy(SortSG, zw, UBound(SortSG) + 1)
                zahl1 = DGV_Symbolgroup.Item(0, DGV_Symbolgroup.CurrentCell.RowIndex).Value
                zahl2 = DGV_Symbolgroup.Item(0, DGV_Symbolgroup.CurrentCell.RowIndex + 1).Value
                For i As Integer = 1 To UBound(SortSG)
                    If SortSG(i) = zahl1 Then zw(i) = zahl2
                    If SortSG(i) = zahl2 Then zw(i) = zahl1
                Next
                Array.Copy(zw, SortSG, UBound(SortSG) + 1)
                FülleDGVSymbolgruppen(zahl1)
                SymbolgruppenRefresh = False
                FülleDGVRotation(0)
                FülleDGVSGzeichnen()
                ChangeTemplate = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Cutting stores the entry's ID in CutCopy and hides the entry by setting Clear, keeping it in
    ''' the array for a later paste. Only one entry can be held. If one is already held, a warning
    ''' must be confirmed, and the earlier entry then stays hidden while CutCopy no longer refers to
    ''' it.
    ''' </summary>
    Private Sub ButtonAusschneidenSG_Click(sender As Object, e As EventArgs) Handles ButtonAusschneidenSG.Click
        If DGV_Symbolgroup.Rows.Count > 0 Then
            If DGV_Symbolgroup.CurrentCell.RowIndex > -1 Then
                If CutCopy > 0 Then
                    If MessageBox.Show(Me, Cut1 & vbCrLf & Cut2, TE_Programname, MessageBoxButtons.YesNo, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
                End If
                CutCopy = DGV_Symbolgroup.Item(0, DGV_Symbolgroup.CurrentRow.Index).Value
                Symbolgruppen(CutCopy).Clear = True
                ChangeTemplate = True
                FülleDGVSymbolgruppen()
                RefreshButtonsSymbolgroup()
                FülleDGVRotation(0)
                FülleDGVSGzeichnen()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Pasting unhides the held entry and moves it into the current group by setting its GroupID.
    ''' CutCopy is reset to 0, which keeps Paste disabled until the next cut. The entry's position
    ''' in SortSG is unchanged, so it appears wherever that order places it among the group's
    ''' entries.
    ''' </summary>
    Private Sub ButtonEinfügenSG_Click(sender As Object, e As EventArgs) Handles ButtonEinfügenSG.Click
        If CutCopy > 0 Then
            If DGV_Group.Rows.Count > 0 Then
                If DGV_Group.CurrentCell.RowIndex > -1 Then
                    Dim x As Integer = DGV_Group.Item(0, DGV_Group.CurrentRow.Index).Value
                    Symbolgruppen(CutCopy).Clear = False
                    Symbolgruppen(CutCopy).GroupID = x
                    ButtonEinfügenSG.Enabled = False
                    CutCopy = 0
                    ChangeTemplate = True
                    FülleDGVSymbolgruppen()
                    FülleDGVRotation(0)
                    FülleDGVSGzeichnen()
                End If
            End If
        End If
    End Sub
#End Region
#End Region
End Class
