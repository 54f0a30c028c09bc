' Builds an accounting entry sheet in the form's Excel worksheet for one month: a header, then,
' for each accounting category, a block of debit and credit lines for every bank and payment date.
' It first counts the zones of the cities referenced by CIP. That count adds zone-specific steps
' to the per-bank loop and moves the step that books the difference between the category total and
' the summed credits. Each step runs one query through repItens.Execute_2 and writes zero or more
' lines, and every write goes through the shared cursor intLinha. The code needs istrNomClass,
' istrCondicao_Contabilidade, istrCondicao_Contabilidade_itens, istrTabela and ExcelPlanilha to be
' set before the call.
Imports System.Data.SqlClient
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class FrmRecebimentos
    Inherits Form

    ''' <summary>
    ''' Writes from row 1 of ExcelPlanilha, so the worksheet must already be open. adteFaixa
    ''' supplies the month shown in the history texts, as "MM/yyyy" and as "MM-yyyy". Errors are
    ''' caught and shown in a message box rather than raised, so the caller gets no signal when the
    ''' sheet is left partly written.
    ''' </summary>
    Private Sub sContabilizacaoPlan(adteFaixa As Date, lstrCabecalho As String, lstrCabecalho_1 As String)
        Dim dt_Lote As New DataTable, dt_ItensLote As New DataTable, dt As New DataTable, dt_Query As New DataTable
        Dim entTabelasTemp As New entidadeTempRecbtos
        Dim rep As New repositorioTempRecbtos
        Dim entTabelasTempItens As New entidadeTempRecbtosItensContabilidade
        Dim repItens As New repositorioTempRecbtosItensContabilidade
        Dim lstrNomCabecalho As String
        Dim lstrData As String
        Dim lintContLinha As Integer
        Dim intLinha As Integer 'Variável de controle de linhas da planilha
        Dim vntFolha As Integer 'Variável que controla o número de folhas
        Dim lngI As Integer, lngLinRodape As Integer, intItem As Integer
        Dim lstrMês As String, lstrAno As String, lstrDia As String
        Dim lstrMesLote As String, lstrAnoLote As String, lstrDiaLote As String
        Dim strSQL As String 'Variável que acomoda a instrução sql
        Dim lintCount As Integer 'Controle de referências
        Dim lintCount_Item As Integer 'Controle de referências
        Dim lintParc As Integer 'Variável de controle de parcelas por documento

        Dim strNomeZona As String
        Dim strSplit As Object
        Dim intCodContaBanco As Integer
        Dim intCodContaBanco_SomaTotais As Integer
        Dim intCodBanco As Integer
        Dim dataPag As String
        Dim data As String
        Dim lstrHistorico_LoteDespesa As String
        Dim lstrHistorico_LoteDespesa_Caixa As String
        Dim dblTotal_ContaDespesa As Double
        Dim dblTotal_Caixa As Double
        Dim dblTotal_Diferenca As Double
        Dim intCodTipo As Integer
        Dim strNomeTipo As String
        Dim intInformaProximaLinhaSaque_Tarifas As Integer
        Dim intCodContaSaqueTarifa As Integer
        Dim intNro As Integer

        Try
            'Necessário definir um nome para cada cabeçalho (istrNomClass(myIndex)).
            'Variável 'istrCondicao_Contabilidade'
            lngI = LBound(istrNomClass, 1)
            ' The category loop below stops two entries before this upper bound, so the last two
            ' istrNomClass entries never get a block.
            lngLinRodape = UBound(istrNomClass, 1)
            'Linha 1
            intLinha = 1

            'PRIMEIRA LINHA
            ExcelPlanilha.Cells(intLinha, 1).value = "Ficha de Lançamento"
            ' intLinha is the shared cursor. Every write below first advances it by one, so each
            ' line lands directly under the previous one and no row is overwritten.
            intLinha = intLinha + 1

            ExcelPlanilha.Cells(intLinha, 6).value = "Valores"
            intLinha = intLinha + 1

            'Cabeçalho da planilha
            ExcelPlanilha.Cells(intLinha, 1).value = "Classificação Contábil"
            ExcelPlanilha.Cells(intLinha, 2).value = "Data"
            ExcelPlanilha.Cells(intLinha, 3).value = "Lote"
            ExcelPlanilha.Cells(intLinha, 4).value = "C.Custo"
            ExcelPlanilha.Cells(intLinha, 5).value = "Histórico"
            ExcelPlanilha.Cells(intLinha, 6).value = "Débito"
            ExcelPlanilha.Cells(intLinha, 7).value = "Crédito"
            ExcelPlanilha.Cells(intLinha, 8).value = "RegSoc"

            lstrData = VB6.Format(adteFaixa, "dd/mm/yyyy")
            ' Base number of account steps per bank row before zones are added. The step loop runs
            ' from 2 up to lintParc.
            lintParc = 12

            'Laço externo para capturar os cabeçalhos de lote
            Dim flgCaixa As Boolean = False

            ' Returns one row per distinct zone of the cities referenced by CIP. The count decides
            ' how many zone-specific steps each bank row gets.
            strSQL = "SELECT distinct b.zona " &
                     "FROM CIP a " &
                     "inner join MUNIC b on (a.cidade = b.cod) "

            entTabelasTempItens.TABLE = strSQL
            dt_ItensLote = repItens.Execute_2(entTabelasTempItens)

            strNomeZona = ""
            If dt_ItensLote.Rows.Count > 0 Then
                For Each dr As DataRow In dt_ItensLote.Rows
                    ' Each distinct zone row adds one entry. A null zone adds an empty entry.
                    strNomeZona = strNomeZona & IIf(IsDBNull(dr.Item("zona")) = True, "", dr.Item("zona")) & ";"
                Next
            Else
                intCodContaBanco = 0
            End If


            ' Every zone, the last one included, is followed by ";", so Split leaves one trailing
            ' empty element and UBound equals the number of zone rows. For example, "A;B;C;" gives
            ' four elements and UBound 3. With no rows the string is empty and the count comes out
            ' 0.
            strSplit = Split(strNomeZona, ";")
            intCodContaBanco = UBound(strSplit)


            ' Example: 2 zones give lintParc = 14, so steps 2 to 14 run for each bank row.
            lintParc = lintParc + intCodContaBanco

            ' The totals step sits at 7 plus the zone count, so 2 zones put it at step 9. For 0
            ' zones or more than 4, no case matches and the value stays 0, which no step number
            ' reaches. Then no difference line is written, and every step before the last falls
            ' into the debit branch.
            If intCodContaBanco = 4 Then
                intCodContaBanco_SomaTotais = 11
            ElseIf intCodContaBanco = 3 Then
                intCodContaBanco_SomaTotais = 10
            ElseIf intCodContaBanco = 2 Then
                intCodContaBanco_SomaTotais = 9
            ElseIf intCodContaBanco = 1 Then
                intCodContaBanco_SomaTotais = 8
            End If

            ' Each index selects one category: its filter in istrCondicao_Contabilidade, its name
            ' in istrNomClass_Contabilidade_itens and its item filter in
            ' istrCondicao_Contabilidade_itens.
            For intItem = lngI To lngLinRodape - 2
                ' These are reset for each category. dblTotal_Diferenca is reset below, for each bank and payment date row.
                dblTotal_ContaDespesa = 0
                dblTotal_Caixa = 0
                intInformaProximaLinhaSaque_Tarifas = 0
                ' Gets the category totals per payment date and bank. Each resulting row gets its
                ' own block of lines, ordered by date and then by bank.
                strSQL = "SELECT banco, classe, sum(total) as valor, datapag  " &
                         "FROM " & istrTabela & "  " &
                         "WHERE " & istrCondicao_Contabilidade(intItem) &
                         "  GROUP BY datapag, banco ORDER BY datapag ,banco "

                entTabelasTempItens.TABLE = strSQL
                dt_ItensLote = repItens.Execute_2(entTabelasTempItens)

                ' A category with no rows writes nothing, not even its name line.
                If dt_ItensLote.Rows.Count > 0 Then
                    'Resgatando o primeiro valor do dataset
                    intLinha = intLinha + 1
                    ' The category name heads its block in the Histórico column.
                    ExcelPlanilha.Cells(intLinha, 5).value = istrNomClass_Contabilidade_itens(intItem)


                    lblInfo.Text = "Populando a planilha com os dados...Aguarde !"
                    ' Sets the progress range to the number of bank-and-date rows in this
                    ' category.
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt_ItensLote.Rows.Count, "")

                    'Segundo laço, passará pelos vários registros de um lote. Ex.: 76011
                    For Each dr As DataRow In dt_ItensLote.Rows

                        ' A null bank becomes 0, and that 0 is then used in the idbanco filters
                        ' below.
                        intCodBanco = IIf(IsDBNull(dr("banco")) = True, 0, dr("banco"))
                        dataPag = IIf(IsDBNull(dr("datapag")) = True, 0, dr("datapag"))
                        ' The same yyyy-MM-dd text goes into the Data column and serves as the
                        ' date filter in every query for this row.
                        data = VB6.Format(dataPag, "yyyy-MM-dd")
                        lstrHistorico_LoteDespesa = "ARREC " & VB6.Format(adteFaixa, "MM/yyyy") & " - " & IIf(IsDBNull(dr("banco")) = True, "", dr("banco"))
                        lstrHistorico_LoteDespesa_Caixa = "ARREC. CLASSIFICADA REF. MÊS " & VB6.Format(adteFaixa, "MM-yyyy") & " CONFORME REL. DE ARREC. NO ITEM APC"

                        ' Opening debit line for the bank row. The whole category amount for this
                        ' date and bank goes to Débito, and the bank number is appended to the
                        ' text in the Lote column.
                        intLinha = intLinha + 1
                        ExcelPlanilha.Cells(intLinha, 1).value = "1102.4.00.00.000.0.001"
                        ExcelPlanilha.Cells(intLinha, 2).value = data
                        ExcelPlanilha.Cells(intLinha, 3).value = lstrHistorico_LoteDespesa
                        ExcelPlanilha.Cells(intLinha, 4).value = ""
                        ExcelPlanilha.Cells(intLinha, 5).value = lstrHistorico_LoteDespesa_Caixa
                        ExcelPlanilha.Cells(intLinha, 6).value = IIf(IsDBNull(dr("valor")) = True, 0, dr("valor"))
                        ExcelPlanilha.Cells(intLinha, 7).value = 0
                        ExcelPlanilha.Cells(intLinha, 8).value = "R"

                        ' intNro picks the next zone from strSplit. dblTotal_Diferenca starts at
                        ' 0, so when no totals step runs for this row, the closing cash line goes
                        ' to Crédito.
                        intNro = 0
                        dblTotal_Diferenca = 0

                        ' With 2 zones the steps map as follows: steps 2 to 4 and 7 to 8 write
                        ' ordinary credit lines, steps 5 and 6 write one zone each, step 9 writes
                        ' the difference line, steps 10 to 13 write debit lines and step 14 writes
                        ' the closing cash line.
                        For lintCount = 2 To lintParc
                            flgCaixa = False

                            ' From step 5 onward, while zones remain, each step queries one zone
                            ' using the CIP code list. intNro advances only while flgCaixa is set,
                            ' so zones are taken in strSplit order.
                            If intCodContaBanco > 0 And lintCount > 4 And intNro < intCodContaBanco Then 'Inserindo o mesmo código de débito para cada um dos bancos de Cieps 
                                flgCaixa = True
                                ' strNomeZona now holds only the current zone, while the full list
                                ' stays in strSplit. Single quotes are doubled before the name
                                ' goes into the SQL literal.
                                strNomeZona = strSplit(intNro)
                                strSQL = "SELECT sum(credito) as valor, classe, idbanco, grupo, lote, CCUSTO, HISTORICO, REGSOC,codigo,zona  " &
                                              "FROM " & istrTabela & "_itensContabilidade  " &
                                              "WHERE zona= '" & Replace(strNomeZona, "'", "''") & "' AND codigo in (" & fRetornaCodigoContabilidadeCIP(1) & ")  " &
                                              "AND " & istrCondicao_Contabilidade_itens(intItem) & " AND data = '" & VB6.Format(dataPag, "yyyy-MM-dd") & "' and idbanco = " & intCodBanco & " GROUP BY idbanco ASC "

                            Else
                                ' The closing step and every other non-zone step take their
                                ' account codes from fRetornaCodigoContabilidade, keyed by step
                                ' number and zone count.
                                If lintCount = lintParc Then

                                    strSQL = "SELECT sum(credito) as valor, classe, idbanco, grupo, lote, CCUSTO, HISTORICO, REGSOC,codigo,zona  " &
                                             "FROM " & istrTabela & "_itensContabilidade  " &
                                             "WHERE codigo in (" & fRetornaCodigoContabilidade(lintCount, intCodContaBanco) & ")  " &
                                             "AND " & istrCondicao_Contabilidade_itens(intItem) & " AND data = '" & VB6.Format(dataPag, "yyyy-MM-dd") & "' and idbanco = " & intCodBanco & " GROUP BY idbanco ASC "



                                Else


                                    strSQL = "SELECT sum(credito) as valor, classe, idbanco, grupo, lote, CCUSTO, HISTORICO, REGSOC,codigo,zona  " &
                                             "FROM " & istrTabela & "_itensContabilidade  " &
                                             "WHERE codigo in (" & fRetornaCodigoContabilidade(lintCount, intCodContaBanco) & ")  " &
                                             "AND " & istrCondicao_Contabilidade_itens(intItem) & " AND data = '" & VB6.Format(dataPag, "yyyy-MM-dd") & "' and idbanco = " & intCodBanco & " GROUP BY idbanco ASC "


                                End If
                            End If

                            entTabelasTempItens.TABLE = strSQL
                            ' The query filters a single idbanco and groups by it, so it returns
                            ' at most one row.
                            dt_Lote = repItens.Execute_2(entTabelasTempItens)

                            If dt_Lote.Rows.Count > 0 Then
                                For Each drLote As DataRow In dt_Lote.Rows

                                    ' The order of the tests matters. The totals step is checked
                                    ' before the closing step and before the range tests, so the
                                    ' difference line is written only at exactly that step.
                                    If lintCount = intCodContaBanco_SomaTotais Then
                                        ' Gets the category total for this date and bank, to
                                        ' compare against the summed credits of the totals step's
                                        ' codes.
                                        strSQL = "SELECT banco, classe, sum(total) as totalGeral, datapag  " &
                                                         "FROM " & istrTabela & "  " &
                                                         "WHERE " & istrCondicao_Contabilidade(intItem) & " AND datapag = '" & VB6.Format(dataPag, "yyyy-MM-dd") & "' AND  banco = '" & intCodBanco & "' GROUP BY banco ASC "

                                        entTabelasTempItens.TABLE = strSQL
                                        dt_Query = repItens.Execute_2(entTabelasTempItens)

                                        For Each dr3 As DataRow In dt_Query.Rows
                                            ' If several rows come back, the last one wins. With
                                            ' no rows, the value already held for this category
                                            ' stays.
                                            dblTotal_ContaDespesa = IIf(IsDBNull(dr3("totalGeral")) = True, 0, dr3("totalGeral"))
                                        Next
                                        dblTotal_Caixa = IIf(IsDBNull(drLote("valor")) = True, 0, drLote("valor"))
                                        ' Worked example: a category total of 1000 and a step sum
                                        ' of 1200 give -200, written as a debit of 200. A total of
                                        ' 1000 and a sum of 800 give 200, written as a credit of
                                        ' 200.
                                        dblTotal_Diferenca = dblTotal_ContaDespesa - dblTotal_Caixa


                                        intLinha = intLinha + 1
                                        ' The account depends on the company acronym, compared in
                                        ' upper case.
                                        If UCase(gstrEmpresa_Sigla) = "CERCI" Then
                                            ExcelPlanilha.Cells(intLinha, 1).value = "1119.1.99.00.000.0.025"
                                        Else


                                            ExcelPlanilha.Cells(intLinha, 1).value = "1102.4.00.00.000.0.001"
                                        End If
                                        ExcelPlanilha.Cells(intLinha, 2).value = data
                                        ExcelPlanilha.Cells(intLinha, 3).value = IIf(IsDBNull(drLote("LOTE")) = True, "", drLote("LOTE"))
                                        ExcelPlanilha.Cells(intLinha, 4).value = ""
                                        ExcelPlanilha.Cells(intLinha, 5).value = IIf(IsDBNull(drLote("HISTORICO")) = True, "", drLote("HISTORICO")) & " - " & fRetornaCodigoNome(lintCount, intCodContaBanco)
                                        If dblTotal_Diferenca < 0 Then
                                            ExcelPlanilha.Cells(intLinha, 6).value = dblTotal_Diferenca * -1
                                            ExcelPlanilha.Cells(intLinha, 7).value = 0
                                        Else
                                            ExcelPlanilha.Cells(intLinha, 6).value = 0
                                            ExcelPlanilha.Cells(intLinha, 7).value = dblTotal_Diferenca
                                        End If

                                        ExcelPlanilha.Cells(intLinha, 8).value = IIf(IsDBNull(drLote("REGSOC")) = True, "", drLote("REGSOC"))

                                    ElseIf lintCount = lintParc Then
                                        ' Closing cash line. The sign of the difference computed
                                        ' earlier for this row chooses the column for the step's
                                        ' sum. For example, with no totals step the difference
                                        ' stays 0, so a sum of 500 is written as 500 in Crédito.
                                        dblTotal_Caixa = IIf(IsDBNull(drLote("valor")) = True, 0, drLote("valor"))
                                        intLinha = intLinha + 1
                                        If UCase(gstrEmpresa_Sigla) = "CERCI" Then
                                            ExcelPlanilha.Cells(intLinha, 1).value = "1102.1.01.04.000.0.001"
                                        Else
                                            ExcelPlanilha.Cells(intLinha, 1).value = "1102.1.01.04.000.0.001"
                                        End If
                                        ExcelPlanilha.Cells(intLinha, 2).value = data
                                        ExcelPlanilha.Cells(intLinha, 3).value = IIf(IsDBNull(drLote("LOTE")) = True, "", drLote("LOTE"))
                                        ExcelPlanilha.Cells(intLinha, 4).value = ""
                                        ExcelPlanilha.Cells(intLinha, 5).value = IIf(IsDBNull(drLote("HISTORICO")) = True, "", drLote("HISTORICO")) & " - " & fRetornaCodigoNome(lintCount, intCodContaBanco)
                                        If dblTotal_Diferenca < 0 Then
                                            ExcelPlanilha.Cells(intLinha, 6).value = dblTotal_Caixa * -1
                                            ExcelPlanilha.Cells(intLinha, 7).value = 0
                                        Else
                                            ExcelPlanilha.Cells(intLinha, 6).value = 0
                                            ExcelPlanilha.Cells(intLinha, 7).value = dblTotal_Caixa
                                        End If

                                        ExcelPlanilha.Cells(intLinha, 8).value = IIf(IsDBNull(drLote("REGSOC")) = True, "", drLote("REGSOC"))

                                    ElseIf lintCount > intCodContaBanco_SomaTotais Then
                                        intLinha = intLinha + 1

                                        ' Zone steps take their account from sRetornaContaTaxas
                                        ' using code and zona, and name the zone in the history.
                                        ' Other steps pass code and class instead.
                                        If intCodContaBanco > 0 And lintCount > 4 And intNro < intCodContaBanco Then 'Para as contas de taxas bancarias de Ciep's

                                            ExcelPlanilha.Cells(intLinha, 1).value = sRetornaContaTaxas(IIf(IsDBNull(drLote("codigo")) = True, "", drLote("codigo")), "", IIf(IsDBNull(drLote("zona")) = True, "", drLote("zona")))
                                            ExcelPlanilha.Cells(intLinha, 2).value = data
                                            ExcelPlanilha.Cells(intLinha, 3).value = IIf(IsDBNull(drLote("LOTE")) = True, "", drLote("LOTE"))
                                            ExcelPlanilha.Cells(intLinha, 4).value = ""
                                            ExcelPlanilha.Cells(intLinha, 5).value = IIf(IsDBNull(drLote("HISTORICO")) = True, "", drLote("HISTORICO")) & " - " & fRetornaCodigoNomeCIP(IIf(IsDBNull(drLote("zona")) = True, "", drLote("zona")))

                                        Else


                                            ExcelPlanilha.Cells(intLinha, 1).value = sRetornaContaTaxas(IIf(IsDBNull(drLote("codigo")) = True, "", drLote("codigo")), IIf(IsDBNull(drLote("Classe")) = True, "", drLote("Classe")), "")
                                            ExcelPlanilha.Cells(intLinha, 2).value = data
                                            ExcelPlanilha.Cells(intLinha, 3).value = IIf(IsDBNull(drLote("LOTE")) = True, "", drLote("LOTE"))
                                            ExcelPlanilha.Cells(intLinha, 4).value = ""
                                            ExcelPlanilha.Cells(intLinha, 5).value = IIf(IsDBNull(drLote("HISTORICO")) = True, "", drLote("HISTORICO")) & " - " & fRetornaCodigoNome(lintCount, intCodContaBanco)
                                        End If
                                        ExcelPlanilha.Cells(intLinha, 6).value = (IIf(IsDBNull(drLote("valor")) = True, 0, drLote("valor")))
                                        ExcelPlanilha.Cells(intLinha, 7).value = 0
                                        ExcelPlanilha.Cells(intLinha, 8).value = IIf(IsDBNull(drLote("REGSOC")) = True, "", drLote("REGSOC"))


                                    Else

                                        ' The remaining steps, those below the totals step, write
                                        ' credit lines.
                                        intLinha = intLinha + 1
                                        If intCodContaBanco > 0 And lintCount > 4 And intNro < intCodContaBanco Then 'Para as contas de taxas bancarias de Ciep's

                                            ExcelPlanilha.Cells(intLinha, 1).value = sRetornaContaTaxas(IIf(IsDBNull(drLote("codigo")) = True, "", drLote("codigo")), "", IIf(IsDBNull(drLote("zona")) = True, "", drLote("zona")))
                                            ExcelPlanilha.Cells(intLinha, 2).value = data
                                            ExcelPlanilha.Cells(intLinha, 3).value = IIf(IsDBNull(drLote("LOTE")) = True, "", drLote("LOTE"))
                                            ExcelPlanilha.Cells(intLinha, 4).value = ""
                                            ExcelPlanilha.Cells(intLinha, 5).value = IIf(IsDBNull(drLote("HISTORICO")) = True, "", drLote("HISTORICO")) & " - " & fRetornaCodigoNomeCIP(IIf(IsDBNull(drLote("zona")) = True, "", drLote("zona")))

                                        Else


                                            ExcelPlanilha.Cells(intLinha, 1).value = sRetornaContaTaxas(IIf(IsDBNull(drLote("codigo")) = True, "", drLote("codigo")), IIf(IsDBNull(drLote("Classe")) = True, "", drLote("Classe")), "")
                                            ExcelPlanilha.Cells(intLinha, 2).value = data
                                            ExcelPlanilha.Cells(intLinha, 3).value = IIf(IsDBNull(drLote("LOTE")) = True, "", drLote("LOTE"))
                                            ExcelPlanilha.Cells(intLinha, 4).value = ""
                                            ExcelPlanilha.Cells(intLinha, 5).value = IIf(IsDBNull(drLote("HISTORICO")) = True, "", drLote("HISTORICO")) & " - " & fRetornaCodigoNome(lintCount, intCodContaBanco)
                                        End If

                                        ExcelPlanilha.Cells(intLinha, 6).value = 0
                                        ExcelPlanilha.Cells(intLinha, 7).value = (IIf(IsDBNull(drLote("valor")) = True, 0, drLote("valor")))
                                        ExcelPlanilha.Cells(intLinha, 8).value = IIf(IsDBNull(drLote("REGSOC")) = True, "", drLote("REGSOC"))

                                    End If
                                    ' One zone is used up for each result row of a zone step.
                                    If flgCaixa = True Then
                                        intNro = intNro + 1
                                    End If
                                Next
                            Else
                                ' A zone step with no rows still uses up its zone, so the next
                                ' step moves on to the next zone instead of retrying this one.
                                If flgCaixa = True Then
                                    intNro = intNro + 1
                                End If
                            End If

                        Next

                        'Encerra a ProgressBar
                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                    Next
                End If

            Next


        Catch ex As Exception
            ' Reports the failure and returns. Lines already written stay in the sheet, and the
            ' loops do not resume.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sContabilizacaoPlan" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


End Class
