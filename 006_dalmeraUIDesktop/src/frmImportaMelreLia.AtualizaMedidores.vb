' Etapa004 syncs meter data from the `medidor` table in the schema named by gstrBDMMelreLia into
' the local `medidores` table. It reads the source meters, filtered either by a single id or by OS
' rows in the gstrBDCMelreLia schema. For each source meter it loads the local row with the same
' id, compares the columns one by one and builds a SET list of only the source values that differ
' and carry data. When that list is not empty, it refreshes the related lookup tables through the
' Atualiza helpers and then runs the UPDATE. ListaSequenciasOs turns the comma-separated sequence
' text box into a quoted IN list for the filter. Both queries go through the form-level
' objAtualizaBancoDados and the dt and dt1 tables, and a source meter with no local row is skipped
' rather than inserted.
Option Strict Off
Option Explicit On

Imports dalmera.DML
Imports dalmera.BLL
Imports Newtonsoft.Json
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Partial Friend Class frmImportaMelreLia
	Inherits System.Windows.Forms.Form
		
		
	''' <summary>
	''' adblId_Medidor only matters when chkMedidores is unchecked. Then 0 selects every meter
	''' linked to a matching OS, and any other value selects that single meter id. When the box is
	''' checked, no WHERE clause is added and every source meter is read, whatever the argument is.
	''' </summary>
	Private Sub Etapa004(Optional ByVal adblId_Medidor As Double = 0)
		
		' Variables ending in LC hold the values read from the source row (dr). The MSC set
		' declared below holds the matching local row (dr1), so each pair can be compared column
		' by column.
		Dim lintIdMedidorLC, lintIdTipoMedidorLC, lintIdTrafoLC, lintIdTipoFasesLC, lintIdGrandezaMedidorLC, lintIdTipoPadraoMedicaoLC, lintIdFabricanteLC, lintDisjuntorLC, lintIdBobinaTensaoLC, lintIdBobinaCorrenteLC As Integer
		Dim lintNumero_DigitosLC, lintIdSituacaoLC As Integer
		Dim lstrNumeroLC, lstrModeloLC, lstrFase_LigacaoLC, lstrDescTipo_MedidorLC, lstrDescrTrafoLC, lstrDescTipo_FasesLC, lstrDescTipo_Grandeza_MedidaLC, lstrDescTipo_Padrao_Medicao, lstrDescrFabricaLC As String
		Dim lstrDescrDisjuntorLC, lstrDescrBobinaTensaoLC, lstrDescrBobinaCorrenteLC, lstrSituacaoLC As String
		Dim ldteFabricacaoLC As Date
		Dim vConst_kWh_LC, vConst_kW_LC, vConst_Kvarh_LC, vConst_kWh_Ponta_LC, vConst_kWh_FP_LC, vConst_kW_ponta_LC, vConst_kW_FP_LC, vConst_Kvarh_PontaLC, vConst_KvarhFPLC As Double
		
		Dim lintIdMedidorMSC, lintIdSituacaoMSC, lintIdTipoMedidorMSC, lintIdTrafoMSC, lintIdTipoFasesMSC, lintIdGrandezaMedidorMSC, lintIdTipoPadraoMedicaoMSC, lintIdFabricanteMSC, lintDisjuntorMSC, lintIdBobinaTensaoMSC, lintIdBobinaCorrenteMSC As Integer
		Dim lstrNumeroMSC, lstrSituacaoMSC, lstrModeloMSC, lstrFase_LigacaoMSC As String
		Dim ldteFabricacaoMSC As Date
		Dim vConst_kWh_MSC, vConst_kW_MSC, vConst_Kvarh_MSC, vConst_kWh_Ponta_MSC, vConst_kWh_FP_MSC, vConst_kW_ponta_MSC, vConst_kW_FP_MSC, vConst_Kvarh_PontaMSC, vConst_KvarhFPMSC As Double
		Dim lintNumero_DigitosMSC, lintIdUsuarioMSC As Integer
		Dim strSQL As String
		
		Try
			' Refresh repaints the label immediately, so the message shows while the query below
			' keeps the form busy.
			lblInfo.Text = " Buscando todos medidores no L.C. aguarde..."
			lblInfo.Refresh()
			
			strSQL = ""
			strSQL = strSQL & "SELECT "
			strSQL = strSQL & " `lc_m`.`id`, "
			strSQL = strSQL & " `lc_m`.`numero`, "
			strSQL = strSQL & " `lc_m`.`id_tipo_medidor`, "
			strSQL = strSQL & " `lc_m`.`descricao_tipo_medidor`, "
			strSQL = strSQL & " `lc_m`.`id_transformador`, "
			strSQL = strSQL & " `lc_m`.`descricao_transformador`, "
			strSQL = strSQL & " `lc_m`.`id_tipo_fase`, "
			strSQL = strSQL & " `lc_m`.`descricao_tipo_fase`, "
			strSQL = strSQL & " `lc_m`.`id_tipo_grandeza_medida`, "
			strSQL = strSQL & " `lc_m`.`descricao_tipo_grandeza_medida`, "
			strSQL = strSQL & " `lc_m`.`id_tipo_padrao_medicao`, "
			strSQL = strSQL & " `lc_m`.`descricao_tipo_padrao_medicao`, "
			strSQL = strSQL & " `lc_m`.`id_fabricante`, "
			strSQL = strSQL & " `lc_m`.`descricao_fabricante`, "
			strSQL = strSQL & " `lc_m`.`id_disjuntor`, "
			strSQL = strSQL & " `lc_m`.`descricao_disjuntor`, "
			strSQL = strSQL & " `lc_m`.`id_tensao`, "
			strSQL = strSQL & " `lc_m`.`descricao_tensao`, "
			strSQL = strSQL & " `lc_m`.`id_corrente`, "
			strSQL = strSQL & " `lc_m`.`descricao_corrente`, "
			strSQL = strSQL & " `lc_m`.`fase_ligacao`, "
			strSQL = strSQL & " `lc_m`.`modelo`, "
			strSQL = strSQL & " `lc_m`.`data_fabricacao`, "
			strSQL = strSQL & " `lc_m`.`numero_digitos`, "
			strSQL = strSQL & " `lc_m`.`const_kwh`, "
			strSQL = strSQL & " `lc_m`.`const_kw`, "
			strSQL = strSQL & " `lc_m`.`const_kvarh`, "
			strSQL = strSQL & " `lc_m`.`const_kwh_p`, "
			strSQL = strSQL & " `lc_m`.`const_kwh_fp`, "
			strSQL = strSQL & " `lc_m`.`const_kw_p`, "
			strSQL = strSQL & " `lc_m`.`const_kw_fp`, "
			strSQL = strSQL & " `lc_m`.`const_kvarh_p`, "
			strSQL = strSQL & " `lc_m`.`const_kvarh_fp`, "
			strSQL = strSQL & " `lc_m`.`situacao` "
			' The table is qualified with the gstrBDMMelreLia schema, while the lookup by id
			' further down uses the bare `medidores` name in the connection's default schema.
			strSQL = strSQL & "  FROM " & gstrBDMMelreLia & ".`medidor` `lc_m` "
			
			If chkMedidores.CheckState = System.Windows.Forms.CheckState.Unchecked Then
				If CDbl(adblId_Medidor) = 0 Then
					
					' EXISTS keeps each meter once, even when several OS rows match it. A meter
					' with no matching OS row is left out entirely.
					strSQL = strSQL & " WHERE EXISTS(SELECT * "
					strSQL = strSQL & "                FROM " & gstrBDCMelreLia & ".`os` `lc_o` "
					strSQL = strSQL & "               WHERE `lc_o`.`id_medidor` = `lc_m`.`id` "
					' A non-empty sequence list takes precedence over the date range, and the
					' '30.10' class filter applies only in the date branch. For example, the text
					' 12, '34' produces IN('12','34').
					If Not ListaSequenciasOs(txtSequenciasOs.Text) = "" Then
						strSQL = strSQL & "                 AND `lc_o`.`sequencia_os` in(" & ListaSequenciasOs(txtSequenciasOs.Text) & ") "
					Else
						' DATE() drops the time part of data_conclusao, so the boundary days
						' idteIni and idteFim are both included in full.
						strSQL = strSQL & "                 AND (DATE(`lc_o`.`data_conclusao`) BETWEEN '" & VB6.Format(idteIni, "yyyy-MM-dd") & "' AND '" & VB6.Format(idteFim, "yyyy-MM-dd") & "')"
						strSQL = strSQL & "				  AND `lc_o`.`id_class_comercial` = '30.10'"

					End If
					strSQL = strSQL & "              ) "
				Else
					strSQL = strSQL & " WHERE `lc_m`.`id` = " & CStr(adblId_Medidor)
				End If
			End If
			
			objAtualizaBancoDados.QUERY_NAME = strSQL
			
			dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
			
			If dt.Rows.Count > 0 Then
				
				' The bar is set up once here with the row count, and it is called again with 1
				' after each source row at the end of the loop body.
				Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, " MEDIDORES ")
				
				For Each dr As DataRow In dt.Rows
					
					' IIf evaluates both branches and returns Object. With Option Strict Off, the
					' "0" string or the column value converts implicitly to Integer. A NULL
					' becomes 0, and a value that cannot convert throws into the Catch below.
					lintIdMedidorLC = IIf(IsDBNull(dr.Item("id")), "0", dr.Item("id"))
					lstrNumeroLC = Trim(IIf(IsDBNull(dr.Item("numero")), "", dr.Item("numero")))
					
					lintIdTipoMedidorLC = IIf(IsDBNull(dr.Item("id_tipo_medidor")), "0", dr.Item("id_tipo_medidor"))
					lstrDescTipo_MedidorLC = Trim(IIf(IsDBNull(dr.Item("descricao_tipo_medidor")), "", dr.Item("descricao_tipo_medidor")))
					
					' Both NULL and 0 map to transformer id 1, so a source meter with no
					' transformer is compared and written as 1 instead of being skipped.
					lintIdTrafoLC = IIf(IsDBNull(dr.Item("id_transformador")), "1", dr.Item("id_transformador"))
					If lintIdTrafoLC = 0 Then lintIdTrafoLC = 1
					
					lstrDescrTrafoLC = Trim(IIf(IsDBNull(dr.Item("descricao_transformador")), "", dr.Item("descricao_transformador")))
					
					lintIdTipoFasesLC = IIf(IsDBNull(dr.Item("id_tipo_fase")), "0", dr.Item("id_tipo_fase"))
					lstrDescTipo_FasesLC = Trim(IIf(IsDBNull(dr.Item("descricao_tipo_fase")), "", dr.Item("descricao_tipo_fase")))
					
					lintIdGrandezaMedidorLC = IIf(IsDBNull(dr.Item("id_tipo_grandeza_medida")), "0", dr.Item("id_tipo_grandeza_medida"))
					lstrDescTipo_Grandeza_MedidaLC = Trim(IIf(IsDBNull(dr.Item("descricao_tipo_grandeza_medida")), "", dr.Item("descricao_tipo_grandeza_medida")))
					
					lintIdTipoPadraoMedicaoLC = IIf(IsDBNull(dr.Item("id_tipo_padrao_medicao")), "0", dr.Item("id_tipo_padrao_medicao"))
					lstrDescTipo_Padrao_Medicao = Trim(IIf(IsDBNull(dr.Item("descricao_tipo_padrao_medicao")), "", dr.Item("descricao_tipo_padrao_medicao")))
					
					lintIdFabricanteLC = IIf(IsDBNull(dr.Item("id_fabricante")), "0", dr.Item("id_fabricante"))
					lstrDescrFabricaLC = Trim(IIf(IsDBNull(dr.Item("descricao_fabricante")), "", dr.Item("descricao_fabricante")))
					
					lintDisjuntorLC = IIf(IsDBNull(dr.Item("id_disjuntor")), "0", dr.Item("id_disjuntor"))
					lstrDescrDisjuntorLC = Trim(IIf(IsDBNull(dr.Item("descricao_disjuntor")), "", dr.Item("descricao_disjuntor")))
					
					lintIdBobinaTensaoLC = IIf(IsDBNull(dr.Item("id_tensao")), "0", dr.Item("id_tensao"))
					lstrDescrBobinaTensaoLC = Trim(IIf(IsDBNull(dr.Item("descricao_tensao")), "", dr.Item("descricao_tensao")))
					
					lintIdBobinaCorrenteLC = IIf(IsDBNull(dr.Item("id_corrente")), "0", dr.Item("id_corrente"))
					lstrDescrBobinaCorrenteLC = Trim(IIf(IsDBNull(dr.Item("descricao_corrente")), "", dr.Item("descricao_corrente")))
					
					lstrFase_LigacaoLC = IIf(IsDBNull(dr.Item("fase_ligacao")), "", dr.Item("fase_ligacao"))
					lstrModeloLC = Trim(IIf(IsDBNull(dr.Item("modelo")), "", dr.Item("modelo")))
					' A NULL date becomes the 1900-01-01 sentinel, and the date check further down
					' refuses to write it.
					ldteFabricacaoLC = CDate(IIf(IsDBNull(dr.Item("data_fabricacao")), "1900-01-01", dr.Item("data_fabricacao")))
					lintNumero_DigitosLC = IIf(IsDBNull(dr.Item("numero_digitos")), "0", dr.Item("numero_digitos"))
					
					' NULL constants become 0. A zero constant is never written, because each
					' constant comparison requires the source value to be greater than 0.
					vConst_kWh_LC = IIf(IsDBNull(dr.Item("const_kwh")), "0", dr.Item("const_kwh"))
					vConst_kW_LC = IIf(IsDBNull(dr.Item("const_kw")), "0", dr.Item("const_kw"))
					vConst_Kvarh_LC = IIf(IsDBNull(dr.Item("const_kvarh")), "0", dr.Item("const_kvarh"))
					vConst_kWh_Ponta_LC = IIf(IsDBNull(dr.Item("const_kwh_p")), "0", dr.Item("const_kwh_p"))
					vConst_kWh_FP_LC = IIf(IsDBNull(dr.Item("const_kwh_fp")), "0", dr.Item("const_kwh_fp"))
					vConst_kW_ponta_LC = IIf(IsDBNull(dr.Item("const_kw_p")), "0", dr.Item("const_kw_p"))
					vConst_kW_FP_LC = IIf(IsDBNull(dr.Item("const_kw_fp")), "0", dr.Item("const_kw_fp"))
					vConst_Kvarh_PontaLC = IIf(IsDBNull(dr.Item("const_kvarh_p")), "0", dr.Item("const_kvarh_p"))
					vConst_KvarhFPLC = IIf(IsDBNull(dr.Item("const_kvarh_fp")), "0", dr.Item("const_kvarh_fp"))
					
					lstrSituacaoLC = Trim(IIf(IsDBNull(dr.Item("situacao")), "", dr.Item("situacao")))
					lintIdSituacaoLC = 0
					If lstrSituacaoLC = "I" Then
						lintIdSituacaoLC = 1
					ElseIf lstrSituacaoLC = "S" Then 
						lintIdSituacaoLC = 6
					ElseIf lstrSituacaoLC = "R" Then 
						lintIdSituacaoLC = 8
					ElseIf lstrSituacaoLC = "V" Then 
						lintIdSituacaoLC = 7
					End If
					
					strSQL = ""
					strSQL = strSQL & "SELECT * "
					strSQL = strSQL & "  FROM `medidores` "
					' The local row is looked up by the source id, so both tables must share id
					' values. If nothing matches, dt1 is empty and the meter is skipped.
					strSQL = strSQL & " WHERE `id` = " & CStr(lintIdMedidorLC)
					
					objAtualizaBancoDados.QUERY_NAME = strSQL
					
					dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
					
					If dt1.Rows.Count > 0 Then
						
						' Matching by primary key normally gives one row, but each returned row
						' would get the same UPDATE built from the same source values.
						For Each dr1 As DataRow In dt1.Rows
							
							lintIdMedidorMSC = IIf(IsDBNull(dr1.Item("id")), "0", dr1.Item("id"))
							
							lstrNumeroMSC = Trim(IIf(IsDBNull(dr1.Item("numero")), "", dr1.Item("numero")))
							
							lintIdTipoMedidorMSC = IIf(IsDBNull(dr1.Item("idtipo_medidor")), "0", dr1.Item("idtipo_medidor"))
							lintIdTrafoMSC = IIf(IsDBNull(dr1.Item("idtransformador")), "0", dr1.Item("idtransformador"))
							lintIdTipoFasesMSC = IIf(IsDBNull(dr1.Item("idtipo_fases")), "0", dr1.Item("idtipo_fases"))
							lintIdGrandezaMedidorMSC = IIf(IsDBNull(dr1.Item("idtipo_grandeza_medida")), "0", dr1.Item("idtipo_grandeza_medida"))
							lintIdTipoPadraoMedicaoMSC = IIf(IsDBNull(dr1.Item("idtipo_padrao_medicao")), "0", dr1.Item("idtipo_padrao_medicao"))
							lintIdFabricanteMSC = IIf(IsDBNull(dr1.Item("idfabricantes")), "0", dr1.Item("idfabricantes"))
							lintDisjuntorMSC = IIf(IsDBNull(dr1.Item("iddisjuntor")), "0", dr1.Item("iddisjuntor"))
							lintIdBobinaTensaoMSC = IIf(IsDBNull(dr1.Item("idbobina_tensao")), "0", dr1.Item("idbobina_tensao"))
							lintIdBobinaCorrenteMSC = IIf(IsDBNull(dr1.Item("idbobina_corrente")), "0", dr1.Item("idbobina_corrente"))
							lintIdSituacaoMSC = IIf(IsDBNull(dr1.Item("idsituacao")), "0", dr1.Item("idsituacao"))
							
							lstrFase_LigacaoMSC = Trim(IIf(IsDBNull(dr1.Item("fase_ligacao")), "", dr1.Item("fase_ligacao")))
							lstrModeloMSC = Trim(IIf(IsDBNull(dr1.Item("modelo")), "", dr1.Item("modelo")))
							ldteFabricacaoMSC = CDate(IIf(IsDBNull(dr1.Item("fabricacao")), "1900-01-01", dr1.Item("fabricacao")))
							lintNumero_DigitosMSC = IIf(IsDBNull(dr1.Item("numero_digitos")), "0", dr1.Item("numero_digitos"))
							
							vConst_kWh_MSC = IIf(IsDBNull(dr1.Item("const_kwh")), "0", dr1.Item("const_kwh"))
							vConst_kW_MSC = IIf(IsDBNull(dr1.Item("const_kw")), "0", dr1.Item("const_kw"))
							vConst_Kvarh_MSC = IIf(IsDBNull(dr1.Item("const_kvarh")), "0", dr1.Item("const_kvarh"))
							vConst_kWh_Ponta_MSC = IIf(IsDBNull(dr1.Item("const_kwh_p")), "0", dr1.Item("const_kwh_p"))
							vConst_kWh_FP_MSC = IIf(IsDBNull(dr1.Item("const_kwh_fp")), "0", dr1.Item("const_kwh_fp"))
							vConst_kW_ponta_MSC = IIf(IsDBNull(dr1.Item("const_kw_p")), "0", dr1.Item("const_kw_p"))
							vConst_kW_FP_MSC = IIf(IsDBNull(dr1.Item("const_kw_fp")), "0", dr1.Item("const_kw_fp"))
							vConst_Kvarh_PontaMSC = IIf(IsDBNull(dr1.Item("const_kvarh_p")), "0", dr1.Item("const_kvarh_p"))
							vConst_KvarhFPMSC = IIf(IsDBNull(dr1.Item("const_kvarh_fp")), "0", dr1.Item("const_kvarh_fp"))
							
							lstrSituacaoMSC = Trim(IIf(IsDBNull(dr1.Item("situacao")), "Ativo", dr1.Item("situacao")))
							
							'atualizar o valor do usuario igual o da importação do L.C.
							lintIdUsuarioMSC = IIf(IsDBNull(dr1.Item("idusuarios")), IIf(vUsuario.ID = 0, 1, vUsuario.ID), dr1.Item("idusuarios"))
							
							' strSQL is reused to hold only the SET assignments. Each assignment
							' ends with a comma, and the two fixed assignments appended later
							' complete the list.
							strSQL = ""
							
							' Every column follows the same rule: it is written only when the
							' local value differs and the source value carries data (not empty,
							' greater than 0, or not the date sentinel). A blank or zero in the
							' source therefore never erases local data. For example, local modelo
							' "X" against source "" adds nothing.
							If lstrNumeroMSC <> lstrNumeroLC Then
								' Single quotes are escaped with a backslash, which is the MySQL
								' string escape used in this SQL.
								If lstrNumeroLC <> "" Then strSQL = strSQL & "numero                 = '" & Replace(lstrNumeroLC, "'", "\'") & "',"
							End If
							
							If lintIdTipoMedidorMSC <> lintIdTipoMedidorLC Then
								If lintIdTipoMedidorLC > 0 Then strSQL = strSQL & "idtipo_medidor         =  " & CStr(lintIdTipoMedidorLC) & ", "
							End If
							
							If lintIdTrafoMSC <> lintIdTrafoLC Then
								If lintIdTrafoLC > 0 Then strSQL = strSQL & "idtransformador        =  " & CStr(lintIdTrafoLC) & ", "
							End If
							
							If lintIdTipoFasesMSC <> lintIdTipoFasesLC Then
								If lintIdTipoFasesLC > 0 Then strSQL = strSQL & "idtipo_fases           =  " & CStr(lintIdTipoFasesLC) & ", "
							End If
							
							If lintIdGrandezaMedidorMSC <> lintIdGrandezaMedidorLC Then
								If lintIdGrandezaMedidorLC > 0 Then strSQL = strSQL & "idtipo_grandeza_medida =  " & CStr(lintIdGrandezaMedidorLC) & ", "
							End If
							
							If lintIdTipoPadraoMedicaoMSC <> lintIdTipoPadraoMedicaoLC Then
								If lintIdTipoPadraoMedicaoLC > 0 Then strSQL = strSQL & "idtipo_padrao_medicao  =  " & CStr(lintIdTipoPadraoMedicaoLC) & ", "
							End If
							
							If lintIdFabricanteMSC <> lintIdFabricanteLC Then
								If lintIdFabricanteLC > 0 Then strSQL = strSQL & "idfabricantes          =  " & CStr(lintIdFabricanteLC) & ", "
							End If
							
							If lintDisjuntorMSC <> lintDisjuntorLC Then
								If lintDisjuntorLC > 0 Then strSQL = strSQL & "iddisjuntor            =  " & CStr(lintDisjuntorLC) & ", "
							End If
							
							If lintIdBobinaTensaoMSC <> lintIdBobinaTensaoLC Then
								If lintIdBobinaTensaoLC > 0 Then strSQL = strSQL & "idbobina_tensao        =  " & CStr(lintIdBobinaTensaoLC) & ", "
							End If
							
							If lintIdBobinaCorrenteMSC <> lintIdBobinaCorrenteLC Then
								If lintIdBobinaCorrenteLC > 0 Then strSQL = strSQL & "idbobina_corrente      =  " & CStr(lintIdBobinaCorrenteLC) & ", "
							End If
							
							If lintIdSituacaoMSC <> lintIdSituacaoLC Then
								If lintIdSituacaoLC > 0 Then strSQL = strSQL & "idsituacao             =  " & CStr(lintIdSituacaoLC) & ", "
							End If
							
							If lstrFase_LigacaoMSC <> lstrFase_LigacaoLC Then
								If lstrFase_LigacaoLC <> "" Then strSQL = strSQL & "fase_ligacao           = '" & Replace(lstrFase_LigacaoLC, "'", "\'") & "', "
							End If
							
							If lstrModeloMSC <> lstrModeloLC Then
								If lstrModeloLC <> "" Then strSQL = strSQL & "modelo                 = '" & Replace(lstrModeloLC, "'", "\'") & "', "
							End If
							
							If ldteFabricacaoMSC <> ldteFabricacaoLC Then
								' CDate("01/01/1900") is the same date as the "1900-01-01"
								' default, so meters with no source date never get their local
								' date overwritten.
								If ldteFabricacaoLC <> CDate("01/01/1900") Then strSQL = strSQL & "fabricacao             = '" & VB6.Format(ldteFabricacaoLC, "yyyy-MM-dd") & "', "
							End If
							
							If lintNumero_DigitosMSC <> lintNumero_DigitosLC Then
								If lintNumero_DigitosLC > 0 Then strSQL = strSQL & "numero_digitos         =  " & CStr(lintNumero_DigitosLC) & ", "
							End If
							
							If vConst_kWh_MSC <> vConst_kWh_LC Then
								' CStr formats the Double with the current culture. Replacing the
								' comma turns a value such as 1,8 into 1.8, so SQL reads it as a
								' decimal.
								If vConst_kWh_LC > 0 Then strSQL = strSQL & "const_kwh              =  " & Replace(CStr(vConst_kWh_LC), ",", ".") & ", "
							End If
							
							If vConst_kW_MSC <> vConst_kW_LC Then
								If vConst_kW_LC > 0 Then strSQL = strSQL & "const_kw               =  " & Replace(CStr(vConst_kW_LC), ",", ".") & ", "
							End If
							
							If vConst_Kvarh_MSC <> vConst_Kvarh_LC Then
								If vConst_Kvarh_LC > 0 Then strSQL = strSQL & "const_kvarh            =  " & Replace(CStr(vConst_Kvarh_LC), ",", ".") & ", "
							End If
							
							If vConst_kWh_Ponta_MSC <> vConst_kWh_Ponta_LC Then
								If vConst_kWh_Ponta_LC > 0 Then strSQL = strSQL & "const_kwh_p            =  " & Replace(CStr(vConst_kWh_Ponta_LC), ",", ".") & ", "
							End If
							
							If vConst_kWh_FP_MSC <> vConst_kWh_FP_LC Then
								If vConst_kWh_FP_LC > 0 Then strSQL = strSQL & "const_kwh_fp           =  " & Replace(CStr(vConst_kWh_FP_LC), ",", ".") & ", "
							End If
							
							If vConst_kW_ponta_MSC <> vConst_kW_ponta_LC Then
								If vConst_kW_ponta_LC > 0 Then strSQL = strSQL & "const_kw_p             =  " & Replace(CStr(vConst_kW_ponta_LC), ",", ".") & ", "
							End If
							
							If vConst_kW_FP_MSC <> vConst_kW_FP_LC Then
								If vConst_kW_FP_LC > 0 Then strSQL = strSQL & "const_kw_fp            =  " & Replace(CStr(vConst_kW_FP_LC), ",", ".") & ", "
							End If
							
							If vConst_Kvarh_PontaMSC <> vConst_Kvarh_PontaLC Then
								If vConst_Kvarh_PontaLC > 0 Then strSQL = strSQL & "const_kvarh_p          =  " & Replace(CStr(vConst_Kvarh_PontaLC), ",", ".") & ", "
							End If
							
							If vConst_KvarhFPMSC <> vConst_KvarhFPLC Then
								If vConst_KvarhFPLC > 0 Then strSQL = strSQL & "const_kvarh_fp         =  " & Replace(CStr(vConst_KvarhFPLC), ",", ".") & ", "
							End If
							
							' Trim removes the trailing space after the last comma. If no column
							' differed, the string is empty, and neither the lookup refresh nor
							' the UPDATE runs for this row.
							strSQL = Trim(strSQL)
							
							If Not Trim(strSQL) = "" Then
								
								' The lookup tables for each positive source id receive the source
								' description before the UPDATE that references those ids is
								' executed.
								If lintIdTipoMedidorLC > 0 Then Call AtualizaTipoMedidor(lintIdTipoMedidorLC, lstrDescTipo_MedidorLC)
								If lintIdTrafoLC > 0 Then
								End If
								If lintIdTipoFasesLC > 0 Then Call AtualizaTipoFases(lintIdTipoFasesLC, lstrDescTipo_FasesLC)
								
								If lintIdGrandezaMedidorLC > 0 Then
								End If
								If lintIdTipoPadraoMedicaoLC > 0 Then Call AtualizaTipoPadraoMedicao(lintIdTipoPadraoMedicaoLC, lstrDescTipo_Padrao_Medicao)
								If lintIdFabricanteLC > 0 Then Call AtualizaFabricantes(lintIdFabricanteLC, lstrDescrFabricaLC)
								If lintDisjuntorLC > 0 Then Call AtualizaDisjuntor(lintDisjuntorLC, lstrDescrDisjuntorLC)
								If lintIdBobinaTensaoLC > 0 Then Call AtualizaBobinaTensao(lintIdBobinaTensaoLC, lstrDescrBobinaTensaoLC)
								If lintIdBobinaCorrenteLC > 0 Then Call AtualizaBobinaCorrente(lintIdBobinaCorrenteLC, lstrDescrBobinaCorrenteLC)
								' situacao and idusuarios are set on every UPDATE, but they never
								' trigger one on their own. A row is updated only when at least
								' one compared column differs.
								strSQL = strSQL & "situacao               = 'Ativo', "
								strSQL = strSQL & "idusuarios             =  " & CStr(ilngIdUsuarioLC) & " "
								
								' The row is addressed by the source id, which is the same id used
								' to read it above.
								objExecAtualizaBancoDados.QUERY_NAME = "UPDATE `medidores` SET " & strSQL & " WHERE `id` =  " & CStr(lintIdMedidorLC)
								
								Call repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
								
								' The step counter label treats non-numeric text as 0 and
								' increases by one per executed UPDATE, so "5" becomes "6".
								lblRegEtapa.Item(3).Text = VB6.Format(CDbl(IIf(IsNumeric(lblRegEtapa.Item(3).Text), lblRegEtapa.Item(3).Text, 0)) + 1, "#0")
							End If
							
							
						Next dr1
					End If
					
					' Progress advances once per source meter, whether or not an UPDATE ran for
					' it.
					Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " MEDIDORES ")
					
				Next dr
				
			End If
			
		Catch excep As System.Exception

			
			
			' Err.Description is filled from the caught exception, so the message carries the
			' original text plus the routine name, and excep is kept as the inner exception.
			Throw New System.Exception("Ocorreu o Erro: " & Err.Description & " - Rotina: Etapa004", excep)
			
		End Try
	End Sub
	
	''' <summary>
	''' ListaSequenciasOs splits the text on commas and trims each part. It strips one pair of
	''' matching surrounding quotes and drops empty items. It escapes backslashes first, then single
	''' quotes, so the backslashes added for quotes are not doubled. Each item is wrapped in single
	''' quotes. For example, 10 ,'20', "" , x'y gives '10','20','x\'y'. If no item is left, it
	''' returns "", and the caller then uses the date-range filter instead.
	''' </summary>
	Private Function ListaSequenciasOs(ByVal astrSequencias As String) As String
		Dim lstrItens As New System.Collections.Generic.List(Of String)
		For Each lstrParte As String In astrSequencias.Split(","c)
			Dim lstrItem As String = Trim(lstrParte)
			' The length check keeps a lone quote character, which both starts and ends with a
			' quote, from being treated as a quoted pair.
			If lstrItem.Length >= 2 AndAlso ((lstrItem.StartsWith("'") AndAlso lstrItem.EndsWith("'")) OrElse (lstrItem.StartsWith("""") AndAlso lstrItem.EndsWith(""""))) Then lstrItem = Trim(lstrItem.Substring(1, lstrItem.Length - 2))
			If lstrItem <> "" Then lstrItens.Add("'" & lstrItem.Replace("\", "\\").Replace("'", "\'") & "'")
		Next
		Return String.Join(",", lstrItens)
	End Function
End Class
