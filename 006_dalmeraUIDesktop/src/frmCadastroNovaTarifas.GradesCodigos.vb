' Fills four MSFlexGrid code tables on the tariff form with fixed data and searches such a grid
' for a code. SetaVariaveis clears and sizes each grid, then writes from row 3 onward a key in
' column 0, one four-digit code or a semicolon list of codes (or a blank) in columns 3 to 6, and
' the same five field names in columns 7 to 11. PegaRowColGrade takes a grid, a key prefix and a
' code, and returns through ByRef arguments the row and column where the code appears. The search
' reads that same layout: keys in column 0, codes compared from column 2 on. Both methods catch
' every exception and return without any signal to the caller.
Partial Class frmCadastroNovaTarifas
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds all four code grids from hard-coded values on each call, discarding whatever text
    ''' they held before. Rows 0 to 2 and column 1 are never written, so they stay as Clear left
    ''' them, and data rows start at index 3 in every grid.
    ''' </summary>
    Private Sub SetaVariaveis()

        ' An exception, such as a write to a row beyond the size set just before it, jumps to the
        ' empty Catch: later grids are left unfilled and the caller is not told.
        Try

            ' Loop counter, used only by the BBR grid, which fills its rows in blocks of three.
            Dim aLngI As Integer

#Region "mfgGrupoACodigos"

            ' Most keys here take two consecutive rows: the first row holds the lower pair of each
            ' code family and the second row the next pair, e.g. 1101;1105 then 1102;1106 in
            ' column 3, and 2101;2103 then 2102;2104 in column 4.
            With mfgGrupoACodigos

                ' Clear runs before resizing so that no text from an earlier call survives in the
                ' rows and columns that are kept.
                .Clear()
                ' The size must be set before any TextMatrix write: 12 columns give indices 0 to
                ' 11, and 18 rows give 0 to 17, exactly enough for the last row written here (17).
                .Cols = 12
                .Rows = 18

                ' Column 2 is set blank on every row of every grid, and columns 3 to 6 are blank
                ' wherever the key has no code of that family.
                .TextMatrix(3, 0) = "01AA01"
                .TextMatrix(3, 2) = ""
                .TextMatrix(3, 3) = "1101;1105"
                .TextMatrix(3, 4) = "2101;2103"
                .TextMatrix(3, 5) = "1201;1205"
                .TextMatrix(3, 6) = "1301;1305"
                .TextMatrix(3, 7) = "valor_amarela"
                .TextMatrix(3, 8) = "valor_vermelha"
                .TextMatrix(3, 9) = "valor_base_economica"
                .TextMatrix(3, 10) = "valor_sem_subsidio"
                .TextMatrix(3, 11) = "valor_tusd_fio_b"
                .TextMatrix(4, 0) = "01AA01"
                .TextMatrix(4, 2) = ""
                .TextMatrix(4, 3) = "1102;1106"
                .TextMatrix(4, 4) = "2102;2104"
                .TextMatrix(4, 5) = "1202;1206"
                .TextMatrix(4, 6) = "1302;1306"
                .TextMatrix(4, 7) = "valor_amarela"
                .TextMatrix(4, 8) = "valor_vermelha"
                .TextMatrix(4, 9) = "valor_base_economica"
                .TextMatrix(4, 10) = "valor_sem_subsidio"
                .TextMatrix(4, 11) = "valor_tusd_fio_b"
                .TextMatrix(5, 0) = "01AP01"
                .TextMatrix(5, 2) = ""
                .TextMatrix(5, 3) = "1101;1105"
                .TextMatrix(5, 4) = "2101;2103"
                .TextMatrix(5, 5) = "1201;1205"
                .TextMatrix(5, 6) = "1301;1305"
                .TextMatrix(5, 7) = "valor_amarela"
                .TextMatrix(5, 8) = "valor_vermelha"
                .TextMatrix(5, 9) = "valor_base_economica"
                .TextMatrix(5, 10) = "valor_sem_subsidio"
                .TextMatrix(5, 11) = "valor_tusd_fio_b"
                .TextMatrix(6, 0) = "01AP01"
                .TextMatrix(6, 2) = ""
                .TextMatrix(6, 3) = "1102;1106"
                .TextMatrix(6, 4) = "2102;2104"
                .TextMatrix(6, 5) = "1202;1206"
                .TextMatrix(6, 6) = "1302;1306"
                .TextMatrix(6, 7) = "valor_amarela"
                .TextMatrix(6, 8) = "valor_vermelha"
                .TextMatrix(6, 9) = "valor_base_economica"
                .TextMatrix(6, 10) = "valor_sem_subsidio"
                .TextMatrix(6, 11) = "valor_tusd_fio_b"
                ' 01AV01 spans three rows: the first holds only 2102;2104 in column 4, and the
                ' next two hold the 11xx, 12xx and 13xx pairs with column 4 blank. A search for
                ' 2102 under this key therefore lands on row 7, and a search for 1102 lands on row
                ' 9.
                .TextMatrix(7, 0) = "01AV01"
                .TextMatrix(7, 2) = ""
                .TextMatrix(7, 3) = ""
                .TextMatrix(7, 4) = "2102;2104"
                .TextMatrix(7, 5) = ""
                .TextMatrix(7, 6) = ""
                .TextMatrix(7, 7) = "valor_amarela"
                .TextMatrix(7, 8) = "valor_vermelha"
                .TextMatrix(7, 9) = "valor_base_economica"
                .TextMatrix(7, 10) = "valor_sem_subsidio"
                .TextMatrix(7, 11) = "valor_tusd_fio_b"
                .TextMatrix(8, 0) = "01AV01"
                .TextMatrix(8, 2) = ""
                .TextMatrix(8, 3) = "1101;1105"
                .TextMatrix(8, 4) = ""
                .TextMatrix(8, 5) = "1201;1205"
                .TextMatrix(8, 6) = "1301;1305"
                .TextMatrix(8, 7) = "valor_amarela"
                .TextMatrix(8, 8) = "valor_vermelha"
                .TextMatrix(8, 9) = "valor_base_economica"
                .TextMatrix(8, 10) = "valor_sem_subsidio"
                .TextMatrix(8, 11) = "valor_tusd_fio_b"
                .TextMatrix(9, 0) = "01AV01"
                .TextMatrix(9, 2) = ""
                .TextMatrix(9, 3) = "1102;1106"
                .TextMatrix(9, 4) = ""
                .TextMatrix(9, 5) = "1202;1206"
                .TextMatrix(9, 6) = "1302;1306"
                .TextMatrix(9, 7) = "valor_amarela"
                .TextMatrix(9, 8) = "valor_vermelha"
                .TextMatrix(9, 9) = "valor_base_economica"
                .TextMatrix(9, 10) = "valor_sem_subsidio"
                .TextMatrix(9, 11) = "valor_tusd_fio_b"
                ' Same three-row split as 01AV01. Because keys match by prefix, a parent of 01AP
                ' reaches the 01AP01 rows 5 and 6 before these.
                .TextMatrix(10, 0) = "01AP02"
                .TextMatrix(10, 2) = ""
                .TextMatrix(10, 3) = ""
                .TextMatrix(10, 4) = "2102;2104"
                .TextMatrix(10, 5) = ""
                .TextMatrix(10, 6) = ""
                .TextMatrix(10, 7) = "valor_amarela"
                .TextMatrix(10, 8) = "valor_vermelha"
                .TextMatrix(10, 9) = "valor_base_economica"
                .TextMatrix(10, 10) = "valor_sem_subsidio"
                .TextMatrix(10, 11) = "valor_tusd_fio_b"
                .TextMatrix(11, 0) = "01AP02"
                .TextMatrix(11, 2) = ""
                .TextMatrix(11, 3) = "1101;1105"
                .TextMatrix(11, 4) = ""
                .TextMatrix(11, 5) = "1201;1205"
                .TextMatrix(11, 6) = "1301;1305"
                .TextMatrix(11, 7) = "valor_amarela"
                .TextMatrix(11, 8) = "valor_vermelha"
                .TextMatrix(11, 9) = "valor_base_economica"
                .TextMatrix(11, 10) = "valor_sem_subsidio"
                .TextMatrix(11, 11) = "valor_tusd_fio_b"
                .TextMatrix(12, 0) = "01AP02"
                .TextMatrix(12, 2) = ""
                .TextMatrix(12, 3) = "1102;1106"
                .TextMatrix(12, 4) = ""
                .TextMatrix(12, 5) = "1202;1206"
                .TextMatrix(12, 6) = "1302;1306"
                .TextMatrix(12, 7) = "valor_amarela"
                .TextMatrix(12, 8) = "valor_vermelha"
                .TextMatrix(12, 9) = "valor_base_economica"
                .TextMatrix(12, 10) = "valor_sem_subsidio"
                .TextMatrix(12, 11) = "valor_tusd_fio_b"
                ' 01A401 and 01AS01 each get a single row with one code per family, except column
                ' 4, which lists 2101;2102.
                .TextMatrix(13, 0) = "01A401"
                .TextMatrix(13, 2) = ""
                .TextMatrix(13, 3) = "1101"
                .TextMatrix(13, 4) = "2101;2102"
                .TextMatrix(13, 5) = "1201"
                .TextMatrix(13, 6) = "1301"
                .TextMatrix(13, 7) = "valor_amarela"
                .TextMatrix(13, 8) = "valor_vermelha"
                .TextMatrix(13, 9) = "valor_base_economica"
                .TextMatrix(13, 10) = "valor_sem_subsidio"
                .TextMatrix(13, 11) = "valor_tusd_fio_b"
                ' Single row whose only code is 1401, placed in column 4.
                .TextMatrix(14, 0) = "01BU01"
                .TextMatrix(14, 2) = ""
                .TextMatrix(14, 3) = ""
                .TextMatrix(14, 4) = "1401"
                .TextMatrix(14, 5) = ""
                .TextMatrix(14, 6) = ""
                .TextMatrix(14, 7) = "valor_amarela"
                .TextMatrix(14, 8) = "valor_vermelha"
                .TextMatrix(14, 9) = "valor_base_economica"
                .TextMatrix(14, 10) = "valor_sem_subsidio"
                .TextMatrix(14, 11) = "valor_tusd_fio_b"
                .TextMatrix(15, 0) = "01AS01"
                .TextMatrix(15, 2) = ""
                .TextMatrix(15, 3) = "1101"
                .TextMatrix(15, 4) = "2101;2102"
                .TextMatrix(15, 5) = "1201"
                .TextMatrix(15, 6) = "1301"
                .TextMatrix(15, 7) = "valor_amarela"
                .TextMatrix(15, 8) = "valor_vermelha"
                .TextMatrix(15, 9) = "valor_base_economica"
                .TextMatrix(15, 10) = "valor_sem_subsidio"
                .TextMatrix(15, 11) = "valor_tusd_fio_b"


                ' Repeats the two-row pattern of 01AA01 and fills rows 16 and 17, the last indices
                ' allowed by Rows = 18.
                .TextMatrix(16, 0) = "01AX01"
                .TextMatrix(16, 2) = ""
                .TextMatrix(16, 3) = "1101;1105"
                .TextMatrix(16, 4) = "2101;2103"
                .TextMatrix(16, 5) = "1201;1205"
                .TextMatrix(16, 6) = "1301;1305"
                .TextMatrix(16, 7) = "valor_amarela"
                .TextMatrix(16, 8) = "valor_vermelha"
                .TextMatrix(16, 9) = "valor_base_economica"
                .TextMatrix(16, 10) = "valor_sem_subsidio"
                .TextMatrix(16, 11) = "valor_tusd_fio_b"
                .TextMatrix(17, 0) = "01AX01"
                .TextMatrix(17, 2) = ""
                .TextMatrix(17, 3) = "1102;1106"
                .TextMatrix(17, 4) = "2102;2104"
                .TextMatrix(17, 5) = "1202;1206"
                .TextMatrix(17, 6) = "1302;1306"
                .TextMatrix(17, 7) = "valor_amarela"
                .TextMatrix(17, 8) = "valor_vermelha"
                .TextMatrix(17, 9) = "valor_base_economica"
                .TextMatrix(17, 10) = "valor_sem_subsidio"
                .TextMatrix(17, 11) = "valor_tusd_fio_b"

            End With

#End Region

#Region "mfgGrupoBCNCodigos"

            ' Seven keys from 01B101 to 01B402, one row each, all with the same codes: 1101, 1201
            ' and 1301 in columns 3, 5 and 6, with column 4 blank.
            With mfgGrupoBCNCodigos

                .Clear()
                .Cols = 12
                ' With 16 rows, indices 10 to 15 get no text after the last written row, 9.
                .Rows = 16

                .TextMatrix(3, 0) = "01B101"
                .TextMatrix(3, 2) = ""
                .TextMatrix(3, 3) = "1101"
                .TextMatrix(3, 4) = ""
                .TextMatrix(3, 5) = "1201"
                .TextMatrix(3, 6) = "1301"
                .TextMatrix(3, 7) = "valor_amarela"
                .TextMatrix(3, 8) = "valor_vermelha"
                .TextMatrix(3, 9) = "valor_base_economica"
                .TextMatrix(3, 10) = "valor_sem_subsidio"
                .TextMatrix(3, 11) = "valor_tusd_fio_b"
                .TextMatrix(4, 0) = "01B201"
                .TextMatrix(4, 2) = ""
                .TextMatrix(4, 3) = "1101"
                .TextMatrix(4, 4) = ""
                .TextMatrix(4, 5) = "1201"
                .TextMatrix(4, 6) = "1301"
                .TextMatrix(4, 7) = "valor_amarela"
                .TextMatrix(4, 8) = "valor_vermelha"
                .TextMatrix(4, 9) = "valor_base_economica"
                .TextMatrix(4, 10) = "valor_sem_subsidio"
                .TextMatrix(4, 11) = "valor_tusd_fio_b"
                .TextMatrix(5, 0) = "01B202"
                .TextMatrix(5, 2) = ""
                .TextMatrix(5, 3) = "1101"
                .TextMatrix(5, 4) = ""
                .TextMatrix(5, 5) = "1201"
                .TextMatrix(5, 6) = "1301"
                .TextMatrix(5, 7) = "valor_amarela"
                .TextMatrix(5, 8) = "valor_vermelha"
                .TextMatrix(5, 9) = "valor_base_economica"
                .TextMatrix(5, 10) = "valor_sem_subsidio"
                .TextMatrix(5, 11) = "valor_tusd_fio_b"
                .TextMatrix(6, 0) = "01B203"
                .TextMatrix(6, 2) = ""
                .TextMatrix(6, 3) = "1101"
                .TextMatrix(6, 4) = ""
                .TextMatrix(6, 5) = "1201"
                .TextMatrix(6, 6) = "1301"
                .TextMatrix(6, 7) = "valor_amarela"
                .TextMatrix(6, 8) = "valor_vermelha"
                .TextMatrix(6, 9) = "valor_base_economica"
                .TextMatrix(6, 10) = "valor_sem_subsidio"
                .TextMatrix(6, 11) = "valor_tusd_fio_b"
                .TextMatrix(7, 0) = "01B310"
                .TextMatrix(7, 2) = ""
                .TextMatrix(7, 3) = "1101"
                .TextMatrix(7, 4) = ""
                .TextMatrix(7, 5) = "1201"
                .TextMatrix(7, 6) = "1301"
                .TextMatrix(7, 7) = "valor_amarela"
                .TextMatrix(7, 8) = "valor_vermelha"
                .TextMatrix(7, 9) = "valor_base_economica"
                .TextMatrix(7, 10) = "valor_sem_subsidio"
                .TextMatrix(7, 11) = "valor_tusd_fio_b"
                .TextMatrix(8, 0) = "01B401"
                .TextMatrix(8, 2) = ""
                .TextMatrix(8, 3) = "1101"
                .TextMatrix(8, 4) = ""
                .TextMatrix(8, 5) = "1201"
                .TextMatrix(8, 6) = "1301"
                .TextMatrix(8, 7) = "valor_amarela"
                .TextMatrix(8, 8) = "valor_vermelha"
                .TextMatrix(8, 9) = "valor_base_economica"
                .TextMatrix(8, 10) = "valor_sem_subsidio"
                .TextMatrix(8, 11) = "valor_tusd_fio_b"
                .TextMatrix(9, 0) = "01B402"
                .TextMatrix(9, 2) = ""
                .TextMatrix(9, 3) = "1101"
                .TextMatrix(9, 4) = ""
                .TextMatrix(9, 5) = "1201"
                .TextMatrix(9, 6) = "1301"
                .TextMatrix(9, 7) = "valor_amarela"
                .TextMatrix(9, 8) = "valor_vermelha"
                .TextMatrix(9, 9) = "valor_base_economica"
                .TextMatrix(9, 10) = "valor_sem_subsidio"
                .TextMatrix(9, 11) = "valor_tusd_fio_b"

            End With

#End Region

#Region "mfgGrupoBBXCodigos"

            ' One key, 01B102, over four rows numbered 1101 to 1104 in column 3, with the matching
            ' 12xx and 13xx codes in columns 5 and 6. The row holding a code therefore changes
            ' while the key stays the same.
            With mfgGrupoBBXCodigos

                .Clear()
                .Cols = 12 'Se mudar aqui precisa mudar nele no BBR
                ' Seven rows is the minimum for the highest index written here, 6. A smaller value
                ' would make the first out-of-range write throw and end SetaVariaveis before the
                ' BBR grid is filled.
                .Rows = 7

                .TextMatrix(3, 0) = "01B102"
                .TextMatrix(3, 2) = ""
                .TextMatrix(3, 3) = "1101"
                .TextMatrix(3, 4) = ""
                .TextMatrix(3, 5) = "1201"
                .TextMatrix(3, 6) = "1301"
                .TextMatrix(3, 7) = "valor_amarela"
                .TextMatrix(3, 8) = "valor_vermelha"
                .TextMatrix(3, 9) = "valor_base_economica"
                .TextMatrix(3, 10) = "valor_sem_subsidio"
                .TextMatrix(3, 11) = "valor_tusd_fio_b"
                .TextMatrix(4, 0) = "01B102"
                .TextMatrix(4, 2) = ""
                .TextMatrix(4, 3) = "1102"
                .TextMatrix(4, 4) = ""
                .TextMatrix(4, 5) = "1202"
                .TextMatrix(4, 6) = "1302"
                .TextMatrix(4, 7) = "valor_amarela"
                .TextMatrix(4, 8) = "valor_vermelha"
                .TextMatrix(4, 9) = "valor_base_economica"
                .TextMatrix(4, 10) = "valor_sem_subsidio"
                .TextMatrix(4, 11) = "valor_tusd_fio_b"
                .TextMatrix(5, 0) = "01B102"
                .TextMatrix(5, 2) = ""
                .TextMatrix(5, 3) = "1103"
                .TextMatrix(5, 4) = ""
                .TextMatrix(5, 5) = "1203"
                .TextMatrix(5, 6) = "1303"
                .TextMatrix(5, 7) = "valor_amarela"
                .TextMatrix(5, 8) = "valor_vermelha"
                .TextMatrix(5, 9) = "valor_base_economica"
                .TextMatrix(5, 10) = "valor_sem_subsidio"
                .TextMatrix(5, 11) = "valor_tusd_fio_b"
                .TextMatrix(6, 0) = "01B102"
                .TextMatrix(6, 2) = ""
                .TextMatrix(6, 3) = "1104"
                .TextMatrix(6, 4) = ""
                .TextMatrix(6, 5) = "1204"
                .TextMatrix(6, 6) = "1304"
                .TextMatrix(6, 7) = "valor_amarela"
                .TextMatrix(6, 8) = "valor_vermelha"
                .TextMatrix(6, 9) = "valor_base_economica"
                .TextMatrix(6, 10) = "valor_sem_subsidio"
                .TextMatrix(6, 11) = "valor_tusd_fio_b"

            End With

#End Region

#Region "mfgGrupoBBRCodigos"

            ' Five keys of three rows each, built in a loop. Each block repeats the codes of the
            ' first three BBX rows: 1101/1201/1301, 1102/1202/1302 and 1103/1203/1303.
            With mfgGrupoBBRCodigos

                .Clear()
                .Cols = 12
                .Rows = 18

                ' With Rows = 18 the loop visits 3, 6, 9, 12 and 15, and each pass writes rows
                ' aLngI to aLngI + 2, so the last pass ends exactly at row 17. Rows must stay a
                ' multiple of three. With 20, for example, the loop reaches 18, and writing row 20
                ' throws.
                For aLngI = 3 To .Rows - 1 Step 3

                    ' Each block's key is chosen by its starting row. A start not listed here
                    ' would leave column 0 as Clear left it, and the two rows below would copy
                    ' that.
                    If aLngI = 3 Then
                        .TextMatrix(aLngI, 0) = "01B191"
                    ElseIf aLngI = 6 Then
                        .TextMatrix(aLngI, 0) = "01B291"
                    ElseIf aLngI = 9 Then
                        .TextMatrix(aLngI, 0) = "01B292"
                    ElseIf aLngI = 12 Then
                        .TextMatrix(aLngI, 0) = "01B293"
                    ElseIf aLngI = 15 Then
                        .TextMatrix(aLngI, 0) = "01B391"
                    End If

                    .TextMatrix(aLngI, 2) = ""
                    .TextMatrix(aLngI, 3) = "1101"
                    .TextMatrix(aLngI, 4) = ""
                    .TextMatrix(aLngI, 5) = "1201"
                    .TextMatrix(aLngI, 6) = "1301"
                    .TextMatrix(aLngI, 7) = "valor_amarela"
                    .TextMatrix(aLngI, 8) = "valor_vermelha"
                    .TextMatrix(aLngI, 9) = "valor_base_economica"
                    .TextMatrix(aLngI, 10) = "valor_sem_subsidio"
                    .TextMatrix(aLngI, 11) = "valor_tusd_fio_b"

                    ' Copies the key written just above, so column 0 of row aLngI must be set
                    ' earlier in the same pass.
                    .TextMatrix(aLngI + 1, 0) = .TextMatrix(aLngI, 0)
                    .TextMatrix(aLngI + 1, 2) = ""
                    .TextMatrix(aLngI + 1, 3) = "1102"
                    .TextMatrix(aLngI + 1, 4) = ""
                    .TextMatrix(aLngI + 1, 5) = "1202"
                    .TextMatrix(aLngI + 1, 6) = "1302"
                    .TextMatrix(aLngI + 1, 7) = "valor_amarela"
                    .TextMatrix(aLngI + 1, 8) = "valor_vermelha"
                    .TextMatrix(aLngI + 1, 9) = "valor_base_economica"
                    .TextMatrix(aLngI + 1, 10) = "valor_sem_subsidio"
                    .TextMatrix(aLngI + 1, 11) = "valor_tusd_fio_b"

                    ' Third row of the block, carrying the 1103/1203/1303 codes under the same
                    ' key.
                    .TextMatrix(aLngI + 2, 0) = .TextMatrix(aLngI, 0)
                    .TextMatrix(aLngI + 2, 2) = ""
                    .TextMatrix(aLngI + 2, 3) = "1103"
                    .TextMatrix(aLngI + 2, 4) = ""
                    .TextMatrix(aLngI + 2, 5) = "1203"
                    .TextMatrix(aLngI + 2, 6) = "1303"
                    .TextMatrix(aLngI + 2, 7) = "valor_amarela"
                    .TextMatrix(aLngI + 2, 8) = "valor_vermelha"
                    .TextMatrix(aLngI + 2, 9) = "valor_base_economica"
                    .TextMatrix(aLngI + 2, 10) = "valor_sem_subsidio"
                    .TextMatrix(aLngI + 2, 11) = "valor_tusd_fio_b"

                Next aLngI

            End With

#End Region

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns through alngRow and alngCol the first row whose column 0 starts with astrPai and
    ''' that holds a cell, from column 2 on, whose first four characters equal the last four of
    ''' astrCod. If no row's key matches, both outputs keep the caller's values. For example, on
    ''' mfgGrupoACodigos with astrPai "01AV01" and astrCod ending "1201", row 7 has no match and row
    ''' 8 column 5 holds "1201;1205", giving alngRow = 8 and alngCol = 5.
    ''' </summary>
    Private Sub PegaRowColGrade(ByRef amfgAux As AxMSFlexGridLib.AxMSFlexGrid, ByVal astrCod As String,
                                ByRef alngCol As Integer, ByRef alngRow As Integer, ByVal astrPai As String)

        ' Any exception is swallowed, leaving the outputs as far as they had been set.
        Try
            Dim aLngI As Integer
            Dim aLngJ As Integer

            With amfgAux

                ' Scans every row, including ones never written, and moves on to the next matching
                ' key when the current row has no matching cell.
                For aLngI = 0 To .Rows - 1
                    ' Prefix comparison: "01B2" matches 01B201 to 01B203 in mfgGrupoBCNCodigos, or
                    ' 01B291 to 01B293 in mfgGrupoBBRCodigos, and the first row among them that
                    ' holds the code wins.
                    If Microsoft.VisualBasic.Left(.TextMatrix(aLngI, 0), Len(astrPai)) = astrPai Then
                        ' Set as soon as the key matches, before any column is checked. If no
                        ' matching cell is found, alngRow is left at the last row whose key
                        ' matched while alngCol stays unchanged, so a changed alngRow alone does
                        ' not mean the code was found.
                        alngRow = aLngI
                        For aLngJ = 2 To .Cols - 1
                            ' Only the first four characters of a cell are compared, so a list
                            ' cell such as "1101;1105" is matched through its first code, 1101.
                            ' Right(astrCod, 4) lets astrCod carry leading characters beyond the
                            ' four-digit code.
                            If Microsoft.VisualBasic.Left(.TextMatrix(aLngI, aLngJ), 4) = Microsoft.VisualBasic.Right(astrCod, 4) Then
                                alngCol = aLngJ
                                ' Setting both counters to their last values makes each Next step
                                ' past its limit, so both loops end after this first match.
                                aLngJ = .Cols - 1
                                ' Without this, the outer loop would go on, and a later row with a
                                ' matching key could overwrite alngRow, and possibly alngCol,
                                ' keeping the last match instead of the first.
                                aLngI = .Rows - 1
                            End If
                        Next aLngJ
                    End If
                Next aLngI

            End With

        Catch ex As Exception

        End Try

    End Sub

End Class
