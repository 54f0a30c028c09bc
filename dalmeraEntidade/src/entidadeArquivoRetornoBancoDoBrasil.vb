''' <summary>
''' Banco do Brasil's list of slips (JSON_BOLETO_BB_* files written by the return service).
''' </summary>
Public Class entidadeArquivoRetornoBancoDoBrasil
    Public Property boletos As List(Of entidadeArquivoRetornoBancoDoBrasilBoleto)
End Class
