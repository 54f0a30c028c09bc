Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `atend_com_cla_gru`: groups of the commercial service classification.
    ''' </summary>
    Public Class repositorioAtendComClaGru
        Inherits repositorioBase

        ''' <summary>The rows that match the set fields (the register loads one by ID).</summary>
        Public Function [Select](obj As entidadeAtendComClaGru) As List(Of entidadeAtendComClaGru)
            Return Selecionar(Of entidadeAtendComClaGru)("atend_com_cla_gru", obj)
        End Function

        ''' <summary>The row of the highest ID among those that match the set fields: the one just saved.</summary>
        Public Function SelectMax(obj As entidadeAtendComClaGru) As List(Of entidadeAtendComClaGru)
            Return Selecionar(Of entidadeAtendComClaGru)("atend_com_cla_gru", obj, "ORDER BY `id` DESC LIMIT 1")
        End Function

        Public Sub Insert(obj As entidadeAtendComClaGru)
            Inserir("atend_com_cla_gru", obj)
        End Sub

        ''' <summary>Writes the set fields of the row ID.</summary>
        Public Sub Update(obj As entidadeAtendComClaGru)
            Atualizar("atend_com_cla_gru", obj, "ID")
        End Sub

        ''' <summary>Deactivates the row ID (SITUACAO "Inativo"): the register's way out when Delete fails.</summary>
        Public Sub Update_1(obj As entidadeAtendComClaGru)
            Atualizar("atend_com_cla_gru", New With {.SITUACAO = "Inativo", obj.ID}, "ID")
        End Sub

        ''' <summary>Deletes the rows that match the set fields (the register sets ID).</summary>
        Public Sub Delete(obj As entidadeAtendComClaGru)
            Excluir("atend_com_cla_gru", obj)
        End Sub
    End Class
End Namespace
