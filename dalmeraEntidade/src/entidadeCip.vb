''' <summary>
''' A row of `cip`: the public-lighting contribution of a city (CIDADE) and class (CLASSE) for a consumption band (FAIXA_INI to FAIXA_FIM) in force from DATA. FAIXA_INI is Object: one caller sets it as text with a dot decimal.
''' </summary>
Public Class entidadeCip
    Public Property ID As Integer?
    Public Property CIDADE As Integer?
    Public Property CLASSE As Integer?
    Public Property FAIXA_INI As Object
    Public Property FAIXA_FIM As Decimal?
    Public Property DATA As Date?
    Public Property TIPO As String
    Public Property VALOR As Decimal?
    Public Property REGRA_CONSUMO_MAIOR_LIMITE As Integer?
    Public Property REGRA_CONSUMO_MENOR_IGUAL_LIMITE As Integer?
    Public Property VALOR_TETO_FIXO As Decimal?
End Class
