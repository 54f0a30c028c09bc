''' <summary>
''' What the Sicoob slip registration returned; MENSAGEM is empty on success.
''' </summary>
Public Class entidadeIncluirBoletosSicoob
    Public Property STATUS As Integer
    Public Property MENSAGEM As String
    Public Property NOSSONUMERO As String
    Public Property CODIGOBARRAS As String
    Public Property LINHADIGITAVEL As String
    Public Property QRCODE As String
End Class
