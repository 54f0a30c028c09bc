' Helpers for billing calculations, each of which builds a MySQL statement as text, puts it in
' QUERY_NAME on an entidadeAtualizaBancoDados and runs it through
' repositorioAtualizaBancoDados.Consultar, which returns a DataTable. RetornaAgrupamentoFatura
' looks up the route of a consumer unit. CalculaCodigosRegrasEspeciais picks one special-rule row
' and turns it into a percentage or fixed amount. BuscarBandeiraVigentes and
' TarifaProporcionalBandeiraNova share one self-join query that splits the span between two
' readings into tariff-flag periods. The first returns those rows, while the second weights each
' flag value by its days to get an average.
Imports dalmera.ENTIDADE
Imports dalmera.BLL

Partial Module ModuloGlobal

    ''' <summary>
    ''' Returns the trimmed `rota` of the unit matching zone, book and account, or "" when `rota` is
    ''' null. With several matches the loop keeps the last row's value. With no rows, or when the
    ''' query throws, the String result stays Nothing.
    ''' </summary>
    Public Function RetornaAgrupamentoFatura(astrAgrupaZona As String, astrAgrupaLivro As String, astrAgrupaConta As String) As String

        Dim objEntidadeBD As New entidadeAtualizaBancoDados
        Dim objRepositorioBD As New BLL.Repositorio.repositorioAtualizaBancoDados

        Dim strSQL As String
        Dim strTemp As String
        Dim dtTemp As DataTable

        strSQL = ""
        strSQL += "SELECT "
        strSQL += "       `uc_faturamento`.`zona`, "
        strSQL += "       `uc_faturamento`.`livro`, "
        strSQL += "       `uc_faturamento`.`conta`, "
        strSQL += "       `uc_faturamento`.`rota` "
        strSQL += "  FROM `uc_faturamento` "
        ' Backslashes and single quotes are doubled before the text goes between quotes in the
        ' statement. The same treatment is applied to every text argument in this function and the
        ' next.
        strSQL += " WHERE `uc_faturamento`.`zona`  = '" & Replace(Replace(astrAgrupaZona, "\", "\\"), "'", "''") & "' "
        strSQL += "   AND `uc_faturamento`.`livro` = '" & Replace(Replace(astrAgrupaLivro, "\", "\\"), "'", "''") & "' "
        strSQL += "   AND `uc_faturamento`.`conta` = '" & Replace(Replace(astrAgrupaConta, "\", "\\"), "'", "''") & "' "

        Try
            objEntidadeBD.QUERY_NAME = strSQL
            dtTemp = objRepositorioBD.Consultar(objEntidadeBD)

            If (dtTemp.Rows.Count > 0) Then

                For Each drwTemp As DataRow In dtTemp.Rows
                    strTemp = Trim(IIf(IsDBNull(drwTemp.Item("rota")), "", drwTemp.Item("rota")))
                Next

            End If
        Catch ex As Exception
            Exit Function
        End Try

        Return strTemp

    End Function

    ''' <summary>
    ''' Returns the amount of the single best-matching special rule for a code, city, class and
    ''' group at the reading date. The result is 0 when no row matches, when the row is rejected by
    ''' the low-income or member checks, or when any exception occurs.
    ''' </summary>
    Public Function CalculaCodigosRegrasEspeciais(astrCodigo As String, alngCidade As Long, astrClasse As String, adblQtdConsumo As Double, adblVlrConsumo As Double, adteLeitura As Date, astrGrupo As String, ablnSocio As Boolean) As Double

        Dim objEntidadeBD As New entidadeAtualizaBancoDados
        Dim objRepositorioBD As New BLL.Repositorio.repositorioAtualizaBancoDados

        Dim dblValorIniFaixa As Double
        Dim dblValorFimFaixa As Double
        Dim strTipoFaixa As String
        Dim dblValorFaixa As Double
        Dim dblValorFaixaTF As Double

        Dim strCampoVlrCalcula As String
        Dim intClasse As Integer

        Dim intVlrConsumo As Integer
        Dim intBaixaRenda As Integer
        Dim intSocio As Integer

        ' The class code is cut to its first digit, or to its first two digits when it starts with
        ' "6". So "6401" becomes 64 and "9104" becomes 9, and that number is compared with the
        ' `classe` column.
        intClasse = Convert.ToInt32(Left(Trim(astrClasse), IIf(Left(Trim(astrClasse), 1) <> "6", 1, 2)))

        Dim dblValor As Double
        Dim blnRegra As Boolean
        Dim dtTemp As DataTable

        dblValor = 0

        Dim strSQL As String = ""
        strSQL += "   SELECT * "
        strSQL += "     FROM `regras_especiais` "
        strSQL += "    WHERE `codigo` = '" & Replace(Replace(astrCodigo, "\", "\\"), "'", "''") & "' "
        strSQL += "      AND `cidade` = " & alngCidade & " "
        strSQL += "      AND `classe` = " & intClasse & " "
        strSQL += "      AND `grupo` IN('T','" & Replace(Replace(astrGrupo, "\", "\\"), "'", "''") & "') "
        strSQL += "      AND `data` <= '" & Format(adteLeitura, "yyyy-MM-dd") & "' "
        strSQL += "      AND ("
        strSQL += "           (`tipo` = 'P' AND (`faixa_ini` >= 0 AND `faixa_fim` <= 999999999)) OR "
        ' Replace turns the Double into text and swaps a decimal comma for a dot, so a comma
        ' culture's "12,5" becomes the SQL literal 12.5. Type 'F' rows must have a band containing
        ' the consumption, while type 'P' rows only need their band inside 0..999999999.
        strSQL += "           (`tipo` = 'F' AND (" & Replace(adblQtdConsumo, ",", ".") & " BETWEEN `faixa_ini` AND `faixa_fim`)) "
        strSQL += "          ) "
        ' This extra bound applies to both types, so a 'P' row is also skipped when consumption is
        ' below its `faixa_ini`.
        strSQL += "      AND " & Replace(adblQtdConsumo, ",", ".") & " >= `faixa_ini` "
        ' Rows are ordered by group, then the newest `data`, then the highest band end and start.
        ' LIMIT 0, 1 keeps only the first row, so the loop below runs at most once.
        strSQL += " ORDER BY `grupo` ASC, `data` DESC, faixa_fim DESC , faixa_ini DESC LIMIT 0, 1 "

        Try
            objEntidadeBD.QUERY_NAME = strSQL
            dtTemp = objRepositorioBD.Consultar(objEntidadeBD)

            If (dtTemp.Rows.Count > 0) Then
                For Each drwTemp As DataRow In dtTemp.Rows

                    dblValorIniFaixa = Convert.ToDouble(IIf(IsDBNull(drwTemp.Item("faixa_ini")), 0, drwTemp.Item("faixa_ini")))
                    ' A null band end is read as 999999999 and a null type as "F". As a result, a
                    ' row with no type is treated as a fixed amount.
                    dblValorFimFaixa = Convert.ToDouble(IIf(IsDBNull(drwTemp.Item("faixa_fim")), 999999999, drwTemp.Item("faixa_fim")))
                    strTipoFaixa = UCase(Trim(IIf(IsDBNull(drwTemp.Item("tipo")), "F", drwTemp.Item("tipo"))))
                    dblValorFaixa = Convert.ToDouble(IIf(IsDBNull(drwTemp.Item("valor")), 0, drwTemp.Item("valor")))
                    dblValorFaixaTF = Convert.ToDouble(IIf(IsDBNull(drwTemp.Item("valor_teto_fixo")), 0, drwTemp.Item("valor_teto_fixo")))
                    intVlrConsumo = Convert.ToInt32(IIf(IsDBNull(drwTemp.Item("valor_consumo")), 0, drwTemp.Item("valor_consumo")))
                    intBaixaRenda = Convert.ToInt32(IIf(IsDBNull(drwTemp.Item("baixa_renda")), 0, drwTemp.Item("baixa_renda")))
                    intSocio = Convert.ToInt32(IIf(IsDBNull(drwTemp.Item("socio")), 0, drwTemp.Item("socio")))

                    blnRegra = True '' Tratamento da Regra Especial para o Baixa Renda
                    ' Classes 9104, 9105 and 9106 get the rule only when the row's `baixa_renda`
                    ' flag is non-zero. This compares the full class text, not the cut-down number
                    ' used in the query.
                    If intBaixaRenda = 0 And (astrClasse = "9104" Or astrClasse = "9105" Or astrClasse = "9106") Then
                        blnRegra = False
                    End If

                    ' A rule whose `socio` column is 1 applies only when the caller passes
                    ' ablnSocio = True.
                    If intSocio = 1 And ablnSocio = False Then
                        blnRegra = False
                    End If

                    If blnRegra Then
                        ' Percentage rule: the base is the consumption quantity capped at the band
                        ' end. When `valor_consumo` is non-zero, the base is the consumption value
                        ' instead. The base is multiplied by `valor`/100 and passed to Arredondar
                        ' with 2.
                        If strTipoFaixa = "P" Then
                            If adblQtdConsumo >= dblValorIniFaixa Then
                                If adblQtdConsumo > dblValorFimFaixa Then
                                    ' Example: quantity 150, band 0..100, `valor` 10 and
                                    ' `valor_consumo` 0 give a base of 100 and a result of 10.
                                    strCampoVlrCalcula = IIf(intVlrConsumo = 0, dblValorFimFaixa, adblVlrConsumo)
                                    dblValor = Arredondar(strCampoVlrCalcula * (dblValorFaixa / 100), 2)
                                Else
                                    strCampoVlrCalcula = IIf(intVlrConsumo = 0, adblQtdConsumo, adblVlrConsumo)
                                    dblValor = Arredondar(strCampoVlrCalcula * (dblValorFaixa / 100), 2)

                                End If
                            End If
                            '' Cálculo da Regra Especial com Teto Fixo
                            If dblValorFaixaTF > 0 And dblValor > dblValorFaixaTF Then
                                ' When `valor_teto_fixo` is positive, it caps the percentage
                                ' result. A computed 35 with a cap of 20 returns 20.
                                dblValor = Arredondar(dblValorFaixaTF, 2)
                            End If
                        ElseIf strTipoFaixa = "F" Then
                            ' Fixed rule: the row's `valor` is used as the amount itself. Because
                            ' dblValor starts at 0 and only one row is read, it is always set
                            ' here.
                            If dblValor = 0 Then
                                dblValor = Arredondar(dblValorFaixa, 2)
                            End If
                            Exit For
                        End If

                    End If

                Next
            End If
        Catch ex As Exception
            Exit Function
        End Try

        Return dblValor

    End Function

    ''' <summary>
    ''' Returns the flag periods that overlap the billing span between the two readings, ordered by
    ''' start date. The result is Nothing if the query throws.
    ''' </summary>
    Public Function BuscarBandeiraVigentes(ByVal adteLeitAnterior As Date, ByVal adteLeitAtual As Date, Optional ByVal adblClasse As Double = 0) As DataTable

        BuscarBandeiraVigentes = Nothing

        Try

            Dim strSQL As String

            Dim dtLeitAnterior As Object
            Dim dtLeitAtual As Object
            Dim dtTemp As DataTable

            ' Dates are written as yyyy-MM-dd so they can be placed directly into the statement as
            ' MySQL date literals.
            dtLeitAnterior = Format(adteLeitAnterior, "yyyy-MM-dd")
            dtLeitAtual = Format(adteLeitAtual, "yyyy-MM-dd")

            Dim objEntidadeBD As New entidadeAtualizaBancoDados
            Dim objRepositorioBD As New BLL.Repositorio.repositorioAtualizaBancoDados

            strSQL = ""
            strSQL += " SELECT `bandeira_i`.`idtipo_bandeira`, " & vbCrLf
            strSQL += "        `bandeira_i`.`vigencia` AS `data_inicio`,  " & vbCrLf
            ' A flag's end is the earliest `vigencia` of any later flag, found through the
            ' bandeira_f self-join and MIN. The newest flag has no later row, so its end becomes
            ' start plus one month, and `periodo_bandeira` is the day count between start and end.
            strSQL += "        IFNULL(MIN(`bandeira_f`.`vigencia`), DATE_ADD(`bandeira_i`.`vigencia`, INTERVAL 1 MONTH)) `data_final`,  " & vbCrLf
            strSQL += "        DATEDIFF(IFNULL(MIN(`bandeira_f`.`vigencia`), DATE_ADD(`bandeira_i`.`vigencia`, INTERVAL 1 MONTH)), `bandeira_i`.`vigencia`) AS `periodo_bandeira`,  " & vbCrLf
            ' Here `valor` is divided by 1000. TarifaProporcionalBandeiraNova returns the raw
            ' column instead.
            strSQL += "        `bandeira_i`.`valor` / 1000 AS `valor`, " & vbCrLf
            strSQL += "        `configuracoes`.`valor` AS `config_d+1`, " & vbCrLf
            strSQL += "        CASE `tipo_bandeira`.`descricao` WHEN 'Verde' THEN 'VD' " & vbCrLf
            strSQL += "                                         WHEN 'Amarela' THEN 'AM' " & vbCrLf
            strSQL += "                                         WHEN 'Vermelha Patamar 1' THEN 'VM1' " & vbCrLf
            strSQL += "                                         WHEN 'Vermelha Patamar 2' THEN 'VM2' " & vbCrLf
            strSQL += "                                         WHEN 'Escassez Hídrica' THEN 'EH' " & vbCrLf
            strSQL += "                                         ELSE '' " & vbCrLf
            strSQL += "        END AS `desc_bandeira`, " & vbCrLf
            ' `dias_periodo` is the overlap: the lesser of the flag end and current reading, minus
            ' the greater of the flag start and previous reading. Both reading dates move one day
            ' later when the BANDEIRA.PROPORCIONAL.D+1 setting is 'True' or the class is 6401.
            ' Example: a flag starts on day 1 and the next on day 20, readings fall on days 5 and
            ' 35, no shift, giving 20 - 5 = 15.
            strSQL += "  DATEDIFF(LEAST(IFNULL(MIN(`bandeira_f`.`vigencia`), DATE_ADD(`bandeira_i`.`vigencia`, INTERVAL 1 MONTH)), DATE_ADD('" & dtLeitAtual & "', INTERVAL IF(`configuracoes`.`valor` = 'True' OR 6401 = " & adblClasse & ", 1, 0) DAY)), GREATEST(`bandeira_i`.`vigencia`, DATE_ADD('" & dtLeitAnterior & "', INTERVAL IF(`configuracoes`.`valor` = 'True' OR 6401 = " & adblClasse & ", 1, 0) DAY))) AS `dias_periodo` " & vbCrLf
            strSQL += " FROM `bandeiras` `bandeira_i` " & vbCrLf
            strSQL += " LEFT JOIN `bandeiras` `bandeira_f` ON `bandeira_i`.`vigencia` < `bandeira_f`.`vigencia`" & vbCrLf
            strSQL += " LEFT JOIN `configuracoes` ON `configuracoes`.`nome` = 'BANDEIRA.PROPORCIONAL.D+1' " & vbCrLf
            strSQL += " LEFT JOIN `tipo_bandeira` ON `tipo_bandeira`.`id` = `bandeira_i`.`idtipo_bandeira` " & vbCrLf
            strSQL += " GROUP BY `bandeira_i`.`idtipo_bandeira`, `bandeira_i`.`valor`, `bandeira_i`.`vigencia` " & vbCrLf
            ' A flag is kept if it starts by the current reading, ends on or after the previous
            ' one, and overlaps by more than zero days. For the newest flag, this filter uses
            ' start plus one year as its end, while `data_final` uses start plus one month.
            strSQL += " HAVING `bandeira_i`.`vigencia` <= '" & dtLeitAtual & "' AND IFNULL(MIN(`bandeira_f`.`vigencia`), DATE_ADD(`bandeira_i`.`vigencia`, INTERVAL 1 YEAR)) >= '" & dtLeitAnterior & "' AND `dias_periodo` > 0 " & vbCrLf
            strSQL += " ORDER BY `bandeira_i`.`vigencia` " & vbCrLf

            objEntidadeBD.QUERY_NAME = strSQL
            dtTemp = objRepositorioBD.Consultar(objEntidadeBD)

            BuscarBandeiraVigentes = dtTemp

        Catch ex As Exception

        End Try

        Return BuscarBandeiraVigentes

    End Function

    ''' <summary>
    ''' Returns, as Object, the day-weighted average flag value over the billing span. It also
    ''' appends the flag labels to astrBanPeriodo and hands the query rows back through dtBandeiras.
    ''' The result is 0 when no flag overlaps and Nothing when an exception occurs.
    ''' </summary>
    Public Function TarifaProporcionalBandeiraNova(ByVal adteLeitAnterior As Date,
                                                   ByVal adteLeitAtual As Date,
                                                   ByVal aintTipoBandeira As Integer,
                                                   ByVal adteBandeira As Date,
                                                   Optional ByRef astrBanPeriodo As String = "",
                                                   Optional ByVal adblClasse As Double = 0,
                                                   Optional ByVal aintQtdeBandeira As Integer = 0,
                                                   Optional ByRef dtBandeiras As DataTable = Nothing
                                                   )

        TarifaProporcionalBandeiraNova = Nothing

        Try

            Dim strSQL As String

            Dim dtLeitAnterior As Object
            Dim dtLeitAtual As Object
            Dim dblTempoFaturamento As Double
            Dim dblTempoBandeira As Double
            Dim dblValorBandeira As Double
            Dim dtTemp As DataTable
            Dim strBanDescr As String

            Dim dblTempoTotalFaturamento As Double
            Dim dblValorTotalBandeiras As Double
            Dim dblValorMedioBandeiras As Double

            dtLeitAnterior = Format(adteLeitAnterior, "yyyy-MM-dd")
            dtLeitAtual = Format(adteLeitAtual, "yyyy-MM-dd")

            Dim objEntidadeBD As New entidadeAtualizaBancoDados
            Dim objRepositorioBD As New BLL.Repositorio.repositorioAtualizaBancoDados

            strSQL = ""
            strSQL += " SELECT `bandeira_i`.`idtipo_bandeira`, " & vbCrLf
            strSQL += "        `bandeira_i`.`vigencia` AS `data_inicio`,  " & vbCrLf
            strSQL += "        IFNULL(MIN(`bandeira_f`.`vigencia`), DATE_ADD(`bandeira_i`.`vigencia`, INTERVAL 1 MONTH)) `data_final`,  " & vbCrLf
            strSQL += "        DATEDIFF(IFNULL(MIN(`bandeira_f`.`vigencia`), DATE_ADD(`bandeira_i`.`vigencia`, INTERVAL 1 MONTH)), `bandeira_i`.`vigencia`) AS `periodo_bandeira`,  " & vbCrLf
            strSQL += "        `bandeira_i`.`valor`, " & vbCrLf
            strSQL += "        `configuracoes`.`valor` AS `config_d+1`, " & vbCrLf
            ' These labels differ from those in BuscarBandeiraVigentes: most carry a trailing
            ' period. They end up in the text built for astrBanPeriodo.
            strSQL += "        CASE `tipo_bandeira`.`descricao` WHEN 'Verde' THEN 'VD.' " & vbCrLf
            strSQL += "                                         WHEN 'Amarela' THEN 'AM.' " & vbCrLf
            strSQL += "                                         WHEN 'Vermelha Patamar 1' THEN 'VM1' " & vbCrLf
            strSQL += "                                         WHEN 'Vermelha Patamar 2' THEN 'VM2.' " & vbCrLf
            strSQL += "                                         WHEN 'Escassez Hídrica' THEN 'EH.' " & vbCrLf
            strSQL += "                                         ELSE '' " & vbCrLf
            strSQL += "        END AS `desc_bandeira`, " & vbCrLf
            strSQL += String.Format("        DATEDIFF(LEAST(IFNULL(MIN(`bandeira_f`.`vigencia`), DATE_ADD(`bandeira_i`.`vigencia`, INTERVAL 1 MONTH)), DATE_ADD('{0}', INTERVAL IF(`configuracoes`.`valor` = 'True' OR 6401 = {1}, 1, 0) DAY)), GREATEST(`bandeira_i`.`vigencia`, DATE_ADD('{2}', INTERVAL IF(`configuracoes`.`valor` = 'True' OR 6401 = {3}, 1, 0) DAY))) AS `dias_periodo` ", dtLeitAtual, adblClasse, dtLeitAnterior, adblClasse) & vbCrLf
            strSQL += " FROM `bandeiras` `bandeira_i` " & vbCrLf
            strSQL += " LEFT JOIN `bandeiras` `bandeira_f` ON `bandeira_i`.`vigencia` < `bandeira_f`.`vigencia`" & vbCrLf
            strSQL += " LEFT JOIN `configuracoes` ON `configuracoes`.`nome` = 'BANDEIRA.PROPORCIONAL.D+1' " & vbCrLf
            strSQL += " LEFT JOIN `tipo_bandeira` ON `tipo_bandeira`.`id` = `bandeira_i`.`idtipo_bandeira` " & vbCrLf
            strSQL += " GROUP BY `bandeira_i`.`idtipo_bandeira`, `bandeira_i`.`valor`, `bandeira_i`.`vigencia` " & vbCrLf
            ' Unlike BuscarBandeiraVigentes, this version keeps rows with zero overlap days. Such
            ' rows add their label to astrBanPeriodo but add no weight to the average.
            strSQL += String.Format(" HAVING `bandeira_i`.`vigencia` <= '{0}' AND IFNULL(MIN(`bandeira_f`.`vigencia`), DATE_ADD(`bandeira_i`.`vigencia`, INTERVAL 1 YEAR)) >= '{1}' AND `dias_periodo` >= 0 ", dtLeitAtual, dtLeitAnterior) & vbCrLf
            strSQL += String.Format("    AND IFNULL(MIN(`bandeira_f`.`vigencia`), DATE_ADD(`bandeira_i`.`vigencia`, INTERVAL 1 YEAR)) >= '{0}' AND `dias_periodo` >= 0 ", dtLeitAnterior) & vbCrLf
            strSQL += "    AND `dias_periodo` >= 0 " & vbCrLf
            strSQL += " ORDER BY `bandeira_i`.`vigencia` " & vbCrLf

            objEntidadeBD.QUERY_NAME = strSQL
            dtTemp = objRepositorioBD.Consultar(objEntidadeBD)

            If (dtTemp.Rows.Count > 0) Then
                For Each drwTemp As DataRow In dtTemp.Rows

                    dblTempoFaturamento = CDbl(IIf(IsDBNull(drwTemp.Item("dias_periodo")), 0, drwTemp.Item("dias_periodo")))
                    dblTempoBandeira = CDbl(IIf(IsDBNull(drwTemp.Item("periodo_bandeira")), 0, drwTemp.Item("periodo_bandeira")))
                    ' A null value counts as 1, while null day counts count as 0 and so add
                    ' nothing to either total.
                    dblValorBandeira = CDbl(IIf(IsDBNull(drwTemp.Item("valor")), 1, drwTemp.Item("valor")))
                    strBanDescr = CStr(IIf(IsDBNull(drwTemp.Item("desc_bandeira")), "", drwTemp.Item("desc_bandeira")))

                    ' Totals collect days and days × value. Example: 15 days at 10 plus 15 days at
                    ' 20 gives 450 over 30 days.
                    dblTempoTotalFaturamento += dblTempoFaturamento
                    dblValorTotalBandeiras += (dblTempoFaturamento * dblValorBandeira)

                    ' Labels are joined with " + " onto whatever the caller already put in
                    ' astrBanPeriodo, for example "VD. + AM.".
                    astrBanPeriodo = astrBanPeriodo & IIf(Len(Trim(astrBanPeriodo)) > 0, " + ", "") & strBanDescr

                Next

                ' Weighted average = total of days × value divided by total days. For the example
                ' above, 450 / 30 = 15.
                dblValorMedioBandeiras = dblValorTotalBandeiras / dblTempoTotalFaturamento
                ' dtBandeiras is replaced only when rows were found. Otherwise the caller's table
                ' is left as it was.
                dtBandeiras = dtTemp

            End If

            ' The average is formatted to five decimals and parsed back, which rounds it to five
            ' places in the current culture.
            TarifaProporcionalBandeiraNova = Convert.ToDouble(Format(dblValorMedioBandeiras, "#,##0.00000"))

        Catch ex As Exception

        End Try

        Return TarifaProporcionalBandeiraNova

    End Function

End Module
