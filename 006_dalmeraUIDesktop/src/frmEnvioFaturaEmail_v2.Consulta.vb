' Builds and runs the invoice search for this e-mail sending form, then shows the result in
' dgvFaturas and handles what the user does in the grid. btnConsultar_Click puts together a MySQL
' SELECT over `nf` and its joins, adds the WHERE clause from Monta_Filtro_Pesquisa, and binds the
' returned DataTable. It then calls Ajusta_Grid to add the checkbox and icon columns around the
' bound ones. Two fields are shared across handlers. maiorTamanho is set before binding and read
' by CellFormatting to align amounts. linhaSelecionadaAnterior is reset to 0 after each load and
' then tracked by SelectionChanged. Clicks on the added columns toggle selection, open a preview,
' or start the e-mail send.
Partial Public Class frmEnvioFaturaEmail_v2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Character length of the largest Valor formatted with "N2", recomputed on each search. For
    ''' example, a maximum of 12345.67 gives "12,345.67", which is 9 characters.
    ''' </summary>
    Dim maiorTamanho As Double

    ''' <summary>
    ''' Left-pads zone to 3 digits, book to 2 and account to 6 with zeros when focus leaves the box,
    ''' so the equality filters in Monta_Filtro_Pesquisa compare fixed-width text. For example, "7"
    ''' in txtZona becomes "007". Text that is already long enough is left as it is, and any
    ''' exception is swallowed.
    ''' </summary>
    Private Sub txt_Leave(sender As Object, e As EventArgs) Handles txtConta.Leave, txtLivro.Leave, txtZona.Leave
        Try
            With sender
                ' sender is typed Object, so .name and .Text are resolved at run time.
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

    ''' <summary>
    ''' Restricts the three identifier boxes to digits and Backspace, and turns Enter into a Tab
    ''' keystroke.
    ''' </summary>
    Private Sub txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtConta.KeyPress, txtLivro.KeyPress, txtZona.KeyPress
        Dim KeyAscii As Short = Asc(e.KeyChar)

        Try
            ' Sending TAB moves focus to the next control, which also fires txt_Leave and pads the
            ' box just left.
            If e.KeyChar = Chr(Keys.Return) Then
                e.Handled = True
                System.Windows.Forms.SendKeys.Send("{TAB}")
            End If

            ' Only Backspace (8) and '0' to '9' (48 to 57) pass. For example, 'a' is 97, which is
            ' above 57, so it becomes 0 and is discarded. Enter (13) also ends up here, so it
            ' never reaches the box.
            If Not (KeyAscii = 8) And (KeyAscii < 48 Or KeyAscii > 57) Then
                KeyAscii = 0
            End If

            ' Writing Chr(0) back and setting Handled stops the rejected key from reaching the
            ' TextBox.
            e.KeyChar = Chr(KeyAscii)
            If KeyAscii = 0 Then
                e.Handled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' When filtering is on, only one group of boxes is enabled: the three identifier boxes when
    ''' Identificador is checked, otherwise the name box. Turning filtering off disables all four
    ''' boxes.
    ''' </summary>
    Private Sub chkFiltrar_CheckedChanged(sender As Object, e As EventArgs) Handles chkFiltrar.CheckedChanged
        rdbFiltrosIdentificador.Enabled = sender.checked
        rdbFiltrosConsumidor.Enabled = sender.checked

        If sender.checked Then
            txtZona.Enabled = rdbFiltrosIdentificador.Checked
            txtLivro.Enabled = rdbFiltrosIdentificador.Checked
            txtConta.Enabled = rdbFiltrosIdentificador.Checked
            txtNomeConsumidor.Enabled = Not rdbFiltrosIdentificador.Checked
        Else
            txtZona.Enabled = sender.checked
            txtLivro.Enabled = sender.checked
            txtConta.Enabled = sender.checked
            txtNomeConsumidor.Enabled = sender.checked
        End If
    End Sub

    ''' <summary>
    ''' Only the Identificador button is wired here. Its checked state alone decides whether the
    ''' identifier boxes or the name box are editable.
    ''' </summary>
    Private Sub rdbFiltros_CheckedChanged(sender As Object, e As EventArgs) Handles rdbFiltrosIdentificador.CheckedChanged
        txtZona.Enabled = sender.checked
        txtLivro.Enabled = sender.checked
        txtConta.Enabled = sender.checked
        txtNomeConsumidor.Enabled = Not sender.checked
    End Sub

    Private Sub btnConsultar_Click(sender As Object, e As EventArgs) Handles btnConsultar.Click
        Dim _tabelaResultado As DataTable
        Dim _entidadeAtualizaBancoDados As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
        Dim _repositorioAtualizaBancoDados As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados
        ' query starts as Nothing; VB string concatenation treats Nothing as an empty string, so
        ' the first &= works.
        Dim query As String

        query &= " SELECT `nf`.`numnf` AS `Fatura`, " & vbCrLf
        ' anomes_fat holds yyyyMM text, shown as MM/yyyy; for example, '202403' becomes '03/2024'.
        query &= "        DATE_FORMAT(STR_TO_DATE(`nf`.`anomes_fat`, '%Y%m'), '%m/%Y') AS `Mês/Ano`, " & vbCrLf
        query &= "        `nf`.`grupo` AS `Grupo`, " & vbCrLf
        ' Identificador is column 4, which the ORDER BY below sorts on by position.
        query &= "        CONCAT(`nf`.`zona`, '  ', `nf`.`livro`, '  ', `nf`.`conta`) AS `Identificador`, " & vbCrLf
        query &= "        `uc_faturamento`.`id_aneel_m` AS `NumeroUC`, " & vbCrLf
        ' Rota values longer than 4 characters take characters 3 and 4 of the first four; for
        ' example, '120345' gives '1203', then '03', then 3. Shorter values such as '15' are cast
        ' whole. Monta_Filtro_Pesquisa repeats this expression so the route filter matches the
        ' shown value.
        query &= "        CAST(IF(LENGTH(`nf`.`rota`) > 4, RIGHT(LEFT(`nf`.`rota`, 4), 2), `nf`.`rota`) AS UNSIGNED) AS `Rota`, " & vbCrLf
        query &= "        `consum`.`consreg` AS `Id. Consumidor`, " & vbCrLf
        query &= "        `consum`.`nome` AS `Consumidor`, " & vbCrLf
        query &= "        DATE_FORMAT(STR_TO_DATE(`nf`.`datavenc`, '%Y-%m-%d'), '%d/%m/%Y') AS `Vencimento`, " & vbCrLf
        query &= "        `nf`.`valortot` AS `Valor`, " & vbCrLf
        query &= "        `agrupa`.`descricao` AS `Agrupamento`, " & vbCrLf
        ' Status is PENDENTE when the invoice has no send history or its MAX(envioemail) is 0.
        ' Otherwise it shows the subquery's count: 3 history rows with 2 successful sends give
        ' 'ENVIADO (2/3)'.
        query &= "        IF(COALESCE(`email`.`envioemail`, 0) = 0, 'PENDENTE', CONCAT('ENVIADO ', `email`.`envios`))  AS `Status`, " & vbCrLf
        ' The layout of linhadigitavel depends on the 'codigo.barras.consumo' setting. 'True'
        ' splits codbarra_imagem into four groups of 11 characters plus 1, 'False' groups codbarra
        ' as 5.5 5.6 5.6 1 and the rest, and any other or missing value gives ''.
        query &= "        CASE WHEN `configuracoes`.`valor` = 'True' THEN  CONCAT(MID(`nf`.`codbarra_imagem`,  1, 11), ' ', " & vbCrLf
        query &= "                                                                    MID(`nf`.`codbarra_imagem`, 12,  1), ' ', " & vbCrLf
        query &= "                                                                    MID(`nf`.`codbarra_imagem`, 13, 11), ' ', " & vbCrLf
        query &= "                                                                    MID(`nf`.`codbarra_imagem`, 24,  1), ' ', " & vbCrLf
        query &= "                                                                    MID(`nf`.`codbarra_imagem`, 25, 11), ' ', " & vbCrLf
        query &= "                                                                    MID(`nf`.`codbarra_imagem`, 36,  1), ' ', " & vbCrLf
        query &= "                                                                    MID(`nf`.`codbarra_imagem`, 37, 11), ' ', " & vbCrLf
        query &= "                                                                    MID(`nf`.`codbarra_imagem`, 48,  1)) " & vbCrLf
        query &= "             WHEN `configuracoes`.`valor` = 'False' THEN CONCAT(MID(`nf`.`codbarra`,  1, 5), '.', " & vbCrLf
        query &= "                                                                     MID(`nf`.`codbarra`,  6, 5), ' ', " & vbCrLf
        query &= "                                                                    MID(`nf`.`codbarra`, 11, 5), '.', " & vbCrLf
        query &= "                                                                    MID(`nf`.`codbarra`, 16, 6), ' ', " & vbCrLf
        query &= "                                                                    MID(`nf`.`codbarra`, 22, 5), '.', " & vbCrLf
        query &= "                                                                    MID(`nf`.`codbarra`, 27, 6), ' ', " & vbCrLf
        query &= "                                                                    MID(`nf`.`codbarra`, 33, 1), ' ', " & vbCrLf
        query &= "                                                                    MID(`nf`.`codbarra`, 34)) " & vbCrLf
        query &= "            ELSE '' " & vbCrLf
        query &= "        END AS `linhadigitavel`, " & vbCrLf
        query &= "        IFNULL(nfpix.`pixleitura`, '') AS `pix`, " & vbCrLf
        ' Evaluates to False when the concatenation of agency and account is just '/', meaning
        ' both are empty strings.
        query &= "        IF(CONCAT(`nf`.`agencia`, '/',`nf`.`conta_corrente`) = '/', False, True) AS `debito_em_conta` " & vbCrLf
        query &= " FROM `nf` " & vbCrLf
        query &= " LEFT JOIN `nfpix` ON `nf`.`numnf` = `nfpix`.`numnf` AND `nf`.`mesano` = `nfpix`.`mesano` " & vbCrLf
        query &= " LEFT JOIN `consum` ON `nf`.`cons_id` = `consum`.`consreg` " & vbCrLf
        query &= " LEFT JOIN `agrupa` ON `nf`.`agrupa`  = `agrupa`.`codigo` " & vbCrLf
        query &= " LEFT JOIN `uc_faturamento` ON `nf`.`unid_id` = `uc_faturamento`.`id` " & vbCrLf
        ' The join condition never refers to `nf`, so every invoice row carries the same setting
        ' row.
        query &= " LEFT JOIN `configuracoes` ON `configuracoes`.`nome` =  'codigo.barras.consumo' " & vbCrLf
        ' Aggregates send history per invoice and zone/book/account. MAX(envioemail) is 1 if any
        ' attempt succeeded, and envios counts successes over attempts.
        query &= " LEFT JOIN (SELECT `numnf`, " & vbCrLf
        query &= "                   `zona`, " & vbCrLf
        query &= "                   `livro`, " & vbCrLf
        query &= "                   `conta`, " & vbCrLf
        query &= "                   `dataenvio`, " & vbCrLf
        query &= "                   `rota`, " & vbCrLf
        query &= "                   `email`, " & vbCrLf
        query &= "                   MAX(`envioemail`) AS `envioemail`, " & vbCrLf
        query &= "                   CONCAT('(', SUM(CASE WHEN `envio_email_faturas`.`envioemail` = 1 THEN 1 ELSE 0 END), '/', CAST(COUNT(`envio_email_faturas`.`numnf`)AS CHAR), ')') AS `envios` " & vbCrLf
        query &= vbTab & vbTab & vbTab & "   FROM `envio_email_faturas` " & vbCrLf
        query &= "            GROUP BY `numnf`, `zona`, `livro`, `conta`) AS `email` ON `email`.`numnf` = `nf`.`numnf` " & vbCrLf
        query &= "                                                                  AND `email`.`zona` = `nf`.`zona` " & vbCrLf
        query &= "                                                                  AND `email`.`livro` = `nf`.`livro` " & vbCrLf
        query &= "                                                                  AND `email`.`conta` = `nf`.`conta` " & vbCrLf
        ' The WHERE clause has to sit between the joins and ORDER BY, because its status condition
        ' refers to the `email` alias defined above.
        query &= Monta_Filtro_Pesquisa()
        ' Rows with no history (NULL envioemail) or 0 sort before sent ones in ascending order,
        ' then by identifier, month and invoice number.
        query &= " ORDER BY `email`.`envioemail`, 4, `nf`.`anomes_fat`, `nf`.`numnf`"

        _entidadeAtualizaBancoDados.QUERY_NAME = query

        _tabelaResultado = _repositorioAtualizaBancoDados.Consultar2(_entidadeAtualizaBancoDados)

        ' Null or empty amounts count as 0. DefaultIfEmpty keeps Max from throwing on an empty
        ' table, which gives "0.00" and a length of 4.
        maiorTamanho = _tabelaResultado.AsEnumerable() _
                        .Select(Function(row)
                                    Return If(IsDBNull(row("Valor")) OrElse String.IsNullOrEmpty(row("Valor").ToString()), 0D, _
                                              Convert.ToDecimal(row("Valor")))
                                End Function) _
                        .DefaultIfEmpty(0D) _
                        .Max() _
                        .ToString("N2").Length

        ' Clearing removes the unbound columns added by the previous Ajusta_Grid, because a column
        ' instance can belong to only one grid at a time.
        dgvFaturas.Columns.Clear()
        dgvFaturas.DataSource = _tabelaResultado
        Call Ajusta_Grid()
        dgvFaturas.ClearSelection()
        ' The old index may not exist in the new rows, so SelectionChanged restarts from row 0.
        linhaSelecionadaAnterior = 0

        ' Placed only once, centred on the Selecionar header cell (row index -1). For example, a
        ' header at X 40 with width 50 and a checkbox width of 14 gives X = 40 + 36 \ 2 = 58.
        If chkHeader.Location.X = 0 And chkHeader.Location.Y = 0 Then
            Dim coluna As Rectangle = dgvFaturas.GetCellDisplayRectangle(dgvFaturas.Columns("Selecionar").Index, -1, True)
            chkHeader.Location = New Point(coluna.Location.X + (coluna.Width - chkHeader.Width) \ 2, coluna.Location.Y + (coluna.Height - chkHeader.Height) \ 2)
        End If

        If _tabelaResultado.Rows.Count = 0 Then
            MessageBox.Show("Nenhum dado encontrado para os filtros informados!", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)

            chkHeader.Visible = False
        Else
            chkHeader.Visible = True
        End If

        Call Ativa_Desativa_Enviar_Selecionados()
        Call LimparNaoEnviados()

        ' Any Status other than PENDENTE is counted as sent.
        lblTotalRegistrosQtd.Text = dgvFaturas.Rows.Count
        lblTotalPendentesQtd.Text = dgvFaturas.Rows().Cast(Of DataGridViewRow)().Count(Function(row) row.Cells("Status").Value.ToString() = "PENDENTE")
        lblTotalEnviadosQtd.Text = dgvFaturas.Rows.Cast(Of DataGridViewRow).Count(Function(row) row.Cells("Status").Value.ToString() <> "PENDENTE")
    End Sub

    ''' <summary>
    ''' The button is enabled only if at least one row's Selecionar cell is true. An unset cell
    ''' value converts to False.
    ''' </summary>
    Private Sub Ativa_Desativa_Enviar_Selecionados()
        If dgvFaturas.Rows.Count = 0 Then
            btnEnviarSelecionados.Enabled = False
        Else
            btnEnviarSelecionados.Enabled = dgvFaturas.Rows.Cast(Of DataGridViewRow).Any(Function(row)
                                                                                             Return Convert.ToBoolean(row.Cells("Selecionar").Value)
                                                                                         End Function)
        End If
    End Sub

    ''' <summary>
    ''' "WHERE 1 = 1" lets every later condition start with AND, whichever filters are active.
    ''' </summary>
    Private Function Monta_Filtro_Pesquisa() As String
        Monta_Filtro_Pesquisa = ""

        Monta_Filtro_Pesquisa &= " WHERE 1 = 1 " & vbCrLf
        ' ParseExact requires the pickers' text to be MM/yyyy and throws otherwise. Fixed-width
        ' yyyyMM text compares in date order, so 01/2024 to 03/2024 becomes BETWEEN '202401' AND
        ' '202403'.
        Monta_Filtro_Pesquisa &= "   AND `nf`.`anomes_fat` BETWEEN '" & DateTime.ParseExact(dtpMesAnoDe.Text, "MM/yyyy", Nothing).ToString("yyyyMM") & "' AND '" & DateTime.ParseExact(dtpMesAnoAte.Text, "MM/yyyy", Nothing).ToString("yyyyMM") & "' " & vbCrLf

        ' A GetItem value of 0 adds no condition, so every group is included.
        If cmbAgrupamento.GetItem <> 0 Then
            Monta_Filtro_Pesquisa &= "   AND `nf`.`agrupa` IN ('" & cmbAgrupamento.GetItem & "') " & vbCrLf
        End If

        If cmbRotas.GetItem <> 0 Then
            Monta_Filtro_Pesquisa &= "   AND CAST(IF(LENGTH(`nf`.`rota`) > 4, RIGHT(LEFT(`nf`.`rota`, 4), 2), `nf`.`rota`) AS UNSIGNED) IN (" & cmbRotas.GetItem & ") " & vbCrLf
        End If

        If Not rdbStatusTodos.Checked Then
            Dim Valor As String

            Valor = If(rdbStatusEnviados.Checked, "1", "0")

            Monta_Filtro_Pesquisa &= "   AND IFNULL(`email`.`envioemail`, 0) IN (" & Valor & ") " & vbCrLf
        End If

        If chkFiltrar.Checked Then
            If rdbFiltrosConsumidor.Checked Then
                ' Name match is a substring LIKE. Backslashes and single quotes in the text are
                ' doubled before the text goes into the quoted literal.
                Monta_Filtro_Pesquisa &= "   AND `consum`.`nome` LIKE '%" & txtNomeConsumidor.Text.Trim.Replace("\", "\\").Replace("'", "''") & "%' " & vbCrLf
            Else
                ' All three parts must match exactly; txt_Leave has already zero-padded them.
                Monta_Filtro_Pesquisa &= "   AND `nf`.`zona` = '" & txtZona.Text.Replace("\", "\\").Replace("'", "''") & "' " & vbCrLf
                Monta_Filtro_Pesquisa &= "   AND `nf`.`livro` = '" & txtLivro.Text.Replace("\", "\\").Replace("'", "''") & "' " & vbCrLf
                Monta_Filtro_Pesquisa &= "   AND `nf`.`conta` = '" & txtConta.Text.Replace("\", "\\").Replace("'", "''") & "' " & vbCrLf
            End If
        End If
    End Function

    ''' <summary>
    ''' Must run after DataSource is set, because it looks up bound columns by their SQL aliases.
    ''' The checkbox goes first and the two icon columns go last. Hidden columns stay on each row,
    ''' which is where the e-mail click reads Id. Consumidor.
    ''' </summary>
    Private Sub Ajusta_Grid()
        dgvFaturas.Columns.Insert(0, column_Check_Fatura)
        dgvFaturas.Columns.Add(column_Image_Visualizar)
        dgvFaturas.Columns.Add(column_Image_EnviarEmail)

        With dgvFaturas
            .Columns("Selecionar").Width = 50

            .Columns("Fatura").Width = 150
            .Columns("Mês/Ano").Width = 120
            .Columns("Identificador").Width = 200
            .Columns("Rota").Width = 80
            .Columns("Consumidor").MinimumWidth = 100
            .Columns("Consumidor").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .Columns("Vencimento").Width = 120
            .Columns("Valor").Width = 200
            .Columns("Agrupamento").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns("Status").Width = 150
            .Columns("Visualizar").Width = 80
            .Columns("E-mail").Width = 80

            .Columns("Id. Consumidor").Visible = False
            .Columns("Grupo").Visible = False
            .Columns("linhadigitavel").Visible = False
            .Columns("pix").Visible = False
            .Columns("debito_em_conta").Visible = False
        End With

        ' Sorting is turned off for every column, including the added ones, so rows keep the order
        ' from the query's ORDER BY.
        For Each column As DataGridViewColumn In dgvFaturas.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub

    Private Sub dgvFaturas_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles dgvFaturas.CellFormatting
        ' Shows the invoice number with group separators and no decimals.
        If e.ColumnIndex = dgvFaturas.Columns("Fatura").Index AndAlso e.RowIndex >= 0 Then
            Dim valor_dbl As Decimal = Convert.ToDecimal(e.Value)
            Dim valor As String = valor_dbl.ToString("N0")

            e.Value = String.Format("{0}", valor)
        End If

        ' Pads amounts to a width of 20 plus the gap to maiorTamanho, and the longest value gets 2
        ' more. For example, with maiorTamanho 9, "50.00" is padded to 24, while a 9-character
        ' value has its length treated as 7 and is padded to 22.
        If e.ColumnIndex = dgvFaturas.Columns("Valor").Index AndAlso e.RowIndex >= 0 Then
            Dim valor_dbl As Decimal = Convert.ToDecimal(e.Value)

            Dim valor As String = valor_dbl.ToString("N2")
            Dim textLength As Integer = valor.Length
            If textLength = maiorTamanho Then
                textLength -= 2
            End If
            Dim pad As Integer = 20
            Dim paddedText As String = valor.PadLeft(CInt(pad + (maiorTamanho - textLength)))

            e.Value = String.Format("R$ {0}", paddedText)
        End If
    End Sub

    Private Sub dgvFaturas_SelectionChanged(sender As Object, e As EventArgs) Handles dgvFaturas.SelectionChanged
        ' The event can fire while the grid is being rebound, before Ajusta_Grid has added the
        ' icon columns.
        If dgvFaturas.Columns.Contains("Visualizar") AndAlso dgvFaturas.Columns.Contains("E-mail") Then
            If dgvFaturas.SelectedRows.Count > 0 Then
                ' The previous row goes back to the "_d" images and the newly selected row gets
                ' the "_e" images. Its index is stored so the next change can restore it.
                dgvFaturas.Rows(linhaSelecionadaAnterior).Cells("E-mail").Value = image_email_d
                dgvFaturas.Rows(linhaSelecionadaAnterior).Cells("Visualizar").Value = image_visualizar_d

                With dgvFaturas.SelectedRows(0)
                    .Cells("E-mail").Value = image_email_e
                    .Cells("Visualizar").Value = image_visualizar_e
                End With
                linhaSelecionadaAnterior = dgvFaturas.SelectedRows(0).Index
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both single content clicks and double clicks come here, and the action is chosen by the
    ''' clicked column's name.
    ''' </summary>
    Private Sub dgvFaturas_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvFaturas.CellContentClick, dgvFaturas.CellDoubleClick
        If e.RowIndex >= 0 Then
            Dim coluna As String = dgvFaturas.Columns(e.ColumnIndex).Name

            Select Case coluna
                Case "Selecionar"
                    ' The checkbox value is flipped in code, then the send button state is
                    ' re-evaluated.
                    Dim Selecionado As Boolean = Convert.ToBoolean(dgvFaturas.Rows(e.RowIndex).Cells(e.ColumnIndex).Value)
                    dgvFaturas.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Not Selecionado
                    Call Ativa_Desativa_Enviar_Selecionados()

                Case "Visualizar"
                    ' The preview opens non-modally, owned by this form, and receives the whole
                    ' row, hidden columns included.
                    Dim VisualizacaoForm As New frmEnvioFaturaEmailVisualizacao(dgvFaturas.Rows(e.RowIndex))
                    VisualizacaoForm.Show(Me)

                Case "E-mail"
                    ' Nothing happens unless ValidaParametrosEmail returns True.
                    If ValidaParametrosEmail() Then
                        Dim email As Object
                        Dim aux As String = ""

                        ' Looks up the consumer's address by the hidden Id. Consumidor; COALESCE
                        ' turns a NULL address into ''.
                        email = GetValorTabela("",
                                               "",
                                               "",
                                               aux,
                                               "",
                                               "SELECT COALESCE(email, '') FROM `consum` WHERE `consreg` = '" & Convert.ToString(dgvFaturas.Rows(e.RowIndex).Cells("Id. Consumidor").Value).Replace("\", "\\").Replace("'", "''") & "'")

                        ' With no stored address, the user may type one. That path always passes
                        ' DialogResult.No to EnviaEmail, while a stored address passes the user's
                        ' answer about sending only pending e-mails.
                        If email = "" Then
                            Dim result = MessageBox.Show("Não é possível enviar o e-mail, pois o consumidor não tem um e-mail cadastrado!" & vbCrLf & "Deseja inserir o e-mail manualmente?", "Confirmação", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                            If result = DialogResult.Yes Then
                                Dim EmailForm As New frmEnvioFaturaEmailManual()
                                EmailForm.ShowDialog(Me)

                                ' Any close other than OK cancels the send.
                                If EmailForm.DialogResult <> DialogResult.OK Then
                                    MessageBox.Show("Operação cancelada pelo usuário!", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit Sub
                                End If

                                email = EmailForm.email

                                Call EnviaEmail(dgvFaturas.Rows(e.RowIndex), email, DialogResult.No)
                            Else
                                MessageBox.Show("Operação cancelada pelo usuário!", "Aviso", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            End If
                        Else
                            Dim result = MessageBox.Show("Deseja enviar o e-mail apenas para os e-mails pendentes?" & vbCrLf, "Confirmação", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                            Call EnviaEmail(dgvFaturas.Rows(e.RowIndex), email, result)
                        End If
                    End If
            End Select
        End If
    End Sub
End Class
