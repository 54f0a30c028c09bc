''' <summary>
''' A row of `cargaequip`: an appliance (EQUIPAMENTO) and its load in watts (CARGA).
''' </summary>
Public Class entidadeCargaEquipamento
    Public Property COD_EQUIPAMENTO As Integer?
    Public Property EQUIPAMENTO As String
    Public Property CARGA As Double?
End Class
