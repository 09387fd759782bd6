' Manages two symbol grids and the actions that clear or reset marked symbols, plus deletion of
' the last template's folder. The two fill methods cut 16x16 thumbnails from the shared sprite
' sheet SymQuellBmp at positions from Matrix. They store each symbol's type, view and image in
' TabSymbole before filtering, then add a grid row only if the number passes the fixed exclusions
' and the checkbox and expert-mode filters. Cell clicks and filter changes toggle ticks or rebuild
' the lists, then call Check_Clear. Button_Clear_Click then runs backup, delete, log and reload in
' that order under a progress bar.
Imports System.IO

Partial Public Class Hauptfenster
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' The user must confirm first, and No is the default button, so Enter cancels. The prompt
    ''' shows the template's Symbolname and its path. SymboleNeu runs before the folder is removed,
    ''' and the recent-files list is refreshed at the end.
    ''' </summary>
    Private Sub TS_Button_Löschen_Click(sender As Object, e As EventArgs) Handles TS_Button_Löschen.Click
        ' Everything in the directory that holds LetzteVorlage is removed, not only the template
        ' file.
        Dim VorlPfad As String = IO.Path.GetDirectoryName(LetzteVorlage)
        If MessageBox.Show(Me, Clear_1 & " '" & XMLRead(LetzteVorlage, "Einstellungen", "Symbolname", "") & "'" & vbNewLine &
           Clear_2 & vbNewLine & vbNewLine &
           LetzteVorlage, TE_Programname, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        SymboleNeu()
        ' With UICancelOption.DoNothing, cancelling the recycle-bin or error dialog keeps the folder
        ' and the method goes on to refresh the list and the cursor.
        My.Computer.FileSystem.DeleteDirectory(VorlPfad, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin, FileIO.UICancelOption.DoNothing)
        Refresh_LastFiles()
        Me.Cursor = Cursors.Default
    End Sub


    '## Symbole in die Datengrid-Tabelle der leeren Symbole eintragen                     [Teiltabelle 1]
    Private Sub LeereSymboleClear(nr As Integer, na As String, bildnr As Integer, ty As String, syty As Integer)

        ' Each row gets its own bitmap, which is kept in TabSymbole.Image and also used as the
        ' grid cell value, so it is not disposed here.
        Dim Bmp As New Bitmap(16, 16)
        Using gr As Graphics = Graphics.FromImage(Bmp)

            ' Hintergrund   
            gr.Clear(ColorTranslator.FromHtml(FarbenHex(138)))

            ' Ausschnitt ermitteln
            Dim x As Integer = ((Matrix(nr).xMatrix * 17) + 1)
            ' The source cells are 17 px apart and start 1 px in, and the second view sits 17 px
            ' below the first. For xMatrix=2, yMatrix=3 that gives x=35, y1=52, y2=69.
            Dim y1 As Integer = ((Matrix(nr).yMatrix * 17) + 1)
            Dim y2 As Integer = ((Matrix(nr).yMatrix * 17) + 18)
            Dim quellAusschnitt As New Rectangle(x, y1, 16, 16)
            Dim quellAusschnitt2 As New Rectangle(x, y2, 16, 16)
            Dim zielAusschnitt As New Rectangle(0, 0, 16, 16)

            ' Ausschnitt zeichnen 
            Select Case bildnr
                ' Any bildnr other than 0 or 1 leaves a thumbnail with only the background colour.
                Case 0
                    gr.DrawImage(SymQuellBmp, zielAusschnitt, quellAusschnitt, GraphicsUnit.Pixel)
                Case 1
                    gr.DrawImage(SymQuellBmp, zielAusschnitt, quellAusschnitt2, GraphicsUnit.Pixel)
            End Select

        End Using

        ' Infos speichern
        TabSymbole.Typ(nr) = syty
        ' Storing happens before any filter, so TabSymbole also holds symbols that never appear in
        ' the grid.
        TabSymbole.ViewImage(nr) = bildnr
        TabSymbole.Image(nr) = Bmp

        ' bestimmte Symbole
        Select Case nr
            ' These numbers are never listed, although their type, view and image are still stored
            ' above.
            Case 140 To 142, 144 To 146, 148 To 150, 152 To 155, 300
                Exit Sub
        End Select

        ' nur freie Symbole anzeigen
        If ((CheckBox_verwendeteSymbole.Checked Or Expertenmodus = False) And SymboleImProjekt(nr) = True) Then Exit Sub

        ' nur elementare Symbole anzeigen
        If ((CheckBox_elementareSymbole.Checked Or Expertenmodus = False) And nr < ErsteUserNummer) Then Exit Sub

        ' Infos in DGV eintragen
        Dim rz As Integer = DGV_freieSymbole.RowCount
        ' rz is read before Add, so it is the index of the new row. The number is shown with four
        ' digits, for example 7 becomes "0007", and CUInt fails on a negative nr.
        DGV_freieSymbole.Rows.Add(CUInt(nr).ToString("0000"))
        ' A used symbol gets past the filter only in expert mode with CheckBox_verwendeteSymbole
        ' unticked. It is then shown in red on yellow, with tooltips on every column except 5
        ' unless NoTooltip is set.
        If SymboleImProjekt(nr) = True Then
            DGV_freieSymbole.Rows(rz).DefaultCellStyle.ForeColor = Color.Red
            DGV_freieSymbole.Rows(rz).DefaultCellStyle.BackColor = Color.Yellow
            If NoTooltip = False Then
                Dim Tooltip As String = "Symbol wird im Projekt verwendet!"
                DGV_freieSymbole.Rows(rz).Cells(0).ToolTipText = Tooltip
                DGV_freieSymbole.Rows(rz).Cells(1).ToolTipText = Tooltip
                DGV_freieSymbole.Rows(rz).Cells(2).ToolTipText = Tooltip
                DGV_freieSymbole.Rows(rz).Cells(3).ToolTipText = Tooltip
                DGV_freieSymbole.Rows(rz).Cells(4).ToolTipText = Tooltip
                DGV_freieSymbole.Rows(rz).Cells(6).ToolTipText = Tooltip
            End If
        End If
        DGV_freieSymbole.Rows(rz).Height = 20
        DGV_freieSymbole.Rows(rz).Cells(1).Value = Bmp
        DGV_freieSymbole.Rows(rz).Cells(2).Value = ClearNumber(na)
        DGV_freieSymbole.Rows(rz).Cells(3).Value = ty
        ' Columns 4 and 6 are the two tick boxes and both start unticked. Column 5 holds the
        ' symbol type as text.
        DGV_freieSymbole.Rows(rz).Cells(4).Value = False
        DGV_freieSymbole.Rows(rz).Cells(5).Value = syty.ToString
        DGV_freieSymbole.Rows(rz).Cells(6).Value = False

    End Sub


    '## Symbole in die Datengrid-Tabelle der belegten Symbole eintragen                  [Teiltabelle 2]
    Private Sub BelegteSymboleClear(nr As Integer, na As String, bildnr As Integer, ty As String, syty As Integer)

        Dim Bmp As New Bitmap(16, 16)
        Using gr As Graphics = Graphics.FromImage(Bmp)

            ' Hintergrund   
            gr.Clear(ColorTranslator.FromHtml(FarbenHex(138)))

            ' Ausschnitt ermitteln
            Dim x As Integer = ((Matrix(nr).xMatrix * 17) + 1)
            Dim y1 As Integer = ((Matrix(nr).yMatrix * 17) + 1)
            Dim y2 As Integer = ((Matrix(nr).yMatrix * 17) + 18)
            Dim quellAusschnitt As New Rectangle(x, y1, 16, 16)
            Dim quellAusschnitt2 As New Rectangle(x, y2, 16, 16)
            Dim zielAusschnitt As New Rectangle(0, 0, 16, 16)

            ' Ausschnitt zeichnen 
            Select Case bildnr
                Case 0
                    gr.DrawImage(SymQuellBmp, zielAusschnitt, quellAusschnitt, GraphicsUnit.Pixel)
                Case 1
                    gr.DrawImage(SymQuellBmp, zielAusschnitt, quellAusschnitt2, GraphicsUnit.Pixel)
            End Select

        End Using

        ' Infos speichern
        TabSymbole.Typ(nr) = syty
        TabSymbole.ViewImage(nr) = bildnr
        TabSymbole.Image(nr) = Bmp

        ' bestimmte Symbole
        Select Case nr
            Case 140 To 142, 144 To 146, 148 To 150, 152 To 155, 300
                Exit Sub
        End Select

        ' nur freie Symbole anzeigen
        If ((CheckBox_verwendeteSymbole.Checked Or Expertenmodus = False) And SymboleImProjekt(nr) = True) Then Exit Sub

        ' nur elementare Symbole anzeigen
        If ((CheckBox_elementareSymbole.Checked Or Expertenmodus = False) And nr < ErsteUserNummer) Then Exit Sub

        ' Infos in DGV eintragen
        Dim rz As Integer = DGV_belegteSymbole.RowCount
        ' This grid has no column 6, and its tooltips ignore NoTooltip. Otherwise the rows match
        ' those of the other grid.
        DGV_belegteSymbole.Rows.Add(CUInt(nr).ToString("0000"))
        If SymboleImProjekt(nr) = True Then
            Dim Tooltip As String = "Symbol wird im Projekt verwendet!"
            DGV_belegteSymbole.Rows(rz).Cells(0).ToolTipText = Tooltip
            DGV_belegteSymbole.Rows(rz).Cells(1).ToolTipText = Tooltip
            DGV_belegteSymbole.Rows(rz).Cells(2).ToolTipText = Tooltip
            DGV_belegteSymbole.Rows(rz).Cells(3).ToolTipText = Tooltip
            DGV_belegteSymbole.Rows(rz).Cells(4).ToolTipText = Tooltip
            DGV_belegteSymbole.Rows(rz).DefaultCellStyle.ForeColor = Color.Red
            DGV_belegteSymbole.Rows(rz).DefaultCellStyle.BackColor = Color.Yellow
        End If
        DGV_belegteSymbole.Rows(rz).Height = 20
        DGV_belegteSymbole.Rows(rz).Cells(1).Value = Bmp
        DGV_belegteSymbole.Rows(rz).Cells(2).Value = ClearNumber(na)
        DGV_belegteSymbole.Rows(rz).Cells(3).Value = ty
        DGV_belegteSymbole.Rows(rz).Cells(4).Value = False
        DGV_belegteSymbole.Rows(rz).Cells(5).Value = syty.ToString

    End Sub


    ''' <summary>
    ''' Clicks on the header row (RowIndex -1) are ignored. Columns 4 and 6 exclude each other:
    ''' ticking one clears the other, while unticking leaves the other as it is.
    ''' </summary>
    Private Sub DGV_freieSymbole_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGV_freieSymbole.CellMouseClick
        If e.ColumnIndex = 4 And e.RowIndex > -1 Then
            DGV_freieSymbole(e.ColumnIndex, e.RowIndex).Value = Not DGV_freieSymbole(e.ColumnIndex, e.RowIndex).Value
            If DGV_freieSymbole(e.ColumnIndex, e.RowIndex).Value = True Then DGV_freieSymbole(e.ColumnIndex + 2, e.RowIndex).Value = False
            Call Check_Clear()
        ElseIf e.ColumnIndex = 6 And e.RowIndex > -1 Then
            DGV_freieSymbole(e.ColumnIndex, e.RowIndex).Value = Not DGV_freieSymbole(e.ColumnIndex, e.RowIndex).Value
            If DGV_freieSymbole(e.ColumnIndex, e.RowIndex).Value = True Then DGV_freieSymbole(e.ColumnIndex - 2, e.RowIndex).Value = False
            Call Check_Clear()
        End If
    End Sub


    ''' <summary>
    ''' Only column 4 can be ticked here, because rows in this grid have no column 6.
    ''' </summary>
    Private Sub DGV_belegteSymbole_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGV_belegteSymbole.CellMouseClick
        If e.ColumnIndex = 4 And e.RowIndex > -1 Then
            DGV_belegteSymbole(e.ColumnIndex, e.RowIndex).Value = Not DGV_belegteSymbole(e.ColumnIndex, e.RowIndex).Value
            Call Check_Clear()
        End If
    End Sub


    ''' <summary>
    ''' The lists are rebuilt with the new filter before Check_Clear updates the marks.
    ''' </summary>
    Private Sub CheckBox_verwendeteSymbole_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_verwendeteSymbole.CheckedChanged
        Me.Cursor = Cursors.WaitCursor
        Call Freie_Symbole_ermitteln()
        Call Check_Clear()
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' This does the same as the handler for the used-symbols checkbox, so both filters always
    ''' rebuild the lists together.
    ''' </summary>
    Private Sub CheckBox_elementareSymbole_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox_elementareSymbole.CheckedChanged
        Me.Cursor = Cursors.WaitCursor
        Call Freie_Symbole_ermitteln()
        Call Check_Clear()
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Both grids are unticked, and the flags are reset. While SymClear and SymResetFrei are both
    ''' False, Button_Clear_Click shows MB_Clear6 and stops.
    ''' </summary>
    Private Sub Button_ResetAuswahl_Click(sender As Object, e As EventArgs) Handles Button_ResetAuswahl.Click
        If DGV_freieSymbole.RowCount > 0 Then
            For i1 As Integer = 0 To DGV_freieSymbole.RowCount - 1
                DGV_freieSymbole(4, i1).Value = False
                DGV_freieSymbole(6, i1).Value = False
            Next
        End If
        If DGV_belegteSymbole.RowCount > 0 Then
            For i1 As Integer = 0 To DGV_belegteSymbole.RowCount - 1
                DGV_belegteSymbole(4, i1).Value = False
            Next
        End If
        Button_Clear.Image = ImageListClear.Images(0)
        SymClear = False
        SymResetFrei = False
        Button_ResetAuswahl.Enabled = False
        ' Check_Clear shows the marks as they are after the reset, also in TBox_Abwahl.
        Call Check_Clear()
    End Sub


    Private Sub Button_Clear_Click(sender As Object, e As EventArgs) Handles Button_Clear.Click
        ' The action needs at least one of the flags set before it asks for confirmation.
        If SymClear = False And SymResetFrei = False Then
            MessageBox.Show(Me, MB_Clear6, TE_Programname & " " & MyProgVer.ToString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If MessageBox.Show(Me, MB_Clear1 & vbNewLine &
                           MB_Clear2,
                           TE_Programname & " " & MyProgVer.ToString, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        ProgressBar2.Visible = True
        ' The form is disabled so that ticks cannot change while the steps below read the grids.
        Me.Enabled = False
        ProgressBar2.Maximum = 10
        ProgressBar2.Value = 0
        ProgBar2()

        ' Datum erzeugen
        Dim Datum1 As String = Date.Now.ToString
        ' The timestamp is turned into a file-name suffix by replacing dots, colons, spaces,
        ' slashes and dashes with underscores. The backup and the log file share this same suffix.
        Dim Datum2 As String = "_" & Datum1.Replace(".", "_").Replace(":", "_").Replace(" ", "_").Replace("/", "_").Replace("-", "_")

        ' Tabelle vorher sichern
        Call BackupTabelle(Datum2)
        Call ProgBar2()

        ' Löschen
        Call Symbole_löschen()
        Call ProgBar2()

        ' The log is written after the deletion but before the reload, because it reads the ticks
        ' that are still in the grids. Writing it after Freie_Symbole_ermitteln would log the
        ' rebuilt rows.
        Call Lösch_Verlauf_schreiben(Datum1, Datum2)
        Call ProgBar2()

        ' Tabelle neu einlesen
        Call Freie_Symbole_ermitteln()
        Call Check_Clear()
        Call ProgBar2()

        Me.Enabled = True
        ProgressBar2.Visible = False
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' A .VSL file named after the shared suffix is written to Verlaufordner. It holds the time and
    ''' one entry per ticked row, keyed by the four-digit number, with the name from column 2 as the
    ''' value.
    ''' </summary>
    Private Sub Lösch_Verlauf_schreiben(datum1 As String, datum2 As String)

        ' Datei erzeugen 
        Dim datentextfile As String = Backslash(Verlaufordner, True) & "SGE_Clear_" & datum2 & ".VSL"
        XMLCreate(datentextfile)

        ' Metadaten  
        XMLWrite(datentextfile, Symbolpfad(CB_Usertabellen.SelectedIndex + 1), "Time", datum1)

        ' Clear-Einträge
        If DGV_belegteSymbole.RowCount > 0 Then
            For i1 As Integer = 0 To DGV_belegteSymbole.RowCount - 1
                If DGV_belegteSymbole.Rows(i1).Cells(4).Value = True Then
                    ' The text in column 0 goes back to a number and then to four digits again, so
                    ' "0007" becomes 7 and then "0007".
                    Dim sNr As UInteger = CInt(DGV_belegteSymbole.Rows(i1).Cells(0).Value)
                    Dim sFn As String = DGV_belegteSymbole.Rows(i1).Cells(2).Value
                    Dim sNn As String = sNr.ToString("0000")
                    XMLWrite(datentextfile, Symbolpfad(CB_Usertabellen.SelectedIndex + 1), sNn, sFn)
                End If
            Next
        End If

        ' Reset-Einträge
        If DGV_freieSymbole.RowCount > 0 Then
            For i1 As Integer = 0 To DGV_freieSymbole.RowCount - 1
                ' A row ticked in either column 4 or column 6 gets the same kind of entry, so the
                ' log does not record which box was ticked.
                If DGV_freieSymbole.Rows(i1).Cells(4).Value = True Or DGV_freieSymbole.Rows(i1).Cells(6).Value = True Then
                    Dim sNr As UInteger = CInt(DGV_freieSymbole.Rows(i1).Cells(0).Value)
                    Dim sFn As String = DGV_freieSymbole.Rows(i1).Cells(2).Value
                    Dim sNn As String = sNr.ToString("0000")
                    XMLWrite(datentextfile, Symbolpfad(CB_Usertabellen.SelectedIndex + 1), sNn, sFn)
                End If
            Next
        End If


    End Sub


End Class
