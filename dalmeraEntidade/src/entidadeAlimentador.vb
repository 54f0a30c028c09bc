''' <summary>
''' A row of `alimentador` (id, descricao): the consumer register's combo binds ID and DESCRICAO.
''' </summary>
Public Class entidadeAlimentador
    Public Property ID As Integer?
    Public Property DESCRICAO As String
End Class
