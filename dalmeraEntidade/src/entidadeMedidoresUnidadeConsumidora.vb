''' <summary>
''' A row of `medidores_unidade_consumidora` (a meter's installations: the unit, the situation, when and why),
''' with the situation and the unit the meter view shows.
''' </summary>
Public Class entidadeMedidoresUnidadeConsumidora
    Public Property IDMEDIDOR As Integer?
    Public Property IDUNIDADE_CONSUMIDORA As Integer?
    Public Property IDSITUACAO As Integer?
    Public Property SITUACAO As String
    Public Property IDUSUARIOS As Integer?
    Public Property LANCAMENTO As Date?
    Public Property OBSERVACAO As String
    Public Property OS_ID As Integer?
    Public Property OS_PROTOCOLO As String
    Public Property entidadeSITUACAO As New entidadeSituacao
    Public Property entidadeUNIDADECONSUMIDORA As New entidadeUnidadeConsumidora
End Class
