Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `gd_movimentacao`: a unit's distributed-generation movements a billing month.
    ''' </summary>
    Public Class repositorioGDMovimentacao
        Inherits repositorioBase

        Private Shared Function Filtro(obj As entidadeGDMovimentacao) As Object
            Return New With {obj.ZONA, obj.LIVRO, obj.CONTA, obj.CONS_ID, obj.UNID_ID, obj.CODIGO, obj.ANOMES_FAT}
        End Function

        ''' <summary>One row, one column: whether the unit has the movement CODIGO in the month ANOMES_FAT.</summary>
        Public Function SelectCount(obj As entidadeGDMovimentacao) As DataTable
            Return Contar("gd_movimentacao", Filtro(obj))
        End Function

        Public Sub Insert(obj As entidadeGDMovimentacao)
            Inserir("gd_movimentacao", obj)
        End Sub

        Public Sub Update(obj As entidadeGDMovimentacao)
            Atualizar("gd_movimentacao", obj, "ZONA", "LIVRO", "CONTA", "CONS_ID", "UNID_ID", "CODIGO", "ANOMES_FAT")
        End Sub

        Public Sub Delete(obj As entidadeGDMovimentacao)
            Excluir("gd_movimentacao", Filtro(obj))
        End Sub
    End Class
End Namespace
