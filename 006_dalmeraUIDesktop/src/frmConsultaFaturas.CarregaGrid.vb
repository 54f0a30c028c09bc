' Builds the invoice grid from a DataTable whose rows are read by column name, and mirrors the
' progress of the build through a ReportaProgresso. All rows are created first and then added to
' the grid in one call. They are also kept in pLinhasDataGridView, which is the full set that the
' column filter needs and that the clear-filter button puts back. PreencheComboColuna runs at form
' load and fills the column combo used by btnFiltrarColuna_Click. It takes the columns from
' pColunasParaLocalizar.
Imports System.ComponentModel
Imports dalmera.DAL
Imports dalmera.ENTIDADE
Imports dalmera.Facade
Imports dalmera.UI.Desktop.Util
Imports MimeKit
Imports dalmera.BLL
Imports dalmera.Util
Imports dalmera.Domain.Services
Imports dalmera.Domain.Enums
Imports dalmera.Domain.Util
Imports dalmera.Domain.Util.GeracaoComprovanteEntrega
Imports Microsoft.VisualBasic.CompilerServices
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource

Partial Public Class frmConsultaFaturas
    Inherits System.Windows.Forms.Form
    Implements ILocalizavel

#Region " METODOS "

    ''' <summary>
    ''' The progress range must run from 1 to faturas.Rows.Count, because each indice fills array
    ''' slot indice - 1 from table row indice - 1. With 3 rows, indices 1, 2 and 3 fill slots 0, 1
    ''' and 2. The method then refreshes the count and total labels from the rows it built.
    ''' </summary>
    Private Sub CarregaFaturasNoGrid(faturas As DataTable, reportaProgresso As ReportaProgresso)
        Dim indice As UInt32
        dgvFaturas.Rows.Clear()
        ' The array holds every built row, so the grid gets a single AddRange rather than one Add
        ' per invoice.
        Dim linhas(faturas.Rows.Count - 1) As DataGridViewRow
        Dim somaFaturas As Double

        For indice = reportaProgresso.ValorInicial To reportaProgresso.ValorFinal
            reportaProgresso.Reportar(indice)

            Dim dgvRow As New DataGridViewRow
            Dim codConta As String = ""
            Dim contaConta As Integer = 0

            ' CreateCells copies the grid's column layout, so a Cells(column.Index) lookup lands
            ' on the matching column of dgvFaturas.
            dgvRow.CreateCells(dgvFaturas)

            linhas(indice - 1) = dgvRow

            Dim fatura As Object = faturas.Rows(indice - 1)

            With dgvRow
                .Cells(cZLC.Index).Value = fatura("ZLC")
                .Cells(cRota.Index).Value = fatura("rota")
                .Cells(cSequencia.Index).Value = fatura("sequencia")
                .Cells(cMatricula.Index).Value = fatura("matricula")
                .Cells(cNome.Index).Value = fatura("nome")
                .Cells(cNumNF.Index).Value = fatura("numero_fatura")
                .Cells(cDataVencimento.Index).Value = fatura("data_vencimento")
                .Cells(cMesAnoFaturamento.Index).Value = fatura("mesano_fatura")
                .Cells(cAnoMesFaturamento.Index).Value = fatura("anomes_fat")
                .Cells(cGrupo.Index).Value = fatura("grupo")
                .Cells(cFase.Index).Value = fatura("fase")
                .Cells(cCodClasse.Index).Value = fatura("codigo_classe")
                .Cells(cSubGrupo.Index).Value = fatura("sub_grupo")
                .Cells(cClasse.Index).Value = fatura("classe")
                .Cells(cSubClasse.Index).Value = fatura("subclasse")
                .Cells(cConsumoLidoKWh.Index).Value = fatura("kwh_lido")
                .Cells(cConsumoFaturadoKWh.Index).Value = fatura("kwh_faturado")
                .Cells(cConsumoFaturadoVlr.Index).Value = fatura("vlr_kwh_faturado")
                .Cells(cConsumoLidoPontaKWh.Index).Value = fatura("kwh_lido_ponta")
                .Cells(cConsumoFaturadoPontaKWh.Index).Value = fatura("kwh_faturado_ponta")
                .Cells(cConsumoFaturadoPontaVlr.Index).Value = fatura("valor_kwh_faturado_ponta")
                .Cells(cConsumoLidoFPontaKWh.Index).Value = fatura("kwh_lido_fora_ponta")
                .Cells(cConsumoFaturadoFPontaKWh.Index).Value = fatura("kwh_faturado_fora_ponta")
                .Cells(cConsumoFaturadoFPontaVlr.Index).Value = fatura("valor_kwh_faturado_fora_ponta")

                .Cells(cReversoLido.Index).Value = fatura("reverso_lido")
                .Cells(cReversoPontaLido.Index).Value = fatura("reverso_lido_ponta")
                .Cells(cReversoFPontaLido.Index).Value = fatura("reverso_lido_fora_ponta")
                .Cells(cDemandaMedidaPonta.Index).Value = fatura("demanda_medida_p")
                .Cells(cDemandaContratadaPonta.Index).Value = fatura("demanda_contratada_p")
                .Cells(cDemandaFaturadaPonta.Index).Value = fatura("demanda_faturada_p")
                .Cells(cDemandaUltrapassadaPonta.Index).Value = fatura("demanda_ultrapassada_p")

                .Cells(cDemandaMedidaFPonta.Index).Value = fatura("demanda_medida_fp")
                .Cells(cDemandaContratadaFPonta.Index).Value = fatura("demanda_contratada_fp")
                .Cells(cDemandaFaturadaFPonta.Index).Value = fatura("demanda_faturada_fp")
                .Cells(cDemandaUltrapassadaFPonta.Index).Value = fatura("demanda_ultrapassada_fp")

                .Cells(cReativoPonta.Index).Value = fatura("reativo_p")
                .Cells(cReativoFPonta.Index).Value = fatura("reativo_fp")

                .Cells(cIsentoICMS.Index).Value = fatura("isento_icms")
                .Cells(cBaseCalcICMS1.Index).Value = fatura("base_icms_fx01")
                .Cells(cAliqICMS1.Index).Value = fatura("aliq_icms_fx01")
                .Cells(cValorICMS1.Index).Value = fatura("vlr_icms_fx01")
                .Cells(cBaseCalcICMS2.Index).Value = fatura("base_icms_fx02")
                .Cells(cAliqICMS2.Index).Value = fatura("aliq_icms_fx02")
                .Cells(cValorICMS2.Index).Value = fatura("vlr_icms_fx02")
                .Cells(cBaseCalcPIS_COFINS.Index).Value = fatura("base_pis_cofins")
                .Cells(cAliqPIS.Index).Value = fatura("aliq_pis")
                .Cells(cValorPIS.Index).Value = fatura("valor_pis")
                .Cells(cAliqCOFINS.Index).Value = fatura("aliq_cofins")
                .Cells(cValorCOFINS.Index).Value = fatura("valor_cofins")
                .Cells(cValorMulta.Index).Value = fatura("valor_multa")
                .Cells(cValorJuros.Index).Value = fatura("valor_juros")
                .Cells(cValorCorrecao.Index).Value = fatura("valor_correcao")
                .Cells(cValorIluminacaoPublica.Index).Value = fatura("valor_ilum_pub")
                .Cells(cValorSubvencao.Index).Value = fatura("valor_subvencao")
                .Cells(cValorDiversos.Index).Value = fatura("valor_diversos")
                .Cells(cValorDevolucoes.Index).Value = fatura("valor_devolucoes")
                ' A unit with no earlier invoice has no averages (DBNull): they are shown as 0, as the
                ' report adds the peak and off-peak ones.
                If Not IsDBNull(fatura("consumo_medio_lido")) AndAlso IsNumeric(fatura("consumo_medio_lido")) Then
                    .Cells(cMediaLida.Index).Value = Convert.ToDouble(fatura("consumo_medio_lido"))
                Else
                    .Cells(cMediaLida.Index).Value = 0R
                End If
                .Cells(cMediaLidaPonta.Index).Value = If(IsDBNull(fatura("consumo_medio_lido_p")), 0R, fatura("consumo_medio_lido_p"))
                .Cells(cMediaLidaFPonta.Index).Value = If(IsDBNull(fatura("consumo_medio_lido_fp")), 0R, fatura("consumo_medio_lido_fp"))
                ' A flgst of "C" shows "Cancelada" and "P" shows "Paga". Any other code shows "Em
                ' Aberto".
                .Cells(cSituacao.Index).Value = IIf(fatura("flgst") = "C", "Cancelada", IIf(fatura("flgst") = "P", "Paga", "Em Aberto"))
                .Cells(cDataCancelamento.Index).Value = fatura("datast")
                .Cells(cDataPagamento.Index).Value = fatura("data_pagamento")
                ' DBNull.ToString gives an empty string, so an invoice with no cancellation reason
                ' shows a blank cell.
                .Cells(cMotivoCancelamento.Index).Value = fatura("motivocanc").ToString.Trim
                .Cells(cUsuarioCancelamento.Index).Value = fatura("usuarioCancelamento")
                ' Only a flgmedfat of "S" shows "SIM". Every other value shows "NÃO".
                .Cells(cRefaturada.Index).Value = IIf(fatura("flgmedfat") = "S", "SIM", "NÃO")
                .Cells(cRefaturadaNF.Index).Value = fatura("cancelada_numnf")
                .Cells(cMesAnoRefaturada.Index).Value = fatura("cancelada_mesano")
                ' A flag equal to 1 shows "SIM" and any other number shows "NÃO". This holds for
                ' both generation columns.
                .Cells(cMicrogeracao.Index).Value = IIf(fatura("micro_geracao") = 1, "SIM", "NÃO")
                .Cells(cMicrogeracaoDistribuida.Index).Value = IIf(fatura("micro_geracao_distribuida") = 1, "SIM", "NÃO")
                .Cells(cGrupoGD.Index).Value = fatura("grpGD")
                .Cells(cCustoDisponibilidade.Index).Value = fatura("custo_disponibilidade")
                .Cells(cValorLiquido.Index).Value = fatura("valor_liquido")
                .Cells(cValorTotal.Index).Value = fatura("valor_total")
                .Cells(cFaturaMobile.Index).Value = fatura("fatura_mobile")
                ' Each row is read-only on its own, so the cells stay locked even when the rows
                ' are re-added by the clear-filter button.
                .ReadOnly = True
            End With
        Next

        dgvFaturas.Columns("cConsumoFaturadoVlr").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' The rows are added here, after the loop has finished, so the grid is filled in one
        ' batch.
        dgvFaturas.Rows.AddRange(linhas)
        dgvFaturas.ClearSelection()
        dgvFaturas.AllowUserToAddRows = False
        dgvFaturas.ReadOnly = True

        btnLimpar.Enabled = True

        ' This list is the unfiltered row set. btnFiltrarColuna_Click requires it to be non-empty,
        ' and btnLimparFiltrar_Click restores the grid from it.
        pLinhasDataGridView = linhas.ToList

        ' Each total has "R$" removed before it is parsed as a decimal, using the current culture.
        ' For example, "R$ 150,30" becomes "150,30". The decimals are summed and stored in a
        ' Double.
        somaFaturas = pLinhasDataGridView.Sum(Function(row) Convert.ToDecimal(row.Cells("cValorTotal").Value.ToString().Replace("R$", "").Trim()))

        lblQtdFaturas.Text = pLinhasDataGridView.Count & "."
        ' N2 formats the sum with group separators and two decimal places.
        lblTotFaturas.Text = "R$" & somaFaturas.ToString("N2") & "."

    End Sub

    ''' <summary>
    ''' Filtering needs a loaded result and a chosen column. Either check that fails shows a message
    ''' and moves focus to the control that needs action.
    ''' </summary>
    Private Sub btnFiltrarColuna_Click(sender As Object, e As EventArgs) Handles btnFiltrarColuna.Click

        If IsNothing(pLinhasDataGridView) Then
            MsgBox("É necessário consultar algum periodo de faturas antes de filtrar as colunas.")
            btnConsultar.Focus()
            Exit Sub
        ElseIf pLinhasDataGridView.Count = 0 Then
            MsgBox("É necessário consultar algum periodo de faturas antes de filtrar as colunas.")
            btnConsultar.Focus()
            Exit Sub
        End If

        If cmbColunas.SelectedIndex = -1 Then
            MsgBox("É necessário escolher uma coluna para fazer o filtro!")
            cmbColunas.Focus()
            Exit Sub
        End If

        ' The checked radio button picks the comparison name passed to FiltrarLinhas. When none of
        ' rdbContem, rdbIgual, rdbDiferente or rdbAcima is checked, the name falls through to
        ' "MenorIgual".
        Me.FiltrarLinhas(IIf(rdbContem.Checked, "Contém",
                             IIf(rdbIgual.Checked, "Igual",
                                 IIf(rdbDiferente.Checked, "Diferente",
                                     IIf(rdbAcima.Checked, "MaiorIgual", "MenorIgual")))))
    End Sub

    ''' <summary>
    ''' This puts back the full row set kept by CarregaFaturasNoGrid. The same DataGridViewRow
    ''' objects are re-added after Clear detaches them from the grid.
    ''' </summary>
    Private Sub btnLimparFiltrar_Click(sender As Object, e As EventArgs) Handles btnLimparFiltrar.Click
        dgvFaturas.Rows.Clear()
        dgvFaturas.Rows.AddRange(pLinhasDataGridView.ToArray)

        ' Setting the first displayed row throws when the grid has no row to scroll to. That error
        ' is ignored so the rest of the reset still runs.
        Try
            dgvFaturas.FirstDisplayedScrollingRowIndex = 0
        Catch

        End Try

        ' Clearing the column choice, the filter text and pFiltroRelatorio means the report built
        ' next carries no filter description.
        cmbColunas.SelectedIndex = -1
        txtFiltroColuna.Text = ""
        pFiltroRelatorio = ""

    End Sub

    ''' <summary>
    ''' The column combo is filled once when the form loads, before any search has run.
    ''' </summary>
    Private Sub frmConsultaFaturas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.PreencheComboColuna()
    End Sub

    Private Sub PreencheComboColuna()
        ' Each combo item shows the upper-cased header text. It also carries the column Name in
        ' Text1 and the column index in ItemData for use by the filter.
        Dim ItemData = (From dr As DataGridViewTextBoxColumn In pColunasParaLocalizar
                       Select New clsItemData() With {.Text = dr.HeaderText.ToString.ToUpperInvariant.Trim,
                                                      .Text1 = dr.Name.ToString.Trim,
                                                      .ItemData = dr.Index}).ToArray()

        Me.cmbColunas.Items.Clear()
        Me.cmbColunas.Items.AddRange(ItemData)
        ' No column is preselected after filling, so btnFiltrarColuna_Click asks for a choice
        ' until the user picks one.
        Me.cmbColunas.SelectedIndex = -1
        Me.cmbColunas.ResetText()
    End Sub

    ''' <summary>
    ''' This button is enabled only after CarregaFaturasNoGrid has loaded a result, as set by the
    ''' btnLimpar.Enabled line in that method.
    ''' </summary>
    Private Sub btnLimpar_Click(sender As Object, e As EventArgs) Handles btnLimpar.Click
        Me.ResetarGridFaturas()
    End Sub


#End Region

End Class
