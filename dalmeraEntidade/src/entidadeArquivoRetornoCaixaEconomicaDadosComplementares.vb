''' <summary>
''' The slip's further data in Caixa's reply: the bank's nosso número.
''' </summary>
Public Class entidadeArquivoRetornoCaixaEconomicaDadosComplementares
    Public Property nosso_numero As String
End Class
