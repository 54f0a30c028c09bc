''' <summary>
''' Result of a write-off of a Sicoob PIX charge.
''' </summary>
Public Class entidadeBaixarPixSicoob
    Public Property MENSAGEM As String
End Class
