' Imports ComponentModel for the CancelEventArgs used by the Closing handler. This part of
' frmRecArq reads a fixed-width bank return file line by line and fills the mfgDados grid with one
' row per detail record. For each detail record, helper lookups find the matching nf invoice
' number: first by number prefixes, amount and due date, then by the nosso_numero table. The
' invoice's zona, livro, conta and mesano are then read for display. All queries go through the
' form's shared objAtualizaBancoDados and dt, so each call overwrites what the previous one left
' there. On close, the form may launch frmReaviso in automatic mode and log that run.
Imports System.ComponentModel
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmRecArq
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs while the form is closing, but only for logins other than admin and suporte. It checks
    ''' whether any overdue, unpaid invoices exist. If so, it runs frmReaviso automatically and
    ''' records the run in log_execucao_automatica_reaviso.
    ''' </summary>
    Private Sub frmRecArq_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        Dim strConsulta As String = ""
        Dim bDadosLocalizados As Boolean = False

        Try
            Cursor.Current = Cursors.WaitCursor

            If vUsuario.LOGIN <> "admin" And vUsuario.LOGIN <> "suporte" Then

                ' Selects invoices whose due date is at least two days before now, with an empty
                ' flgst and no payment date. An unpaid invoice is one whose datapag is zero,
                ' 1900-01-01 or NULL.
                strConsulta = strConsulta & " SELECT `nf`.`numnf`, `nf`.`mesano`, CONCAT(`nf`.`zona`, '  ', `nf`.`livro`, '  ', `nf`.`conta`) AS `identificador`, `nf`.`cons_id`, `nf`.`unid_id` "
                strConsulta = strConsulta & " FROM `nf` "
                strConsulta = strConsulta & " LEFT JOIN `concorte`       ON `concorte`.`numnf`    = `nf`.`numnf`   AND `concorte`.`mesano`        = `nf`.`mesano`"
                strConsulta = strConsulta & " LEFT JOIN `uc_faturamento` ON `uc_faturamento`.`id` = `nf`.`unid_id` AND `uc_faturamento`.`cons_id` = `nf`.`cons_id` "
                strConsulta = strConsulta & " WHERE `nf`.`datavenc` <= DATE_SUB(NOW(), INTERVAL 2 DAY)  "
                strConsulta = strConsulta & "   AND `nf`.`flgst` = '' "
                strConsulta = strConsulta & "   AND (`nf`.`datapag` = '0000-00-00' OR `nf`.`datapag` = '1900-01-01' OR `nf`.`datapag` IS NULL)"
                ' Requires a matching uc_faturamento row. Because COALESCE maps a NULL situacao to
                ' 'I', units with no situacao are excluded along with 'D' and 'I'.
                strConsulta = strConsulta & "   AND `uc_faturamento`.`id` IS NOT NULL "
                strConsulta = strConsulta & "   AND COALESCE(`uc_faturamento`.`situacao`, 'I') NOT IN ('D', 'I');"
                objAtualizaBancoDados.QUERY_NAME = strConsulta
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                ' The reaviso form is only opened when at least one row was found. It is shown
                ' owned by frmPrincipal with sExecutaAutomatico set, then closed as soon as Show
                ' returns.
                If dt.Rows.Count > 0 Then
                    Dim f As New frmReaviso
                    f.sExecutaAutomatico = True
                    f.Show(frmPrincipal)
                    f.Close()

                    ' The log row is written only in the branch where frmReaviso was run. It
                    ' stores the current user's ID.
                    objAtualizaBancoDados.QUERY_NAME = "INSERT INTO `log_execucao_automatica_reaviso` (`data_execucao`, `descricao`, `id_usuario`) VALUES (NOW(), 'FECHAR ARRECADAÇÃO', '" & vUsuario.ID & "');"
                    repositorioAtualizaBancoDados.Execute(objAtualizaBancoDados)
                End If
            End If

            Cursor.Current = Cursors.Default

        Catch Excpt As Exception
            ' Any failure in the query, the form or the insert lands here. The cursor is restored
            ' in both paths, so it never stays as the wait cursor.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: Closing" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Cursor.Current = Cursors.Default
        End Try


    End Sub


    ''' <summary>
    ''' Returns numero_fatura for a nosso_numero value, taken from the first matching row.
    ''' Backslashes and single quotes are escaped before the value goes into the SQL text.
    ''' </summary>
    Private Function RetornaNumNf_NossoNumero(sNossoNumero As String) As Double
        Try
            Dim strConsulta As String

            strConsulta = "SELECT numero_fatura "
            strConsulta = strConsulta & "FROM nosso_numero "
            strConsulta = strConsulta & "WHERE nosso_numero = '" & Replace(Replace(sNossoNumero, "\", "\\"), "'", "''") & "' "
            objAtualizaBancoDados.QUERY_NAME = strConsulta
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    ' A NULL column becomes "0". The trimmed text is converted to Double on
                    ' assignment. With no rows the function keeps the Double default of 0.
                    RetornaNumNf_NossoNumero = Trim(IIf(IsDBNull(dr("numero_fatura")), "0", dr("numero_fatura")))
                    Exit For
                Next
            End If

        Catch Excpt As Exception
            ' On error the message is shown and the function returns 0, unless a value was already
            ' assigned.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: RetornaNumNf_NossoNumero" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' Looks up the real nf number from a number read from the file. It matches on the first 5, 6,
    ''' 7 or 8 characters, plus the net value and due date. It returns the first match, or 0 when
    ''' none is found.
    ''' </summary>
    Private Function RetornaNumnfReal(ByVal snumNF As String, ByVal dValor As Double, ByVal DataVenc As String) As Double
        Try
            Dim sData As String
            Dim strConsulta As String

            ' DataVenc is expected as dd/MM/yyyy. For example, "15/03/2024" becomes "2024-03-15"
            ' for the SQL comparison.
            sData = Strings.Right(DataVenc, 4) & "-" & Mid(DataVenc, 4, 2) & "-" & Mid(DataVenc, 1, 2)
            sData = Replace(Replace(sData, "\", "\\"), "'", "''")

            strConsulta = "SELECT numnf "
            strConsulta = strConsulta & "FROM nf "
            ' For snumNF "123456789" the candidates are '12345', '123456', '1234567' and
            ' '12345678'. A shorter input yields shorter, possibly repeated prefixes.
            strConsulta = strConsulta & " WHERE numnf in ('" & Mid(snumNF, 1, 5) & "', '" & Mid(snumNF, 1, 6) & "','" & Mid(snumNF, 1, 7) & "','" & Mid(snumNF, 1, 8) & "')"
            ' dValor is turned into text in the current culture. A comma decimal separator is
            ' replaced by a dot so the literal is numeric in SQL, e.g. 123,45 becomes 123.45.
            strConsulta = strConsulta & " And valorliq = " & Replace(dValor, ",", ".") & " and datavenc = '" & sData & "' "
            objAtualizaBancoDados.QUERY_NAME = strConsulta
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                For Each dr As DataRow In dt.Rows
                    RetornaNumnfReal = Trim(IIf(IsDBNull(dr("numnf")), "0", dr("numnf")))
                    Exit For
                Next
            End If

        Catch Excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: RetornaNumnfReal" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


    ''' <summary>
    ''' Reads alngTotLin lines from the file named in txtArq. It adds a grid row and updates the
    ''' totals for every detail record. Errors, including reading past the end of the file, are
    ''' reported in a message box and the file is closed.
    ''' </summary>
    Private Function EncheGradeBoletoITAU(ByVal alngTotLin As Integer) As Boolean
        Dim OBJ_ENTIDADE As entidadeAtualizaBancoDados = New entidadeAtualizaBancoDados()
        Dim OBJ_REPOSITORIO As repositorioAtualizaBancoDados = New repositorioAtualizaBancoDados()
        Dim dtConsulta As DataTable

        Dim TCOD_AGENCI As String = String.Empty
        Dim lstrlinha As String = String.Empty
        Dim codigoLinha As String = String.Empty
        Dim numlinha As Integer = 0
        Dim lbOk As Boolean = False
        Dim lstrCliente As String = String.Empty
        Dim lstrCliente1 As String = String.Empty
        Dim lstrNomeCliente As String = String.Empty
        Dim lstrParc As String = String.Empty
        Dim lstrValDoc As String = String.Empty
        Dim lstrDtPagamento As String = String.Empty
        Dim lstrCarteira As String = String.Empty
        Dim Codigo As String = String.Empty
        Dim strxDIAS_FATURAR As String = String.Empty
        Dim lstrdata As String = String.Empty
        Dim lstrVenctoOrig As String = String.Empty
        Dim lstrMatric As String = String.Empty
        Dim lstrNumerario As String = String.Empty
        Dim lstrVenctoNovo As String = String.Empty
        Dim lsValPag As String = String.Empty
        Dim lstrPrazoVenc As String = String.Empty
        Dim lstrPrazoVencOrig As String = String.Empty
        Dim lstrDtVenc As String = String.Empty
        Dim strSQL As String = String.Empty
        Dim lstrTitDtVenc As String = String.Empty
        Dim lstrDtVencTit As String = String.Empty
        Dim lstrFatCodBarra As String = String.Empty
        Dim lblnDecursoPrazo As Boolean = 0
        Dim lngdecursoPrazo As Long = 0
        Dim lstrValPont As String = String.Empty
        Dim lstrzona As String = String.Empty
        Dim lstrlivro As String = String.Empty
        Dim lstrconta As String = String.Empty
        Dim lstrmesano As String = String.Empty


        lbOk = False

        Try
            Call zeraFrames()

            ' BarraProgresso is called with 0 and the line count before reading, with 1 once per
            ' line, and with 2 when done. The file is opened as file number 1, which both exit
            ' paths close.
            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, alngTotLin, " (Leitura do Arquivo)")

            'Abrindo Arquivo para Leitura
            FileOpen(1, txtArq.Text, OpenMode.Input)

            'Varrendo Linhas do Arquivo para Processar
            For numlinha = 0 To (alngTotLin - 1)
                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " (Leitura do Arquivo)")

                lstrlinha = LineInput(1)

                ' The first character is the record type. "0" is the header and "1" is a detail
                ' record; any other type falls through the Select and is skipped.
                codigoLinha = Mid$(lstrlinha, 1, 1)

                Select Case codigoLinha
                    Case "0"

                        ' Header date at columns 95–100 is in ddmmyy form. For example, "150324"
                        ' becomes "2024-03-15".
                        lstrdata = Mid$(lstrlinha, 95, 6)
                        lstrdata = "20" & Mid$(lstrdata, 5, 2) & "-" & Mid$(lstrdata, 3, 2) & "-" & Mid$(lstrdata, 1, 2)

                        ' The agency code at columns 27–30 is kept for every following detail row
                        ' in column 7.
                        TCOD_AGENCI = Trim(Mid$(lstrlinha, 27, 4))

                    Case "1"
                        Dim lngFatura As String

                        ' Columns 63–70 hold the value used as the nosso_numero fallback key when
                        ' the invoice is not found by number and date.
                        lngFatura = Mid$(lstrlinha, 63, 8)

                        lstrParc = Mid$(lstrlinha, 38, 25)
                        lstrParc = Strings.Left(lstrParc, 10)

                        ' Val reads the invoice number at columns 117–126 and stops at the first
                        ' non-numeric character, so a blank field gives 0. lngNumNFReal keeps this
                        ' original value because ldblNumNf is overwritten by the lookup result.
                        ldblNumNf = Val(Mid$(lstrlinha, 117, 10))

                        Dim lngNumNFReal As Double
                        lngNumNFReal = Val(Mid$(lstrlinha, 117, 10))

                        ' Amounts are stored in cents. For example, "0000000012345" gives 123.45.
                        lstrValDoc = CDbl(Mid$(lstrlinha, 254, 13)) / 100

                        ' Columns 147–152 feed the payment date (yyyy-mm-dd), the title due date
                        ' and lstrDtVenc (dd/mm/yyyy). For example, "150324" gives "2024-03-15"
                        ' and "15/03/2024".
                        lstrDtPagamento = Trim(Mid$(lstrlinha, 147, 6))
                        lstrDtPagamento = "20" & Mid$(lstrDtPagamento, 5, 2) & "-" & Mid$(lstrDtPagamento, 3, 2) & "-" & Mid$(lstrDtPagamento, 1, 2)

                        lstrTitDtVenc = Trim(Mid$(lstrlinha, 147, 6))
                        lstrTitDtVenc = Mid$(lstrTitDtVenc, 1, 2) & "/" & Mid$(lstrTitDtVenc, 3, 2) & "/20" & Mid$(lstrTitDtVenc, 5, 2)

                        ' The form-level ldteVecto falls back to 01/01/1900 when the built text is
                        ' not a valid date.
                        ldteVecto = IIf(IsDate(lstrTitDtVenc), lstrTitDtVenc, "01/01/1900")

                        ' A blank carteira becomes 0. CDbl drops leading zeros, so "007" is shown
                        ' as "7" with its description in column 9.
                        lstrCarteira = Trim(Mid$(lstrlinha, 189, 3))
                        If Trim(lstrCarteira) = "" Then
                            lstrCarteira = 0
                        End If

                        Codigo = CDbl(lstrCarteira)
                        If Trim(Codigo) = "" Then
                            Codigo = 0
                        End If

                        strxDIAS_FATURAR = Trim(Mid$(lstrlinha, 109, 2))
                        lstrNumerario = "1113791"
                        ' A blank paid-value field is treated as 0 before Val. The value is in
                        ' cents, like the other amounts.
                        lsValPag = Val(IIf(Len(Trim(Mid$(lstrlinha, 215, 13))) = 0, 0, Mid$(lstrlinha, 215, 13))) / 100
                        lstrCliente = UCase(Trim(Mid$(lstrlinha, 32, 25)))
                        lstrCliente1 = Trim(Mid$(lstrlinha, 32, 25))

                        ' The zero-based line index of this record in the file is shown in column
                        ' 13.
                        lstrMatric = numlinha

                        lstrVenctoNovo = Trim(Mid$(lstrlinha, 294, 6))
                        lstrVenctoNovo = Mid$(lstrVenctoNovo, 1, 2) & "/" & Mid$(lstrVenctoNovo, 3, 2) & "/20" & Mid$(lstrVenctoNovo, 5, 2)
                        lstrDtVencTit = CDate(IIf(IsDate(lstrVenctoNovo), lstrVenctoNovo, "01/01/1900"))

                        lstrVenctoOrig = Trim(Mid$(lstrlinha, 147, 6))

                        lstrDtVenc = Trim(Mid$(lstrlinha, 147, 6))
                        lstrDtVenc = Mid$(lstrDtVenc, 1, 2) & "/" & Mid$(lstrDtVenc, 3, 2) & "/20" & Mid$(lstrDtVenc, 5, 2)

                        lstrVenctoOrig = "20" & Mid$(lstrVenctoOrig, 5, 2) & "-" & Mid$(lstrVenctoOrig, 3, 2) & "-" & Mid$(lstrVenctoOrig, 1, 2)

                        ' The deadline date comes from columns 111–116. An invalid value becomes
                        ' 01/01/1900, which makes the day count below negative.
                        lstrPrazoVenc = Trim(Mid$(lstrlinha, 111, 6))
                        lstrPrazoVenc = Mid$(lstrPrazoVenc, 1, 2) & "/" & Mid$(lstrPrazoVenc, 3, 2) & "/20" & Mid$(lstrPrazoVenc, 5, 2)

                        lstrPrazoVencOrig = CDate(IIf(IsDate(lstrPrazoVenc), lstrPrazoVenc, "01/01/1900"))

                        lstrFatCodBarra = Trim(Mid$(lstrlinha, 166, 3))

                        ' Value in cents at columns 153–165. When it is zero, the document value
                        ' from column 254 is used instead.
                        lstrValPont = CDbl(Mid$(lstrlinha, 153, 13)) / 100

                        If lstrValPont = 0 Then
                            lstrValPont = lstrValDoc
                        End If

                        ' First lookup by number, amount and date. If it returns 0, it retries
                        ' with the untouched number parsed from the line.
                        ldblNumNf = RetornaNumnfReal(CStr(ldblNumNf), lstrValPont, lstrTitDtVenc)

                        If ldblNumNf = 0 Then
                            ldblNumNf = RetornaNumnfReal(CStr(lngNumNFReal), lstrValPont, lstrTitDtVenc)
                        End If

                        lblnDecursoPrazo = False
                        ' Reads the unit and customer data for the invoice number and due date.
                        ' When several rows match, the last row's values are kept.
                        strSQL = "Select Distinct f.zona, f.livro, f.conta, f.mesano, c.nome as strNome "
                        strSQL = strSQL & "FROM uc_faturamento ub INNER JOIN nf f On(f.unid_id = ub.id) "
                        strSQL = strSQL & "INNER JOIN consum c On(c.consreg = f.cons_id) "
                        strSQL = strSQL & "Where 1=1 "
                        strSQL = strSQL & "And f.numnf = '" & ldblNumNf & "' "
                        strSQL = strSQL & "And f.datavenc = '" & Replace(Replace(VB6.Format(lstrTitDtVenc, "yyyy-MM-dd"), "\", "\\"), "'", "''") & "' "
                        OBJ_ENTIDADE.QUERY_NAME = strSQL
                        dtConsulta = OBJ_REPOSITORIO.Consultar(OBJ_ENTIDADE)

                        If dtConsulta.Rows.Count > 0 Then
                            For Each dr As DataRow In dtConsulta.Rows
                                lstrNomeCliente = IIf(IsDBNull(dr("strNome")), "", dr("strNome"))
                                lstrzona = IIf(IsDBNull(dr("zona")), "", dr("zona"))
                                lstrlivro = IIf(IsDBNull(dr("livro")), "", dr("livro"))
                                lstrconta = IIf(IsDBNull(dr("conta")), "", dr("conta"))
                                lstrmesano = IIf(IsDBNull(dr("mesano")), "", dr("mesano"))
                            Next
                        Else
                            ' Not found by number and date, so the invoice number is taken from
                            ' nosso_numero via columns 63–70. nf is then queried by number alone,
                            ' without the due date.
                            ldblNumNf = RetornaNumNf_NossoNumero(lngFatura)

                            strSQL = "Select Distinct f.zona, f.livro, f.conta, f.mesano "
                            strSQL = strSQL & "FROM nf f "
                            strSQL = strSQL & "Where 1=1 "
                            strSQL = strSQL & "And f.numnf = '" & ldblNumNf & "' "
                            OBJ_ENTIDADE.QUERY_NAME = strSQL
                            dtConsulta = OBJ_REPOSITORIO.Consultar(OBJ_ENTIDADE)

                            If dtConsulta.Rows.Count > 0 Then
                                For Each dr2 As DataRow In dtConsulta.Rows
                                    lstrzona = IIf(IsDBNull(dr2("zona")), "", dr2("zona"))
                                    lstrlivro = IIf(IsDBNull(dr2("livro")), "", dr2("livro"))
                                    lstrconta = IIf(IsDBNull(dr2("conta")), "", dr2("conta"))
                                    lstrmesano = IIf(IsDBNull(dr2("mesano")), "", dr2("mesano"))
                                Next
                            Else
                                ' Nothing found by either route, so the fields are cleared and the
                                ' previous record's values do not appear on this row.
                                lstrNomeCliente = ""
                                lstrzona = ""
                                lstrlivro = ""
                                lstrconta = ""
                                lstrmesano = ""
                            End If

                        End If

                        ' DateDiff gives deadline minus payment date in days. For example, payment
                        ' 01/03 and deadline 20/03 give 19. With sDecursoPrazoDias 10, the row is
                        ' marked DP in column 8.
                        If sDecursoPrazo = "S" Then
                            lngdecursoPrazo = DateDiff(DateInterval.Day, CDate(lstrDtPagamento), CDate(lstrPrazoVencOrig))
                            If lngdecursoPrazo > sDecursoPrazoDias Then
                                lblnDecursoPrazo = True
                            End If
                        End If


                        'Carregando a Grade com os Dados
                        With mfgDados
                            ' Adds one grid row and fills it by column index. Columns 10–12, 14
                            ' and 15 are left empty.
                            .Rows = mfgDados.Rows + 1
                            .set_TextMatrix((.Rows - 1), 0, lstrzona & "." & lstrlivro & "." & lstrconta)
                            ' The invoice number is padded to nine digits and followed by its
                            ' mesano. For example, 12345 becomes "000012345 - " plus the mesano.
                            .set_TextMatrix((.Rows - 1), 1, VB6.Format(CStr(ldblNumNf), "000000000") & " - " & lstrmesano)
                            .set_TextMatrix((.Rows - 1), 2, lstrPrazoVenc)
                            .set_TextMatrix((.Rows - 1), 3, ldteVecto)
                            .set_TextMatrix((.Rows - 1), 4, Format(CDec(lstrValPont), "#,##0.00"))
                            .set_TextMatrix((.Rows - 1), 5, Format(CDec(lsValPag), "#,##0.00"))
                            .set_TextMatrix((.Rows - 1), 6, lstrFatCodBarra)
                            ' The agency is left-padded with zeros to five characters. For
                            ' example, "1234" becomes "01234".
                            .set_TextMatrix((.Rows - 1), 7, TCOD_AGENCI.ToString.Trim.PadLeft(5, "0"))
                            .set_TextMatrix((.Rows - 1), 8, IIf(lblnDecursoPrazo, "DP - Decurso de Prazo", strxDIAS_FATURAR & " - " & DbCodToDescri(strxDIAS_FATURAR, "I")))
                            .set_TextMatrix((.Rows - 1), 9, Codigo & " - " & ArCodToDescri(Codigo, "C"))
                            .set_TextMatrix((.Rows - 1), 10, "")
                            .set_TextMatrix((.Rows - 1), 11, "")
                            .set_TextMatrix((.Rows - 1), 12, "")
                            .set_TextMatrix((.Rows - 1), 13, lstrMatric)
                            .set_TextMatrix((.Rows - 1), 14, "")
                            .set_TextMatrix((.Rows - 1), 15, "")
                        End With

                        ' Running totals are kept in the text boxes themselves and re-parsed for
                        ' every record, so they must hold numeric text. "Standard" formats with
                        ' group separators and two decimals.
                        txtEfReg.Text = CInt(txtEfReg.Text) + 1
                        txtEfVlr.Text = VB6.Format(CDbl(txtEfVlr.Text) + CDbl(lstrValPont), "Standard")
                        txtEfTax.Text = VB6.Format(CDbl(txtEfTax.Text) + CDbl(lsValPag), "Standard")


                End Select
            Next
            ' Closes file 1 on the normal path; the Catch block closes it on failure.
            FileClose(1)
            EncheGradeBoletoITAU = lbOk
            Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 2, 0, "")

        Catch excpt As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: EncheGradeBoletoITAU" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            FileClose(1)
        End Try

    End Function


End Class
