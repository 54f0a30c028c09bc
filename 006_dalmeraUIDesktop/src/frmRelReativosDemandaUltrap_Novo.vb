' Builds a report of reactive, demand and overrun totals per consumer class for one reference
' month, and shows it in the shared report viewer. A click on btnImprimir opens a progress form
' that runs ProcessarDados. ProcessarDados queries the database through repBD and stores the
' result in the field dt. When the progress form closes, its FormClosed handler either builds the
' report from dt or warns that nothing was found. GeraRelatorio binds a copy of dt to the main
' report and the company header from BuscarDadosEmpresa to its subreport, and both queries reuse
' objBD, whose QUERY_NAME each query overwrites before Consultar2.
Imports dalmera.BLL

Public Class frmRelReativosDemandaUltrap_Novo
    Public objBD As New ENTIDADE.entidadeAtualizaBancoDados
    Public repBD As New BLL.Repositorio.repositorioAtualizaBancoDados

    ''' <summary>
    ''' Result of the last ProcessarDados run; it stays Nothing until the first query and is read by
    ''' the FormClosed handler and by GeraRelatorio.
    ''' </summary>
    Private dt As DataTable

    Private Sub ProcessarDados()
        Dim data As DateTime = dtpDe.Value
        ' Only the year and month of dtpDe reach the query: yyyyMM gives four year digits followed
        ' by two month digits, so any day within the same month yields the same filter value.
        Dim mesanoRefFormatted As String = data.ToString("yyyyMM") ' Variável para a data de referência formatada

        ' QUERY dos reativos
        Dim query As String = ""
        query = query & "SELECT " & vbNewLine
        ' The first matching WHEN gives the class label. Within 4000-4999 the text prefix test
        ' sends 4200-4299 and 4300-4399 to their own service labels, and the rest of that range
        ' becomes Comercial. A code outside every listed range, such as 6000 or 9102, falls to the
        ' ELSE label.
        query = query & "    CASE" & vbNewLine
        query = query & "        WHEN `codclas` BETWEEN 0 AND 3999 THEN 'Industrial'" & vbNewLine
        query = query & "        WHEN `codclas` BETWEEN 4000 AND 4999 THEN" & vbNewLine
        query = query & "            CASE WHEN CAST(`codclas` AS CHAR) LIKE '42%' THEN 'Serviço de Transporte'" & vbNewLine
        query = query & "                 WHEN CAST(`codclas` AS CHAR) LIKE '43%' THEN 'Serviço de Comunicação'" & vbNewLine
        query = query & "                 ELSE 'Comercial'" & vbNewLine
        query = query & "            END" & vbNewLine
        query = query & "        WHEN `codclas` BETWEEN 6400 AND 6499 THEN 'Iluminação Pública'" & vbNewLine
        query = query & "        WHEN (`codclas` BETWEEN 7100 AND 7199) OR (`codclas` BETWEEN 7200 AND 7299) OR (`codclas` BETWEEN 7300 AND 7999) THEN 'Serviço Público'" & vbNewLine
        query = query & "        WHEN `codclas` BETWEEN 8000 AND 8999 THEN 'Consumo Próprio'" & vbNewLine
        query = query & "        WHEN `codclas` = 9101 THEN 'Residencial Normal'" & vbNewLine
        query = query & "        WHEN `codclas` = 9104 THEN 'Residencial Baixa Renda (246)'" & vbNewLine
        query = query & "        WHEN `codclas` = 9105 THEN 'Residencial Baixa Renda (485)'" & vbNewLine
        query = query & "        WHEN `codclas` = 9106 THEN 'Residencial Baixa Renda (694)'" & vbNewLine
        query = query & "        WHEN `codclas` BETWEEN 5000 AND 5999 THEN 'Rural'" & vbNewLine
        query = query & "        WHEN `codclas` BETWEEN 6100 AND 6199 THEN 'Poder Público Municipal'" & vbNewLine
        query = query & "        WHEN `codclas` BETWEEN 6200 AND 6299 THEN 'Poder Público Estadual'" & vbNewLine
        query = query & "        WHEN `codclas` BETWEEN 6300 AND 6399 THEN 'Poder Público Federal'" & vbNewLine
        query = query & "        ELSE '16 - Indefinido'" & vbNewLine
        query = query & "    END AS `Classe`," & vbNewLine
        ' Each item value is wrapped in IFNULL because in SQL adding NULL makes the whole sum
        ' NULL. With it, an invoice missing one item still counts its other items, e.g. 5 + NULL
        ' becomes 5 + 0 = 5. Each class sum is rounded to two decimals.
        query = query & "    ROUND(SUM(IFNULL(`BUSCAVALORITEM`(`itensserv`, '0302020013'), 0)), 2) AS `Consumo_Ponta`," & vbNewLine
        query = query & "    ROUND(SUM(IFNULL(`BUSCAVALORITEM`(`itensserv`, '0302020014'), 0) + IFNULL(`BUSCAVALORITEM`(`itensserv`, '0302020012'), 0)), 2) AS `Consumo_Fora_Ponta`," & vbNewLine
        query = query & "    ROUND(SUM(IFNULL(`BUSCAVALORITEM`(`itensserv`, '0302020027'), 0)), 2) AS `Demanda_Ponta`," & vbNewLine
        query = query & "    ROUND(SUM(IFNULL(`BUSCAVALORITEM`(`itensserv`, '0302020028'), 0) + IFNULL(`BUSCAVALORITEM`(`itensserv`, '0302020031'), 0)), 2) AS `Demanda_Fora_Ponta`," & vbNewLine
        ' Adds the same six items as the four columns above, so Total_Reativos equals their
        ' unrounded sum, rounded once at the end.
        query = query & "    ROUND(SUM(" & vbNewLine
        query = query & "        IFNULL(`BUSCAVALORITEM`(`itensserv`, '0302020013'), 0) + " & vbNewLine
        query = query & "        IFNULL(`BUSCAVALORITEM`(`itensserv`, '0302020014'), 0) + " & vbNewLine
        query = query & "        IFNULL(`BUSCAVALORITEM`(`itensserv`, '0302020012'), 0) + " & vbNewLine
        query = query & "        IFNULL(`BUSCAVALORITEM`(`itensserv`, '0302020027'), 0) + " & vbNewLine
        query = query & "        IFNULL(`BUSCAVALORITEM`(`itensserv`, '0302020028'), 0) + " & vbNewLine
        query = query & "        IFNULL(`BUSCAVALORITEM`(`itensserv`, '0302020031'), 0)" & vbNewLine
        query = query & "    ), 2) AS `Total_Reativos`," & vbNewLine
        query = query & "    ROUND(SUM(IFNULL(`BUSCAVALORITEM`(`itensserv`, '0302010022'), 0)), 2) AS `Ultrapassagem_Ponta`," & vbNewLine
        query = query & "    ROUND(SUM(IFNULL(`BUSCAVALORITEM`(`itensserv`, '0302010026'), 0) + IFNULL(`BUSCAVALORITEM`(`itensserv`, '0302010018'), 0)), 2) AS `Ultrapassagem_Fora_Ponta`," & vbNewLine
        ' Adds the same three items as the two overrun columns above, so Total_Demanda equals
        ' their unrounded sum, rounded once.
        query = query & "    ROUND(SUM(" & vbNewLine
        query = query & "        IFNULL(`BUSCAVALORITEM`(`itensserv`, '0302010022'), 0) + " & vbNewLine
        query = query & "        IFNULL(`BUSCAVALORITEM`(`itensserv`, '0302010026'), 0) + " & vbNewLine
        query = query & "        IFNULL(`BUSCAVALORITEM`(`itensserv`, '0302010018'), 0)" & vbNewLine
        query = query & "    ), 2) AS `Total_Demanda`" & vbNewLine
        query = query & "FROM `fatf_pritavex`.`nf`" & vbNewLine
        query = query & "WHERE `mesano_ref` = '" & mesanoRefFormatted & "'" & vbNewLine
        ' Grouping by the Classe alias yields one row per label; a class with no invoices in the
        ' month produces no row at all.
        query = query & "GROUP BY `Classe`" & vbNewLine
        query = query & "ORDER BY `Classe`;"

        objBD.QUERY_NAME = query
        dt = repBD.Consultar2(objBD)
    End Sub

    Public Sub GeraRelatorio()
        Try
            Dim ds As New DataSet
            ' A DataTable can belong to only one DataSet, so a copy is added, leaving dt
            ' unattached for a later run.
            ds.Tables.Add(dt.Copy)
            ds.Tables(0).TableName = "rel_reativos"

            Dim rpt As New rptRelReativosDemandaUltrap_Novo
            rpt.SetDataSource(ds)
            ' The header subreport gets the company data fetched anew on each call, wrapped in a
            ' DataSet under the table name dt_Empresa.
            rpt.Subreports("subreport_cabecalho").SetDataSource(Retorna_DataSet(BuscarDadosEmpresa, "dt_Empresa"))

            frmViewRelatorios.rpt = rpt
            frmViewRelatorios.CRViewer.Zoom(100)
            frmViewRelatorios.Text = "Relatório de Reativos"
            ' ShowDialog blocks until the viewer is closed, so the report is closed and disposed
            ' only after the user is done with it.
            frmViewRelatorios.ShowDialog()

            rpt.Close()
            rpt.Dispose()
            GC.Collect()

        Catch ex As Exception
            ' A failure while building or showing the report is shown with the routine name
            ' instead of propagating to the FormClosed handler.
            MessageBox.Show("Ocorreu o Erro: " & ex.Message & " - Rotina: GeraRelatorio", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Hands ProcessarDados to a modal progress form as a delegate; the report step is triggered by
    ''' that form's FormClosed event.
    ''' </summary>
    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        ' Cria um objeto para reportar o progresso
        Dim progress As New ReportaProgresso()

        ' Cria uma instância do formulário de barra de progresso
        Dim frmBarraProgresso As New FrmBarraProgressoGenerica(Sub() Me.ProcessarDados())

        ' Define a mensagem a ser exibida na barra de progresso (pode ser uma mensagem padrão ou personalizada)
        frmBarraProgresso.pMensagem = "Processando os dados do período informado ..."
        frmBarraProgresso.Label2.Text = "Processando os dados do período informado ..."

        ' Adiciona um manipulador de eventos para o evento FormClosed
        AddHandler frmBarraProgresso.FormClosed, AddressOf frmBarraProgresso_FormClosed

        ' Exibir a barra de progresso
        frmBarraProgresso.ShowDialog()
    End Sub

    ''' <summary>
    ''' An empty table or a dt never filled leads to the information message instead of an empty
    ''' report.
    ''' </summary>
    Private Sub frmBarraProgresso_FormClosed(sender As Object, e As FormClosedEventArgs)
        ' Remove o manipulador de eventos para evitar múltiplos disparos
        RemoveHandler CType(sender, Form).FormClosed, AddressOf frmBarraProgresso_FormClosed

        ' Quando o formulário de barra de progresso for fechado, continue o processo
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
            ' Se há dados, gera o relatório
            GeraRelatorio()
        Else
            ' Se não há dados, exibe uma mensagem de aviso
            MessageBox.Show("Nenhum dado encontrado para os parâmetros fornecidos!", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Wraps a copy of the given table in a new DataSet under nometabela; the parameter dt hides
    ''' the field of the same name. Copying keeps the caller's table outside the new DataSet, and a
    ''' Nothing table makes Copy throw.
    ''' </summary>
    Private Function Retorna_DataSet(ByVal dt As DataTable, ByVal nometabela As String) As DataSet
        Dim ds As New DataSet()
        Dim auxdt As DataTable = dt.Copy

        ds.Tables.Add(auxdt)
        ds.Tables(0).TableName = nometabela
        Return ds
    End Function

    Private Function BuscarDadosEmpresa() As DataTable
        Dim query = ""
        query = ""
        query = query & " SELECT `empresa`.`nome`, " & vbNewLine
        query = query & "        `configuracoes`.`valor` AS `sigla`, " & vbNewLine
        query = query & "        `empresa`.`endereco`, " & vbNewLine
        query = query & "        CONCAT(`bairro`, ' - ', `municipio`, ' - ', `uf`) AS `bairro_cidade_estado`, " & vbNewLine
        query = query & "        `cep`, " & vbNewLine
        query = query & "        `cnpj`, " & vbNewLine
        query = query & "        `insc` AS `ie`, " & vbNewLine
        query = query & "        `fone` AS `telefone`, " & vbNewLine
        query = query & "        `fone2` AS `telefone_0800`, " & vbNewLine
        query = query & "        `website` AS `site`, " & vbNewLine
        query = query & "        '' AS `email`, " & vbNewLine
        query = query & "        `logotipo` AS `logo` " & vbNewLine
        query = query & " FROM `empresa` "
        ' The join condition tests only configuracoes.nome, so each empresa row is paired with
        ' every configuracoes row named empresa.sigla. With no such row, the empresa row is still
        ' returned with a null sigla; with several, it repeats.
        query = query & " LEFT JOIN `configuracoes` ON `configuracoes`.`nome` = 'empresa.sigla'"

        ' Overwrites objBD.QUERY_NAME. This is called from GeraRelatorio, after ProcessarDados has
        ' already fetched dt, so the reactive result is not affected.
        objBD.QUERY_NAME = query
        Dim dt As DataTable = repBD.Consultar2(objBD)

        Return dt
    End Function
End Class
