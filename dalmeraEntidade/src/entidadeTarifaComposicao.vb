''' <summary>
''' A row of `tarifas_composicao`: how a tariff of the date REFERENCIA splits (energy, transmission, distribution,
''' sector charges, losses, taxes), each a value per the tariff.
''' </summary>
Public Class entidadeTarifaComposicao
    Public Property REFERENCIA As Date?
    Public Property DESCRICAO As String
    Public Property ENERGIA As Decimal?
    Public Property ENERGIA_REAL As Decimal?
    Public Property TRANSMISSAO As Decimal?
    Public Property DISTRIBUICAO As Decimal?
    Public Property ENC_SETORIAIS As Decimal?
    Public Property PERDAS As Decimal?
    Public Property TRIBUTOS_ICMS As Decimal?
    Public Property TRIBUTOS_PIS_COFINS As Decimal?
End Class
