' Lays out two MSFlexGrid tariff grids (mfgGrupoBBX and mfgGrupoBBR), loads the date combo, checks
' whether a tariff already exists for the chosen date, and switches a fixed set of form controls
' on or off together. Both grid builders write the same 17-column, three-row header: column
' widths, cell colors, bold text, centered alignment, and titles. They differ only in the column-1
' caption and in the row labels of the data area. Spanning titles come from writing the same text
' into neighbouring cells and turning on free merging for rows 0 and 1 and columns 0 and 1.
' VerificaSeExiste reads the date typed or chosen in cmbData, the same combo that PreencheCombobox
' hands to PreencherTarifa_1.
Imports System
Imports dalmera.BLL
Imports dalmera.Util
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Partial Class frmCadastroNovaTarifas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds mfgGrupoBBX from scratch: three fixed header rows over four data rows, one per band
    ''' in column 0, with column 1 holding a percentage text per band. Any change to the shared
    ''' header must also be made in PrepararFlexGridGrupoBBR, which repeats this code cell for cell.
    ''' </summary>
    Private Sub PrepararFlexGridGrupoBBX()

        Try
            With Me.mfgGrupoBBX

                ' Clear wipes the cell text, so each call rewrites every caption below instead of
                ' adding to what a previous call left.
                .Clear()
                ' Cols and Rows are sized before FixedRows and FixedCols because the fixed counts
                ' must stay below the totals. The ColWidth and TextMatrix calls below also index
                ' up to column 16 and row 6.
                .Cols = 17
                .Rows = 7

                ' With four fixed columns, the two TUSD+TE columns (2 and 3) stay pinned next to
                ' the label columns. Scrolling and editing start at column 4.
                .FixedRows = 3
                .FixedCols = 4

                ' Free merging lets neighbouring cells with identical text join into one. It only
                ' acts on the rows and columns enabled by the MergeRow and MergeCol calls near the
                ' end.
                .MergeCells = MSFlexGridLib.MergeCellsSettings.flexMergeFree

                ' Column 0 is widest at 1400 for the band labels, column 1 takes 750, and columns
                ' 2 through 16 take 1000 each, for a total of 17150.
                .ColWidth(0) = 1400
                .ColWidth(1) = 750
                .ColWidth(2) = 1000
                .ColWidth(3) = 1000
                .ColWidth(4) = 1000
                .ColWidth(5) = 1000
                .ColWidth(6) = 1000
                .ColWidth(7) = 1000
                .ColWidth(8) = 1000
                .ColWidth(9) = 1000
                .ColWidth(10) = 1000
                .ColWidth(11) = 1000
                .ColWidth(12) = 1000
                .ColWidth(13) = 1000
                .ColWidth(14) = 1000
                .ColWidth(15) = 1000
                .ColWidth(16) = 1000

                ' CellBackColor and CellFontBold apply only to the cell selected by .Row and .Col,
                ' which is why .Col is moved before every pair of property sets.
                .Row = 0 : .Col = 0
                ' Every header cell of row 0 gets the same &HC0C0C0 OLE color, converted to a .NET
                ' Color by ColorTranslator.FromOle.
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                ' Bold is set in row 0 only at columns 0, 1, 2, 4 and 6. These are the first cells
                ' of each merged title run.
                .CellFontBold = True
                .Col = 1
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .CellFontBold = True
                .Col = 2
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                .CellFontBold = True
                .Col = 3
                .CellBackColor = System.Drawing.ColorTranslator.FromOle(&HC0C0C0)
                ' Column 3 is skipped for bold because its text is copied from column 2 and it
                ' merges into that cell.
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

                ' Rows 1 and 2 keep the shared background everywhere except columns 6 to 8. Only
                ' columns 0 and 1 are made bold here.
                .Row = 1 : .Col = 0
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
                ' Columns 6, 7 and 8 are colored Lime, Yellow and Red in rows 1 and 2, under the
                ' captions BVD, BAM and BVM. Row 0 above them keeps the shared color.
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

                ' Row 2 repeats row 1's coloring so the colored columns 6 to 8 run through both
                ' sub-header rows.
                .Row = 2 : .Col = 0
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

                ' Only columns 1 to 16 are centered. Column 0 keeps the grid's default alignment,
                ' so the band labels there are not centered.
                .ColAlignment(1) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(2) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(3) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(4) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(5) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(6) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(7) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(8) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(9) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(10) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(11) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(12) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(13) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(14) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(15) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(16) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter

                ' Títulos:
                .TextMatrix(0, 2) = "TUSD+TE" : .TextMatrix(0, 3) = .TextMatrix(0, 2)
                ' Each title is written once and copied into the cells to its right, so
                ' MergeRow(0) can fuse them. For example, (0,2) and (0,3) both hold TUSD+TE and
                ' show as one title above DEMANDA and ENERGIA, and (0,6) to (0,8) show one TE
                ' title above the three colored columns.
                .TextMatrix(0, 4) = "TUSD" : .TextMatrix(0, 5) = .TextMatrix(0, 4)
                .TextMatrix(0, 6) = "TE" : .TextMatrix(0, 7) = .TextMatrix(0, 6) : .TextMatrix(0, 8) = .TextMatrix(0, 6)

                ' Row 1 alternates DEMANDA and ENERGIA, so no two neighbours match and nothing in
                ' columns 2 to 5 merges in this row.
                .TextMatrix(1, 2) = "DEMANDA"
                .TextMatrix(1, 3) = "ENERGIA"
                .TextMatrix(1, 4) = "DEMANDA"
                .TextMatrix(1, 5) = "ENERGIA"
                ' Columns 6 to 8 are the only ones whose row-1 captions are BVD, BAM and BVM. They
                ' match the Lime, Yellow and Red cells set earlier.
                .TextMatrix(1, 6) = "BVD"
                .TextMatrix(1, 7) = "BAM"
                .TextMatrix(1, 8) = "BVM"

                '-----------------------------

                .TextMatrix(0, 0) = "SUBCLASSE" : .TextMatrix(1, 0) = .TextMatrix(0, 0) : .TextMatrix(2, 0) = .TextMatrix(0, 0)
                ' Columns 0 and 1 carry the same caption down rows 0 to 2, so MergeCol(0) and
                ' MergeCol(1) show each one as a single tall header cell.
                .TextMatrix(0, 1) = "SUB" : .TextMatrix(1, 1) = .TextMatrix(0, 1) : .TextMatrix(2, 1) = .TextMatrix(0, 1)

                ' Row 2 holds unit captions. Columns with a DEMANDA caption use R$/kW and ENERGIA
                ' or TE columns use R$/MWh.
                .TextMatrix(2, 2) = "(R$/kW)"
                .TextMatrix(2, 3) = "(R$/MWh)"
                .TextMatrix(2, 4) = "(R$/kW)"
                .TextMatrix(2, 5) = "(R$/MWh)"
                .TextMatrix(2, 6) = "(R$/MWh)"
                .TextMatrix(2, 7) = "(R$/MWh)"
                .TextMatrix(2, 8) = "(R$/MWh)"

                ' One label per data row (rows 3 to 6), all different, so MergeCol(0) joins none
                ' of them.
                .TextMatrix(3, 0) = "  <=30"
                .TextMatrix(4, 0) = "( >30 e <=100 )"
                .TextMatrix(5, 0) = "( >100 e <=220 )"
                .TextMatrix(6, 0) = "  >220"

                ' The column-1 values are plain text, not numbers. Each row's value differs from
                ' its neighbour's, so they stay in separate cells.
                .TextMatrix(3, 1) = "65%"
                .TextMatrix(4, 1) = "40%"
                .TextMatrix(5, 1) = "10%"
                .TextMatrix(6, 1) = "00%"

                '-----------------------------
                .TextMatrix(0, 9) = "BASE ECONÔMICA"
                ' Columns 9 to 11 all receive the same row-0 title and merge into one span.
                ' Columns 12 to 14 and 15 to 16 repeat this pattern further down.
                .TextMatrix(0, 10) = .TextMatrix(0, 9)
                .TextMatrix(0, 11) = .TextMatrix(0, 9)

                ' Columns 9 and 10 share TUSD in row 1 and merge, while column 11 holds TE and
                ' stays separate. This matches the R$/kW, R$/MWh and R$/MWh units written beneath
                ' them.
                .TextMatrix(1, 9) = "TUSD"
                .TextMatrix(1, 10) = .TextMatrix(1, 9)
                .TextMatrix(1, 11) = "TE"

                .TextMatrix(2, 9) = "(R$/kW)"
                .TextMatrix(2, 10) = "(R$/MWh)"
                .TextMatrix(2, 11) = "(R$/MWh)"

                '-----------------------------
                .TextMatrix(0, 12) = "SEM SUBSÍDIO"
                ' Same three-column layout as the BASE ECONÔMICA group: a merged title in row 0,
                ' merged TUSD over columns 12 and 13, and TE alone in column 14.
                .TextMatrix(0, 13) = .TextMatrix(0, 12)
                .TextMatrix(0, 14) = .TextMatrix(0, 12)

                .TextMatrix(1, 12) = "TUSD"
                .TextMatrix(1, 13) = .TextMatrix(1, 12)
                .TextMatrix(1, 14) = "TE"

                .TextMatrix(2, 12) = "(R$/kW)"
                .TextMatrix(2, 13) = "(R$/MWh)"
                .TextMatrix(2, 14) = "(R$/MWh)"

                '-----------------------------
                .TextMatrix(0, 15) = "FIO - B"
                ' The last group has only two columns, both TUSD, split into R$/kW and R$/MWh by
                ' the unit row.
                .TextMatrix(0, 16) = .TextMatrix(0, 15)

                .TextMatrix(1, 15) = "TUSD"
                .TextMatrix(1, 16) = .TextMatrix(1, 15)

                .TextMatrix(2, 15) = "(R$/kW)"
                .TextMatrix(2, 16) = "(R$/MWh)"

                ' Vertical merging is enabled only for the two label columns. Horizontal merging
                ' covers rows 0 and 1 but not row 2, so the four neighbouring (R$/MWh) captions in
                ' (2,5) to (2,8) stay as separate cells.
                .MergeCol(0) = True
                .MergeCol(1) = True
                .MergeRow(0) = True
                .MergeRow(1) = True

                ' Places the cursor on the first cell outside the fixed area, given three fixed rows
                ' and four fixed columns.
                .Row = 3 : .Col = 4

            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds mfgGrupoBBR with the same header and formatting as the BBX grid. The differences are
    ''' a POSTO caption in column 1 and fifteen data rows: five subclasses, each split into three
    ''' rows.
    ''' </summary>
    Private Sub PrepararFlexGridGrupoBBR()

        Try
            With Me.mfgGrupoBBR

                .Clear()
                .Cols = 17
                ' Eighteen rows are three header rows plus five subclasses times three rows each
                ' (P, INT, FP), filling rows 3 to 17.
                .Rows = 18

                .FixedRows = 3
                .FixedCols = 4

                .MergeCells = MSFlexGridLib.MergeCellsSettings.flexMergeFree

                .ColWidth(0) = 1400
                .ColWidth(1) = 750
                .ColWidth(2) = 1000
                .ColWidth(3) = 1000
                .ColWidth(4) = 1000
                .ColWidth(5) = 1000
                .ColWidth(6) = 1000
                .ColWidth(7) = 1000
                .ColWidth(8) = 1000
                .ColWidth(9) = 1000
                .ColWidth(10) = 1000
                .ColWidth(11) = 1000
                .ColWidth(12) = 1000
                .ColWidth(13) = 1000
                .ColWidth(14) = 1000
                .ColWidth(15) = 1000
                .ColWidth(16) = 1000

                ' Header coloring and bolding repeat the BBX grid exactly. An edit made to one
                ' method must be copied to the other for both grids to stay alike.
                .Row = 0 : .Col = 0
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

                .Row = 1 : .Col = 0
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
                ' Columns 6 to 8 get the same Lime, Yellow and Red cells in rows 1 and 2 as in the
                ' BBX grid.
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

                .Row = 2 : .Col = 0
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

                ' As in the BBX grid, column 0 is left out of the centering, so the subclass names
                ' keep the default alignment.
                .ColAlignment(1) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(2) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(3) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(4) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(5) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(6) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(7) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(8) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(9) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(10) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(11) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(12) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(13) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(14) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(15) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter
                .ColAlignment(16) = MSFlexGridLib.AlignmentSettings.flexAlignCenterCenter

                ' Títulos:
                .TextMatrix(0, 2) = "TUSD+TE" : .TextMatrix(0, 3) = .TextMatrix(0, 2)
                ' The titles in columns 2 to 16 match the BBX grid, so the same merges form here.
                .TextMatrix(0, 4) = "TUSD" : .TextMatrix(0, 5) = .TextMatrix(0, 4)
                .TextMatrix(0, 6) = "TE" : .TextMatrix(0, 7) = .TextMatrix(0, 6) : .TextMatrix(0, 8) = .TextMatrix(0, 6)

                .TextMatrix(1, 2) = "DEMANDA"
                .TextMatrix(1, 3) = "ENERGIA"
                .TextMatrix(1, 4) = "DEMANDA"
                .TextMatrix(1, 5) = "ENERGIA"
                .TextMatrix(1, 6) = "BVD"
                .TextMatrix(1, 7) = "BAM"
                .TextMatrix(1, 8) = "BVM"

                '-----------------------------
                .TextMatrix(0, 0) = "SUBCLASSE" : .TextMatrix(1, 0) = .TextMatrix(0, 0) : .TextMatrix(2, 0) = .TextMatrix(0, 0)
                ' Column 1 is captioned POSTO here, where the BBX grid uses SUB.
                .TextMatrix(0, 1) = "POSTO" : .TextMatrix(1, 1) = .TextMatrix(0, 1) : .TextMatrix(2, 1) = .TextMatrix(0, 1)

                .TextMatrix(2, 2) = "(R$/kW)"
                .TextMatrix(2, 3) = "(R$/MWh)"
                .TextMatrix(2, 4) = "(R$/kW)"
                .TextMatrix(2, 5) = "(R$/MWh)"
                .TextMatrix(2, 6) = "(R$/MWh)"
                .TextMatrix(2, 7) = "(R$/MWh)"
                .TextMatrix(2, 8) = "(R$/MWh)"

                ' Each subclass name is written into three consecutive rows so MergeCol(0) shows
                ' one tall label per subclass. For example, rows 3 to 5 form one RESIDENCIAL cell
                ' and rows 15 to 17 form one DEMAIS CLASSES cell.
                .TextMatrix(3, 0) = "RESIDENCIAL" : .TextMatrix(4, 0) = .TextMatrix(3, 0) : .TextMatrix(5, 0) = .TextMatrix(3, 0)
                .TextMatrix(6, 0) = "RURAL" : .TextMatrix(7, 0) = .TextMatrix(6, 0) : .TextMatrix(8, 0) = .TextMatrix(6, 0)
                .TextMatrix(9, 0) = "RURAL-C.E.R." : .TextMatrix(10, 0) = .TextMatrix(9, 0) : .TextMatrix(11, 0) = .TextMatrix(9, 0)
                .TextMatrix(12, 0) = "RURAL-S.P.I.R." : .TextMatrix(13, 0) = .TextMatrix(12, 0) : .TextMatrix(14, 0) = .TextMatrix(12, 0)
                .TextMatrix(15, 0) = "DEMAIS CLASSES" : .TextMatrix(16, 0) = .TextMatrix(15, 0) : .TextMatrix(17, 0) = .TextMatrix(15, 0)

                ' P, INT and FP are written once in rows 3 to 5 and copied into each later block.
                ' Neighbouring cells in column 1 always differ, even across block borders (row 5
                ' FP sits above row 6 P), so MergeCol(1) joins none of them.
                .TextMatrix(3, 1) = "P" : .TextMatrix(4, 1) = "INT" : .TextMatrix(5, 1) = "FP"
                .TextMatrix(6, 1) = .TextMatrix(3, 1) : .TextMatrix(7, 1) = .TextMatrix(4, 1) : .TextMatrix(8, 1) = .TextMatrix(5, 1)
                .TextMatrix(9, 1) = .TextMatrix(3, 1) : .TextMatrix(10, 1) = .TextMatrix(4, 1) : .TextMatrix(11, 1) = .TextMatrix(5, 1)
                .TextMatrix(12, 1) = .TextMatrix(3, 1) : .TextMatrix(13, 1) = .TextMatrix(4, 1) : .TextMatrix(14, 1) = .TextMatrix(5, 1)
                .TextMatrix(15, 1) = .TextMatrix(3, 1) : .TextMatrix(16, 1) = .TextMatrix(4, 1) : .TextMatrix(17, 1) = .TextMatrix(5, 1)

                '-----------------------------
                .TextMatrix(0, 9) = "BASE ECONÔMICA"
                ' Columns 9 to 16 repeat the BBX titles and units, including which cells share
                ' text and therefore merge.
                .TextMatrix(0, 10) = .TextMatrix(0, 9)
                .TextMatrix(0, 11) = .TextMatrix(0, 9)

                .TextMatrix(1, 9) = "TUSD"
                .TextMatrix(1, 10) = .TextMatrix(1, 9)
                .TextMatrix(1, 11) = "TE"

                .TextMatrix(2, 9) = "(R$/kW)"
                .TextMatrix(2, 10) = "(R$/MWh)"
                .TextMatrix(2, 11) = "(R$/MWh)"

                '-----------------------------
                .TextMatrix(0, 12) = "SEM SUBSÍDIO"
                .TextMatrix(0, 13) = .TextMatrix(0, 12)
                .TextMatrix(0, 14) = .TextMatrix(0, 12)

                .TextMatrix(1, 12) = "TUSD"
                .TextMatrix(1, 13) = .TextMatrix(1, 12)
                .TextMatrix(1, 14) = "TE"

                .TextMatrix(2, 12) = "(R$/kW)"
                .TextMatrix(2, 13) = "(R$/MWh)"
                .TextMatrix(2, 14) = "(R$/MWh)"

                '-----------------------------
                .TextMatrix(0, 15) = "FIO - B"
                .TextMatrix(0, 16) = .TextMatrix(0, 15)

                .TextMatrix(1, 15) = "TUSD"
                .TextMatrix(1, 16) = .TextMatrix(1, 15)

                .TextMatrix(2, 15) = "(R$/kW)"
                .TextMatrix(2, 16) = "(R$/MWh)"

                ' The same merge switches as in the BBX grid. Here MergeCol(0) also joins the
                ' repeated subclass names in the data area.
                .MergeCol(0) = True
                .MergeCol(1) = True
                .MergeRow(0) = True
                .MergeRow(1) = True

                ' Ends with the same current cell as the BBX grid, so both grids start at the
                ' first editable cell.
                .Row = 3 : .Col = 4

            End With
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Hands cmbData to PreencherTarifa_1. VerificaSeExiste later reads the same combo through
    ''' cmbData.Text.
    ''' </summary>
    Private Sub PreencheCombobox()
        Try
            'Localizar Data Tarifa
            PreencherTarifa_1(cmbData)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when cmbData holds a date and the count is above zero. Non-date text
    ''' leaves the Boolean default False, the same answer as not found. An exception raised during
    ''' the check is passed on to the caller.
    ''' </summary>
    Private Function VerificaSeExiste(Optional ByVal astrCod As String = "") As Boolean
        ' blnExiste starts at the Boolean default, and only the date branch below changes it.
        Dim blnExiste As Boolean
        Dim dtbDataTable As DataTable
        Dim Tarifa As New entidadeTarifa
        Dim daoTarifa As New repositorioTarifa

        Try

            ' The IsDate test lets the Convert.ToDateTime calls below run only on text that parses
            ' as a date.
            If IsDate(cmbData.Text) Then

                'Depende qual será a PK
                Tarifa.NUM = astrCod
                ' Parsing, formatting as dd/MM/yyyy and parsing again drops the time of day. For
                ' example, text holding 15/03/2020 14:30 becomes 15/03/2020 at midnight, so only
                ' the calendar date is matched.
                Tarifa.REFERENCIA = Convert.ToDateTime(Format(Convert.ToDateTime(cmbData.Text), "dd/MM/yyyy"))

                ' SelectCount returns its result as a DataTable, and only the first cell is read.
                dtbDataTable = daoTarifa.SelectCount(Tarifa)

                ' The first cell of the first row is turned into a string and then an Int32. A
                ' count of "2" gives 2 > 0 and True, while "0" gives False. A table with no rows
                ' would raise an error at Rows(0).
                If Convert.ToInt32(dtbDataTable.Rows(0).ItemArray(0).ToString()) > 0 Then
                    blnExiste = True
                Else
                    blnExiste = False
                End If

            End If

            ' Assigning to the function name sets the value returned when the function ends.
            VerificaSeExiste = blnExiste
        Catch ex As Exception
            ' A bare Throw passes the original exception on with its stack trace unchanged.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets Enabled on nine controls to the same value: True turns them all on and False turns them
    ''' all off, including cmdFechar. Any control that must follow this mode has to be added here.
    ''' </summary>
    Private Sub LigDes(ByVal ablnModo As Boolean)
        'Centralizamos em uma ROTINA todos os controles que
        'terão seus estados afetados pela união de outros
        'controles
        Try
            'Opção de Formulário Adicionar ou Alterar registro.
            cmdLocalizar.Enabled = ablnModo
            ' Save, print and close follow the same flag as cmdLocalizar, so none of the command
            ' buttons can be enabled while the others are disabled.
            cmdSalvar.Enabled = ablnModo
            cmdImprimir.Enabled = ablnModo
            cmdFechar.Enabled = ablnModo

            ' The date combo and both tab controls are locked together with the buttons, so the
            ' user cannot change the date or switch tabs while the mode flag is False.
            cmbData.Enabled = ablnModo
            sstTarifas.Enabled = ablnModo
            sstSubTarifas.Enabled = ablnModo
            ' Delete and composition also follow the flag. Nothing here enables one button while
            ' disabling another.
            cmdExcluir.Enabled = ablnModo
            cmdComposicao.Enabled = ablnModo

        Catch ex As Exception
        End Try
    End Sub

End Class
