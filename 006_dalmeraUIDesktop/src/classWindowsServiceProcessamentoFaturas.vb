' Pulls newly issued and newly paid invoices from the billing repositories and publishes each one
' as a JSON message on a RabbitMQ queue. Configuration keys act as high-water marks, so each run
' only picks up rows past the last one sent. EnviarFaturas runs the group A pass and then the
' group B pass. Each pass reads its last invoice number, builds a SQL filter fragment, flattens
' every returned invoice with its linked consumer-unit, consumer and class records into one flat
' entity, and sends it. EnviarFaturasPagas does the same for payments, keyed by a stored date.
' Marks are written only after a loop completes, so a failure leaves the mark in place and the
' next run resends from there.
Imports dalmera.ENTIDADE
Imports dalmera.BLL
Imports dalmera.BLL.RegraNegocio
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE.classAUX
Imports CrystalDecisions.Shared
Imports Newtonsoft.Json
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

''' <summary>
''' Has no fields. Every method creates its own repositories, entities and RabbitMQ sender on each
''' call. Calls therefore share state only through the configuration keys they read and write, and
''' through the globals vUsuario and gstrReaviso_na_fatura.
''' </summary>
Public Class classWindowsServiceProcessamentoFaturas

    ''' <summary>
    ''' Sends one message per paid invoice found from the date stored under the paid-invoice
    ''' configuration key. The stored text is parsed with Convert.ToDateTime, so an empty or
    ''' non-date value throws, and nothing here catches it. When rows come back, each is sent and
    ''' the key is then rewritten with today's short date. With no rows the key is left alone, so
    ''' the same start date is used again on the next run.
    ''' </summary>
    Public Sub EnviarFaturasPagas()
        ' One DTO is reused for every row. It is serialized right after its two fields are set, so
        ' each message carries only that row's number and payment date.
        Dim dto As New DTO.dtoEnviarFaturasPagas

        Dim entNf As New entidadeNf
        Dim repNf As New repositorioNf

        Dim rabbitMQ As New regraNegocioRabbitMQ

        ' The filter entity carries only the payment date. How that date bounds the result is
        ' decided inside Select_24.
        entNf.DATAPAG = Convert.ToDateTime(GetConfig("data.servico.enviar.faturas.pagas.site", Nothing, Nothing, ""))

        Dim ListaNf = repNf.Select_24(entNf)

        ' An empty result skips both the sending and the date update below.
        If ListaNf.Count <> 0 Then

            For Each nfPaga As entidadeNf In ListaNf

                dto.NUMNF = nfPaga.NUMNF
                dto.DATAPAG = nfPaga.DATAPAG

                ' The payload holds just NUMNF and DATAPAG. The JSON is taken at the moment of the
                ' call, so overwriting the DTO on the next pass does not alter messages already
                ' sent.
                rabbitMQ.Send(JsonConvert.SerializeObject(dto), "task_enviar_faturas_pagas")
            Next

            ' Written with ToShortDateString and read back with Convert.ToDateTime, and both
            ' follow the current culture. The writing and reading runs must use matching regional
            ' settings for the stored text to parse. The mark is today's date, not the latest
            ' DATAPAG among the rows sent.
            SetConfig("data.servico.enviar.faturas.pagas.site", "STRING", Date.Now.ToShortDateString, "", "", 0)
        End If
    End Sub

    ''' <summary>
    ''' Group A always runs before group B. Each pass traps and traces its own exceptions, so a
    ''' failure in group A does not stop group B from running.
    ''' </summary>
    Public Sub EnviarFaturas()
        EnviarFaturasGrupoA()
        EnviarFaturasGrupoB()
    End Sub

    ''' <summary>
    ''' Thin entry point for the group A pass; all of its work is in GeraFaturaGrupoA.
    ''' </summary>
    Private Sub EnviarFaturasGrupoA()
        GeraFaturaGrupoA()
    End Sub

    ''' <summary>
    ''' Thin entry point for the group B pass; all of its work is in GeraFaturaGrupoB.
    ''' </summary>
    Private Sub EnviarFaturasGrupoB()
        GeraFaturaGrupoB()
    End Sub


    ''' <summary>
    ''' Publishes every group A invoice whose NUMNF is above the number stored under
    ''' ultima.nf.grupo.a.site. For each row it reads plain columns with DBNull defaults and pulls
    ''' measured, tariff and tax values out of the ITENSSERV text by item code. It then copies
    ''' everything into one entidadeTempFaturaA and sends its JSON to task_enviar_faturas_grupoA.
    ''' After the loop, the last NUMNF seen becomes the new mark. Any exception ends the pass, is
    ''' written to Trace, and leaves the mark unchanged.
    ''' </summary>
    Private Sub GeraFaturaGrupoA()
        Dim entNfFiltro As New entidadeNf
        Dim repNF As New repositorioNf
        ' A single instance is reused for all rows. Every property this method sets is assigned
        ' unconditionally on each pass before serialization, so none of those values carry over
        ' from the previous row.
        Dim entTempFAtA As New entidadeTempFaturaA
        Dim repTempFAtA As New repositorioTempFaturaA
        Dim entTempHistFAtA As New entidadeTempHistFaturaA
        Dim repTempHistFAtA As New repositorioTempHistFaturaA
        ' Passed to BuscaBandeira on every row and never reset in this method, so whatever that
        ' call leaves in it is what the next row's call receives.
        Dim ultimoVencto As DateTime
        Dim bandeira, UnidId As Integer
        Dim rabbitMQ As New regraNegocioRabbitMQ
        ' Declared outside the loop so that it still holds the NUMNF of the last row when the loop
        ' ends; that value becomes the new stored mark.
        Dim nfNumNf As Double

        Dim arrStatus(3) As String
        Dim mestraA4 As Integer = 0
        Dim mestraA2 As Integer = 0
        Dim medidaA1 As Integer = 0
        Dim mestraAS As Integer = 0

        Try

            arrStatus(0) = 0
            arrStatus(1) = 0
            arrStatus(2) = 0
            arrStatus(3) = 0


            ' The general invoice message comes from configuration. A blank value or the text -1
            ' counts as no message and is cleared just below.
            Dim strMensagem As String = GetConfig("fatura.mensagem", Nothing, Nothing, "")

            Dim UltNf As Double = Convert.ToDouble(GetConfig("ultima.nf.grupo.a.site", Nothing, Nothing, ""))

            If Len(Trim(strMensagem)) = 0 Or strMensagem = "-1" Then
                strMensagem = String.Empty
            End If

            Dim strGrupoA As String = "'A'"

            ' Builds an extra WHERE fragment: the mark is concatenated as a number and the group
            ' as a quoted literal. For example, mark 1500 gives AND FATURAS.NUMNF > 1500 AND
            ' FATURAS.GRUPO = 'A'.
            Dim strsql As String = "  AND FATURAS.NUMNF > " & UltNf
            strsql &= "  AND FATURAS.GRUPO = " & strGrupoA
            ' The fragment reaches SelectOthersTables_7 through the TA property of the filter
            ' entity.
            entNfFiltro.TA = strsql

            Dim listaNf = repNF.SelectOthersTables_7(entNfFiltro)

            If listaNf.Count <> 0 Then

                ' Most reads below follow one pattern: IIf tests for DBNull and substitutes a
                ' default, and the Object result is converted implicitly on assignment. IIf
                ' evaluates both branches. If a linked record such as entidadeUCFATURAMENTO is
                ' Nothing, its property access throws before the DBNull test can apply.
                For Each entNf As entidadeNf In listaNf

                    Dim nfConId As Integer = IIf(IsDBNull(entNf.CONS_ID), 0, entNf.CONS_ID)
                    nfNumNf = IIf(IsDBNull(entNf.NUMNF), 0, entNf.NUMNF)
                    Dim nfCfop As Double = IIf(IsDBNull(entNf.CFOP), 0, entNf.CFOP)
                    ' Len applied to a Double returns its storage size of 8, so this test holds
                    ' for every row and the CFOP is always divided by 1000. For example, 5102 is
                    ' sent as 5.102.
                    If Len(nfCfop) >= 3 Then nfCfop = nfCfop / 1000
                    ' Zone, book, account and route are zero-padded to 3, 2, 6 and 8 digits. For
                    ' example, a zone of 7 becomes 007, and a null route becomes eight zeros.
                    Dim nfZona As String = VB6.Format(IIf(IsDBNull(entNf.ZONA), "0", entNf.ZONA), "000")
                    Dim nfLivro As String = VB6.Format(IIf(IsDBNull(entNf.LIVRO), "0", entNf.LIVRO), "00")
                    Dim nfConta As String = VB6.Format(IIf(IsDBNull(entNf.CONTA), "0", entNf.CONTA), "000000")
                    Dim nfRota As String = VB6.Format(IIf(IsDBNull(entNf.ROTA), "0", entNf.ROTA), "00000000")

                    Dim nfValorTot As Double = IIf(IsDBNull(entNf.VALORTOT), 0, entNf.VALORTOT)
                    Dim nfValorLiq As Double = IIf(IsDBNull(entNf.VALORLIQ), 0, entNf.VALORLIQ)
                    ' Class code padded to four digits. It is passed to BuscaBandeira and sent as
                    ' CODCLAS.
                    Dim nfCodClas As String = VB6.Format(IIf(IsDBNull(entNf.CODCLAS), "0", entNf.CODCLAS), "0000")

                    ' Prefixes day 01 to MESANO to get the first day of the billing month. CDate
                    ' parses with the current culture, so MESANO must be a month/year text that
                    ' culture accepts, or the row throws and the pass ends. The call happens
                    ' before MESANO's own null default a few lines below.
                    bandeira = BuscaBandeira(CDate("01/" & entNf.MESANO), ultimoVencto, nfCodClas)

                    ' Null dates default to a fixed placeholder date given as text, which converts
                    ' to Date on assignment. Like every date here, it is later sent as yyyy-MM-dd.
                    Dim nfDataVenc As Date = IIf(IsDBNull(entNf.DATAVENC), "1900-01-01", entNf.DATAVENC)

                    Dim StrNfBanc_id As String = IIf(IsDBNull(entNf.BANIDENT), "", entNf.BANIDENT)
                    Dim StrNfMesAno As String = IIf(IsDBNull(entNf.MESANO), "", entNf.MESANO)

                    ' Reference month and billing year-month are integers that default to 0 when
                    ' null.
                    Dim nfMesAnoRef As Integer = IIf(IsDBNull(entNf.MESANO_REF), 0, entNf.MESANO_REF)
                    Dim nfAnoMes_fat As Integer = IIf(IsDBNull(entNf.ANOMES_FAT), 0, entNf.ANOMES_FAT)

                    Dim nfDataApr As Date = IIf(IsDBNull(entNf.DATAAPR), "1900-01-01", entNf.DATAAPR)
                    Dim nfDataEm As Date = IIf(IsDBNull(entNf.DATAEM), "1900-01-01", entNf.DATAEM)
                    Dim nfDataProxLeit As Date = IIf(IsDBNull(entNf.DATAPROXLEIT), "1900-01-01", entNf.DATAPROXLEIT)
                    Dim nfDataLeit As Date = IIf(IsDBNull(entNf.DATALEIT), "1900-01-01", entNf.DATALEIT)
                    Dim nfDataLeitAnt As Date = IIf(IsDBNull(entNf.DATALEITANT), "1900-01-01", entNf.DATALEITANT)

                    ' Null defaults: phase M, tariff code 01A400, and (below) voltage 220. All are
                    ' trimmed, so padded database text does not reach the tariff slice or the
                    ' message.
                    Dim StrFase As String = Trim(IIf(IsDBNull(entNf.FASE), "M", entNf.FASE))
                    Dim StrTa As String = Trim(IIf(IsDBNull(entNf.TA), "01A400", entNf.TA))

                    ' Mid(StrTa, 3, 2) takes the two-character subgroup from the tariff code; for
                    ' example, 01A400 yields A4. The same slice selects the kwCont source and
                    ' builds the tariff item keys further down.
                    If Mid(StrTa, 3, 2) = "A4" Then arrStatus(0) = 1
                    If Mid(StrTa, 3, 2) = "AS" Then arrStatus(3) = 1
                    If Mid(StrTa, 3, 2) = "AA" Or Mid(StrTa, 3, 2) = "AV" Or Mid(StrTa, 3, 2) = "AL" Or Mid(StrTa, 3, 2) = "AX" Then arrStatus(1) = 1
                    If Left(nfCodClas, 2) = "63" Then arrStatus(2) = 1

                    Dim StrTensao As String = Trim(IIf(IsDBNull(entNf.TENSAO), "220", entNf.TENSAO))
                    Dim StrCodHash As String = Trim(IIf(IsDBNull(entNf.CODHASH), "", entNf.CODHASH))
                    Dim StrITENSSERV As String = Trim(IIf(IsDBNull(entNf.ITENSSERV), "", entNf.ITENSSERV))
                    Dim StrITENSIMP As String = Trim(IIf(IsDBNull(entNf.ITENSIMP), "", entNf.ITENSIMP))
                    Dim NSU As Integer = IIf(IsDBNull(entNf.NSU), "0", entNf.NSU)
                    Dim STRMENSAGEM_BANDEIRA As String = Trim(IIf(IsDBNull(entNf.MENSAGEM_BANDEIRA), "", entNf.MENSAGEM_BANDEIRA))
                    ' LIVRE_VERDE and PARCIALMENTE_CATIVO become 0 when null and go out unchanged
                    ' as LIVRE_VERDE and PARC_CATIVO.
                    Dim livreVerde As Short = IIf(IsDBNull(entNf.LIVRE_VERDE), 0, entNf.LIVRE_VERDE)
                    Dim parcCativo As Short = IIf(IsDBNull(entNf.PARCIALMENTE_CATIVO), 0, entNf.PARCIALMENTE_CATIVO)

                    ' Barcode and its check digit are copied as trimmed text; an empty value is
                    ' later sent as a single space.
                    Dim strCodBarra As String = Trim(IIf(IsDBNull(entNf.CODBARRA), "", entNf.CODBARRA))
                    Dim strDvCodBarra As String = Trim(IIf(IsDBNull(entNf.DVCODBARRA), "", entNf.DVCODBARRA))


                    ' In this group the class description goes out exactly as stored, with no
                    ' suffix added.
                    Dim strNiConst As String = Trim(IIf(IsDBNull(entNf.entidadeCLASSE.DESCRICAO), "", entNf.entidadeCLASSE.DESCRICAO))
                    ' The test-period flag is true only when the column equals 1; null or any
                    ' other value counts as false and is sent as 0.
                    Dim blnPeriodoTeste As Boolean = CShort(IIf(IsDBNull(entNf.PERIODO_TESTE), 0, entNf.PERIODO_TESTE)) = 1



                    ' Identity, bank, address and delivery-address data come from the linked
                    ' consumer-unit billing record, and all of it is trimmed text with an empty
                    ' default.
                    Dim nfCgc As String = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.CPF_CNPJ), "", entNf.entidadeUCFATURAMENTO.CPF_CNPJ))
                    Dim nfInsc As String = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.INSC), "", entNf.entidadeUCFATURAMENTO.INSC))
                    Dim nfRG As String = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.RG), "", entNf.entidadeUCFATURAMENTO.RG))
                    Dim nfAgenc As String = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.AGENC), "", entNf.entidadeUCFATURAMENTO.AGENC))
                    Dim nfCC As String = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.CC), "", entNf.entidadeUCFATURAMENTO.CC))
                    Dim StrNome As String = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.NOME), "", entNf.entidadeUCFATURAMENTO.NOME))
                    Dim nfCidade As String = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.CIDADE), "", entNf.entidadeUCFATURAMENTO.CIDADE))
                    Dim nfDistrito As String = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.DISTRITO), "", entNf.entidadeUCFATURAMENTO.DISTRITO))
                    Dim nfBairro As String = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.BAIRRO), "", entNf.entidadeUCFATURAMENTO.BAIRRO))
                    Dim nfEnd As String = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.END), "", entNf.entidadeUCFATURAMENTO.END))
                    Dim nfNumero As String = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.NUMERO), "", entNf.entidadeUCFATURAMENTO.NUMERO))
                    Dim nfComplement As String = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.COMPLEMENT), "", entNf.entidadeUCFATURAMENTO.COMPLEMENT))
                    Dim nfCep As String = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.CEP), "", entNf.entidadeUCFATURAMENTO.CEP))
                    Dim nfUf As String = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.UF), "", entNf.entidadeUCFATURAMENTO.UF))
                    Dim nfLote As String = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.LOTE), "", entNf.entidadeUCFATURAMENTO.LOTE))
                    Dim nfQuadra As String = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.QUADRA), "", entNf.entidadeUCFATURAMENTO.QUADRA))
                    Dim nfCid_entrega As String = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.CID_ENTREGA), "", entNf.entidadeUCFATURAMENTO.CID_ENTREGA))
                    Dim nfDis_entrega As String = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.DIS_ENTREGA), "", entNf.entidadeUCFATURAMENTO.DIS_ENTREGA))
                    Dim nfBai_entrega As String = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.BAI_ENTREGA), "", entNf.entidadeUCFATURAMENTO.BAI_ENTREGA))
                    Dim nfEnd_entrega As String = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.END_ENTREGA), "", entNf.entidadeUCFATURAMENTO.END_ENTREGA))
                    Dim nfNum_entrega As String = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.NUM_ENTREGA), "", entNf.entidadeUCFATURAMENTO.NUM_ENTREGA))
                    Dim nfComplemento_entrega As String = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.COMPL_ENTREGA), "", entNf.entidadeUCFATURAMENTO.COMPL_ENTREGA))
                    Dim nfCep_entrega As String = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.CEP_ENTREGA), "", entNf.entidadeUCFATURAMENTO.CEP_ENTREGA))
                    Dim nfUf_entrega As String = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.UF_ENTREGA), "", entNf.entidadeUCFATURAMENTO.UF_ENTREGA))
                    Dim nfLote_entrega As String = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.LOT_ENTREGA), "", entNf.entidadeUCFATURAMENTO.LOT_ENTREGA))
                    Dim nfQuadra_entrega As String = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.QUA_ENTREGA), "", entNf.entidadeUCFATURAMENTO.QUA_ENTREGA))
                    Dim strgrupo As String = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.GRUPO), "", entNf.entidadeUCFATURAMENTO.GRUPO))

                    ' Numeric UC fields use the string "0" as their null default, which converts
                    ' to 0.0 on assignment. Stored text that is not numeric would throw here and
                    ' abort the remaining rows.
                    Dim constKWP As Double = IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.CONST_KW_P), "0", entNf.entidadeUCFATURAMENTO.CONST_KW_P)
                    Dim constKWHFP As Double = IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.CONST_KWH_FP), "0", entNf.entidadeUCFATURAMENTO.CONST_KWH_FP)
                    Dim constKWHP As Double = IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.CONST_KWH_P), "0", entNf.entidadeUCFATURAMENTO.CONST_KWH_P)


                    Dim constKvarHP As Double = IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.CONST_KVARH_P), "0", entNf.entidadeUCFATURAMENTO.CONST_KVARH_P)
                    Dim constKvarHFP As Double = IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.CONST_KVARH_FP), "0", entNf.entidadeUCFATURAMENTO.CONST_KVARH_FP)
                    Dim medKw As Double = IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.MEDKW), "0", entNf.entidadeUCFATURAMENTO.MEDKW)

                    ' A null or empty MEDKVARK becomes 0; otherwise its text converts to Double.
                    ' The outer DBNull test runs on the already-defaulted value. ELETR on the next
                    ' line is handled the same way.
                    Dim medKwh As Double = IIf(IsDBNull(IIf(String.IsNullOrEmpty(entNf.entidadeUCFATURAMENTO.MEDKVARK), "0", entNf.entidadeUCFATURAMENTO.MEDKVARK)), "0", IIf(String.IsNullOrEmpty(entNf.entidadeUCFATURAMENTO.MEDKVARK), "0", entNf.entidadeUCFATURAMENTO.MEDKVARK))
                    Dim eletr As Double = IIf(IsDBNull(IIf(String.IsNullOrEmpty(entNf.entidadeUCFATURAMENTO.ELETR), "0", entNf.entidadeUCFATURAMENTO.ELETR)), "0", IIf(String.IsNullOrEmpty(entNf.entidadeUCFATURAMENTO.ELETR), "0", entNf.entidadeUCFATURAMENTO.ELETR))
                    ' BuscaVlrItem looks up a value in the ITENSSERV text by item code. Current
                    ' peak and off-peak contracted demand come from there, and a zero result falls
                    ' back to the UC's stored contract values.
                    Dim demContrP As Double = BuscaVlrItem(StrITENSSERV, "0302010020")

                    Dim demContrpAnterior As Double = BuscaVlrItem(StrITENSSERV, "0302010030")
                    ' Only a zero current value triggers the fallback. The previous-period values
                    ' read just above have no fallback and go out as read.
                    If demContrP = 0 Then demContrP = IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.DEM_CONTR_PONTA), "0", entNf.entidadeUCFATURAMENTO.DEM_CONTR_PONTA)
                    Dim demContrFP As Double = BuscaVlrItem(StrITENSSERV, "0302010024")

                    Dim demContrFPAnterior As Double = BuscaVlrItem(StrITENSSERV, "0302010034")
                    If demContrFP = 0 Then demContrFP = IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.DEM_CONTR_FP), "0", entNf.entidadeUCFATURAMENTO.DEM_CONTR_FP)
                    ' Multiplier constants come straight from the UC record. CONST_CONSUMO is sent
                    ' as CONST_KWH, and CONST_KW_FP as CONST_DEMANDA_FP.
                    Dim constkVarh As Double = IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.CONST_KVARH), "0", entNf.entidadeUCFATURAMENTO.CONST_KVARH)
                    Dim constConsumo As Double = IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.CONST_CONSUMO), "0", entNf.entidadeUCFATURAMENTO.CONST_CONSUMO)
                    Dim constKWFP As Double = IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.CONST_KW_FP), "0", entNf.entidadeUCFATURAMENTO.CONST_KW_FP)

                    Dim kwCont As Double = 0
                    ' For the A4 and AS subgroups, the contracted kW comes from item 0302010016.
                    ' For every other subgroup, or when that item is zero, the UC's DEMANDA_CONTR
                    ' is used.
                    If Mid(StrTa, 3, 2) = "A4" Or Mid(StrTa, 3, 2) = "AS" Then
                        kwCont = BuscaVlrItem(StrITENSSERV, "0302010016")
                    End If

                    If kwCont = 0 Then kwCont = IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.DEMANDA_CONTR), "0", entNf.entidadeUCFATURAMENTO.DEMANDA_CONTR)

                    ' Convert.ToInt32 on the trimmed text throws for non-numeric content. That
                    ' aborts the remaining rows and leaves the mark unchanged.
                    Dim intSEQUENCIA As Integer = Convert.ToInt32(Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.SEQUENCIA), "0", entNf.entidadeUCFATURAMENTO.SEQUENCIA)))

                    ' Connected load and FINAL come from the UC record; FINAL is sent under the
                    ' PERDA property.
                    Dim nfCarga As Double = IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.CARGA), "0", entNf.entidadeUCFATURAMENTO.CARGA)
                    Dim nfFinal As Double = IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.FINAL), "0", entNf.entidadeUCFATURAMENTO.FINAL)
                    ' Consumer-record name, sent as REFCONS.
                    Dim StrNomeCons As String = Trim(IIf(IsDBNull(entNf.entidadeCONSUM.NOME), "", entNf.entidadeCONSUM.NOME))
                    Dim nfCepCons As String = Trim(IIf(IsDBNull(entNf.entidadeCONSUM.CEP), "", entNf.entidadeCONSUM.CEP))
                    Dim nfUfCons As String = Trim(IIf(IsDBNull(entNf.entidadeCONSUM.UF), "", entNf.entidadeCONSUM.UF))
                    Dim nfCgcCons As String = Trim(IIf(IsDBNull(entNf.entidadeCONSUM.CGC), "", entNf.entidadeCONSUM.CGC))
                    Dim nfInscCons As String = Trim(IIf(IsDBNull(entNf.entidadeCONSUM.INSC), "", entNf.entidadeCONSUM.INSC))
                    Dim nfRGCons As String = Trim(IIf(IsDBNull(entNf.entidadeCONSUM.RG), "", entNf.entidadeCONSUM.RG))

                    ' Previous and current register readings for reactive energy, demand, energy,
                    ' reverse flow and residual. Each is read by its own item code and split into
                    ' peak (P) and off-peak (FP) where the codes provide both.
                    Dim nfLeitKvarhAntP As Double = BuscaVlrItem(StrITENSSERV, "0302040015")
                    Dim nfLeitKvarhAtualP As Double = BuscaVlrItem(StrITENSSERV, "0302040016")
                    Dim nfLeitKvarhAntFP As Double = BuscaVlrItem(StrITENSSERV, "0302040017")
                    Dim nfLeitKvarhAtualFP As Double = BuscaVlrItem(StrITENSSERV, "0302040018")
                    Dim nfLeitKwAntP As Double = BuscaVlrItem(StrITENSSERV, "0302040011")
                    Dim nfLeitKwAtualP As Double = BuscaVlrItem(StrITENSSERV, "0302040012")
                    Dim nfLeitKwAntFP As Double = BuscaVlrItem(StrITENSSERV, "0302040013")
                    Dim nfLeitKwAtualFP As Double = BuscaVlrItem(StrITENSSERV, "0302040014")
                    Dim nfLeitKwhAntP As Double = BuscaVlrItem(StrITENSSERV, "0302040007")
                    Dim nfLeitKwhAtualP As Double = BuscaVlrItem(StrITENSSERV, "0302040008")
                    Dim nfLeitKwhAntFP As Double = BuscaVlrItem(StrITENSSERV, "0302040009")
                    Dim nfLeitKwhAtualFP As Double = BuscaVlrItem(StrITENSSERV, "0302040010")
                    Dim nfLeitReversoAntP As Double = BuscaVlrItem(StrITENSSERV, "0302040021")
                    Dim nfLeitReversoAtualP As Double = BuscaVlrItem(StrITENSSERV, "0302040022")
                    Dim nfLeitReversoAntFP As Double = BuscaVlrItem(StrITENSSERV, "0302040023")
                    Dim nfLeitReversoAtualFP As Double = BuscaVlrItem(StrITENSSERV, "0302040024")

                    Dim nfLeitResidAnt As Double = BuscaVlrItem(StrITENSSERV, "0302040019")
                    Dim nfLeitResidAtual As Double = BuscaVlrItem(StrITENSSERV, "0302040020")

                    ' Measured and billed peak/off-peak consumption, followed by contracted
                    ' consumption, each taken from its own ITENSSERV code.
                    Dim nfConsMedidoP As Double = BuscaVlrItem(StrITENSSERV, "0302010010")
                    Dim nfConsMedidoFP As Double = BuscaVlrItem(StrITENSSERV, "0302010011")

                    Dim nfConsFatP As Double = BuscaVlrItem(StrITENSSERV, "0302010010")
                    Dim nfConsFatFP As Double = BuscaVlrItem(StrITENSSERV, "0302010011")
                    Dim nfConsContrP As Double = BuscaVlrItem(StrITENSSERV, "0302010047")
                    Dim nfConsContrFP As Double = BuscaVlrItem(StrITENSSERV, "0302010048")


                    ' Total measured and billed kWh, reserved consumption, and the reverse-flow
                    ' kWh figures for peak, off-peak and residual.
                    Dim nfKWH_Med As Double = BuscaVlrItem(StrITENSSERV, "0302010008")
                    Dim nfKWH_fat As Double = BuscaVlrItem(StrITENSSERV, "0302010009")

                    Dim nfConsoReservado As Double = BuscaVlrItem(StrITENSSERV, "0302990044")

                    Dim nfKWH_Reverso_P As Double = BuscaVlrItem(StrITENSSERV, "0302012010")
                    Dim nfKWH_Reverso_FP As Double = BuscaVlrItem(StrITENSSERV, "0302012011")
                    Dim nfKWH_Reverso_ResP As Double = BuscaVlrItem(StrITENSSERV, "0302013010")
                    Dim nfKWH_Reverso_ResFP As Double = BuscaVlrItem(StrITENSSERV, "0302013011")
                    ' Measured and billed demand plus the ULTRA amounts per period, followed by
                    ' single-value kW, reactive and FER items.
                    Dim nfDemMedidaP As Double = BuscaVlrItem(StrITENSSERV, "0302010019")
                    Dim nfDemMedidaFP As Double = BuscaVlrItem(StrITENSSERV, "0302010023")
                    Dim nfDemFaturP As Double = BuscaVlrItem(StrITENSSERV, "0302010021")
                    Dim nfDemFaturFP As Double = BuscaVlrItem(StrITENSSERV, "0302010025")
                    Dim nfUltraP As Double = BuscaVlrItem(StrITENSSERV, "0302010022")
                    Dim nfUltraFP As Double = BuscaVlrItem(StrITENSSERV, "0302010026")
                    Dim nfKWMed As Double = BuscaVlrItem(StrITENSSERV, "0302010015")
                    Dim nfKWFat As Double = BuscaVlrItem(StrITENSSERV, "0302010017")
                    Dim nfKvarHFpot As Double = BuscaVlrItem(StrITENSSERV, "0302010018")
                    Dim nfKvarHFpotb As Double = BuscaVlrItem(StrITENSSERV, "0302030099")

                    Dim nfKWUltra As Double = BuscaVlrItem(StrITENSSERV, "0302010013")
                    Dim nfFERP As Double = BuscaVlrItem(StrITENSSERV, "0302010014")

                    Dim nfFERFP As Double = BuscaVlrItem(StrITENSSERV, "0302010012")
                    Dim nfKvarHMed As Double = BuscaVlrItem(StrITENSSERV, "0302010027")
                    Dim nfKvarHFat As Double = BuscaVlrItem(StrITENSSERV, "0302010028")

                    ' Two ICMS blocks, then PIS and COFINS, each given as base, rate and value.
                    ' The PIS and COFINS rates use their own lettered item codes instead of the
                    ' numeric 0302 family.
                    Dim nfBaseIcms1 As Double = BuscaVlrItem(StrITENSSERV, "0302030001")
                    Dim nfAliqIcms1 As Double = BuscaVlrItem(StrITENSSERV, "0302030002")
                    Dim nfVlrIcms1 As Double = BuscaVlrItem(StrITENSSERV, "0302030009")

                    Dim nfBaseIcms2 As Double = BuscaVlrItem(StrITENSSERV, "0302030003")
                    Dim nfAliqIcms2 As Double = BuscaVlrItem(StrITENSSERV, "0302030013")
                    Dim nfVlrIcms2 As Double = BuscaVlrItem(StrITENSSERV, "0302030010")

                    Dim nfBasePis As Double = BuscaVlrItem(StrITENSSERV, "0302020033")
                    Dim nfAliqPis As Double = BuscaVlrItem(StrITENSSERV, "40PIS00001")
                    Dim nfVlrPis As Double = BuscaVlrItem(StrITENSSERV, "0302020029")

                    Dim nfBaseCofins As Double = BuscaVlrItem(StrITENSSERV, "0302020034")
                    Dim nfAliqCofins As Double = BuscaVlrItem(StrITENSSERV, "40COF00001")
                    Dim nfVlrCofins As Double = BuscaVlrItem(StrITENSSERV, "0302020030")

                    'nf_fatura referente ao ST - iniciando
                    Dim nfBaseIcmsST As Double = BuscaVlrItem(StrITENSSERV, "0602010001")
                    ' Each ST tax reads its base, rate and value from the 0602 and 0601 code
                    ' families. The last item is fetched with BuscaRefItem, so it arrives as
                    ' reference text, not as a number.
                    Dim nfAliqIcmsST As Double = BuscaVlrItem(StrITENSSERV, "0601020001")
                    Dim nfVlrIcmsST As Double = BuscaVlrItem(StrITENSSERV, "0602020001")

                    Dim nfBasePisST As Double = BuscaVlrItem(StrITENSSERV, "0602010002")
                    Dim nfAliqPisST As Double = BuscaVlrItem(StrITENSSERV, "0601020002")
                    Dim nfVlrPisST As Double = BuscaVlrItem(StrITENSSERV, "0602020002")

                    Dim nfBaseCofinsST As Double = BuscaVlrItem(StrITENSSERV, "0602010003")
                    Dim nfAliqCofinsST As Double = BuscaVlrItem(StrITENSSERV, "0601020003")
                    Dim nfVlrCofinsST As Double = BuscaVlrItem(StrITENSSERV, "0602020003")

                    Dim nfVlrEnergiaST As Double = BuscaVlrItem(StrITENSSERV, "0601010001")
                    Dim nfVlrPcMedioST As Double = BuscaVlrItem(StrITENSSERV, "0601010005")
                    Dim nfVlrConsumoST As Double = BuscaVlrItem(StrITENSSERV, "0601010006")
                    Dim nfRefINFORMACOES_DO_CONSUMO_NOS_ULTIMOS_12_MESES As String = BuscaRefItem(StrITENSSERV, "0601010004")
                    'nf_fatura referente ao ST - terminando 

                    Dim nfDecMeta As Double = BuscaVlrItem(StrITENSSERV, "0302080101")
                    ' Quality indicators: the 030208010x codes hold the target values and the
                    ' 030208000x codes the achieved values, with 0302080099 read as reference
                    ' text.
                    Dim nfFecMeta As Double = BuscaVlrItem(StrITENSSERV, "0302080102")
                    Dim nfDicMeta As Double = BuscaVlrItem(StrITENSSERV, "0302080103")
                    Dim nfFicMeta As Double = BuscaVlrItem(StrITENSSERV, "0302080104")
                    Dim nfDMICMeta As Double = BuscaVlrItem(StrITENSSERV, "0302080105")
                    Dim nfDecRea As Double = BuscaVlrItem(StrITENSSERV, "0302080001")
                    Dim nfFecRea As Double = BuscaVlrItem(StrITENSSERV, "0302080002")
                    Dim nfDicRea As Double = BuscaVlrItem(StrITENSSERV, "0302080003")
                    Dim nfFicRea As Double = BuscaVlrItem(StrITENSSERV, "0302080004")
                    Dim nfDMICRea As Double = BuscaVlrItem(StrITENSSERV, "0302080005")
                    Dim nfRefIndicador As String = BuscaRefItem(StrITENSSERV, "0302080099")

                    'projeto tributação
                    Dim nfRETPIS As Double = BuscaVlrItem(StrITENSSERV, "9090000001")
                    ' Retention amounts use codes 9090000001 to 9090000008. The first four and the
                    ' last four are sent under separate RET_ property sets.
                    Dim nfRETCOFINS As Double = BuscaVlrItem(StrITENSSERV, "9090000002")
                    Dim nfRETCSLL As Double = BuscaVlrItem(StrITENSSERV, "9090000003")
                    Dim nfRETIRPJ As Double = BuscaVlrItem(StrITENSSERV, "9090000004")

                    Dim nfRETIRPJC As Double = BuscaVlrItem(StrITENSSERV, "9090000005")
                    Dim nfRETCSLLC As Double = BuscaVlrItem(StrITENSSERV, "9090000006")
                    Dim nfRETCOFINSC As Double = BuscaVlrItem(StrITENSSERV, "9090000007")
                    Dim nfRETPISC As Double = BuscaVlrItem(StrITENSSERV, "9090000008")

                    ' Cost-component breakdowns are not derived in this method and are sent as
                    ' zero on every row.
                    Dim compEnergia As Double = 0.00
                    Dim compTransmissao As Double = 0.00
                    Dim compDistribuicao As Double = 0.00
                    Dim compEncargosSetoriais As Double = 0.00

                    ' Tariff item keys are built as 01 + subgroup + suffix. For example, TA 01A400
                    ' gives 01A4012101 for peak demand and 01A4012102 for off-peak demand.
                    Dim strTADemP As Double = BuscaVlrItem(StrITENSSERV, "01" & Mid(StrTa, 3, 2) & "012101")
                    Dim strTADemFP As Double = BuscaVlrItem(StrITENSSERV, "01" & Mid(StrTa, 3, 2) & "012102")
                    ' The ULTRAP key depends on subgroup. A4 and AS use suffix 012102, the same
                    ' key as off-peak demand, so for them TA_ULTRAP equals TA_DEMFP. Every other
                    ' subgroup uses 012103.
                    Dim strTAULTRAP As Double = BuscaVlrItem(StrITENSSERV, IIf(Mid(StrTa, 3, 2) <> "A4" And Mid(StrTa, 3, 2) <> "AS", "01" & Mid(StrTa, 3, 2) & "012103", "01" & Mid(StrTa, 3, 2) & "012102"))
                    Dim strTAULTRAFP As Double = BuscaVlrItem(StrITENSSERV, "01" & Mid(StrTa, 3, 2) & "012104")
                    Dim strTAConsP As Double = BuscaVlrItem(StrITENSSERV, "01" & Mid(StrTa, 3, 2) & "011101")
                    ' When the peak consumption tariff item 011101 is zero, suffix 011105 is tried
                    ' instead. Off-peak falls back from 011102 to 011106 in the same way.
                    If strTAConsP = 0 Then strTAConsP = BuscaVlrItem(StrITENSSERV, "01" & Mid(StrTa, 3, 2) & "011105")
                    Dim strTAConsFP As Double = BuscaVlrItem(StrITENSSERV, "01" & Mid(StrTa, 3, 2) & "011102")
                    If strTAConsFP = 0 Then strTAConsFP = BuscaVlrItem(StrITENSSERV, "01" & Mid(StrTa, 3, 2) & "011106")


                    ' Every message from this pass has SEGVIA 0 and FRENTEVERSO 1.
                    entTempFAtA.SEGVIA = 0
                    ' NOMEMAQUINA carries the login held in the global vUsuario, so that global
                    ' must be populated before the pass runs.
                    entTempFAtA.NOMEMAQUINA = vUsuario.LOGIN
                    entTempFAtA.NUMNF = nfNumNf
                    entTempFAtA.CFOP = nfCfop
                    ' Text properties receive a single space instead of an empty string. Every
                    ' optional text field below follows this convention; for example, an empty
                    ' bank id is sent as " ".
                    entTempFAtA.ZONA = IIf(String.IsNullOrEmpty(nfZona), " ", nfZona)
                    entTempFAtA.LIVRO = IIf(String.IsNullOrEmpty(nfLivro), " ", nfLivro)
                    entTempFAtA.CONTA = IIf(String.IsNullOrEmpty(nfConta), " ", nfConta)
                    entTempFAtA.ROTA = IIf(String.IsNullOrEmpty(nfRota), " ", nfRota)
                    entTempFAtA.VALORTOT = nfValorTot
                    entTempFAtA.VALORLIQ = nfValorLiq
                    entTempFAtA.CODCLAS = IIf(String.IsNullOrEmpty(nfCodClas), " ", nfCodClas)
                    ' Dates go out as yyyy-MM-dd text, so a null date appears as the placeholder
                    ' chosen above.
                    entTempFAtA.DATAVENC = VB6.Format(nfDataVenc, "yyyy-MM-dd")
                    entTempFAtA.BANCO_FATUR = IIf(String.IsNullOrEmpty(StrNfBanc_id), " ", StrNfBanc_id)


                    entTempFAtA.MESANO = IIf(String.IsNullOrEmpty(StrNfMesAno), " ", StrNfMesAno)

                    entTempFAtA.MESANOREF = nfMesAnoRef
                    entTempFAtA.ANOMES_FAT = nfAnoMes_fat


                    entTempFAtA.DATAAPR = VB6.Format(nfDataApr, "yyyy-MM-dd")
                    entTempFAtA.DATAEMISSAO = VB6.Format(nfDataEm, "yyyy-MM-dd")
                    entTempFAtA.DATAPROXLEIT = VB6.Format(nfDataProxLeit, "yyyy-MM-dd")
                    entTempFAtA.DATALEIT = VB6.Format(nfDataLeit, "yyyy-MM-dd")
                    entTempFAtA.DATALEITANT = VB6.Format(nfDataLeitAnt, "yyyy-MM-dd")
                    entTempFAtA.FASE = IIf(String.IsNullOrEmpty(StrFase), " ", StrFase)
                    entTempFAtA.TA = IIf(String.IsNullOrEmpty(StrTa), " ", StrTa)

                    entTempFAtA.TENSAO = IIf(String.IsNullOrEmpty(StrTensao), " ", StrTensao)
                    entTempFAtA.CODHASH = IIf(String.IsNullOrEmpty(StrCodHash), " ", StrCodHash)

                    entTempFAtA.CODBARRA = IIf(String.IsNullOrEmpty(strCodBarra), " ", strCodBarra)
                    entTempFAtA.DVCODBARRA = IIf(String.IsNullOrEmpty(strDvCodBarra), " ", strDvCodBarra)
                    entTempFAtA.DESCLASSE = IIf(String.IsNullOrEmpty(strNiConst), " ", strNiConst)

                    entTempFAtA.CGC = IIf(String.IsNullOrEmpty(nfCgc), " ", nfCgc)
                    entTempFAtA.INSC = IIf(String.IsNullOrEmpty(nfInsc), " ", nfInsc)
                    entTempFAtA.RG = IIf(String.IsNullOrEmpty(nfRG), " ", nfRG)
                    entTempFAtA.AGENC = IIf(String.IsNullOrEmpty(nfAgenc), " ", nfAgenc)
                    entTempFAtA.CC = IIf(String.IsNullOrEmpty(nfCC), " ", nfCC)
                    entTempFAtA.NOMECONS = IIf(String.IsNullOrEmpty(StrNome), " ", StrNome)
                    entTempFAtA.CIDADE = IIf(String.IsNullOrEmpty(nfCidade), " ", nfCidade)
                    entTempFAtA.DISTRITO = IIf(String.IsNullOrEmpty(nfDistrito), " ", nfDistrito)
                    entTempFAtA.BAIRRO = IIf(String.IsNullOrEmpty(nfBairro), " ", nfBairro)
                    entTempFAtA.END = IIf(String.IsNullOrEmpty(nfEnd), " ", nfEnd)
                    entTempFAtA.NUMERO = IIf(String.IsNullOrEmpty(nfNumero), " ", nfNumero)
                    entTempFAtA.COMPLEMENT = IIf(String.IsNullOrEmpty(nfComplement), " ", nfComplement)
                    entTempFAtA.CEP = IIf(String.IsNullOrEmpty(nfCep), " ", nfCep)
                    entTempFAtA.UF = IIf(String.IsNullOrEmpty(nfUf), " ", nfUf)
                    entTempFAtA.QUADRA = IIf(String.IsNullOrEmpty(nfQuadra), " ", nfQuadra)
                    entTempFAtA.LOTE = IIf(String.IsNullOrEmpty(nfLote), " ", nfLote)
                    entTempFAtA.CID_ENTREGA = IIf(String.IsNullOrEmpty(nfCid_entrega), " ", nfCid_entrega)
                    entTempFAtA.DIS_ENTREGA = IIf(String.IsNullOrEmpty(nfDis_entrega), " ", nfDis_entrega)
                    entTempFAtA.BAI_ENTREGA = IIf(String.IsNullOrEmpty(nfBai_entrega), " ", nfBai_entrega)
                    entTempFAtA.END_ENTREGA = IIf(String.IsNullOrEmpty(nfEnd_entrega), " ", nfEnd_entrega)
                    entTempFAtA.NUM_ENTREGA = IIf(String.IsNullOrEmpty(nfNum_entrega), " ", nfNum_entrega)
                    entTempFAtA.COMPL_ENTREGA = IIf(String.IsNullOrEmpty(nfComplemento_entrega), " ", nfComplemento_entrega)
                    entTempFAtA.CEP_ENTREGA = IIf(String.IsNullOrEmpty(nfCep_entrega), " ", nfCep_entrega)
                    entTempFAtA.UF_ENTREGA = IIf(String.IsNullOrEmpty(nfUf_entrega), " ", nfUf_entrega)
                    entTempFAtA.QUA_ENTREGA = IIf(String.IsNullOrEmpty(nfQuadra_entrega), " ", nfQuadra_entrega)
                    entTempFAtA.LOT_ENTREGA = IIf(String.IsNullOrEmpty(nfLote_entrega), " ", nfLote_entrega)
                    entTempFAtA.GRUPO = IIf(String.IsNullOrEmpty(strgrupo), " ", strgrupo)

                    ' CONST_DEMANDA and CONST_KW both receive CONST_KW_P.
                    entTempFAtA.CONST_DEMANDA = constKWP
                    entTempFAtA.CONST_CONS_FP = constKWHFP
                    entTempFAtA.CONST_CONS_P = constKWHP
                    entTempFAtA.CONST_KVARH_P = constKvarHP
                    entTempFAtA.CONST_KVARH_FP = constKvarHFP
                    entTempFAtA.MEDKW = medKw
                    entTempFAtA.MEDKVARK = medKwh
                    entTempFAtA.ELETR = eletr
                    entTempFAtA.DEMCONTRP = demContrP
                    entTempFAtA.DEMCONTRFP = demContrFP

                    entTempFAtA.DEMCONTRPANTERIOR = demContrpAnterior
                    entTempFAtA.DEMCONTRFPANTERIOR = demContrFPAnterior
                    ' The Boolean is turned back into 1 or 0 for the message.
                    entTempFAtA.PERIODO_TESTE = IIf(blnPeriodoTeste, 1, 0)

                    entTempFAtA.CONST_KVARH = constkVarh
                    entTempFAtA.CONST_KW = constKWP
                    entTempFAtA.CONST_KWH = constConsumo
                    entTempFAtA.CONST_DEMANDA_FP = constKWFP
                    entTempFAtA.KW_CONT = kwCont

                    entTempFAtA.CARGA = nfCarga
                    entTempFAtA.PERDA = nfFinal
                    entTempFAtA.REFCONS = IIf(String.IsNullOrEmpty(StrNomeCons), " ", StrNomeCons)
                    ' The LEIT_KVARH_ANT/ATUAL pair and the LEITANT_KVARH_P/LEIT_KVARH_P pair
                    ' receive the same peak readings. The kW and kWh blocks that follow repeat
                    ' this, so each peak reading appears twice in the payload.
                    entTempFAtA.LEIT_KVARH_ANT = nfLeitKvarhAntP
                    entTempFAtA.LEIT_KVARH_ATUAL = nfLeitKvarhAtualP
                    entTempFAtA.LEITANT_KVARH_P = nfLeitKvarhAntP
                    entTempFAtA.LEIT_KVARH_P = nfLeitKvarhAtualP
                    entTempFAtA.LEITANT_KVARH_FP = nfLeitKvarhAntFP
                    entTempFAtA.LEIT_KVARH_FP = nfLeitKvarhAtualFP
                    entTempFAtA.LEIT_KW_ANT = nfLeitKwAntP
                    entTempFAtA.LEIT_KW_ATUAL = nfLeitKwAtualP
                    entTempFAtA.LEITANT_KW_P = nfLeitKwAntP
                    entTempFAtA.LEIT_KW_P = nfLeitKwAtualP
                    entTempFAtA.LEITANT_KW_FP = nfLeitKwAntFP
                    entTempFAtA.LEIT_KW_FP = nfLeitKwAtualFP

                    entTempFAtA.LEIT_KWH_ANT = nfLeitKwhAntP
                    entTempFAtA.LEIT_KWH_ATUAL = nfLeitKwhAtualP
                    entTempFAtA.LEITANT_KWH_P = nfLeitKwhAntP
                    entTempFAtA.LEIT_KWH_P = nfLeitKwhAtualP
                    entTempFAtA.LEITANT_KWH_FP = nfLeitKwhAntFP
                    entTempFAtA.LEIT_KWH_FP = nfLeitKwhAtualFP

                    entTempFAtA.LEITANT_REVERSO_P = nfLeitReversoAntP
                    entTempFAtA.LEIT_REVERSO_P = nfLeitReversoAtualP
                    entTempFAtA.LEITANT_REVERSO_FP = nfLeitReversoAntFP
                    entTempFAtA.LEIT_REVERSO_FP = nfLeitReversoAtualFP

                    entTempFAtA.LEITANT_KWH_RES = nfLeitResidAnt
                    entTempFAtA.LEIT_KWH_RES = nfLeitResidAtual

                    entTempFAtA.CONSMEDIDOP = nfConsMedidoP
                    entTempFAtA.CONSMEDIDOFP = nfConsMedidoFP
                    entTempFAtA.CONSFATURADOP = nfConsFatP
                    entTempFAtA.CONSFATURADOFP = nfConsFatFP
                    entTempFAtA.CONSCONTRP = nfConsContrP
                    entTempFAtA.CONSCONTRFP = nfConsContrFP
                    entTempFAtA.KWH_MED = nfKWH_Med
                    entTempFAtA.KWH_FAT = nfKWH_fat
                    entTempFAtA.CONSRESERVADO = nfConsoReservado
                    entTempFAtA.KWH_REVERSO_P = nfKWH_Reverso_P
                    entTempFAtA.KWH_REVERSO_FP = nfKWH_Reverso_FP
                    entTempFAtA.KWH_REVERSO_RES_P = nfKWH_Reverso_ResP
                    entTempFAtA.KWH_REVERSO_RES_FP = nfKWH_Reverso_ResFP
                    entTempFAtA.DEMMEDIDAP = nfDemMedidaP
                    entTempFAtA.DEMMEDIDAFP = nfDemMedidaFP
                    entTempFAtA.DEMFATURP = nfDemFaturP
                    entTempFAtA.DEMFATURFP = nfDemFaturFP
                    entTempFAtA.ULTRAP = nfUltraP
                    entTempFAtA.ULTRAFP = nfUltraFP
                    entTempFAtA.KW_MED = nfKWMed
                    entTempFAtA.KW_FAT = nfKWFat
                    entTempFAtA.KW_ULTRA = nfKvarHFpot
                    entTempFAtA.KVARH_FPOT = nfKvarHFpotb
                    entTempFAtA.FER_P = nfKWUltra
                    entTempFAtA.FER_FP = nfFERP
                    entTempFAtA.KVARH_MED = nfFERFP
                    entTempFAtA.LEIT_KVAR_P = nfKvarHMed
                    entTempFAtA.LEIT_KVAR_FP = nfKvarHFat
                    entTempFAtA.BASE_ICMS = nfBaseIcms1
                    entTempFAtA.ALIQ_ICMS = nfAliqIcms1
                    entTempFAtA.VLR_ICMS = nfVlrIcms1
                    entTempFAtA.BASE_ICMS2 = nfBaseIcms2
                    entTempFAtA.ALIQ_ICMS2 = nfAliqIcms2
                    entTempFAtA.VLR_ICMS2 = nfVlrIcms2
                    entTempFAtA.BASEPIS = nfBasePis
                    entTempFAtA.ALIQPIS = nfAliqPis
                    entTempFAtA.VLRPIS = nfVlrPis
                    entTempFAtA.BASECOFINS = nfBaseCofins
                    entTempFAtA.ALIQCOFINS = nfAliqCofins
                    entTempFAtA.VLRCOFINS = nfVlrCofins

                    'nf_fatura referente ao ST - iniciando
                    entTempFAtA.BASE_ICMS_ST = nfBaseIcmsST
                    entTempFAtA.ALIQ_ICMS_ST = nfAliqIcmsST
                    entTempFAtA.VLR_ICMS_ST = nfVlrIcmsST

                    entTempFAtA.BASEPIS_ST = nfBasePisST
                    entTempFAtA.ALIQPIS_ST = nfAliqPisST
                    entTempFAtA.VLRPIS_ST = nfVlrPisST

                    entTempFAtA.BASECOFINS_ST = nfBaseCofinsST
                    entTempFAtA.ALIQCOFINS_ST = nfAliqCofinsST
                    entTempFAtA.VLRCOFINS_ST = nfVlrCofinsST

                    entTempFAtA.VLRENERGIA_ST = nfVlrEnergiaST
                    entTempFAtA.VLRPCMEDIO_ST = nfVlrPcMedioST
                    entTempFAtA.VLRCONSUMO_ST = nfVlrConsumoST
                    ' The ST reference text gets the same single-space substitution as other text
                    ' fields.
                    entTempFAtA.REFERENCIA_ST = IIf(String.IsNullOrEmpty(nfRefINFORMACOES_DO_CONSUMO_NOS_ULTIMOS_12_MESES), " ", nfRefINFORMACOES_DO_CONSUMO_NOS_ULTIMOS_12_MESES)
                    'nf_fatura referente ao ST - terminando 

                    entTempFAtA.DEC_META = nfDecMeta
                    entTempFAtA.FEC_META = nfFecMeta
                    entTempFAtA.DIC_META = nfDicMeta
                    entTempFAtA.FIC_META = nfFicMeta
                    entTempFAtA.DMIC = nfDMICMeta
                    entTempFAtA.DEC_REA = nfDecRea
                    entTempFAtA.FEC_REA = nfFecRea
                    entTempFAtA.DIC_REA = nfDicRea
                    entTempFAtA.FIC_REA = nfFicRea
                    entTempFAtA.DMIC_REA = nfDMICRea
                    entTempFAtA.REFINDICADOR = IIf(String.IsNullOrEmpty(nfRefIndicador), " ", nfRefIndicador)

                    'projeto tributação
                    entTempFAtA.RET_PIS = nfRETPIS
                    entTempFAtA.RET_COFINS = nfRETCOFINS
                    entTempFAtA.RET_CSLL = nfRETCSLL
                    entTempFAtA.RET_IRPJC = nfRETIRPJ

                    entTempFAtA.RET_IRPJD = nfRETIRPJC
                    entTempFAtA.RET_CSLLD = nfRETCSLLC
                    entTempFAtA.RET_COFINSD = nfRETCOFINSC
                    entTempFAtA.RET_PISD = nfRETPISC

                    entTempFAtA.COMP_ENERGIA = compEnergia
                    entTempFAtA.COMP_TRANSMISSAO = compTransmissao
                    entTempFAtA.COMP_DISTRIBUICAO = compDistribuicao
                    entTempFAtA.COMP_ENCARGOS_SETORIAIS = compEncargosSetoriais


                    entTempFAtA.TA_DEMP = strTADemP
                    entTempFAtA.TA_DEMFP = strTADemFP
                    entTempFAtA.TA_ULTRAP = strTAULTRAP
                    entTempFAtA.TA_ULTRAFP = strTAULTRAFP
                    entTempFAtA.TA_CONSP = strTAConsP
                    entTempFAtA.TA_CONSFP = strTAConsFP
                    entTempFAtA.MENSAGEM_BANDEIRA = IIf(String.IsNullOrEmpty(STRMENSAGEM_BANDEIRA), " ", STRMENSAGEM_BANDEIRA)
                    ' The flag value BuscaBandeira returned for this row's billing month and class
                    ' code.
                    entTempFAtA.BANDEIRA = bandeira
                    entTempFAtA.FRENTEVERSO = 1
                    entTempFAtA.LIVRE_VERDE = livreVerde
                    entTempFAtA.PARC_CATIVO = parcCativo

                    ' The configured message is repeated on every invoice of the run, or sent as a
                    ' single space when none is set.
                    entTempFAtA.MENSAGEM = IIf(String.IsNullOrEmpty(strMensagem), " ", strMensagem)

                    entTempFAtA.ITENSIMP = IIf(String.IsNullOrEmpty(StrITENSIMP), " ", StrITENSIMP)
                    ' SEQUENCIA is the UC sequence parsed above.
                    entTempFAtA.SEQUENCIA = intSEQUENCIA
                    ' Serializes the entity as it stands after this row and publishes it. If a
                    ' send throws, the loop ends: rows already sent stay published while the mark
                    ' still points before them, so they are sent again on the next run.
                    rabbitMQ.Send(JsonConvert.SerializeObject(entTempFAtA), "task_enviar_faturas_grupoA")
                Next
                ' Stores the NUMNF of the last row iterated. This moves past every sent row only
                ' if SelectOthersTables_7 returns rows in ascending NUMNF order. It is reached
                ' only when the whole loop completes.
                SetConfig("ultima.nf.grupo.a.site", "STRING", Convert.ToString(nfNumNf), "", "", 0)
            End If

        Catch ex As Exception
            ' Errors are traced and not rethrown, so the caller sees normal completion and
            ' EnviarFaturas goes on to group B.
            System.Diagnostics.Trace.TraceError("GeraFaturaGrupoA: " & ex.ToString())
        End Try




    End Sub

    ''' <summary>
    ''' Publishes group B invoices above ultima.nf.grupo.b.site to task_enviar_faturas_grupoB.
    ''' Besides copying invoice, UC and consumer data, it computes the days between readings, the
    ''' daily value and daily consumption, and folds time-of-use components into totals for
    ''' TARIFA_BRANCA accounts. It also sums generation credit balances for micro-generation units
    ''' and chooses UC or consumer identity depending on whether their consumer ids match. Mark
    ''' handling and error trapping follow group A.
    ''' </summary>
    Private Sub GeraFaturaGrupoB()

        ' Locals are declared at method level and reassigned on every row. nfNumNf still holds the
        ' last row's NUMNF after the loop, and that becomes the new mark.
        Dim nfNumNf As Double
        Dim nfCfop As Double
        Dim nfZona As String
        Dim nfLivro As String
        Dim nfConta As String
        Dim nfRota As String
        Dim nfValorTot As Double
        Dim nfValorLiq As Double
        Dim nfCodClas As String
        Dim StrNfBanc_id As String
        Dim StrNfBancoFatur As String
        Dim StrNfMesAno As String
        Dim nfMesAnoRef As Integer
        Dim nfAnoMes_fat As Integer
        Dim nfDataApr As Date
        Dim nfDataEm As Date
        Dim nfDataProxLeit As Date
        Dim nfDataLeit As Date
        Dim nfDataLeitAnt As Date
        Dim StrFase As String
        Dim StrTa As String
        Dim StrTensao As String
        Dim StrCodHash As String
        Dim strNiConst As String
        Dim intSEQUENCIA As Integer
        Dim blnPeriodoTeste As Boolean
        Dim nfDataVenc As Date
        Dim strCodBarra As String
        Dim strDvCodBarra As String
        Dim strDescClasse As String
        Dim nfCgc As String
        Dim nfInsc, nfRG, nfAgenc, nfCC, StrNome, nfCidade, nfDistrito, nfBairro, nfEnd, nfNumero, nfComplement, nfCep, nfUf, nfLote, nfQuadra, nfCidEntrega, nfDisEntrega, nfBaiEntrega, nfEndEntrega, nfNumEntrega, nfComplEntrega, nfCepEntrega, nfUFEntrega, nfQuadraEntrega, nfLoteEntrega, nfGrupo As String
        Dim nfNumUnid, nfNumCons As Integer
        Dim nfNumUnidUC, nfNumConsUC As Integer
        Dim NOMEUC, NU_NOME_COMPL As String
        Dim nfRegiao As String
        Dim nfConjugeFatura As Short
        Dim intSEQUENCIAUC As Integer
        Dim ultimoVencto As DateTime


        ' Reused as the compensation filter and rewritten only for micro-generation rows.
        Dim entGDCompensacao As New entidadeGDCompensacao
        Dim repGDCompensacao As New repositorioGDCompensacao
        Dim enNf As New entidadeNf
        Dim repNF As New repositorioNf
        Dim entNfTransicao As New entidadeNfTransicao
        Dim repNfTransicao As New repositorioNfTransicao
        ' Reused for every row. All properties set below are assigned unconditionally on each
        ' pass, including both REAVISO branches, before the entity is serialized.
        Dim entFAt As New entidadeTempFatura
        Dim repFAt As New repositorioTempFatura


        Dim rabbitMQ As New regraNegocioRabbitMQ
        Dim entNf As entidadeNf

        Try


            Dim strMensagem As String = GetConfig("fatura.mensagem", Nothing, Nothing, "")
            ' Same parsing rule as group A: an empty or non-numeric mark throws, is traced, and
            ' skips the pass.
            Dim UltNf As Double = Convert.ToDouble(GetConfig("ultima.nf.grupo.b.site", Nothing, Nothing, ""))

            If Len(Trim(strMensagem)) = 0 Or strMensagem = "-1" Then
                strMensagem = ""
            End If


            Dim strGrupoB As String = "'B'"

            ' Same filter shape as group A, with a line break after the number. For example, mark
            ' 900 gives AND FATURAS.NUMNF > 900 followed by AND FATURAS.GRUPO = 'B'.
            Dim strsql As String = "    AND FATURAS.NUMNF > " & UltNf & vbCrLf
            strsql &= "  AND FATURAS.GRUPO = " & strGrupoB
            enNf.TA = strsql

            Dim listaNf = repNF.SelectOthersTables_8(enNf)

            If listaNf.Count <> 0 Then

                For Each entNf In listaNf

                    nfNumNf = IIf(IsDBNull(entNf.NUMNF), 0, entNf.NUMNF)
                    nfCfop = IIf(IsDBNull(entNf.CFOP), 0, entNf.CFOP)
                    ' As in group A, Len of a Double is 8, so every CFOP is divided by 1000.
                    If Len(nfCfop) >= 3 Then nfCfop = nfCfop / 1000
                    nfZona = VB6.Format(IIf(IsDBNull(entNf.ZONA), "0", entNf.ZONA), "000")
                    nfLivro = VB6.Format(IIf(IsDBNull(entNf.LIVRO), "0", entNf.LIVRO), "00")
                    nfConta = VB6.Format(IIf(IsDBNull(entNf.CONTA), "0", entNf.CONTA), "000000")
                    ' Unlike zone, book and account, ROTA is not zero-padded here; it goes out as
                    ' stored, or as "0" when null.
                    nfRota = IIf(IsDBNull(entNf.ROTA), "0", entNf.ROTA)
                    ' Unit and consumer ids from the invoice row. They feed the compensation
                    ' filter, and CONS_ID is compared later with the UC record's id to decide
                    ' whose documents and name are printed.
                    nfNumUnid = IIf(IsDBNull(entNf.UNID_ID), "0", entNf.UNID_ID)
                    nfNumCons = IIf(IsDBNull(entNf.CONS_ID), "0", entNf.CONS_ID)
                    nfValorTot = IIf(IsDBNull(entNf.VALORTOT), 0, entNf.VALORTOT)
                    nfValorLiq = IIf(IsDBNull(entNf.VALORLIQ), 0, entNf.VALORLIQ)
                    nfCodClas = VB6.Format(IIf(IsDBNull(entNf.CODCLAS), "0", entNf.CODCLAS), "0000")

                    ' bandeira is fresh on each row, but ultimoVencto is passed on every row
                    ' without being reset in this method, as in group A.
                    Dim bandeira As Integer = BuscaBandeira(CDate("01/" & entNf.MESANO), ultimoVencto, nfCodClas)

                    nfDataVenc = IIf(IsDBNull(entNf.DATAVENC), "1900-01-01", entNf.DATAVENC)
                    StrNfBanc_id = IIf(IsDBNull(entNf.BANIDENT), "", entNf.BANIDENT)
                    ' Read separately from BANIDENT in this group, and each is sent under its own
                    ' property. Group A sends BANIDENT under BANCO_FATUR instead.
                    StrNfBancoFatur = IIf(IsDBNull(entNf.BANCO_FATUR), "", entNf.BANCO_FATUR)
                    StrNfMesAno = IIf(IsDBNull(entNf.MESANO), "", entNf.MESANO)
                    nfMesAnoRef = IIf(IsDBNull(entNf.MESANO_REF), 0, entNf.MESANO_REF)
                    nfDataApr = IIf(IsDBNull(entNf.DATAAPR), "1900-01-01", entNf.DATAAPR)
                    nfDataEm = IIf(IsDBNull(entNf.DATAEM), "1900-01-01", entNf.DATAEM)
                    nfDataProxLeit = IIf(IsDBNull(entNf.DATAPROXLEIT), "1900-01-01", entNf.DATAPROXLEIT)
                    nfDataLeit = IIf(IsDBNull(entNf.DATALEIT), "1900-01-01", entNf.DATALEIT)
                    nfDataLeitAnt = IIf(IsDBNull(entNf.DATALEITANT), "1900-01-01", entNf.DATALEITANT)
                    StrFase = Trim(IIf(IsDBNull(entNf.FASE), "M", entNf.FASE))
                    ' A null tariff code defaults to 01B100 in this group.
                    StrTa = Trim(IIf(IsDBNull(entNf.TA), "01B100", entNf.TA))


                    StrTensao = Trim(IIf(IsDBNull(entNf.TENSAO), "220", entNf.TENSAO))
                    StrCodHash = Trim(IIf(IsDBNull(entNf.CODHASH), "", entNf.CODHASH))
                    Dim StrITENSSERV As String = Trim(IIf(IsDBNull(entNf.ITENSSERV), "", entNf.ITENSSERV))
                    Dim StrITENSIMP As String = Trim(IIf(IsDBNull(entNf.ITENSIMP), "", entNf.ITENSIMP))
                    Dim NFSU As Integer = IIf(IsDBNull(entNf.NSU), "0", entNf.NSU)
                    Dim STRMENSAGEM_BANDEIRA As String = Trim(IIf(IsDBNull(entNf.MENSAGEM_BANDEIRA), "", entNf.MENSAGEM_BANDEIRA))
                    ' Flag columns default to "0". micro_geracao equal to 1 triggers the credit
                    ' balance lookup below.
                    Dim irrigacao_aquicultura As Short = IIf(IsDBNull(entNf.IRRIGACAO_AQUICULTURA), "0", entNf.IRRIGACAO_AQUICULTURA)
                    Dim micro_geracao As Short = IIf(IsDBNull(entNf.MICRO_GERACAO), "0", entNf.MICRO_GERACAO)

                    Dim strNfCLAMilitarPedagDeficiente_REFERENTE As String = ""


                    strCodBarra = Trim(IIf(IsDBNull(entNf.CODBARRA), "", entNf.CODBARRA))
                    strDvCodBarra = Trim(IIf(IsDBNull(entNf.DVCODBARRA), "", entNf.DVCODBARRA))

                    ' Region defaults to U when null; only the value R changes the class
                    ' description.
                    Dim nfRegional As String = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.REGIAO), "U", entNf.entidadeUCFATURAMENTO.REGIAO))

                    ' Appends " (RURAL)" only when the class code starts with 9 and the region is
                    ' R. For example, class 9100 in region R gets the suffix; any other class or
                    ' region leaves the description unchanged.
                    strDescClasse = Trim(IIf(IsDBNull(entNf.entidadeCLASSE.DESCRICAO), "", entNf.entidadeCLASSE.DESCRICAO)) & IIf(Left(nfCodClas, 1) = "9",
                                                                                                                                  IIf(nfRegional = "R", " (RURAL)", ""),
                                                                                                                                  "")

                    ' Meter number and meter constant come from the invoice row itself, defaulting
                    ' to empty and 0.
                    Dim strNumMedidor As String = Trim(IIf(IsDBNull(entNf.NUM_MED), "", entNf.NUM_MED))
                    Dim dblConstMedidor As Double = IIf(IsDBNull(entNf.CONST_MED), "0", entNf.CONST_MED)

                    nfCgc = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.CPF_CNPJ), "", entNf.entidadeUCFATURAMENTO.CPF_CNPJ))
                    nfInsc = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.INSC), "", entNf.entidadeUCFATURAMENTO.INSC))
                    nfRG = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.RG), "", entNf.entidadeUCFATURAMENTO.RG))
                    nfAgenc = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.AGENC), "", entNf.entidadeUCFATURAMENTO.AGENC))
                    nfCC = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.CC), "", entNf.entidadeUCFATURAMENTO.CC))
                    StrNome = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.NOME), "", entNf.entidadeUCFATURAMENTO.NOME))
                    nfCidade = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.CIDADE), "", entNf.entidadeUCFATURAMENTO.CIDADE))


                    nfDistrito = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.DISTRITO), "", entNf.entidadeUCFATURAMENTO.DISTRITO))
                    nfBairro = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.BAIRRO), "", entNf.entidadeUCFATURAMENTO.BAIRRO))
                    nfEnd = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.END), "", entNf.entidadeUCFATURAMENTO.END))
                    nfNumero = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.NUMERO), "", entNf.entidadeUCFATURAMENTO.NUMERO))
                    nfComplement = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.COMPLEMENT), "", entNf.entidadeUCFATURAMENTO.COMPLEMENT))
                    nfCep = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.CEP), "", entNf.entidadeUCFATURAMENTO.CEP))
                    nfUf = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.UF), "", entNf.entidadeUCFATURAMENTO.UF))
                    nfLote = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.LOTE), "", entNf.entidadeUCFATURAMENTO.LOTE))
                    nfQuadra = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.QUADRA), "", entNf.entidadeUCFATURAMENTO.QUADRA))
                    Dim nfEntrega As Integer = IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.ENTREGA), "0", entNf.entidadeUCFATURAMENTO.ENTREGA)
                    nfCidEntrega = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.CID_ENTREGA), "", entNf.entidadeUCFATURAMENTO.CID_ENTREGA))
                    nfDisEntrega = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.DIS_ENTREGA), "", entNf.entidadeUCFATURAMENTO.DIS_ENTREGA))
                    nfBaiEntrega = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.BAI_ENTREGA), "", entNf.entidadeUCFATURAMENTO.BAI_ENTREGA))
                    nfEndEntrega = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.END_ENTREGA), "", entNf.entidadeUCFATURAMENTO.END_ENTREGA))
                    nfNumEntrega = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.NUM_ENTREGA), "", entNf.entidadeUCFATURAMENTO.NUM_ENTREGA))
                    nfComplEntrega = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.COMPL_ENTREGA), "", entNf.entidadeUCFATURAMENTO.COMPL_ENTREGA))
                    nfCepEntrega = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.CEP_ENTREGA), "", entNf.entidadeUCFATURAMENTO.CEP_ENTREGA))
                    nfUFEntrega = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.UF_ENTREGA), "", entNf.entidadeUCFATURAMENTO.UF_ENTREGA))
                    nfLoteEntrega = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.LOT_ENTREGA), "", entNf.entidadeUCFATURAMENTO.LOT_ENTREGA))
                    nfQuadraEntrega = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.QUA_ENTREGA), "", entNf.entidadeUCFATURAMENTO.QUA_ENTREGA))
                    nfGrupo = Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.GRUPO), "", entNf.entidadeUCFATURAMENTO.GRUPO))

                    ' The UC record's own unit and consumer ids, compared with the invoice's ids
                    ' further down.
                    nfNumUnidUC = IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.UNID_ID), "0", entNf.entidadeUCFATURAMENTO.UNID_ID)
                    nfNumConsUC = IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.CONS_ID), "0", entNf.entidadeUCFATURAMENTO.CONS_ID)

                    NOMEUC = Trim(IIf(IsDBNull(entNf.entidadeCONSUM.NOME), "", entNf.entidadeCONSUM.NOME))
                    NU_NOME_COMPL = Trim(IIf(IsDBNull(entNf.entidadeCONSUM.NOME_CONJUGE), "", entNf.entidadeCONSUM.NOME_CONJUGE))
                    nfConjugeFatura = entNf.entidadeUCFATURAMENTO.CONJUGE_FATURA
                    ' The UC sequence is sent as SEQUENCIA. Convert.ToInt32 throws on non-numeric
                    ' text, ending the pass without moving the mark.
                    intSEQUENCIAUC = Convert.ToInt32(Trim(IIf(IsDBNull(entNf.entidadeUCFATURAMENTO.SEQUENCIA), "0", entNf.entidadeUCFATURAMENTO.SEQUENCIA)))

                    ' When CONJUGE_FATURA is 0, the spouse name is blanked, so it is printed only
                    ' for accounts that have that flag set.
                    If nfConjugeFatura = 0 Then
                        NU_NOME_COMPL = ""
                    End If

                    Dim totalGD As Double = 0

                    ' For micro-generation units, adds up the credit balances of all compensation
                    ' rows matching zone, book, account, consumer and unit. For example, balances
                    ' 120 and 30.5 give 150.5. Null balances count as 0, and the total is 0 when
                    ' no rows match or the unit is not micro-generation.
                    If micro_geracao = 1 Then

                        entGDCompensacao.ZONA = nfZona
                        entGDCompensacao.LIVRO = nfLivro
                        entGDCompensacao.CONTA = nfConta
                        entGDCompensacao.CONS_ID = nfNumCons
                        entGDCompensacao.UNID_ID = nfNumUnid

                        Dim listaGDCompensacao = repGDCompensacao.Select(entGDCompensacao)

                        If listaGDCompensacao.Count <> 0 Then
                            For Each enGDComp As entidadeGDCompensacao In listaGDCompensacao
                                totalGD = totalGD + CDbl(IIf(IsDBNull(enGDComp.SALDO_ATUAL), 0, enGDComp.SALDO_ATUAL))
                            Next
                        Else
                            totalGD = Convert.ToDouble("0")
                        End If
                    Else
                        totalGD = Convert.ToDouble("0")
                    End If


                    Dim nfCepCons As String = Trim(IIf(IsDBNull(entNf.entidadeCONSUM.CEP), "", entNf.entidadeCONSUM.CEP))
                    Dim nfUfCons As String = Trim(IIf(IsDBNull(entNf.entidadeCONSUM.UF), "", entNf.entidadeCONSUM.UF))
                    Dim nfCgcCons As String = Trim(IIf(IsDBNull(entNf.entidadeCONSUM.CGC), "", entNf.entidadeCONSUM.CGC))
                    Dim nfInscCons As String = Trim(IIf(IsDBNull(entNf.entidadeCONSUM.INSC), "", entNf.entidadeCONSUM.INSC))
                    Dim nfRGCons As String = Trim(IIf(IsDBNull(entNf.entidadeCONSUM.RG), "", entNf.entidadeCONSUM.RG))

                    ' The TARIFA_BRANCA readings, residues and per-period consumptions are fetched
                    ' with BuscaValorItem and an empty third argument, not with BuscaVlrItem.
                    Dim nfTarifaBranca As Short = IIf(IsDBNull(entNf.TARIFA_BRANCA), 0, entNf.TARIFA_BRANCA)
                    Dim nfLeitAntPonta As Double = BuscaValorItem(StrITENSSERV, "0302990061", "")
                    Dim nfLeitAtualPonta As Double = BuscaValorItem(StrITENSSERV, "0302990062", "")
                    Dim nfLeitAntInter As Double = BuscaValorItem(StrITENSSERV, "0302990063", "")
                    Dim nfLeitAtualInter As Double = BuscaValorItem(StrITENSSERV, "0302990064", "")
                    Dim nfLeitAntForaP As Double = BuscaValorItem(StrITENSSERV, "0302990065", "")
                    Dim nfLeitAtualForaP As Double = BuscaValorItem(StrITENSSERV, "0302990066", "")
                    Dim nfResiduoPonta As Double = BuscaValorItem(StrITENSSERV, "0302990067", "")
                    Dim nfResiduoInter As Double = BuscaValorItem(StrITENSSERV, "0302990068", "")
                    Dim nfResiduoForaP As Double = BuscaValorItem(StrITENSSERV, "0302990069", "")
                    Dim nfConsumoPonta As Double = BuscaValorItem(StrITENSSERV, "0302010190", "")
                    Dim nfConsumoInter As Double = BuscaValorItem(StrITENSSERV, "0302010290", "")
                    Dim nfConsumoForaP As Double = BuscaValorItem(StrITENSSERV, "0302010390", "")
                    Dim nfLEIT As Double = BuscaVlrItem(StrITENSSERV, "0302990039")
                    Dim nfLeituraAnt As Double = BuscaVlrItem(StrITENSSERV, "0302990040")
                    Dim nfConsFat As Double = BuscaVlrItem(StrITENSSERV, "030201009")
                    Dim nfConsLido As Double = BuscaVlrItem(StrITENSSERV, "030201008")
                    Dim nfConsumoResiduo As Double = BuscaVlrItem(StrITENSSERV, "0302020998")
                    Dim nfValorConsumo As Double = BuscaVlrItem(StrITENSSERV, "030202009")


                    ' For TARIFA_BRANCA accounts, the peak, intermediate and off-peak figures are
                    ' added to both the consumption value and the billed consumption. For example,
                    ' a value of 100 with components 10, 20 and 30 becomes 160, and billed
                    ' consumption rises by the same 60.
                    If nfTarifaBranca = 1 Then
                        nfValorConsumo = nfValorConsumo + nfConsumoPonta + nfConsumoInter + nfConsumoForaP
                        nfConsFat = nfConsFat + nfConsumoPonta + nfConsumoInter + nfConsumoForaP
                    End If

                    ' Whole days between the previous and current reading dates. Null dates enter
                    ' this difference as the placeholder date.
                    Dim nfDiasConsumo As Integer = DateDiff(DateInterval.Day, nfDataLeitAnt, nfDataLeit)

                    ' Arredondar gives the daily value to 2 places and the average daily
                    ' consumption to whole units. For example, a value of 150 over 30 days gives
                    ' 5.00, and 300 kWh over 30 days gives 10.
                    Dim nfVrlDiario As Double = Arredondar(nfValorConsumo / nfDiasConsumo, 2)
                    Dim nfMediaConsumoDiario As Double = Arredondar(nfConsFat / nfDiasConsumo, 0)
                    Dim nfMaiorConsumo As Double = 0
                    Dim nfMesMaiorConsumo As String
                    Dim nfMenorConsumo As Double
                    Dim nfMesMenorConsumo As String
                    Dim nfMediaConsumo3Meses As Double
                    ' Reverse-flow and irrigation readings and kWh figures, each read by its own
                    ' 03029900xx or 030202099x code.
                    Dim nfLeitReversoAtual As Double = BuscaVlrItem(StrITENSSERV, "0302990049")
                    Dim nfLeitReversoAnter As Double = BuscaVlrItem(StrITENSSERV, "0302990050")
                    Dim nfKwhReversoFat As Double = BuscaVlrItem(StrITENSSERV, "0302020995")
                    Dim nfKwhReversoRes As Double = BuscaVlrItem(StrITENSSERV, "0302020997")
                    Dim nfKwhReversoLid As Double = BuscaVlrItem(StrITENSSERV, "0302020996")
                    Dim nfLeitAtualIrrig As Double = BuscaVlrItem(StrITENSSERV, "0302990051")
                    Dim nfLeitAnterIrrig As Double = BuscaVlrItem(StrITENSSERV, "0302990052")
                    Dim nfKwhIrrigFat As Double = BuscaVlrItem(StrITENSSERV, "0302990053")
                    Dim nfKwhIrrigLid As Double = BuscaVlrItem(StrITENSSERV, "0302990054")
                    ' The ICMS blocks use the same codes as group A. The PIS and COFINS rates here
                    ' come from 0302990303 and 0302990304.
                    Dim nfBaseIcms As Double = BuscaVlrItem(StrITENSSERV, "0302030001")
                    Dim nfAliqIcms As Double = BuscaVlrItem(StrITENSSERV, "0302030002")
                    Dim nfVlrIcms As Double = BuscaVlrItem(StrITENSSERV, "0302030009")
                    Dim nfBaseIcms1 As Double = BuscaVlrItem(StrITENSSERV, "0302030003")
                    Dim nfAliqIcms1 As Double = BuscaVlrItem(StrITENSSERV, "0302030013")
                    Dim nfVlrIcms1 As Double = BuscaVlrItem(StrITENSSERV, "0302030010")
                    Dim nfBasePis As Double = BuscaVlrItem(StrITENSSERV, "0302020033")
                    Dim nfAliqPis As Double = BuscaVlrItem(StrITENSSERV, "0302990303")
                    Dim nfVlrPis As Double = BuscaVlrItem(StrITENSSERV, "0302020029")
                    Dim nfBaseCofins As Double = BuscaVlrItem(StrITENSSERV, "0302020034")
                    Dim nfAliqCofins As Double = BuscaVlrItem(StrITENSSERV, "0302990304")
                    Dim nfVlrCofins As Double = BuscaVlrItem(StrITENSSERV, "0302020030")
                    ' VLRCONSUTRIB is the sum of four items: the consumption value, ICMS value,
                    ' PIS value and COFINS value codes. For example, 100 + 18 + 1.5 + 7 = 126.5.
                    ' The raw consumption item is read again, so TARIFA_BRANCA additions to
                    ' nfValorConsumo are not included.
                    Dim nfBaseCofinsSeguro As Double = BuscaVlrItem(StrITENSSERV, "030202009") + BuscaVlrItem(StrITENSSERV, "0302030009") + BuscaVlrItem(StrITENSSERV, "0302020029") + BuscaVlrItem(StrITENSSERV, "0302020030")
                    ' ICMS totals have their own codes and are sent as read, not summed from the
                    ' two blocks above.
                    Dim nfBaseIcmsTotal As Double = BuscaVlrItem(StrITENSSERV, "0302030015")
                    Dim nfVlrIcmsTotal As Double = BuscaVlrItem(StrITENSSERV, "0302030014")
                    Dim nfDecMeta As Double = BuscaVlrItem(StrITENSSERV, "0302080101")
                    Dim nfDecRea As Double = BuscaVlrItem(StrITENSSERV, "0302080001")
                    Dim nfFecMeta As Double = BuscaVlrItem(StrITENSSERV, "0302080102")
                    Dim nfFecRea As Double = BuscaVlrItem(StrITENSSERV, "0302080002")
                    Dim nfDicMeta As Double = BuscaVlrItem(StrITENSSERV, "0302080103")
                    Dim nfDicRea As Double = BuscaVlrItem(StrITENSSERV, "0302080003")
                    Dim nfFicMeta As Double = BuscaVlrItem(StrITENSSERV, "0302080104")
                    Dim nfFicRea As Double = BuscaVlrItem(StrITENSSERV, "0302080004")
                    Dim nfDMICMeta As Double = BuscaVlrItem(StrITENSSERV, "0302080105")
                    Dim nfDMICRea As Double = BuscaVlrItem(StrITENSSERV, "0302080005")
                    Dim nfRefIndicador As String = BuscaRefItem(StrITENSSERV, "0302080099")
                    Dim nfRETIRPJ As Double = BuscaVlrItem(StrITENSSERV, "9090000004")
                    Dim nfRETPIS As Double = BuscaVlrItem(StrITENSSERV, "9090000001")
                    Dim nfRETCSLL As Double = BuscaVlrItem(StrITENSSERV, "9090000003")
                    Dim nfRETCOFINS As Double = BuscaVlrItem(StrITENSSERV, "9090000002")
                    Dim compEnergia As Double = 0.00
                    Dim compTransmissao As Double = 0.00
                    Dim compDistribuicao As Double = 0.00
                    Dim compEncargosSetoriais As Double = 0.00
                    ' OCORRENCIA is reference text from item 90410000, sent as a single space when
                    ' empty.
                    Dim nfOcorrencia As String = BuscaRefItem(StrITENSSERV, "90410000")


                    entFAt.SEGVIA = 0
                    entFAt.NOMEMAQUINA = vUsuario.LOGIN
                    entFAt.NUMNF = nfNumNf
                    entFAt.CFOP = nfCfop
                    entFAt.ZONA = IIf(String.IsNullOrEmpty(nfZona), " ", nfZona)
                    entFAt.LIVRO = IIf(String.IsNullOrEmpty(nfLivro), " ", nfLivro)
                    entFAt.CONTA = IIf(String.IsNullOrEmpty(nfConta), " ", nfConta)
                    entFAt.CONS_ID = nfNumCons
                    entFAt.UNID_ID = nfNumUnid
                    entFAt.ROTA = IIf(String.IsNullOrEmpty(nfRota), " ", nfRota)

                    entFAt.VALORTOT = nfValorTot
                    entFAt.VALORLIQ = nfValorLiq
                    entFAt.CODCLAS = IIf(String.IsNullOrEmpty(nfCodClas), " ", nfCodClas)

                    entFAt.DATAVENC = VB6.Format(nfDataVenc, "yyyy-MM-dd")

                    entFAt.BANIDENT = IIf(String.IsNullOrEmpty(StrNfBanc_id), " ", StrNfBanc_id)

                    entFAt.BANCO_FATUR = IIf(String.IsNullOrEmpty(StrNfBancoFatur), " ", StrNfBancoFatur)

                    entFAt.MESANO = IIf(String.IsNullOrEmpty(StrNfMesAno), " ", StrNfMesAno)

                    entFAt.MESANOREF = nfMesAnoRef

                    entFAt.DATAAPR = VB6.Format(nfDataApr, "yyyy-MM-dd")
                    entFAt.DATAEMISSAO = VB6.Format(nfDataEm, "yyyy-MM-dd")
                    entFAt.DATAPROXLEIT = VB6.Format(nfDataProxLeit, "yyyy-MM-dd")
                    entFAt.DATALEIT = VB6.Format(nfDataLeit, "yyyy-MM-dd")
                    entFAt.DATALEITANT = VB6.Format(nfDataLeitAnt, "yyyy-MM-dd")

                    entFAt.FASE = IIf(String.IsNullOrEmpty(StrFase), " ", StrFase)

                    entFAt.TA = IIf(String.IsNullOrEmpty(StrTa), " ", StrTa)

                    entFAt.TENSAO = IIf(String.IsNullOrEmpty(StrTensao), " ", StrTensao)
                    entFAt.CODHASH = IIf(String.IsNullOrEmpty(StrCodHash), " ", StrCodHash)

                    entFAt.CODBARRA = IIf(String.IsNullOrEmpty(strCodBarra), " ", strCodBarra)
                    entFAt.DVCODBARRA = IIf(String.IsNullOrEmpty(strDvCodBarra), " ", strDvCodBarra)
                    entFAt.DESCCLASSE = IIf(String.IsNullOrEmpty(strDescClasse), " ", strDescClasse)
                    entFAt.NUM_MED = IIf(String.IsNullOrEmpty(strNumMedidor), " ", strNumMedidor)
                    entFAt.CONST_MED = dblConstMedidor

                    ' When the UC's consumer id differs from the invoice's, the consumer's
                    ' CPF/CNPJ and registration are sent; otherwise the UC's are sent. State
                    ' registration is preferred over RG whenever it is non-empty.
                    entFAt.CPF_CNPJ = IIf(Not nfNumConsUC = nfNumCons, nfCgcCons, nfCgc)
                    entFAt.RG_IE = IIf(Not nfNumConsUC = nfNumCons, IIf((Len(nfInscCons) > 0), nfInscCons, nfRGCons),
                                                                        IIf((Len(nfInsc) > 0), nfInsc, nfRG))

                    ' CGC and INSC always come from the consumer record, whatever that comparison
                    ' gives. INSC falls back to the consumer RG and, unlike most text fields, is
                    ' not replaced by a space when both are empty.
                    entFAt.CGC = IIf(String.IsNullOrEmpty(nfCgcCons), " ", nfCgcCons)
                    entFAt.INSC = IIf((Len(nfInscCons) > 0), nfInscCons, nfRGCons)
                    entFAt.AGENC = IIf(String.IsNullOrEmpty(nfAgenc), " ", nfAgenc)
                    entFAt.CC = IIf(String.IsNullOrEmpty(nfCC), " ", nfCC)
                    entFAt.NOMECONS = IIf(String.IsNullOrEmpty(StrNome), " ", StrNome)

                    ' REFCONS follows the same rule: the consumer name when the ids differ, the UC
                    ' name otherwise.
                    entFAt.REFCONS = IIf(Not nfNumConsUC = nfNumCons, NOMEUC, StrNome)

                    entFAt.NOME_CONJUGE = IIf(String.IsNullOrEmpty(NU_NOME_COMPL), " ", NU_NOME_COMPL)

                    entFAt.CIDADE = IIf(String.IsNullOrEmpty(nfCidade), " ", nfCidade)
                    entFAt.DISTRITO = IIf(String.IsNullOrEmpty(nfDistrito), " ", nfDistrito)
                    entFAt.BAIRRO = IIf(String.IsNullOrEmpty(nfBairro), " ", nfBairro)
                    entFAt.RUA = IIf(String.IsNullOrEmpty(nfEnd), " ", nfEnd)
                    entFAt.NUMERO = IIf(String.IsNullOrEmpty(nfNumero), " ", nfNumero)
                    entFAt.COMPLEMENT = IIf(String.IsNullOrEmpty(nfComplement), " ", nfComplement)
                    entFAt.CEP = IIf(String.IsNullOrEmpty(nfCep), " ", nfCep)
                    entFAt.UF = IIf(String.IsNullOrEmpty(nfUf), " ", nfUf)
                    entFAt.QUADRA = IIf(String.IsNullOrEmpty(nfQuadra), " ", nfQuadra)
                    entFAt.LOTE = IIf(String.IsNullOrEmpty(nfLote), " ", nfLote)


                    ' Delivery flag from the UC record, defaulting to 0 when null.
                    entFAt.ENTREGA = nfEntrega
                    entFAt.CID_ENTREGA = IIf(String.IsNullOrEmpty(nfCidEntrega), " ", nfCidEntrega)
                    entFAt.DIS_ENTREGA = IIf(String.IsNullOrEmpty(nfDisEntrega), " ", nfDisEntrega)
                    entFAt.BAI_ENTREGA = IIf(String.IsNullOrEmpty(nfBaiEntrega), " ", nfBaiEntrega)
                    entFAt.END_ENTREGA = IIf(String.IsNullOrEmpty(nfEndEntrega), " ", nfEndEntrega)
                    entFAt.NUM_ENTREGA = IIf(String.IsNullOrEmpty(nfNumEntrega), " ", nfNumEntrega)
                    entFAt.COMPL_ENTREGA = IIf(String.IsNullOrEmpty(nfComplEntrega), " ", nfComplEntrega)
                    entFAt.CEP_ENTREGA = IIf(String.IsNullOrEmpty(nfCepEntrega), " ", nfCepEntrega)
                    entFAt.UF_ENTREGA = IIf(String.IsNullOrEmpty(nfUFEntrega), " ", nfUFEntrega)
                    entFAt.QUA_ENTREGA = IIf(String.IsNullOrEmpty(nfQuadraEntrega), " ", nfQuadraEntrega)
                    entFAt.LOT_ENTREGA = IIf(String.IsNullOrEmpty(nfLoteEntrega), " ", nfLoteEntrega)
                    entFAt.GRUPO = IIf(String.IsNullOrEmpty(nfGrupo), " ", nfGrupo)

                    entFAt.LEIT = nfLEIT
                    entFAt.LEITURAANT = nfLeituraAnt
                    entFAt.CONSFATURADO = nfConsFat
                    entFAt.CONSLIDO = nfConsLido
                    entFAt.CONSRESIDUO = nfConsumoResiduo
                    entFAt.VALORCONSUMO = nfValorConsumo
                    entFAt.DIASCONSUMO = nfDiasConsumo
                    entFAt.VLRDIARIO = nfVrlDiario
                    entFAt.MEDIACONSUMODIARIO = nfMediaConsumoDiario
                    entFAt.MAIORCONSUMO = nfMaiorConsumo
                    ' These fields are sent with a single space in place of empty month text.
                    entFAt.MESMAIORCONSUMO = IIf(String.IsNullOrEmpty(nfMesMaiorConsumo), " ", nfMesMaiorConsumo)
                    entFAt.MENORCONSUMO = nfMenorConsumo
                    entFAt.MESMENORCONSUMO = IIf(String.IsNullOrEmpty(nfMesMenorConsumo), " ", nfMesMenorConsumo)
                    entFAt.MEDIACONSUMO3MESES = nfMediaConsumo3Meses
                    entFAt.LEIT_REVERSO_ATUAL = nfLeitReversoAtual
                    entFAt.LEIT_REVERSO_ANTER = nfLeitReversoAnter
                    entFAt.KWH_REVERSO_FAT = nfKwhReversoFat
                    entFAt.KWH_REVERSO_RES = nfKwhReversoRes
                    entFAt.KWH_REVERSO_LID = nfKwhReversoLid
                    entFAt.MICRO_GERACAO = micro_geracao
                    entFAt.LEIT_IRRIGANTE_ATUAL = nfLeitAtualIrrig
                    entFAt.LEIT_IRRIGANTE_ANTERIOR = nfLeitAnterIrrig
                    entFAt.KWH_IRRIGANTE_FATURADO = nfKwhIrrigFat
                    entFAt.KWH_IRRIGANTE_LIDO = nfKwhIrrigLid
                    entFAt.IRRIGACAO_AQUICULTURA = irrigacao_aquicultura

                    entFAt.TARIFA_BRANCA = nfTarifaBranca
                    entFAt.LEITURA_ANTER_PONTA = nfLeitAntPonta
                    entFAt.LEITURA_ATUAL_PONTA = nfLeitAtualPonta
                    entFAt.LEITURA_ANTER_INTER = nfLeitAntInter
                    entFAt.LEITURA_ATUAL_INTER = nfLeitAtualInter
                    entFAt.LEITURA_ANTER_FORAP = nfLeitAntForaP
                    entFAt.LEITURA_ATUAL_FORAP = nfLeitAtualForaP
                    entFAt.RESIDUO_PONTA = nfResiduoPonta
                    entFAt.RESIDUO_INTER = nfResiduoInter
                    entFAt.RESIDUO_FORAP = nfResiduoForaP
                    entFAt.CONSUMO_PONTA = nfConsumoPonta
                    entFAt.CONSUMO_INTER = nfConsumoInter
                    entFAt.CONSUMO_FORAP = nfConsumoForaP

                    entFAt.BASEICMS = nfBaseIcms
                    entFAt.ALIQICMS = nfAliqIcms
                    entFAt.VLRICMS = nfVlrIcms
                    entFAt.BASEICMS1 = nfBaseIcms1
                    entFAt.ALIQICMS1 = nfAliqIcms1
                    entFAt.VLRICMS1 = nfVlrIcms1
                    entFAt.BASEPIS = nfBasePis
                    entFAt.ALIQPIS = nfAliqPis
                    entFAt.VLRPIS = nfVlrPis
                    entFAt.BASECOFINS = nfBaseCofins
                    entFAt.ALIQCOFINS = nfAliqCofins
                    entFAt.VLRCOFINS = nfVlrCofins

                    ' The four-item sum built above.
                    entFAt.VLRCONSUTRIB = nfBaseCofinsSeguro

                    entFAt.BASEICMSTOTAL = nfBaseIcmsTotal
                    entFAt.VLRICMSTOTAL = nfVlrIcmsTotal

                    entFAt.DEC_META = nfDecMeta
                    entFAt.FEC_META = nfFecMeta
                    entFAt.DIC_META = nfDicMeta
                    entFAt.FIC_META = nfFicMeta
                    entFAt.DMIC = nfDMICMeta
                    entFAt.DEC_REA = nfDecRea
                    entFAt.FEC_REA = nfFecRea
                    entFAt.DIC_REA = nfDicRea
                    entFAt.FIC_REA = nfFicRea
                    entFAt.DMIC_REA = nfDMICRea
                    entFAt.REFINDICADOR = IIf(String.IsNullOrEmpty(nfRefIndicador), " ", nfRefIndicador)

                    entFAt.RET_IRPJ = nfRETIRPJ
                    entFAt.RET_PIS = nfRETPIS
                    entFAt.RET_CSLL = nfRETCSLL
                    entFAt.RET_COFINS = nfRETCOFINS

                    entFAt.COMP_ENERGIA = compEnergia
                    entFAt.COMP_TRANSMISSAO = compTransmissao
                    entFAt.COMP_DISTRIBUICAO = compDistribuicao
                    entFAt.COMP_ENCARGOS_SETORIAIS = compEncargosSetoriais


                    If gstrReaviso_na_fatura = "S" Then
                        entFAt.REAVISO_VECTO = Convert.ToDateTime("01/01/0001")
                        entFAt.REAVISO_NUMNF = 0.00
                        entFAt.REAVISO_VALOR = 0.00
                        entFAt.REAVISO_MESANO = String.Empty
                        entFAt.REAVISO_IDENTIFICADOR = String.Empty
                        entFAt.REAVISO_MENSAGEM = ""
                    Else

                        entFAt.REAVISO_VECTO = Convert.ToDateTime("01/01/0001")
                        entFAt.REAVISO_NUMNF = 0.00
                        entFAt.REAVISO_VALOR = 0.00
                        entFAt.REAVISO_MESANO = String.Empty
                        entFAt.REAVISO_IDENTIFICADOR = String.Empty
                        entFAt.REAVISO_MENSAGEM = String.Empty

                    End If


                    ' The configured message is repeated on every invoice, or sent as a single
                    ' space when none is set.
                    entFAt.MENSAGEM = IIf(String.IsNullOrEmpty(strMensagem), " ", strMensagem)

                    entFAt.ITENSIMP = IIf(String.IsNullOrEmpty(StrITENSIMP), " ", StrITENSIMP)

                    entFAt.MENSAGEM_BANDEIRA = IIf(String.IsNullOrEmpty(STRMENSAGEM_BANDEIRA), " ", STRMENSAGEM_BANDEIRA)
                    ' The flag BuscaBandeira returned for this row.
                    entFAt.BANDEIRA = bandeira

                    entFAt.FRENTEVERSO = 1
                    entFAt.OCORRENCIA = IIf(String.IsNullOrEmpty(nfOcorrencia), " ", nfOcorrencia)

                    ' SALDOACUMULADO carries the summed generation credit, which is 0 for units
                    ' without micro-generation.
                    entFAt.SALDOACUMULADO = totalGD
                    entFAt.SEQUENCIA = intSEQUENCIAUC

                    ' Publishes the row's JSON. A send that throws ends the loop, and rows already
                    ' sent are sent again next run because the mark has not moved.
                    rabbitMQ.Send(JsonConvert.SerializeObject(entFAt), "task_enviar_faturas_grupoB")
                Next entNf

                ' Stores the NUMNF of the last row iterated. This only moves past every sent row
                ' if SelectOthersTables_8 returns rows in ascending NUMNF order.
                SetConfig("ultima.nf.grupo.b.site", "STRING", Convert.ToString(nfNumNf), "", "", 0)

            End If
        Catch ex As Exception
            ' Errors are traced and not rethrown, so EnviarFaturas completes normally after a
            ' group B failure.
            System.Diagnostics.Trace.TraceError("GeraFaturaGrupoB: " & ex.ToString())
        End Try


    End Sub


End Class
