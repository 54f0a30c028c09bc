''' <summary>
''' A system of the suite: a row of `sistema` of the login database, found by its table prefix. A field left Nothing is no filter.
''' </summary>
Public Class entidadeSistema
    Public Property ID As Integer?
    Public Property PREFIXO_TABELAS As String
    Public Property DESCRICAO As String
End Class
