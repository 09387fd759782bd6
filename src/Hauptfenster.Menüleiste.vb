' Handles the main form's toolbar and the symbol's name, category and note fields. The view
' buttons set BzS_aktiv, and BzS_SzT reloads the symbol if needed, positions the panels and calls
' Menuleiste_Refresh and Zeige_Panele. Edits set ChangeSymbol, which drives the Save button and
' the confirmation prompts shown before switching views. StopRefresh lets code rewrite a field
' without that rewrite counting as an edit. SymImProj and TabellenSuchen scan folders to list the
' projects that use a symbol table and the user symbol tables.
Imports Symbolgruppen_Editor2021.Init
Imports System.IO
Imports System.ComponentModel
Imports System.Text


Partial Public Class Hauptfenster
    Inherits System.Windows.Forms.Form

    '##################################################################
    '   Menubereich
    '##################################################################


    '##################################################################
    '   Öffnen der Symboltabelle
    '##################################################################
    Private Sub TS_Button_Tabelle_Click(sender As Object, e As EventArgs) Handles TS_Button_Tabelle.Click


        ' With unsaved symbol changes the user must confirm, and No cancels the switch. After Yes,
        ' BzS_SzT finds ChangeSymbol still True and reloads the symbol from LetzteVorlage or
        ' creates a new one, so the unsaved edits are replaced.
        If ChangeSymbol = True Then
            If MessageBox.Show(Me, MB_speichern1 + vbNewLine + MB_speichern2 + vbNewLine + MB_speichern3 + vbNewLine + MB_speichern4, TE_Programname, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.No Then Exit Sub
        End If

        If ChangeTemplate = True Then
            ' Template_Refresh runs only after the user answers Yes, so pending template edits are
            ' reset only when the switch goes ahead.
            If MessageBox.Show(Me, MB_Template1 + vbNewLine + MB_speichern2 + vbNewLine + MB_speichern3 + vbNewLine + MB_speichern4, TE_Programname, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.No Then Exit Sub
            Template_Refresh()
        End If

        ' BzS_aktiv has to be set before BzS_SzT, because Menuleiste_Refresh and Zeige_Panele read
        ' it there; value 2 shows PanelSzT.
        BzS_aktiv = 2

        BzS_SzT()


    End Sub

    '##################################################################
    '   Anzeigen der Tabelle mit belegte Symbole im Projekt
    '##################################################################
    Private Sub TS_Button_Clear_Click(sender As Object, e As EventArgs) Handles TS_Button_Clear.Click


        ' Same confirmation as the table button, but the last line of the prompt is MB_speichern5
        ' instead of MB_speichern4.
        If ChangeSymbol = True Then
            If MessageBox.Show(Me, MB_speichern1 + vbNewLine + MB_speichern2 + vbNewLine + MB_speichern3 + vbNewLine + MB_speichern5, TE_Programname, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.No Then Exit Sub
        End If

        If ChangeTemplate = True Then
            If MessageBox.Show(Me, MB_Template1 + vbNewLine + MB_speichern2 + vbNewLine + MB_speichern3 + vbNewLine + MB_speichern5, TE_Programname, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.No Then Exit Sub
            Template_Refresh()
        End If


        ' Value 3 makes Zeige_Panele show PanelTabClear.
        BzS_aktiv = 3

        BzS_SzT()

    End Sub

    '##################################################################
    '   Öffnen der gespeicherten Templates
    '##################################################################
    Private Sub TS_Button_Template_Click(sender As Object, e As EventArgs) Handles TS_Button_Template.Click

        ' Only ChangeSymbol is checked here, so pending template changes pass without a prompt.
        If ChangeSymbol = True Then
            If MessageBox.Show(Me, MB_speichern1 + vbNewLine + MB_speichern2 + vbNewLine + MB_speichern3 + vbNewLine + MB_speichern5, TE_Programname, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = System.Windows.Forms.DialogResult.No Then Exit Sub
        End If

        ' Value 4 shows Panel_Template and, in Menuleiste_Refresh, also disables the New, Delete
        ' and Load buttons.
        BzS_aktiv = 4

        BzS_SzT()


    End Sub


    '##################################################################
    '   Laden der aktuellen Hilfe
    '##################################################################
    Private Sub TS_SplitButton_Help_ButtonClick(sender As Object, e As EventArgs) Handles TS_SplitButton_Help.ButtonClick


        ' The path is Hauptordner with a trailing separator added by Backslash(…, True), then
        ' "Symbolgruppen-Editor ", the version and ".pdf"; this is the same file as slot 0 in
        ' Help_Dateien_ermitteln.
        If File.Exists(Backslash(Hauptordner, True) + "Symbolgruppen-Editor " + Init.MyVersion.ToString + ".pdf") Then
            ' Process.Start on a document path opens it with the viewer registered for PDF files.
            Process.Start(Backslash(Hauptordner, True) + "Symbolgruppen-Editor " + Init.MyVersion.ToString + ".pdf")

        Else
            MessageBox.Show(Me, MB_Hilfe1, TE_Programname, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

    End Sub

    '##################################################################
    '   Laden der Hilfe nach Auswahl der Sprache
    '##################################################################
    Private Sub TS_SplitButton_Help_DropDownItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles TS_SplitButton_Help.DropDownItemClicked

        ' The dropdown position i is used directly as the Help_Datei index, so the menu items must
        ' stay in the same order as slots 0 to 8 filled by Help_Dateien_ermitteln.
        For i As Integer = 0 To TS_SplitButton_Help.DropDownItems.Count - 1
            If TS_SplitButton_Help.DropDownItems(i).Selected Then
                Process.Start(Help_Datei(i))
            End If
        Next


    End Sub

    '##################################################################
    '   suchen vorhandener Hilfedateien
    '##################################################################
    Private Sub Help_Dateien_ermitteln()

        ' All nine slots are cleared first, so a file that has disappeared since an earlier scan
        ' leaves an empty slot.
        For i As Integer = 0 To 8
            Help_Datei(i) = ""
        Next

        ' Hilfedatei deutsch, default
        If File.Exists(Backslash(Hauptordner, True) + "Symbolgruppen-Editor " + Init.MyVersion.ToString + ".pdf") Then
            ' Slot 0 holds the file with no language suffix; slots 1 to 8 use _ENG, _FRE, _DUT,
            ' _DAN, _NOR, _ITA, _SPA and _CAT. A menu item is visible only if its file exists, so
            ' hidden items cannot open an empty slot.
            Help_Datei(0) = Backslash(Hauptordner, True) + "Symbolgruppen-Editor " + Init.MyVersion.ToString + ".pdf"
            ToolStripHelpItemDEU.Visible = True
        Else
            ToolStripHelpItemDEU.Visible = False
        End If

        ' Hilfedatei englisch
        If File.Exists(Backslash(Hauptordner, True) + "Symbolgruppen-Editor " + Init.MyVersion.ToString + "_ENG.pdf") Then
            Help_Datei(1) = Backslash(Hauptordner, True) + "Symbolgruppen-Editor " + Init.MyVersion.ToString + "_ENG.pdf"
            ToolStripHelpItemENG.Visible = True
        Else
            ToolStripHelpItemENG.Visible = False
        End If

        ' Hilfedatei französisch
        If File.Exists(Backslash(Hauptordner, True) + "Symbolgruppen-Editor " + Init.MyVersion.ToString + "_FRE.pdf") Then
            Help_Datei(2) = Backslash(Hauptordner, True) + "Symbolgruppen-Editor " + Init.MyVersion.ToString + "_FRE.pdf"
            ToolStripHelpItemFRE.Visible = True
        Else
            ToolStripHelpItemFRE.Visible = False
        End If

        ' Hilfedatei niederländisch
        If File.Exists(Backslash(Hauptordner, True) + "Symbolgruppen-Editor " + Init.MyVersion.ToString + "_DUT.pdf") Then
            Help_Datei(3) = Backslash(Hauptordner, True) + "Symbolgruppen-Editor " + Init.MyVersion.ToString + "_DUT.pdf"
            ToolStripHelpItemDUT.Visible = True
        Else
            ToolStripHelpItemDUT.Visible = False
        End If

        ' Hilfedatei dänisch
        If File.Exists(Backslash(Hauptordner, True) + "Symbolgruppen-Editor " + Init.MyVersion.ToString + "_DAN.pdf") Then
            Help_Datei(4) = Backslash(Hauptordner, True) + "Symbolgruppen-Editor " + Init.MyVersion.ToString + "_DAN.pdf"
            ToolStripHelpItemDAN.Visible = True
        Else
            ToolStripHelpItemDAN.Visible = False
        End If

        ' Hilfedatei norwegisch
        If File.Exists(Backslash(Hauptordner, True) + "Symbolgruppen-Editor " + Init.MyVersion.ToString + "_NOR.pdf") Then
            Help_Datei(5) = Backslash(Hauptordner, True) + "Symbolgruppen-Editor " + Init.MyVersion.ToString + "_NOR.pdf"
            ToolStripHelpItemNOR.Visible = True
        Else
            ToolStripHelpItemNOR.Visible = False
        End If

        ' Hilfedatei italienisch
        If File.Exists(Backslash(Hauptordner, True) + "Symbolgruppen-Editor " + Init.MyVersion.ToString + "_ITA.pdf") Then
            Help_Datei(6) = Backslash(Hauptordner, True) + "Symbolgruppen-Editor " + Init.MyVersion.ToString + "_ITA.pdf"
            ToolStripHelpItemITA.Visible = True
        Else
            ToolStripHelpItemITA.Visible = False
        End If


        ' Hilfedatei spanisch
        If File.Exists(Backslash(Hauptordner, True) + "Symbolgruppen-Editor " + Init.MyVersion.ToString + "_SPA.pdf") Then
            Help_Datei(7) = Backslash(Hauptordner, True) + "Symbolgruppen-Editor " + Init.MyVersion.ToString + "_SPA.pdf"
            ToolStripHelpItemSPA.Visible = True
        Else
            ToolStripHelpItemSPA.Visible = False
        End If

        ' Hilfedatei katalanisch
        If File.Exists(Backslash(Hauptordner, True) + "Symbolgruppen-Editor " + Init.MyVersion.ToString + "_CAT.pdf") Then
            Help_Datei(8) = Backslash(Hauptordner, True) + "Symbolgruppen-Editor " + Init.MyVersion.ToString + "_CAT.pdf"
            ToolStripHelpItemCAT.Visible = True
        Else
            ToolStripHelpItemCAT.Visible = False
        End If

    End Sub

    '##################################################################
    '   Laden des SplashScreens (Infobild)
    '##################################################################
    Private Sub TS_Button_Info_Click(sender As Object, e As EventArgs) Handles TS_Button_Info.Click

        ' ShowDialog blocks until the splash form closes.
        SplashScreen.ShowDialog()

    End Sub

    '##################################################################
    '   Laden des Optionsfensters
    '##################################################################
    Private Sub TS_Button_Option_Click(sender As Object, e As EventArgs) Handles TS_Button_Option.Click

        ' The dialog is modal, so every line below runs after the options window closes and
        ' applies what was chosen there.
        Optionen.ShowDialog()

        Tooltips()

        ' Setzen der Expertenoberfläche nach Auswahl im Optionsfenster
        If Init.Beta Then Init.Expertenmodus = True
        ' In Beta the line above forces Expertenmodus on, so all expert controls below are shown
        ' whatever the option says.
        ToolStripSeparator6.Visible = Init.Expertenmodus
        ToolStripMenuItem22.Visible = Init.Expertenmodus
        ToolStripMenuItem23.Visible = Init.Expertenmodus
        ToolStripMenuItem24.Visible = Init.Expertenmodus
        ToolStripSeparator7.Visible = Init.Expertenmodus

        AlleKoordinatenLöschenToolStripMenuItem.Visible = Init.Expertenmodus
        AlleSymbolnummernLöschenToolStripMenuItem.Visible = Init.Expertenmodus
        SondersymbolToolStripMenuItem.Visible = Init.Expertenmodus
        Label14.Visible = Init.Expertenmodus
        LabelSymbolartSS.Visible = Init.Expertenmodus

        Button1.Visible = Init.Expertenmodus

        CheckBox_elementareSymbole.Visible = Init.Expertenmodus
        CheckBox_verwendeteSymbole.Visible = Init.Expertenmodus
        ' Both filter boxes are checked again after every options dialog, even when expert mode
        ' hides them.
        CheckBox_verwendeteSymbole.Checked = True
        CheckBox_elementareSymbole.Checked = True
        DGV_belegteSymbole.Select()

        ' Column 3 and the flex and rotation panels depend only on Beta, not on expert mode.
        DGV_Symbolgroup.Columns(3).Visible() = Init.Beta
        GroupBoxFlex.Visible() = Init.Beta
        PanelRotation.Visible() = Init.Beta
        Panel_AutoRotate.Visible() = Init.Beta

        If Beta = True Then
            ' In Beta the split container stops 4 px left of PanelRotation; otherwise it also
            ' covers the panel's width. For example, with PanelRotation.Left 800,
            ' SplitContainer2.Left 10 and PanelRotation.Width 200, the width is 786 in Beta and
            ' 990 otherwise.
            SplitContainer2.Width = PanelRotation.Left - SplitContainer2.Left - 4
        Else
            SplitContainer2.Width = PanelRotation.Left - SplitContainer2.Left + PanelRotation.Width
        End If

        ' The recent-files list, symbol image and grid are rebuilt so that option changes show at
        ' once.
        Refresh_LastFiles()                                                         ' Letzte Dateinamen

        Bild_Symbol()

        Gitter()


    End Sub

    '##################################################################
    '   Laden der Sicherungshistorie
    '##################################################################
    Private Sub TS_Button_Historie_Click(sender As Object, e As EventArgs) Handles TS_Button_Historie.Click


        ' Modal, so the check below runs only after the history window closes.
        Historie.ShowDialog()
        ' Eine zurückgeschriebene Sicherung wird gezeigt, wie die Wahl der Tabelle sie liest.
        If Historie.Zurückgeschrieben Then CB_Usertabellen_SelectedIndexChanged(CB_Usertabellen, EventArgs.Empty)

        ' Runs after every close of the history window, whether or not a backup was restored.
        Pruefe_Uebertrag()


    End Sub

    '##################################################################
    '   Einstellungen Bild, Symbole, Template
    '##################################################################
    Private Sub BzS_SzT()

        ' Neues Symbol erzeugen, wenn neu voller Ladevorgang
        If ChangeSymbol = True Then
            ' Vorlage im Symbol-Editor neu laden
            If LetzteVorlage = "" Then
                ' An empty LetzteVorlage means no symbol file is loaded, so a new symbol replaces
                ' the edited one instead of reloading from disk.
                SymboleNeu()
            Else
                ' Laden des letzten Symboles
                SymboleLaden(Init.LetzteVorlage)
            End If

            ' Image and grid are redrawn only after a reload, since only then has the symbol
            ' changed.
            Bild_Symbol()

            Gitter()

        End If

        ' Menupunkte anpassen
        Menuleiste_Refresh()

        ' Anzeigen der richtigen Einstellungsbereiche MENÜPUNKTE
        PanelBzS.Location = New Point(0, ToolStrip1.Height)           ' Koordinaten des angezeigten Panel Optionen
        ' All four panels get the same location below ToolStrip1 and the same size, so they lie on
        ' top of each other and only their visibility decides which one is seen.
        PanelBzS.Width = Panelbreite                                    ' Breite des Symbol-Controles
        PanelBzS.Height = Panelhöhe                                    ' Höhe des Symbol-Controles

        PanelSzT.Location = New Point(0, ToolStrip1.Height)           ' Koordinaten des angezeigten Panel Optionen
        PanelSzT.Width = Panelbreite                                    ' Breite des Symbol-Controles
        PanelSzT.Height = Panelhöhe                                    ' Höhe des Symbol-Controles

        PanelTabClear.Location = New Point(0, ToolStrip1.Height)           ' Koordinaten des angezeigten Panel Optionen
        PanelTabClear.Width = Panelbreite                                    ' Breite des Symbol-Controles
        PanelTabClear.Height = Panelhöhe                                    ' Höhe des Symbol-Controles

        Panel_Template.Location = New Point(0, ToolStrip1.Height)           ' Koordinaten des angezeigten Panel Optionen
        Panel_Template.Width = Panelbreite                                    ' Breite des Symbol-Controles
        Panel_Template.Height = Panelhöhe                                    ' Höhe des Symbol-Controles

        ' Must follow the sizing so the panel made visible already has its final bounds.
        Zeige_Panele()


    End Sub

    '##################################################################
    '   Anzeigen der richtigen Optionsbereiche
    '##################################################################
    Private Sub Zeige_Panele()


        ' Every panel is hidden first so that at most one is visible; a BzS_aktiv outside 1 to 4
        ' leaves all four hidden.
        PanelBzS.Visible = False
        PanelSzT.Visible = False
        PanelTabClear.Visible = False
        Panel_Template.Visible = False


        Select Case Init.BzS_aktiv

            Case 1                              ' Bild - Symbol
                PanelBzS.Visible = True

            Case 2                              ' Symboltabellen
                PanelSzT.Visible = True

            Case 3                              ' Tabelle mit belegten Symbolen/ Anzeige Projekte
                PanelTabClear.Visible = True

            Case 4                              ' Template
                Panel_Template.Visible = True



        End Select


    End Sub


    '##################################################################
    '   Refresh Menuleiste
    '##################################################################
    Private Sub Menuleiste_Refresh()


        ' Neuaufbau der Menüpunkte der Toolstripleiste
        If wdpAktiv = True Then
            ' While wdpAktiv is True, the table, project and template panels and their toolbar
            ' buttons are locked and only the first view stays usable.
            TS_Label_Warnung.Visible = True
            PanelSzT.Enabled = False
            PanelTabClear.Enabled = False
            Panel_Template.Enabled = False

            TS_Button_Tabelle.Enabled = False
            TS_Button_Clear.Enabled = False
            TS_Button_Template.Enabled = False

            ' Dialogfenster schließen
            Try
                ' Any exception from closing this dialog is caught and ignored, so the refresh
                ' goes on.
                Neue_UT.Close()
            Catch ex As Exception

            End Try

        Else
            TS_Label_Warnung.Visible = False
            PanelSzT.Enabled = True
            PanelTabClear.Enabled = True
            Panel_Template.Enabled = True

        End If

        ' Schutzmechanismus: Speichern-Button kann nur in der Symboldatei aktiviert werden
        If ChangeSymbol = True And BzS_aktiv = 1 Then
            ' Save is available only with unsaved changes and only in view 1.
            TS_Button_Save.Enabled = True
        Else
            TS_Button_Save.Enabled = False

        End If

        ' Schutzmechanismus: Symboldatei löschen-Button kann nur in der Symboldatei aktiviert werden, wenn Name vorhanden ist
        If LetzteVorlage > "" And BzS_aktiv = 1 Then
            ' ">" with an empty string is True for any non-empty name, so Delete needs a loaded
            ' symbol file and view 1.
            TS_Button_Löschen.Enabled = True
        Else
            TS_Button_Löschen.Enabled = False

        End If

        ' Laden einer Datei nur in Symboldatei oder Template
        If BzS_aktiv > 2 Then
            ' Views 3 and 4 disable Load; views 1 and 2 enable it.
            TS_SplitButton_Load.Enabled = False
        Else
            TS_SplitButton_Load.Enabled = True
        End If

        ' These buttons are enabled first so the Select Case below can disable exactly the button
        ' for the view on screen.
        TS_Button_BzS.Enabled = True
        TS_Button_New.Enabled = True


        ' The view buttons are enabled again only without wdpAktiv, so the lock set above stays in
        ' force.
        If wdpAktiv = False Then
            TS_Button_Clear.Enabled = True
            TS_Button_Tabelle.Enabled = True
            TS_Button_Template.Enabled = True
        End If


        Select Case BzS_aktiv
            Case 1                     ' Aktion Bild, Symbole, Template
                ' The button for the current view is disabled so it cannot be clicked again.
                TS_Button_BzS.Enabled = False

            Case 2                              ' Button Symboltabelle
                TS_Button_Tabelle.Enabled = False
                TS_Button_New.Enabled = False

            Case 3                            ' Tabelle mit belegten Symbolen/ Anzeige Projekte
                TS_Button_Clear.Enabled = False
                TS_Button_New.Enabled = False

            Case 4                        ' Button Template
                TS_Button_Template.Enabled = False
                TS_Button_New.Enabled = False
                TS_Button_Löschen.Enabled = False
                TS_SplitButton_Load.Enabled = False

        End Select

        ' Repaints the form so the new enabled and visible states show at once.
        Refresh()

    End Sub

    '##################################################################
    '   TextBoxSymbolname zurücksetzen
    '##################################################################
    Private Sub TextBoxSymbolname_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxSymbolname.KeyPress


        ' Allows letters, digits, separator characters such as the space, control keys such as
        ' Backspace, and "_". For example, "Ventil 2_a" can be typed, while "-" or "." is
        ' swallowed by setting Handled.
        If Not (Char.IsDigit(e.KeyChar) Or Char.IsLetter(e.KeyChar) Or Char.IsSeparator(e.KeyChar) Or Char.IsControl(e.KeyChar) Or e.KeyChar.ToString = "_") Then
            e.Handled = True
        End If


    End Sub

    ' TextBoxSymbolname ändern
    '---------------------------------------------------
    Private Sub TextBoxSymbolname_TextChanged(sender As Object, e As EventArgs) Handles TextBoxSymbolname.TextChanged

        ' The placeholder text is shown in Farbe2 and real names in Farbe1, so the color tells
        ' which is shown.
        If TextBoxSymbolname.Text = TE_TextboxSymbolname Then
            TextBoxSymbolname.ForeColor = Farbe2
        Else
            TextBoxSymbolname.ForeColor = Farbe1

        End If

        ' Clearing the placeholder on focus, or showing it again, is no edit; LostFocus compares an
        ' emptied box with the saved name.
        If TextBoxSymbolname.Text <> "" And TextBoxSymbolname.Text <> TE_TextboxSymbolname Then ChangeSymbol = True

        ' Menuleiste_Refresh follows so the Save button reflects the new ChangeSymbol value.
        Infobereich()

        Menuleiste_Refresh()

    End Sub

    Private Sub TextBoxSymbolname_GotFocus(sender As Object, e As EventArgs) Handles TextBoxSymbolname.GotFocus

        ' On focus the placeholder is removed; the TextChanged that follows sees an empty text and
        ' does not set ChangeSymbol.
        If TextBoxSymbolname.Text = TE_TextboxSymbolname Then
            TextBoxSymbolname.ForeColor = Farbe1
            TextBoxSymbolname.Text = ""
        End If

    End Sub


    Private Sub TextBoxSymbolname_LostFocus(sender As Object, e As EventArgs) Handles TextBoxSymbolname.LostFocus


        ' A box left empty shows the placeholder again.
        If TextBoxSymbolname.Text = "" Then
            TextBoxSymbolname.ForeColor = Farbe2
            TextBoxSymbolname.Text = TE_TextboxSymbolname
        End If

        ' Compares against the name stored in the Einstellungen section of the loaded symbol file,
        ' with "" when it is missing.
        Dim Symbolname As String = XMLRead(Init.LetzteVorlage, "Einstellungen", "Symbolname", "")

        ' For example, stored "Pumpe" with box "Pumpe" leaves at once, and so does an empty stored
        ' name with the placeholder showing; any other combination marks the symbol as changed.
        If (Symbolname = "" And TextBoxSymbolname.Text = TE_TextboxSymbolname) Or Symbolname = TextBoxSymbolname.Text Then
            Exit Sub

        End If

        ChangeSymbol = True

        Infobereich()

        Menuleiste_Refresh()

    End Sub


    '##################################################################
    '   Bereich 1: Aktuells Symbol: Kategorien verändern
    '##################################################################
    Private Sub CB_Kategorie_TextChanged(sender As Object, e As EventArgs) Handles CB_Kategorie.TextChanged
        ' While StopRefresh is True a text set by code does not count as an edit;
        ' TextBoxNotiz_LostFocus sets it in this file.
        If StopRefresh Then Exit Sub
        ChangeSymbol = True

        Infobereich()

        Menuleiste_Refresh()

    End Sub

    ' Nutzerkategorieauswahl mit "x" löschen
    Private Sub CB_Kategorie_LostFocus(sender As Object, e As EventArgs) Handles CB_Kategorie.LostFocus


        ' An emptied category falls back to "Sonstiges" before it is stored in Kategorie. The
        ' assignment raises TextChanged, which marks the symbol as changed unless StopRefresh is
        ' set.
        If CB_Kategorie.Text = "" Then CB_Kategorie.Text = "Sonstiges"
        Kategorie = CB_Kategorie.Text

        Infobereich()

        Menuleiste_Refresh()


    End Sub


    '##################################################################
    '   Bereich 1: Aktuells Symbol: Notiz verändern
    '##################################################################
    Private Sub TextBoxNotiz_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TextBoxNotiz.KeyPress

        ' keine Anführungszeichen
        If e.KeyChar = """" Then
            ' A typed double quote is dropped by marking the key as handled.
            e.Handled = True
        End If

    End Sub

    Private Sub TextBoxNotiz_TextChanged(sender As Object, e As EventArgs) Handles TextBoxNotiz.TextChanged


        ' Skipped while TextBoxNotiz_LostFocus rewrites the text, so the rewrite is not taken as
        ' an edit.
        If StopRefresh Then Exit Sub

        ' NotizInhalt follows the box on every real edit.
        NotizInhalt = TextBoxNotiz.Text
        ChangeSymbol = True


        Infobereich()

        Menuleiste_Refresh()

    End Sub

    '   Notiz wird angepasst wenn "
    Private Sub TextBoxNotiz_LostFocus(sender As Object, e As EventArgs) Handles TextBoxNotiz.LostFocus


        Dim sNotiz As String

        ' StopRefresh stays True during the rewrite below so that the TextChanged handlers neither
        ' set ChangeSymbol nor copy intermediate text.
        StopRefresh = True

        sNotiz = TextBoxNotiz.Text
        ' A Nothing text is turned into "" so that Length and Replace below can be called.
        If IsNothing(sNotiz) = True Then
            sNotiz = ""
        End If

        If sNotiz.Length > 0 Then

            ' Removes quotes that KeyPress did not block, for example from pasting: Ein "Test"
            ' becomes Ein Test.
            sNotiz = sNotiz.Replace(Chr(34), "")

        End If
        ' Clearing before assigning forces the control to take the cleaned text.
        TextBoxNotiz.Text = ""
        TextBoxNotiz.Text = sNotiz
        NotizInhalt = sNotiz

        Infobereich()

        Menuleiste_Refresh()

        ' Reset at the end so later typing counts as an edit again.
        StopRefresh = False
    End Sub


    '##################################################################
    '   Ermitteln der verwendeten Symbole in den Projekten
    '##################################################################
    Private Sub SymImProj()

        ' Grid and counter start empty on every run.
        DGV_Projekte.Rows.Clear()
        Tabelle_in_Projekte = 0
        ' A fresh array with all entries False; it gathers the symbols of all matching projects
        ' together, while SymboleEinzelprojekt counts per project.
        ReDim SymboleImProjekt(MaxSymbolNummer)

        ' Searches every subfolder of the project folder for files named Projekt.xml.
        For Each Projektdatei As String In My.Computer.FileSystem.GetFiles(Backslash(Backslash(Backslash(WDPordner, True) + WDPProjektordner, True), True), FileIO.SearchOption.SearchAllSubDirectories, "Projekt.xml")

            ' Nur Projekte mit der ausgewählten Symboltabelle
            If XMLRead(Projektdatei, "PROGRAMM", "SymboleV11", "") = User_Symboltabellen(CB_Usertabellen.SelectedIndex + 1) Then

                ' Only projects whose SymboleV11 entry equals the chosen table get here.
                ' SelectedIndex is zero-based and User_Symboltabellen one-based, which gives the
                ' +1.
                Dim sProjekt As String = XMLRead(Projektdatei, "SysInfo", "Projekt", "")
                Dim AnzahlSymbole As Integer = 0
                Dim SymboleEinzelprojekt(MaxSymbolNummer) As Boolean
                Dim sGplan As String

                For i As Integer = 0 To MaxSymbolNummer
                    SymboleEinzelprojekt(i) = False
                Next

                ' GPLAN.DAT is looked for in the project folder named by the SysInfo Projekt
                ' entry, not in the folder where Projekt.xml was found.
                sGplan = Backslash(Backslash(Backslash(WDPordner, True) + WDPProjektordner, True) + sProjekt, True) + "GPLAN.DAT"

                If File.Exists(sGplan) Then
                    ' Counts only matching projects that have a GPLAN.DAT; those without one add
                    ' no grid row.
                    Tabelle_in_Projekte = Tabelle_in_Projekte + 1

                    ' GPLAN.DAT einlesen
                    Dim Leser As New StreamReader(sGplan, Encoding.Default)
                    ' The whole file is read into memory with the system's default ANSI code page
                    ' before it is parsed.
                    Dim Zeilen As New List(Of String)
                    Do While Not Leser.EndOfStream
                        Zeilen.Add(Leser.ReadLine())
                    Loop
                    Leser.Close()

                    Dim z As Integer
                    Dim Felder() As String
                    For z = 0 To Zeilen.Count - 1
                        ' Each line is split at "|"; a line with no "|" gives a single field and
                        ' is skipped by the length check.
                        Felder = Split(Zeilen(z), "|")
                        If Felder.Length > 4 Then
                            ' Only the fifth "|"-separated field counts as a symbol number, and
                            ' only numbers from 0 to 1379 are recorded. For example, the line
                            ' "a|b|c|d|17" marks symbol 17 in both arrays. Lines with fewer than
                            ' five fields, or with no such number in the fifth, are skipped.
                            If IsNumeric(Felder(4)) AndAlso CInt(Felder(4)) >= 0 AndAlso CInt(Felder(4)) <= MaxSymbolNummer Then
                                SymboleImProjekt(CInt(Felder(4))) = True
                                SymboleEinzelprojekt(CInt(Felder(4))) = True
                            End If
                        End If
                    Next

                    ' Anzahl der verwendeten Symbole im Projekt
                    For i As Integer = 0 To MaxSymbolNummer
                        ' Counts distinct numbers, not lines. For example, lines naming symbols
                        ' 17, 17 and 5 give 2.
                        If SymboleEinzelprojekt(i) Then AnzahlSymbole = AnzahlSymbole + 1
                    Next

                    ' One row per project: the project name and its number of distinct symbols.
                    DGV_Projekte.Rows.Add(sProjekt, AnzahlSymbole.ToString)
                End If

                ' Clearing the selection after each project keeps the grid from showing a
                ' preselected row.
                DGV_Projekte.ClearSelection()
            End If

        Next

    End Sub


    '##################################################################
    '   Suchen nach vorhandenen Symboltabellen
    '##################################################################
    Private Sub TabellenSuchen(ByVal sDir As String)


        Dim sVerzeichnis As String = ""
        Dim Original As Boolean

        ' The combo box and Anzahl_UT are reset so that combo items and table indexes are counted
        ' again from the start.
        CB_Usertabellen.Items.Clear()
        Anzahl_UT = 0

        ' Init-Array
        ReDim Sprache(0)
        ' These arrays are cut back to a single element, which discards the entries from an
        ' earlier scan.
        ReDim NameDAT_Datei(0)
        ReDim Template_Datei(0)
        ReDim Sym12Bild_Datei(0)
        ReDim Sym16Bild_Datei(0)
        ReDim Sym20Bild_Datei(0)
        ReDim Sym24Bild_Datei(0)
        ReDim Sym28Bild_Datei(0)

        ' letzte geöffnete Symboltabelle (aus der Optionsdatei auslesen)
        Dim sLetzteTabelle As String = Init.XMLRead(Options_Datei, "Option", "letzte Tabelle", "")

        ' Any exception ends the folder scan with a message. Tables accepted before that point
        ' stay in the list and the combo box.
        Try

            '**************************************************************
            '  Suchen der Verzeichnisse
            '**************************************************************
            For Each Verzeichnis As String In Directory.GetDirectories(sDir)
                ' The folder name is the text after the last separator. For example,
                ' "...\Tabellen\Meine" gives "Meine".
                sVerzeichnis = Path.GetFileName(Verzeichnis)

                '**************************************************************
                '  Suchen ob Originaldatei
                '**************************************************************
                Original = False
                ' SymOriginal(0) holds the number of entries in slots 1 and up. String.Equals
                ' compares case-sensitively against the lower-cased folder name, so a folder
                ' "Standard" matches only the entry "standard".
                For i As Integer = 1 To SymOriginal(0)
                    If String.Equals(SymOriginal(i), sVerzeichnis.ToLower) Then
                        Original = True
                    End If
                Next


                ' Folders that match an original table are skipped, so only user tables are
                ' listed.
                If Original = False Then

                    '**************************************************************
                    '  Suchen, ob *.dat vorhanden ist
                    '**************************************************************
                    If Dateinamen(sVerzeichnis, Anzahl_UT + 1) Then
                        ' Dateinamen gets the index this table would take. Only a True result
                        ' increases Anzahl_UT, so a rejected folder leaves no gap.
                        Anzahl_UT = Anzahl_UT + 1
                        ' ReDim Preserve grows the array by one and keeps the names already
                        ' stored.
                        ReDim Preserve User_Symboltabellen(Anzahl_UT)
                        User_Symboltabellen(Anzahl_UT) = sVerzeichnis


                        If File.Exists(NameDAT_Datei(Anzahl_UT)) Then

                            ' A non-empty description is put in parentheses after the folder name,
                            ' for example "Meine (Heizung)"; without a .dat file only the folder
                            ' name is listed.
                            Dim sBeschreibung As String = TableBeschreibungRead(NameDAT_Datei(Anzahl_UT))
                            If Not sBeschreibung = "" Then
                                sBeschreibung = " (" + sBeschreibung + ")"
                            End If
                            CB_Usertabellen.Items.Add(sVerzeichnis + sBeschreibung)

                        Else
                            CB_Usertabellen.Items.Add(sVerzeichnis)
                        End If

                        ' letzteTabelle is zero-based like the combo box, while Anzahl_UT is
                        ' one-based. For example, the third accepted table gives Anzahl_UT 3 and
                        ' letzteTabelle 2. This only lines up because a combo item is added for
                        ' every accepted table and for nothing else.
                        If sVerzeichnis = sLetzteTabelle Then letzteTabelle = Anzahl_UT - 1
                    End If
                End If

            Next

        Catch ex As Exception
            ' The exception text is shown in a message box and the scan ends there.
            MessageBox.Show(Me, ex.Message, TE_Programname, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        If WDPVersion = True And Anzahl_UT = 0 Then
            ' The placeholder item is not added to User_Symboltabellen, and Button1 is disabled
            ' only in this WDPVersion case with no tables.
            CB_Usertabellen.Items.Add("Keine User-Symboltabelle vorhanden")
            Button1.Enabled = False
        Else
            Button1.Enabled = True
        End If

    End Sub


End Class
