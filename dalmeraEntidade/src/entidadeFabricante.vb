''' <summary>
''' A row of `fabricantes` (meter manufacturers).
''' </summary>
Public Class entidadeFabricante
    Public Property ID As Integer?
    Public Property DESCRICAO As String
    Public Property SITUACAO As String
    Public Property IDUSUARIOS As Integer?
End Class
