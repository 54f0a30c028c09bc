''' <summary>
''' A provisional discount of a free consumer's group A invoice: the percentage of the screen and its month
''' (referencia); qtd is the amount it applies to (quantity times the tariff difference), set once the billed
''' quantities are known. The invoice item is qtd at -percentual / 100.
''' </summary>
Public Class Desconto_Provisorio
    Public Property qtd As Double
    Public Property percentual As Double
    Public Property referencia As String
End Class
