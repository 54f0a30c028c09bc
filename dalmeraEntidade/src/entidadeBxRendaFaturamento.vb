''' <summary>
''' A row of `bxrenda_faturamento`: a low-income (social tariff) class granted to a CPF at an account (ZONA, LIVRO, CONTA) for the month being billed; the month close clears it.
''' </summary>
Public Class entidadeBxRendaFaturamento
    Public Property CPF As String
    Public Property ZONA As String
    Public Property LIVRO As String
    Public Property CONTA As String
    Public Property CLASSE As String
End Class
