Imports System.Configuration

Namespace [Global]
    ''' <summary>
    ''' Reads a setting: the value set in memory (AppSettingsMemory) first, else the appSettings of
    ''' the .config.
    ''' </summary>
    Public NotInheritable Class AppSettingsWrapper
        Private Sub New()
        End Sub

        Public Shared Function GetValue(chave As String) As String
            Dim valor As String = Nothing
            If AppSettingsMemory.TryGet(chave, valor) Then Return valor
            Return ConfigurationManager.AppSettings(chave)
        End Function
    End Class
End Namespace
