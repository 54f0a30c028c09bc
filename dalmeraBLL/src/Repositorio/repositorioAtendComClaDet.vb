Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `atend_com_cla_det`: service types of each classification group.
    ''' </summary>
    Public Class repositorioAtendComClaDet
        Inherits repositorioBase

        ''' <summary>The rows that match the set fields (the register loads one by ID).</summary>
        Public Function [Select](obj As entidadeAtendComClaDet) As List(Of entidadeAtendComClaDet)
            Return Selecionar(Of entidadeAtendComClaDet)("atend_com_cla_det", obj)
        End Function

        ''' <summary>The row of the highest ID among those that match the set fields: the one just saved.</summary>
        Public Function SelectMax(obj As entidadeAtendComClaDet) As List(Of entidadeAtendComClaDet)
            Return Selecionar(Of entidadeAtendComClaDet)("atend_com_cla_det", obj, "ORDER BY `id` DESC LIMIT 1")
        End Function

        Public Sub Insert(obj As entidadeAtendComClaDet)
            Inserir("atend_com_cla_det", obj)
        End Sub

        ''' <summary>Writes the set fields of the row ID.</summary>
        Public Sub Update(obj As entidadeAtendComClaDet)
            Atualizar("atend_com_cla_det", obj, "ID")
        End Sub

        ''' <summary>Deactivates the row ID (SITUACAO "Inativo"): the register's way out when Delete fails.</summary>
        Public Sub Update_1(obj As entidadeAtendComClaDet)
            Atualizar("atend_com_cla_det", New With {.SITUACAO = "Inativo", obj.ID}, "ID")
        End Sub

        ''' <summary>Deletes the rows that match the set fields (the register sets ID).</summary>
        Public Sub Delete(obj As entidadeAtendComClaDet)
            Excluir("atend_com_cla_det", obj)
        End Sub
    End Class
End Namespace
