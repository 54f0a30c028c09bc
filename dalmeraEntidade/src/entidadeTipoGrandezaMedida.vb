''' <summary>
''' A row of `tipo_grandeza_medida` (measured quantities of the meters' register): SITUACAO "Ativo" or "Inativo", IDUSUARIOS the last user.
''' </summary>
Public Class entidadeTipoGrandezaMedida
    Public Property ID As Integer?
    Public Property DESCRICAO As String
    Public Property SITUACAO As String
    Public Property IDUSUARIOS As Integer?
End Class
