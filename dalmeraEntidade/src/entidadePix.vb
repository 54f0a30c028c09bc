''' <summary>
''' A PIX charge sent to the bank for an invoice.
''' </summary>
Public Class entidadePix
    Public Property NUMNF As Double
    Public Property MESANO As String
    Public Property GRUPO As String
    Public Property ROTA As String
    Public Property VALOR As Double
    Public Property DATAVENCIMENTO As Date
    Public Property CPFCNPJ As String
    Public Property NOME As String
    Public Property CHAVEPIX As String
    Public Property TXID As String
    Public Property GERAR_VENCIDO As Boolean
    Public Property VALIDADE_PIX As Integer
End Class
