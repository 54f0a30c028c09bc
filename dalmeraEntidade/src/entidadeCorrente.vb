''' <summary>
''' A row of `corrente` (id, descricao): the consumer register's combo binds ID and DESCRICAO.
''' </summary>
Public Class entidadeCorrente
    Public Property ID As Integer?
    Public Property DESCRICAO As String
End Class
