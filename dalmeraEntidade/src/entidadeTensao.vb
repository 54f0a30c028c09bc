''' <summary>
''' A row of `tensao`: a supply voltage (VALOR in volts, SIGLA, DESCRICAO) with the factors KEI, KEI1 and KEI2 of the
''' continuity indicators.
''' </summary>
Public Class entidadeTensao
    Public Property ID As Integer?
    Public Property VALOR As Integer?
    Public Property SIGLA As String
    Public Property DESCRICAO As String
    Public Property KEI As Decimal?
    Public Property KEI1 As Decimal?
    Public Property KEI2 As Decimal?
End Class
