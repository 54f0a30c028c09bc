' Builds one batch of group A invoices. It first assembles a string of AND conditions, either from
' the API arguments or from the frmImpFaturas controls. That string goes to a repository select on
' the nf or nftransicao table. Each returned invoice is unpacked field by field into one reused
' temporary-row object, which is inserted, passed to the barcode/PIX step, masked and updated.
' History rows are written per invoice unless aintSegVia is 4, and one final lUpdate follows. In
' FORM mode, a report name is then chosen from flags gathered across the whole batch and sent to
' e-mail, individual PDF or print. The run key in istrUsuarioGeradorFatura ties all rows of one
' call together, and lValidaNumerico checks argument text before it enters the filter.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports System.Data.SqlClient
Imports dalmera.SuiteClient.Dto
Imports dalmera.Util
Imports System.ComponentModel
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Public Class classAPIGerarFaturas

    ''' <summary>
    ''' Builds group A invoices into temporary tables and, in FORM mode, prints, e-mails or saves
    ''' them. strLocalProjeto picks the mode and is compared case-insensitively. "API" takes the
    ''' zona, livro, conta and astrMesAno arguments. "FORM" reads the filters from frmImpFaturas.
    ''' Any other value does nothing. istrTabela selects the nf or nftransicao branch; both fill the
    ''' same temporary row but differ in hash, barcode and PIX handling. astrMesAno is expected as
    ''' MM/yyyy.
    ''' </summary>
    Public Sub GeraFaturaGrupoA(strLocalProjeto As String, strZona As String, strLivro As String, strConta As String, aintSegVia As Short, Optional astrMesAno As String = "", Optional adblNumNf As Double = 0, Optional aintBarras As Short = 0, Optional astrTabela As String = "",
                            Optional alngNrComplementar As Integer = 0, Optional aIdentificacao As String = "", Optional aNumNF As String = "", Optional sCaminho As String = "", Optional form As String = "", Optional bSemFiltro As Boolean = False)
        ' Four batch-wide flags, indexed 0 to 3. The array is String, so the 0 and 1 assigned
        ' below are stored as the text "0" and "1". The later tests such as astrClasses(0) = 1
        ' convert that text back to a number before comparing.
        Dim astrClasses(3) As String
        ' strrow starts as Nothing, and VB concatenation treats that as empty. Every clause
        ' appended below opens with AND, so the finished text is a continuation of a condition
        ' rather than a complete one. istrZona, istrLivro and istrConta first hold filter values,
        ' then each loop overwrites them with the padded values of the current invoice.
        Dim istrZona, istrLivro, istrConta, istrAnoMes, istrMsgFatura, strrow As String
        Dim iblnContinuaMontagem As Boolean
        ' iintAnoMesRef and iintAnoMesFat are reassigned from each record at the top of every loop
        ' iteration, before any row reads them.
        Dim i, iintAnoMesRef, iintAnoMesFat As Integer
        ' dblNumNf holds the form's single-invoice filter until the query runs. Each loop
        ' iteration then reuses it for the current invoice number. The reaviso clauses read the
        ' filter value before that reuse begins.
        Dim dblNumNf As Double, dblNumNFInicial As Double, dblNumNFFinal As Double
        Dim dblCFOP As Double
        Dim strAnoMes As String
        Dim strMsgIndividual As String
        ' intCodBandeira is filled by BuscaBandeira in the nf loop and copied into et.BANDEIRA for
        ' each row there.
        Dim intCodBandeira As Integer
        Dim datBandeira As Date

        ' Everything from the mode check to the output call sits inside this one Try. A throw from
        ' a conversion, a repository call or a form call skips the rest of the batch and goes
        ' straight to the single Catch at the end.
        Try
            ' entidadeNf serves twice. It first carries the filter text for the select. It is then
            ' the parameter object for Update_CodHash and Update_CodBarras, with NUMNF and
            ' MESANO_REF set before each call together with the changed codes.
            Dim entidadeNf As New entidadeNf
            Dim repositorioNf As New repositorioNf
            ' entidadeNfTransicao plays the same two roles for the transition table: filter
            ' carrier for the select, then parameter object for each barcode update.
            Dim entidadeNfTransicao As New entidadeNfTransicao
            Dim repositorioNfTransicao As New repositorioNfTransicao
            Dim et As New entidadeTempFaturaA
            Dim rp As New repositorioTempFaturaA
            Dim et2 As New entidadeTempHistFaturaA
            Dim rp2 As New repositorioTempHistFaturaA
            Dim et3 As New entidadeTempFaturaAImagePixBarras
            Dim rp3 As New repositorioTempFaturaAImagePixBarras
            Dim et4 As New entidadeTempHistFaturaNF3EA
            Dim rp4 As New repositorioTempHistFaturaNF3EA

            ' iblnContinuaMontagem stays False when the mode is neither API nor FORM, or when the
            ' folder clean-up below returns False, and then nothing runs.
            If strLocalProjeto.ToUpper = "API" Then
                ' API callers pass their filters directly, so no folder preparation runs before an
                ' API batch.
                iblnContinuaMontagem = True
            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                ' Individual PDFs go to one configured folder. The run continues only if
                ' lApagarArquivosFaturasIndividualPasta returns True for it.
                If Me.frmImpFaturas.chkFaturaIndividualPDF.CheckState = CheckState.Checked Then
                    ' The folder routine runs before any filter is built or query issued, so it
                    ' runs even when the batch later finds no invoice. A False result leaves the
                    ' flag False, and the method then returns without any message of its own.
                    iblnContinuaMontagem = lApagarArquivosFaturasIndividualPasta(Convert.ToString(GetConfig("caminho.pdf.fatura.individual", Nothing, Nothing, "")))
                Else
                    iblnContinuaMontagem = True
                End If

            End If

            ' Nothing below runs unless the mode check set the flag. Otherwise the method returns
            ' without touching the form or the database.
            If iblnContinuaMontagem = True Then

                ' strForm is overwritten on every FORM call: with the form argument when one is
                ' given, otherwise with an empty string. A value from an earlier call therefore
                ' never carries over.
                If strLocalProjeto.ToUpper = "FORM" Then
                    If form <> "" Then
                        Me.frmImpFaturas.strForm = form
                    Else
                        Me.frmImpFaturas.strForm = String.Empty
                    End If
                End If

                If strLocalProjeto.ToUpper = "FORM" Then
                    ' In FORM the table follows chkNfTrans, and a non-empty astrTabela then
                    ' overrides it in either mode. In API, istrTabela keeps its current value
                    ' unless astrTabela is given. A value other than nf or nftransicao runs
                    ' neither branch.
                    istrTabela = IIf(Me.frmImpFaturas.chkNfTrans.CheckState = CheckState.Checked, "nftransicao", "nf")
                End If

                ' istrGrupo is not declared in this method. The "A" set here stays in place after
                ' the call returns.
                istrGrupo = "A"

                ' An explicit table overrides both the checkbox and any value left from an earlier
                ' call. For example, astrTabela "nftransicao" with chkNfTrans unchecked still runs
                ' the transition branch.
                If astrTabela <> String.Empty Then
                    istrTabela = astrTabela
                End If

                ' This conversion is skipped for aintSegVia 4 or an empty astrMesAno. Otherwise
                ' "03/2024" becomes "01/03/2024", which Convert.ToDateTime parses in the current
                ' culture. With day-first dates that is 1 March 2024, so the result is 202403.
                ' Text that is not a date throws into the Catch.
                If astrMesAno <> "" And aintSegVia <> 4 Then
                    iintAnoMesFat = CInt(Convert.ToDateTime("01/" & astrMesAno).ToString("yyyyMM"))
                End If

                ' Reset once per call only. The loops below set these flags and never clear them.
                astrClasses(0) = 0 'ta com concessionária
                astrClasses(1) = 0 'tem horo verde / amarela / vermelha
                astrClasses(2) = 0 'tem classe baixa renda
                astrClasses(3) = 0 'TARIFA COMERCIAL

                If strLocalProjeto.ToUpper = "FORM" Then
                    ' sCaminhoPDF is overwritten on every FORM call, even with the empty default.
                    ' Its emptiness later decides the second argument passed to lPrint.
                    Me.frmImpFaturas.sCaminhoPDF = sCaminho
                End If

                ' istrMsgFatura is a fresh local here, still Nothing. Trim and Len treat Nothing
                ' as empty, so this yields an empty string.
                If Len(Trim(istrMsgFatura)) = 0 Or istrMsgFatura = "-1" Then
                    istrMsgFatura = String.Empty
                End If

                If strLocalProjeto.ToUpper = "API" Then
                    ' lValidaNumerico lets empty text through unchanged and throws on any other
                    ' non-numeric text. A bad zona, livro or conta aborts in the Catch before any
                    ' query runs, while an empty one becomes ZONA = "".
                    istrZona = lValidaNumerico(strZona)
                    istrLivro = lValidaNumerico(strLivro)
                    istrConta = lValidaNumerico(strConta)
                    ' istrAnoMes keeps astrMesAno exactly as given. It feeds the anomes_fat clause
                    ' here. Inside the loops it becomes the MESANO of every row, the BuscaBandeira
                    ' date and the fRetornaMensagem argument.
                    istrAnoMes = astrMesAno

                    ' In API mode the group clause comes first and the zona, livro and conta
                    ' clauses follow. Clause order makes no difference in an AND list.
                    strrow = strrow & "    AND FATURAS.GRUPO = 'A' "
                    ' Values are wrapped in double quotes and concatenated exactly as given,
                    ' without padding. So zona "1" and zona "001" produce different clauses. The
                    ' rows built later, by contrast, always carry padded values taken from the
                    ' records.
                    strrow = strrow & "    AND FATURAS.ZONA = """ & istrZona & """ " & vbCrLf
                    strrow = strrow & "    AND FATURAS.LIVRO = """ & istrLivro & """ " & vbCrLf
                    ' API mode filters only on group, zona, livro, conta and month. The
                    ' complementary, e-mail, address, reaviso and class clauses all live in the
                    ' FORM branch and never apply to an API call.
                    strrow = strrow & "    AND FATURAS.CONTA = """ & istrConta & """ " & vbCrLf
                    ' istrAnoMes must be MM/yyyy. Right 4 and Left 2 rebuild it as yyyyMM, so
                    ' "03/2024" becomes 202403. An empty astrMesAno makes CInt("") throw, and the
                    ' run ends in the Catch, which passes the exception on to the caller.
                    strrow = strrow & "    AND FATURAS.anomes_fat = """ & CInt(Right(istrAnoMes, 4) & Left(istrAnoMes, 2)) & """ " & vbCrLf

                ElseIf strLocalProjeto.ToUpper = "FORM" Then

                    ' Non-numeric text becomes 0. The number filters below only act on values
                    ' greater than 0, so 0 means no number filter.
                    dblNumNf = IIf(IsNumeric(Me.frmImpFaturas.txtNumNf.Text), Me.frmImpFaturas.txtNumNf.Text, "0")
                    ' IIf returns an Object, and assigning it to a Double converts the text. So
                    ' "1500" becomes 1500 and the fallback "0" becomes 0.
                    dblNumNFInicial = IIf(IsNumeric(Me.frmImpFaturas.txtNumNfIni.Text), Me.frmImpFaturas.txtNumNfIni.Text, "0")
                    dblNumNFFinal = IIf(IsNumeric(Me.frmImpFaturas.txtNumNfFim.Text), Me.frmImpFaturas.txtNumNfFim.Text, "0")

                    ' With no aIdentificacao, the zona, livro and conta come from the three text
                    ' boxes. When aIdentificacao is given, those boxes are ignored entirely.
                    If aIdentificacao = "" Then
                        ' Non-numeric text becomes empty, and empty parts add no clause in the ZLC
                        ' branch.
                        istrZona = IIf(IsNumeric(Me.frmImpFaturas.txtZona.Text), Me.frmImpFaturas.txtZona.Text, "")
                        istrLivro = IIf(IsNumeric(Me.frmImpFaturas.txtLivro.Text), Me.frmImpFaturas.txtLivro.Text, "")
                        istrConta = IIf(IsNumeric(Me.frmImpFaturas.txtConta.Text), Me.frmImpFaturas.txtConta.Text, "")
                    Else
                        ' aIdentificacao is read by fixed positions: characters 1 to 3 are the
                        ' zona, 5 to 6 the livro, and 8 onward the conta, with single separators
                        ' at positions 4 and 7. So "001-02-000345" yields "001", "02" and
                        ' "000345". Non-numeric parts throw through lValidaNumerico.
                        istrZona = lValidaNumerico(Mid(aIdentificacao, 1, 3))
                        istrLivro = lValidaNumerico(Mid(aIdentificacao, 5, 2))
                        ' Mid without a length takes everything from position 8, so a long conta
                        ' is kept whole. An aIdentificacao shorter than eight characters gives an
                        ' empty conta. That empty value passes lValidaNumerico and adds no conta
                        ' clause.
                        istrConta = lValidaNumerico(Mid(aIdentificacao, 8))
                    End If

                    ' The explicit month wins for a second copy or an explicit table even when
                    ' astrMesAno is empty. Only a normal run without astrMesAno falls back to the
                    ' picker, formatted MM/yyyy.
                    If aintSegVia > 0 Or astrTabela <> String.Empty Then
                        istrAnoMes = astrMesAno
                    ElseIf astrMesAno <> "" Then
                        istrAnoMes = astrMesAno
                    Else
                        ' A picker value in March 2024 gives "03/2024". The clauses below turn it
                        ' into 202403 by taking the last four and the first two characters.
                        istrAnoMes = Format(Me.frmImpFaturas.dtpMesAno.Value, "MM/yyyy")
                    End If

                    ' DoEvents lets the label repaint and the window respond before the query
                    ' blocks.
                    Me.frmImpFaturas.lblInfo.Text = "Aguarde, buscando as faturas..."
                    Me.frmImpFaturas.lblInfo.Refresh()
                    Application.DoEvents()

                    ' Interactive selection only applies to a normal run. A second copy or an
                    ' explicit table goes to the Else, which pins the group, the month and
                    ' adblNumNf.
                    If aintSegVia = 0 And astrTabela = String.Empty Then
                        ' With chkOpcional checked, no single-month clause is added here. Only the
                        ' ZLC branch adds the yyyyMM range, so invoice-number selection and
                        ' route/due-date/tariff selection then span all months.
                        If Me.frmImpFaturas.chkOpcional.CheckState = CheckState.Unchecked Then
                            strrow = strrow & "  AND FATURAS.anomes_fat  = """ & CInt(Right(istrAnoMes, 4) & Left(istrAnoMes, 2)) & """ "
                        End If

                        ' In FORM the group clause follows the optional month clause. In API it
                        ' comes first. An AND list gives the same result in either order.
                        strrow = strrow & "    AND FATURAS.GRUPO = 'A' "

                        ' The three option buttons choose how invoices are picked: by number, by
                        ' zona/livro/conta, or by route, due-date and tariff lists. The number
                        ' branch is tested first, so aIdentificacao only forces the ZLC branch
                        ' while opbFatura is unchecked.
                        If Me.frmImpFaturas.opbFatura.Checked Then
                            ' opbAvulsa takes one number from txtNumNf. Otherwise the start and
                            ' end boxes give a range.
                            If Me.frmImpFaturas.opbAvulsa.Checked Then
                                ' A single invoice with number 0 adds no number filter, so the
                                ' whole month is selected.
                                If dblNumNf > 0 Then
                                    ' Invoice numbers are appended as bare numeric text, with no
                                    ' quotes, unlike the quoted zona, livro and conta values.
                                    strrow = strrow & "    AND FATURAS.NUMNF = " & dblNumNf
                                End If
                            Else
                                ' A range needs both ends above 0. One bound alone adds no number
                                ' filter.
                                If dblNumNFInicial > 0 And dblNumNFFinal > 0 Then
                                    ' For example, 100 and 150 give NUMNF BETWEEN 100 AND 150. The
                                    ' ends are used as typed, so a start above the end is passed
                                    ' through unchanged.
                                    strrow = strrow & "    AND FATURAS.NUMNF BETWEEN " & dblNumNFInicial & " AND " & dblNumNFFinal
                                End If
                            End If
                        ElseIf Me.frmImpFaturas.opbZLC.Checked Or aIdentificacao <> "" Then
                            ' Each part is added only when it is not blank. A zona alone therefore
                            ' selects every livro and conta in that zona, and zona plus livro
                            ' selects every conta in that livro.
                            If Len(Trim(istrZona)) > 0 Then
                                strrow = strrow & "    AND FATURAS.ZONA = """ & istrZona & """ "
                            End If
                            If Len(Trim(istrLivro)) > 0 Then
                                strrow = strrow & "    AND FATURAS.LIVRO = """ & istrLivro & """ "
                            End If
                            If Len(Trim(istrConta)) > 0 Then
                                strrow = strrow & "    AND FATURAS.CONTA = """ & istrConta & """ "
                            End If

                            ' aNumNF narrows the ZLC selection to one invoice number and must be
                            ' numeric.
                            If Len(Trim(aNumNF)) > 0 Then
                                strrow = strrow & "    AND FATURAS.NumNf = """ & lValidaNumerico(aNumNF) & """ " & vbCrLf
                            End If

                            If Me.frmImpFaturas.chkOpcional.CheckState = CheckState.Checked Then
                                ' The range uses yyyyMM numbers from the two pickers, compared
                                ' against anomes_fat.
                                strrow = strrow & "    AND FATURAS.anomes_fat BETWEEN " & VB6.Format(Me.frmImpFaturas.dtpAnoMesIni.Value, "yyyyMM") & " AND " & VB6.Format(Me.frmImpFaturas.dtpAnoMesFim.Value, "yyyyMM") & " "
                            End If

                        ElseIf Me.frmImpFaturas.opbSelecao.Checked Then
                            'ROTA
                            Dim istrFiltroRota As String = String.Empty
                            With Me.frmImpFaturas.lvsRota
                                ' An empty route list adds no clause, the same outcome as leaving
                                ' item 0 checked.
                                If .Items.Count <> 0 Then
                                    ' Item 0 of each list acts as "all". When it is checked, or
                                    ' nothing else is, no clause is added. The loop starts at 1 so
                                    ' that entry never enters the list.
                                    If Not .Items(0).Checked Then
                                        For i = 1 To .Items.Count - 1
                                            If .Items(i).Checked Then
                                                istrFiltroRota &= """" & .Items(i).Text & """" & ", "
                                            End If
                                        Next

                                        If Len(Trim(istrFiltroRota)) > 0 Then
                                            ' Drops the trailing ", " left by the loop, so "0101",
                                            ' "0102", becomes "0101", "0102".
                                            istrFiltroRota = Left(istrFiltroRota, Len(istrFiltroRota) - 2)
                                            ' Only the first four characters of ROTA are compared
                                            ' with the list.
                                            strrow = strrow & "    AND MID(FATURAS.ROTA,1,4) IN(" & istrFiltroRota & ") "
                                        End If
                                    End If
                                End If
                            End With
                            'VENCIMENTO
                            Dim istrFiltroVenc As String = String.Empty
                            With Me.frmImpFaturas.lvsVenc
                                If .Items.Count <> 0 Then
                                    ' Due dates follow the route rules for item 0 and for the
                                    ' trailing separator. They differ only in that each item's
                                    ' text is parsed as a date and reformatted before quoting.
                                    If Not .Items(0).Checked Then
                                        For i = 1 To .Items.Count - 1
                                            If .Items(i).Checked Then
                                                ' Item text is parsed with CDate in the current
                                                ' culture and rewritten as yyyy-MM-dd to match
                                                ' DATAVENC.
                                                istrFiltroVenc &= """" & VB6.Format(CDate(.Items(i).Text), "yyyy-MM-dd") & """" & ", "
                                            End If
                                        Next

                                        If Len(Trim(istrFiltroVenc)) > 0 Then
                                            istrFiltroVenc = Left(istrFiltroVenc, Len(istrFiltroVenc) - 2)
                                            strrow = strrow & "    AND FATURAS.DATAVENC IN(" & istrFiltroVenc & ") "
                                        End If
                                    End If
                                End If
                            End With
                            'TARIFAS
                            Dim istrFiltroTarifa As String = String.Empty
                            With Me.frmImpFaturas.lvsTarifas
                                If .Items.Count <> 0 Then
                                    If Not .Items(0).Checked Then
                                        For i = 1 To .Items.Count - 1
                                            If .Items(i).Checked Then
                                                istrFiltroTarifa &= """" & .Items(i).Text & """" & ", "
                                            End If
                                        Next

                                        If Len(Trim(istrFiltroTarifa)) > 0 Then
                                            istrFiltroTarifa = Left(istrFiltroTarifa, Len(istrFiltroTarifa) - 2)
                                            ' Tariffs are matched against the full TA text of each
                                            ' list item.
                                            strrow = strrow & "     AND FATURAS.TA IN(" & istrFiltroTarifa & ") "
                                        End If
                                    End If
                                End If
                            End With

                        End If
                    Else
                        strrow = strrow & "    AND FATURAS.GRUPO = 'A' "
                        ' With a second copy or an explicit table, istrAnoMes is astrMesAno as
                        ' given. An empty value throws here, and the Catch shows the error.
                        strrow = strrow & "    AND FATURAS.anomes_fat  = """ & CInt(Right(istrAnoMes, 4) & Left(istrAnoMes, 2)) & """ " & vbCrLf
                        ' adblNumNf defaults to 0, so a second copy or explicit-table run that
                        ' omits it selects NUMNF = 0.
                        strrow = strrow & "    AND FATURAS.NUMNF = " & adblNumNf & vbCrLf
                    End If

                    ' bSemFiltro drops the complementary, e-mail, address and class clauses. The
                    ' reaviso clause below is still applied.
                    If Not bSemFiltro Then
                        'FATURA COMPLEMENTAR
                        If Me.frmImpFaturas.chkFatComplementar.CheckState = CheckState.Unchecked Then
                            ' Unchecked means an exact match on alngNrComplementar, whose default
                            ' 0 selects regular invoices. Checked takes every complementary
                            ' invoice whatever its number.
                            strrow = strrow & "    AND FATURAS.FATURA_COMPLEMENTAR = " & alngNrComplementar
                        Else
                            strrow = strrow & "   AND FATURAS.FATURA_COMPLEMENTAR > 0 "
                        End If

                        'FATURA EMAIL - RELATORIO
                        If Me.frmImpFaturas.chkFaturaEmail.CheckState = CheckState.Checked Then
                            ' Checking chkFaturaEmail keeps only units marked 'S' for e-mail and
                            ' adds the run-month clause. With chkOpcional also checked, that exact
                            ' month combines with the range clause, so the e-mail report never
                            ' spans more than the run month.
                            strrow = strrow & "    AND UC_FATURAMENTO.ENVIO_EMAIL_FATURA = 'S'"
                            strrow = strrow & "    AND FATURAS.anomes_fat  = """ & CInt(Right(istrAnoMes, 4) & Left(istrAnoMes, 2)) & """ " & vbCrLf
                        Else
                            ' When neither e-mail box is checked, units marked for e-mail are
                            ' excluded. A plain print run therefore covers only units with
                            ' ENVIO_EMAIL_FATURA = 'N'.
                            If Me.frmImpFaturas.chkEnviarFaturaEmail.CheckState = CheckState.Unchecked Then
                                strrow = strrow & "    AND UC_FATURAMENTO.ENVIO_EMAIL_FATURA = 'N'"
                            End If
                        End If

                        'FATURA EMAIL - COM ENVIO COM E-MAIL
                        If Me.frmImpFaturas.chkEnviarFaturaEmail.CheckState = CheckState.Checked Then
                            ' chkEnviarFaturaEmail selects units marked 'S' for the run month.
                            ' With both e-mail boxes checked, the same two conditions are appended
                            ' twice, and the selected set does not change.
                            strrow = strrow & "    AND UC_FATURAMENTO.ENVIO_EMAIL_FATURA = 'S'"
                            strrow = strrow & "    AND FATURAS.anomes_fat  = """ & CInt(Right(istrAnoMes, 4) & Left(istrAnoMes, 2)) & """ " & vbCrLf
                        End If

                        ' Matched against the exact combo text. Any other text adds no address
                        ' clause.
                        If Me.frmImpFaturas.cmbFilterEndereco.Text = "Endereço UC" Then
                            strrow = strrow & "   AND UC_FATURAMENTO.END = UC_FATURAMENTO.END_ENTREGA "
                        ElseIf Me.frmImpFaturas.cmbFilterEndereco.Text = "Endereço Entrega" Then
                            strrow = strrow & "   AND UC_FATURAMENTO.END <> UC_FATURAMENTO.END_ENTREGA "
                        ElseIf Me.frmImpFaturas.cmbFilterEndereco.Text = "Prefeitura/Outros" Then
                            ' Prefeitura/Outros filters on the AGRUPA value 4 rather than
                            ' comparing the two addresses.
                            strrow = strrow & "   AND UC_FATURAMENTO.AGRUPA = 4 "
                        End If
                    End If

                    'INCLUIR FATURA PARA REAVISO
                    If Me.frmImpFaturas.chkFaturaReaviso.CheckState = CheckState.Checked Then
                        ' The reaviso clause follows the selection mode. It adds a run-month
                        ' condition, satisfied by either MESANO or CANCELADA_MESANO, together with
                        ' the number or zona/livro/conta values of that mode.
                        If Me.frmImpFaturas.opbFatura.Checked Then
                            If Me.frmImpFaturas.opbAvulsa.Checked Then
                                If dblNumNf > 0 Then
                                    ' Here istrAnoMes goes in single quotes as MM/yyyy text, for
                                    ' example '03/2024'. The anomes_fat clauses above use the
                                    ' yyyyMM number 202403 instead.
                                    strrow = strrow & " AND (FATURAS.MESANO = '" & istrAnoMes & "' OR  FATURAS.CANCELADA_MESANO = '" & istrAnoMes & "')   AND FATURAS.NUMNF = " & dblNumNf & vbCrLf
                                End If
                            Else
                                If dblNumNFInicial > 0 And dblNumNFFinal > 0 Then
                                    ' As in the selection clause, a range with one end at 0 adds
                                    ' no reaviso clause.
                                    strrow = strrow & " AND (FATURAS.MESANO = '" & istrAnoMes & "' OR  FATURAS.CANCELADA_MESANO = '" & istrAnoMes & "')   AND FATURAS.NUMNF BETWEEN " & dblNumNFInicial & " AND " & dblNumNFFinal & vbCrLf
                                End If
                            End If
                        ElseIf Me.frmImpFaturas.opbZLC.Checked Or aIdentificacao <> "" Then
                            ' Unlike the selection clause above, which adds each part separately,
                            ' the reaviso clause needs all three parts non-blank. A zona alone
                            ' adds nothing here.
                            If Len(Trim(istrZona)) > 0 And Len(Trim(istrLivro)) > 0 And Len(Trim(istrConta)) > 0 Then
                                strrow = strrow & "  AND (FATURAS.MESANO = '" & istrAnoMes & "' OR  FATURAS.CANCELADA_MESANO = '" & istrAnoMes & "')  AND FATURAS.ZONA = '" & istrZona & "' " & " AND FATURAS.LIVRO = '" & istrLivro & "' AND FATURAS.CONTA = '" & istrConta & "'" & vbCrLf
                            End If

                            If Len(Trim(aNumNF)) > 0 Then
                                ' In a second-copy or explicit-table run the ZLC selection clause
                                ' is not built. In that case this call is the first place a
                                ' non-numeric aNumNF throws.
                                strrow = strrow & " AND (FATURAS.MESANO = '" & istrAnoMes & "' OR  FATURAS.CANCELADA_MESANO = '" & istrAnoMes & "')  AND FATURAS.NUMNF = """ & lValidaNumerico(aNumNF) & """ " & vbCrLf
                            End If

                            If Me.frmImpFaturas.chkOpcional.CheckState = CheckState.Checked Then
                                ' The picker range is compared with MESANO_REF here, whereas the
                                ' selection clause compares the same range with anomes_fat.
                                strrow = strrow & "  AND (FATURAS.MESANO = '" & istrAnoMes & "' OR  FATURAS.CANCELADA_MESANO = '" & istrAnoMes & "')  AND FATURAS.MESANO_REF BETWEEN " & VB6.Format(Me.frmImpFaturas.dtpAnoMesIni.Value, "yyyyMM") & " AND " & VB6.Format(Me.frmImpFaturas.dtpAnoMesFim.Value, "yyyyMM") & " "
                            End If
                        Else
                            ' This branch is taken whenever neither opbFatura nor opbZLC is
                            ' checked and no aIdentificacao is given. It adds only the month
                            ' condition.
                            strrow = strrow & " AND (FATURAS.MESANO = '" & istrAnoMes & "' OR  FATURAS.CANCELADA_MESANO = '" & istrAnoMes & "') "
                        End If
                    End If

                    ' The class filter text is appended last, after every other clause.
                    If Not bSemFiltro Then
                        'MONTA CLASSES
                        strrow = strrow & MontaFiltroClasse()
                    End If

                End If

                '###################### NF   ########################
                If istrTabela.ToUpper = "NF" Then
                    ' TA does not carry a tariff here. It carries the whole filter text built
                    ' above, and that entity is what SelectOthersTables_7 receives. An empty
                    ' filter therefore reaches the repository as an empty TA.
                    entidadeNf.TA = strrow
                    ' oCollectionNf is typed Object, so Count and the For Each element casts are
                    ' resolved at run time. An element that is not an entidadeNf makes the cast
                    ' throw into the Catch.
                    Dim oCollectionNf As Object = repositorioNf.SelectOthersTables_7(entidadeNf)

                    If strLocalProjeto.ToUpper = "FORM" Then
                        ' The PIX check runs only in FORM and only for the nf table. It stops at
                        ' the first invoice of the configured billing month that is not in status
                        ' "P", has no PIXLEITURA, and is not exempted by consumer name or bank.
                        ' Until every such invoice has a PIX, nothing in the batch is generated.
                        If oCollectionNf.Count <> 0 Then

                            Me.frmImpFaturas.lblInfo.Text = "Verificando se todas as faturas contem pix"
                            Me.frmImpFaturas.lblInfo.Refresh()

                            ' The pre-check walks the whole result before this run writes any
                            ' temporary row. A missing PIX therefore stops the batch before any of
                            ' its rows exist.
                            For Each itemCollection As entidadeNf In oCollectionNf

                                ' IIf always evaluates both arms, so the IsDBNull test only
                                ' chooses the value. The property on the right is read either way,
                                ' and an object that is Nothing on that path would still throw.
                                Dim bancoFaturCanal As String = IIf(IsDBNull(itemCollection.BANCO_FATUR) = True, String.Empty, itemCollection.BANCO_FATUR)

                                ' PIX.ATIVO must be exactly the text "True". Any other value,
                                ' including "true", turns the check off.
                                Dim blnVerificaPix As Boolean = IIf(GetConfig("PIX.ATIVO", Nothing, Nothing, "") = "True", True, False)

                                ' PIX.ATIVO and mes.ano.faturamento are read through GetConfig
                                ' inside the loop, once per invoice examined, not once per batch.
                                If blnVerificaPix Then

                                    ' mes.ano.faturamento and MESANO are compared as plain text,
                                    ' so an invoice matches only when both are written
                                    ' identically, for example "03/2024" on both sides.
                                    Dim mesAnoFatura As String = GetConfig("mes.ano.faturamento", Nothing, Nothing, "")
                                    ' Only invoices whose MESANO equals mes.ano.faturamento are
                                    ' checked. Invoices of other months pass without a PIX.
                                    If mesAnoFatura = Convert.ToString(IIf(IsDBNull(itemCollection.MESANO) = True, String.Empty, itemCollection.MESANO)) Then

                                        ' Status P exempts the invoice. The comparison is made
                                        ' after Trim, so a stored "P " also counts as P.
                                        If Trim(IIf(IsDBNull(itemCollection.FLGST) = True, String.Empty, itemCollection.FLGST)) <> "P" Then

                                            ' Invoices whose consumer name equals the literal here
                                            ' are exempt from the check.
                                            If Trim(IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.NOME) = True, String.Empty, itemCollection.entidadeUCFATURAMENTO.NOME)) <> "EMPRESA MODELO ENERGIA S.A." Then

                                                ' Trim followed by IsNullOrWhiteSpace treats an
                                                ' empty or all-space PIXLEITURA as missing.
                                                If String.IsNullOrWhiteSpace(Trim(IIf(IsDBNull(itemCollection.entidadeNFPIX.PIXLEITURA) = True, String.Empty, itemCollection.entidadeNFPIX.PIXLEITURA))) Then
                                                    ' Invoices whose BANCO_FATUR equals this code are
                                                    ' also exempt.
                                                    If bancoFaturCanal <> "104" Then
                                                        ' lDeleteTempAll receives whatever
                                                        ' istrUsuarioGeradorFatura holds at this point. This
                                                        ' run's own key is only assigned further down.
                                                        lDeleteTempAll(istrUsuarioGeradorFatura)
                                                        ' The message identifies the invoice with zona
                                                        ' padded to 3 digits, livro to 2 and conta to 6, the
                                                        ' same padding used for the temporary rows.
                                                        MessageBox.Show($"A fatura - {CDbl(IIf(IsDBNull(itemCollection.NUMNF) = True, 0, itemCollection.NUMNF))} - Zona - {VB6.Format(IIf(IsDBNull(itemCollection.ZONA) = True, "0", itemCollection.ZONA), "000")} - Livro {VB6.Format(IIf(IsDBNull(itemCollection.LIVRO) = True, "0", itemCollection.LIVRO), "00")} - Conta {VB6.Format(IIf(IsDBNull(itemCollection.CONTA) = True, "0", itemCollection.CONTA), "000000")} - não contem o pix, favor gerar." & "", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                                        Application.DoEvents()
                                                        Me.frmImpFaturas.lblInfo.Text = " "
                                                        Me.frmImpFaturas.lblInfo.Refresh()
                                                        ' Leaves the method: no invoice of this batch is
                                                        ' generated, printed or sent.
                                                        Exit Sub
                                                    End If
                                                End If

                                            End If

                                        End If

                                    End If

                                End If

                            Next


                            ' Reached only when no invoice stopped the check. The label is cleared
                            ' before the generation messages are shown.
                            Application.DoEvents()
                            Me.frmImpFaturas.lblInfo.Text = " "
                            Me.frmImpFaturas.lblInfo.Refresh()

                        End If
                    End If

                    ' An empty result shows a message box, even when called from the API.
                    If oCollectionNf.Count <> 0 Then

                        If strLocalProjeto.ToUpper = "API" Then
                            ' The API supplies its own key in strUsuarioGeradorFaturaAPI. On
                            ' success the API path never calls lDeleteTempAll, so its temporary
                            ' rows stay for the caller.
                            istrUsuarioGeradorFatura = String.Empty
                            istrUsuarioGeradorFatura = strUsuarioGeradorFaturaAPI
                        ElseIf strLocalProjeto.ToUpper = "FORM" Then
                            Me.frmImpFaturas.strUsuarioGeradorFatura = String.Empty
                            ' Run key: LOGIN_day_monthyear_hour_minute_second_millisecond, with no
                            ' zero padding and with month and year joined. The millisecond part
                            ' makes it differ from run to run. It goes into NOMEMAQUINA and
                            ' MESANO6 of every temporary row, and the same key is passed to
                            ' lDeleteTempAll.
                            Me.frmImpFaturas.strUsuarioGeradorFatura = vUsuario.LOGIN & "_" & Date.Now.Day.ToString & "_" & Date.Now.Month.ToString & Date.Now.Year.ToString() & "_" & Date.Now.Hour.ToString & "_" & Date.Now.Minute.ToString & "_" & Date.Now.Second.ToString & "_" & Date.Now.Millisecond.ToString()

                            istrUsuarioGeradorFatura = String.Empty
                            ' From here on, the method uses istrUsuarioGeradorFatura. The form
                            ' keeps the same key in its own strUsuarioGeradorFatura.
                            istrUsuarioGeradorFatura = Me.frmImpFaturas.strUsuarioGeradorFatura

                            Me.frmImpFaturas.lblInfo.Text = "Aguarde, limpando dados temporários..."
                            Me.frmImpFaturas.lblInfo.Refresh()

                            Application.DoEvents()

                            Me.frmImpFaturas.lblInfo.Text = "Aguarde, gerando as faturas..."
                            Me.frmImpFaturas.lblInfo.Refresh()

                            Application.DoEvents()

                            ' The bar is started with 0 and the invoice count, then advanced by 1
                            ' per invoice inside the loop.
                            BarraProgresso(Me.frmImpFaturas.ProgressBar, Me.frmImpFaturas.lblPerc, Me.frmImpFaturas.lblInfo, 0, oCollectionNf.Count, "")

                        End If

                        ' One temporary row per invoice. Each field is read with its default, the
                        ' hash and barcodes are generated when missing, then the row is inserted,
                        ' the barcode/PIX step runs, the CPF/CNPJ is masked, and two history rows
                        ' are written.
                        For Each itemCollection As entidadeNf In oCollectionNf

                            '*** Carrega dados recuperados do banco de dados para as variáveis ***'
                            Dim intConsId As Integer = IIf(IsDBNull(itemCollection.CONS_ID) = True, 0, itemCollection.CONS_ID)
                            ' Every field is read through IIf with IsDBNull, so a database null
                            ' becomes the first IIf arm: 0 for numbers, "0" before padding,
                            ' 1900-01-01 for dates and "" for text.
                            Dim intUnidId As Integer = IIf(IsDBNull(itemCollection.UNID_ID) = True, 0, itemCollection.UNID_ID)
                            ' From this point dblNumNf holds the current invoice's number. It no
                            ' longer holds the form filter value.
                            dblNumNf = IIf(IsDBNull(itemCollection.NUMNF) = True, 0, itemCollection.NUMNF)
                            dblCFOP = IIf(IsDBNull(itemCollection.CFOP) = True, 0, itemCollection.CFOP)
                            ' Len of a Double measures its text, so any CFOP of three or more
                            ' digits is divided by 1000: 5101 becomes 5.101, while 0 stays 0.
                            If Len(dblCFOP) >= 3 Then
                                dblCFOP = dblCFOP / 1000
                            End If
                            ' Null parts become "0", and everything is zero-padded: zona 1 becomes
                            ' "001", livro 2 becomes "02", conta 345 becomes "000345", and rota is
                            ' padded to eight digits.
                            istrZona = VB6.Format(IIf(IsDBNull(itemCollection.ZONA) = True, "0", itemCollection.ZONA), "000")
                            istrLivro = VB6.Format(IIf(IsDBNull(itemCollection.LIVRO) = True, "0", itemCollection.LIVRO), "00")
                            istrConta = VB6.Format(IIf(IsDBNull(itemCollection.CONTA) = True, "0", itemCollection.CONTA), "000000")
                            ' ROTA is padded to eight digits for the row. The route filter, in
                            ' contrast, compared only the first four characters of the stored
                            ' ROTA.
                            Dim rota As String = VB6.Format(IIf(IsDBNull(itemCollection.ROTA) = True, "0", itemCollection.ROTA), "00000000")
                            ' Both totals default to 0. VALORLIQ is the amount used both in the
                            ' hash input and by MontaCodBarras.
                            Dim dblValorTotal As Double = IIf(IsDBNull(itemCollection.VALORTOT) = True, 0, itemCollection.VALORTOT)
                            Dim dblValorLiq As Double = IIf(IsDBNull(itemCollection.VALORLIQ) = True, 0, itemCollection.VALORLIQ)
                            ' CODCLAS is padded to four digits: class 63 becomes "0063", and 6301
                            ' stays "6301". The low-income test further down reads the first two
                            ' characters of this padded text.
                            Dim codClas As String = VB6.Format(IIf(IsDBNull(itemCollection.CODCLAS) = True, "0", itemCollection.CODCLAS), "0000")
                            ' The tariff flag is looked up for day 1 of the run month istrAnoMes,
                            ' not the invoice's MESANO_REF, together with the four-digit class
                            ' code.
                            intCodBandeira = BuscaBandeira(CDate("01/" & istrAnoMes), datBandeira, codClas)
                            ' A null date becomes 1900-01-01, which then reaches the temporary
                            ' table formatted as yyyy-MM-dd.
                            Dim dataVenc As Date = IIf(IsDBNull(itemCollection.DATAVENC) = True, "1900-01-01", itemCollection.DATAVENC)
                            Dim BanIdent As String = IIf(IsDBNull(itemCollection.BANIDENT) = True, "", itemCollection.BANIDENT)

                            ' The bank code is read here as text for the row. It is converted to a
                            ' number only when barcodes are generated.
                            Dim BancoFaturCanal As String = IIf(IsDBNull(itemCollection.BANCO_FATUR) = True, "", itemCollection.BANCO_FATUR)

                            ' strAnoMes is the run month and is the same for every invoice. It is
                            ' not the invoice's own month.
                            strAnoMes = istrAnoMes
                            ' MESANO_REF is treated as yyyyMM. Its first four characters give the
                            ' year for the debt-clearance check, and it is set on entidadeNf
                            ' before the hash and barcode updates.
                            iintAnoMesRef = IIf(IsDBNull(itemCollection.MESANO_REF) = True, 0, itemCollection.MESANO_REF)
                            iintAnoMesFat = IIf(IsDBNull(itemCollection.ANOMES_FAT) = True, 0, itemCollection.ANOMES_FAT)
                            ' The approval, emission and reading dates use the same 1900-01-01
                            ' fallback text. The Date assignment parses that text.
                            Dim dataApr As Date = IIf(IsDBNull(itemCollection.DATAAPR) = True, "1900-01-01", itemCollection.DATAAPR)
                            Dim dataEmi As Date = IIf(IsDBNull(itemCollection.DATAEM) = True, "1900-01-01", itemCollection.DATAEM)
                            Dim dataProx As Date = IIf(IsDBNull(itemCollection.DATAPROXLEIT) = True, "1900-01-01", itemCollection.DATAPROXLEIT)
                            Dim datapLeit As Date = IIf(IsDBNull(itemCollection.DATALEIT) = True, "1900-01-01", itemCollection.DATALEIT)
                            Dim dataAnt As Date = IIf(IsDBNull(itemCollection.DATALEITANT) = True, "1900-01-01", itemCollection.DATALEITANT)
                            ' A null FASE defaults to "M" and a null TA to "01A400", so an invoice
                            ' without a tariff is treated as A4 by every test below.
                            Dim strFase As String = Trim(IIf(IsDBNull(itemCollection.FASE) = True, "M", itemCollection.FASE))
                            Dim strTA As String = Trim(IIf(IsDBNull(itemCollection.TA) = True, "01A400", itemCollection.TA))
                            'Linha de Produtos de acordo com Tipo de Ligação 
                            If Mid(strTA, 3, 2) = "A4" Then
                                astrClasses(0) = 1
                            End If
                            If Mid(strTA, 3, 2) = "AS" Then
                                astrClasses(3) = 1
                            End If
                            'ACIMA DE 2300KW
                            If Mid(strTA, 3, 2) = "AA" Or Mid(strTA, 3, 2) = "AV" Or Mid(strTA, 3, 2) = "AL" Or Mid(strTA, 3, 2) = "AX" Then
                                astrClasses(1) = 1
                            End If
                            'Baixa Renda
                            If Left(codClas, 2) = "63" Then
                                astrClasses(2) = 1
                            End If

                            Dim strTensao As String = Trim(IIf(IsDBNull(itemCollection.TENSAO) = True, "220", itemCollection.TENSAO))
                            ' CODHASH is trimmed, so a stored value made only of spaces counts as
                            ' blank in the hash test further down.
                            Dim strCodHash As String = Trim(IIf(IsDBNull(itemCollection.CODHASH) = True, "", itemCollection.CODHASH))

                            ' ITENSSERV is the text that every BuscaVlrItem and BuscaRefItem call
                            ' below searches by item code. ITENSIMP is copied into the row, only
                            ' trimmed.
                            Dim strItensServ As String = Trim(IIf(IsDBNull(itemCollection.ITENSSERV) = True, "", itemCollection.ITENSSERV))
                            Dim strItensImp As String = Trim(IIf(IsDBNull(itemCollection.ITENSIMP) = True, "", itemCollection.ITENSIMP))
                            ' A null NSU becomes "0", converted to Integer, and 0 means no NSU
                            ' line.
                            Dim iintTid As Integer = IIf(IsDBNull(itemCollection.NSU) = True, "0", itemCollection.NSU)
                            Dim strMensagemBandeira As String = Trim(IIf(IsDBNull(itemCollection.MENSAGEM_BANDEIRA) = True, "", itemCollection.MENSAGEM_BANDEIRA))
                            ' LIVRE_VERDE and PARCIALMENTE_CATIVO are Short flags. A
                            ' PARCIALMENTE_CATIVO of 1 also changes the key passed to
                            ' GetMensagemTarifaAjuste.
                            Dim intLivreVerde As Short = IIf(IsDBNull(itemCollection.LIVRE_VERDE) = True, 0, itemCollection.LIVRE_VERDE)
                            Dim intParcialCativo As Short = IIf(IsDBNull(itemCollection.PARCIALMENTE_CATIVO) = True, 0, itemCollection.PARCIALMENTE_CATIVO)
                            'MENSAGEM CODIGO DE BARRAS
                            istrMsgFatura = fRetornaMensagem(istrAnoMes)
                            ' fRetornaMensagem is called for each invoice with the same run month.
                            ' A blank result or "-1" becomes empty, so no message text is added.
                            If Len(Trim(istrMsgFatura)) = 0 Or istrMsgFatura = "-1" Then
                                istrMsgFatura = ""
                            End If
                            ' strMsgIndividual starts as the shared message and is then rebuilt
                            ' with the header for the copy type.
                            strMsgIndividual = istrMsgFatura
                            ' aintSegVia 1 and 2 put a header line first, then the NSU line when
                            ' NSU is above 0, then the shared message. Any other value, 4
                            ' included, gives only the NSU line and the message. For example, NSU
                            ' 12345 with aintSegVia 1 gives SEGUNDA VIA, then NSU: 0000012345,
                            ' then the message, one per line.
                            If aintSegVia = 1 Then
                                strMsgIndividual = "SEGUNDA VIA" & vbCrLf & IIf(iintTid > 0, "NSU: " & VB6.Format(iintTid, "0000000000") & vbCrLf, "") & istrMsgFatura
                            ElseIf aintSegVia = 2 Then
                                strMsgIndividual = "DEMONSTRATIVO DA FATURA, SEM VALOR FISCAL" & vbCrLf & IIf(iintTid > 0, "NSU: " & VB6.Format(iintTid, "0000000000") & vbCrLf, "") & istrMsgFatura
                            Else
                                strMsgIndividual = IIf(iintTid > 0, "NSU: " & VB6.Format(iintTid, "0000000000") & vbCrLf, "") & istrMsgFatura
                            End If

                            If strLocalProjeto.ToUpper = "FORM" Then
                                ' VB's Or evaluates both operands, so the checkbox on
                                ' frmEnvioFaturaEmail_v2 is read for every invoice even when the
                                ' one on frmImpFaturas is already checked.
                                If Me.frmImpFaturas.chkQuitacaoDebito.CheckState = CheckState.Checked Or Me.frmEnvioFaturaEmail_v2.chkQuitacaoDebito.CheckState = CheckState.Checked Then
                                    ' Debt clearance is checked for the year before the reference
                                    ' year: 202403 gives "2024", then 2023. A MESANO_REF of 0
                                    ' gives -1.
                                    strMsgIndividual = strMsgIndividual & vbCrLf & VerificaQuitacaoDebito(intConsId, CInt(CDbl(Left(CStr(iintAnoMesRef), 4)) - 1), istrZona, istrLivro, istrConta)
                                End If
                                ' When non-empty, the tariff-adjustment text replaces the shared
                                ' message. It also discards any SEGUNDA VIA, demonstrative or
                                ' debt-clearance text built above, leaving only the NSU line and
                                ' this text. istrMsgFatura is overwritten as well, and the next
                                ' invoice reloads it from fRetornaMensagem.
                                If Me.frmImpFaturas.chkMsgTarAjuste.CheckState = CheckState.Checked Then
                                    ' The tariff key is the two tariff characters plus "1" for a
                                    ' partially captive unit, so "01A400" gives "A4" or "A41". The
                                    ' six 90-character slices rebuild the first 540 characters of
                                    ' the message, and anything longer is dropped.
                                    Dim strMsgTarAjusta As String = GetMensagemTarifaAjuste(Mid(strTA, 3, 2) & IIf(intParcialCativo = 1, intParcialCativo, ""), codClas, dataAnt, datapLeit)
                                    If strMsgTarAjusta <> "" Then
                                        istrMsgFatura = ""
                                        ' Mid with a start past the end returns an empty string. A
                                        ' 100-character message therefore keeps characters 1 to 90
                                        ' and 91 to 100, and the remaining four slices add
                                        ' nothing.
                                        istrMsgFatura = istrMsgFatura & Mid(strMsgTarAjusta, 1, 90)
                                        istrMsgFatura = istrMsgFatura & Mid(strMsgTarAjusta, 91, 90)
                                        istrMsgFatura = istrMsgFatura & Mid(strMsgTarAjusta, 181, 90)
                                        istrMsgFatura = istrMsgFatura & Mid(strMsgTarAjusta, 271, 90)
                                        istrMsgFatura = istrMsgFatura & Mid(strMsgTarAjusta, 361, 90)
                                        istrMsgFatura = istrMsgFatura & Mid(strMsgTarAjusta, 451, 90)
                                        strMsgIndividual = IIf(iintTid > 0, "NSU: " & VB6.Format(iintTid, "0000000000") & vbCrLf, "") & istrMsgFatura
                                    End If
                                End If
                            End If

                            'Existe pix registrado
                            Dim pixRegistrado As String = Trim(IIf(IsDBNull(itemCollection.CODBARRA_IMAGEM) = True, "", itemCollection.CODBARRA_IMAGEM))
                            ' As read from the record, pixRegistrado holds CODBARRA_IMAGEM,
                            ' pixDigitado holds DVCODBARRA and novaLinhaDigitavel holds CODBARRA.
                            ' The row later stores pixRegistrado as CODBARRA and
                            ' novaLinhaDigitavel as LINHADIGITAVEL.
                            Dim pixDigitado As String = Trim(IIf(IsDBNull(itemCollection.DVCODBARRA) = True, "", itemCollection.DVCODBARRA))

                            Dim novaLinhaDigitavel As String = Trim(IIf(IsDBNull(itemCollection.CODBARRA) = True, "", itemCollection.CODBARRA))
                            ' entidadeCLASSE, entidadeCONSUM, entidadeNFPIX and
                            ' entidadeUCFATURAMENTO are nested objects on each invoice, and their
                            ' properties are read directly. A nested object that is Nothing throws
                            ' and ends the run in the Catch.
                            Dim strDescClasse As String = Trim(IIf(IsDBNull(itemCollection.entidadeCLASSE.DESCRICAO) = True, "", itemCollection.entidadeCLASSE.DESCRICAO))
                            ' PERIODO_TESTE counts as true only when the stored value is exactly
                            ' 1. A null value is false.
                            Dim periodoTeste As Boolean = CShort(IIf(IsDBNull(itemCollection.PERIODO_TESTE) = True, 0, itemCollection.PERIODO_TESTE)) = 1
                            ' FLGST is kept untrimmed, unlike most text fields read here.
                            Dim faturaSt As String = IIf(IsDBNull(itemCollection.FLGST) = True, "", itemCollection.FLGST)

                            Dim canceladaMesAno As String = IIf(IsDBNull(itemCollection.CANCELADA_MESANO) = True, "", itemCollection.CANCELADA_MESANO)
                            Dim canceladaNumNf As Double = IIf(IsDBNull(itemCollection.CANCELADA_NUMNF) = True, 0, itemCollection.CANCELADA_NUMNF)

                            ' The CPF/CNPJ is kept in full at this point. It feeds the hash input
                            ' and the inserted row before any masking happens.
                            Dim cgcEntidadeConsum As String = Trim(IIf(IsDBNull(itemCollection.entidadeCONSUM.CPF_CNPJ) = True, "", itemCollection.entidadeCONSUM.CPF_CNPJ))
                            Dim inscEntidadeConsum As String = Trim(IIf(IsDBNull(itemCollection.entidadeCONSUM.INSC) = True, "", itemCollection.entidadeCONSUM.INSC))
                            Dim rgEntidadeConsum As String = Trim(IIf(IsDBNull(itemCollection.entidadeCONSUM.RG) = True, "", itemCollection.entidadeCONSUM.RG))

                            Dim acAgencFaturamento As String = Trim(IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.AGENC) = True, "", itemCollection.entidadeUCFATURAMENTO.AGENC))
                            Dim acCcFaturamento As String = Trim(IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.CC) = True, "", itemCollection.entidadeUCFATURAMENTO.CC))

                            Dim clientNome As String = Trim(IIf(IsDBNull(itemCollection.entidadeCONSUM.NOME) = True, "", itemCollection.entidadeCONSUM.NOME))
                            Dim clientcidade As String = Trim(IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.CIDADE) = True, "", itemCollection.entidadeUCFATURAMENTO.CIDADE))
                            Dim clientDistrito As String = Trim(IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.DISTRITO) = True, "", itemCollection.entidadeUCFATURAMENTO.DISTRITO))
                            Dim clientBairro As String = Trim(IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.BAIRRO) = True, "", itemCollection.entidadeUCFATURAMENTO.BAIRRO))
                            Dim clientEndereco As String = Trim(IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.END) = True, "", itemCollection.entidadeUCFATURAMENTO.END))
                            Dim clientNumEnd As String = Trim(IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.NUMERO) = True, "", itemCollection.entidadeUCFATURAMENTO.NUMERO))
                            Dim clientComplEnd As String = Trim(IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.COMPLEMENT) = True, "", itemCollection.entidadeUCFATURAMENTO.COMPLEMENT))
                            Dim clientCep As String = Trim(IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.CEP) = True, "", itemCollection.entidadeUCFATURAMENTO.CEP))
                            Dim clientUf As String = Trim(IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.UF) = True, "", itemCollection.entidadeUCFATURAMENTO.UF))
                            Dim clientLote As String = Trim(IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.LOTE) = True, "", itemCollection.entidadeUCFATURAMENTO.LOTE))
                            Dim clientQuadra As String = Trim(IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.QUADRA) = True, "", itemCollection.entidadeUCFATURAMENTO.QUADRA))

                            ' The delivery fields are stored beside the UC address fields. The
                            ' Endereço filter options compared these two address fields.
                            Dim cityEntrega As String = Trim(IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.CID_ENTREGA) = True, "", itemCollection.entidadeUCFATURAMENTO.CID_ENTREGA))
                            Dim districtEntrega As String = Trim(IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.DIS_ENTREGA) = True, "", itemCollection.entidadeUCFATURAMENTO.DIS_ENTREGA))
                            Dim neighborhoodEntrega As String = Trim(IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.BAI_ENTREGA) = True, "", itemCollection.entidadeUCFATURAMENTO.BAI_ENTREGA))
                            Dim enderecoEntrega As String = Trim(IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.END_ENTREGA) = True, "", itemCollection.entidadeUCFATURAMENTO.END_ENTREGA))
                            Dim numEntrega As String = Trim(IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.NUM_ENTREGA) = True, "", itemCollection.entidadeUCFATURAMENTO.NUM_ENTREGA))
                            Dim complEntrega As String = Trim(IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.COMPL_ENTREGA) = True, "", itemCollection.entidadeUCFATURAMENTO.COMPL_ENTREGA))
                            Dim cepEntrega As String = Trim(IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.CEP_ENTREGA) = True, "", itemCollection.entidadeUCFATURAMENTO.CEP_ENTREGA))
                            Dim ufEntrega As String = Trim(IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.UF_ENTREGA) = True, "", itemCollection.entidadeUCFATURAMENTO.UF_ENTREGA))
                            Dim loteEntrega As String = Trim(IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.LOT_ENTREGA) = True, "", itemCollection.entidadeUCFATURAMENTO.LOT_ENTREGA))
                            Dim quadraEntrega As String = Trim(IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.QUA_ENTREGA) = True, "", itemCollection.entidadeUCFATURAMENTO.QUA_ENTREGA))

                            Dim unifGrupo As String = Trim(IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.GRUPO) = True, "", itemCollection.entidadeUCFATURAMENTO.GRUPO))

                            ' Null meter constants become 0, via the string "0" converted to
                            ' Double.
                            Dim intConstDemanda As Double = IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.CONST_KW_P) = True, "0", itemCollection.entidadeUCFATURAMENTO.CONST_KW_P)
                            Dim intConstConsoFP As Double = IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.CONST_KWH_FP) = True, "0", itemCollection.entidadeUCFATURAMENTO.CONST_KWH_FP)
                            Dim intConstConsoP As Double = IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.CONST_KWH_P) = True, "0", itemCollection.entidadeUCFATURAMENTO.CONST_KWH_P)
                            Dim intConstKVarP As Double = IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.CONST_KVARH_P) = True, "0", itemCollection.entidadeUCFATURAMENTO.CONST_KVARH_P)
                            Dim intConstKVarFP As Double = IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.CONST_KVARH_FP) = True, "0", itemCollection.entidadeUCFATURAMENTO.CONST_KVARH_FP)
                            ' NUM is kept as text for MEDKW, with an empty default, unlike the
                            ' numeric meter constants above.
                            Dim intMedKW As String = IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.NUM) = True, "", itemCollection.entidadeUCFATURAMENTO.NUM)

                            Dim microGeracao As Double = IIf(IsDBNull(itemCollection.MICRO_GERACAO) = True, "0", itemCollection.MICRO_GERACAO)

                            ' An empty or Nothing MEDKVARK or ELETR becomes 0. Non-numeric text
                            ' throws on conversion to Double.
                            Dim intMedKVark As Double = IIf(IsDBNull(IIf(String.IsNullOrEmpty(itemCollection.entidadeUCFATURAMENTO.MEDKVARK), "0", itemCollection.entidadeUCFATURAMENTO.MEDKVARK)) = True, "0", IIf(String.IsNullOrEmpty(itemCollection.entidadeUCFATURAMENTO.MEDKVARK), "0", itemCollection.entidadeUCFATURAMENTO.MEDKVARK))
                            Dim intElet As Double = IIf(IsDBNull(IIf(String.IsNullOrEmpty(itemCollection.entidadeUCFATURAMENTO.ELETR), "0", itemCollection.entidadeUCFATURAMENTO.ELETR)) = True, "0", IIf(String.IsNullOrEmpty(itemCollection.entidadeUCFATURAMENTO.ELETR), "0", itemCollection.entidadeUCFATURAMENTO.ELETR))

                            ' The contracted ponta demand from the invoice items wins. The UC
                            ' register value is used only when the item value is 0.
                            Dim dblDemContrP As Double = BuscaVlrItem(strItensServ, "0302010020")
                            ' The previous-period contracted demands have no register fallback.
                            ' Whatever BuscaVlrItem returns for them is stored.
                            Dim dblDemContrPAnterior As Double = BuscaVlrItem(strItensServ, "0302010030")
                            If dblDemContrP = 0 Then
                                dblDemContrP = IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.DEM_CONTR_PONTA) = True, "0", itemCollection.entidadeUCFATURAMENTO.DEM_CONTR_PONTA)
                            End If
                            Dim dblDemContrFP As Double = BuscaVlrItem(strItensServ, "0302010024")
                            Dim dblDemContrFPAnterior As Double = BuscaVlrItem(strItensServ, "0302010034")

                            ' Same fallback for fora-ponta: the register value is used only when
                            ' the item value is 0.
                            If dblDemContrFP = 0 Then
                                dblDemContrFP = IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.DEM_CONTR_FP) = True, "0", itemCollection.entidadeUCFATURAMENTO.DEM_CONTR_FP)
                            End If

                            Dim intConstKVARh As Double = IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.CONST_KVARH) = True, "0", itemCollection.entidadeUCFATURAMENTO.CONST_KVARH)
                            Dim intConstCons As Double = IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.CONST_CONSUMO) = True, "0", itemCollection.entidadeUCFATURAMENTO.CONST_CONSUMO)
                            Dim intConstKWFP As Double = IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.CONST_KW_FP) = True, "0", itemCollection.entidadeUCFATURAMENTO.CONST_KW_FP)

                            Dim dblDemContrato As Double = 0
                            ' Only A4 and AS invoices read the contracted demand from the items.
                            ' Every other tariff takes DEMANDA_CONTR directly.
                            If Mid(strTA, 3, 2) = "A4" Or Mid(strTA, 3, 2) = "AS" Then
                                dblDemContrato = BuscaVlrItem(strItensServ, "0302010016")
                            End If
                            If dblDemContrato = 0 Then
                                ' For TA "01A400" with an item value of 50, KW_CONT is 50. With an
                                ' item value of 0, or for a tariff such as AV, it comes from the
                                ' register DEMANDA_CONTR.
                                dblDemContrato = IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.DEMANDA_CONTR) = True, "0", itemCollection.entidadeUCFATURAMENTO.DEMANDA_CONTR)
                            End If

                            ' SEQUENCIA is converted strictly, so non-numeric text throws and ends
                            ' the whole run in the Catch. MATRICULA below behaves the same.
                            Dim intSequencia As Integer = Convert.ToInt32(Trim(IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.SEQUENCIA) = True, "0", itemCollection.entidadeUCFATURAMENTO.SEQUENCIA)))
                            Dim intCarga As Double = IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.CARGA) = True, "0", itemCollection.entidadeUCFATURAMENTO.CARGA)
                            Dim intFinal As Double = IIf(IsDBNull(itemCollection.entidadeUCFATURAMENTO.FINAL) = True, "0", itemCollection.entidadeUCFATURAMENTO.FINAL)

                            If intFinal <> 0 Then
                                ' FINAL is scaled by 100 before it is stored as PERDA, so 0.05
                                ' becomes 5. A value of 0 stays 0.
                                intFinal = intFinal * 100
                            End If

                            ' The consumer name is read twice: clientNome goes to NOMECONS and
                            ' consumidor goes to REFCONS, so both fields get the same trimmed
                            ' text.
                            Dim consumidor As String = Trim(IIf(IsDBNull(itemCollection.entidadeCONSUM.NOME) = True, "", itemCollection.entidadeCONSUM.NOME))
                            Dim consumidorCEP As String = Trim(IIf(IsDBNull(itemCollection.entidadeCONSUM.CEP) = True, "", itemCollection.entidadeCONSUM.CEP))
                            Dim consumidorUF As String = Trim(IIf(IsDBNull(itemCollection.entidadeCONSUM.UF) = True, "", itemCollection.entidadeCONSUM.UF))
                            Dim consumidorCPF_CNPJ As String = Trim(IIf(IsDBNull(itemCollection.entidadeCONSUM.CGC) = True, "", itemCollection.entidadeCONSUM.CGC))
                            Dim consumidorIE As String = Trim(IIf(IsDBNull(itemCollection.entidadeCONSUM.INSC) = True, "", itemCollection.entidadeCONSUM.INSC))
                            Dim consumidorRG As String = Trim(IIf(IsDBNull(itemCollection.entidadeCONSUM.RG) = True, "", itemCollection.entidadeCONSUM.RG))
                            Dim intMatricula As Integer = CInt(Trim(IIf(IsDBNull(itemCollection.entidadeCONSUM.MATRICULA) = True, 0, itemCollection.entidadeCONSUM.MATRICULA)))

                            Dim intFaturaFinal As Integer = CInt(Trim(IIf(IsDBNull(itemCollection.FATURA_FINAL) = True, 0, itemCollection.FATURA_FINAL)))

                            'LEITURAS REATIVAS
                            'PONTA - REATIVO
                            Dim dblLeitAnteriorRespKVArh As Double = BuscaVlrItem(strItensServ, "0302040015")
                            Dim dblLeitAtualRespKVArh As Double = BuscaVlrItem(strItensServ, "0302040016")
                            'FORA-PONTA REATIVO
                            Dim dblLeitAnteriorRespKVArhFP As Double = BuscaVlrItem(strItensServ, "0302040017")
                            Dim dblLeitAtualRespKVArhFP As Double = BuscaVlrItem(strItensServ, "0302040018")

                            'DEMANDA 
                            Dim dblLeitAnteriorRespKW As Double = BuscaVlrItem(strItensServ, "0302040011")
                            Dim dblLeitAtualRespKW As Double = BuscaVlrItem(strItensServ, "0302040012")
                            Dim dblLeitAnteriorRespKWfp As Double = BuscaVlrItem(strItensServ, "0302040013")
                            Dim dblLeitAtualRespKWfp As Double = BuscaVlrItem(strItensServ, "0302040014")

                            'CONSUMO 
                            Dim dblLeitAnteriorRespKWh As Double = BuscaVlrItem(strItensServ, "0302040007")
                            Dim dblLeitAtualRespKWh As Double = BuscaVlrItem(strItensServ, "0302040008")
                            Dim dblLeitAnteriorRespKWhFP As Double = BuscaVlrItem(strItensServ, "0302040009")
                            Dim dblLeitAtualRespKWhFP As Double = BuscaVlrItem(strItensServ, "0302040010")

                            'PONTA GERACAO
                            Dim dblLeitAnteriorRespGeracao As Double = BuscaVlrItem(strItensServ, "0302040021")
                            Dim dblLeitAtualRespGeracao As Double = BuscaVlrItem(strItensServ, "0302040022")
                            Dim dblLeitAnteriorRespGeracaoFP As Double = BuscaVlrItem(strItensServ, "0302040023")
                            Dim dblLeitAtualRespGeracaoFP As Double = BuscaVlrItem(strItensServ, "0302040024")

                            'CONSUMO GERACAO
                            Dim dblLeitAnteriorConsumoGeracao As Double = BuscaVlrItem(strItensServ, "0302040019")
                            Dim dblLeitAtualConsumoGeracao As Double = BuscaVlrItem(strItensServ, "0302040020")

                            Dim dblConsMedidoP As Double
                            Dim dblConsMedidoFP As Double

                            ' Measured consumption comes from the new-layout item codes only when
                            ' chkNew is checked. Otherwise, and always in the API, it reads the
                            ' same codes as the billed consumption below, so measured and billed
                            ' values match.
                            If strLocalProjeto.ToUpper = "API" Then
                                dblConsMedidoP = BuscaVlrItem(strItensServ, "0302010010")
                                dblConsMedidoFP = BuscaVlrItem(strItensServ, "0302010011")
                            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                                If Me.frmImpFaturas.chkNew.CheckState = CheckState.Checked Then
                                    dblConsMedidoP = BuscaVlrItem(strItensServ, "0302010045") ' - Load do kw atual - Nova Fatura
                                    dblConsMedidoFP = BuscaVlrItem(strItensServ, "0302010046") ' - Load do kw anterior - Nova Fatura
                                Else
                                    dblConsMedidoP = BuscaVlrItem(strItensServ, "0302010010")
                                    dblConsMedidoFP = BuscaVlrItem(strItensServ, "0302010011")
                                End If
                            End If
                            ' Billed consumption always reads these two codes, whatever chkNew
                            ' says.
                            Dim dblConsFaturadoP As Double = BuscaVlrItem(strItensServ, "0302010010")
                            Dim dblConsFaturadoFP As Double = BuscaVlrItem(strItensServ, "0302010011")
                            Dim dblConsContratadoP As Double = BuscaVlrItem(strItensServ, "0302010047")
                            Dim dblConsContratadoFP As Double = BuscaVlrItem(strItensServ, "0302010048")
                            Dim dblConsumoP As Double = BuscaVlrItem(strItensServ, "0302010008")
                            Dim dblConsumoFP As Double = BuscaVlrItem(strItensServ, "0302010009")
                            Dim dblContratadoP As Double = BuscaVlrItem(strItensServ, "0302990044")
                            Dim dblKwhRevP As Double = BuscaVlrItem(strItensServ, "0302012010")
                            Dim dblKWhRevFP As Double = BuscaVlrItem(strItensServ, "0302012011")
                            Dim dblGKWhRevP As Double = BuscaVlrItem(strItensServ, "0302013010")
                            Dim dblGKWhRevFP As Double = BuscaVlrItem(strItensServ, "0302013011")
                            ' The received, sent and balance kWh values are fixed at 0, so those
                            ' row fields are always 0.
                            Dim dblKWhRecP As Double = 0
                            Dim dblKWhRecFP As Double = 0
                            Dim dblKWhEnviar As Double = 0
                            Dim dblKWhSaldo As Double = 0
                            Dim dblDemMedP As Double = BuscaVlrItem(strItensServ, "0302010019")
                            Dim dblDemMedFP As Double = BuscaVlrItem(strItensServ, "0302010023")
                            Dim dblDemFatP As Double = BuscaVlrItem(strItensServ, "0302010021")
                            Dim dblDemFatFP As Double = BuscaVlrItem(strItensServ, "0302010025")
                            Dim dblUltrapP As Double = BuscaVlrItem(strItensServ, "0302010022")
                            Dim dblUltrapFP As Double = BuscaVlrItem(strItensServ, "0302010026")
                            Dim dblKWMed As Double = BuscaVlrItem(strItensServ, "0302010015")
                            Dim dblKWFat As Double = BuscaVlrItem(strItensServ, "0302010017")
                            Dim dblKwUltrap As Double = BuscaVlrItem(strItensServ, "0302010018")
                            Dim dblKVarHF As Double = BuscaVlrItem(strItensServ, "0302030099")
                            Dim dblFERP As Double = BuscaVlrItem(strItensServ, "0302010013")
                            Dim dblFERFP As Double = BuscaVlrItem(strItensServ, "0302010014")
                            Dim dblKvarMed As Double = BuscaVlrItem(strItensServ, "0302010012")
                            Dim dblKVARP As Double = BuscaVlrItem(strItensServ, "0302010027")
                            Dim dblKVARfP As Double = BuscaVlrItem(strItensServ, "0302010028")

                            ' These ICMS values feed both the temporary row and, when a hash is
                            ' built, the hash input.
                            Dim dblBaseICMS As Double = BuscaVlrItem(strItensServ, "0302030001")
                            Dim dblAliqICMS As Double = BuscaVlrItem(strItensServ, "0302030002")
                            Dim dblVlrICMS As Double = BuscaVlrItem(strItensServ, "0302030009")
                            Dim dblBaseICMS2 As Double = BuscaVlrItem(strItensServ, "0302030003")
                            Dim dblAliqICMS2 As Double = BuscaVlrItem(strItensServ, "0302030013")
                            Dim dblVlrICMS2 As Double = BuscaVlrItem(strItensServ, "0302030010")

                            Dim dblBasePIS As Double = BuscaVlrItem(strItensServ, "0302020033")
                            Dim dblAliqPIS As Double = BuscaVlrItem(strItensServ, "40PIS00001")
                            Dim dblVlrPIS As Double = BuscaVlrItem(strItensServ, "0302020029")
                            Dim dblBaseCofins As Double = BuscaVlrItem(strItensServ, "0302020034")
                            Dim dblAliqCofins As Double = BuscaVlrItem(strItensServ, "40COF00001")
                            Dim dblVlrCofins As Double = BuscaVlrItem(strItensServ, "0302020030")

                            'Substitucao Tributária
                            Dim dblBaseIcmsSt As Double = BuscaVlrItem(strItensServ, "0602010001")
                            Dim dblAliqIcmsSt As Double = BuscaVlrItem(strItensServ, "0601020001")
                            Dim dblVlrIcmsSt As Double = BuscaVlrItem(strItensServ, "0602020001")
                            Dim dblBasePisSt As Double = BuscaVlrItem(strItensServ, "0602010002")
                            Dim dblAliqPisSt As Double = BuscaVlrItem(strItensServ, "0601020002")
                            Dim dblVlrPisSt As Double = BuscaVlrItem(strItensServ, "0602020002")
                            Dim dblBaseCofinsSt As Double = BuscaVlrItem(strItensServ, "0602010003")
                            Dim dblAliqCofinsSt As Double = BuscaVlrItem(strItensServ, "0601020003")
                            Dim dblVlrCofinsSt As Double = BuscaVlrItem(strItensServ, "0602020003")
                            Dim dblVlrEnergiaSt As Double = BuscaVlrItem(strItensServ, "0601010001")
                            Dim dblVlrPrecoMedioSt As Double = BuscaVlrItem(strItensServ, "0601010005")
                            Dim dblVlrConsumoSt As Double = BuscaVlrItem(strItensServ, "0601010006")
                            ' BuscaRefItem returns text. It is used for the two reference fields,
                            ' and an empty result becomes a single space in the row.
                            Dim strRefSt As String = BuscaRefItem(strItensServ, "0601010004")

                            'Indicador qualidade
                            Dim dblDecMeta As Double = BuscaVlrItem(strItensServ, "0302080101")
                            Dim dblFecMeta As Double = BuscaVlrItem(strItensServ, "0302080102")
                            Dim dblDicMeta As Double = BuscaVlrItem(strItensServ, "0302080103")
                            Dim dblFicMeta As Double = BuscaVlrItem(strItensServ, "0302080104")
                            Dim dblDmic As Double = BuscaVlrItem(strItensServ, "0302080105")
                            Dim dblDEC As Double = BuscaVlrItem(strItensServ, "0302080001")
                            Dim dblFEC As Double = BuscaVlrItem(strItensServ, "0302080002")
                            Dim dblDIC As Double = BuscaVlrItem(strItensServ, "0302080003")
                            Dim dblFIC As Double = BuscaVlrItem(strItensServ, "0302080004")
                            Dim dblDmicRea As Double = BuscaVlrItem(strItensServ, "0302080005")
                            Dim strRef As String = BuscaRefItem(strItensServ, "0302080099")
                            'DADOS RETENCAO
                            Dim dblRetPIS As Double = BuscaVlrItem(strItensServ, "9090000001")
                            Dim dblRetCofins As Double = BuscaVlrItem(strItensServ, "9090000002")
                            Dim dblRetCsll As Double = BuscaVlrItem(strItensServ, "9090000003")
                            Dim dblRetIrpjc As Double = BuscaVlrItem(strItensServ, "9090000004")
                            Dim dblRetIrpjd As Double = BuscaVlrItem(strItensServ, "9090000005")
                            Dim dblRetCsllD As Double = BuscaVlrItem(strItensServ, "9090000006")
                            Dim dblRetCofinsD As Double = BuscaVlrItem(strItensServ, "9090000007")
                            Dim dblRetPisD As Double = BuscaVlrItem(strItensServ, "9090000008")

                            'RETIRADO COMPOSICAO
                            Dim dblCompEnergia As Double = 0
                            Dim dblCompTransmissao As Double = 0
                            Dim dblCompDistribuicao As Double = 0
                            Dim dblCompEncargosSetoriais As Double = 0

                            'TA
                            Dim dblTaDemP As Double = BuscaVlrItem(strItensServ, "01" & Mid(strTA, 3, 2) & "012101")
                            Dim dblTaDemFP As Double = BuscaVlrItem(strItensServ, "01" & Mid(strTA, 3, 2) & "012102")
                            ' For A4 and AS, the ponta overrun rate reads the same key as
                            ' dblTaDemFP ("01A4012102" for tariff "01A400"), so both fields carry
                            ' that value. Every other tariff reads suffix 012103.
                            Dim dblTaUltraP As Double = BuscaVlrItem(strItensServ, IIf(Mid(strTA, 3, 2) <> "A4" And Mid(strTA, 3, 2) <> "AS", "01" & Mid(strTA, 3, 2) & "012103", "01" & Mid(strTA, 3, 2) & "012102"))
                            Dim dblTaUltraFP As Double = BuscaVlrItem(strItensServ, "01" & Mid(strTA, 3, 2) & "012104")
                            Dim dblTaConsP As Double = BuscaVlrItem(strItensServ, "01" & Mid(strTA, 3, 2) & "011101")
                            ' When the primary ponta consumption rate is 0, suffix 011105 is
                            ' tried; for fora-ponta the fallback is 011106.
                            If dblTaConsP = 0 Then
                                dblTaConsP = BuscaVlrItem(strItensServ, "01" & Mid(strTA, 3, 2) & "011105")
                            End If
                            Dim dblTaConsFP As Double = BuscaVlrItem(strItensServ, "01" & Mid(strTA, 3, 2) & "011102")
                            If dblTaConsFP = 0 Then
                                dblTaConsFP = BuscaVlrItem(strItensServ, "01" & Mid(strTA, 3, 2) & "011106")
                            End If


                            ' The API path always runs the hash and barcode checks. FORM runs them
                            ' only while chkNfTrans is unchecked.
                            If strLocalProjeto.ToUpper = "API" Then
                                If strCodHash = "0" Or Trim(strCodHash) = "" Then
                                    dblBaseICMS = BuscaVlrItem(strItensServ, "0302030001")
                                    dblVlrICMS = BuscaVlrItem(strItensServ, "0302030009")
                                    ' The hash is built only when the record has none ("0" or
                                    ' blank). It is written back with Update_CodHash, so later
                                    ' runs reuse the stored value instead of recomputing it. The
                                    ' inputs are the CPF/CNPJ, the invoice number and three
                                    ' amounts. Their width arguments are 14, 9, 12, 12 and 12,
                                    ' giving 59 characters before MD5.
                                    strCodHash = PreparaCampo(cgcEntidadeConsum, 0, 14, 0) '14
                                    strCodHash = strCodHash & PreparaCampo(Str(dblNumNf), 0, 9, "0") '9
                                    ' Amounts enter as whole cents. Format with "standard" gives
                                    ' two decimals, and both separators are then stripped. So
                                    ' 1234.5 becomes "1,234.50" or "1.234,50" depending on
                                    ' culture, and in either case "123450". Str adds a leading
                                    ' space for a positive number.
                                    strCodHash = strCodHash & PreparaCampo(Str(CDbl(Replace(Replace(Format(Arredondar(dblValorLiq, 2), "standard"), ",", ""), ".", ""))), 0, 12, "0") '12
                                    ' The base and the ICMS value follow the same cents rule as
                                    ' the net value: 250 formats as "250.00" or "250,00", becomes
                                    ' 25000, and Str gives " 25000" before padding.
                                    strCodHash = strCodHash & PreparaCampo(Str(CDbl(Replace(Replace(Format(Arredondar(dblBaseICMS, 2), "standard"), ",", ""), ".", ""))), 0, 12, "0") '12
                                    strCodHash = strCodHash & PreparaCampo(Str(CDbl(Replace(Replace(Format(Arredondar(dblVlrICMS, 2), "standard"), ",", ""), ".", ""))), 0, 12, "0") '12

                                    ' strCodHash now holds the MD5 result, and the same value is
                                    ' later copied into et.CODHASH for this row.
                                    strCodHash = MD5_hash(strCodHash)
                                    ' entidadeNf still carries the filter text in TA from the
                                    ' select. Here it gets the new CODHASH, the invoice number and
                                    ' MESANO_REF for Update_CodHash.
                                    entidadeNf.CODHASH = strCodHash
                                    entidadeNf.NUMNF = dblNumNf
                                    entidadeNf.MESANO_REF = iintAnoMesRef
                                    repositorioNf.Update_CodHash(entidadeNf)
                                End If

                                ' The API regenerates barcodes when CODBARRA_IMAGEM is empty or
                                ' "0". The transition branch only does so when it is empty.
                                If Len(pixRegistrado) = 0 Or pixRegistrado = "0" Then

                                    ' An empty BANCO_FATUR maps to 0. Any other non-numeric text
                                    ' makes CLng throw and ends the run in the Catch.
                                    Dim bancoFatur As String = fRetornaBancoImpFat(If(BancoFaturCanal = "", 0, CLng(BancoFaturCanal)))

                                    ' MontaCodBarras receives the invoice number, the run month,
                                    ' the net value, the padded zona/livro/conta, the due date as
                                    ' CStr text in the current culture, the bank from
                                    ' fRetornaBancoImpFat, and the three code variables. The lines
                                    ' below read those three variables afterwards as the new
                                    ' codes.
                                    MontaCodBarras(dblNumNf, strAnoMes, dblValorLiq, istrZona, istrLivro, istrConta, pixRegistrado, pixDigitado, CStr(dataVenc), novaLinhaDigitavel, bancoFatur)

                                    entidadeNf.CODBARRA = pixRegistrado
                                    entidadeNf.DVCODBARRA = pixDigitado

                                    entidadeNf.NUMNF = dblNumNf
                                    entidadeNf.MESANO_REF = iintAnoMesRef
                                    entidadeNf.CODBARRA_IMAGEM = novaLinhaDigitavel

                                    ' Saves the new codes to nf, so the next run reads them back
                                    ' instead of regenerating.
                                    repositorioNf.Update_CodBarras(entidadeNf)

                                    ' After saving, the two values are swapped back. pixRegistrado
                                    ' again holds what is now stored in CODBARRA_IMAGEM, and
                                    ' novaLinhaDigitavel holds what is in CODBARRA. That is the
                                    ' same orientation they had when read from the record above.
                                    ' Without the swap, only invoices whose codes were generated
                                    ' in this run would reach the temporary row with the two
                                    ' fields inverted.
                                    Dim varCodBarras As String = pixRegistrado
                                    Dim varLinhaDigitavel As String = novaLinhaDigitavel
                                    pixRegistrado = varLinhaDigitavel
                                    novaLinhaDigitavel = varCodBarras

                                End If

                            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                                ' In FORM both the hash and the barcodes are skipped when
                                ' chkNfTrans is checked. That combination only reaches the nf
                                ' branch when astrTabela forces the nf table.
                                If (strCodHash = "0" Or Trim(strCodHash) = "") And Me.frmImpFaturas.chkNfTrans.CheckState = CheckState.Unchecked Then
                                    dblBaseICMS = BuscaVlrItem(strItensServ, "0302030001")
                                    dblVlrICMS = BuscaVlrItem(strItensServ, "0302030009")
                                    ' Same 59-character input as in the API path: CPF/CNPJ 14,
                                    ' invoice number 9, and three amounts of 12 each, in cents.
                                    strCodHash = PreparaCampo(cgcEntidadeConsum, 0, 14, 0) '14
                                    strCodHash = strCodHash & PreparaCampo(Str(dblNumNf), 0, 9, "0") '9
                                    ' As above, 1234.5 reaches the hash as 123450 whichever
                                    ' decimal separator the culture uses.
                                    strCodHash = strCodHash & PreparaCampo(Str(CDbl(Replace(Replace(Format(Arredondar(dblValorLiq, 2), "standard"), ",", ""), ".", ""))), 0, 12, "0") '12
                                    strCodHash = strCodHash & PreparaCampo(Str(CDbl(Replace(Replace(Format(Arredondar(dblBaseICMS, 2), "standard"), ",", ""), ".", ""))), 0, 12, "0") '12
                                    strCodHash = strCodHash & PreparaCampo(Str(CDbl(Replace(Replace(Format(Arredondar(dblVlrICMS, 2), "standard"), ",", ""), ".", ""))), 0, 12, "0") '12

                                    ' As in the API path, the new hash is saved to nf and also
                                    ' used for this row.
                                    strCodHash = MD5_hash(strCodHash)
                                    entidadeNf.CODHASH = strCodHash
                                    entidadeNf.NUMNF = dblNumNf
                                    entidadeNf.MESANO_REF = iintAnoMesRef
                                    repositorioNf.Update_CodHash(entidadeNf)
                                End If

                                ' And binds tighter than Or, so this reads as (empty and
                                ' unchecked) or ("0" and unchecked). With chkNfTrans checked
                                ' neither side holds, and the stored codes are used as they are.
                                If Len(pixRegistrado) = 0 And Me.frmImpFaturas.chkNfTrans.CheckState = CheckState.Unchecked Or pixRegistrado = "0" And Me.frmImpFaturas.chkNfTrans.CheckState = CheckState.Unchecked Then

                                    ' Same bank rule: empty maps to 0, and non-numeric text aborts
                                    ' the run.
                                    Dim bancoFatur As String = fRetornaBancoImpFat(If(BancoFaturCanal = "", 0, CLng(BancoFaturCanal)))

                                    MontaCodBarras(dblNumNf, strAnoMes, dblValorLiq, istrZona, istrLivro, istrConta, pixRegistrado, pixDigitado, CStr(dataVenc), novaLinhaDigitavel, bancoFatur)

                                    entidadeNf.CODBARRA = pixRegistrado
                                    entidadeNf.DVCODBARRA = pixDigitado

                                    entidadeNf.NUMNF = dblNumNf
                                    entidadeNf.MESANO_REF = iintAnoMesRef
                                    entidadeNf.CODBARRA_IMAGEM = novaLinhaDigitavel

                                    ' Saving here means later runs find CODBARRA_IMAGEM filled and
                                    ' skip regeneration.
                                    repositorioNf.Update_CodBarras(entidadeNf)

                                    ' Same swap as in the API path. It restores the read
                                    ' orientation: pixRegistrado matches CODBARRA_IMAGEM and
                                    ' novaLinhaDigitavel matches CODBARRA, so freshly generated
                                    ' and previously stored codes land in the same temporary
                                    ' fields.
                                    Dim varCodBarras As String = pixRegistrado
                                    Dim varLinhaDigitavel As String = novaLinhaDigitavel
                                    pixRegistrado = varLinhaDigitavel
                                    novaLinhaDigitavel = varCodBarras

                                End If

                            End If

                            ' CLng truncates nothing here only if the invoice number is whole;
                            ' dblNumNf is passed as a Long.
                            Dim decursoPrazo As String = fRetornaDecursoPrazo(CLng(dblNumNf), strAnoMes)

                            ' et, et2 and et4 are single objects reused for every invoice. Any
                            ' field this loop does not assign keeps the value left by the previous
                            ' invoice, or by the nf branch if that ran earlier.
                            et.SEGVIA = aintSegVia

                            ' NOMEMAQUINA carries the run key. Every row of this batch shares it
                            ' with the MESANO6 field of the history rows.
                            et.NOMEMAQUINA = istrUsuarioGeradorFatura
                            '--
                            et.UNID_ID = intUnidId
                            et.CONS_ID = intConsId
                            et.NUMNF = dblNumNf
                            et.CFOP = dblCFOP
                            ' Empty text fields become a single space before insertion, so this
                            ' step never sends an empty string to the temporary table. Numeric
                            ' fields are written as they are.
                            et.ZONA = IIf(String.IsNullOrEmpty(istrZona) = True, " ", istrZona)
                            et.LIVRO = IIf(String.IsNullOrEmpty(istrLivro) = True, " ", istrLivro)
                            et.CONTA = IIf(String.IsNullOrEmpty(istrConta) = True, " ", istrConta)
                            et.ROTA = IIf(String.IsNullOrEmpty(rota) = True, " ", rota)
                            et.VALORTOT = dblValorTotal
                            et.VALORLIQ = dblValorLiq
                            et.CODCLAS = IIf(String.IsNullOrEmpty(codClas) = True, " ", codClas)
                            ' Dates go in as yyyy-MM-dd text, so a due date of 10 March 2024 is
                            ' stored as "2024-03-10".
                            et.DATAVENC = VB6.Format(dataVenc, "yyyy-MM-dd")
                            et.BANCO_FATUR = IIf(String.IsNullOrEmpty(BancoFaturCanal) = True, " ", BancoFaturCanal)
                            ' MESANO is the run month as MM/yyyy text, for example "03/2024".
                            ' MESANOREF and ANOMES_FAT take the record's own numbers.
                            et.MESANO = IIf(String.IsNullOrEmpty(strAnoMes) = True, " ", strAnoMes)
                            et.MESANOREF = iintAnoMesRef
                            et.ANOMES_FAT = iintAnoMesFat
                            et.DATAAPR = VB6.Format(dataApr, "yyyy-MM-dd")
                            et.DATAEMISSAO = VB6.Format(dataEmi, "yyyy-MM-dd")
                            et.DATAPROXLEIT = VB6.Format(dataProx, "yyyy-MM-dd")
                            et.DATALEIT = VB6.Format(datapLeit, "yyyy-MM-dd")
                            et.DATALEITANT = VB6.Format(dataAnt, "yyyy-MM-dd")
                            et.FASE = IIf(String.IsNullOrEmpty(strFase) = True, " ", strFase)
                            et.TA = IIf(String.IsNullOrEmpty(strTA) = True, " ", strTA)
                            et.TENSAO = IIf(String.IsNullOrEmpty(strTensao) = True, " ", strTensao)
                            ' CODHASH holds either the stored hash or the one just built. In FORM
                            ' with chkNfTrans checked, a blank hash stays blank and is stored as a
                            ' single space.
                            et.CODHASH = IIf(String.IsNullOrEmpty(strCodHash) = True, " ", strCodHash)
                            et.CODBARRA = IIf(String.IsNullOrEmpty(pixRegistrado) = True, " ", pixRegistrado)
                            et.DVCODBARRA = IIf(String.IsNullOrEmpty(pixDigitado) = True, " ", pixDigitado)
                            et.DESCLASSE = IIf(String.IsNullOrEmpty(strDescClasse) = True, " ", strDescClasse)
                            et.LINHADIGITAVEL = IIf(String.IsNullOrEmpty(novaLinhaDigitavel) = True, " ", novaLinhaDigitavel)
                            ' FLGST and the two cancellation fields bypass the single-space rule,
                            ' so empty values stay empty.
                            et.FLGST = faturaSt
                            et.CANCELADA_MESANO = canceladaMesAno
                            et.CANCELADA_NUMNF = canceladaNumNf
                            et.CGC = IIf(String.IsNullOrEmpty(cgcEntidadeConsum) = True, " ", cgcEntidadeConsum)
                            et.INSC = IIf(String.IsNullOrEmpty(inscEntidadeConsum) = True, " ", inscEntidadeConsum)
                            et.RG = IIf(String.IsNullOrEmpty(rgEntidadeConsum) = True, " ", rgEntidadeConsum)
                            et.AGENC = IIf(String.IsNullOrEmpty(acAgencFaturamento) = True, " ", acAgencFaturamento)
                            et.CC = IIf(String.IsNullOrEmpty(acCcFaturamento) = True, " ", acCcFaturamento)
                            et.NOMECONS = IIf(String.IsNullOrEmpty(clientNome) = True, " ", clientNome)
                            et.CIDADE = IIf(String.IsNullOrEmpty(clientcidade) = True, " ", clientcidade)
                            et.DISTRITO = IIf(String.IsNullOrEmpty(clientDistrito) = True, " ", clientDistrito)
                            et.BAIRRO = IIf(String.IsNullOrEmpty(clientBairro) = True, " ", clientBairro)
                            et.END = IIf(String.IsNullOrEmpty(clientEndereco) = True, " ", clientEndereco)
                            et.NUMERO = IIf(String.IsNullOrEmpty(clientNumEnd) = True, " ", clientNumEnd)
                            et.COMPLEMENT = IIf(String.IsNullOrEmpty(clientComplEnd) = True, " ", clientComplEnd)
                            et.CEP = IIf(String.IsNullOrEmpty(clientCep) = True, " ", clientCep)
                            et.UF = IIf(String.IsNullOrEmpty(clientUf) = True, " ", clientUf)
                            et.QUADRA = IIf(String.IsNullOrEmpty(clientQuadra) = True, " ", clientQuadra)
                            et.LOTE = IIf(String.IsNullOrEmpty(clientLote) = True, " ", clientLote)
                            et.CID_ENTREGA = IIf(String.IsNullOrEmpty(cityEntrega) = True, " ", cityEntrega)
                            et.DIS_ENTREGA = IIf(String.IsNullOrEmpty(districtEntrega) = True, " ", districtEntrega)
                            et.BAI_ENTREGA = IIf(String.IsNullOrEmpty(neighborhoodEntrega) = True, " ", neighborhoodEntrega)
                            et.END_ENTREGA = IIf(String.IsNullOrEmpty(enderecoEntrega) = True, " ", enderecoEntrega)
                            et.NUM_ENTREGA = IIf(String.IsNullOrEmpty(numEntrega) = True, " ", numEntrega)
                            et.COMPL_ENTREGA = IIf(String.IsNullOrEmpty(complEntrega) = True, " ", complEntrega)
                            et.CEP_ENTREGA = IIf(String.IsNullOrEmpty(cepEntrega) = True, " ", cepEntrega)
                            et.UF_ENTREGA = IIf(String.IsNullOrEmpty(ufEntrega) = True, " ", ufEntrega)
                            et.QUA_ENTREGA = IIf(String.IsNullOrEmpty(quadraEntrega) = True, " ", quadraEntrega)
                            et.LOT_ENTREGA = IIf(String.IsNullOrEmpty(loteEntrega) = True, " ", loteEntrega)
                            et.GRUPO = IIf(String.IsNullOrEmpty(unifGrupo) = True, " ", unifGrupo)
                            et.CONST_DEMANDA = intConstDemanda
                            et.CONST_CONS_FP = intConstConsoFP
                            et.CONST_CONS_P = intConstConsoP
                            et.CONST_KVARH_P = intConstKVarP
                            et.CONST_KVARH_FP = intConstKVarFP
                            et.MEDKW = intMedKW
                            et.MEDKVARK = intMedKVark
                            et.ELETR = intElet
                            et.DEMCONTRP = dblDemContrP
                            et.DEMCONTRFP = dblDemContrFP
                            et.DEMCONTRPANTERIOR = dblDemContrPAnterior
                            et.DEMCONTRFPANTERIOR = dblDemContrFPAnterior
                            et.PERIODO_TESTE = IIf(periodoTeste = True, 1, 0)
                            et.CONST_KVARH = intConstKVARh
                            ' CONST_KW receives the same ponta constant as CONST_DEMANDA.
                            et.CONST_KW = intConstDemanda
                            et.CONST_KWH = intConstCons
                            et.CONST_DEMANDA_FP = intConstKWFP
                            et.KW_CONT = dblDemContrato
                            et.CARGA = intCarga
                            et.PERDA = intFinal
                            et.REFCONS = IIf(String.IsNullOrEmpty(consumidor) = True, " ", consumidor)
                            et.LEIT_KVARH_ANT = dblLeitAnteriorRespKVArh
                            et.LEIT_KVARH_ATUAL = dblLeitAtualRespKVArh
                            ' The generic LEIT_*_ANT and LEIT_*_ATUAL fields and the ponta
                            ' LEITANT_*_P and LEIT_*_P fields receive the same ponta readings.
                            et.LEITANT_KVARH_P = dblLeitAnteriorRespKVArh
                            et.LEIT_KVARH_P = dblLeitAtualRespKVArh
                            et.LEITANT_KVARH_FP = dblLeitAnteriorRespKVArhFP
                            et.LEIT_KVARH_FP = dblLeitAtualRespKVArhFP
                            et.LEIT_KW_ANT = dblLeitAnteriorRespKW
                            et.LEIT_KW_ATUAL = dblLeitAtualRespKW
                            et.LEITANT_KW_P = dblLeitAnteriorRespKW
                            et.LEIT_KW_P = dblLeitAtualRespKW
                            et.LEITANT_KW_FP = dblLeitAnteriorRespKWfp
                            et.LEIT_KW_FP = dblLeitAtualRespKWfp
                            et.LEIT_KWH_ANT = dblLeitAnteriorRespKWh
                            et.LEIT_KWH_ATUAL = dblLeitAtualRespKWh
                            et.LEITANT_KWH_P = dblLeitAnteriorRespKWh
                            et.LEIT_KWH_P = dblLeitAtualRespKWh
                            et.LEITANT_KWH_FP = dblLeitAnteriorRespKWhFP
                            et.LEIT_KWH_FP = dblLeitAtualRespKWhFP

                            et.LEITANT_REVERSO_P = dblLeitAnteriorRespGeracao
                            et.LEIT_REVERSO_P = dblLeitAtualRespGeracao
                            et.LEITANT_REVERSO_FP = dblLeitAnteriorRespGeracaoFP
                            et.LEIT_REVERSO_FP = dblLeitAtualRespGeracaoFP
                            et.MICRO_GERACAO = microGeracao

                            et.LEITANT_KWH_RES = dblLeitAnteriorConsumoGeracao
                            et.LEIT_KWH_RES = dblLeitAtualConsumoGeracao

                            et.CONSMEDIDOP = dblConsMedidoP
                            et.CONSMEDIDOFP = dblConsMedidoFP
                            et.CONSFATURADOP = dblConsFaturadoP
                            et.CONSFATURADOFP = dblConsFaturadoFP
                            et.CONSCONTRP = dblConsContratadoP
                            et.CONSCONTRFP = dblConsContratadoFP
                            ' KWH_MED receives the ponta consumption and KWH_FAT the fora-ponta
                            ' consumption read above.
                            et.KWH_MED = dblConsumoP
                            et.KWH_FAT = dblConsumoFP
                            et.CONSRESERVADO = dblContratadoP
                            et.KWH_REVERSO_P = dblKwhRevP
                            et.KWH_REVERSO_FP = dblKWhRevFP
                            et.KWH_REVERSO_RES_P = dblGKWhRevP
                            et.KWH_REVERSO_RES_FP = dblGKWhRevFP
                            et.KWH_REVERSO_REC_P = dblKWhRecP
                            et.KWH_REVERSO_REC_FP = dblKWhRecFP
                            et.KWH_ENVIADO = dblKWhEnviar
                            et.KWH_SALDO = dblKWhSaldo
                            et.DEMMEDIDAP = dblDemMedP
                            et.DEMMEDIDAFP = dblDemMedFP
                            et.DEMFATURP = dblDemFatP
                            et.DEMFATURFP = dblDemFatFP
                            et.ULTRAP = dblUltrapP
                            et.ULTRAFP = dblUltrapFP
                            et.KW_MED = dblKWMed
                            et.KW_FAT = dblKWFat
                            et.KW_ULTRA = dblKwUltrap
                            et.KVARH_FPOT = dblKVarHF
                            et.FER_P = dblFERP
                            et.FER_FP = dblFERFP
                            et.KVARH_MED = dblKvarMed
                            et.LEIT_KVAR_P = dblKVARP
                            et.LEIT_KVAR_FP = dblKVARfP
                            et.BASE_ICMS = dblBaseICMS
                            et.ALIQ_ICMS = dblAliqICMS
                            et.VLR_ICMS = dblVlrICMS
                            et.BASE_ICMS2 = dblBaseICMS2
                            et.ALIQ_ICMS2 = dblAliqICMS2
                            et.VLR_ICMS2 = dblVlrICMS2
                            et.BASEPIS = dblBasePIS
                            et.ALIQPIS = dblAliqPIS
                            et.VLRPIS = dblVlrPIS
                            et.BASECOFINS = dblBaseCofins
                            et.ALIQCOFINS = dblAliqCofins
                            et.VLRCOFINS = dblVlrCofins
                            'SUBSTITUICAO TRIBUTARIA
                            et.BASE_ICMS_ST = dblBaseIcmsSt
                            et.ALIQ_ICMS_ST = dblAliqIcmsSt
                            et.VLR_ICMS_ST = dblVlrIcmsSt
                            et.BASEPIS_ST = dblBasePisSt
                            et.ALIQPIS_ST = dblAliqPisSt
                            et.VLRPIS_ST = dblVlrPisSt
                            et.BASECOFINS_ST = dblBaseCofinsSt
                            et.ALIQCOFINS_ST = dblAliqCofinsSt
                            et.VLRCOFINS_ST = dblVlrCofinsSt
                            et.VLRENERGIA_ST = dblVlrEnergiaSt
                            et.VLRPCMEDIO_ST = dblVlrPrecoMedioSt
                            et.VLRCONSUMO_ST = dblVlrConsumoSt
                            et.REFERENCIA_ST = IIf(String.IsNullOrEmpty(strRefSt) = True, " ", strRefSt)
                            'Indicador de Qualidade
                            et.DEC_META = dblDecMeta
                            et.FEC_META = dblFecMeta
                            et.DIC_META = dblDicMeta
                            et.FIC_META = dblFicMeta
                            et.DMIC = dblDmic
                            et.DEC_REA = dblDEC
                            et.FEC_REA = dblFEC
                            et.DIC_REA = dblDIC
                            et.FIC_REA = dblFIC
                            et.DMIC_REA = dblDmicRea
                            et.REFINDICADOR = IIf(String.IsNullOrEmpty(strRef) = True, " ", strRef)
                            et.RET_PIS = dblRetPIS
                            et.RET_COFINS = dblRetCofins
                            et.RET_CSLL = dblRetCsll
                            et.RET_IRPJC = dblRetIrpjc
                            et.RET_IRPJD = dblRetIrpjd
                            et.RET_CSLLD = dblRetCsllD
                            et.RET_COFINSD = dblRetCofinsD
                            et.RET_PISD = dblRetPisD

                            'COMPOSIÇÃO DA TARIFA
                            et.COMP_ENERGIA = dblCompEnergia
                            et.COMP_TRANSMISSAO = dblCompTransmissao
                            et.COMP_DISTRIBUICAO = dblCompDistribuicao
                            et.COMP_ENCARGOS_SETORIAIS = dblCompEncargosSetoriais

                            'TA
                            et.TA_DEMP = dblTaDemP
                            et.TA_DEMFP = dblTaDemFP
                            et.TA_ULTRAP = dblTaUltraP
                            et.TA_ULTRAFP = dblTaUltraFP
                            et.TA_CONSP = dblTaConsP
                            et.TA_CONSFP = dblTaConsFP

                            'MENSAGEM
                            et.MENSAGEM_BANDEIRA = IIf(String.IsNullOrEmpty(strMensagemBandeira) = True, " ", strMensagemBandeira)
                            ' In this loop, BANDEIRA is the code BuscaBandeira returned for this
                            ' invoice's padded class and the first day of the run month.
                            et.BANDEIRA = intCodBandeira
                            ' API output is never marked front-and-back.
                            If strLocalProjeto.ToUpper = "API" Then
                                et.FRENTEVERSO = 0
                            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                                ' The front-and-back flag is stored per row, and the same checkbox
                                ' also decides below whether the back-page layout can apply.
                                et.FRENTEVERSO = IIf(Me.frmImpFaturas.chkFrenteVerso.CheckState = CheckState.Checked, 1, 0)
                            End If
                            et.LIVRE_VERDE = intLivreVerde
                            et.PARC_CATIVO = intParcialCativo
                            ' MENSAGEM is the per-invoice text built above, with the copy-type
                            ' header, NSU line, debt clearance or tariff adjustment as chosen. A
                            ' blank result becomes a single space.
                            et.MENSAGEM = IIf(String.IsNullOrEmpty(strMsgIndividual) = True, " ", strMsgIndividual)
                            et.ITENSIMP = IIf(String.IsNullOrEmpty(strItensImp) = True, " ", strItensImp)
                            et.SEQUENCIA = intSequencia
                            et.MATRICULA = intMatricula
                            et.DECURSOPRAZO = Trim(decursoPrazo)

                            'INSERE TABELA TEMPTFATURAA
                            lInsert(et)

                            Dim blnMontagemSelecao As Boolean = False

                            lMontarCodBarrasEPixGrupoA(et, blnMontagemSelecao)

                            ' Masking comes only after lInsert and lMontarCodBarrasEPixGrupoA, so
                            ' both receive the full CPF/CNPJ in et.CGC. lUpdate_1 then overwrites
                            ' the stored row with the masked value. Moving this line earlier would
                            ' change what both of those calls receive.
                            et.CGC = lEsconderNumerosCpfCnpj(IIf(String.IsNullOrEmpty(cgcEntidadeConsum) = True, " ", cgcEntidadeConsum))
                            ' lUpdate_1 receives et with the masked CGC. Every other field is as
                            ' it was at insertion.
                            lUpdate_1(et)

                            ' aintSegVia 4 writes no history rows and skips lUpdate after the
                            ' loop. In FORM it also selects the complementary layout.
                            If aintSegVia <> 4 Then
                                ' Convert.ToString of a Double is never empty, so NUMNF always
                                ' receives dblNumNf.
                                et2.NUMNF = IIf(String.IsNullOrEmpty(Convert.ToString(dblNumNf)) = True, " ", dblNumNf)
                                et2.MESANO1 = IIf(String.IsNullOrEmpty(strAnoMes) = True, " ", strAnoMes)
                                ' Despite their names, MESANO2 to MESANO6 carry the zona, livro,
                                ' conta, the table name and the run key, not months.
                                et2.MESANO2 = IIf(String.IsNullOrEmpty(istrZona) = True, " ", istrZona)
                                et2.MESANO3 = IIf(String.IsNullOrEmpty(istrLivro) = True, " ", istrLivro)
                                et2.MESANO4 = IIf(String.IsNullOrEmpty(istrConta) = True, " ", istrConta)
                                ' MESANO5 records the table name as resolved for this call, in
                                ' whatever case it was given, for example "nf" from the checkbox.
                                et2.MESANO5 = IIf(String.IsNullOrEmpty(istrTabela) = True, " ", istrTabela)
                                et2.MESANO6 = istrUsuarioGeradorFatura

                                ' et2 and et4 receive the same seven values, NUMNF and MESANO1 to
                                ' MESANO6. Each is handed to its own Execute call.
                                rp2.Execute(et2)

                                ' Same values as the et2 row, sent through rp4.
                                et4.NUMNF = IIf(String.IsNullOrEmpty(Convert.ToString(dblNumNf)) = True, " ", dblNumNf)
                                et4.MESANO1 = IIf(String.IsNullOrEmpty(strAnoMes) = True, " ", strAnoMes)
                                et4.MESANO2 = IIf(String.IsNullOrEmpty(istrZona) = True, " ", istrZona)
                                et4.MESANO3 = IIf(String.IsNullOrEmpty(istrLivro) = True, " ", istrLivro)
                                et4.MESANO4 = IIf(String.IsNullOrEmpty(istrConta) = True, " ", istrConta)
                                et4.MESANO5 = IIf(String.IsNullOrEmpty(istrTabela) = True, " ", istrTabela)
                                et4.MESANO6 = istrUsuarioGeradorFatura
                                rp4.Execute(et4)
                            End If

                            If strLocalProjeto.ToUpper = "FORM" Then
                                ' Advances the bar by one invoice, against the total set before
                                ' the loop.
                                BarraProgresso(Me.frmImpFaturas.ProgressBar, Me.frmImpFaturas.lblPerc, Me.frmImpFaturas.lblInfo, 1, 0, "")
                            End If

                            ' This runs after the row is written, so et.ANOMES_FAT keeps the
                            ' record's value. An empty or malformed strAnoMes makes the conversion
                            ' throw into the Catch.
                            iintAnoMesFat = CInt(Convert.ToDateTime("01/" & strAnoMes).ToString("yyyyMM"))

                        Next

                        ' This block runs once after the loop, not once per invoice.
                        If aintSegVia <> 4 Then
                            If strLocalProjeto.ToUpper = "FORM" Then
                                Me.frmImpFaturas.lblInfo.Text = "Processando faturas pendentes..."
                                Me.frmImpFaturas.lblInfo.Refresh()
                            End If
                            ' Only MESANO and NOMEMAQUINA are reset. Every other field of et still
                            ' holds the last invoice's values when lUpdate receives it.
                            et.MESANO = istrAnoMes
                            et.NOMEMAQUINA = istrUsuarioGeradorFatura

                            lUpdate(et)
                        End If

                        If strLocalProjeto.ToUpper = "FORM" Then
                            ' An empty strRptFatura is still passed to the output call unless the
                            ' back-page rule below sets it. That happens when chkNew is unchecked
                            ' and a normal run has no class flag set.
                            Dim strRptFatura As String = String.Empty
                            ' With chkNew checked the layout depends only on the company sigla,
                            ' and the class flags are ignored.
                            If Me.frmImpFaturas.chkNew.CheckState = CheckState.Checked Then
                                ' UCase makes the sigla comparison case-insensitive.
                                If UCase(gstrEmpresa_Sigla) = "PRIBENIA" Then
                                    strRptFatura = "rptFaturaPribeniaGrupoAHNovo"
                                Else
                                    strRptFatura = "rptFaturaPritavexGrupoAHNovo"
                                End If
                            Else
                                ' The If tests for Unchecked and the ElseIf for Checked. An
                                ' Indeterminate chkFatComplementar with aintSegVia other than 4
                                ' therefore matches neither, and strRptFatura stays empty.
                                If aintSegVia <> 4 And Me.frmImpFaturas.chkFatComplementar.CheckState = CheckState.Unchecked Then
                                    ' These checks run in a fixed order, and each later match
                                    ' overwrites strRptFatura. For a batch the effective
                                    ' precedence is: low-income class, then the high-voltage
                                    ' tariffs, then AS, then A4. The flags come from any invoice
                                    ' in the batch, so a single low-income invoice switches the
                                    ' whole batch to that layout. When no flag is set and the run
                                    ' is not complementary, strRptFatura stays empty.
                                    If astrClasses(0) = 1 Then
                                        ' For the A4 flag, the sigla compared here gets the Novo
                                        ' AH layout and every other sigla gets the AC layout.
                                        If UCase(gstrEmpresa_Sigla) = "PRIBENIA" Then
                                            strRptFatura = "rptFaturaPribeniaGrupoAHNovo"
                                        Else
                                            strRptFatura = "rptFaturaPritavexGrupoAC" 'Liguação para normal com concessionária
                                        End If
                                    End If

                                    If astrClasses(3) = 1 Then
                                        strRptFatura = "rptFaturaPritavexGrupoAS" 'Liguação para normal com concessionária
                                    End If

                                    If astrClasses(1) = 1 Then
                                        If UCase(gstrEmpresa_Sigla) = "PRIBENIA" Then
                                            strRptFatura = "rptFaturaPribeniaGrupoAH"
                                        Else
                                            strRptFatura = "rptFaturaPritavexGrupoAH" 'Liguação Alta Tensão
                                        End If

                                    End If

                                    If astrClasses(2) = 1 Then
                                        strRptFatura = "rptFaturaPritavexGrupoAPP" 'Liguação Baixa Renda
                                    End If
                                ElseIf aintSegVia = 4 Or Me.frmImpFaturas.chkFatComplementar.CheckState = CheckState.Checked Then
                                    ' Second copies of type 4 and complementary runs always use
                                    ' the complementary layout, whatever the class flags.
                                    strRptFatura = "rptFaturaPritavexGrupo_Complementar"
                                End If
                            End If

                            ' The back-page layout replaces any choice above, but only for a
                            ' normal run printed one side at a time.
                            If Me.frmImpFaturas.chkFrenteVerso.CheckState = CheckState.Unchecked Then
                                ' For example, a normal batch with chkVerso checked and
                                ' chkFrenteVerso unchecked uses the back-page layout, even when an
                                ' AH or low-income layout was chosen above.
                                If aintSegVia = 0 Then
                                    If Me.frmImpFaturas.chkVerso.CheckState = CheckState.Checked Then
                                        strRptFatura = "rptFaturaPritavexGrupoAVerso" 'VERSO DA PRIMEIRA FATURA
                                    End If
                                End If
                            End If

                            ' E-mail takes priority over individual PDFs, which take priority over
                            ' plain printing. lPrint gets True only when a PDF path was passed in
                            ' sCaminho.
                            If Me.frmImpFaturas.chkEnviarFaturaEmail.CheckState = CheckState.Checked Then
                                'IMPRIME EMAIL
                                Me.frmImpFaturas.lPrintEmail(strRptFatura)
                            Else
                                If Me.frmImpFaturas.chkFaturaIndividualPDF.CheckState = CheckState.Checked Then
                                    Me.frmImpFaturas.lPrintIndividual(strRptFatura)
                                Else
                                    Me.frmImpFaturas.lPrint(strRptFatura, IIf(Me.frmImpFaturas.sCaminhoPDF = "", False, True))
                                End If
                            End If
                            ' In FORM the temporary rows of this run are removed only after the
                            ' output call returns.
                            lDeleteTempAll(istrUsuarioGeradorFatura)
                        End If
                    Else
                        ' After the dialog the method returns normally. An API caller gets no
                        ' exception for an empty result.
                        MessageBox.Show("Não foi encontrado nenhuma fatura!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                    '########################## NFTRANSICAO #############################'
                ElseIf istrTabela.ToUpper = "NFTRANSICAO" Then
                    ' As in the nf branch, TA carries the assembled filter text, not a tariff
                    ' code.
                    entidadeNfTransicao.TA = strrow
                    ' SelectOthersTables_2 receives the same filter text as the nf select. Its
                    ' result is also typed Object and resolved at run time.
                    Dim oCollectionNfTransicao As Object = repositorioNfTransicao.SelectOthersTables_2(entidadeNfTransicao)

                    If oCollectionNfTransicao.Count <> 0 Then

                        If strLocalProjeto.ToUpper = "API" Then
                            istrUsuarioGeradorFatura = String.Empty
                            istrUsuarioGeradorFatura = strUsuarioGeradorFaturaAPI
                        ElseIf strLocalProjeto.ToUpper = "FORM" Then
                            Me.frmImpFaturas.strUsuarioGeradorFatura = String.Empty
                            ' Same run key format as in the nf branch. NOMEMAQUINA, MESANO6 and
                            ' lDeleteTempAll all use it.
                            Me.frmImpFaturas.strUsuarioGeradorFatura = vUsuario.LOGIN & "_" & Date.Now.Day.ToString & "_" & Date.Now.Month.ToString & Date.Now.Year.ToString() & "_" & Date.Now.Hour.ToString & "_" & Date.Now.Minute.ToString & "_" & Date.Now.Second.ToString & "_" & Date.Now.Millisecond.ToString()
                            istrUsuarioGeradorFatura = String.Empty
                            istrUsuarioGeradorFatura = Me.frmImpFaturas.strUsuarioGeradorFatura
                            Me.frmImpFaturas.lblInfo.Text = "Aguarde, limpando dados temporários..."
                            Me.frmImpFaturas.lblInfo.Refresh()
                            Application.DoEvents()
                            Me.frmImpFaturas.lblInfo.Text = "Aguarde, gerando as faturas..."
                            Me.frmImpFaturas.lblInfo.Refresh()
                            Application.DoEvents()
                            BarraProgresso(Me.frmImpFaturas.ProgressBar, Me.frmImpFaturas.lblPerc, Me.frmImpFaturas.lblInfo, 0, oCollectionNfTransicao.Count, "")
                        End If

                        ' Same row layout as the nf branch, with these differences: no PIX
                        ' pre-check, no hash, barcodes only when empty, FLGST always empty, the
                        ' ICMS base rule for one company, and one temporary item row per invoice.
                        For Each itemCollectionNfTransicao As entidadeNfTransicao In oCollectionNfTransicao

                            '*** Carrega dados recuperados do banco de dados para as variáveis ***'
                            Dim intConsId As Integer = IIf(IsDBNull(itemCollectionNfTransicao.CONS_ID) = True, 0, itemCollectionNfTransicao.CONS_ID)
                            dblNumNf = IIf(IsDBNull(itemCollectionNfTransicao.NUMNF) = True, 0, itemCollectionNfTransicao.NUMNF)
                            dblCFOP = IIf(IsDBNull(itemCollectionNfTransicao.CFOP) = True, 0, itemCollectionNfTransicao.CFOP)
                            ' Same scaling as the nf branch: 5101 becomes 5.101.
                            If Len(dblCFOP) >= 3 Then
                                dblCFOP = dblCFOP / 1000
                            End If
                            ' Same padding as the nf branch: "001", "02", "000345", and an
                            ' eight-digit rota.
                            istrZona = VB6.Format(IIf(IsDBNull(itemCollectionNfTransicao.ZONA) = True, "0", itemCollectionNfTransicao.ZONA), "000")
                            istrLivro = VB6.Format(IIf(IsDBNull(itemCollectionNfTransicao.LIVRO) = True, "0", itemCollectionNfTransicao.LIVRO), "00")
                            istrConta = VB6.Format(IIf(IsDBNull(itemCollectionNfTransicao.CONTA) = True, "0", itemCollectionNfTransicao.CONTA), "000000")
                            Dim rota As String = VB6.Format(IIf(IsDBNull(itemCollectionNfTransicao.ROTA) = True, "0", itemCollectionNfTransicao.ROTA), "00000000")
                            Dim dblValorTotal As Double = IIf(IsDBNull(itemCollectionNfTransicao.VALORTOT) = True, 0, itemCollectionNfTransicao.VALORTOT)
                            Dim dblValorLiq As Double = IIf(IsDBNull(itemCollectionNfTransicao.VALORLIQ) = True, 0, itemCollectionNfTransicao.VALORLIQ)
                            Dim codClas As String = VB6.Format(IIf(IsDBNull(itemCollectionNfTransicao.CODCLAS) = True, "0", itemCollectionNfTransicao.CODCLAS), "0000")
                            ' As in the nf branch, null dates reach the temporary table as
                            ' 1900-01-01.
                            Dim dataVenc As Date = IIf(IsDBNull(itemCollectionNfTransicao.DATAVENC) = True, "1900-01-01", itemCollectionNfTransicao.DATAVENC)
                            Dim BanIdent As String = IIf(IsDBNull(itemCollectionNfTransicao.BANIDENT) = True, "", itemCollectionNfTransicao.BANIDENT)
                            Dim BancoFaturCanal As String = IIf(IsDBNull(itemCollectionNfTransicao.BANCO_FATUR) = True, "", itemCollectionNfTransicao.BANCO_FATUR)
                            strAnoMes = istrAnoMes
                            iintAnoMesRef = IIf(IsDBNull(itemCollectionNfTransicao.MESANO_REF) = True, 0, itemCollectionNfTransicao.MESANO_REF)
                            iintAnoMesFat = IIf(IsDBNull(itemCollectionNfTransicao.ANOMES_FAT) = True, 0, itemCollectionNfTransicao.ANOMES_FAT)
                            Dim dataApr As Date = IIf(IsDBNull(itemCollectionNfTransicao.DATAAPR) = True, "1900-01-01", itemCollectionNfTransicao.DATAAPR)
                            Dim dataEmi As Date = IIf(IsDBNull(itemCollectionNfTransicao.DATAEM) = True, "1900-01-01", itemCollectionNfTransicao.DATAEM)
                            Dim dataProx As Date = IIf(IsDBNull(itemCollectionNfTransicao.DATAPROXLEIT) = True, "1900-01-01", itemCollectionNfTransicao.DATAPROXLEIT)
                            Dim datapLeit As Date = IIf(IsDBNull(itemCollectionNfTransicao.DATALEIT) = True, "1900-01-01", itemCollectionNfTransicao.DATALEIT)
                            Dim dataAnt As Date = IIf(IsDBNull(itemCollectionNfTransicao.DATALEITANT) = True, "1900-01-01", itemCollectionNfTransicao.DATALEITANT)
                            Dim strFase As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.FASE) = True, "M", itemCollectionNfTransicao.FASE))
                            Dim strTA As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.TA) = True, "01A400", itemCollectionNfTransicao.TA))

                            'Linha de Produtos de acordo com Tipo de Ligação 
                            If Mid(strTA, 3, 2) = "A4" Then
                                astrClasses(0) = 1
                            End If
                            If Mid(strTA, 3, 2) = "AS" Then
                                astrClasses(3) = 1
                            End If
                            'ACIMA DE 2300KW
                            If Mid(strTA, 3, 2) = "AA" Or Mid(strTA, 3, 2) = "AV" Or Mid(strTA, 3, 2) = "AL" Or Mid(strTA, 3, 2) = "AX" Then
                                astrClasses(1) = 1
                            End If
                            'Baixa Renda
                            If Left(codClas, 2) = "63" Then
                                astrClasses(2) = 1
                            End If

                            Dim strTensao As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.TENSAO) = True, "220", itemCollectionNfTransicao.TENSAO))
                            Dim strCodHash As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.CODHASH) = True, "", itemCollectionNfTransicao.CODHASH))
                            Dim strItensServ As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.ITENSSERV) = True, "", itemCollectionNfTransicao.ITENSSERV))
                            Dim strItensImp As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.ITENSIMP) = True, "", itemCollectionNfTransicao.ITENSIMP))
                            Dim iintTid As Integer = IIf(IsDBNull(itemCollectionNfTransicao.NSU) = True, "0", itemCollectionNfTransicao.NSU)
                            Dim strMensagemBandeira As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.MENSAGEM_BANDEIRA) = True, "", itemCollectionNfTransicao.MENSAGEM_BANDEIRA))
                            Dim intLivreVerde As Short = IIf(IsDBNull(itemCollectionNfTransicao.LIVRE_VERDE) = True, 0, itemCollectionNfTransicao.LIVRE_VERDE)
                            Dim intParcialCativo As Short = IIf(IsDBNull(itemCollectionNfTransicao.PARCIALMENTE_CATIVO) = True, 0, itemCollectionNfTransicao.PARCIALMENTE_CATIVO)
                            ' aintSegVia 1 prefixes SEGUNDA VIA, and 2 prefixes the non-fiscal
                            ' demonstrative header. The NSU is zero-padded to ten digits, so 12345
                            ' becomes 0000012345, and the line is left out when the NSU is 0.
                            If aintSegVia = 1 Then
                                strMsgIndividual = "SEGUNDA VIA" & vbCrLf & IIf(iintTid > 0, "NSU: " & VB6.Format(iintTid, "0000000000") & vbCrLf, "") & istrMsgFatura
                            ElseIf aintSegVia = 2 Then
                                strMsgIndividual = "DEMONSTRATIVO DA FATURA, SEM VALOR FISCAL" & vbCrLf & IIf(iintTid > 0, "NSU: " & VB6.Format(iintTid, "0000000000") & vbCrLf, "") & istrMsgFatura
                            Else
                                strMsgIndividual = IIf(iintTid > 0, "NSU: " & VB6.Format(iintTid, "0000000000") & vbCrLf, "") & istrMsgFatura
                            End If

                            If strLocalProjeto.ToUpper = "FORM" Then
                                If Me.frmImpFaturas.chkQuitacaoDebito.CheckState = CheckState.Checked Or Me.frmEnvioFaturaEmail_v2.chkQuitacaoDebito.CheckState = CheckState.Checked Then
                                    ' Same year rule as the nf branch: reference 202403 checks
                                    ' 2023.
                                    strMsgIndividual = strMsgIndividual & vbCrLf & VerificaQuitacaoDebito(intConsId, CInt(CDbl(Left(CStr(iintAnoMesRef), 4)) - 1), istrZona, istrLivro, istrConta)
                                End If
                                If Me.frmImpFaturas.chkMsgTarAjuste.CheckState = CheckState.Checked Then
                                    ' Same key and 540-character limit as in the nf branch.
                                    Dim strMsgTarAjusta As String = GetMensagemTarifaAjuste(Mid(strTA, 3, 2) & IIf(intParcialCativo = 1, intParcialCativo, ""), codClas, dataAnt, datapLeit)
                                    If strMsgTarAjusta <> "" Then
                                        istrMsgFatura = ""
                                        istrMsgFatura = istrMsgFatura & Mid(strMsgTarAjusta, 1, 90)
                                        istrMsgFatura = istrMsgFatura & Mid(strMsgTarAjusta, 91, 90)
                                        istrMsgFatura = istrMsgFatura & Mid(strMsgTarAjusta, 181, 90)
                                        istrMsgFatura = istrMsgFatura & Mid(strMsgTarAjusta, 271, 90)
                                        istrMsgFatura = istrMsgFatura & Mid(strMsgTarAjusta, 361, 90)
                                        istrMsgFatura = istrMsgFatura & Mid(strMsgTarAjusta, 451, 90)
                                        strMsgIndividual = IIf(iintTid > 0, "NSU: " & VB6.Format(iintTid, "0000000000") & vbCrLf, "") & istrMsgFatura
                                    End If
                                End If
                            End If

                            'Existe pix registrado
                            Dim pixRegistrado As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.CODBARRA_IMAGEM) = True, "", itemCollectionNfTransicao.CODBARRA_IMAGEM))
                            ' The mapping matches the nf loop: pixRegistrado comes from
                            ' CODBARRA_IMAGEM and novaLinhaDigitavel from CODBARRA.
                            Dim pixDigitado As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.DVCODBARRA) = True, "", itemCollectionNfTransicao.DVCODBARRA))
                            Dim novaLinhaDigitavel As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.CODBARRA) = True, "", itemCollectionNfTransicao.CODBARRA))

                            Dim canceladaMesAno As String = IIf(IsDBNull(itemCollectionNfTransicao.CANCELADA_MESANO) = True, "", itemCollectionNfTransicao.CANCELADA_MESANO)
                            Dim canceladaNumNf As Double = IIf(IsDBNull(itemCollectionNfTransicao.CANCELADA_NUMNF) = True, 0, itemCollectionNfTransicao.CANCELADA_NUMNF)
                            Dim strDescClasse As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeCLASSE.DESCRICAO) = True, "", itemCollectionNfTransicao.entidadeCLASSE.DESCRICAO))
                            Dim periodoTeste As Boolean = CShort(IIf(IsDBNull(itemCollectionNfTransicao.PERIODO_TESTE) = True, 0, itemCollectionNfTransicao.PERIODO_TESTE)) = 1

                            Dim cgcEntidadeConsum As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeCONSUM.CPF_CNPJ) = True, "", itemCollectionNfTransicao.entidadeCONSUM.CPF_CNPJ))
                            Dim inscEntidadeConsum As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeCONSUM.INSC) = True, "", itemCollectionNfTransicao.entidadeCONSUM.INSC))
                            Dim rgEntidadeConsum As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeCONSUM.RG) = True, "", itemCollectionNfTransicao.entidadeCONSUM.RG))

                            Dim acAgencFaturamento As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.AGENC) = True, "", itemCollectionNfTransicao.entidadeUCFATURAMENTO.AGENC))
                            Dim acCcFaturamento As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.CC) = True, "", itemCollectionNfTransicao.entidadeUCFATURAMENTO.CC))

                            Dim clientNome As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeCONSUM.NOME) = True, "", itemCollectionNfTransicao.entidadeCONSUM.NOME))
                            Dim clientcidade As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.CIDADE) = True, "", itemCollectionNfTransicao.entidadeUCFATURAMENTO.CIDADE))
                            Dim clientDistrito As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.DISTRITO) = True, "", itemCollectionNfTransicao.entidadeUCFATURAMENTO.DISTRITO))
                            Dim clientBairro As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.BAIRRO) = True, "", itemCollectionNfTransicao.entidadeUCFATURAMENTO.BAIRRO))
                            Dim clientEndereco As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.END) = True, "", itemCollectionNfTransicao.entidadeUCFATURAMENTO.END))
                            Dim clientNumEnd As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.NUMERO) = True, "", itemCollectionNfTransicao.entidadeUCFATURAMENTO.NUMERO))
                            Dim clientComplEnd As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.COMPLEMENT) = True, "", itemCollectionNfTransicao.entidadeUCFATURAMENTO.COMPLEMENT))
                            Dim clientCep As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.CEP) = True, "", itemCollectionNfTransicao.entidadeUCFATURAMENTO.CEP))
                            Dim clientUf As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.UF) = True, "", itemCollectionNfTransicao.entidadeUCFATURAMENTO.UF))
                            Dim clientLote As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.LOTE) = True, "", itemCollectionNfTransicao.entidadeUCFATURAMENTO.LOTE))
                            Dim clientQuadra As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.QUADRA) = True, "", itemCollectionNfTransicao.entidadeUCFATURAMENTO.QUADRA))

                            Dim cityEntrega As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.CID_ENTREGA) = True, "", itemCollectionNfTransicao.entidadeUCFATURAMENTO.CID_ENTREGA))
                            Dim districtEntrega As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.DIS_ENTREGA) = True, "", itemCollectionNfTransicao.entidadeUCFATURAMENTO.DIS_ENTREGA))
                            Dim neighborhoodEntrega As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.BAI_ENTREGA) = True, "", itemCollectionNfTransicao.entidadeUCFATURAMENTO.BAI_ENTREGA))
                            Dim enderecoEntrega As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.END_ENTREGA) = True, "", itemCollectionNfTransicao.entidadeUCFATURAMENTO.END_ENTREGA))
                            Dim numEntrega As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.NUM_ENTREGA) = True, "", itemCollectionNfTransicao.entidadeUCFATURAMENTO.NUM_ENTREGA))
                            Dim complEntrega As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.COMPL_ENTREGA) = True, "", itemCollectionNfTransicao.entidadeUCFATURAMENTO.COMPL_ENTREGA))
                            Dim cepEntrega As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.CEP_ENTREGA) = True, "", itemCollectionNfTransicao.entidadeUCFATURAMENTO.CEP_ENTREGA))
                            Dim ufEntrega As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.UF_ENTREGA) = True, "", itemCollectionNfTransicao.entidadeUCFATURAMENTO.UF_ENTREGA))
                            Dim loteEntrega As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.LOT_ENTREGA) = True, "", itemCollectionNfTransicao.entidadeUCFATURAMENTO.LOT_ENTREGA))
                            Dim quadraEntrega As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.QUA_ENTREGA) = True, "", itemCollectionNfTransicao.entidadeUCFATURAMENTO.QUA_ENTREGA))

                            Dim unifGrupo As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.GRUPO) = True, "", itemCollectionNfTransicao.entidadeUCFATURAMENTO.GRUPO))
                            Dim intConstDemanda As Double = IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.CONST_KW_P) = True, "0", itemCollectionNfTransicao.entidadeUCFATURAMENTO.CONST_KW_P)
                            Dim intConstConsoFP As Double = IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.CONST_KWH_FP) = True, "0", itemCollectionNfTransicao.entidadeUCFATURAMENTO.CONST_KWH_FP)
                            Dim intConstConsoP As Double = IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.CONST_KWH_P) = True, "0", itemCollectionNfTransicao.entidadeUCFATURAMENTO.CONST_KWH_P)
                            Dim intConstKVarP As Double = IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.CONST_KVARH_P) = True, "0", itemCollectionNfTransicao.entidadeUCFATURAMENTO.CONST_KVARH_P)
                            Dim intConstKVarFP As Double = IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.CONST_KVARH_FP) = True, "0", itemCollectionNfTransicao.entidadeUCFATURAMENTO.CONST_KVARH_FP)
                            Dim intMedKW As String = IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.NUM) = True, "", itemCollectionNfTransicao.entidadeUCFATURAMENTO.NUM)

                            Dim microGeracao As Double = IIf(IsDBNull(itemCollectionNfTransicao.MICRO_GERACAO) = True, "0", itemCollectionNfTransicao.MICRO_GERACAO)

                            Dim intMedKVark As Double = IIf(IsDBNull(IIf(String.IsNullOrEmpty(itemCollectionNfTransicao.entidadeUCFATURAMENTO.MEDKVARK), "0", itemCollectionNfTransicao.entidadeUCFATURAMENTO.MEDKVARK)) = True, "0", IIf(String.IsNullOrEmpty(itemCollectionNfTransicao.entidadeUCFATURAMENTO.MEDKVARK), "0", itemCollectionNfTransicao.entidadeUCFATURAMENTO.MEDKVARK))
                            Dim intElet As Double = IIf(IsDBNull(IIf(String.IsNullOrEmpty(itemCollectionNfTransicao.entidadeUCFATURAMENTO.ELETR), "0", itemCollectionNfTransicao.entidadeUCFATURAMENTO.ELETR)) = True, "0", IIf(String.IsNullOrEmpty(itemCollectionNfTransicao.entidadeUCFATURAMENTO.ELETR), "0", itemCollectionNfTransicao.entidadeUCFATURAMENTO.ELETR))

                            ' Same rule as the nf loop for both contracted demands: the item value
                            ' first, then the UC register value when the item gives 0.
                            Dim dblDemContrP As Double = BuscaVlrItem(strItensServ, "0302010020")
                            Dim dblDemContrPAnterior As Double = BuscaVlrItem(strItensServ, "0302010030")
                            If dblDemContrP = 0 Then
                                dblDemContrP = IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.DEM_CONTR_PONTA) = True, "0", itemCollectionNfTransicao.entidadeUCFATURAMENTO.DEM_CONTR_PONTA)
                            End If


                            Dim dblDemContrFP As Double = BuscaVlrItem(strItensServ, "0302010024")
                            Dim dblDemContrFPAnterior As Double = BuscaVlrItem(strItensServ, "0302010034")

                            If dblDemContrFP = 0 Then
                                dblDemContrFP = IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.DEM_CONTR_FP) = True, "0", itemCollectionNfTransicao.entidadeUCFATURAMENTO.DEM_CONTR_FP)
                            End If

                            Dim intConstKVARh As Double = IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.CONST_KVARH) = True, "0", itemCollectionNfTransicao.entidadeUCFATURAMENTO.CONST_KVARH)
                            Dim intConstCons As Double = IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.CONST_CONSUMO) = True, "0", itemCollectionNfTransicao.entidadeUCFATURAMENTO.CONST_CONSUMO)
                            Dim intConstKWFP As Double = IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.CONST_KW_FP) = True, "0", itemCollectionNfTransicao.entidadeUCFATURAMENTO.CONST_KW_FP)

                            Dim dblDemContrato As Double = 0
                            If Mid(strTA, 3, 2) = "A4" Or Mid(strTA, 3, 2) = "AS" Then
                                dblDemContrato = BuscaVlrItem(strItensServ, "0302010016")
                            End If
                            If dblDemContrato = 0 Then
                                dblDemContrato = IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.DEMANDA_CONTR) = True, "0", itemCollectionNfTransicao.entidadeUCFATURAMENTO.DEMANDA_CONTR)
                            End If
                            Dim intSequencia As Integer = Convert.ToInt32(Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.SEQUENCIA) = True, "0", itemCollectionNfTransicao.entidadeUCFATURAMENTO.SEQUENCIA)))
                            Dim intCarga As Double = IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.CARGA) = True, "0", itemCollectionNfTransicao.entidadeUCFATURAMENTO.CARGA)
                            Dim intFinal As Double = IIf(IsDBNull(itemCollectionNfTransicao.entidadeUCFATURAMENTO.FINAL) = True, "0", itemCollectionNfTransicao.entidadeUCFATURAMENTO.FINAL)
                            ' Same scaling as the nf branch: 0.05 becomes PERDA 5.
                            If intFinal <> 0 Then
                                intFinal = intFinal * 100
                            End If

                            Dim consumidor As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeCONSUM.NOME) = True, "", itemCollectionNfTransicao.entidadeCONSUM.NOME))
                            Dim consumidorCEP As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeCONSUM.CEP) = True, "", itemCollectionNfTransicao.entidadeCONSUM.CEP))
                            Dim consumidorUF As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeCONSUM.UF) = True, "", itemCollectionNfTransicao.entidadeCONSUM.UF))
                            Dim consumidorCPF_CNPJ As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeCONSUM.CGC) = True, "", itemCollectionNfTransicao.entidadeCONSUM.CGC))
                            Dim consumidorIE As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeCONSUM.INSC) = True, "", itemCollectionNfTransicao.entidadeCONSUM.INSC))
                            Dim consumidorRG As String = Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeCONSUM.RG) = True, "", itemCollectionNfTransicao.entidadeCONSUM.RG))
                            Dim intMatricula As Integer = CInt(Trim(IIf(IsDBNull(itemCollectionNfTransicao.entidadeCONSUM.MATRICULA) = True, 0, itemCollectionNfTransicao.entidadeCONSUM.MATRICULA)))

                            Dim intFaturaFinal As Integer = CInt(Trim(IIf(IsDBNull(itemCollectionNfTransicao.FATURA_FINAL) = True, 0, itemCollectionNfTransicao.FATURA_FINAL)))

                            'LEITURAS REATIVAS
                            'PONTA - REATIVO
                            Dim dblLeitAnteriorRespKVArh As Double = BuscaVlrItem(strItensServ, "0302040015")
                            Dim dblLeitAtualRespKVArh As Double = BuscaVlrItem(strItensServ, "0302040016")
                            'FORA-PONTA REATIVO
                            Dim dblLeitAnteriorRespKVArhFP As Double = BuscaVlrItem(strItensServ, "0302040017")
                            Dim dblLeitAtualRespKVArhFP As Double = BuscaVlrItem(strItensServ, "0302040018")

                            'DEMANDA 
                            Dim dblLeitAnteriorRespKW As Double = BuscaVlrItem(strItensServ, "0302040011")
                            Dim dblLeitAtualRespKW As Double = BuscaVlrItem(strItensServ, "0302040012")
                            Dim dblLeitAnteriorRespKWfp As Double = BuscaVlrItem(strItensServ, "0302040013")
                            Dim dblLeitAtualRespKWfp As Double = BuscaVlrItem(strItensServ, "0302040014")

                            'CONSUMO 
                            Dim dblLeitAnteriorRespKWh As Double = BuscaVlrItem(strItensServ, "0302040007")
                            Dim dblLeitAtualRespKWh As Double = BuscaVlrItem(strItensServ, "0302040008")
                            Dim dblLeitAnteriorRespKWhFP As Double = BuscaVlrItem(strItensServ, "0302040009")
                            Dim dblLeitAtualRespKWhFP As Double = BuscaVlrItem(strItensServ, "0302040010")

                            'PONTA GERACAO
                            Dim dblLeitAnteriorRespGeracao As Double = BuscaVlrItem(strItensServ, "0302040021")
                            Dim dblLeitAtualRespGeracao As Double = BuscaVlrItem(strItensServ, "0302040022")
                            Dim dblLeitAnteriorRespGeracaoFP As Double = BuscaVlrItem(strItensServ, "0302040023")
                            Dim dblLeitAtualRespGeracaoFP As Double = BuscaVlrItem(strItensServ, "0302040024")

                            'CONSUMO GERACAO
                            Dim dblLeitAnteriorConsumoGeracao As Double = BuscaVlrItem(strItensServ, "0302040019")
                            Dim dblLeitAtualConsumoGeracao As Double = BuscaVlrItem(strItensServ, "0302040020")

                            Dim dblConsMedidoP As Double
                            Dim dblConsMedidoFP As Double

                            ' Same choice as the nf branch: new-layout codes only with chkNew,
                            ' otherwise the billed-consumption codes.
                            If strLocalProjeto.ToUpper = "API" Then
                                dblConsMedidoP = BuscaVlrItem(strItensServ, "0302010010")
                                dblConsMedidoFP = BuscaVlrItem(strItensServ, "0302010011")
                            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                                If Me.frmImpFaturas.chkNew.CheckState = CheckState.Checked Then
                                    dblConsMedidoP = BuscaVlrItem(strItensServ, "0302010045") ' - Load do kw atual - Nova Fatura
                                    dblConsMedidoFP = BuscaVlrItem(strItensServ, "0302010046") ' - Load do kw anterior - Nova Fatura
                                Else
                                    dblConsMedidoP = BuscaVlrItem(strItensServ, "0302010010")
                                    dblConsMedidoFP = BuscaVlrItem(strItensServ, "0302010011")
                                End If
                            End If
                            Dim dblConsFaturadoP As Double = BuscaVlrItem(strItensServ, "0302010010")
                            Dim dblConsFaturadoFP As Double = BuscaVlrItem(strItensServ, "0302010011")
                            Dim dblConsContratadoP As Double = BuscaVlrItem(strItensServ, "0302010047")
                            Dim dblConsContratadoFP As Double = BuscaVlrItem(strItensServ, "0302010048")
                            Dim dblConsumoP As Double = BuscaVlrItem(strItensServ, "0302010008")
                            Dim dblConsumoFP As Double = BuscaVlrItem(strItensServ, "0302010009")
                            Dim dblContratadoP As Double = BuscaVlrItem(strItensServ, "0302990044")
                            Dim dblKwhRevP As Double = BuscaVlrItem(strItensServ, "0302012010")
                            Dim dblKWhRevFP As Double = BuscaVlrItem(strItensServ, "0302012011")
                            Dim dblGKWhRevP As Double = BuscaVlrItem(strItensServ, "0302013010")
                            Dim dblGKWhRevFP As Double = BuscaVlrItem(strItensServ, "0302013011")
                            Dim dblKWhRecP As Double = 0
                            Dim dblKWhRecFP As Double = 0
                            Dim dblKWhEnviar As Double = 0
                            Dim dblKWhSaldo As Double = 0
                            Dim dblDemMedP As Double = BuscaVlrItem(strItensServ, "0302010019")
                            Dim dblDemMedFP As Double = BuscaVlrItem(strItensServ, "0302010023")
                            Dim dblDemFatP As Double = BuscaVlrItem(strItensServ, "0302010021")
                            Dim dblDemFatFP As Double = BuscaVlrItem(strItensServ, "0302010025")
                            Dim dblUltrapP As Double = BuscaVlrItem(strItensServ, "0302010022")
                            Dim dblUltrapFP As Double = BuscaVlrItem(strItensServ, "0302010026")
                            Dim dblKWMed As Double = BuscaVlrItem(strItensServ, "0302010015")
                            Dim dblKWFat As Double = BuscaVlrItem(strItensServ, "0302010017")
                            Dim dblKwUltrap As Double = BuscaVlrItem(strItensServ, "0302010018")
                            Dim dblKVarHF As Double = BuscaVlrItem(strItensServ, "0302030099")
                            Dim dblFERP As Double = BuscaVlrItem(strItensServ, "0302010013")
                            Dim dblFERFP As Double = BuscaVlrItem(strItensServ, "0302010014")
                            Dim dblKvarMed As Double = BuscaVlrItem(strItensServ, "0302010012")
                            Dim dblKVARP As Double = BuscaVlrItem(strItensServ, "0302010027")
                            Dim dblKVARfP As Double = BuscaVlrItem(strItensServ, "0302010028")

                            ' For the company sigla tested here, the ICMS base is always 0 in the
                            ' transition branch. Every other company reads it from the items.
                            Dim dblBaseICMS As Double
                            If gstrEmpresa_Sigla = "ALNETO" Then
                                dblBaseICMS = 0
                            Else
                                dblBaseICMS = BuscaVlrItem(strItensServ, "0302030001")
                            End If


                            ' Only the ICMS base depends on the sigla test. The rate and the value
                            ' are read from the items for every company.
                            Dim dblAliqICMS As Double = BuscaVlrItem(strItensServ, "0302030002")
                            Dim dblVlrICMS As Double = BuscaVlrItem(strItensServ, "0302030009")
                            Dim dblBaseICMS2 As Double = BuscaVlrItem(strItensServ, "0302030003")
                            Dim dblAliqICMS2 As Double = BuscaVlrItem(strItensServ, "0302030013")
                            Dim dblVlrICMS2 As Double = BuscaVlrItem(strItensServ, "0302030010")

                            Dim dblBasePIS As Double = BuscaVlrItem(strItensServ, "0302020033")
                            Dim dblAliqPIS As Double = BuscaVlrItem(strItensServ, "40PIS00001")
                            Dim dblVlrPIS As Double = BuscaVlrItem(strItensServ, "0302020029")
                            Dim dblBaseCofins As Double = BuscaVlrItem(strItensServ, "0302020034")
                            Dim dblAliqCofins As Double = BuscaVlrItem(strItensServ, "40COF00001")
                            Dim dblVlrCofins As Double = BuscaVlrItem(strItensServ, "0302020030")

                            'SUBSTITUICAO TRIBUTARIA
                            Dim dblBaseIcmsSt As Double = BuscaVlrItem(strItensServ, "0602010001")
                            Dim dblAliqIcmsSt As Double = BuscaVlrItem(strItensServ, "0601020001")
                            Dim dblVlrIcmsSt As Double = BuscaVlrItem(strItensServ, "0602020001")
                            Dim dblBasePisSt As Double = BuscaVlrItem(strItensServ, "0602010002")
                            Dim dblAliqPisSt As Double = BuscaVlrItem(strItensServ, "0601020002")
                            Dim dblVlrPisSt As Double = BuscaVlrItem(strItensServ, "0602020002")
                            Dim dblBaseCofinsSt As Double = BuscaVlrItem(strItensServ, "0602010003")
                            Dim dblAliqCofinsSt As Double = BuscaVlrItem(strItensServ, "0601020003")
                            Dim dblVlrCofinsSt As Double = BuscaVlrItem(strItensServ, "0602020003")
                            Dim dblVlrEnergiaSt As Double = BuscaVlrItem(strItensServ, "0601010001")
                            Dim dblVlrPrecoMedioSt As Double = BuscaVlrItem(strItensServ, "0601010005")
                            Dim dblVlrConsumoSt As Double = BuscaVlrItem(strItensServ, "0601010006")
                            Dim strRefSt As String = BuscaRefItem(strItensServ, "0601010004")

                            'Indicador Qualidade
                            Dim dblDecMeta As Double = BuscaVlrItem(strItensServ, "0302080101")
                            Dim dblFecMeta As Double = BuscaVlrItem(strItensServ, "0302080102")
                            Dim dblDicMeta As Double = BuscaVlrItem(strItensServ, "0302080103")
                            Dim dblFicMeta As Double = BuscaVlrItem(strItensServ, "0302080104")
                            Dim dblDmic As Double = BuscaVlrItem(strItensServ, "0302080105")
                            Dim dblDEC As Double = BuscaVlrItem(strItensServ, "0302080001")
                            Dim dblFEC As Double = BuscaVlrItem(strItensServ, "0302080002")
                            Dim dblDIC As Double = BuscaVlrItem(strItensServ, "0302080003")
                            Dim dblFIC As Double = BuscaVlrItem(strItensServ, "0302080004")
                            Dim dblDmicRea As Double = BuscaVlrItem(strItensServ, "0302080005")
                            Dim strRef As String = BuscaRefItem(strItensServ, "0302080099")

                            'DADOS RETENCAO
                            Dim dblRetPIS As Double = BuscaVlrItem(strItensServ, "9090000001")
                            Dim dblRetCofins As Double = BuscaVlrItem(strItensServ, "9090000002")
                            Dim dblRetCsll As Double = BuscaVlrItem(strItensServ, "9090000003")
                            Dim dblRetIrpjc As Double = BuscaVlrItem(strItensServ, "9090000004")
                            Dim dblRetIrpjd As Double = BuscaVlrItem(strItensServ, "9090000005")
                            Dim dblRetCsllD As Double = BuscaVlrItem(strItensServ, "9090000006")
                            Dim dblRetCofinsD As Double = BuscaVlrItem(strItensServ, "9090000007")
                            Dim dblRetPisD As Double = BuscaVlrItem(strItensServ, "9090000008")

                            'RETIRADO COMPOSICAO
                            Dim dblCompEnergia As Double = 0
                            Dim dblCompTransmissao As Double = 0
                            Dim dblCompDistribuicao As Double = 0
                            Dim dblCompEncargosSetoriais As Double = 0

                            'TA
                            Dim dblTaDemP As Double = BuscaVlrItem(strItensServ, "01" & Mid(strTA, 3, 2) & "012101")
                            Dim dblTaDemFP As Double = BuscaVlrItem(strItensServ, "01" & Mid(strTA, 3, 2) & "012102")
                            ' Same rule as the nf branch: A4 and AS read suffix 012102 for the
                            ' ponta overrun, the same key as TA_DEMFP. Others read 012103.
                            Dim dblTaUltraP As Double = BuscaVlrItem(strItensServ, IIf(Mid(strTA, 3, 2) <> "A4" And Mid(strTA, 3, 2) <> "AS", "01" & Mid(strTA, 3, 2) & "012103", "01" & Mid(strTA, 3, 2) & "012102"))
                            Dim dblTaUltraFP As Double = BuscaVlrItem(strItensServ, "01" & Mid(strTA, 3, 2) & "012104")
                            Dim dblTaConsP As Double = BuscaVlrItem(strItensServ, "01" & Mid(strTA, 3, 2) & "011101")
                            If dblTaConsP = 0 Then
                                dblTaConsP = BuscaVlrItem(strItensServ, "01" & Mid(strTA, 3, 2) & "011105")
                            End If
                            Dim dblTaConsFP As Double = BuscaVlrItem(strItensServ, "01" & Mid(strTA, 3, 2) & "011102")
                            If dblTaConsFP = 0 Then
                                dblTaConsFP = BuscaVlrItem(strItensServ, "01" & Mid(strTA, 3, 2) & "011106")
                            End If

                            ' The transition branch regenerates codes only when CODBARRA_IMAGEM is
                            ' empty, so a stored "0" is kept. It never computes CODHASH. Results
                            ' go to nftransicao through repositorioNfTransicao.
                            If pixRegistrado = "" Then

                                ' Same bank rule as the nf branch: empty maps to 0, and
                                ' non-numeric text aborts the run.
                                Dim bancoFatur As String = fRetornaBancoImpFat(If(BancoFaturCanal = "", 0, CLng(BancoFaturCanal)))

                                MontaCodBarras(dblNumNf, strAnoMes, dblValorLiq, istrZona, istrLivro, istrConta, pixRegistrado, pixDigitado, CStr(dataVenc), novaLinhaDigitavel, bancoFatur)

                                entidadeNfTransicao.CODBARRA = pixRegistrado
                                entidadeNfTransicao.DVCODBARRA = pixDigitado
                                entidadeNfTransicao.NUMNF = dblNumNf
                                entidadeNfTransicao.MESANO_REF = iintAnoMesRef
                                entidadeNfTransicao.CODBARRA_IMAGEM = novaLinhaDigitavel

                                repositorioNfTransicao.Update_CodBarras(entidadeNfTransicao)

                                ' Same swap as in the nf branch. Without it, invoices whose codes
                                ' were just generated would have CODBARRA and LINHADIGITAVEL
                                ' exchanged in the temporary row, compared with invoices whose
                                ' codes were already stored.
                                Dim varCodBarras As String = pixRegistrado
                                Dim varLinhaDigitavel As String = novaLinhaDigitavel
                                pixRegistrado = varLinhaDigitavel
                                novaLinhaDigitavel = varCodBarras

                            End If

                            Dim decursoPrazo As String = fRetornaDecursoPrazo(CLng(dblNumNf), strAnoMes)

                            'MENSAGEM CODIGO DE BARRAS
                            istrMsgFatura = fRetornaMensagem(istrAnoMes)
                            If Len(Trim(istrMsgFatura)) = 0 Or istrMsgFatura = "-1" Then
                                istrMsgFatura = ""
                            End If

                            ' Fields not assigned below keep whatever value et already held from a
                            ' previous invoice.
                            et.SEGVIA = aintSegVia
                            et.NOMEMAQUINA = istrUsuarioGeradorFatura
                            et.NUMNF = dblNumNf
                            et.CFOP = dblCFOP
                            ' Same rule as the nf branch: empty text becomes a single space.
                            et.ZONA = IIf(String.IsNullOrEmpty(istrZona) = True, " ", istrZona)
                            et.LIVRO = IIf(String.IsNullOrEmpty(istrLivro) = True, " ", istrLivro)
                            et.CONTA = IIf(String.IsNullOrEmpty(istrConta) = True, " ", istrConta)
                            et.ROTA = IIf(String.IsNullOrEmpty(rota) = True, " ", rota)
                            et.VALORTOT = dblValorTotal
                            et.VALORLIQ = dblValorLiq
                            et.CODCLAS = IIf(String.IsNullOrEmpty(codClas) = True, " ", codClas)
                            et.DATAVENC = VB6.Format(dataVenc, "yyyy-MM-dd")
                            et.BANCO_FATUR = IIf(String.IsNullOrEmpty(BancoFaturCanal) = True, " ", BancoFaturCanal)
                            et.MESANO = IIf(String.IsNullOrEmpty(strAnoMes) = True, " ", strAnoMes)
                            et.MESANOREF = iintAnoMesRef
                            ' ANOMES_FAT here is still the record's value. iintAnoMesFat is
                            ' replaced with the run month only after this row is written.
                            et.ANOMES_FAT = iintAnoMesFat
                            et.DATAAPR = VB6.Format(dataApr, "yyyy-MM-dd")
                            et.DATAEMISSAO = VB6.Format(dataEmi, "yyyy-MM-dd")
                            et.DATAPROXLEIT = VB6.Format(dataProx, "yyyy-MM-dd")
                            et.DATALEIT = VB6.Format(datapLeit, "yyyy-MM-dd")
                            et.DATALEITANT = VB6.Format(dataAnt, "yyyy-MM-dd")
                            et.FASE = IIf(String.IsNullOrEmpty(strFase) = True, " ", strFase)
                            et.TA = IIf(String.IsNullOrEmpty(strTA) = True, " ", strTA)
                            et.TENSAO = IIf(String.IsNullOrEmpty(strTensao) = True, " ", strTensao)
                            ' CODHASH is copied as stored. A blank stored hash reaches the row as
                            ' a single space.
                            et.CODHASH = IIf(String.IsNullOrEmpty(strCodHash) = True, " ", strCodHash)
                            et.CODBARRA = IIf(String.IsNullOrEmpty(pixRegistrado) = True, " ", pixRegistrado)
                            et.DVCODBARRA = IIf(String.IsNullOrEmpty(pixDigitado) = True, " ", pixDigitado)
                            et.LINHADIGITAVEL = IIf(String.IsNullOrEmpty(novaLinhaDigitavel) = True, " ", novaLinhaDigitavel)
                            et.DESCLASSE = IIf(String.IsNullOrEmpty(strDescClasse) = True, " ", strDescClasse)
                            ' FLGST is always empty for transition invoices, whatever the record
                            ' holds.
                            et.FLGST = ""
                            et.CANCELADA_MESANO = canceladaMesAno
                            et.CANCELADA_NUMNF = canceladaNumNf
                            et.CGC = IIf(String.IsNullOrEmpty(cgcEntidadeConsum) = True, " ", cgcEntidadeConsum)
                            et.INSC = IIf(String.IsNullOrEmpty(inscEntidadeConsum) = True, " ", inscEntidadeConsum)
                            et.RG = IIf(String.IsNullOrEmpty(rgEntidadeConsum) = True, " ", rgEntidadeConsum)
                            et.AGENC = IIf(String.IsNullOrEmpty(acAgencFaturamento) = True, " ", acAgencFaturamento)
                            et.CC = IIf(String.IsNullOrEmpty(acCcFaturamento) = True, " ", acCcFaturamento)
                            et.NOMECONS = IIf(String.IsNullOrEmpty(clientNome) = True, " ", clientNome)
                            et.CIDADE = IIf(String.IsNullOrEmpty(clientcidade) = True, " ", clientcidade)
                            et.DISTRITO = IIf(String.IsNullOrEmpty(clientDistrito) = True, " ", clientDistrito)
                            et.BAIRRO = IIf(String.IsNullOrEmpty(clientBairro) = True, " ", clientBairro)
                            et.END = IIf(String.IsNullOrEmpty(clientEndereco) = True, " ", clientEndereco)
                            et.NUMERO = IIf(String.IsNullOrEmpty(clientNumEnd) = True, " ", clientNumEnd)
                            et.COMPLEMENT = IIf(String.IsNullOrEmpty(clientComplEnd) = True, " ", clientComplEnd)
                            et.CEP = IIf(String.IsNullOrEmpty(clientCep) = True, " ", clientCep)
                            et.UF = IIf(String.IsNullOrEmpty(clientUf) = True, " ", clientUf)
                            et.QUADRA = IIf(String.IsNullOrEmpty(clientQuadra) = True, " ", clientQuadra)
                            et.LOTE = IIf(String.IsNullOrEmpty(clientLote) = True, " ", clientLote)
                            et.CID_ENTREGA = IIf(String.IsNullOrEmpty(cityEntrega) = True, " ", cityEntrega)
                            et.DIS_ENTREGA = IIf(String.IsNullOrEmpty(districtEntrega) = True, " ", districtEntrega)
                            et.BAI_ENTREGA = IIf(String.IsNullOrEmpty(neighborhoodEntrega) = True, " ", neighborhoodEntrega)
                            et.END_ENTREGA = IIf(String.IsNullOrEmpty(enderecoEntrega) = True, " ", enderecoEntrega)
                            et.NUM_ENTREGA = IIf(String.IsNullOrEmpty(numEntrega) = True, " ", numEntrega)
                            et.COMPL_ENTREGA = IIf(String.IsNullOrEmpty(complEntrega) = True, " ", complEntrega)
                            et.CEP_ENTREGA = IIf(String.IsNullOrEmpty(cepEntrega) = True, " ", cepEntrega)
                            et.UF_ENTREGA = IIf(String.IsNullOrEmpty(ufEntrega) = True, " ", ufEntrega)
                            et.QUA_ENTREGA = IIf(String.IsNullOrEmpty(quadraEntrega) = True, " ", quadraEntrega)
                            et.LOT_ENTREGA = IIf(String.IsNullOrEmpty(loteEntrega) = True, " ", loteEntrega)
                            et.GRUPO = IIf(String.IsNullOrEmpty(unifGrupo) = True, " ", unifGrupo)
                            et.CONST_DEMANDA = intConstDemanda
                            et.CONST_CONS_FP = intConstConsoFP
                            et.CONST_CONS_P = intConstConsoP
                            et.CONST_KVARH_P = intConstKVarP
                            et.CONST_KVARH_FP = intConstKVarFP
                            et.MEDKW = intMedKW
                            et.MEDKVARK = intMedKVark
                            et.ELETR = intElet
                            et.DEMCONTRP = dblDemContrP
                            et.DEMCONTRFP = dblDemContrFP
                            et.DEMCONTRPANTERIOR = dblDemContrPAnterior
                            et.DEMCONTRFPANTERIOR = dblDemContrFPAnterior
                            et.PERIODO_TESTE = IIf(periodoTeste = True, 1, 0)
                            et.CONST_KVARH = intConstKVARh
                            et.CONST_KW = intConstDemanda
                            et.CONST_KWH = intConstCons
                            et.CONST_DEMANDA_FP = intConstKWFP
                            et.KW_CONT = dblDemContrato
                            et.CARGA = intCarga
                            et.PERDA = intFinal
                            et.REFCONS = IIf(String.IsNullOrEmpty(consumidor) = True, " ", consumidor)


                            ' As in the nf branch, the generic and ponta reading fields carry the
                            ' same ponta values.
                            et.LEIT_KVARH_ANT = dblLeitAnteriorRespKVArh
                            et.LEIT_KVARH_ATUAL = dblLeitAtualRespKVArh
                            et.LEITANT_KVARH_P = dblLeitAnteriorRespKVArh
                            et.LEIT_KVARH_P = dblLeitAtualRespKVArh
                            et.LEITANT_KVARH_FP = dblLeitAnteriorRespKVArhFP
                            et.LEIT_KVARH_FP = dblLeitAtualRespKVArhFP
                            et.LEIT_KW_ANT = dblLeitAnteriorRespKW
                            et.LEIT_KW_ATUAL = dblLeitAtualRespKW
                            et.LEITANT_KW_P = dblLeitAnteriorRespKW
                            et.LEIT_KW_P = dblLeitAtualRespKW
                            et.LEITANT_KW_FP = dblLeitAnteriorRespKWfp
                            et.LEIT_KW_FP = dblLeitAtualRespKWfp
                            et.LEIT_KWH_ANT = dblLeitAnteriorRespKWh
                            et.LEIT_KWH_ATUAL = dblLeitAtualRespKWh
                            et.LEITANT_KWH_P = dblLeitAnteriorRespKWh
                            et.LEIT_KWH_P = dblLeitAtualRespKWh
                            et.LEITANT_KWH_FP = dblLeitAnteriorRespKWhFP
                            et.LEIT_KWH_FP = dblLeitAtualRespKWhFP

                            et.LEITANT_REVERSO_P = dblLeitAnteriorRespGeracao
                            et.LEIT_REVERSO_P = dblLeitAtualRespGeracao
                            et.LEITANT_REVERSO_FP = dblLeitAnteriorRespGeracaoFP
                            et.LEIT_REVERSO_FP = dblLeitAtualRespGeracaoFP
                            et.MICRO_GERACAO = microGeracao

                            et.LEITANT_KWH_RES = dblLeitAnteriorConsumoGeracao
                            et.LEIT_KWH_RES = dblLeitAtualConsumoGeracao

                            et.CONSMEDIDOP = dblConsMedidoP
                            et.CONSMEDIDOFP = dblConsMedidoFP
                            et.CONSFATURADOP = dblConsFaturadoP
                            et.CONSFATURADOFP = dblConsFaturadoFP
                            et.CONSCONTRP = dblConsContratadoP
                            et.CONSCONTRFP = dblConsContratadoFP
                            et.KWH_MED = dblConsumoP
                            et.KWH_FAT = dblConsumoFP
                            et.CONSRESERVADO = dblContratadoP
                            et.KWH_REVERSO_P = dblKwhRevP
                            et.KWH_REVERSO_FP = dblKWhRevFP
                            et.KWH_REVERSO_RES_P = dblGKWhRevP
                            et.KWH_REVERSO_RES_FP = dblGKWhRevFP
                            et.KWH_REVERSO_REC_P = dblKWhRecP
                            et.KWH_REVERSO_REC_FP = dblKWhRecFP
                            et.KWH_ENVIADO = dblKWhEnviar
                            et.KWH_SALDO = dblKWhSaldo
                            et.DEMMEDIDAP = dblDemMedP
                            et.DEMMEDIDAFP = dblDemMedFP
                            et.DEMFATURP = dblDemFatP
                            et.DEMFATURFP = dblDemFatFP
                            et.ULTRAP = dblUltrapP
                            et.ULTRAFP = dblUltrapFP
                            et.KW_MED = dblKWMed
                            et.KW_FAT = dblKWFat
                            et.KW_ULTRA = dblKwUltrap
                            et.KVARH_FPOT = dblKVarHF
                            et.FER_P = dblFERP
                            et.FER_FP = dblFERFP
                            et.KVARH_MED = dblKvarMed
                            et.LEIT_KVAR_P = dblKVARP
                            et.LEIT_KVAR_FP = dblKVARfP
                            et.BASE_ICMS = dblBaseICMS
                            et.ALIQ_ICMS = dblAliqICMS
                            et.VLR_ICMS = dblVlrICMS
                            et.BASE_ICMS2 = dblBaseICMS2
                            et.ALIQ_ICMS2 = dblAliqICMS2
                            et.VLR_ICMS2 = dblVlrICMS2
                            et.BASEPIS = dblBasePIS
                            et.ALIQPIS = dblAliqPIS
                            et.VLRPIS = dblVlrPIS
                            et.BASECOFINS = dblBaseCofins
                            et.ALIQCOFINS = dblAliqCofins
                            et.VLRCOFINS = dblVlrCofins
                            'SUBSTITUICAO TRIBUTARIA
                            et.BASE_ICMS_ST = dblBaseIcmsSt
                            et.ALIQ_ICMS_ST = dblAliqIcmsSt
                            et.VLR_ICMS_ST = dblVlrIcmsSt
                            et.BASEPIS_ST = dblBasePisSt
                            et.ALIQPIS_ST = dblAliqPisSt
                            et.VLRPIS_ST = dblVlrPisSt
                            et.BASECOFINS_ST = dblBaseCofinsSt
                            et.ALIQCOFINS_ST = dblAliqCofinsSt
                            et.VLRCOFINS_ST = dblVlrCofinsSt
                            et.VLRENERGIA_ST = dblVlrEnergiaSt
                            et.VLRPCMEDIO_ST = dblVlrPrecoMedioSt
                            et.VLRCONSUMO_ST = dblVlrConsumoSt
                            et.REFERENCIA_ST = IIf(String.IsNullOrEmpty(strRefSt) = True, " ", strRefSt)
                            'INDICACOR DE QUALIDADE
                            et.DEC_META = dblDecMeta
                            et.FEC_META = dblFecMeta
                            et.DIC_META = dblDicMeta
                            et.FIC_META = dblFicMeta
                            et.DMIC = dblDmic
                            et.DEC_REA = dblDEC
                            et.FEC_REA = dblFEC
                            et.DIC_REA = dblDIC
                            et.FIC_REA = dblFIC
                            et.DMIC_REA = dblDmicRea
                            et.REFINDICADOR = IIf(String.IsNullOrEmpty(strRef) = True, " ", strRef)
                            et.RET_PIS = dblRetPIS
                            et.RET_COFINS = dblRetCofins
                            et.RET_CSLL = dblRetCsll
                            et.RET_IRPJC = dblRetIrpjc
                            et.RET_IRPJD = dblRetIrpjd
                            et.RET_CSLLD = dblRetCsllD
                            et.RET_COFINSD = dblRetCofinsD
                            et.RET_PISD = dblRetPisD


                            'COMPOSIÇÃO DA TARIFA
                            et.COMP_ENERGIA = dblCompEnergia
                            et.COMP_TRANSMISSAO = dblCompTransmissao
                            et.COMP_DISTRIBUICAO = dblCompDistribuicao
                            et.COMP_ENCARGOS_SETORIAIS = dblCompEncargosSetoriais

                            'TA
                            et.TA_DEMP = dblTaDemP
                            et.TA_DEMFP = dblTaDemFP
                            et.TA_ULTRAP = dblTaUltraP
                            et.TA_ULTRAFP = dblTaUltraFP
                            et.TA_CONSP = dblTaConsP
                            et.TA_CONSFP = dblTaConsFP

                            'MENSAGEM
                            et.MENSAGEM_BANDEIRA = IIf(String.IsNullOrEmpty(strMensagemBandeira) = True, " ", strMensagemBandeira)
                            et.BANDEIRA = intCodBandeira
                            If strLocalProjeto.ToUpper = "API" Then
                                et.FRENTEVERSO = 0
                            ElseIf strLocalProjeto.ToUpper = "FORM" Then
                                et.FRENTEVERSO = IIf(Me.frmImpFaturas.chkFrenteVerso.CheckState = CheckState.Checked, 1, 0)
                            End If
                            et.LIVRE_VERDE = intLivreVerde
                            et.PARC_CATIVO = intParcialCativo
                            et.MENSAGEM = IIf(String.IsNullOrEmpty(strMsgIndividual) = True, " ", strMsgIndividual)
                            et.ITENSIMP = IIf(String.IsNullOrEmpty(strItensImp) = True, " ", strItensImp)
                            et.SEQUENCIA = intSequencia
                            et.MATRICULA = intMatricula
                            et.DECURSOPRAZO = Trim(decursoPrazo)

                            'INSERE TABELA TEMPTFATURAA
                            lInsert(et)

                            ' blnMontagemSelecao is True here and False in the nf branch.
                            Dim blnMontagemSelecao As Boolean = True

                            lMontarCodBarrasEPixGrupoA(et, blnMontagemSelecao)

                            ' Same order as in the nf branch: insert and barcode/PIX step with the
                            ' full CPF/CNPJ, then mask and update.
                            et.CGC = lEsconderNumerosCpfCnpj(IIf(String.IsNullOrEmpty(cgcEntidadeConsum) = True, " ", cgcEntidadeConsum))
                            lUpdate_1(et)

                            ' Same rule as the nf branch: aintSegVia 4 writes no history rows.
                            If aintSegVia <> 4 Then
                                et2.NUMNF = IIf(String.IsNullOrEmpty(Convert.ToString(dblNumNf)) = True, " ", dblNumNf)
                                et2.MESANO1 = IIf(String.IsNullOrEmpty(strAnoMes) = True, " ", strAnoMes)
                                ' Same layout as the nf branch: MESANO2 to MESANO6 hold zona,
                                ' livro, conta, table name and run key.
                                et2.MESANO2 = IIf(String.IsNullOrEmpty(istrZona) = True, " ", istrZona)
                                et2.MESANO3 = IIf(String.IsNullOrEmpty(istrLivro) = True, " ", istrLivro)
                                et2.MESANO4 = IIf(String.IsNullOrEmpty(istrConta) = True, " ", istrConta)
                                et2.MESANO5 = IIf(String.IsNullOrEmpty(istrTabela) = True, " ", istrTabela)
                                et2.MESANO6 = istrUsuarioGeradorFatura

                                rp2.Execute(et2)

                                et4.NUMNF = IIf(String.IsNullOrEmpty(Convert.ToString(dblNumNf)) = True, " ", dblNumNf)
                                et4.MESANO1 = IIf(String.IsNullOrEmpty(strAnoMes) = True, " ", strAnoMes)
                                et4.MESANO2 = IIf(String.IsNullOrEmpty(istrZona) = True, " ", istrZona)
                                et4.MESANO3 = IIf(String.IsNullOrEmpty(istrLivro) = True, " ", istrLivro)
                                et4.MESANO4 = IIf(String.IsNullOrEmpty(istrConta) = True, " ", istrConta)
                                et4.MESANO5 = IIf(String.IsNullOrEmpty(istrTabela) = True, " ", istrTabela)
                                et4.MESANO6 = istrUsuarioGeradorFatura
                                rp4.Execute(et4)
                            End If

                            If strLocalProjeto.ToUpper = "FORM" Then
                                BarraProgresso(Me.frmImpFaturas.ProgressBar, Me.frmImpFaturas.lblPerc, Me.frmImpFaturas.lblInfo, 1, 0, "")
                            End If

                            ' Replaces the record's ANOMES_FAT with the run month as yyyyMM
                            ' ("03/2024" gives 202403) for VerificaCriaTempItemFatura, which only
                            ' this branch calls.
                            iintAnoMesFat = CInt(Convert.ToDateTime("01/" & strAnoMes).ToString("yyyyMM"))

                            'grava en temp de fatura grupo A 

                            VerificaCriaTempItemFatura(strLocalProjeto, dblNumNf, strAnoMes, iintAnoMesFat, "A")

                        Next

                        ' The closing steps match the nf loop: one lUpdate unless aintSegVia is 4,
                        ' then, in FORM, layout choice, output and lDeleteTempAll.
                        If aintSegVia <> 4 Then
                            If strLocalProjeto.ToUpper = "FORM" Then
                                Me.frmImpFaturas.lblInfo.Text = "Processando faturas pendentes..."
                                Me.frmImpFaturas.lblInfo.Refresh()
                            End If
                            ' As in the nf branch, et still carries the last invoice's fields
                            ' apart from MESANO and NOMEMAQUINA.
                            et.MESANO = istrAnoMes
                            et.NOMEMAQUINA = istrUsuarioGeradorFatura
                            lUpdate(et)
                        End If

                        If strLocalProjeto.ToUpper = "FORM" Then
                            Dim strRptFatura As String = String.Empty
                            ' Same as the nf branch: with chkNew, only the company sigla decides
                            ' the layout.
                            If Me.frmImpFaturas.chkNew.CheckState = CheckState.Checked Then
                                If UCase(gstrEmpresa_Sigla) = "PRIBENIA" Then
                                    strRptFatura = "rptFaturaPribeniaGrupoAHNovo"
                                Else
                                    strRptFatura = "rptFaturaPritavexGrupoAHNovo"
                                End If
                            Else
                                If aintSegVia <> 4 And Me.frmImpFaturas.chkFatComplementar.CheckState = CheckState.Unchecked Then
                                    ' Same precedence as in the nf branch: low-income, then
                                    ' high-voltage, then AS, then A4, with later checks
                                    ' overwriting earlier ones. The flags again come from any
                                    ' invoice in the batch.
                                    If astrClasses(0) = 1 Then
                                        ' Unlike the nf loop, the A4 case here gives the sigla
                                        ' compared the plain AH layout name instead of the Novo
                                        ' one.
                                        If UCase(gstrEmpresa_Sigla) = "PRIBENIA" Then
                                            strRptFatura = "rptFaturaPribeniaGrupoAH"
                                        Else
                                            strRptFatura = "rptFaturaPritavexGrupoAC" 'Liguação para normal com concessionária
                                        End If
                                    End If

                                    If astrClasses(3) = 1 Then
                                        strRptFatura = "rptFaturaPritavexGrupoAS" 'Liguação para normal com concessionária
                                    End If

                                    If astrClasses(1) = 1 Then
                                        If UCase(gstrEmpresa_Sigla) = "PRIBENIA" Then
                                            strRptFatura = "rptFaturaPribeniaGrupoAH"
                                        Else
                                            strRptFatura = "rptFaturaPritavexGrupoAH" 'Liguação Alta Tensão
                                        End If

                                    End If

                                    If astrClasses(2) = 1 Then
                                        strRptFatura = "rptFaturaPritavexGrupoAPP" 'Liguação Baixa Renda
                                    End If
                                ElseIf aintSegVia = 4 Or Me.frmImpFaturas.chkFatComplementar.CheckState = CheckState.Checked Then
                                    strRptFatura = "rptFaturaPritavexGrupo_Complementar"
                                End If
                            End If

                            ' Same override as the nf branch: back page only for a normal run
                            ' without front-and-back.
                            If Me.frmImpFaturas.chkFrenteVerso.CheckState = CheckState.Unchecked Then
                                If aintSegVia = 0 Then
                                    If Me.frmImpFaturas.chkVerso.CheckState = CheckState.Checked Then
                                        strRptFatura = "rptFaturaPritavexGrupoAVerso" 'VERSO DA PRIMEIRA FATURA
                                    End If
                                End If
                            End If

                            ' Same output priority as the nf branch: e-mail, then individual PDF,
                            ' then lPrint with the PDF flag from sCaminho.
                            If Me.frmImpFaturas.chkEnviarFaturaEmail.CheckState = CheckState.Checked Then
                                'IMPRIME EMAIL
                                Me.frmImpFaturas.lPrintEmail(strRptFatura)
                            Else
                                If Me.frmImpFaturas.chkFaturaIndividualPDF.CheckState = CheckState.Checked Then
                                    Me.frmImpFaturas.lPrintIndividual(strRptFatura)
                                Else
                                    Me.frmImpFaturas.lPrint(strRptFatura, IIf(Me.frmImpFaturas.sCaminhoPDF = "", False, True))
                                End If
                            End If
                            ' Temporary rows under this run's key are removed after output. In the
                            ' API path they are left for the caller.
                            lDeleteTempAll(istrUsuarioGeradorFatura)
                        End If
                    Else
                        ' An empty transition result also shows a message box in either mode.
                        MessageBox.Show("Não foi encontrado nenhuma fatura!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End If

        Catch ex As Exception
            ' Every error ends here. Temporary rows under the current istrUsuarioGeradorFatura are
            ' removed. In the API path the exception is then passed on to the caller; otherwise a
            ' message box is shown.
            lDeleteTempAll(istrUsuarioGeradorFatura)
            ' Throw with no operand rethrows the caught exception with its original stack trace,
            ' so the API caller sees the first failure.
            If strLocalProjeto.ToUpper = "API" Then
                Throw
            End If
            ' Inside a VB Catch block, Err.Description holds the caught exception's message, so
            ' the dialog shows the same text as ex.Message.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GeraFaturaGrupoA" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Returns valor unchanged. Nothing and empty text pass. Any other non-numeric text throws
    ''' ArgumentException naming the value, which the Catch of GeraFaturaGrupoA turns into a message
    ''' box, or passes on to the caller in API mode.
    ''' </summary>
    Private Shared Function lValidaNumerico(valor As String) As String
        ' AndAlso stops before IsNumeric when valor is empty or Nothing. IsNumeric accepts text
        ' such as "-3", so signed values pass unchanged.
        If Not String.IsNullOrEmpty(valor) AndAlso Not IsNumeric(valor) Then
            Throw New ArgumentException("Valor não numérico: " & valor)
        End If
        ' The value is returned exactly as given, with no trimming or padding: "001" stays "001"
        ' and "1" stays "1".
        Return valor
    End Function

End Class
