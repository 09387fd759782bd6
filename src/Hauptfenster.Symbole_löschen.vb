Option Explicit On

Imports System.IO
Imports System.Drawing.Imaging

Partial Public Class Hauptfenster
	Inherits System.Windows.Forms.Form

    '*************************************************************
    '*******************SYMBOLE LÖSCHEN***************************
    '*************************************************************
    Private Sub Symbole_löschen()
		' Removes every ticked symbol in both grids from the current table, for all five sheet
		' sizes. It paints blank templates over the symbol's cells, writes a deletion record into
		' the table's symbol data file, and releases the free numbers marked for that. It then
		' saves the five sheets as PNG files. The Init lists are offset by one against the combo
		' box: entry 1 belongs to the first table, and a SelectedIndex of -1 reads entry 0.
		PBox12.Image = Bitmap.FromFile(Init.Sym12Bild_Datei(CB_Usertabellen.SelectedIndex + 1))
		' Each FromFile opens its own file, so the five loads succeed or fail one at a time. A
		' missing or unreadable sheet throws right here. That happens before any drawing, any
		' data-file write or any delete, and the boxes loaded before it keep their images and
		' their file handles.
		PBox16.Image = Bitmap.FromFile(Init.Sym16Bild_Datei(CB_Usertabellen.SelectedIndex + 1))
		' Every step reads CB_Usertabellen.SelectedIndex again instead of a saved copy. The five
		' loads, the data-file name, the deletes, the saves and the path updates all point at the
		' same table only while the selection stays unchanged during the call.
		PBox20.Image = Bitmap.FromFile(Init.Sym20Bild_Datei(CB_Usertabellen.SelectedIndex + 1))
		' The sheet sizes are not checked against each other or against the symbol grid. The new
		' bitmaps below take their width and height from whatever each file holds, and GDI+ clips
		' any cell drawn past that area without raising an error.
		PBox24.Image = Bitmap.FromFile(Init.Sym24Bild_Datei(CB_Usertabellen.SelectedIndex + 1))
		' The 28 sheet has the coarsest grid: 28-pixel cells on a 29-pixel pitch, against 12-pixel
		' cells on a 13-pixel pitch for the 12 sheet. The same xMatrix and yMatrix place a symbol
		' on all five sheets.
		PBox28.Image = Bitmap.FromFile(Init.Sym28Bild_Datei(CB_Usertabellen.SelectedIndex + 1))

		'
		Dim g12 As New Bitmap(PBox12.Image.Width, PBox12.Image.Height)
		' Bitmap.FromFile keeps its file open for as long as the image lives. Each sheet is
		' therefore copied into a fresh bitmap of the same size before the loaded image is
		' disposed and its file deleted. Without the copy, both the Dispose and the Delete below
		' would lose the pixels.
		Dim g16 As New Bitmap(PBox16.Image.Width, PBox16.Image.Height)
		' A Bitmap built from width and height alone has 32 bits per pixel with alpha and starts
		' fully transparent. Only the copy drawn below and the cells painted later fill it, so the
		' saved PNG carries the alpha of the loaded sheet.
		Dim g20 As New Bitmap(PBox20.Image.Width, PBox20.Image.Height)
		' Working on a 32-bit copy also lets Graphics.FromImage succeed when a loaded sheet uses
		' an indexed pixel format, which FromImage rejects.
		Dim g24 As New Bitmap(PBox24.Image.Width, PBox24.Image.Height)
		' From the dispose onward, g12 to g28 hold the only current version of the five sheets.
		' Every edit made by either grid loop lands in them.
		Dim g28 As New Bitmap(PBox28.Image.Width, PBox28.Image.Height)
		'
		Dim g_g12 As Graphics = Graphics.FromImage(g12)
		' The five Graphics objects stay open through both grid loops. Every DrawImage in this
		' method writes through one of them into its matching sheet.
		Dim g_g16 As Graphics = Graphics.FromImage(g16)
		' A Graphics must not outlive its bitmap. The clean-up at the end keeps that order: it
		' disposes the five Graphics first and the five bitmaps after them.
		Dim g_g20 As Graphics = Graphics.FromImage(g20)
		Dim g_g24 As Graphics = Graphics.FromImage(g24)
		' Nothing in the method catches exceptions. If a row in either loop throws, the method
		' leaves before the deletes and the saves, so the sheet files on disk stay as they were,
		' while the data file already holds the records written for the earlier rows.
		Dim g_g28 As Graphics = Graphics.FromImage(g28)

		' Width and height are passed explicitly, so the loaded image is mapped onto the new
		' bitmap pixel for pixel. DrawImage with a position only would size the image from its
		' stored resolution and could shrink or crop the sheet.
		g_g12.DrawImage(PBox12.Image, 0, 0, PBox12.Image.Width, PBox12.Image.Height)
		' Like the other four, the 16 copy is made at the loaded size, so each sheet keeps its
		' exact dimensions through the edit.
		g_g16.DrawImage(PBox16.Image, 0, 0, PBox16.Image.Width, PBox16.Image.Height)
		g_g20.DrawImage(PBox20.Image, 0, 0, PBox20.Image.Width, PBox20.Image.Height)
		g_g24.DrawImage(PBox24.Image, 0, 0, PBox24.Image.Width, PBox24.Image.Height)
		' After these five copies the loaded images hold nothing the method still needs, which is
		' what allows them to be disposed on the next lines.
		g_g28.DrawImage(PBox28.Image, 0, 0, PBox28.Image.Width, PBox28.Image.Height)
		'
		PBox12.Image.Dispose()
		' Disposing the loaded images releases the file locks. The deletes after both grids fail
		' while any of the five images is still alive, so this order has to stay. The boxes let go
		' of the disposed images, so they never paint them.
		PBox16.Image.Dispose()
		' Dispose acts on the images still held by the boxes. The copies g12 to g28 are separate
		' bitmaps and keep their pixels.
		PBox20.Image.Dispose()
		PBox24.Image.Dispose()
		PBox28.Image.Dispose()
		' The five boxes stay empty for the rest of the method. Nothing below puts the edited
		' sheets back into them.
		PBox12.Image = Nothing
		PBox16.Image = Nothing
		PBox20.Image = Nothing
		PBox24.Image = Nothing
		PBox28.Image = Nothing
		'
		ProgBar2()
		'
		Dim Rect_Quelle12_0 As New Rectangle(0, 0, 12, 12)
		' Source column per size: x = 0, 30, 60, 90, 120. Row k of the template starts at y = 30*k
		' for k = 0 to 18, so each 28-pixel cell still leaves a gap before the next row.
		Dim Rect_Quelle16_0 As New Rectangle(30, 0, 16, 16)
		' The 20 column spans x = 60 to 80, which leaves a 10-pixel gap before the 24 column at x
		' = 90.
		Dim Rect_Quelle20_0 As New Rectangle(60, 0, 20, 20)
		Dim Rect_Quelle24_0 As New Rectangle(90, 0, 24, 24)
		' Row 0 at the 28 size covers x = 120 to 148 and y = 0 to 28. Each size column starts 30
		' pixels after the previous one and no cell is wider than 28, so the size columns never
		' overlap.
		Dim Rect_Quelle28_0 As New Rectangle(120, 0, 28, 28)
		'
		Dim Rect_Quelle12_1 As New Rectangle(0, 30, 12, 12)
		' Row 1 starts 30 pixels below row 0 at every size. The template's row spacing is
		' therefore fixed, unlike the 13- to 29-pixel pitch on the sheets, so a template row
		' cannot be found with the sheet formula.
		Dim Rect_Quelle16_1 As New Rectangle(30, 30, 16, 16)
		Dim Rect_Quelle20_1 As New Rectangle(60, 30, 20, 20)
		Dim Rect_Quelle24_1 As New Rectangle(90, 30, 24, 24)
		Dim Rect_Quelle28_1 As New Rectangle(120, 30, 28, 28)
		'
		Dim Rect_Quelle12_2 As New Rectangle(0, 60, 12, 12)
		' Row 2 (y = 60) is the last row read for the own column of states 2, 4, 5 and 6. It is
		' also the only row read for a state from 9 to 99 or above 101.
		Dim Rect_Quelle16_2 As New Rectangle(30, 60, 16, 16)
		Dim Rect_Quelle20_2 As New Rectangle(60, 60, 20, 20)
		Dim Rect_Quelle24_2 As New Rectangle(90, 60, 24, 24)
		Dim Rect_Quelle28_2 As New Rectangle(120, 60, 28, 28)
		'
		Dim Rect_Quelle12_3 As New Rectangle(0, 90, 12, 12)
		' Row 3 (y = 90) is read for layer 3 by states 1, 3, 7, 100 and 101. At the 24 size it
		' covers x = 90 to 114 and y = 90 to 114.
		Dim Rect_Quelle16_3 As New Rectangle(30, 90, 16, 16)
		Dim Rect_Quelle20_3 As New Rectangle(60, 90, 20, 20)
		Dim Rect_Quelle24_3 As New Rectangle(90, 90, 24, 24)
		Dim Rect_Quelle28_3 As New Rectangle(120, 90, 28, 28)
		'
		Dim Rect_Quelle12_4 As New Rectangle(0, 120, 12, 12)
		' Row 4 (y = 120) is read only by states 7 and 101. At the 20 size it covers x = 60 to 80
		' and y = 120 to 140.
		Dim Rect_Quelle16_4 As New Rectangle(30, 120, 16, 16)
		Dim Rect_Quelle20_4 As New Rectangle(60, 120, 20, 20)
		Dim Rect_Quelle24_4 As New Rectangle(90, 120, 24, 24)
		Dim Rect_Quelle28_4 As New Rectangle(120, 120, 28, 28)
		'
		Dim Rect_Quelle12_5 As New Rectangle(0, 150, 12, 12)
		' Rows 5 to 18 are drawn into the symbol's own column only for state 101. Some of these
		' rows are also read for side cells, through the VX and VY rectangles or directly.
		Dim Rect_Quelle16_5 As New Rectangle(30, 150, 16, 16)
		Dim Rect_Quelle20_5 As New Rectangle(60, 150, 20, 20)
		Dim Rect_Quelle24_5 As New Rectangle(90, 150, 24, 24)
		Dim Rect_Quelle28_5 As New Rectangle(120, 150, 28, 28)
		'
		Dim Rect_Quelle12_6 As New Rectangle(0, 180, 12, 12)
		' Row 6 (y = 180) has the same values as the second VersatzX source below. For states 4, 5
		' and 100 that side cell therefore comes from the same template position as layer 6 of a
		' 101 symbol, each read from its own template image.
		Dim Rect_Quelle16_6 As New Rectangle(30, 180, 16, 16)
		Dim Rect_Quelle20_6 As New Rectangle(60, 180, 20, 20)
		Dim Rect_Quelle24_6 As New Rectangle(90, 180, 24, 24)
		Dim Rect_Quelle28_6 As New Rectangle(120, 180, 28, 28)
		'
		Dim Rect_Quelle12_7 As New Rectangle(0, 210, 12, 12)
		' Row 7 (y = 210) likewise matches the third VersatzX source.
		Dim Rect_Quelle16_7 As New Rectangle(30, 210, 16, 16)
		Dim Rect_Quelle20_7 As New Rectangle(60, 210, 20, 20)
		Dim Rect_Quelle24_7 As New Rectangle(90, 210, 24, 24)
		Dim Rect_Quelle28_7 As New Rectangle(120, 210, 28, 28)
		'
		Dim Rect_Quelle12_8 As New Rectangle(0, 240, 12, 12)
		' Row 8 (y = 240) is read through this very rectangle twice: for layer 8 of state 101 and
		' for the fourth VersatzX cell of state 100.
		Dim Rect_Quelle16_8 As New Rectangle(30, 240, 16, 16)
		Dim Rect_Quelle20_8 As New Rectangle(60, 240, 20, 20)
		Dim Rect_Quelle24_8 As New Rectangle(90, 240, 24, 24)
		Dim Rect_Quelle28_8 As New Rectangle(120, 240, 28, 28)
		'
		Dim Rect_Quelle12_9 As New Rectangle(0, 270, 12, 12)
		' Row 9 (y = 270) is read only for layer 9 of state 101.
		Dim Rect_Quelle16_9 As New Rectangle(30, 270, 16, 16)
		Dim Rect_Quelle20_9 As New Rectangle(60, 270, 20, 20)
		Dim Rect_Quelle24_9 As New Rectangle(90, 270, 24, 24)
		Dim Rect_Quelle28_9 As New Rectangle(120, 270, 28, 28)
		'
		Dim Rect_Quelle12_10 As New Rectangle(0, 300, 12, 12)
		' Row 10 (y = 300) is read only for layer 10 of state 101.
		Dim Rect_Quelle16_10 As New Rectangle(30, 300, 16, 16)
		Dim Rect_Quelle20_10 As New Rectangle(60, 300, 20, 20)
		Dim Rect_Quelle24_10 As New Rectangle(90, 300, 24, 24)
		Dim Rect_Quelle28_10 As New Rectangle(120, 300, 28, 28)
		'
		Dim Rect_Quelle12_11 As New Rectangle(0, 330, 12, 12)
		' Row 11 (y = 330) matches the second VersatzY source.
		Dim Rect_Quelle16_11 As New Rectangle(30, 330, 16, 16)
		Dim Rect_Quelle20_11 As New Rectangle(60, 330, 20, 20)
		Dim Rect_Quelle24_11 As New Rectangle(90, 330, 24, 24)
		Dim Rect_Quelle28_11 As New Rectangle(120, 330, 28, 28)
		'
		Dim Rect_Quelle12_12 As New Rectangle(0, 360, 12, 12)
		' Row 12 (y = 360) matches the third VersatzY source.
		Dim Rect_Quelle16_12 As New Rectangle(30, 360, 16, 16)
		Dim Rect_Quelle20_12 As New Rectangle(60, 360, 20, 20)
		Dim Rect_Quelle24_12 As New Rectangle(90, 360, 24, 24)
		Dim Rect_Quelle28_12 As New Rectangle(120, 360, 28, 28)
		'
		Dim Rect_Quelle12_13 As New Rectangle(0, 390, 12, 12)
		' Row 13 (y = 390) is read for layer 13 of state 101 and for the fourth VersatzY cell of
		' state 100.
		Dim Rect_Quelle16_13 As New Rectangle(30, 390, 16, 16)
		Dim Rect_Quelle20_13 As New Rectangle(60, 390, 20, 20)
		Dim Rect_Quelle24_13 As New Rectangle(90, 390, 24, 24)
		Dim Rect_Quelle28_13 As New Rectangle(120, 390, 28, 28)
		'
		Dim Rect_Quelle12_14 As New Rectangle(0, 420, 12, 12)
		' Rows 14 to 18 (y = 420 to 540) serve only the lower layers of state 101.
		Dim Rect_Quelle16_14 As New Rectangle(30, 420, 16, 16)
		Dim Rect_Quelle20_14 As New Rectangle(60, 420, 20, 20)
		Dim Rect_Quelle24_14 As New Rectangle(90, 420, 24, 24)
		Dim Rect_Quelle28_14 As New Rectangle(120, 420, 28, 28)
		'
		Dim Rect_Quelle12_15 As New Rectangle(0, 450, 12, 12)
		Dim Rect_Quelle16_15 As New Rectangle(30, 450, 16, 16)
		Dim Rect_Quelle20_15 As New Rectangle(60, 450, 20, 20)
		Dim Rect_Quelle24_15 As New Rectangle(90, 450, 24, 24)
		Dim Rect_Quelle28_15 As New Rectangle(120, 450, 28, 28)
		'
		Dim Rect_Quelle12_16 As New Rectangle(0, 480, 12, 12)
		Dim Rect_Quelle16_16 As New Rectangle(30, 480, 16, 16)
		Dim Rect_Quelle20_16 As New Rectangle(60, 480, 20, 20)
		Dim Rect_Quelle24_16 As New Rectangle(90, 480, 24, 24)
		Dim Rect_Quelle28_16 As New Rectangle(120, 480, 28, 28)
		'
		Dim Rect_Quelle12_17 As New Rectangle(0, 510, 12, 12)
		Dim Rect_Quelle16_17 As New Rectangle(30, 510, 16, 16)
		Dim Rect_Quelle20_17 As New Rectangle(60, 510, 20, 20)
		Dim Rect_Quelle24_17 As New Rectangle(90, 510, 24, 24)
		Dim Rect_Quelle28_17 As New Rectangle(120, 510, 28, 28)
		'
		Dim Rect_Quelle12_18 As New Rectangle(0, 540, 12, 12)
		Dim Rect_Quelle16_18 As New Rectangle(30, 540, 16, 16)
		Dim Rect_Quelle20_18 As New Rectangle(60, 540, 20, 20)
		Dim Rect_Quelle24_18 As New Rectangle(90, 540, 24, 24)
		' Row 18 at the 28 size covers x = 120 to 148 and y = 540 to 568. That is the far corner
		' of every template read in this method.
		Dim Rect_Quelle28_18 As New Rectangle(120, 540, 28, 28)
		'
		Dim Rect_QuelleVX12_0 As New Rectangle(0, 0, 12, 12)
		' Sources for the side copies at the VersatzX column are template rows 0, 6 and 7 (y = 0,
		' 180, 210). They are reused at every size.
		Dim Rect_QuelleVX16_0 As New Rectangle(30, 0, 16, 16)
		' These VX rectangles for row 0 hold the same values as Rect_Quelle*_0, so the first side
		' cell is painted from the same template pixels as the symbol's base cell.
		Dim Rect_QuelleVX20_0 As New Rectangle(60, 0, 20, 20)
		' At the 20 size the first side source covers x = 60 to 80 and y = 0 to 20.
		Dim Rect_QuelleVX24_0 As New Rectangle(90, 0, 24, 24)
		Dim Rect_QuelleVX28_0 As New Rectangle(120, 0, 28, 28)
		'
		Dim Rect_QuelleVX12_1 As New Rectangle(0, 180, 12, 12)
		Dim Rect_QuelleVX16_1 As New Rectangle(30, 180, 16, 16)
		' For example, the 20 column of this row spans x = 60 to 80 and y = 180 to 200.
		Dim Rect_QuelleVX20_1 As New Rectangle(60, 180, 20, 20)
		Dim Rect_QuelleVX24_1 As New Rectangle(90, 180, 24, 24)
		Dim Rect_QuelleVX28_1 As New Rectangle(120, 180, 28, 28)
		'
		Dim Rect_QuelleVX12_2 As New Rectangle(0, 210, 12, 12)
		Dim Rect_QuelleVX16_2 As New Rectangle(30, 210, 16, 16)
		' At the 24 size the third side source covers x = 90 to 114 and y = 210 to 234.
		Dim Rect_QuelleVX20_2 As New Rectangle(60, 210, 20, 20)
		Dim Rect_QuelleVX24_2 As New Rectangle(90, 210, 24, 24)
		Dim Rect_QuelleVX28_2 As New Rectangle(120, 210, 28, 28)
		'
		Dim Rect_QuelleVY12_0 As New Rectangle(0, 0, 12, 12)
		' Sources for the side copies at the VersatzY column are template rows 0, 11 and 12 (y =
		' 0, 330, 360).
		Dim Rect_QuelleVY16_0 As New Rectangle(30, 0, 16, 16)
		' Row 0 again equals Rect_Quelle*_0, so both side columns start from the template cell of
		' the base cell.
		Dim Rect_QuelleVY20_0 As New Rectangle(60, 0, 20, 20)
		Dim Rect_QuelleVY24_0 As New Rectangle(90, 0, 24, 24)
		Dim Rect_QuelleVY28_0 As New Rectangle(120, 0, 28, 28)
		'
		Dim Rect_QuelleVY12_1 As New Rectangle(0, 330, 12, 12)
		Dim Rect_QuelleVY16_1 As New Rectangle(30, 330, 16, 16)
		Dim Rect_QuelleVY20_1 As New Rectangle(60, 330, 20, 20)
		Dim Rect_QuelleVY24_1 As New Rectangle(90, 330, 24, 24)
		' At the 28 size the second VersatzY source covers x = 120 to 148 and y = 330 to 358.
		Dim Rect_QuelleVY28_1 As New Rectangle(120, 330, 28, 28)
		'
		Dim Rect_QuelleVY12_2 As New Rectangle(0, 360, 12, 12)
		Dim Rect_QuelleVY16_2 As New Rectangle(30, 360, 16, 16)
		' States 4, 5 and 100 read rows 11 and 12 for these cells from PB_Sy5 or PB_Sy7. State 101
		' reads the same positions from PB_Sy8 for its layers 11 and 12.
		Dim Rect_QuelleVY20_2 As New Rectangle(60, 360, 20, 20)
		Dim Rect_QuelleVY24_2 As New Rectangle(90, 360, 24, 24)
		Dim Rect_QuelleVY28_2 As New Rectangle(120, 360, 28, 28)
		'
		Dim NameDAT As String
		' One data file per table. Both loops and the final clean-up write to this same name.
		NameDAT = Init.NameDAT_Datei(CB_Usertabellen.SelectedIndex + 1)
		'
		ProgBar2()
		'
		Dim DateiSprache As String
		' Nachtrag is chosen once from the table's language and then passed unchanged with every
		' record written for either grid.
		Dim Nachtrag As String
		'
		DateiSprache = Init.Sprache(CB_Usertabellen.SelectedIndex + 1)
		' Nothing compares equal to "" in VB string comparison. A missing language therefore skips
		' ToLower, which would fail on Nothing, and falls into the German case below.
		If DateiSprache > "" Then DateiSprache = DateiSprache.ToLower
		'
		Nachtrag = ""
		' The key is matched in lower case, so "_ENG" and "_eng" are the same. A key not listed
		' here leaves Nachtrag empty, and the record is still written.
		Select Case DateiSprache
			Case ""
				Nachtrag = "gelöschte Symbole"
			Case "_eng"
				Nachtrag = "deleted Symbols"
			Case "_spa"
				Nachtrag = "Simbolos borrados"
			' "_nor" and "_dan" yield the same Nachtrag text. The two keys differ only in the
			' SymArt texts below.
			Case "_nor"
				Nachtrag = "slettede Symboler"
			Case "_ita"
				Nachtrag = "Simboli cancellati"
			Case "_dut"
				Nachtrag = "verwijderde Symbolen"
			Case "_dan"
				Nachtrag = "slettede Symboler"
			Case "_cat"
				Nachtrag = "Icones eliminats"
			Case "_fre"
				Nachtrag = "symboles effacés"
		End Select
		'
		If DGV_belegteSymbole.RowCount > 0 Then
			' The record for each ticked row is written to the data file before its cells are
			' painted. Every ticked row gets exactly one SymbolnummerClearWrite call, with the
			' texts chosen from the table's language.
			For SymIndex As Integer = 0 To DGV_belegteSymbole.RowCount - 1
				' An untouched checkbox cell holds Nothing, which compares as False under late
				' binding. Only rows ticked in column 4 are processed.
				If DGV_belegteSymbole.Rows(SymIndex).Cells(4).Value = True Then
					' The number from column 0 is held as UInteger. It indexes Symbol.Matrix for
					' every rectangle of this row and is the key for the side-offset ranges.
					Dim SymAnzahl As UInteger
					' The state from column 5 selects the template, the type text, the layers
					' painted in the own column and whether side cells are painted.
					Dim SymZustand As UInteger
					Dim SymArt As String
					Dim strSymZustand As String
					'
					SymAnzahl = CInt(DGV_belegteSymbole.Rows(SymIndex).Cells(0).Value)
					' An empty state cell also reads as 0, which gives the one-cell path: template
					' PB_Sy0 and layer 0 only.
					SymZustand = CInt(DGV_belegteSymbole.Rows(SymIndex).Cells(5).Value)
					' SymArt is reset on every pass because, in VB, a Dim without an initializer
					' inside a loop keeps its value from the previous iteration. Without the
					' reset, a state-4 row or an unlisted language key would reuse the type text
					' of the row before.
					SymArt = ""
					strSymZustand = SymAnzahl.ToString("0000")
					'
					Select Case SymZustand
						' The state picks the blank template and the type text. The template
						' controls are not numbered like the states: 7 uses PB_Sy4, 100 uses
						' PB_Sy7 and 101 uses PB_Sy8.
						Case 0
							' The template is taken by reference from the control's
							' BackgroundImage and shown in PBoxSymbol. Every DrawImage below reads
							' PBoxSymbol.Image, so this Select Case has to run before the drawing
							' for the row.
							PBoxSymbol.Image = PB_Sy0.BackgroundImage
							' Same language keys as Nachtrag. An unmatched key leaves SymArt empty
							' for every state.
							Select Case DateiSprache
								' Each state Case carries the same nine language keys as Nachtrag,
								' so one language setting drives both texts of the record.
								Case ""
									SymArt = "(frei) einfaches Symbol"
								Case "_eng"
									SymArt = "(vacant) Simple symbol"
								Case "_spa"
									SymArt = "(Libre) Símbolo simple"
								Case "_nor"
									SymArt = "(ledig) Enkelt symbol"
								Case "_ita"
									SymArt = "(libero) simbolo semplice"
								Case "_dut"
									SymArt = "(Vrij) Simpel symbool"
								Case "_dan"
									SymArt = "(ledig) Simpelt symbol"
								Case "_cat"
									SymArt = "(Lliure) Símbol simple"
								Case "_fre"
									SymArt = "(libre) symbole simple"
							End Select
						' State 1 paints four own cells, so PB_Sy1 is read at rows 0 to 3.
						Case 1
							PBoxSymbol.Image = PB_Sy1.BackgroundImage
							Select Case DateiSprache
								Case ""
									SymArt = "(frei) Symbol rückmeldefähig"
								Case "_eng"
									SymArt = "Feedback capable Symbol (vacant)"
								Case "_spa"
									SymArt = "Símbolo (libre) con retroseñalización"
								Case "_nor"
									SymArt = "Symbol med tilbakemelding (ledig)"
								Case "_ita"
									SymArt = "(libero) Simbolo con retroazione"
								Case "_dut"
									SymArt = "Terugmeld geschikt symbool (vrij)"
								Case "_dan"
									SymArt = "(ledig) Symbol med tilbagemeldingsfunktion"
								Case "_cat"
									SymArt = "Símbol (lliure) amb retrosenyalització"
								Case "_fre"
									SymArt = "(libre) (Symbole rétrosignalisé)"
							End Select
						' State 2 paints three own cells from PB_Sy2 rows 0 to 2 and no side
						' cells.
						Case 2
							PBoxSymbol.Image = PB_Sy2.BackgroundImage
							Select Case DateiSprache
								Case ""
									SymArt = "(frei) zweibegriffiger Magnetartikel"
								Case "_eng"
									SymArt = "2-Aspect Solenoid Device (vacant)"
								Case "_spa"
									SymArt = "(Libre) Artículo electromagnético dos posiciones"
								Case "_nor"
									SymArt = "2-aspekt magnetartikkel (ledig)"
								Case "_ita"
									SymArt = "(libero) Articolo elettrom. 2 aspetti"
								Case "_dut"
									SymArt = "twee-standen magneetartikel (vrij)"
								Case "_dan"
									SymArt = "(ledig) 2-aspekt-magnetartikel"
								Case "_cat"
									SymArt = "(LLiure) Artícle electromagnètic dos posicions"
								Case "_fre"
									SymArt = "(libre) Accessoire magnétique à 2 aspects"
							End Select
						' State 3 has the same four-cell pattern as state 1 but its own template,
						' PB_Sy3.
						Case 3
							PBoxSymbol.Image = PB_Sy3.BackgroundImage
							Select Case DateiSprache
								Case ""
									SymArt = "(frei) dreibegriffiger Magnetartikel"
								Case "_eng"
									SymArt = "3-Aspect Solenoid Device (vacant)"
								Case "_spa"
									SymArt = "(Libre) Artículo electromagnético tres posiciones"
								Case "_nor"
									SymArt = "3-aspekt magnetartikkel (ledig)"
								Case "_ita"
									SymArt = "(libero) Articolo elettrom. 3 aspetti"
								Case "_dut"
									SymArt = "Drie-standen magneetartikel (vrij)"
								Case "_dan"
									SymArt = "(ledig) 3-aspekt-magnetartikel"
								Case "_cat"
									SymArt = "(LLiure) Artícle electromagnètic tres posicions"
								Case "_fre"
									SymArt = "(libre) Accessoire magnétique à 3 aspects"
							End Select
						' State 7, the four-aspect type, reads the PB_Sy4 template. It is the only
						' state besides 101 that gets layer 4.
						Case 7
							PBoxSymbol.Image = PB_Sy4.BackgroundImage
							Select Case DateiSprache
								Case ""
									SymArt = "(frei) vierbegriffiger Magnetartikel"
								Case "_eng"
									SymArt = "4-Aspect Solenoid Device (vacant)"
								Case "_spa"
									SymArt = "(Libre) Artículo electromagnético cuatro posiciones"
								Case "_nor"
									SymArt = "4-aspekt magnetartikkel (ledig)"
								Case "_ita"
									SymArt = "(libero) Articolo elettrom. 4 aspetti"
								Case "_dut"
									SymArt = "Vier-standen magneetartikel (vrij)"
								Case "_dan"
									SymArt = "(ledig) 4-aspekt-magnetartikel"
								Case "_cat"
									SymArt = "(LLiure) Artícle electromagnètic quatre posicions"
								Case "_fre"
									SymArt = "(libre) Accessoire magnétique à 4 aspects"
							End Select
						' PB_Sy5 is read at rows 0 to 2 for the own column and at rows 0, 6, 7, 11
						' and 12 for the two side columns.
						Case 5
							PBoxSymbol.Image = PB_Sy5.BackgroundImage
							Select Case DateiSprache
								Case ""
									SymArt = "(frei) rückmeldefähige Weiche"
								Case "_eng"
									SymArt = "Turnout (vacant)"
								Case "_spa"
									SymArt = "(Libre) Desvío con retroseñalización"
								Case "_nor"
									SymArt = "Veksel med tilbakemelding (ledig)"
								Case "_ita"
									SymArt = "(libero) scambio con retroazione"
								Case "_dut"
									SymArt = "Wissel terugmeldbevoegd (vrij)"
								Case "_dan"
									SymArt = "(ledig) Sporskifte med tilbagemeldingsfunktion"
								Case "_cat"
									SymArt = "(LLiure) Desviament amb retrosenyalització"
								Case "_fre"
									SymArt = "(libre) Aiguillage"
							End Select
						' State 6 paints rows 0 to 2 only, the same shape as state 2.
						Case 6
							PBoxSymbol.Image = PB_Sy6.BackgroundImage
							Select Case DateiSprache
								Case ""
									SymArt = "(frei) Taster"
								Case "_eng"
									SymArt = "Pushbutton-Symbol (vacant)"
								Case "_spa"
									SymArt = "Pulsador (libre)"
								Case "_nor"
									SymArt = "(ledig) tast"
								Case "_ita"
									SymArt = "(libero) Tasto"
								Case "_dut"
									SymArt = "Drukknop-symbool (vrij)"
								Case "_dan"
									SymArt = "(ledig) Trykknap"
								Case "_cat"
									SymArt = "Polsador (lliure)"
								Case "_fre"
									SymArt = "(libre) Bouton poussoir"
							End Select
						' State 100 reads PB_Sy7. It is the only state that also gets the fourth
						' side cells.
						Case 100
							' PB_Sy7 is read at rows 0 to 3 for the own column and at rows 0, 6,
							' 7, 8, 11, 12 and 13 for the side columns.
							PBoxSymbol.Image = PB_Sy7.BackgroundImage
							Select Case DateiSprache
								Case ""
									SymArt = "(frei) rückmeldefähige Dreiwegeweiche"
								Case "_eng"
									SymArt = "Three-Way Turnout (vacant)"
								Case "_spa"
									SymArt = "(libre) Desvío triple con retroseñalización"
								Case "_nor"
									SymArt = "Treveis-veksel med tilbakemelding (ledig)"
								Case "_ita"
									SymArt = "(libero) scambio a 3 vie con retroazione"
								Case "_dut"
									SymArt = "Drieweg wissel terugmeldbevoegd (vrij)"
								Case "_dan"
									SymArt = "(ledig) Trevejssporskifte med tilbagemeldingsfunktion"
								Case "_cat"
									SymArt = "(LLiure) Desviament triple amb retrosenyalizació"
								Case "_fre"
									SymArt = "(libre) Aiguillage à 3 voies rétrosignalisé"
							End Select
						' State 101 reads PB_Sy8. It is the only state that uses all 19 template
						' rows.
						Case 101
							' PB_Sy8 is read at all 19 rows, from y = 0 to y = 540.
							PBoxSymbol.Image = PB_Sy8.BackgroundImage
							Select Case DateiSprache
								Case ""
									SymArt = "(frei) - 18 Begriffe"
								Case "_eng"
									SymArt = "(vacant) - 18 aspects"
								Case "_spa"
									SymArt = "(libre) -18 posiciones"
								Case "_nor"
									SymArt = "(ledig) - 18 aspekt"
								Case "_ita"
									SymArt = "(libero) - 18 Aspetti"
								Case "_dut"
									SymArt = "(vrij) -18 Standen"
								Case "_dan"
									SymArt = "(ledig) - 18 aspekter"
								Case "_cat"
									SymArt = "(LLiure) - 18 posicions"
								Case "_fre"
									SymArt = "(libre) - 18 aspects"
							End Select
						' State 4 leaves SymArt empty. Its cells, side copies included, are
						' those of state 5, so it is painted from the same template.
						Case 4
							' This is the last Case. A state not listed, such as 8 or anything
							' from 9 to 99, matches nothing. PBoxSymbol.Image then keeps the
							' template of an earlier row or of earlier code, and the layer tests
							' below still paint from it.
							PBoxSymbol.Image = PB_Sy5.BackgroundImage
					End Select
					'
					Init.SymbolnummerClearWrite(NameDAT, Nachtrag, "-13", CStr(SymAnzahl), SymArt, "1", 0)

					'***************************************************
					'********************Rectangles*********************
					'***************************************************
					'DIREKTE ZUORDNUNG
					Dim Rect_Ziel12_0 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 1, 12, 12)
					' Grid position on a sheet: the cell pitch is the symbol size plus one (13,
					' 17, 21, 25, 29), plus a 1-pixel offset. For example, xMatrix 3 and yMatrix 2
					' on the 28 sheet gives x = 3*29+1 = 88 and y = 2*29+1 = 59, a 28 x 28
					' rectangle.
					Dim Rect_Ziel16_0 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 1, 16, 16)
					' On the 20 sheet, xMatrix 3 and yMatrix 2 give x = 3*21+1 = 64 and y = 2*21+1
					' = 43.
					Dim Rect_Ziel20_0 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 1, 20, 20)
					' On the 24 sheet the same cell gives x = 3*25+1 = 76 and y = 2*25+1 = 51.
					Dim Rect_Ziel24_0 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 1, 24, 24)
					Dim Rect_Ziel28_0 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 1, 28, 28)

					' Layer k of a symbol sits k cells below its base cell. Its y is yMatrix*pitch
					' + 1 + k*pitch, so the same yMatrix 2 on the 28 sheet puts layer 1 at 2*29+30
					' = 88, which equals (yMatrix+1)*29+1.
					Dim Rect_Ziel12_1 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 14, 12, 12)
					' Layer 1 lies one pitch plus one below the base, giving offsets of 14, 18,
					' 22, 26 and 30 for the sizes 12 to 28.
					Dim Rect_Ziel16_1 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 18, 16, 16)
					' On the 20 sheet, yMatrix 2 gives 42 + 22 = 64, which equals 3*21+1, the
					' start of the next grid row.
					Dim Rect_Ziel20_1 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 22, 20, 20)
					' On the 24 sheet, yMatrix 2 gives 50 + 26 = 76, again the start of the next
					' grid row.
					Dim Rect_Ziel24_1 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 26, 24, 24)
					Dim Rect_Ziel28_1 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 30, 28, 28)

					' Layer 2 offsets are twice the pitch plus one: 27, 35, 43, 51 and 59.
					Dim Rect_Ziel12_2 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 27, 12, 12)
					Dim Rect_Ziel16_2 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 35, 16, 16)
					Dim Rect_Ziel20_2 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 43, 20, 20)
					Dim Rect_Ziel24_2 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 51, 24, 24)
					Dim Rect_Ziel28_2 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 59, 28, 28)

					' Layer 3 offsets are three pitches plus one: 40, 52, 64, 76 and 88.
					Dim Rect_Ziel12_3 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 40, 12, 12)
					Dim Rect_Ziel16_3 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 52, 16, 16)
					Dim Rect_Ziel20_3 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 64, 20, 20)
					Dim Rect_Ziel24_3 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 76, 24, 24)
					Dim Rect_Ziel28_3 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 88, 28, 28)

					' Layer 4 offsets are 53, 69, 85, 101 and 117. A state-7 symbol at yMatrix 2
					' on the 12 sheet therefore ends at y = 26 + 53 + 12 = 91.
					Dim Rect_Ziel12_4 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 53, 12, 12)
					Dim Rect_Ziel16_4 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 69, 16, 16)
					Dim Rect_Ziel20_4 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 85, 20, 20)
					Dim Rect_Ziel24_4 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 101, 24, 24)
					Dim Rect_Ziel28_4 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 117, 28, 28)

					' From layer 5 on, only state 101 draws these rectangles. Layer 5 offsets are
					' 66, 86, 106, 126 and 146.
					Dim Rect_Ziel12_5 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 66, 12, 12)
					Dim Rect_Ziel16_5 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 86, 16, 16)
					Dim Rect_Ziel20_5 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 106, 20, 20)
					Dim Rect_Ziel24_5 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 126, 24, 24)
					Dim Rect_Ziel28_5 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 146, 28, 28)

					' Layer 6 offsets are 79, 103, 127, 151 and 175.
					Dim Rect_Ziel12_6 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 79, 12, 12)
					Dim Rect_Ziel16_6 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 103, 16, 16)
					Dim Rect_Ziel20_6 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 127, 20, 20)
					Dim Rect_Ziel24_6 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 151, 24, 24)
					Dim Rect_Ziel28_6 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 175, 28, 28)

					' Layer 7 offsets are 92, 120, 148, 176 and 204.
					Dim Rect_Ziel12_7 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 92, 12, 12)
					Dim Rect_Ziel16_7 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 120, 16, 16)
					Dim Rect_Ziel20_7 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 148, 20, 20)
					Dim Rect_Ziel24_7 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 176, 24, 24)
					Dim Rect_Ziel28_7 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 204, 28, 28)

					' Layer 8 offsets are 105, 137, 169, 201 and 233.
					Dim Rect_Ziel12_8 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 105, 12, 12)
					Dim Rect_Ziel16_8 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 137, 16, 16)
					Dim Rect_Ziel20_8 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 169, 20, 20)
					Dim Rect_Ziel24_8 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 201, 24, 24)
					Dim Rect_Ziel28_8 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 233, 28, 28)

					' Layer 9 offsets are 118, 154, 190, 226 and 262.
					Dim Rect_Ziel12_9 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 118, 12, 12)
					Dim Rect_Ziel16_9 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 154, 16, 16)
					Dim Rect_Ziel20_9 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 190, 20, 20)
					Dim Rect_Ziel24_9 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 226, 24, 24)
					Dim Rect_Ziel28_9 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 262, 28, 28)

					' Layer 10 offsets are ten pitches plus one: 131, 171, 211, 251 and 291.
					Dim Rect_Ziel12_10 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 131, 12, 12)
					Dim Rect_Ziel16_10 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 171, 16, 16)
					Dim Rect_Ziel20_10 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 211, 20, 20)
					Dim Rect_Ziel24_10 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 251, 24, 24)
					Dim Rect_Ziel28_10 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 291, 28, 28)

					' Layer 11 offsets are 144, 188, 232, 276 and 320.
					Dim Rect_Ziel12_11 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 144, 12, 12)
					Dim Rect_Ziel16_11 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 188, 16, 16)
					Dim Rect_Ziel20_11 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 232, 20, 20)
					Dim Rect_Ziel24_11 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 276, 24, 24)
					Dim Rect_Ziel28_11 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 320, 28, 28)

					' Layer 12 offsets are 157, 205, 253, 301 and 349.
					Dim Rect_Ziel12_12 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 157, 12, 12)
					Dim Rect_Ziel16_12 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 205, 16, 16)
					Dim Rect_Ziel20_12 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 253, 20, 20)
					Dim Rect_Ziel24_12 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 301, 24, 24)
					Dim Rect_Ziel28_12 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 349, 28, 28)

					' Layer 13 offsets are 170, 222, 274, 326 and 378.
					Dim Rect_Ziel12_13 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 170, 12, 12)
					Dim Rect_Ziel16_13 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 222, 16, 16)
					Dim Rect_Ziel20_13 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 274, 20, 20)
					Dim Rect_Ziel24_13 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 326, 24, 24)
					Dim Rect_Ziel28_13 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 378, 28, 28)

					' Layer 14 offsets are 183, 239, 295, 351 and 407.
					Dim Rect_Ziel12_14 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 183, 12, 12)
					Dim Rect_Ziel16_14 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 239, 16, 16)
					Dim Rect_Ziel20_14 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 295, 20, 20)
					Dim Rect_Ziel24_14 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 351, 24, 24)
					Dim Rect_Ziel28_14 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 407, 28, 28)

					' Layer 15 offsets are 196, 256, 316, 376 and 436.
					Dim Rect_Ziel12_15 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 196, 12, 12)
					Dim Rect_Ziel16_15 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 256, 16, 16)
					Dim Rect_Ziel20_15 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 316, 20, 20)
					Dim Rect_Ziel24_15 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 376, 24, 24)
					Dim Rect_Ziel28_15 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 436, 28, 28)

					' Layer 16 offsets are 209, 273, 337, 401 and 465.
					Dim Rect_Ziel12_16 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 209, 12, 12)
					Dim Rect_Ziel16_16 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 273, 16, 16)
					Dim Rect_Ziel20_16 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 337, 20, 20)
					Dim Rect_Ziel24_16 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 401, 24, 24)
					Dim Rect_Ziel28_16 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 465, 28, 28)

					' Layer 17 offsets are 222, 290, 358, 426 and 494.
					Dim Rect_Ziel12_17 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 222, 12, 12)
					Dim Rect_Ziel16_17 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 290, 16, 16)
					Dim Rect_Ziel20_17 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 358, 20, 20)
					Dim Rect_Ziel24_17 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 426, 24, 24)
					Dim Rect_Ziel28_17 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 494, 28, 28)

					' Layer 18 on the 12 sheet sits at yMatrix*13 + 235, so a 101 symbol at
					' yMatrix 0 reaches y = 247 there.
					Dim Rect_Ziel12_18 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 235, 12, 12)
					Dim Rect_Ziel16_18 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 307, 16, 16)
					Dim Rect_Ziel20_18 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 379, 20, 20)
					Dim Rect_Ziel24_18 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 451, 24, 24)
					' Layer 18 is the lowest. A 101 symbol therefore covers its base cell and the
					' 18 cells under it: 19 cells, ending at y = yMatrix*29 + 523 + 28 on the 28
					' sheet.
					Dim Rect_Ziel28_18 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 523, 28, 28)
					'***********************************************************
					Dim VersatzX, VersatzY As Integer
					'***********************************************************
					VersatzX = 24
					' The offsets must be set before the ZielX and ZielY rectangles below are
					' built, because those rectangles read them once.
					VersatzY = 48
					' Column offsets for the side copies, in grid cells. The default is 24 and 48.
					' 588 to 596 get X 40, 0 to 7 get 28 and 36, 24 to 27 get 28 and 32, and 596
					' to 603 get 48 and 56. The blocks run in this order and the later one wins,
					' so 596 ends at 48 and 56, not 40 and 48.
					If SymAnzahl > 587 And SymAnzahl < 597 Then VersatzX = 40
					' For example, symbol 3 gets VersatzX 28 and VersatzY 36. With xMatrix 0 on
					' the 28 sheet, its side cells start at x = 28*29+1 = 813 and x = 36*29+1 =
					' 1045.
					If SymAnzahl < 8 Then
						VersatzX = 28
						VersatzY = 36
					End If
					' For example, symbol 26 with xMatrix 1 on the 12 sheet puts its side cells at
					' x = 29*13+1 = 378 and x = 33*13+1 = 430.
					If SymAnzahl > 23 And SymAnzahl < 28 Then
						VersatzX = 28
						VersatzY = 32
					End If
					' Symbol 590 gets VersatzX 40 but keeps VersatzY 48, so its two side columns
					' are only 8 grid columns apart. Symbol 600 gets 48 and 56.
					If SymAnzahl > 595 And SymAnzahl < 604 Then
						VersatzX = 48
						VersatzY = 56
					End If
					'DIE ZWEITE ZUORDNUNG
					Dim Rect_ZielX12_0 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 1, 12, 12)
					' The side copy shifts only the column: xMatrix + VersatzX replaces xMatrix in
					' the same pitch formula. For example, xMatrix 2 with VersatzX 24 on the 16
					' sheet gives x = 26*17+1 = 443.
					Dim Rect_ZielX16_0 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 1, 16, 16)
					' On the 20 sheet the same xMatrix 2 with VersatzX 24 gives x = 26*21+1 = 547.
					Dim Rect_ZielX20_0 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 1, 20, 20)
					Dim Rect_ZielX24_0 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 1, 24, 24)
					' On the 28 sheet the same case gives x = 26*29+1 = 755.
					Dim Rect_ZielX28_0 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 1, 28, 28)

					' The side rows reuse the own column's layer offsets, so each side cell sits
					' level with the own layer of the same number.
					Dim Rect_ZielX12_1 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 14, 12, 12)
					' The second side cell on the 16 sheet starts at yMatrix*17 + 18, level with
					' own layer 1.
					Dim Rect_ZielX16_1 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 18, 16, 16)
					Dim Rect_ZielX20_1 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 22, 20, 20)
					Dim Rect_ZielX24_1 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 26, 24, 24)
					Dim Rect_ZielX28_1 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 30, 28, 28)

					' The third side row uses the layer-2 offsets 27 to 59.
					Dim Rect_ZielX12_2 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 27, 12, 12)
					Dim Rect_ZielX16_2 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 35, 16, 16)
					Dim Rect_ZielX20_2 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 43, 20, 20)
					Dim Rect_ZielX24_2 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 51, 24, 24)
					Dim Rect_ZielX28_2 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 59, 28, 28)

					' For example, xMatrix 2 with VersatzY 48 on the 16 sheet gives x = 50*17+1 =
					' 851.
					Dim Rect_ZielY12_0 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 1, 12, 12)
					' Same rows as the VersatzX copies, but shifted by VersatzY columns.
					Dim Rect_ZielY16_0 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 1, 16, 16)
					Dim Rect_ZielY20_0 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 1, 20, 20)
					Dim Rect_ZielY24_0 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 1, 24, 24)
					' On the 28 sheet the same case gives x = 50*29+1 = 1451. The cell is painted
					' in full only when that sheet is at least 1479 pixels wide; any part beyond
					' the edge is clipped.
					Dim Rect_ZielY28_0 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 1, 28, 28)

					Dim Rect_ZielY12_1 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 14, 12, 12)
					Dim Rect_ZielY16_1 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 18, 16, 16)
					Dim Rect_ZielY20_1 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 22, 20, 20)
					Dim Rect_ZielY24_1 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 26, 24, 24)
					Dim Rect_ZielY28_1 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 30, 28, 28)

					Dim Rect_ZielY12_2 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 27, 12, 12)
					Dim Rect_ZielY16_2 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 35, 16, 16)
					Dim Rect_ZielY20_2 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 43, 20, 20)
					Dim Rect_ZielY24_2 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 51, 24, 24)
					Dim Rect_ZielY28_2 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 59, 28, 28)

					Dim Rect_ZielX12_3 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 40, 12, 12)
					' A fourth row (layer 3) beside the symbol in both side columns. Only state
					' 100 draws these.
					Dim Rect_ZielX16_3 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 52, 16, 16)
					' Side layer 3 on the 28 sheet: xMatrix 0 with the default VersatzX 24 gives x
					' = 697 and y = yMatrix*29 + 88.
					Dim Rect_ZielX20_3 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 64, 20, 20)
					Dim Rect_ZielX24_3 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 76, 24, 24)
					Dim Rect_ZielX28_3 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 88, 28, 28)

					' These rectangles are built for every ticked row, whatever its state. Only
					' the state-100 block below draws them.
					Dim Rect_ZielY12_3 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 40, 12, 12)
					Dim Rect_ZielY16_3 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 52, 16, 16)
					Dim Rect_ZielY20_3 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 64, 20, 20)
					Dim Rect_ZielY24_3 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 76, 24, 24)
					Dim Rect_ZielY28_3 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 88, 28, 28)

					'
					If SymZustand < 9 Or SymZustand = 100 Or SymZustand = 101 Then
						' Layer 0 is painted for states 0 to 8 and for 100 and 101. A state from 9
						' to 99 or above 101 skips it but still gets layer 2 below.
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_0, Rect_Quelle12_0, GraphicsUnit.Pixel)
						' Source and destination rectangles have the same size and the unit is
						' pixels, so each cell is copied unscaled from the template column that
						' matches the sheet.
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_0, Rect_Quelle16_0, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_0, Rect_Quelle20_0, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_0, Rect_Quelle24_0, GraphicsUnit.Pixel)
						' Taken together, the layer tests give state 0 one own cell and states 2,
						' 4, 5 and 6 three. States 1, 3 and 100 get four, state 7 five and state
						' 101 nineteen. State 8 gets cells 0 and 2 but not cell 1.
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_0, Rect_Quelle28_0, GraphicsUnit.Pixel)
					End If
					'
					If (SymZustand > 0 And SymZustand < 8) Or (SymZustand = 100) Or (SymZustand = 101) Then
						' Layer 1 is painted for states 1 to 7, 100 and 101; state 0 uses only its
						' base cell.
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_1, Rect_Quelle12_1, GraphicsUnit.Pixel)
						' State 4 reaches this block through the range 1 to 7, even though its
						' Case only sets the template.
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_1, Rect_Quelle16_1, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_1, Rect_Quelle20_1, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_1, Rect_Quelle24_1, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_1, Rect_Quelle28_1, GraphicsUnit.Pixel)
					End If
					'
					If SymZustand > 0 Then
						' Layer 2 is painted for every non-zero state, including values the Select
						' Case above does not list.
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_2, Rect_Quelle12_2, GraphicsUnit.Pixel)
						' A state from 9 to 99 or above 101 arrives here with no layer 0 or 1
						' drawn. Only its third cell is painted, from whatever template PBoxSymbol
						' still holds.
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_2, Rect_Quelle16_2, GraphicsUnit.Pixel)
						' For example, layer 2 on the 16 sheet at yMatrix 0 covers y = 35 to 51.
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_2, Rect_Quelle20_2, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_2, Rect_Quelle24_2, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_2, Rect_Quelle28_2, GraphicsUnit.Pixel)
					End If
					'
					If SymZustand = 1 Or SymZustand = 3 Or SymZustand = 7 Or SymZustand = 100 Or SymZustand = 101 Then
						' Layer 3 is painted only for 1, 3, 7, 100 and 101, so 2, 4, 5 and 6 stay
						' three cells tall.
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_3, Rect_Quelle12_3, GraphicsUnit.Pixel)
						' This list and the layer-4 test below have to stay in step. Dropping
						' state 7 here would leave the fourth cell of a four-aspect symbol
						' unpainted while its fifth is repainted.
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_3, Rect_Quelle16_3, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_3, Rect_Quelle20_3, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_3, Rect_Quelle24_3, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_3, Rect_Quelle28_3, GraphicsUnit.Pixel)
					End If
					'
					If SymZustand = 7 Or SymZustand = 101 Then
						' Layer 4 is painted only for 7 and 101.
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_4, Rect_Quelle12_4, GraphicsUnit.Pixel)
						' Layer 4 on the 16 sheet sits at yMatrix*17 + 69, four pitches below the
						' base.
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_4, Rect_Quelle16_4, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_4, Rect_Quelle20_4, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_4, Rect_Quelle24_4, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_4, Rect_Quelle28_4, GraphicsUnit.Pixel)
					End If
					'
					If SymZustand = 101 Then
						' Layers 5 to 18 are painted only for state 101, each from the template
						' row of the same number.
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_5, Rect_Quelle12_5, GraphicsUnit.Pixel)
						' Layers 5 to 18 follow in order from top to bottom. Each draw pairs the
						' template row and the layer of the same number.
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_5, Rect_Quelle16_5, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_5, Rect_Quelle20_5, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_5, Rect_Quelle24_5, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_5, Rect_Quelle28_5, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_6, Rect_Quelle12_6, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_6, Rect_Quelle16_6, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_6, Rect_Quelle20_6, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_6, Rect_Quelle24_6, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_6, Rect_Quelle28_6, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_7, Rect_Quelle12_7, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_7, Rect_Quelle16_7, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_7, Rect_Quelle20_7, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_7, Rect_Quelle24_7, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_7, Rect_Quelle28_7, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_8, Rect_Quelle12_8, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_8, Rect_Quelle16_8, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_8, Rect_Quelle20_8, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_8, Rect_Quelle24_8, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_8, Rect_Quelle28_8, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_9, Rect_Quelle12_9, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_9, Rect_Quelle16_9, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_9, Rect_Quelle20_9, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_9, Rect_Quelle24_9, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_9, Rect_Quelle28_9, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_10, Rect_Quelle12_10, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_10, Rect_Quelle16_10, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_10, Rect_Quelle20_10, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_10, Rect_Quelle24_10, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_10, Rect_Quelle28_10, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_11, Rect_Quelle12_11, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_11, Rect_Quelle16_11, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_11, Rect_Quelle20_11, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_11, Rect_Quelle24_11, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_11, Rect_Quelle28_11, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_12, Rect_Quelle12_12, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_12, Rect_Quelle16_12, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_12, Rect_Quelle20_12, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_12, Rect_Quelle24_12, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_12, Rect_Quelle28_12, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_13, Rect_Quelle12_13, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_13, Rect_Quelle16_13, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_13, Rect_Quelle20_13, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_13, Rect_Quelle24_13, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_13, Rect_Quelle28_13, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_14, Rect_Quelle12_14, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_14, Rect_Quelle16_14, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_14, Rect_Quelle20_14, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_14, Rect_Quelle24_14, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_14, Rect_Quelle28_14, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_15, Rect_Quelle12_15, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_15, Rect_Quelle16_15, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_15, Rect_Quelle20_15, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_15, Rect_Quelle24_15, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_15, Rect_Quelle28_15, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_16, Rect_Quelle12_16, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_16, Rect_Quelle16_16, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_16, Rect_Quelle20_16, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_16, Rect_Quelle24_16, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_16, Rect_Quelle28_16, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_17, Rect_Quelle12_17, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_17, Rect_Quelle16_17, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_17, Rect_Quelle20_17, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_17, Rect_Quelle24_17, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_17, Rect_Quelle28_17, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_18, Rect_Quelle12_18, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_18, Rect_Quelle16_18, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_18, Rect_Quelle20_18, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_18, Rect_Quelle24_18, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_18, Rect_Quelle28_18, GraphicsUnit.Pixel)
					End If
					'
					If SymZustand = 4 Or SymZustand = 5 Or SymZustand = 100 Then
						' States 4, 5 and 100 also cover three cells in each side column, VersatzX
						' and VersatzY, beside their own three layers.
						g_g12.DrawImage(PBoxSymbol.Image, Rect_ZielX12_0, Rect_QuelleVX12_0, GraphicsUnit.Pixel)
						' The first side cell is drawn level with the base cell, VersatzX grid
						' columns to its right.
						g_g16.DrawImage(PBoxSymbol.Image, Rect_ZielX16_0, Rect_QuelleVX16_0, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_ZielX20_0, Rect_QuelleVX20_0, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_ZielX24_0, Rect_QuelleVX24_0, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_ZielX28_0, Rect_QuelleVX28_0, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_ZielX12_1, Rect_QuelleVX12_1, GraphicsUnit.Pixel)
						' The second side cell comes from template row 6 and lands level with own
						' layer 1.
						g_g16.DrawImage(PBoxSymbol.Image, Rect_ZielX16_1, Rect_QuelleVX16_1, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_ZielX20_1, Rect_QuelleVX20_1, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_ZielX24_1, Rect_QuelleVX24_1, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_ZielX28_1, Rect_QuelleVX28_1, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_ZielX12_2, Rect_QuelleVX12_2, GraphicsUnit.Pixel)
						' The third side cell comes from template row 7 and lands level with own
						' layer 2.
						g_g16.DrawImage(PBoxSymbol.Image, Rect_ZielX16_2, Rect_QuelleVX16_2, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_ZielX20_2, Rect_QuelleVX20_2, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_ZielX24_2, Rect_QuelleVX24_2, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_ZielX28_2, Rect_QuelleVX28_2, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_ZielY12_0, Rect_QuelleVY12_0, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_ZielY16_0, Rect_QuelleVY16_0, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_ZielY20_0, Rect_QuelleVY20_0, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_ZielY24_0, Rect_QuelleVY24_0, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_ZielY28_0, Rect_QuelleVY28_0, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_ZielY12_1, Rect_QuelleVY12_1, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_ZielY16_1, Rect_QuelleVY16_1, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_ZielY20_1, Rect_QuelleVY20_1, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_ZielY24_1, Rect_QuelleVY24_1, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_ZielY28_1, Rect_QuelleVY28_1, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_ZielY12_2, Rect_QuelleVY12_2, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_ZielY16_2, Rect_QuelleVY16_2, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_ZielY20_2, Rect_QuelleVY20_2, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_ZielY24_2, Rect_QuelleVY24_2, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_ZielY28_2, Rect_QuelleVY28_2, GraphicsUnit.Pixel)
					End If
					'
					If SymZustand = 100 Then
						' State 100 adds a fourth side cell. It takes template row 8 for the
						' VersatzX column and row 13 for the VersatzY column, not row 3.
						g_g12.DrawImage(PBoxSymbol.Image, Rect_ZielX12_3, Rect_Quelle12_8, GraphicsUnit.Pixel)
						' On the 12 sheet this fourth VersatzX cell lands at y = yMatrix*13 + 40,
						' level with layer 3 of the own column.
						g_g16.DrawImage(PBoxSymbol.Image, Rect_ZielX16_3, Rect_Quelle16_8, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_ZielX20_3, Rect_Quelle20_8, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_ZielX24_3, Rect_Quelle24_8, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_ZielX28_3, Rect_Quelle28_8, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_ZielY12_3, Rect_Quelle12_13, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_ZielY16_3, Rect_Quelle16_13, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_ZielY20_3, Rect_Quelle20_13, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_ZielY24_3, Rect_Quelle24_13, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_ZielY28_3, Rect_Quelle28_13, GraphicsUnit.Pixel)
					End If
				End If
			Next
		End If
		'
		ProgBar2()
		'
		If DGV_freieSymbole.RowCount > 0 Then
			' The free grid runs the same delete path as the occupied grid. A row ticked in column
			' 4 is deleted; only an unticked row is checked for the release mark in column 6. The
			' two loop bodies are duplicates, so a change to one has to be made in the other.
			For SymIndex As Integer = 0 To DGV_freieSymbole.RowCount - 1
				' Column 4 is the delete mark here too; column 6 is read only when this test
				' fails.
				If DGV_freieSymbole.Rows(SymIndex).Cells(4).Value = True Then
					' These Dims belong to the If branch. The ElseIf branch below declares its own
					' SymAnzahl, a separate variable in its own block.
					Dim SymAnzahl As UInteger
					Dim SymZustand As UInteger
					Dim SymArt As String
					Dim strSymZustand As String
					'
					SymAnzahl = CInt(DGV_freieSymbole.Rows(SymIndex).Cells(0).Value)
					' In the free grid, the state decides the drawing exactly as in the occupied
					' grid.
					SymZustand = CInt(DGV_freieSymbole.Rows(SymIndex).Cells(5).Value)
					' SymArt is reset each pass for the same reason as in the occupied grid:
					' otherwise a loop-local Dim keeps its last value.
					SymArt = ""
					strSymZustand = SymAnzahl.ToString("0000")
					'
					Select Case SymZustand
						Case 0
							' Both grids share the template controls PB_Sy0 to PB_Sy8, so a change
							' to a template changes what either grid paints.
							PBoxSymbol.Image = PB_Sy0.BackgroundImage
							Select Case DateiSprache
								Case ""
									SymArt = "(frei) einfaches Symbol"
								Case "_eng"
									SymArt = "(vacant) Simple symbol"
								Case "_spa"
									SymArt = "(Libre) Símbolo simple"
								Case "_nor"
									SymArt = "(ledig) Enkelt symbol"
								Case "_ita"
									SymArt = "(libero) simbolo semplice"
								Case "_dut"
									SymArt = "(Vrij) Simpel symbool"
								Case "_dan"
									SymArt = "(ledig) Simpelt symbol"
								Case "_cat"
									SymArt = "(Lliure) Símbol simple"
								Case "_fre"
									SymArt = "(libre) symbole simple"
							End Select
						Case 1
							PBoxSymbol.Image = PB_Sy1.BackgroundImage
							Select Case DateiSprache
								Case ""
									SymArt = "(frei) Symbol rückmeldefähig"
								Case "_eng"
									SymArt = "Feedback capable Symbol (vacant)"
								Case "_spa"
									SymArt = "Símbolo (libre) con retroseñalización"
								Case "_nor"
									SymArt = "Symbol med tilbakemelding (ledig)"
								Case "_ita"
									SymArt = "(libero) Simbolo con retroazione"
								Case "_dut"
									SymArt = "Terugmeld geschikt symbool (vrij)"
								Case "_dan"
									SymArt = "(ledig) Symbol med tilbagemeldingsfunktion"
								Case "_cat"
									SymArt = "Símbol (lliure) amb retrosenyalització"
								Case "_fre"
									SymArt = "(libre) (Symbole rétrosignalisé)"
							End Select
						Case 2
							PBoxSymbol.Image = PB_Sy2.BackgroundImage
							Select Case DateiSprache
								Case ""
									SymArt = "(frei) zweibegriffiger Magnetartikel"
								Case "_eng"
									SymArt = "2-Aspect Solenoid Device (vacant)"
								Case "_spa"
									SymArt = "(Libre) Artículo electromagnético dos posiciones"
								Case "_nor"
									SymArt = "2-aspekt magnetartikkel (ledig)"
								Case "_ita"
									SymArt = "(libero) Articolo elettrom. 2 aspetti"
								Case "_dut"
									SymArt = "twee-standen magneetartikel (vrij)"
								Case "_dan"
									SymArt = "(ledig) 2-aspekt-magnetartikel"
								Case "_cat"
									SymArt = "(LLiure) Artícle electromagnètic dos posicions"
								Case "_fre"
									SymArt = "(libre) Accessoire magnétique à 2 aspects"
							End Select
						Case 3
							PBoxSymbol.Image = PB_Sy3.BackgroundImage
							Select Case DateiSprache
								Case ""
									SymArt = "(frei) dreibegriffiger Magnetartikel"
								Case "_eng"
									SymArt = "3-Aspect Solenoid Device (vacant)"
								Case "_spa"
									SymArt = "(Libre) Artículo electromagnético tres posiciones"
								Case "_nor"
									SymArt = "3-aspekt magnetartikkel (ledig)"
								Case "_ita"
									SymArt = "(libero) Articolo elettrom. 3 aspetti"
								Case "_dut"
									SymArt = "Drie-standen magneetartikel (vrij)"
								Case "_dan"
									SymArt = "(ledig) 3-aspekt-magnetartikel"
								Case "_cat"
									SymArt = "(LLiure) Artícle electromagnètic tres posicions"
								Case "_fre"
									SymArt = "(libre) Accessoire magnétique à 3 aspects"
							End Select
						Case 7
							' State 7 again maps to PB_Sy4, not to a control numbered 7.
							PBoxSymbol.Image = PB_Sy4.BackgroundImage
							Select Case DateiSprache
								Case ""
									SymArt = "(frei) vierbegriffiger Magnetartikel"
								Case "_eng"
									SymArt = "4-Aspect Solenoid Device (vacant)"
								Case "_spa"
									SymArt = "(Libre) Artículo electromagnético cuatro posiciones"
								Case "_nor"
									SymArt = "4-aspekt magnetartikkel (ledig)"
								Case "_ita"
									SymArt = "(libero) Articolo elettrom. 4 aspetti"
								Case "_dut"
									SymArt = "Vier-standen magneetartikel (vrij)"
								Case "_dan"
									SymArt = "(ledig) 4-aspekt-magnetartikel"
								Case "_cat"
									SymArt = "(LLiure) Artícle electromagnètic quatre posicions"
								Case "_fre"
									SymArt = "(libre) Accessoire magnétique à 4 aspects"
							End Select
						Case 5
							PBoxSymbol.Image = PB_Sy5.BackgroundImage
							Select Case DateiSprache
								Case ""
									SymArt = "(frei) rückmeldefähige Weiche"
								Case "_eng"
									SymArt = "Turnout (vacant)"
								Case "_spa"
									SymArt = "(Libre) Desvío con retroseñalización"
								Case "_nor"
									SymArt = "Veksel med tilbakemelding (ledig)"
								Case "_ita"
									SymArt = "(libero) scambio con retroazione"
								Case "_dut"
									SymArt = "Wissel terugmeldbevoegd (vrij)"
								Case "_dan"
									SymArt = "(ledig) Sporskifte med tilbagemeldingsfunktion"
								Case "_cat"
									SymArt = "(LLiure) Desviament amb retrosenyalització"
								Case "_fre"
									SymArt = "(libre) Aiguillage"
							End Select
						Case 6
							PBoxSymbol.Image = PB_Sy6.BackgroundImage
							Select Case DateiSprache
								Case ""
									SymArt = "(frei) Taster"
								Case "_eng"
									SymArt = "Pushbutton-Symbol (vacant)"
								Case "_spa"
									SymArt = "Pulsador (libre)"
								Case "_nor"
									SymArt = "(ledig) tast"
								Case "_ita"
									SymArt = "(libero) Tasto"
								Case "_dut"
									SymArt = "Drukknop-symbool (vrij)"
								Case "_dan"
									SymArt = "(ledig) Trykknap"
								Case "_cat"
									SymArt = "Polsador (lliure)"
								Case "_fre"
									SymArt = "(libre) Bouton poussoir"
							End Select
						Case 100
							' State 100 again reads PB_Sy7.
							PBoxSymbol.Image = PB_Sy7.BackgroundImage
							Select Case DateiSprache
								Case ""
									SymArt = "(frei) rückmeldefähige Dreiwegeweiche"
								Case "_eng"
									SymArt = "Three-Way Turnout (vacant)"
								Case "_spa"
									SymArt = "(libre) Desvío triple con retroseñalización"
								Case "_nor"
									SymArt = "Treveis-veksel med tilbakemelding (ledig)"
								Case "_ita"
									SymArt = "(libero) scambio a 3 vie con retroazione"
								Case "_dut"
									SymArt = "Drieweg wissel terugmeldbevoegd (vrij)"
								Case "_dan"
									SymArt = "(ledig) Trevejssporskifte med tilbagemeldingsfunktion"
								Case "_cat"
									SymArt = "(LLiure) Desviament triple amb retrosenyalizació"
								Case "_fre"
									SymArt = "(libre) Aiguillage à 3 voies rétrosignalisé"
							End Select
						Case 101
							' State 101 again reads PB_Sy8.
							PBoxSymbol.Image = PB_Sy8.BackgroundImage
							Select Case DateiSprache
								Case ""
									SymArt = "(frei) - 18 Begriffe"
								Case "_eng"
									SymArt = "(vacant) - 18 aspects"
								Case "_spa"
									SymArt = "(libre) -18 posiciones"
								Case "_nor"
									SymArt = "(ledig) - 18 aspekt"
								Case "_ita"
									SymArt = "(libero) - 18 Aspetti"
								Case "_dut"
									SymArt = "(vrij) -18 Standen"
								Case "_dan"
									SymArt = "(ledig) - 18 aspekter"
								Case "_cat"
									SymArt = "(LLiure) - 18 posicions"
								Case "_fre"
									SymArt = "(libre) - 18 aspects"
							End Select
						' State 4 leaves SymArt empty here as well, and paints like state 5.
						Case 4
							' Unlisted states fall through here as well and keep the previous
							' PBoxSymbol.Image.
							PBoxSymbol.Image = PB_Sy5.BackgroundImage
					End Select
					'
					Init.SymbolnummerClearWrite(NameDAT, Nachtrag, "-13", CStr(SymAnzahl), SymArt, "1", 0)

					'***************************************************
					'********************Rectangles*********************
					'***************************************************

					'DIREKTE ZUORDNUNG
					Dim Rect_Ziel12_0 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 1, 12, 12)
					' Identical to the occupied-grid rectangles. Keep the pitch and the layer
					' offsets in step with that block.
					Dim Rect_Ziel16_0 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 1, 16, 16)
					' For example, yMatrix 4 on the 20 sheet gives a base cell at y = 4*21+1 = 85.
					Dim Rect_Ziel20_0 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 1, 20, 20)
					Dim Rect_Ziel24_0 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 1, 24, 24)
					Dim Rect_Ziel28_0 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 1, 28, 28)

					' Layer 1 on the 16 sheet at yMatrix 2 starts at 2*17+18 = 52, which is also
					' 3*17+1.
					Dim Rect_Ziel12_1 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 14, 12, 12)
					Dim Rect_Ziel16_1 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 18, 16, 16)
					Dim Rect_Ziel20_1 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 22, 20, 20)
					Dim Rect_Ziel24_1 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 26, 24, 24)
					Dim Rect_Ziel28_1 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 30, 28, 28)

					Dim Rect_Ziel12_2 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 27, 12, 12)
					Dim Rect_Ziel16_2 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 35, 16, 16)
					Dim Rect_Ziel20_2 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 43, 20, 20)
					Dim Rect_Ziel24_2 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 51, 24, 24)
					Dim Rect_Ziel28_2 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 59, 28, 28)

					Dim Rect_Ziel12_3 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 40, 12, 12)
					Dim Rect_Ziel16_3 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 52, 16, 16)
					Dim Rect_Ziel20_3 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 64, 20, 20)
					Dim Rect_Ziel24_3 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 76, 24, 24)
					Dim Rect_Ziel28_3 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 88, 28, 28)

					Dim Rect_Ziel12_4 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 53, 12, 12)
					Dim Rect_Ziel16_4 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 69, 16, 16)
					Dim Rect_Ziel20_4 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 85, 20, 20)
					Dim Rect_Ziel24_4 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 101, 24, 24)
					Dim Rect_Ziel28_4 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 117, 28, 28)

					Dim Rect_Ziel12_5 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 66, 12, 12)
					Dim Rect_Ziel16_5 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 86, 16, 16)
					Dim Rect_Ziel20_5 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 106, 20, 20)
					Dim Rect_Ziel24_5 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 126, 24, 24)
					Dim Rect_Ziel28_5 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 146, 28, 28)

					Dim Rect_Ziel12_6 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 79, 12, 12)
					Dim Rect_Ziel16_6 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 103, 16, 16)
					Dim Rect_Ziel20_6 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 127, 20, 20)
					Dim Rect_Ziel24_6 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 151, 24, 24)
					Dim Rect_Ziel28_6 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 175, 28, 28)

					Dim Rect_Ziel12_7 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 92, 12, 12)
					Dim Rect_Ziel16_7 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 120, 16, 16)
					Dim Rect_Ziel20_7 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 148, 20, 20)
					Dim Rect_Ziel24_7 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 176, 24, 24)
					Dim Rect_Ziel28_7 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 204, 28, 28)

					Dim Rect_Ziel12_8 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 105, 12, 12)
					Dim Rect_Ziel16_8 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 137, 16, 16)
					Dim Rect_Ziel20_8 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 169, 20, 20)
					Dim Rect_Ziel24_8 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 201, 24, 24)
					Dim Rect_Ziel28_8 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 233, 28, 28)

					Dim Rect_Ziel12_9 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 118, 12, 12)
					Dim Rect_Ziel16_9 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 154, 16, 16)
					Dim Rect_Ziel20_9 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 190, 20, 20)
					Dim Rect_Ziel24_9 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 226, 24, 24)
					Dim Rect_Ziel28_9 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 262, 28, 28)

					Dim Rect_Ziel12_10 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 131, 12, 12)
					Dim Rect_Ziel16_10 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 171, 16, 16)
					Dim Rect_Ziel20_10 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 211, 20, 20)
					Dim Rect_Ziel24_10 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 251, 24, 24)
					Dim Rect_Ziel28_10 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 291, 28, 28)

					Dim Rect_Ziel12_11 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 144, 12, 12)
					Dim Rect_Ziel16_11 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 188, 16, 16)
					Dim Rect_Ziel20_11 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 232, 20, 20)
					Dim Rect_Ziel24_11 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 276, 24, 24)
					Dim Rect_Ziel28_11 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 320, 28, 28)

					Dim Rect_Ziel12_12 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 157, 12, 12)
					Dim Rect_Ziel16_12 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 205, 16, 16)
					Dim Rect_Ziel20_12 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 253, 20, 20)
					Dim Rect_Ziel24_12 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 301, 24, 24)
					Dim Rect_Ziel28_12 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 349, 28, 28)

					Dim Rect_Ziel12_13 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 170, 12, 12)
					Dim Rect_Ziel16_13 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 222, 16, 16)
					Dim Rect_Ziel20_13 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 274, 20, 20)
					Dim Rect_Ziel24_13 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 326, 24, 24)
					Dim Rect_Ziel28_13 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 378, 28, 28)

					Dim Rect_Ziel12_14 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 183, 12, 12)
					Dim Rect_Ziel16_14 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 239, 16, 16)
					Dim Rect_Ziel20_14 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 295, 20, 20)
					Dim Rect_Ziel24_14 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 351, 24, 24)
					Dim Rect_Ziel28_14 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 407, 28, 28)

					Dim Rect_Ziel12_15 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 196, 12, 12)
					Dim Rect_Ziel16_15 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 256, 16, 16)
					Dim Rect_Ziel20_15 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 316, 20, 20)
					Dim Rect_Ziel24_15 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 376, 24, 24)
					Dim Rect_Ziel28_15 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 436, 28, 28)

					Dim Rect_Ziel12_16 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 209, 12, 12)
					Dim Rect_Ziel16_16 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 273, 16, 16)
					Dim Rect_Ziel20_16 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 337, 20, 20)
					Dim Rect_Ziel24_16 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 401, 24, 24)
					Dim Rect_Ziel28_16 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 465, 28, 28)

					Dim Rect_Ziel12_17 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 222, 12, 12)
					Dim Rect_Ziel16_17 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 290, 16, 16)
					Dim Rect_Ziel20_17 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 358, 20, 20)
					Dim Rect_Ziel24_17 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 426, 24, 24)
					Dim Rect_Ziel28_17 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 494, 28, 28)

					Dim Rect_Ziel12_18 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 235, 12, 12)
					Dim Rect_Ziel16_18 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 307, 16, 16)
					Dim Rect_Ziel20_18 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 379, 20, 20)
					Dim Rect_Ziel24_18 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 451, 24, 24)
					Dim Rect_Ziel28_18 As New Rectangle(Symbol.Matrix(SymAnzahl).xMatrix * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 523, 28, 28)
					'***********************************************************
					Dim VersatzX, VersatzY As Integer
					'***********************************************************
					VersatzX = 24
					VersatzY = 48
					' Same offset ranges and override order as in the occupied grid.
					If SymAnzahl > 587 And SymAnzahl < 597 Then VersatzX = 40
					' Symbol 5, for example, gets 28 and 36 here as well.
					If SymAnzahl < 8 Then
						VersatzX = 28
						VersatzY = 36
					End If
					' Symbols 24 to 27 get 28 and 32.
					If SymAnzahl > 23 And SymAnzahl < 28 Then
						VersatzX = 28
						VersatzY = 32
					End If
					' Symbols 596 to 603 get 48 and 56. Because this test comes last, it overrides
					' the 588-to-596 range for 596.
					If SymAnzahl > 595 And SymAnzahl < 604 Then
						VersatzX = 48
						VersatzY = 56
					End If
					'DIE ZWEITE ZUORDNUNG
					Dim Rect_ZielX12_0 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 1, 12, 12)
					' For xMatrix 2, the default VersatzX 24 on the 24 sheet gives x = 26*25+1 =
					' 651.
					Dim Rect_ZielX16_0 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 1, 16, 16)
					Dim Rect_ZielX20_0 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 1, 20, 20)
					Dim Rect_ZielX24_0 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 1, 24, 24)
					Dim Rect_ZielX28_0 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 1, 28, 28)

					Dim Rect_ZielX12_1 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 14, 12, 12)
					Dim Rect_ZielX16_1 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 18, 16, 16)
					Dim Rect_ZielX20_1 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 22, 20, 20)
					Dim Rect_ZielX24_1 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 26, 24, 24)
					Dim Rect_ZielX28_1 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 30, 28, 28)

					Dim Rect_ZielX12_2 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 27, 12, 12)
					Dim Rect_ZielX16_2 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 35, 16, 16)
					Dim Rect_ZielX20_2 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 43, 20, 20)
					Dim Rect_ZielX24_2 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 51, 24, 24)
					Dim Rect_ZielX28_2 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 59, 28, 28)

					' With the default VersatzY 48, xMatrix 2 on the 24 sheet gives x = 50*25+1 =
					' 1251.
					Dim Rect_ZielY12_0 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 1, 12, 12)
					Dim Rect_ZielY16_0 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 1, 16, 16)
					Dim Rect_ZielY20_0 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 1, 20, 20)
					Dim Rect_ZielY24_0 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 1, 24, 24)
					Dim Rect_ZielY28_0 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 1, 28, 28)

					Dim Rect_ZielY12_1 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 14, 12, 12)
					Dim Rect_ZielY16_1 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 18, 16, 16)
					Dim Rect_ZielY20_1 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 22, 20, 20)
					Dim Rect_ZielY24_1 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 26, 24, 24)
					Dim Rect_ZielY28_1 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 30, 28, 28)

					Dim Rect_ZielY12_2 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 27, 12, 12)
					Dim Rect_ZielY16_2 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 35, 16, 16)
					Dim Rect_ZielY20_2 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 43, 20, 20)
					Dim Rect_ZielY24_2 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 51, 24, 24)
					Dim Rect_ZielY28_2 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 59, 28, 28)

					' These rectangles are built for every row but drawn only for state 100.
					Dim Rect_ZielX12_3 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 40, 12, 12)
					Dim Rect_ZielX16_3 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 52, 16, 16)
					Dim Rect_ZielX20_3 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 64, 20, 20)
					Dim Rect_ZielX24_3 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 76, 24, 24)
					Dim Rect_ZielX28_3 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzX) * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 88, 28, 28)

					' The fourth VersatzY cell on the 12 sheet sits at yMatrix*13 + 40.
					Dim Rect_ZielY12_3 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 13 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 13 + 40, 12, 12)
					Dim Rect_ZielY16_3 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 17 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 17 + 52, 16, 16)
					Dim Rect_ZielY20_3 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 21 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 21 + 64, 20, 20)
					Dim Rect_ZielY24_3 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 25 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 25 + 76, 24, 24)
					Dim Rect_ZielY28_3 As New Rectangle((Symbol.Matrix(SymAnzahl).xMatrix + VersatzY) * 29 + 1, Symbol.Matrix(SymAnzahl).yMatrix * 29 + 88, 28, 28)

					'
					If SymZustand < 9 Or SymZustand = 100 Or SymZustand = 101 Then
						' DrawImage blends with the default SourceOver compositing. Only opaque
						' template pixels replace what is on the sheet, and transparent template
						' areas leave the old symbol visible.
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_0, Rect_Quelle12_0, GraphicsUnit.Pixel)
						' The layer tests from here on repeat those of the occupied grid one to
						' one.
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_0, Rect_Quelle16_0, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_0, Rect_Quelle20_0, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_0, Rect_Quelle24_0, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_0, Rect_Quelle28_0, GraphicsUnit.Pixel)
					End If
					'
					If (SymZustand > 0 And SymZustand < 8) Or (SymZustand = 100) Or (SymZustand = 101) Then
						' State 0 skips this block, so a deleted simple symbol repaints only its
						' base cell.
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_1, Rect_Quelle12_1, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_1, Rect_Quelle16_1, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_1, Rect_Quelle20_1, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_1, Rect_Quelle24_1, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_1, Rect_Quelle28_1, GraphicsUnit.Pixel)
					End If
					'
					If SymZustand > 0 Then
						' Every non-zero state, listed or not, gets layer 2 here too.
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_2, Rect_Quelle12_2, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_2, Rect_Quelle16_2, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_2, Rect_Quelle20_2, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_2, Rect_Quelle24_2, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_2, Rect_Quelle28_2, GraphicsUnit.Pixel)
					End If
					'
					If SymZustand = 1 Or SymZustand = 3 Or SymZustand = 7 Or SymZustand = 100 Or SymZustand = 101 Then
						' Layer 3 is painted for 1, 3, 7, 100 and 101.
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_3, Rect_Quelle12_3, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_3, Rect_Quelle16_3, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_3, Rect_Quelle20_3, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_3, Rect_Quelle24_3, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_3, Rect_Quelle28_3, GraphicsUnit.Pixel)
					End If
					'
					If SymZustand = 7 Or SymZustand = 101 Then
						' Layer 4 is painted only for 7 and 101.
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_4, Rect_Quelle12_4, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_4, Rect_Quelle16_4, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_4, Rect_Quelle20_4, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_4, Rect_Quelle24_4, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_4, Rect_Quelle28_4, GraphicsUnit.Pixel)
					End If
					'
					If SymZustand = 101 Then
						' Layers 5 to 18 are painted only for 101, with template row k going to
						' layer k.
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_5, Rect_Quelle12_5, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_5, Rect_Quelle16_5, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_5, Rect_Quelle20_5, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_5, Rect_Quelle24_5, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_5, Rect_Quelle28_5, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_6, Rect_Quelle12_6, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_6, Rect_Quelle16_6, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_6, Rect_Quelle20_6, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_6, Rect_Quelle24_6, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_6, Rect_Quelle28_6, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_7, Rect_Quelle12_7, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_7, Rect_Quelle16_7, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_7, Rect_Quelle20_7, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_7, Rect_Quelle24_7, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_7, Rect_Quelle28_7, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_8, Rect_Quelle12_8, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_8, Rect_Quelle16_8, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_8, Rect_Quelle20_8, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_8, Rect_Quelle24_8, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_8, Rect_Quelle28_8, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_9, Rect_Quelle12_9, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_9, Rect_Quelle16_9, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_9, Rect_Quelle20_9, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_9, Rect_Quelle24_9, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_9, Rect_Quelle28_9, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_10, Rect_Quelle12_10, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_10, Rect_Quelle16_10, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_10, Rect_Quelle20_10, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_10, Rect_Quelle24_10, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_10, Rect_Quelle28_10, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_11, Rect_Quelle12_11, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_11, Rect_Quelle16_11, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_11, Rect_Quelle20_11, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_11, Rect_Quelle24_11, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_11, Rect_Quelle28_11, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_12, Rect_Quelle12_12, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_12, Rect_Quelle16_12, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_12, Rect_Quelle20_12, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_12, Rect_Quelle24_12, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_12, Rect_Quelle28_12, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_13, Rect_Quelle12_13, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_13, Rect_Quelle16_13, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_13, Rect_Quelle20_13, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_13, Rect_Quelle24_13, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_13, Rect_Quelle28_13, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_14, Rect_Quelle12_14, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_14, Rect_Quelle16_14, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_14, Rect_Quelle20_14, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_14, Rect_Quelle24_14, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_14, Rect_Quelle28_14, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_15, Rect_Quelle12_15, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_15, Rect_Quelle16_15, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_15, Rect_Quelle20_15, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_15, Rect_Quelle24_15, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_15, Rect_Quelle28_15, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_16, Rect_Quelle12_16, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_16, Rect_Quelle16_16, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_16, Rect_Quelle20_16, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_16, Rect_Quelle24_16, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_16, Rect_Quelle28_16, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_17, Rect_Quelle12_17, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_17, Rect_Quelle16_17, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_17, Rect_Quelle20_17, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_17, Rect_Quelle24_17, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_17, Rect_Quelle28_17, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_Ziel12_18, Rect_Quelle12_18, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_Ziel16_18, Rect_Quelle16_18, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_Ziel20_18, Rect_Quelle20_18, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_Ziel24_18, Rect_Quelle24_18, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_Ziel28_18, Rect_Quelle28_18, GraphicsUnit.Pixel)
					End If
					'
					If SymZustand = 4 Or SymZustand = 5 Or SymZustand = 100 Then
						' The side copies match the occupied grid: states 4, 5 and 100, three rows
						' at each offset column.
						g_g12.DrawImage(PBoxSymbol.Image, Rect_ZielX12_0, Rect_QuelleVX12_0, GraphicsUnit.Pixel)
						' The side cells go to the VersatzX column, three rows from template rows
						' 0, 6 and 7.
						g_g16.DrawImage(PBoxSymbol.Image, Rect_ZielX16_0, Rect_QuelleVX16_0, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_ZielX20_0, Rect_QuelleVX20_0, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_ZielX24_0, Rect_QuelleVX24_0, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_ZielX28_0, Rect_QuelleVX28_0, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_ZielX12_1, Rect_QuelleVX12_1, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_ZielX16_1, Rect_QuelleVX16_1, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_ZielX20_1, Rect_QuelleVX20_1, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_ZielX24_1, Rect_QuelleVX24_1, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_ZielX28_1, Rect_QuelleVX28_1, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_ZielX12_2, Rect_QuelleVX12_2, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_ZielX16_2, Rect_QuelleVX16_2, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_ZielX20_2, Rect_QuelleVX20_2, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_ZielX24_2, Rect_QuelleVX24_2, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_ZielX28_2, Rect_QuelleVX28_2, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_ZielY12_0, Rect_QuelleVY12_0, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_ZielY16_0, Rect_QuelleVY16_0, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_ZielY20_0, Rect_QuelleVY20_0, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_ZielY24_0, Rect_QuelleVY24_0, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_ZielY28_0, Rect_QuelleVY28_0, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_ZielY12_1, Rect_QuelleVY12_1, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_ZielY16_1, Rect_QuelleVY16_1, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_ZielY20_1, Rect_QuelleVY20_1, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_ZielY24_1, Rect_QuelleVY24_1, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_ZielY28_1, Rect_QuelleVY28_1, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_ZielY12_2, Rect_QuelleVY12_2, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_ZielY16_2, Rect_QuelleVY16_2, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_ZielY20_2, Rect_QuelleVY20_2, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_ZielY24_2, Rect_QuelleVY24_2, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_ZielY28_2, Rect_QuelleVY28_2, GraphicsUnit.Pixel)
					End If
					'
					If SymZustand = 100 Then
						' As in the occupied grid, state 100 takes template rows 8 and 13 for its
						' fourth side cells.
						g_g12.DrawImage(PBoxSymbol.Image, Rect_ZielX12_3, Rect_Quelle12_8, GraphicsUnit.Pixel)
						' The fourth VersatzX cell comes from template row 8.
						g_g16.DrawImage(PBoxSymbol.Image, Rect_ZielX16_3, Rect_Quelle16_8, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_ZielX20_3, Rect_Quelle20_8, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_ZielX24_3, Rect_Quelle24_8, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_ZielX28_3, Rect_Quelle28_8, GraphicsUnit.Pixel)
						'
						g_g12.DrawImage(PBoxSymbol.Image, Rect_ZielY12_3, Rect_Quelle12_13, GraphicsUnit.Pixel)
						g_g16.DrawImage(PBoxSymbol.Image, Rect_ZielY16_3, Rect_Quelle16_13, GraphicsUnit.Pixel)
						g_g20.DrawImage(PBoxSymbol.Image, Rect_ZielY20_3, Rect_Quelle20_13, GraphicsUnit.Pixel)
						g_g24.DrawImage(PBoxSymbol.Image, Rect_ZielY24_3, Rect_Quelle24_13, GraphicsUnit.Pixel)
						g_g28.DrawImage(PBoxSymbol.Image, Rect_ZielY28_3, Rect_Quelle28_13, GraphicsUnit.Pixel)
					End If
					'
				ElseIf DGV_freieSymbole.Rows(SymIndex).Cells(6).Value = True Then
					' Releasing a number only touches the data file. No sheet pixels change, and
					' no deletion record is written for that row.
					Dim SymAnzahl As UInteger
					' Only column 0 is read here. The state in column 5 is not needed because no
					' template is drawn, and an empty number cell again gives symbol 0.
					SymAnzahl = CInt(DGV_freieSymbole.Rows(SymIndex).Cells(0).Value)
					' Only the number is passed. The deletion text and the symbol type play no
					' part in a release.
					Init.SymbolnummerFreeClear(NameDAT, CStr(SymAnzahl))
				End If
			Next
		End If
		'
		ProgBar2()
		'
		IO.File.Delete(Init.Sym12Bild_Datei(CB_Usertabellen.SelectedIndex + 1))
		' From here until the Save calls below, the five sheets exist only in g12 to g28. The files
		' are deleted only after both grids have been processed, so a row that fails leaves them.
		IO.File.Delete(Init.Sym16Bild_Datei(CB_Usertabellen.SelectedIndex + 1))
		' File.Delete does not throw when the file is already missing. It does throw when the
		' folder is gone or when another process still has the file open.
		IO.File.Delete(Init.Sym20Bild_Datei(CB_Usertabellen.SelectedIndex + 1))
		IO.File.Delete(Init.Sym24Bild_Datei(CB_Usertabellen.SelectedIndex + 1))
		' After the last delete, the old sheet files are gone from disk, whatever their format,
		' until the saves below write the new ones.
		IO.File.Delete(Init.Sym28Bild_Datei(CB_Usertabellen.SelectedIndex + 1))
		'
		g12.Save(Init.Sym12Bild_Datei_PNG(CB_Usertabellen.SelectedIndex + 1), ImageFormat.Png)
		' The sheets are saved only once, after both loops. All ticked symbols of both grids
		' therefore reach disk in one write per size, always as PNG, whatever format the deleted
		' file had.
		g16.Save(Init.Sym16Bild_Datei_PNG(CB_Usertabellen.SelectedIndex + 1), ImageFormat.Png)
		' Save writes to the PNG name and replaces any file of that name left by an earlier run.
		g20.Save(Init.Sym20Bild_Datei_PNG(CB_Usertabellen.SelectedIndex + 1), ImageFormat.Png)
		g24.Save(Init.Sym24Bild_Datei_PNG(CB_Usertabellen.SelectedIndex + 1), ImageFormat.Png)
		' Each save writes the full sheet: the copy of the loaded file plus every cell painted in
		' both loops.
		g28.Save(Init.Sym28Bild_Datei_PNG(CB_Usertabellen.SelectedIndex + 1), ImageFormat.Png)
		'

		Init.Sym12Bild_Datei(CB_Usertabellen.SelectedIndex + 1) = Init.Sym12Bild_Datei_PNG(CB_Usertabellen.SelectedIndex + 1)
		' The table's sheet paths are switched to the PNG names just written. Later loads then
		' read the new files and not the paths deleted at the start.
		Init.Sym16Bild_Datei(CB_Usertabellen.SelectedIndex + 1) = Init.Sym16Bild_Datei_PNG(CB_Usertabellen.SelectedIndex + 1)
		' After these assignments, the sheet path and its PNG name are equal. A later deletion on
		' the same table then loads, deletes and rewrites one and the same file.
		Init.Sym20Bild_Datei(CB_Usertabellen.SelectedIndex + 1) = Init.Sym20Bild_Datei_PNG(CB_Usertabellen.SelectedIndex + 1)
		Init.Sym24Bild_Datei(CB_Usertabellen.SelectedIndex + 1) = Init.Sym24Bild_Datei_PNG(CB_Usertabellen.SelectedIndex + 1)
		' Only the entries for the selected table change; the other tables keep their paths.
		Init.Sym28Bild_Datei(CB_Usertabellen.SelectedIndex + 1) = Init.Sym28Bild_Datei_PNG(CB_Usertabellen.SelectedIndex + 1)
		'
		g_g12.Dispose()
		' Only the Graphics objects are disposed here; the sheets were already written by the Save
		' calls above.
		g_g16.Dispose()
		' Disposing the Graphics ends drawing on the sheets; no DrawImage follows this point.
		g_g20.Dispose()
		g_g24.Dispose()
		g_g28.Dispose()
		' The array literal gives a Bitmap array, and each of the five sheets is disposed once,
		' after its Graphics.
		For Each Blatt As Bitmap In {g12, g16, g20, g24, g28}
			' Disposing a bitmap frees its memory only. The PNG files just written stay on disk.
			Blatt.Dispose()
		Next

		' Runs after every record write and release for this table, so it sees the file in its
		' final state.
		Init.ClearNothingFolder(NameDAT)
	End Sub

End Class
