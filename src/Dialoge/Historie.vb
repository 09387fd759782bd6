Imports System.IO

''' <summary>
''' Verlauf: die Protokolle in Verlaufordner (SGE_Clear_*.VSL, SGE_Tabelle_*.VST) mit Tabelle, Zeit und Einträgen,
''' und die Sicherungen, die BackupTabelle dort als Ordner &lt;cc&gt;&lt;Zeitstempel&gt; anlegt; eine Sicherung kann
''' in ihre Tabelle zurückgeschrieben werden.
''' </summary>
Public Class Historie
    Inherits Festdialog

    Friend WithEvents ListBoxVerlauf As New ListBox With {.Location = New Point(10, 25), .Size = New Size(330, 250)}
    Friend WithEvents TextBoxInhalt As New TextBox With {.Location = New Point(350, 25), .Size = New Size(300, 250), .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical}
    Friend WithEvents ListBoxSicherungen As New ListBox With {.Location = New Point(10, 300), .Size = New Size(330, 120)}
    Friend WithEvents ButtonWiederherstellen As New Button With {.Text = "Sicherung zurückschreiben", .Location = New Point(350, 300), .Size = New Size(200, 28), .Enabled = False}
    ''' <summary>Ob eine Sicherung zurückgeschrieben wurde: dann liest das Hauptfenster die Tabelle neu.</summary>
    Friend Zurückgeschrieben As Boolean
    Friend WithEvents ButtonSchließen As New Button With {.Text = "Schließen", .Location = New Point(570, 392), .Size = New Size(80, 28), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        ClientSize = New Size(660, 430)
        Text = "Verlauf"
        CancelButton = ButtonSchließen
        Controls.Add(New Label With {.Text = "Protokolle", .Location = New Point(10, 6), .Size = New Size(300, 16)})
        Controls.Add(New Label With {.Text = "Sicherungen", .Location = New Point(10, 281), .Size = New Size(300, 16)})
        Controls.AddRange({ListBoxVerlauf, TextBoxInhalt, ListBoxSicherungen, ButtonWiederherstellen, ButtonSchließen})
    End Sub

    Private Sub Historie_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Each Load starts with empty lists, an empty preview and the flag cleared. A dialog shown
        ' again therefore does not report an earlier restore.
        Zurückgeschrieben = False
        ListBoxVerlauf.Items.Clear()
        ListBoxSicherungen.Items.Clear()
        TextBoxInhalt.Text = ""
        ' Without the folder, both lists stay empty and the restore button stays disabled.
        If Not Directory.Exists(Verlaufordner) Then Exit Sub
        ' The pattern catches both the .VSL clear logs and the .VST table logs. Only file names
        ' are listed, and the folder is joined back on when a file is opened.
        For Each Datei As String In Directory.GetFiles(Verlaufordner, "SGE_*.VS?")
            ListBoxVerlauf.Items.Add(Path.GetFileName(Datei))
        Next
        ' Every subfolder is listed as a backup; its name and contents are not checked here.
        For Each Ordner As String In Directory.GetDirectories(Verlaufordner)
            ListBoxSicherungen.Items.Add(Path.GetFileName(Ordner))
        Next
    End Sub

    Private Sub ListBoxVerlauf_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBoxVerlauf.SelectedIndexChanged
        If ListBoxVerlauf.SelectedItem Is Nothing Then Exit Sub
        Dim doc As New Xml.XmlDocument
        ' The file is parsed again on each selection. A file that is not well-formed XML makes
        ' Load throw.
        doc.Load(Path.Combine(Verlaufordner, CStr(ListBoxVerlauf.SelectedItem)))
        Dim Zeilen As New List(Of String)
        ' Two levels are read. Each child of the root is a section whose Name becomes a heading,
        ' and each of its children becomes an indented "Name: Wert" line. For example, a section
        ' Tabelle with an entry Zeit = 5 gives "Tabelle" and then "  Zeit: 5".
        For Each Abschnitt As Xml.XmlElement In doc.DocumentElement.ChildNodes
            Zeilen.Add(Abschnitt.GetAttribute("Name"))
            For Each Eintrag As Xml.XmlElement In Abschnitt.ChildNodes
                Zeilen.Add("  " & Eintrag.GetAttribute("Name") & ": " & Eintrag.GetAttribute("Wert"))
            Next
        Next
        TextBoxInhalt.Text = String.Join(vbCrLf, Zeilen)
    End Sub

    Private Sub ListBoxSicherungen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBoxSicherungen.SelectedIndexChanged
        ' The button is enabled only while a backup is selected, so its Click handler can rely on
        ' SelectedItem.
        ButtonWiederherstellen.Enabled = ListBoxSicherungen.SelectedItem IsNot Nothing
    End Sub

    ''' <summary>Die Sicherung &lt;cc&gt;_&lt;Zeitstempel&gt; gehört zur Tabelle cc: ihre Dateien ersetzen die der Tabelle.</summary>
    Private Sub ButtonWiederherstellen_Click(sender As Object, e As EventArgs) Handles ButtonWiederherstellen.Click
        Dim Sicherung As String = CStr(ListBoxSicherungen.SelectedItem)
        ' The table code comes from Tabelle.txt inside the backup, with surrounding whitespace and
        ' line breaks trimmed. It does not come from the folder name.
        Dim cc As String = File.ReadAllText(Path.Combine(Verlaufordner, Sicherung, "Tabelle.txt")).Trim
        ' Button2 (No) is the default, so pressing Enter does not overwrite. Answering No returns
        ' before any file is touched.
        If MessageBox.Show(Me, "Die Tabelle '" & cc & "' wird durch die Sicherung ersetzt. Fortfahren?", TE_Programname, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
        ' The target is the table's own folder under the WDP symbol folder, built the same way as
        ' in Neue_UT.
        Dim Ziel As String = Backslash(Backslash(WDPordner, True) & WDPSymbolordner, True) & cc
        ' Only files lying directly in the backup folder are copied, and each overwrites the file
        ' of the same name. Tabelle.txt is skipped because it only names the table. Files in the
        ' table folder that the backup lacks are left in place.
        For Each Datei As String In Directory.GetFiles(Path.Combine(Verlaufordner, Sicherung))
            If Path.GetFileName(Datei) <> "Tabelle.txt" Then File.Copy(Datei, Path.Combine(Ziel, Path.GetFileName(Datei)), True)
        Next
        ' The flag is set only after every copy has returned, so a copy that throws leaves it
        ' false.
        Zurückgeschrieben = True
        MessageBox.Show(Me, "Die Sicherung wurde zurückgeschrieben.", TE_Programname, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
End Class
