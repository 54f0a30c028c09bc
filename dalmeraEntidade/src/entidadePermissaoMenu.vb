''' <summary>
''' A menu permission profile: a row of `permissao_menu`. A field left Nothing is no filter.
''' </summary>
Public Class entidadePermissaoMenu
    Public Property ID_PERMISSAO As Integer?
    Public Property DESCRICAO As String
End Class
