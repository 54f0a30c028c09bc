' Recomputes consumption figures for an invoice and adds a public lighting contribution item to
' the invoice grid. CalculaRFConsumos works either on class fields (API mode) or on the
' verification form's text boxes (FORM mode). In both modes it calls CalConsumoFaturado before
' CalConsumoN, because the first can rewrite the current reading by reference and the second reads
' that updated reading. CalcIlumPub takes the contribution from the most recent matching CIP table
' row or from CalculaIluminacaoPublica, depending on a global flag. It then adds the amount to
' doubleTotalNota, reading tariffs, base totals and day counts from shared class fields that must
' already be set.
Imports System.Data.OleDb
Imports AxMSFlexGridLib
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports dalmera.UI.Desktop.ModuloGlobal
Imports Newtonsoft.Json.Linq

Partial Public Class classAPIAnalizeProcessamentoFaturas

    Public Sub CalculaRFConsumos(strLocalProjeto As String, Optional astrFase As String = "")
        Try
            Dim strRetorno As String
            Dim dblReConsAtual As Double
            Dim intDiasConsumo As Double
            Dim dblConsumo As Double
            Dim dblReDataAtual As Double

            ' The mode match ignores case, and any value other than API or FORM leaves everything
            ' unchanged.
            If strLocalProjeto.ToUpper = "API" Then
                ' Each non-numeric input is replaced by 0 through IIf rather than raising.
                dblReConsAtual = IIf(IsNumeric(doubleReLAtual), doubleReLAtual, 0)

                ' An empty phase and zero reverse values are passed, so in API mode no phase
                ' minimum and no reverse deduction can apply.
                strRetorno = CalConsumoFaturado(IIf(IsNumeric(doubleDiasConsumo), doubleDiasConsumo, 0), IIf(IsNumeric(doubleConsumo), doubleConsumo, 0), IIf(IsNumeric(doubleReLAnter), doubleReLAnter, 0), dblReConsAtual, IIf(IsNumeric(doubleReConsFat), doubleReConsFat, 0), "", 0, 0)

                doubleReConsFat = strRetorno

                ' Writes back the reading that CalConsumoFaturado may have rewritten, formatted
                ' with thousands grouping, before CalConsumoN reads it on the next call.
                doubleReLAtual = Format(dblReConsAtual, "###,###0")

                strRetorno = CalConsumoN(IIf(IsNumeric(doubleReLAnter), doubleReLAnter, 0), IIf(IsNumeric(doubleReLAtual), doubleReLAtual, 0), IIf(IsNumeric(doubleReConsFat), doubleReConsFat, 0), 0, "", "", "", 0, 0, 0, dblReDataAtual, 0)

                doubleConsumo = strRetorno

                ' Billed consumption is never left below the computed consumption: billed 30 and
                ' consumption 45 makes billed 45. The FORM branch has no such step.
                If IIf(IsNumeric(doubleReConsFat), doubleReConsFat, 0) < IIf(IsNumeric(doubleConsumo), doubleConsumo, 0) Then
                    doubleReConsFat = doubleConsumo
                End If

            ElseIf strLocalProjeto.ToUpper = "FORM" Then

                dblReConsAtual = IIf(IsNumeric(Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Leitura_Atual.Text), Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Leitura_Atual.Text, 0)


                ' Unlike API mode, the phase and both reverse boxes are passed, so the phase
                ' minimum and the reverse deduction can apply.
                Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Faturado.Text = CalConsumoFaturado(IIf(IsNumeric(Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Dias_Consumo.Text), Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Dias_Consumo.Text, 0), IIf(IsNumeric(Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Consumo.Text), Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Consumo.Text, 0), IIf(IsNumeric(Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Leitura_Anterior.Text), Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Leitura_Anterior.Text, 0), dblReConsAtual, IIf(IsNumeric(Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Constante.Text), Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Constante.Text, 0), Me.frmVerifContaGBNovo.txt_Refaturamento_fase.Text, IIf(IsNumeric(Me.frmVerifContaGBNovo.txtReverso.Text), Me.frmVerifContaGBNovo.txtReverso.Text, 0), IIf(IsNumeric(Me.frmVerifContaGBNovo.txtReversoRes.Text), Me.frmVerifContaGBNovo.txtReversoRes.Text, 0))

                Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Leitura_Atual.Text = Format(dblReConsAtual, "###,###0")

                ' The residue box is passed here, while API mode passes 0 in that position.
                Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Consumo.Text = CalConsumoN(IIf(IsNumeric(Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Leitura_Anterior.Text), Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Leitura_Anterior.Text, 0), IIf(IsNumeric(Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Leitura_Atual.Text), Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Leitura_Atual.Text, 0), IIf(IsNumeric(Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Constante.Text), Me.frmVerifContaGBNovo.txt_Refaturamento_Fatura_Final_Constante.Text, 0), 0, "", "", "", 0, 0, IIf(IsNumeric(Me.frmVerifContaGBNovo.txtResiduo.Text), Me.frmVerifContaGBNovo.txtResiduo.Text, 0), dblReDataAtual, 0)
            End If
        Catch ex As Exception

        End Try

    End Sub
    'novo cálculo de consumo faturado 
    '07/06/2021 - Revisão Feito

    Public Function CalConsumoFaturado(ByVal alngDiasConsumo As Integer, ByVal adblConsumoLido As Double, ByVal adblLeitAnterior As Double, ByRef adblLeitAtual As Double, ByVal adblConstante As Double, ByVal astrFase As String, ByVal adblReverso As Double, ByVal adblReversoRes As Double) As Double
        Try
            CalConsumoFaturado = 0
            ' The default result is the read consumption, which is returned unchanged when the
            ' period is under 27 days.
            CalConsumoFaturado = adblConsumoLido


            If alngDiasConsumo >= 27 Then
                If alngDiasConsumo > 33 Then
                    ' Periods over 33 days rescale the current reading to 33 days. Example: 700
                    ' read over 35 days with constant 1 gives 700/35*33 = 660, so the reading
                    ' becomes the previous reading plus 660. The returned consumption is not
                    ' rescaled.
                    adblLeitAtual = adblLeitAnterior + Arredondar(adblConsumoLido / alngDiasConsumo * 33 / adblConstante, 0)
                End If


                ' The reverse deduction only feeds the phase minimum test below, and the returned
                ' value is otherwise the original reading. Example: 40 read, 15 reverse and phase
                ' M gives 25, which is under 30, so 30 is returned. With 5 reverse the adjusted
                ' value is 35, so 40 is returned.
                If adblConsumoLido > 0 And (adblReverso + adblReversoRes) > 0 Then
                    adblConsumoLido = adblConsumoLido - (adblReverso + adblReversoRes)
                    If adblConsumoLido < 0 Then
                        adblConsumoLido = 0
                    End If
                End If

                ' Phases other than M, B and T get no minimum.
                If astrFase = "M" And adblConsumoLido < 30 Then
                    CalConsumoFaturado = 30
                ElseIf astrFase = "B" And adblConsumoLido < 50 Then
                    CalConsumoFaturado = 50
                ElseIf astrFase = "T" And adblConsumoLido < 100 Then
                    CalConsumoFaturado = 100
                End If

            End If
        Catch ex As Exception
            ' Any error makes the billed consumption 0.
            CalConsumoFaturado = 0
        End Try
    End Function

    'novo cálculo da iluminação pública 
    'Criado nova coluna no banco para incluir os dados da base CIP (ID, CIDADE , CLASSE , FAIXA_INI , FAIXA_FIM , TIPO , VALOR , DATA, TPCONS, TPFAIXA,REGRA_CONSUMO_MAIOR_LIMITE, REGRA_CONSUMO_MENOR_IGUAL_LIMITE, VALOR_TETO_FIXO, TARIFA_RESIDENCIAL, VALOR_CONSUMO )
    Public Sub CalcIlumPub(ByVal astrCidade As String, ByVal astrClas As String, ByVal adblConsumo As Double, ByVal adteLeitura As Date,
             ByVal adblConsFat As Double, ByVal astrFase As String)

        Dim strTipo As String
        Dim strTipoCons As String
        Dim strGrupo As String
        Dim intFxCalculo As Short
        Dim intClasseP As Short
        Dim dblVal As Double
        Dim intFxIni As Integer
        Dim intFxFin As Integer
        Dim dblValor As Double
        Dim intCidade As Integer
        Dim intRegraConsumoMaiorLimite As Short
        Dim intRegraConsumoMenorIgualLimite As Short
        Dim dblValorTeto As Double
        Dim dblRelTemp As Double = ldblIlum_DiasAtual + ldblIlum_DiasAnter
        Dim entidadeCip As New entidadeCip
        Dim repositorioCip As New repositorioCip
        Dim strsql As String
        Dim objAux1 As Object
        Dim objAux2 As Object

        Try

            ' An empty city maps to 0. A non-numeric city or class raises, and the error reaches
            ' the caller with no charge added.
            If astrCidade = "" Then
                intCidade = 0
            Else
                intCidade = CInt(astrCidade)
            End If

            ' With the flag at N the contribution comes from the CIP table. Otherwise it is
            ' delegated entirely to CalculaIluminacaoPublica.
            If gstrEmpresaUsarNovoCalIlum = "N" Then
                ' For class "61" the group is "61" and the class digit used in the query is 6. A
                ' non-numeric first character raises here.
                strGrupo = Left(astrClas, 2)
                intClasseP = CShort(Left(strGrupo, 1))

                If intClasseP = 5 Then
                    objAux1 = ""
                End If

                ' For ALNETO the rate band is looked up by read consumption instead of billed
                ' consumption.
                If adblConsumo <> adblConsFat Then
                    objAux2 = ""
                    If gstrEmpresa_Sigla = "ALNETO" Then
                        adblConsFat = adblConsumo
                    End If
                End If

                strsql = ""
                strsql &= "  SELECT ID , CIDADE , CLASSE , FAIXA_INI , FAIXA_FIM , TIPO , VALOR , DATA , TPCONS ,"
                strsql &= "TPFAIXA , REGRA_CONSUMO_MAIOR_LIMITE , REGRA_CONSUMO_MENOR_IGUAL_LIMITE , VALOR_TETO_FIXO ,"
                strsql &= "TARIFA_RESIDENCIAL , VALOR_CONSUMO , BAIXA_RENDA , GRUPO , BASE_TARIFA_B4 "
                strsql = strsql & " FROM CIP  Where CIDADE = " & intCidade
                strsql = strsql & " AND CLASSE = " & intClasseP
                ' The billed consumption selects the band. Its decimal comma is turned into a dot
                ' for the SQL text, so 150,5 becomes 150.5.
                strsql = strsql & " AND " & Replace(adblConsFat, ",", ".") & " BETWEEN FAIXA_INI AND FAIXA_FIM "
                ' Only rows already in effect on the reading date qualify.
                strsql = strsql & " AND DATA <= '" & Format(adteLeitura, "yyyy-MM-dd") & "'"
                ' For this company and city the row must also match the phase, with quotes doubled
                ' so the literal stays intact.
                If gstrEmpresa_Sigla = "PRIBENIA" And intCidade = 6957 Then
                    strsql = strsql & " AND GRUPO = '" & Replace(astrFase, "'", "''") & "'"
                End If
                ' Newest effective date first, with LIMIT 0, 1, so the loop sees at most one row.
                strsql &= " ORDER BY DATA DESC LIMIT 0, 1  "

                objAtualizaBancoDados.QUERY_NAME = strsql
                dt = RepositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt.Rows.Count > 0 Then

                    For Each ln As DataRow In dt.Rows
                        ' A row with no type is treated as fixed (F).
                        strTipo = UCase(Trim(IIf(IsDBNull(ln("tipo")), "F", ln("tipo"))))
                        dblValor = IIf(IsDBNull(ln("VALOR")), 0, ln("VALOR"))
                        intFxIni = IIf(IsDBNull(ln("FAIXA_INI")), 0, ln("FAIXA_INI"))
                        intFxFin = IIf(IsDBNull(ln("FAIXA_FIM")), 0, ln("FAIXA_FIM"))
                        intFxCalculo = IIf(IsDBNull(ln("REGRA_CONSUMO_MAIOR_LIMITE")), 0, ln("REGRA_CONSUMO_MAIOR_LIMITE"))
                        intRegraConsumoMenorIgualLimite = IIf(IsDBNull(ln("REGRA_CONSUMO_MENOR_IGUAL_LIMITE")), 0, ln("REGRA_CONSUMO_MENOR_IGUAL_LIMITE"))
                        dblValorTeto = IIf(IsDBNull(ln("VALOR_TETO_FIXO")), 0, ln("VALOR_TETO_FIXO"))

                        'Alterar o local da função Truncate, estava depois do calculo da tarifa de energia e em alguns casos dava diferença de centavos. 
                        doubleTotalValorBaseCip = Truncate(doubleTotalValorBaseCip, 2)

                        ' Type P is a percentage of a base. Above the band end the band end is the
                        ' base: end 100, B1 tariff 0.8 and VALOR 5 give 100*0.8*0.05 = 4.00.
                        If strTipo = "P" Then
                            If adblConsumo > intFxFin Then
                                If gstrEmpresa_Sigla = "MIDARIA" Then
                                    dblVal = Truncate(intFxFin * (dblValor / 100), 2)
                                Else
                                    dblVal = Truncate(intFxFin * doubleTarCons_B1 * (dblValor / 100), 2)
                                End If
                            Else

                                If gstrEmpresa_Sigla = "PELTANIX" Then
                                    dblVal = Truncate(adblConsumo * (dblValor / 100), 2)
                                ElseIf gstrEmpresa_Sigla = "MIDARIA" Then
                                    ' For MIDARIA, class 61 and class 9 under 50 units pay no
                                    ' contribution. The others are capped at 20.
                                    If (adblConsumo < 50 And Left(astrClas, 1) = "9") Or (Left(astrClas, 2) = "61") Then
                                        dblVal = 0
                                    Else
                                        dblVal = Truncate(doubleTotalValorBaseCip * (dblValor / 100), 2)
                                        If dblVal > 20 Then
                                            dblVal = 20
                                        End If
                                    End If
                                Else
                                    ' The day counts are made non-negative in the shared fields
                                    ' themselves, so they stay positive after this call.
                                    If dblRelTemp < 0 Then
                                        dblRelTemp = dblRelTemp * -1
                                    End If

                                    If ldblIlum_DiasAtual < 0 Then
                                        ldblIlum_DiasAtual = ldblIlum_DiasAtual * -1
                                    End If

                                    If ldblIlum_DiasAnter < 0 Then
                                        ldblIlum_DiasAnter = ldblIlum_DiasAnter * -1
                                    End If


                                    ' The percentage applies to the truncated base total: base
                                    ' 80.00 and VALOR 5 give 4.00.
                                    dblVal = Truncate(doubleTotalValorBaseCip * (dblValor / 100), 2)
                                End If
                            End If
                        ElseIf UCase(strTipo) = "F" Then
                            ' For this company, fixed values for the two listed cities are
                            ' multiplied by a global index, and other cities use the grid-based
                            ' percentage below.
                            If gstrEmpresa_Sigla = "PRIBENIA" Then
                                If intCidade = 6957 Then
                                    dblVal = dblValor * gdblUfita
                                ElseIf intCidade = 6891 Then
                                    dblVal = dblValor * gdblUfir
                                Else
                                    intCidade = 7115
                                    ' Groups 61 and 64, and class 9 with consumption under 31, pay
                                    ' nothing. CDbl raises if the group is not numeric.
                                    If CDbl(strGrupo) = 61 Or CDbl(strGrupo) = 64 Then
                                        dblVal = 0
                                    ElseIf intClasseP = 9 And adblConsumo < 31 Then
                                        dblVal = 0
                                    Else
                                        Dim dblValBase As Decimal = Calcular_Base_CIP_Tangua(frmVerifContaGBNovo.mfg_GradeItensTarifab)
                                        ' Math.Round rounds midpoints to even by default, unlike
                                        ' the truncation used by the other branches.
                                        dblVal = Math.Round(((dblValor / 100) * dblValBase), 2)
                                    End If
                                End If
                            Else
                                ' Other companies charge the fixed VALOR, truncated to two
                                ' decimals.
                                dblVal = Truncate(dblValor, 2)
                            End If
                        End If
                    Next
                Else
                    ' With no matching band or date the charge is 0, so no item is added.
                    dblVal = 0
                End If
            Else
                dblVal = CalculaIluminacaoPublica(intCidade, astrClas, adblConsumo, doubleTotalValorBaseCip, adteLeitura, doubleTarCons_B1, doubleTarCons_B4, "B")
            End If

            ' A zero charge adds no grid item and leaves the invoice total unchanged.
            If dblVal <> 0 Then
                AdicionaGridItem("0301000003", Truncate(dblVal, 2), "", "S", "N")
                doubleTotalNota += dblVal
            End If

        Catch ex As Exception
            ' The error is rethrown to the caller, so nothing has been added to the grid or the
            ' total.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sums the parsed column-1 values of rows whose column-0 code is in the list. With no
    ''' match the base is 0. "." is stripped as a thousands separator and "," becomes "."
    ''' because Val always reads a dot decimal. Example: "1.234,56" gives 1234.56.
    ''' </summary>
    Private Function Calcular_Base_CIP_Tangua(grid As AxMSFlexGridLib.AxMSFlexGrid) As Decimal

        ' Only rows whose column 0 exactly equals one of these codes are summed.
        Dim CodigosParaBuscar As String() = {"0302020190", "0302020290", "0302020390"}

        ' Verificar se o código "030202009" está presente na grade
        Dim codigoEstaPresente = Enumerable.Range(0, grid.Rows).
        Any(Function(i) grid.TextMatrix(i, 0) = "030202009")

        ' Filtrar as linhas que contêm os códigos especificados
        Dim linhas = Enumerable.Range(0, grid.Rows).
                    Where(Function(i) CodigosParaBuscar.Contains(grid.TextMatrix(i, 0)))

        ' Somar os valores de ValorBaseCIP das linhas filtradas
        Dim totalValorBaseCIP As Decimal = 0

        For Each i As Integer In linhas
            Dim valorItem = grid.TextMatrix(i, 1)
            Dim value As Decimal = Val(Replace(Replace(valorItem, ".", ""), ",", "."))

            totalValorBaseCIP += value
        Next

        Return totalValorBaseCIP
    End Function
End Class
