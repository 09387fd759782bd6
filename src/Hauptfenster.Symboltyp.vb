' Lets the user pick one symbol from a grid in the PBoxSymbolart picture box and change its type,
' or the type of every symbol, through context-menu entries. A mouse-up turns the click position
' into the shared Symbolnummer, and a right click opens ContextMenuStrip1 with some entries
' enabled by that symbol's current type. Type changes first pass through Typaenderung or
' Typaenderung_alle, which may ask for confirmation in expert mode and clear the manual numbers in
' SyNrManuell (-1 meaning none; Koordinaten counts as set when above 0). Other entries open modal
' dialogs or clear all numbers or coordinates, and every change ends with the same redraw and
' refresh sequence: Bild_Symbol, Gitter, Infobereich and Menuleiste_Refresh.
Partial Public Class Hauptfenster
    Inherits System.Windows.Forms.Form

    'Symbolumstellung
#Region "Symbolumstellung"

    'Welche Symbol(Koordinaten) anwählen, wenn Maus innerhalb PBx angeklickt wird:
    Private Sub Welches_Symbol(ByVal xsym As Integer, ByVal ysym As Integer, ByVal gr As Integer, ByVal mbut As MouseButtons)
        ' xsym, ysym = display-Koordinaten der Maus
        ' gr = Breite und Höhe des Symbols
        Symbolnummer = 0
        ' Int floors the quotient, so with gr = 24 a click at (50, 30) gives x = Int(2.08) + 1 = 3
        ' and y = Int(1.25) + 1 = 2. A negative coordinate such as -5 gives Int(-0.21) + 1 = 0,
        ' which the range check then rejects.
        Dim x As Integer = Int(xsym / gr) + 1
        Dim y As Integer = Int(ysym / gr) + 1
        ' Clicks outside the SymbolH by SymbolV grid leave Symbolnummer at 0, and 0 means no
        ' symbol is selected for every handler below.
        If ((x > SymbolH) Or (y > SymbolV) Or (x < 1) Or (y < 1)) Then Exit Sub
        ' A cell whose Symbol_Dateninhalt entry is True stays unselectable, so Symbolnummer also
        ' stays 0 for it.
        If (Not Symbol_Dateninhalt((y - 1) * SymbolH + x)) Then
            ' The number uses a row width of 8, so the example cell in column 3 of row 2 becomes
            ' (2 - 1) * 8 + 3 = 11.
            Symbolnummer = (y - 1) * 8 + x
        End If
    End Sub

    Private Sub PBoxSymbolart_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PBoxSymbolart.MouseUp
        ' The hit test uses a cell size of 24 pixels, so the grid drawn in PBoxSymbolart has to
        ' keep that spacing.
        Welches_Symbol(e.X, e.Y, 24, e.Button)
        PBoxSymbolart.Focus()
        ' A left click only selects the symbol, and the menu opens only for a right click on a
        ' selectable cell.
        If e.Button = Windows.Forms.MouseButtons.Right And Symbolnummer > 0 Then
            '# Symbolbearbeitung freigeben
            'manuelle Symbolbearbeitung
            ToolStripMenuItem22.Enabled = False
            ' Only types 0, 1, 2, 3, 6, 7 and 8 enable the manual coordinate entry, which is
            ' handled by ToolStripMenuItem22_Click.
            Select Case Symboltyp(Symbolnummer)
                Case 0, 1, 2, 3, 6, 7, 8
                    ToolStripMenuItem22.Enabled = True
            End Select
            'weitere Symbolnummern ohne Koordinaten
            ToolStripMenuItem23.Enabled = False
            ' The empty Case 9 keeps entry 23 disabled for type 9 only, and every other type
            ' enables it.
            Select Case Symboltyp(Symbolnummer)
                Case 9
                Case Else
                    ToolStripMenuItem23.Enabled = True
            End Select

            ' MousePosition is in screen coordinates, so the menu appears at the cursor and not
            ' relative to the picture box.
            ContextMenuStrip1.Show(MousePosition)
        End If
    End Sub

