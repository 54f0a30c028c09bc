''' <summary>
''' A row of `devolucao`: an amount to give back for the invoice NF of MESANO (over or double payment), its date and bank.
''' </summary>
Public Class entidadeDevolucao
    Public Property NF As Double?
    Public Property MESANO As String
    Public Property ZONA As String
    Public Property LIVRO As String
    Public Property CONTA As String
    Public Property TA As String
    Public Property DATAEMIS As Date?
    Public Property VALOR As Double?
    Public Property BANARREC As Integer?
End Class
