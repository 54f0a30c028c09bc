''' <summary>
''' A row of `declaracao_debito` (a unit that has a yearly debt declaration of the year ANO).
''' </summary>
Public Class entidadeDeclaracaoDebito
    Public Property CONS_ID As Integer?
    Public Property ZONA As String
    Public Property LIVRO As String
    Public Property CONTA As String
    Public Property ANO As String
End Class
