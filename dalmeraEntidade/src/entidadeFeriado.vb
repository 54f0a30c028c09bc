''' <summary>
''' A row of `feriados` (holidays): TIPO F federal, E state, M municipal (of MUNICIPIO, a city number).
''' </summary>
Public Class entidadeFeriado
    Public Property COD As Integer?
    Public Property TIPO As String
    Public Property DATA As Date?
    Public Property DESCRICAO As String
    Public Property MUNICIPIO As Integer?
End Class
