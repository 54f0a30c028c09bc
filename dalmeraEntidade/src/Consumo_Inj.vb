''' <summary>
''' The energy injected (kWh) at one time band by a generating unit, split among the three generation kinds GD1, GD2
''' and GD3 by their percentages (PercentualGD1..3, 0 to 100). For each kind: the credit carried from last month
''' (SaldoAnteriorGD*, set by the screen), what it had to offer (read plus carried: SaldoTotalGD*), what it compensated
''' this month (ConsumoFaturadoGD*) and what goes on to next month (SaldoProxMesGD*); the plain names are the sums.
''' </summary>
Public Class Consumo_Inj
    Inherits Consumo_Medido

    Public Property PercentualGD1 As Double
    Public Property PercentualGD2 As Double
    Public Property PercentualGD3 As Double
    Public Property SaldoAnteriorGD1 As Double
    Public Property SaldoAnteriorGD2 As Double
    Public Property SaldoAnteriorGD3 As Double
    Public Property ConsumoFaturadoGD1 As Double
    Public Property ConsumoFaturadoGD2 As Double
    Public Property ConsumoFaturadoGD3 As Double
    Public Property SaldoProxMesGD1 As Double
    Public Property SaldoProxMesGD2 As Double
    Public Property SaldoProxMesGD3 As Double

    Public Sub New(leituraAnterior As Double, leituraAtual As Double, residuo As Double, constante As Double, injetado As Double,
                   percentualGD1 As Double, percentualGD2 As Double, percentualGD3 As Double)
        MyBase.New(leituraAnterior, leituraAtual, residuo, constante, injetado)
        Me.PercentualGD1 = percentualGD1
        Me.PercentualGD2 = percentualGD2
        Me.PercentualGD3 = percentualGD3
    End Sub

    Public ReadOnly Property ConsumoLidoGD1 As Double
        Get
            Return ConsumoLido * PercentualGD1 / 100
        End Get
    End Property
    Public ReadOnly Property ConsumoLidoGD2 As Double
        Get
            Return ConsumoLido * PercentualGD2 / 100
        End Get
    End Property
    Public ReadOnly Property ConsumoLidoGD3 As Double
        Get
            Return ConsumoLido * PercentualGD3 / 100
        End Get
    End Property
    Public ReadOnly Property SaldoTotalGD1 As Double
        Get
            Return ConsumoLidoGD1 + SaldoAnteriorGD1
        End Get
    End Property
    Public ReadOnly Property SaldoTotalGD2 As Double
        Get
            Return ConsumoLidoGD2 + SaldoAnteriorGD2
        End Get
    End Property
    Public ReadOnly Property SaldoTotalGD3 As Double
        Get
            Return ConsumoLidoGD3 + SaldoAnteriorGD3
        End Get
    End Property
    Public ReadOnly Property SaldoAnterior As Double
        Get
            Return SaldoAnteriorGD1 + SaldoAnteriorGD2 + SaldoAnteriorGD3
        End Get
    End Property
    Public ReadOnly Property ConsumoFaturado As Double
        Get
            Return ConsumoFaturadoGD1 + ConsumoFaturadoGD2 + ConsumoFaturadoGD3
        End Get
    End Property
    Public ReadOnly Property SaldoProxMes As Double
        Get
            Return SaldoProxMesGD1 + SaldoProxMesGD2 + SaldoProxMesGD3
        End Get
    End Property
End Class
