''' <summary>
''' A row of `classes` (id, descri, descricao, situacao): consumer classes by id.
''' </summary>
Public Class entidadeClasses
    Public Property ID As Integer?
    Public Property DESCRI As String
    Public Property DESCRICAO As String
    Public Property SITUACAO As String
End Class
