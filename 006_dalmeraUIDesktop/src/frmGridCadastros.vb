' Shows a searchable grid of registry records whose title, detail form, facade and column lists
' all come from the mode passed to the constructor. Loading goes through the CRUD facade factory's
' Read with a WHERE text built from the filter controls, and the rows are converted to a
' DataTable. Edit and delete image columns are appended to each load. The edit column opens the
' detail form found by name through reflection, the delete column calls the facade's Delete, and
' the grid is reloaded when the dialog or confirmation returns OK or Yes.
Imports dalmera.Domain.Enum
Imports dalmera.Domain.Global
Imports dalmera.Facade.Global
Imports dalmera.Domain.Settings

Public Class frmGridCadastros

    Private tituloFormulario As String
    Private detalheFormulario As String
    Private facadeFormulario As Object
    Private colunasOcultarFormulario() As String
    Private colunasFiltroFormulario() As String
    Private colunasGridFormulario() As String

    Private linhaSelecionadaAnterior As Integer = 0
    Private column_Image_Editar As New DataGridViewImageColumn
    Private column_Image_Excluir As New DataGridViewImageColumn
    Private image_editar_d As Image = My.Resources.icone_editar_32_32_cinza
    Private image_editar_e As Image = My.Resources.icone_editar_32_32_branco
    Private image_excluir_d As Image = My.Resources.icone_excluir_32_32_cinza
    Private image_excluir_e As Image = My.Resources.icone_excluir_32_32_branco

    Private resultDialog As DialogResult
    Private mensagemForm As EMensagemForm
    Private mensagem As String = String.Empty
    Private mensagemTecnica As String = String.Empty

    ''' <summary>
    ''' Fixed at construction; the other form fields are filled from it by lDefinirModoFormulario.
    ''' </summary>
    Private ReadOnly _modoFormulario As EModoFormulario

    Public Sub New(modoFormulario As EModoFormulario)
        Me.InitializeComponent()
        Me._modoFormulario = modoFormulario
        ' Must run after InitializeComponent because it writes to lblTitulo and to the image
        ' columns.
        Call lDefinirModoFormulario(modoFormulario)
    End Sub

    Private Sub frmGridCadastros_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' The grid is loaded before the combo is filled because lPreencherComboBoxColuna reads
        ' header texts from the grid's columns; lClear then removes the default selection that the
        ' combo fill set.
        Call lCarregarGrid(String.Empty, String.Empty)
        Call lPreencherComboBoxColuna()
        Call lClear()

    End Sub
    Private Sub btnNovo_Click(sender As Object, e As EventArgs) Handles btnNovo.Click
        Dim frm As Form = lCriarFormulario(detalheFormulario)
        If frm Is Nothing Then Exit Sub
        ' The result is kept in the shared field so the reload check below can read it.
        resultDialog = frm.ShowDialog(Me)
        frm.Dispose()

        Select Case Me.resultDialog
            Case DialogResult.Yes, DialogResult.OK
                Call lCarregarGrid(String.Empty, String.Empty)
        End Select
    End Sub
    Private Sub btnFechar_Click(sender As Object, e As EventArgs) Handles btnFechar.Click
        Me.Close()
    End Sub

    Private Sub btnFiltroPesquisar_Click(sender As Object, e As EventArgs) Handles btnFiltroPesquisar.Click
        ' An empty result, such as no column chosen or blank filter text, reloads every record.
        Dim vWhere As String = lMontarWhere()
        Call lCarregarGrid(vWhere, String.Empty)
        Call lClear()
    End Sub
    Private Sub btnFiltroCancelar_Click(sender As Object, e As EventArgs) Handles btnFiltroCancelar.Click
        mensagemForm = EMensagemForm.LimparFiltros
        Dim resultMessage = mensagemForm.ObterMensagens()
        mensagem = CStr(resultMessage.Item1)
        mensagemTecnica = CStr(resultMessage.Item2)
        resultDialog = MessageBox.Show(mensagem, "Informação", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If resultDialog <> Windows.Forms.DialogResult.Yes Then Exit Sub
        Call lClear()
        Call lCarregarGrid(String.Empty, String.Empty)
    End Sub

    Private Sub dgvCadastros_SelectionChanged(sender As Object, e As EventArgs) Handles dgvCadastros.SelectionChanged

        If dgvCadastros.Columns.Contains("Editar") AndAlso dgvCadastros.Columns.Contains("Excluir") Then
            If dgvCadastros.SelectedRows.Count > 0 Then
                ' The previous index is range-checked because a reload can leave fewer rows than
                ' before, and the index is reset to 0 after each load.
                If linhaSelecionadaAnterior >= 0 AndAlso linhaSelecionadaAnterior < dgvCadastros.Rows.Count Then
                    ' Gives the previously highlighted row its grey icons again before the newly
                    ' selected row gets the white ones.
                    dgvCadastros.Rows(linhaSelecionadaAnterior).Cells("Editar").Value = image_editar_d
                    dgvCadastros.Rows(linhaSelecionadaAnterior).Cells("Excluir").Value = image_excluir_d
                End If

                Dim rowSelected As DataGridViewRow = dgvCadastros.SelectedRows(0)
                rowSelected.Cells("Editar").Value = image_editar_e
                rowSelected.Cells("Excluir").Value = image_excluir_e

                linhaSelecionadaAnterior = rowSelected.Index
            End If
        End If

    End Sub
    ''' <summary>
    ''' Wired to both content click and double click, so either event on an image cell triggers the
    ''' action.
    ''' </summary>
    Private Sub dgvCadastros_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvCadastros.CellContentClick, dgvCadastros.CellDoubleClick
        If e.RowIndex < 0 Then Exit Sub

        Select Case dgvCadastros.Columns(e.ColumnIndex).Name
            Case "Editar"
                Dim frm As Form = lCriarFormulario(detalheFormulario)
                If frm Is Nothing Then Exit Sub
                ' The detail form receives the record key only if it exposes a public property
                ' named Id; without one it opens with no record set.
                Dim propId = frm.GetType().GetProperty("Id")
                If propId IsNot Nothing Then
                    propId.SetValue(frm, CInt(dgvCadastros.Rows(e.RowIndex).Cells("Id").Value))
                End If
                resultDialog = frm.ShowDialog(Me)
                frm.Dispose()
            Case "Excluir"

                mensagemForm = EMensagemForm.ConfirmarExclusao
                Dim resultMessage = mensagemForm.ObterMensagens()
                mensagem = CStr(resultMessage.Item1)
                mensagemTecnica = CStr(resultMessage.Item2)
                resultDialog = MessageBox.Show(mensagem, "Confirmação de Exclusão", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If resultDialog = Windows.Forms.DialogResult.Yes Then
                    ' The company code from the environment singleton is passed with the row's id
                    ' to the facade chosen for this mode.
                    Dim msgRetorno = FacadeFactory.CrudFacadeFactory.Delete(facadeFormulario, Convert.ToString(Env.GetInstance().SiglaEmpresa), CInt(dgvCadastros.Rows(e.RowIndex).Cells("id").Value))
                    If msgRetorno.Result = False Then
                        mensagemForm = EMensagemForm.ErroPersistir

                        resultMessage = mensagemForm.ObterMensagens()
                        mensagem = CStr(resultMessage.Item1)
                        mensagemTecnica = CStr(resultMessage.Item2)

                        ' Shows both the form-level messages and the facade's message, technical
                        ' message and exception in a single error box, then leaves without
                        ' reloading.
                        MessageBox.Show(
                            $"{mensagem}{Environment.NewLine}" &
                            $"{mensagemTecnica}{Environment.NewLine}" &
                            $"{msgRetorno.Message}{Environment.NewLine}" &
                            $"{msgRetorno.TechnicalMessage}{Environment.NewLine}" &
                            $"{msgRetorno.Exception}",
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If
                End If

        End Select

        ' Refreshes after an edit dialog that returned OK or Yes, or after a confirmed delete that
        ' succeeded, since resultDialog is still Yes at that point.
        Select Case Me.resultDialog
            Case DialogResult.OK, DialogResult.Yes
                Call lCarregarGrid(String.Empty, String.Empty)
        End Select

    End Sub
    Private Sub chkFiltro_CheckedChanged(sender As Object, e As EventArgs) _
       Handles _
            chkIgual.CheckedChanged,
            chkContem.CheckedChanged,
            chkDiferente.CheckedChanged,
            chkMenorOuIgual.CheckedChanged,
            chkMaiorOuIgual.CheckedChanged
        ' Only a check, not an uncheck, clears the others, so the user can end up with no operator
        ' checked, and lMontarWhere then adds no condition.
        Dim checkBoxFiltro = CType(sender, MetroFramework.Controls.MetroCheckBox)
        If checkBoxFiltro.Checked Then
            Call lDesmarcarOutrosCheckBoxs(checkBoxFiltro)
        End If

    End Sub

    Private Sub lDefinirModoFormulario(modoFormulario As EModoFormulario)

        ' The tuple holds, in order: title, detail form type name, facade, columns to hide,
        ' filterable columns and grid columns.
        Dim resultModoFormulario = ObterModoFormulario(modoFormulario)

        tituloFormulario = resultModoFormulario.Item1
        detalheFormulario = resultModoFormulario.Item2
        facadeFormulario = resultModoFormulario.Item3
        colunasOcultarFormulario = resultModoFormulario.Item4
        colunasFiltroFormulario = resultModoFormulario.Item5
        colunasGridFormulario = resultModoFormulario.Item6

        lblTitulo.Text = tituloFormulario
        Me.Text = tituloFormulario

        ' The two image columns are built once here and the same instances are added again on
        ' every load.
        With column_Image_Editar
            .HeaderText = "Editar"
            .Name = "Editar"
            .Image = image_editar_d
        End With

        With column_Image_Excluir
            .HeaderText = "Excluir"
            .Name = "Excluir"
            .Image = image_excluir_d
        End With
    End Sub
    Private Function lCriarFormulario(nomeFormulario As String) As Form
        ' Looks for the first type whose simple name matches, in the assembly of the first open
        ' form, with no namespace check.
        Dim tipoFormulario As Type = System.Windows.Forms.Application.
            OpenForms(0).GetType().Assembly.
            GetTypes().
            FirstOrDefault(Function(t) t.Name = nomeFormulario)

        If tipoFormulario Is Nothing Then
            mensagemForm = EMensagemForm.ErroPersistir
            Dim resultMessage = mensagemForm.ObterMensagens()
            mensagem = CStr(resultMessage.Item1)
            mensagemTecnica = CStr(resultMessage.Item2)
            MessageBox.Show(
                            $"{mensagem}{Environment.NewLine}" &
                            $"{mensagemTecnica}{Environment.NewLine}" &
                            $"Formulário {nomeFormulario} não encontrado.",
                            "Fatal - Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        Else
            ' Activator requires a parameterless constructor on the detail form.
            Return CType(Activator.CreateInstance(tipoFormulario), Form)
        End If
    End Function
    Private Sub lClear()
        cbColuna.SelectedIndex = -1
        txtFiltro.Text = String.Empty
    End Sub
    Private Sub lCarregarGrid(vWhere As String, vOrderBy As String)

        Dim resultado = FacadeFactory.CrudFacadeFactory.Read(facadeFormulario, Convert.ToString(Env.GetInstance().SiglaEmpresa), vWhere, vOrderBy)

        ' Clearing also removes the image columns, which lAjustarColunasGrid adds back after the
        ' new DataSource is set.
        dgvCadastros.Columns.Clear()

        Dim listaDados As New List(Of Object)
        If resultado IsNot Nothing AndAlso resultado.Data IsNot Nothing Then
            ' Data is copied into a plain Object list so GridDataHelper can build a table using
            ' only the mode's grid column list; a null result or null Data gives an empty list.
            For Each item As Object In resultado.Data
                listaDados.Add(item)
            Next
        End If

        Dim dataTable As DataTable = GridDataHelper.CriarDataTable(listaDados, colunasGridFormulario)

        dgvCadastros.DataSource = dataTable

        lAjustarColunasGrid()

        dgvCadastros.ClearSelection()
        ' Row 0 is taken as the previously highlighted row, so the first selection change after a
        ' load resets that row's icons.
        linhaSelecionadaAnterior = 0
    End Sub
    Private Sub lAjustarColunasGrid()

        ' Added after the data binding, so the edit and delete columns always appear to the right
        ' of the data columns.
        dgvCadastros.Columns.Add(column_Image_Editar)
        dgvCadastros.Columns.Add(column_Image_Excluir)

        For Each column As DataGridViewColumn In dgvCadastros.Columns

            If colunasOcultarFormulario IsNot Nothing AndAlso colunasOcultarFormulario.Contains(column.Name) Then
                column.Visible = False
            Else
                ' Visible data columns share the width; the two image columns keep their default
                ' sizing.
                If column.Name <> "Editar" AndAlso column.Name <> "Excluir" Then
                    column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                End If
            End If

        Next

    End Sub
    Private Sub lPreencherComboBoxColuna()

        cbColuna.Items.Clear()

        If colunasFiltroFormulario Is Nothing Then Exit Sub

        For Each columnName As String In colunasFiltroFormulario

            ' Filter columns that the loaded grid does not contain are skipped, so the combo shows
            ' only columns that exist.
            If dgvCadastros.Columns.Contains(columnName) Then
                Dim header As String = dgvCadastros.Columns(columnName).HeaderText

                ' Anonymous items hold the column name and its header; DisplayMember and
                ' ValueMember below bind to those two properties.
                cbColuna.Items.Add(New With {.Nome = columnName, .Descricao = header})
            End If

        Next

        cbColuna.DisplayMember = "Descricao"
        cbColuna.ValueMember = "Nome"

        If cbColuna.Items.Count > 0 Then
            cbColuna.SelectedIndex = 0
        End If

    End Sub
    Private Sub lDesmarcarOutrosCheckBoxs(checkSelecionado As MetroFramework.Controls.MetroCheckBox)
        ' Only check boxes placed directly in pnlFiltros are unchecked.
        For Each ctrl As Control In pnlFiltros.Controls
            If TypeOf ctrl Is MetroFramework.Controls.MetroCheckBox Then
                Dim checkBoxFiltro = CType(ctrl, MetroFramework.Controls.MetroCheckBox)
                If checkBoxFiltro IsNot checkSelecionado Then
                    checkBoxFiltro.Checked = False
                End If
            End If
        Next
    End Sub
    Private Function lMontarWhere() As String
        Dim vWhere As String = String.Empty
        Dim vFiltro As New List(Of String)

        If cbColuna.SelectedIndex = -1 Then Return vWhere
        If String.IsNullOrWhiteSpace(txtFiltro.Text) Then Return vWhere

        Dim vColuna As String = cbColuna.Text
        ' Single quotes are doubled for the SQL literal; for example, " O'Neil " becomes O''Neil.
        Dim vValorFiltro As String = txtFiltro.Text.Trim().Replace("'", "''")

        ' Only the first checked box counts, in the order Contains, Equal, Different, Greater or
        ' equal, Less or equal. With Contains and text "Ana", the result is " WHERE <column> LIKE
        ' '%Ana%'".
        Select Case True
            Case chkContem.Checked
                vFiltro.Add($"{vColuna} LIKE '%{vValorFiltro}%'")
            Case chkIgual.Checked
                vFiltro.Add($"{vColuna} = '{vValorFiltro}'")
            Case chkDiferente.Checked
                vFiltro.Add($"{vColuna} <> '{vValorFiltro}'")
            Case chkMaiorOuIgual.Checked
                vFiltro.Add($"{vColuna} >= '{vValorFiltro}'")
            Case chkMenorOuIgual.Checked
                vFiltro.Add($"{vColuna} <= '{vValorFiltro}'")
        End Select

        If vFiltro.Count > 0 Then
            ' The text begins with a space and the WHERE keyword, so it can be appended directly
            ' to a query.
            vWhere = $" WHERE {String.Join(" AND ", vFiltro)}"
        End If

        Return vWhere
    End Function

End Class
