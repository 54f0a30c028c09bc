''' <summary>
''' A voltage-level refund of a unit: a row of `ressarcimento_nivel_tensao` (frmCalcNivelTensao writes it with the
''' service order's NV_*, the meter check's LA_*, the work's CR_*, the invoice's NF_* and the computed RE_* values).
''' A field left Nothing is no filter.
''' </summary>
Public Class entidadeRessarcimentoNivelTensao
    ''' <summary>
    ''' The unit is carried both as CONS_ID and UNID_ID and as ZONA, LIVRO and CONTA, the same
    ''' pairing entidadeNf uses.
    ''' </summary>
    Public Property CONS_ID As Integer?
    Public Property UNID_ID As Integer?
    Public Property ZONA As String
    Public Property LIVRO As String
    Public Property CONTA As String
    Public Property GRUPO As String
    Public Property GRUPO_TARIFA As String
    Public Property SITUACAO As String
    Public Property REGIAO As String
    Public Property FASE As String
    ''' <summary>
    ''' TENSAO is Integer? here but String in entidadeNf, so copying it across converts text to a
    ''' number, which throws on text that is not numeric.
    ''' </summary>
    Public Property TENSAO As Integer?
    Public Property KEI As Integer?
    Public Property TIPO_TENSAO As String
    Public Property NOME As String
    Public Property NV_SEQUENCIA_OS As Integer?
    Public Property NV_PROTOCOLO As Integer?
    Public Property NV_PROTOCOLO_SUB As Integer?
    Public Property NV_SOLICITACAO As Date?
    Public Property NV_MOVIMENTO As Date?
    Public Property NV_OCORRENCIA As Date?
    Public Property NV_STATUS As String
    Public Property NV_STATUS_SUB As String
    Public Property LA_INICIAL As Date?
    Public Property LA_FINAL As Date?
    Public Property LA_PROCEDENTE As Integer?
    Public Property CR_SOLICITACAO As Date?
    Public Property CR_PROJETO As Date?
    Public Property CR_CONCLUSAO As Date?
    Public Property CR_REPROVACAO As Date?
    Public Property CR_CANCELAMENTO As Date?
    Public Property CR_STATUS As String
    Public Property CR_STATUS_SUB As String
    ''' <summary>
    ''' NF_NUMNF is Double? where entidadeNf.NUMNF is a plain Double left unset at 0; here an unset
    ''' number is Nothing instead.
    ''' </summary>
    Public Property NF_NUMNF As Double?
    Public Property NF_MESANO As String
    Public Property NF_MESANO_REF As Integer?
    Public Property NF_QTD_KWH_P As Decimal?
    Public Property NF_QTD_KWH_FP As Decimal?
    Public Property NF_LEIT_ATUAL As Date?
    Public Property NF_LEIT_ANTERIOR As Date?
    Public Property NF_DIAS As Integer?
    Public Property NF_KWH_DIARIO_P As Decimal?
    Public Property NF_KWH_DIARIO_FP As Decimal?
    Public Property RE_MEDIDO_P As Decimal?
    Public Property RE_MEDIDO_FP As Decimal?
    Public Property RE_DIAS As Integer?
    Public Property RE_VALOR_BASE As Decimal?
    Public Property RE_HORAS As Integer?
    Public Property RE_EUSD As Decimal?
    ''' <summary>
    ''' entidadeLaudoTensao holds DRP, DRPM, DRC and DRCM as Double?; these are Decimal?, so a value
    ''' moved between them is converted from Double to Decimal.
    ''' </summary>
    Public Property RE_DRP As Decimal?
    Public Property RE_DRPM As Decimal?
    Public Property RE_K1 As Integer?
    Public Property RE_DRC As Decimal?
    Public Property RE_DRCM As Decimal?
    Public Property RE_K2 As Integer?
    Public Property RE_PARCIAL As Decimal?
    Public Property RE_CREDITO As Decimal?
    ''' <summary>
    ''' GERADO has three distinct states, Nothing, True and False, and Nothing is the no-filter
    ''' case.
    ''' </summary>
    Public Property GERADO As Boolean?
    Public Property PROCESSADO As Date?
End Class
