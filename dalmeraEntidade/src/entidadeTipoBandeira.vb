''' <summary>
''' A row of `tipo_bandeira` (tariff flag types): SITUACAO "Ativo" or "Inativo", IDUSUARIOS the last user.
''' </summary>
Public Class entidadeTipoBandeira
    Public Property ID As Integer?
    Public Property DESCRICAO As String
    Public Property SITUACAO As String
    Public Property IDUSUARIOS As Integer?
End Class
