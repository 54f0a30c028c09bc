''' <summary>
''' A row of `ceg_situacao` (id, sigla, descricao), a lookup of the generation units' register.
''' </summary>
Public Class entidadeCegSituacao
    Public Property ID As Integer?
    Public Property SIGLA As String
    Public Property DESCRICAO As String
End Class
