Namespace Repositorio
    ''' <summary>
    ''' A result that callers read both as a DataTable (.Rows, columns by name) and as a list of entities
    ''' (.Count, For Each): repositorioConvenios.Select_2 has callers of both kinds.
    ''' </summary>
    Public Class TabelaEntidades(Of T As New)
        Inherits DataTable
        Implements IEnumerable(Of T)

        Private ReadOnly Itens As New List(Of T)

        Public Sub New()
        End Sub

        Public Sub New(tabela As DataTable)
            Merge(tabela)
            Itens = repositorioBase.Mapear(Of T)(tabela)
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Itens.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator(Of T) Implements IEnumerable(Of T).GetEnumerator
            Return Itens.GetEnumerator()
        End Function

        Private Function GetEnumeratorGeral() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Itens.GetEnumerator()
        End Function
    End Class
End Namespace
