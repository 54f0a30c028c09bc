' Saves one received bank file to the database as a header row plus one item row per grid line.
' The header and items go to the collection tables when strTipoServ is "Guiche" and to the debit
' tables otherwise. GravaRegistroArquivo reads form state (istrDtGer, istrArqSeq, iintBanID, the
' total text boxes and the mfgDados grid) and builds each INSERT as literal SQL text. Each
' statement is handed to repositorioAtualizaBancoDados.Execute through
' objAtualizaBancoDados.QUERY_NAME. Text values pass through SqlTexto and numbers through CInt or
' CDbl before being spliced in. The date and sequence are worked out once and reused for the
' header and every item.
Imports Microsoft.VisualBasic.Compatibility

Partial Friend Class frmRecArq
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Any conversion failure (CInt or CDbl on blank or non-numeric text, CDate on a bad value)
    ''' jumps to the Catch. istrArqSeq may be rewritten from txtseq before any SQL is sent.
    ''' </summary>
    Private Sub GravaRegistroArquivo()

        Try
            ' istrDtGer is read as yyyymmdd and rearranged to day/month/year text: "20240315"
            ' gives "15/03/2024". Whether IsDate accepts that order depends on the current
            ' culture.
            Dim strDtGer As String = Mid(istrDtGer, 7, 2) & "/" & Mid(istrDtGer, 5, 2) & "/" & Mid(istrDtGer, 1, 4)
            ' IIf evaluates both branches. When the text is not a date, the current date and time
            ' stand in, and the later yyyy-MM-dd formats drop the time part.
            Dim dtmData As Date = IIf(IsDate(strDtGer), strDtGer, Date.Now)

            ' A numeric istrArqSeq of "0" lands in the same branch below as a non-numeric one.
            Dim intArqSeq As Integer = IIf(IsNumeric(istrArqSeq), istrArqSeq, 0)
            If intArqSeq = 0 Then
                intArqSeq = CInt(VB6.Format(dtmData, "yyyymmdd"))

                ' The value finally used is txtseq's text, converted with CLng and stored in an
                ' Integer, so it must be numeric and within Integer range. Writing the same text
                ' into istrArqSeq makes a later call take the numeric path above.
                intArqSeq = CLng(txtseq.Text)
                istrArqSeq = txtseq.Text
            End If

            Dim strSQL As String = ""
            ' Only the text "Guiche" selects bxarqbco_arr. Any other value of strTipoServ,
            ' "Boleto" included, goes to bxarqbco_deb.
            If strTipoServ = "Guiche" Then
                strSQL = ""
                strSQL = strSQL & "INSERT INTO `bxarqbco_arr` SET "
                strSQL = strSQL & "      `banid`      =  " & iintBanID & ", "
                strSQL = strSQL & "      `datarquivo` = '" & VB6.Format(dtmData, "yyyy-MM-dd") & "', "
                strSQL = strSQL & "      `seqarquivo` =  " & intArqSeq & ", "
                strSQL = strSQL & "      `arquivo`    =  '" & SqlTexto(istrArqNome) & "', "
                strSQL = strSQL & "      `usuario_baixa`    =  '" & SqlTexto(vUsuario.NOME) & "', "
                strSQL = strSQL & "      `id_usuario_baixa`    =  '" & SqlTexto(vUsuario.ID) & "', "
                ' Timestamp of the write itself, taken from the local clock rather than the file
                ' date.
                strSQL = strSQL & "      `data_hora_baixa`    =  '" & VB6.Format(Date.Now, "yyyy-MM-dd hh:mm:ss") & "', "
                ' CInt rounds a fractional entry and throws on blank or non-numeric text. At this
                ' point no statement has been sent yet.
                strSQL = strSQL & "      `pre_reg`=" & CInt(txtPrReg.Text) & ", "
                ' CDbl parses the box in the current culture, and the Double turns back into text
                ' in that same culture, so a decimal comma is swapped for a dot. For example,
                ' "1234,56" appears as 1234.56 in the statement. Every value field below follows
                ' this pattern.
                strSQL = strSQL & "      `pre_vlr`=" & Replace(CDbl(txtPrVlr.Text), ",", ".") & ", "
                strSQL = strSQL & "      `pre_tax`=" & Replace(CDbl(txtPrTax.Text), ",", ".") & ", "
                strSQL = strSQL & "      `rec_reg`=" & CInt(txtReReg.Text) & ", "
                strSQL = strSQL & "      `rec_vlr`=" & Replace(CDbl(txtReVlr.Text), ",", ".") & ", "
                strSQL = strSQL & "      `rec_tax`=" & Replace(CDbl(txtReTax.Text), ",", ".") & ", "
                strSQL = strSQL & "      `res_reg`=" & CInt(txtResReg.Text) & ", "
                strSQL = strSQL & "      `res_vlr`=" & Replace(CDbl(txtResVlr.Text), ",", ".") & ", "
                strSQL = strSQL & "      `res_tax`=" & Replace(CDbl(txtResTax.Text), ",", ".") & ", "
                strSQL = strSQL & "      `dub_reg`=" & CInt(txtDpReg.Text) & ", "
                strSQL = strSQL & "      `dub_vlr`=" & Replace(CDbl(txtDpVlr.Text), ",", ".") & ", "
                strSQL = strSQL & "      `dub_tax`=" & Replace(CDbl(txtDpTax.Text), ",", ".") & ", "
                strSQL = strSQL & "      `efe_reg`=" & CInt(txtEfReg.Text) & ", "
                strSQL = strSQL & "      `efe_vlr`=" & Replace(CDbl(txtEfVlr.Text), ",", ".") & ", "
                strSQL = strSQL & "      `efe_tax`=" & Replace(CDbl(txtEfTax.Text), ",", ".") & ", "
                strSQL = strSQL & "      `est_nec`=" & CInt(txtEsNecon.Text) & ", "
                strSQL = strSQL & "      `est_rec`=" & CInt(txtEsReceb.Text) & ", "
                ' The last assignment has no trailing comma, so a column added after it needs one
                ' inserted here.
                strSQL = strSQL & "      `est_dev`=" & CInt(txtEsDevol.Text) & " "
            Else
                strSQL = ""
                ' Debit header: same key columns and pre, dub, efe and est totals as the
                ' collection header, with the deb and ndb groups in place of rec and res.
                strSQL = strSQL & "INSERT INTO `bxarqbco_deb` SET "
                strSQL = strSQL & "      `banid`      =  " & iintBanID & ", "
                strSQL = strSQL & "      `datarquivo` = '" & VB6.Format(dtmData, "yyyy-MM-dd") & "', "
                strSQL = strSQL & "      `seqarquivo` =  " & intArqSeq & ", "
                strSQL = strSQL & "      `arquivo`    =  '" & SqlTexto(istrArqNome) & "', "
                strSQL = strSQL & "      `usuario_baixa`    =  '" & SqlTexto(vUsuario.NOME) & "', "
                strSQL = strSQL & "      `id_usuario_baixa`    =  '" & SqlTexto(vUsuario.ID) & "', "
                strSQL = strSQL & "      `data_hora_baixa`    =  '" & VB6.Format(Date.Now, "yyyy-MM-dd hh:mm:ss") & "', "
                strSQL = strSQL & "      `pre_reg`=" & CInt(txtPrReg.Text) & ", "
                strSQL = strSQL & "      `pre_vlr`=" & Replace(CDbl(txtPrVlr.Text), ",", ".") & ", "
                strSQL = strSQL & "      `pre_tax`=" & Replace(CDbl(txtPrTax.Text), ",", ".") & ", "
                strSQL = strSQL & "      `deb_reg`=" & CInt(txtDbReg.Text) & ", "
                strSQL = strSQL & "      `deb_vlr`=" & Replace(CDbl(txtDbVlr.Text), ",", ".") & ", "
                strSQL = strSQL & "      `deb_tax`=" & Replace(CDbl(txtDbTax.Text), ",", ".") & ", "
                strSQL = strSQL & "      `ndb_reg`=" & CInt(txtNdReg.Text) & ", "
                strSQL = strSQL & "      `ndb_vlr`=" & Replace(CDbl(txtNdVlr.Text), ",", ".") & ", "
                strSQL = strSQL & "      `ndb_tax`=" & Replace(CDbl(txtNdTax.Text), ",", ".") & ", "
                strSQL = strSQL & "      `dub_reg`=" & CInt(txtDpReg.Text) & ", "
                strSQL = strSQL & "      `dub_vlr`=" & Replace(CDbl(txtDpVlr.Text), ",", ".") & ", "
                strSQL = strSQL & "      `dub_tax`=" & Replace(CDbl(txtDpTax.Text), ",", ".") & ", "
                strSQL = strSQL & "      `efe_reg`=" & CInt(txtEfReg.Text) & ", "
                strSQL = strSQL & "      `efe_vlr`=" & Replace(CDbl(txtEfVlr.Text), ",", ".") & ", "
                strSQL = strSQL & "      `efe_tax`=" & Replace(CDbl(txtEfTax.Text), ",", ".") & ", "
                strSQL = strSQL & "      `est_nec`=" & CInt(txtEsNecon.Text) & ", "
                strSQL = strSQL & "      `est_rec`=" & CInt(txtEsReceb.Text) & ", "
                strSQL = strSQL & "      `est_dev`=" & CInt(txtEsDevol.Text) & " "
            End If

            ' The header goes in first. Each item repeats its banid, datarquivo and seqarquivo, so
            ' those three values must stay identical between the header and the items. The header
            ' and items are written in one transaction: the COMMIT after the items, or the ROLLBACK
            ' in the Catch, ends it.
            objAtualizaBancoDados.QUERY_NAME = "START TRANSACTION"
            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

            objAtualizaBancoDados.QUERY_NAME = strSQL
            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

            ' intContMarc holds the current row's marc number, and intContMaior carries the last
            ' sequence used so that unmarked rows can continue from it.
            Dim intContMarc As Integer = 0
            Dim intContMaior As Integer = 0

            ' These are cleared for each old-format boleto row and stay Nothing when no invoice
            ' lookup fills them.
            Dim strZona As String = Nothing
            Dim strLivro As String = Nothing
            Dim strConta As String = Nothing

            With mfgDados
                ' Row 0 is the grid heading, so data starts at row 1. With only the heading row,
                ' the loop is skipped and the header is committed alone.
                For intReg As Integer = 1 To .Rows - 1
                    ' BarraProgresso is called with the row index before the insert and with 1 and
                    ' 0 after it.
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, intReg, "")
                    ' A blank or non-numeric marc cell makes CInt throw, which rolls back the
                    ' whole file.
                    intContMarc = CInt(Trim(.get_TextMatrix(intReg, _REC_marc)))
                    ' Marked rows keep their own number and unmarked ones continue from it: marc
                    ' values 5, 0, 0, 9, 0 give 5, 6, 7, 9, 10. Repeats are possible, as 3, 0, 4
                    ' gives 3, 4, 4.
                    If intContMarc = 0 Then
                        intContMaior = intContMaior + 1
                    Else
                        intContMaior = intContMarc
                    End If

                    ' And does not short-circuit, so both tests run. The lookup happens only for
                    ' "Boleto" with the old-format box ticked.
                    If strTipoServ = "Boleto" And chkRemessaAntiga.Checked = True Then
                        strZona = Nothing
                        strLivro = Nothing
                        strConta = Nothing
                        If InStr(1, .get_TextMatrix(intReg, _REC_arquivo), "-") > 0 Then
                            ' Only cell text that contains "-" is split and looked up.
                            Dim registro As Object = Split(.get_TextMatrix(intReg, 1), "-")
                            ' Assigning to Double throws on non-numeric text, rolling back the
                            ' file.
                            Dim arrNumNF As Double = registro(0)
                            Dim arrMesAno As String = registro(1)
                            strSQL = ""
                            strSQL = strSQL & "SELECT * "
                            strSQL = strSQL & "  FROM `NF` "
                            strSQL = strSQL & " WHERE `numnf` = " & arrNumNF & " "
                            strSQL = strSQL & "   AND `mesano` = '" & SqlTexto(Trim(arrMesAno)) & "'"

                            objAtualizaBancoDados.QUERY_NAME = strSQL
                            ' dt2 is not declared in this method, so this query replaces whatever
                            ' it held.
                            dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                            If dt2.Rows.Count > 0 Then

                                ' When several NF rows match, the last one's values are kept. A
                                ' null column becomes "000" for Zona and "00" for Livro and Conta,
                                ' and no match leaves all three Nothing.
                                For Each el As DataRow In dt2.Rows
                                    strZona = Trim(IIf(IsDBNull(el("Zona")), "000", el("Zona")))
                                    strLivro = Trim(IIf(IsDBNull(el("Livro")), "00", el("Livro")))
                                    strConta = Trim(IIf(IsDBNull(el("Conta")), "00", el("Conta")))
                                Next
                            End If
                        End If
                    End If

                    strSQL = ""

                    If strTipoServ = "Guiche" Then
                        strSQL = strSQL & "INSERT INTO `bxarqbco_arr_itens` SET "
                        strSQL = strSQL & "  `banid`      =  " & iintBanID & ", "
                        strSQL = strSQL & "  `datarquivo` = '" & VB6.Format(dtmData, "yyyy-MM-dd") & "', "
                        strSQL = strSQL & "  `seqarquivo` =  " & intArqSeq & ", "
                        ' Guiche items take the running number from intContMaior, whereas the
                        ' debit branch below uses the raw marc value.
                        strSQL = strSQL & "  `seqreg`     =  " & intContMaior & ", "
                        ' cod_Ass is cut by fixed positions. For "001-02-0123456", zona is "001",
                        ' livro is "02" and conta is the last six of the seven characters from
                        ' position 8, "123456". Shorter text gives shorter or empty parts.
                        strSQL = strSQL & "  `zona`       = '" & SqlTexto(Mid(.get_TextMatrix(intReg, _REC_cod_Ass), 1, 3)) & "', "
                        strSQL = strSQL & "  `livro`      = '" & SqlTexto(Mid(.get_TextMatrix(intReg, _REC_cod_Ass), 5, 2)) & "', "
                        strSQL = strSQL & "  `conta`      = '" & SqlTexto(Strings.Right(Mid(.get_TextMatrix(intReg, _REC_cod_Ass), 8, 7), 6)) & "', "
                        ' só deve iniciar depois da linha horizontal
                        If InStr(1, .get_TextMatrix(intReg, _REC_arquivo), "-") > 0 Then
                            ' numnf is the trimmed text before the first "-", as a Double, and
                            ' mesano is the trimmed rest, so "1234 - 03/2024" gives 1234 and
                            ' "03/2024".
                            strSQL = strSQL & "  `numnf`      =  " & CDbl(Trim(Strings.Left(.get_TextMatrix(intReg, _REC_arquivo), InStr(1, .get_TextMatrix(intReg, _REC_arquivo), "-") - 1))) & ", "
                            strSQL = strSQL & "  `mesano`     = '" & SqlTexto(Trim(Mid(.get_TextMatrix(intReg, _REC_arquivo), InStr(1, .get_TextMatrix(intReg, _REC_arquivo), "-") + 1))) & "', "
                        Else
                            ' Rows without a "-" get the placeholder pair 0 and '0'.
                            strSQL = strSQL & "  `numnf`      =  0, "
                            strSQL = strSQL & "  `mesano`     =  '0', "
                        End If
                        ' A cell that IsDate rejects is replaced with 01/01/1900, which is written
                        ' as 1900-01-01. Day and month are both 01, so the culture's field order
                        ' doesn't matter for it.
                        strSQL = strSQL & "  `datapgto`   = '" & VB6.Format(CDate(IIf(IsDate(.get_TextMatrix(intReg, _REC_Dt_Pgto)), .get_TextMatrix(intReg, _REC_Dt_Pgto), "01/01/1900")), "yyyy-MM-dd") & "', "
                        strSQL = strSQL & "  `datacred`   = '" & VB6.Format(CDate(IIf(IsDate(.get_TextMatrix(intReg, _REC_Dt_Cred)), .get_TextMatrix(intReg, _REC_Dt_Cred), "01/01/1900")), "yyyy-MM-dd") & "', "
                        strSQL = strSQL & "  `datavcto`   = '" & VB6.Format(CDate(IIf(IsDate(.get_TextMatrix(intReg, _REC_Dt_Vcto)), .get_TextMatrix(intReg, _REC_Dt_Vcto), "01/01/1900")), "yyyy-MM-dd") & "', "
                        ' CDbl throws on blank text, so every value column must hold a number.
                        strSQL = strSQL & "  `recebido`   =  " & Replace(CDbl(.get_TextMatrix(intReg, _REC_Recbd)), ",", ".") & ", "
                        strSQL = strSQL & "  `tarifa`     =  " & Replace(CDbl(.get_TextMatrix(intReg, _REC_tarif)), ",", ".") & ", "
                        strSQL = strSQL & "  `nrbco`      = '" & SqlTexto(Trim(.get_TextMatrix(intReg, _REC_n_Bco))) & "', "
                        strSQL = strSQL & "  `nrag`       = '" & SqlTexto(Trim(.get_TextMatrix(intReg, _REC_n_Ag))) & "', "
                        strSQL = strSQL & "  `formaarr`   = '" & SqlTexto(Trim(.get_TextMatrix(intReg, _REC_Form_Arr))) & "', "
                        strSQL = strSQL & "  `avisos`     = '" & SqlTexto(Trim(.get_TextMatrix(intReg, _REC_avisos))) & "', "
                        strSQL = strSQL & "  `grupo`      = '" & SqlTexto(Trim(.get_TextMatrix(intReg, _REC_grupo))) & "', "
                        strSQL = strSQL & "  `diferenca`  =  " & Replace(CDbl(.get_TextMatrix(intReg, _REC_dif)), ",", ".") & ", "
                        ' cons_id and unid_id go through CInt, so both columns need a whole number
                        ' in every row.
                        strSQL = strSQL & "  `cons_id`    =  " & CInt(.get_TextMatrix(intReg, _REC_cons_Id)) & ", "
                        strSQL = strSQL & "  `unid_id`    =  " & CInt(.get_TextMatrix(intReg, _REC_unid_Id)) & " "
                    Else
                        strSQL = strSQL & "INSERT INTO `bxarqbco_deb_itens` SET "
                        strSQL = strSQL & "  `banid`      =  " & iintBanID & ", "
                        strSQL = strSQL & "  `datarquivo` = '" & VB6.Format(dtmData, "yyyy-MM-dd") & "', "
                        strSQL = strSQL & "  `seqarquivo` =  " & intArqSeq & ", "
                        ' Debit items use the row's own marc number, with no carry-over from
                        ' earlier rows.
                        strSQL = strSQL & "  `seqreg`     =  " & CInt(Trim(.get_TextMatrix(intReg, _REC_marc))) & ", "
                        ' Old-format rows take zona, livro and conta from the NF lookup. For a
                        ' service type other than "Boleto" the lookup never runs, so the three
                        ' stay Nothing and end up as '' in the statement.
                        If chkRemessaAntiga.Checked = True Then
                            strSQL = strSQL & "  `zona`       = '" & SqlTexto(strZona) & "', "
                            strSQL = strSQL & "  `livro`      = '" & SqlTexto(strLivro) & "', "
                            strSQL = strSQL & "  `conta`      = '" & SqlTexto(strConta) & "', "
                        Else
                            strSQL = strSQL & "  `zona`       = '" & SqlTexto(Mid(.get_TextMatrix(intReg, _REC_cod_Ass), 1, 3)) & "', "
                            strSQL = strSQL & "  `livro`      = '" & SqlTexto(Mid(.get_TextMatrix(intReg, _REC_cod_Ass), 5, 2)) & "', "
                            strSQL = strSQL & "  `conta`      = '" & SqlTexto(Strings.Right(Mid(.get_TextMatrix(intReg, _REC_cod_Ass), 8, 7), 6)) & "', "
                        End If
                        ' só deve iniciar depois da linha horizontal
                        If InStr(1, .get_TextMatrix(intReg, _REC_arquivo), "-") > 0 Then
                            ' Uses the same split of _REC_arquivo at the first "-" as the Guiche
                            ' branch.
                            strSQL = strSQL & "  `numnf`      = " & CDbl(IIf(InStr(1, .get_TextMatrix(intReg, _REC_arquivo), "-") > 0, Trim(Strings.Left(.get_TextMatrix(intReg, _REC_arquivo), InStr(1, .get_TextMatrix(intReg, _REC_arquivo), "-") - 1)), 0)) & ", "
                            strSQL = strSQL & "  `mesano`     = '" & SqlTexto(Trim(Mid(.get_TextMatrix(intReg, _REC_arquivo), InStr(1, .get_TextMatrix(intReg, _REC_arquivo), "-") + 1))) & "', "
                        Else
                            strSQL = strSQL & "  `numnf`      = 0, "
                            strSQL = strSQL & "  `mesano`     = '0', "
                        End If
                        ' Debit rows store the _REC_Dt_Pgto column as datadbto and _REC_Dt_Cred as
                        ' datavcto, with the same 1900-01-01 fallback.
                        strSQL = strSQL & "  `datadbto`   = '" & VB6.Format(CDate(IIf(IsDate(.get_TextMatrix(intReg, _REC_Dt_Pgto)), .get_TextMatrix(intReg, _REC_Dt_Pgto), "01/01/1900")), "yyyy-MM-dd") & "', "
                        strSQL = strSQL & "  `datavcto`   = '" & VB6.Format(CDate(IIf(IsDate(.get_TextMatrix(intReg, _REC_Dt_Cred)), .get_TextMatrix(intReg, _REC_Dt_Cred), "01/01/1900")), "yyyy-MM-dd") & "', "
                        ' Columns 4 to 11 are read by fixed index rather than _REC_ constants. The
                        ' grid must therefore keep debitado, tarifa, nrbco, nrag, formadeb,
                        ' movimento, avisos and grupo in that order.
                        strSQL = strSQL & "  `debitado`   =  " & Replace(CDbl(.get_TextMatrix(intReg, 4)), ",", ".") & ", "
                        strSQL = strSQL & "  `tarifa`     =  " & Replace(CDbl(.get_TextMatrix(intReg, 5)), ",", ".") & ", "
                        strSQL = strSQL & "  `nrbco`      = '" & SqlTexto(Trim(.get_TextMatrix(intReg, 6))) & "', "
                        strSQL = strSQL & "  `nrag`       = '" & SqlTexto(Trim(.get_TextMatrix(intReg, 7))) & "', "
                        strSQL = strSQL & "  `formadeb`   = '" & SqlTexto(Trim(.get_TextMatrix(intReg, 8))) & "', "
                        strSQL = strSQL & "  `movimento`  = '" & SqlTexto(Trim(.get_TextMatrix(intReg, 9))) & "', "
                        strSQL = strSQL & "  `avisos`     = '" & SqlTexto(Trim(.get_TextMatrix(intReg, 10))) & "', "
                        strSQL = strSQL & "  `grupo`      = '" & SqlTexto(Trim(.get_TextMatrix(intReg, 11))) & "', "
                        strSQL = strSQL & "  `diferenca`  =  " & Replace(CDbl(.get_TextMatrix(intReg, _REC_dif)), ",", ".") & ", "
                        strSQL = strSQL & "  `cons_id`    =  " & CInt(.get_TextMatrix(intReg, _REC_cons_Id)) & ", "
                        strSQL = strSQL & "  `unid_id`    =  " & CInt(.get_TextMatrix(intReg, _REC_unid_Id)) & " "
                    End If

                    ' Each item is executed on its own. A failure part way through is undone,
                    ' header and earlier items with it, by the ROLLBACK in the Catch.
                    objAtualizaBancoDados.QUERY_NAME = strSQL
                    repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                Next
            End With

            ' Reached only when every item insert succeeded.
            objAtualizaBancoDados.QUERY_NAME = "COMMIT"
            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)

        Catch ex As Exception
            ' Nothing of the file is kept (header and items roll back together) and the error is
            ' shown. The caller gets no sign that the save stopped.
            objAtualizaBancoDados.QUERY_NAME = "ROLLBACK"
            ' If the failure came while building the header, no transaction has started and this
            ' ROLLBACK runs with nothing open. An exception from this Execute is not caught here.
            repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)
            ' Err.Description carries the message of the exception caught above.
            MessageBox.Show(("Ocorreu o Erro: " & Err.Description & " - Rotina: GravaRegistroArquivo"), "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Doubles each backslash and each single quote for splicing into the single-quoted literals
    ''' above, so it's\a becomes it''s\\a. Neither replacement produces the other's character, so
    ''' their order doesn't change the result. Numbers never pass through here; they are converted
    ''' with CInt or CDbl instead.
    ''' </summary>
    Private Shared Function SqlTexto(ByVal valor As Object) As String
        Return Replace(Replace(CStr(valor), "\", "\\"), "'", "''")
    End Function

End Class
