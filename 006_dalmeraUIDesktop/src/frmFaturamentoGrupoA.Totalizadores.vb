' Computes an invoice's public-sector withholdings and tax totals from its billed items, then
' shows the items and totals in the form's grid and labels. RetencoesPoderPublico_v2 adjusts each
' item's withholding fields according to the entity's classe and rolls them up into the entity's
' withholding totals. CalculaTotalizadores sums item bases and taxes and reads those withholding
' totals to derive valor_liquido, so withholdings must be settled first. PreencherGrid only
' displays values already stored on the entity, so it belongs after the totals are computed.
Partial Public Class frmFaturamentoGrupoA
    Inherits System.Windows.Forms.Form

#Region " Atributos "	
	
#End Region

	Private Sub RetencoesPoderPublico_v2(ByRef entidade As ENTIDADE.entidadeFaturaNova)

        ' A classe starting with "6" keeps the items' withholdings, and "63" also keeps CSLL, PIS
        ' and COFINS. For example, "63…" keeps everything, "61…" keeps the IRRF base and IRRF but
        ' zeroes the other three, and "5…" clears all five to Nothing.
        Dim blnEhSefaz As Boolean = (Strings.Left(entidade.classe, 1) = "6")
        Dim blnEhSemat As Boolean = (Strings.Left(entidade.classe, 2) = "63")

        ' Items are changed in place, so the entity's list is rewritten for later calls.
        For Each itens In entidade.itensFaturados

            itens.ret_base_irrf = If(blnEhSefaz, itens.ret_base_irrf, Nothing)
            itens.ret_irrf = If(blnEhSefaz, itens.ret_irrf, Nothing)
            itens.ret_csll = If(blnEhSefaz, If(blnEhSemat, itens.ret_csll, 0), Nothing)
            itens.ret_pis = If(blnEhSefaz, If(blnEhSemat, itens.ret_pis, 0), Nothing)
            itens.ret_cofins = If(blnEhSefaz, If(blnEhSemat, itens.ret_cofins, 0), Nothing)

        Next

        ' A Nothing withholding counts as zero. Math.Round uses banker's rounding by default, so
        ' 1.234 + 2.346 = 3.58, while a midpoint such as 0.125 becomes 0.12. ret_base_irrf is not
        ' totalled.
        entidade.valor_retencao_irpj = Math.Round(entidade.itensFaturados.Sum(Function(x) x.ret_irrf.GetValueOrDefault), 2)
        entidade.valor_retencao_csll = Math.Round(entidade.itensFaturados.Sum(Function(x) x.ret_csll.GetValueOrDefault), 2)
        entidade.valor_retencao_pis = Math.Round(entidade.itensFaturados.Sum(Function(x) x.ret_pis.GetValueOrDefault), 2)
        entidade.valor_retencao_cofins = Math.Round(entidade.itensFaturados.Sum(Function(x) x.ret_cofins.GetValueOrDefault), 2)

    End Sub

	''' <summary>
	''' Items flagged icms_st are left out of the PIS, COFINS and ICMS bases and values. Their tax
	''' comes in through the entity-level ST totals instead.
	''' </summary>
	Private Sub CalculaTotalizadores(ByRef entidade As ENTIDADE.entidadeFaturaNova)
		'PIS e COFINS
		Dim decBasePisCofins As Decimal = entidade.itensFaturados.Where(Function(x) x.icms_st = False).Sum(Function(x) x.base_pis_cofins)

		'ICMS
		Dim decBaseICMS As Decimal = entidade.itensFaturados.Where(Function(x) x.icms_st = False).Sum(Function(x) x.base_icms)
        ' base_ibscbs counts toward both bases. An item with base_ibs 100, base_cbs 0 and
        ' base_ibscbs 50 adds 150 to IBS and 50 to CBS. No ST filter applies here.
        Dim decBaseIBS As Decimal = entidade.itensFaturados.Sum(Function(x) x.base_ibs + x.base_ibscbs)
        Dim decBaseCBS As Decimal = entidade.itensFaturados.Sum(Function(x) x.base_cbs + x.base_ibscbs)

		Dim decValorPIS As Decimal = entidade.itensFaturados.Where(Function(x) x.icms_st = False).Sum(Function(x) x.pis)
		Dim decValorCOFINS As Decimal = entidade.itensFaturados.Where(Function(x) x.icms_st = False).Sum(Function(x) x.cofins)
		Dim decValorICMS As Decimal = entidade.itensFaturados.Where(Function(x) x.icms_st = False).Sum(Function(x) x.icms)
        Dim decValorIBS As Decimal = entidade.itensFaturados.Sum(Function(x) x.ibs)
        Dim decValorCBS As Decimal = entidade.itensFaturados.Sum(Function(x) x.cbs)

		' The item value sum includes ST items as well.
		Dim decValorTotal As Decimal = entidade.itensFaturados.Sum(Function(x) x.valor)

		Dim decTotalPisST As Decimal = entidade.valor_pis_st
		Dim decTotalCofinsST As Decimal = entidade.valor_cof_st
		Dim decTotalICMSST As Decimal = entidade.valor_icm_st

		' IBS and CBS are left out of the total. With valor 1000, pis 10, cofins 46, icms 180 and
		' no ST, the total is 1236.
		Dim decTotal As Decimal = decValorPIS + decValorCOFINS + decValorICMS + decValorTotal + decTotalPisST + decTotalCofinsST + decTotalICMSST

		' Rates come from form-level fields, not from the items. PIS and COFINS share one base.
		entidade.aliquota_pis = dblAliquotaPIS
		entidade.base_pis = decBasePisCofins
		entidade.valor_pis = decValorPIS
		entidade.aliquota_cofins = dblAliquotaCOFINS
		entidade.base_cofins = decBasePisCofins
		entidade.valor_cofins = decValorCOFINS
		entidade.aliquota_icms = dblAliquotaICMS
		entidade.base_icms = decBaseICMS
		entidade.valor_icms = decValorICMS
		entidade.aliquota_ibs = dblAliquotaIBS
		entidade.base_ibs = decBaseIBS
		entidade.valor_ibs = decValorIBS
		entidade.aliquota_cbs = dblAliquotaCBS
		entidade.base_cbs = decBaseCBS
		entidade.valor_cbs = decValorCBS
		entidade.valor_total = decTotal
		' This subtracts whatever withholding totals the entity currently holds. If
		' RetencoesPoderPublico_v2 has not run, the net value uses stale or default amounts.
		entidade.valor_liquido = entidade.valor_total - entidade.valor_retencao_pis - entidade.valor_retencao_cofins - entidade.valor_retencao_csll - entidade.valor_retencao_irpj
	End Sub

	Private Sub PreencherGrid(ByRef entidade As ENTIDADE.entidadeFaturaNova)
		' Clearing the source before rebinding makes the columns regenerate from the item
		' properties. Every column name used below must exist there, because a missing name
		' returns Nothing and the access then fails.
		dgvItensFaturados.DataSource = Nothing
		dgvItensFaturados.AutoGenerateColumns = True
		dgvItensFaturados.DataSource = entidade.itensFaturados
		With dgvItensFaturados
			.Columns("quantidade").DefaultCellStyle.Format = "N5"
			.Columns("tarifa").DefaultCellStyle.Format = "N5"
			.Columns("valor").DefaultCellStyle.Format = "N2"
			' The P format multiplies by 100, so rates are stored as fractions: 0.0165 is shown as
			' 1.65000%.
			.Columns("aliquota_pis").DefaultCellStyle.Format = "P5"
			.Columns("aliquota_cofins").DefaultCellStyle.Format = "P5"
			.Columns("base_pis_cofins").DefaultCellStyle.Format = "N2"
			.Columns("pis").DefaultCellStyle.Format = "N2"
			.Columns("cofins").DefaultCellStyle.Format = "N2"
			.Columns("aliquota_icms").DefaultCellStyle.Format = "P5"
			.Columns("base_icms").DefaultCellStyle.Format = "N2"
			.Columns("icms").DefaultCellStyle.Format = "N2"

			.Columns("quantidade").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
			.Columns("tarifa").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
			.Columns("valor").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
			.Columns("aliquota_pis").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
			.Columns("aliquota_cofins").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
			.Columns("base_pis_cofins").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
			.Columns("pis").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
			.Columns("cofins").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
			.Columns("aliquota_icms").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
			.Columns("base_icms").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
			.Columns("icms").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

			' These internal fields stay bound but are not shown.
			.Columns("id").Visible = False
			.Columns("coeficiente_pis_cofins").Visible = False
			.Columns("coeficiente_icms").Visible = False
			.Columns("item_isento_icms").Visible = False
			.Columns("icms_diferido").Visible = False

			.Columns("retencao_pp").Visible = True
			.Columns("base_retencao_pp").Visible = True

		End With
		' Amounts use a literal "R$" with culture-dependent N2 separators.
		lblTotalPIS.Text = String.Format("R$ {0:N2}", entidade.valor_pis)
		lblTotalCOFINS.Text = String.Format("R$ {0:N2}", entidade.valor_cofins)
		lblTotalICMS.Text = String.Format("R$ {0:N2}", entidade.valor_icms)

		lblTotalPISST.Text = String.Format("R$ {0:N2}", entidade.valor_pis_st)
		lblTotalCOFINSST.Text = String.Format("R$ {0:N2}", entidade.valor_cof_st)
		lblTotalICMSST.Text = String.Format("R$ {0:N2}", entidade.valor_icm_st)

		' The label shows the gross total, not valor_liquido.
		lblTotal.Text = String.Format("R$ {0:N2}", entidade.valor_total)
	End Sub

End Class
