' Turns a list of objects into a DataTable by reflection over the first item's public properties.
' It keeps the columns named in colunas, in that order, and stores Nothing values as DBNull.
Namespace Global.dalmera.Domain.Global

    Public Module GridDataHelper

        ''' <summary>
        ''' A table of the items' public properties named in colunas (all of them when colunas is Nothing),
        ''' one row an item, for a DataGridView.
        ''' </summary>
        Public Function CriarDataTable(itens As List(Of Object), colunas As String()) As DataTable
            Dim tabela As New DataTable
            ' An empty or Nothing list still yields the named columns, typed as String because
            ' there is no item to read types from.
            If itens Is Nothing OrElse itens.Count = 0 Then
                If colunas IsNot Nothing Then
                    For Each nome In colunas
                        tabela.Columns.Add(nome)
                    Next
                End If
                Return tabela
            End If
            ' Only the first item's type is inspected, so every item must have those properties.
            ' Names in colunas that match no property are dropped.
            Dim propriedades = itens(0).GetType().GetProperties().
                Where(Function(p) colunas Is Nothing OrElse colunas.Contains(p.Name)).ToList()
            If colunas IsNot Nothing Then propriedades = propriedades.OrderBy(Function(p) Array.IndexOf(colunas, p.Name)).ToList()
            For Each p In propriedades
                ' DataColumn does not accept Nullable types, so a Date? property becomes a Date
                ' column.
                Dim tipo = If(Nullable.GetUnderlyingType(p.PropertyType), p.PropertyType)
                tabela.Columns.Add(p.Name, tipo)
            Next
            For Each item In itens
                tabela.Rows.Add(propriedades.Select(Function(p) If(p.GetValue(item, Nothing), DBNull.Value)).ToArray())
            Next
            Return tabela
        End Function

    End Module

End Namespace
