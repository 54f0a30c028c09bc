Namespace Repositorio
    ''' <summary>
    ''' Joined entities: a query names the columns of a joined table prefixo_coluna (`u`.`uf` AS `uf_uf`),
    ''' and these become one T a row, as an entity that holds another carries it.
    ''' </summary>
    Friend Module Aninhamento
        Friend Function Aninhados(Of T As New)(tabela As DataTable, prefixo As String) As List(Of T)
            Dim parte As New DataTable
            Dim colunas = tabela.Columns.Cast(Of DataColumn)().Where(Function(c) c.ColumnName.StartsWith(prefixo & "_", StringComparison.OrdinalIgnoreCase)).ToList()
            For Each c In colunas
                parte.Columns.Add(c.ColumnName.Substring(prefixo.Length + 1), c.DataType)
            Next
            For Each linha As DataRow In tabela.Rows
                parte.Rows.Add(colunas.Select(Function(c) linha(c)).ToArray())
            Next
            Return repositorioBase.Mapear(Of T)(parte)
        End Function
    End Module
End Namespace
