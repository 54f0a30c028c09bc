''' <summary>
''' A work table of the reports: TABLE holds its name, or a statement that the screen built.
''' </summary>
Public Class entidadeTempRecbtosItensContabilidade
    Public Property TABLE As String
End Class
