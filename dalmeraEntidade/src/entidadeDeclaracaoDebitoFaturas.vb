''' <summary>
''' A row of `declaracao_debito_faturas` (an invoice a yearly debt declaration lists: due and payment dates, value).
''' </summary>
Public Class entidadeDeclaracaoDebitoFaturas
    Public Property CONS_ID As Integer?
    Public Property ZONA As String
    Public Property LIVRO As String
    Public Property CONTA As String
    Public Property ANO As String
    Public Property NUMNF As String
    Public Property MESANO As String
    Public Property DATAVENC As Object
    Public Property DATAPAG As Object
    Public Property VALOR As Decimal?
End Class
