''' <summary>
''' A row of `alimentador_ligacao`: the feeder (IDALIMENTADOR) that serves a route (IDROTA, the route's first four characters).
''' </summary>
Public Class entidadeAlimentadorLigacao
    Public Property IDROTA As String
    Public Property IDALIMENTADOR As Integer?
End Class
