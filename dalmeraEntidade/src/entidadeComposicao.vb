''' <summary>
''' A row of `composicao`: the tariff composition items (CODIGO) of a tariff group (TA) from REFERENCIA (yyyyMM), with the shares of energy, transmission, distribution and sector charges.
''' </summary>
Public Class entidadeComposicao
    Public Property CODIGO As String
    Public Property TA As String
    Public Property MESANO As String
    Public Property REFERENCIA As Integer?
    Public Property ENERGIA As Decimal?
    Public Property TRANSMISSAO As Decimal?
    Public Property DISTRIBUICAO As Decimal?
    Public Property ENC_SETORIAIS As Decimal?
End Class
