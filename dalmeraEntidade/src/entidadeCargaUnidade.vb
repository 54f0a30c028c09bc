''' <summary>
''' A row of `cargaunid`: how many (QTD) of an appliance (COD_EQUIPAMENTO) a consumer unit (UNID_ID, GRUPO) has installed.
''' </summary>
Public Class entidadeCargaUnidade
    Public Property UNID_ID As Integer?
    Public Property GRUPO As String
    Public Property COD_EQUIPAMENTO As Integer?
    Public Property QTD As Integer?
End Class
