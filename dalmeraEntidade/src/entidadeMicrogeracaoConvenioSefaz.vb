''' <summary>
''' A row of `micro_geracao_convenio_sefaz` (a unit's micro-generation agreement with the state tax office).
''' </summary>
Public Class entidadeMicrogeracaoConvenioSefaz
    Public Property ID As Integer?
    Public Property LIVRO As String
    Public Property UNIDADE_CONSUMIDORA_SEFAZ As String
    Public Property DATA_PEDIDO As Date?
    Public Property VIGENCIA_FIM As String
    Public Property ATIVO As String
    Public Property GRUPO As String
    Public Property VIGENCIA_INICIO As String
    Public Property ZONA As String
    Public Property NUMERO_CONCESSAO As String
    Public Property NUMERO_BENEFICIO As String
    Public Property CONTA As String
    Public Property UNID_ID As Integer?
    Public Property IDUSUARIOS As Integer?
    Public Property NOME As String
End Class
