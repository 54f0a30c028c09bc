''' <summary>
''' A row of `cip` (public lighting charge of a city and class from the date DATA, for the consumption band
''' FAIXA_INI-FAIXA_FIM: TIPO F a fixed value, P a percentage).
''' </summary>
Public Class entidadeIluminacaoPublica
    Public Property ID As Integer?
    Public Property CIDADE As Integer?
    Public Property CLASSE As Integer?
    Public Property DATA As Date?
    Public Property FAIXA_INI As Decimal?
    Public Property FAIXA_FIM As Decimal?
    Public Property TIPO As String
    Public Property VALOR As Decimal?
    Public Property TPCONS As String
    Public Property TPFAIXA As String
End Class
