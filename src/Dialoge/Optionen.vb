''' <summary>Optionen des Programms; OK schreibt sie in die Optionsdatei und setzt sie in Init.</summary>
Public Class Optionen
    Inherits Festdialog

    Friend WithEvents CheckBoxExpertenmodus As New CheckBox With {.Location = New Point(10, 10), .Size = New Size(300, 20), .Text = "Expertenmodus"}
    Friend WithEvents CheckBoxNoTooltip As New CheckBox With {.Location = New Point(10, 34), .Size = New Size(300, 20), .Text = "Keine Tooltips"}
    Friend WithEvents CheckBoxClearFileList As New CheckBox With {.Location = New Point(10, 58), .Size = New Size(300, 20), .Text = "Liste der letzten Dateien beim Beenden löschen"}
    Friend WithEvents CheckBoxSGEPos As New CheckBox With {.Location = New Point(10, 82), .Size = New Size(300, 20), .Text = "Fensterposition merken"}
    Friend WithEvents ComboBoxStart As New ComboBox With {.Location = New Point(110, 108), .Size = New Size(250, 22), .DropDownStyle = ComboBoxStyle.DropDownList}
    Friend WithEvents TextBoxWDPordner As New TextBox With {.Location = New Point(110, 138), .Size = New Size(215, 22)}
    Friend WithEvents ButtonWDPordner As New Button With {.Location = New Point(330, 136), .Size = New Size(30, 26), .Text = "…"}
    Friend WithEvents TextBoxBildordner As New TextBox With {.Location = New Point(110, 168), .Size = New Size(250, 22)}
    Friend WithEvents ButtonOK As New Button With {.Text = "OK", .Location = New Point(190, 200), .Size = New Size(80, 28), .DialogResult = DialogResult.OK}
    Friend WithEvents ButtonAbbrechen As New Button With {.Text = "Abbrechen", .Location = New Point(280, 200), .Size = New Size(80, 28), .DialogResult = DialogResult.Cancel}
    ''' <summary>
    ''' The folder browser is created with the form and reused for each browse.
    ''' </summary>
    Friend FolderBrowserDialog1 As New FolderBrowserDialog

    Public Sub New()
        ClientSize = New Size(370, 238)
        Text = "Optionen"
        AcceptButton = ButtonOK
        CancelButton = ButtonAbbrechen
        ' The entry order is the 1-based StartProg order that Load and OK map to and from.
        ComboBoxStart.Items.AddRange({"Symbol-Editor", "Symboltabellen", "Freie/belegte Symbole", "Template", "Letzte Anzeige"})
        Controls.Add(New Label With {.Text = "Start mit", .Location = New Point(10, 111), .Size = New Size(95, 18)})
        Controls.Add(New Label With {.Text = "WDP-Ordner", .Location = New Point(10, 141), .Size = New Size(95, 18)})
        Controls.Add(New Label With {.Text = "Bildordner", .Location = New Point(10, 171), .Size = New Size(95, 18)})
        Controls.AddRange({CheckBoxExpertenmodus, CheckBoxNoTooltip, CheckBoxClearFileList, CheckBoxSGEPos, ComboBoxStart, TextBoxWDPordner, ButtonWDPordner,
                           TextBoxBildordner, ButtonOK, ButtonAbbrechen})
    End Sub

    Private Sub Optionen_Load(sender As Object, e As EventArgs) Handles Me.Load
        CheckBoxExpertenmodus.Checked = Expertenmodus
        CheckBoxNoTooltip.Checked = NoTooltip
        CheckBoxClearFileList.Checked = Clear_FileList
        CheckBoxSGEPos.Checked = SGEPos
        ' StartProg 1 … 5 selects entries 0 … 4, and any other value selects the first. For
        ' example, 0 or 7 shows "Symbol-Editor".
        ComboBoxStart.SelectedIndex = If(StartProg < 1 Or StartProg > 5, 0, StartProg - 1)
        TextBoxWDPordner.Text = WDPordner
        TextBoxBildordner.Text = Bildordner
    End Sub

    Private Sub ButtonWDPordner_Click(sender As Object, e As EventArgs) Handles ButtonWDPordner.Click
        ' The browser opens at the path currently typed in, and Cancel leaves the text box
        ' unchanged.
        FolderBrowserDialog1.SelectedPath = TextBoxWDPordner.Text
        If FolderBrowserDialog1.ShowDialog(Me) = DialogResult.OK Then TextBoxWDPordner.Text = FolderBrowserDialog1.SelectedPath
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        ' Each option is written to the options file as text; the check boxes give "True" or
        ' "False".
        XMLWrite(Options_Datei, "Option", "Expertenmodus", CheckBoxExpertenmodus.Checked.ToString)
        XMLWrite(Options_Datei, "Option", "Keine Tooltips", CheckBoxNoTooltip.Checked.ToString)
        XMLWrite(Options_Datei, "Option", "Dateiliste löschen", CheckBoxClearFileList.Checked.ToString)
        XMLWrite(Options_Datei, "Option", "SGE Position merken", CheckBoxSGEPos.Checked.ToString)
        ' The index is stored 1-based again, matching the mapping in Load.
        XMLWrite(Options_Datei, "Option", "Startanzeige", (ComboBoxStart.SelectedIndex + 1).ToString)
        XMLWrite(Options_Datei, "Option", "WDP Verzeichnis", TextBoxWDPordner.Text)
        XMLWrite(Options_Datei, "Option", "Bildordner", TextBoxBildordner.Text)
        ' Einstellungen_laden reads the settings back into the shared variables. Letzte_BzS_aktiv
        ' is saved before the call and restored after it, so whatever the reload puts there is
        ' replaced by the view that was active before.
        Dim Anzeige As Integer = Letzte_BzS_aktiv
        Einstellungen_laden()
        Letzte_BzS_aktiv = Anzeige
    End Sub
End Class
