Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `bobina_tensao`: voltage-coil types of the meters' register.
    ''' </summary>
    Public Class repositorioBobinaTensao
        Inherits repositorioBase

        ''' <summary>The rows that match the set fields (the register loads one by ID).</summary>
        Public Function [Select](obj As entidadeBobinaTensao) As List(Of entidadeBobinaTensao)
            Return Selecionar(Of entidadeBobinaTensao)("bobina_tensao", obj)
        End Function

        ''' <summary>The row of the highest ID among those that match the set fields: the one just saved.</summary>
        Public Function SelectMax(obj As entidadeBobinaTensao) As List(Of entidadeBobinaTensao)
            Return Selecionar(Of entidadeBobinaTensao)("bobina_tensao", obj, "ORDER BY `id` DESC LIMIT 1")
        End Function

        Public Sub Insert(obj As entidadeBobinaTensao)
            Inserir("bobina_tensao", obj)
        End Sub

        ''' <summary>Writes the set fields of the row ID.</summary>
        Public Sub Update(obj As entidadeBobinaTensao)
            Atualizar("bobina_tensao", obj, "ID")
        End Sub

        ''' <summary>Deactivates the row ID (SITUACAO "Inativo"): the register's way out when Delete fails.</summary>
        Public Sub Update_1(obj As entidadeBobinaTensao)
            Atualizar("bobina_tensao", New With {.SITUACAO = "Inativo", obj.ID}, "ID")
        End Sub

        ''' <summary>Deletes the rows that match the set fields (the register sets ID).</summary>
        Public Sub Delete(obj As entidadeBobinaTensao)
            Excluir("bobina_tensao", obj)
        End Sub
    End Class
End Namespace
