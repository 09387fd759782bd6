' Finds the WinCC symbol tables on disk and keeps the form's table list, grids and saved choice in
' step with them. Dateinamen fills one slot of the parallel file-path arrays in Init for a symbol
' folder and removes that slot again if required files are missing. Symboltabellen_ermitteln fills
' the table combo box and selects the last-used table. Selecting a table triggers the
' SelectedIndexChanged handler, which searches the projects, works out the free symbols and saves
' the choice.
Imports System.IO
Partial Public Class Hauptfenster
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gives every parallel Init array the upper bound nr, so index nr exists in each before it is
    ''' written; existing entries are preserved.
    ''' </summary>
    Private Function Dateinamen(cc As String, nr As Integer) As Boolean
        ReDim Preserve Init.Sprache(nr)
        ReDim Preserve Init.Symbolpfad(nr)
        ReDim Preserve Init.NameDAT_Datei(nr)
        ReDim Preserve Init.Template_Datei(nr)
        ReDim Preserve Init.Sym12Bild_Datei(nr)
        ReDim Preserve Init.Sym16Bild_Datei(nr)
        ReDim Preserve Init.Sym20Bild_Datei(nr)
        ReDim Preserve Init.Sym24Bild_Datei(nr)
        ReDim Preserve Init.Sym28Bild_Datei(nr)
        ReDim Preserve Init.Sym12Bild_Datei_PNG(nr)
        ReDim Preserve Init.Sym16Bild_Datei_PNG(nr)
        ReDim Preserve Init.Sym20Bild_Datei_PNG(nr)
        ReDim Preserve Init.Sym24Bild_Datei_PNG(nr)
        ReDim Preserve Init.Sym28Bild_Datei_PNG(nr)
        Dim Symbolordner As String = Init.Backslash(Init.Backslash(Init.Backslash(Init.WDPordner, True) + Init.WDPSymbolordner, True) + cc, True)
        For Each Datei As String In Directory.GetFiles(Symbolordner, cc + "_DATA_???.DAT")
            Init.Sprache(nr) = Path.GetFileName(Datei).Substring(cc.Length + 5, 4)   '  "_DATA" aus dem dateinamen fischen
        Next
        Init.Symbolpfad(nr) = Symbolordner
        Init.NameDAT_Datei(nr) = Symbolordner + cc + "_DATA" + Init.Sprache(nr) + ".DAT"
        Init.Template_Datei(nr) = Symbolordner + cc + "_SGTemplate.DAT"
        Init.Sym12Bild_Datei(nr) = Symbolordner + cc + "12_v11.PNG"
        Init.Sym16Bild_Datei(nr) = Symbolordner + cc + "16_v11.PNG"
        Init.Sym20Bild_Datei(nr) = Symbolordner + cc + "20_v11.PNG"
        Init.Sym24Bild_Datei(nr) = Symbolordner + cc + "24_v11.PNG"
        Init.Sym28Bild_Datei(nr) = Symbolordner + cc + "28_v11.PNG"
        ' Only the 12-pixel PNG is tested. If it is missing, all five display paths switch to BMP,
        ' while the _PNG arrays below always keep the PNG names.
        If Not File.Exists(Init.Sym12Bild_Datei(nr)) Then       ' Prüfung für gespeicherte  ALT-Symbolgruppe (WinCC V7.4 und früher)
            Init.Sym12Bild_Datei(nr) = Symbolordner + cc + "12_v11.BMP"
            Init.Sym16Bild_Datei(nr) = Symbolordner + cc + "16_v11.BMP"
            Init.Sym20Bild_Datei(nr) = Symbolordner + cc + "20_v11.BMP"
            Init.Sym24Bild_Datei(nr) = Symbolordner + cc + "24_v11.BMP"
            Init.Sym28Bild_Datei(nr) = Symbolordner + cc + "28_v11.BMP"
        End If
        Init.Sym12Bild_Datei_PNG(nr) = Symbolordner + cc + "12_v11.PNG"
        Init.Sym16Bild_Datei_PNG(nr) = Symbolordner + cc + "16_v11.PNG"
        Init.Sym20Bild_Datei_PNG(nr) = Symbolordner + cc + "20_v11.PNG"
        Init.Sym24Bild_Datei_PNG(nr) = Symbolordner + cc + "24_v11.PNG"
        Init.Sym28Bild_Datei_PNG(nr) = Symbolordner + cc + "28_v11.PNG"
        ' The slot counts as found only if the DAT file and all five display images exist; the
        ' template file is not checked.
        Dim gefunden As Boolean = True
        If File.Exists(Init.NameDAT_Datei(nr)) = False Then
            gefunden = False
        End If
        If Not File.Exists(Init.Sym12Bild_Datei(nr)) Then gefunden = False
        If Not File.Exists(Init.Sym16Bild_Datei(nr)) Then gefunden = False
        If Not File.Exists(Init.Sym20Bild_Datei(nr)) Then gefunden = False
        If Not File.Exists(Init.Sym24Bild_Datei(nr)) Then gefunden = False
        If Not File.Exists(Init.Sym28Bild_Datei(nr)) Then gefunden = False
        ' Drops the slot just filled by cutting every array back to bound nr-1. nr is passed
        ' ByVal, so the caller's counter is unchanged and it must not advance on False. With nr 0
        ' the arrays become empty.
        If Not gefunden Then
            nr = nr - 1
            ReDim Preserve Init.Symbolpfad(nr)
            ReDim Preserve Init.Sprache(nr)
            ReDim Preserve Init.NameDAT_Datei(nr)
            ReDim Preserve Init.Template_Datei(nr)
            ReDim Preserve Init.Sym12Bild_Datei(nr)
            ReDim Preserve Init.Sym16Bild_Datei(nr)
            ReDim Preserve Init.Sym20Bild_Datei(nr)
            ReDim Preserve Init.Sym24Bild_Datei(nr)
            ReDim Preserve Init.Sym28Bild_Datei(nr)
            ReDim Preserve Init.Sym12Bild_Datei_PNG(nr)
            ReDim Preserve Init.Sym16Bild_Datei_PNG(nr)
            ReDim Preserve Init.Sym20Bild_Datei_PNG(nr)
            ReDim Preserve Init.Sym24Bild_Datei_PNG(nr)
            ReDim Preserve Init.Sym28Bild_Datei_PNG(nr)
        End If
        Return gefunden
    End Function

    Private Sub CB_Usertabellen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CB_Usertabellen.SelectedIndexChanged
        If Init.Anzahl_UT > 0 Then                                                          ' min. 1 Tabelle vorhanden
            Cursor = Cursors.WaitCursor
            ' The flag stays True only while the refresh below runs.
            SymboltabellenRefresh = True
            ' SymImProj must run before Freie_Symbole_ermitteln, since the free symbols are worked
            ' out from the symbols found in use.
            SymImProj()                                                                             ' Symbole in allen Projekten suchen -> DGVvorhanden
            Freie_Symbole_ermitteln()                                                               ' belegte Symbole -?> (freieSymbole)
            ' Stores the table from User_Symboltabellen at SelectedIndex+1, so combo entry i
            ' matches array element i+1.
            XMLWrite(Options_Datei, "Option", "letzte Tabelle", User_Symboltabellen(CB_Usertabellen.SelectedIndex + 1))
            Button_Clear.Image = ImageListClear.Images(0)
            Infobereich()
            DGV_belegteSymbole.Select()
            SymboltabellenRefresh = False
            Cursor = Cursors.Default
        Else                                                                                ' Keine Tabelle vorhanden
            ' With no user table, the template is loaded and every grid is emptied so no data from
            ' an earlier table stays visible.
            Template_laden()
            DGV_belegteSymbole.Rows.Clear()
            DGV_freieSymbole.Rows.Clear()
            DGV_Projekte.Rows.Clear()
            DGV_Haben.Rows.Clear()
            DGV_Haben2.Rows.Clear()
            Infobereich()
        End If
    End Sub

    Private Sub Symboltabellen_ermitteln()
        ' Button1 stays disabled unless at least one table is found and selected.
        Button1.Enabled = False
        If WDPVersion = False Then
            ' Without WDPVersion no folder is searched and the list is only emptied.
            CB_Usertabellen.Items.Clear()
        Else
            TabellenSuchen(Backslash(WDPordner, True) + WDPSymbolordner)
            If CB_Usertabellen.Items.Count > 0 Then
                ' letzteTabelle must be a valid index here. Changing the selection runs the refresh
                ' in SelectedIndexChanged.
                CB_Usertabellen.SelectedItem = CB_Usertabellen.Items(letzteTabelle)
                Button1.Enabled = True
            End If
        End If
    End Sub


End Class
