' Builds one of three billing reports (receipts in a period, consumers open at a month's close, or
' PCLD) by filling per-machine MySQL work tables from billing data and sending grouped queries
' over them to a Crystal Reports document. Load reads relatorio, so the caller must set it before
' the form loads, and reshapes the period controls to match. The print button captures the dates
' and the group filter, names the work tables and runs ProcessarDados inside a progress dialog.
' When that dialog closes, the main table is counted and GeraRelatorio runs only if it holds rows.
' Closing the form drops the work tables.
Imports dalmera.ENTIDADE
Imports dalmera.BLL.Repositorio
Imports CrystalDecisions.CrystalReports.Engine

Public Class frmRecebimentos98Abertos96
    ''' <summary>
    ''' objBD carries the SQL text in QUERY_NAME and repBD runs it. Every query in the form goes
    ''' through this one pair, so each step overwrites QUERY_NAME before its call.
    ''' </summary>
    Public objBD As New entidadeAtualizaBancoDados
    Public repBD As New repositorioAtualizaBancoDados
    ''' <summary>
    ''' Copied from the pickers in btnImprimir_Click. They are only meaningful after that handler
    ''' has run.
    ''' </summary>
    Public dtpDataDe As Date
    Public dtpDataAte As Date
    ''' <summary>
    ''' Derived from dtpDataAte alone. lasstDay is the cut-off date in the Aberto and PCLD filters;
    ''' firstDay is computed but not read by the queries shown here.
    ''' </summary>
    Dim firstDay As Date
    Dim lasstDay As Date
    ''' <summary>
    ''' Holds a ready-made SQL list such as "'A', 'B'". It is pasted directly inside IN (...).
    ''' </summary>
    Public filtro_grupos As String
    ''' <summary>
    ''' Appended after each generated SELECT in GetGroupedDataSet and GetGroupedDataSetItens. It
    ''' stays empty here, so it adds only a blank line.
    ''' </summary>
    Dim filtroImpressao As String = ""

    ''' <summary>
    ''' The default "98" is replaced in Load by "98", "96" or "pcld", which then becomes part of
    ''' every work table name.
    ''' </summary>
    Dim table_aux As String = "98"
    Dim table_name As String = ""
    Dim table_name_aux As String = ""
    Dim table_name_itens As String = ""

    'Tabelas para acelerar o processamento dos dados:
    Dim table_aux1 As String = "rel_98"
    ''' <summary>
    ''' Load overwrites both defaults with names that end in the machine name. They are only created
    ''' when chkNotTemporary is unchecked.
    ''' </summary>
    Dim table_aux2 As String = "rel_98_itens"

    ''' <summary>
    ''' Load and every query builder branch on this value, so it must be set before the form is
    ''' shown.
    ''' </summary>
    Public relatorio As tipoRelatorio = tipoRelatorio.Recebimentos

    Private Sub frmRecebimentos98Abertos96_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The option to keep permanent tables is offered only to the SUPORTE and ADMIN logins. For
        ' everyone else it stays unchecked, and the work tables are created as TEMPORARY.
        chkNotTemporary.Visible = {"SUPORTE", "ADMIN"}.Contains(vUsuario.LOGIN.ToUpper)

        Dim text_cabecalho As String = ""
        ' Comparisons with 0 rely on Recebimentos being the first enum member. Any other value
        ' that is not Aberto falls through to the PCLD title.
        text_cabecalho = If(relatorio = 0, "Relatório de Recebimentos no Periodo - 9.8", If(relatorio = tipoRelatorio.Aberto, "Consumidores em Aberto no Fechamento - 9.6", "Provisão de Créditos de Liquidação Duvidosa - PCLD"))

        ' For example, Aberto gives "96", so table_aux1 becomes rel_96_ followed by the machine
        ' name.
        table_aux = If(relatorio = 0, "98", If(relatorio = tipoRelatorio.Aberto, "96", "pcld"))

        ' The machine name is added so that two workstations sharing the database do not overwrite
        ' each other's tables.
        table_aux1 = $"rel_{table_aux}_{Environment.MachineName}"
        table_aux2 = $"rel_{table_aux}_itens_{Environment.MachineName}"

        Me.Text = text_cabecalho
        Me.lblHeader.Text = If(relatorio = 0, "Recebimentos", If(relatorio = tipoRelatorio.Aberto, "Em Aberto", "PCLD/PDD"))

        ' Only the receipts report keeps a real From/To range. The other two use a single month,
        ' so the From controls are hidden.
        Me.grpPeriodo.Text = If(relatorio = 0, Me.grpPeriodo.Text, "Mês/Ano")
        Me.lblDe.Visible = relatorio = tipoRelatorio.Recebimentos
        Me.dtpDe.Visible = relatorio = tipoRelatorio.Recebimentos
        Me.lblAte.Visible = relatorio = tipoRelatorio.Recebimentos
        ' Percent sizing with zero width in the block below collapses the first three columns of
        ' the layout.
        Me.tlp_MesAno.ColumnStyles(0).SizeType = If(relatorio = 0, SizeType.AutoSize, SizeType.Percent)
        Me.tlp_MesAno.ColumnStyles(1).SizeType = If(relatorio = 0, SizeType.AutoSize, SizeType.Percent)
        Me.tlp_MesAno.ColumnStyles(2).SizeType = If(relatorio = 0, SizeType.AutoSize, SizeType.Percent)
        ' For the month-based reports, both pickers show only MM/yyyy with a spin control, and the
        ' form is locked to a small fixed size.
        If Not relatorio = 0 Then
            Me.tlp_MesAno.ColumnStyles(0).Width = 0
            Me.tlp_MesAno.ColumnStyles(1).Width = 0
            Me.tlp_MesAno.ColumnStyles(2).Width = 0

            dtpDe.ShowUpDown = True
            dtpDe.Format = DateTimePickerFormat.Custom
            dtpDe.CustomFormat = "MM/yyyy"
            dtpDe.Width = 70

            dtpAte.ShowUpDown = True
            dtpAte.Format = DateTimePickerFormat.Custom
            dtpAte.CustomFormat = "MM/yyyy"
            dtpAte.Width = 70

            grpPeriodo.MaximumSize = New Size(80, 50)
            grpPeriodo.MinimumSize = New Size(80, 50)
            grpPeriodo.Size = New Size(80, 50)
            Me.MaximumSize = New Size(400, 230)
            Me.MinimumSize = New Size(400, 230)
            Me.Size = New Size(430, 230)
        End If
        ' Centring happens after the resizing so that it uses the final size.
        CenterFormByOwner(Me, Me.Owner)
    End Sub

    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        ' The month reports use only the To picker, so From is forced to the same value. This
        ' makes the range check below always pass for them.
        If Not relatorio = 0 Then dtpDe.Value = dtpAte.Value
        dtpDataDe = dtpDe.Value
        dtpDataAte = dtpAte.Value

        'OBTEM O VALOR DA FITRAGEM DE GRUPOS
        filtro_grupos = If(rdbGrupoAB.Checked, "'A', 'B'", If(rdbGrupoA.Checked, "'A'", "'B'"))

        ' For example, a To date in 03/2024 gives "01/03/2024". lasstDay uses the day that
        ' UltimoDiaMes returns for that month and year. Both strings are turned into Date by
        ' implicit conversion under the current culture.
        firstDay = $"01/{dtpDataAte.ToString("MM/yyyy")}"
        lasstDay = $"{UltimoDiaMes(dtpDataAte.Month, dtpDataAte.Year)}/{dtpDataAte.ToString("MM/yyyy")}"
        ' Nothing has been created yet at this point, so leaving here skips the progress dialog
        ' and its FormClosed handler.
        If dtpDataAte < dtpDataDe Then
            MessageBox.Show("O periodo ""De"" não pode ser maior que o periodo ""Até""", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' For example, on machine PC01 with relatorio Aberto, the names become
        ' rel_faturamento_96_PC01, rel_faturamento_96_aux_PC01 and rel_faturamento_96_itens_PC01.
        ' The names are fixed here, before processing, because ProcessarDados, the row count and
        ' GeraRelatorio all read them.
        table_name = $"rel_faturamento_{table_aux}_{Environment.MachineName}"
        table_name_aux = $"rel_faturamento_{table_aux}_aux_{Environment.MachineName}"
        table_name_itens = $"rel_faturamento_{table_aux}_itens_{Environment.MachineName}"

        Dim repBarraProgresso As New ReportaProgresso
        Dim operacao1 As Action = Sub()
                                      ProcessarDados()
                                  End Sub

        ' The progress dialog receives ProcessarDados as its operation. Because ShowDialog blocks,
        ' report generation is chained through FormClosed rather than written after this call.
        Dim frmProgressoGenerica As New FrmBarraProgressoGenerica(operacao1)
        frmProgressoGenerica.pMensagem = "Processando os dados do período informado ..."
        frmProgressoGenerica.Label2.Text = "Processando os dados do período informado ..."

        ' Counting the rows and building the report happen only after the dialog closes, which is
        ' the point where the tables are filled.
        AddHandler frmProgressoGenerica.FormClosed, AddressOf frmBarraProgresso_FormClosed
        frmProgressoGenerica.ShowDialog()

    End Sub

    Private Sub frmBarraProgresso_FormClosed(sender As Object, e As FormClosedEventArgs)
        ' The handler detaches itself, so the closing of this dialog instance cannot trigger the
        ' report a second time.
        RemoveHandler CType(sender, Form).FormClosed, AddressOf frmBarraProgresso_FormClosed

        ' Only the main table is checked. An empty result ends the flow with a message, and no
        ' report is built.
        objBD.QUERY_NAME = $"SELECT COUNT(*) AS `qtd` FROM `{table_name}`;"
        Dim dt_contador As DataTable = repBD.Consultar2(objBD)
        ' COUNT(*) always returns exactly one row, so Rows(0) exists whenever the query succeeds.
        If Convert.ToInt32(dt_contador.Rows(0)("qtd")) > 0 Then
            GeraRelatorio()
        Else
            MessageBox.Show("Nenhum dado encontrado para os parametros fornecidos!", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub ProcessarDados()
        ' The order matters: both steps reuse table_name_aux as scratch space, and each drops it
        ' before it finishes.
        PopulaDados()
        PopulaDadosItens()
    End Sub

    Private Sub PopulaDados()
        Dim sql_exec As String = ""
        Dim dt_aux As DataTable

        Dim sql_campos As String = ""
        Dim sql_where As String = ""
        Dim sql_filtros As String = ""

        ' The drop-and-create prefix is handed to RetornaSQLFaturamento together with the filter.
        ' The whole result runs as one batch that rebuilds table_name.
        sql_campos &= $" DROP TABLE IF EXISTS `{table_name}`; " & vbCrLf
        sql_campos &= $" CREATE {If(chkNotTemporary.Checked, "", "TEMPORARY")} TABLE `{table_name}` AS " & vbCrLf

        'CRITÉRIO DE DATAS
        Select Case relatorio
            ' Every enum member opens the filter with WHERE. The group filter added below starts
            ' with AND and depends on that WHERE being present.
            Case tipoRelatorio.Recebimentos
                ' BETWEEN is inclusive, so payments dated on either picker date are counted, for
                ' example from 2024-03-01 through 2024-03-31.
                sql_where &= $" WHERE (`flgst` = 'P' AND `datapag` BETWEEN '{dtpDataDe.ToString("yyyy-MM-dd")}' AND '{dtpDataAte.ToString("yyyy-MM-dd")}') " & vbCrLf
            Case tipoRelatorio.Aberto
                ' Aberto keeps bills issued up to the chosen month that were unpaid at its last
                ' day. For 03/2024, that means anomes_fat <= '202403' and either datapag after
                ' lasstDay or the zero date.
                sql_where &= $" WHERE `anomes_fat` <= '{dtpDataAte.ToString("yyyyMM")}' " & vbCrLf
                sql_where &= $"   AND (`datapag` > '{lasstDay.ToString("yyyy-MM-dd")}' OR `datapag` = '0000-00-00') " & vbCrLf
                ' Cancelled bills still count as open if the cancellation falls in a later month
                ' than the one chosen.
                sql_where &= $"   AND (`flgst` <> 'C' OR (`flgst` = 'C' AND `anomes_cancelamento` > '{dtpDataAte.ToString("yyyyMM")}'))  " & vbCrLf
            Case tipoRelatorio.PCLD
                ' PCLD considers bills due by lasstDay that were unpaid at that date, excluding
                ' 'R' and excluding 'C' unless datast is after the cut-off.
                sql_where &= $" WHERE `datavenc` <= '{lasstDay.ToString("yyyy-MM-dd")}'  " & vbCrLf
                sql_where &= $"   AND (`datapag` = '0000-00-00' OR `datapag` = '1900-01-01' OR `datapag` > '{lasstDay.ToString("yyyy-MM-dd")}')  " & vbCrLf
                sql_where &= $"   AND (`flgst` NOT IN('C','R') OR (`flgst` = 'C' AND `datast` > '{lasstDay.ToString("yyyy-MM-dd")}'))  " & vbCrLf
                ' The CASE takes the first matching branch. For example, a codclas starting with 4
                ' qualifies only when more than 180 days passed from datavenc to lasstDay, while
                ' one starting with 9 needs more than 90.
                sql_where &= $"   AND DATEDIFF('{lasstDay.ToString("yyyy-MM-dd")}', `datavenc`) > CASE WHEN LEFT(`codclas`, 1) IN (0, 1, 2, 3) THEN 360 -- INDUSTRIAL " & vbCrLf
                sql_where &= "                                                 WHEN LEFT(`codclas`, 1) IN (4)          THEN 180 -- COMERCIAL " & vbCrLf
                sql_where &= "                                                 WHEN LEFT(`codclas`, 1) IN (5)          THEN 360 -- RURAL " & vbCrLf
                ' The four-character 6401 test comes before the single-digit 6 test, so those
                ' codes are caught first. Both branches give 360.
                sql_where &= "                                                 WHEN LEFT(`codclas`, 4) IN (6401)       THEN 360 -- ILUMINAÇÃO PÚBLICA " & vbCrLf
                sql_where &= "                                                 WHEN LEFT(`codclas`, 1) IN (6)          THEN 360 -- PODER PUBLICO " & vbCrLf
                sql_where &= "                                                 WHEN LEFT(`codclas`, 1) IN (7)          THEN 360 -- SERVIÇO PÚBLICO " & vbCrLf
                sql_where &= "                                                 WHEN LEFT(`codclas`, 1) IN (8)          THEN 360 -- CONSUMO PRÓPRIO " & vbCrLf
                sql_where &= "                                                 WHEN LEFT(`codclas`, 1) IN (9)          THEN 90  -- RESIDENCIAL " & vbCrLf
                sql_where &= "                                                 ELSE 360 " & vbCrLf
                sql_where &= " 						   END " & vbCrLf
        End Select
        'FILTROS
        sql_filtros &= $"        AND `grupo` IN ({filtro_grupos}) " & vbCrLf


        objBD.QUERY_NAME = ""
        ' For example, with rdbGrupoA checked, the filter text is WHERE … AND `grupo` IN ('A').
        objBD.QUERY_NAME &= RetornaSQLFaturamento("nf", sql_where & sql_filtros, sql_campos, False, True, True) & vbCrLf

        repBD.Execute2(objBD)

        'contar os elementos da tabela para saber se os grupos devem ser todos separados.
        sql_exec = $"SELECT COUNT(DISTINCT `grupo`) AS `grupo`, COUNT(DISTINCT `associado`) AS `associado`,  COUNT(DISTINCT `anomes_fat`) AS `anomes_fat` FROM `{table_name}`;"

        ' The three distinct counts decide which extra total rows are needed. One row is always
        ' returned even when the table is empty, in which case all counts are 0 and nothing is
        ' added.
        objBD.QUERY_NAME = sql_exec
        dt_aux = repBD.Consultar2(objBD)

        If dt_aux.Rows.Count > 0 Then
            Dim grupo As Integer = Convert.ToInt32(dt_aux.Rows(0)("grupo"))
            Dim associado As Integer = Convert.ToInt32(dt_aux.Rows(0)("associado"))
            Dim anomes_fat As Integer = Convert.ToInt32(dt_aux.Rows(0)("anomes_fat"))


            ' When more than one group is present, a copy of every row is appended with grupo
            ' '(Livre+A+B)'. This gives the report a combined group whose sums cover all groups.
            If grupo > 1 Then
                'MODIFICA A COLUNA GRUPO PARA TER TAMANHO 20
                sql_exec = ""
                ' The column is widened first so the 11-character label fits, since a column
                ' created with CREATE … AS takes its width from the source data.
                sql_exec &= $" ALTER TABLE `{table_name}` MODIFY COLUMN `grupo` VARCHAR(20); " & vbCrLf
                sql_exec &= $" DROP TABLE IF EXISTS `{table_name_aux}`; " & vbCrLf
                sql_exec &= $" CREATE {If(chkNotTemporary.Checked, "", "TEMPORARY")} TABLE `{table_name_aux}` AS SELECT * FROM `{table_name}`; " & vbCrLf
                sql_exec &= $" UPDATE `{table_name_aux}` SET `grupo` = '(Livre+A+B)'; " & vbCrLf
                ' Because the copy reads the whole table, the row count doubles. For example, 100
                ' rows become 200.
                sql_exec &= $" INSERT INTO `{table_name}` SELECT * FROM `{table_name_aux}`; " & vbCrLf
                sql_exec &= $" DROP TABLE IF EXISTS `{table_name_aux}`; " & vbCrLf
                objBD.QUERY_NAME = sql_exec
                repBD.Execute2(objBD)
            End If

            ' This block runs after the group block, so its copy also includes the '(Livre+A+B)'
            ' rows. That way each combination of totals exists, and 200 rows become 400 when there
            ' are two associado values.
            If associado > 1 Then
                sql_exec = ""
                sql_exec &= $" DROP TABLE IF EXISTS `{table_name_aux}`; " & vbCrLf
                sql_exec &= $" CREATE {If(chkNotTemporary.Checked, "", "TEMPORARY")} TABLE `{table_name_aux}` AS SELECT * FROM `{table_name}`; " & vbCrLf
                sql_exec &= $" UPDATE `{table_name_aux}` SET `associado` = 'T'; " & vbCrLf
                sql_exec &= $" INSERT INTO `{table_name}` SELECT * FROM `{table_name_aux}`; " & vbCrLf
                sql_exec &= $" DROP TABLE IF EXISTS `{table_name_aux}`; " & vbCrLf
                objBD.QUERY_NAME = sql_exec
                repBD.Execute2(objBD)
            End If

            ' Copies marked '999999' add an all-months total. The value sorts after any six-digit
            ' yyyyMM value in ORDER BY `anomes_fat`. If there are several months, 400 rows become
            ' 800.
            If anomes_fat > 1 Then
                sql_exec = ""
                sql_exec &= $" DROP TABLE IF EXISTS `{table_name_aux}`; " & vbCrLf
                sql_exec &= $" CREATE {If(chkNotTemporary.Checked, "", "TEMPORARY")} TABLE `{table_name_aux}` AS SELECT * FROM `{table_name}`; " & vbCrLf
                sql_exec &= $" UPDATE `{table_name_aux}` SET `anomes_fat` = '999999'; " & vbCrLf
                sql_exec &= $" INSERT INTO `{table_name}` SELECT * FROM `{table_name_aux}`; " & vbCrLf
                sql_exec &= $" DROP TABLE IF EXISTS `{table_name_aux}`; " & vbCrLf
                objBD.QUERY_NAME = sql_exec
                repBD.Execute2(objBD)
            End If
        End If

    End Sub

    Private Sub PopulaDadosItens()
        Dim sql_exec As String = ""
        Dim dt_aux As DataTable

        Dim sql_campos As String = ""
        Dim sql_where As String = ""
        Dim sql_filtros As String = ""

        ' This mirrors PopulaDados for the item-level table, using the same date and group
        ' filters, so that the items match the invoices in table_name.
        sql_campos &= $" DROP TABLE IF EXISTS `{table_name_itens}`; " & vbCrLf
        sql_campos &= $" CREATE {If(chkNotTemporary.Checked, "", "TEMPORARY")} TABLE `{table_name_itens}` AS " & vbCrLf

        'CRITÉRIO DE DATAS
        Select Case relatorio
            Case tipoRelatorio.Recebimentos
                sql_where &= $" WHERE (`flgst` = 'P' AND `datapag` BETWEEN '{dtpDataDe.ToString("yyyy-MM-dd")}' AND '{dtpDataAte.ToString("yyyy-MM-dd")}') " & vbCrLf
            Case tipoRelatorio.Aberto
                sql_where &= $" WHERE `anomes_fat` <= '{dtpDataAte.ToString("yyyyMM")}' " & vbCrLf
                sql_where &= $"   AND (`datapag` > '{lasstDay.ToString("yyyy-MM-dd")}' OR `datapag` = '0000-00-00') " & vbCrLf
                sql_where &= $"   AND (`flgst` <> 'C' OR (`flgst` = 'C' AND `anomes_cancelamento` > '{dtpDataAte.ToString("yyyyMM")}'))  " & vbCrLf
            Case tipoRelatorio.PCLD
                sql_where &= $" WHERE `datavenc` <= '{lasstDay.ToString("yyyy-MM-dd")}' " & vbCrLf
                sql_where &= $"   AND (`datapag` = '0000-00-00' OR `datapag` = '1900-01-01' OR `datapag` > '{lasstDay.ToString("yyyy-MM-dd")}') " & vbCrLf
                sql_where &= $"   AND (`flgst` NOT IN('C','R') OR (`flgst` = 'C' AND `datast` > '{lasstDay.ToString("yyyy-MM-dd")}')) " & vbCrLf
                sql_where &= $"   AND DATEDIFF('{lasstDay.ToString("yyyy-MM-dd")}', `datavenc`) > CASE WHEN LEFT(`codclas`, 1) IN (0, 1, 2, 3) THEN 360 -- INDUSTRIAL " & vbCrLf
                sql_where &= "                                                 WHEN LEFT(`codclas`, 1) IN (4)          THEN 180 -- COMERCIAL " & vbCrLf
                sql_where &= "                                                 WHEN LEFT(`codclas`, 1) IN (5)          THEN 360 -- RURAL " & vbCrLf
                sql_where &= "                                                 WHEN LEFT(`codclas`, 4) IN (6401)       THEN 360 -- ILUMINAÇÃO PÚBLICA " & vbCrLf
                sql_where &= "                                                 WHEN LEFT(`codclas`, 1) IN (6)          THEN 360 -- PODER PUBLICO " & vbCrLf
                sql_where &= "                                                 WHEN LEFT(`codclas`, 1) IN (7)          THEN 360 -- SERVIÇO PÚBLICO " & vbCrLf
                sql_where &= "                                                 WHEN LEFT(`codclas`, 1) IN (8)          THEN 360 -- CONSUMO PRÓPRIO " & vbCrLf
                sql_where &= "                                                 WHEN LEFT(`codclas`, 1) IN (9)          THEN 90  -- RESIDENCIAL " & vbCrLf
                sql_where &= "                                                 ELSE 360 " & vbCrLf
                sql_where &= " 						   END " & vbCrLf
        End Select
        'FILTROS
        sql_filtros &= $"        AND `grupo` IN ({filtro_grupos}) " & vbCrLf


        objBD.QUERY_NAME = ""
        ' RetornaSQLFaturamentoItens receives the same argument pattern as the invoice query
        ' above.
        objBD.QUERY_NAME &= RetornaSQLFaturamentoItens("nf", sql_where & sql_filtros, sql_campos, False, True, True) & vbCrLf

        repBD.Execute2(objBD)

        'contar os elementos da tabela para saber se os grupos devem ser todos separados.
        sql_exec = $"SELECT COUNT(DISTINCT `grupo`) AS `grupo`, COUNT(DISTINCT `associado`) AS `associado`, COUNT(DISTINCT `anomes_fat`) AS `anomes_fat` FROM `{table_name_itens}`;"

        objBD.QUERY_NAME = sql_exec
        dt_aux = repBD.Consultar2(objBD)

        ' The three total blocks below repeat the invoice logic on table_name_itens. They are
        ' applied in the same order, so the combined rows line up with those in the main table.
        If dt_aux.Rows.Count > 0 Then
            Dim grupo As Integer = Convert.ToInt32(dt_aux.Rows(0)("grupo"))
            Dim associado As Integer = Convert.ToInt32(dt_aux.Rows(0)("associado"))
            Dim anomes_fat As Integer = Convert.ToInt32(dt_aux.Rows(0)("anomes_fat"))


            If grupo > 1 Then
                'MODIFICA A COLUNA GRUPO PARA TER TAMANHO 20
                sql_exec = ""
                sql_exec &= $" ALTER TABLE `{table_name_itens}` MODIFY COLUMN `grupo` VARCHAR(20); " & vbCrLf
                sql_exec &= $" DROP TABLE IF EXISTS `{table_name_aux}`; " & vbCrLf
                sql_exec &= $" CREATE {If(chkNotTemporary.Checked, "", "TEMPORARY")} TABLE `{table_name_aux}` AS SELECT * FROM `{table_name_itens}`; " & vbCrLf
                sql_exec &= $" UPDATE `{table_name_aux}` SET `grupo` = '(Livre+A+B)'; " & vbCrLf
                sql_exec &= $" INSERT INTO `{table_name_itens}` SELECT * FROM `{table_name_aux}`; " & vbCrLf
                sql_exec &= $" DROP TABLE IF EXISTS `{table_name_aux}`; " & vbCrLf
                objBD.QUERY_NAME = sql_exec
                repBD.Execute2(objBD)
            End If

            If associado > 1 Then
                sql_exec = ""
                sql_exec &= $" DROP TABLE IF EXISTS `{table_name_aux}`; " & vbCrLf
                sql_exec &= $" CREATE {If(chkNotTemporary.Checked, "", "TEMPORARY")} TABLE `{table_name_aux}` AS SELECT * FROM `{table_name_itens}`; " & vbCrLf
                sql_exec &= $" UPDATE `{table_name_aux}` SET `associado` = 'T'; " & vbCrLf
                sql_exec &= $" INSERT INTO `{table_name_itens}` SELECT * FROM `{table_name_aux}`; " & vbCrLf
                sql_exec &= $" DROP TABLE IF EXISTS `{table_name_aux}`; " & vbCrLf
                objBD.QUERY_NAME = sql_exec
                repBD.Execute2(objBD)
            End If

            If anomes_fat > 1 Then
                sql_exec = ""
                sql_exec &= $" DROP TABLE IF EXISTS `{table_name_aux}`; " & vbCrLf
                sql_exec &= $" CREATE {If(chkNotTemporary.Checked, "", "TEMPORARY")} TABLE `{table_name_aux}` AS SELECT * FROM `{table_name_itens}`; " & vbCrLf
                sql_exec &= $" UPDATE `{table_name_aux}` SET `anomes_fat` = '999999'; " & vbCrLf
                sql_exec &= $" INSERT INTO `{table_name_itens}` SELECT * FROM `{table_name_aux}`; " & vbCrLf
                sql_exec &= $" DROP TABLE IF EXISTS `{table_name_aux}`; " & vbCrLf
                objBD.QUERY_NAME = sql_exec
                repBD.Execute2(objBD)
            End If
        End If

    End Sub

    ''' <summary>
    ''' The report is fed from two generated SELECT texts. tblConstsumo covers invoice rows and
    ''' tblConstsumoDescr covers item rows. Each subreport gets the invoice SELECT with a different
    ''' GROUP BY set, from the finest grouping down to month only.
    ''' </summary>
    Public Sub GeraRelatorio()
        Try
            Try
                Dim tblConstsumo As String
                Dim tblConstsumoDescr As String

                Dim sql_exec As String

                Dim CRReportDocument As New ReportDocument
                CRReportDocument = New rptFechamentoFaturamento911


                'SE O RELAOTÓRIO FOR TEMPORÁRIO, O SQL PARA RETORNAR OS DADOS PARA COMPOR AS COLUNAS BASEADAS NAS COLUNAS DA TABELA DE TRABALHO 
                If chkNotTemporary.Checked Then
                    ' With permanent tables, their columns can be read directly from
                    ' INFORMATION_SCHEMA.COLUMNS for the current database.
                    sql_exec = ""
                    ' GROUP_CONCAT lists every column in ordinal order. numnf becomes COUNT, any
                    ' column after position 38 becomes SUM, and the rest are kept as they are,
                    ' giving SELECT `a`, …, COUNT(`numnf`) AS `numnf`, SUM(`x`) AS `x` FROM the
                    ' table. The large group_concat_max_len keeps the list from being truncated.
                    tblConstsumo = GetValorTabela(sql_exec, "", "", "", "", $" SET SESSION group_concat_max_len = 18446744073709551615; SELECT CONCAT(' SELECT ',GROUP_CONCAT(CASE WHEN ORDINAL_POSITION > 38 OR COLUMN_NAME = 'numnf' THEN CONCAT(if(COLUMN_NAME = 'numnf', 'COUNT(`', 'SUM(`'), COLUMN_NAME, '`) AS `', COLUMN_NAME, '`') ELSE CONCAT('`', COLUMN_NAME, '`') END ORDER BY ORDINAL_POSITION SEPARATOR ', \r\n        '), ' \r\n FROM `{table_name}`') AS dynamic_query FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = '{table_name}' AND TABLE_SCHEMA = '{gstrDBFatwin}'; ").Replace("RN ", vbCrLf & " ")

                    sql_exec = ""
                    ' In the item list only item_valor is summed. Every other column becomes a
                    ' grouping or display field.
                    tblConstsumoDescr = GetValorTabela(sql_exec, "", "", "", "", $" SET SESSION group_concat_max_len = 18446744073709551615; SELECT CONCAT(' SELECT ', GROUP_CONCAT(CASE WHEN COLUMN_NAME = 'item_valor' THEN CONCAT('SUM(`', COLUMN_NAME, '`) AS `', COLUMN_NAME, '`') ELSE CONCAT('`', COLUMN_NAME, '`') END ORDER BY ORDINAL_POSITION SEPARATOR ', \r\n        '), ' \r\n FROM `{table_name_itens}`') AS dynamic_query FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = '{table_name_itens}' AND TABLE_SCHEMA = '{gstrDBFatwin}'; ").Replace("RN ", vbCrLf & " ")
                Else
                    sql_exec = ""
                    ' Temporary tables are not listed in INFORMATION_SCHEMA.COLUMNS, so a
                    ' permanent copy of the structure is made with LIKE and its columns are read
                    ' instead. The generated SELECT still reads FROM the work table.
                    tblConstsumo = GetValorTabela(sql_exec, "", "", "", "", $" SET SESSION group_concat_max_len = 18446744073709551615; DROP TABLE IF EXISTS `{table_aux1}`; CREATE TABLE `{table_aux1}` LIKE `{table_name}`; SELECT CONCAT(' SELECT ',GROUP_CONCAT(CASE WHEN ORDINAL_POSITION > 38 OR COLUMN_NAME = 'numnf' THEN CONCAT(if(COLUMN_NAME = 'numnf', 'COUNT(`', 'SUM(`'), COLUMN_NAME, '`) AS `', COLUMN_NAME, '`') ELSE CONCAT('`', COLUMN_NAME, '`') END ORDER BY ORDINAL_POSITION SEPARATOR ', \r\n        '), ' \r\n FROM `{table_name}`') AS dynamic_query FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = '{table_aux1}' AND TABLE_SCHEMA = '{gstrDBFatwin}'; ").Replace("RN ", vbCrLf & " ")


                    sql_exec = ""
                    ' The same technique is applied to the items table using table_aux2.
                    tblConstsumoDescr = GetValorTabela(sql_exec, "", "", "", "", $" SET SESSION group_concat_max_len = 18446744073709551615; DROP TABLE IF EXISTS `{table_aux2}`; CREATE TABLE `{table_aux2}` LIKE `{table_name_itens}`; SELECT CONCAT(' SELECT ', GROUP_CONCAT(CASE WHEN COLUMN_NAME = 'item_valor' THEN CONCAT('SUM(`', COLUMN_NAME, '`) AS `', COLUMN_NAME, '`') ELSE CONCAT('`', COLUMN_NAME, '`') END ORDER BY ORDINAL_POSITION SEPARATOR ', \r\n        '), ' \r\n FROM `{table_name_itens}`') AS dynamic_query FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = '{table_aux2}' AND TABLE_SCHEMA = '{gstrDBFatwin}'; ").Replace("RN ", vbCrLf & " ")
                End If
                ' The main report and subreport_nf and subreport_descricao group by all seven
                ' keys, so their rows are the finest level of detail.
                CRReportDocument.SetDataSource(GetGroupedDataSet(True, True, True, True, True, True, True, tblConstsumo))

                ' The company header comes from a separate query and is renamed to dt_Empresa for
                ' the header subreport.
                CRReportDocument.Subreports.Item("subreport_cabecalho").SetDataSource(Retorna_DataSet(BuscarDadosEmpresa, "dt_Empresa"))

                CRReportDocument.Subreports.Item("subreport_nf").SetDataSource(GetGroupedDataSet(True, True, True, True, True, True, True, tblConstsumo))
                CRReportDocument.Subreports.Item("subreport_descricao").SetDataSource(GetGroupedDataSet(True, True, True, True, True, True, True, tblConstsumo))
                ' Each subreport below removes one key from the end of the grouping. With
                ' descricao dropped, only subclass-modality groups that hold more than one
                ' descricao remain, because of the HAVING in GetGroupedDataSet.
                CRReportDocument.Subreports.Item("subreport_modalidade").SetDataSource(GetGroupedDataSet(True, True, True, True, True, True, False, tblConstsumo))
                ' Grouping stops at subclasse. The HAVING then keeps only subclasses with more
                ' than one modalidade.
                CRReportDocument.Subreports.Item("subreport_subclasse").SetDataSource(GetGroupedDataSet(True, True, True, True, True, False, False, tblConstsumo))
                CRReportDocument.Subreports.Item("subreport_classe").SetDataSource(GetGroupedDataSet(True, True, True, True, False, False, False, tblConstsumo))
                ' These coarser levels produce the group, associado and month subtotals. They also
                ' include the combined rows added in PopulaDados.
                CRReportDocument.Subreports.Item("subreport_grupo").SetDataSource(GetGroupedDataSet(True, True, True, False, False, False, False, tblConstsumo))

                ' The items subreport has its own fixed grouping inside GetGroupedDataSetItens.
                CRReportDocument.Subreports.Item("subreport_itens").SetDataSource(GetGroupedDataSetItens(tblConstsumoDescr))

                CRReportDocument.Subreports.Item("subreport_associado").SetDataSource(GetGroupedDataSet(True, True, False, False, False, False, False, tblConstsumo))
                CRReportDocument.Subreports.Item("subreport_anomes_fat").SetDataSource(GetGroupedDataSet(True, False, False, False, False, False, False, tblConstsumo))

                ' Receipts show full dates in the report header, while the month-based reports
                ' show MM/yyyy. For example, 31/03/2024 and 03/2024.
                Dim parametro_mesano As String = If(relatorio = 0, "dd/MM/yyyy", "MM/yyyy")
                CRReportDocument.SetParameterValue("MenorAnoMes", dtpDe.Value.ToString(parametro_mesano).ToString)
                CRReportDocument.SetParameterValue("MaiorAnoMes", dtpAte.Value.ToString(parametro_mesano).ToString)
                CRReportDocument.SetParameterValue("ImprimirTotGeral", False)
                CRReportDocument.SetParameterValue("ImprimirTotClasseGeral", True)

                ' Exactly one of these three flags is True, which lets the shared report layout
                ' tell the three report kinds apart.
                CRReportDocument.SetParameterValue("Recebimentos98", relatorio = tipoRelatorio.Recebimentos)
                CRReportDocument.SetParameterValue("EmAbertos96", relatorio = tipoRelatorio.Aberto)
                CRReportDocument.SetParameterValue("PCLD", relatorio = tipoRelatorio.PCLD)

                ' The shared viewer form is reused. Its rpt is replaced on every run, and
                ' ShowDialog blocks until the preview is closed.
                frmViewRelatorios.rpt = CRReportDocument
                frmViewRelatorios.CRViewer.Zoom(250)
                frmViewRelatorios.Text = Me.Text
                frmViewRelatorios.ShowDialog()

                GC.Collect()
            Catch ex As Exception
                MessageBox.Show(("Ocorreu o Erro: " & Err.Description & " - Rotina: ImprimirRelatorio") & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End Try
        Catch exception As Exception
            MessageBox.Show(("Ocorreu o Erro: " & Err.Description & " - Rotina: ImprimirRelatorio") & "", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub



    ''' <summary>
    ''' Appends filtroImpressao, a GROUP BY built from the flags that are True (in the order
    ''' anomes_fat through descricao) and a fixed ORDER BY to the generated SELECT. The rows are
    ''' then returned as a one-table DataSet. For example, (True, True, True, False, False, False,
    ''' False) gives GROUP BY `anomes_fat`, `associado`, `grupo`. At least one flag must be True, or
    ''' the GROUP BY clause is left empty.
    ''' </summary>
    Private Function GetGroupedDataSet(ByVal anomes_fat As Boolean, ByVal associado As Boolean, ByVal grupo As Boolean,
                                           ByVal classe As Boolean, ByVal subclasse As Boolean, ByVal modalidade As Boolean,
                                           ByVal descricao As Boolean, ByVal query As String) As DataSet

        Dim dtsTemp As New DataSet()
        Dim dt As DataTable
        Dim exec_sql As String = ""

        ' Lista para armazenar as colunas do GROUP BY
        Dim groupByColumns As New List(Of String)
        ' Adiciona as colunas ao GROUP BY conforme os parâmetros booleanos
        If anomes_fat Then groupByColumns.Add("`anomes_fat`")
        If associado Then groupByColumns.Add("`associado`")
        If grupo Then groupByColumns.Add("`grupo`")
        If classe Then groupByColumns.Add("`classe`")
        If subclasse Then groupByColumns.Add("`subclasse`")
        If modalidade Then groupByColumns.Add("`modalidade`")
        If descricao Then groupByColumns.Add("`descricao`")

        ' Monta a consulta SQL com o GROUP BY e ordenação
        exec_sql &= query & vbCrLf
        ' The generated SELECT ends with FROM and a table name. Any filter text has to be a
        ' complete clause that fits at that point, before GROUP BY.
        exec_sql &= filtroImpressao & vbCrLf
        exec_sql &= " GROUP BY " & String.Join(", ", groupByColumns) & vbCrLf
        ' The HAVING is added only for the modality level and the subclass level. Other levels
        ' keep every group.
        If Not descricao And modalidade Then
            'O relatório apresenta subclasses que são compostas por duas modalidades
            'Quando o relatório estiver agrupado por modalidade, é necessário que apenas as subclasses que possuem as duas modalidades apareçam
            'ou seja, maiores de 1 tarifas 
            exec_sql &= " HAVING COUNT( DISTINCT `descricao`) > 1 " & vbCrLf
        ElseIf Not descricao And Not modalidade And subclasse Then
            'O relatório apresenta subclasses que são compostas por duas modalidades
            'Quando o relatório estiver agrupado por subclasse, é necessário que apenas as subclasses que possuem as duas modalidades apareçam
            'ou seja, maiores de 1 tarifas 
            exec_sql &= " HAVING COUNT( DISTINCT `modalidade`) > 1 " & vbCrLf
        End If
        ' Custom ranks give associado 'S' before 'N' and anything else, such as 'T', last. For
        ' grupo the order is Livre, A, B, A+B, then any other value, so the '(Livre+A+B)' rows
        ' come last. MID takes two characters of `ta` starting at position 3.
        Dim sql As String = " ORDER BY `anomes_fat`, CASE WHEN `associado` = 'S' THEN 1 WHEN `associado` = 'N' THEN 2 ELSE 3 END, CASE WHEN `grupo` = 'Livre' THEN 1 WHEN `grupo` = 'A' THEN 2 WHEN `grupo` = 'B' THEN 3 WHEN `grupo` = 'A+B' THEN 4 ELSE 5 END, `classe` ASC, `subclasse` ASC, MID(`ta`, 3, 2) ASC, `modalidade` ASC, `descricao` ASC "
        exec_sql &= sql

        objBD.QUERY_NAME = exec_sql
        dt = repBD.Consultar2(objBD)

        dtsTemp.Tables.Add(dt)
        ' The table is renamed to rel_fechamento_faturamento_911, the name under which the report
        ' and its subreports receive it.
        dtsTemp.Tables.Item(0).TableName = "rel_fechamento_faturamento_911"

        GC.Collect()
        GC.WaitForPendingFinalizers()

        Return dtsTemp

    End Function

    ''' <summary>
    ''' The item query always groups by month, associado, group and item fields. The '999999', 'T'
    ''' and '(Livre+A+B)' rows therefore form their own subtotals, sorted as in GetGroupedDataSet.
    ''' </summary>
    Private Function GetGroupedDataSetItens(ByVal query As String) As DataSet

        Dim dtsTemp As New DataSet()
        Dim dt As DataTable
        Dim exec_sql As String = ""

        exec_sql &= query & vbCrLf
        exec_sql &= filtroImpressao & vbCrLf
        ' All three combined-row markers are part of this grouping, so totals never merge with
        ' real groups.
        exec_sql &= " GROUP BY `anomes_fat`, `associado`, `grupo`, `item_grupo`, `item_codigo`, `item_descricao` " & vbCrLf
        Dim sql As String = " ORDER BY `anomes_fat`, CASE WHEN `associado` = 'S' THEN 1 WHEN `associado` = 'N' THEN 2 ELSE 3 END, CASE WHEN `grupo` = 'Livre' THEN 1 WHEN `grupo` = 'A' THEN 2 WHEN `grupo` = 'B' THEN 3 WHEN `grupo` = 'A+B' THEN 4 ELSE 5 END, `item_grupo` ASC, `item_codigo` ASC, `item_descricao` ASC "
        exec_sql &= sql

        objBD.QUERY_NAME = exec_sql
        dt = repBD.Consultar2(objBD)

        dtsTemp.Tables.Add(dt)
        dtsTemp.Tables.Item(0).TableName = "rel_fechamento_faturamento_911_itens"

        GC.Collect()
        GC.WaitForPendingFinalizers()

        Return dtsTemp

    End Function

    ''' <summary>
    ''' Wraps a copy of the table so that renaming it does not touch the caller's DataTable. The new
    ''' name is the one the subreport binds to.
    ''' </summary>
    Private Function Retorna_DataSet(ByVal dt As DataTable, ByVal nometabela As String) As DataSet
        Dim dt_temp As New DataSet
        Dim dt_temp2 As DataTable = dt.Copy
        dt_temp.Tables.Add(dt_temp2)
        dt_temp.Tables.Item(0).TableName = nometabela
        Retorna_DataSet = dt_temp
    End Function

    ''' <summary>
    ''' Returns one row per empresa row, with the empresa.sigla setting joined as sigla and email
    ''' fixed to an empty string.
    ''' </summary>
    Private Function BuscarDadosEmpresa() As DataTable
        Dim dt As DataTable
        Dim sql As String = ""

        sql = ""
        sql &= " SELECT `empresa`.`nome`, " & vbCrLf
        sql &= "        `configuracoes`.`valor` AS `sigla`, " & vbCrLf
        sql &= "        `empresa`.`endereco`, " & vbCrLf
        sql &= "        CONCAT(`bairro`, ' - ', `municipio`, ' - ', `uf`) AS `bairro_cidade_estado`, " & vbCrLf
        sql &= "        `cep`, " & vbCrLf
        sql &= "        `cnpj`, " & vbCrLf
        sql &= "        `insc` AS `ie`, " & vbCrLf
        sql &= "        `fone` AS `telefone`, " & vbCrLf
        sql &= "        `fone2` AS `telefone_0800`, " & vbCrLf
        sql &= "        `website` AS `site`, " & vbCrLf
        sql &= "        '' AS `email`, " & vbCrLf

        sql &= "        `logotipo` AS `logo` " & vbCrLf
        sql &= " FROM `empresa` "
        ' The join condition tests only the configuration name. Every empresa row is paired with
        ' that setting, or with NULL when the setting is missing.
        sql &= " LEFT JOIN `configuracoes` ON `configuracoes`.`nome` = 'empresa.sigla'"
        objBD.QUERY_NAME = sql
        dt = repBD.Consultar2(objBD)
        Return dt
    End Function

    ''' <summary>
    ''' Drops the three work tables named in btnImprimir_Click. Temporary tables are dropped the
    ''' same way as permanent ones.
    ''' </summary>
    Private Sub frmRecebimentos98Abertos96_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        'LIMPEZA DE TABELAS
        Dim sql_exec As String = ""
        ' The empty Catch lets the form close even if the drops fail, for example when no report
        ' was run and the names are still empty.
        Try
            sql_exec = ""
            sql_exec &= $" DROP TABLE IF EXISTS `{table_name}`; " & vbCrLf
            sql_exec &= $" DROP TABLE IF EXISTS `{table_name_aux}`; " & vbCrLf
            sql_exec &= $" DROP TABLE IF EXISTS `{table_name_itens}`; " & vbCrLf
            objBD.QUERY_NAME = sql_exec
            repBD.Execute(objBD)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnExportar_Click(sender As Object, e As EventArgs) Handles btnExportar.Click

    End Sub

    ''' <summary>
    ''' The declaration order gives Recebimentos the value 0. The form compares relatorio with 0 in
    ''' several places, so Recebimentos must stay first.
    ''' </summary>
    Enum tipoRelatorio
        Recebimentos
        Aberto
        PCLD
    End Enum
End Class
