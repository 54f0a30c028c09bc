''' <summary>
''' State of a Sicoob movement file request: the file ids once ready, MENSAGEM otherwise.
''' </summary>
Public Class entidadeConsultarSituacaoSolicitacaoMovimentacaoSicoob
    Public Property MENSAGEM As String
    Public Property IDARQUIVOS As New List(Of Integer)
End Class
