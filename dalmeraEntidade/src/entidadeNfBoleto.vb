''' <summary>
''' The slip of an invoice to write off at the bank: NUMNF and the bank's NOSSONUMERO.
''' </summary>
Public Class entidadeNfBoleto
    Public Property NUMNF As Double?
    Public Property NOSSONUMERO As String
End Class
