''' <summary>
''' A record of Sicoob's movement file of extensions of due dates (a JSON list in the ZIP the return service downloads); the service reads no field of it.
''' </summary>
Public Class entidadeArquivoRetornoSicoobProrrogacoes
End Class
