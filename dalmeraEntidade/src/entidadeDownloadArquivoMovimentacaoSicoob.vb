''' <summary>
''' A downloaded Sicoob movement file: ARQUIVO is the ZIP in Base64.
''' </summary>
Public Class entidadeDownloadArquivoMovimentacaoSicoob
    Public Property MENSAGEM As String
    Public Property NOMEARQUIVO As String
    Public Property ARQUIVO As String
End Class
