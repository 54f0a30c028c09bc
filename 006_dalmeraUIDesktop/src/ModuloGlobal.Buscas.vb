' Shared lookup and update helpers for the billing program: monetary-correction index, code
' descriptions, invoice consumption, municipality data, tariff composition, unit history,
' combo-box filling and writing money amounts out in Portuguese words. Each database routine
' follows the same path: build SQL text, put it in entidadeAtualizaBancoDados.QUERY_NAME, then
' hand that object to repositorioAtualizaBancoDados, using Consultar to get a DataTable or Execute
' to run a statement. Free text is passed through EscapaTextoSql before it is placed inside
' quotes, while numbers are joined in directly. NumeroToExtenso builds its words from getDecimal
' for cents and getInteger for whole reais.
Imports dalmera.BLL
Imports Microsoft.VisualBasic.Compatibility

Partial Module ModuloGlobal
    '--------------------------------------------------------------------------------
    ' Funções globais do sistema...
    '--------------------------------------------------------------------------------
    Public Function IndiceCMDia(ByVal aintMes As Integer, ByVal aintAno As Integer, Optional ByVal returnIndMonth As Boolean = False) As Double
        '---------------------------------------------------------------------------
        Dim ds As DataTable
        ' Returns a monetary-correction index. By default it is a daily rate: the stored
        ' percentage divided by 100 and by the number of days in the month. When returnIndMonth is
        ' True, the stored value is returned unchanged.
        Dim strSQL As String
        Dim lngIndiceCMDia As Double
        Dim strIndice As Object
        Dim datUltimoDiaMes As DateTime


        ' Busca em parâmetros o tipo de Indice a ser usado....
        strIndice = Trim(GetConfig(pParametro:="indice.correcao.monetaria"))
        If strIndice = "" Then
            SetConfig(pParametro:="indice.correcao.monetaria",
                        pTipo:="String",
                        pValor:="IPCA",
                        pValorPadrao:="IPCA",
                        pDescricao:="Indice a ser usado no calculo de Correção Monetária (IPCA/IGP-M/INPC)")
              strIndice = "IPCA"
        End If

        '--------------------------------------------------------------------------------
        ' Inicializa as variáveis
        Try
            Dim entidade As New ENTIDADE.entidadeAtualizaBancoDados
            Dim repositorio As New Repositorio.repositorioAtualizaBancoDados
            lngIndiceCMDia = 0
            ' The text is built day first, so the conversion relies on the current culture reading
            ' day before month. The day part of this date is also used later as the divisor.
            datUltimoDiaMes = Convert.ToDateTime(UltimoDiaMes(aintMes, aintAno) & "/" & aintMes & "/" & aintAno)

            ' mesano <= last day of the month, sorted descending with LIMIT 1, gives the latest
            ' index at or before the requested month. A month with no row falls back to the most
            ' recent earlier one.
            strSQL = "SELECT * FROM indicecm WHERE mesano <= '" & Format(datUltimoDiaMes, "yyyy-MM-dd") & "' AND `indice` = '" & EscapaTextoSql(CStr(strIndice)) & "' ORDER BY mesano DESC LIMIT 0, 1; "
            entidade.QUERY_NAME = strSQL
            ds = repositorio.Consultar(entidade)
            If ds.Rows.Count > 0 Then
                For Each dr As DataRow In ds.Rows
                    ' A NULL vlrindice counts as 0, so the result is 0 rather than an error.
                    lngIndiceCMDia = Convert.ToDouble(IIf(IsDBNull(dr!vlrindice) = True, 0, dr!vlrindice))
                    If returnIndMonth = False Then
                        ' Example: a stored 0.62 in a 30-day month gives 0.62/100/30 =
                        ' 0.000206666…, which is then passed to Arredondar with 12.
                        lngIndiceCMDia = Arredondar(lngIndiceCMDia / 100 / DateAndTime.Day(datUltimoDiaMes), 12)
                    End If
                Next
            End If

        Catch ex As Exception
            ' On any failure the function leaves without assigning a result, so the caller gets 0,
            ' which is the Double default.
            Exit Function
        End Try

        IndiceCMDia = lngIndiceCMDia

    End Function
    '--------------------------------------------------------------------------------
    Public Function codTodescri(ByVal astrCod As String) As String
        '---------------------------------------------------------------------------------
        ' Retorno a descrição do código passado....
        '---------------------------------------------------------------------------------
        Dim strRet As String
        ' Looks up a code in the codigos table and returns its descri. If no row exists or descri
        ' is NULL, the code itself is returned. With several matching rows, the last one read
        ' wins, because there is no LIMIT.
        Dim strSQL As String
        Dim ds As DataTable

        Try
            Dim entidade As New ENTIDADE.entidadeAtualizaBancoDados
            Dim repositorio As New Repositorio.repositorioAtualizaBancoDados
            strRet = ""

            strSQL = "SELECT * FROM `codigos` WHERE `num` = '" & EscapaTextoSql(astrCod) & "'"
            entidade.QUERY_NAME = strSQL
            ds = repositorio.Consultar(entidade)
            If ds.Rows.Count > 0 Then
                For Each dr As DataRow In ds.Rows
                    strRet = IIf(IsDBNull(dr!descri) = True, astrCod, dr!descri)
                Next
            Else
                strRet = astrCod
            End If
            codTodescri = strRet
        Catch ex As Exception
        End Try
    End Function
    '--------------------------------------------------------------------------------
    Public Function BuscaConsumo(ByVal astrGrupo As String,
                                 ByVal alngUnidId As Long,
                                 ByVal astrMesAno As String,
                                 Optional ByVal alngConsId As Long = 0,
                                 Optional ByVal aintTipo As Integer = 0,
                                 Optional ByRef astrCodClas As String = "") As Double
        '---------------------------------------------------------------------------------
        Dim strConums As String
        ' Reads one consumption figure from the nf invoice of a unit for one billing month. It can
        ' also set astrCodClas, passed ByRef, to the unit's class code for the caller.
        Dim lngConsumoP As Double
        Dim lngConsumoT As Double
        Dim strCodClas As String
        Dim ds As DataTable
        Dim entidade As New ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorio As New Repositorio.repositorioAtualizaBancoDados
        Dim sql As String

        Try
            sql = ""
            sql &= "SELECT * "
            sql &= "  FROM `nf` "
            sql &= " WHERE `unid_id` = " & alngUnidId & " "
            ' Only the first character of the group is compared, so "A" and "A4" select the same
            ' rows.
            sql &= "   AND `grupo` = '" & EscapaTextoSql(Left(astrGrupo, 1)) & "' "
            If alngConsId > 0 Then
                sql &= "   AND `cons_id` = " & alngConsId & " "
            End If
            ' astrMesAno is expected as MMYYYY and becomes YYYYMM. For example, "032024" gives
            ' "2024" & "03" = "202403".
            sql &= "   AND `anomes_fat`  = '" & EscapaTextoSql(Right(astrMesAno, 4) & Left(astrMesAno, 2)) & "' "
            sql &= " ORDER BY anomes_fat DESC LIMIT 0, 1"

            entidade.QUERY_NAME = sql
            ds = repositorio.Consultar(entidade)

            ' LIMIT 1 means this loop runs once at most. With no invoice, the result is 0 and
            ' astrCodClas keeps the value the caller passed in.
            If ds.Rows.Count > 0 Then
                For Each dr As DataRow In ds.Rows
                    If Left(astrGrupo, 1) = "A" Then
                        ' Group A units take their class from ta, defaulting to "01A400". All
                        ' other groups use codclas, defaulting to an empty string.
                        astrCodClas = Trim(IIf(IsDBNull(dr!ta) = True, "01A400", dr!ta))
                    Else
                        astrCodClas = Trim(IIf(IsDBNull(dr!codclas) = True, "", dr!codclas))
                    End If
                    strConums = Trim(IIf(IsDBNull(dr!itensserv) = True, "0", dr!itensserv))
                    ' Characters 3 and 4 of ta pick the branch for total consumption. For example,
                    ' "01A400" gives "A4", and a NULL ta gives "01B100", which becomes "B1".
                    strCodClas = Mid(Trim(IIf(IsDBNull(dr!ta) = True, "01B100", dr!ta)), 3, 2)

                    ' aintTipo 1 and 0 each add four items from the itensserv text. The two sets
                    ' differ only in their first two codes. Any aintTipo other than 0, 1 or 2
                    ' leaves the result at 0.
                    If aintTipo = 1 Then ' PONTA
                        lngConsumoT = BuscaVlrItem(strConums, "030201009") + BuscaVlrItem(strConums, "0302010009") + BuscaVlrItem(strConums, "0302010010") + BuscaVlrItem(strConums, "0302010011")
                    ElseIf aintTipo = 0 Then ' FORA_PONTA
                        lngConsumoT = BuscaVlrItem(strConums, "030201008") + BuscaVlrItem(strConums, "0302010008") + BuscaVlrItem(strConums, "0302010010") + BuscaVlrItem(strConums, "0302010011")
                    ElseIf aintTipo = 2 Then ' TOTAL
                        ' For these four class codes, TOTAL is the larger of two items. Every
                        ' other class reads a single item.
                        If strCodClas = "AA" Or strCodClas = "AV" Or strCodClas = "AL" Or strCodClas = "AX" Then
                            lngConsumoP = BuscaVlrItem(strConums, "0302010019")
                            lngConsumoT = BuscaVlrItem(strConums, "0302010023")
                            If lngConsumoP > lngConsumoT Then
                                lngConsumoT = lngConsumoP
                            End If
                        Else
                            lngConsumoT = BuscaVlrItem(strConums, "0302010015")
                        End If
                    End If
                Next
            Else
                lngConsumoT = 0
            End If
            ds = Nothing

            BuscaConsumo = lngConsumoT
        Catch ex As Exception
            ' Errors are rethrown, unlike most lookups here, so the caller has to handle a failed
            ' query.
            Throw
        End Try

    End Function
    '--------------------------------------------------------------------------------
    Public Function BuscaIbge(Optional ByVal alngCidId As Long = 0,
                              Optional ByVal astrCodEnd As String = "",
                              Optional ByVal astrNomeCidade As String = "") As String
        '-------------------------------------------------------------------------------
        Dim strRet As String
        ' Returns the ibge value of the first municipality matching the given filters. If no
        ' filter is given, the query has no conditions and returns the first row of munic.
        Dim ds As DataTable
        Dim sql As String
        Dim entidade As New ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorio As New Repositorio.repositorioAtualizaBancoDados

        Try
            strRet = ""
            '
            sql = ""
            sql &= "SELECT * "
            sql &= "  FROM `munic` "
            ' "1 = 1" lets each optional filter be appended with AND, whichever ones are present.
            sql &= " WHERE 1 = 1 "
            If alngCidId > 0 Then
                sql &= "   AND `codnum` = " & alngCidId & " "
            End If
            ' The code filter applies only when the trimmed text is numeric, and uses its first
            ' six characters.
            If IsNumeric(Trim(astrCodEnd)) Then
                sql &= "   AND cod = '" & EscapaTextoSql(Left(astrCodEnd, 6)) & "' "
            End If
            If Trim(astrNomeCidade) <> "" Then
                sql &= "   AND `nome` = '" & EscapaTextoSql(astrNomeCidade) & "' "
            End If
            sql &= " LIMIT 0, 1 "
            '
            entidade.QUERY_NAME = sql
            ds = repositorio.Consultar(entidade)
            If ds.Rows.Count > 0 Then
                For Each dr As DataRow In ds.Rows
                    strRet = Trim(IIf(IsDBNull(dr!ibge) = True, "", dr!ibge))
                Next
            Else
                strRet = ""
            End If
            ds = Nothing

            ' When the query throws, the function returns without assigning a value.
            BuscaIbge = strRet
        Catch ex As Exception

        End Try

    End Function
    '--------------------------------------------------------------------------------
    Public Function BuscaNmCidade(Optional ByVal astrZona As String = "",
                                  Optional ByVal astrCodigo As String = "",
                                  Optional ByVal llngCodigo As Long = 0) As String
        '----------------------------------------------------------------------------
        Dim strRet As String
        ' Returns the name of the first matching municipality. If every filter is empty or zero,
        ' no query runs and the result is an empty string.
        Dim ds As New DataTable
        Dim sql As String
        Dim entidade As New ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorio As New Repositorio.repositorioAtualizaBancoDados

        Try
            strRet = ""
            ' At least one filter must be set. Without one, the query would have no conditions and
            ' would return an arbitrary city.
            If astrZona <> "" Or astrCodigo <> "" Or llngCodigo <> 0 Then
                sql = ""
                sql &= "SELECT * "
                sql &= "  FROM `munic` "
                sql &= " WHERE 1 = 1"
                If astrZona <> "" Then
                    sql &= "   AND `zona` = '" & EscapaTextoSql(astrZona) & "' "
                End If
                If astrCodigo <> "" Then
                    sql &= "   AND `cod` = '" & EscapaTextoSql(astrCodigo) & "' "
                End If
                If llngCodigo <> 0 Then
                    sql &= "   AND `codnum` = " & llngCodigo & " "
                End If
                sql &= " LIMIT 0, 1 "
                '
                entidade.QUERY_NAME = sql
                ds = repositorio.Consultar(entidade)
                If ds.Rows.Count > 0 Then
                    For Each dr As DataRow In ds.Rows
                        strRet = Trim(IIf(IsDBNull(dr!nome) = True, "", dr!nome))
                    Next
                End If
                ds = Nothing
            End If

            ' A missing row or a NULL nome both produce an empty string.
            BuscaNmCidade = strRet
        Catch ex As Exception

        End Try

    End Function
    '--------------------------------------------------------------------------------
    Public Sub GetTarifasComposicao(ByVal adteReferencia As Date,
                                    ByRef pdblEnergia As Double,
                                    ByRef pdblTransmissao As Double,
                                    ByRef pdblDistribuicao As Double,
                                    ByRef pdblEncargos As Double,
                                    ByRef pdblPerdas As Double,
                                    ByRef pdblTributosIcms As Double,
                                    ByRef pdblTributosPisCofins As Double)
        '------------------------------------------------------------------------------------------
        Dim strSQL As String
        ' Fills the seven ByRef outputs from the latest tariff-composition row whose referencia is
        ' on or before the given date. NULL columns become 0.
        Dim ds As DataTable
        Dim entidade As New ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorio As New Repositorio.repositorioAtualizaBancoDados

        Try
            strSQL = "SELECT * "
            strSQL &= "  FROM `tarifas_composicao` "
            strSQL &= " WHERE referencia <= '" & VB6.Format(adteReferencia, "yyyy-MM-dd") & "' "
            strSQL &= " ORDER BY referencia DESC "
            strSQL &= " LIMIT 0, 1"

            entidade.QUERY_NAME = strSQL
            ds = repositorio.Consultar(entidade)

            ' If no row is found, or the query fails, the outputs keep whatever values the caller
            ' passed in, so callers should set them first.
            If ds.Rows.Count <> 0 Then
                For Each dr As DataRow In ds.Rows
                    pdblEnergia = IIf(IsDBNull(dr!energia_real) = True, 0, dr!energia_real)
                    pdblTransmissao = IIf(IsDBNull(dr!transmissao) = True, 0, dr!transmissao)
                    pdblDistribuicao = IIf(IsDBNull(dr!distribuicao) = True, 0, dr!distribuicao)
                    pdblEncargos = IIf(IsDBNull(dr!enc_setoriais) = True, 0, dr!enc_setoriais)
                    pdblPerdas = IIf(IsDBNull(dr!perdas) = True, 0, dr!perdas)
                    pdblTributosIcms = IIf(IsDBNull(dr!tributos_icms) = True, 0, dr!tributos_icms)
                    pdblTributosPisCofins = IIf(IsDBNull(dr!tributos_pis_cofins) = True, 0, dr!tributos_pis_cofins)
                Next
            End If
            ds = Nothing
        Catch ex As Exception
        End Try
    End Sub
    '---------------------------------------------------------------------------------
    Public Sub AtualizaHistoricoUnidade(ByVal alngUnidId As Long,
                                        ByVal astrGrupo As String,
                                        ByVal astrMensagem As String)
        '----------------------------------------------------------------------------------------------------------------
        Dim sql As String
        ' Adds a message to the historico text of one uc_faturamento row.
        Dim entidade As New ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorio As New Repositorio.repositorioAtualizaBancoDados

        ' Atualiza a unidade corrente....
        Try
            sql = ""
            ' A CR LF separator is inserted only when the existing history is non-empty after
            ' trimming. For example, NULL gives "msg", while "a" gives "a", CR LF, "msg". The
            ' message goes inside a double-quoted literal, which is why EscapaTextoSql also
            ' escapes double quotes.
            sql = "UPDATE uc_faturamento " & _
                  "   SET historico = CONCAT(IFNULL(historico, ''), IF(historico IS NULL OR LENGTH(TRIM(historico)) = 0, '', CONVERT(""\r\n"" USING latin1)), CONVERT(""" & EscapaTextoSql(astrMensagem) & """ USING latin1)) " & _
                  " WHERE id = " & alngUnidId & " "
            entidade.QUERY_NAME = sql
            repositorio.Execute(entidade)
        Catch ex As Exception
            Throw
        End Try

    End Sub
    '---------------------------------------------------------------------------------
    Public Sub Atualiza_Dados_Sistema_Comercial_Faturamento(ByVal alngUnidId As Long,
                                        ByVal astrGrupo As String,
                                        ByVal astrMensagem As String)
        '----------------------------------------------------------------------------------------------------------------
        Dim sql As String
        ' Adds the same message to both histories and sets the residential class on the billing
        ' unit and on its linked record in the database named by gstrBDCMelreLia, all in one
        ' statement.
        Dim entidade As New ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorio As New Repositorio.repositorioAtualizaBancoDados

        ' Atualiza a unidade corrente....
        Try
            sql = ""
            sql &= " UPDATE `uc_faturamento`" & vbNewLine
            ' The LEFT JOIN links to the uc table in the database named by gstrBDCMelreLia,
            ' matching uc.unid_id_fatwin to uc_faturamento.id. Both histories receive the same
            ' message, and both class fields are set to 9101 / RESIDENCIAL NORMAL in one
            ' statement.
            sql &= " LEFT JOIN `" & gstrBDCMelreLia & "`.`uc` ON `uc_faturamento`.`id` = `uc`.`unid_id_fatwin` " & vbNewLine
            ' This uses the same separator rule as AtualizaHistoricoUnidade: CR LF only when the
            ' current text is non-empty.
            sql &= " SET `uc_faturamento`.`historico` = CONCAT(IFNULL(`uc_faturamento`.`historico`, ''), IF(`uc_faturamento`.`historico` IS NULL OR LENGTH(TRIM(`uc_faturamento`.`historico`)) = 0, '', CONVERT(""\r\n"" USING latin1)), CONVERT(""" & EscapaTextoSql(astrMensagem) & """ USING latin1))," & vbNewLine
            sql &= "     `uc_faturamento`.`clas` = '9101'," & vbNewLine
            sql &= "     `uc`.`historico` = CONCAT(IFNULL(`uc`.`historico`, ''), IF(`uc`.`historico` IS NULL OR LENGTH(TRIM(`uc`.`historico`)) = 0, '', CONVERT(""\r\n"" USING latin1)), CONVERT(""" & EscapaTextoSql(astrMensagem) & """ USING latin1))," & vbNewLine
            sql &= "     `uc`.`id_classe` = '9101'," & vbNewLine
            sql &= "     `uc`.`descricao_classe` = 'RESIDENCIAL NORMAL'" & vbNewLine
            ' The id is written as a quoted literal and compared with uc_faturamento.id.
            sql &= " WHERE `uc_faturamento`.`id` = '" & alngUnidId & "';" & vbNewLine

            entidade.QUERY_NAME = sql
            repositorio.Execute(entidade)
        Catch ex As Exception
            Throw
        End Try

    End Sub
    '---------------------------------------------------------------------------------------
    Public Sub CarregaTabelaComboBox(ByRef acmbAux As ComboBox,
                                     ByVal astrTabela As String,
                                     ByVal astrCampoDescr As String,
                                     Optional ByVal astrCampoCod As String = "",
                                     Optional ByVal astrOrdena As String = "",
                                     Optional ByVal astrTodos As String = "",
                                     Optional ByVal aintLista As Integer = 0,
                                     Optional ByVal astrCodicao As String = "")
        '--------------------------------------------------------------------------------------------------------------------
        ' Carrega o combo box passado de acordo com a tabela informada....
        '--------------------------------------------------------------------------------------------------------------------
        Dim strSQL As String
        ' Fills a ComboBox from any table. Column 0 of the query becomes the item text, and column
        ' 1, when astrCampoCod is given, is stored as the item's ItemData through VB6.SetItemData.
        Dim ds As DataTable
        Dim intCodigo As Integer
        Dim entidade As New ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorio As New Repositorio.repositorioAtualizaBancoDados


        strSQL = ""
        ' The table, column, condition and order arguments are placed into the SQL exactly as
        ' given, with no escaping. Callers must pass valid SQL fragments.
        strSQL = strSQL & "SELECT  " & astrCampoDescr & IIf(Len(Trim(astrCampoCod)) > 0, "," & astrCampoCod, "")
        strSQL = strSQL & "  FROM " & astrTabela

        If Len(Trim(astrCodicao)) > 0 Then
            strSQL = strSQL & " WHERE " & astrCodicao
        End If

        If Len(Trim(astrOrdena)) > 0 Then
            strSQL = strSQL & " ORDER BY " & astrOrdena
        End If
        '
        entidade.QUERY_NAME = strSQL
        ds = repositorio.Consultar(entidade)
        ' Existing items are removed first, so each call replaces the whole list.
        acmbAux.Items.Clear()
        If ds.Rows.Count > 0 Then

            Application.DoEvents()
            ' The optional "all" entry is always first and carries ItemData 0. It is added only
            ' when the query returns rows.
            If Len(Trim(astrTodos)) > 0 Then
                acmbAux.Items.Add(astrTodos)
                VB6.SetItemData(acmbAux, acmbAux.Items.Count - 1, 0)
            End If
            For Each dr As DataRow In ds.Rows
                acmbAux.Items.Add(IIf(IsDBNull(dr(0)) = True, "nenhum", dr(0)))
                If Len(Trim(astrCampoCod)) > 0 Then
                    ' A NULL code is stored as 0, and each code must fit in an Integer.
                    intCodigo = IIf(IsDBNull(dr(1)) = True, 0, dr(1))
                    VB6.SetItemData(acmbAux, acmbAux.Items.Count - 1, intCodigo)
                End If
            Next
        Else
            ' With no rows, a single "nenhum" item is added, with no ItemData and no "all" entry.
            acmbAux.Items.Add("nenhum")
        End If
        ' aintLista = 1 leaves nothing selected. Otherwise the first item is selected, which fires
        ' any SelectedIndexChanged handler on the combo.
        If aintLista = 1 Then
            acmbAux.SelectedIndex = -1
        Else
            If acmbAux.Items.Count > 0 Then
                acmbAux.SelectedIndex = 0
            End If
        End If
        Application.DoEvents()
    End Sub
    '---------------------------------------------------------------------------------------
    Public Function NumeroToExtenso(ByVal number As Decimal) As String
        '-----------------------------------------------------------------------------------
        ' Retorna o valor do número informado no formato extenso....
        '-----------------------------------------------------------------------------------
        Dim extenso As String
        ' Writes a Decimal amount in Portuguese words for reais and centavos. If an error occurs,
        ' it returns an empty string.
        Dim centavos As Integer

        Try
            If number = 0 Then
                extenso = "Zero Reais"
                GoTo ProcessEnd
            End If

            ' Cents come from the fractional part times 100, rounded to even. For example, 12.345
            ' gives 34.5, which rounds to 34.
            centavos = Math.Round((number - Int(number)) * 100, MidpointRounding.ToEven)
            number = Int(number)
            If centavos > 0 Then
                ' A whole part of 1 uses the singular "Um Real". A whole part of 0 with cents
                ' writes only the cents: 0.25 becomes "Vinte e Cinco centavos".
                If number = 1 Then
                    extenso = "Um Real e " & getDecimal(centavos) & "centavos"
                ElseIf number = 0 Then
                    extenso = getDecimal(centavos) & "centavos"
                Else
                    ' getInteger and getDecimal end their words with a space, so "Reais" and
                    ' "centavos" are joined with no space added here.
                    extenso = getInteger(number) & "Reais e " & getDecimal(centavos) & "centavos"
                End If
            Else
                If number = 1 Then
                    extenso = "Um Real"
                Else
                    extenso = getInteger(number) & "Reais"
                End If
            End If

ProcessEnd:
            NumeroToExtenso = extenso
        Catch ex As Exception
            NumeroToExtenso = ""
        End Try

    End Function
    '-------------------------------------------------------------------'
    Private Function EscapaTextoSql(ByVal astrValor As String) As String
        ' Backslashes are doubled first so the backslashes added next, before single and double
        ' quotes, are not doubled again. For example, O'Brien becomes O\'Brien, and a\b becomes
        ' a\\b.
        Return Replace(Replace(Replace(astrValor, "\", "\\"), "'", "\'"), """", "\""")
    End Function
    '-------------------------------------------------------------------'
    Public Function getDecimal(ByVal number As Byte) As String
        '-------------------------------------------------------------------'

        Try
            ' Returns the words for 0 to 99 with a trailing space. 0, and anything above 99, gives
            ' an empty string.
            Select Case number
                Case 0
                    getDecimal = ""
                Case 1 To 19
                    Dim arr() As String = {"Um", "Dois", "Três", "Quatro",
                                           "Cinco", "Seis", "Sete", "Oito", "Nove", "Dez", "Onze", "Doze", "Treze",
                                           "Quatorze", "Quinze", "Dezesseis", "Dezessete", "Dezoito", "Dezenove"}
                    ' For example, 7 reads arr(6) and returns "Sete ".
                    getDecimal = arr(number - 1) & " "
                Case 20 To 99
                    Dim arr() As String = {"Vinte", "Trinta", "Quarenta", "Cinquenta", "Sessenta", "Setenta",
                                           "Oitenta", "Noventa"}
                    If number Mod 10 = 0 Then
                        getDecimal = arr(number \ 10 - 2) & " "
                    Else
                        ' For example, 47 gives 47\10 - 2 = 2, so "Quarenta", then " e ", then
                        ' getDecimal(7) = "Sete ", making "Quarenta e Sete ".
                        getDecimal = arr(number \ 10 - 2) & " e " & getDecimal(number Mod 10)
                    End If
                Case Else
                    getDecimal = ""
            End Select
        Catch ex As Exception
            getDecimal = ""
        End Try
    End Function
End Module
