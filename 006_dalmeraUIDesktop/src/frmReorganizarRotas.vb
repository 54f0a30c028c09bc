' Lets the user reorder the consumer units of one billing route by changing their sequence
' numbers. A route is picked in the combo and btnBuscar loads its units into dgvDados, with the
' current sequence in "Seq." and an editable copy in "Seq. Nova". The user changes "Seq. Nova"
' with the Up/Down image columns, by typing digits, or by renumbering from grid order.
' btnProcessar writes each changed row back to the database and reloads the grid.
' VerificaAlteracao compares the two sequence columns to warn about unsaved edits before closing
' or reloading.
Imports System.Linq

Public Class frmReorganizarRotas

    ''' <summary>
    ''' objBD carries the SQL text in QUERY_NAME and repBD runs it, through Consultar2 for reads and
    ''' Execute2 for updates; both are reused for every query in the form.
    ''' </summary>
    Dim objBD As New ENTIDADE.entidadeAtualizaBancoDados
    Dim repBD As New BLL.Repositorio.repositorioAtualizaBancoDados

    ''' <summary>
    ''' Built once and configured in the constructor, then added back to the grid by AjustarGrid
    ''' after every rebind, because clearing the columns also removes these.
    ''' </summary>
    Dim column_aux As New DataGridViewTextBoxColumn
    Dim column_Image_Up As New DataGridViewImageColumn
    Dim column_Image_Down As New DataGridViewImageColumn

    Dim image_up As Image = My.Resources.image_up
    Dim image_down As Image = My.Resources.image_down

    ''' <summary>
    ''' rota_processada keeps the route of the last query; processou is set after a successful save
    ''' so the reload that follows skips the unsaved-changes prompt.
    ''' </summary>
    Private rota_processada As String = ""
    Private processou As Boolean = False


    Sub New()
        ' Esta chamada é necessária para o designer.
        InitializeComponent()

        ' Add qualquer inicialização após a chamada InitializeComponent().
        With column_aux
            .HeaderText = "  "
            .Name = "Aux"
        End With

        With column_Image_Up
            .HeaderText = "  "
            .Name = "Up"
            .Image = image_up
        End With

        With column_Image_Down
            .HeaderText = "     "
            .Name = "Down"
            .Image = image_down
        End With
    End Sub

    Private Sub frmReorganizarRotas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Casting rota to UNSIGNED makes the list sort numerically, so route 2 comes before route
        ' 10 rather than after it as text.
        ModuloGlobal.PreencheCombo_clsItem(Me.cmbRotas, "SELECT DISTINCT CAST(`rota` AS UNSIGNED) AS `Codigo`, CAST(`rota` AS UNSIGNED) AS `Descricao` " &
                                                        "FROM `uc_faturamento` ORDER BY `Codigo`;")
        ' The first route is selected only when one exists, since index 0 is invalid on an empty list.
        If Me.cmbRotas.Items.Count > 0 Then
            Me.cmbRotas.SelectedIndex = 0
        End If
    End Sub

    Private Sub frmReorganizarRotas_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' A False result means the user chose to keep the unsaved edits, so the close is
        ' cancelled.
        If VerificaAlteracao() = False Then
            e.Cancel = True
        End If
    End Sub

    Private Sub btnBuscar_Click(sender As Object, e As EventArgs) Handles btnBuscar.Click
        ' The discard prompt only matters when a grid is loaded; right after a save the two
        ' sequence columns still differ on screen until the reload, so processou skips the prompt.
        If Me.dgvDados.Rows.Count > 0 Then
            If processou = False Then
                If VerificaAlteracao() = False Then
                    Exit Sub
                End If
            End If
        End If

        Dim SQL As String = ""
        SQL = SQL & " SELECT `id` AS `Id`, " & vbNewLine
        SQL = SQL & "        CONCAT(`zona`, '  ', `livro`, '  ', `conta`) AS `Identificação`, " & vbNewLine
        SQL = SQL & "        `nome` AS `Consumidor`, " & vbNewLine
        SQL = SQL & "        `situacao` AS `Situação`, " & vbNewLine
        SQL = SQL & "        CAST(`sequencia` AS UNSIGNED) AS `Seq.`, " & vbNewLine
        SQL = SQL & "        CAST(`sequencia` AS UNSIGNED) AS `Seq. Nova` " & vbNewLine
        SQL = SQL & " FROM `uc_faturamento` " & vbNewLine
        ' The route filter uses the same numeric cast as the combo, so the selected code matches
        ' routes stored with leading zeros or spaces.
        SQL = SQL & String.Format(" WHERE CAST(`rota` AS UNSIGNED) = '{0}' ", ComboBoxExtensions.GetItem(cmbRotas)) & vbNewLine
        SQL = SQL & " ORDER BY CAST(`sequencia` AS UNSIGNED) " & vbNewLine

        rota_processada = ComboBoxExtensions.GetItem(cmbRotas)
        processou = False

        objBD.QUERY_NAME = SQL

        Dim DTB As DataTable = repBD.Consultar2(objBD)
        ' The image and filler columns from the previous load are still attached; they are cleared
        ' here because AjustarGrid adds the same column objects again.
        dgvDados.Columns.Clear()
        dgvDados.DataSource = DTB

        AjustarGrid()

        dgvDados.ClearSelection()
    End Sub

    ''' <summary>
    ''' Returns True when it is fine to proceed (nothing changed, or the user agreed to discard) and
    ''' False to stop; a row counts as changed when its "Seq." and "Seq. Nova" values are not equal.
    ''' </summary>
    Private Function VerificaAlteracao() As Boolean
        Dim alterado As Boolean = dgvDados.Rows.Cast(Of DataGridViewRow)().Where(Function(row) Not row.IsNewRow).Any(Function(row) Not row.Cells("Seq.").Value.Equals(row.Cells("Seq. Nova").Value))

        If alterado = True Then
            If MessageBox.Show("Existem alterações na Rota que não foram salvas." & vbCrLf & "Deseja descartar as alterações ?",
                                "Atenção", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Return True
            Else
                Return False
            End If
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Runs after each bind; the column names used here come from the aliases in the btnBuscar
    ''' query.
    ''' </summary>
    Private Sub AjustarGrid()
        dgvDados.Columns.Add(column_Image_Up)
        dgvDados.Columns.Add(column_Image_Down)
        dgvDados.Columns.Add(column_aux)

        With dgvDados
            .Columns("Id").Visible = False
            .Columns("Identificação").Width = 200
            .Columns("Consumidor").MinimumWidth = 200
            .Columns("Consumidor").AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
            .Columns("Situação").Width = 80
            .Columns("Seq.").Width = 80
            .Columns("Seq. Nova").Width = 80
            .Columns("Up").Width = 80
            .Columns("Down").Width = 80
            .Columns("Aux").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End With

        ' Sorting is turned off because SwapRows and btnReordenar treat the grid row index as the
        ' row's position, which a sort would break.
        For Each dgvCol As DataGridViewColumn In dgvDados.Columns
            dgvCol.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

    End Sub

    Private Sub btnReordenar_Click(sender As Object, e As EventArgs) Handles btnReordenar.Click
        Try
            ' Numbers rows 1, 2, 3… by screen position, so original sequences 10, 20, 30 become 1,
            ' 2, 3; the new-row placeholder is skipped.
            For i As Integer = 0 To dgvDados.Rows.Count - 1 Step +1
                If dgvDados.Rows(i).IsNewRow = False Then
                    dgvDados.Rows(i).Cells("Seq. Nova").Value = (i + 1)
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnProcessar_Click(sender As Object, e As EventArgs) Handles btnProcessar.Click
        Try
            If dgvDados.Rows.Count = 0 Then
                MessageBox.Show("Nenhum dado à ser processado!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            Else
                If MessageBox.Show("Deseja alterar as sequencias da rota de acordo com a coluna Seq. Nova da tela?",
                                   "Confirme", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Dim SQL As String
                    Dim seq_nova As String
                    Dim seq_antiga As String
                    Dim id As Integer

                    ' Values are compared as text, and only rows whose "Seq. Nova" differs from
                    ' "Seq." are sent to the database, one UPDATE per row.
                    For Each linha As DataGridViewRow In dgvDados.Rows
                        SQL = ""
                        seq_nova = linha.Cells("Seq. Nova").Value.ToString
                        seq_antiga = linha.Cells("Seq.").Value.ToString
                        id = CInt(linha.Cells("Id").Value.ToString)

                        If seq_nova <> seq_antiga Then
                            SQL = SQL & " UPDATE `uc_faturamento` " & vbNewLine
                            ' LEFT JOINs let uc_faturamento be updated even when a unit has no
                            ' matching row in leitmensal or in the uc table of the other database.
                            SQL = SQL & " LEFT JOIN `leitmensal` ON `uc_faturamento`.`id` = `leitmensal`.`unid_id` " & vbNewLine
                            SQL = SQL & String.Format(" LEFT JOIN `{0}`.`uc` ON `uc_faturamento`.`id` = `uc`.`unid_id_fatwin` ", moduleGlobal.gstrBDCMelreLia) & vbNewLine
                            SQL = SQL & String.Format(" SET `uc_faturamento`.`sequencia` = '{0}', ", seq_nova) & vbNewLine
                            SQL = SQL & String.Format("     `leitmensal`.`seq` = '{0}', ", seq_nova) & vbNewLine
                            SQL = SQL & String.Format("     `uc`.`sequencia` = '{0}' ", seq_nova) & vbNewLine
                            SQL = SQL & String.Format(" WHERE `uc_faturamento`.`id` = '{0}'; ", id)

                            objBD.QUERY_NAME = SQL
                            repBD.Execute2(objBD)
                        End If
                    Next

                    MessageBox.Show("Dados atualizados com sucesso!", "Informação", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ' The saved route is handed to FindItem on the combo and the grid is reloaded,
                    ' so the new sequences are shown as "Seq."; any exception in the loop or
                    ' reload shows only the generic error message.
                    processou = True

                    ComboBoxExtensions.FindItem(cmbRotas, CInt(rota_processada), "", "")

                    btnBuscar.PerformClick()
                Else
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("Erro ao atualizar sequencia da Rota!", "Erro", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvDados_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDados.CellContentClick
        If e.RowIndex >= 0 Then
            ' Only the Up and Down image columns react; clicking the top row's Up or the last
            ' row's Down does nothing.
            Select Case dgvDados.Columns(e.ColumnIndex).Name
                Case "Up"
                    If e.RowIndex > 0 Then
                        SwapRows(e.RowIndex, e.RowIndex - 1, "U")
                    End If
                Case "Down"
                    If e.RowIndex < dgvDados.Rows.Count - 1 Then
                        ' For both directions the first argument is the lower row and the second
                        ' is the row just above it.
                        SwapRows(e.RowIndex + 1, e.RowIndex, "D")

                    End If
            End Select
        End If
    End Sub

    Private Sub dgvDados_CellEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDados.CellEnter
        If e.ColumnIndex >= 0 AndAlso
           e.RowIndex >= 0 AndAlso
           dgvDados.Columns(e.ColumnIndex).Name = "Seq. Nova" Then

            ' The grid is made editable only while a "Seq. Nova" cell is entered; CellEndEdit
            ' makes it read-only again.
            dgvDados.ReadOnly = False
            dgvDados.Rows(e.RowIndex).Cells(e.ColumnIndex).ReadOnly = False

            dgvDados.BeginEdit(True)
        End If

    End Sub

    Private Sub dgvDados_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles dgvDados.EditingControlShowing
        Dim textBox As TextBox = TryCast(e.Control, TextBox)

        If dgvDados.CurrentCell.ColumnIndex >= 0 AndAlso
           dgvDados.Columns(dgvDados.CurrentCell.ColumnIndex).Name = "Seq. Nova" Then

            If textBox IsNot Nothing Then
                ' The editing TextBox is reused between cells, so the handler is removed before it
                ' is added to avoid attaching it twice.
                RemoveHandler textBox.KeyPress, AddressOf Inteiro_KeyPress
                AddHandler textBox.KeyPress, AddressOf Inteiro_KeyPress
            End If
        End If
    End Sub

    Private Sub Inteiro_KeyPress(sender As Object, e As KeyPressEventArgs)
        ' Only digits and backspace get through; any other key is dropped, so "Seq. Nova" can hold
        ' only a non-negative whole number.
        If Not Char.IsDigit(e.KeyChar) AndAlso Not e.KeyChar.Equals(ChrW(Keys.Back)) Then
            e.Handled = True
        End If
    End Sub

    Private Sub dgvDados_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDados.CellEndEdit
        Dim objCell As DataGridViewCell = dgvDados.Rows(e.RowIndex).Cells(e.ColumnIndex)

        If dgvDados.Columns(e.ColumnIndex).Name = "Seq. Nova" Then
            ' An emptied cell is set to 0 so later comparisons and the UPDATE never see a blank
            ' sequence.
            If String.IsNullOrWhiteSpace(objCell.Value?.ToString) Then
                objCell.Value = 0
            End If

            dgvDados.ReadOnly = True
            dgvDados.Rows(e.RowIndex).Cells(e.ColumnIndex).ReadOnly = True
        End If
    End Sub

    ''' <summary>
    ''' Swaps two adjacent rows in the bound DataTable. Their "Seq. Nova" values are swapped first,
    ''' so the "Seq. Nova" numbers keep their screen positions while the units and their "Seq."
    ''' values move.
    ''' </summary>
    Private Sub SwapRows(rowIndex1 As Integer, rowIndex2 As Integer, comando As String)
        Dim dataTable As DataTable = TryCast(dgvDados.DataSource, DataTable)

        If dataTable IsNot Nothing Then
            Dim temp As Object = dataTable.Rows(rowIndex1)("Seq. Nova")
            dataTable.Rows(rowIndex1)("Seq. Nova") = dataTable.Rows(rowIndex2)("Seq. Nova")
            dataTable.Rows(rowIndex2)("Seq. Nova") = temp

            ' Copies of both rows are taken after the value swap, because the originals are
            ' removed from the table below.
            Dim objDr_Up As DataRow = dataTable.NewRow
            Dim objDr_Down As DataRow = dataTable.NewRow

            For i As Integer = 0 To dataTable.Columns.Count - 1
                objDr_Up(i) = dataTable.Rows(rowIndex1)(i)
                objDr_Down(i) = dataTable.Rows(rowIndex2)(i)
            Next

            ' Removing the upper row first moves the lower row up one place, hence rowIndex1 - 1.
            ' Example for Up on row 3: A(Seq. Nova 3) at 2 and B(4) at 3 become B(3) at 2 and A(4)
            ' at 3.
            dataTable.Rows.RemoveAt(rowIndex2)
            dataTable.Rows.RemoveAt(rowIndex1 - 1)

            dataTable.Rows.InsertAt(objDr_Up, rowIndex2)
            dataTable.Rows.InsertAt(objDr_Down, rowIndex1)

            dgvDados.DataSource = dataTable

            ' The selection follows the moved row: its new upper position after Up, its new lower
            ' position after Down.
            If comando = "U" Then
                dgvDados.Rows(rowIndex2).Selected = True
            Else
                dgvDados.Rows(rowIndex1).Selected = True
            End If

        End If
    End Sub

End Class
