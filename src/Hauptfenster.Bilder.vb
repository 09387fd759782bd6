' Keeps four picture slots and the symbol overview in the main window up to date. A picture enters
' a slot from the clipboard (Bild_einfügen) or from a file (Bild_laden), and Bild_löschen blanks
' it; each of these sets or clears the slot's PicN flag and then runs the same refresh chain:
' Bild_Symbol, Gitter, ChangeSymbol = True, Infobereich, Menuleiste_Refresh and a repaint of
' TabControlSymbole. Gitter paints a grid of the chosen colour and style over the twenty images in
' the PBoxMA boxes, which come in five sizes per slot. Ueberpruefe_leere_Symbole cuts each
' picture's 28-pixel image into cells and uses CountColors to find cells made of the single colour
' MyColor. It then redraws the PBoxSymbolart overview with an empty fill or a type icon per cell
' and counts the cells to save.
Option Strict On
Option Explicit On

Imports System.Drawing.Drawing2D

Imports System.Drawing.Imaging

Imports System.Runtime.InteropServices

Imports System.IO

Partial Public Class Hauptfenster
    Inherits System.Windows.Forms.Form

#Region "Bereich Menüleiste, Untermenüs und Buttonleiste"
#Region "Untermenüs und Menüleisten unten"
    ''' <summary>
    ''' Draws a grid over the images in the twenty PBoxMA boxes: four slots, each in five sizes
    ''' whose bitmaps are 8 cells wide, with cells of 28, 24, 20, 16 and 12 pixels. It draws in
    ''' place on the images those boxes already hold. While StopRefresh is True, or with
    ''' RButtonGitter_Off checked, it changes nothing.
    ''' </summary>
    Sub Gitter()
        If StopRefresh = True Then Exit Sub

        If RButtonGitter_Off.Checked = False Then
            ' The pen is one of the shared pens, not a new one, so the dash setting below stays on
            ' it after this call. If no colour button is checked, black is used.
            Dim GitterFarbe As Pen = blackPen
            If RButtonGitter_schwarz.Checked = True Then
                GitterFarbe = blackPen
            ElseIf RButtonGitter_weiss.Checked = True Then
                GitterFarbe = whitePen
            ElseIf RButtonGitter_rot.Checked = True Then
                GitterFarbe = redPen
            End If

            ' Assigning DashPattern switches the pen to a custom dash style, and only choosing
            ' Linie sets it back to Solid. With neither button checked, the pen keeps whatever
            ' style an earlier call left on it.
            If RButtonGitter_Punkte.Checked = True Then
                GitterFarbe.DashPattern = dashValues
            ElseIf RButtonGitter_Linie.Checked = True Then
                GitterFarbe.DashStyle = Drawing2D.DashStyle.Solid
            End If

            ' These are blank, transparent bitmaps of 224, 192, 160, 128 and 96 pixels per side.
            ' They are kept only for slots without an original picture, so those boxes get a grid
            ' on an empty background.
            Dim bmap28 As New Bitmap(28 * 8, 28 * 8)
            Dim bmap24 As New Bitmap(24 * 8, 24 * 8)
            Dim bmap20 As New Bitmap(20 * 8, 20 * 8)
            Dim bmap16 As New Bitmap(16 * 8, 16 * 8)
            Dim bmap12 As New Bitmap(12 * 8, 12 * 8)

            Dim bmap28_2 As New Bitmap(28 * 8, 28 * 8)
            Dim bmap24_2 As New Bitmap(24 * 8, 24 * 8)
            Dim bmap20_2 As New Bitmap(20 * 8, 20 * 8)
            Dim bmap16_2 As New Bitmap(16 * 8, 16 * 8)
            Dim bmap12_2 As New Bitmap(12 * 8, 12 * 8)

            Dim bmap28_3 As New Bitmap(28 * 8, 28 * 8)
            Dim bmap24_3 As New Bitmap(24 * 8, 24 * 8)
            Dim bmap20_3 As New Bitmap(20 * 8, 20 * 8)
            Dim bmap16_3 As New Bitmap(16 * 8, 16 * 8)
            Dim bmap12_3 As New Bitmap(12 * 8, 12 * 8)

            Dim bmap28_4 As New Bitmap(28 * 8, 28 * 8)
            Dim bmap24_4 As New Bitmap(24 * 8, 24 * 8)
            Dim bmap20_4 As New Bitmap(20 * 8, 20 * 8)
            Dim bmap16_4 As New Bitmap(16 * 8, 16 * 8)
            Dim bmap12_4 As New Bitmap(12 * 8, 12 * 8)

            ' For a slot with a picture, the grid is drawn straight into the Bitmap the PBoxMA box
            ' already shows, in place of the blank one. The cast needs that image to be a Bitmap.
            If PBoxOriginal1.Image Is Nothing = False Then
                bmap28 = CType(PBoxMA1_28.Image, Bitmap)
                bmap24 = CType(PBoxMA1_24.Image, Bitmap)
                bmap20 = CType(PBoxMA1_20.Image, Bitmap)
                bmap16 = CType(PBoxMA1_16.Image, Bitmap)
                bmap12 = CType(PBoxMA1_12.Image, Bitmap)
            End If

            If PBoxOriginal2.Image Is Nothing = False Then
                bmap28_2 = CType(PBoxMA2_28.Image, Bitmap)
                bmap24_2 = CType(PBoxMA2_24.Image, Bitmap)
                bmap20_2 = CType(PBoxMA2_20.Image, Bitmap)
                bmap16_2 = CType(PBoxMA2_16.Image, Bitmap)
                bmap12_2 = CType(PBoxMA2_12.Image, Bitmap)
            End If

            If PBoxOriginal3.Image Is Nothing = False Then
                bmap28_3 = CType(PBoxMA3_28.Image, Bitmap)
                bmap24_3 = CType(PBoxMA3_24.Image, Bitmap)
                bmap20_3 = CType(PBoxMA3_20.Image, Bitmap)
                bmap16_3 = CType(PBoxMA3_16.Image, Bitmap)
                bmap12_3 = CType(PBoxMA3_12.Image, Bitmap)
            End If

            If PBoxOriginal4.Image Is Nothing = False Then
                bmap28_4 = CType(PBoxMA4_28.Image, Bitmap)
                bmap24_4 = CType(PBoxMA4_24.Image, Bitmap)
                bmap20_4 = CType(PBoxMA4_20.Image, Bitmap)
                bmap16_4 = CType(PBoxMA4_16.Image, Bitmap)
                bmap12_4 = CType(PBoxMA4_12.Image, Bitmap)
            End If

            Dim graph28 As Graphics = Graphics.FromImage(bmap28)
            Dim graph24 As Graphics = Graphics.FromImage(bmap24)
            Dim graph20 As Graphics = Graphics.FromImage(bmap20)
            Dim graph16 As Graphics = Graphics.FromImage(bmap16)
            Dim graph12 As Graphics = Graphics.FromImage(bmap12)

            Dim graph28_2 As Graphics = Graphics.FromImage(bmap28_2)
            Dim graph24_2 As Graphics = Graphics.FromImage(bmap24_2)
            Dim graph20_2 As Graphics = Graphics.FromImage(bmap20_2)
            Dim graph16_2 As Graphics = Graphics.FromImage(bmap16_2)
            Dim graph12_2 As Graphics = Graphics.FromImage(bmap12_2)

            Dim graph28_3 As Graphics = Graphics.FromImage(bmap28_3)
            Dim graph24_3 As Graphics = Graphics.FromImage(bmap24_3)
            Dim graph20_3 As Graphics = Graphics.FromImage(bmap20_3)
            Dim graph16_3 As Graphics = Graphics.FromImage(bmap16_3)
            Dim graph12_3 As Graphics = Graphics.FromImage(bmap12_3)

            Dim graph28_4 As Graphics = Graphics.FromImage(bmap28_4)
            Dim graph24_4 As Graphics = Graphics.FromImage(bmap24_4)
            Dim graph20_4 As Graphics = Graphics.FromImage(bmap20_4)
            Dim graph16_4 As Graphics = Graphics.FromImage(bmap16_4)
            Dim graph12_4 As Graphics = Graphics.FromImage(bmap12_4)

            ' Lines fall on every multiple of the cell size from one cell up to the full side. For
            ' the 28 size that is 28, 56, ..., 224, which is eight positions per axis. The inner
            ' loop draws each vertical line again for every j, giving the same picture as drawing
            ' it once.
            For i As Integer = 28 To bmap28.Width Step 28
                For j As Integer = 28 To bmap28.Height Step 28
                    graph28.DrawLine(GitterFarbe, i, 0, i, bmap28.Height)
                    graph28.DrawLine(GitterFarbe, 0, j, bmap28.Width, j)

                    graph28_2.DrawLine(GitterFarbe, i, 0, i, bmap28_2.Height)
                    graph28_2.DrawLine(GitterFarbe, 0, j, bmap28_2.Width, j)

                    graph28_3.DrawLine(GitterFarbe, i, 0, i, bmap28_3.Height)
                    graph28_3.DrawLine(GitterFarbe, 0, j, bmap28_3.Width, j)

                    graph28_4.DrawLine(GitterFarbe, i, 0, i, bmap28_4.Height)
                    graph28_4.DrawLine(GitterFarbe, 0, j, bmap28_4.Width, j)
                Next
            Next

            ' The 24-pixel cells use the same pattern, with positions 24 to 192 and the horizontal
            ' line drawn first.
            For i As Integer = 24 To bmap24.Width Step 24
                For j As Integer = 24 To bmap24.Height Step 24
                    graph24.DrawLine(GitterFarbe, 0, j, bmap24.Width, j)
                    graph24.DrawLine(GitterFarbe, i, 0, i, bmap24.Height)

                    graph24_2.DrawLine(GitterFarbe, 0, j, bmap24_2.Width, j)
                    graph24_2.DrawLine(GitterFarbe, i, 0, i, bmap24_2.Height)

                    graph24_3.DrawLine(GitterFarbe, 0, j, bmap24_3.Width, j)
                    graph24_3.DrawLine(GitterFarbe, i, 0, i, bmap24_3.Height)

                    graph24_4.DrawLine(GitterFarbe, 0, j, bmap24_4.Width, j)
                    graph24_4.DrawLine(GitterFarbe, i, 0, i, bmap24_4.Height)
                Next
            Next

            For i As Integer = 20 To bmap20.Width Step 20
                For j As Integer = 20 To bmap20.Height Step 20
                    graph20.DrawLine(GitterFarbe, 0, j, bmap20.Width, j)
                    graph20.DrawLine(GitterFarbe, i, 0, i, bmap20.Height)

                    graph20_2.DrawLine(GitterFarbe, 0, j, bmap20_2.Width, j)
                    graph20_2.DrawLine(GitterFarbe, i, 0, i, bmap20_2.Height)

                    graph20_3.DrawLine(GitterFarbe, 0, j, bmap20_3.Width, j)
                    graph20_3.DrawLine(GitterFarbe, i, 0, i, bmap20_3.Height)

                    graph20_4.DrawLine(GitterFarbe, 0, j, bmap20_4.Width, j)
                    graph20_4.DrawLine(GitterFarbe, i, 0, i, bmap20_4.Height)
                Next
            Next

            For i As Integer = 16 To bmap16.Width Step 16
                For j As Integer = 16 To bmap16.Height Step 16
                    graph16.DrawLine(GitterFarbe, 0, j, bmap16.Width, j)
                    graph16.DrawLine(GitterFarbe, i, 0, i, bmap16.Height)

                    graph16_2.DrawLine(GitterFarbe, 0, j, bmap16_2.Width, j)
                    graph16_2.DrawLine(GitterFarbe, i, 0, i, bmap16_2.Height)

                    graph16_3.DrawLine(GitterFarbe, 0, j, bmap16_3.Width, j)
                    graph16_3.DrawLine(GitterFarbe, i, 0, i, bmap16_3.Height)

                    graph16_4.DrawLine(GitterFarbe, 0, j, bmap16_4.Width, j)
                    graph16_4.DrawLine(GitterFarbe, i, 0, i, bmap16_4.Height)
                Next
            Next

            ' For 12-pixel cells on a 96-pixel bitmap, the positions are 12, 24, ..., 96.
            For i As Integer = 12 To bmap12.Width Step 12
                For j As Integer = 12 To bmap12.Height Step 12
                    graph12.DrawLine(GitterFarbe, 0, j, bmap12.Width, j)
                    graph12.DrawLine(GitterFarbe, i, 0, i, bmap12.Height)

                    graph12_2.DrawLine(GitterFarbe, 0, j, bmap12_2.Width, j)
                    graph12_2.DrawLine(GitterFarbe, i, 0, i, bmap12_2.Height)

                    graph12_3.DrawLine(GitterFarbe, 0, j, bmap12_3.Width, j)
                    graph12_3.DrawLine(GitterFarbe, i, 0, i, bmap12_3.Height)

                    graph12_4.DrawLine(GitterFarbe, 0, j, bmap12_4.Width, j)
                    graph12_4.DrawLine(GitterFarbe, i, 0, i, bmap12_4.Height)
                Next
            Next
            ' The Graphics objects are released before the bitmaps go back to the boxes. The
            ' bitmaps themselves stay in use because the boxes hold them.
            For Each Zeichenfläche As Graphics In {graph28, graph24, graph20, graph16, graph12, graph28_2, graph24_2, graph20_2, graph16_2, graph12_2,
                    graph28_3, graph24_3, graph20_3, graph16_3, graph12_3, graph28_4, graph24_4, graph20_4, graph16_4, graph12_4}
                Zeichenfläche.Dispose()
            Next

            ' For slots with a picture, this hands each box the same object it already held, now
            ' with the grid on it.
            PBoxMA1_28.Image = bmap28
            PBoxMA1_24.Image = bmap24
            PBoxMA1_20.Image = bmap20
            PBoxMA1_16.Image = bmap16
            PBoxMA1_12.Image = bmap12

            PBoxMA2_28.Image = bmap28_2
            PBoxMA2_24.Image = bmap24_2
            PBoxMA2_20.Image = bmap20_2
            PBoxMA2_16.Image = bmap16_2
            PBoxMA2_12.Image = bmap12_2

            PBoxMA3_28.Image = bmap28_3
            PBoxMA3_24.Image = bmap24_3
            PBoxMA3_20.Image = bmap20_3
            PBoxMA3_16.Image = bmap16_3
            PBoxMA3_12.Image = bmap12_3

            PBoxMA4_28.Image = bmap28_4
            PBoxMA4_24.Image = bmap24_4
            PBoxMA4_20.Image = bmap20_4
            PBoxMA4_16.Image = bmap16_4
            PBoxMA4_12.Image = bmap12_4
        End If
    End Sub
