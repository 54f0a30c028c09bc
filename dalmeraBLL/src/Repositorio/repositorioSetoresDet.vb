Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The sectors of the groups (`setores_det`).
    ''' </summary>
    Public Class repositorioSetoresDet
        Inherits repositorioBase

        ''' <summary>The rows that match the set fields (the screens set ID), by id.</summary>
        Public Function [Select](obj As entidadeSetoresDet) As List(Of entidadeSetoresDet)
            Return Selecionar(Of entidadeSetoresDet)("setores_det", obj, "ORDER BY `id`")
        End Function

        ''' <summary>The row with the highest id (the one just saved).</summary>
        Public Function SelectMax(obj As entidadeSetoresDet) As List(Of entidadeSetoresDet)
            Return Consultar(Of entidadeSetoresDet)("SELECT * FROM `setores_det` ORDER BY `id` DESC LIMIT 1")
        End Function

        Public Sub Insert(obj As entidadeSetoresDet)
            Inserir("setores_det", obj)
        End Sub

        ''' <summary>Every set field of the row ID.</summary>
        Public Sub Update(obj As entidadeSetoresDet)
            Atualizar("setores_det", obj, "ID")
        End Sub

        ''' <summary>The row ID deactivated (when it cannot be deleted).</summary>
        Public Sub Update_1(obj As entidadeSetoresDet)
            Executar("UPDATE `setores_det` SET `situacao` = 'Inativo' WHERE `id` = @ID", New With {obj.ID})
        End Sub

        Public Sub Delete(obj As entidadeSetoresDet)
            Excluir("setores_det", New With {obj.ID})
        End Sub
    End Class
End Namespace
