Partial Public Class Hauptfenster
    Inherits System.Windows.Forms.Form

    '----- Symbolgruppen -----

    Private Sub DGV_Template_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGV_Template.CellMouseClick
        'Anderes Template gewählt -> Anzeige neues Template
        'oder direkte Symbolanzeige im Template wird genutzt
        DGV_Sondersymbole.ClearSelection()
        ' This is read only after ClearSelection above, which can raise
        ' DGV_Sondersymbole_SelectionChanged and set TempSyNr from a special-symbol row. This
        ' click handler also covers clicking the row that is already selected, where
        ' SelectionChanged does not fire.
        TempSyNr = DGV_Template.CurrentCell.RowIndex
        PanelSyAnzeige.BackgroundImage = ImageListTemplate.Images(TempSyNr)
    End Sub

    Private Sub DGV_Sondersymbole_SelectionChanged(sender As Object, e As EventArgs) Handles DGV_Sondersymbole.SelectionChanged
        ' While the tables are refilled, selection events are ignored, so TempSyNr keeps the
        ' current symbol.
        If SymboltabellenRefresh = True Then Exit Sub
        TempSyNr = DGV_Sondersymbole.CurrentRow.Tag
        Select Case TempSyNr
            Case -2
                'Leerer Eintrag im Template "-" angeklickt
                PanelSyAnzeige.BackgroundImage = Panel_Transparent.BackgroundImage
                Exit Sub
            Case -300
                'Sonderzeichen ZNF klein Car angeklickt
                PanelSyAnzeige.BackgroundImage = Panel_ZNFklein_Car.BackgroundImage
                Exit Sub
            Case -1
                'Leerer Eintrag für Symbolshuffle "-"
                PanelSyAnzeige.BackgroundImage = Panel_Leer.BackgroundImage
                Exit Sub
            Case 4010
                PanelSyAnzeige.BackgroundImage = Panel_Zähler.BackgroundImage
                Exit Sub
            ' Tag 300 is used as a row and image index, so ImageListTemplate and DGV_Template need
            ' at least 301 entries. Tag values not listed here change TempSyNr without changing
            ' the preview.
            Case 300
                'Fahrzeuganzeiger im Vorlagen-Array
                PanelSyAnzeige.BackgroundImage = ImageListTemplate.Images(TempSyNr)
        End Select
    End Sub

    Private Sub DGV_Template_SelectionChanged(sender As Object, e As EventArgs) Handles DGV_Template.SelectionChanged
        If SymboltabellenRefresh = True Then Exit Sub
        TempSyNr = DGV_Template.CurrentCell.RowIndex
        PanelSyAnzeige.BackgroundImage = ImageListTemplate.Images(TempSyNr)
    End Sub

    Private Sub DGV_Flex_SelectionChanged(sender As Object, e As EventArgs) Handles DGV_Flex.SelectionChanged
        ' This is the same guard for the flex list. TempFlex is both the ImageListFlex index and
        ' the value passed to IsFlexX_Bit and IsFlexY_Bit.
        If FlexRefresh = True Then Exit Sub
        TempFlex = DGV_Flex.CurrentCell.RowIndex
        PanelFlexAnzeige.BackgroundImage = ImageListFlex.Images(TempFlex)
    End Sub

    ''' <summary>
    ''' This writes the chosen symbol into the element behind the clicked cell and shows its image.
    ''' Going by the tooltips, the SymNr codes are -1 empty field, -2 transparent, -300 car
    ''' indicator and 4010 counter.
    ''' </summary>
    Private Sub DGV_SGzeichnen_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_SGzeichnen.CellContentClick
        'Symbolgruppe zeichnen
        Dim t As Integer
        Dim SymTableIndex As Integer
        Dim SGit As Integer
        Dim R As Integer
        'cellcontentclick for DGV_SGzeichen

        t = DGV_SGzeichnen.CurrentCell.Tag                  'Nummer der Zelle
        ' t, read from the cell Tag above, is the element index within Elemente, not a grid
        ' position, so drawing writes to whichever element that index denotes.
        SGit = DGV_Symbolgroup.Item(0, DGV_Symbolgroup.CurrentCell.RowIndex).Value     'SGit bezeichnet Symbolgruppe
        ' 0 selects the main variant; any other value indexes Variante, and that entry must exist.
        R = DGV_Rotation.Item(1, DGV_Rotation.CurrentCell.RowIndex).Value
        'In DGV_Symboltabellen (invisible!) stehen SymbolNr und Namen in Spalte 1 und 2 

        Select Case TempSyNr
            ' These special codes are stored as SymNr directly. Every other TempSyNr is a row
            ' index into DGV_Template, whose column 1 holds the symbol number to store.
            Case -300, -2, -1, 4010
                SymTableIndex = TempSyNr
            ' The cell text is converted to Integer on assignment, so a non-numeric entry throws
            ' InvalidCastException.
            Case Else
                'Vorlagen-Template oder übertragenes Template zur Symbolgruppenkonfiguration
                SymTableIndex = DGV_Template.Item(1, TempSyNr).Value.ToString
        End Select

        If R = 0 Then
            'Hauptvariante zeichnen
            Symbolgruppen(SGit).Main.Elemente(t).SymNr = SymTableIndex
        Else
            'Nebenvariante zeichnen
            Symbolgruppen(SGit).Variante(R).Elemente(t).SymNr = SymTableIndex
        End If

        Select TempSyNr
            Case -300
                'Sonderzeichen ZNF klein Car angeklickt
                DGV_SGzeichnen.CurrentCell.Value = Panel_ZNFklein_Car.BackgroundImage
                DGV_SGzeichnen.CurrentCell.ToolTipText = "Fahrzeuganzeiger Car"
            Case -2
                'Leerer Eintrag im Template "-" angeklickt
                DGV_SGzeichnen.CurrentCell.Value = Panel_Transparent.BackgroundImage
                DGV_SGzeichnen.CurrentCell.ToolTipText = "transparent"
            Case -1
                'Leerer Eintrag für Symbolshuffle "-"
                DGV_SGzeichnen.CurrentCell.Value = Panel_Leer.BackgroundImage
                DGV_SGzeichnen.CurrentCell.ToolTipText = "Leerfeld"
            Case 4010                                       'Zähler
                DGV_SGzeichnen.CurrentCell.Value = Panel_Zähler.BackgroundImage
                DGV_SGzeichnen.CurrentCell.ToolTipText = "Zähler"
            Case Else
                DGV_SGzeichnen.CurrentCell.Value = ImageListTemplate.Images(TempSyNr)
                If TempSyNr = 300 Then
                    DGV_SGzeichnen.CurrentCell.ToolTipText = "Fahrzeuganzeiger Bahn"    'Fahrzeug
                Else
                    DGV_SGzeichnen.CurrentCell.ToolTipText = "Symbolnummer " & SymTableIndex.ToString  'Standardsymbol
                End If

        End Select
        DGV_SGzeichnen.CurrentCell.Tag = t  'Erhalt Speicherort innerhalb Symbolgruppe nach Symbolwechsel
        ChangeTemplate = True

    End Sub


    ''' <summary>
    ''' This sets only the X and Y flex flags of the clicked element and leaves SymNr untouched.
    ''' </summary>
    Private Sub DGV_FlexZeichnen_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_FlexZeichnen.CellContentClick
        'Flexibilität zeichnen
        Dim t As Integer
        Dim SGit As Integer
        Dim R As Integer

        t = DGV_FlexZeichnen.CurrentCell.Tag        'Nummer der Zelle
        SGit = DGV_Symbolgroup.Item(0, DGV_Symbolgroup.CurrentCell.RowIndex).Value    'SGit bezeichnet Symbolgruppe
        R = DGV_Rotation.Item(1, DGV_Rotation.CurrentCell.RowIndex).Value
        'In DGV_Symboltabellen (invisible!) stehen SymbolNr und Namen in Spalte 1 und 2

        If R = 0 Then
            'Hauptvariante zeichnen
            Symbolgruppen(SGit).Main.Elemente(t).FlexibleX = IsFlexX_Bit(TempFlex)
            Symbolgruppen(SGit).Main.Elemente(t).FlexibleY = IsFlexY_Bit(TempFlex)
        Else
            'Nebenvariante zeichnen
            Symbolgruppen(SGit).Variante(R).Elemente(t).FlexibleX = IsFlexX_Bit(TempFlex)
            Symbolgruppen(SGit).Variante(R).Elemente(t).FlexibleY = IsFlexY_Bit(TempFlex)
        End If

        DGV_FlexZeichnen.CurrentCell.Value = ImageListFlex.Images(TempFlex)
        ChangeTemplate = True
    End Sub

    ''' <summary>
    ''' The hand cursor marks the cells as clickable, and CellMouseLeave restores the default
    ''' cursor.
    ''' </summary>
    Private Sub DGV_FlexZeichnen_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGV_FlexZeichnen.CellMouseMove
        DGV_FlexZeichnen.Cursor = Cursors.Hand
    End Sub

    Private Sub DGV_FlexZeichnen_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_FlexZeichnen.CellMouseLeave
        DGV_FlexZeichnen.Cursor = Cursors.Default
    End Sub

    Private Sub DGV_SGzeichnen_CellMouseMove(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGV_SGzeichnen.CellMouseMove
        DGV_SGzeichnen.Cursor = Cursors.Hand
    End Sub

    Private Sub DGV_SGzeichnen_CellMouseLeave(sender As Object, e As DataGridViewCellEventArgs) Handles DGV_SGzeichnen.CellMouseLeave
        DGV_SGzeichnen.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Every cell of the selected variant moves one row up, and the vacated bottom row ends up
    ''' empty (SymNr -1, no flex).
    ''' </summary>
    Private Sub Button_oben_Click(sender As Object, e As EventArgs) Handles Button_oben.Click
        '***** Template verschieben oder rotieren *****
        Dim t As Integer
        Dim R As Integer
        Dim SGit As Integer
        Dim tDimY As Integer                                'Dimensionüberprüfung bei Rotation
        SGit = DGV_Symbolgroup.Item(0, DGV_Symbolgroup.CurrentCell.RowIndex).Value   'SGit bezeichnet Symbolgruppe
        R = DGV_Rotation.Item(1, DGV_Rotation.CurrentCell.RowIndex).Value   'Rotierte Variante

        If R = 0 Then
            'Hauptvariante zeichnen
            With Symbolgruppen(SGit).Main
                ' Shifting changes only the stored X and Y. The array order stays as it is, so
                ' after a shift an element's index no longer matches X + (Y - 1) * DimensionX.
                For t = 1 To UBound(.Elemente)
                    tDimY = .Elemente(t).Y
                    ' The top row wraps to the bottom and is blanked. With DimensionY = 3, rows 2
                    ' and 3 move to rows 1 and 2, and old row 1 becomes an empty row 3, so its
                    ' content is lost.
                    If tDimY > 1 Then
                        tDimY -= 1
                        .Elemente(t).Y = tDimY
                    Else
                        'Letzte Zeile nach oben durchgeschoben
                        tDimY = Symbolgruppen(SGit).DimensionY
                        .Elemente(t).Y = tDimY
                        'autom. Löschung der unten liegenden Zeile
                        .Elemente(t).SymNr = -1
                        .Elemente(t).FlexibleX = 0
                        .Elemente(t).FlexibleY = 0
                    End If
                Next t
            End With
        Else
            'Nebenvariante zeichnen
            With Symbolgruppen(SGit).Variante(R)
                Dim rx As Integer
                Dim ry As Integer
                For rx = 1 To UBound(.Elemente)
                    ry = .Elemente(rx).Y
                    If ry > 1 Then
                        ry -= 1
                        .Elemente(rx).Y = ry
                    Else
                        'Letzte Zeile nach oben durchgeschoben
                        'Zeilenüberprüfung bei Rotation
                        Select Case .Rotate
                            Case 0, 180
                                ry = Symbolgruppen(SGit).DimensionY
                            Case Else
                                ry = Symbolgruppen(SGit).DimensionX
                        End Select
                        .Elemente(rx).Y = ry
                        'autom. Löschung der unten liegenden Zeile
                        .Elemente(rx).SymNr = -1
                        .Elemente(rx).FlexibleX = 0
                        .Elemente(rx).FlexibleY = 0
                    End If
                Next rx
            End With
        End If

        FülleDGVSGzeichnen()
        ChangeTemplate = True
    End Sub

    ''' <summary>
    ''' Every cell of the selected variant moves one column right, and the vacated first column ends
    ''' up empty.
    ''' </summary>
    Private Sub Button_rechts_Click(sender As Object, e As EventArgs) Handles Button_rechts.Click
        'Template verschieben oder rotieren
        Dim t As Integer
        Dim R As Integer
        Dim SGit As Integer
        Dim tDimX As Integer                                'Dimensionüberprüfung bei Rotation
        SGit = DGV_Symbolgroup.Item(0, DGV_Symbolgroup.CurrentCell.RowIndex).Value    'SGit bezeichnet Symbolgruppe
        R = DGV_Rotation.Item(1, DGV_Rotation.CurrentCell.RowIndex).Value

        If R = 0 Then
            'Hauptvariante verschieben
            With Symbolgruppen(SGit).Main
                For t = 1 To UBound(.Elemente)
                    tDimX = .Elemente(t).X
                    ' The rightmost column wraps to column 1 and is blanked; every other column
                    ' moves one to the right.
                    If tDimX < Symbolgruppen(SGit).DimensionX Then
                        tDimX += 1
                        .Elemente(t).X = tDimX
                    Else
                        'Letzte Spalte nach links durchgeschoben
                        tDimX = 1
                        .Elemente(t).X = tDimX
                        'autom. Löschung der links liegenden Spalte
                        .Elemente(t).SymNr = -1
                        .Elemente(t).FlexibleX = 0
                        .Elemente(t).FlexibleY = 0
                    End If
                Next t
            End With
        Else
            'Nebenvariante verschieben
            With Symbolgruppen(SGit).Variante(R)
                ' The column count of the variant is DimensionX for 0 and 180 and DimensionY
                ' otherwise, because rotation swaps the axes.
                Dim rx As Integer
                Dim ry As Integer

                'Spaltenüberprüfung bei Rotation

                Select Case .Rotate
                    Case 0, 180
                        ry = Symbolgruppen(SGit).DimensionX
                    Case Else
                        ry = Symbolgruppen(SGit).DimensionY
                End Select

                For rx = 1 To UBound(.Elemente)
                    tDimX = .Elemente(rx).X
                    If tDimX < ry Then
                        tDimX += 1
                        .Elemente(rx).X = tDimX
                    Else
                        'Letzte Spalte nach links durchgeschoben
                        tDimX = 1
                        .Elemente(rx).X = tDimX
                        'autom. Löschung der links liegenden Spalte
                        .Elemente(rx).SymNr = -1
                        .Elemente(rx).FlexibleX = 0
                        .Elemente(rx).FlexibleY = 0
                    End If
                Next rx
            End With
        End If

        FülleDGVSGzeichnen()
        ChangeTemplate = True
    End Sub

    ''' <summary>
    ''' Every cell of the selected variant moves one row down, and the vacated top row ends up
    ''' empty.
    ''' </summary>
    Private Sub Button_unten_Click(sender As Object, e As EventArgs) Handles Button_unten.Click
        'Template verschieben oder rotieren
        Dim t As Integer
        Dim R As Integer
        Dim SGit As Integer
        Dim tDimY As Integer                            'Dimensionüberprüfung bei Rotation
        SGit = DGV_Symbolgroup.Item(0, DGV_Symbolgroup.CurrentCell.RowIndex).Value    'SGit bezeichnet Symbolgruppe
        R = DGV_Rotation.Item(1, DGV_Rotation.CurrentCell.RowIndex).Value

        If R = 0 Then
            'Hauptvariante zeichnen
            With Symbolgruppen(SGit).Main
                For t = 1 To UBound(.Elemente)
                    tDimY = .Elemente(t).Y
                    ' The bottom row wraps to row 1 and is blanked; every other row moves one
                    ' down.
                    If tDimY < Symbolgruppen(SGit).DimensionY Then
                        tDimY += 1
                        .Elemente(t).Y = tDimY
                    Else
                        'Letzte Zeile nach unten durchgeschoben
                        tDimY = 1
                        .Elemente(t).Y = tDimY
                        'autom. Löschung der unten liegenden Zeile
                        .Elemente(t).SymNr = -1
                        .Elemente(t).FlexibleX = 0
                        .Elemente(t).FlexibleY = 0
                    End If
                Next t
            End With
        Else
            'Nebenvariante zeichnen
            With Symbolgruppen(SGit).Variante(R)
                Dim rx As Integer
                Dim ry As Integer

                'Zeilenüberprüfung bei Rotation
                Select Case .Rotate
                    Case 0, 180
                        ry = Symbolgruppen(SGit).DimensionY
                    Case Else
                        ry = Symbolgruppen(SGit).DimensionX
                End Select

                For rx = 1 To UBound(.Elemente)
                    tDimY = .Elemente(rx).Y
                    If tDimY < ry Then
                        tDimY += 1
                        .Elemente(rx).Y = tDimY
                    Else
                        'Letzte Zeile nach unten durchgeschoben
                        tDimY = 1
                        .Elemente(rx).Y = tDimY
                        'autom. Löschung der unten liegenden Zeile
                        .Elemente(rx).SymNr = -1
                        .Elemente(rx).FlexibleX = 0
                        .Elemente(rx).FlexibleY = 0
                    End If
                Next rx
            End With
        End If

        FülleDGVSGzeichnen()
        ChangeTemplate = True
    End Sub

    ''' <summary>
    ''' Every cell of the selected variant moves one column left, and the vacated last column ends
    ''' up empty.
    ''' </summary>
    Private Sub Button_links_Click(sender As Object, e As EventArgs) Handles Button_links.Click
        'Template verschieben oder rotieren
        Dim t As Integer
        Dim R As Integer
        Dim SGit As Integer
        Dim tDimX As Integer                                'Dimensionsüberprüfung bei Rotation
        SGit = DGV_Symbolgroup.Item(0, DGV_Symbolgroup.CurrentCell.RowIndex).Value    'SGit bezeichnet Symbolgruppe
        R = DGV_Rotation.Item(1, DGV_Rotation.CurrentCell.RowIndex).Value

        If R = 0 Then
            'Hauptvariante zeichnen
            With Symbolgruppen(SGit).Main
                For t = 1 To UBound(.Elemente)
                    tDimX = .Elemente(t).X
                    ' Column 1 wraps to the last column and is blanked; every other column moves
                    ' one to the left.
                    If tDimX > 1 Then
                        tDimX -= 1
                        .Elemente(t).X = tDimX
                    Else
                        'Erste Spalte nach rechts durchgeschoben
                        tDimX = Symbolgruppen(SGit).DimensionX
                        .Elemente(t).X = tDimX
                        'autom. Löschung der rechts liegenden Spalte
                        .Elemente(t).SymNr = -1
                        .Elemente(t).FlexibleX = 0
                        .Elemente(t).FlexibleY = 0
                    End If
                Next t
            End With
        Else
            'Nebenvariante zeichnen
            With Symbolgruppen(SGit).Variante(R)
                Dim rx As Integer

                For rx = 1 To UBound(.Elemente)
                    tDimX = .Elemente(rx).X
                    ' The width is picked only when wrapping, and it follows the same 0/180 versus
                    ' other-rotation rule as the other shift buttons.
                    If tDimX > 1 Then
                        tDimX -= 1
                        .Elemente(rx).X = tDimX
                    Else
                        'Spaltenüberprüfung bei Rotation
                        Select .Rotate
                            Case 0, 180
                                tDimX = Symbolgruppen(SGit).DimensionX
                            Case Else
                                tDimX = Symbolgruppen(SGit).DimensionY
                        End Select
                        'Erste Spalte nach rechts durchgeschoben
                        .Elemente(rx).X = tDimX
                        'autom. Löschung der rechts liegenden Spalte
                        .Elemente(rx).SymNr = -1
                        .Elemente(rx).FlexibleX = 0
                        .Elemente(rx).FlexibleY = 0
                    End If
                Next rx
            End With
        End If

        FülleDGVSGzeichnen()
        ChangeTemplate = True
    End Sub

    ''' <summary>
    ''' This appends a new symbol group, and if needed a new group, built from the XML header of
    ''' LetzteVorlage and the cell rows in DGV_Übertrag. Templates below the minimum cell count are
    ''' skipped without a message.
    ''' </summary>
    Private Sub Template_übertragen()
        'Übernimmt das Template aus dem übernagstemplate zur Symbolgruppenbeschreibung
        Dim v As Integer
        Dim v1 As Integer                                       'Zeilenzähler Datagridview
        Dim k As Integer                                        'Spaltenzähler Datagridview
        Dim nr As Integer                                       'Array-Element in Symbolgroup.Elemente()

        Dim TempSG As String
        Dim TempGr As String
        Dim TempX As Integer
        Dim TempY As Integer
        Dim TempGroupIndex As Integer
        Dim S As Integer
        Dim Z As Integer
        Dim Zaehl As Integer
        Dim Spalten As Integer

        TempGr = XMLRead(LetzteVorlage, "Symbolgruppe", "Kategorie", "Neu")         'Gruppenname
        TempSG = XMLRead(LetzteVorlage, "Symbolgruppe", "Gruppenname", "Neu")       'Name der Symbolgruppe
        TempX = XMLRead(LetzteVorlage, "Symbolgruppe", "Spalten", "")               'Breite in Gitterzellen
        ' The size check below compares the cell count, not each side, so a 1 x 6 template passes
        ' when KleinstesSGTemplate is 6.
        TempY = XMLRead(LetzteVorlage, "Symbolgruppe", "Zeilen", "")                'Höhe in Gitterzellen

        'Keine Übergabe wenn Template kleiner als KleinstesSGTemplate (<Template ist nicht korrekt aufgebaut!>)
        'Da in LoadSheet schon abgeprüft werden alle vorhandene Templates eine Größe >= KleinstesSGTemplate aufweisen
        If TempX * TempY < KleinstesSGTemplate Then Exit Sub

        'Gruppenzugehörigkeit überprüfen
        TempGroupIndex = 0                          'Zeiger Gruppennummer im Array berechnen
        If Gruppen.Count > 0 Then                   'Überprüfung ob bereits Einträge enthalten sondt Fehlermeldung Ubound/ lower bounds mismatch!!!
            ' Index 0 is never matched. The loop has no Exit For, so with duplicate names the last
            ' match's ID is used.
            For v = 1 To UBound(Gruppen)
                If Gruppen(v).Name = TempGr Then
                    'Gruppenname in Struktur steht schon drin
                    TempGroupIndex = Gruppen(v).ID
                End If
            Next v
        End If
        ' 0 is the "not found" marker, so group IDs must never be 0. GroupMaxID is incremented
        ' before use, so a new group gets an ID above the current maximum.
        If TempGroupIndex = 0 Then
            'Gruppe muss neu hinzugefügt werden
            'Bereite Gruppe
            GroupMaxID += 1
            ReDim Preserve Gruppen(UBound(Gruppen) + 1)
            ReDim Preserve SortGroup(UBound(Gruppen))
            ' Groups and symbol groups draw their XMLID from one shared counter, so the two kinds
            ' never receive the same position.
            XMLMaxID += 1
            'alle alten Einträge werden am Ende hinzugefügt
            With Gruppen(UBound(Gruppen))
                SortGroup(UBound(Gruppen)) = GroupMaxID
                .ID = GroupMaxID                'position in der tablle
                .Name = TempGr                  'Name der Gruppe
                .Icon = -20                     'Icon der Symbolgruppe
                .XMLID = XMLMaxID               'Speicherposition in XML
                .Clear = False                  'noch nicht gezeichnet (benötigt um doppelte Namen zu erkennen)
                TempGroupIndex = GroupMaxID     'Anhängende Symbolgruppe
            End With
        End If

        'Neue Symbolgruppe eintragen
        SgMaxID += 1
        ' This is the second draw from the shared counter, so a new group plus its first symbol
        ' group take two consecutive XMLIDs.
        XMLMaxID += 1
        ReDim Preserve Symbolgruppen(UBound(Symbolgruppen) + 1)
        ReDim Preserve SortSG(UBound(Symbolgruppen))
        ' Variante is reset to a single slot 0 both inside this block and after the loop. Variants
        ' are addressed from 1, so the new symbol group has none, and any earlier variants are
        ' dropped.
        With Symbolgruppen(UBound(Symbolgruppen))
            SortSG(UBound(Symbolgruppen)) = SgMaxID
            .GroupID = TempGroupIndex           'Gruppen-Nummer innerhalb der Gruppen (z.B. Lib 800x600)
            .SymbolGroupID = SgMaxID            'ID bestimmter Symbolgruppen-Name
            .Name = TempSG                      'Name der Symbolgruppe
            .Info = NotizInhalt                 'Notiz-Eintrag
            .DimensionX = TempX                 'Breite in Gitterzellen
            .DimensionY = TempY                 'Höhe in Gitterzellen
            .XMLID = XMLMaxID                   'Speicherposition in XML
            .Clear = False                      'noch nicht gezeichnet (benötigt um doppelte Namen zu erkennen)
            ' An upper bound of TempX * TempY gives TempX * TempY + 1 slots, and index 0 stays
            ' unused.
            .Main.Elemente = New SElement(TempX * TempY) {} 'Hauptvariante initialisieren
            'Hauptvariante komplett löschen (durch Übernahmetemplate überdrucken)
            For S = 1 To TempY
                For Z = 1 To TempX
                    ' Cells are stored row by row from index 1. The cell in column Z and row S
                    ' sits at Z + (S - 1) * TempX, so column 3, row 2 of a 4-wide group is index
                    ' 7.
                    .Main.Elemente(Z + (S - 1) * TempX).X = Z
                    .Main.Elemente(Z + (S - 1) * TempX).Y = S
                    ' -1 marks an empty field, so cells not listed in DGV_Übertrag remain empty.
                    .Main.Elemente(Z + (S - 1) * TempX).SymNr = -1
                Next Z
            Next S
            'Nebenvariante muss nicht unbedingt initialisiert werden
            ReDim .Variante(0)                  ' - Falls bereits Varianten vorhanden sind, wird .Variante auf 0 gesetzt
        End With

        ' Each row uses the same row-major index as the initialisation above. Values outside
        ' 1..TempX or 1..TempY either throw, or, for a column above TempX, land in a cell of the
        ' next row without error.
        For Zaehl = 0 To DGV_Übertrag.RowCount - 1 'DGV_Übertrag ist datagridview aus xml eingelesen
            'Zaehl entspricht Zeiger auf Zeile in Template-Datagridview
            v1 = DGV_Übertrag.Rows(Zaehl).Cells(3).Value       'Spalte
            k = DGV_Übertrag.Rows(Zaehl).Cells(2).Value       'Zeile
            Spalten = DGV_Übertrag.Rows(Zaehl).Cells(6).Value   'Symnummer

            'HV muss (regulär) schon initialisiert sein (bei Neuanlage Symbolgruppe), bei Neuanlage immer eine Zelle angelegt
            nr = v1 + (k - 1) * TempX             'Element in der Main-Variante
            'Symbolnummer übernehmen
            Symbolgruppen(UBound(Symbolgruppen)).Main.Elemente(nr).SymNr = Spalten

        Next

        'Leermeldung Varianten durchführen (1 Element anlegen)
        ReDim Symbolgruppen(UBound(Symbolgruppen)).Variante(0)

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
