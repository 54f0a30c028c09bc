Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The users placed in sectors (`setores_usu`).
    ''' </summary>
    Public Class repositorioSetoresUsu
        Inherits repositorioBase

        ''' <summary>The rows that match the set fields (the screens set ID), by id.</summary>
        Public Function [Select](obj As entidadeSetoresUsu) As List(Of entidadeSetoresUsu)
            Return Selecionar(Of entidadeSetoresUsu)("setores_usu", obj, "ORDER BY `id`")
        End Function

        ''' <summary>The row with the highest id (the one just saved).</summary>
        Public Function SelectMax(obj As entidadeSetoresUsu) As List(Of entidadeSetoresUsu)
            Return Consultar(Of entidadeSetoresUsu)("SELECT * FROM `setores_usu` ORDER BY `id` DESC LIMIT 1")
        End Function

        Public Sub Insert(obj As entidadeSetoresUsu)
            Inserir("setores_usu", obj)
        End Sub

        ''' <summary>Every set field of the row ID.</summary>
        Public Sub Update(obj As entidadeSetoresUsu)
            Atualizar("setores_usu", obj, "ID")
        End Sub

        ''' <summary>The row ID deactivated (when it cannot be deleted).</summary>
        Public Sub Update_1(obj As entidadeSetoresUsu)
            Executar("UPDATE `setores_usu` SET `situacao` = 'Inativo' WHERE `id` = @ID", New With {obj.ID})
        End Sub

        Public Sub Delete(obj As entidadeSetoresUsu)
            Excluir("setores_usu", New With {obj.ID})
        End Sub
    End Class
End Namespace
