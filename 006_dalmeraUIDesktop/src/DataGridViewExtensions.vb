Imports System.Runtime.CompilerServices

Module DataGridViewExtensions

    ''' <summary>
    ''' Hack para setar o SelectedCell do DataGridView.
    ''' Ver http://stackoverflow.com/questions/916349/the-right-way-to-select-and-focus-a-row-in-a-datagridview
    ''' </summary>
    <Extension()>
    Public Sub SetSelectedCell(dgv As DataGridView, rowIndex As Int32, columnIndex As Int32)
        ' BeginInvoke defers the assignment, so the row count is checked when it runs, not when
        ' called.
        dgv.BeginInvoke(Sub()
                            If rowIndex < dgv.Rows.Count Then
                                dgv.CurrentCell = dgv.Rows(rowIndex).Cells(columnIndex)
                            End If
                        End Sub)
    End Sub

    ''' <summary>
    ''' Hack para realmente adicionar uma nova linha no DataGridView.
    ''' Ver http://www.codeproject.com/Tips/460934/How-to-Handle-a-NewRow-in-DataGridView
    ''' </summary>
    <Extension()>
    Public Function CommitNewRow(dgv As DataGridView) As Int32
        ' NewRowIndex is -1 when there is no new-row placeholder, and then -1 is returned
        ' unchanged.
        Dim rowIndex As Int32 = dgv.NewRowIndex
        If rowIndex >= 0 Then
            ' Pega o atual.
            Dim oldCurrentCell As DataGridViewCell = dgv.CurrentCell
            ' Escolhe uma célula da nova linha.
            Dim column As DataGridViewColumn = dgv.Columns.GetFirstColumn(DataGridViewElementStates.Visible)
            ' Throws if no column is visible.
            dgv.CurrentCell = dgv.Rows(rowIndex).Cells(column.Index)
            ' Commita a nova linha.
            dgv.NotifyCurrentCellDirty(True)
            ' Dirtying the cell and ending the edit turns the placeholder into a real row.
            dgv.EndEdit()
            dgv.NotifyCurrentCellDirty(False)
            ' Restaura o corrente.
            dgv.CurrentCell = oldCurrentCell
        End If
        Return rowIndex
    End Function

    ''' <summary>
    ''' Adiciona uma nova linha no DataGridView.
    ''' </summary>
    <Extension()>
    Public Function AddNewRow(dgv As DataGridView) As DataGridViewRow
        ' Rows.Add throws on a grid bound to a DataSource.
        Dim rowIndex = dgv.Rows.Add()
        Return dgv.Rows(rowIndex)
    End Function

    ''' <summary>
    ''' Procura o conteúdo das colunas 'colunasParaPesquisar' por 'texto'.
    ''' A busca é feita a partir da posição corrente '+1' (current + 1).
    ''' Se achar, 
    ''' </summary>
    <Extension()>
    Public Function LocalizarProximo(g As DataGridView, colunasParaPesquisar() As DataGridViewColumn, ByVal texto As String) As Boolean
        ' With 10 rows and current row 9, the search starts at row 0.
        If g.Rows.Count = 0 Then
            Return False
        End If
        Dim startIndex As Integer = (g.CurrentRow.Index + 1) Mod g.Rows.Count
        Dim linhas As IEnumerable(Of DataGridViewRow) = g.Rows.Cast(Of DataGridViewRow)().ToList.IterateForward(startIndex)
        Return LocalizarEm(g, colunasParaPesquisar, linhas, texto)
    End Function

    ''' <summary>
    ''' Procura o conteúdo das colunas 'colunasParaPesquisar' por 'texto'.
    ''' A busca é feita de trás para frente a partir da posição corrente '-1' (current - 1).
    ''' Se achar, 
    ''' </summary>
    <Extension()>
    Public Function LocalizarAnterior(g As DataGridView, colunasParaPesquisar() As DataGridViewColumn, ByVal texto As String) As Boolean
        ' With 10 rows and current row 0, the search starts at row 9.
        If g.Rows.Count = 0 Then
            Return False
        End If
        Dim startIndex As Integer = g.CurrentRow.Index - 1
        If startIndex < 0 Then
            startIndex = g.Rows.Count - 1
        End If
        Dim linhas As IEnumerable(Of DataGridViewRow) = g.Rows.Cast(Of DataGridViewRow)().ToList.IterateBackwards(startIndex)
        Return LocalizarEm(g, colunasParaPesquisar, linhas, texto)
    End Function

    Private Function LocalizarEm(g As DataGridView, colunasParaPesquisar() As DataGridViewColumn, linhas As IEnumerable(Of DataGridViewRow), ByVal texto As String) As Boolean
        For Each linha As DataGridViewRow In linhas
            Dim cell As DataGridViewCell = ProcuraCelulaQueContemTexto(linha, colunasParaPesquisar, texto)
            If cell IsNot Nothing Then
                ' The current cell is set before clearing, so only the matched cell stays
                ' selected.
                g.CurrentCell = cell
                g.ClearSelection()
                cell.Selected = True
                Return True
            End If
        Next
        Return False
    End Function

    Private Function ProcuraCelulaQueContemTexto(linha As DataGridViewRow, colunasParaPesquisar() As DataGridViewColumn, ByVal texto As String) As DataGridViewCell
        Dim cells As IEnumerable(Of DataGridViewCell) = linha.Cells.Cast(Of DataGridViewCell)
        ' Case-insensitive substring match, so "ana" finds "Mariana". An empty texto matches any
        ' cell of a listed column.
        Dim c2 As IEnumerable(Of DataGridViewCell) =
         From c In cells
         Let valorFormatado As String = c.FormattedValue.ToString()
         Where colunasParaPesquisar.Contains(c.OwningColumn) AndAlso valorFormatado.IndexOf(texto, StringComparison.InvariantCultureIgnoreCase) >= 0
         Select c

        Return c2.FirstOrDefault()
    End Function

    ''' <summary>
    ''' Pula o ScrollBar para a ultima linha do Grid.
    ''' </summary>
    <Extension()>
    Public Sub IrParaUltimaLinha(g As DataGridView)
        g.ClearSelection()
        Dim _celula As Object = g.Columns.GetFirstColumn(DataGridViewElementStates.Visible)
        ' Needs a row and a visible column. The last row is the new-row placeholder when users may
        ' add rows.
        g.CurrentCell = g.Rows(g.Rows.Count - 1).Cells(_celula.Index)
        g.CurrentCell.Selected = True
        g.FirstDisplayedScrollingRowIndex = g.CurrentCell.RowIndex
    End Sub

End Module
