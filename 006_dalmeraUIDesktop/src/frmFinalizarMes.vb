' Closes the current billing month and moves the system on to the next one. On load, the form
' reads the configured month ("MM/yyyy") into istrMesAno and runs Verifica_Leituras_Faturas, which
' closes the form if any pre-check fails. Clicking Encerrar first refuses to proceed while the
' transition count is positive. It then copies each group A invoice's item values and each group B
' unit's monthly readings into the unit, consumption and history tables. After that it transfers
' pending agreements and fees, backs up and deletes the monthly readings, and advances the
' configured month. istrMesAno is shared by every step, so all per-unit writes must run before it
' is advanced.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports Microsoft.VisualBasic.Compatibility

Friend Class frmFinalizarMes
	Inherits System.Windows.Forms.Form
	
''' <summary>
''' Filled by Consulta_Unidades_Sem_Leituras_Ou_Sem_Faturas during the load checks, then scanned for
''' rows with an empty dt_leitura or numnf.
''' </summary>
Private dt1 As DataTable
	''' <summary>
	''' Billing month as "MM/yyyy": Left 2 gives the month and Right 4 gives the year. It holds the
	''' month being closed until the end of cmdEncerrar_Click, which replaces it with the next
	''' month.
	''' </summary>
	Dim istrMesAno As String
	Dim vResp As Short
	
	''' <summary>
	''' Shows the warning text for the month being closed, then runs the blocking pre-checks before
	''' the user can press Encerrar.
	''' </summary>
	Private Sub frmFinalizaMes_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		
			Try
				
				' Read once here; every later query and update in this form builds its month
				' filters from this value.
				istrMesAno = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")
				
				lblMsg.Text = "Esta rotina finalizará o mês de " & istrMesAno & ", impossibilitando alterações nas notas fiscais deste mês." & " Não é possível realizar este processo se todas as rotas não estiverem finalizadas."
				lblMsg.Refresh()
				
				lblInfo.Text = String.Empty
				lblInfo.Refresh()
                
                ' The Boolean result is not checked here, because the function closes the form
                ' itself whenever a check fails or the user declines to continue.
                Verifica_Leituras_Faturas()
				
			Catch ex As Exception
			' Any exception while loading ends the form, so the closing routine can never start
			' from a half-checked state.
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
				Me.Close()
			End Try
		
	End Sub
	
	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Try
			' lClose swallows its own exceptions, so this handler's Catch only covers the call
			' itself.
			lClose()
			
		Catch ex As Exception
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			
		End Try
	End Sub
	
	''' <summary>
	''' Runs the whole month closing as one long sequence of separate repository calls. No step is
	''' undone here if a later one throws, so a failure mid-way leaves earlier writes in place.
	''' </summary>
	Private Sub cmdEncerrar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEncerrar.Click
		
		Try
			
			Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
			
			' Both buttons are disabled for the run. Only cmdFechar is re-enabled on the abort,
			' error and success paths, so the closing cannot be started twice from the same form
			' instance.
			Me.cmdEncerrar.Enabled = False
			Me.cmdFechar.Enabled = False
			
			
			Dim xNf As String
			Dim xZona As String
			Dim xLivro As String
			Dim xConta As String
			Dim xUCId As Integer
			Dim xConsId As Integer
			Dim xDiasFaturado As String
			Dim xVencimento As Date
			Dim xValorTotal As Double
			Dim xNovaLeitura1 As Double
			Dim xNovaLeitura2 As Double
			Dim xConsumo As Double
			Dim xTarifaBranca As Short
			Dim xForaPontaAtual As Double
			Dim xClubeEnergia As Double
			Dim xOcorrenc As Integer
			Dim xMedia As Integer
			Dim xLeitAntAtual As String
			Dim xLeitAtualAtual As String
			Dim dKVARHAtual As Integer
			Dim dKVARH As Integer
			Dim cLEIT_REVERSO_ATUAL As String
			Dim cLEIT_ATUAL_REVERSO_PONTA As String
			Dim cLEIT_ATUAL_REVERSO_FORA_PONTA As String
			Dim cLEIT_ATUAL_REVERSO_INTERMEDIARIO As String
			Dim dLEITURA_ATUAL_PONTA As Double
			Dim dLEITURA_ATUAL_INTERMEDIARIO As Double
			Dim dLEITURA_ATUAL_FORA_PONTA As Double
			Dim bExiste As Boolean
			Dim rs As DataTable
			Dim itr As Object
			Dim dttBarra As DateTime
			
			Dim objTransicao As New entidadeNfTransicao
			Dim repTransicao As New repositorioNfTransicao
			
			Dim entLeitmensalBKP As New entidadeLeitmensalBKP
			Dim repLeitmensalBKP As New repositorioLeitmensalBKP
			Dim objnf As New entidadeNf
			Dim repnf As New repositorioNf
			Dim objUCFaturamento As New entidadeUCFaturamento
			Dim repUCFaturamento As New repositorioUCFaturamento
			Dim objLeitmensal As New entidadeLeitmensal
			Dim repLeitmensal As New repositorioLeitmensal
			Dim objConsumos As New entidadeConsumos
			Dim repConsumos As New repositorioConsumos
			Dim objBxRendaFaturamento As New entidadeBxRendaFaturamento
			Dim repBxRendaFaturamento As New repositorioBxRendaFaturamento
			
			Dim objNfv As New entidadeNfv
			Dim repNfv As New repositorioNfv
			
			' Start time of the run, kept so that the final history writes can record it as
			' yyyy-MM-dd.
			dttBarra = System.DateTime.Now
			
			lblInfo.Text = " Verificando as Notas Fiscais..."
			lblInfo.Refresh()
			System.Windows.Forms.Application.DoEvents()
			
			objTransicao.MESANO = istrMesAno
			' SelectCount returns a single-row table. Its first cell is parsed as an integer, and
			' any value above zero stops the routine before anything is written.
			rs = repTransicao.SelectCount(objTransicao)
			
			If Convert.ToInt32(rs.Rows(0).ItemArray(0).ToString) > 0 Then
				Me.Cursor = System.Windows.Forms.Cursors.Default
				MessageBox.Show("Existem rotas não finalizadas. " & Chr(13) & "Você deve finalizar todas as rotas antes de finalizar o mês.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
				Me.cmdFechar.Enabled = True
				
			Else
				'Backup das Leituras - Duplicando Mês de Referência
				lblInfo.Text = " Criando tabela backup leituras..."
				lblInfo.Refresh()
				
				' Backup key is the two-digit month followed by the last two digits of the year.
				' For example, "07/2025" gives "0725".
				entLeitmensalBKP.MEDIA = Microsoft.VisualBasic.Left(istrMesAno, 2) & Microsoft.VisualBasic.Right(istrMesAno, 2)
				
				' First of two backup operations keyed the same way; the second (Execute_1) runs
				' after group B and the transfers.
				repLeitmensalBKP.Execute(entLeitmensalBKP)
				
				lblInfo.Text = " Finalizando Grupo A..."
				lblInfo.Refresh()
				System.Windows.Forms.Application.DoEvents()
				
				' Reference month as the integer yyyyMM, built from Right 4 and Left 2. For
				' example, "07/2025" becomes 202507.
				objnf.MESANO_REF = CInt(Microsoft.VisualBasic.Right(istrMesAno, 4) & Microsoft.VisualBasic.Left(istrMesAno, 2))
				' For this company code an extra SQL fragment restricts the invoice selection to
				' units in RJ. The same fragment is set again before the group B query.
				If gstrEmpresa_Sigla = "ALNETO" Then objnf.TA = " AND UC_FATURAMENTO.UF = 'RJ' "
				
				itr = repnf.Select_2(objnf)
				
				If itr.Count <> 0 Then
					
					' The progress bar is first called with the item count as its total, then once
					' per item with a step of 1.
					BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, itr.Count, "")
					
					For Each nfItem As entidadeNf In itr
						' Null columns become empty strings or 0 before trimming, so no later step
						' sees a DBNull.
						xZona = Trim(IIf(IsDBNull(nfItem.ZONA), "", nfItem.ZONA))
						xLivro = Trim(IIf(IsDBNull(nfItem.LIVRO), "", nfItem.LIVRO))
						xConta = Trim(IIf(IsDBNull(nfItem.CONTA), "", nfItem.CONTA))
						xConsId = IIf(IsDBNull(nfItem.CONS_ID), 0, nfItem.CONS_ID)
						xUCId = IIf(IsDBNull(nfItem.UNID_ID), 0, nfItem.UNID_ID)
						xNf = Trim(IIf(IsDBNull(nfItem.ITENSSERV), "", nfItem.ITENSSERV))
						
						' Each value is pulled from the invoice's ITENSSERV text by item code, and
						' any decimal comma is turned into a dot before storage.
						objUCFaturamento.ULT_LEIT_KWH_P = Replace(BuscaValorItem(xNf, "0302040008", ""), ",", ".")
						objUCFaturamento.ULT_LEIT_KWH_FP = Replace(BuscaValorItem(xNf, "0302040010", ""), ",", ".")
						objUCFaturamento.ULT_LEIT_KW_P = Replace(BuscaValorItem(xNf, "0302040012", ""), ",", ".")
						objUCFaturamento.ULT_LEIT_KW_FP = Replace(BuscaValorItem(xNf, "0302040014", ""), ",", ".")
						objUCFaturamento.ULT_LEIT_KVARH_P = Replace(BuscaValorItem(xNf, "0302040016", ""), ",", ".")
						objUCFaturamento.ULT_LEIT_KVARH_FP = Replace(BuscaValorItem(xNf, "0302040018", ""), ",", ".")
						objUCFaturamento.ULTLEIT_REVERSO_P = Replace(BuscaValorItem(xNf, "0302040022", ""), ",", ".")
						objUCFaturamento.ULTLEIT_REVERSO_FP = Replace(BuscaValorItem(xNf, "0302040024", ""), ",", ".")
						
						objUCFaturamento.ULT_CONS_KWH_P = Replace(BuscaValorItem(xNf, "0302010010", ""), ",", ".")
						objUCFaturamento.ULT_CONS_KWH_FP = Replace(BuscaValorItem(xNf, "0302010011", ""), ",", ".")
						objUCFaturamento.ULT_CONS_KW_P = Replace(BuscaValorItem(xNf, "0302010019", ""), ",", ".")
						objUCFaturamento.ULT_CONS_KW_FP = Replace(BuscaValorItem(xNf, "0302010023", ""), ",", ".")
						objUCFaturamento.ULT_CONS_KVARH_P = Replace(BuscaValorItem(xNf, "0302010013", ""), ",", ".")
						objUCFaturamento.ULT_CONS_KVARH_FP = Replace(BuscaValorItem(xNf, "0302010014", ""), ",", ".")
						
						objUCFaturamento.KWH_REVERSO_RES_FP = Replace(BuscaValorItem(xNf, "0302013011", ""), ",", ".")
						
						' objUCFaturamento is a single instance reused for every group A unit and
						' then for every group B unit. Any field not overwritten keeps the value
						' from the previous unit.
						objUCFaturamento.ID = xUCId
						
						' Goes to repositorioUCFaturamento.Update_6. A failure only makes the
						' wrapper return False, which is not checked, so the loop moves on.
						lUpdate(objUCFaturamento)
						
						BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " Grupo A")
						
					Next
				End If
				
				lblInfo.Text = " Finalizando Grupo B..."
				lblInfo.Refresh()
				
				objnf.MESANO_REF = CInt(Microsoft.VisualBasic.Right(istrMesAno, 4) & Microsoft.VisualBasic.Left(istrMesAno, 2))
				If gstrEmpresa_Sigla = "ALNETO" Then objnf.TA = " AND UC_FATURAMENTO.UF = 'RJ' "
				
				' itr is reassigned inside this loop by the reading query. For Each takes its
				' enumerator once, so the outer iteration still walks the invoices returned here.
				itr = repnf.Select_3(objnf)
				
				
				If itr.Count <> 0 Then
					
					BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, itr.Count, "")
					
					For Each nfItem As entidadeNf In itr
						xNf = Trim(IIf(IsDBNull(nfItem.ITENSSERV), "", nfItem.ITENSSERV))
						xZona = Trim(IIf(IsDBNull(nfItem.ZONA), "", nfItem.ZONA))
						xLivro = Trim(IIf(IsDBNull(nfItem.LIVRO), "", nfItem.LIVRO))
						xConta = Trim(IIf(IsDBNull(nfItem.CONTA), "", nfItem.CONTA))
						xConsId = IIf(IsDBNull(nfItem.CONS_ID), 0, nfItem.CONS_ID)
						xUCId = IIf(IsDBNull(nfItem.UNID_ID), 0, nfItem.UNID_ID)
						xDiasFaturado = Trim(IIf(IsDBNull(nfItem.DIAS), "", nfItem.DIAS))
						' A null due date falls back to the string "1900-01-01", which is
						' converted to Date on assignment.
						xVencimento = IIf(IsDBNull(nfItem.DATAPAG), "1900-01-01", nfItem.DATAPAG)
						xValorTotal = IIf(IsDBNull(nfItem.VALORTOT), "0", nfItem.VALORTOT)
						xTarifaBranca = Trim(IIf(IsDBNull(nfItem.TARIFA_BRANCA), 0, nfItem.TARIFA_BRANCA))
						' Numeric value of one invoice item, tested later to choose how the
						' residue fields are set.
						xClubeEnergia = BuscaVlrItem(xNf, "0302020998")
						' Every reading variable is reset per unit, so a unit with no monthly
						' reading row stores zeros instead of the previous unit's values.
						xLeitAntAtual = "0"
						xLeitAtualAtual = "0"
						xNovaLeitura1 = 0
						xNovaLeitura2 = 0
						xConsumo = 0
						xForaPontaAtual = 0
						xOcorrenc = 0
						xMedia = 0
						dKVARHAtual = 0
						dKVARH = 0
						cLEIT_REVERSO_ATUAL = 0
						cLEIT_ATUAL_REVERSO_PONTA = 0
						cLEIT_ATUAL_REVERSO_FORA_PONTA = 0
						cLEIT_ATUAL_REVERSO_INTERMEDIARIO = 0
						dLEITURA_ATUAL_PONTA = 0
						dLEITURA_ATUAL_INTERMEDIARIO = 0
						dLEITURA_ATUAL_FORA_PONTA = 0
						objLeitmensal.UNID_ID = xUCId
						objLeitmensal.ZONA = xZona
						objLeitmensal.LIVRO = xLivro
						objLeitmensal.CONTA = xConta
						' Readings are looked up by unit id plus zona, livro and conta. If several
						' rows come back, the last one wins because each pass overwrites the
						' variables.
						itr = repLeitmensal.Select(objLeitmensal)
						
						If itr.Count <> 0 Then
							For Each leitItem As entidadeLeitmensal In itr
								' Thousands and decimal separators are stripped from the reading
								' text. For example, "1.234" becomes "1234".
								xLeitAntAtual = Trim(Replace(Replace(IIf(IsDBNull(leitItem.LEIT_ATUAL), "0", leitItem.LEIT_ATUAL), ",", ""), ".", ""))
								xLeitAtualAtual = Trim(Replace(Replace(IIf(IsDBNull(leitItem.LEIT_IRRIGANTE_ATUAL), "0", leitItem.LEIT_IRRIGANTE_ATUAL), ",", ""), ".", ""))
								xNovaLeitura1 = IIf(IsDBNull(leitItem.CONSUMO), "0", leitItem.CONSUMO)
								xNovaLeitura2 = IIf(IsDBNull(leitItem.KWH_PONTA), "0", leitItem.KWH_PONTA)
								xConsumo = IIf(IsDBNull(leitItem.KWH_INTERMEDIARIO), "0", leitItem.KWH_INTERMEDIARIO)
								xForaPontaAtual = IIf(IsDBNull(leitItem.KWH_FORA_PONTA), "0", leitItem.KWH_FORA_PONTA)
								xOcorrenc = IIf(IsDBNull(leitItem.OCORRENC), 0, leitItem.OCORRENC)
								xMedia = IIf(IsDBNull(leitItem.MEDIA), 0, leitItem.MEDIA)
								dKVARHAtual = IIf(IsDBNull(leitItem.KVARHATUAL), 0, leitItem.KVARHATUAL)
								dKVARH = IIf(IsDBNull(leitItem.KVARH), 0, leitItem.KVARH)
								cLEIT_REVERSO_ATUAL = IIf(IsDBNull(leitItem.LEIT_REVERSO_ATUAL), "0", leitItem.LEIT_REVERSO_ATUAL)
								cLEIT_ATUAL_REVERSO_PONTA = IIf(IsDBNull(leitItem.LEIT_ATUAL_REVERSO_PONTA), "0", leitItem.LEIT_ATUAL_REVERSO_PONTA)
								cLEIT_ATUAL_REVERSO_FORA_PONTA = IIf(IsDBNull(leitItem.LEIT_ATUAL_REVERSO_FORA_PONTA), "0", leitItem.LEIT_ATUAL_REVERSO_FORA_PONTA)
								cLEIT_ATUAL_REVERSO_INTERMEDIARIO = IIf(IsDBNull(leitItem.LEIT_ATUAL_REVERSO_INTERMEDIARIO), "0", leitItem.LEIT_ATUAL_REVERSO_INTERMEDIARIO)
								' Null gives 0, a non-numeric value gives 0, and only a numeric
								' value reaches Val, so these doubles never fail to convert.
								dLEITURA_ATUAL_PONTA = Val(IIf(IsNumeric(IIf(IsDBNull(leitItem.LEITURA_ATUAL_PONTA), 0, leitItem.LEITURA_ATUAL_PONTA)), IIf(IsDBNull(leitItem.LEITURA_ATUAL_PONTA), 0, leitItem.LEITURA_ATUAL_PONTA), 0))
								dLEITURA_ATUAL_INTERMEDIARIO = Val(IIf(IsNumeric(IIf(IsDBNull(leitItem.LEITURA_ATUAL_INTERMEDIARIO), 0, leitItem.LEITURA_ATUAL_INTERMEDIARIO)), IIf(IsDBNull(leitItem.LEITURA_ATUAL_INTERMEDIARIO), 0, leitItem.LEITURA_ATUAL_INTERMEDIARIO), 0))
								dLEITURA_ATUAL_FORA_PONTA = Val(IIf(IsNumeric(IIf(IsDBNull(leitItem.LEITURA_ATUAL_FORA_PONTA), 0, leitItem.LEITURA_ATUAL_FORA_PONTA)), IIf(IsDBNull(leitItem.LEITURA_ATUAL_FORA_PONTA), 0, leitItem.LEITURA_ATUAL_FORA_PONTA), 0))
							Next
						End If
						
						' Runs before the existence check below, using only the unit keys.
						AtualizaConsumosGrupoB(xUCId, xZona, xLivro, xConta)
						
						' Update versus insert is decided by unit id alone. The insert path only
						' runs when no consumos row exists for the unit.
						bExiste = VerificaExisteRegistro("consumos", "unid_id = " & xUCId)
						
						objConsumos.ZONA = xZona
						objConsumos.LIVRO = xLivro
						objConsumos.CONTA = xConta
						objConsumos.UNID_ID = xUCId
						objConsumos.CONS_ID = xConsId
						' An empty number of billed days is stored as 0.
						objConsumos.DIAS11 = If(xDiasFaturado = "", 0, xDiasFaturado)
						objConsumos.LEIT11 = IIf(IsNumeric(xLeitAntAtual), xLeitAntAtual, "0")
						objConsumos.MESANO11 = istrMesAno
						objConsumos.CONSUMO11 = Replace(xNovaLeitura1, ",", ".")
						objConsumos.OCORRENCIA11 = xOcorrenc
						objConsumos.MEDIA11 = xMedia
						
						If bExiste Then
							lUpdate_1(objConsumos)
						Else
							lInsert(objConsumos)
						End If
						
						Dim xConsumoAPartirNFAnterior
						If xUCId = 1588 Or xUCId = 2872 Or xUCId = 6309 Or xUCId = 6491 Then
							xConsumoAPartirNFAnterior = ""
						End If
						
						Dim vLeitDemanda As Double
						vLeitDemanda = 0
						' Reads one item value from the unit's final, non-cancelled invoice of the
						' month through a database function. COALESCE turns "no such invoice" into
						' 0.
						vLeitDemanda = GetValorTabela("", "", "", "", "", "SELECT COALESCE((SELECT `BUSCAVALORITEM`(`itensserv`, '0302990039') FROM `nf` WHERE `unid_id` = '" & xUCId & "' AND `mesano` = '" & istrMesAno & "' AND `fatura_final` = 1 AND `flgst` <> 'C'), 0) AS `leitura`")
						' The larger of the two readings wins. For example, a monthly reading of
						' 1200 and an invoice value of 1250 leave 1250, which then feeds ULTLEIT
						' when xTarifaBranca is 0.
						If vLeitDemanda > CDbl(xLeitAntAtual) Then xLeitAntAtual = vLeitDemanda
						
						objUCFaturamento.KVARH = dKVARHAtual
						objUCFaturamento.ULTKVARH = dKVARH
						'Assumindo zero, pois o Irrigante não envia a leitura de kvarh
						objUCFaturamento.LEIT = 0
						
						objUCFaturamento.ULTLEIT_IRRIGANTE = IIf(IsNumeric(xLeitAtualAtual), xLeitAtualAtual, "0")
                        objUCFaturamento.ULT_LEIT_IRRIGANTE_FP = IIf(IsNumeric(xLeitAtualAtual), xLeitAtualAtual, "0") 'O Irrigande não grava a Ultima Leitura em Ponta e Fora Ponta, apenas o Kwh o Irrigante.

						objUCFaturamento.KWH_IRRIGANTE_RES = 0
						objUCFaturamento.KWH_IRRIGANTE_RES_P = 0
						objUCFaturamento.KWH_IRRIGANTE_RES_I = 0
						objUCFaturamento.KWH_IRRIGANTE_RES_FP = 0
						objUCFaturamento.ULTLEIT_REVERSO = IIf(IsNumeric(cLEIT_REVERSO_ATUAL), cLEIT_REVERSO_ATUAL, "0")
						objUCFaturamento.ULTLEIT_REVERSO_P = IIf(IsNumeric(cLEIT_ATUAL_REVERSO_PONTA), cLEIT_ATUAL_REVERSO_PONTA, "0")
						objUCFaturamento.ULTLEIT_REVERSO_FP = IIf(IsNumeric(cLEIT_ATUAL_REVERSO_FORA_PONTA), cLEIT_ATUAL_REVERSO_FORA_PONTA, "0")
						objUCFaturamento.ULTLEIT_REVERSO_I = IIf(IsNumeric(cLEIT_ATUAL_REVERSO_INTERMEDIARIO), cLEIT_ATUAL_REVERSO_INTERMEDIARIO, "0")
						
						objUCFaturamento.KWH_REVERSO_RES_P = 0
						objUCFaturamento.KWH_REVERSO_RES_I = 0
						objUCFaturamento.KWH_REVERSO_RES_FP = 0
						objUCFaturamento.ULT_LEIT_KVARH_FP = dKVARH                    'Tratamento kVarh reverso / P3
						objUCFaturamento.ULT_CONS_KVARH_FP = dKVARHAtual               'Tratamento kVarh reverso / P3 OK
						objUCFaturamento.ULT_LEIT_KWH_P = Replace(dLEITURA_ATUAL_PONTA, ",", ".")             'Tratamento kVarh reverso / P3 OK
						objUCFaturamento.ULT_LEIT_KWH_I = Replace(dLEITURA_ATUAL_INTERMEDIARIO, ",", ".")     'Tratamento kVarh reverso / P2
						objUCFaturamento.ULT_CONS_KWH_P = Replace(xNovaLeitura2, ",", ".")              'Tratamento kVarh reverso / P3 OK
						objUCFaturamento.ULT_CONS_KWH_I = Replace(xConsumo, ",", ".")         'Tratamento kVarh reverso / P2 OK
						
						' With xTarifaBranca equal to 0, the single meter reading and its
						' consumption fill the off-peak fields and ULTLEIT. Otherwise the
						' dedicated off-peak reading and consumption are used.
						If xTarifaBranca = 0 Then
							
							objUCFaturamento.ULT_LEIT_KWH_FP = IIf(IsNumeric(xLeitAntAtual), xLeitAntAtual, "0")
							objUCFaturamento.ULT_CONS_KWH_FP = Replace(xNovaLeitura1, ",", ".")
							
							objUCFaturamento.ULTLEIT = IIf(IsNumeric(xLeitAntAtual), xLeitAntAtual, "0")
							
						Else
							objUCFaturamento.ULT_LEIT_KWH_FP = Replace(dLEITURA_ATUAL_FORA_PONTA, ",", ".")
							objUCFaturamento.ULT_CONS_KWH_FP = Replace(xForaPontaAtual, ",", ".")
							objUCFaturamento.ULTLEIT = Replace(dLEITURA_ATUAL_FORA_PONTA, ",", ".")
						End If
						
						If xClubeEnergia > 0 Then
							objUCFaturamento.RESIDUO_CONSUMO = 0
							objUCFaturamento.KWH_RES_P = 0
							objUCFaturamento.KWH_RES_I = 0
							objUCFaturamento.KWH_RES_FP = 0
							'Se tem desconto do clube, zerar o resíduo para não distorcer a tarifa efetiva
						Else
							objUCFaturamento.RESIDUO_CONSUMO = 0
							objUCFaturamento.KWH_RES_P = 0
							objUCFaturamento.KWH_RES_I = 0
							objUCFaturamento.KWH_RES_FP = 0
							
						End If
						
						objUCFaturamento.ID = xUCId
						' Group B units go through Update_7, not the Update_6 used for group A.
						lUpdate_1(objUCFaturamento)
						
						BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " Finalizando Grupo B")
						
					Next
					
				End If
				
				lblInfo.Text = " Transferindo convênios,taxas e diversos..."
				lblInfo.Refresh()
				
				'Transfere convênios e taxas não cobrados do mês anterior para o mês seguinte
				If gstrEmpresa_Sigla <> "PRITAVEX" Then
					TransfereConveniosNaoCobradosProxMes()
				End If
				
				lblInfo.Text = " Backup das leituras..."
				lblInfo.Refresh()
				
				'Backup das Leituras - Duplicando Mês de Referência
				entLeitmensalBKP.MEDIA = Microsoft.VisualBasic.Left(istrMesAno, 2) & Microsoft.VisualBasic.Right(istrMesAno, 2)
				' Second backup operation with the same month key as the first one.
				repLeitmensalBKP.Execute_1(entLeitmensalBKP)
				
				' Passes the same entity last filled in the group B loop. The wrapper also clears
				' the reading photo table, and it only does so if the first delete succeeds.
				lDelete(objLeitmensal)
				
				Dim intAno As Integer
				
				lblInfo.Text = " Alterando o mês do faturamento..."
				lblInfo.Refresh()
				
				' Captured before istrMesAno is advanced, so it keeps the closed month as yyyyMM
				' for the history writes below.
				intAno = CInt(Microsoft.VisualBasic.Right(istrMesAno, 4) & Microsoft.VisualBasic.Left(istrMesAno, 2))
				
				' December rolls to January of the next year. For example, "12/2025" becomes
				' "01/2026". Any other month is incremented and zero-padded, so "07/2025" becomes
				' "08/2025".
				If Microsoft.VisualBasic.Left(istrMesAno, 2) = "12" Then
					istrMesAno = "01/" & (CDbl(Microsoft.VisualBasic.Right(istrMesAno, 4)) + 1)
				Else 
					 istrMesAno = VB6.Format(CDbl(Microsoft.VisualBasic.Left(istrMesAno, 2)) + 1, "00") & "/" & Microsoft.VisualBasic.Right(istrMesAno, 4)
				End If
				
				' From here on, the configuration and istrMesAno both name the new month.
				SetConfig("mes.ano.faturamento", "String", istrMesAno, istrMesAno, "", 0)
				SetConfig("iniciou.faturamento", "Boolean", "False", "False", "", 0)
				
				' The fiscal number counter is reset only when this option is "S". One company
				' keeps a separate counter per state (RJ or MG); every other company uses a single
				' counter.
				If GetConfig("reiniciar.nr.fiscal", Nothing, Nothing, "") = "S" Then
					If gstrEmpresa_Sigla.ToUpper = "ALNETO" Then
						If gstrEmpresa_UF.ToUpper = "RJ" Then
							SetConfig("ultimo.nr.fiscal.rj", "String", 0, 0, "", 0)
						ElseIf gstrEmpresa_UF.ToUpper = "MG" Then 
							SetConfig("ultimo.nr.fiscal.mg", "String", 0, 0, "", 0)
						End If
					Else
						
						SetConfig("ultimo.nr.fiscal", "String", 0, 0, "", 0)
					End If
				End If
				
				'Apagando Valor_Credito_Fatura
				lDelete(objBxRendaFaturamento)
				
				lblInfo.Text = " Fim."
				lblInfo.Refresh()
				Me.Cursor = System.Windows.Forms.Cursors.Default
				
				If gstrEmpresa_Sigla = "PRITAVEX" Then
					' Records the closed month and the run's start date for this company only.
					objNfv.MESANO_REFERENCIA = intAno
					objNfv.FASE = VB6.Format(dttBarra, "yyyy-MM-dd")
					repNfv.Execute(objNfv)
				End If
				
				' objConsumos, still holding the last group B unit's fields, carries the closed
				' month in DIAS0 and the start date in CONSUMO0.
				objConsumos.DIAS0 = intAno
				objConsumos.CONSUMO0 = VB6.Format(dttBarra, "yyyy-MM-dd")
				repConsumos.Execute(objConsumos)
				
				MessageBox.Show("O fechamento do mês foi concluído com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
				
				Me.cmdFechar.Text = "&Fechar"
				Me.cmdEncerrar.Enabled = False
				Me.cmdFechar.Enabled = True

				' Runs after the month was advanced, so it receives the new month, not the closed
				' one.
				LimpaDadosAgenciaVirtual()
				
				System.Windows.Forms.Application.DoEvents()
			End If
			
		Catch ex As Exception
			
			MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
			Me.Cursor = System.Windows.Forms.Cursors.Default
			Me.cmdFechar.Enabled = True
			
		End Try
    End Sub

    ''' <summary>
    ''' Closes the form, ignoring any exception raised while closing.
    ''' </summary>
    Private Sub lClose()
        
        Try
            Me.Close()
            
        Catch ex As Exception
            
        End Try
        
    End Sub
    
    ''' <summary>
    ''' Moves the open agreement and fee records of the closed month into the date range of the
    ''' following month. Exceptions are swallowed, so a failure silently ends the transfer.
    ''' </summary>
    Private Sub TransfereConveniosNaoCobradosProxMes()
        
        Try
            
            Dim vDataCompetencia As Date
            Dim vInicio As Date
            Dim vFim As Date
            Dim vZona As String
            Dim vLivro As String
            Dim vConta As String
            Dim vCons_Id As Integer
            Dim vUnid_Id As Integer
            Dim rs As Object
            
            Dim objConv As New entidadeConvenios
            Dim repConv As New repositorioConvenios
            
            Dim objTaxa As New entidadeTaxas
            Dim repTaxa As New repositorioTaxas
            
            ' vDataCompetencia is the first day of the closing month. vFim is first its last day,
            ' and vInicio is the day after, i.e. the first day of the next month. vFim is then
            ' recomputed as the last day of that next month. For example, closing "02/..." gives a
            ' range from 01/03 to 31/03.
            vDataCompetencia = CDate("01/" & istrMesAno)
            vFim = CDate(UltimoDiaMes(Month(vDataCompetencia), Year(vDataCompetencia)) & "/" & VB6.Format(vDataCompetencia, "mm/yyyy"))
            vInicio = System.Date.FromOADate(vFim.ToOADate + 1)
            vFim = CDate(UltimoDiaMes(Month(vInicio), Year(vInicio)) & "/" & VB6.Format(vInicio, "mm/yyyy"))
            
            ' The empty entity is the query argument. The same objConv instance is then reused as
            ' the update argument for each returned row.
            rs = repConv.Select(objConv)
            
            If rs.Count <> 0 Then
                For Each convItem As entidadeConvenios In rs
                    
                    vZona = Trim(IIf(IsDBNull(convItem.ZONA), "", convItem.ZONA))
                    vLivro = Trim(IIf(IsDBNull(convItem.LIVRO), "", convItem.LIVRO))
                    vConta = Trim(IIf(IsDBNull(convItem.CONTA), "", convItem.CONTA))
                    ' A null id becomes "", which CInt cannot convert, so the exception ends the
                    ' whole routine through the empty Catch.
                    vCons_Id = CInt(Trim(IIf(IsDBNull(convItem.CONS_ID), "", convItem.CONS_ID)))
                    vUnid_Id = CInt(Trim(IIf(IsDBNull(convItem.UNID_ID), "", convItem.UNID_ID)))
                    
                    My.Computer.Clipboard.SetText(IIf(IsDBNull(convItem.VALOR), "", convItem.VALOR))
                    
                    objConv.DT_INI = vInicio
                    objConv.DT_FIM = vFim
                    objConv.ZONA = vZona
                    objConv.LIVRO = vLivro
                    objConv.CONTA = vConta
                    objConv.CONS_ID = vCons_Id
                    objConv.UNID_ID = vUnid_Id
                    ' The change date is set to the first day of the month just closed.
                    objConv.DT_ALTERACAO = vDataCompetencia
                    lUpdate(objConv)
                    
                Next
            End If
            
            ' Fees follow the same pattern as agreements: each key is copied into objTaxa and
            ' updated with the next month's range.
            rs = repTaxa.Select(objTaxa)
            
            If rs.Count <> 0 Then
                For Each taxaItem As entidadeTaxas In rs
                    
                    vZona = Trim(IIf(IsDBNull(taxaItem.ZONA), "", taxaItem.ZONA))
                    vLivro = Trim(IIf(IsDBNull(taxaItem.LIVRO), "", taxaItem.LIVRO))
                    vConta = Trim(IIf(IsDBNull(taxaItem.CONTA), "", taxaItem.CONTA))
                    vCons_Id = CInt(Trim(IIf(IsDBNull(taxaItem.CONS_ID), "", taxaItem.CONS_ID)))
                    vUnid_Id = CInt(Trim(IIf(IsDBNull(taxaItem.UNID_ID), "", taxaItem.UNID_ID)))
                    
                    objTaxa.DT_INI = vInicio
                    objTaxa.DT_FIM = vFim
                    objTaxa.ZONA = vZona
                    objTaxa.LIVRO = vLivro
                    objTaxa.CONTA = vConta
                    objTaxa.CONS_ID = vCons_Id
                    objTaxa.UNID_ID = vUnid_Id
                    objTaxa.DT_ALTERACAO = vDataCompetencia
                    lUpdate(objTaxa)
                    
                Next
            End If
            
        Catch ex As Exception
            
        End Try
    End Sub

    ''' <summary>
    ''' Updates the unit's consumos record by its zona, livro, conta and unit id. Errors are
    ''' swallowed, so group B processing continues regardless of the result.
    ''' </summary>
    Private Sub AtualizaConsumosGrupoB(ByVal alngUnidId As Integer, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String)

        Dim objCons As New entidadeConsumos

        Try
            objCons.ZONA = astrZona
            objCons.LIVRO = astrLivro
            objCons.CONTA = astrConta
            objCons.UNID_ID = alngUnidId
            lUpdate(objCons)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Inserts the consumption record and returns False instead of throwing. The same pattern is
    ''' used by every l-wrapper below, and no caller in this form checks the result.
    ''' </summary>
    Private Function lInsert(ByRef objConsumos As entidadeConsumos) As Boolean

        Dim objBll As New repositorioConsumos

        Try
            objBll.Insert(objConsumos)
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' The lUpdate overloads pick the repository from the entity type passed in.
    ''' </summary>
    Private Function lUpdate(ByRef objConsumos As entidadeConsumos) As Boolean

        Dim objBll As New repositorioConsumos

        Try
            objBll.Update(objConsumos)
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Function lUpdate_1(ByRef objConsumos As entidadeConsumos) As Boolean

        Dim objBll As New repositorioConsumos

        Try
            objBll.Update_1(objConsumos)
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Function lUpdate(ByRef objConvenios As entidadeConvenios) As Boolean

        Dim objBll As New repositorioConvenios

        Try
            objBll.Update(objConvenios)
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    Private Function lUpdate(ByRef objTaxas As entidadeTaxas) As Boolean

        Dim objBll As New repositorioTaxas

        Try
            objBll.Update(objTaxas)
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Group A path, which uses Update_6 on the unit billing repository.
    ''' </summary>
    Private Function lUpdate(ByRef objUCFaturamento As entidadeUCFaturamento) As Boolean

        Dim objBll As New repositorioUCFaturamento

        Try
            objBll.Update_6(objUCFaturamento)
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Group B path, which uses Update_7 on the unit billing repository.
    ''' </summary>
    Private Function lUpdate_1(ByRef objUCFaturamento As entidadeUCFaturamento) As Boolean

        Dim objBll As New repositorioUCFaturamento

        Try
            objBll.Update_7(objUCFaturamento)
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Deletes the monthly readings and then the reading photos. A failure in the first delete
    ''' skips the second and returns False.
    ''' </summary>
    Private Function lDelete(ByRef objLeitmensal As entidadeLeitmensal) As Boolean

        Dim objBll As New repositorioLeitmensal
        Dim objBll2 As New repositorioLeituraMensalFoto

        Try
            objBll.Delete(objLeitmensal)
            objBll2.Delete()
            Return True

        Catch ex As Exception

            Return False
        End Try

    End Function

    Private Function lDelete(ByRef objBxRendaFaturamento As entidadeBxRendaFaturamento) As Boolean

        Dim objBll As New repositorioBxRendaFaturamento

        Try
            objBll.Delete(objBxRendaFaturamento)
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Warns about, and closes for, readings that have no invoice in the configured month. It
    ''' compares leitmensal rows against a temporary table of invoices whose anomes_fat equals the
    ''' configured "MM/yyyy" rewritten as yyyyMM.
    ''' </summary>
    Private Sub VerificaFaturados()
        Dim rs As DataTable
        Dim ss As String

        Dim info As New entidadeAtualizaBancoDados
        Dim bll As New repositorioAtualizaBancoDados

        ' The initial drop ignores errors, so a missing temporary table is not a problem.
        Try
            ss = "DROP TEMPORARY TABLE tmp_nf_anomes"
            info.QUERY_NAME = ss
            bll.Execute(info)

        Catch ex As Exception

        End Try

        ' substr(valor,4,4) takes the year and substr(valor,1,2) the month. The concatenation
        ' therefore matches nf.anomes_fat in yyyyMM form.
        ss = "CREATE TEMPORARY TABLE tmp_nf_anomes " &
                "select nf.rota AS rota,nf.zona AS zona,nf.livro AS livro,nf.conta AS conta," & _
                "nf.unid_id AS unid_id,nf.cons_id AS cons_id,nf.anomes_fat AS anomes_fat," & _
                "left(nf.grupo,1) AS grupo " & _
                "from nf join configuracoes where configuracoes.nome = 'mes.ano.faturamento' " & _
                "and concat(substr(configuracoes.valor,4,4),substr(configuracoes.valor,1,2)) = " & _
                "nf.anomes_fat "
        info.QUERY_NAME = ss
        ' From here on, database errors are not caught inside this method and reach the caller.
        bll.Execute(info)

        ss = "SELECT COUNT(*) FAT " & _
                "FROM leitmensal lm " & _
                "WHERE NOT EXISTS( " & _
                "SELECT 1 FROM  tmp_nf_anomes tmpnf " & _
                "WHERE   tmpnf.rota = lm.rota  " & _
                "AND  tmpnf.zona = lm.zona AND tmpnf.livro = lm.livro AND  tmpnf.conta = lm.conta " & _
                " and tmpnf.unid_id = lm.unid_id  and  tmpnf.cons_id = lm.cons_id)"
        info.QUERY_NAME = ss
        rs = bll.Consultar(info)

        ss = "DROP TEMPORARY TABLE tmp_nf_anomes"
        info.QUERY_NAME = ss
        bll.Execute(info)

        ' Any positive count shows the warning and closes the form.
        If rs.Rows(0).ItemArray(0) > 0 Then
            MessageBox.Show("Existem consumidores sem fatura no mês " & istrMesAno & ", Verificar Relatório  >> Faturas >> UC sem Fatura... ", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Counts units with situacao 'L' that have no matching monthly reading on all six keys. It
    ''' only warns and does not close the form.
    ''' </summary>
    Private Sub VerificaSemLeitura()
        Dim rs As DataTable
        Dim ss As String

        Dim info As New entidadeAtualizaBancoDados
        Dim bll As New repositorioAtualizaBancoDados

        'Sem Leitura
        ss = "SELECT COUNT(*) FAT " & _
             "FROM uc_faturamento lm " & _
             "WHERE NOT EXISTS( " & _
             "SELECT 1 FROM  leitmensal tmpnf " & _
             "WHERE   tmpnf.rota = lm.rota  " & _
             "AND  tmpnf.zona = lm.zona AND tmpnf.livro = lm.livro AND  tmpnf.conta = lm.conta " & _
             " and tmpnf.unid_id = lm.unid_id  and  tmpnf.cons_id = lm.cons_id) AND lm.situacao = 'L'"
        info.QUERY_NAME = ss
        rs = bll.Consultar(info)

        If rs.Rows(0).ItemArray(0) > 0 Then
            MessageBox.Show("Existem consumidores sem leitura " & istrMesAno & ", Verificar Relatório  >> Faturas >> UC sem Fatura... " & "Sem Leitura ", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

    End Sub

    ''' <summary>
    ''' Runs the pre-closing checks in order: readings flagged with occurrence 97, units without
    ''' reading, units without invoice, and, when enabled, NF3e invoices not yet generated. It
    ''' returns False and closes the form at the first failing check, and returns True only when all
    ''' pass.
    ''' </summary>
    Private Function Verifica_Leituras_Faturas() As Boolean

        Dim SQL_STMT = ""
        Dim lngQtdeNF3E_GRupoA As Integer = 0
        Dim lngQtdeNF3E_GRupoB As Integer = 0
        Dim vMesAno = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")

        Dim tabela As DataTable
        Dim ss As String = ""

        Dim info As New entidadeAtualizaBancoDados
        Dim bll As New repositorioAtualizaBancoDados

        Dim vNF3E_Trava As Double = 0

        ' Novo bloco: verifica se existe leitura resídua
        ss &= " SELECT " _
            & " CONCAT(`lm`.`zona`, '.', `lm`.`livro`, '.', `lm`.`conta`) AS `zlc`, " _
            & "LPAD(`lm`.`rota`, `max_length_rota`, '0') AS `rota`, " _
            & "LPAD(`lm`.`seq`, `max_length_seq`, '0') AS `sequencia` " _
            & "FROM `leitmensal` `lm` " _
            & "LEFT JOIN (SELECT MAX(LENGTH(`rota`)) AS `max_length_rota`, MAX(LENGTH(`sequencia`)) " _
            & " AS `max_length_seq` FROM `uc_faturamento`) AS `max_length_rota_seq` ON 1 = 1 " _
            & "WHERE `ocorrenc` = 97"

        info.QUERY_NAME = ss
        tabela = bll.Consultar(info)

        ' Any reading with occurrence 97 blocks the closing outright, with no override.
        If tabela.Rows.Count > 0 Then
            ' Inicia a mensagem de erro
            SQL_STMT = "Existem " & tabela.Rows.Count & " leituras com a Ocorrencia 97 marcada!" & vbNewLine
            For Each row As DataRow In tabela.Rows
                ' Utiliza os valores já formatados na consulta (zlc, rota e sequencia)
                SQL_STMT += " - ZLC: " & row("zlc").ToString() &
                                          " - ROTA: " & row("rota").ToString() &
                                          " - SEQ: " & row("sequencia").ToString() & vbNewLine
            Next
            ' Adiciona a mensagem explicativa ao final
            SQL_STMT += "Favor, verificar leituras, faturas e desmarcar ocorrência antes do fechamento do mês!" & vbNewLine
            MessageBox.Show(SQL_STMT, "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.Close()
            Return False
        End If

        ' Tabela temporária que armazena as unidades consumidoras (UC) sem faturas.
        ' Usada no processo da busca etapa por etapa para facilitar a visualização no datagrid e tambem evitar
        ' reexecutar a busca em cada etapa.
        Consulta_Unidades_Sem_Leituras_Ou_Sem_Faturas(dt1, "")

        ss = ""

        ' A unit counts as without reading when its dt_leitura text is empty.
        Dim linhasSemLeitura = dt1.AsEnumerable().Where(Function(row) row.Field(Of String)("dt_leitura").ToString() = "").Count()
        Dim rowsSemLeituraExcluindoSemFatura = dt1.AsEnumerable().Where(Function(row) row.Field(Of String)("dt_leitura").ToString() = "")

        If linhasSemLeitura > 0 Then
            SQL_STMT = "Existem " & linhasSemLeitura & " unidades consumidoras sem leitura!" & vbNewLine
            For Each x As DataRow In rowsSemLeituraExcluindoSemFatura
                SQL_STMT += " - ZLC: " & x.Item("zlc").ToString() &
                    " - ROTA: " & x.Item("rota").ToString() &
                    " - SEQ: " & x.Item("sequencia").ToString() & vbNewLine
                ' Builds one log INSERT per unit, with every value passed through EscapaTextoSql.
                ' ON DUPLICATE KEY UPDATE makes a repeat run for the same key leave the row
                ' unchanged instead of failing.
                ss &= String.Format(" INSERT INTO `log_finalizar_mes` " & _
                    "(`mesano`, `zona`, `livro`, `conta`, `rota`, `sequencia`, `cons_id`, `unid_id`, `observacao`, `id_usuario`) " & _
                    "VALUES ('{0}', '{1}', '{2}', '{3}', '{4}', '{5}', '{6}', '{7}', 'SEM LEITURA', '{8}') " & _
                    "ON DUPLICATE KEY UPDATE `id_usuario` = `id_usuario`; ",
                              EscapaTextoSql(vMesAno),
                              EscapaTextoSql(x.Item("zona").ToString),
                              EscapaTextoSql(x.Item("livro").ToString),
                              EscapaTextoSql(x.Item("conta").ToString),
                              EscapaTextoSql(x.Item("rota").ToString),
                              EscapaTextoSql(x.Item("sequencia").ToString),
                              EscapaTextoSql(x.Item("cons_id").ToString),
                              EscapaTextoSql(x.Item("unid_id").ToString),
                              EscapaTextoSql(vUsuario.ID)) & vbNewLine
            Next

            MessageBox.Show(SQL_STMT, "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            ' Continuing past missing readings needs both the skip-validation setting and a Yes
            ' from the user. Only then are the accumulated log inserts executed. Otherwise the
            ' form closes.
            If GetConfig("finalizar.mes.pulando.validacao", False, Nothing, "") Then
                If MessageBox.Show("Deseja finalizar o mês, ignorando as Unidades Consumidoras sem leitura?",
                        "Atenção", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    info.QUERY_NAME = ss
                    bll.Execute(info)
                Else
                    Me.Close()
                    Return False
                End If
            Else
                Me.Close()
                Return False
            End If
        End If

        ' Clears the statement buffer so that the missing-invoice log does not repeat the
        ' missing-reading inserts.
        ss = ""

        ' A unit counts as without invoice when its numnf text is empty. The same override rule as
        ' above applies.
        Dim linhasSemFatura = dt1.AsEnumerable().Where(Function(row) row.Field(Of String)("numnf").ToString() = "").Count()
        Dim rowsSemFaturasExcluindoSemLeitura = dt1.AsEnumerable().Where(Function(row) row.Field(Of String)("numnf").ToString() = "")

        If linhasSemFatura > 0 Then
            SQL_STMT = "Existem " & linhasSemFatura & " unidades consumidoras sem fatura!" & vbNewLine
            For Each x As DataRow In rowsSemFaturasExcluindoSemLeitura
                SQL_STMT += " - ZLC: " & x.Item("zlc").ToString() &
                    " - ROTA: " & x.Item("rota").ToString() &
                    " - SEQ: " & x.Item("sequencia").ToString() & vbNewLine
                ss &= String.Format(" INSERT INTO `log_finalizar_mes` " & _
                    "(`mesano`, `zona`, `livro`, `conta`, `rota`, `sequencia`, `cons_id`, `unid_id`, `observacao`, `id_usuario`) " & _
                    "VALUES ('{0}', '{1}', '{2}', '{3}', '{4}', '{5}', '{6}', '{7}', 'SEM FATURA', '{8}') " & _
                    "ON DUPLICATE KEY UPDATE `id_usuario` = `id_usuario`; ",
                              EscapaTextoSql(vMesAno),
                              EscapaTextoSql(x.Item("zona").ToString),
                              EscapaTextoSql(x.Item("livro").ToString),
                              EscapaTextoSql(x.Item("conta").ToString),
                              EscapaTextoSql(x.Item("rota").ToString),
                              EscapaTextoSql(x.Item("sequencia").ToString),
                              EscapaTextoSql(x.Item("cons_id").ToString),
                              EscapaTextoSql(x.Item("unid_id").ToString),
                              EscapaTextoSql(vUsuario.ID)) & vbNewLine
            Next

            MessageBox.Show(SQL_STMT, "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            If GetConfig("finalizar.mes.pulando.validacao", False, Nothing, "") Then
                If MessageBox.Show("Deseja finalizar o mês, ignorando as Unidades Consumidoras sem fatura?",
                        "Atenção", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    info.QUERY_NAME = ss
                    bll.Execute(info)
                Else
                    Me.Close()
                    Return False
                End If
            Else
                Me.Close()
                Return False
            End If

        End If

        ' The NF3e checks run only when this setting equals 1.
        vNF3E_Trava = GetConfig("nf3e.trava", Nothing, Nothing, "")

        If vNF3E_Trava = 1 Then

            lngQtdeNF3E_GRupoA = 0

            ' Counts group A invoices of the month that were issued up to today, are not
            ' cancelled, and are missing from the group A NF3e table.
            ss = "Select Count(1) AS QtdeFatura "
            ss &= "From NF nf "
            ss &= "Where nf.dataem <= '" & Format(Date.Now, "yyyy-MM-dd") & "' "
            ss &= "And Ifnull(nf.flgst,'') <> 'C' "
            ss &= "And Ifnull(nf.grupo,'') = 'A' "
            ss &= "And nf.anomes_fat = '" & CInt(Microsoft.VisualBasic.Right(istrMesAno, 4) & Microsoft.VisualBasic.Left(istrMesAno, 2)) & "' "
            ss &= "And Not Exists (Select 1 From TEMP_FATURA_NF3E_A a Where nf.numnf = a.numnf And nf.anomes_fat = a.anomes_fat) "
            If gstrEmpresa_Sigla = "ALNETO" Then ss &= "And UF = 'RJ' "

            info.QUERY_NAME = ss
            tabela = bll.Consultar(info)

            If tabela.Rows.Count > 0 Then
                For Each row As DataRow In tabela.Rows
                    lngQtdeNF3E_GRupoA = IIf(IsDBNull(row("QtdeFatura")), 0, row("QtdeFatura"))
                Next
            End If

            ss = "Select Count(1) AS QtdeFatura "
            ss &= "From NF nf "
            ss &= "Where nf.dataem <= '" & Format(Date.Now, "yyyy-MM-dd") & "' "
            ss &= "And Ifnull(nf.flgst,'') <> 'C' "
            ss &= "And Ifnull(nf.grupo,'') = 'A' "
            ss &= "And nf.anomes_fat = '" & CInt(Microsoft.VisualBasic.Right(istrMesAno, 4) & Microsoft.VisualBasic.Left(istrMesAno, 2)) & "' "
            ' Adds group A invoices that are present in the NF3e table but still have enviadonf3e
            ' at 0 or null.
            ss &= "And Exists (Select 1 From TEMP_FATURA_NF3E_A a Where nf.numnf = a.numnf And nf.anomes_fat = a.anomes_fat And Ifnull(a.enviadonf3e,0) = 0 ) "
            If gstrEmpresa_Sigla = "ALNETO" Then ss &= "And UF = 'RJ' "

            info.QUERY_NAME = ss
            tabela = bll.Consultar(info)

            If tabela.Rows.Count > 0 Then
                For Each row As DataRow In tabela.Rows
                    lngQtdeNF3E_GRupoA += IIf(IsDBNull(row("QtdeFatura")), 0, row("QtdeFatura"))
                Next
            End If

            lngQtdeNF3E_GRupoB = 0

            ' The same pair of counts is repeated for group B against its own NF3e table.
            ss = "Select Count(1) AS QtdeFatura "
            ss &= "From NF nf "
            ss &= "Where nf.dataem <= '" & Format(Date.Now, "yyyy-MM-dd") & "' "
            ss &= "And Ifnull(nf.flgst,'') <> 'C' "
            ss &= "And Ifnull(nf.grupo,'') = 'B' "
            ss &= "And nf.anomes_fat = '" & CInt(Microsoft.VisualBasic.Right(istrMesAno, 4) & Microsoft.VisualBasic.Left(istrMesAno, 2)) & "' "
            ss &= "And Not Exists (Select 1 From TEMP_FATURA_NF3E_B a Where nf.numnf = a.numnf And nf.anomes_fat = a.anomes_fat ) "
            If gstrEmpresa_Sigla = "ALNETO" Then ss &= "And UF = 'RJ' "

            info.QUERY_NAME = ss
            tabela = bll.Consultar(info)

            If tabela.Rows.Count > 0 Then
                For Each row As DataRow In tabela.Rows
                    lngQtdeNF3E_GRupoB += IIf(IsDBNull(row("QtdeFatura")), 0, row("QtdeFatura"))
                Next
            End If

            ss = "Select Count(1) AS QtdeFatura "
            ss &= "From NF nf "
            ss &= "Where nf.dataem <= '" & Format(Date.Now, "yyyy-MM-dd") & "' "
            ss &= "And Ifnull(nf.flgst,'') <> 'C' "
            ss &= "And Ifnull(nf.grupo,'') = 'B' "
            ss &= "And nf.anomes_fat = '" & CInt(Microsoft.VisualBasic.Right(istrMesAno, 4) & Microsoft.VisualBasic.Left(istrMesAno, 2)) & "' "
            ss &= "And Exists (Select 1 From TEMP_FATURA_NF3E_B a Where nf.numnf = a.numnf And nf.anomes_fat = a.anomes_fat And Ifnull(a.enviadonf3e,0) = 0 ) "
            If gstrEmpresa_Sigla = "ALNETO" Then ss &= "And UF = 'RJ' "

            info.QUERY_NAME = ss
            tabela = bll.Consultar(info)

            If tabela.Rows.Count > 0 Then
                For Each row As DataRow In tabela.Rows
                    lngQtdeNF3E_GRupoB += IIf(IsDBNull(row("QtdeFatura")), 0, row("QtdeFatura"))
                Next
            End If

            SQL_STMT = ""
            If lngQtdeNF3E_GRupoA > 0 Then
                SQL_STMT += "Existem " & lngQtdeNF3E_GRupoA & " faturas NF3e do grupo A sem geração!" & vbNewLine
            End If

            If lngQtdeNF3E_GRupoB > 0 Then
                SQL_STMT += "Existem " & lngQtdeNF3E_GRupoB & " faturas NF3e do grupo B sem geração!"
            End If

            ' Any pending invoice in either group shows the combined message and closes the form.
            If lngQtdeNF3E_GRupoA > 0 Or lngQtdeNF3E_GRupoB > 0 Then
                MessageBox.Show(SQL_STMT, "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Me.Close()
                Return False
            End If

        End If

        Return True

    End Function

    ''' <summary>
    ''' For each installment plan still open (flag not 'P' or 'X') with a reference month and year
    ''' each at or below the closing ones, reassigns its open installments to consecutive months.
    ''' Installments are taken in numero_parcela order, starting with the month after the one being
    ''' closed.
    ''' </summary>
    Private Sub TransfereParcelamentosNaoCobrados()
    
    Try

        Dim vMes = istrMesAno.Substring(0, 2)
        Dim vAno = istrMesAno.Substring(3, 4)
        ' For example, closing month 11 gives a first new reference in month 12. Each later
        ' installment of the same plan gets the following month, wrapping into the next year.
        Dim dataReferenciaMesSeguinte = New DateTime(CInt(vAno), CInt(vMes), 1).AddMonths(1)

        Dim ssConsultaParcelas = " SELECT DISTINCT `id_parcela` FROM `parcelamento` WHERE MONTH(`data_referencia`) <= " & vMes & " AND YEAR(`data_referencia`) <= " & vAno & " AND `flg` NOT IN ('P', 'X'); "
        Dim ssOutbound = "SELECT * FROM `fatf_pribenia`.`parcelamento` WHERE `id_parcela` IN ('param_1') AND `flg` NOT IN ('P', 'X') ORDER BY `id_parcela`, `numero_parcela`; "
            Dim ssSQL_Update = "UPDATE `parcelamento` SET `data_referencia` = 'param_1' WHERE `id` = 'param_2'"
            Dim info As New entidadeAtualizaBancoDados
        Dim bll As New repositorioAtualizaBancoDados

            info.QUERY_NAME = ssConsultaParcelas
            Dim rowsParcelas As DataTable = bll.Consultar2(info)

            For Each row As DataRow In rowsParcelas.Rows
                Dim nextMonth As Date = dataReferenciaMesSeguinte
                ' The plan id is escaped before it replaces the placeholder inside the quoted IN
                ' list.
                info.QUERY_NAME = ssOutbound.Replace("param_1", EscapaTextoSql(row("id_parcela").ToString()))
                Dim rowsRegistrosDiferentesMes As DataTable = bll.Consultar2(info)
                For Each subRow As DataRow In rowsRegistrosDiferentesMes.Rows
                    info.QUERY_NAME = ssSQL_Update.Replace("param_1", nextMonth.ToString("yyyy-MM-dd")).Replace("param_2", EscapaTextoSql(subRow("id").ToString()))
                    bll.Execute(info)
                    ' Advances one month per updated installment, restarting from
                    ' dataReferenciaMesSeguinte for each plan.
                    nextMonth = nextMonth.AddMonths(1)
                Next
            Next
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado na Rotina TransfereParcelamentosNaoCobrados. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Makes a value safe for a single-quoted SQL literal. Backslashes are doubled, then single
    ''' quotes are doubled, so "a'b" becomes "a''b". Convert.ToString turns Nothing into an empty
    ''' string.
    ''' </summary>
    Private Function EscapaTextoSql(ByVal valor As Object) As String
        Return Convert.ToString(valor).Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Clears the virtual agency data for the month passed in, which after a successful closing is
    ''' the new month. Errors show the generic message and do not stop the caller.
    ''' </summary>
    Private Sub LimpaDadosAgenciaVirtual()
        Dim xRep As New repositorioAgenciaVirtual
        Try
            xRep.TruncateAgenciaVirtual(istrMesAno)
        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


End Class
