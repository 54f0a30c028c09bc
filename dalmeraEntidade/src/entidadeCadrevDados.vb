''' <summary>
''' A row of `cadrev_dados`: a registration review of an account (ZONA, LIVRO, CONTA) due by DATA_FINAL; REVISADO "N" while pending, CANCELADO "N" for a summons.
''' </summary>
Public Class entidadeCadrevDados
    Public Property ID As Integer?
    Public Property ZONA As String
    Public Property LIVRO As String
    Public Property CONTA As String
    Public Property DATA_FINAL As Date?
    Public Property REVISADO As String
    Public Property CANCELADO As String
End Class
