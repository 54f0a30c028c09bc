''' <summary>
''' A record of Sicoob's movement file of liquidations: the slip paid (seuNumero, the invoice number), its due date, the payment date and the net amount.
''' </summary>
Public Class entidadeArquivoRetornoSicoobLiquidacoes
    Public Property seuNumero As String
    Public Property dataVencimentoTitulo As Date
    Public Property dataLiquidacao As Date
    Public Property valorLiquido As Double
End Class
