''' <summary>
''' One Banco do Brasil slip as the bank holds it; MENSAGEM is OK when found.
''' </summary>
Public Class entidadeListarBoletoPorTituloDeCobrancaBancoDoBrasil
    Public Property MENSAGEM As String
    Public Property DATARECEBIMENTOTITULO As String
End Class
