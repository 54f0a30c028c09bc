' Assembles a customer's billed lines from the entity's prepared fields and from form-level
' values: the modality in strModalidade, the registration number in lngMatricula, the dblAliquota
' tax and withholding rates, and the company code in gstrEmpresa_Sigla. itemFaturadoV3, or
' AdicionarDevolucao for refunds, creates each line. All of them go into one local list, which is
' assigned back to entidade.itensFaturados whenever CalculaTotalizadores must read the lines added
' so far. Most blocks add a line only for a positive quantity or price, or a non-empty list, so
' missing data usually means no line rather than a zero line.
Imports System.Diagnostics.Eventing
Imports System.Net.Http.Headers
Imports System.Reflection.Emit
Imports System.Security.Policy
Imports CrystalDecisions.Shared
Imports dalmera.BLL
Imports dalmera.ENTIDADE
Imports dalmera.ENTIDADE.entidadeItensFatura
Imports dalmera.UI.Desktop.frmAutomacao
Imports GemBox.Spreadsheet.Drawing

Partial Public Class frmFaturamentoGrupoA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds every invoice line for one customer into a single list, stores it in
    ''' entidade.itensFaturados, and then derives totals, withholdings, grid rows and service items
    ''' from it. The steps run in a fixed order. First come data loading and the charge
    ''' calculations. Then come the energy, demand, generation, reactive and flag lines, followed by
    ''' subsidies and their reversal, then fees, agreements, instalments, late charges and
    ''' discounts. Retroactive discounts and refunds come last because they need a running total.
    ''' entidade is changed in place.
    ''' </summary>
    Private Sub CalcularFatura_ItensV3(ByRef entidade As entidadeFaturaNova)

        ' Holds the code of the fee, agreement, retroactive discount or refund being processed.
        ' Each loop assigns it before the exception test, which reads it through its lambdas, and
        ' it is also passed as the line's code argument.
        Dim strConvenio As String
        ' Holds the CODCLASS of the same record and goes into the class-code argument; unlike
        ' strConvenio it plays no part in the exception test.
        Dim strCodClass As String
        Dim boolFaturarDescontoRetroativo As Boolean

        ' A code counts as an exception when it is in this set, when it starts with a prefix in
        ' filtrosClasse, or when it starts with "9070" without being listed in filtrosCtaCod.
        ' Example: "9070000001" is listed, so it is not an exception, while "9070000005" is not
        ' listed, so it is. Exception lines get zero IBS and CBS rates. Agreement and refund lines
        ' that are exceptions also switch to CST "410" and class "410999".
        Dim setCodigosTaxasNaoCadastradas As New HashSet(Of String) From {"9080000004"}
        ' Matched with StartsWith, so any code beginning with "9030", whatever its length, is an
        ' exception. A prefix added here changes fees, agreements, retroactive discounts and
        ' refunds at once, because all four loops share these collections.
        Dim filtrosClasse As String() = {"9030"}
        ' Matched with Contains, so only exact codes count: "9070000001" is kept out of the
        ' exception rule, but "907000000" or "90700000010" is not listed and stays an exception.
        ' An entry that does not begin with "9070" would have no effect, since this array is only
        ' consulted after the StartsWith("9070") test succeeds.
        Dim filtrosCtaCod As String() = {"9070000001", "9070000002", "9070000003", "9070000004", "9070000008", "9070000009", "9070000087", "9070000091"}
        ' Each loop below assigns strConvenio before its exception test, so this starting value is
        ' not read by that test.
        strConvenio = ""
        strCodClass = ""
        boolFaturarDescontoRetroativo = False

        ' This must run before anything below, because the ICMS code, the calculation calls and
        ' every item block read the fields it loads into entidade.
        PopulaEntidade(entidade)

        ' Most lines carry "40" for an ICMS-exempt customer and "00" otherwise.
        Dim strICMS As String = If(entidade.isento_icms, "40", "00")
        ' This is used only on the contracted-demand difference lines and their subsidies, in
        ' place of strICMS.
        Dim strRateio As String = "41"
        ' Passed only on the ENERGIA ACL - ST line, in the slot where other lines put strICMS,
        ' together with aliquota_icms_st as the rate; the reversal line beside it passes an empty
        ' string and a zero rate there.
        Dim strCodMovi As String = "10"
        ' Both codes are "06" when lngMatricula is non-zero and "01" otherwise. strPis is passed
        ' as the COFINS code on lines whose PIS and COFINS rates are zero.
        Dim strTipoClasse As String = If(lngMatricula <> 0, "06", "01")
        ' Because strPis and strTipoClasse follow the same condition, lines that pass strPis in
        ' the COFINS-code slot end up with the same code as lines that pass strTipoClasse.
        ' Example: lngMatricula 1234 gives "06" for both, and 0 gives "01" for both.
        Dim strPis = If(lngMatricula <> 0, "06", "01")
        ' Fee-type lines (fees, public lighting, agreements, instalments, late charges and ACL-ST)
        ' carry these codes with zero PIS and COFINS rates.
        Dim strCreditoPIS As String = "49"
        ' strCreditoPIS goes in the PIS-code slot and strTipoCredito in the COFINS-code slot. Both
        ' hold "49", so changing only one of them would give fee-type lines different PIS and
        ' COFINS codes.
        Dim strTipoCredito As String = "49"

        ' Consumption must be calculated before any item block, since every quantity below comes
        ' from fields this call fills.
        Call CalculaConsumosFaturados(entidade)
        ' The PARCELAMENTO DIV. loop near the end reads entidade.Parcelamento after this and the
        ' other set-up calls have run, adding one line per entry.
        Call Parcelamento(entidade)
        ' Convenios runs once before MultaJuros and twice after it, each time with a different
        ' flag pair. The lists read further down (Taxas, Convenios, Parcelamento,
        ' MultaJurosCorrecao) are only read after all of these calls have run.
        Call Convenios(entidade, False, False)
        ' The fee loop further down turns each entry of entidade.Taxas into one line with quantity
        ' 1 and VALOR as its unit price.
        Call Taxas(entidade)
        ' An exempt customer gets no public-lighting calculation here. The lighting line further
        ' down is added only when valor_cip is above zero.
        If Not entidade.isento_iluminacao_publica Then Call IluminacaoPublica(entidade)
        ' The COVID and water-scarcity charges apply only to .livre customers whose data_acl is
        ' later than the cut-off in each comparison. The CDE lines further down use the same
        ' cut-offs and also require a positive tariff.
        If entidade.livre Then
            ' The Covid line further down checks the same cut-off again and adds a line only when
            ' TarifaContaCovid is above zero, so passing the date test alone does not produce a
            ' line.
            If entidade.data_acl > "08/04/2020" Then Call EncargoCovid(entidade)
            ' This cut-off is later than the Covid one, so a .livre customer whose data_acl falls
            ' between the two gets the Covid call but not this one.
            If entidade.data_acl > "13/12/2021" Then Call EncargoEscassezHidrica(entidade)
        End If
        ' For modality "AG" the connection charge is read from the codigos table. It is billed
        ' once, with quantity 1, and only when billed generation demand is above zero.
        If strModalidade = "AG" Then entidade.encargo_conexao = GetValorTabela("codigos", "valor", "`num` = '9080000098'", "", "", "")

        ' The late-charge loop further down reads entidade.MultaJurosCorrecao and is skipped
        ' entirely when classe starts with 6.
        Call MultaJuros(entidade)
        ' This call and the next differ only in which flag is True; with the earlier (False,
        ' False) call, the three runs cover every combination except both flags True.
        Call Convenios(entidade, True, False)
        Call Convenios(entidade, False, True)
        ' Every line goes into this single list. The subsidy sum, the totals and the refunds all
        ' read it through entidade.itensFaturados.
        Dim itensAvulsoQueEuCrioParaCalcularOTotalizador As List(Of entidadeItensFatura) = New List(Of entidadeItensFatura)
        Dim ItensQueEuGuardoOriginaisQuandoParcialmenteCativo As List(Of entidadeItensFatura) = New List(Of entidadeItensFatura)
        ' Inside this block a leading dot means entidade; several calls also write entidade
        ' explicitly, which reaches the same object.
        With entidade
            '################SECAO DO PARCIALMENTE CATIVO
            If .parcialmente_cativo Then

                ' The energy, demand and flag labels are padded with spaces to 44 characters. Keep
                ' that width when editing them.
                If Not .kWhPonta.ConsumoFaturadoCativo <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("CONSUMO PONTA                               ", .kWhPonta.ConsumoFaturadoCativo, .TarifaConsumoPonta.total, "0302020010", "0601100", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaConsumoPonta.tusd, .TarifaConsumoPonta.te, "", "", "", "03", "1", .kWhPonta))
                ' Only the captive share of fora-ponta consumption is billed at the full tariff
                ' here; the free share is billed on the ENCARGO FORA PONTA line two lines below,
                ' priced at TUSD alone.
                If Not .kWhForaPonta.ConsumoFaturadoCativo <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("CONSUMO FORA PONTA                          ", .kWhForaPonta.ConsumoFaturadoCativo, .TarifaConsumoForaPonta.total, "0302020011", "0601300", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaConsumoForaPonta.tusd, .TarifaConsumoForaPonta.te, "", "", "", "03", "2", .kWhForaPonta))
                'Faturamento Livre
                If Not .kWhPonta.ConsumoFaturadoLivre <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("ENCARGO PONTA                               ", .kWhPonta.ConsumoFaturadoLivre, .TarifaConsumoPonta.tusd, "0302020060", "0601100", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaConsumoPonta.tusd, Nothing, "", "", "", "", "", Nothing))
                ' Free-share lines pass Nothing for the TE component. Where consumption lines pass
                ' "03", the period code and the kWh object, these pass two empty strings and
                ' Nothing. Their codes 0302020060 and 0302020061 appear only in this branch; the
                ' .livre branch reuses the consumption codes.
                If Not .kWhForaPonta.ConsumoFaturadoLivre <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("ENCARGO FORA PONTA                          ", .kWhForaPonta.ConsumoFaturadoLivre, .TarifaConsumoForaPonta.tusd, "0302020061", "0601300", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaConsumoForaPonta.tusd, Nothing, "", "", "", "", "", Nothing))

            ' Distributed-generation customers are billed on read captive consumption rather than
            ' on billed consumption.
            ElseIf .micro_geracao Then
                'GD

                If Not .kWhPonta.ConsumoLidoCativo <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("CONSUMO PONTA                               ", .kWhPonta.ConsumoLidoCativo, .TarifaConsumoPonta.total, "0302020010", "0601100", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaConsumoPonta.tusd, .TarifaConsumoPonta.te, "", "", "", "03", "1", .kWhPonta))
                ' The injected energy of a GD customer is billed separately on the compensated and
                ' compensable lines that follow, not netted into this quantity.
                If Not .kWhForaPonta.ConsumoLidoCativo <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("CONSUMO FORA PONTA                          ", .kWhForaPonta.ConsumoLidoCativo, .TarifaConsumoForaPonta.total, "0302020011", "0601300", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaConsumoForaPonta.tusd, .TarifaConsumoForaPonta.te, "", "", "", "03", "2", .kWhForaPonta))

                ' Compensated energy uses the negated tariff, TUSD and TE, so these lines lower
                ' the total. Example: 1,000 kWh at a total tariff of 0.80 gives a unit price of
                ' -0.80, which comes to -800.00.
                If Not .kWhInjPonta.ConsumoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("ENERGIA COMPENSADA PONTA                    ", .kWhInjPonta.ConsumoFaturado, -.TarifaConsumoPonta.total, "0302022010", "0601100", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, -.TarifaConsumoPonta.tusd, -.TarifaConsumoPonta.te, "", "", "", "04", "1", .kWhInjPonta))
                ' Compensated lines pass group code "04" where consumption lines pass "03", with
                ' the same "1" and "2" period codes for ponta and fora ponta.
                If Not .kWhInjForaPonta.ConsumoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("ENERGIA COMPENSADA FORA PONTA               ", .kWhInjForaPonta.ConsumoFaturado, -.TarifaConsumoForaPonta.total, "0302022011", "0601300", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, -.TarifaConsumoForaPonta.tusd, -.TarifaConsumoForaPonta.te, "", "", "", "04", "2", .kWhInjForaPonta))
                'CREDITO DE ENERGIA DAS GDs >>>
                If Not .kWhInjPonta.ConsumoFaturadoGD1 <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("ENERGIA COMPENSÁVEL PONTA GD1               ", .kWhInjPonta.ConsumoFaturadoGD1, .TarifaCompensacaoPontaGD1.total, "0302022020", "0601100", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaCompensacaoPontaGD1.tusd, .TarifaCompensacaoPontaGD1.te, "", "", "", "", "", Nothing))
                ' Compensable GD lines keep positive prices taken from each tier's own
                ' TarifaCompensacao tariff, unlike the negated compensated lines. They pass no
                ' group code, period code or kWh object.
                If Not .kWhInjPonta.ConsumoFaturadoGD2 <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("ENERGIA COMPENSÁVEL PONTA GD2               ", .kWhInjPonta.ConsumoFaturadoGD2, .TarifaCompensacaoPontaGD2.total, "0302022030", "0601100", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaCompensacaoPontaGD2.tusd, .TarifaCompensacaoPontaGD2.te, "", "", "", "", "", Nothing))
                ' Each GD tier has its own quantity field, tariff and code. The codes step by 10,
                ' running from 0302022020 for ponta GD1 to 0302022070 for fora-ponta GD3.
                If Not .kWhInjPonta.ConsumoFaturadoGD3 <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("ENERGIA COMPENSÁVEL PONTA GD3               ", .kWhInjPonta.ConsumoFaturadoGD3, .TarifaCompensacaoPontaGD3.total, "0302022040", "0601100", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaCompensacaoPontaGD3.tusd, .TarifaCompensacaoPontaGD3.te, "", "", "", "", "", Nothing))

                ' Fora-ponta compensable lines use class 0601300 like the other fora-ponta energy
                ' lines, while the ponta ones use 0601100.
                If Not .kWhInjForaPonta.ConsumoFaturadoGD1 <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("ENERGIA COMPENSÁVEL FORA PONTA GD1          ", .kWhInjForaPonta.ConsumoFaturadoGD1, .TarifaCompensacaoForaPontaGD1.total, "0302022050", "0601300", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaCompensacaoForaPontaGD1.tusd, .TarifaCompensacaoForaPontaGD1.te, "", "", "", "", "", Nothing))
                If Not .kWhInjForaPonta.ConsumoFaturadoGD2 <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("ENERGIA COMPENSÁVEL FORA PONTA GD2          ", .kWhInjForaPonta.ConsumoFaturadoGD2, .TarifaCompensacaoForaPontaGD2.total, "0302022060", "0601300", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaCompensacaoForaPontaGD2.tusd, .TarifaCompensacaoForaPontaGD2.te, "", "", "", "", "", Nothing))
                ' A further GD tier would need a line in this group, one in the ponta group above,
                ' and matching lines in the GD branch of the subsidy section.
                If Not .kWhInjForaPonta.ConsumoFaturadoGD3 <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("ENERGIA COMPENSÁVEL FORA PONTA GD3          ", .kWhInjForaPonta.ConsumoFaturadoGD3, .TarifaCompensacaoForaPontaGD3.total, "0302022070", "0601300", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaCompensacaoForaPontaGD3.tusd, .TarifaCompensacaoForaPontaGD3.te, "", "", "", "", "", Nothing))

            Else

                ' Non-livre customers are billed at the full tariff. .livre customers get charge
                ' lines at the TUSD rate only, plus the self-producer refund lines.
                If Not .livre Then
                    ' The total tariff is the unit price, while the TUSD and TE components are
                    ' also passed separately, as on the other consumption lines.
                    If Not .kWhPonta.ConsumoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("CONSUMO PONTA                               ", .kWhPonta.ConsumoFaturado, .TarifaConsumoPonta.total, "0302020010", "0601100", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaConsumoPonta.tusd, .TarifaConsumoPonta.te, "", "", "", "03", "1", .kWhPonta))
                    If Not .kWhForaPonta.ConsumoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("CONSUMO FORA PONTA                          ", .kWhForaPonta.ConsumoFaturado, .TarifaConsumoForaPonta.total, "0302020011", "0601300", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaConsumoForaPonta.tusd, .TarifaConsumoForaPonta.te, "", "", "", "03", "2", .kWhForaPonta))
                Else

                    'Faturamento Livre
                    If Not .kWhPonta.ConsumoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("ENCARGO PONTA                               ", .kWhPonta.ConsumoFaturado, .TarifaConsumoPonta.tusd, "0302020010", "0601100", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaConsumoPonta.tusd, Nothing, "", "", "", "03", "1", entidade.kWhPonta))
                    ' .livre charge lines reuse the captive consumption line codes, unlike the
                    ' free share of a partially captive customer, which uses its own codes.
                    If Not .kWhForaPonta.ConsumoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("ENCARGO FORA PONTA                          ", .kWhForaPonta.ConsumoFaturado, .TarifaConsumoForaPonta.tusd, "0302020011", "0601300", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaConsumoForaPonta.tusd, Nothing, "", "", "", "03", "2", entidade.kWhForaPonta))
                    ' The unit price is the current APE TUSD minus the TUSD of the previous
                    ' application. Example: 0.30 - 0.22 = 0.08, so 5,000 kWh comes to 400.00. If
                    ' the previous value is higher, the unit price is negative.
                    If Not .kWhPonta.AlocacaoAutoProdutor <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("DEVOLUÇÃO APE PONTA                         ", .kWhPonta.AlocacaoAutoProdutor, .TarifaConsumoPontaApe.tusd - .TarifaConsumoPontaApe.tusd_aplicacao_anterior, "0302020068", "5901000", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaConsumoPontaApe.tusd - .TarifaConsumoPontaApe.tusd_aplicacao_anterior, Nothing, "", "", "", "", "", Nothing))
                    ' The fora-ponta refund follows the same rule, using the fora-ponta allocation
                    ' and APE tariff. Both refund lines use class 5901000 instead of an energy
                    ' class and pass no group code or kWh object.
                    If Not .kWhForaPonta.AlocacaoAutoProdutor <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("DEVOLUÇÃO APE FORA PONTA                    ", .kWhForaPonta.AlocacaoAutoProdutor, .TarifaConsumoForaPontaApe.tusd - .TarifaConsumoForaPontaApe.tusd_aplicacao_anterior, "0302020069", "5901000", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaConsumoForaPontaApe.tusd - .TarifaConsumoForaPontaApe.tusd_aplicacao_anterior, Nothing, "", "", "", "", "", Nothing))
                    ' Each earlier month adds a ponta line and a fora-ponta line with no quantity
                    ' check, so a zero quantity still produces a line. The reference is appended
                    ' both to the description and to the reference column.
                    For Each item As OutroMesApe In .AutoProducaoOutrosMeses
                        ' For each stored month the unit price is TusdApePonta minus TusdPonta.
                        ' Example: 0.31 - 0.25 = 0.06 per unit of QtdPonta. Once the reference is
                        ' inserted, the description runs well beyond the 44 characters used by the
                        ' fixed labels.
                        itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3(String.Format("DEVOLUÇÃO APE PONTA - REF. {0}                                           ", item.Referencia), item.QtdPonta, item.TusdApePonta - item.TusdPonta, "0302020068", "5901000", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, item.TusdApePonta - item.TusdPonta, Nothing, "", "", $"REF. {item.Referencia}", "", "", Nothing))
                        itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3(String.Format("DEVOLUÇÃO APE FORA PONTA - REF. {0}                                      ", item.Referencia), item.QtdForaPonta, item.TusdApeForaPonta - item.TusdForaPonta, "0302020069", "5901000", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, item.TusdApeForaPonta - item.TusdForaPonta, Nothing, "", "", $"REF. {item.Referencia}", "", "", Nothing))
                    Next
                End If
            End If

            ' Demand, overrun and generation lines are added for every customer type, after the
            ' energy branch.
            If Not .kWPonta.ConsumoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("DEMANDA PONTA                               ", .kWPonta.ConsumoFaturado, .TarifaDemandaPonta.contratada, "0302020021", "0621100", "1", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaDemandaPonta.contratada, Nothing, "", "", "", "01", "1", .kWPonta))
            ' Contracted-demand difference lines use strRateio instead of strICMS and pass True in
            ' the first flag after the CBS rate, unlike the ordinary demand lines.
            If Not .kWPonta.ConsumoDiferenca <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("DIF. DEMANDA CONTRATADA PONTA               ", .kWPonta.ConsumoDiferenca, .TarifaDemandaPonta.contratada, "0302020121", "0621100", "1", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strRateio, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, True, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaDemandaPonta.contratada, Nothing, "", "", "", "", "", Nothing))
            ' Overrun demand is priced at the ultrapassada tariff with class 0622010; the
            ' fora-ponta overrun uses code 0302020026 and class 0622020.
            If Not .kWPonta.ConsumoUltrapassado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("DEMANDA ULTRAPASSADA PONTA                  ", .kWPonta.ConsumoUltrapassado, .TarifaDemandaPonta.ultrapassada, "0302020022", "0622010", "1", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaDemandaPonta.ultrapassada, Nothing, "", "", "", "", "", Nothing))
            ' This is the only line here whose arguments depend on modality "AV": it passes "0"
            ' instead of "2" for that modality.
            If Not .kWForaPonta.ConsumoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("DEMANDA FORA PONTA                          ", .kWForaPonta.ConsumoFaturado, .TarifaDemandaForaPonta.contratada, "0302020023", "0621300", "1", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaDemandaForaPonta.contratada, Nothing, "", "", "", "01", If(strModalidade = "AV", "0", "2"), .kWForaPonta))
            ' Like the ponta difference line, this passes strRateio ("41") in the ICMS-code slot
            ' and prices the difference at the contracted fora-ponta tariff, with no group code or
            ' kWh object.
            If Not .kWForaPonta.ConsumoDiferenca <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("DIF. DEMANDA CONTRATADA FORA PONTA          ", .kWForaPonta.ConsumoDiferenca, .TarifaDemandaForaPonta.contratada, "0302020123", "0621300", "1", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strRateio, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, True, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaDemandaForaPonta.contratada, Nothing, "", "", "", "", "", Nothing))
            ' The fora-ponta overrun passes no group code or kWh object, as the ponta overrun
            ' does, so among demand lines only the two contracted ones carry "01".
            If Not .kWForaPonta.ConsumoUltrapassado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("DEMANDA ULTRAPASSADA FORA PONTA             ", .kWForaPonta.ConsumoUltrapassado, .TarifaDemandaForaPonta.ultrapassada, "0302020026", "0622020", "1", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaDemandaForaPonta.ultrapassada, Nothing, "", "", "", "", "", Nothing))
            '################SECAO DA GERACAO
            If strModalidade = "AG" Then

                ' Under "AG", generation demand is billed as EUSD-G at the same aplicacao tariff
                ' as TUSDg, but with zero PIS, COFINS and ICMS rates and strPis in the COFINS-code
                ' slot.
                If Not .kWGeracao.DemandaGeracaoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("EUSD-G                                      ", .kWGeracao.DemandaGeracaoFaturado, .TarifaDemandaGeracao.aplicacao, "0302020032", "0621000", "1", "2", strTipoClasse, 0, strPis, 0, strICMS, 0, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaDemandaGeracao.aplicacao, Nothing, "", "", "", "", "", Nothing))

                ' The incentive discount is a negative share of the generation tariff. Example:
                ' aplicacao 10.00 with percentual_reducao_geracao 50 gives -(10.00 * 0.50) = -5.00
                ' per kW. Only demand is checked, so a reduction of 0 still adds a line priced at
                ' 0.
                If Not .kWGeracao.DemandaGeracaoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("DESC. FONTE INCENTIVADA GERAÇÃO             ", .kWGeracao.DemandaGeracaoFaturado, -(.TarifaDemandaGeracao.aplicacao * (.percentual_reducao_geracao / 100)), "9070000095", "5906000", "5", "4", strTipoClasse, 0, strPis, 0, strICMS, 0, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", " ", "", "", Nothing))
                ' The connection charge uses quantity 1 and the value read from codigos during
                ' set-up; code 9080000098 is both this line's code and the key of that lookup.
                ' With zero billed generation demand no line is added, whatever encargo_conexao
                ' holds.
                If Not .kWGeracao.DemandaGeracaoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("ENCARGO DE CONEXÃO                          ", 1, .encargo_conexao, "9080000098", "0607000", "5", "6", strTipoClasse, 0, strPis, 0, strICMS, 0, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", " ", "", "", Nothing))
            Else
                ' Outside "AG", generation demand is billed as TUSDg with the customer's PIS,
                ' COFINS and ICMS rates.
                If Not .kWGeracao.DemandaGeracaoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("TUSDg                                       ", .kWGeracao.DemandaGeracaoFaturado, .TarifaDemandaGeracao.aplicacao, "0302020070", "0623000", "1", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaDemandaGeracao.aplicacao, Nothing, "", "", "", "", "", Nothing))
            End If
            ' Reactive energy and demand lines are added only when cobrar_consumo_demanda_reativo
            ' is set.
            If .cobrar_consumo_demanda_reativo Then
                ' When teB1 is 0, the reactive energy line falls back to the consumo rate.
                ' Example: teB1 0 with consumo 0.25 gives 0.25, while teB1 0.27 gives 0.27.
                If Not .kVarhPonta.ConsumoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("UFER PONTA                                  ", .kVarhPonta.ConsumoFaturado, If(.TarifaEnergiaReativaPonta.teB1 = 0, .TarifaEnergiaReativaPonta.consumo, .TarifaEnergiaReativaPonta.teB1), "0302020013", "0611100", "4", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", "", "05", "1", .kVarhPonta))
                ' Only an exact 0 in teB1 triggers the fallback. A teB1 of 0.0001 is used as the
                ' price even when consumo is larger.
                If Not .kVarhForaPonta.ConsumoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("UFER FORA PONTA                             ", .kVarhForaPonta.ConsumoFaturado, If(.TarifaEnergiaReativaForaPonta.teB1 = 0, .TarifaEnergiaReativaForaPonta.consumo, .TarifaEnergiaReativaForaPonta.teB1), "0302020014", "0611300", "4", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", "", "05", "2", .kVarhForaPonta))
                ' Reactive demand lines pass group code "02" and reactive energy lines "05", each
                ' with "1" for ponta and "2" for fora ponta. Energy lines carry "03" and demand
                ' lines "01".
                If Not .kVarPonta.ConsumoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("DMCR PONTA                                  ", .kVarPonta.ConsumoFaturado, .TarifaDemandaReativaPonta.aplicacao, "0302020027", "0631100", "3", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", "", "02", "1", .kVarPonta))
                ' Reactive lines pass Nothing for both tariff components, so only the unit price
                ' argument carries the rate.
                If Not .kVarForaPonta.ConsumoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("DMCR FORA PONTA                             ", .kVarForaPonta.ConsumoFaturado, .TarifaDemandaReativaForaPonta.aplicacao, "0302020028", "0631200", "3", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", "", "02", "2", .kVarForaPonta))
            End If
            'ADICIONAIS DE BANDEIRA
            If .Bandeiras.vlr_band_amr > 0 Then
                If .Bandeiras.cons_pt_band_amr > 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("ADICIONAL BAND. AMARELA PONTA               ", .Bandeiras.cons_pt_band_amr, .Bandeiras.vlr_band_amr, "0302120010", "0640120", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", "", "", "", Nothing))
                If .Bandeiras.cons_fp_band_amr > 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("ADICIONAL BAND. AMARELA FORA PONTA          ", .Bandeiras.cons_fp_band_amr, .Bandeiras.vlr_band_amr, "0302120011", "0640120", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", "", "", "", Nothing))
            End If
            ' Each flag level checks its price first and then each period's consumption, so a
            ' positive price with zero ponta consumption adds only the fora-ponta line for that
            ' level.
            If .Bandeiras.vlr_band_vm1 > 0 Then
                ' All flag levels share code 0302120010 for ponta and 0302120011 for fora ponta;
                ' only the class code (0640120, 0640131, 0640132 or 0640150) tells the levels
                ' apart.
                If .Bandeiras.cons_pt_band_vm1 > 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("ADICIONAL BAND. VERMELHA P1 PONTA           ", .Bandeiras.cons_pt_band_vm1, .Bandeiras.vlr_band_vm1, "0302120010", "0640131", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", "", "", "", Nothing))
                If .Bandeiras.cons_fp_band_vm1 > 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("ADICIONAL BAND. VERMELHA P1 FORA PONTA      ", .Bandeiras.cons_fp_band_vm1, .Bandeiras.vlr_band_vm1, "0302120011", "0640131", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", "", "", "", Nothing))
            End If
            ' Each level has its own independent test, so several levels can add lines to the same
            ' invoice.
            If .Bandeiras.vlr_band_vm2 > 0 Then
                If .Bandeiras.cons_pt_band_vm2 > 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("ADICIONAL BAND. VERMELHA P2 PONTA           ", .Bandeiras.cons_pt_band_vm2, .Bandeiras.vlr_band_vm2, "0302120010", "0640132", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", "", "", "", Nothing))
                If .Bandeiras.cons_fp_band_vm2 > 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("ADICIONAL BAND. VERMELHA P2 FORA PONTA      ", .Bandeiras.cons_fp_band_vm2, .Bandeiras.vlr_band_vm2, "0302120011", "0640132", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", "", "", "", Nothing))
            End If
            ' The fora-ponta scarcity label is the fixed label whose text fills 43 of the 44
            ' characters, leaving a single trailing space.
            If .Bandeiras.vlr_band_esc > 0 Then
                If .Bandeiras.cons_pt_band_esc > 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("ADICIONAL BAND. ESCASSEZ HIDRICA PONTA      ", .Bandeiras.cons_pt_band_esc, .Bandeiras.vlr_band_esc, "0302120010", "0640150", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", "", "", "", Nothing))
                If .Bandeiras.cons_fp_band_esc > 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("ADICIONAL BAND. ESCASSEZ HIDRICA FORA PONTA ", .Bandeiras.cons_fp_band_esc, .Bandeiras.vlr_band_esc, "0302120011", "0640150", "2", "2", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", "", "", "", Nothing))
            End If

            ' CDE lines need a positive tariff as well as the cut-off, so a TarifaContaCovid or
            ' TarifaContaEscas of 0 adds no line. Their quantity is the sum of the ponta and
            ' fora-ponta ConsumoFaturadoLivre fields.
            If .livre Then
                'COB CIP Juros de Depósito (Ref Consumo)
                'GRUPO B NAO PAGA
                If .data_acl > "08/04/2020" And .TarifaContaCovid > 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("ENCARGO CDE - COVID           ", .kWhPonta.ConsumoFaturadoLivre + .kWhForaPonta.ConsumoFaturadoLivre, .TarifaContaCovid, "0302990080", "0821000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", "", "", "", Nothing))
                ' These two labels are 30 characters each. The Covid text is padded to 30, and
                ' this text reaches 30 without padding, which is shorter than the 44 used by the
                ' energy labels.
                If .data_acl > "13/12/2021" And .TarifaContaEscas > 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("ENCARGO CDE - ESCASSEZ HÍDRICA", .kWhPonta.ConsumoFaturadoLivre + .kWhForaPonta.ConsumoFaturadoLivre, .TarifaContaEscas, "0302990070", "0821000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", "", "", "", Nothing))
            End If

            'PRECO MEDIO >>
            If entidade.preco_medio > 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("ENERGIA ACL - ST                           ", .consumo_preco_medio, .preco_medio, "ENERGACLST", "0603000", "2", "6", strCreditoPIS, 0, strTipoCredito, 0, strCodMovi, .aliquota_icms_st, "410", "410999", 0, 0, 0, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", "", "", "", Nothing))
            ' The reversal repeats the quantity with the negated price, so the two unit prices
            ' cancel. It passes an empty ICMS code and a zero rate where the first line passes
            ' strCodMovi and aliquota_icms_st. Both lines use CST "410", class "410999" and zero
            ' IBS and CBS. Example: 1,000 units at 0.40, then at -0.40.
            If entidade.preco_medio > 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("(-) REV. ENERGIA ACL - ST                  ", .consumo_preco_medio, -.preco_medio, "ENERGACLST", "0603000", "2", "6", strCreditoPIS, 0, strTipoCredito, 0, "", 0, "410", "410999", 0, 0, 0, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", "", "", "", Nothing))

            ' This subsidy section follows the same branches as the energy section above:
            ' partially captive, distributed generation, and otherwise non-livre or livre. It
            ' takes its quantities from the same fields, so a change to a branch above needs the
            ' matching change here. Every line in this section passes True in the argument after
            ' isento_icms.
            If .parcialmente_cativo Then

                ' Subsidy lines reuse the quantity of the line they match but price it at a
                ' subvencao tariff. Each code swaps the leading 0302 for 0305, and all use the
                ' shared class 0604000. Example: CONSUMO PONTA code 0302020010 pairs with
                ' 0305020010.
                If Not .kWhPonta.ConsumoFaturadoCativo <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO CONSUMO PONTA                     ", .kWhPonta.ConsumoFaturadoCativo, .TarifaConsumoPonta.total_subvencao, "0305020010", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", " ", "", "", Nothing))
                If Not .kWhForaPonta.ConsumoFaturadoCativo <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO CONSUMO FORA PONTA                ", .kWhForaPonta.ConsumoFaturadoCativo, .TarifaConsumoForaPonta.total_subvencao, "0305020011", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", " ", "", "", Nothing))
                'faturamento Livre
                If Not .kWhPonta.ConsumoFaturadoLivre <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO ENCARGO PONTA                     ", .kWhPonta.ConsumoFaturadoLivre, .TarifaConsumoPonta.tusd_subvencao, "0305020060", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", " ", "", "", Nothing))
                ' Free-share subsidies are priced at tusd_subvencao, matching the ENCARGO lines
                ' that use TUSD only, and keep the 0305020060 and 0305020061 codes paired with
                ' those lines.
                If Not .kWhForaPonta.ConsumoFaturadoLivre <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO ENCARGO FORA PONTA                ", .kWhForaPonta.ConsumoFaturadoLivre, .TarifaConsumoForaPonta.tusd_subvencao, "0305020061", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", " ", "", "", Nothing))
            ' Quantities here come from ConsumoLidoCativo and the injected-energy fields, as in
            ' the GD branch of the energy section.
            ElseIf .micro_geracao Then
                If Not .kWhPonta.ConsumoLidoCativo <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO CONSUMO PONTA                     ", .kWhPonta.ConsumoLidoCativo, .TarifaConsumoPonta.total_subvencao, "0305020010", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", " ", "", "", Nothing))
                If Not .kWhForaPonta.ConsumoLidoCativo <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO CONSUMO FORA PONTA                ", .kWhForaPonta.ConsumoLidoCativo, .TarifaConsumoForaPonta.total_subvencao, "0305020011", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", " ", "", "", Nothing))

                ' The subsidy on compensated energy is negated, like the compensated line itself.
                If Not .kWhInjPonta.ConsumoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO ENERGIA COMPENSADA PONTA          ", .kWhInjPonta.ConsumoFaturado, -.TarifaConsumoPonta.total_subvencao, "0305022010", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", " ", "", "", Nothing))
                ' Example: with a fora-ponta total_subvencao of 0.05, the price here is -0.05, so
                ' this subsidy takes the same sign as the compensated line.
                If Not .kWhInjForaPonta.ConsumoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO ENERGIA COMPENSADA FORA PONTA     ", .kWhInjForaPonta.ConsumoFaturado, -.TarifaConsumoForaPonta.total_subvencao, "0305022011", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", " ", "", "", Nothing))

                'CREDITO DE ENERGIA DAS GDs >>>
                If Not .kWhInjPonta.ConsumoFaturadoGD1 <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO ENERGIA COMPENSÁVEL PONTA GD1     ", .kWhInjPonta.ConsumoFaturadoGD1, .TarifaCompensacaoPontaGD1.total_subvencao, "0305022020", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", " ", "", "", Nothing))
                ' Compensable subsidies keep positive prices from each tier's own total_subvencao,
                ' following the sign of the compensable lines. Their codes mirror those lines with
                ' 0305 in place of 0302.
                If Not .kWhInjPonta.ConsumoFaturadoGD2 <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO ENERGIA COMPENSÁVEL PONTA GD2     ", .kWhInjPonta.ConsumoFaturadoGD2, .TarifaCompensacaoPontaGD2.total_subvencao, "0305022030", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", " ", "", "", Nothing))
                If Not .kWhInjPonta.ConsumoFaturadoGD3 <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO ENERGIA COMPENSÁVEL PONTA GD3     ", .kWhInjPonta.ConsumoFaturadoGD3, .TarifaCompensacaoPontaGD3.total_subvencao, "0305022040", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", " ", "", "", Nothing))

                ' The fora-ponta compensable subsidy labels reach 44 characters without any
                ' padding, so longer text here would go past that width.
                If Not .kWhInjForaPonta.ConsumoFaturadoGD1 <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO ENERGIA COMPENSÁVEL FORA PONTA GD1", .kWhInjForaPonta.ConsumoFaturadoGD1, .TarifaCompensacaoForaPontaGD1.total_subvencao, "0305022050", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", " ", "", "", Nothing))
                If Not .kWhInjForaPonta.ConsumoFaturadoGD2 <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO ENERGIA COMPENSÁVEL FORA PONTA GD2", .kWhInjForaPonta.ConsumoFaturadoGD2, .TarifaCompensacaoForaPontaGD2.total_subvencao, "0305022060", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", " ", "", "", Nothing))
                If Not .kWhInjForaPonta.ConsumoFaturadoGD3 <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO ENERGIA COMPENSÁVEL FORA PONTA GD3", .kWhInjForaPonta.ConsumoFaturadoGD3, .TarifaCompensacaoForaPontaGD3.total_subvencao, "0305022070", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", " ", "", "", Nothing))

            Else
                If Not .livre Then
                    ' Non-livre subsidies price ConsumoFaturado at total_subvencao, the subsidy
                    ' counterpart of the total tariff on the matching consumption lines.
                    If Not .kWhPonta.ConsumoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO CONSUMO PONTA                     ", .kWhPonta.ConsumoFaturado, .TarifaConsumoPonta.total_subvencao, "0305020010", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", " ", "", "", Nothing))
                    If Not .kWhForaPonta.ConsumoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO CONSUMO FORA PONTA                ", .kWhForaPonta.ConsumoFaturado, .TarifaConsumoForaPonta.total_subvencao, "0305020011", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", " ", "", "", Nothing))
                Else
                    ' .livre subsidies reuse the captive subsidy line codes, as the .livre charge
                    ' lines do.
                    If Not .kWhPonta.ConsumoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO ENCARGO PONTA                     ", .kWhPonta.ConsumoFaturado, .TarifaConsumoPonta.tusd_subvencao, "0305020010", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", " ", "", "", Nothing))
                    If Not .kWhForaPonta.ConsumoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO ENCARGO FORA PONTA                ", .kWhForaPonta.ConsumoFaturado, .TarifaConsumoForaPonta.tusd_subvencao, "0305020011", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", " ", "", "", Nothing))

                    For Each item As OutroMesApe In .AutoProducaoOutrosMeses
                    Next
                End If
            End If
            ' Demand subsidies apply to every customer type, like the demand lines themselves.
            If Not .kWPonta.ConsumoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO DEMANDA PONTA                     ", .kWPonta.ConsumoFaturado, .TarifaDemandaPonta.contratada_subvencao, "0305020021", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaDemandaPonta.contratada_subvencao, Nothing, "", "", " ", "", "", Nothing))
            ' The difference subsidies carry strRateio and True in the first flag after the CBS
            ' rate, copying the difference lines they match.
            If Not .kWPonta.ConsumoDiferenca <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO DIF. DEMANDA CONTRATADA PONTA     ", .kWPonta.ConsumoDiferenca, .TarifaDemandaPonta.contratada_subvencao, "0305020121", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strRateio, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, True, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaDemandaPonta.contratada_subvencao, Nothing, "", "", " ", "", "", Nothing))
            ' Overrun subsidies use the ultrapassada_subvencao tariffs and keep strICMS, like the
            ' overrun lines.
            If Not .kWPonta.ConsumoUltrapassado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO DEMANDA ULTRAPASSADA PONTA        ", .kWPonta.ConsumoUltrapassado, .TarifaDemandaPonta.ultrapassada_subvencao, "0305020022", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaDemandaPonta.ultrapassada_subvencao, Nothing, "", "", " ", "", "", Nothing))

            If Not .kWForaPonta.ConsumoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO DEMANDA FORA PONTA                ", .kWForaPonta.ConsumoFaturado, .TarifaDemandaForaPonta.contratada_subvencao, "0305020023", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaDemandaForaPonta.contratada_subvencao, Nothing, "", "", " ", "", "", Nothing))
            If Not .kWForaPonta.ConsumoDiferenca <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO DIF. DEMANDA CONTRATADA FORA PONTA", .kWForaPonta.ConsumoDiferenca, .TarifaDemandaForaPonta.contratada_subvencao, "0305020123", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strRateio, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, True, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaDemandaForaPonta.contratada_subvencao, Nothing, "", "", " ", "", "", Nothing))
            If Not .kWForaPonta.ConsumoUltrapassado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO DEMANDA ULTRAPASSADA FORA PONTA   ", .kWForaPonta.ConsumoUltrapassado, .TarifaDemandaForaPonta.ultrapassada_subvencao, "0305020026", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaDemandaForaPonta.ultrapassada_subvencao, Nothing, "", "", " ", "", "", Nothing))
            '################SECAO DA GERACAO
            If strModalidade = "AG" Then

                ' Under "AG" both generation subsidies pass False after isento_icms, unlike the
                ' other subsidy lines.
                If Not .kWGeracao.DemandaGeracaoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO EUSD-G                                  ", .kWGeracao.DemandaGeracaoFaturado, .TarifaDemandaGeracao.aplicacao_subvencao, "0305020032", "0604000", "5", "6", strTipoClasse, 0, strPis, 0, strICMS, 0, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaDemandaGeracao.aplicacao_subvencao, Nothing, "", "", " ", "", "", Nothing))

                ' Example: aplicacao_subvencao 2.00 and percentual_reducao_geracao 25 give -(2.00
                ' * 0.25) = -0.50 per kW. This line shares code 0305020032 with the SUBVENÇÃO
                ' EUSD-G line above and passes 0 rather than Nothing in the TUSD slot.
                If Not .kWGeracao.DemandaGeracaoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO DESC. FONTE INCENTIVADA GERAÇÃO         ", .kWGeracao.DemandaGeracaoFaturado, -(.TarifaDemandaGeracao.aplicacao_subvencao * (.percentual_reducao_geracao / 100)), "0305020032", "0604000", "5", "6", strTipoClasse, 0, strPis, 0, strICMS, 0, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, 0, Nothing, "", "", " ", "", "", Nothing))
            Else
                ' Outside "AG", the TUSDg subsidy uses the customer's PIS, COFINS and ICMS rates
                ' and passes True after isento_icms, as the other subsidy lines do.
                If Not .kWGeracao.DemandaGeracaoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO TUSDg                                   ", .kWGeracao.DemandaGeracaoFaturado, .TarifaDemandaGeracao.aplicacao_subvencao, "0305020070", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, .TarifaDemandaGeracao.aplicacao_subvencao, Nothing, "", "", " ", "", "", Nothing))
            End If

            If .cobrar_consumo_demanda_reativo Then
                ' The subsidy fallback mirrors the reactive lines: consumo_subvencao is used when
                ' teB1 is 0, otherwise teB1_subvencao.
                If Not .kVarhPonta.ConsumoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO UFER PONTA                        ", .kVarhPonta.ConsumoFaturado, If(.TarifaEnergiaReativaPonta.teB1 = 0, .TarifaEnergiaReativaPonta.consumo_subvencao, .TarifaEnergiaReativaPonta.teB1_subvencao), "0305020013", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", " ", "", "", Nothing))
                ' The fora-ponta UFER subsidy uses the same fallback on the fora-ponta tariff;
                ' teB1 alone decides which subsidy field is read.
                If Not .kVarhForaPonta.ConsumoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO UFER FORA PONTA                   ", .kVarhForaPonta.ConsumoFaturado, If(.TarifaEnergiaReativaForaPonta.teB1 = 0, .TarifaEnergiaReativaForaPonta.consumo_subvencao, .TarifaEnergiaReativaForaPonta.teB1_subvencao), "0305020014", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", " ", "", "", Nothing))
                ' Reactive demand subsidies take aplicacao_subvencao directly, with no fallback,
                ' unlike the UFER subsidies above.
                If Not .kVarPonta.ConsumoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO DMCR PONTA                        ", .kVarPonta.ConsumoFaturado, .TarifaDemandaReativaPonta.aplicacao_subvencao, "0305020027", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", " ", "", "", Nothing))
                If Not .kVarForaPonta.ConsumoFaturado <= 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("SUBVENÇÃO DMCR FORA PONTA                   ", .kVarForaPonta.ConsumoFaturado, .TarifaDemandaReativaForaPonta.aplicacao_subvencao, "0305020028", "0604000", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", " ", "", "", Nothing))
            End If
            ' itensFaturados must hold the lines added so far before the subsidy sum below reads
            ' it.
            .itensFaturados = itensAvulsoQueEuCrioParaCalcularOTotalizador

            ' Sums only lines flagged subvencao, and each value is rounded to 2 decimals before
            ' adding. Example: 1.004 + 2.004 gives 1.00 + 2.00 = 3.00, whereas rounding the raw
            ' sum 3.008 would give 3.01. Math.Round rounds midpoints to even by default, so 0.125
            ' becomes 0.12.
            entidade.subvencao = entidade.itensFaturados.Where(Function(x) x.subvencao).Sum(Function(x) Math.Round(x.valor, 2))
            ' One reversal line offsets the subsidy total. Example: a subvencao of 150.00 adds a
            ' line with unit price -150.00. A negative total also adds a line, with the opposite
            ' sign.
            If entidade.subvencao <> 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("(-) REV. SUBVENÇÃO CDE", 1, -entidade.subvencao, "9070000076", "5905000", "5", "6", strTipoClasse, 0, strPis, 0, "", 0, "410", "410999", 0, 0, 0, True, True, entidade.isento_icms, True, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", " ", "", "", Nothing))

            If entidade.Taxas.Count > 0 Then
                ' Fees become lines in list order, each priced at its VALOR with quantity 1, and
                ' each uses the fee's own CODCLASS rather than a fixed class.
                For Each taxa As entidadeTaxas In entidade.Taxas
                    ' strConvenio has to be set before the exception test on the next lines,
                    ' because the lambdas read it rather than taxa.CODIGO.
                    strConvenio = taxa.CODIGO
                    strCodClass = taxa.CODCLASS
                    ' This is the same exception rule that is applied to agreements, retroactive
                    ' discounts and refunds below.
                    Dim excecao As Boolean = If(setCodigosTaxasNaoCadastradas.Contains(strConvenio), True, (If(filtrosClasse.Any(Function(prefixo) strConvenio.StartsWith(prefixo)), True, If(strConvenio.StartsWith("9070") AndAlso Not filtrosCtaCod.Contains(strConvenio), True, False))))
                    ' Fee lines carry the credit codes with zero PIS and COFINS and no ICMS. " -
                    ' REF. x" is appended only when REF is not empty. In VB a Nothing REF compares
                    ' equal to "", so it adds no suffix.
                    itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3($"{taxa.DESCRICAO}{If(taxa.REF <> "", $" - REF. {taxa.REF}", "")}", 1, taxa.VALOR, $"{strConvenio}", $"{strCodClass}", "5", "6", strCreditoPIS, 0, strTipoCredito, 0, "", 0, "000", "000001", If(excecao, 0, dblAliquotaIBS), 0, If(excecao, 0, dblAliquotaCBS), True, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", If(taxa.REF <> "", $"REF. {taxa.REF}", " "), "", "", Nothing))
                Next
            End If

            ' Public lighting uses class 410021 instead of the 410999 used on the other CST 410
            ' lines. It passes False in the second flag after the CBS rate, as the instalment
            ' lines do.
            If entidade.valor_cip > 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("ILUMINAÇÃO PÚBLICA", 1, entidade.valor_cip, "0301000003", "0801000", "5", "6", strCreditoPIS, 0, strTipoCredito, 0, "", 0, "410", "410021", 0, 0, 0, True, False, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", " ", "", "", Nothing))

            If entidade.Convenios.Count > 0 Then
                ' Every agreement adds exactly one line, from one of two branches. The exception
                ' result sets the CST, class, IBS rate and CBS rate together. An exception line
                ' carries 410, 410999 and zero rates; any other carries 000, 000001 and the
                ' customer's rates.
                For Each convenio As entidadeConvenios In entidade.Convenios
                    strConvenio = convenio.CONVENIO
                    strCodClass = convenio.CODCLASS
                    ' Example: "9030000012" matches the "9030" prefix and "9080000004" is in the
                    ' set, so both give True; "9080000010" passes none of the three tests and
                    ' gives False.
                    Dim excecao As Boolean = If(setCodigosTaxasNaoCadastradas.Contains(strConvenio), True, (If(filtrosClasse.Any(Function(prefixo) strConvenio.StartsWith(prefixo)), True, If(strConvenio.StartsWith("9070") AndAlso Not filtrosCtaCod.Contains(strConvenio), True, False))))
                    ' Declared As Object, so the comparison on the next line is late-bound; it
                    ' still compares the two strings.
                    Dim strCST As Object = If(excecao, "410", "000")
                    ' The class code follows the CST: "000" gives "000001" and "410" gives
                    ' "410999".
                    Dim strCClassTrib As Object = If(strCST = "000", "000001", "410999")
                    Dim strAliqIBS As Object = If(excecao, 0, dblAliquotaIBS)
                    Dim strAliqRedutor As Object = If(excecao, 0, 0)
                    Dim strAliqCBS As Object = If(excecao, 0, dblAliquotaCBS)
                    ' For this company code and agreement code, the line is taxed like energy,
                    ' using the customer's class codes and its PIS, COFINS and ICMS rates. Every
                    ' other agreement uses the credit codes with zero rates and no ICMS.
                    If gstrEmpresa_Sigla = "PRITAVEX" And strConvenio = "9080000217" Then
                        ' The description adds " - REF." when REF is not empty, while the REF
                        ' column tests Trim(REF). Example: a REF of two spaces gets a suffix in
                        ' the description but a single space in the column.
                        itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3($"{convenio.DESCRICAO}{If(convenio.REF <> "", $" - REF. {convenio.REF}", "")}", 1, convenio.VALOR, $"{strConvenio}", $"{strCodClass}", "5", "6", strTipoClasse, dblAliquotaPIS, strTipoClasse, dblAliquotaCOFINS, strICMS, dblAliquotaICMS, strCST, strCClassTrib, strAliqIBS, 0, strAliqCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", If(Trim(convenio.REF) <> "", $"REF. {convenio.REF}", " "), "", "", Nothing))
                    Else
                        ' The default agreement line takes its CST, class code and IBS and CBS
                        ' rates from the exception rule.
                        itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3($"{convenio.DESCRICAO}{If(convenio.REF <> "", $" - REF. {convenio.REF}", "")}", 1, convenio.VALOR, $"{strConvenio}", $"{strCodClass}", "5", "6", strCreditoPIS, 0, strTipoCredito, 0, "", 0, strCST, strCClassTrib, strAliqIBS, 0, strAliqCBS, True, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", If(Trim(convenio.REF) <> "", $"REF. {convenio.REF}", " "), "", "", Nothing))
                    End If
                Next
            End If

            If entidade.Parcelamento.Count > 0 Then
                ' The line code comes from parcela.CODIGO, with a fixed class 0821000. Example:
                ' ID_PARCELA 3 and REFERENCIA "X" give the description "PARCELAMENTO DIV. - 3 (X)"
                ' and the REF column "3 (X)".
                For Each parcela As entidadeParcelamento In entidade.Parcelamento
                    ' Instalments carry CST "410" and zero IBS and CBS whatever their code, and
                    ' the line code comes from the instalment itself.
                    itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3($"PARCELAMENTO DIV. - {parcela.ID_PARCELA} ({parcela.REFERENCIA})", 1, parcela.VALOR, $"{parcela.CODIGO}", "0821000", "5", "6", strCreditoPIS, 0, strTipoCredito, 0, "", 0, "410", "410999", 0, 0, 0, True, False, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", $"{parcela.ID_PARCELA} ({parcela.REFERENCIA})", "", "", Nothing))
                Next
            End If

            ' Late charges are skipped when classe starts with 6. Each late invoice adds three
            ' lines (fine, interest and monetary correction), even when one of the values is zero.
            If Not (Strings.Left(entidade.classe, 1) = 6) Then
                If entidade.MultaJurosCorrecao.Count > 0 Then
                    ' Late charges use CST 000 and the customer's IBS and CBS rates, without the
                    ' exception test applied to fees and agreements. All three lines carry
                    ' "FATURA" with NUMNF and ANOMES_FAT in the REF column.
                    For Each multa As entidadeMultaJuros In entidade.MultaJurosCorrecao
                        ' The fine uses code 9080000061 and class 0841000; interest and correction
                        ' follow as 9080000066 with 0842000 and 9080000067 with 0843000.
                        itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3($"MULTA SOBRE ATRASO - FATURA {multa.NUMNF} {multa.ANOMES_FAT}", 1, multa.VLRMULTA, "9080000061", "0841000", "5", "6", strCreditoPIS, 0, strTipoCredito, 0, "", 0, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, True, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", $"FATURA {multa.NUMNF} {multa.ANOMES_FAT}", "", "", Nothing))
                        ' Lines stay grouped per invoice, so two late invoices yield six lines:
                        ' fine, interest and correction for the first, then the same three for the
                        ' second.
                        itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3($"JUROS SOBRE ATRASO - FATURA {multa.NUMNF} {multa.ANOMES_FAT}", 1, multa.VLRJUROS, "9080000066", "0842000", "5", "6", strCreditoPIS, 0, strTipoCredito, 0, "", 0, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, True, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", $"FATURA {multa.NUMNF} {multa.ANOMES_FAT}", "", "", Nothing))
                        itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3($"CORREÇÃO MONETÁRIA - FATURA {multa.NUMNF} {multa.ANOMES_FAT}", 1, multa.VLRCM, "9080000067", "0843000", "5", "6", strCreditoPIS, 0, strTipoCredito, 0, "", 0, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, True, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", $"FATURA {multa.NUMNF} {multa.ANOMES_FAT}", "", "", Nothing))
                    Next
                End If
            End If

            ' Provisional discounts use a unit price of -percentual / 100. Example: 12% gives a
            ' unit price of -0.12 on qtd units.
            If .livre Then
                ' Example: qtd 800 at percentual 7.5 gives a unit price of -0.075 and the REF
                ' column "(800 x 7.5% - ref)", where ref is the referencia text. Only qtd is
                ' tested, so a percentual of 0 still adds a line priced at 0.
                If .DescProvkWhPonta.qtd > 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("DESC. PROV. ENERGIA                        ", .DescProvkWhPonta.qtd, .DescProvkWhPonta.percentual / -100, "0302020055", "5904000", "5", "6", strTipoClasse, 0, strPis, 0, "", 0, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, True, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", $"({entidade.DescProvkWhPonta.qtd} x {entidade.DescProvkWhPonta.percentual}% - {entidade.DescProvkWhPonta.referencia})", "", "", Nothing))
                ' The APE energy and fora-ponta demand discounts pass False in the first flag
                ' after the CBS rate, unlike the other two provisional discounts.
                If .DescProvkWhPontaApe.qtd > 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("DESC. PROV. ENERGIA APE                    ", .DescProvkWhPontaApe.qtd, .DescProvkWhPontaApe.percentual / -100, "0302020048", "5904000", "5", "6", strTipoClasse, 0, strPis, 0, "", 0, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", $"({entidade.DescProvkWhPontaApe.qtd} x {entidade.DescProvkWhPontaApe.percentual}% - {entidade.DescProvkWhPontaApe.referencia})", "", "", Nothing))
                ' The demand discounts use codes 0302020062 and 0302020063. All four provisional
                ' discounts share class 5904000, zero PIS and COFINS rates, and strPis in the
                ' COFINS-code slot.
                If .DescProvkWPonta.qtd > 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("DESC. PROV. DEMANDA PONTA                  ", .DescProvkWPonta.qtd, .DescProvkWPonta.percentual / -100, "0302020062", "5904000", "5", "6", strTipoClasse, 0, strPis, 0, "", 0, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, True, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", $"({entidade.DescProvkWPonta.qtd} x {entidade.DescProvkWPonta.percentual}% - {entidade.DescProvkWPonta.referencia})", "", "", Nothing))
                If .DescProvkWForaPonta.qtd > 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("DESC. PROV. DEMANDA FORA PONTA             ", .DescProvkWForaPonta.qtd, .DescProvkWForaPonta.percentual / -100, "0302020063", "5904000", "5", "6", strTipoClasse, 0, strPis, 0, "", 0, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, False, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", $"({entidade.DescProvkWForaPonta.qtd} x {entidade.DescProvkWForaPonta.percentual}% - {entidade.DescProvkWForaPonta.referencia})", "", "", Nothing))
                ' A negative percentual_aplicacao turns the difference into a refund through
                ' AdicionarDevolucao. A zero or positive value bills it as a charge under code
                ' 0302020058.
                If .DescRealkWhPonta.percentual_aplicacao < 0 Then
                    ' Refund lines pass "6", "5" in the two code arguments, the reverse of the
                    ' "5", "6" order used on charge lines.
                    If .DescRealkWhPonta.qtd > 0 Then AdicionarDevolucao(itensAvulsoQueEuCrioParaCalcularOTotalizador, "DEV. DIF. DESC. ENERGIA CCEE           ", .DescRealkWhPonta.qtd, .DescRealkWhPonta.percentual_aplicacao / 100, "0302020057", "5906000", "6", "5", strTipoClasse, 0, strPis, 0, "", 0, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, True, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, $"({entidade.DescRealkWhPonta.percentual_atual}% - {entidade.DescRealkWhPonta.referencia})", Nothing)
                Else
                    ' In this branch percentual_aplicacao is zero or positive, so the price is a
                    ' charge. Example: 3 gives 0.03. A value of exactly 0 still adds a line priced
                    ' at 0 when qtd is positive. The REF column shows percentual_atual, while the
                    ' price uses percentual_aplicacao.
                    If .DescRealkWhPonta.qtd > 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("COB. DIF. DESC. ENERGIA CCEE           ", .DescRealkWhPonta.qtd, .DescRealkWhPonta.percentual_aplicacao / 100, "0302020058", "0821000", "5", "6", strTipoClasse, 0, strPis, 0, "", 0, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, True, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", $"({entidade.DescRealkWhPonta.percentual_atual}% - {entidade.DescRealkWhPonta.referencia})", "", "", Nothing))
                End If
                ' The ponta percentual alone decides between refund and charge for both the ponta
                ' and the fora-ponta demand lines.
                If .DescRealkWPonta.percentual_aplicacao < 0 Then
                    ' Refund prices stay negative: a percentual_aplicacao of -4 gives -0.04. These
                    ' AdicionarDevolucao calls pass Nothing in the last argument, where the
                    ' retroactive discount and refund calls pass .valor_total.
                    If .DescRealkWPonta.qtd > 0 Then AdicionarDevolucao(itensAvulsoQueEuCrioParaCalcularOTotalizador, "DEV. DIF. DESC. DEMANDA CCEE PONTA     ", .DescRealkWPonta.qtd, .DescRealkWPonta.percentual_aplicacao / 100, "0302020064", "5906000", "6", "5", strTipoClasse, 0, strPis, 0, "", 0, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, True, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, $"({entidade.DescRealkWPonta.percentual_atual}% - {entidade.DescRealkWPonta.referencia})", Nothing)
                    ' The refund codes 0302020064 and 0302020065 pair with the charge codes
                    ' 0302020066 and 0302020067 in the other branch. Those two charge codes are
                    ' among the three that the retroactive loop treats specially.
                    If .DescRealkWForaPonta.qtd > 0 Then AdicionarDevolucao(itensAvulsoQueEuCrioParaCalcularOTotalizador, "DEV. DIF. DESC. DEMANDA CCEE FORA PONTA", .DescRealkWForaPonta.qtd, .DescRealkWForaPonta.percentual_aplicacao / 100, "0302020065", "5906000", "6", "5", strTipoClasse, 0, strPis, 0, "", 0, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, True, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, $"({entidade.DescRealkWForaPonta.percentual_atual}% - {entidade.DescRealkWForaPonta.referencia})", Nothing)
                Else
                    If .DescRealkWPonta.qtd > 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("COB. DIF. DESC. DEMANDA CCEE PONTA     ", .DescRealkWPonta.qtd, .DescRealkWPonta.percentual_aplicacao / 100, "0302020066", "0821000", "5", "6", strTipoClasse, 0, strPis, 0, "", 0, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, True, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", $"({entidade.DescRealkWPonta.percentual_atual}% - {entidade.DescRealkWPonta.referencia})", "", "", Nothing))
                    ' Example: a ponta percentual_aplicacao of 2 with a fora-ponta one of -1 takes
                    ' this branch, so the fora-ponta line is a COB. line priced at -0.01.
                    If .DescRealkWForaPonta.qtd > 0 Then itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3("COB. DIF. DESC. DEMANDA CCEE FORA PONTA", .DescRealkWForaPonta.qtd, .DescRealkWForaPonta.percentual_aplicacao / 100, "0302020067", "0821000", "5", "6", strTipoClasse, 0, strPis, 0, "", 0, "000", "000001", dblAliquotaIBS, 0, dblAliquotaCBS, True, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", $"({entidade.DescRealkWForaPonta.percentual_atual}% - {entidade.DescRealkWForaPonta.referencia})", "", "", Nothing))
                End If
            End If
            ' Totals are computed here because the retroactive discounts and refunds below pass
            ' .valor_total to AdicionarDevolucao.
            .itensFaturados = itensAvulsoQueEuCrioParaCalcularOTotalizador

            ' This first total covers every line added so far, discounts included; the retroactive
            ' loop and the refund loop below may recompute it several more times.
            Call CalculaTotalizadores(entidade)
            ' Retroactive discounts with SIT "*" are skipped.
            If .DescontosRetroativos.Count > 0 Then
                Dim TotalAnterior As Object = entidade.valor_total
                ' Discounts are processed in list order. Each refund gets the total left after the
                ' earlier ones, so reordering the list can change the total passed to each
                ' AdicionarDevolucao call.
                For Each item As entidadeConvenios In entidade.DescontosRetroativos
                    ' A skipped item adds no line, and its VLRPAGO and PAGO are left as they were.
                    If item.SIT = "*" Then Continue For
                    ' After this loop strConvenio keeps the last discount's code until the refund
                    ' loop overwrites it.
                    strConvenio = item.CONVENIO
                    strCodClass = item.CODCLASS
                    Dim excecao As Boolean = If(setCodigosTaxasNaoCadastradas.Contains(strConvenio), True, (If(filtrosClasse.Any(Function(prefixo) strConvenio.StartsWith(prefixo)), True, If(strConvenio.StartsWith("9070") AndAlso Not filtrosCtaCod.Contains(strConvenio), True, False))))
                    ''############# Tratamento especial pois esses itens ja foram registrados como devolução, agora estao sendo contabizados novamente
                    If {"0302020058", "0302020066", "0302020067"}.Contains(strConvenio) Then
                        ' For the three listed codes the item is marked fully paid at once, with
                        ' VLRPAGO equal to VALOR and PAGO True, without going through
                        ' AdicionarDevolucao.
                        item.VLRPAGO = item.VALOR
                        item.PAGO = True
                        ' The line uses the positive VALOR with the charge order "5", "6" and
                        ' strTipoClasse in both the PIS and COFINS code slots. It goes straight
                        ' into the list, so no totals are recomputed for it.
                        itensAvulsoQueEuCrioParaCalcularOTotalizador.Add(itemFaturadoV3($"{item.DESCRICAO}{If(item.REF <> "", $" - REF. {item.REF}", "")}", 1, item.VALOR, $"{strConvenio}", $"{strCodClass}", "5", "6", strTipoClasse, 0, strTipoClasse, 0, "", 0, "000", "000001", If(excecao, 0, dblAliquotaIBS), 0, If(excecao, 0, dblAliquotaCBS), True, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, "", "", If(Trim(item.REF) <> "", $" - REF. {item.REF}", " "), "", "", Nothing))
                    Else
                        'Ref. FAT-8177
                        .itensFaturados = itensAvulsoQueEuCrioParaCalcularOTotalizador
                        ' The list is stored and totals are recomputed before each refund. Each
                        ' refund therefore receives the total left after the refunds already added
                        ' in this loop, not the total from before the loop.
                        Call CalculaTotalizadores(entidade)
                        ' VLRPAGO takes whatever AdicionarDevolucao returns for this item.
                        item.VLRPAGO = AdicionarDevolucao(itensAvulsoQueEuCrioParaCalcularOTotalizador, $"{item.DESCRICAO}{If(item.REF <> "", $" - REF. {item.REF}", "")}     ", 1, -(item.VALOR), $"{strConvenio}", $"{strCodClass}", "6", "5", strTipoClasse, 0, strTipoClasse, 0, "", 0, "000", "000001", If(excecao, 0, dblAliquotaIBS), 0, If(excecao, 0, dblAliquotaCBS), True, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, If(Trim(item.REF) <> "", $" - REF. {item.REF}", " "), .valor_total)
                        item.PAGO = (Convert.ToDouble(item.VLRPAGO) >= item.VALOR)
                    End If
                Next
            End If

            ' Refunds follow the retroactive discounts, so they see the total after those have
            ' been applied. Each refund recomputes the totals first, as the discounts do.
            If .Devolucoes.Count > 0 Then
                ' Each refund is priced at -VALOR with quantity 1 and receives valor_total
                ' recomputed just before it, after every retroactive discount has been added.
                For Each item As entidadeConvenios In entidade.Devolucoes
                    strConvenio = item.CONVENIO
                    strCodClass = item.CODCLASS
                    Dim excecao As Boolean = If(setCodigosTaxasNaoCadastradas.Contains(strConvenio), True, (If(filtrosClasse.Any(Function(prefixo) strConvenio.StartsWith(prefixo)), True, If(strConvenio.StartsWith("9070") AndAlso Not filtrosCtaCod.Contains(strConvenio), True, False))))
                    ' Refunds take the CST, class, IBS rate and CBS rate from the exception rule,
                    ' as agreements do. They pass strCreditoPIS and strTipoCredito, whereas
                    ' retroactive discounts pass strTipoClasse in both slots.
                    Dim strCST As Object = If(excecao, "410", "000")
                    Dim strCClassTrib As Object = If(strCST = "000", "000001", "410999")
                    Dim strAliqIBS As Object = If(excecao, 0, dblAliquotaIBS)
                    Dim strAliqRedutor As Object = If(excecao, 0, 0)
                    Dim strAliqCBS As Object = If(excecao, 0, dblAliquotaCBS)

                    ' Because the list is assigned and the totals recomputed inside the loop,
                    ' CalculaTotalizadores runs once per refund, on every line added so far.
                    .itensFaturados = itensAvulsoQueEuCrioParaCalcularOTotalizador
                    Call CalculaTotalizadores(entidade)
                    ' This call passes strAliqRedutor in the slot after the IBS rate, where the
                    ' other calls pass a literal 0.
                    item.VLRPAGO = AdicionarDevolucao(itensAvulsoQueEuCrioParaCalcularOTotalizador, $"{item.DESCRICAO}{If(item.REF <> "", $" - REF. {item.REF}", "")}", 1, -(item.VALOR), $"{strConvenio}", $"{strCodClass}", "6", "5", strCreditoPIS, 0, strTipoCredito, 0, "", 0, strCST, strCClassTrib, strAliqIBS, strAliqRedutor, strAliqCBS, True, True, entidade.isento_icms, False, dblAliquotaRetPIS, dblAliquotaRetCOFINS, dblAliquotaRetCSLL, dblAliquotaRetIRPJ, Nothing, Nothing, If(Trim(item.REF) <> "", $" - REF. {item.REF}", " "), .valor_total)
                    ' This uses the same paid rule as the retroactive discounts.
                    item.PAGO = (Convert.ToDouble(item.VLRPAGO) >= item.VALOR)
                Next
            End If
        End With
        'FIM devoluções
        entidade.itensFaturados = itensAvulsoQueEuCrioParaCalcularOTotalizador

        ' Totals must be final before the public-sector withholdings are worked out. They are
        ' recomputed afterwards so they include whatever RetencoesPoderPublico_v2 changes.
        Call CalculaTotalizadores(entidade)
        ' Withholdings are computed once, on the full list including refunds, using totals that
        ' already reflect every line.
        Call RetencoesPoderPublico_v2(entidade)
        Call CalculaTotalizadores(entidade)

        ' The grid, indicators and service items are built from the final lines and totals, so
        ' they must stay after the last CalculaTotalizadores.
        PreencherGrid(entidade)
        IndicadoresContinuidade(entidade)
        ' MontaItensServ_v2 is the last step, so the service items see the lines and totals left
        ' by the withholdings step and the final CalculaTotalizadores.
        Call MontaItensServ_v2(entidade)

    End Sub
End Class
