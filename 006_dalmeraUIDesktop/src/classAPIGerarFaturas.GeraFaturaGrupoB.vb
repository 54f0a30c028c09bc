' Generates group B invoices: a filter fragment built from the arguments or from frmImpFaturas
' selects invoices from the nf or nftransicao table, and each one, with consumer, unit and
' ITENSSERV item values, is copied into a temporary invoice row. strLocalProjeto picks the mode:
' API takes its filter from parameters only and keeps the rows after success, while FORM reads the
' form, then prints, e-mails or exports the rows and deletes them. All rows of a run carry the
' identifier in istrUsuarioGeradorFatura, written to NOMEMAQUINA and passed to lDeleteTempAll.
' Missing barcodes, and for nf hash codes, may be generated and saved back.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports Microsoft.VisualBasic.Compatibility


Partial Public Class classAPIGerarFaturas

    ''' <summary>
    ''' Parameters depend on the mode. strZona, strLivro and strConta are read only in API mode; the
    ''' form path uses its own text boxes or, when given, aIdentificacao. aintSegVia 0 is a normal
    ''' run. In form mode a positive value selects one invoice by astrMesAno and adblNumNf, and 1 or
    ''' 2 add a heading to the message. aintBarras 1 picks the barcode layout, a non-empty
    ''' astrTabela overrides the table choice, and bSemFiltro True skips the form's checkbox,
    ''' address and class filters. strLocalProjeto is compared upper-cased, and any value other than
    ''' API or FORM leaves the body unrun.
    ''' </summary>
    Public Sub GeraFaturaGrupoB(ByVal strLocalProjeto As String, ByVal strZona As String, ByVal strLivro As String, ByVal strConta As String, ByVal aintSegVia As Short, Optional ByVal astrMesAno As String = "", Optional ByVal adblNumNf As Double = 0, Optional ByVal aintBarras As Short = 0, Optional ByVal astrTabela As String = "", Optional aIdentificacao As String = "", Optional ByVal aNumNF As String = "", Optional sCaminho As String = "", Optional bSemFiltro As Boolean = False)

        ' Shared counter, reused by the route and due-date list scans while the filter is built
        ' and by the twelve-step AUXIMP loop after each batch.
        Dim Icont As Integer

        ' Any exception in filtering, loading or writing lands in the Catch at the end, which
        ' deletes the run's temporary rows and then either rethrows (API) or shows a message
        ' (form).
        Try

            ' The entities created here live for the whole call and are refilled per invoice.
            ' entFaturas and entNfTransicao first carry the filter text in TA and later the NUMNF
            ' and MESANO_REF keys for the hash and barcode updates. entGDCompensacao carries the
            ' unit keys for the compensation lookup.
            Dim entGDCompensacao As New entidadeGDCompensacao
            Dim repGDCompensacao As New repositorioGDCompensacao

            Dim entFaturas As New entidadeNf
            Dim repFaturas As New repositorioNf

            Dim entNfTransicao As New entidadeNfTransicao
            Dim repNfTransicao As New repositorioNfTransicao

            ' entTempFatura is one object overwritten for every invoice; after the loop it still
            ' holds the last invoice's values, which the AUXIMP updates and lUpdate_1 then reuse.
            Dim entTempFatura As New entidadeTempFatura
            Dim repTempFatura As New repositorioTempFatura

            Dim entTempFaturaBImagePixBarras As New entidadeTempFaturaBImagePixBarras
            Dim repTempFaturaBImagePixBarras As New repositorioTempFaturaBImagePixBarras

            ' Report name, chosen after the loop and only in form mode.
            Dim strRelatorio As String
            ' Period as an integer yyyyMM handed to VerificaCriaTempItemFatura; month 07 of year
            ' yyyy becomes yyyy07.
            Dim intPeriodoTempItemFat As Integer

            ' In form mode dblNumNf first holds the single invoice number typed in the form, used
            ' while the filter is built; inside the loops it is overwritten with each invoice's
            ' NUMNF. dblCFOP holds each invoice's CFOP.
            Dim dblNumNf As Double, dblCFOP As Double
            ' Range ends typed in the form. The range condition is added only when both are
            ' greater than zero, so leaving one end empty drops it.
            Dim dblNumNfIni As Double, dblNumNfFim As Double
            ' Filter values: the typed or passed text when IsNumeric accepts it, otherwise an
            ' empty string.
            Dim strZonaFiltro As String, strLivroFiltro As String, strContaFiltro As String
            ' Per-invoice identification, zero-padded to three, two and six digits. These padded
            ' values key RefazConsumos, the message lookups, MontaCodBarras and the compensation
            ' query.
            Dim strZonaFat As String, strLivroFat As String, strContaFat As String, strRota As String
            ' Bank value returned by fRetornaBancoImpFat and handed to MontaCodBarras.
            Dim strBanco As String
            Dim intUnid_Id As Integer, intCons_Id As Integer
            Dim dblValorTotal As Double, dblValorLiquido As Double
            ' Class code padded to four digits; its first digit and its first two digits choose
            ' the footer messages.
            Dim strCodClas As String
            ' Due date; null becomes 1900-01-01. It is used for barcode generation and written as
            ' yyyy-MM-dd.
            Dim datDataVenc As Date
            Dim strBanIdent As String
            ' strMesAno is the selected period as MM/yyyy, strMesAnoFat the invoice's own MESANO
            ' text, and intMesAnoRef the invoice's MESANO_REF as yyyyMM; the code below uses each
            ' in different places and they are not interchangeable.
            Dim strBanco_Fatur As String, strMesAno As String, strMesAnoFat As String, intMesAnoRef As Integer
            ' Approval, emission, next-reading, reading and previous-reading dates; the last two
            ' bound the day count used for the daily averages.
            Dim datDataApr As Date, datDataEm As Date, datDataProxLeit As Date
            Dim datDataLeit As Date, datDataLeitAnt As Date
            Dim strFase As String, strTa As String, strTensao As String
            ' strItensServ is the invoice's ITENSSERV item string, and almost every numeric value
            ' of the temporary row is looked up in it by item code. strCodHash holds CODHASH and
            ' is regenerated when blank or 0.
            Dim strCodHash As String, strItensServ As String, strItensImp As String
            ' NSU is printed as a ten-digit line in the message only when greater than zero.
            Dim intNsu As Integer, strMensagemBandeira As String

            Dim shtIrrigante_Aquicultura As Short
            Dim strRegiao As String
            Dim strDescClasse As String
            Dim strNum_Med As String, dblConstMed As Double

            ' CANCELADA_NUMNF is kept as text (0 when null) and turned into a number with CDbl
            ' only after the loop.
            Dim strFlgSt As String, strCanceladaMesAno As String
            Dim strCanceladaNumNf As String

            Dim strCpfCnpj As String
            Dim strInsc As String
            Dim strRg As String

            Dim strAgenc As String, strC_C As String, strNomeCons As String
            Dim strCidade As String, strDistrito As String, strBairro As String
            Dim strRua As String, strNumero As String, strComplemento As String
            Dim strCep As String, strUf As String, strLote As String
            Dim strQuadra As String

            ' Delivery address columns of the unit record, copied to the *_ENTREGA fields of the
            ' temporary row.
            Dim entrega As Integer
            Dim cid_ent As String
            Dim dis_ent As String
            Dim bai_ent As String
            Dim end_ent As String
            Dim num_ent As String
            Dim compl_ent As String
            Dim cep_ent As String
            Dim uf_ent As String
            Dim lot_ent As String
            Dim qua_ent As String
            Dim grupo As String
            Dim trf_id As Integer
            ' CONS_ID stored on the unit record. When it differs from the invoice's CONS_ID, CGC
            ' replaces CPF_CNPJ as the printed document number.
            Dim intUnid_Id_Cons As Integer
            Dim strNome_Cliente As String
            Dim strNome_Cliente_Cpfe As String
            Dim strCepCons As String, strUfCons As String, strCgc As String
            Dim strInscCons As String, strRgCons As String
            Dim intMatricula As Integer
            Dim intFatura_Final As Integer
            ' CONJUGE_FATURA flag of the unit; zero blanks the spouse name on the invoice.
            Dim conjuge As Short
            Dim intSeq As Integer

            Dim dblConsumoTributado As Double
            ' Compensation components, zeroed for every invoice and written as zero.
            Dim dblComp_Energia As Double, dblComp_Transmissao As Double
            Dim dblComp_Distribuicao As Double, dblComp_EncargosSetoriais As Double
            ' Current and previous meter readings, faturado kWh, read kWh and residue. The read
            ' value is derived below, including meter rollover.
            Dim dblAtualKwh As Double, dblAnteriorKwh As Double
            Dim dblKwhF As Double, dblKwh_Lido As Double, dblConsResiduo As Double
            Dim dblValorConsumo As Double
            Dim intDias As Integer
            ' Per-day cost and consumption, derived from the length of the reading window in days.
            Dim dblValorDia As Double, dblMediaConsumoDia As Double
            Dim dblMaiorConsumo As Double, dblMenorConsumo As Double, dblMediaConsumo As Double
            ' Months of the highest and lowest consumption, filled by MaiorMenorMediaConsumos.
            Dim strMesMaior As String, strMesMenor As String
            ' Text from fRetornaDecursoPrazo, trimmed when written.
            Dim strDecursoPrazo As String

            ' Tax and item values named after item codes; the code actually looked up is the one
            ' in each BuscaVlrItem call.
            Dim dblValor0302030001 As Double, dblValor0302030002 As Double
            Dim dblValor0302030003 As Double, dblValor0302030004 As Double
            Dim dblValor0302030009 As Double, dblValor03020300010 As Double
            Dim dblValor03020330033 As Double, dblValor03029903033 As Double
            Dim dblValor030202009 As Double, dblValor03020330034 As Double
            Dim dblValor03029903034 As Double, dblValor030202010 As Double
            Dim dblValor0302030015 As Double, dblValor0302030014 As Double

            ' Paired META and REA values read from item codes and copied unchanged to the
            ' temporary row.
            Dim dblDEC_META As Double, dblDEC_REA As Double
            Dim dblFEC_META As Double, dblFEC_REA As Double
            Dim dblDIC_META As Double, dblDIC_REA As Double
            Dim dblFIC_META As Double, dblFIC_REA As Double
            Dim dblDMIC As Double, dblDMIC_REA As Double
            ' Reference text of those indicators, read with BuscaRefItem rather than as a value.
            Dim strRefDecFec As String

            Dim dblValor9090000004 As Double, dblValor9090000001 As Double
            Dim dblValor9090000003 As Double, dblValor9090000002 As Double

            ' Occurrence code of the invoice, read as reference text from its item string.
            Dim strCodOcorrencia As String

            ' strAux accumulates the filter fragment. It starts as Nothing, which concatenation
            ' treats as an empty string.
            Dim strAux As String
            Dim strAux2 As String

            ' Gate for the whole run: True in API mode, and in form mode True unless the
            ' individual-PDF option is on and the folder cleanup returns False.
            Dim bLTiraCerjao As Boolean
            Dim strMsg As String
            ' Invoice message: optional heading, optional NSU line, then the footer (COLPARC1391)
            ' or, when that is blank, the general message; the quitação text and the order text
            ' may be appended.
            Dim strMensagem As String
            ' Configured text appended to the message of invoices whose unit has ORDEM_JUDICIAL
            ' set to S.
            Dim strMsgRevCadastral As String
            ' Last day of the selected month, passed to the low-income and registration message
            ' lookups.
            Dim datDataUltimoLancamento As Date
            ' Result of BuscaBandeira for the selected period and class, stored as BANDEIRA.
            Dim intTipoClasse As Integer
            Dim datDataEmissaoBandeira As Date

            ' Footer text, rebuilt per invoice with this priority: tariff-adjustment message over
            ' low-income or registration-review message over the social tariff text. When empty,
            ' the general message is used instead.
            Dim COLPARC1391 As String
            ' Low-income or registration-review text for the current invoice; when non-empty it
            ' replaces the footer.
            Dim msgRevCadastral As String
            ' Holds the unit's ORDEM_JUDICIAL flag for the current invoice.
            Dim contem_msg_reaviso As String = "N"

            'verifica se é geracao micro geracao distribuida
            Dim microgeracao As Short = 0
            ' Two copies of MICRO_GERACAO are kept: the Short one drives the nf compensation
            ' lookup and the MICRO_GERACAO field there, while dblMicroGeracao and
            ' dblMicroGeracaoDistri drive the reverse-energy items.
            Dim dblMicroGeracao As Double
            Dim dblMicroGeracaoDistri As Double

            ' codigo barras
            Dim strCodigoBarra As String
            ' strCodigoBarra, strDVCodigoBarra and strLinhaDigitavel start from the stored columns
            ' and are filled by MontaCodBarras when missing.
            Dim strDVCodigoBarra As String
            Dim strLinhaDigitavel As String

            ' String temporaries used only to swap the barcode and digitable-line values after
            ' generation.
            Dim dblTrocaCodBarra As String
            Dim dblTrocaLinhaDigitavel As String

            'pega o MSG baixa renda e revisão cadastral 
            Dim strBR As String

            ' Sum of SALDO_ATUAL over the unit's compensation rows, or zero when the unit has no
            ' micro-generation or no rows.
            Dim dblSaldoAcumulado As Double

            'Reverso
            Dim dblLeit_Reverso_Atual As Double, dblLeit_Reverso_Anter As Double
            ' Reverse-energy values. They are reset to zero at the start of every invoice so a
            ' non-generating unit never inherits the previous unit's figures.
            Dim dblKwh_Reverso_Fat As Double
            Dim dblKwh_Reverso_Res As Double
            Dim dblKwh_Reverso_Lid As Double
            Dim dblKwh_Reverso_Rec As Double
            Dim dblKwh_Enviado As Double
            Dim dblKwh_Saldo As Double

            'fatura de irrigante
            Dim dblLeit_Irrigante_Atual As Double, dblLeit_Irrigante_Anter As Double
            ' Irrigation readings and kWh, read from item codes for every invoice whatever the
            ' IRRIGACAO_AQUICULTURA flag says.
            Dim dblkWh_Irrigante_Lido As Double, dblKwh_Irrigante_Fatur As Double

            'cupom fiscal
            Dim intTarifaBranca As Short

            ' Per-period readings, residues and consumptions for TARIFA_BRANCA invoices, looked up
            ' with BuscaValorItem rather than BuscaVlrItem.
            Dim dblLeit_Anter_Ponta As Double, dblLeit_Atual_Ponta As Double
            Dim dblLeit_Anter_Inter As Double, dblLeit_Atual_Inter As Double
            Dim dblLeit_Anter_ForaP As Double, dblLeit_Atual_ForaP As Double

            Dim dblResiduo_Ponta As Double, dblResiduo_Inter As Double, dblResiduo_ForaP As Double
            Dim dblConsumo_Ponta As Double, dblConsumo_Inter As Double, dblConsumo_ForaP As Double

            'variaveis de reaviso
            Dim reaviso As String()

            ' Flag passed to lMontarCodBarrasEPixGrupoB: False for nf invoices, True for
            ' nftransicao invoices.
            Dim bRecuperarExecento As Boolean

            ' The mode test uses ToUpper, so api or Form take the same paths as API and FORM.
            If strLocalProjeto.ToUpper = "API" Then

                bLTiraCerjao = True

            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                If Me.frmImpFaturas.chkFaturaIndividualPDF.CheckState = CheckState.Checked Then
                    ' With the individual-PDF option on, the configured folder is handed to
                    ' lApagarArquivosFaturasIndividualPasta. Its Boolean result decides whether
                    ' generation continues at all, and False ends the method without any message.
                    bLTiraCerjao = lApagarArquivosFaturasIndividualPasta(Convert.ToString(GetConfig("caminho.pdf.fatura.individual", Nothing, Nothing, "")))

                Else
                    bLTiraCerjao = True

                End If

            End If

            ' Everything below runs only when the gate is True; otherwise the method returns
            ' without querying anything.
            If bLTiraCerjao = True Then

                If strLocalProjeto.ToUpper = "FORM" Then

                    ' sCaminho is stored on the form before any query. At the end, a non-empty
                    ' sCaminhoPDF tells lPrint to also produce a PDF.
                    Me.frmImpFaturas.sCaminhoPDF = sCaminho

                End If


                ' Read once per run, not per invoice; the same text is appended to every invoice
                ' whose unit has ORDEM_JUDICIAL = S.
                strMsgRevCadastral = GetConfig("fatura.mensagem.ordem.judicial", Nothing, Nothing, "")


                If strLocalProjeto.ToUpper = "API" Then

                    ' UltimoDiaMes's result is joined with /MM/yyyy, and the string is converted
                    ' implicitly to Date, so the conversion depends on a day-first culture. API
                    ' mode uses the current month; form mode uses the month picked in dtpMesAno.
                    datDataUltimoLancamento = UltimoDiaMes(Date.Now.Month, Date.Now.Year) & "/" & VB6.Format(Date.Now.ToShortDateString, "MM/yyyy")

                    ' API mode takes the table straight from astrTabela; if it is empty, neither
                    ' the nf nor the nftransicao branch below runs and nothing is generated.
                    istrTabela = astrTabela

                ElseIf strLocalProjeto.ToUpper = "FORM" Then

                    datDataUltimoLancamento = UltimoDiaMes(Me.frmImpFaturas.dtpMesAno.Value.Month, Me.frmImpFaturas.dtpMesAno.Value.Year) & "/" & VB6.Format(Me.frmImpFaturas.dtpMesAno.Value, "MM/yyyy")

                    ' The nftransicao checkbox picks the table in form mode. The same checkbox
                    ' also changes SEGVIA, hash and barcode generation, and the lUpdate_1 step
                    ' further on.
                    istrTabela = IIf(Me.frmImpFaturas.chkNfTrans.CheckState = CheckState.Checked, "nftransicao", "nf")


                End If

                ' Group B is fixed here and later passed to GetMensagemTarifaAjuste.
                istrGrupo = "B"


                ' A non-empty astrTabela overrides the checkbox in form mode. The table is
                ' compared upper-cased later, so NF and nf both reach the nf branch.
                If astrTabela <> "" Then
                    istrTabela = astrTabela
                End If

                If strLocalProjeto.ToUpper = "API" Then


                    ' API mode adds all three conditions unconditionally, so a non-numeric
                    ' argument becomes a comparison with an empty string rather than being left
                    ' out.
                    strZonaFiltro = IIf(IsNumeric(strZona), strZona, "")
                    strLivroFiltro = IIf(IsNumeric(strLivro), strLivro, "")
                    strContaFiltro = IIf(IsNumeric(strConta), strConta, "")

                    strMesAno = astrMesAno

                    ' Every piece begins with AND, so strAux only works appended after an existing
                    ' condition; it travels to the query through the TA property of the query
                    ' entity.
                    strAux = strAux & "    AND FATURAS.GRUPO = 'B' "
                    strAux = strAux & "    AND FATURAS.ZONA = " & Chr(34) & strZonaFiltro & Chr(34) & " " & vbNewLine
                    strAux = strAux & "    AND FATURAS.LIVRO = " & Chr(34) & strLivroFiltro & Chr(34) & " " & vbNewLine
                    strAux = strAux & "    AND FATURAS.CONTA = " & Chr(34) & strContaFiltro & Chr(34) & " " & vbNewLine
                    ' MM/yyyy becomes the integer yyyyMM: Right 4 gives the year and Left 2 the
                    ' month, so 07/yyyy gives yyyy07. A strMesAno in any other shape makes CInt
                    ' throw, which the Catch handles.
                    strAux = strAux & "    AND FATURAS.MESANO_REF = " & Chr(34) & CInt(Right(strMesAno, 4) & Left(strMesAno, 2)) & Chr(34) & " " & vbNewLine


                ElseIf strLocalProjeto.ToUpper = "FORM" Then

                    ' Non-numeric boxes fall back to the text 0, which converts to 0 and so
                    ' disables the number conditions below.
                    dblNumNf = IIf(IsNumeric(Me.frmImpFaturas.txtNumNf.Text), Me.frmImpFaturas.txtNumNf.Text, "0")
                    dblNumNfIni = IIf(IsNumeric(Me.frmImpFaturas.txtNumNfIni.Text), Me.frmImpFaturas.txtNumNfIni.Text, "0")
                    dblNumNfFim = IIf(IsNumeric(Me.frmImpFaturas.txtNumNfFim.Text), Me.frmImpFaturas.txtNumNfFim.Text, "0")

                    ' An aIdentificacao from the caller takes priority over the zone, livro and
                    ' conta text boxes. It also enables the identification conditions below even
                    ' when the ZLC option is not selected.
                    If aIdentificacao = "" Then

                        strZonaFiltro = IIf(IsNumeric(Me.frmImpFaturas.txtZona.Text), Me.frmImpFaturas.txtZona.Text, "")
                        strLivroFiltro = IIf(IsNumeric(Me.frmImpFaturas.txtLivro.Text), Me.frmImpFaturas.txtLivro.Text, "")
                        strContaFiltro = IIf(IsNumeric(Me.frmImpFaturas.txtConta.Text), Me.frmImpFaturas.txtConta.Text, "")

                    Else
                        ' Fixed positions: characters 1 to 3 are the zone, 5 and 6 the livro and 8
                        ' onward the conta, skipping the separators at 4 and 7. For example,
                        ' 001-02-000345 gives 001, 02 and 000345.
                        strZonaFiltro = Mid(aIdentificacao, 1, 3)
                        strLivroFiltro = Mid(aIdentificacao, 5, 2)
                        strContaFiltro = Mid(aIdentificacao, 8)

                    End If

                    ' A second-copy run or an explicit period uses astrMesAno as given; otherwise
                    ' the period comes from dtpMesAno.
                    If (aintSegVia > 0 Or astrMesAno <> "") Then
                        strMesAno = astrMesAno
                    Else
                        ' In VB6 Format mm is the month, so this yields MM/yyyy, the shape every
                        ' yyyyMM conversion below expects.
                        strMesAno = VB6.Format(Me.frmImpFaturas.dtpMesAno.Value, "mm/yyyy")
                    End If

                    Me.frmImpFaturas.lblInfo.Text = "Aguarde, buscando as faturas..."
                    Me.frmImpFaturas.lblInfo.Refresh()
                    ' DoEvents lets the label repaint before the query, which runs on the UI
                    ' thread.
                    System.Windows.Forms.Application.DoEvents()

                    ' Normal run: the period and the selection options build the filter. A
                    ' negative aintSegVia matches neither this branch nor the second-copy branch,
                    ' and then no group condition is added here.
                    If aintSegVia = 0 Then
                        ' With chkOpcional unchecked, the exact period is required. When it is
                        ' checked, this condition is left out and only the ZLC option adds a
                        ' MESANO_REF range, so the invoice-number and list options then search
                        ' every period unless a later filter adds one.
                        If Me.frmImpFaturas.chkOpcional.CheckState = CheckState.Unchecked Then

                            strAux = strAux & "  AND FATURAS.MESANO_REF = " & Chr(34) & CInt(Right(strMesAno, 4) & Left(strMesAno, 2)) & Chr(34) & " " & vbNewLine

                        End If

                        strAux = strAux & "    AND FATURAS.GRUPO = 'B' "

                        ' Options are tested in this order: invoice number, ZLC or identification,
                        ' list selection. Only the first that applies adds conditions.
                        If Me.frmImpFaturas.opbFatura.Checked = True Then
                            If Me.frmImpFaturas.opbAvulsa.Checked = True Then
                                If dblNumNf > 0 Then
                                    ' Single-invoice mode with a number of 0 adds no number
                                    ' condition, leaving only group, period and the later filters.
                                    strAux = strAux & "    AND FATURAS.NUMNF = " & dblNumNf & vbNewLine
                                End If
                            Else

                                ' Inclusive range: 1000 and 1050 select NUMNF 1000 through 1050.
                                If dblNumNfIni > 0 And dblNumNfFim > 0 Then
                                    strAux = strAux & "    AND FATURAS.NUMNF BETWEEN " & dblNumNfIni & " AND " & dblNumNfFim & vbNewLine
                                End If

                            End If

                        ElseIf Me.frmImpFaturas.opbZLC.Checked = True Or aIdentificacao <> "" Then

                            ' Each part is added only when non-empty, so a zone alone selects the
                            ' whole zone, and zone plus livro selects one livro.
                            If Len(Trim(strZonaFiltro)) > 0 Then
                                strAux = strAux & "    AND FATURAS.ZONA = " & Chr(34) & strZonaFiltro & Chr(34) & " " & vbNewLine
                            End If
                            If Len(Trim(strLivroFiltro)) > 0 Then
                                strAux = strAux & "    AND FATURAS.LIVRO = " & Chr(34) & strLivroFiltro & Chr(34) & " " & vbNewLine
                            End If
                            If Len(Trim(strContaFiltro)) > 0 Then
                                strAux = strAux & "    AND FATURAS.CONTA = " & Chr(34) & strContaFiltro & Chr(34) & " " & vbNewLine
                            End If

                            ' aNumNF is compared as quoted text, unlike the numeric comparisons of
                            ' the invoice-number option.
                            If Len(Trim(aNumNF)) > 0 Then
                                strAux = strAux & "    AND FATURAS.NUMNF = " & Chr(34) & aNumNF & Chr(34) & " " & vbNewLine

                            End If


                            If Me.frmImpFaturas.chkOpcional.CheckState = CheckState.Checked Then
                                ' The range bounds are the yyyyMM values of the two pickers,
                                ' unquoted.
                                strAux = strAux & "    AND FATURAS.MESANO_REF BETWEEN " & VB6.Format(Me.frmImpFaturas.dtpAnoMesIni.Value, "yyyyMM") & " AND " & VB6.Format(Me.frmImpFaturas.dtpAnoMesFim.Value, "yyyyMM") & " "
                            End If


                        ElseIf Me.frmImpFaturas.opbSelecao.Checked = True Then

                            ' strAux2 collects the quoted values of checked list items and is
                            ' cleared before each list.
                            strAux2 = ""
                            With Me.frmImpFaturas.lvsRota.Items
                                ' Item 0 acts as select-all: when it is checked, or when the list
                                ' is empty, no route condition is added.
                                If .Count Then
                                    If .Item(0).Checked = False Then
                                        ' The scan starts at index 1, so the select-all entry
                                        ' itself is never used as a value.
                                        For Icont = 1 To .Count - 1
                                            If .Item(Icont).Checked Then
                                                strAux2 = strAux2 & Chr(34) & .Item(Icont).Text & Chr(34) & ", "
                                            End If
                                        Next
                                        If Len(Trim(strAux2)) > 0 Then
                                            ' Drops the trailing comma and space left by the last
                                            ' item, so the text "0101", "0203", followed by a
                                            ' space becomes "0101", "0203".
                                            strAux2 = Left(strAux2, Len(strAux2) - 2)
                                            ' Routes are matched on the first four characters of
                                            ' ROTA.
                                            strAux = strAux & "    AND MID(FATURAS.ROTA,1,4) IN(" & strAux2 & ") " & vbNewLine

                                        End If
                                    End If
                                End If
                            End With
                            strAux2 = ""
                            ' Same pattern for due dates: item 0 means all, and checked items are
                            ' parsed with CDate and rewritten as yyyy-MM-dd before being quoted.
                            With Me.frmImpFaturas.lvsVenc.Items
                                If .Count Then
                                    If .Item(0).Checked = False Then
                                        For Icont = 1 To .Count - 1
                                            If .Item(Icont).Checked Then
                                                strAux2 = strAux2 & Chr(34) & VB6.Format(CDate(.Item(Icont).Text), "yyyy-MM-dd") & Chr(34) & ", "
                                            End If
                                        Next
                                        If Len(Trim(strAux2)) > 0 Then
                                            strAux2 = Left(strAux2, Len(strAux2) - 2)
                                            strAux = strAux & "    AND FATURAS.DATAVENC IN(" & strAux2 & ") " & vbNewLine

                                        End If
                                    End If
                                End If
                            End With
                        End If

                    ElseIf aintSegVia > 0 Then

                        ' Second-copy mode ignores the form's selection options and targets one
                        ' invoice by astrMesAno and adblNumNf; an astrMesAno not in MM/yyyy form
                        ' makes CInt throw.
                        strAux = strAux & "    AND FATURAS.GRUPO = 'B' "


                        strAux = strAux & "    AND FATURAS.MESANO_REF = " & Chr(34) & CInt(Right(astrMesAno, 4) & Left(astrMesAno, 2)) & Chr(34) & " " & vbNewLine
                        strAux = strAux & "    AND FATURAS.NUMNF = " & adblNumNf & vbNewLine


                    End If

                    ' bSemFiltro True skips the micro-generation, e-mail and address conditions,
                    ' but the complementary and mobile conditions below still apply.
                    If bSemFiltro = False Then

                        ' Whenever these filters run, the flag is constrained both ways: unchecked
                        ' means only MICRO_GERACAO = 0, so micro-generation invoices appear only
                        ' when the box is checked. The distributed flag below works the same way.
                        If Me.frmImpFaturas.chkSomenteMicroGeracao.CheckState = CheckState.Checked Then

                            strAux = strAux & "    AND " & "FATURAS.MICRO_GERACAO = 1 "

                        Else

                            strAux = strAux & "    AND " & "FATURAS.MICRO_GERACAO = 0 "


                        End If

                        If Me.frmImpFaturas.chkSomenteMGDistribuida.CheckState = CheckState.Checked Then

                            strAux = strAux & "    AND " & "FATURAS.MICRO_GERACAO_DISTRIBUIDA = 1"

                        Else

                            strAux = strAux & "    AND " & "FATURAS.MICRO_GERACAO_DISTRIBUIDA = 0"


                        End If

                        ' Combined effect of the two e-mail boxes: chkFaturaEmail checked requires
                        ' ENVIO_EMAIL_FATURA = S and the exact period; both unchecked require N;
                        ' only chkEnviarFaturaEmail checked requires S and the exact period. With
                        ' both checked, the same conditions appear twice and narrow nothing
                        ' further.
                        If Me.frmImpFaturas.chkFaturaEmail.CheckState = CheckState.Checked Then

                            strAux = strAux & "    AND UC_FATURAMENTO.ENVIO_EMAIL_FATURA = 'S'"


                            ' This exact-period condition is added even when chkOpcional asked for
                            ' a range.
                            strAux = strAux & "    AND FATURAS.MESANO_REF = " & Chr(34) & CInt(Right(strMesAno, 4) & Left(strMesAno, 2)) & Chr(34) & " " & vbNewLine

                        Else

                            If Me.frmImpFaturas.chkEnviarFaturaEmail.CheckState = CheckState.Unchecked Then
                                strAux = strAux & "    AND UC_FATURAMENTO.ENVIO_EMAIL_FATURA = 'N'"
                            End If

                        End If

                        If Me.frmImpFaturas.chkEnviarFaturaEmail.CheckState = CheckState.Checked Then

                            strAux = strAux & "    AND UC_FATURAMENTO.ENVIO_EMAIL_FATURA = 'S'"


                            strAux = strAux & "    AND FATURAS.MESANO_REF = " & Chr(34) & CInt(Right(strMesAno, 4) & Left(strMesAno, 2)) & Chr(34) & " " & vbNewLine

                        End If

                        ' The address combo restricts AGRUPA codes, and the code sets depend on
                        ' gstrEmpresa_Sigla; any other combo text adds nothing.
                        If Me.frmImpFaturas.cmbFilterEndereco.Text = "Endereço UC" Then
                            If gstrEmpresa_Sigla = "PRIBENIA" Then
                                strAux = strAux & "  AND UC_FATURAMENTO.AGRUPA not in(2, 3, 4, 5, 6 ) "
                            Else
                                strAux = strAux & "  AND UC_FATURAMENTO.AGRUPA not in(2, 12, 13, 19, 23 ) "
                            End If
                        ElseIf Me.frmImpFaturas.cmbFilterEndereco.Text = "Endereço Entrega" Then
                            If gstrEmpresa_Sigla = "PRIBENIA" Then
                                strAux = strAux & "  AND UC_FATURAMENTO.AGRUPA in(2, 3, 4, 5, 6 ) "
                            Else
                                strAux = strAux & "  AND UC_FATURAMENTO.AGRUPA in (2, 12, 13, 19, 23 ) "
                            End If
                        ElseIf Me.frmImpFaturas.cmbFilterEndereco.Text = "Correio" Then
                            If gstrEmpresa_Sigla = "PRIBENIA" Then
                                strAux = strAux & "  AND UC_FATURAMENTO.AGRUPA not in(1, 3, 4, 5, 6 ) "
                            Else
                                strAux = strAux & "  AND UC_FATURAMENTO.AGRUPA not in(1, 5, 6, 7, 9, 13, 14, 16, 18, 23 ) "
                            End If
                        ElseIf Me.frmImpFaturas.cmbFilterEndereco.Text = "Empresa" Then
                            ' The Empresa and Prefeitura/Outros choices filter only for one
                            ' gstrEmpresa_Sigla value; for any other value they add no condition.
                            If gstrEmpresa_Sigla = "PRIBENIA" Then
                                strAux = strAux & "  AND UC_FATURAMENTO.AGRUPA not in(1, 2, 4, 5, 6 ) "
                            End If
                        ElseIf Me.frmImpFaturas.cmbFilterEndereco.Text = "Prefeitura/Outros" Then
                            If gstrEmpresa_Sigla = "PRIBENIA" Then
                                strAux = strAux & "  AND UC_FATURAMENTO.AGRUPA IN (4) "
                            End If
                        End If

                    End If
                    ' Complementary invoices are always excluded in form mode, even with
                    ' bSemFiltro True.
                    strAux = strAux & "    AND FATURAS.FATURA_COMPLEMENTAR = 0 "

                    ' Mobile invoices pass only once MOBILE_RETORNO is set; non-mobile invoices
                    ' always pass this condition.
                    strAux = strAux & "    AND (FATURAS.MOBILE = FALSE OR (FATURAS.MOBILE = TRUE AND FATURAS.MOBILE_RETORNO = TRUE)) "


                    If Me.frmImpFaturas.opbSelecao.Checked = True Then
                        ' The interpolated Boolean becomes the text True or False, restricting the
                        ' list option to mobile or non-mobile invoices according to
                        ' chkFaturaMobile.
                        strAux &= $"    AND FATURAS.MOBILE = {Me.frmImpFaturas.chkFaturaMobile.Checked} "
                    End If

                    ' The reaviso option adds conditions on MESANO or CANCELADA_MESANO equal to
                    ' strMesAno, on top of the MESANO_REF conditions already present.
                    If Me.frmImpFaturas.chkFaturaReaviso.CheckState = CheckState.Checked Then


                        If Me.frmImpFaturas.opbFatura.Checked = True Then
                            If Me.frmImpFaturas.opbAvulsa.Checked = True Then
                                If dblNumNf > 0 Then
                                    ' dblNumNf still holds the typed number here; it is
                                    ' overwritten only later, inside the invoice loop.
                                    strAux = strAux & " AND (FATURAS.MESANO = '" & strMesAno & "' OR  FATURAS.CANCELADA_MESANO = '" & strMesAno & "')  " & " AND FATURAS.NUMNF = " & dblNumNf & vbNewLine
                                End If
                            Else

                                If dblNumNfIni > 0 And dblNumNfFim > 0 Then
                                    strAux = strAux & " AND (FATURAS.MESANO = '" & strMesAno & "' OR  FATURAS.CANCELADA_MESANO = '" & strMesAno & "')  " & " AND FATURAS.NUMNF BETWEEN " & dblNumNfIni & " AND " & dblNumNfFim & vbNewLine
                                End If

                            End If

                        ElseIf Me.frmImpFaturas.opbZLC.Checked = True Or aIdentificacao <> "" Then

                            ' The combined condition needs zone, livro and conta all non-empty.
                            ' The conta test uses the length itself as the truth value, so any
                            ' length above zero counts.
                            If Len(Trim(strZonaFiltro)) > 0 And Len(Trim(strLivroFiltro)) > 0 And Len(Trim(strContaFiltro)) Then

                                strAux = strAux & "  AND (FATURAS.MESANO = '" & strMesAno & "' OR  FATURAS.CANCELADA_MESANO = '" & strMesAno & "')  AND FATURAS.ZONA = '" & strZonaFiltro & "'  AND FATURAS.LIVRO = '" & strLivroFiltro & "' AND FATURAS.CONTA = '" & strContaFiltro & "'" & vbNewLine
                            End If

                            If Len(Trim(aNumNF)) > 0 Then
                                strAux = strAux & " AND (FATURAS.MESANO = '" & strMesAno & "' OR  FATURAS.CANCELADA_MESANO = '" & strMesAno & "')  AND FATURAS.NUMNF = " & Chr(34) & aNumNF & Chr(34) & " " & vbNewLine
                            End If

                            If Me.frmImpFaturas.chkOpcional.CheckState = CheckState.Checked Then

                                strAux = strAux & "  AND (FATURAS.MESANO = '" & strMesAno & "' OR  FATURAS.CANCELADA_MESANO = '" & strMesAno & "')  AND FATURAS.MESANO_REF BETWEEN " & VB6.Format(Me.frmImpFaturas.dtpAnoMesIni.Value, "yyyyMM") & " AND " & VB6.Format(Me.frmImpFaturas.dtpAnoMesFim.Value, "yyyyMM") & " "
                            End If

                        Else

                            ' Without the invoice-number or identification options, only the
                            ' period condition is added.
                            strAux = strAux & " AND (FATURAS.MESANO = '" & strMesAno & "' OR  FATURAS.CANCELADA_MESANO = '" & strMesAno & "') "

                        End If
                    End If

                    If bSemFiltro = False Then

                        ' MontaFiltroClasse's fragment is appended last, after all the form
                        ' conditions.
                        strAux &= MontaFiltroClasse()

                    End If
                End If

                ' The table name is compared upper-cased. A value matching neither NF nor
                ' NFTRANSICAO skips both branches, and the method ends without a message.
                If istrTabela.ToUpper = "NF" Then

                    ' The whole filter travels in the TA property. The returned invoices expose
                    ' unit, consumer, class and PIX sub-entities, which the code below reads.
                    entFaturas.TA = strAux

                    ' Declared As Object, so Count and For Each are resolved late, at run time.
                    Dim listResultadoFaturas As Object = repFaturas.SelectOthersTables_8(entFaturas)

                    If strLocalProjeto.ToUpper = "FORM" Then
                        If listResultadoFaturas.Count <> 0 Then

                            ' Before anything is written, each invoice of the batch is checked for
                            ' a PIX reading, and one failure cancels the whole run.
                            Me.frmImpFaturas.lblInfo.Text = "Verificando se todas as faturas contem pix"

                            Me.frmImpFaturas.lblInfo.Refresh()


                            For Each i As entidadeNf In listResultadoFaturas


                                ' Billing bank code as text, empty when null, compared with a
                                ' fixed code further down.
                                Dim strRAZAO_BAN As String = IIf(IsDBNull(i.BANCO_FATUR), String.Empty, i.BANCO_FATUR)

                                ' PIX.ATIVO is re-read for each invoice and counts as enabled only
                                ' for the exact text True.
                                Dim blCOBRAPIX As Boolean = IIf(GetConfig("PIX.ATIVO", Nothing, Nothing, "") = "True", True, False)

                                If blCOBRAPIX Then

                                    Dim lstrMESANO As String = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")


                                    ' Only invoices whose MESANO equals the configured billing
                                    ' month are checked; other periods pass.
                                    If lstrMESANO = Convert.ToString(IIf(IsDBNull(i.MESANO), String.Empty, i.MESANO)) Then

                                        ' Invoices with FLGST P are skipped by the check.
                                        If Trim(IIf(IsDBNull(i.FLGST), String.Empty, i.FLGST)) <> "P" Then


                                            ' Invoices whose unit name equals a fixed text are
                                            ' skipped by the check.
                                            If Trim(IIf(IsDBNull(i.entidadeUCFATURAMENTO.NOME), String.Empty, i.entidadeUCFATURAMENTO.NOME)) <> "EMPRESA MODELO S/A" Then

                                                ' A blank or whitespace PIXLEITURA counts as
                                                ' missing.
                                                If String.IsNullOrWhiteSpace(Trim(IIf(IsDBNull(i.entidadeNFPIX.PIXLEITURA), String.Empty, i.entidadeNFPIX.PIXLEITURA))) Then

                                                    ' Invoices billed through one fixed bank code are
                                                    ' exempt; for any other code, a missing PIX stops
                                                    ' the run.
                                                    If strRAZAO_BAN <> "104" Then
                                                        ' lDeleteTempAll receives whatever
                                                        ' istrUsuarioGeradorFatura holds at this point,
                                                        ' because this run's identifier is only assigned
                                                        ' after the check.
                                                        Call lDeleteTempAll(istrUsuarioGeradorFatura)

                                                        MessageBox.Show($"A fatura - {CDbl(IIf(IsDBNull(i.NUMNF), 0, i.NUMNF))} - Zona - {VB6.Format(IIf(IsDBNull(i.ZONA), "0", i.ZONA), "000")} - Livro {VB6.Format(IIf(IsDBNull(i.LIVRO), "0", i.LIVRO), "00")} - Conta {VB6.Format(IIf(IsDBNull(i.CONTA), "0", i.CONTA), "000000")} - não contem o pix, favor gerar.", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                                        System.Windows.Forms.Application.DoEvents()
                                                        Me.frmImpFaturas.lblInfo.Text = " "
                                                        Me.frmImpFaturas.lblInfo.Refresh()

                                                        ' Leaves the method at the first invoice without
                                                        ' PIX, so no later invoice is checked and nothing is
                                                        ' generated.
                                                        Exit Sub

                                                    End If

                                                End If

                                            End If

                                        End If

                                    End If

                                End If

                            Next


                            System.Windows.Forms.Application.DoEvents()
                            Me.frmImpFaturas.lblInfo.Text = " "
                            Me.frmImpFaturas.lblInfo.Refresh()

                        End If
                    End If

                    ' The identifier is created only when invoices exist; an empty result goes
                    ' straight to the message at the end of this branch.
                    If listResultadoFaturas.Count <> 0 Then

                        If strLocalProjeto.ToUpper = "API" Then
                            istrUsuarioGeradorFatura = String.Empty

                            ' API mode takes its identifier from the class field
                            ' strUsuarioGeradorFaturaAPI.
                            istrUsuarioGeradorFatura = strUsuarioGeradorFaturaAPI

                        ElseIf strLocalProjeto.ToUpper = "FORM" Then

                            Me.frmImpFaturas.strUsuarioGeradorFatura = String.Empty


                            ' Form identifier: login, day, month and year run together, then hour,
                            ' minute, second and millisecond, separated by underscores and
                            ' unpadded. It is kept both on the form and in
                            ' istrUsuarioGeradorFatura, so printing and cleanup refer to the same
                            ' rows.
                            Me.frmImpFaturas.strUsuarioGeradorFatura = String.Format("{0}_{1}_{2}{3}_{4}_{5}_{6}_{7}", vUsuario.LOGIN, Date.Now.Day.ToString(), Date.Now.Month.ToString(), Date.Now.Year.ToString(), Date.Now.Hour.ToString(), Date.Now.Minute.ToString(), Date.Now.Second.ToString(), Date.Now.Millisecond.ToString())

                            istrUsuarioGeradorFatura = String.Empty

                            istrUsuarioGeradorFatura = Me.frmImpFaturas.strUsuarioGeradorFatura


                            Me.frmImpFaturas.lblInfo.Text = "Aguarde, limpando dados temporários..."
                            Me.frmImpFaturas.lblInfo.Refresh()
                            System.Windows.Forms.Application.DoEvents()

                            Me.frmImpFaturas.lblInfo.Text = "Aguarde, gerando as faturas..."
                            Me.frmImpFaturas.lblInfo.Refresh()
                            System.Windows.Forms.Application.DoEvents()
                            ' Progress starts with the invoice count; each processed invoice later
                            ' calls BarraProgresso with 1 and 0.
                            Call BarraProgresso(Me.frmImpFaturas.ProgressBar, Me.frmImpFaturas.lblPerc, Me.frmImpFaturas.lblInfo, 0, listResultadoFaturas.Count, "")

                        End If

                        ' One pass per invoice: read the row, rebuild consumptions, compose the
                        ' message, fill a missing hash and barcode, sum compensation, derive
                        ' consumption figures, fill entTempFatura, insert it, then finish it with
                        ' the barcode/PIX and masking steps.
                        For Each rs As entidadeNf In listResultadoFaturas

                            dblNumNf = IIf(IsDBNull(rs.NUMNF), 0, rs.NUMNF)
                            dblCFOP = IIf(IsDBNull(rs.CFOP), 0, rs.CFOP)
                            If Len(dblCFOP) >= 3 Then
                                dblCFOP = CDbl(dblCFOP) / 1000
                            End If

                            ' Zone 7, livro 3 and conta 345 become 007, 03 and 000345.
                            strZonaFat = VB6.Format(IIf(IsDBNull(rs.ZONA), "0", rs.ZONA), "000")
                            strLivroFat = VB6.Format(IIf(IsDBNull(rs.LIVRO), "0", rs.LIVRO), "00")
                            strContaFat = VB6.Format(IIf(IsDBNull(rs.CONTA), "0", rs.CONTA), "000000")
                            strRota = IIf(IsDBNull(rs.ROTA), "0", rs.ROTA)

                            ' Null ids fall back to the text 0, converted to Integer by the
                            ' assignment.
                            intUnid_Id = IIf(IsDBNull(rs.UNID_ID), "0", rs.UNID_ID)
                            intCons_Id = IIf(IsDBNull(rs.CONS_ID), "0", rs.CONS_ID)


                            If strLocalProjeto.ToUpper = "API" Then
                                ' RefazConsumos runs before MaiorMenorMediaConsumos for the same
                                ' unit. API mode passes the current month and form mode the picked
                                ' month, never the invoice's own MESANO.
                                Call RefazConsumos(intCons_Id, intUnid_Id, strZonaFat, strLivroFat, strContaFat, VB6.Format(Date.Now.ToShortDateString, "mm/yyyy"))

                            ElseIf strLocalProjeto.ToUpper = "FORM" Then

                                Call RefazConsumos(intCons_Id, intUnid_Id, strZonaFat, strLivroFat, strContaFat, VB6.Format(Me.frmImpFaturas.dtpMesAno.Value, "mm/yyyy"))

                            End If


                            dblValorTotal = IIf(IsDBNull(rs.VALORTOT), 0, rs.VALORTOT)
                            dblValorLiquido = IIf(IsDBNull(rs.VALORLIQ), 0, rs.VALORLIQ)
                            ' A null class becomes 0000. The padded code is parsed back with CInt
                            ' for BuscaBandeira and cut with Left for the message rules.
                            strCodClas = VB6.Format(IIf(IsDBNull(rs.CODCLAS), "0", rs.CODCLAS), "0000")

                            ' BuscaBandeira receives the first day of the selected period, built
                            ' from 01/ plus MM/yyyy, not the reading dates.
                            intTipoClasse = BuscaBandeira(CDate("01/" & strMesAno), datDataEmissaoBandeira, CInt(strCodClas))

                            ' Null dates default to 1900-01-01 through implicit string-to-Date
                            ' conversion and reach the temporary row formatted yyyy-MM-dd.
                            datDataVenc = IIf(IsDBNull(rs.DATAVENC), "1900-01-01", rs.DATAVENC)

                            strBanIdent = IIf(IsDBNull(rs.BANIDENT), "", rs.BANIDENT)
                            strBanco_Fatur = IIf(IsDBNull(rs.BANCO_FATUR), "", rs.BANCO_FATUR)

                            strMesAnoFat = IIf(IsDBNull(rs.MESANO), "", rs.MESANO)

                            intMesAnoRef = IIf(IsDBNull(rs.MESANO_REF), 0, rs.MESANO_REF)

                            datDataApr = IIf(IsDBNull(rs.DATAAPR), "1900-01-01", rs.DATAAPR)
                            datDataEm = IIf(IsDBNull(rs.DATAEM), "1900-01-01", rs.DATAEM)
                            datDataProxLeit = IIf(IsDBNull(rs.DATAPROXLEIT), "1900-01-01", rs.DATAPROXLEIT)
                            datDataLeit = IIf(IsDBNull(rs.DATALEIT), "1900-01-01", rs.DATALEIT)
                            datDataLeitAnt = IIf(IsDBNull(rs.DATALEITANT), "1900-01-01", rs.DATALEITANT)

                            ' Fallbacks when null: phase M, TA 01B100 and voltage 220; these
                            ' defaults are written to the temporary row as they are.
                            strFase = Trim(IIf(IsDBNull(rs.FASE), "M", rs.FASE))
                            strTa = Trim(IIf(IsDBNull(rs.TA), "01B100", rs.TA))
                            strTensao = Trim(IIf(IsDBNull(rs.TENSAO), "220", rs.TENSAO))
                            strCodHash = Trim(IIf(IsDBNull(rs.CODHASH), "", rs.CODHASH))
                            strItensServ = Trim(IIf(IsDBNull(rs.ITENSSERV), "", rs.ITENSSERV))
                            strItensImp = Trim(IIf(IsDBNull(rs.ITENSIMP), "", rs.ITENSIMP))
                            ' A null NSU becomes 0, which leaves the NSU line out of the message.
                            intNsu = IIf(IsDBNull(rs.NSU), "0", rs.NSU)
                            strMensagemBandeira = Trim(IIf(IsDBNull(rs.MENSAGEM_BANDEIRA), "", rs.MENSAGEM_BANDEIRA))

                            shtIrrigante_Aquicultura = IIf(IsDBNull(rs.IRRIGACAO_AQUICULTURA), "0", rs.IRRIGACAO_AQUICULTURA)
                            microgeracao = IIf(IsDBNull(rs.MICRO_GERACAO), "0", rs.MICRO_GERACAO)

                            ' Cleared per invoice so one invoice's footer never carries into the
                            ' next.
                            COLPARC1391 = ""

                            ' Computed from the invoice number and the invoice's own MESANO.
                            strDecursoPrazo = fRetornaDecursoPrazo(dblNumNf, strMesAnoFat)

                            'Inclusão Mensagem Via unica

                            strMsg = fRetornaMensagem(strMesAno)
                            ' A result of -1 or a blank result from fRetornaMensagem both mean no
                            ' general message.
                            If Len(Trim(strMsg)) = 0 Or strMsg = "-1" Then strMsg = ""
                            ' Class codes starting with 9 get the social tariff text, but only for
                            ' a fixed set of six periods.
                            If Left(strCodClas, 1) = "9" Then
                                ' Filling astrMesAno here changes the parameter for all remaining
                                ' invoices and for the period passed later to
                                ' VerificaCriaTempItemFatura.
                                If Len(Trim(astrMesAno)) = 0 Then astrMesAno = strMesAno
                                'Ajuste para constar apenas um exercicio de TSEE
                                If astrMesAno = "09/2010" Or astrMesAno = "10/2010" Or astrMesAno = "11/2010" Or astrMesAno = "12/2010" Or astrMesAno = "01/2011" Or astrMesAno = "02/2011" Then
                                    ' Six text lines joined with CR LF; the last one ends with
                                    ' gstrEmpresa_Sigla instead of a line break.
                                    COLPARC1391 = COLPARC1391 & "TARIFA SOCIAL DE ENERGIA ELETRICA PARA TODAS AS" & Chr(13) + Chr(10)
                                    COLPARC1391 = COLPARC1391 & "FAMILIAS QUE ESTEJAM INSCRITAS NO CADASTRO UNICO" & Chr(13) + Chr(10)
                                    COLPARC1391 = COLPARC1391 & "DE PROGRAMAS SOCIAIS, E SEUS MORADORES QUE" & Chr(13) + Chr(10)
                                    COLPARC1391 = COLPARC1391 & "RECEBAM BENEFICIOS DE PRESTACAO DA ASSISTENCIA" & Chr(13) + Chr(10)
                                    COLPARC1391 = COLPARC1391 & "SOCIAL CONFORME LEI Nº 12.212 DE 2010." & Chr(13) + Chr(10)
                                    COLPARC1391 = COLPARC1391 & "QUALQUER DUVIDA, FAVOR DIRIGIR-SE A " & gstrEmpresa_Sigla & "."
                                End If
                            End If


                            If strLocalProjeto.ToUpper = "API" Then

                                ' The low-income message is looked up first. For class codes whose
                                ' first two digits are 51 to 57 or 72, it is replaced by the
                                ' registration-review message. For 5301 the prefix 53 is in range;
                                ' for 0520 the prefix is 05, which is not.
                                msgRevCadastral = Trim(GetMsgBaixaRenda(CInt(VB6.Format(Date.Now.ToShortDateString, "yyyyMM")), strZonaFat, strLivroFat, strContaFat, datDataUltimoLancamento))

                                If (CDbl(Left(strCodClas, 2)) >= 51 And CDbl(Left(strCodClas, 2)) <= 57) Or CDbl(Left(strCodClas, 2)) = 72 Then
                                    msgRevCadastral = Trim(GetMsgRevCadastral(CInt(VB6.Format(Date.Now.ToShortDateString, "yyyyMM")), strZonaFat, strLivroFat, strContaFat, datDataUltimoLancamento))
                                End If

                            ElseIf strLocalProjeto.ToUpper = "FORM" Then

                                msgRevCadastral = Trim(GetMsgBaixaRenda(CInt(VB6.Format(Me.frmImpFaturas.dtpMesAno.Value, "yyyyMM")), strZonaFat, strLivroFat, strContaFat, datDataUltimoLancamento))

                                If (CDbl(Left(strCodClas, 2)) >= 51 And CDbl(Left(strCodClas, 2)) <= 57) Or CDbl(Left(strCodClas, 2)) = 72 Then
                                    msgRevCadastral = Trim(GetMsgRevCadastral(CInt(VB6.Format(Me.frmImpFaturas.dtpMesAno.Value, "yyyyMM")), strZonaFat, strLivroFat, strContaFat, datDataUltimoLancamento))
                                End If

                            End If

                            ' A non-empty message replaces the social tariff footer. The six
                            ' 90-character slices are joined with nothing between them, so the
                            ' result is simply the first 540 characters.
                            If msgRevCadastral <> "" Then
                                COLPARC1391 = ""

                                COLPARC1391 = COLPARC1391 & Mid(msgRevCadastral, 1, 90)
                                COLPARC1391 = COLPARC1391 & Mid(msgRevCadastral, 91, 90)
                                COLPARC1391 = COLPARC1391 & Mid(msgRevCadastral, 181, 90)
                                COLPARC1391 = COLPARC1391 & Mid(msgRevCadastral, 271, 90)
                                COLPARC1391 = COLPARC1391 & Mid(msgRevCadastral, 361, 90)
                                COLPARC1391 = COLPARC1391 & Mid(msgRevCadastral, 451, 90)

                            End If

                            If strLocalProjeto.ToUpper = "FORM" Then

                                ' With the tariff-adjustment option checked, a non-empty result of
                                ' GetMensagemTarifaAjuste for group B, the class and the reading
                                ' window replaces any footer chosen above.
                                If Me.frmImpFaturas.chkMsgTarAjuste.CheckState = CheckState.Checked Then

                                    strBR = GetMensagemTarifaAjuste(istrGrupo, strCodClas, datDataLeitAnt, datDataLeit)

                                    If strBR <> "" Then
                                        COLPARC1391 = ""

                                        COLPARC1391 = COLPARC1391 & Mid(strBR, 1, 90)
                                        COLPARC1391 = COLPARC1391 & Mid(strBR, 91, 90)
                                        COLPARC1391 = COLPARC1391 & Mid(strBR, 181, 90)
                                        COLPARC1391 = COLPARC1391 & Mid(strBR, 271, 90)
                                        COLPARC1391 = COLPARC1391 & Mid(strBR, 361, 90)
                                        COLPARC1391 = COLPARC1391 & Mid(strBR, 451, 90)

                                    End If

                                End If

                            End If

                            ' The heading depends only on aintSegVia: 1 and 2 add a first line,
                            ' and any other value adds none. The NSU is padded to ten digits, so
                            ' 1234 prints as NSU: 0000001234. The footer follows when non-blank;
                            ' otherwise the general message does.
                            If aintSegVia = 1 Then

                                strMensagem = "SEGUNDA VIA" & Chr(13) + Chr(10) & IIf(intNsu > 0, "NSU: " & VB6.Format(intNsu, "0000000000") & Chr(13) + Chr(10), "") & IIf(Trim(COLPARC1391) <> "", COLPARC1391, strMsg)

                            ElseIf aintSegVia = 2 Then

                                strMensagem = "DEMONSTRATIVO DA FATURA, SEM VALOR FISCAL" & Chr(13) + Chr(10) & IIf(intNsu > 0, "NSU: " & VB6.Format(intNsu, "0000000000") & Chr(13) + Chr(10), "") & IIf(Trim(COLPARC1391) <> "", COLPARC1391, strMsg)

                            Else

                                strMensagem = IIf(intNsu > 0, "NSU: " & VB6.Format(intNsu, "0000000000") & Chr(13) + Chr(10), "") & IIf(Trim(COLPARC1391) <> "", COLPARC1391, strMsg)

                            End If

                            If strLocalProjeto.ToUpper = "FORM" Then

                                ' Either the print form's or the e-mail form's quitação box
                                ' enables this text. The year passed is the first four digits of
                                ' MESANO_REF minus one, so a reference yyyyMM asks about the year
                                ' before yyyy.
                                If Me.frmImpFaturas.chkQuitacaoDebito.CheckState = CheckState.Checked Or Me.frmEnvioFaturaEmail_v2.chkQuitacaoDebito.CheckState = CheckState.Checked Then
                                    strMensagem = strMensagem & Chr(13) + Chr(10) & VerificaQuitacaoDebito(intCons_Id, CDbl(Left(intMesAnoRef, 4)) - 1, strZonaFat, strLivroFat, strContaFat)
                                End If


                            End If

                            ' The unit's ORDEM_JUDICIAL flag decides whether the configured order
                            ' text is appended.
                            contem_msg_reaviso = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.ORDEM_JUDICIAL), "", rs.entidadeUCFATURAMENTO.ORDEM_JUDICIAL))

                            If contem_msg_reaviso = "S" Then

                                ' Appended after a blank line so it stands apart from the rest of
                                ' the message.
                                strMensagem = strMensagem & Chr(13) + Chr(10) & Chr(13) + Chr(10) & strMsgRevCadastral

                            End If


                            ' The pairing is crossed: strCodigoBarra is read from CODBARRA_IMAGEM
                            ' and strLinhaDigitavel from CODBARRA. This matches how the two are
                            ' written back after generation and swapped below.
                            strCodigoBarra = Trim(IIf(IsDBNull(rs.CODBARRA_IMAGEM), "", rs.CODBARRA_IMAGEM))
                            strDVCodigoBarra = Trim(IIf(IsDBNull(rs.DVCODBARRA), "", rs.DVCODBARRA))    'DV CODIGO DE BARRAS
                            strLinhaDigitavel = Trim(IIf(IsDBNull(rs.CODBARRA), "", rs.CODBARRA))
                            strRegiao = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.REGIAO), "U", rs.entidadeUCFATURAMENTO.REGIAO))

                            strDescClasse = Trim(IIf(IsDBNull(rs.entidadeCLASSE.DESCRICAO), "", rs.entidadeCLASSE.DESCRICAO))

                            strNum_Med = Trim(IIf(IsDBNull(rs.NUM_MED), "", rs.NUM_MED))

                            ' A null meter constant becomes 0.
                            dblConstMed = IIf(IsDBNull(rs.CONST_MED), "0", rs.CONST_MED)
                            strFlgSt = Trim(IIf(IsDBNull(rs.FLGST), "", rs.FLGST))


                            strCanceladaMesAno = IIf(IsDBNull(rs.CANCELADA_MESANO), "", rs.CANCELADA_MESANO)
                            ' Kept as text; null becomes 0, so the later CDbl comparison with zero
                            ' holds for it.
                            strCanceladaNumNf = IIf(IsDBNull(rs.CANCELADA_NUMNF), 0, rs.CANCELADA_NUMNF)

                            ' CPF_CNPJ, INSC and RG come from the consumer record. The unmasked
                            ' document is written first and masked only after the insert.
                            strCpfCnpj = Trim(IIf(IsDBNull(rs.entidadeCONSUM.CPF_CNPJ), "", rs.entidadeCONSUM.CPF_CNPJ))
                            strInsc = Trim(IIf(IsDBNull(rs.entidadeCONSUM.INSC), "", rs.entidadeCONSUM.INSC))


                            strRg = Trim(IIf(IsDBNull(rs.entidadeCONSUM.RG), "", rs.entidadeCONSUM.RG))
                            strAgenc = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.AGENC), "", rs.entidadeUCFATURAMENTO.AGENC))
                            strC_C = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.CC), "", rs.entidadeUCFATURAMENTO.CC))

                            strNomeCons = Trim(IIf(IsDBNull(rs.entidadeCONSUM.NOME), "", rs.entidadeCONSUM.NOME))

                            strCidade = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.CIDADE), "", rs.entidadeUCFATURAMENTO.CIDADE))
                            strDistrito = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.DISTRITO), "", rs.entidadeUCFATURAMENTO.DISTRITO))
                            strBairro = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.BAIRRO), "", rs.entidadeUCFATURAMENTO.BAIRRO))
                            strRua = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.END), "", rs.entidadeUCFATURAMENTO.END))
                            strNumero = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.NUMERO), "", rs.entidadeUCFATURAMENTO.NUMERO))
                            strComplemento = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.COMPLEMENT), "", rs.entidadeUCFATURAMENTO.COMPLEMENT))
                            strCep = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.CEP), "", rs.entidadeUCFATURAMENTO.CEP))
                            strUf = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.UF), "", rs.entidadeUCFATURAMENTO.UF))
                            strLote = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.LOTE), "", rs.entidadeUCFATURAMENTO.LOTE))
                            strQuadra = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.QUADRA), "", rs.entidadeUCFATURAMENTO.QUADRA))

                            ' ENTREGA flag and delivery address; empty text fields are later
                            ' written as a single space.
                            entrega = IIf(IsDBNull(rs.entidadeUCFATURAMENTO.ENTREGA), "0", rs.entidadeUCFATURAMENTO.ENTREGA)
                            cid_ent = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.CID_ENTREGA), "", rs.entidadeUCFATURAMENTO.CID_ENTREGA))
                            dis_ent = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.DIS_ENTREGA), "", rs.entidadeUCFATURAMENTO.DIS_ENTREGA))
                            bai_ent = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.BAI_ENTREGA), "", rs.entidadeUCFATURAMENTO.BAI_ENTREGA))
                            end_ent = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.END_ENTREGA), "", rs.entidadeUCFATURAMENTO.END_ENTREGA))
                            num_ent = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.NUM_ENTREGA), "", rs.entidadeUCFATURAMENTO.NUM_ENTREGA))
                            compl_ent = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.COMPL_ENTREGA), "", rs.entidadeUCFATURAMENTO.COMPL_ENTREGA))
                            cep_ent = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.CEP_ENTREGA), "", rs.entidadeUCFATURAMENTO.CEP_ENTREGA))
                            uf_ent = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.UF_ENTREGA), "", rs.entidadeUCFATURAMENTO.UF_ENTREGA))
                            lot_ent = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.LOT_ENTREGA), "", rs.entidadeUCFATURAMENTO.LOT_ENTREGA))
                            qua_ent = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.QUA_ENTREGA), "", rs.entidadeUCFATURAMENTO.QUA_ENTREGA))
                            grupo = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.GRUPO), "", rs.entidadeUCFATURAMENTO.GRUPO))

                            trf_id = IIf(IsDBNull(rs.entidadeUCFATURAMENTO.UNID_ID), "0", rs.entidadeUCFATURAMENTO.UNID_ID)
                            ' The unit's CONS_ID, compared with the invoice's CONS_ID to decide
                            ' whether CGC replaces CPF_CNPJ as the printed document.
                            intUnid_Id_Cons = IIf(IsDBNull(rs.entidadeUCFATURAMENTO.CONS_ID), "0", rs.entidadeUCFATURAMENTO.CONS_ID)

                            strNome_Cliente = Trim(IIf(IsDBNull(rs.entidadeCONSUM.NOME), "", rs.entidadeCONSUM.NOME))
                            strNome_Cliente_Cpfe = Trim(IIf(IsDBNull(rs.entidadeCONSUM.NOME_CONJUGE), "", rs.entidadeCONSUM.NOME_CONJUGE))

                            conjuge = rs.entidadeUCFATURAMENTO.CONJUGE_FATURA

                            'pega a sequencia
                            intSeq = System.Convert.ToInt32(Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.SEQUENCIA), "0", rs.entidadeUCFATURAMENTO.SEQUENCIA)))

                            'pega info da micro geracao e micro geracao distribuida

                            dblMicroGeracao = CInt(IIf(IsDBNull(rs.MICRO_GERACAO), "0", rs.MICRO_GERACAO))
                            ' Both flags go through CInt. Any non-null value other than 1 on both
                            ' leaves the reverse-energy items unread.
                            dblMicroGeracaoDistri = CInt(IIf(IsDBNull(rs.MICRO_GERACAO_DISTRIBUIDA), "0", rs.MICRO_GERACAO_DISTRIBUIDA))


                            ' Without the CONJUGE_FATURA flag, the spouse name is blanked and
                            ' later written as a single space.
                            If conjuge = 0 Then
                                strNome_Cliente_Cpfe = ""
                            End If

                            'pega os codigos de barra
                            If strLocalProjeto.ToUpper = "API" Then

                                ' API mode regenerates the hash when CODHASH is 0 or blank and
                                ' stores it back in nf.
                                If strCodHash = "0" Or Trim(strCodHash) = "" Then

                                    dblValor0302030001 = BuscaVlrItem(strItensServ, "0302030001")

                                    dblValor0302030009 = BuscaVlrItem(strItensServ, "0302030009")

                                    ' Hash input layout: document number in 14 positions and
                                    ' invoice number in 9, then three amounts in 12 positions
                                    ' each, every piece prepared by PreparaCampo.
                                    strCodHash = PreparaCampo(strCpfCnpj, 0, 14, 0)
                                    strCodHash = strCodHash & PreparaCampo(Str(dblNumNf), 0, 9, "0")
                                    ' Amounts become digits only: rounded to 2 places, formatted
                                    ' with standard, then stripped of commas and dots. So 1234.5
                                    ' becomes 1,234.50 or 1.234,50 and then 123450, the value in
                                    ' cents whatever the separators are.
                                    strCodHash = strCodHash & PreparaCampo(Str(CDbl(Replace(Replace(Format(Arredondar(dblValorLiquido, 2), "standard"), ",", ""), ".", ""))), 0, 12, "0")
                                    strCodHash = strCodHash & PreparaCampo(Str(CDbl(Replace(Replace(Format(Arredondar(dblValor0302030001, 2), "standard"), ",", ""), ".", ""))), 0, 12, "0")
                                    strCodHash = strCodHash & PreparaCampo(Str(CDbl(Replace(Replace(Format(Arredondar(dblValor0302030009, 2), "standard"), ",", ""), ".", ""))), 0, 12, "0")

                                    ' The concatenated text is replaced by the result of MD5_hash,
                                    ' which becomes both the printed code and the stored CODHASH.
                                    strCodHash = MD5_hash(strCodHash)

                                    ' NUMNF and MESANO_REF identify the invoice for
                                    ' Update_CodHash.
                                    entFaturas.CODHASH = strCodHash
                                    entFaturas.NUMNF = dblNumNf
                                    entFaturas.MESANO_REF = intMesAnoRef

                                    repFaturas.Update_CodHash(entFaturas)

                                End If

                                ' Barcodes are generated when the stored value is empty or 0.
                                If Len(strCodigoBarra) = 0 Or strCodigoBarra = "0" Then
                                    ' An empty billing bank code is passed as 0 to
                                    ' fRetornaBancoImpFat; any other text must parse as Long.
                                    strBanco = fRetornaBancoImpFat(If(strBanco_Fatur = "", 0, CLng(strBanco_Fatur)))
                                    ' MontaCodBarras receives the invoice number, MESANO, net
                                    ' value, identification, due date and bank, and fills the
                                    ' three barcode variables passed to it.
                                    Call MontaCodBarras(dblNumNf, strMesAnoFat, dblValorLiquido, strZonaFat, strLivroFat, strContaFat, strCodigoBarra, strDVCodigoBarra, datDataVenc, strLinhaDigitavel, strBanco)

                                    ' Stored crosswise: CODBARRA gets strCodigoBarra and
                                    ' CODBARRA_IMAGEM gets strLinhaDigitavel.
                                    entFaturas.CODBARRA = strCodigoBarra
                                    entFaturas.DVCODBARRA = strDVCodigoBarra
                                    entFaturas.NUMNF = dblNumNf
                                    entFaturas.MESANO_REF = intMesAnoRef
                                    entFaturas.CODBARRA_IMAGEM = strLinhaDigitavel

                                    repFaturas.Update_CodBarras(entFaturas)

                                    ' Swapping the two values leaves the variables as they would
                                    ' be after reading the just-saved row: strCodigoBarra matches
                                    ' CODBARRA_IMAGEM and strLinhaDigitavel matches CODBARRA.
                                    ' Fresh and stored barcodes therefore reach the temporary row
                                    ' the same way.
                                    dblTrocaCodBarra = strCodigoBarra
                                    dblTrocaLinhaDigitavel = strLinhaDigitavel

                                    strCodigoBarra = dblTrocaLinhaDigitavel
                                    strLinhaDigitavel = dblTrocaCodBarra
                                End If


                            ElseIf strLocalProjeto.ToUpper = "FORM" Then

                                ' Form mode regenerates the hash only when the nftransicao
                                ' checkbox is unchecked.
                                If (strCodHash = "0" Or Trim(strCodHash) = "") And Me.frmImpFaturas.chkNfTrans.CheckState = CheckState.Unchecked Then

                                    dblValor0302030001 = BuscaVlrItem(strItensServ, "0302030001")

                                    dblValor0302030009 = BuscaVlrItem(strItensServ, "0302030009")

                                    strCodHash = PreparaCampo(strCpfCnpj, 0, 14, 0)
                                    strCodHash = strCodHash & PreparaCampo(Str(dblNumNf), 0, 9, "0")
                                    strCodHash = strCodHash & PreparaCampo(Str(CDbl(Replace(Replace(Format(Arredondar(dblValorLiquido, 2), "standard"), ",", ""), ".", ""))), 0, 12, "0")
                                    strCodHash = strCodHash & PreparaCampo(Str(CDbl(Replace(Replace(Format(Arredondar(dblValor0302030001, 2), "standard"), ",", ""), ".", ""))), 0, 12, "0")
                                    strCodHash = strCodHash & PreparaCampo(Str(CDbl(Replace(Replace(Format(Arredondar(dblValor0302030009, 2), "standard"), ",", ""), ".", ""))), 0, 12, "0")

                                    strCodHash = MD5_hash(strCodHash)

                                    entFaturas.CODHASH = strCodHash
                                    entFaturas.NUMNF = dblNumNf
                                    entFaturas.MESANO_REF = intMesAnoRef

                                    repFaturas.Update_CodHash(entFaturas)

                                End If

                                ' Same generation in form mode, again only with the nftransicao
                                ' checkbox unchecked.
                                If (Len(strCodigoBarra) = 0 And Me.frmImpFaturas.chkNfTrans.CheckState = CheckState.Unchecked) Or (strCodigoBarra = "0" And Me.frmImpFaturas.chkNfTrans.CheckState = CheckState.Unchecked) Then
                                    strBanco = fRetornaBancoImpFat(If(strBanco_Fatur = "", 0, CLng(strBanco_Fatur)))
                                    Call MontaCodBarras(dblNumNf, strMesAnoFat, dblValorLiquido, strZonaFat, strLivroFat, strContaFat, strCodigoBarra, strDVCodigoBarra, datDataVenc, strLinhaDigitavel, strBanco)

                                    entFaturas.CODBARRA = strCodigoBarra
                                    entFaturas.DVCODBARRA = strDVCodigoBarra
                                    entFaturas.NUMNF = dblNumNf
                                    entFaturas.MESANO_REF = intMesAnoRef
                                    entFaturas.CODBARRA_IMAGEM = strLinhaDigitavel

                                    repFaturas.Update_CodBarras(entFaturas)

                                    dblTrocaCodBarra = strCodigoBarra
                                    dblTrocaLinhaDigitavel = strLinhaDigitavel

                                    strCodigoBarra = dblTrocaLinhaDigitavel
                                    strLinhaDigitavel = dblTrocaCodBarra
                                End If


                            End If


                            ' The compensation balance is looked up only for invoices with
                            ' MICRO_GERACAO 1.
                            If microgeracao = 1 Then


                                entGDCompensacao.ZONA = strZonaFat
                                entGDCompensacao.LIVRO = strLivroFat
                                entGDCompensacao.CONTA = strContaFat
                                entGDCompensacao.CONS_ID = intCons_Id
                                entGDCompensacao.UNID_ID = intUnid_Id


                                ' Rows are selected by zone, livro, conta, consumer and unit.
                                Dim listResultadoGDCompensacao As Object = repGDCompensacao.Select(entGDCompensacao)


                                If listResultadoGDCompensacao.Count <> 0 Then

                                    dblSaldoAcumulado = 0

                                    For Each r As entidadeGDCompensacao In listResultadoGDCompensacao

                                        ' Null balances count as zero; balances of 120 and 35.5
                                        ' sum to 155.5.
                                        dblSaldoAcumulado = dblSaldoAcumulado + IIf(IsDBNull(r.SALDO_ATUAL), 0, r.SALDO_ATUAL)

                                    Next

                                Else

                                    dblSaldoAcumulado = Convert.ToDouble("0")

                                End If

                            Else

                                dblSaldoAcumulado = Convert.ToDouble("0")

                            End If

                            ' Consumer-level copies; strCgc, strInscCons and strRgCons feed the
                            ' document and INSC fields.
                            strCepCons = Trim(IIf(IsDBNull(rs.entidadeCONSUM.CEP), "", rs.entidadeCONSUM.CEP))
                            strUfCons = Trim(IIf(IsDBNull(rs.entidadeCONSUM.UF), "", rs.entidadeCONSUM.UF))
                            strCgc = Trim(IIf(IsDBNull(rs.entidadeCONSUM.CGC), "", rs.entidadeCONSUM.CGC))
                            strInscCons = Trim(IIf(IsDBNull(rs.entidadeCONSUM.INSC), "", rs.entidadeCONSUM.INSC))
                            strRgCons = Trim(IIf(IsDBNull(rs.entidadeCONSUM.RG), "", rs.entidadeCONSUM.RG))

                            ' A null MATRICULA becomes 0 before CInt.
                            intMatricula = CInt(Trim(IIf(IsDBNull(rs.entidadeCONSUM.MATRICULA), 0, rs.entidadeCONSUM.MATRICULA)))

                            ' After the loop only the last invoice's value matters, where it gates
                            ' lUpdate_1.
                            intFatura_Final = CInt(Trim(IIf(IsDBNull(rs.FATURA_FINAL), 0, rs.FATURA_FINAL)))


                            ' TARIFA_BRANCA 1 adds the three per-period consumptions to the
                            ' consumption value and the faturado kWh below.
                            intTarifaBranca = IIf(IsDBNull(rs.TARIFA_BRANCA), 0, rs.TARIFA_BRANCA)

                            dblLeit_Anter_Ponta = BuscaValorItem(strItensServ, "0302990061")
                            dblLeit_Atual_Ponta = BuscaValorItem(strItensServ, "0302990062")

                            dblLeit_Anter_Inter = BuscaValorItem(strItensServ, "0302990063")
                            dblLeit_Atual_Inter = BuscaValorItem(strItensServ, "0302990064")

                            dblLeit_Anter_ForaP = BuscaValorItem(strItensServ, "0302990065")
                            dblLeit_Atual_ForaP = BuscaValorItem(strItensServ, "0302990066")


                            dblResiduo_Ponta = BuscaValorItem(strItensServ, "0302990067")
                            dblResiduo_Inter = BuscaValorItem(strItensServ, "0302990068")
                            dblResiduo_ForaP = BuscaValorItem(strItensServ, "0302990069")

                            dblConsumo_Ponta = BuscaValorItem(strItensServ, "0302010190")
                            dblConsumo_Inter = BuscaValorItem(strItensServ, "0302010290")
                            dblConsumo_ForaP = BuscaValorItem(strItensServ, "0302010390")
                            'Fim do cupom fiscal

                            dblAtualKwh = BuscaVlrItem(strItensServ, "0302990039")
                            ' Current reading, previous reading and faturado kWh, each taken from
                            ' its item code.
                            dblAnteriorKwh = BuscaVlrItem(strItensServ, "0302990040")
                            dblKwhF = BuscaVlrItem(strItensServ, "030201009")

                            ' The residue is added to the read consumption in every case below.
                            dblConsResiduo = BuscaVlrItem(strItensServ, "0302020998")

                            ' With no previous reading but a residue, the read value is the
                            ' current reading plus the residue.
                            If dblConsResiduo > 0 And dblAnteriorKwh = 0 Then
                                dblKwh_Lido = BuscaVlrItem(strItensServ, "0302990039") + BuscaVlrItem(strItensServ, "0302020998")
                            Else
                                If dblAnteriorKwh > dblAtualKwh Then
                                    ' Meter rollover: the counter is taken to have as many digits
                                    ' as the previous reading. With previous 9950, current 30 and
                                    ' residue 0, four digits give 9999, and 9999 − 9950 + 1 + 30 =
                                    ' 80.
                                    Dim dblMaxContador As Integer = CInt((10 ^ dblAnteriorKwh.ToString().Length) - 1)
                                    dblKwh_Lido = dblMaxContador - dblAnteriorKwh + 1 + dblAtualKwh + dblConsResiduo

                                Else
                                    ' Normal case: current − previous + residue; for example, 1250
                                    ' − 1100 + 5 = 155.
                                    dblKwh_Lido = dblAtualKwh - dblAnteriorKwh + dblConsResiduo
                                End If
                            End If

                            ' A negative result is turned positive.
                            If dblKwh_Lido < 0 Then
                                dblKwh_Lido = dblKwh_Lido * (-1)
                            End If

                            dblValorConsumo = BuscaVlrItem(strItensServ, "030202009")

                            ' The white-tariff periods add to both value and kWh, which also
                            ' raises the per-day averages computed next.
                            If intTarifaBranca = 1 Then
                                dblValorConsumo = dblValorConsumo + dblConsumo_Ponta + dblConsumo_Inter + dblConsumo_ForaP
                                dblKwhF = dblKwhF + dblConsumo_Ponta + dblConsumo_Inter + dblConsumo_ForaP
                            End If

                            ' Days between the previous and current reading dates.
                            intDias = DateDiff(DateInterval.Day, datDataLeitAnt, datDataLeit)

                            ' Value per day is rounded to 2 places and kWh per day to 0. For
                            ' example, 150.00 over 30 days gives 5.00, and 245 kWh over 30 days is
                            ' about 8.17, which rounds to 8.
                            dblValorDia = Arredondar(dblValorConsumo / intDias, 2)
                            dblMediaConsumoDia = Arredondar((dblKwhF) / intDias, 0)
                            ' Receives the read kWh and fills the highest, lowest and average
                            ' consumption along with their months.
                            Call MaiorMenorMediaConsumos(intUnid_Id, intCons_Id, dblKwh_Lido, dblMaiorConsumo, dblMenorConsumo, dblMediaConsumo, strMesMaior, strMesMenor)


                            ' Reset per invoice because the values below are set only for
                            ' generating units.
                            dblLeit_Reverso_Atual = 0
                            dblLeit_Reverso_Anter = 0
                            dblKwh_Reverso_Rec = 0
                            dblKwh_Reverso_Fat = 0
                            dblKwh_Reverso_Res = 0
                            dblKwh_Reverso_Lid = 0
                            dblKwh_Enviado = 0
                            dblKwh_Saldo = 0

                            ' Either flag enables the reverse-energy items.
                            If dblMicroGeracao = 1 Or dblMicroGeracaoDistri = 1 Then


                                dblLeit_Reverso_Atual = BuscaVlrItem(strItensServ, "0302990049")
                                dblLeit_Reverso_Anter = BuscaVlrItem(strItensServ, "0302990050")

                                dblKwh_Reverso_Rec = BuscaVlrItem(strItensServ, "0302020991")
                                dblKwh_Reverso_Res = BuscaVlrItem(strItensServ, "0302020997")

                                ' Distributed generation reads the faturado reverse value and the
                                ' balance; the other generating case also reads the sent kWh.
                                If dblMicroGeracaoDistri = 1 Then

                                    ' Right 4 & Left 2 give yyyyMM as text. With a fixed six
                                    ' digits, text comparison orders periods correctly, so the
                                    ' selected period chooses between the two item codes at a
                                    ' fixed cut-off.
                                    If (Right(strMesAno, 4) & Left(strMesAno, 2)) >= "202301" Then


                                        dblKwh_Reverso_Fat = BuscaVlrItem(strItensServ, "0302020992")

                                    Else

                                        dblKwh_Reverso_Fat = BuscaVlrItem(strItensServ, "0302020995")


                                    End If

                                    dblKwh_Saldo = BuscaVlrItem(strItensServ, "0302020990")

                                Else

                                    ' This case compares the invoice's own MESANO_REF with the
                                    ' cut-off, whereas the distributed case compares the selected
                                    ' period.
                                    If intMesAnoRef >= "202301" Then


                                        dblKwh_Reverso_Fat = BuscaVlrItem(strItensServ, "0302020992")

                                    Else

                                        dblKwh_Reverso_Fat = BuscaVlrItem(strItensServ, "0302020995")


                                    End If

                                    dblKwh_Enviado = BuscaVlrItem(strItensServ, "0302021000")
                                    dblKwh_Saldo = BuscaVlrItem(strItensServ, "0302020990")

                                End If


                                ' The read reverse kWh is taken in both generating cases.
                                dblKwh_Reverso_Lid = BuscaVlrItem(strItensServ, "0302020996")

                            End If

                            'fatura irrigante

                            dblLeit_Irrigante_Atual = BuscaVlrItem(strItensServ, "0302990051")
                            ' Irrigation readings and kWh are copied as found, zero or not.
                            dblLeit_Irrigante_Anter = BuscaVlrItem(strItensServ, "0302990052")


                            dblkWh_Irrigante_Lido = BuscaVlrItem(strItensServ, "0302990053")
                            dblKwh_Irrigante_Fatur = BuscaVlrItem(strItensServ, "0302990054")


                            ' Tax values, later stored as BASEICMS, ALIQICMS and VLRICMS, the
                            ' second set ending in 1, and the PIS and COFINS triples.
                            dblValor0302030001 = BuscaVlrItem(strItensServ, "0302030001")
                            dblValor0302030002 = BuscaVlrItem(strItensServ, "0302030002")
                            dblValor0302030009 = BuscaVlrItem(strItensServ, "0302030009")
                            dblValor0302030003 = BuscaVlrItem(strItensServ, "0302030003")
                            ' The variable named for 0302030004 reads item 0302030013 and ends up
                            ' in ALIQICMS1; the code in the call is what counts.
                            dblValor0302030004 = BuscaVlrItem(strItensServ, "0302030013")
                            dblValor03020300010 = BuscaVlrItem(strItensServ, "0302030010")

                            dblValor03020330033 = BuscaVlrItem(strItensServ, "0302020033")
                            dblValor03029903033 = BuscaVlrItem(strItensServ, "0302990303")

                            dblValor030202009 = BuscaVlrItem(strItensServ, "0302020029")
                            dblValor03020330034 = BuscaVlrItem(strItensServ, "0302020034")
                            dblValor03029903034 = BuscaVlrItem(strItensServ, "0302990304")

                            dblValor030202010 = BuscaVlrItem(strItensServ, "0302020030")
                            ' Consumo tributado is the sum of four items, the same ones already
                            ' read into the consumption value (before white-tariff additions),
                            ' VLRICMS, VLRPIS and VLRCOFINS.
                            dblConsumoTributado = BuscaVlrItem(strItensServ, "030202009") + BuscaVlrItem(strItensServ, "0302030009") + BuscaVlrItem(strItensServ, "0302020029") + BuscaVlrItem(strItensServ, "0302020030")   'consulta esse valor para calculo do consumo tributado


                            dblValor0302030015 = BuscaVlrItem(strItensServ, "0302030015")
                            dblValor0302030014 = BuscaVlrItem(strItensServ, "0302030014")

                            dblDEC_META = BuscaVlrItem(strItensServ, "0302080101")
                            dblDEC_REA = BuscaVlrItem(strItensServ, "0302080001")
                            dblFEC_META = BuscaVlrItem(strItensServ, "0302080102")
                            dblFEC_REA = BuscaVlrItem(strItensServ, "0302080002")
                            dblDIC_META = BuscaVlrItem(strItensServ, "0302080103")
                            dblDIC_REA = BuscaVlrItem(strItensServ, "0302080003")
                            dblFIC_META = BuscaVlrItem(strItensServ, "0302080104")
                            dblFIC_REA = BuscaVlrItem(strItensServ, "0302080004")
                            dblDMIC = BuscaVlrItem(strItensServ, "0302080105")
                            dblDMIC_REA = BuscaVlrItem(strItensServ, "0302080005")
                            ' BuscaRefItem returns the item's reference text rather than its
                            ' value.
                            strRefDecFec = BuscaRefItem(strItensServ, "0302080099")

                            dblValor9090000004 = BuscaVlrItem(strItensServ, "9090000004")
                            dblValor9090000001 = BuscaVlrItem(strItensServ, "9090000001")
                            dblValor9090000003 = BuscaVlrItem(strItensServ, "9090000003")
                            dblValor9090000002 = BuscaVlrItem(strItensServ, "9090000002")


                            ' Compensation components are always zero in this routine and are
                            ' written as such.
                            dblComp_Energia = 0
                            dblComp_Transmissao = 0
                            dblComp_Distribuicao = 0
                            dblComp_EncargosSetoriais = 0

                            'pega o código de ocorrencia da fatura
                            strCodOcorrencia = BuscaRefItem(strItensServ, "90410000")

                            ' API mode keeps aintSegVia; the form writes 3 when the nftransicao
                            ' checkbox is checked.
                            If strLocalProjeto.ToUpper = "API" Then
                                entTempFatura.SEGVIA = aintSegVia
                            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                                entTempFatura.SEGVIA = IIf(Me.frmImpFaturas.chkNfTrans.CheckState = CheckState.Checked, 3, aintSegVia)
                            End If

                            ' Run identifier tagging this row, shared by every row of the run.
                            entTempFatura.NOMEMAQUINA = istrUsuarioGeradorFatura
                            entTempFatura.NUMNF = dblNumNf
                            entTempFatura.CFOP = dblCFOP
                            ' Most text fields are written as a single space instead of an empty
                            ' string; FLGST, CANCELADA_MESANO and the document fields are written
                            ' as they are.
                            entTempFatura.ZONA = IIf(String.IsNullOrEmpty(strZonaFat), " ", strZonaFat)
                            entTempFatura.LIVRO = IIf(String.IsNullOrEmpty(strLivroFat), " ", strLivroFat)
                            entTempFatura.CONTA = IIf(String.IsNullOrEmpty(strContaFat), " ", strContaFat)
                            entTempFatura.CONS_ID = intCons_Id
                            entTempFatura.UNID_ID = intUnid_Id

                            entTempFatura.ROTA = IIf(String.IsNullOrEmpty(strRota), " ", strRota)

                            entTempFatura.VALORTOT = dblValorTotal
                            entTempFatura.VALORLIQ = dblValorLiquido
                            entTempFatura.CODCLAS = IIf(String.IsNullOrEmpty(strCodClas), " ", strCodClas)

                            ' Dates go in as yyyy-MM-dd strings; null sources appear as
                            ' 1900-01-01.
                            entTempFatura.DATAVENC = VB6.Format(datDataVenc, "yyyy-MM-dd")

                            entTempFatura.BANIDENT = IIf(String.IsNullOrEmpty(strBanIdent), " ", strBanIdent)
                            entTempFatura.BANCO_FATUR = IIf(String.IsNullOrEmpty(strBanco_Fatur), " ", strBanco_Fatur)
                            entTempFatura.MESANO = IIf(String.IsNullOrEmpty(strMesAnoFat), " ", strMesAnoFat)
                            entTempFatura.MESANOREF = intMesAnoRef
                            entTempFatura.DATAAPR = VB6.Format(datDataApr, "yyyy-MM-dd")

                            entTempFatura.DATAEMISSAO = VB6.Format(datDataEm, "yyyy-MM-dd")
                            entTempFatura.DATAPROXLEIT = VB6.Format(datDataProxLeit, "yyyy-MM-dd")
                            entTempFatura.DATALEIT = VB6.Format(datDataLeit, "yyyy-MM-dd")
                            entTempFatura.DATALEITANT = VB6.Format(datDataLeitAnt, "yyyy-MM-dd")

                            entTempFatura.FASE = IIf(String.IsNullOrEmpty(strFase), " ", strFase)
                            entTempFatura.TA = IIf(String.IsNullOrEmpty(strTa), " ", strTa)
                            entTempFatura.TENSAO = IIf(String.IsNullOrEmpty(strTensao), " ", strTensao)
                            entTempFatura.CODHASH = IIf(String.IsNullOrEmpty(strCodHash), " ", strCodHash)
                            entTempFatura.CODBARRA = IIf(String.IsNullOrEmpty(strCodigoBarra), " ", strCodigoBarra)
                            entTempFatura.DVCODBARRA = IIf(String.IsNullOrEmpty(strDVCodigoBarra), " ", strDVCodigoBarra)
                            entTempFatura.LINHADIGITAVEL = IIf(String.IsNullOrEmpty(strLinhaDigitavel), " ", strLinhaDigitavel)
                            entTempFatura.DESCCLASSE = IIf(String.IsNullOrEmpty(strDescClasse), " ", strDescClasse)

                            entTempFatura.NUM_MED = IIf(String.IsNullOrEmpty(strNum_Med), " ", strNum_Med)

                            entTempFatura.CONST_MED = dblConstMed
                            entTempFatura.FLGST = strFlgSt


                            entTempFatura.CANCELADA_MESANO = strCanceladaMesAno
                            entTempFatura.CANCELADA_NUMNF = strCanceladaNumNf


                            ' CGC replaces CPF_CNPJ when the unit's CONS_ID differs from the
                            ' invoice's; this unmasked value is what lInsert receives.
                            entTempFatura.CPF_CNPJ = IIf(intUnid_Id_Cons <> intCons_Id, strCgc, strCpfCnpj)

                            ' RG_IE prefers INSC and falls back to RG when INSC is empty.
                            entTempFatura.RG_IE = IIf(intUnid_Id_Cons <> intCons_Id, IIf(Len(strInscCons) > 0, strInscCons, strRgCons), IIf(Len(strInsc) > 0, strInsc, strRg))

                            entTempFatura.CGC = IIf(String.IsNullOrEmpty(strCgc), " ", strCgc)
                            entTempFatura.INSC = IIf(Len(strInscCons) > 0, strInscCons, strRgCons)
                            entTempFatura.AGENC = IIf(String.IsNullOrEmpty(strAgenc), " ", strAgenc)
                            entTempFatura.CC = IIf(String.IsNullOrEmpty(strC_C), " ", strC_C)

                            entTempFatura.NOMECONS = IIf(String.IsNullOrEmpty(strNomeCons), " ", strNomeCons)
                            entTempFatura.REFCONS = IIf(intUnid_Id_Cons <> intCons_Id, strNome_Cliente, strNomeCons)
                            entTempFatura.NOME_CONJUGE = IIf(String.IsNullOrEmpty(strNome_Cliente_Cpfe), " ", strNome_Cliente_Cpfe)

                            entTempFatura.CIDADE = IIf(String.IsNullOrEmpty(strCidade), " ", strCidade)
                            entTempFatura.DISTRITO = IIf(String.IsNullOrEmpty(strDistrito), " ", strDistrito)
                            entTempFatura.BAIRRO = IIf(String.IsNullOrEmpty(strBairro), " ", strBairro)
                            entTempFatura.RUA = IIf(String.IsNullOrEmpty(strRua), " ", strRua)
                            entTempFatura.NUMERO = IIf(String.IsNullOrEmpty(strNumero), " ", strNumero)
                            entTempFatura.COMPLEMENT = IIf(String.IsNullOrEmpty(strComplemento), " ", strComplemento)
                            entTempFatura.CEP = IIf(String.IsNullOrEmpty(strCep), " ", strCep)
                            entTempFatura.UF = IIf(String.IsNullOrEmpty(strUf), " ", strUf)
                            entTempFatura.QUADRA = IIf(String.IsNullOrEmpty(strQuadra), " ", strQuadra)
                            entTempFatura.LOTE = IIf(String.IsNullOrEmpty(strLote), " ", strLote)

                            entTempFatura.ENTREGA = entrega
                            entTempFatura.CID_ENTREGA = IIf(String.IsNullOrEmpty(cid_ent), " ", cid_ent)
                            entTempFatura.DIS_ENTREGA = IIf(String.IsNullOrEmpty(dis_ent), " ", dis_ent)
                            entTempFatura.BAI_ENTREGA = IIf(String.IsNullOrEmpty(bai_ent), " ", bai_ent)
                            entTempFatura.END_ENTREGA = IIf(String.IsNullOrEmpty(end_ent), " ", end_ent)
                            entTempFatura.NUM_ENTREGA = IIf(String.IsNullOrEmpty(num_ent), " ", num_ent)
                            entTempFatura.COMPL_ENTREGA = IIf(String.IsNullOrEmpty(compl_ent), " ", compl_ent)
                            entTempFatura.CEP_ENTREGA = IIf(String.IsNullOrEmpty(cep_ent), " ", cep_ent)
                            entTempFatura.UF_ENTREGA = IIf(String.IsNullOrEmpty(uf_ent), " ", uf_ent)
                            entTempFatura.QUA_ENTREGA = IIf(String.IsNullOrEmpty(qua_ent), " ", qua_ent)
                            entTempFatura.LOT_ENTREGA = IIf(String.IsNullOrEmpty(lot_ent), " ", lot_ent)

                            entTempFatura.GRUPO = IIf(String.IsNullOrEmpty(grupo), " ", grupo)

                            ' Reading and consumption figures derived above, copied unchanged.
                            entTempFatura.LEIT = dblAtualKwh
                            entTempFatura.LEITURAANT = dblAnteriorKwh
                            entTempFatura.CONSFATURADO = dblKwhF
                            entTempFatura.CONSLIDO = dblKwh_Lido
                            entTempFatura.CONSRESIDUO = dblConsResiduo
                            entTempFatura.VALORCONSUMO = dblValorConsumo
                            entTempFatura.DIASCONSUMO = intDias
                            entTempFatura.VLRDIARIO = dblValorDia
                            entTempFatura.MEDIACONSUMODIARIO = dblMediaConsumoDia
                            entTempFatura.MAIORCONSUMO = dblMaiorConsumo
                            entTempFatura.MESMAIORCONSUMO = IIf(String.IsNullOrEmpty(strMesMaior), " ", strMesMaior)
                            entTempFatura.MENORCONSUMO = dblMenorConsumo
                            entTempFatura.MESMENORCONSUMO = IIf(String.IsNullOrEmpty(strMesMenor), " ", strMesMenor)
                            entTempFatura.MEDIACONSUMO3MESES = dblMediaConsumo

                            entTempFatura.LEIT_REVERSO_ATUAL = dblLeit_Reverso_Atual
                            entTempFatura.LEIT_REVERSO_ANTER = dblLeit_Reverso_Anter
                            entTempFatura.KWH_REVERSO_FAT = dblKwh_Reverso_Fat
                            entTempFatura.KWH_REVERSO_RES = dblKwh_Reverso_Res
                            entTempFatura.KWH_REVERSO_LID = dblKwh_Reverso_Lid
                            entTempFatura.KWH_REVERSO_REC = dblKwh_Reverso_Rec
                            entTempFatura.KWH_ENVIADO = dblKwh_Enviado
                            entTempFatura.KWH_SALDO = dblKwh_Saldo

                            ' MICRO_GERACAO comes from the Short copy read from the invoice.
                            entTempFatura.MICRO_GERACAO = microgeracao

                            entTempFatura.LEIT_IRRIGANTE_ATUAL = dblLeit_Irrigante_Atual
                            entTempFatura.LEIT_IRRIGANTE_ANTERIOR = dblLeit_Irrigante_Anter
                            entTempFatura.KWH_IRRIGANTE_FATURADO = dblKwh_Irrigante_Fatur
                            entTempFatura.KWH_IRRIGANTE_LIDO = dblkWh_Irrigante_Lido
                            entTempFatura.IRRIGACAO_AQUICULTURA = shtIrrigante_Aquicultura

                            entTempFatura.TARIFA_BRANCA = intTarifaBranca

                            entTempFatura.LEITURA_ANTER_PONTA = dblLeit_Anter_Ponta
                            entTempFatura.LEITURA_ATUAL_PONTA = dblLeit_Atual_Ponta

                            entTempFatura.LEITURA_ANTER_INTER = dblLeit_Anter_Inter
                            entTempFatura.LEITURA_ATUAL_INTER = dblLeit_Atual_Inter

                            entTempFatura.LEITURA_ANTER_FORAP = dblLeit_Anter_ForaP
                            entTempFatura.LEITURA_ATUAL_FORAP = dblLeit_Atual_ForaP

                            entTempFatura.RESIDUO_PONTA = dblResiduo_Ponta
                            entTempFatura.RESIDUO_INTER = dblResiduo_Inter
                            entTempFatura.RESIDUO_FORAP = dblResiduo_ForaP

                            entTempFatura.CONSUMO_PONTA = dblConsumo_Ponta
                            entTempFatura.CONSUMO_INTER = dblConsumo_Inter
                            entTempFatura.CONSUMO_FORAP = dblConsumo_ForaP


                            entTempFatura.BASEICMS = dblValor0302030001
                            entTempFatura.ALIQICMS = dblValor0302030002
                            entTempFatura.VLRICMS = dblValor0302030009
                            entTempFatura.BASEICMS1 = dblValor0302030003
                            entTempFatura.ALIQICMS1 = dblValor0302030004
                            entTempFatura.VLRICMS1 = dblValor03020300010
                            entTempFatura.BASEPIS = dblValor03020330033
                            entTempFatura.ALIQPIS = dblValor03029903033
                            entTempFatura.VLRPIS = dblValor030202009
                            entTempFatura.BASECOFINS = dblValor03020330034
                            entTempFatura.ALIQCOFINS = dblValor03029903034
                            entTempFatura.VLRCOFINS = dblValor030202010
                            entTempFatura.VLRCONSUTRIB = dblConsumoTributado

                            entTempFatura.BASEICMSTOTAL = dblValor0302030015
                            entTempFatura.VLRICMSTOTAL = dblValor0302030014

                            entTempFatura.DEC_META = dblDEC_META
                            entTempFatura.FEC_META = dblFEC_META
                            entTempFatura.DIC_META = dblDIC_META
                            entTempFatura.FIC_META = dblFIC_META
                            entTempFatura.DMIC = dblDMIC
                            entTempFatura.DEC_REA = dblDEC_REA
                            entTempFatura.FEC_REA = dblFEC_REA
                            entTempFatura.DIC_REA = dblDIC_REA
                            entTempFatura.FIC_REA = dblFIC_REA
                            entTempFatura.DMIC_REA = dblDMIC_REA
                            entTempFatura.REFINDICADOR = IIf(String.IsNullOrEmpty(strRefDecFec), " ", strRefDecFec)

                            entTempFatura.RET_IRPJ = dblValor9090000004
                            entTempFatura.RET_PIS = dblValor9090000001
                            entTempFatura.RET_CSLL = dblValor9090000003
                            entTempFatura.RET_COFINS = dblValor9090000002

                            entTempFatura.COMP_ENERGIA = dblComp_Energia
                            entTempFatura.COMP_TRANSMISSAO = dblComp_Transmissao
                            entTempFatura.COMP_DISTRIBUICAO = dblComp_Distribuicao
                            entTempFatura.COMP_ENCARGOS_SETORIAIS = dblComp_EncargosSetoriais


                            ' API mode adds reaviso data only when gstrReaviso_na_fatura is S.
                            If strLocalProjeto.ToUpper = "API" Then


                                If gstrReaviso_na_fatura = "S" Then


                                    ' The period argument is the selected MM/yyyy turned into
                                    ' yyyyMM through a DateTime parse of 01/ plus the period. The
                                    ' last argument is False here; True is passed only for the
                                    ' form's reaviso option.
                                    Dim contemParc As String = MontaReaviso(intCons_Id, intUnid_Id, strZonaFat, strLivroFat, strContaFat, strCodClas, datDataApr, dblNumNf, Convert.ToInt32(Convert.ToDateTime("01/" & strMesAno).ToString("yyyyMM")), False)

                                    ' This exact text is the empty result; anything else is parsed
                                    ' as six semicolon-separated fields.
                                    If contemParc = "0000-00-00; 0; 0.00; ''; ''; ''; " Then

                                        ' No reaviso: minimum date, zero number and value, and
                                        ' empty texts.
                                        entTempFatura.REAVISO_VECTO = Convert.ToDateTime("01/01/0001")
                                        entTempFatura.REAVISO_NUMNF = 0
                                        entTempFatura.REAVISO_VALOR = 0.0
                                        entTempFatura.REAVISO_MESANO = String.Empty
                                        entTempFatura.REAVISO_IDENTIFICADOR = String.Empty
                                        entTempFatura.REAVISO_MENSAGEM = String.Empty

                                    Else

                                        ' Fields in order: due date, invoice number, value,
                                        ' period, identifier and message, each stripped of quotes
                                        ' and trimmed.
                                        reaviso = contemParc.Split(CType(";", Char))
                                        entTempFatura.REAVISO_VECTO = Convert.ToDateTime(reaviso(0).Replace("'", "").Trim())
                                        entTempFatura.REAVISO_NUMNF = Convert.ToDouble(reaviso(1).Replace("'", "").Trim())
                                        entTempFatura.REAVISO_VALOR = Convert.ToDouble(reaviso(2).Replace("'", "").Replace(".", ",").Trim())
                                        entTempFatura.REAVISO_MESANO = reaviso(3).Replace("'", "").Trim()
                                        entTempFatura.REAVISO_IDENTIFICADOR = reaviso(4).Replace("'", "").Trim()
                                        entTempFatura.REAVISO_MENSAGEM = reaviso(5).Replace("'", "").Trim()

                                    End If
                                Else

                                    entTempFatura.REAVISO_VECTO = Convert.ToDateTime("01/01/0001")
                                    entTempFatura.REAVISO_NUMNF = 0
                                    entTempFatura.REAVISO_VALOR = 0.0
                                    entTempFatura.REAVISO_MESANO = String.Empty
                                    entTempFatura.REAVISO_IDENTIFICADOR = String.Empty
                                    entTempFatura.REAVISO_MENSAGEM = String.Empty

                                End If

                            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                                ' Form mode has three cases. The global flag alone calls
                                ' MontaReaviso with False when the reaviso option is off. The
                                ' reaviso option calls it with True and the invoice's MESANO,
                                ' whatever the global flag says. Otherwise the fields are emptied.
                                If gstrReaviso_na_fatura = "S" And Me.frmImpFaturas.chk_Reaviso.Checked = False Then


                                    Dim contemParc As String = MontaReaviso(intCons_Id, intUnid_Id, strZonaFat, strLivroFat, strContaFat, strCodClas, datDataApr, dblNumNf, Convert.ToInt32(Convert.ToDateTime("01/" & strMesAno).ToString("yyyyMM")), False)

                                    If contemParc = "0000-00-00; 0; 0.00; ''; ''; ''; " Then

                                        entTempFatura.REAVISO_VECTO = Convert.ToDateTime("01/01/0001")
                                        entTempFatura.REAVISO_NUMNF = 0
                                        entTempFatura.REAVISO_VALOR = 0.0
                                        entTempFatura.REAVISO_MESANO = String.Empty
                                        entTempFatura.REAVISO_IDENTIFICADOR = String.Empty
                                        entTempFatura.REAVISO_MENSAGEM = String.Empty

                                    Else

                                        'retorno o reaviso da fatura anterior
                                        reaviso = contemParc.Split(CType(";", Char))
                                        entTempFatura.REAVISO_VECTO = Convert.ToDateTime(reaviso(0).Replace("'", "").Trim())
                                        entTempFatura.REAVISO_NUMNF = Convert.ToDouble(reaviso(1).Replace("'", "").Trim())
                                        entTempFatura.REAVISO_VALOR = Convert.ToDouble(reaviso(2).Replace("'", "").Replace(".", ",").Trim())
                                        entTempFatura.REAVISO_MESANO = reaviso(3).Replace("'", "").Trim()
                                        entTempFatura.REAVISO_IDENTIFICADOR = reaviso(4).Replace("'", "").Trim()
                                        entTempFatura.REAVISO_MENSAGEM = reaviso(5).Replace("'", "").Trim()

                                    End If

                                ElseIf Me.frmImpFaturas.chk_Reaviso.Checked Then

                                    ' Passes True plus the invoice's own MESANO as the extra
                                    ' argument.
                                    Dim contemParc As String = MontaReaviso(intCons_Id, intUnid_Id, strZonaFat, strLivroFat, strContaFat, strCodClas, datDataApr, dblNumNf, Convert.ToInt32(Convert.ToDateTime("01/" & strMesAno).ToString("yyyyMM")), True, strMesAnoFat)


                                    If contemParc = "0000-00-00; 0; 0.00; ''; ''; ''; " Then

                                        entTempFatura.REAVISO_VECTO = Convert.ToDateTime("01/01/0001")
                                        entTempFatura.REAVISO_NUMNF = 0
                                        entTempFatura.REAVISO_VALOR = 0.0
                                        entTempFatura.REAVISO_MESANO = String.Empty
                                        entTempFatura.REAVISO_IDENTIFICADOR = String.Empty
                                        entTempFatura.REAVISO_MENSAGEM = String.Empty

                                    Else

                                        'retorno o reaviso da fatura no prazo
                                        reaviso = contemParc.Split(CType(";", Char))
                                        entTempFatura.REAVISO_VECTO = Convert.ToDateTime(reaviso(0).Replace("'", "").Trim())
                                        entTempFatura.REAVISO_NUMNF = Convert.ToDouble(reaviso(1).Replace("'", "").Trim())
                                        entTempFatura.REAVISO_VALOR = Convert.ToDouble(reaviso(2).Replace("'", "").Replace(".", ",").Trim())
                                        entTempFatura.REAVISO_MESANO = reaviso(3).Replace("'", "").Trim()
                                        entTempFatura.REAVISO_IDENTIFICADOR = reaviso(4).Replace("'", "").Trim()
                                        entTempFatura.REAVISO_MENSAGEM = reaviso(5).Replace("'", "").Trim()

                                    End If
                                Else
                                    entTempFatura.REAVISO_VECTO = Convert.ToDateTime("01/01/0001")
                                    entTempFatura.REAVISO_NUMNF = 0
                                    entTempFatura.REAVISO_VALOR = 0.0
                                    entTempFatura.REAVISO_MESANO = String.Empty
                                    entTempFatura.REAVISO_IDENTIFICADOR = String.Empty
                                    entTempFatura.REAVISO_MENSAGEM = String.Empty

                                End If
                            End If
                            ' Message, item text and flag message are written as a single space
                            ' when empty.
                            entTempFatura.MENSAGEM = IIf(String.IsNullOrEmpty(strMensagem), " ", strMensagem)
                            entTempFatura.ITENSIMP = IIf(String.IsNullOrEmpty(strItensImp), " ", strItensImp)
                            entTempFatura.MENSAGEM_BANDEIRA = IIf(String.IsNullOrEmpty(strMensagemBandeira), " ", strMensagemBandeira)
                            ' BANDEIRA gets BuscaBandeira's result for the selected period and
                            ' class.
                            entTempFatura.BANDEIRA = intTipoClasse

                            If strLocalProjeto.ToUpper = "API" Then
                                entTempFatura.FRENTEVERSO = 0
                            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                                ' Front-and-back flag: 0 in API mode and the checkbox in form
                                ' mode; the same checkbox later decides whether the Verso layout
                                ' can be chosen.
                                entTempFatura.FRENTEVERSO = IIf(Me.frmImpFaturas.chkFrenteVerso.CheckState = CheckState.Checked, 1, 0)
                            End If


                            entTempFatura.OCORRENCIA = IIf(String.IsNullOrEmpty(strCodOcorrencia), " ", strCodOcorrencia)
                            ' Compensation balance summed above, zero for non-generating units.
                            entTempFatura.SALDOACUMULADO = dblSaldoAcumulado

                            entTempFatura.SEQUENCIA = intSeq

                            entTempFatura.MATRICULA = intMatricula
                            entTempFatura.DECURSOPRAZO = Trim(strDecursoPrazo)

                            ' Order matters here. The row is inserted with the full document
                            ' number, then lMontarCodBarrasEPixGrupoB works on the entity, and
                            ' only after that is the masked document set and lUpdate_2 called.
                            Call lInsert(entTempFatura)

                            bRecuperarExecento = False
                            ' False marks the nf path for lMontarCodBarrasEPixGrupoB.
                            Call lMontarCodBarrasEPixGrupoB(entTempFatura, bRecuperarExecento)

                            ' The same CGC-or-CPF_CNPJ choice, now passed through
                            ' lEsconderNumerosCpfCnpj.
                            entTempFatura.CPF_CNPJ = lEsconderNumerosCpfCnpj(IIf(intUnid_Id_Cons <> intCons_Id, strCgc, strCpfCnpj))

                            Call lUpdate_2(entTempFatura)

                            If strLocalProjeto.ToUpper = "FORM" Then

                                ' One progress step per invoice.
                                Call BarraProgresso(Me.frmImpFaturas.ProgressBar, Me.frmImpFaturas.lblPerc, Me.frmImpFaturas.lblInfo, 1, 0, "")

                            End If

                            ' An empty astrMesAno is filled with the selected period, and the
                            ' value persists for the remaining invoices.
                            If Len(Trim(astrMesAno)) = 0 Then astrMesAno = strMesAno

                            ' This test is case-sensitive, unlike the table selection above. When
                            ' istrTabela is exactly nf, the integer period is passed twice; any
                            ' other spelling that reached this branch, such as NF, passes the
                            ' astrMesAno text as the first period argument.
                            If (istrTabela <> "nf") Then

                                intPeriodoTempItemFat = CInt(Convert.ToDateTime("01/" & astrMesAno).ToString("yyyyMM"))

                                Call VerificaCriaTempItemFatura(strLocalProjeto, dblNumNf, astrMesAno, intPeriodoTempItemFat, "B")

                            Else

                                intPeriodoTempItemFat = CInt(Convert.ToDateTime("01/" & astrMesAno).ToString("yyyyMM"))

                                Call VerificaCriaTempItemFatura(strLocalProjeto, dblNumNf, intPeriodoTempItemFat, intPeriodoTempItemFat, "B")

                            End If

                        Next rs

                        If strLocalProjeto.ToUpper = "FORM" Then

                            Me.frmImpFaturas.lblInfo.Text = "Processando faturas pendentes..."
                            Me.frmImpFaturas.lblInfo.Refresh()
                        End If


                        ' After all invoices, lUpdate runs twelve times with AUXIMP 0 to 11 on the
                        ' entity left from the last invoice, so its NOMEMAQUINA ties every call to
                        ' this run.
                        For Icont = 0 To 11

                            entTempFatura.AUXIMP = Icont

                            Call lUpdate(entTempFatura)

                        Next

                        If strLocalProjeto.ToUpper = "FORM" Then

                            ' Form mode with the nftransicao checkbox checked calls lUpdate_1 when
                            ' the last invoice's FATURA_FINAL is not 1 and its CANCELADA_NUMNF is
                            ' 0; only the last loop values are tested.
                            If Me.frmImpFaturas.chkNfTrans.CheckState = CheckState.Checked And intFatura_Final <> 1 Then
                                If CDbl(strCanceladaNumNf) = 0 Then

                                    entTempFatura.NOMEMAQUINA = istrUsuarioGeradorFatura

                                    Call lUpdate_1(entTempFatura)

                                End If
                            End If


                            ' Restores the cursor before report output.
                            Me.frmImpFaturas.Cursor = Cursors.Arrow

                            Me.frmImpFaturas.lblInfo.Text = " "

                            strRelatorio = String.Empty


                            ' Report choice: aintBarras 1 picks the barcode layout. The Verso
                            ' layout replaces it only for first copies without front-and-back when
                            ' chkVerso is checked. The reaviso option replaces any earlier choice.
                            If aintBarras = 1 Then
                                strRelatorio = "rptFaturaPritavexGrupoBBarras"
                            Else
                                strRelatorio = "rptFaturaPritavexGrupoB"
                            End If

                            If Me.frmImpFaturas.chkFrenteVerso.CheckState = CheckState.Unchecked Then
                                If aintSegVia = 0 Then
                                    If Me.frmImpFaturas.chkVerso.CheckState = CheckState.Checked Then
                                        strRelatorio = "rptFaturaPritavexGrupoBVerso"
                                    End If
                                End If
                            End If

                            If Me.frmImpFaturas.chk_Reaviso.CheckState = CheckState.Checked Then
                                strRelatorio = "rptFaturaPritavexGrupoB_Reaviso"
                            End If


                            ' Output priority: e-mail sending, then individual PDFs, then
                            ' printing, which also writes a PDF when sCaminhoPDF is set.
                            If Me.frmImpFaturas.chkEnviarFaturaEmail.CheckState = CheckState.Checked Then
                                Me.frmImpFaturas.lPrintEmail(strRelatorio)

                            ElseIf Me.frmImpFaturas.chkFaturaIndividualPDF.CheckState = CheckState.Checked Then
                                Me.frmImpFaturas.lPrintIndividual(strRelatorio)

                            Else

                                'gera também o arquivo .pdf, para ser anexado no e-mail de envio das faturas
                                Me.frmImpFaturas.lPrint(strRelatorio, IIf(Me.frmImpFaturas.sCaminhoPDF = "", False, True))

                            End If
                            ' Rows are deleted after output only in form mode; API mode returns
                            ' with the rows still in place.
                            Call lDeleteTempAll(istrUsuarioGeradorFatura)

                        End If

                    Else

                        ' The no-invoices message is shown in both modes, API included.
                        MessageBox.Show("Não foi encontrado nenhuma fatura!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    End If


                ElseIf istrTabela.ToUpper = "NFTRANSICAO" Then

                    ' nftransicao path: the same filter text goes through TA and is loaded by
                    ' SelectOthersTables_3. This path has no PIX pre-check and no hash generation.
                    entNfTransicao.TA = strAux
                    Dim listResultadoNfTransicao As Object = repNfTransicao.SelectOthersTables_3(entNfTransicao)

                    If listResultadoNfTransicao.Count <> 0 Then

                        ' Identifier setup mirrors the nf path.
                        If strLocalProjeto.ToUpper = "API" Then
                            istrUsuarioGeradorFatura = String.Empty

                            istrUsuarioGeradorFatura = strUsuarioGeradorFaturaAPI

                        ElseIf strLocalProjeto.ToUpper = "FORM" Then

                            Me.frmImpFaturas.strUsuarioGeradorFatura = String.Empty


                            Me.frmImpFaturas.strUsuarioGeradorFatura = String.Format("{0}_{1}_{2}{3}_{4}_{5}_{6}_{7}", vUsuario.LOGIN, Date.Now.Day.ToString(), Date.Now.Month.ToString(), Date.Now.Year.ToString(), Date.Now.Hour.ToString(), Date.Now.Minute.ToString(), Date.Now.Second.ToString(), Date.Now.Millisecond.ToString())

                            istrUsuarioGeradorFatura = String.Empty

                            istrUsuarioGeradorFatura = Me.frmImpFaturas.strUsuarioGeradorFatura


                            Me.frmImpFaturas.lblInfo.Text = "Aguarde, limpando dados temporários..."
                            Me.frmImpFaturas.lblInfo.Refresh()
                            System.Windows.Forms.Application.DoEvents()

                            Me.frmImpFaturas.lblInfo.Text = "Aguarde, gerando as faturas..."
                            Me.frmImpFaturas.lblInfo.Refresh()
                            System.Windows.Forms.Application.DoEvents()
                            Call BarraProgresso(Me.frmImpFaturas.ProgressBar, Me.frmImpFaturas.lblPerc, Me.frmImpFaturas.lblInfo, 0, listResultadoNfTransicao.Count, "")


                        End If


                        ' Per-invoice differences from the nf loop: barcodes are generated only
                        ' when empty, FLGST is written empty, SEGVIA is 0 in API mode, reaviso
                        ' follows only the global flag, lMontarCodBarrasEPixGrupoB gets True, and
                        ' VerificaCriaTempItemFatura is not called.
                        For Each rs As entidadeNfTransicao In listResultadoNfTransicao

                            dblNumNf = IIf(IsDBNull(rs.NUMNF), 0, rs.NUMNF)

                            dblCFOP = IIf(IsDBNull(rs.CFOP), 0, rs.CFOP)

                            If Len(dblCFOP) >= 3 Then
                                dblCFOP = CDbl(dblCFOP) / 1000
                            End If

                            strZonaFat = VB6.Format(IIf(IsDBNull(rs.ZONA), "0", rs.ZONA), "000")
                            strLivroFat = VB6.Format(IIf(IsDBNull(rs.LIVRO), "0", rs.LIVRO), "00")
                            strContaFat = VB6.Format(IIf(IsDBNull(rs.CONTA), "0", rs.CONTA), "000000")
                            strRota = IIf(IsDBNull(rs.ROTA), "0", rs.ROTA)

                            intUnid_Id = IIf(IsDBNull(rs.UNID_ID), "0", rs.UNID_ID)
                            intCons_Id = IIf(IsDBNull(rs.CONS_ID), "0", rs.CONS_ID)

                            ' Consumptions are rebuilt as in the nf loop, for the current month
                            ' (API) or the picked month (form).
                            If strLocalProjeto.ToUpper = "API" Then
                                Call RefazConsumos(intCons_Id, intUnid_Id, strZonaFat, strLivroFat, strContaFat, VB6.Format(Date.Now.ToShortDateString, "mm/yyyy"))

                            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                                Call RefazConsumos(intCons_Id, intUnid_Id, strZonaFat, strLivroFat, strContaFat, VB6.Format(Me.frmImpFaturas.dtpMesAno.Value, "mm/yyyy"))

                            End If

                            dblValorTotal = IIf(IsDBNull(rs.VALORTOT), 0, rs.VALORTOT)
                            dblValorLiquido = IIf(IsDBNull(rs.VALORLIQ), 0, rs.VALORLIQ)
                            strCodClas = VB6.Format(IIf(IsDBNull(rs.CODCLAS), "0", rs.CODCLAS), "0000")

                            ' Bandeira for the selected period and class, as in the nf loop.
                            intTipoClasse = BuscaBandeira(CDate("01/" & strMesAno), datDataEmissaoBandeira, CInt(strCodClas))

                            datDataVenc = IIf(IsDBNull(rs.DATAVENC), "1900-01-01", rs.DATAVENC)

                            strBanIdent = IIf(IsDBNull(rs.BANIDENT), "", rs.BANIDENT)
                            strBanco_Fatur = IIf(IsDBNull(rs.BANCO_FATUR), "", rs.BANCO_FATUR)

                            strMesAnoFat = IIf(IsDBNull(rs.MESANO), "", rs.MESANO)
                            intMesAnoRef = IIf(IsDBNull(rs.MESANO_REF), 0, rs.MESANO_REF)

                            datDataApr = IIf(IsDBNull(rs.DATAAPR), "1900-01-01", rs.DATAAPR)
                            datDataEm = IIf(IsDBNull(rs.DATAEM), "1900-01-01", rs.DATAEM)
                            datDataProxLeit = IIf(IsDBNull(rs.DATAPROXLEIT), "1900-01-01", rs.DATAPROXLEIT)
                            datDataLeit = IIf(IsDBNull(rs.DATALEIT), "1900-01-01", rs.DATALEIT)
                            datDataLeitAnt = IIf(IsDBNull(rs.DATALEITANT), "1900-01-01", rs.DATALEITANT)

                            strFase = Trim(IIf(IsDBNull(rs.FASE), "M", rs.FASE))
                            strTa = Trim(IIf(IsDBNull(rs.TA), "01B100", rs.TA))
                            strTensao = Trim(IIf(IsDBNull(rs.TENSAO), "220", rs.TENSAO))
                            strCodHash = Trim(IIf(IsDBNull(rs.CODHASH), "", rs.CODHASH))
                            strItensServ = Trim(IIf(IsDBNull(rs.ITENSSERV), "", rs.ITENSSERV))
                            strItensImp = Trim(IIf(IsDBNull(rs.ITENSIMP), "", rs.ITENSIMP))
                            intNsu = IIf(IsDBNull(rs.NSU), "0", rs.NSU)
                            strMensagemBandeira = Trim(IIf(IsDBNull(rs.MENSAGEM_BANDEIRA), "", rs.MENSAGEM_BANDEIRA))

                            shtIrrigante_Aquicultura = IIf(IsDBNull(rs.IRRIGACAO_AQUICULTURA), "0", rs.IRRIGACAO_AQUICULTURA)

                            ' Both micro-generation flags are read through numeric conversions;
                            ' only dblMicroGeracao drives the compensation lookup on this path.
                            dblMicroGeracao = CInt(IIf(IsDBNull(rs.MICRO_GERACAO), "0", rs.MICRO_GERACAO))

                            dblMicroGeracaoDistri = CShort(IIf(IsDBNull(rs.MICRO_GERACAO_DISTRIBUIDA), "0", rs.MICRO_GERACAO_DISTRIBUIDA))

                            ' Footer cleared per invoice.
                            COLPARC1391 = ""

                            strDecursoPrazo = fRetornaDecursoPrazo(dblNumNf, strMesAnoFat)


                            'Inclusão Mensagem Via unica

                            strMsg = fRetornaMensagem(strMesAno)
                            ' Blank or -1 general messages are dropped here as well.
                            If Len(Trim(strMsg)) = 0 Or strMsg = "-1" Then strMsg = ""
                            If Left(strCodClas, 1) = "9" Then
                                If Len(Trim(astrMesAno)) = 0 Then astrMesAno = strMesAno
                                'Ajuste para constar apenas um exercicio de TSEE
                                If astrMesAno = "09/2010" Or astrMesAno = "10/2010" Or astrMesAno = "11/2010" Or astrMesAno = "12/2010" Or astrMesAno = "01/2011" Or astrMesAno = "02/2011" Then
                                    COLPARC1391 = COLPARC1391 & "TARIFA SOCIAL DE ENERGIA ELETRICA PARA TODAS As" & Chr(13) + Chr(10)
                                    COLPARC1391 = COLPARC1391 & "FAMILIAS QUE ESTEJAM INSCRITAS NO CADASTRO UNICO" & Chr(13) + Chr(10)
                                    COLPARC1391 = COLPARC1391 & "DE PROGRAMAS SOCIAIS, E SEUS MORADORES QUE" & Chr(13) + Chr(10)
                                    COLPARC1391 = COLPARC1391 & "RECEBAM BENEFICIOS DE PRESTACAO DA ASSISTENCIA" & Chr(13) + Chr(10)
                                    COLPARC1391 = COLPARC1391 & "SOCIAL CONFORME LEI Nº 12.212 DE 2010." & Chr(13) + Chr(10)
                                    COLPARC1391 = COLPARC1391 & "QUALQUER DUVIDA, FAVOR DIRIGIR-SE A " & gstrEmpresa_Sigla & "."
                                End If
                            End If


                            'rev cadastral e baixa renda no rodape

                            If strLocalProjeto.ToUpper = "API" Then

                                ' Same message priority as the nf loop: low-income first, then
                                ' registration review for class prefixes 51 to 57 and 72.
                                msgRevCadastral = Trim(GetMsgBaixaRenda(CInt(VB6.Format(Date.Now.ToShortDateString, "yyyyMM")), strZonaFat, strLivroFat, strContaFat, datDataUltimoLancamento))

                                If (CDbl(Left(strCodClas, 2)) >= 51 And CDbl(Left(strCodClas, 2)) <= 57) Or CDbl(Left(strCodClas, 2)) = 72 Then
                                    msgRevCadastral = Trim(GetMsgRevCadastral(CInt(VB6.Format(Date.Now.ToShortDateString, "yyyyMM")), strZonaFat, strLivroFat, strContaFat, datDataUltimoLancamento))
                                End If

                            ElseIf strLocalProjeto.ToUpper = "FORM" Then

                                msgRevCadastral = Trim(GetMsgBaixaRenda(CInt(VB6.Format(Me.frmImpFaturas.dtpMesAno.Value, "yyyyMM")), strZonaFat, strLivroFat, strContaFat, datDataUltimoLancamento))


                                If (CDbl(Left(strCodClas, 2)) >= 51 And CDbl(Left(strCodClas, 2)) <= 57) Or CDbl(Left(strCodClas, 2)) = 72 Then
                                    msgRevCadastral = Trim(GetMsgRevCadastral(CInt(VB6.Format(Me.frmImpFaturas.dtpMesAno.Value, "yyyyMM")), strZonaFat, strLivroFat, strContaFat, datDataUltimoLancamento))
                                End If

                            End If

                            ' The first 540 characters of the message become the footer.
                            If msgRevCadastral <> "" Then
                                COLPARC1391 = ""

                                COLPARC1391 = COLPARC1391 & Mid(msgRevCadastral, 1, 90)
                                COLPARC1391 = COLPARC1391 & Mid(msgRevCadastral, 91, 90)
                                COLPARC1391 = COLPARC1391 & Mid(msgRevCadastral, 181, 90)
                                COLPARC1391 = COLPARC1391 & Mid(msgRevCadastral, 271, 90)
                                COLPARC1391 = COLPARC1391 & Mid(msgRevCadastral, 361, 90)
                                COLPARC1391 = COLPARC1391 & Mid(msgRevCadastral, 451, 90)

                            End If

                            If strLocalProjeto.ToUpper = "FORM" Then
                                If Me.frmImpFaturas.chkMsgTarAjuste.CheckState = CheckState.Checked Then

                                    ' The tariff-adjustment text overrides the footer when the
                                    ' form option is on.
                                    strBR = GetMensagemTarifaAjuste(istrGrupo, strCodClas, datDataLeitAnt, datDataLeit)


                                    If strBR <> "" Then
                                        COLPARC1391 = ""

                                        COLPARC1391 = COLPARC1391 & Mid(strBR, 1, 90)

                                        COLPARC1391 = COLPARC1391 & Mid(strBR, 91, 90)
                                        COLPARC1391 = COLPARC1391 & Mid(strBR, 181, 90)
                                        COLPARC1391 = COLPARC1391 & Mid(strBR, 271, 90)
                                        COLPARC1391 = COLPARC1391 & Mid(strBR, 361, 90)
                                        COLPARC1391 = COLPARC1391 & Mid(strBR, 451, 90)

                                    End If

                                End If
                            End If

                            If aintSegVia = 1 Then

                                ' Heading, NSU and footer are composed as in the nf loop. In form
                                ' mode this branch normally runs with the nftransicao box checked,
                                ' where SEGVIA is written as 3 but the heading still follows
                                ' aintSegVia.
                                strMensagem = "SEGUNDA VIA" & Chr(13) + Chr(10) & IIf(intNsu > 0, "NSU:  " & VB6.Format(intNsu, "0000000000") & Chr(13) + Chr(10), "") & IIf(Trim(COLPARC1391) <> "", COLPARC1391, strMsg)

                            ElseIf aintSegVia = 2 Then

                                strMensagem = "DEMONSTRATIVO DA FATURA, SEM VALOR FISCAL" & Chr(13) + Chr(10) & IIf(intNsu > 0, "NSU: " & VB6.Format(intNsu, "0000000000") & Chr(13) + Chr(10), "") & IIf(Trim(COLPARC1391) <> "", COLPARC1391, strMsg)

                            Else

                                strMensagem = IIf(intNsu > 0, "NSU: " & VB6.Format(intNsu, "0000000000") & Chr(13) + Chr(10), "") & IIf(Trim(COLPARC1391) <> "", COLPARC1391, strMsg)

                            End If

                            If strLocalProjeto.ToUpper = "FORM" Then

                                ' The quitação text uses the year before the invoice's MESANO_REF,
                                ' as in the nf loop.
                                If Me.frmImpFaturas.chkQuitacaoDebito.CheckState = CheckState.Checked Or Me.frmEnvioFaturaEmail_v2.chkQuitacaoDebito.CheckState = CheckState.Checked Then
                                    strMensagem = strMensagem & Chr(13) + Chr(10) & VerificaQuitacaoDebito(intCons_Id, CDbl(Left(intMesAnoRef, 4)) - 1, strZonaFat, strLivroFat, strContaFat)
                                End If

                            End If

                            ' Order text is appended for units with ORDEM_JUDICIAL S.
                            contem_msg_reaviso = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.ORDEM_JUDICIAL), "", rs.entidadeUCFATURAMENTO.ORDEM_JUDICIAL))

                            If contem_msg_reaviso = "S" Then

                                strMensagem = strMensagem & Chr(13) + Chr(10) & Chr(13) + Chr(10) & strMsgRevCadastral

                            End If


                            ' Crossed reading of the barcode columns, as in the nf loop.
                            strCodigoBarra = Trim(IIf(IsDBNull(rs.CODBARRA_IMAGEM), "", rs.CODBARRA_IMAGEM))
                            strDVCodigoBarra = Trim(IIf(IsDBNull(rs.DVCODBARRA), "", rs.DVCODBARRA))

                            strLinhaDigitavel = Trim(IIf(IsDBNull(rs.CODBARRA), "", rs.CODBARRA))

                            strCanceladaMesAno = IIf(IsDBNull(rs.CANCELADA_MESANO), "", rs.CANCELADA_MESANO)
                            strCanceladaNumNf = IIf(IsDBNull(rs.CANCELADA_NUMNF), 0, rs.CANCELADA_NUMNF)


                            If strLocalProjeto.ToUpper = "API" Then

                                'pega os codigos de barra
                                If Len(strCodigoBarra) = 0 Then
                                    ' API mode generates when the stored value is empty; unlike
                                    ' the nf path, a stored 0 is kept.
                                    strBanco = fRetornaBancoImpFat(If(strBanco_Fatur = "", 0, CLng(strBanco_Fatur)))
                                    Call MontaCodBarras(dblNumNf, strMesAnoFat, dblValorLiquido, strZonaFat, strLivroFat, strContaFat, strCodigoBarra, strDVCodigoBarra, datDataVenc, strLinhaDigitavel, strBanco)

                                    entNfTransicao.CODBARRA = strCodigoBarra
                                    entNfTransicao.DVCODBARRA = strDVCodigoBarra
                                    entNfTransicao.NUMNF = dblNumNf
                                    entNfTransicao.MESANO_REF = intMesAnoRef
                                    entNfTransicao.CODBARRA_IMAGEM = strLinhaDigitavel

                                    ' Saved to nftransicao with the same crossed columns and the
                                    ' NUMNF and MESANO_REF key.
                                    repNfTransicao.Update_CodBarras(entNfTransicao)

                                    dblTrocaCodBarra = strCodigoBarra
                                    dblTrocaLinhaDigitavel = strLinhaDigitavel

                                    strCodigoBarra = dblTrocaLinhaDigitavel
                                    strLinhaDigitavel = dblTrocaCodBarra

                                End If


                            ElseIf strLocalProjeto.ToUpper = "FORM" Then

                                ' In form mode this branch is normally reached through the
                                ' nftransicao checkbox, which also blocks this generation; it runs
                                ' only when astrTabela forced the table while the box was
                                ' unchecked.
                                If Len(strCodigoBarra) = 0 And Me.frmImpFaturas.chkNfTrans.CheckState = CheckState.Unchecked Then

                                    strBanco = fRetornaBancoImpFat(If(strBanco_Fatur = "", 0, CLng(strBanco_Fatur)))
                                    Call MontaCodBarras(dblNumNf, strMesAnoFat, dblValorLiquido, strZonaFat, strLivroFat, strContaFat, strCodigoBarra, strDVCodigoBarra, datDataVenc, strLinhaDigitavel, strBanco)

                                    entNfTransicao.CODBARRA = strCodigoBarra
                                    entNfTransicao.DVCODBARRA = strDVCodigoBarra
                                    entNfTransicao.NUMNF = dblNumNf
                                    entNfTransicao.MESANO_REF = intMesAnoRef
                                    entNfTransicao.CODBARRA_IMAGEM = strLinhaDigitavel

                                    repNfTransicao.Update_CodBarras(entNfTransicao)

                                    dblTrocaCodBarra = strCodigoBarra
                                    dblTrocaLinhaDigitavel = strLinhaDigitavel

                                    strCodigoBarra = dblTrocaLinhaDigitavel
                                    strLinhaDigitavel = dblTrocaCodBarra

                                End If

                            End If


                            strRegiao = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.REGIAO), "U", rs.entidadeUCFATURAMENTO.REGIAO))

                            strDescClasse = Trim(IIf(IsDBNull(rs.entidadeCLASSE.DESCRICAO), "", rs.entidadeCLASSE.DESCRICAO))

                            strNum_Med = Trim(IIf(IsDBNull(rs.NUM_MED), "", rs.NUM_MED))

                            dblConstMed = IIf(IsDBNull(rs.CONST_MED), "0", rs.CONST_MED)


                            strCpfCnpj = Trim(IIf(IsDBNull(rs.entidadeCONSUM.CPF_CNPJ), "", rs.entidadeCONSUM.CPF_CNPJ))
                            strInsc = Trim(IIf(IsDBNull(rs.entidadeCONSUM.INSC), "", rs.entidadeCONSUM.INSC))
                            strRg = Trim(IIf(IsDBNull(rs.entidadeCONSUM.RG), "", rs.entidadeCONSUM.RG))
                            strAgenc = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.AGENC), "", rs.entidadeUCFATURAMENTO.AGENC))
                            strC_C = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.CC), "", rs.entidadeUCFATURAMENTO.CC))

                            strNomeCons = Trim(IIf(IsDBNull(rs.entidadeCONSUM.NOME), "", rs.entidadeCONSUM.NOME))


                            strCidade = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.CIDADE), "", rs.entidadeUCFATURAMENTO.CIDADE))
                            strDistrito = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.DISTRITO), "", rs.entidadeUCFATURAMENTO.DISTRITO))
                            strBairro = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.BAIRRO), "", rs.entidadeUCFATURAMENTO.BAIRRO))
                            strRua = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.END), "", rs.entidadeUCFATURAMENTO.END))
                            strNumero = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.NUMERO), "", rs.entidadeUCFATURAMENTO.NUMERO))
                            strComplemento = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.COMPLEMENT), "", rs.entidadeUCFATURAMENTO.COMPLEMENT))
                            strCep = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.CEP), "", rs.entidadeUCFATURAMENTO.CEP))
                            strUf = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.UF), "", rs.entidadeUCFATURAMENTO.UF))
                            strLote = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.LOTE), "", rs.entidadeUCFATURAMENTO.LOTE))
                            strQuadra = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.QUADRA), "", rs.entidadeUCFATURAMENTO.QUADRA))

                            entrega = IIf(IsDBNull(rs.entidadeUCFATURAMENTO.ENTREGA), "0", rs.entidadeUCFATURAMENTO.ENTREGA)
                            cid_ent = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.CID_ENTREGA), "", rs.entidadeUCFATURAMENTO.CID_ENTREGA))
                            dis_ent = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.DIS_ENTREGA), "", rs.entidadeUCFATURAMENTO.DIS_ENTREGA))
                            bai_ent = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.BAI_ENTREGA), "", rs.entidadeUCFATURAMENTO.BAI_ENTREGA))
                            end_ent = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.END_ENTREGA), "", rs.entidadeUCFATURAMENTO.END_ENTREGA))
                            num_ent = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.NUM_ENTREGA), "", rs.entidadeUCFATURAMENTO.NUM_ENTREGA))
                            compl_ent = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.COMPL_ENTREGA), "", rs.entidadeUCFATURAMENTO.COMPL_ENTREGA))
                            cep_ent = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.CEP_ENTREGA), "", rs.entidadeUCFATURAMENTO.CEP_ENTREGA))
                            uf_ent = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.UF_ENTREGA), "", rs.entidadeUCFATURAMENTO.UF_ENTREGA))
                            lot_ent = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.LOT_ENTREGA), "", rs.entidadeUCFATURAMENTO.LOT_ENTREGA))
                            qua_ent = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.QUA_ENTREGA), "", rs.entidadeUCFATURAMENTO.QUA_ENTREGA))
                            grupo = Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.GRUPO), "", rs.entidadeUCFATURAMENTO.GRUPO))

                            trf_id = IIf(IsDBNull(rs.entidadeUCFATURAMENTO.UNID_ID), "0", rs.entidadeUCFATURAMENTO.UNID_ID)
                            intUnid_Id_Cons = IIf(IsDBNull(rs.entidadeUCFATURAMENTO.CONS_ID), "0", rs.entidadeUCFATURAMENTO.CONS_ID)
                            strNome_Cliente = Trim(IIf(IsDBNull(rs.entidadeCONSUM.NOME), "", rs.entidadeCONSUM.NOME))
                            strNome_Cliente_Cpfe = Trim(IIf(IsDBNull(rs.entidadeCONSUM.NOME_CONJUGE), "", rs.entidadeCONSUM.NOME_CONJUGE))
                            conjuge = rs.entidadeUCFATURAMENTO.CONJUGE_FATURA

                            'pega a sequencia
                            intSeq = System.Convert.ToInt32(Trim(IIf(IsDBNull(rs.entidadeUCFATURAMENTO.SEQUENCIA), "0", rs.entidadeUCFATURAMENTO.SEQUENCIA)))

                            If conjuge = 0 Then
                                strNome_Cliente_Cpfe = ""

                            End If

                            ' The compensation lookup is keyed on dblMicroGeracao here.
                            If dblMicroGeracao = 1 Then


                                entGDCompensacao.ZONA = strZonaFat
                                entGDCompensacao.LIVRO = strLivroFat
                                entGDCompensacao.CONTA = strContaFat
                                entGDCompensacao.CONS_ID = intCons_Id
                                entGDCompensacao.UNID_ID = intUnid_Id


                                Dim listResultadoGDCompensacao As Object = repGDCompensacao.Select(entGDCompensacao)


                                If listResultadoGDCompensacao.Count <> 0 Then

                                    dblSaldoAcumulado = 0

                                    For Each r As entidadeGDCompensacao In listResultadoGDCompensacao

                                        dblSaldoAcumulado = dblSaldoAcumulado + IIf(IsDBNull(r.SALDO_ATUAL), 0, r.SALDO_ATUAL)

                                    Next

                                Else

                                    dblSaldoAcumulado = Convert.ToDouble("0")

                                End If

                            Else

                                dblSaldoAcumulado = Convert.ToDouble("0")

                            End If

                            strCepCons = Trim(IIf(IsDBNull(rs.entidadeCONSUM.CEP), "", rs.entidadeCONSUM.CEP))
                            strUfCons = Trim(IIf(IsDBNull(rs.entidadeCONSUM.UF), "", rs.entidadeCONSUM.UF))
                            strCgc = Trim(IIf(IsDBNull(rs.entidadeCONSUM.CGC), "", rs.entidadeCONSUM.CGC))
                            strInscCons = Trim(IIf(IsDBNull(rs.entidadeCONSUM.INSC), "", rs.entidadeCONSUM.INSC))
                            strRgCons = Trim(IIf(IsDBNull(rs.entidadeCONSUM.RG), "", rs.entidadeCONSUM.RG))

                            intMatricula = CInt(Trim(IIf(IsDBNull(rs.entidadeCONSUM.MATRICULA), 0, rs.entidadeCONSUM.MATRICULA)))

                            ' The last invoice's FATURA_FINAL is the one tested after the loop.
                            intFatura_Final = CInt(Trim(IIf(IsDBNull(rs.FATURA_FINAL), 0, rs.FATURA_FINAL)))


                            intTarifaBranca = IIf(IsDBNull(rs.TARIFA_BRANCA), 0, rs.TARIFA_BRANCA)

                            dblLeit_Anter_Ponta = BuscaValorItem(strItensServ, "0302990061")
                            dblLeit_Atual_Ponta = BuscaValorItem(strItensServ, "0302990062")

                            dblLeit_Anter_Inter = BuscaValorItem(strItensServ, "0302990063")
                            dblLeit_Atual_Inter = BuscaValorItem(strItensServ, "0302990064")

                            dblLeit_Anter_ForaP = BuscaValorItem(strItensServ, "0302990065")
                            dblLeit_Atual_ForaP = BuscaValorItem(strItensServ, "0302990066")


                            dblResiduo_Ponta = BuscaValorItem(strItensServ, "0302990067")
                            dblResiduo_Inter = BuscaValorItem(strItensServ, "0302990068")
                            dblResiduo_ForaP = BuscaValorItem(strItensServ, "0302990069")


                            dblConsumo_Ponta = BuscaValorItem(strItensServ, "0302010190")
                            dblConsumo_Inter = BuscaValorItem(strItensServ, "0302010290")
                            dblConsumo_ForaP = BuscaValorItem(strItensServ, "0302010390")
                            'Fim do cupom fiscal


                            dblAtualKwh = BuscaVlrItem(strItensServ, "0302990039")
                            dblAnteriorKwh = BuscaVlrItem(strItensServ, "0302990040")
                            dblKwhF = BuscaVlrItem(strItensServ, "030201009")

                            dblConsResiduo = BuscaVlrItem(strItensServ, "0302020998")

                            ' Read consumption is derived exactly as in the nf loop, including
                            ' rollover and the sign fix.
                            If dblConsResiduo > 0 And dblAnteriorKwh = 0 Then
                                dblKwh_Lido = BuscaVlrItem(strItensServ, "0302990039") + BuscaVlrItem(strItensServ, "0302020998")
                            Else
                                If dblAnteriorKwh > dblAtualKwh Then
                                    Dim dblMaxContador As Integer = CInt((10 ^ dblAnteriorKwh.ToString().Length) - 1)
                                    dblKwh_Lido = dblMaxContador - dblAnteriorKwh + 1 + dblAtualKwh + dblConsResiduo

                                Else
                                    dblKwh_Lido = dblAtualKwh - dblAnteriorKwh + dblConsResiduo
                                End If
                            End If

                            If dblKwh_Lido < 0 Then
                                dblKwh_Lido = dblKwh_Lido * (-1)
                            End If

                            dblValorConsumo = BuscaVlrItem(strItensServ, "030202009")

                            If intTarifaBranca = 1 Then
                                dblValorConsumo = dblValorConsumo + dblConsumo_Ponta + dblConsumo_Inter + dblConsumo_ForaP
                                dblKwhF = dblKwhF + dblConsumo_Ponta + dblConsumo_Inter + dblConsumo_ForaP

                            End If


                            ' Reading window and per-day averages, as in the nf loop.
                            intDias = DateDiff(DateInterval.Day, datDataLeitAnt, datDataLeit)

                            dblValorDia = Arredondar(dblValorConsumo / intDias, 2)
                            dblMediaConsumoDia = Arredondar((dblKwhF) / intDias, 0)
                            Call MaiorMenorMediaConsumos(intUnid_Id, intCons_Id, dblKwh_Lido, dblMaiorConsumo, dblMenorConsumo, dblMediaConsumo, strMesMaior, strMesMenor)

                            dblLeit_Reverso_Atual = 0
                            dblLeit_Reverso_Anter = 0
                            dblKwh_Reverso_Rec = 0
                            dblKwh_Reverso_Fat = 0
                            dblKwh_Reverso_Res = 0
                            dblKwh_Reverso_Lid = 0
                            dblKwh_Enviado = 0
                            dblKwh_Saldo = 0

                            ' Reverse-energy reading works as in the nf loop, except that both
                            ' generating cases compare the selected period with the cut-off.
                            If dblMicroGeracao = 1 Or dblMicroGeracaoDistri = 1 Then


                                dblLeit_Reverso_Atual = BuscaVlrItem(strItensServ, "0302990049")
                                dblLeit_Reverso_Anter = BuscaVlrItem(strItensServ, "0302990050")

                                dblKwh_Reverso_Rec = BuscaVlrItem(strItensServ, "0302020991")
                                dblKwh_Reverso_Res = BuscaVlrItem(strItensServ, "0302020997")

                                If dblMicroGeracaoDistri = 1 Then

                                    If (Right(strMesAno, 4) & Left(strMesAno, 2)) >= "202301" Then


                                        dblKwh_Reverso_Fat = BuscaVlrItem(strItensServ, "0302020992")

                                    Else

                                        dblKwh_Reverso_Fat = BuscaVlrItem(strItensServ, "0302020995")


                                    End If

                                    dblKwh_Saldo = BuscaVlrItem(strItensServ, "0302020990")


                                Else

                                    'reverso antigo ate 2022 -  novo 2023 

                                    If (Right(strMesAno, 4) & Left(strMesAno, 2)) >= "202301" Then


                                        dblKwh_Reverso_Fat = BuscaVlrItem(strItensServ, "0302020992")

                                    Else

                                        dblKwh_Reverso_Fat = BuscaVlrItem(strItensServ, "0302020995")


                                    End If

                                    dblKwh_Enviado = BuscaVlrItem(strItensServ, "0302021000")
                                    dblKwh_Saldo = BuscaVlrItem(strItensServ, "0302020990")

                                End If


                                dblKwh_Reverso_Lid = BuscaVlrItem(strItensServ, "0302020996")

                            End If

                            'fatura irrigante

                            dblLeit_Irrigante_Atual = BuscaVlrItem(strItensServ, "0302990051")
                            dblLeit_Irrigante_Anter = BuscaVlrItem(strItensServ, "0302990052")


                            dblkWh_Irrigante_Lido = BuscaVlrItem(strItensServ, "0302990053")
                            dblKwh_Irrigante_Fatur = BuscaVlrItem(strItensServ, "0302990054")


                            dblValor0302030001 = BuscaVlrItem(strItensServ, "0302030001")
                            dblValor0302030002 = BuscaVlrItem(strItensServ, "0302030002")
                            dblValor0302030009 = BuscaVlrItem(strItensServ, "0302030009")
                            dblValor0302030003 = BuscaVlrItem(strItensServ, "0302030003")
                            dblValor0302030004 = BuscaVlrItem(strItensServ, "0302030013")
                            dblValor03020300010 = BuscaVlrItem(strItensServ, "0302030010")

                            dblValor03020330033 = BuscaVlrItem(strItensServ, "0302020033")
                            dblValor03029903033 = BuscaVlrItem(strItensServ, "0302990303")

                            dblValor030202009 = BuscaVlrItem(strItensServ, "0302020029")
                            dblValor03020330034 = BuscaVlrItem(strItensServ, "0302020034")
                            dblValor03029903034 = BuscaVlrItem(strItensServ, "0302990304")

                            dblValor030202010 = BuscaVlrItem(strItensServ, "0302020030")
                            ' Consumo tributado comes from the same four items as in the nf loop.
                            dblConsumoTributado = BuscaVlrItem(strItensServ, "030202009") + BuscaVlrItem(strItensServ, "0302030009") + BuscaVlrItem(strItensServ, "0302020029") + BuscaVlrItem(strItensServ, "0302020030")  'consulta esse valor para calculo do consumo tributado

                            dblValor0302030015 = BuscaVlrItem(strItensServ, "0302030015")
                            dblValor0302030014 = BuscaVlrItem(strItensServ, "0302030014")

                            dblDEC_META = BuscaVlrItem(strItensServ, "0302080101")
                            dblDEC_REA = BuscaVlrItem(strItensServ, "0302080001")
                            dblFEC_META = BuscaVlrItem(strItensServ, "0302080102")
                            dblFEC_REA = BuscaVlrItem(strItensServ, "0302080002")
                            dblDIC_META = BuscaVlrItem(strItensServ, "0302080103")
                            dblDIC_REA = BuscaVlrItem(strItensServ, "0302080003")
                            dblFIC_META = BuscaVlrItem(strItensServ, "0302080104")
                            dblFIC_REA = BuscaVlrItem(strItensServ, "0302080004")
                            dblDMIC = BuscaVlrItem(strItensServ, "0302080105")
                            dblDMIC_REA = BuscaVlrItem(strItensServ, "0302080005")
                            strRefDecFec = BuscaRefItem(strItensServ, "0302080099")

                            dblValor9090000004 = BuscaVlrItem(strItensServ, "9090000004")
                            dblValor9090000001 = BuscaVlrItem(strItensServ, "9090000001")
                            dblValor9090000003 = BuscaVlrItem(strItensServ, "9090000003")
                            dblValor9090000002 = BuscaVlrItem(strItensServ, "9090000002")


                            dblComp_Energia = 0
                            dblComp_Transmissao = 0
                            dblComp_Distribuicao = 0
                            dblComp_EncargosSetoriais = 0


                            'pega o código de ocorrencia da fatura
                            strCodOcorrencia = BuscaRefItem(strItensServ, "90410000")

                            ' API mode always writes SEGVIA 0 here, whatever aintSegVia says; form
                            ' mode writes 3 when the nftransicao box is checked.
                            If strLocalProjeto.ToUpper = "API" Then
                                entTempFatura.SEGVIA = 0
                            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                                entTempFatura.SEGVIA = IIf(Me.frmImpFaturas.chkNfTrans.CheckState = CheckState.Checked, 3, aintSegVia)
                            End If

                            entTempFatura.NOMEMAQUINA = istrUsuarioGeradorFatura

                            entTempFatura.NUMNF = dblNumNf
                            entTempFatura.CFOP = dblCFOP
                            entTempFatura.ZONA = IIf(String.IsNullOrEmpty(strZonaFat), " ", strZonaFat)
                            entTempFatura.LIVRO = IIf(String.IsNullOrEmpty(strLivroFat), " ", strLivroFat)
                            entTempFatura.CONTA = IIf(String.IsNullOrEmpty(strContaFat), " ", strContaFat)
                            entTempFatura.CONS_ID = intCons_Id
                            entTempFatura.UNID_ID = intUnid_Id
                            entTempFatura.ROTA = IIf(String.IsNullOrEmpty(strRota), " ", strRota)
                            entTempFatura.VALORTOT = dblValorTotal
                            entTempFatura.VALORLIQ = dblValorLiquido
                            entTempFatura.CODCLAS = IIf(String.IsNullOrEmpty(strCodClas), " ", strCodClas)

                            entTempFatura.DATAVENC = VB6.Format(datDataVenc, "yyyy-MM-dd")

                            entTempFatura.BANIDENT = IIf(String.IsNullOrEmpty(strBanIdent), " ", strBanIdent)
                            entTempFatura.BANCO_FATUR = IIf(String.IsNullOrEmpty(strBanco_Fatur), " ", strBanco_Fatur)
                            entTempFatura.MESANO = IIf(String.IsNullOrEmpty(strMesAnoFat), " ", strMesAnoFat)
                            entTempFatura.MESANOREF = intMesAnoRef
                            entTempFatura.DATAAPR = VB6.Format(datDataApr, "yyyy-MM-dd")

                            entTempFatura.DATAEMISSAO = VB6.Format(datDataEm, "yyyy-MM-dd")
                            entTempFatura.DATAPROXLEIT = VB6.Format(datDataProxLeit, "yyyy-MM-dd")
                            entTempFatura.DATALEIT = VB6.Format(datDataLeit, "yyyy-MM-dd")
                            entTempFatura.DATALEITANT = VB6.Format(datDataLeitAnt, "yyyy-MM-dd")

                            entTempFatura.FASE = IIf(String.IsNullOrEmpty(strFase), " ", strFase)
                            entTempFatura.TA = IIf(String.IsNullOrEmpty(strTa), " ", strTa)
                            entTempFatura.TENSAO = IIf(String.IsNullOrEmpty(strTensao), " ", strTensao)
                            entTempFatura.CODHASH = IIf(String.IsNullOrEmpty(strCodHash), " ", strCodHash)
                            entTempFatura.CODBARRA = IIf(String.IsNullOrEmpty(strCodigoBarra), " ", strCodigoBarra)
                            entTempFatura.DVCODBARRA = IIf(String.IsNullOrEmpty(strDVCodigoBarra), " ", strDVCodigoBarra)
                            entTempFatura.LINHADIGITAVEL = IIf(String.IsNullOrEmpty(strLinhaDigitavel), " ", strLinhaDigitavel)
                            entTempFatura.DESCCLASSE = IIf(String.IsNullOrEmpty(strDescClasse), " ", strDescClasse)

                            entTempFatura.NUM_MED = IIf(String.IsNullOrEmpty(strNum_Med), " ", strNum_Med)

                            entTempFatura.CONST_MED = dblConstMed
                            ' FLGST is always written empty on this path.
                            entTempFatura.FLGST = ""

                            entTempFatura.CANCELADA_MESANO = strCanceladaMesAno
                            entTempFatura.CANCELADA_NUMNF = strCanceladaNumNf

                            ' Document choice as in the nf loop, unmasked until after the insert.
                            entTempFatura.CPF_CNPJ = IIf(intUnid_Id_Cons <> intCons_Id, strCgc, strCpfCnpj)

                            entTempFatura.RG_IE = IIf(intUnid_Id_Cons <> intCons_Id, IIf(Len(strInscCons) > 0, strInscCons, strRgCons), IIf(Len(strInsc) > 0, strInsc, strRg))

                            entTempFatura.CGC = IIf(String.IsNullOrEmpty(strCgc), " ", strCgc)
                            entTempFatura.INSC = IIf(Len(strInscCons) > 0, strInscCons, strRgCons)
                            entTempFatura.AGENC = IIf(String.IsNullOrEmpty(strAgenc), " ", strAgenc)
                            entTempFatura.CC = IIf(String.IsNullOrEmpty(strC_C), " ", strC_C)

                            entTempFatura.NOMECONS = IIf(String.IsNullOrEmpty(strNomeCons), " ", strNomeCons)
                            entTempFatura.REFCONS = IIf(intUnid_Id_Cons <> intCons_Id, strNome_Cliente, strNomeCons)
                            entTempFatura.NOME_CONJUGE = IIf(String.IsNullOrEmpty(strNome_Cliente_Cpfe), " ", strNome_Cliente_Cpfe)

                            entTempFatura.CIDADE = IIf(String.IsNullOrEmpty(strCidade), " ", strCidade)
                            entTempFatura.DISTRITO = IIf(String.IsNullOrEmpty(strDistrito), " ", strDistrito)
                            entTempFatura.BAIRRO = IIf(String.IsNullOrEmpty(strBairro), " ", strBairro)
                            entTempFatura.RUA = IIf(String.IsNullOrEmpty(strRua), " ", strRua)
                            entTempFatura.NUMERO = IIf(String.IsNullOrEmpty(strNumero), " ", strNumero)
                            entTempFatura.COMPLEMENT = IIf(String.IsNullOrEmpty(strComplemento), " ", strComplemento)
                            entTempFatura.CEP = IIf(String.IsNullOrEmpty(strCep), " ", strCep)
                            entTempFatura.UF = IIf(String.IsNullOrEmpty(strUf), " ", strUf)
                            entTempFatura.QUADRA = IIf(String.IsNullOrEmpty(strQuadra), " ", strQuadra)
                            entTempFatura.LOTE = IIf(String.IsNullOrEmpty(strLote), " ", strLote)

                            entTempFatura.ENTREGA = entrega
                            entTempFatura.CID_ENTREGA = IIf(String.IsNullOrEmpty(cid_ent), " ", cid_ent)
                            entTempFatura.DIS_ENTREGA = IIf(String.IsNullOrEmpty(dis_ent), " ", dis_ent)
                            entTempFatura.BAI_ENTREGA = IIf(String.IsNullOrEmpty(bai_ent), " ", bai_ent)
                            entTempFatura.END_ENTREGA = IIf(String.IsNullOrEmpty(end_ent), " ", end_ent)
                            entTempFatura.NUM_ENTREGA = IIf(String.IsNullOrEmpty(num_ent), " ", num_ent)
                            entTempFatura.COMPL_ENTREGA = IIf(String.IsNullOrEmpty(compl_ent), " ", compl_ent)
                            entTempFatura.CEP_ENTREGA = IIf(String.IsNullOrEmpty(cep_ent), " ", cep_ent)
                            entTempFatura.UF_ENTREGA = IIf(String.IsNullOrEmpty(uf_ent), " ", uf_ent)
                            entTempFatura.QUA_ENTREGA = IIf(String.IsNullOrEmpty(qua_ent), " ", qua_ent)
                            entTempFatura.LOT_ENTREGA = IIf(String.IsNullOrEmpty(lot_ent), " ", lot_ent)
                            entTempFatura.GRUPO = IIf(String.IsNullOrEmpty(grupo), " ", grupo)

                            entTempFatura.LEIT = dblAtualKwh
                            entTempFatura.LEITURAANT = dblAnteriorKwh
                            entTempFatura.CONSFATURADO = dblKwhF
                            entTempFatura.CONSLIDO = dblKwh_Lido
                            entTempFatura.CONSRESIDUO = dblConsResiduo
                            entTempFatura.VALORCONSUMO = dblValorConsumo
                            entTempFatura.DIASCONSUMO = intDias
                            entTempFatura.VLRDIARIO = dblValorDia
                            entTempFatura.MEDIACONSUMODIARIO = dblMediaConsumoDia
                            entTempFatura.MAIORCONSUMO = dblMaiorConsumo
                            entTempFatura.MESMAIORCONSUMO = IIf(String.IsNullOrEmpty(strMesMaior), " ", strMesMaior)
                            entTempFatura.MENORCONSUMO = dblMenorConsumo
                            entTempFatura.MESMENORCONSUMO = IIf(String.IsNullOrEmpty(strMesMenor), " ", strMesMenor)

                            entTempFatura.MEDIACONSUMO3MESES = dblMediaConsumo

                            entTempFatura.LEIT_REVERSO_ATUAL = dblLeit_Reverso_Atual
                            entTempFatura.LEIT_REVERSO_ANTER = dblLeit_Reverso_Anter
                            entTempFatura.KWH_REVERSO_FAT = dblKwh_Reverso_Fat
                            entTempFatura.KWH_REVERSO_RES = dblKwh_Reverso_Res
                            entTempFatura.KWH_REVERSO_LID = dblKwh_Reverso_Lid
                            entTempFatura.KWH_REVERSO_REC = dblKwh_Reverso_Rec
                            entTempFatura.KWH_ENVIADO = dblKwh_Enviado
                            entTempFatura.KWH_SALDO = dblKwh_Saldo

                            ' MICRO_GERACAO comes from the numeric copy converted to Integer.
                            entTempFatura.MICRO_GERACAO = CInt(dblMicroGeracao)

                            entTempFatura.LEIT_IRRIGANTE_ATUAL = dblLeit_Irrigante_Atual
                            entTempFatura.LEIT_IRRIGANTE_ANTERIOR = dblLeit_Irrigante_Anter
                            entTempFatura.KWH_IRRIGANTE_FATURADO = dblKwh_Irrigante_Fatur
                            entTempFatura.KWH_IRRIGANTE_LIDO = dblkWh_Irrigante_Lido
                            entTempFatura.IRRIGACAO_AQUICULTURA = shtIrrigante_Aquicultura

                            entTempFatura.TARIFA_BRANCA = intTarifaBranca

                            entTempFatura.LEITURA_ANTER_PONTA = dblLeit_Anter_Ponta
                            entTempFatura.LEITURA_ATUAL_PONTA = dblLeit_Atual_Ponta

                            entTempFatura.LEITURA_ANTER_INTER = dblLeit_Anter_Inter
                            entTempFatura.LEITURA_ATUAL_INTER = dblLeit_Atual_Inter

                            entTempFatura.LEITURA_ANTER_FORAP = dblLeit_Anter_ForaP
                            entTempFatura.LEITURA_ATUAL_FORAP = dblLeit_Atual_ForaP

                            entTempFatura.RESIDUO_PONTA = dblResiduo_Ponta
                            entTempFatura.RESIDUO_INTER = dblResiduo_Inter
                            entTempFatura.RESIDUO_FORAP = dblResiduo_ForaP

                            entTempFatura.CONSUMO_PONTA = dblConsumo_Ponta
                            entTempFatura.CONSUMO_INTER = dblConsumo_Inter
                            entTempFatura.CONSUMO_FORAP = dblConsumo_ForaP


                            entTempFatura.BASEICMS = dblValor0302030001
                            entTempFatura.ALIQICMS = dblValor0302030002
                            entTempFatura.VLRICMS = dblValor0302030009
                            entTempFatura.BASEICMS1 = dblValor0302030003
                            entTempFatura.ALIQICMS1 = dblValor0302030004
                            entTempFatura.VLRICMS1 = dblValor03020300010
                            entTempFatura.BASEPIS = dblValor03020330033
                            entTempFatura.ALIQPIS = dblValor03029903033
                            entTempFatura.VLRPIS = dblValor030202009
                            entTempFatura.BASECOFINS = dblValor03020330034
                            entTempFatura.ALIQCOFINS = dblValor03029903034
                            entTempFatura.VLRCOFINS = dblValor030202010
                            entTempFatura.VLRCONSUTRIB = dblConsumoTributado

                            entTempFatura.BASEICMSTOTAL = dblValor0302030015
                            entTempFatura.VLRICMSTOTAL = dblValor0302030014

                            entTempFatura.DEC_META = dblDEC_META
                            entTempFatura.FEC_META = dblFEC_META
                            entTempFatura.DIC_META = dblDIC_META
                            entTempFatura.FIC_META = dblFIC_META
                            entTempFatura.DMIC = dblDMIC
                            entTempFatura.DEC_REA = dblDEC_REA
                            entTempFatura.FEC_REA = dblFEC_REA
                            entTempFatura.DIC_REA = dblDIC_REA
                            entTempFatura.FIC_REA = dblFIC_REA
                            entTempFatura.DMIC_REA = dblDMIC_REA
                            entTempFatura.REFINDICADOR = IIf(String.IsNullOrEmpty(strRefDecFec), " ", strRefDecFec)

                            entTempFatura.RET_IRPJ = dblValor9090000004
                            entTempFatura.RET_PIS = dblValor9090000001
                            entTempFatura.RET_CSLL = dblValor9090000003
                            entTempFatura.RET_COFINS = dblValor9090000002

                            entTempFatura.COMP_ENERGIA = dblComp_Energia
                            entTempFatura.COMP_TRANSMISSAO = dblComp_Transmissao
                            entTempFatura.COMP_DISTRIBUICAO = dblComp_Distribuicao
                            entTempFatura.COMP_ENCARGOS_SETORIAIS = dblComp_EncargosSetoriais

                            ' Only the global flag decides reaviso here; the form's reaviso option
                            ' does not change MontaReaviso's arguments on this path.
                            If gstrReaviso_na_fatura = "S" Then

                                Dim contemParc As String = MontaReaviso(intCons_Id, intUnid_Id, strZonaFat, strLivroFat, strContaFat, strCodClas, datDataApr, dblNumNf, Convert.ToInt32(Convert.ToDateTime("01/" & strMesAno).ToString("yyyyMM")), False)


                                If contemParc = "0000-00-00; 0; 0.00; ''; ''; ''; " Then

                                    entTempFatura.REAVISO_VECTO = Convert.ToDateTime("01/01/0001")
                                    entTempFatura.REAVISO_NUMNF = 0
                                    entTempFatura.REAVISO_VALOR = 0.0
                                    entTempFatura.REAVISO_MESANO = String.Empty
                                    entTempFatura.REAVISO_IDENTIFICADOR = String.Empty
                                    entTempFatura.REAVISO_MENSAGEM = String.Empty

                                Else

                                    reaviso = contemParc.Split(CType(";", Char))
                                    entTempFatura.REAVISO_VECTO = Convert.ToDateTime(reaviso(0).Replace("'", "").Trim())
                                    entTempFatura.REAVISO_NUMNF = Convert.ToDouble(reaviso(1).Replace("'", "").Trim())
                                    entTempFatura.REAVISO_VALOR = Convert.ToDouble(reaviso(2).Replace("'", "").Replace(".", ",").Trim())
                                    entTempFatura.REAVISO_MESANO = reaviso(3).Replace("'", "").Trim()
                                    entTempFatura.REAVISO_IDENTIFICADOR = reaviso(4).Replace("'", "").Trim()
                                    entTempFatura.REAVISO_MENSAGEM = reaviso(5).Replace("'", "").Trim()

                                End If
                            Else

                                entTempFatura.REAVISO_VECTO = Convert.ToDateTime("01/01/0001")
                                entTempFatura.REAVISO_NUMNF = 0
                                entTempFatura.REAVISO_VALOR = 0.0
                                entTempFatura.REAVISO_MESANO = String.Empty
                                entTempFatura.REAVISO_IDENTIFICADOR = String.Empty
                                entTempFatura.REAVISO_MENSAGEM = String.Empty

                            End If

                            entTempFatura.MENSAGEM = IIf(String.IsNullOrEmpty(strMensagem), " ", strMensagem)
                            entTempFatura.ITENSIMP = IIf(String.IsNullOrEmpty(strItensImp), " ", strItensImp)
                            entTempFatura.MENSAGEM_BANDEIRA = IIf(String.IsNullOrEmpty(strMensagemBandeira), " ", strMensagemBandeira)
                            entTempFatura.BANDEIRA = intTipoClasse

                            If strLocalProjeto.ToUpper = "API" Then
                                entTempFatura.FRENTEVERSO = 0
                            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                                entTempFatura.FRENTEVERSO = IIf(Me.frmImpFaturas.chkFrenteVerso.CheckState = CheckState.Checked, 1, 0)
                            End If
                            entTempFatura.OCORRENCIA = IIf(String.IsNullOrEmpty(strCodOcorrencia), " ", strCodOcorrencia)
                            entTempFatura.SALDOACUMULADO = dblSaldoAcumulado

                            entTempFatura.SEQUENCIA = intSeq

                            entTempFatura.MATRICULA = intMatricula
                            entTempFatura.DECURSOPRAZO = Trim(strDecursoPrazo)

                            ' Same insert, barcode/PIX, mask and update order as the nf loop.
                            Call lInsert(entTempFatura)

                            ' True marks the nftransicao path for lMontarCodBarrasEPixGrupoB.
                            bRecuperarExecento = True
                            Call lMontarCodBarrasEPixGrupoB(entTempFatura, bRecuperarExecento)

                            entTempFatura.CPF_CNPJ = lEsconderNumerosCpfCnpj(IIf(intUnid_Id_Cons <> intCons_Id, strCgc, strCpfCnpj))

                            Call lUpdate_2(entTempFatura)

                            If strLocalProjeto.ToUpper = "FORM" Then

                                Call BarraProgresso(Me.frmImpFaturas.ProgressBar, Me.frmImpFaturas.lblPerc, Me.frmImpFaturas.lblInfo, 1, 0, "")

                            End If

                            ' astrMesAno is filled with the selected period when empty, as in the
                            ' nf loop.
                            If Len(Trim(astrMesAno)) = 0 Then astrMesAno = strMesAno

                            intPeriodoTempItemFat = CInt(Convert.ToDateTime("01/" & astrMesAno).ToString("yyyyMM"))

                        Next rs

                        If strLocalProjeto.ToUpper = "FORM" Then

                            Me.frmImpFaturas.lblInfo.Text = "Processando faturas pendentes..."
                            Me.frmImpFaturas.lblInfo.Refresh()
                        End If

                        ' The same twelve AUXIMP updates run on the last invoice's entity.
                        For Icont = 0 To 11

                            entTempFatura.AUXIMP = Icont

                            Call lUpdate(entTempFatura)

                        Next

                        ' API mode calls lUpdate_1 when the last invoice's CANCELADA_NUMNF is 0,
                        ' with no FATURA_FINAL test.
                        If strLocalProjeto.ToUpper = "API" Then

                            If CDbl(strCanceladaNumNf) = 0 Then

                                entTempFatura.NOMEMAQUINA = istrUsuarioGeradorFatura

                                Call lUpdate_1(entTempFatura)

                            End If

                        ElseIf strLocalProjeto.ToUpper = "FORM" Then
                            ' Form mode repeats the nf path's condition: checkbox checked, last
                            ' FATURA_FINAL not 1 and CANCELADA_NUMNF 0.
                            If Me.frmImpFaturas.chkNfTrans.CheckState = CheckState.Checked And intFatura_Final <> 1 Then

                                If CDbl(strCanceladaNumNf) = 0 Then

                                    entTempFatura.NOMEMAQUINA = istrUsuarioGeradorFatura

                                    Call lUpdate_1(entTempFatura)

                                End If

                            End If

                            Me.frmImpFaturas.Cursor = Cursors.Arrow

                            Me.frmImpFaturas.lblInfo.Text = " "

                            strRelatorio = String.Empty

                            ' Report choice and output follow the same rules as the nf path.
                            If aintBarras = 1 Then
                                strRelatorio = "rptFaturaPritavexGrupoBBarras"
                            Else
                                strRelatorio = "rptFaturaPritavexGrupoB"
                            End If

                            If Me.frmImpFaturas.chkFrenteVerso.CheckState = CheckState.Unchecked Then
                                If aintSegVia = 0 Then
                                    If Me.frmImpFaturas.chkVerso.CheckState = CheckState.Checked Then
                                        strRelatorio = "rptFaturaPritavexGrupoBVerso"
                                    End If
                                End If
                            End If


                            If Me.frmImpFaturas.chk_Reaviso.CheckState = CheckState.Checked Then
                                strRelatorio = "rptFaturaPritavexGrupoB_Reaviso"
                            End If


                            If Me.frmImpFaturas.chkEnviarFaturaEmail.CheckState = CheckState.Checked Then
                                Me.frmImpFaturas.lPrintEmail(strRelatorio)

                            ElseIf Me.frmImpFaturas.chkFaturaIndividualPDF.CheckState = CheckState.Checked Then
                                Me.frmImpFaturas.lPrintIndividual(strRelatorio)

                            Else
                                Me.frmImpFaturas.lPrint(strRelatorio, IIf(Me.frmImpFaturas.sCaminhoPDF = "", False, True))

                            End If

                            ' Form mode clears the run's rows after output.
                            Call lDeleteTempAll(istrUsuarioGeradorFatura)

                        End If


                    Else

                        ' No nftransicao invoice matched; the message appears in both modes.
                        MessageBox.Show("Não foi encontrado nenhuma fatura!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    End If

                End If


            End If

        Catch ExceptionErr As Exception

            ' Cleanup runs before anything else so a failure leaves no rows under the current
            ' identifier. If the error happened before this run's identifier was assigned, the
            ' identifier deleted is the one held from before.
            Call lDeleteTempAll(istrUsuarioGeradorFatura)

            If strLocalProjeto.ToUpper = "API" Then
                ' API callers receive the original exception through Throw, which keeps its stack
                ' trace.
                Throw
            End If
            ' Form mode shows Err.Description, which Visual Basic fills from the caught exception,
            ' together with the routine name.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GeraFaturaGrupoB", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Hand)

        End Try


    End Sub


End Class
