' Builds the compensated-energy billing items for one consumer unit and adds them to the invoice
' grid, using the class's shared totals. It reads the unit's two-character type from
' `uc_faturamento` and builds tariff item codes from it. It fetches current and older ("antiga")
' proportional tariffs and decides between charging the phase minimum and compensating injected
' kWh through `BuscaValorCompensacaoGDII`. It then prices each quantity, optionally splits the
' billed kWh into ICMS bands, and posts rows through `AdicionaGridItem`. Finally it writes the
' ICMS and PIS/COFINS bases into class-level totals, with a separate rule for UF "SC". Callers
' read `adblReversokWhFat` back as the kWh actually compensated.
Imports dalmera.SuiteClient
Imports System.Net.Http
Imports System.Text

Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports System.Linq

Imports Newtonsoft
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.FACADE

Partial Public Class classAPIAnalizeProcessamentoFaturas

    ''' <summary>
    ''' Most inputs are taken ByVal, so changes such as the `adblReversokWh` adjustment stay local.
    ''' `adblReversokWhFat` is ByRef: it returns 0 when the minimum applies, the kWh from
    ''' `BuscaValorCompensacaoGDII` otherwise, and is left untouched when `adblConsumoFat` is not
    ''' positive. `unid_id` defaults to 0 and is interpolated straight into the query that reads the
    ''' unit type.
    ''' </summary>
    Public Sub CalcConsumoQuebradoGD_Novo(adblConsumoLidoReal As Double, ByVal adblConsumoLido As Double, _
                                      ByVal adblConsumoFat As Double, ByVal astrClasse As String, _
                                      ByVal astrUf As String, ByVal astrIERural As String, _
                                       ByVal dataLeituraAnterior As Date, _
                                      ByVal dataLeituraAtual As Date, _
                                      ByVal adblFatorPotencia As Double, ByVal astrIsentoICMS As String, _
                                      ByVal adblReversokWh As Double, ByRef adblReversokWhFat As Double, ByVal adblReversokWhRes As Double, _
                                      ByVal adblReversokWhRecebido As Double,
                                      ByVal astrIsentoReativo As String, ByVal adblIrriganteLid As Double, _
                                      ByVal adblIrriganteFat As Double, ByVal alngMatricula As Integer, _
                                      ByVal aintMicroGeracao As Short, ByVal aintMicroGeracaoDistribuida As Short, ByVal adblCustoConexao As Double, _
                                      ByVal aintTarifaBranca As Short, _
                                      ByVal adblBrancakWhP As Double, ByVal adblBrancakWhI As Double, ByVal adblBrancakWhFP As Double, ByVal ablQtdReversoMesAnt As Double, _
                                      ByVal astrFase As String, ByVal aintgrupo_gd As Integer,
                                      ByVal lintIrriganteAquicultor As Integer, Optional ByVal unid_id As Integer = 0, Optional ByVal aboolMicroGeracaoConvenioSefaz As Boolean = True, Optional ByVal aboolMicroGeracaoDistribuida As Boolean = False)

        'def_parametros

        Dim lstrCodItemTensao As String = ""
        Dim lstrCodItemFio As String = ""
        Dim lstrCodItemTrifa As String = ""

        Dim lstrTipoUnid As String          'SUBESTACAO OU MEDICAO
        Dim lstrCodUnid As String = ""      'COD. SUB OU MED.

        ' The query takes characters 3–4 of `ta` for the unit id, and the result drives every item
        ' code below. Later branches compare it with "B1", "B2", "B3" and "B4".
        lstrTipoUnid = moduleGlobal.GetValorTabela(lstrCodItemTensao, lstrCodItemFio, lstrCodItemTrifa, lstrCodUnid, "", $"SELECT MID(`ta`, 3, 2) FROM `uc_faturamento` WHERE `id` = {unid_id}")

        ' Template for the three energy tariff codes, with X later replaced by 1, 2 or 3. For type
        ' "B1" it reads "01B1011X01", so X=2 gives "01B1011201". Type "B3" uses "10" instead of
        ' "01" after the type.
        Dim lstrCodItemTensao_FP_1 As String = String.Format("01{0}{1}1X01", lstrTipoUnid, If(lstrTipoUnid = "B3", "10", "01"))
        ' Suffix is "07" for B1 and B3, "21" for B2 and "01" for any other type. For example, type
        ' "B2" gives "03B2011121".
        Dim lstrCodItemFio_CP As String = String.Format("03{0}0111{1}", lstrTipoUnid, If(lstrTipoUnid = "B1", "07", If(lstrTipoUnid = "B2", "21", If(lstrTipoUnid = "B3", "07", "01"))))
        ' Same layout as the code above but with prefix "02". It is used only to fetch the two
        ' discount factors.
        Dim lstrCodItemFio_TE As String = String.Format("02{0}0111{1}", lstrTipoUnid, If(lstrTipoUnid = "B1", "07", If(lstrTipoUnid = "B2", "21", If(lstrTipoUnid = "B3", "07", "01"))))
        Dim lstrCla As String = Left(astrClasse, 1)
        ' The first character of the class picks the group name used in the band configuration
        ' keys. "9" maps to residencial, "5" to rural, and anything else, including an empty
        ' class, to demais.classes.
        Dim lstrGrupoSCompelado As String = If(lstrCla = "9", "residencial", If(lstrCla = "5", "rural", "demais.classes"))

        ' These are class fields, not locals, so the discount factors stay visible to the rest of
        ' the class after this call. Both use the "02" code with scale 100, while the tariffs they
        ' multiply below use scale 1000.
        idblDescontoGD_tusd = moduleGlobal.TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, lstrCodItemFio_TE, aintgrupo_gd, "tusd", 100, "tarifa_gd")
        idblDescontoGD_te = moduleGlobal.TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, lstrCodItemFio_TE, aintgrupo_gd, "te", 100, "tarifa_gd")

        '-------------------------------------------
        ' Tarifa Bandeira Proporcional Nova
        '-------------------------------------------

        '----------------------------------------------------------------------------------------------------------------------------------------------------------------------------
        'Verificando se a bandeira foi sobrescrita.
        '----------------------------------------------------------------------------------------------------------------------------------------------------------------------------

        Dim iintBandeiraPrincipal As Short = If(stringLocalProjeto.ToUpper() = "API", integerBanderiaVigente, frmVerifContaGBNovo.iintBanderiaVigente)
        Dim ldteBandeiraPrincipal As Date = If(stringLocalProjeto.ToUpper() = "API", dateBandeira, frmVerifContaGBNovo.idteBandeira)
        '----------------------------------------------------------------------------------------------------------------------------------------------------------------------------

        Dim lstrBandeira As String = ""
        ' The class string is converted implicitly to Double, so a non-numeric class raises a
        ' conversion error here, before the Try block.
        Dim ldblUcClasse As Double = astrClasse
        Dim lintComplemento As Integer = 0

        ' The flag tariff is divided by 1000 here, whereas the other tariff lookups receive 1000
        ' as an argument instead.
        Dim dblTarifaBan As Decimal = ModuloGlobal.TarifaProporcionalBandeiraNova(dataLeituraAnterior, dataLeituraAtual, iintBandeiraPrincipal, ldteBandeiraPrincipal, lstrBandeira, ldblUcClasse, lintComplemento, Nothing) / 1000
        '-------------------------------------------

        Dim dblTarifa_B1 As Decimal = moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, lstrCodItemTensao_FP_1.Replace("X", 1), "tarifa", 1000, "", "")
        Dim dblTarifa_B2 As Decimal = moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, lstrCodItemTensao_FP_1.Replace("X", 2), "tarifa", 1000, "", "")
        Dim dblTarifa_B3 As Decimal = moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, lstrCodItemTensao_FP_1.Replace("X", 3), "tarifa", 1000, "", "")


        ' The TUSD and TE compensation tariffs both come from the "03" code in `tarifa_gd_scee`.
        Dim dblTarifa_CpG_B1 As Decimal = moduleGlobal.TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, lstrCodItemFio_CP, aintgrupo_gd, "tusd", 1000, "tarifa_gd_scee")
        Dim dblTarifa_TE_B1 As Decimal = moduleGlobal.TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, lstrCodItemFio_CP, aintgrupo_gd, "te", 1000, "tarifa_gd_scee")
        Dim ldblTarifa_CpG_B1_Desconto As Decimal = dblTarifa_CpG_B1 * idblDescontoGD_tusd
        Dim ldblTarifa_TE_B1_Desconto As Decimal = dblTarifa_TE_B1 * idblDescontoGD_te
        ' CpD is the combined TUSD+TE tariff minus both discounts. Example: TUSD 0.30, TE 0.20,
        ' TUSD factor 0.5, TE factor 0 gives 0.50 − 0.15 = 0.35.
        Dim dblTarifa_CpD_B1 As Decimal = dblTarifa_CpG_B1 + dblTarifa_TE_B1 - (ldblTarifa_CpG_B1_Desconto + ldblTarifa_TE_B1_Desconto)
        Dim ldblVlr_TUSD As Decimal = dblTarifa_CpG_B1 - ldblTarifa_CpG_B1_Desconto
        Dim ldblVlr_TE As Decimal = dblTarifa_TE_B1 - ldblTarifa_TE_B1_Desconto

        Dim lstrNomeItem_TUSD As String = ""
        Dim lstrNomeItem_TE As String = ""
        Dim lstrNomeItem_TUSD_BAN As String = ""
        Dim lstrNomeItem_TE_BAN As String = ""
        Dim lstrNomeItem_CpD As String = ""


        '' TARIFAS SE PREPARE
        Dim dblTarifaProporcional_B1_SCEE As Decimal = moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, lstrCodItemTensao_FP_1.Replace("X", 1), "tarifa_antiga", 1000, "", "")
        Dim dblTarifaProporcional_B2_SCEE As Decimal = moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, lstrCodItemTensao_FP_1.Replace("X", 2), "tarifa_antiga", 1000, "", "")
        Dim dblTarifaProporcional_B3_SCEE As Decimal = moduleGlobal.TarifaProporcional(unid_id, dataLeituraAnterior, dataLeituraAtual, lstrCodItemTensao_FP_1.Replace("X", 3), "tarifa_antiga", 1000, "", "")

        ' Mirrors the current CpG/TE/CpD set using `tarifa_antiga_gd_scee`, with the same discount
        ' factors applied to the old values.
        Dim dblTarifa_CpG_B1_SCEE As Decimal = moduleGlobal.TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, lstrCodItemFio_CP, aintgrupo_gd, "tusd", 1000, "tarifa_antiga_gd_scee")
        Dim dblTarifa_TE_B1_SCEE As Decimal = moduleGlobal.TarifaProporcional_SCEE(dataLeituraAnterior, dataLeituraAtual, lstrCodItemFio_CP, aintgrupo_gd, "te", 1000, "tarifa_antiga_gd_scee")
        Dim ldblTarifa_CpG_B1_Desconto_SCEE As Decimal = dblTarifa_CpG_B1_SCEE * idblDescontoGD_tusd
        Dim ldblTarifa_TE_B1_Desconto_SCEE As Decimal = dblTarifa_TE_B1_SCEE * idblDescontoGD_te
        Dim dblTarifa_CpD_B1_SCEE As Decimal = dblTarifa_CpG_B1_SCEE + dblTarifa_TE_B1_SCEE - (ldblTarifa_CpG_B1_Desconto_SCEE + ldblTarifa_TE_B1_Desconto_SCEE)
        Dim ldblVlr_TUSD_SCEE As Decimal = dblTarifa_CpG_B1_SCEE - ldblTarifa_CpG_B1_Desconto_SCEE
        Dim ldblVlr_TE_SCEE As Decimal = dblTarifa_TE_B1_SCEE - ldblTarifa_TE_B1_Desconto_SCEE

        Dim dblConsumoLido As Decimal = adblConsumoLido

        ' `dblConsumoRed` holds the kWh billed after compensation, or the minimum. The Energia*
        ' variables hold money, each quantity × tariff, and every `_Format` string records that
        ' product as " ( qty x tariff ) " for display.
        Dim dblConsumoRed As Decimal = 0
        Dim EnergiaConsumida_B1 As Decimal = 0
        Dim EnergiaConsumida_B2 As Decimal = 0
        Dim EnergiaFornecida_B3 As Decimal = 0
        Dim EnergiaCompensRed_B1 As Decimal = 0
        Dim EnergiaCompensFP_B2 As Decimal = 0
        Dim EnergiaCompensFP_B3 As Decimal = 0
        Dim EnergiaConsumida_BAN As Decimal = 0
        Dim EnergiaCompensRed_BAN As Decimal = 0
        Dim EnergiaCompensFP_CpG As Decimal = 0
        Dim EnergiaCompensFP_TE As Decimal = 0
        Dim EnergiaCompensFP_CpG_D As Decimal = 0
        Dim EnergiaCompensFP_TE_D As Decimal = 0
        Dim EnergiaCompensFP_CpD As Decimal = 0
        Dim dblConsumoInj As Decimal = 0
        Dim dblConsumoRedFP As Decimal = 0
        Dim dblConsumoInjFP As Decimal = 0
        Dim dblTotalFio_TUSD As Decimal = 0
        Dim dblTotalFio_TUSD_D As Decimal = 0

        Dim EnergiaConsumida_B1_Format As String = ""
        Dim EnergiaConsumida_B2_Format As String = ""
        Dim EnergiaFornecida_B3_Format As String = ""
        Dim EnergiaCompensRed_B1_Format As String = ""
        Dim EnergiaCompensFP_B2_Format As String = ""
        Dim EnergiaCompensFP_B3_Format As String = ""
        Dim EnergiaConsumida_BAN_Format As String = ""
        Dim EnergiaCompensRed_BAN_Format As String = ""

        ' When `calculo.por.faixa` is off, the band loop is skipped. The band arrays are still
        ' sized and loaded, because the pedágio items index their last element.
        Dim strFaixas As Boolean = moduleGlobal.GetConfigGeral("config_calculo", "calculo.por.faixa", False, "")
        Dim intQtdFaixas As Integer = moduleGlobal.GetConfigGeral("config_calculo", $"qtd.faixa.{lstrGrupoSCompelado}", 1, "")

        ' Arrays are sized `intQtdFaixas − 1`, so the band count from the configuration must be at
        ' least 1. With 0 the arrays are empty, and indexing `intQtdFaixas − 1` later fails.
        Dim Limites_dblConsumoRed(intQtdFaixas - 1) As Integer
        Dim dblAliq_ICMS_dblConsumoRed(intQtdFaixas - 1) As Decimal
        Dim Consumo_dblConsumoRed(intQtdFaixas - 1) As Decimal
        Dim Tarifa_Ban_Faixa(intQtdFaixas - 1) As Decimal

        ' Working state for the band split: `qtdConsumo` is the kWh still to assign and
        ' `tempConsumo` is the share of the current band.
        Dim qtdConsumo As Integer = 0
        Dim ContFx As Integer = 0
        Dim tempConsumo As Integer = 0

        ' These three totals are overwritten on every band, so each holds only the current band's
        ' amount.
        Dim dblTotalGeralBan_1 As Decimal = 0
        Dim dblTotalGeralBan_2 As Decimal = 0
        Dim dblTotalGeralBan_3 As Decimal = 0

        Dim temp_dblTotalFio_CP_SCEE As Decimal = 0
        Dim temp_dblValorCompensacaoGD1 As Decimal = 0

        ' When `alngMatricula` is 0 these take the class rates (COFINS from `doubleAliqPIS`, PIS
        ' from `doubleAliqCOF`). For any other matrícula they take the temp values, which are
        ' still 0 at this point.
        Dim dblVlr_COFINS As Decimal = If(alngMatricula = 0, doubleAliqPIS, temp_dblTotalFio_CP_SCEE)
        Dim dblVlr_PISPASEP As Decimal = If(alngMatricula = 0, doubleAliqCOF, temp_dblValorCompensacaoGD1)
        ' `ldblFaixaKWhGD` is the compensated kWh and stays 0 on the minimum path. `dblCalculoGD`
        ' is a Boolean that is True when the minimum is charged.
        Dim ldblFaixaKWhGD As Decimal = 0
        Dim dblCalculoGD As Boolean = False

        For prow As Integer = 0 To intQtdFaixas - 1
            ' Each band reads its limit with a default of 9999999 and its ICMS rate with a default
            ' of 0. Keys are numbered from fx1.
            Limites_dblConsumoRed(prow) = moduleGlobal.GetConfigGeral("config_calculo", $"limite.{lstrGrupoSCompelado}.fx{prow + 1}", 9999999, "")
            dblAliq_ICMS_dblConsumoRed(prow) = moduleGlobal.GetConfigGeral("config_calculo", $"aliq.icms.{lstrGrupoSCompelado}.fx{prow + 1}", 0, "") 'ICMS SCEE
        Next


        ' Collects the band and pedágio items whose `base_icms` and `base_pis_cofins` are summed
        ' into the class totals at the end.
        Dim ls_ad_produto As New List(Of entidadeItensFaturados)

        Try

            ' Both street-lighting fields receive the same value: the first energy code's tariff
            ' divided by 1000 and rounded to 5 places.
            ldblVlrTarIlumPubAtual = moduleGlobal.Arredondar(moduleGlobal.TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, $"{lstrCodItemTensao_FP_1.Replace("X", 1)}", 3, "", 0) / 1000, 5)
            ldblVlrTarIlumPubAnter = moduleGlobal.Arredondar(moduleGlobal.TarifaProporcional(dataLeituraAnterior, dataLeituraAtual, $"{lstrCodItemTensao_FP_1.Replace("X", 1)}", 3, "", 0) / 1000, 5)

            Dim dblDescontoBAN As Decimal = moduleGlobal.GetConfig("desconto.agua.esgoto.sane", Nothing, Nothing, "")

            Dim dblConsumoMinimo As Decimal

            ' Only the first letter of the trimmed phase counts: M gives 30, B gives 50, T gives
            ' 100. Any other value leaves the minimum at 0, so the minimum rule never applies.
            Select Case Left(Trim(astrFase), 1)
                Case "M"
                    dblConsumoMinimo = 30
                Case "B"
                    dblConsumoMinimo = 50
                Case "T"
                    dblConsumoMinimo = 100
            End Select

            ' When the distributed flag is 1, the received reverse kWh join the injected kWh
            ' before compensation is computed. Because the parameter is ByVal, the caller's value
            ' is unchanged.
            If aintMicroGeracaoDistribuida = 1 Then adblReversokWh += adblReversokWhRecebido

            Dim dblTotalGeralBan As Decimal = 0
            Dim dblAtenderMinimoMensal As Decimal
            Dim dblTotalGeralFatura As Decimal

            dblAtenderMinimoMensal = adblConsumoFat

            ' All billing below runs only when the billed consumption passed in is positive.
            ' Otherwise the list stays empty and only the ICMS totals are posted, as zeros from an
            ' empty list.
            If dblAtenderMinimoMensal > 0 Then
                ' A B4 unit never takes the minimum path, even when its reading is below the
                ' minimum.
                If lstrTipoUnid = "B4" Then
                    'CASO A UNIDADE SEJA B4 - NÃO CALCULA O CONSUMO MÍNIMO
                    dblCalculoGD = False
                Else
                    '' CASO GD TENHA CONSUMO MENOR QUE O MÍNIMO DEVERÁ COBRAR O CONSUMO MÍNIMO TUDO NO X01
                    dblCalculoGD = (dblConsumoLido < dblConsumoMinimo)
                End If

                If dblCalculoGD Then
                    ' Minimum path: bill exactly the phase minimum and compensate nothing. The
                    ' caller therefore gets `adblReversokWhFat` = 0.
                    adblConsumoFat = dblConsumoMinimo
                    dblConsumoRed = adblConsumoFat
                    adblReversokWhFat = 0
                Else
                    ' Compensated kWh come from `BuscaValorCompensacaoGDII`, and what is left of
                    ' the reading is billed. Example: reading 300 with 250 compensated gives
                    ' `adblConsumoFat` = `dblConsumoRed` = 50.
                    ldblFaixaKWhGD = BuscaValorCompensacaoGDII(dblConsumoLido, dblConsumoMinimo, dblTarifa_B1, dblTarifa_CpD_B1, adblReversokWh)

                    adblReversokWhFat = ldblFaixaKWhGD

                    adblConsumoFat = adblConsumoLido - ldblFaixaKWhGD
                    dblConsumoRed = adblConsumoFat
                End If

                ' Flag amounts: the full reading and the billed kWh, each × the flag tariff.
                EnergiaConsumida_BAN = dblConsumoLido * dblTarifaBan
                EnergiaConsumida_BAN_Format = $" ( {dblConsumoLido} x {Format(dblTarifaBan, "#,#####0.00000")} ) "
                EnergiaCompensRed_BAN = dblConsumoRed * dblTarifaBan
                EnergiaCompensRed_BAN_Format = $" ( {dblConsumoRed} x {Format(dblTarifaBan, "#,#####0.00000")} ) "

                EnergiaConsumida_B1 = dblConsumoLido * dblTarifa_B1
                EnergiaConsumida_B1_Format = $" ( {dblConsumoLido} x {Format(dblTarifa_B1, "#,#####0.00000")} ) "
                EnergiaConsumida_B2 = dblConsumoLido * dblTarifa_B2
                EnergiaConsumida_B2_Format = $" ( {dblConsumoLido} x {Format(dblTarifa_B2, "#,#####0.00000")} ) "
                EnergiaFornecida_B3 = dblConsumoLido * dblTarifa_B3
                EnergiaFornecida_B3_Format = $" ( {dblConsumoLido} x {Format(dblTarifa_B3, "#,#####0.00000")} ) "
                EnergiaCompensRed_B1 = dblConsumoRed * dblTarifa_B1
                EnergiaCompensRed_B1_Format = $" ( {dblConsumoRed} x {Format(dblTarifa_B1, "#,#####0.00000")} ) "

                ' Compensation amounts use the compensated kWh. Each format string is later passed
                ' to `AdicionaGridItem` alongside its value.
                EnergiaCompensFP_B2 = adblReversokWhFat * dblTarifa_B2
                EnergiaCompensFP_B2_Format = $" ( {adblReversokWhFat} x {Format(dblTarifa_B2, "#,#####0.00000")} ) "
                EnergiaCompensFP_B3 = adblReversokWhFat * dblTarifa_B3
                EnergiaCompensFP_B3_Format = $" ( {adblReversokWhFat} x {Format(dblTarifa_B3, "#,#####0.00000")} ) "

                EnergiaCompensFP_CpG = adblReversokWhFat * dblTarifa_CpG_B1
                EnergiaCompensFP_TE = adblReversokWhFat * dblTarifa_TE_B1

                lstrNomeItem_TUSD = $" ( {adblReversokWhFat} x {Format(dblTarifa_CpG_B1, "#,#####0.00000")} ) "

                lstrNomeItem_TE = $" ( {adblReversokWhFat} x {Format(dblTarifa_TE_B1, "#,#####0.00000")} ) "

                ' The discount amounts are negated so they post as credits against the gross TUSD
                ' and TE lines.
                EnergiaCompensFP_CpG_D = (adblReversokWhFat * ldblTarifa_CpG_B1_Desconto) * -1
                EnergiaCompensFP_TE_D = (adblReversokWhFat * ldblTarifa_TE_B1_Desconto) * -1

                lstrNomeItem_TUSD_BAN = $" ( {adblReversokWhFat} x {Format(ldblTarifa_CpG_B1_Desconto, "#,#####0.00000")} ) "
                lstrNomeItem_TE_BAN = $" ( {adblReversokWhFat} x {Format(ldblTarifa_TE_B1_Desconto, "#,#####0.00000")} ) "
                EnergiaCompensFP_CpD = adblReversokWhFat * dblTarifa_CpD_B1
                lstrNomeItem_CpD = $" ( {adblReversokWhFat} x {Format(dblTarifa_CpD_B1, "#,#####0.00000")} ) "

                '' ADICIONANDO VALOR PREVIAMENTE DEDUZIDO NA BANDEIRA PARA
                '' ACRESCENTAR NO VALOR FINAL

                Dim dblVlrBAN_TUSD As Decimal = 0

                ' TUSD subsidy = billed kWh × (old − current) for codes X=2 and X=3, with a code
                ' skipped when its old tariff is 0. Example: 50 kWh, old 0.40, current 0.35 gives
                ' 2.50.
                dblVlrBAN_TUSD = dblVlrBAN_TUSD + (dblConsumoRed * If(dblTarifaProporcional_B2_SCEE <> 0, (dblTarifaProporcional_B2_SCEE - dblTarifa_B2), 0))
                dblVlrBAN_TUSD = dblVlrBAN_TUSD + (dblConsumoRed * If(dblTarifaProporcional_B3_SCEE <> 0, (dblTarifaProporcional_B3_SCEE - dblTarifa_B3), 0))

                Dim dblVlrBAN_TE As Decimal
                dblVlrBAN_TE = 0
                ' Despite the TE name, this sums compensated kWh × (old − current net TUSD) plus
                ' compensated kWh × (old − current net TE). A term is skipped when its old net
                ' value is 0.
                dblVlrBAN_TE = dblVlrBAN_TE + (adblReversokWhFat * If(ldblVlr_TUSD_SCEE <> 0, ldblVlr_TUSD_SCEE - ldblVlr_TUSD, 0))
                dblVlrBAN_TE = dblVlrBAN_TE + (adblReversokWhFat * If(ldblVlr_TE_SCEE <> 0, ldblVlr_TE_SCEE - ldblVlr_TE, 0))


                ''------------------------------------------------------------------------------------------------------------------------
                '' ICMS
                ''------------------------------------------------------------------------------------------------------------------------

                If strFaixas Then
                    ' CInt rounds to the nearest integer, with halves going to the even number, so
                    ' fractional kWh are rounded before the band split.
                    qtdConsumo = CInt(dblConsumoRed)
                    ' Band limits act as widths, not cumulative thresholds, and the last band
                    ' takes all that remains whatever its limit. With limits 30 and 70 and three
                    ' bands, 120 kWh splits into 30, 70 and 20.
                    For w As Integer = 0 To intQtdFaixas - 1

                        ContFx = Limites_dblConsumoRed(w)
                        tempConsumo = 0

                        If w = intQtdFaixas - 1 Then
                            tempConsumo = qtdConsumo
                        Else

                            If qtdConsumo > ContFx Then
                                tempConsumo = ContFx
                            Else
                                tempConsumo = qtdConsumo
                            End If

                            qtdConsumo = qtdConsumo - tempConsumo
                        End If

                        Consumo_dblConsumoRed(w) = tempConsumo

                        ' Each band adds three items (energy at the X01 tariff, flag, subsidy),
                        ' each taxed at that band's ICMS rate.
                        dblTotalGeralBan_2 = tempConsumo * dblTarifaBan
                        dblTotalGeralBan_1 = tempConsumo * dblTarifa_B1
                        dblTotalGeralBan_3 = tempConsumo * If(dblTarifaProporcional_B2_SCEE <> 0, (dblTarifaProporcional_B2_SCEE - dblTarifa_B2), 0)
                        dblTotalGeralBan_3 = dblTotalGeralBan_3 + (tempConsumo * If(dblTarifaProporcional_B3_SCEE <> 0, (dblTarifaProporcional_B3_SCEE - dblTarifa_B3), 0))

                        ls_ad_produto.Add(entidadeItensFaturados.itemFaturado(0, $"CONSUMO KWH FAIXA {w + 1}  ", dblTotalGeralBan_1, dblVlr_COFINS, dblVlr_PISPASEP, dblAliq_ICMS_dblConsumoRed(w), False))
                        ls_ad_produto.Add(entidadeItensFaturados.itemFaturado(0, $"CONSUMO BAN FAIXA {w + 1}  ", dblTotalGeralBan_2, dblVlr_COFINS, dblVlr_PISPASEP, dblAliq_ICMS_dblConsumoRed(w), False))
                        ls_ad_produto.Add(entidadeItensFaturados.itemFaturado(0, $"SUBVENÇÃO KWH FAIXA {w + 1}", dblTotalGeralBan_3, dblVlr_COFINS, dblVlr_PISPASEP, dblAliq_ICMS_dblConsumoRed(w), False))


                    Next
                Else


                End If
                'Checar se essa conta esta em processo de ANDAMENTO (XX01) para somar compensação de FP
                ls_ad_produto.Add(entidadeItensFaturados.itemFaturado(0, "ENERGIA COMPENSADA (PEDAGIO)           ", EnergiaCompensFP_CpD, dblVlr_COFINS, dblVlr_PISPASEP, dblAliq_ICMS_dblConsumoRed(intQtdFaixas - 1), False))
                ' The pedágio item above and this subsidy item use the last band's ICMS rate and
                ' are added whether or not banding is on. They take the unrounded amounts, because
                ' rounding happens only after this point.
                ls_ad_produto.Add(entidadeItensFaturados.itemFaturado(0, "SUBVENÇÃO ENERGIA COMPENSADA (PEDAGIO) ", dblVlrBAN_TE, dblVlr_COFINS, dblVlr_PISPASEP, dblAliq_ICMS_dblConsumoRed(intQtdFaixas - 1), False))

                ' Rounding to 2 places runs after the list items are built, so it affects only the
                ' grid rows and the totals below.
                EnergiaConsumida_B1 = moduleGlobal.Arredondar(EnergiaConsumida_B1, 2)
                EnergiaConsumida_B2 = moduleGlobal.Arredondar(EnergiaConsumida_B2, 2)
                EnergiaFornecida_B3 = moduleGlobal.Arredondar(EnergiaFornecida_B3, 2)
                EnergiaCompensRed_B1 = moduleGlobal.Arredondar(EnergiaCompensRed_B1, 2)
                EnergiaCompensFP_B2 = moduleGlobal.Arredondar(EnergiaCompensFP_B2, 2)
                EnergiaCompensFP_B3 = moduleGlobal.Arredondar(EnergiaCompensFP_B3, 2)
                EnergiaConsumida_BAN = moduleGlobal.Arredondar(EnergiaConsumida_BAN, 2)
                EnergiaCompensRed_BAN = moduleGlobal.Arredondar(EnergiaCompensRed_BAN, 2)
                EnergiaCompensFP_CpG = moduleGlobal.Arredondar(EnergiaCompensFP_CpG, 2)
                EnergiaCompensFP_TE = moduleGlobal.Arredondar(EnergiaCompensFP_TE, 2)
                EnergiaCompensFP_CpG_D = moduleGlobal.Arredondar(EnergiaCompensFP_CpG_D, 2)
                EnergiaCompensFP_TE_D = moduleGlobal.Arredondar(EnergiaCompensFP_TE_D, 2)
                EnergiaCompensFP_CpD = moduleGlobal.Arredondar(EnergiaCompensFP_CpD, 2)
                dblVlrBAN_TUSD = moduleGlobal.Arredondar(dblVlrBAN_TUSD, 2)
                dblVlrBAN_TE = moduleGlobal.Arredondar(dblVlrBAN_TE, 2)
                ' Total subsidy; it is used only in the SC branch.
                dblTotalGeralBan = dblVlrBAN_TUSD + dblVlrBAN_TE

                AdicionaGridItem("0302010080", dblConsumoLido, "", "N", "N")    'consumo kWh red.micro geração  (SE CALCULO GD)

                AdicionaGridItem("0302020080", EnergiaConsumida_B1, EnergiaConsumida_B1_Format, "N", "N") 'consumo kwh red.micro geração  (SE CALCULO GD)
                AdicionaGridItem("0302010090", dblConsumoRed, "", "N", "N") 'consumo kwh red.micro geração  (SE CALCULO GD)

                ' On the minimum path, the billed B1 amount posts under two codes, and only the
                ' first carries "S" flags.
                If dblCalculoGD Then
                    AdicionaGridItem("0307010090", EnergiaCompensRed_B1, EnergiaCompensRed_B1_Format, "S", "S")
                    AdicionaGridItem("0302020090", EnergiaCompensRed_B1, EnergiaCompensRed_B1_Format, "N", "N")
                Else
                    ' Group 0 posts only the billed B1 amount, flagged "S".
                    If aintgrupo_gd = 0 Then
                        AdicionaGridItem("0302020090", EnergiaCompensRed_B1, EnergiaCompensRed_B1_Format, "S", "S")
                    ElseIf aintgrupo_gd = 1 Then
                        AdicionaGridItem("0303010090", dblConsumoLido, "", "N", "N") 'consumo kwh red.micro geração  (SE CALCULO GD)
                        AdicionaGridItem("0304010090", dblConsumoLido, "", "N", "N") 'consumo kwh red.micro geração  (SE CALCULO GD)
                        AdicionaGridItem("0313010090", ldblFaixaKWhGD, "", "N", "N") 'consumo kwh red.micro geração  (SE CALCULO GD)
                        AdicionaGridItem("0314010090", ldblFaixaKWhGD, "", "N", "N") 'consumo kwh red.micro geração  (SE CALCULO GD)

                        AdicionaGridItem("0303020090", EnergiaConsumida_B2, EnergiaConsumida_B2_Format, "S", "S")
                        AdicionaGridItem("0304020090", EnergiaFornecida_B3, EnergiaFornecida_B3_Format, "S", "S")
                        AdicionaGridItem("0313020090", -EnergiaCompensFP_B2, EnergiaCompensFP_B2_Format, If(ldblFaixaKWhGD > 0, "S", "N"), If(ldblFaixaKWhGD > 0, "S", "N"))
                        AdicionaGridItem("0314020090", -EnergiaCompensFP_B3, EnergiaCompensFP_B3_Format, If(ldblFaixaKWhGD > 0, "S", "N"), If(ldblFaixaKWhGD > 0, "S", "N"))

                        AdicionaGridItem("0305020190", EnergiaCompensFP_B2, EnergiaCompensFP_B2_Format, "N", "N")
                        AdicionaGridItem("0306020090", EnergiaCompensFP_B3, EnergiaCompensFP_B3_Format, "N", "N")
                        AdicionaGridItem("0302020090", EnergiaCompensRed_B1, EnergiaCompensRed_B1_Format, "N", "N")
                    Else
                        AdicionaGridItem("0303010090", dblConsumoLido, "", "N", "N") 'consumo kwh red.micro geração  (SE CALCULO GD)
                        AdicionaGridItem("0304010090", dblConsumoLido, "", "N", "N") 'consumo kwh red.micro geração  (SE CALCULO GD)
                        AdicionaGridItem("0313010090", ldblFaixaKWhGD, "", "N", "N") 'consumo kwh red.micro geração  (SE CALCULO GD)
                        AdicionaGridItem("0314010090", ldblFaixaKWhGD, "", "N", "N") 'consumo kwh red.micro geração  (SE CALCULO GD)

                        AdicionaGridItem("0302020079", EnergiaCompensRed_B1, EnergiaCompensRed_B1_Format, "S", "S")
                        AdicionaGridItem("0302020078", EnergiaCompensFP_CpD, lstrNomeItem_CpD, "S", "S")


                        AdicionaGridItem("0303020090", EnergiaCompensFP_CpG, lstrNomeItem_TUSD, "N", "N")
                        AdicionaGridItem("0304020090", EnergiaCompensFP_TE, lstrNomeItem_TE, "N", "N")
                        AdicionaGridItem("0313020090", EnergiaCompensFP_CpG_D, lstrNomeItem_TUSD_BAN, "N", "N")
                        AdicionaGridItem("0314020090", EnergiaCompensFP_TE_D, lstrNomeItem_TE_BAN, "N", "N")

                        AdicionaGridItem("0305020190", EnergiaCompensFP_B2, EnergiaCompensFP_B2_Format, "N", "N")
                        AdicionaGridItem("0306020090", EnergiaCompensFP_B3, EnergiaCompensFP_B3_Format, "N", "N")
                        AdicionaGridItem("0302020090", EnergiaCompensRed_B1, EnergiaCompensRed_B1_Format, "N", "N")

                    End If
                End If

                ' Flag rows are posted only when the flag tariff is positive.
                If dblTarifaBan > 0 Then
                    AdicionaGridItem("0302110080", dblConsumoLido, "", "N", "N") 'energia convertida para geração(bon) (SE CALCULO GD)
                    AdicionaGridItem("0302120080", EnergiaConsumida_BAN, EnergiaConsumida_BAN_Format, "N", "N") 'energia convertida para geração(bon) (SE CALCULO GD)
                    AdicionaGridItem("0302110090", dblConsumoRed, "", "N", "N") 'energia convertida para geração(bon) (SE CALCULO GD)
                    AdicionaGridItem("0302120090", EnergiaCompensRed_BAN, EnergiaCompensRed_BAN_Format, "S", "N")
                End If

                AdicionaGridItem("0315010090", aintgrupo_gd, "", "N", "N")

                ' Posts the three tariffs themselves under their item codes built from the
                ' template.
                AdicionaGridItem(lstrCodItemTensao_FP_1.Replace("X", 1), dblTarifa_B1, "", "N", "N")
                AdicionaGridItem(lstrCodItemTensao_FP_1.Replace("X", 2), dblTarifa_B2, "", "N", "N")
                AdicionaGridItem(lstrCodItemTensao_FP_1.Replace("X", 3), dblTarifa_B3, "", "N", "N")

                ' The PIS/COFINS base is replaced, not accumulated, while the invoice total below
                ' adds onto its current value.
                doubleTotalBICMSPISCOFINS = ls_ad_produto.Sum(Function(x) x.base_pis_cofins)
                doubleTotalNota = moduleGlobal.Arredondar(doubleTotalNota + EnergiaCompensRed_BAN + EnergiaCompensRed_B1, 2)
                doubleTotalValorBaseCip = doubleTotalValorBaseCip + EnergiaCompensRed_B1

            End If


            If moduleGlobal.gstrEmpresa_UF = "SC" Then

                'SOMA DAS SUBVENCOES

                ldblVlrSubvTot = System.Convert.ToDouble(dblTotalGeralBan + 0)
                ' In SC, both the compensated-energy pedágio item and its subsidy are left out of
                ' the ICMS base.
                doubleTotalBICMS = ls_ad_produto.Where(Function(x) x.tipo_item_gd_id <> entidadeItensFaturados.tipoItemGd.GD_ENERGIA_COMPENSADA_PEDAGIO And x.tipo_item_gd_id <> entidadeItensFaturados.tipoItemGd.GD_SUBVENCAO_ENERGIA_COMPENSADA_PEDAGIO).Sum(Function(x) x.base_icms)

                If dblAliq_ICMS_dblConsumoRed.Length > 1 Then
                    ' Adds the base of items whose rate equals the second band's rate. Those items
                    ' are already in `doubleTotalBICMS`, so they appear in both terms of the sum
                    ' below. With a single band this term is 0.
                    doubleTotalBICMS1 = ls_ad_produto.Where(Function(x) x.aliquota_icms = dblAliq_ICMS_dblConsumoRed(1)).Sum(Function(x) x.base_icms)
                Else
                    doubleTotalBICMS1 = 0
                End If

                Call AdicionaGridItem("0302020410", moduleGlobal.Arredondar(ldblVlrSubvTot, 2), "", If(ldblVlrSubvTot = 0, "N", "S"), "N")

                dblTotalGeralFatura = moduleGlobal.Arredondar(doubleTotalBICMS + doubleTotalBICMS1, 2)
                Call AdicionaGridItem("0302020035", dblTotalGeralFatura, "", "N", "N")
            Else

                ' Outside SC, only the compensated-energy pedágio type is left out, so the pedágio
                ' subsidy item counts in the ICMS base.
                doubleTotalBICMS = ls_ad_produto.Where(Function(x) x.tipo_item_gd_id <> entidadeItensFaturados.tipoItemGd.GD_ENERGIA_COMPENSADA_PEDAGIO).Sum(Function(x) x.base_icms)

                dblTotalGeralFatura = moduleGlobal.Arredondar(doubleTotalBICMS, 2)

                'Total Base ICMS
                Call AdicionaGridItem("0302020035", dblTotalGeralFatura, "", "N", "N")

            End If

        Catch ex As Exception
            ' Rethrowing with a bare Throw keeps the original stack trace for the caller.
            Throw
        End Try
    End Sub


End Class
