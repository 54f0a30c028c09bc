' Turns one summarized billing row into one row of the report table dt_Relatorio_1. Imprime reads
' several dozen numeric columns from the DataRow, with DBNull treated as 0. It lays them out as
' label/value pairs in four groups of the class-level strCol grid: quantities, energy amounts in
' R$, other charges and discounts, and taxes and totals. It also derives composite totals,
' including the company revenue, the total with taxes and the unexplained difference against the
' row's own total. Finally it fetches the company logo and appends every cell, plus header text
' and the gstrEmpresa_* company details, to dt_Relatorio_1 as a single DataRow. It relies on
' LimpaCols running first and on dt_Relatorio_1 having columns in exactly the order Rows.Add
' supplies them.
Imports CrystalDecisions
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmRelEFechamentoVw

    ''' <summary>
    ''' Builds and appends one report row from the DataRow passed in. It uses tit, astrGrupo,
    ''' astrCabecTitulo and astrCabecGrupo for the row's header columns. It also reads shared form
    ''' state: the month combo boxes, lstrTotGeral, llngNconsFimAno, strCol and dt_Relatorio_1. Any
    ''' exception ends the method after an error box, so the caller keeps going and no row is added
    ''' for that input.
    ''' </summary>
    Private Sub Imprime(ByRef row As DataRow, tit As String, astrGrupo As String, Optional astrFase As String = "", Optional astrTipo As String = "", Optional astrGrpImp As String = "", Optional astrCabecTitulo As String = "", Optional astrCabecGrupo As String = "")
        ' Each Double local starts at 0, so a column that is DBNull contributes nothing to the
        ' sums below.
        Dim ldblConsumidor, ldblKWHConsumido, ldblKWHFaturado, ldblKWHFatBan, ldblKwkFaturado As Double
        Dim ldblVKwhConsumido, ldblVKwhFaturado, ldblVKwhFatBan, ldblVkwkFaturado As Double
        Dim ldblConsumReat As Double
        Dim ldblDemReat As Double
        Dim ldblKWHFaturado_P As Double
        Dim ldblKWHFaturado_I As Double
        Dim ldblKWHFaturado_FP As Double
        Dim ldblKWHFatBan_P As Double
        Dim ldblKWHFatBan_I As Double
        Dim ldblKWHFatBan_FP As Double
        Dim ldblKwkFatLiv_P As Double
        Dim ldblKwkFatLiv_FP As Double
        Dim ldblKwhFaturadoDev_P As Double
        Dim ldblKwhFaturadoDev_FP As Double
        Dim ldblKwhFaturadoDev_Ultra As Double
        Dim ldblKwhFaturadoDev_UltraFP As Double
        Dim ldblKwkFaturado_P As Double
        Dim ldblKwkFaturado_FP As Double
        Dim ldblkwkDifFat_P As Double
        Dim ldblkwkDifFat_FP As Double
        Dim ldblKwkFatUlt_P As Double
        Dim ldblKwkFatUlt_In As Double
        Dim ldblVKwhFaturado_P As Double
        Dim ldblVKwhFaturado_I As Double
        Dim ldblVKwhFaturado_FP As Double
        Dim ldblVKwhFatBan_P As Double
        Dim ldblVKwhFatBan_I As Double
        Dim ldblVKwhFatBan_FP As Double
        Dim ldblVKwhFatLiv_P As Double
        Dim ldblVKwhFatLiv_FP As Double
        Dim ldblVKwhFaturadoDev_P As Double
        Dim ldblVKwhFaturadoDev_FP As Double
        Dim ldblVKwhFaturadoDev_Ultra As Double
        Dim ldblVKwhFaturadoDev_UltraFP As Double
        Dim ldblVKWhFat_P As Double
        Dim ldblVKWhFat_FP As Double
        Dim ldblVkwkDifFat_P As Double
        Dim ldblVkwkDifFat_FP As Double
        Dim ldblVkwkFatUlt_P As Double
        Dim ldblVkhFatUlt_In As Double
        Dim ldblVkwkDescProv As Double
        Dim ldblVkwkDescReal As Double
        Dim ldblVkwkDesvDevCCEE As Double
        Dim ldblVkwkDesvCobCCEE As Double
        Dim ldblVkhwDescProv As Double
        Dim ldblVkhwDescReal As Double
        Dim ldblVkhwDesvDevCCEE As Double
        Dim ldblVkhwDesvCobCCEE As Double
        Dim ldblVkhwConsReat_P As Double
        Dim ldblVkhwConsReat_FP As Double
        Dim ldblVdemReat_P As Double
        Dim ldblVdemReat_FP As Double
        Dim ldblkwhReverso_Ponta As Double
        Dim ldblkwhReverso_Inter As Double
        Dim ldblkwhReverso_FPonta As Double
        Dim ldblkwhReversoImp_Ponta As Double
        Dim ldblkwhReversoImp_Inter As Double
        Dim ldblkwhReversoImp_FPonta As Double
        Dim ldblkwhReversoSEFAZ_Ponta As Double
        Dim ldblkwhReversoSEFAZ_Inter As Double
        Dim ldblkwhReversoSEFAZ_FPonta As Double
        Dim ldblKwkReversoImp_Ponta As Double
        Dim ldblKwkReversoImp_Inter As Double
        Dim ldblKwkReversoImp_FPonta As Double
        Dim ldblTipo As Double
        Dim ldblArredondamento As Double
        Dim ldblEncontroFinanceiro As Double
        Dim ldblicms As Double
        Dim ldblpis As Double
        Dim ldblcofins As Double
        Dim ldblicms_st As Double
        Dim ldblpis_st As Double
        Dim ldblcofins_st As Double
        Dim ldblBasesicms As Double
        Dim ldblBasepis As Double
        Dim ldblBasecofins As Double
        Dim ldblicmspiscof As Double
        Dim ldblisentoicms As Double
        Dim ldblDiferido As Double
        Dim ldblDifEletrobras As Double
        Dim ldblJuros As Double
        Dim ldblEncargos As Double
        Dim ldblUsoSistema As Double
        Dim ldblTotal As Double
        Dim ldblTaxados As Double

        'Outros
        Dim ldblDiversos As Double
        Dim ldblConvenios As Double
        Dim ldblDescontos As Double
        Dim ldblDescontos_1 As Double
        Dim ldblRetencao As Double
        Dim ldblKwhReversoImpEnergia As Double
        Dim ldblValorReverso As Double
        Dim ldblDescontoMust As Double

        Dim ldblkwh_faturado_Ponta As Double
        Dim ldblkwh_faturado_Intermediaria As Double
        Dim ldblkwh_faturado_Fora_Ponta As Double

        Dim ldblvlr_faturado_Ponta As Double
        Dim ldblvlr_faturado_Intermediaria As Double
        Dim ldblvlr_faturado_Fora_Ponta As Double
        Dim ldblValorDiversos As Double

        Dim dblReversoPISCOFINS As Double
        Dim dblKwhReverso As Double
        Dim dblReversoSefaz As Double
        Dim dblValorReversoSefaz As Double
        Dim dblTotalFatKW As Double
        Dim dblTotal1102 As Double
        Dim dblTotalKwh As Double
        Dim dblTotal_R As Double
        ' LogoTIpo stays Nothing when the company lookup returns no rows, and Nothing is then
        ' passed as the logo cell.
        Dim LogoTIpo() As Byte
        ' oEmpresa is declared As Object, so its Count and its For Each enumeration are resolved
        ' late, at run time, against whatever Select returns.
        Dim oEmpresa As Object

        ' An entity with no properties set is passed to Select below as the filter for the company
        ' lookup.
        Dim oEntidadeEmpresa As New ENTIDADE.entidadeEmpresa
        Dim oBllEmpresa As New BLL.Repositorio.repositorioEmpresa

        Dim dblEncTot As Double

        ' Everything runs inside one Try, so a failure at any step skips the Rows.Add at the end
        ' and only shows the message from the Catch.
        Try
            ' LimpaCols runs before any strCol cell is assigned. strCol is shared across calls, so
            ' any reset it performs has to happen before this row's values are written.
            LimpaCols()

            ' Every read below follows the same pattern. IIf evaluates both branches, and a DBNull
            ' value yields 0. Any other value is converted to Double on assignment, so a column
            ' name missing from the row's table, or a non-numeric value, throws and lands in the
            ' Catch.
            ldblConsumidor = IIf(IsDBNull(row("ncons")) = True, 0, row("ncons"))
            ' The qkwh_* columns are quantities. The matching vkwh_* columns further down are R$
            ' amounts for the same items.
            ldblKWHConsumido = IIf(IsDBNull(row("qkwh_cons")) = True, 0, row("qkwh_cons"))
            ' qkwh_fat has no period suffix. The layout below counts it in the fora-ponta bucket,
            ' together with qkwh_fat_fp.
            ldblKWHFaturado = IIf(IsDBNull(row("qkwh_fat")) = True, 0, row("qkwh_fat"))
            ldblKWHFatBan = IIf(IsDBNull(row("qkwh_fat_ban")) = True, 0, row("qkwh_fat_ban"))
            ldblKwkFaturado = IIf(IsDBNull(row("qkw_fat")) = True, 0, row("qkw_fat"))

            ' The v-prefixed columns from here on are monetary values that feed the R$ group and
            ' the composite totals.
            ldblVKwhConsumido = IIf(IsDBNull(row("vkwh_cons")) = True, 0, row("vkwh_cons"))
            ldblVKwhFaturado = IIf(IsDBNull(row("vkwh_fat")) = True, 0, row("vkwh_fat"))
            ldblVKwhFatBan = IIf(IsDBNull(row("vkwh_fat_ban")) = True, 0, row("vkwh_fat_ban"))
            ldblVkwkFaturado = IIf(IsDBNull(row("vkw_fat")) = True, 0, row("vkw_fat"))
            ' vconreat and vdemreat are the undivided reactive values. They only enter
            ' dblTotalFatKW, never a displayed cell of their own.
            ldblConsumReat = IIf(IsDBNull(row("vconreat")) = True, 0, row("vconreat"))
            ldblDemReat = IIf(IsDBNull(row("vdemreat")) = True, 0, row("vdemreat"))
            ' The _p, _i and _fp suffixes split a quantity into ponta, intermediária and fora
            ' ponta. Only some items have an _i part, and for those the intermediate cell is shown
            ' separately.
            ldblKWHFaturado_P = IIf(IsDBNull(row("qkwh_fat_p")) = True, 0, row("qkwh_fat_p"))
            ldblKWHFaturado_I = IIf(IsDBNull(row("qkwh_fat_i")) = True, 0, row("qkwh_fat_i"))
            ldblKWHFaturado_FP = IIf(IsDBNull(row("qkwh_fat_fp")) = True, 0, row("qkwh_fat_fp"))
            ' The _ban columns feed the RECEITA BAN cells. The undivided qkwh_fat_ban is added to
            ' the FP cell, just as qkwh_fat is for plain energy.
            ldblKWHFatBan_P = IIf(IsDBNull(row("qkwh_fat_p_ban")) = True, 0, row("qkwh_fat_p_ban"))
            ldblKWHFatBan_I = IIf(IsDBNull(row("qkwh_fat_i_ban")) = True, 0, row("qkwh_fat_i_ban"))
            ldblKWHFatBan_FP = IIf(IsDBNull(row("qkwh_fat_fp_ban")) = True, 0, row("qkwh_fat_fp_ban"))

            ' These qkwh_*_liv quantities are shown under the ENC. FATURADO / ENCARGO labels,
            ' despite the kWh-style column names.
            ldblKwkFatLiv_P = IIf(IsDBNull(row("qkwh_fat_p_liv")) = True, 0, row("qkwh_fat_p_liv"))
            ldblKwkFatLiv_FP = IIf(IsDBNull(row("qkwh_fat_fp_liv")) = True, 0, row("qkwh_fat_fp_liv"))
            ' The dev and utr quantities are read here but not shown in row 1; only their vkwh_
            ' counterparts enter dblTotalFatKW.
            ldblKwhFaturadoDev_P = IIf(IsDBNull(row("qkwh_dev_p")) = True, 0, row("qkwh_dev_p"))
            ldblKwhFaturadoDev_FP = IIf(IsDBNull(row("qkwh_dev_fp")) = True, 0, row("qkwh_dev_fp"))
            ldblKwhFaturadoDev_Ultra = IIf(IsDBNull(row("qkwh_utr_p")) = True, 0, row("qkwh_utr_p"))
            ldblKwhFaturadoDev_UltraFP = IIf(IsDBNull(row("qkwh_utr_fp")) = True, 0, row("qkwh_utr_fp"))
            ' The qkw_* columns are demand quantities in kW. They feed the Kw FATURADO, DIF and
            ' ULT cells in row 1.
            ldblKwkFaturado_P = IIf(IsDBNull(row("qkw_fat_p")) = True, 0, row("qkw_fat_p"))
            ldblKwkFaturado_FP = IIf(IsDBNull(row("qkw_fat_fp")) = True, 0, row("qkw_fat_fp"))
            ldblkwkDifFat_P = IIf(IsDBNull(row("qkw_dif_fat_p")) = True, 0, row("qkw_dif_fat_p"))
            ldblkwkDifFat_FP = IIf(IsDBNull(row("qkw_dif_fat_fp")) = True, 0, row("qkw_dif_fat_fp"))
            ldblKwkFatUlt_P = IIf(IsDBNull(row("qkw_fatu_p")) = True, 0, row("qkw_fatu_p"))
            ldblKwkFatUlt_In = IIf(IsDBNull(row("qkw_fatu_fp")) = True, 0, row("qkw_fatu_fp"))

            ' These monetary splits are reused in several places: their own R$ cells,
            ' dblTotalFatKW and, for some of them, dblTotal_R. Changing a source column therefore
            ' shifts more than one printed figure.
            ldblVKwhFaturado_P = IIf(IsDBNull(row("vkwh_fat_p")) = True, 0, row("vkwh_fat_p"))
            ldblVKwhFaturado_I = IIf(IsDBNull(row("vkwh_fat_i")) = True, 0, row("vkwh_fat_i"))
            ldblVKwhFaturado_FP = IIf(IsDBNull(row("vkwh_fat_fp")) = True, 0, row("vkwh_fat_fp"))
            ldblVKwhFatBan_P = IIf(IsDBNull(row("vkwh_fat_p_ban")) = True, 0, row("vkwh_fat_p_ban"))
            ldblVKwhFatBan_I = IIf(IsDBNull(row("vkwh_fat_i_ban")) = True, 0, row("vkwh_fat_i_ban"))
            ldblVKwhFatBan_FP = IIf(IsDBNull(row("vkwh_fat_fp_ban")) = True, 0, row("vkwh_fat_fp_ban"))
            ldblVKwhFatLiv_P = IIf(IsDBNull(row("vkwh_fat_p_liv")) = True, 0, row("vkwh_fat_p_liv"))
            ldblVKwhFatLiv_FP = IIf(IsDBNull(row("vkwh_fat_fp_liv")) = True, 0, row("vkwh_fat_fp_liv"))
            ldblVKwhFaturadoDev_P = IIf(IsDBNull(row("vkwh_dev_p")) = True, 0, row("vkwh_dev_p"))
            ldblVKwhFaturadoDev_FP = IIf(IsDBNull(row("vkwh_dev_fp")) = True, 0, row("vkwh_dev_fp"))
            ldblVKwhFaturadoDev_Ultra = IIf(IsDBNull(row("vkwh_utr_p")) = True, 0, row("vkwh_utr_p"))
            ldblVKwhFaturadoDev_UltraFP = IIf(IsDBNull(row("vkwh_utr_fp")) = True, 0, row("vkwh_utr_fp"))
            ' vkw_fat_p and vkw_fat_fp are demand values in R$. Together with vkw_fat they make up
            ' dblDemandaAtivoTotR.
            ldblVKWhFat_P = IIf(IsDBNull(row("vkw_fat_p")) = True, 0, row("vkw_fat_p"))
            ldblVKWhFat_FP = IIf(IsDBNull(row("vkw_fat_fp")) = True, 0, row("vkw_fat_fp"))
            ldblVkwkDifFat_P = IIf(IsDBNull(row("vkw_dif_fat_p")) = True, 0, row("vkw_dif_fat_p"))
            ldblVkwkDifFat_FP = IIf(IsDBNull(row("vkw_dif_fat_fp")) = True, 0, row("vkw_dif_fat_fp"))
            ldblVkwkFatUlt_P = IIf(IsDBNull(row("vkw_fatu_p")) = True, 0, row("vkw_fatu_p"))
            ldblVkhFatUlt_In = IIf(IsDBNull(row("vkw_fatu_fp")) = True, 0, row("vkw_fatu_fp"))
            ' The discount and CCEE deviation values are shown negated in row 3, except the cob
            ' (charge) values, which keep their sign.
            ldblVkwkDescProv = IIf(IsDBNull(row("vkw_dsc_prov")) = True, 0, row("vkw_dsc_prov"))
            ldblVkwkDescReal = IIf(IsDBNull(row("vkw_dsc_real")) = True, 0, row("vkw_dsc_real"))
            ldblVkwkDesvDevCCEE = IIf(IsDBNull(row("vkw_dev_ccee")) = True, 0, row("vkw_dev_ccee"))
            ldblVkwkDesvCobCCEE = IIf(IsDBNull(row("vkw_cob_ccee")) = True, 0, row("vkw_cob_ccee"))
            ldblVkhwDescProv = IIf(IsDBNull(row("vkwh_dsc_prov")) = True, 0, row("vkwh_dsc_prov"))
            ldblVkhwDescReal = IIf(IsDBNull(row("vkwh_dsc_real")) = True, 0, row("vkwh_dsc_real"))
            ldblVkhwDesvDevCCEE = IIf(IsDBNull(row("vkwh_dev_ccee")) = True, 0, row("vkwh_dev_ccee"))
            ldblVkhwDesvCobCCEE = IIf(IsDBNull(row("vkwh_cob_ccee")) = True, 0, row("vkwh_cob_ccee"))
            ' The ponta and fora-ponta reactive values are summed into dblConsumidorReativoR for
            ' the first R$ cell and for the difference calculation.
            ldblVkhwConsReat_P = IIf(IsDBNull(row("vconreat_p")) = True, 0, row("vconreat_p"))
            ldblVkhwConsReat_FP = IIf(IsDBNull(row("vconreat_fp")) = True, 0, row("vconreat_fp"))
            ldblVdemReat_P = IIf(IsDBNull(row("vdemreat_p")) = True, 0, row("vdemreat_p"))
            ldblVdemReat_FP = IIf(IsDBNull(row("vdemreat_fp")) = True, 0, row("vdemreat_fp"))
            ' The reverse quantities are kept per period here and totalled in dblKwhReverso. Row 1
            ' displays them negated.
            ldblkwhReverso_Ponta = IIf(IsDBNull(row("qkwh_reversop")) = True, 0, row("qkwh_reversop"))
            ldblkwhReverso_Inter = IIf(IsDBNull(row("qkwh_reversoi")) = True, 0, row("qkwh_reversoi"))
            ldblkwhReverso_FPonta = IIf(IsDBNull(row("qkwh_reversofp")) = True, 0, row("qkwh_reversofp"))
            ' Reverse values in R$ (vkwh_reverso*) make up dblReversoPISCOFINS. They are shown
            ' with their stored sign and also enter both totals below.
            ldblkwhReversoImp_Ponta = IIf(IsDBNull(row("vkwh_reversop")) = True, 0, row("vkwh_reversop"))
            ldblkwhReversoImp_Inter = IIf(IsDBNull(row("vkwh_reversoi")) = True, 0, row("vkwh_reversoi"))
            ldblkwhReversoImp_FPonta = IIf(IsDBNull(row("vkwh_reversofp")) = True, 0, row("vkwh_reversofp"))
            ' The SEFAZ reverse quantities are shown with their stored sign. The SEFAZ reverse
            ' values read below are shown negated.
            ldblkwhReversoSEFAZ_Ponta = IIf(IsDBNull(row("qkwh_reversop_sefaz")) = True, 0, row("qkwh_reversop_sefaz"))
            ldblkwhReversoSEFAZ_Inter = IIf(IsDBNull(row("qkwh_reversoi_sefaz")) = True, 0, row("qkwh_reversoi_sefaz"))
            ldblkwhReversoSEFAZ_FPonta = IIf(IsDBNull(row("qkwh_reversofp_sefaz")) = True, 0, row("qkwh_reversofp_sefaz"))
            ldblKwkReversoImp_Ponta = IIf(IsDBNull(row("vkwh_reversop_sefaz")) = True, 0, row("vkwh_reversop_sefaz"))
            ldblKwkReversoImp_Inter = IIf(IsDBNull(row("vkwh_reversoi_sefaz")) = True, 0, row("vkwh_reversoi_sefaz"))
            ldblKwkReversoImp_FPonta = IIf(IsDBNull(row("vkwh_reversofp_sefaz")) = True, 0, row("vkwh_reversofp_sefaz"))
            ' The value from column tip is what appears under the CIP label, and it is also added
            ' into dblTotal_R.
            ldblTipo = IIf(IsDBNull(row("tip")) = True, 0, row("tip"))
            ldblArredondamento = IIf(IsDBNull(row("sld_arred")) = True, 0, row("sld_arred")) 'Arredondamento
            ' The financial charge from enc_finan is displayed but is not part of dblTotal_R, so
            ' it ends up inside the DIFERENÇA figure.
            ldblEncontroFinanceiro = IIf(IsDBNull(row("enc_finan")) = True, 0, row("enc_finan"))
            ' The ICMS, PIS, COFINS and their ST variants are shown in row 4 and added into both
            ' dblTotal1102 and dblTotal_R.
            ldblicms = IIf(IsDBNull(row("icms")) = True, 0, row("icms"))
            ldblpis = IIf(IsDBNull(row("pis")) = True, 0, row("pis"))
            ldblcofins = IIf(IsDBNull(row("cofins")) = True, 0, row("cofins"))
            ldblicms_st = IIf(IsDBNull(row("icms_st")) = True, 0, row("icms_st"))
            ldblpis_st = IIf(IsDBNull(row("pis_st")) = True, 0, row("pis_st"))
            ldblcofins_st = IIf(IsDBNull(row("cofins_st")) = True, 0, row("cofins_st"))
            ' The tax bases are display-only; none of them takes part in a computed total.
            ldblBasesicms = IIf(IsDBNull(row("baseicms")) = True, 0, row("baseicms"))
            ldblBasepis = IIf(IsDBNull(row("basepis")) = True, 0, row("basepis"))
            ldblBasecofins = IIf(IsDBNull(row("basecofins")) = True, 0, row("basecofins"))
            ldblicmspiscof = IIf(IsDBNull(row("icmspiscof")) = True, 0, row("icmspiscof"))
            ldblisentoicms = IIf(IsDBNull(row("isentoicms")) = True, 0, row("isentoicms"))
            ' diferido is only displayed, in the row 4 bases section.
            ldblDiferido = IIf(IsDBNull(row("diferido")) = True, 0, row("diferido"))
            ldblDifEletrobras = IIf(IsDBNull(row("dif_eltrbr")) = True, 0, row("dif_eltrbr"))
            ldblJuros = IIf(IsDBNull(row("juros")) = True, 0, row("juros"))
            ldblEncargos = IIf(IsDBNull(row("encargo")) = True, 0, row("encargo"))
            ' The value from the must column is shown as EUSD and is one of the components
            ' subtracted from the row total to find the difference.
            ldblUsoSistema = IIf(IsDBNull(row("must")) = True, 0, row("must"))
            ' The total column is the row's own grand total. It is printed as TOTAL and used as
            ' the reference that dblTotal_R is measured against.
            ldblTotal = IIf(IsDBNull(row("total")) = True, 0, row("total"))
            ldblTaxados = IIf(IsDBNull(row("taxados")) = True, 0, row("taxados"))
            ldblDiversos = IIf(IsDBNull(row("diversos")) = True, 0, row("diversos"))
            ldblConvenios = IIf(IsDBNull(row("convenios")) = True, 0, row("convenios"))
            ' The descontos column is shown as SUBVENÇÃO with its stored sign. It is not part of
            ' dblTotal_R.
            ldblDescontos = IIf(IsDBNull(row("descontos")) = True, 0, row("descontos"))
            ' descontos_1 is shown negated as BENEFÍCIO TARIFÁRIO and is subtracted in dblTotal_R.
            ldblDescontos_1 = IIf(IsDBNull(row("descontos_1")) = True, 0, row("descontos_1"))
            ldblRetencao = IIf(IsDBNull(row("retencao")) = True, 0, row("retencao"))
            ldblKwhReversoImpEnergia = IIf(IsDBNull(row("vkwh_reverso_importe")) = True, 0, row("vkwh_reverso_importe"))
            ldblValorReverso = IIf(IsDBNull(row("VALOR_REVERSO")) = True, 0, row("VALOR_REVERSO"))
            ' desconto_must is shown negated as DESC.EUSD and also enters dblTotal_R negated.
            ldblDescontoMust = IIf(IsDBNull(row("desconto_must")) = True, 0, row("desconto_must"))

            ' The kwh_faturado_* quantities are a second per-period source. Each is added to the
            ' matching period cell and to the consumed and billed totals.
            ldblkwh_faturado_Ponta = IIf(IsDBNull(row("kwh_faturado_Ponta")) = True, 0, row("kwh_faturado_Ponta"))
            ldblkwh_faturado_Intermediaria = IIf(IsDBNull(row("kwh_faturado_Intermediaria")) = True, 0, row("kwh_faturado_Intermediaria"))
            ldblkwh_faturado_Fora_Ponta = IIf(IsDBNull(row("kwh_faturado_Fora_Ponta")) = True, 0, row("kwh_faturado_Fora_Ponta"))

            ' The vlr_faturado_* values are the R$ counterpart of the kwh_faturado_* quantities.
            ' They are added into the energy R$ cells and into both computed totals.
            ldblvlr_faturado_Ponta = IIf(IsDBNull(row("vlr_faturado_Ponta")) = True, 0, row("vlr_faturado_Ponta"))
            ldblvlr_faturado_Intermediaria = IIf(IsDBNull(row("vlr_faturado_Intermediaria")) = True, 0, row("vlr_faturado_Intermediaria"))
            ldblvlr_faturado_Fora_Ponta = IIf(IsDBNull(row("vlr_faturado_Fora_Ponta")) = True, 0, row("vlr_faturado_Fora_Ponta"))

            ' The value from valor_diversos_impostos is shown as DIVERSOS (IMPOSTOS) and
            ' subtracted when computing dblTotal_R.
            ldblValorDiversos = IIf(IsDBNull(row("valor_diversos_impostos")) = True, 0, row("valor_diversos_impostos"))

            ' Each period part is passed through Arredondar with 2 before summing, so these totals
            ' equal the sum of the printed period cells.
            dblReversoPISCOFINS = Arredondar(ldblkwhReversoImp_Ponta, 2) + Arredondar(ldblkwhReversoImp_Inter, 2) + Arredondar(ldblkwhReversoImp_FPonta, 2)
            ' This is the reverse quantity total, which row 1 prints negated. For example, parts
            ' 10, 5 and 0 give 15, printed as -15.00.
            dblKwhReverso = Arredondar(ldblkwhReverso_Ponta, 2) + Arredondar(ldblkwhReverso_Inter, 2) + Arredondar(ldblkwhReverso_FPonta, 2)
            dblReversoSefaz = Arredondar(ldblkwhReversoSEFAZ_Ponta, 2) + Arredondar(ldblkwhReversoSEFAZ_Inter, 2) + Arredondar(ldblkwhReversoSEFAZ_FPonta, 2)
            ' The total of the SEFAZ reverse values; the R$ group prints it negated.
            dblValorReversoSefaz = Arredondar(ldblKwkReversoImp_Ponta, 2) + Arredondar(ldblKwkReversoImp_Inter, 2) + Arredondar(ldblKwkReversoImp_FPonta, 2)

            ' The consumer count comes from llngNconsFimAno instead of the row's ncons in one case
            ' only. All of the following must hold: the period runs from month 01 to month 12, the
            ' group's first two characters after Trim are AB, and lstrTotGeral is exactly TOTAL
            ' GERAL. And, not AndAlso, is used, so every operand is evaluated.
            If VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex) = "01" And VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex) = "12" And Strings.Left(Trim(astrGrupo), 2) = "AB" _
                   And lstrTotGeral = "TOTAL GERAL" Then
                strCol(1, 1) = "Nº CONSUMIDORES:"
                ' The format #,##0 prints a whole number with thousands separators.
                strCol(1, 2) = VB6.Format(llngNconsFimAno, "#,##0")
            Else
                strCol(1, 1) = "Nº CONSUMIDORES:"
                ' Every other row uses ncons from the current DataRow.
                strCol(1, 2) = VB6.Format(ldblConsumidor, "#,##0")
            End If
            ' Row 1 holds quantities. Odd indexes are labels and even indexes are the formatted
            ' values, for 60 cells in all.
            strCol(1, 3) = "Kwh CONSUMIDO:"
            ' The consumed figure is built from the billed ponta and fora-ponta quantities plus
            ' qkwh_cons and the three kwh_faturado_* parts. It is not built from any per-period
            ' consumed column.
            strCol(1, 4) = VB6.Format(Arredondar(ldblKWHFaturado_P, 2) + Arredondar(ldblKWHFaturado_FP, 2) + Arredondar(ldblKWHConsumido, 2) + (ldblkwh_faturado_Ponta + ldblkwh_faturado_Intermediaria + ldblkwh_faturado_Fora_Ponta), "#,##0.00")
            strCol(1, 5) = "Kwh FATURADO:"
            ' Billed kWh is the ponta, fora-ponta and undivided qkwh_fat quantities plus all three
            ' kwh_faturado_* parts. For example, P 100, FP 300, fat 50 and extra parts 10, 20 and
            ' 30 give 510.00.
            strCol(1, 6) = VB6.Format(Arredondar(ldblKWHFaturado_P, 2) + Arredondar(ldblKWHFaturado_FP, 2) + Arredondar(ldblKWHFaturado, 2) + (ldblkwh_faturado_Ponta + ldblkwh_faturado_Intermediaria + ldblkwh_faturado_Fora_Ponta), "#,##0.00")
            strCol(1, 7) = "Kwh FAT. PONTA:"
            ' Ponta combines the two ponta sources. The intermediate cell below has only
            ' kwh_faturado_Intermediaria, because qkwh_fat_i is not displayed.
            strCol(1, 8) = VB6.Format(Arredondar(ldblKWHFaturado_P, 2) + Arredondar(ldblkwh_faturado_Ponta, 2), "#,##0.00")
            strCol(1, 9) = "Kwh FAT. INTER:"
            strCol(1, 10) = VB6.Format(Arredondar(ldblkwh_faturado_Intermediaria, 2), "#,##0.00")
            strCol(1, 11) = "Kwh FAT. F.PONTA:"
            ' The undivided qkwh_fat is counted here with fora ponta. With the numbers above, 300
            ' + 50 + 30 = 380.00, so ponta (110) + inter (20) + fora ponta (380) matches the
            ' 510.00 billed total.
            strCol(1, 12) = VB6.Format(Arredondar(ldblKWHFaturado_FP, 2) + Arredondar(ldblKWHFaturado, 2) + Arredondar(ldblkwh_faturado_Fora_Ponta, 2), "#,##0.00")

            strCol(1, 13) = "Kw FATURADO:"
            ' Each demand block shows the sum first and then its two parts, and each part is
            ' passed through Arredondar before adding, so the total matches its printed parts.
            strCol(1, 14) = VB6.Format(Arredondar(ldblKwkFaturado_P, 2) + Arredondar(ldblKwkFaturado_FP, 2), "#,##0.00")
            strCol(1, 15) = "Kw FAT. PONTA:"
            strCol(1, 16) = VB6.Format(Arredondar(ldblKwkFaturado_P, 2), "#,##0.00")
            strCol(1, 17) = "Kw FAT. F.PONTA:"
            strCol(1, 18) = VB6.Format(Arredondar(ldblKwkFaturado_FP, 2), "#,##0.00")

            strCol(1, 19) = "Kw DIF. FATURADO:"
            ' The difference block reads qkw_dif_fat_* and follows the same total-then-parts
            ' layout.
            strCol(1, 20) = VB6.Format(Arredondar(ldblkwkDifFat_P, 2) + Arredondar(ldblkwkDifFat_FP, 2), "#,##0.00")
            strCol(1, 21) = "Kw DIF. PONTA:"
            strCol(1, 22) = VB6.Format(Arredondar(ldblkwkDifFat_P, 2), "#,##0.00")
            strCol(1, 23) = "Kw DIF. F.PONTA:"
            strCol(1, 24) = VB6.Format(Arredondar(ldblkwkDifFat_FP, 2), "#,##0.00")

            strCol(1, 25) = "Kw ULT. TOTAL:"
            ' The ULT fora-ponta part comes from qkw_fatu_fp, held in ldblKwkFatUlt_In.
            strCol(1, 26) = VB6.Format(Arredondar(ldblKwkFatUlt_P, 2) + Arredondar(ldblKwkFatUlt_In, 2), "#,##0.00")
            strCol(1, 27) = "Kw ULT. PONTA:"
            strCol(1, 28) = VB6.Format(Arredondar(ldblKwkFatUlt_P, 2), "#,##0.00")
            strCol(1, 29) = "Kw ULT. F.PONTA:"
            strCol(1, 30) = VB6.Format(Arredondar(ldblKwkFatUlt_In, 2), "#,##0.00")

            strCol(1, 31) = "ENC. FATURADO:"
            ' The ENC. FATURADO cells read the *_liv quantity columns.
            strCol(1, 32) = VB6.Format(Arredondar(ldblKwkFatLiv_P, 2) + Arredondar(ldblKwkFatLiv_FP, 2), "#,##0.00")
            strCol(1, 33) = "ENCARGO PONTA:"
            strCol(1, 34) = VB6.Format(Arredondar(ldblKwkFatLiv_P, 2), "#,##0.00")
            strCol(1, 35) = "ENCARGO F.PONTA:"
            strCol(1, 36) = VB6.Format(Arredondar(ldblKwkFatLiv_FP, 2), "#,##0.00")

            strCol(1, 37) = "RECEITA BAN TOTAL:"
            ' The bandeira total adds the undivided qkwh_fat_ban to the three period parts, and
            ' the FP cell below includes it as well.
            strCol(1, 38) = VB6.Format(Arredondar(ldblKWHFatBan_P, 2) + Arredondar(ldblKWHFatBan_I, 2) + Arredondar(ldblKWHFatBan_FP, 2) + Arredondar(ldblKWHFatBan, 2), "#,##0.00")
            strCol(1, 39) = "RECEITA BAN P:"
            strCol(1, 40) = VB6.Format(Arredondar(ldblKWHFatBan_P, 2), "#,##0.00")
            strCol(1, 41) = "RECEITA BAN I:"
            strCol(1, 42) = VB6.Format(Arredondar(ldblKWHFatBan_I, 2), "#,##0.00")
            strCol(1, 43) = "RECEITA BAN FP:"
            strCol(1, 44) = VB6.Format(Arredondar(ldblKWHFatBan_FP, 2) + Arredondar(ldblKWHFatBan, 2), "#,##0.00")

            strCol(1, 45) = "REVERSO TOTAL:"
            ' Reverse quantities are negated only for display. dblKwhReverso itself is not used in
            ' any total.
            strCol(1, 46) = VB6.Format(Arredondar(dblKwhReverso, 2) * (-1), "#,##0.00")
            strCol(1, 47) = "REVERSO PONTA:"
            strCol(1, 48) = VB6.Format(Arredondar(ldblkwhReverso_Ponta, 2) * (-1), "#,##0.00")
            strCol(1, 49) = "REVERSO INTER.:"
            strCol(1, 50) = VB6.Format(Arredondar(ldblkwhReverso_Inter, 2) * (-1), "#,##0.00")
            strCol(1, 51) = "REVERSO F.PONTA:"
            strCol(1, 52) = VB6.Format(Arredondar(ldblkwhReverso_FPonta, 2) * (-1), "#,##0.00")

            strCol(1, 53) = "REV.SEFAZ TOTAL:"
            ' SEFAZ reverse quantities keep their stored sign.
            strCol(1, 54) = VB6.Format(Arredondar(dblReversoSefaz, 2), "#,##0.00")
            strCol(1, 55) = "REV.SEFAZ PONTA:"
            strCol(1, 56) = VB6.Format(Arredondar(ldblkwhReversoSEFAZ_Ponta, 2), "#,##0.00")
            strCol(1, 57) = "REV.SEFAZ INTER.:"
            strCol(1, 58) = VB6.Format(Arredondar(ldblkwhReversoSEFAZ_Inter, 2), "#,##0.00")
            strCol(1, 59) = "REV.SEFAZ F.PONTA:"
            strCol(1, 60) = VB6.Format(Arredondar(ldblkwhReversoSEFAZ_FPonta, 2), "#,##0.00")

            ' Row 2 holds R$ values. Its cell k lines up with row 1 cell k+2, because this extra
            ' reactive pair comes first. For example, 2,4 is the R$ counterpart of Kwh FATURADO at
            ' 1,6.
            strCol(2, 1) = "CONS.REATIVO R$: "
            strCol(2, 2) = VB6.Format(Arredondar(ldblVkhwConsReat_P, 2) + Arredondar(ldblVkhwConsReat_FP, 2), "#,##0.00")
            ' Arredondar is applied here exactly as for the printed cell, so the subtotal matches
            ' what is shown.
            Dim dblConsumidorReativoR As Double = Arredondar(ldblVkhwConsReat_P, 2) + Arredondar(ldblVkhwConsReat_FP, 2) 'totaliza para fazer parte do Valor Total R$
            strCol(2, 3) = "R$:"
            ' The energy R$ total is the ponta, fora-ponta and undivided vkwh_fat values plus the
            ' three vlr_faturado_* values. The vlr_ parts are summed before Arredondar is applied
            ' once. The same expression is reused as dblTotalKwh.
            strCol(2, 4) = VB6.Format(Arredondar(ldblVKwhFaturado_P, 2) + Arredondar(ldblVKwhFaturado_FP, 2) + Arredondar(ldblVKwhFaturado, 2) + Arredondar(ldblvlr_faturado_Ponta + ldblvlr_faturado_Intermediaria + ldblvlr_faturado_Fora_Ponta, 2), "#,##0.00")
            strCol(2, 5) = "R$:"
            ' Ponta R$ uses both ponta sources, mirroring the quantity cell at 1,8.
            strCol(2, 6) = VB6.Format(Arredondar(ldblVKwhFaturado_P, 2) + Arredondar(ldblvlr_faturado_Ponta, 2), "#,##0.00")
            strCol(2, 7) = "R$:"
            strCol(2, 8) = VB6.Format(Arredondar(ldblvlr_faturado_Intermediaria, 2), "#,##0.00")
            strCol(2, 9) = "R$:"
            ' The undivided vkwh_fat is counted with fora ponta, mirroring quantity cell 1,12.
            strCol(2, 10) = VB6.Format(Arredondar(ldblVKwhFaturado_FP, 2) + Arredondar(ldblVKwhFaturado, 2) + Arredondar(ldblvlr_faturado_Fora_Ponta, 2), "#,##0.00")

            strCol(2, 11) = "R$:"
            ' The demand R$ total includes the undivided vkw_fat, although the two part cells that
            ' follow show only ponta and fora ponta.
            strCol(2, 12) = VB6.Format(Arredondar(ldblVKWhFat_P, 2) + Arredondar(ldblVKWhFat_FP, 2) + Arredondar(ldblVkwkFaturado, 2), "#,##0.00")
            strCol(2, 13) = "R$:"
            strCol(2, 14) = VB6.Format(Arredondar(ldblVKWhFat_P, 2), "#,##0.00")
            strCol(2, 15) = "R$:"
            strCol(2, 16) = VB6.Format(Arredondar(ldblVKWhFat_FP, 2), "#,##0.00")
            ' This subtotal is kept for dblTotal_R and has the same value as cell 2,12.
            Dim dblDemandaAtivoTotR As Double = Arredondar(ldblVKWhFat_P, 2) + Arredondar(ldblVKWhFat_FP, 2) + Arredondar(ldblVkwkFaturado, 2) 'totaliza para fazer parte do Valor Total R$

            strCol(2, 17) = "R$:"
            strCol(2, 18) = VB6.Format(Arredondar(ldblVkwkDifFat_P, 2) + Arredondar(ldblVkwkDifFat_FP, 2), "#,##0.00")
            strCol(2, 19) = "R$:"
            strCol(2, 20) = VB6.Format(Arredondar(ldblVkwkDifFat_P, 2), "#,##0.00")
            strCol(2, 21) = "R$:"
            strCol(2, 22) = VB6.Format(Arredondar(ldblVkwkDifFat_FP, 2), "#,##0.00")
            ' This subtotal is kept for dblTotal_R and has the same value as cell 2,18.
            Dim dblFaturamentoKWDemandaTotR As Double = Arredondar(ldblVkwkDifFat_P, 2) + Arredondar(ldblVkwkDifFat_FP, 2)

            strCol(2, 23) = "R$:"
            strCol(2, 24) = VB6.Format(Arredondar(ldblVkwkFatUlt_P, 2) + Arredondar(ldblVkhFatUlt_In, 2), "#,##0.00")
            strCol(2, 25) = "R$:"
            strCol(2, 26) = VB6.Format(Arredondar(ldblVkwkFatUlt_P, 2), "#,##0.00")
            strCol(2, 27) = "R$:"
            strCol(2, 28) = VB6.Format(Arredondar(ldblVkhFatUlt_In, 2), "#,##0.00")
            ' This subtotal is kept for dblTotal_R and has the same value as cell 2,24.
            Dim dblKwDemandaUlt As Double = Arredondar(ldblVkwkFatUlt_P, 2) + Arredondar(ldblVkhFatUlt_In, 2)
            strCol(2, 29) = "R$:"
            strCol(2, 30) = VB6.Format(Arredondar(ldblVKwhFatLiv_P, 2) + Arredondar(ldblVKwhFatLiv_FP, 2), "#,##0.00")
            strCol(2, 31) = "R$:"
            strCol(2, 32) = VB6.Format(Arredondar(ldblVKwhFatLiv_P, 2), "#,##0.00")
            strCol(2, 33) = "R$:"
            strCol(2, 34) = VB6.Format(Arredondar(ldblVKwhFatLiv_FP, 2), "#,##0.00")
            ' This subtotal is kept for dblTotal_R and has the same value as cell 2,30.
            Dim dblkwComercializacaoTotR As Double = Arredondar(ldblVKwhFatLiv_P, 2) + Arredondar(ldblVKwhFatLiv_FP, 2)

            strCol(2, 35) = "R$:"
            ' The bandeira R$ total includes the undivided vkwh_fat_ban. None of these bandeira
            ' values is part of dblTotal_R.
            strCol(2, 36) = VB6.Format(Arredondar(ldblVKwhFatBan_P, 2) + Arredondar(ldblVKwhFatBan_I, 2) + Arredondar(ldblVKwhFatBan_FP, 2) + Arredondar(ldblVKwhFatBan, 2), "#,##0.00")
            strCol(2, 37) = "R$:"
            strCol(2, 38) = VB6.Format(Arredondar(ldblVKwhFatBan_P, 2), "#,##0.00")
            strCol(2, 39) = "R$:"
            strCol(2, 40) = VB6.Format(Arredondar(ldblVKwhFatBan_I, 2), "#,##0.00")
            strCol(2, 41) = "R$:"
            strCol(2, 42) = VB6.Format(Arredondar(ldblVKwhFatBan_FP, 2) + Arredondar(ldblVKwhFatBan, 2), "#,##0.00")
            strCol(2, 43) = "R$:"
            ' The reverse R$ total is printed with its stored sign. It pairs with the negated
            ' reverse quantity at 1,46.
            strCol(2, 44) = VB6.Format(Arredondar(dblReversoPISCOFINS, 2), "#,##0.00")

            strCol(2, 45) = "R$:"
            ' The period reverse values are also printed unchanged in sign.
            strCol(2, 46) = VB6.Format(Arredondar(ldblkwhReversoImp_Ponta, 2), "#,##0.00")
            strCol(2, 47) = "R$:"
            strCol(2, 48) = VB6.Format(Arredondar(ldblkwhReversoImp_Inter, 2), "#,##0.00")
            strCol(2, 49) = "R$:"
            strCol(2, 50) = VB6.Format(Arredondar(ldblkwhReversoImp_FPonta, 2), "#,##0.00")
            strCol(2, 51) = "R$:"
            ' The SEFAZ reverse values are negated before Arredondar is applied, unlike the cells
            ' above. They are not part of either computed total.
            strCol(2, 52) = VB6.Format(Arredondar(dblValorReversoSefaz * (-1), 2), "#,##0.00")
            strCol(2, 53) = "R$:"
            strCol(2, 54) = VB6.Format(Arredondar(ldblKwkReversoImp_Ponta * (-1), 2), "#,##0.00")
            strCol(2, 55) = "R$:"
            strCol(2, 56) = VB6.Format(Arredondar(ldblKwkReversoImp_Inter * (-1), 2), "#,##0.00")
            strCol(2, 57) = "R$:"
            strCol(2, 58) = VB6.Format(Arredondar(ldblKwkReversoImp_FPonta * (-1), 2), "#,##0.00")

            ' Row 3 holds other charges and discounts in label/value pairs, 42 cells in all.
            strCol(3, 1) = "CONVENIOS R$:"
            strCol(3, 2) = VB6.Format(Arredondar(ldblConvenios, 2), "#,##0.00")
            strCol(3, 3) = "DIVERSOS R$:"
            strCol(3, 4) = VB6.Format(Arredondar(ldblDiversos, 2), "#,##0.00")
            strCol(3, 5) = "TAXADOS R$:"
            strCol(3, 6) = VB6.Format(Arredondar(ldblTaxados, 2), "#,##0.00")
            strCol(3, 7) = "SUBVENÇÃO R$:"
            strCol(3, 8) = VB6.Format(Arredondar(ldblDescontos, 2), "#,##0.00")
            strCol(3, 9) = "BENEFÍCIO TARIFÁRIO R$:"
            ' Benefits and discounts are printed negated so they read as deductions.
            strCol(3, 10) = VB6.Format(Arredondar(ldblDescontos_1, 2) * (-1), "#,##0.00")
            strCol(3, 11) = "CIP R$:"
            ' CIP is filled from the value read from column tip.
            strCol(3, 12) = VB6.Format(Arredondar(ldblTipo, 2), "#,##0.00")
            strCol(3, 13) = "ENC.FINANC. R$:"
            strCol(3, 14) = VB6.Format(Arredondar(ldblEncontroFinanceiro, 2), "#,##0.00")

            strCol(3, 15) = "JUROS R$:"
            strCol(3, 16) = VB6.Format(Arredondar(ldblJuros, 2), "#,##0.00")
            strCol(3, 17) = "DIF.ELETR. R$:"
            strCol(3, 18) = VB6.Format(Arredondar(ldblDifEletrobras, 2), "#,##0.00")
            strCol(3, 19) = "ENCARGO R$:"
            strCol(3, 20) = VB6.Format(Arredondar(ldblEncargos, 2), "#,##0.00")
            strCol(3, 21) = "EUSD R$:"
            strCol(3, 22) = VB6.Format(Arredondar(ldblUsoSistema, 2), "#,##0.00")
            strCol(3, 23) = "kW DES.PROV. R$:"
            ' The kW and kWh provisional, real and deviation-return values are all printed
            ' negated.
            strCol(3, 24) = VB6.Format(Arredondar(ldblVkwkDescProv, 2) * (-1), "#,##0.00")
            strCol(3, 25) = "kW DES.REAL R$:"
            strCol(3, 26) = VB6.Format(Arredondar(ldblVkwkDescReal, 2) * (-1), "#,##0.00")
            strCol(3, 27) = "kW DEV.DIF. R$:"
            strCol(3, 28) = VB6.Format(Arredondar(ldblVkwkDesvDevCCEE, 2) * (-1), "#,##0.00")
            strCol(3, 29) = "kW COB.DIF. R$:"
            ' The kW and kWh CCEE charge (cob) values keep their stored sign.
            strCol(3, 30) = VB6.Format(Arredondar(ldblVkwkDesvCobCCEE, 2), "#,##0.00")
            strCol(3, 31) = "kWh DES.PROV. R$:"
            strCol(3, 32) = VB6.Format(Arredondar(ldblVkhwDescProv, 2) * (-1), "#,##0.00")
            strCol(3, 33) = "kWh DES.REAL R$:"
            strCol(3, 34) = VB6.Format(Arredondar(ldblVkhwDescReal, 2) * (-1), "#,##0.00")
            strCol(3, 35) = "kWh DEV.DIF. R$:"
            strCol(3, 36) = VB6.Format(Arredondar(ldblVkhwDesvDevCCEE, 2) * (-1), "#,##0.00")
            strCol(3, 37) = "kWh COB.DIF. R$:"
            strCol(3, 38) = VB6.Format(Arredondar(ldblVkhwDesvCobCCEE, 2), "#,##0.00")
            strCol(3, 39) = "DESC.EUSD R$:"
            ' The EUSD discount is printed negated.
            strCol(3, 40) = VB6.Format(Arredondar(ldblDescontoMust, 2) * (-1), "#,##0.00")
            strCol(3, 41) = "EUSDg kW: R$:"
            ' This cell under the EUSDg kW R$ label shows ldblKwkFaturado, the value of qkw_fat.
            strCol(3, 42) = VB6.Format(Arredondar(ldblKwkFaturado, 2), "#,##0.00")

            dblEncTot = Arredondar(dblReversoPISCOFINS, 2) + Arredondar(dblValorReversoSefaz, 2)

            ' Company revenue is built in four stages, and the running sum is passed through
            ' Arredondar again at each stage. This stage takes the per-period energy values:
            ' faturado, bandeira, liv, dev and utr.
            dblTotalFatKW = Arredondar(ldblVKwhFaturado_P, 2) + Arredondar(ldblVKwhFaturado_I, 2) + Arredondar(ldblVKwhFaturado_FP, 2) + Arredondar(ldblVKwhFatBan_P, 2) + Arredondar(ldblVKwhFatBan_I, 2) + Arredondar(ldblVKwhFatBan_FP, 2) + Arredondar(ldblVKwhFatLiv_P, 2) + Arredondar(ldblVKwhFatLiv_FP, 2) + Arredondar(ldblVKwhFaturadoDev_P, 2) + Arredondar(ldblVKwhFaturadoDev_FP, 2) + Arredondar(ldblVKwhFaturadoDev_Ultra, 2) + Arredondar(ldblVKwhFaturadoDev_UltraFP, 2)
            ' This stage adds the undivided energy and bandeira values and all the demand values:
            ' faturado, difference and ULT.
            dblTotalFatKW = Arredondar(dblTotalFatKW, 2) + Arredondar(ldblVKwhFaturado, 2) + Arredondar(ldblVKwhFatBan, 2) + Arredondar(ldblVKWhFat_P, 2) + Arredondar(ldblVKWhFat_FP, 2) + Arredondar(ldblVkwkFaturado, 2) + Arredondar(ldblVkwkDifFat_P, 2) + Arredondar(ldblVkwkDifFat_FP, 2) + Arredondar(ldblVkwkFatUlt_P, 2) + Arredondar(ldblVkhFatUlt_In, 2)
            ' This stage adds both the split reactive values and the undivided vconreat and
            ' vdemreat.
            dblTotalFatKW = Arredondar(dblTotalFatKW, 2) + (Arredondar(ldblVkhwConsReat_P, 2) + Arredondar(ldblVkhwConsReat_FP, 2) + Arredondar(ldblVdemReat_P, 2) + Arredondar(ldblVdemReat_FP, 2) + Arredondar(ldblConsumReat, 2) + Arredondar(ldblDemReat, 2))
            ' This stage adds the three vlr_faturado_* values.
            dblTotalFatKW = Arredondar(dblTotalFatKW, 2) + (Arredondar(ldblvlr_faturado_Ponta, 2) + Arredondar(ldblvlr_faturado_Intermediaria, 2) + Arredondar(ldblvlr_faturado_Fora_Ponta, 2))
            'Subtraí R$ Reversos
            dblTotalFatKW = Arredondar(dblTotalFatKW, 2) - Arredondar(dblReversoPISCOFINS, 2) * (-1)

            ' This is company revenue plus the six tax amounts, printed as TOTAL 1102.1.
            dblTotal1102 = Arredondar(dblTotalFatKW, 2) + Arredondar(ldblicms, 2) + Arredondar(ldblpis, 2) + Arredondar(ldblcofins, 2) + Arredondar(ldblicms_st, 2) + Arredondar(ldblpis_st, 2) + Arredondar(ldblcofins_st, 2)

            'Cálculo da diferença
            dblTotalKwh = Arredondar(ldblVKwhFaturado_P, 2) + Arredondar(ldblVKwhFaturado_FP, 2) + Arredondar(ldblVKwhFaturado, 2) + Arredondar(ldblvlr_faturado_Ponta + ldblvlr_faturado_Intermediaria + ldblvlr_faturado_Fora_Ponta, 2)
            ' This sums the components that are explained separately: energy, taxes, CIP,
            ' convenios, diversos, taxados, the reactive, demand, difference, ULT and liv
            ' subtotals, and EUSD. It then adds the charge values and subtracts the negated
            ' discounts, valor_diversos_impostos and descontos_1. As on the line above, - x * (-1)
            ' adds x. Juros, encargos, enc_finan, dif_eltrbr, descontos and the bandeira values
            ' are not included.
            dblTotal_R = dblTotalKwh + (Arredondar(ldblicms, 2) + Arredondar(ldblpis, 2) + Arredondar(ldblcofins, 2) + Arredondar(ldblicms_st, 2) + Arredondar(ldblpis_st, 2) + Arredondar(ldblcofins_st, 2) + Arredondar(ldblTipo, 2) + Arredondar(ldblConvenios, 2) + Arredondar(ldblDiversos, 2) + Arredondar(ldblTaxados, 2) + Arredondar(dblConsumidorReativoR, 2) + Arredondar(dblDemandaAtivoTotR, 2) + Arredondar(dblFaturamentoKWDemandaTotR, 2) + Arredondar(dblKwDemandaUlt, 2) + Arredondar(dblkwComercializacaoTotR, 2) + Arredondar(ldblUsoSistema, 2)) + Arredondar(ldblVkwkDescProv, 2) * (-1) + Arredondar(ldblVkwkDesvDevCCEE, 2) * (-1) + Arredondar(ldblDescontoMust, 2) * (-1) + Arredondar(ldblVkwkDesvCobCCEE, 2) + Arredondar(ldblVkhwDescProv, 2) * (-1) + Arredondar(ldblVkhwDesvDevCCEE, 2) * (-1) + Arredondar(ldblVkhwDescReal, 2) * (-1) - Arredondar(ldblValorDiversos, 2) - Arredondar(dblReversoPISCOFINS, 2) * (-1) - Arredondar(ldblDescontos_1, 2)
            ' If the row total is 1500.00 and the summed components come to 1450.00, DIFERENÇA
            ' becomes 50.00. A negative result means the components exceed the row total.
            dblTotal_R = ldblTotal - dblTotal_R 'achar o valor que vai nos outros encargos
            dblTotal_R = Arredondar(dblTotal_R, 2)

            ' Row 4 holds taxes, totals, bases and the difference, 38 cells in all.
            strCol(4, 1) = "ICMS R$:"
            strCol(4, 2) = VB6.Format(Arredondar(ldblicms, 2), "#,##0.00")
            strCol(4, 3) = "PIS R$:"
            strCol(4, 4) = VB6.Format(Arredondar(ldblpis, 2), "#,##0.00")
            strCol(4, 5) = "COFINS R$:"
            strCol(4, 6) = VB6.Format(Arredondar(ldblcofins, 2), "#,##0.00")
            strCol(4, 7) = "ICMS/PIS/COF R$:"
            ' This combined cell is the sum of the three individually printed tax values, not the
            ' icmspiscof column.
            strCol(4, 8) = VB6.Format(Arredondar(ldblicms, 2) + Arredondar(ldblpis, 2) + Arredondar(ldblcofins, 2), "#,##0.00")
            strCol(4, 9) = "ICMS-ST R$:"
            strCol(4, 10) = VB6.Format(Arredondar(ldblicms_st, 2), "#,##0.00")
            strCol(4, 11) = "PIS-ST R$:"
            strCol(4, 12) = VB6.Format(Arredondar(ldblpis_st, 2), "#,##0.00")
            strCol(4, 13) = "COFINS-ST R$:"
            strCol(4, 14) = VB6.Format(Arredondar(ldblcofins_st, 2), "#,##0.00")
            strCol(4, 15) = "TRIB.ST R$:"
            ' The ST total is likewise the sum of its three printed parts.
            strCol(4, 16) = VB6.Format(Arredondar(ldblicms_st, 2) + Arredondar(ldblpis_st, 2) + Arredondar(ldblcofins_st, 2), "#,##0.00")

            strCol(4, 17) = "REC.COMPANH. R$:"
            ' REC.COMPANH. prints dblTotalFatKW, so any change to the four accumulation stages
            ' above changes this cell directly.
            strCol(4, 18) = VB6.Format(Arredondar(dblTotalFatKW, 2), "#,##0.00")
            strCol(4, 19) = "TOTAL 1102.1 R$:"
            strCol(4, 20) = VB6.Format(Arredondar(dblTotal1102, 2), "#,##0.00")

            strCol(4, 21) = "TOTAL R$:"
            ' TOTAL prints the row's own total column, not a value computed here.
            strCol(4, 22) = VB6.Format(Arredondar(ldblTotal, 2), "#,##0.00")

            'BASES
            strCol(4, 23) = "BASE ICMS R$:"
            strCol(4, 24) = VB6.Format(Arredondar(ldblBasesicms, 2), "#,##0.00")
            strCol(4, 25) = "BASE PIS R$:"
            strCol(4, 26) = VB6.Format(Arredondar(ldblBasepis, 2), "#,##0.00")
            strCol(4, 27) = "BASE COFINS R$:"
            strCol(4, 28) = VB6.Format(Arredondar(ldblBasecofins, 2), "#,##0.00")
            strCol(4, 29) = "DIFERIDO R$:"
            strCol(4, 30) = VB6.Format(Arredondar(ldblDiferido, 2), "#,##0.00")
            strCol(4, 31) = "ISENTO R$:"
            strCol(4, 32) = VB6.Format(Arredondar(ldblisentoicms, 2), "#,##0.00")

            strCol(4, 33) = "RETENÇÃO R$:"
            ' Retention is printed negated.
            strCol(4, 34) = VB6.Format(Arredondar(ldblRetencao, 2) * (-1), "#,##0.00")

            strCol(4, 35) = "DIFERENÇA R$:"
            ' DIFERENÇA is the residual computed above.
            strCol(4, 36) = VB6.Format(Arredondar(dblTotal_R, 2), "#,##0.00")

            strCol(4, 37) = "DIVERSOS (IMPOSTOS) R$:"
            strCol(4, 38) = VB6.Format(Arredondar(ldblValorDiversos, 2), "#,##0.00")

            'Testa se existe a Empresa antes de imprimir o Logo
            oEmpresa = oBllEmpresa.Select(oEntidadeEmpresa)
            If oEmpresa.Count <> 0 Then
                ' If several company rows come back, the loop keeps overwriting LogoTIpo, so the
                ' last one wins.
                For Each oRowEmpresa As ENTIDADE.entidadeEmpresa In oEmpresa
                    LogoTIpo = oRowEmpresa.LOGOTIPO
                Next
            End If

            ' The values are added positionally. The order is row 1 cells 1–60, row 2 cells 1–58,
            ' row 3 cells 1–42 and row 4 cells 1–38, followed by the header title, header group,
            ' group, tit, company name, address, phone plus " - " plus site, and the logo. That
            ' makes 206 values, and dt_Relatorio_1's columns must follow this exact order.
            dt_Relatorio_1.Rows.Add(strCol(1, 1), strCol(1, 2), strCol(1, 3), strCol(1, 4), strCol(1, 5), strCol(1, 6), strCol(1, 7), strCol(1, 8), strCol(1, 9), strCol(1, 10), strCol(1, 11), strCol(1, 12), strCol(1, 13), strCol(1, 14), strCol(1, 15), strCol(1, 16), strCol(1, 17), strCol(1, 18), strCol(1, 19), strCol(1, 20), strCol(1, 21), strCol(1, 22), strCol(1, 23), strCol(1, 24), strCol(1, 25), strCol(1, 26), strCol(1, 27), strCol(1, 28), strCol(1, 29), strCol(1, 30), strCol(1, 31), strCol(1, 32), strCol(1, 33), strCol(1, 34), strCol(1, 35), strCol(1, 36), strCol(1, 37), strCol(1, 38), strCol(1, 39), strCol(1, 40), strCol(1, 41), strCol(1, 42), strCol(1, 43), strCol(1, 44), strCol(1, 45), strCol(1, 46), strCol(1, 47), strCol(1, 48), strCol(1, 49), strCol(1, 50), strCol(1, 51), strCol(1, 52), strCol(1, 53), strCol(1, 54), strCol(1, 55), strCol(1, 56), strCol(1, 57), strCol(1, 58), strCol(1, 59), strCol(1, 60),
                           strCol(2, 1), strCol(2, 2), strCol(2, 3), strCol(2, 4), strCol(2, 5), strCol(2, 6), strCol(2, 7), strCol(2, 8), strCol(2, 9), strCol(2, 10), strCol(2, 11), strCol(2, 12), strCol(2, 13), strCol(2, 14), strCol(2, 15), strCol(2, 16), strCol(2, 17), strCol(2, 18), strCol(2, 19), strCol(2, 20), strCol(2, 21), strCol(2, 22), strCol(2, 23), strCol(2, 24), strCol(2, 25), strCol(2, 26), strCol(2, 27), strCol(2, 28), strCol(2, 29), strCol(2, 30), strCol(2, 31), strCol(2, 32), strCol(2, 33), strCol(2, 34), strCol(2, 35), strCol(2, 36), strCol(2, 37), strCol(2, 38), strCol(2, 39), strCol(2, 40), strCol(2, 41), strCol(2, 42), strCol(2, 43), strCol(2, 44), strCol(2, 45), strCol(2, 46), strCol(2, 47), strCol(2, 48), strCol(2, 49), strCol(2, 50), strCol(2, 51), strCol(2, 52), strCol(2, 53), strCol(2, 54), strCol(2, 55), strCol(2, 56), strCol(2, 57), strCol(2, 58),
                           strCol(3, 1), strCol(3, 2), strCol(3, 3), strCol(3, 4), strCol(3, 5), strCol(3, 6), strCol(3, 7), strCol(3, 8), strCol(3, 9), strCol(3, 10), strCol(3, 11), strCol(3, 12), strCol(3, 13), strCol(3, 14), strCol(3, 15), strCol(3, 16), strCol(3, 17), strCol(3, 18), strCol(3, 19), strCol(3, 20), strCol(3, 21), strCol(3, 22), strCol(3, 23), strCol(3, 24), strCol(3, 25), strCol(3, 26), strCol(3, 27), strCol(3, 28), strCol(3, 29), strCol(3, 30), strCol(3, 31), strCol(3, 32), strCol(3, 33), strCol(3, 34), strCol(3, 35), strCol(3, 36), strCol(3, 37), strCol(3, 38), strCol(3, 39), strCol(3, 40), strCol(3, 41), strCol(3, 42),
                           strCol(4, 1), strCol(4, 2), strCol(4, 3), strCol(4, 4), strCol(4, 5), strCol(4, 6), strCol(4, 7), strCol(4, 8), strCol(4, 9), strCol(4, 10), strCol(4, 11), strCol(4, 12), strCol(4, 13), strCol(4, 14), strCol(4, 15), strCol(4, 16), strCol(4, 17), strCol(4, 18), strCol(4, 19), strCol(4, 20), strCol(4, 21), strCol(4, 22), strCol(4, 23), strCol(4, 24), strCol(4, 25), strCol(4, 26), strCol(4, 27), strCol(4, 28), strCol(4, 29), strCol(4, 30), strCol(4, 31), strCol(4, 32), strCol(4, 33), strCol(4, 34), strCol(4, 35), strCol(4, 36), strCol(4, 37), strCol(4, 38), astrCabecTitulo, astrCabecGrupo, astrGrupo, tit, gstrEmpresa_Nome, gstrEmpresa_Endereco, gstrEmpresa_Fone & " - " & gstrEmpresa_Site, LogoTIpo)


        Catch oErr As Exception
            ' The Catch only shows Err.Description together with the routine name. It does not
            ' rethrow, so the caller continues with the next row, and this row's report line is
            ' silently missing.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - " & "Rotina: Imprime" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


End Class
