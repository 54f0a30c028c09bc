''' <summary>
''' A row of `classe` (consumer classes): CODIGO, DESCRICAO and the billing accounts. GRUPOTAR carries the code before an edit (the key Update looks for).
''' </summary>
Public Class entidadeClasse
    Public Property CODIGO As String
    Public Property DESCRICAO As String
    Public Property CONTA_FATURAMENTO As String
    Public Property CONTA_FATURAMENTO_PARC As String
    Public Property GRUPOTAR As String
End Class
