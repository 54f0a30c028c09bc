' Lays out the headers and fixed label columns of two MSFlexGrid controls, one listing
' high-voltage modalities and periods, the other low-voltage subclasses; no tariff values are
' written. Each method clears its grid, sizes it and its fixed area, turns on free merging, sets
' widths, paints the three header rows, centres columns 1 to 16, writes the headings, chooses
' which rows and columns merge and leaves the current cell at row 3, column 4. The methods touch
' different grids, share no state and may run in either order. Both drop any exception, leaving
' that grid partly built without a message.
Imports dalmera.BLL
Imports dalmera.ENTIDADE

Imports DALMERA.UI.Desktop.frmRelatData
Imports dalmera.UI.Desktop.frmRelatMercadoFat

Partial Class frmCadastroNovaTarifas
    Inherits System.Windows.Forms.Form

#Region "MERCADO_B"


#Region "MERCADO_CATIVO_B_FIO"

    ''' <summary>
    ''' Builds the high-voltage grid with three merged header rows and the modality and period
    ''' labels in the fixed columns. Its header layout from column 2 onward matches the low-voltage
    ''' grid, column for column.
    ''' </summary>
    Private Sub PrepararFlexGridGrupoA()
        ' Exceptions from any grid call are caught below and dropped, so the caller returns
        ' normally even when only part of the layout was applied; the grid's own state is then the
        ' only sign of failure.
        Try
            ' Every unqualified member below acts on mfgGrupoA; the low-voltage method repeats the
            ' same steps against mfgGrupoBCN.
            With mfgGrupoA
                ' Clear runs first so heading text and cell formatting from an earlier call are
                ' gone before the layout is rewritten; it leaves the row and column counts alone,
                ' and those are set explicitly next.
                .Clear()
                ' 17 columns: 4 fixed (0 to 3) and 13 scrollable value columns (4 to 16). Because
                ' FixedCols is 4, the TUSD+TE demand and energy columns 2 and 3 are fixed as well.
                .Cols = 17
                ' 18 rows means 3 header rows plus 15 data rows, indices 3 to 17, one for each
                ' label written in column 0 below. Adding a modality needs Rows raised first. A
                ' TextMatrix index at or past Rows fails, and no later statement in the Try block
                ' runs.
                .Rows = 18
                ' FixedRows must stay below Rows, so it is set only after Rows is 18; the three
                ' fixed rows keep the header in view when the data rows scroll vertically.
                .FixedRows = 3
                ' FixedCols must likewise stay below Cols; 4 is below 17, leaving 13 columns free
                ' to scroll sideways.
                .FixedCols = 4
                ' Free merging joins neighbouring cells that hold identical text, in the rows and
                ' columns switched on by MergeRow and MergeCol, whatever their neighbours hold.
                ' That is why labels are repeated across every cell a heading should span. Two
                ' neighbouring headings must never carry the same text unless they are meant to
                ' fuse.
                .MergeCells = MSFlexGridLib.MergeCellsSettings.flexMergeFree

                ' Widths are in twips: at 96 dpi, 1400 is about 93 pixels, 1000 about 67 and 750
                ' about 50.
                .set_ColWidth(0, 1400)
                ' Column 1 carries only short codes such as P, FP and NA and gets the narrowest
                ' width; column 0 carries the longest labels, such as "CONVENCIONAL", and gets the
                ' widest.
                .set_ColWidth(1, 750)
                ' Columns 2 to 16 all get 1000, so the full width is 1400 + 750 + 15 × 1000 =
                ' 17150 twips, about 1143 pixels at 96 dpi; columns past the visible width are
                ' reached by horizontal scrolling.
                .set_ColWidth(2, 1000)
                .set_ColWidth(3, 1000)
                .set_ColWidth(4, 1000)
                .set_ColWidth(5, 1000)
                .set_ColWidth(6, 1000)
                .set_ColWidth(7, 1000)
                .set_ColWidth(8, 1000)
                .set_ColWidth(9, 1000)
                .set_ColWidth(10, 1000)
                .set_ColWidth(11, 1000)
                .set_ColWidth(12, 1000)
                .set_ColWidth(13, 1000)
                .set_ColWidth(14, 1000)
                .set_ColWidth(15, 1000)
                ' Column indices run 0 to Cols - 1, so 16 is the last valid one; widening the grid
                ' means raising Cols before adding another set_ColWidth.
                .set_ColWidth(16, 1000)

                'Matriz de cabeçalho '
                'Linha 1
                .Row = 0

                ' CellBackColor and CellFontBold act on the current cell, so each Row and Col
                ' assignment must come before the formatting meant for that cell.
                .Col = 0
                ' FromOle converts an OLE colour value into the System.Drawing.Color that the grid
                ' wrapper takes.
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                ' Bold is a per-cell setting here, not per column: in row 0 only columns 0, 1, 2,
                ' 4 and 6 receive it, and in rows 1 and 2 only columns 0 and 1.
                .CellFontBold = True
                .Col = 1
                ' The grey literal has the same byte for all three channels, so the swapped red
                ' and blue positions of OLE byte order make no difference to the colour produced.
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .CellFontBold = True
                .Col = 2
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .CellFontBold = True
                .Col = 3
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 4
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .CellFontBold = True
                .Col = 5
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 6
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .CellFontBold = True
                .Col = 7
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 8
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 9
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 10
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 11
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 12
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 13
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)

                ' Columns 9 to 16 stay grey in all three header rows; only columns 6 to 8 change
                ' colour further down.
                .Col = 14
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 15
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 16
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)

                'Linha 2
                .Row = 1

                ' Row 1 starts the same grey run as row 0 but bolds nothing after column 1, so
                ' headings such as "DEMANDA" and "BVD" keep the grid's existing font weight.
                .Col = 0
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .CellFontBold = True
                .Col = 1
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .CellFontBold = True
                .Col = 2
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 3
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 4
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 5
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 6
                ' Columns 6, 7 and 8 hold the BVD, BAM and BVM energy prices. Lime, yellow and red
                ' set them apart in header rows 1 and 2, while row 0 above them stays grey under
                ' the shared "TE" heading.
                .CellBackColor = System.Drawing.Color.Lime
                .Col = 7
                .CellBackColor = System.Drawing.Color.Yellow
                .Col = 8
                .CellBackColor = System.Drawing.Color.Red
                ' Grey resumes at column 9, so the coloured band is exactly three columns wide and
                ' lines up with the three cells the "TE" heading spans in row 0.
                .Col = 9
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 10
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 11
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 12
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 13
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 14
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 15
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 16
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)

                'Linha 3
                .Row = 2

                ' Row 2 repeats row 1's formatting exactly, so the colours in columns 6 to 8 cover
                ' both the BVD, BAM and BVM names and their units below.
                .Col = 0
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .CellFontBold = True
                .Col = 1
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .CellFontBold = True
                .Col = 2
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 3
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 4
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 5
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 6
                .CellBackColor = System.Drawing.Color.Lime
                .Col = 7
                .CellBackColor = System.Drawing.Color.Yellow
                .Col = 8
                .CellBackColor = System.Drawing.Color.Red
                .Col = 9
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 10
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 11
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 12
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 13
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 14
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 15
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 16
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)

                ' Column 0 keeps the default alignment; every other column is centred, header and
                ' data rows alike.
                .set_ColAlignment(1, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(2, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(3, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(4, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(5, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(6, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(7, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(8, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(9, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(10, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(11, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(12, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(13, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(14, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(15, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                ' 16 is again the last column; a column added later needs its own alignment line,
                ' or its text keeps the grid's default alignment.
                .set_ColAlignment(16, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)

                'Escrevendo o cabeçalho '
                .set_TextMatrix(0, 0, "MODALIDADE")
                ' Copying the text downwards makes rows 0 to 2 of column 0 one merged "MODALIDADE"
                ' cell. The same copying below spans a modality over its period rows, for example
                ' "VERDE" over rows 7 to 9 and "SUPR.HORO" over rows 16 and 17.
                .set_TextMatrix(1, 0, .get_TextMatrix(0, 0))
                .set_TextMatrix(2, 0, .get_TextMatrix(0, 0))
                ' "AZUL" and its copy fill rows 3 and 4, pairing with "P" and "FP" in column 1;
                ' the two cells merge because they are neighbours in column 0 with the same text.
                .set_TextMatrix(3, 0, "AZUL")
                .set_TextMatrix(4, 0, .get_TextMatrix(3, 0))
                .set_TextMatrix(5, 0, "AZUL APE")
                .set_TextMatrix(6, 0, .get_TextMatrix(5, 0))
                ' "VERDE" is copied twice, onto rows 8 and 9, so this modality spans three rows:
                ' NA, P and FP.
                .set_TextMatrix(7, 0, "VERDE")
                .set_TextMatrix(8, 0, .get_TextMatrix(7, 0))
                .set_TextMatrix(9, 0, .get_TextMatrix(7, 0))
                ' "VERDE APE" differs from "VERDE" on row 9, so the two three-row blocks stay
                ' apart even though they touch.
                .set_TextMatrix(10, 0, "VERDE APE")
                .set_TextMatrix(11, 0, .get_TextMatrix(10, 0))
                .set_TextMatrix(12, 0, .get_TextMatrix(10, 0))
                ' These three modalities take one row each with no copy, so each shows as a single
                ' cell; column 1 is left empty for them below.
                .set_TextMatrix(13, 0, "CONVENCIONAL")
                .set_TextMatrix(14, 0, "GERAÇÃO")
                .set_TextMatrix(15, 0, "SUPRIMENTO")
                ' SUPR.HORO and its copy on row 17 use the last two rows; 17 is the highest row
                ' index that Rows = 18 allows.
                .set_TextMatrix(16, 0, "SUPR.HORO")
                .set_TextMatrix(17, 0, .get_TextMatrix(16, 0))

                .set_TextMatrix(0, 1, "POSTO")
                .set_TextMatrix(1, 1, .get_TextMatrix(0, 1))
                .set_TextMatrix(2, 1, .get_TextMatrix(0, 1))
                ' Period codes line up with the modality rows: for each row from 3 to 17, column 1
                ' names the period of the modality written in column 0 of that same row.
                .set_TextMatrix(3, 1, "P")
                .set_TextMatrix(4, 1, "FP")
                .set_TextMatrix(5, 1, "P")
                .set_TextMatrix(6, 1, "FP")
                ' "NA" opens each of the two three-row VERDE blocks, on rows 7 and 10; the codes
                ' next to it differ, so it never merges.
                .set_TextMatrix(7, 1, "NA")
                .set_TextMatrix(8, 1, "P")
                .set_TextMatrix(9, 1, "FP")
                .set_TextMatrix(10, 1, "NA")
                .set_TextMatrix(11, 1, "P")
                .set_TextMatrix(12, 1, "FP")
                ' Rows 13 to 15 get an empty string rather than a period code, matching the
                ' single-row modalities CONVENCIONAL, GERAÇÃO and SUPRIMENTO.
                .set_TextMatrix(13, 1, "")
                .set_TextMatrix(14, 1, "")
                .set_TextMatrix(15, 1, "")
                .set_TextMatrix(16, 1, "P")
                .set_TextMatrix(17, 1, "FP")

                ' "TUSD+TE" sits over columns 2 and 3, both inside the fixed area, so this heading
                ' and its DEMANDA and ENERGIA cells stay visible when the rest scrolls.
                .set_TextMatrix(0, 2, "TUSD+TE")
                .set_TextMatrix(0, 3, .get_TextMatrix(0, 2))
                ' Row 1 "DEMANDA" and "ENERGIA" differ, so they stay two cells under the one
                ' merged heading; row 2 then gives demand its kW unit and energy its MWh unit.
                .set_TextMatrix(1, 2, "DEMANDA")
                .set_TextMatrix(1, 3, "ENERGIA")
                .set_TextMatrix(2, 2, "(R$/kW)")
                .set_TextMatrix(2, 3, "(R$/MWh)")

                ' "TUSD" in row 0 cannot fuse with "TUSD+TE" on its left or "TE" on its right,
                ' because merging needs the full texts to be identical.
                .set_TextMatrix(0, 4, "TUSD")
                .set_TextMatrix(0, 5, .get_TextMatrix(0, 4))
                .set_TextMatrix(1, 4, "DEMANDA")
                .set_TextMatrix(1, 5, "ENERGIA")
                .set_TextMatrix(2, 4, "(R$/kW)")
                .set_TextMatrix(2, 5, "(R$/MWh)")


                ' "TE" is written into columns 6 to 8 so the heading spans all three coloured
                ' energy columns as one merged cell.
                .set_TextMatrix(0, 6, "TE")
                .set_TextMatrix(0, 7, .get_TextMatrix(0, 6))
                .set_TextMatrix(0, 8, .get_TextMatrix(0, 6))
                ' The three names differ, so BVD, BAM and BVM remain three separate cells beneath
                ' the single merged "TE".
                .set_TextMatrix(1, 6, "BVD")
                .set_TextMatrix(2, 6, "(R$/MWh)")
                .set_TextMatrix(1, 7, "BAM")
                .set_TextMatrix(2, 7, "(R$/MWh)")
                .set_TextMatrix(1, 8, "BVM")
                .set_TextMatrix(2, 8, "(R$/MWh)")

                ' Row 0 ends up with eight headings over the 17 columns: MODALIDADE and POSTO one
                ' column each, TUSD+TE and TUSD two each, TE, BASE ECONÔMICA and SEM SUBSÍDIO
                ' three each, and FIO - B two, so 1 + 1 + 2 + 2 + 3 + 3 + 3 + 2 = 17.
                .set_TextMatrix(0, 9, "BASE ECONÔMICA")
                .set_TextMatrix(0, 10, .get_TextMatrix(0, 9))
                .set_TextMatrix(0, 11, .get_TextMatrix(0, 9))
                ' Row 1 columns 9 and 10 both read "TUSD", so they merge over the demand and
                ' energy units below them; column 11 "TE" stays apart. The same pattern repeats
                ' for SEM SUBSÍDIO and FIO - B.
                .set_TextMatrix(1, 9, "TUSD")
                .set_TextMatrix(1, 10, .get_TextMatrix(1, 9))
                ' Column 11's "TE" sits between the TUSD pairs of columns 9 to 10 and 12 to 13;
                ' without that column they would be neighbours, and with MergeRow on for row 1
                ' they would fuse into one four-column TUSD cell across two groups.
                .set_TextMatrix(1, 11, "TE")
                .set_TextMatrix(2, 9, "(R$/kW)")
                .set_TextMatrix(2, 10, "(R$/MWh)")
                .set_TextMatrix(2, 11, "(R$/MWh)")

                .set_TextMatrix(0, 12, "SEM SUBSÍDIO")
                .set_TextMatrix(0, 13, .get_TextMatrix(0, 12))
                .set_TextMatrix(0, 14, .get_TextMatrix(0, 12))
                .set_TextMatrix(1, 12, "TUSD")
                .set_TextMatrix(1, 13, .get_TextMatrix(1, 12))
                ' Column 14's "TE" likewise separates the SEM SUBSÍDIO TUSD pair from the FIO - B
                ' TUSD pair in columns 15 and 16.
                .set_TextMatrix(1, 14, "TE")
                .set_TextMatrix(2, 12, "(R$/kW)")
                .set_TextMatrix(2, 13, "(R$/MWh)")
                .set_TextMatrix(2, 14, "(R$/MWh)")

                ' FIO - B has no TE column, so its group is two columns wide and ends the grid at
                ' column 16.
                .set_TextMatrix(0, 15, "FIO - B")
                .set_TextMatrix(0, 16, .get_TextMatrix(0, 15))
                .set_TextMatrix(1, 15, "TUSD")
                .set_TextMatrix(1, 16, .get_TextMatrix(1, 15))
                ' The two units keep the demand-then-energy order used from column 2 on, kW first
                ' and MWh second.
                .set_TextMatrix(2, 15, "(R$/kW)")
                .set_TextMatrix(2, 16, "(R$/MWh)")


                ' Only columns 0 and 1 and rows 0 and 1 merge. Row 2 is left out, so repeated
                ' units such as "(R$/MWh)" in columns 5 to 8 stay separate cells. Column 1 merges
                ' "POSTO" down rows 0 to 2, while its data values alternate between P and FP and
                ' do not join.
                .set_MergeCol(0, True)
                .set_MergeCol(1, True)
                ' MergeRow is set for rows 0 and 1 only, so data rows 3 to 17 never merge
                ' sideways, even when two neighbouring cells in a row later hold the same value.
                .set_MergeRow(0, True)
                .set_MergeRow(1, True)

                ' Leaves the current cell at row 3, column 4. With 3 fixed rows and 4 fixed
                ' columns, that is the top-left cell outside the fixed area.
                .Row = 3
                .Col = 4
            End With
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Builds the low-voltage grid. It uses the same 17-column header as the high-voltage grid,
    ''' with subclass names and codes in the fixed columns in place of modality and period.
    ''' </summary>
    Private Sub PrepararFlexGridGrupoBCN()
        ' Same silent catch as the high-voltage method: a failure midway returns normally and
        ' leaves mfgGrupoBCN partly formatted.
        Try
            With mfgGrupoBCN
                ' As in the high-voltage grid, Clear comes before the sizing calls, and the counts
                ' set next decide which cells the later statements may address.
                .Clear()
                .Cols = 17
                ' 10 rows means 3 header rows plus the 7 subclasses B1 to B4b on rows 3 to 9. A
                ' further subclass needs Rows raised before its labels are written.
                .Rows = 10
                ' FixedRows = 3 stays below Rows = 10, leaving seven data rows; with Rows at 3 or
                ' fewer this assignment would fail.
                .FixedRows = 3
                .FixedCols = 4
                ' Free merging is set the same way as in the high-voltage grid, so the same
                ' repeated-text rule decides every header span here.
                .MergeCells = MSFlexGridLib.MergeCellsSettings.flexMergeFree

                ' The widths match the high-voltage grid exactly, so each tariff column has the
                ' same width in both grids.
                .set_ColWidth(0, 1400)
                .set_ColWidth(1, 750)
                .set_ColWidth(2, 1000)
                .set_ColWidth(3, 1000)
                .set_ColWidth(4, 1000)
                .set_ColWidth(5, 1000)
                .set_ColWidth(6, 1000)
                .set_ColWidth(7, 1000)
                .set_ColWidth(8, 1000)
                .set_ColWidth(9, 1000)
                .set_ColWidth(10, 1000)
                .set_ColWidth(11, 1000)
                .set_ColWidth(12, 1000)
                .set_ColWidth(13, 1000)
                .set_ColWidth(14, 1000)
                .set_ColWidth(15, 1000)
                .set_ColWidth(16, 1000)


                'Matriz de cabeçalho '
                'Linha 1
                .Row = 0

                ' Header painting, including which cells are bold, copies the high-voltage method
                ' cell for cell; keeping the two grids alike means any colour change is made in
                ' both methods.
                .Col = 0
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .CellFontBold = True
                .Col = 1
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .CellFontBold = True
                .Col = 2
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .CellFontBold = True
                .Col = 3
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 4
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .CellFontBold = True
                .Col = 5
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 6
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .CellFontBold = True
                .Col = 7
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 8
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 9
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 10
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 11
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 12
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 13
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)

                .Col = 14
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 15
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 16
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)

                'Linha 2
                .Row = 1

                ' Rows 1 and 2 again carry the lime, yellow and red marks in columns 6 to 8 under
                ' the grey "TE" heading.
                .Col = 0
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .CellFontBold = True
                .Col = 1
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .CellFontBold = True
                .Col = 2
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 3
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 4
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 5
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 6
                .CellBackColor = System.Drawing.Color.Lime
                .Col = 7
                .CellBackColor = System.Drawing.Color.Yellow
                .Col = 8
                .CellBackColor = System.Drawing.Color.Red
                .Col = 9
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 10
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 11
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 12
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 13
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 14
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 15
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 16
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)

                'Linha 3
                .Row = 2

                .Col = 0
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .CellFontBold = True
                .Col = 1
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .CellFontBold = True
                .Col = 2
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 3
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 4
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 5
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 6
                .CellBackColor = System.Drawing.Color.Lime
                .Col = 7
                .CellBackColor = System.Drawing.Color.Yellow
                .Col = 8
                .CellBackColor = System.Drawing.Color.Red
                .Col = 9
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 10
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 11
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 12
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 13
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 14
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 15
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .Col = 16
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)

                ' Column 0 is left out here too, so subclass names keep the default alignment
                ' while codes such as "B2a" are centred.
                .set_ColAlignment(1, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(2, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(3, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(4, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(5, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(6, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(7, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(8, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(9, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(10, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(11, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(12, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(13, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(14, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(15, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)
                .set_ColAlignment(16, MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter)

                'Escrevendo o cabeçalho '
                .set_TextMatrix(0, 2, "TUSD+TE")
                ' Each get_TextMatrix copy must follow the write of its source cell, since it
                ' copies whatever that cell holds at that moment; here row 0 is written left to
                ' right, so (0, 6) is set before columns 7 and 8 read it.
                .set_TextMatrix(0, 3, .get_TextMatrix(0, 2))
                .set_TextMatrix(0, 4, "TUSD")
                .set_TextMatrix(0, 5, .get_TextMatrix(0, 4))
                .set_TextMatrix(0, 6, "TE")
                .set_TextMatrix(0, 7, .get_TextMatrix(0, 6))
                .set_TextMatrix(0, 8, .get_TextMatrix(0, 6))


                ' Row 1 reads DEMANDA, ENERGIA, DEMANDA, ENERGIA, BVD, BAM, BVM from column 2; no
                ' cell matches its neighbour, so none of them merge.
                .set_TextMatrix(1, 2, "DEMANDA")
                .set_TextMatrix(1, 3, "ENERGIA")
                .set_TextMatrix(1, 4, "DEMANDA")
                .set_TextMatrix(1, 5, "ENERGIA")
                .set_TextMatrix(1, 6, "BVD")
                .set_TextMatrix(1, 7, "BAM")
                .set_TextMatrix(1, 8, "BVM")

                ' "SUBCLASSE" and "SUB" are copied down rows 0 to 2, giving the same three-row
                ' merged headers that "MODALIDADE" and "POSTO" get in the high-voltage grid.
                .set_TextMatrix(0, 0, "SUBCLASSE")
                .set_TextMatrix(1, 0, .get_TextMatrix(0, 0))
                .set_TextMatrix(2, 0, .get_TextMatrix(0, 0))
                .set_TextMatrix(0, 1, "SUB")
                .set_TextMatrix(1, 1, .get_TextMatrix(0, 1))
                .set_TextMatrix(2, 1, .get_TextMatrix(0, 1))

                ' Units follow the high-voltage pattern: (R$/kW) only under the demand columns 2
                ' and 4, and (R$/MWh) under every energy price.
                .set_TextMatrix(2, 2, "(R$/kW)")
                .set_TextMatrix(2, 3, "(R$/MWh)")
                .set_TextMatrix(2, 4, "(R$/kW)")
                .set_TextMatrix(2, 5, "(R$/MWh)")
                .set_TextMatrix(2, 6, "(R$/MWh)")
                .set_TextMatrix(2, 7, "(R$/MWh)")
                .set_TextMatrix(2, 8, "(R$/MWh)")

                ' Every label in column 0 differs from its neighbours, so, unlike the modality
                ' column of the high-voltage grid, no data cells merge here and each subclass
                ' keeps a single row.
                .set_TextMatrix(3, 0, "RESIDENCIAL")
                .set_TextMatrix(4, 0, "RURAL")
                .set_TextMatrix(5, 0, "RURAL-C.E.R.")
                .set_TextMatrix(6, 0, "RURAL-S.P.I.R.")
                .set_TextMatrix(7, 0, "DEMAIS CLASSES")
                .set_TextMatrix(8, 0, "I.P.-R.DISTRIB.")
                .set_TextMatrix(9, 0, "I.P.-B.LÂMPADA")

                ' Codes pair with the names on the same row, from B1 with RESIDENCIAL on row 3 to
                ' B4b with "I.P.-B.LÂMPADA" on row 9, the last row that Rows = 10 allows.
                .set_TextMatrix(3, 1, "B1")
                .set_TextMatrix(4, 1, "B2")
                .set_TextMatrix(5, 1, "B2a")
                .set_TextMatrix(6, 1, "B2b")
                .set_TextMatrix(7, 1, "B3")
                .set_TextMatrix(8, 1, "B4a")
                .set_TextMatrix(9, 1, "B4b")

                ' From column 9 onward the headings are the same text, in the same cells, as in
                ' the high-voltage method, so the merged spans there are identical in both grids.
                .set_TextMatrix(0, 9, "BASE ECONÔMICA")
                .set_TextMatrix(0, 10, .get_TextMatrix(0, 9))
                .set_TextMatrix(0, 11, .get_TextMatrix(0, 9))
                .set_TextMatrix(1, 9, "TUSD")
                .set_TextMatrix(1, 10, .get_TextMatrix(1, 9))
                .set_TextMatrix(1, 11, "TE")
                .set_TextMatrix(2, 9, "(R$/kW)")
                .set_TextMatrix(2, 10, "(R$/MWh)")
                .set_TextMatrix(2, 11, "(R$/MWh)")

                .set_TextMatrix(0, 12, "SEM SUBSÍDIO")
                .set_TextMatrix(0, 13, .get_TextMatrix(0, 12))
                .set_TextMatrix(0, 14, .get_TextMatrix(0, 12))
                .set_TextMatrix(1, 12, "TUSD")
                .set_TextMatrix(1, 13, .get_TextMatrix(1, 12))
                .set_TextMatrix(1, 14, "TE")
                .set_TextMatrix(2, 12, "(R$/kW)")
                .set_TextMatrix(2, 13, "(R$/MWh)")
                .set_TextMatrix(2, 14, "(R$/MWh)")

                ' FIO - B closes at column 16, which is Cols - 1; a further group needs Cols,
                ' widths, colours and alignment extended before its headings are written.
                .set_TextMatrix(0, 15, "FIO - B")
                .set_TextMatrix(0, 16, .get_TextMatrix(0, 15))
                .set_TextMatrix(1, 15, "TUSD")
                .set_TextMatrix(1, 16, .get_TextMatrix(1, 15))
                .set_TextMatrix(2, 15, "(R$/kW)")
                .set_TextMatrix(2, 16, "(R$/MWh)")


                ' Same merge setup as the high-voltage grid. In column 1 only the "SUB" header
                ' merges, since every subclass code below it differs.
                .set_MergeCol(0, True)
                .set_MergeCol(1, True)
                .set_MergeRow(0, True)
                .set_MergeRow(1, True)

                ' Same starting cell as the high-voltage grid: the first cell outside the 3 fixed
                ' rows and 4 fixed columns.
                .Row = 3
                .Col = 4
            End With
        Catch ex As Exception

        End Try

    End Sub
#End Region

#End Region

End Class
