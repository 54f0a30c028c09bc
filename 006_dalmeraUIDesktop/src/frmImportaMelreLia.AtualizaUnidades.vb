' Copies consumer-unit data from the source database named by gstrBDCMelreLia into the billing
' table uc_faturamento, writing only the columns whose values differ. Etapa006 reads the source
' units, either joined to service orders chosen by a sequence list or by conclusion date, or all
' linked units when chkLogradouro is checked. For each unit it loads the matching billing row,
' builds a SET list of changed columns, and runs one UPDATE placed between two audit entries,
' followed by the ownership-transfer calls. ListaSequenciasSql supplies the sequence filter with
' parsed integers only. The routine shares form-level state with the rest of the class: the dt and
' dt1 tables, the query objects and repositories, idteIni/idteFim, the progress controls and the
' stage counter labels.
Imports dalmera.SuiteClient
Imports Newtonsoft.Json
Imports System.IO.IsolatedStorage
Imports System.Net.Mime.MediaTypeNames
Imports System.Data.SqlTypes
Imports Microsoft.VisualBasic.CallType
Imports Microsoft.VisualBasic.Devices
Imports dalmera.BLL
Imports System.Data.OleDb
Imports CrystalDecisions
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Partial Friend Class frmImportaMelreLia
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Takes no parameters, so the selection depends only on chkLogradouro, txtSequenciasOs and
	''' idteIni/idteFim, which must be set before the call. Any exception raised inside, whether
	''' from a query, a lookup or a type conversion, ends the whole loop. Units already updated
	''' before the failure are not rolled back here.
	''' </summary>
	Private Sub Etapa006()

		Try

			' vCodigo is reused throughout. It first holds the source query, then the billing
			' lookup for each unit, and finally the SET list for each billing row.
			Dim vCodigo As String = ""

			' With the box unchecked, units come from a join with their service orders, so a unit
			' with several matching orders is processed once per order. With the box checked,
			' every linked unit is read once without the order join.
			If Me.chkLogradouro.CheckState = System.Windows.Forms.CheckState.Unchecked Then
				' SELECT * over the join returns the columns of both uc and os. The row readers
				' below pick columns such as sequencia_os by name from this combined row.
				vCodigo = vCodigo & "SELECT * " & vbCrLf
				vCodigo = vCodigo & "  FROM " & gstrBDCMelreLia & ".`uc` `lc_uc` INNER JOIN " & gstrBDCMelreLia & ".`os` `lc_o` ON(`lc_o`.`id_uc` = `lc_uc`.`id`) " & vbCrLf
				' Only units with a positive billing id and a positive consumer id are read. The
				' same two conditions are repeated in the checked-mode query.
				vCodigo = vCodigo & "  WHERE (`lc_uc`.`unid_id_fatwin` > 0 AND `lc_uc`.`unid_id_fatwin` IS NOT NULL) " & vbCrLf
				vCodigo = vCodigo & "   AND  (`lc_uc`.`id_consumidor` > 0 AND `lc_uc`.`id_consumidor` IS NOT NULL) " & vbCrLf
				' A sequence list takes the place of the date range; the two filters are never
				' combined.
				If ListaSequenciasSql(txtSequenciasOs.Text) <> "" Then
					' The IN list holds only integers rebuilt by ListaSequenciasSql. Each item is
					' quoted neither here nor there, so the comparison is numeric.
					vCodigo = vCodigo & "                 AND `lc_o`.`sequencia_os` in(" & ListaSequenciasSql(txtSequenciasOs.Text) & ") " & vbCrLf
				Else
					' DATE() drops the time part, so whole days at both ends of the range are
					' included.
					vCodigo = vCodigo & "   AND  (DATE(`lc_o`.`data_conclusao`) BETWEEN '" & VB6.Format(idteIni, "yyyy-MM-dd") & "' AND '" & VB6.Format(idteFim, "yyyy-MM-dd") & "')" & vbCrLf
				End If
			Else
				' Without the join, a unit appears at most once, however many service orders it
				' has.
				vCodigo = vCodigo & "SELECT * " & vbCrLf
				vCodigo = vCodigo & "  FROM " & gstrBDCMelreLia & ".`uc` `lc_uc` " & vbCrLf
				vCodigo = vCodigo & " WHERE (`lc_uc`.`unid_id_fatwin` > 0 AND `lc_uc`.`unid_id_fatwin` IS NOT NULL) " & vbCrLf
				vCodigo = vCodigo & "   AND (`lc_uc`.`id_consumidor` > 0 AND `lc_uc`.`id_consumidor` IS NOT NULL) " & vbCrLf
			End If

			' The consumer-unit tables are qualified by gstrBDCMelreLia, while uc_faturamento
			' below is not, so it resolves in the connection's default database.
			objAtualizaBancoDados.QUERY_NAME = vCodigo
			' dt is a form-level table shared with other stages. Its previous contents are
			' replaced by this result.
			dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

			' An empty result skips the progress bar and all updates, and the routine returns
			' normally.
			If dt.Rows.Count > 0 Then

				' The bar is sized to every returned row, and each row advances it by one whether
				' or not it was updated.
				Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, " UNIDADES CONSUMIDORAS ")

				' The Campo_ variables hold values read from the source unit row. The v variables
				' declared further down hold the current billing values, and each pair is compared
				' field by field. All of them are declared outside the row loop, so each pass
				' overwrites them.
				Dim Campo_Sequencia_OS As Integer
				Dim Campo_id_consumidor As Integer
				Dim Campo_id_unidade_consumidora As Integer
				Dim Campo_id_uc As Integer
				Dim Campo_RotaNew As Integer
				Dim Campo_SequenciaNew As Integer
				Dim Campo_id_Banco As Integer
				Dim Campo_id_Endereco As Integer
				Dim Campo_id_cidade As Integer
				Dim Campo_idendentrega As Integer
				Dim Campo_id_ucs_agrupamento As Integer
				Dim Campo_aparelho_saude As Integer
				Dim Campo_pagamento_governo As Integer
				Dim Campo_vip_comercial As Integer
				Dim Campo_vip_tecnico As Integer
				Dim Campo_qh As Integer
				Dim Campo_vencimento_prox_mes As Integer
				Dim Campo_pagamento_duvidoso As Integer
				Dim Campo_isento_iluminacao As Integer
				Dim Campo_aliquota_diferente As Integer
				Dim Campo_agrupa_uc As Integer
				Dim Campo_agrupa_rota_uc As Integer
				Dim Campo_agrupa_sequencia_uc As Integer
				Dim Campo_Zona As String
				Dim Campo_Banco As String
				Dim Campo_Agencia As String
				Dim Campo_Conta_Corrente As String
				Dim Campo_Grupo As String
				Dim Campo_Id_Classe As String
				Dim Campo_Classe As String
				Dim Campo_Classe_Tarifaria As String
				Dim Campo_Nome As String
				Dim Campo_CPF_CNPJ As String
				Dim Campo_IE As String
				Dim Campo_RG As String
				Dim Campo_Situacao As String
				Dim Campo_Tipo As String
				Dim Campo_Endereco As String
				Dim Campo_Cidade As String
				Dim Campo_CEP As String
				Dim Campo_Numero As String
				Dim Campo_Bairro As String
				Dim Campo_Distrito As String
				Dim Campo_UF As String
				Dim Campo_Complemento As String
				Dim Campo_Quadra As String
				Dim Campo_Lote As String
				Dim Campo_Endereco_Entrega As String
				Dim Campo_Cidade_Entrega As String
				Dim Campo_CEP_Entrega As String
				Dim Campo_Numero_Entrega As String
				Dim Campo_Bairro_Entrega As String
				Dim Campo_Distrito_Entrega As String
				Dim Campo_UF_Entrega As String
				Dim Campo_Complemento_Entrega As String
				Dim Campo_Quadra_Entrega As String
				Dim Campo_Lote_Entrega As String
				Dim Campo_Conjunto As String
				Dim Campo_Fase_Ligacao As String
				Dim Campo_Tipo_Fase As String
				Dim Campo_Tensao As String
				Dim Campo_Regiao As String
				Dim Campo_DiaVenc As String
				Dim Campo_Id_Agrupamento As String
				Dim Campo_Telefone As String
				Dim Campo_Fax As String
				Dim Campo_Celular As String
				Dim Campo_Historico As String
				Dim Campo_CNAE As String
				Dim Campo_agrupa_nome_uc As String
				Dim Campo_Lacre As String
				Dim Campo_Data_Cadastro As Date
				Dim Campo_Data_Ligacao As Date
				Dim Campo_Data_Contrato As Date
				Dim Campo_Data_Religacao As Date
				Dim Campo_Data_Corte As Date
				Dim Campo_Data_Desligamento As Date
				Dim Campo_Id_Ramal As Double
				Dim Campo_Tipo_Ligacao As String
				Dim Campo_Id_Medidor As Double
				Dim Campo_Numero_Medidor As String
				Dim Campo_Demanda_Contratada As Double
				Dim Campo_Demanda_Contratada_Ponta As Double
				Dim Campo_Demanda_Contratada_FP As Double
				Dim Campo_Perdas As Double
				Dim Campo_Ultima_Leitura As Double
				Dim Campo_FatoraConjuge As Double
				Dim Campo_Latitude As String
				Dim Campo_Longitude As String
				Dim Campo_Numero_Caixa As String
				Dim Campo_UltLeitOsConclusao As Double
				Dim vLeituraFinal As Double
				Dim vAuxLeitFinal As Double

				' Billing-side values read from uc_faturamento, paired with the Campo_ values
				' above for comparison.
				Dim vZona As String
				Dim vLivro As String
				Dim vConta As String
				Dim vConsId As Integer
				Dim vPagtoDuvidoso As Integer
				Dim vBanco As String
				Dim vAgencia As String
				Dim vContaCorrente As String
				Dim vGrupo As String
				Dim vTa As String
				Dim vClasse As String
				Dim vBxRenda As String
				Dim vFase As String
				Dim vSituacao As String
				Dim vIluminacao As String
				Dim vTensao As String
				Dim vFaseLig As String
				Dim vCodEnd As String
				Dim vUF As String
				Dim vCEP As String
				Dim vCidade As String
				Dim vDistrito As String
				Dim vBairro As String
				Dim vEndereco As String
				Dim vNumero As String
				Dim vComplemento As String
				Dim vQuadra As String
				Dim vLote As String
				Dim vEntrega As Integer
				Dim vCodEndEntrega As String
				Dim vUFEntrega As String
				Dim vCEPEntrega As String
				Dim vCidadeEntrega As String
				Dim vDistritoEntrega As String
				Dim vBairroEntrega As String
				Dim vEnderecoEntrega As String
				Dim vNumeroEntrega As String
				Dim vComplementoEntrega As String
				Dim vQuadraEntrega As String
				Dim vLoteEntrega As String
				Dim vDiaVenc As String
				Dim vCPF_CNPJ As String
				Dim vRG As String
				Dim vIE As String
				Dim vTipo As String
				Dim vNome As String
				Dim vConjunto As String
				Dim vLacre As String
				Dim vAparelhoSaude As String
				Dim vTipoLigacao As String
				Dim vRegiao As String
				Dim vCNAE As String
				Dim vDataLigacao As Date
				Dim vDataReligacao As Date
				Dim vDataDesligamento As Date
				Dim vDataCadastro As Date
				Dim vDataCorte As Date
				Dim vDataContrato As Date
				Dim vUltLeit As Double
				Dim vUltLeitDesligamento As Double
				Dim vLeitFinal As Double
				Dim vDemContrFP As Double
				Dim vDemContrPonta As Double
				Dim vDemContr As Double
				Dim vAgrupa As Integer
				Dim vIdMedidor As Double
				Dim vNumeroMedidor As String
				Dim vFaturaConjuge As Double
				Dim vLatitude As String
				Dim vLongitude As String
				Dim vNumeroCaixa As String

				' Each source row is handled in turn. In unchecked mode, a unit with several
				' matching service orders is handled once per order, with a separate billing
				' lookup each time.
				For Each rw As DataRow In dt.Rows

					' IIf evaluates both branches, and the "0" or "" fallbacks rely on implicit
					' conversion to the declared type of each variable.
					Campo_Sequencia_OS = IIf(IsDBNull(rw("sequencia_os")), "0", rw("sequencia_os"))
					Campo_id_consumidor = IIf(IsDBNull(rw("id_consumidor")), "0", rw("id_consumidor"))
					' From this point the consumer id holds the BuscaConsReg result, not the raw
					' source id. The positive test below, the cons_id comparison and the
					' ownership-transfer call all use this result.
					Campo_id_consumidor = BuscaConsReg(Campo_id_consumidor)
					Campo_id_unidade_consumidora = IIf(IsDBNull(rw("unid_id_fatwin")), "0", rw("unid_id_fatwin"))
					' The consumer id is replaced by the BuscaConsReg result before this test. A
					' unit is skipped when that result or the billing unit id is not positive, but
					' the progress bar still advances for it.
					If Campo_id_consumidor > 0 And Campo_id_unidade_consumidora > 0 Then
						' The remaining fields are read only for units that passed the test above,
						' so skipped units cost no further conversions.
						Campo_id_uc = IIf(IsDBNull(rw("id")), "0", rw("id"))
						Campo_RotaNew = IIf(IsDBNull(rw("rota")), "0", rw("rota"))
						Campo_SequenciaNew = IIf(IsDBNull(rw("sequencia")), "0", rw("sequencia"))
						Campo_id_Banco = IIf(IsDBNull(rw("id_banco")), "0", rw("id_banco"))
						Campo_id_Endereco = IIf(IsDBNull(rw("id_endereco")), "0", rw("id_endereco"))
						Campo_id_cidade = IIf(IsDBNull(rw("id_cidade")), "0", rw("id_cidade"))
						Campo_idendentrega = IIf(IsDBNull(rw("id_endereco_entrega")), "0", rw("id_endereco_entrega"))
						Campo_id_ucs_agrupamento = IIf(IsDBNull(rw("id_uc_agrupamento")), "0", rw("id_uc_agrupamento"))
						Campo_aparelho_saude = IIf(IsDBNull(rw("aparelho_saude")), "0", rw("aparelho_saude"))
						Campo_pagamento_governo = IIf(IsDBNull(rw("pagamento_governo")), "0", rw("pagamento_governo"))
						Campo_vip_comercial = IIf(IsDBNull(rw("vip_comercial")), "0", rw("vip_comercial"))
						Campo_vip_tecnico = IIf(IsDBNull(rw("vip_tecnico")), "0", rw("vip_tecnico"))
						Campo_qh = IIf(IsDBNull(rw("qh")), "0", rw("qh"))
						Campo_vencimento_prox_mes = IIf(IsDBNull(rw("vencimento_prox_mes")), "0", rw("vencimento_prox_mes"))
						Campo_pagamento_duvidoso = IIf(IsDBNull(rw("pagamento_duvidoso")), "0", rw("pagamento_duvidoso"))
						Campo_isento_iluminacao = IIf(IsDBNull(rw("isento_iluminacao")), "0", rw("isento_iluminacao"))
						Campo_aliquota_diferente = IIf(IsDBNull(rw("aliquota_diferente")), "0", rw("aliquota_diferente"))
						Campo_agrupa_uc = IIf(IsDBNull(rw("agrupa_id_uc")), "0", rw("agrupa_id_uc"))
						Campo_agrupa_rota_uc = IIf(IsDBNull(rw("agrupa_rota_uc")), "0", rw("agrupa_rota_uc"))
						Campo_agrupa_sequencia_uc = IIf(IsDBNull(rw("agrupa_sequencia_uc")), "0", rw("agrupa_sequencia_uc"))
						' The zone is read from the zlc column and trimmed.
						Campo_Zona = Trim(IIf(IsDBNull(rw("zlc")), "", rw("zlc")))
						Campo_Banco = Trim(IIf(IsDBNull(rw("descricao_banco")), "", rw("descricao_banco")))
						' Left caps the agency at 4 characters after the listed separators are
						' passed to Str_Retira.
						Campo_Agencia = Microsoft.VisualBasic.Left(Str_Retira(Trim(IIf(IsDBNull(rw("agencia")), "", rw("agencia"))), "-./", ""), 4)
						' The current account is capped at 12 characters.
						Campo_Conta_Corrente = Microsoft.VisualBasic.Left(Trim(IIf(IsDBNull(rw("conta_corrente")), "", rw("conta_corrente"))), 12)
						' Only the value "B" matters later, since tariff changes are applied only
						' for group B units.
						Campo_Grupo = Trim(IIf(IsDBNull(rw("grupo")), "", rw("grupo")))
						' CInt yields a number, but Campo_Id_Classe is declared as String, so the
						' class id is held as its text form, for example 3 becomes "3".
						Campo_Id_Classe = CInt(IIf(IsDBNull(rw("id_classe")), "0", rw("id_classe")))
						Campo_Classe = Trim(IIf(IsDBNull(rw("descricao_classe")), "", rw("descricao_classe")))
						Campo_Classe_Tarifaria = Trim(IIf(IsDBNull(rw("descricao_classe_tar")), "", rw("descricao_classe_tar")))
						' The name is upper-cased before comparison with the trimmed billing nome.
						' A billing name stored in another case therefore counts as different and
						' is rewritten in upper case.
						Campo_Nome = UCase(Trim(IIf(IsDBNull(rw("nome")), "", rw("nome"))))
						' Dots, dashes and slashes are passed to Str_Retira along with the trimmed
						' document number, and the result is compared with the billing cpf_cnpj as
						' text.
						Campo_CPF_CNPJ = Str_Retira(Trim(IIf(IsDBNull(rw("cpf_cnpj")), "", rw("cpf_cnpj"))), ".-/", "")
						Campo_IE = Trim(IIf(IsDBNull(rw("ie")), "", rw("ie")))
						Campo_RG = Trim(IIf(IsDBNull(rw("rg")), "", rw("rg")))
						Campo_Situacao = Trim(IIf(IsDBNull(rw("situacao")), "", rw("situacao")))
						Campo_Tipo = Trim(IIf(IsDBNull(rw("tipo")), "", rw("tipo")))
						Campo_Endereco = Trim(IIf(IsDBNull(rw("endereco")), "", rw("endereco")))
						Campo_Cidade = Trim(IIf(IsDBNull(rw("cidade")), "", rw("cidade")))
						' The postal code goes through the same Str_Retira call as the document
						' number before it is compared with cep.
						Campo_CEP = Str_Retira(Trim(IIf(IsDBNull(rw("cep")), "", rw("cep"))), ".-/", "")
						Campo_Numero = Trim(IIf(IsDBNull(rw("numero")), "", rw("numero")))
						Campo_Bairro = Trim(IIf(IsDBNull(rw("bairro")), "", rw("bairro")))
						Campo_Distrito = Trim(IIf(IsDBNull(rw("distrito")), "", rw("distrito")))
						Campo_UF = Trim(IIf(IsDBNull(rw("uf")), "", rw("uf")))
						Campo_Complemento = Trim(IIf(IsDBNull(rw("complemento")), "", rw("complemento")))
						Campo_Quadra = Trim(IIf(IsDBNull(rw("quadra")), "", rw("quadra")))
						Campo_Lote = Trim(IIf(IsDBNull(rw("lote")), "", rw("lote")))
						Campo_Endereco_Entrega = Trim(IIf(IsDBNull(rw("endereco_entrega")), "", rw("endereco_entrega")))
						Campo_Cidade_Entrega = Trim(IIf(IsDBNull(rw("cidade_entrega")), "", rw("cidade_entrega")))
						Campo_CEP_Entrega = Str_Retira(Trim(IIf(IsDBNull(rw("cep_entrega")), "", rw("cep_entrega"))), ".-/", "")
						Campo_Numero_Entrega = Trim(IIf(IsDBNull(rw("numero_entrega")), "", rw("numero_entrega")))
						Campo_Bairro_Entrega = Trim(IIf(IsDBNull(rw("bairro_entrega")), "", rw("bairro_entrega")))
						Campo_Distrito_Entrega = Trim(IIf(IsDBNull(rw("distrito_entrega")), "", rw("distrito_entrega")))
						Campo_UF_Entrega = Trim(IIf(IsDBNull(rw("uf_entrega")), "", rw("uf_entrega")))
						Campo_Complemento_Entrega = Trim(IIf(IsDBNull(rw("complemento_entrega")), "", rw("complemento_entrega")))
						Campo_Quadra_Entrega = Trim(IIf(IsDBNull(rw("quadra_entrega")), "", rw("quadra_entrega")))
						Campo_Lote_Entrega = Trim(IIf(IsDBNull(rw("lote_entrega")), "", rw("lote_entrega")))
						Campo_Conjunto = Trim(IIf(IsDBNull(rw("conjunto")), "", rw("conjunto")))
						' Null phase, phase type, voltage and region fall back to "ABCN", "T",
						' "380" and "U". Because those fields are written whenever they differ, a
						' null in the source can overwrite the billing value with these defaults.
						Campo_Fase_Ligacao = Trim(IIf(IsDBNull(rw("fase_ligacao")), "ABCN", rw("fase_ligacao")))
						Campo_Tipo_Fase = Trim(IIf(IsDBNull(rw("tipo_fase")), "T", rw("tipo_fase")))
						Campo_Tensao = Trim(IIf(IsDBNull(rw("tensao")), "380", rw("tensao")))
						Campo_Regiao = Trim(IIf(IsDBNull(rw("regiao")), "U", rw("regiao")))
						' The due day is padded to two digits, so 5 becomes "05". A null becomes
						' "00", which is never written.
						Campo_DiaVenc = VB6.Format(Trim(IIf(IsDBNull(rw("dia_vencimento")), "0", rw("dia_vencimento"))), "00")
						' Val reads the leading number of the text, so a null becomes 1 and a
						' value such as "4 " becomes 4. The result is held as text in a String
						' variable and is later passed to BuscaIdAgrupaMelreLia.
						Campo_Id_Agrupamento = Val(Trim(IIf(IsDBNull(rw("id_agrupamento")), "1", rw("id_agrupamento"))))
						Campo_Telefone = Trim(IIf(IsDBNull(rw("telefone")), "", rw("telefone")))
						Campo_Fax = Trim(IIf(IsDBNull(rw("fax")), "", rw("fax")))
						Campo_Celular = Trim(IIf(IsDBNull(rw("celular")), "", rw("celular")))
						Campo_Historico = Trim(IIf(IsDBNull(rw("historico")), "", rw("historico")))
						' The CNAE code is capped at 4 characters.
						Campo_CNAE = Microsoft.VisualBasic.Left(Str_Retira(Trim(IIf(IsDBNull(rw("codigo_cnae")), "", rw("codigo_cnae"))), "./- ", ""), 4)
						Campo_agrupa_nome_uc = Trim(IIf(IsDBNull(rw("agrupa_nome_uc")), "", rw("agrupa_nome_uc")))
						Campo_Lacre = Trim(IIf(IsDBNull(rw("lacre")), "", rw("lacre")))
						' 1900-01-01 marks a missing date. Date fields holding it are never
						' written to the billing record.
						Campo_Data_Cadastro = IIf(IsDBNull(rw("data_cadastro")), "1900-01-01", rw("data_cadastro"))
						Campo_Data_Ligacao = IIf(IsDBNull(rw("data_ligacao")), "1900-01-01", rw("data_ligacao"))
						Campo_Data_Contrato = IIf(IsDBNull(rw("data_contrato_demanda")), "1900-01-01", rw("data_contrato_demanda"))
						Campo_Data_Religacao = IIf(IsDBNull(rw("data_religacao")), "1900-01-01", rw("data_religacao"))
						Campo_Data_Corte = IIf(IsDBNull(rw("data_corte")), "1900-01-01", rw("data_corte"))
						Campo_Data_Desligamento = IIf(IsDBNull(rw("data_desligamento")), "1900-01-01", rw("data_desligamento"))
						Campo_Id_Ramal = IIf(IsDBNull(rw("id_ramal")), "0", rw("id_ramal"))
						' The connection type is not read from the unit row. It is obtained from
						' BuscaTipoLigacaoRamal using the service-drop id just read.
						Campo_Tipo_Ligacao = BuscaTipoLigacaoRamal(Campo_Id_Ramal)
						Campo_Id_Medidor = IIf(IsDBNull(rw("id_medidor")), "0", rw("id_medidor"))
						' A null meter number becomes the text "0", which is then compared as text
						' with the billing num column.
						Campo_Numero_Medidor = IIf(IsDBNull(rw("numero_medidor")), "0", rw("numero_medidor"))
						Campo_Demanda_Contratada = IIf(IsDBNull(rw("demanda_contratada")), "0", rw("demanda_contratada"))
						Campo_Demanda_Contratada_Ponta = IIf(IsDBNull(rw("demanda_contratada_ponta")), "0", rw("demanda_contratada_ponta"))
						Campo_Demanda_Contratada_FP = IIf(IsDBNull(rw("demanda_contratada_fp")), "0", rw("demanda_contratada_fp"))
						Campo_Perdas = IIf(IsDBNull(rw("perdas")), "0", rw("perdas"))
						Campo_Ultima_Leitura = IIf(IsDBNull(rw("ultima_leitura_kwh")), "0", rw("ultima_leitura_kwh"))
						Campo_FatoraConjuge = IIf(IsDBNull(rw("conjuge_fatura")), "0", rw("conjuge_fatura"))
						' CDbl produces a Double that is stored in a String variable, so the text
						' follows the current culture and may contain a decimal comma. The write
						' further down swaps that comma for a dot.
						Campo_Latitude = CDbl(IIf(IsDBNull(rw("latitude")), "0", rw("latitude")))
						Campo_Longitude = CDbl(IIf(IsDBNull(rw("longitude")), "0", rw("longitude")))
						Campo_Numero_Caixa = Trim(IIf(IsDBNull(rw("numero_caixa")), "", rw("numero_caixa")))

						' The billing row is looked up by the unit's billing id. When no row
						' exists, nothing is written for this unit, but the progress bar still
						' advances.
						vCodigo = ""
						vCodigo = vCodigo & "SELECT * "
						vCodigo = vCodigo & "  FROM `uc_faturamento` "
						' Campo_id_unidade_consumidora is an Integer, so only digits are appended
						' to the WHERE clause.
						vCodigo = vCodigo & " WHERE `id` = " & Campo_id_unidade_consumidora

						objAtualizaBancoDados.QUERY_NAME = vCodigo
						dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

						If dt1.Rows.Count > 0 Then

							' Each billing row with this id gets its own comparison and UPDATE.
							' Because the UPDATE filters by the same id, a second row would see
							' the same statement target.
							For Each rw1 As DataRow In dt1.Rows

								' CInt removes any leading zeros before the value is stored back
								' as text. For example "007" becomes "7", and the format call
								' before CancelaConvenioTransfTitularidade pads it back to "007".
								vZona = CInt(IIf(IsDBNull(rw1("zona")), "", rw1("zona")))
								vLivro = CInt(IIf(IsDBNull(rw1("livro")), "", rw1("livro")))
								vConta = CInt(IIf(IsDBNull(rw1("conta")), "", rw1("conta")))

								' The billing consumer id is kept unchanged in vConsId even when
								' cons_id is rewritten. The ownership-transfer calls therefore
								' receive the previous owner.
								vConsId = IIf(IsDBNull(rw1("cons_id")), "0", rw1("cons_id"))
								vPagtoDuvidoso = IIf(IsDBNull(rw1("pagto_duvidoso")), "0", rw1("pagto_duvidoso"))
								vBanco = Trim(IIf(IsDBNull(rw1("banco")), "", rw1("banco")))
								vAgencia = Trim(IIf(IsDBNull(rw1("agenc")), "", rw1("agenc")))
								vContaCorrente = Trim(IIf(IsDBNull(rw1("cc")), "", rw1("cc")))
								vGrupo = Trim(IIf(IsDBNull(rw1("grupo")), "", rw1("grupo")))
								vTa = Trim(IIf(IsDBNull(rw1("ta")), "", rw1("ta")))
								vClasse = Trim(IIf(IsDBNull(rw1("clas")), "", rw1("clas")))
								vBxRenda = Trim(IIf(IsDBNull(rw1("bxrenda")), "", rw1("bxrenda")))
								vFase = Trim(IIf(IsDBNull(rw1("fase")), "", rw1("fase")))
								' A null billing situation is treated as "L". This matters for the
								' reading rule below, which treats "L" and "C" differently from
								' all other situations.
								vSituacao = Trim(IIf(IsDBNull(rw1("situacao")), "L", rw1("situacao")))
								vIluminacao = Trim(IIf(IsDBNull(rw1("ilum")), "", rw1("ilum")))
								vTensao = Trim(IIf(IsDBNull(rw1("tensao")), "", rw1("tensao")))
								vFaseLig = Trim(IIf(IsDBNull(rw1("faselig")), "", rw1("faselig")))
								vCodEnd = Trim(IIf(IsDBNull(rw1("codend")), "", rw1("codend")))
								vUF = Trim(IIf(IsDBNull(rw1("uf")), "", rw1("uf")))
								vCEP = Trim(IIf(IsDBNull(rw1("cep")), "", rw1("cep")))
								vCidade = Trim(IIf(IsDBNull(rw1("cidade")), "", rw1("cidade")))
								vDistrito = Trim(IIf(IsDBNull(rw1("distrito")), "", rw1("distrito")))
								vBairro = Trim(IIf(IsDBNull(rw1("bairro")), "", rw1("bairro")))
								vEndereco = Trim(IIf(IsDBNull(rw1("end")), "", rw1("end")))
								vNumero = Trim(IIf(IsDBNull(rw1("numero")), "", rw1("numero")))
								vComplemento = Trim(IIf(IsDBNull(rw1("complement")), "", rw1("complement")))
								vQuadra = Trim(IIf(IsDBNull(rw1("quadra")), "", rw1("quadra")))
								vLote = Trim(IIf(IsDBNull(rw1("lote")), "", rw1("lote")))
								' The delivery flag is read here but is not used in any comparison
								' in this routine.
								vEntrega = IIf(IsDBNull(rw1("entrega")), "0", rw1("entrega"))
								vCodEndEntrega = Trim(IIf(IsDBNull(rw1("codend_entrega")), "", rw1("codend_entrega")))
								vUFEntrega = Trim(IIf(IsDBNull(rw1("uf_entrega")), "", rw1("uf_entrega")))
								vCEPEntrega = Trim(IIf(IsDBNull(rw1("cep_entrega")), "", rw1("cep_entrega")))
								vCidadeEntrega = Trim(IIf(IsDBNull(rw1("cid_entrega")), "", rw1("cid_entrega")))
								vDistritoEntrega = Trim(IIf(IsDBNull(rw1("dis_entrega")), "", rw1("dis_entrega")))
								vBairroEntrega = Trim(IIf(IsDBNull(rw1("bai_entrega")), "", rw1("bai_entrega")))
								vEnderecoEntrega = Trim(IIf(IsDBNull(rw1("end_entrega")), "", rw1("end_entrega")))
								vNumeroEntrega = Trim(IIf(IsDBNull(rw1("num_entrega")), "", rw1("num_entrega")))
								vComplementoEntrega = Trim(IIf(IsDBNull(rw1("compl_entrega")), "", rw1("compl_entrega")))
								vQuadraEntrega = Trim(IIf(IsDBNull(rw1("qua_entrega")), "", rw1("qua_entrega")))
								vLoteEntrega = Trim(IIf(IsDBNull(rw1("lot_entrega")), "", rw1("lot_entrega")))
								vDiaVenc = Trim(IIf(IsDBNull(rw1("diavenc")), "", rw1("diavenc")))
								vCPF_CNPJ = Trim(IIf(IsDBNull(rw1("cpf_cnpj")), "", rw1("cpf_cnpj")))
								vRG = Trim(IIf(IsDBNull(rw1("rg")), "", rw1("rg")))
								vIE = Trim(IIf(IsDBNull(rw1("insc")), "", rw1("insc")))
								vTipo = Trim(IIf(IsDBNull(rw1("pessoa")), "", rw1("pessoa")))
								vNome = Trim(IIf(IsDBNull(rw1("nome")), "", rw1("nome")))
								vConjunto = Trim(IIf(IsDBNull(rw1("circuito")), "", rw1("circuito")))
								vLacre = Trim(IIf(IsDBNull(rw1("lacre")), "", rw1("lacre")))
								vAparelhoSaude = Trim(IIf(IsDBNull(rw1("ap_saude")), "", rw1("ap_saude")))
								vTipoLigacao = Trim(IIf(IsDBNull(rw1("tp_ligacao")), "", rw1("tp_ligacao")))
								vRegiao = Trim(IIf(IsDBNull(rw1("regiao")), "", rw1("regiao")))
								vCNAE = Trim(IIf(IsDBNull(rw1("cnae")), "", rw1("cnae")))
								' Billing dates default to 1900-01-01 on null, which matches the
								' source default. A pair of nulls therefore compares as equal and
								' produces no write.
								vDataLigacao = IIf(IsDBNull(rw1("data_ligacao")), "1900-01-01", rw1("data_ligacao"))
								vDataReligacao = IIf(IsDBNull(rw1("data_religacao")), "1900-01-01", rw1("data_religacao"))
								vDataDesligamento = IIf(IsDBNull(rw1("data_desligamento")), "1900-01-01", rw1("data_desligamento"))
								vDataCadastro = IIf(IsDBNull(rw1("data_entrada")), "1900-01-01", rw1("data_entrada"))
								vDataCorte = IIf(IsDBNull(rw1("data_corte")), "1900-01-01", rw1("data_corte"))
								vDataContrato = IIf(IsDBNull(rw1("data_contrato_demanda")), "1900-01-01", rw1("data_contrato_demanda"))
								' These readings feed both the ultleit comparison and
								' GravaMovimentoUltimaLeitura, which receives the previous values
								' before the UPDATE changes them.
								vUltLeit = IIf(IsDBNull(rw1("ultleit")), "0", rw1("ultleit"))
								vUltLeitDesligamento = IIf(IsDBNull(rw1("ultleit_desligamento")), "0", rw1("ultleit_desligamento"))
								vLeitFinal = IIf(IsDBNull(rw1("final")), "0", rw1("final"))
								vDemContrFP = IIf(IsDBNull(rw1("dem_contr_fp")), "0", rw1("dem_contr_fp"))
								vDemContrPonta = IIf(IsDBNull(rw1("dem_contr_ponta")), "0", rw1("dem_contr_ponta"))
								vDemContr = IIf(IsDBNull(rw1("demanda_contr")), "0", rw1("demanda_contr"))
								vAgrupa = IIf(IsDBNull(rw1("agrupa")), "0", rw1("agrupa"))
								vIdMedidor = IIf(IsDBNull(rw1("idmedidor")), "0", rw1("idmedidor"))
								vNumeroMedidor = IIf(IsDBNull(rw1("num")), "0", rw1("num"))
								vFaturaConjuge = IIf(IsDBNull(rw1("conjuge_fatura")), "0", rw1("conjuge_fatura"))
								' Val reads the billing coordinate with a dot as the decimal sign
								' whatever the culture. The Double result is then stored as text,
								' so both sides of the later latitude comparison are Double values
								' turned into strings in the same culture.
								vLatitude = Val(IIf(IsDBNull(rw1("latitude")), "0", rw1("latitude")))
								vLongitude = Val(IIf(IsDBNull(rw1("longitude")), "0", rw1("longitude")))
								vNumeroCaixa = Trim(IIf(IsDBNull(rw1("numero_caixa")), "", rw1("numero_caixa")))

								' From here vCodigo collects "column = value, " fragments. Every
								' fragment ends in a comma and a space, and the trim-and-cut step
								' after the last comparison relies on that.
								vCodigo = ""

								' Customer, tariff, billing and reading fields are compared only
								' when the box is unchecked. The address, delivery address,
								' losses, demand, grouping, spouse, meter and coordinate fields
								' are compared in both modes.
								If Me.chkLogradouro.CheckState = System.Windows.Forms.CheckState.Unchecked Then
									' cons_id is rewritten only with a positive mapped id. A zero
									' result could not reach this point anyway, because such units
									' are skipped by the outer test.
									If Not vConsId = Campo_id_consumidor Then
										If Campo_id_consumidor > 0 Then
											vCodigo = vCodigo & "cons_id = " & Campo_id_consumidor & ", "
										End If
									End If

									' Only a positive value is written, so this step can set
									' pagto_duvidoso but never clear it.
									If Not vPagtoDuvidoso = Campo_pagamento_duvidoso Then
										If Campo_pagamento_duvidoso > 0 Then
											vCodigo = vCodigo & "pagto_duvidoso = " & Campo_pagamento_duvidoso & ", "
										End If
									End If

									' BuscaIdBancoMelreLia maps the source bank id. The billing
									' banco text goes through Val so that, for example, "001" and
									' 1 compare as equal. The new value is still written inside
									' quotes.
									Dim BancoMelreLia As Integer
									BancoMelreLia = BuscaIdBancoMelreLia(Campo_id_Banco)
									If Not Val(vBanco) = BancoMelreLia Then
										If BancoMelreLia > 0 Then
											vCodigo = vCodigo & "banco    = '" & BancoMelreLia & "', "
										End If
									End If

									' There is no empty-value check for the agency or the current
									' account, so a blank source value clears the billing field. A
									' billing value longer than the 4- or 12-character cap always
									' differs and is replaced by the cut version.
									If Not vAgencia = Campo_Agencia Then
										vCodigo = vCodigo & "agenc    = '" & TextoSql(Campo_Agencia) & "', "
									End If

									If Not vContaCorrente = Campo_Conta_Corrente Then
										vCodigo = vCodigo & "cc       = '" & TextoSql(Campo_Conta_Corrente) & "', "
									End If

									' Tariff data changes only for group B units, and ta is
									' rewritten only when the grupo code itself differs. A new
									' tariff under the same two-character grupo is not applied
									' here.
									If Campo_Grupo = "B" Then
										' The billing grupo is compared with the first two
										' characters of the trimmed tariff class. For example "B3
										' Comercial" gives "B3", and a billing grupo of "B3"
										' leaves both grupo and ta untouched.
										If Not vGrupo = Microsoft.VisualBasic.Left(Trim(Campo_Classe_Tarifaria), 2) Then
											If Not Microsoft.VisualBasic.Left(Trim(Campo_Classe_Tarifaria), 2) = "" Then
												vCodigo = vCodigo & "grupo    = '" & TextoSql(Microsoft.VisualBasic.Left(Trim(Campo_Classe_Tarifaria), 2)) & "', "
												' Only a "B3" class gets the subclass suffix through
												' the InStr text searches. These searches use the
												' default binary comparison, so they match only the
												' exact letter case shown.
												Select Case Microsoft.VisualBasic.Left(Trim(Campo_Classe_Tarifaria), 2)
													Case "B3"
														If InStr(1, Campo_Classe_Tarifaria, "municipal") > 0 Then
															' ta is "01", then the first two characters of the
															' tariff class, then a two-digit suffix. For example
															' a "B3 ... municipal" class gives "01B334", and an
															' unmatched B3 text or any other class such as "B1"
															' gives "01B100".
															vCodigo = vCodigo & "ta       = '01" & Microsoft.VisualBasic.Left(Trim(Campo_Classe_Tarifaria), 2) & "34', "
														ElseIf InStr(1, Campo_Classe_Tarifaria, "estadual") > 0 Then
															vCodigo = vCodigo & "ta       = '01" & Microsoft.VisualBasic.Left(Trim(Campo_Classe_Tarifaria), 2) & "35', "
														ElseIf InStr(1, Campo_Classe_Tarifaria, "federal") > 0 Then
															vCodigo = vCodigo & "ta       = '01" & Microsoft.VisualBasic.Left(Trim(Campo_Classe_Tarifaria), 2) & "36', "
														ElseIf InStr(1, Campo_Classe_Tarifaria, "Tração elétrica") > 0 Then
															vCodigo = vCodigo & "ta       = '01" & Microsoft.VisualBasic.Left(Trim(Campo_Classe_Tarifaria), 2) & "37', "
														ElseIf InStr(1, Campo_Classe_Tarifaria, "Água, esgoto e saneamento") > 0 Then
															vCodigo = vCodigo & "ta       = '01" & Microsoft.VisualBasic.Left(Trim(Campo_Classe_Tarifaria), 2) & "38', "
														Else
															vCodigo = vCodigo & "ta       = '01" & Microsoft.VisualBasic.Left(Trim(Campo_Classe_Tarifaria), 2) & "00', "
														End If
													Case Else
														' The other classes take the same "01" + two
														' characters + "00" shape. Here the two characters
														' pass through TextoSql, since they come straight
														' from source text, while the B3 branches append
														' fixed text.
														vCodigo = vCodigo & "ta       = '01" & TextoSql(Microsoft.VisualBasic.Left(Trim(Campo_Classe_Tarifaria), 2)) & "00', "
												End Select
											End If
										End If
									End If

									' From here the class id holds whatever BuscaClasse returns
									' for the source id, description and tariff class. The
									' comparison and the write below both use that returned value.
									Campo_Id_Classe = BuscaClasse(Campo_Id_Classe, Campo_Classe, Campo_Classe_Tarifaria)

									' vClasse and the class id are both strings, so the comparison
									' is textual. For example a billing "03" differs from a
									' returned "3" and causes a write.
									If Not vClasse = Campo_Id_Classe Then
										If Campo_Id_Classe > 0 Then
											vCodigo = vCodigo & "clas = '" & BuscaClasse(Campo_Id_Classe, Campo_Classe, Campo_Classe_Tarifaria) & "', "
										End If
									End If

									' The phase type, situation, voltage and connection phase are
									' written only when the source value is non-empty. A blank
									' source value keeps the billing value.
									If Not vFase = Campo_Tipo_Fase Then
										If Not Campo_Tipo_Fase = "" Then
											vCodigo = vCodigo & "fase     = '" & TextoSql(Campo_Tipo_Fase) & "', "
										End If
									End If

									If Not vSituacao = Campo_Situacao Then
										If Not Campo_Situacao = "" Then
											vCodigo = vCodigo & "situacao = '" & TextoSql(Campo_Situacao) & "', "
										End If
									End If

									' An exemption flag of 0 means the lighting field is "S"; any
									' other value gives "N".
									If Not vIluminacao = IIf(Campo_isento_iluminacao = 0, "S", "N") Then
										' The stored value is a single letter. For example a
										' source exemption flag of 1 gives "N", and a billing "N"
										' then produces no write.
										vCodigo = vCodigo & "ilum     = '" & IIf(Campo_isento_iluminacao = 0, "S", "N") & "', "
									End If

									If Not vTensao = Campo_Tensao Then
										If Not Campo_Tensao = "" Then
											vCodigo = vCodigo & "tensao   = '" & TextoSql(Campo_Tensao) & "', "
										End If
									End If

									If Not vFaseLig = Campo_Fase_Ligacao Then
										If Not Campo_Fase_Ligacao = "" Then
											vCodigo = vCodigo & "faselig  = '" & TextoSql(Campo_Fase_Ligacao) & "', "
										End If
									End If
								End If

								' The address code is looked up from the source address id.
								' BuscaAtualizaCodEndereco is called again with the same id when
								' the value is written.
								Dim BuscaCodEndereco As String
								BuscaCodEndereco = BuscaAtualizaCodEndereco(Campo_id_Endereco)

								' The main address code is written only when the lookup returns a
								' value. The delivery address code below is written even when its
								' lookup returns empty.
								If Not vCodEnd = BuscaCodEndereco Then
									If Not BuscaCodEndereco = "" Then
										vCodigo = vCodigo & "codend     = '" & TextoSql(BuscaAtualizaCodEndereco(Campo_id_Endereco)) & "', "
									End If
								End If

								' Address fields are written whenever they differ, including to an
								' empty value, so a blank source field clears the billing field.
								' The customer fields further down are skipped when the source is
								' empty.
								If Not vUF = Campo_UF Then
									' Text values are passed through TextoSql before they are
									' placed inside single quotes. Numeric values further down are
									' concatenated without quotes.
									vCodigo = vCodigo & "uf         = '" & TextoSql(Campo_UF) & "', "
								End If

								If Not vCEP = Campo_CEP Then
									vCodigo = vCodigo & "cep        = '" & TextoSql(Campo_CEP) & "', "
								End If

								If Not vCidade = Campo_Cidade Then
									vCodigo = vCodigo & "cidade     = '" & TextoSql(Campo_Cidade) & "', "
								End If

								If Not vDistrito = Campo_Distrito Then
									vCodigo = vCodigo & "distrito   = '" & TextoSql(Campo_Distrito) & "', "
								End If

								If Not vBairro = Campo_Bairro Then
									vCodigo = vCodigo & "bairro     = '" & TextoSql(Campo_Bairro) & "', "
								End If

								If Not vEndereco = Campo_Endereco Then
									vCodigo = vCodigo & "end        = '" & TextoSql(Campo_Endereco) & "', "
								End If

								If Not vNumero = Campo_Numero Then
									vCodigo = vCodigo & "numero     = '" & TextoSql(Campo_Numero) & "', "
								End If

								If Not vComplemento = Campo_Complemento Then
									vCodigo = vCodigo & "complement = '" & TextoSql(Campo_Complemento) & "', "
								End If

								If Not vQuadra = Campo_Quadra Then
									vCodigo = vCodigo & "quadra = '" & TextoSql(Campo_Quadra) & "', "
								End If

								If Not vLote = Campo_Lote Then
									vCodigo = vCodigo & "lote = '" & TextoSql(Campo_Lote) & "', "
								End If

								' The delivery address code is looked up the same way as the main
								' code, but with the delivery address id.
								Dim BuscaCodEnderecoEntrega As String
								BuscaCodEnderecoEntrega = BuscaAtualizaCodEndereco(Campo_idendentrega)

								If Not vCodEndEntrega = BuscaCodEnderecoEntrega Then
									' An empty lookup result still differs from a non-empty
									' billing code, so it writes an empty codend_entrega.
									vCodigo = vCodigo & "codend_entrega = '" & TextoSql(BuscaAtualizaCodEndereco(Campo_idendentrega)) & "', "
								End If

								If Not vUFEntrega = Campo_UF_Entrega Then
									vCodigo = vCodigo & "uf_entrega     = '" & TextoSql(Campo_UF_Entrega) & "', "
								End If

								If Not vCEPEntrega = Campo_CEP_Entrega Then
									vCodigo = vCodigo & "cep_entrega    = '" & TextoSql(Campo_CEP_Entrega) & "', "
								End If

								If Not vCidadeEntrega = Campo_Cidade_Entrega Then
									vCodigo = vCodigo & "cid_entrega    = '" & TextoSql(Campo_Cidade_Entrega) & "', "
								End If

								If Not vDistritoEntrega = Campo_Distrito_Entrega Then
									vCodigo = vCodigo & "dis_entrega    = '" & TextoSql(Campo_Distrito_Entrega) & "', "
								End If

								If Not vBairroEntrega = Campo_Bairro_Entrega Then
									vCodigo = vCodigo & "bai_entrega    = '" & TextoSql(Campo_Bairro_Entrega) & "', "
								End If

								If Not vEnderecoEntrega = Campo_Endereco_Entrega Then
									vCodigo = vCodigo & "end_entrega    = '" & TextoSql(Campo_Endereco_Entrega) & "', "
								End If

								If Not vNumeroEntrega = Campo_Numero_Entrega Then
									vCodigo = vCodigo & "num_entrega    = '" & TextoSql(Campo_Numero_Entrega) & "', "
								End If

								If Not vComplementoEntrega = Campo_Complemento_Entrega Then
									vCodigo = vCodigo & "compl_entrega  = '" & TextoSql(Campo_Complemento_Entrega) & "', "
								End If

								If Not vQuadraEntrega = Campo_Quadra_Entrega Then
									vCodigo = vCodigo & "qua_entrega = '" & TextoSql(Campo_Quadra_Entrega) & "', "
								End If

								If Not vLoteEntrega = Campo_Lote_Entrega Then
									vCodigo = vCodigo & "lot_entrega = '" & TextoSql(Campo_Lote_Entrega) & "', "
								End If

								' Due day, documents, name, circuit, seal, health-device flag,
								' connection type, region, CNAE, dates and readings are
								' synchronised only in unchecked mode.
								If Me.chkLogradouro.CheckState = System.Windows.Forms.CheckState.Unchecked Then
									' Both sides are text. A billing "5" differs from the source
									' "05", so the padded form is written.
									If Not vDiaVenc = Campo_DiaVenc Then
										' "00" and empty due days are never written, so a missing
										' due day keeps the billing value.
										If Not VB6.Format(Campo_DiaVenc, "") = "00" And Not VB6.Format(Campo_DiaVenc, "") = "" Then
											' The value is already two digits, and formatting it
											' again with "00" keeps it unchanged. For example "12"
											' stays "12".
											vCodigo = vCodigo & "diavenc        = '" & TextoSql(VB6.Format(Campo_DiaVenc, "00")) & "', "
										End If
									End If

									If Not vCPF_CNPJ = Campo_CPF_CNPJ Then
										If Not Campo_CPF_CNPJ = "" Then
											vCodigo = vCodigo & "cpf_cnpj       = '" & TextoSql(Campo_CPF_CNPJ) & "', "
										End If
									End If

									If Not vRG = Campo_RG Then
										If Not Campo_RG = "" Then
											vCodigo = vCodigo & "rg             = '" & TextoSql(Campo_RG) & "', "
										End If
									End If

									If Not vIE = Campo_IE Then
										If Not Campo_IE = "" Then
											vCodigo = vCodigo & "insc           = '" & TextoSql(Campo_IE) & "', "
										End If
									End If

									If Not vTipo = Campo_Tipo Then
										If Not Campo_Tipo = "" Then
											vCodigo = vCodigo & "pessoa         = '" & TextoSql(Campo_Tipo) & "', "
										End If
									End If

									' Because the source name is upper case, a name that differs
									' only in letter case is still rewritten here.
									If Not vNome = Campo_Nome Then
										If Not Campo_Nome = "" Then
											vCodigo = vCodigo & "nome           = '" & TextoSql(Campo_Nome) & "', "
										End If
									End If

									If Not vConjunto = Campo_Conjunto Then
										If Not Campo_Conjunto = "" Then
											vCodigo = vCodigo & "circuito       = '" & TextoSql(Campo_Conjunto) & "', "
										End If
									End If

									If Not vLacre = Campo_Lacre Then
										If Not Campo_Lacre = "" Then
											vCodigo = vCodigo & "lacre          = '" & TextoSql(Campo_Lacre) & "', "
										End If
									End If

									' Only a flag of exactly 1 maps to "S". For example 0 or 2
									' both give "N", and the field is written whenever the billing
									' letter differs.
									If Not vAparelhoSaude = IIf(Campo_aparelho_saude = 1, "S", "N") Then
										vCodigo = vCodigo & "ap_saude       = '" & IIf(Campo_aparelho_saude = 1, "S", "N") & "', "
									End If

									' The connection type from BuscaTipoLigacaoRamal is written
									' only when it is non-empty.
									If Not vTipoLigacao = Campo_Tipo_Ligacao Then
										If Not Campo_Tipo_Ligacao = "" Then
											vCodigo = vCodigo & "tp_ligacao     = '" & TextoSql(Campo_Tipo_Ligacao) & "', "
										End If
									End If

									If Not vRegiao = Campo_Regiao Then
										If Not Campo_Regiao = "" Then
											vCodigo = vCodigo & "regiao         = '" & TextoSql(Campo_Regiao) & "', "
										End If
									End If

									If Not vCNAE = Campo_CNAE Then
										If Not Campo_CNAE = "" Then
											vCodigo = vCodigo & "cnae           = '" & TextoSql(Campo_CNAE) & "', "
										End If
									End If

									If Not vDataLigacao = Campo_Data_Ligacao Then
										' The text "01/01/1900" is converted to a Date for this
										' comparison. Since both day and month are 1, it gives the
										' same date under any day/month order, so the missing-date
										' marker is reliably skipped.
										If Not Campo_Data_Ligacao = "01/01/1900" Then
											' Dates are written as yyyy-MM-dd text, so the SQL
											' literal does not depend on the machine's date
											' format.
											vCodigo = vCodigo & "data_ligacao   = '" & VB6.Format(Campo_Data_Ligacao, "yyyy-MM-dd") & "', "
										End If
									End If

									If Not vDataReligacao = Campo_Data_Religacao Then
										If Not Campo_Data_Religacao = "01/01/1900" Then
											vCodigo = vCodigo & "data_religacao = '" & VB6.Format(Campo_Data_Religacao, "yyyy-MM-dd") & "', "
										End If
									End If

									If Not vDataDesligamento = Campo_Data_Desligamento Then
										If Not Campo_Data_Desligamento = "01/01/1900" Then
											vCodigo = vCodigo & "data_desligamento = '" & VB6.Format(Campo_Data_Desligamento, "yyyy-MM-dd") & "', "
										End If
									End If

									' data_entrada is compared with and set from the connection
									' date, not from data_cadastro.
									If Not vDataCadastro = Campo_Data_Ligacao Then
										If Not Campo_Data_Ligacao = "01/01/1900" Then
											vCodigo = vCodigo & "data_entrada = '" & VB6.Format(Campo_Data_Ligacao, "yyyy-MM-dd") & "', "
										End If
									End If

									If Not vDataCorte = Campo_Data_Corte Then
										If Not Campo_Data_Corte = "01/01/1900" Then
											vCodigo = vCodigo & "data_corte = '" & VB6.Format(Campo_Data_Corte, "yyyy-MM-dd") & "', "
										End If
									End If

									If Not vDataContrato = Campo_Data_Contrato Then
										If Not Campo_Data_Contrato = "01/01/1900" Then
											vCodigo = vCodigo & "data_contrato_demanda = '" & VB6.Format(Campo_Data_Contrato, "yyyy-MM-dd") & "', "
										End If
									End If

									' The reading taken when the service order was concluded is
									' looked up only for rows carrying an order sequence.
									If Campo_Sequencia_OS > 0 Then
										' The order sequence is passed together with the source
										' reading and the two variables that are compared and
										' written in the next steps. The reading comparison below
										' uses Campo_UltLeitOsConclusao.
										Call LetUltimaLeituraOsConclusao(Campo_Sequencia_OS, Campo_Ultima_Leitura, Campo_UltLeitOsConclusao, vLeituraFinal)
									End If
									' A positive order reading that differs from ultleit records a
									' reading movement and updates ultleit. Otherwise units whose
									' situation is neither "L" nor "C" get the value in
									' ultleit_desligamento instead.
									If Not vUltLeit = Campo_UltLeitOsConclusao Then
										If Campo_UltLeitOsConclusao > 0 Then
											' The order sequence passed here is taken from the
											' text box only when the whole box is numeric; a list
											' of several sequences passes 0.
											Call GravaMovimentoUltimaLeitura(vZona, vLivro, vConta, Campo_id_unidade_consumidora, vConsId, Microsoft.VisualBasic.Left(Campo_Grupo, 1), Campo_Situacao, vUltLeit, vUltLeitDesligamento, Campo_Ultima_Leitura, Campo_UltLeitOsConclusao, vAuxLeitFinal, IIf(IsNumeric(txtSequenciasOs.Text), txtSequenciasOs.Text, 0))
											' Numbers concatenated as text use the current culture
											' and may carry a decimal comma. The comma is swapped
											' for a dot so the SQL literal parses, for example
											' 1234,5 becomes 1234.5.
											vCodigo = vCodigo & "ultleit = " & Replace(Campo_Ultima_Leitura, ",", ".") & ", "
										Else
											' When the order reading is zero or below, the source
											' reading is still written. It goes to ultleit for
											' situations "L" and "C" and to ultleit_desligamento
											' for any other situation, for example "D".
											If Not Campo_Situacao = "L" And Not Campo_Situacao = "C" Then
												vCodigo = vCodigo & "ultleit_desligamento = " & Replace(Campo_Ultima_Leitura, ",", ".") & ", "
											Else
												vCodigo = vCodigo & "ultleit = " & Replace(Campo_Ultima_Leitura, ",", ".") & ", "
											End If
										End If
									End If
								End If

								' The final column receives the losses value from the
								' field-service record and is written only when that value is
								' positive.
								If Not vLeitFinal = Campo_Perdas Then
									If Campo_Perdas > 0 Then
										vCodigo = vCodigo & "final = " & Replace(Campo_Perdas, ",", ".") & ", "
									End If
								End If

								' The three demand values are written only when they are positive,
								' so this step can change a contracted demand but never reset it
								' to 0.
								If Not vDemContrFP = Campo_Demanda_Contratada_FP Then
									If Campo_Demanda_Contratada_FP > 0 Then
										vCodigo = vCodigo & "dem_contr_fp = " & Replace(Campo_Demanda_Contratada_FP, ",", ".") & ", "
									End If
								End If

								If Not vDemContrPonta = Campo_Demanda_Contratada_Ponta Then
									If Campo_Demanda_Contratada_Ponta > 0 Then
										vCodigo = vCodigo & "dem_contr_ponta = " & Replace(Campo_Demanda_Contratada_Ponta, ",", ".") & ", "
									End If
								End If

								If Not vDemContr = Campo_Demanda_Contratada Then
									If Campo_Demanda_Contratada > 0 Then
										vCodigo = vCodigo & "demanda_contr = " & Replace(Campo_Demanda_Contratada, ",", ".") & ", "
									End If
								End If

								' The grouping id is mapped through BuscaIdAgrupaMelreLia before
								' comparison with the billing agrupa number.
								Dim BuscaAgrupa As Integer
								BuscaAgrupa = BuscaIdAgrupaMelreLia(Campo_Id_Agrupamento)
								' The grouping is written whenever it differs from the lookup,
								' including when the lookup returns 0.
								If Not vAgrupa = BuscaAgrupa Then
									vCodigo = vCodigo & "agrupa = '" & BuscaAgrupa & "', "
								End If

								If Not vFaturaConjuge = Campo_FatoraConjuge Then
									' The spouse-billing value is written only when it is below 2.
									If Campo_FatoraConjuge < 2 Then
										vCodigo = vCodigo & "conjuge_fatura = " & Replace(Campo_FatoraConjuge, ",", ".") & ", "
									End If
								End If

								' Both sides are text, and there is no empty check. A comma in the
								' source number is turned into a dot before TextoSql and the
								' quotes are applied.
								If Not vNumeroMedidor = Campo_Numero_Medidor Then
									vCodigo = vCodigo & "num = '" & TextoSql(Replace(Campo_Numero_Medidor, ",", ".")) & "', "
								End If

								' Coordinates are written without quotes, as numbers, after the
								' decimal comma is swapped for a dot. For example "-12,5" becomes
								' -12.5.
								If Not vLatitude = Campo_Latitude Then
									vCodigo = vCodigo & "latitude = " & Replace(Campo_Latitude, ",", ".") & ", "
								End If

								If Not vLongitude = Campo_Longitude Then
									vCodigo = vCodigo & "longitude = " & Replace(Campo_Longitude, ",", ".") & ", "
								End If

								' Every fragment ends in ", ". Trim drops the trailing space and
								' Left drops the final comma, so "uf = 'SP', cep = '1', " becomes
								' "uf = 'SP', cep = '1'". An empty result means nothing differed,
								' so no audit, UPDATE or ownership follow-up runs for this unit.
								vCodigo = Trim(vCodigo)
								If Not Trim(vCodigo) = "" Then
									vCodigo = Microsoft.VisualBasic.Left(vCodigo, Len(vCodigo) - 1)
									' The first audit entry is written before the UPDATE and the
									' second after it, so the pair brackets the change. Moving
									' either call across the UPDATE would record the wrong state.
									Call InsereAuditoriaUnidadeConsumidora(Campo_id_unidade_consumidora, Microsoft.VisualBasic.Left(Campo_Grupo, 1), "ORIGEM")
									' The UPDATE targets the billing id taken from the source
									' unit, not an id read from the billing row, so every billing
									' row sharing that id receives the same SET list.
									objExecAtualizaBancoDados.QUERY_NAME = "UPDATE `uc_faturamento` SET " & vCodigo & " WHERE `id` = " & Campo_id_unidade_consumidora
									' The UPDATE statement is run through the Consultar method of
									' the execution repository.
									repositorioExecAtualizaBancoDados.Consultar(objExecAtualizaBancoDados)
									' Zona, livro and conta are zero-padded to 3, 2 and 6 digits.
									' For example 7, 3 and 45 become "007", "03" and "000045".
									Call CancelaConvenioTransfTitularidade(vConsId, Campo_id_uc, Campo_id_unidade_consumidora, VB6.Format(vZona, "000"), VB6.Format(vLivro, "00"), VB6.Format(vConta, "000000"))
									' lblRegEtapa(5) counts updated billing rows for this stage.
									' Non-numeric label text counts as 0, so the first update
									' shows "1".
									lblRegEtapa(5).Text = VB6.Format(CDbl(IIf(IsNumeric(lblRegEtapa(5).Text), lblRegEtapa(5).Text, 0)) + 1, "#0")
									' The second audit entry is written after the UPDATE and the
									' agreement cancellation, so it records the row after all
									' changes have been applied.
									Call InsereAuditoriaUnidadeConsumidora(Campo_id_unidade_consumidora, Microsoft.VisualBasic.Left(Campo_Grupo, 1), "ALTERADO")
									' The ownership-transfer tables receive both the previous
									' consumer id from the billing record and the new one from the
									' field-service record.
									If Me.chkLogradouro.CheckState = System.Windows.Forms.CheckState.Unchecked Then
										Call AtualizaTabelasTransfTitularidade(UCase(Microsoft.VisualBasic.Left(Campo_Grupo, 1)), vConsId, Campo_id_consumidor, Campo_id_unidade_consumidora)
									End If
								End If

							Next rw1

						End If
					End If

					' The bar advances once for every source row, including rows skipped by the
					' consumer/unit test and rows with no billing match. It therefore ends at
					' exactly dt.Rows.Count.
					Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " UNIDADES CONSUMIDORAS ")
				Next rw

			End If

		Catch ex As Exception
			' The original exception is kept as InnerException; the message adds the routine name.
			Throw New Exception("Ocorreu o Erro: " & Err.Description & " - Rotina: Etapa006", ex)
		End Try

	End Sub

	''' <summary>
	''' Rebuilds a comma-separated list so that only parsed integers reach the IN clause. Blank
	''' items are skipped, so "12, 7,,30" gives "12,7,30". Any non-numeric item throws
	''' FormatException, and a value outside Long throws OverflowException.
	''' </summary>
	Private Shared Function ListaSequenciasSql(ByVal texto As String) As String
		' The function is Shared and reads only its argument, so it can be called any number of
		' times with the same text and always returns the same list.
		Dim itens As New System.Collections.Generic.List(Of String)
		For Each parte As String In texto.Split(","c)
			If Trim(parte) <> "" Then
				' Parsing and printing back with the invariant culture normalises each item. For
				' example " 007" gives "7" and "+5" gives "5", so the IN clause receives only
				' plain digits and an optional minus sign.
				itens.Add(Long.Parse(Trim(parte), System.Globalization.CultureInfo.InvariantCulture).ToString(System.Globalization.CultureInfo.InvariantCulture))
			End If
		Next
		' When there are no non-blank items, the result is "". The caller then falls back to the
		' conclusion-date range instead of a sequence filter.
		Return String.Join(",", itens)
	End Function

End Class
