''' <summary>
''' The reactive demand (kVAr) of a group A invoice at one time band, held as the reactive energy is (Consumo_kVArh):
''' the screen sets what is billed (ConsumoFaturado).
''' </summary>
Public Class Consumo_kVAr
    Inherits Consumo_kVArh

    Public Sub New(leituraAnterior As Double, leituraAtual As Double, residuo As Double, constante As Double, demandaLida As Double)
        MyBase.New(leituraAnterior, leituraAtual, residuo, constante, demandaLida)
    End Sub
End Class
