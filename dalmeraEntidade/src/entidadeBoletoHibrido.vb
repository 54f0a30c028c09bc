''' <summary>
''' A hybrid slip (bar code plus PIX) sent to a bank: the invoice, the payer and the amount.
''' </summary>
Public Class entidadeBoletoHibrido
    Public Property NUMNF As Double
    Public Property MESANO As String
    Public Property GRUPO As String
    Public Property ROTA As String
    Public Property VALOR As Double
    Public Property DATAVENCIMENTO As Date
    Public Property CPFCNPJ As String
    Public Property NOME As String
    Public Property ENDERECO As String
    Public Property NUMERO As String
    Public Property BAIRRO As String
    Public Property CIDADE As String
    Public Property CEP As String
    Public Property UF As String
    Public Property NOSSONUMERO As String
    Public Property CODBARRAS As String
    Public Property IMAGEMCODBARRAS As String
End Class
