''' <summary>
''' Gedrehte und gespiegelte Zwillinge der Symbole: für eine Symbolnummer die Nummer, die dasselbe Bild um
''' 90°, 180° oder 270° gedreht (und gespiegelt) zeigt. Symbole ohne Zwilling und die Sonderwerte
''' (-1 leer, -2 gesperrt, -300 Fahrzeugnummer, 4010) bleiben, wie sie sind.
''' </summary>
Public Module SkipRotateSymbol

    ''' <summary>Je Zeile ein Symbol bei 0°, 90°, 180°, 270° und gespiegelt bei 0°, 90°, 180°, 270°.</summary>
    Private Zwillinge(,) As Integer
    Private Gedreht As New Dictionary(Of Integer, Integer())

    Public Sub SetSkipRotateSymbolnummer()
        Zwillinge = New Integer(,) {
            {1, 2, 1, 2, 1, 2, 1, 2},
            {3, 4, 5, 6, 6, 3, 4, 5},
            {7, 8, 9, 10, 11, 12, 13, 14},
            {15, 16, 15, 16, 15, 16, 15, 16},
            {17, 18, 19, 20, 21, 22, 23, 24}}
        Gedreht.Clear()
        For z As Integer = 0 To Zwillinge.GetUpperBound(0)
            ' Jede Nummer bekommt ihre eigene Reihe: gedreht im eigenen Teil der Zeile, gespiegelt im anderen
            ' (Spiegeln nach Drehen um a ergibt die Spiegelung bei -a).
            For s As Integer = 0 To 7
                Dim nr As Integer = Zwillinge(z, s)
                If Gedreht.ContainsKey(nr) Then Continue For
                Dim Reihe(7) As Integer
                For k As Integer = 0 To 3
                    Reihe(k) = Zwillinge(z, (s And 4) + ((s + k) And 3))
                    Reihe(4 + k) = Zwillinge(z, (4 - (s And 4)) + ((-(s + k)) And 3))
                Next
                Gedreht(nr) = Reihe
            Next
        Next
    End Sub

    Public Function GetSkipRotateSymbolnummer(ByVal nr As Integer, ByVal Grad As Integer, ByVal Mirror As Boolean) As Integer
        If Not Gedreht.ContainsKey(nr) Then Return nr
        Dim k As Integer = ((Grad \ 90) Mod 4 + 4) Mod 4
        Return Gedreht(nr)(If(Mirror, 4, 0) + k)
    End Function

End Module
