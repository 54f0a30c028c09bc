''' <summary>
''' The generation demand (kW) of a group A unit: the contracted generation demand is billed (TUSDg, EUSD-G) where it
''' exceeds the larger consumption demand billed at peak or off-peak (set by the screen once it has them).
''' </summary>
Public Class Consumo_kW_Geracao
    Public Property DemandaContratada As Double
    Public Property DemandaFaturadaPonta As Double
    Public Property DemandaFaturadaForaPonta As Double

    Public Sub New(demandaContratada As Double, demandaFaturadaPonta As Double, demandaFaturadaForaPonta As Double)
        Me.DemandaContratada = demandaContratada
        Me.DemandaFaturadaPonta = demandaFaturadaPonta
        Me.DemandaFaturadaForaPonta = demandaFaturadaForaPonta
    End Sub

    Public ReadOnly Property DemandaGeracaoFaturado As Double
        Get
            Return Math.Max(0, DemandaContratada - Math.Max(DemandaFaturadaPonta, DemandaFaturadaForaPonta))
        End Get
    End Property
End Class
