''' <summary>
''' A row of `disjuntor` (circuit breakers of the meter register).
''' </summary>
Public Class entidadeDisjuntor
    Public Property ID As Integer?
    Public Property DESCRICAO As String
    Public Property SITUACAO As String
    Public Property IDUSUARIOS As Integer?
End Class
