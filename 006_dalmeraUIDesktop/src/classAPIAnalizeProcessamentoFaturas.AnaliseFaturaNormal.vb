' Checks the group-B monthly readings of one billing month and saves the computed consumption on
' each one. Select_7 picks the readings by the month's last day, status 5 and a route or
' zone/book/account filter. Each reading is then matched to its group-B unit records from
' Select_17. For each unit the code checks day counts, dates, tariff, tension and constant,
' computes consumption with CalConsumoN, offsets distributed-generation credit and applies the
' phase minimum. It saves through Update_4, or through Update_5 when a reading is missing. Flagged
' units go to a temporary table created before the loop, and FORM mode also reports to
' frmVerifContaGBNovo.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio

Partial Public Class classAPIAnalizeProcessamentoFaturas
    ''' <summary>
    ''' Checks and prices every group-B monthly reading selected for one billing month.
    ''' strLocalProjeto picks the mode, compared without regard to case. With "FORM" the form's
    ''' controls supply the filters and dates, and messages go to the form. With "API" the filters
    ''' come from the arguments and the dates from class fields, and the issues are only counted.
    ''' The result is True when the loop and the summary finish, even if errors were counted. Any
    ''' exception makes it return False.
    ''' </summary>
    Public Function AnalizarFaturaNormal(ByVal strLocalProjeto As String, Optional ByVal strMesAnoFaturamento As String = "", Optional ByVal strTableTemporary As String = "", Optional ByVal dblPercentual As Double = 0.0, Optional ByVal boolFaturamentoPorRota As Boolean = False, Optional ByVal strRotaInicial As String = "", Optional ByVal strRotaFinal As String = "", Optional ByVal boolFaturamentoPorZonaLivroConta As Boolean = False, Optional ByVal stringZona As String = "", Optional ByVal stringLivro As String = "", Optional ByVal stringConta As String = "", Optional ByVal boolFaturamentoPorSelecaoRota As Boolean = False, Optional ByVal stringRota As String = "", Optional ByVal boolFaturarCustoDisponibilidade As Boolean = False) As Boolean
        ' - Variaveis relativas ao arquivo
        Dim dblLeitAnt As Double
        ' Text of the current reading for the unit record being processed. Several rules below can
        ' replace it or blank it. Whether it is blank after all of them decides between pricing
        ' the unit and the "no current reading" branch, which saves only the reading and dates
        ' through Update_5.
        Dim strLeitura As String = ""
        Dim dblIntTrfPTemp As Double
        Dim dblIntTrfFTemp As Double
        ' Copy of the previous GD balance, taken before dblSaldoAnterior is overwritten with this
        ' month's remainder in the generator branches. This copy is saved as KWH_REVERSO_MES_ANT,
        ' and the billed-consumption rules add it to the reverse energy.
        Dim dblSaldoAnteriorFPonta As Double
        ' Absolute value of dblNParcialCC. It feeds the dblRedutorCC rule and is passed to
        ' CalculaMesesAnterioresGD.
        Dim dblConsumoFaturadoConexao As Double
        ' Reverse-register consumption saved as KWH_REVERSO. It is zeroed for each unit record and
        ' only gets a value when the unit generates (intMicroGeracao = 1), so every other unit
        ' saves 0.
        Dim dblKWHReverso As Double
        ' kWh compensated on this bill. It is saved as KWH_REVERSO_FAT, and for units that both
        ' generate and receive it is subtracted from the measured consumption. It is zeroed for
        ' each unit record.
        Dim dblMediCo_VlrComp_TA As Double
        ' Minimum billable kWh for the unit's phase: 30, 50 or 100. It is set only in the
        ' generation branches, so on other paths it keeps whatever value an earlier unit left,
        ' starting from 0 for the first one.
        Dim dblClasse As Double
        ' Percentage tied to the generation link. A receiving unit reads the valor of its link. A
        ' generating unit that is not a receiver gets the sum of valor over its own group-B links.
        ' Every other unit gets 0. A value above 0 makes the remainder of the injection be scaled
        ' by it.
        Dim dblPorcentoConexaoDeposito As Double
        ' Residue taken from the reading row. When it differs from dblResiduoefetivo, the larger
        ' of the two is used for the main-register consumption.
        Dim dblResiduoef As Double
        ' Residue taken from the unit record. When positive it is made relative to the previous
        ' reading before the comparison.
        Dim dblResiduoefetivo As Double
        Dim bConst As Boolean
        ' Run counters, kept as Double and shown with the "00000" format in the FORM summary.
        ' dblTotalLeituras is only filled in FORM mode, so under API it stays 0.
        Dim dblTotalLeituras As Double
        Dim dblTotalEfetivosLigados As Double
        Dim dblTotalEfetivosDesligados As Double
        Dim dblTotalEfetivosCortados As Double
        Dim dblTotalErros As Double
        Dim dblTotalAvisos As Double
        Dim dblTotalSemLeituraAtual As Double
        Dim dblTotalSemLeituraAnterior As Double
        ' Excess of dblConsumoFaturadoConexao over the phase minimum, zeroed for each unit record.
        ' A result of zero or less from CalculaMesesAnterioresGD replaces it.
        Dim dblRedutorCC As Double

        ' Zone, book and account, trimmed from the reading row. Together they are the key for
        ' every update of the reading and for the dotted stringZLC label used in messages.
        Dim strZona As String
        Dim strLivro As String
        Dim strConta As String
        Dim stringRes694 As String
        ' Dotted label zone.book.account, placed in brackets at the start of every FORM message.
        ' For example, zone 1, book 2 and account 3 give "[1.2.3]".
        Dim stringZLC As String
        Dim stringCPFCNPJ As String
        Dim strRGE As String
        Dim stringInscEstadual As String
        Dim stringCodigoBanco As String
        Dim stringAgencia As String
        Dim stringCC As String
        Dim stringTA As String
        Dim stringClasse As String
        Dim stringFase As String
        Dim stringCFOP As String
        Dim stringTen As String
        Dim stringSituacao As String
        Dim stringMedidor As String
        Dim stringNome As String
        Dim strEnd As String
        Dim stringEndereco As String
        Dim stringNumero As String
        Dim stringQuadra As String
        Dim stringLote As String
        Dim stringComplemento As String
        Dim stringOcorrencia As String
        Dim strRota As String
        ' Short value from the reading's MEDIA column, passed to CalConsumoN for the main and
        ' irrigation registers. The reverse-register and white-tariff calls pass 0 in its place.
        Dim intTarifaMedia As Short
        ' Due day from the unit record, 0 when null or blank. It is compared with the day of the
        ' chosen due date and saved as DIAVENC.
        Dim intDiaVenc As Short
        ' Client id of the current unit. Besides identifying the unit, 0 marks it as not to be
        ' priced. A disconnected unit with a zero reading and a reading with no unit record both
        ' get 0.
        Dim intCodigoCliente As Integer
        ' Unit id from the reading row. It is the key for the unit lookup, the generation queries,
        ' the invoice count and the GD movement rows.
        Dim intNF As Integer
        ' Numeric bank code, 0 when the text is blank. It is saved as BANARREC.
        Dim intBanco As Integer
        ' Current reading as a number. A null or blank stored reading falls back to the previous
        ' reading, which gives zero consumption.
        Dim dblLeitAtu As Double
        ' Set to 1 when no invoice exists for the previous month, which widens the accepted day
        ' window. It is reset for each unit record.
        Dim strMsg As String = 0
        ' Added to trifásico consumption in the minimum tests and to the denominator of the power
        ' factor. It only gets a value when dblIntTrfFTemp is above 0.
        Dim dblAcimarg As Double
        ' Fixed power factor from the unit record. Any value above 0 replaces the computed factor.
        Dim dblFPFIXO As Double
        ' Power factor as text. It is written to FP after the comma-to-dot swap.
        Dim xCos As String
        ' FAT_QUANT from the unit record. The value "S" makes the previous reading 0.
        Dim strFaturamento As String

        ' - Variaveis de Calculo do Consumo
        Dim dblKWHReversoAtual As Double
        ' Previous and current readings of the reverse register, with its own residue kept in
        ' dblKWHReversoRes. Their difference is the energy the unit injected.
        Dim dblKWHReversoAnterior As Double
        Dim dblConsumoConexao As Double
        Dim dblKWHReversoRes As Double
        Dim dblKWHReversoAtu As Double
        Dim dblMediCo_VlrComp_Disp_Comp_Saldo As Double
        ' Result of CalculaMesesAnterioresGD. When it is zero or less it replaces dblRedutorCC.
        Dim dblMesesAnterioresCC As Double
        ' kWh received this month by a unit linked as receiver, from Recalcula_Reverso_Recebido.
        ' It is saved as KWH_RECEBIDO_FORA_PONTA and zeroed before each priced unit.
        Dim dblRecebidoAnterior As Double
        ' Sum of the valor percentages on this generator's links to active receivers that share
        ' its client id. It scales the injection left over after compensation.
        Dim dblMicroGeracaoAnterior As Double
        ' Remainder of the injection after compensation, scaled by the link percentage when one is
        ' set.
        Dim dblMediCo_VlrComp_Remanescente As Double
        ' Credit left after compensation, built from the previous balance and this month's
        ' injection or received kWh.
        Dim dblMediCo_VlrComp_Reducao As Double
        ' Previous GD balance from SaldoAnteriorGD. In the generator branches it is then replaced
        ' by this month's remainder, while dblSaldoAnteriorFPonta keeps the earlier value.
        Dim dblSaldoAnterior As Double
        ' Partial offset amount. Depending on how consumption compares with the minimum and with
        ' the amount to offset, it is the consumption above the minimum, the minimum itself or 0.
        Dim dblNParcialCC As Double
        ' Integer used to round scaled remainders. CInt rounds halves to the even number.
        Dim intValorCompensado As Integer
        ' Generator ids and group, read only when the unit is a receiver. They are cleared to 0
        ' and empty when the unit has no generation link.
        Dim strGrupoGerador As String
        Dim lngConsIdGerador As Long
        Dim lngUnidIdGerador As Long
        ' Previous and current readings of the irrigation channel. Their difference, with no
        ' residue, is the irrigation consumption.
        Dim dblGD_Ir_Rev As Double
        Dim dblGD_Ir_Atu As Double
        ' Irrigation consumption, and the part of it billed after compensation. Both are 0 for
        ' units without irrigation.
        Dim dblConsumoIrrigante As Double
        Dim dblConsumoIrriganteFat As Double
        ' Irrigation residue from the reading row. It is saved back unchanged as
        ' KWH_IRRIGANTE_RES.
        Dim dblGDFT As Double
        Dim dblMidia As Double ' - Usado para calcular a media
        ' Passed as the last argument of MediaMensal and otherwise left at its initial 0 in this
        ' method. The band warnings, the "no average" warning and the flag test only act when it
        ' is above 0.
        Dim dblMesesGeral As Double = 0
        ' Upper and lower limits of the band around the average. They are reset to 0 for each
        ' reading, so a reading with no average keeps both at 0.
        Dim dblAbaixoM As Double = 0
        Dim dblAcimaM As Double = 0
        ' Measured consumption, and the billed consumption after compensation and the phase
        ' minimum. They are saved as CONSUMO and CONSUMOFAT.
        Dim dblConsumoFaturado As Double
        Dim dblConsumoFaturado1 As Double
        ' Availability cost. It is set to the phase minimum only for generating units whose billed
        ' consumption falls below it, and reset for each unit record.
        Dim dblCustoConexao As Double = 0
        ' Main constant and reactive constant of the meter. A zero main constant is counted as an
        ' error, but pricing still goes on with it.
        Dim dblConst As Double
        Dim dblConstanteFP As Double
        ' Reactive energy returned by CalConsumoR, used in the power factor and saved as
        ' CONSUMOKVARH.
        Dim dblKvarh As Double
        ' Previous and current kvarh from the reading row. Any non-zero previous kvarh sends the
        ' unit to the temporary table.
        Dim dblConsumoFP As Double
        Dim dblConsumoKvarh As Double
        ' Amount of consumption to offset with credit. Its sign is dropped after each computation.
        Dim dblTotalADescarregar As Double
        ' Reading date, previous reading date, and the unit's entry, connection and reconnection
        ' dates. Every day count runs from one of these up to dateLeitura.
        Dim dateLeitura As Date
        Dim dateLeitRealAnterior As Date
        Dim dateEntrada As Date
        Dim dateLigacao As Date
        Dim dateReligacao As Date
        ' Days from connection, entry, reconnection and previous reading up to the reading date.
        ' intDiasReligacao stays 0 when no reconnection date is stored.
        Dim intDiasLigacao As Integer
        Dim intDiasEntrada As Integer
        Dim intDiasAnalizeGeral As Integer
        Dim intDiasReligacao As Integer
        ' Contracted demand, read from the unit's FINAL column and passed to CalConsumoN and
        ' CalConsumoR.
        Dim dblDemandaContratada As Double
        ' intMicroGeracao = 1 marks a generating unit. bMicroGeracaoDistribuida is True when the
        ' link query finds an active link with this unit as receiver. A unit can be both, and each
        ' combination takes a different compensation path.
        Dim intMicroGeracao As Short
        Dim bMicroGeracaoDistribuida As Boolean
        ' A value of 1 marks an irrigation unit, whose irrigation channel is priced on its own.
        Dim intIrrigacaoAquicultura As Short
        ' Set when the 15-day rule applies and the configuration value is "S". It blanks the
        ' reading, so the unit is not priced. It is reset for each unit record.
        Dim bNaoFaturarMenor15Dias As Boolean
        Dim strNao_Faturar_Menor_15_Dias As String
        ' These bounds are used to scale consumption at 609 and match the 27 to 33 day window at
        ' 459.
        Dim intNumeroDiasPadraoA As Integer = 33
        Dim intNumeroDiasPadraoF As Integer = 27
        ' A value of 1 marks a white-tariff unit, which is priced per period with its own
        ' registers, constants and residues.
        Dim intTarifaBranca As Integer
        ' Previous and current readings for the three white-tariff periods. Each is 0 when null or
        ' non-numeric.
        Dim dblLeituraAnteriorPonta As Double
        Dim dblLeituraAtualPonta As Double
        Dim dblLeituraAnteriorIntermediario As Double
        Dim dblLeituraAtualIntermediario As Double
        Dim dblLeituraAnteriorForaPonta As Double
        Dim dblLeituraAtualForaPonta As Double
        ' Period consumptions, computed only for white-tariff units and 0 for all others. They are
        ' saved as KWH_PONTA, KWH_INTERMEDIARIO and KWH_FORA_PONTA.
        Dim dblConsumoPonta As Double
        Dim dblConsumoIntermediario As Double
        Dim dblConsumoForaPonta As Double
        ' Residues for the three periods, passed to CalConsumoN for each white-tariff period.
        Dim dblResiduoPonta As Double
        Dim dblResiduoIntermediario As Double
        Dim dblResiduoForaPonta As Double
        ' Constants for the three periods. For white-tariff units they are saved as CONST, CONSTI
        ' and CONSTFP in place of the main constants.
        Dim dblConstantePT As Double
        Dim dblConstanteIT As Double
        Dim dblConstanteFPT As Double
        ' Last day of the billing month. It is the reading filter, the base for the previous-month
        ' invoice count and the month passed to the GD routines.
        Dim dataFaturamento As Date
        Dim dt1 As DataTable
        ' Declared as Object, so Count and the For Each over it are resolved at run time. Each
        ' item is cast to entidadeLeitmensal by the loop variable's type.
        Dim dtLeitura As Object
        ' Unit records returned by Select_17. They are late-bound in the same way as the readings.
        Dim dtConUC As Object
        Dim strQuerySql As String
        ' Carries the row written to the temporary table. The same object is reused for every
        ' insert, so each field is set again before each one.
        Dim entidadeTempFatB33 As New entidadeTempFatB33
        Dim repositorioTempFatB33 As New repositorioTempFatB33
        ' Serves first as the filter for Select_7, then as the carrier for every Update_3,
        ' Update_4 and Update_5. Nothing resets it between readings, so a field set for one unit
        ' stays on it for the next until it is set again.
        Dim entidadeLeitmensal As New entidadeLeitmensal
        Dim repositorioLeitmensal As New repositorioLeitmensal
        Dim entidadeUCFaturamento As New entidadeUCFaturamento
        Dim repositorioUCFaturamento As New repositorioUCFaturamento
        ' Filter for the previous-month invoice count. Its keys are set again before each count.
        Dim entidadeNF As New entidadeNf
        Dim repositorioNF As New repositorioNf
        ' Keys for the GD movement rows. The receiver-only branch passes it to Delete before the
        ' movement calculation.
        Dim entidadeGDMovimentacao As New entidadeGDMovimentacao
        Dim repositorioGDMovimentacao As New repositorioGDMovimentacao
        Try
            ' Starts as False, so a failure before the end leaves False as the result.
            AnalizarFaturaNormal = False
            ' ToUpper makes "api" and "Api" pick the same mode. A value other than API or FORM
            ' runs neither mode's branches, but readings are still selected and saved with the
            ' entity's initial filter values.
            If strLocalProjeto.ToUpper = "API" Then
                ' In API mode the billing month comes from configuration, whatever was passed in.
                ' The temporary table name comes from the clock, so each run writes to its own
                ' table.
                strMesAnoFaturamento = CStr(GetConfig("mes.ano.faturamento", Nothing, Nothing, ""))
                strTableTemporary = "temp_fatb33_" & DateTime.Now.ToString("yyyyMMddHHmmss")
                ' These shared fields are reset here, so a reading typed in an earlier call is not
                ' reused. The API due-day check at 549 compares against dateVencimento.Day.
                stringLeituraAtual = String.Empty
                stringLeituraAnterior = String.Empty
                dateLeituraAtual = DateTime.Now
                dateVencimento = DateTime.Now
            End If
            ' Copies the month and the mode into class fields, where they remain after the call
            ' returns.
            stringMesAnoFaturamento = strMesAnoFaturamento
            stringLocalProjeto = strLocalProjeto
            ' dataFaturamento becomes the last day of the billing month. For example, month 04
            ' gives day 30. The "01/MM/yyyy" string assumes a culture that puts the day first.
            dataFaturamento = CDate("01/" & strMesAnoFaturamento)
            ' UltimoDiaMes gets the month and year. The returned day is joined with "/MM/yyyy" and
            ' parsed again in the same day-first form.
            dataFaturamento = CDate(UltimoDiaMes(Month(dataFaturamento), Year(dataFaturamento)) & "/" & Format(dataFaturamento, "MM/yyyy"))
            ' "S" keeps units under 15 days from connection or reconnection out of the
            ' calculation.
            strNao_Faturar_Menor_15_Dias = CStr(GetConfig("nao.faturar.menor.15.dias", Nothing, Nothing, ""))

            ' Clears the print table and the warning list, then disables the buttons and fields.
            ' Both the end of the run and the Catch enable them again.
            If strLocalProjeto.ToUpper = "FORM" Then
                frmVerifContaGBNovo.sDeletaTabImpressao()
                frmVerifContaGBNovo.lsb_Faturamento_Normal_Avisos.Items.Clear()
                frmVerifContaGBNovo.SetAvisos("Iniciando a Analise dos dados")
                frmVerifContaGBNovo.Cursor = Cursors.WaitCursor
                frmVerifContaGBNovo.LigDesBotoes(False, False, False, False, False, False, False)
                frmVerifContaGBNovo.LigDesCampo(False, False)
            End If
            ' -- Cria a Tabela temporária
            entidadeTempFatB33.TABLE = strTableTemporary
            ' Prepares the temporary table that receives the flagged units, before any insert in
            ' the loop.
            repositorioTempFatB33.Execute_1(entidadeTempFatB33)
            repositorioTempFatB33.Execute(entidadeTempFatB33)
            ' The percentage in the configuration is stored as a percent and always overrides the
            ' dblPercentual argument. For example, 30 becomes 0.3.
            dblPercentual = CDbl(GetConfig("percentual.media", Nothing, Nothing, "")) / 100
            ' The filter date is the last day of the billing month, so readings are picked by that
            ' exact date.
            entidadeLeitmensal.DT_LEIT = dataFaturamento
            ' Together with the date set above, this is part of the filter Select_7 uses to pick
            ' the readings.
            entidadeLeitmensal.STATUS = 5
            If strLocalProjeto.ToUpper = "API" Then
                ' Only the first flag that is set is used, checked in the order route range,
                ' zone/book/account, then selected routes. With none set, the filter fields keep
                ' the new entity's initial values.
                If boolFaturamentoPorRota Then
                    ' BuscaDados receives the mode plus a flag and values for each of the three
                    ' filter kinds. Only the chosen kind is passed as True, and the others get
                    ' empty strings.
                    BuscaDados("API", True, strRotaInicial, strRotaFinal, False, String.Empty, String.Empty, String.Empty, False, String.Empty)
                    entidadeLeitmensal.ROTA_INICIAL = strRotaInicial
                    entidadeLeitmensal.ROTA_FINAL = strRotaFinal
                    entidadeLeitmensal.ZONA = String.Empty
                    entidadeLeitmensal.LIVRO = String.Empty
                    entidadeLeitmensal.CONTA = String.Empty
                    entidadeLeitmensal.ROTA = String.Empty
                ElseIf boolFaturamentoPorZonaLivroConta Then
                    ' Reading by zone/book/account calls BuscaDadosLeitIndv before BuscaDados.
                    BuscaDadosLeitIndv(strLocalProjeto.ToUpper, strMesAnoFaturamento, stringZona, stringLivro, stringConta)
                    ' The individual reading is looked up first with the zone, book and account.
                    ' BuscaDados is then called with the zone/book/account flag.
                    BuscaDados("API", False, String.Empty, String.Empty, True, stringZona, stringLivro, stringConta, False, String.Empty)
                    entidadeLeitmensal.ROTA_INICIAL = String.Empty
                    entidadeLeitmensal.ROTA_FINAL = String.Empty
                    entidadeLeitmensal.ZONA = stringZona
                    entidadeLeitmensal.LIVRO = stringLivro
                    entidadeLeitmensal.CONTA = stringConta
                    entidadeLeitmensal.ROTA = String.Empty
                ElseIf boolFaturamentoPorSelecaoRota Then
                    ' The selected routes go as one string both to BuscaDados and to the ROTA
                    ' filter.
                    BuscaDados("API", False, String.Empty, String.Empty, False, String.Empty, String.Empty, String.Empty, True, stringRota)
                    entidadeLeitmensal.ROTA_INICIAL = String.Empty
                    entidadeLeitmensal.ROTA_FINAL = String.Empty
                    entidadeLeitmensal.ZONA = String.Empty
                    entidadeLeitmensal.LIVRO = String.Empty
                    entidadeLeitmensal.CONTA = String.Empty
                    entidadeLeitmensal.ROTA = stringRota
                End If
            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                ' In FORM the radio buttons pick the filter in the same order as the API flags.
                ' With none checked, the filter fields keep the entity's initial values.
                If frmVerifContaGBNovo.rbt_Faturamento_Normal_Por_Rota.Checked Then
                    entidadeLeitmensal.ROTA_INICIAL = frmVerifContaGBNovo.cbx_Faturamento_Normal_Por_Faixa_Rotas_Inicio.Text
                    entidadeLeitmensal.ROTA_FINAL = frmVerifContaGBNovo.cbx_Faturamento_Normal_Por_Faixa_Rotas_Termino.Text
                    entidadeLeitmensal.ZONA = String.Empty
                    entidadeLeitmensal.LIVRO = String.Empty
                    entidadeLeitmensal.CONTA = String.Empty
                    entidadeLeitmensal.ROTA = String.Empty
                    ' INT_MICRO_GERACAO is set to 1 or 0 from the checkbox in each of the three
                    ' FORM branches. API mode never sets it.
                    If frmVerifContaGBNovo.chk_Faturamento_Normal_Somente_Micro_Geracao.Checked Then
                        entidadeLeitmensal.INT_MICRO_GERACAO = 1
                    Else
                        entidadeLeitmensal.INT_MICRO_GERACAO = 0
                    End If
                    ' This is only ever set to 1 here. An unchecked box leaves the field at the
                    ' entity's initial value.
                    If frmVerifContaGBNovo.chkGDDistribuida.Checked Then entidadeLeitmensal.MICRO_GERACAO_DISTRIBUIDA = 1
                ElseIf frmVerifContaGBNovo.rbt_Faturamento_Normal_Individual.Checked Then
                    entidadeLeitmensal.ROTA_INICIAL = String.Empty
                    entidadeLeitmensal.ROTA_FINAL = String.Empty
                    entidadeLeitmensal.ZONA = frmVerifContaGBNovo.txt_Faturamento_Normal_Individual_Zona.Text
                    entidadeLeitmensal.LIVRO = frmVerifContaGBNovo.txt_Faturamento_Normal_Individual_Livro.Text
                    entidadeLeitmensal.CONTA = frmVerifContaGBNovo.txt_Faturamento_Normal_Individual_Conta.Text
                    entidadeLeitmensal.ROTA = String.Empty
                    If frmVerifContaGBNovo.chk_Faturamento_Normal_Somente_Micro_Geracao.Checked Then
                        entidadeLeitmensal.INT_MICRO_GERACAO = 1
                    Else
                        entidadeLeitmensal.INT_MICRO_GERACAO = 0
                    End If
                    If frmVerifContaGBNovo.chkGDDistribuida.Checked Then entidadeLeitmensal.MICRO_GERACAO_DISTRIBUIDA = 1
                ElseIf frmVerifContaGBNovo.rbt_Faturamento_Normal_Por_Selecao_Rota.Checked Then
                    entidadeLeitmensal.ROTA_INICIAL = String.Empty
                    entidadeLeitmensal.ROTA_FINAL = String.Empty
                    entidadeLeitmensal.ZONA = String.Empty
                    entidadeLeitmensal.LIVRO = String.Empty
                    entidadeLeitmensal.CONTA = String.Empty
                    ' The parentheses are removed from the route list. For example, "(01,02)"
                    ' becomes "01,02".
                    entidadeLeitmensal.ROTA = frmVerifContaGBNovo.BuscaFiltroSelRota().Replace("(", "").Replace(")", "")
                    If frmVerifContaGBNovo.chk_Faturamento_Normal_Somente_Micro_Geracao.Checked Then
                        entidadeLeitmensal.INT_MICRO_GERACAO = 1
                    Else
                        entidadeLeitmensal.INT_MICRO_GERACAO = 0
                    End If
                    If frmVerifContaGBNovo.chkGDDistribuida.Checked Then entidadeLeitmensal.MICRO_GERACAO_DISTRIBUIDA = 1
                End If
            End If
            ' Select_7 takes its filter from the entity fields set above: date, status, route
            ' range, zone/book/account, selected routes and the generation flags.
            dtLeitura = repositorioLeitmensal.Select_7(entidadeLeitmensal)
            ' With no readings, the Else only repeats False. The summary still runs, and the end
            ' of the Try then sets the result to True.
            If dtLeitura.Count <> 0 Then
                ' - Inicializa a ProgressBar
                If strLocalProjeto.ToUpper = "FORM" Then
                    ' dblTotalLeituras is filled only in FORM, so it stays 0 under API.
                    dblTotalLeituras = CDbl(dtLeitura.Count)
                    ' A call with 0 and the total starts the bar. Each reading later calls it with
                    ' 1 and 0 to move it one step.
                    BarraProgresso(frmVerifContaGBNovo.ProgressBar, frmVerifContaGBNovo.lblPerc, frmVerifContaGBNovo.lblInfo, 0, CInt(dblTotalLeituras), "")
                End If

                ' The counters restart for each run that finds readings.
                dblTotalEfetivosLigados = 0
                dblTotalEfetivosDesligados = 0
                dblTotalEfetivosCortados = 0
                dblTotalErros = 0
                dblTotalAvisos = 0
                dblTotalSemLeituraAtual = 0
                dblTotalSemLeituraAnterior = 0
                For Each rw As entidadeLeitmensal In dtLeitura
                    ' nova leitura
                    dblAcimaM = 0
                    dblAbaixoM = 0
                    dblMidia = 0
                    dblAcimarg = 0

                    ' buscando as informações da fatura
                    strZona = Trim(rw.ZONA)
                    strLivro = Trim(rw.LIVRO)
                    strConta = Trim(rw.CONTA)
                    ' IsDBNull guards each text column, so a null becomes an empty string.
                    stringNome = CStr(IIf(IsDBNull(rw.NOME), String.Empty, rw.NOME))
                    stringEndereco = CStr(IIf(IsDBNull(rw.ENDERECO), String.Empty, rw.ENDERECO))
                    stringOcorrencia = CStr(IIf(IsDBNull(rw.OCORRENC), String.Empty, rw.OCORRENC))

                    ' The fallback text "0000-00-00" is not a valid date. A null here makes CDate
                    ' raise an exception, and the run ends in the Catch with False.
                    dateLeitRealAnterior = CDate(IIf(IsDBNull(rw.DT_LEITANT), "0000-00-00", rw.DT_LEITANT))
                    dateLeitura = CDate(IIf(IsDBNull(rw.DT_LEIT), "0000-00-00", rw.DT_LEIT))
                    ' A null or non-numeric value in any register becomes 0. IIf evaluates all of
                    ' its arguments before choosing.
                    dblLeituraAnteriorPonta = Val(IIf(IsNumeric(IIf(IsDBNull(rw.LEITURA_ANT_PONTA), 0, rw.LEITURA_ANT_PONTA)), IIf(IsDBNull(rw.LEITURA_ANT_PONTA), 0, rw.LEITURA_ANT_PONTA), 0))
                    dblLeituraAtualPonta = Val(IIf(IsNumeric(IIf(IsDBNull(rw.LEITURA_ATUAL_PONTA), 0, rw.LEITURA_ATUAL_PONTA)), IIf(IsDBNull(rw.LEITURA_ATUAL_PONTA), 0, rw.LEITURA_ATUAL_PONTA), 0))
                    dblResiduoPonta = Val(IIf(IsNumeric(IIf(IsDBNull(rw.RESIDUO_PONTA), 0, rw.RESIDUO_PONTA)), IIf(IsDBNull(rw.RESIDUO_PONTA), 0, rw.RESIDUO_PONTA), 0))
                    dblLeituraAnteriorIntermediario = Val(IIf(IsNumeric(IIf(IsDBNull(rw.LEITURA_ANT_INTERMEDIARIO), 0, rw.LEITURA_ANT_INTERMEDIARIO)), IIf(IsDBNull(rw.LEITURA_ANT_INTERMEDIARIO), 0, rw.LEITURA_ANT_INTERMEDIARIO), 0))
                    dblLeituraAtualIntermediario = Val(IIf(IsNumeric(IIf(IsDBNull(rw.LEITURA_ATUAL_INTERMEDIARIO), 0, rw.LEITURA_ATUAL_INTERMEDIARIO)), IIf(IsDBNull(rw.LEITURA_ATUAL_INTERMEDIARIO), 0, rw.LEITURA_ATUAL_INTERMEDIARIO), 0))
                    dblResiduoIntermediario = Val(IIf(IsNumeric(IIf(IsDBNull(rw.RESIDUO_INTERMEDIARIO), 0, rw.RESIDUO_INTERMEDIARIO)), IIf(IsDBNull(rw.RESIDUO_INTERMEDIARIO), 0, rw.RESIDUO_INTERMEDIARIO), 0))
                    dblLeituraAnteriorForaPonta = Val(IIf(IsNumeric(IIf(IsDBNull(rw.LEITURA_ANT_FORA_PONTA), 0, rw.LEITURA_ANT_FORA_PONTA)), IIf(IsDBNull(rw.LEITURA_ANT_FORA_PONTA), 0, rw.LEITURA_ANT_FORA_PONTA), 0))
                    dblLeituraAtualForaPonta = Val(IIf(IsNumeric(IIf(IsDBNull(rw.LEITURA_ATUAL_FORA_PONTA), 0, rw.LEITURA_ATUAL_FORA_PONTA)), IIf(IsDBNull(rw.LEITURA_ATUAL_FORA_PONTA), 0, rw.LEITURA_ATUAL_FORA_PONTA), 0))
                    dblResiduoForaPonta = Val(IIf(IsNumeric(IIf(IsDBNull(rw.RESIDUO_FORA_PONTA), 0, rw.RESIDUO_FORA_PONTA)), IIf(IsDBNull(rw.RESIDUO_FORA_PONTA), 0, rw.RESIDUO_FORA_PONTA), 0))
                    dblGD_Ir_Rev = Val(IIf(IsNumeric(IIf(IsDBNull(rw.LEIT_IRRIGANTE_ANT), 0, rw.LEIT_IRRIGANTE_ANT)), IIf(IsDBNull(rw.LEIT_IRRIGANTE_ANT), 0, rw.LEIT_IRRIGANTE_ANT), 0))
                    dblGD_Ir_Atu = Val(IIf(IsNumeric(IIf(IsDBNull(rw.LEIT_IRRIGANTE_ATUAL), 0, rw.LEIT_IRRIGANTE_ATUAL)), IIf(IsDBNull(rw.LEIT_IRRIGANTE_ATUAL), 0, rw.LEIT_IRRIGANTE_ATUAL), 0))
                    ' These two residues are not passed through Val, unlike the registers above.
                    ' The chosen value is converted to Double on assignment.
                    dblGDFT = IIf(IsNumeric(IIf(IsDBNull(rw.KWH_IRRIGANTE_RES), 0, rw.KWH_IRRIGANTE_RES)), IIf(IsDBNull(rw.KWH_IRRIGANTE_RES), 0, rw.KWH_IRRIGANTE_RES), 0)
                    dblKWHReversoAnterior = Val(IIf(IsNumeric(IIf(IsDBNull(rw.LEIT_REVERSO_ANT), 0, rw.LEIT_REVERSO_ANT)), IIf(IsDBNull(rw.LEIT_REVERSO_ANT), 0, rw.LEIT_REVERSO_ANT), 0))
                    dblKWHReversoAtual = Val(IIf(IsNumeric(IIf(IsDBNull(rw.LEIT_REVERSO_ATUAL), 0, rw.LEIT_REVERSO_ATUAL)), IIf(IsDBNull(rw.LEIT_REVERSO_ATUAL), 0, rw.LEIT_REVERSO_ATUAL), 0))
                    dblKWHReversoRes = IIf(IsNumeric(IIf(IsDBNull(rw.KWH_REVERSO_RES), 0, rw.KWH_REVERSO_RES)), IIf(IsDBNull(rw.KWH_REVERSO_RES), 0, rw.KWH_REVERSO_RES), 0)
                    ' The medidor is trimmed and upper-cased, so the prefix tests at 902 and 923
                    ' ignore case and padding.
                    stringMedidor = UCase(Trim(CStr(IIf(IsDBNull(rw.MEDIDOR), String.Empty, rw.MEDIDOR))))
                    ' Route of the reading. It is used only in messages and in the temporary-table
                    ' row.
                    strRota = CStr(IIf(IsDBNull(rw.ROTA), String.Empty, rw.ROTA))
                    stringZLC = strZona & "." & strLivro & "." & strConta
                    ' Unit and client ids from the reading. intCodigoCliente is read again from
                    ' each unit record below.
                    intNF = rw.UNID_ID
                    intCodigoCliente = rw.CONS_ID
                    ' Move para a Tabela de consumidores
                    entidadeUCFaturamento.ID = CLng(intNF)
                    entidadeUCFaturamento.GRUPO = "B"
                    ' Only group-B records are used. No record sends the reading to the "not
                    ' found" branch. Several records are each processed in turn against the same
                    ' reading row.
                    dtConUC = repositorioUCFaturamento.Select_17(entidadeUCFaturamento)
                    If dtConUC.Count <> 0 Then
                        For Each rw1 As entidadeUCFaturamento In dtConUC
                            ' These values are zeroed for every unit record, so nothing carries
                            ' over from the previous unit.
                            dblKWHReversoAtu = 0
                            dblConsumoConexao = 0
                            dblRedutorCC = 0
                            dblKWHReverso = 0
                            dblMediCo_VlrComp_TA = 0
                            dblCustoConexao = 0
                            ' A null MICRO_GERACAO counts as 0, which means not generating.
                            intMicroGeracao = CShort(IIf(IsDBNull(rw1.MICRO_GERACAO), 0, rw1.MICRO_GERACAO))
                            bMicroGeracaoDistribuida = CBool(GetValorTabela("", "", "", "", "", String.Format("SELECT COUNT(`mgd`.`cons_id`) > 0 FROM `microgeracao_distribuida` `mgd` LEFT JOIN `uc_faturamento` `ucg` ON `ucg`.`id` = `mgd`.`unid_id` AND `ucg`.`cons_id` = `mgd`.`cons_id` LEFT JOIN `uc_faturamento` `ucv` ON `ucv`.`id` = `mgd`.`unid_id_d` AND `ucv`.`cons_id` = `mgd`.`cons_id_d` WHERE COALESCE(`ucv`.`situacao`, IF(`mgd`.`supridora`, 'S', NULL), 'I') NOT IN ('I', 'D') AND `mgd`.`unid_id_d` = {0} AND `mgd`.`cons_id_d` = {1} AND `mgd`.`cons_id` = IF(`mgd`.`supridora`, '', IF(`ucg`.`pessoa` = 'J' AND `ucv`.`pessoa` = 'J' AND MID(`ucg`.`cpf_cnpj`, 1, 10) = MID(`ucv`.`cpf_cnpj`, 1, 10), `mgd`.`cons_id`, {2}))", intNF, intCodigoCliente, intCodigoCliente)))
                            If bMicroGeracaoDistribuida Then
                                ' All four lookups use the same filter, group-B receiving unit and
                                ' client, so the generator ids, percentage and group describe this
                                ' unit's link as receiver.
                                lngConsIdGerador = CLng(GetValorTabela("microgeracao_distribuida", "cons_id", "unid_id_d = " & intNF & " AND `cons_id_d` = " & intCodigoCliente & " AND grupo_d = 'B'", 0, "", ""))
                                lngUnidIdGerador = CLng(GetValorTabela("microgeracao_distribuida", "unid_id", "unid_id_d = " & intNF & " AND `cons_id_d` = " & intCodigoCliente & " AND grupo_d = 'B'", 0, "", ""))
                                dblPorcentoConexaoDeposito = CDbl(GetValorTabela("microgeracao_distribuida", "valor", "unid_id_d = " & intNF & " AND `cons_id_d` = " & intCodigoCliente & " AND grupo_d = 'B'", 0, "", ""))
                                strGrupoGerador = GetValorTabela("microgeracao_distribuida", "grupo", "unid_id_d = " & intNF & " AND `cons_id_d` = " & intCodigoCliente & " AND grupo_d = 'B'", 0, "", "")
                            ElseIf intMicroGeracao = 1 Then
                                ' A generating unit that is not a receiver sums valor over its own
                                ' group-B links as generator. GROUP BY unid_id with a single
                                ' unid_id in the filter gives at most one row.
                                strQuerySql = ""
                                strQuerySql &= "SELECT unid_id, sum(valor) as Vlr"
                                strQuerySql &= "  FROM `microgeracao_distribuida` "
                                strQuerySql = strQuerySql & " WHERE `unid_id` = " & intNF & ""
                                strQuerySql = strQuerySql & " AND `cons_id` = " & intCodigoCliente & ""
                                strQuerySql &= " AND   `grupo` = 'B'"
                                strQuerySql &= " GROUP BY `unid_id`"
                                objAtualizaBancoDados.QUERY_NAME = strQuerySql
                                dt2 = RepositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                                ' No row leaves the percentage at 0. A null sum is turned into an
                                ' empty string, which CDbl cannot read, so the run ends in the
                                ' Catch.
                                If dt2.Rows.Count > 0 Then
                                    For Each rowGD As DataRow In dt2.Rows
                                        dblPorcentoConexaoDeposito = CDbl(Trim(CStr(IIf(IsDBNull(rowGD("Vlr")), "", rowGD("Vlr")))))
                                    Next
                                Else
                                    dblPorcentoConexaoDeposito = 0
                                End If
                            Else
                                ' A unit with no link clears every generation value, so none is
                                ' left from the previous unit.
                                lngConsIdGerador = 0
                                lngUnidIdGerador = 0
                                dblPorcentoConexaoDeposito = 0
                                strGrupoGerador = String.Empty
                            End If
                            ' dt2 is not declared in this method. It is cleared here after the
                            ' generator query.
                            dt2 = Nothing
                            intIrrigacaoAquicultura = CShort(IIf(IsDBNull(rw1.IRRIGACAO_AQUICULTURA), 0, rw1.IRRIGACAO_AQUICULTURA))
                            stringRes694 = CStr(IIf(IsDBNull(rw1.RES694), "N", rw1.RES694))
                            stringEndereco = CStr(IIf(IsDBNull(rw1.END), String.Empty, rw1.END))
                            stringNumero = CStr(IIf(IsDBNull(rw1.NUMERO), String.Empty, rw1.NUMERO))
                            stringQuadra = CStr(IIf(IsDBNull(rw1.QUADRA), String.Empty, rw1.QUADRA))
                            stringLote = CStr(IIf(IsDBNull(rw1.LOTE), String.Empty, rw1.LOTE))
                            stringComplemento = CStr(IIf(IsDBNull(rw1.COMPLEMENT), String.Empty, rw1.COMPLEMENT))
                            ' A positive residue is made relative to the previous reading. For
                            ' example, RESIDUO_CONSUMO 100500 and LEIT_ANT 100200 give 300.
                            dblResiduoefetivo = CDbl(IIf(IsDBNull(rw1.RESIDUO_CONSUMO), 0, rw1.RESIDUO_CONSUMO))
                            ' The previous reading comes from the reading row. It is needed here
                            ' to make the unit's residue relative.
                            dblLeitAnt = CDbl(IIf(IsDBNull(rw.LEIT_ANT), 0, rw.LEIT_ANT))
                            If dblResiduoefetivo > 0 Then dblResiduoefetivo -= dblLeitAnt
                            ' Builds the display address from street, number, quadra, lote and
                            ' complement, skipping blank parts. For example, "A", "12", "", "4"
                            ' and "" give "A N:12 LT:4".
                            strEnd = Trim(stringEndereco)
                            If Len(Trim(stringNumero)) > 0 Then strEnd = strEnd & " N:" & Trim(stringNumero)
                            If Len(Trim(stringQuadra)) > 0 Then strEnd = strEnd & " QD:" & Trim(stringQuadra)
                            If Len(Trim(stringLote)) > 0 Then strEnd = strEnd & " LT:" & Trim(stringLote)
                            If Len(Trim(stringComplemento)) > 0 Then strEnd = strEnd & " - " & Trim(stringComplemento)
                            stringEndereco = strEnd
                            stringCodigoBanco = CStr(IIf(IsDBNull(rw1.BANCO), String.Empty, rw1.BANCO))
                            ' Only the first letter of the situation is kept, upper-cased, and a
                            ' null is treated as "L".
                            stringSituacao = UCase(Left(CStr(IIf(IsDBNull(rw1.SITUACAO), "L", rw1.SITUACAO)), 1))
                            ' Val reads leading digits, so "033" gives 33 and a non-numeric code
                            ' gives 0.
                            If Len(Trim(stringCodigoBanco)) > 0 Then
                                intBanco = CInt(Val(stringCodigoBanco))
                            Else
                                intBanco = 0
                            End If
                            stringAgencia = CStr(IIf(IsDBNull(rw1.AGENC), String.Empty, rw1.AGENC))
                            stringCC = CStr(IIf(IsDBNull(rw1.CC), String.Empty, rw1.CC))
                            stringTen = CStr(IIf(IsDBNull(rw1.TENSAO), String.Empty, rw1.TENSAO))
                            ' The client id is taken again from the unit record here. A null gives
                            ' 0, which skips the calculation and the save further down.
                            intCodigoCliente = CInt(IIf(IsDBNull(rw1.CONS_ID), 0, rw1.CONS_ID))
                            stringTA = CStr(IIf(IsDBNull(rw1.TA), String.Empty, rw1.TA))
                            ' CONST feeds every main-register CalConsumoN call and the bConst
                            ' flag. FINAL is read as the contracted demand.
                            dblConst = CDbl(IIf(IsDBNull(rw1.CONST), 0, rw1.CONST))
                            dblDemandaContratada = CDbl(IIf(IsDBNull(rw1.FINAL), 0, rw1.FINAL))
                            ' bConst is overwritten for every unit, so after the loop it reflects
                            ' only the last unit processed. The button logic at the end depends on
                            ' that value.
                            If dblConst <> 0 Then
                                bConst = True
                            Else
                                bConst = False
                            End If
                            ' The class decides the CFOP. When it starts with "9", it also
                            ' triggers isBaixaRenda_Novo.
                            stringClasse = CStr(IIf(IsDBNull(rw1.CLAS), String.Empty, rw1.CLAS))
                            dblConstanteFP = CDbl(IIf(IsDBNull(rw1.CONSTFP), 0, rw1.CONSTFP))
                            stringFase = CStr(IIf(IsDBNull(rw1.FASE), String.Empty, rw1.FASE))
                            ' A null or blank due day becomes 0, which never matches a real due
                            ' date in the checks at 549 and 553.
                            intDiaVenc = CShort(IIf(IsDBNull(rw1.DIAVENC) Or Len(Trim(rw1.DIAVENC)) < 1, 0, rw1.DIAVENC))
                            ' Document, fixed power factor, registrations and FAT_QUANT each get
                            ' an empty or zero default for null.
                            stringCPFCNPJ = CStr(IIf(IsDBNull(rw1.CPF_CNPJ), String.Empty, rw1.CPF_CNPJ))
                            dblFPFIXO = CDbl(IIf(IsDBNull(rw1.FPFIXO), 0, rw1.FPFIXO))
                            stringInscEstadual = CStr(IIf(IsDBNull(rw1.INSC), String.Empty, rw1.INSC))
                            strRGE = CStr(IIf(IsDBNull(rw1.RG), String.Empty, rw1.RG))
                            ' FAT_QUANT "S" makes the previous reading 0, so consumption is
                            ' counted from zero.
                            strFaturamento = CStr(IIf(IsDBNull(rw1.FAT_QUANT), String.Empty, rw1.FAT_QUANT))
                            ' The stored current reading, trimmed. The API and FORM individual
                            ' modes can replace it just below.
                            strLeitura = Trim(CStr(IIf(IsDBNull(rw.LEIT_ATUAL), String.Empty, rw.LEIT_ATUAL)))
                            If strLocalProjeto.ToUpper = "API" Then
                                ' An individual reading given through the API replaces the stored
                                ' one. Update_3 saves it before the analysis. The same
                                ' entidadeLeitmensal object that served as the query filter
                                ' carries it, so fields set here stay on that object for every
                                ' later update in the loop.
                                If boolFaturamentoPorZonaLivroConta And stringLeituraAtual <> String.Empty Then
                                    strLeitura = stringLeituraAtual
                                    dateLeitura = dateLeituraAtual
                                    entidadeLeitmensal.LEIT_ATUAL = strLeitura
                                    entidadeLeitmensal.ZONA = strZona
                                    entidadeLeitmensal.LIVRO = strLivro
                                    entidadeLeitmensal.CONTA = strConta
                                    repositorioLeitmensal.Update_3(entidadeLeitmensal)
                                End If
                            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                                ' FORM also saves the typed reading date in DT_LEIT. This replaces
                                ' the billing date that was used as the query filter.
                                If frmVerifContaGBNovo.rbt_Faturamento_Normal_Individual.Checked And frmVerifContaGBNovo.txt_Faturamento_Normal_Individual_Leittura_Atual.Text <> String.Empty Then
                                    strLeitura = frmVerifContaGBNovo.txt_Faturamento_Normal_Individual_Leittura_Atual.Text
                                    dateLeitura = frmVerifContaGBNovo.dtp_Faturamento_Normal_Individual_Leitura_Atual.Value
                                    entidadeLeitmensal.LEIT_ATUAL = strLeitura
                                    entidadeLeitmensal.DT_LEIT = dateLeitura
                                    entidadeLeitmensal.ZONA = strZona
                                    entidadeLeitmensal.LIVRO = strLivro
                                    entidadeLeitmensal.CONTA = strConta
                                    repositorioLeitmensal.Update_3(entidadeLeitmensal)
                                End If
                            End If
                            ' The 15-day flag starts clear for each unit record.
                            bNaoFaturarMenor15Dias = False
                            ' Null dates default to 2000-01-01. For religação that value means "no
                            ' reconnection", as tested below and at 481.
                            dateLigacao = CDate(IIf(IsDBNull(rw1.DATA_LIGACAO), "2000-01-01", rw1.DATA_LIGACAO))
                            dateEntrada = CDate(IIf(IsDBNull(rw1.DATA_ENTRADA), "2000-01-01", rw1.DATA_ENTRADA))
                            dateReligacao = CDate(IIf(IsDBNull(rw1.DATA_RELIGACAO), "2000-01-01", rw1.DATA_RELIGACAO))
                            ' A null TARIFA_BRANCA counts as 0, the normal tariff.
                            intTarifaBranca = CShort(IIf(IsDBNull(rw1.TARIFA_BRANCA), 0, rw1.TARIFA_BRANCA))
                            ' Period constants for white tariff, each 0 when null or non-numeric.
                            dblConstantePT = Val(IIf(IsNumeric(IIf(IsDBNull(rw1.CONST_KWH_P), 0, rw1.CONST_KWH_P)), IIf(IsDBNull(rw1.CONST_KWH_P), 0, rw1.CONST_KWH_P), 0))
                            dblConstanteIT = Val(IIf(IsNumeric(IIf(IsDBNull(rw1.CONST_KWH_I), 0, rw1.CONST_KWH_I)), IIf(IsDBNull(rw1.CONST_KWH_I), 0, rw1.CONST_KWH_I), 0))
                            dblConstanteFPT = Val(IIf(IsNumeric(IIf(IsDBNull(rw1.CONST_KWH_FP), 0, rw1.CONST_KWH_FP)), IIf(IsDBNull(rw1.CONST_KWH_FP), 0, rw1.CONST_KWH_FP), 0))

                            ' Day counts run from each date up to the reading date. For example, a
                            ' previous reading on day 1 and a reading on day 31 of the same month
                            ' give 30.
                            intDiasEntrada = DateDiff(DateInterval.Day, dateEntrada, dateLeitura)
                            intDiasLigacao = DateDiff(DateInterval.Day, dateLigacao, dateLeitura)
                            ' 2000-01-01 is the null default, so it means no reconnection, and the
                            ' count stays 0.
                            If dateReligacao <> CDate("2000-01-01") Then
                                intDiasReligacao = DateDiff(DateInterval.Day, dateReligacao, dateLeitura)
                            Else
                                intDiasReligacao = 0
                            End If
                            ' This interval, from the previous reading to the reading, is the one
                            ' checked against the 15 to 47 or 27 to 33 window. For example, a gap
                            ' of 30 days passes both windows, while 40 days passes only the wider
                            ' one.
                            intDiasAnalizeGeral = DateDiff(DateInterval.Day, dateLeitRealAnterior, dateLeitura)

                            ' strMsg starts at 0 for each unit record, so only this unit's invoice
                            ' count can widen the window.
                            strMsg = 0
                            ' Keys for the invoice count: zone, book, account, unit id and the
                            ' client id from the unit record.
                            entidadeNF.ZONA = strZona
                            entidadeNF.LIVRO = strLivro
                            entidadeNF.CONTA = strConta
                            entidadeNF.UNID_ID = intNF
                            entidadeNF.CONS_ID = intCodigoCliente
                            ' Counts invoices for this unit one month before dataFaturamento, with
                            ' the month in yyyyMM form. A count of 0 sets strMsg to 1, and the
                            ' day-window check below then uses the wider 15 to 47 range instead of
                            ' 27 to 33.
                            entidadeNF.MESANO_REF = CInt(Format(DateAdd("M", -1, dataFaturamento), "yyyyMM"))
                            ' SelectCount_2 returns a table whose first cell is the count.
                            dt1 = repositorioNF.SelectCount_2(entidadeNF)
                            If dt1.Rows(0)(0) = 0 Then strMsg = 1

                            If strMsg = 1 Then
                                ' Without an invoice for the previous month, an interval of 15 to
                                ' 47 days, both ends included, is accepted. Anything outside that
                                ' range is counted as an error, but the unit is still processed
                                ' below.
                                If intDiasAnalizeGeral < 15 Then
                                    If strLocalProjeto.ToUpper = "FORM" Then
                                        frmVerifContaGBNovo.SetAvisos("[" & stringZLC & "]: Quantidade de dias menor que 15  (*)")
                                        ' The first number passed to sInsereImpresao is a message
                                        ' code: 18 to 21 for the day checks. Code 18 is shared by
                                        ' the short-interval message and the connection and
                                        ' reconnection messages.
                                        frmVerifContaGBNovo.sInsereImpresao(18, strZona, strLivro, strConta, strRota, stringNome, "", "", 0, 0, 0, 0, 0, 0, 0, "Quantidade de dias menor que 15  (*)")
                                    End If
                                    dblTotalErros += 1
                                ElseIf intDiasAnalizeGeral > 47 Then
                                    If strLocalProjeto.ToUpper = "FORM" Then
                                        frmVerifContaGBNovo.SetAvisos("[" & stringZLC & "]: Quantidade de dias maior que 47  (*)")
                                        frmVerifContaGBNovo.sInsereImpresao(19, strZona, strLivro, strConta, strRota, stringNome, strLeitura, CStr(dblLeitAnt), dblResiduoef, dblResiduoefetivo, intDiasAnalizeGeral, intDiasEntrada, intDiasLigacao, intDiasReligacao, intDiasAnalizeGeral, "Quantidade de dias maior que 47  (*)")
                                    End If
                                    dblTotalErros += 1
                                End If
                            Else
                                ' With an invoice for the previous month, only 27 to 33 days are
                                ' accepted, the same bounds as intNumeroDiasPadraoF and
                                ' intNumeroDiasPadraoA. Under API the error is only counted, with
                                ' no message or printed line.
                                If intDiasAnalizeGeral < 27 Then
                                    If strLocalProjeto.ToUpper = "FORM" Then
                                        frmVerifContaGBNovo.SetAvisos("[" & stringZLC & "]: Quantidade de dias menor que 27  (*)")
                                        frmVerifContaGBNovo.sInsereImpresao(20, strZona, strLivro, strConta, strRota, stringNome, strLeitura, CStr(dblLeitAnt), dblResiduoef, dblResiduoefetivo, intDiasAnalizeGeral, intDiasEntrada, intDiasLigacao, intDiasReligacao, intDiasAnalizeGeral, "Quantidade de dias menor que 27  (*)")
                                    End If
                                    dblTotalErros += 1
                                ElseIf intDiasAnalizeGeral > 33 Then
                                    If strLocalProjeto.ToUpper = "FORM" Then
                                        frmVerifContaGBNovo.SetAvisos("[" & stringZLC & "]: Quantidade de dias maior que 33  (*)")
                                        frmVerifContaGBNovo.sInsereImpresao(21, strZona, strLivro, strConta, strRota, stringNome, strLeitura, CStr(dblLeitAnt), dblResiduoef, dblResiduoefetivo, intDiasAnalizeGeral, intDiasEntrada, intDiasLigacao, intDiasReligacao, intDiasAnalizeGeral, "Quantidade de dias maior que 33  (*)")
                                    End If
                                    dblTotalErros += 1
                                End If
                            End If

                            ' Fewer than 15 days since the connection date is only a warning. The
                            ' religação case below is counted as an error. Either case sets
                            ' bNaoFaturarMenor15Dias when nao.faturar.menor.15.dias is "S", and
                            ' that flag keeps the unit out of the calculation.
                            If intDiasLigacao < 15 Then
                                If strLocalProjeto.ToUpper = "FORM" Then
                                    frmVerifContaGBNovo.SetAvisos("[" & stringZLC & "]: Quantidade de dias menor que 15 depois da ligação    (*) Data Ligação: " & CStr(dateLigacao) & " ")
                                    frmVerifContaGBNovo.sInsereImpresao(18, strZona, strLivro, strConta, strRota, stringNome, strLeitura, CStr(dblLeitAnt), dblResiduoef, dblResiduoefetivo, intDiasAnalizeGeral, intDiasEntrada, intDiasLigacao, intDiasReligacao, intDiasAnalizeGeral, "Quantidade de dias menor que 15 depois da ligação    (*) Data Ligação: " & CStr(dateLigacao))
                                End If
                                dblTotalAvisos += 1
                                If strNao_Faturar_Menor_15_Dias = "S" Then bNaoFaturarMenor15Dias = True
                            ElseIf intDiasReligacao < 15 And dateReligacao <> CDate("2000-01-01") And gstrEmpresa_Sigla <> "SELRITRA" Then
                                ' Both the reconnection and the entry date must be under 15 days
                                ' for the error to count. For example, 10 days since reconnection
                                ' with 20 days since entry counts nothing.
                                If intDiasEntrada < 15 Then
                                    If strLocalProjeto.ToUpper = "FORM" Then
                                        frmVerifContaGBNovo.SetAvisos("[" & stringZLC & "]: Quantidade de dias menor que 15 depois da religação  (*) ")
                                        frmVerifContaGBNovo.sInsereImpresao(18, strZona, strLivro, strConta, strRota, stringNome, strLeitura, CStr(dblLeitAnt), dblResiduoef, dblResiduoefetivo, intDiasAnalizeGeral, intDiasEntrada, intDiasLigacao, intDiasReligacao, intDiasAnalizeGeral, "Quantidade de dias menor que 15 depois da religação  (*) ")
                                    End If
                                    dblTotalErros += 1
                                    If strNao_Faturar_Menor_15_Dias = "S" Then bNaoFaturarMenor15Dias = True
                                End If
                            End If
                            '----------------------------------------------------------------------------
                            If Not IsDBNull(rw.LEIT_ANT) And Len(Trim(rw.LEIT_ANT)) > 0 Then
                                ' Read again from the reading row. The FAT_QUANT rule can then
                                ' replace it.
                                dblLeitAnt = CDbl(IIf(IsDBNull(rw.LEIT_ANT), 0, rw.LEIT_ANT))
                                If strFaturamento = "S" Then
                                    dblLeitAnt = 0
                                End If
                                ' For disconnected or cut units, a blank current reading falls
                                ' back to the previous one, which gives zero consumption. Under
                                ' API, boolFaturarCustoDisponibilidade forces the previous reading
                                ' in, so the unit is still priced. Without it, a reading that did
                                ' not move is blanked, and the unit goes to the "no current
                                ' reading" branch.
                                If stringSituacao = "D" Or stringSituacao = "C" Then
                                    ' For D or C units, a blank stored reading falls back to the
                                    ' previous one. For example, a previous reading of 1200 with a
                                    ' blank current one gives 1200, so the reading did not move.
                                    dblLeitAtu = CDbl(IIf(IsDBNull(rw.LEIT_ATUAL) Or Len(Trim(rw.LEIT_ATUAL)) = 0, dblLeitAnt, rw.LEIT_ATUAL))

                                    If strLocalProjeto.ToUpper = "API" Then
                                        If boolFaturarCustoDisponibilidade Then
                                            ' Forcing the previous reading makes strLeitura
                                            ' non-blank, so the unit is priced. It uses its stored
                                            ' reading, or zero consumption when none is stored.
                                            strLeitura = CStr(dblLeitAnt)
                                        Else
                                            If dblLeitAtu = dblLeitAnt Then
                                                strLeitura = String.Empty
                                            End If
                                        End If
                                    ElseIf strLocalProjeto.ToUpper = "FORM" Then
                                        ' In FORM only the checkbox case changes strLeitura. An
                                        ' unmoved reading is not blanked here the way it is under
                                        ' API.
                                        If frmVerifContaGBNovo.chk_Faturamento_Normal_Individual_Faturar_Custo_Disponibilidade.CheckState = CheckState.Checked Then
                                            strLeitura = CStr(dblLeitAnt)
                                        End If
                                    End If
                                End If

                                ' Clearing the reading here keeps a unit under the 15-day rule out
                                ' of pricing, even after a forced value.
                                If bNaoFaturarMenor15Dias Then
                                    strLeitura = String.Empty
                                End If

                                ' When gstrProcessa_Desligado is "N", a disconnected unit is never
                                ' priced. Its blank reading sends it to the "no current reading"
                                ' branch.
                                If gstrProcessa_Desligado = "N" Then
                                    If stringSituacao = "D" Then
                                        strLeitura = String.Empty
                                    End If
                                End If

                                ' Both conditions are needed. strLeitura can be non-empty even
                                ' when bNaoFaturarMenor15Dias is set, if it came from a typed
                                ' reading.
                                If Len(Trim(strLeitura)) > 0 And Not bNaoFaturarMenor15Dias Then

                                    ' The stored reading is read again here for every situation,
                                    ' with the same fallback to the previous reading when it is
                                    ' blank.
                                    dblLeitAtu = CDbl(IIf(IsDBNull(rw.LEIT_ATUAL) Or Len(Trim(rw.LEIT_ATUAL)) = 0, dblLeitAnt, rw.LEIT_ATUAL))
                                    ' Reactive readings and the MEDIA value come from the reading
                                    ' row, with 0 for null.
                                    dblConsumoFP = CDbl(IIf(IsDBNull(rw.KVARH), 0, rw.KVARH))
                                    dblConsumoKvarh = CDbl(IIf(IsDBNull(rw.KVARHATUAL), 0, rw.KVARHATUAL))
                                    intTarifaMedia = CShort(IIf(IsDBNull(rw.MEDIA), 0, rw.MEDIA))
                                    stringZLC = strZona & "." & strLivro & "." & strConta
                                    ' The reading's own residue. It is compared with the unit
                                    ' record's residue just below.
                                    dblResiduoef = CDbl(IIf(IsDBNull(rw.RESIDUO), 0, rw.RESIDUO))
                                    ' The larger of the reading's own residue and the one from the
                                    ' unit record is used. For example, 50 and 300 give 300.
                                    If dblResiduoef <> dblResiduoefetivo Then
                                        If dblResiduoef < dblResiduoefetivo Then dblResiduoef = dblResiduoefetivo
                                    End If
                                    ' dblMesesGeral > 0 is what the later checks use to tell a
                                    ' unit with history from a new one.
                                    dblMidia = MediaMensal(strZona, strLivro, strConta, 12, intCodigoCliente, intNF, dblMesesGeral)
                                    ' A zero average with history gives a warning and leaves both
                                    ' band limits at 0. With no history, no warning is raised, and
                                    ' the band is computed from the zero average, giving 0 and 0.
                                    If dblMidia = 0 And dblMesesGeral > 0 Then
                                        If strLocalProjeto.ToUpper = "FORM" Then
                                            frmVerifContaGBNovo.SetAvisos("[" & stringZLC & "]: média não encontrada.")
                                            frmVerifContaGBNovo.sInsereImpresao(1, strZona, strLivro, strConta, strRota, stringNome, strLeitura, CStr(dblLeitAnt), dblResiduoef, dblResiduoefetivo, 0, 0, 0, 0, 0, "média não encontrada.")
                                        End If
                                        dblTotalAvisos += 1
                                    Else
                                        ' The band is the average plus or minus the configured
                                        ' percentage. For example, an average of 200 with 0.3
                                        ' gives 260 and 140.
                                        dblAcimaM = (dblMidia * dblPercentual) + dblMidia ' - Calcula a media mais essa taxa (Resultado Positivo)
                                        dblAbaixoM = dblMidia - (dblMidia * dblPercentual) ' - Calcula a media  menos essa taxa ( Resultado Negativo)
                                    End If

                                    ' The due day is compared with the day of the due date. For
                                    ' example, a stored day 10 against a due date on day 15 raises
                                    ' the warning.
                                    If strLocalProjeto.ToUpper = "API" Then
                                        ' Under API a different due day is only counted as a
                                        ' warning.
                                        If intDiaVenc <> dateVencimento.Day Then
                                            dblTotalAvisos += 1
                                        End If
                                    ElseIf strLocalProjeto.ToUpper = "FORM" Then
                                        ' In FORM the date picker's day is used, and the mismatch
                                        ' also goes to the print list.
                                        If intDiaVenc <> frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Vencimento.Value.Day Then
                                            frmVerifContaGBNovo.SetAvisos("[" & stringZLC & "]: o dia de vencimento é diferente do informado")
                                            frmVerifContaGBNovo.sInsereImpresao(2, strZona, strLivro, strConta, strRota, stringNome, strLeitura, CStr(dblLeitAnt), dblResiduoef, dblResiduoefetivo, 0, 0, 0, 0, 0, "o dia de vencimento é diferente do informado")
                                            dblTotalAvisos += 1
                                        End If
                                    End If

                                    ' A disconnected unit that still has a current reading is only
                                    ' a warning, and it is priced. A disconnected unit with a zero
                                    ' reading gets intCodigoCliente = 0. That skips the
                                    ' calculation, Update_4 and the totals, so nothing is saved
                                    ' for it here.
                                    If stringSituacao = "D" And dblLeitAtu <> 0 Then
                                        If strLocalProjeto.ToUpper = "FORM" Then
                                            frmVerifContaGBNovo.SetAvisos("[" & stringZLC & "]: unidade desligada, mas possui leitura.")
                                            frmVerifContaGBNovo.sInsereImpresao(3, strZona, strLivro, strConta, strRota, stringNome, strLeitura, CStr(dblLeitAnt), dblResiduoef, dblResiduoefetivo, 0, 0, 0, 0, 0, "unidade desligada, mas possui leitura.")
                                        End If
                                        dblTotalAvisos += 1
                                    ElseIf stringSituacao = "D" Then
                                        If strLocalProjeto.ToUpper = "FORM" Then
                                            frmVerifContaGBNovo.SetAvisos("[" & stringZLC & "]: a unidade consumidora está desligada.")
                                            frmVerifContaGBNovo.sInsereImpresao(6, strZona, strLivro, strConta, strRota, stringNome, strLeitura, CStr(dblLeitAnt), dblResiduoef, dblResiduoefetivo, 0, 0, 0, 0, 0, "a unidade consumidora está desligada.")
                                        End If
                                        ' Zeroing the client id skips pricing for this unit record
                                        ' only. The next unit record reads its own CONS_ID.
                                        intCodigoCliente = 0
                                    End If
                                    ' Calculo
                                    If intCodigoCliente > 0 Then
                                        ' A blank tariff is an error and stops pricing for this
                                        ' unit. A blank tension or a zero constant is reported,
                                        ' but the calculation still goes ahead.
                                        If Len(Trim(stringTA)) < 1 Then
                                            ' A blank tariff also skips Update_4, so the unit is
                                            ' neither saved with a consumption nor counted as
                                            ' effective.
                                            If strLocalProjeto.ToUpper = "FORM" Then
                                                frmVerifContaGBNovo.SetAvisos("[" & stringZLC & "]: a tarifa não consta no cadastro. (*)")
                                                frmVerifContaGBNovo.sInsereImpresao(9, strZona, strLivro, strConta, strRota, stringNome, strLeitura, CStr(dblLeitAnt), dblResiduoef, dblResiduoefetivo, 0, 0, 0, 0, 0, "a tarifa não consta no cadastro. (*)")
                                            End If
                                            dblTotalErros += 1
                                        Else

                                            If Len(Trim(stringTen)) < 1 Then
                                                If strLocalProjeto.ToUpper = "FORM" Then
                                                    frmVerifContaGBNovo.SetAvisos("[" & stringZLC & "]: a tensão não consta no cadastro.")
                                                    frmVerifContaGBNovo.sInsereImpresao(10, strZona, strLivro, strConta, strRota, stringNome, strLeitura, CStr(dblLeitAnt), dblResiduoef, dblResiduoefetivo, 0, 0, 0, 0, 0, "a tensão não consta no cadastro.")
                                                End If
                                                dblTotalAvisos += 1
                                            End If

                                            If dblConst = 0 Then
                                                If strLocalProjeto.ToUpper = "FORM" Then
                                                    frmVerifContaGBNovo.SetAvisos("[" & stringZLC & "]: a constante do medidor está zerada. (*)")
                                                    frmVerifContaGBNovo.sInsereImpresao(11, strZona, strLivro, strConta, strRota, stringNome, strLeitura, CStr(dblLeitAnt), dblResiduoef, dblResiduoefetivo, 0, 0, 0, 0, 0, "a constante do medidor está zerada. (*)")
                                                End If
                                                dblTotalErros += 1
                                            End If
                                            ' Irrigation units with the 3-channel meter setting
                                            ' add the irrigation channel's consumption to the main
                                            ' register, and the irrigation channel gets no
                                            ' residue. The white-tariff path passes a residue of 0
                                            ' as well.
                                            If intIrrigacaoAquicultura = 1 And GetConfig("fatura.Calculo.GD.Irrigante.Medidor3Canais", "S", Nothing, "") = "S" Then
                                                ' CalConsumoN receives the previous and current
                                                ' readings, constant, MEDIA value, keys, unit and
                                                ' client ids, residue, demand and a white-tariff
                                                ' flag. The main register uses the chosen residue,
                                                ' and the irrigation channel adds its own
                                                ' consumption with no residue.
                                                dblConsumoFaturado = CalConsumoN(dblLeitAnt, dblLeitAtu, dblConst, intTarifaMedia, strZona, strLivro, strConta, intCodigoCliente, intNF, dblResiduoef, dblDemandaContratada, 0)
                                                dblConsumoFaturado += CalConsumoN(dblGD_Ir_Rev, dblGD_Ir_Atu, dblConst, intTarifaMedia, strZona, strLivro, strConta, intCodigoCliente, intNF, 0, dblDemandaContratada, 0)
                                            ElseIf intTarifaBranca = 1 Then
                                                ' White-tariff units still get a total consumption
                                                ' from the main register, with residue 0. Their
                                                ' periods are computed separately further down.
                                                dblConsumoFaturado = CalConsumoN(dblLeitAnt, dblLeitAtu, dblConst, intTarifaMedia, strZona, strLivro, strConta, intCodigoCliente, intNF, 0, dblDemandaContratada, 0)
                                            Else
                                                ' The usual case: the main register with the larger
                                                ' of the two residues.
                                                dblConsumoFaturado = CalConsumoN(dblLeitAnt, dblLeitAtu, dblConst, intTarifaMedia, strZona, strLivro, strConta, intCodigoCliente, intNF, dblResiduoef, dblDemandaContratada, 0)
                                            End If

                                            ' With "Acima" checked, consumption is scaled to 27 or
                                            ' 33 days, and Arredondar is called with 0 decimal
                                            ' places. For example, 300 kWh over 25 days gives 300
                                            ' / 25 × 27 = 324, and 300 kWh over 36 days gives 300
                                            ' / 36 × 33 = 275.
                                            If strLocalProjeto.ToUpper = "FORM" Then
                                                If frmVerifContaGBNovo.chk_Faturamento_Normal_Acima.Checked Then
                                                    ' Below 27 days consumption is scaled up to 27, and
                                                    ' above 33 it is scaled down to 33. Inside the
                                                    ' window, or with the box unchecked, it is left as
                                                    ' computed.
                                                    If intDiasAnalizeGeral < intNumeroDiasPadraoF Then
                                                        dblConsumoFaturado = Arredondar(dblConsumoFaturado / intDiasAnalizeGeral * intNumeroDiasPadraoF, 0)
                                                    ElseIf intDiasAnalizeGeral > intNumeroDiasPadraoA Then
                                                        dblConsumoFaturado = Arredondar(dblConsumoFaturado / intDiasAnalizeGeral * intNumeroDiasPadraoA, 0)
                                                    End If
                                                End If
                                            End If
                                            ' The balance and the received kWh start at 0 for each
                                            ' priced unit. Only the generation branches below set
                                            ' them.
                                            dblSaldoAnterior = 0
                                            dblRecebidoAnterior = 0
                                            If intMicroGeracao = 1 Then
                                                ' Previous GD balance for this unit and billing
                                                ' month.
                                                dblSaldoAnterior = SaldoAnteriorGD(intCodigoCliente, intNF, strZona, strLivro, strConta, dataFaturamento)
                                                dblSaldoAnteriorFPonta = dblSaldoAnterior
                                                ' These are the minimum billable kWh by phase: M 30,
                                                ' B 50, T 100. Any other first letter leaves
                                                ' dblClasse at the value it already had.
                                                Select Case Left(Trim(stringFase), 1)
                                                    Case "M"
                                                        dblClasse = 30
                                                    Case "B"
                                                        dblClasse = 50
                                                    Case "T"
                                                        dblClasse = 100
                                                End Select
                                                ' This is the energy injected by the unit, read from
                                                ' the reverse register with its own residue.
                                                dblConsumoConexao = CalConsumoN(dblKWHReversoAnterior, dblKWHReversoAtual, dblConst, 0, strZona, strLivro, strConta, intCodigoCliente, intNF, dblKWHReversoRes, dblDemandaContratada, 0)
                                                ' The previous GD balance is added to the injected
                                                ' energy whenever the injection alone does not cover
                                                ' consumption above the minimum. For example, with
                                                ' consumption 250, minimum 50 and injection 150, 150
                                                ' is less than 200, so the balance is added.
                                                If dblConsumoFaturado >= dblClasse Then
                                                    If dblConsumoConexao < dblConsumoFaturado - dblClasse Then
                                                        dblConsumoConexao += dblSaldoAnterior
                                                    End If
                                                Else
                                                    dblConsumoConexao += dblSaldoAnterior
                                                End If

                                                ' The amount to offset is the consumption above the
                                                ' minimum. When consumption is at or below the
                                                ' minimum, it is the injected amount instead. The
                                                ' sign is dropped.
                                                If dblConsumoFaturado > dblClasse Then
                                                    dblTotalADescarregar = dblConsumoFaturado - dblClasse
                                                Else
                                                    dblTotalADescarregar = dblConsumoConexao
                                                End If

                                                ' A negative amount becomes positive. For example,
                                                ' −20 becomes 20.
                                                If dblTotalADescarregar < 0 Then dblTotalADescarregar *= -1

                                                ' When consumption is above the minimum,
                                                ' dblNParcialCC is the amount to offset. Otherwise
                                                ' it is 0 if that amount exceeds the minimum, or the
                                                ' minimum itself. For example, consumption 40,
                                                ' minimum 50 and injection 20 give an amount of 20,
                                                ' so dblNParcialCC becomes 50.
                                                If dblTotalADescarregar > dblClasse Then
                                                    If dblConsumoFaturado > dblClasse Then
                                                        dblNParcialCC = dblTotalADescarregar
                                                    Else
                                                        dblNParcialCC = 0
                                                    End If
                                                Else
                                                    If dblConsumoFaturado > dblClasse Then
                                                        dblNParcialCC = dblTotalADescarregar
                                                    Else
                                                        dblNParcialCC = dblClasse
                                                    End If
                                                End If
                                                ' The offset amount with its sign dropped. It is
                                                ' used for dblRedutorCC and passed to
                                                ' CalculaMesesAnterioresGD.
                                                dblConsumoFaturadoConexao = dblNParcialCC
                                                If dblConsumoFaturadoConexao < 0 Then dblConsumoFaturadoConexao *= -1

                                                ' Irrigation generators follow the same decision
                                                ' tree as the non-irrigation branch, with three
                                                ' differences. The remainder subtracts the
                                                ' compensated kWh instead of the amount to offset,
                                                ' its sign is dropped instead of being clamped to 0,
                                                ' and it is scaled with CInt without Truncate.
                                                If intIrrigacaoAquicultura = 1 Then
                                                    If dblConsumoConexao > dblConsumoFaturado - dblClasse Then
                                                        If dblConsumoFaturado > dblClasse Then
                                                            dblMediCo_VlrComp_TA = dblNParcialCC
                                                            If dblPorcentoConexaoDeposito > 0 Then
                                                                ' For example, a reverse difference of 300 with 200
                                                                ' compensated leaves 100. With a 40% link this
                                                                ' becomes 40.
                                                                dblMediCo_VlrComp_Remanescente = dblKWHReversoAtual - dblKWHReversoAnterior - dblMediCo_VlrComp_TA
                                                                If dblMediCo_VlrComp_Remanescente < 0 Then dblMediCo_VlrComp_Remanescente *= -1
                                                                ' CInt rounds to the nearest integer and sends
                                                                ' halves to the even number. For example, 105 × 50 /
                                                                ' 100 = 52.5 becomes 52.
                                                                intValorCompensado = CInt(dblMediCo_VlrComp_Remanescente * dblPorcentoConexaoDeposito / 100)
                                                                dblMediCo_VlrComp_Remanescente = intValorCompensado
                                                            Else
                                                                dblMediCo_VlrComp_Remanescente = dblKWHReversoAtual - dblKWHReversoAnterior - dblMediCo_VlrComp_TA
                                                            End If
                                                            ' The remainder becomes the balance held in
                                                            ' dblSaldoAnterior. The earlier balance survives in
                                                            ' dblSaldoAnteriorFPonta.
                                                            dblSaldoAnterior = dblMediCo_VlrComp_Remanescente
                                                        Else
                                                            ' When consumption is at or below the minimum,
                                                            ' nothing is compensated. With a percentage, the
                                                            ' whole reverse difference is scaled. Without one,
                                                            ' the difference plus the previous balance minus the
                                                            ' amount to offset is kept.
                                                            If dblPorcentoConexaoDeposito > 0 Then
                                                                dblMediCo_VlrComp_Remanescente = dblKWHReversoAtual - dblKWHReversoAnterior
                                                                intValorCompensado = CInt(dblMediCo_VlrComp_Remanescente * dblPorcentoConexaoDeposito / 100)
                                                                dblMediCo_VlrComp_Remanescente = intValorCompensado
                                                            Else
                                                                dblMediCo_VlrComp_Remanescente = dblKWHReversoAtual - dblKWHReversoAnterior + dblSaldoAnteriorFPonta - dblTotalADescarregar
                                                            End If
                                                            dblMediCo_VlrComp_TA = 0
                                                        End If
                                                    Else
                                                        If dblConsumoConexao > dblConsumoFaturado - dblClasse Then
                                                            dblMediCo_VlrComp_TA = dblConsumoFaturado - dblClasse
                                                            If dblMediCo_VlrComp_TA < 0 Then dblMediCo_VlrComp_TA *= -1
                                                            If dblConsumoFaturado < dblClasse Then
                                                                dblMediCo_VlrComp_Remanescente = dblConsumoConexao
                                                            Else
                                                                dblMediCo_VlrComp_Remanescente = dblConsumoConexao - dblMediCo_VlrComp_TA
                                                            End If
                                                        Else
                                                            dblMediCo_VlrComp_TA = dblConsumoConexao
                                                            dblMediCo_VlrComp_Remanescente = 0
                                                        End If
                                                    End If
                                                    ' Without a percentage, the reduction is the reverse
                                                    ' consumption recomputed with the constant and no
                                                    ' residue, minus the compensated kWh, plus the
                                                    ' previous balance, with the sign dropped. The
                                                    ' remainder is then set to 0.
                                                    If dblPorcentoConexaoDeposito = 0 Then
                                                        dblMediCo_VlrComp_Reducao = CalConsumoN(dblKWHReversoAnterior, dblKWHReversoAtual, dblConst, 0, strZona, strLivro, strConta, intCodigoCliente, intNF, 0, dblDemandaContratada, 0) - dblMediCo_VlrComp_TA + dblSaldoAnteriorFPonta
                                                        If dblMediCo_VlrComp_Reducao < 0 Then dblMediCo_VlrComp_Reducao *= -1
                                                        dblMediCo_VlrComp_Remanescente = 0
                                                    Else
                                                        ' With a positive remainder, the reduction is what
                                                        ' the previous balance and the injection leave after
                                                        ' the compensation and the remainder. Otherwise it
                                                        ' is the injection minus the compensated kWh, and
                                                        ' the remainder is cleared.
                                                        If dblMediCo_VlrComp_Remanescente > 0 Then
                                                            dblMediCo_VlrComp_Reducao = dblSaldoAnteriorFPonta + (dblKWHReversoAtual - dblKWHReversoAnterior - dblMediCo_VlrComp_TA - dblMediCo_VlrComp_Remanescente)
                                                        Else
                                                            dblMediCo_VlrComp_Reducao = dblConsumoConexao - dblMediCo_VlrComp_TA
                                                            dblMediCo_VlrComp_Remanescente = 0
                                                        End If
                                                    End If
                                                Else
                                                    ' dblMediCo_VlrComp_TA is the kWh compensated on
                                                    ' this bill and dblMediCo_VlrComp_Remanescente is
                                                    ' what is left of the injection. When
                                                    ' dblPorcentoConexaoDeposito is set, only that
                                                    ' percentage of the remainder is kept. For example,
                                                    ' a reverse difference of 300 with 200 to offset
                                                    ' leaves 100, and 40% of that is 40.
                                                    If dblConsumoConexao > dblConsumoFaturado - dblClasse Then
                                                        If dblConsumoFaturado > dblClasse Then
                                                            dblMediCo_VlrComp_TA = dblNParcialCC
                                                            If dblPorcentoConexaoDeposito > 0 Then
                                                                dblMediCo_VlrComp_Remanescente = dblKWHReversoAtual - dblKWHReversoAnterior - dblTotalADescarregar
                                                                If dblMediCo_VlrComp_Remanescente < 0 Then
                                                                    dblMediCo_VlrComp_Remanescente = 0
                                                                Else
                                                                    ' Truncate keeps 4 decimals, and CInt then rounds to
                                                                    ' an integer. For example, 101 × 33 / 100 = 33.33
                                                                    ' becomes 33. A negative remainder is set to 0 and
                                                                    ' not scaled.
                                                                    intValorCompensado = CInt(Truncate(dblMediCo_VlrComp_Remanescente * dblPorcentoConexaoDeposito / 100, 4))
                                                                    dblMediCo_VlrComp_Remanescente = intValorCompensado
                                                                End If
                                                            Else
                                                                ' Without a percentage the remainder is not clamped
                                                                ' here. The block after this one sets it to 0 in
                                                                ' that case.
                                                                dblMediCo_VlrComp_Remanescente = dblKWHReversoAtual - dblKWHReversoAnterior - dblTotalADescarregar
                                                            End If
                                                            ' As in the irrigation branch, the remainder becomes
                                                            ' the balance, while dblSaldoAnteriorFPonta keeps
                                                            ' the previous one.
                                                            dblSaldoAnterior = dblMediCo_VlrComp_Remanescente
                                                        Else
                                                            ' Consumption at or below the minimum compensates
                                                            ' nothing. With a percentage, the whole reverse
                                                            ' difference is scaled. For example, 105 × 50 / 100
                                                            ' = 52.5 becomes 52.
                                                            If dblPorcentoConexaoDeposito > 0 Then
                                                                dblMediCo_VlrComp_Remanescente = dblKWHReversoAtual - dblKWHReversoAnterior
                                                                intValorCompensado = CInt(dblMediCo_VlrComp_Remanescente * dblPorcentoConexaoDeposito / 100)
                                                                dblMediCo_VlrComp_Remanescente = intValorCompensado
                                                            Else
                                                                dblMediCo_VlrComp_Remanescente = dblKWHReversoAtual - dblKWHReversoAnterior - dblTotalADescarregar
                                                            End If
                                                            dblMediCo_VlrComp_TA = 0
                                                        End If
                                                    Else
                                                        If dblConsumoConexao > dblConsumoFaturado - dblClasse Then
                                                            dblMediCo_VlrComp_TA = dblConsumoFaturado - dblClasse
                                                            If dblMediCo_VlrComp_TA < 0 Then dblMediCo_VlrComp_TA *= -1
                                                            If dblConsumoFaturado < dblClasse Then
                                                                dblMediCo_VlrComp_Remanescente = dblConsumoConexao
                                                            Else
                                                                dblMediCo_VlrComp_Remanescente = dblConsumoConexao - dblMediCo_VlrComp_TA
                                                            End If
                                                        Else
                                                            dblMediCo_VlrComp_TA = dblConsumoConexao
                                                            dblMediCo_VlrComp_Remanescente = 0
                                                        End If
                                                    End If
                                                    ' With no percentage, the whole remainder stays as
                                                    ' balance. For example, a reverse difference of 300,
                                                    ' 200 compensated and a previous balance of 10 give
                                                    ' dblMediCo_VlrComp_Reducao = 110, and the remainder
                                                    ' becomes 0.
                                                    If dblPorcentoConexaoDeposito = 0 Then
                                                        dblMediCo_VlrComp_Reducao = dblKWHReversoAtual - dblKWHReversoAnterior - dblMediCo_VlrComp_TA + dblSaldoAnteriorFPonta
                                                        If dblMediCo_VlrComp_Reducao < 0 Then dblMediCo_VlrComp_Reducao *= -1
                                                        dblMediCo_VlrComp_Remanescente = 0
                                                    Else
                                                        ' Same rule as in the irrigation branch: a positive
                                                        ' remainder leaves the balance and injection minus
                                                        ' compensation and remainder. Otherwise the
                                                        ' reduction is injection minus compensation.
                                                        If dblMediCo_VlrComp_Remanescente > 0 Then
                                                            dblMediCo_VlrComp_Reducao = dblSaldoAnteriorFPonta + (dblKWHReversoAtual - dblKWHReversoAnterior - dblMediCo_VlrComp_TA - dblMediCo_VlrComp_Remanescente)
                                                        Else
                                                            dblMediCo_VlrComp_Reducao = dblConsumoConexao - dblMediCo_VlrComp_TA
                                                            dblMediCo_VlrComp_Remanescente = 0
                                                        End If
                                                    End If
                                                End If
                                                ' For a generator that is also a receiver, the
                                                ' credit available is the previous balance plus the
                                                ' kWh received plus its own injection. The
                                                ' compensated amount is the smaller of that credit
                                                ' and the consumption above the minimum. What is
                                                ' left of the credit carries forward.
                                                If bMicroGeracaoDistribuida Then
                                                    ' Object variables make the comparisons and
                                                    ' arithmetic below late-bound. The values they hold
                                                    ' are Doubles, so the results equal plain Double
                                                    ' arithmetic.
                                                    Dim objConsumoCompensar As Object = dblConsumoFaturado - dblClasse
                                                    Dim objCreditoDisponivel As Object = 0
                                                    ' The balance is fetched again here, replacing the
                                                    ' remainder the branch above stored in
                                                    ' dblSaldoAnterior.
                                                    dblSaldoAnterior = SaldoAnteriorGD(intCodigoCliente, intNF, strZona, strLivro, strConta, dataFaturamento)
                                                    ' The billing month goes to
                                                    ' Recalcula_Reverso_Recebido as a yyyyMM integer.
                                                    dblRecebidoAnterior = Recalcula_Reverso_Recebido(Convert.ToInt32(Format(dataFaturamento, "yyyyMM")), intNF, intCodigoCliente, "")
                                                    ' Raw reverse difference, with no constant and no
                                                    ' residue applied.
                                                    dblConsumoConexao = dblKWHReversoAtual - dblKWHReversoAnterior
                                                    objCreditoDisponivel = dblSaldoAnterior + dblRecebidoAnterior + dblConsumoConexao
                                                    ' COALESCE returns 0 when no link matches, so the
                                                    ' scaled remainder below is then 0.
                                                    dblMicroGeracaoAnterior = CDbl(GetValorTabela("", "", "", 0, "", " SELECT COALESCE(SUM(`mgd`.`valor`), 0) AS `valor` FROM `microgeracao_distribuida` `mgd` LEFT JOIN `uc_faturamento` `ucv` ON `ucv`.`id` = `mgd`.`unid_id_d` AND `ucv`.`cons_id` = `mgd`.`cons_id_d` WHERE COALESCE(`ucv`.`situacao`, 'I') NOT IN ('I', 'D') AND `mgd`.`unid_id` = " & intNF & " AND `mgd`.cons_id = " & intCodigoCliente & " AND `mgd`.`grupo` = 'B' AND `mgd`.`cons_id_d` = " & intCodigoCliente & ""))
                                                    ' Injection beyond the consumption to compensate is
                                                    ' scaled by the percentage linked to active
                                                    ' receivers with this same client id. For example,
                                                    ' consumption 250 with minimum 50 gives 200 to
                                                    ' compensate. An injection of 300 then leaves (300 −
                                                    ' 200) × 40 / 100 = 40, and a credit of 30 + 50 +
                                                    ' 300 = 380 compensates 200 and carries 180.
                                                    dblMediCo_VlrComp_Remanescente = CDbl(If(dblConsumoConexao < objConsumoCompensar, 0, (dblConsumoConexao - objConsumoCompensar) * dblMicroGeracaoAnterior / 100))
                                                    dblMediCo_VlrComp_TA = CDbl(If(objConsumoCompensar < objCreditoDisponivel, objConsumoCompensar, objCreditoDisponivel))
                                                    dblMediCo_VlrComp_Reducao = CDbl(objCreditoDisponivel - dblMediCo_VlrComp_TA)
                                                    ' dblSaldoAnteriorFPonta is set to the balance just
                                                    ' fetched. The save and the billed-consumption rules
                                                    ' use this value.
                                                    dblSaldoAnteriorFPonta = dblSaldoAnterior
                                                End If
                                                ' dblRedutorCC is the excess of
                                                ' dblConsumoFaturadoConexao over the phase minimum.
                                                ' It is set only when consumption exceeds the
                                                ' injected amount, and it is reset to 0 for each
                                                ' unit.
                                                If dblConsumoFaturado > dblConsumoConexao Then
                                                    Select Case Left(Trim(stringFase), 1)
                                                        Case "M"
                                                            If dblConsumoFaturadoConexao > 30 Then dblRedutorCC = dblConsumoFaturadoConexao - 30
                                                        Case "B"
                                                            If dblConsumoFaturadoConexao > 50 Then dblRedutorCC = dblConsumoFaturadoConexao - 50
                                                        Case "T"
                                                            If dblConsumoFaturadoConexao > 100 Then dblRedutorCC = dblConsumoFaturadoConexao - 100
                                                    End Select
                                                End If
                                                ' ANOMES_FAT is the billing month as yyyyMM, the
                                                ' same month passed to Recalcula_Reverso_Recebido.
                                                entidadeGDMovimentacao.ZONA = strZona
                                                entidadeGDMovimentacao.LIVRO = strLivro
                                                entidadeGDMovimentacao.CONTA = strConta
                                                entidadeGDMovimentacao.CONS_ID = intCodigoCliente
                                                entidadeGDMovimentacao.UNID_ID = intNF
                                                entidadeGDMovimentacao.CODIGO = 2
                                                entidadeGDMovimentacao.ANOMES_FAT = Convert.ToInt32(Format(dataFaturamento, "yyyyMM"))
                                                ' CalculaMesesAnterioresGD receives the keys,
                                                ' consumption, injection, dates, offset amount,
                                                ' white-tariff period readings, the current
                                                ' dblRedutorCC, the phase and the compensated kWh.
                                                dblMesesAnterioresCC = CalculaMesesAnterioresGD(strZona, strLivro, strConta, intCodigoCliente, intNF, dblConsumoFaturado, dblConsumoConexao, dateLeitura, dataFaturamento, dblConsumoFaturadoConexao, dblLeituraAtualPonta, dblLeituraAtualIntermediario, dblLeituraAtualForaPonta, intTarifaBranca, dblRedutorCC, stringFase, dblMediCo_VlrComp_TA)
                                                ' A result of zero or less from
                                                ' CalculaMesesAnterioresGD replaces dblRedutorCC.
                                                If dblMesesAnterioresCC <= 0 Then dblRedutorCC = dblMesesAnterioresCC
                                            End If

                                            ' Only generating units have reverse-register
                                            ' consumption. All other units keep 0 here.
                                            If intMicroGeracao = 1 Then
                                                ' dblKWHReverso is assigned only on this branch, and
                                                ' the value saved at 1099 comes from it. The
                                                ' calculation uses the reverse residue but passes a
                                                ' demand of 0.
                                                dblKWHReversoAtu = CalConsumoN(dblKWHReversoAnterior, dblKWHReversoAtual, dblConst, 0, strZona, strLivro, strConta, intCodigoCliente, intNF, dblKWHReversoRes, 0, 0)
                                                dblKWHReverso = dblKWHReversoAtu
                                            Else
                                                dblKWHReversoAtu = 0
                                            End If

                                            ' A unit that only receives credit takes the kWh
                                            ' received this month, sign dropped, and its balance
                                            ' from previous months.
                                            If bMicroGeracaoDistribuida And intMicroGeracao = 0 Then
                                                dblRecebidoAnterior = 0
                                                dblSaldoAnterior = 0
                                                ' Received kWh come from Recalcula_Reverso_Recebido
                                                ' for the billing month. A negative value is made
                                                ' positive, so −120 gives 120.
                                                dblKWHReversoAtu = Recalcula_Reverso_Recebido(Convert.ToInt32(Format(dataFaturamento, "yyyyMM")), intNF, intCodigoCliente, "")
                                                If dblKWHReversoAtu < 0 Then dblKWHReversoAtu *= -1
                                                dblSaldoAnterior = 0
                                                dblSaldoAnterior = SaldoAnteriorGD(intCodigoCliente, intNF, strZona, strLivro, strConta, dataFaturamento)
                                                dblSaldoAnteriorFPonta = dblSaldoAnterior
                                                dblRecebidoAnterior = dblKWHReversoAtu
                                            End If

                                            ' Compensação
                                            If bMicroGeracaoDistribuida And intMicroGeracao = 0 Then
                                                ' dblConsumoConexao was set to 0 for this unit at
                                                ' the start of the record loop, so here it becomes
                                                ' received plus balance. For example, 120 + 30 =
                                                ' 150.
                                                dblConsumoConexao += dblKWHReversoAtu + dblSaldoAnterior
                                                ' Receivers get their phase minimum here, because
                                                ' the generator branch that sets it was skipped for
                                                ' them.
                                                Select Case Left(Trim(stringFase), 1)
                                                    Case "M"
                                                        dblClasse = 30
                                                    Case "B"
                                                        dblClasse = 50
                                                    Case "T"
                                                        dblClasse = 100
                                                End Select

                                                ' Zero or negative consumption is replaced by the
                                                ' phase minimum before the credit is split.
                                                If dblConsumoFaturado <= 0 Then dblConsumoFaturado = dblClasse

                                                If dblConsumoFaturado > 0 Then
                                                    ' For example, consumption 250 with 150 of credit
                                                    ' differs by 100, which is above a minimum of 50.
                                                    ' dblNParcialCC = 150 − 250 = −100, and its sign is
                                                    ' dropped two lines down.
                                                    dblTotalADescarregar = dblConsumoFaturado - dblConsumoConexao
                                                    If dblTotalADescarregar < 0 Then dblTotalADescarregar *= -1
                                                    ' When consumption and credit differ by more than
                                                    ' the minimum, the partial amount is credit minus
                                                    ' consumption. Otherwise it is the consumption above
                                                    ' the minimum, or 0 when consumption is below the
                                                    ' minimum.
                                                    If dblTotalADescarregar > dblClasse Then
                                                        dblNParcialCC = dblConsumoConexao - dblConsumoFaturado
                                                    Else
                                                        dblNParcialCC = If(dblConsumoFaturado < dblClasse, 0, dblConsumoFaturado - dblClasse)
                                                        If dblNParcialCC < 0 Then dblConsumoConexao = dblNParcialCC * -1
                                                    End If
                                                    dblConsumoFaturadoConexao = dblNParcialCC
                                                    If dblConsumoFaturadoConexao < 0 Then dblConsumoFaturadoConexao *= -1
                                                    ' The compensated amount never exceeds the credit.
                                                    ' For example, consumption 250, minimum 50 and
                                                    ' credit 150 give min(200, 150) = 150. With
                                                    ' consumption 100 and the same credit, it is 100 −
                                                    ' 50 = 50, and the balance keeps 120 + 30 − 50 =
                                                    ' 100.
                                                    If dblConsumoConexao > dblConsumoFaturado Then
                                                        If dblConsumoFaturado > dblClasse Then
                                                            dblMediCo_VlrComp_TA = dblConsumoFaturado - dblClasse
                                                            If dblMediCo_VlrComp_TA < 0 Then dblMediCo_VlrComp_TA *= -1
                                                        Else
                                                            dblMediCo_VlrComp_TA = 0
                                                        End If
                                                    Else
                                                        dblMediCo_VlrComp_TA = If(dblConsumoFaturado < dblClasse, 0, dblConsumoFaturado - dblClasse)
                                                        If dblMediCo_VlrComp_TA > dblConsumoConexao Then
                                                            dblMediCo_VlrComp_TA = dblConsumoConexao
                                                            dblMediCo_VlrComp_Remanescente = 0
                                                        End If
                                                    End If
                                                    ' Below the minimum nothing is compensated, so the
                                                    ' whole credit, received plus balance, carries
                                                    ' forward. For example, 120 received and 30 of
                                                    ' balance give 150.
                                                    If dblConsumoFaturado < dblClasse Then
                                                        dblMediCo_VlrComp_Reducao = dblKWHReversoAtu + dblSaldoAnterior
                                                    Else
                                                        dblMediCo_VlrComp_Reducao = dblKWHReversoAtu + dblSaldoAnterior - dblMediCo_VlrComp_TA
                                                    End If
                                                Else
                                                    dblMediCo_VlrComp_Reducao = dblConsumoConexao
                                                End If

                                                ' Same dblRedutorCC rule as for generators, by phase
                                                ' minimum.
                                                If dblConsumoFaturado > dblConsumoConexao Then
                                                    Select Case Left(Trim(stringFase), 1)
                                                        Case "M"
                                                            If dblConsumoFaturadoConexao > 30 Then dblRedutorCC = dblConsumoFaturadoConexao - 30
                                                        Case "B"
                                                            If dblConsumoFaturadoConexao > 50 Then dblRedutorCC = dblConsumoFaturadoConexao - 50
                                                        Case "T"
                                                            If dblConsumoFaturadoConexao > 100 Then dblRedutorCC = dblConsumoFaturadoConexao - 100
                                                    End Select
                                                End If
                                                entidadeGDMovimentacao.ZONA = strZona
                                                entidadeGDMovimentacao.LIVRO = strLivro
                                                entidadeGDMovimentacao.CONTA = strConta
                                                entidadeGDMovimentacao.CONS_ID = intCodigoCliente
                                                entidadeGDMovimentacao.UNID_ID = intNF
                                                entidadeGDMovimentacao.CODIGO = 2
                                                entidadeGDMovimentacao.ANOMES_FAT = Convert.ToInt32(Format(dataFaturamento, "yyyyMM"))
                                                ' The keys set just above also serve as the delete
                                                ' filter. GD movement rows with code 2 for this unit
                                                ' and billing month are removed before
                                                ' CalculaMesesAnterioresGD runs.
                                                repositorioGDMovimentacao.Delete(entidadeGDMovimentacao)
                                                ' Runs after the Delete, with the receiver's own
                                                ' consumption, credit and compensated kWh.
                                                dblMesesAnterioresCC = CalculaMesesAnterioresGD(strZona, strLivro, strConta, intCodigoCliente, intNF, dblConsumoFaturado, dblConsumoConexao, dateLeitura, dataFaturamento, dblConsumoFaturadoConexao, dblLeituraAtualPonta, dblLeituraAtualIntermediario, dblLeituraAtualForaPonta, intTarifaBranca, dblRedutorCC, stringFase, dblMediCo_VlrComp_TA)
                                                If dblMesesAnterioresCC <= 0 Then dblRedutorCC = dblMesesAnterioresCC
                                            End If

                                            ' The irrigation channel is calculated without
                                            ' residue. This value feeds KWH_IRRIGANTE and the
                                            ' split at 1082.
                                            If intIrrigacaoAquicultura = 1 Then
                                                dblConsumoIrrigante = CalConsumoN(dblGD_Ir_Rev, dblGD_Ir_Atu, dblConst, 0, strZona, strLivro, strConta, intCodigoCliente, intNF, 0, dblDemandaContratada, 0)
                                            Else
                                                dblConsumoIrrigante = 0
                                            End If

                                            ' White-tariff units take each period from its own
                                            ' registers, constant and residue.
                                            If intTarifaBranca = 1 Then
                                                ' Each period uses its own constant and residue,
                                                ' with a MEDIA of 0, a demand of 0 and the
                                                ' white-tariff flag.
                                                dblConsumoPonta = CalConsumoN(dblLeituraAnteriorPonta, dblLeituraAtualPonta, dblConstantePT, 0, strZona, strLivro, strConta, intCodigoCliente, intNF, dblResiduoPonta, 0, intTarifaBranca)
                                                dblConsumoIntermediario = CalConsumoN(dblLeituraAnteriorIntermediario, dblLeituraAtualIntermediario, dblConstanteIT, 0, strZona, strLivro, strConta, intCodigoCliente, intNF, dblResiduoIntermediario, 0, intTarifaBranca)
                                                dblConsumoForaPonta = CalConsumoN(dblLeituraAnteriorForaPonta, dblLeituraAtualForaPonta, dblConstanteFPT, 0, strZona, strLivro, strConta, intCodigoCliente, intNF, dblResiduoForaPonta, 0, intTarifaBranca)
                                            Else
                                                dblConsumoPonta = 0
                                                dblConsumoIntermediario = 0
                                                dblConsumoForaPonta = 0
                                            End If

                                            ' And binds tighter than Or in VB, so this test has
                                            ' five separate alternatives, and any one of them is
                                            ' enough. The first is consumption outside the band
                                            ' while an average exists, the medidor does not start
                                            ' with the four-character Chr prefix, and the unit has
                                            ' history. The others are a current reading of 0, an
                                            ' average of 0 with history, a non-zero previous
                                            ' kvarh, and a disconnected unit with non-zero
                                            ' consumption. Adding brackets would change which
                                            ' units are written to the temporary table.
                                            If (dblConsumoFaturado > dblAcimaM Or dblConsumoFaturado < dblAbaixoM) And dblMidia <> 0 And Mid(stringMedidor, 1, 4) <> Chr(70) & Chr(42) & Chr(42) & Chr(42) And dblMesesGeral > 0 Or dblLeitAtu = 0 Or dblMidia = 0 And dblMesesGeral > 0 Or dblConsumoFP <> 0 Or stringSituacao = "D" And dblConsumoFaturado <> 0 Then
                                                ' Flagged units are written with their average,
                                                ' band, consumption, readings, kvarh and constant,
                                                ' each as dot-decimal text.
                                                entidadeTempFatB33.ZLC = strZona & "." & strLivro & "." & strConta
                                                entidadeTempFatB33.NOME = stringNome
                                                entidadeTempFatB33.ENDERECO = stringEndereco
                                                ' CStr uses the current culture. Swapping the comma
                                                ' for a dot keeps the value in the dot-decimal form
                                                ' expected downstream. For example, "12,5" becomes
                                                ' "12.5".
                                                entidadeTempFatB33.MEDIA = Replace(CStr(dblMidia), ",", ".")
                                                entidadeTempFatB33.ACIMAM = Replace(CStr(dblAcimaM), ",", ".")
                                                entidadeTempFatB33.ABAIXOM = Replace(CStr(dblAbaixoM), ",", ".")
                                                entidadeTempFatB33.CONSUMO = Replace(CStr(dblConsumoFaturado), ",", ".")
                                                entidadeTempFatB33.LEITANT = Replace(CStr(dblLeitAnt), ",", ".")
                                                entidadeTempFatB33.LEITATU = Replace(CStr(dblLeitAtu), ",", ".")
                                                entidadeTempFatB33.KVARHANT = Replace(CStr(dblConsumoFP), ",", ".")
                                                entidadeTempFatB33.KVARHATU = Replace(CStr(dblConsumoKvarh), ",", ".")
                                                entidadeTempFatB33.CONST = Replace(CStr(dblConst), ",", ".")
                                                entidadeTempFatB33.MEDIDOR = stringMedidor
                                                entidadeTempFatB33.OCORRENC = stringOcorrencia
                                                entidadeTempFatB33.ROTA = strRota
                                                entidadeTempFatB33.SITUACAO = stringSituacao

                                                ' Priced units use Insert. Units with a missing
                                                ' reading go through Insert_1 instead.
                                                repositorioTempFatB33.Insert(entidadeTempFatB33)
                                            End If

                                            ' This runs after the temporary-table insert above, so
                                            ' that row shows the calculated consumption. For
                                            ' medidores with the Chr prefix in situation L, the
                                            ' average checks below and the saved CONSUMO use the
                                            ' raw current reading instead.
                                            If Left(stringMedidor, 4) = Chr(70) & Chr(42) & Chr(42) & Chr(42) And stringSituacao = "L" Then
                                                dblConsumoFaturado = dblLeitAtu
                                            End If

                                            ' With no history (dblMesesGeral = 0) neither band
                                            ' warning is raised. When history exists but the
                                            ' average is 0, both limits stay 0, so any positive
                                            ' consumption also raises this warning.
                                            If dblConsumoFaturado > dblAcimaM And dblMesesGeral > 0 Then
                                                If strLocalProjeto.ToUpper = "FORM" Then
                                                    frmVerifContaGBNovo.SetAvisos("[" & stringZLC & "]: o consumo está acima da média.")
                                                    frmVerifContaGBNovo.sInsereImpresao(12, strZona, strLivro, strConta, strRota, stringNome, strLeitura, CStr(dblLeitAnt), dblResiduoef, dblResiduoefetivo, 0, 0, 0, 0, 0, "o consumo está acima da média.")
                                                End If
                                                dblTotalAvisos += 1
                                            End If

                                            ' Consumption below the lower limit, with history,
                                            ' counts a warning. It is not an error, and the unit
                                            ' is still saved.
                                            If dblConsumoFaturado < dblAbaixoM And dblMesesGeral > 0 Then
                                                If strLocalProjeto.ToUpper = "FORM" Then
                                                    frmVerifContaGBNovo.SetAvisos("[" & stringZLC & "]: o consumo está abaixo da média.")
                                                    frmVerifContaGBNovo.sInsereImpresao(13, strZona, strLivro, strConta, strRota, stringNome, strLeitura, CStr(dblLeitAnt), dblResiduoef, dblResiduoefetivo, 0, 0, 0, 0, 0, "o consumo está abaixo da média.")
                                                End If
                                                dblTotalAvisos += 1
                                            End If

                                            ' CalConsumoR receives the previous and current kvarh,
                                            ' the reactive constant and the demand.
                                            dblKvarh = CalConsumoR(dblConsumoFP, dblConsumoKvarh, dblConstanteFP, dblDemandaContratada)

                                            ' CalcularCFOP derives the CFOP from the class, and it
                                            ' is saved as CPOF.
                                            stringCFOP = CalcularCFOP(stringClasse)
                                            ' Billed consumption starts equal to the measured
                                            ' consumption, before compensation and the minimum.
                                            dblConsumoFaturado1 = dblConsumoFaturado
                                            ' Classes starting with "9" are passed to
                                            ' isBaixaRenda_Novo with the client, unit, reading
                                            ' date and class.
                                            If Left(stringClasse, 1) = "9" Then isBaixaRenda_Novo(intCodigoCliente, intNF, dateLeitura, stringClasse)

                                            If dblIntTrfFTemp > 0 Then
                                                dblAcimarg = (dblIntTrfFTemp - dblIntTrfPTemp) * dblConst
                                            Else
                                                dblIntTrfFTemp = 0
                                            End If
                                            ' A unit that generates and also receives is billed
                                            ' its consumption minus the compensated kWh, never
                                            ' below 0. The phase minimum is applied further down.
                                            If intMicroGeracao = 1 And bMicroGeracaoDistribuida Then
                                                If dblConsumoFaturado > 0 And dblMediCo_VlrComp_TA > 0 Then
                                                    dblConsumoFaturado1 = dblConsumoFaturado - dblMediCo_VlrComp_TA
                                                    If dblConsumoFaturado1 < 0 Then
                                                        dblConsumoFaturado1 = 0
                                                    End If
                                                End If
                                            Else
                                                ' For units with no generation link, the reverse and
                                                ' balance are zeroed here, so the compensation block
                                                ' below is skipped and the billed consumption equals
                                                ' the measured one.
                                                If intMicroGeracao = 0 And Not bMicroGeracaoDistribuida Then
                                                    dblKWHReversoAtu = 0
                                                    dblSaldoAnteriorFPonta = 0
                                                End If
                                                ' This compares consumption above the minimum with
                                                ' the reverse plus balance. For example, consumption
                                                ' 250, minimum 50, reverse 120 and balance 30: 200 >
                                                ' 150, so 250 − 150 = 100 is billed. With
                                                ' consumption 150, 100 ≤ 150, so only the minimum of
                                                ' 50 is billed.
                                                If dblConsumoFaturado > 0 And dblKWHReversoAtu + dblSaldoAnteriorFPonta > 0 Then
                                                    ' Consumption below the reverse energy alone bills
                                                    ' only the minimum. For example, 100 kWh used
                                                    ' against 150 injected bills 50 on a B unit.
                                                    If dblConsumoFaturado < dblKWHReversoAtu Then
                                                        dblConsumoFaturado1 = dblClasse
                                                    Else
                                                        If dblConsumoFaturado - dblClasse < dblKWHReversoAtu Then
                                                            dblConsumoFaturado1 = dblClasse
                                                        Else
                                                            If dblConsumoFaturado - dblClasse < dblKWHReversoAtu Then
                                                                dblConsumoFaturado1 = dblClasse
                                                            Else
                                                                If dblConsumoFaturado - dblClasse <= dblKWHReversoAtu + dblSaldoAnteriorFPonta Then
                                                                    dblConsumoFaturado1 = dblClasse
                                                                Else
                                                                    If dblConsumoFaturado - dblClasse > dblKWHReversoAtu + dblSaldoAnteriorFPonta Then
                                                                        dblConsumoFaturado1 = dblConsumoFaturado - (dblKWHReversoAtu + dblSaldoAnteriorFPonta)
                                                                    Else
                                                                        dblConsumoFaturado1 = dblConsumoFaturado - dblKWHReversoAtu
                                                                    End If
                                                                End If
                                                            End If
                                                        End If
                                                    End If
                                                End If
                                            End If

                                            ' For a unit generating for itself, the availability
                                            ' cost is set to the phase minimum when the billed
                                            ' consumption is below it. For example, an M unit
                                            ' billed 20 kWh gets 30. With white tariff, the sum of
                                            ' the three periods minus the reverse must also be
                                            ' below the minimum.
                                            If intMicroGeracao = 1 Then
                                                ' Only generating units in L, D or C get the
                                                ' availability cost. Other situations skip this
                                                ' block.
                                                If stringSituacao = "L" Or stringSituacao = "D" Or stringSituacao = "C" Then
                                                    Select Case Left(Trim(stringFase), 1)
                                                        Case "M"
                                                            If intTarifaBranca = 1 Then
                                                                If dblConsumoPonta + dblConsumoIntermediario + dblConsumoForaPonta - dblKWHReversoAtu < 30 Then
                                                                    If dblConsumoFaturado1 < 30 Then dblCustoConexao = 30
                                                                End If
                                                            Else
                                                                If dblConsumoFaturado1 < 30 Then dblCustoConexao = 30
                                                            End If
                                                        Case "B"
                                                            If intTarifaBranca = 1 Then
                                                                If dblConsumoPonta + dblConsumoIntermediario + dblConsumoForaPonta - dblKWHReversoAtu < 50 Then
                                                                    If dblConsumoFaturado1 < 50 Then dblCustoConexao = 50
                                                                End If
                                                            Else
                                                                If dblConsumoFaturado1 < 50 Then dblCustoConexao = 50
                                                            End If
                                                        Case "T"
                                                            If intTarifaBranca = 1 Then
                                                                If dblConsumoPonta + dblConsumoIntermediario + dblConsumoForaPonta - dblKWHReversoAtu < 100 Then
                                                                    If dblConsumoFaturado1 + dblAcimarg < 100 Then dblCustoConexao = 100
                                                                End If
                                                            Else
                                                                If dblConsumoFaturado1 + dblAcimarg < 100 Then dblCustoConexao = 100
                                                            End If
                                                        ' An unknown phase counts an error here and again in
                                                        ' the minimum block below, so a generating unit with
                                                        ' such a phase adds two errors.
                                                        Case Else
                                                            If strLocalProjeto.ToUpper = "FORM" Then
                                                                frmVerifContaGBNovo.SetAvisos("[" & stringZLC & "]: A fase de ligação está diferente de (M,B,T).")
                                                                frmVerifContaGBNovo.sInsereImpresao(14, strZona, strLivro, strConta, strRota, stringNome, strLeitura, CStr(dblLeitAnt), dblResiduoef, dblResiduoefetivo, 0, 0, 0, 0, 0, "A fase de ligação está diferente de (M,B,T).")
                                                            End If
                                                            dblTotalErros += 1
                                                    End Select
                                                End If
                                            End If

                                            If stringSituacao = "L" Or stringSituacao = "D" Or stringSituacao = "C" Or stringSituacao = "I" Then
                                                Select Case Left(Trim(stringFase), 1)
                                                    Case "M" ' monofásico
                                                        If dblConsumoFaturado1 < 30 Then dblConsumoFaturado1 = 30
                                                    Case "B" ' bifásico
                                                        If dblConsumoFaturado1 < 50 Then dblConsumoFaturado1 = 50
                                                    Case "T" ' trifásico
                                                        ' For trifásico the test includes dblAcimarg, as the
                                                        ' availability-cost test does.
                                                        If dblConsumoFaturado1 + dblAcimarg < 100 Then dblConsumoFaturado1 = 100
                                                    Case Else
                                                        If strLocalProjeto.ToUpper = "FORM" Then
                                                            frmVerifContaGBNovo.SetAvisos("[" & stringZLC & "]: A fase de ligação está diferente de (M,B,T).")
                                                            frmVerifContaGBNovo.sInsereImpresao(14, strZona, strLivro, strConta, strRota, stringNome, strLeitura, CStr(dblLeitAnt), dblResiduoef, dblResiduoefetivo, 0, 0, 0, 0, 0, "A fase de ligação está diferente de (M,B,T).")
                                                        End If
                                                        dblTotalErros += 1
                                                End Select
                                            End If

                                            ' A fixed factor, when set, wins. Otherwise it is
                                            ' cos(atan(kvarh / kWh)). For example, 75 kvarh over
                                            ' 100 kWh gives atan(0.75), whose cosine is 0.8. Zero
                                            ' consumption gives "1".
                                            If dblFPFIXO > 0 Then
                                                xCos = CStr(dblFPFIXO)
                                            ElseIf dblConsumoFaturado > 0 Then
                                                ' CStr follows the current culture, so a comma
                                                ' decimal is swapped for a dot when FP is saved.
                                                xCos = CStr(Math.Cos(Math.Atan(dblKvarh / (dblConsumoFaturado + dblAcimarg))))
                                            Else
                                                xCos = "1"
                                            End If

                                            ' When consumption covers the reverse plus the
                                            ' balance, the saved figure is the balance. Otherwise
                                            ' it is the consumption above the minimum. It is then
                                            ' raised to the phase minimum if consumption is above
                                            ' the minimum.
                                            If intMicroGeracao = 1 Or bMicroGeracaoDistribuida Then
                                                If bMicroGeracaoDistribuida Then
                                                    If dblConsumoFaturado >= dblKWHReversoAtu + dblSaldoAnteriorFPonta Then
                                                        dblMediCo_VlrComp_Disp_Comp_Saldo = dblSaldoAnteriorFPonta
                                                    Else
                                                        dblMediCo_VlrComp_Disp_Comp_Saldo = dblConsumoFaturado - dblClasse
                                                    End If
                                                Else
                                                    If dblConsumoFaturado >= dblKWHReversoAtu + dblSaldoAnteriorFPonta Then
                                                        dblMediCo_VlrComp_Disp_Comp_Saldo = dblSaldoAnteriorFPonta
                                                    Else
                                                        dblMediCo_VlrComp_Disp_Comp_Saldo = dblConsumoFaturado - dblClasse
                                                    End If
                                                End If
                                                ' When consumption exceeds the minimum, the figure
                                                ' is raised to the phase minimum. For example, 20 on
                                                ' an M unit becomes 30.
                                                If dblConsumoFaturado - dblClasse > 0 Then
                                                    Select Case Left(Trim(stringFase), 1)
                                                        Case "M"
                                                            If dblMediCo_VlrComp_Disp_Comp_Saldo < 30 Then dblMediCo_VlrComp_Disp_Comp_Saldo = 30
                                                        Case "B"
                                                            If dblMediCo_VlrComp_Disp_Comp_Saldo < 50 Then dblMediCo_VlrComp_Disp_Comp_Saldo = 50
                                                        Case "T"
                                                            If dblMediCo_VlrComp_Disp_Comp_Saldo < 100 Then dblMediCo_VlrComp_Disp_Comp_Saldo = 100
                                                    End Select
                                                End If
                                            Else
                                                dblMediCo_VlrComp_Disp_Comp_Saldo = 0
                                            End If

                                            ' Irrigation kWh billed is the whole irrigation
                                            ' consumption when the rest of the consumption exceeds
                                            ' the compensated amount. Otherwise it is consumption
                                            ' minus compensated. For example, consumption 300 and
                                            ' irrigation 100 with 150 compensated gives 100. With
                                            ' 250 compensated it gives 50.
                                            If intIrrigacaoAquicultura = 1 Then
                                                ' Late-bound Object arithmetic over Doubles, as in
                                                ' the receiver block above.
                                                Dim objDiferencaIrrigante As Object = dblConsumoFaturado - dblConsumoIrrigante
                                                If objDiferencaIrrigante > dblMediCo_VlrComp_TA Then
                                                    dblConsumoIrriganteFat = dblConsumoIrrigante
                                                Else
                                                    dblConsumoIrriganteFat = dblConsumoFaturado - dblMediCo_VlrComp_TA
                                                End If
                                            Else
                                                dblConsumoIrriganteFat = 0
                                            End If

                                            ' Every numeric field saved by Update_4 goes through
                                            ' the same comma-to-dot replacement.
                                            entidadeLeitmensal.CONSUMO = Replace(CStr(dblConsumoFaturado), ",", ".")
                                            entidadeLeitmensal.CONSUMOFAT = Replace(CStr(dblConsumoFaturado1), ",", ".")
                                            entidadeLeitmensal.CONSUMOKVARH = Replace(CStr(dblKvarh), ",", ".")
                                            entidadeLeitmensal.RESIDUO = Replace(CStr(dblResiduoef), ",", ".")
                                            entidadeLeitmensal.KVARH = Replace(CStr(dblConsumoFP), ",", ".")
                                            entidadeLeitmensal.KVARHATUAL = Replace(CStr(dblConsumoKvarh), ",", ".")
                                            ' KWH_REVERSO holds the generator's reverse
                                            ' consumption. It is 0 for all other units, since it
                                            ' is zeroed for each unit record.
                                            entidadeLeitmensal.KWH_REVERSO = Replace(CStr(dblKWHReverso), ",", ".")
                                            entidadeLeitmensal.KWH_REVERSO_FAT = Replace(CStr(dblMediCo_VlrComp_TA), ",", ".")
                                            entidadeLeitmensal.KWH_REVERSO_RES = Replace(CStr(dblKWHReversoRes), ",", ".")
                                            entidadeLeitmensal.KWH_REVERSO_MES_ANT = Replace(CStr(dblSaldoAnteriorFPonta), ",", ".")
                                            If dblSaldoAnterior > 0 Then entidadeLeitmensal.KWH_REVERSO_MES_ANT = Replace(CStr(dblSaldoAnteriorFPonta), ",", ".")
                                            ' KWH_RECEBIDO_FORA_PONTA is 0 unless a receiving
                                            ' branch set dblRecebidoAnterior.
                                            entidadeLeitmensal.KWH_RECEBIDO_FORA_PONTA = Replace(CStr(dblRecebidoAnterior), ",", ".")
                                            entidadeLeitmensal.KWH_IRRIGANTE = Replace(CStr(dblConsumoIrrigante), ",", ".")
                                            entidadeLeitmensal.KWH_IRRIGANTE_FAT = Replace(CStr(dblConsumoIrriganteFat), ",", ".")
                                            entidadeLeitmensal.KWH_IRRIGANTE_RES = Replace(CStr(dblGDFT), ",", ".")
                                            entidadeLeitmensal.KWH_PONTA = Replace(CStr(dblConsumoPonta), ",", ".")
                                            entidadeLeitmensal.KWH_INTERMEDIARIO = Replace(CStr(dblConsumoIntermediario), ",", ".")
                                            entidadeLeitmensal.KWH_FORA_PONTA = Replace(CStr(dblConsumoForaPonta), ",", ".")

                                            ' CUSTO_CONEXAO is 0 unless the availability-cost rule
                                            ' set it.
                                            entidadeLeitmensal.CUSTO_CONEXAO = Replace(CStr(dblCustoConexao), ",", ".")
                                            ' CONSTI is set only for white-tariff units. The
                                            ' entity is shared across the loop, so a value set for
                                            ' an earlier unit is still on it for later ones.
                                            If intTarifaBranca = 0 Then
                                                entidadeLeitmensal.CONST = Replace(CStr(dblConst), ",", ".")
                                                entidadeLeitmensal.CONSTFP = Replace(CStr(dblConstanteFP), ",", ".")
                                            Else
                                                entidadeLeitmensal.CONST = Replace(CStr(dblConstantePT), ",", ".")
                                                entidadeLeitmensal.CONSTI = Replace(CStr(dblConstanteIT), ",", ".")
                                                entidadeLeitmensal.CONSTFP = Replace(CStr(dblConstanteFPT), ",", ".")
                                            End If

                                            entidadeLeitmensal.CLASSE = stringClasse
                                            entidadeLeitmensal.DIAVENC = CStr(intDiaVenc)
                                            entidadeLeitmensal.TA = stringTA
                                            entidadeLeitmensal.CPOF = stringCFOP
                                            ' DT_LEITANT keeps the stored previous reading date. A
                                            ' typed date only replaces DT_LEIT.
                                            entidadeLeitmensal.DT_LEITANT = dateLeitRealAnterior
                                            ' API dates come from class fields, and FORM dates
                                            ' come from the date pickers.
                                            If strLocalProjeto.ToUpper = "API" Then
                                                entidadeLeitmensal.DT_APREST = dateApresenta
                                                entidadeLeitmensal.DT_FATURAMENTO = dateFaturamento
                                                entidadeLeitmensal.DT_VCTO = dateVencimento
                                                entidadeLeitmensal.DT_PROXIMA_LEIT = dateProximaLeitura
                                                entidadeLeitmensal.DT_VECTOPP = dateVencimentoPoderPublico
                                            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                                                entidadeLeitmensal.DT_APREST = frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Apresenta.Value
                                                entidadeLeitmensal.DT_FATURAMENTO = frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value
                                                entidadeLeitmensal.DT_VCTO = frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Vencimento.Value
                                                entidadeLeitmensal.DT_PROXIMA_LEIT = frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Proxima_Leitura.Value
                                                entidadeLeitmensal.DT_VECTOPP = frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Vencimentoo_Poder_Publico.Value
                                            End If
                                            entidadeLeitmensal.FP = Replace(xCos, ",", ".")
                                            entidadeLeitmensal.TENSAO = stringTen
                                            ' Separators are stripped from the document number.
                                            ' For example, "1.2/3-4" becomes "1234".
                                            entidadeLeitmensal.CPFCNPJ = Replace(Replace(Replace(stringCPFCNPJ, "-", ""), "/", ""), ".", "")
                                            entidadeLeitmensal.RGIE = strRGE
                                            entidadeLeitmensal.INSC = stringInscEstadual
                                            entidadeLeitmensal.BANCO = stringCodigoBanco
                                            entidadeLeitmensal.AGENCIA = stringAgencia
                                            entidadeLeitmensal.CONTACORRENTE = stringCC
                                            entidadeLeitmensal.FASE = stringFase
                                            ' Formatting with "000" and converting back gives the
                                            ' plain number. For example, 33 becomes "033" and then
                                            ' 33 again.
                                            entidadeLeitmensal.BANARREC = Convert.ToInt32(Format(intBanco, "000"))
                                            ' The client id and the zone/book/account keys are set
                                            ' last, just before Update_4 saves the row.
                                            entidadeLeitmensal.CONS_ID = intCodigoCliente
                                            entidadeLeitmensal.ZONA = strZona
                                            entidadeLeitmensal.LIVRO = strLivro
                                            entidadeLeitmensal.CONTA = strConta

                                            ' Update_4 writes every calculated field for this
                                            ' reading.
                                            repositorioLeitmensal.Update_4(entidadeLeitmensal)
                                            If stringSituacao = "D" Then
                                                dblTotalEfetivosDesligados += 1
                                            ElseIf stringSituacao = "L" Then
                                                dblTotalEfetivosLigados += 1
                                            ElseIf stringSituacao = "C" Then
                                                dblTotalEfetivosCortados += 1
                                            End If
                                        End If
                                    End If
                                Else
                                    ' A unit held back by the 15-day rule already got its message
                                    ' at 474, so it gets no "no current reading" warning here.
                                    If Not bNaoFaturarMenor15Dias Then
                                        If strLocalProjeto.ToUpper = "FORM" Then
                                            frmVerifContaGBNovo.SetAvisos("[" & stringZLC & "]: esta sem a leitura atual.")
                                            frmVerifContaGBNovo.sInsereImpresao(15, strZona, strLivro, strConta, strRota, stringNome, strLeitura, CStr(dblLeitAnt), dblResiduoef, dblResiduoefetivo, 0, 0, 0, 0, 0, "esta sem a leitura atual.")
                                            ' Enables the close button while the run continues.
                                            frmVerifContaGBNovo.btn_Faturamento_Normal_Fechar.Enabled = True
                                        End If
                                        dblTotalAvisos += 1
                                        dblTotalSemLeituraAtual += 1
                                    End If

                                    ' The unit is saved through Update_5, with only the reading,
                                    ' due day and dates, so it can be billed later.
                                    If strLocalProjeto.ToUpper = "API" Then
                                        ' Only the reading, due day and dates are saved, taken
                                        ' from class fields under API.
                                        entidadeLeitmensal.LEIT_ATUAL = strLeitura
                                        entidadeLeitmensal.DIAVENC = CStr(intDiaVenc)
                                        entidadeLeitmensal.DT_APREST = dateApresenta
                                        entidadeLeitmensal.DT_FATURAMENTO = dateFaturamento
                                        ' DT_LEITANT comes from the class field
                                        ' dateLeituraAnterior here, not from the reading row.
                                        entidadeLeitmensal.DT_LEITANT = dateLeituraAnterior
                                        entidadeLeitmensal.DT_VCTO = dateVencimento
                                        entidadeLeitmensal.DT_PROXIMA_LEIT = dateProximaLeitura
                                        entidadeLeitmensal.DT_VECTOPP = dateVencimentoPoderPublico
                                        entidadeLeitmensal.ZONA = strZona
                                        entidadeLeitmensal.LIVRO = strLivro
                                        entidadeLeitmensal.CONTA = strConta
                                    ElseIf strLocalProjeto.ToUpper = "FORM" Then
                                        entidadeLeitmensal.LEIT_ATUAL = strLeitura
                                        entidadeLeitmensal.DIAVENC = CStr(intDiaVenc)
                                        entidadeLeitmensal.DT_APREST = frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Apresenta.Value
                                        entidadeLeitmensal.DT_FATURAMENTO = frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value
                                        entidadeLeitmensal.DT_LEITANT = frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Leitura_Anterior.Value
                                        entidadeLeitmensal.DT_VCTO = frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Vencimento.Value
                                        entidadeLeitmensal.DT_PROXIMA_LEIT = frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Proxima_Leitura.Value
                                        entidadeLeitmensal.DT_VECTOPP = frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Vencimentoo_Poder_Publico.Value
                                        entidadeLeitmensal.ZONA = strZona
                                        entidadeLeitmensal.LIVRO = strLivro
                                        entidadeLeitmensal.CONTA = strConta
                                    End If
                                    repositorioLeitmensal.Update_5(entidadeLeitmensal)

                                    ' Disconnected and inactive units are not listed in the
                                    ' temporary table when they lack a current reading.
                                    If stringSituacao <> "D" And stringSituacao <> "I" Then
                                        entidadeTempFatB33.ZLC = strZona & "." & strLivro & "." & strConta
                                        entidadeTempFatB33.NOME = stringNome
                                        entidadeTempFatB33.ENDERECO = stringEndereco
                                        entidadeTempFatB33.MEDIA = Replace(CStr(0), ",", ".")
                                        entidadeTempFatB33.ACIMAM = Replace(CStr(0), ",", ".")
                                        entidadeTempFatB33.ABAIXOM = Replace(CStr(0), ",", ".")
                                        entidadeTempFatB33.CONSUMO = Replace(CStr(0), ",", ".")
                                        entidadeTempFatB33.LEITANT = Replace(CStr(dblLeitAnt), ",", ".")
                                        entidadeTempFatB33.LEITATU = Replace(CStr(0), ",", ".")
                                        entidadeTempFatB33.CONST = Replace(CStr(0), ",", ".")
                                        entidadeTempFatB33.MEDIDOR = stringMedidor
                                        entidadeTempFatB33.OCORRENC = stringOcorrencia
                                        entidadeTempFatB33.ROTA = strRota
                                        entidadeTempFatB33.SITUACAO = stringSituacao

                                        ' Insert_1 is used for rows that have no priced
                                        ' consumption.
                                        repositorioTempFatB33.Insert_1(entidadeTempFatB33)
                                    End If
                                End If
                            Else
                                ' The error and the "no previous reading" counters only change in
                                ' FORM mode.
                                If strLocalProjeto.ToUpper = "FORM" Then
                                    frmVerifContaGBNovo.SetAvisos("[" & stringZLC & "]: esta sem a leitura anterior. (*)")
                                    frmVerifContaGBNovo.sInsereImpresao(16, strZona, strLivro, strConta, strRota, stringNome, strLeitura, CStr(dblLeitAnt), dblResiduoef, dblResiduoefetivo, 0, 0, 0, 0, 0, "esta sem a leitura anterior. (*)")
                                    dblTotalErros += 1
                                    dblTotalSemLeituraAnterior += 1
                                End If
                                If strLocalProjeto.ToUpper = "API" Then
                                    entidadeLeitmensal.LEIT_ATUAL = strLeitura
                                    If gstrProcessa_Desligado = "N" Then
                                        If stringSituacao = "D" Or stringSituacao = "I" Then entidadeLeitmensal.LEIT_ATUAL = " "
                                    Else
                                        If stringSituacao = "I" Or stringSituacao = "N" Then entidadeLeitmensal.LEIT_ATUAL = " "
                                    End If
                                    entidadeLeitmensal.DIAVENC = CStr(intDiaVenc)
                                    entidadeLeitmensal.DT_APREST = dateApresenta
                                    entidadeLeitmensal.DT_FATURAMENTO = dateFaturamento
                                    entidadeLeitmensal.DT_LEITANT = dateLeituraAnterior
                                    entidadeLeitmensal.DT_VCTO = dateVencimento
                                    entidadeLeitmensal.DT_PROXIMA_LEIT = dateProximaLeitura
                                    entidadeLeitmensal.DT_VECTOPP = dateVencimentoPoderPublico
                                    entidadeLeitmensal.ZONA = strZona
                                    entidadeLeitmensal.LIVRO = strLivro
                                    entidadeLeitmensal.CONTA = strConta
                                ElseIf strLocalProjeto.ToUpper = "FORM" Then
                                    entidadeLeitmensal.LEIT_ATUAL = strLeitura
                                    If gstrProcessa_Desligado = "N" Then
                                        If stringSituacao = "D" Or stringSituacao = "I" Then entidadeLeitmensal.LEIT_ATUAL = " "
                                    Else
                                        If stringSituacao = "I" Or stringSituacao = "N" Then entidadeLeitmensal.LEIT_ATUAL = " "
                                    End If
                                    entidadeLeitmensal.DIAVENC = CStr(intDiaVenc)
                                    entidadeLeitmensal.DT_APREST = frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Apresenta.Value
                                    entidadeLeitmensal.DT_FATURAMENTO = frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Faturamento.Value
                                    entidadeLeitmensal.DT_LEITANT = frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Leitura_Anterior.Value
                                    entidadeLeitmensal.DT_VCTO = frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Vencimento.Value
                                    entidadeLeitmensal.DT_PROXIMA_LEIT = frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Proxima_Leitura.Value
                                    entidadeLeitmensal.DT_VECTOPP = frmVerifContaGBNovo.dtp_Faturamento_Normal_Data_Vencimentoo_Poder_Publico.Value
                                    entidadeLeitmensal.ZONA = strZona
                                    entidadeLeitmensal.LIVRO = strLivro
                                    entidadeLeitmensal.CONTA = strConta
                                End If
                                ' Saves the reading text, due day and dates for the unit with no
                                ' previous reading.
                                repositorioLeitmensal.Update_5(entidadeLeitmensal)

                                ' A unit without a previous reading is always listed, whatever its
                                ' situation. Every value is 0 except the medidor, occurrence,
                                ' route and situation.
                                entidadeTempFatB33.ZLC = strZona & "." & strLivro & "." & strConta
                                entidadeTempFatB33.NOME = stringNome
                                entidadeTempFatB33.ENDERECO = stringEndereco
                                entidadeTempFatB33.MEDIA = Replace(CStr(0), ",", ".")
                                entidadeTempFatB33.ACIMAM = Replace(CStr(0), ",", ".")
                                entidadeTempFatB33.ABAIXOM = Replace(CStr(0), ",", ".")
                                entidadeTempFatB33.CONSUMO = Replace(CStr(0), ",", ".")
                                entidadeTempFatB33.LEITANT = Replace(CStr(0), ",", ".")
                                entidadeTempFatB33.LEITATU = Replace(CStr(0), ",", ".")
                                entidadeTempFatB33.CONST = Replace(CStr(0), ",", ".")
                                entidadeTempFatB33.MEDIDOR = stringMedidor
                                entidadeTempFatB33.OCORRENC = stringOcorrencia
                                entidadeTempFatB33.ROTA = strRota
                                entidadeTempFatB33.SITUACAO = stringSituacao

                                repositorioTempFatB33.Insert_1(entidadeTempFatB33)
                            End If
                        Next rw1

                    Else ' unidade consumidora sem cadastro no faturamento

                        ' The "not found" error is counted only in FORM. intCodigoCliente = 0
                        ' marks the unit as not priced.
                        If strLocalProjeto.ToUpper = "FORM" Then
                            frmVerifContaGBNovo.SetAvisos("[" & stringZLC & "]: unidade consumidora não encontrada. (*)")
                            frmVerifContaGBNovo.sInsereImpresao(17, strZona, strLivro, strConta, strRota, stringNome, strLeitura, CStr(dblLeitAnt), dblResiduoef, dblResiduoefetivo, 0, 0, 0, 0, 0, "unidade consumidora não encontrada. (*)")
                            dblTotalErros += 1
                        End If
                        intCodigoCliente = 0
                    End If

                    ' After each reading, FORM steps the progress bar and refreshes the five
                    ' counters.
                    If strLocalProjeto.ToUpper = "FORM" Then
                        ' Incrementa a Progress Bar
                        BarraProgresso(frmVerifContaGBNovo.ProgressBar, frmVerifContaGBNovo.lblPerc, frmVerifContaGBNovo.lblInfo, 1, 0, "")
                        ' DoEvents lets the form repaint and handle input between readings, which
                        ' keeps the progress bar and counters current during long runs.
                        Application.DoEvents()

                        ' Refresh repaints each box right away rather than waiting for the next
                        ' paint cycle.
                        frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Efetivos_Ligados.Text = CStr(dblTotalEfetivosLigados)
                        frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Efetivos_Ligados.Refresh()

                        frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Efetivos_Desligados.Text = CStr(dblTotalEfetivosDesligados)
                        frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Efetivos_Desligados.Refresh()

                        frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Efetivos_Cortados.Text = CStr(dblTotalEfetivosCortados)
                        frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Efetivos_Cortados.Refresh()

                        frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Erros.Text = CStr(dblTotalErros)
                        frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Erros.Refresh()

                        frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Avisos.Text = CStr(dblTotalAvisos)
                        frmVerifContaGBNovo.txt_Faturamento_Normal_Total_Avisos.Refresh()

                        Application.DoEvents()
                    End If
                Next rw
            Else
                AnalizarFaturaNormal = False
            End If

            ' - Exibi os avisos
            If strLocalProjeto.ToUpper = "FORM" Then
                ' The summary lists readings, readings without current or previous reading,
                ' processed units, warnings and errors, each padded to five digits. For example,
                ' 42 shows as 00042.
                frmVerifContaGBNovo.SetAvisos(" ")
                frmVerifContaGBNovo.SetAvisos("  Total de leituras no arquivo  : " & Format(dblTotalLeituras, "00000"))
                frmVerifContaGBNovo.SetAvisos("  Total Sem Leitura Atual       : " & Format(dblTotalSemLeituraAtual, "00000"))
                frmVerifContaGBNovo.SetAvisos("  Total Sem Leitura Anterior    : " & Format(dblTotalSemLeituraAnterior, "00000"))
                frmVerifContaGBNovo.SetAvisos("  Total de leituras processadas : " & Format(dblTotalEfetivosLigados + dblTotalEfetivosDesligados + dblTotalEfetivosCortados, "00000"))
                frmVerifContaGBNovo.SetAvisos("  Total de Avisos               : " & Format(dblTotalAvisos, "00000"))
                frmVerifContaGBNovo.SetAvisos("  Total de Erros                : " & Format(dblTotalErros, "00000"))
                frmVerifContaGBNovo.SetAvisos(" ")
                ' The closing message depends only on whether errors and warnings were counted.
                If dblTotalErros = 0 And dblTotalAvisos = 0 Then
                    frmVerifContaGBNovo.SetAvisos("  Processo finalizado com sucesso.")
                ElseIf dblTotalErros = 0 And dblTotalAvisos > 0 Then
                    frmVerifContaGBNovo.SetAvisos("  Processo finalizado com sucesso. Os erros encontrados")
                    frmVerifContaGBNovo.SetAvisos("  não impedem o processamento das faturas.")
                ElseIf dblTotalErros > 0 Then
                    frmVerifContaGBNovo.SetAvisos("  Processo finalizado com Erros. Corriga-os erros antes")
                    frmVerifContaGBNovo.SetAvisos("  de passar para o processamento da faturas.")
                End If
                frmVerifContaGBNovo.SetAvisos(" ")
                frmVerifContaGBNovo.Cursor = Cursors.Default
                ' habilita os botões para a próxima operação
                If dblTotalErros = 0 And (dblTotalAvisos = 0 Or dblTotalAvisos > 0) Then
                    frmVerifContaGBNovo.LigDesBotoes(True, True, True, True, True, True, True)
                    frmVerifContaGBNovo.LigDesCampo(True, True)
                    frmVerifContaGBNovo.btn_Faturamento_Normal_Imprimir.Focus()
                Else
                    ' The constant test uses bConst from the last unit processed. An earlier unit
                    ' with a zero constant does not change which buttons come back.
                    If bConst Then
                        ' With errors and a non-zero last constant, the "Acima" box decides
                        ' whether the third and fourth buttons come back.
                        If frmVerifContaGBNovo.chk_Faturamento_Normal_Acima.Checked Then
                            frmVerifContaGBNovo.LigDesBotoes(True, True, True, True, True, True, True)
                        Else
                            frmVerifContaGBNovo.LigDesBotoes(True, True, False, False, True, True, True)
                        End If
                        frmVerifContaGBNovo.LigDesCampo(True, True)
                        frmVerifContaGBNovo.btn_Faturamento_Normal_Imprimir.Focus()
                    Else
                        ' With errors and a zero last constant, a message box is shown, only part
                        ' of the buttons come back and focus goes to Analizar.
                        MessageBox.Show("Existe unidade(s) consumidora(s) sem a constante!Favor verificar os avisos para ver qual é a unidade consumidora.", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        frmVerifContaGBNovo.LigDesBotoes(True, False, False, False, True, True, True)
                        frmVerifContaGBNovo.LigDesCampo(True, True)
                        frmVerifContaGBNovo.btn_Faturamento_Normal_Analizar.Focus()
                    End If
                End If
                ' DoEvents lets the form show its final state before the method returns.
                Application.DoEvents()
            End If
            ' True means the run finished. Counted errors and warnings do not change this result.
            AnalizarFaturaNormal = True

        Catch ex As Exception
            ' In FORM the exception is shown, the cursor is restored and the buttons and fields
            ' are enabled again. Any readings already saved stay saved.
            If UCase(strLocalProjeto) = "FORM" Then
                frmVerifContaGBNovo.Cursor = Cursors.Default
                frmVerifContaGBNovo.LigDesBotoes(True, False, False, False, True, True, True)
                frmVerifContaGBNovo.LigDesCampo(True, True)
                MessageBox.Show(ex.Message, "Informação", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            ' Any exception, in either mode, gives False.
            AnalizarFaturaNormal = False
        End Try
    End Function
End Class
