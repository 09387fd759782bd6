' Keeps the symbol-group template in memory and on disk, and builds the icon lists and grids used
' to edit it. SchreibeXML walks the group and symbol-group arrays in the order of SortGroup and
' SortSG and writes them through WriteVariante and the attribute helpers. ReadVariante is the
' matching reader for one variant. Template_laden and Template_Refresh reload the selected table's
' template and refill the grids. Save, renumber and move buttons change the file or the sort
' arrays and then refill the grids. Many steps set or clear shared flags such as ChangeTemplate
' and the *Refresh switches.
Imports System.Xml
Imports System.Text
Imports System.IO

Partial Public Class Hauptfenster
    Inherits System.Windows.Forms.Form

#Region "Subroutinen für Templateverwaltung"

#Region "Speichern"
    ''' <summary>
    ''' Builds the whole document in memory and writes it to FileName in one Save call, so a failure
    ''' before that call leaves the old file untouched. The tree is SymbolGroups, then one fixed
    ''' wrapper Group, then each group with its SymbolGroup children, then Main and Variant elements
    ''' per symbol group.
    ''' </summary>
    Private Sub SchreibeXML(ByVal FileName As String)
        'erstellt Datei und schreibt vorhandene Daten sauber formatiert ins XML-Format
        Dim xmlsgg As XmlElement 'Gruppe
        Dim NodeToBeAdded As XmlElement
        Dim SGroupNode As XmlElement 'Symbolgruppe
        Dim k, j, i, z, n, v As Integer

        Dim xmlDoc As New System.Xml.XmlDocument
        Dim xmlDeclaration As XmlDeclaration = xmlDoc.CreateXmlDeclaration("1.0", Nothing, Nothing)
        xmlDoc.AppendChild(xmlDeclaration)

        'Root-Element erzeugen SymbolGroups
        Dim xmleo1 As XmlElement = xmlDoc.CreateElement("SymbolGroups")
        ' The root carries the current XMLMaxID, which HoleMaxID later reads back as the starting
        ' point for renumbering.
        Call SetXMLElementAttribute(xmleo1, "maxID", XMLMaxID.ToString)
        xmlDoc.AppendChild(xmleo1)

        ' A single fixed wrapper group with ID 1 holds every real group; RenumberID relies on this
        ' by fetching the first Group under the root and numbering only its children.
        Dim xmlGruppeSG As XmlElement = xmlDoc.CreateElement("Group")
        Call SetXMLElementAttribute(xmlGruppeSG, "Name", "Symbolgruppen")
        Call SetXMLElementAttribute(xmlGruppeSG, "GroupSymNr", "-14")
        Call SetXMLElementAttribute(xmlGruppeSG, "Toolbar", "1")
        Call SetXMLElementAttribute(xmlGruppeSG, "ID", "1")
        xmlDoc.DocumentElement.AppendChild(xmlGruppeSG)

        ' Index 0 of Gruppen is never written, and the order comes from SortGroup rather than the
        ' array order. For example, with SortGroup = {_, 3, 1, 2}, group 3 is written first.
        ' Groups flagged Clear are skipped.
        For i = 1 To UBound(Gruppen)
            k = SortGroup(i)
            If Gruppen(k).Clear = False Then
                'xmlgg-Element erzeugen Gruppe
                xmlsgg = xmlDoc.CreateElement("Group")
                Call SetXMLElementAttribute(xmlsgg, "Name", Gruppen(k).Name)
                Call SetXMLElementAttribute(xmlsgg, "GroupSymNr", Format(Gruppen(k).Icon))
                Call SetXMLElementAttribute(xmlsgg, "ID", CStr(Gruppen(k).XMLID))  'neu 20.03.2019
                xmlGruppeSG.AppendChild(xmlsgg)
                ' Each entry of NoTabel from 1 to NoTabelGesamt becomes one NotForSym child
                ' holding its text; a count of zero writes no such children.
                If Gruppen(k).NoTabelGesamt > 0 Then 'wenn SG für mindestens eine Tabelle nicht erlaubt ist
                    For j = 1 To Gruppen(k).NoTabelGesamt
                        'NotForSym erzeugen
                        NodeToBeAdded = xmlDoc.CreateElement("NotForSym")
                        NodeToBeAdded.InnerText = Gruppen(k).NoTabel(j)
                        xmlsgg.AppendChild(NodeToBeAdded)
                    Next j
                End If
                'SGroup-Element erzeugen
                For z = 1 To UBound(Symbolgruppen)
                    ' j is reused here as the symbol-group index after serving as the NotForSym
                    ' counter above; SortSG gives the output order of symbol groups within each
                    ' group.
                    j = SortSG(z)
                    If Symbolgruppen(j).Clear = False Then
                        ' Symbol groups are matched to their group by the in-memory ID, while the
                        ' file stores XMLID. Every symbol group is scanned once for each group, so
                        ' each one lands under the group whose ID equals its GroupID.
                        If Gruppen(k).ID = Symbolgruppen(j).GroupID Then
                            SGroupNode = xmlDoc.CreateElement("SymbolGroup")
                            Call SetXMLElementAttribute(SGroupNode, "Name", Symbolgruppen(j).Name)
                            Call SetXMLElementAttribute(SGroupNode, "Info", Symbolgruppen(j).Info)
                            Call SetXMLElementAttribute(SGroupNode, "DimensionX", Format(Symbolgruppen(j).DimensionX))
                            Call SetXMLElementAttribute(SGroupNode, "DimensionY", Format(Symbolgruppen(j).DimensionY))
                            ' Flexible is written only when it sorts after the empty string, so an
                            ' empty value leaves the attribute out of the file.
                            If Symbolgruppen(j).Flexible > "" Then
                                Call SetXMLElementAttribute(SGroupNode, "Flexible", Symbolgruppen(j).Flexible)
                            End If
                            Call SetXMLElementAttribute(SGroupNode, "ID", CStr(Symbolgruppen(j).XMLID))
                            xmlsgg.AppendChild(SGroupNode)
                            If Symbolgruppen(j).NoTabelGesamtSG > 0 Then 'wenn SG für mindestens eine Tabelle nicht erlaubt ist
                                For n = 1 To Symbolgruppen(j).NoTabelGesamtSG
                                    'NotForSym erzeugen
                                    NodeToBeAdded = xmlDoc.CreateElement("NotForSym")
                                    NodeToBeAdded.InnerText = Symbolgruppen(j).NoTabelSG(n)
                                    SGroupNode.AppendChild(NodeToBeAdded)
                                Next n
                            End If

                            ' Main is always written, even for an otherwise empty symbol group;
                            ' variants from index 1 upward are written only when not flagged
                            ' Clear.
                            Call WriteVariante(SGroupNode, Symbolgruppen(j).Main, "Main")

                            For v = 1 To UBound(Symbolgruppen(j).Variante)
                                If Symbolgruppen(j).Variante(v).Clear = False Then
                                    Call WriteVariante(SGroupNode, Symbolgruppen(j).Variante(v), "Variant")
                                End If
                            Next v
                        End If
                    End If
                Next z
            End If
        Next i
        ' ChangeTemplate is reset only after the save succeeds, so an exception in Save leaves the
        ' template marked as changed.
        xmlDoc.Save(FileName)
        ChangeTemplate = False
    End Sub

    ''' <summary>
    ''' Appends one element named Name (either "Main" or "Variant") under Node and one Element child
    ''' per entry of Variante.Elemente from index 1, skipping index 0. ReadVariante reverses this
    ''' format.
    ''' </summary>
    Private Sub WriteVariante(ByRef Node As XmlElement, ByRef Variante As SVariante, ByVal Name As String)

        Dim NewRoot As XmlElement = Node.OwnerDocument.CreateElement(Name)
        ' A Main element drops Rotate when it is 0, while a Variant always carries Rotate, even
        ' "0". ReadVariante reads a missing Rotate as 0, so both forms load the same way.
        If Name = "Main" Then
            Call SetXMLElementAttributeIfNotZero(NewRoot, "Rotate", Variante.Rotate)
        Else
            Call SetXMLElementAttributeEvenIfZero(NewRoot, "Rotate", Variante.Rotate)
        End If
        Node.AppendChild(NewRoot)

        Dim Ele As XmlElement
        For i As Integer = 1 To UBound(Variante.Elemente)
            Ele = Node.OwnerDocument.CreateElement("Element")
            Call SetXMLElementAttribute(Ele, "x", Format(Variante.Elemente(i).X))
            Call SetXMLElementAttribute(Ele, "y", Format(Variante.Elemente(i).Y))
            Call SetXMLElementAttributeIfNotZero(Ele, "FlexibleX", Variante.Elemente(i).FlexibleX)
            Call SetXMLElementAttributeIfNotZero(Ele, "FlexibleY", Variante.Elemente(i).FlexibleY)
            ' Symbol numbers of 0 or more are written zero-padded to four digits, for example 7
            ' becomes "0007". The special value -300 becomes "0300" plus CarNo="1", so a plain 300
            ' and -300 stay distinct. Any other negative value, such as -1, is written as it is.
            If Variante.Elemente(i).SymNr > -1 Then
                Ele.InnerText = Format(Variante.Elemente(i).SymNr, "0000")
            Else
                If Variante.Elemente(i).SymNr = -300 Then
                    'Sondersymbole zu Symbolausgabe machen
                    Call SetXMLElementAttributeIfNotZero(Ele, "CarNo", 1)   'siehe auch bei xmlschreiben
                    Ele.InnerText = Format(300, "0000")
                Else
                    Ele.InnerText = CStr(Variante.Elemente(i).SymNr)
                End If
            End If
            NewRoot.AppendChild(Ele)
        Next i
    End Sub

    ''' <summary>
    ''' Rebuilds Variante from one Main or Variant element. Missing attributes come back from
    ''' GetXMLElementAttribute as "", and Val turns "" into 0, so absent Rotate, FlexibleX,
    ''' FlexibleY and CarNo all read as 0.
    ''' </summary>
    Private Sub ReadVariante(ByRef Node As XmlElement, ByRef Variante As SVariante)

        Dim ele As XmlElement
        Dim car As Integer
        Variante.Rotate = Val(GetXMLElementAttribute(Node, "Rotate"))
        Variante.Clear = False
        ' Slot 0 is kept as an unused placeholder, so the first element read lands at index 1,
        ' matching the 1-based loops in WriteVariante.
        ReDim Variante.Elemente(0)
        ' Only Element nodes that have both an x and a y attribute are taken; an Element lacking
        ' either one is silently dropped.
        For Each ele In Node.SelectNodes("Element[@x][@y]")
            ReDim Preserve Variante.Elemente(0 To UBound(Variante.Elemente) + 1)
            With Variante.Elemente(UBound(Variante.Elemente))
                .X = Val(GetXMLElementAttribute(ele, "x"))
                .Y = Val(GetXMLElementAttribute(ele, "y"))
                'neu 10.05.2018——————————————————————————————————————————————————————————————
                .FlexibleX = Val(GetXMLElementAttribute(ele, "FlexibleX"))
                .FlexibleY = Val(GetXMLElementAttribute(ele, "FlexibleY"))
                'neu 10.05.2018 ende———————————————————————————————————————————————————————
                car = Val(GetXMLElementAttribute(ele, "CarNo"))
                ' Val("0007") gives 7. An element written as "0300" with CarNo="1" is turned back
                ' into -300, which reverses the special case in WriteVariante.
                .SymNr = Val(ele.InnerText)
                If car = 1 Then .SymNr = -300 'Sonderzeichen zuweisen
            End With
        Next ele
    End Sub


    ''' <summary>
    ''' Overwrites the attribute if it already exists, otherwise creates it, so calling it twice
    ''' with the same name never produces a duplicate attribute. Under On Error Resume Next, a
    ''' statement that raises an error is skipped and the method carries on.
    ''' </summary>
    Public Sub SetXMLElementAttribute(ByRef Node As XmlElement, ByVal AttrName As String, ByVal Value As String)
        On Error Resume Next
        Dim Attr As XmlAttribute = Node.Attributes.GetNamedItem(AttrName)
        If Attr Is Nothing Then
            Attr = Node.OwnerDocument.CreateAttribute(AttrName)
            Attr.Value = Value
            Node.Attributes.SetNamedItem(Attr)
        Else
            Attr.Value = Value
        End If
    End Sub

    ''' <summary>
    ''' ElementName is used as an XPath expression relative to Node. The first match supplies its
    ''' InnerText; when nothing matches, DefaultValue is returned.
    ''' </summary>
    Public Function GetXMLElement(ByRef Node As XmlElement, ByVal ElementName As String, ByVal DefaultValue As String) As String
        Dim Ele As XmlElement = Node.SelectSingleNode(ElementName)
        If Not Ele Is Nothing Then
            GetXMLElement = Ele.InnerText
        Else
            GetXMLElement = DefaultValue
        End If

    End Function

    ''' <summary>
    ''' Always writes the value, so 0 is stored as "0".
    ''' </summary>
    Public Sub SetXMLElementAttributeEvenIfZero(ByRef Node As XmlElement, ByVal AttrName As String, ByVal Value As Integer)
        On Error Resume Next
        Call SetXMLElementAttribute(Node, AttrName, Format(Value))
    End Sub

    ''' <summary>
    ''' A zero value removes any existing attribute rather than writing "0", so an element that is
    ''' reused and drops to zero loses its stale value. A non-zero value is written as text.
    ''' </summary>
    Public Sub SetXMLElementAttributeIfNotZero(ByRef Node As XmlElement, ByVal AttrName As String, ByVal Value As Integer)
        On Error Resume Next
        If Value <> 0 Then
            Call SetXMLElementAttribute(Node, AttrName, Format(Value))
        Else
            Dim Attr As XmlAttribute = Node.Attributes.GetNamedItem(AttrName)
            If Not Attr Is Nothing Then
                Node.Attributes.RemoveNamedItem(AttrName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends a new child element named ElementName under Node, with Value as its text; Document
    ''' must be the document that owns Node.
    ''' </summary>
    Public Sub CreateXMLElement(ByRef Document As XmlDocument, ByRef Node As XmlElement, ByVal ElementName As String, ByVal Value As String)
        Dim Elem As XmlElement = Document.CreateElement(ElementName)
        Elem.InnerText = Value
        Node.AppendChild(Elem)
    End Sub

    ''' <summary>
    ''' Returns DefaultValue, which is "" unless given, when the attribute is absent. Callers that
    ''' pass the result to Val therefore get 0 for a missing attribute.
    ''' </summary>
    Public Function GetXMLElementAttribute(ByRef Node As XmlElement, ByVal AttrName As String, Optional ByVal DefaultValue As String = "") As String
        On Error Resume Next
        If Node.Attributes.GetNamedItem(AttrName) Is Nothing Then
            GetXMLElementAttribute = DefaultValue
        Else
            GetXMLElementAttribute = Node.Attributes.GetNamedItem(AttrName).Value
        End If
    End Function

#End Region

#Region "Refresh"
    ''' <summary>
    ''' With at least one user table, rebuilds the icon lists first and only then loads and fills
    ''' the grids. Without one, it loads an empty path and clears every list and grid, then resets
    ''' the button states and ChangeTemplate.
    ''' </summary>
    Private Sub Template_laden()
        'Entnimmt die Namen und Nummern aus dem Template und bildet DataGridView
        If Anzahl_UT > 0 Then
            Call AllIconForGroup()
            ' The combo box index is 0-based while Template_Datei is addressed from 1, hence the
            ' +1; Template_Refresh, Save_SGTemplate and RenumberID use the same mapping.
            Call XML_laden(Template_Datei(CB_Usertabellen.SelectedIndex + 1))
            Call FülleDGVGruppen(0)
            Call FülleDGVSymbolgruppen(0)
            Call FülleDGVRotation(0)
            Call FülleDGVSGzeichnen()
        Else
            Call XML_laden("")
            ImageListTreeGesamt.Images.Clear()
            ImageListTemplate.Images.Clear()
            DGV_Template.Rows.Clear()
            DGV_Sondersymbole.Rows.Clear()
            DGV_Group.Rows.Clear()
            Call RefreshButtonsGroup() 'Buttons Gruppentabelle je nach Situation aktivieren/deaktivieren
            DGV_Symbolgroup.Rows.Clear()
            Call RefreshButtonsSymbolgroup() 'Buttons Symbolgruppentabelle je nach Situation aktivieren/deaktivieren
            DGV_Rotation.Rows.Clear()
            Call RefreshButtonsRotation() 'Buttons Rotationstabelle je nach Situation aktivieren/deaktivieren
            DGV_SGzeichnen.Rows.Clear()
            DGV_SGzeichnen.Columns.Clear()
            ChangeTemplate = False
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds every symbol icon from SymQuellBmp into two image lists: a 19-pixel list that
    ''' starts with copies of ImageListTree, and a 16-pixel list. It also refills the symbol and
    ''' special-symbol grids. SymboltabellenRefresh stays True for the whole rebuild.
    ''' </summary>
    Private Sub AllIconForGroup() '여기서 트리뷰에서 표시될 사진을 작성합니다.
        Dim X As Integer
        Dim Modus As Integer

        SymboltabellenRefresh = True
        'Erstelle die ICON für alle Symbole
        ImageListTreeGesamt.Images.Clear()
        ImageListTemplate.Images.Clear()
        DGV_Template.Rows.Clear()
        DGV_Sondersymbole.Rows.Clear()
        PanelSyAnzeige.BackgroundImage = Nothing
        ' WDPSymbole records how many base images precede the symbol icons in ImageListTreeGesamt,
        ' so symbol number i ends up at position WDPSymbole + i in that list.
        WDPSymbole = ImageListTree.Images.Count

        For X = 0 To ImageListTree.Images.Count - 1
            ImageListTreeGesamt.Images.Add(ImageListTree.Images.Keys(X).ToString, ImageListTree.Images(X))
        Next

        'Leerfeld erstellen
        Dim BmpLeerfeld As New Bitmap(16, 16)
        Dim GraLeerfeld As Graphics = Graphics.FromImage(BmpLeerfeld)
        GraLeerfeld.Clear(Color.Transparent)
        ' The empty-field icon is the single source pixel at (1,1) stretched over the whole 16×16
        ' bitmap.
        Dim QuellRectLeerfeld As New Rectangle(1, 1, 1, 1)
        Dim ZielRectLeerfeld As New Rectangle(0, 0, 16, 16)
        GraLeerfeld.DrawImage(SymQuellBmp, ZielRectLeerfeld, QuellRectLeerfeld, GraphicsUnit.Pixel)
        Panel_Leer.BackgroundImage = BmpLeerfeld

        'transparenten Symbolzeiger erstellen
        Dim BmpTransparent As New Bitmap(16, 16)
        Dim GraTransparent As Graphics = Graphics.FromImage(BmpTransparent)
        ' The transparent pointer is simply a square filled with the drawing grid's background
        ' colour, so it blends into that grid.
        GraTransparent.Clear(DGV_SGzeichnen.BackgroundColor)
        Panel_Transparent.BackgroundImage = BmpTransparent

        ' One image and one grid row are added for every number from 0 to MaxSymbolNummer,
        ' including numbers with no symbol. Because the lists and grid were cleared above, list
        ' index and row index both equal the symbol number.
        For i As Integer = 0 To MaxSymbolNummer

            If TabSymbole.Exist(i) = True Then

                Modus = 0
                Select Case i
                    ' Modus picks which of the two stacked source images is used: 0 takes the
                    ' upper one and 1 the lower one. The listed ranges and 948 to 1091 use the
                    ' upper image, and every other number uses the lower one.
                    Case 70 To 71, 96 To 163, 300, 468 To 587, 852 To 947, 68 To 69, 72 To 93, 388 To 393, 396 To 421, 428 To 467, 788 To 851
                        Modus = 0
                    Case Is >= 948
                        If i <= 1091 Then Modus = 0 Else Modus = 1
                    Case Else
                        Modus = 1
                End Select

                'erstelle die doppelten Icons für Gruppen und Symbolauswahl _____________________________________________________________

                Dim ZielBmp19 As New Bitmap(19, 19)
                Dim destGraphics19 As Graphics = Graphics.FromImage(ZielBmp19)
                destGraphics19.Clear(Color.Transparent)
                ' The source sheet is a grid of 17-pixel cells holding two stacked images. For
                ' xMatrix=2 and yMatrix=3, the 19-pixel icon copies (34,51,18,18) from the upper
                ' image or (34,68,18,18) from the lower one.
                Dim xLeft As Integer = Symbol.Matrix(i).xMatrix * 17
                Dim yUpper As Integer = Symbol.Matrix(i).yMatrix * 17
                Dim yLower As Integer = Symbol.Matrix(i).yMatrix * 17 + 17
                Dim QuellRect19 As New Rectangle(xLeft, yUpper, 18, 18)
                Dim QuellRect19b As New Rectangle(xLeft, yLower, 18, 18)

                ' Only 18×18 of the 19×19 bitmap is drawn, so its last row and column stay
                ' transparent.
                Dim ZielRect19 As New Rectangle(0, 0, 18, 18)

                'erstelle die Icons im Template Symbole ______________________________________________________________________

                Dim ZielBmp16V2 As New Bitmap(16, 16)
                Dim destGraphics16V2 As Graphics = Graphics.FromImage(ZielBmp16V2)
                destGraphics16V2.Clear(Color.Transparent)
                Dim xLeftV2 As Integer = Symbol.Matrix(i).xMatrix * 17 + 1
                Dim yUpperV2 As Integer = Symbol.Matrix(i).yMatrix * 17 + 1
                Dim yLowerV2 As Integer = Symbol.Matrix(i).yMatrix * 17 + 18
                Dim QuellRect16V2 As New Rectangle(xLeftV2, yUpperV2, 16, 16)
                Dim QuellRect16bV2 As New Rectangle(xLeftV2, yLowerV2, 16, 16)
                Dim ZielRect16V2 As New Rectangle(0, 0, 16, 16)
                ' For the same example, the 16-pixel icon copies (35,52,16,16) or (35,69,16,16),
                ' one pixel inside the 18-pixel cell.
                Select Case Modus
                    Case 0
                        destGraphics19.DrawImage(SymQuellBmp, ZielRect19, QuellRect19, GraphicsUnit.Pixel)
                        destGraphics16V2.DrawImage(SymQuellBmp, ZielRect16V2, QuellRect16V2, GraphicsUnit.Pixel)
                    Case 1
                        destGraphics19.DrawImage(SymQuellBmp, ZielRect19, QuellRect19b, GraphicsUnit.Pixel)
                        destGraphics16V2.DrawImage(SymQuellBmp, ZielRect16V2, QuellRect16bV2, GraphicsUnit.Pixel)
                End Select
                destGraphics19.Dispose()
                destGraphics16V2.Dispose()

                ' Keys are the symbol numbers as text, so images can be looked up either by key or
                ' by position i.
                ImageListTreeGesamt.Images.Add(i.ToString, ZielBmp19)
                ImageListTemplate.Images.Add(i.ToString, ZielBmp16V2)
                ' Rows are added one per i and then addressed by i, which holds only because the
                ' grid was cleared at the start of this method.
                DGV_Template.Rows.Add()
                DGV_Template.Item(1, i).Value = i.ToString
                DGV_Template.Item(0, i).Value = ImageListTemplate.Images(i)
                DGV_Template.Rows(i).Height = 18
                ' Number 300 is hidden from the regular list because it is offered as the special
                ' symbol "FAZ-Bahn" below. Free symbols are hidden too.
                If i = 300 Or TabSymbole.Free(i) = True Then
                    DGV_Template.Rows(i).Visible = False
                End If
            Else
                ' A number without a symbol still gets placeholder images and a hidden row, so
                ' positions for later numbers are not shifted.
                ImageListTreeGesamt.Images.Add(i.ToString, Panel_NoSyNr19.BackgroundImage)
                ImageListTemplate.Images.Add(i.ToString, Panel_NoSyNr16.BackgroundImage)
                DGV_Template.Rows.Add()
                DGV_Template.Item(1, i).Value = i.ToString
                DGV_Template.Rows(i).Visible = False
            End If

        Next

        'Klasse: Zähler
        DGV_Sondersymbole.Rows.Add()
        DGV_Sondersymbole.Item(1, 0).Value = "Zähler"
        DGV_Sondersymbole.Item(0, 0).Value = Panel_Zähler.BackgroundImage
        DGV_Sondersymbole.Rows(0).Height = 18
        ' Each special row's Tag holds the symbol number it stands for: 4010, -1 for the empty
        ' field, -2 for transparent, 300 and -300.
        DGV_Sondersymbole.Rows(0).Tag = 4010

        'Klasse: Leerfeld
        DGV_Sondersymbole.Rows.Add()
        DGV_Sondersymbole.Item(1, 1).Value = "Leerfeld"
        DGV_Sondersymbole.Item(0, 1).Value = Panel_Leer.BackgroundImage
        DGV_Sondersymbole.Rows(1).Height = 18
        DGV_Sondersymbole.Rows(1).Tag = -1

        'Klasse: transparent
        DGV_Sondersymbole.Rows.Add()
        DGV_Sondersymbole.Item(1, 2).Value = "transparent"
        DGV_Sondersymbole.Item(0, 2).Value = Panel_Transparent.BackgroundImage
        DGV_Sondersymbole.Rows(2).Height = 18
        DGV_Sondersymbole.Rows(2).Tag = -2

        'Klasse: Sonderzeichen (10%) F_Bahn_links
        DGV_Sondersymbole.Rows.Add()
        DGV_Sondersymbole.Item(1, 3).Value = "FAZ-Bahn"
        ' This reuses the icon built for number 300 in the loop above.
        DGV_Sondersymbole.Item(0, 3).Value = ImageListTemplate.Images(300)
        DGV_Sondersymbole.Rows(3).Height = 18
        DGV_Sondersymbole.Rows(3).Tag = 300

        'Klasse: Sonderzeichen (10%) FAZ-Auto
        DGV_Sondersymbole.Rows.Add()
        DGV_Sondersymbole.Item(1, 4).Value = "FAZ-Car"
        DGV_Sondersymbole.Item(0, 4).Value = Panel_ZNFklein_Car.BackgroundImage
        DGV_Sondersymbole.Rows(4).Height = 18
        ' -300 is the value that WriteVariante saves as "0300" with CarNo="1".
        DGV_Sondersymbole.Rows(4).Tag = -300

        DGV_Template.ClearSelection()

        ' The initial selection is the empty-field row, and TempSyNr is set to -1, the same value
        ' as that row's Tag.
        DGV_Sondersymbole.CurrentCell = DGV_Sondersymbole.Item(0, 1)
        TempSyNr = -1
        PanelSyAnzeige.BackgroundImage = Panel_Leer.BackgroundImage
        SymboltabellenRefresh = False
    End Sub


    ''' <summary>
    ''' Fills the four flex choices so that the row index equals the ImageListFlex index. TempFlex
    ''' starts at 0, the "kein Flex" row.
    ''' </summary>
    Private Sub AllIconsForFlex()
        DGV_Flex.Rows.Clear()
        PanelFlexAnzeige.BackgroundImage = Nothing

        'Klasse keine Fflex 
        DGV_Flex.Rows.Add()
        DGV_Flex.Item(1, 0).Value = "kein Flex"
        DGV_Flex.Item(0, 0).Value = ImageListFlex.Images(0)
        DGV_Flex.Rows(0).Height = 20

        'Klasse Flex X
        DGV_Flex.Rows.Add()
        DGV_Flex.Item(1, 1).Value = "Flex X"
        DGV_Flex.Item(0, 1).Value = ImageListFlex.Images(1)
        DGV_Flex.Rows(1).Height = 20

        'Klasse Flex Y
        DGV_Flex.Rows.Add()
        DGV_Flex.Item(1, 2).Value = "Flex Y"
        DGV_Flex.Item(0, 2).Value = ImageListFlex.Images(2)
        DGV_Flex.Rows(2).Height = 20

        'Klasse Flex X/Y
        DGV_Flex.Rows.Add()
        DGV_Flex.Item(1, 3).Value = "Flex X/Y"
        DGV_Flex.Item(0, 3).Value = ImageListFlex.Images(3)
        DGV_Flex.Rows(3).Height = 20

        DGV_Flex.CurrentCell = DGV_Flex.Item(0, 0)
        TempFlex = 0
        PanelFlexAnzeige.BackgroundImage = ImageListFlex.Images(TempFlex)
    End Sub

#End Region

    ''' <summary>
    ''' Runs three steps in a fixed order: backup, history entry, then writing the template file.
    ''' All three share one timestamp suffix built from the current local time.
    ''' </summary>
    Private Sub Save_SGTemplate()
        Dim aktDatum As String
        Dim neuDatum As String
        aktDatum = DateTime.Now.ToString
        ' Dots, colons, spaces, slashes and hyphens all become underscores, so the suffix can be
        ' used in a file name whatever date format the culture produces.
        neuDatum = "_" & aktDatum.Replace(".", "_").Replace(":", "_").Replace(" ", "_").Replace("/", "_").Replace("-", "_")

        BackupTabelle(neuDatum)

        'history folder에 todays' filename으로 VST를 작성합니다.
        'datum1 -> "5/4/2020 8:33:22 PM"
        'datum2 -> "_5_4_2020_8_33_22_PM"
        Call History_Tabelle_EditSGTemplate(aktDatum, neuDatum)

        ' The template goes to the file of the currently selected user table.
        Call SchreibeXML(Template_Datei(CB_Usertabellen.SelectedIndex + 1))
        ChangeTemplate = False
    End Sub

    ''' <summary>
    ''' Creates a history file named SGE_Tabelle_ plus the suffix, with a .VST extension, in
    ''' Verlaufordner. It stores the readable time and the action "editTemplate" under the selected
    ''' table's Symbolpfad.
    ''' </summary>
    Private Sub History_Tabelle_EditSGTemplate(ByVal datum1 As String, ByVal datum2 As String)
        Dim Historyfile As String
        Historyfile = Backslash(Verlaufordner, True) & "SGE_Tabelle_" & datum2 & ".VST"
        XMLCreate(Historyfile)
        XMLWrite(Historyfile, Symbolpfad(CB_Usertabellen.SelectedIndex + 1), "Time", datum1)
        XMLWrite(Historyfile, Symbolpfad(CB_Usertabellen.SelectedIndex + 1), "Action", "editTemplate")
    End Sub

    ''' <summary>
    ''' Keeps the four refresh flags True while saving and resets them afterwards, then reports
    ''' success through the Clear_8 message.
    ''' </summary>
    Private Sub Button_Save_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Save.Click
        'Speichert die Template als XML
        GruppenRefresh = True
        SymbolgruppenRefresh = True
        RotationRefresh = True
        FlexRefresh = True
        Me.Cursor = Cursors.WaitCursor
        Call Save_SGTemplate()
        Me.Cursor = Cursors.Default
        GruppenRefresh = False
        SymbolgruppenRefresh = False
        RotationRefresh = False
        FlexRefresh = False

        MessageBox.Show(Me, Clear_8, TE_Programname, MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
    End Sub

    ''' <summary>
    ''' The dialog's default button is No, so pressing Enter cancels the reload.
    ''' </summary>
    Private Sub Button_Refresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Refresh.Click
        'Liest die Template neu aus (Abgleich)
        If MessageBox.Show(Me, Clear_9 & vbNewLine & Clear_10, TE_Programname, MessageBoxButtons.YesNo,
                                         MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Exit Sub
        Call Template_Refresh()
    End Sub

    ''' <summary>
    ''' Unlike Template_laden, this reloads the template and refills the grids without rebuilding
    ''' the icon lists. Any unsaved edits are discarded because ChangeTemplate is cleared.
    ''' </summary>
    Private Sub Template_Refresh()
        'Liest die Template neu aus (Abgleich)
        Me.Cursor = Cursors.WaitCursor
        If Anzahl_UT > 0 Then
            Call XML_laden(Template_Datei(CB_Usertabellen.SelectedIndex + 1))
        Else
            Call XML_laden("")
        End If
        Call FülleDGVGruppen(0)
        Call FülleDGVSymbolgruppen(0)
        Call FülleDGVRotation(0)
        Call FülleDGVSGzeichnen()
        ChangeTemplate = False
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' RenumberID changes only the file, so Template_Refresh is needed afterwards to bring the new
    ''' IDs into memory and the grids.
    ''' </summary>
    Private Sub Button_Renumber_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button_Renumber.Click
        'Nummeriert die ID's neu durch (Abgleich)
        If MessageBox.Show(Me, Clear_11 & vbNewLine & Clear_10, TE_Programname, MessageBoxButtons.YesNo,
                                         MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Exit Sub
        Call RenumberID()
        Call Template_Refresh()
    End Sub

    '실제로 renumber 수행 xml 파일에서 ID값을 재할당함
    Private Sub RenumberID()
        ' Renumbers IDs directly in the selected template file. The numbering starts after the
        ' maxID returned by HoleMaxID: all SymbolGroup nodes come first, group by group, then the
        ' groups, and the wrapper group is set to 1.
        Dim MaxID As Integer
        Dim Template As String
        Dim xmlDoc As XmlDocument

        MaxID = HoleMaxID()
        If Anzahl_UT > 0 Then Template = Template_Datei(CB_Usertabellen.SelectedIndex + 1) Else Exit Sub
        Dim xmlRoot, xmlOldSG As XmlElement
        Dim xmlsgg As XmlElement
        Dim xmlNode As XmlElement
        Dim LastNo As Integer
        Dim NewNo As Integer
        ' NewNo is the first ID that will be handed out, kept for the message. If no node gets a
        ' new number, MaxID stays at NewNo - 1 and no message is shown.
        NewNo = MaxID + 1
        xmlDoc = New XmlDocument
        If IO.File.Exists(Template) Then
            xmlDoc.Load(Template)
            If Not xmlDoc Is Nothing Then
                xmlRoot = xmlDoc.SelectSingleNode("/SymbolGroups[1]")  'Get root
                ' Only the first Group under the first root element is processed, which is the
                ' wrapper group written by SchreibeXML.
                xmlOldSG = xmlDoc.SelectSingleNode("/SymbolGroups[1]/Group[1]")  'Get root
                If Not xmlOldSG Is Nothing Then
                    'Durchnummerieren
                    For Each xmlsgg In xmlOldSG.SelectNodes("Group")
                        ' Example: HoleMaxID returns 10 and two groups hold 3 and 2 symbol groups.
                        ' The symbol groups get IDs 11 to 15, the groups get 16 and 17, and maxID
                        ' becomes 17.
                        For Each xmlNode In xmlsgg.SelectNodes("SymbolGroup")
                            MaxID += 1
                            Call SetXMLElementAttribute(xmlNode, "ID", MaxID.ToString)
                        Next xmlNode
                    Next xmlsgg
                    For Each xmlsgg In xmlOldSG.SelectNodes("Group")
                        MaxID += 1
                        Call SetXMLElementAttribute(xmlsgg, "ID", MaxID.ToString)
                    Next xmlsgg
                    LastNo = MaxID
                    ' The wrapper is always set to ID 1, and the root's maxID takes the last
                    ' number handed out, so later numbering continues above it.
                    Call SetXMLElementAttribute(xmlOldSG, "ID", "1")
                    Call SetXMLElementAttribute(xmlRoot, "maxID", MaxID.ToString)
                End If
            End If
            ' The file is saved even when no wrapper group was found, in which case it is written
            ' back with its content as loaded.
            xmlDoc.Save(Template)
            If MaxID > NewNo - 1 Then MessageBox.Show(Me, "Neue Nummerierung der ID's" & vbNewLine & "von " & NewNo.ToString & " bis " & LastNo.ToString, TE_Programname, MessageBoxButtons.OK, MessageBoxIcon.Information)


        End If


    End Sub

    ''' <summary>
    ''' Returns 0 when the file, the root element or the maxID attribute is missing, because Val("")
    ''' is 0.
    ''' </summary>
    Private Function HoleMaxID() As Integer
        Dim xmlDoc As XmlDocument
        Dim xmlRoot As XmlElement
        Dim Template As String
        HoleMaxID = 0
        ' The path is built through Backslash from WDPordner and WDPSymbolordner, ending in
        ' Sym_SGTemplate.DAT.
        Template = Backslash(Backslash(WDPordner, True) & WDPSymbolordner, True) & "Sym_SGTemplate.DAT"
        xmlDoc = New XmlDocument
        If IO.File.Exists(Template) Then
            xmlDoc.Load(Template)
            If xmlDoc Is Nothing = False Then
                xmlRoot = xmlDoc.SelectSingleNode("/SymbolGroups")  'Get root
                If xmlRoot Is Nothing = False Then
                    HoleMaxID = Val(GetXMLElementAttribute(xmlRoot, "maxID"))
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Writes an indented copy of the file next to the original, leaving the original unchanged;
    ''' the copy's name is the original name with "2" appended, so "a.xml" becomes "a.xml2".
    ''' </summary>
    Private Sub XML_Format(ByVal datei As String)
        Dim xmlDocr As XmlDocument
        Dim xmlAusgabe As XmlTextWriter
        'testswitch: hier wird die XML-Datei formatiert und ausgegeben (testen!)
        xmlDocr = New XmlDocument
        xmlDocr.Load(datei)
        xmlAusgabe = New XmlTextWriter(datei & "2", Encoding.UTF8)
        ' Indentation counts IndentChar repetitions, so each nesting level is indented by four tab
        ' characters.
        xmlAusgabe.Indentation = 4 'Tiefe des Einzugs (Bloggröße)
        xmlAusgabe.IndentChar = Chr(9)  'Einzugzeichen (spaces), hier Tabulator
        xmlAusgabe.Formatting = Formatting.Indented
        xmlDocr.Save(xmlAusgabe)
        xmlAusgabe.Close()
    End Sub


#Region "Sortieren"

    ''' <summary>
    ''' Swaps the selected group with the one shown above it by exchanging their two IDs in
    ''' SortGroup. The grids are then refilled, keeping the moved group selected.
    ''' </summary>
    Private Sub ButtonMoveUpGruppe_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonMoveUpGruppe.Click
        'Verschiebt eine Gruppe innerhalb der Tabelle nach oben
        If DGV_Group.Rows.Count > 1 Then
            If DGV_Group.CurrentCell.RowIndex > 0 Then
                GruppenRefresh = True
                ' The swap is written into a copy so that both tests in the loop compare against
                ' the original order. Writing into SortGroup directly would turn the second test
                ' back into the first one's result.
                Dim NewSort(UBound(SortGroup, 1)) As Integer
                System.Array.Copy(SortGroup, NewSort, SortGroup.Length)
                Dim GruppeOben As Integer
                Dim GruppeUnten As Integer
                ' Column 0 of the group grid holds the group ID, which is the value stored in
                ' SortGroup.
                GruppeUnten = CInt(DGV_Group.Item(0, DGV_Group.CurrentCell.RowIndex).Value) 'This is the ID of the group moved up
                GruppeOben = CInt(DGV_Group.Item(0, DGV_Group.CurrentCell.RowIndex - 1).Value) 'This is the ID of the group moved down

                ' Example: SortGroup = {_, 3, 1, 2} with ID 1 selected in row 1. GruppeUnten is 1
                ' and GruppeOben is 3, so NewSort becomes {_, 1, 3, 2}.
                For i As Integer = 1 To UBound(SortGroup)
                    If SortGroup(i) = GruppeOben Then NewSort(i) = GruppeUnten
                    If SortGroup(i) = GruppeUnten Then NewSort(i) = GruppeOben
                Next i
                ' Index 0 is copied back unchanged along with the rest, since the loop only
                ' touches indices 1 and above.
                System.Array.Copy(NewSort, SortGroup, SortGroup.Length)
                Call FülleDGVGruppen(GruppeUnten)
                GruppenRefresh = False

                Call FülleDGVSymbolgruppen(0)
                Call FülleDGVRotation(0)
                Call FülleDGVSGzeichnen()
                ChangeTemplate = True
            End If
        End If
    End Sub


    ''' <summary>
    ''' Mirror of the move-up handler: it swaps the selected group's ID with that of the row below,
    ''' and FülleDGVGruppen(GruppeOben) keeps the moved group selected.
    ''' </summary>
    Private Sub ButtonMoveDownGruppe_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonMoveDownGruppe.Click
        'Verschiebt eine Gruppe innerhalb der Tabelle nach unten
        If DGV_Group.Rows.Count > 1 Then
            If DGV_Group.CurrentCell.RowIndex < DGV_Group.Rows.Count - 1 Then
                GruppenRefresh = True
                Dim NewSort(UBound(SortGroup, 1)) As Integer
                System.Array.Copy(SortGroup, NewSort, SortGroup.Length)
                Dim GruppeOben As Integer
                Dim GruppeUnten As Integer
                GruppeOben = CInt(DGV_Group.Item(0, DGV_Group.CurrentCell.RowIndex).Value) 'This is the ID of the group moved down
                GruppeUnten = CInt(DGV_Group.Item(0, DGV_Group.CurrentCell.RowIndex + 1).Value) 'This is the ID of the group moved up

                ' Same swap as in the move-up handler. For example, {_, 1, 3, 2} with ID 3
                ' selected in row 1 becomes {_, 1, 2, 3}.
                For i As Integer = 1 To UBound(SortGroup)
                    If SortGroup(i) = GruppeOben Then NewSort(i) = GruppeUnten
                    If SortGroup(i) = GruppeUnten Then NewSort(i) = GruppeOben
                Next i
                System.Array.Copy(NewSort, SortGroup, SortGroup.Length)
                Call FülleDGVGruppen(GruppeOben)
                GruppenRefresh = False

                Call FülleDGVSymbolgruppen(0)
                Call FülleDGVRotation(0)
                Call FülleDGVSGzeichnen()
                ChangeTemplate = True
            End If
        End If
    End Sub

#End Region

#End Region

End Class
