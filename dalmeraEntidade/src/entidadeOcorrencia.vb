''' <summary>
''' A reading occurrence: a row of `ocorrencia` (COD two digits, DESCRICAO, MEDIA 1 when the reading falls back to the average).
''' COD_OLD names the row an edit changes. A field left Nothing is no filter.
''' </summary>
Public Class entidadeOcorrencia
    Public Property COD As String
    Public Property DESCRICAO As String
    Public Property MEDIA As Integer?
    Public Property COD_OLD As String
End Class
