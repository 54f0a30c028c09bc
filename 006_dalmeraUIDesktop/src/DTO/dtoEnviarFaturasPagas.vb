Namespace DTO

    ''' <summary>The notice of a paid invoice that the processing service publishes (task_enviar_faturas_pagas) as JSON.</summary>
    Public Class dtoEnviarFaturasPagas
        Public Property NUMNF As Double?
        Public Property DATAPAG As Date?
    End Class

End Namespace
