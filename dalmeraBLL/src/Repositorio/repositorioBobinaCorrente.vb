Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The table `bobina_corrente`: current-coil types of the meters' register.
    ''' </summary>
    Public Class repositorioBobinaCorrente
        Inherits repositorioBase

        ''' <summary>The rows that match the set fields (the register loads one by ID).</summary>
        Public Function [Select](obj As entidadeBobinaCorrente) As List(Of entidadeBobinaCorrente)
            Return Selecionar(Of entidadeBobinaCorrente)("bobina_corrente", obj)
        End Function

        ''' <summary>The row of the highest ID among those that match the set fields: the one just saved.</summary>
        Public Function SelectMax(obj As entidadeBobinaCorrente) As List(Of entidadeBobinaCorrente)
            Return Selecionar(Of entidadeBobinaCorrente)("bobina_corrente", obj, "ORDER BY `id` DESC LIMIT 1")
        End Function

        Public Sub Insert(obj As entidadeBobinaCorrente)
            Inserir("bobina_corrente", obj)
        End Sub

        ''' <summary>Writes the set fields of the row ID.</summary>
        Public Sub Update(obj As entidadeBobinaCorrente)
            Atualizar("bobina_corrente", obj, "ID")
        End Sub

        ''' <summary>Deactivates the row ID (SITUACAO "Inativo"): the register's way out when Delete fails.</summary>
        Public Sub Update_1(obj As entidadeBobinaCorrente)
            Atualizar("bobina_corrente", New With {.SITUACAO = "Inativo", obj.ID}, "ID")
        End Sub

        ''' <summary>Deletes the rows that match the set fields (the register sets ID).</summary>
        Public Sub Delete(obj As entidadeBobinaCorrente)
            Excluir("bobina_corrente", obj)
        End Sub
    End Class
End Namespace
