''' <summary>
''' A row of `leiturista` (meter readers: id, code, name, notes).
''' </summary>
Public Class entidadeLeiturista
    Public Property IdLeiturista As Integer?
    Public Property CodigoLeiturista As String
    Public Property NomeLeiturista As String
    Public Property ObservacaoLeiturista As String
End Class
