' Builds the monthly energy balance export for the month picked in dtpMesAno. It queries the `nf`
' table, grouping kWh values by consumer class and by tariff group A or B, then sums those groups
' into injection, supply and loss totals. Losses are split by a configured technical-loss
' percentage. It then deletes that month from `samp_exportacao_be` and writes nineteen fixed rows
' through InsertSampExportacaoBE. The form-level dt, query objects and repositories are shared
' between the two methods, and iblnExporta reports to the rest of the form whether the whole run
' finished.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmRelSampNovo
    Inherits System.Windows.Forms.Form

#Region "Balanço Energetico"

    ''' <summary>
    ''' Takes the month from dtpMesAno, while ldteIni and ldteFim are used only in the cancellation
    ''' filter. Returns True when the run completes, including when the query finds no rows. Returns
    ''' False after any exception, once the message has been shown.
    ''' </summary>
    Private Function Exporta_Grava_Balanco_Energetico(ByVal ldteFim As Date, ByVal ldteIni As Date) As Boolean
        Try
            Me.Cursor = Cursors.WaitCursor
            LigDes(False)
            ' Reset first so that a failed or interrupted run never leaves a True from an earlier
            ' export.
            iblnExporta = False

            Dim SQl As String = ""

            lblInfoPre.Text = " Buscando Balanço Energetico, aguarde.... "
            ' Refresh repaints the label now, because the query below runs on the UI thread and
            ' would otherwise block the redraw.
            lblInfoPre.Refresh()
            SQl = ""
            SQl = SQl + " SELECT "
            ' The WHEN branches are tested in order, so the first-character test picks the family
            ' and nested CASEs refine it by two or four characters. For example, a code starting
            ' with '9' and ending in '1' gives 'Residencial Normal', and one ending in '3' gives
            ' 'Bx.Renda'.
            SQl = SQl + " CASE "
            SQl = SQl + "   WHEN LEFT(codclas, 1) = '9' AND RIGHT(codclas, 1) <> '1' THEN 'Bx.Renda' " & vbCrLf
            SQl = SQl + "   WHEN LEFT(codclas, 1) = '9' AND RIGHT(codclas, 1) = '1' THEN 'Residencial Normal' " & vbCrLf
            SQl = SQl + "   WHEN LEFT(codclas, 1) = '4' THEN 'Comercial' " & vbCrLf
            SQl = SQl + "   WHEN LEFT(codclas, 1) = '5' THEN  " & vbCrLf
            SQl = SQl + "       CASE  " & vbCrLf
            SQl = SQl + "           WHEN LEFT(codclas, 2) = '55' THEN 'Rural Irrigante' " & vbCrLf
            SQl = SQl + "           WHEN LEFT(codclas, 2) = '57' THEN 'Rural Aquicultor'  " & vbCrLf
            SQl = SQl + "           WHEN LEFT(codclas, 2) = '52' THEN 'Rural Coop. Eletrif. Rural'  " & vbCrLf
            SQl = SQl + "           WHEN LEFT(codclas, 2) = '54' THEN 'Rural Serv. Púb. Irrigação'  " & vbCrLf
            SQl = SQl + "           ELSE 'Rural'  " & vbCrLf
            SQl = SQl + "       END  " & vbCrLf
            SQl = SQl + "   WHEN LEFT(codclas, 1) = '7' THEN  " & vbCrLf
            SQl = SQl + "       CASE  " & vbCrLf
            SQl = SQl + "           WHEN LEFT(codclas, 2) = '71' THEN 'Serviço Público (tração elétrica)'  " & vbCrLf
            SQl = SQl + "           WHEN LEFT(codclas, 2) = '73' THEN 'Serviço Público de Irrigação'  " & vbCrLf
            SQl = SQl + "           ELSE 'Serviço Público'  " & vbCrLf
            SQl = SQl + "       END  " & vbCrLf
            SQl = SQl + "   WHEN LEFT(codclas, 1) = '8' THEN 'Consumo Próprio'  " & vbCrLf
            ' This is a string comparison, so first characters '0' to '3' fall here; any code
            ' matched by no branch becomes 'Indefinido', which keeps Classe non-null for the
            ' filters further down.
            SQl = SQl + "   WHEN LEFT(codclas, 1) < '4' THEN 'Industrial' " & vbCrLf
            SQl = SQl + "   WHEN LEFT(codclas, 1) = '6' THEN  " & vbCrLf
            SQl = SQl + "       CASE  " & vbCrLf
            SQl = SQl + "           WHEN LEFT(codclas, 4) = '6401' THEN 'Ilum.Púb.(Rede)' " & vbCrLf
            SQl = SQl + "           WHEN LEFT(codclas, 4) = '6402' THEN 'Ilum.Púb.(Bulbo)'  " & vbCrLf
            SQl = SQl + "           ELSE 'Poder Público' " & vbCrLf
            SQl = SQl + "       END  " & vbCrLf
            SQl = SQl + "       ELSE 'Indefinido'  " & vbCrLf
            SQl = SQl + " END AS Classe, " & vbCrLf
            SQl = SQl + " grupo, " & vbCrLf
            ' Each query row is one Classe/grupo pair, so every IF leaves the other group's
            ' columns at 0.00. This lets the code below sum a column over all rows without
            ' filtering by group.
            SQl = SQl + " IF(`grupo` = 'A', SUM(buscavaloritem(`itensserv`, '0302012010') + buscavaloritem(`itensserv`, '0302012011')), 0.00) AS 'kWh_Injetado_MicroGeracao_A', " & vbCrLf
            SQl = SQl + " IF(`grupo` = 'B', SUM(buscavaloritem(`itensserv`, '0302020996')), 0.00) AS 'kWh_Injetado_MicroGeracao_B', " & vbCrLf
            SQl = SQl + " IF(`grupo` = 'A', SUM(buscavaloritem(`itensserv`, '0302010010')), 0.00) AS 'kWh_Consumo_Lido_A_Ponta', " & vbCrLf
            SQl = SQl + " IF(`grupo` = 'A', SUM(buscavaloritem(`itensserv`, '0302010011')), 0.00) AS 'kWh_Consumo_Lido_A_FPonta', " & vbCrLf
            ' Billed A consumption is read consumption minus injection for the same period,
            ' pairing '0302010010' with '0302012010' (and '0302010011' with '0302012011' on the
            ' next line), the same items that make up kWh_Injetado_MicroGeracao_A.
            SQl = SQl + " IF(`grupo` = 'A', SUM(buscavaloritem(`itensserv`, '0302010010') - buscavaloritem(`itensserv`, '0302012010')), 0.00)  AS 'kWh_Consumo_Faturado_A_Ponta', " & vbCrLf
            SQl = SQl + " IF(`grupo` = 'A', SUM(buscavaloritem(`itensserv`, '0302010011') - buscavaloritem(`itensserv`, '0302012011')), 0.00)  AS 'kWh_Consumo_Faturado_A_FPonta', " & vbCrLf
            SQl = SQl + " IF(`grupo` = 'B', SUM(buscavaloritem(`itensserv`, '030201008')), 0.00) AS 'kWh_Consumo_Medido_B', " & vbCrLf
            SQl = SQl + " IF(`grupo` = 'B', SUM(buscavaloritem(`itensserv`, '030201009')), 0.00) AS 'kWh_Consumo_Faturado_B' " & vbCrLf
            SQl = SQl + "  FROM `nf` " & vbCrLf
            ' The month must match twice: as an integer yyyyMM in anomes_fat and as the text
            ' MM/yyyy in mesano, both taken from the same picker value.
            SQl = SQl + " WHERE ((`anomes_fat` = " & CInt(VB6.Format(dtpMesAno.Value, "yyyyMM")) & " " & vbCrLf
            SQl = SQl + "   AND `mesano` = '" & VB6.Format(dtpMesAno.Value, "MM/yyyy") & "') " & vbCrLf
            ' Non-cancelled notes always count. A cancelled note ('C') still counts when it was
            ' cancelled after ldteFim, or within ldteIni..ldteFim in a month other than
            ' mesano_ref. In that second case datast 'yyyy-MM-dd' is cut to 'yyyy-MM' and stripped
            ' of the dash to compare with yyyyMM.
            SQl = SQl + "   AND (`flgst` <> 'C' OR " & vbCrLf
            SQl = SQl + "        ( (`flgst` = 'C' AND `datast` > '" & VB6.Format(ldteFim, "yyyy-MM-dd") & "') OR " & vbCrLf
            SQl = SQl + "          (`flgst` = 'C' AND `mesano_ref` <> REPLACE(LEFT(`datast`, 7),'-','') AND `datast` BETWEEN '" & VB6.Format(ldteIni, "yyyy-MM-dd") & "' AND '" & VB6.Format(ldteFim, "yyyy-MM-dd") & "')" & vbCrLf
            SQl = SQl + "         )" & vbCrLf
            SQl = SQl + "       ))" & vbCrLf
            SQl = SQl + " AND flgmedfat <> 'S' " & vbCrLf
            ' Grouping uses the Classe alias, so the class text from the CASE is the group key and
            ' classes with several codes merge into one row.
            SQl = SQl + " GROUP BY `Classe`, `Grupo` " & vbCrLf
            SQl = SQl + " ORDER BY `Grupo`, `Classe` ;" & vbCrLf

            objAtualizaBancoDados.QUERY_NAME = SQl
            ' The result replaces the form-level dt, which the sums below read and which is
            ' cleared again after the inserts.
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            ' With no rows nothing is inserted and the month is kept as it was, and the
            ' function still returns True.
            If dt.Rows.Count > 0 Then
                '===========================================================================
                '===================== BLOCO: CARACTERISTICAS ==============================
                '===========================================================================
                Dim ldblENER_INJ As Double
                ' Totals that keep 'MICRO_MINI' without 'BT' come from group A columns, and '_BT'
                ' ones come from group B.
                Dim ldblENER_IN_MICRO_MINI As Double
                Dim ldblENER_IN_MICRO_MINI_BT As Double
                Dim ldblENER_IN_MICRO_MINI_TOT As Double
                Dim ldblENERG_INJ_TOT As Double
                Dim ldblFORN_CAT_A4 As Double
                Dim ldblFORN_CAT_BT As Double
                Dim ldblFORN_A_EF As Double
                Dim ldblFORN_B_EF As Double
                Dim ldblFORN_CONS_PROP_TOT As Double
                Dim ldblFORN_CAT_TOT As Double
                Dim ldblFORN_CAT_EF As Double
                ' DM totals derive losses from measured supply (FORN_CAT_TOT), and DF totals from
                ' billed supply (FORN_CAT_EF); both start from the same injected total.
                Dim ldblPE_TOT_DM_EC As Double
                Dim ldblPERD_TEC_DM_EC As Double
                Dim ldblPERD_N_TEC_DM_EC As Double
                Dim ldblPE_TOT_DF_EC As Double
                Dim ldblPERD_TEC_DF_EC As Double
                Dim ldblPERD_N_TEC_DF_EC As Double
                'Energ.Injet.pela MMGD/MMg Enel - 3.3.2.7
                ldblENER_INJ = txt_Energ_Inj_Enel.Text
                '02 - Energ. Injet. pela MMGD/MM < 1MW (Total) - 3.3.2.7.2.3
                ldblENER_IN_MICRO_MINI = dt.AsEnumerable().Sum(Function(row) Math.Round(row.Field(Of Double)("kWh_Injetado_MicroGeracao_A"), 2))
                ' Every row value is rounded to two decimals before summing, so 1.234 and 2.341
                ' add up to 1.23 + 2.34 = 3.57 rather than 3.58.
                ldblENER_IN_MICRO_MINI_BT = dt.AsEnumerable().Sum(Function(row) Math.Round(row.Field(Of Double)("kWh_Injetado_MicroGeracao_B"), 2))
                '03 - Energ. Injet. pela MMGD/MM < 1MW (Total) - 3.3.2.7.2.4
                ldblENER_IN_MICRO_MINI_TOT = ldblENER_IN_MICRO_MINI + ldblENER_IN_MICRO_MINI_BT
                '01 - Energ.Injet.pela MMGD/MMg - 3.3.2.7.1
                ldblENERG_INJ_TOT = ldblENER_INJ + ldblENER_IN_MICRO_MINI_TOT
                '04 - Fornecimento de Energia Elétrica
                ldblFORN_CAT_A4 = dt.AsEnumerable().Sum(Function(row) Math.Round(row.Field(Of Double)("kWh_Consumo_Lido_A_Ponta"), 2) + Math.Round(row.Field(Of Double)("kWh_Consumo_Lido_A_FPonta"), 2))
                ' 'Consumo Próprio' rows are left out here, compared in upper case on both sides,
                ' because their B consumption is counted once in FORN_CONS_PROP_TOT and added back
                ' in the totals. Without this filter it would be counted twice.
                ldblFORN_CAT_BT = dt.AsEnumerable().Where(Function(row) UCase(row.Field(Of String)("Classe")) <> "Consumo Próprio".ToUpper()).Sum(Function(row) Math.Round(row.Field(Of Double)("kWh_Consumo_Medido_B"), 2))
                ldblFORN_A_EF = dt.AsEnumerable().Sum(Function(row) Math.Round(row.Field(Of Double)("kWh_Consumo_Faturado_A_Ponta"), 2) + Math.Round(row.Field(Of Double)("kWh_Consumo_Faturado_A_FPonta"), 2))
                ' Same exclusion as the measured B sum, applied to billed B consumption.
                ' FORN_CONS_PROP_TOT below takes its value from the billed column.
                ldblFORN_B_EF = dt.AsEnumerable().Where(Function(row) UCase(row.Field(Of String)("Classe")) <> "Consumo Próprio".ToUpper()).Sum(Function(row) Math.Round(row.Field(Of Double)("kWh_Consumo_Faturado_B"), 2))
                '04-02 - Fornecimento de Energia Elétrica - 3.3.2.8.2.1
                ldblFORN_CONS_PROP_TOT = dt.AsEnumerable().Where(Function(row) UCase(row.Field(Of String)("Classe")) = "Consumo Próprio".ToUpper()).Sum(Function(row) Math.Round(row.Field(Of Double)("kWh_Consumo_Faturado_B"), 2))
                '04-01 - Fornecimento de Energia Elétrica - 3.3.2.8.2.1
                ldblFORN_CAT_TOT = ldblFORN_CAT_A4 + ldblFORN_CAT_BT + ldblFORN_CONS_PROP_TOT
                'Fornecimento Final Total - EF - 3.3.2.8.2.2
                ldblFORN_CAT_EF = ldblFORN_A_EF + ldblFORN_B_EF + ldblFORN_CONS_PROP_TOT
                ' The dot is turned into a comma before CDbl, which follows the current culture,
                ' so a setting stored as 7.5 reads as 7,5 where comma is the decimal separator. If
                ' the value cannot be converted, the catch returns False before the DELETE and the
                ' stored month stays as it was.
                Dim ldblPERC_PERD_TEC As Double = CDbl(GetConfig("percentual_perdas_tec_samp", False, Nothing, "").Replace(".", ","))
                ' Example: injected 1000, measured supply 900 and a 40 percent setting give a
                ' total loss of 100, with 40 technical and 60 non-technical. Results are not
                ' clamped, so supply above injection yields negative losses.
                ldblPE_TOT_DM_EC = ldblENERG_INJ_TOT - ldblFORN_CAT_TOT
                ldblPERD_TEC_DM_EC = Math.Round(ldblPE_TOT_DM_EC * (ldblPERC_PERD_TEC / 100), 2)
                ' The two shares are rounded separately, so technical plus non-technical can
                ' differ from the unrounded total by 0.01.
                ldblPERD_N_TEC_DM_EC = Math.Round(ldblPE_TOT_DM_EC * ((100 - ldblPERC_PERD_TEC) / 100), 2)
                ldblPE_TOT_DF_EC = ldblENERG_INJ_TOT - ldblFORN_CAT_EF
                ldblPERD_TEC_DF_EC = Math.Round(ldblPE_TOT_DF_EC * (ldblPERC_PERD_TEC / 100), 2)
                ldblPERD_N_TEC_DF_EC = Math.Round(ldblPE_TOT_DF_EC * ((100 - ldblPERC_PERD_TEC) / 100), 2)
                ' Clears the month only after the query and the totals succeed, so a rerun replaces
                ' the nineteen rows instead of adding a second set. If an insert fails afterwards,
                ' the month is left partial.
                SQl = "DELETE FROM `samp_exportacao_be` WHERE `ano_mes` = " & VB6.Format(dtpMesAno.Value, "yyyyMM")
                objExecAtualizaBancoDados.QUERY_NAME = SQl
                ' The DELETE runs through the Exec repository, separate from the query repository
                ' used for the SELECT.
                repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                'LOOP DA GRAVAÇÃO 
                Dim lintAno_Mes As Integer
                Dim lshtSequencia As Short
                ' The formatted yyyyMM string is converted implicitly to Integer and matches the
                ' value used in the DELETE above.
                lintAno_Mes = VB6.Format(dtpMesAno.Value, "yyyyMM")
                ' Sequencia is passed ByRef and incremented by the insert, but every row sets it
                ' explicitly, so the rows are numbered 1..19.
                lshtSequencia = 1
                '01 - Energ. Injet. pela MMGD/MM(Total) - 3.3.2.7.2.2
                InsertSampExportacaoBE(lintAno_Mes, lshtSequencia, GetFluxosBalancoEnergetico("D"), GetModalidadesBalancoEnergetico("EI"), GetCaracteristicasBalancoEnergetico("ENERG_INJ_TOT"), GetDetalheBalancoEnergetico("EM"), ldblENERG_INJ_TOT)
                '02 - Energ. Injet. pela MMGD/MM(Total) - 3.3.2.7.2.2
                lintAno_Mes = VB6.Format(dtpMesAno.Value, "yyyyMM")
                lshtSequencia = 2
                ' This row stores the value typed into txt_Energ_Inj_Enel, without the micro/mini
                ' generation added to it.
                InsertSampExportacaoBE(lintAno_Mes, lshtSequencia, GetFluxosBalancoEnergetico("D"), GetModalidadesBalancoEnergetico("EI"), GetCaracteristicasBalancoEnergetico("ENER_INJ"), GetDetalheBalancoEnergetico("EM_A4"), ldblENER_INJ)
                '03 - Energ. Injet. pela MMGD/MM < 1MW (Total) - 3.3.2.7.2.3
                lintAno_Mes = VB6.Format(dtpMesAno.Value, "yyyyMM")
                lshtSequencia = 3
                ' Rows 3 to 5 hold group A, group B and their sum under the same modalidade 'GD',
                ' distinguished by detalhe 'EM_A4', 'EM_BT' and 'EM'.
                InsertSampExportacaoBE(lintAno_Mes, lshtSequencia, GetFluxosBalancoEnergetico("D"), GetModalidadesBalancoEnergetico("GD"), GetCaracteristicasBalancoEnergetico("ENER_IN_MICRO_MINI"), GetDetalheBalancoEnergetico("EM_A4"), ldblENER_IN_MICRO_MINI)
                '04 - Energ. Injet. pela MMGD/MM < 1MW (Total) - 3.3.2.7.2.3
                lintAno_Mes = VB6.Format(dtpMesAno.Value, "yyyyMM")
                lshtSequencia = 4
                InsertSampExportacaoBE(lintAno_Mes, lshtSequencia, GetFluxosBalancoEnergetico("D"), GetModalidadesBalancoEnergetico("GD"), GetCaracteristicasBalancoEnergetico("ENER_IN_MICRO_MINI"), GetDetalheBalancoEnergetico("EM_BT"), ldblENER_IN_MICRO_MINI_BT)
                '05 - Energ. Injet. pela MMGD/MM < 1MW (Total) - 3.3.2.7.2.4
                lintAno_Mes = VB6.Format(dtpMesAno.Value, "yyyyMM")
                lshtSequencia = 5
                InsertSampExportacaoBE(lintAno_Mes, lshtSequencia, GetFluxosBalancoEnergetico("D"), GetModalidadesBalancoEnergetico("GD"), GetCaracteristicasBalancoEnergetico("ENER_IN_MICRO_MINI_TOT"), GetDetalheBalancoEnergetico("EM"), ldblENER_IN_MICRO_MINI_TOT)
                '06 - Compra TGD/ITAIPU/IMPORTAÇÃO (Total) - 3.3.2.8.2.9.13
                lintAno_Mes = VB6.Format(dtpMesAno.Value, "yyyyMM")
                lshtSequencia = 6
                ' The same typed injection value is written again here, under modalidade 'ER' and
                ' a different característica.
                InsertSampExportacaoBE(lintAno_Mes, lshtSequencia, GetFluxosBalancoEnergetico("D"), GetModalidadesBalancoEnergetico("ER"), GetCaracteristicasBalancoEnergetico("COMP/REP_ITA/IMP"), GetDetalheBalancoEnergetico("EM"), ldblENER_INJ)
                '07 - Fornecimento de Energia Elétrica (Total) - 3.3.2.8.2.1
                lintAno_Mes = VB6.Format(dtpMesAno.Value, "yyyyMM")
                lshtSequencia = 7
                ' Rows 7 and 8 share one característica. Detalhe 'EF' carries the billed total and
                ' 'EM' the measured total.
                InsertSampExportacaoBE(lintAno_Mes, lshtSequencia, GetFluxosBalancoEnergetico("R"), GetModalidadesBalancoEnergetico("EV"), GetCaracteristicasBalancoEnergetico("FORN_CAT_TOT"), GetDetalheBalancoEnergetico("EF"), ldblFORN_CAT_EF)
                '08 - Fornecimento de Energia Elétrica (Total) - 3.3.2.8.2.1
                lintAno_Mes = VB6.Format(dtpMesAno.Value, "yyyyMM")
                lshtSequencia = 8
                InsertSampExportacaoBE(lintAno_Mes, lshtSequencia, GetFluxosBalancoEnergetico("R"), GetModalidadesBalancoEnergetico("EV"), GetCaracteristicasBalancoEnergetico("FORN_CAT_TOT"), GetDetalheBalancoEnergetico("EM"), ldblFORN_CAT_TOT)
                '09 - Fornecimento em Sistema de Consumo Próprio (Total) - 3.3.2.8.2.1
                lintAno_Mes = VB6.Format(dtpMesAno.Value, "yyyyMM")
                lshtSequencia = 9
                ' Rows 9 and 10 write the same own-consumption value under both 'EF' and 'EM',
                ' since it is one figure taken from the billed B column.
                InsertSampExportacaoBE(lintAno_Mes, lshtSequencia, GetFluxosBalancoEnergetico("R"), GetModalidadesBalancoEnergetico("EV"), GetCaracteristicasBalancoEnergetico("FORN_CONS_PROP_TOT"), GetDetalheBalancoEnergetico("EF"), ldblFORN_CONS_PROP_TOT)
                '10 - Fornecimento em Sistema de Consumo Próprio (Total) - 3.3.2.8.2.1
                lintAno_Mes = VB6.Format(dtpMesAno.Value, "yyyyMM")
                lshtSequencia = 10
                InsertSampExportacaoBE(lintAno_Mes, lshtSequencia, GetFluxosBalancoEnergetico("R"), GetModalidadesBalancoEnergetico("EV"), GetCaracteristicasBalancoEnergetico("FORN_CONS_PROP_TOT"), GetDetalheBalancoEnergetico("EM"), ldblFORN_CONS_PROP_TOT)
                '11 - Fornecimento Total - 3.3.2.8.2.1.1
                lintAno_Mes = VB6.Format(dtpMesAno.Value, "yyyyMM")
                lshtSequencia = 11
                ' Rows 11 to 13 break measured supply into A, B without own consumption, and own
                ' consumption; together they add up to row 8.
                InsertSampExportacaoBE(lintAno_Mes, lshtSequencia, GetFluxosBalancoEnergetico("R"), GetModalidadesBalancoEnergetico("EV"), GetCaracteristicasBalancoEnergetico("FORN_CAT"), GetDetalheBalancoEnergetico("EM_A4"), ldblFORN_CAT_A4)
                '12 - Fornecimento Total - 3.3.2.8.2.1.1
                lintAno_Mes = VB6.Format(dtpMesAno.Value, "yyyyMM")
                lshtSequencia = 12
                InsertSampExportacaoBE(lintAno_Mes, lshtSequencia, GetFluxosBalancoEnergetico("R"), GetModalidadesBalancoEnergetico("EV"), GetCaracteristicasBalancoEnergetico("FORN_CAT"), GetDetalheBalancoEnergetico("EM_BT"), ldblFORN_CAT_BT)
                '13 - Fornecimento Total - 3.3.2.8.2.1.1
                lintAno_Mes = VB6.Format(dtpMesAno.Value, "yyyyMM")
                lshtSequencia = 13
                InsertSampExportacaoBE(lintAno_Mes, lshtSequencia, GetFluxosBalancoEnergetico("R"), GetModalidadesBalancoEnergetico("EV"), GetCaracteristicasBalancoEnergetico("FORN_CONS_PROP"), GetDetalheBalancoEnergetico("EM_BT"), ldblFORN_CONS_PROP_TOT)
                '14 - Perda Não Técnica (Total) - 3.3.4.1.1.3.2
                lintAno_Mes = VB6.Format(dtpMesAno.Value, "yyyyMM")
                lshtSequencia = 14
                ' Rows 14 to 16 use modalidade 'PDM' with losses from measured supply. Rows 17 to
                ' 19 repeat the three kinds with 'PDF' and billed supply.
                InsertSampExportacaoBE(lintAno_Mes, lshtSequencia, GetFluxosBalancoEnergetico("S"), GetModalidadesBalancoEnergetico("PDM"), GetCaracteristicasBalancoEnergetico("PERD_N_TEC"), GetDetalheBalancoEnergetico("EC"), ldblPERD_N_TEC_DM_EC)
                '15 - Perda Técnica
                lintAno_Mes = VB6.Format(dtpMesAno.Value, "yyyyMM")
                lshtSequencia = 15
                InsertSampExportacaoBE(lintAno_Mes, lshtSequencia, GetFluxosBalancoEnergetico("S"), GetModalidadesBalancoEnergetico("PDM"), GetCaracteristicasBalancoEnergetico("PERD_TEC"), GetDetalheBalancoEnergetico("EC"), ldblPERD_TEC_DM_EC)
                '16 - Perda Total
                lintAno_Mes = VB6.Format(dtpMesAno.Value, "yyyyMM")
                lshtSequencia = 16
                InsertSampExportacaoBE(lintAno_Mes, lshtSequencia, GetFluxosBalancoEnergetico("S"), GetModalidadesBalancoEnergetico("PDM"), GetCaracteristicasBalancoEnergetico("PE_TOT"), GetDetalheBalancoEnergetico("EC"), ldblPE_TOT_DM_EC)
                '17 - Perda Não Técnica (Total) - 3.3.4.1.1.3.2
                lintAno_Mes = VB6.Format(dtpMesAno.Value, "yyyyMM")
                lshtSequencia = 17
                InsertSampExportacaoBE(lintAno_Mes, lshtSequencia, GetFluxosBalancoEnergetico("S"), GetModalidadesBalancoEnergetico("PDF"), GetCaracteristicasBalancoEnergetico("PERD_N_TEC"), GetDetalheBalancoEnergetico("EC"), ldblPERD_N_TEC_DF_EC)
                '18 - Perda Técnica
                lintAno_Mes = VB6.Format(dtpMesAno.Value, "yyyyMM")
                lshtSequencia = 18
                InsertSampExportacaoBE(lintAno_Mes, lshtSequencia, GetFluxosBalancoEnergetico("S"), GetModalidadesBalancoEnergetico("PDF"), GetCaracteristicasBalancoEnergetico("PERD_TEC"), GetDetalheBalancoEnergetico("EC"), ldblPERD_TEC_DF_EC)
                '19 - Perda Total
                lintAno_Mes = VB6.Format(dtpMesAno.Value, "yyyyMM")
                lshtSequencia = 19
                InsertSampExportacaoBE(lintAno_Mes, lshtSequencia, GetFluxosBalancoEnergetico("S"), GetModalidadesBalancoEnergetico("PDF"), GetCaracteristicasBalancoEnergetico("PE_TOT"), GetDetalheBalancoEnergetico("EC"), ldblPE_TOT_DF_EC)
            End If

            ' Drops the form-level table reference once the inserts are done; the exception path
            ' skips this line.
            dt = Nothing
            ' iblnExporta becomes True only on this path. It was reset at the start, so it stays
            ' False after an exception. Insert errors are shown inside InsertSampExportacaoBE and
            ' rethrown, so they prevent this.
            iblnExporta = True
            Return True
        Catch ex As Exception
            ' Err.Description is set from the caught exception, so this shows that exception's
            ' message. An insert failure has already shown its own message inside
            ' InsertSampExportacaoBE, so it shows a second one here.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Exporta_Grava_Balanco_Energetico" & Nothing, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes one export row. Errors are shown in a message and rethrown, so the caller stops
    ''' instead of carrying on with the next row.
    ''' </summary>
    Private Sub InsertSampExportacaoBE(ByVal Ano_Mes As Integer, ByRef Sequencia As Short, ByVal Fluxo As Short, ByVal Modalidade As Short, ByVal Caracteristica As Short, ByVal Detalhe As Short, Optional ByVal adblValor As Double = 0)
        'Ano_Mes: Referência do Ano/Mês
        'Sequencia: Sequencia de Registro da Tabela
        'Fluxo: Referência ao Item do Bôco do Fluxo
        'Modalidade: Referência a Modalidade
        'Caracteristica: Referência a Caracteristica
        'Detalhe: Referência ao Detalhe
        Try
            ' Uses MySQL's INSERT ... SET form and builds values into the text, so every argument
            ' must already be numeric.
            Dim aSQl As String = ""
            aSQl = aSQl & "INSERT INTO `samp_exportacao_be` SET "
            aSQl = aSQl & " `ano_mes` = " & Ano_Mes & ", "
            aSQl = aSQl & " `sequencia` = " & Sequencia & ", "
            aSQl = aSQl & " `fluxo` = " & Fluxo & ", "
            aSQl = aSQl & " `modalidade` = " & Modalidade & ", "
            aSQl = aSQl & " `caracteristica` = " & Caracteristica & ", "
            aSQl = aSQl & " `detalhe` = " & Detalhe & ", "
            ' The Double is turned to text in the current culture, and commas are then replaced by
            ' dots so that 1234,5 becomes the SQL literal 1234.5.
            aSQl = aSQl & " `valor` = " & Replace(adblValor, ",", ".") & "; "
            objExecAtualizaBancoDados.QUERY_NAME = aSQl
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
            ' The sequence advances only after a successful Execute, so a failed row leaves the
            ' caller's counter unchanged.
            Sequencia += 1
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: InsertSampExportacaoBE" & Nothing, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Throw keeps the original exception and stack, and the caller's Catch then returns
            ' False without writing the remaining rows.
            Throw
        End Try
    End Sub

#End Region

End Class
