''' <summary>
''' A menu item of a permission profile: a row of `permissao_menu_det` (NAME of the menu item, TEXT, PARENT_ID, HABILITADO 0/1).
''' A field left Nothing is no filter.
''' </summary>
Public Class entidadePermissaoMenuDet
    Public Property ID_DETALHE As Integer?
    Public Property ID_PERMISSAO As Integer?
    Public Property ID_SISTEMA As Integer?
    Public Property NAME As String
    Public Property TEXT As String
    Public Property PARENT_ID As String
    Public Property HABILITADO As Integer?
End Class
