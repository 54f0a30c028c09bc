' Loads the extra billing data shown on the Group A invoice form and reprints an invoice. Each
' lookup builds a MySQL text query from the form's lngUnidId, lngConsId and a month typed as
' MM/yyyy. It sets objDB.QUERY_NAME immediately before calling repDB.Consultar, fills text boxes
' or the dgvGeracao grid from the rows, and reports any exception in a message box instead of
' rethrowing. The mensagem flag only controls whether an empty result shows a warning. Reprinting
' configures the shared classeImpressao object field by field and then calls ImprimeFaturaPadrao.
Imports MetroFramework
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports dalmera.UI.ColorRow
Imports dalmera.DOMAIN.SuiteIntegration
Imports System.Net.Http
Imports System.DirectoryServices.AccountManagement
Imports Microsoft
Imports System.Data.SqlClient

Partial Public Class frmFaturamentoGrupoA
    Inherits System.Windows.Forms.Form

#Region "DADOS ADICIONAIS"

    ''' <summary>
    ''' Reads the discount rows for the unit and month, each joined with its description, with that
    ''' unit's Group A invoice for the row's referencia month, and with a previous discount row. An
    ''' empty result leaves every discount field unchanged.
    ''' </summary>
    Private Sub BuscaDadosDesconto(ByVal mensagem As Boolean)
        Try
            Dim _Query As String, dtDados As DataTable

            _Query = ""
            _Query &= " SELECT `desconto_atual`.`id`, " & vbCrLf
            _Query &= "        `desconto_atual`.`codigo`, " & vbCrLf
            _Query &= "        `codigos`.`descri`, " & vbCrLf
            _Query &= "        `desconto_atual`.`valor` AS `desconto_atual`, " & vbCrLf
            _Query &= "        `desconto_atual`.`mesano`, " & vbCrLf
            _Query &= "        `desconto_atual`.`referencia`,        " & vbCrLf
            _Query &= "        IFNULL(`desconto_anterior`.`valor`, 0) AS `desconto_anterior`, " & vbCrLf

            ' Item codes switch on parcialmente_cativo. When no invoice joins, nf columns are
            ' NULL, and any NULL result becomes 0 on the VB side.
            _Query &= "        `BUSCAVALORITEM`(`nf`.`itensserv`, IF(`nf`.`parcialmente_cativo`, '0302010060', '0302010010')) * (`BUSCAVALORITEM`(`nf`.`itensserv`, IF(`nf`.`parcialmente_cativo`, '01AL011105', '01AL011205')) - `BUSCAVALORITEM`(`nf`.`itensserv`, IF(`nf`.`parcialmente_cativo`, '01AL011106', '01AL011206'))) `qtd_consumo_desconto`," & vbCrLf
            _Query &= "        `BUSCAVALORITEM`(`nf`.`itensserv`, '0302020021') + `BUSCAVALORITEM`(`nf`.`itensserv`, '0302020121') `qtd_demanda_ponta_desconto`," & vbCrLf
            _Query &= "        `BUSCAVALORITEM`(`nf`.`itensserv`, '0302020023') + `BUSCAVALORITEM`(`nf`.`itensserv`, '0302020123') `qtd_demanda_fora_ponta_desconto`" & vbCrLf
            _Query &= "        " & vbCrLf
            _Query &= " FROM `descontoprovisorio` `desconto_atual`" & vbCrLf
            _Query &= " LEFT JOIN `codigos` ON `desconto_atual`.`codigo` = `codigos`.`num`" & vbCrLf
            _Query &= " LEFT JOIN `nf` ON /* `desconto_atual`.`cons_id` = `nf`.`cons_id` AND */`desconto_atual`.`unid_id` = `nf`.`unid_id` AND `desconto_atual`.`referencia` = `nf`.`anomes_fat` AND `nf`.`grupo` = 'A' " & vbCrLf
            ' The previous row needs a codigo one lower, whose own mesano equals its referencia
            ' and the invoice month. MySQL compares numerically, so 0302010052 − 1 matches
            ' 0302010051. The Real rows therefore pick up the Provisório percentage as their
            ' previous value.
            _Query &= " LEFT JOIN `descontoprovisorio` `desconto_anterior` ON /*`desconto_atual`.`cons_id` = `desconto_anterior`.`cons_id` AND */ `desconto_atual`.`unid_id` = `desconto_anterior`.`unid_id` AND `nf`.`anomes_fat` = `desconto_anterior`.`mesano` AND `desconto_atual`.`mesano` <> `desconto_anterior`.`mesano` AND `desconto_anterior`.`mesano` = `desconto_anterior`.`referencia` AND `desconto_atual`.`codigo` - 1 = `desconto_anterior`.`codigo` " & vbCrLf
            _Query &= String.Format(" WHERE /* `desconto_atual`.`cons_id` = '{0}' ", lngConsId) & vbCrLf
            _Query &= String.Format("   AND */ `desconto_atual`.`unid_id` = '{0}' ", lngUnidId) & vbCrLf
            ' txtMesAno is converted from MM/yyyy to yyyyMM. Text in any other shape makes
            ' ParseExact throw, which the Catch reports.
            _Query &= String.Format("   AND `desconto_atual`.`mesano` = '{0}'; ", DateTime.ParseExact(txtMesAno.Text, "MM/yyyy", Nothing).ToString("yyyyMM")) & vbCrLf

            objDB.QUERY_NAME = _Query
            dtDados = repDB.Consultar(objDB)

            If dtDados.Rows.Count > 0 Then
                ' Rows whose codigo matches none of the four cases are ignored. If two rows share
                ' a codigo, the later one overwrites the fields.
                For Each _Row As DataRow In dtDados.Rows
                    ' A null codigo becomes "0", which matches no case. IIf evaluates both arms,
                    ' which works here because reading a null column returns DBNull rather than
                    ' throwing.
                    Dim codigo As String = IIf(IsDBNull(_Row("codigo")), 0, _Row("codigo"))
                    ' A null reference becomes "0", which ParseExact rejects. The Catch then shows
                    ' the error; the remaining rows are skipped and their fields keep earlier values.
                    Dim strReferencia As String = IIf(IsDBNull(_Row("referencia")), 0, _Row("referencia"))
                    ' Object-to-Double conversion is implicit. A null column gives 0, so an absent
                    ' previous discount shows as 0.00000%.
                    Dim dblValorAtual As Double = IIf(IsDBNull(_Row("desconto_atual")), 0, _Row("desconto_atual"))
                    Dim dblValorAnterior As Double = IIf(IsDBNull(_Row("desconto_anterior")), 0, _Row("desconto_anterior"))
                    Dim dblQtdConsumoDesconto As Double = IIf(IsDBNull(_Row("qtd_consumo_desconto")), 0, _Row("qtd_consumo_desconto"))
                    Dim dblQtdDemandaPontaDesconto As Double = IIf(IsDBNull(_Row("qtd_demanda_ponta_desconto")), 0, _Row("qtd_demanda_ponta_desconto"))
                    Dim dblQtdDemandaForaPontaDesconto As Double = IIf(IsDBNull(_Row("qtd_demanda_fora_ponta_desconto")), 0, _Row("qtd_demanda_fora_ponta_desconto"))

                    Select Case codigo
                        Case "0302010051" 'Desconto Provisório - Preço Demanda
                            ' Five decimals with culture-dependent separators, e.g. 12.5 becomes
                            ' "12.50000%" in an invariant-style culture.
                            txtDescontoProvisorioDemanda.Text = String.Format("{0}%", dblValorAtual.ToString("#,##0.00000"))
                            txtReferenciaDescontoProvisorioDemanda.Text = DateTime.ParseExact(strReferencia, "yyyyMM", Nothing).ToString("MM/yyyy")
                        ' Only the two Real cases fill quantities and the previous percentage. The
                        ' Provisório cases set just the current percentage and its reference
                        ' month.
                        Case "0302010052" 'Desconto Real - Preço Demanda
                            txtDescontoRealDemanda.Text = String.Format("{0}%", dblValorAtual.ToString("#,##0.00000"))
                            txtReferenciaDescontoRealDemanda.Text = DateTime.ParseExact(strReferencia, "yyyyMM", Nothing).ToString("MM/yyyy")
                            txtQtdDemandaDescontoRealPonta.Text = dblQtdDemandaPontaDesconto.ToString("#,##0.00000")
                            txtQtdDemandaDescontoRealForaPonta.Text = dblQtdDemandaForaPontaDesconto.ToString("#,##0.00000")
                            txtPercentualDescontoProvisorioDemandaAnterior.Text = String.Format("{0}%", dblValorAnterior.ToString("#,##0.00000"))
                        Case "0302010055" 'Desconto Provisório - Preço Energia
                            txtDescontoProvisorioEnergia.Text = String.Format("{0}%", dblValorAtual.ToString("#,##0.00000"))
                            txtReferenciaDescontoProvisorioEnergia.Text = DateTime.ParseExact(strReferencia, "yyyyMM", Nothing).ToString("MM/yyyy")
                        Case "0302010056" 'Desconto Real - Preço Energia
                            txtDescontoRealEnergia.Text = String.Format("{0}%", dblValorAtual.ToString("#,##0.00000"))
                            txtReferenciaDescontoRealEnergia.Text = DateTime.ParseExact(strReferencia, "yyyyMM", Nothing).ToString("MM/yyyy")
                            txtQtdEnergiaDescontoReal.Text = dblQtdConsumoDesconto.ToString("#,##0.00000")
                            txtPercentualDescontoProvisorioEnergiaAnterior.Text = String.Format("{0}%", dblValorAnterior.ToString("#,##0.00000"))
                    End Select
                Next
            Else
                ' With mensagem False an empty result is silent.
                If mensagem Then
                    MessageBox.Show(String.Format("Não existe cadastro de desconto provisório/real para a competencia {0}", txtMesAno.Text), "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Works on the month before txtMesAno. The ParseExact calls sit above the Try, so bad month
    ''' text throws to the caller instead of showing a message box.
    ''' </summary>
    Private Sub BuscaDadosPrecoMedio(ByVal mensagem As Boolean)
        Dim _Query As String, dtDados As DataTable
        ' AddMonths(-1) also crosses years, turning month 01 into month 12 of the previous year.
        Dim dtReferencia As Date = DateTime.ParseExact(txtMesAno.Text, "MM/yyyy", Nothing).AddMonths(-1)
        Dim strReferencia As String = dtReferencia.ToString("yyyyMM")
        Dim strReferenciaFormatada As String = dtReferencia.ToString("MM/yyyy")
        Dim dblPrecoMedio As Double = 0
        Dim dblConsumoTotalCCEE As Double = 0
        Dim dblAliquotaICMS As Double
        ' The PIS and COFINS rates stay 0 in this method, so both their values below compute to 0.
        Dim dblAliquotaCOFINS As Double = 0
        Dim dblAliquotaPIS As Double = 0
        Dim dblEnergiaComprada As Double = 0
        Dim dblBaseICMSAuxiliar As Double = 0
        Dim dblValorICMSAuxiliar As Double = 0
        Dim dblBaseICMSST As Double = 0
        Dim dblBasePISST As Double = 0
        Dim dblValorICMSST As Double = 0
        Dim dblValorPISST As Double = 0
        Dim dblValorCOFINSST As Double = 0
        Try
            _Query = ""
            _Query &= " SELECT `precomediolivre`.`preco_medio_mwh`, " & vbCrLf
            _Query &= "        `precomediolivre`.`referencia`, " & vbCrLf
            _Query &= "        `BUSCAVALORITEM`(`nf`.`itensserv`, '0302030002') AS `aliquota_icms`, " & vbCrLf
            _Query &= "        `BUSCAVALORITEM`(`nf`.`itensserv`, IF(`nf`.`parcialmente_cativo`, '0302010060', '0302010010')) + `BUSCAVALORITEM`(`nf`.`itensserv`, IF(`nf`.`parcialmente_cativo`, '0302010061', '0302010011')) AS `consumo_total_ccee` " & vbCrLf
            _Query &= " FROM `precomediolivre`" & vbCrLf
            _Query &= " LEFT JOIN `nf` ON /* `precomediolivre`.`cons_id` = `nf`.`cons_id` AND */ `precomediolivre`.`unid_id` = `nf`.`unid_id` AND `precomediolivre`.`referencia` = `nf`.`anomes_fat` AND `nf`.`grupo` = 'A' " & vbCrLf
            _Query &= String.Format(" WHERE `precomediolivre`.`cons_id` = '{0}' ", lngConsId) & vbCrLf
            _Query &= String.Format("   AND `precomediolivre`.`unid_id` = '{0}' ", lngUnidId) & vbCrLf
            _Query &= String.Format("   AND `precomediolivre`.`referencia` = '{0}'; ", strReferencia) & vbCrLf

            objDB.QUERY_NAME = _Query
            dtDados = repDB.Consultar(objDB)

            If dtDados.Rows.Count > 0 Then
                ' When several rows come back, each one overwrites the fields, and the tax chain
                ' after the loop uses the last row's numbers.
                For Each _Row As DataRow In dtDados.Rows
                    ' The per-MWh price is scaled by 1/1000 before use, e.g. 250 becomes 0.25000.
                    dblPrecoMedio = CDbl(IIf(IsDBNull(_Row("preco_medio_mwh")), 0, _Row("preco_medio_mwh"))) / 1000
                    dblConsumoTotalCCEE = IIf(IsDBNull(_Row("consumo_total_ccee")), 0, _Row("consumo_total_ccee"))
                    dblAliquotaICMS = IIf(IsDBNull(_Row("aliquota_icms")), 0, _Row("aliquota_icms"))

                    dblEnergiaComprada = dblPrecoMedio * dblConsumoTotalCCEE

                    ' A zero or missing ICMS rate falls back to whatever GetConfig returns for key
                    ' aliq.icms.st.padrao.
                    dblAliquotaICMS = If(dblAliquotaICMS = 0, GetConfig("aliq.icms.st.padrao", 0, Nothing, ""), dblAliquotaICMS)

                    txtReferenciaPrecoMedio.Text = strReferenciaFormatada
                    txtPrecoMedio.Text = dblPrecoMedio.ToString("#,##0.00000")
                    txtConsumoTotalPrecoMedio.Text = dblConsumoTotalCCEE.ToString("#,##0.00000")
                    txtAliqICMSST.Text = String.Format("{0}%", dblAliquotaICMS.ToString("#,##0.00000"))
                    txtAliqPISST.Text = String.Format("{0}%", dblAliquotaPIS.ToString("#,##0.00000"))
                    txtAliqCOFINSST.Text = String.Format("{0}%", dblAliquotaCOFINS.ToString("#,##0.00000"))
                    txtEnergiaComprada.Text = dblEnergiaComprada.ToString("#,##0.00000")
                Next


                ' ICMS is grossed up into its own base. Example: energy 1000 at 18% gives base
                ' 1000/0.82 = 1219.51220 and value 219.51. A rate of 100 divides by zero, which
                ' for Double yields Infinity instead of throwing.
                dblBaseICMSAuxiliar = dblEnergiaComprada / (1 - (dblAliquotaICMS / 100))
                dblValorICMSAuxiliar = dblBaseICMSAuxiliar * (dblAliquotaICMS / 100)

                ' The PIS/COFINS base is the ICMS value grossed up by their combined rate. With
                ' both rates at 0 it equals the ICMS value, 219.51 in the example.
                dblBasePISST = dblValorICMSAuxiliar / (1 - ((dblAliquotaPIS + dblAliquotaCOFINS) / 100))

                dblValorPISST = dblBasePISST * (dblAliquotaPIS / 100)
                dblValorCOFINSST = dblBasePISST * (dblAliquotaCOFINS / 100)

                ' The ST base adds PIS plus COFINS, grossed up by ICMS, to the auxiliary base.
                ' With those values at 0 it stays 1219.51220, and the ICMS ST value is 219.51.
                dblBaseICMSST = (((dblValorPISST + dblValorCOFINSST) / (1 - (dblAliquotaICMS / 100))) + dblBaseICMSAuxiliar)
                dblValorICMSST = dblBaseICMSST * (dblAliquotaICMS / 100)

                txtBaseICMSAuxiliar.Text = dblBaseICMSAuxiliar.ToString("#,##0.00000")
                ' Bases show five decimals and monetary values two.
                txtValorICMSAuxiliar.Text = dblValorICMSAuxiliar.ToString("#,##0.00")

                txtBasePISST.Text = dblBasePISST.ToString("#,##0.00000")
                ' PIS and COFINS share one base, so both boxes show the same number.
                txtBaseCOFINSST.Text = dblBasePISST.ToString("#,##0.00000")
                txtBaseICMSST.Text = dblBaseICMSST.ToString("#,##0.00000")
                txtValorPISST.Text = dblValorPISST.ToString("#,##0.00")
                txtValorCOFINSST.Text = dblValorCOFINSST.ToString("#,##0.00")
                txtValorICMSST.Text = dblValorICMSST.ToString("#,##0.00")
            Else
                ' The warning shows the previous month actually searched, not txtMesAno.
                If mensagem Then
                    MessageBox.Show(String.Format("Não existe cadastro de preço médio para a competencia {0}", strReferenciaFormatada), "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the ponta and fora-ponta consumption from the invoice of the month in
    ''' txtReferenciaAutoprodutor. That ParseExact is outside the Try, and the nf query has no grupo
    ''' filter.
    ''' </summary>
    Private Sub BuscaConsumosReferencia(ByVal mensagem As Boolean)
        Dim _Query As String, dtDados As DataTable
        Dim strData As Date = DateTime.ParseExact(txtReferenciaAutoprodutor.Text, "MM/yyyy", Nothing)
        Dim strReferencia As String = strData.ToString("yyyyMM")
        Try
            _Query = ""
            ' This fragment has no line break, but the next fragment starts with spaces, so the
            ' SQL stays well formed.
            _Query &= " SELECT `BUSCAVALORITEM`(`nf`.`itensserv`, IF(`nf`.`parcialmente_cativo`, '0302010060', '0302010010')) AS `consumo_ponta`, "
            _Query &= "        `BUSCAVALORITEM`(`nf`.`itensserv`, IF(`nf`.`parcialmente_cativo`, '0302010061', '0302010011')) AS `consumo_fponta` " & vbCrLf
            _Query &= " FROM `nf` " & vbCrLf
            _Query &= String.Format(" WHERE `anomes_fat` = '{0}' ", strReferencia) & vbCrLf
            _Query &= String.Format("   AND `unid_id` = '{0}' ", lngUnidId) & vbCrLf
            _Query &= String.Format("   AND `cons_id` = '{0}' ", lngConsId) & vbCrLf

            objDB.QUERY_NAME = _Query
            dtDados = repDB.Consultar(objDB)

            If dtDados.Rows.Count > 0 Then
                For Each _Row As DataRow In dtDados.Rows
                    txtConsumoPontaReferenciaAnteriorAP.Text = CDbl(IIf(IsDBNull(_Row("consumo_ponta")), 0, _Row("consumo_ponta"))).ToString("#,##0.00000")
                    txtConsumoForaPontaReferenciaAnteriorAP.Text = CDbl(IIf(IsDBNull(_Row("consumo_fponta")), 0, _Row("consumo_fponta"))).ToString("#,##0.00000")
                Next
            Else
                ' The empty case writes a fixed "0,00" rather than the five-decimal culture format
                ' used when rows exist.
                txtConsumoPontaReferenciaAnteriorAP.Text = ("0,00")
                txtConsumoForaPontaReferenciaAnteriorAP.Text = ("0,00")
                If mensagem Then
                    ' The month appears here in yyyyMM form.
                    MessageBox.Show(String.Format("Não localizado consumos para a competencia {0}", strReferencia), "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Lists the other-autoproduction readings for the month in dgvGeracao. carregando True sets
    ''' the checkbox from whether any rows exist, while False keeps the user's choice.
    ''' </summary>
    Private Sub BuscaConsumosOutras(ByVal carregando As Boolean)
        Dim _Query As String, dtDados As DataTable
        Dim strMesAno As String = txtMesAno.Text
        Try
            _Query = ""
            _Query &= " SELECT * " & vbCrLf
            _Query &= " FROM `leitura_autoproducao_outras` " & vbCrLf
            ' mesano is compared with txtMesAno text exactly as typed (MM/yyyy), escaped, unlike
            ' the yyyyMM keys used by the other queries.
            _Query &= String.Format(" WHERE `mesano` = '{0}' ", EscapaSql(strMesAno)) & vbCrLf
            _Query &= String.Format("   AND `unid_id` = '{0}' ", lngUnidId) & vbCrLf
            _Query &= String.Format("   AND `cons_id` = '{0}' ", lngConsId) & vbCrLf

            objDB.QUERY_NAME = _Query
            dtDados = repDB.Consultar(objDB)

            chkAlocarMesesAnteriores.Checked = If(carregando, dtDados.Rows.Count > 0, chkAlocarMesesAnteriores.Checked)

            ' Clearing the columns removes the image columns added by the previous AjustaGrid run.
            ' Adding the same column objects again while they still belong to the grid would
            ' throw.
            dgvGeracao.Columns.Clear()
            dgvGeracao.DataSource = dtDados
            AjustaGrid()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' These two lines run after the Try, so the selection is cleared and
        ' linhaSelecionadaAnterior reset to 0 even when loading fails.
        dgvGeracao.ClearSelection()
        linhaSelecionadaAnterior = 0
    End Sub

    ''' <summary>
    ''' Depends on SELECT * returning id, mesano, unid_id, cons_id, referencia and quantidade. If
    ''' one is missing, the exception is reported by the caller's Catch.
    ''' </summary>
    Private Sub AjustaGrid()
        ' The image columns are appended after the bound data columns. The lookups by "Editar" and
        ' "Excluir" below depend on these columns carrying those names.
        dgvGeracao.Columns.Add(column_Image_Editar)
        dgvGeracao.Columns.Add(column_Image_Excluir)

        With dgvGeracao
            .Columns("id").Visible = False
            .Columns("mesano").Visible = False
            .Columns("unid_id").Visible = False
            .Columns("cons_id").Visible = False
            .Columns("referencia").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns("quantidade").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .Columns("Editar").Width = 80
            .Columns("Excluir").Width = 80
        End With

        ' Every column, the image ones included, is made unsortable.
        For Each _Column As DataGridViewColumn In dgvGeracao.Columns
            _Column.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' Tooltips are set only on the rows present now, so rows added later get none until
        ' AjustaGrid runs again.
        For Each _Row As DataGridViewRow In dgvGeracao.Rows
            _Row.Cells("Editar").ToolTipText = "Editar"
            _Row.Cells("Excluir").ToolTipText = "Excluir"
        Next
    End Sub

#End Region

#Region "REIMPRESSÃO"

    ''' <summary>
    ''' Reprints on screen (gera_arquivo False) using the zone, book and account boxes and the
    ''' month. If all three boxes are empty, every Group A invoice of the month is selected.
    ''' </summary>
    Private Sub btnImprimirFatura_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImprimirFatura.Click
        Dim _BoxId = ""
        Dim _Zona As String = txtZona.Text, _Livro As String = txtLivro.Text, _Conta As String = txtConta.Text
        Dim _Referencia As String = DateTime.ParseExact(txtMesAno.Text, "MM/yyyy", Nothing).ToString("yyyyMM")

        ImprimeFatura(_Zona, _Livro, _Conta, _Referencia, False)
    End Sub

#End Region

#Region "METODOS CLASSE IMPRESSAO"

    ''' <summary>
    ''' Doubles backslashes and single quotes for use inside quoted MySQL literals, e.g. d'a\b
    ''' becomes d''a\\b. Nothing is returned as Nothing.
    ''' </summary>
    Private Function EscapaSql(ByVal valor As String) As String
        If valor Is Nothing Then Return valor
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

    Private Sub ImprimeFatura(ByVal zona As String, ByVal livro As String, ByVal conta As String, ByVal anomes_fat As String, ByVal gera_arquivo As Boolean)
        Dim _Where As String = ""
        _Where &= " WHERE 1 = 1 " & vbCrLf

        ' The group filter replaces the account filters only when all three are empty. If any one
        ' is filled, all three are applied, and the empty ones must then equal ''.
        If zona = "" And livro = "" And conta = "" Then
            _Where &= "   AND `nf`.`grupo` = 'A' " & vbCrLf
        Else
            _Where &= String.Format("   AND `nf`.`zona` = '{0}' ", EscapaSql(zona)) & vbCrLf
            _Where &= String.Format("   AND `nf`.`livro` = '{0}' ", EscapaSql(livro)) & vbCrLf
            _Where &= String.Format("   AND `nf`.`conta` = '{0}' ", EscapaSql(conta)) & vbCrLf
        End If

        _Where &= String.Format("   AND `nf`.`anomes_fat` = '{0}' ", EscapaSql(anomes_fat))

        ' The lookup starts in nftransicao and may be switched below after the first read.
        classeImpressao.consulta_por_rota = False
        classeImpressao.tabela_consulta = "nftransicao"

        classeImpressao.frente_verso = False
        classeImpressao.imprime_codigo_barras_debito = False
        classeImpressao.imprime_quitacao_debitos = False
        classeImpressao.imprime_logo = True

        classeImpressao.anomes_fat = anomes_fat
        classeImpressao.historico_periodo = False
        ' Both history bounds become "190001", and historico_periodo is False.
        classeImpressao.historico_anomes_inicio = DateTime.ParseExact("01/1900", "MM/yyyy", Nothing).ToString("yyyyMM")
        classeImpressao.historico_anomes_fim = DateTime.ParseExact("01/1900", "MM/yyyy", Nothing).ToString("yyyyMM")
        classeImpressao.where_clause = _Where

        classeImpressao.gerar_arquivo = gera_arquivo
        ' A generated file name joins zona, livro and conta with no separator, followed by the
        ' yyyyMM month.
        classeImpressao.nome_arquivo = If(gera_arquivo, String.Format("FATURA ZLC {0}{1}{2} - REF {3}.pdf", zona, livro, conta, anomes_fat), "fatura_digital.pdf")

        ' Only the first table of the returned data set is checked for rows.
        Dim dt_fatura As DataTable = classeImpressao.Retorna_DataSet("dt_Fatura").Tables(0)
        If dt_fatura.Rows.Count <> 0 Then
            If classeImpressao.consulta_por_rota = False Then

                ' With two distinct em_faturamento values the view vw_faturas is used. Otherwise
                ' the first value decides: 1 selects nftransicao, anything else nf. Three or more
                ' values also take that path.
                Dim lst_tabelas_consulta = (From row As DataRow In dt_fatura Select row.Item("em_faturamento")).Distinct().ToList()
                If lst_tabelas_consulta.Count = 2 Then
                    classeImpressao.tabela_consulta = "vw_faturas"
                Else
                    Dim status As Object = lst_tabelas_consulta(0)
                    classeImpressao.tabela_consulta = If(status = 1, "nftransicao", "nf")
                End If
            End If

            ' Prints with the table chosen above and all properties set earlier in this method.
            classeImpressao.ImprimeFaturaPadrao()
        Else
            MessageBox.Show("Nenhum dado encontrado para os parametros fornecidos")
        End If
    End Sub

#End Region

End Class
