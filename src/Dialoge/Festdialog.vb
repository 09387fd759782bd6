''' <summary>Gemeinsame Art der Dialoge: fester Rahmen ohne Minimieren und Maximieren, nicht in der Taskleiste, mittig über dem Hauptfenster.</summary>
Public MustInherit Class Festdialog
    Inherits System.Windows.Forms.Form

    Protected Sub New()
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ShowInTaskbar = False
        StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
