''' <summary>
''' A service order (`os`); Select takes the unit in CONSUMIDOR_NOVO_SOCIO and the group in ACAO. The nested entities hold the
''' voltage report, the unit and the voltage-level refund of the order where a method joins them. A field left Nothing is no filter.
''' </summary>
Public Class entidadeOs
    Public Property ID As Integer?
    Public Property ID_SUB As Integer?
    Public Property SEQUENCIA_OS As Integer?
    Public Property STATUS As String
    Public Property STATUS_SUB As String
    Public Property DATA As Date?
    Public Property DATA_OCORRENCIA As Date?
    Public Property DATA_PROJETO As Date?
    Public Property DATA_CONCLUSAO As Date?
    Public Property DATA_REPROVACAO As Date?
    Public Property DATA_CANCELAMENTO As Date?
    Public Property ACAO As String
    Public Property CONSUMIDOR_NOVO_SOCIO As Integer?
    Public Property entidadeLAUDOTENSAO As New entidadeLaudoTensao
    Public Property entidadeUC As New entidadeUC
    Public Property entidadeRESSARCIMENTONIVELTENSAO As New entidadeRessarcimentoNivelTensao
End Class
