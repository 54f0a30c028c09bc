''' <summary>
''' A consumer unit of the metering register: a row of `unidade_consumidora`. The fields that the service-line
''' queries (repositorioRamalUnidadeConsumidora) read through entidadeRamalUnidadeConsumidora.entidadeUNIDADECONSUMIDORA, and IDMEDIDOR that the line register reads. A field left Nothing is no filter.
''' </summary>
Public Class entidadeUnidadeConsumidora
    Public Property ID As Integer?
    Public Property UNID_ID As Integer?
    Public Property CONS_ID As Integer?
    Public Property ZONA As String
    Public Property LIVRO As String
    Public Property CONTA As String
    Public Property GRUPO As String
    Public Property NOME As String
    Public Property SITUACAO As String
    Public Property IDMEDIDOR As Integer?
End Class
