''' <summary>Manuelle Symbolnummer des Feldes Symbolnummer (-1: keine).</summary>
Public Class SymNumManuell
    Inherits Festdialog

    Friend WithEvents Label1 As New Label With {.Location = New Point(10, 14), .Size = New Size(120, 18), .Text = "Symbolnummer"}
    ''' <summary>
    ''' -1 stands for no manual number, and the upper bound is MaxSymbolNummer.
    ''' </summary>
    Friend WithEvents NumericNummer As New NumericUpDown With {.Location = New Point(135, 10), .Size = New Size(80, 22), .Minimum = -1, .Maximum = MaxSymbolNummer}
    Friend WithEvents ButtonOK As New Button With {.Text = "OK", .Location = New Point(40, 45), .Size = New Size(85, 28), .DialogResult = DialogResult.OK}
    Friend WithEvents ButtonAbbrechen As New Button With {.Text = "Abbrechen", .Location = New Point(130, 45), .Size = New Size(85, 28), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        ClientSize = New Size(225, 82)
        AcceptButton = ButtonOK
        CancelButton = ButtonAbbrechen
        Controls.AddRange({Label1, NumericNummer, ButtonOK, ButtonAbbrechen})
    End Sub

    Private Sub SymNumManuell_Load(sender As Object, e As EventArgs) Handles Me.Load
        Text = "Feld " & Symbolnummer.ToString
        ' Setting Value outside -1 … MaxSymbolNummer throws, so SyNrManuell must hold a value in
        ' that range for this field.
        NumericNummer.Value = SyNrManuell(Symbolnummer)
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        ' The stored number is compared with the Decimal Value before conversion. ChangeSymbol is
        ' raised only when the number really changes.
        If SyNrManuell(Symbolnummer) <> NumericNummer.Value Then ChangeSymbol = True
        SyNrManuell(Symbolnummer) = CInt(NumericNummer.Value)
    End Sub
End Class
