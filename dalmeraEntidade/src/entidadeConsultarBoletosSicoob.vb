''' <summary>
''' A Sicoob slip as the consult returned it; MENSAGEM is empty on success.
''' </summary>
Public Class entidadeConsultarBoletosSicoob
    Public Property MENSAGEM As String
    Public Property SITUACAOBOLETO As String
End Class
