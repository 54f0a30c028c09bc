''' <summary>
''' A row of `log_leiturista_rota` (a route sent to a reader through the reading app, and when); DATAINICIAL and DATAFINAL (yyyy-MM-dd) bound the report.
''' </summary>
Public Class entidadeLog_LeituristaRota
    Public Property IdLeiturista As Integer?
    Public Property Rota As String
    Public Property DataEnvio As Date?
    Public Property DATAINICIAL As String
    Public Property DATAFINAL As String
End Class
