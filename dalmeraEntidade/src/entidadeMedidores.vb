''' <summary>
''' A row of `medidores` (meters: number, model, constants, the basic tables' ids), with the basic tables' rows
''' the meter view sets on it.
''' </summary>
Public Class entidadeMedidores
    ''' <summary>
    ''' Every numeric and date field is nullable, so a value never set stays Nothing and can be told
    ''' apart from a real 0; the ID* fields hold the keys of the lookup rows whose nested entities
    ''' follow.
    ''' </summary>
    Public Property ID As Integer?
    Public Property IDBOBINA_CORRENTE As Integer?
    Public Property IDDISJUNTOR As Integer?
    Public Property IDTIPO_FASES As Integer?
    Public Property IDTIPO_GRANDEZA_MEDIDA As Integer?
    Public Property IDTIPO_MEDIDOR As Integer?
    Public Property FASE_LIGACAO As String
    Public Property IDBOBINA_TENSAO As Integer?
    Public Property MODELO As String
    Public Property IDFABRICANTES As Integer?
    Public Property IDTRANSFORMADOR As Integer?
    Public Property NUMERO_DIGITOS As Integer?
    Public Property NUMERO As String
    Public Property IDTIPO_PADRAO_MEDICAO As Integer?
    ''' <summary>
    ''' The constants are Decimal?, with _P and _FP pairs beside the plain ones; each stays Nothing
    ''' until set, never defaulting to 0.
    ''' </summary>
    Public Property CONST_KW As Decimal?
    Public Property CONST_KVARH As Decimal?
    Public Property IDSITUACAO As Integer?
    Public Property CONST_KVARH_FP As Decimal?
    Public Property CONST_KVARH_P As Decimal?
    Public Property CONST_KW_FP As Decimal?
    Public Property IDUSUARIOS As Integer?
    Public Property CONST_KW_P As Decimal?
    Public Property CONST_KWH As Decimal?
    Public Property SITUACAO As String
    Public Property CONST_KWH_FP As Decimal?
    Public Property FABRICACAO As Date?
    Public Property CONST_KWH_P As Decimal?
    ''' <summary>
    ''' Each nested row is built with New along with the meter, so its members can be read or set
    ''' without a null check unless Nothing is assigned; IDTRANSFORMADOR has no nested row here.
    ''' </summary>
    Public Property entidadeSITUACAO As New entidadeSituacao
    Public Property entidadeFABRICANTE As New entidadeFabricante
    Public Property entidadeTIPOGRANDEZAMEDIDA As New entidadeTipoGrandezaMedida
    Public Property entidadeTIPOFASE As New entidadeTipoFase
    Public Property entidadeDISJUNTOR As New entidadeDisjuntor
    Public Property entidadeBOBINACORRENTE As New entidadeBobinaCorrente
    Public Property entidadeTIPOMEDIDOR As New entidadeTipoMedidor
    Public Property entidadeTIPOPADRAOMEDICAO As New entidadeTipoPadraoMedicao
    Public Property entidadeBOBINATENSAO As New entidadeBobinaTensao
End Class
