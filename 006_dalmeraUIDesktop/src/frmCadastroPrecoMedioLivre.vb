''' <summary>
''' Looks up a consumer unit by zone, book and account and lists its free-market average price
''' records in a grid with edit and delete image columns. CarregaDados is the central path: it
''' resolves the unit id and consumer id from uc_faturamento, shows the consumer name, queries
''' precomediolivre for that pair and rebuilds the grid through Ajusta_Grid. It runs on load, when
''' the account box is left, and after a details dialog or a confirmed delete. The cons_id and
''' unid_id fields keep the last resolved unit and decide whether btnNovo may add a record.
''' </summary>
Public Class frmCadastroPrecoMedioLivre
    ''' <summary>
    ''' Index of the row whose Editar and Excluir cells were last set by SelectionChanged; it is
    ''' reset to 0 after every reload.
    ''' </summary>
    Dim linhaSelecionadaAnterior As Integer = 0

    Private objBD As New ENTIDADE.entidadeAtualizaBancoDados
    Private repBD As New BLL.Repositorio.repositorioAtualizaBancoDados
    ''' <summary>
    ''' These column objects are created once and added again after each Columns.Clear, so the same
    ''' instances are reused on every reload.
    ''' </summary>
    Private column_Image_Editar As New DataGridViewImageColumn
    Private column_Image_Excluir As New DataGridViewImageColumn

    ''' <summary>
    ''' SelectionChanged puts the _d images on the previously selected row and the _e images on the
    ''' new one; each pair holds the same resource.
    ''' </summary>
    Private image_editar_d As Image = My.Resources.note_edit_mini
    Private image_editar_e As Image = My.Resources.note_edit_mini
    Private image_excluir_d As Image = My.Resources.remove_min
    Private image_excluir_e As Image = My.Resources.remove_min

    ''' <summary>
    ''' Maps each key textbox name to the format string txt_Leave uses for zero padding; for example
    ''' "7" in txtZona becomes "007" and "123" in txtConta becomes "000123".
    ''' </summary>
    Private formatos As New Dictionary(Of String, String) From {
        {"txtZona", "000"},
        {"txtLivro", "00"},
        {"txtConta", "000000"}
    }

    ''' <summary>
    ''' Set by CarregaDados after a lookup and emptied when no unit matches, which makes btnNovo
    ''' refuse to add a record.
    ''' </summary>
    Private cons_id As String
    Private unid_id As String
    Private zona As String
    Private livro As String
    Private conta As String

    ''' <summary>
    ''' Chains to the parameterless constructor first, so InitializeComponent creates the textboxes
    ''' before they are filled; the data itself is loaded later by the Load handler.
    ''' </summary>
    Public Sub New(pZona As String, pLivro As String, pConta As String)

        Me.New()
        Me.txtZona.Text = pZona
        Me.txtLivro.Text = pLivro
        Me.txtConta.Text = pConta
    End Sub

    Public Sub New()

        ' Esta chamada é exigida pelo designer.
        InitializeComponent()

        ' Configuração de Image_Editar 
        With column_Image_Editar
            .HeaderText = "Editar"
            .Name = "Editar"
            .Image = image_editar_d
        End With

        ' Configuração de Image_Excluir 
        With column_Image_Excluir
            .HeaderText = "Excluir"
            .Name = "Excluir"
            .Image = image_excluir_d
        End With

    End Sub

    Private Sub frmCadastroPrecoMedioLivre_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        CenterFormByOwner(Me, Me.Owner)
        ' Loads only if all three boxes were already filled, as through the three-argument
        ' constructor; otherwise CarregaDados returns at once.
        CarregaDados()
    End Sub

    Private Sub txt_KeyDown(sender As Object, e As KeyEventArgs) Handles txtLivro.KeyDown, txtZona.KeyDown, txtConta.KeyDown
        If e.KeyCode = Keys.Enter Then

            e.SuppressKeyPress = True  ' Evita o som "bip"
            ' Moving focus with Tab raises txt_Leave, so Enter in txtConta pads the value and
            ' starts the lookup.
            SendKeys.Send("{TAB}")  ' Dispara Tab para passar o foco

        End If
    End Sub

    Private Sub txt_Enter(sender As Object, e As EventArgs) Handles txtZona.Enter, txtLivro.Enter, txtConta.Enter
        Try
            Dim txtBox As TextBox = CType(sender, TextBox)
            ' BeginInvoke defers SelectAll until the pending focus and mouse processing has
            ' finished, so the whole text ends up selected.
            BeginInvoke(Sub() txtBox.SelectAll())
        Catch ex As Exception
            MessageBox.Show("Erro ao processar o campo: " & ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txt_Leave(sender As Object, e As EventArgs) Handles txtConta.Leave, txtLivro.Leave, txtZona.Leave
        Try
            Dim txtBox As TextBox = CType(sender, TextBox)

            ' Identificando o controle pelo nome

            Dim controleNome = txtBox.Name

            If Me.formatos.ContainsKey(controleNome) Then

                Dim texto = txtBox.Text.Trim()

                Dim valor As Integer = 0

                If Integer.TryParse(texto, valor) Then

                    ' Padding only adds zeros: " 5 " in txtLivro becomes "05", while "1234" in
                    ' txtZona stays "1234".
                    txtBox.Text = Integer.Parse(txtBox.Text.Trim()).ToString(Me.formatos(controleNome))

                Else
                    ' Non-numeric or empty input clears the box, and an empty part makes
                    ' CarregaDados return without querying.
                    txtBox.Text = ""
                End If

                ' Only leaving the account box triggers a lookup; a change to zone or book is used
                ' the next time the account box is left.
                If controleNome = "txtConta" Then

                    CarregaDados()

                End If

            End If

        Catch ex As Exception
            MessageBox.Show("Erro ao processar o campo: " & ex.Message, "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub CarregaDados()
        If Me.txtZona.Text.Trim = "" Or Me.txtLivro.Text.Trim = "" Or Me.txtConta.Text.Trim = "" Then
            Exit Sub
        End If

        ' The padded parts are joined to match CONCAT(zona, livro, conta), for example "001" +
        ' "02" + "000123" gives "00102000123"; backslashes and single quotes are doubled so the
        ' value stays inside the SQL string literal.
        Dim identificacao As String = (txtZona.Text + txtLivro.Text + txtConta.Text).Replace("\", "\\").Replace("'", "''")

        unid_id = GetValorTabela("", "", "", "", "", String.Format("SELECT IFNULL(`id`, 0) AS `unid_id` FROM `uc_faturamento` WHERE CONCAT(`zona`, `livro`, `conta`) IN ('{0}')", identificacao))

        ' An empty result is treated as no matching unit.
        If unid_id <> "" Then

            cons_id = GetValorTabela("", "", "", "", "", String.Format("SELECT IFNULL(`cons_id`, 0) AS `cons_id` FROM `uc_faturamento` WHERE `id` IN ('{0}')", unid_id))

            zona = txtZona.Text
            livro = txtLivro.Text
            conta = txtConta.Text

            txtConsumidor.Text = GetValorTabela("", "", "", "", "", String.Format("SELECT IFNULL(`nome`, '') AS `nome` FROM `uc_faturamento` WHERE `id` IN ('{0}')", unid_id))

        Else

            ' Clears the unit state and the grid so that stale rows are not shown and btnNovo
            ' refuses to add.
            cons_id = ""
            zona = ""
            livro = ""
            conta = ""
            txtConsumidor.Text = ""
            dgvDados.DataSource = Nothing
            dgvDados.Columns.Clear()

            MessageBox.Show("Unidade Consumidora não localizada!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub

        End If

        Dim query As String = String.Empty
        Dim registros As DataTable

        query = ""
        query += " SELECT `precomediolivre`.`id`, " & vbCrLf
        query += "        `precomediolivre`.`cons_id`, " & vbCrLf
        query += "        `precomediolivre`.`unid_id`, " & vbCrLf
        ' Appending '01' to referencia makes a full %Y%m%d date, which is then shown as
        ' month/year; for example 202403 becomes 03/2024.
        query += "        DATE_FORMAT(STR_TO_DATE(CONCAT(`precomediolivre`.`referencia`, '01'), '%Y%m%d'),'%m/%Y') AS `referencia`, " & vbCrLf
        query += "        `precomediolivre`.`preco_medio_mwh` AS `preco_medio` " & vbCrLf
        query += " FROM  `precomediolivre` " & vbCrLf
        query += String.Format(" WHERE `precomediolivre`.`cons_id` = '{0}'", cons_id) & vbCrLf
        query += String.Format("   AND `precomediolivre`.`unid_id` = '{0}'", unid_id) & vbCrLf
        ' Sorts on the stored column rather than the formatted alias, so the newest period comes
        ' first.
        query += " ORDER BY `precomediolivre`.`referencia` DESC " & vbCrLf

        objBD.QUERY_NAME = query
        registros = repBD.Consultar2(objBD)

        ' Clearing the columns before binding lets Ajusta_Grid add the image columns again without
        ' duplicates.
        dgvDados.Columns.Clear()
        dgvDados.DataSource = registros

        Ajusta_Grid()

        dgvDados.ClearSelection()
        linhaSelecionadaAnterior = 0

    End Sub

    ''' <summary>
    ''' Adds the image columns after the bound ones and looks columns up by the aliases in
    ''' CarregaDados' query, so renaming an alias there breaks this method.
    ''' </summary>
    Private Sub Ajusta_Grid()

        dgvDados.Columns.Add(column_Image_Editar)
        dgvDados.Columns.Add(column_Image_Excluir)

        With dgvDados

            .Columns("id").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns("cons_id").Visible = False
            .Columns("unid_id").Visible = False
            .Columns("referencia").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns("preco_medio").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            .Columns("Editar").Width = 80
            .Columns("Excluir").Width = 80

        End With

        ' Sorting is turned off for every column, including the image ones, so the rows keep the
        ' query's newest-first order.
        For Each column As DataGridViewColumn In dgvDados.Columns
            column.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        For Each row As DataGridViewRow In dgvDados.Rows
            row.Cells("Editar").ToolTipText = ("Editar Cadastro")
            row.Cells("Excluir").ToolTipText = ("Excluir Cadastro")
        Next
    End Sub
    Private Sub dgvDados_SelectionChanged(sender As Object, e As EventArgs) Handles dgvDados.SelectionChanged
        Try
            ' Binding the data source can raise this event before Ajusta_Grid has added the image
            ' columns, so the handler waits until both exist.
            If dgvDados.Columns.Contains("Editar") AndAlso dgvDados.Columns.Contains("Excluir") Then
                If dgvDados.SelectedRows.Count > 0 Then

                    ' Restores the previous row's images before marking the new selection; any
                    ' exception here is swallowed by the empty Catch.
                    dgvDados.Rows(linhaSelecionadaAnterior).Cells("Editar").Value = image_editar_d
                    dgvDados.Rows(linhaSelecionadaAnterior).Cells("Excluir").Value = image_excluir_d


                    With dgvDados.SelectedRows.Item(0)
                        .Cells("Editar").Value = image_editar_e
                        .Cells("Excluir").Value = image_excluir_e
                    End With

                    linhaSelecionadaAnterior = dgvDados.SelectedRows.Item(0).Index

                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Handles both content clicks and double clicks; the action depends on the column name, so
    ''' double-clicking a data cell does nothing, and header clicks (RowIndex -1) are ignored.
    ''' </summary>
    Private Sub dgvDados_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDados.CellContentClick, dgvDados.CellDoubleClick

        If e.RowIndex >= 0 Then

            Dim dialogResult As DialogResult

            Select Case dgvDados.Columns(e.ColumnIndex).Name
                Case "Editar"

                    Using frmDetalhes = New frmCadastroPrecoMedioLivreDetalhes(dgvDados.Rows(e.RowIndex))
                        dialogResult = frmDetalhes.ShowDialog(Me)
                    End Using

                Case "Excluir"

                    dialogResult = MessageBox.Show("Deseja realmente excluir o cadastro do preço médio selecionado?", "Atenção", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                    If dialogResult = DialogResult.Yes Then

                        ' The id value from the clicked row is joined directly into the DELETE
                        ' statement.
                        Dim query = "DELETE FROM `precomediolivre` WHERE `id` = " & dgvDados.Rows(e.RowIndex).Cells("id").Value & ";"

                        objBD.QUERY_NAME = query
                        repBD.Execute2(objBD)

                        MessageBox.Show("Registro excluído com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If

            End Select

            ' Reloads only after the details form returns Yes or OK or a delete is confirmed; No
            ' or Cancel leaves the grid as it is.
            If dialogResult = DialogResult.Yes Or dialogResult = DialogResult.OK Then CarregaDados()

        End If

    End Sub

    Private Sub btnNovo_Click(sender As Object, e As EventArgs) Handles btnNovo.Click


        ' Before any lookup both fields are Nothing, which VB string comparison treats as equal to
        ' "", so the warning also appears then.
        If cons_id = "" Or unid_id = "" Then

            MessageBox.Show("É necessário localizar uma Unidade Consumidora antes de inserir um novo registro de preço médio!", "Atenção", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Else

            Dim dialogResult As DialogResult
            ' A new record is opened with the resolved consumer and unit ids instead of a grid
            ' row.
            Using frmDetalhes = New frmCadastroPrecoMedioLivreDetalhes(cons_id, unid_id)
                dialogResult = frmDetalhes.ShowDialog(Me)
            End Using

            If dialogResult = DialogResult.Yes Or dialogResult = DialogResult.OK Then CarregaDados()

        End If

    End Sub


End Class
