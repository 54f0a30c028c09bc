' Builds and prints the bank-return report for one file, identified by bank id, generation date
' and sequence number, in either a "Guiche" (collection) or a debit variant chosen by the form
' field strTipoServ. ImprimeGeral first empties the matching auxiliary report table and loads the
' company logo into Limagem. It then reads the file's header row and copies its totals into form
' fields. Next it writes one summary row and one detail row per item into the auxiliary table.
' Finally it calls lPrint with the report name. EscapaTextoSql escapes every free-text value
' spliced into those SQL strings.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic.Compatibility
Imports System.Data.OleDb

Partial Friend Class frmRecArq
    Inherits System.Windows.Forms.Form

#Region "Impressão do Relatório dos Recebimento Automático por Nr_Arquivo"

    ''' <summary>
    ''' The three parameters form the key that selects both the file header and its items: bank id,
    ''' file date (compared as yyyy-MM-dd) and sequence number. Results are left in form fields and
    ''' the auxiliary table, and the report is printed once per matching header row.
    ''' </summary>
    Private Sub ImprimeGeral(
                        ByVal adteGeracao As Date,
                        ByVal aintBanId As Short,
                        ByVal alngSeqArq As Integer
                    )

        Dim lintUf As Short
        Dim c As String
        Dim icab As String

        ' Any exception in the steps below ends the whole routine and shows a message box. Rows
        ' already written to the auxiliary table by then stay there until the next run empties it.
        Try

            ' strTipoServ = "Guiche" selects the _arr / non-suffixed tables throughout; any other
            ' value selects the _deb tables and rptRecebimentoAutomaticoDeb. Every later branch
            ' repeats this same test, so the table families must stay paired.
            If strTipoServ = "Guiche" Then
                c = "delete from AUX_REL_RECEBIMENTO_AUTOMATICO"
            Else
                c = "delete from AUX_REL_RECEBIMENTO_AUTOMATICO_DEB"
            End If

            With objExecAtualizaBancoDados
                .QUERY_NAME = c
            End With
            ' Emptying the auxiliary table first means the report shows only rows inserted by this
            ' call.
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            ' gintEmpresa_Codigo is concatenated straight into the statement, so it is expected to
            ' be numeric.
            c = "Select logotipo from Empresa where codigo = " & gintEmpresa_Codigo
            With objAtualizaBancoDados
                .QUERY_NAME = c
            End With
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    ' If several rows match, the last one wins; a NULL logo gives 0.
                    Limagem = IIf(IsDBNull(dr("logotipo")), 0, dr("logotipo"))
                Next
            End If

            c = ""
            c = c & "SELECT * "

            If strTipoServ = "Guiche" Then
                c = c & "  FROM `bxarqbco_arr` "
            Else
                c = c & "  FROM `bxarqbco_deb` "
            End If

            c = c & " WHERE `banid`      =  " & aintBanId & " "
            ' The date is formatted as yyyy-MM-dd, so the literal compares correctly no matter
            ' which culture produced adteGeracao.
            c = c & "   AND `datarquivo` = '" & VB6.Format(adteGeracao, "yyyy-MM-dd") & "' "
            c = c & "   AND `seqarquivo` =  " & alngSeqArq & " "
            With objAtualizaBancoDados
                .QUERY_NAME = c
            End With
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            ' With no header row nothing is inserted or printed, but LigDes(True) below still
            ' runs.
            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    lstrNomArq = Trim(IIf(IsDBNull(dr("arquivo")), "", dr("arquivo")))
                    sDataArquivo = Trim(IIf(IsDBNull(dr("datarquivo")), "", dr("datarquivo")))
                    sNomeArquivo = lstrNomArq
                    ' Bank name is looked up in table bancos by ban_id. It is the same for every
                    ' header row, since it depends only on aintBanId.
                    sNomeBanco = GetValorTabela("bancos", "nmbco", "ban_id = " & aintBanId & " ", "", "", "")
                    ' NULL numeric columns become 0 and NULL text columns become "", so the
                    ' INSERTs below never receive DBNull.
                    llngPreReg = IIf(IsDBNull(dr("pre_reg")), 0, dr("pre_reg"))
                    ldblPreVlr = IIf(IsDBNull(dr("pre_vlr")), 0, dr("pre_vlr"))
                    ldblPreTax = IIf(IsDBNull(dr("pre_tax")), 0, dr("pre_tax"))

                    ' Collection files carry received (rec_*) and judicial-reserve (res_*) totals;
                    ' debit files carry debited (deb_*) and not-debited (ndb_*) totals instead.
                    If strTipoServ = "Guiche" Then
                        llngRecReg = IIf(IsDBNull(dr("rec_reg")), 0, dr("rec_reg"))
                        ldblRecVlr = IIf(IsDBNull(dr("rec_vlr")), 0, dr("rec_vlr"))
                        ldblRecTax = IIf(IsDBNull(dr("rec_tax")), 0, dr("rec_tax"))
                        llngResReg = IIf(IsDBNull(dr("res_reg")), 0, dr("res_reg"))
                        ldblResVlr = IIf(IsDBNull(dr("res_vlr")), 0, dr("res_vlr"))
                        ldblResTax = IIf(IsDBNull(dr("res_tax")), 0, dr("res_tax"))
                        istrTitulo1 = "Recebimentos diretos (" & istrBanNm & ")"
                        ' A non-blank istrArqNome overrides the file name from the row. For
                        ' example, a blank istrArqNome with arquivo "RET001" gives "RET001 - "
                        ' followed by the date as text.
                        istrTitulo2 = IIf(Len(Trim(istrArqNome)) > 0, istrArqNome, lstrNomArq) & " - " & adteGeracao
                    Else
                        llngDebReg = IIf(IsDBNull(dr("deb_reg")), 0, dr("deb_reg"))
                        ldblDebVlr = IIf(IsDBNull(dr("deb_vlr")), 0, dr("deb_vlr"))
                        ldblDebTax = IIf(IsDBNull(dr("deb_tax")), 0, dr("deb_tax"))
                        llngNDbReg = IIf(IsDBNull(dr("ndb_reg")), 0, dr("ndb_reg"))
                        ldblNDbVlr = IIf(IsDBNull(dr("ndb_vlr")), 0, dr("ndb_vlr"))
                        ldblNDbTax = IIf(IsDBNull(dr("ndb_tax")), 0, dr("ndb_tax"))
                        istrTitulo1 = "Recebimentos de Debitados em CC (" & istrBanNm & ")"
                        istrTitulo2 = IIf(Len(Trim(istrArqNome)) > 0, istrArqNome, lstrNomArq) & " - " & adteGeracao
                    End If

                    ' Duplicate totals are read from columns named dub_*.
                    llngDupReg = IIf(IsDBNull(dr("dub_reg")), 0, dr("dub_reg"))
                    ldblDupVlr = IIf(IsDBNull(dr("dub_vlr")), 0, dr("dub_vlr"))
                    ldblDupTax = IIf(IsDBNull(dr("dub_tax")), 0, dr("dub_tax"))

                    llngEfeReg = IIf(IsDBNull(dr("efe_reg")), 0, dr("efe_reg"))
                    ldblEfeVlr = IIf(IsDBNull(dr("efe_vlr")), 0, dr("efe_vlr"))
                    ldblEfeTax = IIf(IsDBNull(dr("efe_tax")), 0, dr("efe_tax"))
                    ' The est_* counts are read for both kinds but are stored only in the debit
                    ' summary row.
                    llngEstNEc = IIf(IsDBNull(dr("est_nec")), 0, dr("est_nec"))
                    llngEstRec = IIf(IsDBNull(dr("est_rec")), 0, dr("est_rec"))
                    llngEstDev = IIf(IsDBNull(dr("est_dev")), 0, dr("est_dev"))

                    If strTipoServ = "Guiche" Then
                        c = ""
                        c = c & "INSERT INTO `AUX_REL_RECEBIMENTO_AUTOMATICO` SET "
                        ' Replace converts the culture's decimal comma into a point for the SQL
                        ' literal. For example, 1234,56 under a comma-decimal culture becomes
                        ' 1234.56, while a point-decimal culture leaves the text unchanged.
                        c = c & "            `PREVISTO_REGISTROS`     = " & Replace(llngPreReg, ",", ".") & ", "
                        c = c & "            `PREVISTO_TOTAL`    = " & Replace(ldblPreVlr, ",", ".") & ", "
                        c = c & "            `PREVISTO_TAXA`    = " & Replace(ldblPreTax, ",", ".") & ", "
                        c = c & "            `RECEBIMENTO_REGISTROS`  =  " & Replace(llngRecReg, ",", ".") & ", "
                        c = c & "            `RECEBIMENTO_TOTAL`  =  " & Replace(ldblRecVlr, ",", ".") & ", "
                        c = c & "            `RECEBIMENTO_TAXA` = " & Replace(ldblRecTax, ",", ".") & ", "
                        c = c & "            `EMRESERVAJUDICE_REGISTROS` = " & Replace(llngResReg, ",", ".") & ", "
                        c = c & "            `EMRESERVAJUDICE_TOTAL` = " & Replace(ldblResVlr, ",", ".") & ", "
                        c = c & "            `EMRESERVAJUDICE_TAXA`    = " & Replace(ldblResTax, ",", ".") & ", "
                        c = c & "            `DUPLICIDADE_REGISTROS`   = " & Replace(llngDupReg, ",", ".") & ", "
                        c = c & "            `DUPLICIDADE_TOTAL`   = " & Replace(ldblDupVlr, ",", ".") & ", "
                        c = c & "            `DUPLICIDADE_TAXA`      = " & Replace(ldblDupTax, ",", ".") & ", "
                        c = c & "            `EFETIVO_REGISTROS`   = " & Replace(llngEfeReg, ",", ".") & ", "
                        c = c & "            `EFETIVO_TOTAL`   = " & Replace(ldblEfeVlr, ",", ".") & ", "
                        c = c & "            `EFETIVO_TAXA`      = " & Replace(ldblEfeTax, ",", ".") & " "
                    Else
                        c = ""
                        c = c & "INSERT INTO `AUX_REL_RECEBIMENTO_AUTOMATICO_DEB` SET "
                        c = c & "            `PREVISTO_REGISTROS`     = " & Replace(llngPreReg, ",", ".") & ", "
                        c = c & "            `PREVISTO_TOTAL`    = " & Replace(ldblPreVlr, ",", ".") & ", "
                        c = c & "            `PREVISTO_TAXA`    = " & Replace(ldblPreTax, ",", ".") & ", "
                        c = c & "            `DEBITADOS_REGISTROS`  =  " & Replace(llngDebReg, ",", ".") & ", "
                        c = c & "            `DEBITADOS_TOTAL`  =  " & Replace(ldblDebVlr, ",", ".") & ", "
                        c = c & "            `DEBITADOS_TAXA` = " & Replace(ldblDebTax, ",", ".") & ", "
                        c = c & "            `N_DEBITADOS_REGISTROS` = " & Replace(llngNDbReg, ",", ".") & ", "
                        c = c & "            `N_DEBITADOS_TOTAL` = " & Replace(ldblNDbVlr, ",", ".") & ", "
                        c = c & "            `N_DEBITADOS_TAXA`    = " & Replace(ldblNDbTax, ",", ".") & ", "
                        c = c & "            `DUPLICIDADE_REGISTROS`   = " & Replace(llngDupReg, ",", ".") & ", "
                        c = c & "            `DUPLICIDADE_TOTAL`   = " & Replace(ldblDupVlr, ",", ".") & ", "
                        c = c & "            `DUPLICIDADE_TAXA`      = " & Replace(ldblDupTax, ",", ".") & ", "
                        c = c & "            `EFETIVO_REGISTROS`   = " & Replace(llngEfeReg, ",", ".") & ", "
                        c = c & "            `EFETIVO_TOTAL`   = " & Replace(ldblEfeVlr, ",", ".") & ", "
                        c = c & "            `EFETIVO_TAXA`      = " & Replace(ldblEfeTax, ",", ".") & ", "
                        c = c & "            `ESTADO_NENCONTRADO`   = " & Replace(llngEstNEc, ",", ".") & ", "
                        c = c & "            `ESTADO_RECEBIDO`   = " & Replace(llngEstRec, ",", ".") & ", "
                        c = c & "            `ESTADO_DEVOLUCAO`      = " & Replace(llngEstDev, ",", ".") & ", "
                        ' The debit summary row always stores ESTADO_DIFERENCA as 0.
                        c = c & "            `ESTADO_DIFERENCA`   = 0"
                    End If
                    ' The summary row fills only total columns. The item rows below go into the
                    ' same table and fill only detail columns.
                    With objExecAtualizaBancoDados
                        .QUERY_NAME = c
                    End With
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    ' The item query uses the same three-part key as the header query, not any
                    ' value from the current header row.
                    c = ""
                    c = c & "SELECT * "
                    If strTipoServ = "Guiche" Then
                        c = c & "  FROM `bxarqbco_arr_itens` "
                    Else
                        c = c & "  FROM `bxarqbco_deb_itens` "
                    End If
                    c = c & " WHERE `banid`      =  " & aintBanId & " "
                    c = c & "   AND `datarquivo` = '" & VB6.Format(adteGeracao, "yyyy-MM-dd") & "' "
                    c = c & "   AND `seqarquivo` =  " & alngSeqArq & " "
                    ' Ordering by seqreg keeps the items in their file order, so the inserts
                    ' follow that order.
                    c = c & "ORDER BY `seqreg` ASC"
                    With objAtualizaBancoDados
                        .QUERY_NAME = c
                    End With
                    dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                    If dt2.Rows.Count > 0 Then
                        ' Called with 0 and the item count before the loop, then with 1 after each
                        ' insert.
                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt2.Rows.Count, " (Obtendo dados para geração do arquivo)")
                        For Each dr2 As DataRow In dt2.Rows
                            lstrZona = Trim(IIf(IsDBNull(dr2("zona")), "", dr2("zona")))
                            lstrLivro = Trim(IIf(IsDBNull(dr2("livro")), "", dr2("livro")))
                            lstrConta = Trim(IIf(IsDBNull(dr2("conta")), "", dr2("conta")))
                            ldblNumNf = IIf(IsDBNull(dr2("numnf")), 0, dr2("numnf"))
                            lstrMesAno = Trim(IIf(IsDBNull(dr2("mesano")), "", dr2("mesano")))

                            If strTipoServ = "Guiche" Then
                                ' NULL dates become the text "1900-01-01" and are later written as
                                ' quoted literals.
                                ldtePagto = IIf(IsDBNull(dr2("datapgto")), "1900-01-01", dr2("datapgto"))
                                ldteCredi = IIf(IsDBNull(dr2("datacred")), "1900-01-01", dr2("datacred"))
                                ldblVlrRec = IIf(IsDBNull(dr2("recebido")), 0, dr2("recebido"))
                                lstrTxtArr = Trim(IIf(IsDBNull(dr2("formaarr")), "", dr2("formaarr")))
                            Else
                                ldteDebit = IIf(IsDBNull(dr2("datadbto")), "1900-01-01", dr2("datadbto"))
                                ldblVlrDeb = IIf(IsDBNull(dr2("debitado")), 0, dr2("debitado"))
                                lstrTxtDeb = Trim(IIf(IsDBNull(dr2("formadeb")), "", dr2("formadeb")))
                                lstrTxtMov = Trim(IIf(IsDBNull(dr2("movimento")), "", dr2("movimento")))
                            End If

                            ldteVecto = IIf(IsDBNull(dr2("datavcto")), "1900-01-01", dr2("datavcto"))
                            ldblVlrTax = IIf(IsDBNull(dr2("tarifa")), 0, dr2("tarifa"))
                            lstrNrBco = Trim(IIf(IsDBNull(dr2("nrbco")), "", dr2("nrbco")))
                            lstrNrAge = Trim(IIf(IsDBNull(dr2("nrag")), "", dr2("nrag")))
                            lstrTxtAvi = Trim(IIf(IsDBNull(dr2("avisos")), "", dr2("avisos")))
                            lstrGrupo = Trim(IIf(IsDBNull(dr2("grupo")), "", dr2("grupo")))
                            ldblVlrDif = IIf(IsDBNull(dr2("diferenca")), 0, dr2("diferenca"))
                            llngUnidId = IIf(IsDBNull(dr2("unid_id")), 0, dr2("unid_id"))
                            llngConsId = IIf(IsDBNull(dr2("cons_id")), 0, dr2("cons_id"))

                            icab = ""
                            icab = icab & lstrZona & "." & lstrLivro & "." & lstrConta & "|"
                            icab = icab & VB6.Format(Str(ldblNumNf), "000000000") & "|"
                            icab = icab & lstrMesAno & "|"

                            If strTipoServ = "Guiche" Then
                                c = ""
                                c = c & "INSERT INTO `AUX_REL_RECEBIMENTO_AUTOMATICO` SET "
                                ' Zone, book and account are joined with dots into one ZLC value.
                                ' For example, zona 01, livro 002 and conta 345 give 01.002.345.
                                c = c & "            `ZLC`     = '" & EscapaTextoSql(lstrZona & "." & lstrLivro & "." & lstrConta) & "', "
                                ' The invoice number is zero-padded to nine digits, so 1234 is
                                ' written as 000001234.
                                c = c & "            `FATURA`    = '" & VB6.Format(Str(ldblNumNf), "000000000") & "', "
                                ' When the invoice number is 0, MESANO is stored as "0" instead of
                                ' the month/year text. IIf evaluates both branches, and the result
                                ' is converted to a string before escaping.
                                c = c & "            `MESANO`    = '" & EscapaTextoSql(IIf(ldblNumNf = 0, 0, lstrMesAno)) & "', "
                                ' Date fields are written as whatever text the field holds, not
                                ' reformatted like the WHERE clause dates.
                                c = c & "            `DATA_PAGTO`  =  '" & ldtePagto & "', "
                                c = c & "            `VALOR`  =  " & Replace(ldblVlrRec, ",", ".") & ", "
                                c = c & "            `TARIFA` = " & Replace(ldblVlrTax, ",", ".") & ", "
                                c = c & "            `BCO` = '" & EscapaTextoSql(lstrNrBco) & "', "
                                c = c & "            `AGENCIA` = '" & EscapaTextoSql(lstrNrAge) & "', "
                                c = c & "            `FORMA_ARRECADACAO`    = '" & EscapaTextoSql(lstrTxtArr) & "', "
                                c = c & "            `DATA_VENCTO`   = '" & ldteVecto & "', "
                                c = c & "            `DATA_CRED`   = '" & ldteCredi & "', "
                                c = c & "            `AVISO`      = '" & EscapaTextoSql(lstrTxtAvi) & "' "
                            Else
                                c = ""
                                c = c & "INSERT INTO `AUX_REL_RECEBIMENTO_AUTOMATICO_DEB` SET "
                                c = c & "            `ZLC`     = '" & EscapaTextoSql(lstrZona & "." & lstrLivro & "." & lstrConta) & "', "
                                c = c & "            `FATURA`    = '" & VB6.Format(Str(ldblNumNf), "000000000") & "', "
                                c = c & "            `MESANO`    = '" & EscapaTextoSql(IIf(ldblNumNf = 0, 0, lstrMesAno)) & "', "
                                c = c & "            `DEBITO`  =  '" & ldteDebit & "', "
                                c = c & "            `VALOR`  =  " & Replace(ldblVlrDeb, ",", ".") & ", "
                                c = c & "            `TARIFA` = " & Replace(ldblVlrTax, ",", ".") & ", "
                                c = c & "            `BCO` = '" & EscapaTextoSql(lstrNrBco) & "', "
                                c = c & "            `AGENCIA` = '" & EscapaTextoSql(lstrNrAge) & "', "
                                c = c & "            `RESULTADO`    = '" & EscapaTextoSql(lstrTxtDeb) & "', "
                                c = c & "            `MOVIMENTO`   = '" & EscapaTextoSql(lstrTxtMov) & "', "
                                c = c & "            `AVISO`      = '" & EscapaTextoSql(lstrTxtAvi) & "' "
                            End If
                            With objExecAtualizaBancoDados
                                .QUERY_NAME = c
                            End With
                            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                            ' Advances the progress bar by one item after each insert succeeds.
                            BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                        Next
                    End If
                    ' The report name decides which layout lPrint renders from the auxiliary table
                    ' just filled.
                    lblInfo.Text = "Gerando Relatório..."
                    If strTipoServ = "Guiche" Then
                        sNomeRelatorio = "rptRecebimentoAutomatico"
                    Else
                        sNomeRelatorio = "rptRecebimentoAutomaticoDeb"
                    End If
                    ' lPrint runs inside the header loop, so each header row produces its own
                    ' print.
                    lPrint(sNomeRelatorio)
                    lblInfo.Text = ""
                Next
            End If
            ' Runs once after all header rows are processed, only on the path that raised no
            ' exception.
            LigDes(True)
        Catch ex As Exception
            ' The text comes from Err.Description, which the VB runtime fills from the caught
            ' exception.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: ImprimeGeral" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Prepares text for a single-quoted SQL literal; Nothing becomes "".
    ''' </summary>
    Private Shared Function EscapaTextoSql(ByVal valor As String) As String
        If valor Is Nothing Then Return ""
        ' Backslashes are doubled and single quotes are doubled. For example, O'Neil becomes
        ' O''Neil and A\B becomes A\\B, so neither can end the literal early.
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function


#End Region

End Class
