Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The situations (`situacao`) of the register screens.
    ''' </summary>
    Public Class repositorioSituacao
        Inherits repositorioBase

        ''' <summary>The rows that match the set fields (the screens set ID), by id.</summary>
        Public Function [Select](obj As entidadeSituacao) As List(Of entidadeSituacao)
            Return Selecionar(Of entidadeSituacao)("situacao", obj, "ORDER BY `id`")
        End Function

        ''' <summary>The row with the highest id (the one just saved).</summary>
        Public Function SelectMax(obj As entidadeSituacao) As List(Of entidadeSituacao)
            Return Consultar(Of entidadeSituacao)("SELECT * FROM `situacao` ORDER BY `id` DESC LIMIT 1")
        End Function

        Public Sub Insert(obj As entidadeSituacao)
            Inserir("situacao", obj)
        End Sub

        ''' <summary>Every set field of the row ID.</summary>
        Public Sub Update(obj As entidadeSituacao)
            Atualizar("situacao", obj, "ID")
        End Sub

        ''' <summary>The row ID deactivated (when it cannot be deleted).</summary>
        Public Sub Update_1(obj As entidadeSituacao)
            Executar("UPDATE `situacao` SET `situacao` = 'Inativo' WHERE `id` = @ID", New With {obj.ID})
        End Sub

        Public Sub Delete(obj As entidadeSituacao)
            Excluir("situacao", New With {obj.ID})
        End Sub
    End Class
End Namespace
