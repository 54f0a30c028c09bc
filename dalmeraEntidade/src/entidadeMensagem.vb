''' <summary>
''' A row of `mensagens` (the invoice message of a month): MES is MM/yyyy.
''' </summary>
Public Class entidadeMensagem
    Public Property ID As Integer?
    Public Property DIA As Integer?
    Public Property MES As String
    Public Property TITULO As String
    Public Property DESCRICAO As String
End Class
