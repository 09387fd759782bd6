''' <summary>Wahl des Symbols einer Gruppe: liest und setzt Gruppensymbolnummer, einen Schlüssel von ImageListTreeGesamt.</summary>
Public Class Gruppensymbol
    Inherits Festdialog

    Friend WithEvents ListViewSymbole As New ListView With {.Location = New Point(10, 10), .Size = New Size(420, 300), .View = View.LargeIcon, .MultiSelect = False, .HideSelection = False}
    Friend WithEvents ButtonOK As New Button With {.Text = "OK", .Location = New Point(260, 318), .Size = New Size(80, 28), .DialogResult = DialogResult.OK}
    Friend WithEvents ButtonAbbrechen As New Button With {.Text = "Abbrechen", .Location = New Point(350, 318), .Size = New Size(80, 28), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        ClientSize = New Size(440, 355)
        Text = "Gruppensymbol"
        AcceptButton = ButtonOK
        CancelButton = ButtonAbbrechen
        Controls.AddRange({ListViewSymbole, ButtonOK, ButtonAbbrechen})
    End Sub

    Private Sub Gruppensymbol_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The list view uses the main window's ImageList, so each item refers to its picture by
        ' key alone.
        Dim Bilder As ImageList = My.Forms.Hauptfenster.ImageListTreeGesamt
        ListViewSymbole.LargeImageList = Bilder
        ' Alle Einträge in einem Schritt: einzeln gezeichnet dauert die Liste der über 1.400 Symbole lange.
        Dim Einträge As New List(Of ListViewItem)
        For Each Schluessel As String In Bilder.Images.Keys
            ' Text, image key and Name are all set to the key. This lets the lookup by Name below
            ' find the current symbol.
            Einträge.Add(New ListViewItem(Schluessel, Schluessel) With {.Name = Schluessel})
        Next
        ListViewSymbole.BeginUpdate()
        ' Clearing before AddRange means a repeated Load does not add the entries twice.
        ListViewSymbole.Items.Clear()
        ListViewSymbole.Items.AddRange(Einträge.ToArray)
        ListViewSymbole.EndUpdate()
        ' Items(String) searches by Name. If no key matches the current number, it returns Nothing
        ' and no item is preselected.
        Dim Gewählt As ListViewItem = ListViewSymbole.Items(Gruppensymbolnummer.ToString)
        If Gewählt IsNot Nothing Then
            Gewählt.Selected = True
            Gewählt.EnsureVisible()
        End If
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        ' With no selection, the old number is kept. The key is turned back into an Integer, so
        ' the keys must be numeric strings. This handler runs before the dialog closes, because
        ' the button's DialogResult only ends the modal loop after Click has returned.
        If ListViewSymbole.SelectedItems.Count > 0 Then Gruppensymbolnummer = CInt(ListViewSymbole.SelectedItems(0).ImageKey)
    End Sub
End Class
