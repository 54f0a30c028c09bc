''' <summary>
''' Looks up a consumer unit from its zone, book and account, shows its name, and lists its rows
''' from the descontoprovisorio table in a grid that has per-row edit and delete image columns.
''' Leaving the account box formats the fields and calls CarregaDados. CarregaDados resolves the
''' unit and consumer ids, stores them in fields and rebinds the grid through Ajusta_Grid. Editing
''' and creating open frmCadastroPercentualDescontoLivreDetalhes, and a Yes or OK result reloads the
''' grid. Deleting runs a DELETE and then reloads. Load also calls CarregaDados, so values passed to
''' the three-argument constructor are looked up at once.
''' </summary>
Public Class frmCadastroPercentualDescontoLivre

    ''' <summary>
    ''' Index of the row whose icons SelectionChanged last set; CarregaDados resets it to 0 after
    ''' each rebind.
    ''' </summary>
    Private linhaSelecionadaAnterior As Integer = 0

    Dim objBD As New dalmera.ENTIDADE.entidadeAtualizaBancoDados
    Dim repBD As New dalmera.BLL.Repositorio.repositorioAtualizaBancoDados

    Private column_Image_Editar As New DataGridViewImageColumn
    Private column_Image_Excluir As New DataGridViewImageColumn

    ''' <summary>
    ''' Each selected/unselected image pair loads the same resource, so selected and unselected rows
    ''' show identical icons.
    ''' </summary>
    Private image_editar_d As Image = My.Resources.note_edit_mini
    Private image_editar_e As Image = My.Resources.note_edit_mini
    Private image_excluir_d As Image = My.Resources.remove_min
    Private image_excluir_e As Image = My.Resources.remove_min
    ''' <summary>
    ''' Format applied on Leave, keyed by text box name: "7" in txtZona becomes "007", "3" in
    ''' txtLivro becomes "03", "45" in txtConta becomes "000045".
    ''' </summary>
    Private formatos As New Dictionary(Of String, String) _
    From {{"txtZona", "000"}, {"txtLivro", "00"}, {"txtConta", "000000"}}

    ''' <summary>
    ''' Results of the last lookup, read by btnNovo. Before any lookup they are Nothing, which VB's
    ''' = compares equal to "". A failed lookup sets them to "0".
    ''' </summary>
    Dim cons_id As String
    Dim unid_id As String
    Dim zona As String
    Dim livro As String
    Dim conta As String

    ''' <summary>
    ''' Chains to the parameterless constructor first so the designer controls exist before their
    ''' Text is set; the lookup itself runs from Load.
    ''' </summary>
    Public Sub New(ByVal pZona As String, ByVal pLivro As String, ByVal pConta As String)
        Me.New()
        Me.txtZona.Text = pZona
        Me.txtLivro.Text = pLivro
        Me.txtConta.Text = pConta
    End Sub

    ''' <summary>
    ''' The two image columns are configured once here and the same objects are re-added to the grid
    ''' by Ajusta_Grid on every reload.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        With Me.column_Image_Editar
            .HeaderText = "Editar"
            .Name = "Editar"
            .Image = image_editar_d
        End With
        With Me.column_Image_Excluir
            .HeaderText = "Excluir"
            .Name = "Excluir"
            .Image = image_excluir_d
        End With
    End Sub

    Private Sub frmCadastroPercentualDescontoLivre_Load(sender As Object, e As EventArgs) Handles Me.Load
        CenterFormByOwner(Me, Me.Owner)
        CarregaDados()
    End Sub

    Private Sub txt_KeyDown(sender As Object, e As KeyEventArgs) Handles txtZona.KeyDown, txtLivro.KeyDown, txtConta.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key press keeps Enter from reaching the box, and the sent TAB moves
            ' focus to the next control, so Enter behaves like Tab.
            e.SuppressKeyPress = True
            SendKeys.Send("{TAB}")
        End If
    End Sub

    Private Sub txt_Enter(sender As Object, e As EventArgs) Handles txtZona.Enter, txtLivro.Enter, txtConta.Enter
        Try
            Dim txt As TextBox = CType(sender, TextBox)
            ' SelectAll is queued with BeginInvoke so it runs after focus handling finishes; a
            ' mouse click that gave focus would otherwise reset the selection.
            Me.BeginInvoke(CType(Sub() txt.SelectAll(), MethodInvoker))
        Catch ex As Exception
            MessageBox.Show("Erro ao processar o campo: " & ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txt_Leave(sender As Object, e As EventArgs) Handles txtZona.Leave, txtLivro.Leave, txtConta.Leave
        Try
            Dim txt As TextBox = CType(sender, TextBox)

            Dim nomeCampo As String = txt.Name
            If formatos.ContainsKey(nomeCampo) Then
                Dim texto As String = txt.Text.Trim()
                Dim valor As Integer = 0
                ' Text that fails TryParse, including empty text or a number outside Integer
                ' range, clears the box; "-5" parses and becomes "-005" in txtZona.
                If Integer.TryParse(texto, valor) Then
                    txt.Text = Integer.Parse(txt.Text.Trim()).ToString(formatos(nomeCampo))
                Else
                    ' Se não for número, limpa o campo
                    txt.Text = ""
                End If

                ' Only leaving the account box triggers a lookup; changes to zone or book take
                ' effect the next time account is left.
                If nomeCampo = "txtConta" Then
                    CarregaDados()
                End If
                Exit Sub
            End If

        Catch ex As Exception
            MessageBox.Show("Erro ao processar o campo: " & ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub CarregaDados()

        ' If any box is empty the lookup is skipped, leaving the previous ids, consumer name and
        ' grid untouched.
        If ((txtZona.Text.Trim = "") Or (txtLivro.Text.Trim = "") Or (txtConta.Text.Trim = "")) Then
            Exit Sub
        End If

        ' Concatenates the formatted values, e.g. "007"+"03"+"000045" = "00703000045", to compare
        ' with CONCAT of the same columns; backslashes and single quotes are doubled for the
        ' quoted literal.
        Dim identificacao As String = (txtZona.Text & txtLivro.Text & txtConta.Text).Replace("\", "\\").Replace("'", "''")
        unid_id = GetValorTabela("", "", "", "", "", String.Format("SELECT IFNULL(`id`, 0) AS `unid_id` FROM `uc_faturamento` WHERE CONCAT(`zona`, `livro`, `conta`) IN ('{0}')", identificacao))

        ' An empty id result is treated as unit not found.
        If unid_id <> "" Then
            ' Consumer id and name are read by the unit id found, and the typed zone, book and
            ' account are kept for btnNovo.
            cons_id = GetValorTabela("", "", "", "", "", String.Format("SELECT IFNULL(`cons_id`, 0) AS `cons_id` FROM `uc_faturamento` WHERE `id` IN ('{0}')", unid_id))
            zona = txtZona.Text
            livro = txtLivro.Text
            conta = txtConta.Text
            txtConsumidor.Text = GetValorTabela("", "", "", "", "", String.Format("SELECT IFNULL(`nome`, '') AS `nome` FROM `uc_faturamento` WHERE `id` IN ('{0}')", unid_id))
        Else
            ' On failure the grid is unbound and its columns removed, so no rows of a previously
            ' found unit stay visible.
            cons_id = CType(0, String)
            zona = CType(0, String)
            livro = CType(0, String)
            conta = CType(0, String)
            txtConsumidor.Text = ""
            dgvDados.DataSource = Nothing
            dgvDados.Columns.Clear()
            MessageBox.Show("Unidade Consumidora não localizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim query As String = String.Empty

        query = ""
        query &= "SELECT `descontoprovisorio`.`id`, " & vbCrLf
        query &= "       `descontoprovisorio`.`cons_id`, " & vbCrLf
        query &= "       `descontoprovisorio`.`unid_id`, " & vbCrLf
        query &= "       `descontoprovisorio`.`zona`, " & vbCrLf
        query &= "       `descontoprovisorio`.`livro`, " & vbCrLf
        query &= "       `descontoprovisorio`.`conta`, " & vbCrLf
        query &= "       `descontoprovisorio`.`codigo`, " & vbCrLf
        query &= "       `codigos`.`descri` AS `tipo`, " & vbCrLf
        query &= "       `descontoprovisorio`.`valor`, " & vbCrLf
        ' Appending '01' turns a YYYYMM value into YYYYMMDD so STR_TO_DATE can parse it, and it is
        ' then shown as MM/YYYY.
        query &= "       DATE_FORMAT(STR_TO_DATE(CONCAT(`descontoprovisorio`.`mesano`, '01'), '%Y%m%d'),'%m/%Y') AS `mesano`, " & vbCrLf
        query &= "       DATE_FORMAT(STR_TO_DATE(CONCAT(`descontoprovisorio`.`referencia`, '01'), '%Y%m%d'),'%m/%Y') AS `referencia`, " & vbCrLf
        query &= "       `descontoprovisorio`.`demanda_p`, " & vbCrLf
        query &= "       `descontoprovisorio`.`demanda_fp`, " & vbCrLf
        query &= "       `descontoprovisorio`.`texto_ref` " & vbCrLf
        query &= " FROM  `descontoprovisorio` " & vbCrLf
        ' LEFT JOIN keeps rows whose codigo has no match in codigos; their tipo comes back NULL.
        query &= " LEFT JOIN `codigos` ON `descontoprovisorio`.`codigo` = `codigos`.`num` " & vbCrLf
        query &= String.Format(" WHERE `descontoprovisorio`.`cons_id` = '{0}'", cons_id) & vbCrLf
        query &= String.Format("   AND `descontoprovisorio`.`unid_id` = '{0}'", unid_id) & vbCrLf
        ' Sorts on the raw YYYYMM columns, which order newest first, unlike the MM/YYYY text that
        ' would sort by month first.
        query &= " ORDER BY `descontoprovisorio`.`mesano` DESC, `descontoprovisorio`.`referencia` DESC, `codigo` ASC" & vbCrLf

        objBD.QUERY_NAME = query
        Dim dt As DataTable = repBD.Consultar2(objBD)

        ' Clearing first removes the image columns added by the previous Ajusta_Grid; adding a
        ' column that already belongs to a grid raises an error.
        dgvDados.Columns.Clear()
        dgvDados.DataSource = dt

        Me.Ajusta_Grid()

        dgvDados.ClearSelection()
        ' With an empty result, index 0 names no row; SelectionChanged's Catch absorbs the
        ' resulting error.
        linhaSelecionadaAnterior = 0

    End Sub

    Private Sub Ajusta_Grid()

        ' Added after binding, so the image columns appear to the right of the data columns.
        dgvDados.Columns.Add(Me.column_Image_Editar)
        dgvDados.Columns.Add(Me.column_Image_Excluir)

        With dgvDados

            ' These names must match the aliases in CarregaDados' query; an unknown name returns
            ' Nothing and the property access throws.
            .Columns("id").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns("cons_id").Visible = False
            .Columns("unid_id").Visible = False
            .Columns("zona").Visible = False
            .Columns("livro").Visible = False
            .Columns("conta").Visible = False
            .Columns("codigo").Visible = False
            .Columns("tipo").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .Columns("valor").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns("mesano").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns("referencia").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells

            .Columns("demanda_p").Visible = False
            .Columns("demanda_fp").Visible = False
            .Columns("texto_ref").Visible = False

            .Columns("Editar").Width = 80
            .Columns("Excluir").Width = 80

        End With

        ' Sorting is disabled on every column, including the image ones, so the grid keeps the
        ' query's order.
        For Each coluna As DataGridViewColumn In Me.dgvDados.Columns
            coluna.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' Tooltips live on cells, so they are set again for the new rows on every reload.
        For Each linha As DataGridViewRow In dgvDados.Rows
            linha.Cells("Editar").ToolTipText = "Editar Cadastro"
            linha.Cells("Excluir").ToolTipText = "Excluir Cadastro"
        Next

    End Sub

    Private Sub dgvDados_SelectionChanged(sender As Object, e As EventArgs) Handles dgvDados.SelectionChanged
        Try
            ' Skips events raised while the grid is bound but the image columns have not yet been
            ' added.
            If Me.dgvDados.Columns.Contains("Editar") AndAlso Me.dgvDados.Columns.Contains("Excluir") Then
                If Me.dgvDados.SelectedRows.Count > 0 Then
                    ' Restores the icons of the previously marked row before marking the newly
                    ' selected one; any exception, e.g. a stale index after a reload, is swallowed
                    ' below.
                    dgvDados.Rows(linhaSelecionadaAnterior).Cells("Editar").Value = image_editar_d
                    dgvDados.Rows(linhaSelecionadaAnterior).Cells("Excluir").Value = image_excluir_d
                    With Me.dgvDados.SelectedRows(0)
                        .Cells("Editar").Value = image_editar_e
                        .Cells("Excluir").Value = image_excluir_e
                    End With
                    linhaSelecionadaAnterior = Me.dgvDados.SelectedRows(0).Index
                End If
            End If
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Handles content clicks and double clicks; header clicks have RowIndex -1 and are ignored,
    ''' and only the Editar and Excluir columns act.
    ''' </summary>
    Private Sub dgvDados_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDados.CellContentClick, dgvDados.CellDoubleClick
        Dim resp As DialogResult
        If e.RowIndex >= 0 Then
            Select Case Me.dgvDados.Columns(e.ColumnIndex).Name
                Case "Editar"
                    ' The detail form receives the whole grid row, including the hidden columns.
                    Using frm As New frmCadastroPercentualDescontoLivreDetalhes(dgvDados.Rows(e.RowIndex))
                        resp = frm.ShowDialog(Me)
                    End Using
                Case "Excluir"
                    resp = MessageBox.Show("Deseja realmente excluir o cadastro do desconto selecionado?", "Atenção", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                    If resp = Windows.Forms.DialogResult.Yes Then
                        ' The id cell value is concatenated unquoted into the statement.
                        Dim strSQL = "DELETE FROM `descontoprovisorio` " & _
                            "WHERE `id` = " & dgvDados.Rows(e.RowIndex).Cells("id").Value & ";"
                        objBD.QUERY_NAME = strSQL
                        repBD.Execute2(objBD)
                        MessageBox.Show("Registro excluído com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
            End Select
            ' resp keeps its default value when another column is clicked, and is No when deletion
            ' is declined; neither case reloads.
            If (resp = Windows.Forms.DialogResult.Yes Or resp = Windows.Forms.DialogResult.OK) Then
                Call CarregaDados()
            End If
        End If
    End Sub

    Private Sub btnNovo_Click(sender As Object, e As EventArgs) Handles btnNovo.Click
        ' Blocks creation until a lookup has run; "0" from a failed lookup is not empty, so it
        ' passes this check.
        If (cons_id = "" Or unid_id = "") Then
            MessageBox.Show("É necessário localizar uma Unidade Consumidora antes de inserir um novo registro de desconto", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Dim resp As DialogResult
        ' Passes the ids and zone, book and account stored by the last lookup, not the current
        ' text box contents.
        Using frm As New frmCadastroPercentualDescontoLivreDetalhes(cons_id, unid_id, zona, livro, conta)
            resp = frm.ShowDialog(Me)
        End Using
        If (resp = Windows.Forms.DialogResult.Yes Or resp = Windows.Forms.DialogResult.OK) Then
            Call CarregaDados()
        End If
    End Sub

End Class
