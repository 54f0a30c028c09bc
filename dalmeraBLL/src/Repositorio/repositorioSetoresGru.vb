Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The groups of sectors (`setores_gru`).
    ''' </summary>
    Public Class repositorioSetoresGru
        Inherits repositorioBase

        ''' <summary>The rows that match the set fields (the screens set ID), by id.</summary>
        Public Function [Select](obj As entidadeSetoresGru) As List(Of entidadeSetoresGru)
            Return Selecionar(Of entidadeSetoresGru)("setores_gru", obj, "ORDER BY `id`")
        End Function

        ''' <summary>The row with the highest id (the one just saved).</summary>
        Public Function SelectMax(obj As entidadeSetoresGru) As List(Of entidadeSetoresGru)
            Return Consultar(Of entidadeSetoresGru)("SELECT * FROM `setores_gru` ORDER BY `id` DESC LIMIT 1")
        End Function

        Public Sub Insert(obj As entidadeSetoresGru)
            Inserir("setores_gru", obj)
        End Sub

        ''' <summary>Every set field of the row ID.</summary>
        Public Sub Update(obj As entidadeSetoresGru)
            Atualizar("setores_gru", obj, "ID")
        End Sub

        ''' <summary>The row ID deactivated (when it cannot be deleted).</summary>
        Public Sub Update_1(obj As entidadeSetoresGru)
            Executar("UPDATE `setores_gru` SET `situacao` = 'Inativo' WHERE `id` = @ID", New With {obj.ID})
        End Sub

        Public Sub Delete(obj As entidadeSetoresGru)
            Excluir("setores_gru", New With {obj.ID})
        End Sub
    End Class
End Namespace
