''' <summary>
''' The slip's data in Caixa's reply: its situation (LIQUIDADO), due date and amount paid.
''' </summary>
Public Class entidadeArquivoRetornoCaixaEconomicaDadosCadastrais
    Public Property situacao As String
    Public Property data_vencimento As String
    Public Property valor_pago As Double
End Class
