''' <summary>
''' A row of `gd_movimentacao` (a distributed-generation movement of a unit in the billing month ANOMES_FAT:
''' CODIGO 1 generated or received, 2 compensated; VALOR in kWh).
''' </summary>
Public Class entidadeGDMovimentacao
    Public Property ZONA As String
    Public Property ANOMES_FAT As String
    Public Property CONTA As String
    Public Property LIVRO As String
    Public Property CONS_ID As Integer?
    Public Property CODIGO As Integer?
    Public Property UNID_ID As Integer?
    Public Property DESCRICAO As String
    Public Property VALOR As Object
    Public Property ANOMES As String
End Class
