' Assembles the data for the standard bill report rptFaturaPadrao and renders it as a PDF file, an
' on-screen viewer or PDF bytes. Callers set the public option fields, above all where_clause and
' tabela_consulta, and then call ImprimeFaturaPadrao or ImprimeFaturaApi. Both of those ask
' Retorna_DataSet once per report data source. Retorna_DataSet composes MySQL-dialect SQL from the
' fields and the global schema names, and returns DataSets whose table names the report binds to.
' Boleto rows are completed in VB with a typable line, a barcode image and a Pix QR image.
' VerificaSeDebitoEmConta and VerificaPixGerados answer pre-print checks over the same filter.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports BarcodeLib
Imports System.IO

''' <summary>
''' Holds the print options as public mutable fields. An instance is configured first and then used
''' for one or more report runs. Each query reads the fields at the moment its text is built, so
''' changing a field between two calls changes the SQL of the next call. The string fields are
''' spliced into the SQL text as they are, so each one must already be valid in the position where
''' it lands.
''' </summary>
Public Class clsImpressaoFaturas_v2

    ''' <summary>
    ''' SQL fragment placed right after the joins of nearly every query, ahead of GROUP BY, ORDER BY
    ''' or UNION. The outer queries alias the bill table as `nf` and left-join `uc_faturamento`, so
    ''' conditions can name either one. In the period mode of the history query, the fragment is
    ''' placed straight after a bare FROM and is followed by " AND `flgst` ...". There it must
    ''' therefore be a complete WHERE clause.
    ''' </summary>
    Public where_clause As String = ""

    ''' <summary>
    ''' Name of the bill table that most queries read, always under the alias `nf`. The other tables
    ''' named explicitly as bill sources in this class are `nf` and `nftransicao`. In the route-mode
    ''' list, em_faturamento is 0 only when this field is exactly "nf". VerificaPixGerados ignores
    ''' this field and always reads `nf`.
    ''' </summary>
    Public tabela_consulta As String = ""

    ''' <summary>
    ''' Billing month as YYYYMM text. The non-period history query subtracts 100 from it through
    ''' VB's implicit numeric conversion: "202405" gives 202305 as the start of a 13-month window
    ''' ending at 202405. Text that is not numeric makes that conversion throw, and the exception
    ''' reaches Retorna_DataSet's handler.
    ''' </summary>
    Public anomes_fat As String = ""

    Public cons_id As String = ""

    Public unid_id As String = ""

    ''' <summary>
    ''' Chooses how the history subreport picks its months. True rewrites where_clause so its start
    ''' month moves back one year, using historico_anomes_inicio. False uses a fixed window that
    ''' ends at anomes_fat.
    ''' </summary>
    Public historico_periodo As Boolean = False

    ''' <summary>
    ''' Start month (YYYYMM) that where_clause must contain in single quotes for the period rewrite
    ''' to find it. With "202401", the text '202401' becomes '202301' inside the history subquery
    ''' filter. If the quoted text is not present, Replace changes nothing and the window is not
    ''' widened.
    ''' </summary>
    Public historico_anomes_inicio As String = ""

    Public historico_anomes_fim As String = ""

    ''' <summary>
    ''' Decides how the dt_Fatura list reads bills. True reads only tabela_consulta. False reads
    ''' both `nf` and `nftransicao`, combined with UNION ALL and tagged 0 or 1 in em_faturamento.
    ''' </summary>
    Public consulta_por_rota As Boolean = False

    ''' <summary>
    ''' Sent to the report as the literal 'S' or 'N' in column imprime_verso of dt_Dados_Fatura. The
    ''' value is evaluated when the SQL text is built, not by the database.
    ''' </summary>
    Public frente_verso As Boolean = False

    ''' <summary>
    ''' Sent to the report the same way as frente_verso, as 'S' or 'N' in column imprime_logo.
    ''' </summary>
    Public imprime_logo As Boolean = False

    ''' <summary>
    ''' When True, the main query joins declaracao_debito for the year before the billing year, and
    ''' sets imprimir_quit_debitos to 1 for bills that have a declaration there. When False, the
    ''' column is the constant 0 and the join is left out. The select fragment and the join fragment
    ''' are guarded by the same flag and must change together, because the True select names a table
    ''' that only the True join provides.
    ''' </summary>
    Public imprime_quitacao_debitos As Boolean = False

    ''' <summary>
    ''' When True, the boleto query reports agencia_conta as '/' for every bill. That is the same
    ''' text CONCAT yields for an empty agency and an empty account, so any real debit account is
    ''' hidden from the report data.
    ''' </summary>
    Public imprime_codigo_barras_debito As Boolean = False

    ''' <summary>
    ''' True sends ImprimeFaturaPadrao's output to a PDF file on disk. False opens the viewer dialog
    ''' instead. ImprimeFaturaApi ignores this field.
    ''' </summary>
    Public gerar_arquivo As Boolean = False

    ''' <summary>
    ''' Directory prefix joined to nome_arquivo by plain concatenation, so it needs its own trailing
    ''' separator. C:\Faturas\ plus fatura_digital.pdf gives C:\Faturas\fatura_digital.pdf, while
    ''' C:\Faturas without the separator would give C:\Faturasfatura_digital.pdf.
    ''' </summary>
    Public caminho_arquivo As String = ""

    ''' <summary>
    ''' Output file name for the disk export, appended to caminho_arquivo.
    ''' </summary>
    Public nome_arquivo As String = "fatura_digital.pdf"

    ''' <summary>
    ''' Returns True when at least one bill matched by where_clause in tabela_consulta has a debit
    ''' account. A bill counts when the CONCAT of agencia, '/' and conta_corrente is anything other
    ''' than the bare separator. Only the agencia_conta column is used; numnf and anomes_fat are
    ''' selected but not read. On any error, the user sees a message box and the function ends
    ''' without a Return, so it yields the Boolean default False.
    ''' </summary>
    Public Function VerificaSeDebitoEmConta() As Boolean

        Try

            Dim tabela As DataTable
            Dim entidade_BD As New ENTIDADE.entidadeAtualizaBancoDados
            Dim repositorio_BD As New BLL.Repositorio.repositorioAtualizaBancoDados

            Dim strSql As String = ""
            strSql = strSql & " SELECT `nf`.`numnf`, " & vbCrLf
            strSql = strSql & "        `nf`.`anomes_fat`, " & vbCrLf
            strSql = strSql & "        CONCAT(`nf`.`agencia`, '/',`nf`.`conta_corrente`) AS `agencia_conta` " & vbCrLf
            ' Reads tabela_consulta. VerificaPixGerados, by contrast, always reads the `nf` table.
            strSql = strSql & " FROM `" & gstrDBFatwin & "`.`" & tabela_consulta & "` `nf` " & vbCrLf
            strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
            ' The filter goes before GROUP BY, so where_clause must not contain grouping or
            ' ordering of its own.
            strSql = strSql & where_clause & vbCrLf
            ' Collapses the rows to one per bill number, in case the join with uc_faturamento fans
            ' out.
            strSql = strSql & " GROUP BY `numnf`"

            entidade_BD.QUERY_NAME = strSql
            tabela = repositorio_BD.Consultar2(entidade_BD)

            ' Any stops at the first row whose trimmed text is not "/". For example, "0123/45678"
            ' makes the result True, while "/" (empty agency and account) is skipped. An empty
            ' result table gives False.
            Return tabela.AsEnumerable().Any(Function(row) Not row("agencia_conta").ToString().Trim() = "/")

        Catch ex As Exception
            ' Error path: Err.Description holds the message of the caught exception. Execution
            ' then falls through to End Function, which returns False.
            MessageBox.Show("Ocorreu o Erro:    " & Err.Description & " - Rotina: lprint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Function

    ''' <summary>
    ''' Returns True when at least one bill in `nf` that matches where_clause meets all of these
    ''' conditions: it has no `nfpix` row for the same number and month; its net value is nonzero;
    ''' it either has no debit account, or it has one and the setting gerar.debitoautomatico.pix is
    ''' 'S'; and the setting pix.obrigatorio.todas.faturas is 'S'. On error it shows a message box
    ''' and returns False.
    ''' </summary>
    Public Function VerificaPixGerados() As Boolean

        Try

            Dim tabela As DataTable
            Dim entidade_BD As New ENTIDADE.entidadeAtualizaBancoDados
            Dim repositorio_BD As New BLL.Repositorio.repositorioAtualizaBancoDados

            Dim strSql As String = ""
            strSql = strSql & " SELECT `nf`.`numnf`, " & vbCrLf
            strSql = strSql & "        `nf`.`anomes_fat`, " & vbCrLf
            strSql = strSql & "        `nf`.`valorliq`," & vbCrLf
            strSql = strSql & "        `nf`.`rota`," & vbCrLf
            ' A bill without an nfpix match gets '' here instead of NULL, so the HAVING test `pix`
            ' = '' selects exactly the bills that have no Pix text stored.
            strSql = strSql & "        IFNULL(`nfpix`.`pixleitura`, '') AS `pix`, " & vbCrLf
            strSql = strSql & "        CONCAT(`nf`.`agencia`, '/',`nf`.`conta_corrente`) AS `agencia_conta`," & vbCrLf
            ' The two configuracoes joins are not linked to the bill. Each bill row simply carries
            ' the value of the named setting, or NULL when that key does not exist.
            strSql = strSql & "        `cfgdeb`.`valor` `cfg_deb`," & vbCrLf
            strSql = strSql & "        `cfgpix`.`valor` `cfg_pix`" & vbCrLf
            strSql = strSql & String.Format(" FROM `{0}`.`nf` `nf` ", gstrDBFatwin) & vbCrLf
            strSql = strSql & String.Format(" LEFT JOIN `{0}`.`uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` ", gstrDBFatwin) & vbCrLf
            ' nfpix is matched on both the bill number and mesano, so a Pix stored for the same
            ' number in another month does not count.
            strSql = strSql & String.Format(" LEFT JOIN `{0}`.`nfpix` ON `nf`.`numnf` = `nfpix`.`numnf` AND `nf`.`mesano` = `nfpix`.`mesano`", gstrDBFatwin) & vbCrLf
            strSql = strSql & String.Format(" LEFT JOIN `{0}`.`configuracoes` `cfgdeb` ON `cfgdeb`.`nome` = 'gerar.debitoautomatico.pix'", gstrDBFatwin) & vbCrLf
            strSql = strSql & String.Format(" LEFT JOIN `{0}`.`configuracoes` `cfgpix` ON `cfgpix`.`nome` = 'pix.obrigatorio.todas.faturas'", gstrDBFatwin) & vbCrLf
            ' String.Format with a single placeholder only inserts where_clause as it is. It does
            ' not escape or change the fragment.
            strSql = strSql & String.Format("{0}", where_clause) & vbCrLf
            strSql = strSql & " GROUP BY `numnf`" & vbCrLf
            ' HAVING is used instead of WHERE because the tests refer to the SELECT aliases pix,
            ' valorliq, agencia_conta, cfg_deb and cfg_pix. MySQL resolves such aliases in HAVING.
            strSql = strSql & " HAVING `pix` = '' " & vbCrLf
            strSql = strSql & "    AND `valorliq` <> 0 " & vbCrLf
            ' A bill with no debit account always qualifies here. A bill with an account qualifies
            ' only when cfg_deb is 'S'. For example, '1234/567' with cfg_deb NULL fails, because
            ' comparing NULL with 'S' is not true.
            strSql = strSql & "    AND (`agencia_conta` = '/' OR (`agencia_conta` <> '/' AND `cfg_deb` = 'S'))" & vbCrLf
            ' A missing pix.obrigatorio.todas.faturas row counts as 'N'. So without that setting
            ' set to 'S', no row passes and the function returns False for any filter.
            strSql = strSql & "    AND IFNULL(`cfg_pix`, 'N') = 'S'" & vbCrLf

            entidade_BD.QUERY_NAME = strSql
            tabela = repositorio_BD.Consultar2(entidade_BD)

            ' Any surviving row means at least one bill matches the conditions above.
            Return tabela.Rows.Count > 0

        Catch ex As Exception
            ' Same error path as VerificaSeDebitoEmConta: the message is shown and the function
            ' returns False.
            MessageBox.Show("Ocorreu o Erro:    " & Err.Description & " - Rotina: lprint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Function

    ''' <summary>
    ''' Loads rptFaturaPadrao, gives it and each named subreport a DataSet from Retorna_DataSet,
    ''' then either exports a PDF or shows the viewer. Each SetDataSource call runs its own queries.
    ''' The history data is therefore queried twice and the back-page data four times per run.
    ''' Exceptions that Retorna_DataSet rethrows end up in this method's catch, which shows them in
    ''' a message box.
    ''' </summary>
    Public Sub ImprimeFaturaPadrao()

        Try

            Dim crReportFatura As New ReportDocument()

            ' The typed report class rptFaturaPadrao replaces the plain ReportDocument created on
            ' the line above. The subreport names used below are the ones looked up in that
            ' report.
            crReportFatura = New rptFaturaPadrao

            ' One call returns three tables at once: dt_Dados_Fatura, dt_Empresa and
            ' dt_Fatura_Boleto. The boleto rows already contain the generated barcode and Pix
            ' images at this point.
            crReportFatura.SetDataSource(Retorna_DataSet("dt_Fatura_Padrao"))

            crReportFatura.Subreports.Item("dados_consumidor").SetDataSource(Retorna_DataSet("dt_Dados_Consumidor"))

            ' Identification block data; this is a single-table DataSet named
            ' dt_Identificacao_Consumidor.
            crReportFatura.Subreports.Item("identificacao_consumidor").SetDataSource(Retorna_DataSet("dt_Identificacao_Consumidor"))

            ' The billing-details subreport gets the seven-table DataSet built for
            ' dt_Dados_Faturamento.
            crReportFatura.Subreports.Item("dados_faturamento").SetDataSource(Retorna_DataSet("dt_Dados_Faturamento"))

            crReportFatura.Subreports.Item("historico_faturamento").SetDataSource(Retorna_DataSet("dt_Historico_Fatura"))

            ' Both history subreports receive the same kind of table. Each call re-runs the
            ' history query, which is the heaviest query in this class.
            crReportFatura.Subreports.Item("historico_faturamento_II").SetDataSource(Retorna_DataSet("dt_Historico_Fatura"))

            ' The technical-data subreport gets two tables: equipment and indicators.
            crReportFatura.Subreports.Item("dados_tecnicos").SetDataSource(Retorna_DataSet("dt_Dados_Tecnicos"))

            ' Gets two tables, the tax breakdown and the withheld taxes, built in one call.
            crReportFatura.Subreports.Item("demonstrativo_tributos").SetDataSource(Retorna_DataSet("dt_Demonstrativo_Tributos"))

            crReportFatura.Subreports.Item("fatura_reaviso").SetDataSource(Retorna_DataSet("dt_Reaviso_Fatura"))

            ' The four back-page subreports all receive dt_Verso_Fatura, each from a separate
            ' query run.
            crReportFatura.Subreports.Item("verso_fatura_pritavex").SetDataSource(Retorna_DataSet("dt_Verso_Fatura"))

            crReportFatura.Subreports.Item("verso_fatura_pribenia").SetDataSource(Retorna_DataSet("dt_Verso_Fatura"))

            crReportFatura.Subreports.Item("verso_fatura_alneto").SetDataSource(Retorna_DataSet("dt_Verso_Fatura"))

            crReportFatura.Subreports.Item("verso_fatura_norsavel").SetDataSource(Retorna_DataSet("dt_Verso_Fatura"))

            If gerar_arquivo Then
                ' Exports the whole report, with subreports, as PDF to the concatenated path
                ' described at caminho_arquivo.
                crReportFatura.ExportToDisk(ExportFormatType.PortableDocFormat, caminho_arquivo & nome_arquivo)
                crReportFatura.Refresh()
                ' The report is disposed only in the export branch. In the viewer branch, the
                ' report object is handed to the form.
                crReportFatura.Dispose()
            Else
                ' frmViewRelatorios is used through its VB default form instance. rpt receives
                ' this report, and ShowDialog blocks until the viewer is closed.
                frmViewRelatorios.rpt = crReportFatura
                frmViewRelatorios.CRViewer.Zoom(100)
                frmViewRelatorios.Text = "Impressão de Faturas"
                frmViewRelatorios.ShowDialog()
            End If

        Catch ex As Exception
            ' Catches failures from both this method and Retorna_DataSet, and reports them to the
            ' user instead of rethrowing.
            MessageBox.Show("Ocorreu o Erro:    " & Err.Description & " - Rotina: lprint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Runs the same data loading as ImprimeFaturaPadrao, without any UI, and returns the PDF as a
    ''' byte array for a service caller. Errors are wrapped in a new Exception whose InnerException
    ''' is the original, so the caller has to catch it. crReportFatura is declared before the Try so
    ''' that the Finally block can reach it on both the success path and the failure path.
    ''' </summary>
    Public Function ImprimeFaturaApi() As Byte()

        Dim crReportFatura As ReportDocument = Nothing
        Try

            ' The report is created directly as the typed class; the subreport names that follow
            ' must exist in it.
            crReportFatura = New rptFaturaPadrao

            ' Same three-table main DataSet as in ImprimeFaturaPadrao. Retorna_DataSet shows a
            ' message box only when the process is interactive, so here its errors normally
            ' surface only as the wrapped exception.
            crReportFatura.SetDataSource(Retorna_DataSet("dt_Fatura_Padrao"))

            crReportFatura.Subreports.Item("dados_consumidor").SetDataSource(Retorna_DataSet("dt_Dados_Consumidor"))

            crReportFatura.Subreports.Item("identificacao_consumidor").SetDataSource(Retorna_DataSet("dt_Identificacao_Consumidor"))

            crReportFatura.Subreports.Item("dados_faturamento").SetDataSource(Retorna_DataSet("dt_Dados_Faturamento"))

            ' The two history subreports are fed by two separate runs of the history query, as in
            ' the desktop path.
            crReportFatura.Subreports.Item("historico_faturamento").SetDataSource(Retorna_DataSet("dt_Historico_Fatura"))

            crReportFatura.Subreports.Item("historico_faturamento_II").SetDataSource(Retorna_DataSet("dt_Historico_Fatura"))

            crReportFatura.Subreports.Item("dados_tecnicos").SetDataSource(Retorna_DataSet("dt_Dados_Tecnicos"))

            crReportFatura.Subreports.Item("demonstrativo_tributos").SetDataSource(Retorna_DataSet("dt_Demonstrativo_Tributos"))

            crReportFatura.Subreports.Item("fatura_reaviso").SetDataSource(Retorna_DataSet("dt_Reaviso_Fatura"))

            ' The four back-page subreports each trigger their own dt_Verso_Fatura query.
            crReportFatura.Subreports.Item("verso_fatura_pritavex").SetDataSource(Retorna_DataSet("dt_Verso_Fatura"))

            crReportFatura.Subreports.Item("verso_fatura_pribenia").SetDataSource(Retorna_DataSet("dt_Verso_Fatura"))

            crReportFatura.Subreports.Item("verso_fatura_alneto").SetDataSource(Retorna_DataSet("dt_Verso_Fatura"))

            crReportFatura.Subreports.Item("verso_fatura_norsavel").SetDataSource(Retorna_DataSet("dt_Verso_Fatura"))

            ' ExportToStream renders the PDF into a stream. Copying it into a MemoryStream keeps
            ' the bytes available after the report is closed on the following lines.
            Using relatorio_stream As Stream = crReportFatura.ExportToStream(ExportFormatType.PortableDocFormat)
                Using ms As New MemoryStream()
                    relatorio_stream.CopyTo(ms)

                    ' Fecha o relatório (libera recursos)
                    crReportFatura.Close()
                    crReportFatura.Dispose()

                    ' ToArray returns exactly the bytes written. Returning from inside the Using
                    ' blocks still disposes both streams and then runs the Finally block.
                    Return ms.ToArray()
                End Using
            End Using

        Catch ex As Exception
            ' The message is fixed text. Details of the real failure are available only through
            ' InnerException.
            Throw New Exception("Erro ao gerar PDF da fatura.", ex)
        Finally
            ' Runs on every path, including after the explicit Close and Dispose inside the Using
            ' block.
            If crReportFatura IsNot Nothing Then crReportFatura.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Central query builder. table_name selects the SQL. Four names (dt_Fatura_Padrao,
    ''' dt_Dados_Faturamento, dt_Dados_Tecnicos, dt_Demonstrativo_Tributos) build a multi-table
    ''' DataSet inside their own Case. All other names leave their text in strSql for the shared
    ''' step after the Select. The queries read the class fields and the global schema names
    ''' gstrDBFatwin, gstrBDCMelreLia and gstrBDMMelreLia. On error, a message box appears only in
    ''' an interactive session, and the exception is always rethrown.
    ''' </summary>
    Function Retorna_DataSet(ByVal table_name As String) As DataSet

        Dim tabela As DataTable
        Dim tabela_dataset As DataSet
        Dim entidade_BD As New ENTIDADE.entidadeAtualizaBancoDados
        Dim repositorio_BD As New BLL.Repositorio.repositorioAtualizaBancoDados

        Try

            Dim strSql As String

            ' Each Case name is also the table name the report expects. It reaches the report
            ' either through the shared step below or through the explicit TableName assignments
            ' inside the Case.
            Select Case table_name

                ' Builds three tables in a fixed order: bill header at index 0, company at 1 and
                ' boleto at 2. Each rename uses the index the table was just added at, so adding
                ' or reordering queries here requires adjusting those indexes.
                Case "dt_Fatura_Padrao"

                    tabela_dataset = New DataSet()

                    strSql = ""
                    strSql = strSql & " SELECT `nf`.`numnf`, " & vbCrLf
                    strSql = strSql & "        `nf`.`anomes_fat`, " & vbCrLf
                    ' CFOP is stored with a dot. Removing the dot and casting gives a number, so
                    ' '5.258' becomes 5258.
                    strSql = strSql & "        CAST(REPLACE(`nf`.`cfop`, '.', '') AS UNSIGNED) AS `cfop`, " & vbCrLf
                    strSql = strSql & "        `nf`.`flgst`, " & vbCrLf
                    strSql = strSql & "        `nf`.`flgmedfat`, " & vbCrLf
                    strSql = strSql & "        `nf`.`cancelada_numnf`, " & vbCrLf
                    strSql = strSql & "        `nf`.`cancelada_mesano`, " & vbCrLf
                    ' Uses the route of the grouping unit when the uc_agrupada join found one, and
                    ' otherwise the route of the bill's own unit.
                    strSql = strSql & "        COALESCE(`uc_agrupada`.`rota`, `uc_faturamento`.`rota`) AS `rota_agrupada`, " & vbCrLf
                    ' Builds a sort key that places a grouped unit just after its grouping unit.
                    ' For a grouping unit with sequence 12: LPAD gives '0012', RPAD gives '00120',
                    ' and +1 gives 121. A unit without a group keeps 120. If uc_agrupada.sequencia
                    ' is NULL, LPAD returns NULL, the sum is NULL, and COALESCE falls back to the
                    ' unit's own padded sequence.
                    strSql = strSql & "        CAST(COALESCE(RPAD(LPAD(`uc_agrupada`.`sequencia`, 4, '0'), 5, '0') + 1, RPAD(LPAD(`uc_faturamento`.`sequencia`, 4, '0'), 5, '0')) AS UNSIGNED) AS `sequencia_agrupada`, " & vbCrLf
                    ' Produces the item descriptions, one per line. The item text is itensImp, or
                    ' MontaItensImpA's output when itensImp is empty. For each numbers_aux row n,
                    ' the inner SUBSTRING_INDEX pair extracts line n. The last space-separated
                    ' token of that line is then removed. For example, "Consumo 120,50" becomes
                    ' "Consumo". The '|n|' prefix stops GROUP_CONCAT DISTINCT from merging equal
                    ' lines. The lines are ordered by n and joined with newlines, and
                    ' REGEXP_REPLACE then strips the '|n|' markers.
                    strSql = strSql & "        REGEXP_REPLACE(GROUP_CONCAT(DISTINCT '|', n, '|', TRIM(REPLACE(SUBSTRING_INDEX(SUBSTRING_INDEX(IF(IFNULL(`nf`.`itensImp`, '') = '',  MontaItensImpA(`nf`.`numnf`, `nf`.`anomes_fat`, `nf`.`mesano`), `nf`.`itensImp`), '\n', `n`), '\n', -1), SUBSTRING_INDEX(SUBSTRING_INDEX(SUBSTRING_INDEX(IF(IFNULL(`nf`.`itensImp`, '') = '',  MontaItensImpA(`nf`.`numnf`, `nf`.`anomes_fat`, `nf`.`mesano`), `nf`.`itensImp`), '\n', `n`), '\n', -1), ' ', -1), '')) ORDER BY `numbers_aux`.`n` SEPARATOR '\n'), '\\|[0-9]+\\|', '') AS `itensDesc`, " & vbCrLf
                    ' Produces the item values, one per line, aligned with itensDesc by the same
                    ' line number n and the same marker stripping.
                    strSql = strSql & "        REGEXP_REPLACE( " & vbCrLf
                    strSql = strSql & "        IF(IFNULL(`nf`.`itensImp`, '') = '', " & vbCrLf
                    ' When itensImp is empty, the last token of each generated line is normalised.
                    ' The decimal comma becomes a dot, FORMAT adds two decimals, and the
                    ' separators are swapped through '#'. For example, '1234,5' becomes '1234.5',
                    ' then '1,234.50', then '1#234.50', then '1#234,50', and finally '1.234,50'.
                    strSql = strSql & "           CONVERT(GROUP_CONCAT( DISTINCT '|', n, '|', REPLACE(REPLACE(REPLACE(FORMAT(REPLACE(SUBSTRING_INDEX(SUBSTRING_INDEX(SUBSTRING_INDEX(MontaItensImpA(`nf`.`numnf`, `nf`.`anomes_fat`, `nf`.`mesano`), '\n', `n`), '\n', -1), ' ', -1), ',', '.'), 2), ',', '#'), '.', ','), '#', '.') ORDER BY `numbers_aux`.`n` SEPARATOR '\n'), CHAR(9999999)), " & vbCrLf
                    ' When itensImp is filled, the last token of each line is used as stored,
                    ' without reformatting.
                    strSql = strSql & "           CONVERT(GROUP_CONCAT( DISTINCT '|', n, '|', SUBSTRING_INDEX(SUBSTRING_INDEX(SUBSTRING_INDEX(`nf`.`itensImp`, '\n', `n`), '\n', -1), ' ', -1) ORDER BY `numbers_aux`.`n` SEPARATOR '\n'), CHAR(9999999)))" & vbCrLf
                    strSql = strSql & "        , '\\|[0-9]+\\|', '') " & vbCrLf
                    strSql = strSql & "        AS `itensValor`, " & vbCrLf
                    ' Splits codhash into eight groups of four characters joined by dots and
                    ' upper-cases them. A 32-character hash therefore prints as 'ABCD.EF01.…' with
                    ' 39 characters in total.
                    strSql = strSql & "        UPPER(CONCAT(MID(`nf`.`codhash`, 1, 4), '.', MID(`nf`.`codhash`, 5, 4), '.', MID(`nf`.`codhash`, 9, 4), '.', MID(`nf`.`codhash`, 13, 4), '.', MID(`nf`.`codhash`, 17, 4), '.', MID(`nf`.`codhash`, 21, 4), '.', MID(`nf`.`codhash`, 25, 4), '.', MID(`nf`.`codhash`, 29, 4))) AS `hash`, " & vbCrLf
                    ' This three-step REPLACE turns MySQL's FORMAT output into Brazilian notation
                    ' and is repeated throughout the class. For example, 1234.5 formats as
                    ' '1,234.50', then becomes '1,,234.50', then '1,,234,50', and finally
                    ' '1.234,50'.
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`nf`.`valortot`, 2), ',', ',,'), '.', ','), ',,', '.') AS `valor`, " & vbCrLf
                    ' Left-pads the NSU to ten digits, so 12345 becomes '0000012345'.
                    strSql = strSql & "        LPAD(`nf`.`nsu`, 10, '0') AS `nsu`, " & vbCrLf
                    strSql = strSql & "        `msg`.`descricao` AS `mensagem`, " & vbCrLf
                    ' The message text for distributed generation comes from the configuracoes key
                    ' fatura.mensagem.gd. A missing key gives ''.
                    strSql = strSql & "        IFNULL(`msg_gd`.`valor`, '') AS `mensagem_gd`, " & vbCrLf
                    ' Replaces the '@@@@' placeholder of the debt-discharge message with the
                    ' previous year. For anomes_fat 202405, LEFT gives '2024' and minus 1 gives
                    ' 2023.
                    strSql = strSql & "        REPLACE(`msg_quit`.`valor`, '@@@@', (LEFT(`nf`.`anomes_fat`, 4) - 1)) AS `mensagem_quit_debitos`, " & vbCrLf
                    ' Normalises the usina flag to 1 or 0.
                    strSql = strSql & "        IF(`nf`.`usina`, 1, 0) AS `usina`, " & vbCrLf

                    If imprime_quitacao_debitos Then
                        ' A bill counts as having a declaration when the declaracao_debito join
                        ' found a row with a nonzero year.
                        strSql = strSql & "        IF(IFNULL(`declaracao_debito`.`ano`, 0) <> 0, 1, 0) AS `imprimir_quit_debitos`, " & vbCrLf
                    Else
                        strSql = strSql & "        0 AS `imprimir_quit_debitos`, " & vbCrLf
                    End If

                    ' 1 when either generation flag of the bill is 1.
                    strSql = strSql & "        IF(`nf`.`micro_geracao` = 1 OR `nf`.`micro_geracao_distribuida` = 1, 1, 0) AS `geracao_distribuida`, " & vbCrLf
                    strSql = strSql & "        `tipo_bandeira`.`descricao`, " & vbCrLf
                    ' The VB ternary runs while the text is built, so the query carries the
                    ' constant 'S' or 'N' for every row.
                    strSql = strSql & "        '" & If(frente_verso, "S", "N") & "' AS `imprime_verso`, " & vbCrLf
                    strSql = strSql & "        '" & If(imprime_logo, "S", "N") & "' AS `imprime_logo` " & vbCrLf
                    ' Main bill table, aliased `nf`, which every column and join below refers to.
                    strSql = strSql & " FROM `" & gstrDBFatwin & "`.`" & tabela_consulta & "` `nf`" & vbCrLf
                    ' Repeats each bill once per item line. The number of newlines in the item
                    ' text is compared with n - 1. For example, a three-line text has two
                    ' newlines, so it matches n = 1, 2 and 3. numbers_aux must therefore hold at
                    ' least as many consecutive values from 1 as the longest item text has lines.
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`numbers_aux` ON CHAR_LENGTH(IF(IFNULL(`nf`.`itensImp`, '') = '',  MontaItensImpA(`nf`.`numnf`, `nf`.`anomes_fat`, `nf`.`mesano`), `nf`.`itensImp`)) - CHAR_LENGTH(REPLACE(IF(IFNULL(`nf`.`itensImp`, '') = '',  MontaItensImpA(`nf`.`numnf`, `nf`.`anomes_fat`, `nf`.`mesano`), `nf`.`itensImp`), '\n', '')) >= n - 1 " & vbCrLf
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id`" & vbCrLf
                    ' Links the bill to a distributed-generation record by unit and consumer. Its
                    ' zona, livro and conta take priority when the grouping unit is looked up.
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`microgeracao_distribuida` `mgd` ON `nf`.`unid_id` = `mgd`.`unid_id_d` AND `nf`.`cons_id` = `mgd`.`cons_id_d`" & vbCrLf
                    ' Finds the grouping unit by zone, book and account. Each part comes from the
                    ' generation record first and then from the unit's agrupa_* columns. For
                    ' micro-generation units, the book falls back to '' instead of agrupa_livro.
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` `uc_agrupada` ON COALESCE(`mgd`.`zona`, `uc_faturamento`.`agrupa_zona`,  '') = `uc_agrupada`.`zona` AND COALESCE(`mgd`.`livro`, IF(`uc_faturamento`.`micro_geracao` = 1, '', `uc_faturamento`.`agrupa_livro`),  '') = `uc_agrupada`.`livro` AND COALESCE(`mgd`.`conta`, `uc_faturamento`.`agrupa_conta`,  '') = `uc_agrupada`.`conta` " & vbCrLf
                    ' Matches the monthly message by month text. For example, anomes_fat 202405
                    ' becomes '05/2024'.
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`mensagens` `msg` ON `msg`.`mes` = DATE_FORMAT(STR_TO_DATE(`anomes_fat`, '%Y%m'), '%m/%Y') " & vbCrLf
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`configuracoes` `msg_gd` ON `msg_gd`.`nome` = 'fatura.mensagem.gd'" & vbCrLf
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`configuracoes` `msg_quit` ON `msg_quit`.`nome` = 'fatura.mensagem.quit.deb'" & vbCrLf
                    ' The subquery groups bandeiras by vigencia and valor, which collapses
                    ' repeated entries. The vigencia date is then matched to the billing month, so
                    ' '2024-05-01' matches 202405.
                    strSql = strSql & " LEFT JOIN (SELECT * FROM `" & gstrDBFatwin & "`.`bandeiras` GROUP BY `vigencia`, `valor`) `bandeiras` ON DATE_FORMAT(STR_TO_DATE(`bandeiras`.`vigencia`, '%Y-%m-%d'), '%Y%m') = `nf`.`anomes_fat`" & vbCrLf
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`tipo_bandeira` ON `bandeiras`.`idtipo_bandeira` = `tipo_bandeira`.`id`" & vbCrLf

                    If imprime_quitacao_debitos Then
                        ' The declaration must match the bill's zone, book, account and consumer,
                        ' and its year must be the billing year minus one.
                        strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`declaracao_debito` ON `declaracao_debito`.`zona` = `nf`.`zona` AND `declaracao_debito`.`livro` = `nf`.`livro` AND `declaracao_debito`.`conta` = `nf`.`conta` AND `declaracao_debito`.`cons_id` = `nf`.`cons_id` AND `declaracao_debito`.`ano` = (LEFT(`nf`.`anomes_fat`, 4) - 1)" & vbCrLf
                    End If

                    strSql = strSql & where_clause & vbCrLf
                    ' Collapses the per-line rows from numbers_aux back to one row per bill.
                    ' GROUP_CONCAT has already reassembled the lines.
                    strSql = strSql & " GROUP BY `nf`.`numnf`, `nf`.`anomes_fat` " & vbCrLf

                    ' For one specific company acronym, bills are ordered by month, agrupa,
                    ' grouped route and grouped sequence, so grouped units print next to their
                    ' grouping unit. Every other company orders by the unit's own route and
                    ' sequence.
                    If gstrEmpresa_Sigla = "PRITAVEX" Then
                        strSql = strSql & " ORDER BY `nf`.`anomes_fat`, `nf`.`agrupa`, CAST(`rota_agrupada` AS UNSIGNED), CAST(`sequencia_agrupada` AS UNSIGNED) "
                    Else
                        strSql = strSql & " ORDER BY CAST(`uc_faturamento`.`rota` AS UNSIGNED), CAST(`uc_faturamento`.`sequencia` AS UNSIGNED) "
                    End If

                    entidade_BD.QUERY_NAME = strSql
                    ' Consultar2 runs the text held in QUERY_NAME and returns the rows as a
                    ' DataTable.
                    tabela = repositorio_BD.Consultar2(entidade_BD)

                    tabela_dataset.Tables.Add(tabela)

                    ' The report binds this table as dt_Dados_Fatura, not by the Case name.
                    tabela_dataset.Tables(0).TableName = "dt_Dados_Fatura"

                    './././ -------------------------------------------------
                    './././ Empresa

                    strSql = ""
                    ' Returns every row of `empresa`. The session's company acronym is injected as
                    ' the sigla column, and email is always ''.
                    strSql = strSql & " SELECT `empresa`.`nome`, " & vbCrLf
                    strSql = strSql & "        '" & gstrEmpresa_Sigla & "' AS `sigla`, " & vbCrLf
                    strSql = strSql & " 	   `empresa`.`endereco`, " & vbCrLf
                    strSql = strSql & "        CONCAT(`bairro`, ' - ', `municipio`, ' - ', `uf`) AS `bairro_cidade_estado`, " & vbCrLf
                    strSql = strSql & "        `cep`, " & vbCrLf
                    strSql = strSql & "        `cnpj`, " & vbCrLf
                    strSql = strSql & "        `insc` AS `ie`, " & vbCrLf
                    strSql = strSql & "        `fone` AS `telefone`, " & vbCrLf
                    strSql = strSql & "        `fone2` AS `telefone_0800`, " & vbCrLf
                    strSql = strSql & "        `website` AS `site`, " & vbCrLf
                    strSql = strSql & "        '' AS `email`, " & vbCrLf
                    ' The company logo bytes are passed to the report as-is.
                    strSql = strSql & "        `logotipo` AS `logo` " & vbCrLf
                    strSql = strSql & " FROM `" & gstrDBFatwin & "`.`empresa` "

                    entidade_BD.QUERY_NAME = strSql
                    tabela = repositorio_BD.Consultar2(entidade_BD)

                    tabela_dataset.Tables.Add(tabela)

                    ' The second table of the main DataSet.
                    tabela_dataset.Tables(1).TableName = "dt_Empresa"

                    './././ -------------------------------------------------
                    './././ Boleto

                    strSql = ""
                    ' Boleto query: one row per bill and month, with payment data, bank data and
                    ' image columns that the loop below fills in.
                    strSql = strSql & " SELECT `nf`.`numnf`, " & vbCrLf
                    strSql = strSql & "        `nf`.`anomes_fat`, " & vbCrLf
                    strSql = strSql & "        `nf`.`mesano`, " & vbCrLf
                    strSql = strSql & "        `nf`.`zona`, " & vbCrLf
                    strSql = strSql & "        `nf`.`livro`, " & vbCrLf
                    strSql = strSql & "        `nf`.`conta`, " & vbCrLf

                    If imprime_codigo_barras_debito Then
                        ' Forces the value that means "no account", which hides a debit account
                        ' from the boleto.
                        strSql = strSql & "        '/'" & " AS `agencia_conta`, "
                    Else
                        ' Agency and account joined by '/'. Both empty gives '/'.
                        strSql = strSql & "        CONCAT(`nf`.`agencia`, '/',`nf`.`conta_corrente`) AS `agencia_conta`, "
                    End If

                    ' Consumer identification shown as zone.book.account, for example
                    ' '01.002.0345'.
                    strSql = strSql & "        CONCAT(`nf`.`zona`, '.', `nf`.`livro`, '.', `nf`.`conta`) AS `identificacao_consumidor`, " & vbCrLf
                    strSql = strSql & "        `consum`.`nome` AS `consumidor`, " & vbCrLf
                    ' Masks an individual's document by replacing the text at positions 1–3 and
                    ' 5–7 with '***' and the text at 13–14 with '**'. For example,
                    ' '123.456.789-01' becomes '***.***.789-**'. Company documents (type other
                    ' than 'F') pass through unchanged.
                    strSql = strSql & "        IF(`consumidor`.`tipo` = 'F', REPLACE(REPLACE(REPLACE(`consumidor`.`cpf_cnpj`, MID(`consumidor`.`cpf_cnpj`, 1, 3), '***'), MID(`consumidor`.`cpf_cnpj`, 5, 3), '***'), MID(`consumidor`.`cpf_cnpj`, 13, 2), '**'), `consumidor`.`cpf_cnpj`) AS `cpf_cnpj`, " & vbCrLf
                    ' Builds the service address. A missing number becomes 'S/N', and ' - '
                    ' appears only when a complement exists. For example, 'Rua A' with a NULL
                    ' number and complement 'Casa 2' gives 'Rua A, S/N - Casa 2. ' followed by
                    ' district, city, state and CEP.
                    strSql = strSql & "        CONCAT(`uc_faturamento`.`end`, ', ', COALESCE(`uc_faturamento`.`numero`, 'S/N'), IF(`uc_faturamento`.`complement` IS NULL, '', ' - '), COALESCE(`uc_faturamento`.`complement`, ''), '. ', `uc_faturamento`.`bairro`, ' - ', `uc_faturamento`.`cidade`, ' - ', `uc_faturamento`.`uf`, '. CEP - ', `uc_faturamento`.`cep`) AS `endereco`, " & vbCrLf
                    ' The spouse name is printed only when the unit's conjuge_fatura flag is 1.
                    strSql = strSql & "        IF(`uc_faturamento`.`conjuge_fatura` = 1, `nome_conjuge`, '') AS `conjuge`, " & vbCrLf
                    ' A NULL net value becomes 0 so the boleto value is always numeric.
                    strSql = strSql & "        COALESCE(`nf`.`valorliq`, 0) AS `valor_total`, " & vbCrLf
                    ' Dates stored as YYYY-MM-DD are printed as DD/MM/YYYY, so '2024-05-10'
                    ' becomes '10/05/2024'.
                    strSql = strSql & "        DATE_FORMAT(STR_TO_DATE(`nf`.`dataem`, '%Y-%m-%d'), '%d/%m/%Y') AS `data_emissao`, " & vbCrLf
                    strSql = strSql & "        DATE_FORMAT(STR_TO_DATE(`nf`.`datavenc`, '%Y-%m-%d'), '%d/%m/%Y') AS `data_vencimento`, " & vbCrLf
                    ' codigo_barras_consumo is 'S' whenever the setting codigo.barras.consumo is
                    ' 'True'; both inner branches yield 'S'. Otherwise it is 'N'. The value is
                    ' also stored in the session variable @conta_consumo.
                    strSql = strSql & "        @conta_consumo := IF(`configuracoes`.`valor` = 'True', IF(`nfpix`.`pixleitura` IS NULL, 'S', 'S'), 'N') AS `codigo_barras_consumo`, " & vbCrLf
                    ' With the setting 'True', codbarra feeds the barcode and codbarra_imagem
                    ' feeds the typable line. Otherwise the two columns swap roles.
                    strSql = strSql & "        IF(`configuracoes`.`valor` = 'True', `nf`.`codbarra`,  `nf`.`codbarra_imagem`) AS `codigo_barras`," & vbCrLf
                    strSql = strSql & "        IF(`configuracoes`.`valor` = 'True', `nf`.`codbarra_imagem`,  `nf`.`codbarra`) AS `linha_digitavel`, " & vbCrLf
                    ' Check digit passed on to MontaCodBarras when the typable line has to be
                    ' computed.
                    strSql = strSql & "        `nf`.`dvcodbarra` AS `dv`, " & vbCrLf
                    strSql = strSql & "        `bancos`.`nrbco` AS `numero_banco`, " & vbCrLf
                    strSql = strSql & "        `bancos`.`carteira` AS `carteira`, " & vbCrLf
                    strSql = strSql & "        `bancos`.`agencia_codigo_beneficiario` AS `agencia_cod_beneficiario`, " & vbCrLf
                    ' The Pix text, or '' when there is none. The loop turns it into the QR image.
                    strSql = strSql & "        IFNULL(`nfpix`.`pixleitura`, '') AS `pixleitura`, " & vbCrLf
                    ' Bank-specific nosso_numero. For bank number 756, it takes characters 34–40
                    ' of codbarra_imagem, a '-', and character 41. For bank number 104, it takes
                    ' '14' followed by characters 36–43 left-padded to 15. Any other bank gets ''.
                    strSql = strSql & "        CASE WHEN `bancos`.`nrbco` = 756 THEN CONCAT(MID(`codbarra_imagem`, 34, 7), '-', MID(`codbarra_imagem`, 41, 1)) " & vbCrLf
                    strSql = strSql & "             WHEN `bancos`.`nrbco` = 104 THEN CONCAT('14', LPAD(MID(`codbarra_imagem`, 36, 8), 15, '0')) " & vbCrLf
                    strSql = strSql & "             ELSE '' " & vbCrLf
                    strSql = strSql & "        END AS `nosso_numero`, " & vbCrLf
                    ' img_linha_digitavel and img_pix are selected from the logo column only to
                    ' give the DataTable byte-array columns. The loop overwrites both for every
                    ' row.
                    strSql = strSql & "        `bancos`.`logotipo` AS `img_banco`, " & vbCrLf
                    strSql = strSql & "        `empresa`.`logotipo` AS `logo_empresa`, " & vbCrLf
                    strSql = strSql & "        `empresa`.`logotipo` AS `img_linha_digitavel`, " & vbCrLf
                    strSql = strSql & "        `empresa`.`logotipo` AS `img_pix` " & vbCrLf
                    strSql = strSql & " FROM `" & gstrDBFatwin & "`.`" & tabela_consulta & "` `nf` " & vbCrLf
                    ' The Pix match uses the bill number and mesano, the same rule as
                    ' VerificaPixGerados.
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`nfpix`           ON `nf`.`numnf` = `nfpix`.`numnf` AND `nf`.`mesano` = `nfpix`.`mesano`" & vbCrLf
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`bancos`          ON `nf`.`banco_fatur` = `bancos`.`ban_id`" & vbCrLf
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento`  ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`consum`          ON `nf`.`cons_id` = `consum`.`consreg` " & vbCrLf
                    ' Joined with no link to the bill, so every row carries the single
                    ' codigo.barras.consumo value.
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`configuracoes`   ON `configuracoes`.`nome` =  'codigo.barras.consumo'" & vbCrLf
                    ' The consumer document and type come from the consumidor table in the
                    ' gstrBDCMelreLia schema.
                    strSql = strSql & " LEFT JOIN `" & gstrBDCMelreLia & "`.`consumidor` ON `consum`.`consreg` = `consumidor`.`consreg_fatwin` " & vbCrLf
                    ' ON 1 = 1 pairs each bill with every company row. The GROUP BY below folds
                    ' the result back to one row per bill and month.
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`empresa`     ON 1 = 1 " & vbCrLf
                    strSql = strSql & where_clause & vbCrLf
                    strSql = strSql & " GROUP BY `numnf`, `anomes_fat`"

                    entidade_BD.QUERY_NAME = strSql
                    tabela = repositorio_BD.Consultar2(entidade_BD)

                    ' Declared as Object because MontaCodBarras writes its result into this
                    ' argument.
                    Dim resultado As Object = ""

                    ' Rows are changed in place before the table is added to the DataSet, so the
                    ' report sees the completed values.
                    For Each row As DataRow In tabela.Rows

                        resultado = ""
                        ' Only bills without a stored typable line get one computed. Stored lines
                        ' are kept as they are.
                        If row("linha_digitavel").ToString().Trim() = "" Then
                            ' MontaCodBarras receives the bill's identifying fields, value,
                            ' barcode text, check digit and due date, and writes the typable line
                            ' into resultado. Resultado is cleared before each call so no value
                            ' carries over between rows.
                            Call MontaCodBarras(row("numnf"), row("mesano"), row("valor_total"), row("zona"), row("livro"), row("conta"), row("codigo_barras").ToString(), row("dv").ToString(), row("data_vencimento"), resultado, 0)
                            row("linha_digitavel") = resultado
                        End If

                        ' The barcode image is drawn from codigo_barras, not from the typable
                        ' line. An empty value gives Nothing, which leaves the image empty.
                        row("img_linha_digitavel") = GeraCodigoBarrasNovo(row("codigo_barras").ToString())
                        ' A blank Pix text yields Nothing, so bills without Pix get no QR image.
                        row("img_pix") = GeraImagemPixNovo(row("pixleitura"), row("logo_empresa"))

                    Next


                    tabela_dataset.Tables.Add(tabela)

                    ' The third table of the main DataSet, bound by the report as
                    ' dt_Fatura_Boleto.
                    tabela_dataset.Tables(2).TableName = "dt_Fatura_Boleto"

                ' Bill list with an em_faturamento flag. The text is run by the shared step after
                ' the Select.
                Case "dt_Fatura"

                    strSql = ""

                    If consulta_por_rota Then

                        strSql = strSql & " SELECT `nf`.`numnf`, " & vbCrLf
                        strSql = strSql & "        `nf`.`anomes_fat`, " & vbCrLf
                        ' The flag is a constant chosen in VB: 0 when tabela_consulta is "nf", 1
                        ' for any other table.
                        strSql = strSql & "        " & If(tabela_consulta = "nf", 0, 1) & " AS `em_faturamento` " & vbCrLf
                        strSql = strSql & " FROM `" & gstrDBFatwin & "`.`" & tabela_consulta & "` `nf` " & vbCrLf
                        strSql = strSql & " LEFT JOIN `uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`unid_id` " & vbCrLf
                        strSql = strSql & where_clause

                    Else

                        strSql = strSql & " SELECT `nf`.`numnf`, " & vbCrLf
                        strSql = strSql & "        `nf`.`anomes_fat`, " & vbCrLf
                        strSql = strSql & "        0 As `em_faturamento` " & vbCrLf
                        strSql = strSql & " FROM `" & gstrDBFatwin & "`.`nf` `nf`" & vbCrLf
                        strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`unid_id` " & vbCrLf
                        strSql = strSql & where_clause
                        ' The leading space before UNION ALL keeps it apart from the filter text.
                        ' Both halves apply the same where_clause.
                        strSql = strSql & " UNION ALL" & vbCrLf
                        strSql = strSql & " SELECT `nf`.`numnf`, " & vbCrLf
                        strSql = strSql & "        `nf`.`anomes_fat`, " & vbCrLf
                        strSql = strSql & "        1 As `em_faturamento` " & vbCrLf
                        strSql = strSql & " FROM `" & gstrDBFatwin & "`.`nftransicao` `nf`" & vbCrLf
                        strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`unid_id` " & vbCrLf
                        strSql = strSql & where_clause

                    End If

                ' Consumer block: name, spouse, type, registration, masked document, ID or state
                ' registration, and address.
                Case "dt_Dados_Consumidor"

                    strSql = ""
                    strSql = strSql & " SELECT `nf`.`numnf`, " & vbCrLf
                    strSql = strSql & "        `nf`.`anomes_fat`, " & vbCrLf
                    ' Prefers the name on the unit row that matches both the unit and the
                    ' consumer, and otherwise uses the consumer register name.
                    strSql = strSql & "        COALESCE(`uc_nome`.`nome`, `consum`.`nome`) AS `nome`,        " & vbCrLf
                    strSql = strSql & "        If(`uc_faturamento`.`conjuge_fatura` = 1, `nome_conjuge`, '')        AS `conjuge`, " & vbCrLf
                    strSql = strSql & "        `consumidor`.`tipo`, " & vbCrLf
                    ' A NULL or zero registration prints as ''.
                    strSql = strSql & "        IF(COALESCE(`consum`.`matricula`, 0) = 0, '', `consum`.`matricula`)  AS `matricula`, " & vbCrLf
                    ' Same masking as in the boleto query. For example, '123.456.789-01' becomes
                    ' '***.***.789-**'.
                    strSql = strSql & "        IF(`consumidor`.`tipo` = 'F', REPLACE(REPLACE(REPLACE(`consumidor`.`cpf_cnpj`, MID(`consumidor`.`cpf_cnpj`, 1, 3), '***'), MID(`consumidor`.`cpf_cnpj`, 5, 3), '***'), MID(`consumidor`.`cpf_cnpj`, 13, 2), '**'), `consumidor`.`cpf_cnpj`) AS `cpf_cnpj`, " & vbCrLf
                    ' Individuals (type 'F') show the rg column. Everyone else shows the insc
                    ' column.
                    strSql = strSql & "        IF(`consumidor`.`tipo` = 'F', `consum`.`rg`, `consum`.`insc`)        AS `rg_ie`, " & vbCrLf
                    ' The address ends in '.', and district, city and state are separate columns
                    ' here, unlike in the boleto.
                    strSql = strSql & "        CONCAT(`uc_faturamento`.`end`, ', ', COALESCE(`uc_faturamento`.`numero`, 'S/N'), IF(`uc_faturamento`.`complement` IS NULL, '', ' - '), COALESCE(`uc_faturamento`.`complement`, ''), '.') AS `endereco`, " & vbCrLf
                    strSql = strSql & "        `uc_faturamento`.`cep`, " & vbCrLf
                    strSql = strSql & "        CONCAT(`uc_faturamento`.`bairro`, ' - ', `uc_faturamento`.`cidade`, ' - ', `uc_faturamento`.`uf`, '.') AS `bairro_cidade_estado` " & vbCrLf
                    strSql = strSql & " FROM `" & gstrDBFatwin & "`.`" & tabela_consulta & "` `nf` " & vbCrLf
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
                    ' Second join to the same unit table. It adds the consumer condition so that
                    ' only a matching owner supplies the name.
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` AS `uc_nome` ON `nf`.`unid_id` = `uc_nome`.`id` AND `nf`.`cons_id` = `uc_nome`.`cons_id` " & vbCrLf
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`consum`         ON `nf`.`cons_id` = `consum`.`consreg` " & vbCrLf
                    strSql = strSql & " LEFT JOIN `" & gstrBDCMelreLia & "`.`consumidor`     ON `consum`.`consreg` = `consumidor`.`consreg_fatwin` " & vbCrLf
                    strSql = strSql & where_clause

                ' Builds seven tables in fixed order: dt_Fatura (0),
                ' dt_Dados_Faturamento_Calendario (1), dt_Faturamento_KWh (2),
                ' dt_Faturamento_Reverso (3), dt_Faturamento_Balanco_Energia (4),
                ' dt_Faturamento_kW (5) and dt_Faturamento_kVArh (6). Each rename uses the index
                ' of the table just added.
                Case "dt_Dados_Faturamento"

                    tabela_dataset = New DataSet()

                    strSql = ""
                    strSql = strSql & " SELECT `nf`.`numnf`, " & vbCrLf
                    strSql = strSql & "        `nf`.`anomes_fat` " & vbCrLf
                    strSql = strSql & " FROM `" & gstrDBFatwin & "`.`" & tabela_consulta & "` `nf`" & vbCrLf
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
                    ' Key table holding only number and month, filtered like the other tables in
                    ' this Case.
                    strSql = strSql & where_clause

                    entidade_BD.QUERY_NAME = strSql
                    tabela = repositorio_BD.Consultar2(entidade_BD)

                    tabela_dataset.Tables.Add(tabela)

                    tabela_dataset.Tables(0).TableName = "dt_Fatura"

                    strSql = ""
                    strSql = strSql & " SELECT `nf`.`numnf`, " & vbCrLf
                    strSql = strSql & "	       `nf`.`anomes_fat`, " & vbCrLf
                    ' Every date column is converted from YYYY-MM-DD to DD/MM/YYYY.
                    strSql = strSql & "	       DATE_FORMAT(STR_TO_DATE(`nf`.`dataem`, '%Y-%m-%d'), '%d/%m/%Y') AS `data_emissao`, " & vbCrLf
                    strSql = strSql & "	       DATE_FORMAT(STR_TO_DATE(`nf`.`dataapr`, '%Y-%m-%d'), '%d/%m/%Y') AS `data_apresentacao`, " & vbCrLf
                    strSql = strSql & "	       DATE_FORMAT(STR_TO_DATE(`nf`.`dataleitant`, '%Y-%m-%d'), '%d/%m/%Y') AS `data_leitura_anterior`, " & vbCrLf
                    strSql = strSql & "	       DATE_FORMAT(STR_TO_DATE(`nf`.`dataleit`, '%Y-%m-%d'), '%d/%m/%Y') AS `data_leitura_atual`, " & vbCrLf
                    strSql = strSql & "	       DATE_FORMAT(STR_TO_DATE(`nf`.`dataproxleit`, '%Y-%m-%d'), '%d/%m/%Y') AS `data_proxima_leitura`, " & vbCrLf
                    strSql = strSql & "	       `nf`.`dias` AS `dias_consumo`, " & vbCrLf
                    ' When itensserv contains '90410000', the text after its last occurrence is
                    ' checked. If the part before the first '?' is not zero, the text after the
                    ' last '$' and before the first ';' is returned. Otherwise the result is ''.
                    strSql = strSql & "	       IF(`nf`.`itensserv` LIKE '%90410000%' AND SUBSTRING_INDEX(SUBSTRING_INDEX(`nf`.`itensserv`, '90410000', -1), '?', 1) <> 0, SUBSTRING_INDEX(SUBSTRING_INDEX(SUBSTRING_INDEX(`nf`.`itensserv`, '90410000', -1), ';', 1), '$', -1), '') AS `ocorrencia`, " & vbCrLf
                    ' Counts the same unit's non-cancelled bills in the 12 months before this one.
                    ' For 202405, the range is 202305 to 202404. For 202401, it is 202301 to
                    ' 202400, which still covers exactly January to December 2023 because no month
                    ' 13 to 99 exists.
                    strSql = strSql & "	       (SELECT COUNT(`anomes_fat`) AS `qtd` " & vbCrLf
                    strSql = strSql & "         FROM `" & gstrDBFatwin & "`.`nf` `aux` " & vbCrLf
                    strSql = strSql & "         WHERE `aux`.`anomes_fat` BETWEEN `nf`.`anomes_fat` - 100 AND `nf`.`anomes_fat` - 1 " & vbCrLf
                    strSql = strSql & "           AND `aux`.`cons_id` = `nf`.`cons_id` " & vbCrLf
                    strSql = strSql & "           AND `aux`.`unid_id` = `nf`.`unid_id` " & vbCrLf
                    strSql = strSql & "           AND `aux`.`flgst` NOT IN ('C') " & vbCrLf
                    strSql = strSql & "         GROUP BY `cons_id`, `unid_id` " & vbCrLf
                    ' GROUP BY inside the subquery gives at most one count row per unit. With no
                    ' earlier bills, the subquery returns no row and media_meses is NULL.
                    strSql = strSql & "        ORDER BY `cons_id`, `unid_id`) AS `media_meses` " & vbCrLf
                    strSql = strSql & " FROM `" & gstrDBFatwin & "`.`" & tabela_consulta & "` `nf` " & vbCrLf
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
                    strSql = strSql & where_clause

                    entidade_BD.QUERY_NAME = strSql
                    tabela = repositorio_BD.Consultar2(entidade_BD)

                    tabela_dataset.Tables.Add(tabela)

                    tabela_dataset.Tables(1).TableName = "dt_Dados_Faturamento_Calendario"

                    strSql = ""
                    strSql = strSql & " SELECT  `nf`.`numnf`, " & vbCrLf
                    strSql = strSql & "         `nf`.`anomes_fat`, " & vbCrLf
                    ' kWh table: four blocks, peak, intermediate, normal or off-peak, and
                    ' incentivised. Each block has readings, measured consumption, residue and
                    ' billed consumption, plus a print flag.
                    strSql = strSql & "         'Ponta'           AS `sub_grupo_ponta`, " & vbCrLf
                    ' The item code is chosen by tariff. Group A bills use one code, white-tariff
                    ' bills (tarifa_branca = 1) another, and all other bills the all-zero code.
                    ' BUSCAVALORITEM reads the value stored under that code in itensserv.
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302040007'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990061'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `leitura_anterior_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302040008'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990062'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `leitura_atual_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010010'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010180'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `consumo_medido_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990067'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `residuo_consumo_ponta`, " & vbCrLf
                    ' For group A, billed peak consumption is the measured value minus a second
                    ' item.
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010010') - `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302012020'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010190'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `consumo_faturado_ponta`, " & vbCrLf
                    ' The peak block prints for group A and for white-tariff bills.
                    strSql = strSql & "         IF(`nf`.`grupo` = 'A', 1, IF(`nf`.`tarifa_branca` = 1, 1, 0)) AS `imprime_ponta`, " & vbCrLf
                    strSql = strSql & "         'Intermediário' AS `sub_grupo_intermediario`, " & vbCrLf
                    strSql = strSql & " 		REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990063'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `leitura_anterior_intermediario`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990064'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `leitura_atual_intermediario`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010280'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `consumo_medido_intermediario`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990068'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `residuo_consumo_intermediario`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010290'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `consumo_faturado_intermediario`, " & vbCrLf
                    ' The intermediate block prints only for white-tariff bills, including group A
                    ' bills with that flag.
                    strSql = strSql & "         IF(`nf`.`tarifa_branca` = 1, 1, 0) AS `imprime_intermediario`, " & vbCrLf
                    ' The label reads 'Fora de Ponta' for group A or white-tariff bills and
                    ' 'Normal' for any other bill. The third lookup branch of the block uses its
                    ' own item codes for that 'Normal' case.
                    strSql = strSql & "  		IF(`nf`.`grupo` = 'A', 'Fora de Ponta', IF(`nf`.`tarifa_branca` = 1, 'Fora de Ponta', 'Normal')) AS `sub_grupo_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302040009'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990065'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990040'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `leitura_anterior_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302040010'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990066'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990039'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `leitura_atual_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010011'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010380'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '030201008'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `consumo_medido_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990069'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302020998'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `residuo_consumo_normal_fora_ponta`, " & vbCrLf
                    ' As with peak, group A billed off-peak consumption is measured minus a second
                    ' item.
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010011') - `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302012027'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010390'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '030201009'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `consumo_faturado_normal_fora_ponta`, " & vbCrLf
                    ' The normal or off-peak block is hidden only for bills with usina = 1.
                    strSql = strSql & "         IF(`nf`.`usina` = 1, 0, 1) AS `imprime_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & "  		'Incentivado' AS `sub_grupo_incentivado`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`irrigacao_aquicultura` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990052'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `leitura_anterior_incentivado`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`irrigacao_aquicultura` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990051'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `leitura_atual_incentivado`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`irrigacao_aquicultura` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990053'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `consumo_medido_incentivado`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`irrigacao_aquicultura` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990055'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `residuo_consumo_incentivado`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`irrigacao_aquicultura` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990054'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `consumo_faturado_incentivado`, " & vbCrLf
                    ' The incentivised block prints only when irrigacao_aquicultura is 1. Its
                    ' group A lookups all use the all-zero code.
                    strSql = strSql & "         IF(`nf`.`irrigacao_aquicultura` = 1, 1, 0) AS `imprime_incentivado` " & vbCrLf
                    strSql = strSql & " FROM `" & gstrDBFatwin & "`.`" & tabela_consulta & "` `nf` " & vbCrLf
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
                    strSql = strSql & where_clause

                    entidade_BD.QUERY_NAME = strSql
                    tabela = repositorio_BD.Consultar2(entidade_BD)

                    tabela_dataset.Tables.Add(tabela)

                    tabela_dataset.Tables(2).TableName = "dt_Faturamento_KWh"

                    strSql = ""
                    strSql = strSql & " SELECT  `nf`.`numnf`, " & vbCrLf
                    strSql = strSql & "         `nf`.`anomes_fat`, " & vbCrLf
                    ' Reverse-flow table, same four-block layout as kWh, for the energy in the
                    ' other direction.
                    strSql = strSql & "         'Ponta'                                                                                                                                                                                                                                                                                                                      AS `sub_grupo_reverso_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302040021'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990071'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `leitura_anterior_reverso_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302040022'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990072'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `leitura_atual_reverso_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302012010'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0303010180'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `reverso_medido_reverso_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990073'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `residuo_reverso_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990074'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `reverso_recebido_reverso_ponta`, " & vbCrLf
                    ' Peak prints only for micro_geracao = 1, and then for group A or white-tariff
                    ' bills.
                    strSql = strSql & "         IF(`nf`.`micro_geracao` = 1, IF(`nf`.`grupo` = 'A', 1, IF(`nf`.`tarifa_branca` = 1, 1, 0)), 0)                                                                                                                                                                                                                                              AS `imprime_reverso_ponta`, " & vbCrLf
                    strSql = strSql & "  		'Intermediário'                                                                                                                                                                                                                                                                                                              AS `sub_grupo_reverso_intermediario`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990081'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `leitura_anterior_reverso_intermediario`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990082'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `leitura_atual_reverso_intermediario`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0303010280'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `reverso_medido_reverso_intermediario`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990083'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `residuo_reverso_reverso_intermediario`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990084'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `reverso_recebido_reverso_intermediario`, " & vbCrLf
                    ' Intermediate prints only for micro_geracao bills that are not group A and
                    ' are on the white tariff.
                    strSql = strSql & "  		IF(`nf`.`micro_geracao` = 1, IF(`nf`.`grupo` = 'A', 0, IF(`nf`.`tarifa_branca` = 1, 1, 0)), 0)                                                                                                                                                                                                                                              AS `imprime_reverso_intermediario`, " & vbCrLf
                    strSql = strSql & "  	    IF(`nf`.`grupo` = 'A', 'Fora de Ponta', IF(`nf`.`tarifa_branca` = 1, 'Fora de Ponta', 'Normal'))                                                                                                                                                                                                                                       AS `sub_grupo_reverso_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302040023'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990091'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990050'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `leitura_anterior_reverso_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302040024'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990092'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990049'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `leitura_atual_reverso_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302012011'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0303010380'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302020996'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `reverso_medido_reverso_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990093'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302020989'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `residuo_reverso_reverso_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990094'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302020991'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `reverso_recebido_reverso_normal_fora_ponta`, " & vbCrLf
                    ' Normal or off-peak prints for every micro_geracao = 1 bill; all inner
                    ' branches yield 1.
                    strSql = strSql & "         IF(`nf`.`micro_geracao` = 1, IF(`nf`.`grupo` = 'A', 1, IF(`nf`.`tarifa_branca` = 1, 1, 1)), 0)                                                                                                                                                                                                                                              AS `imprime_reverso_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & "         'Incentivado'                                                                                                                                                                                                                                                                                                                        AS `sub_grupo_reverso_incentivado`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`irrigacao_aquicultura` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `leitura_anterior_reverso_incentivado`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`irrigacao_aquicultura` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `leitura_atual_reverso_incentivado`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`irrigacao_aquicultura` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `reverso_medido_reverso_incentivado`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`irrigacao_aquicultura` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `residuo_reverso_reverso_incentivado`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`irrigacao_aquicultura` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `reverso_recebido_reverso_incentivado`, " & vbCrLf
                    ' The incentivised reverse block yields 0 in every branch, so it never prints.
                    strSql = strSql & "         IF(`nf`.`micro_geracao` = 1, IF(`nf`.`grupo` = 'A', 0, IF(`nf`.`irrigacao_aquicultura` = 1, 0, 0)), 0)                                                                                                                                                                                                                                              AS `imprime_reverso_incentivado` " & vbCrLf
                    strSql = strSql & " FROM `" & gstrDBFatwin & "`.`" & tabela_consulta & "` `nf` " & vbCrLf
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
                    strSql = strSql & where_clause

                    entidade_BD.QUERY_NAME = strSql
                    tabela = repositorio_BD.Consultar2(entidade_BD)

                    tabela_dataset.Tables.Add(tabela)

                    tabela_dataset.Tables(3).TableName = "dt_Faturamento_Reverso"

                    strSql = ""
                    ' Energy balance table. The saldo and utilizado columns are built per block
                    ' from item lookups, for micro or distributed generation.
                    strSql = strSql & " SELECT `numnf`, `anomes_fat`, " & vbCrLf
                    strSql = strSql & "         'Ponta'                                                                                                                                                                                                                                                                                                                                               AS `sub_grupo_be_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990075'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `saldo_anterior_be_ponta`, " & vbCrLf
                    ' The month balance for white-tariff peak is the sum of two item values.
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0303010180') + `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990074'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `saldo_mes_be_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990076'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `utilizado_mes_be_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990060'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `enviado_outra_uc_be_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990077') + `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990078'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `utilizado_outros_postos_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `utilizado_anterior_be_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990079'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `saldo_proximo_mes_be_ponta`, " & vbCrLf
                    ' Prints only for bills with either generation flag set. Within those, group A
                    ' yields 0 and all other bills yield 1.
                    strSql = strSql & "         IF(`nf`.`micro_geracao` = 1 OR `nf`.`micro_geracao_distribuida` = 1, IF(`nf`.`grupo` = 'A', 0, IF(`nf`.`tarifa_branca` = 1, 1, 1)), 0)                                                                                                                                                                                                                AS `imprime_be_ponta`, " & vbCrLf
                    strSql = strSql & " 		'Intermediário'                                                                                                                                                                                                                                                                                                                                       AS `sub_grupo_be_intermediario`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990085'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `saldo_anterior_be_intermediario`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0303010280') + `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990084'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `saldo_mes_be_intermediario`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990087'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `utilizado_mes_be_intermediario`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990090'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `enviado_outra_uc_be_intermediario`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990086') + `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990088'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `utilizado_outros_postos_intermediario`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `utilizado_anterior_be_intermediario`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990089'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `saldo_proximo_mes_be_intermediario`, " & vbCrLf
                    strSql = strSql & " 		IF(`nf`.`micro_geracao` = 1 OR `nf`.`micro_geracao_distribuida` = 1, IF(`nf`.`grupo` = 'A', 0, IF(`nf`.`tarifa_branca` = 1, 1, 1)), 0)                                                                                                                                                                                                                AS `imprime_be_intermediario`, " & vbCrLf
                    strSql = strSql & " 		IF(`nf`.`grupo` = 'A', 'Fora de Ponta', IF(`nf`.`tarifa_branca` = 1, 'Fora de Ponta', 'Normal'))                                                                                                                                                                                                                                                                                                                                AS `sub_grupo_be_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990095'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302020997'))), 2), ',', ',,'), '.', ','), ',,', '.')                                                                           AS `saldo_anterior_be_normal_fora_ponta`, " & vbCrLf
                    ' The month balance sums two items in both the white-tariff branch and the
                    ' normal branch, each with its own pair of codes.
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0303010380') + `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990094'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302020991') + `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302020996'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `saldo_mes_be_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990098'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302020992'))), 2), ',', ',,'), '.', ','), ',,', '.')                                                                           AS `utilizado_mes_be_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990100'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302021000'))), 2), ',', ',,'), '.', ','), ',,', '.')                                                                           AS `enviado_outra_uc_be_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990096') + `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990097'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `utilizado_outros_postos_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.')                                                                           AS `utilizado_anterior_be_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`tarifa_branca` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990099'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302020990'))), 2), ',', ',,'), '.', ','), ',,', '.')                                                                           AS `saldo_proximo_mes_be_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & "         IF(`nf`.`micro_geracao` = 1 OR `nf`.`micro_geracao_distribuida` = 1, IF(`nf`.`grupo` = 'A', 0, IF(`nf`.`tarifa_branca` = 1, 1, 1)), 0)                                                                                                                                                                                                                                                                                          AS `imprime_be_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & " 		'Incentivado'                                                                                                                                                                                                                                                                                                                                                 AS `sub_grupo_be_incentivado`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`irrigacao_aquicultura` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `saldo_anterior_be_incentivado`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`irrigacao_aquicultura` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `saldo_mes_be_incentivado`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`irrigacao_aquicultura` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `utilizado_mes_be_incentivado`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`irrigacao_aquicultura` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `enviado_outra_uc_be_incentivado`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`irrigacao_aquicultura` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `utilizado_anterior_be_incentivado`, " & vbCrLf
                    strSql = strSql & "         REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), IF(`nf`.`irrigacao_aquicultura` = 1, `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'))), 2), ',', ',,'), '.', ','), ',,', '.') AS `saldo_proximo_mes_be_incentivado`, " & vbCrLf
                    ' The incentivised balance yields 0 in every branch, so it never prints.
                    strSql = strSql & "         IF(`nf`.`micro_geracao` = 1 OR `nf`.`micro_geracao_distribuida` = 1, IF(`nf`.`grupo` = 'A', 0, IF(`nf`.`irrigacao_aquicultura` = 1, 0, 0)), 0)                                                                                                                                                                                                                AS `imprime_be_incentivado` " & vbCrLf
                    strSql = strSql & " FROM `" & gstrDBFatwin & "`.`" & tabela_consulta & "` `nf` " & vbCrLf
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
                    strSql = strSql & where_clause

                    entidade_BD.QUERY_NAME = strSql
                    tabela = repositorio_BD.Consultar2(entidade_BD)

                    tabela_dataset.Tables.Add(tabela)

                    tabela_dataset.Tables(4).TableName = "dt_Faturamento_Balanco_Energia"

                    strSql = ""
                    ' Demand table in kW. Every value comes from group A item codes, with other
                    ' bills falling back to the all-zero code.
                    strSql = strSql & " SELECT	`numnf`, " & vbCrLf
                    strSql = strSql & "         `anomes_fat`, " & vbCrLf
                    strSql = strSql & "          'Ponta'                                                                                                                                                                                                                                        AS `sub_grupo_kv_ponta`, " & vbCrLf
                    strSql = strSql & "          REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302040012'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000')), 2), ',', ',,'), '.', ','), ',,', '.') AS `leitura_kv_ponta`, " & vbCrLf
                    strSql = strSql & "          REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010019'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000')), 2), ',', ',,'), '.', ','), ',,', '.') AS `demanda_medida_kv_ponta`, " & vbCrLf
                    strSql = strSql & "          REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010020'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000')), 2), ',', ',,'), '.', ','), ',,', '.') AS `demanda_contratada_kv_ponta`, " & vbCrLf
                    ' Billed peak demand for group A is the sum of two item values.
                    strSql = strSql & "          REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010021') + `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010121'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000')), 2), ',', ',,'), '.', ','), ',,', '.') AS `demanda_faturada_kv_ponta`, " & vbCrLf
                    strSql = strSql & "          REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010022'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000')), 2), ',', ',,'), '.', ','), ',,', '.') AS `demanda_ultrapassada_kv_ponta`, " & vbCrLf
                    ' Peak demand prints only for group A.
                    strSql = strSql & "          IF(`nf`.`grupo` = 'A', 1, 0)                                                                                                                                                                                     AS `imprime_kv_ponta`, " & vbCrLf
                    strSql = strSql & "  		 IF(`nf`.`grupo` = 'A', 'Fora de Ponta', IF(`nf`.`tarifa_branca` = 1, 'Fora de Ponta', 'Normal'))                                                                                                                                               AS `sub_grupo_kv_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & "          REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302040014'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000')), 2), ',', ',,'), '.', ','), ',,', '.') AS `leitura_kv_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & "          REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010023'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000')), 2), ',', ',,'), '.', ','), ',,', '.') AS `demanda_medida_kv_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & "          REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010024'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000')), 2), ',', ',,'), '.', ','), ',,', '.') AS `demanda_contratada_kv_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & "          REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010025') + `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010123'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000')), 2), ',', ',,'), '.', ','), ',,', '.') AS `demanda_faturada_kv_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & "          REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010026'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000')), 2), ',', ',,'), '.', ','), ',,', '.') AS `demanda_ultrapassada_kv_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & "          IF(`nf`.`grupo` = 'A', 1, 0)                                                                                                                                                                                     AS `imprime_kv_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & "  		'Incentivado'                                                                                                                                                                                                                                   AS `sub_grupo_kv_incentivado`, " & vbCrLf
                    strSql = strSql & "          REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000')), 2), ',', ',,'), '.', ','), ',,', '.') AS `leitura_kv_incentivado`, " & vbCrLf
                    strSql = strSql & "          REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000')), 2), ',', ',,'), '.', ','), ',,', '.') AS `demanda_medida_kv_incentivado`, " & vbCrLf
                    strSql = strSql & "          REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000')), 2), ',', ',,'), '.', ','), ',,', '.') AS `demanda_contratada_kv_incentivado`, " & vbCrLf
                    strSql = strSql & "          REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000')), 2), ',', ',,'), '.', ','), ',,', '.') AS `demanda_faturada_kv_incentivado`, " & vbCrLf
                    strSql = strSql & "          REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000')), 2), ',', ',,'), '.', ','), ',,', '.') AS `demanda_ultrapassada_kv_incentivado`, " & vbCrLf
                    ' The incentivised demand block prints only for group A bills with
                    ' irrigacao_aquicultura = 1.
                    strSql = strSql & "          IF(`nf`.`grupo` = 'A' AND `nf`.`irrigacao_aquicultura` = 1, 1, 0)                                                                                                                                                     AS `imprime_kv_incentivado` " & vbCrLf
                    strSql = strSql & " FROM `" & gstrDBFatwin & "`.`" & tabela_consulta & "` `nf`  " & vbCrLf
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
                    strSql = strSql & where_clause

                    entidade_BD.QUERY_NAME = strSql
                    tabela = repositorio_BD.Consultar2(entidade_BD)

                    tabela_dataset.Tables.Add(tabela)

                    tabela_dataset.Tables(5).TableName = "dt_Faturamento_kW"

                    strSql = ""
                    ' Reactive energy table in kVArh, restricted to group A in the same way as the
                    ' kW table.
                    strSql = strSql & " SELECT `numnf`, " & vbCrLf
                    strSql = strSql & "        `anomes_fat`, " & vbCrLf
                    strSql = strSql & "        'Ponta'                                                                                                                                                                                                     AS `sub_grupo_kvarh_ponta`, " & vbCrLf
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010013'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000')), 2), ',', ',,'), '.', ','), ',,', '.') AS `consumo_reativo_kvarh_ponta`, " & vbCrLf
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010027'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000')), 2), ',', ',,'), '.', ','), ',,', '.') AS `demanda_reativa_kvarh_ponta`, " & vbCrLf
                    strSql = strSql & "        IF(`nf`.`grupo` = 'A', 1, 0)                                                                                                                                                                                     AS `imprime_kvarh_ponta`, " & vbCrLf
                    ' Unlike the other tables, the off-peak label here is always 'Fora de Ponta'.
                    strSql = strSql & " 		'Fora de Ponta'                                                                                                                                                                                             AS `sub_grupo_kvarh_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010014'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000')), 2), ',', ',,'), '.', ','), ',,', '.') AS `consumo_reativo_kvarh_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010028'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000')), 2), ',', ',,'), '.', ','), ',,', '.') AS `demanda_reativa_kvarh_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & "        IF(`nf`.`grupo` = 'A', 1, 0)                                                                                                                                                                                     AS `imprime_kvarh_normal_fora_ponta`, " & vbCrLf
                    strSql = strSql & " 		'Incentivado'                                                                                                                                                                                               AS `sub_grupo_kvarh_incentivado`, " & vbCrLf
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000')), 2), ',', ',,'), '.', ','), ',,', '.') AS `consumo_reativo_kvarh_incentivado`, " & vbCrLf
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(IF(`nf`.`grupo` = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000')), 2), ',', ',,'), '.', ','), ',,', '.') AS `demanda_reativa_kvarh_incentivado`, " & vbCrLf
                    ' Prints only for group A bills with irrigacao_aquicultura = 1.
                    strSql = strSql & "        IF(`nf`.`grupo` = 'A' AND `nf`.`irrigacao_aquicultura` = 1, 1, 0)                                                                                                                                                     AS `imprime_kvarh_incentivado` " & vbCrLf
                    strSql = strSql & " FROM `" & gstrDBFatwin & "`.`" & tabela_consulta & "` `nf` " & vbCrLf
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
                    strSql = strSql & where_clause

                    entidade_BD.QUERY_NAME = strSql
                    tabela = repositorio_BD.Consultar2(entidade_BD)

                    tabela_dataset.Tables.Add(tabela)

                    tabela_dataset.Tables(6).TableName = "dt_Faturamento_kVArh"

                ' History: each bill joined to its unit's last 13 billing months. The first half
                ' draws history from `nf` and the second half from `nftransicao`. Both outer
                ' halves read tabela_consulta. Because both joins are LEFT JOINs, a bill with no
                ' history in one source still yields one row from that half, with NULL history
                ' columns.
                Case "dt_Historico_Fatura"

                    strSql = ""
                    strSql = strSql & " SELECT `nf`.`numnf`, " & vbCrLf
                    strSql = strSql & "        `nf`.`anomes_fat`, " & vbCrLf
                    strSql = strSql & "        `nf`.`grupo`, " & vbCrLf
                    strSql = strSql & "        `historico`.`mes_ano`, " & vbCrLf
                    strSql = strSql & "        `historico`.`dias`                         AS `dias_leitura`, " & vbCrLf
                    strSql = strSql & "        `historico`.`ocorrencia`                   AS `ocorrencia`, " & vbCrLf
                    strSql = strSql & "        `historico`.`leitura`                      AS `leitura_mes`, " & vbCrLf
                    strSql = strSql & "        `historico`.`consumo_normal`, " & vbCrLf
                    strSql = strSql & "        ROUND(`historico`.`consumo_ponta`     , 0) AS `consumo_ponta`, " & vbCrLf
                    strSql = strSql & "        ROUND(`historico`.`consumo_fora_ponta`, 0) AS `consumo_fora_ponta`, " & vbCrLf
                    strSql = strSql & "        ROUND(`historico`.`demanda_ponta`     , 0) AS `demanda_ponta`, " & vbCrLf
                    strSql = strSql & "        ROUND(`historico`.`demanda_fora_ponta`, 0) AS `demanda_fora_ponta`, " & vbCrLf
                    strSql = strSql & "        `historico`.`valortot`                     AS `valor_total`, " & vbCrLf
                    ' An unpaid month ('0000-00-00') prints '' when it is the bill being printed
                    ' and 'Pendente' for earlier months. Paid months show the payment date as
                    ' DD/MM/YYYY.
                    strSql = strSql & "        IF(`historico`.`datapag` = '0000-00-00', IF(`historico`.`ref` = `nf`.`anomes_fat` ,'', 'Pendente'), DATE_FORMAT(STR_TO_DATE(`historico`.`datapag`, '%Y-%m-%d'), '%d/%m/%Y')) AS `data_pagamento` " & vbCrLf
                    strSql = strSql & " FROM `" & gstrDBFatwin & "`.`" & tabela_consulta & "` `nf` " & vbCrLf
                    ' The subquery computes per-month values once. The outer ON clause then keeps,
                    ' for each bill, the months of its own unit and consumer.
                    strSql = strSql & " LEFT JOIN ( SELECT DATE_FORMAT(STR_TO_DATE(`anomes_fat`, '%Y%m'), '%m/%Y') AS `mes_ano`, " & vbCrLf
                    strSql = strSql & " 				   `dias`, " & vbCrLf
                    ' 'LIDO' when the lookup for '90410000' is 0, and 'MÉDIA' otherwise.
                    strSql = strSql & " 				   IF(`" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '90410000') = 0, 'LIDO', 'MÉDIA') AS `ocorrencia`, " & vbCrLf
                    strSql = strSql & "                    `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990039') AS `leitura`, " & vbCrLf
                    strSql = strSql & " 				   IF((`" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010180') + " & vbCrLf
                    strSql = strSql & " 				       `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010280') + " & vbCrLf
                    ' When the sum of the three first items is 0, the consumption shown is the sum
                    ' of two other items. Otherwise it is the three-item sum.
                    strSql = strSql & " 				       `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010380')) = 0, " & vbCrLf
                    strSql = strSql & " 				      (`" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990053') + " & vbCrLf
                    strSql = strSql & " 				       `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '030201008')), " & vbCrLf
                    strSql = strSql & " 				      (`" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010180') + " & vbCrLf
                    strSql = strSql & " 				       `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010280') + " & vbCrLf
                    strSql = strSql & " 				       `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010380'))) AS `consumo_normal`, " & vbCrLf
                    strSql = strSql & " 				   `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010010') AS `consumo_ponta`, " & vbCrLf
                    strSql = strSql & " 				   `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010011') AS `consumo_fora_ponta`, " & vbCrLf
                    strSql = strSql & " 				   `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010019') AS `demanda_ponta`, " & vbCrLf
                    strSql = strSql & " 				   `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010023') AS `demanda_fora_ponta`, " & vbCrLf
                    strSql = strSql & " 				   `valortot`, " & vbCrLf
                    strSql = strSql & " 				   `datapag`, " & vbCrLf
                    strSql = strSql & " 				   `cons_id`, " & vbCrLf
                    strSql = strSql & " 				   `unid_id`, " & vbCrLf
                    strSql = strSql & " 				   `anomes_fat` AS `ref` " & vbCrLf

                    ' Period mode widens the subquery's month range by one year through text
                    ' replacement in where_clause. Fixed mode builds its own BETWEEN from
                    ' anomes_fat.
                    If historico_periodo Then

                        ' where_clause is rewritten for the subquery. The quoted start month is
                        ' moved back 100, so '202401' becomes '202301', and CRLFs are removed so
                        ' the fragment stays on one line.
                        strSql = strSql & "             FROM  `" & gstrDBFatwin & "`.`nf` " & where_clause.Replace(String.Format("'{0}'", historico_anomes_inicio), String.Format("'{0}'", historico_anomes_inicio - 100)).Replace(vbCrLf, "") & vbCrLf

                    Else

                        ' Fixed window: for anomes_fat "202405", the text becomes BETWEEN '202305'
                        ' AND '202405', which is 13 months including the current one.
                        strSql = strSql & "             FROM  `" & gstrDBFatwin & "`.`nf` WHERE `anomes_fat` BETWEEN '" & (anomes_fat - 100) & "' AND '" & anomes_fat & "' " & vbCrLf

                    End If

                    ' Excludes cancelled bills (flgst 'C'). It relies on the preceding text ending
                    ' in a WHERE condition.
                    strSql = strSql & "  AND `flgst` NOT IN ('C') " & vbCrLf
                    ' The ON clause narrows history to the same consumer and unit, with ref inside
                    ' the bill's own 13-month window. So even the widened period range yields at
                    ' most 13 months per bill.
                    strSql = strSql & "             ORDER BY `cons_id`, `unid_id`, `ref` ) `historico` ON `historico`.`cons_id` = `nf`.`cons_id` AND `historico`.`unid_id` = `nf`.`unid_id` AND `historico`.`ref` BETWEEN `nf`.`anomes_fat` - 100 AND `nf`.`anomes_fat` " & vbCrLf
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
                    ' The outer filter selects which bills are printed. The subquery's filter only
                    ' limits which months are computed.
                    strSql = strSql & where_clause & vbCrLf & vbCrLf
                    ' Second half: the same columns, with history drawn from `nftransicao`.
                    strSql = strSql & " UNION ALL " & vbCrLf & vbCrLf
                    strSql = strSql & " SELECT `nf`.`numnf`, " & vbCrLf
                    strSql = strSql & "        `nf`.`anomes_fat`, " & vbCrLf
                    strSql = strSql & "        `nf`.`grupo`, " & vbCrLf
                    strSql = strSql & "        `historico`.`mes_ano`, " & vbCrLf
                    strSql = strSql & "        `historico`.`dias`                         AS `dias_leitura`, " & vbCrLf
                    strSql = strSql & "        `historico`.`ocorrencia`                   AS `ocorrencia`, " & vbCrLf
                    strSql = strSql & "        `historico`.`leitura`                      AS `leitura_mes`, " & vbCrLf
                    strSql = strSql & "        `historico`.`consumo_normal`, " & vbCrLf
                    strSql = strSql & "        ROUND(`historico`.`consumo_ponta`     , 0) AS `consumo_ponta`, " & vbCrLf
                    strSql = strSql & "        ROUND(`historico`.`consumo_fora_ponta`, 0) AS `consumo_fora_ponta`, " & vbCrLf
                    strSql = strSql & "        ROUND(`historico`.`demanda_ponta`     , 0) AS `demanda_ponta`, " & vbCrLf
                    strSql = strSql & "        ROUND(`historico`.`demanda_fora_ponta`, 0) AS `demanda_fora_ponta`, " & vbCrLf
                    strSql = strSql & "        `historico`.`valortot`                     AS `valor_total`, " & vbCrLf
                    strSql = strSql & "        IF(`historico`.`datapag` = '0000-00-00', IF(`historico`.`ref` = `nf`.`anomes_fat` ,'', 'Pendente'), DATE_FORMAT(STR_TO_DATE(`historico`.`datapag`, '%Y-%m-%d'), '%d/%m/%Y')) AS `data_pagamento` " & vbCrLf
                    strSql = strSql & " FROM `" & gstrDBFatwin & "`.`" & tabela_consulta & "` `nf` " & vbCrLf
                    strSql = strSql & " LEFT JOIN ( SELECT DATE_FORMAT(STR_TO_DATE(`anomes_fat`, '%Y%m'), '%m/%Y') AS `mes_ano`, " & vbCrLf
                    strSql = strSql & " 				   `dias`, " & vbCrLf
                    strSql = strSql & " 				   IF(`" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '90410000') = 0, 'LIDO', 'MÉDIA') AS `ocorrencia`, " & vbCrLf
                    strSql = strSql & "                    `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990039') AS `leitura`, " & vbCrLf
                    strSql = strSql & " 				   IF((`" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010180') + " & vbCrLf
                    strSql = strSql & " 				       `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010280') + " & vbCrLf
                    strSql = strSql & " 				       `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010380')) = 0, " & vbCrLf
                    strSql = strSql & " 				      (`" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990053') + " & vbCrLf
                    strSql = strSql & " 				       `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '030201008')), " & vbCrLf
                    strSql = strSql & " 				      (`" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010180') + " & vbCrLf
                    strSql = strSql & " 				       `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010280') + " & vbCrLf
                    strSql = strSql & " 				       `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010380'))) AS `consumo_normal`, " & vbCrLf
                    strSql = strSql & " 				   `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010010') AS `consumo_ponta`, " & vbCrLf
                    strSql = strSql & " 				   `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010011') AS `consumo_fora_ponta`, " & vbCrLf
                    strSql = strSql & " 				   `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010019') AS `demanda_ponta`, " & vbCrLf
                    strSql = strSql & " 				   `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010023') AS `demanda_fora_ponta`, " & vbCrLf
                    strSql = strSql & " 				   `valortot`, " & vbCrLf
                    strSql = strSql & " 				   `datapag`, " & vbCrLf
                    strSql = strSql & " 				   `cons_id`, " & vbCrLf
                    strSql = strSql & " 				   `unid_id`, " & vbCrLf
                    strSql = strSql & " 				   `anomes_fat` AS `ref` " & vbCrLf

                    If historico_periodo Then

                        ' Same period rewrite as in the first half, applied to the `nftransicao`
                        ' source.
                        strSql = strSql & "             FROM  `" & gstrDBFatwin & "`.`nftransicao` `nf` " & where_clause.Replace(String.Format("'{0}'", historico_anomes_inicio), String.Format("'{0}'", historico_anomes_inicio - 100)).Replace(vbCrLf, "") & vbCrLf

                    Else

                        ' Same fixed 13-month range, taken from `nftransicao`.
                        strSql = strSql & "             FROM  `" & gstrDBFatwin & "`.`nftransicao` `nf` WHERE `anomes_fat` BETWEEN '" & (anomes_fat - 100) & "' AND '" & anomes_fat & "' " & vbCrLf

                    End If

                    strSql = strSql & "  AND `flgst` NOT IN ('C') " & vbCrLf
                    strSql = strSql & "             ORDER BY `cons_id`, `unid_id`, `ref` ) `historico` ON `historico`.`cons_id` = `nf`.`cons_id` AND `historico`.`unid_id` = `nf`.`unid_id` AND `historico`.`ref` BETWEEN `nf`.`anomes_fat` - 100 AND `nf`.`anomes_fat` " & vbCrLf
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
                    strSql = strSql & where_clause & vbCrLf
                    ' Orders by bill and then chronologically. mes_ano '05/2023' is converted back
                    ' to '202305', so months sort by year first rather than as text.
                    strSql = strSql & " ORDER BY `numnf`, `anomes_fat`, DATE_FORMAT(STR_TO_DATE(`mes_ano`, '%m/%Y'), '%Y%m') "

                ' Technical data: the first table holds one row per measured quantity (kWh, kW,
                ' kVArh) for each bill, and the second table holds quality indicators.
                Case "dt_Dados_Tecnicos"

                    tabela_dataset = New DataSet()

                    strSql = ""
                    strSql = strSql & " SELECT `numnf`, " & vbCrLf
                    strSql = strSql & "        `anomes_fat`, " & vbCrLf
                    strSql = strSql & "        `grupo`, " & vbCrLf
                    strSql = strSql & "        `tipo_fornecimento`, " & vbCrLf
                    strSql = strSql & "        `tensao`, " & vbCrLf
                    strSql = strSql & "        `tipo`, " & vbCrLf
                    strSql = strSql & "        `numero_medidor`, " & vbCrLf
                    ' Constants are formatted with five decimals in Brazilian notation. For
                    ' example, 1.2 becomes '1,20000'.
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`const_normal`,     5), ',', ',,'), '.', ','), ',,', '.') AS `const_normal`, " & vbCrLf
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`const_ponta`,      5), ',', ',,'), '.', ','), ',,', '.') AS `const_ponta`, " & vbCrLf
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`const_fora_ponta`, 5), ',', ',,'), '.', ','), ',,', '.') AS `const_fora_ponta`, " & vbCrLf
                    ' Losses are printed with two decimals.
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`perdas`,           2), ',', ',,'), '.', ','), ',,', '.') AS `perdas` " & vbCrLf
                    ' Three SELECTs, one per quantity, read the same bills. The outer WHERE then
                    ' keeps only the flagged rows.
                    strSql = strSql & " FROM ( " & vbCrLf
                    strSql = strSql & "       SELECT `numnf`, " & vbCrLf
                    strSql = strSql & "              `anomes_fat`, " & vbCrLf
                    strSql = strSql & "              `nf`.`grupo`, " & vbCrLf
                    ' Maps the phase letter: M becomes 'Monofasico', B becomes 'Bifasico', T
                    ' becomes 'Trifasico', and any other value becomes ''.
                    strSql = strSql & "              CASE WHEN `nf`.`fase` = 'M' THEN 'Monofasico' " & vbCrLf
                    strSql = strSql & "                   WHEN `nf`.`fase` = 'B' THEN 'Bifasico' " & vbCrLf
                    strSql = strSql & "                   WHEN `nf`.`fase` = 'T' THEN 'Trifasico' " & vbCrLf
                    strSql = strSql & "                   ELSE '' " & vbCrLf
                    strSql = strSql & "              END AS `tipo_fornecimento`, " & vbCrLf
                    strSql = strSql & "              `nf`.`tensao`, " & vbCrLf
                    strSql = strSql & "              'kWh'                        AS `tipo`, " & vbCrLf
                    strSql = strSql & "              `medidor`.`numero`           AS `numero_medidor`, " & vbCrLf
                    ' The constant is taken from the unit when set, and otherwise from the meter
                    ' record.
                    strSql = strSql & "              COALESCE(`uc_faturamento`.`const`,        `medidor`.`const_kwh`)    AS `const_normal`, " & vbCrLf
                    strSql = strSql & "              COALESCE(`uc_faturamento`.`const_kwh_p`,  `medidor`.`const_kwh_p`)  AS `const_ponta`, " & vbCrLf
                    strSql = strSql & "              COALESCE(`uc_faturamento`.`const_kwh_fp`, `medidor`.`const_kwh_fp`) AS `const_fora_ponta`, " & vbCrLf
                    ' Stored as a fraction and scaled to a percentage. For example, 0.025 becomes
                    ' 2.5, which prints as '2,50'.
                    strSql = strSql & "              `uc_faturamento`.`final` * 100 AS `perdas`, " & vbCrLf
                    ' The kWh row is always printed.
                    strSql = strSql & "              1                              AS `imprime` " & vbCrLf
                    strSql = strSql & "       FROM `" & gstrDBFatwin & "`.`" & tabela_consulta & "` `nf`  " & vbCrLf
                    strSql = strSql & "       LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` ON `uc_faturamento`.`id` = `nf`.`unid_id` " & vbCrLf
                    ' The meter is found by the bill's meter number, then the unit's eletr, then
                    ' the digits of the unit's num with every non-digit removed (so 'M-0123'
                    ' becomes '0123').
                    strSql = strSql & "       LEFT JOIN `" & gstrBDMMelreLia & "`.`medidor` ON `medidor`.`numero` = COALESCE(`nf`.`num_med`, `uc_faturamento`.`eletr`, REGEXP_REPLACE(`uc_faturamento`.`num`, '[^0-9]', '')) " & vbCrLf
                    strSql = strSql & "       " & where_clause & vbCrLf
                    strSql = strSql & "       UNION ALL " & vbCrLf
                    strSql = strSql & "       SELECT `numnf`, " & vbCrLf
                    strSql = strSql & "              `anomes_fat`, " & vbCrLf
                    strSql = strSql & "              `nf`.`grupo`, " & vbCrLf
                    strSql = strSql & "              CASE WHEN `nf`.`fase` = 'M' THEN 'Monofasico' " & vbCrLf
                    strSql = strSql & "                   WHEN `nf`.`fase` = 'B' THEN 'Bifasico' " & vbCrLf
                    strSql = strSql & "                   WHEN `nf`.`fase` = 'T' THEN 'Trifasico' " & vbCrLf
                    strSql = strSql & "                   ELSE '' " & vbCrLf
                    strSql = strSql & "              END AS `tipo_fornecimento`, " & vbCrLf
                    strSql = strSql & "              `nf`.`tensao`, " & vbCrLf
                    strSql = strSql & "              'kW'                         AS `tipo`, " & vbCrLf
                    strSql = strSql & "              `medidor`.`numero`           AS `numero_medidor`, " & vbCrLf
                    strSql = strSql & "              COALESCE(`uc_faturamento`.`const`,       `medidor`.`const_kwh`)    AS `const_normal`, " & vbCrLf
                    strSql = strSql & "              COALESCE(`uc_faturamento`.`const_kw_p`,  `medidor`.`const_kwh_p`)  AS `const_ponta`, " & vbCrLf
                    strSql = strSql & "              COALESCE(`uc_faturamento`.`const_kw_fp`, `medidor`.`const_kwh_fp`) AS `const_fora_ponta`, " & vbCrLf
                    strSql = strSql & "              `uc_faturamento`.`final` * 100 AS `perdas`, " & vbCrLf
                    ' The kW and kVArh rows are kept only for group A bills.
                    strSql = strSql & "              IF(`nf`.`grupo` = 'A', 1, 0) AS `imprime` " & vbCrLf
                    strSql = strSql & "       FROM `" & gstrDBFatwin & "`.`" & tabela_consulta & "` `nf` " & vbCrLf
                    strSql = strSql & "       LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` ON `uc_faturamento`.`id` = `nf`.`unid_id` " & vbCrLf
                    strSql = strSql & "       LEFT JOIN `" & gstrBDMMelreLia & "`.`medidor` ON `medidor`.`numero` = COALESCE(`nf`.`num_med`, `uc_faturamento`.`eletr`, REGEXP_REPLACE(`uc_faturamento`.`num`, '[^0-9]', '')) " & vbCrLf
                    strSql = strSql & "       " & where_clause & vbCrLf
                    strSql = strSql & "       UNION " & vbCrLf
                    strSql = strSql & "       SELECT `numnf`, " & vbCrLf
                    strSql = strSql & "              `anomes_fat`, " & vbCrLf
                    strSql = strSql & "              `nf`.`grupo`, " & vbCrLf
                    strSql = strSql & "              CASE WHEN `nf`.`fase` = 'M' THEN 'Monofasico' " & vbCrLf
                    strSql = strSql & "                   WHEN `nf`.`fase` = 'B' THEN 'Bifasico' " & vbCrLf
                    strSql = strSql & "                   WHEN `nf`.`fase` = 'T' THEN 'Trifasico' " & vbCrLf
                    strSql = strSql & "                   ELSE '' " & vbCrLf
                    strSql = strSql & "              END AS `tipo_fornecimento`, " & vbCrLf
                    strSql = strSql & "              `nf`.`tensao`, " & vbCrLf
                    strSql = strSql & "              'kVArh'                      AS `tipo`, " & vbCrLf
                    strSql = strSql & "              `medidor`.`numero`           AS `numero_medidor`, " & vbCrLf
                    strSql = strSql & "              COALESCE(`uc_faturamento`.`const`         , `medidor`.`const_kwh`)    AS `const_normal`, " & vbCrLf
                    strSql = strSql & "              COALESCE(`uc_faturamento`.`const_kvarh_p` , `medidor`.`const_kwh_p`)  AS `const_ponta`, " & vbCrLf
                    strSql = strSql & "              COALESCE(`uc_faturamento`.`const_kvarh_Fp`, `medidor`.`const_kwh_fp`) AS `const_fora_ponta`, " & vbCrLf
                    strSql = strSql & "              `uc_faturamento`.`final` * 100 AS `perdas`, " & vbCrLf
                    strSql = strSql & "              IF(`nf`.`grupo` = 'A', 1, 0) AS `imprime` " & vbCrLf
                    strSql = strSql & "       FROM `" & gstrDBFatwin & "`.`" & tabela_consulta & "` `nf`  " & vbCrLf
                    strSql = strSql & "       LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` ON `uc_faturamento`.`id` = `nf`.`unid_id` " & vbCrLf
                    strSql = strSql & "       LEFT JOIN `" & gstrBDMMelreLia & "`.`medidor` ON `medidor`.`numero` = COALESCE(`nf`.`num_med`, `uc_faturamento`.`eletr`, REGEXP_REPLACE(`uc_faturamento`.`num`, '[^0-9]', '')) " & vbCrLf
                    strSql = strSql & "       " & where_clause & vbCrLf
                    strSql = strSql & "       ) `sub` " & vbCrLf
                    ' Filters on the imprime flag computed in each branch.
                    strSql = strSql & " WHERE `imprime` = 1 "

                    entidade_BD.QUERY_NAME = strSql
                    tabela = repositorio_BD.Consultar2(entidade_BD)

                    tabela_dataset.Tables.Add(tabela)

                    ' First table of this DataSet.
                    tabela_dataset.Tables(0).TableName = "dt_Dados_Tecnicos_Equipamentos"

                    strSql = ""
                    strSql = strSql & " SELECT `numnf`,  " & vbCrLf
                    strSql = strSql & "        `anomes_fat`, " & vbCrLf
                    ' conj_fatd is joined ON 1 = 1, so every bill is paired with each row of that
                    ' table.
                    strSql = strSql & "        CONCAT(`conj_fatd`.`codigo`, ' - ', `conj_fatd`.`nome`) AS `conjunto`, " & vbCrLf
                    ' Reference text: the part after the last '0302080099', cut at the first ';'
                    ' and then after the last '$'.
                    strSql = strSql & "        SUBSTRING_INDEX(SUBSTRING_INDEX(SUBSTRING_INDEX(`itensserv`, '0302080099', -1), ';', 1), '$', -1) AS `referencia_indicadores`, " & vbCrLf
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302080101'), 2), ',', ',,'), '.', ','), ',,', '.') AS `dec_meta`, " & vbCrLf
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302080102'), 2), ',', ',,'), '.', ','), ',,', '.') AS `fec_meta`, " & vbCrLf
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302080103'), 2), ',', ',,'), '.', ','), ',,', '.') AS `dic_meta`, " & vbCrLf
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302080104'), 2), ',', ',,'), '.', ','), ',,', '.') AS `fic_meta`, " & vbCrLf
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302080105'), 2), ',', ',,'), '.', ','), ',,', '.') AS `dmic_meta`, " & vbCrLf
                    ' The realised values use the 0302080001–005 items, while the goal columns
                    ' above use 0302080101–105.
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302080001'), 2), ',', ',,'), '.', ','), ',,', '.') AS `dec_realizado`, " & vbCrLf
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302080002'), 2), ',', ',,'), '.', ','), ',,', '.') AS `fec_realizado`, " & vbCrLf
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302080003'), 2), ',', ',,'), '.', ','), ',,', '.') AS `dic_realizado`, " & vbCrLf
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302080004'), 2), ',', ',,'), '.', ','), ',,', '.') AS `fic_realizado`, " & vbCrLf
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302080005'), 2), ',', ',,'), '.', ','), ',,', '.') AS `dmic_realizado`, " & vbCrLf
                    ' Indicators print when imprime.indicadores.fatura is missing, because the
                    ' default is 1. A value such as '0' hides them.
                    strSql = strSql & "        CAST(COALESCE(`configuracoes`.`valor`, 1) AS UNSIGNED) AS `imprime_indicadores` " & vbCrLf
                    strSql = strSql & " FROM `" & gstrDBFatwin & "`.`" & tabela_consulta & "` `nf` " & vbCrLf
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
                    ' Also ON 1 = 1, so each row of this table multiplies the bill rows too.
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`conjunto` `conj_fatf` ON 1 = 1 " & vbCrLf
                    strSql = strSql & " LEFT JOIN `" & gstrBDCMelreLia & "`.`conjunto` `conj_fatd` ON 1 = 1 " & vbCrLf
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`configuracoes` ON 1 = 1 AND `configuracoes`.`nome` = 'imprime.indicadores.fatura'" & vbCrLf
                    strSql = strSql & where_clause

                    entidade_BD.QUERY_NAME = strSql
                    tabela = repositorio_BD.Consultar2(entidade_BD)

                    tabela_dataset.Tables.Add(tabela)

                    ' Second table of the technical DataSet.
                    tabela_dataset.Tables(1).TableName = "dt_Dados_Tecnicos_Indicadores"

                ' Tax breakdown: six SELECTs (ICMS twice, PIS/PASEP, COFINS, IBS, CBS) joined with
                ' UNION ALL, filtered by their imprime flag, and formatted by the outer query. A
                ' second table holds the withheld taxes.
                Case "dt_Demonstrativo_Tributos"

                    tabela_dataset = New DataSet()

                    strSql = ""
                    strSql = strSql & " SELECT `numnf`, " & vbCrLf
                    strSql = strSql & "        `anomes_fat`, " & vbCrLf
                    strSql = strSql & "        `grupo`, " & vbCrLf
                    ' The Boolean free-market test is turned into 'S' or 'N'.
                    strSql = strSql & "        IF(`livre` = 1, 'S', 'N') AS `livre`, " & vbCrLf
                    strSql = strSql & "        `tipo`, " & vbCrLf
                    ' Rates use five decimals and amounts use two, in Brazilian notation.
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`aliquota_distribuidora`,     5), ',', ',,'), '.', ','), ',,', '.') AS `aliquota_distribuidora`, " & vbCrLf
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`base_calculo_distribuidora`, 2), ',', ',,'), '.', ','), ',,', '.') AS `base_calculo_distribuidora`, " & vbCrLf
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`valor_distribuidora`,        2), ',', ',,'), '.', ','), ',,', '.') AS `valor_distribuidora`, " & vbCrLf
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`aliquota_ccee`,              5), ',', ',,'), '.', ','), ',,', '.') AS `aliquota_ccee`, " & vbCrLf
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`base_calculo_ccee`,          2), ',', ',,'), '.', ','), ',,', '.') AS `base_calculo_ccee`, " & vbCrLf
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`valor_ccee`,                 2), ',', ',,'), '.', ','), ',,', '.') AS `valor_ccee`, " & vbCrLf
                    ' Removes '?0' left in the reference text after the inner cleanup.
                    strSql = strSql & "        REPLACE(`mes_ano_referencia`, '?0', '') AS `mes_ano_referencia`, " & vbCrLf
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`preco_medio`,                5), ',', ',,'), '.', ','), ',,', '.') AS `preco_medio`, " & vbCrLf
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`consumo_medido`,             2), ',', ',,'), '.', ','), ',,', '.') AS `consumo_medido`, " & vbCrLf
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`valor`,                      2), ',', ',,'), '.', ','), ',,', '.') AS `valor` " & vbCrLf
                    strSql = strSql & " FROM ( " & vbCrLf
                    strSql = strSql & "       SELECT `nf`.`numnf`, " & vbCrLf
                    strSql = strSql & "              `nf`.`anomes_fat`, " & vbCrLf
                    strSql = strSql & "              `nf`.`grupo`, " & vbCrLf
                    ' A bill counts as free market when characters 3–4 of ta are 'AL' or 'A3'.
                    strSql = strSql & "              MID(`nf`.`ta`, 3, 2) IN ('AL', 'A3') AS `livre`, " & vbCrLf
                    strSql = strSql & "              'ICMS' AS `tipo`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302030002') AS `aliquota_distribuidora`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302030001') AS `base_calculo_distribuidora`, " & vbCrLf
                    ' The distributor amount is the sum of two items, with the same second item in
                    ' both ICMS rows.
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302030009') + `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302062009') AS `valor_distribuidora`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0601020001') AS `aliquota_ccee`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0602010001') AS `base_calculo_ccee`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0602020001') AS `valor_ccee`, " & vbCrLf
                    ' Reference text: the part after the last '0601010004' up to the first ';',
                    ' cut to 11 characters, with '?0$' removed.
                    strSql = strSql & "              REPLACE(CAST(SUBSTRING_INDEX(SUBSTRING_INDEX(`itensserv`, '0601010004', -1), ';', 1) AS CHAR(11)), '?0$', '') AS `mes_ano_referencia`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0601010005') AS `preco_medio`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0601010006') AS `consumo_medido`, " & vbCrLf
                    strSql = strSql & "			  `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0601010001') AS `valor`, " & vbCrLf
                    ' The first ICMS row always prints.
                    strSql = strSql & "              1 AS `imprime` " & vbCrLf
                    strSql = strSql & "       FROM `" & gstrDBFatwin & "`.`" & tabela_consulta & "` `nf` " & vbCrLf
                    strSql = strSql & "       LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
                    strSql = strSql & where_clause & vbCrLf
                    strSql = strSql & "       UNION ALL " & vbCrLf
                    strSql = strSql & "       SELECT `nf`.`numnf`, " & vbCrLf
                    strSql = strSql & "              `nf`.`anomes_fat`, " & vbCrLf
                    strSql = strSql & "              `nf`.`grupo`, " & vbCrLf
                    strSql = strSql & "              MID(`nf`.`ta`, 3, 2) IN ('AL', 'A3') AS `livre`, " & vbCrLf
                    strSql = strSql & "              'ICMS' AS `tipo`, " & vbCrLf
                    ' The second ICMS row uses its own item codes and the all-zero code for the
                    ' market columns.
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302030013') AS `aliquota_distribuidora`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302030003') AS `base_calculo_distribuidora`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302030010') + `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302062009') AS `valor_distribuidora`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000') AS `aliquota_ccee`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000') AS `base_calculo_ccee`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000') AS `valor_ccee`, " & vbCrLf
                    strSql = strSql & "              REPLACE(CAST(SUBSTRING_INDEX(SUBSTRING_INDEX(`itensserv`, '0601010004', -1), ';', 1) AS CHAR(11)), '?0$', '') AS `mes_ano_referencia`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0601010005') AS `preco_medio`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0601010006') AS `consumo_medido`, " & vbCrLf
                    strSql = strSql & "			  `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0601010001') AS `valor`, " & vbCrLf
                    ' The second ICMS row prints only when its rate item is greater than 0.
                    strSql = strSql & "              IF(`" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302030013') > 0, 1, 0) AS `imprime` " & vbCrLf
                    strSql = strSql & "       FROM `" & gstrDBFatwin & "`.`" & tabela_consulta & "` `nf` " & vbCrLf
                    strSql = strSql & "       LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
                    strSql = strSql & where_clause & vbCrLf
                    strSql = strSql & "       UNION ALL " & vbCrLf
                    strSql = strSql & "       SELECT `nf`.`numnf`, " & vbCrLf
                    strSql = strSql & "              `nf`.`anomes_fat`, " & vbCrLf
                    strSql = strSql & "              `nf`.`grupo`, " & vbCrLf
                    strSql = strSql & "              MID(`nf`.`ta`, 3, 2) IN ('AL', 'A3') AS `livre`, " & vbCrLf
                    strSql = strSql & "              'PIS/PASEP' AS `tipo`, " & vbCrLf
                    ' When the third character of ta is 'A', the rate comes from one item code;
                    ' otherwise it comes from another.
                    strSql = strSql & "              IF(LEFT(MID(`nf`.`ta`, 3, 2), 1) = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '40PIS00001'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990303')) AS `aliquota_distribuidora`, " & vbCrLf
                    strSql = strSql & "              IF(LEFT(MID(`nf`.`ta`, 3, 2), 1) = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302020033'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302020033')) AS `base_calculo_distribuidora`, " & vbCrLf
                    ' For those 'A' bills the amount adds a second item; for other bills it is the
                    ' single item.
                    strSql = strSql & "              IF(LEFT(MID(`nf`.`ta`, 3, 2), 1) = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302020029') + `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302062029'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302020029')) AS `valor_distribuidora`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000') AS `aliquota_ccee`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000') AS `base_calculo_ccee`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000') AS `valor_ccee`, " & vbCrLf
                    strSql = strSql & "              REPLACE(CAST(SUBSTRING_INDEX(SUBSTRING_INDEX(`itensserv`, '0601010004', -1), ';', 1) AS CHAR(11)), '?0$', '') AS `mes_ano_referencia`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0601010005') AS `preco_medio`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0601010006') AS `consumo_medido`, " & vbCrLf
                    strSql = strSql & "			  `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0601010001') AS `valor`, " & vbCrLf
                    strSql = strSql & "              1 AS `imprime` " & vbCrLf
                    strSql = strSql & "       FROM `" & gstrDBFatwin & "`.`" & tabela_consulta & "` `nf` " & vbCrLf
                    strSql = strSql & "       LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
                    strSql = strSql & where_clause & vbCrLf
                    strSql = strSql & "       UNION ALL " & vbCrLf
                    strSql = strSql & "       SELECT `nf`.`numnf`, " & vbCrLf
                    strSql = strSql & "              `nf`.`anomes_fat`, " & vbCrLf
                    strSql = strSql & "              `nf`.`grupo`, " & vbCrLf
                    strSql = strSql & "              MID(`nf`.`ta`, 3, 2) IN ('AL', 'A3') AS `livre`, " & vbCrLf
                    strSql = strSql & "              'COFINS' AS `tipo`, " & vbCrLf
                    ' COFINS follows the same 'A' test as PIS/PASEP, with its own item codes.
                    strSql = strSql & "              IF(LEFT(MID(`nf`.`ta`, 3, 2), 1) = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '40COF00001'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302990304')) AS `aliquota_distribuidora`, " & vbCrLf
                    strSql = strSql & "              IF(LEFT(MID(`nf`.`ta`, 3, 2), 1) = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302020033'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302020033')) AS `base_calculo_distribuidora`, " & vbCrLf
                    strSql = strSql & "              IF(LEFT(MID(`nf`.`ta`, 3, 2), 1) = 'A', `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302020030') + `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302062030'), `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302020030')) AS `valor_distribuidora`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000') AS `aliquota_ccee`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000') AS `base_calculo_ccee`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000') AS `valor_ccee`, " & vbCrLf
                    strSql = strSql & "              REPLACE(CAST(SUBSTRING_INDEX(SUBSTRING_INDEX(`itensserv`, '0601010004', -1), ';', 1) AS CHAR(11)), '?0$', '') AS `mes_ano_referencia`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0601010005') AS `preco_medio`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0601010006') AS `consumo_medido`, " & vbCrLf
                    strSql = strSql & "			  `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0601010001') AS `valor`, " & vbCrLf
                    strSql = strSql & "              1 AS `imprime` " & vbCrLf
                    strSql = strSql & "       FROM `" & gstrDBFatwin & "`.`" & tabela_consulta & "` `nf` " & vbCrLf
                    strSql = strSql & "       LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
                    strSql = strSql & where_clause & vbCrLf
                    strSql = strSql & "       UNION ALL " & vbCrLf
                    strSql = strSql & "       SELECT `nf`.`numnf`, " & vbCrLf
                    strSql = strSql & "              `nf`.`anomes_fat`, " & vbCrLf
                    strSql = strSql & "              `nf`.`grupo`, " & vbCrLf
                    strSql = strSql & "              MID(`nf`.`ta`, 3, 2) IN ('AL', 'A3') AS `livre`, " & vbCrLf
                    strSql = strSql & "              'IBS' AS `tipo`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0802020035') AS `aliquota_distribuidora`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0802020036') AS `base_calculo_distribuidora`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0802020037')  AS `valor_distribuidora`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000') AS `aliquota_ccee`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000') AS `base_calculo_ccee`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000') AS `valor_ccee`, " & vbCrLf
                    strSql = strSql & "              REPLACE(CAST(SUBSTRING_INDEX(SUBSTRING_INDEX(`itensserv`, '0601010004', -1), ';', 1) AS CHAR(11)), '?0$', '') AS `mes_ano_referencia`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0601010005') AS `preco_medio`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0601010006') AS `consumo_medido`, " & vbCrLf
                    strSql = strSql & "			     `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0601010001') AS `valor`, " & vbCrLf
                    ' IBS prints only when its rate item is nonzero. Negative values also print.
                    strSql = strSql & "              IF(`" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0802020035') <> 0, 1, 0) AS `imprime` " & vbCrLf
                    strSql = strSql & "       FROM `" & gstrDBFatwin & "`.`" & tabela_consulta & "` `nf` " & vbCrLf
                    strSql = strSql & "       LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
                    strSql = strSql & where_clause & vbCrLf
                    strSql = strSql & "       UNION ALL " & vbCrLf
                    strSql = strSql & "       SELECT `nf`.`numnf`, " & vbCrLf
                    strSql = strSql & "              `nf`.`anomes_fat`, " & vbCrLf
                    strSql = strSql & "              `nf`.`grupo`, " & vbCrLf
                    strSql = strSql & "              MID(`nf`.`ta`, 3, 2) IN ('AL', 'A3') AS `livre`, " & vbCrLf
                    strSql = strSql & "              'CBS' AS `tipo`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0802020038') AS `aliquota_distribuidora`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0802020039') AS `base_calculo_distribuidora`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0802020040')  AS `valor_distribuidora`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000') AS `aliquota_ccee`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000') AS `base_calculo_ccee`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0000000000') AS `valor_ccee`, " & vbCrLf
                    strSql = strSql & "              REPLACE(CAST(SUBSTRING_INDEX(SUBSTRING_INDEX(`itensserv`, '0601010004', -1), ';', 1) AS CHAR(11)), '?0$', '') AS `mes_ano_referencia`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0601010005') AS `preco_medio`, " & vbCrLf
                    strSql = strSql & "              `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0601010006') AS `consumo_medido`, " & vbCrLf
                    strSql = strSql & "			     `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0601010001') AS `valor`, " & vbCrLf
                    ' CBS prints under the same nonzero-rate rule as IBS.
                    strSql = strSql & "              IF(`" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0802020038') <> 0, 1, 0) AS `imprime` " & vbCrLf
                    strSql = strSql & "       FROM `" & gstrDBFatwin & "`.`" & tabela_consulta & "` `nf` " & vbCrLf
                    strSql = strSql & "       LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
                    strSql = strSql & where_clause & vbCrLf
                    strSql = strSql & "       ) AS `tributos` " & vbCrLf
                    ' Only flagged tax rows reach the report.
                    strSql = strSql & " WHERE `imprime`= 1 " & vbCrLf

                    entidade_BD.QUERY_NAME = strSql
                    tabela = repositorio_BD.Consultar2(entidade_BD)

                    tabela_dataset.Tables.Add(tabela)

                    ' The report binds this table under the same name as the Case.
                    tabela_dataset.Tables(0).TableName = "dt_Demonstrativo_Tributos"

                    strSql = ""
                    strSql = strSql & " SELECT `nf`.`numnf`, " & vbCrLf
                    strSql = strSql & "        `nf`.`anomes_fat`, " & vbCrLf
                    strSql = strSql & "        `nf`.`codclas`, " & vbCrLf
                    ' Unlike the other lookups, BUSCAVALORITEM is called here without the schema
                    ' prefix, so it resolves in the connection's default database.
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`BUSCAVALORITEM`(`nf`.`itensserv`, '9090000001'), 2), ',', ',,'), '.', ','), ',,', '.') AS `PIS-PASEP`, " & vbCrLf
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`BUSCAVALORITEM`(`nf`.`itensserv`, '9090000002'), 2), ',', ',,'), '.', ','), ',,', '.') AS `COFINS`, " & vbCrLf
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`BUSCAVALORITEM`(`nf`.`itensserv`, '9090000003'), 2), ',', ',,'), '.', ','), ',,', '.') AS `CSLL`, " & vbCrLf
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`BUSCAVALORITEM`(`nf`.`itensserv`, '9090000004'), 2), ',', ',,'), '.', ','), ',,', '.') AS `IRPJ` " & vbCrLf
                    strSql = strSql & " FROM `" & gstrDBFatwin & "`.`" & tabela_consulta & "` `nf` " & vbCrLf
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
                    strSql = strSql & where_clause & vbCrLf

                    entidade_BD.QUERY_NAME = strSql
                    tabela = repositorio_BD.Consultar2(entidade_BD)

                    tabela_dataset.Tables.Add(tabela)

                    ' Second table of the tax DataSet.
                    tabela_dataset.Tables(1).TableName = "dt_Retencao_Tributos"

                ' Identification block: generation group, consumer id, route, tariff subgroup and
                ' class, subclass, amount, due date, month and billed consumption.
                Case "dt_Identificacao_Consumidor"

                    strSql = ""
                    strSql = strSql & " SELECT `nf`.`numnf`, " & vbCrLf
                    strSql = strSql & "        `nf`.`anomes_fat`, " & vbCrLf
                    strSql = strSql & "        `nf`.`grupo`, " & vbCrLf
                    ' Maps the item value to a label: 0 gives '', 1 gives 'GD I', 2 gives 'GD II',
                    ' and any other value gives 'GD III'.
                    strSql = strSql & "        IF(`" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0315010090') = 0, '', IF(`" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0315010090') = 1, 'GD I', IF(`" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0315010090') = 2, 'GD II', 'GD III'))) AS `grupoGD`, " & vbCrLf
                    strSql = strSql & "        CONCAT(`nf`.`zona`, '.', `nf`.`livro`, '.', `nf`.`conta`) AS `identificacao_consumidor`, " & vbCrLf
                    strSql = strSql & "        `nf`.`rota` AS `rota_sequencia`, " & vbCrLf
                    strSql = strSql & "        CASE " & vbCrLf
                    ' The 'A3' check comes first, so those bills never reach the group A branch
                    ' below.
                    strSql = strSql & " 		   WHEN MID(`nf`.`ta`, 3, 2) = 'A3' THEN 'A3 - Livre AZUL (69)' " & vbCrLf
                    ' For group A, character 4 of ta selects the modality: A, V, L, S or 4, with
                    ' '' for anything else. The free-market 'L' case adds green or blue and, when
                    ' flagged, partially captive. Micro-generation appends ' (Geração
                    ' Distribuída)'.
                    strSql = strSql & " 		   WHEN `nf`.`grupo` = 'A'          THEN CONCAT('A4 - ', IF(MID(`nf`.`ta`, 4, 1) = 'A', 'Horosazonal Azul', IF(MID(`nf`.`ta`, 4, 1) = 'V', 'Horosazonal Verde', IF(MID(`nf`.`ta`, 4, 1) = 'L', CONCAT('Livre ', IF(`nf`.`livre_verde` = 1, 'Verde', 'Azul'), IF(`nf`.`parcialmente_cativo` = 1, ' - Parcialmente Cativo', '')), IF(MID(`nf`.`ta`, 4, 1) = 'S', 'Suprimento', IF(MID(`nf`.`ta`, 4, 1) = '4', 'Convencional', ''))))), IF(`nf`.`micro_geracao` = 1, ' (Geração Distribuída)', '')) " & vbCrLf
                    ' For group B, the label starts with characters 3–4 of ta. The class comes
                    ' from the first digit of codclas, compared as text, so '1'–'3' give
                    ' 'Industrial'.
                    strSql = strSql & "            WHEN `nf`.`grupo` = 'B'          THEN CONCAT(CONVERT(MID(`nf`.`ta`, 3, 2), CHAR(2)), ' - ', CASE WHEN LEFT(`nf`.`codclas`, 1) < '4' THEN 'Industrial' " & vbCrLf
                    strSql = strSql & "                                                                                                    WHEN LEFT(`nf`.`codclas`, 1) = '4' THEN 'Comercial' " & vbCrLf
                    strSql = strSql & "                                                                                                    WHEN LEFT(`nf`.`codclas`, 1) = '5' THEN 'Rural' " & vbCrLf
                    ' '6401' is tested before the general '6' rule. Moving it below that rule
                    ' would label public lighting as 'Poder Público'.
                    strSql = strSql & "                                                                                                    WHEN      `nf`.`codclas`  = '6401' THEN 'Iluminação Pública' " & vbCrLf
                    strSql = strSql & "                                                                                                    WHEN LEFT(`nf`.`codclas`, 1) = '6' THEN 'Poder Público' " & vbCrLf
                    strSql = strSql & "                                                                                                    WHEN LEFT(`nf`.`codclas`, 1) = '7' THEN 'Serviço Público' " & vbCrLf
                    strSql = strSql & "                                                                                                    WHEN LEFT(`nf`.`codclas`, 1) = '8' THEN 'Consumo Próprio' " & vbCrLf
                    strSql = strSql & "																			                           WHEN LEFT(`nf`.`codclas`, 1) = '9' THEN 'Residencial'" & vbCrLf
                    ' Suffixes are added for micro-generation and the white tariff. A class digit
                    ' not listed above makes the CASE NULL, and CONCAT then returns NULL for the
                    ' whole label.
                    strSql = strSql & "                                                                                               END, IF(`nf`.`micro_geracao` = 1, ' (Geração Distribuída)', ''), IF(`nf`.`tarifa_branca` = 1, ' (Horária Branca)', ''))" & vbCrLf
                    strSql = strSql & "            ELSE '' " & vbCrLf
                    strSql = strSql & "        END AS `subgrupo_modalidade_classe`, " & vbCrLf
                    strSql = strSql & "        `classe`.`descricao` AS `subclasse_consumo`, " & vbCrLf
                    strSql = strSql & "        `nf`.`banident` AS `domicilio_bancario`, " & vbCrLf
                    ' The amount to pay uses valortot in Brazilian notation. For example, 1234.5
                    ' becomes '1.234,50'.
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(`valortot`, 2), ',', ',,'), '.', ','), ',,', '.') AS `valor_pagar`, " & vbCrLf
                    strSql = strSql & "        DATE_FORMAT(STR_TO_DATE(`datavenc`, '%Y-%m-%d'), '%d/%m/%Y') AS `data_vencimento`, " & vbCrLf
                    ' 202405 becomes '05/2024'.
                    strSql = strSql & "        DATE_FORMAT(STR_TO_DATE(`anomes_fat`, '%Y%m'), '%m/%Y') AS `mes_ano_faturamento`, " & vbCrLf
                    ' Billed consumption depends on the bill type. Group A sums four items and
                    ' subtracts two. White-tariff group B sums three items. Every other bill uses
                    ' a single item.
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(REPLACE(FORMAT(CASE WHEN `nf`.`grupo` = 'A' THEN `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010010') + `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010011') + `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302020060') + `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302020061') - `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302012020') - `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302012027')" & vbCrLf
                    strSql = strSql & "                                                    WHEN `nf`.`grupo` = 'B'  AND `nf`.`tarifa_branca`         = 1 THEN `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010190') + `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010290') + `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '0302010390')" & vbCrLf
                    strSql = strSql & "                                                    WHEN `nf`.`grupo` = 'B'  AND `nf`.`irrigacao_aquicultura` = 1 THEN `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '030201009')" & vbCrLf
                    strSql = strSql & "                                            ELSE `" & gstrDBFatwin & "`.`BUSCAVALORITEM`(`nf`.`itensserv`, '030201009') " & vbCrLf
                    ' Formatted with no decimals. A tiny negative result that rounds to '-0'
                    ' becomes '0'.
                    strSql = strSql & "                                       END, 0), ',', ',,'), '.', ','), ',,', '.'), '-0', '0') AS `consumo_faturado`, " & vbCrLf
                    strSql = strSql & "        `codclas`, " & vbCrLf
                    ' An empty string replaces a missing id_aneel_m.
                    strSql = strSql & "        IFNULL(`uc_faturamento`.`id_aneel_m` , '') AS `id_aneel`" & vbCrLf
                    strSql = strSql & " FROM `" & gstrDBFatwin & "`.`" & tabela_consulta & "` `nf` " & vbCrLf
                    ' Classes starting with '9' or '55' match their full code. Other classes match
                    ' the first two digits plus '00', so '4120' looks up '4100'.
                    strSql = strSql & " LEFT JOIN  `" & gstrDBFatwin & "`.`classe` ON IF(LEFT(`nf`.`codclas`, 1) = '9' OR LEFT(`nf`.`codclas`, 2) = '55', `nf`.`codclas`, CONCAT(SUBSTRING(`nf`.`codclas`, 1, 2), '00')) = `classe`.`codigo`" & vbCrLf
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
                    strSql = strSql & where_clause

                ' Reminder data: the notice linked to this bill and the number of other open bills
                ' for the same unit.
                Case "dt_Reaviso_Fatura"

                    strSql = ""
                    strSql = strSql & " SELECT `nf`.`numnf`, " & vbCrLf
                    strSql = strSql & "        `nf`.`anomes_fat`, " & vbCrLf
                    ' When there is no notice row, the number becomes 0 and the month becomes ''.
                    strSql = strSql & "        COALESCE(`concorte`.`numnf`, 0)  AS `fatura_reaviso`, " & vbCrLf
                    strSql = strSql & "        COALESCE(`concorte`.`mesano`, '') AS `mes_ano_fatura_reaviso`, " & vbCrLf
                    ' An empty fallback makes STR_TO_DATE return NULL, so the due date is NULL
                    ' when there is no notice.
                    strSql = strSql & "        DATE_FORMAT(STR_TO_DATE(COALESCE(`nf_reaviso`.`datavenc`, ''), '%Y-%m-%d'), '%d/%m/%Y') AS `vencimento_fatura_reaviso`, " & vbCrLf
                    ' The notice value uses the same Brazilian formatting as the other amounts.
                    strSql = strSql & "        REPLACE(REPLACE(REPLACE(FORMAT(COALESCE(`nf_reaviso`.`valortot`, ''), 2), ',', ',,'), '.', ','), ',,', '.') AS `valor_fatura_reaviso`, " & vbCrLf
                    ' Counts the unit's bills with an empty flgst whose number and month both
                    ' differ from this bill.
                    strSql = strSql & "        (SELECT COUNT(`numnf`) FROM  `" & gstrDBFatwin & "`.`nf` `nf_aux` WHERE `nf_aux`.`cons_id` = `nf`.`cons_id` AND `nf_aux`.`unid_id` = `nf`.`unid_id` AND `nf_aux`.`flgst` = '' AND (`nf_aux`.`numnf` <> `nf`.`numnf` AND `nf_aux`.`anomes_fat` <> `nf`.`anomes_fat`)) AS `pendentes`" & vbCrLf
                    strSql = strSql & " FROM `" & gstrDBFatwin & "`.`" & tabela_consulta & "` `nf` " & vbCrLf
                    ' concorte is matched by the billed number and month; nf_reaviso then supplies
                    ' the notice bill's due date and value.
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`concorte` ON `concorte`.`fat_numnf` = `nf`.`numnf` AND `concorte`.`fat_anomes_fat` = `nf`.`anomes_fat` " & vbCrLf
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`nf` `nf_reaviso` ON `concorte`.`numnf` = `nf_reaviso`.`numnf` AND `concorte`.`mesano` = `nf_reaviso`.`mesano` " & vbCrLf
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
                    strSql = strSql & where_clause


                ' Back page: the delivery address block, route, sequence, meter number and due
                ' date.
                Case "dt_Verso_Fatura"

                    strSql = ""
                    strSql = strSql & " SELECT `nf`.`numnf`, " & vbCrLf
                    strSql = strSql & " 		`nf`.`anomes_fat`, " & vbCrLf
                    strSql = strSql & "        `consum`.`nome`, " & vbCrLf
                    strSql = strSql & "        CONCAT(`nf`.`zona`, '.',  `nf`.`livro`, '.', `nf`.`conta`) AS zlc, " & vbCrLf
                    ' Uses the delivery address columns, with 'S/N' for a missing number and ' - '
                    ' only when a complement exists.
                    strSql = strSql & "        CONCAT(`uc_faturamento`.`end_entrega`, ', ', COALESCE(`uc_faturamento`.`num_entrega`, 'S/N'), IF(`uc_faturamento`.`compl_entrega` IS NULL, '', ' - '), COALESCE(`uc_faturamento`.`compl_entrega`, ''), '.') AS `endereco`,  " & vbCrLf
                    ' A CEP without a dash gets one after five characters, so '12345678' becomes
                    ' '12345-678'. A CEP that already has a dash is kept as stored.
                    strSql = strSql & "        IF(`uc_faturamento`.`cep_entrega` LIKE '%-%', `uc_faturamento`.`cep_entrega`, CONCAT(LEFT(`uc_faturamento`.`cep_entrega`, 5), '-', RIGHT(`uc_faturamento`.`cep_entrega`, 3))) AS `cep`, " & vbCrLf
                    strSql = strSql & "        CONCAT(`uc_faturamento`.`bai_entrega`, ' - ', `uc_faturamento`.`cid_entrega`, ' - ', `uc_faturamento`.`uf_entrega`, '.') AS `bairro_cidade_estado`, " & vbCrLf
                    strSql = strSql & "        LPAD(`nf`.`rota`, LENGTH(`nf`.`rota`), '0') AS `rota`, " & vbCrLf
                    strSql = strSql & "        LPAD(`uc_faturamento`.`sequencia`, LENGTH(`uc_faturamento`.`sequencia`), '0') AS `sequencia`, " & vbCrLf
                    ' A missing meter number prints as ''.
                    strSql = strSql & "        COALESCE(`nf`.`num_med`, '') AS `medidor`, " & vbCrLf
                    strSql = strSql & "        DATE_FORMAT(STR_TO_DATE(COALESCE(`nf`.`datavenc`, ''), '%Y-%m-%d'), '%d/%m/%Y') AS `data_vencimento` " & vbCrLf
                    strSql = strSql & " FROM `" & gstrDBFatwin & "`.`" & tabela_consulta & "` `nf` " & vbCrLf
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
                    strSql = strSql & " LEFT JOIN `" & gstrDBFatwin & "`.`consum` ON `nf`.`cons_id` = `consum`.`consreg` " & vbCrLf
                    strSql = strSql & where_clause

                ' Any other name leaves the query text empty.
                Case Else

                    strSql = ""

            End Select

            ' The four names that built their own DataSet skip this step. Every other Case runs
            ' its text here and wraps the result in a one-table DataSet.
            If table_name <> "dt_Dados_Faturamento" And table_name <> "dt_Dados_Tecnicos" And table_name <> "dt_Fatura_Padrao" And table_name <> "dt_Demonstrativo_Tributos" Then
                entidade_BD.QUERY_NAME = strSql
                tabela = repositorio_BD.Consultar2(entidade_BD)

                tabela_dataset = New DataSet()
                tabela_dataset.Tables.Add(tabela)
                ' The single table takes the Case name, which is the name its subreport binds to.
                tabela_dataset.Tables(0).TableName = table_name
            End If

            ' Returns the DataSet built either inside the Case or by the shared step.
            Return tabela_dataset

        Catch ex As Exception

            ' Environment.UserInteractive keeps a service or other non-interactive host from
            ' blocking on a dialog.
            If Environment.UserInteractive Then MessageBox.Show("Ocorreu o Erro:    " & Err.Description & " - Rotina: lprint", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Throw with no argument rethrows the same exception and keeps its stack trace for the
            ' calling print method.
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Draws an Interleaved 2 of 5 barcode at 1030 by 400 pixels and returns it as BMP bytes.
    ''' Garbage collection is forced before and after, and on error the user sees a message box and
    ''' the function returns Nothing.
    ''' </summary>
    Function GeraCodigoBarras(ByVal linha_digitavel As String) As Byte()

        Try
            ' Collect and WaitForPendingFinalizers release earlier unreferenced bitmaps before a
            ' new one is allocated.
            GC.Collect()
            GC.WaitForPendingFinalizers()

            Dim linha As String
            Dim bt As Byte()
            Dim b As Barcode
            Dim img As Bitmap
            Using ms As New MemoryStream()
                linha = linha_digitavel
                b = New Barcode()
                img = New Bitmap(1030, 400)
                Using grafico = Graphics.FromImage(img)
                    grafico.Clear(Color.White)
                End Using

                ' Interleaved 2 of 5 encodes digits in pairs, so the input is expected to be an
                ' even-length string of digits. Any exception raised here goes to the catch.
                img = b.Encode(TYPE.Interleaved2of5, linha, 1030, 400)
                ' Saved as BMP into the memory stream.
                img.Save(ms, System.Drawing.Imaging.ImageFormat.Bmp)
                bt = ms.GetBuffer()
            End Using

            ' The encoder and bitmap are disposed after the stream closes. The byte array was
            ' already taken from the stream.
            b.Dispose()
            b = Nothing

            img.Dispose()
            img = Nothing

            GC.Collect()
            GC.WaitForPendingFinalizers()

            Return bt
        Catch ex As Exception

            ' Error path: a message box, then the function ends without a value, which returns
            ' Nothing to the caller.
            MessageBox.Show("Ocorreu o Erro:    " & Err.Description & " - Rotina: GeraCodigoBarras", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Used by the boleto loop. It encodes the barcode text as Interleaved 2 of 5 at 1030 by 400
    ''' pixels and returns PNG bytes, with Using blocks releasing the encoder, the image and the
    ''' stream. Null or empty text returns Nothing without drawing.
    ''' </summary>
    Function GeraCodigoBarrasNovo(ByVal linha_digitavel As String) As Byte()
        Try
            ' An empty barcode gives Nothing, which leaves the row's image column empty.
            If String.IsNullOrEmpty(linha_digitavel) Then
                Return Nothing
            End If

            ' Usa using para garantir liberação de recursos
            Using gerador As New Barcode()
                Using img As Image = gerador.Encode(TYPE.Interleaved2of5, linha_digitavel, 1030, 400)
                    Using ms As New MemoryStream()
                        ' PNG is smaller than BMP for this two-colour image.
                        img.Save(ms, System.Drawing.Imaging.ImageFormat.Png)
                        ' ToArray copies only the bytes written, not the stream's spare capacity.
                        Return ms.ToArray()
                    End Using
                End Using
            End Using

        Catch ex As Exception
            ' The message box appears even in a non-interactive session. Afterwards the row simply
            ' gets no image.
            MessageBox.Show("Erro ao gerar código de barras: " & ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds a Pix QR code image using four size settings read through GetConfig, converted to
    ''' Int32. The logo comes from CaminhoLogomarcaEmpresa, which receives the configured logo path,
    ''' the logo bytes, two resize settings and the machine name. Blank Pix text gives Nothing, and
    ''' errors show a message box and return Nothing.
    ''' </summary>
    Function GeraImagemPix(ByVal pix_leitura As String, ByVal imagem_logo As Byte()) As Byte()

        Try
            Dim linha As String = pix_leitura
            Dim regra_qrcode As BLL.RegraNegocio.regraNegocioQRCODE = Nothing
            regra_qrcode = New BLL.RegraNegocio.regraNegocioQRCODE
            GC.Collect()
            GC.WaitForPendingFinalizers()

            Dim bt As Byte()

            ' Only a non-blank Pix text produces an image; whitespace counts as blank.
            If Not String.IsNullOrWhiteSpace(pix_leitura) Then

                ' Convert.ToInt32 throws if a size setting is not numeric, which leads to the
                ' catch. The QR size settings and the logo size settings are read separately.
                bt = BLL.RegraNegocio.regraNegocioQRCODE.GerarQRCode(Convert.ToInt32(GetConfig("resize.image.qrcode.pix.width", Nothing, Nothing, "")), Convert.ToInt32(GetConfig("resize.image.qrcode.pix.height", Nothing, Nothing, "")), linha, regra_qrcode.CaminhoLogomarcaEmpresa(Convert.ToString(GetConfig("CAMINHO.LOGOMARCA.EMPRESA", Nothing, Nothing, "")), imagem_logo, Convert.ToInt32(GetConfig("resize.image.pix.width", Nothing, Nothing, "")), Convert.ToInt32(GetConfig("resize.image.pix.height", Nothing, Nothing, "")), System.Environment.MachineName))

            Else

                bt = Nothing

            End If

            GC.Collect()
            GC.WaitForPendingFinalizers()

            Return bt
        Catch ex As Exception

            ' The function then ends without a value, so the caller receives Nothing.
            MessageBox.Show("Ocorreu o Erro:    " & Err.Description & " - Rotina: GeraImagemPix", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Used by the boleto loop. It returns the Pix QR image with the company logo embedded, sized
    ''' by the two QR size settings. The settings are passed to GerarQRCodePix exactly as GetConfig
    ''' returns them, with no conversion here.
    ''' </summary>
    Function GeraImagemPixNovo(ByVal pix_leitura As String, ByVal imagem_logo As Byte()) As Byte()
        Try
            ' Blank Pix text returns Nothing, so bills without Pix get no QR image.
            If String.IsNullOrWhiteSpace(pix_leitura) Then
                Return Nothing
            End If

            ' Método direto: gera QRCode com logo (full com logo)
            Return BLL.RegraNegocio.regraNegocioQRCODE.GerarQRCodePix(
                GetConfig("resize.image.qrcode.pix.width", Nothing, Nothing, ""),
                GetConfig("resize.image.qrcode.pix.height", Nothing, Nothing, ""),
                pix_leitura,
                imagem_logo
            )

        Catch ex As Exception
            ' The message box is shown regardless of interactivity. Nothing is returned so the
            ' loop can continue with the next row.
            MessageBox.Show("Erro ao gerar QRCode PIX: " & ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function


End Class
