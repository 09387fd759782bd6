''' <summary>Vorschau des Bildes aus der Zwischenablage; OK setzt Einfügen_Ok.</summary>
Public Class Einfügen
    Inherits Festdialog

    Friend WithEvents LabelMessage As New Label With {.Location = New Point(10, 10), .Size = New Size(300, 32)}
    ''' <summary>
    ''' Zoom scales a background image to fit the 300 × 230 box and keeps its aspect ratio, so a
    ''' clipboard image of any size shows whole.
    ''' </summary>
    Friend WithEvents PBoxZwischenablage As New PictureBox With {.Location = New Point(10, 45), .Size = New Size(300, 230), .BackgroundImageLayout = ImageLayout.Zoom, .BorderStyle = BorderStyle.FixedSingle}
    Friend WithEvents ButtonOK As New Button With {.Text = "OK", .Location = New Point(130, 285), .Size = New Size(85, 28), .DialogResult = DialogResult.OK}
    Friend WithEvents ButtonAbbrechen As New Button With {.Text = "Abbrechen", .Location = New Point(225, 285), .Size = New Size(85, 28), .DialogResult = DialogResult.Cancel}

    Public Sub New()
        ClientSize = New Size(320, 322)
        AcceptButton = ButtonOK
        CancelButton = ButtonAbbrechen
        Controls.AddRange({LabelMessage, PBoxZwischenablage, ButtonOK, ButtonAbbrechen})
    End Sub

    ''' <summary>
    ''' Every way of closing passes through here: OK, Enter through AcceptButton, Abbrechen, Escape
    ''' through CancelButton, or the title bar. Einfügen_Ok is therefore refreshed on each close and
    ''' is true only when the OK button ended the dialog.
    ''' </summary>
    Private Sub Einfügen_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Einfügen_Ok = (DialogResult = DialogResult.OK)
    End Sub
End Class
