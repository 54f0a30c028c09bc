' Calculates one group B invoice for a single unit and consumer and saves its header and items.
' Unit attributes come from the uc_faturamento repository, or, when no row comes back, from
' single-field lookups and from the cancelled note. A note number and NSU are reused or reserved,
' and the header is written through repositorioNf when stringLocalProjeto is API, or through
' repositorioNfTransicao, with the numbers held on frmVerifContaGBNovo, when it is FORM. Only then
' are the class-level totals reset and the consumption calculator, GD credits, taxes, fees,
' lighting and late charges run, ending with MontarItensNF and BuscaReaviso. aintTipoFaturamento
' 0, 1 or 2 switches several of these steps.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports System.Globalization

Partial Public Class classAPIAnalizeProcessamentoFaturas

	''' <summary>
	''' alngQtdeFaturasGeradas is the only ByRef argument and goes up by one for each header this
	''' method writes. The optional per-period reverse readings and residues are used only for
	''' tarifa branca units. aintTipoFaturamento is 0 by default, 1 sets FATURA_FINAL and 2 sets
	''' FLGMEDFAT, and adblNumNfCanc and astrMesAnoCanc name the cancelled note that type 2 and the
	''' fallback lookups read from.
	''' </summary>
	Public Sub CalculaFatura(ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String,
							ByVal alngUnidId As Long, ByVal alngConsId As Long, ByVal astrRota As String, ByVal adblCfop As Double,
							ByVal astrFase As String, ByVal astrTensao As String, ByVal astrClasse As String, ByVal astrGruTar As String,
							ByVal aintDiaVcto As Long, ByVal adteVctoReal As System.DateTime, ByVal adteLAtual As System.DateTime, ByVal adteLAnter As System.DateTime,
							ByVal adteLProxi As System.DateTime, ByVal adteAprest As System.DateTime, ByVal adteEmissao As System.DateTime,
							ByVal astrNumMed As String, ByVal adblFpmMed As Double, ByVal astrOcorrencia As String, ByVal aintGerarMedia As Long,
							ByVal adblLAtual As Double, ByVal adblLAnter As Double, ByVal adblConsLid As Double, ByVal adblConsFat As Double,
							ByVal adblResiduokWh As Double, ByVal adblReversoLAtual As Double, ByVal adblReversoLAnter As Double,
							ByVal adblReversokWh As Double, ByVal adblReversokWhFat As Double, ByVal adblReversokWhRes As Double,
							ByVal adblReversokWhRecebido As Double, ByVal adblIrriganteLAtual As Double, ByVal adblIrriganteLAnter As Double,
							ByVal adblIrrigantekWh As Double, ByVal adblIrrigantekWhFat As Double, ByVal adblFatorPotencia As Double,
							ByVal adblLeitkvahrAtual As Double, ByVal adblLeitkvahrAnter As Double, ByVal adblConsumoReativo As Double,
							ByRef alngQtdeFaturasGeradas As Long, ByVal adblCustoConexao As Double, ByVal adblLeiAnterPonta As Double,
							ByVal adblLeiAtualPonta As Double, ByVal adblLeiAnterInter As Double, ByVal adblLeiAtualInter As Double,
							ByVal adblLeiAnterForaP As Double, ByVal adblLeiAtualForaP As Double, ByVal adblBrancakWhP As Double,
							ByVal adblBrancakWhI As Double, ByVal adblBrancakWhFP As Double, ByVal adblBrancaResP As Double,
							ByVal adblBrancaResI As Double, ByVal adblBrancaResFP As Double, ByVal ablValorMesAnt As Double,
							ByVal adblConsLidReal As Double, Optional ByVal aintTipoFaturamento As Long = 0, Optional ByVal adblNumNfCanc As Double = 0, Optional ByVal astrMesAnoCanc As String = "",
							Optional ByVal adblLeituraAnteriorReversoPonta As Double = 0,
							Optional ByVal adblLeituraAtualReversoPonta As Double = 0,
							Optional ByVal adblResiduoReversoPonta As Double = 0,
							Optional ByVal adblKwhReversoPonta As Double = 0,
							Optional ByVal adblLeituraAnteriorReversoIntermediario As Double = 0,
							Optional ByVal adblLeituraAtualReversoIntermediario As Double = 0,
							Optional ByVal adblResiduoReversoIntermediario As Double = 0,
							Optional ByVal adblKwhReversoIntermediario As Double = 0,
							Optional ByVal adblLeituraAnteriorReversoForaPonta As Double = 0,
							Optional ByVal adblLeituraAtualReversoForaPonta As Double = 0,
							Optional ByVal adblResiduoReversoForaPonta As Double = 0,
							Optional ByVal adblKwhReversoForaPonta As Double = 0,
							Optional ByVal ablnFaturaMobile As Boolean = False)

		Dim intTarifaBranca As Short
		Dim intCodigoBanco As Integer
		Dim strNomeBanco As String
		Dim intAgrupamentoNF As Integer
		Dim strAgrupamentoZona As String
		Dim strAgrupamentoLivro As String
		Dim strAgrupamentoConta As String
		Dim intIrrigacaoAquicultura As Short
		Dim dblTotalBaseCalculoICMS As Double
		Dim stringCIPIsentoBaixaRendaAPI As String
		Dim strCalculaCodigoRegraEspecial As String
		Dim stringFlgRessarcimentoAPI As String
		Dim dblCalculoMicroGeracao_ReversoAposRecebimentoCredito As Double
		Dim strIsentoTaxaCorreio As Object
		Dim intMicroGeracao As Integer
		' Set to 1 once the unit is found receiving distributed-generation credit. It is stored as
		' MICRO_GERACAO_DISTRIBUIDA and, together with intMicroGeracao, gates the GD steps below.
		Dim lngCountMedia As Integer = 0
		Dim blnFlgUcMgd As Boolean
		Dim blnFlgMedia As Boolean
		Dim blnFlgUc As Boolean
		Dim str_Banco As String
		Dim strIBGEInsc As String
		Dim intCodigoModeloGD_Convertido As Integer = 0
		Dim dblPercentualResidoReversoEspecial As Double = 0
		Dim dblVlrGeracaoDistSCEE As Double = 0
		Dim dblVlrCreditoValorResidualSCEE As Double = 0
		Dim dtmUltimoDiaMes As Date
		Dim dblVlrCalculoRessarcimentoSCEE As Double = 0
		Dim dblCalculoMicroGeracao_NãoConsumidoEspecial As Double = 0
		Dim intMicroGeracao_ICMS As Integer = 0
		Dim intSubtraiPercentudaConsumoReversoEspecial As Integer = 0
		Dim strAgrupamentoRota As String
		Dim strAgencia As String = ""
		Dim strContaCorrente As String = ""
		Dim strFase As String
		Dim dblConsumoReversoEspecial As Double
		Dim strTensao As String
		Dim dteVctoReal As System.DateTime
		Dim intDiaVcto As Short
		Dim strClasse As String = astrClasse
		Dim strClassRef As String
		Dim strCodigoRegraEspecial As String
		Dim intAnoMes As Long
		Dim strInserirNota As String
		Dim booleanCalcularDevolverCreditoAPI As Boolean
		Dim rsConsulta As Object
		Dim rsNF As DataTable
		Dim strFlgCalculoGD As String = "N"

		' The NF entity and repository are filled only on the API path and the transition pair
		' only on the FORM path, so a field read from one of them holds data only in its own mode.
		Dim objEntidadeUcFaturamento As New entidadeUCFaturamento
		Dim objRepositorioUcFaturamento As New repositorioUCFaturamento

		Dim objEntidadeNF As New entidadeNf
		Dim objRepositorioNF As New repositorioNf

		Dim objEntidadeNFTransicao As New entidadeNfTransicao
		Dim objRepositorioNFTransicao As New repositorioNfTransicao

		Dim dblCalculoMicroGeracao_NãoConsumidoEspecial_NumNf As Double

		'	variaveis para atualização de banco de dados
		Dim objEntidadeAtualizacaoBancoDados As New entidadeAtualizaBancoDados
		Dim objRepositorioAtualizacaoBancoDados As New repositorioAtualizaBancoDados

		' A mobile invoice forces the FORM path and reloads the billing month from config and the
		' PIS and COFINS rates from the emission date, overwriting class-level fields that later
		' steps read. Without the flag those fields keep their current values.
		stringLocalProjeto = If(ablnFaturaMobile, "FORM", stringLocalProjeto)
		stringMesAnoFaturamento = If(ablnFaturaMobile, GetConfig("mes.ano.faturamento"), stringMesAnoFaturamento)
		doubleAliqPIS = If(ablnFaturaMobile, Aliquota_PIS(adteEmissao), doubleAliqPIS)
		doubleAliqCOF = If(ablnFaturaMobile, Aliquota_COFINS(adteEmissao), doubleAliqCOF)

		' Cleared for each invoice so that only a value set during this calculation reaches the
		' 00CODNIS00 item added near the end.
		strCodigoTabelaNis = ""

		Try
			' The previous-month amount is folded into the reverse kWh before any use, so every
			' later read of adblReversokWh includes it, and the 0302020996 item subtracts it back
			' out. Example: 120 kWh plus 20 carried gives 140 here and 120 on that item.
			adblReversokWh = adblReversokWh + ablValorMesAnt

			strFase = astrFase
			strTensao = astrTensao
			dteVctoReal = adteVctoReal
			intDiaVcto = aintDiaVcto

			Dim intUnidade As Integer
			Dim intConsumidor As Integer
			Dim lngCPF As Integer
			Dim strCPFCNPJ As String
			Dim strInsc As String
			Dim strEnderInstal As String
			Dim strCodCidade As String
			Dim strCidadeInstal As String
			Dim strUfInstal As String
			Dim strRota As String
			Dim strIsento As String
			Dim strIlum As String
			Dim strReativo As String
			Dim strPagamentoGoverno As String
			Dim strJul2010 As String
			Dim strRes694 As String
			Dim strFaseUc As String
			intMicroGeracao = 0
			blnFlgUcMgd = False
			blnFlgMedia = False
			blnFlgUc = False

			objEntidadeUcFaturamento.ZONA = astrZona
			objEntidadeUcFaturamento.LIVRO = astrLivro
			objEntidadeUcFaturamento.CONTA = astrConta
			' When both ids are positive the consumer id wins: the second block clears the ID and
			' GRUPO that the first set, so the query is keyed by consumer only.
			If alngUnidId > 0 Then
				objEntidadeUcFaturamento.ID = alngUnidId
				objEntidadeUcFaturamento.GRUPO = "B"
				objEntidadeUcFaturamento.CONS_ID = 0
			End If
			If alngConsId > 0 Then
				objEntidadeUcFaturamento.ID = 0
				objEntidadeUcFaturamento.GRUPO = String.Empty
				objEntidadeUcFaturamento.CONS_ID = alngConsId
			End If

			' Select_19 returns the UC rows for the account. The loop copies each row into locals,
			' so with several rows the last row's values are the ones used.
			rsConsulta = objRepositorioUcFaturamento.Select_19(objEntidadeUcFaturamento)

			If rsConsulta.Count <> 0 Then
				For Each objUcFaturante As entidadeUCFaturamento In rsConsulta

					intUnidade = IIf(IsDBNull(objUcFaturante.ID), "0", objUcFaturante.ID)
					intConsumidor = IIf(IsDBNull(objUcFaturante.CONS_ID), "0", objUcFaturante.CONS_ID)
					lngCPF = GetMatriculaSocio(intConsumidor)
					strClasse = Trim(IIf(IsDBNull(objUcFaturante.CLAS), "", objUcFaturante.CLAS))
					strCPFCNPJ = Str_Retira(Trim(IIf(IsDBNull(objUcFaturante.CPF_CNPJ), "", objUcFaturante.CPF_CNPJ)), ".-/+*", "")
					strInsc = Trim(IIf(IsDBNull(objUcFaturante.INSC), "", objUcFaturante.INSC))
					strEnderInstal = Trim(IIf(IsDBNull(objUcFaturante.CODEND), "", objUcFaturante.CODEND))
					strCodCidade = Trim(IIf(IsDBNull(objUcFaturante.CODCIDADE), "", objUcFaturante.CODCIDADE))
					' A null city or UF falls back to the company's own city and UF; these later
					' choose the invoice-number counter and the stored UF.
					strCidadeInstal = Trim(IIf(IsDBNull(objUcFaturante.CIDADE), gstrEmpresa_Cidade, objUcFaturante.CIDADE))
					strUfInstal = Trim(IIf(IsDBNull(objUcFaturante.UF), gstrEmpresa_UF, objUcFaturante.UF))
					strRota = Trim(IIf(IsDBNull(objUcFaturante.ROTA), "", objUcFaturante.ROTA))
					strIsento = Trim(IIf(IsDBNull(objUcFaturante.ISENTO), "N", objUcFaturante.ISENTO))
					strIlum = Trim(IIf(IsDBNull(objUcFaturante.ILUM), "N", objUcFaturante.ILUM))
					strReativo = IIf(IsDBNull(objUcFaturante.ISENTOREATIVO), "N", objUcFaturante.ISENTOREATIVO)
					strPagamentoGoverno = IIf(IsDBNull(objUcFaturante.PAGTO_GOVERNO), "N", objUcFaturante.PAGTO_GOVERNO)
					strJul2010 = Trim(IIf(IsDBNull(objUcFaturante.JUL2010), "N", objUcFaturante.JUL2010))
					strRes694 = Trim(IIf(IsDBNull(objUcFaturante.RES694), "N", objUcFaturante.RES694))
					' A null phase defaults to M; being non-empty, it then replaces the caller's
					' phase in the check after this branch.
					strFaseUc = Trim(IIf(IsDBNull(objUcFaturante.FASE), "M", objUcFaturante.FASE))
					intMicroGeracao = CShort(IIf(IsDBNull(objUcFaturante.MICRO_GERACAO), 0, objUcFaturante.MICRO_GERACAO))
					intIrrigacaoAquicultura = IIf(IsDBNull(objUcFaturante.IRRIGACAO_AQUICULTURA), 0, objUcFaturante.IRRIGACAO_AQUICULTURA)
					intTarifaBranca = IIf(IsDBNull(objUcFaturante.TARIFA_BRANCA), 0, objUcFaturante.TARIFA_BRANCA)
					blnFlgUc = IIf(IIf(IsDBNull(objUcFaturante.VECTOPROXMES), "N", objUcFaturante.VECTOPROXMES) = "S", True, False)
					' A null grouping code defaults to 1; it is compared with the mail-grouping
					' code to decide the postal charge.
					intAgrupamentoNF = IIf(IsDBNull(objUcFaturante.AGRUPA), 1, objUcFaturante.AGRUPA)
					strIsentoTaxaCorreio = objUcFaturante.ISENTO_TAXA_CORREIO
					strAgrupamentoZona = Trim(IIf(IsDBNull(objUcFaturante.AGRUPA_ZONA), "", objUcFaturante.AGRUPA_ZONA))
					strAgrupamentoLivro = Trim(IIf(IsDBNull(objUcFaturante.AGRUPA_LIVRO), "", objUcFaturante.AGRUPA_LIVRO))
					strAgrupamentoConta = Trim(IIf(IsDBNull(objUcFaturante.AGRUPA_CONTA), "", objUcFaturante.AGRUPA_CONTA))
					strAgencia = Trim(IIf(IsDBNull(objUcFaturante.AGENC), "", objUcFaturante.AGENC))
					strContaCorrente = Trim(IIf(IsDBNull(objUcFaturante.CC), "", objUcFaturante.CC))
					' A null bank uses a fixed code for one company sigla and an empty string
					' otherwise. A non-numeric code becomes bank 0 before the bank name is looked
					' up.
					str_Banco = Trim(IIf(IsDBNull(objUcFaturante.BANCO), IIf(gstrEmpresa_Sigla = "ALNETO", "416", ""), objUcFaturante.BANCO))
					intCodigoBanco = IIf(IsNumeric(str_Banco), str_Banco, 0)
					strNomeBanco = RetornaNomeBanco(intCodigoBanco)

					blnFlgUcMgd = GetValorTabela("", "", "", "", "", String.Format("SELECT COUNT(`mgd`.`cons_id`) > 0 " &
						"FROM `microgeracao_distribuida` `mgd` " &
						"LEFT JOIN `uc_faturamento` `ucg` ON `ucg`.`id` = `mgd`.`unid_id` AND `ucg`.`cons_id` = `mgd`.`cons_id` " &
						"LEFT JOIN `uc_faturamento` `ucv` ON `ucv`.`id` = `mgd`.`unid_id_d` AND `ucv`.`cons_id` = `mgd`.`cons_id_d` " &
						"WHERE COALESCE(`ucv`.`situacao`, IF(`mgd`.`supridora`, 'S', NULL), 'I') NOT IN ('I', 'D') AND " &
						"`mgd`.`unid_id_d` = {0} AND " &
						"`mgd`.`cons_id_d` = {1} AND " &
						"`mgd`.`cons_id` = IF(`mgd`.`supridora`, '', IF(`ucg`.`pessoa` = 'J' AND `ucv`.`pessoa` = 'J' AND MID(`ucg`.`cpf_cnpj`, 1, 10) = MID(`ucv`.`cpf_cnpj`, 1, 10), `mgd`.`cons_id`, {2}))", intUnidade, intConsumidor, intConsumidor))

					If aintTipoFaturamento = 1 Then
						'Caso seja fatura final existe a possibilidade das contas consolidadas ja terem sido canceladas pela geradora com isso a mesma não esta mais apta para calculo
						blnFlgUcMgd = GetValorTabela("", "", "", "", "", String.Format("SELECT COUNT(`mgd`.`cons_id`) > 0 " &
						   "FROM `microgeracao_distribuida` `mgd` " &
						   "LEFT JOIN `uc_faturamento` `ucg` ON `ucg`.`id` = `mgd`.`unid_id` AND `ucg`.`cons_id` = `mgd`.`cons_id` " &
						   "LEFT JOIN `uc_faturamento` `ucv` ON `ucv`.`id` = `mgd`.`unid_id_d` AND `ucv`.`cons_id` = `mgd`.`cons_id_d` " &
						   "WHERE COALESCE(`ucv`.`situacao`, IF(`mgd`.`supridora`, 'S', NULL), 'I') NOT IN ('I', 'D') AND " &
						   "`mgd`.`unid_id_d` = {0} AND " &
						   "`mgd`.`cons_id_d` = {1} AND " &
						   "`mgd`.`cons_id` = IF(`mgd`.`supridora`, '', IF(`ucg`.`pessoa` = 'J' AND `ucv`.`pessoa` = 'J' AND MID(`ucg`.`cpf_cnpj`, 1, 10) = MID(`ucv`.`cpf_cnpj`, 1, 10), `mgd`.`cons_id`, {2}))", intUnidade, intConsumidor, intConsumidor))
					End If

					' Nothing resets lngCountMedia inside the loop, so once any row flags the unit
					' it stays 1 for the rest of the invoice.
					If blnFlgUcMgd = True Then
						lngCountMedia = 1
					End If

					'N se achar alguma nota ou Uc que é S Habilitar a Media
					If ((intMicroGeracao = 1) Or lngCountMedia = 1) Then
						blnFlgMedia = True
					Else
						blnFlgMedia = False
					End If

				Next
			Else
				' No UC row was found. The ids, class and route come from the arguments, and the
				' remaining attributes are fetched one field at a time. The note-level flags and
				' bank data are taken from the cancelled note identified by adblNumNfCanc and
				' astrMesAnoCanc.
				intUnidade = alngUnidId
				intConsumidor = alngConsId
				lngCPF = GetMatriculaSocio(intConsumidor)
				strClasse = astrClasse

				strRota = astrRota

				' Backslashes and single quotes are doubled before the month is embedded in the
				' filter strings, so a value containing a quote stays inside its literal.
				Dim strMesAnoCancSql As String = Replace(Replace(astrMesAnoCanc, "\", "\\"), "'", "''")

				strCPFCNPJ = GetValorTabela("consum", "cpf_cnpj", String.Format("consreg = '{0}'", intConsumidor))
				strInsc = GetValorTabela("consum", "ie", String.Format("consreg = '{0}'", intConsumidor))
				strEnderInstal = GetValorTabela("uc_faturamento", "codend", String.Format("id = '{0}'", intUnidade))
				strCodCidade = GetValorTabela("uc_faturamento", "codcidade", String.Format("id = '{0}'", intUnidade))
				strCidadeInstal = GetValorTabela("uc_faturamento", "cidade", String.Format("id = '{0}'", intUnidade))
				strUfInstal = GetValorTabela("uc_faturamento", "uf", String.Format("id = '{0}'", intUnidade))
				strIsento = GetValorTabela("uc_faturamento", "isento", String.Format("id = '{0}'", intUnidade))
				strIlum = GetValorTabela("uc_faturamento", "ilum", String.Format("id = '{0}'", intUnidade))
				strReativo = GetValorTabela("uc_faturamento", "isentoreativo", String.Format("id = '{0}'", intUnidade))
				strPagamentoGoverno = GetValorTabela("uc_faturamento", "pagto_governo", String.Format("id = '{0}'", intUnidade))
				strJul2010 = GetValorTabela("uc_faturamento", "jul2010", String.Format("id = '{0}'", intUnidade))
				strRes694 = GetValorTabela("uc_faturamento", "res694", String.Format("id = '{0}'", intUnidade))
				strFaseUc = astrFase
				blnFlgUc = IIf(GetValorTabela("uc_faturamento", "vectoproxmes", String.Format("id = '{0}'", intUnidade)) = "S", True, False)
				intMicroGeracao = GetValorTabela("nf", "micro_geracao", String.Format("numnf = '{0}' AND mesano = '{1}'", adblNumNfCanc, strMesAnoCancSql))
				intIrrigacaoAquicultura = GetValorTabela("nf", "irrigacao_aquicultura", String.Format("numnf = '{0}' AND mesano = '{1}'", adblNumNfCanc, strMesAnoCancSql))
				intTarifaBranca = GetValorTabela("nf", "tarifa_branca", String.Format("numnf = '{0}' AND mesano = '{1}'", adblNumNfCanc, strMesAnoCancSql))
				intAgrupamentoNF = GetValorTabela("nf", "agrupa", String.Format("numnf = '{0}' AND mesano = '{1}'", adblNumNfCanc, strMesAnoCancSql))
				strIsentoTaxaCorreio = CBool(GetValorTabela("uc_faturamento", "isento_taxa_correio", String.Format("id = '{0}'", intUnidade)))
				strAgencia = GetValorTabela("nf", "agencia", String.Format("numnf = '{0}' AND mesano = '{1}'", adblNumNfCanc, strMesAnoCancSql))
				strContaCorrente = GetValorTabela("nf", "conta_corrente", String.Format("numnf = '{0}' AND mesano = '{1}'", adblNumNfCanc, strMesAnoCancSql))
				str_Banco = GetValorTabela("nf", "banco_fatur", String.Format("numnf = '{0}' AND mesano = '{1}'", adblNumNfCanc, strMesAnoCancSql))
				intCodigoBanco = IIf(IsNumeric(str_Banco), str_Banco, 0)
				strNomeBanco = RetornaNomeBanco(intCodigoBanco)
				' Here the distributed-generation flag is read from the cancelled note's stored
				' column instead of from the link query.
				blnFlgUcMgd = GetValorTabela("nf", "micro_geracao_distribuida", String.Format("numnf = '{0}' AND mesano = '{1}'", adblNumNfCanc, strMesAnoCancSql), False)
				If blnFlgUcMgd = True Then
					lngCountMedia = 1
				End If

				'N se achar alguma nota ou Uc que é S Habilitar a Media
				If ((intMicroGeracao = 1) Or lngCountMedia = 1) Then
					blnFlgMedia = True
				Else
					blnFlgMedia = False
				End If

			End If

			' A non-empty UC phase replaces the phase argument. strFase is what the header stores
			' and what the consumption calculators receive.
			If Not strFaseUc = String.Empty Then
				If Not strFase = strFaseUc Then
					strFase = strFaseUc
				End If

			End If

			strAgrupamentoRota = String.Empty
			' Only type 0 billing with all three grouping keys filled asks
			' RetornaAgrupamentoFatura for a grouped route.
			If aintTipoFaturamento = 0 Then
				If Not strAgrupamentoZona = String.Empty And Not strAgrupamentoLivro = String.Empty And Not strAgrupamentoConta = String.Empty Then
					strAgrupamentoRota = RetornaAgrupamentoFatura(strAgrupamentoZona, strAgrupamentoLivro, strAgrupamentoConta)
				End If
			End If

			' The last character marks where the route came from: 0 when the caller's route is
			' used, 1 when a grouped route was found. Example: route 12345678 with no grouping
			' becomes 123456780.
			If Len(strAgrupamentoRota) = 0 Then
				strAgrupamentoRota = astrRota & "0"
			Else
				strAgrupamentoRota += "1"
			End If

			If (aintTipoFaturamento = 0) Then
				' The mail-charge settings come from class fields in API mode and from the form in
				' FORM mode. The charge is inserted only when the UC grouping code equals the mail
				' grouping code, charging is set to S and the UC is not exempt from the postal
				' fee.
				If (stringLocalProjeto.ToUpper = "API") Then
					'Inicio Correio
					If (intAgrupamentoNF = stringCodigoAgrupamentoCorreio AndAlso stringAgrupaCobrarCorreio = "S" AndAlso strIsentoTaxaCorreio = 0) Then
						InsereCorreio(astrZona, astrLivro, astrConta, intConsumidor, intUnidade, astrMesAnoCanc)
					End If
				ElseIf (stringLocalProjeto.ToUpper = "FORM") Then
					If (intAgrupamentoNF = frmVerifContaGBNovo.istrCodigoAgrupamentoCorreio AndAlso frmVerifContaGBNovo.istrAgrupaCobrarCorreio = "S" AndAlso strIsentoTaxaCorreio = 0) Then
						InsereCorreio(astrZona, astrLivro, astrConta, intConsumidor, intUnidade, astrMesAnoCanc)
					End If
				End If
				'Final Correio
				If ((adblConsLid <= 50) And (strPagamentoGoverno = "S")) Then
					strPagamentoGoverno = "S"
				Else
					strPagamentoGoverno = "N"
				End If
			End If

			strClassRef = strClasse
			' For classes starting with 9 the low-income check runs, and a False result puts
			' strClassRef back to strClasse. Any other value can therefore remain only when the
			' check returns True.
			If Left(strClassRef, 1) = "9" Then
				If Not isBaixaRenda_Novo(intConsumidor, intUnidade, adteLAtual, strClassRef) Then
					strClassRef = strClasse
				End If
			Else
				strClassRef = strClasse
			End If

			' intAnoMes is a yyyyMM number. The last-day calculation below splits it into its
			' first four and last two digits, and the IBS/CBS check compares it as an integer.
			intAnoMes = Monta_MesAno_Civil(strClassRef)
			strCodigoRegraEspecial = String.Empty
			If (stringLocalProjeto.ToUpper = "API") Then
				objEntidadeNF.ZONA = astrZona
				objEntidadeNF.LIVRO = astrLivro
				objEntidadeNF.CONTA = astrConta
				' The last four and first two characters of the MM/yyyy billing month form a
				' yyyyMM integer, which is the form MESANO_REF takes throughout this method.
				objEntidadeNF.MESANO_REF = CInt(Right(stringMesAnoFaturamento, 4) & Left(stringMesAnoFaturamento, 2))
				objEntidadeNF.ANOMES_FAT = intAnoMes
				objEntidadeNF.MESANO = stringMesAnoFaturamento
				objEntidadeNF.CONS_ID = intConsumidor
				objEntidadeNF.UNID_ID = intUnidade
				objEntidadeNF.GRUPO = "B"
				If aintTipoFaturamento = 2 Then
					objEntidadeNF.FLGMEDFAT = "S"
				Else
					objEntidadeNF.FLGMEDFAT = "N"
				End If
				If aintTipoFaturamento = 1 Then
					objEntidadeNF.FATURA_FINAL = 1
				Else
					objEntidadeNF.FATURA_FINAL = 0
				End If
				' Select_25 looks for a note already created for this account, month and billing
				' type. Finding one switches the save to UPDATE and reuses its number, NSU and
				' ITENSSERV rule code.
				rsConsulta = objRepositorioNF.Select_25(objEntidadeNF)

				If rsConsulta.Count <> 0 Then
					For Each objNfPai As entidadeNf In rsConsulta

						doubleNumeroNF = IIf(IsDBNull(objNfPai.NUMNF), 0, objNfPai.NUMNF)
						doubleNSU = IIf(IsDBNull(objNfPai.NSU), 0, objNfPai.NSU)
						strCodigoRegraEspecial = Trim(IIf(IsDBNull(objNfPai.ITENSSERV), "", objNfPai.ITENSSERV))

						' In SC, a reused note without an NSU takes the next value from the config
						' counter; elsewhere the NSU read from the note is kept.
						If gstrEmpresa_UF = "SC" And doubleNSU < 1 Then
							doubleNSU = CDbl(GetConfig("ultimo.nr.nsu")) + 1
						End If

					Next

					strInserirNota = "UPDATE"

				Else

					' A new note takes the next number from a config counter chosen by company
					' sigla and installation UF. One sigla uses the RJ counter only for RJ, a
					' second uses the RJ or MG counter, and every other sigla uses the single
					' shared counter.
					If gstrEmpresa_Sigla.ToUpper = "PRIBENIA" Then

						If (strUfInstal = "RJ") Then
							doubleNumeroNF = Val(GetConfig("ultimo.nr.fiscal.rj")) + 1
						End If

					ElseIf gstrEmpresa_Sigla.ToUpper = "ALNETO" Then
						If (strUfInstal = "RJ") Then
							doubleNumeroNF = Val(GetConfig("ultimo.nr.fiscal.rj")) + 1
						Else
							If (strUfInstal = "MG") Then
								doubleNumeroNF = Val(GetConfig("ultimo.nr.fiscal.mg")) + 1
							End If
						End If
					Else
						doubleNumeroNF = Val(GetConfig("ultimo.nr.fiscal")) + 1
					End If
					If gstrEmpresa_UF = "SC" Then
						doubleNSU = CDbl(GetConfig("ultimo.nr.nsu")) + 1
					End If

					objEntidadeNF.NUMNF = doubleNumeroNF
					objEntidadeNF.MESANO_REF = CInt(Right(stringMesAnoFaturamento, 4) & Left(stringMesAnoFaturamento, 2))
					' SelectCount_4 checks whether the candidate number already exists in the
					' month. If it does, the number moves up by one, only once, and the NSU
					' advances in SC or resets to 0 elsewhere.
					rsNF = objRepositorioNF.SelectCount_4(objEntidadeNF)

					If Not rsNF.Rows.Count = 0 Then
						doubleNumeroNF = doubleNumeroNF + 1
						If gstrEmpresa_UF = "SC" Then
							doubleNSU = doubleNSU + 1
						Else
							doubleNSU = 0
						End If
					End If

					strInserirNota = "INSERT"
				End If
				objEntidadeNF.NUMNF = doubleNumeroNF
				' An NSU below 1 is stored as 0.
				objEntidadeNF.NSU = IIf(doubleNSU < 1, 0, doubleNSU)
				objEntidadeNF.MESANO = stringMesAnoFaturamento
				objEntidadeNF.MESANO_REF = CInt(Right(stringMesAnoFaturamento, 4) & Left(stringMesAnoFaturamento, 2))
				objEntidadeNF.ANOMES_FAT = intAnoMes
				objEntidadeNF.CODCLAS = strClassRef
				objEntidadeNF.DATAVENC = dteVctoReal
				objEntidadeNF.DATALEIT = adteLAtual
				objEntidadeNF.DATALEITANT = adteLAnter
				objEntidadeNF.DATAPROXLEIT = adteLProxi
				objEntidadeNF.DATAAPR = adteAprest
				objEntidadeNF.DATAEM = adteEmissao
				objEntidadeNF.ZONA = astrZona
				objEntidadeNF.LIVRO = astrLivro
				objEntidadeNF.CONTA = astrConta

				' The caller's route wins; the UC route is the fallback when the argument is
				' empty.
				objEntidadeNF.ROTA = IIf(astrRota = "", strRota, astrRota)
				objEntidadeNF.CONS_ID = intConsumidor
				objEntidadeNF.UNID_ID = intUnidade
				objEntidadeNF.MICRO_GERACAO = intMicroGeracao
				objEntidadeNF.IRRIGACAO_AQUICULTURA = intIrrigacaoAquicultura
				objEntidadeNF.TARIFA_BRANCA = intTarifaBranca
				' MICRO_GERACAO_CONVENIO_SEFAZ is 1 when the unit generates or receives credit,
				' while MICRO_GERACAO_DISTRIBUIDA is 1 only when it receives.
				objEntidadeNF.MICRO_GERACAO_CONVENIO_SEFAZ = If(blnFlgMedia, 1, 0)
				objEntidadeNF.MICRO_GERACAO_DISTRIBUIDA = lngCountMedia
				objEntidadeNF.CFOP = adblCfop
				objEntidadeNF.TA = astrGruTar
				objEntidadeNF.GRUPO = "B"
				objEntidadeNF.FASE = strFase
				objEntidadeNF.TENSAO = strTensao

				objEntidadeNF.BANARREC = intCodigoBanco
				' Three company siglas bill through fixed bank codes. Any other sigla formats the
				' UC bank as three digits, so bank 1 becomes 001 and an unknown bank becomes 000.
				objEntidadeNF.BANCO_FATUR = If((gstrEmpresa_Sigla = "NORSAVEL"), "151", If((gstrEmpresa_Sigla = "PRITAVEX"), "012", If(gstrEmpresa_Sigla = "ALNETO", "416", Format(intCodigoBanco, "000"))))
				' Single quotes in the bank name are backslash-escaped before storage.
				objEntidadeNF.BANIDENT = Replace(strNomeBanco, "'", "\'")

				objEntidadeNF.NUM_MED = astrNumMed
				' The Double is turned into text and a decimal comma is swapped for a dot, so 1,5
				' under a comma culture is stored as 1.5.
				objEntidadeNF.CONST_MED = Replace(adblFpmMed, ",", ".")
				objEntidadeNF.AGRUPA = intAgrupamentoNF
				objEntidadeNF.AGRUPA_ROTA = strAgrupamentoRota
				' The grouping book is the first four characters of the suffixed route, and the
				' grouping sequence is the whole suffixed route.
				objEntidadeNF.AGRUPA_CADERNO = Left(IIf(Not strAgrupamentoRota = "", strAgrupamentoRota, "0000"), 4)
				objEntidadeNF.AGRUPA_SEQUENCIA = IIf(Not strAgrupamentoRota = "", strAgrupamentoRota, "000000000")

				' Book and book sequence are the first and last four characters of the route,
				' preferring the argument, then the UC route, then 0000. Route 12345678 gives 1234
				' and 5678.
				objEntidadeNF.CADERNO = Left(IIf(Not astrRota = "", astrRota, IIf(Not strRota = "", strRota, "0000")), 4)
				objEntidadeNF.CADERNO_SEQUENCIA = Right(IIf(Not astrRota = "", astrRota, IIf(Not strRota = "", strRota, "0000")), 4)

				objEntidadeNF.ROTA_QUATRO = Left(IIf(Not astrRota = "", astrRota, IIf(Not strRota = "", strRota, "0000")), 4)
				objEntidadeNF.PAG_GOV = strPagamentoGoverno
				objEntidadeNF.AGENCIA = strAgencia
				objEntidadeNF.CONTA_CORRENTE = strContaCorrente
				objEntidadeNF.CPF_CNPJ = strCPFCNPJ
				objEntidadeNF.MENSAGEM_BANDEIRA = " "
				' Type 2 carries the cancelled note's number and month, while types 0 and 1 store
				' 0 and a single space. For type 2, FATURA_FINAL keeps the 0 set before the
				' lookup.
				If aintTipoFaturamento = 2 Then
					objEntidadeNF.FLGMEDFAT = "S"
					objEntidadeNF.CANCELADA_NUMNF = adblNumNfCanc
					objEntidadeNF.CANCELADA_MESANO = astrMesAnoCanc

				ElseIf aintTipoFaturamento = 1 Then
					objEntidadeNF.FATURA_FINAL = 1
					objEntidadeNF.FLGMEDFAT = "N"
					objEntidadeNF.CANCELADA_NUMNF = 0
					objEntidadeNF.CANCELADA_MESANO = " "
				Else
					objEntidadeNF.FATURA_FINAL = 0
					objEntidadeNF.FLGMEDFAT = "N"
					objEntidadeNF.CANCELADA_NUMNF = 0
					objEntidadeNF.CANCELADA_MESANO = " "
				End If

				'    ************************************************************
				'    26/09/2019 - para atender o processamento da nova
				'                 sefaz notas referenciadas
				'                 Urgente N.T nº: 2019.001

				objEntidadeNF.SGDENVIO = "P"
				objEntidadeNF.UF = strUfInstal
				strIBGEInsc = fRetornaIBGE(strCodCidade)
				objEntidadeNF.IBGE = strIBGEInsc
				' Counters are written back only after the insert call, and an update leaves them
				' untouched. The counter written matches the one read above for the same sigla and
				' UF.
				If strInserirNota.ToUpper = "INSERT" Then
					objRepositorioNF.Insert_3(objEntidadeNF)

					If gstrEmpresa_Sigla.ToUpper = "PRIBENIA" Then
						If (strUfInstal = "RJ") Then
							SetConfig("ultimo.nr.fiscal.rj", "STRING", doubleNumeroNF)
						End If

					ElseIf gstrEmpresa_Sigla.ToUpper = "ALNETO" Then
						If (strUfInstal = "RJ") Then
							SetConfig("ultimo.nr.fiscal.rj", "STRING", doubleNumeroNF)

						Else
							If (strUfInstal = "MG") Then
								SetConfig("ultimo.nr.fiscal.mg", "STRING", doubleNumeroNF)
							End If
						End If
					Else
						SetConfig("ultimo.nr.fiscal", "STRING", doubleNumeroNF)
					End If

					If gstrEmpresa_UF = "SC" Then
						' Str puts a leading space before a non-negative number, and Trim removes
						' it before the NSU is saved.
						SetConfig("ultimo.nr.nsu", "STRING", Trim(Str(doubleNSU)))
					End If
				ElseIf strInserirNota.ToUpper = "UPDATE" Then
					objRepositorioNF.Update_1(objEntidadeNF)
				End If
			ElseIf stringLocalProjeto.ToUpper() = "FORM" Then
				' The FORM path mirrors the API path with the transition entity and repository. It
				' keeps the note number and NSU in frmVerifContaGBNovo.idblNumNf and idblNsuNr,
				' which the progress message below also reads.
				objEntidadeNFTransicao.ZONA = astrZona
				objEntidadeNFTransicao.LIVRO = astrLivro
				objEntidadeNFTransicao.CONTA = astrConta
				objEntidadeNFTransicao.MESANO_REF = CInt(Right(stringMesAnoFaturamento, 4) & Left(stringMesAnoFaturamento, 2))
				objEntidadeNFTransicao.ANOMES_FAT = intAnoMes
				objEntidadeNFTransicao.MESANO = stringMesAnoFaturamento
				objEntidadeNFTransicao.CONS_ID = intConsumidor
				objEntidadeNFTransicao.UNID_ID = intUnidade
				objEntidadeNFTransicao.GRUPO = "B"

				If aintTipoFaturamento = 2 Then
					objEntidadeNFTransicao.FLGMEDFAT = "S"
					objEntidadeNFTransicao.CANCELADA_NUMNF = adblNumNfCanc
					objEntidadeNFTransicao.CANCELADA_MESANO = astrMesAnoCanc
				Else
					objEntidadeNFTransicao.FLGMEDFAT = "N"
				End If
				If aintTipoFaturamento = 1 Then
					objEntidadeNFTransicao.FATURA_FINAL = 1
				Else
					objEntidadeNFTransicao.FATURA_FINAL = 0
				End If
				rsConsulta = objRepositorioNFTransicao.Select_8(objEntidadeNFTransicao)

				If rsConsulta.Count <> 0 Then
					For Each objFormNfTransicao As entidadeNfTransicao In rsConsulta

						frmVerifContaGBNovo.idblNumNf = IIf(IsDBNull(objFormNfTransicao.NUMNF), 0, objFormNfTransicao.NUMNF)
						frmVerifContaGBNovo.idblNsuNr = IIf(IsDBNull(objFormNfTransicao.NSU), 0, objFormNfTransicao.NSU)
						strCodigoRegraEspecial = Trim(IIf(IsDBNull(objFormNfTransicao.ITENSSERV), "", objFormNfTransicao.ITENSSERV))

						If gstrEmpresa_UF = "SC" And frmVerifContaGBNovo.idblNsuNr < 1 Then

							frmVerifContaGBNovo.idblNsuNr = CDbl(GetConfig("ultimo.nr.nsu")) + 1
						End If

					Next

					strInserirNota = "UPDATE"

				Else

					If gstrEmpresa_Sigla.ToUpper = "PRIBENIA" Then
						' In this path the first sigla reads the RJ counter for any UF; the
						' write-back after insert happens only when the UF is RJ.
						frmVerifContaGBNovo.idblNumNf = Val(GetConfig("ultimo.nr.fiscal.rj")) + 1
					ElseIf gstrEmpresa_Sigla.ToUpper = "ALNETO" Then
						If (strUfInstal = "RJ") Then
							frmVerifContaGBNovo.idblNumNf = Val(GetConfig("ultimo.nr.fiscal.rj")) + 1
						Else
							If (strUfInstal = "MG") Then
								frmVerifContaGBNovo.idblNumNf = Val(GetConfig("ultimo.nr.fiscal.mg")) + 1
							End If
						End If
					Else
						frmVerifContaGBNovo.idblNumNf = Val(GetConfig("ultimo.nr.fiscal")) + 1
					End If
					If gstrEmpresa_UF = "SC" Then
						frmVerifContaGBNovo.idblNsuNr = CDbl(GetConfig("ultimo.nr.nsu")) + 1
					End If

					objEntidadeNFTransicao.NUMNF = frmVerifContaGBNovo.idblNumNf

					objEntidadeNFTransicao.MESANO_REF = CInt(Right(stringMesAnoFaturamento, 4) & Left(stringMesAnoFaturamento, 2))
					' SelectCount_2 does what SelectCount_4 does on the API path: one collision
					' check and at most one step forward.
					rsNF = objRepositorioNFTransicao.SelectCount_2(objEntidadeNFTransicao)

					If Not rsNF.Rows.Count = 0 Then
						frmVerifContaGBNovo.idblNumNf = frmVerifContaGBNovo.idblNumNf + 1
						If gstrEmpresa_UF = "SC" Then
							frmVerifContaGBNovo.idblNsuNr = frmVerifContaGBNovo.idblNsuNr + 1
						Else
							frmVerifContaGBNovo.idblNsuNr = 0
						End If
					End If

					strInserirNota = "INSERT"
				End If
				objEntidadeNFTransicao.NUMNF = frmVerifContaGBNovo.idblNumNf
				objEntidadeNFTransicao.NSU = IIf(frmVerifContaGBNovo.idblNsuNr < 1, 0, frmVerifContaGBNovo.idblNsuNr)
				objEntidadeNFTransicao.MESANO = stringMesAnoFaturamento
				objEntidadeNFTransicao.MESANO_REF = CInt(Right(stringMesAnoFaturamento, 4) & Left(stringMesAnoFaturamento, 2))
				objEntidadeNFTransicao.ANOMES_FAT = intAnoMes
				objEntidadeNFTransicao.CODCLAS = strClassRef
				objEntidadeNFTransicao.DATAVENC = dteVctoReal
				objEntidadeNFTransicao.DATALEIT = adteLAtual
				objEntidadeNFTransicao.DATALEITANT = adteLAnter
				objEntidadeNFTransicao.DATAPROXLEIT = adteLProxi
				objEntidadeNFTransicao.DATAAPR = adteAprest
				objEntidadeNFTransicao.DATAEM = adteEmissao
				objEntidadeNFTransicao.ZONA = astrZona
				objEntidadeNFTransicao.LIVRO = astrLivro
				objEntidadeNFTransicao.CONTA = astrConta

				objEntidadeNFTransicao.ROTA = IIf(astrRota = "", strRota, astrRota)
				objEntidadeNFTransicao.CONS_ID = intConsumidor
				objEntidadeNFTransicao.UNID_ID = intUnidade
				objEntidadeNFTransicao.MICRO_GERACAO = intMicroGeracao
				objEntidadeNFTransicao.IRRIGACAO_AQUICULTURA = intIrrigacaoAquicultura
				objEntidadeNFTransicao.TARIFA_BRANCA = intTarifaBranca
				objEntidadeNFTransicao.MICRO_GERACAO_CONVENIO_SEFAZ = If(blnFlgMedia, 1, 0)
				objEntidadeNFTransicao.MICRO_GERACAO_DISTRIBUIDA = lngCountMedia
				objEntidadeNFTransicao.CFOP = adblCfop
				objEntidadeNFTransicao.TA = astrGruTar
				objEntidadeNFTransicao.GRUPO = "B"
				objEntidadeNFTransicao.FASE = strFase
				objEntidadeNFTransicao.TENSAO = strTensao

				objEntidadeNFTransicao.BANARREC = intCodigoBanco
				objEntidadeNFTransicao.BANCO_FATUR = If((gstrEmpresa_Sigla = "NORSAVEL"), "151", If((gstrEmpresa_Sigla = "PRITAVEX"), "012", If(gstrEmpresa_Sigla = "ALNETO", "416", Format(intCodigoBanco, "000"))))
				objEntidadeNFTransicao.BANIDENT = Replace(strNomeBanco, "'", "\'")

				objEntidadeNFTransicao.NUM_MED = astrNumMed
				objEntidadeNFTransicao.CONST_MED = Replace(adblFpmMed, ",", ".")
				objEntidadeNFTransicao.AGRUPA = intAgrupamentoNF
				objEntidadeNFTransicao.AGRUPA_ROTA = strAgrupamentoRota
				objEntidadeNFTransicao.AGRUPA_CADERNO = Left(IIf(Not strAgrupamentoRota = "", strAgrupamentoRota, "0000"), 4)
				objEntidadeNFTransicao.AGRUPA_SEQUENCIA = IIf(Not strAgrupamentoRota = "", strAgrupamentoRota, "000000000")

				objEntidadeNFTransicao.CADERNO = Left(IIf(Not astrRota = "", astrRota, IIf(Not strRota = "", strRota, "0000")), 4)
				objEntidadeNFTransicao.CADERNO_SEQUENCIA = Right(IIf(Not astrRota = "", astrRota, IIf(Not strRota = "", strRota, "0000")), 4)

				objEntidadeNFTransicao.ROTA_QUATRO = Left(IIf(Not astrRota = "", astrRota, IIf(Not strRota = "", strRota, "0000")), 4)
				objEntidadeNFTransicao.PAG_GOV = strPagamentoGoverno
				objEntidadeNFTransicao.AGENCIA = strAgencia
				objEntidadeNFTransicao.CONTA_CORRENTE = strContaCorrente
				objEntidadeNFTransicao.CPF_CNPJ = strCPFCNPJ
				objEntidadeNFTransicao.MENSAGEM_BANDEIRA = " "
				If aintTipoFaturamento = 2 Then
					objEntidadeNFTransicao.FATURA_FINAL = 0
					objEntidadeNFTransicao.FLGMEDFAT = "S"
					objEntidadeNFTransicao.CANCELADA_NUMNF = adblNumNfCanc
					objEntidadeNFTransicao.CANCELADA_MESANO = astrMesAnoCanc
				ElseIf aintTipoFaturamento = 1 Then
					objEntidadeNFTransicao.FATURA_FINAL = 1
					objEntidadeNFTransicao.FLGMEDFAT = "N"
					objEntidadeNFTransicao.CANCELADA_NUMNF = 0
					objEntidadeNFTransicao.CANCELADA_MESANO = " "
				Else
					objEntidadeNFTransicao.FATURA_FINAL = 0
					objEntidadeNFTransicao.FLGMEDFAT = "N"
					objEntidadeNFTransicao.CANCELADA_NUMNF = 0
					objEntidadeNFTransicao.CANCELADA_MESANO = " "
				End If

				'    ************************************************************
				'    26/09/2019 - para atender o processamento da nova
				'                 sefaz notas referenciadas
				'                 Urgente N.T nº: 2019.001

				objEntidadeNFTransicao.SGDENVIO = "P"
				objEntidadeNFTransicao.UF = strUfInstal
				strIBGEInsc = fRetornaIBGE(strCodCidade)
				objEntidadeNFTransicao.IBGE = strIBGEInsc

				' Only the transition header stores the registration returned by
				' GetMatriculaSocio.
				objEntidadeNFTransicao.MATRICULA = lngCPF

				If strInserirNota.ToUpper = "INSERT" Then
					objRepositorioNFTransicao.Insert_1(objEntidadeNFTransicao)

					If gstrEmpresa_Sigla.ToUpper = "PRIBENIA" Then
						If (strUfInstal = "RJ") Then
							SetConfig("ultimo.nr.fiscal.rj", "STRING", frmVerifContaGBNovo.idblNumNf)

						End If
					ElseIf gstrEmpresa_Sigla.ToUpper = "ALNETO" Then
						If (strUfInstal = "RJ") Then
							SetConfig("ultimo.nr.fiscal.rj", "STRING", frmVerifContaGBNovo.idblNumNf)
						Else
							If (strUfInstal = "MG") Then
								SetConfig("ultimo.nr.fiscal.mg", "STRING", frmVerifContaGBNovo.idblNumNf)
							End If
						End If
					Else
						SetConfig("ultimo.nr.fiscal", "STRING", frmVerifContaGBNovo.idblNumNf)
					End If

					If gstrEmpresa_UF = "SC" Then
						SetConfig("ultimo.nr.nsu", "STRING", Trim(Str(frmVerifContaGBNovo.idblNsuNr)))
					End If
				ElseIf strInserirNota.ToUpper = "UPDATE" Then
					objRepositorioNFTransicao.Update_5(objEntidadeNFTransicao)
				End If
			End If


			' The caller's counter counts headers written by this method and moves before any item
			' is calculated.
			alngQtdeFaturasGeradas = alngQtdeFaturasGeradas + 1
			If (stringLocalProjeto.ToUpper = "FORM" And Not ablnFaturaMobile) Then
				frmVerifContaGBNovo.SetAvisos("[" & astrZona & "." & astrLivro & "." & astrConta & "]:  Calculando a Fatura: " & frmVerifContaGBNovo.idblNumNf)
			End If

			' These class-level accumulators and GD tariff fields carry values between invoices.
			' They are zeroed after the header is saved and before any calculator adds to them.
			doubleTotalNota = 0
			doubleTotalLiquido = 0
			doubleTotalBICMS = 0
			doubleTotalBICMS1 = 0
			doubleTotalBICMSPISCOFINS = 0
			doubleTotalBICMSPISCOFINS1 = 0
			doubleTotalBPis = 0
			doubleTotalBCof = 0
			doubleTotalValorBaseCip = 0
			idblDescontoGD_tusd = 0
			idblDescontoGD_te = 0
			idblTarifaSCEE_GDII_tusd = 0
			idblTarifaSCEE_GDII_te = 0

			' Both tariffs are prorated between the previous and current reading dates; only the
			' B1 value is divided by 1000.
			doubleTarCons_B1 = TarifaProporcional(adteLAnter, adteLAtual, "01B1011101", 3, "", 0) / 1000
			doubleTarCons_B4 = TarifaProporcional(adteLAnter, adteLAtual, "01B4011101", 3, "", 0)


			' In FORM mode the form's tariff grid is emptied so the previous invoice's rows do not
			' mix with this one's.
			If (stringLocalProjeto.ToUpper = "FORM") Then
				frmVerifContaGBNovo.mfg_GradeItensTarifab.Rows = 0
				frmVerifContaGBNovo.mfg_GradeItensTarifab.Clear()

			End If

			' The generation profile is read from gd_tipo using the argument ids rather than the
			' loaded ones. A receiving unit with no row of its own falls back to its generator's
			' profile through microgeracao_distribuida. A NULL perfil reads as 2, an empty result
			' becomes 2, and units outside GD get 0.
			If (intMicroGeracao = 1) Or lngCountMedia = 1 Then

				'-----Buscar o Tipo de Fornecimento da UC Geradora
				Dim intTipoPerfilUCGD As Object = GetValorTabela("", "", "", "", "", String.Format("SELECT IFNULL(`perfil`, 2) FROM `gd_tipo` WHERE `unid_id` = '{0}' AND `cons_id` = '{1}' ", alngUnidId, alngConsId))
				If intTipoPerfilUCGD = "" And lngCountMedia = 1 Then

					intTipoPerfilUCGD = GetValorTabela("", "", "", "", "", String.Format("SELECT IFNULL(`perfil`, 2) FROM `microgeracao_distribuida` LEFT JOIN `gd_tipo` ON `microgeracao_distribuida`.`unid_id` = `gd_tipo`.`unid_id` AND `microgeracao_distribuida`.`cons_id` = `gd_tipo`.`cons_id` WHERE `unid_id_d` = '{0}' AND `cons_id_d` = '{1}' ", alngUnidId, alngConsId))
				End If
				intCodigoModeloGD_Convertido = If(intTipoPerfilUCGD = "", 2, intTipoPerfilUCGD)

			Else
				intCodigoModeloGD_Convertido = 0
			End If

			' Builds day 1 of the billing month from intAnoMes and then replaces it with that
			' month's last day. Both steps parse day-first text, so they rely on the current
			' culture reading dd/MM/yyyy.
			dtmUltimoDiaMes = CDate("01/" & intAnoMes.ToString.Substring(4) & "/" & intAnoMes.ToString.Substring(0, 4))
			dtmUltimoDiaMes = UltimoDiaMes(Month(dtmUltimoDiaMes), Year(dtmUltimoDiaMes)) & "/" & Format(dtmUltimoDiaMes, "MM/yyyy")

			' Exactly one calculator runs, chosen in this order: class 9105 or 9110, then
			' irrigation, then tarifa branca, then the general calculator. A class 9105 unit with
			' irrigation therefore takes the BaixaII path.
			If strClassRef = "9105" Or strClassRef = "9110" Then
				Call CalcConsumoQuebradoGD_BaixaII(adblConsLid, adblConsFat, strClassRef, gstrEmpresa_UF, strInsc, adteLAnter, adteLAtual, adblFatorPotencia, strIsento, adblReversokWh, adblReversokWhFat, adblReversokWhRes, adblReversokWhRecebido, strReativo, adblIrrigantekWh, adblIrrigantekWhFat, lngCPF, intMicroGeracao, lngCountMedia, adblCustoConexao, intTarifaBranca, adblBrancakWhP, adblBrancakWhI, adblBrancakWhFP, ablValorMesAnt, strFase, intCodigoModeloGD_Convertido, intUnidade)
			ElseIf intIrrigacaoAquicultura = 1 Then
				Call CalcConsumoQuebradoGD_IrrigacaoII(adblConsLid, adblConsFat, strClassRef, gstrEmpresa_UF, strInsc, adteLAnter, adteLAtual, adblFatorPotencia, strIsento, adblReversokWh, adblReversokWhFat, adblReversokWhRes, adblReversokWhRecebido, strReativo, adblIrrigantekWh, adblIrrigantekWhFat, lngCPF, intMicroGeracao, lngCountMedia, adblCustoConexao, intTarifaBranca, adblBrancakWhP, adblBrancakWhI, adblBrancakWhFP, ablValorMesAnt, strFase, intCodigoModeloGD_Convertido, intUnidade)

			ElseIf intTarifaBranca = 1 Then
				Dim dtmCompetenciaBuscaSCEE As Object

				' The SCEE competence is intAnoMes for notes without a cancelled month, or the
				' cancelled month rewritten from MM/yyyy to yyyyMM. A cancelled month in any other
				' format makes ParseExact throw.
				dtmCompetenciaBuscaSCEE = If(astrMesAnoCanc = "", intAnoMes, DateTime.ParseExact(astrMesAnoCanc, "MM/yyyy", CultureInfo.InvariantCulture).ToString("yyyyMM"))

				Call CalcConsumoQuebradoGD_TarifaBranca(adblConsLid, adblConsFat, strClassRef, gstrEmpresa_UF, strInsc, adteLAnter, adteLAtual, adblFatorPotencia, strIsento, strReativo, adblIrrigantekWh, adblIrrigantekWhFat, lngCPF, intMicroGeracao, lngCountMedia, adblCustoConexao, intTarifaBranca, adblBrancakWhP, adblBrancakWhI, adblBrancakWhFP, strFase, intCodigoModeloGD_Convertido, intUnidade, adblKwhReversoPonta, adblKwhReversoIntermediario, adblKwhReversoForaPonta, dtmCompetenciaBuscaSCEE, intConsumidor)

			Else
				' Only the general calculator receives adblConsLidReal and
				' intIrrigacaoAquicultura.
				Call CalcConsumoQuebradoGD_Novo(adblConsLidReal, adblConsLid, adblConsFat, strClassRef, gstrEmpresa_UF, strInsc, adteLAnter, adteLAtual, adblFatorPotencia, strIsento, adblReversokWh, adblReversokWhFat, adblReversokWhRes, adblReversokWhRecebido, strReativo, adblIrrigantekWh, adblIrrigantekWhFat, lngCPF, intMicroGeracao, lngCountMedia, adblCustoConexao, intTarifaBranca, adblBrancakWhP, adblBrancakWhI, adblBrancakWhFP, ablValorMesAnt, strFase, intCodigoModeloGD_Convertido, intIrrigacaoAquicultura, intUnidade, True, False)

			End If

			' GD credit amounts are computed only for units outside tarifa branca that generate or
			' receive credit.
			If ((intMicroGeracao = 1) Or (lngCountMedia = 1)) And (intTarifaBranca = 0) Then

				' Sums valor over group B links where this unit is the generator, applying the
				' same situation and consumer-match rules as the flag query above.
				dblVlrGeracaoDistSCEE = GetValorTabela("", "", "", 0, "", String.Format(" SELECT COALESCE(SUM(`mgd`.`valor`), 0) AS `valor` " &
																			"FROM `microgeracao_distribuida` `mgd` " &
																			"LEFT JOIN `uc_faturamento` `ucg` ON `ucg`.`id` = `mgd`.`unid_id` AND `ucg`.`cons_id` = `mgd`.`cons_id` " &
																			"LEFT JOIN `uc_faturamento` `ucv` ON `ucv`.`id` = `mgd`.`unid_id_d` AND `ucv`.`cons_id` = `mgd`.`cons_id_d` " &
																			"WHERE COALESCE(`ucv`.`situacao`, IF(`mgd`.`supridora`, 'S', NULL), 'I') NOT IN ('I', 'D') AND " &
																			"`mgd`.`unid_id` = {0} AND " &
																			"`mgd`.`cons_id` = {1} AND " &
																			"`mgd`.`grupo` = 'B' AND " &
																			"`mgd`.`cons_id_d` = IF(`mgd`.`supridora`, '', IF(`ucg`.`pessoa` = 'J' AND `ucv`.`pessoa` = 'J' AND MID(`ucg`.`cpf_cnpj`, 1, 10) = MID(`ucv`.`cpf_cnpj`, 1, 10), `mgd`.`cons_id_d`, {2}))", intUnidade, intConsumidor, intConsumidor))

				' Sums valor over group B links where this unit receives credit. Unlike the query
				' above, it has no situation or supplier filter.
				dblVlrCreditoValorResidualSCEE = GetValorTabela("", "", "", 0, "", String.Format(" SELECT COALESCE(SUM(`mgd`.`valor`), 0) AS `valor` " &
																			"FROM `microgeracao_distribuida` `mgd` " &
																			"LEFT JOIN `uc_faturamento` `ucg` ON `ucg`.`id` = `mgd`.`unid_id` AND `ucg`.`cons_id` = `mgd`.`cons_id` " &
																			"LEFT JOIN `uc_faturamento` `ucv` ON `ucv`.`id` = `mgd`.`unid_id_d` AND `ucv`.`cons_id` = `mgd`.`cons_id_d` " &
																			"WHERE `mgd`.`unid_id_d` = {0} AND " &
																			"`mgd`.cons_id_d = {1} AND " &
																			"`mgd`.`grupo` = 'B' AND " &
																			"`mgd`.`cons_id` = IF(`ucg`.`pessoa` = 'J' AND `ucv`.`pessoa` = 'J' AND MID(`ucg`.`cpf_cnpj`, 1, 10) = MID(`ucv`.`cpf_cnpj`, 1, 10), `mgd`.`cons_id`, {2})", intUnidade, intConsumidor, intConsumidor))

				Dim dblMicroGeracaoReverso As Double = 0
				Dim dblMicroGeracaoConsumido As Double = 0

				' Reverse-meter kWh with rollover: when the current reading is below the previous
				' one, the register is taken to have wrapped at the previous reading's digit
				' count. Example: previous 9990 and current 15 give 9999 - 9990 + 1 + 15 = 25.
				' That is then multiplied by the meter constant and the carried residue is added.
				dblMicroGeracaoReverso = If((adblReversoLAtual >= adblReversoLAnter), (adblReversoLAtual - adblReversoLAnter), ((Math.Pow(10, Math.Truncate(adblReversoLAnter).ToString("0").Length) - 1) - adblReversoLAnter + 1 + adblReversoLAtual)) * adblFpmMed + adblReversokWhRes
				dblMicroGeracaoConsumido = adblReversokWh + adblReversokWhRecebido
				' Compensation is the generated excess over billed kWh times the summed share
				' percentage, rounded to whole units; below billed kWh it is 0. Example: 500
				' generated, 100 billed and 30 percent give 400 * 30 / 100 = 120.
				dblVlrCalculoRessarcimentoSCEE = Arredondar(If((dblMicroGeracaoReverso < adblReversokWhFat), 0, ((dblMicroGeracaoReverso - adblReversokWhFat) * dblVlrGeracaoDistSCEE) / 100), 0)
				' The not-consumed balance is reverse kWh (already including last month) plus
				' received kWh, minus the compensation and the billed kWh. With the figures above
				' and 300 consumed, it is 300 - 120 - 100 = 80.
				dblCalculoMicroGeracao_NãoConsumidoEspecial = dblMicroGeracaoConsumido - dblVlrCalculoRessarcimentoSCEE - adblReversokWhFat

				' The ICMS GD mode is 0 when the unit does not generate, 1 for a generator and 2
				' for a generator that also receives credit.
				intMicroGeracao_ICMS = If(intMicroGeracao = 1, If(lngCountMedia = 1, 2, 1), 0)

				' SalvaGD gets the received kWh in mode 0 and the computed reverse kWh otherwise.
				' Its reference date is the billing month's last day, or day 1 of the class field
				' t_str_MesAnoCancelada for type 2.
				SalvaGD(astrZona, astrLivro, astrConta, intConsumidor, intUnidade, adblConsLid, If(intMicroGeracao_ICMS = 0, adblReversokWhRecebido, dblMicroGeracaoReverso), adteLAtual, If(aintTipoFaturamento = 2, Date.Parse("01/" & t_str_MesAnoCancelada), dtmUltimoDiaMes), adblReversokWhFat, intTarifaBranca, dblVlrCalculoRessarcimentoSCEE, adblReversokWhFat, dblCalculoMicroGeracao_NãoConsumidoEspecial, intMicroGeracao_ICMS, ablValorMesAnt, adblReversokWhRecebido)
			End If

			If adblResiduokWh > 0 Then Call AdicionaGridItem("0302020998", adblResiduokWh)
			' Generators outside tarifa branca and receiving units use read kWh as the ICMS base;
			' tarifa branca uses the shared doubleConsAcumTarBranca; other units use billed kWh.
			' Irrigation billed kWh is added except for tarifa branca. Example: 300 read and 100
			' billed give a base of 300 for a GD unit and 100 otherwise.
			If (intMicroGeracao = 1 And intTarifaBranca = 0) Then
				Call CalcICMS(gstrEmpresa_UF, adblConsLid + adblIrrigantekWhFat, strInsc, strClassRef, strIsento)
			ElseIf intTarifaBranca = 1 Then
				Call CalcICMS(gstrEmpresa_UF, doubleConsAcumTarBranca, strInsc, strClassRef, strIsento)

			ElseIf ((intMicroGeracao = 1) Or blnFlgUcMgd) Then
				Call CalcICMS(gstrEmpresa_UF, adblConsLid + adblIrrigantekWhFat, strInsc, strClassRef, strIsento)
			Else
				Call CalcICMS(gstrEmpresa_UF, adblConsFat + adblIrrigantekWhFat, strInsc, strClassRef, strIsento)
			End If

			Call CalcPisCon(lngCPF, intMicroGeracao, intTarifaBranca)


			''-----------Outros Calculos

			If Not aintTipoFaturamento = 2 Then
				' Type 2 skips fees and agreements; its items come from CobrarItensFaturaCancelada
				' further down.
				Call CobrarTaxasb(astrZona, astrLivro, astrConta, intConsumidor, intUnidade)
			End If

			'----Não Refaturar os convenios antigos que não serão mais cobrados
			If aintTipoFaturamento = 0 Then
				' Old agreements are refreshed only in type 0 billing, and only when the config
				' value is anything other than N.
				If GetConfig("atualizar.conv.antigos") <> "N" Then
					Call AtualizarConveniosAntigos(astrZona, astrLivro, astrConta, intConsumidor, intUnidade)
				End If
			End If

			If Not aintTipoFaturamento = 2 Then
				Call CobrarConvenios(astrZona, astrLivro, astrConta, intConsumidor, intUnidade, objEntidadeNFTransicao.NUMNF, objEntidadeNFTransicao.ANOMES_FAT, adblNumNfCanc, astrMesAnoCanc)
			End If

			'    chamar o calculo de IP vendido...
			If (stringLocalProjeto.ToUpper = "API") Then
				' The CIP exemption flag for low-income classes comes from a class field in API
				' mode and from the form in FORM mode.
				stringCIPIsentoBaixaRendaAPI = stringCipIsentoBaixaRenda
			ElseIf (stringLocalProjeto.ToUpper = "FORM") Then
				stringCIPIsentoBaixaRendaAPI = frmVerifContaGBNovo.istrCipIsentoBaixaRenda
			End If

			If strIlum = "S" Then
				' Public lighting is charged for any class outside 9104, 9105 and 9106, and for
				' those three only when the exemption flag is N. The company sigla picks which
				' routine runs.
				If (strClassRef <> "9104" And strClassRef <> "9105" And strClassRef <> "9106") Or (stringCIPIsentoBaixaRendaAPI = "N" And (strClassRef = "9104" Or strClassRef = "9105" Or strClassRef = "9106")) Then
					If gstrEmpresa_Sigla = "PRITAVEX" Then
						' Right(Left(code, 6), 4) takes characters 3 to 6 of the city code, so
						' 12345678 gives 3456.
						Call CalcIlumPub_PRITAVEX(Right(Left(strCodCidade, 6), 4), strClassRef, adblConsLid, adteLAtual)
					ElseIf gstrEmpresa_Sigla = "PRIBENIA" Or gstrEmpresa_Sigla = "ALNETO" Then

						' For tarifa branca the lighting base is the sum of the peak, intermediate
						' and off-peak kWh instead of read kWh.
						If intTarifaBranca = 1 Then
							Call CalcIlumPub(Right(Left(strCodCidade, 6), 4), strClassRef, adblBrancakWhP + adblBrancakWhI + adblBrancakWhFP, adteLAtual, adblConsFat, strFase)
						Else
							Call CalcIlumPub(Right(Left(strCodCidade, 6), 4), strClassRef, adblConsLid, adteLAtual, adblConsFat, strFase)
						End If
					ElseIf gstrEmpresa_Sigla = "NORSAVEL" Then
						Call IluminacaoPublicaNORSAVEL(strCodCidade, strClassRef, adblConsLid, adteLAnter, adteLAtual, alngUnidId)
					End If
				End If

			End If
			If stringLocalProjeto.ToUpper = "API" Then
				strCalculaCodigoRegraEspecial = stringCalculaCodigoRegraEspecial
			ElseIf stringLocalProjeto.ToUpper = "FORM" Then
				strCalculaCodigoRegraEspecial = frmVerifContaGBNovo.istrCalculaCodigoRegraEspecial
			End If

			' VerificaMultasJuro  ----- Verifica se tem multa-juro congelada de contas vencidas nào pagas.
			' CobrarMultaCtavencida ----- Cobra a multa-Juro de conats vencidas e nào pagas(referente ao mes calculado.)
			doubleTotalRetencao = 0

			' Late charges are skipped for classes starting with 6 and for type 2.
			If Left(strClassRef, 1) <> "6" Then
				If Not aintTipoFaturamento = 2 Then
					Call VerDelMultaJuro(strCodigoRegraEspecial, astrZona, astrLivro, astrConta, intConsumidor, intUnidade)
					Call VerificarFaturaEmAbertas(astrZona, astrLivro, astrConta, intUnidade, intConsumidor)
					Call CobrarMultaCtaVencida(astrZona, astrLivro, astrConta, intUnidade, intConsumidor, adteLAtual)
				End If
			End If

			If gstrEmpresa_UF = "SC" Then
				' In SC the subsidy total is added rounded to two decimals, flagged S when
				' non-zero and N when zero.
				Call AdicionaGridItem("9070000076", Arredondar(ldblVlrSubvTot, 2), "", If(ldblVlrSubvTot = 0, "N", "S"))
			End If
			' Readings are stored truncated toward zero, so 1234.9 becomes 1234.
			Call AdicionaGridItem("0302990039", Fix(adblLAtual))
			Call AdicionaGridItem("0302990040", Fix(adblLAnter))

			'-- ocorrências de faturamento ------------------------------------------------
			If Not aintTipoFaturamento = 2 Then
				' The occurrence code is left-padded to two digits and appended to the item code,
				' so occurrence 5 becomes 9041000005. Its value is aintGerarMedia and its text
				' comes from PegaOcorrencia.
				If Len(astrOcorrencia) > 0 Then Call AdicionaGridItem("90410000" & astrOcorrencia.ToString.PadLeft(2, "0"c), Fix(aintGerarMedia), PegaOcorrencia(astrOcorrencia.ToString.PadLeft(2, "0"c), 1))
			End If
			Call AdicionaGridItem("0302990051", Fix(adblIrriganteLAtual))
			Call AdicionaGridItem("0302990052", Fix(adblIrriganteLAnter))

			If intMicroGeracao = 1 Or lngCountMedia = 1 Then

				'Tratamento para evitar a exibição da mensagem: PAGAMENTO CRÉDITO TUSD/TE GD 800 kWh REF. 01/2019
				'Quando não fica saldo consumindo/devolvendo na geradora
				strFlgCalculoGD = If(dblVlrGeracaoDistSCEE = 0, "N", "S")

				Call AdicionaGridItem("0302990049", Fix(adblReversoLAtual))
				Call AdicionaGridItem("0302990050", Fix(adblReversoLAnter))
				Call AdicionaGridItem("0302020989", Fix(adblReversokWhRes))

				' This uses the caller's phase, not the UC phase applied above. M, B and T map to
				' 30, 50 and 100, and any other letter leaves 0.
				Select Case Left(Trim(astrFase), 1)
					Case "M"
						dblConsumoReversoEspecial = 30
					Case "B"
						dblConsumoReversoEspecial = 50
					Case "T"
						dblConsumoReversoEspecial = 100
				End Select

				' Generators report the shared generation total; the compensation and not-consumed
				' items then follow separate rules for irrigation units.
				If (intMicroGeracao = 1) Then

					Call AdicionaGridItem("0315030090", dblVlrGeracaoDistSCEE)

					If intIrrigacaoAquicultura = 1 Then

						If strFlgCalculoGD = "N" Then

							' Irrigation without sharing: both branches add the not-consumed
							' balance. The else branch also keeps reverse delta plus carried
							' amount minus read kWh; for example, delta 400, carried 20 and read
							' 300 give 120.
							If ((adblReversoLAtual - adblReversoLAnter) + (ablValorMesAnt) < adblConsLid) Then

								dblCalculoMicroGeracao_ReversoAposRecebimentoCredito = 0

								Call AdicionaGridItem("0302020990", dblCalculoMicroGeracao_NãoConsumidoEspecial) 'valor menos consumido
							Else

								dblCalculoMicroGeracao_ReversoAposRecebimentoCredito = adblReversoLAtual - adblReversoLAnter + ablValorMesAnt - adblConsLid

								Call AdicionaGridItem("0302020990", dblCalculoMicroGeracao_NãoConsumidoEspecial) 'valor menos consumido
							End If
						Else
							' Irrigation with sharing: every branch adds the compensation item.
							' The not-consumed item below carries the balance only when
							' dblCalculoMicroGeracao_ReversoAposRecebimentoCredito is positive,
							' and 0 otherwise.
							If adblReversoLAtual - adblReversoLAnter + ablValorMesAnt < adblConsLid Then

								If strFlgCalculoGD = "N" Then
									dblCalculoMicroGeracao_NãoConsumidoEspecial_NumNf = 0
									Call AdicionaGridItem("0302021000", dblVlrCalculoRessarcimentoSCEE) 'valor menos consumido
								Else
									Call AdicionaGridItem("0302021000", dblVlrCalculoRessarcimentoSCEE) 'valor menos consumido
								End If

							Else
								dblCalculoMicroGeracao_NãoConsumidoEspecial_NumNf = adblReversoLAtual - adblReversoLAnter + ablValorMesAnt - adblConsLid
								' A negative surplus is turned positive before the percentage is
								' applied and the result is truncated to an integer.
								If dblCalculoMicroGeracao_NãoConsumidoEspecial_NumNf < 0 Then
									dblCalculoMicroGeracao_NãoConsumidoEspecial_NumNf = dblCalculoMicroGeracao_NãoConsumidoEspecial_NumNf * (-1)
								End If
								intSubtraiPercentudaConsumoReversoEspecial = CInt((dblCalculoMicroGeracao_NãoConsumidoEspecial_NumNf * dblPercentualResidoReversoEspecial) / 100)
								dblCalculoMicroGeracao_NãoConsumidoEspecial_NumNf = intSubtraiPercentudaConsumoReversoEspecial
								Call AdicionaGridItem("0302021000", dblVlrCalculoRessarcimentoSCEE) 'valor menos consumido
							End If

							If dblCalculoMicroGeracao_ReversoAposRecebimentoCredito > 0 Then

								Call AdicionaGridItem("0302020990", dblCalculoMicroGeracao_NãoConsumidoEspecial) 'valor menos consumido

							Else
								Call AdicionaGridItem("0302020990", 0) 'valor menos consumido
							End If
						End If
					Else

						' Non-irrigation generators get both the not-consumed balance and the
						' compensation.
						Call AdicionaGridItem("0302020990", dblCalculoMicroGeracao_NãoConsumidoEspecial) 'valor menos consumido
						Call AdicionaGridItem("0302021000", dblVlrCalculoRessarcimentoSCEE)

					End If

				ElseIf (lngCountMedia = 1) Then
					' Units that only receive credit report the residual credit sum and the
					' not-consumed balance.
					Call AdicionaGridItem("0315020090", dblVlrCreditoValorResidualSCEE)
					Call AdicionaGridItem("0302020990", dblCalculoMicroGeracao_NãoConsumidoEspecial) 'valor menos consumido
				End If

				If frmVerifContaGBNovo.iintTipoFaturamento = 2 Then
					If ablValorMesAnt > 0 Then
						Call AdicionaGridItem("0302020997", ablValorMesAnt)
					End If
				Else

					If ablValorMesAnt > 0 Then
						Call AdicionaGridItem("0302020997", ablValorMesAnt)
					End If

				End If

				' The reverse item removes the carried amount added at the start. If the total is
				' below the carried amount, the whole total is shown instead.
				If intMicroGeracao = 1 Then
					If adblReversokWh > 0 Then
						If adblReversokWh >= ablValorMesAnt Then

							Call AdicionaGridItem("0302020996", adblReversokWh - ablValorMesAnt)
						Else

							Call AdicionaGridItem("0302020996", adblReversokWh)
						End If
					End If
				End If

				If adblReversokWhRecebido > 0 Then

					Call AdicionaGridItem("0302020991", adblReversokWhRecebido)
				End If

				' The billed-kWh item is read kWh minus the connection cost when a connection cost
				' exists, and the billed reverse kWh otherwise. Example: 300 read with a
				' connection cost of 50 gives 250.
				If adblReversokWhFat > 0 Then

					If intMicroGeracao = 1 Then
						If adblCustoConexao > 0 Then

							Call AdicionaGridItem("0302020992", adblConsLid - adblCustoConexao)

						Else
							If adblReversokWhRecebido > 0 Then
								Call AdicionaGridItem("0302020992", adblReversokWhFat)
							Else
								Call AdicionaGridItem("0302020992", adblReversokWhFat)
							End If
						End If
					Else
						If adblCustoConexao > 0 Then
							Call AdicionaGridItem("0302020992", adblConsLid - adblCustoConexao)
						Else
							Call AdicionaGridItem("0302020992", adblReversokWhFat)
						End If
					End If

				End If

			End If

			' Tarifa branca units get readings and residues for each of the three periods. The
			' per-period reverse readings are added only when intMicroGeracao is non-zero.
			If intTarifaBranca = 1 Then
				'----Leitura Anterior e Atual da Ponta
				Call AdicionaGridItem("0302990061", adblLeiAnterPonta)
				Call AdicionaGridItem("0302990062", adblLeiAtualPonta)

				'----Leitura Anterior e Atual do Intermediario
				Call AdicionaGridItem("0302990063", adblLeiAnterInter)
				Call AdicionaGridItem("0302990064", adblLeiAtualInter)

				'----Leitura Anterior e Atual Fora de Ponta
				Call AdicionaGridItem("0302990065", adblLeiAnterForaP)
				Call AdicionaGridItem("0302990066", adblLeiAtualForaP)

				'----Residuo da Ponta, Intermediario e Fora de Ponta
				Call AdicionaGridItem("0302990067", adblBrancaResP)
				Call AdicionaGridItem("0302990068", adblBrancaResI)
				Call AdicionaGridItem("0302990069", adblBrancaResFP)

				If intMicroGeracao <> False Then

					'----Leitura Anterior e Atual da Ponta
					Call AdicionaGridItem("0302990071", adblLeituraAnteriorReversoPonta)
					Call AdicionaGridItem("0302990072", adblLeituraAtualReversoPonta)
					Call AdicionaGridItem("0302990073", adblResiduoReversoPonta)

					'----Leitura Anterior e Atual do Intermediario
					Call AdicionaGridItem("0302990081", adblLeituraAnteriorReversoIntermediario)
					Call AdicionaGridItem("0302990082", adblLeituraAtualReversoIntermediario)
					Call AdicionaGridItem("0302990083", adblResiduoReversoIntermediario)

					'----Leitura Anterior e Atual Fora de Ponta
					Call AdicionaGridItem("0302990091", adblLeituraAnteriorReversoForaPonta)
					Call AdicionaGridItem("0302990092", adblLeituraAtualReversoForaPonta)
					Call AdicionaGridItem("0302990093", adblResiduoReversoForaPonta)
				End If
			End If

			Call AdicionaGridItem("0302030099", adblFatorPotencia)


			' Reactive readings and consumption are added only when reactive consumption is
			' positive.
			If adblConsumoReativo > 0 Then
				Call AdicionaGridItem("0302010046", adblLeitkvahrAnter)
				Call AdicionaGridItem("0302010045", adblLeitkvahrAtual)
				Call AdicionaGridItem("0302010047", adblConsumoReativo)
			End If

			If (stringLocalProjeto.ToUpper = "API") Then
				' The refund flag comes from a class field in API mode and from the form in FORM
				' mode; the charge runs only for type 0.
				stringFlgRessarcimentoAPI = stringFlgRessarcimento
			ElseIf (stringLocalProjeto.ToUpper = "FORM") Then
				stringFlgRessarcimentoAPI = frmVerifContaGBNovo.istrFlgRessarcimento
			End If
			If (aintTipoFaturamento = 0) Then
				'--RESSARCIMENTO - PARCELA DE ODONTO
				If stringFlgRessarcimentoAPI = "S" Then
					Call CobrarSobreTaxa(astrZona, astrLivro, astrConta, intConsumidor, intUnidade)
				End If
			End If

			'--SERVICOS (PARCELAMENTO) IMPOSTO DE RENDA
			Call CobrarParcelamento(astrZona, astrLivro, astrConta, intConsumidor, intUnidade, astrMesAnoCanc)
			'-----------------------------------------------------------------------------------------------------

			'Se o cliente desejar devolução de credito sempre que existir calcular e devolver
			If (stringLocalProjeto.ToUpper = "API") Then
				booleanCalcularDevolverCreditoAPI = boolCalcularDevolverCredito
			ElseIf (stringLocalProjeto.ToUpper = "FORM") Then
				booleanCalcularDevolverCreditoAPI = frmVerifContaGBNovo.chk_Refaturamento_Fatura_Final_Calcula_Credito_Devolver.CheckState
			End If
			' Receives doubleTotalNota as it stands after all the charges above, so moving this
			' call changes the total it sees.
			CobrarConveniosDevolucao(astrZona, astrLivro, astrConta, intConsumidor, intUnidade, doubleTotalNota, objEntidadeNFTransicao.NUMNF, objEntidadeNFTransicao.ANOMES_FAT, adblNumNfCanc, astrMesAnoCanc)
			Dim stringTipoNf As String = "N"
			' Type 2 copies the cancelled note's items and marks the note type R; the other types
			' use N.
			If aintTipoFaturamento = 2 Then
				Call CobrarItensFaturaCancelada()
				stringTipoNf = "R"
			End If

			'    ************************************************************
			'    25/11/2024 - Calculo do IBS/CBS conforme a lei nº LC 214
			If intAnoMes > 202512 Then
				Call Calcula_IBS_CBS()
			End If

			' And binds tighter than Or: retention runs for classes starting with 6 under any
			' sigla, and for classes starting with 72 under every sigla but one. Example: class
			' 7201 under any other sigla runs it.
			If Left(strClassRef, 1) = "6" Or Not gstrEmpresa_Sigla = "NORSAVEL" And Left(strClassRef, 2) = "72" Then
				Call CalculaRetencao(strClassRef)
			End If

			If strCodigoTabelaNis <> "" Then Call AdicionaGridItem("00CODNIS00", strCodigoTabelaNis)

			' Items are assembled last, after every charge above, using the header entity of the
			' active mode so the note number and month match what was saved.
			If stringLocalProjeto.ToUpper = "API" Then
				Call MontarItensNF(intUnidade, astrZona, astrLivro, astrConta, strCPFCNPJ, strClassRef, astrGruTar, adteLAtual, intMicroGeracao, False, dteVctoReal, intCodigoBanco, dblTotalBaseCalculoICMS, stringTipoNf, objEntidadeNF.GRUPO)
				Call BuscaReaviso(astrZona, astrLivro, astrConta, intConsumidor, intUnidade, objEntidadeNF.NUMNF, objEntidadeNF.ANOMES_FAT, "R", 1, adteEmissao)
			ElseIf stringLocalProjeto.ToUpper = "FORM" Then
				Call MontarItensNF(intUnidade, astrZona, astrLivro, astrConta, strCPFCNPJ, strClassRef, astrGruTar, adteLAtual, intMicroGeracao, False, dteVctoReal, intCodigoBanco, dblTotalBaseCalculoICMS, stringTipoNf, objEntidadeNFTransicao.GRUPO)
				Call BuscaReaviso(astrZona, astrLivro, astrConta, intConsumidor, intUnidade, objEntidadeNFTransicao.NUMNF, objEntidadeNFTransicao.ANOMES_FAT, "R", 1, adteEmissao)

			End If

			' A mobile invoice ran on the FORM path, so the transition header holds the number,
			' competence and month that are copied into the class-level mobile object before
			' UpdateMobile.
			If ablnFaturaMobile Then
				Dim objRepositorioNFTransicaoMobile As New repositorioNfTransicao
				objNFTransicaoMobile.NUMNF = objEntidadeNFTransicao.NUMNF
				objNFTransicaoMobile.ANOMES_FAT = objEntidadeNFTransicao.ANOMES_FAT
				objNFTransicaoMobile.MESANO = objEntidadeNFTransicao.MESANO
				objRepositorioNFTransicaoMobile.UpdateMobile(objNFTransicaoMobile)
			End If

		Catch ex As Exception
			' Any failure is rethrown with its stack intact; the header and counters already
			' written above are not undone here.
			Throw
		End Try

	End Sub

End Class
