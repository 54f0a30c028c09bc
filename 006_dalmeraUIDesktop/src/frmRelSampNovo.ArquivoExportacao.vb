' Builds the monthly export data and its file names for this form. InsertSampExportacao writes one
' row at a time into samp_exportacao and advances a sequence counter that the caller holds. The
' month picker drives two things: the regular and refaturamento file names, and whether export
' rows already exist for that month, which turns the export button on or off. Each database call
' puts its SQL in QUERY_NAME on a shared object and then runs that object through a repository.
' Closing the form drops the temporary AUX_SAMP_NOVO tables.
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.BLL.Repositorio

Partial Friend Class frmRelSampNovo
    Inherits System.Windows.Forms.Form

	'REPOSITORIO PARA EXCLUSAO E INSERCAO DE DADOS DE CONSUMO ------------------------------------
	
	
	
	Private Sub InsertSampExportacao(ByVal Ano_Mes As Integer, ByRef Sequencia As Short, ByVal Refaturado As Short, ByVal tipo As Short, ByVal classe As Short, _
		ByVal Modalidade As Short, ByVal SubGrupo As Short, ByVal Detalhe As Short, ByVal Posto As Short, Optional ByVal adblValor As Double = 0, Optional ByVal grpGD As Integer = 0)
		
		' Zero values are skipped except for detalhe 27. For example, valor 0 with detalhe 5
		' writes nothing and leaves Sequencia unchanged, while valor 0 with detalhe 27 still
		' inserts a row.
		If adblValor = 0 And Detalhe <> 27 Then
			Exit Sub
		End If
		
		Try
			Dim strSQL As String
			
			strSQL = ""
			strSQL = strSQL & "INSERT INTO `samp_exportacao` SET "
			strSQL = strSQL & " `ano_mes` = " & Ano_Mes & ", "
			strSQL = strSQL & " `sequencia` = " & Sequencia & ", "
			strSQL = strSQL & " `refaturado` = " & Refaturado & ", "
			strSQL = strSQL & " `tipo` = " & tipo & ", "
			strSQL = strSQL & " `classe` = " & classe & ", "
			strSQL = strSQL & " `modalidade` = " & Modalidade & ", "
			strSQL = strSQL & " `sub_grupo` = " & SubGrupo & ", "
			strSQL = strSQL & " `detalhe` = " & Detalhe & ", "
			strSQL = strSQL & " `posto` = " & Posto & ", "
			' CStr follows the current culture, so a value such as 1234,5 has its comma turned
			' into a dot (1234.5) to form a numeric literal that SQL accepts.
			strSQL = strSQL & " `valor` = " & Replace(CStr(adblValor), ",", ".") & ", "
			
			strSQL = strSQL & " `grpGD` =" & grpGD & "; "
			
			objExecAtualizaBancoDados.QUERY_NAME = strSQL
			
			Call repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
			
			' Sequencia is ByRef, so the caller gets the next number. The increment is only
			' reached when Execute does not throw, so a failed insert does not use up a sequence
			' number.
			Sequencia = Sequencia + 1
			
		Catch excecao As Exception
			' The error is shown and then swallowed, so the caller carries on with the next insert
			' and the same Sequencia.
			MessageBox.Show($"Ocorreu o Erro: {Err.Description} - Rotina: InsertSampExportacao", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub dtpMesAno_ValueChanged(sender As Object, e As EventArgs) Handles dtpMesAno.ValueChanged
		Call MontaNomeArquivo()
	End Sub
	
	Private Sub MontaNomeArquivo()
		Try
			Dim strNome As String
			
			' The names follow the pattern SAMP_<yyyyMM>_Faturamento_Regular.TXT and
			' SAMP_<yyyyMM>_Faturamento_Refaturamento.TXT, and they are rebuilt on every change of
			' the month picker.
			strNome = "SAMP_" & VB6.Format(dtpMesAno.Value, "yyyyMM") & "_Faturamento"
			txtArquivoRegular.Text = strNome & "_Regular.TXT"
			txtArquivoRefaturado.Text = strNome & "_Refaturamento.TXT"
		Catch excecao As Exception
			MessageBox.Show($"Ocorreu o Erro: {Err.Description} - Rotina: MontaNomeArquivo", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Sub
	
	Private Sub txtDir_TextChanged(eventSender As Object, eventArgs As EventArgs) Handles txtDir.TextChanged
		' istrCaminho is kept equal to the directory box on every text change.
		istrCaminho = txtDir.Text
	End Sub
	
	Private Function VerificaSeExisteExportacao() As Boolean
		Try
			Dim blnConsulta As Boolean = False
			
			' Only existence matters, so LIMIT 0, 1 fetches at most one row. The month is compared
			' as a yyyyMM number.
			Dim strSQL As String = "SELECT * FROM `samp_exportacao` " & _
				"WHERE `ano_mes` = " & VB6.Format(dtpMesAno.Value, "yyyyMM") & " LIMIT 0, 1"
            objAtualizaBancoDados.QUERY_NAME = strSQL

            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                blnConsulta = True
            End If
            ' dt is a form-level field, and it is released here once the row count has been read.
            ' If an exception occurs, the function returns its default of False.
            dt = Nothing
            VerificaSeExisteExportacao = blnConsulta
        Catch excecao As Exception
			MessageBox.Show($"Ocorreu o Erro: {Err.Description} - Rotina: VerificaSeExisteExportacao", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
		End Try
	End Function
	
	Private Sub dtpMesAno_Leave(sender As Object, e As EventArgs) Handles dtpMesAno.Leave
		' This runs when focus leaves the picker, not on each value change. The export button is
		' enabled only when rows for the chosen month already exist in samp_exportacao.
		iblnExporta = VerificaSeExisteExportacao()
		cmdExporta.Enabled = iblnExporta
	End Sub
	
	Private Sub frmRelSampNovo_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed

        Try
            Dim strSQL As String
            strSQL = ""
            ' IF EXISTS makes each drop a no-op when the table was never created in this session.
            ' Because all drops share one Try, a failure stops every drop after it.
            strSQL = strSQL + "DROP TEMPORARY TABLE IF EXISTS AUX_SAMP_NOVO_BAIXA_RENDA"
            objExecAtualizaBancoDados.QUERY_NAME = strSQL
            Call repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


            strSQL = ""
            strSQL = strSQL + "DROP TEMPORARY TABLE IF EXISTS AUX_SAMP_NOVO_IMPRESSAOB"
            objExecAtualizaBancoDados.QUERY_NAME = strSQL
            Call repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


            strSQL = ""
            strSQL = strSQL + "DROP TEMPORARY TABLE IF EXISTS AUX_SAMP_NOVO_IMPRESSAOB_MG"
            objExecAtualizaBancoDados.QUERY_NAME = strSQL
            Call repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


            strSQL = ""
            strSQL = strSQL + "DROP TEMPORARY TABLE IF EXISTS AUX_SAMP_NOVO_IMPRESSAOB_IA"
            objExecAtualizaBancoDados.QUERY_NAME = strSQL
            Call repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


            strSQL = ""
            strSQL = strSQL + "DROP TEMPORARY TABLE IF EXISTS AUX_SAMP_NOVO_IMPRESSAOB_TB"
            objExecAtualizaBancoDados.QUERY_NAME = strSQL
            Call repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


            strSQL = ""
            strSQL = strSQL + "DROP TEMPORARY TABLE IF EXISTS AUX_SAMP_NOVO_IMPRESSAO_USINAS"
            objExecAtualizaBancoDados.QUERY_NAME = strSQL
            Call repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


            strSQL = ""
            strSQL = strSQL + "DROP TEMPORARY TABLE IF EXISTS AUX_SAMP_NOVO_IMPRESSAOA_CONVENCIONAL"
            objExecAtualizaBancoDados.QUERY_NAME = strSQL
            Call repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


            strSQL = ""
            strSQL = strSQL + "DROP TEMPORARY TABLE IF EXISTS AUX_SAMP_NOVO_IMPRESSAOA_HOROSSAZONAL"
            objExecAtualizaBancoDados.QUERY_NAME = strSQL
            Call repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


            strSQL = ""
            strSQL = strSQL + "DROP TEMPORARY TABLE IF EXISTS AUX_SAMP_NOVO_IMPRESSAOA_LIVRE"
            objExecAtualizaBancoDados.QUERY_NAME = strSQL
            Call repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)


        Catch excecao As Exception
            MessageBox.Show($"Ocorreu o Erro: {Err.Description} - Rotina: frmRelSampNovo_FormClosed", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
	
End Class
