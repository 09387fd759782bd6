Imports System.IO
Imports Symbolgruppen_Editor2021

Public Class ProgrammTests

    <Fact>
    Public Sub Info_zeigt_Name_und_Version()
        Using u As New Umgebung
            Dim f As Hauptfenster = u.Starten()
            Dim Titel As String = "", Version As String = ""
            ' The handler reads both labels of the info window and then closes it.
            Umgebung.Beantworte(Of SplashScreen)(Sub(d)
                                                     Titel = d.LabelTitel.Text
                                                     Version = d.LabelVersion.Text
                                                     d.Close()
                                                 End Sub)
            f.TS_Button_Info.PerformClick()
            Assert.Equal("Symbolgruppen Editor 2021", Titel)
            Assert.Equal("Version 2021.1.0.0", Version)
        End Using
    End Sub

    <Fact>
    Public Sub Optionen_gelten_nach_dem_Neustart()
        Using u As New Umgebung
            Dim f As Hauptfenster = u.Starten()
            Assert.False(Init.Expertenmodus)
            Umgebung.Beantworte(Of Optionen)(Sub(d)
                                                 ' Checking expert mode, choosing start entry 2 and
                                                 ' confirming must switch the mode on at once and
                                                 ' store "True" in the options file.
                                                 d.CheckBoxExpertenmodus.Checked = True
                                                 d.ComboBoxStart.SelectedIndex = 2
                                                 d.ButtonOK.PerformClick()
                                             End Sub)
            f.TS_Button_Option.PerformClick()
            Assert.True(Init.Expertenmodus)
            Assert.Equal("True", Init.XMLRead(u.OptionsDatei, "Option", "Expertenmodus", ""))
            ' Resetting the flag before the restart shows that the restarted window reads expert
            ' mode back from the file: the clear panel, the used-symbols checkbox and Button1 on
            ' the table page must all be visible.
            Init.Expertenmodus = False
            f = u.Neustart()
            Assert.True(f.PanelTabClear.Visible)
            Assert.True(f.CheckBox_verwendeteSymbole.Visible)
            f.TS_Button_Tabelle.PerformClick()
            Assert.True(f.Button1.Visible)
        End Using
    End Sub

    ''' <summary>Erst eine Template-Sicherung, dann ein Löschen: der Verlauf listet beide, die Sicherung vor dem Löschen bringt Symbol 390 zurück, auch in die Listen.</summary>
    <Fact>
    Public Sub Verlauf_listet_Protokolle_und_schreibt_eine_Sicherung_sichtbar_zurück()
        Using u As New Umgebung
            Dim f As Hauptfenster = FreiBelegtTests.Öffne(u)
            ' The template save writes the SGE_Tabelle_*.VST log; the confirmed clear of 390 then
            ' writes SGE_Clear_*.VSL and removes 390's original line.
            f.TS_Button_Template.PerformClick()
            TemplateTests.Speichern(f)
            f.TS_Button_Clear.PerformClick()
            FreiBelegtTests.Markiere(f.DGV_belegteSymbole, "0390", 4)
            Umgebung.BeantworteMeldung(DialogResult.Yes)
            f.Button_Clear.PerformClick()
            Dim DAT As String = Path.Combine(u.WDP, "Symbole", "US", "US_DATA.DAT")
            Assert.DoesNotContain("Gleisbild|1|0390|Signal|0|0|2", File.ReadAllLines(DAT, Text.Encoding.Default))

            Dim Protokolle As String() = {}, Gezeigt As Boolean = False, Bestätigt As Boolean = False
            ' Gezeigt makes the handler act only on its first call; Max picks the backup name that
            ' sorts last.
            Umgebung.Beantworte(Of Historie)(Sub(d)
                                                 If Gezeigt Then Exit Sub
                                                 Gezeigt = True
                                                 Protokolle = d.ListBoxVerlauf.Items.Cast(Of String).ToArray
                                                 d.ListBoxSicherungen.SelectedItem = d.ListBoxSicherungen.Items.Cast(Of String).Max
                                                 ' Any form that opens during the restore is answered
                                                 ' with Yes; on the first call only, OK is also
                                                 ' registered for the message that follows.
                                                 Umgebung.Beantworte(Of Form)(Sub(m)
                                                                                  m.DialogResult = DialogResult.Yes
                                                                                  If Bestätigt Then Exit Sub
                                                                                  Bestätigt = True
                                                                                  Umgebung.BeantworteMeldung(DialogResult.OK)
                                                                              End Sub)
                                                 ' The restore runs while the history window is open,
                                                 ' and closing it afterwards lets the toolbar click
                                                 ' return.
                                                 d.ButtonWiederherstellen.PerformClick()
                                                 d.Close()
                                             End Sub)
            f.TS_Button_Historie.PerformClick()
            Assert.Contains(Protokolle, Function(p) p.StartsWith("SGE_Clear_") And p.EndsWith(".VSL"))
            Assert.Contains(Protokolle, Function(p) p.StartsWith("SGE_Tabelle_") And p.EndsWith(".VST"))
            Assert.Contains("Gleisbild|1|0390|Signal|0|0|2", File.ReadAllLines(DAT, Text.Encoding.Default))
            Assert.NotEqual(Standardfarbe.ToArgb, FreiBelegtTests.Blattpixel(u, 28, 390))
            ' Das Programm zeigt die Tabelle sofort, wie sie nun auf der Platte steht.
            Assert.Contains("0390", FreiBelegtTests.Nummern(f.DGV_belegteSymbole))
            Assert.DoesNotContain("0390", FreiBelegtTests.Nummern(f.DGV_freieSymbole))
        End Using
    End Sub

    ''' <summary>Ohne PDF meldet der Knopf MB_Hilfe1; eine PDF mit dem Namen, den Help_Dateien_ermitteln sucht, bietet ihre Sprache an.</summary>
    <Fact>
    Public Sub Hilfe_sucht_die_PDF_im_Programmordner()
        Using u As New Umgebung
            Dim f As Hauptfenster = u.Starten()
            Dim Gemeldet As Boolean = False
            ' Any form that opens here is taken as the message about the missing PDF and is
            ' answered with OK.
            Umgebung.Beantworte(Of Form)(Sub(d)
                                             Gemeldet = True
                                             d.DialogResult = DialogResult.OK
                                         End Sub)
            f.TS_SplitButton_Help.PerformButtonClick()
            Assert.True(Gemeldet)
            Assert.False(f.ToolStripHelpItemENG.Available)
            ' The file name must match exactly: main folder, "Symbolgruppen-Editor ", MyVersion
            ' and "_ENG.pdf"; the content is only a PDF header line.
            Dim Hilfe As String = Path.Combine(Init.Hauptordner, "Symbolgruppen-Editor " & Init.MyVersion & "_ENG.pdf")
            File.WriteAllText(Hilfe, "%PDF-1.4")
            ' Finally removes the file even if an assertion fails, so later tests start without a
            ' help PDF.
            Try
                f = u.Neustart()
                Assert.True(f.ToolStripHelpItemENG.Available)
                Assert.False(f.ToolStripHelpItemDEU.Available)
            Finally
                File.Delete(Hilfe)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Beenden_fragt_bei_Änderungen_und_leert_die_Dateiliste()
        ' This option entry clears the recent-file list on exit.
        Using u As New Umgebung("<Eintrag Name=""Dateiliste löschen"" Wert=""True"" />")
            Dim f As Hauptfenster = u.Starten()
            ' Saving one symbol file puts exactly one entry under the load button.
            SymboldateiTests.SymbolSpeichern(u, f)
            Assert.Equal(1, f.TS_SplitButton_Load.DropDownItems.Count)
            ' Editing the note marks a change, so exit asks first; No keeps the window open, and
            ' Yes closes it.
            f.TextBoxNotiz.Text = "geändert"
            Umgebung.BeantworteMeldung(DialogResult.No)
            f.TS_Button_Exit.PerformClick()
            Assert.True(f.Visible)
            Umgebung.BeantworteMeldung(DialogResult.Yes)
            f.TS_Button_Exit.PerformClick()
            Assert.False(f.Visible)
            ' GetLastFiles returns only files that still exist, so an empty result means the list
            ' was cleared.
            Assert.Empty(_LastFiles.GetLastFiles(Init._Datafile.FullName))
        End Using
    End Sub

End Class