#Region "Untermenüs Gitter"
    ''' <summary>
    ''' Every grid option handler calls Bild_Symbol first and Gitter second, so the grid lands on
    ''' the images the boxes hold after Bild_Symbol has run.
    ''' </summary>
    Private Sub RButtonGitter_schwarz_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RButtonGitter_schwarz.CheckedChanged
        Bild_Symbol()
        Gitter()
    End Sub

    Private Sub RButtonGitter_weiss_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RButtonGitter_weiss.CheckedChanged
        Bild_Symbol()
        Gitter()
    End Sub

    Private Sub RButtonGitter_rot_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RButtonGitter_rot.CheckedChanged
        Bild_Symbol()
        Gitter()
    End Sub

    Private Sub RButtonGitter_Punkte_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RButtonGitter_Punkte.CheckedChanged
        Bild_Symbol()
        Gitter()
    End Sub

    Private Sub RButtonGitter_Linie_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RButtonGitter_Linie.CheckedChanged
        Bild_Symbol()
        Gitter()
    End Sub

    ''' <summary>
    ''' With Off checked, Gitter returns without drawing, so the shown images are whatever
    ''' Bild_Symbol leaves.
    ''' </summary>
    Private Sub RButtonGitter_Off_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RButtonGitter_Off.CheckedChanged
        Bild_Symbol()
        Gitter()
    End Sub
