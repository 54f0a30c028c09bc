''' <summary>
''' A bad-debt reserve of an invoice: a row of `reserva` (NUMNF, MESANO, the account and DATARES). A field left Nothing is no filter.
''' </summary>
Public Class entidadeReserva
    Public Property NUMNF As Double?
    Public Property MESANO As String
    Public Property ZONA As String
    Public Property LIVRO As String
    Public Property CONTA As String
    Public Property DATARES As Date?
    Public Property VALORTOT As Double?
    Public Property VALORLIQ As Double?
End Class
