' Builds the statistics export tables for invoices: MontaTabela turns the form's period, route,
' zone, group, region and flag choices into an SQL filter, runs a view query through the
' repository layer, then walks each invoice row. For each row it replaces nulls with defaults,
' derives energy, reverse, demand and tax figures according to the tariff origin, and appends
' multi-row INSERT value tuples: one per invoice and one per selected service item. The tuples are
' sent in batches of 300 through the TempEstatis repositories, with CriaTabelas called before the
' loop and after each batch, and the leftovers are sent after the loop. EscapaTexto escapes the
' text values placed inside SQL quotes.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmRelEFechamentoVw
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Returns True when the query found invoices and the first CriaTabelas call returned True.
    ''' Returns False when no invoice matches, after telling the user. Also returns False when any
    ''' exception is raised, because the Catch shows a message and never assigns the result. When
    ''' astrFiltro_Zona is not blank it is placed as is inside an SQL IN list, so it must already be
    ''' a comma-separated list of zone values such as 1,2,3. All locals are declared here, outside
    ''' the row loop, and keep their values from one row to the next unless reset below.
    ''' </summary>
    Private Function MontaTabela(ByVal astrFiltro_Zona As String) As Boolean
        Dim codId As String
        ' detetea decides whether the current row is processed at all. valido becomes the return
        ' value and starts False, so a run where CriaTabelas returns False on the first call also
        ' returns False.
        Dim detetea, valido As Boolean
        Dim adatIniApuracao_1, adatFimApuracao_1 As Date
        Dim strMesAno As String
        Dim iReg, il As Short
        Dim strItensServ, stsgTarifa, iZona, iLivro, iConta, strGrupoLeitura As String
        Dim intUnidId, intConsId As Integer
        Dim stsgOrigem, strTar As String
        Dim sinLivreEspecial, sinParcialCativo, sinLivreVerde As Short
        Dim intIrrigGravar As Integer
        Dim sinGerTarif, sinTarifaBrancaGravar As Short
        Dim strFlgSt As String
        Dim adatDataSt, adatDataEmissao, adatDataApresentacao As Date
        Dim Sinal As Short
        Dim strFase As String
        Dim PularNota As Boolean
        Dim dblValorTotal As Double
        Dim codUnidId As Integer
        Dim strFlgMedFat, strFaturaFinalGravar As String
        Dim sinMGGravar, sinMGDistribuidaGravar As Short
        Dim adbl_numero_fatura As Double
        Dim _strTipoSocio, _strCid, _strTipoCadastro, _stradd, _stranomesfat As String
        Dim adat_data_vencimento, adat_data_leitura_atual, adat_data_leitura_anterior As Date
        Dim adbl_valor_juros_ece, adbl_valor_reservado, adbl_valor_ece, adbl_valor_liquido As Double
        Dim adbl_qtde_fx1, adbl_qtde_fx2, adbl_qtde_fx3, adbl_qtde_fx4 As Double
        Dim adbl_vlr_fx1, adbl_vlr_fx2, adbl_vlr_fx3, adbl_vlr_fx4 As Double
        Dim adbl_kwh_lido As Double
        Dim adbl_base_icms_1, adbl_aliquota_icms_1, adbl_valor_icms_1 As Double
        Dim adbl_base_icms_2, adbl_aliquota_icms_2, adbl_valor_icms_2 As Double
        Dim adbl_Aliquota_PIS, adbl_Aliquota_COFINS As Double
        Dim adbl_receitas_financeiras, adbl_ressarcimento_idqual, adbl_valor_encargo_uso_sis_trans As Double
        Dim adbl_desconto_must, adbl_encargo_kwh_faturado_ponta, adbl_encargo_valor_kwh_faturado_ponta As Double
        Dim adbl_encargo_kwh_faturado_fora_ponta, adbl_encargo_valor_kwh_faturado_fora_ponta As Double
        Dim adbl_mwh_medio, adbl_mwh_medio_horas As Double
        Dim adbl_Valor_Energia_Reverso_Bandeira_ponta, adbl_Valor_Energia_Reverso_Bandeira_fora_ponta As Double
        Dim ils_ec_reverso_ponta_bandeira, ils_ec_reverso_fora_ponta, ils_ec_reverso_fora_ponta_bandeira As Double
        Dim adbl_bandeira_valor_kwh_fat, adbl_bandeira_valor_kwh_fat_ponta, adbl_bandeira_valor_kwh_fat_fora_ponta As Double
        Dim adbl_valor_energia_desconto_provisorio, adbl_valor_energia_desconto_realizado As Double
        Dim adbl_valor_energia_devolucao_diferenca_ccee, adbl_valor_energia_cobranca_diferenca_ccee As Double
        Dim adbl_consumo_ponta, adbl_consumo_fora_ponta, adbl_reverso_fora_ponta, adbl_reverso_residuo_fora_ponta As Double
        Dim adbl_TUSD, adbl_consumo_medido, adbl_reverso_lido As Double
        Dim adat_datast, adat_data_pagamento As Date
        Dim adblKwhLido, adblKwhFaturado, adblKwhMedido, adblTusd, adblKwhReservado1, adblKwhReservado2 As Double
        Dim adblDemContratada, adblKwFaturado, adblVlrKwhFaturado, adblVlrEnergia, adblBandeiraVlrKwhFat As Double
        Dim adblPatKwh, adblPatKwhBandeira, adblPatVlrBandeira, adblVlrKwFaturado, adblVlrEnergiaInter As Double
        Dim adblKwhFatPonta, adblKwhFatFPonta2, adblKwhFatFPonta As Double
        Dim adblAbatePonta, adblAbateFPonta As Double
        Dim adblAjustePonta, adblAjusteInter, adblAjusteFPonta As Double
        Dim adblEncKwhFatPonta, adblEncKwhFatFPonta As Double
        Dim adblKwhDevPonta, adblKwhDevFPonta, adblKwhUltPonta, adblKwhUltFPonta, adblKwhExcPonta, adblKwhExcFPonta As Double
        Dim adblKwFatPonta, adblKwFatFPonta, adblDifDemPonta, adblDifDemFPonta, adblKwUltPonta, adblKwUlt As Double
        Dim adblVlrKwhFatPonta, adblVlrKwhFatInter, adblVlrKwhFatFPonta As Double
        Dim adblBandKwhFatPonta, adblBandKwhFatInter, adblBandKwhFatFPonta As Double
        Dim adblEncVlrKwhFatPonta, adblEncVlrKwhFatFPonta As Double
        Dim adblVlrKwhDevPonta, adblVlrKwhDevFPonta, adblVlrKwhUltPonta, adblVlrKwhUltFPonta As Double
        Dim adblVlrKwFatPonta, adblVlrKwFatFPonta, adblVlrDifDemPonta, adblVlrDifDemFPonta, adblVlrKwUltPonta, adblVlrKwUlt As Double
        Dim adblKwhFatPostoPonta, adblKwhFatPostoInter, adblKwhFatPostoFPonta As Double
        Dim adblVlrFatPostoPonta, adblVlrFatPostoInter, adblVlrFatPostoFPonta As Double
        Dim adblQtdReversoPonta, adblQtdReversoInter, adblQtdReversoFPonta As Double
        Dim adblReversoPonta, adblReversoInter, adblReversoFPonta As Double
        Dim adblQtdCompTE, adblQtdCompTUSD, adblVlrCompTE, adblVlrCompTUSD, adblVlrTUSD, adblVlrTE As Double
        Dim adblQtdReversoPontaTar, adblQtdReversoInterTar, adblQtdReversoFPontaTar As Double
        Dim adblReversoPontaTar, adblReversoInterTar, adblReversoFPontaTar As Double
        Dim adblVlrDescProv, adblVlrDescReal, adblVlrDevDifCcee, adblVlrCobDifCcee As Double
        Dim adblVlrEnerDescProv, adblVlrEnerDescReal, adblVlrEnerDevDifCcee, adblVlrEnerCobDifCcee As Double
        Dim adblVlrCip, adblVlrIcms, adblVlrIcmsAdic, adblVlrPis, adblVlrCofins, adblVlrIcmsSt, adblVlrPisSt, adblVlrCofinsSt As Double
        Dim adblBaseIcms1, adblBaseIcms2, adblBasePis, adblBaseCofins, adblBaseOutros As Double
        Dim adblVlrOutros1, adblVlrEncFinanceiros, adblvlr_fev1, adblVlrOutros2, adblVlrOutros3 As Double
        Dim adblVlrJurosEce, adblVlrEce, adblVlrMust, adblVlrConsReativo, adblVlrDemReativo As Double
        Dim adblVlrConsReatPonta, adblVlrConsReatFPonta, adblVlrDemReatPonta, adblVlrDemReatFPonta As Double
        Dim adblVlrDiversos, adblVlrDiversosImpostos, adblVlrTaxados, adblVlrConvenios, adblVlrSubvencao, adblVlrDevSubsidio, adblVlrRetencao, adbl_Valor_Energia_Compensada As Double
        ' strInserir collects "(...), " value tuples for the per-invoice table and strInserir2
        ' collects them for the service-item table. strSQL and ss are the statement texts passed
        ' to CriaTabelas. When a batch is sent, they are placed in front of the collected tuples.
        Dim strInserir, strSQL, strInserir2, ss As String
        ' dblDiffTarifa is never reset inside the row loop, so it accumulates dblDifRel over every
        ' processed row of the run.
        Dim dblDifRel, dblDiffTarifa As Double
        Dim varTempTar As Short
        Dim ObjetoNf As New entidadeNf
        Dim ObjetoNfRepo As New repositorioNf
        Dim ObjetoNfTransicao As New entidadeNfTransicao
        Dim ObjetoNfTransicaoRepo As New repositorioNfTransicao
        Dim ObjetoAtualizaBancoDadosTempEstaItens As New entidadeTempEstatisItens
        Dim ObjetoAtualizaBancoDadosTempEstaItensRepo As New repositorioTempEstatisItens
        Dim ObjetoAtualizaBancoDadosTempEsta As New entidadeTempEstatis
        Dim ObjetoAtualizaBancoDadosTempEstaRepo As New repositorioTempEstatis
        ' Starts False. At the end of the loop this False value selects the path that sends the
        ' remaining batches to the database, not the path that saves the Excel workbook.
        Dim flgGravaEstat As Boolean = False
        ' Holds a stage letter (A to V) that is updated as each row goes through the method. The
        ' Catch appends it to the error text, so a failure message shows which stage was running.
        Dim ind As String
        Dim adbl_Valor_adicional_bandeira As Double
        Dim strFiltro As String
        ' These three flags are passed to CriaTabelas. They are set to different combinations
        ' before the first call, before the call after an item batch and before the call after an
        ' invoice batch.
        Dim primeiroRegistro, primeiraLinhaDataGrid, blnTabelaItens As Boolean

        Try
            ' The iblnTar_* flags live outside this method and the loop only ever sets them to
            ' True, so they are cleared here to reflect just the rows of this run.
            iblnTar_A4 = False
            iblnTar_AA = False
            iblnTar_AL = False
            iblnTar_AS = False
            iblnTar_AV = False
            iblnTar_AX = False
            iblnTar_B = False

            ' Whether codId is empty decides the route filter further down: a non-empty prefix
            ' filters on ROTA_QUATRO, an empty one filters on the numeric CADERNO column.
            codId = GetFiltroPrefixo()

            ' Chooses the source table name used in every filter clause. When both boxes are
            ' checked it is NF; when only chkTrans is checked it is NFTRANSICAO; when chkTrans is
            ' unchecked, istrTabNf keeps whatever value it already had.
            If chkTrans.CheckState = 1 And chkPreviaFat.CheckState = 1 Then
                istrTabNf = "NF"
            ElseIf chkTrans.CheckState = 1 Then
                istrTabNf = "NFTRANSICAO"
            End If

            ' Builds the last day of the final month as text in day/month/year order and lets VB
            ' convert it to a Date. For example, if UltimoDiaMes gives 31 for month 3 of 2024, the
            ' text is "31/3/2024". The conversion follows the current culture's date order. A
            ' non-numeric year or month makes CShort throw, which the Catch reports.
            adatFimApuracao_1 = UltimoDiaMes(CShort(VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex)), CShort(txtAno.Text)) & "/" & CShort(VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex)) & "/" & CShort(txtAno.Text)
            ' The start of the period is day 01 of the same month and year as the end date. With
            ' the example above, this gives "01/03/2024".
            adatIniApuracao_1 = "01/" & VB6.Format(adatFimApuracao_1, "MM/yyyy")

            ' Every clause starts with And, so the whole filter is a continuation of an existing
            ' condition. ANOMES_FAT is compared as text against year & month, for example '202401'
            ' to '202403'. This orders correctly only when the year has four digits and the month
            ' two.
            strFiltro = strFiltro & " And ((" & istrTabNf & ".ANOMES_FAT >= '" & EscapaTexto(txtAno.Text & VB6.GetItemString(cmbMesIni, cmbMesIni.SelectedIndex)) & "'"
            strFiltro = strFiltro & " AND  " & istrTabNf & ".ANOMES_FAT <= '" & EscapaTexto(txtAno.Text & VB6.GetItemString(cmbMesFim, cmbMesFim.SelectedIndex)) & "' )"

            ' Alternative match: an invoice whose reference month differs from the year-month of
            ' its DATAST is also taken when DATAST falls between the first and last day computed
            ' above. For example, with the dates above, DATE_FORMAT yields '20240301' and
            ' '20240331'.
            strFiltro = strFiltro & " OR ( "
            strFiltro = strFiltro & "   " & istrTabNf & ".MESANO_REF <> DATE_FORMAT(DATAST,'%Y%m') AND "
            strFiltro = strFiltro & "   " & istrTabNf & ".DATAST >= DATE_FORMAT('" & Format(adatIniApuracao_1, "yyyy-MM-dd") & "','%Y%m%d') AND " & istrTabNf & ".DATAST <= DATE_FORMAT('" & Format(adatFimApuracao_1, "yyyy-MM-dd") & "','%Y%m%d') "
            strFiltro = strFiltro & "  )"

            ' This closing parenthesis wraps both the billing-month range and the DATAST
            ' alternative into one group, so every AND condition added later applies to both.
            strFiltro = strFiltro & " )"

            If codId <> "" Then
                ' The lower route bound is the first two characters of codId plus the last two
                ' characters of the chosen start route. The upper bound is the last two characters
                ' of codId plus the last two of the end route. For example, codId "1234" with
                ' routes "05" and "07" gives ROTA_QUATRO between '1205' and '3407'.
                strFiltro = strFiltro & " And " & istrTabNf & ".ROTA_QUATRO >= '" & EscapaTexto(Microsoft.VisualBasic.Left(codId, 2) & Microsoft.VisualBasic.Right(VB6.GetItemString(cmbRotaIni, cmbRotaIni.SelectedIndex), 2)) & "'"
                strFiltro = strFiltro & " AND " & istrTabNf & ".ROTA_QUATRO <= '" & EscapaTexto(Microsoft.VisualBasic.Right(codId, 2) & Microsoft.VisualBasic.Right(VB6.GetItemString(cmbRotaFim, cmbRotaFim.SelectedIndex), 2)) & "'"
            Else
                ' Without a prefix, CADERNO is compared as a number. Convert.ToInt32 throws on a
                ' route item that is not numeric, and the Catch then reports the error.
                strFiltro = strFiltro & " AND " & istrTabNf & ".CADERNO  >= " & Convert.ToInt32(VB6.GetItemString(cmbRotaIni, cmbRotaIni.SelectedIndex))
                strFiltro = strFiltro & " AND " & istrTabNf & ".CADERNO  <= " & Convert.ToInt32(VB6.GetItemString(cmbRotaFim, cmbRotaFim.SelectedIndex))
            End If

            ' The zone text is not escaped or quoted; it goes into IN( ) exactly as given.
            ' ObjetoNf only records the chosen values and plays no part in the query text built
            ' here.
            If Len(Microsoft.VisualBasic.Trim(astrFiltro_Zona)) > 0 Then
                ObjetoNf.ZONA = astrFiltro_Zona
                strFiltro = strFiltro & " AND " & istrTabNf & ".ZONA in( " & astrFiltro_Zona & ")"
            End If

            ' A group condition is added only when exactly one of the two group boxes is checked.
            ' With both checked, or neither, all groups are returned.
            If chkGrupoA.CheckState = CheckState.Checked And Not chkGrupoB.CheckState = CheckState.Checked Then
                ObjetoNf.GRUPO = "A"
                strFiltro = strFiltro & " AND " & istrTabNf & ".GRUPO = 'A'"
            ElseIf chkGrupoB.CheckState = CheckState.Checked And Not chkGrupoA.CheckState = CheckState.Checked Then
                ObjetoNf.GRUPO = "B"
                strFiltro = strFiltro & " AND " & istrTabNf & ".GRUPO = 'B'"
            End If

            ' The microgeneration filter keeps invoices with either MICRO_GERACAO or
            ' MICRO_GERACAO_DISTRIBUIDA set to 1. Inside it, the SEFAZ agreement option narrows
            ' the result further only when one of the two option buttons is selected.
            If chkSomenteMiicrogeradoras.CheckState = CheckState.Checked Then
                ObjetoNf.MICRO_GERACAO = 1
                ObjetoNf.MICRO_GERACAO_DISTRIBUIDA = 1
                strFiltro = strFiltro & " AND (" & istrTabNf & ".MICRO_GERACAO = 1"
                strFiltro = strFiltro & " OR " & istrTabNf & ".MICRO_GERACAO_DISTRIBUIDA = 1)"

                If opbSomenteMGSefaz.Checked Then
                    strFiltro = strFiltro & " AND " & istrTabNf & ".MICRO_GERACAO_CONVENIO_SEFAZ = 1"
                    ObjetoNf.MICRO_GERACAO_CONVENIO_SEFAZ = 1
                ElseIf opbSomenteMGNaoSefaz.Checked Then
                    strFiltro = strFiltro & " AND " & istrTabNf & ".MICRO_GERACAO_CONVENIO_SEFAZ = 0"
                    ObjetoNf.MICRO_GERACAO_CONVENIO_SEFAZ = 0
                End If

            End If

            ' Region is restricted only when the urban or the rural option is selected; with
            ' neither selected, both regions pass.
            If opbRegiaoUrbano.Checked = True Then
                ObjetoNf.REGIAO = "U"
                strFiltro = strFiltro & " AND " & istrTabNf & ".REGIAO = 'U'"
            ElseIf opbRegiaoRural.Checked = True Then
                ObjetoNf.REGIAO = "R"
                strFiltro = strFiltro & " AND " & istrTabNf & ".REGIAO = 'R'"
            End If

            ' The complementary-invoice box switches between two exclusive sets: with it checked
            ' only FATURA_COMPLEMENTAR > 0 is returned, and with it unchecked only
            ' FATURA_COMPLEMENTAR = 0.
            If chkFatComplementar.CheckState = CheckState.Checked Then
                strFiltro = strFiltro & " AND " & istrTabNf & ".FATURA_COMPLEMENTAR > 0"
                ObjetoNf.FATURA_COMPLEMENTAR = 1
            Else
                strFiltro = strFiltro & " AND " & istrTabNf & ".FATURA_COMPLEMENTAR = 0"
                ObjetoNf.FATURA_COMPLEMENTAR = 0
            End If

            ' Service-item parsing in the loop reads ITENSSERV, so invoices without it are left
            ' out at the query level.
            strFiltro = strFiltro & " AND " & istrTabNf & ".ITENSSERV IS NOT NULL"

            ' cmbTipo index 1 keeps consumers with a positive MATRICULA and index 2 keeps those
            ' with zero or negative; any other index adds no condition. This refers to the CONSUM
            ' alias, so the view text must join that table.
            If cmbTipo.SelectedIndex = 1 Then
                strFiltro = strFiltro & " AND CONSUM.MATRICULA > 0"
            ElseIf cmbTipo.SelectedIndex = 2 Then
                strFiltro = strFiltro & " AND CONSUM.MATRICULA <= 0"
            End If

            ' Invoices whose FLGST is 'C' are always excluded, and MontaFiltroDataLeitura then
            ' appends its own reading-date conditions for the same table.
            strFiltro = strFiltro & " AND  " & istrTabNf & ".FLGST <> 'C'"

            strFiltro = strFiltro & MontaFiltroDataLeitura(istrTabNf)

            'Consulta principal
            objExecAtualizaBancoDados.QUERY_NAME = ModuloGlobal.fRetornaView_Recebimentos(strFiltro, istrTabNf, False)
            ' The filter and table name are turned into the query text by
            ' fRetornaView_Recebimentos. The result goes into dt, which is shared with the rest of
            ' the form.
            dt = repositorioAtualizaBancoDados.Consultar(objExecAtualizaBancoDados)

            If dt.Rows.Count > 0 Then

                ' The progress bar is sized to the total row count. It then advances by one for
                ' every row, including rows the socios filter rejects.
                BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 0, dt.Rows.Count)

                ' For the first CriaTabelas call all three flags are True. The row loop runs only
                ' when this call returns True; otherwise valido stays False.
                primeiroRegistro = True
                primeiraLinhaDataGrid = True
                blnTabelaItens = True
                'Chama a rotina para criar as tabelas de exportacao da estatistica
                If CriaTabelas(strSQL, ss, primeiroRegistro, primeiraLinhaDataGrid, blnTabelaItens) = True Then
                    strInserir2 = ""
                    strInserir = ""
                    ' Both counters start at 1 and increase after each tuple, so the "> 300"
                    ' checks send a batch after exactly 300 tuples.
                    iReg = 1
                    il = 1

                    For Each Dr As DataRow In dt.Rows
                        ' Every row is processed unless the socios filter below sets detetea to
                        ' False.
                        detetea = True

                        ind = "A"

                        ' Each value is read as "0" when the column is null, trimmed as text and
                        ' implicitly converted to Double using the current culture. These raw
                        ' copies are written near the end of the invoice tuple exactly as read,
                        ' unaffected by the origin-specific logic.
                        adbl_valor_juros_ece = Trim(IIf(IsDBNull(Dr("valor_juros_ece")), 0, Dr("valor_juros_ece")))
                        adbl_valor_ece = Trim(IIf(IsDBNull(Dr("valor_ece")), 0, Dr("valor_ece")))
                        adbl_valor_liquido = Trim(IIf(IsDBNull(Dr("valor_liquido")), 0, Dr("valor_liquido")))

                        adbl_qtde_fx1 = Trim(IIf(IsDBNull(Dr("qtde_fx1")), 0, Dr("qtde_fx1")))
                        adbl_qtde_fx2 = Trim(IIf(IsDBNull(Dr("qtde_fx2")), 0, Dr("qtde_fx2")))
                        adbl_qtde_fx3 = Trim(IIf(IsDBNull(Dr("qtde_fx3")), 0, Dr("qtde_fx3")))
                        adbl_qtde_fx4 = Trim(IIf(IsDBNull(Dr("qtde_fx4")), 0, Dr("qtde_fx4")))

                        adbl_vlr_fx1 = Trim(IIf(IsDBNull(Dr("vlr_fx1")), 0, Dr("vlr_fx1")))
                        adbl_vlr_fx2 = Trim(IIf(IsDBNull(Dr("vlr_fx2")), 0, Dr("vlr_fx2")))
                        adbl_vlr_fx3 = Trim(IIf(IsDBNull(Dr("vlr_fx3")), 0, Dr("vlr_fx3")))
                        adbl_vlr_fx4 = Trim(IIf(IsDBNull(Dr("vlr_fx4")), 0, Dr("vlr_fx4")))

                        adbl_kwh_lido = Trim(IIf(IsDBNull(Dr("kwh_lido")), 0, Dr("kwh_lido")))

                        adbl_base_icms_1 = Trim(IIf(IsDBNull(Dr("base_icms_1")), 0, Dr("base_icms_1")))
                        adbl_aliquota_icms_1 = Trim(IIf(IsDBNull(Dr("aliquota_icms_1")), 0, Dr("aliquota_icms_1")))
                        adbl_valor_icms_1 = Trim(IIf(IsDBNull(Dr("valor_icms_1")), 0, Dr("valor_icms_1")))

                        adbl_base_icms_2 = Trim(IIf(IsDBNull(Dr("base_icms_2")), 0, Dr("base_icms_2")))
                        adbl_aliquota_icms_2 = Trim(IIf(IsDBNull(Dr("aliquota_icms_2")), 0, Dr("aliquota_icms_2")))
                        adbl_valor_icms_2 = Trim(IIf(IsDBNull(Dr("valor_icms_2")), 0, Dr("valor_icms_2")))

                        adbl_Aliquota_PIS = Trim(IIf(IsDBNull(Dr("Aliquota_PIS")), 0, Dr("Aliquota_PIS")))
                        adbl_Aliquota_COFINS = Trim(IIf(IsDBNull(Dr("Aliquota_COFINS")), 0, Dr("Aliquota_COFINS")))

                        adbl_receitas_financeiras = Trim(IIf(IsDBNull(Dr("receitas_financeiras")), 0, Dr("receitas_financeiras")))
                        adbl_ressarcimento_idqual = Trim(IIf(IsDBNull(Dr("ressarcimento_idqual")), 0, Dr("ressarcimento_idqual")))
                        adbl_valor_encargo_uso_sis_trans = Trim(IIf(IsDBNull(Dr("valor_encargo_uso_sis_trans")), 0, Dr("valor_encargo_uso_sis_trans")))

                        adbl_desconto_must = Trim(IIf(IsDBNull(Dr("desconto_must")), 0, Dr("desconto_must")))
                        adbl_encargo_kwh_faturado_ponta = Trim(IIf(IsDBNull(Dr("encargo_kwh_faturado_ponta")), 0, Dr("encargo_kwh_faturado_ponta")))
                        adbl_encargo_valor_kwh_faturado_ponta = Trim(IIf(IsDBNull(Dr("encargo_valor_kwh_faturado_ponta")), 0, Dr("encargo_valor_kwh_faturado_ponta")))

                        adbl_encargo_kwh_faturado_fora_ponta = Trim(IIf(IsDBNull(Dr("encargo_kwh_faturado_fora_ponta")), 0, Dr("encargo_kwh_faturado_fora_ponta")))
                        adbl_encargo_valor_kwh_faturado_fora_ponta = Trim(IIf(IsDBNull(Dr("encargo_valor_kwh_faturado_fora_ponta")), 0, Dr("encargo_valor_kwh_faturado_fora_ponta")))

                        adbl_mwh_medio = Trim(IIf(IsDBNull(Dr("mwh_medio")), 0, Dr("mwh_medio")))
                        adbl_mwh_medio_horas = Trim(IIf(IsDBNull(Dr("mwh_medio_horas")), 0, Dr("mwh_medio_horas")))

                        ' Bandeira and reverse columns whose names contain spaces are read here.
                        ' adbl_Valor_Energia_Reverso_Bandeira_ponta and
                        ' adbl_Valor_Energia_Compensada also enter the reverse calculation of the
                        ' second origin branch.
                        adbl_Valor_Energia_Reverso_Bandeira_ponta = Trim(IIf(IsDBNull(Dr("VALOR REVERSO")), 0, Dr("VALOR REVERSO")))
                        adbl_Valor_Energia_Reverso_Bandeira_fora_ponta = Trim(IIf(IsDBNull(Dr("VALOR REVERSO BAN")), 0, Dr("VALOR REVERSO BAN")))
                        adbl_Valor_Energia_Compensada = Trim(IIf(IsDBNull(Dr("Valor_Energia_Compensada")), 0, Dr("Valor_Energia_Compensada")))

                        ils_ec_reverso_ponta_bandeira = Trim(IIf(IsDBNull(Dr("REVERSO PONTA BANDEIRA")), 0, Dr("REVERSO PONTA BANDEIRA")))
                        ils_ec_reverso_fora_ponta = Trim(IIf(IsDBNull(Dr("REVERSO FORA DE PONTA")), 0, Dr("REVERSO FORA DE PONTA")))
                        ils_ec_reverso_fora_ponta_bandeira = Trim(IIf(IsDBNull(Dr("REVERSO FORA DE PONTA BANDEIRA")), 0, Dr("REVERSO FORA DE PONTA BANDEIRA")))

                        adbl_bandeira_valor_kwh_fat = Trim(IIf(IsDBNull(Dr("bandeira_vlr_kwh_fat")), 0, Dr("bandeira_vlr_kwh_fat")))
                        adbl_bandeira_valor_kwh_fat_ponta = Trim(IIf(IsDBNull(Dr("bandeira_valor_kwh_fat_ponta")), 0, Dr("bandeira_valor_kwh_fat_ponta")))
                        adbl_bandeira_valor_kwh_fat_fora_ponta = Trim(IIf(IsDBNull(Dr("bandeira_valor_kwh_fat_fora_ponta")), 0, Dr("bandeira_valor_kwh_fat_fora_ponta")))

                        adbl_valor_energia_desconto_provisorio = Trim(IIf(IsDBNull(Dr("valor_energia_desconto_provisorio")), 0, Dr("valor_energia_desconto_provisorio")))
                        adbl_valor_energia_desconto_realizado = Trim(IIf(IsDBNull(Dr("valor_energia_desconto_realizado")), 0, Dr("valor_energia_desconto_realizado")))
                        adbl_valor_energia_devolucao_diferenca_ccee = Trim(IIf(IsDBNull(Dr("valor_energia_devolucao_diferenca_ccee")), 0, Dr("valor_energia_devolucao_diferenca_ccee")))
                        adbl_valor_energia_cobranca_diferenca_ccee = Trim(IIf(IsDBNull(Dr("valor_energia_cobranca_diferenca_ccee")), 0, Dr("valor_energia_cobranca_diferenca_ccee")))

                        adbl_consumo_ponta = Trim(IIf(IsDBNull(Dr("CONSUMO_PONTA")), 0, Dr("CONSUMO_PONTA")))
                        adbl_consumo_fora_ponta = Trim(IIf(IsDBNull(Dr("CONSUMO_FORA_PONTA")), 0, Dr("CONSUMO_FORA_PONTA")))
                        adbl_reverso_fora_ponta = Trim(IIf(IsDBNull(Dr("REVERSO_FORA_PONTA")), 0, Dr("REVERSO_FORA_PONTA")))
                        adbl_reverso_residuo_fora_ponta = Trim(IIf(IsDBNull(Dr("REVERSO_RESIDUO_FORA_PONTA")), 0, Dr("REVERSO_RESIDUO_FORA_PONTA")))
                        adbl_TUSD = Trim(IIf(IsDBNull(Dr("TUSD")), 0, Dr("TUSD")))
                        adbl_consumo_medido = Trim(IIf(IsDBNull(Dr("CONSUMO_MEDIDO")), 0, Dr("CONSUMO_MEDIDO")))
                        adbl_reverso_lido = Trim(IIf(IsDBNull(Dr("REVERSO_LIDO")), 0, Dr("REVERSO_LIDO")))

                        ' Null dates become the text "1900-01-01" before the implicit Date
                        ' conversion. Such rows are later written as 1900-01-01 in yyyy-MM-dd
                        ' form, not as null.
                        adat_datast = Trim(IIf(IsDBNull(Dr("datast")), "1900-01-01", Dr("datast")))
                        adat_data_pagamento = Trim(IIf(IsDBNull(Dr("data_pagamento")), "1900-01-01", Dr("data_pagamento")))
                        _strTipoSocio = Trim(IIf(IsDBNull(Dr("grupo_tarifario")), "", Dr("grupo_tarifario")))
                        _strCid = Trim(IIf(IsDBNull(Dr("classe_faturada")), "", Dr("classe_faturada")))
                        ' _strTipoCadastro is set to an empty string for every row, so its column
                        ' in the invoice tuple is always ''.
                        _strTipoCadastro = ""

                        _stradd = Trim(IIf(IsDBNull(Dr("mesano_referencia")), "", Dr("mesano_referencia")))
                        _stranomesfat = Trim(IIf(IsDBNull(Dr("anomes_fat")), "", Dr("anomes_fat")))

                        adat_data_vencimento = Trim(IIf(IsDBNull(Dr("data_vencimento")), "1900-01-01", Dr("data_vencimento")))
                        adat_data_leitura_atual = Trim(IIf(IsDBNull(Dr("data_leitura_atual")), "1900-01-01", Dr("data_leitura_atual")))
                        adat_data_leitura_anterior = Trim(IIf(IsDBNull(Dr("data_leitura_anterior")), "1900-01-01", Dr("data_leitura_anterior")))
                        ' CInt throws an overflow for an invoice number beyond the Integer range.
                        ' The exception ends the whole run through the Catch.
                        adbl_numero_fatura = CInt(IIf(IsDBNull(Dr("numero_fatura")), 0, Dr("numero_fatura")))

                        'Informacoes da Unidade
                        codUnidId = CInt(IIf(IsDBNull(Dr("MATRICULA")), 0, Dr("MATRICULA")))
                        strFlgSt = Trim(IIf(IsDBNull(Dr("FLGST")), "", Dr("FLGST")))
                        adatDataSt = CDate(IIf(IsDBNull(Dr("DATAST")), "1900-01-01", Dr("DATAST")))
                        ' A null MESANO becomes "01/1900". This text is written unchanged into
                        ' both tables.
                        strMesAno = CStr(IIf(IsDBNull(Dr("MESANO")), "01/1900", Dr("MESANO")))
                        adatDataEmissao = CDate(IIf(IsDBNull(Dr("data_emissao")), "1900-01-01", Dr("data_emissao")))
                        adatDataApresentacao = CDate(IIf(IsDBNull(Dr("data_apresentacao")), "1900-01-01", Dr("data_apresentacao")))
                        adbl_Valor_adicional_bandeira = CDbl(IIf(IsDBNull(Dr("Valor_Adicional_Bandeira")), 0, Dr("Valor_Adicional_Bandeira")))

                        ind = "B"

                        ' The socios filter applies only when istrSocios is "1". Index 1 keeps
                        ' rows with a positive MATRICULA and index 2 keeps rows with MATRICULA
                        ' exactly 0. A negative MATRICULA fails both, and any other index keeps
                        ' every row.
                        If istrSocios = "1" Then
                            If cmbSocios.SelectedIndex = 1 Then ''Somente social
                                detetea = (codUnidId > 0)
                            ElseIf cmbSocios.SelectedIndex = 2 Then ''Diferente de social
                                detetea = (codUnidId = 0)
                            End If
                        End If

                        ind = "C"

                        ' Rejected rows skip all calculation and both tuples but still reach the
                        ' progress step at the end of the loop body.
                        If detetea = True Then

                            'classe da unidade
                            strItensServ = IIf(IsDBNull(Dr("ITENSSERV")), "", Dr("ITENSSERV"))
                            stsgTarifa = IIf(IsDBNull(Dr("codigo_classe")), "0000", Dr("codigo_classe"))
                            iZona = IIf(IsDBNull(Dr("ZONA")), "000", Dr("ZONA"))
                            iLivro = IIf(IsDBNull(Dr("LIVRO")), "00", Dr("LIVRO"))
                            iConta = IIf(IsDBNull(Dr("CONTA")), "000000", Dr("CONTA"))
                            intUnidId = CInt(IIf(IsDBNull(Dr("UNID_ID")), 0, Dr("UNID_ID")))
                            intConsId = CInt(IIf(IsDBNull(Dr("CONS_ID")), 0, Dr("CONS_ID")))
                            ' The origin is characters 3 and 4 of TA; for example "01A4..." gives
                            ' "A4". A null TA is treated as "01B1", which gives "B1". Only the
                            ' first letter of the origin is passed to BuscaNome.
                            stsgOrigem = Mid(CStr(IIf(IsDBNull(Dr("TA")), "01B1", Dr("TA"))), 3, 2)
                            strGrupoLeitura = BuscaNome(intConsId, intUnidId, Microsoft.VisualBasic.Left(stsgOrigem, 1))

                            sinLivreEspecial = CShort(IIf(IsDBNull(Dr("LIVREESPECIAL")), 0, Dr("LIVREESPECIAL")))
                            sinLivreVerde = CShort(IIf(IsDBNull(Dr("LIVRE_VERDE")), 0, Dr("LIVRE_VERDE")))
                            sinParcialCativo = CShort(IIf(IsDBNull(Dr("PARCIALMENTE_CATIVO")), 0, Dr("PARCIALMENTE_CATIVO")))
                            strFase = CStr(IIf(IsDBNull(Dr("FASE")), "M", Dr("FASE")))

                            strFlgSt = Trim(IIf(IsDBNull(Dr("FLGST")), "", Dr("FLGST")))
                            adatDataSt = CDate(IIf(IsDBNull(Dr("DATAST")), "1900-01-01", Dr("DATAST")))

                            strFlgMedFat = Trim(IIf(IsDBNull(Dr("FLGMEDFAT")), "", Dr("FLGMEDFAT")))
                            ' The flag columns are read as text such as "0" or "1" and converted
                            ' to Boolean, so "0" becomes False and "1" becomes True. Each flag is
                            ' then stored as 0 or 1 for the tuple.
                            Dim blnFaturaFinal As Boolean = Trim(IIf(IsDBNull(Dr("FATURA_FINAL")), 0, Dr("FATURA_FINAL")))
                            strFaturaFinalGravar = IIf(blnFaturaFinal = True, 1, 0)
                            Dim blnIrrigacao As Boolean = Trim(IIf(IsDBNull(Dr("IRRIGACAO_AQUICULTURA")), 0, Dr("IRRIGACAO_AQUICULTURA")))
                            intIrrigGravar = IIf(blnIrrigacao = True, 1, 0)
                            Dim blnMGConvenio As Boolean = Trim(IIf(IsDBNull(Dr("MICRO_GERACAO_CONVENIO_SEFAZ")), 0, Dr("MICRO_GERACAO_CONVENIO_SEFAZ")))
                            strFaturaFinalGravar = IIf(blnFaturaFinal = True, 1, 0)

                            Dim blnMG As Boolean = Trim(IIf(IsDBNull(Dr("MICRO_GERACAO")), 0, Dr("MICRO_GERACAO")))
                            sinMGGravar = IIf(blnMG = True, 1, 0)

                            Dim blnMGDistribuida As Boolean = Trim(IIf(IsDBNull(Dr("MICRO_GERACAO_DISTRIBUIDA")), 0, Dr("MICRO_GERACAO_DISTRIBUIDA")))
                            sinMGDistribuidaGravar = IIf(blnMGDistribuida = True, 1, 0)

                            Dim blnTarifaBranca As Boolean = Trim(IIf(IsDBNull(Dr("TARIFA_BRANCA")), 0, Dr("TARIFA_BRANCA")))
                            sinTarifaBrancaGravar = IIf(blnTarifaBranca = True, 1, 0)

                            ' Sinal is set to 1 for every row, so the "* Sinal" multiplications
                            ' below leave values unchanged. Setting it to -1 would flip the sign
                            ' of every figure it multiplies, including the total.
                            Sinal = 1
                            dblValorTotal = (IIf(IsDBNull(Dr("valor_total")), 0, Dr("valor_total"))) * Sinal
                            ' The tariff group is one letter for B origins and two letters
                            ' otherwise. For example "B1" gives "B" and "AL" gives "AL". "A4" is
                            ' then reported under group "B".
                            strTar = Microsoft.VisualBasic.Left(stsgOrigem, IIf(Microsoft.VisualBasic.Left(stsgOrigem, 1) = "B", 1, 2))

                            If strTar = "A4" Then
                                strTar = "B"
                            End If

                            ' Each flag is set when any row of the run has that exact origin text.
                            ' It then stays True for the rest of the run, so after the loop the
                            ' flags tell which origins occurred.
                            If stsgOrigem = "A4" Then
                                iblnTar_A4 = True
                            End If
                            If stsgOrigem = "AA" Then
                                iblnTar_AA = True
                            End If
                            If stsgOrigem = "AL" Then
                                iblnTar_AL = True
                            End If
                            If stsgOrigem = "As" Then
                                iblnTar_AS = True
                            End If
                            If stsgOrigem = "AV" Then
                                iblnTar_AV = True
                            End If
                            If stsgOrigem = "AX" Then
                                iblnTar_AX = True
                            End If
                            If iblnTar_B = False And Microsoft.VisualBasic.Left(stsgOrigem, 1) = "B" Then
                                iblnTar_B = True
                            End If

                            ind = "D"

                            ' All derived figures are zeroed for every row. Because the variables
                            ' live outside the loop, a column that the current origin's branch
                            ' does not read would otherwise carry the previous row's value into
                            ' this row's tuple.
                            adblKwhLido = 0
                            adblKwhFaturado = 0
                            adblKwhMedido = 0
                            adblBandeiraVlrKwhFat = 0
                            adblTusd = 0
                            adblKwhReservado1 = 0
                            adblKwhReservado2 = 0
                            adblDemContratada = 0
                            adblKwFaturado = 0
                            adblVlrKwhFaturado = 0
                            adblVlrEnergia = 0
                            adblBandeiraVlrKwhFat = 0
                            adblPatKwh = 0
                            adblPatKwhBandeira = 0
                            adblPatVlrBandeira = 0
                            adblVlrKwFaturado = 0
                            adblKwhFatPonta = 0
                            adblKwhFatFPonta2 = 0
                            adblKwhFatFPonta = 0
                            adblAjustePonta = 0
                            adblAjusteInter = 0
                            adblAjusteFPonta = 0
                            adblEncKwhFatPonta = 0
                            adblEncKwhFatFPonta = 0
                            adblKwhDevPonta = 0
                            adblKwhDevFPonta = 0
                            adblKwhUltPonta = 0
                            adblKwhUltFPonta = 0
                            adblKwhExcPonta = 0
                            adblKwhExcFPonta = 0
                            adblKwFatPonta = 0
                            adblKwFatFPonta = 0
                            adblDifDemPonta = 0
                            adblDifDemFPonta = 0
                            adblKwUltPonta = 0
                            adblKwUlt = 0
                            adblQtdReversoPonta = 0
                            adblQtdReversoInter = 0
                            adblQtdReversoFPonta = 0
                            adblQtdReversoPontaTar = 0
                            adblQtdReversoInterTar = 0
                            adblQtdReversoFPontaTar = 0
                            adblVlrEnergiaInter = 0
                            adblKwhFatPostoPonta = 0
                            adblKwhFatPostoInter = 0
                            adblKwhFatPostoFPonta = 0
                            adblVlrFatPostoPonta = 0
                            adblVlrFatPostoInter = 0
                            adblVlrFatPostoFPonta = 0
                            adblVlrKwhFatPonta = 0
                            adblVlrKwhFatInter = 0
                            adblVlrKwhFatFPonta = 0
                            adblBandKwhFatPonta = 0
                            adblBandKwhFatInter = 0
                            adblBandKwhFatFPonta = 0
                            adblEncVlrKwhFatPonta = 0
                            adblEncVlrKwhFatFPonta = 0
                            adblVlrKwhDevPonta = 0
                            adblVlrKwhDevFPonta = 0
                            adblVlrKwhUltPonta = 0
                            adblVlrKwhUltFPonta = 0
                            adblVlrKwFatPonta = 0
                            adblVlrKwFatFPonta = 0
                            adblVlrDifDemPonta = 0
                            adblVlrDifDemFPonta = 0
                            adblVlrKwUltPonta = 0
                            adblVlrKwUlt = 0
                            adblReversoPonta = 0
                            adblReversoInter = 0
                            adblReversoFPonta = 0
                            adblQtdCompTE = 0
                            adblQtdCompTUSD = 0
                            adblVlrCompTE = 0
                            adblVlrCompTUSD = 0
                            adblVlrTUSD = 0
                            adblVlrTE = 0
                            adblReversoPontaTar = 0
                            adblReversoInterTar = 0
                            adblReversoFPontaTar = 0
                            adblVlrDescProv = 0
                            adblVlrDescReal = 0
                            adblVlrDevDifCcee = 0
                            adblVlrCobDifCcee = 0
                            adblVlrEnerDescProv = 0
                            adblVlrEnerDescReal = 0
                            adblVlrEnerDevDifCcee = 0
                            adblVlrEnerCobDifCcee = 0
                            adblVlrCip = 0
                            adblVlrIcms = 0
                            adblVlrIcmsAdic = 0
                            adblVlrPis = 0
                            adblVlrCofins = 0
                            adblVlrIcmsSt = 0
                            adblVlrPisSt = 0
                            adblVlrCofinsSt = 0
                            adblBaseIcms1 = 0
                            adblBaseIcms2 = 0
                            adblBasePis = 0
                            adblBaseCofins = 0
                            adblBaseOutros = 0
                            adblVlrOutros1 = 0
                            adblVlrEncFinanceiros = 0
                            adblVlrOutros3 = 0
                            adblVlrJurosEce = 0
                            adblVlrEce = 0
                            adblVlrMust = 0
                            adblVlrConsReativo = 0
                            adblVlrDemReativo = 0
                            adblVlrConsReatPonta = 0
                            adblVlrConsReatFPonta = 0
                            adblVlrDemReatPonta = 0
                            adblVlrDemReatFPonta = 0
                            dblDifRel = 0
                            adblVlrDevSubsidio = 0
                            ' The ponta reverse quantity and value, the fora-ponta reverse
                            ' quantity, the subsidy refund and the tax bases are read for every
                            ' origin before the branch logic, which may adjust or overwrite them.
                            adblQtdReversoPonta = Trim(IIf(IsDBNull(Dr("qtde reverso ponta")), 0, Dr("qtde reverso ponta"))) * Sinal
                            adblReversoPonta = Trim(IIf(IsDBNull(Dr("reverso ponta")), 0, Dr("reverso ponta"))) * Sinal
                            adblQtdReversoFPonta = Trim(IIf(IsDBNull(Dr("REVERSO_FORA_PONTA")), 0, Dr("REVERSO_FORA_PONTA"))) * Sinal
                            adblVlrDevSubsidio = (IIf(IsDBNull(Dr("valor_devolucao_subsidio")), 0, Dr("valor_devolucao_subsidio"))) * Sinal
                            adblBaseIcms1 = (IIf(IsDBNull(Dr("base_icms_1")), 0, Dr("base_icms_1"))) * Sinal
                            adblBaseIcms2 = (IIf(IsDBNull(Dr("base_icms_2")), 0, Dr("base_icms_2"))) * Sinal
                            adblBasePis = (IIf(IsDBNull(Dr("base_pis")), 0, Dr("base_pis"))) * Sinal
                            adblBaseCofins = (IIf(IsDBNull(Dr("base_cofins")), 0, Dr("base_cofins"))) * Sinal

                            ' dblDifRel is not multiplied by Sinal. It is later added to the ponta
                            ' reverse value in both origin branches.
                            dblDifRel = (IIf(IsDBNull(Dr("dif.rel.rec")), 0, Dr("dif.rel.rec")))

                            ind = "E"
                            Dim mandamotras As Object
                            Dim intItem As Integer
                            Dim casa2 As Object
                            Dim PosAux As Long
                            Dim itemserv As String
                            Dim vlr_serv, dblVlrTusdTe As Double
                            ' The first branch covers the origins "As" and "A4" and every origin
                            ' starting with B. The second branch covers the listed A origins. Any
                            ' other origin gets only the common fields read after both branches.
                            If stsgOrigem = "As" Or stsgOrigem = "A4" Or Microsoft.VisualBasic.Left(stsgOrigem, 1) = "B" Then
                                If Microsoft.VisualBasic.Left(stsgOrigem, 1) <> "B" Then
                                    ' For non-B origins in this branch, the energy value is simply
                                    ' vlr_kwh_faturado and no TUSD is read.
                                    adblKwhLido = (IIf(IsDBNull(Dr("kwh_lido")), 0, Dr("kwh_lido"))) * Sinal
                                    adblKwhFaturado = (IIf(IsDBNull(Dr("kwh_faturado")), 0, Dr("kwh_faturado"))) * Sinal
                                    adblVlrKwhFaturado = (IIf(IsDBNull(Dr("vlr_kwh_faturado")), 0, Dr("vlr_kwh_faturado"))) * Sinal
                                    adblVlrEnergia = (IIf(IsDBNull(Dr("vlr_kwh_faturado")), 0, Dr("vlr_kwh_faturado"))) * Sinal
                                    adblBandeiraVlrKwhFat = (IIf(IsDBNull(Dr("bandeira_vlr_kwh_fat")), 0, Dr("bandeira_vlr_kwh_fat"))) * Sinal
                                Else
                                    ' For B origins, a tarifa branca invoice leaves kWh faturado
                                    ' and energy value at 0, while kWh lido, TUSD and
                                    ' vlr_kwh_faturado are still read.
                                    adblKwhLido = (IIf(IsDBNull(Dr("kwh_lido")), 0, Dr("kwh_lido"))) * Sinal

                                    If sinTarifaBrancaGravar = 0 Then
                                        adblKwhFaturado = (IIf(IsDBNull(Dr("kwh_faturado")), 0, Dr("kwh_faturado"))) * Sinal
                                    Else
                                    End If

                                    adblTusd = (IIf(IsDBNull(Dr("TUSD")), 0, Dr("TUSD"))) * Sinal
                                    adblVlrKwhFaturado = (IIf(IsDBNull(Dr("vlr_kwh_faturado")), 0, Dr("vlr_kwh_faturado"))) * Sinal

                                    If sinTarifaBrancaGravar = 0 Then
                                        adblVlrEnergia = (IIf(IsDBNull(Dr("vlr_kwh_faturado")), 0, Dr("vlr_kwh_faturado"))) * Sinal
                                    End If

                                    ' For a microgenerating B unit with sinGerTarif 0, the energy
                                    ' value becomes TUSD plus TE, the billed kWh becomes the read
                                    ' kWh, and the fora-ponta reverse quantity becomes the
                                    ' compensated TUSD quantity.
                                    If sinMGGravar = 1 Or sinMGDistribuidaGravar = 1 Then
                                        If sinGerTarif = 0 Then
                                            adblQtdCompTE = (IIf(IsDBNull(Dr("qtd_COMP. TE")), 0, Dr("qtd_COMP. TE")))
                                            adblQtdCompTUSD = (IIf(IsDBNull(Dr("qtd_COMP. TUSD")), 0, Dr("qtd_COMP. TUSD")))

                                            adblVlrCompTE = (IIf(IsDBNull(Dr("vlr_COMP. TE")), 0, Dr("vlr_COMP. TE")))
                                            adblVlrCompTUSD = (IIf(IsDBNull(Dr("vlr_COMP. TUSD")), 0, Dr("vlr_COMP. TUSD")))
                                            adblVlrTUSD = (IIf(IsDBNull(Dr("vlr_TUSD")), 0, Dr("vlr_TUSD")))
                                            adblVlrTE = (IIf(IsDBNull(Dr("vlr_TE")), 0, Dr("vlr_TE")))

                                            dblVlrTusdTe = (adblVlrTUSD + adblVlrTE) * Sinal

                                            adblVlrEnergia = dblVlrTusdTe
                                            adblKwhFaturado = adblKwhLido
                                            adblQtdReversoFPonta = adblQtdCompTUSD * Sinal
                                            ' The reverse value is the sum of the compensated TE
                                            ' and TUSD values, forced to be zero or negative. For
                                            ' example, 10 + 5 = 15 is stored as -15, while -15
                                            ' stays -15.
                                            adblReversoFPonta = (adblVlrCompTE + adblVlrCompTUSD) * Sinal
                                            If adblReversoFPonta > 0 Then
                                                adblReversoFPonta = adblReversoFPonta * -1
                                            End If
                                        Else
                                        End If
                                    End If

                                    ind = "F"
                                    ' The reverse value from the patamar figures is used only when
                                    ' no reverse value was set above and the patamar kWh sum is
                                    ' positive. For example, energy 100, PatKwh 60 and
                                    ' PatKwhBandeira 10 give 30. Because 30 > 0, the bandeira
                                    ' value minus the patamar bandeira value is added. With
                                    ' sinGerTarif not 0, the same rule fills the Tar columns
                                    ' instead.
                                    If sinGerTarif = 0 Then
                                        If adblReversoFPonta = 0 Then
                                            If adblPatKwh + adblPatKwhBandeira > 0 Then
                                                adblReversoFPonta = (adblVlrEnergia - (adblPatKwh + adblPatKwhBandeira)) * Sinal
                                                If (adblVlrEnergia - (adblPatKwh + adblPatKwhBandeira)) > 0 Then
                                                    adblReversoFPonta += adblBandeiraVlrKwhFat - adblPatVlrBandeira
                                                End If
                                            End If
                                        End If
                                    Else
                                        If adblReversoFPontaTar = 0 Then
                                            If adblPatKwh + adblPatKwhBandeira > 0 Then
                                                adblReversoFPontaTar = (adblVlrEnergia - (adblPatKwh + adblPatKwhBandeira)) * Sinal
                                                If (adblVlrEnergia - (adblPatKwh + adblPatKwhBandeira)) > 0 Then
                                                    adblReversoFPontaTar += adblBandeiraVlrKwhFat - adblPatVlrBandeira
                                                End If
                                            End If
                                        End If
                                    End If
                                End If

                                'Reversos
                                If dblDifRel <> 0 Then
                                    ' Any report difference is added to the ponta reverse value.
                                    ' It is also accumulated into dblDiffTarifa, which runs across
                                    ' all rows.
                                    adblReversoPonta = adblReversoPonta + dblDifRel
                                    dblDiffTarifa = dblDiffTarifa + dblDifRel
                                End If

                                ind = "G"

                                ' Demand, overrun and reactive values for this branch come from
                                ' the conventional columns. The kwh_faturado ponta and fora-ponta
                                ' columns are also read here, so those fields are filled for B and
                                ' A4 origins too.
                                adblDemContratada = (IIf(IsDBNull(Dr("demanda_contratada_convencional")), 0, Dr("demanda_contratada_convencional"))) * Sinal
                                adblKwFaturado = (IIf(IsDBNull(Dr("kw_faturado")), 0, Dr("kw_faturado"))) * Sinal
                                adblKwUlt = (IIf(IsDBNull(Dr("kw_ultrapassado")), 0, Dr("kw_ultrapassado"))) * Sinal
                                adblVlrKwFaturado = (IIf(IsDBNull(Dr("valor_kw_faturado")), 0, Dr("valor_kw_faturado"))) * Sinal
                                adblVlrKwUlt = (IIf(IsDBNull(Dr("valor_kw_ultrapassado")), 0, Dr("valor_kw_ultrapassado"))) * Sinal
                                adblVlrConsReativo = (IIf(IsDBNull(Dr("valor_consumo_reativo")), 0, Dr("valor_consumo_reativo"))) * Sinal
                                adblVlrDemReativo = (IIf(IsDBNull(Dr("valor_demanda_reativo")), 0, Dr("valor_demanda_reativo"))) * Sinal
                                adblKwFatFPonta = (IIf(IsDBNull(Dr("kw_faturado_fora_ponta")), 0, Dr("kw_faturado_fora_ponta"))) * Sinal
                                adblDifDemPonta = (IIf(IsDBNull(Dr("dif_demanda_contr_ponta")), 0, Dr("dif_demanda_contr_ponta"))) * Sinal
                                adblDifDemFPonta = (IIf(IsDBNull(Dr("dif_demanda_contr_fora_ponta")), 0, Dr("dif_demanda_contr_fora_ponta"))) * Sinal
                                adblKwhFatFPonta2 = (IIf(IsDBNull(Dr("kwh_faturado__Fora_Ponta")), 0, Dr("kwh_faturado__Fora_Ponta"))) * Sinal
                                adblKwhFatPonta = (IIf(IsDBNull(Dr("kwh_faturado_ponta")), 0, Dr("kwh_faturado_ponta"))) * Sinal
                                adblKwhFatFPonta = (IIf(IsDBNull(Dr("kwh_faturado_fora_ponta")), 0, Dr("kwh_faturado_fora_ponta"))) * Sinal

                            ElseIf stsgOrigem = "AA" Or stsgOrigem = "AV" Or stsgOrigem = "AL" Or stsgOrigem = "AP" Or stsgOrigem = "AX" Or stsgOrigem = "A3" Or stsgOrigem = "A2" Or stsgOrigem = "A3A" Then

                                'Definir valores de tarifas a zero
                                adblKwhFatPonta = 0
                                ' In this branch the ponta and fora-ponta billed kWh, encargo and
                                ' abatement figures start from zero. This matters because the
                                ' blocks below test them against 0 before reading.
                                adblKwhFatFPonta = 0
                                adblEncKwhFatPonta = 0
                                adblEncKwhFatFPonta = 0
                                adblAbatePonta = 0
                                adblAbateFPonta = 0

                                ind = "H"
                                If sinGerTarif = 0 Then
                                    ' With sinGerTarif 0, the fora-ponta reverse value is
                                    ' compensated TE plus TUSD, plus the ponta bandeira reverse
                                    ' value, minus the compensated energy value, forced to zero or
                                    ' negative. For example, 10 + 5 + 3 - 2 = 16 is stored as -16.
                                    ' The REVERSO FORA DE PONTA read further down replaces this
                                    ' value.
                                    adblQtdCompTE = (IIf(IsDBNull(Dr("qtd_COMP. TE")), 0, Dr("qtd_COMP. TE")))
                                    adblQtdCompTUSD = (IIf(IsDBNull(Dr("qtd_COMP. TUSD")), 0, Dr("qtd_COMP. TUSD")))
                                    adblVlrCompTE = (IIf(IsDBNull(Dr("vlr_COMP. TE")), 0, Dr("vlr_COMP. TE")))
                                    adblVlrCompTUSD = (IIf(IsDBNull(Dr("vlr_COMP. TUSD")), 0, Dr("vlr_COMP. TUSD")))

                                    adblQtdReversoFPonta = adblQtdCompTUSD * Sinal
                                    adblReversoFPonta = (adblVlrCompTE + adblVlrCompTUSD) * Sinal

                                    adblReversoFPonta = adblReversoFPonta + adbl_Valor_Energia_Reverso_Bandeira_ponta - adbl_Valor_Energia_Compensada

                                    If adblReversoFPonta > 0 Then
                                        adblReversoFPonta = adblReversoFPonta * -1
                                    End If
                                Else

                                End If
                                ' Devolved kWh are taken as absolute values before Sinal is
                                ' applied, so a column value of -120 is stored as 120.
                                adblKwhDevPonta = (IIf(IsDBNull(Dr("kwh_devolvido_ponta")), 0, Dr("kwh_devolvido_ponta")))
                                adblKwhDevFPonta = (IIf(IsDBNull(Dr("kwh_devolvido_fora_ponta")), 0, Dr("kwh_devolvido_fora_ponta")))

                                If adblKwhDevPonta < 0 Then
                                    adblKwhDevPonta = adblKwhDevPonta * -1
                                End If

                                If adblKwhDevFPonta < 0 Then
                                    adblKwhDevFPonta = adblKwhDevFPonta * -1
                                End If

                                adblKwhDevPonta = adblKwhDevPonta * Sinal
                                adblKwhDevFPonta = adblKwhDevFPonta * Sinal

                                adblKwhUltPonta = (IIf(IsDBNull(Dr("kwh_ultrapassado_ponta")), 0, Dr("kwh_ultrapassado_ponta"))) * Sinal
                                adblKwhUltFPonta = (IIf(IsDBNull(Dr("kwh_ultrapassado_fora_ponta")), 0, Dr("kwh_ultrapassado_fora_ponta"))) * Sinal
                                adblKwhFatFPonta2 = (IIf(IsDBNull(Dr("kwh_faturado__Fora_Ponta")), 0, Dr("kwh_faturado__Fora_Ponta"))) * Sinal
                                adblKwhFatPonta = (IIf(IsDBNull(Dr("kwh_faturado_ponta")), 0, Dr("kwh_faturado_ponta"))) * Sinal
                                adblKwhFatFPonta = (IIf(IsDBNull(Dr("kwh_faturado_fora_ponta")), 0, Dr("kwh_faturado_fora_ponta"))) * Sinal
                                ' For the listed free-market origins the ponta encargo kWh is read
                                ' whether or not the unit is partially captive. Only when it is
                                ' not partially captive is the ponta adjustment clipped: any value
                                ' of 0 or more becomes 0, so only a negative adjustment survives.
                                If stsgOrigem = "AL" Or stsgOrigem = "A3" Or stsgOrigem = "A2" Or stsgOrigem = "A3A" Or stsgOrigem = "AV" Then
                                    If sinParcialCativo = 1 Then
                                        adblEncKwhFatPonta = (IIf(IsDBNull(Dr("encargo_kwh_faturado_ponta")), 0, Dr("encargo_kwh_faturado_ponta"))) * Sinal
                                    Else
                                        adblEncKwhFatPonta = (IIf(IsDBNull(Dr("encargo_kwh_faturado_ponta")), 0, Dr("encargo_kwh_faturado_ponta"))) * Sinal
                                        If adblAjustePonta >= 0 Then
                                            adblAjustePonta = 0
                                        End If
                                    End If
                                End If

                                ' This block runs only when the billed ponta kWh is 0. It re-reads
                                ' the same column, which gives 0 again. The comparison then caps
                                ' the reverse quantity at the billed amount: a non-negative
                                ' reverse quantity of 40 becomes 0. The else path (billed minus
                                ' reverse) applies only when the billed value exceeds the reverse
                                ' quantity.
                                If adblKwhFatPonta = 0 Then
                                    adblKwhFatPonta = (IIf(IsDBNull(Dr("kwh_faturado_ponta")), 0, Dr("kwh_faturado_ponta"))) * Sinal
                                    If sinGerTarif = 0 Then
                                        If adblKwhFatPonta <= adblQtdReversoPonta Then
                                            adblQtdReversoPonta = adblKwhFatPonta
                                            adblKwhFatPonta = 0
                                        Else
                                            adblKwhFatPonta = adblKwhFatPonta - adblQtdReversoPonta
                                        End If
                                    Else
                                        If adblKwhFatPonta <= adblQtdReversoPontaTar Then
                                            adblQtdReversoPontaTar = adblKwhFatPonta
                                            adblKwhFatPonta = 0
                                        Else
                                            adblKwhFatPonta = adblKwhFatPonta - adblQtdReversoPontaTar
                                        End If
                                    End If

                                    ' A positive ponta adjustment is reduced by the ponta
                                    ' abatement and never goes below zero. For example, 30 with
                                    ' abatement 50 becomes 0, and 30 with abatement 10 becomes 20.
                                    If adblAjustePonta > 0 Then
                                        If adblAjustePonta <= adblAbatePonta Then
                                            adblAjustePonta = 0
                                        Else
                                            adblAjustePonta = adblAjustePonta - adblAbatePonta
                                        End If
                                    End If
                                End If

                                ' The fora-ponta encargo follows the same rule as the ponta one:
                                ' it is read in both cases, and without partial captivity a
                                ' fora-ponta adjustment of 0 or more is clipped to 0.
                                If stsgOrigem = "AL" Or stsgOrigem = "A3" Or stsgOrigem = "A2" Or stsgOrigem = "A3A" Or stsgOrigem = "AV" Then
                                    If sinParcialCativo = 1 Then
                                        adblEncKwhFatFPonta = (IIf(IsDBNull(Dr("encargo_kwh_faturado_fora_ponta")), 0, Dr("encargo_kwh_faturado_fora_ponta"))) * Sinal
                                    Else
                                        adblEncKwhFatFPonta = (IIf(IsDBNull(Dr("encargo_kwh_faturado_fora_ponta")), 0, Dr("encargo_kwh_faturado_fora_ponta"))) * Sinal
                                        If adblAjusteFPonta >= 0 Then
                                            adblAjusteFPonta = 0
                                        End If
                                    End If
                                End If
                                ind = "I"
                                ' When the billed fora-ponta kWh is 0, the re-read again gives 0.
                                ' A non-negative fora-ponta reverse quantity, including the
                                ' compensated TUSD quantity set above, is then capped to 0. The
                                ' billed value itself is not reduced here.
                                If adblKwhFatFPonta = 0 Then
                                    adblKwhFatFPonta = (IIf(IsDBNull(Dr("kwh_faturado_fora_ponta")), 0, Dr("kwh_faturado_fora_ponta"))) * Sinal

                                    If sinGerTarif = 0 Then
                                        If adblKwhFatFPonta <= adblQtdReversoFPonta Then
                                            adblQtdReversoFPonta = adblKwhFatFPonta
                                        Else
                                        End If
                                    Else
                                        If adblKwhFatFPonta <= adblQtdReversoFPontaTar Then
                                            adblQtdReversoFPontaTar = adblKwhFatFPonta
                                        Else
                                        End If
                                    End If

                                    ' A positive fora-ponta adjustment is reduced by the
                                    ' fora-ponta abatement, with a floor of zero, exactly as on
                                    ' the ponta side.
                                    If adblAjusteFPonta > 0 Then
                                        If adblAjusteFPonta <= adblAbateFPonta Then
                                            adblAjusteFPonta = 0
                                        Else
                                            adblAjusteFPonta = adblAjusteFPonta - adblAbateFPonta
                                        End If
                                    End If
                                End If
                                ind = "J"
                                adblKwhLido = (IIf(IsDBNull(Dr("kwh_lido")), 0, Dr("kwh_lido"))) * Sinal

                                ' With sinGerTarif 0, the reverse values are taken from the
                                ' REVERSO PONTA and REVERSO FORA DE PONTA columns. This overwrites
                                ' the compensation-based fora-ponta value computed above;
                                ' otherwise the same columns fill the Tar variants.
                                If sinGerTarif = 0 Then
                                    adblReversoPonta = (IIf(IsDBNull(Dr("REVERSO PONTA")), 0, Dr("REVERSO PONTA"))) * Sinal
                                    adblReversoFPonta = (IIf(IsDBNull(Dr("REVERSO FORA DE PONTA")), 0, Dr("REVERSO FORA DE PONTA"))) * Sinal
                                Else
                                    adblReversoPontaTar = (IIf(IsDBNull(Dr("REVERSO PONTA")), 0, Dr("REVERSO PONTA"))) * Sinal
                                    adblReversoFPontaTar = (IIf(IsDBNull(Dr("REVERSO FORA DE PONTA")), 0, Dr("REVERSO FORA DE PONTA"))) * Sinal
                                End If

                                ' The second read replaces the first, so the contracted demand
                                ' written for these origins is the fora-ponta value.
                                adblDemContratada = (IIf(IsDBNull(Dr("demanda_contratada_ponta")), 0, Dr("demanda_contratada_ponta")))
                                adblDemContratada = (IIf(IsDBNull(Dr("demanda_contratada_fora_ponta")), 0, Dr("demanda_contratada_fora_ponta")))

                                adblKwFatPonta = (IIf(IsDBNull(Dr("kw_faturado_ponta")), 0, Dr("kw_faturado_ponta"))) * Sinal
                                adblKwFatFPonta = (IIf(IsDBNull(Dr("kw_faturado_fora_ponta")), 0, Dr("kw_faturado_fora_ponta"))) * Sinal
                                adblDifDemFPonta = (IIf(IsDBNull(Dr("dif_demanda_contr_fora_ponta")), 0, Dr("dif_demanda_contr_fora_ponta"))) * Sinal
                                adblDifDemPonta = (IIf(IsDBNull(Dr("dif_demanda_contr_ponta")), 0, Dr("dif_demanda_contr_ponta"))) * Sinal
                                adblKwUltPonta = (IIf(IsDBNull(Dr("kw_ultrapassagem_ponta")), 0, Dr("kw_ultrapassagem_ponta"))) * Sinal
                                adblKwUlt = (IIf(IsDBNull(Dr("kw_ultrapassado_fora_ponta")), 0, Dr("kw_ultrapassado_fora_ponta"))) * Sinal

                                ' As in the first branch, the report difference is added to the
                                ' ponta reverse value (after the column read above) and
                                ' accumulated into dblDiffTarifa.
                                If dblDifRel <> 0 Then
                                    adblReversoPonta = adblReversoPonta + dblDifRel
                                    dblDiffTarifa = dblDiffTarifa + dblDifRel
                                End If

                                ' The value fields are zeroed and then read. The ponta bandeira
                                ' value is read for every origin of this branch before the encargo
                                ' rule below may clip it.
                                adblVlrKwhFatPonta = 0
                                adblVlrKwhFatFPonta = 0
                                adblEncVlrKwhFatPonta = 0
                                adblEncVlrKwhFatFPonta = 0
                                adblVlrKwhFatPonta = (IIf(IsDBNull(Dr("valor_kwh_faturado_ponta")), 0, Dr("valor_kwh_faturado_ponta"))) * Sinal
                                adblBandKwhFatPonta = (IIf(IsDBNull(Dr("bandeira_valor_kwh_fat_ponta")), 0, Dr("bandeira_valor_kwh_fat_ponta"))) * Sinal

                                ' Without partial captivity, a ponta bandeira value of 0 or more
                                ' is replaced by 0 for the listed free-market origins, so only a
                                ' negative bandeira amount is kept.
                                If stsgOrigem = "AL" Or stsgOrigem = "A3" Or stsgOrigem = "A2" Or stsgOrigem = "A3A" Or stsgOrigem = "AV" Then
                                    If sinParcialCativo = 1 Then
                                        adblEncVlrKwhFatPonta = (IIf(IsDBNull(Dr("encargo_valor_kwh_faturado_ponta")), 0, Dr("encargo_valor_kwh_faturado_ponta"))) * Sinal
                                    Else
                                        adblEncVlrKwhFatPonta = (IIf(IsDBNull(Dr("encargo_valor_kwh_faturado_ponta")), 0, Dr("encargo_valor_kwh_faturado_ponta"))) * Sinal
                                        If adblBandKwhFatPonta >= 0 Then
                                            adblBandKwhFatPonta = 0
                                        End If
                                    End If
                                End If

                                adblVlrKwhFatFPonta = (IIf(IsDBNull(Dr("valor_kwh_faturado_fora_ponta")), 0, Dr("valor_kwh_faturado_fora_ponta"))) * Sinal
                                adblBandKwhFatFPonta = (IIf(IsDBNull(Dr("bandeira_valor_kwh_fat_fora_ponta")), 0, Dr("bandeira_valor_kwh_fat_fora_ponta"))) * Sinal

                                ' The fora-ponta bandeira value follows the same clipping rule as
                                ' the ponta one when the unit is not partially captive.
                                If stsgOrigem = "AL" Or stsgOrigem = "A3" Or stsgOrigem = "A2" Or stsgOrigem = "A3A" Or stsgOrigem = "AV" Then
                                    If sinParcialCativo = 1 Then
                                        adblEncVlrKwhFatFPonta = (IIf(IsDBNull(Dr("encargo_valor_kwh_faturado_fora_ponta")), 0, Dr("encargo_valor_kwh_faturado_fora_ponta"))) * Sinal
                                    Else
                                        adblEncVlrKwhFatFPonta = (IIf(IsDBNull(Dr("encargo_valor_kwh_faturado_fora_ponta")), 0, Dr("encargo_valor_kwh_faturado_fora_ponta"))) * Sinal
                                        If adblBandKwhFatFPonta >= 0 Then
                                            adblBandKwhFatFPonta = 0
                                        End If
                                    End If
                                End If

                                ind = "L"

                                ' Devolved, overrun, billed-demand and demand-difference values
                                ' are read for every origin of this branch. Unlike the devolved
                                ' kWh above, the devolved values are not made positive.
                                adblVlrKwhDevPonta = (IIf(IsDBNull(Dr("valor_kwh_devolvido_ponta")), 0, Dr("valor_kwh_devolvido_ponta"))) * Sinal
                                adblVlrKwhDevFPonta = (IIf(IsDBNull(Dr("valor_kwh_devolvido_fora_ponta")), 0, Dr("valor_kwh_devolvido_fora_ponta"))) * Sinal
                                adblVlrKwhUltPonta = (IIf(IsDBNull(Dr("valor_kwh_ultrapassado_ponta")), 0, Dr("valor_kwh_ultrapassado_ponta"))) * Sinal
                                adblVlrKwhUltFPonta = (IIf(IsDBNull(Dr("valor_kwh_ultrapassado_fora_ponta")), 0, Dr("valor_kwh_ultrapassado_fora_ponta"))) * Sinal
                                adblVlrKwhFaturado = (IIf(IsDBNull(Dr("vlr_kwh_faturado")), 0, Dr("vlr_kwh_faturado"))) * Sinal
                                adblVlrKwFatPonta = (IIf(IsDBNull(Dr("valor_kw_faturado_ponta")), 0, Dr("valor_kw_faturado_ponta"))) * Sinal
                                adblVlrKwFatFPonta = (IIf(IsDBNull(Dr("valor_kw_faturado_fora_ponta")), 0, Dr("valor_kw_faturado_fora_ponta"))) * Sinal
                                adblVlrDifDemPonta = (IIf(IsDBNull(Dr("valor_dif dem contr_ponta")), 0, Dr("valor_dif dem contr_ponta"))) * Sinal
                                adblVlrDifDemFPonta = (IIf(IsDBNull(Dr("valor_dif dem contr")), 0, Dr("valor_dif dem contr"))) * Sinal

                                ' Discount and CCEE difference values are read only for the listed
                                ' free-market origins. For the others they stay at the 0 set by
                                ' the per-row reset.
                                If stsgOrigem = "AL" Or stsgOrigem = "A3" Or stsgOrigem = "A2" Or stsgOrigem = "A3A" Or stsgOrigem = "AV" Then
                                    adblVlrDescProv = (IIf(IsDBNull(Dr("valor_desconto_provisorio")), 0, Dr("valor_desconto_provisorio"))) * Sinal
                                    adblVlrDescReal = (IIf(IsDBNull(Dr("valor_desconto_realizado")), 0, Dr("valor_desconto_realizado"))) * Sinal
                                    adblVlrDevDifCcee = (IIf(IsDBNull(Dr("valor_devolucao_diferenca_ccee")), 0, Dr("valor_devolucao_diferenca_ccee"))) * Sinal
                                    adblVlrCobDifCcee = (IIf(IsDBNull(Dr("valor_cobranca_diferenca_ccee")), 0, Dr("valor_cobranca_diferenca_ccee"))) * Sinal
                                    adblVlrEnerDescProv = (IIf(IsDBNull(Dr("valor_energia_desconto_provisorio")), 0, Dr("valor_energia_desconto_provisorio"))) * Sinal
                                    adblVlrEnerDescReal = (IIf(IsDBNull(Dr("valor_energia_desconto_realizado")), 0, Dr("valor_energia_desconto_realizado"))) * Sinal
                                    adblVlrEnerDevDifCcee = (IIf(IsDBNull(Dr("valor_energia_devolucao_diferenca_ccee")), 0, Dr("valor_energia_devolucao_diferenca_ccee"))) * Sinal
                                    adblVlrEnerCobDifCcee = (IIf(IsDBNull(Dr("valor_energia_cobranca_diferenca_ccee")), 0, Dr("valor_energia_cobranca_diferenca_ccee"))) * Sinal
                                End If

                                adblVlrKwUltPonta = (IIf(IsDBNull(Dr("valor_kw_ultrapassagem_ponta")), 0, Dr("valor_kw_ultrapassagem_ponta"))) * Sinal
                                adblVlrKwUlt = (IIf(IsDBNull(Dr("valor_kw_ultrapassado_fora_ponta")), 0, Dr("valor_kw_ultrapassado_fora_ponta"))) * Sinal

                            End If

                            ind = "M"

                            ' These reactive, tax, charge and posto-tarifário fields are read for
                            ' every processed row, whichever origin branch ran (or none).
                            ' adblvlr_fev1 is written as 0.
                            adblVlrConsReatPonta = (IIf(IsDBNull(Dr("valor_consumo_reativo_ponta")), 0, Dr("valor_consumo_reativo_ponta"))) * Sinal
                            adblVlrConsReatFPonta = (IIf(IsDBNull(Dr("valor_consumo_reativo_fora_ponta")), 0, Dr("valor_consumo_reativo_fora_ponta"))) * Sinal
                            adblVlrDemReatPonta = (IIf(IsDBNull(Dr("valor_demanda_reativo_ponta")), 0, Dr("valor_demanda_reativo_ponta"))) * Sinal
                            adblVlrDemReatFPonta = (IIf(IsDBNull(Dr("valor_demanda_reativo_fora_ponta")), 0, Dr("valor_demanda_reativo_fora_ponta"))) * Sinal
                            adblVlrCip = (IIf(IsDBNull(Dr("valor_cip")), 0, Dr("valor_cip"))) * Sinal
                            adblVlrIcms = (IIf(IsDBNull(Dr("valor_icms")), 0, Dr("valor_icms"))) * Sinal
                            adblVlrPis = (IIf(IsDBNull(Dr("valor_pis")), 0, Dr("valor_pis"))) * Sinal
                            adblVlrCofins = (IIf(IsDBNull(Dr("valor_cofins")), 0, Dr("valor_cofins"))) * Sinal
                            adblVlrIcmsSt = (IIf(IsDBNull(Dr("icms_st")), 0, Dr("icms_st"))) * Sinal
                            adblVlrPisSt = (IIf(IsDBNull(Dr("pis_st")), 0, Dr("pis_st"))) * Sinal
                            adblVlrCofinsSt = (IIf(IsDBNull(Dr("cofins_st")), 0, Dr("cofins_st"))) * Sinal
                            adblVlrJurosEce = (IIf(IsDBNull(Dr("valor_juros_ece")), 0, Dr("valor_juros_ece"))) * Sinal
                            adblVlrEce = (IIf(IsDBNull(Dr("valor_ece")), 0, Dr("valor_ece"))) * Sinal
                            adblVlrMust = (IIf(IsDBNull(Dr("valor_must")), 0, Dr("valor_must"))) * Sinal
                            adblVlrTaxados = (IIf(IsDBNull(Dr("valor_taxados")), 0, Dr("valor_taxados"))) * Sinal
                            adblVlrDiversos = (IIf(IsDBNull(Dr("valor_diversos")), 0, Dr("valor_diversos"))) * Sinal
                            adblVlrDiversosImpostos = (IIf(IsDBNull(Dr("valor_diversos_impostos")), 0, Dr("valor_diversos_impostos"))) * Sinal
                            adblVlrEncFinanceiros = (IIf(IsDBNull(Dr("valor_encargos_financeiros")), 0, Dr("valor_encargos_financeiros"))) * Sinal
                            adblVlrConvenios = (IIf(IsDBNull(Dr("valor_convenios")), 0, Dr("valor_convenios"))) * Sinal
                            adblVlrRetencao = (IIf(IsDBNull(Dr("valor_retencao")), 0, Dr("valor_retencao"))) * Sinal
                            adblVlrSubvencao = (IIf(IsDBNull(Dr("valor_subvencao")), 0, Dr("valor_subvencao"))) * Sinal
                            adblKwhFatPostoPonta = (IIf(IsDBNull(Dr("kwh_faturado__Ponta")), 0, Dr("kwh_faturado__Ponta"))) * Sinal
                            adblKwhFatPostoInter = (IIf(IsDBNull(Dr("kwh_faturado__Intermediaria")), 0, Dr("kwh_faturado__Intermediaria"))) * Sinal
                            adblKwhFatPostoFPonta = (IIf(IsDBNull(Dr("kwh_faturado__Fora_Ponta")), 0, Dr("kwh_faturado__Fora_Ponta"))) * Sinal
                            adblVlrFatPostoPonta = (IIf(IsDBNull(Dr("vlr_faturado__ponta")), 0, Dr("vlr_faturado__ponta"))) * Sinal
                            adblVlrFatPostoInter = (IIf(IsDBNull(Dr("vlr_faturado__Intermediaria")), 0, Dr("vlr_faturado__Intermediaria"))) * Sinal
                            adblVlrFatPostoFPonta = (IIf(IsDBNull(Dr("vlr_faturado__Fora_Ponta")), 0, Dr("vlr_faturado__Fora_Ponta"))) * Sinal
                            adblvlr_fev1 = 0

                            ind = "N"

                            ' ITENSSERV is a ";"-separated list, and the loop stops one element
                            ' short of UBound, so the last piece is never processed. For example,
                            ' "A?1$x;B?2;" splits into three pieces and only "A?1$x" and "B?2" are
                            ' handled; without a trailing ";" the final real item would be
                            ' skipped.
                            mandamotras = Split(strItensServ, ";")
                            For intItem = 0 To UBound(mandamotras) - 1
                                PularNota = False
                                ' Each item is "code?value", optionally followed by "$" and more
                                ' text. An item without "?" has no casa2(1) and throws, which ends
                                ' the run through the Catch.
                                casa2 = Split(mandamotras(intItem), "?")
                                CodServ = casa2(0)
                                PosAux = InStr(1, casa2(1), "$")
                                ' The value is the text before the first "$". Commas are turned
                                ' into dots for IsNumeric, a non-numeric value becomes 0, and dots
                                ' are then turned back into commas before the implicit conversion
                                ' to Double. For example, "12,5$abc" gives "12,5".
                                If PosAux > 0 Then
                                    itemserv = Mid(casa2(1), 1, InStr(1, casa2(1), "$") - 1)
                                    itemserv = itemserv.Replace(",", ".")
                                    vlr_serv = Replace(IIf(IsNumeric(itemserv), itemserv, 0), ".", ",")
                                Else
                                    itemserv = casa2(1)
                                    itemserv = itemserv.Replace(",", ".")
                                    vlr_serv = Replace(IIf(IsNumeric(itemserv), itemserv, 0), ".", ",")
                                End If

                                ' Negative values are made positive, except for codes starting
                                ' with 9080 and for origin "AX", which keep their sign.
                                If vlr_serv < 0 And Mid(CodServ, 1, 4) <> "9080" And stsgOrigem <> "AX" Then 'Se valor menor que 0
                                    vlr_serv = vlr_serv * (-1)
                                End If

                                ' PularNota marks the items that are written to the item table:
                                ' codes starting with 9040, 9050, 9080 or 9090, the code
                                ' 0302020032, and the groups handled below. All other items are
                                ' left out of the item table.
                                If Mid(CodServ, 1, 4) = "9040" Or Mid(CodServ, 1, 4) = "9050" Then
                                    PularNota = True
                                End If

                                If CodServ = "0302020032" Then
                                    PularNota = True
                                End If

                                If Mid(CodServ, 1, 4) = "9080" Then
                                    PularNota = True
                                End If

                                ' Codes starting with 9030 are marked, except exactly "90303" and
                                ' "90304".
                                If Mid(CodServ, 1, 4) = "9030" And CodServ <> "90303" And CodServ <> "90304" Then
                                    PularNota = True
                                End If

                                ' The 9070 exception is cancelled by the next check, which marks
                                ' 9070000088 itself, so every code starting with 9070 ends up
                                ' marked.
                                If Mid(CodServ, 1, 4) = "9070" And CodServ <> "9070000088" Then
                                    PularNota = True
                                End If

                                If CodServ = "9070000088" Or Mid(CodServ, 1, 4) = "9090" Then
                                    PularNota = True
                                End If

                                ' Codes 0302020051 to 0302020058 are always marked. Those whose
                                ' last digit is not 4 or 8 have a positive value made negative.
                                ' For example, 0302020051 with 12,5 is written as -12.5, while
                                ' 0302020054 stays positive.
                                If CodServ = "0302020051" Or CodServ = "0302020052" Or CodServ = "0302020053" Or CodServ = "0302020054" Or CodServ = "0302020055" Or CodServ = "0302020056" Or CodServ = "0302020057" Or CodServ = "0302020058" Then
                                    If Microsoft.VisualBasic.Right(CodServ, 1) <> 4 And Microsoft.VisualBasic.Right(CodServ, 1) <> 8 Then
                                        If vlr_serv > 0 Then
                                            vlr_serv = vlr_serv * (-1)
                                        End If
                                    End If
                                    PularNota = True
                                End If

                                If CodServ = "0602020001" Or CodServ = "0602020002" Or CodServ = "0602020003" Then
                                    PularNota = True
                                End If

                                If PularNota = True Then
                                    ind = "O"
                                    ' An item tuple holds the code, its description from
                                    ' codTodescri, the value with a dot as decimal separator,
                                    ' zone, the first letter of the origin, livro, conta, tariff
                                    ' class code, MESANO and MATRICULA. The column order must
                                    ' match the item table that CriaTabelas sets up.
                                    strInserir2 = strInserir2 & "('" & EscapaTexto(CodServ) & "','" & EscapaTexto(codTodescri(CodServ)) & "'," & Replace(vlr_serv * Sinal, ",", ".") & ",'" & EscapaTexto(iZona) & "','" & EscapaTexto(Microsoft.VisualBasic.Left(stsgOrigem, 1)) & "', '" & EscapaTexto(iLivro) & "', '" & EscapaTexto(iConta) & "', '" & EscapaTexto(stsgTarifa) & "','" & EscapaTexto(strMesAno) & "', '" & codUnidId & "' ), "
                                    il = il + 1
                                    ' After 300 item tuples, the trailing ", " is cut off and ss
                                    ' plus the tuples are sent as one statement. ss is then
                                    ' cleared and CriaTabelas is called again.
                                    If il > 300 Then
                                        ss = ss & Microsoft.VisualBasic.Left(strInserir2, Len(strInserir2) - 2)
                                        ObjetoAtualizaBancoDadosTempEstaItens.TABLE = ss
                                        ObjetoAtualizaBancoDadosTempEstaItensRepo.Execute_2(ObjetoAtualizaBancoDadosTempEstaItens)
                                        ss = ""
                                        blnTabelaItens = False
                                        primeiraLinhaDataGrid = False
                                        primeiroRegistro = True
                                        ' Here the flags are passed in the order blnTabelaItens,
                                        ' primeiraLinhaDataGrid, primeiroRegistro, so the first
                                        ' three positional arguments are False, False, True. The
                                        ' buffer and counter are reset only when CriaTabelas
                                        ' returns True.
                                        If CriaTabelas(strSQL, ss, blnTabelaItens, primeiraLinhaDataGrid, primeiroRegistro) = True Then
                                            strInserir2 = ""
                                            il = 1
                                        End If
                                    End If
                                End If
                            Next

                            ind = "P"

                            ' Every value of the invoice tuple is quoted text, and their order
                            ' must match the columns of the table CriaTabelas prepares. Adding or
                            ' moving a field here requires the same change there.
                            strInserir = strInserir & "('" & EscapaTexto(stsgTarifa) & "', "
                            ' A Double converted to text follows the current culture, so a decimal
                            ' comma would break the SQL value list. Replacing "," with "." gives a
                            ' dot decimal separator.
                            strInserir = strInserir & "'" & Replace(adblKwhLido, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblKwhFaturado, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblKwhMedido, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblDemContratada, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblKwFaturado, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrKwhFaturado, ",", ".") & "', "
                            ' With a positive patamar kWh sum, the energy and bandeira columns
                            ' receive the patamar figures. Otherwise they receive the energy value
                            ' and the bandeira value. In both cases the additional bandeira value
                            ' from the row is added to the bandeira column.
                            If adblPatKwh + adblPatKwhBandeira > 0 Then
                                strInserir = strInserir & "'" & Replace(adblPatKwh + adblPatKwhBandeira, ",", ".") & "', "
                                strInserir = strInserir & "'" & Replace(adblPatVlrBandeira + adbl_Valor_adicional_bandeira, ",", ".") & "', "
                            Else
                                strInserir = strInserir & "'" & Replace(adblVlrEnergia, ",", ".") & "', "
                                strInserir = strInserir & "'" & Replace(adblBandeiraVlrKwhFat + adbl_Valor_adicional_bandeira, ",", ".") & "', "
                            End If
                            strInserir = strInserir & "'" & Replace(adblVlrKwFaturado, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrConsReativo, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrDemReativo, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblKwhFatPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblKwhFatFPonta2, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblKwhFatFPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblAjustePonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblAjusteInter, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblAjusteFPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblEncKwhFatPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblEncKwhFatFPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblKwhDevPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblKwhDevFPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblKwhUltPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblKwhUltFPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblKwhExcPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblKwhExcFPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblKwFatPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblKwFatFPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblDifDemPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblDifDemFPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblKwUltPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblKwUlt, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrKwhFatPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrKwhFatInter, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrKwhFatFPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblBandKwhFatPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblBandKwhFatInter, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblBandKwhFatFPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblEncVlrKwhFatPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblEncVlrKwhFatFPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrKwhDevPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrKwhDevFPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrKwhUltPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrKwhUltFPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrKwFatPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrKwFatFPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrDifDemPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrDifDemFPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrKwUltPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrKwUlt, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrDescProv, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrDescReal, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrDevDifCcee, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrCobDifCcee, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrEnerDescProv, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrEnerDescReal, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrEnerDevDifCcee, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrEnerCobDifCcee, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrConsReatPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrConsReatFPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrDemReatPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrDemReatFPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblQtdReversoPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblQtdReversoInter, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblQtdReversoFPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblReversoPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblReversoInter, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblReversoFPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblQtdReversoPontaTar, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblQtdReversoInterTar, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblQtdReversoFPontaTar, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblReversoPontaTar, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblReversoInterTar, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblReversoFPontaTar, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrCip, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrOutros1, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrEncFinanceiros, ",", ".") & "', "
                            ' ICMS and additional ICMS share one column, and the two ICMS bases
                            ' are summed into one base column a few fields later.
                            strInserir = strInserir & "'" & Replace(adblVlrIcms + adblVlrIcmsAdic, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrPis, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrCofins, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrIcmsSt, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrPisSt, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrCofinsSt, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblBaseIcms1 + adblBaseIcms2, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblBasePis, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblBaseCofins, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblBaseOutros, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblvlr_fev1, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrOutros2, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrOutros3, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrJurosEce, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrEce, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrMust, ",", ".") & "', "
                            ' Str always uses a dot and adds a leading space for non-negative
                            ' numbers, which Trim removes; the Replace then does nothing for these
                            ' fields.
                            strInserir = strInserir & "'" & Replace(Trim(Str(dblValorTotal)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adblVlrTaxados)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adblVlrDiversos)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adblVlrConvenios)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adblVlrSubvencao)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adblVlrDevSubsidio)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adblVlrRetencao)), ",", ".") & "', "
                            ' The flag fields are written as the 0/1 values derived from the row,
                            ' followed by sinGerTarif and the tarifa branca flag.
                            strInserir = strInserir & "'" & EscapaTexto(strFlgMedFat) & "', "
                            strInserir = strInserir & "'" & strFaturaFinalGravar & "', "
                            strInserir = strInserir & "'" & intIrrigGravar & "', "
                            strInserir = strInserir & "'" & sinMGGravar & "', "
                            strInserir = strInserir & "'" & sinMGDistribuidaGravar & "', "
                            strInserir = strInserir & "'" & sinGerTarif & "', "
                            strInserir = strInserir & "'" & sinTarifaBrancaGravar & "', "
                            ' With sinGerTarif 0 the total reverse value is ponta plus
                            ' intermediate plus fora ponta. Otherwise a literal '0' is written;
                            ' that branch has no space after the comma, which SQL ignores.
                            If sinGerTarif = 0 Then
                                strInserir = strInserir & "'" & Replace(Trim(Str(adblReversoPonta + adblReversoInter + adblReversoFPonta)), ",", ".") & "', "
                            Else
                                strInserir = strInserir & "'0',"
                            End If
                            strInserir = strInserir & "'" & EscapaTexto(strFlgSt) & "', "
                            strInserir = strInserir & "'" & EscapaTexto(strFase) & "', "

                            ' The origin is reduced to its first letter unless it starts with "A".
                            ' For the listed free-market origins, "P" is appended when the unit is
                            ' partially captive, then "V" if livre verde or else "A". For example,
                            ' "AL" that is partially captive but not verde becomes "ALPA".
                            stsgOrigem = IIf(Microsoft.VisualBasic.Left(stsgOrigem, 1) = "A", stsgOrigem, Microsoft.VisualBasic.Left(stsgOrigem, 1))
                            If stsgOrigem = "AL" Or stsgOrigem = "A3" Or stsgOrigem = "A2" Or stsgOrigem = "A3A" Or stsgOrigem = "AV" Then
                                stsgOrigem = stsgOrigem & IIf(sinParcialCativo = 1, "P", "")
                                stsgOrigem = stsgOrigem & IIf(sinLivreVerde = 1, "V", "A")
                            End If
                            strInserir = strInserir & "'" & EscapaTexto(stsgOrigem) & "',"
                            strInserir = strInserir & "'" & EscapaTexto(iZona) & "','" & EscapaTexto(iLivro) & "','" & EscapaTexto(iConta) & "','" & EscapaTexto(strGrupoLeitura) & "',"

                            ' The tariff group gets the same suffixes. Because "A4" was mapped to
                            ' "B" earlier, only the two-letter A groups can receive them here.
                            If strTar = "AL" Or strTar = "A3" Or strTar = "A2" Or strTar = "A3A" Or strTar = "AV" Then
                                strTar = strTar & IIf(sinParcialCativo = 1, "P", "")
                                strTar = strTar & IIf(sinLivreVerde = 1, "V", "A")
                            End If

                            strInserir = strInserir & "'" & EscapaTexto(strTar) & "',"

                            ' varTempTar encodes the four AL variants as ALA=1, ALPA=2, ALV=3 and
                            ' ALPV=4; every other group is written as 0.
                            If strTar = "ALA" Then
                                varTempTar = 1
                            ElseIf strTar = "ALPA" Then
                                varTempTar = 2
                            ElseIf strTar = "ALV" Then
                                varTempTar = 3
                            ElseIf strTar = "ALPV" Then
                                varTempTar = 4
                            Else
                                varTempTar = 0
                            End If

                            ind = "Q"
                            strInserir = strInserir & "'" & varTempTar & "',"
                            ' Identification fields follow: MESANO, MATRICULA, invoice number,
                            ' tariff group, billed class, the empty registration type, reference
                            ' month and billing month, all escaped except the numbers.
                            strInserir = strInserir & "'" & EscapaTexto(strMesAno) & "', "
                            strInserir = strInserir & "'" & codUnidId & "',"
                            strInserir = strInserir & "'" & adbl_numero_fatura & "', "
                            strInserir = strInserir & "'" & EscapaTexto(_strTipoSocio) & "', "
                            strInserir = strInserir & "'" & EscapaTexto(_strCid) & "', "
                            strInserir = strInserir & "'" & EscapaTexto(_strTipoCadastro) & "', "
                            strInserir = strInserir & "'" & EscapaTexto(_stradd) & "', "
                            strInserir = strInserir & "'" & EscapaTexto(_stranomesfat) & "', "

                            ' Dates are written as yyyy-MM-dd whatever the culture, so null dates
                            ' appear as 1900-01-01.
                            strInserir = strInserir & "'" & Format(adatDataEmissao, "yyyy-MM-dd") & "', "
                            strInserir = strInserir & "'" & Format(adatDataApresentacao, "yyyy-MM-dd") & "', "

                            strInserir = strInserir & "'" & Format(adat_data_vencimento, "yyyy-MM-dd") & "', "
                            strInserir = strInserir & "'" & Format(adat_data_leitura_atual, "yyyy-MM-dd") & "', "
                            strInserir = strInserir & "'" & Format(adat_data_leitura_anterior, "yyyy-MM-dd") & "', "

                            ' The raw values read at the top of the loop follow, formatted with
                            ' Str so they always use a dot. adbl_valor_reservado is declared but
                            ' never read from the row, so it contributes 0.
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_valor_juros_ece)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_valor_reservado)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_valor_ece)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_valor_liquido)), ",", ".") & "', "

                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_qtde_fx1)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_qtde_fx2)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_qtde_fx3)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_qtde_fx4)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_vlr_fx1)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_vlr_fx2)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_vlr_fx3)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_vlr_fx4)), ",", ".") & "', "

                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_kwh_lido)), ",", ".") & "', "

                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_base_icms_1)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_aliquota_icms_1)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_valor_icms_1)), ",", ".") & "', "

                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_base_icms_2)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_aliquota_icms_2)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_valor_icms_2)), ",", ".") & "', "

                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_Aliquota_PIS)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_Aliquota_COFINS)), ",", ".") & "', "

                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_receitas_financeiras)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_ressarcimento_idqual)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_valor_encargo_uso_sis_trans)), ",", ".") & "', "

                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_desconto_must)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_encargo_kwh_faturado_ponta)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_encargo_valor_kwh_faturado_ponta)), ",", ".") & "', "

                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_encargo_kwh_faturado_fora_ponta)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_encargo_valor_kwh_faturado_fora_ponta)), ",", ".") & "', "

                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_mwh_medio)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_mwh_medio_horas)), ",", ".") & "', "

                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_Valor_Energia_Reverso_Bandeira_ponta)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_Valor_Energia_Reverso_Bandeira_fora_ponta)), ",", ".") & "', "
                            ' The ponta reverse value is written a second time here, after the two
                            ' bandeira reverse values, including any report difference added
                            ' earlier.
                            strInserir = strInserir & "'" & Replace(Trim(Str(adblReversoPonta)), ",", ".") & "', "

                            strInserir = strInserir & "'" & Replace(Trim(Str(ils_ec_reverso_ponta_bandeira)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(ils_ec_reverso_fora_ponta)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(ils_ec_reverso_fora_ponta_bandeira)), ",", ".") & "', "

                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_bandeira_valor_kwh_fat)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_bandeira_valor_kwh_fat_ponta)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_bandeira_valor_kwh_fat_fora_ponta)), ",", ".") & "', "

                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_valor_energia_desconto_provisorio)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_valor_energia_desconto_realizado)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_valor_energia_devolucao_diferenca_ccee)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_valor_energia_cobranca_diferenca_ccee)), ",", ".") & "', "

                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_consumo_ponta)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_consumo_fora_ponta)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_reverso_fora_ponta)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_reverso_residuo_fora_ponta)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_TUSD)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_consumo_medido)), ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(Trim(Str(adbl_reverso_lido)), ",", ".") & "', "

                            strInserir = strInserir & "'" & Format(adat_datast, "yyyy-MM-dd") & "', "
                            strInserir = strInserir & "'" & Format(adat_data_pagamento, "yyyy-MM-dd") & "', "

                            ' The posto-tarifário kWh and values read for every origin are written
                            ' in ponta, intermediate, fora-ponta order.
                            strInserir = strInserir & "'" & Replace(adblKwhFatPostoPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblKwhFatPostoInter, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblKwhFatPostoFPonta, ",", ".") & "', "

                            strInserir = strInserir & "'" & Replace(adblVlrFatPostoPonta, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrFatPostoInter, ",", ".") & "', "
                            strInserir = strInserir & "'" & Replace(adblVlrFatPostoFPonta, ",", ".") & "', "

                            ' The last field has no trailing comma, and the tuple is closed with
                            ' "), " so the next tuple can follow. The final ", " is cut off when a
                            ' batch is sent.
                            strInserir = strInserir & "'" & Replace(adblVlrDiversosImpostos, ",", ".") & "' "

                            strInserir = strInserir & "), "
                            iReg = iReg + 1
                            ind = "R"
                            ' After 300 invoice tuples, strSQL plus the tuples are sent as one
                            ' statement and strSQL is cleared. CriaTabelas is called with
                            ' primeiroRegistro False, primeiraLinhaDataGrid True and
                            ' blnTabelaItens False. The buffer and counter are reset only when it
                            ' returns True.
                            If iReg > 300 Then
                                strSQL = strSQL & Microsoft.VisualBasic.Left(strInserir, Len(strInserir) - 2)
                                ObjetoAtualizaBancoDadosTempEsta.TABLE = strSQL
                                ObjetoAtualizaBancoDadosTempEstaRepo.Execute_2(ObjetoAtualizaBancoDadosTempEsta)
                                strSQL = ""

                                primeiroRegistro = False
                                primeiraLinhaDataGrid = True
                                blnTabelaItens = False

                                If CriaTabelas(strSQL, ss, primeiroRegistro, primeiraLinhaDataGrid, blnTabelaItens) = True Then
                                    strInserir = ""
                                    iReg = 1
                                End If

                            End If
                        End If

                        ind = "S"

                        ' The progress step runs for every row, processed or rejected, so the bar
                        ' reaches the row count set before the loop.
                        BarraProgresso(Me.ProgressBar, Me.lblPerc, Me.lblInfo, 1, 0)

                        ' DoEvents lets the form repaint and react between rows while the loop
                        ' runs on the UI thread.
                        Application.DoEvents()

                    Next

                    ind = "T"
                    ' When flgGravaEstat is True, the Excel workbook is saved to the path in
                    ' txtArq, closed and the application quit. In that case the leftover database
                    ' batches are not sent.
                    If flgGravaEstat = True Then
                        ExcelPlanilha.SaveAs(txtArq.Text)
                        ExcelPasta.Close()
                        ExcelAPP.Quit()
                        MessageBox.Show("Planilha gerada com sucesso !", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Else
                        ind = "U"

                        ' Leftover item tuples are sent before leftover invoice tuples. The length
                        ' checks skip a send when the last batch was just flushed and its buffer
                        ' emptied.
                        If il > 0 And Len(Trim(strInserir2)) > 0 Then
                            ss = ss & Microsoft.VisualBasic.Left(strInserir2, Len(strInserir2) - 2)
                            ObjetoAtualizaBancoDadosTempEstaItens.TABLE = ss
                            ObjetoAtualizaBancoDadosTempEstaItensRepo.Execute_2(ObjetoAtualizaBancoDadosTempEstaItens)
                        End If

                        If iReg > 0 And Len(Trim(strInserir)) > 0 Then
                            strSQL = strSQL & Microsoft.VisualBasic.Left(strInserir, Len(strInserir) - 2)
                            ObjetoAtualizaBancoDadosTempEsta.TABLE = strSQL
                            ObjetoAtualizaBancoDadosTempEstaRepo.Execute_2(ObjetoAtualizaBancoDadosTempEsta)
                        End If
                    End If

                    ' Success is reported only after the leftovers are sent; an exception in any
                    ' send jumps to the Catch and the function returns False.
                    valido = True
                End If
            Else
                MessageBox.Show("Não existem faturas no período selecionado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                valido = False
            End If
            ind = "V"
            ' The return value is set only on the normal path. The Catch shows an error but leaves
            ' MontaTabela at its default of False.
            MontaTabela = valido
        Catch ex As Exception

            ' The message combines the error text with the stage letter in ind, for example
            ' "MontaTabelaN" for a failure while parsing service items.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & _
                   " - Rotina: MontaTabela" & ind, "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Prepares text for a single-quoted SQL literal that accepts backslash escapes, as in the
    ''' DATE_FORMAT queries above. Nothing returns an empty string. For example, O'Neil becomes
    ''' O\'Neil and a\b becomes a\\b.
    ''' </summary>
    Private Function EscapaTexto(ByVal texto As String) As String
        If texto Is Nothing Then Return ""
        ' Backslashes are doubled before quotes are escaped. In the reverse order, the backslash
        ' added before a quote would be doubled too, which would leave the quote unescaped.
        Return texto.Replace("\", "\\").Replace("'", "\'")
    End Function
End Class
