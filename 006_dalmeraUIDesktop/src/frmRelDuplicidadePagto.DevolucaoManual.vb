' Handles the manual refunds (`devolucao_manual`) for the month picked in dtpMesAno, plus the
' balance rows and report data built around them. BuscaDevolucaoManual either lists the month's
' refunds in the mfgPagtoManualDados grid or writes each one into `duplicidade_pagamento` with a
' running accounting balance. GravarSaldoAnterior clears that table from the chosen month onward
' and seeds it with the opening balances typed on the form. Any rows inserted for that month
' before it runs are lost. lPrint reads whatever AUX_DUPLICIDADE_PAGAMENTO holds into a Crystal
' report, and sCriaTabelaAuxiliar empties that table by recreating it. Every statement is passed
' through the shared objAtualizaBancoDados/objExecAtualizaBancoDados objects by setting QUERY_NAME
' just before each call.
Imports dalmera.BLL
Imports System.Data.OleDb
Imports System.Data
Imports System.Globalization
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports dalmera.Util
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6


Partial Friend Class frmRelDuplicidadePagto
    Inherits System.Windows.Forms.Form

    ' -- Variaveis da classe

    ' -- Fim

    ' -- Dados da Empresa
    ' -- Fim

    Private Sub BuscaDevolucaoManual(aintTipo As Short, Optional ByRef adblSaldoAberto As Double = 0, Optional ByRef adblSaldoContabil As Double = 0)

        ' Working values for one refund row, overwritten on every pass of the loop below; null
        ' columns are replaced with fixed defaults when read.
        Dim dblNumNF As Double
        Dim sMesAno As String
        Dim dblValor As Double
        Dim datDevolucao As DateTime
        Dim dblDevolvido As Double
        Dim sZona As String
        Dim sLivro As String
        Dim sConta As String
        Dim sNome As String

        ' iAnoMes comes from the picker and is what gets stored on inserted rows, while
        ' iAnoMesLinha is the row's own anomes and only reaches the grid.
        Dim iAnoMes As Integer
        Dim iAnoMesLinha As Integer
        Dim iCons_Id As Integer
        Dim iUnidZ_Id As Integer
        Dim datVecto As DateTime
        Dim datPagto As DateTime
        Dim sGrupo As String
        Dim bCancelado As Boolean
        Dim datDtCancelamento As DateTime
        Dim sMotivoCancelamento As String
        Dim iID As Integer

        Try

            ' Builds "01/MM/yyyy" from the picker and lets VB convert the string, so the current
            ' culture must read day first for this to be the first of the month.
            Dim dataRefInicio As DateTime = "01/" & VB6.Format(dtpMesAno.Value, "MM/yyyy")
            ' End of the range is the day UltimoDiaMes gives for that month and year, joined to
            ' the same MM/yyyy, so both bounds share the start date's month.
            Dim dataRefFim As DateTime = UltimoDiaMes(Month(dataRefInicio), Year(dataRefInicio)) & "/" & VB6.Format(dataRefInicio, "MM/yyyy")
            ' Year then two-digit month as one integer, so later months always compare greater;
            ' GravarSaldoAnterior relies on this with its >= delete.
            iAnoMes = VB6.Format(dtpMesAno.Value, "yyyyMM")

            lblInfo.Text = " Buscando os pagto em espécie, aguarde... "
            lblInfo.Refresh()

            ' -- Busca as devoluções manuais no PERÍODO selecionado
            Dim sSQL As String = ""
            sSQL = sSQL & "SELECT * "
            sSQL = sSQL & "  FROM `devolucao_manual` "
            ' BETWEEN is inclusive at both ends, and both bounds are written as yyyy-MM-dd so the
            ' database compares them as dates rather than as day-first text.
            sSQL = sSQL & " WHERE `devolucao` BETWEEN '" & VB6.Format(dataRefInicio, "yyyy-MM-dd") & "' AND '" & VB6.Format(dataRefFim, "yyyy-MM-dd") & "' "
            objAtualizaBancoDados.QUERY_NAME = sSQL
            dt = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
            If dt.Rows.Count > 0 Then

                BarraProgresso(ProgressBar, lblPerc, lblInfo, 0, dt.Rows.Count, " em espécie ")

                For Each row As DataRow In dt.Rows

                    ' Defaults for nulls: numbers become 0, mesano becomes "00/0000", dates become
                    ' 1900-01-01, grupo becomes "B" and cancelado becomes False.
                    dblNumNF = CDbl(IIf(IsDBNull(row("numnf")), 0, row("numnf")))
                    sMesAno = Trim(IIf(IsDBNull(row("mesano")), "00/0000", row("mesano")))
                    dblValor = CDbl(IIf(IsDBNull(row("valor")), 0, row("valor")))
                    datDevolucao = IIf(IsDBNull(row("devolucao")), "1900-01-01", row("devolucao"))
                    dblDevolvido = CDbl(IIf(IsDBNull(row("devolvido")), 0, row("devolvido")))
                    sZona = Trim(IIf(IsDBNull(row("zona")), "", row("zona")))
                    sLivro = Trim(IIf(IsDBNull(row("livro")), "", row("livro")))
                    sConta = Trim(IIf(IsDBNull(row("conta")), "", row("conta")))
                    sNome = Trim(IIf(IsDBNull(row("nome")), "", row("nome")))

                    iAnoMesLinha = CInt(IIf(IsDBNull(row("anomes")), 0, row("anomes")))
                    iCons_Id = CInt(IIf(IsDBNull(row("cons_id")), 0, row("cons_id")))
                    iUnidZ_Id = CInt(IIf(IsDBNull(row("unid_id")), 0, row("unid_id")))
                    datVecto = IIf(IsDBNull(row("vecto")), "1900-01-01", row("vecto"))
                    datPagto = IIf(IsDBNull(row("pagto")), "1900-01-01", row("pagto"))
                    sGrupo = Trim(IIf(IsDBNull(row("grupo")), "B", row("grupo")))
                    ' The cancelled flag is passed through Trim as text and converted back to
                    ' Boolean on assignment.
                    bCancelado = Trim(IIf(IsDBNull(row("cancelado")), False, row("cancelado")))
                    datDtCancelamento = IIf(IsDBNull(row("dt_cancelamento")), "1900-01-01", row("dt_cancelamento"))
                    sMotivoCancelamento = Trim(IIf(IsDBNull(row("motivo_cancelamento")), "", row("motivo_cancelamento")))
                    iID = CInt(IIf(IsDBNull(row("id")), 0, row("id")))

                    ' Tipo 0 only displays rows and tipo 1 only writes rows; any other value reads
                    ' the refunds and advances the progress bar without doing either.
                    If aintTipo = 0 Then

                        With mfgPagtoManualDados
                            ' Each refund adds one row at the bottom of the grid, with columns
                            ' 0–17 filled in the fixed order below.
                            .Rows = .Rows + 1
                            .TextMatrix(.Rows - 1, 0) = VB6.Format(dblNumNF, "###,###0")
                            .TextMatrix(.Rows - 1, 1) = sMesAno
                            .TextMatrix(.Rows - 1, 2) = VB6.Format(dblValor, "#,##0.00")
                            .TextMatrix(.Rows - 1, 3) = VB6.Format(datDevolucao, "dd/MM/yyyy")
                            .TextMatrix(.Rows - 1, 4) = VB6.Format(dblDevolvido, "#,##0.00")
                            .TextMatrix(.Rows - 1, 5) = sZona
                            .TextMatrix(.Rows - 1, 6) = sLivro
                            .TextMatrix(.Rows - 1, 7) = sConta
                            .TextMatrix(.Rows - 1, 8) = sNome
                            .TextMatrix(.Rows - 1, 9) = CStr(iAnoMesLinha)
                            .TextMatrix(.Rows - 1, 10) = CStr(iCons_Id)
                            .TextMatrix(.Rows - 1, 11) = CStr(iUnidZ_Id)
                            .TextMatrix(.Rows - 1, 12) = VB6.Format(datVecto, "dd/MM/yyyy")
                            .TextMatrix(.Rows - 1, 13) = VB6.Format(datPagto, "dd/MM/yyyy")
                            .TextMatrix(.Rows - 1, 14) = sGrupo
                            .TextMatrix(.Rows - 1, 15) = CStr(iID)
                            ' CStr of a Boolean stores the text "True" or "False" in this column.
                            .TextMatrix(.Rows - 1, 16) = CStr(bCancelado)
                            .TextMatrix(.Rows - 1, 17) = sMotivoCancelamento
                        End With

                    ElseIf aintTipo = 1 Then
                        ' -- Somar os Valores da Devolução dos pagamentos Direto
                        adblSaldoContabil = (adblSaldoContabil - dblDevolvido)

                        ' The running balance is lowered by every refund, cancelled or not, and
                        ' because the parameter is ByRef the caller gets the final figure.
                        ' Example: saldo contábil 1000 with refunds of 100 and 50 inserts rows
                        ' carrying 900 and 850 and returns 850. saldo_aberto is copied unchanged
                        ' into every row.
                        sSQL = ""
                        sSQL = sSQL & "INSERT INTO `duplicidade_pagamento` SET "
                        sSQL = sSQL & "  `anomes`     =  " & CStr(iAnoMes) & ", "
                        sSQL = sSQL & "  `movto`      = '" & VB6.Format(datDevolucao, "yyyy-MM-dd") & "', "
                        sSQL = sSQL & "  `faturado`       = 0, "
                        sSQL = sSQL & "  `arrecadado`     = 0, "
                        ' CStr uses the current culture, which may write a decimal comma; swapping
                        ' it for a dot gives a numeric SQL literal. Example: 1234,5 becomes
                        ' 1234.5.
                        sSQL = sSQL & "  `saldo_aberto`   = " & Replace(CStr(adblSaldoAberto), ",", ".") & ", "
                        ' A cancelled refund is booked as a negative lancado with manual 0;
                        ' otherwise the same amount goes into manual and lancado stays 0.
                        If bCancelado Then
                            sSQL = sSQL & "  `lancado`        = -" & Replace(CStr(dblDevolvido), ",", ".") & ", "
                            sSQL = sSQL & "  `manual`         = 0, "
                        Else
                            sSQL = sSQL & "  `lancado`        = 0, "
                            sSQL = sSQL & "  `manual`         = " & Replace(CStr(dblDevolvido), ",", ".") & ", "
                        End If
                        sSQL = sSQL & "  `saldo_contabil` = " & Replace(CStr(adblSaldoContabil), ",", ".") & ", "
                        sSQL = sSQL & "  `numnf`      =  " & Replace(CStr(dblNumNF), ",", ".") & ", "
                        ' Text columns go through EscapaSql so an apostrophe in a name or code
                        ' cannot end the quoted literal.
                        sSQL = sSQL & "  `mesano`     = '" & EscapaSql(sMesAno) & "', "
                        sSQL = sSQL & "  `referencia` = '', "
                        sSQL = sSQL & "  `grupo`      = '" & EscapaSql(sGrupo) & "', "
                        sSQL = sSQL & "  `zona`       = '" & EscapaSql(sZona) & "', "
                        sSQL = sSQL & "  `livro`      = '" & EscapaSql(sLivro) & "', "
                        sSQL = sSQL & "  `conta`      = '" & EscapaSql(sConta) & "', "
                        sSQL = sSQL & "  `cons_id`    =  " & CStr(iCons_Id) & ", "
                        sSQL = sSQL & "  `unid_id`    =  " & CStr(iUnidZ_Id) & ", "
                        sSQL = sSQL & "  `nome`       = '" & EscapaSql(sNome) & "'; "
                        objExecAtualizaBancoDados.QUERY_NAME = sSQL
                        repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

                    End If

                    ' Runs once per refund whichever branch was taken.
                    BarraProgresso(ProgressBar, lblPerc, lblInfo, 1, 0, " em espécie ")
                Next

            End If

            ' -- Habilita os botões
            cmdPagtoManualExclui.Enabled = (mfgPagtoManualDados.Rows > 1)
            ' Both buttons follow the grid: they are enabled only when it has more than its first
            ' row. This runs for every tipo, including when the query returned nothing.
            cmdPagtoManualGrava.Enabled = cmdPagtoManualExclui.Enabled

        Catch ex As Exception
            ' Any failure stops the loop at that row. Rows already inserted in tipo 1 stay in the
            ' table, and the ByRef balances keep the values reached so far.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: BuscaDevolucaoManual" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Produces backslash-style escapes for a single-quoted SQL literal. Backslashes are doubled
    ''' first so the backslash added before each quote is not doubled afterward. Example: d'água
    ''' becomes d\'água, and a\b becomes a\\b.
    ''' </summary>
    Private Function EscapaSql(valor As String) As String
        Return Replace(Replace(valor, "\", "\\"), "'", "\'")
    End Function

    ''' <summary>
    ''' Resets the stored balance history so it restarts at the picked month with the opening
    ''' balances typed on the form.
    ''' </summary>
    Private Sub GravarSaldoAnterior(aintTipo As Short)

        Try

            Dim sSql As String = ""
            sSql = sSql & "DELETE FROM `duplicidade_pagamento` "
            ' Removes the picked month and every later month, so recalculating a month also
            ' discards anything stored after it.
            sSql = sSql & "      WHERE `anomes` >= " & CInt(VB6.Format(dtpMesAno.Value, "yyyyMM")) & " "
            objExecAtualizaBancoDados.QUERY_NAME = sSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            sSql = ""
            ' OPTIMIZE TABLE is a MySQL maintenance statement run after the delete; it changes no
            ' rows.
            sSql = sSql & "OPTIMIZE TABLE `duplicidade_pagamento` "
            objExecAtualizaBancoDados.QUERY_NAME = sSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            sSql = ""
            ' Inserts the seed row for the month with id fixed at 1, carrying only the two opening
            ' balances.
            sSql = sSql & "INSERT INTO `duplicidade_pagamento` SET "
            sSql = sSql & "            `anomes` = " & CInt(VB6.Format(dtpMesAno.Value, "yyyyMM")) & ", "
            sSql = sSql & "            `id` = 1, "
            ' Thousands dots are stripped and the decimal comma becomes a dot before Val reads the
            ' text. Example: "1.234,56" becomes "1234.56", which is 1234.56. Empty text gives 0,
            ' and Val stops at the first character it cannot read. The invariant ToString keeps a
            ' dot in the SQL.
            sSql = sSql & "            `saldo_aberto` = " & Val(Replace(Replace(txtSaldoAnteriorAberto.Text, ".", ""), ",", ".")).ToString(CultureInfo.InvariantCulture) & ", "
            sSql = sSql & "            `saldo_contabil` = " & Val(Replace(Replace(txtSaldoAnteriorContabil.Text, ".", ""), ",", ".")).ToString(CultureInfo.InvariantCulture) & " "
            objExecAtualizaBancoDados.QUERY_NAME = sSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            If aintTipo = 0 Then
                ' -- Apresenta a mensagem somente quando for chamada diretamente pelo botão e não pela rotina Print
                MsgBox("Gravação do saldo anterior realizado com sucesso.", vbInformation, "Mensagem do Sistema")
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: GravarSaldoAnterior" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Only the name "rptDuplicidadePagamento" produces output; any other name just resets the
    ''' cursor.
    ''' </summary>
    Private Sub lPrint(vNomeRPT As String)

        Try

            Dim objEMPRESA As New ENTIDADE.entidadeEmpresa
            Dim repositorioEMPRESA As New BLL.Repositorio.repositorioEmpresa

            Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument

            ' -- Relatório de duplicidade de pagamento
            If vNomeRPT = "rptDuplicidadePagamento" Then

                ' Every data column is text, matching the VARCHAR columns that sCriaTabelaAuxiliar
                ' creates. IMAGEM is the only column added here that the auxiliary table lacks.
                Dim dtRelatorio As New DataTable
                dtRelatorio.Columns.Add("ANOMES", GetType(String))
                dtRelatorio.Columns.Add("ID", GetType(String))
                dtRelatorio.Columns.Add("MOVTO", GetType(String))
                dtRelatorio.Columns.Add("LANCADO", GetType(String))
                dtRelatorio.Columns.Add("COBRANCA", GetType(String))
                dtRelatorio.Columns.Add("FATURADO", GetType(String))
                dtRelatorio.Columns.Add("ARRECADADO", GetType(String))
                dtRelatorio.Columns.Add("SALDO_ABERTO", GetType(String))
                dtRelatorio.Columns.Add("MANUAL", GetType(String))
                dtRelatorio.Columns.Add("SALDO_CONTABIL", GetType(String))
                dtRelatorio.Columns.Add("NUMNF", GetType(String))
                dtRelatorio.Columns.Add("MESANO", GetType(String))
                dtRelatorio.Columns.Add("REFERENCIA", GetType(String))
                dtRelatorio.Columns.Add("GRUPO", GetType(String))
                dtRelatorio.Columns.Add("ZONA", GetType(String))
                dtRelatorio.Columns.Add("LIVRO", GetType(String))
                dtRelatorio.Columns.Add("CONTA", GetType(String))
                dtRelatorio.Columns.Add("CONS_ID", GetType(String))
                dtRelatorio.Columns.Add("UNID_ID", GetType(String))
                dtRelatorio.Columns.Add("NOME", GetType(String))

                Dim mIMAGEM As Byte()
                dtRelatorio.Columns.Add("IMAGEM", GetType(Byte()))

                Dim oDs As New DataSet
                Dim sSql As String
                Dim dtDados As DataTable

                sSql = ""
                sSql = sSql & "SELECT * FROM AUX_DUPLICIDADE_PAGAMENTO "
                objAtualizaBancoDados.QUERY_NAME = sSql
                dtDados = repositorioAtualizaBancoDados.Consultar(objAtualizaBancoDados)
                If dtDados.Rows.Count > 0 Then
                    For Each row As DataRow In dtDados.Rows
                        ' Rows.Add with an array fills columns by position, so this list must stay
                        ' in the same order as the Columns.Add calls above.
                        dtRelatorio.Rows.Add(New Object() {
                                    row("ANOMES"),
                                    row("ID"),
                                    row("MOVTO"),
                                    row("LANCADO"),
                                    row("COBRANCA"),
                                    row("FATURADO"),
                                    row("ARRECADADO"),
                                    row("SALDO_ABERTO"),
                                    row("MANUAL"),
                                    row("SALDO_CONTABIL"),
                                    row("NUMNF"),
                                    row("MESANO"),
                                    row("REFERENCIA"),
                                    row("GRUPO"),
                                    row("ZONA"),
                                    row("LIVRO"),
                                    row("CONTA"),
                                    row("CONS_ID"),
                                    row("UNID_ID"),
                                    row("NOME"),
                                    mIMAGEM
                                                            })
                    Next
                End If

                oDs.Tables.Add(dtRelatorio)
                ' The single table is renamed to REL_DUPLICIDADE_PAGAMENTO before the dataset is
                ' handed to the report.
                oDs.Tables(0).TableName = "REL_DUPLICIDADE_PAGAMENTO"

                ' An empty auxiliary table shows a notice and leaves without opening the viewer.
                If oDs.Tables(0).Rows.Count = 0 Then
                    MessageBox.Show("Não há registros para o relatório escolhido! ", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If

                rpt = New rptDuplicidadePagamento
                rpt.SetDataSource(oDs)

                ' Company name, address and contact details come from form-level fields and are
                ' passed as report parameters, not as dataset columns.
                rpt.SetParameterValue("nomeempresa", sNomeEmpresa)
                rpt.SetParameterValue("enderecoempresa", sEnderecoEmpresa)
                rpt.SetParameterValue("cepempresa", sCepEmpresa)
                rpt.SetParameterValue("ufempresa", sUFempresa)
                rpt.SetParameterValue("cidadeempresa", sCidadeEmpresa)
                rpt.SetParameterValue("bairroempresa", sBairroEmpresa)
                rpt.SetParameterValue("foneempresa", sFoneEmpresa)
                rpt.SetParameterValue("websiteempresa", sWebEmpresa)

                With frmViewRelatorios
                    .rpt = rpt
                    .CRViewer.Zoom(100)
                    .Text = "Relatório de Baixa Renda"
                    ' ShowDialog is modal, so lPrint does not return until the viewer is closed.
                    .ShowDialog()
                End With

            End If
            Me.Cursor = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: lPrint" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the report's auxiliary table with every column as VARCHAR, in the same order lPrint
    ''' reads them.
    ''' </summary>
    Private Sub sCriaTabelaAuxiliar()

        Try

            Dim sSql As String

            sSql = ""
            ' Because the table is dropped first, the CREATE … IF NOT EXISTS that follows always
            ' makes a new, empty table.
            sSql = sSql & "DROP TABLE IF EXISTS AUX_DUPLICIDADE_PAGAMENTO"
            objExecAtualizaBancoDados.QUERY_NAME = sSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

            sSql = ""
            sSql = sSql & "CREATE TABLE IF NOT EXISTS AUX_DUPLICIDADE_PAGAMENTO("
            sSql = sSql & "ANOMES VARCHAR(20),"
            sSql = sSql & "ID VARCHAR(20),"
            sSql = sSql & "MOVTO VARCHAR(20),"
            sSql = sSql & "LANCADO VARCHAR(20),"
            sSql = sSql & "COBRANCA VARCHAR(20),"
            sSql = sSql & "FATURADO VARCHAR(20),"
            sSql = sSql & "ARRECADADO VARCHAR(20),"
            sSql = sSql & "SALDO_ABERTO VARCHAR(20),"
            sSql = sSql & "MANUAL VARCHAR(20),"
            sSql = sSql & "SALDO_CONTABIL VARCHAR(20),"
            sSql = sSql & "NUMNF VARCHAR(20),"
            sSql = sSql & "MESANO VARCHAR(20),"
            sSql = sSql & "REFERENCIA VARCHAR(255),"
            sSql = sSql & "GRUPO VARCHAR(20),"
            sSql = sSql & "ZONA VARCHAR(20),"
            sSql = sSql & "LIVRO VARCHAR(20),"
            sSql = sSql & "CONTA VARCHAR(20),"
            sSql = sSql & "CONS_ID VARCHAR(20),"
            sSql = sSql & "UNID_ID VARCHAR(20),"
            sSql = sSql & "NOME VARCHAR(100))"
            objExecAtualizaBancoDados.QUERY_NAME = sSql
            repositorioExecAtualizaBancoDados.Execute(objExecAtualizaBancoDados)

        Catch ex As Exception
            ' If the DROP fails, the CREATE is skipped and the old table is left as it was.
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: sCriaTabelaAuxiliar" & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
