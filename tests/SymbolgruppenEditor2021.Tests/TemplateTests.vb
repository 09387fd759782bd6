Imports System.IO
Imports System.Xml.Linq
Imports Symbolgruppen_Editor2021

Public Class TemplateTests

    ''' <summary>Startet wie mit /betav (Symbolgruppen mit Flex und Varianten bleiben gelistet) und öffnet das Template der Tabelle.</summary>
    Private Shared Function Öffne(ByVal u As Umgebung, ByVal cc As String) As Hauptfenster
        ' Beta is set before Starten. The Umgebung constructor resets it to False, so every test
        ' that needs it sets it again.
        Init.Beta = True
        Dim f As Hauptfenster = u.Starten()
        TabellenTests.WähleTabelle(f, cc)
        f.TS_Button_Template.PerformClick()
        Return f
    End Function

    ''' <summary>
    ''' OnCellContentClick is protected, so it is raised by reflection after setting the current
    ''' cell, as a real click would.
    ''' </summary>
    Private Shared Sub Zellklick(ByVal Tabelle As DataGridView, ByVal Spalte As Integer, ByVal Zeile As Integer)
        Tabelle.CurrentCell = Tabelle(Spalte, Zeile)
        GetType(DataGridView).GetMethod("OnCellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Tabelle, {New DataGridViewCellEventArgs(Spalte, Zeile)})
    End Sub

    ''' <summary>
    ''' The OK for the message after saving is queued before the click, since PerformClick returns
    ''' only once that modal box closes.
    ''' </summary>
    Friend Shared Sub Speichern(ByVal f As Hauptfenster)
        Umgebung.BeantworteMeldung(DialogResult.OK)
        f.Button_Save.PerformClick()
    End Sub

    ''' <summary>
    ''' The template is read from disk, so the asserts see what the file holds rather than what the
    ''' grids show.
    ''' </summary>
    Private Shared Function Template(ByVal u As Umgebung, ByVal cc As String) As XElement
        Return XDocument.Load(Path.Combine(u.WDP, "Symbole", cc, cc & "_SGTemplate.DAT")).Root
    End Function

    ''' <summary>Die Zellen einer Variante als "x,y" → Inhalt (mit "car" bei CarNo und "fx" bei FlexibleX).</summary>
    Private Shared Function Zellen(ByVal Variante As XElement) As Dictionary(Of String, String)
        Return Variante.Elements("Element").ToDictionary(Function(e) e.@x & "," & e.@y,
                                                         Function(e) e.Value & If(e.@CarNo = "1", " car", "") & If(e.@FlexibleX = "1", " fx", ""))
    End Function

    Private Shared Function Gruppe(ByVal Wurzel As XElement, ByVal Name As String) As XElement
        ' Only groups directly under the first Group element are searched. Single throws when no
        ' group or several groups carry the name.
        Return Wurzel.Element("Group").Elements("Group").Single(Function(g) g.@Name = Name)
    End Function

    <Fact>
    Public Sub Gruppe_Symbolgruppe_Zeichnung_Flex_und_Variante_werden_gespeichert_und_neu_gelesen()
        Using u As New Umgebung
            Dim f As Hauptfenster = Öffne(u, "US")
            f.ButtonNeuGruppe.PerformClick()
            Dim Symbol As String = ""
            ' ButtonICO opens Gruppensymbol. Item 1 is picked there and its ImageKey kept to
            ' compare with GroupSymNr of the new group Neu.
            Umgebung.Beantworte(Of Gruppensymbol)(Sub(d)
                                                      d.ListViewSymbole.Items(1).Selected = True
                                                      Symbol = d.ListViewSymbole.Items(1).ImageKey
                                                      d.ButtonOK.PerformClick()
                                                  End Sub)
            f.ButtonICO.PerformClick()
            Umgebung.Beantworte(Of NoTabelCheck)(Sub(d)
                                                     d.CheckedListTabellen.SetItemChecked(d.CheckedListTabellen.Items.IndexOf("EU"), True)
                                                     d.ButtonOK.PerformClick()
                                                 End Sub)
            ' A left click on column 3 of group row 0 opens NoTabelCheck, answered above with EU
            ' checked. OnCellMouseClick is protected and called by reflection.
            GetType(DataGridView).GetMethod("OnCellMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.DGV_Group, {New DataGridViewCellMouseEventArgs(3, 0, 1, 1, New MouseEventArgs(MouseButtons.Left, 1, 1, 1, 0))})
            Umgebung.Beantworte(Of NeuesTemplateDimension)(Sub(d)
                                                               d.NumericX.Value = 3
                                                               d.NumericY.Value = 2
                                                               d.ButtonOK.PerformClick()
                                                           End Sub)
            f.ButtonNeuSG.PerformClick()
            ' With template row 364 selected, drawing cell (0, 0) becomes 0364 at 1,1. The flex
            ' click on (1, 0) with flex row 1 gives -1 with FlexibleX at 2,1.
            f.DGV_Template.CurrentCell = f.DGV_Template(1, 364)
            Zellklick(f.DGV_SGzeichnen, 0, 0)
            f.ButtonFlexXSG.PerformClick()
            f.DGV_Flex.CurrentCell = f.DGV_Flex(0, 1)
            Zellklick(f.DGV_FlexZeichnen, 1, 0)
            ' ToolStripMenuItem34 and ButtonCopyRotation must leave a Variant turned by 90° in the
            ' saved file.
            f.ToolStripMenuItem34.PerformClick()
            ' Ein Mausklick auf die Zeile der Variante (CurrentCell zu setzen meldet unter Mono die Auswahl ohne aktuelle Zeile).
            Dim Zeile As Rectangle = f.DGV_Rotation.GetCellDisplayRectangle(0, 1, False)
            GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.DGV_Rotation, {New MouseEventArgs(MouseButtons.Left, 1, Zeile.X + 5, Zeile.Y + 5, 0)})
            f.ButtonCopyRotation.PerformClick()
            Speichern(f)

            Dim Neu As XElement = Gruppe(Template(u, "US"), "Neu")
            Assert.Equal(Symbol, Neu.@GroupSymNr)
            Assert.Equal("EU", Neu.Element("NotForSym").Value)
            Dim SG As XElement = Neu.Element("SymbolGroup")
            Assert.Equal({"3", "2", "X"}, {SG.@DimensionX, SG.@DimensionY, SG.@Flexible})
            Assert.Equal("0364", Zellen(SG.Element("Main"))("1,1"))
            Assert.Equal("-1 fx", Zellen(SG.Element("Main"))("2,1"))
            Assert.Equal("90", SG.Element("Variant").@Rotate)
            ' Die Variante ist die gedrehte Hauptvariante: Zelle (1, 1) liegt nach 90° in der letzten Spalte.
            Assert.Equal("0364", Zellen(SG.Element("Variant"))("2,1"))

            ' Refresh reloads after a Yes. The grids must show the group, one symbol group, two
            ' rotation rows (Main and the variant) and the tooltip of the drawn cell.
            Umgebung.BeantworteMeldung(DialogResult.Yes)
            f.Button_Refresh.PerformClick()
            Assert.Equal("Neu", f.DGV_Group(2, 0).Value)
            Assert.Equal(1, f.DGV_Symbolgroup.RowCount)
            Assert.Equal(2, f.DGV_Rotation.RowCount)
            Assert.Equal("Symbolnummer 364", f.DGV_SGzeichnen(0, 0).ToolTipText)
        End Using
    End Sub

    ''' <summary>Nach dem Umbenennen einer Gruppe und einer Symbolgruppe gehen Tab und Pfeil rechts weiter, die Namen bleiben.</summary>
    <Fact>
    Public Sub Tasten_nach_dem_Umbenennen_in_den_Gruppentabellen()
        Using u As New Umgebung
            Dim f As Hauptfenster = u.Starten()
            TabellenTests.WähleTabelle(f, "EU")
            f.TS_Button_Template.PerformClick()
            Umgebung.Beantworte(Of NeuesTemplateDimension)(Sub(d) d.ButtonOK.PerformClick())
            f.ButtonNeuSG.PerformClick()
            ' ProcessDialogKey is protected; invoking it handles each key as if pressed while
            ' editing.
            Dim Taste As Reflection.MethodInfo = GetType(DataGridView).GetMethod("ProcessDialogKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            For Each Tabelle As DataGridView In {f.DGV_Symbolgroup, f.DGV_Group}
                ' The name is in column 2 of DGV_Group and column 1 of DGV_Symbolgroup.
                Dim Spalte As Integer = If(Tabelle Is f.DGV_Group, 2, 1)
                Tabelle.CurrentCell = Tabelle(Spalte, 0)
                Tabelle.BeginEdit(True)
                Tabelle.EditingControl.Text = "Bahnhof"
                ' Tab and Right, twice each, must end the edit and move on without losing Bahnhof.
                For Each k As Keys In {Keys.Tab, Keys.Right, Keys.Tab, Keys.Right}
                    Taste.Invoke(Tabelle, {k})
                Next
                Assert.Equal("Bahnhof", Tabelle(Spalte, 0).Value)
            Next
            Assert.True(Init.ChangeTemplate)
        End Using
    End Sub

    <Fact>
    Public Sub Verschieben_Ausschneiden_und_Einfügen_stehen_in_der_gespeicherten_Datei()
        Using u As New Umgebung
            Dim f As Hauptfenster = Öffne(u, "EU")
            Umgebung.Beantworte(Of NeuesTemplateDimension)(Sub(d) d.ButtonOK.PerformClick())
            ' The new symbol group lands in row 1 below Weiche links, and moving it up puts Neu
            ' first in Gleise.
            f.ButtonNeuSG.PerformClick()
            f.DGV_Symbolgroup.CurrentCell = f.DGV_Symbolgroup(1, 1)
            f.ButtonMoveUpSG.PerformClick()
            Speichern(f)
            Assert.Equal({"Neu", "Weiche links"}, Gruppe(Template(u, "EU"), "Gleise").Elements("SymbolGroup").Select(Function(s) s.@Name))

            ' Row 1 now holds Weiche links. It is cut, a group Neu is created and saved, and
            ' pasting on group row 1 must move the symbol group into Neu.
            f.DGV_Symbolgroup.CurrentCell = f.DGV_Symbolgroup(1, 1)
            f.ButtonAusschneidenSG.PerformClick()
            f.ButtonNeuGruppe.PerformClick()
            Speichern(f)
            f.DGV_Group.CurrentCell = f.DGV_Group(2, 1)
            f.ButtonEinfügenSG.PerformClick()
            Assert.True(Init.ChangeTemplate)
            Speichern(f)
            Dim Wurzel As XElement = Template(u, "EU")
            Assert.Equal({"Neu"}, Gruppe(Wurzel, "Gleise").Elements("SymbolGroup").Select(Function(s) s.@Name))
            Assert.Equal({"Weiche links"}, Gruppe(Wurzel, "Neu").Elements("SymbolGroup").Select(Function(s) s.@Name))
        End Using
    End Sub

    ''' <summary>Sym_SGTemplate.DAT des WDP hat maxID 500: erst die Symbolgruppen, dann die Gruppen bekommen Nummern darüber.</summary>
    <Fact>
    Public Sub Neu_nummerieren_zählt_ab_der_höchsten_ID_des_WDP()
        Using u As New Umgebung
            Dim f As Hauptfenster = Öffne(u, "EU")
            ' The handler answers every dialog with Yes. Beantworte repeats an answer every 5
            ' ticks while a dialog stays open, so Gefragt ensures the OK for the following message
            ' is queued only once.
            Dim Gefragt As Boolean = False
            Umgebung.Beantworte(Of Form)(Sub(d)
                                             d.DialogResult = DialogResult.Yes
                                             If Gefragt Then Exit Sub
                                             Gefragt = True
                                             Umgebung.BeantworteMeldung(DialogResult.OK)
                                         End Sub)
            f.Button_Renumber.PerformClick()
            Dim Wurzel As XElement = Template(u, "EU")
            ' Starting from maxID 500, the symbol group gets 501 and its group 502, which becomes
            ' maxID. The top Group element keeps ID 1.
            Assert.Equal("502", Wurzel.@maxID)
            Assert.Equal("502", Gruppe(Wurzel, "Gleise").@ID)
            Assert.Equal("501", Gruppe(Wurzel, "Gleise").Element("SymbolGroup").@ID)
            Assert.Equal("1", Wurzel.Element("Group").@ID)
        End Using
    End Sub

    ''' <summary>SchreibeXML nach XML_laden gibt Gruppen, Varianten und Sonderwerte (-1, -2, -300 mit CarNo, 4010) unverändert zurück.</summary>
    <Fact>
    Public Sub Speichern_und_Neuladen_geben_dasselbe_Template()
        Using u As New Umgebung
            ' The file is read before the window opens, then saved unchanged and compared cell by
            ' cell, including the CarNo and FlexibleX markers.
            Dim Vorher As XElement = Template(u, "EU")
            Dim f As Hauptfenster = Öffne(u, "EU")
            Speichern(f)
            Dim Nachher As XElement = Template(u, "EU")
            Dim SG1 As XElement = Gruppe(Vorher, "Gleise").Element("SymbolGroup"), SG2 As XElement = Gruppe(Nachher, "Gleise").Element("SymbolGroup")
            Assert.Equal(Gruppe(Vorher, "Gleise").@GroupSymNr, Gruppe(Nachher, "Gleise").@GroupSymNr)
            Assert.Equal(Zellen(SG1.Element("Main")), Zellen(SG2.Element("Main")))
            Assert.Equal(Zellen(SG1.Element("Variant")), Zellen(SG2.Element("Variant")))
            Assert.Equal("90", SG2.Element("Variant").@Rotate)
            ' After a refresh and a second save, the file text must equal the first save exactly.
            Dim Datei As String = File.ReadAllText(Path.Combine(u.WDP, "Symbole", "EU", "EU_SGTemplate.DAT"))
            Umgebung.BeantworteMeldung(DialogResult.Yes)
            f.Button_Refresh.PerformClick()
            Speichern(f)
            Assert.Equal(Datei, File.ReadAllText(Path.Combine(u.WDP, "Symbole", "EU", "EU_SGTemplate.DAT")))
        End Using
    End Sub

    ''' <summary>Aus 3 x 2 wird 2 x 2: die Zellen der ersten beiden Spalten bleiben, in der Variante (90°) die ersten beiden Zeilen.</summary>
    <Fact>
    Public Sub Verkleinern_behält_die_Zellen_die_noch_passen()
        Using u As New Umgebung
            Dim f As Hauptfenster = Öffne(u, "EU")
            ' Only X shrinks from 3 to 2; Y keeps its 2.
            Umgebung.Beantworte(Of NeuesTemplateDimension)(Sub(d)
                                                               d.NumericX.Value = 2
                                                               d.ButtonOK.PerformClick()
                                                           End Sub)
            f.ButtonAbmessungSG.PerformClick()
            Speichern(f)
            Dim SG As XElement = Gruppe(Template(u, "EU"), "Gleise").Element("SymbolGroup")
            Assert.Equal(New Dictionary(Of String, String) From {{"1,1", "0364"}, {"2,1", "0365"}, {"1,2", "-2"}, {"2,2", "0300 car"}}, Zellen(SG.Element("Main")))
            Assert.Equal(New Dictionary(Of String, String) From {{"1,1", "-2"}, {"2,1", "0364"}, {"1,2", "-1"}, {"2,2", "0365"}}, Zellen(SG.Element("Variant")))
        End Using
    End Sub

    ''' <summary>Nach oben schieben: Zeile 2 wird Zeile 1, die oberste Zeile läuft unten wieder ein und ist leer.</summary>
    <Fact>
    Public Sub Verschieben_leert_die_umlaufende_Zeile()
        Using u As New Umgebung
            Dim f As Hauptfenster = Öffne(u, "EU")
            ' After moving up, Main row 1 holds the former row 2, and row 2 holds only -1, the
            ' empty value.
            f.Button_oben.PerformClick()
            Speichern(f)
            Dim Main As Dictionary(Of String, String) = Zellen(Gruppe(Template(u, "EU"), "Gleise").Element("SymbolGroup").Element("Main"))
            Assert.Equal({"-2", "0300 car", "4010"}, {Main("1,1"), Main("2,1"), Main("3,1")})
            Assert.Equal({"-1", "-1", "-1"}, {Main("1,2"), Main("2,2"), Main("3,2")})
        End Using
    End Sub

End Class
