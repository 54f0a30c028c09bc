''' <summary>
''' A row of `caduni_grupos_mensagens`: the invoice message (DESCRICAO_CADUNI_MENSAGENS) of a group, process and message type in a year.
''' </summary>
Public Class entidadeCaduniGruposMensagens
    Public Property ID As Integer?
    Public Property ANO As Integer?
    Public Property ID_CADUNI_GRUPOS As Integer?
    Public Property ID_CADUNI_PROCESSOS As Integer?
    Public Property ID_CADUNI_TIPOS_MENSAGENS As Integer?
    Public Property DESCRICAO_CADUNI_MENSAGENS As String
End Class
