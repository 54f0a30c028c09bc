' Fills and tidies the mfgDados grid for the ICMS report, and builds its header strings. AddGrid
' finds or appends the row whose column 14 matches a code, then adds the passed amounts into that
' row's running totals, so repeated calls for one code merge into one line. lClearDesnecessarios
' then walks the filled grid from the bottom up, totals each run of rows sharing a column 1 value,
' and drops groups that sum to zero. CabecaRel and CabecTipo return header text from dtpPeriodo,
' istrGruCla and chkBasePc. Every method shows errors in a message box instead of raising them.
Imports dalmera.Facade.Relatorios
Imports dalmera.Facade
Imports System.Data.SqlClient
Imports dalmera.UI.Desktop.ConexaoLocal
Imports dalmera.UI.Wizards
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmRelIcmsPisCofis
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Merges one set of amounts into the grid row keyed by astrCod in column 14, so callers can
    ''' send the same code many times and get a single line of accumulated totals.
    ''' </summary>
    Private Sub AddGrid(ByVal astrGrC As String, ByVal astrCla As String, ByVal astrGru As String, ByVal astrFas As String, ByVal astrCfp As String, ByVal adblAqA As Double, ByVal adblAqB As Double, ByVal adblIse As Double,
                            ByVal adblDif As Double, ByVal adblBsA As Double, ByVal adblIcA As Double, ByVal adblBsB As Double, ByVal adblIcB As Double, ByVal astrCod As String, ByVal adblAqS As Double, ByVal adblBsS As Double,
                            ByVal adblIcS As Double, ByVal adblkWhFatA As Double, ByVal adblkWhFatB As Double, ByVal adblkWhFatD As Double, ByVal adblkWFat As Double,
                            ByVal adblkWFatD As Double, ByVal adblkWhFatS As Double, ByVal adblBasPcA As Double, ByRef adblBasPcB As Object)
        Try

            Dim lintCont As Integer
            Dim lintLinEnt As Integer
            lintLinEnt = 0

            With mfgDados

                ' Searches from row 1, skipping header row 0. Setting the counter to the last
                ' index ends the loop after a match, so the first row with that code wins.
                For lintCont = 1 To (.Rows - 1)
                    If .TextMatrix(lintCont, 14) = astrCod Then
                        lintLinEnt = lintCont
                        lintCont = (.Rows - 1)
                    End If
                Next lintCont
                ' Zero means no match, so a new row is appended and its descriptive columns and
                ' key are written once. The row is added before the amount test below, so a code
                ' whose amounts are all zero still gets a row.
                If lintLinEnt = 0 Then
                    .Rows = (.Rows + 1)
                    lintLinEnt = (.Rows - 1)
                    .TextMatrix(lintLinEnt, 0) = astrGrC
                    .TextMatrix(lintLinEnt, 1) = astrCla
                    .TextMatrix(lintLinEnt, 2) = astrGru
                    .TextMatrix(lintLinEnt, 3) = astrFas
                    .TextMatrix(lintLinEnt, 14) = astrCod
                End If
                ' Overwritten on every call, so the row shows the last CFOP value passed.
                .TextMatrix(lintLinEnt, 4) = astrCfp
                ' Amounts are merged only when this sum is non-zero. The kWh and BasPc arguments
                ' are not in the test, so when it fails they are dropped too.
                If (adblIse + adblDif + adblBsA + adblIcA + adblBsB + adblIcB + adblBsS) <> 0 Then
                    ' The note count rises by one only when the sum without adblBsS is positive,
                    ' so a call carrying only adblBsS adds amounts but no note.
                    If (adblIse + adblDif + adblBsA + adblIcA + adblBsB + adblIcB) > 0 Then .TextMatrix(lintLinEnt, 5) = FormatNumber(CInt(IIf(.TextMatrix(lintLinEnt, 5) = "", 0, .TextMatrix(lintLinEnt, 5))) + 1, 0)    'Nota
                    ' Each total column parses the cell text (blank as 0), adds the argument and
                    ' writes it back with two decimals. For example, a cell showing 10 plus an
                    ' adblIse of 5 becomes 15 with two decimals.
                    .TextMatrix(lintLinEnt, 6) = FormatNumber(CDbl(IIf(.TextMatrix(lintLinEnt, 6) = "", 0, .TextMatrix(lintLinEnt, 6))) + adblIse, 2)  'Isentas
                    .TextMatrix(lintLinEnt, 7) = FormatNumber(CDbl(IIf(.TextMatrix(lintLinEnt, 7) = "", 0, .TextMatrix(lintLinEnt, 7))) + adblDif, 2)  'Diferim.
                    ' Rate columns 8, 11 and 15 are written only while blank or reading 0,00, so
                    ' the first non-zero rate for a row is kept and later rates are ignored.
                    If (.TextMatrix(lintLinEnt, 8) = "") Or (.TextMatrix(lintLinEnt, 8) = "0,00") Then .TextMatrix(lintLinEnt, 8) = FormatNumber(adblAqA, 2)    '% Aliquota
                    .TextMatrix(lintLinEnt, 9) = FormatNumber(CDbl(IIf(.TextMatrix(lintLinEnt, 9) = "", 0, .TextMatrix(lintLinEnt, 9))) + adblBsA, 2)  'Base de Calc.
                    .TextMatrix(lintLinEnt, 10) = FormatNumber(CDbl(IIf(.TextMatrix(lintLinEnt, 10) = "", 0, .TextMatrix(lintLinEnt, 10))) + adblIcA, 2) 'ICMS
                    If (.TextMatrix(lintLinEnt, 11) = "") Or (.TextMatrix(lintLinEnt, 11) = "0,00") Then .TextMatrix(lintLinEnt, 11) = FormatNumber(adblAqB, 2)    '% Aliquota
                    .TextMatrix(lintLinEnt, 12) = FormatNumber(CDbl(IIf(.TextMatrix(lintLinEnt, 12) = "", 0, .TextMatrix(lintLinEnt, 12))) + adblBsB, 2)  'Base de Calc.
                    .TextMatrix(lintLinEnt, 13) = FormatNumber(CDbl(IIf(.TextMatrix(lintLinEnt, 13) = "", 0, .TextMatrix(lintLinEnt, 13))) + adblIcB, 2) 'ICMS
                    If (.TextMatrix(lintLinEnt, 15) = "") Or (.TextMatrix(lintLinEnt, 15) = "0,00") Then .TextMatrix(lintLinEnt, 15) = FormatNumber(adblAqS, 2)    '% Aliquota
                    .TextMatrix(lintLinEnt, 16) = FormatNumber(CDbl(IIf(.TextMatrix(lintLinEnt, 16) = "", 0, .TextMatrix(lintLinEnt, 16))) + adblBsS, 2)  'Base de Calc.
                    .TextMatrix(lintLinEnt, 17) = FormatNumber(CDbl(IIf(.TextMatrix(lintLinEnt, 17) = "", 0, .TextMatrix(lintLinEnt, 17))) + adblIcS, 2) 'ICMS

                    ' Columns 18 to 25 take the kWh and BasPc figures with the same read-add-write
                    ' pattern.
                    .TextMatrix(lintLinEnt, 18) = FormatNumber(CDbl(IIf(.TextMatrix(lintLinEnt, 18) = "", 0, .TextMatrix(lintLinEnt, 18))) + adblkWhFatA, 2)
                    .TextMatrix(lintLinEnt, 19) = FormatNumber(CDbl(IIf(.TextMatrix(lintLinEnt, 19) = "", 0, .TextMatrix(lintLinEnt, 19))) + adblkWhFatB, 2)
                    .TextMatrix(lintLinEnt, 20) = FormatNumber(CDbl(IIf(.TextMatrix(lintLinEnt, 20) = "", 0, .TextMatrix(lintLinEnt, 20))) + adblkWhFatD, 2)
                    .TextMatrix(lintLinEnt, 21) = FormatNumber(CDbl(IIf(.TextMatrix(lintLinEnt, 21) = "", 0, .TextMatrix(lintLinEnt, 21))) + adblkWFat, 2)
                    .TextMatrix(lintLinEnt, 22) = FormatNumber(CDbl(IIf(.TextMatrix(lintLinEnt, 22) = "", 0, .TextMatrix(lintLinEnt, 22))) + adblkWFatD, 2)
                    .TextMatrix(lintLinEnt, 23) = FormatNumber(CDbl(IIf(.TextMatrix(lintLinEnt, 23) = "", 0, .TextMatrix(lintLinEnt, 23))) + adblkWhFatS, 2)
                    .TextMatrix(lintLinEnt, 24) = FormatNumber(CDbl(IIf(.TextMatrix(lintLinEnt, 24) = "", 0, .TextMatrix(lintLinEnt, 24))) + adblBasPcA, 2)
                    .TextMatrix(lintLinEnt, 25) = FormatNumber(CDbl(IIf(.TextMatrix(lintLinEnt, 25) = "", 0, .TextMatrix(lintLinEnt, 25))) + adblBasPcB, 2)
                End If
            End With

        Catch lexErro As Exception
            ' The error is shown and swallowed, so a failure partway through leaves some columns
            ' of the row already updated.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AddGrid", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns what Cabecalho_Relatorio builds from the company name and a title carrying the month
    ''' and year of dtpPeriodo.
    ''' </summary>
    Public Function CabecaRel() As String
        Try
            CabecaRel = Cabecalho_Relatorio(gstrEmpresa_Nome, "Relatório de ICMS - Faturamento do Mês " & VB6.Format(dtpPeriodo.Value, "MM/YYYY") _
                                       , "4", True, "GERAL - (GRUPO A+B)")
        Catch lexErro As Exception
            ' The function returns Nothing here, since no value was assigned before the failure.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CabecaRel", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Builds a pipe-separated header row with istrGruCla in the first field and empty fields after
    ''' it: ten separators, or eleven when chkBasePc is checked. When istrGruCla is empty nothing is
    ''' assigned, and the function returns Nothing.
    ''' </summary>
    Private Function CabecTipo() As String
        Try
            If istrGruCla <> "" Then
                CabecTipo = ""
                CabecTipo = CabecTipo & istrGruCla & "|"
                CabecTipo = CabecTipo & "|" 'FAse
                CabecTipo = CabecTipo & "|" 'Cfop

                CabecTipo = CabecTipo & "|" 'Nota
                CabecTipo = CabecTipo & "|" 'Isentas
                CabecTipo = CabecTipo & "|" 'Diferim.
                CabecTipo = CabecTipo & "|" 'Aliq.
                CabecTipo = CabecTipo & "|" 'B.Calc.
                CabecTipo = CabecTipo & "|" 'ICMS
                CabecTipo = CabecTipo & "|" 'Aliq.

                If chkBasePc.CheckState = CheckState.Checked Then
                    CabecTipo = CabecTipo & "|"
                End If
                CabecTipo = CabecTipo & ""
            End If
        Catch lexErro As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CabecTipo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Removes rows of groups whose totals are all zero, treating consecutive rows with the same
    ''' column 1 value as one group.
    ''' </summary>
    Private Sub lClearDesnecessarios()
        Try
            Dim lintLin As Integer
            Dim lstr As String
            Dim lstrChaveAtu As String
            Dim lstrCodAtu As String
            Dim lstrDesc As String
            Dim lintNota As Integer
            Dim lDblIsen As Double
            Dim lDblDif As Double
            Dim lDblBaseA As Double
            Dim lDblBaseB As Double

            With Me.mfgDados
                ' The key starts from the last row's column 1, because the walk begins at the
                ' bottom.
                lstrChaveAtu = .TextMatrix(.Rows - 1, 1)
                ' Going bottom-up means removed rows lie at or below the current index, so rows
                ' still to be visited keep their positions.
                For lintLin = .Rows - 1 To 1 Step -1
                    lstr = .TextMatrix(lintLin, 0)
                    ' Rows whose column 14 code starts with 01 are left out of both the totals and
                    ' the group-change test.
                    If Strings.Left(.TextMatrix(lintLin, 14), 2) <> "01" Then
                        lintNota = lintNota + CInt(IIf(.TextMatrix(lintLin, 5) = "", 0, .TextMatrix(lintLin, 5)))
                        lDblIsen = lDblIsen + CDbl(IIf(.TextMatrix(lintLin, 6) = "", 0, .TextMatrix(lintLin, 6)))
                        lDblDif = lDblDif + CDbl(IIf(.TextMatrix(lintLin, 7) = "", 0, .TextMatrix(lintLin, 7)))
                        ' Base and ICMS of each side are added into one figure per side, since the
                        ' figures are used only for the zero test.
                        lDblBaseA = lDblBaseA + CDbl(IIf(.TextMatrix(lintLin, 9) = "", 0, .TextMatrix(lintLin, 9)))
                        lDblBaseA = lDblBaseA + CDbl(IIf(.TextMatrix(lintLin, 10) = "", 0, .TextMatrix(lintLin, 10)))
                        lDblBaseB = lDblBaseB + CDbl(IIf(.TextMatrix(lintLin, 12) = "", 0, .TextMatrix(lintLin, 12)))
                        lDblBaseB = lDblBaseB + CDbl(IIf(.TextMatrix(lintLin, 13) = "", 0, .TextMatrix(lintLin, 13)))

                        ' A different column 1 value in the row above marks the current row as the
                        ' top of its group, so the group's totals are complete. At row 1, the
                        ' comparison is against header row 0.
                        lstrCodAtu = .TextMatrix(lintLin - 1, 1)
                        If lstrChaveAtu <> lstrCodAtu Then
                            lstrChaveAtu = .TextMatrix(lintLin - 1, 1)
                            If (lintNota + lDblIsen + lDblDif + lDblBaseA + lDblBaseB) = 0 Then
                                ' Removes three rows starting at the current top row, highest
                                ' index first so lower indices stay valid. The count is fixed at
                                ' three, independent of how many rows were summed.
                                .RemoveItem(lintLin + 2)
                                .RemoveItem(lintLin + 1)
                                .RemoveItem(lintLin)
                            End If
                            ' Totals reset at each group change, so the next group up starts from
                            ' zero.
                            lintNota = 0
                            lDblIsen = 0
                            lDblDif = 0
                            lDblBaseA = 0
                            lDblBaseB = 0
                        End If
                    End If
                Next lintLin
            End With
        Catch lexErro As Exception
            ' The error is only shown. Rows removed before the failure stay removed.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lClearDesnecessarios", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
