''' <summary>
''' A row of `conjunto` (ANEEL consumer sets): the combo binds ID_CONJUNTO and NOME.
''' </summary>
Public Class entidadeConjunto
    Public Property ID_CONJUNTO As Integer?
    Public Property NOME As String
    Public Property CODIGO As String
    Public Property DESCRICAO As String
End Class
