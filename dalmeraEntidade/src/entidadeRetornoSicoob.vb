''' <summary>
''' The period and movement type of a Sicoob return request.
''' </summary>
Public Class entidadeRetornoSicoob
    Public Property DATAINICIO As Date
    Public Property DATAFIM As Date
    Public Property CODIGOSITUACAO As Integer
End Class
