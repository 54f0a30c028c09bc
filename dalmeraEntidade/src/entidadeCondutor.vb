''' <summary>
''' A row of `condutor` (id, descricao): the consumer register's combo binds ID and DESCRICAO.
''' </summary>
Public Class entidadeCondutor
    Public Property ID As Integer?
    Public Property DESCRICAO As String
End Class
