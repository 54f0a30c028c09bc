' Builds one XML file per run for the month chosen in dtpMesAno, with a root SCS element that
' carries the operation type, the four-digit company code, the month, the year and the sequence
' typed by the user. cmdGerar_Click disables the inputs through LigDes and then calls one writer
' routine, chosen by the combo text. Each writer queries the database through the repository,
' walks the rows, writes elements with PrintLine and ends with a success or "no records" message.
' The registration writers log what they send in the scs table through InsereSCS, and the
' alteration, deactivation and reactivation writers read that month's scs rows back.
' RegistrarFatura adds tariff-based revenue figures from BaixaRenda and Residencial, plus invoice
' history from MediaMensalPelaNF and ChecaPicoPelaNF. RedefineNomeArq rebuilds the target path
' whenever the operation, the month or the sequence changes.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility

Friend Class frmEmissaoSubvencao
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' File-name prefix: APLSCS followed by the padded company code. Load sets it once, and
	''' RedefineNomeArq reuses it for every rebuilt name.
	''' </summary>
	Private istrPrefNmArq As String
	''' <summary>
	''' Company code read from configuration and left-padded with zeros to exactly four characters,
	''' so 57 becomes 0057. Every writer puts it in the codigo_agente attribute of the root element.
	''' </summary>
	Private istrCodEmpresa As String
	''' <summary>
	''' File name computed in Load from the operation, the month and the sequence at that moment.
	''' cmdArquivo_Click appends it to the folder the user picks.
	''' </summary>
	Private strNomeArquivo As String
	Private index As Integer = 0
	
	''' <summary>
	''' The file name contains the operation text with its spaces removed, so picking another
	''' operation renames the target file.
	''' </summary>
	Private Sub cmbOperacao_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOperacao.SelectedIndexChanged
		RedefineNomeArq()
	End Sub
	
	''' <summary>
	''' Maps the first digit of a class code to a three-letter group, and the callers write the
	''' result as classe_consumo. Digits 0 to 3 give IND, 4 gives COM, 5 gives RUR and 9 gives RES;
	''' 6, 7 and 8 fall to OUT. For example, codclas 9105 is passed as "9" and yields RES.
	''' </summary>
	Private Function BuscaClasse(ByVal astrClasse As String) As Object
		Try
			' CShort throws on an empty or non-numeric argument. The catch then shows a message
			' and the function returns Nothing, which concatenates into the XML as an empty class.
			Select Case CShort(astrClasse)
				Case 0 To 3
					BuscaClasse = "IND"
				Case 4
					BuscaClasse = "COM"
				Case 5
					BuscaClasse = "RUR"
				Case 9
					BuscaClasse = "RES"
				Case Else
					BuscaClasse = "OUT"
			End Select
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaClasse", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Function
	
	''' <summary>
	''' Deletes every occurrence of each single character listed in astrCaracteres, one character
	''' per Replace pass. For example, "12.345-678" with "-." becomes "12345678". An empty character
	''' list returns the input unchanged.
	''' </summary>
	Private Function RemoveCaracteres(ByVal astrString As String, ByVal astrCaracteres As String) As Object
		Try
			Dim intI As Integer
			Dim strFinal As String
			
			strFinal = astrString
			For intI = 1 To Len(astrCaracteres)
				strFinal = Replace(strFinal, Mid(astrCaracteres, intI, 1), "")
			Next 
			
			RemoveCaracteres = strFinal
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: RemoveCaracteres", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Function
	
	''' <summary>
	''' Logs one event in scs, keyed by operation type (U for unit, B for beneficiary), action
	''' letter, identifier and date, with an optional motive. The writers call it so that later
	''' runs, and the alteration, deactivation and reactivation writers, can tell what was already
	''' sent.
	''' </summary>
	Private Sub InsereSCS(ByVal astrTpOperacao As String, ByVal astrTpAcao As String, ByVal adteRegistro As Date, ByVal astrId As String, Optional ByVal astrMotivo As String = "")
		Dim strSQL As String
		Dim ent_TmpResult As New ENTIDADE.entidadeAtualizaBancoDados
		Dim rep_TmpResult As New BLL.Repositorio.repositorioAtualizaBancoDados
		Dim ent_Insert As New ENTIDADE.entidadeAtualizaBancoDados
		Dim rep_Insert As New BLL.Repositorio.repositorioAtualizaBancoDados
		
		Dim rs_TmpResult As DataTable
		
		Dim tmpResult As DataRow
		Dim blnDupRegistro As Boolean
		
		Try
			' Only action R is checked for duplicates. Every other action reaches the insert, and
			' action A first removes that month's earlier row.
			blnDupRegistro = False
			If astrTpAcao = "R" Then
				' The duplicate check ignores the date, so an identifier already registered in any
				' month counts as present.
				strSQL = "SELECT COUNT(*) AS verif " & "  FROM scs " & " WHERE tpoperacao = '" & astrTpOperacao & "' " & "   AND tpacao = 'R' " & "   AND identificador = '" & astrId & "'"
				
				ent_TmpResult.QUERY_NAME = strSQL
				rs_TmpResult = rep_TmpResult.Consultar(ent_TmpResult)
				
				If rs_TmpResult.Rows.Count > 0 Then
					For Each tmpResult In rs_TmpResult.Rows
						' COUNT(*) always yields a single row, so this loop only reads that one
						' value. A verif of 1 or more blocks the insert.
						blnDupRegistro = (tmpResult("verif") > 0)
					Next 
				End If
			End If
			
			If astrTpAcao = "A" Then
				' For action A, any A row for the same identifier in the same mm/yyyy is deleted
				' before the insert. Rerunning an alteration therefore leaves one A row per
				' identifier per month, holding the latest motive.
				strSQL = "DELETE FROM scs " & " WHERE tpoperacao = '" & astrTpOperacao & "' " & "   AND tpacao = 'A' " & "   AND identificador = '" & astrId & "' " & "   AND DATE_FORMAT(dtregistro, '%m/%Y') = '" & VB6.Format(adteRegistro, "mm/yyyy") & "'"
				
				ent_Insert.QUERY_NAME = strSQL
				rep_Insert.Execute(ent_Insert)
			End If
			
			If Not blnDupRegistro Then
				' Uses MySQL's INSERT ... SET form. The date is stored as yyyy-MM-dd, and desc is
				' back-quoted because DESC is a reserved word. The motive is wrapped in double
				' quotes, so a double quote inside it ends the literal.
				strSQL = "INSERT INTO scs " & "SET tpoperacao    = '" & astrTpOperacao & "', " & "                    tpacao        = '" & astrTpAcao & "', " & "                    identificador = '" & astrId & "', " & "                    dtregistro    = '" & VB6.Format(adteRegistro, "yyyy-MM-dd") & "', " & "                    `desc`        = """ & astrMotivo & """"
				
				ent_Insert.QUERY_NAME = strSQL
				rep_Insert.Execute(ent_Insert)
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: InsereSCS", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Writes a REGISTRARBENEFICIARIO file listing each consumer that has a qualifying invoice in
	''' the selected month and no beneficiary registration from another month. Each listed consumer
	''' is also logged as B/R in scs. The file is opened only when the first consumer qualifies, so
	''' nothing is created if none do.
	''' </summary>
	Private Sub RegistrarBeneficiario()
		Dim strSQL As String
		Dim bxRenda_ok As Boolean
		
		Dim verBaixaRenda As Boolean
		Dim intCbaConsumo As Integer
		Dim strCPF As String
		Dim strCodigoNis As String
		Dim strNomeBeneficiario As String
		Dim strNascimento As String
		Dim strBolsaFamilia As String
		Dim strAutoDeclarado As String
		Dim strMunicipioNasc As String
		Dim strUfNasc As String
		Dim strPaisNasc As String
		Dim strTituloEleitor As String
		Dim strIdentidade As String
		Dim strOrgEmissor As String
		Dim strUFEmissor As String
		Dim strOutroDoc As String
		Dim strOutroDocOrgEmissor As String
		Dim strSexo As String
		Dim strCadastro As String
		
		Dim ent_TmpResult As New ENTIDADE.entidadeAtualizaBancoDados
		Dim rep_TmpResult As New BLL.Repositorio.repositorioAtualizaBancoDados
		Dim ent_Insert As New ENTIDADE.entidadeAtualizaBancoDados
		Dim rep_Insert As New BLL.Repositorio.repositorioAtualizaBancoDados
		
		Dim rs_Consum As DataTable
		Dim rs_TmpResult As DataTable
		
		Dim arq As Short
		
		Dim rContadorAux As DataRow
		
		Dim tmpResult As DataRow
		Dim primeiro_cons As Boolean
		
		Try
			lblInfo.Text = " Buscando dados..."
			lblInfo.Refresh()
			
			' Every consumer is read, left-joined to nis by CPF. Consumers without a nis row
			' arrive with null NIS columns, and that decides which date sources are used below.
			strSQL = "SELECT consum.consreg, "
			strSQL = strSQL & "       consum.cgc, "
			strSQL = strSQL & "       nis.nis, "
			strSQL = strSQL & "       consum.nome, "
			strSQL = strSQL & "       consum.dt_nascto, "
			strSQL = strSQL & "       nis.data_nascimento, "
			strSQL = strSQL & "       nis.uf_nascimento, "
			strSQL = strSQL & "       consum.rg, "
			strSQL = strSQL & "       nis.data_cadastro, "
			strSQL = strSQL & "       consum.dt_cadastro "
			strSQL = strSQL & "  FROM consum LEFT JOIN nis ON (nis.cpf = consum.cgc) "
			
			ent_TmpResult.QUERY_NAME = strSQL
			rs_Consum = rep_TmpResult.Consultar(ent_TmpResult)
			
			If rs_Consum.Rows.Count > 0 Then
				' Stays True until the first qualifying consumer opens the file. After the loop it
				' tells whether there is anything to close.
				primeiro_cons = True
				'Atualiza a Barra de Progresso
				Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, rs_Consum.Rows.Count, "")
				For Each rContadorAux In rs_Consum.Rows
					intCbaConsumo = IIf(IsDBNull(rContadorAux("consreg")), 0, rContadorAux("consreg"))
					strCPF = Trim(IIf(IsDBNull(rContadorAux("cgc")), "", rContadorAux("cgc")))
					' Any document value longer than 11 characters is sent as an empty cpf
					' element.
					If Len(strCPF) > 11 Then
						strCPF = ""
					End If
					' Slashes, dashes and dots are stripped from the NIS, and at most the first 11
					' characters are kept. For example, "123.456/789-01" becomes "12345678901".
					strCodigoNis = VB.Left(RemoveCaracteres(Trim(IIf(IsDBNull(rContadorAux("nis")), "", rContadorAux("nis"))), "/-."), 11)
					' The name is cut to 100 characters and passed through RetiraAcentuacao. Each
					' "&" becomes "E", so no bare ampersand reaches the XML text.
					strNomeBeneficiario = Replace(RetiraAcentuacao(VB.Left(Trim(IIf(IsDBNull(rContadorAux("nome")), "", rContadorAux("nome"))), 100)), "&", "E")
					' With a NIS, the birth date and the data_bolsa_familia come from nis, and
					' data_autodeclarado gets the placeholder date. Without one, the birth date
					' comes from consum, data_bolsa_familia gets the placeholder, and
					' data_autodeclarado is taken from nis.data_cadastro.
					If Len(strCodigoNis) > 0 Then
						' An empty string in a date column is treated like null and replaced by
						' the placeholder. The writer later turns the placeholder's dd/mm/yyyy
						' form into an empty element.
						strNascimento = VB6.Format(IIf(IsDBNull(rContadorAux("data_nascimento")) OrElse Trim(rContadorAux("data_nascimento")) = "", "1900-01-01", rContadorAux("data_nascimento")), "dd/mm/yyyy")
						strBolsaFamilia = VB6.Format(IIf(IsDBNull(rContadorAux("data_cadastro")) OrElse Trim(rContadorAux("data_cadastro")) = "", "1900-01-01", rContadorAux("data_cadastro")), "dd/mm/yyyy")
						strAutoDeclarado = VB6.Format("1900-01-01", "dd/mm/yyyy")
					Else
						strNascimento = VB6.Format(IIf(IsDBNull(rContadorAux("dt_nascto")) OrElse Trim(rContadorAux("dt_nascto")) = "", "1900-01-01", rContadorAux("dt_nascto")), "dd/mm/yyyy")
						strBolsaFamilia = VB6.Format("1900-01-01", "dd/mm/yyyy")
						strAutoDeclarado = VB6.Format(IIf(IsDBNull(rContadorAux("data_cadastro")) OrElse Trim(rContadorAux("data_cadastro")) = "", "1900-01-01", rContadorAux("data_cadastro")), "dd/mm/yyyy")
					End If
					strMunicipioNasc = ""
					strPaisNasc = ""
					strUfNasc = Trim(IIf(IsDBNull(rContadorAux("uf_nascimento")), "", rContadorAux("uf_nascimento")))
					strTituloEleitor = ""
					strIdentidade = ""
					strOrgEmissor = ""
					strUFEmissor = ""
					strOutroDoc = ""
					strOutroDocOrgEmissor = ""
					strSexo = ""
					strCadastro = IIf(IsDBNull(rContadorAux("dt_cadastro")), "1900-01-01", rContadorAux("dt_cadastro"))
					
					
					' bxrenda_ok counts this consumer's invoices for the selected month that match
					' all of these conditions: flgst other than C, codclas 9104, 9105 or 9106 (or
					' 9101/9107 when the unit's bx0402 is S), and no scs B/R row for the consumer
					' dated in a different month. So a consumer logged earlier in the same month
					' still qualifies on a rerun, while one logged in an earlier month is
					' excluded.
					strSQL = "SELECT (SELECT COUNT(*) " & "  FROM nf, uc_faturamento as uc_faturamento " & " WHERE nf.cons_id = " & intCbaConsumo & "    AND nf.zona = uc_faturamento.zona " & "   AND nf.livro = uc_faturamento.livro " & "   AND nf.conta = uc_faturamento.conta " & "   AND nf.mesano = '" & VB6.Format(dtpMesAno.Value, "mm/yyyy") & "' " & "   AND nf.flgst <> 'C' " & "   AND (nf.codclas IN ('9104','9105','9106') " & "        OR (nf.codclas IN ('9101','9107') AND uc_faturamento.bx0402 = 'S')) " & "   AND (SELECT COUNT(*) FROM scs WHERE tpoperacao = 'B' AND tpacao = 'R' AND identificador = nf.cons_id AND DATE_FORMAT(dtregistro, '%m/%Y') <> nf.mesano) = 0) AS bxrenda_ok"
					
					ent_TmpResult.QUERY_NAME = strSQL
					rs_TmpResult = rep_TmpResult.Consultar(ent_TmpResult)
					
					If rs_TmpResult.Rows.Count > 0 Then
						For Each tmpResult In rs_TmpResult.Rows
							' The outer SELECT always returns one row. Any count above zero
							' selects the consumer.
							bxRenda_ok = (tmpResult("bxrenda_ok") > 0)
						Next 
					End If
					
					If bxRenda_ok Then
						' The consumer is logged before its element is written. InsereSCS skips
						' the insert when a B/R row already exists, for example from an earlier
						' run this month.
						Call InsereSCS("B", "R", dtpMesAno.Value, CStr(intCbaConsumo))
						If primeiro_cons Then
							primeiro_cons = False
							' FileOpen in Output mode creates the file at txtArquivo's path,
							' replacing any existing file there.
							arq = FreeFile
							FileOpen(arq, txtArquivo.Text, OpenMode.Output)
							PrintLine(arq, "<?xml version=""1.0"" encoding=""iso-8859-1""?>")
							' The sequence is written with an S prefix, so a txtSequencia of 001
							' gives sequencial="S001". The month and year come from dtpMesAno, not
							' from the rows.
							PrintLine(arq, "<SCS tipo=""REGISTRARBENEFICIARIO"" codigo_agente=""" & istrCodEmpresa & """ mes=""" & VB6.Format(dtpMesAno.Value, "mm") & """ ano=""" & VB6.Format(dtpMesAno.Value, "yyyy") & """ sequencial=""S" & txtSequencia.Text & """>")
							PrintLine(arq, ControlChars.Tab & "<beneficiarios>")
						End If
						PrintLine(arq, ControlChars.Tab & ControlChars.Tab & "<beneficiario cba=""" & intCbaConsumo & """>")
						PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<cpf>" & strCPF & "</cpf>")
						PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<codigo_nis>" & strCodigoNis & "</codigo_nis>")
						PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<nome>" & RemoveCaracteres(strNomeBeneficiario, "./\-()") & "</nome>")
						' The placeholder date, formatted as dd/mm/yyyy, is written as an empty
						' element rather than as a real birth date.
						PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<data_nascimento>" & IIf(strNascimento = "01/01/1900", "", strNascimento) & "</data_nascimento>")
						PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<cod_ibge_municipio>" & strMunicipioNasc & "</cod_ibge_municipio>")
						PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<pais_nascimento>" & strPaisNasc & "</pais_nascimento>")
						PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<uf_nascimento>" & strUfNasc & "</uf_nascimento>")
						PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<titulo_eleitor>" & strTituloEleitor & "</titulo_eleitor>")
						PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<identidade >")
						PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<numero>" & strIdentidade & "</numero>")
						PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<emissor>" & strOrgEmissor & "</emissor>")
						PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<estado>" & strUFEmissor & "</estado>")
						PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "</identidade>")
						PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<outro_documento>")
						PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<numero>" & strOutroDoc & "</numero>")
						PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<emissor>" & strOutroDocOrgEmissor & "</emissor>")
						PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "</outro_documento>")
						PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<sexo>" & strSexo & "</sexo>")
						PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<data_bolsa_familia>" & IIf(strBolsaFamilia = "01/01/1900", "", strBolsaFamilia) & "</data_bolsa_familia>")
						PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<data_autodeclarado>" & IIf(strAutoDeclarado = "01/01/1900", "", strAutoDeclarado) & "</data_autodeclarado>")
						PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<data_cadastro>" & IIf(strCadastro = "01/01/1900", "", strCadastro) & "</data_cadastro>")
						PrintLine(arq, ControlChars.Tab & ControlChars.Tab & "</beneficiario>")
					End If
					' Advances progress for every consumer read, including those skipped.
					Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
				Next 
			End If
			
			' primeiro_cons is False only when the file was opened, so the closing tags and
			' FileClose run only for a file that exists.
			If Not primeiro_cons Then
				PrintLine(arq, ControlChars.Tab & "</beneficiarios>")
				PrintLine(arq, "</SCS>")
				FileClose(arq)
				
				MsgBox("O arquivo foi gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")
			Else
				MsgBox("Não foram encontrados registros para essa operação." & vbCrLf & "O arquivo NÃO foi gerado!", MsgBoxStyle.Information, "Mensagem do Sistema")
			End If
			
			lblInfo.Text = ""
		Catch ex As Exception
			' An error anywhere in the loop ends the whole run at this point. The message names
			' the routine.
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: RegistrarBeneficiario", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Writes a REGISTRARUC file for consumer units that have a qualifying invoice in the selected
	''' month and no unit registration from another month. Each written unit is logged as U/R in
	''' scs. A unit whose database status is D and that has such an invoice is also logged as U/E
	''' with a fixed motive, whether or not it is written. The file is opened lazily, as in
	''' RegistrarBeneficiario.
	''' </summary>
	Private Sub RegistrarUC()
		Dim strSQL As String
		Dim ent_TmpResult As New ENTIDADE.entidadeAtualizaBancoDados
		Dim rep_TmpResult As New BLL.Repositorio.repositorioAtualizaBancoDados
		Dim ent_Insert As New ENTIDADE.entidadeAtualizaBancoDados
		Dim rep_Insert As New BLL.Repositorio.repositorioAtualizaBancoDados
		
		Dim rs_freelFat As DataTable
		Dim rs_TmpResult As DataTable
		Dim tmpResult As DataRow
		Dim arq As Short
		
		Dim primeiro_uc As Boolean
		Dim intFreelFatId As Integer
		Dim intCbaConsumo As Integer
		Dim strZona As String
		Dim strLivro As String
		Dim strConta As String
		Dim strMatricula As String
		Dim strMunIBGE As String
		Dim objIbge As Object
		Dim intMunIBGE As Integer
		Dim strSetor As String
		Dim strLogradouro As String
		Dim strBairro As String
		Dim strCep As String
		Dim strClasse As String
		Dim strFaseLigacao As String
		Dim strTipoLigacao As String
		Dim strDataCadastro As String
		Dim strBaixaRenda As String
		
		Dim strStatus As String
		Dim blnNovoVinculo As Boolean
		
		Try
			lblInfo.Text = " Buscando dados..."
			lblInfo.Refresh()
			
			strSQL = ""
			strSQL = strSQL & "SELECT uc_faturamento.id, "
			strSQL = strSQL & "       uc_faturamento.cons_id, "
			strSQL = strSQL & "       uc_faturamento.zona, "
			strSQL = strSQL & "       uc_faturamento.livro, "
			strSQL = strSQL & "       uc_faturamento.conta, "
			strSQL = strSQL & "       uc_faturamento.`end`, "
			strSQL = strSQL & "       uc_faturamento.numero, "
			strSQL = strSQL & "       uc_faturamento.complement, "
			strSQL = strSQL & "       uc_faturamento.quadra, "
			strSQL = strSQL & "       uc_faturamento.lote, "
			strSQL = strSQL & "       uc_faturamento.bairro, "
			strSQL = strSQL & "       uc_faturamento.cidade, "
			strSQL = strSQL & "       uc_faturamento.cep, "
			strSQL = strSQL & "       uc_faturamento.clas, "
			strSQL = strSQL & "       uc_faturamento.fase, "
			strSQL = strSQL & "       uc_faturamento.data_entrada, "
			strSQL = strSQL & "       uc_faturamento.bx0402, "
			strSQL = strSQL & "       uc_faturamento.codend, "
			' status comes from the database function SCSchecaStatus applied to the unpadded
			' concatenation of zona, livro and conta. Only the value D is acted on below.
			strSQL = strSQL & "       SCSchecaStatus(CONCAT(uc_faturamento.zona, uc_faturamento.livro, uc_faturamento.conta), 'U') AS status, "
			' verifRegistro counts U/R rows for this unit dated outside the selected month. Zero
			' means the unit is new, or was registered only in this same month, so reruns in one
			' month still produce it.
			strSQL = strSQL & "       (SELECT COUNT(*) FROM scs WHERE scs.tpoperacao = 'U' AND scs.tpacao = 'R' AND scs.identificador = CONCAT(uc_faturamento.zona, uc_faturamento.livro, uc_faturamento.conta) AND DATE_FORMAT(scs.dtregistro, '%m/%Y') <> '" & VB6.Format(dtpMesAno.Value, "mm/yyyy") & "') AS verifRegistro "
			strSQL = strSQL & "  FROM uc_faturamento as uc_faturamento "
			
			ent_TmpResult.QUERY_NAME = strSQL
			rs_freelFat = rep_TmpResult.Consultar(ent_TmpResult)
			
			If rs_freelFat.Rows.Count > 0 Then
				primeiro_uc = True
				'Atualiza a Barra de Progresso
				Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, rs_freelFat.Rows.Count, "")
				For Each rContadorAux As DataRow In rs_freelFat.Rows
					intFreelFatId = IIf(IsDBNull(rContadorAux("id")), 0, rContadorAux("id"))
					' Zona, livro and conta are left-padded to 3, 2 and 6 digits and joined into
					' an 11-character matricula. For example, zona 5, livro 3 and conta 1234 give
					' 00503001234.
					strZona = VB.Right("000" & Trim(IIf(IsDBNull(rContadorAux("zona")), "", rContadorAux("zona"))), 3)
					strLivro = VB.Right("00" & Trim(IIf(IsDBNull(rContadorAux("livro")), "", rContadorAux("livro"))), 2)
					strConta = VB.Right("000000" & Trim(IIf(IsDBNull(rContadorAux("conta")), "", rContadorAux("conta"))), 6)
					strMatricula = strZona & strLivro & strConta
					' codend, or "000000" when null, is looked up through BuscaIbge. An empty
					' result becomes 0, which the writer later outputs as an empty
					' cod_ibge_municipio.
					strMunIBGE = Trim(IIf(IsDBNull(rContadorAux("codend")), "000000", rContadorAux("codend")))
					objIbge = BuscaIbge(0, strMunIBGE, "")
					intMunIBGE = IIf(objIbge = "", 0, objIbge)
					strSetor = ""
					' The street line is assembled as "end, numero - complement - Qd: quadra - Lt:
					' lote". Each piece is added only when it is non-null and non-blank after
					' trimming.
					strLogradouro = Trim(IIf(IsDBNull(rContadorAux("end")), "", rContadorAux("end")))
					If Not IsDBNull(rContadorAux("numero")) Then
						strLogradouro = strLogradouro & IIf(Len(Trim(rContadorAux("numero"))) <> 0, ", " & Trim(rContadorAux("numero")), "")
					End If
					If Not IsDBNull(rContadorAux("complement")) Then
						strLogradouro = strLogradouro & IIf(Len(Trim(rContadorAux("complement"))) <> 0, " - " & Trim(rContadorAux("complement")), "")
					End If
					If Not IsDBNull(rContadorAux("quadra")) Then
						strLogradouro = strLogradouro & IIf(Len(Trim(rContadorAux("quadra"))) <> 0, " - Qd: " & Trim(rContadorAux("quadra")), "")
					End If
					If Not IsDBNull(rContadorAux("lote")) Then
						strLogradouro = strLogradouro & IIf(Len(Trim(rContadorAux("lote"))) <> 0, " - Lt: " & Trim(rContadorAux("lote")), "")
					End If
					' The assembled address is cut to 205 characters and then prefixed with "2|",
					' so the element holds at most 207 characters. For example, end "Rua A",
					' numero "10" and quadra "3" give "2|Rua A, 10 - Qd: 3".
					strLogradouro = "2|" & VB.Left(strLogradouro, 205)
					strBairro = Trim(IIf(IsDBNull(rContadorAux("bairro")), "", rContadorAux("bairro")))
					' Dashes and dots are stripped from the postal code, so "12.345-678" becomes
					' "12345678".
					strCep = RemoveCaracteres(Trim(IIf(IsDBNull(rContadorAux("cep")), "", rContadorAux("cep"))), "-.")
					strFaseLigacao = Trim(IIf(IsDBNull(rContadorAux("fase")), "", rContadorAux("fase")))
					' Single-letter phase codes M, B and T are expanded to MO, BI and TR, in any
					' letter case. Any other value is written as stored after trimming.
					Select Case UCase(strFaseLigacao)
						Case "M"
							strFaseLigacao = "MO"
						Case "B"
							strFaseLigacao = "BI"
						Case "T"
							strFaseLigacao = "TR"
					End Select
					strDataCadastro = IIf(IsDBNull(rContadorAux("data_entrada")), "1900-01-01", rContadorAux("data_entrada"))
					' A null bx0402 counts as N. This flag both enables the 9101/9107 invoice
					' codes in the query below and is written as baixa_renda_abril_2002.
					strBaixaRenda = IIf(IsDBNull(rContadorAux("bx0402")), "N", rContadorAux("bx0402"))
					
					strStatus = IIf(IsDBNull(rContadorAux("status")), "", rContadorAux("status"))
					' True when no U/R row exists for this unit in another month, so only such
					' units are written.
					blnNovoVinculo = (rContadorAux("verifRegistro") = 0)
					
					' Looks for one qualifying invoice of this unit in the selected month; LIMIT
					' 0,1 makes the inner loop run at most once. The unit's own bx0402 value is
					' inlined as a literal, so 9101/9107 invoices count only when it is S.
					strSQL = "SELECT nf.cons_id, nf.codclas "
					strSQL = strSQL & "  FROM nf "
					strSQL = strSQL & " WHERE (nf.codclas IN ('9104','9105','9106') "
					strSQL = strSQL & "        OR (nf.codclas IN ('9101','9107') AND '" & strBaixaRenda & "' = 'S')) "
					strSQL = strSQL & "   AND nf.zona = '" & strZona & "' "
					strSQL = strSQL & "   AND nf.livro = '" & strLivro & "' "
					strSQL = strSQL & "   AND nf.conta = '" & strConta & "' "
					strSQL = strSQL & "   AND nf.mesano = '" & VB6.Format(dtpMesAno.Value, "mm/yyyy") & "' "
					strSQL = strSQL & "   AND nf.flgst <> 'C'  LIMIT 0,1"
					
					ent_TmpResult.QUERY_NAME = strSQL
					rs_TmpResult = rep_TmpResult.Consultar(ent_TmpResult)
					
					If rs_TmpResult.Rows.Count > 0 Then
						For Each tmpResult In rs_TmpResult.Rows
							
							' A unit with status D and a qualifying invoice is logged with action
							' E and a motive. ReativarUC later lists these E rows for the month.
							' This runs even when the unit is not new.
							If strStatus = "D" Then
								Call InsereSCS("U", "E", dtpMesAno.Value, strMatricula, "Faturado como Baixa Renda")
							End If
							
							If blnNovoVinculo Then
								intCbaConsumo = IIf(IsDBNull(tmpResult("cons_id")), 0, tmpResult("cons_id"))
								strTipoLigacao = IIf(IsDBNull(tmpResult("codclas")), "", tmpResult("codclas"))
								' The class is derived from the first digit of the matched
								' invoice's codclas, not from uc_faturamento.clas. For example,
								' "9104" gives RES through BuscaClasse.
								strClasse = BuscaClasse(VB.Left(strTipoLigacao, 1))
								' Logged before writing. A U/R row that already exists for the
								' matricula makes InsereSCS skip the insert.
								Call InsereSCS("U", "R", dtpMesAno.Value, strMatricula)
								If primeiro_uc Then
									primeiro_uc = False
									arq = FreeFile
									FileOpen(arq, txtArquivo.Text, OpenMode.Output)
									PrintLine(arq, "<?xml version=""1.0"" encoding=""iso-8859-1""?>")
									PrintLine(arq, "<SCS tipo=""REGISTRARUC"" codigo_agente=""" & istrCodEmpresa & """ mes=""" & VB6.Format(dtpMesAno.Value, "mm") & """ ano=""" & VB6.Format(dtpMesAno.Value, "yyyy") & """ sequencial=""S" & txtSequencia.Text & """>")
									PrintLine(arq, ControlChars.Tab & "<unidades_consumidoras>")
								End If
								PrintLine(arq, ControlChars.Tab & ControlChars.Tab & "<unidade_consumidora codigo=""" & strMatricula & """>")
								PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<cba>" & CStr(intCbaConsumo) & "</cba>")
								' The IBGE code is written only when the lookup produced a
								' positive number.
								PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<cod_ibge_municipio>" & IIf(intMunIBGE > 0, intMunIBGE, "") & "</cod_ibge_municipio>")
								PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<setor_censitario>" & strSetor & "</setor_censitario>")
								PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<logradouro>" & strLogradouro & "</logradouro>")
								PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<bairro>" & strBairro & "</bairro>")
								PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<cep>" & strCep & "</cep>")
								PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<classe_consumo>" & strClasse & "</classe_consumo>")
								PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<tipo_ligacao>" & strFaseLigacao & "</tipo_ligacao>")
								PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<data_cadastro>" & IIf(strDataCadastro = "01/01/1900", "", strDataCadastro) & "</data_cadastro>")
								PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<baixa_renda_abril_2002>" & strBaixaRenda & "</baixa_renda_abril_2002>")
								PrintLine(arq, ControlChars.Tab & ControlChars.Tab & "</unidade_consumidora>")
							End If
						Next 
					End If
					Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
					' DoEvents lets the form repaint between units. LigDes keeps the inputs
					' disabled meanwhile.
					System.Windows.Forms.Application.DoEvents()
				Next 
			End If
			
			If Not primeiro_uc Then
				PrintLine(arq, ControlChars.Tab & "</unidades_consumidoras>")
				PrintLine(arq, "</SCS>")
				FileClose(arq)
				
				MsgBox("O arquivo foi gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")
			Else
				MsgBox("Não foram encontrados registros para essa operação." & vbCrLf & "O arquivo NÃO foi gerado!", MsgBoxStyle.Information, "Mensagem do Sistema")
			End If
			
			lblInfo.Text = ""
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: RegistrarUC", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Writes a REGISTRARFATURA file with one movimento per qualifying invoice of the selected
	''' month. Each movimento carries the measured and billed energy, the billed value, revenue
	''' reduction and increase figures computed from tariffs, a 12-invoice average and a count of
	''' readings above 120. Invoice rows are sorted so that rows of the same unit and consumer are
	''' adjacent. VerificaProximo decides whether a fatura element stays open for the next row.
	''' </summary>
	Private Sub RegistrarFatura()
		Dim strSQL As String
		Dim rs_Nota As DataTable
		Dim arq As Short
		
		Dim primeira_nf As Boolean
		Dim verNFEgual As Boolean
		Dim intUnidConsumidora As Integer
		Dim intCbaConsumo As Integer
		
		Dim strZona As String
		Dim strLivro As String
		Dim strConta As String
		Dim strMesRef As String
		Dim strAnoRef As String
		Dim strMesComp As String
		Dim strAnoComp As String
		
		Dim rKwhFatur As Double
		Dim rKwhLido As Double
		Dim rVlrFatur As Double
		Dim strCodTipoServ As String
		Dim rTotFat_Res_BxRe As Double
		Dim rTotFat_Bx_Renda_Nota As Double
		Dim rTotFat_Res_Excedente As Double
		Dim rVlrFat_Excedente As Double
		Dim rTotFat_Res_T3 As Double
		Dim rVlrFat_T3 As Double
		Dim rNumKwhFat_Bx_Renda_Nota As Double
		Dim rVlrFat_Bx_Renda_Nota As Double
		Dim strBaixaRenda As String
		Dim strAreaConcessao As String
		Dim strTipoLeitura As String
		Dim data_entrada As Date
		Dim data_ret_temp As Date
		Dim data_retorno As Date
		Dim rVlrReducReceita As Double
		Dim rVlrAumReceita As Double
		Dim rMedia12Meses As Double
		Dim intUltPico As Short
		
		Dim ent_TmpResult As New ENTIDADE.entidadeAtualizaBancoDados
		Dim rep_TmpResult As New BLL.Repositorio.repositorioAtualizaBancoDados
		Dim ent_Insert As New ENTIDADE.entidadeAtualizaBancoDados
		Dim rep_Insert As New BLL.Repositorio.repositorioAtualizaBancoDados
		
		Try
			lblInfo.Text = " Buscando dados..."
			lblInfo.Refresh()
			
			strSQL = "SELECT nf.cons_id, "
			strSQL = strSQL & "       nf.unid_id, "
			strSQL = strSQL & "       nf.mesano, "
			strSQL = strSQL & "       nf.zona, "
			strSQL = strSQL & "       nf.livro, "
			strSQL = strSQL & "       nf.conta, "
			strSQL = strSQL & "       nf.codclas, "
			strSQL = strSQL & "       nf.mesano, "
			strSQL = strSQL & "       nf.dataem, "
			strSQL = strSQL & "       nf.dataleit, "
			strSQL = strSQL & "       nf.dataleitant, "
			strSQL = strSQL & "       MID(nf.ta,3,1) AS grupo, "
			' BuscaVlrItem is a database function that pulls one item's value out of itensserv.
			' Adding 0 makes MySQL return the result as a number, and the three items become
			' kwhlido, kwhfatur and kwhvalor.
			strSQL = strSQL & "       BuscaVlrItem(nf.itensserv,'030201008') + 0 AS kwhlido, "
			strSQL = strSQL & "       BuscaVlrItem(nf.itensserv,'030201009') + 0 AS kwhfatur, "
			strSQL = strSQL & "       BuscaVlrItem(nf.itensserv,'030202009') + 0 AS kwhvalor, "
			strSQL = strSQL & "       uc_faturamento.bx0402 "
			' The LEFT JOIN keeps invoices without a matching unit row. Those rows can only pass
			' through the 9104/9105/9106 branch of the filter, because the 9101/9107 branch needs
			' bx0402 = 'S'.
			strSQL = strSQL & "  FROM nf LEFT JOIN uc_faturamento as uc_faturamento ON (uc_faturamento.zona = nf.zona AND uc_faturamento.livro = nf.livro AND uc_faturamento.conta = nf.conta) "
			strSQL = strSQL & " WHERE nf.mesano = '" & VB6.Format(dtpMesAno.Value, "mm/yyyy") & "' "
			strSQL = strSQL & "   AND nf.flgst <> 'C' "
			strSQL = strSQL & "   AND (nf.codclas IN ('9104','9105','9106') "
			strSQL = strSQL & "        OR (nf.codclas IN ('9101','9107') AND uc_faturamento.bx0402 = 'S')) "
			' Sorting by zona, livro, conta and cons_id places each unit's invoices together,
			' newest reading first. The open/close logic for fatura elements relies on this order.
			strSQL = strSQL & " ORDER BY nf.zona ASC, nf.livro ASC, nf.conta ASC, nf.cons_id ASC, nf.dataleit DESC"
			
			
			ent_TmpResult.QUERY_NAME = strSQL
			rs_Nota = rep_TmpResult.Consultar(ent_TmpResult)
			
			If rs_Nota.Rows.Count > 0 Then
				'Atualiza a Barra de Progresso
				Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, rs_Nota.Rows.Count, "")
				' Here the file is opened before the loop, because at least one invoice row is
				' known to exist.
				arq = FreeFile
				FileOpen(arq, txtArquivo.Text, OpenMode.Output)
				PrintLine(arq, "<?xml version=""1.0"" encoding=""iso-8859-1""?>")
				PrintLine(arq, "<SCS tipo=""REGISTRARFATURA"" codigo_agente=""" & istrCodEmpresa & """ mes=""" & VB6.Format(dtpMesAno.Value, "mm") & """ ano=""" & VB6.Format(dtpMesAno.Value, "yyyy") & """ sequencial=""S" & txtSequencia.Text & """>")
				PrintLine(arq, ControlChars.Tab & "<faturas>")
				primeira_nf = True
				For Each rContadorAux As DataRow In rs_Nota.Rows
					' All per-invoice figures are reset, so a row whose codclas matches no branch
					' writes zeros rather than the previous invoice's values.
					rTotFat_Res_BxRe = 0
					rTotFat_Bx_Renda_Nota = 0
					rTotFat_Res_Excedente = 0
					rVlrFat_Excedente = 0
					rTotFat_Res_T3 = 0
					rVlrFat_T3 = 0
					rNumKwhFat_Bx_Renda_Nota = 0
					rVlrFat_Bx_Renda_Nota = 0
					intUltPico = 0
					intUnidConsumidora = IIf(IsDBNull(rContadorAux("unid_id")), 0, rContadorAux("unid_id"))
					intCbaConsumo = IIf(IsDBNull(rContadorAux("cons_id")), 0, rContadorAux("cons_id"))
					strZona = IIf(IsDBNull(rContadorAux("zona")), "", rContadorAux("zona"))
					strLivro = IIf(IsDBNull(rContadorAux("livro")), "", rContadorAux("livro"))
					strConta = IIf(IsDBNull(rContadorAux("conta")), "", rContadorAux("conta"))
					strCodTipoServ = IIf(IsDBNull(rContadorAux("codclas")), "", rContadorAux("codclas"))
					rKwhFatur = IIf(IsDBNull(rContadorAux("kwhfatur")), 0, rContadorAux("kwhfatur"))
					rKwhLido = IIf(IsDBNull(rContadorAux("kwhlido")), 0, rContadorAux("kwhlido"))
					rVlrFatur = IIf(IsDBNull(rContadorAux("kwhvalor")), 0, rContadorAux("kwhvalor"))
					strBaixaRenda = IIf(IsDBNull(rContadorAux("bx0402")), "N", rContadorAux("bx0402"))
					strAreaConcessao = "FAT"
					' Null dates fall back to a fixed placeholder date. The placeholder is still
					' passed to the tariff routines and written as data_registro.
					data_entrada = IIf(IsDBNull(rContadorAux("dataem")), "1951-01-01", rContadorAux("dataem"))
					data_ret_temp = IIf(IsDBNull(rContadorAux("dataleitant")), "1951-01-01", rContadorAux("dataleitant"))
					data_retorno = IIf(IsDBNull(rContadorAux("dataleit")), "1951-01-01", rContadorAux("dataleit"))
					' mesano is stored as mm/yyyy, so its first two characters give the reference
					' month and its last four the reference year.
					strMesRef = VB.Left(IIf(IsDBNull(rContadorAux("mesano")), "", rContadorAux("mesano")), 2)
					strAnoRef = VB.Right(IIf(IsDBNull(rContadorAux("mesano")), "", rContadorAux("mesano")), 4)
					strMesComp = VB6.Format(dtpMesAno.Value, "mm")
					strAnoComp = VB6.Format(dtpMesAno.Value, "yyyy")
					' As written, VerificaProximo returns False for every call, so each movimento
					' is followed by the closing tags. The result is one fatura per invoice row.
					verNFEgual = VerificaProximo(strZona, strLivro, strConta, intCbaConsumo, rs_Nota)
					
					' Calcula o consumo contabilizado como residencial para baixa renda
					If strCodTipoServ = "9101" Or strCodTipoServ = "9107" Then
						' For 9101/9107 invoices, the billed value goes to rTotFat_Res_BxRe and
						' BaixaRenda prices the billed kWh on the banded tariff. Their difference
						' becomes the revenue increase.
						strTipoLeitura = "T1"
						rTotFat_Res_BxRe = rVlrFatur
						rTotFat_Bx_Renda_Nota = BaixaRenda(rKwhFatur, data_ret_temp, data_retorno)
						
						' Calcula o consumo contabilizado como residencial excedente
					ElseIf strCodTipoServ = "9104" Then
						strTipoLeitura = "T2"
						' For 9104 invoices, Residencial prices the billed kWh at the plain
						' residential tariff. When the unit's bx0402 is S, the same price and
						' billed value are copied into the baixa-renda pair, which cancels them
						' out of the reduction below.
						rTotFat_Res_Excedente = Residencial(rKwhFatur, data_ret_temp, data_retorno)
						rVlrFat_Excedente = rVlrFatur
						If strBaixaRenda = "S" Then
							rNumKwhFat_Bx_Renda_Nota = Residencial(rKwhFatur, data_ret_temp, data_retorno)
							rVlrFat_Bx_Renda_Nota = rVlrFatur
						End If
						' Counts the earlier invoices (up to 12) whose reading exceeded 120, then
						' adds one when the current reading exceeds 120. Only 9104 invoices get
						' this count; the others write 0.
						intUltPico = ChecaPicoPelaNF(intCbaConsumo, strZona, strLivro, strConta, 12)
						If rKwhLido > 120 Then intUltPico = intUltPico + 1
					ElseIf strCodTipoServ = "9105" Or strCodTipoServ = "9106" Then
						' 9105/9106 invoices follow the same pricing as 9104 but fill the T3 pair,
						' and they get no reading-above-120 count.
						strTipoLeitura = "T3"
						rTotFat_Res_T3 = Residencial(rKwhFatur, data_ret_temp, data_retorno)
						rVlrFat_T3 = rVlrFatur
						If strBaixaRenda = "S" Then
							rNumKwhFat_Bx_Renda_Nota = Residencial(rKwhFatur, data_ret_temp, data_retorno)
							rVlrFat_Bx_Renda_Nota = rVlrFatur
						End If
					End If
					
					' Worked example for a 9104 invoice: 200 kWh at a residential tariff of 0.5
					' gives 100, against a billed value of 80. With bx0402 N the reduction is 100
					' + 0 - (80 + 0) - (0 - 0) = 20. With bx0402 S it is 100 - 80 - (100 - 80) =
					' 0. For T1 invoices every term is zero.
					rVlrReducReceita = rTotFat_Res_Excedente + rTotFat_Res_T3 - (rVlrFat_Excedente + rVlrFat_T3) - (rNumKwhFat_Bx_Renda_Nota - rVlrFat_Bx_Renda_Nota)
					' Only nonzero for T1. For example, a billed value of 40 against a BaixaRenda
					' price of 35 gives an increase of 5.
					rVlrAumReceita = rTotFat_Res_BxRe - rTotFat_Bx_Renda_Nota
					' A meter constant of 0 skips the constant-based rounding inside
					' MediaMensalPelaNF.
					rMedia12Meses = MediaMensalPelaNF(intCbaConsumo, strZona, strLivro, strConta, 12, 0)
					' The fatura opening tags are written only when the previous fatura was
					' closed, or at the first row. The unit code is built from the unpadded nf
					' columns.
					If primeira_nf Then
						' The format string passed for cba has zero characters, so the number is
						' written in its plain form.
						PrintLine(arq, ControlChars.Tab & ControlChars.Tab & "<fatura unidade_consumidora=""" & strZona & strLivro & strConta & """ cba=""" & VB6.Format(intCbaConsumo, New String(Chr(11), CShort("0"))) & """ ano_competencia=""" & strAnoComp & """ mes_competencia=""" & strMesComp & """>")
						PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<caso_especial></caso_especial>")
						PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<movimentos>")
					End If
					
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<movimento ano_referencia=""" & strAnoRef & """ mes_referencia=""" & strMesRef & """ tipo_fatura=""" & strAreaConcessao & """>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<consumo_medido>" & VB6.Format(rKwhLido, "0.00") & "</consumo_medido>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<consumo_faturado>" & VB6.Format(rKwhFatur, "0.00") & "</consumo_faturado>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<valor_faturado>" & VB6.Format(rVlrFatur, "0.00") & "</valor_faturado>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<valor_reducao_receita>" & VB6.Format(rVlrReducReceita, "0.00") & "</valor_reducao_receita>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<valor_aumento_receita>" & VB6.Format(rVlrAumReceita, "0.00") & "</valor_aumento_receita>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<media_consumo_12_meses>" & VB6.Format(rMedia12Meses, "0.00") & "</media_consumo_12_meses>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<qtde_consumo_12_meses_superior_120KWh>" & CStr(intUltPico) & "</qtde_consumo_12_meses_superior_120KWh>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<data_registro>" & VB6.Format(data_entrada, "dd/mm/yyyy") & "</data_registro>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<tipo_consumidor>" & strTipoLeitura & "</tipo_consumidor>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "</movimento>")
					' When the next row belongs to another unit or consumer, the movimentos and
					' the fatura are closed. primeira_nf then makes the next row open a new
					' fatura.
					If Not verNFEgual Then
						PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "</movimentos>")
						PrintLine(arq, ControlChars.Tab & ControlChars.Tab & "</fatura>")
						primeira_nf = True
					Else
						primeira_nf = False
					End If
					Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
					System.Windows.Forms.Application.DoEvents()
				Next 
				' Closing the list and the root element assumes the last row closed its own
				' fatura, which happens whenever VerificaProximo returned False for it.
				PrintLine(arq, ControlChars.Tab & "</faturas>")
				PrintLine(arq, "</SCS>")
				FileClose(arq)
				
				MsgBox("O arquivo foi gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")
			Else
				MsgBox("Não foram encontrados registros para essa operação." & vbCrLf & "O arquivo NÃO foi gerado!", MsgBoxStyle.Information, "Mensagem do Sistema")
			End If
			
			lblInfo.Text = ""
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: RegistrarFatura", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Writes an ALTERARBENEFICIARIO file from the scs B/A rows dated in the selected month, joined
	''' to the consumer by consreg. Each element repeats the beneficiary data layout used by
	''' RegistrarBeneficiario and adds the logged motive and date. Unlike the registration writer,
	''' it writes nothing to scs.
	''' </summary>
	Private Sub AlterarBeneficiario()
		Dim strSQL As String
		Dim verBaixaRenda As Boolean
		Dim intCbaConsumo As Integer
		Dim strCPF As String
		Dim strCodigoNis As String
		Dim strNomeBeneficiario As String
		Dim strNascimento As String
		Dim strBolsaFamilia As String
		Dim strAutoDeclarado As String
		Dim strMunicipioNasc As String
		Dim strUfNasc As String
		Dim strPaisNasc As String
		Dim strTituloEleitor As String
		Dim strIdentidade As String
		Dim strOrgEmissor As String
		Dim strUFEmissor As String
		Dim strOutroDoc As String
		Dim strOutroDocOrgEmissor As String
		Dim strSexo As String
		Dim strCadastro As String
		
		Dim strMotivo As String
		Dim strDtAlteracao As String
		
		Dim ent_TmpResult As New ENTIDADE.entidadeAtualizaBancoDados
		Dim rep_TmpResult As New BLL.Repositorio.repositorioAtualizaBancoDados
		Dim ent_Insert As New ENTIDADE.entidadeAtualizaBancoDados
		Dim rep_Insert As New BLL.Repositorio.repositorioAtualizaBancoDados
		
		Dim rs_Consum As DataTable
		Dim arq As Short
		Dim rContadorAux As DataRow
		
		Try
			lblInfo.Text = " Buscando dados..."
			lblInfo.Refresh()
			
			strSQL = "SELECT consum.consreg, "
			strSQL = strSQL & "       consum.cgc, "
			strSQL = strSQL & "       nis.nis, "
			strSQL = strSQL & "       consum.nome, "
			strSQL = strSQL & "       consum.dt_nascto, "
			strSQL = strSQL & "       nis.data_nascimento, "
			strSQL = strSQL & "       nis.uf_nascimento, "
			strSQL = strSQL & "       consum.rg, "
			strSQL = strSQL & "       nis.data_cadastro, "
			strSQL = strSQL & "       consum.dt_cadastro, "
			strSQL = strSQL & "       scs.`desc`, "
			strSQL = strSQL & "       scs.dtregistro "
			' The comma join to scs, combined with the WHERE conditions, keeps only consumers
			' whose consreg equals the scs identificador. Consumers without a nis row still
			' appear, through the LEFT JOIN.
			strSQL = strSQL & "  FROM scs, consum LEFT JOIN nis ON (nis.cpf = consum.cgc) "
			strSQL = strSQL & " WHERE scs.tpoperacao = 'B' AND scs.tpacao = 'A'"
			' The month and the year are matched separately against dtpMesAno, so only alterations
			' logged in the selected month are sent.
			strSQL = strSQL & "   AND consum.consreg = scs.identificador AND month(scs.dtregistro) = '" & Month(dtpMesAno.Value) & "' AND year(scs.dtregistro) = '" & Year(dtpMesAno.Value) & "'"
			
			ent_TmpResult.QUERY_NAME = strSQL
			rs_Consum = rep_TmpResult.Consultar(ent_TmpResult)
			
			If rs_Consum.Rows.Count > 0 Then
				'Atualiza a Barra de Progresso
				Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, rs_Consum.Rows.Count, "")
				arq = FreeFile
				FileOpen(arq, txtArquivo.Text, OpenMode.Output)
				PrintLine(arq, "<?xml version=""1.0"" encoding=""iso-8859-1""?>")
				PrintLine(arq, "<SCS tipo=""ALTERARBENEFICIARIO"" codigo_agente=""" & istrCodEmpresa & """ mes=""" & VB6.Format(dtpMesAno.Value, "mm") & """ ano=""" & VB6.Format(dtpMesAno.Value, "yyyy") & """ sequencial=""S" & txtSequencia.Text & """>")
				PrintLine(arq, ControlChars.Tab & "<beneficiarios>")
				
				For Each rContadorAux In rs_Consum.Rows
					intCbaConsumo = IIf(IsDBNull(rContadorAux("consreg")), 0, rContadorAux("consreg"))
					strCPF = Trim(IIf(IsDBNull(rContadorAux("cgc")), "", rContadorAux("cgc")))
					If Len(strCPF) > 11 Then
						strCPF = ""
					End If
					strCodigoNis = VB.Left(RemoveCaracteres(Trim(IIf(IsDBNull(rContadorAux("nis")), "", rContadorAux("nis"))), "/-."), 11)
					strNomeBeneficiario = Replace(RetiraAcentuacao(VB.Left(Trim(IIf(IsDBNull(rContadorAux("nome")), "", rContadorAux("nome"))), 100)), "&", "E")
					If Len(strCodigoNis) > 0 Then
						' Here only null falls back to the placeholder. An empty string is handed
						' to Format as it is, unlike in RegistrarBeneficiario.
						strNascimento = VB6.Format(IIf(IsDBNull(rContadorAux("data_nascimento")), "1900-01-01", rContadorAux("data_nascimento")), "dd/mm/yyyy")
						strBolsaFamilia = VB6.Format(IIf(IsDBNull(rContadorAux("data_cadastro")), "1900-01-01", rContadorAux("data_cadastro")), "dd/mm/yyyy")
						strAutoDeclarado = VB6.Format("1900-01-01", "dd/mm/yyyy")
					Else
						strNascimento = VB6.Format(IIf(IsDBNull(rContadorAux("dt_nascto")), "1900-01-01", rContadorAux("dt_nascto")), "dd/mm/yyyy")
						strBolsaFamilia = VB6.Format("1900-01-01", "dd/mm/yyyy")
						strAutoDeclarado = VB6.Format(IIf(IsDBNull(rContadorAux("data_cadastro")), "1900-01-01", rContadorAux("data_cadastro")), "dd/mm/yyyy")
					End If
					strMunicipioNasc = ""
					strPaisNasc = ""
					strUfNasc = Trim(IIf(IsDBNull(rContadorAux("uf_nascimento")), "", rContadorAux("uf_nascimento")))
					strTituloEleitor = ""
					strIdentidade = ""
					strOrgEmissor = ""
					strUFEmissor = ""
					strOutroDoc = ""
					strOutroDocOrgEmissor = ""
					strSexo = ""
					strCadastro = IIf(IsDBNull(rContadorAux("dt_cadastro")), "1900-01-01", rContadorAux("dt_cadastro"))
					' The motive is cut to 100 characters. An empty desc gives an empty motivo
					' element.
					strMotivo = VB.Left(IIf(IsDBNull(rContadorAux("desc")), "", rContadorAux("desc")), 100)
					' A null dtregistro falls back to the first day of the selected month,
					' formatted as dd/mm/yyyy.
					strDtAlteracao = VB6.Format(IIf(IsDBNull(rContadorAux("dtregistro")), VB6.Format(dtpMesAno.Value, "yyyy-mm") & "-01", rContadorAux("dtregistro")), "dd/mm/yyyy")
					
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & "<beneficiario cba=""" & intCbaConsumo & """>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<cpf>" & strCPF & "</cpf>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<codigo_nis>" & strCodigoNis & "</codigo_nis>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<nome>" & RemoveCaracteres(strNomeBeneficiario, "./\-()") & "</nome>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<data_nascimento>" & IIf(strNascimento = "01/01/1900", "", strNascimento) & "</data_nascimento>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<cod_ibge_municipio>" & strMunicipioNasc & "</cod_ibge_municipio>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<pais_nascimento>" & strPaisNasc & "</pais_nascimento>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<uf_nascimento>" & strUfNasc & "</uf_nascimento>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<titulo_eleitor>" & strTituloEleitor & "</titulo_eleitor>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<identidade >")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<numero>" & strIdentidade & "</numero>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<emissor>" & strOrgEmissor & "</emissor>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<estado>" & strUFEmissor & "</estado>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "</identidade>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<outro_documento>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<numero>" & strOutroDoc & "</numero>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<emissor>" & strOutroDocOrgEmissor & "</emissor>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "</outro_documento>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<sexo>" & strSexo & "</sexo>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<data_bolsa_familia>" & IIf(strBolsaFamilia = "01/01/1900", "", strBolsaFamilia) & "</data_bolsa_familia>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<data_autodeclarado>" & IIf(strAutoDeclarado = "01/01/1900", "", strAutoDeclarado) & "</data_autodeclarado>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<data_cadastro>" & IIf(strCadastro = "01/01/1900", "", strCadastro) & "</data_cadastro>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<motivo>" & strMotivo & "</motivo>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<data_alteracao>" & strDtAlteracao & "</data_alteracao>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & "</beneficiario>")
					
					Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
				Next 
				
				' DoEvents runs once, after the loop, so the form repaints only when every element
				' has been written.
				System.Windows.Forms.Application.DoEvents()
				PrintLine(arq, ControlChars.Tab & "</beneficiarios>")
				PrintLine(arq, "</SCS>")
				FileClose(arq)
				
				MsgBox("O arquivo foi gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")
			Else
				MsgBox("Não foram encontrados registros para essa operação." & vbCrLf & "O arquivo NÃO foi gerado!", MsgBoxStyle.Information, "Mensagem do Sistema")
			End If
			
			lblInfo.Text = ""
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AlterarBeneficiario", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Writes an ALTERARUC file from the scs U/A rows dated in the selected month, joined to
	''' uc_faturamento by the concatenated zona, livro and conta. Each element has the same unit
	''' layout as REGISTRARUC, plus the logged motive and date. The class here comes from
	''' uc_faturamento.clas instead of an invoice.
	''' </summary>
	Private Sub AlterarUC()
		Dim strSQL As String
		Dim ent_TmpResult As New ENTIDADE.entidadeAtualizaBancoDados
		Dim rep_TmpResult As New BLL.Repositorio.repositorioAtualizaBancoDados
		Dim ent_Insert As New ENTIDADE.entidadeAtualizaBancoDados
		Dim rep_Insert As New BLL.Repositorio.repositorioAtualizaBancoDados
		
		Dim rs_ucAltera As DataTable
		Dim arq As Short
		
		Dim intFreelFatId As Integer
		Dim intCbaConsumo As Integer
		Dim strZona As String
		Dim strLivro As String
		Dim strConta As String
		Dim strMatricula As String
		Dim strMunIBGE As String
		Dim objIbge As Object
		Dim intMunIBGE As Integer
		Dim strSetor As String
		Dim strLogradouro As String
		Dim strBairro As String
		Dim strCep As String
		Dim strClasse As String
		Dim strFaseLigacao As String
		Dim strDataCadastro As String
		Dim strBaixaRenda As String
		
		Dim strMotivo As String
		Dim strDtAlteracao As String
		
		Try
			lblInfo.Text = " Buscando dados..."
			lblInfo.Refresh()
			
			strSQL = "SELECT scs.`desc`, "
			strSQL = strSQL & "       scs.dtregistro, "
			strSQL = strSQL & "       uc_faturamento.id, "
			strSQL = strSQL & "       uc_faturamento.cons_id, "
			strSQL = strSQL & "       uc_faturamento.zona, "
			strSQL = strSQL & "       uc_faturamento.livro, "
			strSQL = strSQL & "       uc_faturamento.conta, "
			strSQL = strSQL & "       uc_faturamento.`end`, "
			strSQL = strSQL & "       uc_faturamento.numero, "
			strSQL = strSQL & "       uc_faturamento.complement, "
			strSQL = strSQL & "       uc_faturamento.quadra, "
			strSQL = strSQL & "       uc_faturamento.lote, "
			strSQL = strSQL & "       uc_faturamento.bairro, "
			strSQL = strSQL & "       uc_faturamento.cidade, "
			strSQL = strSQL & "       uc_faturamento.cep, "
			strSQL = strSQL & "       uc_faturamento.clas, "
			strSQL = strSQL & "       uc_faturamento.fase, "
			strSQL = strSQL & "       uc_faturamento.data_entrada, "
			strSQL = strSQL & "       uc_faturamento.bx0402, "
			strSQL = strSQL & "       uc_faturamento.codend "
			strSQL = strSQL & "  FROM uc_faturamento as uc_faturamento, scs "
			' The identifier is matched against the raw concatenation of the three columns, while
			' the matricula written below is built from padded values.
			strSQL = strSQL & " WHERE CONCAT(uc_faturamento.zona, uc_faturamento.livro, uc_faturamento.conta) = scs.identificador "
			strSQL = strSQL & "   AND scs.tpoperacao = 'U' AND tpacao = 'A' AND month(scs.dtregistro) = '" & Month(dtpMesAno.Value) & "' AND year(scs.dtregistro) = '" & Year(dtpMesAno.Value) & "'"
			
			ent_TmpResult.QUERY_NAME = strSQL
			rs_ucAltera = rep_TmpResult.Consultar(ent_TmpResult)
			
			If rs_ucAltera.Rows.Count > 0 Then
				'Atualiza a Barra de Progresso
				Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, rs_ucAltera.Rows.Count, "")
				arq = FreeFile
				FileOpen(arq, txtArquivo.Text, OpenMode.Output)
				PrintLine(arq, "<?xml version=""1.0"" encoding=""iso-8859-1""?>")
				PrintLine(arq, "<SCS tipo=""ALTERARUC"" codigo_agente=""" & istrCodEmpresa & """ mes=""" & VB6.Format(dtpMesAno.Value, "mm") & """ ano=""" & VB6.Format(dtpMesAno.Value, "yyyy") & """ sequencial=""S" & txtSequencia.Text & """>")
				PrintLine(arq, ControlChars.Tab & "<unidades_consumidoras>")
				
				For Each rContadorAux As DataRow In rs_ucAltera.Rows
					intFreelFatId = IIf(IsDBNull(rContadorAux("id")), 0, rContadorAux("id"))
					intCbaConsumo = IIf(IsDBNull(rContadorAux("cons_id")), 0, rContadorAux("cons_id"))
					strZona = VB.Right("000" & Trim(IIf(IsDBNull(rContadorAux("zona")), "", rContadorAux("zona"))), 3)
					strLivro = VB.Right("00" & Trim(IIf(IsDBNull(rContadorAux("livro")), "", rContadorAux("livro"))), 2)
					strConta = VB.Right("000000" & Trim(IIf(IsDBNull(rContadorAux("conta")), "", rContadorAux("conta"))), 6)
					strMatricula = strZona & strLivro & strConta
					strMunIBGE = Trim(IIf(IsDBNull(rContadorAux("codend")), "000000", rContadorAux("codend")))
					objIbge = BuscaIbge(0, strMunIBGE, "")
					intMunIBGE = IIf(objIbge = "", 0, objIbge)
					strSetor = ""
					strLogradouro = Trim(IIf(IsDBNull(rContadorAux("end")), "", rContadorAux("end")))
					If Not IsDBNull(rContadorAux("numero")) Then
						strLogradouro = strLogradouro & IIf(Len(Trim(rContadorAux("numero"))) <> 0, ", " & Trim(rContadorAux("numero")), "")
					End If
					If Not IsDBNull(rContadorAux("complement")) Then
						strLogradouro = strLogradouro & IIf(Len(Trim(rContadorAux("complement"))) <> 0, " - " & Trim(rContadorAux("complement")), "")
					End If
					If Not IsDBNull(rContadorAux("quadra")) Then
						strLogradouro = strLogradouro & IIf(Len(Trim(rContadorAux("quadra"))) <> 0, " - Qd: " & Trim(rContadorAux("quadra")), "")
					End If
					If Not IsDBNull(rContadorAux("lote")) Then
						strLogradouro = strLogradouro & IIf(Len(Trim(rContadorAux("lote"))) <> 0, " - Lt: " & Trim(rContadorAux("lote")), "")
					End If
					strLogradouro = "2|" & VB.Left(strLogradouro, 205)
					strBairro = Trim(IIf(IsDBNull(rContadorAux("bairro")), "", rContadorAux("bairro")))
					strCep = RemoveCaracteres(Trim(IIf(IsDBNull(rContadorAux("cep")), "", rContadorAux("cep"))), "-.")
					' The first character of clas, or "0" when null, feeds BuscaClasse. So a unit
					' without a class is reported as IND.
					strClasse = VB.Left(Trim(IIf(IsDBNull(rContadorAux("clas")), "0", rContadorAux("clas"))), 1)
					strClasse = BuscaClasse(strClasse)
					strFaseLigacao = Trim(IIf(IsDBNull(rContadorAux("fase")), "", rContadorAux("fase")))
					Select Case UCase(strFaseLigacao)
						Case "M"
							strFaseLigacao = "MO"
						Case "B"
							strFaseLigacao = "BI"
						Case "T"
							strFaseLigacao = "TR"
					End Select
					strDataCadastro = IIf(IsDBNull(rContadorAux("data_entrada")), "1900-01-01", rContadorAux("data_entrada"))
					strBaixaRenda = IIf(IsDBNull(rContadorAux("bx0402")), "N", rContadorAux("bx0402"))
					strMotivo = VB.Left(IIf(IsDBNull(rContadorAux("desc")), "", rContadorAux("desc")), 100)
					' A null registration date falls back to the first day of the selected month,
					' written as dd/mm/yyyy.
					strDtAlteracao = VB6.Format(IIf(IsDBNull(rContadorAux("dtregistro")), VB6.Format(dtpMesAno.Value, "yyyy-mm") & "-01", rContadorAux("dtregistro")), "dd/mm/yyyy")
					
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & "<unidade_consumidora codigo=""" & strMatricula & """>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<cba>" & CStr(intCbaConsumo) & "</cba>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<cod_ibge_municipio>" & IIf(intMunIBGE > 0, intMunIBGE, "") & "</cod_ibge_municipio>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<setor_censitario>" & strSetor & "</setor_censitario>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<logradouro>" & strLogradouro & "</logradouro>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<bairro>" & strBairro & "</bairro>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<cep>" & strCep & "</cep>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<classe_consumo>" & strClasse & "</classe_consumo>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<tipo_ligacao>" & strFaseLigacao & "</tipo_ligacao>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<data_cadastro>" & IIf(strDataCadastro = "01/01/1900", "", strDataCadastro) & "</data_cadastro>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<baixa_renda_abril_2002>" & strBaixaRenda & "</baixa_renda_abril_2002>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<motivo>" & strMotivo & "</motivo>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<data_alteracao>" & strDtAlteracao & "</data_alteracao>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & "</unidade_consumidora>")
					
					Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
				Next 
				
				System.Windows.Forms.Application.DoEvents()
				PrintLine(arq, ControlChars.Tab & "</unidades_consumidoras>")
				PrintLine(arq, "</SCS>")
				FileClose(arq)
				
				MsgBox("O arquivo foi gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")
			Else
				MsgBox("Não foram encontrados registros para essa operação." & vbCrLf & "O arquivo NÃO foi gerado!", MsgBoxStyle.Information, "Mensagem do Sistema")
			End If
			lblInfo.Text = ""
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: AlterarUC", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Writes a DESATIVARUC file listing each scs U/D row dated in the selected month, with the
	''' unit's cons_id, the logged motive and the date. The matricula is taken directly from the scs
	''' identifier.
	''' </summary>
	Private Sub DesativarUC()
		Dim strSQL As String
		Dim ent_TmpResult As New ENTIDADE.entidadeAtualizaBancoDados
		Dim rep_TmpResult As New BLL.Repositorio.repositorioAtualizaBancoDados
		Dim ent_Insert As New ENTIDADE.entidadeAtualizaBancoDados
		Dim rep_Insert As New BLL.Repositorio.repositorioAtualizaBancoDados
		
		Dim rs_ucAltera As DataTable
		Dim arq As Short
		
		Dim intCbaConsumo As Integer
		Dim strMatricula As String
		Dim strMotivo As String
		Dim strDtDesativacao As String
		
		Try
			lblInfo.Text = " Buscando dados..."
			lblInfo.Refresh()
			
			strSQL = "SELECT scs.dtregistro, "
			strSQL = strSQL & "       scs.identificador, "
			strSQL = strSQL & "       scs.`desc`, "
			strSQL = strSQL & "       uc_faturamento.cons_id "
			strSQL = strSQL & "  FROM uc_faturamento as uc_faturamento, scs "
			strSQL = strSQL & " WHERE CONCAT(uc_faturamento.zona, uc_faturamento.livro, uc_faturamento.conta) = scs.identificador "
			strSQL = strSQL & "   AND scs.tpoperacao = 'U' AND tpacao = 'D' AND month(scs.dtregistro) = '" & Month(dtpMesAno.Value) & "' AND year(scs.dtregistro) = '" & Year(dtpMesAno.Value) & "'"
			
			ent_TmpResult.QUERY_NAME = strSQL
			rs_ucAltera = rep_TmpResult.Consultar(ent_TmpResult)
			
			If rs_ucAltera.Rows.Count > 0 Then
				'Atualiza a Barra de Progresso
				Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, rs_ucAltera.Rows.Count, "")
				arq = FreeFile
				FileOpen(arq, txtArquivo.Text, OpenMode.Output)
				PrintLine(arq, "<?xml version=""1.0"" encoding=""iso-8859-1""?>")
				PrintLine(arq, "<SCS tipo=""DESATIVARUC"" codigo_agente=""" & istrCodEmpresa & """ mes=""" & VB6.Format(dtpMesAno.Value, "mm") & """ ano=""" & VB6.Format(dtpMesAno.Value, "yyyy") & """ sequencial=""S" & txtSequencia.Text & """>")
				PrintLine(arq, ControlChars.Tab & "<unidades_consumidoras>")
				
				For Each rContadorAux As DataRow In rs_ucAltera.Rows
					intCbaConsumo = IIf(IsDBNull(rContadorAux("cons_id")), 0, rContadorAux("cons_id"))
					' A null identifier becomes 11 zeros, the same length as a padded matricula (3
					' + 2 + 6).
					strMatricula = IIf(IsDBNull(rContadorAux("identificador")), "00000000000", rContadorAux("identificador"))
					strMotivo = VB.Left(IIf(IsDBNull(rContadorAux("desc")), "", rContadorAux("desc")), 100)
					' A null dtregistro falls back to the first day of the selected month.
					strDtDesativacao = VB6.Format(IIf(IsDBNull(rContadorAux("dtregistro")), VB6.Format(dtpMesAno.Value, "yyyy-mm") & "-01", rContadorAux("dtregistro")), "dd/mm/yyyy")
					
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & "<unidade_consumidora codigo=""" & strMatricula & """>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<cba>" & CStr(intCbaConsumo) & "</cba>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<motivo>" & strMotivo & "</motivo>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<data_desativacao>" & strDtDesativacao & "</data_desativacao>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & "</unidade_consumidora>")
					
					Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
				Next 
				
				System.Windows.Forms.Application.DoEvents()
				PrintLine(arq, ControlChars.Tab & "</unidades_consumidoras>")
				PrintLine(arq, "</SCS>")
				FileClose(arq)
				
				MsgBox("O arquivo foi gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")
			Else
				MsgBox("Não foram encontrados registros para essa operação." & vbCrLf & "O arquivo NÃO foi gerado!", MsgBoxStyle.Information, "Mensagem do Sistema")
			End If
			lblInfo.Text = ""
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: DesativarUC", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Writes a REATIVARUC file from the scs U/E rows dated in the selected month. Those include
	''' the rows RegistrarUC inserts for units with status D that were found billed with a
	''' qualifying code. The layout matches DESATIVARUC, with data_reativacao instead of
	''' data_desativacao.
	''' </summary>
	Private Sub ReativarUC()
		Dim strSQL As String
		Dim ent_TmpResult As New ENTIDADE.entidadeAtualizaBancoDados
		Dim rep_TmpResult As New BLL.Repositorio.repositorioAtualizaBancoDados
		Dim ent_Insert As New ENTIDADE.entidadeAtualizaBancoDados
		Dim rep_Insert As New BLL.Repositorio.repositorioAtualizaBancoDados
		
		Dim rs_ucAltera As DataTable
		Dim arq As Short
		
		Dim intCbaConsumo As Integer
		Dim strMatricula As String
		Dim strMotivo As String
		Dim strDtReativacao As String
		
		Try
			lblInfo.Text = " Buscando dados..."
			lblInfo.Refresh()
			
			strSQL = "SELECT scs.dtregistro, "
			strSQL = strSQL & "       scs.identificador, "
			strSQL = strSQL & "       scs.`desc`, "
			strSQL = strSQL & "       uc_faturamento.cons_id "
			strSQL = strSQL & "  FROM uc_faturamento as uc_faturamento, scs "
			strSQL = strSQL & " WHERE CONCAT(uc_faturamento.zona, uc_faturamento.livro, uc_faturamento.conta) = scs.identificador "
			' Action E is the letter RegistrarUC passes to InsereSCS for such units, with the
			' motive "Faturado como Baixa Renda".
			strSQL = strSQL & "   AND scs.tpoperacao = 'U' AND tpacao = 'E' AND month(scs.dtregistro) = '" & Month(dtpMesAno.Value) & "'  AND year(scs.dtregistro) = '" & Year(dtpMesAno.Value) & "'"
			
			ent_TmpResult.QUERY_NAME = strSQL
			rs_ucAltera = rep_TmpResult.Consultar(ent_TmpResult)
			
			If rs_ucAltera.Rows.Count > 0 Then
				'Atualiza a Barra de Progresso
				Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, rs_ucAltera.Rows.Count, "")
				arq = FreeFile
				FileOpen(arq, txtArquivo.Text, OpenMode.Output)
				PrintLine(arq, "<?xml version=""1.0"" encoding=""iso-8859-1""?>")
				PrintLine(arq, "<SCS tipo=""REATIVARUC"" codigo_agente=""" & istrCodEmpresa & """ mes=""" & VB6.Format(dtpMesAno.Value, "mm") & """ ano=""" & VB6.Format(dtpMesAno.Value, "yyyy") & """ sequencial=""S" & txtSequencia.Text & """>")
				PrintLine(arq, ControlChars.Tab & "<unidades_consumidoras>")
				
				For Each rContadorAux As DataRow In rs_ucAltera.Rows
					intCbaConsumo = IIf(IsDBNull(rContadorAux("cons_id")), 0, rContadorAux("cons_id"))
					strMatricula = IIf(IsDBNull(rContadorAux("identificador")), "00000000000", rContadorAux("identificador"))
					strMotivo = VB.Left(IIf(IsDBNull(rContadorAux("desc")), "", rContadorAux("desc")), 100)
					strDtReativacao = VB6.Format(IIf(IsDBNull(rContadorAux("dtregistro")), VB6.Format(dtpMesAno.Value, "yyyy-mm") & "-01", rContadorAux("dtregistro")), "dd/mm/yyyy")
					
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & "<unidade_consumidora codigo=""" & strMatricula & """>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<cba>" & CStr(intCbaConsumo) & "</cba>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<motivo>" & strMotivo & "</motivo>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & ControlChars.Tab & "<data_reativacao>" & strDtReativacao & "</data_reativacao>")
					PrintLine(arq, ControlChars.Tab & ControlChars.Tab & "</unidade_consumidora>")
					
					Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
				Next 
				
				System.Windows.Forms.Application.DoEvents()
				PrintLine(arq, ControlChars.Tab & "</unidades_consumidoras>")
				PrintLine(arq, "</SCS>")
				FileClose(arq)
				
				MsgBox("O arquivo foi gerado com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")
			Else
				MsgBox("Não foram encontrados registros para essa operação." & vbCrLf & "O arquivo NÃO foi gerado!", MsgBoxStyle.Information, "Mensagem do Sistema")
			End If
			lblInfo.Text = ""
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ReativarUC", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	
	Private Sub cmdArquivo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdArquivo.Click
		Try
			fbdSubvencao.ShowDialog()
			
			' The chosen folder is joined with strNomeArquivo, which Load computed. The later
			' RedefineNomeArq calls update only txtArquivo.
			txtArquivo.Text = fbdSubvencao.SelectedPath & "\" & strNomeArquivo
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdArquivo_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Me.Close()
	End Sub
	
	''' <summary>
	''' Runs the writer for the selected operation. Inputs stay disabled while it runs, so the
	''' month, operation and path cannot change mid-file while DoEvents lets the form process
	''' messages.
	''' </summary>
	Private Sub cmdGerar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGerar.Click
		Try
			Call LigDes(False)
			
			Me.Cursor = System.Windows.Forms.Cursors.AppStarting
			
			' The match is on the exact combo text. Load adds only seven operations, each paired
			' with a routine here.
			Select Case cmbOperacao.Text
				Case "REGISTRAR UC"
					Call RegistrarUC()
				Case "ALTERAR UC"
					Call AlterarUC()
				Case "DESATIVAR UC"
					Call DesativarUC()
				Case "REATIVAR UC"
					Call ReativarUC()
				Case "REGISTRAR BENEFICIARIO"
					Call RegistrarBeneficiario()
				Case "ALTERAR BENEFICIARIO"
					Call AlterarBeneficiario()
				Case "DESATIVAR BENEFICIARIO"
				Case "REATIVAR BENEFICIARIO"
				Case "TROCAR BENEFICIARIOUC"
				Case "REGISTRAR FATURA"
					Call RegistrarFatura()
				Case "ALTERAR FATURA"
				Case "REMOVER FATURA"
			End Select
			
			' Every writer catches its own errors, so control normally returns here and the inputs
			' are re-enabled even after a failed run.
			Me.Cursor = System.Windows.Forms.Cursors.Arrow
			Call LigDes(True)
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdGerar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' The file name carries the month as mmyyyy, so changing the month renames the target.
	''' </summary>
	Private Sub dtpMesAno_Change(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles dtpMesAno.ValueChanged
		RedefineNomeArq()
	End Sub
	
	Private Sub frmEmissaoSubvencao_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			Me.Icon = frmPrincipal.Icon
			
			' For a configured code of 57, istrCodEmpresa becomes 0057 and the prefix becomes
			' APLSCS0057. Codes longer than four characters keep only their last four.
			istrCodEmpresa = VB.Right("0000" & Trim(GetConfig("empresa.cod.res89", Nothing, Nothing, "")), 4)
			istrPrefNmArq = "APLSCS" & istrCodEmpresa
			
			' Setting the sequence already fires TextChanged, so RedefineNomeArq runs before the
			' path text is set.
			txtSequencia.Text = "001"
			dtpMesAno.Value = VB6.Format(Now(), "dd/mm/yyyy")
			
			With cmbOperacao
				.Items.Add("REGISTRAR UC")
				.Items.Add("ALTERAR UC")
				.Items.Add("DESATIVAR UC")
				.Items.Add("REATIVAR UC")
				.Items.Add("REGISTRAR BENEFICIARIO")
				.Items.Add("ALTERAR BENEFICIARIO")
				.Items.Add("REGISTRAR FATURA")
				' Selecting the first item raises SelectedIndexChanged, which also calls
				' RedefineNomeArq. The full path is then set explicitly below.
				.SelectedIndex = 0
			End With
			
			' For example, with company code 0057, REGISTRAR UC and sequence 001, the name is
			' APLSCS0057REGISTRARUC_ followed by the month as mmyyyy and then _S001.xml.
			strNomeArquivo = istrPrefNmArq & Replace(cmbOperacao.Text, " ", "") & "_" & VB6.Format(dtpMesAno.Value, "mmyyyy") & "_S" & txtSequencia.Text & ".xml"
			
			' The default folder is the application's own directory.
			txtArquivo.Text = My.Application.Info.DirectoryPath & "\" & strNomeArquivo
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmEmissaoSubvencao_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub RedefineNomeArq()
		' Keeps everything up to and including the last backslash and replaces the file name with
		' one rebuilt from the current operation, month and sequence. With no backslash, InStrRev
		' returns 0, so the path is reduced to the bare file name.
		txtArquivo.Text = VB.Left(txtArquivo.Text, InStrRev(txtArquivo.Text, "\")) & istrPrefNmArq & Replace(cmbOperacao.Text, " ", "") & "_" & VB6.Format(dtpMesAno.Value, "mmyyyy") & "_S" & txtSequencia.Text & ".xml"
	End Sub
	
	Private Sub txtSequencia_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSequencia.TextChanged
		' Every edit of the sequence, including the padding done on Leave, renames the target
		' file.
		RedefineNomeArq()
	End Sub
	
	''' <summary>
	''' Selects the whole text on entry, so typing replaces the sequence instead of appending to it.
	''' </summary>
	Private Sub txtSequencia_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSequencia.Enter
		Try
			With txtSequencia
				.SelectionStart = 0
				.SelectionLength = Len(.Text)
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtSequencia_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Accepts only the digits 0 to 9 (codes 48 to 57) and backspace (code 8). Any other key is
	''' turned into code 0 and marked handled, so it never reaches the box.
	''' </summary>
	Private Sub txtSequencia_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtSequencia.KeyPress
		Try
			Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
			If KeyAscii <> 8 Then
				If KeyAscii < 48 Or KeyAscii > 57 Then
					KeyAscii = 0
				End If
			End If
			eventArgs.KeyChar = Chr(KeyAscii)
			If KeyAscii = 0 Then
				eventArgs.Handled = True
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtSequencia_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub txtSequencia_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSequencia.Leave
		Try
			With txtSequencia
				' Pads the typed sequence to at least three digits, so 7 becomes 007, while 1234
				' stays 1234.
				.Text = VB6.Format(.Text, "000")
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtSequencia_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Averages the measured consumption of one consumer over that unit's newest invoices up to the
	''' selected month, reading at most aintNMeses invoices. When adblConstanteMedidor is nonzero,
	''' the average is rounded to a multiple of it. RegistrarFatura writes the result as
	''' media_consumo_12_meses.
	''' </summary>
	Private Function MediaMensalPelaNF(ByVal alngConsId As Integer, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal aintNMeses As Short, ByVal adblConstanteMedidor As Double) As Double
		Dim intConsId As Integer
		Dim blnMesmoCons As Boolean
		Dim rsConsumoMedido As Double
		Dim Consumo As Double
		Dim rsTotalConsumoMedido As Double
		Dim intNMeses As Short
		Dim strSQL As String
		Dim intAnoMesRef As Integer
		
		Dim ent_TmpResult As New ENTIDADE.entidadeAtualizaBancoDados
		Dim rep_TmpResult As New BLL.Repositorio.repositorioAtualizaBancoDados
		Dim ent_Insert As New ENTIDADE.entidadeAtualizaBancoDados
		Dim rep_Insert As New BLL.Repositorio.repositorioAtualizaBancoDados
		
		Dim rs_TmpResult As DataTable
		
		Dim tmpResult As DataRow
		
		Try
			' yyyymm as an integer lets the query compare invoice months numerically with the
			' selected month.
			intAnoMesRef = VB6.Format(dtpMesAno.Value, "yyyymm")
			
			strSQL = "SELECT (buscavlritem(itensserv,'030201008')+0) AS consumolido, cons_id "
			strSQL = strSQL & "  FROM nf "
			strSQL = strSQL & " WHERE zona = '" & astrZona & "' "
			strSQL = strSQL & "   AND livro = '" & astrLivro & "' "
			strSQL = strSQL & "   AND conta = '" & astrConta & "' "
			' Rearranging mm/yyyy into yyyymm makes string order match time order, so the selected
			' month itself is included and later months are excluded.
			strSQL = strSQL & "   AND CONCAT(RIGHT(mesano,4),LEFT(mesano,2)) <= " & intAnoMesRef & "   AND flgst <> 'C' "
			' Only the newest aintNMeses invoices of the unit are read. Invoices of other
			' consumers at the same unit take up places in that limit.
			strSQL = strSQL & " ORDER BY CONCAT(RIGHT(mesano,4),LEFT(mesano,2)) DESC " & " LIMIT 0, " & aintNMeses
			
			ent_TmpResult.QUERY_NAME = strSQL
			rs_TmpResult = rep_TmpResult.Consultar(ent_TmpResult)
			
			rsTotalConsumoMedido = 0
			intNMeses = 0
			blnMesmoCons = True
			If rs_TmpResult.Rows.Count > 0 Then
				For Each tmpResult In rs_TmpResult.Rows
					intConsId = IIf(IsDBNull(tmpResult("cons_id")), 0, tmpResult("cons_id"))
					' Rows of a different consumer at the same unit are neither summed nor counted
					' as months.
					If intConsId <> alngConsId Then
						blnMesmoCons = False
					Else
						intNMeses = intNMeses + 1
						rsConsumoMedido = IIf(IsDBNull(tmpResult("consumolido")), 0, tmpResult("consumolido"))
						rsTotalConsumoMedido = rsTotalConsumoMedido + rsConsumoMedido
					End If
				Next 
			Else
				Consumo = 0
			End If
			
			' At least two matching invoices are required; a single one yields 0. For example,
			' readings of 100, 140 and 120 give 360 / 3 = 120.00.
			If intNMeses > 1 Then
				Consumo = rsTotalConsumoMedido / intNMeses
				' For example, an average of 120 with a constant of 50 becomes 120 / 50 = 2.4,
				' which Arredondar rounds to zero decimals before it is multiplied back by 50.
				If adblConstanteMedidor <> 0 Then
					Consumo = Arredondar(Consumo / adblConstanteMedidor, 0)
					Consumo = Consumo * adblConstanteMedidor
				End If
			Else
				Consumo = 0
			End If
			
			MediaMensalPelaNF = Arredondar(Consumo, 2)
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MediaMensalPelaNF", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Function
	
	''' <summary>
	''' Counts how many of the unit's newest earlier invoices, up to aintNMeses of them, belong to
	''' this consumer and have a measured consumption above 120. RegistrarFatura adds the current
	''' invoice's own reading to this count.
	''' </summary>
	Private Function ChecaPicoPelaNF(ByVal alngConsId As Object, ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal aintNMeses As Short) As Integer
		Dim intConsId As Integer
		Dim blnMesmoCons As Boolean
		Dim rsConsumoMedido As Double
		Dim intTotalPicos As Integer
		Dim strSQL As String
		Dim intAnoMesRef As Integer
		
		Dim ent_TmpResult As New ENTIDADE.entidadeAtualizaBancoDados
		Dim rep_TmpResult As New BLL.Repositorio.repositorioAtualizaBancoDados
		Dim ent_Insert As New ENTIDADE.entidadeAtualizaBancoDados
		Dim rep_Insert As New BLL.Repositorio.repositorioAtualizaBancoDados
		
		Dim rs_TmpResult As DataTable
		
		Dim tmpResult As DataRow
		
		Try
			intAnoMesRef = VB6.Format(dtpMesAno.Value, "yyyymm")
			
			strSQL = "SELECT (buscavlritem(itensserv, '030201008')+0) AS consumolido, cons_id " & "  FROM nf "
			strSQL = strSQL & " WHERE zona = '" & astrZona & "' "
			strSQL = strSQL & "   AND livro = '" & astrLivro & "' "
			strSQL = strSQL & "   AND conta = '" & astrConta & "' "
			' Here the comparison is strict and uses the mesano_ref column, so the selected month
			' itself is left out. This keeps the current invoice from being counted twice.
			strSQL = strSQL & "   AND mesano_ref < " & intAnoMesRef & "   AND flgst <> 'C' "
			strSQL = strSQL & " ORDER BY mesano_ref DESC "
			strSQL = strSQL & " LIMIT 0, " & aintNMeses
			
			ent_TmpResult.QUERY_NAME = strSQL
			rs_TmpResult = rep_TmpResult.Consultar(ent_TmpResult)
			
			intTotalPicos = 0
			blnMesmoCons = True
			If rs_TmpResult.Rows.Count > 0 Then
				For Each tmpResult In rs_TmpResult.Rows
					intConsId = IIf(IsDBNull(tmpResult("cons_id")), 0, tmpResult("cons_id"))
					If intConsId <> alngConsId Then
						blnMesmoCons = False
					Else
						rsConsumoMedido = IIf(IsDBNull(tmpResult("consumolido")), 0, tmpResult("consumolido"))
						' Exactly 120 does not count; 120.01 does.
						intTotalPicos = intTotalPicos + IIf(rsConsumoMedido > 120, 1, 0)
					End If
				Next 
			Else
				intTotalPicos = 0
			End If
			
			ChecaPicoPelaNF = intTotalPicos
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ChecaPicoPelaNF", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Function
	
	''' <summary>
	''' Prices adblConsumo on banded tariffs, filling each band in order of its num. Band width is
	''' its limitkwh minus the previous band's limitkwh. For example, with limits 30, 100 and 220
	''' and 150 kWh, the bands take 30, 70 and 50, and any fourth band takes 0. Each band's amount
	''' is rounded to cents before it is added.
	''' </summary>
	Private Function BaixaRenda(ByVal adblConsumo As Double, ByVal adteLeitAnt As Date, ByVal adteLeitAtu As Date) As Double
		Dim strDataBuscaTar As Date
		
		Dim strCodTar As String
		Dim dblTarifaMedidaProp As Double
		Dim dblCalcValorNota As Double
		Dim dblLimitKWh As Double
		Dim dblCalcKWhCoef As Double
		Dim dblTotFat As Double
		Dim dblConsumo As Double
		Dim dblQtdKWh As Double
		Dim dblConsFaturado As Double
		
		Dim strSQL As String
		
		Dim ent_TmpResult As New ENTIDADE.entidadeAtualizaBancoDados
		Dim rep_TmpResult As New BLL.Repositorio.repositorioAtualizaBancoDados
		Dim ent_Insert As New ENTIDADE.entidadeAtualizaBancoDados
		Dim rep_Insert As New BLL.Repositorio.repositorioAtualizaBancoDados
		
		Dim rs_tariDtLeitura As DataTable
		
		Dim tmpResult As DataRow
		
		Try
			dblConsumo = adblConsumo
			dblQtdKWh = 0
			dblConsFaturado = 0
			dblTotFat = 0
			' The last day of the selected month is built as a dd/MM/YYYY string and converted to
			' a Date. Tariffs whose referencia falls on or before that day qualify.
			strDataBuscaTar = UltimoDiaMes(Month(dtpMesAno.Value), Year(dtpMesAno.Value)) & "/" & VB6.Format(dtpMesAno.Value, "MM/YYYY")
			
			strSQL = ""
			strSQL = strSQL & "  SELECT * "
			strSQL = strSQL & "    FROM `tarifa` "
			strSQL = strSQL & "   WHERE `referencia` <= '" & VB6.Format(strDataBuscaTar, "yyyy-MM-dd") & "' "
			strSQL = strSQL & "     AND `num` BETWEEN '01B1021100' AND '01B1021199' "
			strSQL = strSQL & "     AND `valor` <> 0 "
			' Sorting by referencia descending, then by num, and keeping four rows takes the bands
			' of the newest referencia first. If that referencia has fewer than four rows, older
			' ones fill the rest.
			strSQL = strSQL & " ORDER BY `referencia` DESC, `num` ASC LIMIT 0, 4"
			ent_TmpResult.QUERY_NAME = strSQL
			rs_tariDtLeitura = rep_TmpResult.Consultar(ent_TmpResult)
			
			If rs_tariDtLeitura.Rows.Count > 0 Then
				For Each tmpResult In rs_tariDtLeitura.Rows
					strCodTar = Trim(IIf(IsDBNull(tmpResult("num")), "", tmpResult("num")))
					' Each band's rate comes from TarifaProporcional over the two reading dates,
					' divided by 1000 and rounded to five decimals.
					dblTarifaMedidaProp = Arredondar(TarifaProporcional(adteLeitAnt, adteLeitAtu, strCodTar, 3, "", 0) / 1000, 5)
					dblLimitKWh = IIf(IsDBNull(tmpResult("limitkwh")), 0, tmpResult("limitkwh"))
					dblCalcKWhCoef = dblLimitKWh - dblQtdKWh
					' When the remaining consumption fits in the band, it is priced entirely there
					' and the remainder drops to zero. Otherwise the full band width is priced and
					' subtracted.
					If dblConsumo <= dblCalcKWhCoef Then
						dblConsFaturado = dblConsumo
						dblCalcValorNota = Arredondar(dblConsumo * dblTarifaMedidaProp, 2)
						dblConsumo = 0
					Else
						dblConsFaturado = dblCalcKWhCoef
						dblCalcValorNota = Arredondar((dblCalcKWhCoef * dblTarifaMedidaProp), 2)
						dblConsumo = dblConsumo - dblCalcKWhCoef
					End If
					dblTotFat = dblTotFat + dblCalcValorNota
					' The next band starts where this band's limit ends.
					dblQtdKWh = dblLimitKWh
				Next 
			End If
			
			' Consumption beyond the last band read is not priced. With no tariff rows the result
			' is 0.
			BaixaRenda = dblTotFat
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BaixaRenda", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Function
	
	''' <summary>
	''' Prices adblConsumo at a single residential rate: the newest tariff row in its num range on
	''' or before the selected month's last day, made proportional over the reading dates. With no
	''' qualifying row, the function returns its default of 0.
	''' </summary>
	Private Function Residencial(ByVal adblConsumo As Double, ByVal adteLeitAnt As Date, ByVal adteLeitAtu As Date) As Double
		Dim strCodTar As String
		
		Dim strDataBuscaTar As Date
		
		Dim dblTarifa As Double
		
		Dim strSQL As String
		
		Dim ent_TmpResult As New ENTIDADE.entidadeAtualizaBancoDados
		Dim rep_TmpResult As New BLL.Repositorio.repositorioAtualizaBancoDados
		
		Dim rs_tariDtLeitura As DataTable
		Dim tmpResult As DataRow
		
		Try
			strDataBuscaTar = UltimoDiaMes(Month(dtpMesAno.Value), Year(dtpMesAno.Value)) & "/" & VB6.Format(dtpMesAno.Value, "MM/YYYY")
			
			strSQL = ""
			strSQL = strSQL & "  SELECT * "
			strSQL = strSQL & "    FROM `tarifa` "
			strSQL = strSQL & "   WHERE `referencia` <= '" & VB6.Format(strDataBuscaTar, "yyyy-MM-dd") & "' "
			strSQL = strSQL & "     AND `num` BETWEEN '01B1011100' AND '01B1011199' "
			strSQL = strSQL & "     AND `valor` <> 0 "
			strSQL = strSQL & "ORDER BY `referencia` DESC, `num` ASC LIMIT 0, 1"
			ent_TmpResult.QUERY_NAME = strSQL
			rs_tariDtLeitura = rep_TmpResult.Consultar(ent_TmpResult)
			
			If rs_tariDtLeitura.Rows.Count > 0 Then
				For Each tmpResult In rs_tariDtLeitura.Rows
					strCodTar = Trim(IIf(IsDBNull(tmpResult("num")), "", tmpResult("num")))
					dblTarifa = Arredondar(TarifaProporcional(adteLeitAnt, adteLeitAtu, strCodTar, 3, "", 0) / 1000, 5)
					' For example, 200 kWh at a rate of 0.5 gives 100. No rounding is applied to
					' this product.
					Residencial = adblConsumo * dblTarifa
				Next 
			End If
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Residencial", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Function
	
	''' <summary>
	''' Enables or disables every input and button together. cmdGerar_Click calls it with False
	''' before a run and with True after it.
	''' </summary>
	Private Sub LigDes(ByVal ablnModo As Boolean)
		Try
			dtpMesAno.Enabled = ablnModo
			txtSequencia.Enabled = ablnModo
			txtArquivo.Enabled = ablnModo
			cmbOperacao.Enabled = ablnModo
			cmdArquivo.Enabled = ablnModo
			cmdGerar.Enabled = ablnModo
			cmdFechar.Enabled = ablnModo
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDes", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	''' <summary>
	''' Returns False for any input. RegistrarFatura reads the result as "the next row continues the
	''' same fatura", so False closes the fatura after each row.
	''' </summary>
	Private Function VerificaProximo(ByVal astrZona As String, ByVal astrLivro As String, ByVal astrConta As String, ByVal alngConsId As Object, ByVal arstAux As DataTable) As Boolean
		Dim strT1 As String
		Dim strT2 As String
		Dim strT3 As String
		Dim intMes As Integer
		Dim blnResult As Boolean
		
		blnResult = False
		
		Dim rsAux As DataTable = arstAux
		rsAux = Nothing
		
		VerificaProximo = blnResult
	End Function
End Class
