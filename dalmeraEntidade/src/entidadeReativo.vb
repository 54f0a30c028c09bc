''' <summary>
''' A line of the reactive power and demand overrun report (`reativo`, kept per machine in NOMEMAQUINA).
''' </summary>
Public Class entidadeReativo
    Public Property NOMEMAQUINA As String
    Public Property CDCLAS As String
    Public Property DSCLAS As String
    Public Property VLR_CONSUMO_REATIVO_PONTA As String
    Public Property VLR_CONSUMO_REATIVO_FPONTA As String
    Public Property VLR_DEMANDA_REATIVO_PONTA As String
    Public Property VLR_DEMANDA_REATIVO_FPONTA As String
    Public Property QTD_DEMANDA_ULTRAP_PONTA As String
    Public Property QTD_DEMANDA_ULTRAP_FPONTA As String
    Public Property VLR_DEMANDA_ULTRAP_PONTA As String
    Public Property VLR_DEMANDA_ULTRAP_FPONTA As String
End Class
