''' <summary>
''' A row of the reading app's `dm_medidor`: the meter of a route item; Id is set on insert.
''' </summary>
Public Class entidadeDm_Medidor
    Public Property Id As Integer?
    Public Property RotaItemId As Integer?
    Public Property Numero As String
    Public Property Modelo As String
    Public Property Tipo As String
    Public Property TipoPadraoMedicao As String
    Public Property Fabricante As String
End Class
