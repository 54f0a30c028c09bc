''' <summary>
''' Result of a Caixa slip write-off.
''' </summary>
Public Class entidadeBaixarBoletosCaixaEconomica
    Public Property MENSAGEM As String
End Class
