''' <summary>
''' A region: a row of `regiao` (SIGLA "U" urban, "R" rural). A field left Nothing is no filter.
''' </summary>
Public Class entidadeRegiao
    Public Property ID As Integer?
    Public Property SIGLA As String
    Public Property DESCRICAO As String
End Class
