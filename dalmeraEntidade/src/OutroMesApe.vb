''' <summary>
''' A self-producer's generation allocated to an earlier month (a row of the allocation grid of frmFaturamentoGrupoA):
''' the month (Referencia, MM/yyyy), the kWh allocated at peak and off-peak, and the TUSD of that month's reading window
''' under the invoice's own code (Tusd*) and under the self-producer's code (TusdApe*), now and before (*Antiga).
''' </summary>
Public Class OutroMesApe
    Public Property Referencia As String
    Public Property QtdPonta As Double
    Public Property QtdForaPonta As Double
    Public Property TusdPonta As Double
    Public Property TusdForaPonta As Double
    Public Property TusdApePonta As Double
    Public Property TusdApeForaPonta As Double
    Public Property TusdPontaAntiga As Double
    Public Property TusdForaPontaAntiga As Double
    Public Property TusdApePontaAntiga As Double
    Public Property TusdApeForaPontaAntiga As Double
End Class
