''' <summary>Koordinatenweg über alle Felder: je Feld die acht Koordinatenpunkte wie in KoorManuell.</summary>
Public Class Koordinatenweg
    Inherits Festdialog

    ''' <summary>
    ''' Rows are fixed at one per field and created in Load, so the user can only tick boxes.
    ''' </summary>
    Friend WithEvents DGV_Weg As New DataGridView With {.Location = New Point(10, 10), .Size = New Size(430, 300), .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False}
    Friend WithEvents ButtonOK As New Button With {.Text = "OK", .Location = New Point(270, 318), .Size = New Size(80, 28), .DialogResult = DialogResult.OK}
    Friend WithEvents ButtonAbbrechen As New Button With {.Text = "Abbrechen", .Location = New Point(360, 318), .Size = New Size(80, 28), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        ClientSize = New Size(450, 355)
        Text = "Koordinatenweg"
        AcceptButton = ButtonOK
        CancelButton = ButtonAbbrechen
        DGV_Weg.Columns.Add("Feld", "Feld")
        DGV_Weg.Columns(0).ReadOnly = True
        DGV_Weg.Columns(0).Width = 45
        ' Column b + 1 holds bit b. The first four are the corners clockwise from top left, then
        ' the edge midpoints clockwise from top, in the bit order that KoorManuell uses.
        For Each Kopf As String In {"↖", "↗", "↘", "↙", "↑", "→", "↓", "←"}
            DGV_Weg.Columns.Add(New DataGridViewCheckBoxColumn With {.HeaderText = Kopf, .Width = 45})
        Next
        Controls.AddRange({DGV_Weg, ButtonOK, ButtonAbbrechen})
    End Sub

    Private Sub Koordinatenweg_Load(sender As Object, e As EventArgs) Handles Me.Load
        DGV_Weg.Rows.Clear()
        For v As Integer = 1 To SymbolV
            For h As Integer = 1 To SymbolH
                ' Field numbers step by 8 per row whatever SymbolH is; for example v = 2 and h = 3
                ' give field 11. Column 0 keeps this number so that OK can read it back.
                Dim nr As Integer = (v - 1) * 8 + h
                Dim Zeile As Integer = DGV_Weg.Rows.Add(nr.ToString)
                For b As Integer = 0 To 7
                    DGV_Weg(b + 1, Zeile).Value = IsBitSet(Koordinaten(nr), b)
                Next
            Next
        Next
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        ' EndEdit commits a checkbox that is still in edit. Without it, the last click might not
        ' yet be in Value when the loop reads it.
        DGV_Weg.EndEdit()
        For Each Zeile As DataGridViewRow In DGV_Weg.Rows
            Dim Wert As Integer = 0
            For b As Integer = 0 To 7
                If CBool(Zeile.Cells(b + 1).Value) Then Wert = BitSet(Wert, b)
            Next
            ' The field number is parsed back from the text in column 0.
            Dim nr As Integer = CInt(Zeile.Cells(0).Value)
            ' ChangeSymbol is raised only for fields whose bits actually changed, and it is never
            ' cleared here.
            If Koordinaten(nr) <> Wert Then ChangeSymbol = True
            Koordinaten(nr) = Wert
        Next
    End Sub
End Class
