''' <summary>
''' An account of the chart of accounts (`plano_contas` of the accounting database). ID 0 and CONTA "" are no filter; ATIVO 1 asks for active accounts only.
''' </summary>
Public Class entidadePlanoContas
    Public Property ID As Integer?
    Public Property CONTA As String
    Public Property DESCRICAO As String
    Public Property ATIVO As Integer?
End Class
