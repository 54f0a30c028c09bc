''' <summary>
''' A row of `temp_ocorrencias`: the occurrences report of a user (NM_USUARIO). As a filter of Select_4, CODOCOR and DESOCOR
''' carry the first and last day ("dd/MM/yyyy") and NM_USUARIO the route and occurrence conditions.
''' </summary>
Public Class entidadeTempOcorrencias
    Public Property CODOCOR As String
    Public Property DESOCOR As String
    Public Property ROTA As String
    Public Property NM_USUARIO As String
    Public Property NOME As String
    Public Property CONTA As String
    Public Property LIVRO As String
    Public Property MESANO_REF As Integer?
    Public Property ZONA As String
End Class
