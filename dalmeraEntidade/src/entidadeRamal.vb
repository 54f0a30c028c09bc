''' <summary>
''' A service line: a row of `ramal` with the ids of its lookups; the nested entities hold their rows where a method joins them.
''' A field left Nothing is no filter.
''' </summary>
Public Class entidadeRamal
    Public Property ID As Integer?
    Public Property DESCRICAO As String
    Public Property IDRAMAL_FORMACAO As Integer?
    Public Property IDRAMAL_ISOLACAO As Integer?
    Public Property IDRAMAL_MATERIAL As Integer?
    Public Property IDRAMAL_TENSAO_ISOLACAO As Integer?
    Public Property IDSITUACAO As Integer?
    Public Property IDPROPRIETARIO As Integer?
    Public Property FASE_LIGACAO As String
    Public Property TIPO_LIGACAO As String
    Public Property BITOLA As String
    Public Property COMPRIMENTO As String
    Public Property SITUACAO As String
    Public Property IDUSUARIOS As Integer?
    Public Property entidadePROPRIETARIO As New entidadeProprietario
    Public Property entidadeRAMALFORMACAO As New entidadeRamalFormacao
    Public Property entidadeRAMALISOLACAO As New entidadeRamalIsolacao
    Public Property entidadeRAMALMATERIAL As New entidadeRamalMaterial
    Public Property entidadeRAMALTENSAOISOLACAO As New entidadeRamalTensaoIsolacao
    Public Property entidadeSITUACAO As New entidadeSituacao
End Class
