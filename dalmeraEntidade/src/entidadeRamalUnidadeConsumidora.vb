''' <summary>
''' A consumer unit served by a service line: a row of `ramal_unidade_consumidora`; the nested entities hold the unit,
''' the situation and the metering standard where a method joins them. A field left Nothing is no filter. IDRAMAL and IDUNIDADE_CONSUMIDORA are
''' Object: the service line screen writes them as typed (text, or 0).
''' </summary>
Public Class entidadeRamalUnidadeConsumidora
    Public Property ID As Integer?
    Public Property IDRAMAL As Object
    Public Property IDUNIDADE_CONSUMIDORA As Object
    Public Property IDTIPO_PADRAO_MEDICAO As Integer?
    Public Property IDSITUACAO As Integer?
    Public Property LANCAMENTO As Date?
    Public Property SITUACAO As String
    Public Property IDUSUARIOS As Integer?
    Public Property entidadeUNIDADECONSUMIDORA As New entidadeUnidadeConsumidora
    Public Property entidadeSITUACAO As New entidadeSituacao
    Public Property entidadeTIPOPADRAOMEDICAO As New entidadeTipoPadraoMedicao
End Class
