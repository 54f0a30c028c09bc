''' <summary>
''' A record of Sicoob's movement file of open slips not yet due (a JSON list in the ZIP the return service downloads); the service reads no field of it.
''' </summary>
Public Class entidadeArquivoRetornoSicoobAVencer
End Class
