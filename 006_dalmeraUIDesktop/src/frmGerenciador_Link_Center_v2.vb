''' <summary>
''' Compares the consumer and consumer-unit lists returned by the importer's strSql_fatd query with
''' those from its strSql_fatf query, and lists the differences in dgvGerenciador so an operator can
''' import them one at a time. The radio buttons decide which kinds of difference PreencheGrid
''' builds. Load first runs the importer over six base tables, then checks a radio button, and that
''' triggers the first fill. Each grid row keeps both DynamicEntity objects in its cells. The import
''' button uses them for confirmations, audit inserts and Importar, and the info button passes the
''' same objects to MostrarDados for a field-by-field view in fmeInformacoes. Every query reuses
''' objBancoDados, whose QUERY_NAME is set just before each repBancoDados call.
''' </summary>
Public Class frmGerenciador_Link_Center_v2

    Private flgSender As Integer
    Private flgSender1 As Integer

    ''' <summary>
    ''' Shared importer. Each setParametros call switches strSql_fatd, strSql_fatf and
    ''' colunas_id_fatf to a table, so these must be read only after the matching setParametros. It
    ''' also performs the imports and reading updates.
    ''' </summary>
    Dim Gerencial As New clsImportadorMelreLia
    ''' <summary>
    ''' One entity object is reused for every query. Its QUERY_NAME holds the SQL text and is
    ''' overwritten before each Consultar2 or Execute.
    ''' </summary>
    Dim objBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados  'Instancia objBancoDados para a entidade entidadeAtualizaBancoDados
    Dim repBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados  'Instancia repBancoDados para o repositório do atualizador

    ''' <summary>
    ''' Rows for dgvGerenciador are collected here and added in a single AddRange at the end of
    ''' PreencheGrid. The list is recreated on every fill.
    ''' </summary>
    Dim pLinhasDataGridView As List(Of DataGridViewRow)
    ''' <summary>
    ''' Rows for dgvInformacoes, rebuilt on each MostrarDados call.
    ''' </summary>
    Private pLinhasDataGridViewInformacoes As List(Of DataGridViewRow)

    Private imageInfo As Image = My.Resources.info
    Private imageImportar As Image = My.Resources.down

    Dim tooltip_columns As New ToolTip()

    ''' <summary>
    ''' Set to True after the six base-table imports in Load succeed, so a later Load of the same
    ''' form instance skips them. If one of them throws, the flag stays False.
    ''' </summary>
    Private importouSubTabelas As Boolean = False

    ''' <summary>
    ''' One handler serves all seven radio buttons and rebuilds the grid for whichever one became
    ''' selected.
    ''' </summary>
    Private Sub AtualizaCheckBoxes(sender As Object, e As EventArgs) Handles rdbTodos.CheckedChanged, rdbAltCadConsum.CheckedChanged,
        rdbAltCadUnidades.CheckedChanged, rdbTransfTitularidade.CheckedChanged, rdbTrocaMedidor.CheckedChanged, rdbNovosConsumidores.CheckedChanged, rdbNovaUnidade.CheckedChanged
        ' CheckedChanged fires for the button being unchecked as well as the one being checked.
        ' Leaving on the unchecked one fills the grid once per switch instead of twice.
        If sender.checked = False Then Exit Sub
        PreencheGrid()
    End Sub

    Private Sub PreencheGrid()
        Try

            ' Starts from an empty row list and an empty grid, so rows from a previous filter
            ' never remain.
            pLinhasDataGridView = New List(Of DataGridViewRow)
            dgvGerenciador.Rows.Clear()
            ' New consumers are MelreLia entities whose billing id column (colunas_id_fatf) is
            ' empty or "0". Their billing cell holds "" instead of an entity, and MostrarDados
            ' relies on that to tell them apart.
            If rdbTodos.Checked = True Or rdbNovosConsumidores.Checked = True Then
                'Seleciona itens que estão no link center mas não estão no faturamento
                Gerencial.setParametros("consumidores")
                objBancoDados.QUERY_NAME = Gerencial.strSql_fatd
                Dim dataTableConsumidoresMelreLia As DataTable = repBancoDados.Consultar2(objBancoDados)
                Dim dynamicEntities_LC As List(Of clsImportadorMelreLia.DynamicEntity) = clsImportadorMelreLia.GerarListaEntidadesDinamicas(dataTableConsumidoresMelreLia)
                Dim novos = dynamicEntities_LC.Where(Function(e) String.IsNullOrEmpty(e.properties(Gerencial.colunas_id_fatf)) OrElse e.properties(Gerencial.colunas_id_fatf) = "0").ToList()
                For Each nv As clsImportadorMelreLia.DynamicEntity In novos
                    Dim dataGridRow As New DataGridViewRow()
                    dataGridRow.CreateCells(dgvGerenciador)
                    dataGridRow.Cells(cTipoAlteracao.Index).Value = "Novo Consumidor"
                    dataGridRow.Cells(cDescricao.Index).Value = nv.properties("nome")
                    ' Consumers have no route, so the route cell is 0. The route column is hidden
                    ' when only consumer filters are selected.
                    dataGridRow.Cells(cRota.Index).Value = 0
                    dataGridRow.Cells(cIdMelreLia.Index).Value = nv.properties("id_melreLia")
                    dataGridRow.Cells(cIdFaturamento.Index).Value = nv.properties("consreg")
                    dataGridRow.Cells(cEntidadeMelreLia.Index).Value = nv
                    dataGridRow.Cells(cEntidadeFaturamento.Index).Value = ""
                    pLinhasDataGridView.Add(dataGridRow)
                Next

            End If

            ' New units use the same empty-or-"0" id test against the unit query. The description
            ' joins zona, livro and conta with dots; for example, zona 1, livro 2, conta 35 gives
            ' "1.2.35".
            If rdbTodos.Checked = True Or rdbNovaUnidade.Checked = True Then
                'Seleciona itens que estão no link center mas não estão no faturamento
                Gerencial.setParametros("unidades consumidoras")
                objBancoDados.QUERY_NAME = Gerencial.strSql_fatd
                Dim dataTableConsumidoresMelreLia As DataTable = repBancoDados.Consultar2(objBancoDados)
                Dim dynamicEntities_LC As List(Of clsImportadorMelreLia.DynamicEntity) = clsImportadorMelreLia.GerarListaEntidadesDinamicas(dataTableConsumidoresMelreLia)
                Dim novos = dynamicEntities_LC.Where(Function(e) String.IsNullOrEmpty(e.properties(Gerencial.colunas_id_fatf)) OrElse e.properties(Gerencial.colunas_id_fatf) = "0").ToList()
                For Each nv As clsImportadorMelreLia.DynamicEntity In novos
                    Dim dataGridRow As New DataGridViewRow()
                    dataGridRow.CreateCells(dgvGerenciador)
                    dataGridRow.Cells(cTipoAlteracao.Index).Value = "Nova Unidade Consumidora"
                    dataGridRow.Cells(cDescricao.Index).Value = nv.properties("zona") & "." & nv.properties("livro") & "." & nv.properties("conta")
                    dataGridRow.Cells(cRota.Index).Value = nv.properties("rota")
                    dataGridRow.Cells(cIdMelreLia.Index).Value = nv.properties("id_melreLia")
                    dataGridRow.Cells(cIdFaturamento.Index).Value = nv.properties("id_fatwin")
                    dataGridRow.Cells(cEntidadeMelreLia.Index).Value = nv
                    dataGridRow.Cells(cEntidadeFaturamento.Index).Value = ""
                    pLinhasDataGridView.Add(dataGridRow)
                Next

            End If


            ' Changed consumers are entities that have a billing id but no equal entity, by
            ' DynamicComparer, in the billing list. Each block runs its own queries, so rdbTodos
            ' fetches the consumer list here again.
            If rdbTodos.Checked = True Or rdbAltCadConsum.Checked = True Then
                'Seleciona os Consumidores que estão no MelreLia e estão no faturamento
                ' e que tem itens Alterados.
                Gerencial.setParametros("consumidores")
                'Consumidores no link center
                objBancoDados.QUERY_NAME = Gerencial.strSql_fatd
                Dim dataTableConsumidoresMelreLia As DataTable = repBancoDados.Consultar2(objBancoDados)
                Dim dynamicEntities_LC As List(Of clsImportadorMelreLia.DynamicEntity) = clsImportadorMelreLia.GerarListaEntidadesDinamicas(dataTableConsumidoresMelreLia)

                'Consumidores no fatwin
                objBancoDados.QUERY_NAME = Gerencial.strSql_fatf
                Dim dataTableConsumidoresFaturamento As DataTable = repBancoDados.Consultar2(objBancoDados)
                Dim dynamicEntities_FAT As List(Of clsImportadorMelreLia.DynamicEntity) = clsImportadorMelreLia.GerarListaEntidadesDinamicas(dataTableConsumidoresFaturamento)

                ' Keeps only MelreLia entities that are already linked to billing: the id is not
                ' empty and not "0", the complement of the first block's filter.
                Dim melreLiaAtributos As List(Of clsImportadorMelreLia.DynamicEntity) = dynamicEntities_LC.Where(Function(e) Not String.IsNullOrEmpty(e.properties(Gerencial.colunas_id_fatf)) AndAlso e.properties(Gerencial.colunas_id_fatf) <> "0").ToList()

                'Itens do MelreLia que diferem do faturamento
                Dim itensForaMelreLia = melreLiaAtributos.Except(dynamicEntities_FAT, New clsImportadorMelreLia.DynamicComparer()).ToList()

                ' Except only says that no equal billing entity exists. The billing entity with
                ' the same id is then found so it can be stored in the row for comparison and
                ' import.
                For Each cm As clsImportadorMelreLia.DynamicEntity In itensForaMelreLia
                    'Verifica se o Item existe no Faturamento
                    Dim itemExisteFaturamento As Object = dynamicEntities_FAT.Where(Function(e) e.properties(Gerencial.colunas_id_fatf) = cm.properties(Gerencial.colunas_id_fatf)).ToList()
                    ' An entity whose id has no billing counterpart produces no row here.
                    If itemExisteFaturamento.count = 0 Then Continue For
                    Dim Descricao As String
                    If cm.properties("consreg") = "99998402" Then Descricao = ""

                    Dim dataGridRow As New DataGridViewRow()
                    dataGridRow.CreateCells(dgvGerenciador)
                    dataGridRow.Cells(cTipoAlteracao.Index).Value = "Alteração Cadast. Consumidor"
                    dataGridRow.Cells(cDescricao.Index).Value = cm.properties("nome")
                    dataGridRow.Cells(cRota.Index).Value = 0
                    dataGridRow.Cells(cIdMelreLia.Index).Value = cm.properties("id_melreLia")
                    dataGridRow.Cells(cIdFaturamento.Index).Value = cm.properties("consreg")
                    dataGridRow.Cells(cEntidadeMelreLia.Index).Value = cm
                    dataGridRow.Cells(cEntidadeFaturamento.Index).Value = itemExisteFaturamento(0)
                    pLinhasDataGridView.Add(dataGridRow)
                Next
            End If

            ' One pass over the changed units serves three filters. Each unit is classified as
            ' title transfer, meter swap or plain registration change.
            If rdbTodos.Checked = True Or rdbAltCadUnidades.Checked = True Or rdbTransfTitularidade.Checked = True Or rdbTrocaMedidor.Checked = True Then
                'Seleciona um que tem fatura, troca de consumidor, etc
                Dim dynamicEntities_LC As List(Of clsImportadorMelreLia.DynamicEntity)
                Dim dynamicEntities_FAT As List(Of clsImportadorMelreLia.DynamicEntity)
                Gerencial.setParametros("unidades consumidoras")
                'Unidades consumidoras no link center
                objBancoDados.QUERY_NAME = Gerencial.strSql_fatd
                Dim dataTableConsumidoresMelreLia As DataTable = repBancoDados.Consultar2(objBancoDados)
                dynamicEntities_LC = clsImportadorMelreLia.GerarListaEntidadesDinamicas(dataTableConsumidoresMelreLia)

                'unidades consumidoras no fatwin
                objBancoDados.QUERY_NAME = Gerencial.strSql_fatf
                Dim dataTableConsumidoresFaturamento As DataTable = repBancoDados.Consultar2(objBancoDados)
                dynamicEntities_FAT = clsImportadorMelreLia.GerarListaEntidadesDinamicas(dataTableConsumidoresFaturamento)

                'Seleciona os Unidades Consumidoras que estão no MelreLia e estão no faturamento e que tem itens Alterados.
                Dim melreLiaAtributos As List(Of clsImportadorMelreLia.DynamicEntity) = dynamicEntities_LC.Where(Function(e) Not String.IsNullOrEmpty(e.properties(Gerencial.colunas_id_fatf)) AndAlso e.properties(Gerencial.colunas_id_fatf) <> "0").ToList()

                'Itens do MelreLia que diferem do faturamento
                Dim itensForaMelreLia = melreLiaAtributos.Except(dynamicEntities_FAT, New clsImportadorMelreLia.DynamicComparer()).ToList()

                For Each cm As clsImportadorMelreLia.DynamicEntity In itensForaMelreLia

                    Dim cons As Object = dynamicEntities_FAT.Where(Function(e) e.properties(Gerencial.colunas_id_fatf) = cm.properties(Gerencial.colunas_id_fatf)).ToList()
                    ' A title transfer means the billing unit with the same id has a different
                    ' cons_id, compared as strings.
                    Dim ExisteTroca As Boolean = dynamicEntities_FAT.Any(Function(e) e.properties(Gerencial.colunas_id_fatf).ToString() = cm.properties(Gerencial.colunas_id_fatf).ToString() AndAlso Not e.properties("cons_id").ToString().Equals(cm.properties("cons_id").ToString()))
                    ' A meter swap means the billing unit with the same id has a different
                    ' idmedidor value.
                    Dim ExisteTrocaMedidor As Boolean = dynamicEntities_FAT.Any(Function(e) e.properties(Gerencial.colunas_id_fatf) = cm.properties(Gerencial.colunas_id_fatf) AndAlso Not e.properties("idmedidor").Equals(cm.properties("idmedidor")))

                    ' The ElseIf chain gives title transfer priority. Under rdbTodos, a unit whose
                    ' consumer and meter both changed appears only as "Transf. de Titularidade".
                    ' Under rdbTrocaMedidor alone, the first branch is false, so the same unit
                    ' appears as "Troca de Medidor".
                    If ExisteTroca And (rdbTransfTitularidade.Checked = True Or rdbTodos.Checked = True) Then
                        'Consumidor Trocou
                        Dim dataGridRow As New DataGridViewRow()
                        dataGridRow.CreateCells(dgvGerenciador)
                        dataGridRow.Cells(cTipoAlteracao.Index).Value = "Transf. de Titularidade"
                        dataGridRow.Cells(cDescricao.Index).Value = cm.properties("zona") & "." & cm.properties("livro") & "." & cm.properties("conta")
                        dataGridRow.Cells(cRota.Index).Value = cm.properties("rota")
                        dataGridRow.Cells(cIdMelreLia.Index).Value = cm.properties("id_melreLia")
                        dataGridRow.Cells(cIdFaturamento.Index).Value = cm.properties("id_fatwin")
                        dataGridRow.Cells(cEntidadeMelreLia.Index).Value = cm
                        ' cons(0) is the billing unit with the same id, kept for the info view and
                        ' the reading updates.
                        dataGridRow.Cells(cEntidadeFaturamento.Index).Value = cons(0)
                        pLinhasDataGridView.Add(dataGridRow)
                    ElseIf ExisteTrocaMedidor And (rdbTrocaMedidor.Checked = True Or rdbTodos.Checked = True) Then
                        'Seleciona diferente medidor
                        Dim dataGridRow As New DataGridViewRow()
                        dataGridRow.CreateCells(dgvGerenciador)
                        dataGridRow.Cells(cTipoAlteracao.Index).Value = "Troca de Medidor"
                        dataGridRow.Cells(cDescricao.Index).Value = cm.properties("zona") & "." & cm.properties("livro") & "." & cm.properties("conta")
                        dataGridRow.Cells(cRota.Index).Value = cm.properties("rota")
                        dataGridRow.Cells(cIdMelreLia.Index).Value = cm.properties("id_melreLia")
                        dataGridRow.Cells(cIdFaturamento.Index).Value = cm.properties("id_fatwin")
                        dataGridRow.Cells(cEntidadeMelreLia.Index).Value = cm
                        dataGridRow.Cells(cEntidadeFaturamento.Index).Value = cons(0)
                        pLinhasDataGridView.Add(dataGridRow)

                    ElseIf Not ExisteTrocaMedidor And Not ExisteTroca And (rdbAltCadUnidades.Checked = True Or rdbTodos.Checked = True) Then
                        'Unidades Consumidoras alteraram item
                        Dim dataGridRow As New DataGridViewRow()
                        dataGridRow.CreateCells(dgvGerenciador)
                        dataGridRow.Cells(cTipoAlteracao.Index).Value = "Alteração Cadast. Unidades Consumidoras"
                        dataGridRow.Cells(cDescricao.Index).Value = cm.properties("zona") & "." & cm.properties("livro") & "." & cm.properties("conta")
                        dataGridRow.Cells(cRota.Index).Value = cm.properties("rota")
                        dataGridRow.Cells(cIdMelreLia.Index).Value = cm.properties("id_melreLia")
                        dataGridRow.Cells(cIdFaturamento.Index).Value = cm.properties("id_fatwin")
                        dataGridRow.Cells(cEntidadeMelreLia.Index).Value = cm
                        dataGridRow.Cells(cEntidadeFaturamento.Index).Value = cons(0)
                        pLinhasDataGridView.Add(dataGridRow)

                    End If

                Next
            End If

            ' Rows are added in one batch. An empty result only shows a message and leaves the
            ' grid empty.
            If pLinhasDataGridView.Count > 0 Then
                dgvGerenciador.Rows.AddRange(pLinhasDataGridView.ToArray)
                ' The route column only means something for unit rows. It is hidden when only a
                ' consumer filter is selected and shown for rdbTodos and the unit filters.
                If rdbAltCadConsum.Checked = True Or rdbNovosConsumidores.Checked = True Then
                    dgvGerenciador.Columns(cRota.Index).Visible = False
                Else
                    dgvGerenciador.Columns(cRota.Index).Visible = True
                End If
            Else
                MessageBox.Show("Nenhum dado para ser gerenciado !")
            End If
            lblRegistros.Text = "Quantidade de Registros: " & dgvGerenciador.Rows.Count

        Catch ex As Exception
            ' Wraps the error with the routine name. Err.Description holds the caught exception's
            ' message, and the original is kept as the inner exception.
            Throw New Exception("Erro: " & Err.Description & " na Rotina PreencheGrid", ex)
        End Try
    End Sub

    Private Sub frmGerenciador_Link_Center_v2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' An error here is shown and closes the screen: under Mono an exception that leaves Load never
        ' reaches the menu's Try (Show prints it and returns) and the program's message loop ends.
        Try

            column_button_importar.Image = imageImportar
            column_button_info.Image = imageInfo

            ' The importer runs with empty ids and True for each base table, in a fixed order:
            ' municipios, distritos, bairros, logradouros, agrupamentos, consumidores.
            If Not importouSubTabelas Then
                Gerencial.Insert_Update("municipios", "", "", True)
                Gerencial.Insert_Update("distritos", "", "", True)
                Gerencial.Insert_Update("bairros", "", "", True)
                Gerencial.Insert_Update("logradouros", "", "", True)
                Gerencial.Insert_Update("agrupamentos", "", "", True)
                Gerencial.Insert_Update("consumidores", "", "", True)
                importouSubTabelas = Not importouSubTabelas
            End If

            ' Checking a radio button raises CheckedChanged, so PreencheGrid runs here during
            ' Load, and its errors land in the Catch below. The two listed logins start on the
            ' new-units filter; everyone else starts on rdbTodos.
            If vUsuario.LOGIN = "admin" Or vUsuario.LOGIN = "operador1" Then
                rdbNovaUnidade.Checked = True
            Else
                rdbTodos.Checked = True
            End If

        Catch ex As Exception
            MessageBox.Show("Ocorreu o Erro: " & Err.Description & " - Rotina: frmGerenciador_Link_Center_v2_Load", "Aviso de Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End Try
    End Sub

    Private Sub dgvGerenciador_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvGerenciador.CellFormatting

        ' Only the two button columns get tooltips, set per cell each time the cell is formatted.
        If e.ColumnIndex = column_button_info.Index Or e.ColumnIndex = column_button_importar.Index Then
            With dgvGerenciador.Rows(e.RowIndex).Cells(e.ColumnIndex)
                .ToolTipText = If(e.ColumnIndex = column_button_info.Index, "Visualizar Informações", "Importar Dados")
            End With
        End If

    End Sub

    Private Sub dgvGerenciador_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvGerenciador.CellContentClick

        Dim strSQL_leituras As String

        Try
            ' Clicks on the header row have RowIndex -1 and are ignored.
            If e.RowIndex < 0 Then Exit Sub
            ' Commits a pending cell edit before the row's values are read.
            If dgvGerenciador.CurrentCell.IsInEditMode AndAlso dgvGerenciador.IsCurrentCellDirty Then dgvGerenciador.EndEdit()

            ' Declared as Object so it can be passed to Importar's ByRef Boolean. It stays False
            ' unless Importar reaches a success assignment.
            Dim etapa As Object = False
            Dim continuar_importacao As Boolean
            ' message stays No unless the reading dialog below is shown. For every other kind of
            ' change, Importar therefore receives importarLeituras = False.
            Dim message As DialogResult = DialogResult.No

            ' The row's kind comes from the text PreencheGrid wrote into cTipoAlteracao. These
            ' exact strings also select the branches in Importar and MostrarDados.
            Dim isTransTit As Boolean = (dgvGerenciador.Rows(e.RowIndex).Cells(cTipoAlteracao.Index).Value = "Transf. de Titularidade")
            Dim isTrocaMed As Boolean = (dgvGerenciador.Rows(e.RowIndex).Cells(cTipoAlteracao.Index).Value = "Troca de Medidor")
            Dim el_lc As Object = dgvGerenciador.Rows(e.RowIndex).Cells(cEntidadeMelreLia.Index).Value
            Dim el_faturamento As Object = dgvGerenciador.Rows(e.RowIndex).Cells(cEntidadeFaturamento.Index).Value

            Select Case e.ColumnIndex
                Case column_button_importar.Index
                    Dim messageValue As DialogResult = MessageBox.Show("Você tem certeza que deseja importar os dados da " & dgvGerenciador.Rows(e.RowIndex).Cells(cTipoAlteracao.Index).Value & " da(o) " & dgvGerenciador.Rows(e.RowIndex).Cells(cDescricao.Index).Value & "?", "Confirmação", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                    If messageValue = DialogResult.Yes Then
                        ' Only title transfers and meter swaps update readings before the import.
                        ' AtualizaLeituras receives the billing entity first, then the MelreLia
                        ' entity.
                        If isTransTit Or isTrocaMed Then
                            Gerencial.AtualizaLeituras(isTransTit, isTrocaMed, el_faturamento, el_lc, False)
                            If isTrocaMed Then
                                Try
                                    ' A meter swap stops here, with no audit row and no import,
                                    ' when the current reading is already above the last one. For
                                    ' example, leitura_atual 1530 against ultima_leitura 1500
                                    ' stops the swap. If either value cannot be converted, the
                                    ' exception is swallowed and the swap continues.
                                    If CDbl(el_faturamento.properties.Item("leitura_atual")) > CDbl(el_faturamento.properties.Item("ultima_leitura")) Then
                                        MessageBox.Show("Esta troca de medidor não pode ser realizada, pois a leitura atual já é maior que a leitura anterior, troca será realizada no próximo faturamento!", "Alerta", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                        Exit Sub
                                    End If
                                Catch exs As Exception
                                    'Nada
                                End Try
                            End If
                            ' The answer to this question is recorded in the audit row and also
                            ' becomes importarLeituras for Importar.
                            message = MessageBox.Show("Deseja alterar as leituras da ZLC " & dgvGerenciador.Rows(e.RowIndex).Cells(cDescricao.Index).Value & "?", "Confirmação", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                            ' Builds a MySQL-style INSERT ... SET audit row from the billing
                            ' entity's unit id, zona, livro and conta, with both reading columns
                            ' fixed at 0. LiteralNumerico makes sure each of those four values is
                            ' spliced in as a number.
                            strSQL_leituras += " INSERT INTO `" & gstrDBFatwin & "`.`auditoria_importador_gerenciador_leituras` " & vbNewLine
                            strSQL_leituras += " SET " & vbNewLine
                            strSQL_leituras += " `unid_id` = " + LiteralNumerico(el_faturamento.properties.Item("id_fatwin")) + ", " + vbNewLine
                            strSQL_leituras += " `zona` = " + LiteralNumerico(el_faturamento.properties.Item("zona")) + ", " + vbNewLine
                            strSQL_leituras += " `livro` = " + LiteralNumerico(el_faturamento.properties.Item("livro")) + ", " + vbNewLine
                            strSQL_leituras += " `conta` = " + LiteralNumerico(el_faturamento.properties.Item("conta")) + ", " + vbNewLine
                            strSQL_leituras += " `acao` = '" & If(message = DialogResult.Yes, "Autorizou troca das leituras", "Não autorizou troca das leituras") & "', " & vbNewLine
                            strSQL_leituras += " `ultima_leitura_antes` = 0, " & vbNewLine
                            strSQL_leituras += " `ultima_leitura_depois` = 0, " & vbNewLine
                            strSQL_leituras += " `id_usuario` = " & vUsuario.ID.ToString() & ", " & vbNewLine
                            strSQL_leituras += " `data_hora` = NOW(); "
                            objBancoDados.QUERY_NAME = strSQL_leituras
                            repBancoDados.Execute(objBancoDados)
                        End If
                        ' True only when the reading question was answered Yes. Importar passes
                        ' this to the unit import as importarLeituras.
                        continuar_importacao = (message = DialogResult.Yes)
                        Importar(dgvGerenciador.Rows(e.RowIndex).Cells(cTipoAlteracao.Index).Value, dgvGerenciador.Rows(e.RowIndex).Cells(cEntidadeMelreLia.Index).Value, etapa, continuar_importacao)

                        ' After a successful import the row is hidden rather than removed. The
                        ' label then counts only visible, non-new rows, so hidden rows drop out of
                        ' the total.
                        If CBool(etapa) Then
                            dgvGerenciador.Rows(e.RowIndex).Visible = False
                            MessageBox.Show("Dados importados!", "Concluído", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            lblRegistros.Text = "Quantidade de Registros: " & dgvGerenciador.Rows.Cast(Of DataGridViewRow)().Where(Function(row) Not row.IsNewRow AndAlso row.Visible).Count()
                        End If
                    ElseIf messageValue = DialogResult.No Then
                        MessageBox.Show("Operação cancelada pelo usuário!", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

                Case column_button_info.Index
                    ' Fills dgvInformacoes for this row, then shows the panel in front of the
                    ' grid.
                    Call MostrarDados(dgvGerenciador.Rows(e.RowIndex).Cells(cTipoAlteracao.Index).Value, el_lc, el_faturamento)
                    With fmeInformacoes
                        .Visible = True
                        .BringToFront()
                    End With
            End Select
        Catch ex As Exception
            Throw New Exception("Erro: " & Err.Description & " na Rotina dgvGerenciador_CellContentClick", ex)
        End Try

    End Sub

    ''' <summary>
    ''' Imports one grid row into billing. importou is set True only when an import call completes.
    ''' It is set False when an open invoice blocks the import or the user cancels, and it is left
    ''' as passed for an unknown tipoAlteracao. Errors are rethrown with the routine name.
    ''' </summary>
    Private Sub Importar(tipoAlteracao As String, entidadeMelreLia As Object, ByRef importou As Boolean, importarLeituras As Boolean)
        Try
            Dim message As DialogResult
            Dim flgTemFAt As Object
            Dim strSQL_leituras As String = ""

            Select Case tipoAlteracao
                ' Both consumer kinds import by id_melreLia and consreg, and always pass True as
                ' the last argument.
                Case "Novo Consumidor", "Alteração Cadast. Consumidor"
                    Gerencial.Insert_Update("consumidores", entidadeMelreLia.properties.Item("id_melreLia"), entidadeMelreLia.properties.Item("consreg"), True)
                    importou = True
                Case "Nova Unidade Consumidora", "Alteração Cadast. Unidades Consumidoras", "Transf. de Titularidade", "Troca de Medidor"
                    ' Invoice checks apply only to title transfers and meter swaps of units that
                    ' already have an id_fatwin. New units and plain registration changes go
                    ' straight to the import below. And evaluates both sides, so properties is
                    ' read for every unit row.
                    If Not String.IsNullOrEmpty(entidadeMelreLia.properties.Item("id_fatwin")) And (tipoAlteracao = "Transf. de Titularidade" Or tipoAlteracao = "Troca de Medidor") Then
                        flgTemFAt = Gerencial.Verifica_Se_Tem_Fatura(entidadeMelreLia)
                        ' An invoice in collection (Fatura_Em_Arrecadacao) blocks the import
                        ' outright, without writing an audit row.
                        If flgTemFAt = clsImportadorMelreLia.TemFatura.Fatura_Em_Arrecadacao Then
                            MessageBox.Show("Não é possível fazer importação dos dados, pois já existe uma fatura em arrecadação para a unidade consumidora selecionada!", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            importou = False
                            Exit Sub
                        ElseIf flgTemFAt = clsImportadorMelreLia.TemFatura.Fatura_Em_Faturamento Then
                            ' An invoice in billing (Fatura_Em_Faturamento) only needs
                            ' confirmation. The answer is audited whether it is Yes or No. Any
                            ' other TemFatura result skips this step and imports directly.
                            message = MessageBox.Show("Existe uma fatura para a unidade consumidora selecionada em faturamento!" & vbNewLine &
                            "Informações de leitura e(ou) consumidor da unidade consumidora e caderno de leitura poderão ser alteradas." & vbNewLine &
                            "Para que as alterações sejam processadas, é necessário que a fatura seja recalculada!" & vbNewLine & "Deseja realmente realizar a operação?", "Confirmação", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                            ' The audit values come from the MelreLia entity here, while the click
                            ' handler's audit row uses the billing entity.
                            strSQL_leituras += " INSERT INTO `" & gstrDBFatwin & "`.`auditoria_importador_gerenciador_leituras` " & vbNewLine
                            strSQL_leituras += " SET " & vbNewLine
                            strSQL_leituras += " `unid_id` = " + LiteralNumerico(entidadeMelreLia.properties.Item("id_fatwin")) + ", " + vbNewLine
                            strSQL_leituras += " `zona` = " + LiteralNumerico(entidadeMelreLia.properties.Item("zona")) + ", " + vbNewLine
                            strSQL_leituras += " `livro` = " + LiteralNumerico(entidadeMelreLia.properties.Item("livro")) + ", " + vbNewLine
                            strSQL_leituras += " `conta` = " + LiteralNumerico(entidadeMelreLia.properties.Item("conta")) + ", " + vbNewLine
                            strSQL_leituras += " `acao` = '" & If(message = DialogResult.Yes, " Autorizou a troca com fatura em faturamento", "Cancelou a operação") & "', " & vbNewLine
                            strSQL_leituras += " `ultima_leitura_antes` = 0, " & vbNewLine
                            strSQL_leituras += " `ultima_leitura_depois` = 0, " & vbNewLine
                            strSQL_leituras += " `id_usuario` = " & vUsuario.ID.ToString() & ", " & vbNewLine
                            strSQL_leituras += " `data_hora` = NOW(); "
                            objBancoDados.QUERY_NAME = strSQL_leituras
                            repBancoDados.Execute(objBancoDados)

                            ' A refusal stops the import after its audit row has been written, so
                            ' the cancellation stays recorded.
                            If (message = DialogResult.No) Then
                                MessageBox.Show("Importação cancelada pelo usuário!", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                importou = False
                                Exit Sub
                            Else
                                'Atualiza id leitura da transferência de titularidade
                                If tipoAlteracao = "Transf. de Titularidade" Then
                                    ' On an approved title transfer while an invoice is in
                                    ' billing, the consumer id on the reading record is updated
                                    ' first, and a second audit row records that step.
                                    Gerencial.AtualizaConsIdLeitMensal_NF(entidadeMelreLia)
                                    strSQL_leituras = " INSERT INTO `" & gstrDBFatwin & "`.`auditoria_importador_gerenciador_leituras` " & vbNewLine
                                    strSQL_leituras += " SET " & vbNewLine
                                    strSQL_leituras += " `unid_id` = " + LiteralNumerico(entidadeMelreLia.properties.Item("id_fatwin")) + ", " + vbNewLine
                                    strSQL_leituras += " `zona` = " + LiteralNumerico(entidadeMelreLia.properties.Item("zona")) + ", " + vbNewLine
                                    strSQL_leituras += " `livro` = " + LiteralNumerico(entidadeMelreLia.properties.Item("livro")) + ", " + vbNewLine
                                    strSQL_leituras += " `conta` = " + LiteralNumerico(entidadeMelreLia.properties.Item("conta")) + ", " + vbNewLine
                                    strSQL_leituras += " `acao` = '" & If(message = DialogResult.Yes, "Autorizou a troca de consumidor no caderno de leitura e fatura", "Cancelou a operação") & "', " & vbNewLine
                                    strSQL_leituras += " `ultima_leitura_antes` = 0, " & vbNewLine
                                    strSQL_leituras += " `ultima_leitura_depois` = 0, " & vbNewLine
                                    strSQL_leituras += " `id_usuario` = " & vUsuario.ID.ToString() & ", " & vbNewLine
                                    strSQL_leituras += " `data_hora` = NOW(); "
                                    objBancoDados.QUERY_NAME = strSQL_leituras
                                    repBancoDados.Execute(objBancoDados)
                                End If
                            End If
                        End If
                    End If
                    ' Every unit kind that was not stopped above ends here. The reading-import
                    ' choice from the click handler is passed on unchanged.
                    Gerencial.Insert_Update("unidades consumidoras", entidadeMelreLia.properties.Item("id_melreLia"), entidadeMelreLia.properties.Item("id_fatwin"), importarLeituras)
                    importou = True
            End Select

        Catch ex As Exception
            Throw New Exception("Erro: " & Err.Description & " na Rotina Importar", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Turns a value into invariant-culture decimal text so only a number's digits, sign and point
    ''' reach the audit SQL. For example, "12.50" stays "12.50" and "1e3" becomes "1000" under
    ''' NumberStyles.Float. Empty or non-numeric input makes Decimal.Parse throw, which the caller's
    ''' Catch wraps.
    ''' </summary>
    Private Shared Function LiteralNumerico(valor As Object) As String
        Dim numero As Decimal = Decimal.Parse(Convert.ToString(valor, Globalization.CultureInfo.InvariantCulture), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture)
        Return numero.ToString(Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>
    ''' Lists, field by field, how the MelreLia entity differs from the billing entity for one row.
    ''' Which fields are compared depends on the kind of change.
    ''' </summary>
    Private Sub MostrarDados(tipoAlteracao As String, entidadeMelreLia As Object, entidadeFaturamento As Object)
        Try
            Dim newRow As DataGridViewRow
            Dim campos As String = ""

            pLinhasDataGridViewInformacoes = New List(Of DataGridViewRow)
            dgvInformacoes.Rows.Clear()

            Select Case tipoAlteracao
                Case "Novo Consumidor", "Alteração Cadast. Consumidor"
                    campos = "nome,matricula,cpf_cnpj,inscr,rg,dddtel,telefone,dddcel,cel,email,nomepai,nomemae,profissao,cep,end,bairro,cidade,uf"
                Case "Nova Unidade Consumidora", "Alteração Cadast. Unidades Consumidoras"
                    campos = "zona,livro,conta,rota,sequencia,numero_caixa,situacao,regiao,grupo,clas,ta,num,eletr,fase,data_ligacao," &
                             "data_religacao,data_desligamento,data_entrada,data_corte,nome,cpf_cnpj,banco,agenc,cc,cep,end,cidade,bairro,entrega," &
                             "agrupa,ap_saude,ilum,envio_email_fatura,latitude,longitude"
                Case "Transf. de Titularidade"
                    campos = "nome,ultima_leitura,leitura_atual"
                    ' For title transfers and meter swaps, readings are recalculated with
                    ' AtualizaLeituras before the comparison, so the panel shows the values after
                    ' that update.
                    Gerencial.AtualizaLeituras(True, False, entidadeFaturamento, entidadeMelreLia, False)
                Case "Troca de Medidor"
                    campos = "num,eletr,ultima_leit_troca_medidor,constante_medidor,ultima_leitura,residuo"
                    Gerencial.AtualizaLeituras(False, True, entidadeFaturamento, entidadeMelreLia, False)
            End Select

            ' Rows follow the key order of the MelreLia entity's properties. Keys outside the
            ' chosen field list are skipped.
            For Each col As String In entidadeMelreLia.properties.Keys
                If Not campos.Split(",").Contains(col) Then Continue For
                ' For new items the billing cell holds "", so GetType().Name is "String". Every
                ' listed field is then shown with a blank billing value. Otherwise only fields
                ' whose values differ are shown.
                If entidadeFaturamento.GetType().Name = "String" OrElse entidadeMelreLia.properties.Item(col) <> entidadeFaturamento.properties.Item(col) Then
                    newRow = New DataGridViewRow()
                    newRow.CreateCells(dgvInformacoes)
                    newRow.Cells(cColuna.Index).Value = col
                    newRow.Cells(cValor_MelreLia.Index).Value = entidadeMelreLia.properties.Item(col)
                    newRow.Cells(cValor_Faturamento.Index).Value = If(entidadeFaturamento.GetType().Name = "String", "", entidadeFaturamento.properties.Item(col))
                    pLinhasDataGridViewInformacoes.Add(newRow)
                End If
            Next
            ' If no field differs, the panel opens with an empty grid.
            dgvInformacoes.Rows.AddRange(pLinhasDataGridViewInformacoes.ToArray)

        Catch ex As Exception
            Throw New Exception("Erro: " & Err.Description & " na Rotina MostrarDados", ex)
        End Try
    End Sub

    Private Sub btnFechar_Info_Click(sender As Object, e As EventArgs) Handles btnFechar_Info.Click
        With fmeInformacoes
            .Visible = False
        End With
    End Sub

    ''' <summary>
    ''' Enter on the info column triggers the same info handling as a click. Enter on the import
    ''' column does nothing, so an import needs a real click.
    ''' </summary>
    Private Sub dgvGerenciador_KeyPress(sender As Object, e As KeyPressEventArgs) Handles dgvGerenciador.KeyPress
        If dgvGerenciador.CurrentCell.ColumnIndex = column_button_info.Index Then
            If e.KeyChar = Chr(13) Then 'enter
                Dim verCell As New System.Windows.Forms.DataGridViewCellEventArgs(dgvGerenciador.CurrentCell.ColumnIndex, dgvGerenciador.CurrentCell.RowIndex)
                dgvGerenciador_CellContentClick(sender, verCell)
            End If
        End If
    End Sub

End Class