#End Region
#End Region

#Region "Buttons einfügen in Zwischenablage"
#Region "Einführung des Bildes"
    ''' <summary>
    ''' The four paste buttons differ only in the slot number they pass to Bild_einfügen.
    ''' </summary>
    Private Sub Button1_einfügen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1_einfügen.Click
        Bild_einfügen(1)
    End Sub

    Private Sub Button2_einfügen_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2_einfügen.Click
        Bild_einfügen(2)
    End Sub

    Private Sub Button3_einfügen_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3_einfügen.Click
        Bild_einfügen(3)
    End Sub

    Private Sub Button4_einfügen_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4_einfügen.Click
        Bild_einfügen(4)
    End Sub
    ''' <summary>
    ''' Pastes the clipboard image into slot nr (1 to 4) after the user confirms it in the Einfügen
    ''' dialog. The dialog is modal, so the code after ShowDialog runs only once it closes, and
    ''' Einfügen_Ok is read then as the answer. A number outside 1 to 4 stores nothing but still
    ''' runs the refresh chain.
    ''' </summary>
    Private Sub Bild_einfügen(ByVal nr As Integer)
        If Clipboard.ContainsImage = True Then
            With Einfügen
                .Text = Textbausteine.OFD_1 & nr.ToString & Textbausteine.EF_Einfügen
                .LabelMessage.Text = Textbausteine.EF_Hinweis
                ' The clipboard image is shown only as the dialog's background preview.
                .PBoxZwischenablage.BackgroundImage = Clipboard.GetImage
                .ShowDialog()
            End With
            If Einfügen_Ok = True Then
                Select Case nr
                    Case 1
                        ' The clipboard is read again here, so the slot gets whatever image the
                        ' clipboard holds when the dialog closes.
                        PBoxOriginal1.Image = Clipboard.GetImage
                        ' PicN records that the slot holds a picture. Bild_löschen sets it back to
                        ' False.
                        Pic1 = True
                    Case 2
                        PBoxOriginal2.Image = Clipboard.GetImage
                        Pic2 = True
                    Case 3
                        PBoxOriginal3.Image = Clipboard.GetImage
                        Pic3 = True
                    Case 4
                        PBoxOriginal4.Image = Clipboard.GetImage
                        Pic4 = True
                End Select
                ' Loading and clearing use the same order: Bild_Symbol, then the grid overlay,
                ' then the change mark, then the info area, menu bar and tab control.
                Bild_Symbol()
                Gitter()
                ChangeSymbol = True
                Infobereich()
                Menuleiste_Refresh()
                TabControlSymbole.Refresh()
            End If
        Else
            ' This message replaces the dialog when the clipboard has no image, and nothing else
            ' changes.
            MessageBox.Show(Me, Textbausteine.MB_Achtung & vbCrLf & Textbausteine.MB_keinBild, _
                            Textbausteine.TE_Programname, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        End If
    End Sub
#End Region
#End Region

#Region "Buttons des Repertoires laden"
#Region "Laden der Bilder"
    ''' <summary>
    ''' The four load buttons pass only their slot number to Bild_laden.
    ''' </summary>
    Private Sub ButtonMA1_Load_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMA1_Load.Click
        Bild_laden(1)
    End Sub

    Private Sub ButtonMA2_Load_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMA2_Load.Click
        Bild_laden(2)
    End Sub

    Private Sub ButtonMA3_Load_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMA3_Load.Click
        Bild_laden(3)
    End Sub

    Private Sub ButtonMA4_Load_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMA4_Load.Click
        Bild_laden(4)
    End Sub

    ''' <summary>
    ''' Opens a file dialog for slot nr, loads the chosen file into that slot, then runs the same
    ''' refresh chain as pasting. The dialog starts in NewBildordner once that is set, otherwise in
    ''' Bildordner. Cancelling leaves the slot, the flags and the folder as they were.
    ''' </summary>
    Private Sub Bild_laden(ByVal nr As Integer)
        OpenFileDialog1.Title = Textbausteine.OFD_1 & nr.ToString & Textbausteine.OFD_1_2
        OpenFileDialog1.Filter = Textbausteine.OFD_2
        ' Clearing FileName keeps the previous choice out of the dialog's name field.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Multiselect = False
        If NewBildordner = "" Then
            OpenFileDialog1.InitialDirectory = Bildordner
        Else
            OpenFileDialog1.InitialDirectory = NewBildordner
        End If
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            Select Case nr
                Case 1
                    ' Image.FromFile keeps the file open for as long as the image exists, so the
                    ' file stays in use while the slot shows it.
                    PBoxOriginal1.Image = Image.FromFile(OpenFileDialog1.FileName)
                    Pic1 = True
                Case 2
                    PBoxOriginal2.Image = Image.FromFile(OpenFileDialog1.FileName)
                    Pic2 = True
                Case 3
                    PBoxOriginal3.Image = Image.FromFile(OpenFileDialog1.FileName)
                    Pic3 = True
                Case 4
                    PBoxOriginal4.Image = Image.FromFile(OpenFileDialog1.FileName)
                    Pic4 = True
            End Select
            Bild_Symbol()
            Gitter()
            ChangeSymbol = True
            Infobereich()
            Menuleiste_Refresh()
            TabControlSymbole.Refresh()
            ' The folder is stored only after a confirmed load, and the next Bild_laden call
            ' starts its dialog there.
            NewBildordner = Path.GetDirectoryName(OpenFileDialog1.FileName)
        End If
    End Sub
#End Region

#Region "Löschen der Bilder"
    ''' <summary>
    ''' The four clear buttons pass only their slot number to Bild_löschen.
    ''' </summary>
    Private Sub ButtonMA1_Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMA1_Clear.Click
        Bild_löschen(1)
    End Sub

    Private Sub ButtonMA2_Clear_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMA2_Clear.Click
        Bild_löschen(2)
    End Sub

    Private Sub ButtonMA3_Clear_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMA3_Clear.Click
        Bild_löschen(3)
    End Sub

    Private Sub ButtonMA4_Clear_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMA4_Clear.Click
        Bild_löschen(4)
    End Sub

    ''' <summary>
    ''' Asks for confirmation with No as the default button. On Yes, it replaces the slot's picture
    ''' with a blank bitmap and clears its PicN flag. The box keeps a non-Nothing image, so checks
    ''' of PBoxOriginalN.Image Is Nothing, as in Gitter and Ueberpruefe_leere_Symbole, still see the
    ''' slot as filled; PicN is what marks it cleared.
    ''' </summary>
    Private Sub Bild_löschen(ByVal nr As Integer)
        Dim result As DialogResult = MessageBox.Show(Me, Textbausteine.BL_1 & nr.ToString & Textbausteine.BL_2, _
        Textbausteine.TE_Programname, MessageBoxButtons.YesNo, MessageBoxIcon.Error, MessageBoxDefaultButton.Button2)
        If result = DialogResult.Yes Then
            ' 28 * 8 gives 224 pixels per side, the size of the largest grid bitmap.
            Dim bmap As New Bitmap(28 * 8, 28 * 8)
            Select Case nr
                Case 1
                    PBoxOriginal1.Image = bmap
                    Pic1 = False
                Case 2
                    PBoxOriginal2.Image = bmap
                    Pic2 = False
                Case 3
                    PBoxOriginal3.Image = bmap
                    Pic3 = False
                Case 4
                    PBoxOriginal4.Image = bmap
                    Pic4 = False
            End Select
            Bild_Symbol()
            Gitter()
            ChangeSymbol = True
            Infobereich()
            Menuleiste_Refresh()
            TabControlSymbole.Refresh()
        End If
    End Sub
