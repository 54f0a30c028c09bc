''' <summary>
''' A row of the reading app's `dm_rotaitem`: one unit of a route (RotaId) sent to the app; Id is set on insert.
''' </summary>
Public Class entidadeDm_RotaItem
    Public Property Id As Integer?
    Public Property RotaId As String
    Public Property TipoOcorrenciaId As Integer?
    Public Property StatusRotaItemId As Integer?
    Public Property Sincronizado As Integer?
End Class