#End Region
    'Symboltyp setzen
#Region "Symboltyp setzen"

    'Symboltyp ändern
    Private Function Typaenderung(ByVal t As Integer) As Boolean
        ' The function returns True unless the user refuses the prompt. A True result always
        ' leaves SyNrManuell of the selected symbol at -1, and Koordinaten is not touched here.
        Typaenderung = True
        If Expertenmodus Then
            ' A prompt is needed only when the symbol has a manual number (above -1) or
            ' coordinates (above 0) and the new type differs. Choosing the current type again
            ' skips the prompt.
            If (SyNrManuell(Symbolnummer) > -1 And Symboltyp(Symbolnummer) <> t) Or (Koordinaten(Symbolnummer) > 0 And Symboltyp(Symbolnummer) <> t) Then
                ' No is the default button (Button2), so pressing Enter keeps the old type.
                If MessageBox.Show(Me, "Diesem Symbol ist eine Symbolnummer oder Koordinaten zugeordnet." & vbNewLine & "Wird der Symboltyp geändert, so wird die Symbolnummer/Koordinaten" & vbNewLine & "gelöscht. Soll der Symboltyp trotzdem geändert werden?", TE_Programname, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                    Typaenderung = False
                    Exit Function
                Else
                    SyNrManuell(Symbolnummer) = -1
                End If
            End If
        Else
            ' Outside expert mode the manual number is cleared without asking.
            SyNrManuell(Symbolnummer) = -1
        End If
    End Function

    'Symboltyp für einzelnes Symbol ändern
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        ' And does not short-circuit, so Typaenderung(0) runs even when Symbolnummer is 0. The new
        ' type is written before Bild_Symbol and Gitter redraw, so the picture shows it, and
        ' ChangeSymbol is set before Infobereich and Menuleiste_Refresh read the state.
        If Symbolnummer > 0 And Typaenderung(0) Then
            Symboltyp(Symbolnummer) = 0
            Bild_Symbol()
            Gitter()
            ChangeSymbol = True
            Infobereich()
            Menuleiste_Refresh()
        End If
    End Sub

    Private Sub ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click
        ' Same sequence as the handler above, but sets type 1.
        If Symbolnummer > 0 And Typaenderung(1) Then
            Symboltyp(Symbolnummer) = 1
            Bild_Symbol()
            Gitter()
            ChangeSymbol = True
            Infobereich()
            Menuleiste_Refresh()
        End If
    End Sub

    Private Sub ToolStripMenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem18.Click
        ' Same sequence, but sets type 8.
        If Symbolnummer > 0 And Typaenderung(8) Then
            Symboltyp(Symbolnummer) = 8
            Bild_Symbol()
            Gitter()
            ChangeSymbol = True
            Infobereich()
            Menuleiste_Refresh()
        End If
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        ' Same sequence, but sets type 2.
        If Symbolnummer > 0 And Typaenderung(2) Then
            Symboltyp(Symbolnummer) = 2
            Bild_Symbol()
            Gitter()
            ChangeSymbol = True
            Infobereich()
            Menuleiste_Refresh()
        End If
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        ' Same sequence, but sets type 3.
        If Symbolnummer > 0 And Typaenderung(3) Then
            Symboltyp(Symbolnummer) = 3
            Bild_Symbol()
            Gitter()
            ChangeSymbol = True
            Infobereich()
            Menuleiste_Refresh()
        End If
    End Sub

    Private Sub ToolStripMenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem16.Click
        ' Same sequence, but sets type 7.
        If Symbolnummer > 0 And Typaenderung(7) Then
            Symboltyp(Symbolnummer) = 7
            Bild_Symbol()
            Gitter()
            ChangeSymbol = True
            Infobereich()
            Menuleiste_Refresh()
        End If
    End Sub

    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        ' Same sequence, but sets type 4.
        If Symbolnummer > 0 And Typaenderung(4) Then
            Symboltyp(Symbolnummer) = 4
            Bild_Symbol()
            Gitter()
            ChangeSymbol = True
            Infobereich()
            Menuleiste_Refresh()
        End If
    End Sub

    Private Sub ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem6.Click
        ' Same sequence, but sets type 5.
        If Symbolnummer > 0 And Typaenderung(5) Then
            Symboltyp(Symbolnummer) = 5
            Bild_Symbol()
            Gitter()
            ChangeSymbol = True
            Infobereich()
            Menuleiste_Refresh()
        End If
    End Sub

    Private Sub ToolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem8.Click
        ' Same sequence, but sets type 6.
        If Symbolnummer > 0 And Typaenderung(6) Then
            Symboltyp(Symbolnummer) = 6
            Bild_Symbol()
            Gitter()
            ChangeSymbol = True
            Infobereich()
            Menuleiste_Refresh()
        End If
    End Sub

    Private Sub ToolStripMenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem20.Click
        ' Sets type 9, the one type for which PBoxSymbolart_MouseUp disables entry 23.
        If Symbolnummer > 0 And Typaenderung(9) Then
            Symboltyp(Symbolnummer) = 9
            Bild_Symbol()
            Gitter()
            ChangeSymbol = True
            Infobereich()
            Menuleiste_Refresh()
        End If
    End Sub

    Private Sub SondersymbolToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SondersymbolToolStripMenuItem.Click
        ' Type 10 can be set only for a single symbol. The handlers for all symbols below cover
        ' types 0 to 9.
        If Symbolnummer > 0 And Typaenderung(10) Then
            Symboltyp(Symbolnummer) = 10
            Bild_Symbol()
            Gitter()
            ChangeSymbol = True
            Infobereich()
            Menuleiste_Refresh()
        End If
    End Sub

    'Symboltypänderung für gesamte Symbolart
    Private Function Typaenderung_alle(ByVal t As Integer) As Boolean
        ' Returns False only when the user refuses. Every True result resets all 64 manual
        ' numbers, either in the Else branch or after a confirmation.
        Typaenderung_alle = True
        If Expertenmodus Then
            Dim nr As Integer = 0
            For v As Integer = 0 To SymbolV - 1
                For h As Integer = 0 To SymbolH - 1
                    ' The same row-width-8 numbering as Welches_Symbol, so row v = 1 and column h
                    ' = 2 give nr = 11.
                    nr = v * 8 + h + 1
                    If (SyNrManuell(nr) > -1 And Symboltyp(nr) <> t) Or (Koordinaten(nr) > 0 And Symboltyp(nr) <> t) Then
                        ' The loop stops at the first conflicting symbol, so the user sees at most
                        ' one prompt, however many symbols conflict.
                        If MessageBox.Show(Me, "Mindestens einem Symbol ist eine Symbolnummer oder" & vbNewLine & "Koordinaten zugeordnet. Wird der Symboltyp geändert, " & vbNewLine & "so wird die Symbolnummer/Koordinaten gelöscht." & vbNewLine & "Soll der Symboltyp trotzdem geändert werden?", TE_Programname, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then
                            'Symboltypänderung nicht vornehmen:
                            Typaenderung_alle = False
                            ' Refusing leaves every manual number and type unchanged.
                            Exit Function
                        Else
                            'Symboltypänderung vornehmen, aber alle Symbolnummern löschen:
                            SyNrManuell_Reset()
                            ' After confirmation the scan ends early, because SyNrManuell_Reset
                            ' already cleared all numbers.
                            Exit Function
                        End If
                    End If
                Next
            Next
        Else

            ' Outside expert mode all manual numbers are cleared without asking.
            SyNrManuell_Reset()
        End If
    End Function

    'Alle Symboltypen ändern
    Private Sub ToolStripMenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem9.Click
        ' Types are written for all symbols only after the guard returns True, so a refusal leaves
        ' the whole grid unchanged.
        If Typaenderung_alle(0) Then
            Symboltyp_eintragen(0)
            Bild_Symbol()
            Gitter()
            ChangeSymbol = True
            Infobereich()
            Menuleiste_Refresh()
        End If
    End Sub

    Private Sub ToolStripMenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem10.Click
        ' Same sequence, but applies type 1 to all symbols.
        If Typaenderung_alle(1) Then
            Symboltyp_eintragen(1)
            Bild_Symbol()
            Gitter()
            ChangeSymbol = True
            Infobereich()
            Menuleiste_Refresh()
        End If
    End Sub

    Private Sub ToolStripMenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem11.Click
        ' Same sequence, but applies type 2 to all symbols.
        If Typaenderung_alle(2) Then
            Symboltyp_eintragen(2)
            Bild_Symbol()
            Gitter()
            ChangeSymbol = True
            Infobereich()
            Menuleiste_Refresh()
        End If
    End Sub

    Private Sub ToolStripMenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem12.Click
        ' Same sequence, but applies type 3 to all symbols.
        If Typaenderung_alle(3) Then
            Symboltyp_eintragen(3)
            Bild_Symbol()
            Gitter()
            ChangeSymbol = True
            Infobereich()
            Menuleiste_Refresh()
        End If
    End Sub

    Private Sub ToolStripMenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem17.Click
        ' Same sequence, but applies type 7 to all symbols.
        If Typaenderung_alle(7) Then
            Symboltyp_eintragen(7)
            Bild_Symbol()
            Gitter()
            ChangeSymbol = True
            Infobereich()
            Menuleiste_Refresh()
        End If
    End Sub

    Private Sub ToolStripMenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem13.Click
        ' Same sequence, but applies type 4 to all symbols.
        If Typaenderung_alle(4) Then
            Symboltyp_eintragen(4)
            Bild_Symbol()
            Gitter()
            ChangeSymbol = True
            Infobereich()
            Menuleiste_Refresh()
        End If
    End Sub

    Private Sub ToolStripMenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem14.Click
        ' Same sequence, but applies type 5 to all symbols.
        If Typaenderung_alle(5) Then
            Symboltyp_eintragen(5)
            Bild_Symbol()
            Gitter()
            ChangeSymbol = True
            Infobereich()
            Menuleiste_Refresh()
        End If
    End Sub

    Private Sub ToolStripMenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem15.Click
        ' Same sequence, but applies type 6 to all symbols.
        If Typaenderung_alle(6) Then
            Symboltyp_eintragen(6)
            Bild_Symbol()
            Gitter()
            ChangeSymbol = True
            Infobereich()
            Menuleiste_Refresh()
        End If
    End Sub

    Private Sub ToolStripMenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem19.Click
        ' Same sequence, but applies type 8 to all symbols.
        If Typaenderung_alle(8) Then
            Symboltyp_eintragen(8)
            Bild_Symbol()
            Gitter()
            ChangeSymbol = True
            Infobereich()
            Menuleiste_Refresh()
        End If
    End Sub

    Private Sub ToolStripMenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem21.Click
        ' Same sequence, but applies type 9 to all symbols.
        If Typaenderung_alle(9) Then
            Symboltyp_eintragen(9)
            Bild_Symbol()
            Gitter()
            ChangeSymbol = True
            Infobereich()
            Menuleiste_Refresh()
        End If
    End Sub

    'alle Koordinaten löschen
    Private Sub Koordinaten_Reset()
        Dim n As Integer = 0
        ' Indexes 1 to 64 are cleared and index 0 is left alone, matching the 1-based symbol
        ' numbers.
        For n = 1 To 64
            Koordinaten(n) = 0
        Next
    End Sub

    'alle Symbolnummern -1 setzen
    Private Sub SyNrManuell_Reset()
        Dim n As Integer = 0
        ' -1 is the value that Typaenderung reads as "no manual number".
        For n = 1 To 64
            SyNrManuell(n) = -1
        Next
    End Sub


#End Region
    'Symboleinteilung/anzahl/größe etc.
#Region "Symboleinteilung/anzahl/größe etc."

    'Koordinaten eintragen
    Private Sub ToolStripMenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem24.Click
        'Symbolart hervorheben:
        KoorWeg = True
        ' KoorWeg is True only while this first redraw runs, so only this drawing is affected by
        ' it.
        Bild_Symbol()
        Gitter()
        KoorWeg = False
        'Koordinaten anzeigen:
        Koordinaten_zeichnen(KoorPunktLinie, -1, -1)
        ' The form is disabled while the modal dialog is open and enabled again once ShowDialog
        ' returns.
        Me.Enabled = False
        Koordinatenweg.ShowDialog()
        Me.Enabled = True
        'Hervorhebung der Symbolart zurücksetzen:
        Bild_Symbol()
        Gitter()
        Infobereich()
        Menuleiste_Refresh()
    End Sub

    'Koordinaten in einem neuen Dialog eintragen
    Private Sub ToolStripMenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem22.Click
        Me.Enabled = False
        ' This entry is reachable only for the types enabled in PBoxSymbolart_MouseUp.
        KoorManuell.ShowDialog()
        Me.Enabled = True
        ' The redraw picks up whatever the dialog changed.
        Bild_Symbol()
        Gitter()
        Infobereich()
        Menuleiste_Refresh()
    End Sub

    'Symbolnummern ohne Koordinaten
    Private Sub ToolStripMenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem23.Click
        'Symbolart hervorheben:
        Hervorheben = True
        ' As with KoorWeg above, Hervorheben is set only for this first redraw, before the dialog
        ' opens.
        Bild_Symbol()
        Gitter()
        Hervorheben = False
        Me.Enabled = False
        ' Entry 23 is disabled for type 9, so this dialog never opens from the menu for that type.
        SymNumManuell.ShowDialog()
        Me.Enabled = True
        Bild_Symbol()
        Gitter()
        Infobereich()
        Menuleiste_Refresh()
    End Sub

#End Region
    'Alles löschen/zurücksetzen
#Region "Alles löschen/zurücksetzen"

    'Alle Koordinaten löschen:
    Private Sub AlleKoordinatenLöschenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlleKoordinatenLöschenToolStripMenuItem.Click
        ' Yes clears all 64 coordinates, and the default No button leaves everything unchanged.
        If MessageBox.Show(Me, "Sollen alle manuell festgelegte" & vbNewLine & "Symbolkoordinaten gelöscht werden?", TE_Programname, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            Call Koordinaten_Reset()
            ' Unlike the dialog handlers above, this handler sets ChangeSymbol itself after
            ' clearing.
            ChangeSymbol = True
            Bild_Symbol()
            Gitter()
            Infobereich()
            Menuleiste_Refresh()
        End If
    End Sub

    'Alle Symbolnummern löschen:
    Private Sub AlleSymbolnummernLöschenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AlleSymbolnummernLöschenToolStripMenuItem.Click
        ' Only the manual numbers are cleared here, and Koordinaten keeps its values.
        If MessageBox.Show(Me, "Sollen alle manuell festgelegte" & vbNewLine & "Symbolnummern gelöscht werden?", TE_Programname, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            'alle Symbolnummern auf -1 setzen
            SyNrManuell_Reset()
            ' ChangeSymbol is set before Infobereich and Menuleiste_Refresh run, as in the type
            ' handlers.
            ChangeSymbol = True
            Bild_Symbol()
            Gitter()
            Infobereich()
            Menuleiste_Refresh()
        End If
    End Sub


#End Region

End Class
