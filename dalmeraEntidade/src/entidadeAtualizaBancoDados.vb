''' <summary>
''' The SQL text that repositorioAtualizaBancoDados runs, as the caller built it.
''' </summary>
Public Class entidadeAtualizaBancoDados
    Public Property QUERY_NAME As String
End Class
