' Builds a fixed-width text file of NIS records for a chosen billing month and can then clear the
' records' pending flags. On load, the form reads the output folder and company code from config,
' saves defaults when they are missing, and composes the file name with NomeArquivoNIS, which the
' month picker and sequence box call again when they lose focus. GerarArquivo recreates the
' scratch table aux_nis_temp and joins nis with uc_faturamento. For each unit it compares
' consumption in the previous and the billing month, and for every qualifying row it stores the id
' in the scratch table and writes one line. If the user confirms the file, flgst is cleared for
' exactly those stored ids, and the scratch table is then dropped.
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Friend Class frmEnviarNis
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' File-name prefix set in Load as "APLBXR" plus the company code plus "_"; NomeArquivoNIS adds
	''' the year, month and sequence.
	''' </summary>
	Dim istrArquivo As String
	''' <summary>
	''' Output folder from config, ending in a backslash after Load. GerarArquivo reads txtDir
	''' instead, so this only seeds that box.
	''' </summary>
	Dim istrCaminho As String
	Private Sub frmEnviarNis_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			Me.Icon = frmPrincipal.Icon
			' A stored value of "-1" or an empty string counts as unset and falls back to the
			' current month as "MM/yyyy".
			Dim vMesAnoFaturamento As String = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")
			If vMesAnoFaturamento = "-1" Or vMesAnoFaturamento = "" Then
				vMesAnoFaturamento = VB6.Format(Now, "MM/yyyy")
			End If
			vMesAnoFaturamento = fdataBanco(vMesAnoFaturamento)
			' Prefixing day "01" makes the picker hold the first day of the billing month, which
			' GerarArquivo relies on when it derives the previous month.
			Me.DTPMesAno.Value = VB6.Format("01/" & vMesAnoFaturamento, "dd/MM/yyyy")

			istrCaminho = GetConfig("caminho.nis", Nothing, Nothing, "")
			If Len(Trim(istrCaminho)) = 0 Or Trim(istrCaminho) = "-1" Then
				istrCaminho = My.Application.Info.DirectoryPath
				' The default is written back so later loads find a configured folder.
				SetConfig("caminho.nis", "String", istrCaminho, istrCaminho, "Caminho para gerar o arquivo NIS", 0)
			End If
			' Ensures a trailing backslash, so appending a file name yields a valid path.
			If Strings.Right(Trim(istrCaminho), 1) <> "\" Then
				istrCaminho = istrCaminho & "\"
			End If
			Dim vCodigoEmpResolucao89 As String = GetConfig("empresa.cod.res89", Nothing, Nothing, "")
			If Len(Trim(vCodigoEmpResolucao89)) = 0 Or Trim(vCodigoEmpResolucao89) = "-1" Then
				vCodigoEmpResolucao89 = "0000"
				' The placeholder code "0000" is persisted, so every file name gets "APLBXR0000_"
				' until config is edited.
				SetConfig("empresa.cod.res89", "String", vCodigoEmpResolucao89, vCodigoEmpResolucao89, "Código da Empresa na resolução 89 (planilha bxrenda)", 0)
			End If
			istrArquivo = "APLBXR" & vCodigoEmpResolucao89 & "_"
			' The sequence restarts at "01" each time the form opens.
			Me.txtSequencia.Text = "01"
			Me.txtDir.Text = istrCaminho
			NomeArquivoNIS()

		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "frmEnviarNis_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub NomeArquivoNIS()
		' For prefix "APLBXR0000_", a March picker value and sequence "1", this gives
		' "APLBXR0000_" & year & "03_01.txt".
		txtArquivo.Text = istrArquivo & Year(DTPMesAno.Value) & VB6.Format(Month(DTPMesAno.Value), "00") & "_" & VB6.Format(txtSequencia.Text, "00") & ".txt"
	End Sub

	''' <summary>
	''' The name refreshes only when the picker loses focus, not on every value change.
	''' </summary>
	Private Sub DTPMesAno_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DTPMesAno.Leave
		NomeArquivoNIS()
	End Sub

	Private Sub txtSequencia_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSequencia.Enter
		Try
			With txtSequencia
				.SelectionStart = 0
				' Selects all text so typing replaces the old sequence.
				.SelectionLength = Len(.Text)
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "txtSequencia_Enter", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub

	Private Sub txtSequencia_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtSequencia.Leave
		Try
			With txtSequencia
				' Pads to two digits ("3" becomes "03") before the file name is rebuilt.
				.Text = VB6.Format(.Text, "00")
				NomeArquivoNIS()
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "txtSequencia_Leave", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub cmdSalvarArq_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSalvarArq.Click
		Try
			With cmdSalvarArq
				If fbdNis.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
					' Only the text box changes here; GerarArquivo later saves this folder to
					' config.
					txtDir.Text = fbdNis.SelectedPath
				End If
			End With
		Catch ex As Exception
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "cmdSalvarArq_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	Private Sub cmdGerar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdGerar.Click
		GerarArquivo()
	End Sub

	''' <summary>
	''' Runs as one pass: validate the target, reset the scratch table, query, filter and write each
	''' row, then ask before clearing flags.
	''' </summary>
	Private Sub GerarArquivo()
		Dim ssql As String
		Dim vNisNum4_Num As String
		Dim vFileHd As Short
		Dim vLineNis As String
		Dim vtxCNIS_NumCliRenda_Id As Integer
		Dim vtxCNIS_data_cadastro As Date
		Dim vtxCNIS_data_alteracao As Date
		Dim vtxCNIS_data_nascimento As Date
		Dim vtxCNIS_CodDe As String
		Dim vtxCNIS_Nom As String
		Dim vtxCNIS_Cpf As String
		Dim vtxCNIS_Nis As String
		Dim vtxCNIS_UfNasc As String
		Dim vtxCNIS_Evento As String
		Dim vtxCNIS_BxRenda As String
		Dim vtxCNIS_Fase As String
		Dim vtxCNIS_Zona_Cod As String
		Dim vtxCNIS_Livro_Cod As String
		Dim vtxCNIS_Conta_Cod As String
		Dim vtxCNIS_Msg_Ibg As String
		Dim vCNIS_BxRenda As String
		Dim vtxCNIS_Flg_St As String
		Dim vCNIS_Flg_St As String
		Dim vtxCNIS_Cidade As String
		Dim vtxCNIS_End As String
		Dim vtxCNIS_Complemento As String
		Dim vtxCNIS_Numero As String
		Dim vtxCNIS_Cep As String
		Dim vtxCNIS_Uf As String
		Dim vtxCNIS_FlgSt_Nis As String
		Dim vtxCNIS_pGasAss As Double
		Dim vtxCNIS_pGasNoMes As Double
		Dim vFoundAchou As Boolean
		Dim rsNis As DataTable
		Dim entBanco As New entidadeAtualizaBancoDados
		Dim repBanco As New repositorioAtualizaBancoDados
		Dim entBancoUpd As New entidadeAtualizaBancoDados
		Dim repBancoUpd As New repositorioAtualizaBancoDados

		vFoundAchou = False

		Try
			If Len(Trim(txtDir.Text)) = 0 Or Len(txtArquivo.Text) = 0 Then
				MsgBox("Arquivo de destino não foi informado!", MsgBoxStyle.Information, "Mensagem do Sistema")
				Call txtDir.Focus()
				Exit Sub
			End If

			' Dropping and recreating the table keeps ids from an earlier run out of this run's
			' flag clearing.
			ssql = "DROP TABLE IF EXISTS `aux_nis_temp`"
			entBancoUpd.QUERY_NAME = ssql
			repBancoUpd.Execute(entBancoUpd)

			' The index on id supports the UPDATE join at the end.
			ssql = "CREATE TABLE `aux_nis_temp` ( `id` int(11) default NULL, KEY `idx_id` (`id`))"
			entBancoUpd.QUERY_NAME = ssql
			repBancoUpd.Execute(entBancoUpd)

			Me.Cursor = System.Windows.Forms.Cursors.AppStarting

			' Subtracting one day from the first of the billing month gives the previous month, so
			' a January picker value gives December of the prior year.
			Dim vDataFaturamentoAM As Date = System.DateTime.FromOADate(DateSerial(Year(Me.DTPMesAno.Value), Month(Me.DTPMesAno.Value), 1).ToOADate - 1)
			Dim vFatAnoMes As String = VB6.Format(Month(vDataFaturamentoAM), "00") & "/" & VB6.Format(Year(vDataFaturamentoAM), "0000")
			Dim vFaturamentoAtual As String = VB6.Format(Month(Me.DTPMesAno.Value), "00") & "/" & VB6.Format(Year(Me.DTPMesAno.Value), "0000")

			' A handle is reserved now, but the file is opened only inside the loop.
			vFileHd = FreeFile()
			' A backslash is inserted only when the folder text lacks one.
			vNisNum4_Num = txtDir.Text & IIf(Strings.Right(Trim(txtDir.Text), 1) <> "\", "\", "") & txtArquivo.Text

			' Only the first three characters of the configured code are used.
			vtxCNIS_CodDe = PreencheCampo(Mid(GetConfig("empresa.cod.decfec", Nothing, Nothing, ""), 1, 3), 3, " ", "D")
			vtxCNIS_CodDe = PreparaCampo(vtxCNIS_CodDe, 1, 3, " ")

			lblInfo.Text = " Buscando dados..."
			lblInfo.Refresh()

			ssql = ""
			ssql = ssql & "SELECT n.id, "
			ssql = ssql & "       n.cpf, "
			ssql = ssql & "       n.cpf_nis, "
			ssql = ssql & "       n.nis, "
			ssql = ssql & "       n.evento, "
			ssql = ssql & "       n.bxrenda, "
			ssql = ssql & "       n.fase, "
			ssql = ssql & "       n.unid_id, "
			ssql = ssql & "       n.data_cadastro, "
			ssql = ssql & "       n.data_alteracao, "
			ssql = ssql & "       n.data_nascimento, "
			ssql = ssql & "       n.uf_nascimento, "
			ssql = ssql & "       n.flgst, "
			ssql = ssql & "       n.nome_nis, "
			ssql = ssql & "       u.zona, u.livro, u.conta, "
			ssql = ssql & "       u.nome, "
			ssql = ssql & "       u.end, "
			ssql = ssql & "       u.numero, "
			ssql = ssql & "       u.complement, "
			ssql = ssql & "       u.cidade, "
			ssql = ssql & "       u.cep, "
			ssql = ssql & "       u.uf, "
			ssql = ssql & "       u.situacao "
			ssql = ssql & "  FROM nis n, uc_faturamento u "
			ssql = ssql & " WHERE n.cpf = u.cpf_cnpj "
			ssql = ssql & "   AND n.unid_id = u.id "
			' The doubled quotes put the literal "D" in the SQL, so units with situacao D are
			' excluded.
			ssql = ssql & "   AND u.situacao <> ""D"" "

			entBanco.QUERY_NAME = ssql
			rsNis = repBanco.Consultar(entBanco)

			If rsNis.Rows.Count > 0 Then
				Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, rsNis.Rows.Count, "")

				For Each RowUnid As DataRow In rsNis.Rows

					' Null columns become an empty string or 0, and null dates get a fixed
					' placeholder date, so later formatting never sees DBNull.
					vtxCNIS_NumCliRenda_Id = IIf(IsDBNull(RowUnid("unid_id")), 0, RowUnid("unid_id"))
					vtxCNIS_Zona_Cod = IIf(IsDBNull(RowUnid("zona")), "", RowUnid("zona"))
					vtxCNIS_Livro_Cod = IIf(IsDBNull(RowUnid("livro")), "", RowUnid("livro"))
					vtxCNIS_Conta_Cod = IIf(IsDBNull(RowUnid("conta")), "", RowUnid("conta"))
					vtxCNIS_Cpf = IIf(IsDBNull(RowUnid("cpf_nis")), "", RowUnid("cpf_nis"))
					vtxCNIS_Nom = Trim(IIf(IsDBNull(RowUnid("nome_nis")), "", RowUnid("nome_nis")))
					vtxCNIS_End = Trim(IIf(IsDBNull(RowUnid("end")), "", RowUnid("end")))
					vtxCNIS_Numero = Trim(IIf(IsDBNull(RowUnid("numero")), "", ", " & RowUnid("numero")))
					vtxCNIS_Complemento = Trim(IIf(IsDBNull(RowUnid("complement")), "", " - " & RowUnid("complement")))
					vtxCNIS_Cidade = Trim(IIf(IsDBNull(RowUnid("cidade")), "", RowUnid("cidade")))
					vtxCNIS_Cep = IIf(IsDBNull(RowUnid("cep")), "", RowUnid("cep"))
					vtxCNIS_Uf = IIf(IsDBNull(RowUnid("uf")), "", RowUnid("uf"))
					vtxCNIS_Nis = Trim(IIf(IsDBNull(RowUnid("nis")), "", RowUnid("nis")))
					vtxCNIS_data_nascimento = IIf(IsDBNull(RowUnid("data_nascimento")), "1951-01-01", RowUnid("data_nascimento"))
					vtxCNIS_UfNasc = Trim(IIf(IsDBNull(RowUnid("uf_nascimento")), "", RowUnid("uf_nascimento")))
					vtxCNIS_data_cadastro = IIf(IsDBNull(RowUnid("data_cadastro")), "1951-01-01", RowUnid("data_cadastro"))
					vtxCNIS_data_alteracao = IIf(IsDBNull(RowUnid("data_alteracao")), "1951-01-01", RowUnid("data_alteracao"))
					vtxCNIS_Evento = IIf(IsDBNull(RowUnid("evento")), "", RowUnid("evento"))
					vtxCNIS_FlgSt_Nis = Trim(IIf(IsDBNull(RowUnid("flgst")), "", RowUnid("flgst")))
					vtxCNIS_BxRenda = IIf(IsDBNull(RowUnid("bxrenda")), "", RowUnid("bxrenda"))
					vtxCNIS_Fase = IIf(IsDBNull(RowUnid("fase")), "", RowUnid("fase"))

					' Consumption for the previous month and for the billing month is fetched for
					' the same unit.
					vtxCNIS_pGasAss = BuscaConsumo("B", vtxCNIS_NumCliRenda_Id, vFatAnoMes, 0, 1, "")
					vtxCNIS_pGasNoMes = BuscaConsumo("B", vtxCNIS_NumCliRenda_Id, vFaturamentoAtual, 0, 1, "")

					' Below 80 gives band "1", otherwise "2". For example, 75 in the previous
					' month and 90 in the current month give "1" and "2"; that mismatch alone
					' makes the row qualify below.
					vtxCNIS_Flg_St = IIf(vtxCNIS_pGasAss < 80, "1", "2")
					vCNIS_Flg_St = IIf(vtxCNIS_pGasNoMes < 80, "1", "2")

					' The band written to the file is the current month's.
					vCNIS_BxRenda = vCNIS_Flg_St
					vCNIS_BxRenda = PreparaCampo(vCNIS_BxRenda, 1, 1, " ")

					vtxCNIS_Cpf = PreparaCampo(vtxCNIS_Cpf, 1, 11, " ")

					vtxCNIS_Nom = PreparaCampo(vtxCNIS_Nom, 1, 70, " ")

					' The NIS is cut at the first hyphen, or, if there is none, at the first
					' space: "12345-6" becomes "12345" and "1234 5" becomes "1234".
					If InStr(1, vtxCNIS_Nis, "-", CompareMethod.Binary) > 0 Or InStr(1, vtxCNIS_Nis, " ", CompareMethod.Binary) > 0 Then
						vtxCNIS_Nis = Strings.Left(vtxCNIS_Nis, IIf(InStr(1, vtxCNIS_Nis, "-", CompareMethod.Binary) > 0, InStr(1, vtxCNIS_Nis, "-", CompareMethod.Binary), InStr(1, vtxCNIS_Nis, " ", CompareMethod.Binary)) - 1)
					Else
						vtxCNIS_Nis = vtxCNIS_Nis
					End If

					' This numeric field is sized to 14 with "0" as the fill character, unlike the
					' text fields, which use spaces.
					vtxCNIS_Nis = PreparaCampo(vtxCNIS_Nis, 0, 14, "0")

					vtxCNIS_UfNasc = PreparaCampo(vtxCNIS_UfNasc, 1, 2, " ")

					vtxCNIS_End = PreparaCampo(vtxCNIS_End, 1, 208, " ")

					vtxCNIS_Cidade = PreparaCampo(vtxCNIS_Cidade, 1, 35, " ")

					' The IBGE lookup receives the city already prepared to 35 characters, because
					' preparation happens first.
					vtxCNIS_Msg_Ibg = BuscaIbge(0, "", vtxCNIS_Cidade)

					vtxCNIS_Msg_Ibg = PreparaCampo(vtxCNIS_Msg_Ibg, 0, 9, "0")

					vtxCNIS_Cep = PreparaCampo(vtxCNIS_Cep, 1, 8, " ")

					vtxCNIS_Uf = PreparaCampo(vtxCNIS_Uf, 1, 2, " ")

					vtxCNIS_Evento = PreparaCampo(vtxCNIS_Evento, 1, 1, " ")

					' Rows with event "D" are skipped unless both the registration date and the
					' change date fall in the picker's month and year.
					If vtxCNIS_Evento = "D" And ((Not (Month(vtxCNIS_data_cadastro) = Month(Me.DTPMesAno.Value)) Or Not (Year(vtxCNIS_data_cadastro) = Year(Me.DTPMesAno.Value))) Or
							(Not (Month(vtxCNIS_data_alteracao) = Month(Me.DTPMesAno.Value)) Or Not (Year(vtxCNIS_data_alteracao) = Year(Me.DTPMesAno.Value)))) Then

					Else

						' Any other row is written when flgst is "*", when the consumption band
						' changed between months, or when either its registration date or its
						' change date falls in the billing month.
						If vtxCNIS_FlgSt_Nis = "*" Or vtxCNIS_Flg_St <> vCNIS_Flg_St Or (Month(vtxCNIS_data_cadastro) = Month(Me.DTPMesAno.Value) And Year(vtxCNIS_data_cadastro) = Year(Me.DTPMesAno.Value) Or Month(vtxCNIS_data_alteracao) = Month(Me.DTPMesAno.Value) And Year(vtxCNIS_data_alteracao) = Year(Me.DTPMesAno.Value)) Then
							' The file is opened only on the first record that qualifies, so no
							' file is created when nothing qualifies. It is closed when
							' vFoundAchou is set, or when an error occurs.
							If Not vFoundAchou Then
								FileOpen(vFileHd, vNisNum4_Num, OpenMode.Output)
							End If

							' Fields are concatenated in a fixed order with the widths passed
							' above: 3, 70, 14, 10, 2, 208, 35, 9, 8, 2, 10, 1, 10, 11 and 1.
							vLineNis = vtxCNIS_CodDe
							vLineNis &= vtxCNIS_Nom
							vLineNis &= vtxCNIS_Nis
							vLineNis &= VB6.Format(vtxCNIS_data_nascimento, "dd/mm/yyyy")
							vLineNis &= vtxCNIS_UfNasc
							vLineNis &= vtxCNIS_End
							vLineNis &= vtxCNIS_Cidade
							vLineNis &= vtxCNIS_Msg_Ibg
							vLineNis &= vtxCNIS_Cep
							vLineNis &= vtxCNIS_Uf
							vLineNis &= VB6.Format(vtxCNIS_data_cadastro, "dd/mm/yyyy")
							vLineNis &= vtxCNIS_Evento
							vLineNis &= VB6.Format(vtxCNIS_data_alteracao, "dd/mm/yyyy")
							vLineNis &= vtxCNIS_Cpf
							vLineNis &= vCNIS_BxRenda

							' The id is recorded before the line is printed, so it matches exactly
							' the rows the final UPDATE clears.
							ssql = "INSERT INTO `aux_nis_temp` SET `id` = " & RowUnid("id")
							entBancoUpd.QUERY_NAME = ssql
							repBancoUpd.Execute(entBancoUpd)

							' PrintLine terminates each record with a line break.
							PrintLine(vFileHd, vLineNis)

							vFoundAchou = True
						End If
					End If

					Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
				Next
			End If

			' The folder is saved whether or not a file was produced.
			SetConfig("caminho.nis", "String", txtDir.Text, txtDir.Text, "Diretório para guardar os arquivos para envio para NIS.", 0)

			Me.Cursor = System.Windows.Forms.Cursors.Arrow

			' On success the file is closed only here, after the last line is written.
			If vFoundAchou Then
				FileClose(vFileHd)

				lblInfo.Text = " Arquivo gerado!"
				lblInfo.Refresh()

				MsgBox("Processo concluído! Arquivo gerado: " & Trim(txtArquivo.Text), MsgBoxStyle.Information, "Mensagem do Sistema")
				If MsgBox("O arquivo foi gerado corretamente (limpar eventos)?", MsgBoxStyle.YesNo, "Mensagem do Sistema") = MsgBoxResult.Yes Then
					' Clearing flgst removes the "*" mark, so these rows are written again only if
					' a band change or a date in the billing month qualifies them.
					ssql = "UPDATE `nis`, `aux_nis_temp` SET `nis`.`flgst` = '' WHERE `nis`.`id` = `aux_nis_temp`.`id`"
					entBancoUpd.QUERY_NAME = ssql
					repBancoUpd.Execute(entBancoUpd)

				End If
			Else
				lblInfo.Text = " Arquivo não foi gerado!"
				lblInfo.Refresh()

				MsgBox("Processo concluído! ", MsgBoxStyle.Information, "Mensagem do Sistema")

			End If

			' The scratch table is dropped in both outcomes; if an exception occurs, it remains
			' until the next run drops it at the start.
			ssql = "DROP TABLE IF EXISTS `aux_nis_temp`"
			entBancoUpd.QUERY_NAME = ssql
			repBancoUpd.Execute(entBancoUpd)

			Me.Cursor = System.Windows.Forms.Cursors.Default
		Catch ex As Exception
			' The handle from FreeFile is closed so the partly written file is released.
			If vFileHd > 0 Then FileClose(vFileHd)
			MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: " & "GerarArquivo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try

	End Sub

	Private Sub cmdFechar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFechar.Click
		Me.Close()
	End Sub

End Class
