Namespace API
    ''' <summary>The body of an API answer that shows a value to the caller (a message, a result).</summary>
    Public Class entidadeAPIResponseExibição(Of T)
        Public Property Exibicao As T

        Public Sub New(valor As T)
            Exibicao = valor
        End Sub
    End Class
End Namespace
