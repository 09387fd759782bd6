''' <summary>Infobild: Name und Version des Programms aus My.Application.</summary>
Public Class SplashScreen
    Inherits System.Windows.Forms.Form

    Friend WithEvents LabelTitel As New Label With {.Location = New Point(15, 20), .Size = New Size(330, 30), .Font = New Font("Microsoft Sans Serif", 14, FontStyle.Bold)}
    Friend WithEvents LabelVersion As New Label With {.Location = New Point(15, 60), .Size = New Size(330, 20)}
    Friend WithEvents LabelCopyright As New Label With {.Location = New Point(15, 85), .Size = New Size(330, 20)}

    Public Sub New()
        ClientSize = New Size(360, 130)
        ' The window has no border or title bar, so a click is what closes it.
        FormBorderStyle = FormBorderStyle.None
        StartPosition = FormStartPosition.CenterScreen
        ShowInTaskbar = False
        BackColor = Color.White
        Controls.AddRange({LabelTitel, LabelVersion, LabelCopyright})
    End Sub

    Private Sub SplashScreen_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' TE_Programname is used when the assembly title is empty.
        LabelTitel.Text = If(My.Application.Info.Title <> "", My.Application.Info.Title, TE_Programname)
        LabelVersion.Text = "Version " & My.Application.Info.Version.ToString
        LabelCopyright.Text = My.Application.Info.Copyright
    End Sub

    ''' <summary>
    ''' The labels cover most of the window, and a click on a label does not raise the form's Click.
    ''' Their Click events are therefore handled here too.
    ''' </summary>
    Private Sub SplashScreen_Click(sender As Object, e As EventArgs) Handles Me.Click, LabelTitel.Click, LabelVersion.Click, LabelCopyright.Click
        Close()
    End Sub
End Class
