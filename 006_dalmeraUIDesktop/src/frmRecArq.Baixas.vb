' Posts the rows of a bank return file, already loaded in the mfgDados grid, against the system's
' invoices once the user confirms. Each row's key (column 0) and "value - month" cell (column 1)
' are parsed. Then the service type (Guiche, Debitos or Boleto), the status text in column 10 and
' the bank and return code decide the outcome: settled through BaixaFatura and AtualConsumos,
' recorded as a refund by InsereDevolucao, reserved, or written to the unit history. Column 10 is
' read as the input status and then overwritten with the outcome, so the grid shows each row's
' result as the loop goes. After all rows, the file record is saved, a general listing may be
' printed, the sequence and grid are refreshed and, for one company code, the processed file is
' moved.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmRecArq
    Inherits System.Windows.Forms.Form

    '--------------------------------------------------------------------

    Private Sub cmdExec_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdExec.Click
        ' Several locals prefixed str hold Date or Double values and are filled from grid text by
        ' implicit conversion, so a cell that cannot convert throws and ends the whole run in the
        ' Catch.
        Dim i, lintAno As Integer
        Dim strMes, strEscri, strBase As String
        Dim lintCliente As String
        Dim lintControl As Integer
        Dim strEmiss, strLanc, strVenctoORI As Date
        Dim strValOrig, strValor As Double
        Dim strCodBarras, strBanco, strAlin, strConta, strMsgLeit As String
        Dim dblJuros As Double
        Dim strBaixa As String
        Dim Resp As Boolean
        Dim bNaoEncontradas As Boolean
        Dim dblDiferenca As Double
        Dim numnfbaixa As String

        Try
            Dim sBanco As String

            ' sBanco is the first three characters of the selected bank entry; the per-row bank
            ' tests below use strBanco, read from the grid, instead.
            sBanco = Mid(VB6.GetItemString(cmbBanco, cmbBanco.SelectedIndex), 1, 3)
            ' The "baixapornumnf" setting is read once, with an empty default, and passed
            ' unchanged to every BaixaFatura call in the loop.
            numnfbaixa = GetConfig("baixapornumnf", Nothing, Nothing, "")

            ' Controls are switched off before any prompt, and every exit path, including a
            ' declined prompt and the Catch, calls LigDes(True) again.
            LigDes(False)
            '--------------------------
            ' faturas terceiras
            bNaoEncontradas = Not (CDbl(IIf(IsNumeric(txtEsNecon.Text), txtEsNecon.Text, 0)) = 0)
            ' txtEsNecon holds the count of invoices not found, and non-numeric text counts as
            ' zero. Resp starts True so the later prompts still run when no transition or
            ' cancelled invoices are flagged; any No answer leaves Resp False and skips all
            ' postings.
            Resp = True
            If iblnTransicao Or iblnCancelada Then
                ' The warning names both conditions, only "em faturamento", or only "canceladas",
                ' depending on which flags are set; No is the default button.
                Resp = CBool(MsgBox("Existe faturas " & IIf(iblnTransicao And iblnCancelada, "em faturamento e canceladas", IIf(iblnTransicao, "em faturamento", "canceladas")) & "! Deseja continuar?", vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem do Sistema") = vbYes)
            End If
            If bNaoEncontradas = True And Resp = True Then
                Resp = CBool(MsgBox("Existe faturas que não foram encontradas! Deseja continuar?", vbQuestion + vbYesNo + vbDefaultButton2, "Mensagem do Sistema") = vbYes)
            End If
            '-------------------------
            If Resp = True Then
                ' The final confirmation is asked only after the warnings were accepted or did not
                ' apply.
                Resp = CBool(MsgBox("Confirma esta operação ?", vbQuestion + vbYesNo, "Confirma") = vbYes)
                If Resp = True Then

                    ' AS BAIXAS SÃO EFETUADAS SOBRE AS FATURAS DOS CONSUMOS MEDIDOS,
                    ' OU SEJA, DA SEGUNDA PARTE DO ARQUIVO, QUE É ONDE TEM AS VARIAVEIS
                    ' CODIGOS BARRAS.
                    Dim dtatual As Date

                    dtatual = Date.Now()
                    ' UltimoDiaMes supplies the day part of a day-first date string for the
                    ' current month, which gives the month's last day. Adding one OADate day moves
                    ' to the 1st of the next month; in a month of 30 days, day 30 plus one becomes
                    ' day 1 of the following month.
                    dtatual = Date.FromOADate(CDate(UltimoDiaMes(Month(dtatual), Year(dtatual)) & "/" & VB6.Format(dtatual, "mm/yyyy")).ToOADate + 1)
                    ' dataRef is the last day of the month dtatual falls in, that is, the end of
                    ' next month. dtatual and dataRef are passed to every InsereDevolucao call.
                    Dim dataRef As Date = UltimoDiaMes(Month(dtatual), Year(dtatual)) & "/" & VB6.Format(dtatual, "mm/yyyy")

                    With mfgDados
                        ' The bar is reset to a range of 0 to Rows-1, and each Guiche, Debitos or
                        ' Boleto row advances it by one.
                        Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, (.Rows - 1), " (baixas)")

                        ' Row 0 is the header. Rows of any other service type are passed over
                        ' without posting or progress.
                        For i = 1 To (.Rows - 1) Step 1
                            If strTipoServ = "Guiche" Then
                                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " (baixas)")
                                ' Key layout: for "001-02-0123456", strEscri is "001", strBase is
                                ' "02", and Right(Mid(key, 8, 7), 6) turns "0123456" into client
                                ' "123456".
                                strEscri = Mid(.TextMatrix(i, 0), 1, 3)
                                strBase = Mid(.TextMatrix(i, 0), 5, 2)
                                lintCliente = Microsoft.VisualBasic.Right(Mid(.TextMatrix(i, 0), 8, 7), 6)
                                'valor e referencia
                                If InStr(1, Trim(.TextMatrix(i, 1)), "-") > 0 Then
                                    ' Column 1 is "value - month". "120.50 - MM/AAAA" gives
                                    ' strValor 120.5 (a culture-dependent conversion) and strMes
                                    ' "MM/AAAA".
                                    strValor = Trim(Microsoft.VisualBasic.Left(.TextMatrix(i, 1), InStr(1, .TextMatrix(i, 1), "-") - 1))
                                    strMes = Trim(Mid(.TextMatrix(i, 1), InStr(1, .TextMatrix(i, 1), "-") + 1))
                                Else
                                    ' Without a dash the month comes from txtMesAno and the value
                                    ' is 0, so the test below skips the row.
                                    strMes = txtMesAno.Text
                                    strValor = 0
                                End If

                                ' Rows with a zero or negative value are left unposted, and their
                                ' status text is not touched.
                                If strValor > 0 Then
                                    'valor e referencia
                                    strEmiss = .TextMatrix(i, 2)
                                    ' Guiche rows carry the credit date in column 3, which shifts
                                    ' the due date through account one column right of the
                                    ' Debitos/Boleto layout. Payment date (2), status (10),
                                    ' difference (12), control (14) and year (15) sit alike in both.
                                    strVenctoORI = .TextMatrix(i, 3)
                                    strLanc = .TextMatrix(i, 2)
                                    strValOrig = .TextMatrix(i, 5)
                                    dblJuros = .TextMatrix(i, 6)
                                    strBanco = Trim(.TextMatrix(i, 7))
                                    strConta = Trim(.TextMatrix(i, 8))
                                    strAlin = Trim(Mid(.TextMatrix(i, 9), 1, 1))
                                    strMsgLeit = Trim(.TextMatrix(i, 10))
                                    dblDiferenca = .TextMatrix(i, 12)
                                    lintControl = .TextMatrix(i, 14)
                                    lintAno = .TextMatrix(i, 15)


                                    'Baixar as faturas terceiras
                                    If strMsgLeit = "Paga" Then
                                        ' Paid rows are labelled first and never call BaixaFatura
                                        ' here; the label may then be overwritten by the refund
                                        ' check.
                                        .TextMatrix(i, 10) = "Baixada"

                                        ' ValidaDevolucao False with chkDevolucao clear records a
                                        ' refund. With the box checked, the row keeps "Baixada"
                                        ' and nothing is inserted. ValidaDevolucao True only
                                        ' relabels the row "Devolução".
                                        If ValidaDevolucao(strValor, strMes) = False Then
                                            If chkDevolucao.Checked = False Then
                                                Call InsereDevolucao(strValor, strMes, strEscri,
                      strBase, lintCliente, lintControl, lintAno,
                      strEmiss, strValOrig, dtatual, (dataRef), "", 0)

                                                .TextMatrix(i, 10) = "Devolução"
                                            End If
                                        Else
                                            .TextMatrix(i, 10) = "Devolução"
                                        End If
                                    ElseIf (strMsgLeit = "em Aberta") Or (strMsgLeit = "em Judice") Then
                                        'aqui é clientes que estão com baixa de pagamento efetuado,
                                        'porem nao vieram no arquivo, como se desconhece o valor do pagamento
                                        '@link #19494
                                        If DuplicidadePagamento(strValor, strMes) = True Then
                                            ' A duplicated payment becomes a refund only while
                                            ' chkDevolucao is clear; otherwise nothing is posted
                                            ' and the status text stays as read.
                                            If chkDevolucao.Checked = False Then
                                                Call InsereDevolucao(strValor, strMes, strEscri,
                          strBase, lintCliente, lintControl, lintAno,
                          strEmiss, strValOrig, dtatual, (dataRef), "", 0)

                                                .TextMatrix(i, 10) = "Devolução"
                                            End If
                                        Else

                                            ' Guiche settlements pass 0 as AtualConsumos' last
                                            ' argument, while the Debitos/Boleto paths pass the
                                            ' paid value strValor.
                                            Call BaixaFatura(strValor, strMes, strEscri,
                              strBase, lintCliente, strLanc, numnfbaixa)

                                            Call AtualConsumos(strEscri, strBase, lintCliente, strMes, strLanc, strValOrig, 0)
                                            .TextMatrix(i, 10) = "Baixada"
                                        End If
                                    ElseIf strMsgLeit = "em Reserva" Then
                                        'aqui é clientes que estão com baixa com diferença
                                        ' baixada já
                                        'o valor a ser pago é o que esta na baixa e nao no arquivo de retorno.
                                        'nao vai nem precisar fazer nada. As informaçoes estão OK
                                        'para que este cliente nao apareça sempre nos aquivos de retorno
                                        ' vai ser necessario alterar o que vir no arquivo para o que foi feito
                                        'aqui no sistema para nao parecer como "a receber"
                                        '@link #19476
                                        Call InsereReserva(strValor, strMes)

                                        ' Reserve rows skip the duplicity check: the reserve is
                                        ' stored first, then the invoice is settled. Other status
                                        ' texts fall through unposted.
                                        Call BaixaFatura(strValor, strMes, strEscri, strBase, lintCliente, strLanc, numnfbaixa)

                                        Call AtualConsumos(strEscri, strBase, lintCliente, strMes, strLanc, strValOrig, 0)
                                        .TextMatrix(i, 10) = "Baixada"
                                    End If
                                End If
                            ElseIf (strTipoServ = "Debitos") Or (strTipoServ = "Boleto") Then
                                ' Key and value parsing match the Guiche branch; from here on the
                                ' column layout differs.
                                Call BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " (baixas)")
                                strEscri = Mid(.TextMatrix(i, 0), 1, 3)
                                strBase = Mid(.TextMatrix(i, 0), 5, 2)
                                lintCliente = Microsoft.VisualBasic.Right(Mid(.TextMatrix(i, 0), 8, 7), 6)
                                'valor e referencia
                                If InStr(1, .TextMatrix(i, 1), "-") > 0 Then

                                    strValor = Trim(Microsoft.VisualBasic.Left(.TextMatrix(i, 1), InStr(1, .TextMatrix(i, 1), "-") - 1))
                                    strMes = Trim(Mid(.TextMatrix(i, 1), InStr(1, .TextMatrix(i, 1), "-") + 1))

                                Else
                                    strMes = txtMesAno.Text
                                    strValor = 0
                                End If

                                If strValor > 0 Then
                                    ' Only with chkRemessaAntiga checked do Boleto rows take the
                                    ' issue date from the key instead of column 2.
                                    If chkRemessaAntiga.Checked = True Then
                                        If strTipoServ = "Boleto" Then
                                            ' Element 1 of Split on "/" is the text between the
                                            ' first and second slash of column 0. It is converted
                                            ' to Date, and a key with no slash throws and ends the
                                            ' run.
                                            Dim danf As Object = Split(.TextMatrix(i, 0), "/")
                                            strEmiss = danf(1)
                                        Else
                                            strEmiss = .TextMatrix(i, 2)
                                        End If
                                    Else
                                        strEmiss = .TextMatrix(i, 2)
                                    End If

                                    strLanc = .TextMatrix(i, 2)
                                    ' Layout here: original value in column 4, interest in 5, bank
                                    ' in 6, account in 7, and the return code as the first two
                                    ' characters of column 8.
                                    strValOrig = .TextMatrix(i, 4)
                                    dblJuros = .TextMatrix(i, 5)
                                    strBanco = Trim(.TextMatrix(i, 6))
                                    strConta = Trim(.TextMatrix(i, 7))
                                    strBaixa = Trim(Mid(.TextMatrix(i, 8), 1, 2))
                                    ' saida keeps the whole column 8 text for the history note
                                    ' written for skipped rows.
                                    Dim saida As String = .TextMatrix(i, 8)
                                    strAlin = Mid(.TextMatrix(i, 9), 1, 1)
                                    strMsgLeit = Trim(.TextMatrix(i, 10))
                                    strCodBarras = .TextMatrix(i, 11)
                                    dblDiferenca = .TextMatrix(i, 12)
                                    lintControl = .TextMatrix(i, 14)
                                    lintAno = .TextMatrix(i, 15)
                                    ' Debitos rows post only with return code "00" or "31", and
                                    ' Boleto rows with any code. The "09" labels below can
                                    ' therefore only arise for Boleto rows.
                                    If (strTipoServ = "Debitos" And ((strValor > 0) And (strBaixa = "00" Or strBaixa = "31"))) Or (strTipoServ = "Boleto" And strValor > 0) Then
                                        'primeiro verificar pelo strBaixa e depois pelo dblDiferenca
                                        ' são duas situações diferentes
                                        'DI para cancelar tem desconto incondicional e nao é o mesmo tipo
                                        'de alteração de valor do banco (==***), por isso é que verifica esta
                                        If gstrEmpresa_Sigla = "PRITAVEX" Or gstrEmpresa_Sigla = "NORSAVEL" Then
                                            'O valor original da fatura será sempre maior que o que esta sendo pago.

                                            'Esta situação foi informado pelo banco que é uma pagamento
                                            'proporcional. Por hora usar a mesma regra que paga
                                            'Tanto na 756 como na 341
                                            If strMsgLeit = "Paga" Then

                                                ' Under these two company codes, any "Paga" row is
                                                ' labelled without a bank or code check and never
                                                ' reaches BaixaFatura.
                                                .TextMatrix(i, 10) = CStr(IIf(strBaixa = "09", "Baixada Cancelada", "Baixada"))
                                                ' Unlike Guiche, a row with ValidaDevolucao True
                                                ' keeps its "Baixada" label here.
                                                If ValidaDevolucao(strValor, strMes) = False Then
                                                    If chkDevolucao.Checked = False Then
                                                        Call InsereDevolucao(strValor, strMes, strEscri,
                          strBase, lintCliente, lintControl,
                          lintAno, strEmiss, strValOrig, dtatual, (dataRef), "", 0)
                                                        .TextMatrix(i, 10) = "Devolução"
                                                    End If
                                                End If

                                            ElseIf (strMsgLeit = "em Aberta") Or (strMsgLeit = "em Judice") Then
                                                'aqui é clientes que estão com baixa de pagamento efetuado,
                                                'porem nao vieram no arquivo, como se desconhece o valor do pagamento

                                                If DuplicidadePagamento(strValor, strMes) = True Then
                                                    ' A duplicated payment becomes a refund only while
                                                    ' chkDevolucao is clear; with it checked the row is
                                                    ' left as read.
                                                    If chkDevolucao.Checked = False Then
                                                        Call InsereDevolucao(strValor, strMes, strEscri,
                          strBase, lintCliente, lintControl, lintAno,
                          strEmiss, strValOrig, dtatual, (dataRef), "", 0)

                                                        .TextMatrix(i, 10) = "Devolução"
                                                    End If
                                                Else

                                                    Call BaixaFatura(strValor, strMes, strEscri,
                          strBase, lintCliente, strLanc, numnfbaixa)

                                                    ' AtualConsumos gets both the original value and the
                                                    ' amount actually paid.
                                                    Call AtualConsumos(strEscri, strBase, lintCliente, strMes, strLanc, strValOrig, strValor)

                                                    .TextMatrix(i, 10) = CStr(IIf(strBaixa = "09", "Baixada Cancelada", "Baixada"))
                                                End If
                                            ElseIf (Mid(strMsgLeit, 1, 18) = "em Aberta - com NF") And (strValOrig > 0) Then
                                                'aqui deve ser gravado para devolucao como pagto a menor ou a maior.
                                                'nada de juridico
                                                If dblDiferenca < 0 Then
                                                    ' This branch catches status texts that begin with
                                                    ' the 18-character "em Aberta - com NF", which the
                                                    ' exact "em Aberta" test above misses. A negative
                                                    ' difference, such as -12.30, is made positive
                                                    ' (12.30) and stored as "Devolução a Maior". A
                                                    ' positive one is stored as "Cobrança a Menor", and
                                                    ' zero stores nothing. chkDevolucao is not
                                                    ' consulted.
                                                    dblDiferenca *= -1
                                                    If ValidaDevolucao(strValor, strMes) = False Then
                                                        Call InsereDevolucao(strValor, strMes, strEscri,
                                strBase, lintCliente, lintControl, lintAno,
                                strEmiss, strValOrig, dtatual, (dataRef), "Devolução a Maior", dblDiferenca)
                                                    End If
                                                ElseIf dblDiferenca > 0 Then
                                                    If ValidaDevolucao(strValor, strMes) = False Then
                                                        Call InsereDevolucao(strValor, strMes, strEscri,
                                strBase, lintCliente, lintControl, lintAno,
                                strEmiss, strValOrig, dtatual, (dataRef), "Cobrança a Menor", dblDiferenca)
                                                    End If
                                                End If


                                                ' The consumption update runs whatever the
                                                ' difference was, and BaixaFatura is not called for
                                                ' these rows.
                                                Call AtualConsumos(strEscri, strBase, lintCliente, strMes, strLanc, strValOrig, strValor)
                                                '09' fatura cancelada. Deve ser lançada no demonstrativo, porem não "baixada",  marcando o boleto emitido

                                                .TextMatrix(i, 10) = CStr(IIf(strBaixa = "09", "Cancelada com Refaturamento", "Baixada(com NF Cancelada)"))

                                            End If
                                        Else


                                            ' Other companies: rows with return code "DP" are
                                            ' excluded. Since And binds tighter than Or, the test
                                            ' accepts bank 756 with code 06, bank 104 with code 21
                                            ' or 22, bank 341 with any code but 06, or bank 356
                                            ' with any code but 23.
                                            If (strMsgLeit = "Paga") And (strBaixa <> "DP") Then
                                                'Martelada #241200
                                                'desabilita validacao do naturaconta 102 para os bancos diferentes de 341 #613982
                                                If (strBanco = "756" And strBaixa = "06") Or
                strBanco = "104" And (strBaixa = "21" Or strBaixa = "22") Or
                strBanco = "341" And strBaixa <> "06" Or
                strBanco = "356" And strBaixa <> "23" Then
                                                    ' A "Paga" row that fails the bank and code test
                                                    ' keeps its "Paga" text and posts nothing; even a
                                                    ' passing row is only labelled or refunded, never
                                                    ' settled.
                                                    .TextMatrix(i, 10) = CStr(IIf(strBaixa = "09", "Baixada Cancelada", "Baixada"))
                                                    If ValidaDevolucao(strValor, strMes) = False Then
                                                        If chkDevolucao.Checked = False Then
                                                            Call InsereDevolucao(strValor, strMes, strEscri,
                              strBase, lintCliente, lintControl, lintAno,
                              strEmiss, strValOrig, dtatual, (dataRef), "", 0)

                                                            .TextMatrix(i, 10) = "Devolução"
                                                        End If
                                                    End If
                                                End If
                                            ElseIf ((strMsgLeit = "em Aberta") Or (strMsgLeit = "em Judice")) And (strBaixa <> "DP") Then
                                                'Martelada #241200
                                                'desabilita validacao do naturaconta 102 para os bancos diferentes de 341 #613982
                                                If ((strMsgLeit = "em Aberta") Or (strMsgLeit = "em Judice")) And
              (strBaixa <> "DP") And
              (strBanco = "756" And strBaixa = "06" Or
              strBanco = "104" And (strBaixa = "21" Or strBaixa = "22") Or
              strBanco = "341" And strBaixa = "06" Or
              strBanco = "356" And strBaixa <> "23") Then

                                                    'aqui é clientes que estão com baixa de pagamento efetuado,
                                                    'porem nao vieram no arquivo, como se desconhece o valor do pagamento

                                                    If DuplicidadePagamento(strValor, strMes) = True Then
                                                        ' The inner test repeats the status and DP checks
                                                        ' and adds the bank and code test. Bank 341 here
                                                        ' needs code "06", the reverse of the "Paga" test.
                                                        ' Failing rows stay untouched.
                                                        If chkDevolucao.Checked = False Then
                                                            Call InsereDevolucao(strValor, strMes, strEscri,
                          strBase, lintCliente, lintControl, lintAno,
                          strEmiss, strValOrig, dtatual, (dataRef), "", 0)

                                                            .TextMatrix(i, 10) = "Devolução"
                                                        End If
                                                    Else

                                                        Call BaixaFatura(strValor, strMes, strEscri,
                          strBase, lintCliente, strLanc, numnfbaixa)

                                                        ' Only non-duplicated open or litigation rows that
                                                        ' pass the bank test are settled in this branch.
                                                        Call AtualConsumos(strEscri, strBase, lintCliente, strMes, strLanc, strValOrig, strValor)
                                                        .TextMatrix(i, 10) = CStr(IIf(strBaixa = "09", "Baixada Cancelada", "Baixada"))
                                                    End If
                                                End If
                                            ElseIf (Mid(strMsgLeit, 1, 18) = "em Aberta - com NF") And (strValOrig > 0) Then
                                                'aqui deve ser gravado para devolucao como pagto a menor ou a maior.
                                                'nada de juridico

                                                If dblDiferenca < 0 Then
                                                    ' Same difference handling as the company-specific
                                                    ' branch, except that "DP" rows are not excluded
                                                    ' from this one.
                                                    dblDiferenca *= -1
                                                    If ValidaDevolucao(strValor, strMes) = False Then
                                                        Call InsereDevolucao(strValor, strMes, strEscri,
                                            strBase, lintCliente, lintControl, lintAno,
                                            strEmiss, strValOrig, dtatual, (dataRef), "Devolução a Maior", dblDiferenca)
                                                    End If
                                                ElseIf dblDiferenca > 0 Then
                                                    If ValidaDevolucao(strValor, strMes) = False Then
                                                        Call InsereDevolucao(strValor, strMes, strEscri,
                                            strBase, lintCliente, lintControl, lintAno,
                                            strEmiss, strValOrig, dtatual, (dataRef), "Cobrança a Menor", dblDiferenca)
                                                    End If
                                                End If

                                                ' The consumption is updated even when the
                                                ' difference is zero and no refund record was made.
                                                Call AtualConsumos(strEscri, strBase, lintCliente, strMes, strLanc, strValOrig, strValor)

                                                '09' fatura cancelada. Deve ser lançada no demonstrativo, porem não "baixada",  marcando o boleto emitido
                                                .TextMatrix(i, 10) = CStr(IIf(strBaixa = "09", "Cancelada com Refaturamento", "Baixada(com NF Cancelada)"))

                                            End If
                                        End If
                                    Else
                                        'faturas que não seram lançadas na baixa automática
                                        If lintControl > 0 Then
                                            ' Rows rejected by the code filter are not posted. If
                                            ' they carry a control number above 0, a note is added
                                            ' to the unit history, shaped as "<column 8 text> R$
                                            ' <original value> Bco: <bank> Em: <issue date>".
                                            Call AtualizaHistoricoUnidade(lintControl, strMsgLeit, saida & " R$ " + CStr(strValOrig) + " Bco: " + strBanco + " Em: " & CStr(strEmiss))
                                        End If
                                    End If
                                End If
                            End If
                        Next i

                    End With

                    ' The file record is saved once after the loop, whatever the individual rows
                    ' produced.
                    GravaRegistroArquivo()

                    If MsgBox("Deseja Imprimir a Listagem Geral ?", vbQuestion + vbYesNo, "Confirma") = vbYes Then
                        ' istrDtGer is read as YYYYMMDD and rebuilt as DD/MM/YYYY; if that is not
                        ' a valid date, Now is used. A non-numeric istrArqSeq is passed as 0.
                        ImprimeGeral(CDate(IIf(IsDate(Mid(istrDtGer, 7, 2) & "/" & Mid(istrDtGer, 5, 2) & "/" & Mid(istrDtGer, 1, 4)),
                                (Mid(istrDtGer, 7, 2) & "/" & Mid(istrDtGer, 5, 2) & "/" & Mid(istrDtGer, 1, 4)), CDate(Now))), iintBanID, CInt(IIf(IsNumeric(istrArqSeq), istrArqSeq, 0)))
                    End If


                    ' The next sequence is refreshed, and the grid is rebuilt in mode 0 for Guiche
                    ' and mode 1 for Debitos and Boleto.
                    txtseq.Text = fRetornaSequencia()
                    If strTipoServ = "Guiche" Then
                        MontaGrade(0)
                    Else
                        MontaGrade(1)
                    End If

                    'Mover arquivos processados da rede para a pasta baixados
                    If gstrEmpresa_Sigla = "PRITAVEX" Then
                        ' The name is the text after the last folder separator. The file moves to a
                        ' baixados subfolder beside it, renamed as BX, today's ddMMyyyy, "-" and
                        ' the name. File.Move throws if that folder is missing or the target
                        ' already exists, as when the same name is moved twice in one day. That
                        ' error lands in the Catch after all postings are done.
                        sNomeArquivo = System.IO.Path.GetFileName(Me.txtArq.Text)
                        System.IO.File.Move(Me.txtArq.Text, Me.txtArq.Text.Replace(sNomeArquivo, "baixados\" + "BX" + DateTime.Now.ToString("ddMMyyyy") + "-" + sNomeArquivo))

                    End If
                End If
            End If
            ' cmdExec ends disabled on every path through this handler, whether the run finished
            ' or was declined, so the same grid cannot be posted twice from here.
            LigDes(True)
            cmdExec.Enabled = False
        Catch ex As Exception
            ' Rows handled before an exception keep their postings and the labels written into the
            ' grid, since nothing here undoes them. Err.Description reflects the caught exception,
            ' and the handler reports only that text and its own name.
            MessageBox.Show("Ocorreu o Erro: " + Err.Description + " - Rotina: " & "cmdExec_Click", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            LigDes(True)
            cmdExec.Enabled = False
        End Try
    End Sub
End Class
