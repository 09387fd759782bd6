''' <summary>Text für das Bild TextBildNummer: Text, Schrift, Größe, Farbe, Stil, Lage und Winkel.</summary>
Public Class Text_im_Bild
    Inherits Festdialog

    Friend WithEvents TextBoxText As New TextBox With {.Location = New Point(95, 10), .Size = New Size(230, 22)}
    Friend WithEvents ComboBoxSchrift As New ComboBox With {.Location = New Point(95, 38), .Size = New Size(230, 22), .DropDownStyle = ComboBoxStyle.DropDownList}
    ''' <summary>
    ''' Sizes run from 12 to 50, and Load clamps a stored size into this range.
    ''' </summary>
    Friend WithEvents NumericGröße As New NumericUpDown With {.Location = New Point(95, 66), .Size = New Size(60, 22), .Minimum = 12, .Maximum = 50}
    Friend WithEvents ButtonFarbe As New Button With {.Location = New Point(165, 64), .Size = New Size(160, 26), .Text = "Farbe"}
    Friend WithEvents CheckBoxFett As New CheckBox With {.Location = New Point(95, 96), .Size = New Size(55, 20), .Text = "fett"}
    Friend WithEvents CheckBoxKursiv As New CheckBox With {.Location = New Point(150, 96), .Size = New Size(60, 20), .Text = "kursiv"}
    Friend WithEvents CheckBoxUnterstrichen As New CheckBox With {.Location = New Point(210, 96), .Size = New Size(55, 20), .Text = "unter"}
    Friend WithEvents CheckBoxDurchgestrichen As New CheckBox With {.Location = New Point(265, 96), .Size = New Size(60, 20), .Text = "durch"}
    ''' <summary>
    ''' X and Y run from -224 to 224, and the angle from -360 to 360. Load assigns the stored values
    ''' without clamping, so they must lie within these ranges or setting Value throws.
    ''' </summary>
    Friend WithEvents NumericX As New NumericUpDown With {.Location = New Point(95, 124), .Size = New Size(60, 22), .Minimum = -224, .Maximum = 224}
    Friend WithEvents NumericY As New NumericUpDown With {.Location = New Point(165, 124), .Size = New Size(60, 22), .Minimum = -224, .Maximum = 224}
    Friend WithEvents NumericWinkel As New NumericUpDown With {.Location = New Point(95, 152), .Size = New Size(60, 22), .Minimum = -360, .Maximum = 360}
    Friend WithEvents ButtonOK As New Button With {.Text = "OK", .Location = New Point(155, 185), .Size = New Size(80, 28), .DialogResult = DialogResult.OK}
    Friend WithEvents ButtonAbbrechen As New Button With {.Text = "Abbrechen", .Location = New Point(245, 185), .Size = New Size(80, 28), .DialogResult = DialogResult.Cancel}
    Friend ColorDialog1 As New ColorDialog

    Public Sub New()
        ClientSize = New Size(335, 222)
        AcceptButton = ButtonOK
        CancelButton = ButtonAbbrechen
        ' The six labels are spaced 28 pixels apart from y = 13. Each sits a few pixels below the
        ' row of its control, at 10, 38, 66, 96, 124 and 152.
        Dim y As Integer = 13
        For Each Beschriftung As String In {"Text", "Schrift", "Größe", "Stil", "Lage X/Y", "Winkel"}
            Controls.Add(New Label With {.Text = Beschriftung, .Location = New Point(10, y), .Size = New Size(80, 18)})
            y += 28
        Next
        ' The list holds every installed font family by name and is filled once, in the
        ' constructor.
        For Each Familie As FontFamily In FontFamily.Families
            ComboBoxSchrift.Items.Add(Familie.Name)
        Next
        Controls.AddRange({TextBoxText, ComboBoxSchrift, NumericGröße, ButtonFarbe, CheckBoxFett, CheckBoxKursiv, CheckBoxUnterstrichen,
                           CheckBoxDurchgestrichen, NumericX, NumericY, NumericWinkel, ButtonOK, ButtonAbbrechen})
    End Sub

    Private Sub Text_im_Bild_Load(sender As Object, e As EventArgs) Handles Me.Load
        Text = "Text im Bild " & TextBildNummer.ToString
        ' These defaults remain when TextBildNummer is not 1 … 4: an empty font name, zero for all
        ' numbers, the empty Color and false. The size then shows as 12 after clamping.
        Dim Schrift As String = "", Größe, X, Y, Winkel As Integer, Farbe As Color, Fett, Kursiv, Unter, Durch As Boolean
        ' The four text slots are separate shared variables, so the slot is chosen by case. Each
        ' case copies the same eleven values.
        Select Case TextBildNummer
            Case 1 : TextBoxText.Text = Text1 : Schrift = Textfontname1 : Größe = Textgröße1 : Farbe = Textfarbe1 : Fett = Textfett1 : Kursiv = Textkursiv1 : Unter = Textunterstrichen1 : Durch = Textdurchgestrichen1 : X = Textposition1_X : Y = Textposition1_Y : Winkel = Textwinkel1
            Case 2 : TextBoxText.Text = Text2 : Schrift = Textfontname2 : Größe = Textgröße2 : Farbe = Textfarbe2 : Fett = Textfett2 : Kursiv = Textkursiv2 : Unter = Textunterstrichen2 : Durch = Textdurchgestrichen2 : X = Textposition2_X : Y = Textposition2_Y : Winkel = Textwinkel2
            Case 3 : TextBoxText.Text = Text3 : Schrift = Textfontname3 : Größe = Textgröße3 : Farbe = Textfarbe3 : Fett = Textfett3 : Kursiv = Textkursiv3 : Unter = Textunterstrichen3 : Durch = Textdurchgestrichen3 : X = Textposition3_X : Y = Textposition3_Y : Winkel = Textwinkel3
            Case 4 : TextBoxText.Text = Text4 : Schrift = Textfontname4 : Größe = Textgröße4 : Farbe = Textfarbe4 : Fett = Textfett4 : Kursiv = Textkursiv4 : Unter = Textunterstrichen4 : Durch = Textdurchgestrichen4 : X = Textposition4_X : Y = Textposition4_Y : Winkel = Textwinkel4
        End Select
        ' Eine gespeicherte Schrift, die es auf diesem Rechner nicht gibt, wird durch die serifenlose des Systems ersetzt
        ' (die erste Familie der Liste kann eine Symbolschrift sein).
        If My.Forms.Hauptfenster.SystemFontExists(Schrift) Then
            ' FindStringExact compares whole names without regard to case and returns the index of
            ' the first match.
            ComboBoxSchrift.SelectedIndex = ComboBoxSchrift.FindStringExact(Schrift)
        ElseIf ComboBoxSchrift.Items.Count > 0 Then
            ' Math.Max(0, …) picks the first entry when the generic sans-serif family's name is
            ' not in the list.
            ComboBoxSchrift.SelectedIndex = Math.Max(0, ComboBoxSchrift.FindStringExact(FontFamily.GenericSansSerif.Name))
        End If
        ' The size is clamped because Value throws outside Minimum … Maximum; a stored 0 shows as
        ' 12 and a stored 60 as 50.
        NumericGröße.Value = Math.Max(NumericGröße.Minimum, Math.Min(NumericGröße.Maximum, Größe))
        ' The button's background serves as the color store. The color dialog reads and writes it,
        ' and OK takes the color from there.
        ButtonFarbe.BackColor = Farbe
        CheckBoxFett.Checked = Fett
        CheckBoxKursiv.Checked = Kursiv
        CheckBoxUnterstrichen.Checked = Unter
        CheckBoxDurchgestrichen.Checked = Durch
        NumericX.Value = X
        NumericY.Value = Y
        NumericWinkel.Value = Winkel
    End Sub

    ''' <summary>
    ''' The color dialog opens at the current color, and Cancel keeps that color.
    ''' </summary>
    Private Sub ButtonFarbe_Click(sender As Object, e As EventArgs) Handles ButtonFarbe.Click
        ColorDialog1.Color = ButtonFarbe.BackColor
        If ColorDialog1.ShowDialog(Me) = DialogResult.OK Then ButtonFarbe.BackColor = ColorDialog1.Color
    End Sub

    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        ' All values are read once and then written into the slot chosen by TextBildNummer. A
        ' number outside 1 … 4 writes nothing.
        Dim Schrift As String = CStr(ComboBoxSchrift.SelectedItem), Größe As Integer = CInt(NumericGröße.Value), Farbe As Color = ButtonFarbe.BackColor
        Dim X As Integer = CInt(NumericX.Value), Y As Integer = CInt(NumericY.Value), Winkel As Integer = CInt(NumericWinkel.Value)
        Select Case TextBildNummer
            Case 1 : Text1 = TextBoxText.Text : Textfontname1 = Schrift : Textgröße1 = Größe : Textfarbe1 = Farbe : Textfett1 = CheckBoxFett.Checked : Textkursiv1 = CheckBoxKursiv.Checked : Textunterstrichen1 = CheckBoxUnterstrichen.Checked : Textdurchgestrichen1 = CheckBoxDurchgestrichen.Checked : Textposition1_X = X : Textposition1_Y = Y : Textwinkel1 = Winkel
            Case 2 : Text2 = TextBoxText.Text : Textfontname2 = Schrift : Textgröße2 = Größe : Textfarbe2 = Farbe : Textfett2 = CheckBoxFett.Checked : Textkursiv2 = CheckBoxKursiv.Checked : Textunterstrichen2 = CheckBoxUnterstrichen.Checked : Textdurchgestrichen2 = CheckBoxDurchgestrichen.Checked : Textposition2_X = X : Textposition2_Y = Y : Textwinkel2 = Winkel
            Case 3 : Text3 = TextBoxText.Text : Textfontname3 = Schrift : Textgröße3 = Größe : Textfarbe3 = Farbe : Textfett3 = CheckBoxFett.Checked : Textkursiv3 = CheckBoxKursiv.Checked : Textunterstrichen3 = CheckBoxUnterstrichen.Checked : Textdurchgestrichen3 = CheckBoxDurchgestrichen.Checked : Textposition3_X = X : Textposition3_Y = Y : Textwinkel3 = Winkel
            Case 4 : Text4 = TextBoxText.Text : Textfontname4 = Schrift : Textgröße4 = Größe : Textfarbe4 = Farbe : Textfett4 = CheckBoxFett.Checked : Textkursiv4 = CheckBoxKursiv.Checked : Textunterstrichen4 = CheckBoxUnterstrichen.Checked : Textdurchgestrichen4 = CheckBoxDurchgestrichen.Checked : Textposition4_X = X : Textposition4_Y = Y : Textwinkel4 = Winkel
        End Select
        ' ChangeSymbol is set on every OK, without comparing old and new values.
        ChangeSymbol = True
    End Sub
End Class
