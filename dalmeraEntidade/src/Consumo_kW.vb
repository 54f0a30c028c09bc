''' <summary>
''' The demand (kW) of a group A invoice at one time band. The screen sets the billed demand (ConsumoFaturadoTot: at
''' least the contracted one), the shortfall below the contracted demand (ConsumoDiferenca, billed on its own line)
''' and the overrun (ConsumoUltrapassado); the demand line bills the rest (ConsumoFaturado).
''' </summary>
Public Class Consumo_kW
    Inherits Consumo_Medido

    Public Property ConsumoFaturadoTot As Double
    Public Property ConsumoDiferenca As Double
    Public Property ConsumoUltrapassado As Double

    Public Sub New(leituraAnterior As Double, leituraAtual As Double, residuo As Double, constante As Double, demandaLida As Double)
        MyBase.New(leituraAnterior, leituraAtual, residuo, constante, demandaLida)
    End Sub

    Public ReadOnly Property ConsumoFaturado As Double
        Get
            Return ConsumoFaturadoTot - ConsumoDiferenca
        End Get
    End Property
End Class
