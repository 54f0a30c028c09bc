' Saves a computed group A invoice for one consumer unit. It stops if a non-cancelled,
' non-complementary note already exists for the same periods. Otherwise it picks a new fiscal note
' number or reuses the current one, builds a hash and barcode, and writes the note to nftransicao.
' Once that row is written, it advances the number counters, rebuilds the note's items through a
' stored procedure, and settles the fees, agreements, fines, retroactive discounts and refunds
' carried by entidadeCalculada, creating, updating or deleting follow-up items for the next month.
' Micro-generation units also get their compensation balances upserted, and the service note items
' are saved last. Form-level state (strNumNF, strMesAno, strMesAnoRef, strAnomesFat, lngConsId,
' lngUnidId, entidadeCalculada) must be filled before the call.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports dalmera.Util
Imports SuiteClient.Library
Imports SuiteClient.Domain

Partial Public Class frmFaturamentoGrupoA
    Inherits Form

#Region "Faturamento Grupo A"
    ''' <summary>
    ''' Everything runs inside one Try, and there is no transaction here. A failure partway leaves
    ''' the earlier statements applied and only shows a generic error.
    ''' </summary>
    Private Sub SalvarFatura()
        ' Decides between INSERT and UPDATE of the nftransicao row. It also decides whether the
        ' fiscal and NSU counters are read and advanced.
        Dim blnAlterar As Boolean = False
        Dim strQuery As String
        Dim strHASH As String = ""

        Dim strCodBarra As String
        Dim strDvCodBarra As String
        Dim lngBanId As Object
        Dim strCodigoBarraImagem As String

        Dim strNsu As String
        ' The default boleto bank id comes from configuration. It is used twice: to look up the
        ' bank number passed to the barcode builder, and as the value stored in banco_fatur.
        lngBanId = GetConfig("id.banco.padrao.boleto")
        Dim lngCodBanco As Object = GetValorTabela("bancos",
                                         "nrbco",
                                         String.Format("ban_id = {0}", lngBanId))
        ' The three barcode strings start empty. What is written to codbarra, dvcodbarra and
        ' codbarra_imagem is whatever MontaCodBarras leaves in them.
        strCodBarra = ""
        strDvCodBarra = ""
        strCodigoBarraImagem = ""

        Try
            ' The duplicate check looks at the final nf table, not at nftransicao. A note still in
            ' transição does not block saving, but an active one in nf for the same periods,
            ' consumer and unit does.
            If VerificaExisteRegistro("nf", String.Format(" `mesano` = '{0}' AND `mesano_ref` = '{1}' AND `anomes_fat` = '{2}' AND `cons_id` = '{3}' AND `unid_id` = '{4}' AND `grupo` = 'A' AND `fatura_complementar` = 0 AND `flgst` <> 'C' ", strMesAno, strMesAnoRef, strAnomesFat, lngConsId, lngUnidId)) Then
                MessageBox.Show($"Já existe fatura em arrecadação para o mês {txtMesAno.Text}.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Reads the NSU already stored on an existing transição row so an update keeps it. For
            ' new notes in SC it is replaced with the next counter value below.
            strNsu = GetValorTabela("nftransicao", "nsu", String.Format(" `mesano` = '{0}' AND `mesano_ref` = '{1}' AND `anomes_fat` = '{2}' AND `cons_id` = '{3}' AND `unid_id` = '{4}' AND `grupo` = 'A' AND `fatura_complementar` = 0 AND `flgst` <> 'C' ", strMesAno, strMesAnoRef, strAnomesFat, lngConsId, lngUnidId))
            ' A non-zero strNumNF means a number was already assigned to this invoice. Saving
            ' again then updates that row instead of consuming a new number.
            If strNumNF <> 0 Then
                blnAlterar = True
            End If

            If Not blnAlterar Then
                ' The counter key depends on the company code and UF. For a new note the number is
                ' the stored last value plus one, for example a stored 41 gives 42.
                If gstrEmpresa_Sigla.ToUpper() = "PRIBENIA" Then
                    strNumNF = CDbl(GetConfig("ultimo.nr.fiscal.rj")) + 1
                ElseIf gstrEmpresa_Sigla.ToUpper() = "ALNETO" Then
                    ' For this company, a UF other than RJ or MG matches neither branch. strNumNF
                    ' then keeps its current value, and no counter is advanced later either.
                    If gstrEmpresa_UF.ToUpper() = "RJ" Then
                        strNumNF = CDbl(GetConfig("ultimo.nr.fiscal.rj")) + 1
                    ElseIf gstrEmpresa_UF.ToUpper() = "MG" Then
                        strNumNF = CDbl(GetConfig("ultimo.nr.fiscal.mg")) + 1
                    End If
                Else
                    strNumNF = CDbl(GetConfig("ultimo.nr.fiscal")) + 1
                End If
                ' This UF test is case-sensitive, unlike the company code tests above, which use
                ' ToUpper.
                If gstrEmpresa_UF = "SC" Then
                    strNsu = CDbl(GetConfig("ultimo.nr.nsu")) + 1
                End If
            End If
            ' The entity gets the CFOP without dots. The nftransicao column receives the dotted
            ' form built at the cfop line of the query.
            entidadeCalculada.cfop = If(strModalidade = "AG", "5252", "5257")

            ' The hash input is a fixed-width concatenation: CNPJ padded right to 14, note number
            ' to 9, and each amount to 9 after its separators are stripped. PadRight never
            ' truncates, so longer values widen the string.
            strHASH &= $"{strCNPJ.PadRight(14, "0"c)}"
            strHASH &= $"{strNumNF.PadRight(9, "0"c)}"
            ' Both comma and dot are removed before padding, so 123.45 becomes "12345" and then
            ' "123450000". Amounts that differ only in decimal places can therefore give the same
            ' segment.
            strHASH &= $"{entidadeCalculada.valor_total.ToString().Replace(",", "").Replace(".", "").PadRight(9, "0"c)}"
            strHASH &= $"{entidadeCalculada.base_icms.ToString().Replace(",", "").Replace(".", "").PadRight(9, "0"c)}"
            strHASH &= $"{entidadeCalculada.valor_icms.ToString().Replace(",", "").Replace(".", "").PadRight(9, "0"c)}"

            ' Receives the note number, period, net value, location fields, due date and bank
            ' number. It produces the barcode, its check digit and the barcode image string used
            ' in the query.
            MontaCodBarras(strNumNF,
                       strMesAno,
                       entidadeCalculada.valor_liquido,
                       entidadeCalculada.zona,
                       entidadeCalculada.livro,
                       entidadeCalculada.conta,
                       strCodBarra,
                       strDvCodBarra,
                       entidadeCalculada.data_vencimento,
                       strCodigoBarraImagem,
                       lngCodBanco)


            '-- Gera Query para Inserir NF em Transição
            strQuery = ""
            ' The same SET list serves both MySQL's INSERT INTO ... SET form and UPDATE ... SET.
            ' Only the WHERE clause at the end differs between the two modes.
            strQuery = $" {If(blnAlterar, "UPDATE", "INSERT INTO")} `nftransicao` " & vbNewLine
            strQuery += $" SET `numnf`                        = '{strNumNF}', " & vbNewLine
            strQuery += $"     `codclas`                      = '{entidadeCalculada.classe}', " & vbNewLine
            strQuery += $"     `mesano`                       = '{strMesAno}', " & vbNewLine
            strQuery += $"     `mesano_ref`                   = '{strMesAnoRef}', " & vbNewLine
            strQuery += $"     `datavenc`                     = '{entidadeCalculada.data_vencimento.ToString("yyyy-MM-dd")}', " & vbNewLine
            strQuery += $"     `datadivida`                   = '{entidadeCalculada.data_vencimento.ToString("yyyy-MM-dd")}', " & vbNewLine
            strQuery += $"     `dataleit`                     = '{entidadeCalculada.data_leitura_atual.ToString("yyyy-MM-dd")}', " & vbNewLine
            strQuery += $"     `dataapr`                      = '{entidadeCalculada.data_apresentacao.ToString("yyyy-MM-dd")}', " & vbNewLine
            strQuery += $"     `dataem`                       = '{entidadeCalculada.data_emissao.ToString("yyyy-MM-dd")}', " & vbNewLine
            strQuery += $"     `dataleitant`                  = '{entidadeCalculada.data_leitura_anterior.ToString("yyyy-MM-dd")}', " & vbNewLine
            strQuery += $"     `datapag`                      = '0000-00-00', " & vbNewLine
            ' The database computes the MD5 of the concatenated hash input and stores it as
            ' upper-case text.
            strQuery += $"     `codhash`                      = UPPER(CONVERT(MD5('{strHASH}') USING latin1)), " & vbNewLine
            strQuery += $"     `datast`                       = '0000-00-00', " & vbNewLine
            strQuery += $"     `flgst`                        = '', " & vbNewLine
            ' Decimal values are formatted with the current culture, then a comma is swapped for a
            ' dot so the database reads 12,5 as 12.5.
            strQuery += $"     `valortot`                     = '{entidadeCalculada.valor_total.ToString().Replace(",", ".")}', " & vbNewLine
            strQuery += $"     `zona`                         = '{entidadeCalculada.zona}', " & vbNewLine
            strQuery += $"     `livro`                        = '{entidadeCalculada.livro}', " & vbNewLine
            strQuery += $"     `conta`                        = '{entidadeCalculada.conta}', " & vbNewLine
            strQuery += $"     `rota`                         = '{entidadeCalculada.rota}', " & vbNewLine
            strQuery += $"     `cons_id`                      = '{lngConsId}', " & vbNewLine
            strQuery += $"     `unid_id`                      = '{lngUnidId}', " & vbNewLine
            strQuery += $"     `id_consum_antigo`             = '0', " & vbNewLine
            strQuery += $"     `id_uc_antigo`                 = '0', " & vbNewLine
            strQuery += $"     `dataproxleit`                 = '{entidadeCalculada.data_proxima_leitura.ToString("yyyy-MM-dd")}', " & vbNewLine
            strQuery += $"     `banarrec`                     = '{entidadeCalculada.id_banco_arrecadacao}', " & vbNewLine
            strQuery += $"     `banident`                     = '{entidadeCalculada.nome_banco_arrecadacao}', " & vbNewLine
            ' The measured/billed flag reflects whether this run is a rebilling.
            strQuery += $"     `flgmedfat`                    = '{If(refaturamento, "S", "N")}', " & vbNewLine
            strQuery += $"     `tipouc`                       = null, " & vbNewLine
            ' The dotted CFOP follows the same modality rule as the entity value set earlier.
            strQuery += $"     `cfop`                         = '{If(strModalidade = "AG", "5.252", "5.257")}', " & vbNewLine
            strQuery += $"     `itensserv`                    = '{entidadeCalculada.ItensServ}', " & vbNewLine
            strQuery += $"     `ta`                           = '{entidadeCalculada.ta}', " & vbNewLine
            strQuery += $"     `grupo`                        = '{entidadeCalculada.grupo}', " & vbNewLine
            strQuery += $"     `fase`                         = '{entidadeCalculada.fase}', " & vbNewLine
            strQuery += $"     `tensao`                       = '{entidadeCalculada.tensao}', " & vbNewLine
            strQuery += $"     `num_med`                      = '{entidadeCalculada.numero_medidor}', " & vbNewLine
            strQuery += $"     `const_med`                    = null, " & vbNewLine
            strQuery += $"     `motivocanc`                   = null, " & vbNewLine
            strQuery += $"     `banco_fatur`                  = '{lngBanId}', " & vbNewLine
            strQuery += $"     `social`                       = null, " & vbNewLine
            strQuery += $"     `multa`                        = null, " & vbNewLine
            strQuery += $"     `dataprazo`                   = '0000-00-00', " & vbNewLine
            strQuery += $"     `dias`                         = '{entidadeCalculada.dias_consumo}', " & vbNewLine
            strQuery += $"     `valorliq`                     = '{entidadeCalculada.valor_liquido.ToString().Replace(",", ".")}', " & vbNewLine
            ' Holds the NSU read from the existing row, or the new counter value for SC.
            strQuery += $"     `nsu`                          = '{strNsu}', " & vbNewLine
            strQuery += $"     `codbarra`                     = '{strCodBarra}', " & vbNewLine
            strQuery += $"     `dvcodbarra`                   = '{strDvCodBarra}', " & vbNewLine
            strQuery += $"     `agrupa`                       = '{entidadeCalculada.agrupamento}', " & vbNewLine
            strQuery += $"     `agrupa_rota`                  = '', " & vbNewLine
            strQuery += $"     `itensImp`                     = null, " & vbNewLine
            strQuery += $"     `sgdenvio`                     = 'P', " & vbNewLine
            strQuery += $"     `motivopgto`                   = null, " & vbNewLine
            strQuery += $"     `motivosegvia`                 = null, " & vbNewLine
            strQuery += $"     `usuariosegvia`                = '', " & vbNewLine
            strQuery += $"     `datasegvia`                   = '0000-00-00', " & vbNewLine
            strQuery += $"     `cpf_cnpj`                     = '{entidadeCalculada.cnpj}', " & vbNewLine
            ' Booleans are interpolated without quotes. VB renders them as True or False, which
            ' MySQL accepts as boolean literals.
            strQuery += $"     `parcialmente_cativo`          = {entidadeCalculada.parcialmente_cativo}, " & vbNewLine
            strQuery += $"     `livreespecial`                = {entidadeCalculada.livre_especial}, " & vbNewLine
            strQuery += $"     `periodo_teste`                = {entidadeCalculada.periodo_teste}, " & vbNewLine
            strQuery += $"     `mensagem_bandeira`            = null, " & vbNewLine
            strQuery += $"     `micro_geracao`                = {entidadeCalculada.micro_geracao}, " & vbNewLine
            strQuery += $"     `irrigacao_aquicultura`        = False, " & vbNewLine
            strQuery += $"     `agrupa_sequencia`             = '0', " & vbNewLine
            strQuery += $"     `agrupa_caderno`               = '0', " & vbNewLine
            ' The route value fills rota, caderno and rota_quatro alike.
            strQuery += $"     `caderno`                      = '{entidadeCalculada.rota}', " & vbNewLine
            strQuery += $"     `caderno_sequencia`            = '{entidadeCalculada.sequencia}', " & vbNewLine
            strQuery += $"     `rota_quatro`                  = '{entidadeCalculada.rota}', " & vbNewLine
            strQuery += $"     `agencia`                      = '{entidadeCalculada.agencia}', " & vbNewLine
            strQuery += $"     `conta_corrente`               = '{entidadeCalculada.conta_corrente}', " & vbNewLine
            strQuery += $"     `livre_verde`                  = {entidadeCalculada.livre_verde}, " & vbNewLine
            strQuery += $"     `cancelada_mesano`             = '{If(refaturamento, "", "")}', " & vbNewLine
            strQuery += $"     `cancelada_numnf`              = '{If(refaturamento, "0", "0")}', " & vbNewLine
            strQuery += $"     `envio_bco`                    = 'N', " & vbNewLine
            strQuery += $"     `fatura_final`                 = False, " & vbNewLine
            strQuery += $"     `pag_gov`                      = '', " & vbNewLine
            strQuery += $"     `micro_geracao_distribuida`    = 0, " & vbNewLine
            ' The usina flag follows the same modality test as the CFOP: 1 for AG, otherwise 0.
            strQuery += $"     `usina`                        = {If(strModalidade = "AG", 1, 0)}, " & vbNewLine
            strQuery += $"     `suprimento`                   = 0, " & vbNewLine
            strQuery += $"     `baixa_nfv`                    = 0, " & vbNewLine
            strQuery += $"     `site_envio`                   = 0, " & vbNewLine
            strQuery += $"     `tarifa_branca`                = False, " & vbNewLine
            strQuery += $"     `micro_geracao_convenio_sefaz` = True, " & vbNewLine
            strQuery += $"     `regiao`                       = null, " & vbNewLine
            strQuery += $"     `fatura_complementar`          = '0', " & vbNewLine
            strQuery += $"     `anomes_fat`                   = '{strAnomesFat}', " & vbNewLine
            strQuery += $"     `uf`                           = '{strUF}', " & vbNewLine
            strQuery += $"     `ibge`                         = '{strIBGE}', " & vbNewLine
            strQuery += $"     `codbarra_imagem`              = '{strCodigoBarraImagem}', " & vbNewLine
            strQuery += $"     `site`                         = False, " & vbNewLine
            strQuery += $"     `lc_envio`                     = False, " & vbNewLine
            strQuery += $"     `matricula`                    = '{lngMatricula}' " & vbNewLine
            ' On update, the row is matched by note number, both periods, billing month, consumer
            ' and unit. On insert, only the terminating semicolon is emitted.
            strQuery += $" {If(blnAlterar, $"WHERE `numnf` = '{strNumNF}' AND `mesano` = '{strMesAno}' AND `mesano_ref` = '{strMesAnoRef}' AND `anomes_fat` = '{strAnomesFat}' AND `cons_id` = '{lngConsId}' AND `unid_id` = '{lngUnidId}'", "")}; " & vbNewLine

            ' The whole statement goes through the shared objDB/repDB pair. The same pair is
            ' reused for the item rebuild and the micro-generation upsert.
            objDB.QUERY_NAME = strQuery
            repDB.Execute(objDB)

            ' Counters advance only after the nftransicao write succeeds. If that write throws,
            ' the number is not consumed and the next save reuses it.
            If Not blnAlterar Then
                If gstrEmpresa_Sigla.ToUpper() = "PRIBENIA" Then
                    ' Str puts a leading space before positive numbers, so 42 becomes " 42"; Trim
                    ' removes it before storing. The same value is passed for both value
                    ' arguments.
                    SetConfig("ultimo.nr.fiscal.rj", "String", Trim(Str(strNumNF)), Trim(Str(strNumNF)))
                ElseIf gstrEmpresa_Sigla.ToUpper() = "ALNETO" Then
                    If gstrEmpresa_UF.ToUpper() = "RJ" Then
                        SetConfig("ultimo.nr.fiscal.rj", "String", Trim(Str(strNumNF)), Trim(Str(strNumNF)))
                    ElseIf gstrEmpresa_UF.ToUpper() = "MG" Then
                        SetConfig("ultimo.nr.fiscal.mg", "String", Trim(Str(strNumNF)), Trim(Str(strNumNF)))
                    End If
                Else
                    SetConfig("ultimo.nr.fiscal", "String", Trim(Str(strNumNF)), Trim(Str(strNumNF)))
                End If
                ' The NSU counter is saved under the same case-sensitive UF test used when it was
                ' read.
                If gstrEmpresa_UF = "SC" Then
                    SetConfig("ultimo.nr.nsu", "String", Trim(Str(strNsu)), Trim(Str(strNsu)))
                End If
            End If

            '-- Gerar membros itens
            strQuery = ""
            ' Clears the temporary items for this note and billing month, resets the
            ' auto-increment, then calls the procedure that rebuilds them. Clearing first keeps a
            ' repeated save from duplicating items.
            strQuery &= $" DELETE FROM `temp_item_fatura` WHERE `numnf` = '{strNumNF}' AND `mesano` = '{strMesAno}' AND `anomes_fat` = '{strAnomesFat}'; "
            strQuery &= $" ALTER TABLE `temp_item_fatura` AUTO_INCREMENT = 1; "
            ' The billing month is passed to the procedure unquoted, so it reaches it as a number,
            ' while the period goes as text.
            strQuery &= $" CALL CriaItensFaturaTrans2({strNumNF}, '{strMesAno}', {strAnomesFat}); "
            objDB.QUERY_NAME = strQuery
            repDB.Execute(objDB)

            ' ------------------------------------------------ '
            ' Update na tabela de Taxas como pagas.
            ' ------------------------------------------------ '
            If entidadeCalculada.Taxas.Count > 0 Then
                ' Every fee on the invoice is updated with REF set to Pago.
                Dim repTaxas As New repositorioTaxas

                For Each taxa As ENTIDADE.entidadeTaxas In entidadeCalculada.Taxas
                    taxa.REF = "Pago"
                    ' SIT carries two quoted literals in one string, in the shape of a SQL value
                    ' list. Update_2 receives it exactly like this.
                    taxa.SIT = "'Cancelado','Removido'"
                    repTaxas.Update_2(taxa)
                Next
            End If

            ' ------------------------------------------------ '
            ' Update na tabela de Convenios.
            ' ------------------------------------------------ '
            If entidadeCalculada.Convenios.Count > 0 Then
                ' Each agreement is stamped with this note and billing month and marked Pago
                ' before the update.
                Dim repNF As New repositorioConvenios
                For Each convenio As ENTIDADE.entidadeConvenios In entidadeCalculada.Convenios
                    convenio.NUMNF = strNumNF
                    convenio.ANOMES_FAT = strAnomesFat
                    convenio.SIT = "Pago"
                    ' The update is skipped when the agreement code is empty or Nothing, since VB
                    ' compares Nothing equal to String.Empty. It is also skipped when the code
                    ' starts with the four characters tested here. The entity is still modified in
                    ' memory either way.
                    If convenio.CONVENIO <> String.Empty And Strings.Left(convenio.CONVENIO, 4) <> "9030" Then
                        repNF.Update_6(convenio)
                    End If
                Next
            End If

            ' ------------------------------------------------ '
            ' Update na tabela de Multas, Juros e Correção Monetária.
            ' ------------------------------------------------ '
            If entidadeCalculada.MultaJurosCorrecao.Count > 0 Then
                Dim repMultaJuros As New repositorioMultaJuros

                ' Each imported fine or interest entry is flagged as charged so it is not billed
                ' again.
                For Each multainmportada As entidadeMultaJuros In entidadeCalculada.MultaJurosCorrecao
                    multainmportada.COBRADO = "S"
                    repMultaJuros.Update(multainmportada)
                Next

            End If

            ' ------------------------------------------------ '
            ' Update na Tabela de Convênios para marcar os que entram com desconto retroativo na fatura como pagos
            ' ------------------------------------------------ '
            If entidadeCalculada.DescontosRetroativos.Count > 0 Then
                Dim repNF As New repositorioConvenios
                ' Items whose SIT is "*" are not settled. They only get a follow-up row tied to
                ' this note. All other items are settled and then carried forward with the
                ' remaining amount.
                For Each convenio As ENTIDADE.entidadeConvenios In entidadeCalculada.DescontosRetroativos

                    ' These fields are set before the lookup below because the query uses the new
                    ' NUMNF and ANOMES_FAT together with the original ID.
                    If convenio.SIT <> "*" Then
                        convenio.NUMNF = strNumNF
                        convenio.ANOMES_FAT = strAnomesFat
                        convenio.SIT = "Pago"

                        If convenio.CONVENIO <> String.Empty And Strings.Left(convenio.CONVENIO, 4) <> "9030" Then
                            repNF.Update_6(convenio)
                        End If

                        ' Looks for a follow-up row this note already generated from this
                        ' discount, identified by id_antigo equal to its ID. A repeated save then
                        ' updates or removes that row instead of inserting another.
                        Dim idAntigo As Object = GetValorTabela("", "", "",, "", $" Select * FROM `convenios` WHERE `cons_id` = {convenio.CONS_ID} And `unid_id` = '{convenio.UNID_ID}' AND `id_antigo` = '{convenio.ID}' AND `numnf_gerou` = '{convenio.NUMNF}' AND `anomes_fat_gerou` = '{convenio.ANOMES_FAT}' AND `convenio` = '{convenio.CONVENIO}'")

                        ' Atribui os dados para gerar um novo Item de Desconto que sera utilizado para o proximo mes. Atribui "Novo" para o Item de Desconto entrar na lista.
                        convenio.SIT = "Novo"
                        convenio.DT_CADASTRO = DateTime.Now
                        convenio.DT_INI = convenio.DT_INI.AddMonths(1)
                        convenio.DT_FIM = convenio.DT_FIM.AddMonths(1)
                        convenio.ID_ANTIGO = convenio.ID
                        ' Subtracts the paid amount and rounds to two places. For example, 100.00
                        ' minus 95.00 leaves 5.00 to carry over, while 100.00 minus 100.00 leaves
                        ' 0.
                        convenio.VALOR = Math.Round(convenio.VALOR - CDbl(convenio.VLRPAGO), 2)

                        ' Caso tenha um valor residual (Ex.: desconto de R$ 100,00 mensal e o débito era R$ 105,00) Gera um novo item de desconto para o próximo mes. 
                        If idAntigo = 0 And convenio.VALOR > 0 Then
                            repNF.Insert_4(convenio)
                        Else
                            convenio.ID = idAntigo

                            If convenio.VALOR = 0 Then
                                repNF.Delete(convenio)
                            Else
                                repNF.Update_5(convenio)
                            End If

                        End If

                    Else
                        ' For "*" items the value and dates are left unchanged. The item is only
                        ' linked to this note as a new entry.
                        convenio.SIT = "Novo"
                        convenio.NUMNF = strNumNF
                        convenio.ANOMES_FAT = strAnomesFat

                        ' Unlike the settled branch, the lookup matches a follow-up with no
                        ' id_antigo generated by this note and billing month for the same
                        ' agreement code.
                        Dim idAntigo As Object = GetValorTabela("", "", "",, "", $" Select * FROM `convenios` WHERE `cons_id` = {convenio.CONS_ID} And `unid_id` = '{convenio.UNID_ID}' AND IFNULL(`id_antigo`, 0) = 0 AND `numnf_gerou` = '{convenio.NUMNF}' AND `anomes_fat_gerou` = '{convenio.ANOMES_FAT}' AND `convenio` = '{convenio.CONVENIO}'")

                        ' Caso tenha um valor residual (Ex.: desconto de R$ 100,00 mensal e o débito era R$ 105,00) Gera um novo item de desconto para o próximo mes. 
                        If idAntigo = 0 And convenio.VALOR > 0 Then
                            repNF.Insert_4(convenio)
                        Else
                            convenio.ID = idAntigo

                            If convenio.VALOR = 0 Then
                                repNF.Delete(convenio)
                            Else
                                repNF.Update_5(convenio)
                            End If

                        End If

                    End If

                Next

            End If

            ' ------------------------------------------------ '
            ' Devolução de créditos de convênios efetuados anteriormente):
            ' ------------------------------------------------ '
            If entidadeCalculada.Devolucoes.Count > 0 Then
                Dim repNF As New repositorioConvenios
                ' Refunds follow the same settle-then-carry-forward path as settled retroactive
                ' discounts. An unused credit becomes next month's item.
                For Each convenio As ENTIDADE.entidadeConvenios In entidadeCalculada.Devolucoes
                    convenio.NUMNF = strNumNF
                    convenio.ANOMES_FAT = strAnomesFat
                    convenio.SIT = "Pago"

                    If convenio.CONVENIO <> String.Empty And Strings.Left(convenio.CONVENIO, 4) <> "9030" Then
                        repNF.Update_6(convenio)
                    End If

                    ' The lookup must run before ID is overwritten, because it matches on the
                    ' original ID stored as id_antigo.
                    Dim idAntigo As Object = GetValorTabela("", "", "",, "", $" SELECT * FROM `convenios` WHERE `cons_id` = {convenio.CONS_ID} AND `unid_id` = '{convenio.UNID_ID}' AND `id_antigo` = '{convenio.ID}' AND `numnf_gerou` = '{convenio.NUMNF}' AND `anomes_fat_gerou` = '{convenio.ANOMES_FAT}' AND `convenio` = '{convenio.CONVENIO}'")

                    ' Atribui os dados para gerar um novo Item de Desconto que será utilizado para o próximo mês. Atribui "Novo" para o Item de Desconto entrar na lista.
                    convenio.SIT = "Novo"
                    convenio.DT_CADASTRO = DateTime.Now
                    convenio.DT_INI = convenio.DT_INI.AddMonths(1)
                    convenio.DT_FIM = convenio.DT_FIM.AddMonths(1)
                    convenio.ID_ANTIGO = convenio.ID
                    ' For example, a credit of 25.00 with 20.00 used on this invoice leaves 5.00
                    ' for next month. A remainder of 0 deletes any existing follow-up.
                    convenio.VALOR = Math.Round(convenio.VALOR - CDbl(convenio.VLRPAGO), 2)

                    ' Caso tenha ainda um valor residual (Ex.: foi entregue um crédito de R$ 20,00 na fatura, porém tinha um total de débito de desconto em abatimento de R$ 25,00 para o mês.)
                    ' continua a gerar um novo item de desconto com o valor residual para o próximo mes. 
                    If idAntigo = 0 And convenio.VALOR > 0 Then
                        repNF.Insert_4(convenio)
                    Else
                        convenio.ID = idAntigo

                        If convenio.VALOR = 0 Then
                            repNF.Delete(convenio)
                        Else
                            repNF.Update_5(convenio)
                        End If

                    End If

                Next
            End If

            ' Only micro-generation units record their peak and off-peak injected energy balances
            ' for the billing month.
            If entidadeCalculada.micro_geracao Then

                strQuery = ""
                strQuery += $" INSERT INTO `gd_compensacao` " & vbNewLine
                strQuery += $" SET `zona`                      = '{entidadeCalculada.zona}', " & vbNewLine
                strQuery += $"     `livro`                     = '{entidadeCalculada.livro}', " & vbNewLine
                strQuery += $"     `conta`                     = '{entidadeCalculada.conta}', " & vbNewLine
                strQuery += $"     `cons_id`                   = '{lngConsId}', " & vbNewLine
                strQuery += $"     `unid_id`                   = '{lngUnidId}', " & vbNewLine
                strQuery += $"     `anomes_fat`                = '{strAnomesFat}', " & vbNewLine
                strQuery += $"     `data_leitura`              = '{entidadeCalculada.data_leitura_atual.ToString("yyyy-MM-dd")}', " & vbNewLine
                strQuery += $"     `data_faturamento`          = '{entidadeCalculada.data_emissao.ToString("yyyy-MM-dd")}', " & vbNewLine
                ' Each peak/off-peak pair gives the previous balance, consumption read, energy
                ' injected, amount compensated this month and the balance carried to next month.
                ' They are taken from the injected and consumed energy components of the entity.
                strQuery += $"     `saldo_anterior_ponta`      = '{entidadeCalculada.kWhInjPonta.SaldoAnterior.ToString().Replace(",", ".")}', " & vbNewLine
                strQuery += $"     `saldo_anterior_fora_ponta` = '{entidadeCalculada.kWhInjForaPonta.SaldoAnterior.ToString().Replace(",", ".")}', " & vbNewLine
                strQuery += $"     `consumo_ponta`             = '{entidadeCalculada.kWhPonta.ConsumoLido.ToString().Replace(",", ".")}', " & vbNewLine
                strQuery += $"     `consumo_foraponta`        = '{entidadeCalculada.kWhForaPonta.ConsumoLido.ToString().Replace(",", ".")}', " & vbNewLine
                strQuery += $"     `injetado_ponta`            = '{entidadeCalculada.kWhInjPonta.ConsumoLido.ToString().Replace(",", ".")}', " & vbNewLine
                strQuery += $"     `injetado_foraponta`       = '{entidadeCalculada.kWhInjForaPonta.ConsumoLido.ToString().Replace(",", ".")}', " & vbNewLine
                strQuery += $"     `compensacao_mes_ponta`     = '{entidadeCalculada.kWhInjPonta.ConsumoFaturado.ToString().Replace(",", ".")}', " & vbNewLine
                strQuery += $"     `compensacao_mes_foraponta` = '{entidadeCalculada.kWhInjForaPonta.ConsumoFaturado.ToString().Replace(",", ".")}', " & vbNewLine
                strQuery += $"     `saldo_atual_ponta`         = '{entidadeCalculada.kWhInjPonta.SaldoProxMes.ToString().Replace(",", ".")}', " & vbNewLine
                strQuery += $"     `saldo_atual_fora_ponta`    = '{entidadeCalculada.kWhInjForaPonta.SaldoProxMes.ToString().Replace(",", ".")}' " & vbNewLine
                ' When the insert collides with an existing unique key, every energy column is
                ' replaced with the new values, so re-saving the same month overwrites the
                ' figures.
                strQuery += $" ON DUPLICATE KEY " & vbNewLine
                strQuery += $" UPDATE `saldo_anterior_ponta`      = VALUES(`saldo_anterior_ponta`), " & vbNewLine
                strQuery += $"        `saldo_anterior_fora_ponta` = VALUES(`saldo_anterior_fora_ponta`), " & vbNewLine
                strQuery += $"        `consumo_ponta`             = VALUES(`consumo_ponta`), " & vbNewLine
                strQuery += $"        `consumo_foraponta`        = VALUES(`consumo_foraponta`), " & vbNewLine
                strQuery += $"        `injetado_ponta`            = VALUES(`injetado_ponta`), " & vbNewLine
                strQuery += $"        `injetado_foraponta`       = VALUES(`injetado_foraponta`), " & vbNewLine
                strQuery += $"        `compensacao_mes_ponta`     = VALUES(`compensacao_mes_ponta`), " & vbNewLine
                strQuery += $"        `compensacao_mes_foraponta` = VALUES(`compensacao_mes_foraponta`), " & vbNewLine
                strQuery += $"        `saldo_atual_ponta`         = VALUES(`saldo_atual_ponta`), " & vbNewLine
                strQuery += $"        `saldo_atual_fora_ponta`    = VALUES(`saldo_atual_fora_ponta`); " & vbNewLine

                objDB.QUERY_NAME = strQuery
                repDB.Execute(objDB)

            End If

            ' ------------------------------------------------ '
            ' Gera os itens para a Nota Fiscal de Serviços (NFS3e) 
            ' ------------------------------------------------ '
            SalvarItensNF3e(entidadeCalculada)

            ' Batch runs set pularConfirmacoes to suppress the success message. Errors are still
            ' shown by the Catch.
            If Not pularConfirmacoes Then
                MessageBox.Show("Fatura Salva com Sucesso!", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            ' The exception detail is discarded. Only a fixed message is shown, and the method
            ' returns without signalling failure to its caller.
            MessageBox.Show("Erro ao salvar fatura, contate o Administrador do Sistema!", "", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

End Class
