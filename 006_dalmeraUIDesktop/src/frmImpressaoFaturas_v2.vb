' Lets the user pick invoices to print by one of three filter modes (invoice number or range,
' zona/livro/conta identification, or route and agrupamento), turns that choice into an SQL WHERE
' fragment, and passes it with the print options to a clsImpressaoFaturas_v2 instance that queries
' and prints. The mode radio buttons drive enabling, disabling and clearing of each mode's group
' box. The route list is filled on demand and keeps a header item in step with the route items.
' btnImprimir_Click runs ValidaCampos, then Monta_Filtro_Pesquisa, then a trial query that decides
' the source table, and only then sets the remaining options and prints. When a caller sets
' NumeroNota before showing the form, Load prints that invoice at once and ends the program.
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE

Public Class frmImpressaoFaturas_v2
    ''' <summary>
    ''' One instance serves the whole life of the form, so any property not assigned during a given
    ''' print keeps the value from the previous print.
    ''' </summary>
    Dim classeImpressao As New clsImpressaoFaturas_v2

    ''' <summary>
    ''' When a caller sets these before the form loads, Load fills the invoice number and month,
    ''' prints without user input, and ends. In that path the debit barcode is printed without
    ''' asking.
    ''' </summary>
    Public NumeroNota As String
    Public MesAno As String

    ''' <summary>
    ''' The three mode buttons each sit in their own parent GroupBox. The CheckedChanged handler
    ''' therefore unchecks the others by hand instead of relying on a shared container.
    ''' </summary>
    Private RadioButtons_Filtros_List As New List(Of RadioButton)
    Private Sub frmImpressaoFaturas_v2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RadioButtons_Filtros_List.Add(rdbImprimirPorFatura)
        RadioButtons_Filtros_List.Add(rdbImprimirPorIdentificacao)
        RadioButtons_Filtros_List.Add(rdbImprimirPorRotaAgrupamento)

        ' Checking the invoice mode fires radioButtons_Filtros_CheckedChanged. That enables its
        ' group and disables and clears the other two.
        rdbImprimirPorFatura.Checked = True
        rdbEmFaturamento.Checked = True
        rdbImprimirTodas.Checked = True

        PreencheCombo_clsItem(cmbAgrupamento, "SELECT `codigo` as `Codigo`, `descricao` AS `Descricao` FROM `agrupa` UNION SELECT 0, 'TODOS' ORDER BY `Codigo`")
        cmbAgrupamento.FindItem(0)

        If NumeroNota <> "" Then
            txtNumeroFaturaAvulsa.Text = NumeroNota
            dtpMesAno.Text = MesAno
            ' The VB End statement stops the whole process right after the print. The
            ' company-specific visibility line below only runs for interactive use.
            btnImprimir.PerformClick()
            End
        End If

        ' The extra "empresa" print option is shown only when the company acronym matches one
        ' specific value. Elsewhere it stays hidden and its filter branch cannot be chosen.
        rdbImprimirEmpresa.Visible = If(gstrEmpresa_Sigla = "PRITAVEX", True, False)

    End Sub

    Private Sub radioButtons_Filtros_CheckedChanged(sender As Object, e As EventArgs) Handles rdbImprimirPorFatura.CheckedChanged, rdbImprimirPorIdentificacao.CheckedChanged, rdbImprimirPorRotaAgrupamento.CheckedChanged
        ' CheckedChanged also fires when a button is unchecked, including the unchecks this
        ' handler makes itself. Only the button that became checked does any work, so the nested
        ' calls return at once.
        If CBool(sender.checked) = True Then
            Dim grpControl As GroupBox = sender.parent
            ' The selected group is enabled first. Each other mode's group is then disabled and
            ' cleared.
            EnableControlsRecursively(grpControl)
            For Each rdbButton As RadioButton In RadioButtons_Filtros_List
                If rdbButton.Name <> sender.Name Then
                    grpControl = rdbButton.Parent

                    ' Radio buttons, tab controls, tab pages and labels are left enabled so the
                    ' user can still switch modes and tabs. Everything else in those groups is
                    ' disabled.
                    Dim exceptControls As New List(Of Type) From {GetType(RadioButton), GetType(TabControl), GetType(TabPage), GetType(Label)}
                    rdbButton.Checked = False

                    DisableControlsRecursively(grpControl, exceptControls)
                    ClearControls(grpControl)

                End If
            Next
            ' This must run after EnableControlsRecursively, which has just enabled the period
            ' pickers. In identification mode they stay off until chkPeriodoFaturamento is ticked.
            If sender Is rdbImprimirPorIdentificacao Then
                dtpPeriodoInicio.Enabled = False
                dtpPeriodoFim.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Controls not in the exception list are disabled as a whole without recursion; disabling a
    ''' container greys its children too. Only excepted types, such as TabControl and TabPage, are
    ''' descended into so their contents get disabled one by one.
    ''' </summary>
    Private Sub DisableControlsRecursively(ctrl As Control, exceptControls As List(Of Type))
        For Each x As Control In ctrl.Controls
            If Not exceptControls.Contains(x.GetType()) Then
                x.Enabled = False
                Continue For
            Else
                If x.Controls.Count > 0 Then
                    DisableControlsRecursively(x, exceptControls)
                End If
            End If
        Next
    End Sub
    Private Sub EnableControlsRecursively(ctrl As Control)
        For Each x As Control In ctrl.Controls
            x.Enabled = True
            If x.Controls.Count > 0 Then
                EnableControlsRecursively(x)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Resets values inside a container by control type. Containers of every handled kind are
    ''' recursed into, and a TabControl is also sent back to its first page.
    ''' </summary>
    Private Sub ClearControls(ctrl As Control)
        For Each x As Control In ctrl.Controls
            If TypeOf x Is TextBox Then
                Dim txtBoxControl As TextBox = x
                txtBoxControl.Text = String.Empty
            ElseIf TypeOf x Is ComboBox Then
                Dim cmbControl As ComboBox = x
                If cmbControl.Name = "cmbAgrupamento" Then
                    cmbControl.FindItem(0)
                Else
                    cmbControl.SelectedIndex = -1
                End If
            ElseIf TypeOf x Is CheckBox Then
                Dim ckbControl As CheckBox = x
                ckbControl.Checked = False
            ElseIf TypeOf x Is RadioButton Then
                Dim rdbControl As RadioButton = x
                rdbControl.Checked = False

                ' Every time a radio button is cleared, the faturamento-source and print-all
                ' options are set back to their defaults, whichever group is being cleared.
                rdbEmFaturamento.Checked = True
                rdbImprimirTodas.Checked = True

            ElseIf TypeOf x Is ListView Then
                Dim lstControl As ListView = x
                lstControl.Items.Clear()
            ElseIf TypeOf x Is NumericUpDown Then
                Dim nudControl As NumericUpDown = x
                nudControl.Value = nudControl.Minimum
            ElseIf TypeOf x Is GroupBox Or TypeOf x Is Panel Then
                ClearControls(x)
            ElseIf TypeOf x Is TabControl Then
                Dim tabControl As TabControl = x
                For Each tpControl As TabPage In tabControl.TabPages
                    ClearControls(tpControl)
                Next
                tabControl.SelectedTab = tabControl.TabPages(0)
            ElseIf TypeOf x Is TableLayoutPanel Then
                Dim tlpControl As TableLayoutPanel = x
                For Each controlsTable As Control In tlpControl.Controls
                    ClearControls(controlsTable)
                Next
            End If
        Next
    End Sub


    Private Sub chkPeriodoFaturamento_CheckedChanged(sender As Object, e As EventArgs) Handles chkPeriodoFaturamento.CheckedChanged
        dtpPeriodoInicio.Enabled = CBool(sender.checked)
        dtpPeriodoFim.Enabled = CBool(sender.checked)
    End Sub


    ''' <summary>
    ''' Starts True so ItemChecked events raised while btnBuscarRotas fills the list are ignored. It
    ''' is also raised around every programmatic check change, because setting item.Checked raises
    ''' ItemChecked again.
    ''' </summary>
    Dim blnAtualizandoListView As Boolean = True
    Private Sub lstRotas_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lstRotas.ItemChecked
        If blnAtualizandoListView Then Return

        ' Item 0 is the header added by btnBuscarRotas. Toggling it copies its state to every
        ' item, including itself.
        If e.Item.Text = "Marcar Todos" Or e.Item.Text = "Marcar Todas" Then
            blnAtualizandoListView = True
            For Each item As ListViewItem In sender.Items
                item.Checked = e.Item.Checked
            Next
            blnAtualizandoListView = False
        Else
            blnAtualizandoListView = True
            ' Any other toggle recomputes the header: it becomes checked only when all route items
            ' are checked. For example, with routes 3, 7 and 12 all checked, unchecking 7 clears
            ' the header, and checking 7 again sets it back.
            sender.Items(0).Checked = DirectCast(sender, ListView).Items.Cast(Of ListViewItem).Where(Function(item As ListViewItem) (item.Text <> "Marcar Todos" And item.Text <> "Marcar Todas")). _
                                                        All(Function(item As ListViewItem) item.Checked)
            blnAtualizandoListView = False
        End If
    End Sub

    Private Sub btnBuscarRotas_Click(sender As Object, e As EventArgs) Handles btnBuscarRotas.Click
        Dim strQuery As String = ""

        Dim dadosRotas As DataTable

        Dim entidade As New entidadeAtualizaBancoDados
        Dim repositorio As New repositorioAtualizaBancoDados
        Dim anomes_fat As String
        ' dtpMesAno.Text is expected as MM/yyyy. Characters 3–6 give the year and 0–1 the month,
        ' producing the yyyyMM form stored in anomes_fat.
        anomes_fat = dtpMesAno.Text.Substring(3, 4) & dtpMesAno.Text.Substring(0, 2)
        'Carga de dados do banco para a listview
        blnAtualizandoListView = True
        With lstRotas
            .Items.Clear()
            .Columns.Clear()

            If .Columns.Count <= 1 Then .Columns.Add("", "Rota", 210)
        End With

        strQuery = ""
        ' Routes come from both nf and nftransicao for the month. The outer DISTINCT removes
        ' routes found in both tables, and the UNSIGNED cast drops leading zeros and sorts
        ' numerically, so 10 follows 9. Monta_Filtro_Pesquisa applies the same cast when filtering
        ' by the checked route texts.
        strQuery &= " SELECT DISTINCT CAST(`rota` AS UNSIGNED) AS `rotas` " & vbCrLf
        strQuery &= " FROM ( " & vbCrLf
        strQuery &= "       SELECT DISTINCT `rota` FROM `nf` WHERE `anomes_fat` = '" & anomes_fat & "' " & vbCrLf
        strQuery &= "       UNION ALL " & vbCrLf
        strQuery &= "       SELECT DISTINCT `rota` FROM `nftransicao` WHERE `anomes_fat` = '" & anomes_fat & "'" & vbCrLf
        strQuery &= "      ) AS `rotas` " & vbCrLf
        strQuery &= "ORDER BY `rotas`" & vbCrLf

        entidade.QUERY_NAME = strQuery
        dadosRotas = repositorio.Consultar(entidade)
        If dadosRotas.Rows.Count > 0 Then
            With lstRotas
                .Items.Add("Marcar Todas")
                .Items.Item(.Items.Count - 1).SubItems.Add("")
            End With

            For Each dr As DataRow In dadosRotas.Rows
                With lstRotas
                    ' A NULL route is listed as "0".
                    .Items.Add(IIf(IsDBNull(dr("rotas")) = True, "0", dr("rotas")))
                End With
            Next
            ' The flag is released before the header is checked, so the ItemChecked handler
            ' spreads the check to every route. By default all routes start selected.
            blnAtualizandoListView = False
            lstRotas.Items(0).Checked = True
        Else
            MessageBox.Show("Não existem rotas faturadas/em faturamento para o mês/ano de faturamento selecionado!", "Atenção!", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If


    End Sub

    Private Sub btnLimpar_Click(sender As Object, e As EventArgs) Handles btnLimpar.Click
        chkFrenteVerso.Checked = False
        chkQuitacaoDebitos.Checked = False

        ' The month goes back to the current month in MM/yyyy form.
        dtpMesAno.Text = Now.Month.ToString("00") & "/" & Now.Year.ToString("0000")
        For Each radioButton As RadioButton In RadioButtons_Filtros_List
            If radioButton.Checked = True Then
                Dim grpControl As GroupBox = radioButton.Parent
                Dim exceptControls As New List(Of Type) From {GetType(RadioButton), GetType(TabControl), GetType(TabPage), GetType(Label)}

                ' Unchecking the active mode makes the handler ignore the event, so the group is
                ' disabled and cleared here. Re-checking the invoice mode below then fires the
                ' handler and enables its group again.
                radioButton.Checked = False
                DisableControlsRecursively(grpControl, exceptControls)
                ClearControls(grpControl)
            End If
        Next
        rdbImprimirPorFatura.Checked = True
        rdbEmFaturamento.Checked = True
        rdbImprimirTodas.Checked = True
    End Sub

    Private Sub btnImprimir_Click(sender As Object, e As EventArgs) Handles btnImprimir.Click
        If ValidaCampos() = True Then
            ' The first query uses the table implied by the faturamento/arrecadação option.
            ' Outside route mode, the table for printing is then chosen from what that query
            ' returned.
            classeImpressao.consulta_por_rota = rdbImprimirPorRotaAgrupamento.Checked
            classeImpressao.tabela_consulta = If(rdbEmFaturamento.Checked, "nftransicao", "nf")
            classeImpressao.where_clause = Monta_Filtro_Pesquisa()
            classeImpressao.frente_verso = chkFrenteVerso.Checked

            Dim tabela As DataTable = classeImpressao.Retorna_DataSet("dt_Fatura").Tables(0)
            If tabela.Rows.Count <> 0 Then
                If classeImpressao.consulta_por_rota = False Then
                    ' Collects the distinct em_faturamento values of the rows found. Two distinct
                    ' values mean rows from both sources, so vw_faturas is used. A single value of
                    ' 1 selects nftransicao, and any other single value selects nf, whatever the
                    ' radio choice was.
                    Dim tables_counter As Object = tabela.AsEnumerable().Select(Function(row) row.Item("em_faturamento")).Distinct().ToList()
                    If (tables_counter.Count = 2) Then
                        classeImpressao.tabela_consulta = "vw_faturas"
                    Else
                        Dim table_row = tables_counter(0)
                        If table_row = 1 Then
                            classeImpressao.tabela_consulta = "nftransicao"
                        Else
                            classeImpressao.tabela_consulta = "nf"
                        End If
                    End If
                End If

                If rdbImprimirPorIdentificacao.Checked Or rdbImprimirPorFatura.Checked Then
                    If NumeroNota <> "" Then
                        classeImpressao.imprime_codigo_barras_debito = True
                    Else
                        ' Interactive prints of one account or invoice ask before printing the
                        ' debit barcode, but only when VerificaSeDebitoEmConta returns True.
                        If classeImpressao.VerificaSeDebitoEmConta() = True Then
                            Dim result As DialogResult
                            result = MessageBox.Show("O Consumidor esta cadastrado como Débito em Conta, deseja imprimir o Código de Barras?", "Aviso", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                            classeImpressao.imprime_codigo_barras_debito = If(result = DialogResult.Yes, True, False)
                        End If
                    End If

                End If

                If rdbImprimirPorRotaAgrupamento.Checked And rdbEmArrecadacao.Checked Then
                    ' In route mode with arrecadação selected, a True result from
                    ' VerificaPixGerados blocks printing with the missing-PIX warning.
                    If classeImpressao.VerificaPixGerados() = True Then
                        MessageBox.Show("Existem faturas sem PIX gerados na(s) rota(s) selecionada(s)!" & vbCrLf &
                                        "Gere os PIX das faturas antes de fazer a impressão da(s) rota(s)." _
                                        , "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                End If

                classeImpressao.imprime_quitacao_debitos = chkQuitacaoDebitos.Checked
                classeImpressao.imprime_logo = chkImprimeLogo.Checked
                classeImpressao.anomes_fat = Date.ParseExact(dtpMesAno.Text, "MM/yyyy", Nothing).ToString("yyyyMM")
                ' History is printed only in identification mode with the period box ticked. The
                ' two bounds below are always parsed from the pickers, even when unused.
                classeImpressao.historico_periodo = chkPeriodoFaturamento.Checked And rdbImprimirPorIdentificacao.Checked
                classeImpressao.historico_anomes_inicio = Date.ParseExact(dtpPeriodoInicio.Text, "MM/yyyy", Nothing).ToString("yyyyMM")
                classeImpressao.historico_anomes_fim = Date.ParseExact(dtpPeriodoFim.Text, "MM/yyyy", Nothing).ToString("yyyyMM")

                classeImpressao.ImprimeFaturaPadrao()
            Else
                MessageBox.Show("Nenhum dado encontrado para os parametros fornecidos")
            End If
        End If

    End Sub

    Private Function Monta_Filtro_Pesquisa() As String
        ' Starting with an always-true condition lets every following filter be appended with AND,
        ' whichever branch runs.
        Const where = " WHERE 1 = 1 "
        Dim strWhere As String = where
        Dim anomes_fat As String = Date.ParseExact(dtpMesAno.Text, "MM/yyyy", Nothing).ToString("yyyyMM")

        ' The agrupamento checkbox overrides all three modes. txtZLCS holds a comma list matched
        ' against zona, livro and conta joined together, and no mobile filter is added on this
        ' path.
        If chkAgrupamento.Checked Then
            strWhere &= " AND CONCAT(`nf`.`zona`, `nf`.`livro`, `nf`.`conta`) IN (" & ListaLiteraisSql(txtZLCS.Text) & ")" & vbCrLf
            strWhere &= " AND `nf`.`anomes_fat` = '" & anomes_fat & "' " & vbCrLf
        Else
            If rdbImprimirPorFatura.Checked Then
                If tabControl_FaturaAvulsa.SelectedTab.Name = "pageFaturaAvulsa" Then
                    strWhere &= " AND `nf`.`numnf` = '" & EscapaLiteralSql(txtNumeroFaturaAvulsa.Text) & "'"
                    strWhere &= " AND `nf`.`anomes_fat` = '" & anomes_fat & "' " & vbCrLf
                ElseIf tabControl_FaturaAvulsa.SelectedTab.Name = "pageFaturaPorFaixa" Then
                    ' The range is inclusive at both ends because BETWEEN includes its bounds.
                    strWhere &= " AND `nf`.`numnf` BETWEEN '" & EscapaLiteralSql(txtFaixaFaturaInicio.Text) & "' AND '" & EscapaLiteralSql(txtFaixaFaturaFinal.Text) & "'"
                    strWhere &= " AND `nf`.`anomes_fat` = '" & anomes_fat & "' " & vbCrLf
                End If
            ElseIf rdbImprimirPorIdentificacao.Checked Then

                ' txt_Leave has already zero-padded these fields to 3, 2 and 6 characters.
                strWhere &= " AND `nf`.`zona` = '" & EscapaLiteralSql(txtZona.Text) & "' " & vbCrLf
                strWhere &= " AND `nf`.`livro` = '" & EscapaLiteralSql(txtLivro.Text) & "' " & vbCrLf
                strWhere &= " AND `nf`.`conta` = '" & EscapaLiteralSql(txtConta.Text) & "' " & vbCrLf
                If chkPeriodoFaturamento.Checked Then
                    ' The yyyyMM strings compare in date order, so BETWEEN on them selects every
                    ' month from start to end inclusive.
                    strWhere &= " AND `nf`.`anomes_fat` BETWEEN '" & Date.ParseExact(dtpPeriodoInicio.Text, "MM/yyyy", Nothing).ToString("yyyyMM") & "' AND '" & Date.ParseExact(dtpPeriodoFim.Text, "MM/yyyy", Nothing).ToString("yyyyMM") & "' " & vbCrLf
                Else
                    strWhere &= " AND `nf`.`anomes_fat` = '" & anomes_fat & "' " & vbCrLf
                End If


            ElseIf rdbImprimirPorRotaAgrupamento.Checked Then

                If cmbAgrupamento.GetItem() = 0 Then
                    strWhere &= " AND CAST(IFNULL(`nf`.`agrupa`, 0) AS UNSIGNED) NOT IN ('" & GetConfig("id_agrupamento_email") & "')" & vbCrLf
                Else
                    strWhere &= " AND CAST(IFNULL(`nf`.`agrupa`, 0) AS UNSIGNED) IN ('" & cmbAgrupamento.GetItem() & "') " & vbCrLf
                End If

                Dim strRota As String = ""
                With lstRotas
                    If .Items.Count > 0 Then
                        If .Items.Cast(Of ListViewItem)().Any(Function(item As ListViewItem) item.Checked) = True Then
                            ' With the header checked, no route filter is added and every route of
                            ' the month prints. ValidaCampos has already ensured at least one item
                            ' is checked. If the header is unchecked, a checked item must be a
                            ' route, so strRota is never empty when trimmed.
                            If .Items(0).Checked = False Then 'Se nao ta marcado tds
                                For Each lstItem As ListViewItem In .Items
                                    If lstItem.Checked And lstItem.Text <> "Marcar Todas" Then
                                        strRota &= "'" & EscapaLiteralSql(lstItem.Text) & "', "
                                    End If
                                Next
                                ' Drops the trailing ", ". For example, routes 3 and 12 give "'3',
                                ' '12', " which becomes "'3', '12'".
                                strRota = strRota.Substring(0, strRota.Length - 2)
                            End If
                        End If
                    End If
                End With

                If strRota.Length > 0 Then
                    strWhere &= " AND CAST(`nf`.`rota` AS UNSIGNED) IN (" & strRota & ") " & vbCrLf
                End If

                ' rdbImprimirTodas has no branch here, so it adds no generation filter.
                If rdbImprimirNaoGDs.Checked Then
                    strWhere &= " AND `nf`.`micro_geracao` = false " & vbCrLf
                    strWhere &= " AND `nf`.`micro_geracao_distribuida` = false " & vbCrLf
                ElseIf rdbImprimirGDs.Checked Then
                    strWhere &= " AND `nf`.`micro_geracao` = true " & vbCrLf
                ElseIf rdbImprimirVinculadas.Checked Then
                    strWhere &= " AND `nf`.`micro_geracao_distribuida` = true " & vbCrLf
                ElseIf rdbImprimirGDsVinculadas.Checked Then
                    strWhere &= " AND (`nf`.`micro_geracao` = true  OR `nf`.`micro_geracao_distribuida` = true) " & vbCrLf
                ElseIf rdbImprimirEmpresa.Checked Then
                    strWhere &= " AND (`nf`.`micro_geracao` = true  OR `nf`.`micro_geracao_distribuida` = true OR `nf`.`tarifa_branca` = true OR `nf`.`irrigacao_aquicultura` = true) " & vbCrLf

                End If
                strWhere &= " AND `nf`.`anomes_fat` = '" & anomes_fat & "' " & vbCrLf
                ' Boolean.ToString yields True or False, which MySQL reads as boolean literals.
                ' Combined with the clause below, ticking chkMobile keeps only mobile rows with
                ' mobile_retorno set.
                strWhere &= " AND `nf`.`mobile` = " & chkMobile.Checked.ToString() & " " & vbCrLf

            Else
                ' With no mode selected, the filter asks for an empty invoice number and month.
                strWhere &= " AND `nf`.`numnf` = '' " & "AND `nf`.`anomes_fat` = ''" & vbCrLf
            End If

            ' Applies to all three modes. Mobile invoices are included only once mobile_retorno is
            ' set.
            strWhere &= " AND (`nf`.`mobile` = false OR (`nf`.`mobile` = true AND `nf`.`mobile_retorno` = true))" & vbCrLf

        End If

        Return strWhere
    End Function

    ''' <summary>
    ''' Backslashes are doubled and single quotes doubled for use inside a quoted MySQL literal. For
    ''' example, d'agua becomes d''agua and a\b becomes a\\b. Nothing becomes an empty string.
    ''' </summary>
    Private Function EscapaLiteralSql(valor As String) As String
        If valor Is Nothing Then Return String.Empty
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Each comma-separated entry is trimmed. Pure-digit entries go in bare, quoted entries have
    ''' their quotes stripped, and every other entry is escaped and re-quoted. For example, 12,
    ''' 'ab', x'y gives 12, 'ab', 'x''y'. An empty list gives '' rather than nothing, so the IN
    ''' clause stays well-formed.
    ''' </summary>
    Private Function ListaLiteraisSql(lista As String) As String
        Dim itens As New List(Of String)
        For Each item As String In If(lista, String.Empty).Split(","c)
            Dim valor As String = item.Trim()
            If valor.Length >= 2 AndAlso valor.StartsWith("'") AndAlso valor.EndsWith("'") Then
                valor = valor.Substring(1, valor.Length - 2)
            ElseIf valor.Length > 0 AndAlso valor.All(Function(c As Char) c >= "0"c AndAlso c <= "9"c) Then
                itens.Add(valor)
                Continue For
            End If
            itens.Add("'" & EscapaLiteralSql(valor) & "'")
        Next
        Return String.Join(", ", itens)
    End Function

    Public Function ValidaCampos() As Boolean
        Dim blnValidaCampos As Boolean = True
        Dim strMsgErro As String = ""

        ' A missing print message for the month blocks printing, except on one development machine
        ' name. In that branch the function ends without Return, so VB yields False.
        If fRetornaMensagem(dtpMesAno.Text) = "" And Environment.MachineName <> "devhost.example" Then
            MessageBox.Show("Favor cadastrar a mensagem que será impressa na fatura conforme o Mês/Ano informado!", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Information)
            blnValidaCampos = False
        Else
            ' Only the active mode's fields are checked. The first empty field sets the message
            ' and receives focus.
            If rdbImprimirPorFatura.Checked = True Then
                If tabControl_FaturaAvulsa.SelectedTab.Name = "pageFaturaAvulsa" Then

                    If txtNumeroFaturaAvulsa.Text.Length = 0 Then
                        strMsgErro = "Digite um número de fatura para realizar a impressão!"
                        blnValidaCampos = False
                        txtNumeroFaturaAvulsa.Focus()
                    End If
                ElseIf tabControl_FaturaAvulsa.SelectedTab.Name = "pageFaturaPorFaixa" Then

                    If txtFaixaFaturaInicio.Text.Length = 0 Then
                        strMsgErro = "Digite um número de fatura inicial para realizar a impressão!"
                        blnValidaCampos = False
                        txtFaixaFaturaInicio.Focus()
                    ElseIf txtFaixaFaturaFinal.Text.Length = 0 Then
                        strMsgErro = "Digite um número de fatura final para realizar a impressão!"
                        blnValidaCampos = False
                        txtFaixaFaturaFinal.Focus()
                    End If
                End If
            ElseIf rdbImprimirPorIdentificacao.Checked Then
                If txtZona.Text.Length = 0 Then
                    strMsgErro = "Digite a zona que deseja realizar a impressão!"
                    blnValidaCampos = False
                    txtZona.Focus()
                ElseIf txtLivro.Text.Length = 0 Then
                    strMsgErro = "Digite o livro que deseja realizar a impressão!"
                    blnValidaCampos = False
                    txtLivro.Focus()
                ElseIf txtConta.Text.Length = 0 Then
                    strMsgErro = "Digite a conta que deseja realizar a impressão!"
                    blnValidaCampos = False
                    txtConta.Focus()
                End If
            ElseIf rdbImprimirPorRotaAgrupamento.Checked Then
                ' An empty route list means routes were never fetched, and is rejected the same
                ' way as a list with nothing checked.
                With lstRotas
                    If .Items.Count > 0 Then
                        If Not .Items.Cast(Of ListViewItem)().Any(Function(item As ListViewItem) item.Checked) Then
                            strMsgErro = "Selecione ao menos uma rota para realizar a impressão!"
                            blnValidaCampos = False
                            lstRotas.Focus()
                        End If
                    Else
                        strMsgErro = "Selecione ao menos uma rota para realizar a impressão!"
                        blnValidaCampos = False
                        lstRotas.Focus()
                    End If
                End With
            End If
            If blnValidaCampos = False Then
                MessageBox.Show(strMsgErro, "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            Return blnValidaCampos
        End If
    End Function

    Private Sub txt_Enter(sender As Object, e As EventArgs) Handles txtZona.Enter, txtLivro.Enter,
                                                                                    txtConta.Enter, txtFaixaFaturaInicio.Enter, txtFaixaFaturaFinal.Enter,
                                                                                    txtNumeroFaturaAvulsa.Enter
        Try

            ' Late-bound so one handler serves every hooked TextBox. Entering a box selects all
            ' its text so typing replaces it.
            With sender
                .SelectionStart = 0
                .SelectionLength = Len(.Text)
            End With

        Catch ex As Exception
            MessageBox.Show("Ocorreu um Erro Inesperado. Favor, Contate o Administrador do Sistema ou a Equipe de Suporte de sua localidade! ", "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txt_Leave(sender As Object, e As EventArgs) Handles txtZona.Leave, txtLivro.Leave,
                                                                    txtConta.Leave
        Try

            With sender
                ' Zero-pads on leaving: zona to 3, livro to 2, conta to 6 characters. For example,
                ' conta 45 becomes 000045, and an empty box becomes all zeros.
                If .name = "txtZona" Then
                    .Text = .Text.PadLeft(3, "0")
                ElseIf .name = "txtLivro" Then
                    .Text = .Text.PadLeft(2, "0")
                ElseIf .name = "txtConta" Then
                    .Text = .Text.PadLeft(6, "0")
                End If
            End With

        Catch ex As Exception

        End Try
    End Sub

    Private Sub txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtZona.KeyPress, txtLivro.KeyPress,
                                                                                txtConta.KeyPress, txtFaixaFaturaInicio.KeyPress, txtFaixaFaturaFinal.KeyPress,
                                                                                txtNumeroFaturaAvulsa.KeyPress
        Dim short_KeyChar As Short

        short_KeyChar = Asc(e.KeyChar)
        Try
            ' Enter is swallowed and turned into a Tab keystroke, moving focus to the next field.
            If e.KeyChar = ChrW(Keys.Return) Then
                ' here we handled the enter key
                e.Handled = True
                SendKeys.Send("{TAB}")
            End If

            ' Only backspace (8) and the ASCII digits 48–57 pass. Any other key, Enter included,
            ' is replaced by character 0 and marked handled, so it never reaches the box.
            If short_KeyChar <> 8 And (short_KeyChar < 48 Or short_KeyChar > 57) Then
                short_KeyChar = 0
            End If
            e.KeyChar = Chr(short_KeyChar)

            If short_KeyChar = 0 Then e.Handled = True
        Catch ex As Exception
        End Try
    End Sub
End Class
