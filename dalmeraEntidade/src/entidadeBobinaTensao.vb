''' <summary>
''' A row of `bobina_tensao` (voltage-coil types of the meters' register): SITUACAO "Ativo" or "Inativo", IDUSUARIOS the last user.
''' </summary>
Public Class entidadeBobinaTensao
    Public Property ID As Integer?
    Public Property DESCRICAO As String
    Public Property SITUACAO As String
    Public Property IDUSUARIOS As Integer?
End Class
