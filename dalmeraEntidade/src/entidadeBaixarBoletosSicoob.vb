''' <summary>
''' Result of a Sicoob slip write-off.
''' </summary>
Public Class entidadeBaixarBoletosSicoob
    Public Property MENSAGEM As String
End Class
