''' <summary>
''' A row of `transformador` (transformers of the meters' register): SITUACAO "Ativo" or "Inativo", IDUSUARIOS the last user.
''' </summary>
Public Class entidadeTransformador
    Public Property ID As Integer?
    Public Property DESCRICAO As String
    Public Property SITUACAO As String
    Public Property IDUSUARIOS As Integer?
End Class
