''' <summary>
''' The value of a PIX charge, as the bank writes it ("12.34").
''' </summary>
Public Class entidadeConsultarPixPorDataSicoobValor
    Public Property original As String
End Class
