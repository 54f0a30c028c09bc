' Builds a withheld-tax report (PIS, COFINS, CSLL, IRPJ) for a payment-date range and shows it in
' a Crystal Reports viewer. The print button validates the dates and hands ProcessarDados as an
' action to a generic progress form. ProcessarDados leaves its query result in the shared field
' dt. When the progress form closes, its FormClosed handler checks dt and calls GeraRelatorio,
' which binds dt and the company header rows from BuscarDadosEmpresa to the report. Both queries
' go through the same objBD instance by overwriting its QUERY_NAME.
Imports CrystalDecisions.CrystalReports.Engine
Public Class frmRelRetencoes
    Public objBD As New ENTIDADE.entidadeAtualizaBancoDados
    Public repBD As New BLL.Repositorio.repositorioAtualizaBancoDados
    Public dtpDataDe As DateTime
    Public dtpDataAte As DateTime
    ''' <summary>
    ''' Shared result: filled by ProcessarDados, then read by the FormClosed handler and
    ''' GeraRelatorio.
    ''' </summary>
    Public dt As New DataTable

    Private Sub frmRelRetencoes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call CenterFormByOwner(Me, Me.Owner)
    End Sub

    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        dtpDataDe = dtpDe.Value
        dtpDataAte = dtpAte.Value

        ' The comparison includes the pickers' time of day, while the query later uses only the
        ' date part. Equal dates pass.
        If dtpDataAte < dtpDataDe Then
            MessageBox.Show("O período ""De"" não pode ser maior que o período ""Até""", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Dim objReportaProgresso As New ReportaProgresso()

            Dim acao As System.Action = AddressOf Me.ProcessarDados

            Dim frmBarraProgresso As New FrmBarraProgressoGenerica(acao)

            frmBarraProgresso.pMensagem = "Processando os dados do período informado ..."

            frmBarraProgresso.Label2.Text = "Processando os dados do período informado ..."

            ' Registered before ShowDialog so that report generation runs only after the progress
            ' form has closed. The handler unregisters itself.
            AddHandler frmBarraProgresso.FormClosed, AddressOf frmBarraProgresso_FormClosed

            frmBarraProgresso.ShowDialog()

        End If
    End Sub

    Private Sub ProcessarDados()
        Dim strSql As String = ""
        ' The yyyy-MM-dd strings go straight into a BETWEEN, which includes both end days.
        Dim strPeriodoDe As String = Format(dtpDe.Value, "yyyy-MM-dd")
        Dim strPeriodoAte As String = Format(dtpAte.Value, "yyyy-MM-dd")

        ' Doubled braces in the interpolated string become single braces in SQL. Only an exact
        ' 14-digit value is reformatted, e.g. 12345678000190 becomes 12.345.678/0001-90. Any other
        ' length fails the anchored pattern and is returned unchanged.
        strSql += $" SELECT CONCAT(REGEXP_REPLACE(`consum`.`cpf_cnpj`,  '^([0-9]{{2}})([0-9]{{3}})([0-9]{{3}})([0-9]{{4}})([0-9]{{2}})$', '\\1.\\2.\\3/\\4-\\5'), ' - ', `consum`.`nome`) AS `consumidor`, " & vbNewLine

        ' Grouped, MAX picks the latest billing month (yyyymm) in the group. Ungrouped, the empty
        ' prefix leaves a plain parenthesised column, giving one row per nf. The value is shown as
        ' MM/yyyy.
        strSql += $"        DATE_FORMAT(STR_TO_DATE({If(chkAgrupar.Checked, "MAX", "")}(`nf`.`anomes_fat`), '%Y%m'), '%m/%Y') AS `faturamento`, " & vbNewLine

        ' Each tax column adds two item codes read by BUSCAVALORITEM. It is wrapped in SUM only
        ' when grouping, using the same empty-prefix trick as the line above.
        strSql += $"        {If(chkAgrupar.Checked, "SUM", "")}(CAST(BUSCAVALORITEM(`nf`.`itensserv`, '9090000001') + BUSCAVALORITEM(`nf`.`itensserv`, '9090000008') AS DECIMAL(10, 2))) AS `pis`, " & vbNewLine

        strSql += $"        {If(chkAgrupar.Checked, "SUM", "")}(CAST(BUSCAVALORITEM(`nf`.`itensserv`, '9090000002') + BUSCAVALORITEM(`nf`.`itensserv`, '9090000007') AS DECIMAL(10, 2))) AS `cofins`, " & vbNewLine

        strSql += $"        {If(chkAgrupar.Checked, "SUM", "")}(CAST(BUSCAVALORITEM(`nf`.`itensserv`, '9090000003') + BUSCAVALORITEM(`nf`.`itensserv`, '9090000006') AS DECIMAL(10, 2))) AS `csll`, " & vbNewLine

        ' IRPJ adds a third item code on top of the usual pair.
        strSql += $"        {If(chkAgrupar.Checked, "SUM", "")}(CAST(BUSCAVALORITEM(`nf`.`itensserv`, '9090000004') + BUSCAVALORITEM(`nf`.`itensserv`, '9090000005') + BUSCAVALORITEM(itensserv, '9070000100') AS DECIMAL(10, 2))) AS `irpj`, " & vbNewLine

        strSql += "        `nf`.`grupo` AS `grupo`, " & vbNewLine

        strSql += "        DATE_FORMAT(STR_TO_DATE(`nf`.`datapag`, '%Y-%m-%d'), '%m/%Y') AS `mesPagamento` " & vbNewLine

        strSql += " FROM `nf` " & vbNewLine

        strSql += " LEFT JOIN `consum` ON `nf`.`cons_id` = `consum`.`consreg` " & vbNewLine

        strSql += $" WHERE `datapag` BETWEEN '{strPeriodoDe}' AND '{strPeriodoAte}' " & vbNewLine

        strSql += "   AND CAST(BUSCAVALORITEM(`nf`.`itensserv`, '909000000') + BUSCAVALORITEM(`nf`.`itensserv`, '9070000100') AS DECIMAL(10, 2)) <> 0 " & vbNewLine

        ' Groups by the select aliases, which MySQL accepts. Ungrouped, only a blank is appended
        ' before ORDER BY.
        strSql += $" {If(chkAgrupar.Checked, $"GROUP BY `mesPagamento`, `grupo`, `consumidor` {vbNewLine}", "")}"

        strSql += " ORDER BY `mesPagamento`, `grupo`; "

        objBD.QUERY_NAME = strSql

        ' The result is kept in the field, not returned, because the FormClosed handler reads it
        ' after the dialog ends.
        dt = repBD.Consultar2(objBD)
    End Sub

    Private Sub frmBarraProgresso_FormClosed(sender As Object, e As FormClosedEventArgs)

        RemoveHandler CType(sender, Form).FormClosed, AddressOf frmBarraProgresso_FormClosed

        ' An empty or Nothing result shows an information message instead of an empty report.
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
            GeraRelatorio()
        Else
            MessageBox.Show("Nenhum dado encontrado para os parâmetros fornecidos!", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Public Sub GeraRelatorio()
        Dim rptRelatorio As ReportDocument = Nothing
        Try

            Dim dsrRelatorio As New DataSet

            dsrRelatorio.Tables.Add(dt)

            ' The report's data source expects the table name rel_retencoes. The main report and
            ' subreport_totais both read this same DataSet.
            dsrRelatorio.Tables(0).TableName = "rel_retencoes"

            rptRelatorio = New rptRetencoes

            rptRelatorio.SetDataSource(dsrRelatorio)

            ' The header subreport gets a copy of the company rows, in a table named dt_Empresa.
            rptRelatorio.Subreports("subreport_cabecalho").SetDataSource(Retorna_DataSet(BuscarDadosEmpresa, "dt_Empresa"))

            rptRelatorio.Subreports("subreport_totais").SetDataSource(dsrRelatorio)

            rptRelatorio.SetParameterValue("DataInicio", dtpDe.Value.ToString("dd/MM/yyyy").ToString)

            rptRelatorio.SetParameterValue("DataFim", dtpAte.Value.ToString("dd/MM/yyyy").ToString)

            ' Tells the report which layout applies: S for the summed rows, N for one row per
            ' invoice.
            rptRelatorio.SetParameterValue("Agrupado", If(chkAgrupar.Checked, "S", "N"))

            'mostra na tela  
            frmViewRelatorios.rpt = rptRelatorio
            frmViewRelatorios.CRViewer.Zoom(100)

            frmViewRelatorios.Text = "Relatório de Retenções"

            frmViewRelatorios.ShowDialog()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & ex.Message & " - Rotina: GeraRelatorio", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs after the viewer dialog returns or after an error, releasing the report
            ' engine's resources either way.
            If rptRelatorio IsNot Nothing Then
                rptRelatorio.Close()
                rptRelatorio.Dispose()
            End If
            GC.Collect()
        End Try
    End Sub

    Private Function Retorna_DataSet(ByVal dt As DataTable, ByVal nometabela As String) As DataSet
        Dim ds As New DataSet()
        Dim _dt As DataTable

        ' Copies the table so the DataTable returned by the caller is not itself attached to the
        ' new DataSet.
        _dt = dt.Copy

        ds.Tables.Add(_dt)

        ds.Tables(0).TableName = nometabela

        Return ds
    End Function

    Private Function BuscarDadosEmpresa() As DataTable
        Dim strSql As String = ""

        strSql = ""

        strSql += " SELECT `empresa`.`nome`, " & vbNewLine

        strSql += "        `configuracoes`.`valor` AS `sigla`, " & vbNewLine

        strSql += "        `empresa`.`endereco`, " & vbNewLine

        strSql += "        CONCAT(`bairro`, ' - ', `municipio`, ' - ', `uf`) AS `bairro_cidade_estado`, " & vbNewLine

        strSql += "        `cep`, " & vbNewLine

        strSql += "        `cnpj`, " & vbNewLine

        strSql += "        `insc` AS `ie`, " & vbNewLine

        strSql += "        `fone` AS `telefone`, " & vbNewLine

        strSql += "        `fone2` AS `telefone_0800`, " & vbNewLine

        strSql += "        `website` AS `site`, " & vbNewLine

        strSql += "        '' AS `email`, " & vbNewLine

        strSql += "        `logotipo` AS `logo` " & vbNewLine

        strSql += " FROM `empresa` "

        ' The join condition refers only to the setting's name, so every empresa row is paired
        ' with the empresa.sigla row.
        strSql += " LEFT JOIN `configuracoes` ON `configuracoes`.`nome` = 'empresa.sigla'"

        objBD.QUERY_NAME = strSql

        Dim dt As DataTable

        dt = repBD.Consultar2(objBD)

        Return dt
    End Function

End Class
