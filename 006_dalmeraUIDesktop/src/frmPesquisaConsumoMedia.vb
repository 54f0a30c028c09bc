Imports dalmera.BLL
Imports dalmera.BLL.Repositorio
Imports dalmera.ENTIDADE
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports dalmera.Facade

Public Class frmPesquisaConsumoMedia

    Private Sub frmPesquisaConsumoMedia_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Adiciona o evento de pintura de linhas ao DataGridView
        AddHandler dtgResult.RowPrePaint, AddressOf dtgResult_RowPrePaint
        Load_Rota()
    End Sub

    ' Carrega o combobox com as Rotas
    Private Sub Load_Rota()

        ' rota is text; converting it to DECIMAL sorts numerically, so "2" comes before "10".
        Dim QUERY_NAME_STR_SQL As String = "SELECT `rota` FROM `uc_faturamento` GROUP BY rota ORDER BY CONVERT(rota,DECIMAL)"
        Dim entAtualizaBancoDados As New entidadeAtualizaBancoDados
        Dim repAtualizaBancoDados As New repositorioAtualizaBancoDados
        Dim dt As DataTable

        entAtualizaBancoDados.QUERY_NAME = QUERY_NAME_STR_SQL
        dt = repAtualizaBancoDados.Consultar(entAtualizaBancoDados)

        ' Item inicial que representa todas as rotas
        Dim rowSelecione As DataRow = dt.NewRow()
        rowSelecione("rota") = "Selecione..."
        dt.Rows.InsertAt(rowSelecione, 0)

        ' Crie um BindingSource
        Dim bindingSource As New BindingSource()
        bindingSource.DataSource = dt

        ' Configure o ComboBox para usar o BindingSource
        cmbRota.DataSource = bindingSource
        ' Both members must match the column name in the SELECT above. The search reads
        ' cmbRota.Text, so the displayed route is what filters.
        cmbRota.DisplayMember = "rota"
        cmbRota.ValueMember = "rota"

    End Sub
    Private Sub Pesquisa_Consumos()

        ' sql is filled inside InvokeUI. Invoke runs synchronously, so the text is complete before
        ' it is passed to the repository below.
        Dim sql As String = ""
        Dim consumos As DataTable

        ' Controls are read through InvokeUI because this method may run off the UI thread; only
        ' the query itself runs outside it. consumo falls back to leit_atual minus leit_ant when
        ' null, so it can be negative.
        InvokeUI(Sub()
                     ' Criar uma string com o formato "yyyyMM"
                     Dim mes_ano As String = Format(dtpMesAno.Value, "yyyyMM")
                     ' Montando uma consulta SQL com join para buscar o consumo e a situacao do IMOVEL
                     sql = $"SELECT `uc`.`nome`, 
`uc`.`end`, 
`leitmensal`.`rota`, 
`leitmensal`.`zona`, 
`leitmensal`.`livro`, 
`leitmensal`.`conta`, 
`uc`.`situacao`, 
CONVERT(`seq`, CHAR) AS `sequencia`, 
`leit_ant` AS `leit_anterior`, 
`leit_atual` AS `leit_atual`, 
IF(ISNULL(`consumo`),`leit_atual`-`leit_ant`,`consumo`) `consumo`, 
`configuracoes`.`valor` AS `media_percent`, 
COALESCE(`CalculaMediaConsumo`(`leitmensal`.`unid_id`, `leitmensal`.`cons_id`, '{mes_ano}'), 0) AS `media`, 
COALESCE(`getUltimosConsumos`('{mes_ano}', 12, `leitmensal`.`cons_id`, `leitmensal`.`unid_id`), '') AS `UltimosConsumos` 
FROM `leitmensal` 
LEFT JOIN `configuracoes` ON `configuracoes`.`nome` = 'percentual.media' 
LEFT JOIN `uc_faturamento` `uc` ON `leitmensal`.`zona` = `uc`.`zona` AND `leitmensal`.`livro` = `uc`.`livro` AND `leitmensal`.`conta` = `uc`.`conta` "

                     ' Verifica se uma Rota foi selecionada
                     If cmbRota.Text <> "" AndAlso cmbRota.Text <> "Selecione..." Then
                         ' Single quotes are doubled so the route text stays inside one SQL string
                         ' literal.
                         sql += " WHERE leitmensal.rota = '" & cmbRota.Text.Replace("'", "''") & "' "
                     End If

                     ' Same numeric ordering for seq, which is compared as a number here but
                     ' selected as text.
                     sql += " ORDER BY CONVERT(`seq`, DECIMAL);"
                 End Sub)

        Dim entAtualizaBancoDados As New entidadeAtualizaBancoDados
        Dim repAtualizaBancoDados As New repositorioAtualizaBancoDados

        entAtualizaBancoDados.QUERY_NAME = sql

        consumos = repAtualizaBancoDados.Consultar(entAtualizaBancoDados)

        InvokeUI(Sub()
                     ' Clearing the source first lets AutoGenerateColumns rebuild the columns from
                     ' the new table's schema.
                     dtgResult.DataSource = Nothing
                     dtgResult.CurrentCell = Nothing
                     dtgResult.ClearSelection()
                     dtgResult.AutoGenerateColumns = True

                     Try
                         ' Definir o DataSource antes de ajustar o DataGridView
                         dtgResult.DataSource = consumos

                         ' Ajustar o DataGridView
                         dtgResult.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.AllCells
                         dtgResult.ReadOnly = True
                         dtgResult.AllowUserToAddRows = False
                         dtgResult.SelectionMode = DataGridViewSelectionMode.FullRowSelect

                         ' Formatar e alinhar colunas específicas
                         If dtgResult.Columns.Contains("media") Then
                             ' N0 rounds for display only, so an average of 123.6 shows as 124.
                             dtgResult.Columns("media").DefaultCellStyle.Format = "N0"
                             dtgResult.Columns("media").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                         End If

                         If dtgResult.Columns.Contains("consumo") Then
                             dtgResult.Columns("consumo").DefaultCellStyle.Format = "N0"
                             dtgResult.Columns("consumo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                         End If

                         lblStatusText.Text = "Registros encontrados: " & consumos.Rows.Count.ToString()
                     Catch ex As Exception
                         ' Only binding and formatting errors are caught here; an exception from
                         ' Consultar is not handled in this method.
                         MessageBox.Show("Erro ao executar consulta:" & vbCrLf & ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                         ' Tente limpar o DataGridView novamente caso o erro ocorra
                         dtgResult.DataSource = Nothing
                     End Try

                 End Sub)
    End Sub
    Private Sub btPesquisar_Click(sender As Object, e As EventArgs) Handles btPesquisar.Click

        Dim oReportaProgresso As New ReportaProgresso
        Dim oAction As Action = New Action(Sub() Pesquisa_Consumos())

        Dim frmBarraProgresso As FrmBarraProgressoGenerica = New FrmBarraProgressoGenerica(oAction)
        frmBarraProgresso.pMensagem = "Processando os dados do período informado ..."
        frmBarraProgresso.Label2.Text = "Processando os dados do período informado ..."
        AddHandler frmBarraProgresso.FormClosed, AddressOf frmBarraProgresso_FormClosed
        frmBarraProgresso.ShowDialog()
        frmBarraProgresso.Dispose()

    End Sub

    Private Sub frmBarraProgresso_FormClosed(sender As Object, e As FormClosedEventArgs)
        ' Este sub é chamado quando o formulário frmBarraProgresso é fechado
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub
    ' Evento para pintar as linhas que atendem ao critério
    Private Sub dtgResult_RowPrePaint(ByVal sender As Object, ByVal e As DataGridViewRowPrePaintEventArgs) Handles dtgResult.RowPrePaint

        ' Verificar se a linha é válida
        If e.RowIndex >= 0 AndAlso e.RowIndex < dtgResult.RowCount AndAlso Not dtgResult.Rows(e.RowIndex).IsNewRow Then
            ' A null or non-numeric media_percent, such as when the 'percentual.media' setting row
            ' is absent from the LEFT JOIN, makes TryParse fail and leaves the row's style
            ' unchanged.
            Dim row As DataGridViewRow = dtgResult.Rows(e.RowIndex)

            ' Verifique se os valores são numéricos
            If row.Cells("consumo").Value IsNot DBNull.Value AndAlso row.Cells("media").Value IsNot DBNull.Value Then
                Dim consumo As Double = 0
                Dim media As Double = 0
                ' The configured percentage becomes a factor. With media_percent 20 and media 100
                ' the factor is 1.2: consumption above 120 is yellow, below 80 is grey, and 80 to
                ' 120 gets the default colours. Negative consumption is tested before the low
                ' band, so it shows red rather than grey. When media is 0, which the query returns
                ' when no average exists, no colour is applied at all, even for negative
                ' consumption.
                Dim variacao_media As Double = 0

                ' Verificar se os valores são numéricos
                If Double.TryParse(row.Cells("consumo").Value.ToString(), consumo) AndAlso
               Double.TryParse(row.Cells("media_percent").Value.ToString(), variacao_media) AndAlso
               Double.TryParse(row.Cells("media").Value.ToString(), media) Then

                    ' Converter a variação da média para um fator (por exemplo, 10% se torna 1.10)
                    variacao_media = 1 + variacao_media / 100

                    ' Verificar se media é maior que zero
                    If media > 0 Then
                        ' Verificar se consumo é maior que media * variacao_media
                        If consumo > (media * variacao_media) Then
                            ' Definir cor de fundo e outras propriedades conforme necessário
                            row.DefaultCellStyle.BackColor = Color.LightGoldenrodYellow  ' Cor de fundo da linha
                            row.DefaultCellStyle.SelectionBackColor = Color.DarkSalmon  ' Cor de fundo ao selecionar
                            row.DefaultCellStyle.ForeColor = Color.Black  ' Cor do texto
                            row.DefaultCellStyle.SelectionForeColor = Color.White  ' Cor do texto ao selecionar
                        ElseIf consumo < 0 Then
                            ' Definir cor de fundo para linhas com consumo menor que 0
                            row.DefaultCellStyle.BackColor = Color.LightCoral  ' Cor de fundo da linha
                            row.DefaultCellStyle.SelectionBackColor = Color.DarkRed  ' Cor de fundo ao selecionar
                            row.DefaultCellStyle.ForeColor = Color.Black  ' Cor do texto
                            row.DefaultCellStyle.SelectionForeColor = Color.White  ' Cor do texto ao selecionar
                        ElseIf consumo < (media - (media * (variacao_media - 1))) Then
                            ' Definir cor de fundo para linhas com consumo abaixo da média menos o percentual
                            row.DefaultCellStyle.BackColor = Color.LightGray  ' Cor de fundo da linha
                            row.DefaultCellStyle.SelectionBackColor = Color.Gray  ' Cor de fundo ao selecionar
                            row.DefaultCellStyle.ForeColor = Color.Black  ' Cor do texto
                            row.DefaultCellStyle.SelectionForeColor = Color.White  ' Cor do texto ao selecionar
                        Else
                            ' Restaurar a cor de fundo padrão para linhas que não atendem ao critério
                            row.DefaultCellStyle.BackColor = SystemColors.Window  ' Cor de fundo padrão
                            row.DefaultCellStyle.SelectionBackColor = SystemColors.Highlight  ' Cor de fundo ao selecionar
                            row.DefaultCellStyle.ForeColor = SystemColors.ControlText  ' Cor do texto padrão
                            row.DefaultCellStyle.SelectionForeColor = SystemColors.HighlightText  ' Cor do texto ao selecionar
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Invoke blocks until the UI thread has run the action, so its side effects are visible when
    ''' this returns.
    ''' </summary>
    Private Sub InvokeUI(ByVal action As Action)
        If Me.InvokeRequired Then
            Me.Invoke(action)
        Else
            action.Invoke()
        End If
    End Sub

End Class
