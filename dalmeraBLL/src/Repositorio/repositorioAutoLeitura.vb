Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `auto_leitura`: readings reported by the consumers.
    ''' </summary>
    Public Class repositorioAutoLeitura
        Inherits repositorioBase

        ''' <summary>The readings of the account (ZONA, LIVRO, CONTA, CONS_ID, UNID_ID), by date.</summary>
        Public Function [Select](obj As entidadeAutoLeitura) As List(Of entidadeAutoLeitura)
            Return Selecionar(Of entidadeAutoLeitura)("auto_leitura", obj, "ORDER BY `dt_leitura`, `id`")
        End Function

        Public Sub Insert(obj As entidadeAutoLeitura)
            Inserir("auto_leitura", obj)
        End Sub

        Public Sub Update(obj As entidadeAutoLeitura)
            Atualizar("auto_leitura", obj, "ID")
        End Sub

        Public Sub Delete(obj As entidadeAutoLeitura)
            Excluir("auto_leitura", New With {obj.ID})
        End Sub
    End Class
End Namespace