#End Region
#End Region

#Region "Überprüfung der Symbole"
    ''' <summary>
    ''' Resets flag 0 and the flags of cells 1 to 64, then redraws the bare overview grid.
    ''' Ueberpruefe_leere_Symbole calls it first, so each check starts with no cell marked empty.
    ''' </summary>
    Private Sub Lösche_leere_Symbole()
        For i As Integer = 0 To 64
            Symbol_Dateninhalt(i) = False
        Next

        Gitter_Leer()
    End Sub

    ''' <summary>
    ''' Builds a 193-pixel bitmap with lines at 0, 24, ..., 192, nine per axis. This gives eight by
    ''' eight cells whose inside is 23 pixels, the area Leeres_Symbol fills at x * 24 + 1. The extra
    ''' pixel lets the last line at 192 fall inside the bitmap.
    ''' </summary>
    Private Sub Gitter_Leer()
        Dim myPen As New Pen(Color.Black, 1)

        Dim bmap As New Bitmap(24 * 8 + 1, 24 * 8 + 1)
        Dim graph As Graphics = Graphics.FromImage(bmap)
        For i As Integer = 0 To bmap.Width Step 24
            For j As Integer = 0 To bmap.Height Step 24
                graph.DrawLine(myPen, 0, j, bmap.Width, j)
                graph.DrawLine(myPen, i, 0, i, bmap.Height)
            Next
        Next
        graph.Dispose()
        myPen.Dispose()

        ' Leeres_Symbol later draws the cell contents into this bitmap.
        PBoxSymbolart.Image = bmap
    End Sub

    ''' <summary>
    ''' Marks which symbol cells are empty and redraws the overview. For each slot with an image, it
    ''' copies every 28-pixel cell of that slot's 28-size image into a scratch bitmap; a cell counts
    ''' as empty when it holds exactly one colour and that colour is MyColor. The first picture sets
    ''' the flags, while pictures 2 to 4 keep a cell empty only if it was already flagged and is
    ''' empty there too. It then marks the selected symbol, counts filled cells and cells to save,
    ''' and shows the latter in LabelSaveSymbol.
    ''' </summary>
    Private Sub Ueberpruefe_leere_Symbole()
        Lösche_leere_Symbole()

        ' Zuerst Symbole des 1. Bildes einfügen
        If PBoxOriginal1.Image Is Nothing = False Then
            ' TypenI numbers the cells 1, 2, 3 ... row by row. The Symboltyp and SyNrManuell
            ' lookups use v * 8 + h + 1 instead, which gives the same number when a row has 8
            ' cells.
            Dim TypenI As Integer = 0
            Dim bmapNEU As New Bitmap(28, 28)
            Dim bmapQuelle As New Rectangle(0, 0, 28, 28)

            Dim AnzahlFarben As UInteger
            Dim Farbe As Integer
            Dim z As Integer = 0

            For v As Integer = 0 To Init.SymbolV - 1
                For h As Integer = 0 To Init.SymbolH - 1
                    Using graph As Graphics = Graphics.FromImage(bmapNEU)
                        ' bmapNEU is reused for every cell, so clearing it to black first keeps
                        ' the previous cell from showing through transparent parts of this one.
                        graph.Clear(Color.Black)
                        ' The source rectangle for cell (h, v) starts at (h * 28, v * 28); for h =
                        ' 2, v = 1 that is (56, 28).
                        graph.DrawImage(PBoxMA1_28.Image, bmapQuelle, New Rectangle(h * 28, v * 28, 28, 28), GraphicsUnit.Pixel)
                    End Using

                    AnzahlFarben = CountColors(bmapNEU)

                    ' CountColors ignores alpha, but ToArgb includes it. So a one-colour cell
                    ' counts as empty only if pixel (0, 0) also matches MyColor exactly, alpha
                    ' included.
                    Farbe = bmapNEU.GetPixel(0, 0).ToArgb
                    TypenI += 1

                    ' An empty cell sets its own flag and flag 0, and gets the empty fill instead
                    ' of an icon.
                    If AnzahlFarben = 1 And Farbe = MyColor.ToArgb Then
                        Symbol_Dateninhalt(TypenI) = True
                        ' Flag 0 is set by later pictures only for cells already flagged. After
                        ' the whole check, it is therefore True exactly when the first picture had
                        ' an empty cell.
                        Symbol_Dateninhalt(0) = True
                        Leeres_Symbol(h, v, Symboltyp(v * 8 + h + 1), True)
                    Else
                        z = 0
                        ' When SyNrManuell for the cell is above -1, the icon index moves up by
                        ' 11, so type 3 uses image 14.
                        If SyNrManuell(v * 8 + h + 1) > -1 Then z += 11
                        Leeres_Symbol(h, v, Symboltyp(v * 8 + h + 1) + z)
                    End If
                Next
            Next
        End If

        If PBoxOriginal2.Image Is Nothing = False Then
            Dim TypenI As Integer = 0
            Dim bmapNEU As New Bitmap(28, 28)
            Dim bmapQuelle As New Rectangle(0, 0, 28, 28)

            Dim AnzahlFarben As UInteger
            Dim Farbe As Integer
            Dim z As Integer = 0

            For v As Integer = 0 To Init.SymbolV - 1
                For h As Integer = 0 To Init.SymbolH - 1
                    Using graph As Graphics = Graphics.FromImage(bmapNEU)
                        graph.Clear(Color.Black)
                        graph.DrawImage(PBoxMA2_28.Image, bmapQuelle, New Rectangle(h * 28, v * 28, 28, 28), GraphicsUnit.Pixel)
                    End Using

                    AnzahlFarben = CountColors(bmapNEU)

                    Farbe = bmapNEU.GetPixel(0, 0).ToArgb
                    TypenI += 1

                    ' Because the earlier flag is required, this picture can only keep a cell
                    ' empty, never make it empty.
                    If AnzahlFarben = 1 And Farbe = MyColor.ToArgb And Symbol_Dateninhalt(TypenI) = True Then
                        Symbol_Dateninhalt(0) = True
                        Symbol_Dateninhalt(TypenI) = True
                        Leeres_Symbol(h, v, Symboltyp(v * 8 + h + 1), True)
                    Else
                        z = 0
                        If SyNrManuell(v * 8 + h + 1) > -1 Then z += 11
                        Leeres_Symbol(h, v, Symboltyp(v * 8 + h + 1) + z)
                        ' Clearing the flag here stops pictures 3 and 4 from marking this cell
                        ' empty again.
                        Symbol_Dateninhalt(TypenI) = False
                    End If
                Next
            Next
        End If

        If PBoxOriginal3.Image Is Nothing = False Then
            Dim TypenI As Integer = 0
            Dim bmapNEU As New Bitmap(28, 28)
            Dim bmapQuelle As New Rectangle(0, 0, 28, 28)

            Dim AnzahlFarben As UInteger
            Dim Farbe As Integer
            Dim z As Integer = 0

            For v As Integer = 0 To Init.SymbolV - 1
                For h As Integer = 0 To Init.SymbolH - 1
                    Using graph As Graphics = Graphics.FromImage(bmapNEU)
                        graph.Clear(Color.Black)
                        graph.DrawImage(PBoxMA3_28.Image, bmapQuelle, New Rectangle(h * 28, v * 28, 28, 28), GraphicsUnit.Pixel)
                    End Using

                    AnzahlFarben = CountColors(bmapNEU)

                    Farbe = bmapNEU.GetPixel(0, 0).ToArgb
                    TypenI += 1

                    If AnzahlFarben = 1 And Farbe = MyColor.ToArgb And Symbol_Dateninhalt(TypenI) = True Then
                        Symbol_Dateninhalt(0) = True
                        Symbol_Dateninhalt(TypenI) = True
                        Leeres_Symbol(h, v, Symboltyp(v * 8 + h + 1), True)
                    Else
                        z = 0
                        If SyNrManuell(v * 8 + h + 1) > -1 Then z += 11
                        Leeres_Symbol(h, v, Symboltyp(v * 8 + h + 1) + z)
                        Symbol_Dateninhalt(TypenI) = False
                    End If
                Next
            Next
        End If

        ' The fourth picture follows the same rule, so after it each flag holds only if every
        ' picture checked found the cell empty.
        If PBoxOriginal4.Image Is Nothing = False Then
            Dim TypenI As Integer = 0
            Dim bmapNEU As New Bitmap(28, 28)
            Dim bmapQuelle As New Rectangle(0, 0, 28, 28)

            Dim AnzahlFarben As UInteger
            Dim Farbe As Integer
            Dim z As Integer = 0

            For v As Integer = 0 To Init.SymbolV - 1
                For h As Integer = 0 To Init.SymbolH - 1
                    Using graph As Graphics = Graphics.FromImage(bmapNEU)
                        graph.Clear(Color.Black)
                        graph.DrawImage(PBoxMA4_28.Image, bmapQuelle, New Rectangle(h * 28, v * 28, 28, 28), GraphicsUnit.Pixel)
                    End Using

                    AnzahlFarben = CountColors(bmapNEU)

                    Farbe = bmapNEU.GetPixel(0, 0).ToArgb
                    TypenI += 1

                    If AnzahlFarben = 1 And Farbe = MyColor.ToArgb And Symbol_Dateninhalt(TypenI) = True Then
                        Symbol_Dateninhalt(0) = True
                        Symbol_Dateninhalt(TypenI) = True
                        Leeres_Symbol(h, v, Symboltyp(v * 8 + h + 1), True)
                    Else
                        z = 0
                        If SyNrManuell(v * 8 + h + 1) > -1 Then z += 11
                        Leeres_Symbol(h, v, Symboltyp(v * 8 + h + 1) + z)
                        Symbol_Dateninhalt(TypenI) = False
                    End If
                Next
            Next
        End If

        ' Symbol markieren
        If Hervorheben = True Then
            ' Koordinaten_zeichnen is called with -1, -1 before the overview goes through
            ' GrayScale. It is called again with the cell position after the selected icon is
            ' redrawn.
            Koordinaten_zeichnen(KoorPunkt, -1, -1)

            PBoxSymbolart.Image = GrayScale(PBoxSymbolart.Image)

            ' Symbolnummer maps to a row and a column. For 11, v = Int(10 / 8) = 1 and h = 10 - 8
            ' = 2, and v * 8 + h + 1 gives back 11.
            Dim v As Integer = CInt(Int((Symbolnummer - 1) / 8))
            Dim h As Integer = CInt(Symbolnummer - 1 - Int((Symbolnummer - 1) / 8) * 8)

            ' Markierung Symbol
            Dim z As Integer = 0

            z = 0
            If SyNrManuell(Symbolnummer) > -1 Then z += 11
            ' Only the selected cell is redrawn, onto the image GrayScale returned. Because leer
            ' is not passed, it gets its icon even if it was found empty.
            Leeres_Symbol(h, v, Symboltyp(v * 8 + h + 1) + z)

            Koordinaten_zeichnen(KoorPunkt, h, v)
        Else
            ' Without highlighting, KoorWeg chooses between two paths: pass the overview through
            ' GrayScale and draw with KoorPunktLinie, or leave it as it is and draw with
            ' KoorPunkt.
            If KoorWeg = True Then
                PBoxSymbolart.Image = GrayScale(PBoxSymbolart.Image)
                Koordinaten_zeichnen(KoorPunktLinie, -1, -1)
            Else
                Koordinaten_zeichnen(KoorPunkt, -1, -1)
            End If
        End If

        ' Anzahl gesetzte Symbole
        Anzahl_belegt = 0

        ' Counts cells whose flag is False, that is, cells not found empty; with 8 by 8 cells and
        ' 5 empty ones, the result is 59.
        For i As Integer = 1 To Init.SymbolV * Init.SymbolH
            If Symbol_Dateninhalt(i) = False Then
                Anzahl_belegt += 1
            End If
        Next

        ' Anzahl zu speichernde Symbole
        Anzahl_speichern = Anzahl_belegt

        ' Cells of type 9 are taken off the save count, empty ones included. The index (v - 1) * 8
        ' + h is the same 1-based cell number as v * 8 + h + 1 with zero-based v and h.
        For v As Integer = 1 To Init.SymbolV
            For h As Integer = 1 To Init.SymbolH
                If Symboltyp((v - 1) * 8 + h) = 9 Then
                    Anzahl_speichern -= 1
                End If
            Next
        Next

        ' Anzahl zu speichernde Symbole prüfen
        If Anzahl_speichern < 0 Then Anzahl_speichern = 0

        ' Anzahl zu speichernder Symbole anzeigen
        LabelSaveSymbol.Text = CStr(Anzahl_speichern)
    End Sub

    ''' <summary>
    ''' Paints one overview cell. With leer False, it copies the top-left 23 by 23 pixels of icon st
    ''' from ImageListSymbolTyp into the cell; with leer True, it fills the cell with colBrush_leer.
    ''' Cell (x, y) starts at (x * 24 + 1, y * 24 + 1), just inside the lines of Gitter_Leer, so x =
    ''' 2, y = 1 gives (49, 25). y is declared ByRef but only read.
    ''' </summary>
    Private Sub Leeres_Symbol(ByVal x As Integer, ByRef y As Integer, ByVal st As Integer, Optional ByVal leer As Boolean = False)
        Dim bmap28 As Bitmap
        ' This draws onto the bitmap already shown in PBoxSymbolart, which must be a Bitmap, as
        ' Gitter_Leer sets up.
        bmap28 = CType(PBoxSymbolart.Image, Bitmap)
        Dim graph28 As Graphics = Graphics.FromImage(bmap28)

        If leer = False Then graph28.DrawImage(ImageListSymbolTyp.Images(st), New Rectangle(x * 24 + 1, y * 24 + 1, 23, 23), New Rectangle(0, 0, 23, 23), GraphicsUnit.Pixel)

        If leer = True Then graph28.FillRectangle(colBrush_leer, x * 24 + 1, y * 24 + 1, 23, 23)
        graph28.Dispose()

        ' The bitmap was changed in place, so this hands the box the same object again.
        PBoxSymbolart.Image = bmap28
    End Sub

    ''' <summary>
    ''' Returns how many distinct RGB colours a bitmap holds, ignoring alpha. It pins a UInteger
    ''' array with one entry per pixel and uses it as the pixel memory of a 32-bit RGB bitmap, so
    ''' drawing the input there fills the array with one value per pixel. For a 28 by 28 cell, the
    ''' array has 784 entries.
    ''' </summary>
    Private Function CountColors(ByVal InBitmap As Bitmap) As UInteger
        Dim Colors(InBitmap.Height * InBitmap.Width - 1) As UInteger
        Dim ColorsHandle As GCHandle = GCHandle.Alloc(Colors, GCHandleType.Pinned)
        ' A stride of Width * 4 matches four bytes per pixel with no padding, so row r starts at
        ' entry r * Width.
        Dim bmp2 As Bitmap = New Bitmap(InBitmap.Width, InBitmap.Height, InBitmap.Width * 4, PixelFormat.Format32bppRgb, ColorsHandle.AddrOfPinnedObject)

        Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp2)
            g.DrawImageUnscaledAndClipped(InBitmap, New Rectangle(0, 0, bmp2.Width, bmp2.Height))
        End Using

        ' &HFFFFFF >> 5 is 524287, so the array has 524288 Integers of 32 bits, 16,777,216 bits in
        ' all. That is one bit for each possible 24-bit colour.
        Dim UsedColors(&HFFFFFF >> 5) As Integer
        Dim ulNumDifferentColors As UInteger = 0
        For i As Integer = 0 To Colors.Length - 1
            ' Masking drops the top byte, so only red, green and blue count.
            Dim clr1 As Integer = CInt(Colors(i) And &HFFFFFF)
            ' Colour c lives in word c >> 5 at bit c And 31, so &H00FF00 (65280) is word 2040, bit
            ' 0. A colour is counted only the first time its bit is found clear.
            Dim dwIdx As Integer = clr1 >> 5
            Dim dwBit As Integer = 1 << (clr1 And 31)
            If (UsedColors(dwIdx) And dwBit) = 0 Then
                ulNumDifferentColors += CUInt(1)
                UsedColors(dwIdx) = UsedColors(dwIdx) Or dwBit
            End If
        Next

        ' The bitmap uses the pinned array as its pixels, so it is disposed before the pin is
        ' released.
        bmp2.Dispose()
        ColorsHandle.Free()
        Return ulNumDifferentColors
    End Function

    ''' <summary>
    ''' Sets the type of cells 1 to 64 to typ, which is 0 when omitted. Entry 0 is left unchanged.
    ''' </summary>
    Private Sub Symboltyp_eintragen(Optional ByVal typ As Integer = 0)
        For i As Integer = 1 To 64
            Symboltyp(i) = typ
        Next
    End Sub
#End Region
#End Region
End Class
