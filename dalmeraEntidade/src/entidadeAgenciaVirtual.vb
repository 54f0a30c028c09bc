''' <summary>
''' A reading the reading app returned for a route item (RotaItemId of RotaId): the unit, its meter, the current reading of each channel (the canal_* fields), the occurrence, the average flag (Media) and the update time; ROTAS carries the routes asked for, a quoted list.
''' </summary>
Public Class entidadeAgenciaVirtual
    Public Property ROTAS As String
    Public Property RotaItemId As Integer?
    Public Property RotaId As String
    Public Property MedidorId As Integer?
    Public Property Zona As String
    Public Property Livro As String
    Public Property Conta As String
    Public Property Consumidor As Integer?
    Public Property UC As Integer?
    Public Property CanalLeituraAtual As Double?
    Public Property canal_003_comum_leitura_atual As Double?
    Public Property canal_004_ponta_leitura_atual As Double?
    Public Property canal_006_irrigante_leitura_atual As Double?
    Public Property canal_006_intermediario_leitura_atual As Double?
    Public Property canal_008_foraponta_leitura_atual As Double?
    Public Property canal_055_reverso_leitura_atual As Double?
    Public Property canal_103_reverso_leitura_atual As Double?
    Public Property Atualizacao As Date?
    Public Property TipoOcorrenciaId As Integer?
    Public Property Media As Integer?
    Public Property Atualiza_Data As Object
End Class
