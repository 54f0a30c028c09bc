' Moves open invoices out of the `nf` table into `nftransicao` so they can be billed again. It
' works in three modes: one invoice found by number and reference month, every open invoice under
' the checked route prefixes, or every open invoice under the checked grouping codes. In
' individual mode the search must run first, because it fills the text boxes and the two module
' fields that cmdProcessar reads. For each invoice, TransfereFatura does the table move. After a
' successful move, BaixaBoletoHibrido or BaixaPix asks the bank to cancel each linked charge
' record and deletes that record when the bank confirms. All SQL is built as text and run through
' one repository pair for reads and another for writes.
Imports Microsoft.VisualBasic.Compatibility
Imports dalmera.UI.Desktop.moduleGlobal
Partial Class frmDesFaturamento
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Net value and UF of the invoice found by the last individual search. cmdBuscaIndi resets
    ''' both at its start, and cmdProcessar copies them into the entity sent to the bank routines,
    ''' so they match txtNumNf only while the search and the processing use the same number.
    ''' </summary>
    Dim ldblValorLiquidoNf As Double = 0
    Dim lstrUfNf As String = String.Empty

    ''' <summary>
    ''' dt is shared by most query routines: the search, VerExisteFatura, VerExisteFaturaNF3e,
    ''' VerExisteCorte, CarregaRotas, CarregaAgrupamento and route mode. After any call it holds
    ''' that call's result. Grouping mode reads its selection into dt2, which the existence checks
    ''' do not touch.
    ''' </summary>
    Dim dt As DataTable
    Dim dt2 As DataTable
    Dim dt3 As DataTable
    Dim dt4 As DataTable

    ''' <summary>
    ''' Read pair: QUERY_NAME is set to the SELECT text just before each Consultar call, which
    ''' returns a DataTable.
    ''' </summary>
    Dim objAtualizaBancoDados As dalmera.ENTIDADE.entidadeAtualizaBancoDados = New ENTIDADE.entidadeAtualizaBancoDados()
    Dim repositorioAtualizaBancoDados As dalmera.BLL.Repositorio.repositorioAtualizaBancoDados = New BLL.Repositorio.repositorioAtualizaBancoDados()

    ''' <summary>
    ''' Write pair: QUERY_NAME is set to a DELETE, INSERT or UPDATE just before each Execute call.
    ''' Only TransfereFatura and VerExisteCorte use it.
    ''' </summary>
    Dim objExecAtualizaBancoDados As dalmera.ENTIDADE.entidadeAtualizaBancoDados = New ENTIDADE.entidadeAtualizaBancoDados()
    Dim repositorioExecAtualizaBancoDados As dalmera.BLL.Repositorio.repositorioAtualizaBancoDados = New BLL.Repositorio.repositorioAtualizaBancoDados()

    ''' <summary>
    ''' Looks up one invoice by number and reference month, shows its zone, book, account, TA and
    ''' name, and enables Processar only when the invoice is unpaid and VerExisteCorte allows it. A
    ''' non-numeric number does nothing beyond clearing the boxes, with no message.
    ''' </summary>
    Private Sub cmdBuscaIndi_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBuscaIndi.Click

        Dim lstrZona As String
        Dim lstrLivro As String
        Dim lstrConta As String
        Dim llngUnidId As Integer
        Dim lstrTa As String
        Dim lstrGrupo As String
        Dim lstrNome As String = Nothing
        Dim ldtmData As Date
        Dim ldblNumNf As Double
        Dim llngMesAno As Integer
        Dim lblnCorte As Boolean
        Dim lstrSql As String
        Dim lstrDataPag As String = Nothing
        Dim lstrFlgSt As String = Nothing

        Try
            ' Resetting here means a failed or empty search cannot leave the previous invoice's
            ' value and UF behind for cmdProcessar.
            ldblValorLiquidoNf = 0
            lstrUfNf = String.Empty

            txtZona.Text = ""
            txtLivro.Text = ""
            txtConta.Text = ""
            txtNome.Text = ""
            txtTa.Text = ""

            If IsNumeric(txtNumNf.Text) Then
                ldblNumNf = CDbl(txtNumNf.Text)
                ' Month key from txtMesAno: its last four characters (year) are placed before its
                ' first two (month), so text in MM/YYYY form yields the integer YYYYMM used by
                ' `mesano_ref`.
                llngMesAno = CInt(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2))

                llngUnidId = 0
                lstrTa = ""
                lstrGrupo = ""
                lstrZona = ""
                lstrLivro = ""
                lstrConta = ""
                ldtmData = CDate("01/01/1951")

                lstrSql = ""
                ' The query has no flgst filter, so paid invoices are found too; LIMIT 0, 1 means
                ' the loop below runs at most once.
                lstrSql = lstrSql & "SELECT `nf`.`unid_id`, " & vbCrLf
                lstrSql = lstrSql & "       `nf`.`ta`, " & vbCrLf
                lstrSql = lstrSql & "       `nf`.`grupo`, " & vbCrLf
                lstrSql = lstrSql & "       `nf`.`zona`, " & vbCrLf
                lstrSql = lstrSql & "       `nf`.`livro`, " & vbCrLf
                lstrSql = lstrSql & "       `nf`.`conta`, " & vbCrLf
                lstrSql = lstrSql & "       `nf`.`datapag`, " & vbCrLf
                lstrSql = lstrSql & "       `nf`.`flgst`, " & vbCrLf
                lstrSql = lstrSql & "       `nf`.`mesano_ref`, " & vbCrLf
                lstrSql = lstrSql & "       `nf`.`mesano`, " & vbCrLf
                lstrSql = lstrSql & "       `nf`.`valorliq`, " & vbCrLf
                lstrSql = lstrSql & "       `nf`.`uf`, " & vbCrLf
                lstrSql = lstrSql & "       `nf`.`numnf` " & vbCrLf
                lstrSql = lstrSql & "  FROM `nf` " & vbCrLf
                lstrSql = lstrSql & " WHERE `nf`.`mesano_ref` = " & llngMesAno & vbCrLf
                lstrSql = lstrSql & "   AND `nf`.`numnf`      = " & ldblNumNf
                lstrSql = lstrSql & " LIMIT 0, 1"

                objAtualizaBancoDados.QUERY_NAME = lstrSql
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt.Rows.Count > 0 Then
                    For Each row As DataRow In dt.Rows
                        ' A NULL unid_id becomes 0, and the check further down then reports the
                        ' invoice as missing even though a row was found.
                        llngUnidId = CInt(IIf(IsDBNull(row("unid_id")), 0, row("unid_id")))
                        ' The TA keeps characters three and four of the trimmed value. A NULL uses
                        ' "01B1", which gives "B1"; cmdProcessar later drops the last character of
                        ' this text to get the group.
                        lstrTa = Mid(Trim(CStr(IIf(IsDBNull(row("ta")), "01B1", row("ta")))), 3, 2)
                        lstrGrupo = Trim(CStr(IIf(IsDBNull(row("grupo")), "B", row("grupo"))))
                        ' The numeric masks pad with zeros: zone "7" becomes "007", book "3"
                        ' becomes "03", and account "1234" becomes "001234".
                        lstrZona = VB6.Format(Trim(CStr(IIf(IsDBNull(row("zona")), "0", row("zona")))), "000")
                        lstrLivro = VB6.Format(Trim(CStr(IIf(IsDBNull(row("livro")), "0", row("livro")))), "00")
                        lstrConta = VB6.Format(Trim(CStr(IIf(IsDBNull(row("conta")), "0", row("conta")))), "000000")
                        lstrDataPag = VB6.Format(Trim(CStr(IIf(IsDBNull(row("datapag")), "0000-00-00", row("datapag")))), "0000-00-00")
                        lstrFlgSt = Trim(CStr(IIf(IsDBNull(row("flgst")), "", row("flgst"))))
                        ldblValorLiquidoNf = CDbl(IIf(IsDBNull(row("valorliq")), 0, row("valorliq")))
                        lstrUfNf = Trim(CStr(IIf(IsDBNull(row("uf")), "", row("uf"))))
                    Next
                End If

                ' The name is looked up only when a group was read. When no invoice row exists,
                ' lstrGrupo stays empty and the name stays blank.
                If Len(Trim(lstrGrupo)) > 0 Then
                    lstrSql = ""
                    lstrSql = lstrSql & "SELECT `nome` "
                    lstrSql = lstrSql & "  FROM uc_faturamento "
                    lstrSql = lstrSql & " WHERE `id` = " & llngUnidId

                    objAtualizaBancoDados.QUERY_NAME = lstrSql
                    dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                    If dt2.Rows.Count > 0 Then
                        For Each row2 As DataRow In dt2.Rows
                            lstrNome = CStr(IIf(IsDBNull(row2("nome")), "", row2("nome")))
                        Next
                    Else
                        lstrNome = ""
                    End If
                Else
                    lstrNome = ""
                End If

                ' Existence is decided by unid_id, not by the row count: no row, or a row with
                ' unid_id 0 or NULL, stops here with the text boxes still cleared.
                If llngUnidId = 0 Then
                    MsgBox("Esta fatura não existe na arrecadação!", MsgBoxStyle.Information, "Mensagem do Sistema")
                    Exit Sub
                End If

                txtZona.Text = lstrZona
                txtLivro.Text = lstrLivro
                txtConta.Text = lstrConta
                txtNome.Text = lstrNome
                txtTa.Text = lstrTa

                ' The invoice counts as paid when its payment date is not the zero default or its
                ' flgst is "P"; either case disables Processar.
                If lstrDataPag <> "0000-00-00" Or lstrFlgSt = "P" Then
                    MsgBox("Esta Fatura já foi paga, não pode ser faturada!", MsgBoxStyle.Information, "Mensagem do Sistema")
                    cmdProcessar.Enabled = False
                Else
                    ' VerExisteCorte has a side effect: when it returns True because of an "R" or
                    ' "E" cut record, it has already deleted that record.
                    lblnCorte = VerExisteCorte()
                    If Not lblnCorte Then
                        MsgBox("Esta fatura já foi Cortada/Paga e não pode ser processada!", MsgBoxStyle.Information, "Mensagem do Sistema")
                        cmdProcessar.Enabled = False
                    Else
                        cmdProcessar.Enabled = True
                    End If
                End If
            End If

        Catch ex As Exception
            ' Err.Description carries the text of the exception just caught, so it matches ex.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdBuscaIndi_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdBuscaRota_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBuscaRota.Click
        ' Reloads the route list from the current dtpMesAno month.
        CarregaRotas()
    End Sub

    ''' <summary>
    ''' Runs the transfer for the selected mode. Each transferred invoice is then matched to its
    ''' charge records by number, month text and group. Each record whose bank identifier matches a
    ''' case below is sent to BaixaBoletoHibrido or BaixaPix; records with any other identifier are
    ''' left untouched.
    ''' </summary>
    Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click

        Dim lstrTypeScope As String = String.Empty
        Dim lstrSql As String
        Dim lstrFiltro As String
        Dim lintI As Short
        Dim ldblNumNf As Double
        Dim llngMesAno As Integer
        Dim lblnRet As Boolean
        Dim objNf As dalmera.ENTIDADE.entidadeNf = Nothing
        Dim objNfPix As dalmera.ENTIDADE.entidadeNfPix = Nothing
        Dim repNfPix As dalmera.BLL.Repositorio.repositorioNfPix = Nothing

        Try
            objNf = New dalmera.ENTIDADE.entidadeNf()
            objNfPix = New dalmera.ENTIDADE.entidadeNfPix()
            repNfPix = New dalmera.BLL.Repositorio.repositorioNfPix()

            lblnRet = False

            ' Individual mode uses txtNumNf and txtMesAno directly, with the same
            ' MM/YYYY-to-YYYYMM conversion as the search.
            If opbIndividual.Checked Then
                If IsNumeric(txtNumNf.Text) Then
                    ldblNumNf = CDbl(txtNumNf.Text)
                    llngMesAno = CInt(Strings.Right(txtMesAno.Text, 4) & Strings.Left(txtMesAno.Text, 2))

                    ' A False result ends the click with no success message; TransfereFatura shows
                    ' its own message only for the NF3e case and for errors.
                    lblnRet = TransfereFatura(ldblNumNf, llngMesAno)
                    If Not lblnRet Then Exit Sub

                    ' Zone, book and account come from the text boxes filled by the search, and
                    ' value and UF from the module fields, so this entity describes the last
                    ' searched invoice.
                    objNf.NUMNF = ldblNumNf
                    objNf.VALORLIQ = ldblValorLiquidoNf
                    objNf.ZONA = txtZona.Text
                    objNf.LIVRO = txtLivro.Text
                    objNf.CONTA = txtConta.Text
                    objNf.MESANO = Convert.ToString(txtMesAno.Text)
                    objNf.UF = lstrUfNf

                    objNfPix.NUMNF = Convert.ToDouble(ldblNumNf)
                    objNfPix.MESANO = Convert.ToString(txtMesAno.Text)
                    ' The group is the TA text without its last character: "B1" gives "B". An
                    ' empty TA makes Substring throw; the Catch then reports it after the transfer
                    ' has already been committed.
                    objNfPix.GRUPO = Convert.ToString(txtTa.Text.Substring(0, txtTa.Text.Length - 1))

                    ' lstNfPix is typed Object, so Count and the For Each loop are bound at run
                    ' time against whatever Select returns.
                    Dim lstNfPix As Object = repNfPix.Select(objNfPix)
                    If lstNfPix.Count <> 0 Then
                        For Each itemPix As dalmera.ENTIDADE.entidadeNfPix In lstNfPix
                            ' Identifiers are compared exactly. For the one case that reads a
                            ' TYPE.SCOPE setting, only "boletoHibrido" or "pix" leads to a bank
                            ' call; any other setting value skips the record.
                            Select Case itemPix.BANIDENT
                                Case "SICOOB"
                                    lstrTypeScope = CStr(GetConfig("TYPE.SCOPE.SICOOB", Nothing, Nothing, ""))
                                    If lstrTypeScope = "boletoHibrido" Then
                                        BaixaBoletoHibrido(itemPix, objNf, lstrTypeScope)
                                    ElseIf lstrTypeScope = "pix" Then
                                        BaixaPix(itemPix, objNf, lstrTypeScope)
                                    End If
                                Case "BANCO DO BRASIL"
                                    BaixaBoletoHibrido(itemPix, objNf, String.Empty)
                                Case "CAIXA ECONOMICA"
                                    BaixaBoletoHibrido(itemPix, objNf, String.Empty)
                            End Select
                        Next
                    End If

                    ' lblnRet is always True here, because a False result already exited above.
                    If lblnRet Then
                        MsgBox("Fatura " & txtNumNf.Text & " do mês e ano " & txtMesAno.Text & " transferida para faturamento com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")
                    End If
                Else
                    MsgBox("Por favor, informar um númeração de fatura válida!", MsgBoxStyle.Information, "Mensagem do Sistema")
                    txtNumNf.Focus()
                End If

            ElseIf opbRota.Checked Then
                ' Route mode takes its month key from dtpMesAno formatted as yyyymm.
                llngMesAno = CInt(VB6.Format(dtpMesAno.Value, "yyyymm"))

                lstrFiltro = ""
                With lsvRotas
                    If .Items.Count > 0 Then
                        For lintI = 0 To .Items.Count - 1
                            ' Each checked route prefix is wrapped in single quotes and followed
                            ' by a comma. For example, checked "0101" and "0203" give
                            ' "'0101','0203',", and the next line cuts the trailing comma.
                            If .Items(lintI).Checked Then lstrFiltro = lstrFiltro & "'" & .Items(lintI).Text & "',"
                        Next
                    End If
                End With

                ' When no route is checked the filter stays empty, so every open invoice of the
                ' month is selected, whatever the route list shows.
                If Len(Trim(lstrFiltro)) > 0 Then lstrFiltro = " AND MID(`nf`.`rota`, 1, 4) IN ( " & Strings.Left(lstrFiltro, Len(lstrFiltro) - 1) & ") "

                lstrSql = ""
                lstrSql = lstrSql & "SELECT `nf`.`numnf`,`nf`.`anomes_fat`,`nf`.`mesano`,`nf`.`grupo`,`nf`.`valorliq`,`nf`.`uf`,`nf`.`zona`,`nf`.`livro`,`nf`.`conta` "
                lstrSql = lstrSql & "  FROM `nf` "
                ' Rows are chosen by `anomes_fat`, but TransfereFatura looks them up by
                ' `mesano_ref` with the same key. A row whose two columns differ is not found, and
                ' no transfer happens for it.
                lstrSql = lstrSql & " WHERE `nf`.`anomes_fat` = " & VB6.Format(dtpMesAno.Value, "yyyymm")
                lstrSql = lstrSql & "   AND `nf`.`flgst` = '' "
                lstrSql = lstrSql & lstrFiltro
                ' Micro-generation keeps rows where either flag column equals 1.
                If chkSomenteMicroGeracao.CheckState = CheckState.Checked Then lstrSql = lstrSql & "   AND (`nf`.`micro_geracao` = 1 OR `nf`.`micro_geracao_distribuida` = 1) "
                ' `codclas` is compared as text, so BETWEEN follows string ordering.
                If chkSomenteBaixaRenda.CheckState = CheckState.Checked Then lstrSql = lstrSql & "   AND (`nf`.`codclas` BETWEEN '9102' AND '9106') "

                objAtualizaBancoDados.QUERY_NAME = lstrSql
                dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt.Rows.Count > 0 Then
                    ' BarraProgresso is called with 0 and the row count before the loop and with 1
                    ' after each row.
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, "")

                    For Each row As DataRow In dt.Rows
                        ldblNumNf = CDbl(IIf(IsDBNull(row("numnf")), 0, row("numnf")))
                        ' In route mode a False result does not stop the loop, but the bank
                        ' cancellation below is skipped for that invoice. The success message at the
                        ' end is shown whatever the results were.
                        lblnRet = TransfereFatura(ldblNumNf, llngMesAno)

                        ' Unlike individual mode, the entity is built from the selected row, with
                        ' the same zero masks the search applies.
                        objNf.NUMNF = ldblNumNf
                        objNf.VALORLIQ = CDbl(IIf(IsDBNull(row("valorliq")), 0, row("valorliq")))
                        objNf.ZONA = VB6.Format(Trim(CStr(IIf(IsDBNull(row("zona")), "0", row("zona")))), "000")
                        objNf.LIVRO = VB6.Format(Trim(CStr(IIf(IsDBNull(row("livro")), "0", row("livro")))), "00")
                        objNf.CONTA = VB6.Format(Trim(CStr(IIf(IsDBNull(row("conta")), "0", row("conta")))), "000000")
                        objNf.MESANO = Convert.ToString(IIf(IsDBNull(row("mesano")), String.Empty, row("mesano")))
                        objNf.UF = Trim(CStr(IIf(IsDBNull(row("uf")), "", row("uf"))))

                        objNfPix.NUMNF = Convert.ToDouble(IIf(IsDBNull(row("numnf")), 0, row("numnf")))
                        objNfPix.MESANO = Convert.ToString(IIf(IsDBNull(row("mesano")), String.Empty, row("mesano")))
                        ' Here the group is the row's `grupo` value as stored; individual mode
                        ' instead derives it from the TA text.
                        objNfPix.GRUPO = Convert.ToString(IIf(IsDBNull(row("grupo")), String.Empty, row("grupo")))

                        Dim lstNfPix As Object = repNfPix.Select(objNfPix)
                        If lblnRet AndAlso lstNfPix.Count <> 0 Then
                            For Each itemPix As dalmera.ENTIDADE.entidadeNfPix In lstNfPix
                                Select Case itemPix.BANIDENT
                                    Case "SICOOB"
                                        lstrTypeScope = CStr(GetConfig("TYPE.SCOPE.SICOOB", Nothing, Nothing, ""))
                                        If lstrTypeScope = "boletoHibrido" Then
                                            BaixaBoletoHibrido(itemPix, objNf, lstrTypeScope)
                                        ElseIf lstrTypeScope = "pix" Then
                                            BaixaPix(itemPix, objNf, lstrTypeScope)
                                        End If
                                    Case "BANCO DO BRASIL"
                                        BaixaBoletoHibrido(itemPix, objNf, String.Empty)
                                    Case "CAIXA ECONOMICA"
                                        BaixaBoletoHibrido(itemPix, objNf, String.Empty)
                                End Select
                            Next
                        End If

                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                    Next
                Else
                    MsgBox("Não foi encontrado nenhuma fatura para transferência, favor mude os filtros!", MsgBoxStyle.Information, "Mensagem do Sistema")
                    Exit Sub
                End If

                MsgBox("Transferência para em faturamento realizada com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")

            ElseIf opbAgrupa.Checked Then
                ' Grouping mode takes its month key from dtpMesAnoAgru; the selection below uses
                ' dt2, so the existence checks inside TransfereFatura cannot replace it.
                llngMesAno = CInt(VB6.Format(dtpMesAnoAgru.Value, "yyyymm"))

                lstrFiltro = ""
                ' An empty result from MontaFiltroAgrupa adds no condition, which selects every
                ' open invoice of the month.
                lstrFiltro = MontaFiltroAgrupa()

                lstrSql = ""
                lstrSql = lstrSql & "SELECT `nf`.`numnf`,`nf`.`anomes_fat`,`nf`.`mesano`,`nf`.`grupo`,`nf`.`valorliq`,`nf`.`uf`,`nf`.`zona`,`nf`.`livro`,`nf`.`conta` "
                lstrSql = lstrSql & "  FROM `nf` "
                lstrSql = lstrSql & " WHERE `nf`.`anomes_fat` = " & VB6.Format(dtpMesAnoAgru.Value, "yyyymm")
                lstrSql = lstrSql & "   AND `nf`.`flgst` = '' "
                lstrSql = lstrSql & lstrFiltro

                objAtualizaBancoDados.QUERY_NAME = lstrSql
                dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

                If dt2.Rows.Count > 0 Then
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt2.Rows.Count, "")

                    For Each row As DataRow In dt2.Rows
                        ldblNumNf = CDbl(IIf(IsDBNull(row("numnf")), 0, row("numnf")))
                        lblnRet = TransfereFatura(ldblNumNf, llngMesAno)

                        objNf.NUMNF = ldblNumNf
                        objNf.VALORLIQ = CDbl(IIf(IsDBNull(row("valorliq")), 0, row("valorliq")))
                        objNf.ZONA = VB6.Format(Trim(CStr(IIf(IsDBNull(row("zona")), "0", row("zona")))), "000")
                        objNf.LIVRO = VB6.Format(Trim(CStr(IIf(IsDBNull(row("livro")), "0", row("livro")))), "00")
                        objNf.CONTA = VB6.Format(Trim(CStr(IIf(IsDBNull(row("conta")), "0", row("conta")))), "000000")
                        objNf.MESANO = Convert.ToString(IIf(IsDBNull(row("mesano")), String.Empty, row("mesano")))
                        objNf.UF = Trim(CStr(IIf(IsDBNull(row("uf")), "", row("uf"))))

                        objNfPix.NUMNF = Convert.ToDouble(IIf(IsDBNull(row("numnf")), 0, row("numnf")))
                        objNfPix.MESANO = Convert.ToString(IIf(IsDBNull(row("mesano")), String.Empty, row("mesano")))
                        objNfPix.GRUPO = Convert.ToString(IIf(IsDBNull(row("grupo")), String.Empty, row("grupo")))

                        Dim lstNfPix As Object = repNfPix.Select(objNfPix)
                        If lblnRet AndAlso lstNfPix.Count <> 0 Then
                            For Each itemPix As dalmera.ENTIDADE.entidadeNfPix In lstNfPix
                                Select Case itemPix.BANIDENT
                                    Case "SICOOB"
                                        lstrTypeScope = CStr(GetConfig("TYPE.SCOPE.SICOOB", Nothing, Nothing, ""))
                                        If lstrTypeScope = "boletoHibrido" Then
                                            BaixaBoletoHibrido(itemPix, objNf, lstrTypeScope)
                                        ElseIf lstrTypeScope = "pix" Then
                                            BaixaPix(itemPix, objNf, lstrTypeScope)
                                        End If
                                    Case "BANCO DO BRASIL"
                                        BaixaBoletoHibrido(itemPix, objNf, String.Empty)
                                    Case "CAIXA ECONOMICA"
                                        BaixaBoletoHibrido(itemPix, objNf, String.Empty)
                                End Select
                            Next
                        End If

                        ' In grouping mode the loop stops at the first invoice that could not be
                        ' moved. Its bank cancellations are skipped, and so is the progress step.
                        If Not lblnRet Then
                            Exit For
                        End If

                        BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, "")
                    Next
                Else
                    MsgBox("Não foi encontrado nenhuma fatura para transferência, favor mude os filtros!", MsgBoxStyle.Information, "Mensagem do Sistema")
                End If

                ' The message depends on the last lblnRet: it shows only when every row was
                ' transferred. An empty selection also leaves it False, so only the not-found
                ' message appears.
                If lblnRet Then
                    MsgBox("Transferência para em faturamento realizada com sucesso!", MsgBoxStyle.Information, "Mensagem do Sistema")
                End If
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProcessar_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Moves one invoice from `nf` to `nftransicao` and returns True only when the move ran. It
    ''' refuses when an NF3e was already sent. It returns False without a message when `nf` has no
    ''' open row for the number and month, including the case where `nftransicao` already holds one.
    ''' </summary>
    Private Function TransfereFatura(ByVal adblNumNf As Double, ByVal alngMesAno As Integer) As Boolean

        Dim lblnRet As Boolean = False
        Dim lstrSql As String
        ' With lstrTipoNf fixed at "B", the NF3e check always reads temp_fatura_nf3e_B.
        Dim lstrTipoNf As String = "B"

        Try
            If lstrTipoNf = "A" Or lstrTipoNf = "B" Then
                ' A sent or resent NF3e for this invoice blocks the move, and the user is told to
                ' cancel it first.
                If VerExisteFaturaNF3e("temp_fatura_nf3e_" & lstrTipoNf, adblNumNf, alngMesAno) Then
                    MsgBox("Existe fatura NF3e gerada, é necessário realizar o cancelamento!", MsgBoxStyle.Information, "Mensagem do Sistema")
                    Return lblnRet
                End If
            End If

            ' Both existence checks require an empty flgst, so a row in `nftransicao` with any
            ' flag set counts as absent and leads to the lower branch.
            If VerExisteFatura("nftransicao", adblNumNf, alngMesAno) Then
                If VerExisteFatura("nf", adblNumNf, alngMesAno) Then
                    ' Removes the earlier transition copy for this key, without a flgst filter, so
                    ' that after the INSERT the table holds the current `nf` row for this key.
                    lstrSql = "DELETE FROM nftransicao WHERE mesano_ref = " & alngMesAno & " AND numnf = " & adblNumNf
                    objExecAtualizaBancoDados.QUERY_NAME = lstrSql
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    ' INSERT with SELECT * relies on `nftransicao` having the same column layout
                    ' and order as `nf`.
                    lstrSql = "INSERT INTO nftransicao (SELECT * FROM nf WHERE mesano_ref = " & alngMesAno & " AND numnf = " & adblNumNf & ")"
                    objExecAtualizaBancoDados.QUERY_NAME = lstrSql
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    ' The fresh copy always starts with site = 0, whatever `nf` held.
                    lstrSql = "UPDATE nftransicao SET site = 0 where mesano_ref = " & alngMesAno & " AND numnf = " & adblNumNf
                    objExecAtualizaBancoDados.QUERY_NAME = lstrSql
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    ' The copy must run before this delete; in the reverse order the row would be
                    ' gone before it could be copied.
                    lstrSql = "DELETE FROM nf WHERE mesano_ref = " & alngMesAno & " AND numnf = " & adblNumNf
                    objExecAtualizaBancoDados.QUERY_NAME = lstrSql
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    ' The web-side invoice copy is removed from a schema chosen by
                    ' gstrEmpresa_Sigla. One schema keys on mesano/numnf and the others on
                    ' id_ano_mes/id_numero_fiscal; any other code skips this step.
                    If gstrEmpresa_Sigla = "PRIBENIA" Then
                        lstrSql = "DELETE FROM site_pribenia.selteza_faturasnet WHERE id_ano_mes = " & alngMesAno & " AND id_numero_fiscal = " & adblNumNf
                        objExecAtualizaBancoDados.QUERY_NAME = lstrSql
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                    ElseIf gstrEmpresa_Sigla = "ALNETO" Then
                        lstrSql = "DELETE FROM site_alneto.selteza_faturasnet WHERE id_ano_mes = " & alngMesAno & " AND id_numero_fiscal = " & adblNumNf
                        objExecAtualizaBancoDados.QUERY_NAME = lstrSql
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                    ElseIf gstrEmpresa_Sigla = "PRITAVEX" Then
                        lstrSql = "DELETE FROM pritavex.selteza_faturasnet WHERE mesano = " & alngMesAno & " AND numnf = " & adblNumNf
                        objExecAtualizaBancoDados.QUERY_NAME = lstrSql
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                    End If

                    ' True means every statement above ran without raising; Execute results are
                    ' not checked.
                    lblnRet = True
                End If
            Else
                If VerExisteFatura("nf", adblNumNf, alngMesAno) Then
                    lstrSql = "INSERT INTO nftransicao (SELECT * FROM nf WHERE mesano_ref = " & alngMesAno & " And numnf = " & adblNumNf & ")"
                    objExecAtualizaBancoDados.QUERY_NAME = lstrSql
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    lstrSql = "UPDATE nftransicao SET site = 0 where mesano_ref = " & alngMesAno & " And numnf = " & adblNumNf
                    objExecAtualizaBancoDados.QUERY_NAME = lstrSql
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    lstrSql = "DELETE FROM nf WHERE mesano_ref = " & alngMesAno & " And numnf = " & adblNumNf
                    objExecAtualizaBancoDados.QUERY_NAME = lstrSql
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    If gstrEmpresa_Sigla = "PRIBENIA" Then
                        lstrSql = "DELETE FROM site_pribenia.selteza_faturasnet WHERE id_ano_mes = " & alngMesAno & " And id_numero_fiscal = " & adblNumNf
                        objExecAtualizaBancoDados.QUERY_NAME = lstrSql
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                    ElseIf gstrEmpresa_Sigla = "ALNETO" Then
                        lstrSql = "DELETE FROM site_alneto.selteza_faturasnet WHERE id_ano_mes = " & alngMesAno & " And id_numero_fiscal = " & adblNumNf
                        objExecAtualizaBancoDados.QUERY_NAME = lstrSql
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                    ElseIf gstrEmpresa_Sigla = "PRITAVEX" Then
                        lstrSql = "DELETE FROM pritavex.selteza_faturasnet WHERE mesano = " & alngMesAno & " And numnf = " & adblNumNf
                        objExecAtualizaBancoDados.QUERY_NAME = lstrSql
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                    End If

                    lblnRet = True
                End If
            End If

            ' Reached with False when `nf` has no open row for the key.
            Return lblnRet

        Catch ex As Exception
            ' Errors rethrown by VerExisteFatura or VerExisteFaturaNF3e arrive here after their
            ' own message, so the user sees two boxes. Statements that already ran are not undone
            ' here, and False is returned.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: TransfereFatura", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return lblnRet
        End Try

    End Function

    ''' <summary>
    ''' True when astrTabela has a row for the number and month with empty flgst. On error it shows
    ''' a message and rethrows, so TransfereFatura moves nothing.
    ''' </summary>
    Private Function VerExisteFatura(ByVal astrTabela As String, ByVal adblNumNf As Double, ByVal alngMesAno As Integer) As Boolean

        Try
            Dim lblnExiste As Boolean = False
            Dim lstrSql As String = ""

            lstrSql = lstrSql & "SELECT * "
            lstrSql = lstrSql & "  FROM `" & astrTabela & "` "
            lstrSql = lstrSql & " WHERE `numnf`      = " & adblNumNf
            lstrSql = lstrSql & "   AND `mesano_ref` = " & alngMesAno
            lstrSql = lstrSql & "   AND `flgst` = '' "

            objAtualizaBancoDados.QUERY_NAME = lstrSql
            ' Overwrites the shared dt, so any caller reading dt afterwards sees this existence
            ' result.
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then lblnExiste = True

            VerExisteFatura = lblnExiste

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: VerExisteFatura", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Throw
        End Try

    End Function

    ''' <summary>
    ''' True when the given table has a row for the number and the month key in column `mesanoref`,
    ''' with either `enviadonf3e` or `reenviadonf3e` equal to '1'. Errors show a message and are
    ''' rethrown to the caller.
    ''' </summary>
    Private Function VerExisteFaturaNF3e(ByVal astrTabela As String, ByVal adblNumNf As Double, ByVal alngMesAno As Integer) As Boolean

        Try
            Dim lblnExiste As Boolean = False
            Dim lstrSql As String = ""

            lstrSql = lstrSql & "SELECT * "
            lstrSql = lstrSql & "  FROM `" & astrTabela & "` "
            lstrSql = lstrSql & " WHERE `numnf`      = " & adblNumNf
            lstrSql = lstrSql & "   AND `mesanoref` = " & alngMesAno
            lstrSql = lstrSql & "   AND ((`enviadonf3e` = '1') OR (`reenviadonf3e` = '1')) "

            objAtualizaBancoDados.QUERY_NAME = lstrSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then lblnExiste = True

            VerExisteFaturaNF3e = lblnExiste

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: VerExisteFaturaNF3e", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Esc closes the form through cmdFechar_Click; Enter is passed to TabEnter.
    ''' </summary>
    Private Sub frmDesFaturamento_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress

        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))

        Try
            If KeyAscii = 27 Then
                cmdFechar_Click(cmdFechar, New System.EventArgs())
            ElseIf KeyAscii = 13 Then
                TabEnter(KeyAscii, eventArgs)
            End If

            ' Whatever KeyAscii holds after the branches is written back; a value of 0 marks the
            ' key handled so the control does not receive it.
            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmDesFaturamento_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Reads the billing month text from the mes.ano.faturamento setting. An empty value or "-1"
    ''' shows a message and closes the form. The text goes into txtMesAno as stored, so its format
    ''' drives the individual-mode month key.
    ''' </summary>
    Private Sub frmDesFaturamento_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try
            Dim lstrMesAno As String = Trim(CStr(GetConfig("mes.ano.faturamento", Nothing, Nothing, "")))

            If lstrMesAno = "" Or lstrMesAno = "-1" Then
                MsgBox("Não foi definido o mês e ano de faturamento!", MsgBoxStyle.Information, "Mensagem do Sistema")
                Me.Close()
            End If

            txtMesAno.Text = lstrMesAno
            dtpMesAno.Value = DateTime.Now
            ' Both pickers start at the current date, so route and grouping modes default to the
            ' current month.
            dtpMesAnoAgru.Value = dtpMesAno.Value

            ' The initial enabled state follows whichever radio the designer checked.
            LigDesCampos(opbIndividual.Checked, opbRota.Checked, opbAgrupa.Checked)

            ' The grouping list is loaded once here; route prefixes are loaded only when the route
            ' search button is pressed.
            CarregaAgrupamento()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmDesFaturamento_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmdFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both the radio being cleared and the one being set; only the newly
    ''' set radio reapplies the enabled state.
    ''' </summary>
    Private Sub opbAgrupa_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbAgrupa.CheckedChanged
        If eventSender.Checked Then
            LigDesCampos(opbIndividual.Checked, opbRota.Checked, opbAgrupa.Checked)
        End If
    End Sub

    Private Sub opbIndividual_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbIndividual.CheckedChanged
        If eventSender.Checked Then
            LigDesCampos(opbIndividual.Checked, opbRota.Checked, opbAgrupa.Checked)
        End If
    End Sub

    Private Sub opbRota_CheckedChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles opbRota.CheckedChanged
        If eventSender.Checked Then
            LigDesCampos(opbIndividual.Checked, opbRota.Checked, opbAgrupa.Checked)
        End If
    End Sub

    ''' <summary>
    ''' Fills the route list with distinct route prefixes (the first four characters, kept as
    ''' text) and their group, taken from open invoices of the picker's month. The list is ordered
    ''' by group, then route. Processar is enabled only when at least one route exists.
    ''' </summary>
    Private Sub CarregaRotas()

        Dim lstrRota As String
        Dim lstrGrupo As String
        Dim lstrSql As String

        Try
            With lsvRotas
                .Items.Clear()
                .Columns.Clear()
                ' The columns were just cleared, so this check always passes and both columns are
                ' rebuilt on each load; widths are given in twips and converted to pixels.
                If Not .Columns.Count > 1 Then
                    .Columns.Add("", "Rota", CInt(VB6.TwipsToPixelsX(1800)))
                    .Columns.Add("Grupo", CInt(VB6.TwipsToPixelsX(650)), HorizontalAlignment.Center)
                End If
            End With

            lstrSql = ""
            lstrSql = lstrSql & "SELECT DISTINCT  LEFT(`nf`.`rota`,4) AS `rotaaux`, `grupo` "
            lstrSql = lstrSql & "  FROM `nf` USE INDEX(`keyrota`) "
            ' Routes are listed by `mesano_ref`, while route processing selects by `anomes_fat`.
            lstrSql = lstrSql & " WHERE `nf`.`mesano_ref` = " & VB6.Format(dtpMesAno.Value, "yyyymm")
            lstrSql = lstrSql & "   AND `nf`.`flgst` = '' "
            lstrSql = lstrSql & " ORDER BY 2 ASC, 1 ASC"

            objAtualizaBancoDados.QUERY_NAME = lstrSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                For Each row As DataRow In dt.Rows
                    ' The item text is the four-character prefix that route mode later quotes into
                    ' its IN list; NULL becomes "0", and a NULL group becomes "B".
                    lstrRota = CStr(IIf(IsDBNull(row("rotaaux")), "0", row("rotaaux")))
                    lstrGrupo = CStr(IIf(IsDBNull(row("grupo")), "B", row("grupo")))

                    With lsvRotas
                        .Items.Add(lstrRota)
                        .Items(.Items.Count - 1).SubItems.Add(lstrGrupo)
                    End With
                Next

                cmdProcessar.Enabled = True
            Else
                MsgBox("Não existem faturas na arrecadação para a(s) rota(s) selecionada(s)!", MsgBoxStyle.Information, "Mensagem do Sistema")
                cmdProcessar.Enabled = False
            End If

            ' DoEvents lets the list repaint before control returns.
            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregaRotas", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Enables each mode's controls only while its radio is on; the micro-generation and low-income
    ''' boxes follow route mode. Processar is not changed here.
    ''' </summary>
    Private Sub LigDesCampos(ByVal ablnModoIndi As Boolean, ByVal ablnModoRota As Boolean, ByVal ablnModoAgru As Boolean)

        Try
            _fmeAux_0.Enabled = ablnModoIndi
            txtNumNf.Enabled = ablnModoIndi
            cmdBuscaIndi.Enabled = ablnModoIndi

            _fmeAux_1.Enabled = ablnModoRota
            dtpMesAno.Enabled = ablnModoRota
            lsvRotas.Enabled = ablnModoRota
            cmdBuscaRota.Enabled = ablnModoRota

            ' Active inputs use the window color and inactive ones the control color, converted
            ' through OLE color values.
            txtNumNf.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(IIf(ablnModoIndi, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control))))
            lsvRotas.BackColor = System.Drawing.ColorTranslator.FromOle(CInt(IIf(ablnModoRota, System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Window), System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.Control))))

            chkSomenteMicroGeracao.Enabled = ablnModoRota
            chkSomenteBaixaRenda.Enabled = ablnModoRota

            _fmeAux_2.Enabled = ablnModoAgru
            lsvAgrupa.Enabled = ablnModoAgru
            dtpMesAnoAgru.Enabled = ablnModoAgru

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: LigDesCampos", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Lets only backspace (8) and digits 0 to 9 (48 to 57) into the invoice number; any other key
    ''' becomes 0 and is marked handled.
    ''' </summary>
    Private Sub txtNumNf_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNumNf.KeyPress

        Dim KeyAscii As Short = CShort(Asc(eventArgs.KeyChar))

        Try
            If Not (KeyAscii = 8) And (KeyAscii < 48 Or KeyAscii > 57) Then KeyAscii = 0

            eventArgs.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                eventArgs.Handled = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: txtNumNf_KeyPress", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when processing may go on: either no cut record exists, or the last one's
    ''' situation is "R" or "E", in which case all cut records for the invoice and month are
    ''' deleted. Any other situation returns False.
    ''' </summary>
    Private Function VerExisteCorte() As Boolean

        Dim lblnRet As Boolean
        Dim lstrSql As String
        Dim lstrSit As String = Nothing

        Try
            lblnRet = True

            lstrSql = ""
            lstrSql = lstrSql & "SELECT * "
            lstrSql = lstrSql & "  FROM concorte "
            ' A non-numeric number is queried as 0. The month is compared with txtMesAno's text as
            ' typed, not with the YYYYMM key.
            lstrSql = lstrSql & " WHERE numnf = " & CDbl(IIf(IsNumeric(txtNumNf.Text), txtNumNf.Text, 0)) & " "
            lstrSql = lstrSql & "   AND mesano = """ & txtMesAno.Text & """ "

            objAtualizaBancoDados.QUERY_NAME = lstrSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                For Each row As DataRow In dt.Rows
                    ' When several rows match, the last one's situation decides; a NULL situation
                    ' counts as "R".
                    lstrSit = CStr(IIf(IsDBNull(row("sit")), "R", row("sit")))
                Next

                If lstrSit = "R" Or lstrSit = "E" Then
                    lstrSql = ""
                    lstrSql = "DELETE FROM concorte WHERE mesano = """ & txtMesAno.Text & """ AND numnf = " & CDbl(IIf(IsNumeric(txtNumNf.Text), txtNumNf.Text, 0)) & " "
                    objExecAtualizaBancoDados.QUERY_NAME = lstrSql
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)
                    lblnRet = True
                Else
                    lblnRet = False
                End If
            Else
                lblnRet = True
            End If

            VerExisteCorte = lblnRet

        Catch ex As Exception
            ' On error the message is shown and the function returns its default False, so
            ' cmdBuscaIndi treats the invoice as already cut.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: VerExisteCorte", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    Private Sub chktodasrotas_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chktodasrotas.CheckedChanged

        Try
            Dim lintI As Short

            ' Only items loaded at the time of the click change; routes loaded later start
            ' unchecked.
            If chktodasrotas.Checked Then
                For lintI = 0 To lsvRotas.Items.Count - 1
                    lsvRotas.Items(lintI).Checked = True
                Next
            ElseIf Not chktodasrotas.Checked Then
                For lintI = 0 To lsvRotas.Items.Count - 1
                    lsvRotas.Items(lintI).Checked = False
                Next
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: chktodas_CheckedChanged", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Fills the grouping list with each description and its code zero-padded to three digits. The
    ''' list is ordered by code; the code column is what MontaFiltroAgrupa reads.
    ''' </summary>
    Private Sub CarregaAgrupamento()

        Dim lstrCodigo As String
        Dim lstrDescricao As String
        Dim lstrSql As String

        Try
            With lsvAgrupa
                .Items.Clear()
                .Columns.Clear()
                If Not .Columns.Count > 1 Then
                    .Columns.Add("", "Agrupa", CInt(VB6.TwipsToPixelsX(4790)))
                    .Columns.Add("Código", CInt(VB6.TwipsToPixelsX(700)), HorizontalAlignment.Right)
                End If
            End With

            lstrSql = ""
            lstrSql = lstrSql & "SELECT `codigo`, " & vbCrLf
            lstrSql = lstrSql & "       `descricao`"
            lstrSql = lstrSql & "  FROM `agrupa` " & vbCrLf
            lstrSql = lstrSql & " ORDER BY 1 ASC"

            objAtualizaBancoDados.QUERY_NAME = lstrSql
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            If dt.Rows.Count > 0 Then
                For Each row As DataRow In dt.Rows
                    ' The "000" mask pads the code: 7 becomes "007". A NULL code becomes "000".
                    lstrCodigo = VB6.Format(IIf(IsDBNull(row("codigo")), "0", row("codigo")), "000")
                    lstrDescricao = Trim(CStr(IIf(IsDBNull(row("descricao")), "", row("descricao"))))

                    With lsvAgrupa
                        .Items.Add(lstrDescricao)
                        .Items(.Items.Count - 1).SubItems.Add(lstrCodigo)
                    End With
                Next
            End If

            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: CarregaAgrupamento", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Builds the grouping condition from the checked codes in the second column. For example,
    ''' checked "001" and "004" give ` AND agrupa IN  ("001","004")  `, and nothing checked gives an
    ''' empty string.
    ''' </summary>
    Private Function MontaFiltroAgrupa() As String

        Try
            Dim lstrFiltro As String = ""
            Dim lintI As Short

            With lsvAgrupa
                For lintI = 0 To .Items.Count - 1
                    ' Codes are wrapped in double quotes, the same delimiter VerExisteCorte uses
                    ' for text.
                    If .Items(lintI).Checked Then lstrFiltro = lstrFiltro & """" & .Items(lintI).SubItems(1).Text & ""","
                Next

                If Len(Trim(lstrFiltro)) > 0 Then lstrFiltro = " (" & Strings.Left(lstrFiltro, Len(lstrFiltro) - 1) & ") "
                If Len(Trim(lstrFiltro)) > 0 Then lstrFiltro = " AND agrupa IN " & lstrFiltro & " "
            End With

            MontaFiltroAgrupa = lstrFiltro

        Catch ex As Exception
            ' On error the function returns Nothing, which joins into the SQL as empty text, so no
            ' grouping condition is added.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: MontaFiltroAgrupa", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Sends a cancellation for one charge record to the bank named by BANIDENT, but only when that
    ''' bank's arrecadacao.automatico setting exists and equals "S". It deletes the record only on
    ''' the exact success text. Unknown bank identifiers return at once.
    ''' </summary>
    Private Sub BaixaBoletoHibrido(ByVal objNfPix As dalmera.ENTIDADE.entidadeNfPix, ByVal objNf As dalmera.ENTIDADE.entidadeNf, ByRef typeScope As String)

        Dim repNfPix As New dalmera.BLL.Repositorio.repositorioNfPix()
        Dim objConfiguracoes As New dalmera.ENTIDADE.entidadeConfiguracoes()
        Dim repConfiguracoes As New dalmera.BLL.Repositorio.repositorioConfiguracoes()
        Dim objBaixaBanco As New dalmera.Util.classGlobalBaixaBanco()
        Dim lstrConfig As String = String.Empty
        ' The identifier is uppercased and trimmed here, while callers compare BANIDENT exactly,
        ' so only exact matches reach this routine.
        Dim lstrBanco As String = objNfPix.BANIDENT.ToUpper().Trim()

        Select Case lstrBanco
            Case "SICOOB"
                lstrConfig = "arrecadacao.automatico.sicoob"
            Case "BANCO DO BRASIL"
                lstrConfig = "arrecadacao.automatico.bancodobrasil"
            Case "CAIXA ECONOMICA"
                lstrConfig = "arrecadacao.automatico.caixaeconomica"
            Case Else
                Exit Sub
        End Select

        objConfiguracoes.NOME = lstrConfig
        Dim lstConfig As Object = repConfiguracoes.Select(objConfiguracoes)
        ' The setting is read only after confirming a configuration row with that name exists;
        ' with no row, automatic cancellation is treated as "N".
        Dim existeConfig As Object = IIf(lstConfig.Count <> 0, True, False)
        Dim baixaAutomatica As Object = If(existeConfig = True, Trim(CStr(GetConfig(lstrConfig, Nothing, Nothing, ""))), "N")

        If baixaAutomatica = "S" Then
            Dim objBoleto As New dalmera.ENTIDADE.entidadeBoletoHibrido()
            objBoleto.NUMNF = objNfPix.NUMNF
            ' The bank request carries only the invoice number and the record's NOSSONUMERO;
            ' value, UF and account come from objNf.
            objBoleto.NOSSONUMERO = objNfPix.NOSSONUMERO

            Dim lstrRetorno As String = String.Empty
            Select Case lstrBanco
                Case "SICOOB"
                    lstrRetorno = objBaixaBanco.BaixaSicoob(objBoleto, objNf, typeScope)
                Case "BANCO DO BRASIL"
                    lstrRetorno = objBaixaBanco.BaixaBancoDoBrasil(objBoleto, objNf)
                Case "CAIXA ECONOMICA"
                    lstrRetorno = objBaixaBanco.BaixaCaixaEconomica(objBoleto, objNf)
            End Select

            ' Any other return text, including an empty one, leaves the record in place, so a
            ' later run tries it again.
            If lstrRetorno = "OK - boleto baixado com sucesso" Then
                repNfPix.Delete(objNfPix)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Handles the one bank that uses the pix scope: the record's NOSSONUMERO is sent as the TXID.
    ''' The record is deleted only when the automatic setting is "S" and the bank returns the exact
    ''' success text; other identifiers return at once.
    ''' </summary>
    Private Sub BaixaPix(ByVal objNfPix As dalmera.ENTIDADE.entidadeNfPix, ByVal objNf As dalmera.ENTIDADE.entidadeNf, ByRef typeScope As String)

        Dim repNfPix As New dalmera.BLL.Repositorio.repositorioNfPix()
        Dim objConfiguracoes As New dalmera.ENTIDADE.entidadeConfiguracoes()
        Dim repConfiguracoes As New dalmera.BLL.Repositorio.repositorioConfiguracoes()
        Dim objBaixaBanco As New dalmera.Util.classGlobalBaixaBanco()
        Dim lstrConfig As String = String.Empty
        Dim lstrBanco As String = objNfPix.BANIDENT.ToUpper().Trim()

        Select Case lstrBanco
            Case "SICOOB"
                lstrConfig = "arrecadacao.automatico.sicoob"
            Case Else
                Exit Sub
        End Select

        objConfiguracoes.NOME = lstrConfig
        Dim lstConfig As Object = repConfiguracoes.Select(objConfiguracoes)
        Dim existeConfig As Object = IIf(lstConfig.Count <> 0, True, False)
        Dim baixaAutomatica As Object = If(existeConfig = True, Trim(CStr(GetConfig(lstrConfig, Nothing, Nothing, ""))), "N")

        Dim objPix As New dalmera.ENTIDADE.entidadePix()
        objPix.TXID = objNfPix.NOSSONUMERO

        Dim lstrRetorno As String = String.Empty
        If baixaAutomatica = "S" Then
            Select Case lstrBanco
                Case "SICOOB"
                    lstrRetorno = objBaixaBanco.BaixaSicoob(objPix, objNf, typeScope)
            End Select
        End If

        ' When the setting is not "S", lstrRetorno stays empty and nothing is deleted.
        If lstrRetorno = "OK - boleto baixado com sucesso" Then
            repNfPix.Delete(objNfPix)
        End If

    End Sub

End Class
