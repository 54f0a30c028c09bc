' Saves and recalculates distributed-generation energy credit data for a consumer unit's billing
' month, reading generator shares from `microgeracao_distribuida` and invoice items from `nf` or
' `nftransicao`. SalvaGD_Completo splits transferred kWh between local and external generators by
' their share totals, then inserts or updates the month's compensation record. SaldoAnteriorGD
' reads the previous month's closing balance from the same compensation records. The two Recalcula
' methods rebuild injected or received kWh from invoice item values, scaled by each generator's
' distribution share. CalculaMesesAnterioresGD records the month's compensation movement, and
' isBaixaRenda decides the low-income class from the document number.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports dalmera.Facade
Imports dalmera.Util
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class classAPIAnalizeProcessamentoFaturas


    ''' <summary>
    ''' Builds one compensation record for the unit and billing month and writes it with Insert_2
    ''' when no record with that key exists yet, otherwise with Update_2. Transferred kWh are split
    ''' between the supplying and the external generators in proportion to their summed shares. Any
    ''' exception is rethrown unchanged to the caller.
    ''' </summary>
    Public Sub SalvaGD_Completo( _
         ByVal astrZona As String, _
         ByVal astrLivro As String, _
         ByVal astrConta As String, _
         ByVal alngConsId As Long, _
         ByVal alngUnidId As Long, _
         ByVal adblSaldoAnterior As Double, _
         ByVal adblSaldoAnteriorPonta As Double, _
         ByVal adblSaldoAnteriorIntermediario As Double, _
         ByVal adblSaldoAnteriorForaPonta As Double, _
         ByVal adblConsLid As Double, _
         ByVal adblConsLidoPonta As Double, _
         ByVal adblConsLidoIntermediario As Double, _
         ByVal adblConsLidoForaPonta As Double, _
         ByVal adblReversokWh As Double, _
         ByVal adblReversokWhPonta As Double, _
         ByVal adblReversokWhIntermediario As Double, _
         ByVal adblReversokWhForaPonta As Double, _
         ByVal adblReversokWhTranfOutro As Double, _
         ByVal adblReversokWhTranfOutroPonta As Double, _
         ByVal adblReversokWhTranfOutroIntermediario As Double, _
         ByVal adblReversokWhTranfOutroForaPonta As Double, _
         ByVal adblReversokWhRecebido As Double, _
         ByVal adblReversokWhRecebidoPonta As Double, _
         ByVal adblReversokWhRecebidoIntermediario As Double, _
         ByVal adblReversokWhRecebidoForaPonta As Double, _
         ByVal adblReversokWhCompMes As Double, _
         ByVal adblReversokWhCompMesPonta As Double, _
         ByVal adblReversokWhCompMesIntermediario As Double, _
         ByVal adblReversokWhCompMesForaPonta As Double, _
         ByVal adblReversokWhSaldoAtual As Double, _
         ByVal adblReversokWhSaldoAtualPonta As Double, _
         ByVal adblReversokWhSaldoAtualIntermediario As Double, _
         ByVal adblReversokWhSaldoAtualForaPonta As Double, _
         ByVal astrAnoMesFaturamento As String _
        )

        Dim dt As DataTable
        Dim oTabelaGDCompensacao As New entidadeGDCompensacao
        Dim rTabelaGDCompensacao As New repositorioGDCompensacao
        Dim oTabelaGDMovimentacao As New entidadeGDMovimentacao
        Dim rTabelaGDMovimentacao As New repositorioGDMovimentacao

        Dim strPas As String = ""
        Dim strChaveE As String = ""
        Dim strValorE As String = ""

        ' IFNULL makes the sum 0 rather than NULL when the unit has no supplying generator rows,
        ' so the proportional split below can test for zero.
        Dim dblGeradorLocal As Double = GetValorTabela(strPas, strChaveE, strValorE, "", "", String.Format(" SELECT IFNULL(SUM(`valor`), 0) FROM `microgeracao_distribuida` WHERE `unid_id` = '{0}' AND `cons_id` = '{1}' AND `supridora` = True", alngUnidId, alngConsId))

        Dim strPas1 As String = ""
        Dim strChaveE1 As String = ""
        Dim strValorE1 As String = ""

        ' Same sum for the rows flagged as not supplying, giving the external generators' share
        ' total.
        Dim dblGeradorExterno As Double = GetValorTabela(strPas1, strChaveE1, strValorE1, "", "", String.Format(" SELECT IFNULL(SUM(`valor`), 0) FROM `microgeracao_distribuida` WHERE `unid_id` = '{0}' AND `cons_id` = '{1}' AND `supridora` = False", alngUnidId, alngConsId))

        ' The total of both shares is the denominator of the split; when it is zero, every
        ' transfer field below falls back to 0 instead of dividing by zero.
        Dim dblGeradorTotal = dblGeradorLocal + dblGeradorExterno


        Try
            With oTabelaGDCompensacao
                .ZONA = astrZona
                .LIVRO = astrLivro
                .CONTA = astrConta
                .CONS_ID = alngConsId
                .UNID_ID = alngUnidId
                ' Only the key fields are filled before SelectCount, so the existence check
                ' matches on zona, livro, conta, cons_id, unid_id and billing month alone.
                .ANOMES_FAT = Convert.ToInt32(astrAnoMesFaturamento)

                ' The count is read later to choose between insert and update. It is taken before
                ' the balance fields are set, so it does not depend on them.
                dt = rTabelaGDCompensacao.SelectCount(oTabelaGDCompensacao)

                .SALDO_ANTERIOR = adblSaldoAnterior
                .SALDO_ANTERIOR_PONTA = adblSaldoAnteriorPonta
                .SALDO_ANTERIOR_INTERMEDIARIO = adblSaldoAnteriorIntermediario
                .SALDO_ANTERIOR_FORA_PONTA = adblSaldoAnteriorForaPonta

                .CONSUMO = adblConsLid
                .CONSUMO_PONTA = adblConsLidoPonta
                .CONSUMO_INTERMEDIARIO = adblConsLidoIntermediario
                .CONSUMO_FORAPONTA = adblConsLidoForaPonta

                .INJETADO = adblReversokWh
                .INJETADO_PONTA = adblReversokWhPonta
                .INJETADO_INTERMEDIARIO = adblReversokWhIntermediario
                .INJETADO_FORAPONTA = adblReversokWhForaPonta

                ' External share of each transfer value. Example: external 40 and local 60 give a
                ' total of 100, so 500 kWh transferred becomes 500 * 40 / 100 = 200 here.
                .TRANSFERENCIA_OUTRO = If(dblGeradorExterno = 0 _
                        Or dblGeradorTotal = 0, 0, adblReversokWhTranfOutro * dblGeradorExterno / dblGeradorTotal)
                .TRANSFERENCIA_OUTRO_PONTA = If(dblGeradorExterno = 0 _
                        Or dblGeradorTotal = 0, 0, adblReversokWhTranfOutroPonta * dblGeradorExterno / dblGeradorTotal)
                .TRANSFERENCIA_OUTRO_INTERMEDIARIO = If(dblGeradorExterno = 0 _
                        Or dblGeradorTotal = 0, 0, adblReversokWhTranfOutroIntermediario * dblGeradorExterno / dblGeradorTotal)
                .TRANSFERENCIA_OUTRO_FORA_PONTA = If(dblGeradorExterno = 0 _
                        Or dblGeradorTotal = 0, 0, adblReversokWhTranfOutroForaPonta * dblGeradorExterno / dblGeradorTotal)

                ' Supplying share of the same transfer values. With the numbers above, 500 * 60 /
                ' 100 = 300, so both parts add back to 500 whenever both shares are nonzero.
                .TRANSFERENCIA_SUPRIDORA = If(dblGeradorLocal = 0 _
                        Or dblGeradorTotal = 0, 0, adblReversokWhTranfOutro * dblGeradorLocal / dblGeradorTotal)
                .TRANSFERENCIA_SUPRIDORA_PONTA = If(dblGeradorLocal = 0 _
                        Or dblGeradorTotal = 0, 0, adblReversokWhTranfOutroPonta * dblGeradorLocal / dblGeradorTotal)
                .TRANSFERENCIA_SUPRIDORA_INTERMEDIARIO = If(dblGeradorLocal = 0 _
                        Or dblGeradorTotal = 0, 0, adblReversokWhTranfOutroIntermediario * dblGeradorLocal / dblGeradorTotal)
                .TRANSFERENCIA_SUPRIDORA_FORA_PONTA = If(dblGeradorLocal = 0 _
                        Or dblGeradorTotal = 0, 0, adblReversokWhTranfOutroForaPonta * dblGeradorLocal / dblGeradorTotal)

                .RECEBIDO_TRANSFERENCIA = adblReversokWhRecebido
                .RECEBIDO_TRANSFERENCIA_PONTA = adblReversokWhRecebidoPonta
                .RECEBIDO_TRANSFERENCIA_INTERMEDIARIO = adblReversokWhRecebidoIntermediario
                .RECEBIDO_TRANSFERENCIA_FORA_PONTA = adblReversokWhRecebidoForaPonta

                .COMPENSACAO_MES = adblReversokWhCompMes
                .COMPENSACAO_MES_PONTA = adblReversokWhCompMesPonta
                .COMPENSACAO_MES_INTERMEDIARIO = adblReversokWhCompMesIntermediario
                .COMPENSACAO_MES_FORAPONTA = adblReversokWhCompMesForaPonta

                .SALDO_ATUAL = adblReversokWhSaldoAtual
                .SALDO_ATUAL_PONTA = adblReversokWhSaldoAtualPonta
                .SALDO_ATUAL_INTERMEDIARIO = adblReversokWhSaldoAtualIntermediario
                .SALDO_ATUAL_FORA_PONTA = adblReversokWhSaldoAtualForaPonta

                ' ANOMES_FAT is assigned again, now from the string argument rather than the Int32
                ' conversion used for the lookup key.
                .ANOMES_FAT = astrAnoMesFaturamento

                ' The following month's consumption is always reset to 0 when this record is
                ' written.
                .CONSUMO_MES_POSTERIOR = 0

                ' The first column of the count query's first row decides the write: 0 means a new
                ' record, any other value updates the existing one.
                If Convert.ToInt32(dt.Rows(0).ItemArray(0).ToString()) = 0 Then
                    rTabelaGDCompensacao.Insert_2(oTabelaGDCompensacao)
                Else
                    rTabelaGDCompensacao.Update_2(oTabelaGDCompensacao)
                End If
            End With

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Inserts one movement row for the billing month holding the month's compensated kWh. Most
    ''' parameters do not take part in this. If anything fails, the error is swallowed and 0 is
    ''' returned.
    ''' </summary>
    Public Function CalculaMesesAnterioresGD( _
            ByVal astrZona As String, _
            ByVal astrLivro As String, _
            ByVal astrConta As String, _
            ByVal alngConsId As Long, _
            ByVal alngUnidId As Long, _
            ByVal adblConsLid As Double, _
            ByVal adblReversokWh As Double, _
            ByVal adteLeitura As Date, _
            ByVal adteFatur As Date, _
            ByVal adblDifReverso As Double, _
            ByVal adblLeiAtualP As Double, _
            ByVal adblLeiAtualI As Double, _
            ByVal adblLeiAtualFP As Double, _
            ByVal aintTarifaBranca As Short, _
            ByVal ablValorMesAnt As Double, _
            ByVal astrFase As String, _
            ByVal ldblReversokWhCompMes As Double _
        ) As Double

        Dim dblRetorno As Double

        Dim dblSaldoAnteriorKWh As Double
        Dim dblReversoAcum As Double
        Dim dblContaAnterior As Double

        Dim oTabelaGDCompensacao As New entidadeGDCompensacao
        Dim rTabelaGDCompensacao As New repositorioGDCompensacao
        Dim oTabelaGDMovimentacao As New entidadeGDMovimentacao
        Dim rTabelaGDMovimentacao As New repositorioGDMovimentacao
        Dim intAux As Integer
        Dim dblAux01 As Double
        Dim dblAux02 As Double
        Dim dblAux03 As Double
        Dim dblAux04 As Double

        Try
            With oTabelaGDMovimentacao
                ' The movement value is the compensated kWh passed in by the caller, not a value
                ' computed here.
                .VALOR = ldblReversokWhCompMes
                .ZONA = astrZona
                .LIVRO = astrLivro
                .CONTA = astrConta
                .CONS_ID = alngConsId
                .UNID_ID = alngUnidId
                ' Code 2 with this fixed description marks the movement as consumption
                ' compensation.
                .CODIGO = 2
                .DESCRICAO = "COMPENSAÇÃO CONSUMO"
                ' ANOMES and ANOMES_FAT both come from the billing date as yyyyMM, so the movement
                ' is filed under the billing month itself.
                .ANOMES = Convert.ToInt32(Format(adteFatur, "yyyyMM"))
                .ANOMES_FAT = Convert.ToInt32(Format(adteFatur, "yyyyMM"))

                rTabelaGDMovimentacao.Insert(oTabelaGDMovimentacao)

                dblRetorno = dblContaAnterior

            End With

        Catch ex As Exception
            dblRetorno = 0
        End Try

        Return dblRetorno

    End Function


    ''' <summary>
    ''' Sums, over every generator that distributes to the given receiving unit, the invoice kWh
    ''' item scaled by that generator's share toward this receiver divided by its total share. The
    ''' optional posto picks which item code is read. Returns 0 when no generator distributes to the
    ''' unit.
    ''' </summary>
    Public Function Recalcula_Reverso_Recebido(ByVal anomes_referencia_saldo As String, ByVal unid_id As Int64, ByVal cons_id As Int64, Optional ByVal posto As String = "") As Double

        Dim strSql As String
        Dim strTabela As String
        Dim strSqlVO As String
        Dim dtVO As DataTable
        Dim dtNf As DataTable
        Dim strAux, strGrupo, strFase As String
        Dim dblReverso, dblGeradorLocal, dblGeradorTotal, dblPercentual As Double
        Dim lngContaVO, lngUnidIdVO As Long
        Dim dtVOGrupoSup As DataTable
        Dim blnTarifaBranca As Boolean
        ' Maps posto to an invoice item code: "ponta", "interm" and "fponta" each have their own
        ' code, while an empty or unrecognised posto uses the general code.
        Dim strItem = (If(posto = "", "0302021000", _
                   (If(posto = "ponta", "0302990060", _
                       (If(posto = "interm", "0302990090", _
                           (If(posto = "fponta", "0302990100", "0302021000"))))))))

        strSqlVO = ""
        strSqlVO &= " SELECT `mgd`.`nome`, " & vbNewLine
        strSqlVO &= "        `mgd`.`zona`, " & vbNewLine
        strSqlVO &= "        `mgd`.`livro`, " & vbNewLine
        strSqlVO &= "        `mgd`.`conta`, " & vbNewLine
        strSqlVO &= "        `mgd`.`grupo`, " & vbNewLine
        strSqlVO &= "        `mgd`.`cons_id`, " & vbNewLine
        strSqlVO &= "        `mgd`.`unid_id`, " & vbNewLine
        strSqlVO &= "        SUM(`mgd`.`valor`) AS `percentual_distribuicao` " & vbNewLine
        strSqlVO &= " FROM `microgeracao_distribuida` `mgd` " & vbNewLine
        ' Both joins read the unit records of the generator (ucg) and of the receiver (ucv), so
        ' their person type and document number can be compared.
        strSqlVO &= " LEFT JOIN `uc_faturamento` `ucg` ON `ucg`.`id` = `mgd`.`unid_id` AND `ucg`.`cons_id` = `mgd`.`cons_id` " & vbNewLine
        strSqlVO &= " LEFT JOIN `uc_faturamento` `ucv` ON `ucv`.`id` = `mgd`.`unid_id_d` AND `ucv`.`cons_id` = `mgd`.`cons_id_d` " & vbNewLine
        strSqlVO &= " WHERE `mgd`.`unid_id_d` = " & unid_id & " " & vbNewLine
        strSqlVO &= "   AND `mgd`.`cons_id_d` = " & cons_id & " " & vbNewLine
        ' A generator under a different cons_id is kept only when both sides are type 'J' and the
        ' first 10 characters of their document numbers match. Otherwise the generator's cons_id
        ' must equal the receiver's cons_id.
        strSqlVO &= String.Format("   AND `mgd`.`cons_id` = IF(`ucg`.`pessoa` = 'J' AND `ucv`.`pessoa` = 'J' AND MID(`ucg`.`cpf_cnpj`, 1, 10) = MID(`ucv`.`cpf_cnpj`, 1, 10), `mgd`.`cons_id`, {0})", cons_id) & vbNewLine
        ' Grouping per generator sums all share rows that one generator assigns to this receiver
        ' into percentual_distribuicao.
        strSqlVO &= " GROUP BY `mgd`.`cons_id`, `mgd`.`unid_id`;"

        objAtualizaBancoDados.QUERY_NAME = strSqlVO
        dtVO = RepositorioAtualizaBancoDados.Consultar2(objAtualizaBancoDados)

        ' dblReverso has not been assigned yet, so this early return yields 0.
        If dtVO.Rows.Count = 0 Then Return dblReverso

        For Each drVO As DataRow In dtVO.Rows
            ' A NULL group is treated as group B, and NULL ids become 0.
            strGrupo = IIf(IsDBNull(drVO("grupo")), "B", drVO("grupo"))
            lngContaVO = IIf(IsDBNull(drVO("cons_id")), 0, drVO("cons_id"))
            lngUnidIdVO = IIf(IsDBNull(drVO("unid_id")), 0, drVO("unid_id"))
            strTabela = "nftransicao"
            ' The transition table is used when it holds a non-complementary invoice for this
            ' generator and month; otherwise the final invoice table `nf` is read.
            strTabela = If(VerificaExisteRegistro(strTabela, "`fatura_complementar`= 0 AND `grupo` = '" & strGrupo & "' AND `cons_id` = " & lngContaVO & " AND `unid_id` = " & lngUnidIdVO & " AND `anomes_fat` = " & anomes_referencia_saldo), "nftransicao", "nf")
            strSql = ""
            strSql &= " SELECT `numnf`, " & vbNewLine
            strSql &= "        `mesano`, " & vbNewLine
            strSql &= "        `anomes_fat`, " & vbNewLine
            strSql &= "        `zona`, " & vbNewLine
            strSql &= "        `livro`, " & vbNewLine
            strSql &= "        `conta`, " & vbNewLine
            strSql &= "        `unid_id`, " & vbNewLine
            strSql &= "        `cons_id`, " & vbNewLine
            strSql &= "        `itensserv`, " & vbNewLine
            strSql &= "        `fase`, " & vbNewLine
            strSql &= "        `tarifa_branca` " & vbNewLine
            strSql &= " FROM `" & strTabela & "` " & vbNewLine
            strSql &= " WHERE `cons_id` = " & lngContaVO & " " & vbNewLine
            strSql &= "   AND `unid_id` = " & lngUnidIdVO & " " & vbNewLine
            strSql &= "   AND `grupo` = '" & strGrupo & "' " & vbNewLine
            strSql &= "   AND `anomes_fat` = " & anomes_referencia_saldo & " " & vbNewLine
            strSql &= "   AND `fatura_complementar` = 0 ;" & vbNewLine

            objAtualizaBancoDados.QUERY_NAME = strSql
            dtNf = RepositorioAtualizaBancoDados.Consultar2(objAtualizaBancoDados)

            ' A generator with no invoice for the reference month adds nothing to the sum.
            If dtNf.Rows.Count = 0 Then Continue For

            For Each dr As DataRow In dtNf.Rows
                strAux = IIf(IsDBNull(dr("itensserv")), "", dr("itensserv"))
                strFase = IIf(IsDBNull(dr("fase")), "M", dr("fase"))
                ' A NULL flag becomes the string "0", which converts to False.
                blnTarifaBranca = IIf(IsDBNull(dr("tarifa_branca")), "0", dr("tarifa_branca"))

                ' Only group B invoices supply a generated value here; for any other group the
                ' generator contributes 0.
                If strGrupo = "B" Then
                    dblGeradorLocal = BuscaValorItem(strAux, strItem, "")
                    ' With tarifa branca and no posto requested, the value under the fponta code
                    ' is added to the general item, so the total covers both readings.
                    If blnTarifaBranca And (posto = "") Then dblGeradorLocal += BuscaValorItem(strAux, "0302990100", "")
                Else
                    dblGeradorLocal = 0
                End If

                ' verifica o quanto o gerador local fornece

                dblPercentual = 0
                ' This is the generator's summed share toward this receiver, taken from the first
                ' query.
                dblPercentual = drVO("percentual_distribuicao")

                strSql = ""
                strSql &= " SELECT `zona`, " & vbNewLine
                strSql &= "        `livro`, " & vbNewLine
                strSql &= "        `conta`, " & vbNewLine
                strSql &= "        `unid_id`, " & vbNewLine
                strSql &= "        `cons_id`, " & vbNewLine
                ' SUM without GROUP BY returns exactly one row even when nothing matches, so
                ' Rows(0) below always exists. Its value is then NULL, and that is mapped to 0.
                strSql &= "        SUM(`valor`) AS `percentual_distribuicao`"
                strSql &= " FROM `microgeracao_distribuida` "
                strSql &= " WHERE `unid_id` = " & lngUnidIdVO & "" & ""
                strSql &= " AND `cons_id` = " & lngContaVO & "" & ""
                strSql &= " AND   `grupo` = '" & strGrupo & "'"

                objAtualizaBancoDados.QUERY_NAME = strSql
                dtVOGrupoSup = RepositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                dblGeradorTotal = IIf(IsDBNull(dtVOGrupoSup.Rows(0)("percentual_distribuicao")), 0, dtVOGrupoSup.Rows(0)("percentual_distribuicao"))

                ' A zero share or zero total skips the division, so this row adds nothing.
                If (dblPercentual = 0) Or (dblGeradorTotal = 0) Then
                    dblReverso += 0
                Else
                    ' Each invoice adds its value times share over total, rounded to whole kWh.
                    ' Example: item 1000, share 30 and total 100 add 1000 * 30 / 100 = 300.
                    dblReverso += Arredondar(dblGeradorLocal * dblPercentual / dblGeradorTotal, 0)
                End If


            Next

        Next

        Return dblReverso
    End Function


    ''' <summary>
    ''' Recomputes injected kWh for one unit and month from its invoice items. The own-generation
    ''' item is scaled by the given share over the unit's total group-B share. Any exception returns
    ''' 0.
    ''' </summary>
    Public Function Recalcula_Reverso(ByVal astrGrupo As String, ByVal alngConsId As Long, ByVal alngUnidId As Long, ByVal adblReverso As Double, ByVal adblPercentual As Double, ByVal anomes_referencia_saldo As String) As Double

        Dim strSQL As String = ""
        Dim strTabela As String
        Dim dblReverso, dblDiv As Double
        Dim strItens As String = ""
        Dim dblGProprio, dblGComp As Double
        Dim strFase As String
        Dim dblGeradorLocal As Double
        Dim dblGeradorTotal As Double

        Dim entNf As New entidadeNf
        Dim rNf As New repositorioNf
        Dim dt As DataTable

        Dim entNfTrans As New entidadeNfTransicao
        Dim rNfTrans As New repositorioNfTransicao

        Try
            strTabela = "NFTRANSICAO"
            ' Falls back to the final `NF` table when the transition table has no
            ' non-complementary invoice for this key. The choice then decides which repository
            ' query fills dt.
            If Not VerificaExisteRegistro(strTabela, "`fatura_complementar`= 0 And `grupo` = '" & astrGrupo & "' AND `cons_id` = " & alngConsId & " AND `unid_id` = " & alngUnidId & " AND `anomes_fat` = " & anomes_referencia_saldo) Then strTabela = "NF"

            dblReverso = 0

            If strTabela = "NF" Then
                With entNf
                    .FATURA_COMPLEMENTAR = 0
                    .GRUPO = astrGrupo
                    .CONS_ID = alngConsId
                    .UNID_ID = alngUnidId
                    .ANOMES_FAT = anomes_referencia_saldo

                    dt = rNf.Select_17(entNf)
                End With

            ElseIf strTabela = "NFTRANSICAO" Then
                With entNfTrans
                    .FATURA_COMPLEMENTAR = 0
                    .GRUPO = astrGrupo
                    .CONS_ID = alngConsId
                    .UNID_ID = alngUnidId
                    .ANOMES_FAT = anomes_referencia_saldo

                    dt = rNfTrans.Select_7(entNfTrans)
                End With
            End If

            ' With no invoice rows, dblReverso stays at 0.
            If dt.Rows.Count <> 0 Then

                For Each dr As DataRow In dt.Rows
                    strItens = IIf(IsDBNull(dr("ITENSSERV")), "", dr("ITENSSERV"))
                    strFase = IIf(IsDBNull(dr("FASE")), "M", dr("FASE"))

                    ' For group B, three item values are read; only dblGProprio feeds the result
                    ' below.
                    If astrGrupo = "B" Then
                        dblGeradorLocal = BuscaValorItem(strItens, "0302020992", "")
                        dblGComp = BuscaValorItem(strItens, "030201009", "")
                        dblGProprio = BuscaValorItem(strItens, "0302021000", "")

                        If (dblGProprio > 0) Then
                            dblGProprio = dblGProprio
                        End If

                        Select Case strFase
                            Case "M"
                                dblDiv = 30
                            Case "B"
                                dblDiv = 50
                            Case "T"
                                dblDiv = 100
                            Case Else
                                dblDiv = 30
                        End Select
                    Else
                        ' For other groups, both the local and the compensated values come from
                        ' the same item code.
                        dblGeradorLocal = BuscaValorItem(strItens, "0302010011", "") ' DÚVIDA #107352
                        dblGComp = BuscaValorItem(strItens, "0302010011", "")
                        dblDiv = dblGeradorLocal
                    End If
                    ' verifica o quanto o gerador local fornece

                    dblGeradorTotal = 0


                    ' The total share is always summed over group 'B' rows, whatever astrGrupo was
                    ' passed.
                    strSQL = ""
                    strSQL &= " SELECT `zona`, `livro`, `conta`, `unid_id`, `cons_id`, SUM(`valor`) AS `percentual_distribuicao`"
                    strSQL &= " FROM `microgeracao_distribuida` "
                    strSQL &= " WHERE `unid_id` = " & alngUnidId & "" & ""
                    strSQL &= " AND `cons_id` = " & alngConsId & "" & ""
                    strSQL &= " AND   `grupo` = 'B'"

                    objAtualizaBancoDados.QUERY_NAME = strSQL
                    dt2 = RepositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                    ' The SUM row always exists. A NULL sum raises on this Double conversion, and
                    ' the Catch then turns it into a 0 result.
                    dblGeradorTotal = dt2.Rows(0)("percentual_distribuicao")

                    ' Each invoice row overwrites dblReverso, so the returned value comes from the
                    ' last row read. Example: own item 800, share 25 and total 100 give 200.
                    dblReverso = Arredondar(dblGProprio * adblPercentual / dblGeradorTotal, 0)
                Next

            End If

            ' caso o resultado saia em branco, transformar em zero
            If Double.IsNaN(dblReverso) Then dblReverso = 0

            Return dblReverso

        Catch ex As Exception
            Return 0

        End Try

    End Function

    ''' <summary>
    ''' Returns the unit's closing credit balance from the month before the billing date, or 0 when
    ''' there is no such record or the balance is negative. Errors are rethrown.
    ''' </summary>
    Public Function SaldoAnteriorGD(ByVal alngConsId As Long, _
                                    ByVal alngUnidId As Long, _
                                    ByVal astrZona As String, _
                                    ByVal astrLivro As String, _
                                    ByVal astrConta As String, _
                                    ByVal adteFatur As Date) As Double

        Dim dblSaldoAnteriorKWh As Double = 0
        Dim dblSaldoAcumT As Double = 0
        Dim intMesAnterior As Integer

        Dim oTabela As New entidadeGDCompensacao
        Dim rTabela As New repositorioGDCompensacao

        ' Stepping back one month before formatting lets DateAdd handle the year change, so a
        ' January billing looks up December of the previous year.
        adteFatur = DateAdd("m", -1, adteFatur)
        intMesAnterior = Convert.ToInt32(Format(adteFatur, "yyyyMM"))

        Try

            With oTabela
                .ZONA = astrZona
                .LIVRO = astrLivro
                .CONTA = astrConta
                .CONS_ID = alngConsId
                .UNID_ID = alngUnidId
                .ANOMES_FAT = intMesAnterior ' vai pegar o mês anterior do processo atual

                ' Selects the compensation records that match the key fields set above for the
                ' previous month.
                Dim oDadosMovi = rTabela.Select(oTabela)

                If oDadosMovi.Count > 0 Then
                    For Each oGDCompensacao As entidadeGDCompensacao In oDadosMovi
                        ' The loop keeps overwriting the balance, so with several matching records
                        ' the last one returned wins. A NULL balance counts as 0.
                        dblSaldoAcumT = Trim(IIf(IsDBNull(oGDCompensacao.SALDO_ATUAL), 0, oGDCompensacao.SALDO_ATUAL))
                    Next
                End If

                ' Negative balances are clamped, e.g. -50 kWh becomes 0, so the caller never
                ' carries a debt forward as previous credit.
                dblSaldoAnteriorKWh = If(dblSaldoAcumT < 0, 0, dblSaldoAcumT)

            End With

            Return dblSaldoAnteriorKWh

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Decides whether the unit counts as low-income from the document number passed in, rather
    ''' than one looked up here. When it does, astrClasse is set through ByRef. Any exception yields
    ''' False.
    ''' </summary>
    Public Function isBaixaRenda(ByVal astrZona As String, _
                                 ByVal astrLivro As String, _
                                 ByVal astrConta As String, _
                                 ByVal alngConsId As Integer, _
                                 ByVal alngUnidId As Integer, _
                                 Optional ByRef astrClasse As String = "", _
                                 Optional ByVal astrCpfCnpj As String = "") As Boolean

        Dim dblConsLid As Double

        Dim blnBaixaRenda As Boolean

        Try

            blnBaixaRenda = False

            ' deve-se buscar o CPF CNPJ da unidade
            If (Len(Trim(astrCpfCnpj)) = 0 Or Len(Trim(astrCpfCnpj)) > 11) Then
                blnBaixaRenda = False
            Else
                ' ChecaNis decides for every other document; only a True result changes the
                ' outcome.
                If ChecaNis(astrZona, astrLivro, astrConta, alngUnidId, astrCpfCnpj) = True Then
                    blnBaixaRenda = True
                    ' The class code is written back to the caller only on a positive result, so
                    ' otherwise astrClasse keeps whatever value the caller passed in.
                    astrClasse = "9105"
                End If

            End If

            Return blnBaixaRenda

        Catch ex As Exception
            Return False
        End Try

    End Function

End Class
