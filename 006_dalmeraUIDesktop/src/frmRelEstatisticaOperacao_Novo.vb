' Builds a statistics report of invoices ("nf" rows) for a chosen period, customer group,
' consumption measure and set of customer classes, then shows it in the shared report viewer. On
' load the form fills four combos from constant UNION ALL queries, lists the classes with every
' box checked and sets the period to the current month. Clicking print validates the inputs and
' runs ProcessarDados inside a progress dialog. The dialog's FormClosed handler then reads the
' shared dt field. If it holds rows, GeraRelatorio binds them to the report; otherwise it warns
' that nothing was found. MontaSQL turns the combo "Apoio" values and the checked classes into one
' SELECT.
Imports System.Windows.Forms

Public Class frmRelEstatisticaOperacao_Novo

    ''' <summary>
    ''' Carries the SQL text to the repository through QUERY_NAME. repBD then runs it in
    ''' ProcessarDados.
    ''' </summary>
    Public objBD As New ENTIDADE.entidadeAtualizaBancoDados
    Public repBD As New BLL.Repositorio.repositorioAtualizaBancoDados
    ''' <summary>
    ''' Result of the last query, shared between ProcessarDados (inside the progress dialog) and the
    ''' FormClosed handler and GeraRelatorio that read it afterwards.
    ''' </summary>
    Public dt As New DataTable
    ''' <summary>
    ''' Reentrancy guard for lstClasse_ItemChecked. Setting Checked in code raises ItemChecked
    ''' again, so the flag stops the handler from recursing over the list.
    ''' </summary>
    Private blnAtualizandoListView As Boolean = False
    ''' <summary>
    ''' Filled by ValidarParametros just before the query runs. MontaSQL reads it to build the class
    ''' filter.
    ''' </summary>
    Private _classesSelecionadas As List(Of String)
    Private _dataInicial As DateTime
    Private _dataFinal As DateTime
    Private _valorSelecionado As String
    Private _consumoSelecionado As String
    Private Sub frmRelEstOperacaoNovo_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            CenterFormByOwner(Me, Me.Owner)
            CarregaCombos()
            CarregarClasses()
            ConfigurarControlesData()
        Catch ex As Exception
            MessageBox.Show($"Erro ao carregar formulário: {ex.Message}", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Validation must pass before anything runs. The FormClosed handler is attached before
    ''' ShowDialog so that closing the progress dialog is what triggers report generation.
    ''' </summary>
    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        Try
            If Not ValidarParametros() Then Return

            Dim progresso As New ReportaProgresso()
            ' The progress form receives ProcessarDados as a delegate and runs it while the dialog
            ' is shown. Control reads inside that path therefore go through Me.Invoke.
            Dim barra As New FrmBarraProgressoGenerica(Sub() ProcessarDados())
            barra.pMensagem = "Processando os dados do período informado ..."
            barra.Label2.Text = "Processando os dados do período informado ..."
            AddHandler barra.FormClosed, AddressOf frmBarraProgresso_FormClosed
            ' ShowDialog blocks until the progress form closes. By then
            ' frmBarraProgresso_FormClosed has already handled the result.
            barra.ShowDialog()
            barra.Dispose()

        Catch ex As Exception
            MessageBox.Show($"Erro ao gerar relatório: {ex.Message}", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ProcessarDados()
        Try
            ' dt is cleared first so that a failed query leaves it Nothing. The closing handler
            ' then reports "no data" instead of reusing rows from an earlier run.
            dt = Nothing
            Dim strSQL As String = MontaSQL()
            Me.objBD.QUERY_NAME = strSQL

            dt = Me.repBD.Consultar2(Me.objBD)

        Catch ex As Exception
            ' The error box is shown through Invoke so it is created on the UI thread.
            Me.Invoke(Sub()
                          MessageBox.Show($"Erro ao processar dados: {ex.Message}", "Erro", MessageBoxButtons.OK)
                      End Sub)
        End Try
    End Sub

    ''' <summary>
    ''' Produces the report query from the combo "Apoio" values, the two date pickers and
    ''' _classesSelecionadas. The Apoio values are pasted into the SQL text as they stand: a column
    ''' name, a quoted list or an SQL expression.
    ''' </summary>
    Private Function MontaSQL() As String
        Dim strWhere As String = ""
        Dim tipoSql As String = ""
        Dim strApoioData As String = ""
        Dim strApoioGrupo As String = ""
        Dim strApoioTipoConsumo As String = ""

        '-----------------------------------
        ' Controles no GUI
        '-----------------------------------
        Me.Invoke(Sub()
                      ' GetApoio returns the Apoio column of the selected row from the queries in
                      ' RetornaSQL. These are read inside Invoke because MontaSQL runs in the
                      ' progress dialog's work.
                      strApoioData = cmbData.GetApoio()
                      strApoioGrupo = cmbGrupo.GetApoio()
                      strApoioTipoConsumo = cmbTipoConsumo.GetApoio()
                  End Sub)

        '-----------------------------------
        ' Montar WHERE para as classes
        '-----------------------------------

        ' *** MELHORADO: Conversão entre códigos e prefixos seqüenciais ***
        If _classesSelecionadas IsNot Nothing AndAlso _classesSelecionadas.Count > 0 Then
            ' Each class code becomes a prefix test on nf.codclas, sized to the code's length. For
            ' example, Industrial plus Poder Público Municipal give ("0","1","2","3","61"), which
            ' becomes (LEFT(nf.codclas, 1) = '0' OR ... OR LEFT(nf.codclas, 2) = '61'). A code not
            ' listed in the Select Case adds no condition.
            Dim condicoes As New List(Of String)

            For Each cls As String In _classesSelecionadas
                ' Mapeamento direto dos códigos para prefixos
                Select Case cls
                    Case "0", "1", "2", "3"
                        condicoes.Add($"LEFT(nf.codclas, 1) = '{cls}'")
                    Case "4", "5", "7", "8", "9"
                        condicoes.Add($"LEFT(nf.codclas, 1) = '{cls}'")
                    Case "61", "62", "63"
                        condicoes.Add($"LEFT(nf.codclas, 2) = '{cls}'")
                    Case "6401"
                        condicoes.Add($"LEFT(nf.codclas, 4) = '{cls}'")
                End Select
            Next

            ' If no code matched, strWhere stays empty and the class filter is left out of the
            ' query entirely.
            If condicoes.Count > 0 Then
                strWhere = "(" & String.Join(" OR ", condicoes) & ")"
            End If
        End If

        ' ========================================================================================================
        ' Montar a consulta
        ' ========================================================================================================
        tipoSql = ""
        ' Each invoice becomes one row with the consumer name ('N/A' when the LEFT JOIN finds
        ' none), the invoice number, the zona.livro.conta key, the chosen consumption expression
        ' and the class code with its description.
        tipoSql &= " SELECT COALESCE(`consum`.`nome`, 'N/A') AS `consumidor`, " & vbCrLf
        tipoSql &= "        `nf`.`numnf` AS `numeronota`, " & vbCrLf
        tipoSql &= "        CONCAT(`nf`.`zona`, '.', `nf`.`livro`, '.', `nf`.`conta`) AS `identificador`, " & vbCrLf
        ' strApoioTipoConsumo is an SQL expression taken from the consumo combo. It is evaluated
        ' per nf row and aliased as consumo.
        tipoSql &= $"        {strApoioTipoConsumo} AS `consumo`, " & vbCrLf
        tipoSql &= "        CONCAT(`nf`.`codclas`, ' - ', IFNULL(`classe`.`descricao`, 'SEM DESCRIÇÃO')) AS `classe` " & vbCrLf
        tipoSql &= " FROM `nf` " & vbCrLf
        tipoSql &= " LEFT JOIN `consum` ON `nf`.`cons_id` = `consum`.`consreg`" & vbCrLf
        tipoSql &= " LEFT JOIN `classe` ON `nf`.`codclas` = `classe`.`codigo`" & vbCrLf
        tipoSql &= " WHERE 1 = 1 " & vbCrLf
        ' strApoioGrupo is already a quoted list such as 'A', 'B', so it fills the IN clause
        ' directly.
        tipoSql &= $"   AND `nf`.`grupo` IN ({strApoioGrupo}) " & vbCrLf
        ' anomes_fat is compared as a yyyyMM value. Every other date column is first formatted to
        ' '%Y%m', so only year and month count and the days chosen in the pickers are ignored.
        ' Both pickers in the same month give BETWEEN on one identical yyyyMM value.
        If strApoioData = "anomes_fat" Then
            tipoSql &= $"   AND `nf`.`{strApoioData}` BETWEEN '{Me.dtpPeriodo.Value.ToString("yyyyMM")}' AND '{Me.dtpPeriodoAte.Value.ToString("yyyyMM")}' " & vbCrLf
        Else
            tipoSql &= $"   AND DATE_FORMAT(`nf`.`{strApoioData}`, '%Y%m') BETWEEN '{Me.dtpPeriodo.Value.ToString("yyyyMM")}' AND '{Me.dtpPeriodoAte.Value.ToString("yyyyMM")}' " & vbCrLf
        End If
        ' Drops invoices cancelled in their own billing month. A null cancellation becomes
        ' '000000', so uncancelled invoices stay in.
        tipoSql &= "   AND `nf`.`anomes_fat` <> IFNULL(`nf`.`anomes_cancelamento`, '000000') " & vbCrLf
        If strWhere <> "" Then tipoSql &= $"   AND {strWhere} " & vbCrLf
        ' The ordering by class, due date and number gives the report its grouping by class.
        tipoSql &= " ORDER BY `nf`.`codclas`, `nf`.`datavenc`, `nf`.`numnf` "

        Return tipoSql
    End Function

    ''' <summary>
    ''' The handler detaches itself so the progress form it was attached to keeps no reference back
    ''' to this form. Rows in dt lead to the report; Nothing or zero rows lead to the warning.
    ''' </summary>
    Private Sub frmBarraProgresso_FormClosed(sender As Object, e As FormClosedEventArgs)
        RemoveHandler CType(sender, Form).FormClosed, AddressOf frmBarraProgresso_FormClosed
        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then
            GeraRelatorio()
        Else
            MessageBox.Show("Nenhum dado encontrado para os parâmetros fornecidos!", "Atenção",
                       MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Binds dt to the report and fills the header subreport with the company data. The report type
    ''' text from cmbRelatorio goes both to the viewer's title and to the TipoRelatorio parameter.
    ''' The viewer is shown modally, and the report is closed and disposed afterwards.
    ''' </summary>
    Public Sub GeraRelatorio()
        Try
            If dt Is Nothing OrElse dt.Rows.Count = 0 Then
                MessageBox.Show("Nenhum dado encontrado para os parâmetros fornecidos!",
                           "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            Dim ds As New DataSet
            ' A DataTable can belong to only one DataSet at a time. dt is attached here and
            ' renamed to the table name the report is bound with.
            ds.Tables.Add(dt)
            ds.Tables(0).TableName = "rel_estoperacao_novo"

            '-----------------------------------
            ' Verificar se existem registros
            '-----------------------------------
            If ds.Tables(0).Rows.Count = 0 Then
                MessageBox.Show("Não há registros para o relatório escolhido!", "Informação",
                               MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            Dim rpt As New rptRelEstOperacaoNovo
            ' The Apoio value here is a display text, Sintético or Analítico, not SQL.
            Dim strTipoRelatorio As String = cmbRelatorio.GetApoio()
            frmViewRelatorios.Text = $"Relatório de Estatística de Operação - {strTipoRelatorio}"
            rpt.SetDataSource(ds)
            rpt.Subreports("subreport_cabecalho").SetDataSource(Retorna_DataSet(BuscarDadosEmpresa(), "dt_Empresa"))
            rpt.SetParameterValue("TipoRelatorio", strTipoRelatorio)

            frmViewRelatorios.rpt = rpt
            frmViewRelatorios.CRViewer.Zoom(100)
            frmViewRelatorios.ShowDialog()

            rpt.Close()
            rpt.Dispose()
            GC.Collect()

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " + ex.Message + " - Rotina: GeraRelatorio",
                           "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills _classesSelecionadas as a side effect, so it must run before MontaSQL. It rejects an
    ''' empty class selection and a start date later than the end date. An exception is reported and
    ''' counts as a failed validation.
    ''' </summary>
    Private Function ValidarParametros() As Boolean
        Try
            ' Obter classes selecionadas
            _classesSelecionadas = ObterClassesSelecionadas()
            If _classesSelecionadas.Count = 0 Then
                MessageBox.Show("Selecione pelo menos uma classe!", "Validação",
                               MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            If Me.dtpPeriodo.Value > Me.dtpPeriodoAte.Value Then
                MessageBox.Show("A data inicial não pode ser maior que a data final!", "Validação",
                               MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show($"Erro na validação: {ex.Message}", "Erro",
                           MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Sub lstClasse_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lstClasse.ItemChecked
        If blnAtualizandoListView Then Return

        blnAtualizandoListView = True
        Try
            ' Se marcou "Marcar Todos" externamente
            If e.Item.Tag IsNot Nothing AndAlso e.Item.Tag.ToString() = "TODOS" Then
                For Each item As ListViewItem In lstClasse.Items
                    If item IsNot e.Item Then
                        item.Checked = e.Item.Checked
                    End If
                Next
            Else
                ' Verificar se deve atualizar "Marcar Todos" automaticamente
                Dim todosChecked As Boolean = True

                For i As Integer = 0 To lstClasse.Items.Count - 1
                    Dim item As ListViewItem = lstClasse.Items(i)

                    ' Pular o item "Marcar Todos" na verificação
                    If item.Tag IsNot Nothing AndAlso item.Tag.ToString() = "TODOS" Then
                        Continue For
                    End If

                    If Not item.Checked Then
                        todosChecked = False
                        Exit For
                    End If
                Next

                ' Verifica primeiro pelo código TODOS
                If lstClasse.Items.Count > 0 AndAlso
           lstClasse.Items(0).Tag IsNot Nothing AndAlso
           lstClasse.Items(0).Tag.ToString() = "TODOS" Then
                    lstClasse.Items(0).Checked = todosChecked
                Else
                    ' Fallback: procurar o item TODOS em toda a lista
                    For Each item As ListViewItem In lstClasse.Items
                        If item.Tag IsNot Nothing AndAlso item.Tag.ToString() = "TODOS" Then
                            item.Checked = todosChecked
                            Exit For
                        End If
                    Next
                End If
            End If

        Finally
            blnAtualizandoListView = False
        End Try
    End Sub

    Private Sub CarregaCombos()
        ' Preencher combos
        PreencheCombo_clsItem(cmbData, RetornaSQL("data"))
        PreencheCombo_clsItem(cmbGrupo, RetornaSQL("grupo"))
        PreencheCombo_clsItem(cmbTipoConsumo, RetornaSQL("consumo"))
        PreencheCombo_clsItem(cmbRelatorio, RetornaSQL("relatorio"))

        ' Definir valores padrão
        cmbData.FindItem(0, "", "")
        cmbGrupo.FindItem(0, "", "")
        cmbTipoConsumo.FindItem(0, "", "")
        cmbRelatorio.FindItem(0, "", "")
    End Sub

    ''' <summary>
    ''' Returns a constant row set built with UNION ALL for the named combo. An unknown tipo gives
    ''' an empty string.
    ''' </summary>
    Private Function RetornaSQL(ByVal tipo As String) As String
        Dim tipoSql As String = ""

        Select Case tipo
            Case "data"
                tipoSql = ""
                tipoSql &= " SELECT 0 AS `Codigo`, 'MES/ANO FATURAMENTO' AS `Descricao`, 'anomes_fat'  AS `Apoio` " & vbCrLf
                tipoSql &= " UNION ALL " & vbCrLf
                tipoSql &= " SELECT 1 AS `Codigo`, 'DATA EMISSÃO'        AS `Descricao`, 'dataem'      AS `Apoio` " & vbCrLf
                tipoSql &= " UNION ALL " & vbCrLf
                tipoSql &= " SELECT 2 AS `Codigo`, 'DATA APRESENTAÇÃO'   AS `Descricao`, 'dataapr'     AS `Apoio` " & vbCrLf
                tipoSql &= " UNION ALL " & vbCrLf
                tipoSql &= " SELECT 3 AS `Codigo`, 'DATA PAGAMENTO'      AS `Descricao`, 'datapag'     AS `Apoio` " & vbCrLf
                tipoSql &= " UNION ALL " & vbCrLf
                tipoSql &= " SELECT 4 AS `Codigo`, 'DATA VENCIMENTO'     AS `Descricao`, 'datavenc'    AS `Apoio` " & vbCrLf
                tipoSql &= " UNION ALL " & vbCrLf
                tipoSql &= " SELECT 5 AS `Codigo`, 'LEITURA ATUAL'       AS `Descricao`, 'dataleit'    AS `Apoio` " & vbCrLf
                tipoSql &= " UNION ALL " & vbCrLf
                tipoSql &= " SELECT 5 AS `Codigo`, 'LEITURA ANTERIOR'    AS `Descricao`, 'dataleitant' AS `Apoio` " & vbCrLf

            Case "grupo"
                tipoSql = ""
                ' The Apoio here is SQL text with its own quotes, such as 'A', 'B'. The doubled
                ' quotes in VB produce the double-quoted literal that MySQL returns as that text.
                tipoSql &= " SELECT 0 AS `Codigo`, 'A + B' AS `Descricao`, ""'A', 'B'""  AS `Apoio` " & vbCrLf
                tipoSql &= " UNION ALL " & vbCrLf
                tipoSql &= " SELECT 1 AS `Codigo`, 'A'     AS `Descricao`, ""'A'""       AS `Apoio` " & vbCrLf
                tipoSql &= " UNION ALL " & vbCrLf
                tipoSql &= " SELECT 2 AS `Codigo`, 'B'     AS `Descricao`, ""'B'""       AS `Apoio` " & vbCrLf

            Case "consumo"
                tipoSql = ""
                ' The Apoio of the first two rows is an expression over the nf columns grupo,
                ' tarifa_branca and itensserv. MontaSQL inserts it unchanged as the consumo
                ' column. The group A branch and the tarifa_branca = 0 branch each add up
                ' different item values.
                tipoSql &= " SELECT 0 AS `Codigo`, 'KWH LIDO'       AS `Descricao`, ""IF(`grupo` = 'A', `BUSCAVALORITEM`(`itensserv`, '0302010010') + `BUSCAVALORITEM`(`itensserv`, '0302010011'), IF(`tarifa_branca` = 0, `BUSCAVALORITEM`(`itensserv`, '030201008'), `BUSCAVALORITEM`(`itensserv`, '0302010180') + `BUSCAVALORITEM`(`itensserv`, '0302010280') + `BUSCAVALORITEM`(`itensserv`, '0302010380')))""  AS `Apoio` " & vbCrLf
                tipoSql &= " UNION ALL " & vbCrLf
                tipoSql &= " SELECT 1 AS `Codigo`, 'KWH FATURADO'   AS `Descricao`, ""IF(`grupo` = 'A', (`BUSCAVALORITEM`(`itensserv`, '0302010010') + `BUSCAVALORITEM`(`itensserv`, '0302010011')) - (`BUSCAVALORITEM`(`itensserv`, '0302012010') + `BUSCAVALORITEM`(`itensserv`, '0302012011')) , IF(`tarifa_branca` = 0, `BUSCAVALORITEM`(`itensserv`, '030201009'), `BUSCAVALORITEM`(`itensserv`, '0302010190') + `BUSCAVALORITEM`(`itensserv`, '0302010290') + `BUSCAVALORITEM`(`itensserv`, '0302010390')))"" AS `Apoio` " & vbCrLf
                tipoSql &= " UNION ALL " & vbCrLf
                tipoSql &= " SELECT 2 AS `Codigo`, 'KW LIDO'        AS `Descricao`, 'dataapr'     AS `Apoio` " & vbCrLf
                tipoSql &= " UNION ALL " & vbCrLf
                tipoSql &= " SELECT 3 AS `Codigo`, 'KW FATURADO'    AS `Descricao`, 'datapag'     AS `Apoio` " & vbCrLf
                tipoSql &= " UNION ALL " & vbCrLf
                tipoSql &= " SELECT 4 AS `Codigo`, 'KVAR LIDO'      AS `Descricao`, 'datavenc'    AS `Apoio` " & vbCrLf
                tipoSql &= " UNION ALL " & vbCrLf
                tipoSql &= " SELECT 5 AS `Codigo`, 'KVAR FATURADO'  AS `Descricao`, 'dataleit'    AS `Apoio` " & vbCrLf
                tipoSql &= " UNION ALL " & vbCrLf
                tipoSql &= " SELECT 6 AS `Codigo`, 'KVARH LIDO'     AS `Descricao`, 'dataleitant' AS `Apoio` " & vbCrLf
                tipoSql &= " UNION ALL " & vbCrLf
                tipoSql &= " SELECT 7 AS `Codigo`, 'KVARH FATURADO' AS `Descricao`, 'dataleitant' AS `Apoio` " & vbCrLf

            Case "relatorio"
                tipoSql = ""
                tipoSql &= " SELECT 0 AS `Codigo`, 'SINTÉTICO' AS `Descricao`, 'Sintético'  AS `Apoio` " & vbCrLf
                tipoSql &= " UNION ALL " & vbCrLf
                tipoSql &= " SELECT 1 AS `Codigo`, 'ANALÍTICO' AS `Descricao`, 'Analítico'  AS `Apoio` " & vbCrLf

            Case Else
                tipoSql = ""
        End Select

        Return tipoSql
    End Function

    ''' <summary>
    ''' Rebuilds the class list from scratch with every entry checked. It is used on load and by
    ''' btnLimpar, so both start from a full selection.
    ''' </summary>
    Private Sub CarregarClasses()
        lstClasse.Items.Clear()

        ' Configurar ListView
        lstClasse.View = View.Details
        lstClasse.CheckBoxes = True

        ' Verificar se já tem colunas
        If lstClasse.Columns.Count = 0 Then
            ' Criar colunas
            lstClasse.Columns.Add("Descrição", 250)
            ' The code column has width 0, so it stays hidden. It still holds the text that
            ' ObterClassesSelecionadas reads from SubItems(1).
            lstClasse.Columns.Add("Código", 0)
        Else
            ' Apenas alterar o cabeçalho das colunas existentes
            lstClasse.Columns(0).Text = "Descrição"
            lstClasse.Columns(0).Width = 250

            If lstClasse.Columns.Count > 1 Then
                lstClasse.Columns(1).Text = "Código"
                lstClasse.Columns(1).Width = 0
            End If
        End If

        ' Adicionar opção de selecionar todos
        Dim itemSelecionarTodos As New ListViewItem("Marcar Todos")
        itemSelecionarTodos.Checked = True
        itemSelecionarTodos.Tag = "TODOS"  ' Adiciona um identificador único
        lstClasse.Items.Add(itemSelecionarTodos)

        With lstClasse
            ' Industrial
            Dim itemIndustrial As New ListViewItem("Industrial")
            itemIndustrial.SubItems.Add("0-3")
            ' Industrial is the only entry with a String() tag. ObterClassesSelecionadas expands
            ' it into four codes, which MontaSQL turns into four one-character prefix tests.
            itemIndustrial.Tag = {"0", "1", "2", "3"} ' Armazena todos os subitens relacionados
            itemIndustrial.Checked = True
            .Items.Add(itemIndustrial)

            ' Comercial
            Dim itemComercial As New ListViewItem("Comercial")
            itemComercial.SubItems.Add("4")
            itemComercial.Tag = "4"
            itemComercial.Checked = True
            .Items.Add(itemComercial)

            ' Rural
            Dim itemRural As New ListViewItem("Rural")
            itemRural.SubItems.Add("5")
            itemRural.Tag = "5"
            itemRural.Checked = True
            .Items.Add(itemRural)

            ' Poder Público Municipal
            Dim itemPoderPublicoMunicipal As New ListViewItem("Poder Público Municipal")
            itemPoderPublicoMunicipal.SubItems.Add("61")
            itemPoderPublicoMunicipal.Tag = "61"
            itemPoderPublicoMunicipal.Checked = True
            .Items.Add(itemPoderPublicoMunicipal)

            ' Poder Público Estadual
            Dim itemPoderPublicoEstadual As New ListViewItem("Poder Público Estadual")
            itemPoderPublicoEstadual.SubItems.Add("62")
            itemPoderPublicoEstadual.Tag = "62"
            itemPoderPublicoEstadual.Checked = True
            .Items.Add(itemPoderPublicoEstadual)

            ' Poder Público Federal
            Dim itemPoderPublicoFederal As New ListViewItem("Poder Público Federal")
            itemPoderPublicoFederal.SubItems.Add("63")
            itemPoderPublicoFederal.Tag = "63"
            itemPoderPublicoFederal.Checked = True
            .Items.Add(itemPoderPublicoFederal)

            ' Iluminação Pública
            Dim itemIluminacaoPublica As New ListViewItem("Iluminação Pública")
            itemIluminacaoPublica.SubItems.Add("6401")
            itemIluminacaoPublica.Tag = "6401"
            itemIluminacaoPublica.Checked = True
            .Items.Add(itemIluminacaoPublica)

            ' Serviço Público
            Dim itemServicoPublico As New ListViewItem("Serviço Público")
            itemServicoPublico.SubItems.Add("7")
            itemServicoPublico.Tag = "7"
            itemServicoPublico.Checked = True
            .Items.Add(itemServicoPublico)

            ' Consumo Próprio
            Dim itemConsumoPropio As New ListViewItem("Consumo Próprio")
            itemConsumoPropio.SubItems.Add("8")
            itemConsumoPropio.Tag = "8"
            itemConsumoPropio.Checked = True
            .Items.Add(itemConsumoPropio)

            ' Residencial
            Dim itemResidencial As New ListViewItem("Residencial")
            itemResidencial.SubItems.Add("9")
            itemResidencial.Tag = "9"
            itemResidencial.Checked = True
            .Items.Add(itemResidencial)
        End With
    End Sub

    Private Sub ConfigurarControlesData()
        Try
            ' Configurar período inicial (sempre habilitado)
            dtpPeriodo.Enabled = True
            dtpPeriodoAte.Enabled = True
            dtpPeriodo.BackColor = SystemColors.Window
            dtpPeriodoAte.BackColor = SystemColors.Window

            ' Definir período padrão (mês atual)
            Dim hoje As DateTime = DateTime.Now
            ' Defaults to the whole current month. DaysInMonth gives the last day, for example 30
            ' in a 30-day month, or 29 in a leap-year February. Any exception is ignored and the
            ' pickers keep their values.
            dtpPeriodo.Value = New DateTime(hoje.Year, hoje.Month, 1)
            dtpPeriodoAte.Value = New DateTime(hoje.Year, hoje.Month, DateTime.DaysInMonth(hoje.Year, hoje.Month))

        Catch ex As Exception
            ' Tratamento de erro
        End Try
    End Sub

    ''' <summary>
    ''' Returns every filter to its load-time state: first row of each combo, all classes checked,
    ''' current month.
    ''' </summary>
    Private Sub btnLimpar_Click(sender As Object, e As EventArgs) Handles btnLimpar.Click
        Try
            cmbData.SelectedIndex = 0
            cmbGrupo.SelectedIndex = 0
            cmbTipoConsumo.SelectedIndex = 0
            cmbRelatorio.SelectedIndex = 0

            CarregarClasses()

            ' Resetar outros filtros
            Dim hoje As DateTime = DateTime.Now
            dtpPeriodo.Value = New DateTime(hoje.Year, hoje.Month, 1)
            dtpPeriodoAte.Value = New DateTime(hoje.Year, hoje.Month, DateTime.DaysInMonth(hoje.Year, hoje.Month))
            ConfigurarControlesData()
        Catch ex As Exception
            MessageBox.Show($"Erro ao limpar formulário: {ex.Message}", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function ObterPeriodoInicial() As Date
        Return Me.dtpPeriodo.Value.Date
    End Function

    Private Function ObterPeriodoFinal() As Date
        Return Me.dtpPeriodoAte.Value.Date
    End Function

    Private Function ObterClassesSelecionadas() As List(Of String)
        Dim classesSelecionadas As New List(Of String)

        Try
            For Each item As ListViewItem In lstClasse.Items
                ' Ignorar o item "Marcar Todos"
                If item.Tag IsNot Nothing AndAlso item.Tag.ToString() = "TODOS" Then
                    Continue For
                End If

                ' Processar items selecionados
                If item.Checked Then
                    ' Verificar se temos um array de valores no Tag (para grupos como 0-3)
                    If item.Tag IsNot Nothing AndAlso TypeOf item.Tag Is String() Then
                        Dim valores As String() = DirectCast(item.Tag, String())
                        classesSelecionadas.AddRange(valores)
                    Else
                        ' Obter código da classe a partir do SubItem
                        Dim codigoClasse As String = ""
                        If item.SubItems IsNot Nothing AndAlso item.SubItems.Count > 1 Then
                            codigoClasse = item.SubItems(1).Text.Trim()
                        End If

                        ' Se não encontrou código no SubItem, usar o Tag
                        If String.IsNullOrEmpty(codigoClasse) AndAlso item.Tag IsNot Nothing Then
                            codigoClasse = item.Tag.ToString().Trim()
                        End If

                        ' Continuar apenas se temos um código válido
                        If Not String.IsNullOrEmpty(codigoClasse) Then
                            ' Caso especial para o grupo 0-3 (caso não tenha Tag array)
                            If codigoClasse = "0-3" Then
                                classesSelecionadas.AddRange({"0", "1", "2", "3"})
                            Else
                                classesSelecionadas.Add(codigoClasse)
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show($"Erro ao obter classes selecionadas: {ex.Message}", "Erro",
                           MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        Return classesSelecionadas
    End Function

End Class
