''' <summary>
''' A row of `executor` (service executors): code, name and registration number.
''' </summary>
Public Class entidadeExecutor
    Public Property COD As Integer?
    Public Property DESCRICAO As String
    Public Property MATRICULA As Integer?
End Class
