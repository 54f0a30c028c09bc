''' <summary>
''' The reactive energy (kVArh) of a group A invoice at one time band; the screen sets what is billed (ConsumoFaturado).
''' </summary>
Public Class Consumo_kVArh
    Inherits Consumo_Medido

    Public Property ConsumoFaturado As Double

    Public Sub New(leituraAnterior As Double, leituraAtual As Double, residuo As Double, constante As Double, consumoLido As Double)
        MyBase.New(leituraAnterior, leituraAtual, residuo, constante, consumoLido)
    End Sub
End Class
