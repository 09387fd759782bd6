''' <summary>
''' Lage jeder Symbolnummer in den fünf Symbolbildern einer Tabelle (&lt;cc&gt;12_v11.PNG … &lt;cc&gt;28_v11.PNG).
''' Ein Symbol der Größe s beginnt bei (xMatrix·(s+1)+1, yMatrix·(s+1)+1); seine weiteren Ebenen liegen je
''' eine Zelle darunter, die Seitenkopien 24 und 48 Spalten (bei einigen Nummern anders) rechts daneben.
''' Die Nummern liegen in Blöcken von höchstens 24 Spalten und Ebenen Zeilen; Blöcke beginnen bei 0, 8, 24,
''' 28, 588, 596 und 604, damit auch die abweichenden Seitenkopien dieser Nummern keine andere Nummer treffen.
''' Zustand 101 zeichnet 19 Ebenen und reicht damit in die Blöcke darunter.
''' </summary>
Public Module Symbol

    Public Structure SymbolMatrix
        Public xMatrix As Integer
        Public yMatrix As Integer
    End Structure

    Public Const Ebenen As Integer = 5
    Public Const Spalten As Integer = 72
    Public Matrix(MaxSymbolNummer) As SymbolMatrix

    Public Sub SetSymbolMatrix()
        Dim Grenzen() As Integer = {0, 8, 24, 28, 588, 596, 604, MaxSymbolNummer + 1}
        Dim Block As Integer = 0
        For g As Integer = 0 To Grenzen.Length - 2
            For nr As Integer = Grenzen(g) To Grenzen(g + 1) - 1
                If nr > Grenzen(g) And (nr - Grenzen(g)) Mod 24 = 0 Then Block += 1
                Matrix(nr).xMatrix = (nr - Grenzen(g)) Mod 24
                Matrix(nr).yMatrix = Block * Ebenen
            Next
            Block += 1
        Next
    End Sub

    ''' <summary>Zeilen der Symbolbilder, die alle Blöcke brauchen.</summary>
    Public Function Zeilen() As Integer
        Return Matrix(MaxSymbolNummer).yMatrix + Ebenen
    End Function

End Module
