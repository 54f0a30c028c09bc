''' <summary>
''' A record of Sicoob's movement file of entries (slips issued in the period) (a JSON list in the ZIP the return service downloads); the service reads no field of it.
''' </summary>
Public Class entidadeArquivoRetornoSicoobEntrada
End Class
