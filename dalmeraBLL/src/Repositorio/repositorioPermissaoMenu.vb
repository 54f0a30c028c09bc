Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The menu permission profiles (`permissao_menu`).
    ''' </summary>
    Public Class repositorioPermissaoMenu
        Inherits repositorioBase

        ''' <summary>Every profile by description (the combo's placeholder, ID_PERMISSAO 0 " Selecione", is no filter).</summary>
        Public Function [Select](obj As entidadePermissaoMenu) As List(Of entidadePermissaoMenu)
            Return Selecionar(Of entidadePermissaoMenu)("permissao_menu", Nothing, "ORDER BY `descricao`")
        End Function

        ''' <summary>The profile ID_PERMISSAO.</summary>
        Public Function Select_1(obj As entidadePermissaoMenu) As List(Of entidadePermissaoMenu)
            Return Selecionar(Of entidadePermissaoMenu)("permissao_menu", New With {obj.ID_PERMISSAO})
        End Function

        ''' <summary>The profile with the highest id (the one just saved).</summary>
        Public Function SelectMax(obj As entidadePermissaoMenu) As List(Of entidadePermissaoMenu)
            Return Consultar(Of entidadePermissaoMenu)("SELECT * FROM `permissao_menu` ORDER BY `id_permissao` DESC LIMIT 1")
        End Function

        Public Sub Insert(obj As entidadePermissaoMenu)
            Inserir("permissao_menu", obj)
        End Sub

        Public Sub Update(obj As entidadePermissaoMenu)
            Atualizar("permissao_menu", obj, "ID_PERMISSAO")
        End Sub

        Public Sub Delete(obj As entidadePermissaoMenu)
            Excluir("permissao_menu", New With {obj.ID_PERMISSAO})
        End Sub
    End Class
End Namespace
