''' <summary>
''' The reading of one quantity of a group A invoice at one time band (peak or off-peak): previous and current
''' readings, the residue, the meter constant and the quantity read (as the screen computed it). The base of the
''' Consumo_* classes that frmFaturamentoGrupoA builds with New.
''' </summary>
Public Class Consumo_Medido
    Public Property LeituraAnterior As Double
    Public Property LeituraAtual As Double
    Public Property Residuo As Double
    Public Property Constante As Double
    Public Property ConsumoLido As Double

    Public Sub New(leituraAnterior As Double, leituraAtual As Double, residuo As Double, constante As Double, consumoLido As Double)
        Me.LeituraAnterior = leituraAnterior
        Me.LeituraAtual = leituraAtual
        Me.Residuo = residuo
        Me.Constante = constante
        Me.ConsumoLido = consumoLido
    End Sub
End Class
