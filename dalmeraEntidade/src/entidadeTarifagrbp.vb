''' <summary>
''' A row of `tarifagrbp`: a tariff of the low-income bands (TIPO, CODIGO, FAIXA, VALORTA), listed by the loose invoice.
''' </summary>
Public Class entidadeTarifagrbp
    Public Property TIPO As String
    Public Property CODIGO As String
    Public Property FAIXA As String
    Public Property VALORTA As Decimal?
End Class
