''' <summary>
''' A metering standard: a row of `tipo_padrao_medicao`. The fields that the service-line queries and their screens use. A field left Nothing is no filter.
''' </summary>
Public Class entidadeTipoPadraoMedicao
    Public Property ID As Integer?
    Public Property DESCRICAO As String
    Public Property SITUACAO As String
    Public Property IDUSUARIOS As Integer?
End Class
