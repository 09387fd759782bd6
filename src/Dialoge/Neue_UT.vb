Imports System.IO

''' <summary>
''' Neue User-Symboltabelle: Ordner &lt;cc&gt; mit DAT-Datei, fünf leeren Symbolbildern und leerem Template.
''' Neue_UT.Kuerzel nennt nach OK die neue Tabelle.
''' </summary>
Public Class Neue_UT
    Inherits Festdialog

    Friend WithEvents TextBoxKuerzel As New TextBox With {.Location = New Point(110, 10), .Size = New Size(80, 22), .MaxLength = 8}
    Friend WithEvents TextBoxBeschreibung As New TextBox With {.Location = New Point(110, 38), .Size = New Size(220, 22)}
    ''' <summary>
    ''' This button has no DialogResult. A rejected code therefore leaves the form open, and the
    ''' form closes only when the handler sets DialogResult at its end.
    ''' </summary>
    Friend WithEvents ButtonOK As New Button With {.Text = "Erstellen", .Location = New Point(160, 70), .Size = New Size(80, 28)}
    Friend WithEvents ButtonAbbrechen As New Button With {.Text = "Abbrechen", .Location = New Point(250, 70), .Size = New Size(80, 28), .DialogResult = DialogResult.Cancel}
    Public Kuerzel As String = ""

    Public Sub New()
        ClientSize = New Size(340, 106)
        Text = "Neue User-Symboltabelle"
        AcceptButton = ButtonOK
        CancelButton = ButtonAbbrechen
        Controls.Add(New Label With {.Text = "Kürzel", .Location = New Point(10, 13), .Size = New Size(95, 18)})
        Controls.Add(New Label With {.Text = "Beschreibung", .Location = New Point(10, 41), .Size = New Size(95, 18)})
        Controls.AddRange({TextBoxKuerzel, TextBoxBeschreibung, ButtonOK, ButtonAbbrechen})
    End Sub

    Private Sub Neue_UT_Load(sender As Object, e As EventArgs) Handles Me.Load
        Kuerzel = ""
        TextBoxKuerzel.Text = ""
        TextBoxBeschreibung.Text = ""
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Dim cc As String = TextBoxKuerzel.Text.Trim
        Dim Ordner As String = Backslash(Backslash(WDPordner, True) & WDPSymbolordner, True) & cc
        ' The code is rejected if it is empty, contains characters not allowed in file names, has
        ' a lowercase form found in SymOriginal at an index above 0, or already has a folder.
        ' OrElse stops at the first test that holds, so an empty code never reaches the folder
        ' check.
        If cc = "" OrElse cc.IndexOfAny(Path.GetInvalidFileNameChars) >= 0 OrElse Array.IndexOf(SymOriginal, cc.ToLower) > 0 OrElse Directory.Exists(Ordner) Then
            MessageBox.Show(Me, "Dieses Kürzel ist nicht möglich oder schon vergeben.", TE_Programname, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' From here on, file names are appended directly onto Ordner, so Backslash is applied to
        ' it once more first.
        Ordner = Backslash(Ordner, True)
        Directory.CreateDirectory(Ordner)
        File.WriteAllLines(Ordner & cc & "_DATA.DAT", {"#Beschreibung|" & TextBoxBeschreibung.Text}, System.Text.Encoding.Default)
        ' One empty PNG is written per cell size 12, 16, 20, 24 and 28. Each cell takes s + 1
        ' pixels and one more pixel closes the grid; for s = 12 the width is Symbol.Spalten × 13 +
        ' 1.
        For Each s As Integer In {12, 16, 20, 24, 28}
            Using Blatt As New Bitmap(Symbol.Spalten * (s + 1) + 1, Symbol.Zeilen * (s + 1) + 1)
                Blatt.Save(Ordner & cc & s.ToString & "_v11.PNG", Imaging.ImageFormat.Png)
            End Using
        Next
        ' The template holds one group with ID 1, so maxID starts at 1.
        File.WriteAllText(Ordner & cc & "_SGTemplate.DAT", "<?xml version=""1.0""?>" & vbCrLf &
                          "<SymbolGroups maxID=""1""><Group Name=""Symbolgruppen"" GroupSymNr=""-14"" Toolbar=""1"" ID=""1"" /></SymbolGroups>")
        ' Kuerzel is set only after every file has been written. Setting DialogResult then closes
        ' the dialog with OK.
        Kuerzel = cc
        DialogResult = DialogResult.OK
    End Sub
End Class
