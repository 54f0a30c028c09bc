''' <summary>
''' A row of `atend_com_cla_gru` (groups of the commercial service classification): SITUACAO "Ativo" or "Inativo", IDUSUARIOS the last user.
''' </summary>
Public Class entidadeAtendComClaGru
    Public Property ID As Integer?
    Public Property DESCRICAO As String
    Public Property SITUACAO As String
    Public Property IDUSUARIOS As Integer?
End Class
