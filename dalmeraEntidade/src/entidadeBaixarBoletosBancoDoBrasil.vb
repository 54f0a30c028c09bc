''' <summary>
''' Result of a Banco do Brasil slip write-off.
''' </summary>
Public Class entidadeBaixarBoletosBancoDoBrasil
    Public Property MENSAGEM As String
End Class
