' Builds scratch tables of invoice payments for a receipts report. It drops and recreates a main
' table named by astrTabela, plus "_itens" and "_itensContabilidade" companions, then builds a SQL
' filter from the report mode, dates, micro-generation flags, accounting flag and bank. It reads
' the matching invoice rows from a view. For each row it adds energy, demand, flag, tax, reactive,
' CIP and other amounts into columns of one multi-row INSERT for the main table. It also splits
' the row's ITENSSERV text into service items: selected items are written one statement each to
' the items table, and every item is batched into the accounting table. Both batched inserts are
' flushed every 300 value groups and once more after the loop, while the progress bar advances one
' step per invoice row.
Option Strict Off
Option Explicit On

Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Module moduleGlobal

''' <summary>
''' aintTipoRel = 1 writes the payment date into every date column, and any other value writes
''' '0000-00-00'. sRelatorio "Em Aberto" selects open invoices using adteIni alone. Any other value
''' selects invoices paid between adteIni and aDdteFim, where ablnReserva switches the status from
''' 'P' to 'R', iBanco &gt; 0 restricts to one collecting bank, and bContabilizacao drops classes
''' starting with 8. Errors are caught and shown, never rethrown.
''' </summary>
Public Sub RelatorioPaisagemMontaTabelaRecebimentos(aintTipoRel As Short, ByRef astrTabela As String, ByRef aProgressBar As System.Windows.Forms.ProgressBar, ByRef alblInfo As System.Windows.Forms.Label, ByRef alblPerc As Label, Optional adteBase As Date = #12:00:00 AM#, Optional adteFim As Date = #12:00:00 AM#, Optional ablnPdd As Boolean = False, Optional adblDiasRe As Double = 0, Optional adblDiasBx As Double = 0, Optional adblDiasRu As Double = 0, Optional adblDiasIn As Double = 0, Optional adblDiasCo As Double = 0, Optional adblDiasPP As Double = 0, Optional adblDiasIP As Double = 0, Optional adblDiasSP As Double = 0, Optional adblDiasCP As Double = 0, Optional astrSituacao As String = "LDCI", Optional aintSomenteMicroGeradoras As Short = 0, Optional adteIni As Date = #12:00:00 AM#, Optional aDdteFim As Date = #12:00:00 AM#, Optional ablnReserva As Boolean = False, Optional ablnSomenteMicroGeradoras As Boolean = False, Optional ablnSomenteMicroGeradorasSefaz As Boolean = False, Optional ablnSomenteMicroGeradorasNaoSefaz As Boolean = False, Optional sRelatorio As String = "", Optional iBanco As Integer = 0, Optional bContabilizacao As Boolean = False)
	' cpGlobalCI carries the view query built below, and rcGlobal runs it to fill adtbNFItens.
	Dim cpGlobal As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
	Dim rcGlobal As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
	Dim cpGlobalCI As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
	Dim rcGlobalCI As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados


	Dim adtbGlobal, adtbGlobalConfig, adtbNFItens, adtbFaturas, adtbKwhFaturas As DataTable
	Dim strInsertItens, strInsert, strInsertCI As String
	' Counts value groups in the pending main and accounting INSERT batches; each is reset to 0
	' whenever its batch is flushed.
	Dim llngNumReg, lngNumRegCI As Integer

	' lblnRecebimento is set True before the loop, so the per-row block always runs; lblnTem
	' decides whether a service item is written to the items table.
	Dim lblnRecebimento, lblnTem As Boolean

	' Set per row to 2 when CADERNO is above 0, otherwise 1, and written as the first column of
	' all three tables.
	Dim sRecebeDistribuicao As Short
	Dim lngCadernoCaboMedidor As Double
	Dim strItensServ As String
	''''''''''''''''''''''''''''''''
	Dim dblValor, dblVlrFaturamentoDcontratada, dblVlrFaturamentoBANDEIRADcontratada, dblVlrFaturamentoBANDEIRA As Double
	Dim dblVlrKwhFaturado, VALOR_BANDEIRA_ICMS, dblvalorDiferencaDemandaContratada, dblVlrFaturamento, dblVlrReverso As Double
	Dim dblValorTotal, dblvalorkwhfaturadoponta, dblValorKWHFtForaPonta, dblVlrKwhFaturadoPonta, dblVlrKwhFaturadoFPonta As Double
	Dim dblValorCIP, VALOR_BANDEIRA_ICMS_FAT_PONTA, VALOR_BANDEIRA_ICMS_FAT_FORA_PONTA As Double
	Dim dblValorDiversos, dblValorTaxa, dblValorConv, dblValorRecresc, dblValorDesco, dblValorMust, dblValorKvar As Double
	Dim dblValorKWHEco, dblValorKWHSalEsp, dblValorKWHEE, dblValorKWHEF As Double
	Dim dblValorKWHComp, dblValorKWHCompTE, dblValorKWHTUSD, dblValorKWHTE, lngNumeroFatura As Double
	Dim strMes_Ano_fatura As String
	Dim lngMes_Ano_referencia As Integer
	Dim strZona, strLivro, strConta As String
	Dim lngLocalidade As Integer
	Dim strNrunidCons, strClasse, strExtencao As String
	Dim dDataPagamento, dDataVencimento As Date
	Dim strServico As String
	Dim datast As Date
	Dim sFlgst, strCodBanArrec, strBanNmBanco As String
	Dim lblnIrrigacao As Boolean
	Dim sMatricula As String
	Dim valorICMSST, valorPISST, valorCOFINSST As Double
	Dim dblKwhAcumuladoPonta, dblKwhAcumuladoFPonta, dblKwAcumuladoPonta, dblKwAcumuladoFPonta As Double
	Dim dblValorPis, dblValorCofins As Double
	Dim sMicroGeradoraConvenioSefaz As Short
	' ldbRecebimentoBase holds the start time as an OLE Automation number and is converted back
	' per row as the fallback for null dates.
	Dim ValorReservaBandeira, dblValorTotalNota, ldbRecebimentoBase, Diferenca_Rel_Rec, dblValorRetencao As Double
	Dim dblVlrFaturadoPonta, dblVlrFaturadoIntermediaria, dblVlrFaturadoForaPonta As Double
	Dim strSQLNf As String
	Dim bEmAberto As Boolean
	Dim sDataCorte As String

	Dim cpGlobalNF As New dalmera.ENTIDADE.entidadeNf
	Dim rcGlobalNF As New dalmera.BLL.Repositorio.repositorioNf
	Dim cpGlobalTMPRECBTOSITENS As New dalmera.ENTIDADE.entidadeTempRecbtosItens
	Dim rcGlobalTMPRECBTOSITENS As New dalmera.BLL.Repositorio.repositorioTempRecbtosItens
	Dim cpGlobalTMPRECBTOSITENSCONTABILIDADE As New dalmera.ENTIDADE.entidadeTempRecbtosItensContabilidade
	Dim rcGlobalTMPRECBTOSITENSCONTABILIDADE As New dalmera.BLL.Repositorio.repositorioTempRecbtosItensContabilidade
	Dim cpGlobalTMPRECBTOS As New dalmera.ENTIDADE.entidadeTempRecbtos
	Dim rcGlobalTMPRECBTOS As New dalmera.BLL.Repositorio.repositorioTempRecbtos
	Dim cpGlobalReserva As New dalmera.ENTIDADE.entidadeReserva
	Dim rcGlobalReserva As New dalmera.BLL.Repositorio.repositorioReserva

	' Receives the list of unregistered banks found under the current filter; non-empty aborts the
	' run.
	Dim sBanco As String

	' Everything runs inside this Try, so batches already flushed stay in the tables if a later
	' row throws.
	Try
		''''''''''''''''''''''''''''''''''
		llngNumReg = 0
		lngNumRegCI = 0

		alblInfo.Text = " Preparando as tabelas auxiliares..."
		' Refresh repaints the label at once, because the work that follows runs on the UI thread
		' without yielding.
		alblInfo.Refresh()
		' Every null payment, due or status date below becomes this same moment.
		ldbRecebimentoBase = Date.Now.ToOADate

		lblnRecebimento = True

		'Excluir as tabelas temporárias
		cpGlobalTMPRECBTOS.TABLE = astrTabela
		' The three tables share the astrTabela prefix, and all three are dropped before any is
		' created; later the same TABLE property holds a full INSERT statement handed to
		' Execute_2.
		cpGlobalTMPRECBTOSITENS.TABLE = astrTabela + "_itens"
		cpGlobalTMPRECBTOSITENSCONTABILIDADE.TABLE = astrTabela + "_itensContabilidade"
		rcGlobalTMPRECBTOS.Execute_1(cpGlobalTMPRECBTOS)
		rcGlobalTMPRECBTOSITENS.Execute_1(cpGlobalTMPRECBTOSITENS)
		rcGlobalTMPRECBTOSITENSCONTABILIDADE.Execute_1(cpGlobalTMPRECBTOSITENSCONTABILIDADE)

		'Criar as tabelas temporárias
		cpGlobalTMPRECBTOS.TABLE = astrTabela
		' Creation order matters only in that each table must exist before its first Execute_2
		' insert in the loop.
		rcGlobalTMPRECBTOS.Execute(cpGlobalTMPRECBTOS)

		cpGlobalTMPRECBTOSITENS.TABLE = astrTabela + "_itens"
		rcGlobalTMPRECBTOSITENS.Execute(cpGlobalTMPRECBTOSITENS)

		cpGlobalTMPRECBTOSITENSCONTABILIDADE.TABLE = astrTabela + "_itensContabilidade"
		rcGlobalTMPRECBTOSITENSCONTABILIDADE.Execute(cpGlobalTMPRECBTOSITENSCONTABILIDADE)

		strSQLNf = ""
		sDataCorte = GetConfig("data.corte.fatura.concorrente", Nothing, Nothing, "")

		' In open-invoice mode only this filter is applied; the micro-generation, accounting and
		' bank conditions in the Else branch are not added.
		If sRelatorio = "Em Aberto" Then
			bEmAberto = True
			Dim sData As Object = Format(adteIni, "dd/MM/yyyy")
			' Builds the year-month key from the dd/MM/yyyy text: characters 7-10 give the year
			' and 4-5 the month, so a date in month 03 of year Y yields Y03.
			Dim lngCondicaoData As Object = Mid(sData, 7, 4) & Mid(sData, 4, 2)
			' Moves adteIni to the last day of its month, built as day/month/year text and
			' converted back to Date under Option Strict Off.
			adteIni = UltimoDiaMes(adteIni.Month, adteIni.Year) & "/" & adteIni.Month & "/" & adteIni.Year
			' Keeps invoices with an empty status, or paid after that month end, whose billing
			' year-month is not later than the key.
			strSQLNf = strSQLNf & " AND (NF.FLGST = '' OR (NF.FLGST='P' And NF.datapag > '" & Format(adteIni, "yyyy-MM-dd") & "')) And NF.anomes_fat <=" & (lngCondicaoData)
		Else
			bEmAberto = False
			' BETWEEN includes both ends, so payments on adteIni and on aDdteFim are both kept.
			If Not ablnReserva Then
				strSQLNf = strSQLNf & " AND nf.FLGST = 'P' "
				strSQLNf = strSQLNf & " AND nf.datapag between '" & VB6.Format(adteIni, "YYYY-MM-DD") & "' AND '" & VB6.Format(aDdteFim, "YYYY-MM-DD") & "'"
			Else
				strSQLNf = strSQLNf & " AND nf.FLGST = 'R' "
				strSQLNf = strSQLNf & " AND nf.datapag between '" & VB6.Format(adteIni, "YYYY-MM-DD") & "' AND '" & VB6.Format(aDdteFim, "YYYY-MM-DD") & "'"
			End If
			' Micro-generation means either flag column equals 1; the Sefaz-agreement filter
			' applies only here, and Sefaz-only wins if both sub-flags are set.
			If ablnSomenteMicroGeradoras Then
				strSQLNf = strSQLNf & " AND (nf.MICRO_GERACAO = 1"

				strSQLNf = strSQLNf & " OR nf.MICRO_GERACAO_DISTRIBUIDA = 1)"
				If ablnSomenteMicroGeradorasSefaz Then
					strSQLNf = strSQLNf & " AND nf.MICRO_GERACAO_CONVENIO_SEFAZ = 1"
				ElseIf ablnSomenteMicroGeradorasNaoSefaz Then
					strSQLNf = strSQLNf & " AND nf.MICRO_GERACAO_CONVENIO_SEFAZ = 0"
				End If
			Else
			End If

			If bContabilizacao Then
				' Excludes classes whose first character is 8.
				strSQLNf = strSQLNf & " AND left(nf.codclas,1) <> 8 "

			End If

			' With no bank chosen, rows whose collecting bank is 0 or null are left out instead.
			If iBanco > 0 Then
				strSQLNf = strSQLNf & " AND nf.BANARREC = " & iBanco
			Else
				strSQLNf = strSQLNf & " AND nf.BANARREC <> 0 AND nf.BANARREC is not null "
			End If
		End If

		' The bank check receives the same filter, so it sees exactly the rows the report would
		' read; on a non-empty result the sub exits with the tables created but empty.
		sBanco = fVerificaBancosCadastrados(strSQLNf)
		If Not sBanco = "" Then
			MsgBox("Existem bancos não cadastrados: " & sBanco & " Favor cadastrar o(s) mesmo(s) para continuar !", MsgBoxStyle.Information, "Aviso")
			Exit Sub
		End If

		' The third argument is True in both modes.
		cpGlobalCI.QUERY_NAME = ModuloGlobal.fRetornaView_Recebimentos(strSQLNf, "NF", IIf(bEmAberto, True, True))

		adtbNFItens = rcGlobal.Consultar(cpGlobalCI)

		' With no rows nothing is inserted and the progress bar is never started.
		If adtbNFItens.Rows.Count > 0 Then

			' Sets the bar maximum to the row count; each row then advances it by one at the end
			' of the loop body.
			Call BarraProgresso(aProgressBar, alblPerc, alblInfo, 0, adtbNFItens.Rows.Count, "")

			For Each linha As DataRow In adtbNFItens.Rows

				' A null irrigation flag counts as False, which selects the plain branches for
				' value, financial charges and the last column.
				lblnIrrigacao = IIf(IsDBNull(linha.Item("irrigacao_aquicultura")), 0, linha.Item("irrigacao_aquicultura"))

				' The invoice number goes through CInt before being held in a Double, so a
				' fractional value is rounded.
				lngNumeroFatura = CInt(IIf(IsDBNull(linha.Item("numero_fatura")), 0, linha.Item("numero_fatura")))

				strMes_Ano_fatura = Trim(IIf(IsDBNull(linha.Item("mesano_fatura")), "", linha.Item("mesano_fatura")))

				lngMes_Ano_referencia = IIf(IsDBNull(linha.Item("mesano_referencia")), 0, linha.Item("mesano_referencia"))

				strZona = Trim(IIf(IsDBNull(linha.Item("zona")), "", linha.Item("zona")))
				strLivro = Trim(IIf(IsDBNull(linha.Item("LIVRO")), "", linha.Item("LIVRO")))
				strConta = Trim(IIf(IsDBNull(linha.Item("CONTA")), "", linha.Item("CONTA")))

				lngLocalidade = IIf(IsDBNull(linha.Item("UNID_ID")), 0, linha.Item("UNID_ID"))

				strNrunidCons = IIf(IsDBNull(linha.Item("CONS_ID")), "", linha.Item("CONS_ID"))

				dDataPagamento = IIf(IsDBNull(linha.Item("data_pagamento")), Date.FromOADate(ldbRecebimentoBase), linha.Item("data_pagamento"))
				dDataVencimento = IIf(IsDBNull(linha.Item("data_vencimento")), Date.FromOADate(ldbRecebimentoBase), linha.Item("data_vencimento"))
				' The "0000" default lets the later CDbl(strClasse) tests succeed on a null class;
				' a non-numeric class would throw and end the run in the Catch.
				strClasse = Trim(IIf(IsDBNull(linha.Item("codigo_classe")), "0000", linha.Item("codigo_classe")))

				' Takes characters 3 and 4 of the trimmed TA code in upper case, so a null TA
				' gives "I0"; the first letter ("A" or "B") and pairs like "AL", "AV" and "AX"
				' steer the sums below.
				strExtencao = UCase(Mid(Trim(IIf(IsDBNull(linha.Item("TA")), "00I0", linha.Item("TA"))), 3, 2))

				sFlgst = Trim(IIf(IsDBNull(linha.Item("FLGST")), "", linha.Item("FLGST")))
				datast = IIf(IsDBNull(linha.Item("DATAST")), Date.FromOADate(ldbRecebimentoBase), linha.Item("DATAST"))

				sMicroGeradoraConvenioSefaz = IIf(IsDBNull(linha.Item("MICRO_GERACAO_CONVENIO_SEFAZ")), 0, linha.Item("MICRO_GERACAO_CONVENIO_SEFAZ"))

				' A null matricula becomes the text "0", written as the last column of the items
				' table.
				sMatricula = IIf(IsDBNull(linha.Item("matricula")), 0, linha.Item("matricula"))

				' The "000" default makes the bank column 0 after the numeric check below.
				strCodBanArrec = Trim(IIf(IsDBNull(linha.Item("BANARREC")), "000", linha.Item("BANARREC")))

				strBanNmBanco = BuscaNMBanco(strCodBanArrec, "S")

				' Holds the service items as "code?amount$rest" entries separated by ";", parsed
				' after the totals.
				strItensServ = Trim(IIf(IsDBNull(linha.Item("ITENSSERV")), "", linha.Item("ITENSSERV")))

				lngCadernoCaboMedidor = IIf(IsDBNull(linha.Item("CADERNO")), 0, linha.Item("CADERNO"))
				sRecebeDistribuicao = IIf(lngCadernoCaboMedidor > 0, 2, 1)
				'************************************************************************************************************
				dblValorTotal = IIf(IsDBNull(linha.Item("valor_total")), 0, linha.Item("valor_total"))

				dblValorKWHComp = IIf(IsDBNull(linha.Item("Vlr_COMP. TUSD")), 0, linha.Item("Vlr_COMP. TUSD"))
				dblValorKWHCompTE = IIf(IsDBNull(linha.Item("Vlr_COMP. TE")), 0, linha.Item("Vlr_COMP. TE"))

				dblValorKWHTUSD = IIf(IsDBNull(linha.Item("Vlr_TUSD")), 0, linha.Item("Vlr_TUSD"))
				dblValorKWHTE = IIf(IsDBNull(linha.Item("Vlr_TE")), 0, linha.Item("Vlr_TE"))


				If lblnRecebimento Then

					dblValorKWHEco = IIf(IsDBNull(linha.Item("valor_kwh_devolvido_ponta")), 0, linha.Item("valor_kwh_devolvido_ponta"))
					dblValorKWHSalEsp = IIf(IsDBNull(linha.Item("valor_kwh_devolvido_fora_ponta")), 0, linha.Item("valor_kwh_devolvido_fora_ponta"))

					dblValorKWHEE = IIf(IsDBNull(linha.Item("valor_kwh_ultrapassado_ponta")), 0, linha.Item("valor_kwh_ultrapassado_ponta"))
					dblValorKWHEF = IIf(IsDBNull(linha.Item("valor_kwh_ultrapassado_fora_ponta")), 0, linha.Item("valor_kwh_ultrapassado_fora_ponta"))


					' Flushes before adding a new group, so each statement carries at most 300
					' value tuples; the rest are sent after the loop.
					If llngNumReg >= 300 Then
						cpGlobalTMPRECBTOS.TABLE = strInsert
						rcGlobalTMPRECBTOS.Execute_2(cpGlobalTMPRECBTOS)

						llngNumReg = 0
						strInsert = ""
					End If

					' The first group opens the statement, and later groups continue it with ",(",
					' so every group must close with ")".
					If llngNumReg = 0 Then
						strInsert = "INSERT INTO " & astrTabela & " VALUES ("
					Else
						strInsert = strInsert & ",("
					End If

					' Columns are appended in table order, each followed by a comma; inserting or
					' removing one shifts every later column.
					strInsert = strInsert & sRecebeDistribuicao & ","


					If aintTipoRel = 1 Then
						strInsert = strInsert & "'" & VB6.Format(dDataPagamento, "yyyy-MM-dd") & "',"
					Else
						strInsert = strInsert & "'0000-00-00',"
					End If

					strInsert = strInsert & "'" & strClasse & "',"

					' extencao
					If Left((strExtencao), 2) = "AL" Then
						strServico = BuscaLivreEspecial(lngLocalidade)
					Else
						strServico = ""
					End If

					strInsert = strInsert & "'" & strExtencao & strServico & "',"

					' 7 CODIGO DO BANCO
					strInsert = strInsert & "'" & CStr(CShort(IIf(IsNumeric(strCodBanArrec), strCodBanArrec, 0))) & "',"

					strInsert = strInsert & "'" & lngNumeroFatura & "',"

					''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

					dblValor = 0
					' Type A rows add total, peak and off-peak kWh, for example 100 + 40 + 60 =
					' 200; other rows use only the total.
					If Left((strExtencao), 1) = "A" Then
						dblValor = IIf(IsDBNull(linha.Item("kwh_faturado")), 0, linha.Item("kwh_faturado"))
						dblvalorkwhfaturadoponta = IIf(IsDBNull(linha.Item("kwh_faturado_ponta")), 0, linha.Item("kwh_faturado_ponta"))
						dblValorKWHFtForaPonta = IIf(IsDBNull(linha.Item("kwh_faturado_fora_ponta")), 0, linha.Item("kwh_faturado_fora_ponta"))

						dblValor = dblValor + dblvalorkwhfaturadoponta + dblValorKWHFtForaPonta
					Else
						dblValor = dblValor + IIf(IsDBNull(linha.Item("kwh_faturado")), 0, linha.Item("kwh_faturado"))
					End If

					Dim sKwhFaturado As Double = dblValor
					''''''''''''''''''''''''''''''''''''
					strInsert = strInsert & " " & Replace(dblValor, ",", ".") & ","

					''''''''''''''''''''
					dblValor = 0
					dblVlrKwhFaturado = 0
					dblVlrFaturamento = 0
					dblVlrReverso = 0
					VALOR_BANDEIRA_ICMS = 0
					dblvalorDiferencaDemandaContratada = 0
					VALOR_BANDEIRA_ICMS_FAT_PONTA = 0
					VALOR_BANDEIRA_ICMS_FAT_FORA_PONTA = 0
					Diferenca_Rel_Rec = 0
					ValorReservaBandeira = 0
					dblVlrFaturadoPonta = 0
					dblVlrFaturadoIntermediaria = 0
					dblVlrFaturadoForaPonta = 0
					dblValorRetencao = 0

					dblVlrFaturadoPonta = IIf(IsDBNull(linha.Item("vlr_faturado__ponta")), 0, linha.Item("vlr_faturado__ponta"))
					dblVlrFaturadoIntermediaria = IIf(IsDBNull(linha.Item("vlr_faturado__Intermediaria")), 0, linha.Item("vlr_faturado__Intermediaria"))
					dblVlrFaturadoForaPonta = IIf(IsDBNull(linha.Item("vlr_faturado__Fora_Ponta")), 0, linha.Item("vlr_faturado__Fora_Ponta"))

					' Type A value is the three time-band billed values plus peak and off-peak
					' kWh, the contracted-demand difference and six kW billed and overrun columns.
					If Left((strExtencao), 1) = "A" Then
						dblVlrKwhFaturadoPonta = 0
						dblVlrKwhFaturadoFPonta = 0
						dblVlrKwhFaturadoPonta = IIf(IsDBNull(linha.Item("valor_kwh_faturado_ponta")), 0, linha.Item("valor_kwh_faturado_ponta"))
						dblVlrKwhFaturadoFPonta = IIf(IsDBNull(linha.Item("valor_kwh_faturado_fora_ponta")), 0, linha.Item("valor_kwh_faturado_fora_ponta"))

						VALOR_BANDEIRA_ICMS_FAT_PONTA = IIf(IsDBNull(linha.Item("bandeira_valor_kwh_fat_ponta")), 0, linha.Item("bandeira_valor_kwh_fat_ponta"))
						VALOR_BANDEIRA_ICMS_FAT_FORA_PONTA = IIf(IsDBNull(linha.Item("bandeira_valor_kwh_fat_fora_ponta")), 0, linha.Item("bandeira_valor_kwh_fat_fora_ponta"))

						dblvalorDiferencaDemandaContratada = IIf(IsDBNull(linha.Item("valor_dif dem contr")), 0, linha.Item("valor_dif dem contr"))

						dblValor = IIf(IsDBNull(linha.Item("vlr_kwh_faturado")), 0, linha.Item("vlr_kwh_faturado"))

						VALOR_BANDEIRA_ICMS = IIf(IsDBNull(linha.Item("bandeira_vlr_kwh_fat")), 0, linha.Item("bandeira_vlr_kwh_fat"))
						ValorReservaBandeira = IIf(IsDBNull(linha.Item("Valor_Adicional_Bandeira")), 0, linha.Item("Valor_Adicional_Bandeira"))

						dblValor = dblVlrFaturadoPonta + dblVlrFaturadoIntermediaria + dblVlrFaturadoForaPonta

						dblValor = dblValor + dblVlrKwhFaturadoPonta
						dblValor = dblValor + dblVlrKwhFaturadoFPonta
						dblValor = dblValor + dblvalorDiferencaDemandaContratada

						''''''''''''''''''''
						dblValor = dblValor + IIf(IsDBNull(linha.Item("valor_kw_faturado")), 0, linha.Item("valor_kw_faturado"))
						dblValor = dblValor + IIf(IsDBNull(linha.Item("valor_kw_faturado_ponta")), 0, linha.Item("valor_kw_faturado_ponta"))
						dblValor = dblValor + IIf(IsDBNull(linha.Item("valor_kw_faturado_fora_ponta")), 0, linha.Item("valor_kw_faturado_fora_ponta"))
						dblValor = dblValor + IIf(IsDBNull(linha.Item("valor_kw_ultrapassado")), 0, linha.Item("valor_kw_ultrapassado"))
						dblValor = dblValor + IIf(IsDBNull(linha.Item("valor_kw_ultrapassagem_ponta")), 0, linha.Item("valor_kw_ultrapassagem_ponta"))
						dblValor = dblValor + IIf(IsDBNull(linha.Item("valor_kw_ultrapassado_fora_ponta")), 0, linha.Item("valor_kw_ultrapassado_fora_ponta"))

						Diferenca_Rel_Rec = IIf(IsDBNull(linha.Item("dif.rel.rec")), 0, linha.Item("dif.rel.rec"))

						' Reverse amounts are gathered only for invoices outside the Sefaz
						' agreement; otherwise dblVlrReverso stays 0.
						If sMicroGeradoraConvenioSefaz = 0 Then

							'REVERSO 
							dblVlrReverso = IIf(IsDBNull(linha.Item("VALOR REVERSO")), 0, linha.Item("VALOR REVERSO"))
							dblVlrReverso = dblVlrReverso + IIf(IsDBNull(linha.Item("VALOR REVERSO BAN")), 0, linha.Item("VALOR REVERSO BAN"))
							dblVlrReverso = dblVlrReverso + IIf(IsDBNull(linha.Item("REVERSO PONTA")), 0, linha.Item("REVERSO PONTA"))
							dblVlrReverso = dblVlrReverso + IIf(IsDBNull(linha.Item("REVERSO PONTA BANDEIRA")), 0, linha.Item("REVERSO PONTA BANDEIRA"))
							dblVlrReverso = dblVlrReverso + IIf(IsDBNull(linha.Item("REVERSO FORA DE PONTA")), 0, linha.Item("REVERSO FORA DE PONTA"))
							dblVlrReverso = dblVlrReverso + IIf(IsDBNull(linha.Item("REVERSO FORA DE PONTA BANDEIRA")), 0, linha.Item("REVERSO FORA DE PONTA BANDEIRA"))

						End If 'SMICRO_GERACAO_CONVENIO_SEFAZ 

					Else

						dblVlrFaturamentoDcontratada = 0
						dblVlrFaturamentoBANDEIRADcontratada = 0
						dblVlrFaturamentoBANDEIRA = 0

						' Non-A rows take the billed kWh value, flag value and reserve flag amount
						' from the view.
						dblVlrKwhFaturado = IIf(IsDBNull(linha.Item("vlr_kwh_faturado")), 0, linha.Item("vlr_kwh_faturado"))
						VALOR_BANDEIRA_ICMS = IIf(IsDBNull(linha.Item("bandeira_vlr_kwh_fat")), 0, linha.Item("bandeira_vlr_kwh_fat"))
						ValorReservaBandeira = IIf(IsDBNull(linha.Item("Valor_Adicional_Bandeira")), 0, linha.Item("Valor_Adicional_Bandeira"))

						' Irrigation rows start the billing value from compensated TUSD plus
						' compensated TE.
						If lblnIrrigacao Then
							dblVlrFaturamento = dblValorKWHComp
							dblVlrFaturamento = dblVlrFaturamento + dblValorKWHCompTE
						End If

						Diferenca_Rel_Rec = IIf(IsDBNull(linha.Item("dif.rel.rec")), 0, linha.Item("dif.rel.rec"))

						' Outside the Sefaz agreement the six reverse columns go to dblVlrReverso.
						' Inside it, and only with aintSomenteMicroGeradoras = 1, the two main
						' reverse columns go to the billing value instead.
						If sMicroGeradoraConvenioSefaz = 0 Then

							'REVERSO 
							dblVlrReverso = IIf(IsDBNull(linha.Item("VALOR REVERSO")), 0, linha.Item("VALOR REVERSO"))
							dblVlrReverso = dblVlrReverso + IIf(IsDBNull(linha.Item("VALOR REVERSO BAN")), 0, linha.Item("VALOR REVERSO BAN"))
							dblVlrReverso = dblVlrReverso + IIf(IsDBNull(linha.Item("REVERSO PONTA")), 0, linha.Item("REVERSO PONTA"))
							dblVlrReverso = dblVlrReverso + IIf(IsDBNull(linha.Item("REVERSO PONTA BANDEIRA")), 0, linha.Item("REVERSO PONTA BANDEIRA"))
							dblVlrReverso = dblVlrReverso + IIf(IsDBNull(linha.Item("REVERSO FORA DE PONTA")), 0, linha.Item("REVERSO FORA DE PONTA"))
							dblVlrReverso = dblVlrReverso + IIf(IsDBNull(linha.Item("REVERSO FORA DE PONTA BANDEIRA")), 0, linha.Item("REVERSO FORA DE PONTA BANDEIRA"))

						ElseIf aintSomenteMicroGeradoras = 1 Then
							dblVlrFaturamento = IIf(IsDBNull(linha.Item("VALOR REVERSO")), 0, linha.Item("VALOR REVERSO"))
							dblVlrFaturamento = dblVlrFaturamento + IIf(IsDBNull(linha.Item("VALOR REVERSO BAN")), 0, linha.Item("VALOR REVERSO BAN"))
						End If

						If dblVlrFaturamento = 0 Then
							If dblVlrFaturamentoDcontratada + dblVlrFaturamentoBANDEIRADcontratada > 0 Then
								dblVlrFaturamento = dblVlrKwhFaturado - (dblVlrFaturamentoDcontratada + dblVlrFaturamentoBANDEIRADcontratada)
								If dblVlrKwhFaturado - (dblVlrFaturamentoDcontratada + dblVlrFaturamentoBANDEIRADcontratada) > 0 Then dblVlrFaturamento = dblVlrFaturamento + VALOR_BANDEIRA_ICMS - dblVlrFaturamentoBANDEIRA
							End If
						End If

						' Irrigation rows also add TE, TUSD and financial revenue to the value.
						If lblnIrrigacao Then
							''''''''''''''''CONVENIO
							dblValor = dblValor + dblVlrFaturadoPonta + dblVlrFaturadoIntermediaria + dblVlrFaturadoForaPonta + dblVlrKwhFaturado + dblValorKWHTE + dblValorKWHTUSD + IIf(IsDBNull(linha.Item("receitas_financeiras")), 0, linha.Item("receitas_financeiras"))
						Else
							dblValor = dblValor + dblVlrFaturadoPonta + dblVlrFaturadoIntermediaria + dblVlrFaturadoForaPonta + dblVlrKwhFaturado
						End If
					End If

					' The report-receipt difference is subtracted from the billing value, so 10
					' turns into -10.
					If Not Diferenca_Rel_Rec = 0 Then dblVlrFaturamento = dblVlrFaturamento + Diferenca_Rel_Rec * -1


					' For "AL" rows the provisional and realized discounts and the CCEE refunds
					' are subtracted, and the CCEE charges added, for both plain and energy
					' amounts.
					If Left((strExtencao), 2) = "AL" Then
						'TOTAL DA NOTA PLOTAGEM
						dblValor = dblValor + 0

						'TOTAL DA NOTA EMPREENDIMENTO
						dblValor = dblValor + 0

						'DESCONTO
						dblValor = dblValor - IIf(IsDBNull(linha.Item("valor_desconto_provisorio")), 0, linha.Item("valor_desconto_provisorio"))
						dblValor = dblValor - IIf(IsDBNull(linha.Item("valor_desconto_realizado")), 0, linha.Item("valor_desconto_realizado"))
						dblValor = dblValor - IIf(IsDBNull(linha.Item("valor_devolucao_diferenca_ccee")), 0, linha.Item("valor_devolucao_diferenca_ccee"))
						dblValor = dblValor + IIf(IsDBNull(linha.Item("valor_cobranca_diferenca_ccee")), 0, linha.Item("valor_cobranca_diferenca_ccee"))

						'MANUTENCAO PRODESC
						dblValor = dblValor - IIf(IsDBNull(linha.Item("valor_energia_desconto_provisorio")), 0, linha.Item("valor_energia_desconto_provisorio"))
						dblValor = dblValor - IIf(IsDBNull(linha.Item("valor_energia_desconto_realizado")), 0, linha.Item("valor_energia_desconto_realizado"))
						dblValor = dblValor - IIf(IsDBNull(linha.Item("valor_energia_devolucao_diferenca_ccee")), 0, linha.Item("valor_energia_devolucao_diferenca_ccee"))
						dblValor = dblValor + IIf(IsDBNull(linha.Item("valor_energia_cobranca_diferenca_ccee")), 0, linha.Item("valor_energia_cobranca_diferenca_ccee"))

					End If

					If Left((strExtencao), 2) = "AV" Then
						'TOTAL DA NOTA PLOTAGEM
						dblValor = dblValor + 0

					End If

					'''''''''''''''''''''''''''''
					Dim dbValorPorextenso As Double
					' The value is kept before dblValor is reused for the next columns, since the
					' note total at the end needs it.
					dbValorPorextenso = dblValor
					strInsert = strInsert & " " & Replace(dblValor, ",", ".") & ","
					' The flag column is the sum of peak, off-peak and plain flag amounts plus the
					' reserve flag amount, and the same sum is kept as dblValorRetencao.
					strInsert = strInsert & " " & Replace(VALOR_BANDEIRA_ICMS_FAT_PONTA + VALOR_BANDEIRA_ICMS_FAT_FORA_PONTA + VALOR_BANDEIRA_ICMS + ValorReservaBandeira, ",", ".") & ","
					dblValorRetencao = VALOR_BANDEIRA_ICMS_FAT_PONTA + VALOR_BANDEIRA_ICMS_FAT_FORA_PONTA + VALOR_BANDEIRA_ICMS + ValorReservaBandeira
					'''''''''''''''''''''''''''''''''''''''''''''''''''

					dblValor = 0

					'TOTAL ICMS
					dblValor = IIf(IsDBNull(linha.Item("valor_icms")), 0, linha.Item("valor_icms"))

					dblValor = dblValor + IIf(IsDBNull(linha.Item("valor_icms_2")), 0, linha.Item("valor_icms_2"))

					strInsert = strInsert & " " & Replace(dblValor, ",", ".") & ","

					Dim dbValorICMS As Double
					dbValorICMS = dblValor

					'TOTAL REATIVO 
					dblValor = 0
					' The plain reactive consumption is included only for extensions starting with
					' "A" here or "B" below; the demand and banded reactive columns count for
					' every row.
					If Left((strExtencao), 1) = "A" Then dblValor = IIf(IsDBNull(linha.Item("valor_consumo_reativo")), 0, linha.Item("valor_consumo_reativo"))
					dblValor = dblValor + IIf(IsDBNull(linha.Item("valor_demanda_reativo")), 0, linha.Item("valor_demanda_reativo"))
					dblValor = dblValor + IIf(IsDBNull(linha.Item("valor_consumo_reativo_ponta")), 0, linha.Item("valor_consumo_reativo_ponta"))
					dblValor = dblValor + IIf(IsDBNull(linha.Item("valor_consumo_reativo_fora_ponta")), 0, linha.Item("valor_consumo_reativo_fora_ponta"))
					dblValor = dblValor + IIf(IsDBNull(linha.Item("valor_demanda_reativo_ponta")), 0, linha.Item("valor_demanda_reativo_ponta"))
					dblValor = dblValor + IIf(IsDBNull(linha.Item("valor_demanda_reativo_fora_ponta")), 0, linha.Item("valor_demanda_reativo_fora_ponta"))
					dblValor = dblValor + 0

					If Left((strExtencao), 1) = "B" Then
						dblValor = dblValor + IIf(IsDBNull(linha.Item("valor_consumo_reativo")), 0, linha.Item("valor_consumo_reativo"))
					End If

					Dim dbValorKwshReativo As Double
					dbValorKwshReativo = dblValor

					strInsert = strInsert & " " & Replace(dblValor, ",", ".") & ","


					'TOTAL CIP
					dblValor = 0

					dblValor = IIf(IsDBNull(linha.Item("valor_cip")), 0, linha.Item("valor_cip"))

					' Kept for the note total.
					dblValorCIP = dblValor

					strInsert = strInsert & " " & Replace(dblValor, ",", ".") & ","


					'TOTAL DA NOTA
					dblValor = 0
					' This column always receives the same fixed number; the computed note total
					' is written near the end of the row from dblValorTotalNota.
					dblValor = "555"
					strInsert = strInsert & " " & Replace(dblValor, ",", ".") & ","

					'TOTAL DIVERSOS
					dblValor = 0

					' The miscellaneous column carries the valor_ece field.
					dblValor = IIf(IsDBNull(linha.Item("valor_ece")), 0, linha.Item("valor_ece"))

					strInsert = strInsert & " " & Replace(dblValor, ",", ".") & ","


					' Two columns written as 0 keep the later values in their table positions.
					dblValor = 0
					''''''''''''''''''''''''''''''''''''''''''''''''''''''
					strInsert = strInsert & " " & Replace(dblValor, ",", ".") & ","

					dblValor = 0

					strInsert = strInsert & " " & Replace(dblValor, ",", ".") & ","


					dblValorPis = 0

					' PIS and COFINS are written here and read again into the note total.
					dblValorPis = IIf(IsDBNull(linha.Item("valor_pis")), 0, linha.Item("valor_pis"))
					strInsert = strInsert & " " & Replace(dblValorPis, ",", ".") & ","

					dblValorCofins = 0

					dblValorCofins = IIf(IsDBNull(linha.Item("valor_cofins")), 0, linha.Item("valor_cofins"))
					strInsert = strInsert & " " & Replace(dblValorCofins, ",", ".") & ","

					dblValor = 0

					' Another column written as 0 to hold its position.
					strInsert = strInsert & " " & Replace(dblValor, ",", ".") & ","


					'15 DIVERSOS
					dblValorDiversos = 0

					' Financial charges, miscellaneous amounts and the transmission-use charge are
					' summed; the net of this, MUST and the surcharge goes into one column after
					' the items.
					dblValorDiversos = IIf(IsDBNull(linha.Item("valor_encargos_financeiros")), 0, linha.Item("valor_encargos_financeiros")) + IIf(IsDBNull(linha.Item("valor_diversos")), 0, linha.Item("valor_diversos")) + IIf(IsDBNull(linha.Item("valor_encargo_uso_sis_trans")), 0, linha.Item("valor_encargo_uso_sis_trans"))

					If dblValorDiversos > 0 Then
						lblnTem = True
					End If

					'16
					dblValorTaxa = 0

					dblValorTaxa = IIf(IsDBNull(linha.Item("valor_taxados")), 0, linha.Item("valor_taxados"))
					If dblValorTaxa > 0 Then lblnTem = True

					'17
					dblValorConv = 0

					dblValorConv = IIf(IsDBNull(linha.Item("valor_convenios")), 0, linha.Item("valor_convenios"))
					If dblValorConv > 0 Then lblnTem = True

					dblValorRecresc = 0

					If lblnIrrigacao Then
						' Irrigation rows add financial revenue and the quality refund to the MUST
						' discount, transmission charge and refund. The total is subtracted, e.g.
						' 50 + 10 - 20 = 40.
						dblValorRecresc = IIf(IsDBNull(linha.Item("receitas_financeiras")), 0, linha.Item("receitas_financeiras")) + IIf(IsDBNull(linha.Item("desconto_must")), 0, linha.Item("desconto_must")) + IIf(IsDBNull(linha.Item("valor_encargo_uso_sis_trans")), 0, linha.Item("valor_encargo_uso_sis_trans")) + IIf(IsDBNull(linha.Item("valor_devolucao")), 0, linha.Item("valor_devolucao")) + IIf(IsDBNull(linha.Item("ressarcimento_idqual")), 0, linha.Item("ressarcimento_idqual"))
					Else
						dblValorRecresc = IIf(IsDBNull(linha.Item("desconto_must")), 0, linha.Item("desconto_must")) + IIf(IsDBNull(linha.Item("valor_encargo_uso_sis_trans")), 0, linha.Item("valor_encargo_uso_sis_trans")) + IIf(IsDBNull(linha.Item("valor_devolucao")), 0, linha.Item("valor_devolucao"))
					End If

					If dblValorRecresc > 0 Then lblnTem = True

					'20
					'DESCONTO
					dblValorDesco = 0
					' The retention amount fills the discount column.
					dblValorDesco = IIf(IsDBNull(linha.Item("valor_retencao")), 0, linha.Item("valor_retencao"))
					If dblValorDesco > 0 Then lblnTem = True

					dblValorMust = 0
					dblValorMust = IIf(IsDBNull(linha.Item("valor_must")), 0, linha.Item("valor_must"))
					If dblValorMust > 0 Then lblnTem = True

					'ICMS ST
					valorICMSST = 0
					valorICMSST = IIf(IsDBNull(linha.Item("icms_st")), 0, linha.Item("icms_st"))
					If valorICMSST > 0 Then lblnTem = True

					'PIS ST
					valorPISST = 0
					valorPISST = IIf(IsDBNull(linha.Item("pis_st")), 0, linha.Item("pis_st"))
					If valorPISST > 0 Then lblnTem = True

					'COFINS ST
					valorCOFINSST = 0
					valorCOFINSST = IIf(IsDBNull(linha.Item("cofins_st")), 0, linha.Item("cofins_st"))
					If valorCOFINSST > 0 Then lblnTem = True

					' Class 5201 rows reread the peak and off-peak kWh and kW values and PIS and
					' COFINS, and every service item of this class goes to the items table.
					If CDbl(strClasse) = 5201 Then

						'kwh acumulado   
						dblKwhAcumuladoPonta = 0
						dblKwhAcumuladoPonta = IIf(IsDBNull(linha.Item("valor_kwh_faturado_ponta")), 0, linha.Item("valor_kwh_faturado_ponta"))
						If dblKwhAcumuladoPonta > 0 Then lblnTem = True

						dblKwhAcumuladoFPonta = 0
						dblKwhAcumuladoFPonta = IIf(IsDBNull(linha.Item("valor_kwh_faturado_fora_ponta")), 0, linha.Item("valor_kwh_faturado_fora_ponta"))
						If dblKwhAcumuladoFPonta > 0 Then lblnTem = True

						'kw acumulado    
						dblKwAcumuladoPonta = 0
						dblKwAcumuladoPonta = IIf(IsDBNull(linha.Item("valor_kw_faturado_ponta")), 0, linha.Item("valor_kw_faturado_ponta"))
						If dblKwAcumuladoPonta > 0 Then lblnTem = True

						dblKwAcumuladoFPonta = 0
						dblKwAcumuladoFPonta = IIf(IsDBNull(linha.Item("valor_kw_faturado_fora_ponta")), 0, linha.Item("valor_kw_faturado_fora_ponta"))
						If dblKwAcumuladoFPonta > 0 Then lblnTem = True

						dblValorPis = 0
						dblValorPis = IIf(IsDBNull(linha.Item("valor_pis")), 0, linha.Item("valor_pis"))
						If dblValorPis > 0 Then lblnTem = True

						dblValorCofins = 0
						dblValorCofins = IIf(IsDBNull(linha.Item("valor_cofins")), 0, linha.Item("valor_cofins"))
						If dblValorCofins > 0 Then lblnTem = True

					End If

					' dblVlrReverso is added and then taken away inside the last term, so only the
					' billing value remains. Example: value 100, reverse 5, flags 2, reactive 3,
					' PIS 1, COFINS 1, miscellaneous 10, surcharge 4, CIP 6, others 0 gives
					' 100+5+2+3+1+1+(10-4)+6+(0-5) = 119.
					dblValorTotalNota = dbValorPorextenso + dblVlrReverso + dblValorRetencao + dbValorKwshReativo + dblValorCofins + dblValorPis + valorICMSST + valorPISST + valorCOFINSST + _
					   (dblValorDiversos + dblValorMust - dblValorRecresc) + dblValorCIP + dblValorTaxa + dblValorConv + (dblVlrFaturamento - dblVlrReverso)


					''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
					Dim itens As Object = Split(strItensServ, ";")
					Dim i As Integer
					Dim Parametro2, Parametro3 As Object
					Dim elementoBuscaKVAr As Long
					Dim keyKVAr, strD4 As String
					For i = 0 To UBound(itens) - 1

						' Reset per item, so whether an item reaches the items table depends only
						' on its code and the row class.
						lblnTem = False

						' Text before "?" is the service code, and the text between "?" and "$" is
						' its amount; an item without "?" throws on Parametro2(1).
						Parametro2 = Split(itens(i), "?")
						CodServ = Parametro2(0)
						Parametro3 = Split(Parametro2(1), "$")
						dValorCodServ = Parametro3(0)

						strD4 = strZona & "." & strLivro & "." & strConta

						' Items with a non-zero amount are checked against the invoice number,
						' billing month and the zone.book.account key.
						If Not dValorCodServ = 0 Then Call fVerificaItensServ(CodServ, lngNumeroFatura, strMes_Ano_fatura, strD4)

						' Takes the amount before "$", or the whole text when there is none. A
						' comma is swapped to a point for the numeric test, and back to a comma
						' for the Double assignment; non-numeric text gives 0.
						elementoBuscaKVAr = InStr(1, Parametro2(1), "$")
						If elementoBuscaKVAr > 0 Then
							keyKVAr = Mid(Parametro2(1), 1, InStr(1, Parametro2(1), "$") - 1)
							keyKVAr = keyKVAr.Replace(",", ".")
							dblValorKvar = Replace(IIf(IsNumeric(keyKVAr), keyKVAr, 0), ".", ",")
						Else
							keyKVAr = Parametro2(1)
							keyKVAr = keyKVAr.Replace(",", ".")
							dblValorKvar = Replace(IIf(IsNumeric(keyKVAr), keyKVAr, 0), ".", ",")
						End If

						' Negative amounts are made positive except for codes starting 9080 and
						' for the "AX" extension.
						If dblValorKvar < 0 And Not Mid(CodServ, 1, 4) = "9080" And Not strExtencao = "AX" Then dblValorKvar = dblValorKvar * -1

						If Mid(CodServ, 1, 4) = "9040" Or Mid(CodServ, 1, 4) = "9050" Then
							lblnTem = True
						End If

						If CodServ = "0302020032" Then
							lblnTem = True
						End If

						If Mid(CodServ, 1, 4) = "9080" Then
							lblnTem = True
						End If

						' Codes starting 9030 qualify except 90303 and 90304; the 9070 test
						' together with the next one lets every 9070 code through.
						If Mid(CodServ, 1, 4) = "9030" And Not CodServ = "90303" And Not CodServ = "90304" Then
							lblnTem = True
						End If

						If Mid(CodServ, 1, 4) = "9070" And Not CodServ = "9070000088" Then
							lblnTem = True
						End If


						If CodServ = "9070000088" Or Mid(CodServ, 1, 4) = "9090" Then
							lblnTem = True

						End If

						' Among these eight codes, positive amounts become negative except codes
						' ending in 4 or 8. For example, ...0051 with 10 gives -10, while ...0054
						' keeps 10.
						If CodServ = "0302020051" Or CodServ = "0302020052" Or CodServ = "0302020053" Or CodServ = "0302020054" Or CodServ = "0302020055" Or CodServ = "0302020056" Or CodServ = "0302020057" Or CodServ = "0302020058" Then
							If Not Right(CodServ, 1) = 4 And Not Right(CodServ, 1) = 8 Then
								If dblValorKvar > 0 Then
									dblValorKvar = dblValorKvar * -1
								End If
							End If
							lblnTem = True
						End If

						'CONVENIO


						If CodServ = "0602020001" Or CodServ = "0602020002" Or CodServ = "0602020003" Then
							lblnTem = True
						End If


						If CDbl(strClasse) = 5201 Then
							lblnTem = True
						End If


						If lblnTem = True Then


							' Each selected item is inserted with its own statement, not batched.
							strInsertItens = "INSERT INTO " & astrTabela & "_itens VALUES ( "
							strInsertItens = strInsertItens & sRecebeDistribuicao & ","

							If aintTipoRel = 1 Then
								strInsertItens = strInsertItens & "'" & VB6.Format(dDataPagamento, "yyyy-MM-dd") & "',"
							Else
								strInsertItens = strInsertItens & "'0000-00-00',"
							End If

							strInsertItens = strInsertItens & "'" & CodServ & "'," & Replace(dblValorKvar, ",", ".") & ","
							strInsertItens = strInsertItens & "'" & CStr(CShort(IIf(IsNumeric(strCodBanArrec), strCodBanArrec, 0))) & "',"
							strInsertItens = strInsertItens & "'" & strExtencao & strServico & "', "
							strInsertItens = strInsertItens & " '" & strZona & "', "
							strInsertItens = strInsertItens & "'" & strLivro & "', "
							strInsertItens = strInsertItens & " '" & strConta & "', "
							strInsertItens = strInsertItens & "'" & strClasse & "', "

							' The description column comes from the service code lookup.
							strInsertItens = strInsertItens & "'" & ModuloGlobal.codTodescri(CodServ) & "',"

							strInsertItens = strInsertItens & " '" & strMes_Ano_fatura & "',"
							strInsertItens = strInsertItens & " '" & sMatricula & "')"

							cpGlobalTMPRECBTOSITENS.TABLE = strInsertItens
							rcGlobalTMPRECBTOSITENS.Execute_2(cpGlobalTMPRECBTOSITENS)

						End If


						' Every item goes to the accounting table, whether selected or not,
						' batched like the main table with at most 300 groups per statement.
						If lngNumRegCI >= 300 Then

							cpGlobalTMPRECBTOSITENSCONTABILIDADE.TABLE = strInsertCI
							rcGlobalTMPRECBTOSITENSCONTABILIDADE.Execute_2(cpGlobalTMPRECBTOSITENSCONTABILIDADE)

							lngNumRegCI = 0
							strInsertCI = ""
						End If

						If lngNumRegCI = 0 Then
							strInsertCI = "INSERT INTO " & astrTabela & "_itensContabilidade VALUES ( "
						Else
							strInsertCI = strInsertCI & ",("
						End If


						strInsertCI = strInsertCI & sRecebeDistribuicao & ","
						strInsertCI = strInsertCI & "'" & CodServ & "',"
						' The account column is written as a fixed run of zeros.
						strInsertCI = strInsertCI & "'" & "000000000" & "',"

						If aintTipoRel = 1 Then
							strInsertCI = strInsertCI & "'" & VB6.Format(dDataPagamento, "yyyy-MM-dd") & "',"
						Else
							strInsertCI = strInsertCI & "'" & "0000-00-00',"
						End If

						' The document and history texts carry the payment month and year, and the
						' document text also carries the bank code.
						strInsertCI = strInsertCI & "'" & "ARREC " & VB6.Format(dDataPagamento, "MM/yyyy") & " - " & strCodBanArrec & "' ,"
						strInsertCI = strInsertCI & "'',"
						strInsertCI = strInsertCI & "'" & "ARREC. CLASSIFICADA REF. MÊS " & VB6.Format(dDataPagamento, "MM-yyyy") & " CONFORME REL. DE ARREC. NO ITEM',"
						' The same item amount fills two consecutive value columns.
						strInsertCI = strInsertCI & Replace(dblValorKvar, ",", ".") & ","
						strInsertCI = strInsertCI & Replace(dblValorKvar, ",", ".") & ","

						strInsertCI = strInsertCI & "'" & "R'" & ","
						strInsertCI = strInsertCI & "'" & CStr(CShort(IIf(IsNumeric(strCodBanArrec), strCodBanArrec, 0))) & "',"
						strInsertCI = strInsertCI & "'" & strClasse & "',"
						strInsertCI = strInsertCI & "'" & strExtencao & "',"
						strInsertCI = strInsertCI & "'" & strZona & "',"
						strInsertCI = strInsertCI & "'" & strLivro & "',"
						strInsertCI = strInsertCI & "'" & strConta & "',"
						strInsertCI = strInsertCI & "'" & strExtencao & strServico & "')"


						lngNumRegCI = lngNumRegCI + 1

					Next

					' The main row's remaining columns follow the item loop but use only the
					' row-level amounts computed above.
					strInsert = strInsert & " " & Replace(dblValorTaxa, ",", ".") & ","
					' Miscellaneous plus MUST minus the surcharge, the same net used in the note
					' total.
					strInsert = strInsert & " " & Replace(dblValorDiversos + dblValorMust - dblValorRecresc, ",", ".") & ","
					strInsert = strInsert & " " & Replace(dblValorConv, ",", ".") & ","
					strInsert = strInsert & " " & Replace(dblValorDesco, ",", ".") & ","

					strInsert = strInsert & " " & Replace(dblValorKWHEco, ",", ".") & ","
					strInsert = strInsert & " " & Replace(dblValorKWHSalEsp, ",", ".") & ","

					strInsert = strInsert & " " & Replace(dblValorKWHEE, ",", ".") & ","

					strInsert = strInsert & " " & Replace(dblValorKWHEF, ",", ".") & ","

					strInsert = strInsert & " " & Replace(valorICMSST, ",", ".") & ","
					strInsert = strInsert & " " & Replace(valorPISST, ",", ".") & ","
					strInsert = strInsert & " " & Replace(valorCOFINSST, ",", ".") & ","
					strInsert = strInsert & " " & Replace(dblVlrFaturamento, ",", ".") & ","
					strInsert = strInsert & " " & Replace(dblVlrReverso, ",", ".") & ","
					strInsert = strInsert & " " & Replace(dblValorTotal, ",", ".") & ","

					strInsert = strInsert & " " & Replace(dblValorTotalNota, ",", ".") & ","

					' The irrigation flag as 1 or 0 closes this row's value group.
					strInsert = strInsert & " " & (IIf(lblnIrrigacao, 1, 0)) & ")"


					' Counted only here, so the 300 limit applies to invoice rows, not to items.
					llngNumReg = llngNumReg + 1

				End If 'lblnRecebimento

				' Advances the bar by one for every invoice row.
				Call BarraProgresso(aProgressBar, alblPerc, alblInfo, 1, 0, "")

			Next


			' Sends the last partial batch, which would otherwise be lost, since flushes inside
			' the loop happen only when a new group starts after reaching 300.
			If llngNumReg > 0 And Len(Trim(strInsert)) > 0 Then
				cpGlobalTMPRECBTOS.TABLE = strInsert
				rcGlobalTMPRECBTOS.Execute_2(cpGlobalTMPRECBTOS)

			End If

			' Same final flush for the accounting batch.
			If lngNumRegCI > 0 And Len(Trim(strInsertCI)) > 0 Then

				cpGlobalTMPRECBTOSITENSCONTABILIDADE.TABLE = strInsertCI
				rcGlobalTMPRECBTOSITENSCONTABILIDADE.Execute_2(cpGlobalTMPRECBTOSITENSCONTABILIDADE)
			End If

		End If

	Catch ex As Exception
		' Err.Description holds the caught exception's message; the sub then returns normally with
		' whatever was already inserted.
		MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Recebimento", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Try

End Sub

End Module
