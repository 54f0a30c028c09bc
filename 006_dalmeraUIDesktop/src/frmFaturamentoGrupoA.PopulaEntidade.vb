' Fills a group A invoice entity (entidadeFaturaNova) from the values on this billing form, from
' form-level fields of the class, and from tariff and reading-date lookups. PopulaEntidade first
' works out shared values: peak and off-peak allocation shares, tariff-code prefixes, the
' generation profile, and a list of self-production rows from the generation grid. Each of those
' rows is priced with its own month's tariffs. It then writes the entity's fields inside one With
' block, building the meter, tariff and discount objects. It ends by moving any peak allocation
' above the billable free consumption into off-peak. Most tariff values come from
' TarifaProporcional, keyed by unit, two dates and a ten-character code assembled here.
#Region "Imports"


Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports dalmera.Util

#End Region

Partial Public Class frmFaturamentoGrupoA
    Inherits System.Windows.Forms.Form

#Region "Métodos Privados"

    ''' <summary>
    ''' Takes the entity ByRef and fills it in place. Nothing is validated first, so an empty or
    ''' non-numeric text box makes CDbl throw, and bad date text makes the Date conversion throw.
    ''' Because the With block assigns fields one by one, a throw there can leave the entity partly
    ''' filled.
    ''' </summary>
    Private Sub PopulaEntidade(ByRef entidade As entidadeFaturaNova)

        ' Implicit String-to-Date conversion, which compiles only with Option Strict off and
        ' follows the current culture's date format. These two dates drive many of the tariff
        ' lookups below.
        Dim dteLeituraAnterior As Date = txtDataLeituraAnterior.Text
        Dim dteLeituraAtual As Date = txtDataLeituraAtual.Text
        ' Sum of the peak and off-peak consumption boxes, used only as the divisor for the
        ' two-decimal peak share.
        Dim dblConsumoTotal = CDbl(txtConsumoP.Text) + CDbl(txtConsumoFP.Text)
        ' Product of the average MWh and hours boxes, times 1000; for example 1.5 and 720 give
        ' 1,080,000. It is passed to both Consumo_kWh objects, while the entity's
        ' demanda_contratada_geracao field is filled from a different box.
        Dim dblDemandaContratadaGeracao = CDbl(txtMWhMedio.Text) * CDbl(txtMWhHoras.Text) * 1000

        ' Peak share rounded to two decimals. The guard is on peak consumption, not on the total,
        ' so a zero peak never reaches the division. For example, peak 1234 and off-peak 5678 give
        ' 1234 / 6912 = 0.17853, stored as 0.18. Math.Round on a Double rounds midpoints to even.
        Dim decPercAlocacaoAutoProdutorP As Double = If(CDbl(txtConsumoP.Text) > 0, Math.Round(CDbl(txtConsumoP.Text) / dblConsumoTotal, 2), 0)
        ' Off-peak share is the complement, so the example gives 1 - 0.18 = 0.82. With
        ' non-negative inputs the two shares sum to 1 whenever either consumption is positive, and
        ' both are 0 when both are zero. A zero off-peak with a positive peak gives shares of 1
        ' and 0.
        Dim decPercAlocacaoAutoProdutorFP As Double = If(CDbl(txtConsumoFP.Text) > 0, 1 - decPercAlocacaoAutoProdutorP, 0)


        ' Second pair of shares from the same two boxes, kept to four decimals and guarded on a
        ' zero total; the figures above give 0.1785 and 0.8215. These finer shares go to the grid
        ' rows and to the last argument of each Consumo_kWh, while the two-decimal ones go in the
        ' allocation argument.
        Dim dblConsumoTotalPrecoMedio = CDbl(txtConsumoP.Text) + CDbl(txtConsumoFP.Text)
        Dim dblPercAlocacaoAutoProdutorP As Double
        Dim dblPercAlocacaoAutoProdutorFP As Double
        ' Generation quantity, passed unchanged to both Consumo_kWh objects.
        Dim dblQtdGeracao As Double = CDbl(txtQtdGeracao.Text)
        dblPercAlocacaoAutoProdutorP = If(dblConsumoTotalPrecoMedio = 0, 0, Math.Round(CDbl(txtConsumoP.Text) / dblConsumoTotalPrecoMedio, 4))
        dblPercAlocacaoAutoProdutorFP = If(dblConsumoTotalPrecoMedio = 0, 0, 1 - dblPercAlocacaoAutoProdutorP)

        ' Starts as Nothing and is handed to TarifaProporcionalBandeiraNova. The Bandeira object
        ' built after that call holds whatever table this variable refers to at that point.
        Dim dtBandeiras As DataTable = Nothing
        ' Reads reading dates from table nf for this unit and the self-producer reference month.
        ' The reference text is expected as month/year, so prefixing "01/" makes a first-of-month
        ' date that formats as yyyyMM to match anomes_fat. The anterior variable reads column
        ' dataleit and the atual one reads dataleitant.
        Dim dteDataLeituraAnterior_Apresentacao As Date = CDate(GetValorTabela("nf", "dataleit", " unid_id = '" & lngUnidId & "' AND anomes_fat = '" & CDate("01/" + txtReferenciaAutoprodutor.Text).ToString("yyyyMM") & "'", CDate("01/01/1900"), "", ""))
        Dim dteDataLeituraAtual_Apresentacao As Date = CDate(GetValorTabela("nf", "dataleitant", " unid_id = '" & lngUnidId & "' AND anomes_fat = '" & CDate("01/" + txtReferenciaAutoprodutor.Text).ToString("yyyyMM") & "'", CDate("01/01/1900"), "", ""))

        ' The grid's DataSource is read as a DataTable. With nothing bound, the list is empty and
        ' the loop below does no work.
        Dim dtSource As DataTable = dgvGeracao.DataSource
        ' Each grid row becomes one OutroMesApe through GetAutoProducaoGrid, which receives the
        ' four-decimal shares. The list keeps the order of the table's Rows collection.
        Dim lstAutoProducao As List(Of OutroMesApe) = If(dtSource Is Nothing, New List(Of OutroMesApe), (From row As DataRow In dtSource.Rows Select GetAutoProducaoGrid(row, dblPercAlocacaoAutoProdutorP, dblPercAlocacaoAutoProdutorFP)).ToList())

        ' Tariff-code prefixes put the modality code between "01" and a two-digit suffix: "01" for
        ' the first prefix and "11" for the second. Codes below append a three-digit group and the
        ' class digit, so modality "AA" with blnPeriodoSeco True gives "01AA01" & "120" & "1" =
        ' "01AA011201".
        Dim strModalidadeTusdP As String = "01" & strModalidade & "01"
        Dim strModalidadeTusdFP As String = "01" & strModalidade & "11"
        ' The class digit depends on blnPeriodoSeco: "1" for peak and "2" for off-peak when it is
        ' True, "5" and "6" otherwise.
        Dim strCodClasseP As String = If(blnPeriodoSeco, "1", "5")
        Dim strCodClasseFP As String = If(blnPeriodoSeco, "2", "6")
        ' Complement for the GD codes: "A3" for modality "AA" and "A4" for any other, followed by
        ' "01110". The compensation codes below are "03" or "02", plus this complement, plus a
        ' final "1" or "3", e.g. "03A3011101".
        Dim strCodComplemento As String = If(strModalidade = "AA", "A3", "A4") & "01110"
        ' Holders for the GD tusd and te values from the current and antiga columns. Each is
        ' filled twice below: once for codes ending in "1" and once for codes ending in "3".
        Dim decTusdPositivaGD As Decimal = 0
        Dim decTePositivaGD As Decimal = 0
        Dim decTusdPositivaGDAntiga As Decimal = 0
        Dim decTePositivaGDAntiga As Decimal = 0

        ' Reads the perfil for this consumer and unit from gd_tipo with a MySQL query; IFNULL
        ' turns a null perfil into 0.
        Dim objPerfil As Object = GetValorTabela("", "", "", "0", "", "SELECT IFNULL(`perfil`, 0) FROM `gd_tipo` WHERE `cons_id` = '" & lngConsId & "' AND unid_id = '" & lngUnidId & "'")
        ' One of the three values becomes 100 when the profile is "1", "2" or "3", and all three
        ' stay 0 for any other profile. They are passed in this order to both Consumo_Inj objects.
        Dim consumoMedidor As Object = If(objPerfil = "1", 100, 0)
        Dim consumoMedidorScee As Object = If(objPerfil = "2", 100, 0)
        Dim consumoMedidorGeracao As Object = If(objPerfil = "3", 100, 0)

        ' Prices each self-production month on its own. The reading dates are looked up for that
        ' row's reference, then four tarifa and four tarifa_antiga tusd values are fetched by
        ' crossing the two prefixes with the two class digits.
        For Each AutoProducao In lstAutoProducao

            ' Same nf lookup as before the loop, but keyed by the row's Referencia, which must be
            ' month/year text for CDate to accept it. These assignments overwrite the shared
            ' Apresentacao dates.
            dteDataLeituraAnterior_Apresentacao = CDate(GetValorTabela("nf", "dataleit", " unid_id = '" & lngUnidId & "' AND anomes_fat = '" & CDate("01/" + AutoProducao.Referencia).ToString("yyyyMM") & "'", CDate("01/01/1900"), "", ""))
            dteDataLeituraAtual_Apresentacao = CDate(GetValorTabela("nf", "dataleitant", " unid_id = '" & lngUnidId & "' AND anomes_fat = '" & CDate("01/" + AutoProducao.Referencia).ToString("yyyyMM") & "'", CDate("01/01/1900"), "", ""))

            ' Peak and off-peak tusd under the first prefix, code group "120", at this row's
            ' dates. The atual date is passed before the anterior one, the same order used for the
            ' other Apresentacao-date lookups further down.
            AutoProducao.TusdPonta = TarifaProporcional(lngUnidId, dteDataLeituraAtual_Apresentacao, dteDataLeituraAnterior_Apresentacao, strModalidadeTusdP & "120" & strCodClasseP, "tarifa", 1000, "", "")
            AutoProducao.TusdForaPonta = TarifaProporcional(lngUnidId, dteDataLeituraAtual_Apresentacao, dteDataLeituraAnterior_Apresentacao, strModalidadeTusdP & "120" & strCodClasseFP, "tarifa", 1000, "", "")
            ' The Ape values use the second prefix with the same group and class digits.
            AutoProducao.TusdApePonta = TarifaProporcional(lngUnidId, dteDataLeituraAtual_Apresentacao, dteDataLeituraAnterior_Apresentacao, strModalidadeTusdFP & "120" & strCodClasseP, "tarifa", 1000, "", "")
            AutoProducao.TusdApeForaPonta = TarifaProporcional(lngUnidId, dteDataLeituraAtual_Apresentacao, dteDataLeituraAnterior_Apresentacao, strModalidadeTusdFP & "120" & strCodClasseFP, "tarifa", 1000, "", "")

            ' Same four codes, read from the tarifa_antiga column instead of tarifa.
            AutoProducao.TusdPontaAntiga = TarifaProporcional(lngUnidId, dteDataLeituraAtual_Apresentacao, dteDataLeituraAnterior_Apresentacao, strModalidadeTusdP & "120" & strCodClasseP, "tarifa_antiga", 1000, "", "")
            AutoProducao.TusdForaPontaAntiga = TarifaProporcional(lngUnidId, dteDataLeituraAtual_Apresentacao, dteDataLeituraAnterior_Apresentacao, strModalidadeTusdP & "120" & strCodClasseFP, "tarifa_antiga", 1000, "", "")
            AutoProducao.TusdApePontaAntiga = TarifaProporcional(lngUnidId, dteDataLeituraAtual_Apresentacao, dteDataLeituraAnterior_Apresentacao, strModalidadeTusdFP & "120" & strCodClasseP, "tarifa_antiga", 1000, "", "")
            AutoProducao.TusdApeForaPontaAntiga = TarifaProporcional(lngUnidId, dteDataLeituraAtual_Apresentacao, dteDataLeituraAnterior_Apresentacao, strModalidadeTusdFP & "120" & strCodClasseFP, "tarifa_antiga", 1000, "", "")
        Next

        ' Reloads the Apresentacao dates for the form's self-producer reference, because the loop
        ' left them at the last grid row's month. The Ape tariff objects near the end of the With
        ' block use these values.
        dteDataLeituraAnterior_Apresentacao = CDate(GetValorTabela("nf", "dataleit", " unid_id = '" & lngUnidId & "' AND anomes_fat = '" & CDate("01/" + txtReferenciaAutoprodutor.Text).ToString("yyyyMM") & "'", CDate("01/01/1900"), "", ""))
        dteDataLeituraAtual_Apresentacao = CDate(GetValorTabela("nf", "dataleitant", " unid_id = '" & lngUnidId & "' AND anomes_fat = '" & CDate("01/" + txtReferenciaAutoprodutor.Text).ToString("yyyyMM") & "'", CDate("01/01/1900"), "", ""))

        ' Assignments run in order, and several later lines read fields set earlier:
        ' .demanda_contratada_geracao, the reading and emission dates, .kWhPonta and
        ' .kWhForaPonta. Moving those assignments below their readers would pass unset values.
        With entidade
            .data_emissao = txtDataEmissao.Text
            .data_apresentacao = txtDataApresentacao.Text
            .data_vencimento = txtDataVencimento.Text
            .data_leitura_anterior = dteLeituraAnterior
            .data_leitura_atual = dteLeituraAtual
            .data_proxima_leitura = txtDataProximaLeitura.Text
            ' dteACL and the str, bln and lng values below are form-level state, not read from
            ' text boxes here, so they must be current before this runs.
            .data_acl = dteACL
            .zona = Me.txtZona.Text
            .livro = Me.txtLivro.Text
            .conta = Me.txtConta.Text
            ' grupo is always set to "A", whatever the unit.
            .grupo = "A"
            .classe = strCodClasse
            .ta = Me.txtTA.Text
            .rota = lngRota
            .sequencia = lngSequencia
            .agrupamento = lngAgrupamento
            .id_banco_arrecadacao = lngBancoArrecadacao
            .nome_banco_arrecadacao = strBancoArrecadacao
            .fase = strFase
            .tensao = strTensao
            .cnpj = strCNPJ
            .agencia = strAgencia
            .conta_corrente = strContaCorrente
            .numero_medidor = strNumMedidor
            .parcialmente_cativo = blnParcialmenteCativo
            .periodo_teste = blnPeriodoTeste
            .livre = blnLivre
            .auto_produtor = blnAutoProdutor
            .livre_verde = blnLivreVerde
            .livre_especial = blnLivreEspecial
            .micro_geracao = blnMicroGeracao
            .demanda_isenta_icms = blnDemandaIsentaICMS
            .calcular_icms_demanda_lida = blnCalculaICMSDemandaLida
            .isento_iluminacao_publica = blnIsentoIluminacaoPublica
            .calcula_reativo_fator_potencia_medio = blnLeituraReativo
            ' Losses are 0 for modality "AG"; for that modality the same box goes to
            ' percentual_reducao_geracao further down instead.
            .perdas_consumo = If(strModalidade = "AG", 0, CDbl(Me.txtPerdas.Text))

            ' Current and previous contracted demand are copied straight from their text boxes.
            .demanda_contratada_ponta = CDbl(Me.txtkWContratadaP.Text)
            .demanda_contratada_fora_ponta = CDbl(Me.txtkWContratadaFP.Text)

            .demanda_contratada_anterior_ponta = CDbl(Me.txtkWContratadaAnteriorP.Text)
            .demanda_contratada_anterior_fora_ponta = CDbl(Me.txtkWContratadaAnteriorFP.Text)


            ' Read back by the kWGeracao assignment below, so it must stay before it.
            .demanda_contratada_geracao = CDbl(Me.txtkWContratadaGeracao.Text)

            ' Takes the meter readings (previous, current, residue, constant, consumption), then
            ' the generation figure from the top of the method, the two-decimal peak share,
            ' blnLivre, the generation quantity and the four-decimal share.
            .kWhPonta = New Consumo_kWh(CDbl(Me.txtLeituraAnteriorP.Text),
                                                CDbl(Me.txtLeituraAtualP.Text),
                                                CDbl(Me.txtResiduoP.Text),
                                                CDbl(Me.txtConstantekWhP.Text),
                                                CDbl(Me.txtConsumoP.Text),
                                                CDec(dblDemandaContratadaGeracao),
                                                CDec(decPercAlocacaoAutoProdutorP),
                                                blnLivre,
                                                dblQtdGeracao,
                                                CDec(dblPercAlocacaoAutoProdutorP))
            ' Same argument order as the peak object, with the off-peak boxes and the two off-peak
            ' shares.
            .kWhForaPonta = New Consumo_kWh(CDbl(Me.txtLeituraAnteriorFP.Text),
                                                CDbl(Me.txtLeituraAtualFP.Text),
                                                CDbl(Me.txtResiduoFP.Text),
                                                CDbl(Me.txtConstantekWhFP.Text),
                                                CDbl(Me.txtConsumoFP.Text),
                                                CDec(dblDemandaContratadaGeracao),
                                                CDec(decPercAlocacaoAutoProdutorFP),
                                                blnLivre,
                                                dblQtdGeracao,
                                                CDec(dblPercAlocacaoAutoProdutorFP))
            ' The grid list, after the loop above filled its tariffs.
            .AutoProducaoOutrosMeses = lstAutoProducao
            ' Injected energy reuses the kWh constant boxes of consumption and receives the three
            ' profile values.
            .kWhInjPonta = New Consumo_Inj(CDbl(Me.txtInjetadoAnteriorP.Text),
                                                    CDbl(Me.txtInjetadoAtualP.Text),
                                                    CDbl(Me.txtResiduoInjetadoP.Text),
                                                    CDbl(Me.txtConstantekWhP.Text),
                                                    CDbl(Me.txtInjetadoP.Text),
                                                    consumoMedidor, consumoMedidorScee, consumoMedidorGeracao)
            .kWhInjForaPonta = New Consumo_Inj(CDbl(Me.txtInjetadoAnteriorFP.Text),
                                                    CDbl(Me.txtInjetadoAtualFP.Text),
                                                    CDbl(Me.txtResiduoInjetadoFP.Text),
                                                    CDbl(Me.txtConstantekWhFP.Text),
                                                    CDbl(Me.txtInjetadoFP.Text),
                                                    consumoMedidor, consumoMedidorScee, consumoMedidorGeracao)

            ' Demand readings use the same five-value order as the kVArh and kVAr objects below.
            .kWPonta = New Consumo_kW(CDbl(Me.txtDemandaAnteriorP.Text),
                                              CDbl(Me.txtDemandaAtualP.Text),
                                              CDbl(Me.txtResiduoDemandaP.Text),
                                              CDbl(Me.txtConstantekWP.Text),
                                              CDbl(Me.txtDemandaP.Text))
            .kWForaPonta = New Consumo_kW(CDbl(Me.txtDemandaAnteriorFP.Text),
                                              CDbl(Me.txtDemandaAtualFP.Text),
                                              CDbl(Me.txtResiduoDemandaFP.Text),
                                              CDbl(Me.txtConstantekWFP.Text),
                                              CDbl(Me.txtDemandaFP.Text))
            ' Generation demand object built from the contracted generation demand set above, with
            ' the other two arguments at 0.
            .kWGeracao = New Consumo_kW_Geracao(.demanda_contratada_geracao, 0, 0)

            .kVarhPonta = New Consumo_kVArh(CDbl(Me.txtConsumoReativoAnteriorP.Text),
                                                  CDbl(Me.txtConsumoReativoAtualP.Text),
                                                  CDbl(Me.txtResiduoConsumoReativoP.Text),
                                                  CDbl(Me.txtConstanteKVArhP.Text),
                                                  CDbl(Me.txtConsumoReativoP.Text))
            .kVarhForaPonta = New Consumo_kVArh(CDbl(Me.txtConsumoReativoAnteriorFP.Text),
                                                  CDbl(Me.txtConsumoReativoAtualFP.Text),
                                                  CDbl(Me.txtResiduoConsumoReativoFP.Text),
                                                  CDbl(Me.txtConstanteKVArhFP.Text),
                                                  CDbl(Me.txtConsumoReativoFP.Text))

            ' Reactive demand reuses the kVArh constant boxes.
            .kVarPonta = New Consumo_kVAr(CDbl(Me.txtDemandaReativaAnteriorP.Text),
                                                  CDbl(Me.txtDemandaReativaAtualP.Text),
                                                  CDbl(Me.txtResiduoDemandaReativaP.Text),
                                                  CDbl(Me.txtConstanteKVArhP.Text),
                                                  CDbl(Me.txtDemandaReativaP.Text))
            .kVarForaPonta = New Consumo_kVAr(CDbl(Me.txtDemandaReativaAnteriorFP.Text),
                                                  CDbl(Me.txtDemandaReativaAtualFP.Text),
                                                  CDbl(Me.txtResiduoDemandaReativaFP.Text),
                                                  CDbl(Me.txtConstanteKVArhFP.Text),
                                                  CDbl(Me.txtDemandaReativaFP.Text))
            ' Flag tariff computed from the reading and emission dates already set on the entity.
            ' It is divided by 1000 here, while the TarifaProporcional lookups pass 1000 as an
            ' argument. The 6401 argument is passed as it stands.
            .TarifaBandeira = ModuloGlobal.TarifaProporcionalBandeiraNova(.data_leitura_anterior, .data_leitura_atual, 0, .data_emissao, "", 6401, 0, dtBandeiras) / 1000
            ' Takes dtBandeiras as it stands after the call above, so this assignment must stay
            ' after it.
            .Bandeiras = New Bandeira() With {.dtBandeira = dtBandeiras}
            'Se fatura da concessionária
            .TarifaConsumoPonta = New Tarifas_kWh With {
                .tusd = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, strModalidadeTusdP & "120" & strCodClasseP, "tarifa", 1000, "", ""),
                .te = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, strModalidadeTusdP & "130" & strCodClasseP, "tarifa", 1000, "", ""),
                .total = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, strModalidadeTusdP & "110" & strCodClasseP, "tarifa", 1000, "", ""),
                .tusd_antiga = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, strModalidadeTusdP & "120" & strCodClasseP, "tarifa_antiga", 1000, "", ""),
                .te_antiga = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, strModalidadeTusdP & "130" & strCodClasseP, "tarifa_antiga", 1000, "", ""),
                .total_antiga = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, strModalidadeTusdP & "110" & strCodClasseP, "tarifa_antiga", 1000, "", ""),
                .codigo_tusd = strModalidadeTusdP & "120" & strCodClasseP,
                .codigo_te = strModalidadeTusdP & "130" & strCodClasseP,
                .codigo_total = strModalidadeTusdP & "110" & strCodClasseP
            }

            ' Like the peak object above, this uses three codes per class: group "120" for tusd,
            ' "130" for te and "110" for total. Each is read from tarifa and tarifa_antiga over
            ' the bill's own reading dates, anterior then atual, and the code strings are stored
            ' beside the values. Off-peak differs from peak only in the class digit.
            .TarifaConsumoForaPonta = New Tarifas_kWh With {
                .tusd = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, strModalidadeTusdP & "120" & strCodClasseFP, "tarifa", 1000, "", ""),
                .te = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, strModalidadeTusdP & "130" & strCodClasseFP, "tarifa", 1000, "", ""),
                .total = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, strModalidadeTusdP & "110" & strCodClasseFP, "tarifa", 1000, "", ""),
                .tusd_antiga = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, strModalidadeTusdP & "120" & strCodClasseFP, "tarifa_antiga", 1000, "", ""),
                .te_antiga = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, strModalidadeTusdP & "130" & strCodClasseFP, "tarifa_antiga", 1000, "", ""),
                .total_antiga = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, strModalidadeTusdP & "110" & strCodClasseFP, "tarifa_antiga", 1000, "", ""),
                .codigo_tusd = strModalidadeTusdP & "120" & strCodClasseFP,
                .codigo_te = strModalidadeTusdP & "130" & strCodClasseFP,
                .codigo_total = strModalidadeTusdP & "110" & strCodClasseFP
            }

            ' Fetched once and copied into all three peak compensation objects. They must be read
            ' before those objects are built, and are reassigned only after all three exist. The
            ' last two arguments pass "1" and either "tusd" or "te".
            decTusdPositivaGD = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "03" & strCodComplemento & "1", "tarifa_gd_scee", 1000, "1", "tusd")
            decTePositivaGD = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "03" & strCodComplemento & "1", "tarifa_gd_scee", 1000, "1", "te")
            decTusdPositivaGDAntiga = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "03" & strCodComplemento & "1", "tarifa_antiga_gd_scee", 1000, "1", "tusd")
            decTePositivaGDAntiga = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "03" & strCodComplemento & "1", "tarifa_antiga_gd_scee", 1000, "1", "te")

            ' GD1, GD2 and GD3 differ only in the second-to-last argument of the two discount
            ' lookups ("1", "2", "3"). Those lookups read tarifa_gd with scale 100 under the "02"
            ' code, while the positive values come from the "03" code.
            .TarifaCompensacaoPontaGD1 = New Tarifas_Injetado With {
                .tusd_positiva = decTusdPositivaGD,
                .te_positiva = decTePositivaGD,
                .tusd_positiva_antiga = decTusdPositivaGDAntiga,
                .te_positiva_antiga = decTePositivaGDAntiga,
                .percentual_desconto_tusd = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "02" & strCodComplemento & "1", "tarifa_gd", 100, "1", "tusd"),
                .percentual_desconto_te = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "02" & strCodComplemento & "1", "tarifa_gd", 100, "1", "te"),
                .codigo_tusd = "03" & strCodComplemento & "1",
                .codigo_te = "03" & strCodComplemento & "1",
                .codigo_desconto_tusd = "02" & strCodComplemento & "1",
                .codigo_desconto_te = "02" & strCodComplemento & "1"
            }
            ' Same as GD1, except the discount lookups pass "2".
            .TarifaCompensacaoPontaGD2 = New Tarifas_Injetado With {
                .tusd_positiva = decTusdPositivaGD,
                .te_positiva = decTePositivaGD,
                .tusd_positiva_antiga = decTusdPositivaGDAntiga,
                .te_positiva_antiga = decTePositivaGDAntiga,
                .percentual_desconto_tusd = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "02" & strCodComplemento & "1", "tarifa_gd", 100, "2", "tusd"),
                .percentual_desconto_te = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "02" & strCodComplemento & "1", "tarifa_gd", 100, "2", "te"),
                .codigo_tusd = "03" & strCodComplemento & "1",
                .codigo_te = "03" & strCodComplemento & "1",
                .codigo_desconto_tusd = "02" & strCodComplemento & "1",
                .codigo_desconto_te = "02" & strCodComplemento & "1"
            }
            ' Same as GD1, except the discount lookups pass "3".
            .TarifaCompensacaoPontaGD3 = New Tarifas_Injetado With {
                .tusd_positiva = decTusdPositivaGD,
                .te_positiva = decTePositivaGD,
                .tusd_positiva_antiga = decTusdPositivaGDAntiga,
                .te_positiva_antiga = decTePositivaGDAntiga,
                .percentual_desconto_tusd = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "02" & strCodComplemento & "1", "tarifa_gd", 100, "3", "tusd"),
                .percentual_desconto_te = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "02" & strCodComplemento & "1", "tarifa_gd", 100, "3", "te"),
                .codigo_tusd = "03" & strCodComplemento & "1",
                .codigo_te = "03" & strCodComplemento & "1",
                .codigo_desconto_tusd = "02" & strCodComplemento & "1",
                .codigo_desconto_te = "02" & strCodComplemento & "1"
            }

            ' Reassigned for the off-peak objects, which use codes ending in "3". The peak objects
            ' keep their values, because Decimal is a value type and was copied on assignment.
            decTusdPositivaGD = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "03" & strCodComplemento & "3", "tarifa_gd_scee", 1000, "1", "tusd")
            decTePositivaGD = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "03" & strCodComplemento & "3", "tarifa_gd_scee", 1000, "1", "te")
            decTusdPositivaGDAntiga = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "03" & strCodComplemento & "3", "tarifa_antiga_gd_scee", 1000, "1", "tusd")
            decTePositivaGDAntiga = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "03" & strCodComplemento & "3", "tarifa_antiga_gd_scee", 1000, "1", "te")

            ' Off-peak GD1 to GD3 mirror the peak set, with "3" as the final code digit and the
            ' same "1", "2", "3" arguments for the discounts.
            .TarifaCompensacaoForaPontaGD1 = New Tarifas_Injetado With {
                .tusd_positiva = decTusdPositivaGD,
                .te_positiva = decTePositivaGD,
                .tusd_positiva_antiga = decTusdPositivaGDAntiga,
                .te_positiva_antiga = decTePositivaGDAntiga,
                .percentual_desconto_tusd = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "02" & strCodComplemento & "3", "tarifa_gd", 100, "1", "tusd"),
                .percentual_desconto_te = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "02" & strCodComplemento & "3", "tarifa_gd", 100, "1", "te"),
                .codigo_tusd = "03" & strCodComplemento & "3",
                .codigo_te = "03" & strCodComplemento & "3",
                .codigo_desconto_tusd = "02" & strCodComplemento & "3",
                .codigo_desconto_te = "02" & strCodComplemento & "3"
            }
            .TarifaCompensacaoForaPontaGD2 = New Tarifas_Injetado With {
                .tusd_positiva = decTusdPositivaGD,
                .te_positiva = decTePositivaGD,
                .tusd_positiva_antiga = decTusdPositivaGDAntiga,
                .te_positiva_antiga = decTePositivaGDAntiga,
                .percentual_desconto_tusd = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "02" & strCodComplemento & "3", "tarifa_gd", 100, "2", "tusd"),
                .percentual_desconto_te = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "02" & strCodComplemento & "3", "tarifa_gd", 100, "2", "te"),
                .codigo_tusd = "03" & strCodComplemento & "3",
                .codigo_te = "03" & strCodComplemento & "3",
                .codigo_desconto_tusd = "02" & strCodComplemento & "3",
                .codigo_desconto_te = "02" & strCodComplemento & "3"
            }
            .TarifaCompensacaoForaPontaGD3 = New Tarifas_Injetado With {
                .tusd_positiva = decTusdPositivaGD,
                .te_positiva = decTePositivaGD,
                .tusd_positiva_antiga = decTusdPositivaGDAntiga,
                .te_positiva_antiga = decTePositivaGDAntiga,
                .percentual_desconto_tusd = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "02" & strCodComplemento & "3", "tarifa_gd", 100, "3", "tusd"),
                .percentual_desconto_te = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "02" & strCodComplemento & "3", "tarifa_gd", 100, "3", "te"),
                .codigo_tusd = "03" & strCodComplemento & "3",
                .codigo_te = "03" & strCodComplemento & "3",
                .codigo_desconto_tusd = "02" & strCodComplemento & "3",
                .codigo_desconto_te = "02" & strCodComplemento & "3"
            }


            ' Demand tariffs pass scale 1, not 1000. Peak appends "2101" for contratada and "2103"
            ' for ultrapassada to the first prefix.
            .TarifaDemandaPonta = New Tarifas_kW With {
                .contratada = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "" & strModalidadeTusdP & "2101", "tarifa", 1, "", ""),
                .ultrapassada = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "" & strModalidadeTusdP & "2103", "tarifa", 1, "", ""),
                .contratada_antiga = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "" & strModalidadeTusdP & "2101", "tarifa_antiga", 1, "", ""),
                .ultrapassada_antiga = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "" & strModalidadeTusdP & "2103", "tarifa_antiga", 1, "", ""),
                .codigo_contratada = "" & strModalidadeTusdP & "2101",
                .codigo_ultrapassada = "" & strModalidadeTusdP & "2103"
            }
            ' Off-peak appends "2102" and "2104" to the same prefix.
            .TarifaDemandaForaPonta = New Tarifas_kW With {
                .contratada = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "" & strModalidadeTusdP & "2102", "tarifa", 1, "", ""),
                .ultrapassada = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "" & strModalidadeTusdP & "2104", "tarifa", 1, "", ""),
                .contratada_antiga = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "" & strModalidadeTusdP & "2102", "tarifa_antiga", 1, "", ""),
                .ultrapassada_antiga = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "" & strModalidadeTusdP & "2104", "tarifa_antiga", 1, "", ""),
                .codigo_contratada = "" & strModalidadeTusdP & "2102",
                .codigo_ultrapassada = "" & strModalidadeTusdP & "2104"
            }


            ' teB1 uses a fixed code that does not depend on modality. consumo reads the same code
            ' string as the off-peak ultrapassada demand tariff, but with scale 1000. In a test
            ' period, consumo and consumo_antiga are 0 with no lookup. The peak and off-peak
            ' objects are built the same way.
            .TarifaEnergiaReativaPonta = New Tarifas_kVArh With {
                .teB1 = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "01B1011301", "tarifa", 1000, "", ""),
                .consumo = If(blnPeriodoTeste, 0, TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "" & strModalidadeTusdP & "2104", "tarifa", 1000, "", "")),
                .teB1_antiga = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "01B1011301", "tarifa_antiga", 1000, "", ""),
                .consumo_antiga = If(blnPeriodoTeste, 0, TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "" & strModalidadeTusdP & "2104", "tarifa_antiga", 1000, "", "")),
                .codigo_teB1 = "01B1011301",
                .codigo_consumo = "" & strModalidadeTusdP & "2104"
            }
            .TarifaEnergiaReativaForaPonta = New Tarifas_kVArh With {
                .teB1 = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "01B1011301", "tarifa", 1000, "", ""),
                .consumo = If(blnPeriodoTeste, 0, TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "" & strModalidadeTusdP & "2104", "tarifa", 1000, "", "")),
                .teB1_antiga = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "01B1011301", "tarifa_antiga", 1000, "", ""),
                .consumo_antiga = If(blnPeriodoTeste, 0, TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "" & strModalidadeTusdP & "2104", "tarifa_antiga", 1000, "", "")),
                .codigo_teB1 = "01B1011301",
                .codigo_consumo = "" & strModalidadeTusdP & "2104"
            }


            ' Reactive demand application tariffs are set to 0 for both periods.
            .TarifaDemandaReativaPonta = New Tarifas_kVAr With {
                .aplicacao = 0,
                .aplicacao_antiga = 0
            }
            .TarifaDemandaReativaForaPonta = New Tarifas_kVAr With {
                .aplicacao = 0,
                .aplicacao_antiga = 0
            }
            'Se fatura do autoprodutor
            .TarifaConsumoPontaApe = New Tarifas_kWh With {
                .tusd = TarifaProporcional(lngUnidId, dteDataLeituraAtual_Apresentacao, dteDataLeituraAnterior_Apresentacao, strModalidadeTusdFP & "120" & strCodClasseP, "tarifa", 1000, "", ""),
                .te = TarifaProporcional(lngUnidId, dteDataLeituraAtual_Apresentacao, dteDataLeituraAnterior_Apresentacao, strModalidadeTusdFP & "130" & strCodClasseP, "tarifa", 1000, "", ""),
                .total = TarifaProporcional(lngUnidId, dteDataLeituraAtual_Apresentacao, dteDataLeituraAnterior_Apresentacao, strModalidadeTusdFP & "110" & strCodClasseP, "tarifa", 1000, "", ""),
                .tusd_antiga = TarifaProporcional(lngUnidId, dteDataLeituraAtual_Apresentacao, dteDataLeituraAnterior_Apresentacao, strModalidadeTusdFP & "120" & strCodClasseP, "tarifa_antiga", 1000, "", ""),
                .te_antiga = TarifaProporcional(lngUnidId, dteDataLeituraAtual_Apresentacao, dteDataLeituraAnterior_Apresentacao, strModalidadeTusdFP & "130" & strCodClasseP, "tarifa_antiga", 1000, "", ""),
                .total_antiga = TarifaProporcional(lngUnidId, dteDataLeituraAtual_Apresentacao, dteDataLeituraAnterior_Apresentacao, strModalidadeTusdFP & "110" & strCodClasseP, "tarifa_antiga", 1000, "", ""),
                .codigo_tusd = strModalidadeTusdFP & "120" & strCodClasseP,
                .codigo_te = strModalidadeTusdFP & "130" & strCodClasseP,
                .codigo_total = strModalidadeTusdFP & "110" & strCodClasseP,
                .tusd_aplicacao_anterior = TarifaProporcional(lngUnidId, dteDataLeituraAtual_Apresentacao, dteDataLeituraAnterior_Apresentacao,
                    strModalidadeTusdP & "120" & strCodClasseP, "tarifa", 1000, "", ""),
                .tusd_ape_atual = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, strModalidadeTusdFP & "120" & strCodClasseP, "tarifa", 1000, "", ""),
                .tusd_aplicacao_anterior_antiga = TarifaProporcional(lngUnidId, dteDataLeituraAtual_Apresentacao, dteDataLeituraAnterior_Apresentacao,
                    strModalidadeTusdP & "120" & strCodClasseP, "tarifa_antiga", 1000, "", ""),
                .tusd_ape_atual_antiga = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, strModalidadeTusdFP & "120" & strCodClasseP, "tarifa_antiga", 1000, "", "")
            }
            ' The self-producer tariffs (this one and the peak one above) read tusd, te and total
            ' under the second prefix at the Apresentacao dates reloaded after the loop.
            ' tusd_aplicacao_anterior reads the first prefix at those same dates. tusd_ape_atual
            ' reads the second prefix over the bill's own reading dates. Each is also read from
            ' tarifa_antiga.
            .TarifaConsumoForaPontaApe = New Tarifas_kWh With {
                .tusd = TarifaProporcional(lngUnidId, dteDataLeituraAtual_Apresentacao, dteDataLeituraAnterior_Apresentacao, strModalidadeTusdFP & "120" & strCodClasseFP, "tarifa", 1000, "", ""),
                .te = TarifaProporcional(lngUnidId, dteDataLeituraAtual_Apresentacao, dteDataLeituraAnterior_Apresentacao, strModalidadeTusdFP & "130" & strCodClasseFP, "tarifa", 1000, "", ""),
                .total = TarifaProporcional(lngUnidId, dteDataLeituraAtual_Apresentacao, dteDataLeituraAnterior_Apresentacao, strModalidadeTusdFP & "110" & strCodClasseFP, "tarifa", 1000, "", ""),
                .tusd_antiga = TarifaProporcional(lngUnidId, dteDataLeituraAtual_Apresentacao, dteDataLeituraAnterior_Apresentacao, strModalidadeTusdFP & "120" & strCodClasseFP, "tarifa_antiga", 1000, "", ""),
                .te_antiga = TarifaProporcional(lngUnidId, dteDataLeituraAtual_Apresentacao, dteDataLeituraAnterior_Apresentacao, strModalidadeTusdFP & "130" & strCodClasseFP, "tarifa_antiga", 1000, "", ""),
                .total_antiga = TarifaProporcional(lngUnidId, dteDataLeituraAtual_Apresentacao, dteDataLeituraAnterior_Apresentacao, strModalidadeTusdFP & "110" & strCodClasseFP, "tarifa_antiga", 1000, "", ""),
                .codigo_tusd = strModalidadeTusdFP & "120" & strCodClasseFP,
                .codigo_te = strModalidadeTusdFP & "130" & strCodClasseFP,
                .codigo_total = strModalidadeTusdFP & "110" & strCodClasseFP,
                .tusd_aplicacao_anterior = TarifaProporcional(lngUnidId, dteDataLeituraAtual_Apresentacao, dteDataLeituraAnterior_Apresentacao,
                    strModalidadeTusdP & "120" & strCodClasseFP, "tarifa", 1000, "", ""),
                .tusd_ape_atual = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, strModalidadeTusdFP & "120" & strCodClasseFP, "tarifa", 1000, "", ""),
                .tusd_aplicacao_anterior_antiga = TarifaProporcional(lngUnidId, dteDataLeituraAtual_Apresentacao, dteDataLeituraAnterior_Apresentacao,
                    strModalidadeTusdP & "120" & strCodClasseFP, "tarifa_antiga", 1000, "", ""),
                .tusd_ape_atual_antiga = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, strModalidadeTusdFP & "120" & strCodClasseFP, "tarifa_antiga", 1000, "", "")
            }


            'Descontos
            .DescProvkWhPonta = New Desconto_Provisorio() With {.qtd = 0, .percentual = CDbl(txtDescontoProvisorioEnergia.Text.Replace("%", "")), .referencia = txtReferenciaDescontoProvisorioEnergia.Text}
            ' Provisional discounts keep qtd at 0 and strip "%" before CDbl, so "15%" becomes 15.
            ' Both demand periods share the demand boxes, and both energy entries share the energy
            ' boxes.
            .DescProvkWPonta = New Desconto_Provisorio() With {.qtd = 0, .percentual = CDbl(txtDescontoProvisorioDemanda.Text.Replace("%", "")), .referencia = txtReferenciaDescontoProvisorioDemanda.Text}
            .DescProvkWForaPonta = New Desconto_Provisorio() With {.qtd = 0, .percentual = CDbl(txtDescontoProvisorioDemanda.Text.Replace("%", "")), .referencia = txtReferenciaDescontoProvisorioDemanda.Text}
            .DescProvkWhPontaApe = New Desconto_Provisorio() With {.qtd = 0, .percentual = CDbl(txtDescontoProvisorioEnergia.Text.Replace("%", "")), .referencia = txtReferenciaDescontoProvisorioEnergia.Text}
            ' Real discounts take a quantity, the previous provisional percentage and the current
            ' real percentage. Peak and off-peak demand differ only in their quantity box.
            .DescRealkWhPonta = New Desconto_Real() With {.qtd = CDbl(txtQtdEnergiaDescontoReal.Text), .percentual_anterior = CDbl(txtPercentualDescontoProvisorioEnergiaAnterior.Text.Replace("%", "")), .percentual_atual = CDbl(txtDescontoRealEnergia.Text.Replace("%", "")), .referencia = txtReferenciaDescontoRealEnergia.Text}
            .DescRealkWPonta = New Desconto_Real() With {.qtd = CDbl(txtQtdDemandaDescontoRealPonta.Text), .percentual_anterior = CDbl(txtPercentualDescontoProvisorioDemandaAnterior.Text.Replace("%", "")), .percentual_atual = CDbl(txtDescontoRealDemanda.Text.Replace("%", "")), .referencia = txtReferenciaDescontoRealDemanda.Text}
            .DescRealkWForaPonta = New Desconto_Real() With {.qtd = CDbl(txtQtdDemandaDescontoRealForaPonta.Text), .percentual_anterior = CDbl(txtPercentualDescontoProvisorioDemandaAnterior.Text.Replace("%", "")), .percentual_atual = CDbl(txtDescontoRealDemanda.Text.Replace("%", "")), .referencia = txtReferenciaDescontoRealDemanda.Text}

            ' Generation demand tariff from a fixed code with scale 1, stored in a Tarifas_kVAr.
            .TarifaDemandaGeracao = New Tarifas_kVAr() With {.aplicacao = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "01BU011401", "tarifa", 1, "", ""), .aplicacao_antiga = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "01BU011401", "tarifa_antiga", 1, "", "")}

            ' Two more tariffs from fixed codes with scale 1000, read from the current column
            ' only.
            .TarifaContaCovid = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "01AL013102", "tarifa", 1000, "", "")
            .TarifaContaEscas = TarifaProporcional(lngUnidId, dteLeituraAnterior, dteLeituraAtual, "01AL013101", "tarifa", 1000, "", "")

            ' ligacao_nova is True when fewer than 47 days separate dteLigacao from the current
            ' reading. For example, 30 days gives True and 47 gives False. A connection date after
            ' the reading gives a negative count, and so also True.
            .ligacao_nova = If(DateDiff(DateInterval.Day, dteLigacao, dteLeituraAtual) < 47, True, False)
            .cobrar_consumo_demanda_reativo = blnCobrarReativo
            ' Exceeded-demand percentage is set to 5 for both periods.
            .percentual_kw_ultrapassada_ponta = 5
            .percentual_kw_ultrapassada_fora_ponta = 5
            ' The raw MWh values are stored alongside their scaled product, which went into
            ' Consumo_kWh.
            .mwh_medio = CDbl(txtMWhMedio.Text)
            .mwh_horas = CDbl(txtMWhHoras.Text)
            .isento_icms = blnIsentoICMS

            ' Purchased energy and the intermediate ICMS figures are copied as typed, with no
            ' recomputation.
            .energia_comprada = CDbl(txtEnergiaComprada.Text)

            .base_icms_intermediaria = CDbl(txtBaseICMSAuxiliar.Text)
            .valor_icms_intermediario = CDbl(txtValorICMSAuxiliar.Text)

            ' The average-price reference, price and consumption come from their own boxes;
            ' consumo_preco_medio is not the local total computed at the top.
            .referencia_preco_medio = txtReferenciaPrecoMedio.Text
            .preco_medio = CDbl(txtPrecoMedio.Text)
            .consumo_preco_medio = CDbl(txtConsumoTotalPrecoMedio.Text)

            ' For the PIS, COFINS and ICMS _st figures, rates have "%" stripped, and bases and
            ' values are copied as typed.
            .aliquota_pis_st = CDbl(txtAliqPISST.Text.Replace("%", ""))
            .base_pis_st = CDbl(txtBasePISST.Text)
            .valor_pis_st = CDbl(txtValorPISST.Text)

            .aliquota_cofins_st = CDbl(txtAliqCOFINSST.Text.Replace("%", ""))
            .base_cofins_st = CDbl(txtBaseCOFINSST.Text)
            .valor_cof_st = CDbl(txtValorCOFINSST.Text)

            .aliquota_icms_st = CDbl(txtAliqICMSST.Text.Replace("%", ""))
            .base_icms_st = CDbl(txtBaseICMSST.Text)
            .valor_icm_st = CDbl(txtValorICMSST.Text)

            ' Pairs with perdas_consumo above: the losses box feeds this field only for "AG", and
            ' it is 0 otherwise.
            .percentual_reducao_geracao = If(strModalidade = "AG", CDbl(txtPerdas.Text), 0)

            ' Caps the peak allocation at the peak billable free consumption and moves the excess
            ' to off-peak, so the total allocation stays the same. For example, 1200 allocated
            ' against 1000 billable moves 200, leaving peak at 1000 and adding 200 to off-peak.
            ' This must run after both Consumo_kWh objects exist, and the off-peak side is not
            ' capped.
            If .kWhPonta.AlocacaoAutoProdutor > .kWhPonta.ConsumoFaturadoLivre Then
                Dim dblResto As Decimal = .kWhPonta.AlocacaoAutoProdutor - .kWhPonta.ConsumoFaturadoLivre
                .kWhPonta.AlocacaoAutoProdutor = .kWhPonta.ConsumoFaturadoLivre
                .kWhForaPonta.AlocacaoAutoProdutor += dblResto
            End If
        End With

    End Sub

#End Region

End Class
