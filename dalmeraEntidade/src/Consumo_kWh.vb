''' <summary>
''' The active energy (kWh) of a group A invoice at one time band. The energy bought on the free market is the
''' contracted energy (average MWh x hours x 1000) times this band's share, at most what was read; a free consumer
''' buys all it reads there. The rest is captive: ConsumoLidoCativo as read, ConsumoFaturadoCativo what is left of it
''' once the injected credits are used (the screen sets it). AlocacaoAutoProdutor is this band's share of the
''' self-producer's generation.
''' </summary>
Public Class Consumo_kWh
    Inherits Consumo_Medido

    Public Property ConsumoFaturado As Double
    Public Property ConsumoFaturadoLivre As Double
    Public Property ConsumoLidoCativo As Double
    Public Property ConsumoFaturadoCativo As Double
    Public Property AlocacaoAutoProdutor As Double

    Public Sub New(leituraAnterior As Double, leituraAtual As Double, residuo As Double, constante As Double, consumo As Double,
                   energiaContratada As Decimal, percentualPosto As Decimal, livre As Boolean, qtdGeracao As Double, percentualAlocacao As Decimal)
        MyBase.New(leituraAnterior, leituraAtual, residuo, constante, consumo)
        ConsumoFaturado = consumo
        ConsumoFaturadoLivre = If(livre, consumo, Math.Max(0, Math.Min(consumo, CDbl(energiaContratada * percentualPosto))))
        ConsumoLidoCativo = consumo - ConsumoFaturadoLivre
        ConsumoFaturadoCativo = ConsumoLidoCativo
        AlocacaoAutoProdutor = qtdGeracao * CDbl(percentualAlocacao)
    End Sub
End Class
