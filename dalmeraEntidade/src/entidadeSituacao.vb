''' <summary>
''' A situation of the register screens: a row of `situacao` (ID, DESCRICAO, SITUACAO "Ativo"/"Inativo", IDUSUARIOS who saved it).
''' A field left Nothing is no filter.
''' </summary>
Public Class entidadeSituacao
    Public Property ID As Integer?
    Public Property DESCRICAO As String
    Public Property SITUACAO As String
    Public Property IDUSUARIOS As Integer?
End Class
