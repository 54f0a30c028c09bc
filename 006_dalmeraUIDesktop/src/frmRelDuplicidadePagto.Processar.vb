' Fills the duplicidade_pagamento table for one chosen month from four sources, in a fixed order,
' while keeping two running balances, saldo aberto and saldo contábil. The click handler reads the
' month and the two starting balances from the form. It then inserts one row for each devolucao
' entry, then for each nf invoice billed in the month that has one item code, then for each nf
' invoice paid in the month that has the same code. After a manual-entries step it does the same
' for invoices billed in the month that have a second item code. Each row stores the balances as
' they stand after that row, so changing the order of passes or rows changes the stored balances.
' EscapaTextoSQL prepares every text value placed inside the INSERT statements, which all go
' through the form's shared repository objects.
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class frmRelDuplicidadePagto
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the whole monthly build in one Try. Any exception in any pass stops the remaining
    ''' passes, shows the error text with the routine name, turns the controls back on and resets
    ''' the cursor. The result tables dt, dt1, dt2 and dt3 are form fields, not locals, and each is
    ''' set to Nothing after its pass.
    ''' </summary>
    Private Sub cmdProcessar_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdProcessar.Click
        Try

            Dim dolNF As Double
            Dim strAnoMes As String
            Dim dolValor As Double
            Dim strItensServ As String
            Dim strGrupo As String
            Dim strZona As String
            Dim strLivro As String
            Dim strConta As String
            Dim intCons_Id As Integer
            Dim intUnid_Id As Integer
            Dim datEmissao As Date
            Dim datDevolucao As Date
            Dim datPagto As Date
            Dim strNome As String

            Dim strReferencia As String

            Dim dtpMesAnoE As Date
            Dim dtpMesAnoI As Date
            Dim intAnoMesI As Integer

            Dim dolSaldoAnteriorA As Double
            Dim dolSaldoAnteriorC As Double

            Dim strSQL As String

            Me.Cursor = Cursors.WaitCursor

            ' Called with False here and with True at the end of the Try, after all passes
            ' finish, or in the Catch after an error.
            LigDes(False, False)

            ' Runs before the starting balances are read from txtSaldoAnteriorAberto and
            ' txtSaldoAnteriorContabil below. It takes the same first argument, 1, that
            ' BuscaDevolucaoManual receives later.
            GravarSaldoAnterior(1)

            ' Builds the first day of the selected month as the text "01/MM/yyyy" and converts it
            ' to a Date on assignment. Every month filter and every other date value below is
            ' derived from it.
            dtpMesAnoE = "01/" & VB6.Format(dtpMesAno.Value, "MM/yyyy")
            ' UltimoDiaMes supplies the day part, followed by the same month and year. dtpMesAnoE
            ' and dtpMesAnoI therefore span the whole month, and the inclusive BETWEEN filters use
            ' both ends.
            dtpMesAnoI = UltimoDiaMes(Month(dtpMesAnoE), Year(dtpMesAnoE)) & "/" & VB6.Format(dtpMesAnoE, "MM/yyyy")

            ' The yyyyMM text becomes an integer equal to year*100+month. The faturados passes
            ' compare it with nf.anomes_fat, and every inserted row stores it as anomes.
            intAnoMesI = VB6.Format(dtpMesAno.Value, "yyyyMM")

            ' Empty or non-numeric text falls back to 0. From here on these two locals are the
            ' running balances that every pass updates and writes into each inserted row.
            dolSaldoAnteriorA = IIf(IsNumeric(txtSaldoAnteriorAberto.Text), txtSaldoAnteriorAberto.Text, 0)
            dolSaldoAnteriorC = IIf(IsNumeric(txtSaldoAnteriorContabil.Text), txtSaldoAnteriorContabil.Text, 0)

            lblInfo.Text = " Buscando os lançamentos, aguarde... "
            lblInfo.Refresh()

            '## Pegar os lançamentos; ##
            strSQL = ""
            ' First pass: all columns of the devolucao entries whose date falls inside the month.
            strSQL = strSQL & "SELECT * "
            strSQL = strSQL & "  FROM `devolucao` "

            ' The option buttons choose which date column filters the month, devolution date or
            ' emission date. The same choice later decides which date is stored as movto.
            If opbDPDevolucao.Checked Then
                strSQL = strSQL & " WHERE `datadevol` BETWEEN '" & VB6.Format(dtpMesAnoE, "yyyy-MM-dd") & "' AND '" & VB6.Format(dtpMesAnoI, "yyyy-MM-dd") & "' "
            ElseIf opbDPEmissao.Checked Then
                strSQL = strSQL & " WHERE `dataemis` BETWEEN '" & VB6.Format(dtpMesAnoE, "yyyy-MM-dd") & "' AND '" & VB6.Format(dtpMesAnoI, "yyyy-MM-dd") & "' "
            End If

            strSQL = strSQL & " AND tipo_pgto <> 3"

            ' Every query in this routine follows the same pattern: the SQL text is set on
            ' QUERY_NAME and Consultar returns the rows as a DataTable.
            objAtualizaBancoDados.QUERY_NAME = strSQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)

            '## verifica se há dados encontrados; ##
            If dt.Rows.Count > 0 Then

                '## inicializa a barra de progresso; ##
                BarraProgresso(progressBar, lblPerc, lblInfo, 0, dt.Rows.Count, " lançamentos ")

                '## laça para processar a pesquisa; ##
                For Each linha As DataRow In dt.Rows

                    ' Null columns become neutral values: text becomes "" before Trim, numbers
                    ' become 0, and dates become the text "1900-01-01", which is converted to Date
                    ' on assignment.
                    strZona = Trim(IIf(IsDBNull(linha("zona")), "", linha("zona")))
                    strLivro = Trim(IIf(IsDBNull(linha("livro")), "", linha("livro")))
                    strConta = Trim(IIf(IsDBNull(linha("conta")), "", linha("conta")))
                    dolNF = IIf(IsDBNull(linha("nf")), 0, linha("nf"))
                    strAnoMes = Trim(IIf(IsDBNull(linha("mesano")), "", linha("mesano")))
                    datEmissao = IIf(IsDBNull(linha("dataemis")), "1900-01-01", linha("dataemis"))
                    datDevolucao = IIf(IsDBNull(linha("datadevol")), "1900-01-01", linha("datadevol"))
                    datPagto = IIf(IsDBNull(linha("pagto")), "1900-01-01", linha("pagto"))
                    dolValor = IIf(IsDBNull(linha("valor")), 0, linha("valor"))
                    ' devolucao rows do not supply grupo, cons_id or unid_id. These are reset for
                    ' every row so that values from an earlier row never reach BuscaNome or the
                    ' INSERT.
                    strGrupo = ""
                    intCons_Id = 0
                    intUnid_Id = 0
                    ' Only this pass gives BuscaNome the note number and mesano. The nf passes
                    ' pass 0 and "" in those positions.
                    strNome = BuscaNome(strGrupo, strZona, strLivro, strConta, intCons_Id, intUnid_Id, dolNF, strAnoMes)

                    ' A lançado entry moves only the contábil balance. The aberto balance is
                    ' written unchanged.
                    dolSaldoAnteriorC = dolSaldoAnteriorC + dolValor

                    '## grava a tabela - duplicidades de pagamentos; ##
                    strSQL = ""
                    ' One INSERT ... SET statement per source row, with backtick identifiers and
                    ' backslash-escaped text.
                    strSQL = strSQL & "INSERT INTO `duplicidade_pagamento` SET "
                    '## Mês/Ano da pesquisa ##
                    strSQL = strSQL & "  `anomes`     =  " & intAnoMesI & ", "
                    '## Data do movimento; ##
                    If opbDPEmissao.Checked Then
                        ' movto follows the date column chosen for the month filter above.
                        strSQL = strSQL & "  `movto`      = '" & VB6.Format(datEmissao, "yyyy-MM-dd") & "', "
                    ElseIf opbDPDevolucao.Checked Then
                        strSQL = strSQL & "  `movto`      = '" & VB6.Format(datDevolucao, "yyyy-MM-dd") & "', "
                    End If

                    '## Valor lançado; ##
                    strSQL = strSQL & "  `lancado`        = " & Replace(dolValor, ",", ".") & ", "
                    '## Valor em cobrança; ##
                    strSQL = strSQL & "  `cobranca`       = 0, "
                    '## Valor faturado; ##
                    strSQL = strSQL & "  `faturado`       = 0, "
                    '## Valor arrecadado; ##
                    strSQL = strSQL & "  `arrecadado`     = 0, "
                    '## Saldo de ( A )berto ( C )ontábil ##
                    strSQL = strSQL & "  `saldo_aberto`   = " & Replace(dolSaldoAnteriorA, ",", ".") & ", "
                    ' The automatic passes always write manual = 0. Manual entries come from
                    ' BuscaDevolucaoManual.
                    strSQL = strSQL & "  `manual`         = 0, "
                    ' Both balances are written as they stand after this row's value was applied,
                    ' so each row carries a running total.
                    strSQL = strSQL & "  `saldo_contabil` = " & Replace(dolSaldoAnteriorC, ",", ".") & ", "

                    '## NF; ##
                    strSQL = strSQL & "  `numnf`      =  " & Replace(dolNF, ",", ".") & ", "
                    '## Ano/Mês do lançamento; ##
                    strSQL = strSQL & "  `mesano`     = '" & EscapaTextoSQL(strAnoMes) & "', "
                    '## Item de referencia; ##
                    strSQL = strSQL & "  `referencia` = '', "
                    '## dados para processamento ##
                    strSQL = strSQL & "  `grupo`      = '" & EscapaTextoSQL(strGrupo) & "', "
                    strSQL = strSQL & "  `zona`       = '" & EscapaTextoSQL(strZona) & "', "
                    strSQL = strSQL & "  `livro`      = '" & EscapaTextoSQL(strLivro) & "', "
                    strSQL = strSQL & "  `conta`      = '" & EscapaTextoSQL(strConta) & "', "
                    strSQL = strSQL & "  `cons_id`    =  " & intCons_Id & ", "
                    strSQL = strSQL & "  `unid_id`    =  " & intUnid_Id & ", "
                    strSQL = strSQL & "  `nome`       = '" & EscapaTextoSQL(strNome) & "'; "

                    ' Each row is executed on its own, right after its statement is built.
                    objExecAtualizaBancoDados.QUERY_NAME = strSQL
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    '## processar a barra de progresso; ##
                    BarraProgresso(progressBar, lblPerc, lblInfo, 1, 0, " lançamentos ")

                Next

            End If

            '## liberar a variável; ##
            dt = Nothing

            ''## Pegar os Faturados; ##
            lblInfo.Text = " Buscando os faturados, aguarde... "
            lblInfo.Refresh()

            strSQL = ""
            ' Second pass: nf invoices billed in the selected month whose itensserv text contains
            ' item code 9070000082. INSTR returns 0 when the code is absent.
            strSQL = strSQL & "SELECT `numnf`, `mesano`, `mesano_ref`, `zona`, `livro`, `conta`, `cons_id`, `unid_id`, `grupo`, `itensserv`, `dataem` "
            strSQL = strSQL & "  FROM `nf` "
            strSQL = strSQL & " WHERE `anomes_fat` = " & intAnoMesI & " "
            strSQL = strSQL & "   AND INSTR(`itensserv`, '9070000082') <> 0 "

            objAtualizaBancoDados.QUERY_NAME = strSQL
            dt1 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt1.Rows.Count > 0 Then

                '## inicializa a barra de progresso; ##
                BarraProgresso(progressBar, lblPerc, lblInfo, 0, dt1.Rows.Count, " faturados ")

                '## laça para processar a pesquisa; ##
                For Each linha As DataRow In dt1.Rows

                    strZona = Trim(IIf(IsDBNull(linha("zona")), "", linha("zona")))
                    strLivro = Trim(IIf(IsDBNull(linha("livro")), "", linha("livro")))
                    strConta = Trim(IIf(IsDBNull(linha("conta")), "", linha("conta")))
                    ' Unlike devolucao, nf supplies cons_id, unid_id and grupo directly, so
                    ' nothing is reset here.
                    intCons_Id = IIf(IsDBNull(linha("cons_id")), 0, linha("cons_id"))
                    intUnid_Id = IIf(IsDBNull(linha("unid_id")), 0, linha("unid_id"))
                    dolNF = IIf(IsDBNull(linha("numnf")), 0, linha("numnf"))
                    strAnoMes = Trim(IIf(IsDBNull(linha("mesano")), "", linha("mesano")))
                    strItensServ = Trim(IIf(IsDBNull(linha("itensserv")), "", linha("itensserv")))
                    ' For faturados, movto is the invoice emission date dataem.
                    datEmissao = IIf(IsDBNull(linha("dataem")), "1900-01-01", linha("dataem"))
                    strGrupo = Trim(IIf(IsDBNull(linha("grupo")), "", linha("grupo")))
                    ' BuscaValorItem extracts the value of that one item from the itensserv text,
                    ' and the result is rounded to two decimals before it affects the balances.
                    dolValor = Math.Round(BuscaValorItem(strItensServ, "9070000082", ""), 2)
                    ' Removes the parentheses and the word "FATURA " and trims what is left. For
                    ' example, "(FATURA 123)" becomes "FATURA 123)", then "FATURA 123", then
                    ' "123".
                    strReferencia = BuscaRefItem(strItensServ, "9070000082").Replace("(", "").Replace(")", "").Replace("FATURA ", "").Trim

                    strNome = BuscaNome(strGrupo, strZona, strLivro, strConta, intCons_Id, intUnid_Id, 0, "")

                    ' A faturado value raises aberto and lowers contábil by the same amount. For
                    ' example, aberto 100 and contábil 50 with a value of 20 become 120 and 30.
                    dolSaldoAnteriorA = dolSaldoAnteriorA + dolValor
                    dolSaldoAnteriorC = dolSaldoAnteriorC - dolValor

                    '## grava a tabela - duplicidades de pagamentos; ##
                    strSQL = ""
                    strSQL = strSQL & "INSERT INTO `duplicidade_pagamento` SET "
                    '## Mês/Ano da pesquisa ##
                    strSQL = strSQL & "  `anomes`     =  " & intAnoMesI & ", "
                    '## Data do movimento; ##
                    strSQL = strSQL & "  `movto`      = '" & VB6.Format(datEmissao, "yyyy-MM-dd") & "', "
                    '## valor; ##
                    '## Valor lançado; ##
                    strSQL = strSQL & "  `lancado`        = 0, "
                    '## Valor em cobrança; ##
                    strSQL = strSQL & "  `cobranca`       = 0, "
                    '## Valor faturado; ##
                    strSQL = strSQL & "  `faturado`       = " & Replace(dolValor, ",", ".") & ", "
                    '## Valor arrecadado; ##
                    strSQL = strSQL & "  `arrecadado`     = 0, "
                    '## Saldo de ( A )berto ( C )ontábil ##
                    strSQL = strSQL & "  `saldo_aberto`   = " & Replace(dolSaldoAnteriorA, ",", ".") & ", "
                    strSQL = strSQL & "  `manual`         = 0, "
                    strSQL = strSQL & "  `saldo_contabil` = " & Replace(dolSaldoAnteriorC, ",", ".") & ", "

                    '## NF; ##
                    strSQL = strSQL & "  `numnf`      =  " & Replace(dolNF, ",", ".") & ", "
                    '## Ano/Mês do lançamento; ##
                    strSQL = strSQL & "  `mesano`     = '" & EscapaTextoSQL(strAnoMes) & "', "
                    '## Item de referencia; ##
                    strSQL = strSQL & "  `referencia` = '" & EscapaTextoSQL(strReferencia) & "', "
                    '## dados para processamento ##
                    strSQL = strSQL & "  `grupo`      = '" & EscapaTextoSQL(strGrupo) & "', "
                    strSQL = strSQL & "  `zona`       = '" & EscapaTextoSQL(strZona) & "', "
                    strSQL = strSQL & "  `livro`      = '" & EscapaTextoSQL(strLivro) & "', "
                    strSQL = strSQL & "  `conta`      = '" & EscapaTextoSQL(strConta) & "', "
                    strSQL = strSQL & "  `cons_id`    =  " & intCons_Id & ", "
                    strSQL = strSQL & "  `unid_id`    =  " & intUnid_Id & ", "
                    strSQL = strSQL & "  `nome`       = '" & EscapaTextoSQL(strNome) & "'; "

                    objExecAtualizaBancoDados.QUERY_NAME = strSQL
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    '## processar a barra de progresso; ##
                    BarraProgresso(progressBar, lblPerc, lblInfo, 1, 0, " faturados ")

                Next

            End If

            '## liberar a variável; ##
            dt1 = Nothing

            ''## Pegar os arrecadados; ##
            lblInfo.Text = " Buscando os arrecadados, aguarde... "
            lblInfo.Refresh()

            strSQL = ""
            ' Third pass: same item code, but the month is selected by payment date datapag
            ' instead of anomes_fat.
            strSQL = strSQL & "SELECT `numnf`, `mesano`, `mesano_ref`, `zona`, `livro`, `conta`, `cons_id`, `unid_id`, `grupo`, `itensserv`, `datapag` "
            strSQL = strSQL & "  FROM `nf` "
            strSQL = strSQL & " WHERE `datapag` BETWEEN '" & VB6.Format(dtpMesAnoE, "yyyy-MM-dd") & "' AND '" & VB6.Format(dtpMesAnoI, "yyyy-MM-dd") & "' "
            strSQL = strSQL & "   AND INSTR(`itensserv`, '9070000082') <> 0 "

            objAtualizaBancoDados.QUERY_NAME = strSQL
            dt2 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt2.Rows.Count > 0 Then

                '## inicializa a barra de progresso; ##
                BarraProgresso(progressBar, lblPerc, lblInfo, 0, dt2.Rows.Count, " arrecadados ")

                '## laça para processar a pesquisa; ##
                For Each linha As DataRow In dt2.Rows

                    strZona = Trim(IIf(IsDBNull(linha("zona")), "", linha("zona")))
                    strLivro = Trim(IIf(IsDBNull(linha("livro")), "", linha("livro")))
                    strConta = Trim(IIf(IsDBNull(linha("conta")), "", linha("conta")))
                    intCons_Id = IIf(IsDBNull(linha("cons_id")), 0, linha("cons_id"))
                    intUnid_Id = IIf(IsDBNull(linha("unid_id")), 0, linha("unid_id"))
                    dolNF = IIf(IsDBNull(linha("numnf")), 0, linha("numnf"))
                    strAnoMes = Trim(IIf(IsDBNull(linha("mesano")), "", linha("mesano")))
                    strItensServ = Trim(IIf(IsDBNull(linha("itensserv")), "", linha("itensserv")))
                    ' For arrecadados, movto is the payment date.
                    datPagto = IIf(IsDBNull(linha("datapag")), "1900-01-01", linha("datapag"))
                    strGrupo = Trim(IIf(IsDBNull(linha("grupo")), "", linha("grupo")))
                    dolValor = Math.Round(BuscaValorItem(strItensServ, "9070000082", ""), 2)
                    ' Here "FATURA" is removed without the trailing space, and Trim drops the
                    ' space left behind. For example, "(FATURA 123)" becomes " 123" and then
                    ' "123".
                    strReferencia = BuscaRefItem(strItensServ, "9070000082").Replace("(", "").Replace(")", "").Replace("FATURA", "").Trim
                    strNome = BuscaNome(strGrupo, strZona, strLivro, strConta, intCons_Id, intUnid_Id, 0, "")

                    ' An arrecadado value lowers only aberto. Contábil is written as the previous
                    ' passes left it.
                    dolSaldoAnteriorA = dolSaldoAnteriorA - dolValor

                    '## grava a tabela - duplicidades de pagamentos; ##
                    strSQL = ""
                    strSQL = strSQL & "INSERT INTO `duplicidade_pagamento` SET "
                    '## Mês/Ano da pesquisa ##
                    strSQL = strSQL & "  `anomes`     =  " & intAnoMesI & ", "
                    '## Data do movimento; ##
                    strSQL = strSQL & "  `movto`      = '" & VB6.Format(datPagto, "yyyy-MM-dd") & "', "
                    '## valor; ##
                    '## Valor lançado; ##
                    strSQL = strSQL & "  `lancado`        = 0, "
                    '## Valor em cobrança; ##
                    strSQL = strSQL & "  `cobranca`       = 0, "
                    '## Valor faturado; ##
                    strSQL = strSQL & "  `faturado`       = 0, "
                    '## Valor arrecadado; ##
                    strSQL = strSQL & "  `arrecadado`     = " & Replace(dolValor, ",", ".") & ", "
                    '## Saldo de ( A )berto ( C )ontábil ##
                    strSQL = strSQL & "  `saldo_aberto`   = " & Replace(dolSaldoAnteriorA, ",", ".") & ", "
                    strSQL = strSQL & "  `manual`         = 0, "
                    strSQL = strSQL & "  `saldo_contabil` = " & Replace(dolSaldoAnteriorC, ",", ".") & ", "

                    '## NF; ##
                    strSQL = strSQL & "  `numnf`      =  " & Replace(dolNF, ",", ".") & ", "
                    '## Ano/Mês do lançamento; ##
                    strSQL = strSQL & "  `mesano`     = '" & EscapaTextoSQL(strAnoMes) & "', "
                    '## Item de referencia; ##
                    strSQL = strSQL & "  `referencia` = '" & EscapaTextoSQL(strReferencia) & "', "
                    '## dados para processamento ##
                    strSQL = strSQL & "  `grupo`      = '" & EscapaTextoSQL(strGrupo) & "', "
                    strSQL = strSQL & "  `zona`       = '" & EscapaTextoSQL(strZona) & "', "
                    strSQL = strSQL & "  `livro`      = '" & EscapaTextoSQL(strLivro) & "', "
                    strSQL = strSQL & "  `conta`      = '" & EscapaTextoSQL(strConta) & "', "
                    strSQL = strSQL & "  `cons_id`    =  " & intCons_Id & ", "
                    strSQL = strSQL & "  `unid_id`    =  " & intUnid_Id & ", "
                    strSQL = strSQL & "  `nome`       = '" & EscapaTextoSQL(strNome) & "'; "

                    objExecAtualizaBancoDados.QUERY_NAME = strSQL
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    '## processar a barra de progresso; ##
                    BarraProgresso(progressBar, lblPerc, lblInfo, 1, 0, " arrecadados ")

                Next

            End If

            '## liberar a variável; ##
            dt2 = Nothing

            '## Pegar os lançamentos manuais; ##
            BuscaDevolucaoManual(1, dolSaldoAnteriorA, dolSaldoAnteriorC)

            '## Pegar os faturados cobrança; ##
            lblInfo.Text = " Buscando os faturados de cobrança, aguarde... "
            ' Fourth pass, run after the manual entries. The balances used here are the locals as
            ' the arrecadados pass left them, and BuscaDevolucaoManual changes them only if its
            ' parameters are declared ByRef.
            lblInfo.Refresh()

            strSQL = ""
            strSQL = strSQL & "SELECT `numnf`, `mesano`, `mesano_ref`, `zona`, `livro`, `conta`, `cons_id`, `unid_id`, `grupo`, `itensserv`, `dataem` "
            strSQL = strSQL & "  FROM `nf` "
            strSQL = strSQL & " WHERE `anomes_fat` = " & intAnoMesI & " "
            ' Same query shape as the faturados pass, but for the second item code, 9080000082.
            strSQL = strSQL & "   AND INSTR(`itensserv`, '9080000082') <> 0 "

            objAtualizaBancoDados.QUERY_NAME = strSQL
            dt3 = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt3.Rows.Count > 0 Then

                '## inicializa a barra de progresso; ##
                BarraProgresso(progressBar, lblPerc, lblInfo, 0, dt3.Rows.Count, " faturados de cobrança ")

                '## laça para processar a pesquisa; ##
                For Each linha As DataRow In dt3.Rows

                    strZona = Trim(IIf(IsDBNull(linha("zona")), "", linha("zona")))
                    strLivro = Trim(IIf(IsDBNull(linha("livro")), "", linha("livro")))
                    strConta = Trim(IIf(IsDBNull(linha("conta")), "", linha("conta")))
                    intCons_Id = IIf(IsDBNull(linha("cons_id")), 0, linha("cons_id"))
                    intUnid_Id = IIf(IsDBNull(linha("unid_id")), 0, linha("unid_id"))
                    dolNF = IIf(IsDBNull(linha("numnf")), 0, linha("numnf"))
                    strAnoMes = Trim(IIf(IsDBNull(linha("mesano")), "", linha("mesano")))
                    strItensServ = Trim(IIf(IsDBNull(linha("itensserv")), "", linha("itensserv")))
                    datEmissao = IIf(IsDBNull(linha("dataem")), "1900-01-01", linha("dataem"))
                    strGrupo = Trim(IIf(IsDBNull(linha("grupo")), "", linha("grupo")))
                    ' Unlike the two earlier nf passes, this value is not rounded to two decimals
                    ' before use.
                    dolValor = BuscaValorItem(strItensServ, "9080000082", "")
                    strReferencia = BuscaRefItem(strItensServ, "9080000082").Replace("(", "").Replace(")", "").Replace("FATURA", "").Trim
                    strNome = BuscaNome(strGrupo, strZona, strLivro, strConta, intCons_Id, intUnid_Id, 0, "")

                    ' A cobrança value adds only to contábil, and it is written in the cobranca
                    ' column.
                    dolSaldoAnteriorC = dolSaldoAnteriorC + dolValor

                    '## grava a tabela - duplicidades de pagamentos; ##
                    strSQL = ""
                    strSQL = strSQL & "INSERT INTO `duplicidade_pagamento` SET "
                    '## Mês/Ano da pesquisa ##
                    strSQL = strSQL & "  `anomes`     =  " & intAnoMesI & ", "
                    '## Data do movimento; ##
                    strSQL = strSQL & "  `movto`      = '" & VB6.Format(datEmissao, "yyyy-MM-dd") & "', "
                    '## Valor lançado; ##
                    strSQL = strSQL & "  `lancado`        = 0, "
                    '## Valor em cobrança; ##
                    strSQL = strSQL & "  `cobranca`       = " & Replace(dolValor, ",", ".") & ", "
                    '## Valor faturado; ##
                    strSQL = strSQL & "  `faturado`       = 0, "
                    '## Valor arrecadado; ##
                    strSQL = strSQL & "  `arrecadado`     = 0, "
                    '## Saldo de ( A )berto ( C )ontábil ##
                    strSQL = strSQL & "  `saldo_aberto`   = " & Replace(dolSaldoAnteriorA, ",", ".") & ", "
                    strSQL = strSQL & "  `manual`         = 0, "
                    strSQL = strSQL & "  `saldo_contabil` = " & Replace(dolSaldoAnteriorC, ",", ".") & ", "

                    '## NF; ##
                    strSQL = strSQL & "  `numnf`      =  " & Replace(dolNF, ",", ".") & ", "
                    '## Ano/Mês do lançamento; ##
                    strSQL = strSQL & "  `mesano`     = '" & EscapaTextoSQL(strAnoMes) & "', "
                    '## Item de referencia; ##
                    strSQL = strSQL & "  `referencia` = '" & EscapaTextoSQL(strReferencia) & "', "
                    '## dados para processamento ##
                    strSQL = strSQL & "  `grupo`      = '" & EscapaTextoSQL(strGrupo) & "', "
                    strSQL = strSQL & "  `zona`       = '" & EscapaTextoSQL(strZona) & "', "
                    strSQL = strSQL & "  `livro`      = '" & EscapaTextoSQL(strLivro) & "', "
                    strSQL = strSQL & "  `conta`      = '" & EscapaTextoSQL(strConta) & "', "
                    strSQL = strSQL & "  `cons_id`    =  " & intCons_Id & ", "
                    strSQL = strSQL & "  `unid_id`    =  " & intUnid_Id & ", "
                    strSQL = strSQL & "  `nome`       = '" & EscapaTextoSQL(strNome) & "'; "

                    objExecAtualizaBancoDados.QUERY_NAME = strSQL
                    repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    '## processar a barra de progresso; ##
                    BarraProgresso(progressBar, lblPerc, lblInfo, 1, 0, " faturados de cobrança ")

                Next

            End If

            '## liberar a variável; ##
            dt3 = Nothing

            ' Reached only when all four passes and the manual step finished without an exception.
            LigDes(True, True)

        Catch ex As Exception
            ' Inside Catch, the Err object carries the same error as ex, so Err.Description gives
            ' the exception message.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: cmdProcessar_Click" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            LigDes(True, True)
            ' The wait cursor set at the start is reset here on the error path.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Prepares text for a single-quoted string literal in these INSERT statements. Backslashes are
    ''' doubled first, and then each single quote gets a backslash. The order matters: escaping
    ''' quotes first would double the new backslash too, turning ' into \\', which ends the literal.
    ''' For example, d'agua becomes d\'agua and a\b becomes a\\b.
    ''' </summary>
    Private Shared Function EscapaTextoSQL(ByVal valor As String) As String
        Return Replace(Replace(valor, "\", "\\"), "'", "\'")
    End Function

End Class
