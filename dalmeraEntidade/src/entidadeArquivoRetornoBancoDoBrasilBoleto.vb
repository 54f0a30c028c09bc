''' <summary>
''' A slip of Banco do Brasil's list: its number, state (6 liquidated), due date (dd.MM.yyyy) and amount paid.
''' </summary>
Public Class entidadeArquivoRetornoBancoDoBrasilBoleto
    Public Property numeroBoletoBB As String
    Public Property codigoEstadoTituloCobranca As Integer
    Public Property dataVencimento As String
    Public Property valorPago As Double
End Class
