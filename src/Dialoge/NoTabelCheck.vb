''' <summary>Tabellen, für die eine Gruppe (TempNoTabVar 0) oder Symbolgruppe (1) nicht gilt: bearbeitet TempNoTab und TempNoTabGesamt.</summary>
Public Class NoTabelCheck
    Inherits System.Windows.Forms.Form

    Friend WithEvents CheckedListTabellen As New CheckedListBox With {.Location = New Point(10, 10), .Size = New Size(220, 180), .CheckOnClick = True}
    Friend WithEvents ButtonOK As New Button With {.Text = "OK", .Location = New Point(60, 198), .Size = New Size(80, 28), .DialogResult = DialogResult.OK}
    Friend WithEvents ButtonAbbrechen As New Button With {.Text = "Abbrechen", .Location = New Point(150, 198), .Size = New Size(80, 28), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        ClientSize = New Size(240, 235)
        FormBorderStyle = FormBorderStyle.FixedToolWindow
        ShowInTaskbar = False
        ' Unlike the dialogs built on Festdialog, this form places itself: Load moves it to pNFS.
        StartPosition = FormStartPosition.Manual
        AcceptButton = ButtonOK
        CancelButton = ButtonAbbrechen
        Controls.AddRange({CheckedListTabellen, ButtonOK, ButtonAbbrechen})
    End Sub

    Private Sub NoTabelCheck_Load(sender As Object, e As EventArgs) Handles Me.Load
        Text = If(TempNoTabVar = 0, "Gruppe nicht für", "Symbolgruppe nicht für")
        Location = pNFS
        CheckedListTabellen.Items.Clear()
        For i As Integer = 1 To Anzahl_UT
            ' A table starts checked when its name is found in TempNoTab at an index above 0. Slot
            ' 0 is never filled, as OK below shows.
            CheckedListTabellen.Items.Add(User_Symboltabellen(i), Array.IndexOf(TempNoTab, User_Symboltabellen(i)) > 0)
        Next
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        ' TempNoTab is rebuilt 1-based: slot 0 stays empty and slots 1 … n hold the checked names
        ' in list order. For example, two checked tables give TempNoTabGesamt = 2 and an array of
        ' length 3.
        TempNoTabGesamt = CheckedListTabellen.CheckedItems.Count
        ReDim TempNoTab(TempNoTabGesamt)
        For n As Integer = 1 To TempNoTabGesamt
            TempNoTab(n) = CheckedListTabellen.CheckedItems(n - 1).ToString
        Next
    End Sub
End Class
