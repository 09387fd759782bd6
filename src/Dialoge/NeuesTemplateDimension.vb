''' <summary>Abmessung einer Symbolgruppe: zeigt XAusdehnung und YAusdehnung und gibt sie mit OK zurück.</summary>
Public Class NeuesTemplateDimension
    Inherits Festdialog

    Friend WithEvents LabelX As New Label With {.Location = New Point(10, 14), .Size = New Size(70, 18), .Text = "Spalten"}
    ''' <summary>
    ''' Both counts range from 1 to 20, and Load clamps the stored values into this range.
    ''' </summary>
    Friend WithEvents NumericX As New NumericUpDown With {.Location = New Point(85, 10), .Size = New Size(60, 22), .Minimum = 1, .Maximum = 20}
    Friend WithEvents LabelY As New Label With {.Location = New Point(10, 42), .Size = New Size(70, 18), .Text = "Zeilen"}
    Friend WithEvents NumericY As New NumericUpDown With {.Location = New Point(85, 38), .Size = New Size(60, 22), .Minimum = 1, .Maximum = 20}
    Friend WithEvents ButtonOK As New Button With {.Text = "OK", .Location = New Point(10, 72), .Size = New Size(75, 28), .DialogResult = DialogResult.OK}
    Friend WithEvents ButtonAbbrechen As New Button With {.Text = "Abbrechen", .Location = New Point(90, 72), .Size = New Size(75, 28), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        ClientSize = New Size(175, 110)
        Text = "Abmessung"
        AcceptButton = ButtonOK
        CancelButton = ButtonAbbrechen
        Controls.AddRange({LabelX, NumericX, LabelY, NumericY, ButtonOK, ButtonAbbrechen})
    End Sub

    Private Sub NeuesTemplateDimension_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Setting Value outside Minimum … Maximum throws, so the shared values are clamped first;
        ' a stored 0 shows as 1 and a stored 25 as 20.
        NumericX.Value = Math.Max(1, Math.Min(20, XAusdehnung))
        NumericY.Value = Math.Max(1, Math.Min(20, YAusdehnung))
    End Sub

    ''' <summary>
    ''' Only OK writes back. Cancel or closing leaves XAusdehnung and YAusdehnung unchanged, even
    ''' when the values shown were clamped.
    ''' </summary>
    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        XAusdehnung = CInt(NumericX.Value)
        YAusdehnung = CInt(NumericY.Value)
    End Sub
End Class
