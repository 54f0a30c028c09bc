''' <summary>
''' What the Banco do Brasil slip registration returned; MENSAGEM is empty on success.
''' </summary>
Public Class entidadeIncluirBoletosBancoDoBrasil
    Public Property MENSAGEM As String
    Public Property CODIGOBARRANUMERICO As String
    Public Property LINHADIGITAVEL As String
    Public Property QRCODEURL As String
End Class
