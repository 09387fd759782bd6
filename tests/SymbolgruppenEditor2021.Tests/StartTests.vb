Imports System.IO
Imports Symbolgruppen_Editor2021

Public Class StartTests

    ''' <summary>
    ''' The stub folder gives two user tables; sorting makes the check independent of fill order.
    ''' The window must open on the BzS panel with Timer1 running.
    ''' </summary>
    <Fact>
    Public Sub Start_listet_die_Usertabellen_ohne_Originaltabelle()
        Using u As New Umgebung
            Dim f As Hauptfenster = u.Starten()
            Dim Tabellen As New List(Of String)
            For Each Eintrag As Object In f.CB_Usertabellen.Items
                Tabellen.Add(Eintrag.ToString)
            Next
            Assert.Equal({"EU (Stand-in EU)", "US (Stand-in US)"}, Tabellen.OrderBy(Function(t) t).ToArray)
            Assert.True(f.PanelBzS.Visible)
            Assert.True(f.Timer1.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Schließen_speichert_Position_und_Anzeige_für_den_nächsten_Start()
        ' The options start with Startanzeige 5. After Clear and a move, Close must still store
        ' letzte Anzeige 3 and an X of 40.
        Using u As New Umgebung("<Eintrag Name=""Startanzeige"" Wert=""5"" />")
            Dim f As Hauptfenster = u.Starten()
            f.TS_Button_Clear.PerformClick()
            f.Location = New Point(40, 30)
            f.Close()
            Assert.Equal("3", Init.XMLRead(u.OptionsDatei, "Option", "letzte Anzeige", ""))
            Assert.Equal("40", Init.XMLRead(u.OptionsDatei, "Option", "SGE Location X", ""))
            ' Clearing the default instance makes the next Starten build a fresh form, as a real
            ' restart would.
            Symbolgruppen_Editor2021.My.MyProject.Forms.Hauptfenster = Nothing
            f = u.Starten()
            Assert.True(f.PanelTabClear.Visible)
            Assert.Equal(New Point(40, 30), f.Location)
        End Using
    End Sub

    ''' <summary>Der Start verbreitert SplitContainer2 auf die Breite der Rotationstafel: die gespeicherte Teilung bleibt dabei.</summary>
    <Fact>
    Public Sub Teilung_der_Gruppenliste_bleibt_über_Neustarts()
        ' Each of three restarts reads and saves the splitter again, and the stored 200 must
        ' survive every round.
        Using u As New Umgebung("<Eintrag Name=""SplitterGruppen"" Wert=""200"" />")
            u.Starten()
            For i As Integer = 1 To 3
                u.Neustart()
                Assert.Equal("200", Init.XMLRead(u.OptionsDatei, "Option", "SplitterGruppen", ""))
            Next
        End Using
    End Sub

    <Fact>
    Public Sub Ansichten_zeigen_ihr_Panel_und_sperren_ihren_Knopf()
        Using u As New Umgebung
            Dim f As Hauptfenster = u.Starten()
            ' Each view shows its own panel and disables its own button. The table view also
            ' disables New, the template view disables Load, and BzS enables New again.
            f.TS_Button_Tabelle.PerformClick()
            Assert.True(f.PanelSzT.Visible)
            Assert.False(f.PanelBzS.Visible)
            Assert.False(f.TS_Button_Tabelle.Enabled)
            Assert.False(f.TS_Button_New.Enabled)
            f.TS_Button_Template.PerformClick()
            Assert.True(f.Panel_Template.Visible)
            Assert.False(f.TS_SplitButton_Load.Enabled)
            f.TS_Button_BzS.PerformClick()
            Assert.True(f.PanelBzS.Visible)
            Assert.True(f.TS_Button_New.Enabled)
        End Using
    End Sub

End Class
