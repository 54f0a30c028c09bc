Imports System.ComponentModel

Partial Public Class frmConsultaFaturas

    ''' <summary>Loads the invoices into the grid (CarregaFaturasNoGrid, with its progress) and sorts it by the column given.</summary>
    Private Sub MostrarDataTableEmGridView(ByVal grid As DataGridView, ByVal faturas As DataTable, ByVal colunaOrdem As String, ByVal ordem As SortOrder, ByVal reportaProgresso As ReportaProgresso)
        CarregaFaturasNoGrid(faturas, reportaProgresso)
        If grid.Columns.Contains(colunaOrdem) AndAlso ordem <> SortOrder.None Then
            grid.Sort(grid.Columns(colunaOrdem), If(ordem = SortOrder.Descending, ListSortDirection.Descending, ListSortDirection.Ascending))
        End If
    End Sub

End Class
