' Saves the meter readings typed into the billing form for one consumer unit and month, and
' handles the UI and checks tied to that save and to batch recalculation. SalvarLeituras turns
' every reading, residue, consumption, demand and constant field into one SQL statement that
' inserts or updates the `leitura` row. It then sets blnExisteLeitura so later saves update that
' row. ValidaDadosUnidadeConsumidora checks the unit's registration rules before calculation and
' skips its question when pularConfirmacoes is set. btnRecalcularTodas_Click walks every reading
' of the month with pularConfirmacoes set, loading each consumer into the form, recalculating it
' and saving its invoice items, with all queries sent through the shared objDB/repDB pair.
Partial Public Class frmFaturamentoGrupoA
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Builds the statement from the current control values and runs it, returning True on success
    ''' or False after an error message; any conversion or database exception lands in the Catch.
    ''' Every value is converted while the string is built, so bad text in any field stops the save
    ''' before the first query runs.
    ''' </summary>
    Private Function SalvarLeituras() As Boolean

        Try
            Dim strSQL As String = ""

            ' MySQL-style INSERT ... SET lets both branches share the same column list;
            ' blnExisteLeitura picks the verb and also decides how the statement is closed further
            ' down.
            strSQL &= String.Format(" {0} `leitura` ", If(blnExisteLeitura, "UPDATE ", "INSERT INTO ")) & Environment.NewLine
            ' Text values are escaped by doubling backslashes first and then single quotes, so a
            ' value like O'Brien becomes O''Brien inside the quoted literal.
            strSQL &= String.Format(" SET  `mesano` = '{0}', ", txtMesAno.Text.Replace("\", "\\").Replace("'", "''")) & Environment.NewLine
            strSQL &= String.Format("      `id_unid` = '{0}', ", lngUnidId) & Environment.NewLine
            strSQL &= String.Format("      `id_consumidor` = '{0}', ", lngConsId) & Environment.NewLine
            ' The unit key is zone, book and account joined without separators;
            ' btnRecalcularTodas_Click splits it back at fixed widths of 3, 2 and 6 characters.
            strSQL &= String.Format("      `zlc` = '{0}', ", (txtZona.Text & txtLivro.Text & txtConta.Text).Replace("\", "\\").Replace("'", "''")) & Environment.NewLine
            ' Dates are parsed from the text boxes with CDate under the current culture and
            ' written as yyyy-MM-dd, so the database receives one fixed format.
            strSQL &= String.Format("      `dt_faturamento` = '{0}', ", CDate(txtDataEmissao.Text).ToString("yyyy-MM-dd")) & Environment.NewLine
            strSQL &= String.Format("      `dt_apresenta` = '{0}', ", CDate(txtDataApresentacao.Text).ToString("yyyy-MM-dd")) & Environment.NewLine
            strSQL &= String.Format("      `dt_vencto` = '{0}', ", CDate(txtDataVencimento.Text).ToString("yyyy-MM-dd")) & Environment.NewLine
            strSQL &= String.Format("      `dt_leit_anterior` = '{0}', ", CDate(txtDataLeituraAnterior.Text).ToString("yyyy-MM-dd")) & Environment.NewLine
            strSQL &= String.Format("      `dt_leit_atual` = '{0}', ", CDate(txtDataLeituraAtual.Text).ToString("yyyy-MM-dd")) & Environment.NewLine
            strSQL &= String.Format("      `dt_prox_leit` = '{0}', ", CDate(txtDataProximaLeitura.Text).ToString("yyyy-MM-dd")) & Environment.NewLine
            ' CDbl parses under the current culture and ToString writes the number back the same
            ' way; replacing the comma turns a decimal comma such as 1234,5 into 1234.5 for SQL.
            ' Every numeric column below follows this pattern.
            strSQL &= String.Format("      `leitura_anterior_ponta` = '{0}', ", CDbl(txtLeituraAnteriorP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `leitura_atual_ponta` = '{0}', ", CDbl(txtLeituraAtualP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `residuo_ponta` = '{0}', ", CDbl(txtResiduoP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `consumo_ponta` = '{0}', ", CDbl(txtConsumoP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `leitura_anterior_fora_ponta` = '{0}', ", CDbl(txtLeituraAnteriorFP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `leitura_atual_fora_ponta` = '{0}', ", CDbl(txtLeituraAtualFP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `residuo_fora_ponta` = '{0}', ", CDbl(txtResiduoFP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `consumo_fora_ponta` = '{0}', ", CDbl(txtConsumoFP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `reverso_anterior_ponta` = '{0}', ", CDbl(txtInjetadoAnteriorP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `reverso_atual_ponta` = '{0}', ", CDbl(txtInjetadoAtualP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `residuo_reverso_ponta` = '{0}', ", CDbl(txtResiduoInjetadoP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `reverso_ponta` = '{0}', ", CDbl(txtInjetadoP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `reverso_anterior_fora_ponta` = '{0}', ", CDbl(txtInjetadoAnteriorFP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `reverso_atual_fora_ponta` = '{0}', ", CDbl(txtInjetadoAtualFP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `residuo_reverso_fora_ponta` = '{0}', ", CDbl(txtResiduoInjetadoFP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `reverso_fora_ponta` = '{0}', ", CDbl(txtInjetadoFP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `demanda_anterior_ponta` = '{0}', ", CDbl(txtDemandaAnteriorP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `demanda_atual_ponta` = '{0}', ", CDbl(txtDemandaAtualP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `residuo_demanda_ponta` = '{0}', ", CDbl(txtResiduoDemandaP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `demanda_ponta` = '{0}', ", CDbl(txtDemandaP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `demanda_anterior_fora_ponta` = '{0}', ", CDbl(txtDemandaAnteriorFP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `demanda_atual_fora_ponta` = '{0}', ", CDbl(txtDemandaAtualFP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `residuo_demanda_fora_ponta` = '{0}', ", CDbl(txtResiduoDemandaFP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `demanda_fora_ponta` = '{0}', ", CDbl(txtDemandaFP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `consumo_reativo_anterior_ponta` = '{0}', ", CDbl(txtConsumoReativoAnteriorP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `consumo_reativo_atual_ponta` = '{0}', ", CDbl(txtConsumoReativoAtualP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `residuo_consumo_reativo_ponta` = '{0}', ", CDbl(txtResiduoConsumoReativoP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `consumo_reativo_ponta` = '{0}', ", CDbl(txtConsumoReativoP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `consumo_reativo_anterior_fora_ponta` = '{0}', ", CDbl(txtConsumoReativoAnteriorFP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `consumo_reativo_atual_fora_ponta` = '{0}', ", CDbl(txtConsumoReativoAtualFP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `residuo_consumo_reativo_fora_ponta` = '{0}', ", CDbl(txtResiduoConsumoReativoFP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `consumo_reativo_fora_ponta` = '{0}', ", CDbl(txtConsumoReativoFP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `demanda_reativa_anterior_ponta` = '{0}', ", CDbl(txtDemandaReativaAnteriorP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `demanda_reativa_atual_ponta` = '{0}', ", CDbl(txtDemandaReativaAtualP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `residuo_demanda_reativa_ponta` = '{0}', ", CDbl(txtResiduoDemandaReativaP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `demanda_reativa_ponta` = '{0}', ", CDbl(txtDemandaReativaP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `demanda_reativa_anterior_fora_ponta` = '{0}', ", CDbl(txtDemandaReativaAnteriorFP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `demanda_reativa_atual_fora_ponta` = '{0}', ", CDbl(txtDemandaReativaAtualFP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `residuo_demanda_reativa_fora_ponta` = '{0}', ", CDbl(txtResiduoDemandaReativaFP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `demanda_reativa_fora_ponta` = '{0}', ", CDbl(txtDemandaReativaFP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            ' The reverse-energy constants below reuse the kWh constant fields, and the reactive
            ' demand constants reuse the kVArh fields, so those columns are stored with the same
            ' values as their consumption counterparts.
            strSQL &= String.Format("      `constante_ponta` = '{0}', ", CDbl(txtConstantekWhP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `constante_fora_ponta` = '{0}', ", CDbl(txtConstantekWhFP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `constante_reverso_ponta` = '{0}', ", CDbl(txtConstantekWhP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `constante_reverso_fora_ponta` = '{0}', ", CDbl(txtConstantekWhFP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `constante_demanda_ponta` = '{0}', ", CDbl(txtConstantekWP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `constante_demanda_fora_ponta` = '{0}', ", CDbl(txtConstantekWFP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `constante_consumo_reativo_ponta` = '{0}', ", CDbl(txtConstanteKVArhP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `constante_consumo_reativo_fora_ponta` = '{0}', ", CDbl(txtConstanteKVArhFP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `constante_demanda_reativa_ponta` = '{0}', ", CDbl(txtConstanteKVArhP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `constante_demanda_reativa_fora_ponta` = '{0}', ", CDbl(txtConstanteKVArhFP.Text).ToString.Replace(",", ".")) & Environment.NewLine
            ' Losses are stored multiplied by 100, so an entry of 0,05 is saved as 5.
            strSQL &= String.Format("      `perdas` = '{0}', ", (CDbl(txtPerdas.Text) * 100).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `par_cat_mwh_medio` = '{0}', ", CDbl(txtMWhMedio.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `par_cat_horas` = '{0}', ", CDbl(txtMWhHoras.Text).ToString.Replace(",", ".")) & Environment.NewLine
            strSQL &= String.Format("      `referencia_autoproducao` = '{0}', ", txtReferenciaAutoprodutor.Text.Replace("\", "\\").Replace("'", "''")) & Environment.NewLine
            strSQL &= String.Format("      `qtd_alocacao_autoproducao` = '{0}', ", CDbl(txtQtdGeracao.Text).ToString.Replace(",", ".")) & Environment.NewLine
            ' Every SET line ends with a comma. For an update, the last comma (after
            ' qtd_alocacao_autoproducao) is removed and a WHERE on lngIdLeitura picks the existing
            ' row. For an insert, the dt_cadastro line follows that comma and stamps the creation
            ' date.
            If blnExisteLeitura Then
                Dim intPosUltimaVirgula As Integer = strSQL.LastIndexOf(",")
                strSQL = strSQL.Remove(intPosUltimaVirgula, 1)
                strSQL &= String.Format(" WHERE `id` = '{0}'", lngIdLeitura) & Environment.NewLine
            Else
                strSQL &= "      `dt_cadastro` = DATE(NOW()) " & Environment.NewLine
            End If

            ' The shared objDB carries the SQL text in QUERY_NAME and repDB executes whatever it
            ' holds, so the assignment must come right before each call.
            objDB.QUERY_NAME = strSQL
            repDB.Execute(objDB)

            ' Once the first save succeeds the row exists, so a later call in this form takes the
            ' UPDATE branch.
            blnExisteLeitura = True

            ' When allocation to previous months is unchecked, allocation rows already stored for
            ' this month, unit and consumer are deleted. This runs after the reading is written,
            ' so a failure here reports an error even though the reading itself was saved.
            If Not chkAlocarMesesAnteriores.Checked Then
                strSQL = String.Format("DELETE FROM `leitura_autoproducao_outras` WHERE `mesano` = '{0}' AND `unid_id` = '{1}' AND `cons_id` = '{2}';",
                    txtMesAno.Text.Replace("\", "\\").Replace("'", "''"), lngUnidId, lngConsId)
                objDB.QUERY_NAME = strSQL
                repDB.Execute(objDB)
            End If

            MessageBox.Show("Leituras salvas com Sucesso!",
                                            "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return True
        Catch ex As Exception
            MessageBox.Show("Erro ao salvar Leituras do Consumidor!",
                                            "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Shows or hides the generation grid and its add button to match the check box, and sets the
    ''' group height to 218 or 95 pixels to fit. sender.Checked is resolved late-bound because
    ''' sender is typed as Object.
    ''' </summary>
    Private Sub chkAlocarMesesAnteriores_CheckedChanged(sender As Object, e As EventArgs) Handles chkAlocarMesesAnteriores.CheckedChanged
        Dim blnChecked As Object = sender.Checked
        btnAddGeracao.Visible = blnChecked
        dgvGeracao.Visible = blnChecked
        grpAutoProdutor.Height = If(blnChecked, 218, 95)
    End Sub

    ''' <summary>
    ''' Opens the detail dialog for this consumer, unit and month text. If it closes with Yes or OK,
    ''' the allocation list is reloaded through BuscaConsumosOutras(False); any other result leaves
    ''' the grid unchanged.
    ''' </summary>
    Private Sub btnAddGeracao_Click(sender As Object, e As EventArgs) Handles btnAddGeracao.Click
        Dim frmDetalheGeracao As New frmCadastroGeracaoOutrasDetalhes(
            lngConsId,
            lngUnidId,
            txtMesAno.Text
        )

        Dim resultado As DialogResult = frmDetalheGeracao.ShowDialog(Me)

        If resultado = Windows.Forms.DialogResult.Yes Or resultado = Windows.Forms.DialogResult.OK Then
            BuscaConsumosOutras(False)
        End If

    End Sub

    ''' <summary>
    ''' Runs the unit checks in order, warns the user and returns False at the first failure, or
    ''' returns True when all pass. The function has no declared return type, so callers receive the
    ''' Boolean boxed as Object.
    ''' </summary>
    Private Function ValidaDadosUnidadeConsumidora()

        If lngCodCidade = 0 Then
            MessageBox.Show("A unidade consumidora não tem um código de cidade cadastrado, favor validar o cadastro da unidade consumidora",
                                            "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        If blnPeriodoTeste Then

            ' Both sides are formatted as yyyyMM, so plain string comparison follows calendar
            ' order. For example, a test period ending 202403 counts as expired for billing month
            ' 202405, because "202403" < "202405".
            If dteFimPeriodoTeste.ToString("yyyyMM") < CDate(txtMesAno.Text).ToString("yyyyMM") Then
                MessageBox.Show(String.Format("O Período de Teste do da Unidade Consumidora está vencido!{0}" &
                                "Favor revise o cadastro da unidade consumidora, e desmarque-a como Período de Teste!", vbCrLf),
                                            "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            ' In a test period, a contracted peak demand above zero needs a nonzero previous
            ' contracted demand; the off-peak block below applies the same rule.
            If CDbl(txtkWContratadaP.Text) > 0 Then
                If CDbl(txtkWContratadaAnteriorP.Text) = 0 Then
                    MessageBox.Show(String.Format("O Consumidor localiza-se em período de teste!{0}" &
                                    "Revise o contrato de demanda em ponta, pois a demanda anterior não pode ser zero!", vbCrLf),
                                            "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            End If

            If CDbl(txtkWContratadaFP.Text) > 0 Then
                If CDbl(txtkWContratadaAnteriorFP.Text) = 0 Then
                    MessageBox.Show(String.Format("O Consumidor localiza-se em período de teste!{0}" &
                                    "Revise o contrato de demanda em fora deponta, pois a demanda anterior não pode ser zero!", vbCrLf),
                                            "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return False
                End If
            End If

        End If

        If blnLivre Then

            ' Empty or non-numeric price text is treated as zero, which leads to the confirmation
            ' below.
            Dim dblPrecoMedio As Double = IIf(IsNumeric(txtPrecoMedio.Text), txtPrecoMedio.Text, 0)

            If dblPrecoMedio = 0 Then

                ' During batch recalculation pularConfirmacoes is True, so a missing price is
                ' accepted without asking, as if the user had answered Yes.
                If Not pularConfirmacoes Then
                    If MessageBox.Show(String.Format("O Valor de Comercialização (Preço Médio) não foi informado!{0}" &
                                           "Deseja realizar o calculo nestas condições?", vbCrLf),
                                           "Atenção", MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                        Return False
                    End If

                End If

            End If

        End If

        Return True

    End Function

    ''' <summary>
    ''' Recalculates every unit that has a reading for the month shown, in zlc order, by driving the
    ''' form itself. For each row it fills the key fields, reloads the consumer and the month's
    ''' invoice, triggers the calculate button and saves the resulting items.
    ''' </summary>
    Private Sub btnRecalcularTodas_Click(sender As Object, e As EventArgs) Handles btnRecalcularTodas.Click
        Dim blnPeriodoTeste As Boolean = False
        Dim strSQL As String = ""
        Dim dtUnidades As DataTable
        Dim strMesAnoFat As Object = Date.ParseExact(txtMesAno.Text, "MM/yyyy", Nothing).ToString("yyyyMM")

        strSQL &= " SELECT * " & Environment.NewLine
        strSQL &= " FROM `leitura` " & Environment.NewLine
        strSQL &= String.Format(" WHERE `mesano` = '{0}' ", txtMesAno.Text.Replace("\", "\\").Replace("'", "''")) & Environment.NewLine
        strSQL &= " ORDER BY `zlc`" & Environment.NewLine

        objDB.QUERY_NAME = strSQL
        dtUnidades = repDB.Consultar(objDB)

        For Each linha As DataRow In dtUnidades.Rows
            ' Set inside the loop so the calculation path skips its confirmation prompts for each
            ' unit processed.
            pularConfirmacoes = True
            ' The stored zlc is split at fixed offsets into a 3-character zone, a 2-character book
            ' and a 6-character account, reversing the concatenation in SalvarLeituras; a key
            ' shorter than 11 characters makes Substring throw.
            txtZona.Text = linha("zlc").Substring(0, 3)
            txtLivro.Text = linha("zlc").Substring(3, 2)
            txtConta.Text = linha("zlc").Substring(5, 6)

            BuscarDadosConsumidor(True)

            DefineFaturaDoMes()

            ' PerformClick raises the calculate button's Click event, so the calculation follows
            ' the same path as a manual click and fills entidadeCalculada.
            btnCalcularFatura.PerformClick()
            ' The cfop code depends on strModalidade: "AG" gives 5252 and any other value gives
            ' 5257. It is set on the computed entity before its items are saved.
            entidadeCalculada.cfop = (If(Me.strModalidade = "AG", "5252", "5257"))

            SalvarItensNF3e(entidadeCalculada)
            pularConfirmacoes = False
        Next

        ' Reset once more after the loop so the flag ends False even when the month had no
        ' readings.
        pularConfirmacoes = False

    End Sub

End Class
