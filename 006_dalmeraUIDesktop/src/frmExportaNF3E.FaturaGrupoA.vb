' Builds the staging rows used to export one month's group A invoices as NF3e. GeraFaturaGrupoA
' reads invoices from the nf or nftransicao table and skips those that Select_1 returns for the
' month's sent flags. It then wipes the month's staging and history rows and flattens each invoice
' into one entidadeTempFaturaNF3EA record. Values come from the invoice row, with DBNull replaced
' by defaults, or from the row's item string through BuscaVlrItem and BuscaRefItem, keyed by
' ten-character item codes. Each insert is followed by a history row (unless aintSegVia is 4) and
' a VerificaCriaTempItemFatura_NF3e call, and one lUpdate closes the run. Form state drives it:
' dtpMesAno, chkNfTrans, istrTabela, listNF3eSelecionada, lblInfo and ProgressBar.
Imports System.Data.OleDb
Imports AutoUpdateBatch
Imports ZXing
Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports dalmera.FACADE
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class frmExportaNF3E
    Inherits Form

#Region "GERA FATURA GRUPO A"

    ''' <summary>
    ''' aintSegVia picks the header placed in each invoice message: 1 gives the second-copy header,
    ''' 2 the statement-without-fiscal-value header, and any other value no header. A value of 4
    ''' also suppresses the history rows and the final update. A positive aintSegVia or a non-empty
    ''' astrTabela makes astrMesAno the reference month, which must then be "MM/yyyy". astrTabela,
    ''' when given, overrides the checkbox choice of source table. A table name other than nf or
    ''' nftransicao leaves both branches untaken, so the routine ends without touching data.
    ''' </summary>
    Public Sub GeraFaturaGrupoA(ByVal aintSegVia As Int16, Optional ByVal astrMesAno As String = "", Optional ByVal adblNumNf As Double = 0, Optional ByVal aintBarras As Int16 = 0, Optional ByVal astrTabela As String = "", Optional ByVal alngNrComplementar As Integer = 0)
        ' Every exception inside, including failed conversions of month text or field values and
        ' repository errors, is caught at the end of the routine. The Catch only shows a message
        ' box, so the caller gets no error back.
        Try

            ' lngBandeira is declared outside both loops and is reassigned from BuscaBandeira for
            ' every invoice before it is stored in BANDEIRA.
            Dim lngBandeira As Integer
            Dim dtmDataGerV As Date
            Dim strInstrFebraban As String

            ' lobjEntidadeNf first carries the query criteria in its TA property as SQL text, not
            ' a tariff code. It is then reused as the loop variable over the returned invoices, so
            ' after the loop it refers to the last invoice.
            Dim lobjEntidadeNf As New entidadeNf
            Dim lobjRepositorioNf As New repositorioNf
            ' lobjEntidadeNfTransicao plays the same two roles in the nftransicao branch: criteria
            ' carrier through TA, then loop variable.
            Dim lobjEntidadeNfTransicao As New entidadeNfTransicao
            Dim lobjRepositorioNfTransicao As New repositorioNfTransicao

            'ESTA LINHA DE CÓDIGO FAZ PARTE DO NEGOCIO DE SEGUNDA VIAS QUE DEVEM SER ENVIADAS PARA O FISCO NO FORMATO DA NF3E ANTES DA LIBERAÇÃO DA NOTA.
            'LOGO NÃO HAVERÁ A ASSINATURAD E CERTIFICADO DIGITAL.
            Dim lobjEntidadeTempFaturaNF3EA As New entidadeTempFaturaNF3EA
            ' One staging entity instance serves the whole routine. It is the filter for Select_1,
            ' lDelete_1 and lDelete, the record for every lInsert, and the parameter of the final
            ' lUpdate. Any property set for one of these calls therefore stays in place for the
            ' next.
            Dim lobjRepositorioTempFaturaNF3EA As New repositorioTempFaturaNF3EA

            ' The history entity is also reused. LISTENVIADONF3E drives the delete before the
            ' loop, and NUMNF plus MESANO1 to MESANO6 are overwritten for each invoice before
            ' Execute.
            Dim lobjEntidadeTempHistFaturaNF3EA As New entidadeTempHistFaturaNF3EA
            Dim lobjRepositorioTempHistFaturaNF3EA As New repositorioTempHistFaturaNF3EA

            ' These are the filter values for finding invoices already sent for the month:
            ' ENVIADONF3E 1 and REENVIADONF3E True, together with MESANOREF below, form the
            ' Select_1 criteria.
            lobjEntidadeTempFaturaNF3EA.ENVIADONF3E = 1
            lobjEntidadeTempFaturaNF3EA.REENVIADONF3E = True

            ' MESANOREF is the picker's month as yyyyMM; March 2024 gives "202403". This filter
            ' always uses dtpMesAno, even on the paths where the invoice month comes from
            ' astrMesAno.
            lobjEntidadeTempFaturaNF3EA.MESANOREF = VB6.Format(dtpMesAno.Value, "yyyyMM")

            ' The result is typed as Object, so Count and For Each resolve at run time. The same
            ' variable is later reassigned to the invoice collection returned by the repository.
            Dim lcolTempFaturaNF3EA As Object = lobjRepositorioTempFaturaNF3EA.Select_1(lobjEntidadeTempFaturaNF3EA)

            Dim lstrLiberadoNf3e As String

            ' Builds a comma-separated list of already-sent invoice numbers for the NOT IN filter.
            ' An empty result leaves the list empty, so no exclusion is added.
            If lcolTempFaturaNF3EA.Count <> 0 Then
                lstrLiberadoNf3e = String.Empty
                For Each lobjEntidadeTempFaturaNF3EA1 As entidadeTempFaturaNF3EA In lcolTempFaturaNF3EA
                    ' Each number is followed by a comma, so rows with NUMNF 101 and 102 give
                    ' "101,102,".
                    lstrLiberadoNf3e = lstrLiberadoNf3e & (Convert.ToString(lobjEntidadeTempFaturaNF3EA1.NUMNF) & ",")
                Next
                ' Drops the trailing comma, turning "101,102," into "101,102". The Count check
                ' above guarantees at least one character is present to remove.
                lstrLiberadoNf3e = lstrLiberadoNf3e.Remove(lstrLiberadoNf3e.Length - 1)
            Else
                lstrLiberadoNf3e = String.Empty
            End If

            If astrMesAno <> "" And aintSegVia <> 4 Then
            End If

            '*************************************************************************
            Dim aintMes1(3) As String
            '*************************************************************************
            aintMes1(0) = 0
            aintMes1(1) = 0
            aintMes1(2) = 0
            aintMes1(3) = 0

            '*************************************************************************
            Dim lstrMensagem As String

            ' Reads the configured text stored under fatura.mensagem. It is appended after the
            ' header and NSU lines of every invoice message.
            lstrMensagem = GetConfig("fatura.mensagem", Nothing, Nothing, "")

            ' A blank value or the literal "-1" counts as no message, so only real text is carried
            ' into the invoice messages.
            If Len(Trim$(lstrMensagem)) = 0 Or lstrMensagem = "-1" Then
                lstrMensagem = ""
            End If

            ' istrTabela and istrGrupo are form fields, so the choices made here remain visible to
            ' other code of the form after this routine. A checked chkNfTrans selects nftransicao;
            ' otherwise nf is used.
            istrTabela = IIf(chkNfTrans.CheckState = CheckState.Checked, "nftransicao", "nf")

            istrGrupo = "A"

            ' An explicit astrTabela wins over the checkbox. A non-empty astrTabela also switches
            ' the reference month to astrMesAno when strMesAnoRef is computed.
            If astrTabela <> String.Empty Then istrTabela = astrTabela

            '################################
            Dim strMesAnoRef As String = If((aintSegVia > 0 Or astrTabela <> String.Empty), astrMesAno, VB6.Format(dtpMesAno.Value, "MM/yyyy"))

            ' strMesAnoRef, computed just above, is "MM/yyyy". It comes from astrMesAno when
            ' aintSegVia is positive or a table was passed, otherwise from the picker. If
            ' aintSegVia is above 0 and astrMesAno is empty, the CInt below gets an empty string,
            ' throws, and the routine ends in the Catch. DoEvents lets the label repaint before
            ' the query blocks the UI thread.
            lblInfo.Text = "Aguarde, buscando as faturas..."
            Application.DoEvents()

            ' The variable is declared without a value; VB treats Nothing as an empty string in
            ' &=, so the first append starts the text.
            Dim lstrCriteriaNf As String

            ' Converts "MM/yyyy" to the yyyyMM number compared with anomes_fat. For "03/2024",
            ' Right 4 gives "2024" and Left 2 gives "03", so the value is 202403. Each fragment
            ' starts with AND, so the text continues an existing condition rather than forming a
            ' complete WHERE clause.
            lstrCriteriaNf &= "  AND FATURAS.anomes_fat  = """ & CInt(Strings.Right(strMesAnoRef, 4) & Strings.Left(strMesAnoRef, 2)) & """ "
            ' Restricts the query to group A invoices, matching istrGrupo and the "A" passed to
            ' VerificaCriaTempItemFatura_NF3e for each invoice.
            lstrCriteriaNf &= "  AND FATURAS.GRUPO = 'A' "

            ' Excludes already-sent invoices: the list "101,102" yields NOT IN (101,102). The
            ' numbers are pasted in as raw text, so the list must contain only numbers and commas.
            If Not String.IsNullOrEmpty(lstrLiberadoNf3e) Then lstrCriteriaNf &= " AND FATURAS.NUMNF NOT IN (" & lstrLiberadoNf3e & ") "

            ' listNF3eSelecionada is a form field holding a comma-terminated list of chosen
            ' invoice numbers, such as "5,6,7,". Its trailing comma is removed in place, giving
            ' "5,6,7", and the field keeps that shortened value after this routine.
            If Not String.IsNullOrEmpty(listNF3eSelecionada) Then
                listNF3eSelecionada = listNF3eSelecionada.Remove(listNF3eSelecionada.Length - 1)
                lstrCriteriaNf &= " AND FATURAS.NUMNF IN (" & listNF3eSelecionada & ") "
            End If

            ' For one specific company abbreviation, invoices are further limited to consumer
            ' units in RJ. The condition names the UC_FATURAMENTO table, so the query it is
            ' appended to has to include that table.
            If gstrEmpresa_Sigla = "ALNETO" Then
                lstrCriteriaNf &= " AND UC_FATURAMENTO.UF = 'RJ' "
            End If


            ' Branches on the source table, compared in upper case: "NF" reads through
            ' repositorioNf and "NFTRANSICAO" through repositorioNfTransicao. Both branches build
            ' the same staging record from the rows they receive.
            If istrTabela.ToUpper = "NF" Then
                'BUSCANDO AS FATURAS
                lobjEntidadeNf.TA = lstrCriteriaNf
                ' lDelete_1 runs with the filter still set to sent invoices of the picker's month
                ' (ENVIADONF3E 1, REENVIADONF3E True). It runs before the invoice query, and so
                ' also when that query then returns nothing.
                lDelete_1(lobjEntidadeTempFaturaNF3EA)

                ' Returns the matching invoices. The loop below reads the related entidadeCLASSE,
                ' entidadeCONSUM and entidadeUCFATURAMENTO objects from each item.
                lcolTempFaturaNF3EA = lobjRepositorioNf.SelectOthersTables_16(lobjEntidadeNf)

                ' When no invoice matches, nothing further is deleted or inserted and the user is
                ' told so. Whatever lDelete_1 removed stays removed.
                If lcolTempFaturaNF3EA.Count <> 0 Then

                    lblInfo.Text = "Aguarde, limpando dados temporários..."
                    Application.DoEvents()

                    ' Switches the filter to unsent rows of the picker's month for the lDelete
                    ' below. The loop never assigns ENVIADONF3E or REENVIADONF3E, so these values
                    ' also go into every inserted staging row.
                    lobjEntidadeTempFaturaNF3EA.ENVIADONF3E = 0
                    lobjEntidadeTempFaturaNF3EA.REENVIADONF3E = False
                    lobjEntidadeTempFaturaNF3EA.MESANOREF = VB6.Format(dtpMesAno.Value, "yyyyMM")

                    'ESTA TABELA É TEMPORÁRIA E USADA SOMENTE UMA VEZ PARA NEGOCIO DE SEGUNDA VIAS QUE DEVEM SER ENVIADAS PARA O FISCO NO FORMATO DA NF3E ANTES DA LIBERAÇÃO DA NOTA.
                    'LOGO NÃO HAVERÁ A ASSINATURAD E CERTIFICADO DIGITAL.

                    lDelete(lobjEntidadeTempFaturaNF3EA)

                    'APAGANDO AS QUE JÁ ESTÃO INSERIDAS
                    lobjEntidadeTempHistFaturaNF3EA.LISTENVIADONF3E = lstrLiberadoNf3e

                    ' Clears history rows using the same sent-invoice list that fed the NOT IN
                    ' filter.
                    lDelete(lobjEntidadeTempHistFaturaNF3EA)

                    lblInfo.Text = "Aguarde, gerando as faturas..."
                    Application.DoEvents()

                    ' Initializes the progress display with the invoice count as its maximum. Each
                    ' iteration advances it by one at the end of the loop body.
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, lcolTempFaturaNF3EA.Count, "")

                    ' Iterates the returned invoices, reusing lobjEntidadeNf as the loop variable.
                    ' Every value read in the body ends up in the shared staging entity before
                    ' lInsert.
                    For Each lobjEntidadeNf In lcolTempFaturaNF3EA

                        Dim lngNsuAutoriz As Integer

                        lngNsuAutoriz = IIf(IsDBNull(lobjEntidadeNf.CONS_ID), 0, lobjEntidadeNf.CONS_ID)

                        Dim lngNumNf, lngCfop As Double

                        'REGIME DE COMPETENCIA
                        Dim lstrZona, lstrLivro, lstrConta, lstrRota As String

                        Dim lstrMesAno As String
                        Dim intAnoMesRef, intAnoMesFat As Integer

                        Dim lstrFase, lstrTa, lstrTensao, lstrCodHash, lstrCodBarras, lstrCodBarrasImg, lstrItensServ, lstrItensImp As String
                        'Nsu
                        Dim strNsuAutoriz As String

                        '########
                        Dim strMsgBandeira As String
                        '########
                        Dim lngLivreVerde As Int16
                        Dim lngParciCativo As Int16

                        ' VB's IIf evaluates both arguments before choosing, so the property is
                        ' always read and IsDBNull only selects the fallback 0. The Object result
                        ' converts implicitly to Double, so a non-numeric value would throw into
                        ' the Catch.
                        lngNumNf = IIf(IsDBNull(lobjEntidadeNf.NUMNF), 0, lobjEntidadeNf.NUMNF)
                        lngCfop = IIf(IsDBNull(lobjEntidadeNf.CFOP), 0, lobjEntidadeNf.CFOP)


                        ' Zero-pads the account key parts to fixed widths: zona 3, livro 2, conta
                        ' 6 and rota 8 digits. A zona of 7 becomes "007" and a conta of 1234
                        ' becomes "001234"; a DBNull part becomes zeros of its width.
                        lstrZona = VB6.Format(IIf(IsDBNull(lobjEntidadeNf.ZONA), "0", lobjEntidadeNf.ZONA), "000")
                        lstrLivro = VB6.Format(IIf(IsDBNull(lobjEntidadeNf.LIVRO), "0", lobjEntidadeNf.LIVRO), "00")
                        lstrConta = VB6.Format(IIf(IsDBNull(lobjEntidadeNf.CONTA), "0", lobjEntidadeNf.CONTA), "000000")
                        lstrRota = VB6.Format(IIf(IsDBNull(lobjEntidadeNf.ROTA), "0", lobjEntidadeNf.ROTA), "00000000")


                        Dim lngValorTot, lngValorLiq As Double
                        Dim lstrCodClas As String
                        Dim ldtmDtVencto As Date
                        Dim lstrBancFatur As String
                        Dim strMesAno As String, strMesAnoRefOk As Integer


                        ' Total and net value both default to 0. The net value is also passed to
                        ' MontaCodBarras when a bar code has to be built.
                        lngValorTot = IIf(IsDBNull(lobjEntidadeNf.VALORTOT), 0, lobjEntidadeNf.VALORTOT)
                        lngValorLiq = IIf(IsDBNull(lobjEntidadeNf.VALORLIQ), 0, lobjEntidadeNf.VALORLIQ)

                        ' Pads the class code to four digits: 6310 stays "6310", while 310 becomes
                        ' "0310". The padded form is what the "63" prefix test and BuscaBandeira
                        ' receive, so only four-digit codes starting with 63 match that test.
                        lstrCodClas = VB6.Format(IIf(IsDBNull(lobjEntidadeNf.CODCLAS), "0", lobjEntidadeNf.CODCLAS), "0000")
                        ' The flag is looked up for the first day of the reference month.
                        ' strMesAnoRef "03/2024" becomes "01/03/2024", which CDate parses with the
                        ' machine's date culture; day-first order yields 1 March 2024.
                        lngBandeira = BuscaBandeira(CDate("01/" & strMesAnoRef), dtmDataGerV, lstrCodClas)

                        ' A missing due date falls back to 1 January 1900, which the later
                        ' yyyy-MM-dd formatting writes out as "1900-01-01". A missing bank
                        ' identification becomes empty.
                        ldtmDtVencto = IIf(IsDBNull(lobjEntidadeNf.DATAVENC), "1900-01-01", lobjEntidadeNf.DATAVENC)
                        lstrBancFatur = IIf(IsDBNull(lobjEntidadeNf.BANIDENT), "", lobjEntidadeNf.BANIDENT)
                        ' strMesAno is the same "MM/yyyy" text for every invoice. MESANO_REF and
                        ' ANOMES_FAT come from the row; they are stored as MESANOREF and
                        ' ANOMES_FAT and passed to VerificaCriaTempItemFatura_NF3e.
                        strMesAno = strMesAnoRef
                        strMesAnoRefOk = IIf(IsDBNull(lobjEntidadeNf.MESANO_REF), 0, lobjEntidadeNf.MESANO_REF)
                        intAnoMesRef = IIf(IsDBNull(lobjEntidadeNf.ANOMES_FAT), 0, lobjEntidadeNf.ANOMES_FAT)

                        Dim lngIAP As Integer
                        Dim lngDataFase As Integer
                        Dim ldtmUltiLeit As Date
                        Dim ldtmProxLeit As Date
                        '###################################################################

                        Dim ldtmDataAprovacao, ldtmDataEmissao As Date
                        Dim ldtmDataProxLeitura, ldtmDataUltiLeitura, ldtmDataLeituraAnterior As Date

                        ' Approval, emission, next-reading, reading and previous-reading dates use
                        ' the same 1900 fallback. ldtmUltiLeit receives DATALEIT and is later
                        ' written to DATALEIT.
                        ldtmDataAprovacao = IIf(IsDBNull(lobjEntidadeNf.DATAAPR), "1900-01-01", lobjEntidadeNf.DATAAPR)
                        ldtmDataEmissao = IIf(IsDBNull(lobjEntidadeNf.DATAEM), "1900-01-01", lobjEntidadeNf.DATAEM)
                        ldtmDataProxLeitura = IIf(IsDBNull(lobjEntidadeNf.DATAPROXLEIT), "1900-01-01", lobjEntidadeNf.DATAPROXLEIT)

                        ldtmUltiLeit = IIf(IsDBNull(lobjEntidadeNf.DATALEIT), "1900-01-01", lobjEntidadeNf.DATALEIT)
                        ldtmDataLeituraAnterior = IIf(IsDBNull(lobjEntidadeNf.DATALEITANT), "1900-01-01", lobjEntidadeNf.DATALEITANT)

                        '###################################################################

                        lstrFase = Trim(IIf(IsDBNull(lobjEntidadeNf.FASE), "M", lobjEntidadeNf.FASE))
                        ' A missing phase defaults to "M" and a missing tariff code to "01A400".
                        ' Characters 3 and 4 of the tariff code are the subgroup used throughout
                        ' the loop, so "01A400" yields "A4"; the tariff item codes below are built
                        ' from it.
                        lstrTa = Trim(IIf(IsDBNull(lobjEntidadeNf.TA), "01A400", lobjEntidadeNf.TA))

                        ' Per-subgroup flags: A4 sets index 0, AS index 3, AA, AV, AL or AX index
                        ' 1, and a padded class code starting with 63 sets index 2. Once set, a
                        ' flag stays 1 for all later invoices of the run.
                        If Mid(lstrTa, 3, 2) = "A4" Then aintMes1(0) = 1
                        If Mid(lstrTa, 3, 2) = "AS" Then aintMes1(3) = 1

                        If Mid(lstrTa, 3, 2) = "AA" Or Mid(lstrTa, 3, 2) = "AV" Or Mid(lstrTa, 3, 2) = "AL" Or Mid(lstrTa, 3, 2) = "AX" Then aintMes1(1) = 1
                        If Strings.Left(lstrCodClas, 2) = "63" Then aintMes1(2) = 1

                        ' Voltage text defaults to "220"; the hash defaults to empty and is
                        ' written as a single space when empty.
                        lstrTensao = Trim(IIf(IsDBNull(lobjEntidadeNf.TENSAO), "220", lobjEntidadeNf.TENSAO))
                        lstrCodHash = Trim(IIf(IsDBNull(lobjEntidadeNf.CODHASH), "", lobjEntidadeNf.CODHASH))

                        ' lstrItensServ is the item string passed to every BuscaVlrItem and
                        ' BuscaRefItem call of this iteration. lstrItensImp is stored unchanged in
                        ' ITENSIMP.
                        lstrItensServ = Trim(IIf(IsDBNull(lobjEntidadeNf.ITENSSERV), "", lobjEntidadeNf.ITENSSERV))
                        lstrItensImp = Trim(IIf(IsDBNull(lobjEntidadeNf.ITENSIMP), "", lobjEntidadeNf.ITENSIMP))


                        'BARCODE


                        '###########

                        Dim intNsuAutoriz As Integer

                        ' The NSU defaults to "0" and converts to Integer. Only a positive value
                        ' adds an NSU line to the invoice message.
                        intNsuAutoriz = IIf(IsDBNull(lobjEntidadeNf.NSU), "0", lobjEntidadeNf.NSU)

                        'Nsu do saneamento

                        '###########
                        'Mensagem da bandeira
                        strMsgBandeira = Trim(IIf(IsDBNull(lobjEntidadeNf.MENSAGEM_BANDEIRA), "", lobjEntidadeNf.MENSAGEM_BANDEIRA))

                        '###########
                        lngLivreVerde = IIf(IsDBNull(lobjEntidadeNf.LIVRE_VERDE), 0, lobjEntidadeNf.LIVRE_VERDE)
                        ' The livre-verde and partially-captive markers default to 0 and are
                        ' copied to LIVRE_VERDE and PARC_CATIVO.
                        lngParciCativo = IIf(IsDBNull(lobjEntidadeNf.PARCIALMENTE_CATIVO), 0, lobjEntidadeNf.PARCIALMENTE_CATIVO)
                        '###########

                        '###########
                        Dim strMensagem As String

                        ' The message depends on aintSegVia: 1 puts "SEGUNDA VIA" first, 2 puts
                        ' the statement header first, and any other value starts directly with the
                        ' NSU line. The NSU is zero-padded to ten digits, so 1234 gives "NSU:
                        ' 0000001234", and the configured text ends the message. With no NSU and
                        ' no configured text, the third case yields an empty string, which is
                        ' stored as a single space.
                        If aintSegVia = 1 Then
                            strMensagem = "SEGUNDA VIA" & vbCrLf & IIf(intNsuAutoriz > 0, "NSU: " & VB6.Format(intNsuAutoriz, "0000000000") & vbCrLf, "") & lstrMensagem
                        ElseIf aintSegVia = 2 Then
                            strMensagem = "DEMONSTRATIVO DA FATURA, SEM VALOR FISCAL" & vbCrLf & IIf(intNsuAutoriz > 0, "NSU: " & VB6.Format(intNsuAutoriz, "0000000000") & vbCrLf, "") & lstrMensagem
                        Else
                            strMensagem = IIf(intNsuAutoriz > 0, "NSU: " & VB6.Format(intNsuAutoriz, "0000000000") & vbCrLf, "") & lstrMensagem
                        End If
                        '###########

                        Dim strCodBarra, strDvCodBarra As String
                        ' In this branch the bar code comes from CODBARRA_IMAGEM; the nftransicao
                        ' branch reads CODBARRA instead. An empty value leads to MontaCodBarras
                        ' further down.
                        strCodBarra = Trim(IIf(IsDBNull(lobjEntidadeNf.CODBARRA_IMAGEM), "", lobjEntidadeNf.CODBARRA_IMAGEM))
                        strDvCodBarra = Trim(IIf(IsDBNull(lobjEntidadeNf.DVCODBARRA), "", lobjEntidadeNf.DVCODBARRA))

                        Dim strDescClasse As String
                        ' The class description comes from the related entidadeCLASSE object and
                        ' is stored as DESCLASSE.
                        strDescClasse = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeCLASSE.DESCRICAO), "", lobjEntidadeNf.entidadeCLASSE.DESCRICAO))

                        Dim blnPrdTeste As Boolean

                        ' Only a PERIODO_TESTE of exactly 1 counts as a test period; it is written
                        ' back as 1 or 0.
                        blnPrdTeste = CShort(IIf(IsDBNull(lobjEntidadeNf.PERIODO_TESTE), 0, lobjEntidadeNf.PERIODO_TESTE)) = 1

                        Dim strCgcConsum, strInscConsum, strRgConsum As String
                        ' In this branch the tax id and state registration come from the consumer
                        ' object and the RG from the billing unit. The nftransicao branch takes
                        ' all three from the billing unit, using CPF_CNPJ as the tax id.
                        strCgcConsum = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeCONSUM.CGC), "", lobjEntidadeNf.entidadeCONSUM.CGC))
                        strInscConsum = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeCONSUM.INSC), "", lobjEntidadeNf.entidadeCONSUM.INSC))
                        strRgConsum = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.RG), "", lobjEntidadeNf.entidadeUCFATURAMENTO.RG))

                        '###########
                        Dim strAgencConsum, strCcConsum As String
                        ' The billing unit's bank agency and account are stored as AGENC and CC.
                        strAgencConsum = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.AGENC), "", lobjEntidadeNf.entidadeUCFATURAMENTO.AGENC))
                        strCcConsum = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.CC), "", lobjEntidadeNf.entidadeUCFATURAMENTO.CC))
                        '###########
                        Dim strNomeConsum As String
                        strNomeConsum = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.NOME), "", lobjEntidadeNf.entidadeUCFATURAMENTO.NOME))

                        Dim strCidConsum, strDistConsum, strBairConsum, strEndConsum, strNumConsum, strComplConsum, strCepConsum_C, strUfConsum, strLoteConsum, strQuadConsum As String
                        Dim strCidEntrega, strDistEntrega, strBairEntrega, strEndEntrega, strNumEntrega, strComplEntrega, strCepEnt, strUfEntrega, strLotEntrega, strQuaEntrega, strGrupo As String

                        ' The consumer address comes from the billing unit; each text is trimmed,
                        ' and DBNull becomes empty.
                        strCidConsum = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.CIDADE), "", lobjEntidadeNf.entidadeUCFATURAMENTO.CIDADE))
                        strDistConsum = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.DISTRITO), "", lobjEntidadeNf.entidadeUCFATURAMENTO.DISTRITO))
                        strBairConsum = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.BAIRRO), "", lobjEntidadeNf.entidadeUCFATURAMENTO.BAIRRO))
                        strEndConsum = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.END), "", lobjEntidadeNf.entidadeUCFATURAMENTO.END))
                        strNumConsum = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.NUMERO), "", lobjEntidadeNf.entidadeUCFATURAMENTO.NUMERO))
                        ' An empty house number is replaced by 0, stored as "0" because
                        ' strNumConsum is a String. NUMERO therefore never falls back to a single
                        ' space in this branch; the nftransicao branch has no such replacement.
                        If strNumConsum = "" Then strNumConsum = 0
                        strComplConsum = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.COMPLEMENT), "", lobjEntidadeNf.entidadeUCFATURAMENTO.COMPLEMENT))
                        strCepConsum_C = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.CEP), "", lobjEntidadeNf.entidadeUCFATURAMENTO.CEP))
                        strUfConsum = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.UF), "", lobjEntidadeNf.entidadeUCFATURAMENTO.UF))
                        strLoteConsum = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.LOTE), "", lobjEntidadeNf.entidadeUCFATURAMENTO.LOTE))
                        strQuadConsum = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.QUADRA), "", lobjEntidadeNf.entidadeUCFATURAMENTO.QUADRA))
                        '###########
                        strCidEntrega = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.CID_ENTREGA), "", lobjEntidadeNf.entidadeUCFATURAMENTO.CID_ENTREGA))
                        ' Delivery address fields are kept separate from the consumer address and
                        ' go to the *_ENTREGA properties. strGrupo is the unit's own group text,
                        ' stored as GRUPO.
                        strDistEntrega = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.DIS_ENTREGA), "", lobjEntidadeNf.entidadeUCFATURAMENTO.DIS_ENTREGA))
                        strBairEntrega = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.BAI_ENTREGA), "", lobjEntidadeNf.entidadeUCFATURAMENTO.BAI_ENTREGA))
                        strEndEntrega = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.END_ENTREGA), "", lobjEntidadeNf.entidadeUCFATURAMENTO.END_ENTREGA))
                        strNumEntrega = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.NUM_ENTREGA), "", lobjEntidadeNf.entidadeUCFATURAMENTO.NUM_ENTREGA))
                        strComplEntrega = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.COMPL_ENTREGA), "", lobjEntidadeNf.entidadeUCFATURAMENTO.COMPL_ENTREGA))
                        strCepEnt = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.CEP_ENTREGA), "", lobjEntidadeNf.entidadeUCFATURAMENTO.CEP_ENTREGA))
                        strUfEntrega = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.UF_ENTREGA), "", lobjEntidadeNf.entidadeUCFATURAMENTO.UF_ENTREGA))
                        strLotEntrega = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.LOT_ENTREGA), "", lobjEntidadeNf.entidadeUCFATURAMENTO.LOT_ENTREGA))
                        strQuaEntrega = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.QUA_ENTREGA), "", lobjEntidadeNf.entidadeUCFATURAMENTO.QUA_ENTREGA))
                        strGrupo = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.GRUPO), "", lobjEntidadeNf.entidadeUCFATURAMENTO.GRUPO))
                        '###########
                        Dim cons_demanda, ConstCons_FP, ConstCons_P As Double
                        ' Meter constants default to the text "0", which converts to 0.0 in these
                        ' Double variables. cons_demanda holds CONST_KW_P and is written to both
                        ' CONST_DEMANDA and CONST_KW.
                        cons_demanda = IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.CONST_KW_P), "0", lobjEntidadeNf.entidadeUCFATURAMENTO.CONST_KW_P)
                        ConstCons_FP = IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.CONST_KWH_FP), "0", lobjEntidadeNf.entidadeUCFATURAMENTO.CONST_KWH_FP)
                        ConstCons_P = IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.CONST_KWH_P), "0", lobjEntidadeNf.entidadeUCFATURAMENTO.CONST_KWH_P)
                        '###########
                        '###################################################################
                        Dim cons_Kvarh_p, cons_Kvarh_fp As Double
                        ' Peak and off-peak reactive constants, stored as CONST_KVARH_P and
                        ' CONST_KVARH_FP.
                        cons_Kvarh_p = IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.CONST_KVARH_P), "0", lobjEntidadeNf.entidadeUCFATURAMENTO.CONST_KVARH_P)
                        cons_Kvarh_fp = IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.CONST_KVARH_FP), "0", lobjEntidadeNf.entidadeUCFATURAMENTO.CONST_KVARH_FP)
                        '###################################################################
                        Dim comentario, medKVARK As String
                        Dim eletr As String
                        ' comentario holds the unit's MEDKW value as text and is stored back into
                        ' MEDKW; DBNull gives "0".
                        comentario = IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.MEDKW), "0", lobjEntidadeNf.entidadeUCFATURAMENTO.MEDKW)
                        ' The inner IIf turns an empty or Nothing value into "0", and the outer
                        ' IsDBNull test applies to that result. medKVARK and eletr therefore end
                        ' up as the value's text or "0". Here they are stored as read; the
                        ' nftransicao branch passes them through CDbl first.
                        medKVARK = IIf(IsDBNull(IIf(String.IsNullOrEmpty(lobjEntidadeNf.entidadeUCFATURAMENTO.MEDKVARK), "0", lobjEntidadeNf.entidadeUCFATURAMENTO.MEDKVARK)), "0", IIf(String.IsNullOrEmpty(lobjEntidadeNf.entidadeUCFATURAMENTO.MEDKVARK), "0", lobjEntidadeNf.entidadeUCFATURAMENTO.MEDKVARK))
                        eletr = IIf(IsDBNull(IIf(String.IsNullOrEmpty(lobjEntidadeNf.entidadeUCFATURAMENTO.ELETR), "0", lobjEntidadeNf.entidadeUCFATURAMENTO.ELETR)), "0", IIf(String.IsNullOrEmpty(lobjEntidadeNf.entidadeUCFATURAMENTO.ELETR), "0", lobjEntidadeNf.entidadeUCFATURAMENTO.ELETR))


                        Dim dblCONSTP, dblCONSTFP As Double
                        Dim dblDEMCONSTANTERIORP, dblDEMCONSTANTERIORFP As Double


                        ' Peak contract demand comes from item 0302010020 and is replaced by the
                        ' unit's DEM_CONTR_PONTA when the lookup yields 0, so an item value of 0
                        ' also takes the fallback. Item 0302010030 gives the previous peak
                        ' contract demand, with no fallback.
                        dblCONSTP = BuscaVlrItem(lstrItensServ, "0302010020")
                        dblDEMCONSTANTERIORP = BuscaVlrItem(lstrItensServ, "0302010030")

                        If dblCONSTP = 0 Then
                            dblCONSTP = IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.DEM_CONTR_PONTA), "0", lobjEntidadeNf.entidadeUCFATURAMENTO.DEM_CONTR_PONTA)
                        End If


                        ' Off-peak contract demand follows the same pattern: item 0302010024 with
                        ' DEM_CONTR_FP as fallback, and item 0302010034 for the previous value.
                        dblCONSTFP = BuscaVlrItem(lstrItensServ, "0302010024")
                        dblDEMCONSTANTERIORFP = BuscaVlrItem(lstrItensServ, "0302010034")

                        If dblCONSTFP = 0 Then
                            dblCONSTFP = IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.DEM_CONTR_FP), "0", lobjEntidadeNf.entidadeUCFATURAMENTO.DEM_CONTR_FP)
                        End If

                        Dim dblConstKvarh, dblConstConsumo, dblConst_kw_fp As Double

                        ' The remaining unit constants CONST_KVARH, CONST_CONSUMO and CONST_KW_FP
                        ' are stored as CONST_KVARH, CONST_KWH and CONST_DEMANDA_FP.
                        dblConstKvarh = IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.CONST_KVARH), "0", lobjEntidadeNf.entidadeUCFATURAMENTO.CONST_KVARH)
                        dblConstConsumo = IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.CONST_CONSUMO), "0", lobjEntidadeNf.entidadeUCFATURAMENTO.CONST_CONSUMO)
                        dblConst_kw_fp = IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.CONST_KW_FP), "0", lobjEntidadeNf.entidadeUCFATURAMENTO.CONST_KW_FP)


                        '###################################################################
                        Dim dblKwCont As Double

                        ' Only subgroups A4 and AS read contracted demand from item 0302010016.
                        ' The check below falls back to the unit's DEMANDA_CONTR whenever
                        ' dblKwCont is still 0 at that point.
                        If Mid(lstrTa, 3, 2) = "A4" Or Mid(lstrTa, 3, 2) = "AS" Then dblKwCont = BuscaVlrItem(lstrItensServ, "0302010016")

                        If dblKwCont = 0 Then
                            dblKwCont = IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.DEMANDA_CONTR), "0", lobjEntidadeNf.entidadeUCFATURAMENTO.DEMANDA_CONTR)
                        End If


                        '###################################################################


                        'COMPLEMENTO

                        Dim dblCarga, dblPerda, dblFinal As Double


                        ' Load and FINAL values come from the billing unit; FINAL is the value
                        ' stored in the PERDA property.
                        dblCarga = IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.CARGA), "0", lobjEntidadeNf.entidadeUCFATURAMENTO.CARGA)
                        dblFinal = IIf(IsDBNull(lobjEntidadeNf.entidadeUCFATURAMENTO.FINAL), "0", lobjEntidadeNf.entidadeUCFATURAMENTO.FINAL)


                        Dim lngAssinKVA, lngDfCep, lngAssinKVAR, lngAssinKVARAL As Double
                        Dim strNome, strCep, strUf, strCgc, strInsc, strRg As String

                        ' Consumer name, CEP, UF, CGC, INSC and RG are read from the consumer
                        ' object. The name is written out as REFCONS.
                        strNome = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeCONSUM.NOME), "", lobjEntidadeNf.entidadeCONSUM.NOME))
                        strCep = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeCONSUM.CEP), "", lobjEntidadeNf.entidadeCONSUM.CEP))
                        strUf = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeCONSUM.UF), "", lobjEntidadeNf.entidadeCONSUM.UF))
                        strCgc = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeCONSUM.CGC), "", lobjEntidadeNf.entidadeCONSUM.CGC))
                        strInsc = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeCONSUM.INSC), "", lobjEntidadeNf.entidadeCONSUM.INSC))
                        strRg = Trim(IIf(IsDBNull(lobjEntidadeNf.entidadeCONSUM.RG), "", lobjEntidadeNf.entidadeCONSUM.RG))

                        ' Items 0302040015 to 0302040018 fill the kvarh reading fields. 15 goes to
                        ' LEIT_KVARH_ANT and LEITANT_KVARH_P, 16 to LEIT_KVARH_ATUAL and
                        ' LEIT_KVARH_P, 17 to LEITANT_KVARH_FP, and 18 to LEIT_KVARH_FP.
                        lngAssinKVA = BuscaVlrItem(lstrItensServ, "0302040015")
                        lngDfCep = BuscaVlrItem(lstrItensServ, "0302040016")
                        lngAssinKVAR = BuscaVlrItem(lstrItensServ, "0302040017")
                        lngAssinKVARAL = BuscaVlrItem(lstrItensServ, "0302040018")

                        ' kW readings, previous and current: peak from 0302040011 and 12, off-peak
                        ' from 0302040013 and 14. The peak pair also fills LEIT_KW_ANT and
                        ' LEIT_KW_ATUAL.
                        Dim dblLeitAntP As Double = BuscaVlrItem(lstrItensServ, "0302040011")
                        Dim dblLeitAtualP As Double = BuscaVlrItem(lstrItensServ, "0302040012")
                        Dim dblLeitAntFP As Double = BuscaVlrItem(lstrItensServ, "0302040013")
                        Dim dblLeitAtualFP As Double = BuscaVlrItem(lstrItensServ, "0302040014")

                        ' kWh readings, previous and current: peak from 0302040007 and 08,
                        ' off-peak from 0302040009 and 10. The peak pair also fills LEIT_KWH_ANT
                        ' and LEIT_KWH_ATUAL.
                        Dim dblLeitAntKwhP As Double = BuscaVlrItem(lstrItensServ, "0302040007")
                        Dim dblLeitAtualKwhP As Double = BuscaVlrItem(lstrItensServ, "0302040008")
                        Dim dblLeitAntKwhFP As Double = BuscaVlrItem(lstrItensServ, "0302040009")
                        Dim dblLeitAtualKwhFP As Double = BuscaVlrItem(lstrItensServ, "0302040010")

                        ' Items 0302040021 to 0302040024 go to the LEITANT_REVERSO and
                        ' LEIT_REVERSO fields, peak first, then off-peak. Items 0302040019 and
                        ' 0302040020 go to LEITANT_KWH_RES and LEIT_KWH_RES.
                        Dim dblLeitAntUFerP As Double = BuscaVlrItem(lstrItensServ, "0302040021")
                        Dim dblLeitAtualUFerP As Double = BuscaVlrItem(lstrItensServ, "0302040022")
                        Dim dblLeitAntUFerFP As Double = BuscaVlrItem(lstrItensServ, "0302040023")
                        Dim dblLeitAtualUFerFP As Double = BuscaVlrItem(lstrItensServ, "0302040024")

                        Dim dblLeitAntErP As Double = BuscaVlrItem(lstrItensServ, "0302040019")
                        Dim dblLeitAtualErP As Double = BuscaVlrItem(lstrItensServ, "0302040020")


                        ' Per-period consumption values: measured, billed, and contracted
                        ' (0302010047 and 48) for peak and off-peak. Also read are total measured
                        ' (0302010008), total billed (0302010009) and reserved consumption
                        ' (0302990044).
                        Dim dblConsMedidoP As Double = BuscaVlrItem(lstrItensServ, "0302010010")
                        Dim dblConsMedidoFP As Double = BuscaVlrItem(lstrItensServ, "0302010011")
                        Dim dblConsFaturadoP As Double = BuscaVlrItem(lstrItensServ, "0302010010")
                        Dim dblConsFaturadoFP As Double = BuscaVlrItem(lstrItensServ, "0302010011")
                        Dim dblConsContP As Double = BuscaVlrItem(lstrItensServ, "0302010047")
                        Dim dblConsContFP As Double = BuscaVlrItem(lstrItensServ, "0302010048")

                        Dim dblKwhMed As Double = BuscaVlrItem(lstrItensServ, "0302010008")
                        Dim dblKwhFat As Double = BuscaVlrItem(lstrItensServ, "0302010009")

                        Dim dblConsReservado As Double = BuscaVlrItem(lstrItensServ, "0302990044")

                        ' Reverse kWh per period comes from 0302012010 and 11, and the reserved
                        ' reverse kWh from 0302013010 and 11; they are stored in the KWH_REVERSO
                        ' properties.
                        Dim dblKwREVERSO_P As Double = BuscaVlrItem(lstrItensServ, "0302012010")
                        Dim dblKwREVERSO_FP As Double = BuscaVlrItem(lstrItensServ, "0302012011")
                        Dim dblKwREVERSO_Res_P As Double = BuscaVlrItem(lstrItensServ, "0302013010")
                        Dim dblKwREVERSO_Res_FP As Double = BuscaVlrItem(lstrItensServ, "0302013011")

                        ' Measured, billed and exceeding demand per period, followed by the
                        ' overall kW measured (0302010015), billed (0302010017) and exceeding
                        ' (0302010018).
                        Dim dblDemMedP As Double = BuscaVlrItem(lstrItensServ, "0302010019")
                        Dim dblDemMedFP As Double = BuscaVlrItem(lstrItensServ, "0302010023")
                        Dim dblDemFatP As Double = BuscaVlrItem(lstrItensServ, "0302010021")
                        Dim dblDemFatFP As Double = BuscaVlrItem(lstrItensServ, "0302010025")
                        Dim dblUltrP As Double = BuscaVlrItem(lstrItensServ, "0302010022")
                        Dim dblUltrFP As Double = BuscaVlrItem(lstrItensServ, "0302010026")

                        Dim dblKwMed As Double = BuscaVlrItem(lstrItensServ, "0302010015")
                        Dim dblKwFat As Double = BuscaVlrItem(lstrItensServ, "0302010017")
                        Dim dblKwUltr As Double = BuscaVlrItem(lstrItensServ, "0302010018")

                        ' Reactive values: 0302030099 goes to KVARH_FPOT, 0302010013 and 14 to
                        ' FER_P and FER_FP, 0302010012 to KVARH_MED, and 0302010027 and 28 to
                        ' LEIT_KVAR_P and LEIT_KVAR_FP.
                        Dim dblKvarhFPOT As Double = BuscaVlrItem(lstrItensServ, "0302030099")
                        Dim dblFerP As Double = BuscaVlrItem(lstrItensServ, "0302010013")
                        Dim dblFerFP As Double = BuscaVlrItem(lstrItensServ, "0302010014")
                        Dim dblKvarHMed As Double = BuscaVlrItem(lstrItensServ, "0302010012")

                        Dim dblLeitKvarP As Double = BuscaVlrItem(lstrItensServ, "0302010027")
                        Dim dblLeitKvarFP As Double = BuscaVlrItem(lstrItensServ, "0302010028")

                        ' ICMS base, rate and value come in two sets: 0302030001, 02 and 09, and
                        ' 0302030003, 13 and 10. The PIS and COFINS rates use the codes 40PIS00001
                        ' and 40COF00001, and each lookup receives the whole item string plus one
                        ' code.
                        Dim dblBaseIcms As Double = BuscaVlrItem(lstrItensServ, "0302030001")
                        Dim dblAliqIcms As Double = BuscaVlrItem(lstrItensServ, "0302030002")
                        Dim dblVlrIcms As Double = BuscaVlrItem(lstrItensServ, "0302030009")
                        Dim dblBaseIcms2 As Double = BuscaVlrItem(lstrItensServ, "0302030003")
                        Dim dblAliqIcms2 As Double = BuscaVlrItem(lstrItensServ, "0302030013")
                        Dim dblVlrIcms2 As Double = BuscaVlrItem(lstrItensServ, "0302030010")

                        Dim dblBasePis As Double = BuscaVlrItem(lstrItensServ, "0302020033")
                        Dim dblAliqPis As Double = BuscaVlrItem(lstrItensServ, "40PIS00001")
                        Dim dblVlrPis As Double = BuscaVlrItem(lstrItensServ, "0302020029")

                        Dim dblBaseCofins As Double = BuscaVlrItem(lstrItensServ, "0302020034")
                        Dim dblAliqCofins As Double = BuscaVlrItem(lstrItensServ, "40COF00001")
                        Dim dblVlrCofins As Double = BuscaVlrItem(lstrItensServ, "0302020030")

                        ' Substitution-tax block: bases 0602010001 to 03, rates 0601020001 to 03
                        ' and values 0602020001 to 03, for ICMS, PIS and COFINS in that order.
                        ' Energy, average price and consumption come from 0601010001, 05 and 06,
                        ' and a reference text comes from 0601010004 through BuscaRefItem.
                        Dim dblBaseIcmsST As Double = BuscaVlrItem(lstrItensServ, "0602010001")
                        Dim dblAliqIcmsST As Double = BuscaVlrItem(lstrItensServ, "0601020001")
                        Dim dblVlrIcmsST As Double = BuscaVlrItem(lstrItensServ, "0602020001")
                        Dim dblBasePisST As Double = BuscaVlrItem(lstrItensServ, "0602010002")
                        Dim dblAliqPisST As Double = BuscaVlrItem(lstrItensServ, "0601020002")
                        Dim dblVlrPisST As Double = BuscaVlrItem(lstrItensServ, "0602020002")
                        Dim dblBaseCofinsST As Double = BuscaVlrItem(lstrItensServ, "0602010003")
                        Dim dblAliqCofinsST As Double = BuscaVlrItem(lstrItensServ, "0601020003")
                        Dim dblVlrCofinsST As Double = BuscaVlrItem(lstrItensServ, "0602020003")

                        Dim dblVlrEnergiaST As Double = BuscaVlrItem(lstrItensServ, "0601010001")
                        Dim dblVlrPcMedioST As Double = BuscaVlrItem(lstrItensServ, "0601010005")
                        Dim dblVlrConsumoST As Double = BuscaVlrItem(lstrItensServ, "0601010006")
                        Dim strReferenciaST As String = BuscaRefItem(lstrItensServ, "0601010004")

                        ' Quality indicators: targets come from 0302080101 to 05 and realized
                        ' values from 0302080001 to 05, in the order DEC, FEC, DIC, FIC, DMIC.
                        ' Code 0302080099 gives the reference text stored as REFINDICADOR.
                        Dim dblDecMetaP As Double = BuscaVlrItem(lstrItensServ, "0302080101")
                        Dim dblFecMetaP As Double = BuscaVlrItem(lstrItensServ, "0302080102")
                        Dim dblDicMetaP As Double = BuscaVlrItem(lstrItensServ, "0302080103")
                        Dim dblFicMetaP As Double = BuscaVlrItem(lstrItensServ, "0302080104")
                        Dim dblDmicmeta As Double = BuscaVlrItem(lstrItensServ, "0302080105")

                        Dim dblDecRea As Double = BuscaVlrItem(lstrItensServ, "0302080001")
                        Dim dblFecRea As Double = BuscaVlrItem(lstrItensServ, "0302080002")
                        Dim dblDicRea As Double = BuscaVlrItem(lstrItensServ, "0302080003")
                        Dim dblFicRea As Double = BuscaVlrItem(lstrItensServ, "0302080004")
                        Dim dblDmicrea As Double = BuscaVlrItem(lstrItensServ, "0302080005")

                        Dim strRefIndicador As String = BuscaRefItem(lstrItensServ, "0302080099")

                        ' Withholdings 9090000001 to 9090000008 map in order to RET_PIS,
                        ' RET_COFINS, RET_CSLL, RET_IRPJC, RET_IRPJD, RET_CSLLD, RET_COFINSD and
                        ' RET_PISD.
                        Dim dblRetPis As Double = BuscaVlrItem(lstrItensServ, "9090000001")
                        Dim dblRetCofins As Double = BuscaVlrItem(lstrItensServ, "9090000002")
                        Dim dblRetCsll As Double = BuscaVlrItem(lstrItensServ, "9090000003")
                        Dim dblRetIrpjc As Double = BuscaVlrItem(lstrItensServ, "9090000004")
                        Dim dblRetIrpjd As Double = BuscaVlrItem(lstrItensServ, "9090000005")
                        Dim dblRetCsllD As Double = BuscaVlrItem(lstrItensServ, "9090000006")
                        Dim dblRetCofinsD As Double = BuscaVlrItem(lstrItensServ, "9090000007")
                        Dim dblRetPisD As Double = BuscaVlrItem(lstrItensServ, "9090000008")

                        ' The four composition values remain 0 and are written as 0 to the
                        ' COMP_ENERGIA, COMP_TRANSMISSAO, COMP_DISTRIBUICAO and
                        ' COMP_ENCARGOS_SETORIAIS properties.
                        Dim dblCompEnergia As Double = 0
                        Dim dblCompTransmissao As Double = 0
                        Dim dblCompDistribuicao As Double = 0
                        Dim dblCompEnergiasetoriais As Double = 0

                        '#############################################################################################
                        '#               TARIFA DE DEMANDA                                                           #
                        '# 010101PP012101 USO DO SISTEMA ELÉTRICO - TUSD - DEMANDA PONTA                             #
                        '# 010101SS012101 USO DO SISTEMA ELÉTRICO - TUSD - DEMANDA FORA DE PONTA                         #
                        '# Código Descrição Código Referência                                                         #
                        '# 010101PP012101 USO DO SISTEMA ELÉTRICO - TUSD - DEMANDA PONTA R$/KW                          #
                        '# 010101SS012101 USO DO SISTEMA ELÉTRICO - TUSD - DEMANDA FORA DE PONTA R$/KW                  #
                        '#############################################################################################
                        Dim dblTaDemaPonta As Double = BuscaVlrItem(lstrItensServ, "01" & Mid(lstrTa, 3, 2) & "012101")
                        ' Demand tariff codes are built as "01", then the subgroup, then a suffix.
                        ' Subgroup A4 gives "01A4012101" for peak (TA_DEMP, the line above) and
                        ' "01A4012102" for off-peak (TA_DEMFP).
                        Dim dblTaDemaFPonta As Double = BuscaVlrItem(lstrItensServ, "01" & Mid(lstrTa, 3, 2) & "012102")

                        '################################################################################################################################################################################################
                        '#                TARIFA DE ENERGIA                                                                                                                                             #
                        '# 010100PP011101 -    USO DO SISTEMA ELÉTRICO - TUSD - ENERGIA PONTA                                                                                                        #
                        '# 010100SS011101 -    USO DO SISTEMA ELÉTRICO - TUSD - ENERGIA FORA DE PONTA                                                                                                    #
                        '# 010100XX012102 -    USO DO SISTEMA ELÉTRICO - TUSD - ULTRAR. FORA DE PONTA - EXCEDENTE G1                                                                                             #
                        '# 010100XX012103 -    USO DO SISTEMA ELÉTRICO - TUSD - ULTRAR. PONTA - EXCEDENTE (A2, A3 E A3A)                                                                                         #
                        '# Código Descrição Código Referência                                                                                                                                               #
                        '# 010100PP011101 USO DO SISTEMA ELÉTRICO - TUSD - ENERGIA PONTA R$/KWH                                                                                                             #
                        '# 010100SS011101 USO DO SISTEMA ELÉTRICO - TUSD - ENERGIA FORA DE PONTA R$/KWH                                                                                                         #
                        '# 010100XX012102 USO DO SISTEMA ELÉTRICO - TUSD - ULTRAR. FORA DE PONTA - EXCEDENTE G1 R$/KWH                                                                                             #
                        '# 010100XX012103 USO DO SISTEMA ELÉTRICO - TUSD - ULTRAR. PONTA - EXCEDENTE (A2, A3 E A3A) R$/KWH                                                                                         #
                        '################################################################################################################################################################################################
                        Dim dblTaEnerP As Double = BuscaVlrItem(lstrItensServ, IIf(Mid(lstrTa, 3, 2) <> "A4" And Mid(lstrTa, 3, 2) <> "AS", "01" & Mid(lstrTa, 3, 2) & "012103", "01" & Mid(lstrTa, 3, 2) & "012102"))
                        ' The exceeding-peak tariff just above uses suffix 012103, except for A4
                        ' and AS, which use 012102: "01AA012103" but "01AS012102". Off-peak always
                        ' uses 012104. The results are stored as TA_ULTRAP and TA_ULTRAFP.
                        Dim dblTaEnerFP As Double = BuscaVlrItem(lstrItensServ, "01" & Mid(lstrTa, 3, 2) & "012104")
                        '# .DEMANDA                                                                                  #
                        '# 010100PP011101 -    USO DO SISTEMA ELÉTRICO - TUSD - ENERGIA PONTA                            #
                        '# Código Descrição Código Referência                                                         #
                        '# 010100PP011101 USO DO SISTEMA ELÉTRICO - TUSD - ENERGIA PONTA R$/KWH                          #
                        '################################################################################################
                        Dim dblTaConsuP As Double = BuscaVlrItem(lstrItensServ, "01" & Mid(lstrTa, 3, 2) & "011101")
                        ' The peak consumption tariff tries suffix 011101 first and 011105 when
                        ' that lookup yields 0. For A4 this means "01A4011101", then "01A4011105";
                        ' the result is stored as TA_CONSP.
                        If dblTaConsuP = 0 Then dblTaConsuP = BuscaVlrItem(lstrItensServ, "01" & Mid(lstrTa, 3, 2) & "011105")
                        '#############################################################################################
                        '# 010100SS011101 -    USO DO SISTEMA ELÉTRICO - TUSD - ENERGIA FORA DE PONTA                   #
                        '# Código Descrição Código Referência                                                        #
                        '# 010100SS011101 USO DO SISTEMA ELÉTRICO - TUSD - ENERGIA FORA DE PONTA R$/KWH             #
                        '#############################################################################################
                        Dim dblTaConsuFP As Double = BuscaVlrItem(lstrItensServ, "01" & Mid(lstrTa, 3, 2) & "011102")
                        ' The off-peak consumption tariff tries 011102 first and 011106 when that
                        ' yields 0; the result is stored as TA_CONSFP.
                        If dblTaConsuFP = 0 Then dblTaConsuFP = BuscaVlrItem(lstrItensServ, "01" & Mid(lstrTa, 3, 2) & "011106")
                        '#############################################################################################

                        If strCodBarra = "" Then Call MontaCodBarras(lngNumNf, strMesAno, lngValorLiq, lstrZona, lstrLivro, lstrConta, strCodBarra, strDvCodBarra, ldtmDtVencto, strInstrFebraban, "")

                        ' MontaCodBarras, just above, runs only when the invoice has no stored bar
                        ' code. It receives the invoice number, month text, net value, zona,
                        ' livro, conta and due date, along with strCodBarra and strDvCodBarra,
                        ' which are later written to CODBARRA and DVCODBARRA. From here on, the
                        ' shared staging entity is filled for this invoice; SEGVIA records
                        ' aintSegVia.
                        lobjEntidadeTempFaturaNF3EA.SEGVIA = aintSegVia
                        ' NOMEMAQUINA holds the logged-in user's login, which also tags the
                        ' history row (MESANO6) and the final update.
                        lobjEntidadeTempFaturaNF3EA.NOMEMAQUINA = vUsuario.LOGIN

                        lobjEntidadeTempFaturaNF3EA.NUMNF = lngNumNf

                        lobjEntidadeTempFaturaNF3EA.CFOP = lngCfop


                        ' Throughout this block, empty text is replaced by a single space, so no
                        ' text property receives an empty string; numeric properties are assigned
                        ' unchanged.
                        lobjEntidadeTempFaturaNF3EA.ZONA = IIf(String.IsNullOrEmpty(lstrZona), " ", lstrZona)
                        lobjEntidadeTempFaturaNF3EA.LIVRO = IIf(String.IsNullOrEmpty(lstrLivro), " ", lstrLivro)
                        lobjEntidadeTempFaturaNF3EA.CONTA = IIf(String.IsNullOrEmpty(lstrConta), " ", lstrConta)
                        lobjEntidadeTempFaturaNF3EA.ROTA = IIf(String.IsNullOrEmpty(lstrRota), " ", lstrRota)


                        lobjEntidadeTempFaturaNF3EA.VALORTOT = lngValorTot
                        lobjEntidadeTempFaturaNF3EA.VALORLIQ = lngValorLiq

                        lobjEntidadeTempFaturaNF3EA.CODCLAS = IIf(String.IsNullOrEmpty(lstrCodClas), " ", lstrCodClas)
                        ' Dates are written as yyyy-MM-dd text, so the 1900 fallback appears as
                        ' "1900-01-01".
                        lobjEntidadeTempFaturaNF3EA.DATAVENC = VB6.Format(ldtmDtVencto, "yyyy-MM-dd")
                        lobjEntidadeTempFaturaNF3EA.BANCO_FATUR = IIf(String.IsNullOrEmpty(lstrBancFatur), " ", lstrBancFatur)
                        lobjEntidadeTempFaturaNF3EA.MESANO = IIf(String.IsNullOrEmpty(strMesAno), " ", strMesAno)
                        ' MESANOREF, which held the picker's yyyyMM for the deletes, is
                        ' overwritten here with the invoice's MESANO_REF. After the loop it keeps
                        ' the last invoice's value.
                        lobjEntidadeTempFaturaNF3EA.MESANOREF = strMesAnoRefOk
                        lobjEntidadeTempFaturaNF3EA.ANOMES_FAT = intAnoMesRef

                        lobjEntidadeTempFaturaNF3EA.DATAAPR = VB6.Format(ldtmDataAprovacao, "yyyy-MM-dd")
                        lobjEntidadeTempFaturaNF3EA.DATAEMISSAO = VB6.Format(ldtmDataEmissao, "yyyy-MM-dd")
                        lobjEntidadeTempFaturaNF3EA.DATAPROXLEIT = VB6.Format(ldtmDataProxLeitura, "yyyy-MM-dd")
                        lobjEntidadeTempFaturaNF3EA.DATALEIT = VB6.Format(ldtmUltiLeit, "yyyy-MM-dd")
                        lobjEntidadeTempFaturaNF3EA.DATALEITANT = VB6.Format(ldtmDataLeituraAnterior, "yyyy-MM-dd")


                        lobjEntidadeTempFaturaNF3EA.FASE = IIf(String.IsNullOrEmpty(lstrFase), " ", lstrFase)
                        lobjEntidadeTempFaturaNF3EA.TA = IIf(String.IsNullOrEmpty(lstrTa), " ", lstrTa)
                        lobjEntidadeTempFaturaNF3EA.TENSAO = IIf(String.IsNullOrEmpty(lstrTensao), " ", lstrTensao)
                        lobjEntidadeTempFaturaNF3EA.CODHASH = IIf(String.IsNullOrEmpty(lstrCodHash), " ", lstrCodHash)

                        ' Bar code and check digit as read from the row, or as produced by the
                        ' MontaCodBarras call.
                        lobjEntidadeTempFaturaNF3EA.CODBARRA = IIf(String.IsNullOrEmpty(strCodBarra), " ", strCodBarra)
                        lobjEntidadeTempFaturaNF3EA.DVCODBARRA = IIf(String.IsNullOrEmpty(strDvCodBarra), " ", strDvCodBarra)

                        lobjEntidadeTempFaturaNF3EA.DESCLASSE = IIf(String.IsNullOrEmpty(strDescClasse), " ", strDescClasse)

                        lobjEntidadeTempFaturaNF3EA.CGC = IIf(String.IsNullOrEmpty(strCgcConsum), " ", strCgcConsum)
                        lobjEntidadeTempFaturaNF3EA.INSC = IIf(String.IsNullOrEmpty(strInscConsum), " ", strInscConsum)
                        lobjEntidadeTempFaturaNF3EA.RG = IIf(String.IsNullOrEmpty(strRgConsum), " ", strRgConsum)

                        lobjEntidadeTempFaturaNF3EA.AGENC = IIf(String.IsNullOrEmpty(strAgencConsum), " ", strAgencConsum)
                        lobjEntidadeTempFaturaNF3EA.CC = IIf(String.IsNullOrEmpty(strCcConsum), " ", strCcConsum)

                        lobjEntidadeTempFaturaNF3EA.NOMECONS = IIf(String.IsNullOrEmpty(strNomeConsum), " ", strNomeConsum)

                        lobjEntidadeTempFaturaNF3EA.CIDADE = IIf(String.IsNullOrEmpty(strCidConsum), " ", strCidConsum)
                        lobjEntidadeTempFaturaNF3EA.DISTRITO = IIf(String.IsNullOrEmpty(strDistConsum), " ", strDistConsum)
                        lobjEntidadeTempFaturaNF3EA.BAIRRO = IIf(String.IsNullOrEmpty(strBairConsum), " ", strBairConsum)
                        lobjEntidadeTempFaturaNF3EA.END = IIf(String.IsNullOrEmpty(strEndConsum), " ", strEndConsum)
                        ' strNumConsum is never empty at this point in this branch, because an
                        ' empty house number was already replaced by "0".
                        lobjEntidadeTempFaturaNF3EA.NUMERO = IIf(String.IsNullOrEmpty(strNumConsum), " ", strNumConsum)
                        lobjEntidadeTempFaturaNF3EA.COMPLEMENT = IIf(String.IsNullOrEmpty(strComplConsum), " ", strComplConsum)
                        lobjEntidadeTempFaturaNF3EA.CEP = IIf(String.IsNullOrEmpty(strCepConsum_C), " ", strCepConsum_C)
                        lobjEntidadeTempFaturaNF3EA.UF = IIf(String.IsNullOrEmpty(strUfConsum), " ", strUfConsum)
                        lobjEntidadeTempFaturaNF3EA.QUADRA = IIf(String.IsNullOrEmpty(strQuadConsum), " ", strQuadConsum)
                        lobjEntidadeTempFaturaNF3EA.LOTE = IIf(String.IsNullOrEmpty(strLoteConsum), " ", strLoteConsum)

                        lobjEntidadeTempFaturaNF3EA.CID_ENTREGA = IIf(String.IsNullOrEmpty(strCidEntrega), " ", strCidEntrega)
                        lobjEntidadeTempFaturaNF3EA.DIS_ENTREGA = IIf(String.IsNullOrEmpty(strDistEntrega), " ", strDistEntrega)
                        lobjEntidadeTempFaturaNF3EA.BAI_ENTREGA = IIf(String.IsNullOrEmpty(strBairEntrega), " ", strBairEntrega)
                        lobjEntidadeTempFaturaNF3EA.END_ENTREGA = IIf(String.IsNullOrEmpty(strEndEntrega), " ", strEndEntrega)
                        lobjEntidadeTempFaturaNF3EA.NUM_ENTREGA = IIf(String.IsNullOrEmpty(strNumEntrega), " ", strNumEntrega)
                        lobjEntidadeTempFaturaNF3EA.COMPL_ENTREGA = IIf(String.IsNullOrEmpty(strComplEntrega), " ", strComplEntrega)
                        lobjEntidadeTempFaturaNF3EA.CEP_ENTREGA = IIf(String.IsNullOrEmpty(strCepEnt), " ", strCepEnt)

                        lobjEntidadeTempFaturaNF3EA.UF_ENTREGA = IIf(String.IsNullOrEmpty(strUfEntrega), " ", strUfEntrega)

                        lobjEntidadeTempFaturaNF3EA.QUA_ENTREGA = IIf(String.IsNullOrEmpty(strQuaEntrega), " ", strQuaEntrega)
                        lobjEntidadeTempFaturaNF3EA.LOT_ENTREGA = IIf(String.IsNullOrEmpty(strLotEntrega), " ", strLotEntrega)

                        lobjEntidadeTempFaturaNF3EA.GRUPO = IIf(String.IsNullOrEmpty(strGrupo), " ", strGrupo)

                        ' CONST_DEMANDA and, further down, CONST_KW both receive cons_demanda, the
                        ' unit's CONST_KW_P.
                        lobjEntidadeTempFaturaNF3EA.CONST_DEMANDA = cons_demanda
                        lobjEntidadeTempFaturaNF3EA.CONST_CONS_FP = ConstCons_FP
                        lobjEntidadeTempFaturaNF3EA.CONST_CONS_P = ConstCons_P

                        lobjEntidadeTempFaturaNF3EA.CONST_KVARH_P = cons_Kvarh_p
                        lobjEntidadeTempFaturaNF3EA.CONST_KVARH_FP = cons_Kvarh_fp

                        ' MEDKW receives comentario, the text read from the unit's MEDKW.
                        lobjEntidadeTempFaturaNF3EA.MEDKW = comentario
                        lobjEntidadeTempFaturaNF3EA.MEDKVARK = medKVARK
                        lobjEntidadeTempFaturaNF3EA.ELETR = eletr

                        ' VB identifiers ignore case, so dblConstP here is the dblCONSTP resolved
                        ' above with its DEM_CONTR_PONTA fallback, and dblConstFP is dblCONSTFP.
                        lobjEntidadeTempFaturaNF3EA.DEMCONTRP = dblConstP
                        lobjEntidadeTempFaturaNF3EA.DEMCONTRFP = dblConstFP


                        ' dblDemConstAnteriorP and FP are dblDEMCONSTANTERIORP and FP, read from
                        ' items 0302010030 and 0302010034 without any fallback.
                        lobjEntidadeTempFaturaNF3EA.DEMCONTRPANTERIOR = dblDemConstAnteriorP
                        lobjEntidadeTempFaturaNF3EA.DEMCONTRFPANTERIOR = dblDemConstAnteriorFP

                        lobjEntidadeTempFaturaNF3EA.PERIODO_TESTE = IIf(blnPrdTeste, 1, 0)

                        lobjEntidadeTempFaturaNF3EA.CONST_KVARH = dblConstKvarh
                        lobjEntidadeTempFaturaNF3EA.CONST_KW = cons_demanda
                        lobjEntidadeTempFaturaNF3EA.CONST_KWH = dblConstConsumo
                        lobjEntidadeTempFaturaNF3EA.CONST_DEMANDA_FP = dblConst_kw_fp


                        ' KW_CONT receives the contracted demand resolved earlier, from item
                        ' 0302010016 or the unit's DEMANDA_CONTR.
                        lobjEntidadeTempFaturaNF3EA.KW_CONT = dblKwCont
                        lobjEntidadeTempFaturaNF3EA.CARGA = dblCarga
                        ' PERDA receives the unit's FINAL value.
                        lobjEntidadeTempFaturaNF3EA.PERDA = dblFinal
                        lobjEntidadeTempFaturaNF3EA.REFCONS = IIf(String.IsNullOrEmpty(strNome), " ", strNome)

                        lobjEntidadeTempFaturaNF3EA.LEIT_KVARH_ANT = lngAssinKVA
                        lobjEntidadeTempFaturaNF3EA.LEIT_KVARH_ATUAL = lngDfCep

                        lobjEntidadeTempFaturaNF3EA.LEITANT_KVARH_P = lngAssinKVA
                        lobjEntidadeTempFaturaNF3EA.LEIT_KVARH_P = lngDfCep
                        lobjEntidadeTempFaturaNF3EA.LEITANT_KVARH_FP = lngAssinKVAR
                        lobjEntidadeTempFaturaNF3EA.LEIT_KVARH_FP = lngAssinKVARAL


                        lobjEntidadeTempFaturaNF3EA.LEIT_KW_ANT = dblLeitAntP
                        lobjEntidadeTempFaturaNF3EA.LEIT_KW_ATUAL = dblLeitAtualP

                        lobjEntidadeTempFaturaNF3EA.LEITANT_KW_P = dblLeitAntP
                        lobjEntidadeTempFaturaNF3EA.LEIT_KW_P = dblLeitAtualP
                        lobjEntidadeTempFaturaNF3EA.LEITANT_KW_FP = dblLeitAntFP
                        lobjEntidadeTempFaturaNF3EA.LEIT_KW_FP = dblLeitAtualFP

                        lobjEntidadeTempFaturaNF3EA.LEIT_KWH_ANT = dblLeitAntKwhP
                        lobjEntidadeTempFaturaNF3EA.LEIT_KWH_ATUAL = dblLeitAtualKwhP

                        lobjEntidadeTempFaturaNF3EA.LEITANT_KWH_P = dblLeitAntKwhP
                        lobjEntidadeTempFaturaNF3EA.LEIT_KWH_P = dblLeitAtualKwhP
                        lobjEntidadeTempFaturaNF3EA.LEITANT_KWH_FP = dblLeitAntKwhFP
                        lobjEntidadeTempFaturaNF3EA.LEIT_KWH_FP = dblLeitAtualKwhFP


                        lobjEntidadeTempFaturaNF3EA.LEITANT_REVERSO_P = dblLeitAntUFerP
                        lobjEntidadeTempFaturaNF3EA.LEIT_REVERSO_P = dblLeitAtualUFerP
                        lobjEntidadeTempFaturaNF3EA.LEITANT_REVERSO_FP = dblLeitAntUFerFP
                        lobjEntidadeTempFaturaNF3EA.LEIT_REVERSO_FP = dblLeitAtualUFerFP

                        lobjEntidadeTempFaturaNF3EA.LEITANT_KWH_RES = dblLeitAntErP
                        lobjEntidadeTempFaturaNF3EA.LEIT_KWH_RES = dblLeitAtualErP

                        lobjEntidadeTempFaturaNF3EA.CONSMEDIDOP = dblConsMedidoP
                        lobjEntidadeTempFaturaNF3EA.CONSMEDIDOFP = dblConsMedidoFP

                        lobjEntidadeTempFaturaNF3EA.CONSFATURADOP = dblConsFaturadoP
                        lobjEntidadeTempFaturaNF3EA.CONSFATURADOFP = dblConsFaturadoFP

                        lobjEntidadeTempFaturaNF3EA.CONSCONTRP = dblConsContP
                        lobjEntidadeTempFaturaNF3EA.CONSCONTRFP = dblConsContFP

                        lobjEntidadeTempFaturaNF3EA.KWH_MED = dblKwhMed
                        lobjEntidadeTempFaturaNF3EA.KWH_FAT = dblKwhFat

                        lobjEntidadeTempFaturaNF3EA.CONSRESERVADO = dblConsReservado

                        lobjEntidadeTempFaturaNF3EA.KWH_REVERSO_P = dblKwREVERSO_P
                        lobjEntidadeTempFaturaNF3EA.KWH_REVERSO_FP = dblKwREVERSO_FP

                        lobjEntidadeTempFaturaNF3EA.KWH_REVERSO_RES_P = dblKwREVERSO_Res_P
                        lobjEntidadeTempFaturaNF3EA.KWH_REVERSO_RES_FP = dblKwREVERSO_Res_FP

                        lobjEntidadeTempFaturaNF3EA.DEMMEDIDAP = dblDemMedP
                        lobjEntidadeTempFaturaNF3EA.DEMMEDIDAFP = dblDemMedFP

                        lobjEntidadeTempFaturaNF3EA.DEMFATURP = dblDemFatP
                        lobjEntidadeTempFaturaNF3EA.DEMFATURFP = dblDemFatFP

                        lobjEntidadeTempFaturaNF3EA.ULTRAP = dblUltrP
                        lobjEntidadeTempFaturaNF3EA.ULTRAFP = dblUltrFP

                        lobjEntidadeTempFaturaNF3EA.KW_MED = dblKwMed
                        lobjEntidadeTempFaturaNF3EA.KW_FAT = dblKwFat
                        lobjEntidadeTempFaturaNF3EA.KW_ULTRA = dblKwUltr


                        lobjEntidadeTempFaturaNF3EA.KVARH_FPOT = dblKvarhFPOT
                        lobjEntidadeTempFaturaNF3EA.FER_P = dblFerP
                        lobjEntidadeTempFaturaNF3EA.FER_FP = dblFerFP
                        lobjEntidadeTempFaturaNF3EA.KVARH_MED = dblKvarHMed

                        lobjEntidadeTempFaturaNF3EA.LEIT_KVAR_P = dblLeitKvarP
                        lobjEntidadeTempFaturaNF3EA.LEIT_KVAR_FP = dblLeitKvarFP

                        lobjEntidadeTempFaturaNF3EA.BASE_ICMS = dblBaseIcms
                        lobjEntidadeTempFaturaNF3EA.ALIQ_ICMS = dblAliqIcms
                        lobjEntidadeTempFaturaNF3EA.VLR_ICMS = dblVlrIcms
                        lobjEntidadeTempFaturaNF3EA.BASE_ICMS2 = dblBaseIcms2
                        lobjEntidadeTempFaturaNF3EA.ALIQ_ICMS2 = dblAliqIcms2
                        lobjEntidadeTempFaturaNF3EA.VLR_ICMS2 = dblVlrIcms2

                        lobjEntidadeTempFaturaNF3EA.BASEPIS = dblBasePis
                        lobjEntidadeTempFaturaNF3EA.ALIQPIS = dblAliqPis
                        lobjEntidadeTempFaturaNF3EA.VLRPIS = dblVlrPis

                        lobjEntidadeTempFaturaNF3EA.BASECOFINS = dblBaseCofins
                        lobjEntidadeTempFaturaNF3EA.ALIQCOFINS = dblAliqCofins
                        lobjEntidadeTempFaturaNF3EA.VLRCOFINS = dblVlrCofins


                        lobjEntidadeTempFaturaNF3EA.BASE_ICMS_ST = dblBaseIcmsST
                        lobjEntidadeTempFaturaNF3EA.ALIQ_ICMS_ST = dblAliqIcmsST
                        lobjEntidadeTempFaturaNF3EA.VLR_ICMS_ST = dblVlrIcmsST

                        lobjEntidadeTempFaturaNF3EA.BASEPIS_ST = dblBasePisST
                        lobjEntidadeTempFaturaNF3EA.ALIQPIS_ST = dblAliqPisST
                        lobjEntidadeTempFaturaNF3EA.VLRPIS_ST = dblVlrPisST

                        lobjEntidadeTempFaturaNF3EA.BASECOFINS_ST = dblBaseCofinsST
                        lobjEntidadeTempFaturaNF3EA.ALIQCOFINS_ST = dblAliqCofinsST
                        lobjEntidadeTempFaturaNF3EA.VLRCOFINS_ST = dblVlrCofinsST
                        lobjEntidadeTempFaturaNF3EA.VLRENERGIA_ST = dblVlrEnergiaST
                        lobjEntidadeTempFaturaNF3EA.VLRPCMEDIO_ST = dblVlrPcMedioST
                        lobjEntidadeTempFaturaNF3EA.VLRCONSUMO_ST = dblVlrConsumoST
                        lobjEntidadeTempFaturaNF3EA.REFERENCIA_ST = IIf(String.IsNullOrEmpty(strReferenciaST), " ", strReferenciaST)

                        lobjEntidadeTempFaturaNF3EA.DEC_META = dblDecMetaP
                        lobjEntidadeTempFaturaNF3EA.FEC_META = dblFecMetaP
                        lobjEntidadeTempFaturaNF3EA.DIC_META = dblDicMetaP
                        lobjEntidadeTempFaturaNF3EA.FIC_META = dblFicMetaP
                        lobjEntidadeTempFaturaNF3EA.DMIC = dblDmicmeta

                        lobjEntidadeTempFaturaNF3EA.DEC_REA = dblDecRea
                        lobjEntidadeTempFaturaNF3EA.FEC_REA = dblFecRea
                        lobjEntidadeTempFaturaNF3EA.DIC_REA = dblDicRea
                        lobjEntidadeTempFaturaNF3EA.FIC_REA = dblFicRea
                        lobjEntidadeTempFaturaNF3EA.DMIC_REA = dblDmicrea
                        lobjEntidadeTempFaturaNF3EA.REFINDICADOR = IIf(String.IsNullOrEmpty(strRefIndicador), " ", strRefIndicador)

                        lobjEntidadeTempFaturaNF3EA.RET_PIS = dblRetPis
                        lobjEntidadeTempFaturaNF3EA.RET_COFINS = dblRetCofins
                        lobjEntidadeTempFaturaNF3EA.RET_CSLL = dblRetCsll
                        lobjEntidadeTempFaturaNF3EA.RET_IRPJC = dblRetIrpjc
                        lobjEntidadeTempFaturaNF3EA.RET_IRPJD = dblRetIrpjd
                        lobjEntidadeTempFaturaNF3EA.RET_CSLLD = dblRetCsllD
                        lobjEntidadeTempFaturaNF3EA.RET_COFINSD = dblRetCofinsD
                        lobjEntidadeTempFaturaNF3EA.RET_PISD = dblRetPisD

                        lobjEntidadeTempFaturaNF3EA.COMP_ENERGIA = dblCompEnergia
                        lobjEntidadeTempFaturaNF3EA.COMP_TRANSMISSAO = dblCompTransmissao
                        lobjEntidadeTempFaturaNF3EA.COMP_DISTRIBUICAO = dblCompDistribuicao
                        lobjEntidadeTempFaturaNF3EA.COMP_ENCARGOS_SETORIAIS = dblCompEnergiasetoriais

                        ' Tariff values: demand peak and off-peak go to TA_DEMP and TA_DEMFP,
                        ' exceeding values to TA_ULTRAP and TA_ULTRAFP, and consumption to
                        ' TA_CONSP and TA_CONSFP.
                        lobjEntidadeTempFaturaNF3EA.TA_DEMP = dblTaDemaPonta
                        lobjEntidadeTempFaturaNF3EA.TA_DEMFP = dblTaDemaFPonta
                        lobjEntidadeTempFaturaNF3EA.TA_ULTRAP = dblTaEnerP
                        lobjEntidadeTempFaturaNF3EA.TA_ULTRAFP = dblTaEnerFP
                        lobjEntidadeTempFaturaNF3EA.TA_CONSP = dblTaConsuP
                        lobjEntidadeTempFaturaNF3EA.TA_CONSFP = dblTaConsuFP

                        ' MENSAGEM_BANDEIRA comes from the invoice row and BANDEIRA from
                        ' BuscaBandeira; neither is derived from the other here.
                        lobjEntidadeTempFaturaNF3EA.MENSAGEM_BANDEIRA = IIf(String.IsNullOrEmpty(strMsgBandeira), " ", strMsgBandeira)

                        lobjEntidadeTempFaturaNF3EA.BANDEIRA = lngBandeira

                        ' FRENTEVERSO is set to 0 for every row this routine builds, in both
                        ' branches.
                        lobjEntidadeTempFaturaNF3EA.FRENTEVERSO = 0

                        '########
                        lobjEntidadeTempFaturaNF3EA.LIVRE_VERDE = lngLivreVerde
                        lobjEntidadeTempFaturaNF3EA.PARC_CATIVO = lngParciCativo
                        '########

                        lobjEntidadeTempFaturaNF3EA.MENSAGEM = IIf(String.IsNullOrEmpty(strMensagem), " ", strMensagem)
                        ' MENSAGEM is the message built from aintSegVia, the NSU and the
                        ' configured text; ITENSIMP is the raw tax item string.
                        lobjEntidadeTempFaturaNF3EA.ITENSIMP = IIf(String.IsNullOrEmpty(lstrItensImp), " ", lstrItensImp)

                        ' Inserts one staging row per invoice. Because the entity is reused, the
                        ' row also carries ENVIADONF3E 0 and REENVIADONF3E False from before the
                        ' loop.
                        lInsert(lobjEntidadeTempFaturaNF3EA)

                        ' History rows are written for every aintSegVia except 4. Value 4 also
                        ' skips the update after the loop, so such a run leaves only staging rows.
                        If Not aintSegVia = 4 Then

                            ' Convert.ToString of a Double is never empty, so NUMNF always
                            ' receives lngNumNf. The MESANO1 to MESANO6 slots hold, in order, the
                            ' month text, zona, livro, conta, source table name and login.
                            lobjEntidadeTempHistFaturaNF3EA.NUMNF = IIf(String.IsNullOrEmpty(Convert.ToString(lngNumNf)), " ", lngNumNf)
                            lobjEntidadeTempHistFaturaNF3EA.MESANO1 = IIf(String.IsNullOrEmpty(strMesAno), " ", strMesAno)
                            lobjEntidadeTempHistFaturaNF3EA.MESANO2 = IIf(String.IsNullOrEmpty(lstrZona), " ", lstrZona)
                            lobjEntidadeTempHistFaturaNF3EA.MESANO3 = IIf(String.IsNullOrEmpty(lstrLivro), " ", lstrLivro)
                            lobjEntidadeTempHistFaturaNF3EA.MESANO4 = IIf(String.IsNullOrEmpty(lstrConta), " ", lstrConta)
                            lobjEntidadeTempHistFaturaNF3EA.MESANO5 = IIf(String.IsNullOrEmpty(istrTabela), " ", istrTabela)
                            lobjEntidadeTempHistFaturaNF3EA.MESANO6 = vUsuario.LOGIN

                            ' The history row is sent right after the staging insert of the same
                            ' invoice.
                            lobjRepositorioTempHistFaturaNF3EA.Execute(lobjEntidadeTempHistFaturaNF3EA)
                        End If

                        ' Advances the progress display by one invoice.
                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                        ' Runs after each insert with the invoice number, the row's MESANO_REF and
                        ' ANOMES_FAT, and group "A".
                        VerificaCriaTempItemFatura_NF3e(lngNumNf, strMesAnoRefOk, intAnoMesRef, "A")

                    Next

                    ' After all inserts, unless aintSegVia is 4, lUpdate runs once with the month
                    ' text, the login and the sent-invoice list. The entity still holds the last
                    ' invoice's other values, including its MESANOREF.
                    If aintSegVia <> 4 Then
                        lblInfo.Text = "Processando faturas pendentes..."
                        lblInfo.Refresh()

                        lobjEntidadeTempFaturaNF3EA.MESANO = strMesAnoRef
                        lobjEntidadeTempFaturaNF3EA.NOMEMAQUINA = vUsuario.LOGIN
                        lobjEntidadeTempFaturaNF3EA.LISTENVIADONF3E = lstrLiberadoNf3e

                        lUpdate(lobjEntidadeTempFaturaNF3EA)
                    End If

                    ' Clears the status label with a single space once the branch has finished.
                    lblInfo.Text = " "
                    lblInfo.Refresh()
                Else
                    ' Reached when the query returns no invoice. Exit Sub skips the final update
                    ' and leaves the label showing the search text set before the query.
                    MessageBox.Show("Não foi encontrado nenhuma fatura!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            ElseIf istrTabela.ToUpper = "NFTRANSICAO" Then
                'BUSCANDO AS FATURAS
                lobjEntidadeNfTransicao.TA = lstrCriteriaNf

                ' Transition branch: the same criteria text goes through
                ' lobjEntidadeNfTransicao.TA to SelectOthersTables_2. Unlike the nf branch, no
                ' lDelete_1 call precedes this query.
                lcolTempFaturaNF3EA = lobjRepositorioNfTransicao.SelectOthersTables_2(lobjEntidadeNfTransicao)

                ' An empty result shows the same message and ends the routine without deleting
                ' anything in this branch.
                If lcolTempFaturaNF3EA.Count <> 0 Then

                    lblInfo.Text = "Aguarde, limpando dados temporários..."
                    Application.DoEvents()

                    ' ENVIADONF3E, REENVIADONF3E and the month are reset here, as in the nf
                    ' branch.
                    lobjEntidadeTempFaturaNF3EA.ENVIADONF3E = 0
                    lobjEntidadeTempFaturaNF3EA.REENVIADONF3E = False
                    lobjEntidadeTempFaturaNF3EA.MESANOREF = VB6.Format(dtpMesAno.Value, "yyyyMM")

                    'ESTA TABELA É TEMPORÁRIA E USADA SOMENTE UMA VEZ PARA NEGOCIO DE SEGUNDA VIAS QUE DEVEM SER ENVIADAS PARA O FISCO NO FORMATO DA NF3E ANTES DA LIBERAÇÃO DA NOTA.
                    'LOGO NÃO HAVERÁ A ASSINATURAD E CERTIFICADO DIGITAL.

                    lDelete(lobjEntidadeTempFaturaNF3EA)

                    lobjEntidadeTempHistFaturaNF3EA.LISTENVIADONF3E = lstrLiberadoNf3e

                    ' Clears history rows by the sent-invoice list, as in the nf branch.
                    lDelete(lobjEntidadeTempHistFaturaNF3EA)

                    lblInfo.Text = "Aguarde, gerando as faturas..."
                    Application.DoEvents()


                    ' Progress is sized by this branch's invoice count and advanced once per
                    ' invoice.
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, lcolTempFaturaNF3EA.Count, "")

                    ' The per-invoice flattening matches the nf loop, with these differences: the
                    ' bar code source, the tax id source, the house-number handling, the CDbl
                    ' conversions of MEDKW, MEDKVARK and ELETR, and the point at which
                    ' BuscaBandeira is called.
                    For Each lobjEntidadeNfTransicao In lcolTempFaturaNF3EA

                        Dim lngNsuAutoriz As Integer

                        lngNsuAutoriz = IIf(IsDBNull(lobjEntidadeNfTransicao.CONS_ID), 0, lobjEntidadeNfTransicao.CONS_ID)

                        Dim lngNumNf, lngCfop As Double

                        'REGIME DE COMPETENCIA
                        Dim lstrZona, lstrLivro, lstrConta, lstrRota As String

                        Dim lstrMesAno As String
                        Dim intAnoMesRef, intAnoMesFat As Integer

                        Dim lstrFase, lstrTa, lstrTensao, lstrCodHash, lstrCodBarras, lstrCodBarrasImg, lstrItensServ, lstrItensImp As String
                        'Nsu
                        Dim strNsuAutoriz As String

                        '########
                        Dim strMsgBandeira As String
                        '########
                        Dim lngLivreVerde As Int16
                        Dim lngParciCativo As Int16

                        lngNumNf = IIf(IsDBNull(lobjEntidadeNfTransicao.NUMNF), 0, lobjEntidadeNfTransicao.NUMNF)
                        lngCfop = IIf(IsDBNull(lobjEntidadeNfTransicao.CFOP), 0, lobjEntidadeNfTransicao.CFOP)


                        ' The same zero-padding applies: zona 3, livro 2, conta 6 and rota 8
                        ' digits, so a conta of 1234 becomes "001234".
                        lstrZona = VB6.Format(IIf(IsDBNull(lobjEntidadeNfTransicao.ZONA), "0", lobjEntidadeNfTransicao.ZONA), "000")
                        lstrLivro = VB6.Format(IIf(IsDBNull(lobjEntidadeNfTransicao.LIVRO), "0", lobjEntidadeNfTransicao.LIVRO), "00")
                        lstrConta = VB6.Format(IIf(IsDBNull(lobjEntidadeNfTransicao.CONTA), "0", lobjEntidadeNfTransicao.CONTA), "000000")
                        lstrRota = VB6.Format(IIf(IsDBNull(lobjEntidadeNfTransicao.ROTA), "0", lobjEntidadeNfTransicao.ROTA), "00000000")


                        Dim lngValorTot, lngValorLiq As Double
                        Dim lstrCodClas As String
                        Dim ldtmDtVencto As Date
                        Dim lstrBancFatur As String
                        Dim strMesAno As String, strMesAnoRefOk As Integer


                        lngValorTot = IIf(IsDBNull(lobjEntidadeNfTransicao.VALORTOT), 0, lobjEntidadeNfTransicao.VALORTOT)
                        lngValorLiq = IIf(IsDBNull(lobjEntidadeNfTransicao.VALORLIQ), 0, lobjEntidadeNfTransicao.VALORLIQ)

                        ' The class code is padded to four digits; BuscaBandeira receives this
                        ' padded value later in the loop, just before BANDEIRA is set.
                        lstrCodClas = VB6.Format(IIf(IsDBNull(lobjEntidadeNfTransicao.CODCLAS), "0", lobjEntidadeNfTransicao.CODCLAS), "0000")

                        ldtmDtVencto = IIf(IsDBNull(lobjEntidadeNfTransicao.DATAVENC), "1900-01-01", lobjEntidadeNfTransicao.DATAVENC)
                        lstrBancFatur = IIf(IsDBNull(lobjEntidadeNfTransicao.BANIDENT), "", lobjEntidadeNfTransicao.BANIDENT)
                        strMesAno = strMesAnoRef
                        strMesAnoRefOk = IIf(IsDBNull(lobjEntidadeNfTransicao.MESANO_REF), 0, lobjEntidadeNfTransicao.MESANO_REF)
                        intAnoMesRef = IIf(IsDBNull(lobjEntidadeNfTransicao.ANOMES_FAT), 0, lobjEntidadeNfTransicao.ANOMES_FAT)

                        Dim lngIAP As Integer
                        Dim lngDataFase As Integer
                        Dim ldtmUltiLeit As Date
                        Dim ldtmProxLeit As Date
                        '###################################################################

                        Dim ldtmDataAprovacao, ldtmDataEmissao As Date
                        Dim ldtmDataProxLeitura, ldtmDataUltiLeitura, ldtmDataLeituraAnterior As Date

                        ldtmDataAprovacao = IIf(IsDBNull(lobjEntidadeNfTransicao.DATAAPR), "1900-01-01", lobjEntidadeNfTransicao.DATAAPR)
                        ldtmDataEmissao = IIf(IsDBNull(lobjEntidadeNfTransicao.DATAEM), "1900-01-01", lobjEntidadeNfTransicao.DATAEM)
                        ldtmDataProxLeitura = IIf(IsDBNull(lobjEntidadeNfTransicao.DATAPROXLEIT), "1900-01-01", lobjEntidadeNfTransicao.DATAPROXLEIT)

                        ldtmUltiLeit = IIf(IsDBNull(lobjEntidadeNfTransicao.DATALEIT), "1900-01-01", lobjEntidadeNfTransicao.DATALEIT)
                        ldtmDataLeituraAnterior = IIf(IsDBNull(lobjEntidadeNfTransicao.DATALEITANT), "1900-01-01", lobjEntidadeNfTransicao.DATALEITANT)

                        lstrFase = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.FASE), "M", lobjEntidadeNfTransicao.FASE))
                        ' Missing tariff defaults to "01A400", so the subgroup taken from
                        ' characters 3 and 4 is then "A4".
                        lstrTa = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.TA), "01A400", lobjEntidadeNfTransicao.TA))

                        If Mid(lstrTa, 3, 2) = "A4" Then aintMes1(0) = 1
                        If Mid(lstrTa, 3, 2) = "AS" Then aintMes1(3) = 1

                        If Mid(lstrTa, 3, 2) = "AA" Or Mid(lstrTa, 3, 2) = "AV" Or Mid(lstrTa, 3, 2) = "AL" Or Mid(lstrTa, 3, 2) = "AX" Then aintMes1(1) = 1
                        If Strings.Left(lstrCodClas, 2) = "63" Then aintMes1(2) = 1

                        lstrTensao = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.TENSAO), "220", lobjEntidadeNfTransicao.TENSAO))
                        lstrCodHash = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.CODHASH), "", lobjEntidadeNfTransicao.CODHASH))

                        lstrItensServ = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.ITENSSERV), "", lobjEntidadeNfTransicao.ITENSSERV))
                        lstrItensImp = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.ITENSIMP), "", lobjEntidadeNfTransicao.ITENSIMP))


                        'BARCODE

                        Dim intNsuAutoriz As Integer

                        ' NSU defaults to "0"; only a positive value adds the ten-digit NSU line
                        ' to the message.
                        intNsuAutoriz = IIf(IsDBNull(lobjEntidadeNfTransicao.NSU), "0", lobjEntidadeNfTransicao.NSU)

                        'Nsu do saneamento

                        '###########
                        'Mensagem da bandeira
                        strMsgBandeira = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.MENSAGEM_BANDEIRA), "", lobjEntidadeNfTransicao.MENSAGEM_BANDEIRA))

                        '###########
                        lngLivreVerde = IIf(IsDBNull(lobjEntidadeNfTransicao.LIVRE_VERDE), 0, lobjEntidadeNfTransicao.LIVRE_VERDE)
                        lngParciCativo = IIf(IsDBNull(lobjEntidadeNfTransicao.PARCIALMENTE_CATIVO), 0, lobjEntidadeNfTransicao.PARCIALMENTE_CATIVO)
                        '###########

                        '###########
                        Dim strMensagem As String

                        ' Same header choice as in the nf loop: 1 gives the second-copy header, 2
                        ' the statement header, and any other value none.
                        If aintSegVia = 1 Then
                            strMensagem = "SEGUNDA VIA" & vbCrLf & IIf(intNsuAutoriz > 0, "NSU: " & VB6.Format(intNsuAutoriz, "0000000000") & vbCrLf, "") & lstrMensagem
                        ElseIf aintSegVia = 2 Then
                            strMensagem = "DEMONSTRATIVO DA FATURA, SEM VALOR FISCAL" & vbCrLf & IIf(intNsuAutoriz > 0, "NSU: " & VB6.Format(intNsuAutoriz, "0000000000") & vbCrLf, "") & lstrMensagem
                        Else
                            strMensagem = IIf(intNsuAutoriz > 0, "NSU: " & VB6.Format(intNsuAutoriz, "0000000000") & vbCrLf, "") & lstrMensagem
                        End If
                        '###########

                        '###########

                        Dim strCodBarra, strDvCodBarra As String
                        ' This branch reads the bar code from CODBARRA, where the nf branch reads
                        ' CODBARRA_IMAGEM; an empty value still leads to MontaCodBarras.
                        strCodBarra = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.CODBARRA), "", lobjEntidadeNfTransicao.CODBARRA))
                        strDvCodBarra = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.DVCODBARRA), "", lobjEntidadeNfTransicao.DVCODBARRA))

                        Dim strDescClasse As String
                        strDescClasse = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeCLASSE.DESCRICAO), "", lobjEntidadeNfTransicao.entidadeCLASSE.DESCRICAO))

                        Dim blnPrdTeste As Boolean

                        blnPrdTeste = CShort(IIf(IsDBNull(lobjEntidadeNfTransicao.PERIODO_TESTE), 0, lobjEntidadeNfTransicao.PERIODO_TESTE)) = 1

                        Dim strCgcConsum, strInscConsum, strRgConsum As String
                        ' The tax id comes from the billing unit's CPF_CNPJ, and the state
                        ' registration and RG also come from the billing unit.
                        strCgcConsum = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CPF_CNPJ), "", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CPF_CNPJ))
                        strInscConsum = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.INSC), "", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.INSC))
                        strRgConsum = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.RG), "", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.RG))

                        '###########
                        Dim strAgencConsum, strCcConsum As String
                        strAgencConsum = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.AGENC), "", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.AGENC))
                        strCcConsum = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CC), "", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CC))
                        '###########

                        Dim strNomeConsum As String
                        strNomeConsum = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.NOME), "", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.NOME))

                        Dim strCidConsum, strDistConsum, strBairConsum, strEndConsum, strNumConsum, strComplConsum, strCepConsum_C, strUfConsum, strLoteConsum, strQuadConsum As String
                        Dim strCidEntrega, strDistEntrega, strBairEntrega, strEndEntrega, strNumEntrega, strComplEntrega, strCepEnt, strUfEntrega, strLotEntrega, strQuaEntrega, strGrupo As String

                        strCidConsum = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CIDADE), "", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CIDADE))
                        strDistConsum = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.DISTRITO), "", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.DISTRITO))
                        strBairConsum = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.BAIRRO), "", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.BAIRRO))
                        strEndConsum = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.END), "", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.END))
                        ' No "0" replacement is made here, so an empty house number reaches NUMERO
                        ' as a single space.
                        strNumConsum = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.NUMERO), "", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.NUMERO))
                        strComplConsum = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.COMPLEMENT), "", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.COMPLEMENT))
                        strCepConsum_C = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CEP), "", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CEP))
                        strUfConsum = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.UF), "", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.UF))
                        strLoteConsum = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.LOTE), "", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.LOTE))
                        strQuadConsum = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.QUADRA), "", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.QUADRA))
                        '###########
                        strCidEntrega = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CID_ENTREGA), "", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CID_ENTREGA))
                        strDistEntrega = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.DIS_ENTREGA), "", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.DIS_ENTREGA))
                        strBairEntrega = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.BAI_ENTREGA), "", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.BAI_ENTREGA))
                        strEndEntrega = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.END_ENTREGA), "", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.END_ENTREGA))
                        strNumEntrega = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.NUM_ENTREGA), "", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.NUM_ENTREGA))
                        strComplEntrega = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.COMPL_ENTREGA), "", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.COMPL_ENTREGA))
                        strCepEnt = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CEP_ENTREGA), "", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CEP_ENTREGA))
                        strUfEntrega = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.UF_ENTREGA), "", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.UF_ENTREGA))
                        strLotEntrega = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.LOT_ENTREGA), "", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.LOT_ENTREGA))
                        strQuaEntrega = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.QUA_ENTREGA), "", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.QUA_ENTREGA))
                        strGrupo = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.GRUPO), "", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.GRUPO))
                        '###########
                        Dim cons_demanda, ConstCons_FP, ConstCons_P As Double
                        cons_demanda = IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CONST_KW_P), "0", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CONST_KW_P)
                        ConstCons_FP = IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CONST_KWH_FP), "0", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CONST_KWH_FP)
                        ConstCons_P = IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CONST_KWH_P), "0", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CONST_KWH_P)
                        '###########
                        '###################################################################
                        Dim cons_Kvarh_p, cons_Kvarh_fp As Double
                        cons_Kvarh_p = IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CONST_KVARH_P), "0", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CONST_KVARH_P)
                        cons_Kvarh_fp = IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CONST_KVARH_FP), "0", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CONST_KVARH_FP)
                        '###################################################################
                        Dim comentario, medKVARK As String
                        Dim eletr As String
                        ' CDbl normalizes the numeric text before it is stored in these String
                        ' variables: "0012" becomes 12 and is stored as "12". A non-numeric value
                        ' throws into the Catch.
                        comentario = CDbl(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.MEDKW), "0", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.MEDKW))
                        medKVARK = CDbl(IIf(IsDBNull(IIf(String.IsNullOrEmpty(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.MEDKVARK), "0", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.MEDKVARK)), "0", IIf(String.IsNullOrEmpty(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.MEDKVARK), "0", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.MEDKVARK)))
                        eletr = CDbl(IIf(IsDBNull(IIf(String.IsNullOrEmpty(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.ELETR), "0", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.ELETR)), "0", IIf(String.IsNullOrEmpty(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.ELETR), "0", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.ELETR)))


                        Dim dblCONSTP, dblCONSTFP As Double
                        Dim dblDEMCONSTANTERIORP, dblDEMCONSTANTERIORFP As Double


                        dblCONSTP = BuscaVlrItem(lstrItensServ, "0302010020")
                        dblDEMCONSTANTERIORP = BuscaVlrItem(lstrItensServ, "0302010030")

                        ' Peak contract demand falls back to DEM_CONTR_PONTA when item 0302010020
                        ' yields 0, as in the nf loop.
                        If dblCONSTP = 0 Then
                            dblCONSTP = IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.DEM_CONTR_PONTA), "0", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.DEM_CONTR_PONTA)
                        End If


                        dblCONSTFP = BuscaVlrItem(lstrItensServ, "0302010024")
                        dblDEMCONSTANTERIORFP = BuscaVlrItem(lstrItensServ, "0302010034")

                        If dblCONSTFP = 0 Then
                            dblCONSTFP = IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.DEM_CONTR_FP), "0", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.DEM_CONTR_FP)
                        End If

                        Dim dblConstKvarh, dblConstConsumo, dblConst_kw_fp As Double

                        dblConstKvarh = IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CONST_KVARH), "0", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CONST_KVARH)
                        dblConstConsumo = IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CONST_CONSUMO), "0", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CONST_CONSUMO)
                        dblConst_kw_fp = IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CONST_KW_FP), "0", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CONST_KW_FP)


                        '###################################################################
                        Dim dblKwCont As Double

                        ' Only A4 and AS read item 0302010016; the unit's DEMANDA_CONTR is used
                        ' whenever dblKwCont is still 0.
                        If Mid(lstrTa, 3, 2) = "A4" Or Mid(lstrTa, 3, 2) = "AS" Then dblKwCont = BuscaVlrItem(lstrItensServ, "0302010016")

                        If dblKwCont = 0 Then
                            dblKwCont = IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.DEMANDA_CONTR), "0", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.DEMANDA_CONTR)
                        End If

                        '###################################################################


                        'COMPLEMENTO

                        Dim dblCarga, dblPerda, dblFinal As Double


                        ' FINAL from the billing unit is what goes into PERDA.
                        dblCarga = IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CARGA), "0", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.CARGA)
                        dblFinal = IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.FINAL), "0", lobjEntidadeNfTransicao.entidadeUCFATURAMENTO.FINAL)


                        Dim lngAssinKVA, lngDfCep, lngAssinKVAR, lngAssinKVARAL As Double
                        Dim strNome, strCep, strUf, strCgc, strInsc, strRg As String

                        strNome = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeCONSUM.NOME), "", lobjEntidadeNfTransicao.entidadeCONSUM.NOME))
                        strCep = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeCONSUM.CEP), "", lobjEntidadeNfTransicao.entidadeCONSUM.CEP))
                        strUf = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeCONSUM.UF), "", lobjEntidadeNfTransicao.entidadeCONSUM.UF))
                        strCgc = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeCONSUM.CGC), "", lobjEntidadeNfTransicao.entidadeCONSUM.CGC))
                        strInsc = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeCONSUM.INSC), "", lobjEntidadeNfTransicao.entidadeCONSUM.INSC))
                        strRg = Trim(IIf(IsDBNull(lobjEntidadeNfTransicao.entidadeCONSUM.RG), "", lobjEntidadeNfTransicao.entidadeCONSUM.RG))

                        ' Items 0302040015 to 0302040018 feed the kvarh reading fields with the
                        ' same mapping as in the nf loop.
                        lngAssinKVA = BuscaVlrItem(lstrItensServ, "0302040015")
                        lngDfCep = BuscaVlrItem(lstrItensServ, "0302040016")
                        lngAssinKVAR = BuscaVlrItem(lstrItensServ, "0302040017")
                        lngAssinKVARAL = BuscaVlrItem(lstrItensServ, "0302040018")

                        Dim dblLeitAntP As Double = BuscaVlrItem(lstrItensServ, "0302040011")
                        Dim dblLeitAtualP As Double = BuscaVlrItem(lstrItensServ, "0302040012")
                        Dim dblLeitAntFP As Double = BuscaVlrItem(lstrItensServ, "0302040013")
                        Dim dblLeitAtualFP As Double = BuscaVlrItem(lstrItensServ, "0302040014")

                        Dim dblLeitAntKwhP As Double = BuscaVlrItem(lstrItensServ, "0302040007")
                        Dim dblLeitAtualKwhP As Double = BuscaVlrItem(lstrItensServ, "0302040008")
                        Dim dblLeitAntKwhFP As Double = BuscaVlrItem(lstrItensServ, "0302040009")
                        Dim dblLeitAtualKwhFP As Double = BuscaVlrItem(lstrItensServ, "0302040010")

                        Dim dblLeitAntUFerP As Double = BuscaVlrItem(lstrItensServ, "0302040021")
                        Dim dblLeitAtualUFerP As Double = BuscaVlrItem(lstrItensServ, "0302040022")
                        Dim dblLeitAntUFerFP As Double = BuscaVlrItem(lstrItensServ, "0302040023")
                        Dim dblLeitAtualUFerFP As Double = BuscaVlrItem(lstrItensServ, "0302040024")

                        Dim dblLeitAntErP As Double = BuscaVlrItem(lstrItensServ, "0302040019")
                        Dim dblLeitAtualErP As Double = BuscaVlrItem(lstrItensServ, "0302040020")


                        Dim dblConsMedidoP As Double = BuscaVlrItem(lstrItensServ, "0302010010")
                        Dim dblConsMedidoFP As Double = BuscaVlrItem(lstrItensServ, "0302010011")
                        Dim dblConsFaturadoP As Double = BuscaVlrItem(lstrItensServ, "0302010010")
                        Dim dblConsFaturadoFP As Double = BuscaVlrItem(lstrItensServ, "0302010011")
                        Dim dblConsContP As Double = BuscaVlrItem(lstrItensServ, "0302010047")
                        Dim dblConsContFP As Double = BuscaVlrItem(lstrItensServ, "0302010048")

                        Dim dblKwhMed As Double = BuscaVlrItem(lstrItensServ, "0302010008")
                        Dim dblKwhFat As Double = BuscaVlrItem(lstrItensServ, "0302010009")

                        Dim dblConsReservado As Double = BuscaVlrItem(lstrItensServ, "0302990044")

                        Dim dblKwREVERSO_P As Double = BuscaVlrItem(lstrItensServ, "0302012010")
                        Dim dblKwREVERSO_FP As Double = BuscaVlrItem(lstrItensServ, "0302012011")
                        Dim dblKwREVERSO_Res_P As Double = BuscaVlrItem(lstrItensServ, "0302013010")
                        Dim dblKwREVERSO_Res_FP As Double = BuscaVlrItem(lstrItensServ, "0302013011")

                        Dim dblDemMedP As Double = BuscaVlrItem(lstrItensServ, "0302010019")
                        Dim dblDemMedFP As Double = BuscaVlrItem(lstrItensServ, "0302010023")
                        Dim dblDemFatP As Double = BuscaVlrItem(lstrItensServ, "0302010021")
                        Dim dblDemFatFP As Double = BuscaVlrItem(lstrItensServ, "0302010025")
                        Dim dblUltrP As Double = BuscaVlrItem(lstrItensServ, "0302010022")
                        Dim dblUltrFP As Double = BuscaVlrItem(lstrItensServ, "0302010026")

                        Dim dblKwMed As Double = BuscaVlrItem(lstrItensServ, "0302010015")
                        Dim dblKwFat As Double = BuscaVlrItem(lstrItensServ, "0302010017")
                        Dim dblKwUltr As Double = BuscaVlrItem(lstrItensServ, "0302010018")

                        Dim dblKvarhFPOT As Double = BuscaVlrItem(lstrItensServ, "0302030099")
                        Dim dblFerP As Double = BuscaVlrItem(lstrItensServ, "0302010013")
                        Dim dblFerFP As Double = BuscaVlrItem(lstrItensServ, "0302010014")
                        Dim dblKvarHMed As Double = BuscaVlrItem(lstrItensServ, "0302010012")

                        Dim dblLeitKvarP As Double = BuscaVlrItem(lstrItensServ, "0302010027")
                        Dim dblLeitKvarFP As Double = BuscaVlrItem(lstrItensServ, "0302010028")

                        Dim dblBaseIcms As Double = BuscaVlrItem(lstrItensServ, "0302030001")
                        Dim dblAliqIcms As Double = BuscaVlrItem(lstrItensServ, "0302030002")
                        Dim dblVlrIcms As Double = BuscaVlrItem(lstrItensServ, "0302030009")
                        Dim dblBaseIcms2 As Double = BuscaVlrItem(lstrItensServ, "0302030003")
                        Dim dblAliqIcms2 As Double = BuscaVlrItem(lstrItensServ, "0302030013")
                        Dim dblVlrIcms2 As Double = BuscaVlrItem(lstrItensServ, "0302030010")

                        Dim dblBasePis As Double = BuscaVlrItem(lstrItensServ, "0302020033")
                        Dim dblAliqPis As Double = BuscaVlrItem(lstrItensServ, "40PIS00001")
                        Dim dblVlrPis As Double = BuscaVlrItem(lstrItensServ, "0302020029")

                        Dim dblBaseCofins As Double = BuscaVlrItem(lstrItensServ, "0302020034")
                        Dim dblAliqCofins As Double = BuscaVlrItem(lstrItensServ, "40COF00001")
                        Dim dblVlrCofins As Double = BuscaVlrItem(lstrItensServ, "0302020030")

                        Dim dblBaseIcmsST As Double = BuscaVlrItem(lstrItensServ, "0602010001")
                        Dim dblAliqIcmsST As Double = BuscaVlrItem(lstrItensServ, "0601020001")
                        Dim dblVlrIcmsST As Double = BuscaVlrItem(lstrItensServ, "0602020001")
                        Dim dblBasePisST As Double = BuscaVlrItem(lstrItensServ, "0602010002")
                        Dim dblAliqPisST As Double = BuscaVlrItem(lstrItensServ, "0601020002")
                        Dim dblVlrPisST As Double = BuscaVlrItem(lstrItensServ, "0602020002")
                        Dim dblBaseCofinsST As Double = BuscaVlrItem(lstrItensServ, "0602010003")
                        Dim dblAliqCofinsST As Double = BuscaVlrItem(lstrItensServ, "0601020003")
                        Dim dblVlrCofinsST As Double = BuscaVlrItem(lstrItensServ, "0602020003")

                        Dim dblVlrEnergiaST As Double = BuscaVlrItem(lstrItensServ, "0601010001")
                        Dim dblVlrPcMedioST As Double = BuscaVlrItem(lstrItensServ, "0601010005")
                        Dim dblVlrConsumoST As Double = BuscaVlrItem(lstrItensServ, "0601010006")
                        Dim strReferenciaST As String = BuscaRefItem(lstrItensServ, "0601010004")

                        Dim dblDecMetaP As Double = BuscaVlrItem(lstrItensServ, "0302080101")
                        Dim dblFecMetaP As Double = BuscaVlrItem(lstrItensServ, "0302080102")
                        Dim dblDicMetaP As Double = BuscaVlrItem(lstrItensServ, "0302080103")
                        Dim dblFicMetaP As Double = BuscaVlrItem(lstrItensServ, "0302080104")
                        Dim dblDmicmeta As Double = BuscaVlrItem(lstrItensServ, "0302080105")

                        Dim dblDecRea As Double = BuscaVlrItem(lstrItensServ, "0302080001")
                        Dim dblFecRea As Double = BuscaVlrItem(lstrItensServ, "0302080002")
                        Dim dblDicRea As Double = BuscaVlrItem(lstrItensServ, "0302080003")
                        Dim dblFicRea As Double = BuscaVlrItem(lstrItensServ, "0302080004")
                        Dim dblDmicrea As Double = BuscaVlrItem(lstrItensServ, "0302080005")

                        Dim strRefIndicador As String = BuscaRefItem(lstrItensServ, "0302080099")

                        Dim dblRetPis As Double = BuscaVlrItem(lstrItensServ, "9090000001")
                        Dim dblRetCofins As Double = BuscaVlrItem(lstrItensServ, "9090000002")
                        Dim dblRetCsll As Double = BuscaVlrItem(lstrItensServ, "9090000003")
                        Dim dblRetIrpjc As Double = BuscaVlrItem(lstrItensServ, "9090000004")
                        Dim dblRetIrpjd As Double = BuscaVlrItem(lstrItensServ, "9090000005")
                        Dim dblRetCsllD As Double = BuscaVlrItem(lstrItensServ, "9090000006")
                        Dim dblRetCofinsD As Double = BuscaVlrItem(lstrItensServ, "9090000007")
                        Dim dblRetPisD As Double = BuscaVlrItem(lstrItensServ, "9090000008")

                        Dim dblCompEnergia As Double = 0
                        Dim dblCompTransmissao As Double = 0
                        Dim dblCompDistribuicao As Double = 0
                        Dim dblCompEnergiasetoriais As Double = 0

                        '#############################################################################################
                        '#               TARIFA DE DEMANDA                                                           #
                        '# 010101PP012101 USO DO SISTEMA ELÉTRICO - TUSD - DEMANDA PONTA                             #
                        '# 010101SS012101 USO DO SISTEMA ELÉTRICO - TUSD - DEMANDA FORA DE PONTA                         #
                        '# Código Descrição Código Referência                                                         #
                        '# 010101PP012101 USO DO SISTEMA ELÉTRICO - TUSD - DEMANDA PONTA R$/KW                          #
                        '# 010101SS012101 USO DO SISTEMA ELÉTRICO - TUSD - DEMANDA FORA DE PONTA R$/KW                  #
                        '#############################################################################################
                        Dim dblTaDemaPonta As Double = BuscaVlrItem(lstrItensServ, "01" & Mid(lstrTa, 3, 2) & "012101")
                        Dim dblTaDemaFPonta As Double = BuscaVlrItem(lstrItensServ, "01" & Mid(lstrTa, 3, 2) & "012102")

                        '################################################################################################################################################################################################
                        '#                TARIFA DE ENERGIA                                                                                                                                             #
                        '# 010100PP011101 -    USO DO SISTEMA ELÉTRICO - TUSD - ENERGIA PONTA                                                                                                        #
                        '# 010100SS011101 -    USO DO SISTEMA ELÉTRICO - TUSD - ENERGIA FORA DE PONTA                                                                                                    #
                        '# 010100XX012102 -    USO DO SISTEMA ELÉTRICO - TUSD - ULTRAR. FORA DE PONTA - EXCEDENTE G1                                                                                             #
                        '# 010100XX012103 -    USO DO SISTEMA ELÉTRICO - TUSD - ULTRAR. PONTA - EXCEDENTE (A2, A3 E A3A)                                                                                         #
                        '# Código Descrição Código Referência                                                                                                                                               #
                        '# 010100PP011101 USO DO SISTEMA ELÉTRICO - TUSD - ENERGIA PONTA R$/KWH                                                                                                             #
                        '# 010100SS011101 USO DO SISTEMA ELÉTRICO - TUSD - ENERGIA FORA DE PONTA R$/KWH                                                                                                         #
                        '# 010100XX012102 USO DO SISTEMA ELÉTRICO - TUSD - ULTRAR. FORA DE PONTA - EXCEDENTE G1 R$/KWH                                                                                             #
                        '# 010100XX012103 USO DO SISTEMA ELÉTRICO - TUSD - ULTRAR. PONTA - EXCEDENTE (A2, A3 E A3A) R$/KWH                                                                                         #
                        '################################################################################################################################################################################################
                        Dim dblTaEnerP As Double = BuscaVlrItem(lstrItensServ, IIf(Mid(lstrTa, 3, 2) <> "A4" And Mid(lstrTa, 3, 2) <> "AS", "01" & Mid(lstrTa, 3, 2) & "012103", "01" & Mid(lstrTa, 3, 2) & "012102"))
                        Dim dblTaEnerFP As Double = BuscaVlrItem(lstrItensServ, "01" & Mid(lstrTa, 3, 2) & "012104")
                        '# .DEMANDA                                                                                  #
                        '# 010100PP011101 -    USO DO SISTEMA ELÉTRICO - TUSD - ENERGIA PONTA                            #
                        '# Código Descrição Código Referência                                                         #
                        '# 010100PP011101 USO DO SISTEMA ELÉTRICO - TUSD - ENERGIA PONTA R$/KWH                          #
                        '################################################################################################
                        Dim dblTaConsuP As Double = BuscaVlrItem(lstrItensServ, "01" & Mid(lstrTa, 3, 2) & "011101")
                        ' The peak consumption tariff falls back from suffix 011101 to 011105 when
                        ' the first lookup yields 0.
                        If dblTaConsuP = 0 Then dblTaConsuP = BuscaVlrItem(lstrItensServ, "01" & Mid(lstrTa, 3, 2) & "011105")
                        '#############################################################################################
                        '# 010100SS011101 -    USO DO SISTEMA ELÉTRICO - TUSD - ENERGIA FORA DE PONTA                   #
                        '# Código Descrição Código Referência                                                        #
                        '# 010100SS011101 USO DO SISTEMA ELÉTRICO - TUSD - ENERGIA FORA DE PONTA R$/KWH             #
                        '#############################################################################################
                        Dim dblTaConsuFP As Double = BuscaVlrItem(lstrItensServ, "01" & Mid(lstrTa, 3, 2) & "011102")
                        ' The off-peak consumption tariff falls back from suffix 011102 to 011106
                        ' when the first lookup yields 0.
                        If dblTaConsuFP = 0 Then dblTaConsuFP = BuscaVlrItem(lstrItensServ, "01" & Mid(lstrTa, 3, 2) & "011106")
                        '#############################################################################################

                        If strCodBarra = "" Then Call MontaCodBarras(lngNumNf, strMesAno, lngValorLiq, lstrZona, lstrLivro, lstrConta, strCodBarra, strDvCodBarra, ldtmDtVencto, strInstrFebraban, "")

                        ' From here the shared staging entity is filled exactly as in the nf loop,
                        ' so properties not assigned keep the values set before the loop.
                        lobjEntidadeTempFaturaNF3EA.SEGVIA = aintSegVia
                        lobjEntidadeTempFaturaNF3EA.NOMEMAQUINA = vUsuario.LOGIN

                        lobjEntidadeTempFaturaNF3EA.NUMNF = lngNumNf

                        lobjEntidadeTempFaturaNF3EA.CFOP = lngCfop


                        lobjEntidadeTempFaturaNF3EA.ZONA = IIf(String.IsNullOrEmpty(lstrZona), " ", lstrZona)
                        lobjEntidadeTempFaturaNF3EA.LIVRO = IIf(String.IsNullOrEmpty(lstrLivro), " ", lstrLivro)
                        lobjEntidadeTempFaturaNF3EA.CONTA = IIf(String.IsNullOrEmpty(lstrConta), " ", lstrConta)
                        lobjEntidadeTempFaturaNF3EA.ROTA = IIf(String.IsNullOrEmpty(lstrRota), " ", lstrRota)


                        lobjEntidadeTempFaturaNF3EA.VALORTOT = lngValorTot
                        lobjEntidadeTempFaturaNF3EA.VALORLIQ = lngValorLiq

                        lobjEntidadeTempFaturaNF3EA.CODCLAS = IIf(String.IsNullOrEmpty(lstrCodClas), " ", lstrCodClas)
                        lobjEntidadeTempFaturaNF3EA.DATAVENC = VB6.Format(ldtmDtVencto, "yyyy-MM-dd")
                        lobjEntidadeTempFaturaNF3EA.BANCO_FATUR = IIf(String.IsNullOrEmpty(lstrBancFatur), " ", lstrBancFatur)
                        lobjEntidadeTempFaturaNF3EA.MESANO = IIf(String.IsNullOrEmpty(strMesAno), " ", strMesAno)
                        ' MESANOREF is overwritten with the row's MESANO_REF; after the loop it
                        ' keeps the last invoice's value.
                        lobjEntidadeTempFaturaNF3EA.MESANOREF = strMesAnoRefOk
                        lobjEntidadeTempFaturaNF3EA.ANOMES_FAT = intAnoMesRef

                        lobjEntidadeTempFaturaNF3EA.DATAAPR = VB6.Format(ldtmDataAprovacao, "yyyy-MM-dd")
                        lobjEntidadeTempFaturaNF3EA.DATAEMISSAO = VB6.Format(ldtmDataEmissao, "yyyy-MM-dd")
                        lobjEntidadeTempFaturaNF3EA.DATAPROXLEIT = VB6.Format(ldtmDataProxLeitura, "yyyy-MM-dd")
                        lobjEntidadeTempFaturaNF3EA.DATALEIT = VB6.Format(ldtmUltiLeit, "yyyy-MM-dd")
                        lobjEntidadeTempFaturaNF3EA.DATALEITANT = VB6.Format(ldtmDataLeituraAnterior, "yyyy-MM-dd")


                        lobjEntidadeTempFaturaNF3EA.FASE = IIf(String.IsNullOrEmpty(lstrFase), " ", lstrFase)
                        lobjEntidadeTempFaturaNF3EA.TA = IIf(String.IsNullOrEmpty(lstrTa), " ", lstrTa)
                        lobjEntidadeTempFaturaNF3EA.TENSAO = IIf(String.IsNullOrEmpty(lstrTensao), " ", lstrTensao)
                        lobjEntidadeTempFaturaNF3EA.CODHASH = IIf(String.IsNullOrEmpty(lstrCodHash), " ", lstrCodHash)

                        lobjEntidadeTempFaturaNF3EA.CODBARRA = IIf(String.IsNullOrEmpty(strCodBarra), " ", strCodBarra)
                        lobjEntidadeTempFaturaNF3EA.DVCODBARRA = IIf(String.IsNullOrEmpty(strDvCodBarra), " ", strDvCodBarra)

                        lobjEntidadeTempFaturaNF3EA.DESCLASSE = IIf(String.IsNullOrEmpty(strDescClasse), " ", strDescClasse)

                        lobjEntidadeTempFaturaNF3EA.CGC = IIf(String.IsNullOrEmpty(strCgcConsum), " ", strCgcConsum)
                        lobjEntidadeTempFaturaNF3EA.INSC = IIf(String.IsNullOrEmpty(strInscConsum), " ", strInscConsum)
                        lobjEntidadeTempFaturaNF3EA.RG = IIf(String.IsNullOrEmpty(strRgConsum), " ", strRgConsum)

                        lobjEntidadeTempFaturaNF3EA.AGENC = IIf(String.IsNullOrEmpty(strAgencConsum), " ", strAgencConsum)
                        lobjEntidadeTempFaturaNF3EA.CC = IIf(String.IsNullOrEmpty(strCcConsum), " ", strCcConsum)

                        lobjEntidadeTempFaturaNF3EA.NOMECONS = IIf(String.IsNullOrEmpty(strNomeConsum), " ", strNomeConsum)

                        lobjEntidadeTempFaturaNF3EA.CIDADE = IIf(String.IsNullOrEmpty(strCidConsum), " ", strCidConsum)
                        lobjEntidadeTempFaturaNF3EA.DISTRITO = IIf(String.IsNullOrEmpty(strDistConsum), " ", strDistConsum)
                        lobjEntidadeTempFaturaNF3EA.BAIRRO = IIf(String.IsNullOrEmpty(strBairConsum), " ", strBairConsum)
                        lobjEntidadeTempFaturaNF3EA.END = IIf(String.IsNullOrEmpty(strEndConsum), " ", strEndConsum)
                        ' Unlike the nf branch, an empty house number here becomes a single space.
                        lobjEntidadeTempFaturaNF3EA.NUMERO = IIf(String.IsNullOrEmpty(strNumConsum), " ", strNumConsum)
                        lobjEntidadeTempFaturaNF3EA.COMPLEMENT = IIf(String.IsNullOrEmpty(strComplConsum), " ", strComplConsum)
                        lobjEntidadeTempFaturaNF3EA.CEP = IIf(String.IsNullOrEmpty(strCepConsum_C), " ", strCepConsum_C)
                        lobjEntidadeTempFaturaNF3EA.UF = IIf(String.IsNullOrEmpty(strUfConsum), " ", strUfConsum)
                        lobjEntidadeTempFaturaNF3EA.QUADRA = IIf(String.IsNullOrEmpty(strQuadConsum), " ", strQuadConsum)
                        lobjEntidadeTempFaturaNF3EA.LOTE = IIf(String.IsNullOrEmpty(strLoteConsum), " ", strLoteConsum)

                        lobjEntidadeTempFaturaNF3EA.CID_ENTREGA = IIf(String.IsNullOrEmpty(strCidEntrega), " ", strCidEntrega)
                        lobjEntidadeTempFaturaNF3EA.DIS_ENTREGA = IIf(String.IsNullOrEmpty(strDistEntrega), " ", strDistEntrega)
                        lobjEntidadeTempFaturaNF3EA.BAI_ENTREGA = IIf(String.IsNullOrEmpty(strBairEntrega), " ", strBairEntrega)
                        lobjEntidadeTempFaturaNF3EA.END_ENTREGA = IIf(String.IsNullOrEmpty(strEndEntrega), " ", strEndEntrega)
                        lobjEntidadeTempFaturaNF3EA.NUM_ENTREGA = IIf(String.IsNullOrEmpty(strNumEntrega), " ", strNumEntrega)
                        lobjEntidadeTempFaturaNF3EA.COMPL_ENTREGA = IIf(String.IsNullOrEmpty(strComplEntrega), " ", strComplEntrega)
                        lobjEntidadeTempFaturaNF3EA.CEP_ENTREGA = IIf(String.IsNullOrEmpty(strCepEnt), " ", strCepEnt)

                        lobjEntidadeTempFaturaNF3EA.UF_ENTREGA = IIf(String.IsNullOrEmpty(strUfEntrega), " ", strUfEntrega)

                        lobjEntidadeTempFaturaNF3EA.QUA_ENTREGA = IIf(String.IsNullOrEmpty(strQuaEntrega), " ", strQuaEntrega)
                        lobjEntidadeTempFaturaNF3EA.LOT_ENTREGA = IIf(String.IsNullOrEmpty(strLotEntrega), " ", strLotEntrega)

                        lobjEntidadeTempFaturaNF3EA.GRUPO = IIf(String.IsNullOrEmpty(strGrupo), " ", strGrupo)

                        lobjEntidadeTempFaturaNF3EA.CONST_DEMANDA = cons_demanda
                        lobjEntidadeTempFaturaNF3EA.CONST_CONS_FP = ConstCons_FP
                        lobjEntidadeTempFaturaNF3EA.CONST_CONS_P = ConstCons_P

                        lobjEntidadeTempFaturaNF3EA.CONST_KVARH_P = cons_Kvarh_p
                        lobjEntidadeTempFaturaNF3EA.CONST_KVARH_FP = cons_Kvarh_fp

                        lobjEntidadeTempFaturaNF3EA.MEDKW = comentario
                        lobjEntidadeTempFaturaNF3EA.MEDKVARK = medKVARK
                        lobjEntidadeTempFaturaNF3EA.ELETR = eletr

                        ' dblConstP is dblCONSTP, since VB names ignore case, and it already
                        ' includes the DEM_CONTR_PONTA fallback.
                        lobjEntidadeTempFaturaNF3EA.DEMCONTRP = dblConstP
                        lobjEntidadeTempFaturaNF3EA.DEMCONTRFP = dblConstFP


                        lobjEntidadeTempFaturaNF3EA.DEMCONTRPANTERIOR = dblDemConstAnteriorP
                        lobjEntidadeTempFaturaNF3EA.DEMCONTRFPANTERIOR = dblDemConstAnteriorFP

                        lobjEntidadeTempFaturaNF3EA.PERIODO_TESTE = IIf(blnPrdTeste, 1, 0)

                        lobjEntidadeTempFaturaNF3EA.CONST_KVARH = dblConstKvarh
                        lobjEntidadeTempFaturaNF3EA.CONST_KW = cons_demanda
                        lobjEntidadeTempFaturaNF3EA.CONST_KWH = dblConstConsumo
                        lobjEntidadeTempFaturaNF3EA.CONST_DEMANDA_FP = dblConst_kw_fp


                        lobjEntidadeTempFaturaNF3EA.KW_CONT = dblKwCont
                        lobjEntidadeTempFaturaNF3EA.CARGA = dblCarga
                        lobjEntidadeTempFaturaNF3EA.PERDA = dblFinal
                        lobjEntidadeTempFaturaNF3EA.REFCONS = IIf(String.IsNullOrEmpty(strNome), " ", strNome)

                        lobjEntidadeTempFaturaNF3EA.LEIT_KVARH_ANT = lngAssinKVA
                        lobjEntidadeTempFaturaNF3EA.LEIT_KVARH_ATUAL = lngDfCep

                        lobjEntidadeTempFaturaNF3EA.LEITANT_KVARH_P = lngAssinKVA
                        lobjEntidadeTempFaturaNF3EA.LEIT_KVARH_P = lngDfCep
                        lobjEntidadeTempFaturaNF3EA.LEITANT_KVARH_FP = lngAssinKVAR
                        lobjEntidadeTempFaturaNF3EA.LEIT_KVARH_FP = lngAssinKVARAL


                        lobjEntidadeTempFaturaNF3EA.LEIT_KW_ANT = dblLeitAntP
                        lobjEntidadeTempFaturaNF3EA.LEIT_KW_ATUAL = dblLeitAtualP

                        lobjEntidadeTempFaturaNF3EA.LEITANT_KW_P = dblLeitAntP
                        lobjEntidadeTempFaturaNF3EA.LEIT_KW_P = dblLeitAtualP
                        lobjEntidadeTempFaturaNF3EA.LEITANT_KW_FP = dblLeitAntFP
                        lobjEntidadeTempFaturaNF3EA.LEIT_KW_FP = dblLeitAtualFP

                        lobjEntidadeTempFaturaNF3EA.LEIT_KWH_ANT = dblLeitAntKwhP
                        lobjEntidadeTempFaturaNF3EA.LEIT_KWH_ATUAL = dblLeitAtualKwhP

                        lobjEntidadeTempFaturaNF3EA.LEITANT_KWH_P = dblLeitAntKwhP
                        lobjEntidadeTempFaturaNF3EA.LEIT_KWH_P = dblLeitAtualKwhP
                        lobjEntidadeTempFaturaNF3EA.LEITANT_KWH_FP = dblLeitAntKwhFP
                        lobjEntidadeTempFaturaNF3EA.LEIT_KWH_FP = dblLeitAtualKwhFP


                        lobjEntidadeTempFaturaNF3EA.LEITANT_REVERSO_P = dblLeitAntUFerP
                        lobjEntidadeTempFaturaNF3EA.LEIT_REVERSO_P = dblLeitAtualUFerP
                        lobjEntidadeTempFaturaNF3EA.LEITANT_REVERSO_FP = dblLeitAntUFerFP
                        lobjEntidadeTempFaturaNF3EA.LEIT_REVERSO_FP = dblLeitAtualUFerFP

                        lobjEntidadeTempFaturaNF3EA.LEITANT_KWH_RES = dblLeitAntErP
                        lobjEntidadeTempFaturaNF3EA.LEIT_KWH_RES = dblLeitAtualErP

                        lobjEntidadeTempFaturaNF3EA.CONSMEDIDOP = dblConsMedidoP
                        lobjEntidadeTempFaturaNF3EA.CONSMEDIDOFP = dblConsMedidoFP

                        lobjEntidadeTempFaturaNF3EA.CONSFATURADOP = dblConsFaturadoP
                        lobjEntidadeTempFaturaNF3EA.CONSFATURADOFP = dblConsFaturadoFP

                        lobjEntidadeTempFaturaNF3EA.CONSCONTRP = dblConsContP
                        lobjEntidadeTempFaturaNF3EA.CONSCONTRFP = dblConsContFP

                        lobjEntidadeTempFaturaNF3EA.KWH_MED = dblKwhMed
                        lobjEntidadeTempFaturaNF3EA.KWH_FAT = dblKwhFat

                        lobjEntidadeTempFaturaNF3EA.CONSRESERVADO = dblConsReservado

                        lobjEntidadeTempFaturaNF3EA.KWH_REVERSO_P = dblKwREVERSO_P
                        lobjEntidadeTempFaturaNF3EA.KWH_REVERSO_FP = dblKwREVERSO_FP

                        lobjEntidadeTempFaturaNF3EA.KWH_REVERSO_RES_P = dblKwREVERSO_Res_P
                        lobjEntidadeTempFaturaNF3EA.KWH_REVERSO_RES_FP = dblKwREVERSO_Res_FP

                        lobjEntidadeTempFaturaNF3EA.DEMMEDIDAP = dblDemMedP
                        lobjEntidadeTempFaturaNF3EA.DEMMEDIDAFP = dblDemMedFP

                        lobjEntidadeTempFaturaNF3EA.DEMFATURP = dblDemFatP
                        lobjEntidadeTempFaturaNF3EA.DEMFATURFP = dblDemFatFP

                        lobjEntidadeTempFaturaNF3EA.ULTRAP = dblUltrP
                        lobjEntidadeTempFaturaNF3EA.ULTRAFP = dblUltrFP

                        lobjEntidadeTempFaturaNF3EA.KW_MED = dblKwMed
                        lobjEntidadeTempFaturaNF3EA.KW_FAT = dblKwFat
                        lobjEntidadeTempFaturaNF3EA.KW_ULTRA = dblKwUltr


                        lobjEntidadeTempFaturaNF3EA.KVARH_FPOT = dblKvarhFPOT
                        lobjEntidadeTempFaturaNF3EA.FER_P = dblFerP
                        lobjEntidadeTempFaturaNF3EA.FER_FP = dblFerFP
                        lobjEntidadeTempFaturaNF3EA.KVARH_MED = dblKvarHMed

                        lobjEntidadeTempFaturaNF3EA.LEIT_KVAR_P = dblLeitKvarP
                        lobjEntidadeTempFaturaNF3EA.LEIT_KVAR_FP = dblLeitKvarFP

                        lobjEntidadeTempFaturaNF3EA.BASE_ICMS = dblBaseIcms
                        lobjEntidadeTempFaturaNF3EA.ALIQ_ICMS = dblAliqIcms
                        lobjEntidadeTempFaturaNF3EA.VLR_ICMS = dblVlrIcms
                        lobjEntidadeTempFaturaNF3EA.BASE_ICMS2 = dblBaseIcms2
                        lobjEntidadeTempFaturaNF3EA.ALIQ_ICMS2 = dblAliqIcms2
                        lobjEntidadeTempFaturaNF3EA.VLR_ICMS2 = dblVlrIcms2

                        lobjEntidadeTempFaturaNF3EA.BASEPIS = dblBasePis
                        lobjEntidadeTempFaturaNF3EA.ALIQPIS = dblAliqPis
                        lobjEntidadeTempFaturaNF3EA.VLRPIS = dblVlrPis

                        lobjEntidadeTempFaturaNF3EA.BASECOFINS = dblBaseCofins
                        lobjEntidadeTempFaturaNF3EA.ALIQCOFINS = dblAliqCofins
                        lobjEntidadeTempFaturaNF3EA.VLRCOFINS = dblVlrCofins


                        lobjEntidadeTempFaturaNF3EA.BASE_ICMS_ST = dblBaseIcmsST
                        lobjEntidadeTempFaturaNF3EA.ALIQ_ICMS_ST = dblAliqIcmsST
                        lobjEntidadeTempFaturaNF3EA.VLR_ICMS_ST = dblVlrIcmsST

                        lobjEntidadeTempFaturaNF3EA.BASEPIS_ST = dblBasePisST
                        lobjEntidadeTempFaturaNF3EA.ALIQPIS_ST = dblAliqPisST
                        lobjEntidadeTempFaturaNF3EA.VLRPIS_ST = dblVlrPisST

                        lobjEntidadeTempFaturaNF3EA.BASECOFINS_ST = dblBaseCofinsST
                        lobjEntidadeTempFaturaNF3EA.ALIQCOFINS_ST = dblAliqCofinsST
                        lobjEntidadeTempFaturaNF3EA.VLRCOFINS_ST = dblVlrCofinsST
                        lobjEntidadeTempFaturaNF3EA.VLRENERGIA_ST = dblVlrEnergiaST
                        lobjEntidadeTempFaturaNF3EA.VLRPCMEDIO_ST = dblVlrPcMedioST
                        lobjEntidadeTempFaturaNF3EA.VLRCONSUMO_ST = dblVlrConsumoST
                        lobjEntidadeTempFaturaNF3EA.REFERENCIA_ST = IIf(String.IsNullOrEmpty(strReferenciaST), " ", strReferenciaST)

                        lobjEntidadeTempFaturaNF3EA.DEC_META = dblDecMetaP
                        lobjEntidadeTempFaturaNF3EA.FEC_META = dblFecMetaP
                        lobjEntidadeTempFaturaNF3EA.DIC_META = dblDicMetaP
                        lobjEntidadeTempFaturaNF3EA.FIC_META = dblFicMetaP
                        lobjEntidadeTempFaturaNF3EA.DMIC = dblDmicmeta

                        lobjEntidadeTempFaturaNF3EA.DEC_REA = dblDecRea
                        lobjEntidadeTempFaturaNF3EA.FEC_REA = dblFecRea
                        lobjEntidadeTempFaturaNF3EA.DIC_REA = dblDicRea
                        lobjEntidadeTempFaturaNF3EA.FIC_REA = dblFicRea
                        lobjEntidadeTempFaturaNF3EA.DMIC_REA = dblDmicrea
                        lobjEntidadeTempFaturaNF3EA.REFINDICADOR = IIf(String.IsNullOrEmpty(strRefIndicador), " ", strRefIndicador)

                        lobjEntidadeTempFaturaNF3EA.RET_PIS = dblRetPis
                        lobjEntidadeTempFaturaNF3EA.RET_COFINS = dblRetCofins
                        lobjEntidadeTempFaturaNF3EA.RET_CSLL = dblRetCsll
                        lobjEntidadeTempFaturaNF3EA.RET_IRPJC = dblRetIrpjc
                        lobjEntidadeTempFaturaNF3EA.RET_IRPJD = dblRetIrpjd
                        lobjEntidadeTempFaturaNF3EA.RET_CSLLD = dblRetCsllD
                        lobjEntidadeTempFaturaNF3EA.RET_COFINSD = dblRetCofinsD
                        lobjEntidadeTempFaturaNF3EA.RET_PISD = dblRetPisD

                        lobjEntidadeTempFaturaNF3EA.COMP_ENERGIA = dblCompEnergia
                        lobjEntidadeTempFaturaNF3EA.COMP_TRANSMISSAO = dblCompTransmissao
                        lobjEntidadeTempFaturaNF3EA.COMP_DISTRIBUICAO = dblCompDistribuicao
                        lobjEntidadeTempFaturaNF3EA.COMP_ENCARGOS_SETORIAIS = dblCompEnergiasetoriais

                        lobjEntidadeTempFaturaNF3EA.TA_DEMP = dblTaDemaPonta
                        lobjEntidadeTempFaturaNF3EA.TA_DEMFP = dblTaDemaFPonta
                        lobjEntidadeTempFaturaNF3EA.TA_ULTRAP = dblTaEnerP
                        lobjEntidadeTempFaturaNF3EA.TA_ULTRAFP = dblTaEnerFP
                        lobjEntidadeTempFaturaNF3EA.TA_CONSP = dblTaConsuP
                        lobjEntidadeTempFaturaNF3EA.TA_CONSFP = dblTaConsuFP

                        lobjEntidadeTempFaturaNF3EA.MENSAGEM_BANDEIRA = IIf(String.IsNullOrEmpty(strMsgBandeira), " ", strMsgBandeira)

                        ' lngBandeira is looked up by BuscaBandeira for each invoice, as in the nf
                        ' branch.
                        lngBandeira = BuscaBandeira(CDate("01/" & strMesAnoRef), dtmDataGerV, lstrCodClas)
                        lobjEntidadeTempFaturaNF3EA.BANDEIRA = lngBandeira

                        lobjEntidadeTempFaturaNF3EA.FRENTEVERSO = 0

                        '########
                        lobjEntidadeTempFaturaNF3EA.LIVRE_VERDE = lngLivreVerde
                        lobjEntidadeTempFaturaNF3EA.PARC_CATIVO = lngParciCativo
                        '########

                        lobjEntidadeTempFaturaNF3EA.MENSAGEM = IIf(String.IsNullOrEmpty(strMensagem), " ", strMensagem)
                        lobjEntidadeTempFaturaNF3EA.ITENSIMP = IIf(String.IsNullOrEmpty(lstrItensImp), " ", lstrItensImp)

                        ' Inserts the staging row, which still carries ENVIADONF3E 0 and
                        ' REENVIADONF3E False from before the loop.
                        lInsert(lobjEntidadeTempFaturaNF3EA)

                        ' aintSegVia 4 skips the history row here and the lUpdate after the loop.
                        If Not aintSegVia = 4 Then

                            ' NUMNF always receives lngNumNf, and MESANO5 records "nftransicao" or
                            ' whatever table name istrTabela holds.
                            lobjEntidadeTempHistFaturaNF3EA.NUMNF = IIf(String.IsNullOrEmpty(Convert.ToString(lngNumNf)), " ", lngNumNf)
                            lobjEntidadeTempHistFaturaNF3EA.MESANO1 = IIf(String.IsNullOrEmpty(strMesAno), " ", strMesAno)
                            lobjEntidadeTempHistFaturaNF3EA.MESANO2 = IIf(String.IsNullOrEmpty(lstrZona), " ", lstrZona)
                            lobjEntidadeTempHistFaturaNF3EA.MESANO3 = IIf(String.IsNullOrEmpty(lstrLivro), " ", lstrLivro)
                            lobjEntidadeTempHistFaturaNF3EA.MESANO4 = IIf(String.IsNullOrEmpty(lstrConta), " ", lstrConta)
                            lobjEntidadeTempHistFaturaNF3EA.MESANO5 = IIf(String.IsNullOrEmpty(istrTabela), " ", istrTabela)
                            lobjEntidadeTempHistFaturaNF3EA.MESANO6 = vUsuario.LOGIN

                            lobjRepositorioTempHistFaturaNF3EA.Execute(lobjEntidadeTempHistFaturaNF3EA)
                        End If

                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")

                        ' Runs after each insert with the invoice number, MESANO_REF, ANOMES_FAT
                        ' and group "A", as in the nf loop.
                        VerificaCriaTempItemFatura_NF3e(lngNumNf, strMesAnoRefOk, intAnoMesRef, "A")

                    Next

                    ' The single lUpdate uses the month text, login and sent-invoice list, plus
                    ' whatever the last invoice left on the entity.
                    If aintSegVia <> 4 Then
                        lblInfo.Text = "Processando faturas pendentes..."
                        lblInfo.Refresh()

                        lobjEntidadeTempFaturaNF3EA.MESANO = strMesAnoRef
                        lobjEntidadeTempFaturaNF3EA.NOMEMAQUINA = vUsuario.LOGIN
                        lobjEntidadeTempFaturaNF3EA.LISTENVIADONF3E = lstrLiberadoNf3e

                        lUpdate(lobjEntidadeTempFaturaNF3EA)
                    End If

                    lblInfo.Text = " "
                    lblInfo.Refresh()
                Else
                    MessageBox.Show("Não foi encontrado nenhuma fatura!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' Exit Sub leaves the search text on the label and skips the final update.
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            ' Any failure, from a conversion to a repository call, ends here. The message shows
            ' Err.Description, which VB fills from the caught exception, and the routine returns
            ' normally to its caller.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GeraFaturaGrupoA" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#End Region

End Class
