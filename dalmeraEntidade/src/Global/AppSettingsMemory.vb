Namespace [Global]
    ''' <summary>
    ''' Settings held in memory for this process, over the appSettings of the .config: the API
    ''' (UserSecurityService) sets the database settings of the user who signed in here, where the
    ''' desktop program writes them into its .config (UpdateAppSettings).
    ''' </summary>
    Public NotInheritable Class AppSettingsMemory
        Private Shared ReadOnly _valores As New Concurrent.ConcurrentDictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

        Private Sub New()
        End Sub

        Public Shared Sub [Set](chave As String, valor As String)
            _valores(chave) = valor
        End Sub

        Public Shared Function TryGet(chave As String, ByRef valor As String) As Boolean
            Return _valores.TryGetValue(chave, valor)
        End Function
    End Class
End Namespace
