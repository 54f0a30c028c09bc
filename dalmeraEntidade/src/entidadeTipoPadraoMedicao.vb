''' <summary>
''' A metering standard: a row of `tipo_padrao_medicao`. Only the fields that the service-line queries read. A field left Nothing is no filter.
''' </summary>
Public Class entidadeTipoPadraoMedicao
    Public Property ID As Integer?
    Public Property DESCRICAO As String
End Class
