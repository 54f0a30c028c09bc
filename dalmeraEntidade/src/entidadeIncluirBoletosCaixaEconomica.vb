''' <summary>
''' What the Caixa slip registration returned; MENSAGEM is empty on success.
''' </summary>
Public Class entidadeIncluirBoletosCaixaEconomica
    Public Property MENSAGEM As String
    Public Property NOSSONUMERO As String
    Public Property CODIGOBARRANUMERICO As String
    Public Property LINHADIGITAVEL As String
    Public Property QRCODEURL As String
End Class
