Imports dalmera.ENTIDADE

Namespace Repositorio
    ''' <summary>
    ''' The menu items of the permission profiles (`permissao_menu_det`): frmPrincipal enables the menu by them.
    ''' </summary>
    Public Class repositorioPermissaoMenuDet
        Inherits repositorioBase

        ''' <summary>The menu items of the profile ID_PERMISSAO in the system ID_SISTEMA.</summary>
        Public Function [Select](obj As entidadePermissaoMenuDet) As List(Of entidadePermissaoMenuDet)
            Return Selecionar(Of entidadePermissaoMenuDet)("permissao_menu_det", New With {obj.ID_PERMISSAO, obj.ID_SISTEMA}, "ORDER BY `id_detalhe`")
        End Function

        ''' <summary>One row holding the count of the profile's menu items (the caller reads its Count).</summary>
        Public Function SelectCount(obj As entidadePermissaoMenuDet) As DataRowCollection
            Return Contar("permissao_menu_det", New With {obj.ID_PERMISSAO}).Rows
        End Function

        Public Sub Insert(obj As entidadePermissaoMenuDet)
            Inserir("permissao_menu_det", obj)
        End Sub

        ''' <summary>The profile's menu items (of the system, when ID_SISTEMA is set).</summary>
        Public Sub Delete(obj As entidadePermissaoMenuDet)
            Excluir("permissao_menu_det", New With {obj.ID_PERMISSAO, obj.ID_SISTEMA})
        End Sub
    End Class
End Namespace
