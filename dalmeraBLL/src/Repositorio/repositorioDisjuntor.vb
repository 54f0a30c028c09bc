Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `disjuntor` of the meter register's basic tables.
    ''' </summary>
    Public Class repositorioDisjuntor
        Inherits repositorioBase

        ''' <summary>The row ID when set, else every row, by description.</summary>
        Public Function [Select](obj As entidadeDisjuntor) As List(Of entidadeDisjuntor)
            Return Selecionar(Of entidadeDisjuntor)("disjuntor", New With {obj.ID}, "ORDER BY `descricao`")
        End Function

        ''' <summary>One row: the highest ID (the row just inserted), in ID.</summary>
        Public Function SelectMax(obj As entidadeDisjuntor) As List(Of entidadeDisjuntor)
            Return Consultar(Of entidadeDisjuntor)("SELECT MAX(`id`) AS `ID` FROM `disjuntor`")
        End Function

        Public Sub Insert(obj As entidadeDisjuntor)
            Inserir("disjuntor", obj)
        End Sub

        Public Sub Update(obj As entidadeDisjuntor)
            Atualizar("disjuntor", obj, "ID")
        End Sub

        ''' <summary>Writes the set fields (the situation) over the row ID.</summary>
        Public Sub Update_1(obj As entidadeDisjuntor)
            Atualizar("disjuntor", obj, "ID")
        End Sub

        Public Sub Delete(obj As entidadeDisjuntor)
            Excluir("disjuntor", New With {obj.ID})
        End Sub
    End Class
End Namespace
