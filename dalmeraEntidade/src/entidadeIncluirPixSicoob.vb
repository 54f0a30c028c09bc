''' <summary>
''' What the Sicoob PIX charge creation returned; MENSAGEM is empty on success.
''' </summary>
Public Class entidadeIncluirPixSicoob
    Public Property STATUS As Integer
    Public Property MENSAGEM As String
    Public Property NOSSONUMERO As String
    Public Property QRCODE As String
End Class
