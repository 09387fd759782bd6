''' <summary>
''' Koordinatenpunkte des Feldes Symbolnummer. Bit 0 … 3 sind die Ecken im Uhrzeigersinn ab oben links,
''' Bit 4 … 7 die Kantenmitten im Uhrzeigersinn ab oben (so dreht und spiegelt sie Rotate_Mirror).
''' </summary>
Public Class KoorManuell
    Inherits Festdialog

    Friend Punkte(7) As CheckBox
    Friend WithEvents ButtonOK As New Button With {.Text = "OK", .Location = New Point(10, 130), .Size = New Size(80, 28), .DialogResult = DialogResult.OK}
    Friend WithEvents ButtonAbbrechen As New Button With {.Text = "Abbrechen", .Location = New Point(95, 130), .Size = New Size(80, 28), .DialogResult = DialogResult.Cancel}

    ''' <summary>Lage der Kästchen für Bit 0 … 7 (Ecken, dann Kantenmitten).</summary>
    Friend Shared ReadOnly Lage() As Point = {New Point(20, 10), New Point(150, 10), New Point(150, 100), New Point(20, 100),
                                            New Point(85, 10), New Point(150, 55), New Point(85, 100), New Point(20, 55)}

    Public Sub New()
        ClientSize = New Size(185, 165)
        AcceptButton = ButtonOK
        CancelButton = ButtonAbbrechen
        For b As Integer = 0 To 7
            Punkte(b) = New CheckBox With {.Location = Lage(b), .Size = New Size(18, 18)}
            Controls.Add(Punkte(b))
        Next
        Controls.AddRange({ButtonOK, ButtonAbbrechen})
    End Sub

    Private Sub KoorManuell_Load(sender As Object, e As EventArgs) Handles Me.Load
        Text = "Koordinaten Feld " & Symbolnummer.ToString
        For b As Integer = 0 To 7
            Punkte(b).Checked = IsBitSet(Koordinaten(Symbolnummer), b)
        Next
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        Dim Wert As Integer = 0
        For b As Integer = 0 To 7
            If Punkte(b).Checked Then Wert = BitSet(Wert, b)
        Next
        If Koordinaten(Symbolnummer) <> Wert Then ChangeSymbol = True
        Koordinaten(Symbolnummer) = Wert
    End Sub
End Class
