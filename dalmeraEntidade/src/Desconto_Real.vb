''' <summary>
''' The real discount of a free consumer, set against the provisional one billed before: qtd is the amount it applies
''' to, percentual_anterior the provisional percentage billed, percentual_atual the real one. The difference
''' (percentual_aplicacao) is charged when the real discount is smaller and refunded (negative) when it is larger.
''' </summary>
Public Class Desconto_Real
    Public Property qtd As Double
    Public Property percentual_anterior As Double
    Public Property percentual_atual As Double
    Public Property referencia As String

    Public ReadOnly Property percentual_aplicacao As Double
        Get
            Return percentual_anterior - percentual_atual
        End Get
    End Property
End Class
