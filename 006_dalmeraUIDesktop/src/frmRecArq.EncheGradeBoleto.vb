' Loads a fixed-width return file into the mfgDados grid, adding one grid row per U line and
' keeping running count, amount and charge totals in the txtEf boxes. The 14th character of each
' line selects its role. A T line stores invoice number, due date and related fields in
' procedure-level variables that persist across iterations. The next U line combines them with its
' own payment fields, looks up zona, livro, conta and mesano in the database, and appends the row.
' The chkRemessaAntiga box switches between two field layouts and two lookup queries, and the
' form-level dt, objAtualizaBancoDados and repositorioAtualizaBancoDados are reused for every
' query.
Imports MetroFramework
Imports MSFlexGridLib
Imports dalmera.DOMINIO
Imports dalmera.UTIL
Imports dalmera.FACADE
Imports System.Data.SqlClient
Imports System.Security
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmRecArq
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' alngTotLin is the exact number of lines the loop reads. The result is bResult when the loop
    ''' completes, and the Boolean default when an exception is caught.
    ''' </summary>
    Private Function EncheGradeBoleto(ByVal alngTotLin As Integer) As Boolean

        Dim objTabtipoCli As TabtipoCli
        Dim intConta As Long
        ' strNumNf is a Double despite its prefix, so Val("000000000012345") stores 12345, and
        ' that plain number is what goes into the SQL text and the grid.
        Dim strNumNF As Double
        Dim strNumNfFrm As String
        Dim strConta, strLivro, strZona, strMesano As String
        Dim dtmVencimento As Date
        Dim strVencimentoFrm As String
        Dim strVencimento As String
        Dim dblValorCobrado, dblValorNota, dblJuros, dblMulta As Double
        Dim i, c, intConsRegFrm As Integer
        Dim strConsRegFrm As String
        Dim strReg, strCodTran, strConsReg, strCodMovi, strCodVari, strNossoNum, strAgencia, strConvenio As String
        Dim strNomeConsumidor As String
        Dim strCodigoEmpresa, strAnoMesAutenticacao As String
        Dim strPrevLeit, strCodLeit, strSeqEntrLeit, strClassProp As String
        Dim strCodEntrLeit, strQte, strCodGrupo, strMsg, strNomeProp, strTipoServico As String
        Dim strLeitAnt, strLeitAtu As String
        Dim strCodTarifa, strAutenticaEntr, strLote, strQtdFolhas, strChaveConstante As String
        Dim lngQtd As Double
        Dim strTempo, strTempoFrm As String
        Dim strDtAtu, strDtEntrLeit, strHora, strTipoRepar As String
        Dim dtmDtAtu, dtmDtPrevLeit, dtmEntrLeit As Date
        Dim strRedu, strAumen, strDescTarifa, strAdic, strChaveConsumo As String
        Dim increg As Integer
        Dim strNumMedid As String
        Dim strQtdMeses As String
        Dim strNumNfCodBarraCobInadimp, strMesAnoCodBarraCobInadimp As String
        Dim dblValTotalBaseCodBarraCobInadimp As Double
        Dim strMesAnoExibCodBarraCobInadimp As String
        Dim dblValTotalBaseCorrigCodBarraCobInadimp As Double
        Dim strNumNfDb As Double
        Dim lngTotLin As Integer
        Dim alngQtdRegImp As Integer
        Dim strValorTotalFrm As String
        Dim strConsRegDb, strContaDb As String
        Dim strTipoMsgFatu As String
        Dim strPosDados As String
        Dim bResult As Boolean = False
        Dim blnErroEncheGradeBoleto As Boolean
        Dim strSQLUcFatu As String
        Dim strNumNfDbStr As String
        Dim strL As String
        Dim strC As String
        Dim strF As String
        Dim strM As String
        Dim strMesAnoRef As String
        Dim strMensagemCota As String
        Dim strAgencEconoCota As String
        Dim strCodBarrasE As String
        Dim strStatusProcessamento As String
        Dim blnPrazo As Boolean
        Dim iQtdeDias As Integer
        Dim CodEmpr As String
        Dim strCodRec As String
        Dim strSQLDadosCli As String = ""
        Dim dtDadosCli As DataTable
        Dim strPercISS As String
        Dim strPercIR As String
        Dim strPercIRInadimp As String
        Dim rowDadosCli As DataRow
        Dim sMensagemtemplate As String
        Dim sInicioMensagem As String
        Dim sFimMensagem As String
        Dim sMensagemSomenteLeitura As String
        Dim sTamMensagem As String
        Dim saux As String
        Dim iPosicao As Integer
        Dim sMensagem As String
        Dim sMensagemTemp As String
        Dim sSubstituirTermo As String
        Dim objAux As Object

        Dim strNumNfOriginal As String

        ' These form-level flags are cleared on every call, before the file is opened.
        iblnTransicao = False
        iblnCancelada = False

        Try

            zeraFrames()

            ' The progress helper is called here with 0 and alngTotLin, inside the loop with 1
            ' once per line, and after the loop with 2. The total passed here should therefore
            ' match the loop count.
            Call moduleGlobal.BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, alngTotLin, " (Leitura do Arquivo)")

            ' File number 1 is hard-coded here and in every LineInput and FileClose below; all
            ' of them must change together.
            FileOpen(1, txtArq.Text, OpenMode.Input)

            ' The loop trusts alngTotLin. If the file has fewer lines, LineInput reaches end of
            ' file and throws, and the Catch block closes the file and shows the error. Lines
            ' beyond the count are never read.
            For c = 0 To alngTotLin - 1
                Call moduleGlobal.BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " (Leitura do Arquivo)")
                If (c = 2673) Or (c = 23257) Then
                    c = c '2673,23257
                End If
                ' LineInput reads one whole line per call, commas and quotes included, so each
                ' record is one read.
                strReg = LineInput(1)
                ' Mid is 1-based, so this is the 14th character. Only T and U lines are handled;
                ' every other line is skipped, apart from the header date read below.
                strTipoMsgFatu = Mid(strReg, 14, 1)

                ' The first line doubles as the header. Its eight characters from position 144 are
                ' taken as DDMMYYYY and rebuilt as YYYY-MM-DD by reordering the year, month and
                ' day slices.
                If c = 0 Then
                    strAnoMesAutenticacao = Mid(strReg, 144, 8)
                    strAnoMesAutenticacao = Mid(strAnoMesAutenticacao, 5, 4) & "-" & Mid(strAnoMesAutenticacao, 3, 2) & "-" & Mid(strAnoMesAutenticacao, 1, 2)
                End If

                ' Checked selects the older layout, which trims the name field, reads an owner
                ' name, falls back to the T line amount, and also searches nfTransicao. Unchecked
                ' instead adds a due-date filter to the lookup.
                If chkRemessaAntiga.Checked Then

                    If strTipoMsgFatu = "T" Then

                        ' A U line before any T line sees uninitialized values, because these
                        ' variables are only set here and carried forward to the next U line.
                        strNumNfOriginal = Mid(strReg, 40, 7)
                        strNomeConsumidor = Mid(strReg, 106, 25)
                        ' Only the last seven characters of the 25-character field are kept.
                        strNomeConsumidor = Strings.Right(strNomeConsumidor, 7)
                        '59 - 15
                        strNumNf = Val(Mid(strReg, 59, 15))
                        '82 - 15
                        dblValorNota = CDbl(Mid(strReg, 82, 15)) / 100
                        strConsRegFrm = Trim(Mid(strReg, 100, 5))
                        strNomeProp = Trim(Mid(strReg, 149, 39))
                        ' Positions 74-81 hold the due date as DDMMYYYY. It is rebuilt twice: as
                        ' YYYY-MM-DD for grid column 0 and the deadline check, and as DD/MM/YYYY
                        ' for CDate.
                        strVencimentoFrm = Trim(Mid(strReg, 74, 8))
                        strVencimentoFrm = Mid(strVencimentoFrm, 5, 4) & "-" & Mid(strVencimentoFrm, 3, 2) & "-" & Mid(strVencimentoFrm, 1, 2)

                        strVencimento = Trim(Mid(strReg, 74, 8))
                        strVencimento = Mid(strVencimento, 1, 2) & "/" & Mid(strVencimento, 3, 2) & "/" & Mid(strVencimento, 5, 4)

                        ' IsDate and CDate read DD/MM/YYYY using the current culture. Text that is
                        ' not a date there falls back to the fixed default date instead of
                        ' throwing.
                        dtmVencimento = CDate(IIf(IsDate(strVencimento), strVencimento, "01/01/1900"))


                        ' A blank field becomes 0, so the CDbl below does not throw on empty text.
                        ' The number is later shown in column 9 with its ArCodToDescri
                        ' description.
                        strNumNfCodBarraCobInadimp = Trim(Mid(strReg, 214, 10))

                        If Trim(strNumNfCodBarraCobInadimp) = "" Then
                            strNumNfCodBarraCobInadimp = 0
                        End If

                        strNumNfDb = CDbl(strNumNfCodBarraCobInadimp)

                    ElseIf strTipoMsgFatu = "U" Then

                        ' This two-character code is shown in column 8 with its DbCodToDescri
                        ' description, unless the deadline check flags the row.
                        strConsReg = Trim(Mid(strReg, 16, 2))
                        strNumNfFrm = Trim(Mid(strReg, 31, 14))
                        ' Blank charges give 0. Otherwise Val reads the leading digits and the
                        ' division by 100 applies two implied decimals, so 0000012345 gives
                        ' 123.45.
                        dblJuros = CDbl(Val(IIf(Len(Trim(Mid(strReg, 119, 10))) = 0, 0, Mid(strReg, 119, 10))) / 100)
                        strMsg = UCase(Trim(Mid(strReg, 70, 70)))
                        strCodGrupo = Trim(Mid(strReg, 140, 10))
                        ' The zero-based line index becomes the row's sequence shown in column 13.
                        strSeqEntrLeit = CStr(c)
                        ' Positions 146-153 are read as YYYYMMDD and reordered to DD/MM/YYYY
                        ' before the culture-dependent IsDate check.
                        strDtAtu = Trim(Mid(strReg, 146, 8))
                        strDtAtu = Mid(strDtAtu, 7, 2) & "/" & Mid(strDtAtu, 5, 2) & "/" & Mid(strDtAtu, 1, 4)
                        dtmDtAtu = CDate(IIf(IsDate(strDtAtu), strDtAtu, "01/01/1900"))
                        ' The same eight characters at position 138 are read three ways: as
                        ' YYYY-MM-DD for strNossoNum, as DD/MM/YYYY text for column 2, and as
                        ' DD/MM/YYYY parsed into dtmEntrLeit for the deadline check.
                        strNossoNum = Trim(Mid(strReg, 138, 8))
                        strCodigoEmpresa = Trim(Mid(strReg, 138, 8))
                        strCodigoEmpresa = Mid(strCodigoEmpresa, 1, 2) & "/" & Mid(strCodigoEmpresa, 3, 2) & "/" & Mid(strCodigoEmpresa, 5, 4)
                        strNossoNum = Mid(strNossoNum, 5, 4) & "-" & Mid(strNossoNum, 3, 2) & "-" & Mid(strNossoNum, 1, 2) '1 - 8
                        strAutenticaEntr = Trim(Mid(strReg, 138, 8))
                        strAutenticaEntr = Mid(strAutenticaEntr, 1, 2) & "/" & Mid(strAutenticaEntr, 3, 2) & "/" & Mid(strAutenticaEntr, 5, 4)
                        dtmEntrLeit = CDate(IIf(IsDate(strAutenticaEntr), strAutenticaEntr, "01/01/1900"))
                        strCodTran = Trim(Mid(strReg, 211, 3))
                        ' Unlike the Val used for charges, CDbl throws on blank or non-numeric
                        ' text. A malformed amount therefore stops the whole load through the
                        ' Catch block.
                        dblValorCobrado = CDbl(Mid(strReg, 78, 15)) / 100

                        ' A zero charged amount falls back to the invoice value read from the
                        ' preceding T line.
                        If dblValorCobrado = 0 Then
                            dblValorCobrado = dblValorNota
                        End If

                        blnPrazo = False

                        ' strNumNf is concatenated as its numeric text. UNION removes rows
                        ' duplicated between the nf and nfTransicao branches.
                        strSQLUcFatu = "Select Distinct f.zona, f.livro, f.conta, f.mesano, c.nome as strNome "
                        strSQLUcFatu = strSQLUcFatu & "FROM uc_faturamento ub INNER JOIN nf f On(f.unid_id = ub.id) "
                        strSQLUcFatu = strSQLUcFatu & "INNER JOIN consum c On(c.consreg = f.cons_id) "
                        strSQLUcFatu = strSQLUcFatu & "Where 1=1 "
                        strSQLUcFatu = strSQLUcFatu & "And f.numnf = '" & strNumNf & "' "
                        strSQLUcFatu = strSQLUcFatu & " UNION "
                        strSQLUcFatu = strSQLUcFatu & "Select DISTINCT f.zona, f.livro, f.conta, f.mesano, c.nome As strNome "
                        strSQLUcFatu = strSQLUcFatu & "From uc_faturamento ub "
                        strSQLUcFatu = strSQLUcFatu & "INNER Join nfTransicao f ON(f.unid_id = ub.id) "
                        strSQLUcFatu = strSQLUcFatu & "INNER Join consum c ON(c.consreg = f.cons_id) WHERE 1=1 "
                        strSQLUcFatu = strSQLUcFatu & "And f.numnf = '" & strNumNf & "' "

                        objAtualizaBancoDados.QUERY_NAME = strSQLUcFatu
                        dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                        ' When several rows match, each one overwrites the previous, so the last
                        ' row returned decides the values. DBNull columns become empty strings.
                        If dt.Rows.Count > 0 Then
                            For Each row As DataRow In dt.Rows
                                strZona = IIf(IsDBNull(row("zona")), "", row("zona"))
                                strLivro = IIf(IsDBNull(row("livro")), "", row("livro"))
                                strConta = IIf(IsDBNull(row("conta")), "", row("conta"))
                                strMesano = IIf(IsDBNull(row("mesano")), "", row("mesano"))
                            Next
                        Else

                            ' For one specific company code, the invoice number is recomputed from
                            ' the seven characters at position 40 of the T line and retried
                            ' against nf alone. The recomputed number also replaces the one shown
                            ' in column 1.
                            If UCase(gstrEmpresa_Sigla) = "PRIBENIA" Then
                                strNumNf = RetornaNumNf_NossoNumero(strNumNfOriginal)

                                strSQLUcFatu = "Select Distinct f.zona, f.livro, f.conta, f.mesano "
                                strSQLUcFatu = strSQLUcFatu & "FROM nf f "
                                strSQLUcFatu = strSQLUcFatu & "Where 1=1 "
                                strSQLUcFatu = strSQLUcFatu & "And f.numnf = '" & strNumNf & "' "
                                objAtualizaBancoDados.QUERY_NAME = strSQLUcFatu
                                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)


                                If dt.Rows.Count > 0 Then
                                    For Each row As DataRow In dt.Rows
                                        strZona = IIf(IsDBNull(row("zona")), "", row("zona"))
                                        strLivro = IIf(IsDBNull(row("livro")), "", row("livro"))
                                        strConta = IIf(IsDBNull(row("conta")), "", row("conta"))
                                        strMesano = IIf(IsDBNull(row("mesano")), "", row("mesano"))
                                    Next

                                Else
                                    ' With no match, the location fields are set to empty rather
                                    ' than left stale from an earlier record.
                                    strZona = ""
                                    strLivro = ""
                                    strConta = ""
                                    strMesano = ""
                                End If

                            Else
                                strZona = ""
                                strLivro = ""
                                strConta = ""
                                strMesano = ""
                            End If

                        End If

                        'Definicao da data de vencimento, se decurso de prazo ou nao
                        If sDecursoPrazo = "S" Then
                            ' Counts days from the due date to dtmEntrLeit, and only a count
                            ' strictly above sDecursoPrazoDias flags the row. Due on day 10 with
                            ' entry on day 25 gives 15, which is flagged with a limit of 10 but
                            ' not with 15. CDate throws if the due-date text is not a date.
                            iQtdeDias = DateDiff(DateInterval.Day, CDate(strVencimentoFrm), dtmEntrLeit)

                            If iQtdeDias > sDecursoPrazoDias Then
                                blnPrazo = True
                            End If
                        End If

                        ' The grid grows by one row per U line, and every cell is addressed
                        ' through Rows - 1, the row just added. Columns 10-12, 14 and 15 are left
                        ' empty.
                        mfgDados.Rows = mfgDados.Rows + 1
                        ' Column 0 joins the due date, strNossoNum, the amount in its default
                        ' numeric text and the owner name with slashes.
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 0, strVencimentoFrm & "/" & strNossoNum & "/" & dblValorCobrado & "/" & strNomeProp) 'codigo de barras
                        ' strNumNf is padded to nine digits, so 12345 becomes 000012345, followed
                        ' by the mesano from the lookup.
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 1, VB6.Format(CStr(strNumNf), "000000000") & " - " & strMesano) 'n. fatura
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 2, strCodigoEmpresa) 'emissao
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 3, dtmVencimento) 'dtVenc
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 4, Format(dblValorCobrado, "#,##0.00")) 'vl cobrado
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 5, Format(dblJuros, "#,##0.00")) 'valor encargos
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 6, strCodTran) 'tipo fatura
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 7, strConsRegFrm) 'cod mov
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 8, IIf(blnPrazo, "DP - Decurso de Prazo", strConsReg & " - " & DbCodToDescri(strConsReg, "B"))) 'cod Variação
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 9, strNumNfDb & " - " & ArCodToDescri(CStr(strNumNfDb), "B")) 'nosso numero
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 10, "") 'cod grupo
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 11, "") 'msg
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 12, "") 'msg
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 13, strSeqEntrLeit) 'Conteudo CodBarra
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 14, "") 'Conteudo CodBarra
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 15, "") 'Conteudo CodBarra

                        ' Totals are kept as text: each update parses the current box value, adds
                        ' to it and writes it back with Standard formatting. The boxes must hold
                        ' numeric text before the first U line, or the conversion throws.
                        txtEfReg.Text = CInt(txtEfReg.Text) + 1
                        txtEfVlr.Text = VB6.Format(CDbl(txtEfVlr.Text) + dblValorCobrado, "Standard")
                        txtEfTax.Text = VB6.Format(CDbl(txtEfTax.Text) + dblJuros, "Standard")
                    End If
                Else

                    ' In the newer layout, the T line keeps the full 25-character field and reads
                    ' neither an invoice value nor an owner name.
                    If strTipoMsgFatu = "T" Then

                        strNumNfOriginal = Mid(strReg, 40, 7)
                        strNomeConsumidor = Mid(strReg, 106, 25)
                        '59 - 15
                        strNumNf = Val(Mid(strReg, 59, 15))
                        strConsRegFrm = Trim(Mid(strReg, 100, 5))

                        strVencimento = Trim(Mid(strReg, 74, 8))
                        strVencimento = Mid(strVencimento, 1, 2) & "/" & Mid(strVencimento, 3, 2) & "/" & Mid(strVencimento, 5, 4)

                        dtmVencimento = CDate(IIf(IsDate(strVencimento), strVencimento, "01/01/1900"))


                        strNumNfCodBarraCobInadimp = Trim(Mid(strReg, 214, 10))

                        If Trim(strNumNfCodBarraCobInadimp) = "" Then
                            strNumNfCodBarraCobInadimp = 0
                        End If

                        strNumNfDb = CDbl(strNumNfCodBarraCobInadimp)

                    ElseIf strTipoMsgFatu = "U" Then

                        strConsReg = Trim(Mid(strReg, 16, 2))
                        strNumNfFrm = Trim(Mid(strReg, 31, 14))
                        dblJuros = CDbl(Val(IIf(Len(Trim(Mid(strReg, 119, 10))) = 0, 0, Mid(strReg, 119, 10))) / 100)
                        strMsg = UCase(Trim(Mid(strReg, 70, 70)))
                        strCodGrupo = Trim(Mid(strReg, 140, 10))
                        strSeqEntrLeit = CStr(c)
                        strMesano = Trim(Mid(strNomeConsumidor, 1, 2) & "/" & Mid(strNomeConsumidor, 3, 4))
                        strZona = Mid(Trim(strNomeConsumidor), 7, 3)
                        strLivro = Mid(Trim(strNomeConsumidor), 10, 2)
                        strConta = Strings.Right(Trim(strNomeConsumidor), 6)

                        If strZona & strLivro & strConta = "00116000003" Then
                            objAux = ""
                        End If

                        strDtAtu = Trim(Mid(strReg, 146, 8))
                        strDtAtu = Mid(strDtAtu, 7, 2) & "/" & Mid(strDtAtu, 5, 2) & "/" & Mid(strDtAtu, 1, 4)
                        dtmDtAtu = CDate(IIf(IsDate(strDtAtu), strDtAtu, "01/01/1900"))
                        strAutenticaEntr = Trim(Mid(strReg, 138, 8))
                        strAutenticaEntr = Mid(strAutenticaEntr, 1, 2) & "/" & Mid(strAutenticaEntr, 3, 2) & "/" & Mid(strAutenticaEntr, 5, 4)
                        dtmEntrLeit = CDate(IIf(IsDate(strAutenticaEntr), strAutenticaEntr, "01/01/1900"))
                        strCodTran = Trim(Mid(strReg, 211, 3))
                        ' This layout has no zero-amount fallback, so a zero amount is shown and
                        ' totalled as zero.
                        dblValorCobrado = CDbl(Mid(strReg, 78, 15)) / 100

                        blnPrazo = False

                        strSQLUcFatu = "Select Distinct f.zona, f.livro, f.conta, f.mesano, c.nome as strNome "
                        strSQLUcFatu = strSQLUcFatu & "FROM uc_faturamento ub INNER JOIN nf f On(f.unid_id = ub.id) "
                        strSQLUcFatu = strSQLUcFatu & "INNER JOIN consum c On(c.consreg = f.cons_id) "
                        strSQLUcFatu = strSQLUcFatu & "Where 1=1 "
                        strSQLUcFatu = strSQLUcFatu & "And f.numnf = '" & strNumNf & "' "
                        ' The lookup also filters on due date: the DD/MM/YYYY text is formatted as
                        ' YYYY-MM-DD and any single quote is doubled before it is embedded. Only
                        ' nf is searched here, not nfTransicao.
                        strSQLUcFatu = strSQLUcFatu & "And f.datavenc = '" & Replace(VB6.Format(strVencimento, "yyyy-MM-dd"), "'", "''") & "' "
                        objAtualizaBancoDados.QUERY_NAME = strSQLUcFatu
                        dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                        If dt.Rows.Count > 0 Then
                            For Each row As DataRow In dt.Rows
                                strZona = IIf(IsDBNull(row("zona")), "", row("zona"))
                                strLivro = IIf(IsDBNull(row("livro")), "", row("livro"))
                                strConta = IIf(IsDBNull(row("conta")), "", row("conta"))
                                strMesano = IIf(IsDBNull(row("mesano")), "", row("mesano"))
                            Next
                        Else

                            If UCase(gstrEmpresa_Sigla) = "PRIBENIA" Then
                                strNumNf = RetornaNumNf_NossoNumero(strNumNfOriginal)

                                strSQLUcFatu = "Select Distinct f.zona, f.livro, f.conta, f.mesano "
                                strSQLUcFatu = strSQLUcFatu & "FROM nf f "
                                strSQLUcFatu = strSQLUcFatu & "Where 1=1 "
                                strSQLUcFatu = strSQLUcFatu & "And f.numnf = '" & strNumNf & "' "
                                objAtualizaBancoDados.QUERY_NAME = strSQLUcFatu
                                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                                If dt.Rows.Count > 0 Then
                                    For Each row As DataRow In dt.Rows
                                        strZona = IIf(IsDBNull(row("zona")), "", row("zona"))
                                        strLivro = IIf(IsDBNull(row("livro")), "", row("livro"))
                                        strConta = IIf(IsDBNull(row("conta")), "", row("conta"))
                                        strMesano = IIf(IsDBNull(row("mesano")), "", row("mesano"))
                                    Next

                                Else
                                    strZona = ""
                                    strLivro = ""
                                    strConta = ""
                                    strMesano = ""

                                End If

                            Else
                                strZona = ""
                                strLivro = ""
                                strConta = ""
                                strMesano = ""
                            End If

                        End If

                        'Definicao da data de vencimento, se decurso de prazo ou nao
                        If sDecursoPrazo = "S" Then
                            ' The strictly-greater rule is the same as above, but here the
                            ' DD/MM/YYYY text is parsed, so the day count depends on the current
                            ' culture's date order.
                            iQtdeDias = DateDiff(DateInterval.Day, CDate(strVencimento), dtmEntrLeit)

                            If iQtdeDias > sDecursoPrazoDias Then
                                blnPrazo = True
                            End If
                        End If

                        mfgDados.Rows = mfgDados.Rows + 1
                        ' Column 0 shows zona, livro and conta joined with dots instead of the
                        ' slash-joined string of the older layout. Column 2 shows the entry date
                        ' text.
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 0, strZona & "." & strLivro & "." & strConta) 'codigo de barras
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 1, VB6.Format(CStr(strNumNf), "000000000") & " - " & strMesano) 'n. fatura
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 2, strAutenticaEntr) 'emissao
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 3, dtmVencimento) 'dtVenc
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 4, Format(dblValorCobrado, "#,##0.00")) 'vl cobrado
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 5, Format(dblJuros, "#,##0.00")) 'valor encargos
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 6, strCodTran) 'tipo fatura
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 7, strConsRegFrm) 'cod mov
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 8, IIf(blnPrazo, "DP - Decurso de Prazo", strConsReg & " - " & DbCodToDescri(strConsReg, "B"))) 'cod Variação
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 9, strNumNfDb & " - " & ArCodToDescri(CStr(strNumNfDb), "B")) 'nosso numero
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 10, "") 'cod grupo
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 11, "") 'msg
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 12, "") 'msg
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 13, strSeqEntrLeit) 'Conteudo CodBarra
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 14, "") 'Conteudo CodBarra
                        mfgDados.set_TextMatrix(mfgDados.Rows - 1, 15, "") 'Conteudo CodBarra

                        txtEfReg.Text = CInt(txtEfReg.Text) + 1
                        txtEfVlr.Text = VB6.Format(CDbl(txtEfVlr.Text) + dblValorCobrado, "Standard")
                        txtEfTax.Text = VB6.Format(CDbl(txtEfTax.Text) + dblJuros, "Standard")

                    End If

                End If

            Next

            ' The file is closed here on the normal path and again in the Catch block, so file
            ' number 1 is released whether the loop finishes or fails.
            FileClose(1)

            EncheGradeBoleto = bResult

            ' The completion call to the progress helper runs only on the success path; the Catch
            ' block skips it.
            Call moduleGlobal.BarraProgresso(ProgressBar, lblPerc, lblInfo, 2, 0, "")
        Catch ex As Exception
            FileClose(1)
            ' Err.Description carries the caught exception's message. Rows and totals added before
            ' the failure stay on the form, and the function returns False because no value is
            ' assigned on this path.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: EncheGradeBoleto" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function


End Class
