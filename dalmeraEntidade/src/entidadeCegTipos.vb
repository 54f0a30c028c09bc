''' <summary>
''' A row of `ceg_tipos` (id, sigla, descricao), a lookup of the generation units' register.
''' </summary>
Public Class entidadeCegTipos
    Public Property ID As Integer?
    Public Property SIGLA As String
    Public Property DESCRICAO As String
End Class
