''' <summary>
''' A row of `log_servicos`: one run of a service (IDSERVICO, NOME), its date, the lines it logged (TAREFA) and its error.
''' </summary>
Public Class entidadeLogServicos
    Public Property IDSERVICO As Integer?
    Public Property NOME As String
    Public Property DATA As Date?
    Public Property TAREFA As String
    Public Property ERRO As String
End Class
