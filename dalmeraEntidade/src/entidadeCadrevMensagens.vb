''' <summary>
''' A row of `cadrev_mensagens`: the invoice message (DESCRICAO) for a kind of review notice (DESCRICAO_TIPOS_MENSAGENS: "Convocação", "Cancelamento").
''' </summary>
Public Class entidadeCadrevMensagens
    Public Property ID As Integer?
    Public Property DESCRICAO_TIPOS_MENSAGENS As String
    Public Property DESCRICAO As String
End Class
